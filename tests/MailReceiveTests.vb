Imports System.IO
Imports MimeKit

''' <summary>Receiving mail into notes and the settings' receive test (jobs 34, 35).</summary>
Public Class MailReceiveTests
    ''' <summary>
    ''' Defaults match the local POP3 server: account pdca, password pdcapass, port 1110, with no
    ''' SSL or APOP; each test overrides only what it probes.
    ''' </summary>
    Private Shared Sub UsePop3(Optional ByVal passwd As String = "pdcapass", Optional ByVal port As String = "1110",
                               Optional ByVal ssl As Boolean = False, Optional ByVal apop As Boolean = False,
                               Optional ByVal subjectCheck As Boolean = True)
        Main.SetConfigProperty()
        With Forms.FormConfig
            .tbPop3Server.Text = "127.0.0.1"
            .cbPop3Port.Text = port
            .tbPop3Account.Text = "pdca"
            .tbPop3Passwd.Text = passwd
            .cbPop3UseSSL.Checked = ssl
            .cbPop3UseAPOP.Checked = apop
            ' AutoCreate must be on for received mail to become notes; subjectCheck decides
            ' whether mail without the title prefix is skipped.
            .cbPop3AutoCreate.Checked = True
            .cbPop3SubjectCheck.Checked = subjectCheck
        End With
        Push(Forms.FormConfig.btnApply)
    End Sub

    ''' <summary>One tick of the receive timer; True when the list then holds that many notes.</summary>
    Private Shared Function Receive(ByVal notesAfter As Integer, Optional ByVal seconds As Integer = 20) As Boolean
        ' A 10 ms interval makes the timer fire almost at once. False means the count did not
        ' reach notesAfter within the timeout, and the tests use this to show that no extra note
        ' appears.
        Main.tmrMailReceive.Interval = 10
        Main.tmrMailReceive.Enabled = True
        Return WaitFor(Function() Main.TagCount = notesAfter, seconds)
    End Function

    ''' <summary>
    ''' Each call leaves one message file in the new folder under MAILDIR, named with a fresh GUID
    ''' so that files never collide.
    ''' </summary>
    Private Shared Sub PutMail(ByVal subject As String, ByVal body As String, ByVal sent As Date,
                               Optional ByVal charset As String = "utf-8")
        Dim message As New MimeMessage
        message.From.Add(New MailboxAddress("", "someone@localhost"))
        message.To.Add(New MailboxAddress("", "pdca@localhost"))
        message.Subject = subject
        message.Date = sent
        Dim part As New TextPart("plain")
        part.SetText(charset, body)
        ' Base64 makes the body pass through transfer decoding, not only charset decoding.
        part.ContentTransferEncoding = ContentEncoding.Base64
        message.Body = part
        Dim options As FormatOptions = FormatOptions.Default.Clone()
        options.International = False
        ' With International off and the header rewritten in the given charset, the subject is
        ' stored as encoded words in that charset, so decoding is tested for the subject too.
        message.Headers.Replace(HeaderId.Subject, System.Text.Encoding.GetEncoding(charset), subject)
        message.WriteTo(options, Path.Combine(MAILDIR, "new", Guid.NewGuid().ToString("N")))
    End Sub

    <Fact>
    Public Sub MailsWithThePrefixBecomeNotesOnceAndTheFilterCanBeSwitchedOff()
        FreshStart()
        UseLocalMailServers()
        ' Only the first mail carries the prefix; the note's theme is expected to hold the subject
        ' with the prefix and the space after it removed.
        PutMail(Main.TitleFormatText & " 件名A", "本文A" & vbCrLf & "二行目", Now.AddMinutes(-10))
        PutMail("関係ない件名", "本文B", Now.AddMinutes(-5))
        UsePop3()
        Assert.True(Receive(1))
        With Notes()(0).TagItems
            Assert.Equal("件名A", .ThemaText)
            ' Line ends are made uniform: LF becomes CRLF, and a doubled CR from an existing CRLF
            ' collapses back, so both forms compare equal.
            Assert.Equal("本文A" & vbCrLf & "二行目", .PlanText.Replace(vbLf, vbCrLf).Replace(vbCr & vbCr, vbCr))
        End With
        ' A second tick with a 3-second timeout must add nothing: the mail without the prefix
        ' stays skipped, and the first mail is not made into a note twice.
        Assert.False(Receive(2, 3))

        ' With the subject check off, the mail that was skipped before becomes the second note,
        ' and a later tick again adds nothing.
        UsePop3(subjectCheck:=False)
        Assert.True(Receive(2))
        Assert.Equal("関係ない件名", Notes()(1).TagItems.ThemaText)
        Assert.False(Receive(3, 3))
    End Sub

    <Fact>
    Public Sub JapaneseMailInIso2022JpIsDecoded()
        FreshStart()
        UseLocalMailServers()
        PutMail(Main.TitleFormatText & "日本語の件名", "日本語の本文です。", Now.AddMinutes(-1), "iso-2022-jp")
        UsePop3()
        Assert.True(Receive(1))
        Assert.Equal("日本語の件名", Notes()(0).TagItems.ThemaText)
        Assert.Equal("日本語の本文です。", Notes()(0).TagItems.PlanText.Trim())
    End Sub

    <Fact>
    Public Sub ANoteMailedByTheProgramComesBackAsTheSameNote()
        FreshStart()
        UseLocalMailServers()
        Dim note As FormTag = NewNote()
        note.tbItem.Text = "送って戻る"
        Press(note.tbItem, Keys.Enter)
        With note.TagItems
            .PlanText = "計画" & vbCrLf & "二行目"
            .DoText = "実行"
            .CheckText = "確認"
            .ActText = "改善"
            .PriorityValue = 4
            .StartDate = Today.AddDays(-2)
            .GoalDate = Today.AddDays(5)
        End With
        WhenShown(Forms.DlgMailToSelect, Sub() Forms.DlgMailToSelect.OK_Button.PerformClick())
        Click(note.lblMailIcon)
        Assert.True(WaitFor(Function() MailsInBox().Count = 1))
        UsePop3()
        ' Two notes are expected, the original and the one made from the mail, and every field
        ' must come back unchanged.
        Assert.True(Receive(2))
        With Notes()(1).TagItems
            Assert.Equal("送って戻る", .ThemaText)
            Assert.Equal(note.TagItems.PlanText, .PlanText)
            Assert.Equal({"実行", "確認", "改善"}, {.DoText, .CheckText, .ActText})
            Assert.Equal(4, .PriorityValue)
            Assert.Equal(Today.AddDays(-2), .StartDate)
            Assert.Equal(Today.AddDays(5), .GoalDate)
        End With
    End Sub

    <Fact>
    Public Sub TheReceiveTestLogsInWithUserPassApopAndSslAndRefusesAWrongPassword()
        FreshStart()
        Main.SetConfigProperty()
        With Forms.FormConfig
            .tbPop3Account.Text = "pdca"
            ' The certificate names localhost; Mono does not match its IP address entry.
            For Each c In {({"1110", "pdcapass", "False", "False"}), ({"1110", "pdcapass", "True", "False"}),
                           ({"1995", "pdcapass", "False", "True"}), ({"1110", "wrong", "False", "False"}),
                           ({"1110", "wrong", "True", "False"}), ({"", "pdcapass", "False", "False"})}
                .tbPop3Server.Text = "localhost"
                .cbPop3Port.Text = c(0)
                .tbPop3Passwd.Text = c(1)
                .cbPop3UseAPOP.Checked = CBool(c(2))
                .cbPop3UseSSL.Checked = CBool(c(3))
                Settle()
                Push(.btnReceiveTest)
            Next
        End With
        ' The success text is checked for the first three rows only; the failure messages may
        ' carry details, so only their start is checked.
        Assert.Equal(Enumerable.Repeat("サーバへの接続に成功しました。", 3), Messages.Take(3))
        Assert.All(Messages.Skip(3), Sub(m) Assert.StartsWith("サーバへの接続に失敗しました。", m))
        Assert.Equal(6, Messages.Count)
    End Sub

    <Fact>
    Public Sub AFailedReceiveIsReportedAndCanSwitchReceivingOff()
        FreshStart()
        UseLocalMailServers()
        UsePop3(passwd:="wrong")
        ' The queued Yes answers the question asked after the failed receive; the test expects
        ' receiving to be switched off afterwards.
        Answers.Enqueue(DialogResult.Yes)
        ' The result is ignored: the list is expected to be empty already, and what matters is the
        ' error message.
        Receive(0)
        Assert.True(WaitFor(Function() Messages.Any(Function(m) m.StartsWith("メールの受信中にエラーが発生しました。"))))
        Assert.False(Main.tmrMailReceive.Enabled)
    End Sub
End Class
