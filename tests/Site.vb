' The site that test.sh serves: its URL (SITE_URL, the /admin/ folder) and database file (SITE_DB).
' A Site is one browser: its requests share one session.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class Site
    Public Shared ReadOnly Url As String = Environment.GetEnvironmentVariable("SITE_URL")
    Public Shared ReadOnly Db As String = Environment.GetEnvironmentVariable("SITE_DB")
    Private ReadOnly Cookies As New CookieContainer()
    Public ContentType As String

    ' The page's HTML after any redirect; a form, when given, is posted.
    Public Function Fetch(ByVal page As String, Optional ByVal form As String = Nothing) As String
        Dim request As HttpWebRequest = WebRequest.Create(Url & page)
        request.CookieContainer = Cookies
        If form IsNot Nothing Then
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            Dim body As Byte() = Text.Encoding.UTF8.GetBytes(form)
            Using stream As IO.Stream = request.GetRequestStream()
                stream.Write(body, 0, body.Length)
            End Using
        End If
        Using response As HttpWebResponse = request.GetResponse(), reader As New IO.StreamReader(response.GetResponseStream())
            ContentType = response.ContentType
            Return reader.ReadToEnd()
        End Using
    End Function

    ' Runs SQL on the site's database with the sqlite3 command and returns what it prints.
    Public Shared Function Sql(ByVal command As String) As String
        Dim info As New ProcessStartInfo("sqlite3", Db & " """ & command & """") With {.RedirectStandardOutput = True, .UseShellExecute = False}
        Using p As Process = Process.Start(info)
            Dim output As String = p.StandardOutput.ReadToEnd().Trim()
            p.WaitForExit()
            Return output
        End Using
    End Function
End Class
