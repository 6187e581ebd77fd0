Namespace Global.net.talnotra.ScreenSaver

	''Windows がスクリーンセーバーを起動するときのコマンドラインでモードを選ぶフォーム
	''  なし, /c, /c:<hwnd> : オプション  /s : スクリーンセーバー  /p <hwnd> : プレビュー
	Public Class ScreenSaverFormBase
		Inherits System.Windows.Forms.Form

		''' <summary>
		''' Load calls frmOption.ShowDialog right after raising this event, so a handler has to have
		''' assigned frmOption by the time it returns.
		''' </summary>
		Public Event LoadOptionForm()
		''' <summary>
		''' Raised at the end of Load, after the bounds are set and the preview background is
		''' captured, so handlers can already use ClientSize and GetPreviewBackscreen; the argument
		''' is True only in preview mode.
		''' </summary>
		Public Event StartScreenSave(ByVal preview As Boolean)

		Protected frmOption As Form
		Protected blnPreview As Boolean

		''' <summary>
		''' Holds the first argument in lower case, so "/S" and "/s" both match; it stays empty when
		''' there are no arguments.
		''' </summary>
		Private strMode As String = ""
		Private hwndPreviewParent As IntPtr
		Private bmpPreviewBackscreen As Bitmap
		''' <summary>
		''' Screen position at the first MouseMove; it only means something once blnMouseMoved is
		''' True.
		''' </summary>
		Private ptFirstMouse As Point
		Private blnMouseMoved As Boolean = False

		''この距離までのマウスの揺れでは終了しない
		Private Const MouseJitter As Integer = 4

		Private Const WS_CHILD As Integer = &H40000000

		''クライアント領域の左上は 0 なので、右と下が Rectangle の Width と Height に入る
		Private Declare Function GetClientRect Lib "user32" (ByVal hWnd As IntPtr, ByRef lpRect As Rectangle) As Boolean

		Public Sub New()
			MyBase.New()

			' Index 0 is the executable path, so the mode is args(1) and the preview handle is
			' args(2); for example "/p 1234" gives strMode "/p" and a parent handle of 1234, while
			' "/c:1234" stays whole in strMode and reaches the option branch of Load.
			Dim args() As String = Environment.GetCommandLineArgs()
			If args.Length > 1 Then
				strMode = args(1).ToLower()
			End If
			If strMode = "/p" Then
				blnPreview = True
				hwndPreviewParent = New IntPtr(Long.Parse(args(2)))
			End If
		End Sub

		''プレビューのときは Windows のプレビューウィンドウの子になる
		Protected Overrides ReadOnly Property CreateParams() As CreateParams
			Get
				' blnPreview and the parent handle are set in the constructor, before the window
				' handle exists, so they are already in place when these parameters are read.
				Dim cp As CreateParams = MyBase.CreateParams
				If blnPreview Then
					cp.Parent = hwndPreviewParent
					cp.Style = cp.Style Or WS_CHILD
				End If
				Return cp
			End Get
		End Property

		Private Sub ScreenSaverFormBase_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

			If blnPreview Then
				Dim rect As Rectangle
				GetClientRect(hwndPreviewParent, rect)
				' The form is a child of the preview window, so its bounds are relative to that
				' window's client area, starting at 0, 0.
				Me.Bounds = New Rectangle(0, 0, rect.Width, rect.Height)

				'画面を縮小して写す
				Dim screenBounds As Rectangle = Screen.PrimaryScreen.Bounds
				' The whole primary screen is captured at full size and then scaled into a second
				' bitmap of the preview's client size, for example a 1920x1080 capture shrunk to
				' fit a small preview; the full-size bitmap is disposed once the scaled copy
				' exists.
				Dim bmpScreen As New Bitmap(screenBounds.Width, screenBounds.Height)
				Dim g As Graphics = Graphics.FromImage(bmpScreen)
				g.CopyFromScreen(screenBounds.Location, Point.Empty, screenBounds.Size)
				g.Dispose()
				bmpPreviewBackscreen = New Bitmap(bmpScreen, Me.ClientSize)
				bmpScreen.Dispose()

				RaiseEvent StartScreenSave(True)

			ElseIf strMode = "/s" Then
				Me.TopMost = True
				Me.Bounds = Screen.PrimaryScreen.Bounds
				' KeyDown is handled only in this mode, so a key press never closes the preview.
				AddHandler Me.KeyDown, AddressOf handleControl_KeyDown
				RaiseEvent StartScreenSave(False)

			Else
				'オプションのダイアログだけを出して終わる
				RaiseEvent LoadOptionForm()
				' ShowDialog blocks until the dialog closes, and only then does Close end this
				' form from inside Load.
				frmOption.ShowDialog()
				Me.Close()
			End If
		End Sub

		''プレビューの背景 (開始したときの画面の縮小)
		Protected Function GetPreviewBackscreen() As Image
			' Nothing unless the form was started in preview mode.
			Return bmpPreviewBackscreen
		End Function

		''コントロールのマウスで終了する。何度呼んでもハンドラは一つ
		Protected Sub AddMouseEventHandler(ByVal control As Control)
			' Removing first means repeated calls leave one handler of each kind on the control;
			' removing a handler that was never added has no effect.
			RemoveHandler control.MouseMove, AddressOf handleControl_MouseMove
			RemoveHandler control.MouseDown, AddressOf handleControl_MouseDown
			AddHandler control.MouseMove, AddressOf handleControl_MouseMove
			AddHandler control.MouseDown, AddressOf handleControl_MouseDown
		End Sub

		''' <summary>
		''' Any key closes the form; because the method is Overridable, a derived form can ignore
		''' some keys.
		''' </summary>
		Protected Overridable Sub handleControl_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
			Me.Close()
		End Sub

		Private Sub handleControl_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
			Me.Close()
		End Sub

		''最初の MouseMove はウィンドウが出たときに来るので、その位置から離れたら終了
		Private Sub handleControl_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
			If Not blnMouseMoved Then
				blnMouseMoved = True
				' Control.MousePosition is in screen coordinates, so moves over different controls
				' are compared in one coordinate system; with a first position of (100, 100), a
				' move to (104, 103) keeps running, and a move to (105, 100) closes, since 5 is
				' greater than 4.
				ptFirstMouse = Control.MousePosition
			ElseIf Math.Abs(Control.MousePosition.X - ptFirstMouse.X) > MouseJitter _
				OrElse Math.Abs(Control.MousePosition.Y - ptFirstMouse.Y) > MouseJitter Then
				Me.Close()
			End If
		End Sub

	End Class

End Namespace
