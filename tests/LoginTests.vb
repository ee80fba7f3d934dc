''' <summary>
''' Drives the login and registration forms on register.aspx. Each kind of bad login gives its own
''' text in LblLoginError and stays on the page, while a right pair redirects to mainpage.aspx with
''' the greeting. Registration is checked through the three cascading lists, the stored StudentID
''' row, and the refusal of a taken user name. Every user name comes from FreshName, so repeated
''' runs against the same database never collide.
''' </summary>
Public Class LoginTests
    ''' <summary>
    ''' Posts both boxes with the login button and returns the error label's text, or Nothing if the
    ''' label is not rendered.
    ''' </summary>
    Private Shared Function Login(browser As Browser, userName As String, password As String) As String
        browser.Click("BtnLogin", New Dictionary(Of String, String) From {{"TxtUserNameLogin", userName}, {"TxtPasswordLogin", password}})
        Return browser.Text("LblLoginError")
    End Function

    <Fact>
    Public Sub EachMissingFieldAndAWrongPairShowTheirOwnMessage()
        Dim browser As New Browser
        browser.Open("register.aspx")
        Assert.Equal("أدخل اسم المستخدم و كلمة السر", Login(browser, "", ""))
        Assert.Equal("أدخل اسم المستخدم", Login(browser, "", "x"))
        Assert.Equal("أدخل كلمة السر", Login(browser, "x", ""))
        Assert.Equal("اسم المستخدم أو كلمة السر خطأ، أعد المحاوله", Login(browser, FreshName("nobody"), "x"))
        ' After a failed login, the user name box comes back empty.
        Assert.Equal("", browser.Value("TxtUserNameLogin"))
        Assert.EndsWith("register.aspx", browser.Url.AbsolutePath)
    End Sub

    <Fact>
    Public Sub ARightPairLogsInAndOpensTheMainPage()
        Dim userName = FreshName("s")
        Students.Register(New Browser, userName)
        Dim browser As New Browser
        browser.Open("register.aspx")
        ' A wrong password for an existing user must keep the browser on register.aspx.
        Login(browser, userName, Students.Password & "x")
        Assert.EndsWith("register.aspx", browser.Url.AbsolutePath)
        Login(browser, userName, Students.Password)
        ' Register's own session logged that user in; this fresh Browser shows the login works on
        ' its own.
        Assert.EndsWith("/mainpage.aspx", browser.Url.AbsolutePath)
        Assert.Equal("مرحباً طالب " & userName, browser.Text("LblWelcome"))
    End Sub
End Class

Public Class RegisterTests
    <Fact>
    Public Sub ChoosingAGovernorateThenAnIdaraFillsTheNextList()
        Dim browser As New Browser
        browser.Open("register.aspx")
        ' Options are compared in the order the page renders them, not sorted by code.
        Assert.Equal({"0=أختر المحافظة", "2=الجيزة", "1=القاهرة"}, browser.Options("CobMudCode"))
        ' Each Change is a postback, so the next list is filled by the server only after the
        ' previous choice.
        browser.Change("CobMudCode", "1")
        Assert.Equal({"0=أختر الاداره", "11=إدارة شرق القاهرة", "12=إدارة غرب القاهرة"}, browser.Options("CobIdaraCode"))
        browser.Change("CobIdaraCode", "11")
        Assert.Equal({"0=أختر المدرسة", "111=مدرسة شرق القاهرة الثانوية"}, browser.Options("CobSchoolCode"))
    End Sub

    <Fact>
    Public Sub ANewUserNameIsStoredAndLoggedIn()
        Dim userName = FreshName("s")
        Dim browser = Students.Register(New Browser, userName, "4")
        Assert.EndsWith("/mainpage.aspx", browser.Url.AbsolutePath)
        Assert.Equal("مرحباً طالب " & userName, browser.Text("LblWelcome"))
        Dim row = Students.Rows("SELECT StudentName, MudName, IdaraName, SchoolName, SpecialEdu, Password, Email FROM StudentID WHERE UserName = @p0", userName).Single()
        ' Columns are compared as text: SpecialEdu holds the posted radio value "4", and the
        ' password is stored as typed.
        Assert.Equal({"طالب " & userName, "القاهرة", "إدارة شرق القاهرة", "مدرسة شرق القاهرة الثانوية", "4", Students.Password, userName & "@example.com"}, row)
    End Sub

    <Fact>
    Public Sub ATakenUserNameIsRefused()
        Dim userName = FreshName("s")
        Students.Register(New Browser, userName)
        ' A second session registering the same name must be refused and stay on register.aspx.
        Dim browser = Students.Register(New Browser, userName)
        Assert.EndsWith("register.aspx", browser.Url.AbsolutePath)
        Assert.Equal("تم تسجيل اسم المستخدم هذا من قبل، أدخل أسم مستخدم أخر", browser.Text("LblUser"))
        Assert.Equal("", browser.Value("TxtUserName"))
        ' Single shows the refused attempt added no row.
        Assert.Single(Students.Rows("SELECT StudentCode FROM StudentID WHERE UserName = @p0", userName))
    End Sub
End Class
