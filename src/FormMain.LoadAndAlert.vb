' Runs the main form's startup and its deadline alerts. On Load it asks for or confirms the
' password, reads the data file and falls back to the backup copy if that read throws, then
' restores menus, window state and custom colours. Any failure during startup shows a message and
' exits. CheckAlert collects the tags that are due or close to due from the grid, mails them
' through the background sender and shows the alert window once, then saves. The remaining
' handlers act on the grid's current row, reorder the tag windows by sort keys, build paths beside
' the executable and open the help page.
Imports System.IO
Imports System.Drawing
Imports System.Net.Mail
Imports Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Diagnostics

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

#Region "Field"



#End Region

#Region "Constants"
#End Region

#Region "Public Field"
#End Region

#Region "Controls"
#End Region

#Region "Method Main Form"

    ''' <summary>
    ''' Startup runs in a fixed order: session handler, data file setup, default tag properties,
    ''' password gate, data read, configuration, then window and taskbar state. Any exception that
    ''' escapes goes to the outer Catch, which shows a message and exits the application.
    ''' </summary>
    Private Sub FormMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Mono raises Load again when the window handle is recreated (ShowInTaskbar below).
        If m_xmlEnabled Then Exit Sub

        ' This is added only once, because a repeated Load returns at the m_xmlEnabled guard above
        ' before reaching this line.
        AddHandler SystemEvents.SessionEnding, AddressOf SystemEvent_SessionEnding
        Try
            InitXmlFile()

            ' A FormTag is built here only to run SetDefaultProperty against m_tagItems. It is
            ' disposed at once and nothing of it is kept.
            Dim formTag As New FormTag(m_tagId, m_tagItems)
            formTag.SetDefaultProperty(m_tagItems)
            formTag.Dispose()
            formTag = Nothing


            ' If the password file exists, the stored password and the confirm flag are read from
            ' it. A True flag asks for the password on every start, and Cancel exits. With no
            ' file, a new password must be set first, and m_confirmFlag is turned on.
            If File.Exists(GetExeDirPath() & "\pdcapost.pwf") Then
                Dim temp As String = ""
                Dim flag As Boolean = False
                ReadPasswdFile(temp, flag)
                m_setPasswd = temp
                m_confirmFlag = flag
                If flag = True Then
                    ' The password dialog is shown in the taskbar while it is the only window up,
                    ' and is removed from the taskbar once it is accepted.
                    FormPasswd.ShowInTaskbar = True
                    If FormPasswd.ShowDialogWrapper(FormPasswd.EPasswdType.ConfirmPasswd) = DialogResult.Cancel Then
                        ' m_systemShutdown is set before Application.Exit on every exit path in
                        ' this method, this one included.
                        m_systemShutdown = True
                        Application.Exit()
                        Exit Sub
                    Else
                        FormPasswd.ShowInTaskbar = False
                    End If
                Else
                    FormPasswd.ShowDialogWrapper(FormPasswd.EPasswdType.NoDialog)
                End If
            Else
                m_confirmFlag = True
                FormPasswd.ShowInTaskbar = True
                If FormPasswd.ShowDialogWrapper(FormPasswd.EPasswdType.SetPasswd) = DialogResult.Cancel Then
                    m_systemShutdown = True
                    Application.Exit()
                    Exit Sub
                End If
                FormPasswd.ShowInTaskbar = False
            End If

            ' The primary file is read first. If ReadXmlFile returns False, the splash stays up
            ' for three seconds and blocks this thread. If the read throws, the .bak file is tried
            ' and a message tells which case happened. The primary file is then deleted whatever
            ' the outcome. If the backup read also throws, the outer Catch ends the application.
            niTask.Visible = True
            Try
                If Not ReadXmlFile(Me.GetPwkFilename) Then
                    FormSplash.ShowSplashWindow()
                    System.Threading.Thread.Sleep(3000)
                End If
            Catch ex As Exception
                If ReadXmlFile(Me.GetPwkBakupFilename) Then
                    MessageBox.Show("データ読込み時に問題が発生したため、バックアップから回復を行いました。" & ControlChars.NewLine & "※ 前回最後に入力された内容は記録されていない可能性があります。", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Else
                    MessageBox.Show("データ読込み時に問題が発生しました。" & ControlChars.NewLine & "※ 前回入力された内容は記録されていない可能性があります。", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If
                File.Delete(GetPwkFilename)
            End Try

            SetConfigProperty()
            ' Set only after configuration has loaded. This must come before the ShowInTaskbar
            ' change below, so that the Load raised again by the window's re-creation stops at the
            ' first line.
            m_xmlEnabled = True

            tsslTagCount.Text = GetTagCountText()

            ' The image margin is turned off on the four top-level dropdown menus.
            CType(tsmiFile.DropDown, ToolStripDropDownMenu).ShowImageMargin = False
            CType(tsmiDisplay.DropDown, ToolStripDropDownMenu).ShowImageMargin = False
            CType(tsmiSystem.DropDown, ToolStripDropDownMenu).ShowImageMargin = False
            CType(tsmiHelp.DropDown, ToolStripDropDownMenu).ShowImageMargin = False

            ' The two checkbox column headers get a two-line text.
            Me.dgControl.Columns(SEND_COL_NO).HeaderText = "期限お知らせ" & ControlChars.NewLine & "メールの送信"
            Me.dgControl.Columns(POST_COL_NO).HeaderText = "ＰＤＣＡマップへ" & ControlChars.NewLine & "の送信"
            Me.InitMailThread()

            ' When m_formVisible is False, the form stays off the taskbar and is reached only
            ' through the tray icon.
            If m_formVisible Then
                Me.WindowState = m_formState
                ' The form starts minimized (designer), so the bounds read above are its restore
                ' bounds; Mono does not apply them when a window not yet shown is restored.
                If m_formState = FormWindowState.Normal Then Me.Bounds = Me.RestoreBounds
                ' ShowInTaskbar recreates the window with the form's Enabled, which the splash has
                ' set False. Mono passes a later Enabled on to the window only once the form has left
                ' the application context, as a modal dialog (the password window) makes it do; so
                ' the window is recreated enabled and the form disabled again for the splash.
                Dim splashEnabled As Boolean = Me.Enabled
                Me.Enabled = True
                Me.ShowInTaskbar = True
                Me.Enabled = splashEnabled
            Else
                Me.ShowInTaskbar = False
            End If

            ' The colour dialog is seeded from the first 16 entries of m_arColors, so that array
            ' needs at least 16 items. An IndexOutOfRangeException here would land in the outer
            ' Catch. PostCustomColors writes the entries back.
            cdColor.CustomColors = New Integer() {m_arColors(0), m_arColors(1), m_arColors(2), m_arColors(3), m_arColors(4), _
            m_arColors(5), m_arColors(6), m_arColors(7), m_arColors(8), m_arColors(9), m_arColors(10), m_arColors(11), _
            m_arColors(12), m_arColors(13), m_arColors(14), m_arColors(15)}

        Catch ex As Exception
            ' Exceptions are told apart by type name. An UnauthorizedAccessException gets the
            ' write-permission message, and anything else gets the disk-space or file-in-use
            ' message. Both cases shut down.
            Dim exceptionName As String
            exceptionName = ex.GetType.Name
            If exceptionName = "UnauthorizedAccessException" Then
                MessageBox.Show("起動時にエラーが発生しました。" & ControlChars.NewLine & "データファイルの書き込み権限がない可能性があります。" & ControlChars.NewLine & "※Windows Vistaでご使用の場合、Program Filesフォルダなどの管理者権限のないフォルダのもとではご使用できません。", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("起動時にエラーが発生しました。" & ControlChars.NewLine & "書き込み先のディスクの空き容量が不足していないか、他のアプリケーションでデータファイルを使用中でないか等をご確認ください。", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            m_systemShutdown = True
            Application.Exit()
        End Try

    End Sub

    ''' <summary>
    ''' Copies the colour dialog's custom colours back into m_arColors by index, one for each
    ''' element of m_arColors, so they can be stored with the rest of the settings.
    ''' </summary>
    Public Sub PostCustomColors()
        For i As Integer = 0 To m_arColors.Length - 1
            m_arColors(i) = cdColor.CustomColors(i)
        Next
    End Sub

    ' --- [Create] ---------------------------------------------------------- '
    '   機能    :情報タグショートカットを作成する
    '   返り値  :無し
    '   補足    :無し
    ' ----------------------------------------------------------------------  '
    Public Sub MakeShortcut()

        ' Any existing link is removed first so the new one replaces it. The link is then built
        ' through the WScript.Shell COM object, using late binding, in the user's Startup folder
        ' and aimed at GetExePath.
        RemoveShortcut()


        'スタートアップへのパス
        Dim path As String = Me.GetLnkPath

        'WSHオブジェクトを生成
        Dim objWSH As Object = CreateObject("WScript.Shell")
        'ショートカットオブジェクトを生成
        Dim objShortcut As Object = objWSH.CreateShortcut(path)

        'ショートカットの「コメント」プロパティ
        objShortcut.Description = ""
        'ショートカットの「リンク先」プロパティ
        objShortcut.TargetPath = GetExePath()
        'ショートカットを作成する
        objShortcut.Save()

    End Sub

    ' --- [Create] ---------------------------------------------------------- '
    '   機能    :情報タグショートカットを削除する
    '   返り値  :無し
    '   補足    :無し
    ' ----------------------------------------------------------------------  '
    Public Sub RemoveShortcut()

        'スタートアップへのパス
        Dim path As String = Me.GetLnkPath

        ' Does nothing when no link exists.
        If File.Exists(path) Then
            File.Delete(path)
        End If

    End Sub

    ' --- [PathMethods] ----------------------------------------------------- '
    '   機能    :作成するファイルへのパスを返す
    '   返り値  :String
    '   補足    :無し
    ' ----------------------------------------------------------------------  '
    Public Function GetPwkFilename() As String
        ' The data file sits beside the executable. GetPwkBakupFilename names its .bak twin, which
        ' FormMain_Load reads when this file fails to load.
        Return GetExeDirPath() & "\pdcapost.pwk"
    End Function
    ' --- [PathMethods] ----------------------------------------------------- '
    '   機能    :作成するファイルへのパスを返す
    '   返り値  :String
    '   補足    :無し
    ' ----------------------------------------------------------------------  '
    Public Function GetPwkBakupFilename() As String
        Return GetExeDirPath() & "\pdcapost.pwk.bak"
    End Function
    ' --- [PathMethods] ----------------------------------------------------- '
    '   機能    :作成するファイルへのパスを返す
    '   返り値  :String
    '   補足    :無し
    ' ----------------------------------------------------------------------  '
    Public Function GetPwkDirPath() As String
        ' Returns the same folder as GetExeDirPath.
        Return Application.StartupPath
    End Function
    ' --- [PathMethods] ----------------------------------------------------- '
    '   機能    :作成するファイルへのパスを返す
    '   返り値  :String
    '   補足    :無し
    ' ----------------------------------------------------------------------  '
    Public Function GetExePath() As String
        ' The executable name is fixed here rather than taken from the running process.
        Return Application.StartupPath & "\pdcapost.exe"
    End Function

    ' --- [PathMethods] ----------------------------------------------------- '
    '   機能    :作成するファイルへのパスを返す
    '   返り値  :String
    '   補足    :無し
    ' ----------------------------------------------------------------------  '
    Public Function GetLnkPath() As String
        ' Points to the per-user Startup folder, so the shortcut made by MakeShortcut starts the
        ' program at logon.
        Return Environment.GetFolderPath(Environment.SpecialFolder.Startup) & "\ＰＤＣＡデスクトップ付箋.lnk"
    End Function

    ' --- [PathMethods] ----------------------------------------------------- '
    '   機能    :作成するファイルへのパスを返す
    '   返り値  :String
    '   補足    :無し
    ' ----------------------------------------------------------------------  '
    Public Function GetExeDirPath() As String
        Return Application.StartupPath
    End Function
    ' --- [PathMethods] ----------------------------------------------------- '
    '   機能    :作成するファイルへのパスを返す
    '   返り値  :String
    '   補足    :無し
    ' ----------------------------------------------------------------------  '
    Public Function GetPwdFilePath() As String
        ' Returns the same path that FormMain_Load tests for the password file.
        Return Me.GetExeDirPath & "\pdcapost.pwf"
    End Function

    ''' <summary>
    ''' Walks every grid row in order and keeps the tag objects whose span to today is at most
    ''' m_alertMailDay days and whose GetFinalDays is 0 or more. For example, with m_alertMailDay =
    ''' 3, a tag 5 days away is skipped, while one 2 days away is kept if GetFinalDays is not
    ''' negative. A negative span also passes the first test. An empty grid yields an empty list.
    ''' </summary>
    Public Function GetAlertTags() As ArrayList


        Dim alertTags As ArrayList = New ArrayList

        Dim span As TimeSpan
        Dim i As Integer
        Dim row As DataGridViewRow
        For i = 0 To dgControl.Rows.Count - 1
            row = dgControl.Rows(i)
            ' Column TAG_COL_NO holds the tag object itself. Its members are late-bound here and in
            ' the other handlers.
            span = row.Cells(TAG_COL_NO).Value.GetDateSpan(Today)
            '０以上この日数未満の差異のあること
            If span.Days <= m_alertMailDay And 0 <= row.Cells(TAG_COL_NO).Value.GetFinalDays Then
                alertTags.Add(row.Cells(TAG_COL_NO).Value)
            End If
        Next
        GetAlertTags = alertTags
    End Function

    ''' <summary>
    ''' Returns without saving when no tag is due. Otherwise it queues the mails if alert mail is
    ''' on, fills and shows the alert window only on the first call, and always saves at the end.
    ''' </summary>
    Public Sub CheckAlert()
        Dim alertTags As ArrayList
        Dim body As String
        Dim saveCursor As Cursor
        saveCursor = Cursor.Current
        body = ""

        alertTags = GetAlertTags()
        If alertTags.Count = 0 Then
            Exit Sub
        End If
        Dim i As Integer
        Dim address As MailAddress
        If m_alertMailEnabled Then
            Dim mails As ArrayList = New ArrayList
            ' MailAddress throws if m_mailAddressFrom is not a valid address. That exception
            ' leaves CheckAlert before anything is saved.
            address = New MailAddress(m_mailAddressFrom)
            Dim subject As String = ""
            If m_titleFormatEnabled Then
                subject = m_titleFormatNotice
            End If
            subject = subject & "<期限お知らせメール> "
            Dim tagList As ArrayList = New ArrayList
            For Each tag As Object In alertTags
                ' Tags whose TagItems.AlertMailFlag is True get no mail. Each other tag gets its
                ' own message, with the optional title prefix, a fixed label and the tag's theme
                ' as its subject.
                If tag.TagItems.AlertMailFlag Then
                Else
                    tagList.Add(tag)
                    Dim message As New MailMessage()
                    message.From = address
                    message.[To].Add(m_mailAddressTo)
                    message.Subject = subject & tag.TagItems.ThemaText
                    message.Body = "タイトル：" & tag.TagItems.ThemaText & CHAR_CR_LF & "開始日：" & GetDateStr(tag.TagItems.StartDate) & CHAR_CR_LF & "目標日：" & GetDateStr(tag.TagItems.GoalDate) & CHAR_CR_LF & "重要度：" & tag.TagItems.PriorityValue & " " & tag.ShowPriorityStars & CHAR_CR_LF & CHAR_CR_LF
                    message.Body += "このＰＤＣＡ付箋紙"
                    If tag.TagItems.RemoveFlag = True Then
                        message.Body += "(削除対象)"
                    End If
                    Dim days As Integer = tag.GetDateSpan(Today).Days
                    ' The day count picks the closing phrase. For example, 0 means due today, -2
                    ' gives "2日過ぎています", and 4 gives "あと4日".
                    Select Case days
                        Case 0
                            message.Body += "は本日 目標日です。"
                        Case Is < 0
                            message.Body += "は目標日を" & 0 - days & "日過ぎています。"
                        Case Else
                            message.Body += "は目標日まであと" & days & "日です。"
                    End Select
                    mails.Add(message)
                End If
            Next
            ' The list is handed over even when it is empty. mailSendingTags is replaced only when
            ' BackgroundSend reports True, and it then holds exactly the tags that were mailed.
            If mailSendThread.BackgroundSend(mails, Me.Handle) Then
                mailSendingTags = tagList
            End If
        End If
        ' The flag is cleared before the dialog opens, so later checks mail only and never reopen
        ' the alert window.
        If m_firstalert = True Then
            Cursor.Current = Cursors.WaitCursor
            m_firstalert = False
            If m_alertWindowEnabled Then
                For Each tag As Object In alertTags
                    ' Rows.Add returns the new row's index. The tag object is also stored in that
                    ' row's TAG_COL_NO cell, so the alert window's rows can reach it.
                    i = FormAlert.dgControl.Rows.Add
                    Me.UpdateRow(FormAlert.dgControl, FormAlert.dgControl.Rows(i), tag)
                    FormAlert.dgControl(TAG_COL_NO, i).Value = tag
                Next
                ' The tray icon is hidden while the modal alert window is open.
                niTask.Visible = False
                FormAlert.ShowDialog()
                niTask.Visible = True
            End If
        End If
        ' The save runs whenever at least one tag is due, even when both mail and the alert window
        ' are turned off.
        SaveXmlFile(ESaveMode.RetryCancel)
        Cursor.Current = saveCursor
    End Sub


    ' --- [DoubleAction] ---------------------------------------------------- '
    '   機能    :タグを最前面に置く
    '   返り値  :無し
    '   補足    :無し
    ' ----------------------------------------------------------------------  '
    Private Sub dgControl_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgControl.MouseDoubleClick
        BringToFrontProcess()
    End Sub
    ''' <summary>
    ''' Returns when the grid is empty, the current row is out of range, or the row's remove
    ''' checkbox is ticked. EditedFormattedValue is used so that an uncommitted tick counts too.
    ''' Otherwise it shows the tag and brings it to the front.
    ''' </summary>
    Public Sub BringToFrontProcess()

        ' 行数検査
        If dgControl.Rows.Count = 0 Then Exit Sub

        ' --- 選択行検査
        Dim rowid As Integer = dgControl.CurrentCell.RowIndex
        If rowid < 0 Or rowid >= dgControl.Rows.Count Then

            Exit Sub
        End If

        '論理削除状態の場合は処理をしない
        If dgControl(REMOVE_COL_NO, rowid).EditedFormattedValue = True Then Exit Sub

        ' タグアクティブ化
        dgControl(TAG_COL_NO, rowid).Value.Visible = True
        dgControl(TAG_COL_NO, rowid).Value.BringToFront()


    End Sub

    ''' <summary>
    ''' This checks the remove box before the range test, and unlike BringToFrontProcess it does not
    ''' set Visible first.
    ''' </summary>
    Private Sub tsmiFrontMove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiFrontMove.Click
        ' An empty list has no current cell.
        If dgControl.CurrentCell Is Nothing Then Exit Sub
        Dim rowid As Integer = dgControl.CurrentCell.RowIndex

        '論理削除状態の場合は処理をしない
        If dgControl(REMOVE_COL_NO, rowid).EditedFormattedValue = True Then Exit Sub

        ' 行数検査
        If dgControl.Rows.Count = 0 Or dgControl.Rows.Count <= rowid Then Exit Sub

        dgControl(TAG_COL_NO, rowid).Value.BringToFront()

    End Sub

    ''' <summary>
    ''' Mirrors tsmiFrontMove_Click but sends the tag window behind the others.
    ''' </summary>
    Private Sub tsmiBackMove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiBackMove.Click
        If dgControl.CurrentCell Is Nothing Then Exit Sub
        Dim rowid As Integer = dgControl.CurrentCell.RowIndex

        '論理削除状態の場合は処理をしない
        If dgControl(REMOVE_COL_NO, rowid).EditedFormattedValue = True Then Exit Sub

        ' 行数検査
        If dgControl.Rows.Count = 0 Or dgControl.Rows.Count <= rowid Then Exit Sub

        dgControl(TAG_COL_NO, rowid).Value.SendToBack()

    End Sub


    Private Sub cmControl_Opening(ByVal sender As Object, ByVal e As ComponentModel.CancelEventArgs) Handles cmControl.Opening


        ' --- 選択行検査
        If dgControl.CurrentCell Is Nothing Then Exit Sub
        Dim rowid As Integer = dgControl.CurrentCell.RowIndex

    End Sub
    ''' <summary>
    ''' Each key is "PP_DDDDDD_RRRR", made of priority, BASE_FINAL_DAYS minus final days, and row
    ''' index. For example, priority 3, difference 120 and row 7 give "03_000120_0007", and
    ''' Substring(10) gets back "0007", which is row 7. The keys are brought to the front in
    ''' ascending order, so the largest key ends up on top. The fixed widths order correctly only
    ''' for non-negative values that fit their digits.
    ''' </summary>
    Private Sub msmiPrioritySort_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msmiPrioritySort.Click
        Dim tagRows As ArrayList = New ArrayList
        Dim rowNo As Integer
        Dim saveCursor As Cursor
        saveCursor = Cursor.Current
        ' A reorder counts as a change to the saved data.
        m_pwkModifyFlag = True
        Cursor.Current = Cursors.WaitCursor
        For i As Integer = 0 To dgControl.Rows.Count - 1
            Dim sortKey As String = String.Concat(New String() {CInt(dgControl(TAG_COL_NO, i).Value.TagItems.PriorityValue).ToString("D2"), _
            "_", CInt(BASE_FINAL_DAYS - dgControl(TAG_COL_NO, i).Value.GetFinalDays()).ToString("D6"), "_", _
            i.ToString("D4")})
            tagRows.Add(sortKey)
        Next
        tagRows.Sort()
        For i As Integer = 0 To tagRows.Count - 1
            rowNo = Integer.Parse(tagRows.Item(i).Substring(10))
            dgControl(TAG_COL_NO, rowNo).Value.BringToFront()
        Next
        ' The main form goes back above the reordered tag windows.
        Me.BringToFront()
        Cursor.Current = saveCursor
    End Sub

    ''' <summary>
    ''' Same scheme with the fields swapped, as "DDDDDD_PP_RRRR". The row index still starts at
    ''' offset 10, because 6 + 1 + 2 + 1 = 10.
    ''' </summary>
    Private Sub msmiFinalDaysSort_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msmiFinalDaysSort.Click
        Dim tagRows As ArrayList = New ArrayList
        Dim rowNo As Integer
        Dim saveCursor As Cursor
        saveCursor = Cursor.Current
        m_pwkModifyFlag = True
        Cursor.Current = Cursors.WaitCursor
        For i As Integer = 0 To dgControl.Rows.Count - 1
            Dim sortKey As String = String.Concat(New String() {CInt(BASE_FINAL_DAYS - dgControl(TAG_COL_NO, i).Value.GetFinalDays()).ToString("D6"), _
            "_", CInt(dgControl(TAG_COL_NO, i).Value.TagItems.PriorityValue).ToString("D2"), "_", _
            i.ToString("D4")})
            tagRows.Add(sortKey)
        Next
        tagRows.Sort()
        For i As Integer = 0 To tagRows.Count - 1
            rowNo = Integer.Parse(tagRows.Item(i).Substring(10))
            dgControl(TAG_COL_NO, rowNo).Value.BringToFront()
        Next
        Me.BringToFront()
        Cursor.Current = saveCursor
    End Sub

    ''' <summary>
    ''' The splash window is reused as the version window.
    ''' </summary>
    Private Sub msmiVersion_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msmiVersion.Click
        FormSplash.Visible = True
    End Sub

    Private Sub msmiHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msmiHelp.Click
        Me.ShowOnlineHelp()
    End Sub
    ''' <summary>
    ''' The trimmed help address is passed to Process.Start. Any failure to open it is reported by a
    ''' message instead of being thrown.
    ''' </summary>
    Public Sub ShowOnlineHelp()
        Dim url As String = m_helpUrl.Trim
        Try
            System.Diagnostics.Process.Start(url)
        Catch ex As Exception
            MessageBox.Show("ＵＲＬのページを開くことができませんでした。", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Function IsLinkValid(ByVal helpUrl As String) As Boolean
        Return ((helpUrl.IndexOf("http://") = 0) OrElse (helpUrl.IndexOf("https://") = 0))
    End Function
#End Region


End Class
