Imports Microsoft.Win32
Imports net.talnotra.UserOption
Imports net.talnotra.ScreenSaver_KURAKU

<Assembly: CollectionBehavior(CollectionBehavior.CollectionPerAssembly)>

''HOME はテスト専用 (Mono はレジストリを $HOME/.mono/registry に置く)
Public Class UserOptionTests

	''' <summary>
	''' The GUID section name gives each test class instance its own empty key, and xUnit creates a
	''' new instance for each test.
	''' </summary>
	Private section As New CurrentUserApplicationSection("ScreenSaverTests", "UserOption", Guid.NewGuid().ToString())

	<Fact>
	Public Sub SavedValueIsReadBackAndMissingKeyGivesDefault()
		' Nothing is stored in the new section yet, so both options come back with their defaults
		' of 5 and True.
		Dim optDarkness As New IntegerOption(section, "Darkness", 2, 8, 5, True)
		Dim optSmooth As New BooleanOption(section, "Smooth", True, True)
		Assert.Equal(5, optDarkness.Value)
		Assert.True(optSmooth.Value)

		optDarkness.Value = 3
		optDarkness.SaveSetting()
		optSmooth.Value = False
		optSmooth.SaveSetting()
		' Fresh options are built so the values come from the registry rather than from the
		' objects that saved them.
		Assert.Equal(3, New IntegerOption(section, "Darkness", 2, 8, 5, True).Value)
		Assert.False(New BooleanOption(section, "Smooth", True, True).Value)
	End Sub

	<Fact>
	Public Sub StoredDarknessOutOfRangeOrNotNumberStaysInRange()
		section.SetValue("Darkness", 20)
		' A stored 20 is clamped to the maximum of 8.
		Assert.Equal(8, New IntegerOption(section, "Darkness", 2, 8, 5, True).Value)
		section.SetValue("Darkness", "dark")
		' A stored "dark" cannot be converted to an Integer, so the default of 5 comes back.
		Assert.Equal(5, New IntegerOption(section, "Darkness", 2, 8, 5, True).Value)
	End Sub

End Class

Public Class OptionFormTests

	''OptionModule はこのプロセスで初めて使われたときに保存された値を読む
	<Fact>
	Public Sub ShowsStoredOptionsAndOkStoresThem()
		Dim section As New CurrentUserApplicationSection(Application.CompanyName, Application.ProductName, "Option")
		' The values are written before OptionForm is first created in this process.
		section.SetValue("WithoutControlKey", "True")
		section.SetValue("Darkness", 3)
		section.SetValue("Smooth", "False")

		Dim frm As New OptionForm
		frm.Show()
		Assert.True(frm.chkWithoutControlKey.Checked)
		' The assertions pair a stored 3 with a trackbar value of 7, and later a trackbar value of
		' 4 with a stored 6, so each pair sums to 10.
		Assert.Equal(7, frm.trackbarDarkness.Value)
		Assert.False(frm.chkSmooth.Checked)

		frm.trackbarDarkness.Value = 4
		frm.chkSmooth.Checked = True
		frm.btnOK.PerformClick()
		' Clicking OK is expected to close and dispose the form.
		Assert.True(frm.IsDisposed)
		''メッセージループがないので、閉じたウィンドウを X から消すために回す
		Application.DoEvents()
		Assert.Equal(6, New IntegerOption(section, "Darkness", 2, 8, 5, True).Value)
		Assert.True(New BooleanOption(section, "Smooth", False, True).Value)
		Assert.True(New BooleanOption(section, "WithoutControlKey", False, True).Value)
	End Sub

End Class
