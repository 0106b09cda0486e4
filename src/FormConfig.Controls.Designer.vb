Partial Class FormConfig
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblThemaFontSize As System.Windows.Forms.Label
    Friend WithEvents lblThemaFontName As System.Windows.Forms.Label
    Friend WithEvents btnAllFontColor As System.Windows.Forms.Button
    Friend WithEvents gbBackColor As System.Windows.Forms.GroupBox
    Friend WithEvents btnAllFontAttr As System.Windows.Forms.Button
    Friend WithEvents btnBackColor As System.Windows.Forms.Button
    Friend WithEvents gbOpacity As System.Windows.Forms.GroupBox
    Friend WithEvents cbOpacity As System.Windows.Forms.ComboBox
    Friend WithEvents lblBackColor As System.Windows.Forms.Label
    Friend WithEvents fdFont As System.Windows.Forms.FontDialog
    Friend WithEvents btnThemaFontColor As System.Windows.Forms.Button
    Friend WithEvents btnHeadFontColor As System.Windows.Forms.Button
    Friend WithEvents btnPdcaFontColor As System.Windows.Forms.Button
    Friend WithEvents btnThemaFontAttr As System.Windows.Forms.Button
    Friend WithEvents btnPdcaFontAttr As System.Windows.Forms.Button

    Friend WithEvents btnSendTest As System.Windows.Forms.Button
    Friend WithEvents cbAlertMailDay As System.Windows.Forms.ComboBox
    Friend WithEvents lblAlertMail1 As System.Windows.Forms.Label
    Friend WithEvents lblAlertMail2 As System.Windows.Forms.Label
    Friend WithEvents gbAlertMail As System.Windows.Forms.GroupBox
    Friend WithEvents lblAlertTime2 As System.Windows.Forms.Label
    Friend WithEvents lblAlertTime1 As System.Windows.Forms.Label
    Friend WithEvents gbStart As System.Windows.Forms.GroupBox
    Friend WithEvents cbStartUp As System.Windows.Forms.CheckBox
    Friend WithEvents cbAlertMailCheck As System.Windows.Forms.CheckBox
    Friend WithEvents lblCover As System.Windows.Forms.Label
    Friend WithEvents tmrCover As System.Windows.Forms.Timer
    Friend WithEvents ttMsgHint As System.Windows.Forms.ToolTip
    Friend WithEvents gbSize As System.Windows.Forms.GroupBox
    Friend WithEvents nudHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblHeight As System.Windows.Forms.Label
    Friend WithEvents lblWidth As System.Windows.Forms.Label
    Friend WithEvents cbSplash As System.Windows.Forms.CheckBox
    Friend WithEvents tpBackground As System.Windows.Forms.TabPage
    Friend WithEvents btnBackground As System.Windows.Forms.Button
    Friend WithEvents cbBackground As System.Windows.Forms.CheckBox
    Friend WithEvents pbBackground As System.Windows.Forms.PictureBox
    Friend WithEvents cbBackgroundLayout As System.Windows.Forms.ComboBox
    Friend WithEvents lblBackgroundLayout As System.Windows.Forms.Label
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    Friend WithEvents ofdBackground As System.Windows.Forms.OpenFileDialog
    Friend WithEvents tbFileName As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents cbImageShow As System.Windows.Forms.CheckBox
    Friend WithEvents gbHeadItem As System.Windows.Forms.GroupBox
    Friend WithEvents cbHeadShow As System.Windows.Forms.CheckBox
    Friend WithEvents llblPdcaWeb As System.Windows.Forms.LinkLabel
    Friend WithEvents gbNewCreate As System.Windows.Forms.GroupBox
    Friend WithEvents gbAll As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
