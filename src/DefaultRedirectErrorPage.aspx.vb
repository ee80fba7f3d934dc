''' <summary>
''' Error page whose empty load handler gives it no code-behind behavior.
''' </summary>
Public Class DefaultRedirectErrorPage
    Inherits System.Web.UI.Page

    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

End Class
