''' <summary>
''' Checks that a missing page and direct requests into App_Data and BIN end on the 404 page, and
''' that Surveyitems.aspx opened before a survey starts ends on the generic error page.
''' </summary>
Public Class ErrorPageTests
    <Fact>
    Public Sub AMissingPageAPrivateFolderAndAFailingPageEndOnTheirErrorPages()
        Dim browser As New Browser
        For Each page In {"NoSuchPage.aspx", "App_Data/knowYourSpacialty.db", "BIN/knowYourSpacialty.dll"}
            browser.Open(page)
            Assert.Equal("/Http404ErrorPage.aspx", browser.Url.AbsolutePath)
            Assert.Contains("الصفحة المطلوبة غير موجودة", browser.Html)
        Next
        browser.Open("Surveyitems.aspx")
        Assert.Equal("/GenericErrorPage.aspx", browser.Url.AbsolutePath)
        Assert.Contains("حدث خطأ أثناء عرض الصفحة", browser.Html)
    End Sub
End Class
