' Page class named for HTTP 404 errors whose load handler does no work.
Imports System.Web
Imports System.Web.UI

Partial Public Class Http404ErrorPage
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

End Class
