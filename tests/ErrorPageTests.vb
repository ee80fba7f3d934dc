Public Class ErrorPageTests
    <Fact>
    Public Sub AMissingPageAndAFailingPageEndOnTheirErrorPages()
        Dim browser As New Browser
        browser.Open("NoSuchPage.aspx")
        Assert.Equal("/Http404ErrorPage.aspx", browser.Url.AbsolutePath)
        Assert.Contains("الصفحة المطلوبة غير موجودة", browser.Html)
        browser.Open("Surveyitems.aspx")
        Assert.Equal("/GenericErrorPage.aspx", browser.Url.AbsolutePath)
        Assert.Contains("حدث خطأ أثناء عرض الصفحة", browser.Html)
    End Sub
End Class
