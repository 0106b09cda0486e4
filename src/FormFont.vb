''' <summary>
''' Lets the user pick fonts and colors for the title, the PDCA contents and the item headings, and
''' keeps the choices in labels on the form: colors in each label's BackColor, and name, size and
''' style as label text. Every button handler reads the sender's Tag to pick its target, seeds a
''' dialog with the current value, and writes the result back only when the user confirms with OK.
''' The color dialog belongs to FormMain and is shared, while the font dialog belongs to this form.
''' Left-clicking a heading label briefly lays a copy over it, which a timer or a click then hides.
''' </summary>
Public Class FormFont

    ' フォントの適用範囲を表す値の定義。他のフォームから呼び出されるのでPublic
    Public Const THEMA_TAG_NO As Byte = 0 ' タイトルのフォント
    Public Const PDCA_TAG_NO As Byte = 1  ' PDCAの内容のフォント
    Public Const HEAD_TAG_NO As Byte = 2  ' 項目見出しのフォント
    Public Const ALL_TAG_NO As Byte = 3   ' 全てのフォント

#Region "イベント"
    '************************************************************
    '* プロシージャ名 : フォント色変更ボタンのクリックイベント
    '* 機能           : フォント色変更ボタンクリック時に色選択ダイアログを
    '*                : 表示する
    '************************************************************
    Private Sub btnThemaFontColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThemaFontColor.Click, btnAllFontColor.Click, btnHeadFontColor.Click, btnPdcaFontColor.Click
        ' クリックイベント発生元コントロールが表すフォントを設定対象と設定
        Dim noColor As Color
        ' The sender's Tag is compared against the byte constants above, so each button's Tag must
        ' hold one of them.
        Select Case sender.Tag
            Case THEMA_TAG_NO
                ' The shared dialog is seeded with the target's current color so it opens on that
                ' color.
                FormMain.cdColor.Color = lblThemaFontColor.BackColor
            Case PDCA_TAG_NO
                FormMain.cdColor.Color = lblPdcaFontColor.BackColor
            Case HEAD_TAG_NO
                FormMain.cdColor.Color = lblHeadFontColor.BackColor
            Case ALL_TAG_NO
                ' 一括変更の場合には、色を指定せずにダイアログを表示する
                FormMain.cdColor.Color = noColor
        End Select

        ' 色選択ダイアログ表示
        If (FormMain.cdColor.ShowDialog = Windows.Forms.DialogResult.OK) Then
            ' 色選択確定された場合、フォント色表示用Labelに設定
            Select Case sender.Tag
                Case THEMA_TAG_NO
                    lblThemaFontColor.BackColor = FormMain.cdColor.Color
                Case PDCA_TAG_NO
                    lblPdcaFontColor.BackColor = FormMain.cdColor.Color
                Case HEAD_TAG_NO
                    lblHeadFontColor.BackColor = FormMain.cdColor.Color
                Case ALL_TAG_NO
                    ' 一括変更の場合には全てのフォント色表示用Labelに設定する
                    lblThemaFontColor.BackColor = FormMain.cdColor.Color
                    lblPdcaFontColor.BackColor = FormMain.cdColor.Color
                    lblHeadFontColor.BackColor = FormMain.cdColor.Color
            End Select
            ' This runs only after OK, so cancelling leaves the labels and FormMain untouched.
            FormMain.PostCustomColors()
        End If
    End Sub

    '************************************************************
    '* プロシージャ名 : フォント属性変更ボタンのクリックイベント
    '* 機能           : フォント属性変更ボタンクリック時にフォント選択ダイアログを
    '*                : 表示する
    '************************************************************
    Private Sub btnThemaFontAttr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThemaFontAttr.Click, btnAllFontAttr.Click, btnPdcaFontAttr.Click
        ' クリックイベント発生元コントロールが表すフォント設定対象と、それに応じた現在のフォントを設定
        Select Case sender.Tag
            ' This handler serves only the title, PDCA and all buttons, so HEAD_TAG_NO has no case
            ' here.
            Case THEMA_TAG_NO
                ' The current font is rebuilt from the label text, so the size label must hold
                ' text that Single.Parse accepts, or it throws before the dialog opens.
                fdFont.Font = New Font(lblThemaFontName.Text, Single.Parse(lblThemaFontSize.Text), FormMain.GetFontStyleNo(lblThemaFontStyle.Text))
            Case PDCA_TAG_NO
                fdFont.Font = New Font(lblPdcaFontName.Text, Single.Parse(lblPdcaFontSize.Text), FormMain.GetFontStyleNo(lblPdcaFontStyle.Text))
            Case ALL_TAG_NO
                ' Clearing the font means the dialog opens with no preset for a bulk change.
                fdFont.Font = Nothing
        End Select
        ' フォント選択ダイアログ表示
        If (fdFont.ShowDialog = Windows.Forms.DialogResult.OK) Then
            ' フォント選択ダイアログ確定時、変更処理実施
            Select Case sender.Tag
                Case THEMA_TAG_NO
                    ' タイトルのフォント属性を変更し、対応するラベルに反映する
                    lblThemaFontName.Text = fdFont.Font.Name
                    ' Int rounds down, so adding 0.5 rounds to the nearest point: 10.5 gives
                    ' Int(11.0) = 11, and 10.4 gives Int(10.9) = 10.
                    lblThemaFontSize.Text = Int(fdFont.Font.SizeInPoints + 0.5).ToString
                    lblThemaFontStyle.Text = FormMain.GetFontStyleStr(fdFont.Font.Style)
                Case PDCA_TAG_NO
                    ' PDCA本文のフォント属性を変更し、対応するラベルに反映する
                    lblPdcaFontName.Text = fdFont.Font.Name
                    lblPdcaFontSize.Text = Int(fdFont.Font.SizeInPoints + 0.5).ToString
                    lblPdcaFontStyle.Text = FormMain.GetFontStyleStr(fdFont.Font.Style)
                Case ALL_TAG_NO
                    ' 一括変更の場合、タイトルとPDCA本文とともにフォント属性を変更し、対応するラベルに反映する
                    lblThemaFontName.Text = fdFont.Font.Name
                    lblThemaFontSize.Text = Int(fdFont.Font.SizeInPoints + 0.5).ToString
                    lblThemaFontStyle.Text = FormMain.GetFontStyleStr(fdFont.Font.Style)
                    lblPdcaFontName.Text = fdFont.Font.Name
                    lblPdcaFontSize.Text = Int(fdFont.Font.SizeInPoints + 0.5).ToString
                    lblPdcaFontStyle.Text = FormMain.GetFontStyleStr(fdFont.Font.Style)
            End Select
        End If
    End Sub

    '************************************************************
    '* プロシージャ名 : 項目見出しラベルのマウスダウンイベント
    '* 機能           : ラベルをマウスでクリックした時、
    '*                : フォントマスクラベルを表示する
    '************************************************************
    Private Sub lblItem_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTHeadFontName.MouseDown, lblTHeadFontSize.MouseDown, lblTHeadFontSytle.MouseDown, lblTHeadFontColor.MouseDown, lblPdcaHeadFontName.MouseDown, lblPdcaHeadFontSize.MouseDown, lblPdcaHeadFontStyle.MouseDown, lblPdcaHeadFontColor.MouseDown, lblHHeadFontColor.MouseDown
        ' Only the left button shows the mask, and other buttons do nothing.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' マウスクリックされたコントロールにフォントマスクラベルをオーバーラップさせて表示する
            tmrCover.Enabled = False
            tmrCover.Interval = FormTag.GetDoubleClickTime()
            tmrCover.Enabled = True
            lblCover.Visible = True
            ' The mask takes the sender's parent first, so the Location copied below uses the same
            ' container coordinates.
            lblCover.Parent = sender.Parent
            lblCover.ForeColor = sender.ForeColor
            lblCover.BackColor = sender.BackColor
            lblCover.Font = sender.Font
            lblCover.Size = sender.Size
            lblCover.Location = sender.Location
            lblCover.Text = sender.Text()
            ' BringToFront lets the copy cover the clicked label exactly.
            lblCover.BringToFront()
        End If
    End Sub
#End Region
#Region "タイマーイベント"
    ' クリックイベント発生後ダブルクリック判定時間経過後発生
    Private Sub tmrCover_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCover.Tick
        ' The mask is hidden after one interval, and disabling the timer makes the Tick fire once
        ' per click.
        lblCover.Visible = False
        lblCover.SendToBack()
        tmrCover.Enabled = False
    End Sub

    ' タイマーイベントでフォントマスクラベルが非表示とならなかった場合、マウスクリックで非表示
    Private Sub lblCover_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblCover.MouseDown
        ' Stopping the timer first keeps a pending Tick from acting on a mask that is already
        ' hidden.
        tmrCover.Enabled = False
        lblCover.SendToBack()
        lblCover.Visible = False
    End Sub
#End Region
End Class
