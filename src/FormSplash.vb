''' <summary>
''' Shows a timed splash window over the main form. ShowSplashWindow only acts when the main form's
''' flag is set: it disables the main form, shows this window, lets it paint, then starts a
''' three-second topmost timer. The tick, or CloseSplashWindow, stops the timer, clears topmost,
''' hides the window and re-enables the main form. Escape, left click and deactivation hide the
''' window only while the timer is off.
''' </summary>
Public Class FormSplash

	Private Sub FormSplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

		'ファイルバージョンを表示する
		lblVersion.Text = String.Format(lblVersion.Text, _
		My.Application.Info.Version.Major, _
		My.Application.Info.Version.Minor, _
		My.Application.Info.Version.Build)

	End Sub

	Private Sub FormSplash_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If e.KeyCode = Keys.Escape Then
			'タイマーが起動中→処理しない
			If (tmrSplash.Enabled = True) Then
				Exit Sub
			End If

			'スプラッシュウインドウを閉じる
			Me.Visible = False
		End If
	End Sub

	Private Sub FormSplash_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseClick, lblVersion.MouseClick
		If e.Button = Windows.Forms.MouseButtons.Left Then
			'タイマーが起動中→処理しない
			If (tmrSplash.Enabled = True) Then
				Exit Sub
			End If

			'スプラッシュウインドウを閉じる
			Me.Visible = False
		End If
	End Sub

	Private Sub FormSplash_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate

		'タイマーが起動中→処理しない
		If (tmrSplash.Enabled = True) Then
			Exit Sub
		End If

		'スプラッシュウインドウを閉じる
		Me.Visible = False

	End Sub

	Private Sub lblLink_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblLink.MouseClick
		System.Diagnostics.Process.Start("www.vendor-site.example")
	End Sub

	Public Sub SetIntervalTimer()

		'タイマーの設定
		tmrSplash.Interval = 3000
		' Fires after 3000 ms; the tick disables the timer, so it fires once.
		tmrSplash.Enabled = True

		'ウインドウを最前面に
		Me.TopMost = True
	End Sub

	Private Sub tmrSplash_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrSplash.Tick

		'タイマーを停止
		tmrSplash.Enabled = False
		'ウインドウの最前面固定を解除
		Me.TopMost = False
		'ウインドウを閉じる
		Me.Visible = False
		'メインウインドウの操作を許可
		FormMain.Enabled = True
	End Sub

	Sub ShowSplashWindow()

		'スプラッシュウインドウの表示条件
		If FormMain.SplashFlag = False Then
			Exit Sub
		End If

		'ウインドウを表示する前にメインウインドウを操作できなくする
		FormMain.Enabled = False

		'ウインドウの表示
		Me.Show()

		'Windowsに処理をさせる
		System.Windows.Forms.Application.DoEvents()

		'タイマーを設定する
		SetIntervalTimer()

	End Sub

	''' <summary>
	''' Same teardown as the tick, for closing before the timer fires.
	''' </summary>
	Sub CloseSplashWindow()
		'タイマーを停止
		tmrSplash.Enabled = False
		'ウインドウの最前面固定を解除
		Me.TopMost = False
		'ウインドウを閉じる
		Me.Visible = False
		'メインウインドウの操作を許可
		FormMain.Enabled = True

	End Sub

End Class
