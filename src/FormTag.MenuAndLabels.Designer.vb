Partial Class FormTag
    Inherits System.Windows.Forms.Form

    Friend WithEvents miRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbItem As System.Windows.Forms.TextBox
    Friend WithEvents cmMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents miEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miBackColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miOpacity As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miOpacity90 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miOpacity80 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miOpacity70 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miOpacity60 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miOpacity50 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miOpacity40 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miOpacity30 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miOpacity20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miOpacity10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miOpacity0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblPlan As System.Windows.Forms.Label
    Friend WithEvents lblDo As System.Windows.Forms.Label
    Friend WithEvents lblAct As System.Windows.Forms.Label
    Friend WithEvents lblCheck As System.Windows.Forms.Label
    Friend WithEvents tpTag As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dtGoalDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents fdFont As System.Windows.Forms.FontDialog
    Friend WithEvents miPost As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblPHead As System.Windows.Forms.Label
    Friend WithEvents lblDHead As System.Windows.Forms.Label
    Friend WithEvents lblAHead As System.Windows.Forms.Label
    Friend WithEvents lblCHead As System.Windows.Forms.Label
    Friend WithEvents miNewTag As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miDefault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cbPriority As System.Windows.Forms.ComboBox
    Friend WithEvents miShowHead As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miShowImage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssMenuSepa1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents pnPriority As System.Windows.Forms.Panel
    Friend WithEvents lblPriority As System.Windows.Forms.Label
    Friend WithEvents lblPriHead As System.Windows.Forms.Label
End Class
