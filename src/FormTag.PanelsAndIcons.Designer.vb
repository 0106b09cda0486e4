Partial Class FormTag
    Inherits System.Windows.Forms.Form

    Friend WithEvents miMail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssMenuSepa2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents pnThema As System.Windows.Forms.Panel
    Friend WithEvents lblThema As System.Windows.Forms.Label
    Friend WithEvents lblTHead As System.Windows.Forms.Label
    Friend WithEvents pnStartDate As System.Windows.Forms.Panel
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents lblStartHead As System.Windows.Forms.Label
    Friend WithEvents pnGoal As System.Windows.Forms.Panel
    Friend WithEvents lblGoal As System.Windows.Forms.Label
    Friend WithEvents lblGHead As System.Windows.Forms.Label
    Friend WithEvents pnlBase As System.Windows.Forms.Panel
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents lblHelpIcon As System.Windows.Forms.Label
    Friend WithEvents lblFinalDays As System.Windows.Forms.Label
    Friend WithEvents lblRemoveIcon As System.Windows.Forms.Label
    Friend WithEvents lblResizeIcon As System.Windows.Forms.Label
    Friend WithEvents lblPostIcon As System.Windows.Forms.Label
    Friend WithEvents lblMailIcon As System.Windows.Forms.Label
    Friend WithEvents lblColorIcon As System.Windows.Forms.Label
    Friend WithEvents miSimpleShow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblCover As System.Windows.Forms.Label
    Friend WithEvents tmrCover As System.Windows.Forms.Timer
    Friend WithEvents ttMsgHint As System.Windows.Forms.ToolTip
    Friend WithEvents tssMenuSepa3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents miControl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlPlan As System.Windows.Forms.Panel
    Friend WithEvents pnlDo As System.Windows.Forms.Panel
    Friend WithEvents pnlCheck As System.Windows.Forms.Panel
    Friend WithEvents pnlAct As System.Windows.Forms.Panel
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents miFontItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dtStartDate As System.Windows.Forms.DateTimePicker
End Class
