Imports System.Configuration
Imports System.Web

Public Class Global_asax
    Inherits HttpApplication

    ''' <summary>
    ''' Every page opens its database with the connection string kept in Session("Connection").
    ''' </summary>
    Sub Session_Start(ByVal sender As Object, ByVal e As EventArgs)
        Session("Connection") = ConfigurationManager.ConnectionStrings("knowYourSpacialty").ConnectionString
    End Sub
End Class
