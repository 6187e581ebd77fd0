' Holds the settings shared across the program: one current-user section keyed by company and
' product name, plus three options stored in it. The option form edits them and the saver form
' reads them.
Imports net.talnotra.UserOption

Module OptionModule
	Public appsecOption As New CurrentUserApplicationSection( _
		System.Windows.Forms.Application.CompanyName, _
		System.Windows.Forms.Application.ProductName, _
		"Option")

	Public optWithoutControlKey As New BooleanOption(appsecOption, "WithoutControlKey", False, True)
	Public optDarkness As New IntegerOption(appsecOption, "Darkness", 2, 8, 5, True)
	Public optSmooth As New BooleanOption(appsecOption, "Smooth", True, True)

End Module
