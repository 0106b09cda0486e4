' Loads the main window's saved settings from an XML node and posts a tag's PDCA texts to a web
' address as a form submission. ReadCommonInfo fills the form's m_ fields, the grid column widths,
' the custom colours and the window bounds. It then loads or releases the background image and
' passes the same node to m_tagItems for its defaults. PostDateProcess checks the credentials, URL
' and tag, posts with WebClient and acts on one of three fixed reply strings. With flg False it
' posts only the credentials, as a check. After a successful tag post it stamps PostDate, then
' saves and refreshes through SaveXmlFile and UpdateItems; GetDateStr formats an earlier PostDate
' for the resend prompt.
Imports System.Xml
Imports System.Text
Imports System.IO
Imports System.IO.Compression
Imports System.Net

Partial Public Class FormMain
    Inherits Form

#Region "Declaration"

#Region "Declaration-member"
#End Region

#End Region

#Region "Method-XML"
    ''' <summary>
    ''' read common information from node.
    ''' </summary>
    Public Sub ReadCommonInfo(ByVal xmlNode As XmlNode, ByVal crypter As CCrypter)
        ' Loading the node's OuterXml into a new XmlDocument makes that node the document root, so
        ' every GetDataByXML lookup below sees only this node's content.
        Dim doc = New XmlDocument
        doc.LoadXml(xmlNode.OuterXml)


        ' Each call passes the element name, a fallback value whose type matches the field
        ' (String, Boolean, numeric constant or enum), and the same crypter.
        m_postUrl = GetDataByXML(doc, ELE_POST_URL, "", crypter)
        m_helpUrl = GetDataByXML(doc, ELE_HELP_URL, INIT_HELP_URL, crypter)
        m_loginId = GetDataByXML(doc, ELE_LOGIN_ID, "", crypter)
        m_loginPasswd = GetDataByXML(doc, ELE_LOGIN_PASSWD, "", crypter)
        m_headShowFlag = GetDataByXML(doc, ELE_HEAD_SHOW_FLAG, True, crypter)
        m_imageShowFlag = GetDataByXML(doc, ELE_IMAGE_SHOW_FLAG, True, crypter)
        m_frameShowFlag = GetDataByXML(doc, ELE_FRAME_SHOW_FLAG, True, crypter)
        m_formSnapFlag = GetDataByXML(doc, ELE_FORM_SNAP_FLAG, True, crypter)
        m_goalSetDay = GetDataByXML(doc, ELE_GOAL_SET_DAY, INIT_GOAL_SET_DAY, crypter)

        m_smtpServer = GetDataByXML(doc, ELE_SMTP_SERVER, "", crypter)
        m_smtpPort = GetDataByXML(doc, ELE_SMTP_PORT, INIT_SMTP_PORT, crypter)
        m_smtpUseSSL = GetDataByXML(doc, ELE_SMTP_USESSL, False, crypter)
        m_mailAccount = GetDataByXML(doc, ELE_MAIL_ACCOUNT, "", crypter)
        m_mailPasswd = GetDataByXML(doc, ELE_MAIL_PASSWD, "", crypter)
        m_mailAddressFrom = GetDataByXML(doc, ELE_MAIL_ADDRESS_FROM, "", crypter)
        m_mailAddressTo = GetDataByXML(doc, ELE_MAIL_ADDRESS_TO, "", crypter)
        m_mailToHistory = GetDataByXML(doc, ELE_MAIL_TO_HISTORY, "", crypter)
        m_alertMailEnabled = GetDataByXML(doc, ELE_ALERT_MAIL_ENABLED, False, crypter)
        m_alertWindowEnabled = GetDataByXML(doc, ELE_ALERT_WINDOW_ENABLED, True, crypter)
        m_alertMailDay = GetDataByXML(doc, ELE_ALERT_MAIL_DAY, INIT_ALERT_MAIL_DAY, crypter)
        m_alertMailTime = GetDataByXML(doc, ELE_ALERT_MAIL_TIME, INIT_ALERT_MAIL_TIME, crypter)
        m_alertFirstTime = GetDataByXML(doc, ELE_ALERT_FIRST_TIME, INIT_ALERT_FIRST_TIME, crypter)
        m_titleFormatEnabled = GetDataByXML(doc, ELE_TITLE_FORMAT_ENABLED, True, crypter)
        m_titleFormatText = GetDataByXML(doc, ELE_TITLE_FORMAT_TEXT, "【ＰＤＣＡデスクトップ付箋】", crypter)
        m_titleFormatNotice = GetDataByXML(doc, ELE_TITLE_FORMAT_NOTICE, INIT_TITLE_FORMAT_NOTICE, crypter)

        m_pop3Server = GetDataByXML(doc, ELE_POP3_SERVER, "", crypter)
        m_pop3Port = GetDataByXML(doc, ELE_POP3_PORT, INIT_POP3_PORT, crypter)
        m_pop3Account = GetDataByXML(doc, ELE_POP3_ACCOUNT, "", crypter)
        m_pop3Passwd = GetDataByXML(doc, ELE_POP3_PASSWD, "", crypter)
        m_pop3AutoCreate = GetDataByXML(doc, ELE_POP3_AUTOCREATE, False, crypter)
        m_pop3Interval = GetDataByXML(doc, ELE_POP3_INTERVAL, INIT_POP3_INTERVAL, crypter)
        m_pop3FirstTime = GetDataByXML(doc, ELE_POP3_FIRSTTIME, INIT_POP3_FIRSTTIME, crypter)
        m_pop3SubjectCheck = GetDataByXML(doc, ELE_POP3_SUBJECTCHECK, True, crypter)
        m_pop3SubjectText = GetDataByXML(doc, ELE_POP3_SUBJECTTEXT, "【ＰＤＣＡデスクトップ付箋】", crypter)
        ' The fallback date string is parsed with the current culture and converted to an OLE
        ' Automation number, where the time of day is the fraction (noon adds 0.5), so the
        ' fallback passed here is a Double rather than a Date.
        m_pop3LatestDate = GetDataByXML(doc, ELE_POP3_LATESTDATE, Date.Parse(INIT_POP3_LATESTDATE).ToOADate, crypter)
        m_pop3UseAPOP = GetDataByXML(doc, ELE_POP3_USEAPOP, False, crypter)
        m_pop3UseSSL = GetDataByXML(doc, ELE_POP3_USESSL, False, crypter)

        m_mainLeft = GetDataByXML(doc, ELE_MAIN_LEFT, INIT_MAIN_LEFT, crypter)
        m_mainTop = GetDataByXML(doc, ELE_MAIN_TOP, INIT_MAIN_TOP, crypter)
        m_mainWidth = GetDataByXML(doc, ELE_MAIN_WIDTH, INIT_MAIN_WIDTH, crypter)
        m_mainHeight = GetDataByXML(doc, ELE_MAIN_HEIGHT, INIT_MAIN_HEIGHT, crypter)
        m_formVisible = GetDataByXML(doc, ELE_FORM_VISIBLE, True, crypter)
        m_formState = GetDataByXML(doc, ELE_FORM_STATE, FormWindowState.Normal, crypter)

        ' The indexes follow the grid's column positions, not the order of the saved elements.
        dgControl.Columns(REMOVE_COL_NO).Width = GetDataByXML(doc, ELE_REMOVE_WIDTH, INIT_REMOVE_WIDTH, crypter)
        dgControl.Columns(UNREAD_COL_NO).Width = GetDataByXML(doc, ELE_UNREAD_WIDTH, INIT_UNREAD_WIDTH, crypter)
        dgControl.Columns(THEMA_COL_NO).Width = GetDataByXML(doc, ELE_THEMA_WIDTH, INIT_THEMA_WIDTH, crypter)
        dgControl.Columns(CREATE_COL_NO).Width = GetDataByXML(doc, ELE_CREATE_WIDTH, INIT_CREATE_WIDTH, crypter)
        dgControl.Columns(STAGE_COL_NO).Width = GetDataByXML(doc, ELE_STAGE_WIDTH, INIT_STAGE_WIDTH, crypter)
        dgControl.Columns(PRIORITY_COL_NO).Width = GetDataByXML(doc, ELE_PRIORITY_WIDTH, INIT_PRIORITY_WIDTH, crypter)
        dgControl.Columns(START_COL_NO).Width = GetDataByXML(doc, ELE_START_WIDTH, INIT_START_WIDTH, crypter)
        dgControl.Columns(GOAL_COL_NO).Width = GetDataByXML(doc, ELE_GOAL_WIDTH, INIT_GOAL_WIDTH, crypter)
        dgControl.Columns(FINAL_COL_NO).Width = GetDataByXML(doc, ELE_FINAL_DAY_WIDTH, INIT_FINAL_DAY_WIDTH, crypter)
        dgControl.Columns(SEND_COL_NO).Width = GetDataByXML(doc, ELE_SEND_WIDTH, INIT_SEND_WIDTH, crypter)
        dgControl.Columns(PLAN_COL_NO).Width = GetDataByXML(doc, ELE_PLAN_WIDTH, INIT_PLAN_WIDTH, crypter)
        dgControl.Columns(DO_COL_NO).Width = GetDataByXML(doc, ELE_DO_WIDTH, INIT_DO_WIDTH, crypter)
        dgControl.Columns(CHECK_COL_NO).Width = GetDataByXML(doc, ELE_CHECK_WIDTH, INIT_CHECK_WIDTH, crypter)
        dgControl.Columns(ACT_COL_NO).Width = GetDataByXML(doc, ELE_ACT_WIDTH, INIT_ACT_WIDTH, crypter)
        dgControl.Columns(FILEPATH_COL_NO).Width = GetDataByXML(doc, ELE_FILEPATH_WIDTH, INIT_FILEPATH_WIDTH, crypter)
        dgControl.Columns(COLOR_COL_NO).Width = GetDataByXML(doc, ELE_COLOR_WIDTH, INIT_COLOR_WIDTH, crypter)
        dgControl.Columns(POST_COL_NO).Width = GetDataByXML(doc, ELE_POST_WIDTH, INIT_POST_WIDTH, crypter)
        ' Sixteen custom colours fill slots 0 to 15 of m_arColors, so the array must already hold
        ' at least 16 entries or the indexing throws.
        m_arColors(0) = GetDataByXML(doc, ELE_CUSTOM_COLOR1, INIT_CUSTOM_COLOR1, crypter)
        m_arColors(1) = GetDataByXML(doc, ELE_CUSTOM_COLOR2, INIT_CUSTOM_COLOR2, crypter)
        m_arColors(2) = GetDataByXML(doc, ELE_CUSTOM_COLOR3, INIT_CUSTOM_COLOR3, crypter)
        m_arColors(3) = GetDataByXML(doc, ELE_CUSTOM_COLOR4, INIT_CUSTOM_COLOR4, crypter)
        m_arColors(4) = GetDataByXML(doc, ELE_CUSTOM_COLOR5, INIT_CUSTOM_COLOR5, crypter)
        m_arColors(5) = GetDataByXML(doc, ELE_CUSTOM_COLOR6, INIT_CUSTOM_COLOR6, crypter)
        m_arColors(6) = GetDataByXML(doc, ELE_CUSTOM_COLOR7, INIT_CUSTOM_COLOR7, crypter)
        m_arColors(7) = GetDataByXML(doc, ELE_CUSTOM_COLOR8, INIT_CUSTOM_COLOR8, crypter)
        m_arColors(8) = GetDataByXML(doc, ELE_CUSTOM_COLOR9, INIT_CUSTOM_COLOR9, crypter)
        m_arColors(9) = GetDataByXML(doc, ELE_CUSTOM_COLOR10, INIT_CUSTOM_COLOR10, crypter)
        m_arColors(10) = GetDataByXML(doc, ELE_CUSTOM_COLOR11, INIT_CUSTOM_COLOR11, crypter)
        m_arColors(11) = GetDataByXML(doc, ELE_CUSTOM_COLOR12, INIT_CUSTOM_COLOR12, crypter)
        m_arColors(12) = GetDataByXML(doc, ELE_CUSTOM_COLOR13, INIT_CUSTOM_COLOR13, crypter)
        m_arColors(13) = GetDataByXML(doc, ELE_CUSTOM_COLOR14, INIT_CUSTOM_COLOR14, crypter)
        m_arColors(14) = GetDataByXML(doc, ELE_CUSTOM_COLOR15, INIT_CUSTOM_COLOR15, crypter)
        m_arColors(15) = GetDataByXML(doc, ELE_CUSTOM_COLOR16, INIT_CUSTOM_COLOR16, crypter)
        m_splashFlag = GetDataByXML(doc, ELE_SPLASH_FLAG, True, crypter)

        m_backgroundFlag = GetDataByXML(doc, ELE_BACKGROUND_FLAG, False, crypter)
        m_backgroundPath = GetDataByXML(doc, ELE_BACKGROUND_PATH, "", crypter)
        ' CType converts the value read to EBackgroundLayout; a stored number that matches no
        ' member of the enum still passes through as that number.
        m_backgroundLayout = CType(GetDataByXML(doc, ELE_BACKGROUND_LAYOUT, INIT_BACKGROUND_LAYOUT, crypter), EBackgroundLayout)

        ' The window bounds are applied only after every value has been read. Mono centres the
        ' window after Load unless its start position is Manual.
        Me.StartPosition = FormStartPosition.Manual
        Me.Left = m_mainLeft
        Me.Top = m_mainTop
        Me.Width = m_mainWidth
        Me.Height = m_mainHeight

        ' Because And is used rather than AndAlso, File.Exists is evaluated even when the flag is
        ' off. The image is loaded only when both conditions hold; otherwise any image still held
        ' is disposed and cleared. Image.FromFile keeps the file open for as long as the Image
        ' lives.
        If File.Exists(m_backgroundPath) And m_backgroundFlag Then
            m_backImage = System.Drawing.Image.FromFile(m_backgroundPath)
        Else
            If Not IsNothing(m_backImage) Then
                m_backImage.Dispose()
                m_backImage = Nothing
            End If
        End If


        ' Runs last and receives the original xmlNode rather than the copied doc.
        m_tagItems.ReadDefaultInfo(xmlNode, crypter)
    End Sub
#End Region

#Region "Method-IO"
#End Region

#Region "Method-DB"
#End Region

#Region "Method-Member"
    ''' <summary>
    ''' Hands items straight to m_tagItems; this method stores nothing itself.
    ''' </summary>
    Public Sub SetDefaultMember(ByVal items As CTagItems)
        m_tagItems.SetDefaultMember(items)
    End Sub

#End Region

#Region "Method-GUI"
#End Region

#Region "Method-Control"
    ''' <summary>
    ''' flg True sends frmTag's texts. flg False posts only func, userid and passwd, and a 'receive
    ''' ok' or 'receive failure' reply then gets the same information message, so the call works as
    ''' a credential check. Every early Exit Sub happens after a message box and before any network
    ''' work.
    ''' </summary>
    Public Sub PostDateProcess(ByVal frmTag As FormTag, ByVal postUrl As String, ByVal loginId As String, ByVal loginPasswd As String, ByVal flg As Boolean)
        Dim client As WebClient = Nothing
        Dim preCursor As Cursor = Cursor.Current
        Dim errorMsg As String = ""

        ' The information page is offered only when a tag is being sent and both ID and password
        ' are blank. A single blank field, or any blank field in check mode, falls through to the
        ' list of missing items below.
        If flg = True AndAlso (loginId.Trim() = "" And loginPasswd.Trim() = "") Then
            If MessageBox.Show("ログインユーザＩＤ、ユーザパスワードが未記入です。" & ControlChars.CrLf & _
                               "ＰＤＣＡマップをご利用のお客様は、環境設定(インターネットタブ)より、ＰＤＣＡマップへの送信設定を行ってください。" & ControlChars.CrLf & _
                               "ＰＤＣＡマップの詳細をご覧になるには、下記の「はい」をクリックしてください。", Application.ProductName, _
               MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk) = Windows.Forms.DialogResult.Yes Then
                Process.Start("www.pdca-map.example")
            End If
            Exit Sub
        End If

        ' The URL is trimmed once here, so IsLinkValid and the checks that follow see it without
        ' surrounding spaces.
        postUrl = postUrl.Trim()

        If Not IsLinkValid(postUrl) Then
            MessageBox.Show("ＰＤＣＡマップの送信先ＵＲＬが正しくありません。" & ControlChars.CrLf & "アドレスは https:// も含めてすべて記入してください。", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Missing items are gathered into one message, one per line. For example, a blank ID and
        ' password give two lines, and the last has no trailing line break.
        If postUrl.Trim() = "" Then
            errorMsg = errorMsg & "送信先ＵＲＬ" & ControlChars.CrLf
        End If
        If loginId.Trim() = "" Then
            errorMsg = errorMsg & "ログインユーザＩＤ" & ControlChars.CrLf
        End If
        If loginPasswd.Trim() = "" Then
            errorMsg = errorMsg & "ユーザパスワード"
        End If
        If errorMsg <> "" Then
            MessageBox.Show("以下の項目が未記入です。環境設定(インターネットタブ)よりＡＳＰ-ＰＤＣＡマップへの送信設定を行ってください。" & ControlChars.CrLf & ControlChars.CrLf & errorMsg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' When frmTag is given, both the title (ThemaText) and Plan must be non-blank; with Or,
        ' either one blank is enough to stop.
        If Not IsNothing(frmTag) AndAlso (frmTag.TagItems.PlanText.Trim() = "" Or frmTag.TagItems.ThemaText.Trim() = "") Then
            MessageBox.Show("付箋紙データを送信するためには、タイトルとＰｌａｎの記入が必須となっています。", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Try
            Dim vals As Specialized.NameValueCollection
            Dim response As Byte()
            Dim resString As String
            Dim url As String

            ' The cursor saved in preCursor is restored in Finally, which also runs on the Exit
            ' Sub paths inside this Try.
            Cursor.Current = Cursors.WaitCursor
            url = postUrl.Trim()
            client = New WebClient()
            vals = New Specialized.NameValueCollection()
            ' These three fields go into every request. UploadValues sends the collection as an
            ' HTTP POST of URL-encoded form data.
            vals.Add("func", "transfer")
            vals.Add("userid", loginId)
            vals.Add("passwd", loginPasswd)

            If flg Then
                ' Tag fields are added only in send mode and before the confirmation prompt, so
                ' declining discards them together with the client.
                vals.Add("summary", frmTag.TagItems.ThemaText)
                vals.Add("date_create", frmTag.TagItems.CreateDate)
                vals.Add("date_start", frmTag.TagItems.StartDate)
                vals.Add("date_target", frmTag.TagItems.GoalDate)
                vals.Add("priority", frmTag.TagItems.PriorityValue)
                vals.Add("pdcatext1", frmTag.TagItems.PlanText)
                vals.Add("pdcatext2", frmTag.TagItems.DoText)
                vals.Add("pdcatext3", frmTag.TagItems.CheckText)
                vals.Add("pdcatext4", frmTag.TagItems.ActText)
                ' Date.MinValue marks a tag that has never been sent; any other PostDate leads to
                ' a resend question that shows the date through GetDateStr.
                If frmTag.TagItems.PostDate <> Date.MinValue Then
                    If MessageBox.Show("この付箋紙は" & GetDateStr(frmTag.TagItems.PostDate) & "に送信済みです。再送信しますか？", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                        ' Disposing here and setting client to Nothing stops Finally from
                        ' disposing it a second time; Finally still restores the cursor after this
                        ' Exit Sub.
                        client.Dispose()
                        client = Nothing
                        Exit Sub
                    End If
                Else
                    If MessageBox.Show("この付箋紙を送信してもよろしいですか？", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                        client.Dispose()
                        client = Nothing
                        Exit Sub
                    End If

                End If

            End If
            ' UploadValues blocks the calling UI thread until the server answers or the request
            ' fails. A network or HTTP error throws straight to the Catch.
            response = client.UploadValues(url, vals)
            ' The reply is decoded as UTF-8 and matched exactly below, so any extra whitespace or
            ' a trailing line break sends it to Case Else.
            resString = System.Text.Encoding.UTF8.GetString(response)


            Select Case resString
                Case "receive ok"
                    If flg = True Then
                        ' On success PostDate becomes the current local time and the modified flag
                        ' is set. SaveXmlFile is then called in RetryCancel mode, and UpdateItems
                        ' receives the tag form, both before the confirmation message.
                        frmTag.TagItems.PostDate = Now
                        m_pwkModifyFlag = True
                        SaveXmlFile(FormMain.ESaveMode.RetryCancel)
                        UpdateItems(frmTag)
                        MessageBox.Show("付箋紙データの送信が完了しました。", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("付箋紙データの送信が可能です。", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                ' In check mode a 'receive failure' reply gets the same message as 'receive ok'.
                Case "receive failure"
                    If flg = True Then
                        MessageBox.Show("データの送信時に原因不明のエラーが発生しました。時間をおいて、再度お試しください。", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("付箋紙データの送信が可能です。", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                Case "login failure"
                    MessageBox.Show("ログインユーザＩＤまたはユーザパスワードが違います。環境設定(インターネットタブ)よりＡＳＰ-ＰＤＣＡマップへの送信設定を行ってください。", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Case Else
                    ' Any unrecognised reply is turned into an exception so that it reaches the
                    ' same Catch message as a connection failure.
                    Throw New Exception
            End Select
        Catch ex As Exception

            ' Every exception in the Try ends up here, including any raised by SaveXmlFile or
            ' UpdateItems after a successful post, and all of them show the same connection-error
            ' message.
            MessageBox.Show("ＵＲＬが間違っているか、サーバが不具合を起こしている等の原因で、ネットワークへの接続ができません。", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' client is Nothing here if a prompt was declined or if the failure came before the
            ' constructor ran.
            If Not IsNothing(client) Then
                client.Dispose()
                client = Nothing
            End If
            Cursor.Current = preCursor
        End Try

    End Sub
#End Region

#Region "Method-Class"
    ''' <summary>
    ''' The format gives a four-digit year, two-digit month and day, and the abbreviated weekday in
    ''' parentheses. The '/' separator and the weekday name both come from the current culture.
    ''' </summary>
    Public Function GetDateStr(ByVal dt As DateTime) As String
        Return dt.ToString("yyyy/MM/dd(ddd)")
    End Function

#End Region
End Class
