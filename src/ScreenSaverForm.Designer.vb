Partial Public Class ScreenSaverForm
	Inherits net.talnotra.ScreenSaver.ScreenSaverFormBase

	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer

	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	Friend WithEvents timerSmooth As System.Windows.Forms.Timer
	Friend WithEvents picView As System.Windows.Forms.PictureBox
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.picView = New System.Windows.Forms.PictureBox()
		Me.timerSmooth = New System.Windows.Forms.Timer(Me.components)
		Me.SuspendLayout()
		'
		'picView
		'
		Me.picView.Dock = System.Windows.Forms.DockStyle.Fill
		Me.picView.Name = "picView"
		Me.picView.Size = New System.Drawing.Size(292, 266)
		Me.picView.TabIndex = 0
		Me.picView.TabStop = False
		'
		'timerSmooth
		'
		Me.timerSmooth.Interval = 10
		'
		'ScreenSaverForm
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
		Me.ClientSize = New System.Drawing.Size(292, 266)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.picView})
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
		Me.KeyPreview = True
		Me.Name = "ScreenSaverForm"
		Me.ShowInTaskbar = False
		Me.Text = "Form1"
		Me.ResumeLayout(False)

	End Sub

End Class
