Partial Public Class OptionForm
	Inherits System.Windows.Forms.Form

	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer

	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents chkSmooth As System.Windows.Forms.CheckBox
	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents chkWithoutControlKey As System.Windows.Forms.CheckBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents trackbarDarkness As System.Windows.Forms.TrackBar
	Friend WithEvents linklblTalnotra As System.Windows.Forms.LinkLabel
	Friend WithEvents lblVersion As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label

	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'変更するには、Windows フォーム デザイナを使用してください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(OptionForm))
		Me.btnOK = New System.Windows.Forms.Button()
		Me.btnCancel = New System.Windows.Forms.Button()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.trackbarDarkness = New System.Windows.Forms.TrackBar()
		Me.chkWithoutControlKey = New System.Windows.Forms.CheckBox()
		Me.chkSmooth = New System.Windows.Forms.CheckBox()
		Me.PictureBox1 = New System.Windows.Forms.PictureBox()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.lblVersion = New System.Windows.Forms.Label()
		Me.linklblTalnotra = New System.Windows.Forms.LinkLabel()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.GroupBox1.SuspendLayout()
		CType(Me.trackbarDarkness, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'btnOK
		'
		Me.btnOK.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnOK.Location = New System.Drawing.Point(408, 16)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(88, 20)
		Me.btnOK.TabIndex = 0
		Me.btnOK.Text = "OK"
		'
		'btnCancel
		'
		Me.btnCancel.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnCancel.Location = New System.Drawing.Point(408, 44)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(88, 20)
		Me.btnCancel.TabIndex = 6
		Me.btnCancel.Text = "キャンセル"
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label2, Me.Label1, Me.trackbarDarkness})
		Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.GroupBox1.Location = New System.Drawing.Point(16, 104)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(220, 88)
		Me.GroupBox1.TabIndex = 2
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "画面の暗さ"
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(172, 24)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(32, 12)
		Me.Label2.TabIndex = 3
		Me.Label2.Text = "明るく"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(20, 24)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(23, 12)
		Me.Label1.TabIndex = 2
		Me.Label1.Text = "暗く"
		'
		'trackbarDarkness
		'
		Me.trackbarDarkness.LargeChange = 1
		Me.trackbarDarkness.Location = New System.Drawing.Point(16, 40)
		Me.trackbarDarkness.Maximum = 8
		Me.trackbarDarkness.Minimum = 2
		Me.trackbarDarkness.Name = "trackbarDarkness"
		Me.trackbarDarkness.Size = New System.Drawing.Size(188, 45)
		Me.trackbarDarkness.TabIndex = 3
		Me.trackbarDarkness.Value = 5
		'
		'chkWithoutControlKey
		'
		Me.chkWithoutControlKey.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkWithoutControlKey.Location = New System.Drawing.Point(248, 124)
		Me.chkWithoutControlKey.Name = "chkWithoutControlKey"
		Me.chkWithoutControlKey.Size = New System.Drawing.Size(252, 16)
		Me.chkWithoutControlKey.TabIndex = 5
		Me.chkWithoutControlKey.Text = "Ctrl キーではスクリーンセーバーを終了しない(&W)"
		'
		'chkSmooth
		'
		Me.chkSmooth.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkSmooth.Location = New System.Drawing.Point(248, 104)
		Me.chkSmooth.Name = "chkSmooth"
		Me.chkSmooth.Size = New System.Drawing.Size(136, 20)
		Me.chkSmooth.TabIndex = 4
		Me.chkSmooth.Text = "少しずつに暗くする(&S)"
		'
		'PictureBox1
		'
		Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Bitmap)
		Me.PictureBox1.Location = New System.Drawing.Point(16, 16)
		Me.PictureBox1.Name = "PictureBox1"
		Me.PictureBox1.Size = New System.Drawing.Size(64, 64)
		Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.PictureBox1.TabIndex = 8
		Me.PictureBox1.TabStop = False
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.Location = New System.Drawing.Point(96, 16)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(174, 19)
		Me.Label3.TabIndex = 9
		Me.Label3.Text = "ScreenSaver KURAKU"
		'
		'lblVersion
		'
		Me.lblVersion.AutoSize = True
		Me.lblVersion.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblVersion.Location = New System.Drawing.Point(100, 40)
		Me.lblVersion.Name = "lblVersion"
		Me.lblVersion.Size = New System.Drawing.Size(88, 14)
		Me.lblVersion.TabIndex = 10
		Me.lblVersion.Text = "Version.0.0.0.0"
		'
		'linklblTalnotra
		'
		Me.linklblTalnotra.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(125, Byte), Integer))
		Me.linklblTalnotra.AutoSize = True
		Me.linklblTalnotra.LinkColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(221, Byte), Integer))
		Me.linklblTalnotra.Location = New System.Drawing.Point(100, 64)
		Me.linklblTalnotra.Name = "linklblTalnotra"
		Me.linklblTalnotra.Size = New System.Drawing.Size(117, 12)
		Me.linklblTalnotra.TabIndex = 1
		Me.linklblTalnotra.TabStop = True
		Me.linklblTalnotra.Text = "http://talnotra.example"
		Me.linklblTalnotra.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(221, Byte), Integer))
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.Location = New System.Drawing.Point(100, 80)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(242, 13)
		Me.Label4.TabIndex = 11
		Me.Label4.Text = "Copyrigntc 2004 EXAMPLE-AUTHOR all rights reserved."
		'
		'OptionForm
		'
		Me.AcceptButton = Me.btnOK
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
		Me.BackColor = System.Drawing.Color.White
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New System.Drawing.Size(506, 204)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label4, Me.linklblTalnotra, Me.lblVersion, Me.Label3, Me.PictureBox1, Me.chkSmooth, Me.chkWithoutControlKey, Me.GroupBox1, Me.btnCancel, Me.btnOK})
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "OptionForm"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "ScreenSaver KURAKU のオプション"
		Me.GroupBox1.ResumeLayout(False)
		CType(Me.trackbarDarkness, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

End Class
