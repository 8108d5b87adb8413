Imports System.Collections.Generic
Imports System.Net
Imports System.Net.Http
Imports System.Text
Imports System.Text.RegularExpressions


''' <summary>
''' A browser's part against the running site (run.sh test starts it, at SITE_URL): the sign-in stand-in,
''' the list page and its postbacks carrying the page's own fields, and its page methods.
''' </summary>
Public Class PageClient
    Public Const ListPath As String = "/PharmacyStore/PurchaseOrderList.aspx"
    Public Const Content As String = "ctl00$DoctorContentPlaceHolder$"

    Private ReadOnly client As HttpClient
    ''' <summary>
    ''' Each call to Send overwrites this with the last response body. CallMethod does not go
    ''' through Send, so it leaves Html as it was.
    ''' </summary>
    Public Html As String

    Public Sub New()
        ' Cookies carry the session from sign-in to every later call. Redirects are left
        ' unfollowed so SignedIn can see the 302 itself.
        Dim handler As New HttpClientHandler With {.CookieContainer = New CookieContainer(), .AllowAutoRedirect = False}
        ' SITE_URL must hold an absolute URL, or the Uri constructor throws.
        client = New HttpClient(handler) With {.BaseAddress = New Uri(Environment.GetEnvironmentVariable("SITE_URL"))}
    End Sub

    Public Shared Function SignedIn(ByVal userCode As String) As PageClient
        Dim page As New PageClient
        Dim response As HttpResponseMessage = page.Post("/Login.aspx", New Dictionary(Of String, String) From {{"UserCode", userCode}})
        ' Sign-in counts as accepted only on a 302 Found. Any other status, even a 200 page,
        ' throws.
        If response.StatusCode <> HttpStatusCode.Found Then Throw New InvalidOperationException("sign-in refused " & userCode)
        ' Loads the list so Html holds a form that PostBack can replay.
        page.Open()
        Return page
    End Function

    Public Function Send(ByVal request As HttpRequestMessage) As HttpResponseMessage
        Dim response As HttpResponseMessage = client.SendAsync(request).Result
        ' Html is replaced even when the status is an error.
        Html = response.Content.ReadAsStringAsync().Result
        Return response
    End Function

    Public Function [Get](ByVal path As String) As HttpResponseMessage
        Return Send(New HttpRequestMessage(HttpMethod.Get, path))
    End Function

    Public Function Post(ByVal path As String, ByVal fields As Dictionary(Of String, String)) As HttpResponseMessage
        Return Send(New HttpRequestMessage(HttpMethod.Post, path) With {.Content = New FormUrlEncodedContent(fields)})
    End Function

    Public Sub Open()
        ' Because redirects are not followed, a redirect away from the list also fails this check.
        If [Get](ListPath).StatusCode <> HttpStatusCode.OK Then Throw New InvalidOperationException("list not served")
    End Sub

    ''' <summary>A full postback: the form's current fields, with the changes, to the event target.</summary>
    Public Sub PostBack(ByVal target As String, ByVal ParamArray changes() As String)
        Dim fields As New Dictionary(Of String, String)
        ' Rebuilds the form from the markup. Nameless inputs, buttons and submits are dropped,
        ' radios are kept only if their tag contains "checked", and a repeated name keeps its last
        ' value.
        For Each input As Match In Regex.Matches(Html, "<input[^>]*>")
            Dim type As String = Attr(input.Value, "type")
            If Attr(input.Value, "name") = "" OrElse type = "button" OrElse type = "submit" Then Continue For
            If type = "radio" AndAlso Not input.Value.Contains("checked") Then Continue For
            fields(Attr(input.Value, "name")) = Attr(input.Value, "value")
        Next
        ' A select is read only when its tag begins exactly with name="…". An option counts as
        ' chosen only when selected="selected" comes right before value; with no such option the
        ' field is omitted.
        For Each sel As Match In Regex.Matches(Html, "<select name=""([^""]+)""[^>]*>(.*?)</select>", RegexOptions.Singleline)
            Dim selected As Match = Regex.Match(sel.Groups(2).Value, "selected=""selected"" value=""([^""]*)""")
            If selected.Success Then fields(sel.Groups(1).Value) = selected.Groups(1).Value
        Next
        ' Changes come in name, value pairs; for example 4 items give i = 0 and 2. An odd count
        ' throws on changes(i + 1).
        For i As Integer = 0 To changes.Length - 1 Step 2
            fields(changes(i)) = changes(i + 1)
        Next
        ' Setting __EVENTTARGET to the control's name is how ASP.NET tells which control raised
        ' the postback.
        fields("__EVENTTARGET") = target
        fields("__EVENTARGUMENT") = ""
        Post(ListPath, fields)
    End Sub

    ''' <summary>Search with the dates (dd/MM/yyyy) and, optionally, a status tile and item code.</summary>
    Public Sub Search(ByVal fromDate As DateTime, ByVal toDate As DateTime, Optional ByVal tile As String = "radTotal", Optional ByVal itemCode As String = "")
        ' "/" in a custom date format is the current culture's separator, so 5 March 2026 gives
        ' 05/03/2026 only where that separator is "/".
        PostBack(Content & "btnShow", Content & "txtFrmDate", fromDate.ToString("dd/MM/yyyy"), Content & "txtToDate", toDate.ToString("dd/MM/yyyy"),
                 Content & "Summery", tile, Content & "hdnItemcode", itemCode)
    End Sub

    Public Function CallMethod(ByVal name As String, ByVal json As String) As String
        Dim response As HttpResponseMessage = client.PostAsync(ListPath & "/" & name, New StringContent(json, Encoding.UTF8, "application/json")).Result
        ' Unwraps the {"d":"…"} envelope, so {"d":"S"} gives S. The text is returned without JSON
        ' unescaping, and a body of any other shape gives "".
        Return Regex.Match(response.Content.ReadAsStringAsync().Result, "^\{""d"":""(.*)""\}$").Groups(1).Value
    End Function

    Private Shared Function Attr(ByVal tag As String, ByVal name As String) As String
        ' Matches only a double-quoted attribute preceded by whitespace and returns "" when it is
        ' absent. The value is HTML-decoded, so &amp; becomes &.
        Return WebUtility.HtmlDecode(Regex.Match(tag, "\s" & name & "=""([^""]*)""").Groups(1).Value)
    End Function

    ''' <summary>The PO numbers of the listed rows, in their order.</summary>
    Public Function Rows() As String
        Return String.Join(",", Regex.Matches(Html, "data-pono='([^']*)'").Cast(Of Match)().Select(Function(m) m.Groups(1).Value))
    End Function

    ''' <summary>The markup of the listed order's row.</summary>
    Public Function Row(ByVal poNo As String) As String
        ' A row runs from its data-pono marker to the next row's marker, or to the </tbody> after
        ' it for the last row. The closing quote in the marker keeps one PO number from matching
        ' another that starts with it.
        Dim start As Integer = Html.IndexOf("data-pono='" & poNo & "'")
        Dim [next] As Integer = Html.IndexOf("data-pono='", start + 1)
        Return Html.Substring(start, If([next] < 0, Html.IndexOf("</tbody>", start), [next]) - start)
    End Function

    ''' <summary>The seven tiles' counts: approved, to be approved, rejected, closed, expired, cancelled, total.</summary>
    Public Function Counts() As String
        ' Each count is the number directly inside the element whose id ends in "_" plus the
        ' tile's id. A tile that is not found adds an empty entry.
        Return String.Join(" ", {"divApprovedPO", "DivToBeApprove", "DivRejectedPo", "DivClosedPo", "DivExpiredPo", "DivCancelledPO", "divtotal"}.Select(
            Function(id) Regex.Match(Html, "_" & id & """[^>]*>\s*(\d+)\s*<").Groups(1).Value))
    End Function

    ''' <summary>The whole tag around the text, to read its style or title.</summary>
    Public Shared Function Tag(ByVal html As String, ByVal text As String) As String
        Dim at As Integer = html.IndexOf(text)
        If at < 0 Then Throw New ArgumentException("not found: " & text)
        ' Uses the first occurrence of the text. The tag runs from the nearest "<" before it to
        ' the first ">" after it, so text inside an src gives the whole img tag.
        Dim start As Integer = html.LastIndexOf("<", at)
        Return html.Substring(start, html.IndexOf(">", at) + 1 - start)
    End Function

    Public Shared Function Shown(ByVal html As String, ByVal text As String) As Boolean
        ' Looks only at the enclosing tag's own markup, for display:none written without a space.
        ' A hidden parent element goes unseen.
        Return Not Tag(html, text).Contains("display:none")
    End Function
End Class
