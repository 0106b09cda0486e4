Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.dgControl = New System.Windows.Forms.DataGridView
        Me.cmRemove = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.cmControl = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiFrontMove = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiBackMove = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiRemove = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiRestore = New System.Windows.Forms.ToolStripMenuItem
        Me.cmUnread = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.cmTitle = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmPriority = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmStage = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmFinalDays = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmCreate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmStart = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmGoal = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmSend = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmPlan = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmDo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmCheck = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmAct = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmFilePath = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmColor = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmPost = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmTag = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.msMainMenu = New System.Windows.Forms.MenuStrip
        Me.tsmiFile = New System.Windows.Forms.ToolStripMenuItem
        Me.msmiNewTag = New System.Windows.Forms.ToolStripMenuItem
        Me.msmiAllRemove = New System.Windows.Forms.ToolStripMenuItem
        Me.msmiExport = New System.Windows.Forms.ToolStripMenuItem
        Me.msmiClose = New System.Windows.Forms.ToolStripMenuItem
        Me.msmiExit = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiDisplay = New System.Windows.Forms.ToolStripMenuItem
        Me.msmiPrioritySort = New System.Windows.Forms.ToolStripMenuItem
        Me.msmiFinalDaysSort = New System.Windows.Forms.ToolStripMenuItem
        Me.msmiPullback = New System.Windows.Forms.ToolStripMenuItem
        Me.msmiFrontShow = New System.Windows.Forms.ToolStripMenuItem
        Me.msmiSimpleShow = New System.Windows.Forms.ToolStripMenuItem
        Me.msmiDetailShow = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiSystem = New System.Windows.Forms.ToolStripMenuItem
        Me.msmiConfig = New System.Windows.Forms.ToolStripMenuItem
        Me.msmiChangePasswd = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.msmiLinkPDCA = New System.Windows.Forms.ToolStripMenuItem
        Me.msmiLinkDeveloper = New System.Windows.Forms.ToolStripMenuItem
        Me.msmiHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.msmiUpdateCheck = New System.Windows.Forms.ToolStripMenuItem
        Me.msmiVersion = New System.Windows.Forms.ToolStripMenuItem
        Me.ilPdcaImage = New System.Windows.Forms.ImageList(Me.components)
        Me.ssFooter = New System.Windows.Forms.StatusStrip
        Me.tsslTagCount = New System.Windows.Forms.ToolStripStatusLabel
        Me.niTask = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.cmMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmmiNewTag = New System.Windows.Forms.ToolStripMenuItem
        Me.cmmiControl = New System.Windows.Forms.ToolStripMenuItem
        Me.cmmiPullback = New System.Windows.Forms.ToolStripMenuItem
        Me.cmmiSimpleShow = New System.Windows.Forms.ToolStripMenuItem
        Me.cmmiDetailShow = New System.Windows.Forms.ToolStripMenuItem
        Me.cmmiClose = New System.Windows.Forms.ToolStripMenuItem
        Me.sfdExportData = New System.Windows.Forms.SaveFileDialog
        Me.tmrAlertMail = New System.Windows.Forms.Timer(Me.components)
        Me.cdColor = New System.Windows.Forms.ColorDialog
        Me.pnlToolStrip = New System.Windows.Forms.Panel
        Me.btnAllRemove = New System.Windows.Forms.Button
        Me.btnConfig = New System.Windows.Forms.Button
        Me.btnNewTag = New System.Windows.Forms.Button
        Me.ttMsgHint = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbBorder = New System.Windows.Forms.GroupBox
        Me.ofdLink = New System.Windows.Forms.OpenFileDialog
        Me.tmrMailReceive = New System.Windows.Forms.Timer(Me.components)
        CType(Me.dgControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmControl.SuspendLayout()
        Me.msMainMenu.SuspendLayout()
        Me.ssFooter.SuspendLayout()
        Me.cmMenu.SuspendLayout()
        Me.pnlToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgControl
        '
        Me.dgControl.AllowUserToAddRows = False
        Me.dgControl.AllowUserToDeleteRows = False
        Me.dgControl.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgControl.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgControl.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgControl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgControl.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgControl.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgControl.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgControl.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.cmRemove, Me.cmUnread, Me.cmTitle, Me.cmPriority, Me.cmStage, Me.cmFinalDays, Me.cmCreate, Me.cmStart, Me.cmGoal, Me.cmSend, Me.cmPlan, Me.cmDo, Me.cmCheck, Me.cmAct, Me.cmFilePath, Me.cmColor, Me.cmPost, Me.cmTag})
        Me.dgControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgControl.Location = New System.Drawing.Point(0, INIT_UNREAD_WIDTH)
        Me.dgControl.Name = "dgControl"
        Me.dgControl.RowHeadersVisible = False
        Me.dgControl.RowTemplate.Height = 21
        Me.dgControl.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgControl.Size = New System.Drawing.Size(592, 175)
        Me.dgControl.StandardTab = True
        Me.dgControl.TabIndex = 2
        Me.dgControl.TabStop = False
        '
        'cmRemove
        '
        Me.cmRemove.ContextMenuStrip = Me.cmControl
        Me.cmRemove.HeaderText = "非表示"
        Me.cmRemove.Name = "cmRemove"
        Me.cmRemove.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.cmRemove.Width = 72
        '
        'cmControl
        '
        Me.cmControl.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiFrontMove, Me.tsmiBackMove, Me.tsmiRemove, Me.tsmiRestore})
        Me.cmControl.Name = "cmControl"
        Me.cmControl.ShowImageMargin = False
        Me.cmControl.Size = New System.Drawing.Size(166, 92)
        '
        'tsmiFrontMove
        '
        Me.tsmiFrontMove.Name = "tsmiFrontMove"
        Me.tsmiFrontMove.Size = New System.Drawing.Size(165, 22)
        Me.tsmiFrontMove.Text = "最前面に移動(&F)"
        '
        'tsmiBackMove
        '
        Me.tsmiBackMove.Enabled = False
        Me.tsmiBackMove.Name = "tsmiBackMove"
        Me.tsmiBackMove.Size = New System.Drawing.Size(165, 22)
        Me.tsmiBackMove.Text = "最背面に移動(&B)"
        Me.tsmiBackMove.Visible = False
        '
        'tsmiRemove
        '
        Me.tsmiRemove.Name = "tsmiRemove"
        Me.tsmiRemove.Size = New System.Drawing.Size(165, 22)
        Me.tsmiRemove.Text = "非表示（はがす）(&X)"
        '
        'tsmiRestore
        '
        Me.tsmiRestore.Name = "tsmiRestore"
        Me.tsmiRestore.Size = New System.Drawing.Size(165, 22)
        Me.tsmiRestore.Text = "表示（復元）(&R)"
        '
        'cmUnread
        '
        Me.cmUnread.ContextMenuStrip = Me.cmControl
        Me.cmUnread.HeaderText = "注目"
        Me.cmUnread.Name = "cmUnread"
        Me.cmUnread.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.cmUnread.Width = INIT_UNREAD_WIDTH
        '
        'cmTitle
        '
        Me.cmTitle.ContextMenuStrip = Me.cmControl
        Me.cmTitle.HeaderText = "タイトル"
        Me.cmTitle.Name = "cmTitle"
        Me.cmTitle.ReadOnly = True
        '
        'cmPriority
        '
        Me.cmPriority.ContextMenuStrip = Me.cmControl
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.cmPriority.DefaultCellStyle = DataGridViewCellStyle3
        Me.cmPriority.HeaderText = "重要度"
        Me.cmPriority.Name = "cmPriority"
        Me.cmPriority.ReadOnly = True
        Me.cmPriority.Width = 72
        '
        'cmStage
        '
        Me.cmStage.ContextMenuStrip = Me.cmControl
        Me.cmStage.HeaderText = "進捗"
        Me.cmStage.Name = "cmStage"
        Me.cmStage.ReadOnly = True
        Me.cmStage.Width = INIT_STAGE_WIDTH
        '
        'cmFinalDays
        '
        Me.cmFinalDays.ContextMenuStrip = Me.cmControl
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.cmFinalDays.DefaultCellStyle = DataGridViewCellStyle4
        Me.cmFinalDays.HeaderText = "残日数"
        Me.cmFinalDays.Name = "cmFinalDays"
        Me.cmFinalDays.ReadOnly = True
        Me.cmFinalDays.Width = 72
        '
        'cmCreate
        '
        Me.cmCreate.ContextMenuStrip = Me.cmControl
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.cmCreate.DefaultCellStyle = DataGridViewCellStyle5
        Me.cmCreate.HeaderText = "作成日"
        Me.cmCreate.Name = "cmCreate"
        Me.cmCreate.ReadOnly = True
        Me.cmCreate.Width = 112
        '
        'cmStart
        '
        Me.cmStart.ContextMenuStrip = Me.cmControl
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.cmStart.DefaultCellStyle = DataGridViewCellStyle6
        Me.cmStart.HeaderText = "開始日"
        Me.cmStart.Name = "cmStart"
        Me.cmStart.ReadOnly = True
        Me.cmStart.Width = 112
        '
        'cmGoal
        '
        Me.cmGoal.ContextMenuStrip = Me.cmControl
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.cmGoal.DefaultCellStyle = DataGridViewCellStyle7
        Me.cmGoal.HeaderText = "目標日"
        Me.cmGoal.Name = "cmGoal"
        Me.cmGoal.ReadOnly = True
        Me.cmGoal.Width = 112
        '
        'cmSend
        '
        Me.cmSend.ContextMenuStrip = Me.cmControl
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.cmSend.DefaultCellStyle = DataGridViewCellStyle8
        Me.cmSend.HeaderText = "期限お知らせメールの送信"
        Me.cmSend.Name = "cmSend"
        Me.cmSend.ReadOnly = True
        '
        'cmPlan
        '
        Me.cmPlan.ContextMenuStrip = Me.cmControl
        Me.cmPlan.HeaderText = "Ｐｌａｎ"
        Me.cmPlan.Name = "cmPlan"
        Me.cmPlan.ReadOnly = True
        '
        'cmDo
        '
        Me.cmDo.ContextMenuStrip = Me.cmControl
        Me.cmDo.HeaderText = "Ｄｏ"
        Me.cmDo.Name = "cmDo"
        Me.cmDo.ReadOnly = True
        '
        'cmCheck
        '
        Me.cmCheck.ContextMenuStrip = Me.cmControl
        Me.cmCheck.HeaderText = "Ｃｈｅｃｋ"
        Me.cmCheck.Name = "cmCheck"
        Me.cmCheck.ReadOnly = True
        '
        'cmAct
        '
        Me.cmAct.ContextMenuStrip = Me.cmControl
        Me.cmAct.HeaderText = "Ａｃｔｉｏｎ"
        Me.cmAct.Name = "cmAct"
        Me.cmAct.ReadOnly = True
        '
        'cmFilePath
        '
        Me.cmFilePath.ContextMenuStrip = Me.cmControl
        Me.cmFilePath.HeaderText = "リンクファイル"
        Me.cmFilePath.Name = "cmFilePath"
        Me.cmFilePath.ReadOnly = True
        '
        'cmColor
        '
        Me.cmColor.ContextMenuStrip = Me.cmControl
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.cmColor.DefaultCellStyle = DataGridViewCellStyle9
        Me.cmColor.HeaderText = "色"
        Me.cmColor.Name = "cmColor"
        Me.cmColor.ReadOnly = True
        Me.cmColor.Width = INIT_COLOR_WIDTH
        '
        'cmPost
        '
        Me.cmPost.ContextMenuStrip = Me.cmControl
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.cmPost.DefaultCellStyle = DataGridViewCellStyle10
        Me.cmPost.HeaderText = "ＰＤＣＡマップへの送信"
        Me.cmPost.Name = "cmPost"
        Me.cmPost.ReadOnly = True
        Me.cmPost.Width = 112
        '
        'cmTag
        '
        Me.cmTag.ContextMenuStrip = Me.cmControl
        Me.cmTag.HeaderText = "付箋フォーム"
        Me.cmTag.Name = "cmTag"
        Me.cmTag.ReadOnly = True
        Me.cmTag.Visible = False
        '
        'msMainMenu
        '
        Me.msMainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiFile, Me.tsmiDisplay, Me.tsmiSystem, Me.tsmiHelp})
        Me.msMainMenu.Location = New System.Drawing.Point(0, 0)
        Me.msMainMenu.Name = "msMainMenu"
        Me.msMainMenu.Size = New System.Drawing.Size(592, 26)
        Me.msMainMenu.TabIndex = 0
        Me.msMainMenu.TabStop = True
        '
        'tsmiFile
        '
        Me.tsmiFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msmiNewTag, Me.msmiAllRemove, Me.msmiExport, Me.msmiClose, Me.msmiExit})
        Me.tsmiFile.Name = "tsmiFile"
        Me.tsmiFile.Size = New System.Drawing.Size(85, 22)
        Me.tsmiFile.Text = "ファイル(&F)"
        '
        'msmiNewTag
        '
        Me.msmiNewTag.Name = "msmiNewTag"
        Me.msmiNewTag.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.msmiNewTag.Size = New System.Drawing.Size(274, 22)
        Me.msmiNewTag.Text = "新規作成(&N)"
        '
        'msmiAllRemove
        '
        Me.msmiAllRemove.Name = "msmiAllRemove"
        Me.msmiAllRemove.Size = New System.Drawing.Size(274, 22)
        Me.msmiAllRemove.Text = "非表示の付箋紙を削除(&R)"
        '
        'msmiExport
        '
        Me.msmiExport.Name = "msmiExport"
        Me.msmiExport.Size = New System.Drawing.Size(274, 22)
        Me.msmiExport.Text = "ＣＳＶ形式で保存(&E)"
        '
        'msmiClose
        '
        Me.msmiClose.Name = "msmiClose"
        Me.msmiClose.Size = New System.Drawing.Size(274, 22)
        Me.msmiClose.Text = "閉じる(&C)"
        '
        'msmiExit
        '
        Me.msmiExit.Name = "msmiExit"
        Me.msmiExit.Size = New System.Drawing.Size(274, 22)
        Me.msmiExit.Text = "ＰＤＣＡデスクトップ付箋を終了(&X)"
        '
        'tsmiDisplay
        '
        Me.tsmiDisplay.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msmiPrioritySort, Me.msmiFinalDaysSort, Me.msmiPullback, Me.msmiFrontShow, Me.msmiSimpleShow, Me.msmiDetailShow})
        Me.tsmiDisplay.Name = "tsmiDisplay"
        Me.tsmiDisplay.Size = New System.Drawing.Size(62, 22)
        Me.tsmiDisplay.Text = "表示(&V)"
        '
        'msmiPrioritySort
        '
        Me.msmiPrioritySort.Name = "msmiPrioritySort"
        Me.msmiPrioritySort.Size = New System.Drawing.Size(264, 22)
        Me.msmiPrioritySort.Text = "付箋の重なりを重要度順にする(&P)"
        '
        'msmiFinalDaysSort
        '
        Me.msmiFinalDaysSort.Name = "msmiFinalDaysSort"
        Me.msmiFinalDaysSort.Size = New System.Drawing.Size(264, 22)
        Me.msmiFinalDaysSort.Text = "付箋の重なりを残日数順にする(&R)"
        '
        'msmiPullback
        '
        Me.msmiPullback.Name = "msmiPullback"
        Me.msmiPullback.Size = New System.Drawing.Size(264, 22)
        Me.msmiPullback.Text = "画面外の付箋紙を画面内に戻す(&M)"
        '
        'msmiFrontShow
        '
        Me.msmiFrontShow.Name = "msmiFrontShow"
        Me.msmiFrontShow.Size = New System.Drawing.Size(264, 22)
        Me.msmiFrontShow.Text = "すべて前面表示(&F)"
        '
        'msmiSimpleShow
        '
        Me.msmiSimpleShow.Name = "msmiSimpleShow"
        Me.msmiSimpleShow.Size = New System.Drawing.Size(264, 22)
        Me.msmiSimpleShow.Text = "すべてシンプル表示(&S)"
        '
        'msmiDetailShow
        '
        Me.msmiDetailShow.Name = "msmiDetailShow"
        Me.msmiDetailShow.Size = New System.Drawing.Size(264, 22)
        Me.msmiDetailShow.Text = "すべて詳細表示(&D)"
        '
        'tsmiSystem
        '
        Me.tsmiSystem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msmiConfig, Me.msmiChangePasswd})
        Me.tsmiSystem.Name = "tsmiSystem"
        Me.tsmiSystem.Size = New System.Drawing.Size(86, 22)
        Me.tsmiSystem.Text = "システム(&S)"
        '
        'msmiConfig
        '
        Me.msmiConfig.Name = "msmiConfig"
        Me.msmiConfig.Size = New System.Drawing.Size(177, 22)
        Me.msmiConfig.Text = "環境設定(&C)"
        '
        'msmiChangePasswd
        '
        Me.msmiChangePasswd.Name = "msmiChangePasswd"
        Me.msmiChangePasswd.Size = New System.Drawing.Size(177, 22)
        Me.msmiChangePasswd.Text = "パスワード変更(&P)"
        '
        'tsmiHelp
        '
        Me.tsmiHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msmiLinkPDCA, Me.msmiLinkDeveloper, Me.msmiHelp, Me.msmiUpdateCheck, Me.msmiVersion})
        Me.tsmiHelp.Name = "tsmiHelp"
        Me.tsmiHelp.Size = New System.Drawing.Size(75, 22)
        Me.tsmiHelp.Text = "ヘルプ(&H)"
        '
        'msmiLinkPDCA
        '
        Me.msmiLinkPDCA.Enabled = False
        Me.msmiLinkPDCA.Name = "msmiLinkPDCA"
        Me.msmiLinkPDCA.Size = New System.Drawing.Size(242, 22)
        Me.msmiLinkPDCA.Text = "ＰＤＣＡを学ぼう！(&P)"
        Me.msmiLinkPDCA.Visible = False
        '
        'msmiLinkDeveloper
        '
        Me.msmiLinkDeveloper.Name = "msmiLinkDeveloper"
        Me.msmiLinkDeveloper.Size = New System.Drawing.Size(242, 22)
        Me.msmiLinkDeveloper.Text = "ミドリ工房のサイトへ(&W)"
        '
        'msmiHelp
        '
        Me.msmiHelp.Name = "msmiHelp"
        Me.msmiHelp.Size = New System.Drawing.Size(242, 22)
        Me.msmiHelp.Text = "オンラインヘルプを見る(&H)"
        '
        'msmiUpdateCheck
        '
        Me.msmiUpdateCheck.Name = "msmiUpdateCheck"
        Me.msmiUpdateCheck.Size = New System.Drawing.Size(242, 22)
        Me.msmiUpdateCheck.Text = "最新バージョンを確認(&U)"
        '
        'msmiVersion
        '
        Me.msmiVersion.Name = "msmiVersion"
        Me.msmiVersion.Size = New System.Drawing.Size(242, 22)
        Me.msmiVersion.Text = "バージョン情報を表示(&A)"
        '
        'ilPdcaImage
        '
        Me.ilPdcaImage.ImageStream = CType(resources.GetObject("ilPdcaImage.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilPdcaImage.TransparentColor = System.Drawing.Color.Transparent
        Me.ilPdcaImage.Images.SetKeyName(0, "P-png24.png")
        Me.ilPdcaImage.Images.SetKeyName(1, "D-png24.png")
        Me.ilPdcaImage.Images.SetKeyName(2, "C-png24.png")
        Me.ilPdcaImage.Images.SetKeyName(3, "A-png24.png")
        '
        'ssFooter
        '
        Me.ssFooter.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslTagCount})
        Me.ssFooter.Location = New System.Drawing.Point(0, 243)
        Me.ssFooter.Name = "ssFooter"
        Me.ssFooter.Size = New System.Drawing.Size(592, 23)
        Me.ssFooter.TabIndex = 3
        Me.ssFooter.TabStop = True
        Me.ssFooter.Text = "StatusStrip1"
        '
        'tsslTagCount
        '
        Me.tsslTagCount.Name = "tsslTagCount"
        Me.tsslTagCount.Size = New System.Drawing.Size(INIT_UNREAD_WIDTH, 18)
        Me.tsslTagCount.Text = TAG_COUNT_TEXT
        '
        'niTask
        '
        Me.niTask.ContextMenuStrip = Me.cmMenu
        Me.niTask.Icon = CType(resources.GetObject("niTask.Icon"), System.Drawing.Icon)
        Me.niTask.Text = "ＰＤＣＡデスクトップ付箋"
        '
        'cmMenu
        '
        Me.cmMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmmiNewTag, Me.cmmiControl, Me.cmmiPullback, Me.cmmiSimpleShow, Me.cmmiDetailShow, Me.cmmiClose})
        Me.cmMenu.Name = "ｃmMenu"
        Me.cmMenu.ShowImageMargin = False
        Me.cmMenu.Size = New System.Drawing.Size(250, 136)
        '
        'cmmiNewTag
        '
        Me.cmmiNewTag.Name = "cmmiNewTag"
        Me.cmmiNewTag.Size = New System.Drawing.Size(249, 22)
        Me.cmmiNewTag.Text = "新規作成(&N)"
        '
        'cmmiControl
        '
        Me.cmmiControl.Name = "cmmiControl"
        Me.cmmiControl.Size = New System.Drawing.Size(249, 22)
        Me.cmmiControl.Text = "管理画面(&L)"
        '
        'cmmiPullback
        '
        Me.cmmiPullback.Name = "cmmiPullback"
        Me.cmmiPullback.Size = New System.Drawing.Size(249, 22)
        Me.cmmiPullback.Text = "画面外の付箋紙を画面内に戻す(&M)"
        '
        'cmmiSimpleShow
        '
        Me.cmmiSimpleShow.Name = "cmmiSimpleShow"
        Me.cmmiSimpleShow.Size = New System.Drawing.Size(249, 22)
        Me.cmmiSimpleShow.Text = "すべてシンプル表示(&S)"
        '
        'cmmiDetailShow
        '
        Me.cmmiDetailShow.Name = "cmmiDetailShow"
        Me.cmmiDetailShow.Size = New System.Drawing.Size(249, 22)
        Me.cmmiDetailShow.Text = "すべて詳細表示(&D)"
        '
        'cmmiClose
        '
        Me.cmmiClose.Name = "cmmiClose"
        Me.cmmiClose.Size = New System.Drawing.Size(249, 22)
        Me.cmmiClose.Text = "ＰＤＣＡデスクトップ付箋を終了(&X)"
        '
        'tmrAlertMail
        '
        Me.tmrAlertMail.Interval = 300000
        '
        'cdColor
        '
        Me.cdColor.FullOpen = True
        '
        'pnlToolStrip
        '
        Me.pnlToolStrip.BackColor = System.Drawing.SystemColors.Control
        Me.pnlToolStrip.Controls.Add(Me.btnAllRemove)
        Me.pnlToolStrip.Controls.Add(Me.btnConfig)
        Me.pnlToolStrip.Controls.Add(Me.btnNewTag)
        Me.pnlToolStrip.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlToolStrip.Location = New System.Drawing.Point(0, 28)
        Me.pnlToolStrip.Name = "pnlToolStrip"
        Me.pnlToolStrip.Size = New System.Drawing.Size(592, 40)
        Me.pnlToolStrip.TabIndex = 1
        '
        'btnAllRemove
        '
        Me.btnAllRemove.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.btnAllRemove.FlatAppearance.BorderSize = 0
        Me.btnAllRemove.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.btnAllRemove.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveBorder
        Me.btnAllRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAllRemove.ForeColor = System.Drawing.SystemColors.Control
        Me.btnAllRemove.Image = CType(resources.GetObject("btnAllRemove.Image"), System.Drawing.Image)
        Me.btnAllRemove.Location = New System.Drawing.Point(149, 1)
        Me.btnAllRemove.Name = "btnAllRemove"
        Me.btnAllRemove.Size = New System.Drawing.Size(38, 38)
        Me.btnAllRemove.TabIndex = 2
        Me.btnAllRemove.Tag = ""
        Me.ttMsgHint.SetToolTip(Me.btnAllRemove, "非表示の付箋紙を削除")
        Me.btnAllRemove.UseVisualStyleBackColor = True
        '
        'btnConfig
        '
        Me.btnConfig.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.btnConfig.FlatAppearance.BorderSize = 0
        Me.btnConfig.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.btnConfig.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveBorder
        Me.btnConfig.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnConfig.ForeColor = System.Drawing.SystemColors.Control
        Me.btnConfig.Image = CType(resources.GetObject("btnConfig.Image"), System.Drawing.Image)
        Me.btnConfig.Location = New System.Drawing.Point(79, 1)
        Me.btnConfig.Name = "btnConfig"
        Me.btnConfig.Size = New System.Drawing.Size(38, 38)
        Me.btnConfig.TabIndex = 1
        Me.btnConfig.Tag = ""
        Me.ttMsgHint.SetToolTip(Me.btnConfig, "環境設定")
        Me.btnConfig.UseVisualStyleBackColor = True
        '
        'btnNewTag
        '
        Me.btnNewTag.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnNewTag.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.btnNewTag.FlatAppearance.BorderSize = 0
        Me.btnNewTag.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.btnNewTag.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveBorder
        Me.btnNewTag.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNewTag.Image = CType(resources.GetObject("btnNewTag.Image"), System.Drawing.Image)
        Me.btnNewTag.Location = New System.Drawing.Point(9, 1)
        Me.btnNewTag.Name = "btnNewTag"
        Me.btnNewTag.Size = New System.Drawing.Size(38, 38)
        Me.btnNewTag.TabIndex = 0
        Me.btnNewTag.Tag = ""
        Me.ttMsgHint.SetToolTip(Me.btnNewTag, "新規作成")
        Me.btnNewTag.UseVisualStyleBackColor = True
        '
        'gbBorder
        '
        Me.gbBorder.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbBorder.Location = New System.Drawing.Point(0, 26)
        Me.gbBorder.Name = "gbBorder"
        Me.gbBorder.Size = New System.Drawing.Size(592, 2)
        Me.gbBorder.TabIndex = 3
        Me.gbBorder.TabStop = False
        '
        'ofdLink
        '
        Me.ofdLink.DereferenceLinks = False
        '
        'tmrMailReceive
        '
        Me.tmrMailReceive.Interval = 60000
        '
        'FormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(592, 266)
        Me.Controls.Add(Me.dgControl)
        Me.Controls.Add(Me.pnlToolStrip)
        Me.Controls.Add(Me.ssFooter)
        Me.Controls.Add(Me.gbBorder)
        Me.Controls.Add(Me.msMainMenu)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.msMainMenu
        Me.Name = "FormMain"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ＰＤＣＡデスクトップ付箋"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        CType(Me.dgControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmControl.ResumeLayout(False)
        Me.msMainMenu.ResumeLayout(False)
        Me.msMainMenu.PerformLayout()
        Me.ssFooter.ResumeLayout(False)
        Me.ssFooter.PerformLayout()
        Me.cmMenu.ResumeLayout(False)
        Me.pnlToolStrip.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
