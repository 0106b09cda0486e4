' Saves and restores the form's settings. SaveXmlFile writes a password file and, when
' m_xmlEnabled allows it, rewrites the data file by writing a temporary file and then swapping it
' in with a backup. If a write fails, the user's answer to an error dialog decides whether it
' retries or gives up. WriteConfigInfo writes the common settings block as XML elements whose text
' is encrypted with m_setPasswd as key, and GetDataByXML reads one element back and decrypts it,
' falling back to a default. InitConfigInfo resets the shared settings fields, and InitXmlFile
' additionally resets window geometry, the 16 custom colors and tag members; the flags
' m_passwdModifyFlag, m_pwkModifyFlag and m_xmlEnabled decide which files a save touches.
Imports System.IO
Imports System.Xml
Imports System.Text

#Disable Warning BC42105 ' 関数はすべてのパスで値を返しません。

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

#Region " データの取得 "

    '------------------------------------------------------------------------------------------------------------
    '   機能：設定情報登録ファイルの保存
    ' 
    '   引数：exitFlag 保存に失敗した場合の動作
    '
    '戻り値：処理を続行する場合True、キャンセルされた場合False
    '------------------------------------------------------------------------------------------------------------
    Public Function SaveXmlFile(Optional ByVal exitFlag As ESaveMode = ESaveMode.RetryCancel) As Boolean
        ' パスワード未設定時は保存処理を行わず終了する
        If m_setPasswd = "" Then
            ' With no password there is no key for CCrypter, so nothing is written and the caller
            ' is told to carry on.
            Return True
        End If

        ' 終了フラグを初期化
        Static finishFlag As Boolean = False
        ' ret becomes the function result in the Finally block; it stays True unless a failure
        ' dialog chooses to cancel or the exitFlag is an unhandled mode.
        Dim ret As Boolean = True

        'カーソルを保存
        Dim saveCursor As Cursor
        Dim crypter As CCrypter
        ' Declared outside the loop so the Finally block can close whichever writer the current
        ' pass opened.
        Dim streamWriter As StreamWriter = Nothing

        ' The cursor is captured once, so every retry pass and every exit path restores the cursor
        ' that was showing before the first attempt.
        saveCursor = Cursor.Current

        ' 暗号化クラスのインスタンスを生成
        crypter = New CCrypter
        ' 暗号化キーを設定
        crypter.SetEncryptKey(m_setPasswd)

        ' データの保存が完了するまでループ
        Do
            ' Each pass of the loop is one full save attempt; an exception lands in the Catch,
            ' whose dialog answer sets finishFlag and so decides whether the Loop While condition
            ' runs another pass.
            Try
                'カーソルを時計にする
                Cursor.Current = Cursors.WaitCursor

                'パスワードファイルの保存
                If m_passwdModifyFlag Then
                    'パスワードの保存場所を取得
                    Dim pwdFilename As String = GetPwdFilePath()
                    'ファイル書き込みクラスのインスタンスを生成
                    streamWriter = New StreamWriter(pwdFilename, False, System.Text.Encoding.Default)
                    'パスワードの保存
                    streamWriter.WriteLine(m_setPasswd)
                    ' The second line of the password file is m_confirmFlag converted to text with
                    ' CStr and encrypted with the same key, so reading it back needs the password
                    ' on the first line.
                    streamWriter.WriteLine(crypter.EncryptStringData(CStr(m_confirmFlag)))
                    'フラグを初期化
                    m_passwdModifyFlag = False
                    ' WriteConfigInfo encrypts every value with m_setPasswd, so a newly saved
                    ' password means the data file has to be rewritten under the new key.
                    If m_xmlEnabled Then
                        'データファイルの更新を指示
                        m_pwkModifyFlag = True
                    End If
                End If

                ' データファイルの更新が指示されている場合
                If m_pwkModifyFlag Then
                    ' パスワード設定ファイルへの書き込みが許可されていなければ抜ける
                    If Not m_xmlEnabled Then
                        ' Exit Do skips the cursor reset and finishFlag below, but Finally still
                        ' runs, so the cursor is restored and the function returns ret (True).
                        Exit Do
                    End If

                    'データベース保存場所を取得
                    Dim filename As String = GetPwkFilename()

                    ' Writing to a fresh temporary file first means a write that fails partway
                    ' never touches the existing data file.
                    Dim tempName As String = Path.GetTempFileName()
                    Dim backName As String = GetPwkBakupFilename()

                    ' 一時ファイルにデータを書き込む
                    Dim writer As New CTagWriter(tempName)
                    ' If WriteXMLInfo reports failure no file is swapped and m_pwkModifyFlag stays
                    ' set, so the next call to SaveXmlFile tries the data file again.
                    If CBool(writer.WriteXMLInfo()) Then

                        ' Rotation order matters. File.Move throws if the target exists, so the
                        ' old backup is deleted first, the current file becomes the backup, and
                        ' then the temp file takes its name.
                        If File.Exists(filename) Then
                            File.Delete(backName)
                            File.Move(filename, backName)
                        End If
                        File.Move(tempName, filename)

                        ' The flag is cleared only after the new file is in place, so any earlier
                        ' exception leaves the data file marked as still needing a save.
                        m_pwkModifyFlag = False
                    End If
                End If
                'カーソルを元に戻す
                Cursor.Current = saveCursor
                ' finishFlag is Static, so its value carries between calls. A successful pass sets
                ' it True here, which ends the loop.
                finishFlag = True
            Catch ex As Exception
                ' exitFlag picks the dialog. RetryCancel offers only retry or cancel, while
                ' AppliExit adds a third choice to carry on without saving.
                Select Case exitFlag
                    Case ESaveMode.RetryCancel
                        If MessageBox.Show("データの書き込みに失敗しました。" & ControlChars.CrLf & ControlChars.CrLf & _
                                            "プログラムの保存されているメディアが取外されていないか、" & ControlChars.CrLf & _
                                            "容量がいっぱいになっていないか等を確認してください。" & ControlChars.CrLf & _
                                            "※ 例：プログラムの入っているＵＳＢメモリが抜かれていないか等" & ControlChars.CrLf & ControlChars.CrLf & _
                                            "メディアの状態を確認した後、「再試行」をクリックしてください。", _
                                            Application.ProductName, _
                                            MessageBoxButtons.RetryCancel, _
                                            MessageBoxIcon.Error) = Windows.Forms.DialogResult.Retry Then
                            ' 再試行
                            ret = True
                            ' Retry keeps ret True and clears finishFlag, so the Loop While
                            ' condition runs another full pass.
                            finishFlag = False
                        Else
                            ' キャンセル
                            ret = False
                            ' Cancel makes the function return False, so the caller can stop
                            ' whatever action triggered the save.
                            finishFlag = True
                        End If
                    Case ESaveMode.AppliExit
                        ' In this mode Yes retries, No returns True with the data unsaved so the
                        ' caller can go ahead, and Cancel returns False.
                        Dim msgRet As DialogResult = MessageBox.Show("データの書き込みに失敗しました。" & ControlChars.CrLf & ControlChars.CrLf & _
                                            "プログラムの保存されているメディアが取外されていないか、" & ControlChars.CrLf & _
                                            "容量がいっぱいになっていないか等を確認してください。" & ControlChars.CrLf & _
                                            "※ 例：プログラムの入っているＵＳＢメモリが抜かれていないか等" & ControlChars.CrLf & ControlChars.CrLf & _
                                            "メディアの状態を確認した後、再試行する場合は「はい」を、" & ControlChars.CrLf & _
                                            "データを保存せずに終了する場合は「いいえ」を、" & ControlChars.CrLf & _
                                            "プログラムを終了しない場合は「キャンセル」をクリックしてください。", _
                                            Application.ProductName, _
                                            MessageBoxButtons.YesNoCancel, _
                                            MessageBoxIcon.Error)
                        Select Case msgRet
                            Case Windows.Forms.DialogResult.Yes
                                ' Yesなら再試行
                                ret = True
                                finishFlag = False
                            Case Windows.Forms.DialogResult.No
                                ' Noなら終了
                                ret = True
                                finishFlag = True
                            Case Windows.Forms.DialogResult.Cancel
                                ' Cancelならキャンセル
                                ret = False
                                finishFlag = True
                            ' No dialog result is handled here, so finishFlag and ret keep their
                            ' current values; because finishFlag is Static, that value may come
                            ' from an earlier call.
                            Case Else
                                ' それ以外は何もしない
                        End Select
                    ' Any other ESaveMode value gives up at once without a dialog and reports
                    ' failure.
                    Case Else
                        ' 失敗しても終了
                        finishFlag = True
                        ret = False
                End Select

            Finally
                ' Only the password-file pass creates a StreamWriter; closing it flushes the two
                ' lines to disk.
                If Not (IsNothing(streamWriter)) Then
                    streamWriter.Close()
                End If
                ' The result is set by assigning to the function name instead of a Return
                ' statement, which is why warning BC42105 is disabled at the top of the file.
                SaveXmlFile = ret
                Cursor.Current = saveCursor

            End Try

        Loop While (finishFlag = False)

    End Function

    '------------------------------------------------------------------------------------------------------------
    '   機能：画面や設定情報等の初期化
    ' 
    '   引数：なし
    '
    '戻り値：なし
    '------------------------------------------------------------------------------------------------------------
    Public Sub InitXmlFile()
        ' 各設定情報の初期化
        InitConfigInfo()
        ' These window values are set here and not in InitConfigInfo, so InitConfigInfo alone
        ' leaves the window state untouched.
        m_formVisible = True
        m_formState = FormWindowState.Normal
        ' These four values are saved later by WriteConfigInfo as ELE_MAIN_LEFT/TOP/WIDTH/HEIGHT,
        ' so after a reset the next save stores the initial geometry.
        m_mainLeft = INIT_MAIN_LEFT
        m_mainTop = INIT_MAIN_TOP
        m_mainWidth = INIT_MAIN_WIDTH
        m_mainHeight = INIT_MAIN_HEIGHT
        ' カスタム色の初期化
        Me.m_arColors = New Integer() {INIT_CUSTOM_COLOR1, _
                                       INIT_CUSTOM_COLOR2, _
                                       INIT_CUSTOM_COLOR3, _
                                       INIT_CUSTOM_COLOR4, _
                                       INIT_CUSTOM_COLOR5, _
                                       INIT_CUSTOM_COLOR6, _
                                       INIT_CUSTOM_COLOR7, _
                                       INIT_CUSTOM_COLOR8, _
                                       INIT_CUSTOM_COLOR9, _
                                       INIT_CUSTOM_COLOR10, _
                                       INIT_CUSTOM_COLOR11, _
                                       INIT_CUSTOM_COLOR12, _
                                       INIT_CUSTOM_COLOR13, _
                                       INIT_CUSTOM_COLOR14, _
                                       INIT_CUSTOM_COLOR15, _
                                       INIT_CUSTOM_COLOR16}
        'タグ情報の初期化
        m_tagItems.InitTagMember()
        'デフォルトタグ情報の初期化
        m_tagItems.InitDefaultMember()
    End Sub
    '------------------------------------------------------------------------------------------------------------
    '   機能：各設定情報の初期化
    ' 
    '   引数：なし
    '
    '戻り値：なし
    '------------------------------------------------------------------------------------------------------------
    Public Sub InitConfigInfo()
        '共通データの初期化
        m_postUrl = ""
        ' Unlike the other text fields, the help URL starts from a constant instead of an empty
        ' string.
        m_helpUrl = INIT_HELP_URL
        m_loginId = ""
        m_loginPasswd = ""
        m_headShowFlag = True
        m_imageShowFlag = True
        m_frameShowFlag = True
        m_formSnapFlag = True
        m_goalSetDay = INIT_GOAL_SET_DAY
        m_smtpServer = ""
        m_smtpPort = INIT_SMTP_PORT
        ' m_smtpUseSSL is held as a string, so CStr(False) stores the text "False".
        ' WriteConfigInfo then writes it without conversion, whereas m_pop3UseSSL is a Boolean and
        ' is converted there.
        m_smtpUseSSL = CStr(False)
        m_mailAccount = ""
        m_mailPasswd = ""
        m_mailAddressFrom = ""
        m_mailAddressTo = ""
        m_mailToHistory = ""
        m_alertMailEnabled = False
        m_alertWindowEnabled = True
        m_alertMailDay = INIT_ALERT_MAIL_DAY
        m_alertMailTime = INIT_ALERT_MAIL_TIME
        m_alertFirstTime = INIT_ALERT_FIRST_TIME
        m_titleFormatEnabled = True
        ' The title format text and the POP3 subject filter text start with the same string.
        m_titleFormatText = "【ＰＤＣＡデスクトップ付箋】"
        m_titleFormatNotice = INIT_TITLE_FORMAT_NOTICE
        m_pop3Server = ""
        m_pop3Port = INIT_POP3_PORT
        m_pop3Account = ""
        m_pop3Passwd = ""
        m_pop3AutoCreate = False
        m_pop3Interval = INIT_POP3_INTERVAL
        m_pop3FirstTime = INIT_POP3_FIRSTTIME
        m_pop3SubjectCheck = True
        m_pop3SubjectText = "【ＰＤＣＡデスクトップ付箋】"
        ' The date is stored as an OLE Automation Double. Date.Parse uses the current culture, so
        ' INIT_POP3_LATESTDATE must be in a format that culture accepts.
        m_pop3LatestDate = Date.Parse(INIT_POP3_LATESTDATE).ToOADate()
        m_pop3UseAPOP = False
        m_pop3UseSSL = False
        m_splashFlag = True
        m_backgroundFlag = False
        m_backgroundPath = ""
        ' Saved later as a number through CByte, so the enum values must stay in byte range.
        m_backgroundLayout = EBackgroundLayout.Stretch
    End Sub

    '------------------------------------------------------------------------------------------------------------
    '   機能：設定情報登録ファイルの読込み
    ' 
    '   引数：filePath 読込み対象ファイル
    '
    '戻り値：ファイルが存在した場合True、存在しない場合False
    '------------------------------------------------------------------------------------------------------------
    Public Function ReadXmlFile(ByVal filePath As String)
        ' データファイルが存在する場合
        If File.Exists(filePath) Then
            ' XMLデータリーダーの生成
            Dim reader As CTagReader
            ' The result reflects only whether the file exists. It is True even if reading finds
            ' no usable data. With no As clause, the Boolean is returned as Object.
            reader = New CTagReader(filePath)
            reader.ReadXMLInfo()
            Return True
        End If
        Return False
    End Function

    '------------------------------------------------------------------------------------------------------------
    '   機能：各設定情報の書込み
    ' 
    '   引数：xmlWtr 書込み対象
    '
    '戻り値：なし
    '------------------------------------------------------------------------------------------------------------
    Public Sub WriteConfigInfo(ByVal xmlWtr As XmlTextWriter)
        ' 開始タグの書込み
        xmlWtr.WriteStartElement(NODE_START_COMMON)

        '　暗号化クラスのインスタンスを生成
        Dim crypter As CCrypter = New CCrypter
        '　暗号化キーを設定
        crypter.SetEncryptKey(m_setPasswd)
        ' 各データの書込み
        xmlWtr.WriteElementString(ELE_POST_URL, crypter.EncryptStringData(m_postUrl))
        ' Every value goes through CStr (where needed) and then EncryptStringData with the key
        ' m_setPasswd, so reading it back needs a CCrypter set with the same password.
        xmlWtr.WriteElementString(ELE_HELP_URL, crypter.EncryptStringData(m_helpUrl))
        xmlWtr.WriteElementString(ELE_LOGIN_ID, crypter.EncryptStringData(m_loginId))
        xmlWtr.WriteElementString(ELE_LOGIN_PASSWD, crypter.EncryptStringData(m_loginPasswd))
        xmlWtr.WriteElementString(ELE_HEAD_SHOW_FLAG, crypter.EncryptStringData(CStr(m_headShowFlag)))
        xmlWtr.WriteElementString(ELE_IMAGE_SHOW_FLAG, crypter.EncryptStringData(CStr(m_imageShowFlag)))
        xmlWtr.WriteElementString(ELE_FRAME_SHOW_FLAG, crypter.EncryptStringData(CStr(m_frameShowFlag)))
        xmlWtr.WriteElementString(ELE_FORM_SNAP_FLAG, crypter.EncryptStringData(CStr(m_formSnapFlag)))
        xmlWtr.WriteElementString(ELE_GOAL_SET_DAY, crypter.EncryptStringData(CStr(m_goalSetDay)))
        xmlWtr.WriteElementString(ELE_SMTP_SERVER, crypter.EncryptStringData(m_smtpServer))
        ' m_smtpPort is passed without CStr, unlike m_pop3Port, so it is written in whatever form
        ' the field already holds.
        xmlWtr.WriteElementString(ELE_SMTP_PORT, crypter.EncryptStringData(m_smtpPort))
        xmlWtr.WriteElementString(ELE_SMTP_USESSL, crypter.EncryptStringData(m_smtpUseSSL))
        xmlWtr.WriteElementString(ELE_MAIL_ACCOUNT, crypter.EncryptStringData(m_mailAccount))
        xmlWtr.WriteElementString(ELE_MAIL_PASSWD, crypter.EncryptStringData(m_mailPasswd))
        xmlWtr.WriteElementString(ELE_MAIL_ADDRESS_FROM, crypter.EncryptStringData(m_mailAddressFrom))
        xmlWtr.WriteElementString(ELE_MAIL_ADDRESS_TO, crypter.EncryptStringData(m_mailAddressTo))
        xmlWtr.WriteElementString(ELE_MAIL_TO_HISTORY, crypter.EncryptStringData(m_mailToHistory))
        xmlWtr.WriteElementString(ELE_ALERT_MAIL_ENABLED, crypter.EncryptStringData(CStr(m_alertMailEnabled)))
        xmlWtr.WriteElementString(ELE_ALERT_WINDOW_ENABLED, crypter.EncryptStringData(CStr(m_alertWindowEnabled)))
        xmlWtr.WriteElementString(ELE_ALERT_MAIL_DAY, crypter.EncryptStringData(CStr(m_alertMailDay)))
        xmlWtr.WriteElementString(ELE_ALERT_MAIL_TIME, crypter.EncryptStringData(CStr(m_alertMailTime)))
        xmlWtr.WriteElementString(ELE_ALERT_FIRST_TIME, crypter.EncryptStringData(CStr(m_alertFirstTime)))
        xmlWtr.WriteElementString(ELE_TITLE_FORMAT_ENABLED, crypter.EncryptStringData(CStr(m_titleFormatEnabled)))
        xmlWtr.WriteElementString(ELE_TITLE_FORMAT_TEXT, crypter.EncryptStringData(m_titleFormatText))
        xmlWtr.WriteElementString(ELE_TITLE_FORMAT_NOTICE, crypter.EncryptStringData(m_titleFormatNotice))
        xmlWtr.WriteElementString(ELE_POP3_SERVER, crypter.EncryptStringData(m_pop3Server))
        xmlWtr.WriteElementString(ELE_POP3_PORT, crypter.EncryptStringData(CStr(m_pop3Port)))
        xmlWtr.WriteElementString(ELE_POP3_ACCOUNT, crypter.EncryptStringData(m_pop3Account))
        xmlWtr.WriteElementString(ELE_POP3_PASSWD, crypter.EncryptStringData(m_pop3Passwd))
        xmlWtr.WriteElementString(ELE_POP3_AUTOCREATE, crypter.EncryptStringData(CStr(m_pop3AutoCreate)))
        xmlWtr.WriteElementString(ELE_POP3_INTERVAL, crypter.EncryptStringData(CStr(m_pop3Interval)))
        xmlWtr.WriteElementString(ELE_POP3_FIRSTTIME, crypter.EncryptStringData(CStr(m_pop3FirstTime)))
        xmlWtr.WriteElementString(ELE_POP3_SUBJECTCHECK, crypter.EncryptStringData(CStr(m_pop3SubjectCheck)))
        xmlWtr.WriteElementString(ELE_POP3_SUBJECTTEXT, crypter.EncryptStringData(m_pop3SubjectText))
        ' CStr of the OLE date Double uses the current culture's number format, so the stored text
        ' depends on the machine's regional settings.
        xmlWtr.WriteElementString(ELE_POP3_LATESTDATE, crypter.EncryptStringData(CStr(m_pop3LatestDate)))
        xmlWtr.WriteElementString(ELE_POP3_USEAPOP, crypter.EncryptStringData(CStr(m_pop3UseAPOP)))
        xmlWtr.WriteElementString(ELE_POP3_USESSL, crypter.EncryptStringData(CStr(m_pop3UseSSL)))
        xmlWtr.WriteElementString(ELE_MAIN_LEFT, crypter.EncryptStringData(CStr(m_mainLeft)))
        xmlWtr.WriteElementString(ELE_MAIN_TOP, crypter.EncryptStringData(CStr(m_mainTop)))
        xmlWtr.WriteElementString(ELE_MAIN_WIDTH, crypter.EncryptStringData(CStr(m_mainWidth)))
        xmlWtr.WriteElementString(ELE_MAIN_HEIGHT, crypter.EncryptStringData(CStr(m_mainHeight)))
        xmlWtr.WriteElementString(ELE_SPLASH_FLAG, crypter.EncryptStringData(CStr(m_splashFlag)))
        xmlWtr.WriteElementString(ELE_BACKGROUND_FLAG, crypter.EncryptStringData(CStr(m_backgroundFlag)))
        xmlWtr.WriteElementString(ELE_BACKGROUND_PATH, crypter.EncryptStringData(m_backgroundPath))
        ' The layout enum is written as its numeric value, for example Stretch becomes its byte
        ' value instead of the name.
        xmlWtr.WriteElementString(ELE_BACKGROUND_LAYOUT, crypter.EncryptStringData(CStr(CByte(m_backgroundLayout))))
        xmlWtr.WriteElementString(ELE_FORM_VISIBLE, crypter.EncryptStringData(CStr(m_formVisible)))
        ' The window state is stored as its integer value; FormWindowState.Normal, set by
        ' InitXmlFile, is written as 0.
        xmlWtr.WriteElementString(ELE_FORM_STATE, crypter.EncryptStringData(CStr(CInt(m_formState))))
        ' Column widths are read live from dgControl rather than from fields, so the grid must
        ' already have all these columns when a save runs.
        xmlWtr.WriteElementString(ELE_REMOVE_WIDTH, crypter.EncryptStringData(CStr(dgControl.Columns(REMOVE_COL_NO).Width)))
        xmlWtr.WriteElementString(ELE_UNREAD_WIDTH, crypter.EncryptStringData(CStr(dgControl.Columns(UNREAD_COL_NO).Width)))
        xmlWtr.WriteElementString(ELE_THEMA_WIDTH, crypter.EncryptStringData(CStr(dgControl.Columns(THEMA_COL_NO).Width)))
        xmlWtr.WriteElementString(ELE_CREATE_WIDTH, crypter.EncryptStringData(CStr(dgControl.Columns(CREATE_COL_NO).Width)))
        xmlWtr.WriteElementString(ELE_STAGE_WIDTH, crypter.EncryptStringData(CStr(dgControl.Columns(STAGE_COL_NO).Width)))
        xmlWtr.WriteElementString(ELE_PRIORITY_WIDTH, crypter.EncryptStringData(CStr(dgControl.Columns(PRIORITY_COL_NO).Width)))
        xmlWtr.WriteElementString(ELE_START_WIDTH, crypter.EncryptStringData(CStr(dgControl.Columns(START_COL_NO).Width)))
        xmlWtr.WriteElementString(ELE_GOAL_WIDTH, crypter.EncryptStringData(CStr(dgControl.Columns(GOAL_COL_NO).Width)))
        xmlWtr.WriteElementString(ELE_FINAL_DAY_WIDTH, crypter.EncryptStringData(CStr(dgControl.Columns(FINAL_COL_NO).Width)))
        xmlWtr.WriteElementString(ELE_SEND_WIDTH, crypter.EncryptStringData(CStr(dgControl.Columns(SEND_COL_NO).Width)))
        xmlWtr.WriteElementString(ELE_PLAN_WIDTH, crypter.EncryptStringData(CStr(dgControl.Columns(PLAN_COL_NO).Width)))
        xmlWtr.WriteElementString(ELE_DO_WIDTH, crypter.EncryptStringData(CStr(dgControl.Columns(DO_COL_NO).Width)))
        xmlWtr.WriteElementString(ELE_CHECK_WIDTH, crypter.EncryptStringData(CStr(dgControl.Columns(CHECK_COL_NO).Width)))
        xmlWtr.WriteElementString(ELE_ACT_WIDTH, crypter.EncryptStringData(CStr(dgControl.Columns(ACT_COL_NO).Width)))
        xmlWtr.WriteElementString(ELE_FILEPATH_WIDTH, crypter.EncryptStringData(CStr(dgControl.Columns(FILEPATH_COL_NO).Width)))
        xmlWtr.WriteElementString(ELE_COLOR_WIDTH, crypter.EncryptStringData(CStr(dgControl.Columns(COLOR_COL_NO).Width)))
        xmlWtr.WriteElementString(ELE_POST_WIDTH, crypter.EncryptStringData(CStr(dgControl.Columns(POST_COL_NO).Width)))
        ' The indexes 0 through 15 require m_arColors to hold at least 16 entries; InitXmlFile
        ' builds it with exactly 16.
        xmlWtr.WriteElementString(ELE_CUSTOM_COLOR1, crypter.EncryptStringData(CStr(m_arColors(0))))
        xmlWtr.WriteElementString(ELE_CUSTOM_COLOR2, crypter.EncryptStringData(CStr(m_arColors(1))))
        xmlWtr.WriteElementString(ELE_CUSTOM_COLOR3, crypter.EncryptStringData(CStr(m_arColors(2))))
        xmlWtr.WriteElementString(ELE_CUSTOM_COLOR4, crypter.EncryptStringData(CStr(m_arColors(3))))
        xmlWtr.WriteElementString(ELE_CUSTOM_COLOR5, crypter.EncryptStringData(CStr(m_arColors(4))))
        xmlWtr.WriteElementString(ELE_CUSTOM_COLOR6, crypter.EncryptStringData(CStr(m_arColors(5))))
        xmlWtr.WriteElementString(ELE_CUSTOM_COLOR7, crypter.EncryptStringData(CStr(m_arColors(6))))
        xmlWtr.WriteElementString(ELE_CUSTOM_COLOR8, crypter.EncryptStringData(CStr(m_arColors(7))))
        xmlWtr.WriteElementString(ELE_CUSTOM_COLOR9, crypter.EncryptStringData(CStr(m_arColors(8))))
        xmlWtr.WriteElementString(ELE_CUSTOM_COLOR10, crypter.EncryptStringData(CStr(m_arColors(9))))
        xmlWtr.WriteElementString(ELE_CUSTOM_COLOR11, crypter.EncryptStringData(CStr(m_arColors(10))))
        xmlWtr.WriteElementString(ELE_CUSTOM_COLOR12, crypter.EncryptStringData(CStr(m_arColors(11))))
        xmlWtr.WriteElementString(ELE_CUSTOM_COLOR13, crypter.EncryptStringData(CStr(m_arColors(12))))
        xmlWtr.WriteElementString(ELE_CUSTOM_COLOR14, crypter.EncryptStringData(CStr(m_arColors(13))))
        xmlWtr.WriteElementString(ELE_CUSTOM_COLOR15, crypter.EncryptStringData(CStr(m_arColors(14))))
        ' Writes the last color, index 15, so all sixteen entries set up by InitXmlFile are saved
        ' before the tag defaults are written.
        xmlWtr.WriteElementString(ELE_CUSTOM_COLOR16, crypter.EncryptStringData(CStr(m_arColors(15))))

        ' デフォルトタグ情報の書込み
        m_tagItems.WriteDefaultInfo(xmlWtr, crypter)

        ' 終了タグの書込み
        xmlWtr.WriteEndElement()

        ' 改行の書込み
        xmlWtr.WriteString(CHAR_CR_LF)
    End Sub

#End Region

#Region " ユーティリティ "
    '------------------------------------------------------------------------------------------------------------
    '   機能：ＭＤ５ハッシュの取得関数
    ' 
    '   引数：targetString 対象文字列
    '
    '戻り値：ハッシュ文字（String型）
    '------------------------------------------------------------------------------------------------------------
    Public Function Md5EncryptString(ByVal targetString As String) As String

        Dim hashData As Byte()
        ' ASCII encoding turns each non-ASCII character into '?', so different non-ASCII inputs of
        ' equal length can produce the same hash.
        Dim byteDatas As Byte() = System.Text.Encoding.ASCII.GetBytes(targetString)

        Dim md5Provider As Security.Cryptography.MD5CryptoServiceProvider =
          New Security.Cryptography.MD5CryptoServiceProvider()

        ' MD5 always yields 16 bytes.
        hashData = md5Provider.ComputeHash(byteDatas)

        Dim hashResult As System.Text.StringBuilder = New System.Text.StringBuilder
        For Each s As Byte In hashData
            ' "X2" writes each byte as two uppercase hex digits with a leading zero, for example
            ' 10 becomes "0A", so the result is always 32 characters.
            hashResult.Append(s.ToString("X2"))
        Next s

        Return hashResult.ToString()
    End Function
    '------------------------------------------------------------------------------------------------------------
    '   機能：XMLデータから指定した要素の値を取得
    '   引数：xmlDoc XMLデータ
    '         name 要素名
    '         defaultValue 要素が無い場合の値
    '         crypter 暗号化クラス
    '戻り値：要素名に対応するデータ
    '------------------------------------------------------------------------------------------------------------
    Private Function GetDataByXML(ByVal xmlDoc As XmlDocument, ByVal name As String, ByVal defaultValue As String, ByVal crypter As CCrypter) As String
        Dim result As XmlNodeList
        Try
            ' GetElementsByTagName searches the whole document, so the element can sit at any
            ' depth and its position among siblings does not matter.
            result = xmlDoc.GetElementsByTagName(name)

            ' When several elements share the name, only the first one in document order is
            ' decrypted.
            If result.Count > 0 Then
                Return crypter.DecryptString(result.Item(0).InnerText)
            End If

        Catch ex As Exception
            ' A failure while decrypting shows the element name and then falls through to the
            ' default instead of stopping the load.
            MessageBox.Show("ファイル読み込み時にエラーが発生しました。" & ControlChars.CrLf & "項目" & name)
        End Try
        ' The default is returned as given, without decryption, both when the element is missing
        ' and after an error.
        Return defaultValue
    End Function

#End Region


End Class
