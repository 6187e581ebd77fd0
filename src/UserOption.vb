Imports Microsoft.Win32

Namespace Global.net.talnotra.UserOption

	''現在のユーザーのレジストリ HKEY_CURRENT_USER\Software\<会社名>\<製品名>\<セクション名>
	Public Class CurrentUserApplicationSection

		Private strKeyName As String

		Public Sub New(ByVal companyName As String, ByVal productName As String, ByVal sectionName As String)
			' The path is relative to HKEY_CURRENT_USER, and no key is created until SetValue is
			' called.
			strKeyName = "Software\" & companyName & "\" & productName & "\" & sectionName
		End Sub

		''値を既定値の型で読む。キーも値もないとき、その型にできないときは既定値
		Friend Function GetValue(ByVal name As String, ByVal defaultValue As Object) As Object
			' The key is opened read-only, and Nothing means it does not exist yet, so the default
			' is returned without touching the registry further.
			Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey(strKeyName)
			If key Is Nothing Then
				Return defaultValue
			End If
			Try
				' The value is converted to the default's type, so a stored string "True" becomes
				' a Boolean, and a stored "dark" read with an Integer default throws and falls
				' back to the default; a Nothing default also ends in the Catch and comes back as
				' Nothing.
				Return Convert.ChangeType(key.GetValue(name, defaultValue), defaultValue.GetType())
			Catch ex As Exception
				Return defaultValue
			Finally
				' Runs on every path out of the Try, including the early Returns.
				key.Close()
			End Try
		End Function

		''値を書く
		Friend Sub SetValue(ByVal name As String, ByVal value As Object)
			' CreateSubKey opens the key, or creates it with any missing parent keys, so writing
			' works before anything has been stored.
			Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey(strKeyName)
			Try
				key.SetValue(name, value)
			Finally
				key.Close()
			End Try
		End Sub

	End Class

	Public Class BooleanOption

		Private appsec As CurrentUserApplicationSection
		Private strName As String
		Public Value As Boolean

		''load が True なら保存された値を読む
		Public Sub New(ByVal section As CurrentUserApplicationSection, ByVal name As String, ByVal defaultValue As Boolean, ByVal load As Boolean)
			appsec = section
			strName = name
			Value = defaultValue
			If load Then
				Value = CBool(appsec.GetValue(strName, defaultValue))
			End If
		End Sub

		Public Sub SaveSetting()
			' Stored as the string "True" or "False", which GetValue converts back to a Boolean.
			appsec.SetValue(strName, Value.ToString())
		End Sub

	End Class

	Public Class IntegerOption

		Private appsec As CurrentUserApplicationSection
		Private strName As String
		Private intMinimum As Integer
		Private intMaximum As Integer
		Private intValue As Integer

		''load が True なら保存された値を読む
		Public Sub New(ByVal section As CurrentUserApplicationSection, ByVal name As String, ByVal minimum As Integer, ByVal maximum As Integer, ByVal defaultValue As Integer, ByVal load As Boolean)
			appsec = section
			strName = name
			' Minimum and maximum must be set before Value is assigned, because the setter clamps
			' against them; assigned earlier, both would still be 0 and every value would become
			' 0.
			intMinimum = minimum
			intMaximum = maximum
			Value = defaultValue
			If load Then
				Value = CInt(appsec.GetValue(strName, defaultValue))
			End If
		End Sub

		''値は最小値から最大値までに収める
		Public Property Value() As Integer
			Get
				Return intValue
			End Get
			Set(ByVal value As Integer)
				' Clamps to the range, so a stored 20 with a range of 2 to 8 becomes Min(Max(20,
				' 2), 8) = 8; if the minimum were above the maximum, the maximum would always win.
				intValue = Math.Min(Math.Max(value, intMinimum), intMaximum)
			End Set
		End Property

		Public Sub SaveSetting()
			' Value is an Integer, so the registry stores a numeric value rather than a string.
			appsec.SetValue(strName, Value)
		End Sub

	End Class

End Namespace
