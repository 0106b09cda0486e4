' Implements the behaviour of one tag window: its context-menu commands, its colour, font and
' opacity settings, the floating editors opened by double-click, simple versus detail sizing, the
' link-file row, and mail export and import. Most handlers follow the same path: change the item
' data in m_tagItems, re-apply it to the controls (often through SetDefaultProperty or
' SetConfigProperty), tell FormMain, then set PwkModifyFlag and call SaveXmlFile. Display-wide
' flags live on FormMain, so toggling one walks every grid row and re-applies settings on each
' tag. Handlers that open a modal dialog call StopAlertMail before it and StartAlertMail after it,
' whatever the dialog result. m_tagNo, m_keepText and m_editFlag are shared by the double-click
' handlers, the context menu and the key handler to track which field is being edited.
Imports System.Xml.XPath
Imports System.Drawing.Drawing2D
Imports System.Net.Sockets
Partial Public Class FormTag
    Inherits System.Windows.Forms.Form


#Region " Visible 制御処理 "
    ''' <summary>
    ''' Hides the tag and marks its row in the grid's remove column. The RemoveFlag guard stops a
    ''' second call from counting the tag twice in HideTagCount. The tag is moved to the front of
    ''' AlOrders, while activation moves a tag to the end. The status-bar count is refreshed even
    ''' when the tag was already hidden.
    ''' </summary>
    Public Sub RemoveTag()
        If m_tagItems.RemoveFlag = False Then
            Visible = False
            Dim dgCheck As DataGridViewCheckBoxCell
            dgCheck = FormMain.dgControl.Item(FormMain.REMOVE_COL_NO, FormMain.IndexOf(Me))
            ' The editing value, the stored value and the changed flag are all set, then
            ' UpdateCellValue redraws the cell, so the check box shows the new state even if the
            ' cell is being edited.
            dgCheck.EditingCellFormattedValue = True
            dgCheck.Value = True
            dgCheck.EditingCellValueChanged = True
            FormMain.dgControl.UpdateCellValue(FormMain.REMOVE_COL_NO, dgCheck.RowIndex)
            m_tagItems.RemoveFlag = True
            FormMain.AlOrders.Remove(Me)
            FormMain.AlOrders.Insert(0, Me)
            m_tagItems.RemoveDate = Now
            FormMain.HideTagCount += 1
        End If
        FormMain.tsslTagCount.Text = FormMain.GetTagCountText()
    End Sub

    ''' <summary>
    ''' 付箋の表示状態を表示に戻す
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RestoreTag()
        ' Reverses RemoveTag when RemoveFlag is set: it shows the form, unchecks the grid cell,
        ' clears RemoveDate and decrements HideTagCount. The tag keeps its place in AlOrders.
        If m_tagItems.RemoveFlag = True Then
            Visible = True
            Dim dgCheck As DataGridViewCheckBoxCell
            dgCheck = FormMain.dgControl.Item(FormMain.REMOVE_COL_NO, FormMain.IndexOf(Me))
            dgCheck.EditingCellFormattedValue = False
            dgCheck.Value = False
            dgCheck.EditingCellValueChanged = True
            FormMain.dgControl.UpdateCellValue(FormMain.REMOVE_COL_NO, dgCheck.RowIndex)
            m_tagItems.RemoveFlag = False
            m_tagItems.RemoveDate = Nothing
            FormMain.HideTagCount -= 1
        End If
        FormMain.tsslTagCount.Text = FormMain.GetTagCountText()
    End Sub

#End Region

#Region " フォームプロパティ設定処理 "

    ''' <summary>
    ''' コントロールの色設定
    ''' </summary>
    ''' <param name="color">設定色</param>
    ''' <remarks></remarks>
    Private Sub SetControlColor(ByVal color As Color)
        ' With frames on, the bottom and right lines get half the back colour and the top and left
        ' lines get the colour halfway to white, which gives a raised edge. The Double results are
        ' rounded to even when passed as Integer. For (200,100,50), the bottom is (100,50,25) and
        ' the top is (227.5,177.5,152.5), which rounds to (228,178,152). With frames off, all four
        ' lines match BackColor and the frame disappears.
        BackColor = color
        If FormMain.FrameShowFlag = True Then
            pnlLineBottom.BackColor = Color.FromArgb( _
                BackColor.R / 2, _
                BackColor.G / 2, _
                BackColor.B / 2)
            pnlLineTop.BackColor = Color.FromArgb( _
                BackColor.R + (255 - BackColor.R) / 2, _
                BackColor.G + (255 - BackColor.G) / 2, _
                BackColor.B + (255 - BackColor.B) / 2)
        Else
            pnlLineBottom.BackColor = BackColor
            pnlLineTop.BackColor = BackColor
        End If
        ' The right and left lines copy the bottom and top colours, so these two lines must run
        ' after the branch.
        pnlLineRight.BackColor = pnlLineBottom.BackColor
        pnlLineLeft.BackColor = pnlLineTop.BackColor
    End Sub

    ''' <summary>
    ''' 背景色の変更処理
    ''' </summary>
    ''' <param name="sender">押されたボタン</param>
    ''' <param name="e">引数</param>
    ''' <remarks>背景色の変更処理を行う。変更はデータベースに反映する</remarks>
    Private Sub miBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles miBackColor.Click, lblColorIcon.MouseClick
        ChangeBackColor()
    End Sub
    ''' <summary>
    ''' 背景色を変更する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ChangeBackColor()
        ' The dialog starts on the stored colour. The item's ARGB value is the source, not the
        ' form's current BackColor.
        FormMain.cdColor.Color = Color.FromArgb(m_tagItems.BackColor)
        '期限警告中でしたら、中断する
        FormMain.StopAlertMail()
        If (FormMain.cdColor.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            '色が変更されていましたら、保存候補とする。
            tbItem.Enabled = False
            tbItem.Visible = False
            ' The colour is stored in the item first, then applied to the controls and saved.
            ' Cancelling the dialog changes nothing and saves nothing.
            m_tagItems.BackColor = FormMain.cdColor.Color.ToArgb()
            SetControlColor(FormMain.cdColor.Color)
            FormMain.PostCustomColors()
            FormMain.UpdateItems(Me)
            FormMain.PwkModifyFlag = True
            FormMain.SaveXmlFile(FormMain.ESaveMode.RetryCancel)
        End If
        '中断したメール通知処理を再開する
        FormMain.StartAlertMail()
    End Sub

    ''' <summary>
    ''' 既読のチェック処理
    ''' </summary>
    ''' <param name="sender">押されたボタン</param>
    ''' <param name="e">引数</param>
    ''' <remarks></remarks>
    Private Sub cbUnread_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles cbUnread.Click
        ' Click is raised after the check box has toggled, so Checked already holds the new state
        ' here.
        m_tagItems.UnreadFlag = cbUnread.Checked
        FormMain.UpdateItems(Me)
    End Sub

    ''' <summary>
    ''' フォント情報取得処理
    ''' </summary>
    ''' <param name="sender">押されたボタン</param>
    ''' <param name="e">引数</param>
    ''' <remarks>ダイアログにデータを設定し表示して保存する</remarks>
    Private Sub miFontItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles miFontItem.Click
        ' Loads the tag's current font values into the dialog labels before showing it.
        ' SetFontMember reads the same labels back.
        SetFontProperty()
        '警告中でしたら、中断する
        FormMain.StopAlertMail()
        If (FormFont.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            tbItem.Enabled = False
            tbItem.Visible = False
            SetFontMember()
        End If
        '中断したメール通知処理を再開する
        FormMain.StartAlertMail()
        'DBへの反映
        FormMain.PostCustomColors()
        ' This line and the save run whether or not the dialog was accepted. After OK they apply
        ' the new fonts through SetDefaultProperty.
        SetDefaultProperty(m_tagItems)
        FormMain.PwkModifyFlag = True
        FormMain.SaveXmlFile(FormMain.ESaveMode.RetryCancel)
    End Sub

    ''' <summary>
    ''' フォント情報ダイアログへの設定データ展開
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetFontProperty()
        FormFont.lblThemaFontColor.BackColor = Color.FromArgb(m_tagItems.ThemaFontColor)
        ' Sizes are shown rounded to the nearest whole point: Int floors after adding 0.5, so 10.5
        ' becomes 11 and 9.25 becomes 9. SetFontMember parses this text back, so an accepted
        ' dialog stores whole-number sizes.
        FormFont.lblThemaFontSize.Text = Int(m_tagItems.ThemaFontSize + 0.5).ToString()
        FormFont.lblThemaFontName.Text = m_tagItems.ThemaFontName
        FormFont.lblThemaFontStyle.Text = FormMain.GetFontStyleStr(m_tagItems.ThemaFontStyle)
        FormFont.lblPdcaFontColor.BackColor = Color.FromArgb(m_tagItems.PdcaFontColor)
        FormFont.lblPdcaFontSize.Text = Int(m_tagItems.PdcaFontSize + 0.5).ToString()
        FormFont.lblPdcaFontName.Text = m_tagItems.PdcaFontName
        FormFont.lblPdcaFontStyle.Text = FormMain.GetFontStyleStr(m_tagItems.PdcaFontStyle)
        FormFont.lblHeadFontColor.BackColor = Color.FromArgb(m_tagItems.HeadFontColor)
    End Sub

    ''' <summary>
    ''' フォント情報ダイアログからのプロパティ設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetFontMember()
        ' Mirrors SetFontProperty field by field. The label BackColor holds each font colour and
        ' the label Text holds size, name and style. Single.Parse throws if a size label holds
        ' non-numeric text.
        m_tagItems.ThemaFontColor = FormFont.lblThemaFontColor.BackColor.ToArgb()
        m_tagItems.ThemaFontSize = Single.Parse(FormFont.lblThemaFontSize.Text)
        m_tagItems.ThemaFontName = FormFont.lblThemaFontName.Text
        m_tagItems.ThemaFontStyle = FormMain.GetFontStyleNo(FormFont.lblThemaFontStyle.Text)
        m_tagItems.PdcaFontColor = FormFont.lblPdcaFontColor.BackColor.ToArgb()
        m_tagItems.PdcaFontSize = Single.Parse(FormFont.lblPdcaFontSize.Text)
        m_tagItems.PdcaFontName = FormFont.lblPdcaFontName.Text
        m_tagItems.PdcaFontStyle = FormMain.GetFontStyleNo(FormFont.lblPdcaFontStyle.Text)
        m_tagItems.HeadFontColor = FormFont.lblHeadFontColor.BackColor.ToArgb()
    End Sub

    ''' <summary>
    ''' 不透明度の変更処理
    ''' </summary>
    ''' <param name="sender">押されたボタン</param>
    ''' <param name="e">引数</param>
    ''' <remarks>タグ値をもとに、透明度を変更する。変更はデータベースに反映する</remarks>
    Private Sub miOpacity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles miOpacity0.Click, miOpacity10.Click, miOpacity20.Click, miOpacity30.Click, _
                miOpacity40.Click, miOpacity50.Click, miOpacity60.Click, miOpacity70.Click, _
                miOpacity80.Click, miOpacity90.Click
        ' Each opacity menu item's Tag holds a step count that is multiplied by 0.1, and the
        ' result is late-bound because sender is Object. A Tag of 7 gives opacity 0.7. All ten
        ' items are unchecked and then only the clicked one is checked, so exactly one shows as
        ' selected.
        m_tagItems.TagOpacity = sender.Tag * 0.1
        Opacity = m_tagItems.TagOpacity
        miOpacity90.Checked = False
        miOpacity80.Checked = False
        miOpacity70.Checked = False
        miOpacity60.Checked = False
        miOpacity50.Checked = False
        miOpacity40.Checked = False
        miOpacity30.Checked = False
        miOpacity20.Checked = False
        miOpacity10.Checked = False
        miOpacity0.Checked = False
        sender.Checked = True
        FormMain.PwkModifyFlag = True
        FormMain.SaveXmlFile(FormMain.ESaveMode.RetryCancel)
    End Sub

    ''' <summary>
    ''' ｐｄｃａタグを描画する
    ''' </summary>
    ''' <param name="sender">ｐｄｃａタグを設定したタブコントロール</param>
    ''' <param name="e">引数</param>
    ''' <remarks></remarks>
    Private Sub tpTag_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) _
            Handles tpTag.Paint
        ' m_sharedPen is also used by pnlFooter_Paint, so its colour and dash style are set again
        ' on every paint. The colour is three quarters of BackColor: (200,100,50) gives
        ' (150,75,37.5), which rounds to 38.
        With m_sharedPen
            .Color = Color.FromArgb(BackColor.R * 3 / 4, _
                                            BackColor.G * 3 / 4, _
                                            BackColor.B * 3 / 4)
            .DashStyle = DashStyle.Dot
            ' The dotted lines run across the full width of the grid, above the Plan panel and
            ' below the Act panel. The width spans from Plan's left margin to Do's right margin.
            e.Graphics.DrawLine(m_sharedPen, _
                pnlPlan.Left - pnlPlan.Margin.Left, _
                pnlPlan.Top - pnlPlan.Margin.Top, _
                pnlDo.Right + pnlDo.Margin.Right, _
                pnlPlan.Top - pnlPlan.Margin.Top)
            e.Graphics.DrawLine(m_sharedPen, _
                pnlPlan.Left - pnlPlan.Margin.Left, _
                pnlAct.Bottom, _
                pnlDo.Right + pnlDo.Margin.Right, _
                pnlAct.Bottom)

            .DashStyle = DashStyle.Solid
            ' The solid lines split the grid into quadrants: one horizontal line under Plan's
            ' bottom margin, and one vertical line right of Plan from its top to Act's bottom
            ' margin.
            e.Graphics.DrawLine(m_sharedPen, _
                pnlPlan.Left - pnlPlan.Margin.Left, _
                pnlPlan.Bottom + pnlPlan.Margin.Bottom, _
                pnlDo.Right + pnlDo.Margin.Right, _
                pnlPlan.Bottom + pnlPlan.Margin.Bottom)
            e.Graphics.DrawLine(m_sharedPen, _
                pnlPlan.Right + pnlPlan.Margin.Right, _
                pnlPlan.Top + pnlPlan.Margin.Top, _
                pnlPlan.Right + pnlPlan.Margin.Right, _
                pnlAct.Bottom + pnlAct.Margin.Bottom)
        End With
    End Sub

    ''' <summary>
    ''' ユーザへの再編集ヒント。フローティングテキストボックスが表示されていれば、フォームのサイズに合わせて位置調整する。
    ''' </summary>
    ''' <param name="sender">サイズが変更されたフォーム</param>
    ''' <param name="e">引数</param>
    ''' <remarks></remarks>
    Private Sub FormTag_Resize(ByVal sender As Object, ByVal e As System.EventArgs) _
                                Handles Me.Resize
        ' Only the active tag repositions its editors, so background resizes of other tags leave
        ' them alone.
        If Form.ActiveForm Is Me Then
            ' m_tagNo picks the field being edited. The text box is given the label's size and
            ' position. For PDCA labels, the tpTag, panel and label offsets are added down the
            ' nesting chain; the Thema label's location is used directly.
            Select Case m_tagNo
                Case THEMA_TAG_NO
                    'Thema
                    tbItem.Size = lblThema.Size
                    tbItem.Location = lblThema.Location
                Case PLAN_TAG_NO
                    'P
                    tbItem.Size = lblPlan.Size
                    tbItem.Location = tpTag.Location + pnlPlan.Location + lblPlan.Location
                Case DO_TAG_NO
                    'D
                    tbItem.Size = lblDo.Size
                    tbItem.Location = tpTag.Location + pnlDo.Location + lblDo.Location
                Case CHECK_TAG_NO
                    'C
                    tbItem.Size = lblCheck.Size
                    tbItem.Location = tpTag.Location + pnlCheck.Location + lblCheck.Location
                Case ACT_TAG_NO
                    'A
                    tbItem.Size = lblAct.Size
                    tbItem.Location = tpTag.Location + pnlAct.Location + lblAct.Location
            End Select
            ' The date pickers are re-parented into their own panels, so they take the label's
            ' location as it stands.
            dtStartDate.Parent = pnStartDate
            dtStartDate.Location = lblStartDate.Location
            dtStartDate.Size = lblStartDate.Size
            dtGoalDate.Parent = pnGoal
            dtGoalDate.Location = lblGoal.Location
            dtGoalDate.Size = lblGoal.Size
            cbPriority.Location = lblPriority.Location
            cbPriority.Size = lblPriority.Size
            ' The width is always saved. The height is saved only in detail mode, so shrinking to
            ' simple mode does not overwrite the detail height that SetDetailMode restores. The
            ' Nothing check covers resizes that happen before item data is assigned.
            If (IsNothing(m_tagItems) = False) Then
                m_tagItems.TagWidth = Width
                If (m_tagItems.SimpleSizeFlag = False) Then
                    m_tagItems.TagHeight = Height
                End If
            End If
        End If
    End Sub

#End Region

#Region " フローティングコントロール制御 "
#Region " 重要度コントロール "
    ''' <summary>
    ''' 重要度ラベルがクリックされたらコンボボックスを表示するイベントハンドラ
    ''' </summary>
    ''' <param name="sender">ダブルクリックされたラベルコントロール</param>
    ''' <param name="e">引数</param>
    ''' <remarks></remarks>
    Private Sub lblPriority_MouseDoubleClick( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles lblPriority.MouseDoubleClick, _
                pnPriority.MouseDoubleClick, _
                lblPriHead.MouseDoubleClick
        ' Shows the combo box over the priority label. m_keepText keeps the old text for Escape,
        ' m_editFlag turns on tbItem_KeyDown, and m_tagNo records which field is open.
        cbPriority.Visible = True
        cbPriority.Location = lblPriority.Location
        cbPriority.Size = lblPriority.Size
        cbPriority.BringToFront()
        m_keepText = lblPriority.Text
        m_editFlag = True
        m_tagNo = PRIORITY_TAG_NO
    End Sub
#End Region

#Region " 目標日付コントロール "
    ''' <summary>
    ''' 目標日付を変更する。
    ''' </summary>
    ''' <param name="sender">ダブルクリックされたラベルコントロールもしくはパネルコントロール</param>
    ''' <param name="e">引数</param>
    ''' <remarks>ラベルコントロールは目標日付の後ろにコントロールする</remarks>
    Private Sub lblGoal_MouseDoubleClick( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles lblGoal.MouseDoubleClick, _
                pnGoal.MouseDoubleClick, _
                lblGHead.MouseDoubleClick
        dtGoalDate.Visible = True
        ' The picker value is stripped of its time part, so m_keepText and any later comparisons
        ' work on whole dates.
        dtGoalDate.Value = GetDateWithoutTime(m_tagItems.GoalDate)
        dtGoalDate.Parent = pnGoal
        dtGoalDate.Size = lblGoal.Size
        dtGoalDate.Location = lblGoal.Location
        dtGoalDate.BringToFront()
        m_keepText = FormMain.GetDateStr(dtGoalDate.Value)
        m_editFlag = True
        m_tagNo = GOAL_TAG_NO
    End Sub
#End Region

#Region " 開始日付コントロール "
    ''' <summary>
    ''' 開始日付を変更する。
    ''' </summary>
    ''' <param name="sender">ダブルクリックされたラベルコントロールもしくはパネルコントロール</param>
    ''' <param name="e">引数</param>
    ''' <remarks>ラベルコントロールは開始日付の後ろにコントロールする</remarks>
    Private Sub lblStartDate_MouseDoubleClick( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles lblStartDate.MouseDoubleClick, _
                pnStartDate.MouseDoubleClick, _
                lblStartHead.MouseDoubleClick
        dtStartDate.Visible = True
        ' Same flow as the goal-date editor, aimed at the start-date label, panel and
        ' m_tagItems.StartDate.
        dtStartDate.Value = GetDateWithoutTime(m_tagItems.StartDate)
        dtStartDate.Parent = pnStartDate
        dtStartDate.Size = lblStartDate.Size
        dtStartDate.Location = lblStartDate.Location
        dtStartDate.BringToFront()
        m_keepText = FormMain.GetDateStr(dtStartDate.Value)
        m_editFlag = True
        m_tagNo = START_TAG_NO
    End Sub
#End Region
#End Region

    ''' <summary>
    ''' ダイアグラム（当日）ポスト処理
    ''' </summary>
    ''' <param name="sender">押されたメニュー</param>
    ''' <param name="e">引数</param>
    ''' <remarks></remarks>
    Private Sub miPost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miPost.Click, lblPostIcon.MouseClick
        ' Passes this form and the URL, ID and password stored on FormMain to
        ' FormMain.PostDateProcess.
        FormMain.PostDateProcess(Me, FormMain.PostUrl, FormMain.LoginId, FormMain.LoginPasswd, True)
    End Sub

    ''' <summary>
    ''' 新しいダイアグラムの追加メニューが押されたら、初期ダイアグラムを設定する
    ''' </summary>
    ''' <param name="sender">押されたメニュー</param>
    ''' <param name="e">引数</param>
    ''' <remarks></remarks>
    Private Sub miNewTag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miNewTag.Click
        FormMain.SetNewItem()
    End Sub

    ''' <summary>
    ''' デフォルトに設定メニュー押下処理
    ''' </summary>
    ''' <param name="sender">押されたメニュー</param>
    ''' <param name="e">引数</param>
    ''' <remarks></remarks>
    Private Sub miDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miDefault.Click
        ' Hands this tag's item data to FormMain.SetDefaultMember, then saves.
        FormMain.SetDefaultMember(m_tagItems)
        FormMain.PwkModifyFlag = True
        FormMain.SaveXmlFile(FormMain.ESaveMode.RetryCancel)
    End Sub

    ''' <summary>
    ''' プロパティの設定/取得処理
    ''' </summary>
    ''' <param name="items">アイテム情報</param>
    ''' <remarks></remarks>
    Public Sub SetDefaultProperty(ByVal items As CTagItems)
        ' Applies every stored item value to the controls. Layout is suspended for the batch.
        ' ResumeLayout sits after the Try block, so it also runs when the Catch shows the error
        ' message.
        SuspendLayout()
        Try
            ' PDCA labels share one colour. Head labels, dates, priority, the remaining-days label
            ' and the file path share the head colour.
            SetControlColor(System.Drawing.Color.FromArgb(items.BackColor))
            lblThema.ForeColor = System.Drawing.Color.FromArgb(items.ThemaFontColor)
            Dim color As Color = Color.FromArgb(items.PdcaFontColor)
            lblPlan.ForeColor = color
            lblDo.ForeColor = color
            lblCheck.ForeColor = color
            lblAct.ForeColor = color
            color = Color.FromArgb(items.HeadFontColor)
            lblTHead.ForeColor = color
            lblStartHead.ForeColor = color
            lblPriHead.ForeColor = color
            lblGHead.ForeColor = color
            lblPHead.ForeColor = color
            lblDHead.ForeColor = color
            lblCHead.ForeColor = color
            lblAHead.ForeColor = color
            lblStartDate.ForeColor = color
            lblPriority.ForeColor = color
            lblGoal.ForeColor = color
            lblFinalDays.ForeColor = color
            lblFPHead.ForeColor = color
            lblFilePath.ForeColor = color
            lblThema.Font = New Font( _
                items.ThemaFontName, _
                items.ThemaFontSize, _
                items.ThemaFontStyle)
            lblPlan.Font = New Font( _
                items.PdcaFontName, _
                items.PdcaFontSize, _
                items.PdcaFontStyle)
            ' The four PDCA labels share one Font instance built from the Pdca settings.
            lblDo.Font = lblPlan.Font
            lblCheck.Font = lblPlan.Font
            lblAct.Font = lblPlan.Font
            ' The title panel is at least MINIMUM_PDCA_HEAD_HEIGHT tall, or taller to fit the
            ' font. The header grows by the same difference. If pnThema was 20 and the font is 28
            ' high, pnThema becomes 28 and pnlHeader grows by 8. The start-date panel is then
            ' matched to the title panel.
            Dim saveHeight As Integer = pnThema.Height
            If (lblThema.Font.Height <= MINIMUM_PDCA_HEAD_HEIGHT) Then
                pnThema.Height = MINIMUM_PDCA_HEAD_HEIGHT
            Else
                pnThema.Height = lblThema.Font.Height
            End If
            Dim addHeight As Integer = pnThema.Height - saveHeight
            pnlHeader.Height = pnlHeader.Height + addHeight
            pnStartDate.Height = pnThema.Height

            Opacity = items.TagOpacity
            ' Syncs the opacity menu checks with the value just applied.
            SetOpacityCheck()


            '内容の設定
            lblThema.Text = items.ThemaText
            lblPlan.Text = items.PlanText
            lblDo.Text = items.DoText
            lblCheck.Text = items.CheckText
            lblAct.Text = items.ActText
            ' RefleshLinkFile on the next line sets the same visibility again from m_tagItems and
            ' also fits the path text to the label.
            If (items.FilePathText = "") Then
                pnFilePath.Visible = False
            Else
                pnFilePath.Visible = True
            End If
            RefleshLinkFile()
            lblStartDate.Text = FormMain.GetDateStr(items.StartDate)
            lblGoal.Text = FormMain.GetDateStr(items.GoalDate)
            ShowFinalDays()
            ' The priority combo lists values from highest to lowest. Subtracting from
            ' PRIORITY_MAX_VALUE turns a value into its item index, and the label shows that
            ' item's text.
            lblPriority.Text = CStr(cbPriority.Items(PRIORITY_MAX_VALUE - items.PriorityValue))
            cbUnread.Checked = m_tagItems.UnreadFlag

            '位置とサイズの設定
            Left = items.TagLeft
            Top = items.TagTop
            Width = items.TagWidth
            ' In detail mode, MinimumSize is raised before Height is set, so a stored height below
            ' the new minimum is clamped up. Simple mode ignores TagHeight and computes its own
            ' height.
            If (m_tagItems.SimpleSizeFlag = False) Then
                MinimumSize = New System.Drawing.Point( _
                    MinimumSize.Width, GetMinimumHeight())
                Height = items.TagHeight
            Else
                Height = GetSimpleHeight()
            End If

            '設定の適用
            SetConfigProperty()
        Catch ex As Exception
            MessageBox.Show("付箋データの展開中にエラーが発生しました。")
        End Try
        ResumeLayout()
    End Sub

    ''' <summary>
    ''' Setting Checked in code does not raise Click, so cbUnread_Click and its UpdateItems call do
    ''' not run from here.
    ''' </summary>
    Public Sub SetUnreadFlag(ByVal flag As Boolean)
        m_tagItems.UnreadFlag = flag
        cbUnread.Checked = flag
    End Sub

    ''' <summary>
    ''' デフォルトプロパティ設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetDefaultMember(ByVal items As CTagItems)
        ' Delegates to the item object and does not touch any control.
        m_tagItems.SetDefaultMember(items)
    End Sub

    ''' <summary>
    '''タグ値を元に透明度チェックボックスの制御
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetOpacityCheck()
        miOpacity90.Checked = False
        miOpacity80.Checked = False
        miOpacity70.Checked = False
        miOpacity60.Checked = False
        miOpacity50.Checked = False
        miOpacity40.Checked = False
        miOpacity30.Checked = False
        miOpacity20.Checked = False
        miOpacity10.Checked = False
        miOpacity0.Checked = False
        ' A case value of 7 (opacity 0.7) checks miOpacity30, so the menu names count
        ' transparency, not opacity. Keep this mapping in step with the Tag values that
        ' miOpacity_Click multiplies by 0.1 (3 * 0.1 * 10 is not exactly 3, hence CInt).
        Select Case CInt(Opacity * 10)
            Case 1
                miOpacity90.Checked = True
            Case 2
                miOpacity80.Checked = True
            Case 3
                miOpacity70.Checked = True
            Case 4
                miOpacity60.Checked = True
            Case 5
                miOpacity50.Checked = True
            Case 6
                miOpacity40.Checked = True
            Case 7
                miOpacity30.Checked = True
            Case 8
                miOpacity20.Checked = True
            Case 9
                miOpacity10.Checked = True
            Case 10
                miOpacity0.Checked = True
        End Select
    End Sub

#Region " コンテキストメニュー制御 "
    ''' <summary>
    ''' コンテキストメニュー制御
    ''' </summary>
    ''' <param name="sender">押されたコントロール</param>
    ''' <param name="e">引数</param>
    ''' <remarks></remarks>
    Private Sub cmMenu_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmMenu.Opening
        ' LostFocusProcess runs before the menu is built, so an editor left open does not stay
        ' open behind the menu.
        LostFocusProcess()
        miEdit.Visible = True
        tssMenuSepa2.Visible = True
        Dim control As Control = cmMenu.SourceControl
        ' Controls with no Tag are given OTHER_TAG_NO, so CByte always has a value. They fall into
        ' Case Else, which hides the edit item and its separator.
        If (control.Tag = Nothing) Then
            control.Tag = OTHER_TAG_NO
        End If
        Select Case CByte(control.Tag)
            Case THEMA_TAG_NO
                miEdit.Text = "タイトルの編集(&E)"
            Case START_TAG_NO
                miEdit.Text = "開始日の編集(&E)"
            Case PLAN_TAG_NO
                miEdit.Text = "Ｐの編集(&E)"
            Case DO_TAG_NO
                miEdit.Text = "Ｄの編集(&E)"
            Case CHECK_TAG_NO
                miEdit.Text = "Ｃの編集(&E)"
            Case ACT_TAG_NO
                miEdit.Text = "Ａの編集(&E)"
            Case GOAL_TAG_NO
                miEdit.Text = "目標日の編集(&E)"
            Case PRIORITY_TAG_NO
                miEdit.Text = "重要度の編集(&E)"
            Case Else
                miEdit.Visible = False
                tssMenuSepa2.Visible = False
        End Select
        ' The separator reappears when the delete-link item is shown, even if the edit item is
        ' hidden.
        If (TagItems.FilePathText = "") Then
            miFilePathDelete.Visible = False
        Else
            miFilePathDelete.Visible = True
            tssMenuSepa2.Visible = True
        End If
        ' Stores which field the menu was opened on, so a later edit command acts on that field.
        m_tagNo = CByte(control.Tag)
    End Sub
#End Region

    ''' <summary>
    ''' 見出し表示のON/OFF制御処理
    ''' </summary>
    ''' <param name="sender">押されたメニュー</param>
    ''' <param name="e">引数</param>
    ''' <remarks></remarks>
    Private Sub miShowHead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles miShowHead.Click
        ' The flag is global. Each grid row's TAG_COL_NO cell holds a tag form, and
        ' SetConfigProperty is late-bound on it, so every tag, including hidden ones, is refreshed
        ' before the save.
        FormMain.HeadShowFlag = Not FormMain.HeadShowFlag
        For i As Integer = 0 To FormMain.dgControl.Rows.Count - 1
            FormMain.dgControl.Item(FormMain.TAG_COL_NO, i).Value.SetConfigProperty()
        Next
        FormMain.PwkModifyFlag = True
        FormMain.SaveXmlFile(FormMain.ESaveMode.RetryCancel)
    End Sub

    ''' <summary>
    ''' フレーム表示のON/OFF制御処理
    ''' </summary>
    ''' <param name="sender">押されたメニュー</param>
    ''' <param name="e">引数</param>
    ''' <remarks></remarks>
    Private Sub miShowFrame_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles miShowFrame.Click
        ' Same pattern as miShowHead_Click. SetConfigProperty calls SetControlColor, which redraws
        ' each frame from the new flag.
        FormMain.FrameShowFlag = Not FormMain.FrameShowFlag
        For i As Integer = 0 To FormMain.dgControl.Rows.Count - 1
            FormMain.dgControl.Item(FormMain.TAG_COL_NO, i).Value.SetConfigProperty()
        Next
        FormMain.PwkModifyFlag = True
        FormMain.SaveXmlFile(FormMain.ESaveMode.RetryCancel)
    End Sub

    ''' <summary>
    ''' イメージ表示のON/OFF制御処理
    ''' </summary>
    ''' <param name="sender">押されたメニュー</param>
    ''' <param name="e">引数</param>
    ''' <remarks></remarks>
    Private Sub miShowImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles miShowImage.Click
        ' Same pattern as miShowHead_Click for the PDCA panel images.
        FormMain.ImageShowFlag = Not FormMain.ImageShowFlag
        For i As Integer = 0 To FormMain.dgControl.Rows.Count - 1
            FormMain.dgControl.Item(FormMain.TAG_COL_NO, i).Value.SetConfigProperty()
        Next
        FormMain.PwkModifyFlag = True
        FormMain.SaveXmlFile(FormMain.ESaveMode.RetryCancel)
    End Sub

    ''' <summary>
    ''' 表示項目のON/OFF制御
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetConfigProperty()
        ' Re-applies the global flags on FormMain to this tag and keeps this tag's menu checks and
        ' the FormConfig check boxes in step. Calling SetControlColor with the current BackColor
        ' re-derives the frame colours when FrameShowFlag changes.
        SuspendLayout()
        SetControlColor(BackColor)
#Region " 背景の設定 "
        If (FormMain.BackgroundFlag = True) Then
            tpTag.BackgroundImage = FormMain.BackImage
        Else
            tpTag.BackgroundImage = Nothing
        End If
        ' Any layout value other than Tile falls back to Stretch.
        Select Case FormMain.BackgroundLayout
            Case FormMain.EBackgroundLayout.Tile
                tpTag.BackgroundImageLayout = ImageLayout.Tile
            Case FormMain.EBackgroundLayout.Stretch
                tpTag.BackgroundImageLayout = ImageLayout.Stretch
            Case Else
                tpTag.BackgroundImageLayout = ImageLayout.Stretch
        End Select
#End Region
#Region " 見出しの取扱い設定 "
        miShowHead.Checked = FormMain.HeadShowFlag
        FormConfig.cbHeadShow.Checked = FormMain.HeadShowFlag
        lblTHead.Visible = FormMain.HeadShowFlag
        lblPHead.Visible = FormMain.HeadShowFlag
        lblDHead.Visible = FormMain.HeadShowFlag
        lblCHead.Visible = FormMain.HeadShowFlag
        lblAHead.Visible = FormMain.HeadShowFlag
        lblFPHead.Visible = FormMain.HeadShowFlag
        RefleshLinkFile()
#End Region
#Region " 枠線の取扱い設定 "
        miShowFrame.Checked = FormMain.FrameShowFlag
        FormConfig.cbFrameShow.Checked = FormMain.FrameShowFlag
#End Region
#Region " イメージの取扱い設定 "
        miShowImage.Checked = FormMain.ImageShowFlag
        FormConfig.cbImageShow.Checked = FormMain.ImageShowFlag
        If (FormMain.ImageShowFlag = True) Then
            pnlPlan.BackgroundImageLayout = ImageLayout.Center
            pnlDo.BackgroundImageLayout = ImageLayout.Center
            pnlCheck.BackgroundImageLayout = ImageLayout.Center
            pnlAct.BackgroundImageLayout = ImageLayout.Center
            ' Image indices 0 to 3 map to Plan, Do, Check and Act in that order.
            pnlPlan.BackgroundImage = FormMain.ilPdcaImage.Images(0)
            pnlDo.BackgroundImage = FormMain.ilPdcaImage.Images(1)
            pnlCheck.BackgroundImage = FormMain.ilPdcaImage.Images(2)
            pnlAct.BackgroundImage = FormMain.ilPdcaImage.Images(3)
        Else
            pnlPlan.BackgroundImage = Nothing
            pnlDo.BackgroundImage = Nothing
            pnlCheck.BackgroundImage = Nothing
            pnlAct.BackgroundImage = Nothing
        End If
#End Region
#Region " フォームの吸着処理 "
        FormConfig.cbFormSnap.Checked = FormMain.FormSnapFlag
#End Region
        ResumeLayout()
    End Sub

    ''' <summary>
    ''' 今日の日付の設定処理
    ''' </summary>
    ''' <param name="dt">カレンダー上の日付</param>
    ''' <returns>時間を消去した日付</returns>
    ''' <remarks></remarks>
    Public Function GetDateWithoutTime(ByVal dt As DateTime) As Object
        ' Rebuilds the date at midnight and returns it as Object. Callers such as GetDateSpan rely
        ' on late binding to call Subtract on the result.
        Dim dateOnly As DateTime = New DateTime( _
                Year(dt), Month(dt), DateAndTime.Day(dt), _
                0, 0, 0)
        Return dateOnly
    End Function

    ''' <summary>
    ''' オーダー情報をリスト中最後に設定することで、付箋のオーダーを最後にする
    ''' </summary>
    ''' <param name="sender">アクティブになったタグフォーム</param>
    ''' <param name="e">引数</param>
    ''' <remarks></remarks>
    Private Sub FormTag_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Moving the form to the end of AlOrders makes it the last-activated entry. Grid selection
        ' is then cleared and only this tag's row is selected. IndexOf returns -1 when no row
        ' holds the form, and then nothing is selected.
        ShowFinalDays()
        FormMain.AlOrders.Remove(Me)
        FormMain.AlOrders.Add(Me)
        For Each dgRow As Object In FormMain.dgControl.SelectedRows
            dgRow.Selected = False
        Next
        Dim index As Integer = FormMain.IndexOf(Me)
        If (index <> -1) Then
            FormMain.dgControl.Rows.Item(index).Selected = True
        End If
    End Sub

#Region " 進捗と目標日 "
    ''' <summary>
    ''' 記入済みのステージ。Ｐ→Ｄ→Ｃ→Ａの順に、前のステージが記入されていれば次を記入できる。
    ''' </summary>
    Public Function GetNowStageNo() As ENowStage
        ' The first empty field from Plan onward decides the stage. With Plan filled and Do empty,
        ' the result is PlanStage. Later fields are not looked at once an empty one is found.
        If m_tagItems.PlanText = "" Then Return ENowStage.ThemaStage
        If m_tagItems.DoText = "" Then Return ENowStage.PlanStage
        If m_tagItems.CheckText = "" Then Return ENowStage.DoStage
        If m_tagItems.ActText = "" Then Return ENowStage.CheckStage
        Return ENowStage.ActStage
    End Function

    ''' <summary>
    ''' 付箋一覧の進捗欄に表示するステージ名
    ''' </summary>
    Public Function GetNowStage() As String
        ' The enum value is used as an array index, so ThemaStage to ActStage must run 0 to 4 in
        ' this order.
        Return New String() {"タイトル", "Ｐｌａｎ", "Ｄｏ", "Ｃｈｅｃｋ", "Ａｃｔｉｏｎ"}(GetNowStageNo())
    End Function

    ''' <summary>
    ''' 指定日から目標日までの期間（目標日当日は0日、過ぎていれば負）
    ''' </summary>
    Public Function GetDateSpan(ByVal dt As Date) As TimeSpan
        ' Both dates are truncated to midnight, so the span is a whole number of days. A goal of
        ' the 10th against the 7th gives 3 days.
        Return GetDateWithoutTime(m_tagItems.GoalDate).Subtract(GetDateWithoutTime(dt))
    End Function

    ''' <summary>
    ''' 今日から目標日までの残日数
    ''' </summary>
    Public Function GetFinalDays() As Integer
        Return GetDateSpan(Today).Days
    End Function

    ''' <summary>
    ''' 残日数をフッターに表示する
    ''' </summary>
    Public Sub ShowFinalDays()
        Dim days As Integer = GetFinalDays()
        ' Zero means the goal is today. A negative value is shown as positive days overdue, so -2
        ' becomes 2 days past the goal.
        Select Case days
            Case 0
                lblFinalDays.Text = "本日が目標日です"
            Case Is < 0
                lblFinalDays.Text = "目標日を" & -days & "日過ぎています"
            Case Else
                lblFinalDays.Text = "目標日まであと" & days & "日"
        End Select
    End Sub

    ''' <summary>
    ''' 重要度の☆（重要度選択の項目と同じ表記）
    ''' </summary>
    Public Function ShowPriorityStars() As String
        ' One star per priority point: a value of 3 gives three stars.
        Return New String("☆"c, m_tagItems.PriorityValue)
    End Function
#End Region

#Region " シンプル表示／詳細表示 "
    ''' <summary>
    ''' シンプル表示の高さ（見出し、リンク、フッターのみ）
    ''' </summary>
    Public Function GetSimpleHeight() As Integer
        ' Height minus pnlBase.Height is the form's height outside the content panel. Adding the
        ' header, the optional link row and the footer gives the simple height. With Height 300,
        ' pnlBase 260, header 40, link 20 and footer 24, the result is 40+40+20+24 = 124.
        Dim linkHeight As Integer = 0
        If m_tagItems.FilePathText <> "" Then linkHeight = pnFilePath.Height
        Return Height - pnlBase.Height + pnlHeader.Height + linkHeight + pnlFooter.Height
    End Function

    ''' <summary>
    ''' 詳細表示の最小の高さ（ＰＤＣＡの見出し２行分を残す）
    ''' </summary>
    Public Function GetMinimumHeight() As Integer
        ' Leaves room for two PDCA head rows on top of the simple height, but never drops below
        ' MINIMIZE_SIZE_HEIGHT.
        Return Math.Max(MINIMIZE_SIZE_HEIGHT, GetSimpleHeight() + MINIMUM_PDCA_HEAD_HEIGHT * 2)
    End Function

    ''' <summary>
    ''' The minimum height is cleared before Height is reduced. Otherwise the old detail minimum
    ''' would stop the form from shrinking. The background image is removed while collapsed.
    ''' </summary>
    Public Sub SetSimpleMode()
        m_tagItems.SimpleSizeFlag = True
        miSimpleShow.Text = "詳細表示(&D)"
        ttMsgHint.SetToolTip(lblResizeIcon, DETAIL_TOOL_TIP)
        Me.MinimumSize = New Point(Me.MinimumSize.Width, 0)
        Me.Height = GetSimpleHeight()
        tpTag.BackgroundImage = Nothing
    End Sub

    ''' <summary>
    ''' The saved detail height is restored first. Raising the minimum afterwards grows the form if
    ''' TagHeight is below it. The flag is cleared first, so a Resize during this sequence records
    ''' the detail height again.
    ''' </summary>
    Public Sub SetDetailMode()
        m_tagItems.SimpleSizeFlag = False
        miSimpleShow.Text = "シンプル表示(&S)"
        ttMsgHint.SetToolTip(lblResizeIcon, SIMPLE_TOOL_TIP)
        Me.Height = m_tagItems.TagHeight
        Me.MinimumSize = New Point(Me.MinimumSize.Width, GetMinimumHeight())
        tpTag.BackgroundImage = FormMain.BackImage
    End Sub

    Private Sub miSimpleShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miSimpleShow.Click, lblResizeIcon.MouseClick
        ' Toggles between the two modes and saves the new state.
        If m_tagItems.SimpleSizeFlag Then
            SetDetailMode()
        Else
            SetSimpleMode()
        End If
        FormMain.PwkModifyFlag = True
        FormMain.SaveXmlFile(FormMain.ESaveMode.RetryCancel)
    End Sub

    ''' <summary>
    ''' 背景画像を外す（共有の背景画像を破棄する前に呼ぶ）
    ''' </summary>
    Public Sub SetImageNothing()
        tpTag.BackgroundImage = Nothing
    End Sub
#End Region

#Region " 編集 "
    ''' <summary>
    ''' タイトルを編集状態にする（新規作成時）
    ''' </summary>
    Public Sub TitleItemFocus()
        ' Sets m_tagNo before calling miItem_Click directly, so that handler opens the title
        ' field.
        m_tagNo = THEMA_TAG_NO
        miItem_Click(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Escキーで編集前の内容に戻して、Enterキーで編集を終える（複数行の入力欄のEnterは改行）
    ''' </summary>
    Private Sub tbItem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
                Handles tbItem.KeyDown, cbPriority.KeyDown, dtGoalDate.KeyDown, dtStartDate.KeyDown, Me.KeyDown
        ' Keys are ignored unless a double-click or edit command has opened an editor.
        If Not m_editFlag Then Exit Sub
        Select Case e.KeyCode
            ' Escape resets every editor: the text box from m_keepText, and the combo and date
            ' pickers from the stored item values. It then closes the edit through
            ' LostFocusProcess like Enter does.
            Case Keys.Escape
                tbItem.Text = m_keepText
                cbPriority.SelectedIndex = 5 - m_tagItems.PriorityValue
                dtStartDate.Value = GetDateWithoutTime(m_tagItems.StartDate)
                dtGoalDate.Value = GetDateWithoutTime(m_tagItems.GoalDate)
            Case Keys.Enter
                ' Enter in a multiline text box is left alone so it inserts a newline. Any other
                ' key returns before SuppressKeyPress.
                If sender Is tbItem AndAlso tbItem.Multiline Then Exit Sub
            Case Else
                Exit Sub
        End Select
        e.SuppressKeyPress = True
        LostFocusProcess()
    End Sub
#End Region

#Region " リンクファイル "
    ''' <summary>
    ''' リンクファイルの行を表示し直す
    ''' </summary>
    Public Sub RefleshLinkFile()
        ' The row is hidden for an empty path. The label text is the path shortened by
        ' FormMain.MinimizePathPath to fit the label width.
        pnFilePath.Visible = (m_tagItems.FilePathText <> "")
        lblFilePath.Text = FormMain.MinimizeFilePath(m_tagItems.FilePathText, lblFilePath, lblFilePath.Width)
    End Sub

    ''' <summary>
    ''' Stores the path and then re-enters the current size mode, because the link row changes
    ''' GetSimpleHeight and GetMinimumHeight. An empty string removes the link.
    ''' </summary>
    Private Sub SetLinkFile(ByVal filePath As String)
        m_tagItems.FilePathText = filePath
        RefleshLinkFile()
        ' リンク行の有無で高さが変わる
        If m_tagItems.SimpleSizeFlag Then
            SetSimpleMode()
        Else
            SetDetailMode()
        End If
        FormMain.UpdateItems(Me)
        FormMain.PwkModifyFlag = True
        FormMain.SaveXmlFile(FormMain.ESaveMode.RetryCancel)
    End Sub

    Private Sub miFilePathSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miFilePathSet.Click
        FormMain.StopAlertMail()
        ' The dialog opens on the current link path. Cancelling leaves the link unchanged.
        FormMain.ofdLink.FileName = m_tagItems.FilePathText
        If FormMain.ofdLink.ShowDialog() = Windows.Forms.DialogResult.OK Then
            SetLinkFile(FormMain.ofdLink.FileName)
        End If
        FormMain.StartAlertMail()
    End Sub

    Private Sub miFilePathDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miFilePathDelete.Click
        SetLinkFile("")
    End Sub

    Private Sub lblFilePath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblFilePath.Click
        FormMain.ExecuteProcess(m_tagItems.FilePathText)
    End Sub

    Private Sub pnFilePath_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnFilePath.Resize
        ' Resize can fire before item data is assigned, so the refresh is skipped then.
        If IsNothing(m_tagItems) = False Then RefleshLinkFile()
    End Sub
#End Region

#Region " メール "
    ''' <summary>
    ''' Shared by GetMailText and ImportTextSep. The position of each head plus one is its slot in
    ''' ImportTextSep's texts array, so the order must stay Plan, Do, Check, Action.
    ''' </summary>
    Private Shared ReadOnly MAIL_SECTION_HEADS() As String = {"【Ｐｌａｎ】", "【Ｄｏ】", "【Ｃｈｅｃｋ】", "【Ａｃｔｉｏｎ】"}

    ''' <summary>
    ''' 付箋をメールで送信する。送信先は履歴から選び、選んだ送信先は履歴に残す。
    ''' </summary>
    Private Sub miMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miMail.Click, lblMailIcon.MouseClick
        ' The history is the comma-separated list with the current MailAddressto put first. An
        ' empty MailToHistory still splits into one empty entry.
        Dim history As New ArrayList(FormMain.MailToHistory.Split(","c))
        history.Insert(0, FormMain.MailAddressto)
        FormMain.StopAlertMail()
        DlgMailToSelect.tbList.Text = FormMain.MailAddressto
        Dim mailTo As String = DlgMailToSelect.Execute(history)
        FormMain.StartAlertMail()
        ' An empty result means the dialog was cancelled, so nothing is sent or saved. Otherwise
        ' the history, trimmed to INIT_MAIL_TO_HISTORY_LIMIT entries, is saved before sending.
        If mailTo = "" Then Exit Sub
        FormMain.MailToHistory = DlgMailToSelect.GetHistory(FormMain.INIT_MAIL_TO_HISTORY_LIMIT)
        FormMain.PwkModifyFlag = True
        FormMain.SaveXmlFile(FormMain.ESaveMode.RetryCancel)

        Dim subject As String = m_tagItems.ThemaText
        If FormMain.TitleFormatEnabled Then subject = FormMain.TitleFormatText & subject
        ' MailSend returns its result before the next line runs, so the wait cursor covers the
        ' whole send and is restored after either message box.
        Dim preCursor As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        If FormMain.mailSendThread.MailSend(subject, GetMailText(), FormMain.MailAddressFrom, mailTo) Then
            MessageBox.Show("メールを " & mailTo & " へ送信しました。", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("メールの送信に失敗しました。" & vbCrLf & FormMain.mailSendThread.ErrorMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Cursor.Current = preCursor
    End Sub

    ''' <summary>
    ''' メールで送る付箋の内容（ImportMailTextで付箋に戻せる形式）
    ''' </summary>
    Public Function GetMailText() As String
        ' Four header lines are followed by each section as a blank line, its head and its text.
        ' For example: "タイトル：X", "開始日：…", "目標日：…", "重要度：3 ☆☆☆", then a blank line, "【Ｐｌａｎ】" and
        ' the plan text. ImportMailText depends on this exact order of the first four lines.
        Dim texts() As String = {m_tagItems.PlanText, m_tagItems.DoText, m_tagItems.CheckText, m_tagItems.ActText}
        Dim body As String = "タイトル：" & m_tagItems.ThemaText & vbCrLf & _
                             "開始日：" & FormMain.GetDateStr(m_tagItems.StartDate) & vbCrLf & _
                             "目標日：" & FormMain.GetDateStr(m_tagItems.GoalDate) & vbCrLf & _
                             "重要度：" & m_tagItems.PriorityValue & " " & ShowPriorityStars() & vbCrLf
        For i As Integer = 0 To 3
            body &= vbCrLf & MAIL_SECTION_HEADS(i) & vbCrLf & texts(i) & vbCrLf
        Next
        Return body
    End Function

    ''' <summary>
    ''' 本プログラムから送信された付箋のメールなら、その内容を付箋に取り込む
    ''' </summary>
    ''' <returns>取り込んだ場合True</returns>
    Public Function ImportMailText(ByVal body As String) As Boolean
        ' CRLF is normalised to LF before splitting. The first four lines must start with the four
        ' heads in order, otherwise False is returned before any field changes.
        Dim lines() As String = body.Replace(vbCrLf, vbLf).Split(CChar(vbLf))
        Dim heads() As String = {"タイトル：", "開始日：", "目標日：", "重要度："}
        If lines.Length < heads.Length Then Return False
        For i As Integer = 0 To heads.Length - 1
            If Not lines(i).StartsWith(heads(i)) Then Return False
            lines(i) = lines(i).Substring(heads(i).Length)
        Next
        ' Dates and priority are all parsed before anything is assigned, and any parse failure
        ' returns False with the item unchanged. CDate follows the current culture. The priority
        ' is the text before the first space, so "3 ☆☆☆" gives 3.
        Try
            Dim startDate As Date = CDate(lines(1))
            Dim goalDate As Date = CDate(lines(2))
            m_tagItems.PriorityValue = CByte(lines(3).Split(" "c)(0))
            m_tagItems.StartDate = startDate
            m_tagItems.GoalDate = goalDate
        Catch ex As Exception
            Return False
        End Try
        m_tagItems.ThemaText = lines(0)
        ' PlanText is cleared first. If the body has no section head, ImportTextSep returns early
        ' and Plan stays empty, while the other PDCA fields keep their old text.
        m_tagItems.PlanText = ""
        ImportTextSep(String.Join(vbCrLf, lines, heads.Length, lines.Length - heads.Length))
        SetDefaultProperty(m_tagItems)
        Return True
    End Function

    ''' <summary>
    ''' 本文を【Ｐｌａｎ】【Ｄｏ】【Ｃｈｅｃｋ】【Ａｃｔｉｏｎ】の見出しで区切って各項目に入れる。
    ''' 見出しの前の文はＰｌａｎに入れる。見出しがなければ何もしない。
    ''' </summary>
    Public Sub ImportTextSep(ByVal body As String)
        ' Slot 0 collects lines before the first head. Slots 1 to 4 are Plan, Do, Check and Act. A
        ' head is matched after trimming whitespace, and a repeated head appends to the same slot.
        ' For the lines "memo", "【Ｐｌａｎ】", "a", "【Ｄｏ】", "b", Plan becomes "memo" + CRLF + "a" and
        ' Do becomes "b".
        Dim texts() As String = {"", "", "", "", ""}
        Dim no As Integer = 0
        For Each line As String In body.Replace(vbCrLf, vbLf).Split(CChar(vbLf))
            Dim head As Integer = Array.IndexOf(MAIL_SECTION_HEADS, line.Trim())
            If head >= 0 Then
                no = head + 1
            Else
                texts(no) &= line & vbCrLf
            End If
        Next
        ' With no head found, all fields are left as they are.
        If no = 0 Then Exit Sub
        ' Only leading and trailing CR and LF are trimmed, so the blank lines that GetMailText
        ' adds are removed while indentation inside the text is kept.
        Dim trimChars() As Char = {CChar(vbCr), CChar(vbLf)}
        m_tagItems.PlanText = (texts(0) & texts(1)).Trim(trimChars)
        m_tagItems.DoText = texts(2).Trim(trimChars)
        m_tagItems.CheckText = texts(3).Trim(trimChars)
        m_tagItems.ActText = texts(4).Trim(trimChars)
        SetDefaultProperty(m_tagItems)
    End Sub
#End Region

    Private Sub miControl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miControl.Click
        FormMain.ShowControlScreen()
    End Sub

    Private Sub lblHelpIcon_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblHelpIcon.MouseClick
        FormMain.ShowOnlineHelp()
    End Sub

    ''' <summary>
    ''' フッターの上端に区切り線を描く
    ''' </summary>
    Private Sub pnlFooter_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlFooter.Paint
        ' Uses the same three-quarter shade and shared pen as the tpTag grid lines, so the pen's
        ' dash style must be reset to Solid here.
        m_sharedPen.Color = Color.FromArgb(BackColor.R * 3 / 4, BackColor.G * 3 / 4, BackColor.B * 3 / 4)
        m_sharedPen.DashStyle = DashStyle.Solid
        e.Graphics.DrawLine(m_sharedPen, 0, 0, pnlFooter.Width, 0)
    End Sub

End Class
