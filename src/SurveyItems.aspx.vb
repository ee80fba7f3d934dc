' Runs a survey one item at a time and then scores it. Each request opens a connection from the
' session and loads every SurveyItem row into a table. While items remain, the current item's text
' is shown and each answer button stores 3, 2 or 1 in the student's SurveyItemsResponse row, under
' the column named by the item's code. When the item counter passes the count, the stored answers
' are totalled per domain and handed to Result. Result rewrites StudentResult rows and builds HTML
' messages in the session. Session keys ItemNo, ItemCount and ItemCode carry the state between
' requests.
Imports System.Data.OleDb
Imports System.Web
Imports System.Web.SessionState

Public Class SurveyItems
    Inherits System.Web.UI.Page
    '---------------Implement OleDB Database -------------------------
    Dim OleDBConn As OleDbConnection
    Dim OleDBCommand As OleDbCommand
    Dim OleDBDataReader As OleDbDataReader
    Dim OleDBItemDataReader As OleDbDataReader
    Dim OleDBQuery As String
    Dim OleDB_DataAdapter As OleDbDataAdapter
    Dim OleDB_SurveyItemsDataAdapter As OleDbDataAdapter
    Dim OleDB_DataTable As DataTable
    Dim OleDB_SurveyItemsDataTable As DataTable
    Dim MdlPop As AjaxControlToolkit.ModalPopupExtender
    Dim StrDataTableFilter As String
    Dim StrDataTableSort As String
    Dim StrStudentCode As String
    Dim IntItemNo As Integer

    ''' <summary>
    ''' Page_Load runs before the button click handlers on a postback. It therefore reloads the same
    ''' ItemNo, and with it the same ItemCode, that the student just answered.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Session.Timeout is in minutes, so a timeout above 45 raises the popup.
        If Me.Session.Timeout > 45 Then
            ShowPanel("Label1", "Panel5", "Button1")
        End If
        OleDBConn = New System.Data.OleDb.OleDbConnection(Session("Connection"))
        OleDBConn.Open()
        OleDBCommand = New OleDbCommand
        OleDBCommand.Connection = OleDBConn
        StrStudentCode = Session("StudentCode")
        Session("ItemText") = ""
        Session("ItemCode") = ""
        ' The page object is new on each request, so this Integer field starts at 0, and Nothing
        ' for an Integer compares equal to 0. The test is therefore true on every load.
        If IntItemNo = Nothing Then
            IntItemNo = Convert.ToInt32(Session("ItemNo"))
        End If

        ''Query to Students asked the question about his interest-------
        OleDBQuery = "SELECT * FROM SurveyItem"
        OleDBCommand.CommandText = OleDBQuery
        OleDB_SurveyItemsDataAdapter = New OleDbDataAdapter
        OleDB_SurveyItemsDataTable = New DataTable
        OleDB_SurveyItemsDataAdapter.SelectCommand = OleDBCommand
        OleDB_SurveyItemsDataAdapter.Fill(OleDB_SurveyItemsDataTable)
        ' On the last item this pushes ItemNo past ItemCount before the check below. For example,
        ' with ItemCount 20 and ItemNo 20, ItemNo becomes 21, so the totals are computed instead
        ' of item 20 being shown.
        If Session("ItemCount") = Session("ItemNo") Then
            Session("ItemNo") = Session("ItemNo") + 1
        End If
        If Session("ItemCount") < Session("ItemNo") Then
            ''Query to Students asked the question about his interest-------
            OleDBQuery = "SELECT * FROM SurveyItemsResponse where (StudentCode = ?)"
            OleDBCommand.CommandText = OleDBQuery
            ' OleDb binds parameters by position, so the name is only a label for the single
            ' question mark.
            OleDBCommand.Parameters.AddWithValue("@StudentCode", StrStudentCode)
            OleDB_DataAdapter = New OleDbDataAdapter
            OleDB_DataTable = New DataTable
            OleDB_DataAdapter.SelectCommand = OleDBCommand
            OleDB_DataAdapter.Fill(OleDB_DataTable)
            Dim LingSum As Integer = 0
            Dim LogSum As Integer = 0
            Dim VisSum As Integer = 0
            Dim NatSum As Integer = 0
            ' Column names are grouped by dropping their last two characters. For example,
            ' "Ling07" gives "Ling" and "Logic12" gives "Logic". Names that match no case, such as
            ' StudentCode, are skipped. Only the first row is read, so the student is expected to
            ' have exactly one response row.
            For Each dc As DataColumn In OleDB_DataTable.Columns
                Select Case Left(dc.ColumnName, Trim(dc.ColumnName).Length - 2)
                    Case "Ling"
                        LingSum = LingSum + OleDB_DataTable.Rows(0).Item(dc.ColumnName)
                    Case "Logic"
                        LogSum = LogSum + OleDB_DataTable.Rows(0).Item(dc.ColumnName)
                    Case "Visual"
                        VisSum = VisSum + OleDB_DataTable.Rows(0).Item(dc.ColumnName)
                    Case "Natural"
                        NatSum = NatSum + OleDB_DataTable.Rows(0).Item(dc.ColumnName)
                End Select

            Next
            OleDB_DataAdapter.Dispose()
            OleDB_DataTable.Dispose()
            ' StrStudentCode is a String and is converted implicitly to Result's Integer
            ' parameter.
            Result(StrStudentCode, LingSum, LogSum, VisSum, NatSum)

        Else
            GetSurveyItem(Session("ItemNo"))
        End If

    End Sub

    ''' <summary>
    ''' If no row has this ItemNo, the label keeps its previous text and ItemCode stays empty as set
    ''' in Page_Load. If several rows match, the last one wins.
    ''' </summary>
    Private Sub GetSurveyItem(ByVal IntItemID As Integer)

        StrDataTableFilter = "ItemNo =" & IntItemID
        StrDataTableSort = "ItemNo"
        Dim arRows As DataRow() = OleDB_SurveyItemsDataTable.Select(StrDataTableFilter, StrDataTableSort, DataViewRowState.OriginalRows)
        For Each dr As DataRow In arRows
            LblItemText.Text = dr("ItemText").ToString
            Session("ItemCode") = dr("ItemCode").ToString
        Next
        Session("previusItem") = IntItemID
    End Sub

    ''' <summary>
    ''' The three answer buttons differ only in the score they record: 3, 2 and 1.
    ''' </summary>
    Private Sub BtnStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnStart.Click
        Try
            SessionValue(3, Session("ItemCount"))
        Catch ex As Exception
            ShowPanel("Label1", "Panel5", "Button1")
        Finally

        End Try

    End Sub

    Protected Sub BtnStart0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnStart0.Click
        Try
            SessionValue(2, Session("ItemCount"))
        Catch ex As Exception
            ShowPanel("Label1", "Panel5", "Button1")
        Finally
        End Try
    End Sub

    Private Sub BtnStart1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnStart1.Click
        Try
            SessionValue(1, Session("ItemCount"))
        Catch ex As Exception
            ShowPanel("Label1", "Panel5", "Button1")
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Answers are written only while ItemCount is at least ItemNo. Once the survey has advanced
    ''' past the end, a click records nothing.
    ''' </summary>
    Sub SessionValue(ByVal StudentItemAnswer As Integer, ByVal IntItemCount As Integer)
        Try
            If IntItemCount >= Session("ItemNo") Then
                ''Query not be add two times for the same Item-------
                OleDBQuery = "SELECT StudentCode FROM SurveyItemsResponse WHERE (StudentCode = ?)"
                OleDBCommand = New OleDbCommand
                OleDBCommand.Connection = OleDBConn
                OleDBCommand.CommandText = OleDBQuery
                ' This parameter stays on the command and also binds the question mark in the
                ' UPDATE or INSERT built below.
                OleDBCommand.Parameters.AddWithValue("@StudentCode", StrStudentCode)
                OleDBItemDataReader = OleDBCommand.ExecuteReader()
                If OleDBItemDataReader.HasRows Then
                    ' The column to set comes from Session("ItemCode"), and the score is
                    ' concatenated into the SQL text.
                    OleDBQuery = "Update SurveyItemsResponse set " & Session("ItemCode") & "=" & StudentItemAnswer & " where (StudentCode = ?)"
                Else
                    OleDBQuery = "Insert into SurveyItemsResponse (StudentCode," & Session("ItemCode") & ") Values (?," & StudentItemAnswer & ")"
                End If
                ' The reader must be closed before the same connection can run ExecuteNonQuery.
                OleDBItemDataReader.Close()
                OleDBCommand.CommandText = OleDBQuery
                OleDBCommand.ExecuteNonQuery()
                OleDBCommand.Cancel()
                OleDBCommand.Dispose()
                ' The counter advances only after the write succeeds. An exception jumps to the
                ' popup, leaving ItemNo unchanged so the same item is shown again.
                Session("ItemNo") = Session("ItemNo") + 1
                GetSurveyItem(Session("ItemNo"))
            End If
        Catch ex As Exception
            ShowPanel("Label1", "Panel5", "Button1")

        Finally

        End Try
    End Sub

    Sub ShowPanel(ByVal StrTargetControlID As String, ByVal StrPopupControlID As String, ByVal StrOkControlID As String)
        ' Expects a ModalPopupExtender with ID "mdlpopup" on the master page. The three arguments
        ' are control IDs, and the popup is placed at a fixed position of 400, 250.
        MdlPop = Master.FindControl("mdlpopup")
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

    ''' <summary>
    ''' Earlier StudentResult rows for the student are deleted first, so finishing the survey again
    ''' replaces the results rather than adding more rows.
    ''' </summary>
    Sub Result(ByVal StudentCode As Integer, ByVal IntLingA As Integer, ByVal IntLogicA As Integer, ByVal IntVisualA As Integer, ByVal IntNaturalA As Integer)
        Session("ItemFinished") = "Finished"
        ''Query not be add two times for the same student-------
        OleDBQuery = "SELECT StudentCode FROM StudentResult WHERE (StudentCode = " & StudentCode & ")"
        OleDBCommand = New OleDbCommand
        OleDBCommand.Connection = OleDBConn
        OleDBCommand.CommandText = OleDBQuery
        OleDBDataReader = OleDBCommand.ExecuteReader()
        If OleDBDataReader.HasRows Then
            OleDBDataReader.Close()
            OleDBQuery = "delete from StudentResult where (StudentCode = " & StudentCode & ")"
            OleDBCommand.CommandText = OleDBQuery
            OleDBCommand.ExecuteNonQuery()
        Else
            OleDBDataReader.Close()
        End If
        ' Domain codes 1, 2 and 4 receive the linguistic, logical and naturalistic totals.
        OleDBQuery = "Insert into StudentResult (StudentCode, Domain_code, Domain_Result) Values (" & StudentCode & ",1," & IntLingA & ")"
        InsertResult(OleDBQuery)
        OleDBQuery = "Insert into StudentResult (StudentCode, Domain_code, Domain_Result) Values (" & StudentCode & ",2," & IntLogicA & ")"
        InsertResult(OleDBQuery)
        OleDBQuery = "Insert into StudentResult (StudentCode, Domain_code, Domain_Result) Values (" & StudentCode & ",4," & IntNaturalA & ")"
        InsertResult(OleDBQuery)
        ' Looks up the domain of the speciality stored for the student. If no row is found, the ID
        ' stays 0 and the name stays Nothing, so the comparison further down takes the "does not
        ' match" branch.
        OleDBQuery = "SELECT        SurveyDmain.SpecialStudy, SurveyDmain.DomainID"
        OleDBQuery += " FROM            SurveyDmain INNER JOIN"
        OleDBQuery += " StudentID ON SurveyDmain.DomainID = StudentID.SpecialEdu"
        OleDBQuery = OleDBQuery & "  Where (StudentCode =" & StudentCode & ")"
        OleDBCommand.CommandText = OleDBQuery
        OleDBDataReader = OleDBCommand.ExecuteReader()
        Dim intOriginalSpecialEdu As Integer
        Dim strOriginalSpecialEdu As String
        If OleDBDataReader.HasRows Then
            OleDBDataReader.Read()
            intOriginalSpecialEdu = OleDBDataReader.Item("DomainID")
            strOriginalSpecialEdu = OleDBDataReader.Item("SpecialStudy")
        End If

        OleDBDataReader.Close()


        ' Rows come back highest score first, so the first row is the student's strongest domain.
        OleDBQuery = "SELECT SurveyDmain.DomainText, SurveyDmain.DomainID, SurveyDmain.Domain_Decription, SurveyDmain.SpecialStudy, StudentResult.Domain_Result"
        OleDBQuery += " FROM            StudentResult INNER JOIN"
        OleDBQuery += " SurveyDmain ON StudentResult.Domain_code = SurveyDmain.DomainID"
        OleDBQuery = OleDBQuery & " WHERE(StudentResult.StudentCode = " & StudentCode & ")"
        OleDBQuery += " ORDER BY StudentResult.Domain_Result DESC"
        'rem the select order must be DOMAIN_code 1-2-4
        OleDBCommand.CommandText = OleDBQuery
        OleDB_DataAdapter = New OleDbDataAdapter
        OleDB_DataTable = New DataTable
        OleDB_DataAdapter.SelectCommand = OleDBCommand
        OleDB_DataAdapter.Fill(OleDB_DataTable)
        Session("ResultText1") = ""
        Session("ResultText2") = ""

        Session("ResultText1") = "<p><span style='font-size:16px; font-weight:bold; color:Blue'>عزيزى " & Session("StudentName") & "<br/>     بناء على إجابتك على اسئلة المقياس فإن أعلى الذكاءات لديك هو الذكاء "
        Dim totalresult As Double = 0
        ' Percentages are shares of this total. For example, scores of 30, 20 and 10 give a total
        ' of 60, which yields 50%, 33% and 17%.
        For Each dr As DataRow In OleDB_DataTable.Rows
            totalresult = totalresult + dr("Domain_Result")

        Next
        Dim numDmain As Integer = 0
        For Each DR As DataRow In OleDB_DataTable.Rows
            ' Only the top domain goes into ResultText1, together with its item result texts and
            ' the speciality comparison. Every lower domain is appended to ResultText2.
            If numDmain = 0 Then
                Session("ResultText1") = Session("ResultText1") & DR("DomainText") & " والتخصص الذى يتناسب معه هو </span><span style='font-size:18px; font-weight:bold; color:Red;'>" & DR("SpecialStudy") & " بنسبة " & Math.Round((DR("Domain_Result") / totalresult) * 100, 0) & "%</span></p>"
                Session("ResultText1") = Session("ResultText1") & "<span style='font-size:18px; font-weight:bold; color:blue;'>وذلك لتمتعك بالصفات التاليه</span></p><p>"
                ' Joins on domain only, so every SurveyItem of the top domain contributes its
                ' ItemResultText line.
                OleDBQuery = "SELECT        StudentResult.StudentCode, SurveyItem.ItemResultText, StudentResult.Domain_code"
                OleDBQuery += " FROM            StudentResult INNER JOIN"
                OleDBQuery += "  SurveyItem ON StudentResult.Domain_code = SurveyItem.DomainID"
                OleDBQuery = OleDBQuery & " WHERE (StudentResult.Domain_code =" & DR("DomainID") & ")  AND (StudentResult.StudentCode =" & StudentCode & ")"
                OleDBCommand.CommandText = OleDBQuery
                OleDBDataReader = OleDBCommand.ExecuteReader()
                If OleDBDataReader.HasRows Then
                    While OleDBDataReader.Read()
                        Session("ResultText1") = Session("ResultText1") & "<span style='font-size:18px; font-weight:bold; color:red;'>" & OleDBDataReader.Item("ItemResultText") & "</span><br/>"
                    End While
                    Session("ResultText1") = Session("ResultText1") & "</p>"
                End If
                OleDBDataReader.Close()
                ' Compares the top domain with the domain of the speciality the student chose, and
                ' appends the matching or the non-matching sentence.
                If intOriginalSpecialEdu = DR("DomainID") Then
                    Session("ResultText1") = Session("ResultText1") & "<p><span style='font-size:16px; font-weight:bold; color:green;'> وهذا يتفق مع التخصص الذى تريد أن تلتحق به وهو </span><span style='font-size:18px; font-weight:bold; color:Red;'>" & strOriginalSpecialEdu & "</span></p>"
                Else
                    Session("ResultText1") = Session("ResultText1") & "<p><span style='font-size:16px; font-weight:bold; color:green;'> وهذا لايتفق مع التخصص الذى تريد أن تلتحق به وهو </span><span style='font-size:18px; font-weight:bold; color:Red;'>" & strOriginalSpecialEdu & "</span></p>"
                End If
            Else
                Session("ResultText2") = Session("ResultText2") & "<p><span style='font-size:16px; font-weight:bold; color:Black;'> ثم يليه الذكاء " & DR("DomainText") & " والتخصص الذى يتناسب معه هو </span><span style='font-size:18px; font-weight:bold; color:Red;'>" & DR("SpecialStudy") & " بنسبة " & Math.Round((DR("Domain_Result") / totalresult) * 100) & "%</span></p>"
            End If
            numDmain = numDmain + 1
        Next
        OleDB_DataAdapter.Dispose()
        OleDB_DataTable.Dispose()
        OleDBCommand.Cancel()
        OleDBCommand.Dispose()
        ' On the normal path Page_Load calls Result only when ItemCount is already below ItemNo,
        ' so the result popup is shown.
        If Session("ItemCount") < Session("ItemNo") Then
            Session("ItemFinished") = "Finished"
            ShowPanel("LblResult", "PnlResult", "BtnResultOk")
        End If

    End Sub
    ''' <summary>
    ''' Reuses the shared command object, which Result has already attached to the open connection.
    ''' </summary>
    Sub InsertResult(ByVal StrOleDBQuery As String)
        OleDBCommand.CommandText = StrOleDBQuery
        OleDBCommand.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Unload runs at the end of every request, including ones that ended in an exception, so the
    ''' connection is closed here.
    ''' </summary>
    Private Sub SurveyItems_Unload(sender As Object, e As System.EventArgs) Handles Me.Unload
        If OleDBConn IsNot Nothing Then OleDBConn.Close()
    End Sub
End Class
