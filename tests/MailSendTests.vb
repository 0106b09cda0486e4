''' <summary>Sending mail: alert mails, the settings' send test, a note sent by mail (jobs 25, 32, 33).</summary>
Public Class MailSendTests
    ''' <summary>
    ''' The note's goal is tomorrow and AlertMailDay is "1", so it falls inside the alert window and
    ''' the mail says one day remains.
    ''' </summary>
    Private Shared Function NoteDueTomorrow() As FormTag
        FreshStart()
        Dim note As FormTag = NewNote()
        note.tbItem.Text = "期限の付箋"
        Press(note.tbItem, Keys.Enter)
        note.TagItems.GoalDate = Today.AddDays(1)
        Main.AlertMailEnabled = True
        Main.AlertMailDay = "1"
        Return note
    End Function

    Private Shared Sub AlertTick()
        ' The alert window is closed as soon as it shows, so it does not hold up the test.
        WhenShown(Forms.FormAlert, Sub() Forms.FormAlert.Close())
        Main.tmrAlertMail.Interval = 10
        Main.tmrAlertMail.Enabled = True
    End Sub

    <Fact>
    Public Sub AnAlertMailGoesOutOncePerNoteAndMarksIt()
        Dim note As FormTag = NoteDueTomorrow()
        UseLocalMailServers()
        AlertTick()
        Assert.True(WaitFor(Function() note.TagItems.AlertMailFlag))
        Dim mail As MimeKit.MimeMessage = MailsInBox().Single()
        Assert.Equal(Main.TitleFormatNotice & "<期限お知らせメール> 期限の付箋", mail.Subject)
        Assert.Contains("は目標日まであと1日です。", mail.TextBody)
        ' The note's row in the main grid must show it as sent.
        Assert.Equal(FormMain.TAG_POST_YES, Main.dgControl(FormMain.SEND_COL_NO, 0).Value)
        Assert.Equal(1, Forms.FormAlert.dgControl.RowCount)

        AlertTick()
        ' WaitFor on False just waits 2 seconds, long enough for a second tick; the single mail
        ' shows that the flag stops a second send.
        WaitFor(Function() False, 2)
        Assert.Single(MailsInBox())
    End Sub

    <Fact>
    Public Sub AFailedAlertMailIsReportedAndLeavesTheNoteUnmarkedAndTheOfferedSettingsRestartTheAlerts()
        Dim note As FormTag = NoteDueTomorrow()
        ' Nothing listens on 2999, so the send fails; the alert window is turned off so that only
        ' the mail path runs.
        UseLocalMailServers(smtpPort:="2999")
        Main.AlertWindowEnabled = False
        Main.SetConfigProperty()
        Dim applied As Boolean = False
        ' Yes answers the error question, which is expected to open the settings; the handler
        ' fixes the port to 2525 and confirms with OK.
        Answers.Enqueue(DialogResult.Yes)
        WhenShown(Forms.FormConfig, Sub()
                                        Forms.FormConfig.cbSmtpPort.Text = "2525"
                                        Push(Forms.FormConfig.btnOK)
                                        applied = True
                                    End Sub)
        AlertTick()
        Assert.True(WaitFor(Function() Messages.Any(Function(m) m.StartsWith("通知メールの送信中にエラーが発生しました。"))))
        ' The flag stays unset on failure, so a later tick tries again.
        Assert.False(note.TagItems.AlertMailFlag)

        ' After the port is put right, the alerts and the tray menu run again.
        Assert.True(WaitFor(Function() applied AndAlso Main.cmMenu.Enabled AndAlso Main.tmrAlertMail.Enabled))
        AlertTick()
        ' After the fix, a tick sends exactly one mail and sets the flag.
        Assert.True(WaitFor(Function() note.TagItems.AlertMailFlag))
        Assert.Single(MailsInBox())
    End Sub

    <Fact>
    Public Sub TheSettingsSendTestReportsSuccessAndFailure()
        FreshStart()
        UseLocalMailServers()
        Main.SetConfigProperty()
        Push(Forms.FormConfig.btnSendTest)
        Assert.StartsWith("テストメールを pdca@localhost へ送信しました。", Messages.Single())
        Assert.Equal(Main.TitleFormatNotice & "＜テストメール＞", MailsInBox().Single().Subject)

        Forms.FormConfig.cbSmtpPort.Text = "2999"
        Settle()
        Push(Forms.FormConfig.btnSendTest)
        Assert.StartsWith("メールの送信に失敗しました。" & vbCrLf, Messages.Last())
        ' The failure message has a detail after the CRLF, so it must be longer than the heading
        ' plus the two line-end characters.
        Assert.True(Messages.Last().Length > "メールの送信に失敗しました。".Length + 2)

        ' An empty port is the default port (25, where nothing listens here), also once applied.
        Forms.FormConfig.cbSmtpPort.Text = ""
        Push(Forms.FormConfig.btnSendTest)
        ' Messages(2) is the third message, the one from the empty port.
        Assert.StartsWith("メールの送信に失敗しました。" & vbCrLf, Messages(2))
        Push(Forms.FormConfig.btnOK)
        ' The empty port is kept as "" when applied, not replaced with a number.
        Assert.Equal("", Main.SmtpPort)
    End Sub

    <Fact>
    Public Sub ANoteSentByMailArrivesWithTheSubjectPrefixAndItsText()
        Dim note As FormTag = NoteDueTomorrow()
        note.TagItems.PlanText = "計画の本文"
        UseLocalMailServers()
        ' The history holds one older address, so the dialog lists two and is expected to check
        ' the first. After sending, the history has the address used first, then the older one.
        Main.MailToHistory = "old@localhost"
        WhenShown(Forms.DlgMailToSelect, Sub()
                                             Assert.Equal(2, Forms.DlgMailToSelect.lvList.Items.Count)
                                             Assert.True(Forms.DlgMailToSelect.lvList.Items(0).Checked)
                                             Forms.DlgMailToSelect.OK_Button.PerformClick()
                                         End Sub)
        Click(note.lblMailIcon)
        Dim mail As MimeKit.MimeMessage = MailsInBox().Single()
        Assert.Equal(Main.TitleFormatText & "期限の付箋", mail.Subject)
        ' CRLF is first made LF and then LF is made CRLF, so the mail body compares equal to
        ' GetMailText whatever line ends it has.
        Assert.Equal(note.GetMailText(), mail.TextBody.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf))
        Assert.Equal("pdca@localhost,old@localhost", Main.MailToHistory)
    End Sub

    <Fact>
    Public Sub TheRecipientDialogChecksTheListedAddressesNamedInTheText()
        FreshStart()
        Forms.DlgMailToSelect.tbList.Text = "a@localhost, b@localhost"
        WhenShown(Forms.DlgMailToSelect, Sub() Forms.DlgMailToSelect.Cancel_Button.PerformClick())
        ' Cancel makes Execute return ""; before that, the list was checked from tbList, so the
        ' two addresses named there are checked and the third is not.
        Assert.Equal("", Forms.DlgMailToSelect.Execute(New ArrayList From {"a@localhost", "b@localhost", "c@localhost"}))
        Assert.Equal({True, True, False}, Forms.DlgMailToSelect.lvList.Items.Cast(Of ListViewItem)().Select(Function(i) i.Checked))
    End Sub

    <Fact>
    Public Sub BackgroundSendIsRefusedWithNothingToSendOrWhileSending()
        FreshStart()
        UseLocalMailServers()
        Dim sender As New CMailSendThread With {.hostname = "127.0.0.1", .tcpport = 2525}
        ' An empty list is refused; a second call with the first send still running is refused;
        ' the first send still delivers exactly one mail.
        Assert.False(sender.BackgroundSend(New ArrayList, Main.Handle))
        Dim mails As New ArrayList From {New Net.Mail.MailMessage("a@localhost", "b@localhost", "s", "b")}
        Assert.True(sender.BackgroundSend(mails, Main.Handle))
        Assert.False(sender.BackgroundSend(mails, Main.Handle))
        Assert.True(WaitFor(Function() MailsInBox().Count = 1))
    End Sub
End Class
