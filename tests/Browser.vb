Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions

' Uses the running site as a browser would: keeps cookies, follows redirects, and posts a page's
' form back with its hidden fields (__VIEWSTATE, __EVENTVALIDATION, ...) and current values.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Holds one page at a time: Open and every post replace Html and Url, and FieldName, Text, Shows,
''' Options, Value and FormValues all search that last Html, so a page must be opened before any of
''' them is used.
''' </summary>
Public Class Browser
    Public Const Site As String = "http://127.0.0.1:8080/"
    ''' <summary>
    ''' The CookieContainer carries the session cookie from request to request, so one Browser is
    ''' one ASP.NET session (one visitor or one logged-in student); HttpClientHandler follows
    ''' redirects by default.
    ''' </summary>
    Private ReadOnly Client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer})
    Public Property Html As String
    Public Property Url As Uri

    Public Function Open(page As String) As String
        Return Receive(Client.GetAsync(New Uri(New Uri(Site), page)).Result)
    End Function

    ''' <summary>Clicks a submit button; for an image button, give x and y.</summary>
    Public Function Click(button As String, Optional values As Dictionary(Of String, String) = Nothing, Optional image As Boolean = False) As String
        Dim form = FormValues(values)
        ' A browser posts an image button's click point as name.x and name.y rather than its name,
        ' and any point counts as a click.
        If image Then
            form(FieldName(button) & ".x") = "5"
            form(FieldName(button) & ".y") = "5"
        Else
            ' A submit button counts as clicked when its name is among the posted fields.
            form(FieldName(button)) = "x"
        End If
        Return Post(form)
    End Function

    ''' <summary>Changes an AutoPostBack list, which posts the form back.</summary>
    Public Function Change(list As String, value As String, Optional values As Dictionary(Of String, String) = Nothing) As String
        Dim form = FormValues(values)
        form(FieldName(list)) = value
        ' This is what the AutoPostBack script does, so the page raises the list's change event
        ' rather than a button's.
        form("__EVENTTARGET") = FieldName(list)
        Return Post(form)
    End Function

    ''' <summary>The form field name of the control with this ID, as ASP.NET renders it.</summary>
    Public Function FieldName(id As String) As String
        ' Accepts the bare ID or a name ending in "$ID", so a control inside a naming container
        ' such as ctl00$Main$BtnSave is found by its own ID; the first match wins.
        Dim m = Regex.Match(Html, "name=""((?:[^""]*\$)?" & Regex.Escape(id) & ")""")
        Assert.True(m.Success, "no field " & id & " on " & Url.ToString())
        Return m.Groups(1).Value
    End Function

    ''' <summary>The text of the element with this ID (or ID suffix), tags removed.</summary>
    Public Function Text(id As String) As String
        ' \1 makes the closing tag match the opening one, and the lazy (.*?) stops at the first
        ' such tag, so an element that nests its own tag name is cut short; returns Nothing when
        ' absent, which differs from "".
        Dim m = Regex.Match(Html, "<(\w+)[^>]* id=""(\w+_)?" & Regex.Escape(id) & """[^>]*>(.*?)</\1>", RegexOptions.Singleline)
        If Not m.Success Then Return Nothing
        Return WebUtility.HtmlDecode(Regex.Replace(m.Groups(3).Value, "<[^>]*>", "")).Trim()
    End Function

    Public Function Shows(id As String) As Boolean
        ' A control with Visible=False renders no tag at all, so finding its ID is how a panel's
        ' visibility is checked.
        Return Regex.IsMatch(Html, " id=""(\w+_)?" & Regex.Escape(id) & """")
    End Function

    ''' <summary>The options of a list, each as "value=text".</summary>
    Public Function Options(id As String) As List(Of String)
        ' With no matching select, Groups(2) is empty and the list comes back empty; options are
        ' only read when value is their last attribute.
        Dim sel = Regex.Match(Html, "<select [^>]*id=""(\w+_)?" & Regex.Escape(id) & """[^>]*>(.*?)</select>", RegexOptions.Singleline)
        Return Regex.Matches(sel.Groups(2).Value, "<option [^>]*value=""([^""]*)"">([^<]*)</option>").
            Select(Function(m) m.Groups(1).Value & "=" & WebUtility.HtmlDecode(m.Groups(2).Value)).ToList()
    End Function

    ''' <summary>The value of the input with this ID.</summary>
    Public Function Value(id As String) As String
        ' An absent input gives an empty match and no attributes, so the result is "".
        Dim a = Attributes(Regex.Match(Html, "<input [^>]*id=""(\w+_)?" & Regex.Escape(id) & """[^>]*>").Value)
        Return If(a.ContainsKey("value"), a("value"), "")
    End Function

    Private Function FormValues(values As Dictionary(Of String, String)) As Dictionary(Of String, String)
        Dim form As New Dictionary(Of String, String)
        For Each tag As Match In Regex.Matches(Html, "<input [^>]*>")
            Dim a = Attributes(tag.Value)
            Dim type = If(a.ContainsKey("type"), a("type"), "text")
            If Not a.ContainsKey("name") OrElse type = "submit" OrElse type = "image" Then Continue For
            ' Browsers post only checked radios and checkboxes; otherwise the last radio of a
            ' group would overwrite the chosen one.
            If (type = "radio" OrElse type = "checkbox") AndAlso Not a.ContainsKey("checked") Then Continue For
            form(a("name")) = If(a.ContainsKey("value"), a("value"), "")
        Next
        For Each sel As Match In Regex.Matches(Html, "<select [^>]*name=""([^""]*)""[^>]*>(.*?)</select>", RegexOptions.Singleline)
            ' Relies on selected being rendered before value; with no selected option, the first
            ' one is taken, as a browser does.
            Dim opt = Regex.Match(sel.Groups(2).Value, "<option selected=""selected"" value=""([^""]*)""")
            If Not opt.Success Then opt = Regex.Match(sel.Groups(2).Value, "<option [^>]*value=""([^""]*)""")
            If opt.Success Then form(sel.Groups(1).Value) = WebUtility.HtmlDecode(opt.Groups(1).Value)
        Next
        For Each area As Match In Regex.Matches(Html, "<textarea [^>]*name=""([^""]*)""[^>]*>(.*?)</textarea>", RegexOptions.Singleline)
            ' HTML parsing drops a line break right after the opening textarea tag, so it is
            ' trimmed here as well.
            form(area.Groups(1).Value) = WebUtility.HtmlDecode(area.Groups(2).Value.TrimStart(ControlChars.Cr, ControlChars.Lf))
        Next
        ' Cleared so a button click never repeats a list's earlier event target; Change sets it
        ' again afterwards.
        form("__EVENTTARGET") = ""
        form("__EVENTARGUMENT") = ""
        If values IsNot Nothing Then
            For Each pair In values
                ' Caller keys are control IDs, mapped to their rendered names; these values
                ' override what the page held.
                form(FieldName(pair.Key)) = pair.Value
            Next
        End If
        Return form
    End Function

    Private Shared Function Attributes(tag As String) As Dictionary(Of String, String)
        Dim a As New Dictionary(Of String, String)
        ' Only double-quoted attributes are captured, so checked counts only in the form
        ' checked="...".
        For Each m As Match In Regex.Matches(tag, "(\w+)=""([^""]*)""")
            a(m.Groups(1).Value) = WebUtility.HtmlDecode(m.Groups(2).Value)
        Next
        Return a
    End Function

    Private Function Post(form As Dictionary(Of String, String)) As String
        ' The action is relative and HTML-encoded, so it is decoded and resolved against the
        ' current Url.
        Dim action = Regex.Match(Html, "<form [^>]*action=""([^""]*)""").Groups(1).Value
        Return Receive(Client.PostAsync(New Uri(Url, WebUtility.HtmlDecode(action)), New FormUrlEncodedContent(form)).Result)
    End Function

    Private Function Receive(response As HttpResponseMessage) As String
        ' RequestUri is the request after any redirects, so Url names the page actually shown.
        Url = response.RequestMessage.RequestUri
        Html = response.Content.ReadAsStringAsync().Result
        Return Html
    End Function
End Class
