Imports System.IO
Imports System.Reflection

''' <summary>
''' Test helper: starts the program afresh on the test thread, answers its message boxes from a queue
''' (OK when the queue is empty) keeping their texts, runs an action once a given window shows, and
''' pumps messages while a test waits.
''' </summary>
Module Ui
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Answers As New Queue(Of DialogResult)
    Private ReadOnly Actions As New List(Of KeyValuePair(Of Form, Action))
    Private ReadOnly Answered As New Dictionary(Of Form, Date)
    Private WithEvents Ticker As Timer

    Public ReadOnly Property Forms As Global.pdcapost.My.MyProject.MyForms
        Get
            Return Global.pdcapost.My.MyProject.Forms
        End Get
    End Property

    Public ReadOnly Property Main As FormMain
        Get
            Return Forms.FormMain
        End Get
    End Property

    ''' <summary>No program window, no data file, an empty main window with defaults and this password.</summary>
    Public Sub FreshStart(Optional ByVal passwd As String = "pass1234", Optional ByVal keepFiles As Boolean = False)
        Restart()
        If Not keepFiles Then
            For Each f As String In {Main.GetPwdFilePath(), Main.GetPwkFilename(), Main.GetPwkBakupFilename()}
                File.Delete(f)
            Next
        End If
        Main.InitXmlFile()
        Main.SplashFlag = False
        Main.SetPasswd = Main.Md5EncryptString(passwd)
        Main.XmlEnabled = True
    End Sub

    ''' <summary>A fresh start that reads back the data file written before it.</summary>
    Public Sub ReadBack(Optional ByVal passwd As String = "pass1234")
        FreshStart(passwd, keepFiles:=True)
        Assert.True(Main.ReadXmlFile(Main.GetPwkFilename()))
    End Sub

    ''' <summary>Starts the program through FormMain_Load with no password file, setting this password.</summary>
    Public Sub StartSettingPassword(ByVal passwd As String)
        Restart()
        WhenShown(Forms.FormPasswd, Sub()
                                        Forms.FormPasswd.tbSetInput.Text = passwd
                                        Forms.FormPasswd.tbRetype.Text = passwd
                                        Forms.FormPasswd.btnOK.PerformClick()
                                    End Sub)
        Main.Show()
        Assert.True(WaitFor(Function() Main.XmlEnabled))
    End Sub

    ''' <summary>Closes every program window, as at the end of a run, so the next access starts anew.</summary>
    Public Sub Restart()
        Settle()
        If Ticker IsNot Nothing Then Ticker.Dispose()
        Ticker = New Timer With {.Interval = 50, .Enabled = True}
        Messages.Clear()
        Answers.Clear()
        Actions.Clear()
        Answered.Clear()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If TypeOf f Is FormTag Then f.Dispose()
        Next
        ' The old main window is put away, not disposed: under Mono, disposing a main window that has
        ' been shown by ShowControlScreen loses the second of two later message boxes.
        Main.StopAlertMail()
        Main.Visible = False
        Forms.GetType().GetField("m_FormMain", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Forms, Nothing)
        With Forms
            .FormConfig = Nothing
            .FormPasswd = Nothing
            .FormAlert = Nothing
            .FormSplash = Nothing
            .FormFont = Nothing
            .DlgMailToSelect = Nothing
        End With
    End Sub

    Public Sub WhenShown(ByVal form As Form, ByVal action As Action)
        Actions.Add(New KeyValuePair(Of Form, Action)(form, action))
    End Sub

    ''' <summary>Lets windows that are opening or closing finish (Mono's X11 layer can lose a dialog otherwise).</summary>
    Public Sub Settle()
        For i As Integer = 1 To 10
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Next
    End Sub

    Public Function WaitFor(ByVal done As Func(Of Boolean), Optional ByVal seconds As Integer = 20) As Boolean
        Dim limit As Date = Now.AddSeconds(seconds)
        Do Until done() OrElse Now > limit
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return done()
    End Function

    ''' <summary>The notes in the main list, top row first.</summary>
    Public Function Notes() As List(Of FormTag)
        Return Main.dgControl.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CType(r.Cells(17).Value, FormTag)).ToList()
    End Function

    Public Const MAILDIR As String = "/tmp/pdcapost-servers/mail/Maildir"

    ''' <summary>Mail settings pointing at the local servers of servers.sh.</summary>
    Public Sub UseLocalMailServers(Optional ByVal smtpPort As String = "2525")
        Main.SmtpServer = "127.0.0.1"
        Main.SmtpPort = smtpPort
        Main.MailAddressFrom = "pdca@localhost"
        Main.MailAddressto = "pdca@localhost"
        Main.InitMailThread()
        For Each f As String In MailFiles()
            File.Delete(f)
        Next
    End Sub

    Public Function MailsInBox() As List(Of MimeKit.MimeMessage)
        Return MailFiles().Select(Function(f) MimeKit.MimeMessage.Load(f)).ToList()
    End Function

    Private Function MailFiles() As String()
        Return Directory.GetFiles(MAILDIR & "/new").Concat(Directory.GetFiles(MAILDIR & "/cur")).ToArray()
    End Function

    Public Function NewNote() As FormTag
        Main.SetNewItem()
        Dim note As FormTag = Notes().Last()
        Activate(note)
        Return note
    End Function

    ''' <summary>What the window manager does when a window becomes active (Xvfb has none).</summary>
    Public Sub Activate(ByVal form As Form)
        Raise(form, "OnActivated", EventArgs.Empty)
    End Sub

    ''' <summary>A left click as the control sees it.</summary>
    Public Sub Click(ByVal control As Control)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)
        Raise(control, "OnMouseDown", e)
        Raise(control, "OnClick", e)
        Raise(control, "OnMouseClick", e)
        Raise(control, "OnMouseUp", e)
    End Sub

    ''' <summary>A button pressed, also on a window that is not shown.</summary>
    Public Sub Push(ByVal button As Button)
        Raise(button, "OnClick", EventArgs.Empty)
    End Sub

    Public Sub Press(ByVal control As Control, ByVal key As Keys)
        Raise(control, "OnKeyDown", New KeyEventArgs(key))
    End Sub

    Public Sub Raise(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(target, {e})
    End Sub

    ''' <summary>Answers one of the program's file dialogs with this path once it shows.</summary>
    Public Sub AnswerFileDialog(ByVal dialog As FileDialog, ByVal path As String)
        WhenShown(CType(Field(dialog, "form"), Form), Sub()
                                                          CType(Field(dialog, "fileNameComboBox"), ComboBox).Text = path
                                                          CType(Field(dialog, "openSaveButton"), Button).PerformClick()
                                                      End Sub)
    End Sub

    Public Function Field(ByVal target As Object, ByVal name As String) As Object
        Dim t As Type = target.GetType()
        Do While t.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance) Is Nothing
            t = t.BaseType
        Loop
        Return t.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target)
    End Function

    Public Sub DoubleClick(ByVal control As Control)
        Raise(control, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
    End Sub

    Private Sub Ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Ticker.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.Visible AndAlso f.GetType().Name = "MessageBoxForm" AndAlso Not Answered.ContainsKey(f) Then
                Answered(f) = Now
            ElseIf f.Visible AndAlso Answered.ContainsKey(f) AndAlso Answered(f) > Date.MinValue AndAlso Now > Answered(f).AddMilliseconds(150) Then
                ' Answered after a moment, as a person does (Mono's X11 layer can lose a dialog that
                ' closes at once), and from the message loop, as a click is.
                Answered(f) = Date.MinValue
                Messages.Add(CStr(Field(f, "msgbox_text")))
                Dim answer As DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.OK)
                Dim box As Form = f
                f.BeginInvoke(New MethodInvoker(Sub() box.DialogResult = answer))
            End If
        Next
        For Each pending In Actions.Where(Function(a) a.Key.Visible).ToList()
            Actions.Remove(pending)
            pending.Key.BeginInvoke(pending.Value)
        Next
    End Sub
End Module
