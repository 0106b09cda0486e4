' Handles the settings form's buttons. OK and Apply both run ConfigApplyProcess, which pushes the
' form's settings into FormMain, rebuilds the mail thread, stops alert mail, refreshes the object
' in each grid row, creates or removes the startup shortcut and finally saves XML. OK then hides
' the form, while Apply disables itself until a color pick enables it again. The color buttons
' share FormMain's cdColor dialog.
Partial Public Class FormConfig
    Inherits System.Windows.Forms.Form

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Call ConfigApplyProcess()
        ' フォームを隠して抜ける
        Call Hide()
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Call ConfigApplyProcess()
        ' Stays disabled until a later change, such as a color pick, turns it back on.
        btnApply.Enabled = False
    End Sub

    Private Sub ConfigApplyProcess()
        ' メンバー変数に保存する
        Call FormMain.SetConfigMember()

        ' メール受信スレッドを生成する
        Call FormMain.InitMailThread()
        ' アラートメール送信を停止する
        Call FormMain.StopAlertMail()

        ' グリッド内の予定マネージャーを更新する
        For i As Integer = 0 To FormMain.dgControl.Rows.Count - 1
            ' Value is typed Object, so these calls are late-bound and resolved at run time on
            ' whatever each row's tag column holds.
            FormMain.dgControl(FormMain.TAG_COL_NO, i).Value.SetConfigProperty()
            FormMain.dgControl(FormMain.TAG_COL_NO, i).Value.ShowFinalDays()
        Next

        ' スタートアップの設定
        If cbStartUp.Checked Then
            Call FormMain.MakeShortcut()
        Else
            Call FormMain.RemoveShortcut()
        End If

        ' Xml に出力
        Call FormMain.SaveXmlFile(FormMain.ESaveMode.RetryCancel)
    End Sub

    ''' <summary>
    ''' 処理をキャンセルする
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' フォームを隠す
        Call Hide()
    End Sub

    ''' <summary>
    ''' Posts using the textbox values as typed, even if they have not been applied yet.
    ''' </summary>
    Private Sub btnPostTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPostTest.Click
        ' テストをポストする
        Call FormMain.PostDateProcess(Nothing, tbPostUrl.Text, tbLoginId.Text, tbLoginPasswd.Text, False)
    End Sub

    Private Sub btnBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackColor.Click
        ' Seeds the dialog with the current label color so it opens on that color.
        FormMain.cdColor.Color = lblBackColor.BackColor
        ' ダイアログボックスを表示
        If FormMain.cdColor.ShowDialog() = DialogResult.OK Then
            lblBackColor.BackColor = FormMain.cdColor.Color
            Call FormMain.PostCustomColors()
            btnApply.Enabled = True
        End If
    End Sub

    Private Sub btnFontColorChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllFontColor.Click
        ' Assigning Nothing to a Color gives Color.Empty, so the dialog starts with no preset.
        FormMain.cdColor.Color = Nothing
        ' ダイアログボックスを表示
        If FormMain.cdColor.ShowDialog() = DialogResult.OK Then
            ' One chosen color goes to all three labels, whose BackColor serves as the font color
            ' preview.
            lblThemaFontColor.BackColor = FormMain.cdColor.Color
            lblPdcaFontColor.BackColor = FormMain.cdColor.Color
            lblHeadFontColor.BackColor = FormMain.cdColor.Color
            Call FormMain.PostCustomColors()
            btnApply.Enabled = True
        End If
    End Sub
End Class
