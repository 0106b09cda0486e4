' Loads sticky-note data from an XML file and turns each note into a FormTag window that FormMain
' tracks. ReadXMLInfo takes FormMain's ExclusiveFlag as a lock, parses the file, and builds one
' CCrypter keyed with the current password for both the common block and every note. Notes are
' buffered as CTagItems in m_alItems and then registered one by one into FormMain.dgControl and,
' for hidden notes, FormMain.AlOrders. The flag is released in Finally, so a failed load does not
' block later reads or writes.
Option Explicit On 

Imports System.Xml

Public Class CTagReader
    Private m_filePath As String
    ''' <summary>
    ''' Buffer between parsing and registration; it is cleared after a successful load so a later
    ''' call does not register the same notes twice.
    ''' </summary>
    Private m_alItems As New ArrayList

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
    '機能：付箋データ読込
    '引数：なし
    '戻値：なし
    '---------------------------------------------------------------------
    Public Sub ReadXMLInfo()
        ' A read or write already in progress makes this call return silently without loading
        ' anything.
        If FormMain.ExclusiveFlag = True Then Exit Sub
        FormMain.ExclusiveFlag = True

        Try
            Dim xmlDoc As XmlDocument
            Dim xmlRoot As XmlElement
            Dim xmlCommon As XmlNodeList
            Dim xmlPosts As XmlNodeList
            Dim DataCount As Integer
            Dim xmlCrp As CCrypter
            Dim PostIndex As Integer
            Dim Tag As CTagItems
            Dim TagIndex As Integer

            'XML読込
            xmlDoc = New XmlDocument
            xmlDoc.Load(m_filePath)
            xmlRoot = xmlDoc.DocumentElement
            'データ件数取得
            xmlCommon = xmlRoot.GetElementsByTagName("Common")
            ' Only the first Common element is read below, while every Post element counts as one
            ' note.
            xmlPosts = xmlRoot.GetElementsByTagName("Post")
            DataCount = xmlPosts.Count
            ' Notes past the cap are ignored, e.g. with TAG_COUNT_MAX+3 Post elements only the
            ' first TAG_COUNT_MAX are read and the user is told once.
            If DataCount > FormMain.TAG_COUNT_MAX Then
                DataCount = FormMain.TAG_COUNT_MAX
                MessageBox.Show("ファイル内に最大枚数 " + CStr(FormMain.TAG_COUNT_MAX) + " を超える付箋データが含まれています。" + CStr(FormMain.TAG_COUNT_MAX) + " 枚まで読込みます。", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            'パスワード設定
            xmlCrp = New CCrypter
            xmlCrp.SetEncryptKey(FormMain.SetPasswd)

            '共通情報読込
            FormMain.ReadCommonInfo(xmlCommon.Item(0), xmlCrp)

            '付箋データ情報登録
            FormSplash.ShowSplashWindow()
            ' Ids restart at zero and rise by one per note, so a load of n notes assigns ids 0 to
            ' n-1 in file order.
            FormMain.TagId = 0
            For PostIndex = 0 To DataCount - 1
                Tag = New CTagItems
                Tag.ReadTagInfo(xmlPosts.Item(PostIndex), xmlCrp)
                m_alItems.Add(Tag)
            Next

            '付箋データ登録
            For TagIndex = 0 To m_alItems.Count - 1
                'フォームの生成・管理部への登録
                FormMain.dgControl.Rows.Insert(0, 1)
                ' Each note is inserted as a new row 0, so after the loop the last note read sits
                ' at the top of the grid.
                FormMain.dgControl.Item(FormMain.TAG_COL_NO, 0).Value = New FormTag(FormMain.TagId, CType(m_alItems.Item(TagIndex), CTagItems))
                FormMain.TagId += 1
                ' Value is typed Object, so this call and the ones below are resolved at run time
                ' against the FormTag just stored.
                FormMain.dgControl.Item(FormMain.TAG_COL_NO, 0).Value.SetDefaultProperty(m_alItems.Item(TagIndex))

                '付箋データの表示
                If Not FormMain.dgControl.Item(FormMain.TAG_COL_NO, 0).Value.TagItems.RemoveFlag Then
                    '削除フラグが立ってなければ表示
                    FormMain.dgControl.Item(FormMain.TAG_COL_NO, 0).Value.Show()
                Else
                    '削除フラグが立ってれば非表示
                    FormMain.HideTagCount += 1
                    ' Notes flagged as removed are never shown, so they are counted as hidden and
                    ' placed at the front of AlOrders here.
                    FormMain.AlOrders.Insert(0, FormMain.dgControl.Item(FormMain.TAG_COL_NO, 0).Value)
                End If

                FormMain.UpdateItems(CType(FormMain.dgControl.Item(FormMain.TAG_COL_NO, 0).Value, FormTag))
            Next

            m_alItems.Clear()
        Catch ex As Exception
            'エラーは上位へ返す
            Throw ex
        Finally
            FormMain.ExclusiveFlag = False
        End Try
    End Sub

End Class
