''' <summary>
''' Tests the logged-in area: the greeting on mainpage.aspx and a visitor's route to register.aspx,
''' the gallery panels, and the survey on Surveyitems.aspx. Each answer button stores a score per
''' item; the closing item writes one result per domain and shows the result panel, and rating the
''' survey ends the run back on mainpage.aspx. Each test registers its own student, so rows are read
''' back by that student's code.
''' </summary>
Public Class MemberAreaTests
    ''' <summary>
    ''' The six item texts, in the order the survey shows them.
    ''' </summary>
    Private Shared ReadOnly Items As String() = {"أحب قراءة الكتب والقصص", "أستمتع بالكتابة والتعبير عن أفكاري",
        "أحب حل المسائل الحسابية", "أستمتع بالألغاز والتفكير المنطقي", "أحب مراقبة النباتات والحيوانات", "أستمتع بإجراء التجارب العلمية"}

    ''' <summary>Starts the survey and answers its six items with these buttons, then clicks on the closing item.</summary>
    Private Shared Sub RunSurvey(browser As Browser, ParamArray buttons() As String)
        browser.Open("mainpage.aspx")
        browser.Click("BtnStart")
        For Each button In buttons
            browser.Click(button)
        Next
        ' After the six answers, the page is on the closing item.
        browser.Click("BtnStart")
    End Sub

    Private Shared Function Results(code As String) As List(Of String())
        Return Students.Rows("SELECT Domain_code, Domain_Result FROM StudentResult WHERE StudentCode = @p0 ORDER BY Domain_code", code)
    End Function

    <Fact>
    Public Sub AStudentIsGreetedAndAVisitorIsSentToRegister()
        Dim student = Students.NewStudent().Browser
        student.Open("mainpage.aspx")
        Assert.StartsWith("مرحباً طالب ", student.Text("LblWelcome"))
        ' A logged-in student gets no popup, while a visitor gets pnl, whose OK leads to
        ' registration.
        Assert.False(student.Shows("pnl"))

        Dim visitor As New Browser
        visitor.Open("mainpage.aspx")
        Assert.True(visitor.Shows("pnl"))
        visitor.Click("btnok")
        Assert.EndsWith("/register.aspx", visitor.Url.AbsolutePath)
    End Sub

    <Fact>
    Public Sub EachGalleryButtonOpensAndClosesItsPanel()
        Dim browser = Students.NewStudent().Browser
        browser.Open("mainpage.aspx")
        ' Each image button must render its PanelN with label text, and that panel's BtnGalN must
        ' hide it again.
        For Each n In {1, 2, 3, 4, 6}
            browser.Click("ImgButtonGal" & n, image:=True)
            Assert.True(browser.Shows("Panel" & n), "Panel" & n & " opens")
            Assert.NotEmpty(browser.Text("LblGal" & n))
            browser.Click("BtnGal" & n)
            Assert.False(browser.Shows("Panel" & n), "Panel" & n & " closes")
        Next
    End Sub

    <Fact>
    Public Sub StartShowsTheFirstItemAndEachButtonStoresItsScore()
        Dim student = Students.NewStudent()
        Dim browser = student.Browser
        browser.Open("mainpage.aspx")
        browser.Click("BtnStart")
        Assert.EndsWith("/Surveyitems.aspx", browser.Url.AbsolutePath)
        Assert.Equal(Items(0), browser.Text("LblItemText"))
        browser.Click("BtnStart")
        Assert.Equal(Items(1), browser.Text("LblItemText"))
        ' The stored row is StudentCode and then one score per item: BtnStart gives 3, BtnStart0
        ' gives 2, BtnStart1 gives 1, and unanswered items stay 0.
        browser.Click("BtnStart0")
        Assert.Equal(Items(2), browser.Text("LblItemText"))
        browser.Click("BtnStart1")
        Assert.Equal(Items(3), browser.Text("LblItemText"))
        Assert.Equal({student.Code, "3", "2", "1", "0", "0", "0"},
            Students.Rows("SELECT * FROM SurveyItemsResponse WHERE StudentCode = @p0", student.Code).Single())
    End Sub

    <Fact>
    Public Sub TheClosingItemShowsTheResultAndARerunReplacesIt()
        Dim student = Students.NewStudent("1")
        Dim browser = student.Browser, code = student.Code
        ' Scores 1,1,2,1,3,3 pair up into domains 1, 2 and 4 as 1+1=2, 2+1=3 and 3+3=6, a total of
        ' 11.
        RunSurvey(browser, "BtnStart1", "BtnStart1", "BtnStart0", "BtnStart1", "BtnStart", "BtnStart")
        Assert.Equal({({"1", "2"}), ({"2", "3"}), ({"4", "6"})}, Results(code))
        Assert.True(browser.Shows("PnlResult"))
        Dim top = browser.Text("ResultText1")
        Assert.Contains("الطبيعي", top)
        ' 6/11 is about 54.5, shown as 55%; 3/11 shows as 27% and 2/11 as 18%, and the other
        ' domains are listed in falling order.
        Assert.Contains("علمي علوم بنسبة 55%", top)
        Assert.Contains("حب الطبيعة", top)
        Assert.Contains("حب التجربة والملاحظة", top)
        Assert.DoesNotContain("حب القراءة", top)
        ' The student registered with specialty "1", which differs from the top domain, so the
        ' disagreement sentence appears.
        Assert.Contains("لايتفق مع التخصص الذى تريد أن تلتحق به وهو أدبي", top)
        Dim others = browser.Text("ResultText2")
        Assert.True(others.IndexOf("علمي رياضة بنسبة 27%") < others.IndexOf("أدبي بنسبة 18%"), others)

        RunSurvey(browser, "BtnStart", "BtnStart", "BtnStart1", "BtnStart1", "BtnStart1", "BtnStart1")
        ' Scores 3,3,1,1,1,1 give 6, 2 and 2; the three rows replace the earlier ones rather than
        ' adding more.
        Assert.Equal({({"1", "6"}), ({"2", "2"}), ({"4", "2"})}, Results(code))
        ' Domain 1 now leads and matches specialty "1", so the agreement sentence appears.
        Assert.Contains(" وهذا يتفق مع التخصص الذى تريد أن تلتحق به وهو أدبي", browser.Text("ResultText1"))
    End Sub

    <Fact>
    Public Sub RatingTheSurveyStoresOneRowAndOpensTheMainPage()
        Dim student = Students.NewStudent()
        Dim browser = student.Browser, code = student.Code
        For Each rating In {"3", "1"}
            RunSurvey(browser, "BtnStart", "BtnStart", "BtnStart", "BtnStart", "BtnStart", "BtnStart")
            browser.Click("BtnResultOk")
            Assert.True(browser.Shows("PnlResult"), "OK with no rating keeps the result open")
            browser.Click("BtnResultOk", New Dictionary(Of String, String) From {{"RBLSurvey", rating}})
            Assert.EndsWith("/mainpage.aspx", browser.Url.AbsolutePath)
            ' Single after the second run shows a new rating replaces the student's earlier row.
            Assert.Equal({code, rating}, Students.Rows("SELECT * FROM EndSurveyResponse WHERE StudentCode = @p0", code).Single())
        Next
    End Sub
End Class
