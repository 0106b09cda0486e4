' Drives the main form's work on the note forms (FormTag) that sit in the TAG_COL_NO cells of
' dgControl. It shows or hides them from the tray icon and menus, exports rows as CSV or copies
' them to the clipboard as tab-separated text, toggles remove and unread flags, pulls stray
' windows back onto a monitor, and sorts the grid. m_stopFlag keeps tray handlers from running
' inside each other. m_startTime ties a double-click to a click that follows it. m_hideTagCount
' feeds the status text. Changes set m_pwkModifyFlag, and flag toggles save at once through
' SaveXmlFile. Modal dialogs are bracketed by StopAlertMail and StartAlertMail.
Imports System.IO
Imports System.Text

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

#Region "フォームのプロパティ／変数／定数の定義"

#End Region

#Region "イベントハンドラ"

    ''' <summary>
    ''' A left double-click on the tray icon hides every note form. It is ignored while another tray
    ''' handler has m_stopFlag set.
    ''' </summary>
    Private Sub niTask_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles niTask.MouseDoubleClick
        If e.Button = MouseButtons.Left Then
            '// ステータスによる処理要否を切り替え
            If m_stopFlag Then Exit Sub

            Dim preCursor As Cursor = Cursor.Current

            Try
                '// 処理ステータスを更新
                m_stopFlag = True

                Cursor.Current = Cursors.WaitCursor

                '// メイン処理
                HideTags()
            Catch exp As Exception
                MessageBox.Show("Zオーダ順に付箋紙を表示する際に不具合が発生しました。" & _
                                " ERROR CODE = 013" & CHAR_CR_LF & exp.Message, Application.ProductName, _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                Cursor.Current = preCursor

                '// 処理ステータスを更新
                m_stopFlag = False
                ' m_startTime is taken in Finally, after hiding has ended or failed. The 500 ms
                ' window checked in niTask_MouseClick is measured from this moment.
                m_startTime = timeGetTime
            End Try
        End If
    End Sub

    Private Sub niTask_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles niTask.MouseClick
        If e.Button = MouseButtons.Left Then
            '// ステータスによる処理要否を切り替え
            If m_stopFlag Then Exit Sub

            ' timeGetTime counts milliseconds. For example, m_startTime=10000 and a click at 10300
            ' give 300, which is under 500, so ShowControlScreen runs. Processing then still goes
            ' on to DisplayToFront below. This check comes before the m_stopFlag guard is set.
            If (timeGetTime - m_startTime) < 500 Then ShowControlScreen()

            Dim preCursor As Cursor = Cursor.Current

            Activate()

            Try
                '// 処理ステータスを更新
                m_stopFlag = True

                Cursor.Current = Cursors.WaitCursor

                '// メイン処理
                DisplayToFront()
            Catch exp As Exception
                MessageBox.Show("Zオーダ順に付箋紙を表示する際に不具合が発生しました。" & _
                                " ERROR CODE = 013" & CHAR_CR_LF & exp.Message, Application.ProductName, _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                Cursor.Current = preCursor

                '// 処理ステータスを更新
                m_stopFlag = False
            End Try
        End If
    End Sub

#End Region

#Region "メソッド"

    Public Sub DisplayToFront()
        '// データが存在しなければ処理を抜ける
        If dgControl.Rows.Count = 0 Then Exit Sub

        ' The loop walks a copy of AlOrders, so its index range stays fixed even if AlOrders
        ' changes while forms are being raised.
        Dim alCopyOrders As New ArrayList(AlOrders)

        Dim indexGrid As Integer
        Dim indexOrders As Integer
        Dim fwTagObject As FormTag

        Try
            ' Entries are raised from index 0 upward, and each one is brought in front of the ones
            ' before it. The last entry in AlOrders therefore ends up on top.
            For indexOrders = 0 To alCopyOrders.Count - 1
                indexGrid = IndexOf(CType(alCopyOrders(indexOrders), FormTag))
                ' EditedFormattedValue includes a checkbox edit that is still pending. A remove
                ' box the user has just ticked already keeps its form from being shown.
                If dgControl(REMOVE_COL_NO, indexGrid).EditedFormattedValue = False Then
                    fwTagObject = CType(dgControl(TAG_COL_NO, indexGrid).Value, FormTag)
                    fwTagObject.Visible = True
                    ' Setting TopMost on and then off puts the form above other applications'
                    ' windows without leaving it always-on-top.
                    fwTagObject.TopMost = True
                    fwTagObject.BringToFront()
                    fwTagObject.TopMost = False
                End If
            Next
        Catch exp As Exception
            MessageBox.Show("Zオーダ順に付箋紙を表示する際に不具合が発生しました。" & _
                            " ERROR CODE = 010" & CHAR_CR_LF & exp.Message, Application.ProductName, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try

        alCopyOrders.Clear()
    End Sub

    ''' <summary>
    ''' Only Visible is cleared. RemoveFlag and m_hideTagCount are left as they are, so
    ''' DisplayToFront shows these forms again.
    ''' </summary>
    Public Sub HideTags()
        Dim indexGrid As Integer

        For indexGrid = 0 To dgControl.Rows.Count - 1
            dgControl(TAG_COL_NO, indexGrid).Value.Visible = False
        Next
    End Sub

    Private Sub cmmiClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmmiClose.Click
        ' m_systemShutdown is already True when the closing events raised by Close run.
        m_systemShutdown = True
        Close()
    End Sub

    Public Sub ExportGridData()
        ' The default name is the current date as eight digits (yyyyMMdd) followed by
        ' _PDCAPOST.csv.
        sfdExportData.FileName = Today.ToString("yyyyMMdd") & "_PDCAPOST.csv"
        sfdExportData.Filter = "ＣＳＶ（カンマ区切り）(*.csv)|*.csv|すべてのﾌｧｲﾙ(*.*)|*.*"

        ' Alert mail is paused for as long as the modal save dialog is open. StartAlertMail runs
        ' whether the user saves or cancels.
        StopAlertMail()

        If sfdExportData.ShowDialog() = Windows.Forms.DialogResult.OK Then
            WriteCsvInfo()
        End If

        StartAlertMail()
    End Sub

    Public Sub WriteCsvInfo()
        Dim swExportData As StreamWriter = Nothing
        Dim csvLine As String = ""

        Try
            ' False overwrites an existing file. Encoding.Default writes in the system's ANSI code
            ' page.
            swExportData = New StreamWriter(sfdExportData.FileName, False, Encoding.Default)

            '// １行目にヘッダ名を書く
            csvLine = CType(GetCsvHeader(True), String)
            ' Write is used rather than WriteLine because GetCsvHeader and GetCsvLine already end
            ' each line with CHAR_CR_LF.
            swExportData.Write(csvLine)

            '// ２行目以降にデータを書く
            Dim indexLine As Integer
            ' One line is written per grid row in the current display order, including rows whose
            ' remove box is ticked.
            For indexLine = 0 To dgControl.Rows.Count - 1
                csvLine = GetCsvLine(dgControl.Rows(indexLine), True)
                swExportData.Write(csvLine)
            Next

            MessageBox.Show("ＣＳＶ形式での保存が完了しました。", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch exp As Exception
            MessageBox.Show("ＣＳＶ形式での保存に失敗しました。" & _
                            "書き込み先のハードディスク等に十分な空き容量があるか、" & _
                            "他のアプリケーションで同名のファイルを使用中でないか等をご確認ください。", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The writer is closed on both success and failure, so the file is not left open after
            ' an error message.
            If IsNothing(swExportData) = False Then
                '// StreamWriterをファイルから閉じる
                swExportData.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' No return type is declared, so the result is an Object, and callers convert it with CType.
    ''' flag True joins cells with commas and False joins them with tabs. Every value is quoted in
    ''' both modes.
    ''' </summary>
    Public Function GetCsvHeader(ByVal flag As Boolean)
        '// データグリッド上のCell数
        '// ※複数ある項目ですが表面化しないものはカウントせず
        Dim nGridColNums As Integer = dgControl.Columns.Count - 1

        '// セル間のデリミッタを入れるため１つ減らしている
        Dim nLoopLimit As Integer = nGridColNums - 1

        Dim headerText As String = ""
        Dim outputText As String  'セルの内容

        Dim nGridColIndex As Integer
        For nGridColIndex = 0 To nGridColNums - 1
            outputText = CType(dgControl.Columns(nGridColIndex).HeaderCell.Value, String)

            '// セル内にダブルクォートがあるとカンマと同じように
            '// データの区切り文字となってしまうため半角を２つにする
            outputText = """" & outputText.Replace("""", """""") & """"

            headerText = headerText & outputText
            If nLoopLimit > nGridColIndex Then
                If flag = True Then
                    '// ＣＳＶの場合
                    headerText = headerText & ","
                Else
                    headerText = headerText & vbTab
                End If
            End If
        Next

        headerText = headerText & CHAR_CR_LF

        Return headerText
    End Function

    ''' <summary>
    ''' Uses the same column range and delimiter rules as GetCsvHeader, so header and data columns
    ''' line up. Two columns are not written from their Value: the remove column becomes 0 or 1, and
    ''' the colour column becomes the cell's text colour.
    ''' </summary>
    Public Function GetCsvLine(ByVal rowGrid As DataGridViewRow, ByVal flag As Boolean) As String
        '// データグリッド上のCell数
        '// ※複数ある項目ですが表面化しないものはカウントせず
        Dim nGridColNums As Integer = dgControl.Columns.Count - 1

        '// セル間のデリミッタを入れるため１つ減らしている
        Dim nLoopLimit As Integer = nGridColNums - 1

        Dim outPutLine As String = ""
        Dim outputText As String  'セルの内容
        Dim clrColor As Color

        Dim nGridColIndex As Integer
        For nGridColIndex = 0 To nGridColNums - 1
            outputText = CType(rowGrid.Cells(nGridColIndex).Value, String)

            If nGridColIndex = REMOVE_COL_NO Then
                '// 以下は半角整数に置換
                '//  Falseの場合、チェックは外れているとし、半角の０
                '//  Trueの場合、チェックは入っているとし、半角の１
                If rowGrid.Cells(nGridColIndex).EditedFormattedValue = False Then
                    outputText = "0"
                Else
                    outputText = "1"
                End If
            ElseIf nGridColIndex = COLOR_COL_NO Then
                ' If no ForeColor is set on the cell style, it is Color.Empty, whose components
                ' are all 0, and "000000" is written.
                clrColor = rowGrid.Cells(nGridColIndex).Style.ForeColor

                '// 以下は16進数のカラーコード（RGB）に変換
                '// ※大文字表記とするために大文字Xとしている
                outputText = clrColor.R.ToString("X2") & clrColor.G.ToString("X2") & clrColor.B.ToString("X2")
            End If

            '// セル内にダブルクォートがあるとカンマと同じように
            '// データの区切り文字となってしまうため半角を２つにする
            outputText = """" & outputText.Replace("""", """""") & """"

            outPutLine = outPutLine & outputText
            If nLoopLimit > nGridColIndex Then
                If flag = True Then
                    '// ＣＳＶの場合
                    outPutLine = outPutLine & ","
                Else
                    outPutLine = outPutLine & vbTab
                End If
            End If
        Next

        outPutLine = outPutLine & CHAR_CR_LF

        Return outPutLine
    End Function

    Private Sub msmiExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msmiExport.Click
        Dim preCursor As Cursor = Cursor.Current
        ' The wait cursor stays on for the whole export, including the time the save dialog is
        ' open.
        Cursor.Current = Cursors.WaitCursor

        ' エクスポート
        ExportGridData()

        Cursor.Current = preCursor
    End Sub

    Private Sub dgControl_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgControl.KeyUp
        ' Ctrl+C or Ctrl+X copies the selected rows with a header line as tab-separated text.
        ' Ctrl+X does not remove any rows here.
        If (e.KeyCode = Keys.C Or e.KeyCode = Keys.X) AndAlso e.Control = True Then
            If dgControl.SelectedRows.Count <= 0 Then Exit Sub

            Dim csvLine As String = ""
            csvLine = CType(GetCsvHeader(False), String)
            ' SelectedRows is walked from its last index down to 0, so rows are copied in the
            ' reverse of the collection's order.
            For indexLine = dgControl.SelectedRows.Count - 1 To 0 Step -1
                csvLine = csvLine & GetCsvLine(dgControl.SelectedRows(indexLine), False)
            Next

            Clipboard.SetText(csvLine, TextDataFormat.Text)
        End If
    End Sub

    Private Sub msmiExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msmiExit.Click
        m_systemShutdown = True
        Close()
    End Sub

#End Region

#Region "フォームの表示制御"

    Private Sub FormMain_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        ' Only the normal-state position is stored, so moving while minimized or maximized does
        ' not overwrite it.
        If m_formVisible = True AndAlso WindowState = FormWindowState.Normal Then
            ' 画面位置を保存
            m_mainLeft = Left
            m_mainTop = Top
        End If
    End Sub

    Private Sub FormMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The form starts minimized (designer) and Mono raises Resize for the bounds set while
        ' loading, so nothing is recorded until the data has been loaded.
        If m_formVisible = True AndAlso m_xmlEnabled Then
            If WindowState = FormWindowState.Normal Then
                ' 位置とサイズを保存
                m_mainWidth = Width
                m_mainHeight = Height
            ElseIf WindowState = FormWindowState.Minimized Then
                m_formVisible = False

                ' フォームを非表示にする
                Visible = False
                ShowInTaskbar = False

                ' 最小化の場合は通常に置き換え
                If m_formState = FormWindowState.Maximized Then
                    Exit Sub
                End If

                m_formState = FormWindowState.Normal
                Exit Sub
            ElseIf WindowState = FormWindowState.Maximized Then
                m_formVisible = True
            End If

            ' This line is reached only for Normal or Maximized, so m_formState never holds
            ' Minimized.
            m_formState = WindowState
        End If
    End Sub

#End Region

#Region "リサイズ処理"

    ''' <summary>
    ''' The form is moved only when its centre lies outside every monitor's bounds. It is then
    ''' centred on the primary screen. For example, a 400x300 form on a 1920x1080 primary screen
    ''' with origin 0,0 gets Left 960-200=760 and Top 540-150=390.
    ''' </summary>
    Public Sub PullbackForm(ByVal frmObject As Form)
        Dim scrMonitors As Screen
        Dim insideDisplay As Boolean = False

        Dim ptrCenter As Point = GetCenterPoint(frmObject)

        For Each scrMonitors In Screen.AllScreens
            '// フォームの中心位置がいずれかのモニタ上にあるならループを抜ける
            insideDisplay = scrMonitors.Bounds.Contains(ptrCenter)
            If insideDisplay = True Then Exit For
        Next

        If insideDisplay = True Then Exit Sub

        '// フォーム中心が全てのモニタ領域から外れているため
        '// フォーム中心が主モニタ上に来るように引き戻し
        frmObject.Left = CType(GetCenterPoint(Screen.PrimaryScreen.Bounds).X - _
                               (frmObject.Width / 2), Integer)
        frmObject.Top = CType(GetCenterPoint(Screen.PrimaryScreen.Bounds).Y - _
                              (frmObject.Height / 2), Integer)
    End Sub

    ''' <summary>
    ''' The / operator gives a Double, and CType rounds it to even. For example, Left=100 and
    ''' Right=501 give 300.5, which becomes 300.
    ''' </summary>
    Public Function GetCenterPoint(ByVal frmObject As Form) As Point
        Dim cntrPoint As Point = New Point( _
            CType((frmObject.Left + frmObject.Right) / 2, Integer), _
            CType((frmObject.Top + frmObject.Bottom) / 2, Integer))

        Return cntrPoint
    End Function

    ''' <summary>
    ''' Same calculation as the Form overload, applied to a rectangle such as a screen's bounds.
    ''' </summary>
    Public Function GetCenterPoint(ByVal bndsRect As Rectangle) As Point
        Dim cntrPoint As Point = New Point( _
            CType((bndsRect.Left + bndsRect.Right) / 2, Integer), _
            CType((bndsRect.Top + bndsRect.Bottom) / 2, Integer))

        Return cntrPoint
    End Function


    ''' <summary>
    ''' Every row's form is checked, hidden ones included. The modify flag is set even if no form
    ''' moves.
    ''' </summary>
    Private Sub msmiPullback_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msmiPullback.Click
        '// 更新フラグ
        m_pwkModifyFlag = True

        Dim indexGrid As Integer

        For indexGrid = 0 To dgControl.Rows.Count - 1
            PullbackForm(CType(dgControl(TAG_COL_NO, indexGrid).Value, Form))
        Next
    End Sub

    Private Sub cmmiPullback_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmmiPullback.Click
        msmiPullback_Click(sender, e)
    End Sub

    ''' <summary>
    ''' SetSimpleMode is called late-bound on each cell value, so every TAG_COL_NO value must expose
    ''' it.
    ''' </summary>
    Private Sub msmiSimpleShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msmiSimpleShow.Click
        '// 更新フラグ
        m_pwkModifyFlag = True

        Dim indexGrid As Integer

        For indexGrid = 0 To dgControl.Rows.Count - 1
            dgControl(TAG_COL_NO, indexGrid).Value.SetSimpleMode()
        Next
    End Sub

    Private Sub msmiDetailShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msmiDetailShow.Click
        '// 更新フラグ
        m_pwkModifyFlag = True

        Dim indexGrid As Integer

        For indexGrid = 0 To dgControl.Rows.Count - 1
            dgControl(TAG_COL_NO, indexGrid).Value.SetDetailMode()
        Next
    End Sub

    Private Sub dgControl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgControl.KeyDown
        Dim cellIndex As Integer

        Select Case e.KeyCode
            Case Keys.Enter
                ' Handled stops the grid's own Enter behaviour of moving to the next row.
                e.Handled = True

                BringToFrontProcess()
            Case Keys.Space
                If dgControl.Rows.Count = 0 Then Exit Select
                cellIndex = dgControl.CurrentCell.ColumnIndex

                ' Space in the remove or unread checkbox column is left to the grid's own checkbox
                ' toggling, so the flag is not toggled twice.
                If cellIndex = REMOVE_COL_NO Then Exit Select
                If cellIndex = UNREAD_COL_NO Then Exit Select

                ReverseRemoveFlag()

            Case Keys.Delete
                e.Handled = True

                RemoveTagsProcess(True)
            Case Keys.Left, Keys.Right
                ' Left and Right are swallowed so the current cell never moves sideways.
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Toggles the remove state of every selected row. The row's form, RemoveFlag, RemoveDate, the
    ''' checkbox and m_hideTagCount change together. The result is then saved immediately.
    ''' </summary>
    Private Sub ReverseRemoveFlag()
        Dim dgSelectedRows As DataGridViewSelectedRowCollection

        '// 複数選択時も考慮
        dgSelectedRows = dgControl.SelectedRows

        Dim dgCell As DataGridViewCheckBoxCell
        Dim dgRow As DataGridViewRow

        '// 複数選択時も考慮
        For Each dgRow In dgControl.SelectedRows
            dgCell = CType(dgRow.Cells(REMOVE_COL_NO), DataGridViewCheckBoxCell)

            If dgRow.Cells(TAG_COL_NO).Value.TagItems.RemoveFlag = True Then
                dgRow.Cells(TAG_COL_NO).Value.Visible = True
                dgRow.Cells(TAG_COL_NO).Value.TagItems.RemoveDate = DateTime.MinValue
                dgRow.Cells(TAG_COL_NO).Value.TagItems.RemoveFlag = False

                ' Value and the editing values are set together so that EditedFormattedValue,
                ' which DisplayToFront and GetCsvLine read, agrees with the new flag.
                dgCell.EditingCellFormattedValue = False
                dgCell.Value = False
                dgCell.EditingCellValueChanged = True

                m_hideTagCount -= 1
            Else
                dgRow.Cells(TAG_COL_NO).Value.Visible = False
                dgRow.Cells(TAG_COL_NO).Value.TagItems.RemoveDate = Now()
                dgRow.Cells(TAG_COL_NO).Value.TagItems.RemoveFlag = True

                dgCell.EditingCellFormattedValue = True
                dgCell.Value = True
                dgCell.EditingCellValueChanged = True

                '// 変更情報は再計算
                m_alOrders.Remove(dgRow.Cells(TAG_COL_NO).Value)
                m_alOrders.Insert(0, dgRow.Cells(TAG_COL_NO).Value)

                m_hideTagCount += 1
            End If

            dgControl.UpdateCellValue(REMOVE_COL_NO, dgCell.RowIndex)
        Next

        tsslTagCount.Text = GetTagCountText()

        '// フォームが表示された状態を壊さないように
        BringToFront()

        '// 複数選択時も考慮
        For Each dgRow In dgSelectedRows
            ' The rows held in dgSelectedRows are marked selected again after the main form is
            ' brought to the front.
            dgRow.Selected = True
        Next

        '// 更新フラグ
        m_pwkModifyFlag = True

        '// 情報を更新
        SaveXmlFile(ESaveMode.RetryCancel)
    End Sub

    ''' <summary>
    ''' Sets each selected row's unread checkbox to the inverse of the tag's UnreadFlag and passes
    ''' the new value to SetUnreadFlag. Nothing is assigned as the return value, and the selection
    ''' is not restored afterwards.
    ''' </summary>
    Public Function UpdateUnreadFlag()
        Dim dgSelectedRows As DataGridViewSelectedRowCollection

        '// 複数選択時も考慮
        dgSelectedRows = dgControl.SelectedRows

        Dim dgCell As DataGridViewCheckBoxCell
        Dim dgRow As DataGridViewRow

        '// 複数選択時も考慮
        For Each dgRow In dgControl.SelectedRows
            dgCell = CType(dgRow.Cells(UNREAD_COL_NO), DataGridViewCheckBoxCell)

            dgCell.Value = Not dgRow.Cells(TAG_COL_NO).Value.TagItems.UnreadFlag
            '// 情報を更新
            dgRow.Cells(TAG_COL_NO).Value.SetUnreadFlag(dgCell.Value)
            dgCell.EditingCellFormattedValue = dgCell.Value
            dgCell.EditingCellValueChanged = True

            dgControl.UpdateCellValue(UNREAD_COL_NO, dgCell.RowIndex)
        Next

        '// フォームが表示された状態を壊さないように
        BringToFront()

        '// 更新フラグ
        m_pwkModifyFlag = True

        '// 情報を更新
        SaveXmlFile(ESaveMode.RetryCancel)
    End Function

    Private Sub cmmiSimpleShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmmiSimpleShow.Click
        '// 更新フラグ
        m_pwkModifyFlag = True

        Dim indexGrid As Integer

        For indexGrid = 0 To dgControl.Rows.Count - 1
            dgControl(TAG_COL_NO, indexGrid).Value.SetSimpleMode()
        Next
    End Sub

    Private Sub cmmiDetailShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmmiDetailShow.Click
        '// 更新フラグ
        m_pwkModifyFlag = True

        Dim indexGrid As Integer

        For indexGrid = 0 To dgControl.Rows.Count - 1
            dgControl(TAG_COL_NO, indexGrid).Value.SetDetailMode()
        Next
    End Sub

#End Region

#Region "定数の定義"

#End Region

    Public Function GetTagCountText() As String
        ' For example, TagCount 12 and m_hideTagCount 3 give "付箋紙総数 12枚 (非表示数 3枚)".
        Return "付箋紙総数 " & TagCount.ToString & "枚" & " (非表示数 " & m_hideTagCount.ToString & "枚)"
    End Function


    ''' <summary>
    ''' Unlike the tray click, this handler has no m_stopFlag guard and does not call Activate
    ''' first.
    ''' </summary>
    Private Sub msmiFrontShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msmiFrontShow.Click

        '//更新フラグ
        m_pwkModifyFlag = True

        Dim preCursor As Cursor = Cursor.Current

        Cursor.Current = Cursors.WaitCursor
        ' 付箋紙をZオーダ順に前面表示
        DisplayToFront()
        Cursor.Current = preCursor

    End Sub

#Region "その他イベント"

    Private Sub msmiChangePasswd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msmiChangePasswd.Click
        StopAlertMail()


        ' Alert mail is paused only while the modal password dialog is open.
        FormPasswd.ShowDialogWrapper(FormPasswd.EPasswdType.ChangePasswd)

        StartAlertMail()
    End Sub

#End Region

    ''' <summary>
    ''' Whenever the main form is activated, any of the three dialogs that is visible is raised
    ''' above it. Exceptions are ignored.
    ''' </summary>
    Private Sub FormMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            If FormPasswd.Visible = True Then FormPasswd.BringToFront()
            If FormFont.Visible = True Then FormFont.BringToFront()
            If FormConfig.Visible = True Then FormConfig.BringToFront()
        Catch exp As Exception

        End Try
    End Sub

    '// 本アプリケーション（ﾌｫｰﾑﾒｲﾝ）時の呼び出し
    Private Sub dgControl_SortCompare(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewSortCompareEventArgs) Handles dgControl.SortCompare

        ' Only CellValue1's type is checked. For Int32 values, 2 sorts before 10, whereas a string
        ' comparison would put "10" first.
        If e.CellValue1.GetType() Is GetType(System.Int32) Then
            '// 比較する２つのセル値がOrderNumならそのまま比較
            '// （文字列比較だと 10<2 といった場合を考慮する必要がある）

            If e.CellValue1 = e.CellValue2 Then
                e.SortResult = 0
            ElseIf e.CellValue1 > e.CellValue2 Then
                e.SortResult = 1
            Else
                e.SortResult = -1
            End If
        Else
            '// 比較する２つのセル値がOrderNum以外なら文字比較
            e.SortResult = String.Compare(e.CellValue1.ToString, e.CellValue2.ToString)
        End If

        ' Ties outside the tag column are broken by creation date in whole seconds. TotalSeconds
        ' is rounded, so 0.4 s gives 0 and the TagID difference decides. 1.5 s gives 2.
        If e.SortResult = 0 AndAlso e.Column.Index <> TAG_COL_NO Then
            '// 値が等しい場合は作成日時にて比較
            Dim tsCreateTimeDiff As TimeSpan = _
                CType(dgControl.Rows(e.RowIndex1).Cells(TAG_COL_NO).Value.TagItems.CreateDate.Subtract _
                (dgControl.Rows(e.RowIndex2).Cells(TAG_COL_NO).Value.TagItems.CreateDate), System.TimeSpan)

            '// Timespan型を直接整数化する見込みがなさそうなので秒単位で比較
            e.SortResult = CType(tsCreateTimeDiff.TotalSeconds, Integer)
        End If

        If e.SortResult = 0 Then
            e.SortResult = _
                dgControl.Rows(e.RowIndex1).Cells(TAG_COL_NO).Value.TagItems.TagID - _
                dgControl.Rows(e.RowIndex2).Cells(TAG_COL_NO).Value.TagItems.TagID
        End If

        '// 並べ替え完了
        e.Handled = True
    End Sub

    ''' <summary>
    ''' One handler serves the menu item, the context menu item and the button. Focus moves to the
    ''' grid before SetNewItem runs.
    ''' </summary>
    Private Sub btnNewTag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msmiNewTag.Click, cmmiNewTag.Click, btnNewTag.Click
        ' データグリッドにフォーカスを移す
        dgControl.Focus()

        ' 新規作成
        SetNewItem()
    End Sub

    Private Sub btnConfig_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles msmiConfig.Click, btnConfig.Click
        ' データグリッドにフォーカスを移す
        dgControl.Focus()

        ' SetConfigProperty runs before FormConfig opens, and alert mail is paused while the
        ' dialog is modal.
        SetConfigProperty()

        StopAlertMail()

        FormConfig.ShowDialog()

        StartAlertMail()
    End Sub
End Class
