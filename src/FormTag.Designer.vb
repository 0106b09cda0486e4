Partial Class FormTag
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormTag))
        Me.cmMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.miNewTag = New System.Windows.Forms.ToolStripMenuItem
        Me.miRemove = New System.Windows.Forms.ToolStripMenuItem
        Me.miMail = New System.Windows.Forms.ToolStripMenuItem
        Me.miSimpleShow = New System.Windows.Forms.ToolStripMenuItem
        Me.miBackColor = New System.Windows.Forms.ToolStripMenuItem
        Me.miFontItem = New System.Windows.Forms.ToolStripMenuItem
        Me.miOpacity = New System.Windows.Forms.ToolStripMenuItem
        Me.miOpacity90 = New System.Windows.Forms.ToolStripMenuItem
        Me.miOpacity80 = New System.Windows.Forms.ToolStripMenuItem
        Me.miOpacity70 = New System.Windows.Forms.ToolStripMenuItem
        Me.miOpacity60 = New System.Windows.Forms.ToolStripMenuItem
        Me.miOpacity50 = New System.Windows.Forms.ToolStripMenuItem
        Me.miOpacity40 = New System.Windows.Forms.ToolStripMenuItem
        Me.miOpacity30 = New System.Windows.Forms.ToolStripMenuItem
        Me.miOpacity20 = New System.Windows.Forms.ToolStripMenuItem
        Me.miOpacity10 = New System.Windows.Forms.ToolStripMenuItem
        Me.miOpacity0 = New System.Windows.Forms.ToolStripMenuItem
        Me.miDefault = New System.Windows.Forms.ToolStripMenuItem
        Me.miPost = New System.Windows.Forms.ToolStripMenuItem
        Me.tssMenuSepa1 = New System.Windows.Forms.ToolStripSeparator
        Me.miEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.miFilePathSet = New System.Windows.Forms.ToolStripMenuItem
        Me.miFilePathDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.tssMenuSepa2 = New System.Windows.Forms.ToolStripSeparator
        Me.miShowHead = New System.Windows.Forms.ToolStripMenuItem
        Me.miShowImage = New System.Windows.Forms.ToolStripMenuItem
        Me.miShowFrame = New System.Windows.Forms.ToolStripMenuItem
        Me.tssMenuSepa3 = New System.Windows.Forms.ToolStripSeparator
        Me.miControl = New System.Windows.Forms.ToolStripMenuItem
        Me.tbItem = New System.Windows.Forms.TextBox
        Me.lblPlan = New System.Windows.Forms.Label
        Me.lblDo = New System.Windows.Forms.Label
        Me.lblAct = New System.Windows.Forms.Label
        Me.lblCheck = New System.Windows.Forms.Label
        Me.tpTag = New System.Windows.Forms.TableLayoutPanel
        Me.pnlPlan = New System.Windows.Forms.Panel
        Me.lblPHead = New System.Windows.Forms.Label
        Me.pnlDo = New System.Windows.Forms.Panel
        Me.lblDHead = New System.Windows.Forms.Label
        Me.pnlCheck = New System.Windows.Forms.Panel
        Me.lblCHead = New System.Windows.Forms.Label
        Me.pnlAct = New System.Windows.Forms.Panel
        Me.lblAHead = New System.Windows.Forms.Label
        Me.dtStartDate = New System.Windows.Forms.DateTimePicker
        Me.pnGoal = New System.Windows.Forms.Panel
        Me.lblGoal = New System.Windows.Forms.Label
        Me.lblGHead = New System.Windows.Forms.Label
        Me.pnStartDate = New System.Windows.Forms.Panel
        Me.lblStartDate = New System.Windows.Forms.Label
        Me.lblStartHead = New System.Windows.Forms.Label
        Me.pnThema = New System.Windows.Forms.Panel
        Me.lblThema = New System.Windows.Forms.Label
        Me.lblTHead = New System.Windows.Forms.Label
        Me.cbUnread = New System.Windows.Forms.CheckBox
        Me.pnPriority = New System.Windows.Forms.Panel
        Me.cbPriority = New System.Windows.Forms.ComboBox
        Me.lblPriority = New System.Windows.Forms.Label
        Me.lblPriHead = New System.Windows.Forms.Label
        Me.dtGoalDate = New System.Windows.Forms.DateTimePicker
        Me.fdFont = New System.Windows.Forms.FontDialog
        Me.pnlBase = New System.Windows.Forms.Panel
        Me.pnFilePath = New System.Windows.Forms.Panel
        Me.lblFilePath = New System.Windows.Forms.Label
        Me.lblFPHead = New System.Windows.Forms.Label
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.lblCover = New System.Windows.Forms.Label
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.lblPostIcon = New System.Windows.Forms.Label
        Me.lblMailIcon = New System.Windows.Forms.Label
        Me.lblColorIcon = New System.Windows.Forms.Label
        Me.lblRemoveIcon = New System.Windows.Forms.Label
        Me.lblResizeIcon = New System.Windows.Forms.Label
        Me.lblHelpIcon = New System.Windows.Forms.Label
        Me.lblFinalDays = New System.Windows.Forms.Label
        Me.tmrCover = New System.Windows.Forms.Timer(Me.components)
        Me.ttMsgHint = New System.Windows.Forms.ToolTip(Me.components)
        Me.ttTextHint = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlLineLeft = New System.Windows.Forms.Panel
        Me.pnlLineRight = New System.Windows.Forms.Panel
        Me.pnlLineTop = New System.Windows.Forms.Panel
        Me.pnlLineBottom = New System.Windows.Forms.Panel
        Me.PnlLeftTop = New System.Windows.Forms.Panel
        Me.cmMenu.SuspendLayout()
        Me.tpTag.SuspendLayout()
        Me.pnlPlan.SuspendLayout()
        Me.pnlDo.SuspendLayout()
        Me.pnlCheck.SuspendLayout()
        Me.pnlAct.SuspendLayout()
        Me.pnGoal.SuspendLayout()
        Me.pnStartDate.SuspendLayout()
        Me.pnThema.SuspendLayout()
        Me.pnPriority.SuspendLayout()
        Me.pnlBase.SuspendLayout()
        Me.pnFilePath.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.PnlLeftTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmMenu
        '
        Me.cmMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miNewTag, Me.miRemove, Me.miMail, Me.miSimpleShow, Me.miBackColor, Me.miFontItem, Me.miOpacity, Me.miDefault, Me.miPost, Me.tssMenuSepa1, Me.miEdit, Me.miFilePathSet, Me.miFilePathDelete, Me.tssMenuSepa2, Me.miShowHead, Me.miShowImage, Me.miShowFrame, Me.tssMenuSepa3, Me.miControl})
        Me.cmMenu.Name = "cmMenu"
        Me.cmMenu.Size = New System.Drawing.Size(238, 374)
        '
        'miNewTag
        '
        Me.miNewTag.Name = "miNewTag"
        Me.miNewTag.Size = New System.Drawing.Size(237, 22)
        Me.miNewTag.Text = "新規作成(&N)"
        '
        'miRemove
        '
        Me.miRemove.Name = "miRemove"
        Me.miRemove.Size = New System.Drawing.Size(237, 22)
        Me.miRemove.Text = "非表示（はがす）(&X)"
        '
        'miMail
        '
        Me.miMail.Name = "miMail"
        Me.miMail.Size = New System.Drawing.Size(237, 22)
        Me.miMail.Text = "メールを送信(&M)"
        '
        'miSimpleShow
        '
        Me.miSimpleShow.Name = "miSimpleShow"
        Me.miSimpleShow.Size = New System.Drawing.Size(237, 22)
        Me.miSimpleShow.Text = "シンプル表示(&S)"
        '
        'miBackColor
        '
        Me.miBackColor.Name = "miBackColor"
        Me.miBackColor.Size = New System.Drawing.Size(237, 22)
        Me.miBackColor.Text = "背景の色変更(&B)"
        '
        'miFontItem
        '
        Me.miFontItem.Name = "miFontItem"
        Me.miFontItem.Size = New System.Drawing.Size(237, 22)
        Me.miFontItem.Text = "フォント色および属性変更(&F)"
        '
        'miOpacity
        '
        Me.miOpacity.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miOpacity90, Me.miOpacity80, Me.miOpacity70, Me.miOpacity60, Me.miOpacity50, Me.miOpacity40, Me.miOpacity30, Me.miOpacity20, Me.miOpacity10, Me.miOpacity0})
        Me.miOpacity.Name = "miOpacity"
        Me.miOpacity.Size = New System.Drawing.Size(237, 22)
        Me.miOpacity.Text = "透明度(&O)"
        '
        'miOpacity90
        '
        Me.miOpacity90.Name = "miOpacity90"
        Me.miOpacity90.Size = New System.Drawing.Size(102, 22)
        Me.miOpacity90.Tag = "1"
        Me.miOpacity90.Text = "90%"
        '
        'miOpacity80
        '
        Me.miOpacity80.Name = "miOpacity80"
        Me.miOpacity80.Size = New System.Drawing.Size(102, 22)
        Me.miOpacity80.Tag = "2"
        Me.miOpacity80.Text = "80%"
        '
        'miOpacity70
        '
        Me.miOpacity70.Name = "miOpacity70"
        Me.miOpacity70.Size = New System.Drawing.Size(102, 22)
        Me.miOpacity70.Tag = "3"
        Me.miOpacity70.Text = "70%"
        '
        'miOpacity60
        '
        Me.miOpacity60.Name = "miOpacity60"
        Me.miOpacity60.Size = New System.Drawing.Size(102, 22)
        Me.miOpacity60.Tag = "4"
        Me.miOpacity60.Text = "60%"
        '
        'miOpacity50
        '
        Me.miOpacity50.Name = "miOpacity50"
        Me.miOpacity50.Size = New System.Drawing.Size(102, 22)
        Me.miOpacity50.Tag = "5"
        Me.miOpacity50.Text = "50%"
        '
        'miOpacity40
        '
        Me.miOpacity40.Name = "miOpacity40"
        Me.miOpacity40.Size = New System.Drawing.Size(102, 22)
        Me.miOpacity40.Tag = "6"
        Me.miOpacity40.Text = "40%"
        '
        'miOpacity30
        '
        Me.miOpacity30.Name = "miOpacity30"
        Me.miOpacity30.Size = New System.Drawing.Size(102, 22)
        Me.miOpacity30.Tag = "7"
        Me.miOpacity30.Text = "30%"
        '
        'miOpacity20
        '
        Me.miOpacity20.Name = "miOpacity20"
        Me.miOpacity20.Size = New System.Drawing.Size(102, 22)
        Me.miOpacity20.Tag = "8"
        Me.miOpacity20.Text = "20%"
        '
        'miOpacity10
        '
        Me.miOpacity10.Name = "miOpacity10"
        Me.miOpacity10.Size = New System.Drawing.Size(102, 22)
        Me.miOpacity10.Tag = "9"
        Me.miOpacity10.Text = "10%"
        '
        'miOpacity0
        '
        Me.miOpacity0.Name = "miOpacity0"
        Me.miOpacity0.Size = New System.Drawing.Size(102, 22)
        Me.miOpacity0.Tag = "10"
        Me.miOpacity0.Text = "0%"
        '
        'miDefault
        '
        Me.miDefault.Name = "miDefault"
        Me.miDefault.Size = New System.Drawing.Size(237, 22)
        Me.miDefault.Text = "標準に設定(&G)"
        '
        'miPost
        '
        Me.miPost.Name = "miPost"
        Me.miPost.Size = New System.Drawing.Size(237, 22)
        Me.miPost.Text = "ＰＤＣＡマップに送信(&P)"
        '
        'tssMenuSepa1
        '
        Me.tssMenuSepa1.Name = "tssMenuSepa1"
        Me.tssMenuSepa1.Size = New System.Drawing.Size(234, 6)
        '
        'miEdit
        '
        Me.miEdit.Name = "miEdit"
        Me.miEdit.Size = New System.Drawing.Size(237, 22)
        Me.miEdit.Text = "編集(&E)"
        '
        'miFilePathSet
        '
        Me.miFilePathSet.Name = "miFilePathSet"
        Me.miFilePathSet.Size = New System.Drawing.Size(237, 22)
        Me.miFilePathSet.Text = "リンクファイルの設定(&C)"
        '
        'miFilePathDelete
        '
        Me.miFilePathDelete.Name = "miFilePathDelete"
        Me.miFilePathDelete.Size = New System.Drawing.Size(237, 22)
        Me.miFilePathDelete.Text = "リンクファイルの解除(&D)"
        '
        'tssMenuSepa2
        '
        Me.tssMenuSepa2.Name = "tssMenuSepa2"
        Me.tssMenuSepa2.Size = New System.Drawing.Size(234, 6)
        '
        'miShowHead
        '
        Me.miShowHead.Name = "miShowHead"
        Me.miShowHead.Size = New System.Drawing.Size(237, 22)
        Me.miShowHead.Text = "項目見出しの表示(&H)"
        '
        'miShowImage
        '
        Me.miShowImage.Name = "miShowImage"
        Me.miShowImage.Size = New System.Drawing.Size(237, 22)
        Me.miShowImage.Text = "ＰＤＣＡ文字を背景に表示(&I)"
        '
        'miShowFrame
        '
        Me.miShowFrame.Name = "miShowFrame"
        Me.miShowFrame.Size = New System.Drawing.Size(237, 22)
        Me.miShowFrame.Text = "枠の表示(&R)"
        '
        'tssMenuSepa3
        '
        Me.tssMenuSepa3.Name = "tssMenuSepa3"
        Me.tssMenuSepa3.Size = New System.Drawing.Size(234, 6)
        '
        'miControl
        '
        Me.miControl.Name = "miControl"
        Me.miControl.Size = New System.Drawing.Size(237, 22)
        Me.miControl.Text = "管理画面の表示(&L)"
        '
        'tbItem
        '
        Me.tbItem.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbItem.Enabled = False
        Me.tbItem.Location = New System.Drawing.Point(131, 149)
        Me.tbItem.Multiline = True
        Me.tbItem.Name = "tbItem"
        Me.tbItem.ReadOnly = True
        Me.tbItem.Size = New System.Drawing.Size(24, 18)
        Me.tbItem.TabIndex = 1
        Me.tbItem.TabStop = False
        Me.tbItem.Visible = False
        '
        'lblPlan
        '
        Me.lblPlan.ContextMenuStrip = Me.cmMenu
        Me.lblPlan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPlan.Location = New System.Drawing.Point(0, 20)
        Me.lblPlan.Margin = New System.Windows.Forms.Padding(1)
        Me.lblPlan.Name = "lblPlan"
        Me.lblPlan.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.lblPlan.Size = New System.Drawing.Size(158, 88)
        Me.lblPlan.TabIndex = 1
        Me.lblPlan.Tag = "1"
        Me.ttTextHint.SetToolTip(Me.lblPlan, "P")
        Me.lblPlan.UseMnemonic = False
        '
        'lblDo
        '
        Me.lblDo.BackColor = System.Drawing.Color.Transparent
        Me.lblDo.ContextMenuStrip = Me.cmMenu
        Me.lblDo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDo.Location = New System.Drawing.Point(0, 20)
        Me.lblDo.Margin = New System.Windows.Forms.Padding(1)
        Me.lblDo.Name = "lblDo"
        Me.lblDo.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.lblDo.Size = New System.Drawing.Size(158, 88)
        Me.lblDo.TabIndex = 3
        Me.lblDo.Tag = "2"
        Me.ttTextHint.SetToolTip(Me.lblDo, "D")
        Me.lblDo.UseMnemonic = False
        '
        'lblAct
        '
        Me.lblAct.ContextMenuStrip = Me.cmMenu
        Me.lblAct.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAct.Location = New System.Drawing.Point(0, 20)
        Me.lblAct.Margin = New System.Windows.Forms.Padding(1)
        Me.lblAct.Name = "lblAct"
        Me.lblAct.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.lblAct.Size = New System.Drawing.Size(158, 88)
        Me.lblAct.TabIndex = 5
        Me.lblAct.Tag = "4"
        Me.ttTextHint.SetToolTip(Me.lblAct, "A")
        Me.lblAct.UseMnemonic = False
        '
        'lblCheck
        '
        Me.lblCheck.ContextMenuStrip = Me.cmMenu
        Me.lblCheck.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCheck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCheck.Location = New System.Drawing.Point(0, 20)
        Me.lblCheck.Margin = New System.Windows.Forms.Padding(1)
        Me.lblCheck.Name = "lblCheck"
        Me.lblCheck.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.lblCheck.Size = New System.Drawing.Size(158, 88)
        Me.lblCheck.TabIndex = 7
        Me.lblCheck.Tag = "3"
        Me.ttTextHint.SetToolTip(Me.lblCheck, "C")
        Me.lblCheck.UseMnemonic = False
        '
        'tpTag
        '
        Me.tpTag.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpTag.ColumnCount = 2
        Me.tpTag.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tpTag.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tpTag.Controls.Add(Me.pnlPlan, 0, 0)
        Me.tpTag.Controls.Add(Me.pnlDo, 1, 0)
        Me.tpTag.Controls.Add(Me.pnlCheck, 1, 1)
        Me.tpTag.Controls.Add(Me.pnlAct, 0, 1)
        Me.tpTag.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tpTag.Location = New System.Drawing.Point(0, 40)
        Me.tpTag.Name = "tpTag"
        Me.tpTag.RowCount = 2
        Me.tpTag.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tpTag.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tpTag.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tpTag.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tpTag.Size = New System.Drawing.Size(320, 220)
        Me.tpTag.TabIndex = 16
        Me.tpTag.Tag = ""
        '
        'pnlPlan
        '
        Me.pnlPlan.Controls.Add(Me.lblPlan)
        Me.pnlPlan.Controls.Add(Me.lblPHead)
        Me.pnlPlan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPlan.Location = New System.Drawing.Point(1, 1)
        Me.pnlPlan.Margin = New System.Windows.Forms.Padding(1)
        Me.pnlPlan.Name = "pnlPlan"
        Me.pnlPlan.Size = New System.Drawing.Size(158, 108)
        Me.pnlPlan.TabIndex = 31
        Me.pnlPlan.Tag = "1"
        '
        'lblPHead
        '
        Me.lblPHead.ContextMenuStrip = Me.cmMenu
        Me.lblPHead.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblPHead.Location = New System.Drawing.Point(0, 0)
        Me.lblPHead.Margin = New System.Windows.Forms.Padding(1)
        Me.lblPHead.Name = "lblPHead"
        Me.lblPHead.Size = New System.Drawing.Size(158, 20)
        Me.lblPHead.TabIndex = 0
        Me.lblPHead.Tag = "1"
        Me.lblPHead.Text = "Ｐｌａｎ (何をする？)"
        Me.lblPHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPHead.UseMnemonic = False
        '
        'pnlDo
        '
        Me.pnlDo.Controls.Add(Me.lblDo)
        Me.pnlDo.Controls.Add(Me.lblDHead)
        Me.pnlDo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDo.Location = New System.Drawing.Point(161, 1)
        Me.pnlDo.Margin = New System.Windows.Forms.Padding(1)
        Me.pnlDo.Name = "pnlDo"
        Me.pnlDo.Size = New System.Drawing.Size(158, 108)
        Me.pnlDo.TabIndex = 33
        Me.pnlDo.Tag = "2"
        '
        'lblDHead
        '
        Me.lblDHead.ContextMenuStrip = Me.cmMenu
        Me.lblDHead.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDHead.Location = New System.Drawing.Point(0, 0)
        Me.lblDHead.Margin = New System.Windows.Forms.Padding(1)
        Me.lblDHead.Name = "lblDHead"
        Me.lblDHead.Size = New System.Drawing.Size(158, 20)
        Me.lblDHead.TabIndex = 2
        Me.lblDHead.Tag = "2"
        Me.lblDHead.Text = "Ｄｏ (どう実行した？）"
        Me.lblDHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDHead.UseMnemonic = False
        '
        'pnlCheck
        '
        Me.pnlCheck.Controls.Add(Me.lblCheck)
        Me.pnlCheck.Controls.Add(Me.lblCHead)
        Me.pnlCheck.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCheck.Location = New System.Drawing.Point(161, 111)
        Me.pnlCheck.Margin = New System.Windows.Forms.Padding(1)
        Me.pnlCheck.Name = "pnlCheck"
        Me.pnlCheck.Size = New System.Drawing.Size(158, 108)
        Me.pnlCheck.TabIndex = 35
        Me.pnlCheck.Tag = "3"
        '
        'lblCHead
        '
        Me.lblCHead.ContextMenuStrip = Me.cmMenu
        Me.lblCHead.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblCHead.Location = New System.Drawing.Point(0, 0)
        Me.lblCHead.Margin = New System.Windows.Forms.Padding(1)
        Me.lblCHead.Name = "lblCHead"
        Me.lblCHead.Size = New System.Drawing.Size(158, 20)
        Me.lblCHead.TabIndex = 6
        Me.lblCHead.Tag = "3"
        Me.lblCHead.Text = "Ｃｈｅｃｋ (どんな感じ？)"
        Me.lblCHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCHead.UseMnemonic = False
        '
        'pnlAct
        '
        Me.pnlAct.Controls.Add(Me.lblAct)
        Me.pnlAct.Controls.Add(Me.lblAHead)
        Me.pnlAct.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAct.Location = New System.Drawing.Point(1, 111)
        Me.pnlAct.Margin = New System.Windows.Forms.Padding(1)
        Me.pnlAct.Name = "pnlAct"
        Me.pnlAct.Size = New System.Drawing.Size(158, 108)
        Me.pnlAct.TabIndex = 37
        Me.pnlAct.Tag = "4"
        '
        'lblAHead
        '
        Me.lblAHead.ContextMenuStrip = Me.cmMenu
        Me.lblAHead.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblAHead.Location = New System.Drawing.Point(0, 0)
        Me.lblAHead.Margin = New System.Windows.Forms.Padding(1)
        Me.lblAHead.Name = "lblAHead"
        Me.lblAHead.Size = New System.Drawing.Size(158, 20)
        Me.lblAHead.TabIndex = 4
        Me.lblAHead.Tag = "4"
        Me.lblAHead.Text = "Ａｃｔｉｏｎ (改善点は？)"
        Me.lblAHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAHead.UseMnemonic = False
        '
        'dtStartDate
        '
        Me.dtStartDate.Location = New System.Drawing.Point(164, 243)
        Me.dtStartDate.Name = "dtStartDate"
        Me.dtStartDate.Size = New System.Drawing.Size(MINIMIZE_SIZE_HEIGHT, 19)
        Me.dtStartDate.TabIndex = 8
        Me.dtStartDate.TabStop = False
        Me.dtStartDate.Visible = False
        '
        'pnGoal
        '
        Me.pnGoal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnGoal.ContextMenuStrip = Me.cmMenu
        Me.pnGoal.Controls.Add(Me.lblGoal)
        Me.pnGoal.Controls.Add(Me.lblGHead)
        Me.pnGoal.Location = New System.Drawing.Point(184, 20)
        Me.pnGoal.Margin = New System.Windows.Forms.Padding(0)
        Me.pnGoal.Name = "pnGoal"
        Me.pnGoal.Size = New System.Drawing.Size(136, 20)
        Me.pnGoal.TabIndex = 29
        Me.pnGoal.Tag = "6"
        '
        'lblGoal
        '
        Me.lblGoal.ContextMenuStrip = Me.cmMenu
        Me.lblGoal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblGoal.Location = New System.Drawing.Point(45, 0)
        Me.lblGoal.Margin = New System.Windows.Forms.Padding(1)
        Me.lblGoal.Name = "lblGoal"
        Me.lblGoal.Size = New System.Drawing.Size(91, 20)
        Me.lblGoal.TabIndex = 1
        Me.lblGoal.Tag = "6"
        Me.lblGoal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblGoal.UseMnemonic = False
        '
        'lblGHead
        '
        Me.lblGHead.ContextMenuStrip = Me.cmMenu
        Me.lblGHead.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblGHead.Location = New System.Drawing.Point(0, 0)
        Me.lblGHead.Margin = New System.Windows.Forms.Padding(1)
        Me.lblGHead.Name = "lblGHead"
        Me.lblGHead.Size = New System.Drawing.Size(45, 20)
        Me.lblGHead.TabIndex = 0
        Me.lblGHead.Tag = "6"
        Me.lblGHead.Text = "目標日"
        Me.lblGHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblGHead.UseMnemonic = False
        '
        'pnStartDate
        '
        Me.pnStartDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnStartDate.ContextMenuStrip = Me.cmMenu
        Me.pnStartDate.Controls.Add(Me.lblStartDate)
        Me.pnStartDate.Controls.Add(Me.lblStartHead)
        Me.pnStartDate.Location = New System.Drawing.Point(184, 0)
        Me.pnStartDate.Margin = New System.Windows.Forms.Padding(0)
        Me.pnStartDate.Name = "pnStartDate"
        Me.pnStartDate.Size = New System.Drawing.Size(136, 20)
        Me.pnStartDate.TabIndex = 27
        Me.pnStartDate.Tag = "5"
        '
        'lblStartDate
        '
        Me.lblStartDate.ContextMenuStrip = Me.cmMenu
        Me.lblStartDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStartDate.Location = New System.Drawing.Point(45, 0)
        Me.lblStartDate.Margin = New System.Windows.Forms.Padding(1)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(91, 20)
        Me.lblStartDate.TabIndex = 1
        Me.lblStartDate.Tag = "5"
        Me.lblStartDate.UseMnemonic = False
        '
        'lblStartHead
        '
        Me.lblStartHead.ContextMenuStrip = Me.cmMenu
        Me.lblStartHead.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblStartHead.Location = New System.Drawing.Point(0, 0)
        Me.lblStartHead.Margin = New System.Windows.Forms.Padding(1)
        Me.lblStartHead.Name = "lblStartHead"
        Me.lblStartHead.Size = New System.Drawing.Size(45, 20)
        Me.lblStartHead.TabIndex = 0
        Me.lblStartHead.Tag = "5"
        Me.lblStartHead.Text = "開始日"
        Me.lblStartHead.UseMnemonic = False
        '
        'pnThema
        '
        Me.pnThema.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnThema.ContextMenuStrip = Me.cmMenu
        Me.pnThema.Controls.Add(Me.lblThema)
        Me.pnThema.Controls.Add(Me.lblTHead)
        Me.pnThema.Controls.Add(Me.PnlLeftTop)
        Me.pnThema.Location = New System.Drawing.Point(0, 0)
        Me.pnThema.Margin = New System.Windows.Forms.Padding(0)
        Me.pnThema.Name = "pnThema"
        Me.pnThema.Size = New System.Drawing.Size(184, 20)
        Me.pnThema.TabIndex = 25
        Me.pnThema.Tag = "0"
        '
        'lblThema
        '
        Me.lblThema.AutoEllipsis = True
        Me.lblThema.ContextMenuStrip = Me.cmMenu
        Me.lblThema.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblThema.Location = New System.Drawing.Point(62, 0)
        Me.lblThema.Margin = New System.Windows.Forms.Padding(1)
        Me.lblThema.Name = "lblThema"
        Me.lblThema.Size = New System.Drawing.Size(122, 20)
        Me.lblThema.TabIndex = 1
        Me.lblThema.Tag = "0"
        Me.ttTextHint.SetToolTip(Me.lblThema, "タイトル")
        Me.lblThema.UseMnemonic = False
        '
        'lblTHead
        '
        Me.lblTHead.ContextMenuStrip = Me.cmMenu
        Me.lblTHead.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblTHead.Location = New System.Drawing.Point(16, 0)
        Me.lblTHead.Name = "lblTHead"
        Me.lblTHead.Size = New System.Drawing.Size(46, 20)
        Me.lblTHead.TabIndex = 0
        Me.lblTHead.Tag = "0"
        Me.lblTHead.Text = "タイトル"
        Me.lblTHead.UseMnemonic = False
        '
        'cbUnread
        '
        Me.cbUnread.Dock = System.Windows.Forms.DockStyle.Top
        Me.cbUnread.Location = New System.Drawing.Point(0, 0)
        Me.cbUnread.Name = "cbUnread"
        Me.cbUnread.Size = New System.Drawing.Size(16, 15)
        Me.cbUnread.TabIndex = 2
        Me.cbUnread.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cbUnread.UseVisualStyleBackColor = True
        '
        'pnPriority
        '
        Me.pnPriority.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnPriority.ContextMenuStrip = Me.cmMenu
        Me.pnPriority.Controls.Add(Me.cbPriority)
        Me.pnPriority.Controls.Add(Me.lblPriority)
        Me.pnPriority.Controls.Add(Me.lblPriHead)
        Me.pnPriority.Location = New System.Drawing.Point(0, 20)
        Me.pnPriority.Margin = New System.Windows.Forms.Padding(0)
        Me.pnPriority.Name = "pnPriority"
        Me.pnPriority.Size = New System.Drawing.Size(144, 20)
        Me.pnPriority.TabIndex = 23
        Me.pnPriority.Tag = "7"
        '
        'cbPriority
        '
        Me.cbPriority.DropDownHeight = 200
        Me.cbPriority.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPriority.FormattingEnabled = True
        Me.cbPriority.IntegralHeight = False
        Me.cbPriority.Items.AddRange(New Object() {"5 ☆☆☆☆☆", "4 ☆☆☆☆", "3 ☆☆☆", "2 ☆☆", "1 ☆"})
        Me.cbPriority.Location = New System.Drawing.Point(40, 0)
        Me.cbPriority.Name = "cbPriority"
        Me.cbPriority.Size = New System.Drawing.Size(121, 20)
        Me.cbPriority.TabIndex = 2
        Me.cbPriority.TabStop = False
        Me.cbPriority.Visible = False
        '
        'lblPriority
        '
        Me.lblPriority.ContextMenuStrip = Me.cmMenu
        Me.lblPriority.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPriority.Font = New System.Drawing.Font(CAPTION_FONT_NAME, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPriority.Location = New System.Drawing.Point(46, 0)
        Me.lblPriority.Margin = New System.Windows.Forms.Padding(1)
        Me.lblPriority.Name = "lblPriority"
        Me.lblPriority.Size = New System.Drawing.Size(98, 20)
        Me.lblPriority.TabIndex = 1
        Me.lblPriority.Tag = "7"
        Me.lblPriority.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPriority.UseMnemonic = False
        '
        'lblPriHead
        '
        Me.lblPriHead.ContextMenuStrip = Me.cmMenu
        Me.lblPriHead.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblPriHead.Location = New System.Drawing.Point(0, 0)
        Me.lblPriHead.Margin = New System.Windows.Forms.Padding(1)
        Me.lblPriHead.Name = "lblPriHead"
        Me.lblPriHead.Size = New System.Drawing.Size(46, 20)
        Me.lblPriHead.TabIndex = 0
        Me.lblPriHead.Tag = "7"
        Me.lblPriHead.Text = "重要度"
        Me.lblPriHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPriHead.UseMnemonic = False
        '
        'dtGoalDate
        '
        Me.dtGoalDate.Location = New System.Drawing.Point(164, 269)
        Me.dtGoalDate.Name = "dtGoalDate"
        Me.dtGoalDate.Size = New System.Drawing.Size(MINIMIZE_SIZE_HEIGHT, 19)
        Me.dtGoalDate.TabIndex = 3
        Me.dtGoalDate.TabStop = False
        Me.dtGoalDate.Tag = ""
        Me.dtGoalDate.Visible = False
        '
        'fdFont
        '
        Me.fdFont.ShowEffects = False
        '
        'pnlBase
        '
        Me.pnlBase.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBase.BackColor = System.Drawing.Color.Transparent
        Me.pnlBase.Controls.Add(Me.tpTag)
        Me.pnlBase.Controls.Add(Me.pnFilePath)
        Me.pnlBase.Controls.Add(Me.dtStartDate)
        Me.pnlBase.Controls.Add(Me.dtGoalDate)
        Me.pnlBase.Controls.Add(Me.pnlHeader)
        Me.pnlBase.Controls.Add(Me.lblCover)
        Me.pnlBase.Controls.Add(Me.pnlFooter)
        Me.pnlBase.Controls.Add(Me.tbItem)
        Me.pnlBase.Location = New System.Drawing.Point(5, 5)
        Me.pnlBase.Name = "pnlBase"
        Me.pnlBase.Size = New System.Drawing.Size(320, 300)
        Me.pnlBase.TabIndex = 17
        '
        'pnFilePath
        '
        Me.pnFilePath.Controls.Add(Me.lblFilePath)
        Me.pnFilePath.Controls.Add(Me.lblFPHead)
        Me.pnFilePath.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnFilePath.Location = New System.Drawing.Point(0, 260)
        Me.pnFilePath.Name = "pnFilePath"
        Me.pnFilePath.Size = New System.Drawing.Size(320, 20)
        Me.pnFilePath.TabIndex = 19
        Me.pnFilePath.Visible = False
        '
        'lblFilePath
        '
        Me.lblFilePath.AutoEllipsis = True
        Me.lblFilePath.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblFilePath.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFilePath.Location = New System.Drawing.Point(46, 0)
        Me.lblFilePath.Name = "lblFilePath"
        Me.lblFilePath.Padding = New System.Windows.Forms.Padding(0, 4, 0, 3)
        Me.lblFilePath.Size = New System.Drawing.Size(274, 20)
        Me.lblFilePath.TabIndex = 0
        Me.lblFilePath.Text = "リンクファイル"
        Me.lblFilePath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFilePath.UseMnemonic = False
        '
        'lblFPHead
        '
        Me.lblFPHead.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblFPHead.Location = New System.Drawing.Point(0, 0)
        Me.lblFPHead.Name = "lblFPHead"
        Me.lblFPHead.Size = New System.Drawing.Size(46, 20)
        Me.lblFPHead.TabIndex = 1
        Me.lblFPHead.Text = "リンク"
        Me.lblFPHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFPHead.UseMnemonic = False
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.pnGoal)
        Me.pnlHeader.Controls.Add(Me.pnPriority)
        Me.pnlHeader.Controls.Add(Me.pnStartDate)
        Me.pnlHeader.Controls.Add(Me.pnThema)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Margin = New System.Windows.Forms.Padding(1)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(320, 40)
        Me.pnlHeader.TabIndex = 18
        '
        'lblCover
        '
        Me.lblCover.ContextMenuStrip = Me.cmMenu
        Me.lblCover.Location = New System.Drawing.Point(99, 246)
        Me.lblCover.Margin = New System.Windows.Forms.Padding(1)
        Me.lblCover.Name = "lblCover"
        Me.lblCover.Size = New System.Drawing.Size(100, 23)
        Me.lblCover.TabIndex = 18
        Me.lblCover.Tag = "8"
        Me.lblCover.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCover.UseMnemonic = False
        Me.lblCover.Visible = False
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.lblPostIcon)
        Me.pnlFooter.Controls.Add(Me.lblMailIcon)
        Me.pnlFooter.Controls.Add(Me.lblColorIcon)
        Me.pnlFooter.Controls.Add(Me.lblRemoveIcon)
        Me.pnlFooter.Controls.Add(Me.lblResizeIcon)
        Me.pnlFooter.Controls.Add(Me.lblHelpIcon)
        Me.pnlFooter.Controls.Add(Me.lblFinalDays)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 280)
        Me.pnlFooter.Margin = New System.Windows.Forms.Padding(1)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(320, 20)
        Me.pnlFooter.TabIndex = 17
        '
        'lblPostIcon
        '
        Me.lblPostIcon.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblPostIcon.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblPostIcon.Image = CType(resources.GetObject("lblPostIcon.Image"), System.Drawing.Image)
        Me.lblPostIcon.Location = New System.Drawing.Point(66, 2)
        Me.lblPostIcon.Margin = New System.Windows.Forms.Padding(1)
        Me.lblPostIcon.Name = "lblPostIcon"
        Me.lblPostIcon.Size = New System.Drawing.Size(19, 17)
        Me.lblPostIcon.TabIndex = 11
        '
        'lblMailIcon
        '
        Me.lblMailIcon.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMailIcon.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblMailIcon.Image = CType(resources.GetObject("lblMailIcon.Image"), System.Drawing.Image)
        Me.lblMailIcon.Location = New System.Drawing.Point(43, 2)
        Me.lblMailIcon.Margin = New System.Windows.Forms.Padding(1)
        Me.lblMailIcon.Name = "lblMailIcon"
        Me.lblMailIcon.Size = New System.Drawing.Size(19, 17)
        Me.lblMailIcon.TabIndex = 10
        '
        'lblColorIcon
        '
        Me.lblColorIcon.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblColorIcon.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblColorIcon.Image = CType(resources.GetObject("lblColorIcon.Image"), System.Drawing.Image)
        Me.lblColorIcon.Location = New System.Drawing.Point(22, 2)
        Me.lblColorIcon.Margin = New System.Windows.Forms.Padding(1)
        Me.lblColorIcon.Name = "lblColorIcon"
        Me.lblColorIcon.Size = New System.Drawing.Size(19, 17)
        Me.lblColorIcon.TabIndex = 9
        '
        'lblRemoveIcon
        '
        Me.lblRemoveIcon.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRemoveIcon.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblRemoveIcon.Image = CType(resources.GetObject("lblRemoveIcon.Image"), System.Drawing.Image)
        Me.lblRemoveIcon.Location = New System.Drawing.Point(110, 2)
        Me.lblRemoveIcon.Margin = New System.Windows.Forms.Padding(1)
        Me.lblRemoveIcon.Name = "lblRemoveIcon"
        Me.lblRemoveIcon.Size = New System.Drawing.Size(19, 17)
        Me.lblRemoveIcon.TabIndex = 8
        '
        'lblResizeIcon
        '
        Me.lblResizeIcon.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblResizeIcon.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblResizeIcon.Image = CType(resources.GetObject("lblResizeIcon.Image"), System.Drawing.Image)
        Me.lblResizeIcon.Location = New System.Drawing.Point(1, 2)
        Me.lblResizeIcon.Margin = New System.Windows.Forms.Padding(1)
        Me.lblResizeIcon.Name = "lblResizeIcon"
        Me.lblResizeIcon.Size = New System.Drawing.Size(19, 17)
        Me.lblResizeIcon.TabIndex = 7
        '
        'lblHelpIcon
        '
        Me.lblHelpIcon.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblHelpIcon.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblHelpIcon.Image = CType(resources.GetObject("lblHelpIcon.Image"), System.Drawing.Image)
        Me.lblHelpIcon.Location = New System.Drawing.Point(88, 2)
        Me.lblHelpIcon.Margin = New System.Windows.Forms.Padding(1)
        Me.lblHelpIcon.Name = "lblHelpIcon"
        Me.lblHelpIcon.Size = New System.Drawing.Size(19, 17)
        Me.lblHelpIcon.TabIndex = 12
        '
        'lblFinalDays
        '
        Me.lblFinalDays.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFinalDays.Font = New System.Drawing.Font(CAPTION_FONT_NAME, 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFinalDays.Location = New System.Drawing.Point(162, 4)
        Me.lblFinalDays.Margin = New System.Windows.Forms.Padding(1)
        Me.lblFinalDays.Name = "lblFinalDays"
        Me.lblFinalDays.Size = New System.Drawing.Size(156, 17)
        Me.lblFinalDays.TabIndex = 6
        Me.lblFinalDays.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmrCover
        '
        Me.tmrCover.Interval = 1000
        '
        'ttMsgHint
        '
        Me.ttMsgHint.ShowAlways = True
        '
        'ttTextHint
        '
        Me.ttTextHint.AutoPopDelay = 5000
        Me.ttTextHint.InitialDelay = 100
        Me.ttTextHint.ReshowDelay = 100
        Me.ttTextHint.ShowAlways = True
        '
        'pnlLineLeft
        '
        Me.pnlLineLeft.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.pnlLineLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLineLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnlLineLeft.Name = "pnlLineLeft"
        Me.pnlLineLeft.Size = New System.Drawing.Size(1, 310)
        Me.pnlLineLeft.TabIndex = 20
        '
        'pnlLineRight
        '
        Me.pnlLineRight.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.pnlLineRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlLineRight.Location = New System.Drawing.Point(329, 0)
        Me.pnlLineRight.Name = "pnlLineRight"
        Me.pnlLineRight.Size = New System.Drawing.Size(1, 310)
        Me.pnlLineRight.TabIndex = 21
        '
        'pnlLineTop
        '
        Me.pnlLineTop.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.pnlLineTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLineTop.Location = New System.Drawing.Point(1, 0)
        Me.pnlLineTop.Name = "pnlLineTop"
        Me.pnlLineTop.Size = New System.Drawing.Size(328, 1)
        Me.pnlLineTop.TabIndex = 22
        '
        'pnlLineBottom
        '
        Me.pnlLineBottom.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.pnlLineBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlLineBottom.Location = New System.Drawing.Point(1, 309)
        Me.pnlLineBottom.Name = "pnlLineBottom"
        Me.pnlLineBottom.Size = New System.Drawing.Size(328, 1)
        Me.pnlLineBottom.TabIndex = 23
        '
        'PnlLeftTop
        '
        Me.PnlLeftTop.Controls.Add(Me.cbUnread)
        Me.PnlLeftTop.Dock = System.Windows.Forms.DockStyle.Left
        Me.PnlLeftTop.Location = New System.Drawing.Point(0, 0)
        Me.PnlLeftTop.Name = "PnlLeftTop"
        Me.PnlLeftTop.Size = New System.Drawing.Size(16, 20)
        Me.PnlLeftTop.TabIndex = 3
        '
        'FormTag
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(330, 310)
        Me.ContextMenuStrip = Me.cmMenu
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlLineBottom)
        Me.Controls.Add(Me.pnlLineTop)
        Me.Controls.Add(Me.pnlLineRight)
        Me.Controls.Add(Me.pnlLineLeft)
        Me.Controls.Add(Me.pnlBase)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MinimumSize = New System.Drawing.Size(270, MINIMIZE_SIZE_HEIGHT)
        Me.Name = "FormTag"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = ""
        Me.cmMenu.ResumeLayout(False)
        Me.tpTag.ResumeLayout(False)
        Me.pnlPlan.ResumeLayout(False)
        Me.pnlDo.ResumeLayout(False)
        Me.pnlCheck.ResumeLayout(False)
        Me.pnlAct.ResumeLayout(False)
        Me.pnGoal.ResumeLayout(False)
        Me.pnStartDate.ResumeLayout(False)
        Me.pnThema.ResumeLayout(False)
        Me.pnPriority.ResumeLayout(False)
        Me.pnlBase.ResumeLayout(False)
        Me.pnlBase.PerformLayout()
        Me.pnFilePath.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlFooter.ResumeLayout(False)
        Me.PnlLeftTop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
