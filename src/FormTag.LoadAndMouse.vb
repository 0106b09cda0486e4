' A note window whose size and mode come from its own CTagItems, which it keeps in sync as the
' window is dragged. Pressing on the form or its four edge panels starts a resize. Pressing on the
' inner labels and panels starts a move that can snap to screens and to other notes. MouseDown
' saves the press point, the size and the grabbed area; MouseMove reads them while m_downFlag is
' set; MouseUp or a move without the left button clears the flag. Load moves the note to the end
' of FormMain.AlOrders, and Alt+F4 removes the note and saves instead of closing it.
Partial Public Class FormTag
    Inherits System.Windows.Forms.Form

    Private Shared m_sharedPen As Pen = New Pen(Color.Black)

#Region "プロパティ"
    Public ReadOnly Property IsEditing() As Boolean
        Get
            Return m_editFlag
        End Get
    End Property
    Public Property TagItems() As CTagItems
        Get
            Return m_tagItems
        End Get
        Set(ByVal value As CTagItems)
            m_tagItems = value
        End Set
    End Property
    ''' <summary>
    ''' Pending left position worked out while the window is being moved, before SetBounds applies
    ''' it; IsTouchWidth compares it with other notes.
    ''' </summary>
    Public Property FrmLeft() As Integer
        Get
            Return m_frmLeft
        End Get
        Set(ByVal value As Integer)
            m_frmLeft = value
        End Set
    End Property
    ''' <summary>
    ''' Pending top position worked out while the window is being moved; IsTouchHeight compares it
    ''' with other notes.
    ''' </summary>
    Public Property FrmTop() As Integer
        Get
            Return m_frmTop
        End Get
        Set(ByVal value As Integer)
            m_frmTop = value
        End Set
    End Property
    'フォーカスを獲得しない
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            ' CreateParamsをベースクラスから取得する
            Dim cp As CreateParams = MyBase.CreateParams
            ' Every style bit from the base CreateParams is replaced with zero. The property is
            ' read when the window handle is created, so changing it later only matters once the
            ' handle is recreated.
            cp.Style = &H0
            Return cp
        End Get
    End Property
#End Region

#Region "変数"
    ''' <summary>
    ''' マウス押下位置がどの領域か
    ''' </summary>
    Private m_tagArea As ETagArea = ETagArea.Center
    ''' <summary>
    ''' 編集フラグ
    ''' </summary>
    ''' <remarks>編集中は選択テキストをBlueにする</remarks>
    Private m_editFlag As Boolean = False
    ''' <summary>
    ''' 編集中のテキストを保持する
    ''' </summary>
    ''' <remarks>Escキー入力を感知した時に、内容を元に戻す</remarks>
    Private m_keepText As String = ""
    ''' <summary>
    ''' マウス押下フラグ
    ''' </summary>
    Private m_downFlag As Boolean = False
    ''' <summary>
    ''' マウス押下フラグ
    ''' </summary>
    Private m_dropDownFlag As Boolean = False
    ''' <summary>
    ''' Reset for each other note in the move loop; when both end up set after GetSnapLeft and
    ''' GetSnapTop, the secondary GetSnapTop2/GetSnapLeft2 calls are skipped for that note.
    ''' </summary>
    Private m_justWidthFlag As Boolean = False
    Private m_justHeightFlag As Boolean = False
    ''' <summary>
    ''' マウスが表示する矩形１の左と接触時
    ''' </summary>
    Private m_snapWidthFlag As Boolean = False
    ''' <summary>
    ''' マウスが表示する矩形１の上と接触時
    ''' </summary>
    Private m_snapHeightFlag As Boolean = False
#End Region

#Region "初期化"
    ''' <summary>
    ''' The note keeps its own CTagItems, built from tagID and items, and Load reads its width, mode
    ''' and priority from it.
    ''' </summary>
    Public Sub New(ByVal tagID As Integer, ByVal items As CTagItems)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        m_tagItems = New CTagItems(tagID, items)
    End Sub

    Private Sub FormTag_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Mono keeps the anchored base panel at its size from before the caption was added, so it is
        ' fitted to the client area again here (on Windows it already fits).
        pnlBase.Size = ClientSize - New Size(pnlBase.Left * 2, pnlBase.Top * 2)
        ' Windows activates a note as it is shown, which puts it last in AlOrders (FormTag_Activated).
        ' Under Mono the window manager activates it later, or only the last of several shown at once.
        FormMain.AlOrders.Remove(Me)
        ' Remove followed by Add leaves exactly one entry for this note, at the end of the list,
        ' even if it was already listed; the snap loop walks this list from the end.
        FormMain.AlOrders.Add(Me)
        'フォームの幅、高さを設定する
        Me.Width = m_tagItems.TagWidth
        If m_tagItems.SimpleSizeFlag Then
            SetSimpleMode()
        Else
            SetDetailMode()
        End If
        '各アイコンのヒントを設定する
        ttMsgHint.SetToolTip(lblRemoveIcon, REMOVE_TOOL_TIP)
        ttMsgHint.SetToolTip(lblColorIcon, COLOR_TOOL_TIP)
        ttMsgHint.SetToolTip(lblMailIcon, MAIL_TOOL_TIP)
        ttMsgHint.SetToolTip(lblPostIcon, POST_TOOL_TIP)
        ttMsgHint.SetToolTip(lblHelpIcon, HELP_TOOL_TIP)
        '優先度の選択項目を設定
        cbPriority.SelectedIndex = CByte(PRIORITY_MAX_VALUE - m_tagItems.PriorityValue)

        'Resizeしてもチラつかないためのコード
        Me.SetStyle(System.Windows.Forms.ControlStyles.UserPaint, True)
        Me.SetStyle(System.Windows.Forms.ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(System.Windows.Forms.ControlStyles.OptimizedDoubleBuffer, True)
    End Sub
#End Region

#Region "Keyが押されるイベント"
    ''' <summary>
    ''' Alt+F4 arrives as WM_SYSKEYDOWN with VK_F4 in WParam. It is handled here and returns without
    ''' calling the base WndProc, so the default close never runs. Instead the note is removed, the
    ''' data is marked modified and a save is attempted in RetryCancel mode. Every other message
    ''' goes to the base class.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = WM_SYSKEYDOWN Then
            If m.WParam.ToInt32() = VK_F4 Then
                m.Result = IntPtr.Zero
                RemoveTag()
                FormMain.PwkModifyFlag = True
                FormMain.SaveXmlFile(FormMain.ESaveMode.RetryCancel)
                Return
            End If
        End If
        MyBase.WndProc(m)
    End Sub
#End Region

#Region "マウスイベント"
    Private Sub FormTag_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDown, pnlLineLeft.MouseDown, pnlLineRight.MouseDown, pnlLineTop.MouseDown, pnlLineBottom.MouseDown
        If e.Button = MouseButtons.Left Then
            m_downFlag = True
            ' The background image is dropped while the mouse is held down and is put back in
            ' MouseUp, but only in detail mode.
            tpTag.BackgroundImage = Nothing
            m_tagItems.TagLeft = Me.Left
            m_tagItems.TagWidth = Me.Width
            ' In simple mode the stored top and height are left alone, so the detail-mode height
            ' survives the resize.
            If Not m_tagItems.SimpleSizeFlag Then
                m_tagItems.TagTop = Me.Top
                m_tagItems.TagHeight = Me.Height
            End If
            ' The press point is turned into form client coordinates, so a press on an edge panel
            ' and a press on the form itself use the same reference.
            m_basePoint = Me.PointToClient(sender.PointToScreen(e.Location))
            m_nowSize.Width = Me.Width
            m_nowSize.Height = Me.Height
            m_tagArea = GetTagArea(m_basePoint)
        End If
    End Sub

    ''' <summary>
    ''' While the button is down, the window is resized according to the area saved in MouseDown;
    ''' otherwise only the cursor changes to match the area under the mouse.
    ''' </summary>
    Private Sub FormTag_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseMove, pnlLineLeft.MouseMove, pnlLineRight.MouseMove, pnlLineTop.MouseMove, pnlLineBottom.MouseMove
        If IsHintHide(sender, e) Then
            ttTextHint.RemoveAll()
        End If
        Dim clientPoint As Point
        Dim newHeight As Integer
        Dim moveX As Integer
        Dim moveY As Integer
        clientPoint = Me.PointToClient(sender.PointToScreen(e.Location))
        If m_downFlag Then
            FormMain.PwkModifyFlag = True
            Select Case m_tagArea
                Case ETagArea.LeftTop, ETagArea.Left, ETagArea.LeftBottom
                    ' Left-edge resizing works in steps. After each SetBounds the form's left edge
                    ' has moved with the mouse, so the same screen point is back at m_basePoint in
                    ' client terms. Example: with base X 3 and the mouse moved 10 px left, client
                    ' X is -7, so moveX is 10, left drops by 10 and width grows by 10.
                    moveX = m_basePoint.X - clientPoint.X
                    ' Clamps at the minimum width. Example: width 200, minimum 100, a drag of 150
                    ' px to the right gives moveX -150; 200 - 150 = 50 is at or below 100, so
                    ' moveX becomes -100, leaving the width at 100.
                    If m_tagItems.TagWidth + moveX <= MinimumSize.Width Then
                        moveX = MinimumSize.Width - m_tagItems.TagWidth
                    End If
                    m_tagItems.TagLeft -= moveX
                    m_tagItems.TagWidth += moveX
                Case ETagArea.RightTop, ETagArea.Right, ETagArea.RightBottom
                    ' Right-edge resizing is measured from the size at press time, so it needs no
                    ' step-by-step update.
                    m_tagItems.TagWidth = m_nowSize.Width + (clientPoint.X - m_basePoint.X)
            End Select
            Select Case m_tagArea
                Case ETagArea.LeftTop, ETagArea.Top, ETagArea.RightTop
                    moveY = m_basePoint.Y - clientPoint.Y
                    If m_tagItems.TagHeight + moveY <= MinimumSize.Height Then
                        moveY = MinimumSize.Height - m_tagItems.TagHeight
                    End If
                    m_tagItems.TagTop -= moveY
                    m_tagItems.TagHeight += moveY
                Case ETagArea.LeftBottom, ETagArea.Bottom, ETagArea.RightBottom
                    m_tagItems.TagHeight = m_nowSize.Height + (clientPoint.Y - m_basePoint.Y)
            End Select
            ' In simple mode the height comes from GetSimpleHeight, not from the dragged
            ' TagHeight.
            If m_tagItems.SimpleSizeFlag Then
                newHeight = GetSimpleHeight()
            Else
                newHeight = m_tagItems.TagHeight
            End If
            Me.SetBounds(m_tagItems.TagLeft, m_tagItems.TagTop, m_tagItems.TagWidth, newHeight)
        Else
            SetResizeCursor(GetTagArea(clientPoint))
        End If
    End Sub

    Private Sub FormTag_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseUp, pnlLineLeft.MouseUp, pnlLineRight.MouseUp, pnlLineTop.MouseUp, pnlLineBottom.MouseUp
        If Not m_tagItems.SimpleSizeFlag Then
            ' Puts back the background cleared on press; in simple mode it stays cleared.
            tpTag.BackgroundImage = FormMain.BackImage
        End If
        m_downFlag = False
    End Sub

    Private Sub FormItem_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lblPlan.MouseDown, lblDo.MouseDown, lblAct.MouseDown, lblCheck.MouseDown, tpTag.MouseDown, lblPHead.MouseDown, lblDHead.MouseDown, lblAHead.MouseDown, lblCHead.MouseDown, pnPriority.MouseDown, lblPriority.MouseDown, lblPriHead.MouseDown, pnThema.MouseDown, lblThema.MouseDown, lblTHead.MouseDown, pnStartDate.MouseDown, lblStartDate.MouseDown, lblStartHead.MouseDown, pnGoal.MouseDown, lblGoal.MouseDown, lblGHead.MouseDown, pnlFooter.MouseDown, lblFinalDays.MouseDown, pnlPlan.MouseDown, pnlDo.MouseDown, pnlCheck.MouseDown, pnlAct.MouseDown, pnlHeader.MouseDown
        ' LostFocusProcess runs for any mouse button; the drag setup below only runs for the left
        ' button.
        LostFocusProcess()
        If e.Button = MouseButtons.Left Then
            m_downFlag = True
            m_basePoint = Me.PointToClient(sender.PointToScreen(e.Location))
            If TypeOf sender Is Label Then
                ' Turning the timer off and on again restarts it, with the system double-click
                ' time as its interval.
                tmrCover.Enabled = False
                tmrCover.Interval = GetDoubleClickTime()
                tmrCover.Enabled = True
                ' lblCover copies the pressed label's look and position in the same parent and is
                ' brought to the front, so it covers that label.
                lblCover.Visible = True
                If sender.Tag = Nothing Then
                    m_tagNo = OTHER_TAG_NO
                Else
                    m_tagNo = CByte(sender.Tag)
                End If
                lblCover.Parent = sender.Parent
                lblCover.ForeColor = sender.ForeColor
                lblCover.BackColor = sender.BackColor
                lblCover.Font = sender.Font
                lblCover.Size = sender.Size
                lblCover.Location = sender.Location
                lblCover.TextAlign = sender.TextAlign
                lblCover.Text = sender.Text
                lblCover.Image = sender.Image
                lblCover.Padding = sender.Padding
                lblCover.Tag = sender.Tag
                lblCover.BringToFront()
            End If
            ' The press point is kept in screen coordinates; m_basePoint holds it in client
            ' coordinates.
            m_showPoint = sender.PointToScreen(e.Location)
            ' The full stored text of the pressed item is shown as a tooltip.
            If sender Is lblThema Then
                ttTextHint.Show(m_tagItems.ThemaText, lblThema)
            ElseIf sender Is lblPlan Then
                ttTextHint.Show(m_tagItems.PlanText, lblPlan)
            ElseIf sender Is lblDo Then
                ttTextHint.Show(m_tagItems.DoText, lblDo)
            ElseIf sender Is lblCheck Then
                ttTextHint.Show(m_tagItems.CheckText, lblCheck)
            ElseIf sender Is lblAct Then
                ttTextHint.Show(m_tagItems.ActText, lblAct)
            End If
        End If
    End Sub

    Private Sub FormItem_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lblPlan.MouseMove, lblDo.MouseMove, lblAct.MouseMove, lblCheck.MouseMove, tpTag.MouseMove, lblPHead.MouseMove, lblDHead.MouseMove, lblAHead.MouseMove, lblCHead.MouseMove, pnPriority.MouseMove, lblPriority.MouseMove, lblPriHead.MouseMove, pnThema.MouseMove, lblThema.MouseMove, lblTHead.MouseMove, pnStartDate.MouseMove, lblStartDate.MouseMove, lblStartHead.MouseMove, pnGoal.MouseMove, lblGoal.MouseMove, lblGHead.MouseMove, pnlFooter.MouseMove, lblFinalDays.MouseMove, pnlPlan.MouseMove, pnlDo.MouseMove, pnlCheck.MouseMove, pnlAct.MouseMove, pnlHeader.MouseMove, cbUnread.MouseMove, PnlLeftTop.MouseMove
        Me.Cursor = Cursors.Default
        If IsHintHide(sender, e) Then
            ttTextHint.RemoveAll()
        End If
        m_snapWidthFlag = False
        Dim i As Integer
        Dim screenPoint As Point
        If m_downFlag Then
            ' If the left button is no longer held, for example because the release happened
            ' outside these controls, the drag ends here.
            If e.Button <> MouseButtons.Left Then
                m_downFlag = False
            Else
                screenPoint = sender.PointToScreen(e.Location)
                ' The press offset inside the form is subtracted, so the grabbed spot stays under
                ' the cursor.
                m_frmLeft = screenPoint.X - m_basePoint.X
                m_frmTop = screenPoint.Y - m_basePoint.Y
                If FormMain.FormSnapFlag Then
                    m_snapWidthFlag = False
                    m_snapHeightFlag = False
                    ' Screens are checked first. Once a screen has set a snap flag, later screens
                    ' are not asked to snap that axis again.
                    For Each scr As Screen In Screen.AllScreens
                        If Not CheckDistanceDisp(scr) Then
                            Continue For
                        End If
                        If Not m_snapWidthFlag Then
                            GetDispSnapLeft(scr)
                        End If
                        If Not m_snapHeightFlag Then
                            GetDispSnapTop(scr)
                        End If
                    Next
                    ' After the screen pass at most one axis stays snapped; if both were set, the
                    ' width snap is kept.
                    If m_snapWidthFlag Then
                        m_snapHeightFlag = False
                    End If
                    If m_snapHeightFlag Then
                        m_snapWidthFlag = False
                    End If
                    ' Notes are checked from the end of AlOrders, skipping this note and removed
                    ' notes.
                    For i = FormMain.AlOrders.Count - 1 To 0 Step -1
                        If Me.Equals(FormMain.AlOrders(i)) Then
                            Continue For
                        End If
                        If FormMain.AlOrders(i).TagItems.RemoveFlag Then
                            Continue For
                        End If
                        m_justWidthFlag = False
                        m_justHeightFlag = False
                        If Not CheckDistanceForm(CType(FormMain.AlOrders(i), FormTag)) Then
                            Continue For
                        End If
                        ' The left position is snapped to this note unless a screen already
                        ' snapped it. The exception is when the pending position already touches
                        ' this note's side, in which case it snaps anyway.
                        If Not m_snapWidthFlag Or IsTouchWidth(CType(FormMain.AlOrders(i), FormTag)) Then
                            GetSnapLeft(i)
                        End If
                        If Not m_snapHeightFlag Or IsTouchHeight(CType(FormMain.AlOrders(i), FormTag)) Then
                            GetSnapTop(i)
                        End If
                        If m_justWidthFlag And m_justHeightFlag Then
                            Continue For
                        End If
                        If m_justWidthFlag Then
                            GetSnapTop2(i)
                        End If
                        If m_justHeightFlag Then
                            GetSnapLeft2(i)
                        End If
                    Next
                End If
                ' Applied once, after all snaps have adjusted m_frmLeft and m_frmTop; the size
                ' does not change.
                Me.SetBounds(m_frmLeft, m_frmTop, Me.Width, Me.Height)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the pending FrmLeft with the current width. Example: if the other note's Right is 300
    ''' and FrmLeft is 300, the left edge touches it and the result is True.
    ''' </summary>
    Private Function IsTouchWidth(ByVal frmTag As FormTag) As Boolean
        If FrmLeft = frmTag.Right Or FrmLeft + Me.Width = frmTag.Left Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' The vertical version of IsTouchWidth: True when the pending top equals the other note's
    ''' Bottom, or the pending bottom equals its Top.
    ''' </summary>
    Private Function IsTouchHeight(ByVal frmTag As FormTag) As Boolean
        If FrmTop = frmTag.Bottom Or FrmTop + Me.Height = frmTag.Top Then
            Return True
        End If
        Return False
    End Function
#End Region
End Class
