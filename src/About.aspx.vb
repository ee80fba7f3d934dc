Imports System.Data.OleDb
Imports System.Web.UI.WebControls

''' <summary>
''' Page for registering a student. Three linked dropdowns choose governorate, administration and
''' school. Submit2_Click then checks that the user name is free, inserts the student and signs the
''' new row into Session.
''' </summary>
Public Class About
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Page_Load rebuilds this connection from Session("Connection") on every request, before any
    ''' change handler runs. The SelectedIndexChanged handlers reuse that instance and open and
    ''' close it around their own query. Submit2_Click replaces it with a fresh one.
    ''' </summary>
    Dim OleDBConn As OleDbConnection
    Dim OleDBCommand As OleDbCommand
    Dim OleDBDataReader As OleDbDataReader
    Dim OleDBQuery As String
    ''' <summary>
    ''' Runs on every request, so the shared connection is always ready. The governorate list is
    ''' filled only on the first request; after that, view state keeps the items. Any exception is
    ''' shown in LblUser instead of being raised.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            OleDBConn = New OleDbConnection(CStr(Session("Connection")))
            If Not IsPostBack Then
                Using ComboListCommand As New OleDbCommand("SELECT MUD_NAME, MUD_ID FROM [Governorate] ORDER BY [MUD_NAME]")
                    ComboListCommand.CommandType = CommandType.Text
                    ComboListCommand.Connection = OleDBConn
                    OleDBConn.Open()
                    ' DataBind reads the open reader to the end before the connection is closed
                    ' below. Closing first would leave the reader with nothing to read.
                    CobMudCode.DataSource = ComboListCommand.ExecuteReader
                    CobMudCode.DataTextField = "MUD_NAME"
                    CobMudCode.DataValueField = "MUD_ID"
                    CobMudCode.DataBind()
                    OleDBConn.Close()
                End Using
                ' The placeholder goes in after DataBind because binding replaces the list's
                ' items. Its value "0" marks that nothing has been chosen yet.
                CobMudCode.Items.Insert(0, New ListItem("أختر المحافظة", "0"))
                CobMudCode.SelectedIndex = 0


                ' The administration and school lists start with only their placeholder. They get
                ' real items when the level above them changes.
                CobIdaraCode.Items.Insert(0, New ListItem("أختر الاداره", "0"))
                CobIdaraCode.SelectedIndex = 0


                CobSchoolCode.Items.Insert(0, New ListItem("أختر المدرسة", "0"))
                CobSchoolCode.SelectedIndex = 0


            End If


        Catch esp As Exception
            LblUser.Text = esp.Message
            LblUser.Visible = True

        End Try


    End Sub

    Sub ModalPopUpProperty(ByVal StrDropShadow As String, ByVal StrTargetControlID As String, ByVal StrPopupControlID As String, ByVal StrOkControlID As String, ByVal StrX As String, ByVal StrY As String)
    End Sub

    ''' <summary>
    ''' Looks up the user name first. If it exists, the method shows a message and blanks both
    ''' credential boxes. Otherwise it inserts the student and reads the new row back to fill
    ''' Session.
    ''' </summary>
    Protected Sub Submit2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Submit2.Click
        OleDBConn = New OleDbConnection(CStr(Session("Connection")))
        OleDBConn.Open()
        OleDBQuery = "SELECT UserName, Password, StudentName FROM StudentID WHERE (UserName =?)"
        OleDBCommand = New OleDbCommand
        OleDBCommand.Connection = OleDBConn
        OleDBCommand.CommandText = OleDBQuery
        OleDBCommand.Parameters.AddWithValue("@UserName", TxtUserName.Text)
        OleDBDataReader = OleDBCommand.ExecuteReader
        If OleDBDataReader.HasRows = True Then
            OleDBDataReader.Read()
            LblUser.Text = " تم تسجيل اسم المستخدم هذا من قبل، أدخل أسم مستخدم أخر"
            TxtUserName.Text = ""
            TxtPassword.Text = ""
            LblUser.Visible = True
            OleDBDataReader.Close()
            OleDBDataReader = Nothing
        Else
            OleDBDataReader.Close()
            OleDBDataReader = Nothing
            Dim NumCheck As Integer
            ' The SpecialEdu choice must have a numeric value. An empty selection makes CInt
            ' throw, and nothing here catches it.
            NumCheck = CInt(RbtSpecialEdu.SelectedValue)
            OleDBQuery = "INSERT INTO [StudentID]"
            OleDBQuery = OleDBQuery & "([StudentName]"
            OleDBQuery = OleDBQuery & ",[MudName]"
            OleDBQuery = OleDBQuery & ",[SchoolName]"
            OleDBQuery = OleDBQuery & ",[IdaraName]"
            OleDBQuery = OleDBQuery & ",[SpecialEdu]"
            OleDBQuery = OleDBQuery & ",[UserName]"
            OleDBQuery = OleDBQuery & ",[Password]"
            OleDBQuery = OleDBQuery & ",[RePassword]"
            OleDBQuery = OleDBQuery & ",[Email])"
            OleDBQuery = OleDBQuery & " VALUES ("
            OleDBQuery = OleDBQuery & "?,"
            OleDBQuery = OleDBQuery & "?,"
            OleDBQuery = OleDBQuery & "?,"
            OleDBQuery = OleDBQuery & "?,"
            ' SpecialEdu is written into the SQL as a literal number, not a ? marker, so the
            ' statement has eight markers for nine columns. OleDb binds markers by position, so
            ' the AddWithValue calls below must follow the column order and skip SpecialEdu. For
            ' example, the fifth parameter added, @UserName, fills the sixth column, UserName.
            OleDBQuery = OleDBQuery & CStr(NumCheck) & ","
            OleDBQuery = OleDBQuery & "?,"
            OleDBQuery = OleDBQuery & "?,"
            OleDBQuery = OleDBQuery & "?,"
            OleDBQuery = OleDBQuery & "?)"
            ' Keeps the final SQL text, with the SpecialEdu number in place, in
            ' Session("OleDBQuery").
            Session("OleDBQuery") = OleDBQuery
            OleDBCommand.CommandText = OleDBQuery
            OleDBCommand.Parameters.Clear()
            OleDBCommand.Parameters.AddWithValue("@StudentName", TxtName.Text)
            ' Stores the visible text of each selected item, not its id. If a placeholder is still
            ' selected, the placeholder's text is saved.
            OleDBCommand.Parameters.AddWithValue("@MudName", CobMudCode.SelectedItem.Text)
            OleDBCommand.Parameters.AddWithValue("@SchoolName", CobSchoolCode.SelectedItem.Text)
            OleDBCommand.Parameters.AddWithValue("@IdaraName", CobIdaraCode.SelectedItem.Text)
            OleDBCommand.Parameters.AddWithValue("@UserName", TxtUserName.Text)
            OleDBCommand.Parameters.AddWithValue("@Password", TxtPassword.Text)
            OleDBCommand.Parameters.AddWithValue("@RePassword", TxtRe_EnterPassword.Text)
            OleDBCommand.Parameters.AddWithValue("@Email", TxtEMail.Text)
            OleDBCommand.ExecuteNonQuery()
            ' Reads the new row back by user name and password. This fetches StudentCode, which
            ' the insert does not supply.
            OleDBQuery = "SELECT UserName, Password, StudentName, StudentCode FROM StudentID WHERE (UserName =? and Password=?)"
            OleDBCommand = New OleDbCommand
            OleDBCommand.Connection = OleDBConn
            OleDBCommand.CommandText = OleDBQuery
            OleDBCommand.Parameters.AddWithValue("@UserName", TxtUserName.Text)
            OleDBCommand.Parameters.AddWithValue("@Password", TxtPassword.Text)
            OleDBDataReader = OleDBCommand.ExecuteReader
            If OleDBDataReader.HasRows = True Then
                OleDBDataReader.Read()
                Session("StudentName") = OleDBDataReader("StudentName")
                Session("UserName") = OleDBDataReader("UserName")
                Session("Password") = OleDBDataReader("Password")
                Session("StudentCode") = OleDBDataReader("StudentCode")
                OleDBDataReader.Close()
                OleDBConn.Close()
                ' Response.Redirect with only a URL ends the request here. The cleanup after End
                ' If runs only on the duplicate-name path, or when the read-back returns no row.
                Response.Redirect("mainpage.aspx")
            End If

        End If
        ' Releases the command that is current at this point. On the new-user path, that is the
        ' read-back command.
        OleDBCommand.Cancel()
        OleDBCommand.Dispose()

        OleDBConn.Close()


    End Sub


    ''' <summary>
    ''' Fills the administration list from Edara for the chosen governorate, using IDARA_NAME as
    ''' text and IDARA_ID as value. Choosing the placeholder sends MUD_ID 0 to the query. The shared
    ''' connection was already set by Page_Load, because Load runs before change events.
    ''' </summary>
    Protected Sub CobMudCode_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CobMudCode.SelectedIndexChanged
        Dim strSQlidara As String

        strSQlidara = "SELECT * FROM [Edara] WHERE ([MUD_ID] = ?)"
        Using LocalOleDBCommand As New OleDbCommand(strSQlidara)
            LocalOleDBCommand.CommandType = CommandType.Text
            LocalOleDBCommand.Connection = OleDBConn
            LocalOleDBCommand.Parameters.AddWithValue("@MUD_ID", CInt(CobMudCode.SelectedValue))
            OleDBConn.Open()
            CobIdaraCode.DataSource = LocalOleDBCommand.ExecuteReader
            CobIdaraCode.DataTextField = "IDARA_NAME"
            CobIdaraCode.DataValueField = "IDARA_ID"
            CobIdaraCode.DataBind()
            OleDBConn.Close()

            ' Re-adds the placeholder after binding so the user must pick an administration again.
            CobIdaraCode.Items.Insert(0, New ListItem("أختر الاداره", "0"))
            CobIdaraCode.SelectedIndex = 0

        End Using
    End Sub

    ''' <summary>
    ''' Lists schools that match both selected ids, limited to STAGE_ID 20. The two parameters are
    ''' added in the same order as their ? markers, MUD_ID then IDARA_ID.
    ''' </summary>
    Protected Sub CobIdaraCode_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CobIdaraCode.SelectedIndexChanged
        Dim strSQlShcool As String

        strSQlShcool = "SELECT BCH_DESC, BCH_CODE FROM schools " & _
                      "WHERE (MUD_ID =?) AND (IDARA_ID = ?)  AND (STAGE_ID = 20)"

        Using LocalOleDBCommand As New OleDbCommand(strSQlShcool)
            LocalOleDBCommand.CommandType = CommandType.Text
            LocalOleDBCommand.Connection = OleDBConn
            LocalOleDBCommand.Parameters.AddWithValue("@MUD_ID", CInt(CobMudCode.SelectedValue))
            LocalOleDBCommand.Parameters.AddWithValue("@IDARA_ID", CInt(CobIdaraCode.SelectedValue))
            OleDBConn.Open()
            CobSchoolCode.DataSource = LocalOleDBCommand.ExecuteReader
            CobSchoolCode.DataTextField = "BCH_DESC"
            CobSchoolCode.DataValueField = "BCH_CODE"
            CobSchoolCode.DataBind()
            OleDBConn.Close()


            ' Placeholder at index 0 again. A newly bound school list always starts unselected.
            CobSchoolCode.Items.Insert(0, New ListItem("أختر المدرسة", "0"))
            CobSchoolCode.SelectedIndex = 0
        End Using


    End Sub


End Class
