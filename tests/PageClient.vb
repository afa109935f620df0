Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions

' One visitor of the site as start.sh serves it: keeps the session cookie and posts the last
' page's form fields back, as a browser does.
Public Class PageClient

    Private Const Site As String = "http://127.0.0.1:8080/MRD/Chartsearch.aspx"
    Private ReadOnly client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()})
    Private url As String
    Public Html As String

    Public Sub Open(Optional ByVal query As String = "")
        url = Site & query
        Html = client.GetStringAsync(url).Result
    End Sub

    ' Posts the form with the given fields changed (name, value, name, value ...); async posts it
    ' as the UpdatePanel's partial postback.
    Public Sub Post(ByVal async As Boolean, ParamArray changes() As String)
        Dim fields As New Dictionary(Of String, String)
        For Each input As Match In Regex.Matches(Html, "<input [^>]*>")
            If Attr(input.Value, "name") <> "" AndAlso Not Regex.IsMatch(input.Value, "type=""submit""|disabled=") Then
                fields(Attr(input.Value, "name")) = Attr(input.Value, "value")
            End If
        Next
        For i As Integer = 0 To changes.Length - 1 Step 2
            fields(changes(i)) = changes(i + 1)
        Next
        Dim request As New HttpRequestMessage(HttpMethod.Post, url)
        If async Then
            fields("ScriptManger1") = "UpdatePanel1|btnPatientSearch"
            fields("__ASYNCPOST") = "true"
            request.Headers.Add("X-MicrosoftAjax", "Delta=true")
        End If
        request.Content = New FormUrlEncodedContent(fields)
        Html = client.SendAsync(request).Result.Content.ReadAsStringAsync().Result
    End Sub

    Public Shared Function Attr(ByVal tag As String, ByVal name As String) As String
        Return WebUtility.HtmlDecode(Regex.Match(tag, " " & name & "=""([^""]*)""").Groups(1).Value)
    End Function

    Public Function Input(ByVal id As String) As String
        Return Regex.Match(Html, "<input [^>]*id=""" & id & """[^>]*>").Value
    End Function

End Class
