Imports System.IO

Public Class FormPasswd
    ''' <summary>
    ''' Values run 0 to 3 in declaration order; NoDialog skips the form entirely and only makes sure
    ''' the password file exists.
    ''' </summary>
    Public Enum EPasswdType As Byte
        SetPasswd = 0
        ConfirmPasswd
        ChangePasswd
        NoDialog
    End Enum

    ' 処理モードを参照する変数
    ' （ただし、フォームのデザイナでは参照されないため、緩い結合となっている）
    Private m_passwdType As EPasswdType

    ''' <summary>
    ''' フォームロードステートメント．処理なし
    ''' </summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">e</param>
    ''' <remarks></remarks>
    Private Sub FormPasswd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' フォームボタンクリック時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' 返り値
        Dim retData As Boolean = True
        ' retData starts True, so any branch that neither sets it nor fails closes the form with
        ' OK, NoDialog included; retDialog marks the cases that must close with Cancel instead.
        Dim retDialog As Boolean = False

        Try
            ' m_passwdType is assigned only in ShowDialogWrapper, so the form must be opened
            ' through that method for this dispatch to match the visible panels.
            Select Case m_passwdType
                ' Reached only after SetButtonEnable has enabled OK, so tbSetInput and tbRetype
                ' already match and are at least four characters long.
                Case EPasswdType.SetPasswd
                    ' 新しいパスワードを設定する
                    retData = MakePasswdFile(tbSetInput.Text, m_passwdType)
                    ' On success retData stays True and the Finally block closes the form with OK.
                    If retData = True Then
                        MessageBox.Show("パスワードが設定されました。", _
                                        Application.ProductName, _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("パスワードの設定・保存時にエラーが発生しました。プログラムを終了します。", _
                                        Application.ProductName, _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Information)
                        ' A failed first save closes the form with Cancel, and the message tells
                        ' the user the program ends.
                        retDialog = True    ' フォーム起動確認ダイアログのキャンセル
                    End If

                ' Unlike the other modes, OK was enabled from the start here, so any text, even
                ' empty, is checked against the stored hash.
                Case EPasswdType.ConfirmPasswd
                    ' 起動時のパスワード入力要求
                    ' 一回入力が済んでいればチェックを外し、
                    ' メインフォームで変換形態を定義しておく
                    ' （チェック状態と表示は逆である．デフォルトOFF表示）
                    FormMain.ConfirmFlag = Not Me.cbFormDisplay.Checked

                    ' パスワードのチェック
                    retData = CheckPasswdFile(tbConfirmInput.Text)

                    ' CheckPasswdFile has already replaced FormMain.SetPasswd with the stored
                    ' hash; this line writes the hash of the typed text, which is the same value
                    ' when the check passed.
                    If retData = True Then
                        ' ＯＫならばパスワードをレジストリに保持
                        FormMain.SetPasswd = FormMain.Md5EncryptString(tbConfirmInput.Text)
                        ' The modify flag is raised before SaveXmlFile is called. A save that
                        ' returns False (for example when the user cancels the retry prompt)
                        ' leaves retData True, so the Finally block sets OK and then overrides it
                        ' with Cancel.
                        FormMain.PasswdModifyFlag = True

                        If FormMain.SaveXmlFile(FormMain.ESaveMode.RetryCancel) = False Then
                            retDialog = True
                        End If
                    Else
                        ' パスワード再入力を要求する
                        ' フォームを消さない．
                        MessageBox.Show("パスワードの認証に失敗しました。もう一度正しいパスワードを入力してください。", _
                                        Application.ProductName, _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Exclamation)
                    End If

                    ' フォームの表示可否は保存せずにアプリケーション起動ごとに毎回変更する。

                Case EPasswdType.ChangePasswd
                    ' パスワードの入力
                    retData = CheckPasswdFile(tbConfirmInput.Text)
                    ' The old password is checked in tbConfirmInput, and the new one is taken from
                    ' tbSetInput. That matches the panels shown for this mode.
                    If retData = False Then
                        ' パスワードエラー
                        ' パスワード再入力を要求する
                        ' フォームを消さない．
                        MessageBox.Show("パスワード(変更前)の認証に失敗しました。もう一度正しいパスワードを入力してください。", _
                                        Application.ProductName, _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Exclamation)
                    Else
                        ' パスワード設定
                        FormMain.ConfirmFlag = True
                        ' A False result here leaves retData False, so no message appears and the
                        ' form stays open. MakePasswdFile has already restored the previous
                        ' password state.
                        retData = MakePasswdFile(tbSetInput.Text, m_passwdType)
                        If retData = True Then
                            MessageBox.Show("パスワードが変更されました。", _
                                            Application.ProductName, _
                                            MessageBoxButtons.OK, _
                                            MessageBoxIcon.Information)
                        End If
                    End If

                ' Nothing to do; retData stays True, so the form closes with OK.
                Case EPasswdType.NoDialog

            End Select

        Catch ex As Exception
            ' Only exceptions that escape the cases above land here. CheckPasswdFile handles its
            ' own read errors, so these come mainly from saving.
            Select Case m_passwdType
                ' retData may still hold its initial True when MakePasswdFile throws, but setting
                ' retDialog makes the later Cancel assignment in Finally the last one applied.
                Case EPasswdType.SetPasswd, EPasswdType.ConfirmPasswd
                    retDialog = True    ' フォーム起動確認ダイアログのキャンセル
                    ' The exception is matched by its type name string, so only an exact
                    ' UnauthorizedAccessException gets the write-permission message; derived types
                    ' fall to Case Else.
                    Select Case ex.GetType.Name
                        Case "UnauthorizedAccessException"
                            MessageBox.Show("起動時にエラーが発生しました。" & vbCrLf &
                                            "データファイルの書き込み権限がない可能性があります。" & vbCrLf &
                                            "※Windows Vistaでご使用の場合、Program Filesフォルダなどの管理者権限のないフォルダのもとではご使用できません。", _
                                            Application.ProductName, _
                                            MessageBoxButtons.OK, _
                                            MessageBoxIcon.Hand)
                        Case Else
                            MessageBox.Show("起動時にエラーが発生しました。" & vbCrLf &
                                            "書き込み先のディスクの空き容量が不足していないか、他のアプリケーションでデータファイルを使用中でないか等をご確認ください。", _
                                            Application.ProductName, _
                                            MessageBoxButtons.OK, _
                                            MessageBoxIcon.Hand)
                    End Select
                ' Setting retData False means Finally closes nothing, so the user can retry or
                ' close the dialog.
                Case EPasswdType.ChangePasswd
                    ' The dialog stays open: the old password is still in force.
                    retData = False
                    MessageBox.Show("パスワードの変更に失敗しました。書き込み先のハードディスク等に十分な空き容量があるか、他のアプリケーションで同名のファイルを使用中でないか等をご確認ください。", _
                                        Application.ProductName, _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Hand)

                Case EPasswdType.NoDialog

            End Select
        Finally
            '「finally」は「try」や「catch」で終了/復帰する時に必ず実行

            If retData = True Then
                ' The OK check runs first and the Cancel check second. When both flags are set,
                ' Cancel is the DialogResult left on the form.
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If

            ' Set by a failed first save, a failed confirm-time save, or any exception in
            ' SetPasswd or ConfirmPasswd mode.
            If retDialog = True Then
                ' ダイアログを閉じる
                ' デフォルトでDialogResultに「OK」が設定されたボタンをクリックすると、
                ' ダイアログが閉じフォームではShowDialogメソッドは「OK」を返す
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' パスワードフォームを表示する
    ''' </summary>
    ''' <param name="mode">動作タイプを引数に設定する</param>
    ''' <remarks></remarks>
    Public Function ShowDialogWrapper(ByVal mode As EPasswdType) As Windows.Forms.DialogResult
        ' 返り値
        Dim retData As System.Windows.Forms.DialogResult = DialogResult.None

        ' メンバ変数へタイプを記憶
        m_passwdType = mode

        ' 共通コントロールの設定
        ' 初期値
        pnlBefore.Visible = (mode = EPasswdType.ChangePasswd)
        ' Visibility follows mode. SetPasswd shows only pnlSet. ConfirmPasswd shows pnlConfirm and
        ' pnlFormDisplay. ChangePasswd shows pnlBefore, pnlConfirm, pnlAfter and pnlSet.
        ' GetPasswdFormHeight repeats these conditions and must be changed with them.
        pnlConfirm.Visible = (mode <> EPasswdType.SetPasswd)
        pnlAfter.Visible = (mode = EPasswdType.ChangePasswd)
        pnlSet.Visible = (mode <> EPasswdType.ConfirmPasswd)
        pnlFormDisplay.Visible = (mode = EPasswdType.ConfirmPasswd)
        lblStatus.Visible = (mode <> EPasswdType.ConfirmPasswd)
        ' Only confirm mode starts with OK enabled. In the setting modes it stays disabled until
        ' the TextChanged handlers call SetButtonEnable.
        btnOK.Enabled = (mode = EPasswdType.ConfirmPasswd)
        ' Clearing the boxes resets the form when the same instance is shown again. Clearing
        ' tbSetInput and tbRetype also fires TextChanged, which runs SetButtonEnable.
        tbConfirmInput.Text = ""
        tbSetInput.Text = ""
        tbRetype.Text = ""
        lblStatus.Text = ""

        ' サイズを変更
        Me.Height = GetPasswdFormHeight(mode)

        ' Only the title bar, the heading text and the initial focus differ by mode here; NoDialog
        ' changes none of them.
        Select Case mode
            Case EPasswdType.SetPasswd
                tbSetInput.Focus()
                Me.Text = Application.ProductName + "　－パスワード設定－"
                lblTop.Text = "ＰＤＣＡデスクトップ付箋を起動するためにはパスワードを設定する必要があります。" +
                                vbCrLf +
                                "４文字以上のパスワードを設定してください。"
            Case EPasswdType.ConfirmPasswd
                tbConfirmInput.Focus()
                Me.Text = Application.ProductName + "　－パスワード確認－"
                lblTop.Text = "ＰＤＣＡデスクトップ付箋にはパスワードが設定されています。" +
                                vbCrLf +
                                "パスワードを入力してください。"
            Case EPasswdType.ChangePasswd
                tbConfirmInput.Focus()
                Me.Text = Application.ProductName + "　－パスワード変更－"
                lblTop.Text = "ＰＤＣＡデスクトップ付箋を起動するためにはパスワードを設定する必要があります。" +
                                vbCrLf +
                                "４文字以上のパスワードを設定しなおしてください。"

            Case EPasswdType.NoDialog
        End Select

        ' Declared outside the Try so the Finally block can close it on any path.
        Dim sw As StreamWriter = Nothing
        Try
            If (mode <> EPasswdType.NoDialog) Then
                ' フォームを表示
                Return Me.ShowDialog()

                ' FormPasswdの表示
                ' FormMain側
                '   SetPasswd.PasswdModifyFlag -> FormMainでSave
            Else
                ' Opening in append mode creates the password file if it does not exist, without
                ' truncating an existing one. Nothing is written, and the writer is closed in
                ' Finally.
                sw = New StreamWriter(FormMain.GetPwdFilePath(), True, System.Text.Encoding.Default)

                Return DialogResult.OK
            End If
        Catch ex As Exception
            ' Exceptions are passed on to the caller; the Finally block still closes the writer
            ' first.
            Throw ex
        Finally
            If Not IsNothing(sw) Then
                sw.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' モードに基づいてフォームサイズをセットする．
    ''' </summary>
    ''' <param name="mode">処理モード</param>
    ''' <remarks></remarks>
    Private Function GetPasswdFormHeight(ByVal mode As EPasswdType) As Integer
        ' 返り値
        Dim retData As Integer = 0

        ' コントロール高さを累積する
        retData += pnlHead.Height
        ' The sum uses the same mode tests as the panel visibility in ShowDialogWrapper. For
        ' example, SetPasswd gives pnlHead + pnlSet + pnlFoot, and ChangePasswd adds pnlBefore,
        ' pnlConfirm, pnlAfter and pnlSet between head and foot.
        If (mode = EPasswdType.ChangePasswd) Then
            retData += pnlBefore.Height
        End If
        If Not (mode = EPasswdType.SetPasswd) Then
            retData += pnlConfirm.Height
        End If
        If (mode = EPasswdType.ChangePasswd) Then
            retData += pnlAfter.Height
        End If
        If Not (mode = EPasswdType.ConfirmPasswd) Then
            retData += pnlSet.Height
        End If
        If (mode = EPasswdType.ConfirmPasswd) Then
            retData += pnlFormDisplay.Height
        End If
        retData += pnlFoot.Height

        ' タイトルバー、ウィンドウのボーダーを足す
        retData += SystemInformation.CaptionHeight
        ' Only one border height and the caption height are added on top of the panels, giving the
        ' outer height assigned to Me.Height.
        retData += SystemInformation.BorderSize.Height

        ' サイズを返す
        Return retData
    End Function

    ''' <summary>
    ''' パスワードファイルを作る
    ''' </summary>
    ''' <param name="data">パスワードとして入力された文字列</param>
    ''' <param name="mode">処理タイプ</param>
    ''' <remarks></remarks>
    Private Function MakePasswdFile(ByVal data As String, ByVal mode As EPasswdType) As Boolean
        ' 保存時にエラー発生した時に戻すため
        Dim backupPasswd As String = FormMain.SetPasswd
        ' Both shared values are saved first, so a failed or thrown save can put FormMain back to
        ' the state it had before the call.
        Dim backupPasswdModifyFlag As Boolean = FormMain.PasswdModifyFlag

        Try
            ' ファイル保存
            Dim esaveMode As FormMain.ESaveMode = FormMain.ESaveMode.RetryCancel

            ' パスワード
            FormMain.SetPasswd = FormMain.Md5EncryptString(data)

            ' 中身は後で変える
            FormMain.PasswdModifyFlag = True

            ' Every mode other than SetPasswd saves with RetryCancel.
            If (mode = EPasswdType.SetPasswd) Then
                ' プログラム初回起動時
                ' メインフォームとダイアログの順序が変わるため
                esaveMode = FormMain.ESaveMode.NoDialog
            End If
            ' A False result means the XML was not written, so the in-memory password and flag are
            ' rolled back to keep them consistent with what is on disk.
            If FormMain.SaveXmlFile(esaveMode) = False Then
                FormMain.SetPasswd = backupPasswd
                FormMain.PasswdModifyFlag = backupPasswdModifyFlag
                Return False
            End If

            ' 保存成功
            Return True

        Catch ex As Exception
            ' The rollback also runs for exceptions, which are then rethrown to btnOK_Click's
            ' Catch for the mode-specific message.
            FormMain.SetPasswd = backupPasswd
            FormMain.PasswdModifyFlag = backupPasswdModifyFlag
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' パスワードファイルを調べる
    ''' </summary>
    ''' <param name="data">パスワードとして入力された文字列</param>
    ''' <returns>パスワード文字列を返却．保存済パスワード文字列と同じならTrue</returns>
    ''' <remarks></remarks>
    Private Function CheckPasswdFile(ByVal data As String) As Boolean
        ' パスワードは暗号化して判定する
        Dim Passwd As String = ""
        ' confirm is filled by ReadPasswdFile but not used afterwards.
        Dim confirm As Boolean = False

        Try
            ' パスワードの読み込み
            FormMain.ReadPasswdFile(Passwd, confirm)
            ' FormMain.SetPasswd is overwritten with the stored hash even when the comparison
            ' below fails.
            FormMain.SetPasswd = Passwd

            ' パスワード比較
            If FormMain.Md5EncryptString(data) = Passwd Then
                ' Hashes are compared as strings, so the match is exact and case-sensitive on the
                ' hash text.
                Return True
            End If

            Return False
        Catch ex As Exception
            ' Assigning the function name sets the value returned when the Catch finishes, so a
            ' read error counts as a failed check after its message is shown.
            CheckPasswdFile = False
            MessageBox.Show("pdcapost.pwfの読み込みに失敗しました。他のアプリケーションで同名のファイルを使用中でないか等をご確認ください。", _
                            Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Hand)
        End Try
    End Function

    ''' <summary>
    ''' パスワード設定ボタンを押せる状態にするための判定処理
    ''' </summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">e</param>
    ''' <remarks></remarks>
    Private Sub tbSetInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbSetInput.TextChanged
        ' Both password boxes run the same check, so OK reflects whichever box changed last.
        Call SetButtonEnable()
    End Sub

    ''' <summary>
    ''' パスワード設定ボタンを押せる状態にするための判定処理
    ''' </summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">e</param>
    ''' <remarks></remarks>
    Private Sub tbRetype_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbRetype.TextChanged
        ' Without this handler, editing only the retype box would leave OK in a stale state.
        Call SetButtonEnable()
    End Sub

    ''' <summary>
    ''' ラベル表示と設定ボタン押下可否を同期する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetButtonEnable()
        ' ４文字以上かどうか
        ' :まず比較を行う：最初に入力する文字列と二番目に入力する文字列が一致することを確認する必要がある
        If Not JudgeStringMatch() Then
            ' Mismatch is tested before length, so "abc" against "abcd" reports a mismatch, while
            ' "abc" against "abc" reports too short.
            lblStatus.Text = "パスワードに相違があります"
            btnOK.Enabled = False
        ElseIf Not JudgeStringLength() Then
            lblStatus.Text = "パスワードが４文字未満です"
            btnOK.Enabled = False
        Else
            lblStatus.Text = "パスワードは有効です"
            ' OK is enabled only when both inputs are equal and have four or more characters.
            btnOK.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' 文字数判定
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function JudgeStringLength() As Boolean
        ' Length counts .NET characters, so four full-width characters also pass. Or evaluates
        ' both sides, which is harmless here.
        If (Me.tbSetInput.Text.Length < 4) Or _
           (Me.tbRetype.Text.Length < 4) Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' 二つのパスワード入力間で一致しているかを判定する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function JudgeStringMatch() As Boolean
        ' The = comparison is case-sensitive under the default Option Compare Binary.
        If (Me.tbSetInput.Text = Me.tbRetype.Text) Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
