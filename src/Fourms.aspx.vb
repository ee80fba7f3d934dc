' Lists every community comment with its student's name and date, and lets the current student add
' a comment. Page_Load opens an OleDb connection from the session's connection string, prepares a
' command, and renders one HTML-encoded table per comment into Session("Fourms"). Because
' Page_Load runs before the click handler on a postback, BtnSave_Click reuses that open command to
' insert, then redirects so the list is rebuilt. Empty input or a failed insert instead shows the
' master page's modal popup through ShowPanel, and Page_Unload closes the connection.
Imports System.Web
Imports System.web.UI
Imports System.Data.OleDb
Imports System.Data.Common

Partial Public Class Fourms
    Inherits System.Web.UI.Page

    Private OleDBConn As OleDbConnection
    Private OleDBCommand As OleDbCommand
    Private OleDBQuery As String
    Private OleDB_CommuntyDataAdapter As OleDbDataAdapter
    Private OleDB_CommuntyDataTable As DataTable
    Private MdlPop As AjaxControlToolkit.ModalPopupExtender

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Cleared on every load, so a popup message set by an earlier request does not carry over.
        Session("Messege") = ""
        OleDBConn = New OleDbConnection(Session("Connection"))
        OleDBConn.Open()
        OleDBCommand = New System.Data.OleDb.OleDbCommand()
        OleDBCommand.Connection = OleDBConn

        ' BtnSave_Click parses this text back with Date.Parse, so it must stay in a format the
        ' current culture can read.
        LblCommentWriteDate.Text = Date.UtcNow.Date.ToString()
        LBlStudentName.Text = Session("Studentname")

        OleDBQuery = "SELECT        StudentID.StudentName, StudentCommunty.Comment, StudentCommunty.CommentDate"
        OleDBQuery = OleDBQuery & " FROM            StudentID INNER JOIN"
        OleDBQuery = OleDBQuery & " StudentCommunty ON StudentID.StudentCode = StudentCommunty.StudentCode"
        OleDBQuery = OleDBQuery & " ORDER BY StudentCommunty.CommentDate"
        OleDBCommand.CommandText = OleDBQuery
        OleDB_CommuntyDataAdapter = New OleDbDataAdapter
        OleDB_CommuntyDataTable = New DataTable
        OleDB_CommuntyDataAdapter.SelectCommand = OleDBCommand
        OleDB_CommuntyDataAdapter.Fill(OleDB_CommuntyDataTable)

        If (OleDB_CommuntyDataTable.Rows.Count <> 0) Then
            ' Reset before the loop so each load rebuilds the markup instead of appending to the
            ' previous one.
            Session("Fourms") = ""
            ' j indexes the same row the loop is on and is advanced at the end of each pass.
            Dim j = 0
            For Each row As DataRow In OleDB_CommuntyDataTable.Rows()

                Session("Fourms") = Session("Fourms") & "<table style='width:650px; border-color:#CCCCCC; border-width:1; border-style:solid;' >"
                Session("Fourms") = Session("Fourms") & "<tr>"
                Session("Fourms") = Session("Fourms") & " <td rowspan =3 >  </td>"
                ' Encoding makes a comment such as "<b>hi</b>" display as literal text instead of
                ' markup.
                Session("Fourms") = Session("Fourms") & "<td style= text-align:right;'> <p>" & HtmlText(OleDB_CommuntyDataTable.Rows(j)("StudentName")) & "</p></td>"
                Session("Fourms") = Session("Fourms") & "<td style= text-align:left;'>  <p>" & HtmlText(OleDB_CommuntyDataTable.Rows(j)("CommentDate")) & "</p></td></tr>"
                Session("Fourms") = Session("Fourms") & "<tr><td  colspan=2 style='width:650px; text-align:right;'> <p>" & HtmlText(OleDB_CommuntyDataTable.Rows(j)("Comment")) & "</p></td>"
                Session("Fourms") = Session("Fourms") & "</tr></table><br/>"
                j = j + 1
            Next
        End If

    End Sub

    Private Sub BtnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        Try
            ' Only a completely empty box is rejected, so text made only of spaces is still saved.
            If (TxtComment.Text <> "") Then
            OleDBQuery = "Insert into StudentCommunty (StudentCode, Comment, CommentDate) Values (?, ?, ?)"
            OleDBCommand.CommandText = OleDBQuery
            ' OleDb parameters are positional, so these three must be added in the same order as
            ' the ? marks in the INSERT.
            OleDBCommand.Parameters.AddWithValue("?", Session("StudentCode"))
            OleDBCommand.Parameters.AddWithValue("?", TxtComment.Text)
            ' On a postback the label was set again in Page_Load just before this handler, so the
            ' saved date is today's UTC date.
            OleDBCommand.Parameters.AddWithValue("?", Date.Parse(LblCommentWriteDate.Text))
            OleDBCommand.ExecuteNonQuery()
            OleDBCommand.Cancel()
            OleDBCommand.Dispose()
            TxtComment.Text = ""
            ' The list was built in Page_Load before this insert, so the page is loaded again to show it.
            Response.Redirect("Fourms.aspx", False)
            Else
                Session("Messege") = "لم يتم أدخال تعليقك لعدم كتابة أى تعليق"
                ShowPanel("Label4", "Panel8", "Button3")
            End If

        Catch ex As Exception
            ' Any exception from the insert, or from the parsing above it, lands here and is not
            ' rethrown.
            ShowPanel("Label1", "Panel5", "Button1")
        End Try


    End Sub

    ''' <summary>
    ''' Concatenating with "" turns Nothing into an empty string before encoding.
    ''' </summary>
    Private Function HtmlText(ByVal value As Object) As String
        Return HttpUtility.HtmlEncode("" & value)
    End Function

    ''' <summary>
    ''' Takes control IDs rather than controls, for example ("Label4", "Panel8", "Button3") for an
    ''' empty comment, and the extender looks them up when it shows the popup at 400, 250.
    ''' </summary>
    Sub ShowPanel(ByVal StrTargetControlID As String, ByVal StrPopupControlID As String, ByVal StrOkControlID As String)
        MdlPop = CType(Master.FindControl("mdlpopup"), AjaxControlToolkit.ModalPopupExtender)
        With MdlPop
            .DropShadow = True
            .TargetControlID = StrTargetControlID
            .PopupControlID = StrPopupControlID
            .OkControlID = StrOkControlID
            .X = 400
            .Y = 250
            .Show()
            .Focus()
            .Enabled = True
        End With

    End Sub

    Private Sub Page_Unload(sender As Object, e As EventArgs) Handles Me.Unload
        ' The check covers a load that failed before the connection was created.
        If OleDBConn IsNot Nothing Then OleDBConn.Close()
    End Sub
End Class
