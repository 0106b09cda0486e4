Imports System.IO
Imports System.Net
''' <summary>Settings, start with Windows, PDCA map and update check (jobs 17, 18, 26, 28-31, 36).</summary>
Public Class SettingsTests
    ''' <summary>The PDCA map stand-in (stubs/pdcamap) on this port, with user "user", password "secret".</summary>
    Private Shared Function StartPdcaMap(ByVal port As Integer, ByVal latestVersion As String) As Process
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "pdcamap.exe")
        ' The server gets its port, login user, password and the version it reports as the latest;
        ' its output is captured as UTF-8 so the Japanese title it prints can be compared.
        Dim server As Process = Process.Start(New ProcessStartInfo("mono", exe & " " & port & " user secret " & latestVersion) With {
                                              .UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = System.Text.Encoding.UTF8})
        ' The wait ends once a TCP connection to the port succeeds, or after 20 seconds; the
        ' result is not checked, so a server that never starts shows up as later failures.
        WaitFor(Function()
                    Try
                        Using New Sockets.TcpClient("127.0.0.1", port)
                        End Using
                        Return True
                    Catch ex As Sockets.SocketException
                        Return False
                    End Try
                End Function)
        Return server
    End Function

    ''' <summary>Stops the stand-in and gives what it printed.</summary>
    Private Shared Function StopPdcaMap(ByVal server As Process) As String
        ' The process is killed only if it is still running; its output can then be read to the
        ' end because the stream closes when the process exits.
        If Not server.HasExited Then server.Kill()
        Return server.StandardOutput.ReadToEnd()
    End Function

    <Fact>
    Public Sub AppliedSettingsReachNewNotesAndSurviveARestartAndCancelDiscards()
        FreshStart()
        ' Loads the current settings into the settings window, which is never shown; Push works on
        ' it anyway.
        Main.SetConfigProperty()
        With Forms.FormConfig
            .nudGoalSet.Value = 10
            .cbHeadShow.Checked = False
            .tbHelpUrl.Text = "http://help.example/"
            .tbSmtpServer.Text = "smtp.example"
            .tbPop3Server.Text = "pop.example"
            .cbAlertMailDay.Text = "3"
            .lblBackColor.BackColor = Color.Red
            .nudWidth.Value = 400
            Push(.btnOK)
        End With
        Dim note As FormTag = NewNote()
        Assert.Equal(Color.Red.ToArgb(), note.BackColor.ToArgb())
        Assert.Equal(400, note.Width)
        Assert.False(note.lblTHead.Visible)
        Assert.Equal(Today.AddDays(10), note.TagItems.GoalDate)

        Forms.FormConfig.nudGoalSet.Value = 20
        ' Cancel must drop the 20, so the value applied earlier by OK stays at 10.
        Push(Forms.FormConfig.btnCancel)
        Assert.Equal(10.0, Main.GoalSetDay)

        ' ReadBack and a fresh load of the settings window check that OK also saved the settings
        ' to the file; nudGoalSet holds a Decimal, hence 10D.
        ReadBack()
        Main.SetConfigProperty()
        With Forms.FormConfig
            Assert.Equal(10D, .nudGoalSet.Value)
            Assert.False(.cbHeadShow.Checked)
            Assert.Equal({"http://help.example/", "smtp.example", "pop.example", "3"},
                         {.tbHelpUrl.Text, .tbSmtpServer.Text, .tbPop3Server.Text, .cbAlertMailDay.Text})
            Assert.Equal(Color.Red.ToArgb(), .lblBackColor.BackColor.ToArgb())
        End With
    End Sub

    <Fact>
    Public Sub ABackgroundImageShowsOnTheNotesUntilItIsSwitchedOff()
        FreshStart()
        Dim note As FormTag = NewNote()
        Dim image As String = Path.Combine(Path.GetTempPath(), "pdcapost-back.png")
        ' A small PNG is written to the temp folder to serve as the background.
        Using b As New Bitmap(40, 30)
            b.Save(image, Imaging.ImageFormat.Png)
        End Using
        Main.SetConfigProperty()
        With Forms.FormConfig
            .cbBackground.Checked = True
            ' Layout index 0 should give tiled images, and the note should show the very image
            ' object that the main window holds.
            .cbBackgroundLayout.SelectedIndex = 0
            .tbFileName.Text = image
            Push(.btnApply)
        End With
        Assert.Same(Main.BackImage, note.tpTag.BackgroundImage)
        Assert.Equal(ImageLayout.Tile, note.tpTag.BackgroundImageLayout)
        Main.SetConfigProperty()
        ' Reopening the settings should show the image in the preview box.
        Assert.NotNull(Forms.FormConfig.pbBackground.BackgroundImage)

        Forms.FormConfig.cbBackground.Checked = False
        Push(Forms.FormConfig.btnApply)
        ' Switching the option off clears both the note's image and the main window's copy.
        Assert.Null(note.tpTag.BackgroundImage)
        Assert.Null(Main.BackImage)
    End Sub

    <Fact>
    Public Sub StartWithWindowsWritesAndRemovesTheShortcut()
        FreshStart()
        Main.SetConfigProperty()
        Forms.FormConfig.cbStartUp.Checked = True
        Push(Forms.FormConfig.btnApply)
        Assert.True(File.Exists(Main.GetLnkPath()))
        ' Reading the first byte makes an empty shortcut file fail the check.
        Assert.Equal(&H4C, File.ReadAllBytes(Main.GetLnkPath())(0))
        Main.SetConfigProperty()
        ' On reopening, the checkbox reflects that the shortcut now exists.
        Assert.True(Forms.FormConfig.cbStartUp.Checked)

        Forms.FormConfig.cbStartUp.Checked = False
        Push(Forms.FormConfig.btnApply)
        Assert.False(File.Exists(Main.GetLnkPath()))
    End Sub

    <Fact>
    Public Sub ANotePostedToThePdcaMapArrivesAndAWrongPasswordIsRefused()
        ' Each server test uses its own port, so servers left from another test cannot answer.
        Dim server As Process = StartPdcaMap(8091, "1.0.0")
        Try
            FreshStart()
            Dim note As FormTag = NewNote()
            note.TagItems.ThemaText = "地図へ"
            note.TagItems.PlanText = "計画"
            Main.PostUrl = "http://127.0.0.1:8091/map/"
            Main.LoginId = "user"
            Main.LoginPasswd = "secret"
            ' Yes answers the program's confirmation before it posts.
            Answers.Enqueue(DialogResult.Yes)
            Click(note.lblPostIcon)
            Assert.Equal("付箋紙データの送信が完了しました。", Messages.Last())
            Assert.NotEqual(Date.MinValue, note.TagItems.PostDate)
            ' The list's post column should show the new post date, formatted by GetDateStr.
            Assert.Equal(Main.GetDateStr(note.TagItems.PostDate), Main.dgControl(FormMain.POST_COL_NO, 0).Value)

            Main.SetConfigProperty()
            ' The settings window's test button tries the login: with the right password it
            ' reports that sending works, and with a wrong one it reports a bad user ID or
            ' password.
            Push(Forms.FormConfig.btnPostTest)
            Assert.Equal("付箋紙データの送信が可能です。", Messages.Last())
            Forms.FormConfig.tbLoginPasswd.Text = "wrong"
            Push(Forms.FormConfig.btnPostTest)
            Assert.StartsWith("ログインユーザＩＤまたはユーザパスワードが違います。", Messages.Last())
        Finally
            ' The server is stopped in Finally even when a check fails; its printed fields show
            ' that the title and plan arrived.
            Dim printed As String = StopPdcaMap(server)
            Assert.Contains("summary: 地図へ" & vbLf, printed)
            Assert.Contains("pdcatext1: 計画" & vbLf, printed)
        End Try
    End Sub

    <Theory>
    <InlineData(8092, "1.0.1", "最新のバージョン : 1.0.1")>
    <InlineData(8093, "1.0.0.9", "ソフトウエアの更新はありません。")>
    <InlineData(8095, "0.9.5", "ソフトウエアの更新はありません。")>
    <InlineData(8094, "1.x", "バージョン情報の確認に失敗しました。")>
    Public Sub TheUpdateCheckComparesTheLatestVersion(ByVal port As Integer, ByVal latest As String, ByVal message As String)
        ' Each case has its own port; "1.x" cannot be read as a version and should give the
        ' failure message.
        Dim server As Process = StartPdcaMap(port, latest)
        ' The default proxy is shared by the whole process, so it is saved here and restored in
        ' Finally.
        Dim proxy As IWebProxy = WebRequest.DefaultWebProxy
        Try
            FreshStart()
            ' As the program runs with http_proxy pointing at the stand-in.
            WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & port)
            ' Answers are used in the order the boxes appear, and any left unused are cleared by
            ' the next Restart.
            Answers.Enqueue(DialogResult.OK)
            Answers.Enqueue(DialogResult.No)
            Main.msmiUpdateCheck.PerformClick()
            Assert.Contains(message, Messages.Last())
        Finally
            WebRequest.DefaultWebProxy = proxy
            StopPdcaMap(server)
        End Try
    End Sub
End Class
