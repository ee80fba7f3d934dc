''' <summary>
''' Opens Default.aspx in a fresh session and checks the welcome popup, the today and total
''' counters, and the newest VisitorCount row for the local address and date, then expects OK to add
''' one to each counter.
''' </summary>
Public Class LandingPageTests
    <Fact>
    Public Sub OpeningAndClickingOkEachRecordAVisit()
        Dim browser As New Browser
        browser.Open("Default.aspx")
        Assert.True(browser.Shows("pnl"), "the welcome popup is shown")
        Dim today = CInt(browser.Text("VisitorCountToday"))
        Dim total = CInt(browser.Text("VisitorCount"))
        Assert.True(today >= 1 AndAlso total >= today)

        Dim visit = Students.Rows("SELECT VisitorIP, VisitDate FROM VisitorCount ORDER BY VisitorID DESC LIMIT 1").Single()
        Assert.Equal("127.0.0.1", visit(0))
        Assert.Equal(Date.Today, Date.Parse(visit(1), Globalization.CultureInfo.InvariantCulture))

        browser.Click("btnok")
        Assert.Equal(today + 1, CInt(browser.Text("VisitorCountToday")))
        Assert.Equal(total + 1, CInt(browser.Text("VisitorCount")))
    End Sub
End Class
