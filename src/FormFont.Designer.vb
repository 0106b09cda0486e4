<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormFont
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

    'Windows フォーム デザイナーに必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormFont))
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
        Me.gbHead = New System.Windows.Forms.GroupBox()
        Me.btnHeadFontColor = New System.Windows.Forms.Button()
        Me.lblHeadFontColor = New System.Windows.Forms.Label()
        Me.lblHHeadFontColor = New System.Windows.Forms.Label()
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
        Me.btnAllFontAttr = New System.Windows.Forms.Button()
        Me.btnAllFontColor = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.gbAll = New System.Windows.Forms.GroupBox()
        Me.fdFont = New System.Windows.Forms.FontDialog()
        Me.tmrCover = New System.Windows.Forms.Timer(Me.components)
        Me.lblCover = New System.Windows.Forms.Label()
        Me.gbThema.SuspendLayout()
        Me.gbHead.SuspendLayout()
        Me.gbPdca.SuspendLayout()
        Me.gbAll.SuspendLayout()
        Me.SuspendLayout()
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
        Me.gbThema.Location = New System.Drawing.Point(12, 16)
        Me.gbThema.Name = "gbThema"
        Me.gbThema.Size = New System.Drawing.Size(555, 63)
        Me.gbThema.TabIndex = 0
        Me.gbThema.TabStop = False
        Me.gbThema.Text = "タイトル"
        '
        'btnThemaFontAttr
        '
        Me.btnThemaFontAttr.Location = New System.Drawing.Point(431, 13)
        Me.btnThemaFontAttr.Name = "btnThemaFontAttr"
        Me.btnThemaFontAttr.Size = New System.Drawing.Size(103, 23)
        Me.btnThemaFontAttr.TabIndex = 9
        Me.btnThemaFontAttr.Tag = "0"
        Me.btnThemaFontAttr.Text = "フォント属性変更"
        Me.btnThemaFontAttr.UseVisualStyleBackColor = True
        '
        'btnThemaFontColor
        '
        Me.btnThemaFontColor.Location = New System.Drawing.Point(151, 9)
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
        Me.lblThemaFontStyle.Location = New System.Drawing.Point(300, 35)
        Me.lblThemaFontStyle.Name = "lblThemaFontStyle"
        Me.lblThemaFontStyle.Size = New System.Drawing.Size(100, 17)
        Me.lblThemaFontStyle.TabIndex = 8
        '
        'lblThemaFontSize
        '
        Me.lblThemaFontSize.BackColor = System.Drawing.Color.White
        Me.lblThemaFontSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblThemaFontSize.Location = New System.Drawing.Point(93, 36)
        Me.lblThemaFontSize.Name = "lblThemaFontSize"
        Me.lblThemaFontSize.Size = New System.Drawing.Size(100, 17)
        Me.lblThemaFontSize.TabIndex = 4
        '
        'lblThemaFontName
        '
        Me.lblThemaFontName.BackColor = System.Drawing.Color.White
        Me.lblThemaFontName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblThemaFontName.Location = New System.Drawing.Point(300, 14)
        Me.lblThemaFontName.Name = "lblThemaFontName"
        Me.lblThemaFontName.Size = New System.Drawing.Size(100, 17)
        Me.lblThemaFontName.TabIndex = 6
        '
        'lblThemaFontColor
        '
        Me.lblThemaFontColor.BackColor = System.Drawing.Color.White
        Me.lblThemaFontColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblThemaFontColor.Location = New System.Drawing.Point(93, 13)
        Me.lblThemaFontColor.Name = "lblThemaFontColor"
        Me.lblThemaFontColor.Size = New System.Drawing.Size(50, 17)
        Me.lblThemaFontColor.TabIndex = 1
        '
        'lblTHeadFontSytle
        '
        Me.lblTHeadFontSytle.AutoSize = True
        Me.lblTHeadFontSytle.Location = New System.Drawing.Point(222, 38)
        Me.lblTHeadFontSytle.Name = "lblTHeadFontSytle"
        Me.lblTHeadFontSytle.Size = New System.Drawing.Size(74, 12)
        Me.lblTHeadFontSytle.TabIndex = 7
        Me.lblTHeadFontSytle.Text = "フォントスタイル"
        '
        'lblTHeadFontSize
        '
        Me.lblTHeadFontSize.AutoSize = True
        Me.lblTHeadFontSize.Location = New System.Drawing.Point(19, 39)
        Me.lblTHeadFontSize.Name = "lblTHeadFontSize"
        Me.lblTHeadFontSize.Size = New System.Drawing.Size(67, 12)
        Me.lblTHeadFontSize.TabIndex = 3
        Me.lblTHeadFontSize.Text = "フォントサイズ"
        '
        'lblTHeadFontName
        '
        Me.lblTHeadFontName.AutoSize = True
        Me.lblTHeadFontName.Location = New System.Drawing.Point(222, 17)
        Me.lblTHeadFontName.Name = "lblTHeadFontName"
        Me.lblTHeadFontName.Size = New System.Drawing.Size(50, 12)
        Me.lblTHeadFontName.TabIndex = 5
        Me.lblTHeadFontName.Text = "フォント名"
        '
        'lblTHeadFontColor
        '
        Me.lblTHeadFontColor.AutoSize = True
        Me.lblTHeadFontColor.Location = New System.Drawing.Point(19, 17)
        Me.lblTHeadFontColor.Name = "lblTHeadFontColor"
        Me.lblTHeadFontColor.Size = New System.Drawing.Size(50, 12)
        Me.lblTHeadFontColor.TabIndex = 0
        Me.lblTHeadFontColor.Text = "フォント色"
        '
        'gbHead
        '
        Me.gbHead.Controls.Add(Me.btnHeadFontColor)
        Me.gbHead.Controls.Add(Me.lblHeadFontColor)
        Me.gbHead.Controls.Add(Me.lblHHeadFontColor)
        Me.gbHead.Location = New System.Drawing.Point(12, 170)
        Me.gbHead.Name = "gbHead"
        Me.gbHead.Size = New System.Drawing.Size(217, 49)
        Me.gbHead.TabIndex = 2
        Me.gbHead.TabStop = False
        Me.gbHead.Text = "項目見出し"
        '
        'btnHeadFontColor
        '
        Me.btnHeadFontColor.Location = New System.Drawing.Point(151, 16)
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
        Me.lblHeadFontColor.Location = New System.Drawing.Point(93, 20)
        Me.lblHeadFontColor.Name = "lblHeadFontColor"
        Me.lblHeadFontColor.Size = New System.Drawing.Size(50, 17)
        Me.lblHeadFontColor.TabIndex = 1
        '
        'lblHHeadFontColor
        '
        Me.lblHHeadFontColor.AutoSize = True
        Me.lblHHeadFontColor.Location = New System.Drawing.Point(19, 24)
        Me.lblHHeadFontColor.Name = "lblHHeadFontColor"
        Me.lblHHeadFontColor.Size = New System.Drawing.Size(50, 12)
        Me.lblHHeadFontColor.TabIndex = 0
        Me.lblHHeadFontColor.Text = "フォント色"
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
        Me.gbPdca.Location = New System.Drawing.Point(12, 92)
        Me.gbPdca.Name = "gbPdca"
        Me.gbPdca.Size = New System.Drawing.Size(555, 65)
        Me.gbPdca.TabIndex = 1
        Me.gbPdca.TabStop = False
        Me.gbPdca.Text = "ＰＤＣＡ本文"
        '
        'btnPdcaFontAttr
        '
        Me.btnPdcaFontAttr.Location = New System.Drawing.Point(431, 14)
        Me.btnPdcaFontAttr.Name = "btnPdcaFontAttr"
        Me.btnPdcaFontAttr.Size = New System.Drawing.Size(100, 23)
        Me.btnPdcaFontAttr.TabIndex = 9
        Me.btnPdcaFontAttr.Tag = "1"
        Me.btnPdcaFontAttr.Text = "フォント属性変更"
        Me.btnPdcaFontAttr.UseVisualStyleBackColor = True
        '
        'btnPdcaFontColor
        '
        Me.btnPdcaFontColor.Location = New System.Drawing.Point(151, 9)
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
        Me.lblPdcaFontColor.Location = New System.Drawing.Point(93, 13)
        Me.lblPdcaFontColor.Name = "lblPdcaFontColor"
        Me.lblPdcaFontColor.Size = New System.Drawing.Size(50, 17)
        Me.lblPdcaFontColor.TabIndex = 1
        '
        'lblPdcaFontStyle
        '
        Me.lblPdcaFontStyle.BackColor = System.Drawing.Color.White
        Me.lblPdcaFontStyle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPdcaFontStyle.Location = New System.Drawing.Point(300, 34)
        Me.lblPdcaFontStyle.Name = "lblPdcaFontStyle"
        Me.lblPdcaFontStyle.Size = New System.Drawing.Size(100, 17)
        Me.lblPdcaFontStyle.TabIndex = 8
        '
        'lblPdcaFontSize
        '
        Me.lblPdcaFontSize.BackColor = System.Drawing.Color.White
        Me.lblPdcaFontSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPdcaFontSize.Location = New System.Drawing.Point(93, 35)
        Me.lblPdcaFontSize.Name = "lblPdcaFontSize"
        Me.lblPdcaFontSize.Size = New System.Drawing.Size(100, 17)
        Me.lblPdcaFontSize.TabIndex = 4
        '
        'lblPdcaFontName
        '
        Me.lblPdcaFontName.BackColor = System.Drawing.Color.White
        Me.lblPdcaFontName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPdcaFontName.Location = New System.Drawing.Point(300, 13)
        Me.lblPdcaFontName.Name = "lblPdcaFontName"
        Me.lblPdcaFontName.Size = New System.Drawing.Size(100, 17)
        Me.lblPdcaFontName.TabIndex = 6
        '
        'lblPdcaHeadFontSize
        '
        Me.lblPdcaHeadFontSize.AutoSize = True
        Me.lblPdcaHeadFontSize.Location = New System.Drawing.Point(19, 38)
        Me.lblPdcaHeadFontSize.Name = "lblPdcaHeadFontSize"
        Me.lblPdcaHeadFontSize.Size = New System.Drawing.Size(67, 12)
        Me.lblPdcaHeadFontSize.TabIndex = 3
        Me.lblPdcaHeadFontSize.Text = "フォントサイズ"
        '
        'lblPdcaHeadFontStyle
        '
        Me.lblPdcaHeadFontStyle.AutoSize = True
        Me.lblPdcaHeadFontStyle.Location = New System.Drawing.Point(222, 34)
        Me.lblPdcaHeadFontStyle.Name = "lblPdcaHeadFontStyle"
        Me.lblPdcaHeadFontStyle.Size = New System.Drawing.Size(74, 12)
        Me.lblPdcaHeadFontStyle.TabIndex = 7
        Me.lblPdcaHeadFontStyle.Text = "フォントスタイル"
        '
        'lblPdcaHeadFontColor
        '
        Me.lblPdcaHeadFontColor.AutoSize = True
        Me.lblPdcaHeadFontColor.Location = New System.Drawing.Point(19, 17)
        Me.lblPdcaHeadFontColor.Name = "lblPdcaHeadFontColor"
        Me.lblPdcaHeadFontColor.Size = New System.Drawing.Size(50, 12)
        Me.lblPdcaHeadFontColor.TabIndex = 0
        Me.lblPdcaHeadFontColor.Text = "フォント色"
        '
        'lblPdcaHeadFontName
        '
        Me.lblPdcaHeadFontName.AutoSize = True
        Me.lblPdcaHeadFontName.Location = New System.Drawing.Point(222, 14)
        Me.lblPdcaHeadFontName.Name = "lblPdcaHeadFontName"
        Me.lblPdcaHeadFontName.Size = New System.Drawing.Size(50, 12)
        Me.lblPdcaHeadFontName.TabIndex = 5
        Me.lblPdcaHeadFontName.Text = "フォント名"
        '
        'btnAllFontAttr
        '
        Me.btnAllFontAttr.Location = New System.Drawing.Point(169, 18)
        Me.btnAllFontAttr.Name = "btnAllFontAttr"
        Me.btnAllFontAttr.Size = New System.Drawing.Size(125, 23)
        Me.btnAllFontAttr.TabIndex = 1
        Me.btnAllFontAttr.Tag = "3"
        Me.btnAllFontAttr.Text = "フォント属性一括変更"
        Me.btnAllFontAttr.UseVisualStyleBackColor = True
        '
        'btnAllFontColor
        '
        Me.btnAllFontColor.Location = New System.Drawing.Point(22, 18)
        Me.btnAllFontColor.Name = "btnAllFontColor"
        Me.btnAllFontColor.Size = New System.Drawing.Size(125, 23)
        Me.btnAllFontColor.TabIndex = 0
        Me.btnAllFontColor.Tag = "3"
        Me.btnAllFontColor.Text = "フォント色一括変更"
        Me.btnAllFontColor.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(378, 235)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "ＯＫ"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(472, 235)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'gbAll
        '
        Me.gbAll.Controls.Add(Me.btnAllFontColor)
        Me.gbAll.Controls.Add(Me.btnAllFontAttr)
        Me.gbAll.Location = New System.Drawing.Point(252, 170)
        Me.gbAll.Name = "gbAll"
        Me.gbAll.Size = New System.Drawing.Size(315, 49)
        Me.gbAll.TabIndex = 3
        Me.gbAll.TabStop = False
        Me.gbAll.Text = "一括変更"
        '
        'lblCover
        '
        Me.lblCover.Location = New System.Drawing.Point(61, 234)
        Me.lblCover.Name = "lblCover"
        Me.lblCover.Size = New System.Drawing.Size(100, 23)
        Me.lblCover.TabIndex = 6
        '
        'FormFont
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(586, 274)
        Me.Controls.Add(Me.lblCover)
        Me.Controls.Add(Me.gbAll)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.gbPdca)
        Me.Controls.Add(Me.gbHead)
        Me.Controls.Add(Me.gbThema)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormFont"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "フォント設定"
        Me.gbThema.ResumeLayout(False)
        Me.gbThema.PerformLayout()
        Me.gbHead.ResumeLayout(False)
        Me.gbHead.PerformLayout()
        Me.gbPdca.ResumeLayout(False)
        Me.gbPdca.PerformLayout()
        Me.gbAll.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbThema As System.Windows.Forms.GroupBox
    Friend WithEvents btnThemaFontAttr As System.Windows.Forms.Button
    Friend WithEvents btnThemaFontColor As System.Windows.Forms.Button
    Friend WithEvents lblThemaFontStyle As System.Windows.Forms.Label
    Friend WithEvents lblThemaFontSize As System.Windows.Forms.Label
    Friend WithEvents lblThemaFontName As System.Windows.Forms.Label
    Friend WithEvents lblThemaFontColor As System.Windows.Forms.Label
    Friend WithEvents lblTHeadFontSytle As System.Windows.Forms.Label
    Friend WithEvents lblTHeadFontSize As System.Windows.Forms.Label
    Friend WithEvents lblTHeadFontName As System.Windows.Forms.Label
    Friend WithEvents lblTHeadFontColor As System.Windows.Forms.Label
    Friend WithEvents gbHead As System.Windows.Forms.GroupBox
    Friend WithEvents btnHeadFontColor As System.Windows.Forms.Button
    Friend WithEvents lblHeadFontColor As System.Windows.Forms.Label
    Friend WithEvents lblHHeadFontColor As System.Windows.Forms.Label
    Friend WithEvents gbPdca As System.Windows.Forms.GroupBox
    Friend WithEvents btnPdcaFontAttr As System.Windows.Forms.Button
    Friend WithEvents btnPdcaFontColor As System.Windows.Forms.Button
    Friend WithEvents lblPdcaFontColor As System.Windows.Forms.Label
    Friend WithEvents lblPdcaFontStyle As System.Windows.Forms.Label
    Friend WithEvents lblPdcaFontSize As System.Windows.Forms.Label
    Friend WithEvents lblPdcaFontName As System.Windows.Forms.Label
    Friend WithEvents lblPdcaHeadFontSize As System.Windows.Forms.Label
    Friend WithEvents lblPdcaHeadFontStyle As System.Windows.Forms.Label
    Friend WithEvents lblPdcaHeadFontColor As System.Windows.Forms.Label
    Friend WithEvents lblPdcaHeadFontName As System.Windows.Forms.Label
    Friend WithEvents btnAllFontAttr As System.Windows.Forms.Button
    Friend WithEvents btnAllFontColor As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents gbAll As System.Windows.Forms.GroupBox
    Friend WithEvents fdFont As System.Windows.Forms.FontDialog
    Friend WithEvents tmrCover As System.Windows.Forms.Timer
    Friend WithEvents lblCover As System.Windows.Forms.Label
End Class
