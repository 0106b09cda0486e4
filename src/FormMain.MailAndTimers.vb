' Handles the main form's background work: the alert-mail and POP3-receive timers, turning
' received mail into new tag windows, reacting to send and receive results, bulk removal of hidden
' tags, shortened file-path display, and the update check. Every re-arm of a timer goes through
' TimerEnableAlert or TimerEnableReceive, which record the start time that StartAlertMail later
' uses to resume with only the remaining interval, so StopAlertMail and StartAlertMail are meant
' to bracket any pause. InitMailThread must run first: it copies the settings into
' mailReceiveThread and mailSendThread, including the message ids, and starts both timers with
' their first-run intervals. Each tick handler disables its own timer before working and backs off
' for five seconds while a tag window is being edited.
Option Explicit On
Imports System
Imports System.Runtime.InteropServices
Imports System.Threading

Partial Public Class FormMain

    Inherits System.Windows.Forms.Form

#Region "メンバー変数"

#End Region

#Region "定数／列挙子"
    ''' <summary>
    ''' Passed to SaveXmlFile to choose how a failed save is handled; this file only passes
    ''' RetryCancel.
    ''' </summary>
    Enum ESaveMode As Byte
        RetryCancel     '成功するまで繰り返すか、中止を選択できる
        AppliExit       '保存に失敗したらプログラムを終了する
        NoDialog        'エラー表示を行わない
    End Enum
#End Region

#Region "イベント"
    ''' <summary>
    ''' Deletes every row whose tag has RemoveFlag set, after checking the cached hidden count and
    ''' asking for confirmation, then clears the count, refreshes the status text, marks the data
    ''' modified and saves at once.
    ''' </summary>
    Private Sub btnAllRemove_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnAllRemove.Click, _
        msmiAllRemove.Click
        '非表示の付箋紙をすべて削除
        Me.dgControl.Focus()
        Dim rowCount As Integer = Me.dgControl.Rows.Count
        Dim cur As System.Windows.Forms.Cursor = Cursor.Current
        Dim i As Integer
        If Me.m_hideTagCount = 0 Then
            MessageBox.Show("非表示の付箋紙がありません。", Application.ProductName, _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If MessageBox.Show("非表示の " & Me.m_hideTagCount & " 枚の付箋紙を削除しますか。" & _
            vbCrLf & "※削除された付箋紙は復元できません。", Application.ProductName, _
                MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.No Then
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        ' Walks backwards because RemoveAt shifts later rows down: going forwards over rows 0 to
        ' 4, removing row 1 would move row 2 into index 1 and the loop would skip it.
        For i = rowCount - 1 To 0 Step -1
            If Me.dgControl(TAG_COL_NO, i).Value.TagItems.RemoveFlag = True Then
                ' The tag form leaves the order list and is closed and disposed before its grid
                ' row is removed, so neither the list nor the cell still refers to it.
                Me.m_alOrders.Remove(Me.dgControl(TAG_COL_NO, i).Value)
                Me.dgControl(TAG_COL_NO, i).Value.Close()
                Me.dgControl(TAG_COL_NO, i).Value.Dispose()
                Me.dgControl(TAG_COL_NO, i).Value = Nothing
                Me.dgControl.Rows.RemoveAt(i)
            End If
        Next
        ' Every flagged row was removed above, so the hidden count drops to zero rather than being
        ' recounted.
        Me.m_hideTagCount = 0
        Me.tsslTagCount.Text = Me.GetTagCountText()
        Cursor.Current = cur
        Me.m_pwkModifyFlag = True
        Me.SaveXmlFile(ESaveMode.RetryCancel)
    End Sub

    ''' <summary>
    ''' Any column resize marks the layout modified; only a resize of the file-path column
    ''' re-shortens each row's path to the new width less the divider and a 10 pixel margin, e.g. a
    ''' 200 pixel column with a 1 pixel divider leaves 189 pixels for text.
    ''' </summary>
    Private Sub dgControl_ColumnWidthChanged( _
        ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgControl.ColumnWidthChanged
        'ファイルパスのテキストを縮小表示
        Dim frmTag As FormTag, i As Integer
        Me.m_pwkModifyFlag = True
        If e.Column Is sender.Columns(FILEPATH_COL_NO) Then
            For i = 0 To Me.TagCount - 1
                ' sender is the grid, reached late-bound; each row's text is rebuilt from the full
                ' path kept in its tag.
                frmTag = sender(TAG_COL_NO, i).Value
                sender(FILEPATH_COL_NO, i).Value = _
                        MinimizeFilePath(frmTag.TagItems.FilePathText, _
                        sender, sender.Columns(FILEPATH_COL_NO).Width - _
                        sender.Columns(FILEPATH_COL_NO).DividerWidth - 10)
            Next
        End If
    End Sub

    Private Sub dgControl_CellDoubleClick( _
        ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgControl.CellDoubleClick
        'セルのダブルクリックでファイルを開く
        Dim frmTag As FormTag
        ' Header cells have row index -1, so only data cells in the file-path column open
        ' anything.
        If e.RowIndex < 0 Or e.ColumnIndex <> FILEPATH_COL_NO Then Exit Sub
        ' The full path kept in the tag is opened, not the possibly shortened text shown in the
        ' cell.
        frmTag = sender(TAG_COL_NO, e.RowIndex).Value
        Me.ExecuteProcess(frmTag.TagItems.FilePathText)
    End Sub

    ''' <summary>
    ''' Opens the name through Process.Start, which uses the shell association, so a document or URL
    ''' works as well as a program; an empty name is ignored and any failure shows a message with
    ''' the name instead of raising.
    ''' </summary>
    Public Sub ExecuteProcess(ByVal FileName As String)
        'ファイルまたはURLを開く
        If FileName = "" Then Exit Sub
        Try
            System.Diagnostics.Process.Start(FileName)
        Catch ex As Exception
            MessageBox.Show("ファイルが存在しないか、他のプログラムが使用している可能性があります。" & vbLf & _
                FileName, Application.ProductName)
        End Try
    End Sub

    ''' <summary>
    ''' Splits the path at its last backslash into folder part and file name, sets aside a leading
    ''' drive such as "C:", then replaces folder names from the left with "..." one at a time,
    ''' measuring after each step, until the text fits MaxWidth or no folder part or drive remains.
    ''' The file name is never shortened, so the result can still be wider than MaxWidth.
    ''' </summary>
    Public Shared Function MinimizeFilePath(ByVal FilePath As String, _
        ByVal TextWidth_Control As System.Windows.Forms.Control, _
        ByVal MaxWidth As Integer) As String
        'MaxWidth以下に縮小する（戻り値は縮小後のテキストパス）
        Dim zWidthText As String, zDriveText As String, zFileText As String
        Dim i As Integer
        Dim zBackSlash As Boolean       '最初に¥があった場合、Trueとする

        If Len(FilePath) = 0 Then Return ""

        i = Len(FilePath)
        Do While i >= 1
            If Mid(FilePath, i, 1) = "\" Then Exit Do
            i -= 1
        Loop
        ' With no backslash there is nothing to shorten, so the input comes back unchanged even if
        ' it is too wide.
        If i = 0 Then Return FilePath
        If Mid(FilePath, i, 1) = "\" Then
            zWidthText = Strings.Left(FilePath, i)
            zFileText = Mid(FilePath, i + 1, Len(FilePath) - i)
        Else
            zWidthText = ""
            zFileText = FilePath
        End If

        'ドライブは分離
        If Mid(zWidthText, 2, 1) = ":" Then
            zDriveText = Strings.Left(zWidthText, 2)
            zWidthText = Mid(zWidthText, 3, Len(zWidthText) - 2)
        Else
            zDriveText = ""
        End If

        '必要に応じ間を省略
        Dim strFormat As New System.Drawing.StringFormat(System.Drawing.StringFormat.GenericTypographic)
        ' Measures in pixels on the control's own window with its font; the 65535 layout width
        ' keeps MeasureString from wrapping, and the Single width is converted to Integer.
        Dim zg As Graphics = Graphics.FromHwnd(TextWidth_Control.Handle)
        Dim zMeasure As Integer
        Dim zMesureText As String = FilePath
        zMeasure = zg.MeasureString(zMesureText, TextWidth_Control.Font, 65535, strFormat).Width

        ' Trace for "C:\a\b\c\file.txt": the passes give "C:\...\b\c\file.txt",
        ' "C:\...\c\file.txt", "C:\...\file.txt", then "...\file.txt" and finally "file.txt",
        ' stopping at the first that fits.
        Do While (zDriveText <> "" Or zWidthText <> "") And zMeasure > MaxWidth
            Select Case True
            ' Only the marker is left, so the drive goes and the leading backslash is dropped in
            ' one step.
            Case zWidthText = "\...\"
                zDriveText = ""
                zWidthText = "...\"
            ' The folder part is already gone, so the drive is the last thing that can go.
            Case zWidthText = ""
                zDriveText = ""
            Case zWidthText = "\"
                zWidthText = ""
            Case Else
                '最初の文字が¥なら取り除く
                If Strings.Left(zWidthText, 1) = "\" Then
                    zBackSlash = True
                    zWidthText = Mid(zWidthText, 2, Len(zWidthText) - 1)
                Else
                    zBackSlash = False
                End If

                '最初の文字が.なら"...\"を取り除く
                If Strings.Left(zWidthText, 1) = "." Then
                    zWidthText = Mid(zWidthText, 5, Len(zWidthText) - 4)
                End If

                ' Keeps everything from the backslash that ends the first folder name and puts
                ' "..." in front; with no further backslash the folder part is emptied.
                i = InStr(zWidthText, "\")
                If i > 0 Then
                    zWidthText = Mid(zWidthText, i, Len(zWidthText) - i + 1)
                    zWidthText = "..." & zWidthText
                Else
                    zWidthText = ""
                End If

                If zBackSlash = True Then zWidthText = "\" & zWidthText
            End Select

            ' The drive, if still present, is put back in front before measuring again.
            zMesureText = zDriveText & zWidthText & zFileText
            zMeasure = zg.MeasureString(zMesureText, TextWidth_Control.Font, 65535, strFormat).Width
        Loop
        zg.Dispose()
        strFormat.Dispose()
        Return zMesureText
    End Function

    Private Sub tmrAlertMail_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrAlertMail.Tick
        Me.TimerTickProcessAlert()
    End Sub

    Private Sub tmrMailReceive_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrMailReceive.Tick
        Me.TimerTickProcessReceive()
    End Sub

#Region "Timerの処理および制御"
    ''' <summary>
    ''' On each alert tick, after the edit check, it calls CheckAlert, refreshes the remaining-days
    ''' display of every tag, and re-arms with the regular m_alertMailTime.
    ''' </summary>
    Private Sub TimerTickProcessAlert()
        '通知メール送信タイマー
        Me.tmrAlertMail.Enabled = False    '次の描画のトリガが発生しないように停止
        ' While the active tag window is being edited the work is postponed by 5000 ms instead of
        ' skipped; the next real tick puts the normal interval back.
        If TagEditing() = True Then
            Me.tmrAlertMail.Interval = 5000
            Me.TimerEnableAlert()
            Exit Sub
        End If

        'アラートメールを送信
        CheckAlert()

        '残り日数の更新
        Dim i As Integer
        For i = 0 To Me.dgControl.Rows.Count - 1
            Me.dgControl(TAG_COL_NO, i).Value.ShowFinalDays()
        Next

        Me.tmrAlertMail.Interval = Me.m_alertMailTime
        Me.TimerEnableAlert()
    End Sub

    ''' <summary>
    ''' Same stop, back-off and re-arm pattern as the alert timer; a receive is only started when
    ''' automatic creation from mail is on, but the timer is re-armed either way.
    ''' </summary>
    Private Sub TimerTickProcessReceive()
        Me.tmrMailReceive.Enabled = False    '次の描画のトリガが発生しないように停止
        If TagEditing() = True Then
            Me.tmrMailReceive.Interval = 5000
            Me.TimerEnableReceive()
            Exit Sub
        End If

        'メールを受信
        If Me.m_pop3AutoCreate = True Then
            ' The form's handle goes to the receive thread along with the complete and failure
            ' message ids set in InitMailThread.
            Me.mailReceiveThread.BackgroundReceive(Me.Handle)
        End If

        Me.tmrMailReceive.Interval = Me.m_pop3Interval
        Me.TimerEnableReceive()
    End Sub

    ''' <summary>
    ''' Pauses both timers and cmMenu; StartAlertMail undoes this and resumes each timer with the
    ''' time it had left.
    ''' </summary>
    Public Sub StopAlertMail()
        Me.tmrAlertMail.Enabled = False
        Me.tmrMailReceive.Enabled = False
        Me.cmMenu.Enabled = False  'プロパティで制御
    End Sub

    ''' <summary>
    ''' For each timer, the time since TimerEnable* last recorded a start is compared with its
    ''' interval: if the interval has already passed the tick runs now, otherwise the interval is
    ''' cut to what remains. Example: a 60000 ms interval started at 1000 and resumed at 41000 gives
    ''' 40000 elapsed and a new interval of 20000.
    ''' </summary>
    Public Sub StartAlertMail()
        Dim timeWork As Long
        timeWork = Me.timeGetTime() - Me.m_timerCountAlert
        If timeWork >= Me.tmrAlertMail.Interval Then
            Me.TimerTickProcessAlert()
        Else
            ' The shortened interval stays in effect only until that tick, which sets its regular
            ' interval again.
            Me.tmrAlertMail.Interval -= timeWork
        End If
        Me.tmrMailReceive.Enabled = Me.m_pop3AutoCreate
        timeWork = Me.timeGetTime() - Me.m_timerCountReceive
        If timeWork >= Me.tmrMailReceive.Interval Then
            Me.TimerTickProcessReceive()
        Else
            Me.tmrMailReceive.Interval -= timeWork
        End If
        ' Both timers are re-armed here, which also records a fresh start time for the next pause.
        Me.TimerEnableAlert()
        Me.TimerEnableReceive()
        Me.cmMenu.Enabled = True  'プロパティで制御
    End Sub

    ''' <summary>
    ''' Records the start time before enabling so StartAlertMail can work out the elapsed part of
    ''' the interval; every re-arm should come through here.
    ''' </summary>
    Public Sub TimerEnableAlert()
        '通知メール送信
        Me.m_timerCountAlert = Me.timeGetTime()
        Me.tmrAlertMail.Enabled = True
    End Sub

    Public Sub TimerEnableReceive()
        'メール受信
        Me.m_timerCountReceive = Me.timeGetTime()
        Me.tmrMailReceive.Enabled = True
    End Sub
#End Region

#Region "メール送受信"
    ''' <summary>
    ''' Copies server, account and security settings into both mail thread objects, then starts both
    ''' timers with their first-run intervals, which differ from the regular ones used after each
    ''' tick.
    ''' </summary>
    Public Sub InitMailThread()
        'メール受信スレッドおよび送信スレッドの初期化を行う
        Me.mailReceiveThread.wm_complete = WM_USER_MAILRECEIVE_COMPLETE
        Me.mailReceiveThread.wm_failure = WM_USER_MAILRECEIVE_FAILURE
        Me.mailReceiveThread.hostname = m_pop3Server
        Me.mailReceiveThread.tcpport = m_pop3Port
        Me.mailReceiveThread.username = m_pop3Account
        Me.mailReceiveThread.password = m_pop3Passwd
        Me.mailReceiveThread.useAPOP = m_pop3UseAPOP
        Me.mailReceiveThread.useSSL = m_pop3UseSSL
        ' The last received time is kept as an OLE Automation date number and written back in the
        ' same form at the end of ReceiveComplete.
        Me.mailReceiveThread.LatestDateTime = System.DateTime.FromOADate(Me.m_pop3LatestDate)
        If Me.m_pop3SubjectCheck = True Then
            Me.mailReceiveThread.SubjectPrefix = Me.m_pop3SubjectText
        Else
            Me.mailReceiveThread.SubjectPrefix = ""
        End If

        Me.mailSendThread.wm_complete = WM_USER_MAILSEND_COMPLETE
        Me.mailSendThread.wm_failure = WM_USER_MAILSEND_FAILURE
        Me.mailSendThread.hostname = Me.m_smtpServer
        ' An empty port gives 0, the default SMTP port.
        Integer.TryParse(Me.m_smtpPort, Me.mailSendThread.tcpport)
        Me.mailSendThread.useSSL = Me.m_smtpUseSSL
        Me.mailSendThread.username = MailAccount
        Me.mailSendThread.password = MailPasswd

        Me.tmrAlertMail.Interval = Me.m_alertFirstTime
        Me.tmrMailReceive.Interval = Me.m_pop3FirstTime
        Me.TimerEnableAlert()
        Me.TimerEnableReceive()
    End Sub

    ''' <summary>
    ''' Turns each received message into a new tag window: skips multipart/report, takes the body as
    ''' text, creates and fills the tag, and moves LatestDateTime forward to the newest received
    ''' date. The receive timer is stopped for the whole run because the waits below call
    ''' Application.DoEvents, which lets other events run meanwhile.
    ''' </summary>
    Private Sub ReceiveComplete()
        Dim tagWork As New CTagItems
        Dim frmTag As FormTag
        Dim wkReceiveDateTime As System.DateTime
        Dim MailList As ArrayList
        Me.tmrMailReceive.Enabled = False
        tagWork = Me.m_tagItems
        ' CreateDate and StartDate get the same moment; GoalDate is GoalSetDay days after today's
        ' date, e.g. 7 days from midnight today.
        tagWork.CreateDate = Now
        tagWork.StartDate = tagWork.CreateDate
        tagWork.GoalDate = Today.AddDays(Me.GoalSetDay)
        ' Iterates a copy of the thread's MailData list.
        MailList = New ArrayList(mailReceiveThread.MailData)

        'ブランクページ作成・・・html→text(htmlタグを除去)を行うため
        Dim webWork As New WebBrowser
        webWork.Navigate("about:blank")
        ' Need to force a page to load
        webWork.Refresh()

        For i As Integer = 0 To MailList.Count - 1
            Dim mailwork As New Mail(MailList(i))
            Dim bodyPart As MailBody
            Dim bodyText As String
            With mailwork
                'MultipartReportは処理しない
                If .Header.MIMEType = "multipart/report" Then Continue For
                bodyPart = mailwork.Body
                bodyText = ""   '通常本文
                Try
                    If bodyPart.Multiparts.Length = 0 Then
                        'マルチパートではない場合
                        Select Case .Header.MIMEType.ToLower
                            Case "text/html"
                                Do Until webWork.IsBusy = False And webWork.ReadyState = WebBrowserReadyState.Complete
                                    Application.DoEvents()
                                Loop
                                EnterDesignMode(webWork)
                                webWork.Document.Body.InnerHtml = .DecodedBodyText
                                bodyText &= webWork.Document.Body.InnerText & CHAR_CR_LF
                            Case Else
                                bodyText = .DecodedBodyText
                        End Select
                    Else
                        'マルチパートの場合・・・本文はtext/plain優先で取得する
                        Dim mimeKind As String = ""
                        Dim mimeFound As Boolean = False
                        Dim mimeCount As Integer

                        'text/plainがある
                        For mimeCount = 0 To bodyPart.Multiparts.Length - 1 Step 1
                            mimeKind = bodyPart.Multiparts(mimeCount).Header.MIMEType.ToLower
                            If mimeKind = "text/plain" Then
                                mimeFound = True
                                bodyText = mailwork(mimeCount)
                                Exit For
                            End If
                        Next
                        'text/plainが見つからなかった場合
                        If Not mimeFound Then
                            Do Until webWork.IsBusy = False And webWork.ReadyState = WebBrowserReadyState.Complete
                                Application.DoEvents()
                            Loop

                            'text/htmlから作成
                            For mimeCount = 0 To bodyPart.Multiparts.Length - 1 Step 1
                                mimeKind = bodyPart.Multiparts(mimeCount).Header.MIMEType.ToLower
                                If mimeKind = "text/html" Then
                                    mimeFound = True
                                    Do Until webWork.IsBusy = False And webWork.ReadyState = WebBrowserReadyState.Complete
                                        Application.DoEvents()
                                    Loop
                                    EnterDesignMode(webWork)
                                    webWork.Document.Body.InnerHtml = mailwork(mimeCount)
                                    bodyText &= webWork.Document.Body.InnerText & CHAR_CR_LF
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                Catch ex As Exception
                    MessageBox.Show("メール受信時にエラーが発生しました。" & CHAR_CR_LF & ex.Message, Application.ProductName, _
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Continue For
                End Try

                frmTag = CreateNewItem()
                ' If no new tag can be created, the remaining messages are left unprocessed,
                ' though the latest date reached so far is still saved.
                If frmTag Is Nothing Then Exit For
                ' When ImportMailText returns False, the tag is filled from the mail instead: the
                ' subject becomes the theme, the body the plan text, and ImportTextSep is then run
                ' on the body.
                If Not frmTag.ImportMailText(bodyText) Then
                    tagWork = frmTag.TagItems
                    If Me.m_pop3SubjectCheck = True AndAlso .Header.Subject.StartsWith(Me.m_pop3SubjectText) Then
                        tagWork.ThemaText = .Header.Subject.Substring(Me.m_pop3SubjectText.Length).Trim
                    Else
                        tagWork.ThemaText = .Header.Subject.Trim
                    End If

                    tagWork.PlanText = bodyText
                    frmTag.SetDefaultProperty(tagWork)
                    frmTag.ImportTextSep(bodyText)
                End If
                frmTag.Show()
                Me.UpdateItems(frmTag)

                '最終受信日時の更新
                Try
                    ' A date that cannot be read is ignored; LatestDateTime only moves forward,
                    ' never back to an older mail's date.
                    wkReceiveDateTime = (.Header.ReceviedDate())
                    If System.DateTime.Compare(mailReceiveThread.LatestDateTime, wkReceiveDateTime) < 0 Then
                        mailReceiveThread.LatestDateTime = wkReceiveDateTime
                    End If
                Catch ex As Exception
                End Try
            End With
        Next ' i.目のメール本文処理
        webWork.Dispose()
        ' Stored back in OLE Automation form for the next InitMailThread.
        Me.m_pop3LatestDate = mailReceiveThread.LatestDateTime.ToOADate
        Me.tmrMailReceive.Enabled = Me.m_pop3AutoCreate    '受信停止状態を解除
    End Sub

    ''' <summary>
    ''' Works late-bound on the DOM document and switches it to design mode only once; afterwards it
    ''' pumps messages until the browser is idle and Document and Body are available again, because
    ''' callers write Body.InnerHtml right after.
    ''' </summary>
    Private Shared Sub EnterDesignMode(ByVal web As WebBrowser)
        'html→text変換用のドキュメントをデザインモードにしてスクリプトを実行させない
        Dim dom As Object = web.Document.DomDocument
        If CStr(dom.designMode) <> "On" Then
            dom.designMode = "On"
            Do Until web.IsBusy = False And web.ReadyState = WebBrowserReadyState.Complete _
                AndAlso web.Document IsNot Nothing AndAlso web.Document.Body IsNot Nothing
                Application.DoEvents()
            Loop
        End If
    End Sub

    ''' <summary>
    ''' The receive timer is paused during the question; answering Yes turns automatic receiving
    ''' off, so the timer stays off afterwards.
    ''' </summary>
    Private Sub ReceiveFailure()
        Me.tmrMailReceive.Enabled = False    '次の描画のトリガが発生しないように停止
        If MessageBox.Show("メールの受信中にエラーが発生しました。" & CHAR_CR_LF & _
            Me.mailReceiveThread.ErrorMessage & CHAR_CR_LF & CHAR_CR_LF & _
            "メールの自動受信設定を解除しますか？", Application.ProductName & " - メール受信", _
            MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
            Me.m_pop3AutoCreate = False
        End If
        Me.tmrMailReceive.Enabled = Me.m_pop3AutoCreate    '受信停止状態を解除
    End Sub

    ''' <summary>
    ''' Every tag in mailSendingTags gets AlertMailFlag set and its row refreshed; the list is then
    ''' cleared so the next send starts empty, and the data is marked modified.
    ''' </summary>
    Private Sub SendComplete()
        'メール送信完了
        Dim frmTag As FormTag
        For Each frmTag In mailSendingTags
            frmTag.TagItems.AlertMailFlag = True
            Me.UpdateItems(frmTag)
        Next
        Me.m_pwkModifyFlag = True
        mailSendingTags.Clear()
    End Sub

    ''' <summary>
    ''' Stops the receive timer during the message. When FormConfig or FormAlert is already open
    ''' only the error is shown; otherwise the user is offered FormConfig.ShowConfigInternet.
    ''' </summary>
    Private Sub SendFailure()
        'メール送信失敗（通知・転送・問い合わせ）
        Me.tmrMailReceive.Enabled = False    '次の描画のトリガが発生しないように停止
        If FormConfig.Visible OrElse FormAlert.Visible Then
            MessageBox.Show("通知メールの送信中にエラーが発生しました。" & CHAR_CR_LF & _
                Me.mailSendThread.ErrorMessage, Application.ProductName & " - メール送信", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else
            If MessageBox.Show("通知メールの送信中にエラーが発生しました。" & CHAR_CR_LF & _
                Me.mailSendThread.ErrorMessage & CHAR_CR_LF & CHAR_CR_LF & _
                "今すぐ環境設定を行いますか？", Application.ProductName & " - メール送信", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                ' Choosing Yes also turns off automatic receiving until it is set again. As from the
                ' menu, the alert timers and the tray menu are paused around the dialog.
                StopAlertMail()
                FormConfig.ShowConfigInternet()
                Me.m_pop3AutoCreate = False
                StartAlertMail()
            End If
        End If
        Me.tmrMailReceive.Enabled = Me.m_pop3AutoCreate
    End Sub


#End Region

#Region "アップデートチェック"
    Private Sub msmiLinkPDCA_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles msmiLinkPDCA.Click
        'PDCA活用法のWebページにジャンプ
        Try
            System.Diagnostics.Process.Start(INIT_PDCASTUDY_URL)
        Catch ex As Exception
            MessageBox.Show("ＵＲＬのページを開くことができませんでした。", _
                Application.ProductName, MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub msmiLinkDeveloper_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles msmiLinkDeveloper.Click
        '開発者のWebページにジャンプ
        Try
            System.Diagnostics.Process.Start(INIT_DEVELOPER_URL)
        Catch ex As Exception
            MessageBox.Show("ＵＲＬのページを開くことができませんでした。", _
                Application.ProductName, MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Asks first, fetches the latest version text from INIT_LATESTVER_URL, and compares it with
    ''' Major.Minor.Build of the running application, leaving out Revision. A failed fetch is
    ''' rethrown with CWebGet's message so the single outer Catch shows every error the same way.
    ''' </summary>
    Private Sub msmiUpdateCheck_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles msmiUpdateCheck.Click
        'ダウンロードサイトにアップデートデータがあればWebページにジャンプ
        If MessageBox.Show("インターネットに接続して、" & _
            "ソフトウエアの更新を確認します。", _
            Application.ProductName, MessageBoxButtons.OKCancel, _
            MessageBoxIcon.Information) <> DialogResult.OK Then Exit Sub

        Dim nowver As String, webver As String
        Dim webget As New CWebGet
        webget.url = INIT_LATESTVER_URL
        Try
            If Not webget.Receive() Then
                Throw New Exception(webget.ErrorMessage)
            End If
            nowver = String.Format("{0}.{1}.{2}", _
                My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build)
            ' Used as received; Int32.Parse in CompareNewVersion accepts leading and trailing
            ' white space, so a trailing line break on the last part still parses.
            webver = webget.WebData
            If CompareNewVersion(webver, nowver) = True Then
                If MessageBox.Show("現在のバージョン : " & nowver & CHAR_CR_LF & _
                    "最新のバージョン : " & webver & CHAR_CR_LF & _
                    " ダウンロードページにアクセスしますか？", Application.ProductName, _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
                Try
                    System.Diagnostics.Process.Start(INIT_DOWNLOAD_URL)
                Catch ex As Exception
                    MessageBox.Show("ＵＲＬのページを開くことができませんでした。", _
                        Application.ProductName, MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
                End Try
            Else
                MessageBox.Show("ソフトウエアの更新はありません。" & CHAR_CR_LF & _
                    "現在お使いのバージョンが最新です。", Application.ProductName, _
                    MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show("バージョン情報の確認に失敗しました。" & CHAR_CR_LF & _
                ex.Message, Application.ProductName, _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Compares numerically part by part and returns at the first part that differs, True when the
    ''' web part is larger; equal parts throughout give False. Example: "1.10.0" against "1.9.5"
    ''' returns True at the second part, where a string comparison would not. A web version with
    ''' fewer parts than the current one throws.
    ''' </summary>
    Private Function CompareNewVersion(ByVal webver As String, ByVal nowver As String) As Boolean
        '最新バージョンかどうかの判別をおこなう
        '第１、第２、第３……と順にNumeric値が大きければTrueを返す
        Dim nowParts() As String = nowver.Split(New Char() {"."c})
        Dim webParts() As String = webver.Split(New Char() {"."c})
        Dim ver As Integer
        Dim i As Integer = webParts.Length
        If i < nowParts.Length Then
            Throw New System.Exception("最新バージョンの情報を正しく取得できませんでした。")
        End If
        ' After the check above this is always the current version's part count.
        i = Math.Min(i, nowParts.Length)
        For k As Integer = 0 To i - 1
            Try
                ver = Int32.Parse(webParts(k)) - Int32.Parse(nowParts(k))
            Catch ex As Exception
                ' Any part that is not a number gives the same error for the caller to show. Parts
                ' past the current version's are not compared.
                Throw New System.Exception("最新バージョンの情報を正しく取得できませんでした。")
            End Try
            If ver <> 0 Then Return ver > 0
        Next
        Return False
    End Function

#End Region

#Region "編集中かどうかの判定"
    ''' <summary>
    ''' True only when this application's active form is a tag window reporting IsEditing; when
    ''' another program has focus ActiveForm is Nothing, the TypeOf test fails, and the function
    ''' returns its default False.
    ''' </summary>
    Private Function TagEditing() As Boolean
        '付箋が編集中かどうかを判定
        If TypeOf (Form.ActiveForm) Is FormTag Then
            Dim frmTag As FormTag = CType(Form.ActiveForm, FormTag)
            Return frmTag.IsEditing
        End If
    End Function
#End Region
#End Region

End Class
