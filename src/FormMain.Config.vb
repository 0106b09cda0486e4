' Creates and places new sticky-note forms and moves settings both ways between this form's member
' fields and the FormConfig screen. The shared template m_tagItems is filled with dates and a
' cascading position, and then handed to each new FormTag, which is stored in a cell of dgControl.
' SetConfigProperty copies members into FormConfig controls, converting milliseconds to minutes
' and OLE dates to text. SetConfigMember reads them back with the reverse conversions. Both mark
' the password security sheet as modified. The remaining handlers read the encrypted password
' file, toggle grid row flags, and hide or restore the main window from the task tray.
Imports System.IO
Imports System.Runtime.InteropServices
Imports pdcapost.CScheduleSpread
Imports pdcapost.CConfigFileIO
Imports pdcapost.CCrypter

Partial Public Class FormMain
    Inherits Form

    ' *****************************************************************************************
    ' * メンバー変数
    ' *****************************************************************************************


    ' 付箋ID

    '
    ' データ通信
    '
    ' データ送信するURL
    ' ログインID
    ' ログインパスワード
    '
    ' 付箋初期値
    '
    '
    '付箋位置の初期値
    '
    ' 付箋表題の表示
    ' 付箋の背景に画像表示する
    ' 付箋枠を表示する
    ' 付箋位置をスナップする
    ' 目標設定日数
    ' ヘルプページのURL
    '
    ' SMTP設定
    '
    ' SMTPサーバ名
    ' SMTPポート番号
    ' TLS接続をサービスするかどうかのフラグ
    ' SMTP接続アカウント
    '  SMTP接続パスワード
    ' 送信元メールアドレス
    ' 送信先メールアドレス
    ' アラートメール送信機能を使うかどうか
    ' アラートウインドウ表示を使うかどうか
    ' アラートメール送信日時（曜日）
    ' アラートメール送信時刻
    ' アラートメール送信時刻 初回
    '  タイトルフォーマットを使うかどうか
    ' タイトルフォーマット名
    ' タイトルフォーマット入力ガイド
    '
    ' POP3設定
    '
    ' POP3サーバー
    ' POP3サーバーのポート番号
    ' pop3アカウント
    ' pop3パスワード
    ' メール取込み機能で付箋の自動作成を行うかどうか
    ' メールチェック間隔
    ' メールチェック間隔　初回
    ' 件名チェックを行うかどうか
    ' 件名チェックを行う場合のキーワード
    ' pop3アクセススタート時刻（過去書籍の取込みを避ける）
    ' APOPコマンドを使うかどうか
    ' POP3SSLを使うかどうか
    '
    ' メイン画面の位置と大きさ
    '
    '
    'Forms起動シーケンス
    '
    ' 最初から見えるかどうか
    ' メイン画面を表示しているかどうか
    ' メイン画面のウインドウ状態
    '
    ' タスクトレイ起動
    '
    ' スプラッシュスクリーンを表示するかどうか
    '
    '背景色に画像を表示するかどうか
    ' 背景に表示する画像のパス（相対パス）
    ' 背景イメージのレイアウト
    ' 次の付箋の置き場所（X座標）
    ' 次の付箋の置き場所（Y座標）
    ' 各スクリーンの左上座標
    '
    ' 設定画面の背景イメージ
    '
    '
    ' パスワード設定後、設定画面を終了する時FALSE
    '
    ' パスワードセキュリティシートを変更した時TRUE


    ' *****************************************************************************************
    ' * WindowsFormデザイナコントロール
    ' *****************************************************************************************


    ' *****************************************************************************************
    ' * 新規付箋紙オブジェクトの生成
    ' * 　新規の付箋紙を生成しさらに表示する。
    ' *****************************************************************************************
    Public Function CreateNewItem()
        ' Static, so the count survives between calls for the life of the process. It is 0 only on
        ' the first call, which makes GetLocationPoint start the cascade at the screen corner.
        Static newCount As Integer = 0
        Dim locationPoint As Point
        Dim currItem As Object
        Dim currRowIndex As Integer

        ' 付箋の最大個数を超えていないかチェック
        If dgControl.RowCount >= TAG_COUNT_MAX Then
            ' The limit counts every row in dgControl, hidden notes included. Nothing is created,
            ' and Nothing is returned, which SetNewItem treats as failure.
            MessageBox.Show("付箋の最大枚数は非表示も含めて " & TAG_COUNT_MAX & " 枚までです。", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return Nothing
        End If

        Try
            'パスワードセキュリティシートを変更されたフラグを立てる
            m_pwkModifyFlag = True

            ' 新規の時の付箋日付
            m_tagItems.CreateDate = Now
            ' Start and creation share one timestamp. GoalDate is the date part of today plus the
            ' configured number of goal days, with no time of day.
            m_tagItems.StartDate = m_tagItems.CreateDate
            m_tagItems.GoalDate = Today.AddDays(GoalSetDay)

            ' 新規の時の付箋の位置
            locationPoint = GetLocationPoint(newCount)
            ' The position is written into the shared template before FormTag is constructed, so
            ' the new note starts at the cascaded point instead of at the template's previous
            ' position.
            m_tagItems.TagLeft = locationPoint.X
            m_tagItems.TagTop = locationPoint.Y

            ' GridViewコントロールに１行分データを追加
            currRowIndex = dgControl.Rows.Add()
            ' 付箋クラス生成処理
            dgControl.Item(TAG_COL_NO, currRowIndex).Value = New FormTag(m_tagId, m_tagItems)
            ' Incremented only after the constructor has taken the current value, so each note
            ' created in this session gets a distinct ID.
            m_tagId += 1

            ' 新規の付箋が呼ばれた数をカウント
            newCount += 1
            ' 現在のインスタンスを取得
            currItem = dgControl.Item(TAG_COL_NO, currRowIndex).Value
            ' 初期値を設定
            currItem.SetDefaultProperty(m_tagItems)
            ' 枚数表示
            tsslTagCount.Text = GetTagCountText()
            ' 付箋紙を表示
            UpdateItems(dgControl.Item(TAG_COL_NO, currRowIndex).Value)
            ' Returns the FormTag object held in the grid cell. The same instance was configured
            ' and refreshed by the calls above.
            Return dgControl.Item(TAG_COL_NO, currRowIndex).Value
        Catch ex As Exception
            ' Any failure during creation is reported and Nothing is returned. The row added by
            ' Rows.Add may already exist by then.
            MessageBox.Show("付箋紙作成時に例外が発生しました。ERROR CODE = 008" & vbCrLf & ex.Message, _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        Return Nothing
    End Function

    '
    '新規フォームの表示
    '
    Public Function SetNewItem()
        ' CreateNewItem returns Nothing both when the limit is reached and when an exception
        ' occurs. Either way the note is not shown.
        Dim frmTag As FormTag = CreateNewItem()
        If frmTag Is Nothing Then
            Return False
        End If
        frmTag.Show()
        ' Showing the form comes first, so the title field can take focus once it is visible.
        frmTag.TitleItemFocus()
        Return True
    End Function

    '
    '次の付箋の表示場所を取得する
    '
    Public Function GetLocationPoint(newCnt As Integer) As Point
        ' Only the primary screen's working area, which excludes the taskbar, is used for
        ' placement.
        Dim screenLeft As Integer = Screen.PrimaryScreen.WorkingArea.Left
        Dim screenTop As Integer = Screen.PrimaryScreen.WorkingArea.Top
        Dim screenWidth As Integer = Screen.PrimaryScreen.WorkingArea.Width
        Dim screenHeight As Integer = Screen.PrimaryScreen.WorkingArea.Height

        Dim newItemWidth As Integer = CTagItems.INIT_TAG_WIDTH
        Dim newItemHeight As Integer = CTagItems.INIT_TAG_HEIGHT

        ' The first note goes to the top-left corner of the working area. Each later note moves
        ' diagonally by MOVE_HEIGHT_VAL on both axes, so with a step of s the notes sit at (left,
        ' top), (left+s, top+s), and so on.
        If newCnt = 0 Then
            '起動回数が０の時
            '起動画面の座標を取得する
            m_baseLeft = screenLeft
            m_tagLeft = screenLeft
            m_tagTop = screenTop
        Else
            '新規ボタンを押していた時
            m_tagLeft = m_tagLeft + MOVE_HEIGHT_VAL
            m_tagTop = m_tagTop + MOVE_HEIGHT_VAL
        End If
        ' When the note's right edge would reach the right edge of the working area, the cascade
        ' restarts from the top-left corner and the column base is reset.
        If m_tagLeft + newItemWidth >= screenWidth + screenLeft Then
            '現在の座標から左方向にずらすと画面外にはみ出る時
            m_baseLeft = screenLeft
            m_tagLeft = screenLeft
            m_tagTop = screenTop
        End If
        ' When the bottom edge would reach the bottom of the working area, a new column starts
        ' MOVE_WIDTH_VAL to the right of the previous base, with top set to 0.
        If m_tagTop + newItemHeight >= screenHeight + screenTop Then
            '現在の座標から上方向にずらすと画面外にはみ出る時
            m_baseLeft = m_baseLeft + MOVE_WIDTH_VAL
            m_tagLeft = m_baseLeft
            m_tagTop = 0
        End If

        ' m_tagLeft, m_tagTop and m_baseLeft are fields, so the next call continues from this
        ' point.
        Return New Point(m_tagLeft, m_tagTop)
    End Function

    '
    '現在のセルの列番号を取得する
    '
    Private Sub dgControl_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgControl.CellContentClick
        ' Ignores the header row (index -1) and any row index beyond the grid, so the flag helpers
        ' only run for real rows.
        If e.RowIndex < 0 Or dgControl.Rows.Count = 0 Or dgControl.Rows.Count <= e.RowIndex Then
            Exit Sub
        End If
        ' Only the remove checkbox column and the unread button column react. Clicks in other
        ' cells do nothing.
        If e.ColumnIndex = REMOVE_COL_NO Then
            'チェックボックスのクリックイベント
            ReverseRemoveFlag()
        ElseIf e.ColumnIndex = UNREAD_COL_NO Then
            '赤丸バツボタンのクリックイベント
            UpdateUnreadFlag()
        End If

    End Sub

    ''' <summary>
    ''' Forwards double clicks to the single-click handler, so the second click of a quick double
    ''' click also toggles the flag.
    ''' </summary>
    Private Sub dgControl_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgControl.CellContentDoubleClick
        ' Both events pass the same DataGridViewCellEventArgs, so the same row and column checks
        ' apply.
        dgControl_CellContentClick(sender, e)
    End Sub

    '
    ' メンバー変数を設定画面に反映する
    '
    Public Sub SetConfigProperty()
        '
        'POP3
        '
        ' POP3サーバ １
        FormConfig.tbPop3Server.Text = m_pop3Server
        ' POP3サーバ ポート番号
        FormConfig.cbPop3Port.Text = CStr(m_pop3Port)
        ' POP3サーバー アカウント
        FormConfig.tbPop3Account.Text = m_pop3Account
        ' POP3サーバー パスワード
        FormConfig.tbPop3Passwd.Text = m_pop3Passwd
        ' POP3サーバー 付箋の自動追加
        FormConfig.cbPop3AutoCreate.Checked = m_pop3AutoCreate
        ' 件名チェック
        FormConfig.cbPop3SubjectCheck.Checked = m_pop3SubjectCheck
        ' 件名チェックキーワード
        FormConfig.cbPop3SubjectText.Text = m_pop3SubjectText
        ' メールチェック間隔
        FormConfig.nudPop3Interval.Value = Math.Min(FormConfig.nudPop3Interval.Maximum, Math.Max(FormConfig.nudPop3Interval.Minimum, m_pop3Interval / (1000 * 60)))
        ' メールチェック間隔　初回
        FormConfig.nudPop3FirstTime.Value = Math.Min(FormConfig.nudPop3FirstTime.Maximum, Math.Max(FormConfig.nudPop3FirstTime.Minimum, m_pop3FirstTime / (1000 * 60)))
        'アクセス開始時刻（過去メール書籍の取り込みを避ける）
        FormConfig.tbPop3LatestDate.Text = Date.FromOADate(m_pop3LatestDate).ToString
        'APOPコマンド使用フラグ
        FormConfig.cbPop3UseAPOP.Checked = m_pop3UseAPOP
        'SSL通信
        FormConfig.cbPop3UseSSL.Checked = m_pop3UseSSL
        '
        'POST通信
        '
        ' データ送信するURL
        FormConfig.tbPostUrl.Text = m_postUrl
        ' ログインID
        FormConfig.tbLoginId.Text = m_loginId
        ' ログインパスワード
        FormConfig.tbLoginPasswd.Text = m_loginPasswd
        '
        'SMTP設定
        '
        ' SMTPサーバ名
        FormConfig.tbSmtpServer.Text = m_smtpServer
        ' SMTPポート番号
        FormConfig.cbSmtpPort.Text = m_smtpPort
        ' TLS接続をサービスするかどうかのフラグ
        FormConfig.cbSmtpUseSSL.Checked = m_smtpUseSSL
        ' SMTP接続アカウント
        FormConfig.tbMailAccount.Text = m_mailAccount
        '  SMTP接続パスワード
        FormConfig.tbMailPasswd.Text = m_mailPasswd
        ' 送信元メールアドレス
        FormConfig.tbMailAddressFrom.Text = m_mailAddressFrom
        ' 送信先メールアドレス
        FormConfig.tbMailAddressTo.Text = m_mailAddressTo
        ' ヘルプWebページURL
        FormConfig.tbHelpUrl.Text = m_helpUrl
        '
        ' 付箋紙の設定
        '
        ' 付箋表題の表示
        FormConfig.cbHeadShow.Checked = m_headShowFlag
        ' 背景画像の表示
        FormConfig.cbImageShow.Checked = m_imageShowFlag
        ' 付箋枠の表示
        FormConfig.cbFrameShow.Checked = m_frameShowFlag
        ' 付箋紙をスナップする
        FormConfig.cbFormSnap.Checked = m_formSnapFlag
        ' 目標設定から日数
        FormConfig.nudGoalSet.Value = m_goalSetDay
        '
        ' フォーマットの使用
        '
        ' フォーマットの使用フラグ
        FormConfig.cbTitleFormatCheck.Checked = m_titleFormatEnabled
        ' フォーマットのテキスト
        FormConfig.tbTitleFormatText.Text = m_titleFormatText
        ' フォーマットの入力ガイド
        FormConfig.tbTitleFormatNotice.Text = m_titleFormatNotice
        ' The two format text boxes can only be edited while the format checkbox is ticked.
        If FormConfig.cbTitleFormatCheck.Checked = True Then
            FormConfig.tbTitleFormatText.Enabled = True
            FormConfig.tbTitleFormatNotice.Enabled = True
        Else
            FormConfig.tbTitleFormatText.Enabled = False
            FormConfig.tbTitleFormatNotice.Enabled = False

        End If
        '
        ' アラートメールの設定
        '
        ' アラートメール機能の使用フラグ
        FormConfig.cbAlertMailCheck.Checked = m_alertMailEnabled
        ' アラートウインドウ表示のフラグ
        FormConfig.cbAlertWindowEnabled.Checked = m_alertWindowEnabled
        ' アラートメール送信日
        FormConfig.cbAlertMailDay.Text = m_alertMailDay.ToString()
        ' アラートメール送信時刻
        FormConfig.nudAlertMailTime.Value = Math.Min(FormConfig.nudAlertMailTime.Maximum, Math.Max(FormConfig.nudAlertMailTime.Minimum, m_alertMailTime / (1000 * 60)))
        ' アラートメール送信時刻　初回
        FormConfig.nudAlertFirstTime.Value = Math.Min(FormConfig.nudAlertFirstTime.Maximum, Math.Max(FormConfig.nudAlertFirstTime.Minimum, m_alertFirstTime / (1000 * 60)))
        '
        '起動状態
        '
        FormConfig.cbStartUp.Checked = File.Exists(GetLnkPath())

        ' 起動時に表示する
        FormConfig.cbConfirm.Checked = m_confirmFlag
        '
        ' タスクトレイ起動
        '
        ' スプラッシュスクリーンを表示する
        FormConfig.cbSplash.Checked = m_splashFlag
        '
        ' 入力文字色アップダウン
        '
        'ヘッダー文字色
        FormConfig.lblThemaFontColor.BackColor = Color.FromArgb(m_tagItems.ThemaFontColor)
        'ヘッダー文字フォント名
        FormConfig.lblThemaFontName.Text = m_tagItems.ThemaFontName
        'ヘッダー文字フォントサイズ
        FormConfig.lblThemaFontSize.Text = Int(m_tagItems.ThemaFontSize + 0.5).ToString()
        'ヘッダー文字スタイル
        FormConfig.lblThemaFontStyle.Text = GetFontStyleStr(m_tagItems.ThemaFontStyle)
        'PDCA文字色
        FormConfig.lblPdcaFontColor.BackColor = Color.FromArgb(m_tagItems.PdcaFontColor)
        'PDCA文字フォント名
        FormConfig.lblPdcaFontName.Text = m_tagItems.PdcaFontName
        'PDCA文字フォントサイズ
        FormConfig.lblPdcaFontSize.Text = Int(m_tagItems.PdcaFontSize + 0.5).ToString()
        'PDCA文字スタイル
        FormConfig.lblPdcaFontStyle.Text = GetFontStyleStr(m_tagItems.PdcaFontStyle)
        '入力文字色
        FormConfig.lblHeadFontColor.BackColor = Color.FromArgb(m_tagItems.HeadFontColor)
        ' 背景色
        FormConfig.lblBackColor.BackColor = Color.FromArgb(m_tagItems.BackColor)
        'ウインドウ透過
        FormConfig.cbOpacity.Text = (100 - m_tagItems.TagOpacity * 100) & "%"
        '
        'ウインドウ幅
        '
        Try
            ' Lowering Minimum (or raising Maximum) first lets a stored size outside the control's
            ' range be shown, since assigning a value outside Minimum..Maximum throws.
            If FormConfig.nudWidth.Minimum > m_tagItems.TagWidth Then
                ' Each bound is only widened, never narrowed, so earlier wider ranges stay in
                ' effect.
                FormConfig.nudWidth.Minimum = m_tagItems.TagWidth
            End If
            If FormConfig.nudHeight.Minimum > m_tagItems.TagHeight Then
                FormConfig.nudHeight.Minimum = m_tagItems.TagHeight
            End If
            If FormConfig.nudWidth.Maximum < m_tagItems.TagWidth Then
                FormConfig.nudWidth.Maximum = m_tagItems.TagWidth
            End If
            If FormConfig.nudHeight.Maximum < m_tagItems.TagHeight Then
                FormConfig.nudHeight.Maximum = m_tagItems.TagHeight
            End If
            ' Sets a value that differs from the stored one before the real value is assigned, so
            ' the next assignment is always a change. With width 200 and Maximum 500 this gives
            ' 201. When width equals Maximum, CInt(True) is -1, so 500 + 1 - 2 = 499 stays inside
            ' the range.
            FormConfig.nudWidth.Value = m_tagItems.TagWidth + 1 + (CInt(m_tagItems.TagWidth = FormConfig.nudWidth.Maximum) * 2)
            FormConfig.nudHeight.Value = m_tagItems.TagHeight + 1 + (CInt(m_tagItems.TagHeight = FormConfig.nudHeight.Maximum) * 2)

            ' The final values are the stored sizes. An exception in this block is caught and
            ' ignored, and the method continues with the background settings.
            FormConfig.nudWidth.Value = m_tagItems.TagWidth
            FormConfig.nudHeight.Value = m_tagItems.TagHeight
        Catch e As Exception

        End Try
        '
        ' 背景色に画像を表示して良いかどうか
        '
        FormConfig.cbBackground.Checked = m_backgroundFlag
        '
        ' 背景に表示する画像のパス（相対パス）
        '
        FormConfig.tbFileName.Text = m_backgroundPath
        '
        ' 背景イメージのレイアウト設定
        '
        FormConfig.cbBackgroundLayout.SelectedIndex = m_backgroundLayout
        ' Runs after the background checkbox, path and layout controls have been filled, so it
        ' sees the loaded values.
        Call FormConfig.SetBackgroundItems()

        ' 指定された背景ファイルが存在しているかチェック
        If File.Exists(m_backgroundPath) = True Then
            ' 背景ファイルが存在している
            FormConfig.lblStatus.Text = "指定されたファイルは存在します。"

            ' 設定画面の背景色
            Dim sourceImage As System.Drawing.Image
            ' Image.FromFile keeps the file locked until the image is disposed. A file that exists
            ' but is not a valid image throws here, and this method has no handler for it.
            sourceImage = System.Drawing.Image.FromFile(m_backgroundPath)

            ' The preview is drawn only when background images are enabled. The preview copy is
            ' scaled to half size, so an 800x600 file becomes 400x300.
            If IsNothing(sourceImage) = False And m_backgroundFlag = True Then
                ' 設定画面の背景の縮小補正
                Dim destination As New System.Drawing.Bitmap(sourceImage, _
                                CInt(sourceImage.Width * 0.5), _
                                CInt(sourceImage.Height * 0.5))
                FormConfig.pbBackground.BackgroundImage = destination

                ' Only Tile and Stretch change the preview layout. Any other value leaves the
                ' PictureBox's current layout as it is.
                Select Case m_backgroundLayout
                    Case EBackgroundLayout.Tile
                        FormConfig.pbBackground.BackgroundImageLayout = ImageLayout.Tile
                    Case EBackgroundLayout.Stretch
                        FormConfig.pbBackground.BackgroundImageLayout = ImageLayout.Stretch
                    Case Else

                End Select
            End If
            ' The half-size Bitmap is a separate copy, so the source can be disposed, which
            ' releases the file lock, while the preview keeps showing.
            sourceImage.Dispose()
        Else
            ' 背景ファイルは存在しない
            FormConfig.lblStatus.Text = "指定されたファイルは存在しません。"
            ' A missing file clears the preview image.
            FormConfig.pbBackground.BackgroundImage = Nothing
        End If

        ' Apply is disabled as the last step, after every control has been filled from the
        ' members.
        FormConfig.btnApply.Enabled = False

    End Sub
    '
    '付箋文字スタイルから数値→文字列を取得
    '
    Public Function GetFontStyleStr(ByVal style As FontStyle) As String
        ' Underline, Strikeout and any combination except Bold+Italic fall to the regular label,
        ' so those flags are lost in the display.
        Select Case style
            Case FontStyle.Regular
                Return FONT_STYLE_REGULAR
            Case FontStyle.Bold
                Return FONT_STYLE_BOLD
            Case FontStyle.Italic
                Return FONT_STYLE_ITALIC
            Case FontStyle.Bold Or FontStyle.Italic
                Return FONT_STYLE_BOLD_ITALIC
            Case Else
                Return FONT_STYLE_REGULAR
        End Select
    End Function

    '
    ' 設定画面のデータをメンバー変数に設定する
    '
    Public Sub SetConfigMember()
        '
        'POP3
        '
        ' POP3サーバ １
        m_pop3Server = FormConfig.tbPop3Server.Text
        ' POP3サーバ ポート番号
        Integer.TryParse(FormConfig.cbPop3Port.Text, m_pop3Port)
        ' POP3サーバー アカウント
        m_pop3Account = FormConfig.tbPop3Account.Text
        ' POP3サーバー パスワード
        m_pop3Passwd = FormConfig.tbPop3Passwd.Text
        ' POP3サーバー 付箋の自動追加
        m_pop3AutoCreate = FormConfig.cbPop3AutoCreate.Checked
        ' メールチェック間隔
        m_pop3Interval = CInt(FormConfig.nudPop3Interval.Value * (1000 * 60))
        ' メールチェック間隔　初回
        m_pop3FirstTime = CInt(FormConfig.nudPop3FirstTime.Value * (1000 * 60))
        ' 件名チェック
        m_pop3SubjectCheck = FormConfig.cbPop3SubjectCheck.Checked
        ' 件名チェックキーワード
        m_pop3SubjectText = FormConfig.cbPop3SubjectText.Text
        '日付設定
        m_pop3LatestDate = DateTime.Parse(FormConfig.tbPop3LatestDate.Text).ToOADate()
        ' APOPコマンドを使うか
        m_pop3UseAPOP = FormConfig.cbPop3UseAPOP.Checked
        ' SSL通信を使うか
        m_pop3UseSSL = FormConfig.cbPop3UseSSL.Checked
        '
        'POST通信
        '
        ' データ送信するURL
        m_postUrl = FormConfig.tbPostUrl.Text
        ' ログインID
        m_loginId = FormConfig.tbLoginId.Text
        ' ログインパスワード
        m_loginPasswd = FormConfig.tbLoginPasswd.Text
        '
        'SMTP設定
        '
        ' SMTPサーバ名
        m_smtpServer = FormConfig.tbSmtpServer.Text
        ' SMTPポート番号
        m_smtpPort = FormConfig.cbSmtpPort.Text
        ' TLS接続をサービスするかどうかのフラグ
        m_smtpUseSSL = FormConfig.cbSmtpUseSSL.Checked
        ' SMTP接続アカウント
        m_mailAccount = FormConfig.tbMailAccount.Text
        '  SMTP接続パスワード
        m_mailPasswd = FormConfig.tbMailPasswd.Text
        ' 送信元メールアドレス
        m_mailAddressFrom = FormConfig.tbMailAddressFrom.Text
        ' 送信先メールアドレス
        m_mailAddressTo = FormConfig.tbMailAddressTo.Text
        ' ヘルプWebページURL
        m_helpUrl = FormConfig.tbHelpUrl.Text
        '
        ' 付箋紙の設定
        '
        ' 付箋表題の表示
        m_headShowFlag = FormConfig.cbHeadShow.Checked
        ' 付箋の背景に画像表示する
        m_imageShowFlag = FormConfig.cbImageShow.Checked
        ' 付箋枠を表示する
        m_frameShowFlag = FormConfig.cbFrameShow.Checked
        ' 付箋位置をスナップする
        m_formSnapFlag = FormConfig.cbFormSnap.Checked
        ' 目標設定から日数
        m_goalSetDay = CDbl(FormConfig.nudGoalSet.Value)
        '
        ' タイトルフォーマットの使用
        '
        ' フォーマットの使用フラグ
        m_titleFormatEnabled = FormConfig.cbTitleFormatCheck.Checked
        ' フォーマットの使用
        m_titleFormatText = FormConfig.tbTitleFormatText.Text
        ' フォーマットの入力ガイド
        m_titleFormatNotice = FormConfig.tbTitleFormatNotice.Text
        '
        ' アラートメールの設定
        '
        ' アラートメール機能の使用フラグ
        m_alertMailEnabled = FormConfig.cbAlertMailCheck.Checked
        ' アラートウインドウ表示のフラグ
        m_alertWindowEnabled = FormConfig.cbAlertWindowEnabled.Checked
        ' アラートメール送信日
        m_alertMailDay = Double.Parse(FormConfig.cbAlertMailDay.Text)
        ' アラートメール送信時刻
        m_alertMailTime = CInt(FormConfig.nudAlertMailTime.Value * (1000 * 60))
        ' アラートメール送信時刻　初回
        m_alertFirstTime = CInt(FormConfig.nudAlertFirstTime.Value * (1000 * 60))
        '
        'タスクトレイ起動
        '
        '　スプラッシュスクリーンを表示するか
        m_splashFlag = FormConfig.cbSplash.Checked
        '
        'Forms起動シーケンス
        '
        '　起動時に表示する
        m_confirmFlag = FormConfig.cbConfirm.Checked
        '
        '入力文字色アップダウン
        '
        ' ヘッダー文字色
        m_tagItems.ThemaFontColor = FormConfig.lblThemaFontColor.BackColor.ToArgb()
        ' ヘッダー文字名
        m_tagItems.ThemaFontName = FormConfig.lblThemaFontName.Text
        ' ヘッダー文字サイズ
        m_tagItems.ThemaFontSize = CSng(FormConfig.lblThemaFontSize.Text)
        ' ヘッダー文字スタイル
        m_tagItems.ThemaFontStyle = GetFontStyleNo(FormConfig.lblThemaFontStyle.Text)
        ' PDCA文字色
        m_tagItems.PdcaFontColor = FormConfig.lblPdcaFontColor.BackColor.ToArgb()
        ' PDCA文字名
        m_tagItems.PdcaFontName = FormConfig.lblPdcaFontName.Text
        ' PDCA文字サイズ
        m_tagItems.PdcaFontSize = CSng(FormConfig.lblPdcaFontSize.Text)
        ' PDCA文字スタイル
        m_tagItems.PdcaFontStyle = GetFontStyleNo(FormConfig.lblPdcaFontStyle.Text)
        ' 入力文字色
        m_tagItems.HeadFontColor = FormConfig.lblHeadFontColor.BackColor.ToArgb()
        ' 背景色
        m_tagItems.BackColor = FormConfig.lblBackColor.BackColor.ToArgb()
        '
        ' ウインドウ透過
        '
        m_tagItems.TagOpacity = ((FormConfig.cbOpacity.SelectedIndex + 1) * 0.1)
        '
        ' ウインドウサイズ
        '
        m_tagItems.TagWidth = CInt(FormConfig.nudWidth.Value)
        ' CInt rounds the decimal value of the NumericUpDown control. The range set in
        ' SetConfigProperty bounds what the user could enter.
        m_tagItems.TagHeight = CInt(FormConfig.nudHeight.Value)
        '
        ' 背景色に画像を表示して良いかどうか
        '
        m_backgroundFlag = FormConfig.cbBackground.Checked
        '
        ' 背景に表示する画像のPATH（相対PATH）
        '
        m_backgroundPath = FormConfig.tbFileName.Text
        '
        ' 背景イメージのレイアウト設定
        '
        m_backgroundLayout = FormConfig.cbBackgroundLayout.SelectedIndex
        '
        ' 表示中の付箋紙すべてに設定すると変更がわかりにくいので次に起動するフォームにのみ設定する
        '
        If File.Exists(FormConfig.tbFileName.Text) = True And _
            m_backgroundFlag = True Then
            ' The previous image is disposed before it is replaced, which releases its file lock.
            If IsNothing(m_backImage) = False Then
                m_backImage.Dispose()
                m_backImage = Nothing
            End If
            ' The path is read from the text box, which SetConfigMember has just copied into
            ' m_backgroundPath, and it must hold an image file that FromFile can decode.
            m_backImage = System.Drawing.Image.FromFile(FormConfig.tbFileName.Text)
        Else
            ' Disabling the background or choosing a missing file clears the image on every
            ' existing note through the late-bound SetImageNothing. Only newly set images are
            ' deferred to the next form.
            For i As Integer = 0 To dgControl.Rows.Count - 1
                dgControl(TAG_COL_NO, i).Value.SetImageNothing()
            Next
            FormConfig.pbBackground.BackgroundImage = Nothing

            If IsNothing(m_backImage) = False Then
                m_backImage.Dispose()
                m_backImage = Nothing
            End If
        End If
        '
        'セットアップフラグ
        '
        m_passwdModifyFlag = True
        ' Both modification flags are raised, so a settings save marks the security sheet as
        ' modified, as CreateNewItem does.
        PwkModifyFlag = True
    End Sub
    '
    ' セキュリティシートの読み込み
    '
    Public Sub ReadPasswdFile(ByRef passwd As String, ByRef confirm As Boolean)
        ' buf stays empty when the file ends before the second line, because ReadLine then returns
        ' Nothing, which compares equal to the empty string.
        Dim buf As String = ""
        Dim sr As StreamReader = Nothing

        Try
            ' 暗号鍵、暗号化文字列確認キーの読み込み
            sr = New StreamReader(GetPwdFilePath(), System.Text.Encoding.Default)
            passwd = sr.ReadLine()
            buf = sr.ReadLine()

            Dim crpt As New CCrypter()
            ' The key from line one drives the comparison below. A file with no lines passes
            ' Nothing here.
            crpt.SetEncryptKey(passwd)

            ' The flag is never decrypted. Instead the strings "True" and "False" are each
            ' encrypted with the same key, and line two is compared with the results.
            If buf = crpt.EncryptStringData(CStr(True)) Then
                ' 暗号化された確認キー(True)と一致
                confirm = True
            ElseIf buf = crpt.EncryptStringData(CStr(False)) Then
                ' 暗号化された確認キー(False)と一致
                confirm = False
            Else
                ' A second line that matches neither encrypted value, including an empty one,
                ' counts as True.
                confirm = True
            End If
        Catch ex As Exception
            ' Errors reach the caller, since no defaults are assigned here. The Finally block
            ' still closes the reader.
            Throw ex
        Finally
            If IsNothing(sr) = False Then
                sr.Close()
            End If
        End Try

    End Sub

    '
    '付箋文字スタイルから文字列→数値を取得する
    '
    Public Function GetFontStyleNo(ByVal style As String) As FontStyle
        ' Returns Regular for any text that matches none of the four labels, the inverse of
        ' GetFontStyleStr.
        Select Case style
            Case FONT_STYLE_REGULAR
                Return FontStyle.Regular
            Case FONT_STYLE_BOLD
                Return FontStyle.Bold
            Case FONT_STYLE_ITALIC
                Return FontStyle.Italic
            Case FONT_STYLE_BOLD_ITALIC
                Return FontStyle.Bold Or FontStyle.Italic
        End Select
        Return FontStyle.Regular
    End Function
    
    '
    ' タスクトレイの操作画面を閉じる
    '
    Private Sub msmiClose_Click(sender As Object, e As EventArgs) Handles msmiClose.Click
        ' m_formVisible is kept in step with Visible, so ShowControlScreen and later code can tell
        ' whether the main screen is showing.
        m_formVisible = False
        Me.Visible = False
    End Sub

    '
    ' タスクトレイの操作画面を表示する
    '
    Private Sub cmmiControl_Click(sender As Object, e As EventArgs) Handles cmmiControl.Click
        ' Opening from the tray menu takes the same path as any other call to ShowControlScreen.
        ShowControlScreen()
    End Sub

    '
    ' コントロール画面を表示する
    '
    Public Sub ShowControlScreen()
        '
        ' タスクトレイ常駐ならパスワードセキュリティシートを変更したフラグを立てる
        '
        PwkModifyFlag = True
        'フォームをタスクバーに表示
        Me.ShowInTaskbar = True
        'フォームを表示
        Me.Visible = True
        Me.m_formVisible = True
        '
        ' ウインドウの復元
        '
        If (m_formState = FormWindowState.Minimized) Then
            ' A window stored as minimized opens as Normal, so it actually appears. Maximized and
            ' Normal are restored as stored.
            Me.WindowState = FormWindowState.Normal
        Else
            Me.WindowState = m_formState
        End If
        '位置の復元
        ' Position and size are applied after WindowState is set, each pair at once: FormMain_Move
        ' and FormMain_Resize store both values of a pair on each change.
        Me.Location = New Point(m_mainLeft, m_mainTop)
        '大きさの復元
        Me.Size = New Size(m_mainWidth, m_mainHeight)
        '最前面に表示
        Me.TopMost = True
        ' Setting TopMost and clearing it again brings the window to the front without leaving it
        ' always on top.
        Me.TopMost = False

        ' PullbackForm is only applied in Normal state, since a maximized window already covers
        ' the working area.
        If (WindowState = FormWindowState.Normal) Then
            '通常サイズの時は四角をスナップの位置に戻す
            PullbackForm(Me)
        End If
    End Sub
End Class
