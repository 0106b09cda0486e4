<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAlert
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAlert))
        Me.dgControl = New System.Windows.Forms.DataGridView
        Me.pnlToolStrip = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblGoal1 = New System.Windows.Forms.Label
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.btnOK = New System.Windows.Forms.Button
        Me.cmRemove = New System.Windows.Forms.DataGridViewCheckBoxColumn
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
        CType(Me.dgControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlToolStrip.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgControl
        '
        Me.dgControl.AllowUserToAddRows = False
        Me.dgControl.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgControl.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgControl.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgControl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgControl.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgControl.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgControl.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgControl.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.cmRemove, Me.cmUnread, Me.cmTitle, Me.cmPriority, Me.cmStage, Me.cmFinalDays, Me.cmCreate, Me.cmStart, Me.cmGoal, Me.cmSend, Me.cmPlan, Me.cmDo, Me.cmCheck, Me.cmAct, Me.cmFilePath, Me.cmColor, Me.cmPost, Me.cmTag})
        Me.dgControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgControl.Location = New System.Drawing.Point(0, 29)
        Me.dgControl.Name = "dgControl"
        Me.dgControl.RowHeadersVisible = False
        Me.dgControl.RowTemplate.Height = 21
        Me.dgControl.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgControl.Size = New System.Drawing.Size(600, 215)
        Me.dgControl.StandardTab = True
        Me.dgControl.TabIndex = 3
        Me.dgControl.TabStop = False
        '
        'pnlToolStrip
        '
        Me.pnlToolStrip.BackColor = System.Drawing.SystemColors.Control
        Me.pnlToolStrip.Controls.Add(Me.Label1)
        Me.pnlToolStrip.Controls.Add(Me.lblGoal1)
        Me.pnlToolStrip.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.pnlToolStrip.Name = "pnlToolStrip"
        Me.pnlToolStrip.Size = New System.Drawing.Size(600, 29)
        Me.pnlToolStrip.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(397, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(191, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "※　目標日を過ぎたものは含まれません"
        '
        'lblGoal1
        '
        Me.lblGoal1.AutoSize = True
        Me.lblGoal1.Location = New System.Drawing.Point(12, 9)
        Me.lblGoal1.Name = "lblGoal1"
        Me.lblGoal1.Size = New System.Drawing.Size(185, 12)
        Me.lblGoal1.TabIndex = 1
        Me.lblGoal1.Text = "下記の付箋の目標日が迫っています。"
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBottom.Controls.Add(Me.btnOK)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 244)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(600, 29)
        Me.pnlBottom.TabIndex = 5
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(483, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "ＯＫ"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'cmRemove
        '
        Me.cmRemove.HeaderText = "非表示"
        Me.cmRemove.Name = "cmRemove"
        Me.cmRemove.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.cmRemove.Visible = False
        Me.cmRemove.Width = 72
        '
        'cmUnread
        '
        Me.cmUnread.HeaderText = "注目"
        Me.cmUnread.Name = "cmUnread"
        Me.cmUnread.ReadOnly = True
        Me.cmUnread.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.cmUnread.Width = 60
        '
        'cmTitle
        '
        Me.cmTitle.HeaderText = "タイトル"
        Me.cmTitle.Name = "cmTitle"
        Me.cmTitle.ReadOnly = True
        '
        'cmPriority
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.cmPriority.DefaultCellStyle = DataGridViewCellStyle2
        Me.cmPriority.HeaderText = "重要度"
        Me.cmPriority.Name = "cmPriority"
        Me.cmPriority.ReadOnly = True
        Me.cmPriority.Width = 72
        '
        'cmStage
        '
        Me.cmStage.HeaderText = "進捗"
        Me.cmStage.Name = "cmStage"
        Me.cmStage.ReadOnly = True
        Me.cmStage.Width = 60
        '
        'cmFinalDays
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.cmFinalDays.DefaultCellStyle = DataGridViewCellStyle3
        Me.cmFinalDays.HeaderText = "残日数"
        Me.cmFinalDays.Name = "cmFinalDays"
        Me.cmFinalDays.ReadOnly = True
        Me.cmFinalDays.Width = 72
        '
        'cmCreate
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.cmCreate.DefaultCellStyle = DataGridViewCellStyle4
        Me.cmCreate.HeaderText = "作成日"
        Me.cmCreate.Name = "cmCreate"
        Me.cmCreate.ReadOnly = True
        Me.cmCreate.Width = 112
        '
        'cmStart
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.cmStart.DefaultCellStyle = DataGridViewCellStyle5
        Me.cmStart.HeaderText = "開始日"
        Me.cmStart.Name = "cmStart"
        Me.cmStart.ReadOnly = True
        Me.cmStart.Width = 112
        '
        'cmGoal
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.cmGoal.DefaultCellStyle = DataGridViewCellStyle8
        Me.cmGoal.HeaderText = "目標日"
        Me.cmGoal.Name = "cmGoal"
        Me.cmGoal.ReadOnly = True
        Me.cmGoal.Width = 112
        '
        'cmSend
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.cmSend.DefaultCellStyle = DataGridViewCellStyle9
        Me.cmSend.HeaderText = "期限お知らせメールの送信"
        Me.cmSend.Name = "cmSend"
        Me.cmSend.ReadOnly = True
        '
        'cmPlan
        '
        Me.cmPlan.HeaderText = "Ｐｌａｎ"
        Me.cmPlan.Name = "cmPlan"
        Me.cmPlan.ReadOnly = True
        '
        'cmDo
        '
        Me.cmDo.HeaderText = "Ｄｏ"
        Me.cmDo.Name = "cmDo"
        Me.cmDo.ReadOnly = True
        '
        'cmCheck
        '
        Me.cmCheck.HeaderText = "Ｃｈｅｃｋ"
        Me.cmCheck.Name = "cmCheck"
        Me.cmCheck.ReadOnly = True
        '
        'cmAct
        '
        Me.cmAct.HeaderText = "Ａｃｔｉｏｎ"
        Me.cmAct.Name = "cmAct"
        Me.cmAct.ReadOnly = True
        '
        'cmFilePath
        '
        Me.cmFilePath.HeaderText = "リンクファイル"
        Me.cmFilePath.Name = "cmFilePath"
        Me.cmFilePath.ReadOnly = True
        '
        'cmColor
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.cmColor.DefaultCellStyle = DataGridViewCellStyle10
        Me.cmColor.HeaderText = "色"
        Me.cmColor.Name = "cmColor"
        Me.cmColor.ReadOnly = True
        Me.cmColor.Width = 42
        '
        'cmPost
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.cmPost.DefaultCellStyle = DataGridViewCellStyle11
        Me.cmPost.HeaderText = "ＰＤＣＡマップへの送信"
        Me.cmPost.Name = "cmPost"
        Me.cmPost.ReadOnly = True
        Me.cmPost.Width = 112
        '
        'cmTag
        '
        Me.cmTag.HeaderText = "付箋フォーム"
        Me.cmTag.Name = "cmTag"
        Me.cmTag.ReadOnly = True
        Me.cmTag.Visible = False
        '
        'FormAlert
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 273)
        Me.Controls.Add(Me.dgControl)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlToolStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormAlert"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "期限お知らせウィンドウ"
        Me.TopMost = True
        CType(Me.dgControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlToolStrip.ResumeLayout(False)
        Me.pnlToolStrip.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgControl As System.Windows.Forms.DataGridView
    Friend WithEvents pnlToolStrip As System.Windows.Forms.Panel
    Friend WithEvents lblGoal1 As System.Windows.Forms.Label
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmRemove As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents cmUnread As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents cmTitle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmPriority As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmStage As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmFinalDays As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmCreate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmStart As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmGoal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmSend As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmPlan As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmDo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmCheck As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmAct As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmFilePath As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmColor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmPost As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmTag As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
