Imports System.IO

''' <summary>Start, password and data (jobs 1-4, 7, 8).</summary>
Public Class StartTests
    <Fact>
    Public Sub NewNoteOpensTitleEditorAndComesBackAfterRestart()
        FreshStart()
        ' A new note opens straight into title editing, and Enter commits the title.
        Dim note As FormTag = NewNote()
        Assert.True(note.IsEditing)
        note.tbItem.Text = "日本語のタイトル"
        Press(note.tbItem, Keys.Enter)
        Assert.False(note.IsEditing)
        With note.TagItems
            ' The two-line plan checks that CR LF survives saving and reading back.
            .PlanText = "計画" & vbCrLf & "二行目"
            .DoText = "実行"
            .CheckText = "確認"
            .ActText = "改善"
            .StartDate = #12/1/2026#
            .GoalDate = #12/24/2026#
        End With
        Main.PwkModifyFlag = True
        Assert.True(Main.SaveXmlFile())

        ' ReadBack reads the file written above, and Messages must be empty, so reading it raised
        ' no message box.
        ReadBack()
        Assert.Empty(Messages)
        Assert.Equal(1, Main.TagCount)
        With Notes()(0).TagItems
            Assert.Equal("日本語のタイトル", .ThemaText)
            Assert.Equal("計画" & vbCrLf & "二行目", .PlanText)
            Assert.Equal({"実行", "確認", "改善"}, {.DoText, .CheckText, .ActText})
            Assert.Equal(#12/1/2026#, .StartDate)
            Assert.Equal(#12/24/2026#, .GoalDate)
        End With
        Assert.Equal("日本語のタイトル", Main.dgControl(FormMain.THEMA_COL_NO, 0).Value)
        ' With all four steps filled in, the stage column shows the Act stage.
        Assert.Equal("Ａｃｔｉｏｎ", Main.dgControl(FormMain.STAGE_COL_NO, 0).Value)
    End Sub

    <Fact>
    Public Sub AWriteThatCannotOpenItsFileReportsWhyAndLaterSavesStillWrite()
        FreshStart()
        ' The writer targets a folder that does not exist, so writing must throw
        ' DirectoryNotFoundException; a normal save afterwards must still succeed and create the
        ' data file.
        Dim writer As New CTagWriter(Path.Combine(Main.GetPwkDirPath(), "missing", "pdcapost.pwk"))
        Assert.Throws(Of DirectoryNotFoundException)(Function() writer.WriteXMLInfo())
        Main.PwkModifyFlag = True
        Assert.True(Main.SaveXmlFile())
        Assert.True(File.Exists(Main.GetPwkFilename()))
    End Sub

    <Fact>
    Public Sub FirstRunPasswordIsAcceptedOnTheNextStartAndAWrongOneIsNot()
        FreshStart()
        ' This runs the first-start password setup, which writes the password file.
        StartSettingPassword("abcd1234")
        Assert.True(File.Exists(Main.GetPwdFilePath()))

        ' Restart keeps the files, so the next load asks for the password that was set.
        Restart()
        WhenShown(Forms.FormPasswd, Sub()
                                                     Forms.FormPasswd.tbConfirmInput.Text = "wrong"
                                                     Forms.FormPasswd.btnOK.PerformClick()
                                                     ' After the wrong password, the dialog stays open
                                                     ' for another try.
                                                     Assert.True(Forms.FormPasswd.Visible)
                                                     Forms.FormPasswd.tbConfirmInput.Text = "abcd1234"
                                                     Forms.FormPasswd.btnOK.PerformClick()
                                                 End Sub)
        Main.Show()
        Assert.True(WaitFor(Function() Main.XmlEnabled))
        Assert.Contains("パスワードの認証に失敗しました。もう一度正しいパスワードを入力してください。", Messages)
        ' The accepted password is held in its MD5 form.
        Assert.Equal(Main.Md5EncryptString("abcd1234"), Main.SetPasswd)
    End Sub

    <Fact>
    Public Sub WithoutThePasswordWindowTheMainWindowTakesInputOnceTheSplashHasGone()
        FreshStart()
        ' With no password window and the splash shown, the settings are saved so that the restart
        ' below reads them.
        Main.ConfirmFlag = False
        Main.SplashFlag = True
        Main.PasswdModifyFlag = True
        Assert.True(Main.SaveXmlFile())

        ' Started as the program starts it, in Application.Run, which joins the main window to the
        ' application context; the window takes input once Mono's window under it is enabled.
        Restart()
        Dim run As New ApplicationContext(Main)
        Dim takesInput As Boolean = False
        ' The wait is capped at 20 seconds; if the cap is reached, the check reads the window's
        ' state as it is then.
        Dim limit As Date = Now.AddSeconds(20)
        Dim check As New Timer With {.Interval = 100}
        AddHandler check.Tick, Sub()
                                   ' Each tick returns early until the data is enabled, the main
                                   ' window is enabled and the splash is gone, or until the limit
                                   ' has passed.
                                   If Not (Main.XmlEnabled AndAlso Main.Enabled AndAlso Not Forms.FormSplash.Visible) AndAlso Now < limit Then Exit Sub
                                   ' The timer is disposed first, so the check runs only once.
                                   check.Dispose()
                                   Dim xplatUI As Type = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUI")
                                   ' The internal XplatUI.IsEnabled method is read through
                                   ' reflection, so the native window's state is checked, not just
                                   ' the form's Enabled property.
                                   takesInput = CBool(xplatUI.GetMethod("IsEnabled", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, {Main.Handle}))
                                   ' ExitThread ends Application.Run, so the test continues to its
                                   ' assertion.
                                   run.ExitThread()
                               End Sub
        check.Start()
        Application.Run(run)
        Assert.True(takesInput)
    End Sub

    <Fact>
    Public Sub AStepOpensOnlyAfterTheStepBeforeItHasText()
        FreshStart()
        Dim note As FormTag = NewNote()
        ' Escape leaves the title empty, so the note stays in the title stage.
        Press(note.tbItem, Keys.Escape)
        Assert.Equal(FormTag.ENowStage.ThemaStage, note.GetNowStageNo())
        ' Clicking Do while the plan is empty opens no editor and adds the message that Plan is
        ' not filled in.
        Click(note.lblDo)
        Click(note.lblCover)
        Assert.False(note.IsEditing)
        Assert.Contains("Ｐｌａｎが未記入です。", Messages)

        note.TagItems.PlanText = "計画"
        Assert.Equal(FormTag.ENowStage.PlanStage, note.GetNowStageNo())
        Click(note.lblDo)
        Click(note.lblCover)
        Assert.True(note.IsEditing)
        note.TagItems.DoText = "実行"
        note.TagItems.CheckText = "確認"
        ' The stage follows the last step that has text: with Do and Check filled in, it is the
        ' Check stage.
        Assert.Equal(FormTag.ENowStage.CheckStage, note.GetNowStageNo())
        note.TagItems.ActText = "改善"
        Assert.Equal(FormTag.ENowStage.ActStage, note.GetNowStageNo())
    End Sub

    <Theory>
    <InlineData(3, "目標日まであと3日")>
    <InlineData(0, "本日が目標日です")>
    <InlineData(-2, "目標日を2日過ぎています")>
    Public Sub FinalDaysCountToTheGoalDay(ByVal days As Integer, ByVal footer As String)
        FreshStart()
        Dim note As FormTag = NewNote()
        ' The goal is set at 15:00 on the target day, and the day count ignores the time: 3, 0 and
        ' -2 days give the three footer texts.
        note.TagItems.GoalDate = Today.AddDays(days).AddHours(15)
        Assert.Equal(days, note.GetFinalDays())
        note.ShowFinalDays()
        Assert.Equal(footer, note.lblFinalDays.Text)
    End Sub
End Class
