Partial Public Class FormConfig
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード "
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormConfig))
        Me.tcConfig = New System.Windows.Forms.TabControl()
        Me.tpTabSet = New System.Windows.Forms.TabPage()
        Me.gbAlertMail = New System.Windows.Forms.GroupBox()
        Me.nudAlertFirstTime = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.nudAlertMailTime = New System.Windows.Forms.NumericUpDown()
        Me.lblGoal2 = New System.Windows.Forms.Label()
        Me.cbAlertWindowEnabled = New System.Windows.Forms.CheckBox()
        Me.cbAlertMailCheck = New System.Windows.Forms.CheckBox()
        Me.lblGoal1 = New System.Windows.Forms.Label()
        Me.nudGoalSet = New System.Windows.Forms.NumericUpDown()
        Me.lblAlertTime2 = New System.Windows.Forms.Label()
        Me.lblAlertTime1 = New System.Windows.Forms.Label()
        Me.lblAlertMail2 = New System.Windows.Forms.Label()
        Me.cbAlertMailDay = New System.Windows.Forms.ComboBox()
        Me.lblAlertMail1 = New System.Windows.Forms.Label()
        Me.gbStart = New System.Windows.Forms.GroupBox()
        Me.cbConfirm = New System.Windows.Forms.CheckBox()
        Me.cbSplash = New System.Windows.Forms.CheckBox()
        Me.cbStartUp = New System.Windows.Forms.CheckBox()
        Me.gbHelp = New System.Windows.Forms.GroupBox()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.tbHelpUrl = New System.Windows.Forms.TextBox()
        Me.lblHelpUrl = New System.Windows.Forms.Label()
        Me.tpBackground = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.gbAction = New System.Windows.Forms.GroupBox()
        Me.cbFormSnap = New System.Windows.Forms.CheckBox()
        Me.gbHeadItem = New System.Windows.Forms.GroupBox()
        Me.cbFrameShow = New System.Windows.Forms.CheckBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.cbImageShow = New System.Windows.Forms.CheckBox()
        Me.btnBackground = New System.Windows.Forms.Button()
        Me.cbHeadShow = New System.Windows.Forms.CheckBox()
        Me.tbFileName = New System.Windows.Forms.TextBox()
        Me.cbBackground = New System.Windows.Forms.CheckBox()
        Me.lblBackgroundLayout = New System.Windows.Forms.Label()
        Me.lblFileName = New System.Windows.Forms.Label()
        Me.cbBackgroundLayout = New System.Windows.Forms.ComboBox()
        Me.pbBackground = New System.Windows.Forms.PictureBox()
        Me.tpDefault = New System.Windows.Forms.TabPage()
        Me.gbNewCreate = New System.Windows.Forms.GroupBox()
        Me.gbAll = New System.Windows.Forms.GroupBox()
        Me.btnAllFontColor = New System.Windows.Forms.Button()
        Me.btnAllFontAttr = New System.Windows.Forms.Button()
        Me.gbHead = New System.Windows.Forms.GroupBox()
        Me.btnHeadFontColor = New System.Windows.Forms.Button()
        Me.lblHeadFontColor = New System.Windows.Forms.Label()
        Me.lblHHeadFontColor = New System.Windows.Forms.Label()
        Me.gbThema = New System.Windows.Forms.GroupBox()
        Me.btnThemaFontAttr = New System.Windows.Forms.Button()
        Me.btnThemaFontColor = New System.Windows.Forms.Button()
        Me.lblThemaFontStyle = New System.Windows.Forms.Label()
        Me.lblThemaFontSize = New System.Windows.Forms.Label()
        Me.lblThemaFontName = New System.Windows.Forms.Label()
        Me.lblThemaFontColor = New System.Windows.Forms.Label()
        Me.lblTHeadFontSytle = New System.Windows.Forms.Label()
        Me.lblTHeadFontSize = New System.Windows.Forms.Label()
        Me.lblTHeadFontName = New System.Windows.Forms.Label()
        Me.lblTHeadFontColor = New System.Windows.Forms.Label()
        Me.gbOpacity = New System.Windows.Forms.GroupBox()
        Me.cbOpacity = New System.Windows.Forms.ComboBox()
        Me.gbSize = New System.Windows.Forms.GroupBox()
        Me.nudHeight = New System.Windows.Forms.NumericUpDown()
        Me.nudWidth = New System.Windows.Forms.NumericUpDown()
        Me.lblHeight = New System.Windows.Forms.Label()
        Me.lblWidth = New System.Windows.Forms.Label()
        Me.gbBackColor = New System.Windows.Forms.GroupBox()
        Me.lblBackColor = New System.Windows.Forms.Label()
        Me.btnBackColor = New System.Windows.Forms.Button()
        Me.gbPdca = New System.Windows.Forms.GroupBox()
        Me.btnPdcaFontAttr = New System.Windows.Forms.Button()
        Me.btnPdcaFontColor = New System.Windows.Forms.Button()
        Me.lblPdcaFontColor = New System.Windows.Forms.Label()
        Me.lblPdcaFontStyle = New System.Windows.Forms.Label()
        Me.lblPdcaFontSize = New System.Windows.Forms.Label()
        Me.lblPdcaFontName = New System.Windows.Forms.Label()
        Me.lblPdcaHeadFontSize = New System.Windows.Forms.Label()
        Me.lblPdcaHeadFontStyle = New System.Windows.Forms.Label()
        Me.lblPdcaHeadFontColor = New System.Windows.Forms.Label()
        Me.lblPdcaHeadFontName = New System.Windows.Forms.Label()
        Me.tpInternet = New System.Windows.Forms.TabPage()
        Me.gbMail = New System.Windows.Forms.GroupBox()
        Me.cbSmtpUseSSL = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tbTitleFormatNotice = New System.Windows.Forms.TextBox()
        Me.cbTitleFormatCheck = New System.Windows.Forms.CheckBox()
        Me.lblTitleFormat = New System.Windows.Forms.Label()
        Me.tbTitleFormatText = New System.Windows.Forms.TextBox()
        Me.btnSendTest = New System.Windows.Forms.Button()
        Me.cbSmtpPort = New System.Windows.Forms.ComboBox()
        Me.lblMailAddressTo = New System.Windows.Forms.Label()
        Me.tbMailAddressTo = New System.Windows.Forms.TextBox()
        Me.tbMailAddressFrom = New System.Windows.Forms.TextBox()
        Me.tbMailPasswd = New System.Windows.Forms.TextBox()
        Me.tbMailAccount = New System.Windows.Forms.TextBox()
        Me.tbSmtpServer = New System.Windows.Forms.TextBox()
        Me.lblMailAddressFrom = New System.Windows.Forms.Label()
        Me.lblMailPasswd = New System.Windows.Forms.Label()
        Me.lblMailAccount = New System.Windows.Forms.Label()
        Me.lblSmtpPort = New System.Windows.Forms.Label()
        Me.lblSmtpServer = New System.Windows.Forms.Label()
        Me.gbWeb = New System.Windows.Forms.GroupBox()
        Me.btnPostTest = New System.Windows.Forms.Button()
        Me.llblPdcaWeb = New System.Windows.Forms.LinkLabel()
        Me.tbLoginPasswd = New System.Windows.Forms.TextBox()
        Me.lblLoginPasswd = New System.Windows.Forms.Label()
        Me.tbLoginId = New System.Windows.Forms.TextBox()
        Me.lblLoginId = New System.Windows.Forms.Label()
        Me.tbPostUrl = New System.Windows.Forms.TextBox()
        Me.lblWebUrl = New System.Windows.Forms.Label()
        Me.tpPopReceive = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.nudPop3FirstTime = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btnLatestDateSetNow = New System.Windows.Forms.Button()
        Me.cbPop3UseSSL = New System.Windows.Forms.CheckBox()
        Me.cbPop3UseAPOP = New System.Windows.Forms.CheckBox()
        Me.tbPop3LatestDate = New System.Windows.Forms.TextBox()
        Me.btnLatestDateReset = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cbPop3AutoCreate = New System.Windows.Forms.CheckBox()
        Me.nudPop3Interval = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbPop3SubjectCheck = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbPop3SubjectText = New System.Windows.Forms.TextBox()
        Me.btnReceiveTest = New System.Windows.Forms.Button()
        Me.cbPop3Port = New System.Windows.Forms.ComboBox()
        Me.tbPop3Passwd = New System.Windows.Forms.TextBox()
        Me.tbPop3Account = New System.Windows.Forms.TextBox()
        Me.tbPop3Server = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.fdFont = New System.Windows.Forms.FontDialog()
        Me.lblCover = New System.Windows.Forms.Label()
        Me.tmrCover = New System.Windows.Forms.Timer(Me.components)
        Me.ttMsgHint = New System.Windows.Forms.ToolTip(Me.components)
        Me.ofdBackground = New System.Windows.Forms.OpenFileDialog()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.tcConfig.SuspendLayout()
        Me.tpTabSet.SuspendLayout()
        Me.gbAlertMail.SuspendLayout()
        CType(Me.nudAlertFirstTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAlertMailTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudGoalSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbStart.SuspendLayout()
        Me.gbHelp.SuspendLayout()
        Me.tpBackground.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.gbAction.SuspendLayout()
        Me.gbHeadItem.SuspendLayout()
        CType(Me.pbBackground, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpDefault.SuspendLayout()
        Me.gbNewCreate.SuspendLayout()
        Me.gbAll.SuspendLayout()
        Me.gbHead.SuspendLayout()
        Me.gbThema.SuspendLayout()
        Me.gbOpacity.SuspendLayout()
        Me.gbSize.SuspendLayout()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbBackColor.SuspendLayout()
        Me.gbPdca.SuspendLayout()
        Me.tpInternet.SuspendLayout()
        Me.gbMail.SuspendLayout()
        Me.gbWeb.SuspendLayout()
        Me.tpPopReceive.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.nudPop3FirstTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPop3Interval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tcConfig
        '
        Me.tcConfig.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tcConfig.Controls.Add(Me.tpTabSet)
        Me.tcConfig.Controls.Add(Me.tpBackground)
        Me.tcConfig.Controls.Add(Me.tpDefault)
        Me.tcConfig.Controls.Add(Me.tpInternet)
        Me.tcConfig.Controls.Add(Me.tpPopReceive)
        Me.tcConfig.Location = New System.Drawing.Point(0, 10)
        Me.tcConfig.Margin = New System.Windows.Forms.Padding(6)
        Me.tcConfig.Name = "tcConfig"
        Me.tcConfig.SelectedIndex = 0
        Me.tcConfig.Size = New System.Drawing.Size(519, 436)
        Me.tcConfig.TabIndex = 0
        '
        'tpTabSet
        '
        Me.tpTabSet.Controls.Add(Me.gbAlertMail)
        Me.tpTabSet.Controls.Add(Me.gbStart)
        Me.tpTabSet.Controls.Add(Me.gbHelp)
        Me.tpTabSet.Location = New System.Drawing.Point(4, 22)
        Me.tpTabSet.Name = "tpTabSet"
        Me.tpTabSet.Padding = New System.Windows.Forms.Padding(5)
        Me.tpTabSet.Size = New System.Drawing.Size(511, 410)
        Me.tpTabSet.TabIndex = 1
        Me.tpTabSet.Text = "付箋紙設定（１）"
        Me.tpTabSet.UseVisualStyleBackColor = True
        '
        'gbAlertMail
        '
        Me.gbAlertMail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right) _
                    , System.Windows.Forms.AnchorStyles)
        Me.gbAlertMail.Controls.Add(Me.nudAlertFirstTime)
        Me.gbAlertMail.Controls.Add(Me.Label10)
        Me.gbAlertMail.Controls.Add(Me.Label11)
        Me.gbAlertMail.Controls.Add(Me.nudAlertMailTime)
        Me.gbAlertMail.Controls.Add(Me.lblGoal2)
        Me.gbAlertMail.Controls.Add(Me.cbAlertWindowEnabled)
        Me.gbAlertMail.Controls.Add(Me.cbAlertMailCheck)
        Me.gbAlertMail.Controls.Add(Me.lblGoal1)
        Me.gbAlertMail.Controls.Add(Me.nudGoalSet)
        Me.gbAlertMail.Controls.Add(Me.lblAlertTime2)
        Me.gbAlertMail.Controls.Add(Me.lblAlertTime1)
        Me.gbAlertMail.Controls.Add(Me.lblAlertMail2)
        Me.gbAlertMail.Controls.Add(Me.cbAlertMailDay)
        Me.gbAlertMail.Controls.Add(Me.lblAlertMail1)
        Me.gbAlertMail.Location = New System.Drawing.Point(11, 129)
        Me.gbAlertMail.Margin = New System.Windows.Forms.Padding(6)
        Me.gbAlertMail.Name = "gbAlertMail"
        Me.gbAlertMail.Padding = New System.Windows.Forms.Padding(5)
        Me.gbAlertMail.Size = New System.Drawing.Size(489, 182)
        Me.gbAlertMail.TabIndex = 0
        Me.gbAlertMail.TabStop = False
        Me.gbAlertMail.Text = "目標日・お知らせメールの設定"
        '
        'nudAlertFirstTime
        '
        Me.nudAlertFirstTime.Location = New System.Drawing.Point(113, 125)
        Me.nudAlertFirstTime.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.nudAlertFirstTime.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudAlertFirstTime.Name = "nudAlertFirstTime"
        Me.nudAlertFirstTime.Size = New System.Drawing.Size(63, 19)
        Me.nudAlertFirstTime.TabIndex = 9
        Me.nudAlertFirstTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudAlertFirstTime.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(184, 127)
        Me.Label10.Margin = New System.Windows.Forms.Padding(6)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(197, 12)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "分後 (起動後、もしくは設定変更後から)"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(16, 127)
        Me.Label11.Margin = New System.Windows.Forms.Padding(6)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(94, 12)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "初回チェックの時間"
        '
        'nudAlertMailTime
        '
        Me.nudAlertMailTime.Location = New System.Drawing.Point(113, 153)
        Me.nudAlertMailTime.Maximum = New Decimal(New Integer() {1440, 0, 0, 0})
        Me.nudAlertMailTime.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudAlertMailTime.Name = "nudAlertMailTime"
        Me.nudAlertMailTime.Size = New System.Drawing.Size(63, 19)
        Me.nudAlertMailTime.TabIndex = 12
        Me.nudAlertMailTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudAlertMailTime.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'lblGoal2
        '
        Me.lblGoal2.AutoSize = True
        Me.lblGoal2.Location = New System.Drawing.Point(256, 23)
        Me.lblGoal2.Margin = New System.Windows.Forms.Padding(6)
        Me.lblGoal2.Name = "lblGoal2"
        Me.lblGoal2.Size = New System.Drawing.Size(81, 12)
        Me.lblGoal2.TabIndex = 2
        Me.lblGoal2.Text = "日後に設定する"
        '
        'cbAlertWindowEnabled
        '
        Me.cbAlertWindowEnabled.AutoSize = True
        Me.cbAlertWindowEnabled.Location = New System.Drawing.Point(18, 71)
        Me.cbAlertWindowEnabled.Margin = New System.Windows.Forms.Padding(6)
        Me.cbAlertWindowEnabled.Name = "cbAlertWindowEnabled"
        Me.cbAlertWindowEnabled.Size = New System.Drawing.Size(183, 16)
        Me.cbAlertWindowEnabled.TabIndex = 6
        Me.cbAlertWindowEnabled.Text = "期限お知らせウィンドウを表示する"
        Me.cbAlertWindowEnabled.UseVisualStyleBackColor = True
        '
        'cbAlertMailCheck
        '
        Me.cbAlertMailCheck.AutoSize = True
        Me.cbAlertMailCheck.Location = New System.Drawing.Point(18, 99)
        Me.cbAlertMailCheck.Margin = New System.Windows.Forms.Padding(6)
        Me.cbAlertMailCheck.Name = "cbAlertMailCheck"
        Me.cbAlertMailCheck.Size = New System.Drawing.Size(168, 16)
        Me.cbAlertMailCheck.TabIndex = 7
        Me.cbAlertMailCheck.Text = "期限お知らせメールを送信する"
        Me.cbAlertMailCheck.UseVisualStyleBackColor = True
        '
        'lblGoal1
        '
        Me.lblGoal1.AutoSize = True
        Me.lblGoal1.Location = New System.Drawing.Point(16, 23)
        Me.lblGoal1.Margin = New System.Windows.Forms.Padding(6)
        Me.lblGoal1.Name = "lblGoal1"
        Me.lblGoal1.Size = New System.Drawing.Size(159, 12)
        Me.lblGoal1.TabIndex = 0
        Me.lblGoal1.Text = "目標日の初期値は、作成日から"
        '
        'nudGoalSet
        '
        Me.nudGoalSet.Location = New System.Drawing.Point(184, 21)
        Me.nudGoalSet.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudGoalSet.Name = "nudGoalSet"
        Me.nudGoalSet.Size = New System.Drawing.Size(63, 19)
        Me.nudGoalSet.TabIndex = 1
        Me.nudGoalSet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAlertTime2
        '
        Me.lblAlertTime2.AutoSize = True
        Me.lblAlertTime2.Location = New System.Drawing.Point(185, 155)
        Me.lblAlertTime2.Margin = New System.Windows.Forms.Padding(6)
        Me.lblAlertTime2.Name = "lblAlertTime2"
        Me.lblAlertTime2.Size = New System.Drawing.Size(133, 12)
        Me.lblAlertTime2.TabIndex = 13
        Me.lblAlertTime2.Text = "分 （1分 ～ 1440分=１日）"
        '
        'lblAlertTime1
        '
        Me.lblAlertTime1.AutoSize = True
        Me.lblAlertTime1.Location = New System.Drawing.Point(17, 155)
        Me.lblAlertTime1.Margin = New System.Windows.Forms.Padding(6)
        Me.lblAlertTime1.Name = "lblAlertTime1"
        Me.lblAlertTime1.Size = New System.Drawing.Size(94, 12)
        Me.lblAlertTime1.TabIndex = 11
        Me.lblAlertTime1.Text = "巡回チェックの間隔"
        '
        'lblAlertMail2
        '
        Me.lblAlertMail2.AutoSize = True
        Me.lblAlertMail2.Location = New System.Drawing.Point(132, 47)
        Me.lblAlertMail2.Margin = New System.Windows.Forms.Padding(6)
        Me.lblAlertMail2.Name = "lblAlertMail2"
        Me.lblAlertMail2.Size = New System.Drawing.Size(139, 12)
        Me.lblAlertMail2.TabIndex = 5
        Me.lblAlertMail2.Text = "日前から期限お知らせをする"
        '
        'cbAlertMailDay
        '
        Me.cbAlertMailDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAlertMailDay.FormattingEnabled = True
        Me.cbAlertMailDay.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7"})
        Me.cbAlertMailDay.Location = New System.Drawing.Point(76, 44)
        Me.cbAlertMailDay.Name = "cbAlertMailDay"
        Me.cbAlertMailDay.Size = New System.Drawing.Size(47, 20)
        Me.cbAlertMailDay.TabIndex = 4
        '
        'lblAlertMail1
        '
        Me.lblAlertMail1.AutoSize = True
        Me.lblAlertMail1.Location = New System.Drawing.Point(16, 47)
        Me.lblAlertMail1.Margin = New System.Windows.Forms.Padding(6)
        Me.lblAlertMail1.Name = "lblAlertMail1"
        Me.lblAlertMail1.Size = New System.Drawing.Size(51, 12)
        Me.lblAlertMail1.TabIndex = 3
        Me.lblAlertMail1.Text = "目標日の"
        '
        'gbStart
        '
        Me.gbStart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right) _
                    , System.Windows.Forms.AnchorStyles)
        Me.gbStart.Controls.Add(Me.cbConfirm)
        Me.gbStart.Controls.Add(Me.cbSplash)
        Me.gbStart.Controls.Add(Me.cbStartUp)
        Me.gbStart.Location = New System.Drawing.Point(11, 11)
        Me.gbStart.Margin = New System.Windows.Forms.Padding(6)
        Me.gbStart.Name = "gbStart"
        Me.gbStart.Padding = New System.Windows.Forms.Padding(5)
        Me.gbStart.Size = New System.Drawing.Size(489, 106)
        Me.gbStart.TabIndex = 0
        Me.gbStart.TabStop = False
        Me.gbStart.Text = "起動についての設定"
        '
        'cbConfirm
        '
        Me.cbConfirm.AutoSize = True
        Me.cbConfirm.Location = New System.Drawing.Point(18, 79)
        Me.cbConfirm.Margin = New System.Windows.Forms.Padding(6)
        Me.cbConfirm.Name = "cbConfirm"
        Me.cbConfirm.Size = New System.Drawing.Size(171, 16)
        Me.cbConfirm.TabIndex = 2
        Me.cbConfirm.Text = "パスワード確認画面を表示する"
        Me.cbConfirm.UseVisualStyleBackColor = True
        '
        'cbSplash
        '
        Me.cbSplash.AutoSize = True
        Me.cbSplash.Location = New System.Drawing.Point(18, 51)
        Me.cbSplash.Margin = New System.Windows.Forms.Padding(6)
        Me.cbSplash.Name = "cbSplash"
        Me.cbSplash.Size = New System.Drawing.Size(215, 16)
        Me.cbSplash.TabIndex = 1
        Me.cbSplash.Text = "起動時にスプラッシュウィンドウを表示する"
        Me.cbSplash.UseVisualStyleBackColor = True
        '
        'cbStartUp
        '
        Me.cbStartUp.AutoSize = True
        Me.cbStartUp.Location = New System.Drawing.Point(18, 23)
        Me.cbStartUp.Margin = New System.Windows.Forms.Padding(6)
        Me.cbStartUp.Name = "cbStartUp"
        Me.cbStartUp.Size = New System.Drawing.Size(203, 16)
        Me.cbStartUp.TabIndex = 0
        Me.cbStartUp.Text = "スタートアップにショートカットを作成する"
        Me.cbStartUp.UseVisualStyleBackColor = True
        '
        'gbHelp
        '
        Me.gbHelp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right) _
                    , System.Windows.Forms.AnchorStyles)
        Me.gbHelp.Controls.Add(Me.btnHelp)
        Me.gbHelp.Controls.Add(Me.tbHelpUrl)
        Me.gbHelp.Controls.Add(Me.lblHelpUrl)
        Me.gbHelp.Enabled = False
        Me.gbHelp.Location = New System.Drawing.Point(11, 323)
        Me.gbHelp.Margin = New System.Windows.Forms.Padding(6)
        Me.gbHelp.Name = "gbHelp"
        Me.gbHelp.Padding = New System.Windows.Forms.Padding(5)
        Me.gbHelp.Size = New System.Drawing.Size(489, 56)
        Me.gbHelp.TabIndex = 2
        Me.gbHelp.TabStop = False
        Me.gbHelp.Text = "ヘルプ 設定"
        Me.gbHelp.Visible = False
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(382, 18)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(75, 23)
        Me.btnHelp.TabIndex = 2
        Me.btnHelp.Text = "ヘルプを見る"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'tbHelpUrl
        '
        Me.tbHelpUrl.Location = New System.Drawing.Point(96, 20)
        Me.tbHelpUrl.Name = "tbHelpUrl"
        Me.tbHelpUrl.Size = New System.Drawing.Size(280, 19)
        Me.tbHelpUrl.TabIndex = 1
        '
        'lblHelpUrl
        '
        Me.lblHelpUrl.AutoSize = True
        Me.lblHelpUrl.Location = New System.Drawing.Point(11, 23)
        Me.lblHelpUrl.Margin = New System.Windows.Forms.Padding(6)
        Me.lblHelpUrl.Name = "lblHelpUrl"
        Me.lblHelpUrl.Size = New System.Drawing.Size(72, 12)
        Me.lblHelpUrl.TabIndex = 0
        Me.lblHelpUrl.Text = "ヘルプ先ＵＲＬ"
        '
        'tpBackground
        '
        Me.tpBackground.Controls.Add(Me.GroupBox1)
        Me.tpBackground.Location = New System.Drawing.Point(4, 22)
        Me.tpBackground.Name = "tpBackground"
        Me.tpBackground.Padding = New System.Windows.Forms.Padding(5)
        Me.tpBackground.Size = New System.Drawing.Size(511, 410)
        Me.tpBackground.TabIndex = 3
        Me.tpBackground.Text = "付箋紙設定（２）"
        Me.tpBackground.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.gbAction)
        Me.GroupBox1.Controls.Add(Me.gbHeadItem)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 11)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(5)
        Me.GroupBox1.Size = New System.Drawing.Size(489, 364)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "すべての付箋紙に対する設定"
        '
        'gbAction
        '
        Me.gbAction.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right) _
                    , System.Windows.Forms.AnchorStyles)
        Me.gbAction.Controls.Add(Me.cbFormSnap)
        Me.gbAction.Location = New System.Drawing.Point(11, 304)
        Me.gbAction.Margin = New System.Windows.Forms.Padding(6)
        Me.gbAction.Name = "gbAction"
        Me.gbAction.Padding = New System.Windows.Forms.Padding(5)
        Me.gbAction.Size = New System.Drawing.Size(467, 49)
        Me.gbAction.TabIndex = 1
        Me.gbAction.TabStop = False
        Me.gbAction.Text = "動作設定"
        '
        'cbFormSnap
        '
        Me.cbFormSnap.AutoSize = True
        Me.cbFormSnap.Location = New System.Drawing.Point(11, 23)
        Me.cbFormSnap.Margin = New System.Windows.Forms.Padding(6)
        Me.cbFormSnap.Name = "cbFormSnap"
        Me.cbFormSnap.Size = New System.Drawing.Size(226, 16)
        Me.cbFormSnap.TabIndex = 0
        Me.cbFormSnap.Text = "付箋紙のスナップ（吸着）機能を有効にする"
        Me.cbFormSnap.UseVisualStyleBackColor = True
        '
        'gbHeadItem
        '
        Me.gbHeadItem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right) _
                    , System.Windows.Forms.AnchorStyles)
        Me.gbHeadItem.Controls.Add(Me.cbFrameShow)
        Me.gbHeadItem.Controls.Add(Me.lblStatus)
        Me.gbHeadItem.Controls.Add(Me.cbImageShow)
        Me.gbHeadItem.Controls.Add(Me.btnBackground)
        Me.gbHeadItem.Controls.Add(Me.cbHeadShow)
        Me.gbHeadItem.Controls.Add(Me.tbFileName)
        Me.gbHeadItem.Controls.Add(Me.cbBackground)
        Me.gbHeadItem.Controls.Add(Me.lblBackgroundLayout)
        Me.gbHeadItem.Controls.Add(Me.lblFileName)
        Me.gbHeadItem.Controls.Add(Me.cbBackgroundLayout)
        Me.gbHeadItem.Controls.Add(Me.pbBackground)
        Me.gbHeadItem.Location = New System.Drawing.Point(11, 23)
        Me.gbHeadItem.Margin = New System.Windows.Forms.Padding(6)
        Me.gbHeadItem.Name = "gbHeadItem"
        Me.gbHeadItem.Padding = New System.Windows.Forms.Padding(5)
        Me.gbHeadItem.Size = New System.Drawing.Size(467, 269)
        Me.gbHeadItem.TabIndex = 0
        Me.gbHeadItem.TabStop = False
        Me.gbHeadItem.Text = "表示設定"
        '
        'cbFrameShow
        '
        Me.cbFrameShow.AutoSize = True
        Me.cbFrameShow.Location = New System.Drawing.Point(11, 79)
        Me.cbFrameShow.Margin = New System.Windows.Forms.Padding(6)
        Me.cbFrameShow.Name = "cbFrameShow"
        Me.cbFrameShow.Size = New System.Drawing.Size(134, 16)
        Me.cbFrameShow.TabIndex = 2
        Me.cbFrameShow.Text = "付箋紙の枠を表示する"
        Me.cbFrameShow.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(198, 174)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(230, 20)
        Me.lblStatus.TabIndex = 4
        '
        'cbImageShow
        '
        Me.cbImageShow.AutoSize = True
        Me.cbImageShow.Location = New System.Drawing.Point(11, 51)
        Me.cbImageShow.Margin = New System.Windows.Forms.Padding(6)
        Me.cbImageShow.Name = "cbImageShow"
        Me.cbImageShow.Size = New System.Drawing.Size(169, 16)
        Me.cbImageShow.TabIndex = 1
        Me.cbImageShow.Text = "ＰＤＣＡ文字を背景に表示する"
        Me.cbImageShow.UseVisualStyleBackColor = True
        '
        'btnBackground
        '
        Me.btnBackground.Location = New System.Drawing.Point(428, 149)
        Me.btnBackground.Name = "btnBackground"
        Me.btnBackground.Size = New System.Drawing.Size(21, 21)
        Me.btnBackground.TabIndex = 7
        Me.btnBackground.Text = "..."
        Me.btnBackground.UseVisualStyleBackColor = True
        '
        'cbHeadShow
        '
        Me.cbHeadShow.AutoSize = True
        Me.cbHeadShow.Location = New System.Drawing.Point(11, 23)
        Me.cbHeadShow.Margin = New System.Windows.Forms.Padding(6)
        Me.cbHeadShow.Name = "cbHeadShow"
        Me.cbHeadShow.Size = New System.Drawing.Size(133, 16)
        Me.cbHeadShow.TabIndex = 0
        Me.cbHeadShow.Text = "項目見出しを表示する"
        Me.cbHeadShow.UseVisualStyleBackColor = True
        '
        'tbFileName
        '
        Me.tbFileName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbFileName.Location = New System.Drawing.Point(198, 150)
        Me.tbFileName.Name = "tbFileName"
        Me.tbFileName.Size = New System.Drawing.Size(230, 19)
        Me.tbFileName.TabIndex = 6
        '
        'cbBackground
        '
        Me.cbBackground.AutoSize = True
        Me.cbBackground.Location = New System.Drawing.Point(11, 107)
        Me.cbBackground.Margin = New System.Windows.Forms.Padding(6)
        Me.cbBackground.Name = "cbBackground"
        Me.cbBackground.Size = New System.Drawing.Size(169, 16)
        Me.cbBackground.TabIndex = 3
        Me.cbBackground.Text = "付箋紙に背景画像を表示する"
        Me.cbBackground.UseVisualStyleBackColor = True
        '
        'lblBackgroundLayout
        '
        Me.lblBackgroundLayout.AutoSize = True
        Me.lblBackgroundLayout.Location = New System.Drawing.Point(200, 215)
        Me.lblBackgroundLayout.Name = "lblBackgroundLayout"
        Me.lblBackgroundLayout.Size = New System.Drawing.Size(53, 12)
        Me.lblBackgroundLayout.TabIndex = 8
        Me.lblBackgroundLayout.Text = "表示位置"
        '
        'lblFileName
        '
        Me.lblFileName.Location = New System.Drawing.Point(196, 132)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(56, 15)
        Me.lblFileName.TabIndex = 5
        Me.lblFileName.Text = "ファイル名"
        '
        'cbBackgroundLayout
        '
        Me.cbBackgroundLayout.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBackgroundLayout.FormattingEnabled = True
        Me.cbBackgroundLayout.Items.AddRange(New Object() {"並べて表示", "付箋に合わせて表示"})
        Me.cbBackgroundLayout.Location = New System.Drawing.Point(198, 231)
        Me.cbBackgroundLayout.Name = "cbBackgroundLayout"
        Me.cbBackgroundLayout.Size = New System.Drawing.Size(130, 20)
        Me.cbBackgroundLayout.TabIndex = 9
        '
        'pbBackground
        '
        Me.pbBackground.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pbBackground.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbBackground.Location = New System.Drawing.Point(30, 132)
        Me.pbBackground.Name = "pbBackground"
        Me.pbBackground.Size = New System.Drawing.Size(160, 120)
        Me.pbBackground.TabIndex = 0
        Me.pbBackground.TabStop = False
        '
        'tpDefault
        '
        Me.tpDefault.Controls.Add(Me.gbNewCreate)
        Me.tpDefault.Location = New System.Drawing.Point(4, 22)
        Me.tpDefault.Name = "tpDefault"
        Me.tpDefault.Padding = New System.Windows.Forms.Padding(5)
        Me.tpDefault.Size = New System.Drawing.Size(511, 410)
        Me.tpDefault.TabIndex = 2
        Me.tpDefault.Text = "付箋紙設定（３）"
        Me.tpDefault.UseVisualStyleBackColor = True
        '
        'gbNewCreate
        '
        Me.gbNewCreate.Controls.Add(Me.gbAll)
        Me.gbNewCreate.Controls.Add(Me.gbHead)
        Me.gbNewCreate.Controls.Add(Me.gbThema)
        Me.gbNewCreate.Controls.Add(Me.gbOpacity)
        Me.gbNewCreate.Controls.Add(Me.gbSize)
        Me.gbNewCreate.Controls.Add(Me.gbBackColor)
        Me.gbNewCreate.Controls.Add(Me.gbPdca)
        Me.gbNewCreate.Location = New System.Drawing.Point(11, 11)
        Me.gbNewCreate.Margin = New System.Windows.Forms.Padding(6)
        Me.gbNewCreate.Name = "gbNewCreate"
        Me.gbNewCreate.Padding = New System.Windows.Forms.Padding(5)
        Me.gbNewCreate.Size = New System.Drawing.Size(494, 364)
        Me.gbNewCreate.TabIndex = 0
        Me.gbNewCreate.TabStop = False
        Me.gbNewCreate.Text = "これから作成する付箋紙に対する設定"
        '
        'gbAll
        '
        Me.gbAll.Controls.Add(Me.btnAllFontColor)
        Me.gbAll.Controls.Add(Me.btnAllFontAttr)
        Me.gbAll.Location = New System.Drawing.Point(202, 175)
        Me.gbAll.Margin = New System.Windows.Forms.Padding(6)
        Me.gbAll.Name = "gbAll"
        Me.gbAll.Padding = New System.Windows.Forms.Padding(5)
        Me.gbAll.Size = New System.Drawing.Size(281, 56)
        Me.gbAll.TabIndex = 3
        Me.gbAll.TabStop = False
        Me.gbAll.Text = "一括変更"
        '
        'btnAllFontColor
        '
        Me.btnAllFontColor.Location = New System.Drawing.Point(11, 18)
        Me.btnAllFontColor.Name = "btnAllFontColor"
        Me.btnAllFontColor.Size = New System.Drawing.Size(120, 23)
        Me.btnAllFontColor.TabIndex = 0
        Me.btnAllFontColor.Text = "フォント色一括変更"
        Me.btnAllFontColor.UseVisualStyleBackColor = True
        '
        'btnAllFontAttr
        '
        Me.btnAllFontAttr.Location = New System.Drawing.Point(151, 18)
        Me.btnAllFontAttr.Name = "btnAllFontAttr"
        Me.btnAllFontAttr.Size = New System.Drawing.Size(120, 23)
        Me.btnAllFontAttr.TabIndex = 1
        Me.btnAllFontAttr.Text = "フォント属性一括変更"
        Me.btnAllFontAttr.UseVisualStyleBackColor = True
        '
        'gbHead
        '
        Me.gbHead.Controls.Add(Me.btnHeadFontColor)
        Me.gbHead.Controls.Add(Me.lblHeadFontColor)
        Me.gbHead.Controls.Add(Me.lblHHeadFontColor)
        Me.gbHead.Location = New System.Drawing.Point(11, 175)
        Me.gbHead.Margin = New System.Windows.Forms.Padding(6)
        Me.gbHead.Name = "gbHead"
        Me.gbHead.Padding = New System.Windows.Forms.Padding(5)
        Me.gbHead.Size = New System.Drawing.Size(179, 56)
        Me.gbHead.TabIndex = 2
        Me.gbHead.TabStop = False
        Me.gbHead.Text = "項目見出し"
        '
        'btnHeadFontColor
        '
        Me.btnHeadFontColor.Location = New System.Drawing.Point(110, 17)
        Me.btnHeadFontColor.Name = "btnHeadFontColor"
        Me.btnHeadFontColor.Size = New System.Drawing.Size(43, 23)
        Me.btnHeadFontColor.TabIndex = 2
        Me.btnHeadFontColor.Tag = "2"
        Me.btnHeadFontColor.Text = "変更"
        Me.btnHeadFontColor.UseVisualStyleBackColor = True
        '
        'lblHeadFontColor
        '
        Me.lblHeadFontColor.BackColor = System.Drawing.Color.White
        Me.lblHeadFontColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHeadFontColor.Location = New System.Drawing.Point(73, 21)
        Me.lblHeadFontColor.Name = "lblHeadFontColor"
        Me.lblHeadFontColor.Size = New System.Drawing.Size(30, 17)
        Me.lblHeadFontColor.TabIndex = 1
        '
        'lblHHeadFontColor
        '
        Me.lblHHeadFontColor.AutoSize = True
        Me.lblHHeadFontColor.Location = New System.Drawing.Point(6, 26)
        Me.lblHHeadFontColor.Name = "lblHHeadFontColor"
        Me.lblHHeadFontColor.Size = New System.Drawing.Size(50, 12)
        Me.lblHHeadFontColor.TabIndex = 0
        Me.lblHHeadFontColor.Text = "フォント色"
        '
        'gbThema
        '
        Me.gbThema.Controls.Add(Me.btnThemaFontAttr)
        Me.gbThema.Controls.Add(Me.btnThemaFontColor)
        Me.gbThema.Controls.Add(Me.lblThemaFontStyle)
        Me.gbThema.Controls.Add(Me.lblThemaFontSize)
        Me.gbThema.Controls.Add(Me.lblThemaFontName)
        Me.gbThema.Controls.Add(Me.lblThemaFontColor)
        Me.gbThema.Controls.Add(Me.lblTHeadFontSytle)
        Me.gbThema.Controls.Add(Me.lblTHeadFontSize)
        Me.gbThema.Controls.Add(Me.lblTHeadFontName)
        Me.gbThema.Controls.Add(Me.lblTHeadFontColor)
        Me.gbThema.Location = New System.Drawing.Point(11, 23)
        Me.gbThema.Margin = New System.Windows.Forms.Padding(6)
        Me.gbThema.Name = "gbThema"
        Me.gbThema.Padding = New System.Windows.Forms.Padding(5)
        Me.gbThema.Size = New System.Drawing.Size(472, 64)
        Me.gbThema.TabIndex = 0
        Me.gbThema.TabStop = False
        Me.gbThema.Text = "タイトル"
        '
        'btnThemaFontAttr
        '
        Me.btnThemaFontAttr.Location = New System.Drawing.Point(354, 13)
        Me.btnThemaFontAttr.Name = "btnThemaFontAttr"
        Me.btnThemaFontAttr.Size = New System.Drawing.Size(95, 23)
        Me.btnThemaFontAttr.TabIndex = 9
        Me.btnThemaFontAttr.Tag = "0"
        Me.btnThemaFontAttr.Text = "フォント属性変更"
        Me.btnThemaFontAttr.UseVisualStyleBackColor = True
        '
        'btnThemaFontColor
        '
        Me.btnThemaFontColor.Location = New System.Drawing.Point(110, 9)
        Me.btnThemaFontColor.Name = "btnThemaFontColor"
        Me.btnThemaFontColor.Size = New System.Drawing.Size(43, 23)
        Me.btnThemaFontColor.TabIndex = 2
        Me.btnThemaFontColor.Tag = "0"
        Me.btnThemaFontColor.Text = "変更"
        Me.btnThemaFontColor.UseVisualStyleBackColor = True
        '
        'lblThemaFontStyle
        '
        Me.lblThemaFontStyle.BackColor = System.Drawing.Color.White
        Me.lblThemaFontStyle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblThemaFontStyle.Location = New System.Drawing.Point(242, 36)
        Me.lblThemaFontStyle.Name = "lblThemaFontStyle"
        Me.lblThemaFontStyle.Size = New System.Drawing.Size(100, 17)
        Me.lblThemaFontStyle.TabIndex = 8
        '
        'lblThemaFontSize
        '
        Me.lblThemaFontSize.BackColor = System.Drawing.Color.White
        Me.lblThemaFontSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblThemaFontSize.Location = New System.Drawing.Point(73, 37)
        Me.lblThemaFontSize.Name = "lblThemaFontSize"
        Me.lblThemaFontSize.Size = New System.Drawing.Size(80, 17)
        Me.lblThemaFontSize.TabIndex = 4
        '
        'lblThemaFontName
        '
        Me.lblThemaFontName.BackColor = System.Drawing.Color.White
        Me.lblThemaFontName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblThemaFontName.Location = New System.Drawing.Point(242, 15)
        Me.lblThemaFontName.Name = "lblThemaFontName"
        Me.lblThemaFontName.Size = New System.Drawing.Size(100, 17)
        Me.lblThemaFontName.TabIndex = 6
        '
        'lblThemaFontColor
        '
        Me.lblThemaFontColor.BackColor = System.Drawing.Color.White
        Me.lblThemaFontColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblThemaFontColor.Location = New System.Drawing.Point(73, 13)
        Me.lblThemaFontColor.Name = "lblThemaFontColor"
        Me.lblThemaFontColor.Size = New System.Drawing.Size(30, 17)
        Me.lblThemaFontColor.TabIndex = 1
        '
        'lblTHeadFontSytle
        '
        Me.lblTHeadFontSytle.AutoSize = True
        Me.lblTHeadFontSytle.Location = New System.Drawing.Point(170, 42)
        Me.lblTHeadFontSytle.Name = "lblTHeadFontSytle"
        Me.lblTHeadFontSytle.Size = New System.Drawing.Size(74, 12)
        Me.lblTHeadFontSytle.TabIndex = 7
        Me.lblTHeadFontSytle.Text = "フォントスタイル"
        '
        'lblTHeadFontSize
        '
        Me.lblTHeadFontSize.AutoSize = True
        Me.lblTHeadFontSize.Location = New System.Drawing.Point(6, 42)
        Me.lblTHeadFontSize.Name = "lblTHeadFontSize"
        Me.lblTHeadFontSize.Size = New System.Drawing.Size(67, 12)
        Me.lblTHeadFontSize.TabIndex = 3
        Me.lblTHeadFontSize.Text = "フォントサイズ"
        '
        'lblTHeadFontName
        '
        Me.lblTHeadFontName.AutoSize = True
        Me.lblTHeadFontName.Location = New System.Drawing.Point(170, 19)
        Me.lblTHeadFontName.Name = "lblTHeadFontName"
        Me.lblTHeadFontName.Size = New System.Drawing.Size(50, 12)
        Me.lblTHeadFontName.TabIndex = 5
        Me.lblTHeadFontName.Text = "フォント名"
        '
        'lblTHeadFontColor
        '
        Me.lblTHeadFontColor.AutoSize = True
        Me.lblTHeadFontColor.Location = New System.Drawing.Point(6, 19)
        Me.lblTHeadFontColor.Name = "lblTHeadFontColor"
        Me.lblTHeadFontColor.Size = New System.Drawing.Size(50, 12)
        Me.lblTHeadFontColor.TabIndex = 0
        Me.lblTHeadFontColor.Text = "フォント色"
        '
        'gbOpacity
        '
        Me.gbOpacity.Controls.Add(Me.cbOpacity)
        Me.gbOpacity.Location = New System.Drawing.Point(353, 243)
        Me.gbOpacity.Margin = New System.Windows.Forms.Padding(6)
        Me.gbOpacity.Name = "gbOpacity"
        Me.gbOpacity.Padding = New System.Windows.Forms.Padding(5)
        Me.gbOpacity.Size = New System.Drawing.Size(130, 56)
        Me.gbOpacity.TabIndex = 6
        Me.gbOpacity.TabStop = False
        Me.gbOpacity.Text = "透明度"
        '
        'cbOpacity
        '
        Me.cbOpacity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOpacity.FormattingEnabled = True
        Me.cbOpacity.Items.AddRange(New Object() {"90%", "80%", "70%", "60%", "50%", "40%", "30%", "20%", "10%", "0%"})
        Me.cbOpacity.Location = New System.Drawing.Point(16, 18)
        Me.cbOpacity.Name = "cbOpacity"
        Me.cbOpacity.Size = New System.Drawing.Size(92, 20)
        Me.cbOpacity.TabIndex = 0
        '
        'gbSize
        '
        Me.gbSize.Controls.Add(Me.nudHeight)
        Me.gbSize.Controls.Add(Me.nudWidth)
        Me.gbSize.Controls.Add(Me.lblHeight)
        Me.gbSize.Controls.Add(Me.lblWidth)
        Me.gbSize.Location = New System.Drawing.Point(11, 243)
        Me.gbSize.Margin = New System.Windows.Forms.Padding(6)
        Me.gbSize.Name = "gbSize"
        Me.gbSize.Padding = New System.Windows.Forms.Padding(5)
        Me.gbSize.Size = New System.Drawing.Size(207, 56)
        Me.gbSize.TabIndex = 4
        Me.gbSize.TabStop = False
        Me.gbSize.Text = "サイズ"
        '
        'nudHeight
        '
        Me.nudHeight.Location = New System.Drawing.Point(126, 18)
        Me.nudHeight.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudHeight.Minimum = New Decimal(New Integer() {116, 0, 0, 0})
        Me.nudHeight.Name = "nudHeight"
        Me.nudHeight.Size = New System.Drawing.Size(60, 19)
        Me.nudHeight.TabIndex = 3
        Me.nudHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudHeight.Value = New Decimal(New Integer() {310, 0, 0, 0})
        '
        'nudWidth
        '
        Me.nudWidth.Location = New System.Drawing.Point(28, 18)
        Me.nudWidth.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudWidth.Minimum = New Decimal(New Integer() {270, 0, 0, 0})
        Me.nudWidth.Name = "nudWidth"
        Me.nudWidth.Size = New System.Drawing.Size(60, 19)
        Me.nudWidth.TabIndex = 1
        Me.nudWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudWidth.Value = New Decimal(New Integer() {330, 0, 0, 0})
        '
        'lblHeight
        '
        Me.lblHeight.AutoSize = True
        Me.lblHeight.Location = New System.Drawing.Point(101, 24)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.Size = New System.Drawing.Size(25, 12)
        Me.lblHeight.TabIndex = 2
        Me.lblHeight.Text = "高さ"
        '
        'lblWidth
        '
        Me.lblWidth.AutoSize = True
        Me.lblWidth.Location = New System.Drawing.Point(11, 24)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(17, 12)
        Me.lblWidth.TabIndex = 0
        Me.lblWidth.Text = "幅"
        '
        'gbBackColor
        '
        Me.gbBackColor.BackColor = System.Drawing.Color.Transparent
        Me.gbBackColor.Controls.Add(Me.lblBackColor)
        Me.gbBackColor.Controls.Add(Me.btnBackColor)
        Me.gbBackColor.Location = New System.Drawing.Point(230, 243)
        Me.gbBackColor.Margin = New System.Windows.Forms.Padding(6)
        Me.gbBackColor.Name = "gbBackColor"
        Me.gbBackColor.Padding = New System.Windows.Forms.Padding(5)
        Me.gbBackColor.Size = New System.Drawing.Size(111, 56)
        Me.gbBackColor.TabIndex = 5
        Me.gbBackColor.TabStop = False
        Me.gbBackColor.Text = "背景色"
        '
        'lblBackColor
        '
        Me.lblBackColor.BackColor = System.Drawing.Color.White
        Me.lblBackColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBackColor.Location = New System.Drawing.Point(14, 18)
        Me.lblBackColor.Name = "lblBackColor"
        Me.lblBackColor.Size = New System.Drawing.Size(30, 20)
        Me.lblBackColor.TabIndex = 0
        '
        'btnBackColor
        '
        Me.btnBackColor.Location = New System.Drawing.Point(51, 16)
        Me.btnBackColor.Name = "btnBackColor"
        Me.btnBackColor.Size = New System.Drawing.Size(43, 23)
        Me.btnBackColor.TabIndex = 1
        Me.btnBackColor.Text = "変更"
        Me.btnBackColor.UseVisualStyleBackColor = True
        '
        'gbPdca
        '
        Me.gbPdca.Controls.Add(Me.btnPdcaFontAttr)
        Me.gbPdca.Controls.Add(Me.btnPdcaFontColor)
        Me.gbPdca.Controls.Add(Me.lblPdcaFontColor)
        Me.gbPdca.Controls.Add(Me.lblPdcaFontStyle)
        Me.gbPdca.Controls.Add(Me.lblPdcaFontSize)
        Me.gbPdca.Controls.Add(Me.lblPdcaFontName)
        Me.gbPdca.Controls.Add(Me.lblPdcaHeadFontSize)
        Me.gbPdca.Controls.Add(Me.lblPdcaHeadFontStyle)
        Me.gbPdca.Controls.Add(Me.lblPdcaHeadFontColor)
        Me.gbPdca.Controls.Add(Me.lblPdcaHeadFontName)
        Me.gbPdca.Location = New System.Drawing.Point(11, 99)
        Me.gbPdca.Margin = New System.Windows.Forms.Padding(6)
        Me.gbPdca.Name = "gbPdca"
        Me.gbPdca.Padding = New System.Windows.Forms.Padding(5)
        Me.gbPdca.Size = New System.Drawing.Size(472, 64)
        Me.gbPdca.TabIndex = 1
        Me.gbPdca.TabStop = False
        Me.gbPdca.Text = "ＰＤＣＡ本文"
        '
        'btnPdcaFontAttr
        '
        Me.btnPdcaFontAttr.Location = New System.Drawing.Point(354, 13)
        Me.btnPdcaFontAttr.Name = "btnPdcaFontAttr"
        Me.btnPdcaFontAttr.Size = New System.Drawing.Size(95, 23)
        Me.btnPdcaFontAttr.TabIndex = 9
        Me.btnPdcaFontAttr.Tag = "1"
        Me.btnPdcaFontAttr.Text = "フォント属性変更"
        Me.btnPdcaFontAttr.UseVisualStyleBackColor = True
        '
        'btnPdcaFontColor
        '
        Me.btnPdcaFontColor.Location = New System.Drawing.Point(110, 9)
        Me.btnPdcaFontColor.Name = "btnPdcaFontColor"
        Me.btnPdcaFontColor.Size = New System.Drawing.Size(43, 23)
        Me.btnPdcaFontColor.TabIndex = 2
        Me.btnPdcaFontColor.Tag = "1"
        Me.btnPdcaFontColor.Text = "変更"
        Me.btnPdcaFontColor.UseVisualStyleBackColor = True
        '
        'lblPdcaFontColor
        '
        Me.lblPdcaFontColor.BackColor = System.Drawing.Color.White
        Me.lblPdcaFontColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPdcaFontColor.Location = New System.Drawing.Point(73, 13)
        Me.lblPdcaFontColor.Name = "lblPdcaFontColor"
        Me.lblPdcaFontColor.Size = New System.Drawing.Size(30, 17)
        Me.lblPdcaFontColor.TabIndex = 1
        '
        'lblPdcaFontStyle
        '
        Me.lblPdcaFontStyle.BackColor = System.Drawing.Color.White
        Me.lblPdcaFontStyle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPdcaFontStyle.Location = New System.Drawing.Point(242, 35)
        Me.lblPdcaFontStyle.Name = "lblPdcaFontStyle"
        Me.lblPdcaFontStyle.Size = New System.Drawing.Size(100, 17)
        Me.lblPdcaFontStyle.TabIndex = 8
        '
        'lblPdcaFontSize
        '
        Me.lblPdcaFontSize.BackColor = System.Drawing.Color.White
        Me.lblPdcaFontSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPdcaFontSize.Location = New System.Drawing.Point(73, 38)
        Me.lblPdcaFontSize.Name = "lblPdcaFontSize"
        Me.lblPdcaFontSize.Size = New System.Drawing.Size(80, 17)
        Me.lblPdcaFontSize.TabIndex = 4
        '
        'lblPdcaFontName
        '
        Me.lblPdcaFontName.BackColor = System.Drawing.Color.White
        Me.lblPdcaFontName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPdcaFontName.Location = New System.Drawing.Point(242, 14)
        Me.lblPdcaFontName.Name = "lblPdcaFontName"
        Me.lblPdcaFontName.Size = New System.Drawing.Size(100, 17)
        Me.lblPdcaFontName.TabIndex = 6
        '
        'lblPdcaHeadFontSize
        '
        Me.lblPdcaHeadFontSize.AutoSize = True
        Me.lblPdcaHeadFontSize.Location = New System.Drawing.Point(6, 44)
        Me.lblPdcaHeadFontSize.Name = "lblPdcaHeadFontSize"
        Me.lblPdcaHeadFontSize.Size = New System.Drawing.Size(67, 12)
        Me.lblPdcaHeadFontSize.TabIndex = 3
        Me.lblPdcaHeadFontSize.Text = "フォントサイズ"
        '
        'lblPdcaHeadFontStyle
        '
        Me.lblPdcaHeadFontStyle.AutoSize = True
        Me.lblPdcaHeadFontStyle.Location = New System.Drawing.Point(170, 40)
        Me.lblPdcaHeadFontStyle.Name = "lblPdcaHeadFontStyle"
        Me.lblPdcaHeadFontStyle.Size = New System.Drawing.Size(74, 12)
        Me.lblPdcaHeadFontStyle.TabIndex = 7
        Me.lblPdcaHeadFontStyle.Text = "フォントスタイル"
        '
        'lblPdcaHeadFontColor
        '
        Me.lblPdcaHeadFontColor.AutoSize = True
        Me.lblPdcaHeadFontColor.Location = New System.Drawing.Point(6, 20)
        Me.lblPdcaHeadFontColor.Name = "lblPdcaHeadFontColor"
        Me.lblPdcaHeadFontColor.Size = New System.Drawing.Size(50, 12)
        Me.lblPdcaHeadFontColor.TabIndex = 0
        Me.lblPdcaHeadFontColor.Text = "フォント色"
        '
        'lblPdcaHeadFontName
        '
        Me.lblPdcaHeadFontName.AutoSize = True
        Me.lblPdcaHeadFontName.Location = New System.Drawing.Point(170, 20)
        Me.lblPdcaHeadFontName.Name = "lblPdcaHeadFontName"
        Me.lblPdcaHeadFontName.Size = New System.Drawing.Size(50, 12)
        Me.lblPdcaHeadFontName.TabIndex = 5
        Me.lblPdcaHeadFontName.Text = "フォント名"
        '
        'tpInternet
        '
        Me.tpInternet.Controls.Add(Me.gbMail)
        Me.tpInternet.Controls.Add(Me.gbWeb)
        Me.tpInternet.Location = New System.Drawing.Point(4, 22)
        Me.tpInternet.Name = "tpInternet"
        Me.tpInternet.Padding = New System.Windows.Forms.Padding(3)
        Me.tpInternet.Size = New System.Drawing.Size(511, 410)
        Me.tpInternet.TabIndex = 0
        Me.tpInternet.Text = "インターネット"
        Me.tpInternet.UseVisualStyleBackColor = True
        '
        'gbMail
        '
        Me.gbMail.Controls.Add(Me.cbSmtpUseSSL)
        Me.gbMail.Controls.Add(Me.Label9)
        Me.gbMail.Controls.Add(Me.tbTitleFormatNotice)
        Me.gbMail.Controls.Add(Me.cbTitleFormatCheck)
        Me.gbMail.Controls.Add(Me.lblTitleFormat)
        Me.gbMail.Controls.Add(Me.tbTitleFormatText)
        Me.gbMail.Controls.Add(Me.btnSendTest)
        Me.gbMail.Controls.Add(Me.cbSmtpPort)
        Me.gbMail.Controls.Add(Me.lblMailAddressTo)
        Me.gbMail.Controls.Add(Me.tbMailAddressTo)
        Me.gbMail.Controls.Add(Me.tbMailAddressFrom)
        Me.gbMail.Controls.Add(Me.tbMailPasswd)
        Me.gbMail.Controls.Add(Me.tbMailAccount)
        Me.gbMail.Controls.Add(Me.tbSmtpServer)
        Me.gbMail.Controls.Add(Me.lblMailAddressFrom)
        Me.gbMail.Controls.Add(Me.lblMailPasswd)
        Me.gbMail.Controls.Add(Me.lblMailAccount)
        Me.gbMail.Controls.Add(Me.lblSmtpPort)
        Me.gbMail.Controls.Add(Me.lblSmtpServer)
        Me.gbMail.Location = New System.Drawing.Point(11, 132)
        Me.gbMail.Name = "gbMail"
        Me.gbMail.Size = New System.Drawing.Size(489, 268)
        Me.gbMail.TabIndex = 1
        Me.gbMail.TabStop = False
        Me.gbMail.Text = "メール 送信設定"
        '
        'cbSmtpUseSSL
        '
        Me.cbSmtpUseSSL.AutoSize = True
        Me.cbSmtpUseSSL.Location = New System.Drawing.Point(374, 45)
        Me.cbSmtpUseSSL.Margin = New System.Windows.Forms.Padding(6)
        Me.cbSmtpUseSSL.Name = "cbSmtpUseSSL"
        Me.cbSmtpUseSSL.Size = New System.Drawing.Size(96, 16)
        Me.cbSmtpUseSSL.TabIndex = 4
        Me.cbSmtpUseSSL.Text = "SSLを使用する"
        Me.cbSmtpUseSSL.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(32, 240)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(85, 12)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "お知らせメール用"
        '
        'tbTitleFormatNotice
        '
        Me.tbTitleFormatNotice.Location = New System.Drawing.Point(118, 237)
        Me.tbTitleFormatNotice.Name = "tbTitleFormatNotice"
        Me.tbTitleFormatNotice.Size = New System.Drawing.Size(351, 19)
        Me.tbTitleFormatNotice.TabIndex = 18
        Me.tbTitleFormatNotice.Text = "【ＰＤＣＡデスクトップ付箋 お知らせ】"
        '
        'cbTitleFormatCheck
        '
        Me.cbTitleFormatCheck.AutoSize = True
        Me.cbTitleFormatCheck.Location = New System.Drawing.Point(15, 189)
        Me.cbTitleFormatCheck.Name = "cbTitleFormatCheck"
        Me.cbTitleFormatCheck.Size = New System.Drawing.Size(168, 16)
        Me.cbTitleFormatCheck.TabIndex = 14
        Me.cbTitleFormatCheck.Text = "メールの件名に定型文をつける"
        Me.cbTitleFormatCheck.UseVisualStyleBackColor = True
        '
        'lblTitleFormat
        '
        Me.lblTitleFormat.AutoSize = True
        Me.lblTitleFormat.Location = New System.Drawing.Point(33, 213)
        Me.lblTitleFormat.Name = "lblTitleFormat"
        Me.lblTitleFormat.Size = New System.Drawing.Size(65, 12)
        Me.lblTitleFormat.TabIndex = 15
        Me.lblTitleFormat.Text = "付箋送信用"
        '
        'tbTitleFormatText
        '
        Me.tbTitleFormatText.Location = New System.Drawing.Point(119, 209)
        Me.tbTitleFormatText.Name = "tbTitleFormatText"
        Me.tbTitleFormatText.Size = New System.Drawing.Size(351, 19)
        Me.tbTitleFormatText.TabIndex = 16
        Me.tbTitleFormatText.Text = "【ＰＤＣＡデスクトップ付箋】"
        '
        'btnSendTest
        '
        Me.btnSendTest.Location = New System.Drawing.Point(395, 153)
        Me.btnSendTest.Name = "btnSendTest"
        Me.btnSendTest.Size = New System.Drawing.Size(75, 23)
        Me.btnSendTest.TabIndex = 13
        Me.btnSendTest.Text = "送信テスト"
        Me.btnSendTest.UseVisualStyleBackColor = True
        '
        'cbSmtpPort
        '
        Me.cbSmtpPort.FormattingEnabled = True
        Me.cbSmtpPort.Items.AddRange(New Object() {"25", "465", "587"})
        Me.cbSmtpPort.Location = New System.Drawing.Point(119, 42)
        Me.cbSmtpPort.MaxLength = 4
        Me.cbSmtpPort.Name = "cbSmtpPort"
        Me.cbSmtpPort.Size = New System.Drawing.Size(80, 20)
        Me.cbSmtpPort.TabIndex = 3
        '
        'lblMailAddressTo
        '
        Me.lblMailAddressTo.AutoSize = True
        Me.lblMailAddressTo.Location = New System.Drawing.Point(10, 158)
        Me.lblMailAddressTo.Name = "lblMailAddressTo"
        Me.lblMailAddressTo.Size = New System.Drawing.Size(105, 12)
        Me.lblMailAddressTo.TabIndex = 11
        Me.lblMailAddressTo.Text = "送信先メールアドレス"
        '
        'tbMailAddressTo
        '
        Me.tbMailAddressTo.Location = New System.Drawing.Point(119, 155)
        Me.tbMailAddressTo.Name = "tbMailAddressTo"
        Me.tbMailAddressTo.Size = New System.Drawing.Size(217, 19)
        Me.tbMailAddressTo.TabIndex = 12
        '
        'tbMailAddressFrom
        '
        Me.tbMailAddressFrom.Location = New System.Drawing.Point(119, 127)
        Me.tbMailAddressFrom.Name = "tbMailAddressFrom"
        Me.tbMailAddressFrom.Size = New System.Drawing.Size(217, 19)
        Me.tbMailAddressFrom.TabIndex = 10
        '
        'tbMailPasswd
        '
        Me.tbMailPasswd.Location = New System.Drawing.Point(119, 99)
        Me.tbMailPasswd.Name = "tbMailPasswd"
        Me.tbMailPasswd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.tbMailPasswd.Size = New System.Drawing.Size(217, 19)
        Me.tbMailPasswd.TabIndex = 8
        '
        'tbMailAccount
        '
        Me.tbMailAccount.Location = New System.Drawing.Point(119, 71)
        Me.tbMailAccount.Name = "tbMailAccount"
        Me.tbMailAccount.Size = New System.Drawing.Size(217, 19)
        Me.tbMailAccount.TabIndex = 6
        '
        'tbSmtpServer
        '
        Me.tbSmtpServer.Location = New System.Drawing.Point(119, 15)
        Me.tbSmtpServer.Name = "tbSmtpServer"
        Me.tbSmtpServer.Size = New System.Drawing.Size(217, 19)
        Me.tbSmtpServer.TabIndex = 1
        '
        'lblMailAddressFrom
        '
        Me.lblMailAddressFrom.AutoSize = True
        Me.lblMailAddressFrom.Location = New System.Drawing.Point(10, 129)
        Me.lblMailAddressFrom.Name = "lblMailAddressFrom"
        Me.lblMailAddressFrom.Size = New System.Drawing.Size(105, 12)
        Me.lblMailAddressFrom.TabIndex = 9
        Me.lblMailAddressFrom.Text = "送信元メールアドレス"
        '
        'lblMailPasswd
        '
        Me.lblMailPasswd.AutoSize = True
        Me.lblMailPasswd.Location = New System.Drawing.Point(10, 103)
        Me.lblMailPasswd.Name = "lblMailPasswd"
        Me.lblMailPasswd.Size = New System.Drawing.Size(52, 12)
        Me.lblMailPasswd.TabIndex = 7
        Me.lblMailPasswd.Text = "パスワード"
        '
        'lblMailAccount
        '
        Me.lblMailAccount.AutoSize = True
        Me.lblMailAccount.Location = New System.Drawing.Point(10, 75)
        Me.lblMailAccount.Name = "lblMailAccount"
        Me.lblMailAccount.Size = New System.Drawing.Size(49, 12)
        Me.lblMailAccount.TabIndex = 5
        Me.lblMailAccount.Text = "アカウント"
        '
        'lblSmtpPort
        '
        Me.lblSmtpPort.AutoSize = True
        Me.lblSmtpPort.Location = New System.Drawing.Point(10, 46)
        Me.lblSmtpPort.Name = "lblSmtpPort"
        Me.lblSmtpPort.Size = New System.Drawing.Size(93, 12)
        Me.lblSmtpPort.TabIndex = 2
        Me.lblSmtpPort.Text = "ＳＭＴＰポート番号"
        '
        'lblSmtpServer
        '
        Me.lblSmtpServer.AutoSize = True
        Me.lblSmtpServer.Location = New System.Drawing.Point(10, 20)
        Me.lblSmtpServer.Name = "lblSmtpServer"
        Me.lblSmtpServer.Size = New System.Drawing.Size(71, 12)
        Me.lblSmtpServer.TabIndex = 0
        Me.lblSmtpServer.Text = "ＳＭＴＰサーバ"
        '
        'gbWeb
        '
        Me.gbWeb.Controls.Add(Me.btnPostTest)
        Me.gbWeb.Controls.Add(Me.llblPdcaWeb)
        Me.gbWeb.Controls.Add(Me.tbLoginPasswd)
        Me.gbWeb.Controls.Add(Me.lblLoginPasswd)
        Me.gbWeb.Controls.Add(Me.tbLoginId)
        Me.gbWeb.Controls.Add(Me.lblLoginId)
        Me.gbWeb.Controls.Add(Me.tbPostUrl)
        Me.gbWeb.Controls.Add(Me.lblWebUrl)
        Me.gbWeb.Location = New System.Drawing.Point(11, 11)
        Me.gbWeb.Name = "gbWeb"
        Me.gbWeb.Size = New System.Drawing.Size(489, 115)
        Me.gbWeb.TabIndex = 0
        Me.gbWeb.TabStop = False
        Me.gbWeb.Text = "ＰＤＣＡマップへの送信設定"
        '
        'btnPostTest
        '
        Me.btnPostTest.Location = New System.Drawing.Point(395, 70)
        Me.btnPostTest.Name = "btnPostTest"
        Me.btnPostTest.Size = New System.Drawing.Size(75, 23)
        Me.btnPostTest.TabIndex = 6
        Me.btnPostTest.Text = "接続テスト"
        Me.btnPostTest.UseVisualStyleBackColor = True
        '
        'llblPdcaWeb
        '
        Me.llblPdcaWeb.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.llblPdcaWeb.Location = New System.Drawing.Point(117, 95)
        Me.llblPdcaWeb.Name = "llblPdcaWeb"
        Me.llblPdcaWeb.Size = New System.Drawing.Size(168, 18)
        Me.llblPdcaWeb.TabIndex = 7
        Me.llblPdcaWeb.TabStop = True
        Me.llblPdcaWeb.Text = "ＰＤＣＡマップのＷＥＢサイトはこちら"
        '
        'tbLoginPasswd
        '
        Me.tbLoginPasswd.Location = New System.Drawing.Point(119, 70)
        Me.tbLoginPasswd.Name = "tbLoginPasswd"
        Me.tbLoginPasswd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.tbLoginPasswd.Size = New System.Drawing.Size(217, 19)
        Me.tbLoginPasswd.TabIndex = 5
        '
        'lblLoginPasswd
        '
        Me.lblLoginPasswd.AutoSize = True
        Me.lblLoginPasswd.Location = New System.Drawing.Point(10, 74)
        Me.lblLoginPasswd.Name = "lblLoginPasswd"
        Me.lblLoginPasswd.Size = New System.Drawing.Size(82, 12)
        Me.lblLoginPasswd.TabIndex = 4
        Me.lblLoginPasswd.Text = "ユーザパスワード"
        '
        'tbLoginId
        '
        Me.tbLoginId.Location = New System.Drawing.Point(119, 43)
        Me.tbLoginId.Name = "tbLoginId"
        Me.tbLoginId.Size = New System.Drawing.Size(217, 19)
        Me.tbLoginId.TabIndex = 3
        '
        'lblLoginId
        '
        Me.lblLoginId.AutoSize = True
        Me.lblLoginId.Location = New System.Drawing.Point(10, 47)
        Me.lblLoginId.Name = "lblLoginId"
        Me.lblLoginId.Size = New System.Drawing.Size(83, 12)
        Me.lblLoginId.TabIndex = 2
        Me.lblLoginId.Text = "ログインユーザＩＤ"
        '
        'tbPostUrl
        '
        Me.tbPostUrl.Location = New System.Drawing.Point(119, 16)
        Me.tbPostUrl.Name = "tbPostUrl"
        Me.tbPostUrl.Size = New System.Drawing.Size(350, 19)
        Me.tbPostUrl.TabIndex = 1
        '
        'lblWebUrl
        '
        Me.lblWebUrl.AutoSize = True
        Me.lblWebUrl.Location = New System.Drawing.Point(10, 20)
        Me.lblWebUrl.Name = "lblWebUrl"
        Me.lblWebUrl.Size = New System.Drawing.Size(67, 12)
        Me.lblWebUrl.TabIndex = 0
        Me.lblWebUrl.Text = "送信先ＵＲＬ"
        '
        'tpPopReceive
        '
        Me.tpPopReceive.Controls.Add(Me.GroupBox2)
        Me.tpPopReceive.Location = New System.Drawing.Point(4, 22)
        Me.tpPopReceive.Name = "tpPopReceive"
        Me.tpPopReceive.Padding = New System.Windows.Forms.Padding(3)
        Me.tpPopReceive.Size = New System.Drawing.Size(511, 410)
        Me.tpPopReceive.TabIndex = 4
        Me.tpPopReceive.Text = "メール巡回"
        Me.tpPopReceive.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.nudPop3FirstTime)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.btnLatestDateSetNow)
        Me.GroupBox2.Controls.Add(Me.cbPop3UseSSL)
        Me.GroupBox2.Controls.Add(Me.cbPop3UseAPOP)
        Me.GroupBox2.Controls.Add(Me.tbPop3LatestDate)
        Me.GroupBox2.Controls.Add(Me.btnLatestDateReset)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.cbPop3AutoCreate)
        Me.GroupBox2.Controls.Add(Me.nudPop3Interval)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.cbPop3SubjectCheck)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.cbPop3SubjectText)
        Me.GroupBox2.Controls.Add(Me.btnReceiveTest)
        Me.GroupBox2.Controls.Add(Me.cbPop3Port)
        Me.GroupBox2.Controls.Add(Me.tbPop3Passwd)
        Me.GroupBox2.Controls.Add(Me.tbPop3Account)
        Me.GroupBox2.Controls.Add(Me.tbPop3Server)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Location = New System.Drawing.Point(11, 11)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(489, 328)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "メール 受信設定"
        '
        'nudPop3FirstTime
        '
        Me.nudPop3FirstTime.Location = New System.Drawing.Point(125, 48)
        Me.nudPop3FirstTime.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.nudPop3FirstTime.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudPop3FirstTime.Name = "nudPop3FirstTime"
        Me.nudPop3FirstTime.Size = New System.Drawing.Size(63, 19)
        Me.nudPop3FirstTime.TabIndex = 2
        Me.nudPop3FirstTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPop3FirstTime.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(197, 50)
        Me.Label12.Margin = New System.Windows.Forms.Padding(6)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(197, 12)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "分後 (起動後、もしくは設定変更後から)"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(16, 50)
        Me.Label13.Margin = New System.Windows.Forms.Padding(6)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(94, 12)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "初回チェックの時間"
        '
        'btnLatestDateSetNow
        '
        Me.btnLatestDateSetNow.Location = New System.Drawing.Point(269, 287)
        Me.btnLatestDateSetNow.Name = "btnLatestDateSetNow"
        Me.btnLatestDateSetNow.Size = New System.Drawing.Size(99, 23)
        Me.btnLatestDateSetNow.TabIndex = 23
        Me.btnLatestDateSetNow.Text = "現在時刻を設定"
        Me.btnLatestDateSetNow.UseVisualStyleBackColor = True
        '
        'cbPop3UseSSL
        '
        Me.cbPop3UseSSL.AutoSize = True
        Me.cbPop3UseSSL.Location = New System.Drawing.Point(367, 128)
        Me.cbPop3UseSSL.Margin = New System.Windows.Forms.Padding(6)
        Me.cbPop3UseSSL.Name = "cbPop3UseSSL"
        Me.cbPop3UseSSL.Size = New System.Drawing.Size(96, 16)
        Me.cbPop3UseSSL.TabIndex = 16
        Me.cbPop3UseSSL.Text = "SSLを使用する"
        Me.cbPop3UseSSL.UseVisualStyleBackColor = True
        '
        'cbPop3UseAPOP
        '
        Me.cbPop3UseAPOP.AutoSize = True
        Me.cbPop3UseAPOP.Location = New System.Drawing.Point(367, 103)
        Me.cbPop3UseAPOP.Margin = New System.Windows.Forms.Padding(6)
        Me.cbPop3UseAPOP.Name = "cbPop3UseAPOP"
        Me.cbPop3UseAPOP.Size = New System.Drawing.Size(106, 16)
        Me.cbPop3UseAPOP.TabIndex = 15
        Me.cbPop3UseAPOP.Text = "APOPを使用する"
        Me.cbPop3UseAPOP.UseVisualStyleBackColor = True
        '
        'tbPop3LatestDate
        '
        Me.tbPop3LatestDate.Location = New System.Drawing.Point(125, 289)
        Me.tbPop3LatestDate.Name = "tbPop3LatestDate"
        Me.tbPop3LatestDate.ReadOnly = True
        Me.tbPop3LatestDate.Size = New System.Drawing.Size(138, 19)
        Me.tbPop3LatestDate.TabIndex = 22
        '
        'btnLatestDateReset
        '
        Me.btnLatestDateReset.Location = New System.Drawing.Point(377, 287)
        Me.btnLatestDateReset.Name = "btnLatestDateReset"
        Me.btnLatestDateReset.Size = New System.Drawing.Size(99, 23)
        Me.btnLatestDateReset.TabIndex = 24
        Me.btnLatestDateReset.Text = "日時をリセット"
        Me.btnLatestDateReset.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 292)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(76, 12)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "受信済み日時"
        '
        'cbPop3AutoCreate
        '
        Me.cbPop3AutoCreate.AutoSize = True
        Me.cbPop3AutoCreate.Location = New System.Drawing.Point(18, 21)
        Me.cbPop3AutoCreate.Margin = New System.Windows.Forms.Padding(6)
        Me.cbPop3AutoCreate.Name = "cbPop3AutoCreate"
        Me.cbPop3AutoCreate.Size = New System.Drawing.Size(462, 16)
        Me.cbPop3AutoCreate.TabIndex = 0
        Me.cbPop3AutoCreate.Text = "メールを定期受信し、自動的に付箋を作成する  （※ メールサーバからの削除は行いません。）"
        Me.cbPop3AutoCreate.UseVisualStyleBackColor = True
        '
        'nudPop3Interval
        '
        Me.nudPop3Interval.Location = New System.Drawing.Point(125, 73)
        Me.nudPop3Interval.Maximum = New Decimal(New Integer() {1440, 0, 0, 0})
        Me.nudPop3Interval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudPop3Interval.Name = "nudPop3Interval"
        Me.nudPop3Interval.Size = New System.Drawing.Size(63, 19)
        Me.nudPop3Interval.TabIndex = 5
        Me.nudPop3Interval.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPop3Interval.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(197, 76)
        Me.Label2.Margin = New System.Windows.Forms.Padding(6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(133, 12)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "分 （1分 ～ 1440分=１日）"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 76)
        Me.Label3.Margin = New System.Windows.Forms.Padding(6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(94, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "巡回チェックの間隔"
        '
        'cbPop3SubjectCheck
        '
        Me.cbPop3SubjectCheck.AutoSize = True
        Me.cbPop3SubjectCheck.Location = New System.Drawing.Point(17, 212)
        Me.cbPop3SubjectCheck.Name = "cbPop3SubjectCheck"
        Me.cbPop3SubjectCheck.Size = New System.Drawing.Size(246, 16)
        Me.cbPop3SubjectCheck.TabIndex = 18
        Me.cbPop3SubjectCheck.Text = "件名の先頭に定型文があるものだけを取得する"
        Me.cbPop3SubjectCheck.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(39, 241)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 12)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "確認する定型文"
        '
        'cbPop3SubjectText
        '
        Me.cbPop3SubjectText.Location = New System.Drawing.Point(125, 237)
        Me.cbPop3SubjectText.Name = "cbPop3SubjectText"
        Me.cbPop3SubjectText.Size = New System.Drawing.Size(351, 19)
        Me.cbPop3SubjectText.TabIndex = 20
        Me.cbPop3SubjectText.Text = "【ＰＤＣＡデスクトップ付箋】"
        '
        'btnReceiveTest
        '
        Me.btnReceiveTest.Location = New System.Drawing.Point(401, 181)
        Me.btnReceiveTest.Name = "btnReceiveTest"
        Me.btnReceiveTest.Size = New System.Drawing.Size(75, 23)
        Me.btnReceiveTest.TabIndex = 17
        Me.btnReceiveTest.Text = "受信テスト"
        Me.btnReceiveTest.UseVisualStyleBackColor = True
        '
        'cbPop3Port
        '
        Me.cbPop3Port.FormattingEnabled = True
        Me.cbPop3Port.Items.AddRange(New Object() {"110", "995"})
        Me.cbPop3Port.Location = New System.Drawing.Point(125, 126)
        Me.cbPop3Port.MaxLength = 4
        Me.cbPop3Port.Name = "cbPop3Port"
        Me.cbPop3Port.Size = New System.Drawing.Size(80, 20)
        Me.cbPop3Port.TabIndex = 10
        '
        'tbPop3Passwd
        '
        Me.tbPop3Passwd.Location = New System.Drawing.Point(125, 183)
        Me.tbPop3Passwd.Name = "tbPop3Passwd"
        Me.tbPop3Passwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.tbPop3Passwd.Size = New System.Drawing.Size(217, 19)
        Me.tbPop3Passwd.TabIndex = 14
        '
        'tbPop3Account
        '
        Me.tbPop3Account.Location = New System.Drawing.Point(125, 155)
        Me.tbPop3Account.Name = "tbPop3Account"
        Me.tbPop3Account.Size = New System.Drawing.Size(217, 19)
        Me.tbPop3Account.TabIndex = 12
        '
        'tbPop3Server
        '
        Me.tbPop3Server.Location = New System.Drawing.Point(125, 99)
        Me.tbPop3Server.Name = "tbPop3Server"
        Me.tbPop3Server.Size = New System.Drawing.Size(217, 19)
        Me.tbPop3Server.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 187)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 12)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "パスワード"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 159)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 12)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "アカウント"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 130)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(93, 12)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "ＰＯＰ３ポート番号"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 104)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(71, 12)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "ＰＯＰ３サーバ"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(264, 452)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "ＯＫ"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(349, 452)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'fdFont
        '
        Me.fdFont.ShowEffects = False
        '
        'lblCover
        '
        Me.lblCover.Location = New System.Drawing.Point(48, 452)
        Me.lblCover.Name = "lblCover"
        Me.lblCover.Size = New System.Drawing.Size(100, 23)
        Me.lblCover.TabIndex = 3
        '
        'ttMsgHint
        '
        Me.ttMsgHint.ShowAlways = True
        '
        'btnApply
        '
        Me.btnApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApply.Location = New System.Drawing.Point(434, 452)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 23)
        Me.btnApply.TabIndex = 2
        Me.btnApply.Text = "適用(&A)"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'FormConfig
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(519, 481)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.lblCover)
        Me.Controls.Add(Me.tcConfig)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormConfig"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "環境設定"
        Me.tcConfig.ResumeLayout(False)
        Me.tpTabSet.ResumeLayout(False)
        Me.gbAlertMail.ResumeLayout(False)
        Me.gbAlertMail.PerformLayout()
        CType(Me.nudAlertFirstTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAlertMailTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudGoalSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbStart.ResumeLayout(False)
        Me.gbStart.PerformLayout()
        Me.gbHelp.ResumeLayout(False)
        Me.gbHelp.PerformLayout()
        Me.tpBackground.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.gbAction.ResumeLayout(False)
        Me.gbAction.PerformLayout()
        Me.gbHeadItem.ResumeLayout(False)
        Me.gbHeadItem.PerformLayout()
        CType(Me.pbBackground, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDefault.ResumeLayout(False)
        Me.gbNewCreate.ResumeLayout(False)
        Me.gbAll.ResumeLayout(False)
        Me.gbHead.ResumeLayout(False)
        Me.gbHead.PerformLayout()
        Me.gbThema.ResumeLayout(False)
        Me.gbThema.PerformLayout()
        Me.gbOpacity.ResumeLayout(False)
        Me.gbSize.ResumeLayout(False)
        Me.gbSize.PerformLayout()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbBackColor.ResumeLayout(False)
        Me.gbPdca.ResumeLayout(False)
        Me.gbPdca.PerformLayout()
        Me.tpInternet.ResumeLayout(False)
        Me.gbMail.ResumeLayout(False)
        Me.gbMail.PerformLayout()
        Me.gbWeb.ResumeLayout(False)
        Me.gbWeb.PerformLayout()
        Me.tpPopReceive.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.nudPop3FirstTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPop3Interval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
