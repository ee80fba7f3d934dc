Imports System.Globalization

Public Class ForumTests
    Private Shared Function Comments(code As String) As List(Of String())
        ' Reads the student's stored comments straight from the site's database.
        Return Students.Rows("SELECT Comment, CommentDate FROM StudentCommunty WHERE StudentCode = @p0", code)
    End Function

    <Fact>
    Public Sub ASavedCommentIsStoredAndListedEncoded()
        Dim student = Students.NewStudent()
        Dim browser = student.Browser, code = student.Code
        browser.Open("Fourms.aspx")
        ' The markup checks that the text is stored as typed but listed HTML-encoded; FreshName
        ' makes the comment unique.
        Dim comment = "<b>" & FreshName("c") & "</b>"
        browser.Click("BtnSave", New Dictionary(Of String, String) From {{"TxtComment", comment}})
        Assert.Equal("", browser.Text("TxtComment"))
        Assert.Contains("<p>" & Net.WebUtility.HtmlEncode(comment) & "</p>", browser.Html)
        Dim row = Comments(code).Single()
        Assert.Equal(comment, row(0))
        ' The stored date must parse with the invariant culture to today's UTC date.
        Assert.Equal(DateTime.UtcNow.Date, DateTime.Parse(row(1), CultureInfo.InvariantCulture))

        ' A second student's page shows that comments are listed to everyone, with the author's
        ' name and stored date beside the text.
        Dim reader = Students.NewStudent().Browser
        reader.Open("Fourms.aspx")
        Assert.Contains("<p>" & Net.WebUtility.HtmlEncode(student.Name) & "</p></td><td style= text-align:left;'>  <p>" & row(1) & "</p>", reader.Html)
        Assert.Contains("<p>" & Net.WebUtility.HtmlEncode(comment) & "</p>", reader.Html)
    End Sub

    <Fact>
    Public Sub AnEmptyCommentIsRefusedWithAMessage()
        Dim student = Students.NewStudent()
        Dim browser = student.Browser, code = student.Code
        browser.Open("Fourms.aspx")
        ' The message panel is not rendered until a save is refused.
        Assert.False(browser.Shows("Panel8"))
        browser.Click("BtnSave", New Dictionary(Of String, String) From {{"TxtComment", ""}})
        Assert.True(browser.Shows("Panel8"))
        Assert.Equal("لم يتم أدخال تعليقك لعدم كتابة أى تعليق", browser.Text("Messege"))
        Assert.Empty(Comments(code))
    End Sub
End Class
