Imports Microsoft.Data.Sqlite

' Test helpers: a student registered through register.aspx, and reading the site's database.
Public Module Students
    Public Const Password As String = "secret1"

    Public Function FreshName(prefix As String) As String
        Return prefix & Guid.NewGuid().ToString("N").Substring(0, 10)
    End Function

    ''' <summary>Registers a new student through register.aspx; the browser ends logged in.</summary>
    Public Function Register(browser As Browser, userName As String, Optional specialEdu As String = "1") As Browser
        browser.Open("register.aspx")
        browser.Change("CobMudCode", "1")
        browser.Change("CobIdaraCode", "11")
        browser.Click("Submit2", New Dictionary(Of String, String) From {
            {"TxtName", "طالب " & userName}, {"CobSchoolCode", "111"}, {"TxtEMail", userName & "@example.com"},
            {"RbtSpecialEdu", specialEdu}, {"TxtUserName", userName}, {"TxtPassword", Password}, {"TxtRe_EnterPassword", Password}})
        Return browser
    End Function

    ''' <summary>A newly registered student, logged in on the main page, with the code and name stored.</summary>
    Public Function NewStudent(Optional specialEdu As String = "1") As (Browser As Browser, Code As String, Name As String)
        Dim userName = FreshName("s")
        Return (Register(New Browser, userName, specialEdu), StudentCode(userName), "طالب " & userName)
    End Function

    ''' <summary>The rows of a query on the site's database, each as its columns' text.</summary>
    Public Function Rows(sql As String, ParamArray values() As Object) As List(Of String())
        Dim result As New List(Of String())
        Using db As New SqliteConnection("Data Source=" & IO.Path.Combine(AppContext.BaseDirectory, "../../../../src/App_Data/knowYourSpacialty.db"))
            db.Open()
            Using command = db.CreateCommand()
                command.CommandText = sql
                For i = 0 To values.Length - 1
                    command.Parameters.AddWithValue("@p" & i, values(i))
                Next
                Using reader = command.ExecuteReader()
                    While reader.Read()
                        result.Add(Enumerable.Range(0, reader.FieldCount).Select(Function(c) reader(c).ToString()).ToArray())
                    End While
                End Using
            End Using
        End Using
        Return result
    End Function

    Public Function StudentCode(userName As String) As String
        Return Rows("SELECT StudentCode FROM StudentID WHERE UserName = @p0", userName).Single()(0)
    End Function
End Module
