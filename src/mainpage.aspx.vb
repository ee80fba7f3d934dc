' Counts the SurveyItem rows over the connection string held in session, stores that count and a
' starting item number of 1 in session, and redirects to Surveyitems.aspx.
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class WebForm1
    Inherits System.Web.UI.Page

    Dim OleDBConn As System.Data.OleDb.OleDbConnection
    Dim OleDBCommand As System.Data.OleDb.OleDbCommand
    Dim OleDBDataReader As System.Data.OleDb.OleDbDataReader
    Dim OleDBQuery As String

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub
    Protected Sub BtnStart_Click(sender As Object, e As EventArgs) Handles BtnStart.Click

        OleDBConn = New System.Data.OleDb.OleDbConnection(Session("Connection"))
        OleDBConn.Open()

        OleDBQuery = "SELECT count(*) As RCount FROM SurveyItem "

        OleDBCommand = New System.Data.OleDb.OleDbCommand
        OleDBCommand.Connection = OleDBConn
        OleDBCommand.CommandText = OleDBQuery

        OleDBDataReader = OleDBCommand.ExecuteReader()
        ' COUNT(*) yields one row even for an empty table, so ItemCount is then 0.
        If OleDBDataReader.HasRows Then
            OleDBDataReader.Read()
            Session("ItemCount") = OleDBDataReader("RCount")
        End If
        Session("ItemNo") = 1

        OleDBDataReader.Close()
        OleDBDataReader.Dispose()
        OleDBCommand.Cancel()
        OleDBCommand.Dispose()
        OleDBConn.Close()

        ' Redirect ends the current response, so the reader and connection are closed before it.
        Response.Redirect("Surveyitems.aspx")

    End Sub
End Class
