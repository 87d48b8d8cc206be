''' <summary>
''' Drives the running site (SITE_URL) as a browser does: it keeps the session cookie, and posts
''' the current page's form with its hidden fields, text boxes, checked radios and selected
''' options, changed by the test's own values.
''' </summary>
Public Class SiteBrowser
    ''' <summary>
    ''' Its CookieContainer carries the session cookie between requests, which keeps the sign-in
    ''' alive across calls.
    ''' </summary>
    Private ReadOnly _client As HttpClient

    ''' <summary>
    ''' Page and Url hold the last HTML reply and its final address. Post reads the form from Page
    ''' and resolves the form's action against Url.
    ''' </summary>
    Public Property Page As String
    Public Property Url As Uri
    ''' <summary>
    ''' Response and Body hold the last reply of any type, so after a download they describe the
    ''' file while Page keeps the page it came from.
    ''' </summary>
    Public Property Response As HttpResponseMessage
    Public Property Body As Byte()

    Public Sub New()
        Dim site As String = Environment.GetEnvironmentVariable("SITE_URL")
        Assert.False(String.IsNullOrEmpty(site), "SITE_URL names the running site; the README's test command sets it.")
        ' Relative paths given to Get resolve against BaseAddress.
        _client = New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()}) With {.BaseAddress = New Uri(site), .Timeout = TimeSpan.FromMinutes(2)}
    End Sub

    ''' <summary>A browser signed in to the help desk, on AdminDetails.aspx.</summary>
    Public Shared Function SignedIn() As SiteBrowser
        Dim browser As New SiteBrowser()
        browser.Get("Login.aspx")
        ' Login.aspx is fetched first so that Post has its form and hidden fields to send back.
        browser.Post("uxUserId", "helpdesk.admin", "uxSignIn", "Sign in")
        Return browser
    End Function

    ''' <summary>Signed in, with the customer of loginName looked up by GO.</summary>
    Public Shared Function WithCustomer(ByVal loginName As String) As SiteBrowser
        Dim browser As SiteBrowser = SignedIn()
        ' Posts from AdminDetails.aspx, where SignedIn leaves the browser.
        browser.Post("uxCustomerId", loginName, "uxGO", "GO")
        Return browser
    End Function

    Public Function [Get](ByVal path As String) As String
        Return Send(New HttpRequestMessage(HttpMethod.Get, path))
    End Function

    ''' <summary>Posts the page's form; names and values alternate, and a value of Nothing leaves the field out.</summary>
    Public Function Post(ByVal ParamArray namesAndValues As String()) As String
        ' Starts from what a browser would submit. The test's arguments must come in name/value
        ' pairs, and each pair overrides or adds one field.
        Dim fields As Dictionary(Of String, String) = FormFields()
        For i = 0 To namesAndValues.Length - 1 Step 2
            fields(namesAndValues(i)) = namesAndValues(i + 1)
        Next
        ' The form's action is HTML-encoded in the page (an &amp; in a query string, for example).
        ' It is decoded, then resolved against Url, so a relative action posts to the current
        ' page's folder.
        Dim action As String = WebUtility.HtmlDecode(Regex.Match(Page, "<form[^>]*action=""([^""]*)""").Groups(1).Value)
        Dim request As New HttpRequestMessage(HttpMethod.Post, New Uri(Url, action)) With {
            .Content = New FormUrlEncodedContent(fields.Where(Function(f) f.Value IsNot Nothing))}
        Return Send(request)
    End Function

    ''' <summary>Posts back as the auto-postback control target does when it changes.</summary>
    Public Function PostBack(ByVal target As String, ByVal ParamArray namesAndValues As String()) As String
        ' __EVENTTARGET names the control that raised the postback. The test's pairs follow it and
        ' may add __EVENTARGUMENT or override other fields.
        Return Post({"__EVENTTARGET", target}.Concat(namesAndValues).ToArray())
    End Function

    Private Function Send(ByVal request As HttpRequestMessage) As String
        ' Response and Body are set before the status check, so the failure message can show the
        ' body.
        Response = _client.SendAsync(request).Result
        Body = Response.Content.ReadAsByteArrayAsync().Result
        Assert.True(Response.IsSuccessStatusCode, $"{request.RequestUri} answered {CInt(Response.StatusCode)}: {Text.Encoding.UTF8.GetString(Body)}")
        ' A reply without a Content-Type gives Nothing here and counts as not HTML.
        Dim isHtml As Boolean = Response.Content.Headers.ContentType?.MediaType = "text/html"
        If isHtml Then
            Page = Text.Encoding.UTF8.GetString(Body)
            ' The handler follows redirects, so RequestMessage.RequestUri is the page finally
            ' shown, such as Login.aspx after a session-expired redirect.
            Url = Response.RequestMessage.RequestUri
        End If
        ' For a download, the text is returned but Page and Url stay on the last HTML page, so
        ' further posts still use its form.
        Return If(isHtml, Page, Text.Encoding.UTF8.GetString(Body))
    End Function

    Private Function FormFields() As Dictionary(Of String, String)
        Dim fields As New Dictionary(Of String, String)
        ' Named, enabled inputs are sent as a browser would: hidden and text boxes always, radios
        ' only when checked. Submit buttons and other input types are left for the test to add.
        For Each input As Match In Regex.Matches(Page, "<input([^>]*)>")
            Dim attributes As Dictionary(Of String, String) = Attrs(input.Groups(1).Value)
            If Not attributes.ContainsKey("name") OrElse attributes.ContainsKey("disabled") Then Continue For
            ' An input without a type attribute is a text box in HTML.
            Dim type As String = If(attributes.ContainsKey("type"), attributes("type"), "text")
            If type = "hidden" OrElse type = "text" Then
                fields(attributes("name")) = If(attributes.ContainsKey("value"), attributes("value"), "")
            ElseIf type = "radio" AndAlso attributes.ContainsKey("checked") Then
                fields(attributes("name")) = attributes("value")
            End If
        Next
        ' Singleline lets .*? cross line breaks between options. The lazy match stops at the first
        ' closing tag, so two lists are never merged.
        For Each list As Match In Regex.Matches(Page, "<select([^>]*)>(.*?)</select>", RegexOptions.Singleline)
            Dim attributes As Dictionary(Of String, String) = Attrs(list.Groups(1).Value)
            If attributes.ContainsKey("disabled") Then Continue For
            Dim options = Regex.Matches(list.Groups(2).Value, "<option([^>]*)>").Select(Function(o) Attrs(o.Groups(1).Value)).ToList()
            Dim chosen = options.FirstOrDefault(Function(o) o.ContainsKey("selected"))
            ' When no option is marked selected, the first option is sent, as a browser does.
            If chosen Is Nothing Then chosen = options.FirstOrDefault()
            ' A list with no options adds no field.
            If chosen IsNot Nothing Then fields(attributes("name")) = chosen("value")
        Next
        Return fields
    End Function

    Private Shared Function Attrs(ByVal text As String) As Dictionary(Of String, String)
        ' Only quoted name="value" pairs are read, and values are HTML-decoded (&#39; becomes an
        ' apostrophe). A repeated attribute keeps its first value.
        Return Regex.Matches(text, "([\w-]+)=""([^""]*)""").GroupBy(Function(m) m.Groups(1).Value).ToDictionary(Function(g) g.Key, Function(g) WebUtility.HtmlDecode(g.First().Groups(2).Value))
    End Function

    ''' <summary>The text of the element with this id, or Nothing when the page doesn't render it.</summary>
    Public Function TextOf(ByVal id As String) As String
        ' Takes the text from the end of the element's opening tag up to the next tag. An element
        ' whose content starts with a child tag therefore gives "" rather than Nothing.
        Dim found As Match = Regex.Match(Page, "id=""" & id & """[^>]*>([^<]*)<")
        Return If(found.Success, WebUtility.HtmlDecode(found.Groups(1).Value), Nothing)
    End Function

    Public Function Has(ByVal id As String) As Boolean
        ' A plain, case-sensitive substring test on the rendered id attribute.
        Return Page.Contains("id=""" & id & """")
    End Function

    ''' <summary>The data rows of a grid: each row's cell texts, pager and header left out.</summary>
    Public Function GridRows(ByVal id As String) As List(Of String())
        ' A grid that isn't rendered gives an empty list, so callers can count rows without
        ' checking first.
        Dim start As Integer = Page.IndexOf("id=""" & id & """")
        If start < 0 Then Return New List(Of String())
        Dim grid As String = Page.Substring(start)
        ' The slice ends at a nested <table> (such as a pager's) if one opens before the first
        ' </table>, and otherwise at that </table>. For example, with <table> at 700 and </table>
        ' at 900, the first 700 characters are kept.
        grid = grid.Substring(0, If(grid.IndexOf("<table>") >= 0 AndAlso grid.IndexOf("<table>") < grid.IndexOf("</table>"), grid.IndexOf("<table>"), grid.IndexOf("</table>")))
        ' Each cell has its inner tags stripped, then is decoded and trimmed. Rows with at most
        ' one td are dropped, which removes th-only header rows and a single-cell pager row.
        Return Regex.Matches(grid, "<tr[^>]*>(.*?)</tr>", RegexOptions.Singleline).
            Select(Function(r) Regex.Matches(r.Groups(1).Value, "<td[^>]*>(.*?)</td>", RegexOptions.Singleline).Select(Function(c) WebUtility.HtmlDecode(Regex.Replace(c.Groups(1).Value, "<[^>]+>", "")).Trim()).ToArray()).
            Where(Function(cells) cells.Length > 1).ToList()
    End Function

    Public ReadOnly Property Message As String
        Get
            ' The label where the page shows validation and lookup messages.
            Return TextOf("uxMessageInfo")
        End Get
    End Property
End Class
