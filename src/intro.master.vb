Imports System.Data.OleDb
Imports System.Web

''' <summary>
''' Master page that, on every load, stores today's and the overall visitor counts in session state,
''' and checks login credentials against the StudentID table.
''' </summary>
Public Class intro
    Inherits System.Web.UI.MasterPage
    ''' <summary>
    ''' These members are shared by Page_Load and BtnLogin_Click, which each open their own
    ''' connection; Page_Unload closes whichever connection was opened last.
    ''' </summary>
    Private OleDBConn As OleDbConnection
    Private OleDBCommand As OleDbCommand
    Private OleDBDataReader As OleDbDataReader
    Private OleDBQuery As String

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The response is marked already expired, not cacheable and not storable, so the counts
        ' and login state are fetched again on every visit.
        Me.Response.Cache.SetExpires(DateTime.UtcNow.AddMinutes(-1))
        Me.Response.Cache.SetCacheability(HttpCacheability.NoCache)
        Me.Response.Cache.SetNoStore()

        ' The connection string comes from the session key "Connection", which must be set before
        ' this master page loads.
        OleDBConn = New OleDbConnection(Me.Session("Connection"))
        OleDBConn.Open()
        OleDBCommand = New OleDbCommand
        OleDBCommand.Connection = OleDBConn

        ''''''''visitor's count''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        OleDBQuery = "SELECT Count(VisitorCount.VisitorID) AS VisitorCount"
        ' Grouping by VisitDate and filtering with HAVING leaves one row holding today's count, or
        ' no row at all if nobody has visited today.
        OleDBQuery = OleDBQuery & " FROM VisitorCount GROUP BY VisitorCount.VisitDate HAVING (((VisitorCount.VisitDate)=?));"
        OleDBCommand.CommandText = OleDBQuery
        OleDBCommand.Parameters.Add("?", OleDbType.Date).Value = Date.Today
        OleDBDataReader = OleDBCommand.ExecuteReader
        OleDBDataReader.Read()
        ' If there is no row for today, "VisitorCountToday" keeps whatever value it already had in
        ' the session.
        If OleDBDataReader.HasRows Then
            Me.Session("VisitorCountToday") = OleDBDataReader.Item("VisitorCount")
        End If
        OleDBDataReader.Close()
        ' The command object is reused, and the next query has no placeholders, so today's date
        ' parameter must be removed first.
        OleDBCommand.Parameters.Clear()

        OleDBQuery = "SELECT Count(VisitorCount.VisitorID) AS VisitorCount"
        ' An aggregate with no GROUP BY returns exactly one row, so this yields the total even
        ' when the table is empty (for example, 0).
        OleDBQuery = OleDBQuery & " FROM VisitorCount;"
        OleDBCommand.CommandText = OleDBQuery
        OleDBDataReader = OleDBCommand.ExecuteReader
        OleDBDataReader.Read()
        If OleDBDataReader.HasRows Then
            Me.Session("VisitorCount") = OleDBDataReader.Item("VisitorCount")
        End If
        OleDBDataReader.Close()


        OleDBCommand.Cancel()
        OleDBConn.Close()
    End Sub

    Protected Sub BtnLogin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnLogin.Click
        ' The check for both fields being empty must come first; otherwise one of the single-field
        ' messages would be shown instead.
        If TxtUserNameLogin.Text = "" And TxtPasswordLogin.Text = "" Then
            LblLoginError.Text = "أدخل اسم المستخدم و كلمة السر"
            LblLoginError.Visible = True
            Exit Sub
        ElseIf TxtUserNameLogin.Text = "" Then
            LblLoginError.Text = "أدخل اسم المستخدم"
            LblLoginError.Visible = True
            Exit Sub
        ElseIf TxtPasswordLogin.Text = "" Then
            LblLoginError.Text = "أدخل كلمة السر"
            LblLoginError.Visible = True
            Exit Sub
        Else
            LblLoginError.Text = Nothing
            LblLoginError.Visible = False

            OleDBConn = New OleDbConnection(Me.Session("Connection"))
            OleDBConn.Open()

            ' OleDb binds "?" placeholders by position, so the parameters must be added in this
            ' order: user name first, then password.
            OleDBQuery = "SELECT UserName, Password, StudentName, StudentCode FROM StudentID WHERE (UserName =? and Password=?)"

            OleDBCommand = New OleDbCommand
            OleDBCommand.Connection = OleDBConn

            OleDBCommand.CommandText = OleDBQuery
            OleDBCommand.Parameters.AddWithValue("?", TxtUserNameLogin.Text)
            OleDBCommand.Parameters.AddWithValue("?", TxtPasswordLogin.Text)
            OleDBDataReader = OleDBCommand.ExecuteReader()
            If OleDBDataReader.HasRows Then

                ' Only the first matching row is read into the session.
                OleDBDataReader.Read()
                Me.Session("StudentName") = OleDBDataReader.Item("StudentName")
                Me.Session("UserName") = OleDBDataReader.Item("UserName")
                Me.Session("Password") = OleDBDataReader.Item("Password")
                Me.Session("StudentCode") = OleDBDataReader.Item("StudentCode")
            Else

                ' This path exits early and skips the cleanup below, so it closes the reader and
                ' the connection itself.
                LblLoginError.Text = " اسم المستخدم أو كلمة السر خطأ، أعد المحاوله"
                TxtUserNameLogin.Text = ""
                TxtPasswordLogin.Text = ""
                LblLoginError.Visible = True
                OleDBDataReader.Close()
                OleDBConn.Close()
                Exit Sub
            End If


            OleDBDataReader.Close()
            OleDBDataReader = Nothing

            OleDBCommand.Cancel()
            OleDBCommand.Dispose()
            OleDBConn.Close()

            ' Redirect ends the response by default, so all cleanup is done before this call.
            Me.Response.Redirect("mainpage.aspx")

        End If
    End Sub

    ''' <summary>
    ''' Hides a leftover error message whenever the user-name box already has text.
    ''' </summary>
    Private Sub TxtUserNameLogin_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtUserNameLogin.Init
        If TxtUserNameLogin.Text <> "" Then
            LblLoginError.Text = Nothing
            LblLoginError.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' TextChanged runs on a postback when the value differs from the previous one, so entering
    ''' text clears the error.
    ''' </summary>
    Private Sub TxtUserNameLogin_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtUserNameLogin.TextChanged
        If TxtUserNameLogin.Text <> "" Then
            LblLoginError.Text = Nothing
            LblLoginError.Visible = False
        End If
    End Sub

    Private Sub TxtPasswordLogin_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPasswordLogin.TextChanged
        If TxtPasswordLogin.Text <> "" Then
            LblLoginError.Text = Nothing
            LblLoginError.Visible = False
        End If
    End Sub

    Private Sub Page_Unload(sender As Object, e As EventArgs) Handles Me.Unload
        ' This closes the connection on any path that left it open; calling Close on a connection
        ' that is already closed has no effect.
        If OleDBConn IsNot Nothing Then OleDBConn.Close()
    End Sub
End Class
