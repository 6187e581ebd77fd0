' Loads the three saved options into the form's controls when it opens. OK writes them back and
' saves each one; Cancel closes without saving. The darkness trackbar runs the other way from the
' stored value: its position is 10 minus the darkness.
Imports net.talnotra.ScreenSaver_KURAKU.OptionModule

Partial Public Class OptionForm

	Public Sub New()
		MyBase.New()

		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()

		'InitializeComponent() 呼び出しの後で初期化処理を追加します。

	End Sub

	Private Sub OptionForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Me.chkWithoutControlKey.Checked = optWithoutControlKey.Value
		' A stored darkness of 2 puts the trackbar at 8, and a stored 5 puts it at 5.
		Me.trackbarDarkness.Value = 10 - optDarkness.Value
		Me.chkSmooth.Checked = optSmooth.Value
		Me.lblVersion.Text = "Version." + System.Windows.Forms.Application.ProductVersion
	End Sub

	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

		''オプションを保存する
		On Error Resume Next
		' Any error in an assignment or save below is skipped, so the remaining options are still
		' saved and the form still closes.
		optWithoutControlKey.Value = Me.chkWithoutControlKey.Checked
		optWithoutControlKey.SaveSetting()
		' This inverts the trackbar back, so a position of 8 stores a darkness of 2.
		optDarkness.Value = 10 - Me.trackbarDarkness.Value
		optDarkness.SaveSetting()
		optSmooth.Value = Me.chkSmooth.Checked
		optSmooth.SaveSetting()
		On Error GoTo 0

		Me.Close()
	End Sub

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		Me.Close()
	End Sub

	Private Sub linklblTalnotra_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linklblTalnotra.LinkClicked
		Try
			' The link label's own text is passed as the target to open, and any failure to start
			' it is ignored.
			System.Diagnostics.Process.Start(CType(sender, LinkLabel).Text)
		Catch ex As Exception
		End Try
	End Sub
End Class
