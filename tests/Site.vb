Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Net.Sockets
Imports System.Text.RegularExpressions

''' <summary>The site as the README starts it (start.sh), on free loopback ports, stopped by its PID.</summary>
Public Class Site
    Implements IDisposable

    ''' <summary>
    ''' Two folders above the test binaries' folder, taken as the root holding start.sh and src.
    ''' </summary>
    Public ReadOnly Root As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", ".."))
    Public ReadOnly BaseUrl As String
    Private ReadOnly _server As Process

    Public Sub New()
        ' Port 0 lets the system pick free loopback ports; both listeners stay open together so
        ' the two ports differ, and both stop before start.sh is launched so it can bind them.
        Dim listeners() As TcpListener = {New TcpListener(IPAddress.Loopback, 0), New TcpListener(IPAddress.Loopback, 0)}
        For Each listener In listeners
            listener.Start()
        Next
        ' Standard output is redirected because its first line is read as the site's URL.
        Dim info As New ProcessStartInfo("bash", "start.sh") With {.WorkingDirectory = Root, .UseShellExecute = False, .RedirectStandardOutput = True}
        info.EnvironmentVariables("PORT") = CType(listeners(0).LocalEndpoint, IPEndPoint).Port.ToString()
        info.EnvironmentVariables("FCGI_PORT") = CType(listeners(1).LocalEndpoint, IPEndPoint).Port.ToString()
        For Each listener In listeners
            listener.Stop()
        Next
        _server = Process.Start(info)
        Dim url As String = _server.StandardOutput.ReadLine()
        If url Is Nothing Then Throw New InvalidOperationException("start.sh ended without printing the site's URL")
        BaseUrl = url.Substring(0, url.IndexOf("/EMR/"))
        ' Polls the sign-in page every half second for up to 90 seconds before giving up.
        Dim deadline As DateTime = DateTime.Now.AddSeconds(90)
        Using client As New HttpClient()
            Do Until Ready(client)
                If DateTime.Now > deadline Then Throw New TimeoutException("the site did not answer at " & BaseUrl)
                Threading.Thread.Sleep(500)
            Loop
        End Using
    End Sub

    Private Function Ready(client As HttpClient) As Boolean
        Try
            ' Connection failures surface from .Result as AggregateException and count as not
            ' ready, as does a non-success status.
            Return client.GetAsync(BaseUrl & "/Login.aspx").Result.IsSuccessStatusCode
        Catch ex As AggregateException
            Return False
        End Try
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Sends SIGTERM to the start.sh process and waits for kill itself to finish, then waits up
        ' to 15 seconds for the script to exit.
        Process.Start("kill", "-TERM " & _server.Id).WaitForExit()
        _server.WaitForExit(15000)
    End Sub
End Class

''' <summary>One browser session on the site: cookies, and the page's form fields as it posts them.</summary>
Public Class Browser
    ''' <summary>
    ''' Each Browser has its own cookie container, so two Browsers hold two separate sessions.
    ''' </summary>
    Private ReadOnly _client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()})
    Private ReadOnly _site As Site

    Public Sub New(site As Site, Optional signIn As Boolean = True)
        _site = site
        If signIn Then
            ' Posts the sign-in form's default codes, making the session's UserCode U001 and
            ' HoCode H001.
            Send("/Login.aspx", New FormUrlEncodedContent(New Dictionary(Of String, String) From {{"UserCode", "U001"}, {"HoCode", "H001"}}))
        End If
    End Sub

    Public Function Send(path As String, Optional content As HttpContent = Nothing, Optional ajax As Boolean = False) As HttpResponseMessage
        ' No content means GET; any content means POST.
        Dim request As New HttpRequestMessage(If(content Is Nothing, HttpMethod.Get, HttpMethod.Post), _site.BaseUrl & path) With {.Content = content}
        ' This header marks the request as an ASP.NET AJAX partial postback, so the answer comes
        ' in the delta format, not as a full page.
        If ajax Then request.Headers.Add("X-MicrosoftAjax", "Delta=true")
        Return _client.SendAsync(request).Result
    End Function

    Public Function Text(path As String, Optional content As HttpContent = Nothing, Optional ajax As Boolean = False) As String
        Return Send(path, content, ajax).Content.ReadAsStringAsync().Result
    End Function

    ''' <summary>The hidden fields of a page or of an async postback's answer, as the browser posts them back.</summary>
    Public Shared Function HiddenFields(html As String) As Dictionary(Of String, String)
        Dim fields As New Dictionary(Of String, String)
        ' Expects name and value in double quotes; values are HTML-decoded as a browser would post
        ' them.
        For Each input As Match In Regex.Matches(html, "<input [^>]*type=""hidden""[^>]*>")
            fields(Regex.Match(input.Value, "name=""([^""]*)""").Groups(1).Value) = WebUtility.HtmlDecode(Regex.Match(input.Value, "value=""([^""]*)""").Groups(1).Value)
        Next
        ' Partial-postback answers list hidden fields as |hiddenField|name|value| segments; these
        ' override any found as input tags.
        For Each field As Match In Regex.Matches(html, "\|hiddenField\|([^|]*)\|([^|]*)\|")
            fields(field.Groups(1).Value) = field.Groups(2).Value
        Next
        Return fields
    End Function

    ''' <summary>Chooses a file: FileUpload1 with btnUploadImage, a full multipart postback.</summary>
    Public Function Upload(page As String, fileName As String, bytes As Byte()) As String
        Dim content As New MultipartFormDataContent()
        For Each field In HiddenFields(page)
            content.Add(New StringContent(field.Value), field.Key)
        Next
        ' Posting the button's name marks btnUploadImage as the control that caused the postback.
        content.Add(New StringContent(""), "btnUploadImage")
        content.Add(New ByteArrayContent(bytes), "FileUpload1", fileName)
        Return Text("/EMR/Signature.aspx", content)
    End Function

    ''' <summary>Save [Alt+S]: the async postback of btSave with the page's fields and the given ones.</summary>
    Public Function Save(page As String, fields As Dictionary(Of String, String)) As String
        Dim posted As Dictionary(Of String, String) = HiddenFields(page)
        For Each field In fields
            posted(field.Key) = field.Value
        Next
        ' Names the UpdatePanel and the triggering button, as the client script does for an async
        ' postback.
        posted("ScriptManager1") = "UpdatePanel1|btSave"
        posted("__ASYNCPOST") = "true"
        posted("btSave") = "Save [Alt+S]"
        Return Text("/EMR/Signature.aspx", New FormUrlEncodedContent(posted), ajax:=True)
    End Function

    ''' <summary>The change-password button's JSON post; returns the answer's d.</summary>
    Public Function ChangePassword(doCode As String, password As String, oldPassword As String) As String
        ' Doubled braces are literal braces in String.Format, giving {"paramData":{...}} with the
        ' values placed as given.
        Dim json As String = String.Format("{{""paramData"":{{""DoCode"":""{0}"",""Password"":""{1}"",""OldPassword"":""{2}"",""UserCode"":""U001""}}}}", doCode, password, oldPassword)
        Dim answer As String = Text("/EMR/Signature.aspx/ChangePassword", New StringContent(json, System.Text.Encoding.UTF8, "application/json"))
        ' Page methods wrap their return in {"d":...}; the regex takes the string inside, and an
        ' answer of any other shape gives an empty string.
        Return Regex.Match(answer, "^\{""d"":""(.*)""\}$").Groups(1).Value
    End Function
End Class
