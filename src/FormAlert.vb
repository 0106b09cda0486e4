''' <summary>
''' Shows tag rows whose tag column holds a FormTag: sorting falls back from cell text to creation
''' date to TagID, resizing re-shortens the file path column, and double-clicking a path launches
''' it.
''' </summary>
Public Class FormAlert
    Private Sub dgControl_SortCompare(ByVal sender As Object, _
                                      ByVal e As System.Windows.Forms.DataGridViewSortCompareEventArgs) _
                                      Handles dgControl.SortCompare
        e.SortResult = String.Compare(e.CellValue1.ToString, e.CellValue2.ToString)
        ' Ties in cell text fall back to the creation date, except when sorting the tag column
        ' itself.
        If e.SortResult = 0 AndAlso e.Column.Index <> FormMain.TAG_COL_NO Then
            Dim ts As TimeSpan = dgControl.Rows(e.RowIndex1).Cells(FormMain.TAG_COL_NO).Value.TagItems.CreateDate.Subtract(dgControl.Rows(e.RowIndex2).Cells(FormMain.TAG_COL_NO).Value.TagItems.CreateDate)
            ' Rounds to whole seconds, so dates 0.4 seconds apart give 0 and fall through to the
            ' TagID comparison.
            e.SortResult = CInt(ts.TotalSeconds)
        End If
        If e.SortResult = 0 Then
            e.SortResult = dgControl.Rows(e.RowIndex1).Cells(FormMain.TAG_COL_NO).Value.TagItems.TagID - dgControl.Rows(e.RowIndex2).Cells(FormMain.TAG_COL_NO).Value.TagItems.TagID
        End If
        ' Without this flag the grid would ignore SortResult and use its default comparison.
        e.Handled = True
    End Sub
    Private Sub dgControl_ColumnWidthChanged(ByVal sender As Object, _
                ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) _
                Handles dgControl.ColumnWidthChanged
        For i As Integer = 0 To sender.RowCount - 1
            Dim frmTag As FormTag = sender(FormMain.TAG_COL_NO, i).Value
            ' The width is recomputed each time from the full path held by FormTag. A 300-pixel
            ' column with a 1-pixel divider leaves 289 pixels.
            sender(FormMain.FILEPATH_COL_NO, i).Value = FormMain.MinimizeFilePath(frmTag.TagItems.FilePathText, sender, sender.Columns(FormMain.FILEPATH_COL_NO).Width - sender.Columns(FormMain.FILEPATH_COL_NO).DividerWidth - 10)
        Next
    End Sub
    Private Sub dgControl_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
                Handles dgControl.CellDoubleClick
        ' Skips header clicks (row -1) and clicks outside the path column.
        If e.RowIndex < 0 Or e.ColumnIndex <> FormMain.FILEPATH_COL_NO Then Exit Sub
        Dim frmTag As FormTag = sender(FormMain.TAG_COL_NO, e.RowIndex).Value
        FormMain.ExecuteProcess(frmTag.TagItems.FilePathText)
    End Sub

End Class
