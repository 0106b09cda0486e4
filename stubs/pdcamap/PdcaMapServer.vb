Imports System.Collections.Specialized
Imports System.IO
Imports System.Net

' Stand-in for the maker's PDCA map web service and its update server, which cannot be had: a small
' HTTP server on loopback.
' - A POST (FormMain.PostDateProcess: func=transfer, userid, passwd and the note's fields) is checked
'   against the user id and password it was started with and answered "login failure",
'   "receive failure" (no transfer, or a note without summary and pdcatext1) or "receive ok"; each
'   note received is printed.
' - A GET of .../version.php (the update check, reached through http_proxy) is answered with the
'   latest version it was started with.
' Usage: mono pdcamap.exe [port] [user id] [password] [latest version]   (8088 pdca pdcapass 1.0.0)
Public Class PdcaMapServer
    Private ReadOnly m_listener As New HttpListener
    Private ReadOnly m_userId, m_passwd, m_latestVersion As String

    Public Sub New(ByVal port As Integer, ByVal userId As String, ByVal passwd As String, ByVal latestVersion As String)
        m_listener.Prefixes.Add("http://*:" & port & "/")
        m_userId = userId
        m_passwd = passwd
        m_latestVersion = latestVersion
    End Sub

    Public Shared Sub Main(ByVal args() As String)
        Dim a() As String = args.Concat({"8088", "pdca", "pdcapass", "1.0.0"}.Skip(args.Length)).ToArray()
        Console.OutputEncoding = System.Text.Encoding.UTF8
        Dim server As New PdcaMapServer(CInt(a(0)), a(1), a(2), a(3))
        Console.WriteLine("PDCA map stand-in on port " & a(0) & ", user " & a(1) & ", latest version " & a(3))
        server.Run()
    End Sub

    Private Sub Run()
        m_listener.Start()
        Do
            Dim context As HttpListenerContext = m_listener.GetContext()
            Dim reply As String = If(context.Request.HttpMethod = "POST", Transfer(context.Request), m_latestVersion)
            Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(reply)
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
            context.Response.Close()
        Loop
    End Sub

    Private Function Transfer(ByVal request As HttpListenerRequest) As String
        Dim form As NameValueCollection
        Using reader As New StreamReader(request.InputStream, System.Text.Encoding.UTF8)
            form = System.Web.HttpUtility.ParseQueryString(reader.ReadToEnd(), System.Text.Encoding.UTF8)
        End Using
        If form("userid") <> m_userId OrElse form("passwd") <> m_passwd Then Return "login failure"
        If form("func") <> "transfer" OrElse form("summary") = "" OrElse form("pdcatext1") = "" Then Return "receive failure"
        Console.WriteLine(String.Join(vbLf, form.AllKeys.Where(Function(k) k <> "passwd").Select(Function(k) k & ": " & form(k))) & vbLf)
        Console.Out.Flush()
        Return "receive ok"
    End Function
End Class
