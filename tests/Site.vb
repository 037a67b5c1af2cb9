Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions

' The browser's side of the running site: a session (signed in through the stand-in unless userCode is Nothing)
' that opens the page and posts its form back with the fields a browser would send.
Public Class Site
    Public Shared ReadOnly BaseUrl As String = If(Environment.GetEnvironmentVariable("SITE_URL"), "http://127.0.0.1:8080")
    Private ReadOnly _client As HttpClient
    Public Property Url As String
    Public Property Page As String
    Public Property LastResponse As HttpResponseMessage

    Public Sub New(Optional userCode As String = "ADMIN")
        _client = New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer(), .AllowAutoRedirect = False})
        If userCode IsNot Nothing Then
            Send(New HttpRequestMessage(HttpMethod.Post, BaseUrl & "/Login.aspx") With {
                .Content = New FormUrlEncodedContent(New Dictionary(Of String, String) From {{"HoCode", "H01"}, {"UserCode", userCode}, {"UserName", userCode}})})
        End If
    End Sub

    Public Function Open(reqNo As Integer, ptNo As String, Optional status As String = Nothing) As String
        Url = BaseUrl & "/Insurance/ApproveOrRejectRequest.aspx?ReqNo=" & reqNo & "&Pt_No=" & ptNo & "&IpNo=&DoCode=DOC01" & If(status Is Nothing, "", "&Status=" & status)
        Page = Send(New HttpRequestMessage(HttpMethod.Get, Url))
        Return Page
    End Function

    ' A full postback of the form, with the named fields changed (name, value, name, value, ...).
    Public Function PostBack(ParamArray changes() As String) As String
        Page = Send(New HttpRequestMessage(HttpMethod.Post, Url) With {.Content = New FormUrlEncodedContent(Fields(changes))})
        Return Page
    End Function

    ' The partial postback that __doPostBack(target) makes inside UpdatePanel1; answers the panel's new content.
    Public Function AsyncPostBack(target As String, ParamArray changes() As String) As String
        Dim form As Dictionary(Of String, String) = Fields(changes)
        form("ScriptManager1") = "UpdatePanel1|" & target
        form("__EVENTTARGET") = target
        form("__ASYNCPOST") = "true"
        Dim request As New HttpRequestMessage(HttpMethod.Post, Url) With {.Content = New FormUrlEncodedContent(form)}
        request.Headers.Add("X-MicrosoftAjax", "Delta=true")
        Dim delta As String = Send(request)
        ' The hidden fields (view state) that the answer carries replace the page's, as the browser's script does.
        For Each m As Match In Regex.Matches(delta, "\|hiddenField\|(\w+)\|([^|]*)\|")
            Page = Regex.Replace(Page, "(id=""" & m.Groups(1).Value & """ value="")[^""]*", "${1}" & m.Groups(2).Value)
        Next
        Return delta
    End Function

    ' Chooses a file and presses Upload.
    Public Function Upload(fileName As String, content As String) As String
        Dim form As New MultipartFormDataContent()
        For Each field As KeyValuePair(Of String, String) In Fields({"btn_upload", "Upload"})
            form.Add(New StringContent(field.Value), field.Key)
        Next
        form.Add(New ByteArrayContent(Text.Encoding.UTF8.GetBytes(content)), "txt_apprfileupload", fileName)
        Page = Send(New HttpRequestMessage(HttpMethod.Post, Url) With {.Content = form})
        Return Page
    End Function

    ' Calls a page method as the page's script does; answers the JSON reply.
    Public Function CallPageMethod(name As String, json As String) As String
        Return Send(New HttpRequestMessage(HttpMethod.Post, BaseUrl & "/Insurance/ApproveOrRejectRequest.aspx/" & name) With {
            .Content = New StringContent(json, Text.Encoding.UTF8, "application/json")})
    End Function

    Public Function Fetch(absoluteUrl As String) As String
        Return Send(New HttpRequestMessage(HttpMethod.Get, absoluteUrl))
    End Function

    Private Function Send(request As HttpRequestMessage) As String
        LastResponse = _client.SendAsync(request).Result
        Return LastResponse.Content.ReadAsStringAsync().Result
    End Function

    ' The form fields a browser posts: inputs, text areas and selects that are not disabled, no buttons.
    Private Function Fields(changes() As String) As Dictionary(Of String, String)
        Dim form As New Dictionary(Of String, String)
        For Each m As Match In Regex.Matches(Page, "<input([^>]*)>")
            Dim type As String = Attr(m.Groups(1).Value, "type")
            If Attr(m.Groups(1).Value, "name") IsNot Nothing AndAlso Not m.Value.Contains("disabled=") AndAlso Not {"submit", "button", "file"}.Contains(type) Then
                form(Attr(m.Groups(1).Value, "name")) = If(Attr(m.Groups(1).Value, "value"), "")
            End If
        Next
        For Each m As Match In Regex.Matches(Page, "<textarea([^>]*)>([^<]*)</textarea>")
            If Not m.Groups(1).Value.Contains("disabled=") Then form(Attr(m.Groups(1).Value, "name")) = WebUtility.HtmlDecode(m.Groups(2).Value)
        Next
        For Each m As Match In Regex.Matches(Page, "<select([^>]*)>(.*?)</select>", RegexOptions.Singleline)
            If Not m.Groups(1).Value.Contains("disabled=") Then
                Dim chosen As Match = Regex.Match(m.Groups(2).Value, "selected=""selected"" value=""([^""]*)""")
                If Not chosen.Success Then chosen = Regex.Match(m.Groups(2).Value, "value=""([^""]*)""")
                form(Attr(m.Groups(1).Value, "name")) = chosen.Groups(1).Value
            End If
        Next
        For i As Integer = 0 To changes.Length - 1 Step 2
            form(changes(i)) = changes(i + 1)
        Next
        Return form
    End Function

    Private Shared Function Attr(tag As String, name As String) As String
        Dim m As Match = Regex.Match(tag, "\b" & name & "=""([^""]*)""")
        Return If(m.Success, WebUtility.HtmlDecode(m.Groups(1).Value), Nothing)
    End Function

    ' The value of the input, or the text of the element (text area, div), with the given id in html.
    Public Shared Function ValueOf(html As String, id As String) As String
        Dim input As Match = Regex.Match(html, "<input[^>]*\bid=""" & id & """[^>]*>")
        If input.Success Then Return If(Attr(input.Value, "value"), "")
        Dim element As Match = Regex.Match(html, "<(\w+)[^>]*\bid=""" & id & """[^>]*>(.*?)</\1>", RegexOptions.Singleline)
        Return WebUtility.HtmlDecode(element.Groups(2).Value).Trim()
    End Function

    ' The queries log table that the server writes into divDetails.
    Public Shared Function QueryLog(html As String) As String
        Return WebUtility.HtmlDecode(Regex.Match(html, "id=""divDetails"">(.*?</table>)?", RegexOptions.Singleline).Groups(1).Value)
    End Function

    ' The opening tag of the element with the given id.
    Public Shared Function TagOf(html As String, id As String) As String
        Return Regex.Match(html, "<\w+[^>]*\bid=""" & id & """[^>]*>").Value
    End Function

    ' The file names listed in a grid (txt_cl_filename for gridclaimfile_list, txtfilename for grdfilelist).
    Public Shared Function GridFiles(html As String, field As String) As List(Of String)
        Return Regex.Matches(html, "id=""[^""]*_" & field & "_\d+""[^>]*value=""([^""]*)""").Cast(Of Match)().Select(Function(m) m.Groups(1).Value).ToList()
    End Function

    ' The client scripts the server registered on the answer.
    Public Shared Function Scripts(html As String) As String
        Return String.Join(vbLf, Regex.Matches(html, "//<!\[CDATA\[\n?([^<]*?)//\]\]>|\|scriptBlock\|ScriptContentNoTags\|([^|]*)\|").Cast(Of Match)().Select(Function(m) m.Groups(1).Value & m.Groups(2).Value))
    End Function
End Class
