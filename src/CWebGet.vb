Imports System.Net

''' <summary>
''' URLの内容をテキストで取得する（最新バージョンの確認）
''' </summary>
Public Class CWebGet
    Public url As String
    Public WebData As String = ""
    Public ErrorMessage As String = ""

    '---------------------------------------------------------------------
    '機能：urlをHTTP GETで取得してWebDataに格納する
    '戻値：True - 取得成功 / False - 取得失敗（ErrorMessageに理由）
    '---------------------------------------------------------------------
    Public Function Receive() As Boolean
        Try
            Using client As New WebClient
                ' The downloaded text is read as UTF-8 unless the response states another
                ' encoding.
                client.Encoding = System.Text.Encoding.UTF8
                ' WebData is overwritten only when the download succeeds, so on failure it keeps
                ' its previous value.
                WebData = client.DownloadString(url)
            End Using
            Return True
        Catch ex As Exception
            ' The message is kept here for the caller to show, and the False result signals the
            ' failure.
            ErrorMessage = ex.Message
            Return False
        End Try
    End Function
End Class
