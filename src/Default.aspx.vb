''' <summary>
''' On every request the page clears the server's application cache, sends no-caching headers,
''' records the visitor's address and today's date in the VisitorCount table, then stores today's
''' and all-time visit counts in session state and shows the modal popup. The database work runs in
''' sequence on one connection and one command held in page fields: an insert, a per-day count, then
''' a total count. Parameters are cleared between steps because OLE DB binds "?" placeholders by
''' position. Page_Unload closes that connection so it is released even if Page_Load stops partway.
''' </summary>
Public Class Index
    Inherits System.Web.UI.Page

    Protected WithEvents Head1 As Global.System.Web.UI.HtmlControls.HtmlHead
    Protected WithEvents myForm As Global.System.Web.UI.HtmlControls.HtmlForm
    Protected WithEvents ScriptManager2 As Global.System.Web.UI.ScriptManager
    Protected WithEvents LblWelcome As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Panel1 As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents BtnGal1 As Global.System.Web.UI.WebControls.Button
    Protected WithEvents LblGal1 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ImgButtonGal1 As Global.System.Web.UI.WebControls.ImageButton
    Protected WithEvents ImgButtonGal1_DropShadowExtender As Global.AjaxControlToolkit.DropShadowExtender
    Protected WithEvents HyperLink1 As Global.System.Web.UI.WebControls.HyperLink
    Protected WithEvents Panel2 As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents BtnGal2 As Global.System.Web.UI.WebControls.Button
    Protected WithEvents LblGal2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ImgButtonGal2 As Global.System.Web.UI.WebControls.ImageButton
    Protected WithEvents ImgButtonGal2_DropShadowExtender As Global.AjaxControlToolkit.DropShadowExtender
    Protected WithEvents Panel3 As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents BtnGal3 As Global.System.Web.UI.WebControls.Button
    Protected WithEvents LblGal3 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ImgButtonGal3 As Global.System.Web.UI.WebControls.ImageButton
    Protected WithEvents ImgButtonGal3_DropShadowExtender As Global.AjaxControlToolkit.DropShadowExtender
    Protected WithEvents Panel4 As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents BtnGal4 As Global.System.Web.UI.WebControls.Button
    Protected WithEvents LblGal4 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ImgButtonGal4 As Global.System.Web.UI.WebControls.ImageButton
    Protected WithEvents ImgButtonGal4_DropShadowExtender As Global.AjaxControlToolkit.DropShadowExtender
    Protected WithEvents Panel6 As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents BtnGal6 As Global.System.Web.UI.WebControls.Button
    Protected WithEvents LblGal6 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ImgButtonGal6 As Global.System.Web.UI.WebControls.ImageButton
    Protected WithEvents ImgButtonGal6_DropShadowExtender As Global.AjaxControlToolkit.DropShadowExtender
    Protected WithEvents MdlPop As Global.AjaxControlToolkit.ModalPopupExtender
    Protected WithEvents pnl As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents lbl As Global.System.Web.UI.WebControls.Label
    Protected WithEvents btnok As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnok_DropShadowExtender As Global.AjaxControlToolkit.DropShadowExtender
    Protected WithEvents Label2 As Global.System.Web.UI.WebControls.Label

    ''' <summary>
    ''' These are page fields rather than locals of Page_Load so that Page_Unload can still reach
    ''' the connection if Page_Load throws before its own Close.
    ''' </summary>
    Dim OleDBConn As System.Data.OleDb.OleDbConnection
    Dim OleDBCommand As System.Data.OleDb.OleDbCommand
    Dim OleDBDataReader As System.Data.OleDb.OleDbDataReader
    Dim OleDBQuery As String

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'disable browser cache process start
        For Each o As DictionaryEntry In Web.HttpContext.Current.Cache
            Web.HttpContext.Current.Cache.Remove(CStr(o.Key))
        Next
        Web.HttpContext.Current.Response.AddHeader("Cache-Control", "no-cache, no-store, must-revalidate")
        Web.HttpContext.Current.Response.AddHeader("Pragma", "no-cache")
        Web.HttpContext.Current.Response.AddHeader("Expires", "0")
        'disable browser cache process ends


        'visitor count logic start
        OleDBConn = New OleDb.OleDbConnection(Session("Connection"))
        OleDBConn.Open()
        OleDBCommand = New OleDb.OleDbCommand()
        OleDBCommand.Connection = OleDBConn

        Dim RemoteIP As String
        ' This header can carry a comma-separated chain of addresses when the request passed
        ' through proxies, and it is stored exactly as received.
        RemoteIP = Request.ServerVariables("HTTP_X_FORWARDED_FOR")

        ' In VB a Nothing string compares equal to "", so the first test already catches both
        ' cases.
        If RemoteIP = "" OrElse RemoteIP Is Nothing Then
            RemoteIP = Request.ServerVariables("REMOTE_ADDR")
        End If

        ' The date is passed as a Date parameter, as the count query below does, so no culture's
        ' text form of it is read.
        OleDBQuery = "Insert into VisitorCount (VisitorIP, VisitDate) Values (?,?)"
        OleDBCommand.CommandText = OleDBQuery
        ' OLE DB ignores the parameter names and binds by the order they are added, so this first
        ' Add fills VisitorIP and the next fills VisitDate.
        OleDBCommand.Parameters.AddWithValue("?", If(RemoteIP, ""))
        OleDBCommand.Parameters.Add("?", OleDb.OleDbType.Date).Value = Date.Today
        OleDBCommand.ExecuteNonQuery()
        ' Cleared so the count query gets only its own date parameter.
        OleDBCommand.Parameters.Clear()

        OleDBQuery = "SELECT Count(VisitorCount.VisitorID) AS VisitorCount"
        ' Grouping by date and keeping only today's group yields a single row, e.g. 4 if today
        ' already had 3 rows before the insert above. With no matching row, HasRows is false and
        ' the session value keeps whatever it held before.
        OleDBQuery &= " FROM VisitorCount GROUP BY VisitorCount.VisitDate HAVING (((VisitorCount.VisitDate)=?));"
        OleDBCommand.CommandText = OleDBQuery
        OleDBCommand.Parameters.Add("?", OleDb.OleDbType.Date).Value = Date.Today
        OleDBDataReader = OleDBCommand.ExecuteReader
        OleDBDataReader.Read()
        If OleDBDataReader.HasRows Then
            Session.Item("VisitorCountToday") = OleDBDataReader("VisitorCount")
        End If
        OleDBDataReader.Close()
        OleDBCommand.Parameters.Clear()

        ' With no GROUP BY the aggregate returns exactly one row, so the all-time total is set
        ' even for an empty table (0).
        OleDBQuery = "SELECT Count(VisitorCount.VisitorID) AS VisitorCount"
        OleDBQuery &= " FROM VisitorCount;"
        OleDBCommand.CommandText = OleDBQuery
        OleDBDataReader = OleDBCommand.ExecuteReader
        OleDBDataReader.Read()
        If OleDBDataReader.HasRows Then
            Session.Item("VisitorCount") = OleDBDataReader("VisitorCount")
        End If
        OleDBDataReader.Close()

        OleDBCommand.Cancel()
        OleDBConn.Close()
        'visitor count logic ends

        MdlPop.Enabled = True
        MdlPop.Focus()
        MdlPop.Show()

    End Sub

    ''' <summary>
    ''' The handler is empty, but clicking btnok still posts back, which reruns Page_Load, inserts
    ''' another VisitorCount row and reopens the popup.
    ''' </summary>
    Protected Sub btnok_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnok.Click

    End Sub

    Private Sub Page_Unload(sender As Object, e As EventArgs) Handles Me.Unload
        ' Closing an already closed OleDbConnection does not throw, so this also runs harmlessly
        ' after Page_Load's own Close.
        If OleDBConn IsNot Nothing Then OleDBConn.Close()
    End Sub
End Class
