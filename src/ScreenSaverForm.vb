' Darkens the screen while the saver runs. At start it applies the darkness option. With smoothing
' on, the factor starts at 0 and a timer raises it by 1/100 per tick, reapplying darkness each
' time. In preview it lays translucent black over the preview backdrop; otherwise it sets the
' form's opacity. Any key closes the form, except Ctrl alone when that option is set.
Partial Public Class ScreenSaverForm

	<STAThread()> _
	Public Shared Sub Main()
		System.Windows.Forms.Application.Run(New ScreenSaverForm())
	End Sub

	''コンストラクタ
	Public Sub New()
		Me.InitializeComponent()
	End Sub

	''値
	Private sngSmoothLevel As Single = 1.0F

	''' <summary>
	''' Tick counter for the fade; the factor is this value divided by the max, so 50 of 100 gives
	''' 0.5.
	''' </summary>
	Private intSmoothLevel As Integer = 0
	Private intSmoothLevelMax As Integer = 100

	''スクリーンセーバーフォームがロードされたとき
	Private Sub ScreenSaverForm_LoadOptionForm() Handles MyBase.LoadOptionForm

		frmOption = New OptionForm
	End Sub

	''スクリーンセーバーを開始するとき
	Private Sub ScreenSaverForm_StartScreenSave(ByVal preview As Boolean) Handles MyBase.StartScreenSave

		'スムーズに変化するとき
		If optSmooth.Value Then
			sngSmoothLevel = 0.0F
			timerSmooth.Enabled = True
		End If

		setDarkness()
	End Sub

	''暗さを設定
	Private Sub setDarkness()

		If blnPreview Then

			'暗さ
			Dim r As Integer = 255 * optDarkness.Value / 10 * sngSmoothLevel
			If r < 0 Then
				r = 0
			ElseIf r > 255 Then
				r = 255
			End If

			'背景画像設定
			Me.BackgroundImage = GetPreviewBackscreen

			'表示するコントロールの背景色を真っ黒
			Me.picView.BackColor = Color.FromArgb(r, 0, 0, 0)
		Else
			'暗さ
			Dim r As Single = optDarkness.Value / 10 * sngSmoothLevel
			If r < 0 Then
				r = 0
			ElseIf r > 1 Then
				r = 1
			End If

			'フォームの不透明度を設定して
			Me.Opacity = r

			'表示するコントロールの背景色を真っ黒
			Me.picView.BackColor = Color.Black

			'イベントを処理するハンドラを追加
			Me.AddMouseEventHandler(Me.picView)

		End If
	End Sub

	Protected Overrides Sub handleControl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

		If optWithoutControlKey.Value Then

			' With the option set, a press of Ctrl by itself leaves the saver running.
			If e.KeyCode <> Keys.ControlKey Then
				Me.Close()
			End If
		Else
			Me.Close()
		End If

	End Sub

	''スムーズに変化させるタイマー
	Private Sub timerSmooth_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerSmooth.Tick
		' The counter reaches 101 before this stops the timer, giving one factor of 1.01 that the
		' clamps in setDarkness cap; the final tick resets the factor to exactly 1.
		If intSmoothLevel > intSmoothLevelMax Then
			timerSmooth.Enabled = False
			sngSmoothLevel = 1.0F
		Else
			intSmoothLevel += 1
			sngSmoothLevel = intSmoothLevel / intSmoothLevelMax
		End If

		setDarkness()

	End Sub

End Class
