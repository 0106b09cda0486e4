''' <summary>
''' Modal dialog for picking mail recipients, offering a deduplicated list of known addresses as
''' checkable items alongside a comma-separated text box. Execute fills the list, checks items
''' matching the text and shows the dialog, returning the trimmed text on OK or an empty string
''' otherwise. CheckToEdit and EditToCheck keep the two views in step, and each runs only when its
''' own control has focus, so the change one makes to the other control does not trigger a loop
''' back. GetHistory merges the final text with the listed addresses for a capped recent-address
''' list.
''' </summary>
Public Class DlgMailToSelect

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub DlgMailToSelect_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Me.tbList.Focus()
        Me.Label1.Text = "下記アドレスにメール送信します。" + vbCrLf + vbCrLf + "別のアドレスを指定する場合は、手入力で修正してください。" + vbCrLf + vbCrLf + "複数アドレスに送信する場合は , （半角カンマ） で区切って入力してください。"
    End Sub

    Public Function Execute(ByVal list As ArrayList) As String
        Dim it As String
        Dim tmp As ArrayList
        lvList.Items.Clear()
        tmp = New ArrayList
        For Each i As String In list
            it = i.Trim()
            ' Blank entries and repeats after trimming are skipped, e.g. " a@x ", "a@x", "" yields
            ' one item "a@x".
            If it <> "" AndAlso Not tmp.Contains(it) Then
                lvList.Items.Add(it)
                tmp.Add(it)
            End If
        Next
        Call EditToCheck()
        ' Cancel or closing the window gives an empty string, the same as OK with an empty text
        ' box.
        If Me.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Return ""
        Return Me.GetChecked()
    End Function

    Private Sub lvList_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvList.Resize
        ' Keeps the single column as wide as the visible list area.
        ColmnHead1.Width = lvList.ClientSize.Width
    End Sub

    Private Sub lvList_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvList.ItemChecked
        If Not sender.Focused Then Return
        Call CheckToEdit()
    End Sub

    Private Sub CheckToEdit()
        Dim rList As ArrayList
        Dim orgList As ArrayList
        rList = New ArrayList
        orgList = New ArrayList
        For Each li As System.Windows.Forms.ListViewItem In lvList.Items
            orgList.Add(li.Text)
            ' Checked items come first in list order, then typed addresses that are not list
            ' items; unchecked list addresses drop out of the text. With items a, b, c, text "b,
            ' z" and a newly checked, the text becomes "a,b,z".
            If li.Checked AndAlso Not rList.Contains(li.Text) Then
                rList.Add(li.Text)
            End If
        Next
        If tbList.Text.Trim <> "" Then
            Dim tmp() As String
            tmp = tbList.Text.Split(","c)
            For l = 0 To tmp.Length - 1
                tmp(l) = tmp(l).Trim
                If tmp(l) <> "" AndAlso Not orgList.Contains(tmp(l)) Then
                    rList.Add(tmp(l))
                End If
            Next
        End If
        tbList.Text = String.Join(",", CType(rList.ToArray(GetType(String)), String()))
    End Sub

    Private Sub tbList_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbList.TextChanged
        If Not sender.Focused Then Return
        Call EditToCheck()
    End Sub

    Private Sub EditToCheck()
        Dim tmp As ArrayList
        tmp = New ArrayList(Me.tbList.Text.Split(","c))
        For i = 0 To tmp.Count - 1
            tmp(i) = tmp(i).Trim
        Next
        For Each li As System.Windows.Forms.ListViewItem In lvList.Items
            ' Split on an empty text gives one empty piece, which matches no item since Execute
            ' never adds blanks, so every item ends up unchecked.
            li.Checked = tmp.Contains(li.Text.Trim)
        Next
    End Sub

    Public Function GetChecked() As String
        Dim tmp As String
        tmp = tbList.Text.Trim
        If tmp = "" Then Return ""
        Dim ary() As String
        ary = tmp.Split(","c)
        For i = 0 To ary.Length - 1
            ' Empty pieces are kept, so "a, ,b" returns "a,,b".
            ary(i) = ary(i).Trim
        Next
        Return String.Join(",", ary)
    End Function

    Public Function GetHistory(ByVal limit As Integer)
        Dim tmp As String
        tmp = tbList.Text.Trim
        Dim lst As ArrayList
        lst = New ArrayList
        If tmp <> "" Then
            ' Typed addresses come first and keep their order, then list items not yet present are
            ' appended.
            lst = New ArrayList(tmp.Split(","c))
            For i = 0 To lst.Count - 1
                lst(i) = lst(i).Trim
            Next
        End If
        For Each li As System.Windows.Forms.ListViewItem In lvList.Items
            If Not lst.Contains(li.Text) Then
                lst.Add(li.Text)
            End If
            ' The count is checked after each append, e.g. limit 3 with text "x,y" and items a, b
            ' gives "x,y,a"; when the text alone exceeds the limit, RemoveRange trims the tail.
            If lst.Count >= limit Then
                Exit For
            End If
        Next
        If lst.Count > limit Then
            lst.RemoveRange(limit, lst.Count - limit)
        End If
        Return String.Join(",", CType(lst.ToArray(GetType(String)), String()))
    End Function
End Class
