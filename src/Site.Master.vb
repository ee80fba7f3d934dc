' Master page that, on every load, turns off client caching, sets a 45-minute session timeout,
' stores today's and the all-time visitor counts in session, and shows a welcome label plus a
' modal popup chosen by session state. One modal extender, mdlpopup, serves every popup:
' ModalPopUpProperty points it at a panel and shows it, and the paired button handler hides it
' again. The result popup's OK button saves a survey answer for the session's student code,
' updating an existing row or inserting a new one, then redirects. The connection, command, reader
' and query fields are shared by Page_Load and the survey handler, and Page_Unload closes the
' connection if one was opened.
Imports System.Data.OleDb
Imports System.Web
Imports System.Web.UI

Public Class Site
    Inherits System.Web.UI.MasterPage
    ''' <summary>
    ''' Both Page_Load and BtnResultOk_Click open a new connection into this field, so Page_Unload
    ''' only sees the latest one.
    ''' </summary>
    Dim OleDBConn As OleDbConnection
    Dim OleDBCommand As OleDbCommand
    Dim OleDBDataReader As OleDbDataReader
    Dim OleDBQuery As String
    Dim StrWelcome As String

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Expiring a minute in the past, together with NoCache and NoStore, keeps browsers from
        ' showing a stored copy, so the session-driven welcome and popups are evaluated on each
        ' request.
        Response.Cache.SetExpires(DateTime.UtcNow.AddMinutes(-1))
        Response.Cache.SetCacheability(HttpCacheability.NoCache)
        Response.Cache.SetNoStore()
        Session.Timeout = 45

        ' The connection string is read from session, so it must be set before any page using this
        ' master loads.
        OleDBConn = New Data.OleDb.OleDbConnection(Session("Connection"))
        OleDBConn.Open()
        OleDBCommand = New Data.OleDb.OleDbCommand
        OleDBCommand.Connection = OleDBConn
        ' The query groups by visit date and keeps only today's group, giving one row with today's
        ' count, or no row when nobody visited today; with no row, the session value keeps
        ' whatever it held before.
        OleDBQuery = "SELECT Count(VisitorCount.VisitorID) AS VisitorCount"
        OleDBQuery += " FROM VisitorCount GROUP BY VisitorCount.VisitDate HAVING (((VisitorCount.VisitDate)=?));"
        OleDBCommand.CommandText = OleDBQuery
        ' OleDb binds the ? placeholders by position, so the parameter name is only a label and
        ' the order of Add calls is what matters.
        OleDBCommand.Parameters.Add("@VisitDate", OleDbType.Date).Value = Date.Today
        OleDBDataReader = OleDBCommand.ExecuteReader
        OleDBDataReader.Read()
        If (OleDBDataReader.HasRows) Then
            Session("VisitorCountToday") = OleDBDataReader("VisitorCount")
        End If
        OleDBDataReader.Close()
        ' The next query has no placeholders, so the command is reused with an empty parameter
        ' list.
        OleDBCommand.Parameters.Clear()

        ' Without GROUP BY, COUNT always returns exactly one row, even for an empty table where it
        ' is 0, so the total is always stored.
        OleDBQuery = "SELECT Count(VisitorCount.VisitorID) AS VisitorCount"
        OleDBQuery += " FROM VisitorCount;"
        OleDBCommand.CommandText = OleDBQuery
        OleDBDataReader = OleDBCommand.ExecuteReader
        OleDBDataReader.Read()
        If OleDBDataReader.HasRows Then
            Session("VisitorCount") = OleDBDataReader("VisitorCount")
        End If
        OleDBDataReader.Close()

        OleDBCommand.Cancel()
        OleDBConn.Close()

        ' StudentName is appended even when empty; the guest branch below replaces this text.
        StrWelcome = "مرحباً " & Session("StudentName")
        LblWelcome.Text = StrWelcome

        ' Both keys must be non-empty for a logged-in user. The result popup shows once after an
        ' item finishes, and clearing the flag stops a reload from showing it again.
        If ((Session("UserName") <> "") And (Session("password") <> "")) Then
            If (Session("ItemFinished") = "Finished") Then
                PnlResult.Visible = True
                ModalPopUpProperty("True", "label2", "PnlResult", "LblResult", "400", "100")
                mdlpopup.Show()
                Session("ItemFinished") = ""
            End If
        Else
            ' StudentName is cleared here, so on the next load of a user who is not logged in it
            ' is empty and the registration panel pops up instead.
            If (Session("StudentName") = "Guest") Then
                StrWelcome = "  مرحباً بك ضيفاً"
                Session("StudentName") = ""

            ElseIf (Session("StudentName") = "") Then
                pnl.Visible = True
                mdlpopup.Show()
            End If
            LblWelcome.Text = StrWelcome
        End If

    End Sub

    ''' <summary>
    ''' Response.Redirect ends the request, so the hide and visibility changes must come before it.
    ''' </summary>
    Private Sub btnok_Click(sender As Object, e As EventArgs) Handles btnok.Click

        mdlpopup.Hide()
        pnl.Visible = False
        Response.Redirect("register.aspx")

    End Sub

    ''' <summary>
    ''' Each gallery image button makes its panel visible and points the shared extender at it, with
    ''' the panel's label as the OK control; the matching BtnGal handler hides the popup and the
    ''' panel again.
    ''' </summary>
    Protected Sub ImgButtonGal1_Click(sender As Object, e As System.Web.UI.ImageClickEventArgs) Handles ImgButtonGal1.Click

        Panel1.Visible = True
        ModalPopUpProperty("false", "ImgButtonGal1", "Panel1", "LblGal1", "400", "200")

    End Sub

    Protected Sub BtnGal1_Click(sender As Object, e As System.EventArgs) Handles BtnGal1.Click

        mdlpopup.Hide()
        Panel1.Visible = False

    End Sub

    ''' <summary>
    ''' Every argument is a string, so DropShadow, X and Y are filled through Visual Basic's
    ''' implicit conversion: "True" and "false" convert regardless of case, and a non-numeric X or Y
    ''' throws.
    ''' </summary>
    Public Sub ModalPopUpProperty(StrDropShadow As String, StrTargetControlID As String, StrPopupControlID As String, StrOkControlID As String, StrX As String, StrY As String)

        With mdlpopup

            .DropShadow = StrDropShadow
            .TargetControlID = StrTargetControlID
            .PopupControlID = StrPopupControlID
            .OkControlID = StrOkControlID 'For click on Oke Close ModalPopUp
            .CancelControlID = "" 'Not Kick ModalPop
            .X = StrX
            .Y = StrY

            .Show()

        End With

    End Sub

    Private Sub ImgButtonGal2_Click(sender As Object, e As System.Web.UI.ImageClickEventArgs) Handles ImgButtonGal2.Click

        Panel2.Visible = True
        ModalPopUpProperty("false", "ImgButtonGal2", "Panel2", "LblGal2", "400", "200")

    End Sub

    Private Sub ImgButtonGal3_Click(sender As Object, e As System.Web.UI.ImageClickEventArgs) Handles ImgButtonGal3.Click

        Panel3.Visible = True
        ModalPopUpProperty("false", "ImgButtonGal3", "Panel3", "LblGal3", "400", "200")

    End Sub

    Private Sub BtnGal2_Click(sender As Object, e As System.EventArgs) Handles BtnGal2.Click

        mdlpopup.Hide()
        Panel2.Visible = False

    End Sub

    Private Sub BtnGal3_Click(sender As Object, e As System.EventArgs) Handles BtnGal3.Click

        mdlpopup.Hide()
        Panel3.Visible = False

    End Sub

    Private Sub BtnGal4_Click(sender As Object, e As EventArgs) Handles BtnGal4.Click

        mdlpopup.Hide()
        Panel4.Visible = False

    End Sub

    Private Sub BtnGal6_Click(sender As Object, e As EventArgs) Handles BtnGal6.Click

        mdlpopup.Hide()
        Panel6.Visible = False

    End Sub

    Private Sub ImgButtonGal4_Click(sender As Object, e As ImageClickEventArgs) Handles ImgButtonGal4.Click

        Panel4.Visible = True
        ModalPopUpProperty("false", "ImgButtonGal4", "Panel4", "LblGal4", "400", "200")

    End Sub

    Private Sub ImgButtonGal6_Click(sender As Object, e As ImageClickEventArgs) Handles ImgButtonGal6.Click

        Panel6.Visible = True
        ModalPopUpProperty("false", "ImgButtonGal6", "Panel6", "LblGal6", "400", "200")

    End Sub

    Private Sub BtnResultOk_Click(sender As Object, e As EventArgs) Handles BtnResultOk.Click

        Dim IntRBLSurvey As Integer

        ' With no choice the selected value is empty and nothing is saved; otherwise it is
        ' converted to Boolean, so a value of "0" is never saved either.
        If (RBLSurvey.SelectedValue <> "") AndAlso (RBLSurvey.SelectedValue) Then
            ' For example, a selected value of "2" passes the check above and is stored as the
            ' integer 2.
            IntRBLSurvey = RBLSurvey.SelectedValue

            OleDBConn = New Data.OleDb.OleDbConnection(Session("Connection"))
            OleDBConn.Open()
            OleDBCommand = New Data.OleDb.OleDbCommand
            OleDBCommand.Connection = OleDBConn

            OleDBQuery = "Select * from EndSurveyResponse where (StudentCode= ?)"
            OleDBCommand.CommandText = OleDBQuery
            ' This lookup only decides between update and insert. The parameters are cleared right
            ' after it runs, so each statement can add its own in placeholder order: the value
            ' then the code for the update, the code then the value for the insert.
            OleDBCommand.Parameters.AddWithValue("@StudentCode", Session("StudentCode"))
            OleDBDataReader = OleDBCommand.ExecuteReader

            OleDBCommand.Parameters.Clear()
            If (OleDBDataReader.HasRows) Then

                OleDBQuery = "update EndSurveyResponse set EndSurveyResponse = ?" _
                & " Where (StudentCode = ?)"
                OleDBCommand.Parameters.AddWithValue("@EndSurveyResponse", IntRBLSurvey)
                OleDBCommand.Parameters.AddWithValue("@StudentCode", Session("StudentCode"))
            Else
                OleDBQuery = "Insert into EndSurveyResponse (StudentCode, EndSurveyResponse)" _
                & " Values (?,?)"
                OleDBCommand.Parameters.AddWithValue("@StudentCode", Session("StudentCode"))
                OleDBCommand.Parameters.AddWithValue("@EndSurveyResponse", IntRBLSurvey)
            End If
            ' The reader must be closed before ExecuteNonQuery, because the connection cannot run
            ' another command while a reader is open on it.
            OleDBDataReader.Close()
            OleDBCommand.CommandText = OleDBQuery
            OleDBCommand.ExecuteNonQuery()
            OleDBCommand.Cancel()
            OleDBCommand.Dispose()
            OleDBConn.Close()

            ' The flag is set before Redirect, which ends this request.
            Session("ItemWindowsFinished") = "True"
            Response.Redirect("mainpage.aspx")
        End If

    End Sub

    Protected Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        mdlpopup.Hide()
        Response.Redirect("register.aspx")
    End Sub

    Private Sub Page_Unload(sender As Object, e As EventArgs) Handles Me.Unload
        ' Closes whichever connection the request opened last, which covers an exception that
        ' skipped the explicit Close; Close on an already closed connection is allowed.
        If OleDBConn IsNot Nothing Then OleDBConn.Close()
    End Sub

End Class
