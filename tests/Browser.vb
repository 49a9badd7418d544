Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions

''' <summary>Uses the running site (bash run.sh start) as a browser does: a session cookie, the page's form fields,
''' and the ScriptManager's partial postbacks.</summary>
Public Class Browser
    Public Const Site As String = "http://127.0.0.1:8080"
    Public Const PagePath As String = "/Pharmacy/PharmacySearch.aspx"
    Private ReadOnly _client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer(), .AllowAutoRedirect = False})

    ''' <summary>Signs in to a pharmacy through the sign-in stand-in.</summary>
    Public Sub SignIn(pharmacy As String)
        Dim response As HttpResponseMessage = _client.PostAsync(Site & "/Login.aspx?ReturnUrl=" & WebUtility.UrlEncode(PagePath),
            New FormUrlEncodedContent(New Dictionary(Of String, String) From {{"UserID", "tester"}, {"PHCode", pharmacy}})).Result
        If response.StatusCode <> HttpStatusCode.Found Then Throw New InvalidOperationException("Sign-in answered " & CInt(response.StatusCode))
    End Sub

    Public Function Open(Optional query As String = "") As HttpResponseMessage
        Return _client.GetAsync(Site & PagePath & query).Result
    End Function

    ''' <summary>Posts the page's form back through UpdatePanel2, with the given fields changed, as a click on the
    ''' search button or (eventTarget) the Clear button does; returns the ScriptManager's delta.</summary>
    Public Function PartialPostBack(page As String, changes As Dictionary(Of String, String), Optional eventTarget As String = "") As String
        Dim fields As New Dictionary(Of String, String)
        For Each input As Match In Regex.Matches(page, "<input [^>]*name=""([^""]+)""[^>]*>")
            If Not input.Value.Contains("type=""submit""") Then
                Dim value As Match = Regex.Match(input.Value, "value=""([^""]*)""")
                fields(input.Groups(1).Value) = WebUtility.HtmlDecode(value.Groups(1).Value)
            End If
        Next
        For Each change In changes
            fields(change.Key) = change.Value
        Next
        fields("__EVENTTARGET") = eventTarget
        If eventTarget = "" Then
            fields("btnPatientSearch") = "Search [Alt+R]"
            eventTarget = "btnPatientSearch"
        End If
        fields("ScriptManager1") = "UpdatePanel2|" & eventTarget
        fields("__ASYNCPOST") = "true"
        Dim request As New HttpRequestMessage(HttpMethod.Post, Site & PagePath) With {.Content = New FormUrlEncodedContent(fields)}
        request.Headers.Add("X-MicrosoftAjax", "Delta=true")
        Return _client.SendAsync(request).Result.EnsureSuccessStatusCode().Content.ReadAsStringAsync().Result
    End Function
End Class
