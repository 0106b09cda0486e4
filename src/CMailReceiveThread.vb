Imports System.Threading
Imports MailKit.Net.Pop3
Imports MailKit.Security

''' <summary>
''' POP3によるメール受信（メールから付箋を作成、受信テスト）。メールはサーバに残す。
''' </summary>
Public Class CMailReceiveThread
    Public hostname As String
    Public tcpport As Integer
    Public username As String
    Public password As String
    Public useAPOP As Boolean
    Public useSSL As Boolean
    Public SubjectPrefix As String = ""
    ''' <summary>
    ''' Only mails whose Date header, converted to local time, is strictly later than this value are
    ''' kept, so a mail stamped exactly at this time is skipped.
    ''' </summary>
    Public LatestDateTime As DateTime
    ''' <summary>
    ''' The window message Ids posted to the window passed to BackgroundReceive once the receive
    ''' ends.
    ''' </summary>
    Public wm_complete As Integer
    Public wm_failure As Integer
    ''' <summary>
    ''' This is set on failure and not cleared on success, so after a successful run it can still
    ''' hold an older error.
    ''' </summary>
    Public ErrorMessage As String = ""
    ''' <summary>受信したメール（MimeKit.MimeMessage）</summary>
    Public MailData As New ArrayList
    ''' <summary>
    ''' The last worker thread is kept so that a second BackgroundReceive is refused while it is
    ''' still alive.
    ''' </summary>
    Private m_thread As Thread

    '---------------------------------------------------------------------
    '機能：サーバに接続してログインできるか確認する
    '---------------------------------------------------------------------
    Public Function ConnectionTest() As Boolean
        Try
            ' Connect already logs in, so reaching Disconnect means the host, port, security mode
            ' and credentials all worked.
            Using client As Pop3Client = Connect()
                client.Disconnect(True)
            End Using
            Return True
        Catch ex As Exception
            ErrorMessage = ex.Message
            Return False
        End Try
    End Function

    '---------------------------------------------------------------------
    '機能：別スレッドでLatestDateTimeより後の、件名がSubjectPrefixで始まるメールを受信し、
    '      終了をhWndのウインドウに通知する
    '戻値：True - 受信開始 / False - 受信中
    '---------------------------------------------------------------------
    Public Function BackgroundReceive(ByVal hWnd As IntPtr) As Boolean
        ' If a previous receive is still running, no thread is started and the caller gets False.
        If m_thread IsNot Nothing AndAlso m_thread.IsAlive Then Return False
        ' The worker runs Receive and then posts wm_complete or wm_failure through
        ' CMailSendThread.PostMessage, which runs the message on the window's own thread.
        m_thread = New Thread(Sub() CMailSendThread.PostMessage(hWnd, If(Receive(), wm_complete, wm_failure)))
        m_thread.IsBackground = True
        m_thread.Start()
        Return True
    End Function

    Private Function Receive() As Boolean
        ' Messages are collected in a local list, so a failure partway through leaves MailData
        ' unchanged.
        Dim mails As New ArrayList
        Try
            Using client As Pop3Client = Connect()
                ' Only headers are fetched first, so just the matching messages are downloaded in
                ' full. Nothing is deleted, so the mails stay on the server.
                For i As Integer = 0 To client.Count - 1
                    Dim header As MimeKit.HeaderList = client.GetMessageHeaders(i)
                    ' A missing Subject counts as empty, so it matches only when SubjectPrefix is
                    ' empty.
                    Dim subject As String = If(header("Subject"), "")
                    Dim sent As DateTimeOffset
                    ' A mail whose Date header cannot be parsed is skipped. With the prefix
                    ' "PDCA", the subject "PDCA task" matches but "Re: PDCA task" does not.
                    If MimeKit.Utils.DateUtils.TryParse(header("Date"), sent) AndAlso sent.LocalDateTime > LatestDateTime _
                        AndAlso subject.StartsWith(SubjectPrefix) Then
                        mails.Add(client.GetMessage(i))
                    End If
                Next
                client.Disconnect(True)
            End Using
            MailData = mails
            Return True
        Catch ex As Exception
            ErrorMessage = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns a client that is already logged in, and the caller owns it and must dispose it.
    ''' </summary>
    Private Function Connect() As Pop3Client
        Dim client As New Pop3Client
        Try
            client.Connect(hostname, tcpport, If(useSSL, SecureSocketOptions.SslOnConnect, SecureSocketOptions.None))
            ' USER/PASSまたはAPOPだけでログインする
            client.AuthenticationMechanisms.Clear()
            If useAPOP Then
                ' With APOP required, a server that does not advertise it is rejected before any
                ' credentials are sent.
                If (client.Capabilities And Pop3Capabilities.Apop) = 0 Then Throw New AuthenticationException("サーバがAPOPに対応していません。")
            Else
                ' Removing the APOP flag makes Authenticate fall back to USER/PASS.
                client.Capabilities = client.Capabilities And Not Pop3Capabilities.Apop
            End If
            client.Authenticate(username, password)
            Return client
        Catch
            ' The half-set-up client is disposed on any failure, and the exception is rethrown so
            ' the caller records its message.
            client.Dispose()
            Throw
        End Try
    End Function
End Class
