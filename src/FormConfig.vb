' Partial Windows Forms class for a settings dialog that declares its controls, its message
' constants and its disposal logic. The controls cover a help URL, a window-title format, alert
' timings, form behaviour, SMTP SSL and a POP3 receive tab with server, account, password, port,
' SSL, APOP, interval, subject filter and a latest-date value. Each control field is declared
' WithEvents, so handlers elsewhere in the class can bind to it with Handles clauses.
Imports System.Drawing.Imaging

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormConfig
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are Friend, other code in the same assembly can read or change these
    ''' controls directly, not just this form.
    ''' </summary>
    Friend WithEvents gbHelp As System.Windows.Forms.GroupBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents tbHelpUrl As System.Windows.Forms.TextBox
    Friend WithEvents lblHelpUrl As System.Windows.Forms.Label
    Friend WithEvents cbTitleFormatCheck As System.Windows.Forms.CheckBox
    Friend WithEvents lblTitleFormat As System.Windows.Forms.Label
    Friend WithEvents tbTitleFormatText As System.Windows.Forms.TextBox
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents cbConfirm As System.Windows.Forms.CheckBox
    Friend WithEvents gbAction As System.Windows.Forms.GroupBox
    Friend WithEvents cbFormSnap As System.Windows.Forms.CheckBox
    Friend WithEvents cbAlertWindowEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents cbFrameShow As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Tab page that holds the POP3 receive controls declared below it, through tbPop3LatestDate
    ''' and its two reset and set-now buttons.
    ''' </summary>
    Friend WithEvents tpPopReceive As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cbPop3SubjectCheck As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbPop3SubjectText As System.Windows.Forms.TextBox
    Friend WithEvents btnReceiveTest As System.Windows.Forms.Button
    Friend WithEvents cbPop3Port As System.Windows.Forms.ComboBox
    Friend WithEvents tbPop3Passwd As System.Windows.Forms.TextBox
    Friend WithEvents tbPop3Account As System.Windows.Forms.TextBox
    Friend WithEvents tbPop3Server As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cbPop3AutoCreate As System.Windows.Forms.CheckBox
    Friend WithEvents nudPop3Interval As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnLatestDateReset As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents tbPop3LatestDate As System.Windows.Forms.TextBox
    Friend WithEvents cbPop3UseSSL As System.Windows.Forms.CheckBox
    Friend WithEvents cbPop3UseAPOP As System.Windows.Forms.CheckBox
    Friend WithEvents btnLatestDateSetNow As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents tbTitleFormatNotice As System.Windows.Forms.TextBox
    Friend WithEvents nudAlertMailTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudAlertFirstTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents nudPop3FirstTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cbSmtpUseSSL As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' The concatenation yields Japanese tooltip text saying that separating addresses with "," or
    ''' ";" lets several addresses be entered.
    ''' </summary>
    Public Const ADDRESS_TOOL_TIP As String = """,""" & " もしくは " & """;""" & " で区切ると複数アドレスを指定できます。"
    ''' <summary>
    ''' Status texts meaning "the specified file exists" and "does not exist", for reporting a file
    ''' check to the user.
    ''' </summary>
    Public Const STATUS_EXIST_YES As String = "指定されたファイルは存在します。"
    Public Const STATUS_EXIST_NO As String = "指定されたファイルは存在しません。"

    ''' <summary>
    ''' InitializeComponent runs first, so any code that reads these control fields after
    ''' construction sees them already set.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form dispose even if disposing the components container
        ' throws.
        Try
            ' Components are released only when disposing is True, so a finalizer-driven call
            ' (False) leaves managed objects alone. The null check covers a form that never
            ' created the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
