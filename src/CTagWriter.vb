' Saves all sticky notes to an XML file in the order kept by FormMain.AlOrders. WriteXMLInfo
' refuses to run while ExclusiveFlag is set or when AlOrders and the grid disagree on the note
' count, then takes the flag itself. It opens the writer, writes the declaration and Root start,
' FormMain's configuration, each note encrypted with a CCrypter keyed by the current password, and
' finally closes Root. Finally always closes the writer and clears the flag, whether the write
' succeeds, returns early or throws.
Option Explicit On 
Imports System.Xml

Public Class CTagWriter
    Private m_filePath As String
    ''' <summary>
    ''' Created by OpenXml and shared by every write step, so OpenXml must run before the header,
    ''' body and footer are written.
    ''' </summary>
    Private m_xmlWtr As XmlTextWriter

    '---------------------------------------------------------------------
    '機能：コンストラクタ
    '引数：filePath     : String    : IN  : 保存パス名
    '戻値：なし
    '---------------------------------------------------------------------
    Public Sub New(ByVal filePath As String)
        m_filePath = filePath
    End Sub

    '---------------------------------------------------------------------
    '機能：プロパティ設定
    '引数：なし
    '戻値：なし
    '---------------------------------------------------------------------
    Public Property FilePath()
        Get
            Return (m_filePath)
        End Get
        Set(ByVal value)
            m_filePath = CStr(value)
        End Set
    End Property

    '---------------------------------------------------------------------
    '機能：付箋データ書込
    '引数：なし
    '戻値：True - 書込み成功 / False - 書込み失敗
    '---------------------------------------------------------------------
    Public Function WriteXMLInfo()
        ' This check and the count check run before the flag is taken, so neither return leaves
        ' the lock held.
        If FormMain.ExclusiveFlag = True Then Return (False)
        ' Every note, shown or hidden, is expected both in a grid row and in AlOrders.
        If FormMain.AlOrders.Count <> FormMain.dgControl.Rows.Count Then
            MessageBox.Show("付箋データ管理部にてデータ数の不一致が発生しました。" & vbCrLf & Application.ProductName & "を一旦終了してください。", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        Try
            Dim xmlCrp As CCrypter
            Dim dat As Object

            FormMain.ExclusiveFlag = True

            'XMLファイルオープン
            OpenXml()

            'XMLファイル書込み
            WriteHeadInfo()
            FormMain.WriteConfigInfo(m_xmlWtr)
            xmlCrp = New CCrypter
            xmlCrp.SetEncryptKey(FormMain.SetPasswd)
            ' File order follows AlOrders order, and the reader registers notes back in that same
            ' sequence.
            For Each dat In FormMain.AlOrders
                'フォームデータ書込み
                dat.TagItems.WriteTagInfo(m_xmlWtr, xmlCrp)
                ' A note missing from FormMain aborts with False after its data has already gone
                ' to the writer; Finally still closes the file.
                If FormMain.IndexOf(CType(dat, FormTag)) < 0 Then
                    MessageBox.Show("付箋データ管理部にてデータの不一致が発生しました。" & vbCrLf & Application.ProductName & "を一旦終了してください。", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            Next
            WriteFootInfo()

            Return True
        Catch ex As Exception
            '上位関数にエラー通知
            Throw ex
        Finally
            CloseXml()
            FormMain.ExclusiveFlag = False
        End Try

    End Function

    '---------------------------------------------------------------------
    '機能：XMLファイルオープン
    '引数：なし
    '戻値：なし
    '---------------------------------------------------------------------
    Public Sub OpenXml()
        Dim tgtDir As String
        tgtDir = FormMain.GetPwkDirPath()
        ' The directory from GetPwkDirPath is created if absent before the writer opens
        ' m_filePath.
        If IO.Directory.Exists(tgtDir) = False Then
            IO.Directory.CreateDirectory(tgtDir)
        End If
        ' XmlTextWriter creates the file or overwrites an existing one, so the previous save is
        ' replaced as soon as writing starts.
        m_xmlWtr = New XmlTextWriter(m_filePath, Text.Encoding.UTF8)
    End Sub

    '---------------------------------------------------------------------
    '機能：XMLファイルクローズ
    '引数：なし
    '戻値：なし
    '---------------------------------------------------------------------
    Public Sub CloseXml()
        ' Nothing when OpenXml failed, so the Finally in WriteXMLInfo still clears ExclusiveFlag.
        If IsNothing(m_xmlWtr) = False Then m_xmlWtr.Close()
    End Sub

    '---------------------------------------------------------------------
    '機能：XMLファイルヘッダー情報書込み
    '引数：なし
    '戻値：なし
    '---------------------------------------------------------------------
    Private Sub WriteHeadInfo()
        m_xmlWtr.WriteStartDocument()
        m_xmlWtr.WriteStartElement("Root")
        ' The line break goes in as text content of Root, so the configuration and notes start on
        ' their own line.
        m_xmlWtr.WriteString(vbCrLf)
    End Sub

    '---------------------------------------------------------------------
    '機能：XMLファイルフッター情報書込み
    '引数：なし
    '戻値：なし
    '---------------------------------------------------------------------
    Private Sub WriteFootInfo()
        ' Root must be closed before WriteEndDocument, which ends the document opened in
        ' WriteHeadInfo.
        m_xmlWtr.WriteEndElement()
        m_xmlWtr.WriteEndDocument()
    End Sub

End Class
