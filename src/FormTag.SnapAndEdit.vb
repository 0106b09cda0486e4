' Handles a tag form's edge snapping, resize-zone detection, and in-place editing of its fields,
' then commits edits and saves them. The snap helpers compare the candidate position in
' FrmLeft/FrmTop with screen working areas or FormMain.AlOrders entries, and write any snapped
' coordinate into m_frmLeft/m_frmTop with its flags. Editing starts in miItem_Click, which lays
' tbItem over the field's label, stores the old text in m_keepText and sets m_editFlag.
' Deactivation then runs LostFocusProcess, which writes the text back to the label and copies it
' into m_tagItems through SetItemValue. When the text differs from m_keepText, it stamps an update
' time and saves through FormMain.
Option Strict Off
Option Explicit On

Imports pdcapost.FormMain

Partial Public Class FormTag
    Inherits System.Windows.Forms.Form

    'マグネット用メンバー

    Private Sub GetDispSnapLeft(ByVal disp As Screen)
        ' Snaps the left edge to the working area's left, or the right edge to its right, when the
        ' gap is within SNAP_FORM_PIXEL. The left test wins when both match. Example: with
        ' SNAP_FORM_PIXEL at least 3, a candidate left of WorkingArea.Left+3 becomes exactly
        ' WorkingArea.Left. Only m_snapWidthFlag is set here, never m_justWidthFlag.
        If Math.Abs(FrmLeft - disp.WorkingArea.Left) <= SNAP_FORM_PIXEL Then
            m_frmLeft = disp.WorkingArea.Left
            m_snapWidthFlag = True
        ElseIf Math.Abs((FrmLeft + Me.Width) - disp.WorkingArea.Right) <= SNAP_FORM_PIXEL Then
            m_frmLeft = disp.WorkingArea.Right - Me.Width
            m_snapWidthFlag = True
        End If
    End Sub
    Private Sub GetDispSnapTop(ByVal disp As Screen)
        ' Same rule vertically: top to the working area's top, or bottom to its bottom, with the
        ' top test checked first.
        If Math.Abs(FrmTop - disp.WorkingArea.Top) <= SNAP_FORM_PIXEL Then
            m_frmTop = disp.WorkingArea.Top
            m_snapHeightFlag = True
        ElseIf Math.Abs((FrmTop + Me.Height) - disp.WorkingArea.Bottom) <= SNAP_FORM_PIXEL Then
            m_frmTop = disp.WorkingArea.Bottom - Me.Height
            m_snapHeightFlag = True
        End If
    End Sub
    Private Sub GetSnapLeft(ByVal index As Integer)
        ' Edge-to-edge docking: our left meets the entry's right, placing this form beside it on
        ' its right side, or our right meets the entry's left. Only these adjoining snaps set
        ' m_justWidthFlag as well as m_snapWidthFlag.
        If Math.Abs(FrmLeft - FormMain.AlOrders(index).Right) <= SNAP_FORM_PIXEL Then
            m_frmLeft = FormMain.AlOrders(index).Right
            m_justWidthFlag = True
            m_snapWidthFlag = True
        ElseIf Math.Abs((FrmLeft + Me.Width) - FormMain.AlOrders(index).Left) <= SNAP_FORM_PIXEL Then
            m_frmLeft = FormMain.AlOrders(index).Left - Me.Width
            m_justWidthFlag = True
            m_snapWidthFlag = True
        End If
    End Sub
    Private Sub GetSnapTop(ByVal index As Integer)
        ' Vertical docking: our top meets the entry's bottom, or our bottom meets its top; sets
        ' m_justHeightFlag plus m_snapHeightFlag.
        If Math.Abs(FrmTop - FormMain.AlOrders(index).Bottom) <= SNAP_FORM_PIXEL Then
            m_frmTop = FormMain.AlOrders(index).Bottom
            m_justHeightFlag = True
            m_snapHeightFlag = True
        ElseIf Math.Abs((FrmTop + Me.Height) - FormMain.AlOrders(index).Top) <= SNAP_FORM_PIXEL Then
            m_frmTop = FormMain.AlOrders(index).Top - Me.Height
            m_justHeightFlag = True
            m_snapHeightFlag = True
        End If
    End Sub
    Private Sub GetSnapLeft2(ByVal index As Integer)
        ' Edge alignment rather than docking: left to the entry's left, or right to its right.
        ' m_justWidthFlag stays untouched, so callers can tell alignment from adjoining.
        If Math.Abs(FrmLeft - FormMain.AlOrders(index).Left) <= SNAP_FORM_PIXEL Then
            m_frmLeft = FormMain.AlOrders(index).Left
            m_snapWidthFlag = True
        ElseIf Math.Abs((FrmLeft + Me.Width) - FormMain.AlOrders(index).Right) <= SNAP_FORM_PIXEL Then
            m_frmLeft = FormMain.AlOrders(index).Right - Me.Width
            m_snapWidthFlag = True
        End If
    End Sub
    Private Sub GetSnapTop2(ByVal index As Integer)
        ' Vertical alignment: top to the entry's top, or bottom to its bottom, setting only
        ' m_snapHeightFlag.
        If Math.Abs(FrmTop - FormMain.AlOrders(index).Top) <= SNAP_FORM_PIXEL Then
            m_frmTop = FormMain.AlOrders(index).Top
            m_snapHeightFlag = True
        ElseIf Math.Abs((FrmTop + Me.Height) - FormMain.AlOrders(index).Bottom) <= SNAP_FORM_PIXEL Then
            m_frmTop = FormMain.AlOrders(index).Bottom - Me.Height
            m_snapHeightFlag = True
        End If
    End Sub
    ''' <summary>
    ''' Returns False when the rectangles are separated by more than SNAP_FORM_PIXEL on either axis.
    ''' Each rectangle is grown by that margin, so touching or near-touching forms count as close.
    ''' It works as a cheap filter before the snap tests.
    ''' </summary>
    Private Function CheckDistanceForm(ByVal frmTag As FormTag) As Boolean
        If FrmLeft + Me.Width + SNAP_FORM_PIXEL < frmTag.Left Or frmTag.Right + SNAP_FORM_PIXEL < FrmLeft Then
            Return False
        End If
        If FrmTop + Me.Height + SNAP_FORM_PIXEL < frmTag.Top Or frmTag.Bottom + SNAP_FORM_PIXEL < FrmTop Then
            Return False
        End If
        Return True
    End Function
    Private Function CheckDistanceDisp(ByVal disp As Screen) As Boolean
        ' Same proximity test against a screen's working area, so a form lying far outside a
        ' display skips that display's snap checks.
        If FrmLeft + Me.Width + SNAP_FORM_PIXEL < disp.WorkingArea.Left Or disp.WorkingArea.Right + SNAP_FORM_PIXEL < FrmLeft Then
            Return False
        End If
        If FrmTop + Me.Height + SNAP_FORM_PIXEL < disp.WorkingArea.Top Or disp.WorkingArea.Bottom + SNAP_FORM_PIXEL < FrmTop Then
            Return False
        End If
        Return True
    End Function
    Private Function IsHintHide(ByVal sender As System.Object, ByVal e As MouseEventArgs) As Boolean
        ' The event location is client-relative, so it is converted to screen coordinates to
        ' compare with m_showPoint. The late-bound PointToScreen call relies on Option Strict Off.
        Dim ptNowPoint As Point
        ptNowPoint = sender.PointToScreen(e.Location)
        ' Hides the hint only after the pointer moves more than 15 pixels from where it was shown.
        ' Example: a move of 9 right and 12 down is exactly 15, so the hint stays.
        If GetDistanceTwoPoint(m_showPoint, ptNowPoint) > 15 Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Has no declared return type, so under Option Strict Off it returns the Double from Math.Sqrt
    ''' as Object, and the caller's comparison is late-bound.
    ''' </summary>
    Private Function GetDistanceTwoPoint(ByVal pt1 As Point, ByVal pt2 As Point)
        Return Math.Sqrt((pt1.X - pt2.X) * (pt1.X - pt2.X) + (pt1.Y - pt2.Y) * (pt1.Y - pt2.Y))
    End Function

    Private Sub FormItem_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblPlan.MouseUp, lblDo.MouseUp, lblAct.MouseUp, lblCheck.MouseUp, tpTag.MouseUp, lblPHead.MouseUp, lblDHead.MouseUp, lblAHead.MouseUp, lblCHead.MouseUp, pnPriority.MouseUp, lblPriority.MouseUp, lblPriHead.MouseUp, pnThema.MouseUp, lblThema.MouseUp, lblTHead.MouseUp, pnStartDate.MouseUp, lblStartDate.MouseUp, lblStartHead.MouseUp, pnGoal.MouseUp, lblGoal.MouseUp, lblGHead.MouseUp, pnlFooter.MouseUp, lblFinalDays.MouseUp, pnlPlan.MouseUp, pnlDo.MouseUp, pnlCheck.MouseUp, pnlAct.MouseUp, pnlHeader.MouseUp
        ' Ends the drag started on mouse-down and stores the final window position into m_tagItems
        ' so it persists. The Nothing check skips this when no item is attached.
        m_downFlag = False
        If Not IsNothing(m_tagItems) Then
            m_tagItems.TagLeft = Me.Left
            m_tagItems.TagTop = Me.Top
        End If
    End Sub
    Public Function GetTagArea(ByVal e As System.Drawing.Point) As ETagArea
        ' Encodes the pointer position as a 3x3 grid code: the column adds 0, 1 or 2 (left band,
        ' middle, right band) and the row adds 0, 3 or 6 (top band, middle, bottom band). Example:
        ' pointer inside the right band and the bottom band gives 2+6=8. The cast assumes
        ' ETagArea's values follow this numbering.
        Dim XY As Byte = 0
        If e.X >= 0 And e.X <= RESIZE_RESPONSE_WIDTH Then
            XY = XY + &H0
        ElseIf e.X >= Me.Width - RESIZE_RESPONSE_WIDTH And e.X <= Me.Width Then
            XY = XY + &H2
        Else
            XY = XY + &H1
        End If
        ' In simple-size mode the row is forced to the middle (3), so only the left and right
        ' bands can produce resize areas.
        If m_tagItems.SimpleSizeFlag Then
            XY = XY + &H3
        Else
            If e.Y >= 0 And e.Y <= RESIZE_RESPONSE_WIDTH Then
                XY = XY + &H0
            ElseIf e.Y >= Me.Height - RESIZE_RESPONSE_WIDTH And e.Y <= Me.Height Then
                XY = XY + &H6
            Else
                XY = XY + &H3
            End If
        End If
        Return CType(XY, ETagArea)
    End Function
    Public Sub SetResizeCursor(ByVal tagArea As ETagArea)
        ' Maps the grid area to the matching resize cursor; any other value falls to the default
        ' arrow.
        Select Case tagArea
            Case ETagArea.LeftTop, ETagArea.RightBottom
                Me.Cursor = System.Windows.Forms.Cursors.SizeNWSE
            Case ETagArea.RightTop, ETagArea.LeftBottom
                Me.Cursor = System.Windows.Forms.Cursors.SizeNESW
            Case ETagArea.Left, ETagArea.Right
                Me.Cursor = System.Windows.Forms.Cursors.SizeWE
            Case ETagArea.Top, ETagArea.Bottom
                Me.Cursor = System.Windows.Forms.Cursors.SizeNS
            Case Else
                Me.Cursor = System.Windows.Forms.Cursors.Default
        End Select
    End Sub

    Private Sub miItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miEdit.Click
        ' Editing is refused while the splash timer is still running.
        If FormSplash.tmrSplash.Enabled Then Exit Sub
        ttTextHint.RemoveAll()                              '書式がうるさいからヒントは削除
        Dim nowStageNo As ENowStage
        nowStageNo = GetNowStageNo()                        '次に書くべきステージが分かる(Defaultは想定外の場合MaxValue)
        '－－－未記入のタグだったらこれ以上進めない－－－
        If CByte(nowStageNo) + 1 < m_tagNo And m_tagNo >= PLAN_TAG_NO And m_tagNo <= ACT_TAG_NO Then
            'メッセージボックスの表示
            Select Case nowStageNo
                Case ENowStage.ThemaStage
                    MessageBox.Show("Ｐｌａｎが未記入です。", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Case ENowStage.PlanStage
                    MessageBox.Show("Ｄｏが未記入です。", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Case ENowStage.DoStage
                    MessageBox.Show("Ｃｈｅｃｋが未記入です。", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Case Else
            End Select
            Exit Sub
        End If
        ' Resets the shared overlay textbox to an editable, borderless, multiline default before
        ' the per-field case adjusts it.
        tbItem.Enabled = True
        tbItem.Visible = True
        tbItem.ReadOnly = False
        tbItem.BorderStyle = BorderStyle.None
        tbItem.Multiline = True
        tbItem.Font = New Font(CAPTION_FONT_NAME, CAPTION_FONT_SIZE, FontStyle.Regular)
        Select Case m_tagNo
            ' Theme uses the label's own location and size, with a border and a single line.
            Case THEMA_TAG_NO '－－－－－Thema－－－－－
                tbItem.Font = New Font(m_tagItems.ThemaFontName, m_tagItems.ThemaFontSize, m_tagItems.ThemaFontStyle)
                tbItem.Size = lblThema.Size
                tbItem.Location = lblThema.Location
                tbItem.BorderStyle = BorderStyle.FixedSingle
                tbItem.Multiline = False
                tbItem.Text = lblThema.Text
                m_keepText = lblThema.Text
            ' PDCA labels sit inside tpTag and a panel, so their offsets are added to place tbItem
            ' over the label. The +1 Y shift with height -1 keeps the same bottom edge. m_keepText
            ' records the original text for change detection on commit.
            Case PLAN_TAG_NO '－－－－－Plan－－－－－
                tbItem.Font = New Font(m_tagItems.PdcaFontName, m_tagItems.PdcaFontSize, m_tagItems.PdcaFontStyle)
                tbItem.Size = New System.Drawing.Size(lblPlan.Size.Width, lblPlan.Size.Height - 1)
                tbItem.Location = New Point(tpTag.Location.X + pnlPlan.Location.X + lblPlan.Location.X, tpTag.Location.Y + pnlPlan.Location.Y + lblPlan.Location.Y + 1)
                tbItem.Text = lblPlan.Text
                m_keepText = lblPlan.Text
            Case DO_TAG_NO '－－－－－Do－－－－－
                tbItem.Font = New Font(m_tagItems.PdcaFontName, m_tagItems.PdcaFontSize, m_tagItems.PdcaFontStyle)
                tbItem.Size = New System.Drawing.Size(lblDo.Size.Width, lblDo.Size.Height - 1)
                tbItem.Location = New Point(tpTag.Location.X + pnlDo.Location.X + lblDo.Location.X, tpTag.Location.Y + pnlDo.Location.Y + lblDo.Location.Y + 1)
                tbItem.Text = lblDo.Text
                m_keepText = lblDo.Text
            Case CHECK_TAG_NO '－－－－－Check－－－－－
                tbItem.Font = New Font(m_tagItems.PdcaFontName, m_tagItems.PdcaFontSize, m_tagItems.PdcaFontStyle)
                tbItem.Size = New System.Drawing.Size(lblCheck.Size.Width, lblCheck.Size.Height - 1)
                tbItem.Location = New Point(tpTag.Location.X + pnlCheck.Location.X + lblCheck.Location.X, tpTag.Location.Y + pnlCheck.Location.Y + lblCheck.Location.Y + 1)
                tbItem.Text = lblCheck.Text
                m_keepText = lblCheck.Text
            Case ACT_TAG_NO '－－－－－Action－－－－－
                tbItem.Font = New Font(m_tagItems.PdcaFontName, m_tagItems.PdcaFontSize, m_tagItems.PdcaFontStyle)
                tbItem.Size = New System.Drawing.Size(lblAct.Size.Width, lblAct.Size.Height - 1)
                tbItem.Location = New Point(tpTag.Location.X + pnlAct.Location.X + lblAct.Location.X, tpTag.Location.Y + pnlAct.Location.Y + lblAct.Location.Y + 1)
                tbItem.Text = lblAct.Text
                m_keepText = lblAct.Text
            ' Date and priority fields don't use the textbox; it is hidden and the label's
            ' double-click handler opens its own editor.
            Case START_TAG_NO '－－－－－開始日－－－－－
                tbItem.Enabled = False
                tbItem.Visible = False
                tbItem.ReadOnly = True
                lblStartDate_MouseDoubleClick(sender, e)
            Case GOAL_TAG_NO '－－－－－完了日－－－－－
                tbItem.Enabled = False
                tbItem.Visible = False
                tbItem.ReadOnly = True
                lblGoal_MouseDoubleClick(sender, e)
            Case PRIORITY_TAG_NO '－－－－－Priority－－－－－
                tbItem.Enabled = False
                tbItem.Visible = False
                tbItem.ReadOnly = True
                lblPriority_MouseDoubleClick(sender, e)
            Case Else
                tbItem.Enabled = False
                tbItem.Visible = False
                tbItem.ReadOnly = True
        End Select
        ' Puts the caret at the end of the text. m_editFlag is set even for date and priority
        ' fields so that LostFocusProcess later commits their values.
        tbItem.SelectionStart = tbItem.Text.Length
        tbItem.BringToFront()
        tbItem.Focus()
        m_editFlag = True
    End Sub
    Private Sub lblCover_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblCover.MouseDown
        ' A left click on the cover label hides it, stops its auto-hide timer and starts editing
        ' directly.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            tmrCover.Enabled = False
            lblCover.SendToBack()
            lblCover.Visible = False
            miItem_Click(sender, e)
        End If
    End Sub

    Private Sub tmrCover_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCover.Tick
        ' Auto-hides the cover after one tick and stops the timer so it fires only once.
        lblCover.Visible = False
        lblCover.SendToBack()
        tmrCover.Enabled = False
    End Sub

    Public Sub SetItemValue()
        ' Trailing ASCII spaces, full-width spaces, carriage returns and tabs are stripped before
        ' texts are stored.
        Dim trimChars() As Char = {CChar(" "), CChar("　"), CChar(vbCr), CChar(vbTab)}

        m_tagItems.UnreadFlag = cbUnread.Checked
        m_tagItems.ThemaText = lblThema.Text.TrimEnd(trimChars)
        m_tagItems.PlanText = lblPlan.Text.TrimEnd(trimChars)
        m_tagItems.DoText = lblDo.Text.TrimEnd(trimChars)
        m_tagItems.CheckText = lblCheck.Text.TrimEnd(trimChars)
        m_tagItems.ActText = lblAct.Text.TrimEnd(trimChars)

        ' Dates are parsed back from the label text, so the labels must hold text CDate can read.
        m_tagItems.StartDate = CDate(lblStartDate.Text)
        m_tagItems.GoalDate = CDate(lblGoal.Text)
        ' The combo list is in reverse order: index 0 stores PRIORITY_MAX_VALUE and each lower
        ' entry one less.
        m_tagItems.PriorityValue = PRIORITY_MAX_VALUE - cbPriority.SelectedIndex

        Dim span As TimeSpan
        ' Keeps goal on or after start, comparing dates without time. Example: start on the 10th
        ' and goal picked as the 8th gives span -2, so goal is reset to the 10th in the picker,
        ' the label and the item. Editing start mirrors this by clamping start to goal.
        If m_tagNo = GOAL_TAG_NO Then
            span = GetDateWithoutTime(dtGoalDate.Value).Subtract(GetDateWithoutTime(m_tagItems.StartDate))
            If span.Days < 0 Then
                dtGoalDate.Value = m_tagItems.StartDate
                lblGoal.Text = FormMain.GetDateStr(m_tagItems.StartDate)
                m_tagItems.GoalDate = m_tagItems.StartDate
            End If
        ElseIf m_tagNo = START_TAG_NO Then
            span = GetDateWithoutTime(m_tagItems.GoalDate).Subtract(GetDateWithoutTime(dtStartDate.Value))
            If span.Days < 0 Then
                dtStartDate.Value = m_tagItems.GoalDate
                lblStartDate.Text = FormMain.GetDateStr(m_tagItems.GoalDate)
                m_tagItems.StartDate = m_tagItems.GoalDate
            End If
        End If
    End Sub
    Private Sub FormTag_Deactivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        LostFocusProcess()
    End Sub
    Private Function LostFocusProcess() As Boolean
        Dim trimChars() As Char = {CChar(" "), CChar("　"), CChar(vbCr), CChar(vbTab)}
        Dim retFlag As Boolean = True
        ttTextHint.RemoveAll()                  '書式がうるさいからヒントは削除
        ' Nothing to commit unless an edit is active; this also guards against the Focus call at
        ' the end causing a second commit.
        If Not m_editFlag Then Return retFlag 'インライン編集ですでにDeactive済み

        Dim newText As String
        Dim length As Integer
        Dim firstLine As String

        newText = tbItem.Text.TrimEnd(trimChars)
        Select Case m_tagNo
            Case THEMA_TAG_NO      '－－－－－thema－－－－－
                lblThema.Text = newText
            Case PLAN_TAG_NO      '－－－－－Plan－－－－－
                lblPlan.Text = newText
                ' When Theme is blank, it is filled from the first non-blank line of Plan, cut to
                ' 10 characters. Example: lines "" and "Reduce costs by 5%" give "Reduce cos".
                If lblThema.Text.Trim(trimChars) = "" Then
                    firstLine = GetFirstStrLine(tbItem.Lines)           '１行目を取り出す
                    length = firstLine.Length
                    If length >= 10 Then length = 10
                    lblThema.Text = firstLine.Substring(0, length)     '1行目をthemaにセット
                End If
            Case DO_TAG_NO      '－－－－－Do－－－－－
                lblDo.Text = newText
            Case CHECK_TAG_NO      '－－－－－Check－－－－－
                lblCheck.Text = newText
            Case ACT_TAG_NO      '－－－－－Action－－－－－
                lblAct.Text = newText
            Case START_TAG_NO      '－－－－－start Date－－－－－
                ' While a date calendar is dropped down, the form deactivates but the edit must
                ' continue. It returns before clearing m_editFlag, so the later deactivation still
                ' commits the value.
                If m_dropDownFlag Then Return retFlag
                ' tbItem.Text is rewritten with the formatted picked date. The comparison with
                ' m_keepText below therefore sees the chosen value.
                tbItem.Text = FormMain.GetDateStr(CDate(GetDateWithoutTime(dtStartDate.Value)))
                lblStartDate.Text = tbItem.Text
            Case GOAL_TAG_NO      '－－－－－goal date－－－－－
                If m_dropDownFlag Then Return retFlag
                tbItem.Text = FormMain.GetDateStr(CDate(GetDateWithoutTime(dtGoalDate.Value)))
                lblGoal.Text = tbItem.Text
            Case PRIORITY_TAG_NO      '－－－－－ priority－－－－－
                ' Takes the chosen combo entry; this needs a selected item, since index -1 cannot
                ' be looked up.
                tbItem.Text = CStr(cbPriority.Items(cbPriority.SelectedIndex))
                lblPriority.Text = tbItem.Text
        End Select

        ' Clears the edit state and hides every editor before syncing values, so a repeated
        ' deactivation returns early.
        m_editFlag = False

        tbItem.SendToBack()
        tbItem.Enabled = False
        tbItem.Visible = False
        tbItem.ReadOnly = True

        dtStartDate.Visible = False
        dtGoalDate.Visible = False
        cbPriority.Visible = False

        ' Runs after the labels are updated so m_tagItems receives the new texts and the
        ' start/goal ordering correction.
        SetItemValue()

        'アイテムの中に変更点があったら更新アイテムの印を打つ（保存する時にのみ書き換えなので、bestTimeモードは無理）
        If m_keepText.TrimEnd(trimChars) <> tbItem.Text.TrimEnd(trimChars) Then
            Select Case m_tagNo
                Case THEMA_TAG_NO      '－－－－－thema－－－－－
                    m_tagItems.ThemaUpdate = Now
                Case PLAN_TAG_NO      '－－－－－Plan－－－－－
                    m_tagItems.PlanUpdate = Now
                Case DO_TAG_NO      '－－－－－Do－－－－－
                    m_tagItems.DoUpdate = Now
                Case CHECK_TAG_NO      '－－－－－Check－－－－－
                    m_tagItems.CheckUpdate = Now
                Case ACT_TAG_NO      '－－－－－Action－－－－－
                    m_tagItems.ActUpdate = Now
                Case START_TAG_NO      '－－－－－start Date－－－－－
                    m_tagItems.StartUpdate = Now
                Case GOAL_TAG_NO      '－－－－－goal date－－－－－
                    ' A changed goal date refreshes the days-left display and clears
                    ' AlertMailFlag, so the alert state for the new deadline starts fresh.
                    m_tagItems.GoalUpdate = Now
                    ShowFinalDays()
                    m_tagItems.AlertMailFlag = False
                Case PRIORITY_TAG_NO      '－－－－－Priority－－－－－
                    m_tagItems.PriorityUpdate = Now
            End Select
            FormMain.UpdateItems(Me)
            FormMain.PwkModifyFlag = True
            '更新後にセーブする
            If FormMain.SaveXmlFile(ESaveMode.RetryCancel) = False Then
                retFlag = False
            End If
        End If
        ' Forcing focus back onto the form ends the edit visually.
        Me.Focus()              '明示的にFocusGetを発生する

        Return retFlag
    End Function
    Private Function GetFirstStrLine(ByVal str() As String) As String
        Dim x As Integer
        Dim strLine As String
        Dim trimChars() As Char = {CChar(" "), CChar("　"), CChar(vbCr), CChar(vbTab)}
        strLine = ""
        ' Returns the first line that is non-empty after trimming, already trimmed. It returns an
        ' empty string if every line is blank or the array is empty.
        For x = 0 To str.Length - 1
            strLine = (str(x).Trim(trimChars))
            If strLine <> "" Then
                Exit For
            End If
        Next
        Return (strLine)
    End Function
    Private Sub dtGoalDate_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtGoalDate.DropDown, dtStartDate.DropDown
        ' Shared by both date pickers; the flag tells LostFocusProcess to ignore deactivation
        ' while a calendar is open.
        m_dropDownFlag = True
    End Sub
    Private Sub dtGoalDate_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtGoalDate.CloseUp, dtStartDate.CloseUp
        m_dropDownFlag = False
    End Sub
    Private Sub dtGoalDate_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dtGoalDate.MouseMove, dtStartDate.MouseMove
        ' Resets the cursor over the pickers, since the form swaps in resize cursors on its own.
        sender.Cursor = Cursors.Default
    End Sub

    Private Sub miRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miRemove.Click, lblRemoveIcon.MouseClick
        ' After removal the data is flagged modified and saved at once; the save result is not
        ' checked here.
        RemoveTag()
        FormMain.PwkModifyFlag = True
        FormMain.SaveXmlFile(ESaveMode.RetryCancel)
    End Sub
End Class
