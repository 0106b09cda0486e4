' Keeps the main window's settings in plain get/set properties, and runs the window's close path
' and its list of tags. Closing the window normally only hides it. After a WM_QUERYENDSESSION
' message, closing saves the XML file and exits the application instead. WndProc hands the mail
' completion and failure messages to their handlers. The grid dgControl holds every tag: each row
' keeps its FormTag object in the TAG_COL_NO cell. UpdateRow writes that cell, IndexOf looks rows
' up by it, and RemoveTagsProcess hides or restores the selected tags while keeping m_alOrders and
' m_hideTagCount in step.
Imports System.Net.Mail
Imports Microsoft.Win32

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set True only by WM_QUERYENDSESSION in WndProc and read by FormClosing to choose between
    ''' hiding and really closing. FormClosing sets it back to False when the save fails. It is
    ''' Shared, so there is one flag for the whole process.
    ''' </summary>
    Private Shared m_systemShutdown As Boolean = False
    ''' <summary>
    ''' A VB date literal with only a time falls on 1/1/0001, so this equals DateTime.MinValue, the
    ''' same value UpdateRow tests PostDate against. Restoring a tag writes it to RemoveDate to mean
    ''' no removal date.
    ''' </summary>
    Public Const DATE_NOTHING_VAL As Date = #12:00:00 AM#

    ''' <summary>
    ''' Fields get their starting values before InitializeComponent builds the controls, and
    ''' m_tagItems is created only after it. The mail thread objects are created here, but nothing
    ''' in the constructor starts them.
    ''' </summary>
    Public Sub New()
        m_tagId = 0
        m_alOrders = New ArrayList
        m_mailToHistory = ""
        ' The upper bound is 15, so the colour array has 16 entries (0 to 15), all zero until
        ' ArColors replaces it.
        m_arColors = New Integer(15) {}
        ' 初回警告フラグ
        m_firstalert = True
        m_exclusiveFlag = False
        ' 停止フラグ
        m_stopFlag = False
        ' 開始時刻
        m_startTime = 0L
        ' Both timer counters start at zero as Long values.
        m_timerCountAlert = 0L
        m_timerCountReceive = 0L
        m_passwdModifyFlag = False
        m_pwkModifyFlag = False
        m_xmlEnabled = False
        ' メール受信処理オブジェクト
        mailReceiveThread = New CMailReceiveThread
        ' メール送信処理オブジェクト
        mailSendThread = New CMailSendThread
        ' メール送信中付箋
        mailSendingTags = New ArrayList

        InitializeComponent()

        m_tagItems = New CTagItems
    End Sub

    ''' <summary>
    ''' 付箋紙数を取得する
    ''' </summary>
    Public ReadOnly Property TagCount As Integer
        Get
            ' Counts every grid row, hidden tags included. RemoveTagsProcess never removes rows;
            ' it only flags them and adjusts HideTagCount.
            Return dgControl.Rows.Count
        End Get
    End Property

    ''' <summary>
    ''' 非表示付箋数を取得または設定する
    ''' </summary>
    Public Property HideTagCount As Integer
        Get
            ' RemoveTagsProcess adds or subtracts one here for each tag whose state actually
            ' changes. The setter lets callers overwrite the count directly.
            Return m_hideTagCount
        End Get
        Set(ByVal value As Integer)
            m_hideTagCount = value
        End Set
    End Property

    ''' <summary>
    ''' 付箋紙IDを取得または設定する
    ''' </summary>
    Public Property TagId As Integer
        Get
            Return m_tagId
        End Get
        Set(ByVal value As Integer)
            m_tagId = value
        End Set
    End Property

    ''' <summary>
    ''' 付箋処理順を取得または設定する
    ''' </summary>
    Public Property AlOrders As ArrayList
        Get
            ' Returns the list itself, not a copy, so callers share it with RemoveTagsProcess,
            ' which moves newly hidden tags to index 0.
            Return m_alOrders
        End Get
        Set(ByVal value As ArrayList)
            m_alOrders = value
        End Set
    End Property

    ''' <summary>
    ''' ログインIDを取得または設定する
    ''' </summary>
    Public Property LoginId As String
        Get
            Return m_loginId
        End Get
        Set(ByVal value As String)
            m_loginId = value
        End Set
    End Property

    ''' <summary>
    ''' ログインパスワードを取得または設定する
    ''' </summary>
    Public Property LoginPasswd As String
        Get
            Return m_loginPasswd
        End Get
        Set(ByVal value As String)
            m_loginPasswd = value
        End Set
    End Property

    ''' <summary>
    ''' 投稿先URLを取得または設定する
    ''' </summary>
    Public Property PostUrl As String
        Get
            Return m_postUrl
        End Get
        Set(ByVal value As String)
            m_postUrl = value
        End Set
    End Property

    ''' <summary>
    ''' 付箋紙情報を取得または設定する
    ''' </summary>
    Public Property TagItems As CTagItems
        Get
            Return m_tagItems
        End Get
        Set(ByVal value As CTagItems)
            m_tagItems = value
        End Set
    End Property

    ''' <summary>
    ''' ヘッダエリアの表示フラグを取得または設定する
    ''' </summary>
    Public Property HeadShowFlag As Boolean
        Get
            Return m_headShowFlag
        End Get
        Set(ByVal value As Boolean)
            m_headShowFlag = value
        End Set
    End Property

    ''' <summary>
    ''' イメージエリアの表示フラグを取得または設定する
    ''' </summary>
    Public Property ImageShowFlag As Boolean
        Get
            Return m_imageShowFlag
        End Get
        Set(ByVal value As Boolean)
            m_imageShowFlag = value
        End Set
    End Property

    ''' <summary>
    ''' フレームの表示フラグを取得または設定する
    ''' </summary>
    Public Property FrameShowFlag As Boolean
        Get
            Return m_frameShowFlag
        End Get
        Set(ByVal value As Boolean)
            m_frameShowFlag = value
        End Set
    End Property

    ''' <summary>
    ''' フォームのスナップフラグを取得または設定する
    ''' </summary>
    Public Property FormSnapFlag As Boolean
        Get
            Return m_formSnapFlag
        End Get
        Set(ByVal value As Boolean)
            m_formSnapFlag = value
        End Set
    End Property

    ''' <summary>
    ''' 目標期限日数を取得または設定する
    ''' </summary>
    Public Property GoalSetDay As Double
        Get
            Return m_goalSetDay
        End Get
        Set(ByVal value As Double)
            m_goalSetDay = value
        End Set
    End Property

    ''' <summary>
    ''' PDCAポストヘルプページURLを取得または設定する
    ''' </summary>
    Public Property HelpUrl As String
        Get
            Return m_helpUrl
        End Get
        Set(ByVal value As String)
            m_helpUrl = value
        End Set
    End Property

    ''' <summary>
    ''' SMTPサーバーを取得または設定する
    ''' </summary>
    Public Property SmtpServer As String
        Get
            Return m_smtpServer
        End Get
        Set(ByVal value As String)
            m_smtpServer = value
        End Set
    End Property

    ''' <summary>
    ''' SMTPポートを取得または設定する
    ''' </summary>
    Public Property SmtpPort As String
        Get
            Return m_smtpPort
        End Get
        Set(ByVal value As String)
            m_smtpPort = value
        End Set
    End Property

    ''' <summary>
    ''' メールアカウントを取得または設定する
    ''' </summary>
    Public Property MailAccount As String
        Get
            Return m_mailAccount
        End Get
        Set(ByVal value As String)
            m_mailAccount = value
        End Set
    End Property

    ''' <summary>
    ''' メールパスワードを取得または設定する
    ''' </summary>
    Public Property MailPasswd As String
        Get
            Return m_mailPasswd
        End Get
        Set(ByVal value As String)
            m_mailPasswd = value
        End Set
    End Property

    ''' <summary>
    ''' メールFromアドレスを取得または設定する
    ''' </summary>
    Public Property MailAddressFrom As String
        Get
            Return m_mailAddressFrom
        End Get
        Set(ByVal value As String)
            m_mailAddressFrom = value
        End Set
    End Property

    ''' <summary>
    ''' メールToアドレスを取得または設定する
    ''' </summary>
    Public Property MailAddressto As String
        Get
            Return m_mailAddressTo
        End Get
        Set(ByVal value As String)
            m_mailAddressTo = value
        End Set
    End Property

    ''' <summary>
    ''' メールToアドレス履歴を取得または設定する
    ''' </summary>
    Public Property MailToHistory As String
        Get
            Return m_mailToHistory
        End Get
        Set(ByVal value As String)
            m_mailToHistory = value
        End Set
    End Property

    ''' <summary>
    ''' メール警告を有効にするか取得または設定する
    ''' </summary>
    Public Property AlertMailEnabled As Boolean
        Get
            Return m_alertMailEnabled
        End Get
        Set(ByVal value As Boolean)
            m_alertMailEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' ウィンドウ警告を有効にするか取得または設定する
    ''' </summary>
    Public Property AlertWindowEnabled As Boolean
        Get
            Return m_alertWindowEnabled
        End Get
        Set(ByVal value As Boolean)
            m_alertWindowEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' 警告間隔を取得または設定する
    ''' </summary>
    Public Property AlertMailDay As String
        Get
            Return m_alertMailDay
        End Get
        Set(ByVal value As String)
            m_alertMailDay = value
        End Set
    End Property

    ''' <summary>
    ''' 警告時刻を取得または設定する
    ''' </summary>
    Public Property AlertMailTime As Integer
        Get
            Return m_alertMailTime
        End Get
        Set(ByVal value As Integer)
            m_alertMailTime = value
        End Set
    End Property

    ''' <summary>
    ''' 警告初期設定を取得または設定する
    ''' </summary>
    Public Property AlertFirstTime As Integer
        Get
            Return m_alertFirstTime
        End Get
        Set(ByVal value As Integer)
            m_alertFirstTime = value
        End Set
    End Property

    ''' <summary>
    ''' 新規付箋タイトル定型文を有効にするか取得または設定する
    ''' </summary>
    Public Property TitleFormatEnabled As Boolean
        Get
            Return m_titleFormatEnabled
        End Get
        Set(ByVal value As Boolean)
            m_titleFormatEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' 新規付箋タイトル定型文を取得または設定する
    ''' </summary>
    Public Property TitleFormatText As String
        Get
            Return m_titleFormatText
        End Get
        Set(ByVal value As String)
            m_titleFormatText = value
        End Set
    End Property

    ''' <summary>
    ''' 新規付箋タイトルの説明を取得または設定する
    ''' </summary>
    Public Property TitleFormatNotice As String
        Get
            Return m_titleFormatNotice
        End Get
        Set(ByVal value As String)
            m_titleFormatNotice = value
        End Set
    End Property

    ''' <summary>
    ''' 削除時の確認を取得または設定する
    ''' </summary>
    Public Property ConfirmFlag As Boolean
        Get
            Return m_confirmFlag
        End Get
        Set(ByVal value As Boolean)
            m_confirmFlag = value
        End Set
    End Property

    ''' <summary>
    ''' 画面の表示状態を取得または設定する
    ''' </summary>
    Public Property FormVisible As Boolean
        Get
            Return m_formVisible
        End Get
        Set(ByVal value As Boolean)
            m_formVisible = value
        End Set
    End Property

    ''' <summary>
    ''' 画面の表示モードを取得または設定する
    ''' </summary>
    Public Property FormState As FormWindowState
        Get
            Return m_formState
        End Get
        Set(ByVal value As FormWindowState)
            m_formState = value
        End Set
    End Property

    ''' <summary>
    ''' 色配列を取得または設定する
    ''' </summary>
    Public Property ArColors As Integer()
        Get
            ' Returns the array reference; unless it is replaced, it is the 16-entry array made in
            ' the constructor.
            Return m_arColors
        End Get
        Set(ByVal value As Integer())
            m_arColors = value
        End Set
    End Property

    ''' <summary>
    ''' メイン画面左位置を取得または設定する
    ''' </summary>
    Public Property MainLeft As Integer
        Get
            Return m_mainLeft
        End Get
        Set(ByVal value As Integer)
            m_mainLeft = value
        End Set
    End Property

    ''' <summary>
    ''' メイン画面上位置を取得または設定する
    ''' </summary>
    Public Property MainTop As Integer
        Get
            Return m_mainTop
        End Get
        Set(ByVal value As Integer)
            m_mainTop = value
        End Set
    End Property

    ''' <summary>
    ''' メイン画面幅を取得または設定する
    ''' </summary>
    Public Property MainWidth As Integer
        Get
            Return m_mainWidth
        End Get
        Set(ByVal value As Integer)
            m_mainWidth = value
        End Set
    End Property

    ''' <summary>
    ''' メイン画面高さを取得または設定する
    ''' </summary>
    Public Property MainHeight As Integer
        Get
            Return m_mainHeight
        End Get
        Set(ByVal value As Integer)
            m_mainHeight = value
        End Set
    End Property

    ''' <summary>
    ''' スプラッシュフラグを取得または設定する
    ''' </summary>
    Public Property SplashFlag As Boolean
        Get
            Return m_splashFlag
        End Get
        Set(ByVal value As Boolean)
            m_splashFlag = value
        End Set
    End Property

    ''' <summary>
    ''' 背景フラグを取得または設定する
    ''' </summary>
    Public Property BackgroundFlag As Boolean
        Get
            Return m_backgroundFlag
        End Get
        Set(ByVal value As Boolean)
            m_backgroundFlag = value
        End Set
    End Property

    ''' <summary>
    ''' 背景パスを取得または設定する
    ''' </summary>
    Public Property BackgroundPath As String
        Get
            Return m_backgroundPath
        End Get
        Set(ByVal value As String)
            m_backgroundPath = value
        End Set
    End Property

    ''' <summary>
    ''' 背景配置を取得または設定する
    ''' </summary>
    Public Property BackgroundLayout As EBackgroundLayout
        Get
            Return m_backgroundLayout
        End Get
        Set(ByVal value As EBackgroundLayout)
            m_backgroundLayout = value
        End Set
    End Property

    ''' <summary>
    ''' 背景画像を取得または設定する
    ''' </summary>
    Public Property BackImage As Image
        Get
            Return m_backImage
        End Get
        Set(ByVal value As Image)
            m_backImage = value
        End Set
    End Property

    ''' <summary>
    ''' 同時起動を有効にするかを取得または設定する
    ''' </summary>
    Public Property ExclusiveFlag As Boolean
        Get
            Return m_exclusiveFlag
        End Get
        Set(ByVal value As Boolean)
            m_exclusiveFlag = value
        End Set
    End Property

    ''' <summary>
    ''' 設定パスワードを取得または設定する
    ''' </summary>
    Public Property SetPasswd As String
        Get
            Return m_setPasswd
        End Get
        Set(ByVal value As String)
            m_setPasswd = value
        End Set
    End Property

    ''' <summary>
    ''' ログインパスワード変更フラグを取得または設定する
    ''' </summary>
    Public Property PasswdModifyFlag As Boolean
        Get
            ' Starts False in the constructor; nothing in this class sets it again.
            Return m_passwdModifyFlag
        End Get
        Set(ByVal value As Boolean)
            m_passwdModifyFlag = value
        End Set
    End Property

    ''' <summary>
    ''' 設定パスワード変更フラグを取得または設定する
    ''' </summary>
    Public Property PwkModifyFlag As Boolean
        Get
            ' Starts False and is set True both by an ordinary close in FormClosing and by every
            ' RemoveTagsProcess call.
            Return m_pwkModifyFlag
        End Get
        Set(ByVal value As Boolean)
            m_pwkModifyFlag = value
        End Set
    End Property

    ''' <summary>
    ''' XML使用フラグを取得または設定する
    ''' </summary>
    Public Property XmlEnabled As Boolean
        Get
            Return m_xmlEnabled
        End Get
        Set(ByVal value As Boolean)
            m_xmlEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' フォームの破棄が行われたとき発生するイベント処理メソッド
    ''' </summary>
    ''' <param name="sender">イベントハンドラオブジェクト</param>
    ''' <param name="e">イベント引数</param>
    Private Sub FormMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' システムイベントを閉じる
        RemoveHandler SystemEvents.SessionEnding, AddressOf SystemEvent_SessionEnding
        ' Under Mono a tray icon still shown at exit is taken down by its finalizer after the display
        ' has gone, which spins or throws; taking it down here, as at session end, avoids that.
        niTask.Visible = False
    End Sub

    ''' <summary>
    ''' WinProcをフックする処理
    ''' </summary>
    ''' <param name="m">WinProcメッセージ</param>
    Protected Overrides Sub WndProc(ByRef m As Message)

        ' WndProc runs on the thread that owns the window. The receive and send handlers therefore
        ' run on the UI thread and can touch the controls.
        Select Case m.Msg

            ' WM_QUERYENDSESSIONメッセージを受信した場合
            Case WM_QUERYENDSESSION
                ' システムシャットダウンフラグを有効にする
                m_systemShutdown = True

            ' WM_USER_MAILRECEIVE_COMPLETEメッセージを受信した場合
            Case WM_USER_MAILRECEIVE_COMPLETE
                ' 受信完了処理を行う
                ReceiveComplete()

            ' WM_USER_MAILRECEIVE_FAILUREメッセージを受信した場合
            Case WM_USER_MAILRECEIVE_FAILURE
                ' 受信失敗処理を行う
                ReceiveFailure()

            ' WM_USER_MAILSEND_COMPLETEメッセージを受信した場合
            Case WM_USER_MAILSEND_COMPLETE
                ' 送信完了処理を行う
                SendComplete()

            ' WM_USER_MAILSEND_FAILUREメッセージを受信した場合
            Case WM_USER_MAILSEND_FAILURE
                ' 送信失敗処理を行う
                SendFailure()

        End Select

        ' Every message, handled above or not, still gets default processing. WM_QUERYENDSESSION
        ' is only recorded here and is answered as usual.
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' フォームの破棄が行われる直前に発生するイベント処理メソッド
    ''' </summary>
    ''' <param name="sender">イベントハンドラオブジェクト</param>
    ''' <param name="e">イベント引数</param>
    Private Sub FormMain_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' シャットダウン時は確認画面を表示しない
        If m_systemShutdown = False Then

            ' 設定パスワード変更フラグを有効にする
            PwkModifyFlag = True

            ' 表示状態を格納する
            m_formVisible = False

            ' クローズをキャンセルする
            e.Cancel = True
            ' 非表示にする
            Visible = False

        Else

            ' XMLファイルを保存する
            Dim result As Boolean = SaveXmlFile(ESaveMode.AppliExit)
            ' When the save fails, the close is cancelled and the shutdown flag is cleared. The
            ' application keeps running, and a later ordinary close hides the window again instead
            ' of saving.
            If result Then
                ' アプリケーションを終了する（Application.Exitから呼ばれた時は終了処理中。Monoは再入を防がない）
                If e.CloseReason <> CloseReason.ApplicationExitCall Then Application.Exit()
            Else
                ' クローズをキャンセルする
                e.Cancel = True
                ' システムシャットダウンフラグを無効にする
                m_systemShutdown = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' システムイベントが発生したときに発生するイベント処理メソッド
    ''' </summary>
    ''' <param name="sender">イベントハンドラオブジェクト</param>
    ''' <param name="e">イベント引数</param>
    Private Sub SystemEvent_SessionEnding(ByVal sender As Object, ByVal e As Microsoft.Win32.SessionEndingEventArgs)
        ' 通知アイコンを表示しない
        niTask.Visible = False
    End Sub

    ''' <summary>
    ''' 付箋紙リスト内インデックス
    ''' </summary>
    ''' <param name="frmTag">付箋紙オブジェクト</param>
    ''' <returns>インデックス</returns>
    Public Function IndexOf(ByVal frmTag As FormTag) As Integer
        ' The flag is needed because a loop that ends without Exit For leaves i at Rows.Count (for
        ' example 3 for three rows), which is not a usable "not found" value.
        Dim flgFind As Boolean = False
        Dim i As Integer
        ' A linear scan over all rows, so the cost grows with the number of tags.
        For i = 0 To dgControl.Rows.Count - 1
            ' Matches the FormTag object that UpdateRow stored in the TAG_COL_NO cell of each row.
            If dgControl(TAG_COL_NO, i).Value.Equals(frmTag) Then
                ' インデックスが見つかった場合
                flgFind = True
                ' Leaving here keeps i at the matching row index, which is returned below.
                Exit For
            End If
        Next

        ' On a miss the user sees error code 001 and the caller gets -1.
        If Not flgFind Then
            ' インデックスが見つからなかった場合は警告を表示する
            MessageBox.Show("付箋紙を特定できません。ERROR CODE = 001", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' 入力エラーを返す
            Return -1
        End If

        ' インデックスを返す
        Return i
    End Function

    ''' <summary>
    ''' 付箋一覧項目を更新する
    ''' </summary>
    ''' <param name="frmTag">付箋紙オブジェクト</param>
    Public Sub UpdateItems(ByVal frmTag As FormTag)
        ' 付箋紙インデックス取得
        Dim index As Integer = IndexOf(frmTag)

        ' 対象項目を更新する
        UpdateRow(dgControl, dgControl.Rows(index), frmTag)
    End Sub

    ''' <summary>
    ''' 付箋一覧の行を更新する
    ''' </summary>
    ''' <param name="grid">更新対象の付箋一覧項目</param>
    ''' <param name="gridRow">更新対象の行</param>
    ''' <param name="frmTag">付箋紙オブジェクト</param>
    Public Sub UpdateRow(ByRef grid As DataGridView, _
                         ByRef gridRow As DataGridViewRow, _
                         ByRef frmTag As FormTag)

        ' 表示されている場合
        If grid.Columns(REMOVE_COL_NO).Visible Then
            ' 対象行を選択状態にする
            grid.CurrentCell = gridRow.Cells(REMOVE_COL_NO)
        End If

        ' 行に値を適用する
        gridRow.Cells(REMOVE_COL_NO).Value = frmTag.TagItems.RemoveFlag
        ' Each cell is found by its _COL_NO constant, so the column order is set in one place.
        gridRow.Cells(UNREAD_COL_NO).Value = frmTag.TagItems.UnreadFlag
        ' The text columns are copied straight from TagItems on every refresh.
        gridRow.Cells(THEMA_COL_NO).Value = frmTag.TagItems.ThemaText
        gridRow.Cells(CREATE_COL_NO).Value = GetDateStr(frmTag.TagItems.CreateDate)
        ' Stage and final days come from methods on the FormTag, not from stored fields, so they
        ' are worked out again on each refresh.
        gridRow.Cells(STAGE_COL_NO).Value = frmTag.GetNowStage()
        gridRow.Cells(PRIORITY_COL_NO).Value = frmTag.TagItems.PriorityValue
        gridRow.Cells(START_COL_NO).Value = GetDateStr(frmTag.TagItems.StartDate)
        gridRow.Cells(GOAL_COL_NO).Value = GetDateStr(frmTag.TagItems.GoalDate)
        gridRow.Cells(FINAL_COL_NO).Value = frmTag.GetFinalDays()
        ' The send column shows TAG_POST_YES or TAG_POST_NO from AlertMailFlag rather than the
        ' Boolean itself.
        If frmTag.TagItems.AlertMailFlag = True Then
            gridRow.Cells(SEND_COL_NO).Value = TAG_POST_YES
        Else
            gridRow.Cells(SEND_COL_NO).Value = TAG_POST_NO
        End If

        gridRow.Cells(PLAN_COL_NO).Value = frmTag.TagItems.PlanText
        gridRow.Cells(DO_COL_NO).Value = frmTag.TagItems.DoText
        gridRow.Cells(CHECK_COL_NO).Value = frmTag.TagItems.CheckText
        gridRow.Cells(ACT_COL_NO).Value = frmTag.TagItems.ActText
        ' The path is fitted to the column width less 10; for example, a 200-wide column gives
        ' 190.
        gridRow.Cells(FILEPATH_COL_NO).Value = MinimizeFilePath(frmTag.TagItems.FilePathText, _
                                                  gridRow.DataGridView, _
                                                  gridRow.DataGridView.Columns(FILEPATH_COL_NO).Width - 10)
        ' ForeColor and SelectionForeColor are both the tag colour, so the swatch character keeps
        ' that colour when the row is selected.
        gridRow.Cells(COLOR_COL_NO).Style.ForeColor = Color.FromArgb(frmTag.TagItems.BackColor)
        gridRow.Cells(COLOR_COL_NO).Style.SelectionForeColor = Color.FromArgb(frmTag.TagItems.BackColor)
        ' Only R, G and B are written, as two hex digits each, and alpha is dropped. For example,
        ' BackColor &HFFFF8000 gives R=FF, G=80, B=00 and the text "  ■  #FF8000".
        gridRow.Cells(COLOR_COL_NO).Value = "  ■  #" & _
                                  Color.FromArgb(frmTag.TagItems.BackColor).R.ToString("X2") & _
                                  Color.FromArgb(frmTag.TagItems.BackColor).G.ToString("X2") & _
                                  Color.FromArgb(frmTag.TagItems.BackColor).B.ToString("X2")
        ' A PostDate of MinValue, the same value as DATE_NOTHING_VAL, means the tag has never been
        ' posted, so the column shows TAG_POST_NO instead of a date.
        If frmTag.TagItems.PostDate = DateTime.MinValue Then
            gridRow.Cells(POST_COL_NO).Value = TAG_POST_NO
        Else
            gridRow.Cells(POST_COL_NO).Value = GetDateStr(frmTag.TagItems.PostDate)
        End If
        ' The FormTag object itself goes into the TAG_COL_NO cell; IndexOf, RemoveItem and
        ' RemoveTagsProcess all read it back from here.
        gridRow.Cells(TAG_COL_NO).Value = frmTag

        ' Of all the cells written above, only the two checkbox cells get an explicit
        ' UpdateCellValue call from the grid.
        grid.UpdateCellValue(REMOVE_COL_NO, gridRow.Index)
        grid.UpdateCellValue(UNREAD_COL_NO, gridRow.Index)
    End Sub

    ''' <summary>
    ''' 付箋一覧項目を消去する
    ''' </summary>
    ''' <param name="index">インデックス</param>
    Public Sub RemoveItem(ByVal index As Integer)
        ' 付箋インスタンスを破棄する
        dgControl(TAG_COL_NO, index).Value.Close()
        ' The tag form is closed and disposed, then the cell is cleared, so the row no longer
        ' holds the form when it is removed.
        dgControl(TAG_COL_NO, index).Value.Dispose()
        dgControl(TAG_COL_NO, index).Value = Nothing
        ' 行を消去する
        dgControl.Rows.RemoveAt(index)
    End Sub

    ''' <summary>
    ''' 付箋一覧で選択された付箋紙の表示処理を行う
    ''' </summary>
    ''' <param name="sender">イベントハンドラオブジェクト</param>
    ''' <param name="e">イベント引数</param>
    Private Sub tsmiRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiRestore.Click
        ' フラグに応じて表示する
        RemoveTagsProcess(False)
    End Sub

    ''' <summary>
    ''' 付箋一覧で選択された付箋紙の非表示処理を行う
    ''' </summary>
    ''' <param name="sender">イベントハンドラオブジェクト</param>
    ''' <param name="e">イベント引数</param>
    Private Sub tsmiRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiRemove.Click
        ' フラグに応じて非表示にする
        RemoveTagsProcess(True)
    End Sub

    ''' <summary>
    ''' 選択された付箋を破棄
    ''' </summary>
    ''' <param name="flg_delete">削除フラグ</param>
    Public Sub RemoveTagsProcess(ByVal flg_delete As Boolean)
        ' 選択中の行を取得する
        Dim rows As DataGridViewSelectedRowCollection = dgControl.SelectedRows

        ' With True the selected tags are hidden; with False they are restored. Each loop skips
        ' rows already in the target state, so the counter moves only for real changes. For
        ' example, with 3 rows selected and 1 already hidden, hiding adds 2 to m_hideTagCount.
        If flg_delete Then
            ' 非表示にする場合
            Dim row As DataGridViewRow
            ' CType to DataGridViewCheckBoxCell requires REMOVE_COL_NO to be a checkbox column;
            ' otherwise the cast throws InvalidCastException.
            Dim chkCell As DataGridViewCheckBoxCell
            ' Cell values are typed Object, so calls such as .TagItems and .Visible are late-bound
            ' and resolved at run time.
            For Each row In dgControl.SelectedRows
                ' 非表示の場合
                If row.Cells(TAG_COL_NO).Value.TagItems.RemoveFlag = True Then
                    ' 処理を継続する
                    Continue For
                End If

                ' 対象のセルを取得する
                chkCell = CType(row.Cells(REMOVE_COL_NO), DataGridViewCheckBoxCell)

                ' フォームを隠す
                row.Cells(TAG_COL_NO).Value.Visible = False
                ' The removal time is recorded when the tag is hidden; restoring resets it to
                ' DATE_NOTHING_VAL.
                row.Cells(TAG_COL_NO).Value.TagItems.RemoveDate = Now
                row.Cells(TAG_COL_NO).Value.TagItems.RemoveFlag = True

                ' 変更を適用する
                chkCell.EditingCellFormattedValue = True
                ' The editing value and the stored value are both set, so the checkbox matches
                ' RemoveFlag whether or not the cell is being edited.
                chkCell.Value = True
                chkCell.EditingCellValueChanged = True

                ' 付箋処理順を並び替える
                m_alOrders.Remove(row.Cells(TAG_COL_NO).Value)
                m_alOrders.Insert(0, row.Cells(TAG_COL_NO).Value)
                ' 非表示付箋数を加算する
                m_hideTagCount += 1

                ' Asks the grid to refresh the changed checkbox cell.
                dgControl.UpdateCellValue(REMOVE_COL_NO, chkCell.RowIndex)
            Next
        Else
            ' 表示する場合
            Dim row As DataGridViewRow
            Dim chkCell As DataGridViewCheckBoxCell
            For Each row In dgControl.SelectedRows
                ' 表示中の場合
                If row.Cells(TAG_COL_NO).Value.TagItems.RemoveFlag = False Then
                    ' 処理を継続する
                    Continue For
                End If

                ' 対象のセルを取得する
                chkCell = CType(row.Cells(REMOVE_COL_NO), DataGridViewCheckBoxCell)

                ' フォームを表示する
                row.Cells(TAG_COL_NO).Value.Visible = True
                ' Only hiding reorders m_alOrders; restoring leaves the order unchanged.
                row.Cells(TAG_COL_NO).Value.TagItems.RemoveDate = DATE_NOTHING_VAL
                row.Cells(TAG_COL_NO).Value.TagItems.RemoveFlag = False

                ' 変更を適用する
                chkCell.EditingCellFormattedValue = False
                chkCell.Value = False
                chkCell.EditingCellValueChanged = True

                ' 非表示付箋数を減算する
                m_hideTagCount -= 1

                ' Refreshes the checkbox cell the same way as the hiding branch.
                dgControl.UpdateCellValue(REMOVE_COL_NO, chkCell.RowIndex)
            Next
        End If

        ' 付箋数を表示する
        tsslTagCount.Text = GetTagCountText()
        ' 最前面に表示する
        BringToFront()

        ' 選択状態を行う
        For Each row As DataGridViewRow In rows
            ' rows was read on entry, so the rows selected at the start are selected again after
            ' the changes and BringToFront.
            row.Selected = True
        Next

        ' Marks the settings as changed, as an ordinary close does, before the save below.
        m_pwkModifyFlag = True

        ' The Boolean result of the save is not checked here, so the in-memory hide or restore
        ' stays in place even if the save fails.
        SaveXmlFile(ESaveMode.RetryCancel)

    End Sub

End Class
