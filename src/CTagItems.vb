' Holds the content, dates, flags, position and display settings of one tag, and moves them
' between memory and an XML file. The fields form two groups, each with its own set of methods:
' tag content and state (InitTagMember, SetTagMember, WriteTagInfo, ReadTagInfo) and display
' settings (InitDefaultMember, SetDefaultMember, WriteDefaultInfo, ReadDefaultInfo). On save,
' WriteTagInfo opens one Post element and lets WriteDefaultInfo write the settings into it. It
' then adds the tag fields, turning each value into text and passing it through the CCrypter. On
' load, each element is found by name through GetDataByXML, which decrypts the text or falls back
' to a default, and the result is converted back to the field's type. A new object has no values
' until an Init, Set or Read method fills it.
#Region "Option&Import"
Option Strict On
Imports System.Drawing
Imports System.Windows
#End Region
''' <summary>
''' The id stands apart from both groups: no Init, Set, Write or Read method touches m_tagId, so
''' only the two-argument constructor or the TagID setter changes it.
''' </summary>
Public Class CTagItems
#Region "定数宣言"
    '---xml保存関連---
    'nodeのelement名
    Public Const ELE_TAG_ID As String = "TagId"
    ''' <summary>
    ''' Element names inside a Post element. Writer and reader must use the same constant for a
    ''' field, and names must stay distinct across both groups, because GetDataByXML takes the first
    ''' element with a name anywhere in the node.
    ''' </summary>
    Public Const ELE_CREATE_DATE As String = "CreateDate"
    Public Const ELE_START_DATE As String = "StartDate"
    Public Const ELE_GOAL_DATE As String = "GoalDate"
    Public Const ELE_POST_DATE As String = "PostDate"
    Public Const ELE_REMOVE_DATE As String = "RemoveDate"
    Public Const ELE_THEMA_TEXT As String = "ThemaText"
    Public Const ELE_PLAN_TEXT As String = "PlanText"
    Public Const ELE_DO_TEXT As String = "DoText"
    Public Const ELE_CHECK_TEXT As String = "CheckText"
    Public Const ELE_ACT_TEXT As String = "ActText"
    Public Const ELE_FILEPATH_TEXT As String = "FilePathText"
    Public Const ELE_THEMA_UPDATE As String = "ThemaUpdate"
    Public Const ELE_PLAN_UPDATE As String = "PlanUpdate"
    Public Const ELE_DO_UPDATE As String = "DoUpdate"
    Public Const ELE_CHECK_UPDATE As String = "CheckUpdate"
    Public Const ELE_ACT_UPDATE As String = "ActUpdate"
    Public Const ELE_START_UPDATE As String = "StartUpdate"
    Public Const ELE_GOAL_UPDATE As String = "GoalUpdate"
    Public Const ELE_PRIORITY_UPDATE As String = "PriorityUpdate"
    Public Const ELE_PRIORITY_VALUE As String = "PriorityValue"
    Public Const ELE_TAG_LEFT As String = "TagLeft"
    Public Const ELE_TAG_TOP As String = "TagTop"
    ''' <summary>
    ''' The constant's name differs from its text; the file carries RemoveFlag.
    ''' </summary>
    Public Const ELE_DEL_FLAG As String = "RemoveFlag"
    Public Const ELE_ALERT_MAIL_FLAG As String = "AlertMailFlag"
    Public Const ELE_SIMPLE_SIZE_FLAG As String = "SimpleSizeFlag"
    Public Const ELE_UNREAD_FLAG As String = "UnreadFlag"
    Public Const ELE_BACK_COLOR As String = "BackColor"
    Public Const ELE_THEMA_FONT_COLOR As String = "ThemaFontColor"
    Public Const ELE_PDCA_FONT_COLOR As String = "PdcaFontColor"
    Public Const ELE_HEAD_FONT_COLOR As String = "HeadFontColor"
    Public Const ELE_TAG_OPACITY As String = "TagOpacity"
    Public Const ELE_THEMA_FONT_SIZE As String = "ThemaFontSize"
    Public Const ELE_PDCA_FONT_SIZE As String = "PdcaFontSize"
    Public Const ELE_THEMA_FONT_NAME As String = "ThemaFontName"
    Public Const ELE_PDCA_FONT_NAME As String = "PdcaFontName"
    Public Const ELE_THEMA_FONT_STYLE As String = "ThemaFontStyle"
    Public Const ELE_PDCA_FONT_STYLE As String = "PdcaFontStyle"
    Public Const ELE_TAG_WIDTH As String = "TagWidth"
    Public Const ELE_TAG_HEIGHT As String = "TagHeight"
    '---初期値---
    Public Const INIT_POST_DATE As Date = Nothing
    Public Const INIT_REMOVE_DATE As Date = Nothing
    Public Const INIT_THEMA_TEXT As String = ""
    Public Const INIT_PLAN_TEXT As String = ""
    Public Const INIT_DO_TEXT As String = ""
    Public Const INIT_CHECK_TEXT As String = ""
    Public Const INIT_ACT_TEXT As String = ""
    Public Const INIT_FILEPATH_TEXT As String = ""
    ''' <summary>
    ''' Nothing for a Date is its default value, the same instant as Date.MinValue. Every update
    ''' date therefore starts at that minimum until it is set, and ReadTagInfo uses CStr of these
    ''' constants as fallback text.
    ''' </summary>
    Public Const INIT_THEMA_UPDATE As Date = Nothing
    Public Const INIT_PLAN_UPDATE As Date = Nothing
    Public Const INIT_DO_UPDATE As Date = Nothing
    Public Const INIT_CHECK_UPDATE As Date = Nothing
    Public Const INIT_ACT_UPDATE As Date = Nothing
    Public Const INIT_START_UPDATE As Date = Nothing
    Public Const INIT_GOAL_UPDATE As Date = Nothing
    Public Const INIT_PRIORITY_UPDATE As Date = Nothing
    Public Const INIT_PRIORITY_VALUE As Byte = 3
    Public Const INIT_TAG_LEFT As Integer = 0
    Public Const INIT_TAG_TOP As Integer = 0
    Public Const INIT_DEL_FLAG As Boolean = False
    Public Const INIT_ALERT_MAIL_FLAG As Boolean = False
    Public Const INIT_SIMPLE_SIZE_FLAG As Boolean = False
    ''' <summary>
    ''' New tags start unread; this is the only flag whose starting value is True.
    ''' </summary>
    Public Const INIT_UNREAD_FLAG As Boolean = True
    ''' <summary>
    ''' These hex literals have the top bit set, so the Integers are negative and are saved as
    ''' signed decimals. For example, &amp;HFF000000 is written as -16777216, and CInt reads it back
    ''' to the same value.
    ''' </summary>
    Public Const INIT_BACK_COLOR As Integer = &HFFFFFFC0
    Public Const INIT_THEMA_FONT_COLOR As Integer = &HFF000000
    Public Const INIT_PDCA_FONT_COLOR As Integer = &HFF000000
    Public Const INIT_HEAD_FONT_COLOR As Integer = &HFF000000
    ''' <summary>
    ''' Saved with CStr and read with CDbl; both follow the current culture's decimal separator.
    ''' </summary>
    Public Const INIT_TAG_OPACITY As Double = 1.0
    Public Const INIT_THEMA_FONT_SIZE As Single = 9.0!
    Public Const INIT_PDCA_FONT_SIZE As Single = 9.0!
    Public Const INIT_THEMA_FONT_NAME As String = "MS UI Gothic"
    Public Const INIT_PDCA_FONT_NAME As String = "MS UI Gothic"
    Public Const INIT_THEMA_FONT_STYLE As FontStyle = FontStyle.Regular
    Public Const INIT_PDCA_FONT_STYLE As FontStyle = FontStyle.Regular
    Public Const INIT_TAG_WIDTH As Integer = 330
    Public Const INIT_TAG_HEIGHT As Integer = 310
    Public Const INIT_IMAGE_PATH As String = ""
#End Region
#Region "メンバ変数"
    ''' <summary>
    ''' Held as an Integer but exposed by TagID as text.
    ''' </summary>
    Private m_tagId As Integer             'ID
    Private m_createDate As DateTime        '作成日
    Private m_startDate As DateTime         '開始日
    Private m_goalDate As DateTime          '目標日
    Private m_postDate As DateTime          '投稿日時
    Private m_removeDate As DateTime        '消去日
    Private m_themaText As String           'テーマ文字列
    Private m_planText As String            'PLAN文字列
    Private m_doText As String              'DO文字列
    Private m_checkText As String           'CHECK文字列
    Private m_actText As String             'ACT文字列
    Private m_filepathText As String        'ファイルパス文字列
    Private m_themaUpdate As DateTime      'テーマ更新日
    Private m_planUpdate As DateTime       'plan更新日
    Private m_doUpdate As DateTime         'Do更新日
    Private m_checkUpdate As DateTime      'CHECK更新日
    Private m_actUpdate As DateTime        'ACT更新日
    Private m_startUpdate As DateTime      'START更新日時
    Private m_goalUpdate As DateTime       'GOAL更新日時
    Private m_priorityUpdate As DateTime   '優先度更新日
    Private m_priorityValue As Byte        '優先度(0-5)
    Private m_tagLeft As Integer           'タグ座標Left
    Private m_tagTop As Integer            'タグ座標Top
    Private m_removeFlag As Boolean        '消去フラグ
    Private m_alertMailFlag As Boolean     'アラートメールフラグ
    Private m_simpleSizeFlag As Boolean    '簡易表示フラグ
    Private m_unreadFlag As Boolean        '未読フラグ
    '以下、デフォルトと全個別設定
    Private m_backColor As Integer
    ''' <summary>
    ''' This field and the others from m_backColor down are the display settings group, handled
    ''' together by the Default methods; the fields above it, apart from the id, belong to the
    ''' TagMember and TagInfo methods.
    ''' </summary>
    Private m_themaFontColor As Integer
    Private m_pdcaFontColor As Integer
    Private m_headFontColor As Integer
    Private m_tagOpacity As Double
    Private m_themaFontSize As Single
    Private m_pdcaFontSize As Single
    Private m_themaFontName As String
    Private m_pdcaFontName As String
    ''' <summary>
    ''' Kept as the enum, but saved and read as its integer value.
    ''' </summary>
    Private m_themaFontStyle As FontStyle
    Private m_pdcaFontStyle As FontStyle
    Private m_tagWidth As Integer
    Private m_tagHeight As Integer
#End Region
#Region "コンストラクタ"
    ''' <summary>
    ''' Leaves every field at its type default: strings Nothing, numbers 0, dates the minimum. Run
    ''' the Init, Set or Read methods before relying on any value.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Copies everything except the id from items, so the result is a duplicate under tagID. items
    ''' is read directly, so a Nothing argument throws NullReferenceException.
    ''' </summary>
    Public Sub New(ByVal tagID As Integer, ByVal items As CTagItems)
        m_tagId = tagID
        Me.SetTagMember(items)
        Me.SetDefaultMember(items)
    End Sub
#End Region
#Region "プロパティ"

    ''' <summary>
    ''' Exposes the Integer id as text. The setter uses CInt, so "12" stores 12, "2.5" rounds to 2,
    ''' and non-numeric text throws InvalidCastException.
    ''' </summary>
    Public Property TagID() As String
        Get
            Return CStr(m_tagId)
        End Get
        Set(ByVal Value As String)
            m_tagId = CInt(Value)
        End Set
    End Property
    Public Property ThemaText() As String
        Get
            Return m_themaText
        End Get
        Set(ByVal Value As String)
            m_themaText = Value
        End Set
    End Property
    Public Property CreateDate() As Date
        Get
            Return m_createDate
        End Get
        Set(ByVal Value As Date)
            m_createDate = Value
        End Set
    End Property
    Public Property PlanText() As String
        Get
            Return m_planText
        End Get
        Set(ByVal Value As String)
            m_planText = Value
        End Set
    End Property
    Public Property DoText() As String
        Get
            Return m_doText
        End Get
        Set(ByVal Value As String)
            m_doText = Value
        End Set
    End Property
    Public Property CheckText() As String
        Get
            Return m_checkText
        End Get
        Set(ByVal Value As String)
            m_checkText = Value
        End Set
    End Property
    Public Property ActText() As String
        Get
            Return m_actText
        End Get
        Set(ByVal Value As String)
            m_actText = Value
        End Set
    End Property
    Public Property FilePathText() As String
        Get
            Return m_filepathText
        End Get
        Set(ByVal Value As String)
            m_filepathText = Value
        End Set
    End Property
    
    ''' <summary>
    ''' Colors are kept as raw Integers; nothing in this class converts them to or from another
    ''' color type.
    ''' </summary>
    Public Property BackColor() As Integer
        Get
            Return m_backColor
        End Get
        Set(ByVal Value As Integer)
            m_backColor = Value
        End Set
    End Property

    Public Property ThemaFontColor() As Integer
        Get
            Return m_themaFontColor
        End Get
        Set(ByVal Value As Integer)
            m_themaFontColor = Value
        End Set
    End Property

    Public Property PdcaFontColor() As Integer
        Get
            Return m_pdcaFontColor
        End Get
        Set(ByVal Value As Integer)
            m_pdcaFontColor = Value
        End Set
    End Property
    Public Property HeadFontColor() As Integer
        Get
            Return m_headFontColor
        End Get
        Set(ByVal Value As Integer)
            m_headFontColor = Value
        End Set
    End Property

    Public Property ThemaUpdate() As Date
        Get
            Return m_themaUpdate
        End Get
        Set(ByVal Value As Date)
            m_themaUpdate = Value
        End Set
    End Property
    Public Property PlanUpdate() As Date
        Get
            Return m_planUpdate
        End Get
        Set(ByVal Value As Date)
            m_planUpdate = Value
        End Set
    End Property
    Public Property DoUpdate() As Date
        Get
            Return m_doUpdate
        End Get
        Set(ByVal Value As Date)
            m_doUpdate = Value
        End Set
    End Property
    Public Property CheckUpdate() As Date
        Get
            Return m_checkUpdate
        End Get
        Set(ByVal Value As Date)
            m_checkUpdate = Value
        End Set
    End Property
    Public Property ActUpdate() As Date
        Get
            Return m_actUpdate
        End Get
        Set(ByVal Value As Date)
            m_actUpdate = Value
        End Set
    End Property
    Public Property StartUpdate() As Date
        Get
            Return m_startUpdate
        End Get
        Set(ByVal Value As Date)
            m_startUpdate = Value
        End Set
    End Property
    Public Property GoalUpdate() As Date
        Get
            Return m_goalUpdate
        End Get
        Set(ByVal Value As Date)
            m_goalUpdate = Value
        End Set
    End Property
    Public Property PriorityUpdate() As Date
        Get
            Return m_priorityUpdate
        End Get
        Set(ByVal Value As Date)
            m_priorityUpdate = Value
        End Set
    End Property
  
    ''' <summary>
    ''' Stored exactly as given; no range is applied here, though the default is 1.0.
    ''' </summary>
    Public Property TagOpacity() As Double
        Get
            Return m_tagOpacity
        End Get
        Set(ByVal Value As Double)
            m_tagOpacity = Value
        End Set
    End Property

    Public Property StartDate() As Date
        Get
            Return m_startDate
        End Get
        Set(ByVal Value As Date)
            m_startDate = Value
        End Set
    End Property
    Public Property GoalDate() As Date
        Get
            Return m_goalDate
        End Get
        Set(ByVal Value As Date)
            m_goalDate = Value
        End Set
    End Property
    Public Property ThemaFontSize() As Single
        Get
            Return m_themaFontSize
        End Get
        Set(ByVal Value As Single)
            m_themaFontSize = Value
        End Set
    End Property
    Public Property PdcaFontSize() As Single
        Get
            Return m_pdcaFontSize
        End Get
        Set(ByVal Value As Single)
            m_pdcaFontSize = Value
        End Set
    End Property
    Public Property ThemaFontName() As String
        Get
            Return m_themaFontName
        End Get
        Set(ByVal Value As String)
            m_themaFontName = Value
        End Set
    End Property
    Public Property PdcaFontName() As String
        Get
            Return m_pdcaFontName
        End Get
        Set(ByVal Value As String)
            m_pdcaFontName = Value
        End Set
    End Property
    Public Property ThemaFontStyle() As FontStyle
        Get
            Return m_themaFontStyle
        End Get
        Set(ByVal Value As FontStyle)
            m_themaFontStyle = Value
        End Set
    End Property
    Public Property PdcaFontStyle() As FontStyle
        Get
            Return m_pdcaFontStyle
        End Get
        Set(ByVal Value As FontStyle)
            m_pdcaFontStyle = Value
        End Set
    End Property
    Public Property RemoveDate() As Date
        Get
            Return m_removeDate
        End Get
        Set(ByVal Value As Date)
            m_removeDate = Value
        End Set
    End Property
    Public Property PostDate() As Date
        Get
            Return m_postDate
        End Get
        Set(ByVal Value As Date)
            m_postDate = Value
        End Set
    End Property
    ''' <summary>
    ''' Any Byte is accepted; nothing here holds the value to the 0-5 range noted on the field.
    ''' </summary>
    Public Property PriorityValue() As Byte
        Get
            Return m_priorityValue
        End Get
        Set(ByVal Value As Byte)
            m_priorityValue = Value
        End Set
    End Property
    Public Property TagLeft() As Integer
        Get
            Return m_tagLeft
        End Get
        Set(ByVal Value As Integer)
            m_tagLeft = Value
        End Set
    End Property
    Public Property TagTop() As Integer
        Get
            Return m_tagTop
        End Get
        Set(ByVal Value As Integer)
            m_tagTop = Value
        End Set
    End Property
    Public Property TagWidth() As Integer
        Get
            Return m_tagWidth
        End Get
        Set(ByVal Value As Integer)
            m_tagWidth = Value
        End Set
    End Property
    Public Property TagHeight() As Integer
        Get
            Return m_tagHeight
        End Get
        Set(ByVal Value As Integer)
            m_tagHeight = Value
        End Set
    End Property
    Public Property RemoveFlag() As Boolean
        Get
            Return m_removeFlag
        End Get
        Set(ByVal Value As Boolean)
            m_removeFlag = Value
        End Set
    End Property
    Public Property AlertMailFlag() As Boolean
        Get
            Return m_alertMailFlag
        End Get
        Set(ByVal Value As Boolean)
            m_alertMailFlag = Value
        End Set
    End Property
    Public Property SimpleSizeFlag() As Boolean
        Get
            Return m_simpleSizeFlag
        End Get
        Set(ByVal Value As Boolean)
            m_simpleSizeFlag = Value
        End Set
    End Property

    Public Property UnreadFlag() As Boolean
        Get
            Return m_unreadFlag
        End Get
        Set(ByVal Value As Boolean)
            m_unreadFlag = Value
        End Set
    End Property

#End Region
#Region "メソッド"
    ''' <summary>
    ''' Resets content, dates, flags and position for a brand-new tag, leaving the display settings
    ''' and the id untouched. Creation and start share one Now reading, so StartDate equals
    ''' CreateDate to the tick. The goal is Today plus FormMain.GoalSetDay days and so falls at
    ''' midnight; for example, an offset of 7 gives midnight seven days after today.
    ''' </summary>
    Public Sub InitTagMember()
        m_createDate = Now
        m_startDate = m_createDate
        m_goalDate = Today.AddDays(FormMain.GoalSetDay)
        m_postDate = INIT_POST_DATE          'Nothing
        m_removeDate = INIT_REMOVE_DATE
        m_themaText = INIT_THEMA_TEXT
        m_planText = INIT_PLAN_TEXT
        m_doText = INIT_DO_TEXT
        m_checkText = INIT_CHECK_TEXT
        m_actText = INIT_ACT_TEXT
        m_filepathText = INIT_FILEPATH_TEXT
        m_themaUpdate = INIT_THEMA_UPDATE
        m_planUpdate = INIT_PLAN_UPDATE
        m_doUpdate = INIT_DO_UPDATE
        m_checkUpdate = INIT_CHECK_UPDATE
        m_actUpdate = INIT_ACT_UPDATE
        m_startUpdate = INIT_START_UPDATE          'Nothing
        m_goalUpdate = INIT_GOAL_UPDATE
        m_priorityUpdate = INIT_PRIORITY_UPDATE
        m_priorityValue = INIT_PRIORITY_VALUE
        m_tagLeft = INIT_TAG_LEFT
        m_tagTop = INIT_TAG_TOP
        m_removeFlag = INIT_DEL_FLAG
        m_alertMailFlag = INIT_ALERT_MAIL_FLAG
        m_simpleSizeFlag = INIT_SIMPLE_SIZE_FLAG
        m_unreadFlag = INIT_UNREAD_FLAG
    End Sub
    ''' <summary>
    ''' Resets only the display settings group to its INIT_ constants; content, flags, position and
    ''' id keep their values.
    ''' </summary>
    Public Sub InitDefaultMember()
        m_backColor = INIT_BACK_COLOR
        m_themaFontColor = INIT_THEMA_FONT_COLOR
        m_pdcaFontColor = INIT_PDCA_FONT_COLOR
        m_headFontColor = INIT_HEAD_FONT_COLOR
        m_tagOpacity = INIT_TAG_OPACITY
        m_themaFontSize = INIT_THEMA_FONT_SIZE
        m_pdcaFontSize = INIT_PDCA_FONT_SIZE
        m_themaFontName = INIT_THEMA_FONT_NAME
        m_pdcaFontName = INIT_PDCA_FONT_NAME
        m_themaFontStyle = INIT_THEMA_FONT_STYLE
        m_pdcaFontStyle = INIT_PDCA_FONT_STYLE
        m_tagWidth = INIT_TAG_WIDTH
        m_tagHeight = INIT_TAG_HEIGHT
    End Sub
    ''' <summary>
    ''' Copies the content, date, flag and position fields from items one by one. The display
    ''' settings and the id stay as they are; SetDefaultMember covers the appearance.
    ''' </summary>
    Public Sub SetTagMember(ByVal items As CTagItems)
        m_createDate = items.CreateDate
        m_startDate = items.StartDate
        m_goalDate = items.GoalDate
        m_postDate = items.PostDate
        m_removeDate = items.RemoveDate
        m_themaText = items.ThemaText
        m_planText = items.PlanText
        m_doText = items.DoText
        m_checkText = items.CheckText
        m_actText = items.ActText
        m_filepathText = items.FilePathText
        m_themaUpdate = items.ThemaUpdate
        m_planUpdate = items.PlanUpdate
        m_doUpdate = items.DoUpdate
        m_checkUpdate = items.CheckUpdate
        m_actUpdate = items.ActUpdate
        m_startUpdate = items.StartUpdate
        m_goalUpdate = items.GoalUpdate
        m_priorityUpdate = items.PriorityUpdate
        m_priorityValue = items.PriorityValue
        m_tagLeft = items.TagLeft
        m_tagTop = items.TagTop
        m_removeFlag = items.RemoveFlag
        m_alertMailFlag = items.AlertMailFlag
        m_simpleSizeFlag = items.SimpleSizeFlag
        m_unreadFlag = items.UnreadFlag
    End Sub
    ''' <summary>
    ''' Copies the display settings group from items, leaving content, flags, position and id alone.
    ''' </summary>
    Public Sub SetDefaultMember(ByVal items As CTagItems)
        m_backColor = items.BackColor
        m_themaFontColor = items.ThemaFontColor
        m_pdcaFontColor = items.PdcaFontColor
        m_headFontColor = items.HeadFontColor
        m_tagOpacity = items.TagOpacity
        m_themaFontSize = items.ThemaFontSize
        m_pdcaFontSize = items.PdcaFontSize
        m_themaFontName = items.ThemaFontName
        m_pdcaFontName = items.PdcaFontName
        m_themaFontStyle = items.ThemaFontStyle
        m_pdcaFontStyle = items.PdcaFontStyle
        m_tagOpacity = items.TagOpacity
        m_tagWidth = items.TagWidth
        m_tagHeight = items.TagHeight
    End Sub
    ''' <summary>
    ''' Writes one Post element for this tag: display settings first, then the tag fields. The
    ''' reader looks each field up by name, so it does not depend on this order. Every value becomes
    ''' text before crypter.EncryptStringData, and ReadTagInfo reverses this with
    ''' crypter.DecryptString.
    ''' </summary>
    Public Sub WriteTagInfo(ByVal xmlWtr As Xml.XmlTextWriter, ByVal crypter As CCrypter)
        xmlWtr.WriteStartElement("Post")
        ' Must come after WriteStartElement so the settings land inside this Post element.
        ' ReadTagInfo passes that same node to ReadDefaultInfo, which finds them there.
        Me.WriteDefaultInfo(xmlWtr, crypter)
        ' CStr of a Date follows the current culture's date format, and CDate on the read side
        ' parses with the same rules.
        xmlWtr.WriteElementString(ELE_CREATE_DATE, crypter.EncryptStringData(CStr(m_createDate)))
        xmlWtr.WriteElementString(ELE_START_DATE, crypter.EncryptStringData(CStr(m_startDate)))
        xmlWtr.WriteElementString(ELE_GOAL_DATE, crypter.EncryptStringData(CStr(m_goalDate)))
        xmlWtr.WriteElementString(ELE_POST_DATE, crypter.EncryptStringData(CStr(m_postDate)))
        xmlWtr.WriteElementString(ELE_REMOVE_DATE, crypter.EncryptStringData(CStr(m_removeDate)))
        xmlWtr.WriteElementString(ELE_THEMA_TEXT, crypter.EncryptStringData(m_themaText))
        xmlWtr.WriteElementString(ELE_PLAN_TEXT, crypter.EncryptStringData(m_planText))
        xmlWtr.WriteElementString(ELE_DO_TEXT, crypter.EncryptStringData(m_doText))
        xmlWtr.WriteElementString(ELE_CHECK_TEXT, crypter.EncryptStringData(m_checkText))
        xmlWtr.WriteElementString(ELE_ACT_TEXT, crypter.EncryptStringData(m_actText))
        xmlWtr.WriteElementString(ELE_FILEPATH_TEXT, crypter.EncryptStringData(m_filepathText))
        xmlWtr.WriteElementString(ELE_THEMA_UPDATE, crypter.EncryptStringData(CStr(m_themaUpdate)))
        xmlWtr.WriteElementString(ELE_PLAN_UPDATE, crypter.EncryptStringData(CStr(m_planUpdate)))
        xmlWtr.WriteElementString(ELE_DO_UPDATE, crypter.EncryptStringData(CStr(m_doUpdate)))
        xmlWtr.WriteElementString(ELE_CHECK_UPDATE, crypter.EncryptStringData(CStr(m_checkUpdate)))
        xmlWtr.WriteElementString(ELE_ACT_UPDATE, crypter.EncryptStringData(CStr(m_actUpdate)))
        xmlWtr.WriteElementString(ELE_START_UPDATE, crypter.EncryptStringData(CStr(m_startUpdate)))
        xmlWtr.WriteElementString(ELE_GOAL_UPDATE, crypter.EncryptStringData(CStr(m_goalUpdate)))
        xmlWtr.WriteElementString(ELE_PRIORITY_UPDATE, crypter.EncryptStringData(CStr(m_priorityUpdate)))
        ' Byte and Integer values become plain decimal text and Booleans become True or False,
        ' which CByte, CInt and CBool accept on the read side.
        xmlWtr.WriteElementString(ELE_PRIORITY_VALUE, crypter.EncryptStringData(CStr(m_priorityValue)))
        xmlWtr.WriteElementString(ELE_TAG_LEFT, crypter.EncryptStringData(CStr(m_tagLeft)))
        xmlWtr.WriteElementString(ELE_TAG_TOP, crypter.EncryptStringData(CStr(m_tagTop)))
        xmlWtr.WriteElementString(ELE_DEL_FLAG, crypter.EncryptStringData(CStr(m_removeFlag)))
        xmlWtr.WriteElementString(ELE_ALERT_MAIL_FLAG, crypter.EncryptStringData(CStr(m_alertMailFlag)))
        xmlWtr.WriteElementString(ELE_SIMPLE_SIZE_FLAG, crypter.EncryptStringData(CStr(m_simpleSizeFlag)))
        xmlWtr.WriteElementString(ELE_UNREAD_FLAG, crypter.EncryptStringData(CStr(m_unreadFlag)))
        xmlWtr.WriteEndElement()
        ' Writes a line break as text after the element, so each Post starts on its own line in
        ' the output.
        xmlWtr.WriteString(vbCrLf)
    End Sub
    ''' <summary>
    ''' Writes the display settings as sibling elements at the writer's current position and opens
    ''' no element of its own, so the caller chooses the parent; WriteTagInfo puts them inside Post.
    ''' </summary>
    Public Sub WriteDefaultInfo(ByVal xmlWtr As Xml.XmlTextWriter, ByVal crypter As CCrypter)
        xmlWtr.WriteElementString(ELE_BACK_COLOR, crypter.EncryptStringData(CStr(m_backColor)))
        xmlWtr.WriteElementString(ELE_THEMA_FONT_COLOR, crypter.EncryptStringData(CStr(m_themaFontColor)))
        xmlWtr.WriteElementString(ELE_PDCA_FONT_COLOR, crypter.EncryptStringData(CStr(m_pdcaFontColor)))
        xmlWtr.WriteElementString(ELE_HEAD_FONT_COLOR, crypter.EncryptStringData(CStr(m_headFontColor)))
        xmlWtr.WriteElementString(ELE_TAG_OPACITY, crypter.EncryptStringData(CStr(m_tagOpacity)))
        xmlWtr.WriteElementString(ELE_THEMA_FONT_SIZE, crypter.EncryptStringData(CStr(m_themaFontSize)))
        xmlWtr.WriteElementString(ELE_PDCA_FONT_SIZE, crypter.EncryptStringData(CStr(m_pdcaFontSize)))
        xmlWtr.WriteElementString(ELE_THEMA_FONT_NAME, crypter.EncryptStringData(m_themaFontName))
        xmlWtr.WriteElementString(ELE_PDCA_FONT_NAME, crypter.EncryptStringData(m_pdcaFontName))
        ' FontStyle is written as its integer value. For example, Bold Or Italic is 1 Or 2 = 3,
        ' which ReadDefaultInfo turns back with CInt and CType.
        xmlWtr.WriteElementString(ELE_THEMA_FONT_STYLE, crypter.EncryptStringData(CStr(CInt(m_themaFontStyle))))
        xmlWtr.WriteElementString(ELE_PDCA_FONT_STYLE, crypter.EncryptStringData(CStr(CInt(m_pdcaFontStyle))))
        xmlWtr.WriteElementString(ELE_TAG_WIDTH, crypter.EncryptStringData(CStr(m_tagWidth)))
        xmlWtr.WriteElementString(ELE_TAG_HEIGHT, crypter.EncryptStringData(CStr(m_tagHeight)))
    End Sub
    ''' <summary>
    ''' Returns the decrypted text of the first element called name anywhere in xmlDoc, or
    ''' defaultValue when no such element exists. The default is returned as is, without decryption,
    ''' so callers pass plain text in the form their converter expects. An exception from the lookup
    ''' or from DecryptString shows a message naming the item and also returns the default, so one
    ''' bad field does not stop the rest of the read.
    ''' </summary>
    Private Function GetDataByXML(ByVal xmlDoc As Xml.XmlDocument, ByVal name As String, ByVal defaultValue As String, ByVal crypter As CCrypter) As String
        Try
            Dim tagNodeList As Xml.XmlNodeList = xmlDoc.GetElementsByTagName(name)
            If tagNodeList.Count > 0 Then
                ' Only the first match counts; a later element with the same name is ignored.
                Return crypter.DecryptString(tagNodeList.Item(0).InnerText)
            End If
        Catch ex As Exception
            MessageBox.Show("ファイル読み込み時にエラーが発生しました。" & vbCrLf & _
                        "項目" & name)
        End Try
        Return defaultValue
    End Function
    ''' <summary>
    ''' Fills this object from one Post node written by WriteTagInfo. The node's OuterXml is loaded
    ''' into a separate XmlDocument, so GetDataByXML's name search stays inside this node and cannot
    ''' pick up the same element from another tag in the file. CDate, CByte, CInt and CBool run
    ''' outside GetDataByXML's Try, so decrypted text that does not parse throws to the caller. In
    ''' that case the fields read so far are already replaced and the rest keep their old values.
    ''' </summary>
    Public Sub ReadTagInfo(ByVal xmlNode As Xml.XmlNode, ByVal crypter As CCrypter)
        Dim xmlDoc As New Xml.XmlDocument
        xmlDoc.LoadXml(xmlNode.OuterXml)
        ' Display settings are read first, from the same node; ReadDefaultInfo builds its own
        ' document copy.
        Me.ReadDefaultInfo(xmlNode, crypter)
        m_createDate = CDate(GetDataByXML(xmlDoc, ELE_CREATE_DATE, CStr(Now), crypter))
        ' Must follow the m_createDate line, because its fallback is the creation date just
        ' loaded. A file without StartDate gets a start equal to the stored creation date, or to
        ' Now when that is missing too.
        m_startDate = CDate(GetDataByXML(xmlDoc, ELE_START_DATE, CStr(m_createDate), crypter))
        ' A missing goal date is recomputed from today, not from the creation date, so this
        ' fallback depends on when the file is read.
        m_goalDate = CDate(GetDataByXML(xmlDoc, ELE_GOAL_DATE, CStr(Today.AddDays(FormMain.GoalSetDay)), crypter))
        ' Date.MinValue here and the Nothing-valued INIT_ dates below are the same Date value, so
        ' missing post, remove and update dates all come back as that minimum.
        m_postDate = CDate(GetDataByXML(xmlDoc, ELE_POST_DATE, CStr(Date.MinValue), crypter))
        m_removeDate = CDate(GetDataByXML(xmlDoc, ELE_REMOVE_DATE, CStr(Date.MinValue), crypter))
        m_themaText = GetDataByXML(xmlDoc, ELE_THEMA_TEXT, INIT_THEMA_TEXT, crypter)
        m_planText = GetDataByXML(xmlDoc, ELE_PLAN_TEXT, INIT_PLAN_TEXT, crypter)
        m_doText = GetDataByXML(xmlDoc, ELE_DO_TEXT, INIT_DO_TEXT, crypter)
        m_checkText = GetDataByXML(xmlDoc, ELE_CHECK_TEXT, INIT_CHECK_TEXT, crypter)
        m_actText = GetDataByXML(xmlDoc, ELE_ACT_TEXT, INIT_ACT_TEXT, crypter)
        m_filepathText = GetDataByXML(xmlDoc, ELE_FILEPATH_TEXT, INIT_FILEPATH_TEXT, crypter)
        m_themaUpdate = CDate(GetDataByXML(xmlDoc, ELE_THEMA_UPDATE, CStr(INIT_THEMA_UPDATE), crypter))
        m_planUpdate = CDate(GetDataByXML(xmlDoc, ELE_PLAN_UPDATE, CStr(INIT_PLAN_UPDATE), crypter))
        m_doUpdate = CDate(GetDataByXML(xmlDoc, ELE_DO_UPDATE, CStr(INIT_DO_UPDATE), crypter))
        m_checkUpdate = CDate(GetDataByXML(xmlDoc, ELE_CHECK_UPDATE, CStr(INIT_CHECK_UPDATE), crypter))
        m_actUpdate = CDate(GetDataByXML(xmlDoc, ELE_ACT_UPDATE, CStr(INIT_ACT_UPDATE), crypter))
        m_startUpdate = CDate(GetDataByXML(xmlDoc, ELE_START_UPDATE, CStr(INIT_START_UPDATE), crypter))
        m_goalUpdate = CDate(GetDataByXML(xmlDoc, ELE_GOAL_UPDATE, CStr(INIT_GOAL_UPDATE), crypter))
        m_priorityUpdate = CDate(GetDataByXML(xmlDoc, ELE_PRIORITY_UPDATE, CStr(INIT_PRIORITY_UPDATE), crypter))
        ' CByte throws OverflowException for text outside 0 to 255, and GetDataByXML's Try does
        ' not cover it.
        m_priorityValue = CByte(GetDataByXML(xmlDoc, ELE_PRIORITY_VALUE, CStr(INIT_PRIORITY_VALUE), crypter))
        m_tagLeft = CInt(GetDataByXML(xmlDoc, ELE_TAG_LEFT, CStr(INIT_TAG_LEFT), crypter))
        m_tagTop = CInt(GetDataByXML(xmlDoc, ELE_TAG_TOP, CStr(INIT_TAG_TOP), crypter))
        ' A missing flag falls back to the True or False text of its INIT_ constant; for example,
        ' a missing UnreadFlag gives True.
        m_removeFlag = CBool(GetDataByXML(xmlDoc, ELE_DEL_FLAG, CStr(INIT_DEL_FLAG), crypter))
        m_alertMailFlag = CBool(GetDataByXML(xmlDoc, ELE_ALERT_MAIL_FLAG, CStr(INIT_ALERT_MAIL_FLAG), crypter))
        m_simpleSizeFlag = CBool(GetDataByXML(xmlDoc, ELE_SIMPLE_SIZE_FLAG, CStr(INIT_SIMPLE_SIZE_FLAG), crypter))
        m_unreadFlag = CBool(GetDataByXML(xmlDoc, ELE_UNREAD_FLAG, CStr(INIT_UNREAD_FLAG), crypter))
    End Sub
    ''' <summary>
    ''' Reads the display settings from the descendants of xmlNode, so it works on a Post node or on
    ''' any node that holds these elements. Each missing element falls back to its INIT_ constant,
    ''' turned into text and back; for example, a missing TagWidth gives CInt("330") = 330.
    ''' </summary>
    Public Sub ReadDefaultInfo(ByVal xmlNode As Xml.XmlNode, ByVal crypter As CCrypter)
        Dim xmlDoc As New Xml.XmlDocument
        xmlDoc.LoadXml(xmlNode.OuterXml)
        ' A missing BackColor yields INIT_BACK_COLOR unchanged, since its negative decimal text
        ' converts back exactly.
        m_backColor = CInt(GetDataByXML(xmlDoc, ELE_BACK_COLOR, CStr(INIT_BACK_COLOR), crypter))
        m_themaFontColor = CInt(GetDataByXML(xmlDoc, ELE_THEMA_FONT_COLOR, CStr(INIT_THEMA_FONT_COLOR), crypter))
        m_pdcaFontColor = CInt(GetDataByXML(xmlDoc, ELE_PDCA_FONT_COLOR, CStr(INIT_PDCA_FONT_COLOR), crypter))
        m_headFontColor = CInt(GetDataByXML(xmlDoc, ELE_HEAD_FONT_COLOR, CStr(INIT_HEAD_FONT_COLOR), crypter))
        m_tagOpacity = CDbl(GetDataByXML(xmlDoc, ELE_TAG_OPACITY, CStr(INIT_TAG_OPACITY), crypter))
        m_themaFontSize = CSng(GetDataByXML(xmlDoc, ELE_THEMA_FONT_SIZE, CStr(INIT_THEMA_FONT_SIZE), crypter))
        m_pdcaFontSize = CSng(GetDataByXML(xmlDoc, ELE_PDCA_FONT_SIZE, CStr(INIT_PDCA_FONT_SIZE), crypter))
        m_themaFontName = GetDataByXML(xmlDoc, ELE_THEMA_FONT_NAME, INIT_THEMA_FONT_NAME, crypter)
        m_pdcaFontName = GetDataByXML(xmlDoc, ELE_PDCA_FONT_NAME, INIT_PDCA_FONT_NAME, crypter)
        ' CType accepts whatever integer was stored, so every style bit saved in the file comes
        ' back as part of the FontStyle.
        m_themaFontStyle = CType(CInt(GetDataByXML(xmlDoc, ELE_THEMA_FONT_STYLE, CStr(CInt(INIT_THEMA_FONT_STYLE)), crypter)), FontStyle)
        m_pdcaFontStyle = CType(CInt(GetDataByXML(xmlDoc, ELE_PDCA_FONT_STYLE, CStr(CInt(INIT_PDCA_FONT_STYLE)), crypter)), FontStyle)
        m_tagWidth = CInt(GetDataByXML(xmlDoc, ELE_TAG_WIDTH, CStr(INIT_TAG_WIDTH), crypter))
        m_tagHeight = CInt(GetDataByXML(xmlDoc, ELE_TAG_HEIGHT, CStr(INIT_TAG_HEIGHT), crypter))
    End Sub
#End Region
End Class
