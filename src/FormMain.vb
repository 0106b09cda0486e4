' Declares the fixed vocabulary and per-instance state of the main window: grid column indexes,
' default settings, configuration element names, Windows message numbers, native Windows imports
' and the fields that hold loaded settings and runtime flags. Many settings come as a trio of an
' INIT_ default, an ELE_ element name and an m_ field that holds the current value, so adding a
' setting usually means adding all three and keeping their names aligned. The column index
' constants follow the declaration order of the cm grid columns, so the two must change together.
' Dispose frees designer-owned components before the base form's own cleanup.
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container the designer fills with owned components; Dispose releases it only on an explicit
    ''' dispose and only when it was created.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents msmiLinkDeveloper As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msmiUpdateCheck As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The eighteen grid columns are declared in the same order as the constants REMOVE_COL_NO (0)
    ''' through TAG_COL_NO (17): the two check box columns take indexes 0 and 1 and the text columns
    ''' follow, so cmTitle matches THEMA_COL_NO and cmTag matches TAG_COL_NO.
    ''' </summary>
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

#Region "変数、定数、列挙::Const"

#Region "タグリスト列定義"
    ''' <summary>
    ''' Column indexes are Byte constants. Leading zeros such as 00 or 09 only pad the literals and
    ''' do not change the value. If a column is inserted or moved, every index after it must shift
    ''' to match.
    ''' </summary>
    Public Const REMOVE_COL_NO As Byte = 00
    Public Const UNREAD_COL_NO As Byte = 01
    Public Const THEMA_COL_NO As Byte = 02
    Public Const PRIORITY_COL_NO As Byte = 03
    Public Const STAGE_COL_NO As Byte = 04
    Public Const FINAL_COL_NO As Byte = 05
    Public Const CREATE_COL_NO As Byte = 06
    Public Const START_COL_NO As Byte = 07
    Public Const GOAL_COL_NO As Byte = 08
    Public Const SEND_COL_NO As Byte = 09
    Public Const PLAN_COL_NO As Byte = 10
    Public Const DO_COL_NO As Byte = 11
    Public Const CHECK_COL_NO As Byte = 12
    Public Const ACT_COL_NO As Byte = 13
    Public Const FILEPATH_COL_NO As Byte = 14
    Public Const COLOR_COL_NO As Byte = 15
    Public Const POST_COL_NO As Byte = 16
    Public Const TAG_COL_NO As Byte = 17
#End Region

#Region "タグ総数"
    ''' <summary>
    ''' Upper limit on the number of notes. As a Byte it can hold at most 255, so a larger limit
    ''' would need a wider type.
    ''' </summary>
    Public Const TAG_COUNT_MAX As Byte = 200        'MAX値
    ''' <summary>
    ''' Label texts shown next to the total and hidden note counts.
    ''' </summary>
    Public Const TAG_COUNT_TEXT As String = "付箋紙総数"     'タグ数文字列
    Public Const HIDE_TAG_COUNT_TEXT As String = "非表示数"     '非表示タグ数文字列
#End Region

#Region "タグ送信状態"
    ''' <summary>
    ''' Fixed Japanese texts for the sent and unsent states. Code that compares against them depends
    ''' on their exact characters.
    ''' </summary>
    Public Const TAG_POST_YES As String = "送信済"
    Public Const TAG_POST_NO As String = "未送信"
#End Region

#Region "フォント、デザインタイプ"
    ''' <summary>
    ''' Japanese names for the four font style combinations. The bold-italic name joins the bold and
    ''' italic names with a single space.
    ''' </summary>
    Public Const FONT_STYLE_REGULAR As String = "標準"
    Public Const FONT_STYLE_BOLD As String = "太字"
    Public Const FONT_STYLE_ITALIC As String = "斜体"
    Public Const FONT_STYLE_BOLD_ITALIC As String = "太字 斜体"
#End Region

#Region "ウィンドウアクティブハンドル"
    ''' <summary>
    ''' Standard GetWindow relation codes, passed as wFlag to GetWindow. For example, GW_HWNDNEXT
    ''' (2) returns the window below the given one in Z order, and GW_OWNER (4) returns its owner.
    ''' </summary>
    Public Const GW_HWNDFIRST As Integer = 0
    Public Const GW_HWNDLAST As Integer = 1
    Public Const GW_HWNDNEXT As Integer = 2
    Public Const GW_HWNDPREV As Integer = 3
    Public Const GW_OWNER As Integer = 4
    Public Const GW_CHILD As Integer = 5
#End Region

#Region "文字列最大長"
    Public Const MAX_BUF_SIZE As Integer = 512
#End Region

#Region "Windowsシャットダウンメッセージ"
    ''' <summary>
    ''' Windows sends WM_QUERYENDSESSION (&amp;H11) when the session is ending, so the form can tell
    ''' a shutdown apart from an ordinary close.
    ''' </summary>
    Public Const WM_QUERYENDSESSION As Integer = &H11
#End Region

#Region "達成日数ベース"
    Public Const BASE_FINAL_DAYS As Integer = 500000
#End Region

#Region "ミニ付箋移動幅"
    Public Const MOVE_WIDTH_VAL As Integer = 158
    Public Const MOVE_HEIGHT_VAL As Integer = 20
#End Region

#Region "初期値:システム"
    Public Const INIT_POST_URL As String = ""        '投稿先URL
    Public Const INIT_HELP_URL As String = "http://www.selratro.example/pdcapost/help/"    'ヘルプURL
    Public Const INIT_DEVELOPER_URL As String = "http://www.cydevex.example/"    '開発者サイトURL
    Public Const INIT_PDCASTUDY_URL As String = "http://www.cydevex.example/pdca/"    'PDCA塾URL
    Public Const INIT_DOWNLOAD_URL As String = "http://www.selratro.example/"    'ダウンロードURL
    ''' <summary>
    ''' The version query passes the same executable name as EXE_FILE_NAME, so renaming the
    ''' executable means changing both.
    ''' </summary>
    Public Const INIT_LATESTVER_URL As String = "http://service.selratro.example/version/version.php?name=pdcapost.exe"   '最新バージョンURL
    Public Const INIT_LOGIN_ID As String = ""        '投稿先ログインＩＤ
    Public Const INIT_LOGIN_PASSWD As String = ""        '投稿先ログインパスワード
    Public Const INIT_HEAD_SHOW_FLAG As Boolean = True      '付箋紙タイトルヘッダー表示フラグ
    Public Const INIT_IMAGE_SHOW_FLAG As Boolean = True      '付箋紙イメージ表示フラグ
    Public Const INIT_FRAME_SHOW_FLAG As Boolean = True      '付箋紙枠線表示フラグ
    Public Const INIT_FORM_SNAP_FLAG As Boolean = True      '付箋紙スナップフラグ
    ''' <summary>
    ''' Default number of days from start to goal. It is a Double, matching m_goalSetDay.
    ''' </summary>
    Public Const INIT_GOAL_SET_DAY As Double = 7         '初期達成目標日（デフォルト7日）
    ''' <summary>
    ''' The header colour is written as ARGB. &amp;HFF000000 means alpha FF with zero red, green and
    ''' blue, which is opaque black. Because the top bit is set, the Integer value is -16777216.
    ''' </summary>
    Public Const INIT_HEAD_COLOR As Integer = &HFF000000       'タイトルヘッダーカラー（ARGBで表現）
    Public Const INIT_SMTP_SERVER As String = ""
    ''' <summary>
    ''' The SMTP port default is text ("25"), while the POP3 port default at 131 is an Integer
    ''' (110), so each is read and stored in a different form.
    ''' </summary>
    Public Const INIT_SMTP_PORT As String = "25"
    Public Const INIT_SMTP_USESSL As Boolean = False
    Public Const INIT_MAIL_ACCOUNT As String = ""
    Public Const INIT_MAIL_PASSWD As String = ""
    Public Const INIT_MAIL_ADDRESS_FROM As String = ""
    Public Const INIT_MAIL_ADDRESS_TO As String = ""
    ''' <summary>
    ''' Cap on the mail-to history. Unlike most settings it has no ELE_ element name of its own.
    ''' </summary>
    Public Const INIT_MAIL_TO_HISTORY_LIMIT As Integer = 10
    Public Const INIT_ALERT_MAIL_ENABLED As Boolean = False
    Public Const INIT_ALERT_WINDOW_ENABLED As Boolean = True
    Public Const INIT_ALERT_MAIL_DAY As Double = 0
    Public Const INIT_ALERT_MAIL_TIME As Integer = 3600000
    Public Const INIT_ALERT_FIRST_TIME As Integer = 300000
    Public Const INIT_TITLE_FORMAT_ENABELED As Boolean = True
    Public Const INIT_TITLE_FORMAT_TEXT As String = "【ＰＤＣＡデスクトップ付箋】"
    Public Const INIT_TITLE_FORMAT_NOTICE As String = "【ＰＤＣＡデスクトップ付箋 お知らせ】"
    Public Const INIT_POP3_SERVER As String = ""
    Public Const INIT_POP3_PORT As Integer = 110
    Public Const INIT_POP3_ACCOUNT As String = ""
    Public Const INIT_POP3_PASSWD As String = ""
    Public Const INIT_POP3_AUTOCREATE As Boolean = False
    Public Const INIT_POP3_INTERVAL As Integer = 1800000
    Public Const INIT_POP3_FIRSTTIME As Integer = 300000
    Public Const INIT_POP3_SUBJECTCHECK As Boolean = True
    Public Const INIT_POP3_SUBJECTTEXT As String = "【ＰＤＣＡデスクトップ付箋】"
    ''' <summary>
    ''' The POP3 latest-date default is held as text, while m_pop3LatestDate is a Double, so loading
    ''' this default requires a conversion.
    ''' </summary>
    Public Const INIT_POP3_LATESTDATE As String = "2000/01/01 00:00:00"
    Public Const INIT_POP3_USEAPOP As Boolean = False
    Public Const INIT_POP3_USESSL As Boolean = False

    ''' <summary>
    ''' Defaults for the main window's outer frame: position (0,0) and a size of 600 by 300.
    ''' </summary>
    Public Const INIT_MAIN_LEFT As Integer = 0
    Public Const INIT_MAIN_TOP As Integer = 0
    Public Const INIT_MAIN_WIDTH As Integer = 600
    Public Const INIT_MAIN_HEIGHT As Integer = 300
    Public Const INIT_STARTUP_FLAG As Boolean = True        '確認フラグ
    Public Const INIT_FORM_VISIBLE As Boolean = True        '表示状態（初期値：表示）
    ''' <summary>
    ''' The window state default is stored as Byte from FormWindowState.Normal (0), while
    ''' m_formState has the enum type, so it must be converted back when applied.
    ''' </summary>
    Public Const INIT_FORM_STATE As Byte = System.Windows.Forms.FormWindowState.Normal  '画面状態（初期値：通常）

    ''' <summary>
    ''' Default grid column widths, one per column. Each width has a matching ELE_..._WIDTH element
    ''' name.
    ''' </summary>
    Public Const INIT_REMOVE_WIDTH As Integer = 72      '削除幅
    Public Const INIT_UNREAD_WIDTH As Integer = 68      '未読幅
    Public Const INIT_THEMA_WIDTH As Integer = 100      '題名幅
    Public Const INIT_CREATE_WIDTH As Integer = 112     '作成幅
    Public Const INIT_STAGE_WIDTH As Integer = 60       '局面幅
    Public Const INIT_PRIORITY_WIDTH As Integer = 72     '重要度幅
    Public Const INIT_START_WIDTH As Integer = 112     '開始幅
    Public Const INIT_GOAL_WIDTH As Integer = 112     '目標幅
    Public Const INIT_FINAL_DAY_WIDTH As Integer = 72 '達成迄日幅
    Public Const INIT_POST_WIDTH As Integer = 112     '送信幅
    Public Const INIT_PLAN_WIDTH As Integer = 100     '計画幅
    Public Const INIT_DO_WIDTH As Integer = 100     '実行幅
    Public Const INIT_CHECK_WIDTH As Integer = 100     '確認幅
    Public Const INIT_ACT_WIDTH As Integer = 100     '対応幅
    Public Const INIT_FILEPATH_WIDTH As Integer = 600     'FilePath幅
    Public Const INIT_COLOR_WIDTH As Integer = 42      'カラー幅
    Public Const INIT_SEND_WIDTH As Integer = 100      '送信日時幅

    ''' <summary>
    ''' Sixteen custom colour defaults, one for each ELE_CUSTOM_COLOR name, all held as Integer as
    ''' in m_arColors. The first eight differ from each other, and the last eight are all
    ''' &amp;HFFFFFF.
    ''' </summary>
    Public Const INIT_CUSTOM_COLOR1 As Integer = &HC0FFFF
    Public Const INIT_CUSTOM_COLOR2 As Integer = &HFFC0FF
    Public Const INIT_CUSTOM_COLOR3 As Integer = &HFFFFC0
    Public Const INIT_CUSTOM_COLOR4 As Integer = &HC0FFC0
    Public Const INIT_CUSTOM_COLOR5 As Integer = &HFFC0C0
    Public Const INIT_CUSTOM_COLOR6 As Integer = &HDCDCDC
    Public Const INIT_CUSTOM_COLOR7 As Integer = &H99CCFF
    Public Const INIT_CUSTOM_COLOR8 As Integer = &HCCFF99
    Public Const INIT_CUSTOM_COLOR9 As Integer = &HFFFFFF
    Public Const INIT_CUSTOM_COLOR10 As Integer = &HFFFFFF
    Public Const INIT_CUSTOM_COLOR11 As Integer = &HFFFFFF
    Public Const INIT_CUSTOM_COLOR12 As Integer = &HFFFFFF
    Public Const INIT_CUSTOM_COLOR13 As Integer = &HFFFFFF
    Public Const INIT_CUSTOM_COLOR14 As Integer = &HFFFFFF
    Public Const INIT_CUSTOM_COLOR15 As Integer = &HFFFFFF
    Public Const INIT_CUSTOM_COLOR16 As Integer = &HFFFFFF

    Public Const INIT_SPLASH_FLAG As Boolean = True
    Public Const INIT_BACKGROUND_FLAG As Boolean = False
    Public Const INIT_BACKGROUND_PATH As String = ""
    ''' <summary>
    ''' The background layout defaults to Stretch (value 1 of EBackgroundLayout).
    ''' </summary>
    Public Const INIT_BACKGROUND_LAYOUT As EBackgroundLayout = EBackgroundLayout.Stretch
#End Region

#Region "初期値:付箋紙書式"
#End Region

#Region "コンフィグファイル名"
    ''' <summary>
    ''' Base name of the configuration file, given without an extension.
    ''' </summary>
    Public Const CONFIG_FILE_NAME As String = "pdcapost"
#End Region

#Region "ファイル名"
    ''' <summary>起動ファイル名</summary>
    Public Const EXE_FILE_NAME As String = "pdcapost.exe"
    ''' <summary>パスワードファイル</summary>
    Public Const PWD_FILE_NAME As String = "pdcapost.pwf"
    ''' <summary>リンクファイル名</summary>
    Public Const LNK_FILE_NAME As String = "ＰＤＣＡデスクトップ付箋.lnk"
#End Region

#Region "暗号化キー"
    Public Const ENCRYPT_KEY_STRING As String = "ENCRYPT_KEY_PLACEHOLDER"
    Public Const DES_KEY_STRING As String = "DES_KEY!"
#End Region

#Region "改行文字"
    ''' <summary>
    ''' Carriage return followed by line feed.
    ''' </summary>
    Public Const CHAR_CR_LF As String = vbCrLf
#End Region

#Region "データノード名：コンフィグ"
    ''' <summary>
    ''' Node names and the ELE_ element names below are the keys for the configuration data.
    ''' Renaming any of them leaves values saved under the old name unmatched.
    ''' </summary>
    Public Const NODE_START_ROOT As String = "Root"
    Public Const NODE_START_POST As String = "Post"
    Public Const NODE_START_COMMON As String = "Common"
#End Region

#Region "データエレメント名：システム情報"
    ''' <summary>
    ''' The highest issued tag number has an element name but no INIT_ default; the counterpart
    ''' field is m_tagId.
    ''' </summary>
    Public Const ELE_MAX_TAG_ID As String = "MaxTagId"
    Public Const ELE_POST_URL As String = "PostUrl"
    Public Const ELE_HELP_URL As String = "HelpUrl"
    Public Const ELE_LOGIN_ID As String = "LoginId"
    Public Const ELE_LOGIN_PASSWD As String = "LoginPasswd"
    Public Const ELE_HEAD_SHOW_FLAG As String = "HeadShowFlag"
    Public Const ELE_IMAGE_SHOW_FLAG As String = "ImageShowFlag"
    Public Const ELE_FRAME_SHOW_FLAG As String = "FrameShowFlag"
    Public Const ELE_FORM_SNAP_FLAG As String = "FormSnapFlag"
    Public Const ELE_GOAL_SET_DAY As String = "GoalSetDay"
    Public Const ELE_HEAD_COLOR As String = "HeadColor"
    Public Const ELE_SMTP_SERVER As String = "SmtpServer"
    Public Const ELE_SMTP_PORT As String = "SmtpPort"
    Public Const ELE_SMTP_USESSL As String = "SmtpUseSSL"
    Public Const ELE_MAIL_ACCOUNT As String = "MailAccount"
    Public Const ELE_MAIL_PASSWD As String = "MailPasswd"
    Public Const ELE_MAIL_ADDRESS_FROM As String = "MailAddressFrom"
    Public Const ELE_MAIL_ADDRESS_TO As String = "MailAddressTo"
    Public Const ELE_MAIL_TO_HISTORY As String = "MailToHistory"
    Public Const ELE_ALERT_MAIL_ENABLED As String = "AlertMailEnabled"
    Public Const ELE_ALERT_WINDOW_ENABLED As String = "AlertWindowEnabled"
    Public Const ELE_ALERT_MAIL_DAY As String = "AlertMailDay"
    Public Const ELE_ALERT_MAIL_TIME As String = "AlertMailTime"
    Public Const ELE_ALERT_FIRST_TIME As String = "AlertFirstTime"
    Public Const ELE_TITLE_FORMAT_ENABLED As String = "TitleFormatEnabled"
    Public Const ELE_TITLE_FORMAT_TEXT As String = "TitleFormatText"
    Public Const ELE_TITLE_FORMAT_NOTICE As String = "TitleFormatNotice"

    Public Const ELE_POP3_SERVER As String = "Pop3Server"
    Public Const ELE_POP3_PORT As String = "Pop3Port"
    Public Const ELE_POP3_ACCOUNT As String = "Pop3Account"
    Public Const ELE_POP3_PASSWD As String = "Pop3Passwd"
    Public Const ELE_POP3_AUTOCREATE As String = "Pop3AutoCreate"
    Public Const ELE_POP3_INTERVAL As String = "Pop3Interval"
    Public Const ELE_POP3_FIRSTTIME As String = "Pop3FirstTime"
    Public Const ELE_POP3_SUBJECTCHECK As String = "Pop3SubjectCheck"
    Public Const ELE_POP3_SUBJECTTEXT As String = "Pop3SubjectText"
    Public Const ELE_POP3_LATESTDATE As String = "Pop3LatestDate"
    Public Const ELE_POP3_USEAPOP As String = "Pop3UseAPOP"
    Public Const ELE_POP3_USESSL As String = "Pop3UseSSL"

    Public Const ELE_MAIN_LEFT As String = "MainLeft"
    Public Const ELE_MAIN_TOP As String = "MainTop"
    Public Const ELE_MAIN_WIDTH As String = "MainWidth"
    Public Const ELE_MAIN_HEIGHT As String = "MainHeight"
    ''' <summary>
    ''' Pairs with INIT_STARTUP_FLAG and m_confirmFlag. Their names differ, but the comments on both
    ''' describe the same confirm flag.
    ''' </summary>
    Public Const ELE_CONFIRM_FLAG As String = "ConfirmFlag"
    Public Const ELE_FORM_VISIBLE As String = "FormVisible"
    Public Const ELE_FORM_STATE As String = "FormState"
    Public Const ELE_REMOVE_WIDTH As String = "RemoveWidth"   '削除幅
    Public Const ELE_UNREAD_WIDTH As String = "UnreadWidth"   '未読幅
    Public Const ELE_THEMA_WIDTH As String = "ThemaWidth"    '題名幅
    Public Const ELE_CREATE_WIDTH As String = "CreateWidth"   '作成幅
    Public Const ELE_STAGE_WIDTH As String = "StageWidth"    '局面幅
    Public Const ELE_PRIORITY_WIDTH As String = "PriorityWidth" '重要度幅
    Public Const ELE_START_WIDTH As String = "StartWidth"    '開始幅
    Public Const ELE_GOAL_WIDTH As String = "GoalWidth"     '目標幅
    Public Const ELE_FINAL_DAY_WIDTH As String = "FinalDayWidth"   '達成迄日幅
    Public Const ELE_SEND_WIDTH As String = "SendWidth"     '日付時間送信幅
    Public Const ELE_POST_WIDTH As String = "PostWidth"      'クリップ済幅
    Public Const ELE_PLAN_WIDTH As String = "PlanWidth"     '計画幅
    Public Const ELE_DO_WIDTH As String = "DoWidth"      '実行幅
    Public Const ELE_CHECK_WIDTH As String = "CheckWidth"    '確認幅
    Public Const ELE_ACT_WIDTH As String = "ActWidth"      '対応幅
    Public Const ELE_FILEPATH_WIDTH As String = "FilePathWidth" 'FilePath幅
    Public Const ELE_COLOR_WIDTH As String = "ColorWidth"   'カラー幅

    Public Const ELE_CUSTOM_COLOR1 As String = "CustomColor1"
    Public Const ELE_CUSTOM_COLOR2 As String = "CustomColor2"
    Public Const ELE_CUSTOM_COLOR3 As String = "CustomColor3"
    Public Const ELE_CUSTOM_COLOR4 As String = "CustomColor4"
    Public Const ELE_CUSTOM_COLOR5 As String = "CustomColor5"
    Public Const ELE_CUSTOM_COLOR6 As String = "CustomColor6"
    Public Const ELE_CUSTOM_COLOR7 As String = "CustomColor7"
    Public Const ELE_CUSTOM_COLOR8 As String = "CustomColor8"
    Public Const ELE_CUSTOM_COLOR9 As String = "CustomColor9"
    Public Const ELE_CUSTOM_COLOR10 As String = "CustomColor10"
    Public Const ELE_CUSTOM_COLOR11 As String = "CustomColor11"
    Public Const ELE_CUSTOM_COLOR12 As String = "CustomColor12"
    Public Const ELE_CUSTOM_COLOR13 As String = "CustomColor13"
    Public Const ELE_CUSTOM_COLOR14 As String = "CustomColor14"
    Public Const ELE_CUSTOM_COLOR15 As String = "CustomColor15"
    Public Const ELE_CUSTOM_COLOR16 As String = "CustomColor16"

    Public Const ELE_SPLASH_FLAG As String = "SplashFlag"       'スプラッシュフラグ
    Public Const ELE_BACKGROUND_FLAG As String = "BackgroundFlag"   '背景画像表示フラグ
    Public Const ELE_BACKGROUND_PATH As String = "BackgroundPath"       'パス
    Public Const ELE_BACKGROUND_LAYOUT As String = "BackgroundLayout"    'レイアウト
#End Region

#Region "ユーザー定義メッセージ"
    ''' <summary>
    ''' WM_USER (&amp;H400, 1024) starts the range of private window messages. Adding 100 to 103
    ''' gives 1124 to 1127, one message each for mail receive success, receive failure, send success
    ''' and send failure.
    ''' </summary>
    Public Const WM_USER As Integer = &H400
    Public Const WM_USER_MAILRECEIVE_COMPLETE As Integer = WM_USER + 100
    Public Const WM_USER_MAILRECEIVE_FAILURE As Integer = WM_USER + 101
    Public Const WM_USER_MAILSEND_COMPLETE As Integer = WM_USER + 102
    Public Const WM_USER_MAILSEND_FAILURE As Integer = WM_USER + 103
#End Region
#End Region

#Region "変数、定数、列挙::Enum"
    ''' <summary>背景レイアウト</summary>
    Public Enum EBackgroundLayout As Byte
        ''' <summary>
        ''' Values are stored as Byte, so a saved layout is a number from 0 to 3 that maps back to
        ''' one of these four members.
        ''' </summary>
        Tile = 0
        Stretch = 1
        Fit = 2
        Center = 3
    End Enum
#End Region

#Region "宣言::DLL"
    ''' <summary>
    ''' GetDC, ExtractIcon and DrawIcon take a device context, an icon from an executable and a
    ''' drawing call that paints that icon onto the context at X,Y.
    ''' </summary>
    <DllImport("user32.dll")> _
    Private Shared Function GetDC(ByVal hwnd As System.IntPtr) As System.IntPtr
    End Function

    <DllImport("shell32.dll")> _
    Private Shared Function ExtractIcon(ByVal hInst As Int32, ByVal lpszExeFileName As String, ByVal nIconIndex As Int32) As System.IntPtr
    End Function

    <DllImport("user32.dll")> _
    Private Shared Function DrawIcon(ByVal hDc As System.IntPtr, ByVal X As Int32, ByVal Y As Int32, ByVal hIcon As System.IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Returns the handle of the window the user is currently working in.
    ''' </summary>
    <DllImport("user32.dll")> _
    Private Shared Function GetForegroundWindow() As System.IntPtr
    End Function

    ''' <summary>
    ''' Walks window relationships. wFlag takes one of the GW_ codes declared above.
    ''' </summary>
    Public Declare Function GetWindow Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal wFlag As Integer) As IntPtr

    ''' <summary>
    ''' Bound to the ANSI entry point. A ByVal String in a Declare statement is marshalled so the
    ''' function can write into it, so the string passed must already hold at least nMaxCount
    ''' characters. The return value is the number of characters copied.
    ''' </summary>
    Public Declare Function GetWindowText Lib "user32.dll" Alias "GetWindowTextA" (ByVal hWnd As IntPtr, _
                                         ByVal lpString As String, _
                                         ByVal nMaxCount As Integer) As Integer

    ''' <summary>
    ''' Environment.TickCount is a signed Int32 that turns negative after about 24.9 days of uptime.
    ''' Masking it into a Long gives the unsigned 0 to 4294967295 range; for example, a TickCount of
    ''' -1 becomes 4294967295, so the value keeps counting up until it wraps to 0.
    ''' </summary>
    Public Shared Function timeGetTime() As Long
        Return Environment.TickCount And &HFFFFFFFFL
    End Function
#End Region

#Region "変数::ローカル変数"
    ''' <summary>
    ''' Current highest tag number, the counterpart of ELE_MAX_TAG_ID. m_alOrders is an untyped
    ''' ArrayList, so its items are read back as Object.
    ''' </summary>
    Private m_tagId As Integer
    Private m_alOrders As ArrayList

    ''' <summary>
    ''' Settings loaded from configuration. Each field mirrors the INIT_ default and ELE_ name of
    ''' the same setting.
    ''' </summary>
    Private m_postUrl As String        '投稿先URL
    Private m_loginId As String        '投稿先ID
    Private m_loginPasswd As String    '投稿先パスワード
    Private m_tagItems As CTagItems
    Private m_headShowFlag As Boolean
    Private m_imageShowFlag As Boolean
    Private m_frameShowFlag As Boolean
    Private m_formSnapFlag As Boolean
    Private m_goalSetDay As Double
    Private m_helpUrl As String        'ヘルプURL
    Private m_smtpServer As String
    Private m_smtpPort As String
    Private m_smtpUseSSL As String
    Private m_mailAccount As String
    Private m_mailPasswd As String
    Private m_mailAddressFrom As String
    Private m_mailAddressTo As String
    Private m_mailToHistory As String
    Private m_alertMailEnabled As Boolean
    Private m_alertWindowEnabled As Boolean
    Private m_alertMailDay As Double
    Private m_alertMailTime As Integer
    Private m_alertFirstTime As Integer
    Private m_titleFormatEnabled As Boolean
    Private m_titleFormatText As String
    Private m_titleFormatNotice As String
    Private m_pop3Server As String
    Private m_pop3Port As Integer
    Private m_pop3Account As String
    Private m_pop3Passwd As String
    Private m_pop3AutoCreate As Boolean
    Private m_pop3Interval As Integer
    Private m_pop3FirstTime As Integer
    Private m_pop3SubjectCheck As Boolean
    Private m_pop3SubjectText As String
    ''' <summary>
    ''' Kept as a Double rather than a Date or text, unlike its INIT_ default.
    ''' </summary>
    Private m_pop3LatestDate As Double
    Private m_pop3UseAPOP As Boolean
    Private m_pop3UseSSL As Boolean
    '** コンフィグ情報 **'
    Private m_mainLeft As Integer       '外枠レフト位置
    Private m_mainTop As Integer       '外枠トップ位置
    Private m_mainWidth As Integer       '外枠幅
    Private m_mainHeight As Integer       '外枠高さ
    Private m_confirmFlag As Boolean       '確認フラグ
    Private m_formVisible As Boolean        '表示状態
    Private m_formState As Windows.Forms.FormWindowState    '状態

    '*** カスタムカラー情報 ***
    Private m_arColors() As Integer

    ''' <summary>
    ''' Splash and background settings. m_backgroundLayout uses the enum directly, while the saved
    ''' form is a Byte.
    ''' </summary>
    Private m_splashFlag As Boolean    'スプラッシュフラグ
    Private m_backgroundFlag As Boolean '背景表示フラグ
    Private m_backgroundPath As String  '背景ファイルパス
    Private m_backgroundLayout As EBackgroundLayout '背景レイアウト

    Private m_firstalert As Boolean ''最初のアラーム
    ''' <summary>初All表示なら Rowに対する左余白</summary>
    Private m_tagLeft As Integer
    ''' <summary>初All表示なら Rowに対する上余白</summary>
    Private m_tagTop As Integer
    ''' <summary>ベース作成時の付箋の左位置</summary>
    Private m_baseLeft As Integer
    ''' <summary>非表示タグ数</summary>
    Private m_hideTagCount As Integer
    ''' <summary>背景画像</summary>
    Private m_backImage As Image
    Private m_exclusiveFlag As Boolean
    Private m_stopFlag As Boolean
    ''' <summary>
    ''' Holds a Long, the same type that timeGetTime returns.
    ''' </summary>
    Private m_startTime As Long
    Private m_timerCountAlert As Long
    ''' <summary>
    ''' Counter for the POP3 receive cycle, alongside m_timerCountAlert for alerts.
    ''' </summary>
    Private m_timerCountReceive As Long     'Pop3受信カウンタ
    Private m_setPasswd As String
    Private m_passwdModifyFlag As Boolean
    Private m_pwkModifyFlag As Boolean
    Private m_xmlEnabled As Boolean     'XML化が可能か
#End Region

#Region "変数::共有変数（付箋別スレッドアクセス）"
    ''' <summary>
    ''' Mail worker objects and the list of notes being sent. mailSendThread is Friend, so other
    ''' classes in the assembly can reach it. ArrayList has no locking of its own, so any access to
    ''' mailSendingTags from more than one thread needs outside synchronisation.
    ''' </summary>
    Private mailReceiveThread As CMailReceiveThread
    Friend mailSendThread As CMailSendThread
    Private mailSendingTags As ArrayList
#End Region

    ''' <summary>
    ''' Marks the method so the debugger steps over it as non-user code.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Owned components are disposed only on an explicit Dispose call, not during
            ' finalization, when other managed objects may already have been collected.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sitting in Finally, the base Form cleanup runs even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
