' Declares the shared pieces of a Windows Forms tag window: public constants for tag slot numbers,
' window resizing and snapping, tooltip and caption text, and the Alt+F4 message and key codes;
' two byte enums for mouse-press regions and recorded stages; private position and size fields;
' and the designer-managed control fields with their disposal. The constants and enums are public
' so code outside the class can share the same values.
Option Strict On
Option Explicit On

Imports System
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.Diagnostics

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormTag
    Inherits System.Windows.Forms.Form

#Region "公開　WindowwAPI"
    ''' <summary>
    ''' Reads the interval from SystemInformation instead of calling the native API, and returns it
    ''' in milliseconds.
    ''' </summary>
    Public Shared Function GetDoubleClickTime() As Integer
        Return SystemInformation.DoubleClickTime
    End Function

#End Region

#Region "定数"
    '鞄に付けるタグ位置の指定
    Public Const THEMA_TAG_NO As Byte = 0
    ''' <summary>
    ''' Slot numbers run consecutively from 0 for the theme up to 8 for other, with no gaps.
    ''' </summary>
    Public Const PLAN_TAG_NO As Byte = 1
    Public Const DO_TAG_NO As Byte = 2
    Public Const CHECK_TAG_NO As Byte = 3
    Public Const ACT_TAG_NO As Byte = 4
    Public Const START_TAG_NO As Byte = 5
    Public Const GOAL_TAG_NO As Byte = 6
    Public Const PRIORITY_TAG_NO As Byte = 7
    Public Const OTHER_TAG_NO As Byte = 8

    ''' <summary>
    ''' Upper bound for a priority value, typed as Byte like the slot numbers.
    ''' </summary>
    Public Const PRIORITY_MAX_VALUE As Byte = 5
    Public Const URL_LINK_LABEL As String = "www.sample-vendor.example"

    'ウィンドウのリサイズ定数
    Public Const RESIZE_RESPONSE_WIDTH As Integer = 4
    Public Const MINIMIZE_SIZE_HEIGHT As Integer = 113

    'ツールチップ用固定テキスト
    Public Const SIMPLE_TOOL_TIP As String = "シンプル表示"
    Public Const DETAIL_TOOL_TIP As String = "詳細表示"
    Public Const REMOVE_TOOL_TIP As String = "非表示(はがす)"
    Public Const COLOR_TOOL_TIP As String = "背景の色変更"
    Public Const MAIL_TOOL_TIP As String = "メールを送信"
    Public Const POST_TOOL_TIP As String = "ＰＤＣＡマップに送信"
    Public Const HELP_TOOL_TIP As String = "オンラインヘルプ"

    'キャプションラベルのフォントタイプ
    Public Const CAPTION_FONT_NAME As String = "MS UI Gothic"
    Public Const CAPTION_FONT_SIZE As Single = 9
    Public Const CAPTION_FONT_STYLE As FontStyle = FontStyle.Regular

    Public Const MINIMUM_PDCA_HEAD_HEIGHT As Integer = 20

    'ウィンドウのスナップ機能関連
    Public Const SNAP_FORM_PIXEL As Integer = 5
    ''' <summary>
    ''' Same value as the Win32 extended window style that gives a window a dialog-style double
    ''' border.
    ''' </summary>
    Public Const WS_EX_DLGMODALFRAME As Integer = &H1

    '選択ヒントの位置調整値（端っこでも選択中央で表示する）
    Public Const OFFSET_X_HINT As Integer = 25
    Public Const OFFSET_Y_HINT As Integer = 25

    '******ALTキー＋F4キーの機能を無効化するときに必要******************
    Public Const WM_SYSKEYDOWN As Integer = &H104
    Public Const VK_F4 As Integer = &H73
    '********************************************************************

    'マウス押下位置の領域（GetTagAreaの升目の順）
    Public Enum ETagArea As Byte
        ''' <summary>
        ''' Members are numbered 0 to 8 in row order of a 3-by-3 grid, so row times 3 plus column
        ''' gives the member; the middle cell, row 1 column 1, is 4, Center.
        ''' </summary>
        LeftTop
        Top
        RightTop
        Left
        Center
        Right
        LeftBottom
        Bottom
        RightBottom
    End Enum

    '記入済みのステージ（次に書くべきステージの一つ前）
    Public Enum ENowStage As Byte
        ''' <summary>
        ''' ThemaStage is 0 and ActStage is 4, the same numbers as THEMA_TAG_NO through ACT_TAG_NO.
        ''' </summary>
        ThemaStage
        PlanStage
        DoStage
        CheckStage
        ActStage
    End Enum
#End Region

#Region "変数"
    Private m_basePoint As Point
    Private m_nowSize As Size
    Private m_tagItems As CTagItems
    Private m_tagNo As Byte
    Private m_showPoint As Point
    Private m_frmLeft As Integer
    Private m_frmTop As Integer
#End Region

#Region "メソッド(Designer)"
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base form run its own disposal even if disposing the component
        ' container throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' Holds designer-created components; Dispose releases it only when disposing is True.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ttTextHint As System.Windows.Forms.ToolTip
    Friend WithEvents pnFilePath As System.Windows.Forms.Panel
    Friend WithEvents miFilePathDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblFilePath As System.Windows.Forms.Label
    Friend WithEvents lblFPHead As System.Windows.Forms.Label
    Friend WithEvents miFilePathSet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miShowFrame As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlLineLeft As System.Windows.Forms.Panel
    Friend WithEvents pnlLineRight As System.Windows.Forms.Panel
    Friend WithEvents pnlLineTop As System.Windows.Forms.Panel
    Friend WithEvents pnlLineBottom As System.Windows.Forms.Panel
    Friend WithEvents cbUnread As System.Windows.Forms.CheckBox
    Friend WithEvents PnlLeftTop As System.Windows.Forms.Panel
#End Region

End Class
