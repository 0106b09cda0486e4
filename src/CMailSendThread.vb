Imports System.Net
Imports System.Net.Mail
Imports System.Threading

''' <summary>
''' SMTPによるメール送信（期限お知らせメール、送信テスト、付箋のメール送信）
''' </summary>
Public Class CMailSendThread
    Public hostname As String
    Public tcpport As Integer
    Public useSSL As Boolean
    Public username As String
    Public password As String
    Public wm_complete As Integer
    Public wm_failure As Integer
    ''' <summary>
    ''' This is written only on failure and is never reset.
    ''' </summary>
    Public ErrorMessage As String = ""
    Private m_thread As Thread

    '---------------------------------------------------------------------
    '機能：メールを直ちに送信する
    '戻値：True - 送信成功 / False - 送信失敗（ErrorMessageに理由）
    '---------------------------------------------------------------------
    Public Function MailSend(ByVal subject As String, ByVal body As String, ByVal from As String, ByVal [to] As String) As Boolean
        Try
            ' The send runs synchronously on the caller's thread. An exception from building the
            ' MailMessage, such as an address it cannot parse, is caught below.
            Return SendMails(New ArrayList({New MailMessage(from, [to], subject, body)}))
        Catch ex As Exception
            ErrorMessage = ex.Message
            Return False
        End Try
    End Function

    '---------------------------------------------------------------------
    '機能：別スレッドでメールを送信し、終了をhWndのウインドウに通知する
    '戻値：True - 送信開始 / False - 送信中または送信するメールがない
    '---------------------------------------------------------------------
    Public Function BackgroundSend(ByVal mails As ArrayList, ByVal hWnd As IntPtr) As Boolean
        ' An empty list or a send still in progress returns False without starting a thread.
        If mails.Count = 0 OrElse (m_thread IsNot Nothing AndAlso m_thread.IsAlive) Then Return False
        ' The worker posts wm_complete or wm_failure to hWnd after every message has been tried.
        m_thread = New Thread(Sub() PostMessage(hWnd, If(SendMails(mails), wm_complete, wm_failure)))
        m_thread.IsBackground = True
        m_thread.Start()
        Return True
    End Function

    Private Function SendMails(ByVal mails As ArrayList) As Boolean
        Try
            ' One connection is used for the whole list. The first failing Send stops the loop, so
            ' the mails before it are already sent and the rest are not sent.
            Using client As New SmtpClient(hostname, tcpport)
                client.EnableSsl = useSSL
                ' An empty username sends without credentials.
                If username <> "" Then client.Credentials = New NetworkCredential(username, password)
                For Each message As MailMessage In mails
                    ' The encodings are set on the caller's message objects themselves, just
                    ' before each send.
                    message.SubjectEncoding = System.Text.Encoding.UTF8
                    message.BodyEncoding = System.Text.Encoding.UTF8
                    client.Send(message)
                Next
            End Using
            Return True
        Catch ex As Exception
            ' The inner exception's message is added on a second line.
            ErrorMessage = ex.Message & If(ex.InnerException Is Nothing, "", vbCrLf & ex.InnerException.Message)
            Return False
        End Try
    End Function

    '---------------------------------------------------------------------
    '機能：ウインドウメッセージをそのウインドウのスレッドで処理させる（PostMessageの代わり）
    '---------------------------------------------------------------------
    Public Shared Sub PostMessage(ByVal hWnd As IntPtr, ByVal msg As Integer)
        ' FromHandle gives Nothing for a handle that is not a Control in this process.
        Dim c As Control = Control.FromHandle(hWnd)
        ' PostMessageと同じく、もう無いウインドウには何も届けない
        If c Is Nothing OrElse Not c.IsHandleCreated Then Return
        ' BeginInvoke queues the call on the control's UI thread, where the message goes to its
        ' window procedure with zero wParam and lParam.
        c.BeginInvoke(New MethodInvoker(Sub() c.WindowTarget.OnMessage(Message.Create(hWnd, msg, IntPtr.Zero, IntPtr.Zero))))
    End Sub
End Class
