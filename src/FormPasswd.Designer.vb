<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPasswd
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormPasswd))
        Me.lblConfirm = New System.Windows.Forms.Label()
        Me.tbConfirmInput = New System.Windows.Forms.TextBox()
        Me.lblSet = New System.Windows.Forms.Label()
        Me.tbSetInput = New System.Windows.Forms.TextBox()
        Me.lblRetype = New System.Windows.Forms.Label()
        Me.tbRetype = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.cbFormDisplay = New System.Windows.Forms.CheckBox()
        Me.lblTop = New System.Windows.Forms.Label()
        Me.lblBefore = New System.Windows.Forms.Label()
        Me.lblAfter = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.pnlHead = New System.Windows.Forms.Panel()
        Me.pnlBefore = New System.Windows.Forms.Panel()
        Me.pnlConfirm = New System.Windows.Forms.Panel()
        Me.pnlAfter = New System.Windows.Forms.Panel()
        Me.pnlSet = New System.Windows.Forms.Panel()
        Me.pnlFormDisplay = New System.Windows.Forms.Panel()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.pnlFoot = New System.Windows.Forms.Panel()
        Me.pnlHead.SuspendLayout()
        Me.pnlBefore.SuspendLayout()
        Me.pnlConfirm.SuspendLayout()
        Me.pnlAfter.SuspendLayout()
        Me.pnlSet.SuspendLayout()
        Me.pnlFormDisplay.SuspendLayout()
        Me.pnlFoot.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblConfirm
        '
        Me.lblConfirm.AutoSize = True
        Me.lblConfirm.Location = New System.Drawing.Point(44, 7)
        Me.lblConfirm.Name = "lblConfirm"
        Me.lblConfirm.Size = New System.Drawing.Size(86, 12)
        Me.lblConfirm.TabIndex = 0
        Me.lblConfirm.Text = "パスワードの入力"
        '
        'tbConfirmInput
        '
        Me.tbConfirmInput.Location = New System.Drawing.Point(190, 3)
        Me.tbConfirmInput.Name = "tbConfirmInput"
        Me.tbConfirmInput.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.tbConfirmInput.Size = New System.Drawing.Size(260, 19)
        Me.tbConfirmInput.TabIndex = 0
        '
        'lblSet
        '
        Me.lblSet.AutoSize = True
        Me.lblSet.Location = New System.Drawing.Point(44, 7)
        Me.lblSet.Name = "lblSet"
        Me.lblSet.Size = New System.Drawing.Size(86, 12)
        Me.lblSet.TabIndex = 0
        Me.lblSet.Text = "パスワードの入力"
        '
        'tbSetInput
        '
        Me.tbSetInput.Location = New System.Drawing.Point(190, 3)
        Me.tbSetInput.Name = "tbSetInput"
        Me.tbSetInput.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.tbSetInput.Size = New System.Drawing.Size(260, 19)
        Me.tbSetInput.TabIndex = 0
        '
        'lblRetype
        '
        Me.lblRetype.AutoSize = True
        Me.lblRetype.Location = New System.Drawing.Point(44, 34)
        Me.lblRetype.Name = "lblRetype"
        Me.lblRetype.Size = New System.Drawing.Size(146, 12)
        Me.lblRetype.TabIndex = 2
        Me.lblRetype.Text = "パスワードの再入力（確認用）"
        '
        'tbRetype
        '
        Me.tbRetype.Location = New System.Drawing.Point(190, 29)
        Me.tbRetype.Name = "tbRetype"
        Me.tbRetype.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.tbRetype.Size = New System.Drawing.Size(260, 19)
        Me.tbRetype.TabIndex = 3
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(273, 6)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(79, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "ＯＫ"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(371, 6)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(79, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'cbFormDisplay
        '
        Me.cbFormDisplay.AutoSize = True
        Me.cbFormDisplay.Location = New System.Drawing.Point(46, 10)
        Me.cbFormDisplay.Name = "cbFormDisplay"
        Me.cbFormDisplay.Size = New System.Drawing.Size(189, 16)
        Me.cbFormDisplay.TabIndex = 0
        Me.cbFormDisplay.Text = "次回からパスワード入力を省略する"
        Me.cbFormDisplay.UseVisualStyleBackColor = True
        '
        'lblTop
        '
        Me.lblTop.Location = New System.Drawing.Point(29, 13)
        Me.lblTop.Name = "lblTop"
        Me.lblTop.Size = New System.Drawing.Size(390, 26)
        Me.lblTop.TabIndex = 0
        Me.lblTop.Text = "ＰＤＣＡデスクトップ付箋を起動するためにはパスワードを設定する必要がありま" & _
            "す。 ４文字以上のパスワードを設定してください。"
        '
        'lblBefore
        '
        Me.lblBefore.AutoSize = True
        Me.lblBefore.Location = New System.Drawing.Point(30, 5)
        Me.lblBefore.Name = "lblBefore"
        Me.lblBefore.Size = New System.Drawing.Size(41, 12)
        Me.lblBefore.TabIndex = 0
        Me.lblBefore.Text = "変更前"
        '
        'lblAfter
        '
        Me.lblAfter.AutoSize = True
        Me.lblAfter.Location = New System.Drawing.Point(30, 5)
        Me.lblAfter.Name = "lblAfter"
        Me.lblAfter.Size = New System.Drawing.Size(41, 12)
        Me.lblAfter.TabIndex = 0
        Me.lblAfter.Text = "変更後"
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(44, 11)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(150, 12)
        Me.lblStatus.TabIndex = 0
        Me.lblStatus.Text = "パスワードが４文字未満です"
        '
        'pnlHead
        '
        Me.pnlHead.Controls.Add(Me.lblTop)
        Me.pnlHead.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHead.Location = New System.Drawing.Point(0, 0)
        Me.pnlHead.Name = "pnlHead"
        Me.pnlHead.Size = New System.Drawing.Size(489, 47)
        Me.pnlHead.TabIndex = 0
        '
        'pnlBefore
        '
        Me.pnlBefore.Controls.Add(Me.lblBefore)
        Me.pnlBefore.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBefore.Location = New System.Drawing.Point(0, 47)
        Me.pnlBefore.Name = "pnlBefore"
        Me.pnlBefore.Size = New System.Drawing.Size(489, 22)
        Me.pnlBefore.TabIndex = 1
        '
        'pnlConfirm
        '
        Me.pnlConfirm.Controls.Add(Me.lblConfirm)
        Me.pnlConfirm.Controls.Add(Me.tbConfirmInput)
        Me.pnlConfirm.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlConfirm.Location = New System.Drawing.Point(0, 69)
        Me.pnlConfirm.Name = "pnlConfirm"
        Me.pnlConfirm.Size = New System.Drawing.Size(489, 25)
        Me.pnlConfirm.TabIndex = 0
        '
        'pnlAfter
        '
        Me.pnlAfter.Controls.Add(Me.lblAfter)
        Me.pnlAfter.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAfter.Location = New System.Drawing.Point(0, 94)
        Me.pnlAfter.Name = "pnlAfter"
        Me.pnlAfter.Size = New System.Drawing.Size(489, 22)
        Me.pnlAfter.TabIndex = 3
        '
        'pnlSet
        '
        Me.pnlSet.Controls.Add(Me.lblSet)
        Me.pnlSet.Controls.Add(Me.tbSetInput)
        Me.pnlSet.Controls.Add(Me.lblRetype)
        Me.pnlSet.Controls.Add(Me.tbRetype)
        Me.pnlSet.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSet.Location = New System.Drawing.Point(0, 116)
        Me.pnlSet.Name = "pnlSet"
        Me.pnlSet.Size = New System.Drawing.Size(489, 52)
        Me.pnlSet.TabIndex = 1
        '
        'pnlFormDisplay
        '
        Me.pnlFormDisplay.Controls.Add(Me.lblNote)
        Me.pnlFormDisplay.Controls.Add(Me.cbFormDisplay)
        Me.pnlFormDisplay.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFormDisplay.Location = New System.Drawing.Point(0, 168)
        Me.pnlFormDisplay.Name = "pnlFormDisplay"
        Me.pnlFormDisplay.Size = New System.Drawing.Size(489, 59)
        Me.pnlFormDisplay.TabIndex = 2
        '
        'lblNote
        '
        Me.lblNote.Location = New System.Drawing.Point(44, 33)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(406, 17)
        Me.lblNote.TabIndex = 1
        Me.lblNote.Text = "※パスワード入力を省略すると第三者に容易にデータを閲覧される可能性がありま" & _
            "す。"
        '
        'pnlFoot
        '
        Me.pnlFoot.Controls.Add(Me.lblStatus)
        Me.pnlFoot.Controls.Add(Me.btnCancel)
        Me.pnlFoot.Controls.Add(Me.btnOK)
        Me.pnlFoot.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFoot.Location = New System.Drawing.Point(0, 227)
        Me.pnlFoot.Name = "pnlFoot"
        Me.pnlFoot.Size = New System.Drawing.Size(489, 43)
        Me.pnlFoot.TabIndex = 3
        '
        'FormPasswd
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(489, 270)
        Me.Controls.Add(Me.pnlFoot)
        Me.Controls.Add(Me.pnlFormDisplay)
        Me.Controls.Add(Me.pnlSet)
        Me.Controls.Add(Me.pnlAfter)
        Me.Controls.Add(Me.pnlConfirm)
        Me.Controls.Add(Me.pnlBefore)
        Me.Controls.Add(Me.pnlHead)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormPasswd"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "パスワード変更"
        Me.pnlHead.ResumeLayout(False)
        Me.pnlBefore.ResumeLayout(False)
        Me.pnlBefore.PerformLayout()
        Me.pnlConfirm.ResumeLayout(False)
        Me.pnlConfirm.PerformLayout()
        Me.pnlAfter.ResumeLayout(False)
        Me.pnlAfter.PerformLayout()
        Me.pnlSet.ResumeLayout(False)
        Me.pnlSet.PerformLayout()
        Me.pnlFormDisplay.ResumeLayout(False)
        Me.pnlFormDisplay.PerformLayout()
        Me.pnlFoot.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblConfirm As System.Windows.Forms.Label
    Friend WithEvents tbConfirmInput As System.Windows.Forms.TextBox
    Friend WithEvents lblSet As System.Windows.Forms.Label
    Friend WithEvents tbSetInput As System.Windows.Forms.TextBox
    Friend WithEvents lblRetype As System.Windows.Forms.Label
    Friend WithEvents tbRetype As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents cbFormDisplay As System.Windows.Forms.CheckBox
    Friend WithEvents lblTop As System.Windows.Forms.Label
    Friend WithEvents lblBefore As System.Windows.Forms.Label
    Friend WithEvents lblAfter As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents pnlHead As System.Windows.Forms.Panel
    Friend WithEvents pnlBefore As System.Windows.Forms.Panel
    Friend WithEvents pnlConfirm As System.Windows.Forms.Panel
    Friend WithEvents pnlAfter As System.Windows.Forms.Panel
    Friend WithEvents pnlSet As System.Windows.Forms.Panel
    Friend WithEvents pnlFormDisplay As System.Windows.Forms.Panel
    Friend WithEvents pnlFoot As System.Windows.Forms.Panel
    Friend WithEvents lblNote As System.Windows.Forms.Label
End Class
