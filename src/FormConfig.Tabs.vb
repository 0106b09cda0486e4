' Event handlers and helpers for the settings dialog's tabs: font and color pickers,
' deadline-notice mail settings with send and POP3 connection tests, the background image preview,
' help links, and tracking of unsaved edits. Many handlers return early unless the sender has
' focus and then enable btnApply, so user edits mark the form as changed but values that code
' writes into the controls do not. Labels store the chosen fonts and colors: their Text holds
' name, rounded size and style string, their BackColor holds a color, and the dialogs are seeded
' from them again. The background preview is rebuilt from the path in tbFileName on each relevant
' change.
Imports System.IO
Imports System.IO.File

Partial Public Class FormConfig
    Inherits System.Windows.Forms.Form

#Region " フォント設定 "

    Private Sub btnFontAttrChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllFontAttr.Click
        ' フォント設定
        fdFont.Font = Nothing
        With fdFont
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' ＯＫが押された場合
                lblThemaFontName.Text = .Font.Name
                ' Int floors, so adding 0.5 first rounds to the nearest whole point: 10.5 pt gives
                ' 11 and 9.25 pt gives 9; the label only ever holds a whole number.
                lblThemaFontSize.Text = Int(((.Font.SizeInPoints + 0.5))).ToString
                ' The style is stored as text through FormMain.GetFontStyleStr, and
                ' btnThemaFontAttr_Click turns it back with GetFontStyleNo, so the two conversions
                ' must stay consistent.
                lblThemaFontStyle.Text = FormMain.GetFontStyleStr(.Font.Style)
                lblPdcaFontName.Text = .Font.Name
                lblPdcaFontSize.Text = Int(((.Font.SizeInPoints + 0.5))).ToString
                lblPdcaFontStyle.Text = FormMain.GetFontStyleStr(.Font.Style)
                btnApply.Enabled = True
            End If
        End With
    End Sub
    ''' <summary>
    ''' The Tag of each sender picks the color swatch label: 0 for theme, 1 for PDCA, 2 for head; a
    ''' Tag outside these leaves the shared dialog's color and every swatch unchanged.
    ''' </summary>
    Private Sub btnThemaFontColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPdcaFontColor.Click, btnThemaFontColor.Click, btnHeadFontColor.Click
        ' ＰＤＣＡ色設定
        Select Case sender.Tag
            Case CByte(0)
                ' The dialog is seeded from the swatch's BackColor, which is where the chosen
                ' color is kept, so cancelling leaves both dialog result and swatch as they were.
                FormMain.cdColor.Color = lblThemaFontColor.BackColor
            Case CByte(1)
                FormMain.cdColor.Color = lblPdcaFontColor.BackColor
            Case CByte(2)
                FormMain.cdColor.Color = lblHeadFontColor.BackColor
        End Select
        With FormMain.cdColor
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                Select Case sender.Tag
                    Case CByte(0)
                        lblThemaFontColor.BackColor = FormMain.cdColor.Color
                    Case CByte(1)
                        lblPdcaFontColor.BackColor = FormMain.cdColor.Color
                    Case CByte(2)
                        lblHeadFontColor.BackColor = FormMain.cdColor.Color
                End Select
                ' Called only after a color is accepted, not after a cancel.
                FormMain.PostCustomColors()
                btnApply.Enabled = True
            End If
        End With
    End Sub
    ''' <summary>
    ''' Rebuilds the current font from the label texts so the dialog opens on it; Single.Parse needs
    ''' the size label to hold a number, which the handlers in this region always write as a rounded
    ''' integer.
    ''' </summary>
    Private Sub btnThemaFontAttr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPdcaFontAttr.Click, btnThemaFontAttr.Click
        ' フォント設定
        Select Case sender.Tag
            Case CByte(0)
                ' A size stored as 11 after rounding comes back as 11.0, so a fractional size such
                ' as 10.5 does not survive a round trip through the labels.
                fdFont.Font = New Drawing.Font(lblThemaFontName.Text, _
                                               Single.Parse(lblThemaFontSize.Text), _
                                               FormMain.GetFontStyleNo(lblThemaFontStyle.Text))
            Case CByte(1)
                fdFont.Font = New Drawing.Font(lblPdcaFontName.Text, _
                                               Single.Parse(lblPdcaFontSize.Text), _
                                               FormMain.GetFontStyleNo(lblPdcaFontStyle.Text))
        End Select
        With fdFont
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                Select Case sender.Tag
                    Case CByte(0)
                        lblThemaFontName.Text = .Font.Name
                        lblThemaFontSize.Text = Int(((.Font.SizeInPoints + 0.5))).ToString
                        lblThemaFontStyle.Text = FormMain.GetFontStyleStr(.Font.Style)
                    Case CByte(1)
                        lblPdcaFontName.Text = .Font.Name
                        lblPdcaFontSize.Text = Int(((.Font.SizeInPoints + 0.5))).ToString
                        lblPdcaFontStyle.Text = FormMain.GetFontStyleStr(.Font.Style)
                End Select
                btnApply.Enabled = True
            End If
        End With
    End Sub

#End Region

#Region " 期限お知らせメール機能 "

    Private Sub btnSendTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendTest.Click
        ' テストメール送信

        Dim mailsubject As String
        Dim mailbody As String

        ' テキストボックスに入力されている値の前後にある余計なスペースを除去する
        tbMailAddressTo.Text = tbMailAddressTo.Text.Trim
        tbMailAddressFrom.Text = tbMailAddressFrom.Text.Trim

        ' When the title format option is on, the subject starts with FormMain.TitleFormatNotice,
        ' the stored setting, not the text in tbTitleFormatNotice that may not be applied yet.
        mailsubject = ""
        If cbTitleFormatCheck.Checked = True Then
            mailsubject = FormMain.TitleFormatNotice
        End If
        mailsubject = mailsubject & "＜テストメール＞"
        mailbody = "本メールは、ＰＤＣＡデスクトップ付箋プログラムから送信されました。" & vbCrLf & _
                   "このメールが受信できていれば、メール送信テストは成功です。" & vbCrLf & _
                   "以後のメール送信が可能です。"
        Dim preCursor As System.Windows.Forms.Cursor
        Dim mailSendThread As CMailSendThread
        preCursor = Cursor.Current
        mailSendThread = New CMailSendThread
        ' Server and addresses are trimmed, but account and password are passed exactly as typed.
        mailSendThread.hostname = tbSmtpServer.Text.Trim
        ' An empty port gives 0, which the mail library takes as the default SMTP port.
        Integer.TryParse(cbSmtpPort.Text, mailSendThread.tcpport)
        mailSendThread.useSSL = cbSmtpUseSSL.Checked
        mailSendThread.username = tbMailAccount.Text
        mailSendThread.password = tbMailPasswd.Text
        Try
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' MailSend reports success as a Boolean; on False the reason is read from ErrorMessage
            ' for the second message box.
            If mailSendThread.MailSend(mailsubject, mailbody, tbMailAddressFrom.Text, tbMailAddressTo.Text) Then
                MessageBox.Show("テストメールを " & tbMailAddressTo.Text & " へ送信しました。" & vbCrLf & _
                                "テストメールの受信ができていれば、以後メールの送信が可能です。" & vbCrLf & _
                                "テストメールの受信ができない場合は、送信先メールアドレスを見直してください。", _
                                Application.ProductName, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
            Else
                MessageBox.Show("メールの送信に失敗しました。" & vbCrLf & _
                                mailSendThread.ErrorMessage)
            End If
        Finally
            ' Runs on success, failure or an exception from MailSend, so the wait cursor never
            ' stays on.
            Cursor.Current = preCursor
        End Try
    End Sub
    ''' <summary>
    ''' When the check fails, this handler unchecks the box itself; that change raises this same
    ''' event again while the box still has focus, and the static automodify flag tells that second
    ''' call not to enable Apply, then clears itself for the next real click.
    ''' </summary>
    Private Sub cbAlertMailCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbAlertMailCheck.CheckedChanged
        ' 期限お知らせメール設定の切り替え

        If Not sender.Focused Then Exit Sub

        Static automodify As Boolean = False

        If cbAlertMailCheck.Checked = True Then

            ' Turning the option on is refused unless server, port and both addresses are filled
            ' in; turning it off needs no check.
            If CheckAlertMail() = False Then
                automodify = True
                cbAlertMailCheck.Checked = False
                MessageBox.Show("メール送信設定が完了していない可能性があります。期限お知らせメールの機能は、メール送信設定後、ご利用可能となります。", _
                                Application.ProductName, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
            Else
                btnApply.Enabled = True
            End If

        Else
            If automodify = False Then btnApply.Enabled = True
            automodify = False
        End If
    End Sub
    ''' <summary>
    ''' Trims the four required fields in place as a side effect, then returns False on the first
    ''' one that is empty; account and password are not required here.
    ''' </summary>
    Public Function CheckAlertMail() As Boolean
        ' 期限お知らせメール設定チェック

        '*********************************************************************************************
        ' 機能     : 期限お知らせメール設定を読み込んで確認します。
        '
        ' 返り     : 期限お知らせメール設定が正しくない場合は、FALSE を返します。
        '*********************************************************************************************

        ' テキストボックスに入力されている値の前後にある余計なスペースを除去する
        tbSmtpServer.Text = tbSmtpServer.Text.Trim
        ' Writing trimmed text back raises the TextChanged handlers, but they do nothing unless
        ' the box has focus.
        cbSmtpPort.Text = cbSmtpPort.Text.Trim
        tbMailAddressFrom.Text = tbMailAddressFrom.Text.Trim
        tbMailAddressTo.Text = tbMailAddressTo.Text.Trim

        ' ＳＭＴＰサーバ
        If tbSmtpServer.Text = "" Then
            Return False
        End If

        ' ポート番号
        If cbSmtpPort.Text = "" Then
            Return False
        End If

        ' Ｅメールアドレス(送信元）
        If tbMailAddressFrom.Text = "" Then
            Return False
        End If

        ' Ｅメールアドレス(送信先）
        If tbMailAddressTo.Text = "" Then
            Return False
        End If

        Return True
    End Function
    Private Sub FormConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The tooltip text comes from ADDRESS_TOOL_TIP and is attached once when the form loads.
        ttMsgHint.SetToolTip(Me.tbMailAddressTo, ADDRESS_TOOL_TIP)
    End Sub
    ''' <summary>
    ''' Shared by both port boxes; a key that IsValidKey rejects is marked handled so the character
    ''' is never inserted.
    ''' </summary>
    Private Sub cbNum_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbSmtpPort.KeyPress, cbPop3Port.KeyPress
        Dim bValid As Boolean = IsValidKey(e.KeyChar)
        If bValid = False Then
            e.Handled = True
        End If
    End Sub
    Public Function IsValidKey(ByVal keyChar As Char) As Boolean

        ' 数字またはバックスペースかチェックする
        If (keyChar >= "0" And keyChar <= "9") Or keyChar = ChrW(8) Then
            Return True
        End If

        Return False
    End Function
    ''' <summary>
    ''' Each tab change rechecks the mail settings; unchecking here happens while the tab control
    ''' has focus, so the checkbox handler exits early and Apply is not enabled by it.
    ''' </summary>
    Private Sub tcConfig_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tcConfig.SelectedIndexChanged

        ' 期限お知らせメール設定チェック
        If CheckAlertMail() = False Then
            cbAlertMailCheck.Checked = False
        End If
    End Sub

#End Region


#Region " ラベルカバー処理 "

    Private Sub lblItem_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
     Handles lblGoal1.MouseDown, lblGoal2.MouseDown, _
             lblLoginPasswd.MouseDown, lblLoginId.MouseDown, lblWebUrl.MouseDown, _
             lblMailAddressFrom.MouseDown, lblMailPasswd.MouseDown, lblMailAccount.MouseDown, _
             lblSmtpPort.MouseDown, lblSmtpServer.MouseDown, lblMailAddressTo.MouseDown, _
             lblPdcaHeadFontName.MouseDown, lblHHeadFontColor.MouseDown, lblPdcaHeadFontStyle.MouseDown, _
             lblPdcaHeadFontColor.MouseDown, lblPdcaHeadFontSize.MouseDown, lblTHeadFontSytle.MouseDown, _
             lblTHeadFontSize.MouseDown, lblTHeadFontName.MouseDown, lblTHeadFontColor.MouseDown, _
             lblAlertMail1.MouseDown, lblAlertMail2.MouseDown, lblAlertTime2.MouseDown, lblAlertTime1.MouseDown, _
             lblHeight.MouseDown, lblWidth.MouseDown, lblBackgroundLayout.MouseDown, lblFileName.MouseDown, _
             lblHelpUrl.MouseDown, lblTitleFormat.MouseDown

        ' For one double-click interval, a copy of the clicked label is laid exactly over it; a
        ' second click in that time lands on lblCover instead of the original label.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Disabling before setting the interval restarts the countdown when a label is clicked
            ' again while the cover is still up.
            tmrCover.Enabled = False
            tmrCover.Interval = FormTag.GetDoubleClickTime
            tmrCover.Enabled = True
            lblCover.Visible = True

            ' The cover must share the parent of the clicked label, because Location is relative
            ' to that parent.
            Me.lblCover.Parent = sender.Parent
            Me.lblCover.ForeColor = sender.ForeColor
            Me.lblCover.BackColor = sender.BackColor
            Me.lblCover.Font = sender.Font
            Me.lblCover.Size = sender.Size
            Me.lblCover.Location = sender.Location
            Me.lblCover.Text = sender.Text

            ' Bringing it to the front puts the cover above the original label so it receives the
            ' next click.
            Me.lblCover.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' A click on the cover ends it early: the timer stops so tmrCover_Tick does not fire later for
    ''' this cover.
    ''' </summary>
    Private Sub lblCover_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblCover.MouseDown
        tmrCover.Enabled = False
        lblCover.SendToBack()
        lblCover.Visible = False
    End Sub
    ''' <summary>
    ''' Fires once after the double-click interval with no second click, hiding the cover and
    ''' stopping the timer so it does not repeat.
    ''' </summary>
    Private Sub tmrCover_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCover.Tick
        lblCover.Visible = False
        lblCover.SendToBack()
        tmrCover.Enabled = False
    End Sub

#End Region


#Region " フォームスナップ "

    Private Sub nudWidth_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nudWidth.KeyDown, nudHeight.KeyDown
        ' Every key on the width and height boxes is suppressed, so typed characters never reach
        ' them.
        e.SuppressKeyPress = True
    End Sub

#End Region


#Region " 背景画像 "

    Private Sub cbBackground_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbBackground.CheckedChanged
        If Not sender.Focused Then Exit Sub
        ' Switches the background controls and preview to match the checkbox before marking the
        ' form changed.
        SetBackgroundItems()
        btnApply.Enabled = True
    End Sub
    Public Sub SetBackgroundItems()
        '*********************************************************************************************
        ' 機能     : 画面の背景設定状態を更新します。
        '
        ' 返り     : なし
        '*********************************************************************************************

        Dim bi As Bitmap
        Dim im As Image = Nothing

        ' When checked, the preview is loaded only if the path names an existing file; a missing
        ' file leaves whatever preview was there before.
        If cbBackground.Checked = True Then
            tbFileName.Enabled = True
            btnBackground.Enabled = True
            cbBackgroundLayout.Enabled = True
            lblStatus.Enabled = True
            If File.Exists(tbFileName.Text) Then
                ' Image.FromFile keeps the file open until disposed, so a half-size Bitmap copy is
                ' made and the original is disposed at once, freeing the file.
                im = Image.FromFile(tbFileName.Text)
                If IsNothing(im) = False Then
                    ' The Double sizes are converted to Integer with VB rounding to even: a width
                    ' of 803 gives 401.5 and becomes 402, while 801 gives 400.5 and becomes 400.
                    bi = New Bitmap(im, im.Width * 0.5, im.Height * 0.5)
                    im.Dispose()
                    pbBackground.BackgroundImage = bi
                    ' Index 0 is tile and 1 is stretch; any other index keeps the layout the
                    ' preview already had.
                    Select Case cbBackgroundLayout.SelectedIndex
                        Case 0
                            pbBackground.BackgroundImageLayout = ImageLayout.Tile
                        Case 1
                            pbBackground.BackgroundImageLayout = ImageLayout.Stretch
                    End Select
                End If
            End If
        Else
            tbFileName.Enabled = False
            btnBackground.Enabled = False
            cbBackgroundLayout.Enabled = False
            lblStatus.Enabled = False
            pbBackground.BackgroundImage = Nothing
            If IsNothing(im) = False Then
                im.Dispose()
                im = Nothing
            End If
        End If
    End Sub
    ''' <summary>
    ''' Maps the stored FormMain.BackgroundLayout value onto the preview; a value other than Tile or
    ''' Stretch leaves its layout unchanged.
    ''' </summary>
    Public Sub SetLayoutMode()
        ' 画面を指定されている背景配置モードに設定します
        Select Case FormMain.BackgroundLayout
            Case FormMain.EBackgroundLayout.Tile
                pbBackground.BackgroundImageLayout = ImageLayout.Tile
            Case FormMain.EBackgroundLayout.Stretch
                pbBackground.BackgroundImageLayout = ImageLayout.Stretch
        End Select
    End Sub
    Private Sub btnBackground_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackground.Click
        ' 背景画像ファイル指定

        Dim bi As Bitmap
        Dim im As Image = Nothing

        ' ダイアログに現在設定されているファイルをセットする
        If IsFilePathValid(tbFileName.Text) Then
            ofdBackground.FileName = tbFileName.Text
        Else
            ofdBackground.FileName = ""
        End If

        ofdBackground.Filter = "イメージファイル(*.gif;*.jpg;*jpeg;*.bmp;*.wmf;*.png)|*.gif;*.jpg;*jpeg;*.bmp;*.wmf;*.png|すべてのﾌｧｲﾙ(*.*)|*.*"

        If ofdBackground.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' A name typed into the dialog may not exist, in which case the preview is cleared
            ' instead of loaded.
            If File.Exists(ofdBackground.FileName) Then
                im = Image.FromFile(ofdBackground.FileName)
                If IsNothing(im) = False Then
                    bi = New Bitmap(im, im.Width * 0.5, im.Height * 0.5)
                    im.Dispose()
                    pbBackground.BackgroundImage = bi
                    Select Case cbBackgroundLayout.SelectedIndex
                        Case 0
                            pbBackground.BackgroundImageLayout = ImageLayout.Tile
                        Case 1
                            pbBackground.BackgroundImageLayout = ImageLayout.Stretch
                    End Select
                End If
            Else
                pbBackground.BackgroundImage = Nothing
                If IsNothing(im) = False Then
                    im.Dispose()
                    im = Nothing
                End If
            End If
            ' Setting the text raises tbFileName_TextChanged when the path differs, which loads
            ' the preview again, updates lblStatus and enables Apply.
            tbFileName.Text = ofdBackground.FileName
            pbBackground.Invalidate()
        End If
    End Sub
    ''' <summary>
    ''' Checks only the shape of the path text, not whether the file exists; callers pair it with
    ''' File.Exists where that matters.
    ''' </summary>
    Private Function IsFilePathValid(ByVal filePath As String) As Boolean
        '*********************************************************************************************
        ' 機能     : 指定されたファイルパスが有効であるか調べます。
        '
        ' 返り     : BOOLEAN    TRUE(有効)、FALSE(無効)
        '*********************************************************************************************

        Dim trimChars() As Char = {CChar(" "), _
                                   CChar("　"), _
                                   CChar(vbCr), _
                                   CChar(vbTab)}

        ' 末尾の空白を除いた文字数が最低単位の文字数より小さい
        ' "C:\"  、  '[ドライブ文字]:\' （3文字）
        If filePath.TrimEnd(trimChars).Length <= 3 - 1 Then
            Return False     ' 無効
        End If

        ' \\ が含まれる場合のパス
        If filePath.IndexOf("\\") <> -1 Then
            Return False     ' 無効
        End If

        ' 末尾が \ の場合のパス
        If filePath.Chars(filePath.Length - 1) = "\" Then
            Return False     ' 無効
        End If

        ' ／ が含まれる場合のパス
        If filePath.IndexOf("/") <> -1 Then
            Return False     ' 無効
        End If

        ' ： が3文字目以降、先頭、または末尾に存在する場合のパス
        If Not filePath.IndexOf(":", 2) = -1 Or _
           filePath.Chars(0) = ":" Or _
           filePath.Chars(filePath.Length - 1) = ":" Then

            Return False     ' 無効
        End If

        ' * が含まれる場合のパス
        If filePath.IndexOf("*") <> -1 Then
            Return False     ' 無効
        End If

        ' ? が含まれる場合のパス
        If filePath.IndexOf("?") <> -1 Then
            Return False     ' 無効
        End If

        ' " が含まれる場合のパス
        If filePath.IndexOf("""") <> -1 Then
            Return False     ' 無効
        End If

        ' < が含まれる場合のパス
        If filePath.IndexOf("<") <> -1 Then
            Return False     ' 無効
        End If

        ' > が含まれる場合のパス
        If filePath.IndexOf(">") <> -1 Then
            Return False     ' 無効
        End If

        ' | が含まれる場合のパス
        If filePath.IndexOf("|") <> -1 Then
            Return False     ' 無効
        End If

        Return True
    End Function

    ''' <summary>
    ''' Runs on every text change, including text set by code, so the status label and Apply button
    ''' follow each change of the path.
    ''' </summary>
    Private Sub tbFileName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbFileName.TextChanged
        ' ファイル名が認識できる場合は背景画像に適用する

        Dim bi As Bitmap
        Dim im As Image = Nothing

        ' And evaluates both sides; for an empty path File.Exists returns False and
        ' IsFilePathValid returns False at its length check, so neither throws.
        If File.Exists(tbFileName.Text) And _
           IsFilePathValid(tbFileName.Text) Then

            im = Image.FromFile(tbFileName.Text)
            If IsNothing(im) = False Then
                bi = New Bitmap(im, im.Width * 0.5, im.Height * 0.5)
                im.Dispose()
                pbBackground.BackgroundImage = bi
                Select Case cbBackgroundLayout.SelectedIndex
                    Case 0
                        pbBackground.BackgroundImageLayout = ImageLayout.Tile
                    Case 1
                        pbBackground.BackgroundImageLayout = ImageLayout.Stretch
                End Select
            End If
            ' lblStatus shows STATUS_EXIST_YES only when the path both exists and is well formed,
            ' otherwise STATUS_EXIST_NO.
            lblStatus.Text = STATUS_EXIST_YES
        Else
            pbBackground.BackgroundImage = Nothing
            If IsNothing(im) = False Then
                im.Dispose()
                im = Nothing
            End If

            lblStatus.Text = STATUS_EXIST_NO
        End If

        btnApply.Enabled = True
    End Sub
    ''' <summary>
    ''' Changing the layout reloads the half-size image from disk instead of only switching the
    ''' layout; cmbItems_SelectedIndexChanged also handles this event and enables Apply as well.
    ''' </summary>
    Private Sub cbBackgroundLayout_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbBackgroundLayout.SelectedIndexChanged
        ' 背景画像レイアウト設定に変更があった

        If Not sender.Focused Then Exit Sub

        Dim bi As Bitmap
        Dim im As Image = Nothing

        ' Only File.Exists is checked here, not IsFilePathValid as in tbFileName_TextChanged.
        If File.Exists(tbFileName.Text) Then
            im = Image.FromFile(tbFileName.Text)
            If IsNothing(im) = False Then
                bi = New Bitmap(im, im.Width * 0.5, im.Height * 0.5)
                im.Dispose()
                pbBackground.BackgroundImage = bi
                Select Case cbBackgroundLayout.SelectedIndex
                    Case 0
                        pbBackground.BackgroundImageLayout = ImageLayout.Tile
                    Case 1
                        pbBackground.BackgroundImageLayout = ImageLayout.Stretch
                End Select
            End If
        Else
            pbBackground.BackgroundImage = Nothing
            If IsNothing(im) = False Then
                im.Dispose()
                im = Nothing
            End If
        End If
        btnApply.Enabled = True
    End Sub

#End Region

#Region " インターネット "

    Public Sub ShowConfigInternet()
        ' インターネットタブを選択して表示する
        tcConfig.SelectTab(3)
        ShowDialog()
    End Sub
    Private Sub llblPdcaWeb_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llblPdcaWeb.LinkClicked
        ' The fixed site is opened through the shell, which uses the default browser.
        Process.Start("www.pdca-fusen.example")
    End Sub
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' ヘルプ先ＵＲＬを開く
        Dim link As String

        link = Me.tbHelpUrl.Text.Trim

        ' URLが有効かどうかチェックする
        If FormMain.IsLinkValid(link) = False Then
            MessageBox.Show("環境設定(インターネットタブ)で設定されているヘルプ先ＵＲＬが正しく入力されていません。""http://""もしくは""https://""から始まるＵＲＬを指定してください。", _
                            Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Hand)
            Exit Sub
        End If

        ' Process.Start can throw if the shell cannot open the address; the exception is caught
        ' and shown as a message instead of ending the program.
        Try
            ' Web Siteを開く
            Process.Start(link)
        Catch ex As Exception
            MessageBox.Show("環境設定(インターネットタブ)で設定されているヘルプ先ＵＲＬのページを開くことができませんでした。", _
                            Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Hand)
        End Try

    End Sub
#End Region

#Region " タイトルにＰＤＣＡ状態を表示する "

    Private Sub cbTitleFormatCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbTitleFormatCheck.CheckedChanged
        If Not sender.Focused Then Exit Sub

        ' The two title format text boxes are editable only while the option is checked.
        If cbTitleFormatCheck.Checked = True Then
            tbTitleFormatText.Enabled = True
            tbTitleFormatNotice.Enabled = True
        Else
            tbTitleFormatText.Enabled = False
            tbTitleFormatNotice.Enabled = False
        End If
        btnApply.Enabled = True
    End Sub

#End Region

#Region " serialized PDCApost & AutoApply "
    Private Sub cbItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
      Handles cbSplash.CheckedChanged, cbImageShow.CheckedChanged, _
              cbHeadShow.CheckedChanged, cbFrameShow.CheckedChanged, _
              cbStartUp.CheckedChanged, cbFormSnap.CheckedChanged, _
              cbAlertWindowEnabled.CheckedChanged, cbPop3SubjectCheck.CheckedChanged, _
              cbPop3AutoCreate.CheckedChanged, cbPop3UseSSL.CheckedChanged, cbPop3UseAPOP.CheckedChanged

        If Not sender.Focused Then Exit Sub

        ' Turning startup on asks for confirmation; answering No unchecks the box, which raises
        ' this handler again with the box unchecked, so no second prompt is shown.
        If sender Is cbStartUp Then
            If cbStartUp.Checked = True Then
                If MessageBox.Show("ＵＳＢメモリなどのリムーバブルディスクから起動されている場合、" & vbCrLf & _
                                   "Ｗｉｎｄｏｗｓ起動時にディスクが取り外されているとエラーが発生しますのでご注意ください。" & vbCrLf & _
                                   vbCrLf & _
                                   "この機能を使用される場合は、必ずディスクを取り付けた状態でＷｉｎｄｏｗｓを起動するか、" & vbCrLf & _
                                   "またはローカルＨＤＤにプログラムをコピーし、そちらを実行するようにしてください。" & vbCrLf & _
                                   vbCrLf & _
                                   "よろしければ「はい」をクリックしてください。", _
                                   Application.ProductName, _
                                   MessageBoxButtons.YesNo, _
                                   MessageBoxIcon.Information) = Windows.Forms.DialogResult.No Then
                    cbStartUp.Checked = False
                End If
            End If
        End If

        ' Apply is enabled even after a No, because the checkbox was still changed by the user.
        btnApply.Enabled = True
    End Sub
    Private Sub nudItems_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
     Handles nudGoalSet.ValueChanged, nudHeight.ValueChanged, nudWidth.ValueChanged, _
             nudPop3Interval.ValueChanged, nudAlertMailTime.ValueChanged, nudAlertFirstTime.ValueChanged, _
             nudPop3FirstTime.ValueChanged

        If Not sender.Focused Then Exit Sub
        btnApply.Enabled = True
    End Sub
    Private Sub cmbItems_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
     Handles cbAlertMailDay.SelectedIndexChanged, _
             cbSmtpPort.SelectedIndexChanged, cbPop3Port.SelectedIndexChanged, _
             cbBackgroundLayout.SelectedIndexChanged, cbOpacity.SelectedIndexChanged
        ' Shared by several combo boxes; cbBackgroundLayout also has its own handler that reloads
        ' the preview.
        If Not sender.Focused Then Exit Sub
        btnApply.Enabled = True
    End Sub

#End Region


#Region " email send settings "
    Private Sub tbItems_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
      Handles tbSmtpServer.TextChanged, tbMailAccount.TextChanged, tbMailAddressFrom.TextChanged, _
              tbMailAddressTo.TextChanged, tbMailPasswd.TextChanged, tbPop3Account.TextChanged, tbPop3Passwd.TextChanged, _
              tbPop3Server.TextChanged, tbLoginId.TextChanged, tbLoginPasswd.TextChanged, tbPostUrl.TextChanged, _
              tbHelpUrl.TextChanged, cbPop3SubjectText.TextChanged, _
              tbTitleFormatText.TextChanged, tbTitleFormatNotice.TextChanged
        ' One handler covers the text of all mail, POP3, login, URL and title format fields; only
        ' edits typed with focus enable Apply.
        If Not sender.Focused Then Exit Sub
        btnApply.Enabled = True
    End Sub
    Private Sub nudItems_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
     Handles nudGoalSet.TextChanged, nudWidth.TextChanged, nudHeight.TextChanged
        If Not sender.Focused Then Exit Sub
        btnApply.Enabled = True
    End Sub

    ''' <summary>
    ''' The SMTP port is an editable combo box, so typed text is caught here in addition to list
    ''' selections.
    ''' </summary>
    Private Sub cmbItems_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSmtpPort.TextChanged
        If Not sender.Focused Then Exit Sub
        btnApply.Enabled = True
    End Sub
    Private Sub cbConfirm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbConfirm.CheckedChanged
        If Not sender.Focused Then Exit Sub
        btnApply.Enabled = True
    End Sub
    Private Sub btnReceiveTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReceiveTest.Click
        Dim preCursor As System.Windows.Forms.Cursor
        preCursor = Cursor.Current
        Try
            Dim mailReceiveThread As CMailReceiveThread
            mailReceiveThread = New CMailReceiveThread
            ' The POP3 server and account are passed as typed, without trimming.
            mailReceiveThread.hostname = Me.tbPop3Server.Text
            ' An empty port gives 0, which the mail library takes as the default POP3 port.
            Integer.TryParse(Me.cbPop3Port.Text, mailReceiveThread.tcpport)
            mailReceiveThread.username = Me.tbPop3Account.Text
            mailReceiveThread.password = Me.tbPop3Passwd.Text
            mailReceiveThread.useAPOP = Me.cbPop3UseAPOP.Checked
            mailReceiveThread.useSSL = Me.cbPop3UseSSL.Checked
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' Exit Sub inside Try still runs Finally, so the cursor is restored on success too.
            If mailReceiveThread.ConnectionTest Then
                MessageBox.Show("サーバへの接続に成功しました。")
                Exit Sub
            End If
            MessageBox.Show("サーバへの接続に失敗しました。" & vbCrLf & mailReceiveThread.ErrorMessage)
        Finally
            Cursor.Current = preCursor
        End Try
    End Sub

    Private Sub btnLatestDateReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLatestDateReset.Click
        ' Resets the last received timestamp to a fixed early value, so mail later than that is
        ' treated as new.
        Me.tbPop3LatestDate.Text = "2000/01/01 00:00:00"
    End Sub

    Private Sub btnLatestDateSetNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLatestDateSetNow.Click
        ' Now().ToString uses the current culture's date format, which is what the text box then
        ' holds.
        Me.tbPop3LatestDate.Text = Now().ToString
    End Sub
#End Region

End Class
