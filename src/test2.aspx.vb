''' <summary>
''' ASP.NET page class whose Load event handler runs no code.
''' </summary>
Public Class test2
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

End Class
