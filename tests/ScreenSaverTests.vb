Imports System.Diagnostics
Imports net.talnotra.UserOption
Imports net.talnotra.ScreenSaver_KURAKU

''ビルドした exe を利用者と同じように Xvfb の上で動かす (xdotool と xprop を使う)
Public Class ScreenSaverTests

	Private Shared ReadOnly ExePath As String = GetType(OptionForm).Assembly.Location
	''' <summary>
	''' The assembly holding OptionForm is the executable under test, so its version info gives the
	''' company and product names for the registry section.
	''' </summary>
	Private Shared ReadOnly ExeInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(ExePath)

	''' <summary>
	''' Each option is built with load set to False, so nothing is read, and the darkness passes
	''' through the 2 to 8 clamp before it is saved.
	''' </summary>
	Private Shared Sub StoreOptions(ByVal withoutControlKey As Boolean, ByVal darkness As Integer, ByVal smooth As Boolean)
		Dim section As New CurrentUserApplicationSection(ExeInfo.CompanyName, ExeInfo.ProductName, "Option")
		Dim optWithoutControlKey As New BooleanOption(section, "WithoutControlKey", False, False)
		optWithoutControlKey.Value = withoutControlKey
		optWithoutControlKey.SaveSetting()
		Dim optDarkness As New IntegerOption(section, "Darkness", 2, 8, 5, False)
		optDarkness.Value = darkness
		optDarkness.SaveSetting()
		Dim optSmooth As New BooleanOption(section, "Smooth", True, False)
		optSmooth.Value = smooth
		optSmooth.SaveSetting()
	End Sub

	Private Shared Function Tool(ByVal fileName As String, ByVal args As String) As String
		Dim psi As New ProcessStartInfo(fileName, args)
		psi.UseShellExecute = False
		psi.RedirectStandardOutput = True
		Dim p As Process = Process.Start(psi)
		' Standard output is read to the end before WaitForExit, so the tool cannot block on a
		' full output pipe; Trim removes the trailing newline.
		Dim output As String = p.StandardOutput.ReadToEnd()
		p.WaitForExit()
		Return output.Trim()
	End Function

	''プログラムを起動して、名前の合うウィンドウが見えるまで待つ。ウィンドウの ID を返す
	Private Shared Function StartAndWait(ByVal args As String, ByVal windowName As String, ByRef saver As Process) As String
		' The executable path is quoted so that a path with spaces stays a single argument for
		' mono.
		saver = Process.Start("mono", """" & ExePath & """ " & args)
		' Up to 200 polls 100 ms apart, about 20 seconds, before it gives up.
		For i As Integer = 1 To 200
			Dim ids As String = Tool("xdotool", "search --onlyvisible --name """ & windowName & """")
			If ids <> "" Then
				' xdotool prints one window ID per line, and the first one is used.
				Return ids.Split(ControlChars.Lf)(0)
			End If
			Threading.Thread.Sleep(100)
		Next
		Throw New TimeoutException(windowName)
	End Function

	Private Shared Sub Finish(ByVal saver As Process)
		If Not saver.HasExited Then
			saver.Kill()
		End If
	End Sub

	<Fact>
	Public Sub KeyOrMouseEndsScreenSaverButSmallFirstMoveDoesNot()
		StoreOptions(False, 5, True)
		Dim saver As Process = Nothing
		Try
			' The upper-case "/S" checks that the mode is matched regardless of case.
			StartAndWait("/S", "^Form1$", saver)
			' A move of 2, 1 stays within the form's MouseJitter of 4, so WaitForExit returning
			' False shows the saver is still running after one second.
			Tool("xdotool", "mousemove_relative 2 1")
			Assert.False(saver.WaitForExit(1000))
			Tool("xdotool", "key a")
			Assert.True(saver.WaitForExit(5000))

			StartAndWait("/s", "^Form1$", saver)
			Tool("xdotool", "mousemove_relative 2 1")
			' Together with the earlier move, this puts the pointer 32, 31 from where it started,
			' which is well past 4, so the saver ends.
			Tool("xdotool", "mousemove_relative 30 30")
			Assert.True(saver.WaitForExit(5000))
		Finally
			Finish(saver)
		End Try
	End Sub

	<Fact>
	Public Sub WithoutControlKeyLoneCtrlDoesNotEndIt()
		StoreOptions(True, 5, False)
		Dim saver As Process = Nothing
		Try
			StartAndWait("/s", "^Form1$", saver)
			' With WithoutControlKey stored as True, a lone Ctrl press must leave the saver
			' running, while Escape must still end it.
			Tool("xdotool", "key ctrl")
			Assert.False(saver.WaitForExit(1000))
			Tool("xdotool", "key Escape")
			Assert.True(saver.WaitForExit(5000))
		Finally
			Finish(saver)
		End Try
	End Sub

	''Mono は不透明度を _NET_WM_WINDOW_OPACITY (0 から &HFFFFFFFF) に入れる
	<Fact>
	Public Sub OpacityFadesInToDarkness()
		StoreOptions(False, 3, True)
		Dim saver As Process = Nothing
		Try
			Dim id As String = StartAndWait("/s", "^Form1$", saver)
			Dim opacity As Double = 0
			' The opacity changes over time, so it is polled up to 50 times, 100 ms apart, and the
			' loop stops as soon as it is within 0.001 of the expected value.
			For i As Integer = 1 To 50
				Dim prop As String = Tool("xprop", "-id " & id & " _NET_WM_WINDOW_OPACITY")
				' xprop prints the number as the last word on the line, and dividing by &HFFFFFFFF
				' gives an opacity from 0 to 1.
				opacity = CDbl(prop.Substring(prop.LastIndexOf(" ") + 1)) / &HFFFFFFFFUI
				If Math.Abs(opacity - 0.3) < 0.001 Then
					Exit For
				End If
				Threading.Thread.Sleep(100)
			Next
			' A darkness of 3 is expected to give an opacity of 0.3, compared to 3 decimal places.
			Assert.Equal(0.3, opacity, 3)
		Finally
			Finish(saver)
		End Try
	End Sub

	<Fact>
	Public Sub OptionsShowsOnlyDialogAndEndsWithIt()
		Dim saver As Process = Nothing
		Try
			' The handle after the colon stays part of the mode string, so the form takes the
			' option-dialog branch.
			StartAndWait("/c:1234", "KURAKU .", saver)
			' Only the dialog should be visible, with no saver window.
			Assert.Equal("", Tool("xdotool", "search --onlyvisible --name ^Form1$"))
			Tool("xdotool", "key Escape")
			Assert.True(saver.WaitForExit(5000))
		Finally
			Finish(saver)
		End Try
	End Sub

End Class
