<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInpSrchStick
	Inherits System.Windows.Forms.Form

	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub

	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer

	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コードエディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.Button1 = New System.Windows.Forms.Button
		Me.Label2_4 = New System.Windows.Forms.Label
		Me.Label2_3 = New System.Windows.Forms.Label
		Me.Label1_6 = New System.Windows.Forms.Label
		Me.Label2_2 = New System.Windows.Forms.Label
		Me.Label1_4 = New System.Windows.Forms.Label
		Me.Label1_3 = New System.Windows.Forms.Label
		Me.Label1_2 = New System.Windows.Forms.Label
		Me.Label2_1 = New System.Windows.Forms.Label
		Me.TextBox1_5 = New System.Windows.Forms.TextBox
		Me.TextBox1_7 = New System.Windows.Forms.TextBox
		Me.TextBox1_6 = New System.Windows.Forms.TextBox
		Me.TextBox1_4 = New System.Windows.Forms.TextBox
		Me.TextBox1_3 = New System.Windows.Forms.TextBox
		Me.TextBox2_6 = New System.Windows.Forms.TextBox
		Me.TextBox1_2 = New System.Windows.Forms.TextBox
		Me.TextBox2_5 = New System.Windows.Forms.TextBox
		Me.TextBox1_1 = New System.Windows.Forms.TextBox
		Me.TextBox2_4 = New System.Windows.Forms.TextBox
		Me.TextBox2_3 = New System.Windows.Forms.TextBox
		Me.TextBox2_2 = New System.Windows.Forms.TextBox
		Me.ComboBox2 = New System.Windows.Forms.ComboBox
		Me.ComboBox1 = New System.Windows.Forms.ComboBox
		Me.TextBox2_1 = New System.Windows.Forms.TextBox
		Me.Label1_7 = New System.Windows.Forms.Label
		Me.Label1_5 = New System.Windows.Forms.Label
		Me.Label1_1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.Panel1 = New System.Windows.Forms.Panel
		Me.Panel2 = New System.Windows.Forms.Panel
		Me.Panel3 = New System.Windows.Forms.Panel
		Me.TextBox3_2 = New System.Windows.Forms.TextBox
		Me.TextBox3_3 = New System.Windows.Forms.TextBox
		Me.Label3_1 = New System.Windows.Forms.Label
		Me.Label3_2 = New System.Windows.Forms.Label
		Me.TextBox3_1 = New System.Windows.Forms.TextBox
		Me.Label3_3 = New System.Windows.Forms.Label
		Me.TextBox3_4 = New System.Windows.Forms.TextBox
		Me.Label3_4 = New System.Windows.Forms.Label
		Me.Panel1.SuspendLayout()
		Me.Panel2.SuspendLayout()
		Me.Panel3.SuspendLayout()
		Me.SuspendLayout()
		'
		'Button1
		'
		Me.Button1.Location = New System.Drawing.Point(67, 250)
		Me.Button1.Name = "Button1"
		Me.Button1.Size = New System.Drawing.Size(115, 23)
		Me.Button1.TabIndex = 52
		Me.Button1.Text = "サーチ方向取得"
		Me.Button1.UseVisualStyleBackColor = True
		'
		'Label2_4
		'
		Me.Label2_4.BackColor = System.Drawing.SystemColors.Control
		Me.Label2_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2_4.Location = New System.Drawing.Point(91, 35)
		Me.Label2_4.Name = "Label2_4"
		Me.Label2_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2_4.Size = New System.Drawing.Size(28, 15)
		Me.Label2_4.TabIndex = 55
		Me.Label2_4.Text = "→"
		Me.Label2_4.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label2_3
		'
		Me.Label2_3.BackColor = System.Drawing.SystemColors.Control
		Me.Label2_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2_3.Location = New System.Drawing.Point(3, 59)
		Me.Label2_3.Name = "Label2_3"
		Me.Label2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2_3.Size = New System.Drawing.Size(28, 15)
		Me.Label2_3.TabIndex = 54
		Me.Label2_3.Text = "Z"
		Me.Label2_3.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label1_6
		'
		Me.Label1_6.BackColor = System.Drawing.SystemColors.Control
		Me.Label1_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1_6.Location = New System.Drawing.Point(52, 51)
		Me.Label1_6.Name = "Label1_6"
		Me.Label1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1_6.Size = New System.Drawing.Size(46, 16)
		Me.Label1_6.TabIndex = 44
		Me.Label1_6.Text = "→最大"
		Me.Label1_6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label2_2
		'
		Me.Label2_2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2_2.Location = New System.Drawing.Point(3, 35)
		Me.Label2_2.Name = "Label2_2"
		Me.Label2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2_2.Size = New System.Drawing.Size(28, 15)
		Me.Label2_2.TabIndex = 53
		Me.Label2_2.Text = "Y"
		Me.Label2_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label1_4
		'
		Me.Label1_4.BackColor = System.Drawing.SystemColors.Control
		Me.Label1_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1_4.Location = New System.Drawing.Point(146, 6)
		Me.Label1_4.Name = "Label1_4"
		Me.Label1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1_4.Size = New System.Drawing.Size(37, 16)
		Me.Label1_4.TabIndex = 43
		Me.Label1_4.Text = "検出"
		Me.Label1_4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label1_3
		'
		Me.Label1_3.BackColor = System.Drawing.SystemColors.Control
		Me.Label1_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1_3.Location = New System.Drawing.Point(106, 6)
		Me.Label1_3.Name = "Label1_3"
		Me.Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1_3.Size = New System.Drawing.Size(39, 16)
		Me.Label1_3.TabIndex = 42
		Me.Label1_3.Text = "戻り"
		Me.Label1_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label1_2
		'
		Me.Label1_2.BackColor = System.Drawing.SystemColors.Control
		Me.Label1_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1_2.Location = New System.Drawing.Point(51, 6)
		Me.Label1_2.Name = "Label1_2"
		Me.Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1_2.Size = New System.Drawing.Size(47, 16)
		Me.Label1_2.TabIndex = 41
		Me.Label1_2.Text = "↓最大"
		Me.Label1_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label2_1
		'
		Me.Label2_1.BackColor = System.Drawing.SystemColors.Control
		Me.Label2_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2_1.Location = New System.Drawing.Point(3, 11)
		Me.Label2_1.Name = "Label2_1"
		Me.Label2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2_1.Size = New System.Drawing.Size(28, 15)
		Me.Label2_1.TabIndex = 52
		Me.Label2_1.Text = "X"
		Me.Label2_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'TextBox1_5
		'
		Me.TextBox1_5.AcceptsReturn = True
		Me.TextBox1_5.BackColor = System.Drawing.SystemColors.Window
		Me.TextBox1_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextBox1_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextBox1_5.Location = New System.Drawing.Point(9, 68)
		Me.TextBox1_5.MaxLength = 3
		Me.TextBox1_5.Name = "TextBox1_5"
		Me.TextBox1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextBox1_5.Size = New System.Drawing.Size(39, 19)
		Me.TextBox1_5.TabIndex = 33
		Me.TextBox1_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'TextBox1_7
		'
		Me.TextBox1_7.AcceptsReturn = True
		Me.TextBox1_7.BackColor = System.Drawing.SystemColors.Window
		Me.TextBox1_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextBox1_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextBox1_7.Location = New System.Drawing.Point(98, 67)
		Me.TextBox1_7.MaxLength = 3
		Me.TextBox1_7.Name = "TextBox1_7"
		Me.TextBox1_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextBox1_7.Size = New System.Drawing.Size(39, 19)
		Me.TextBox1_7.TabIndex = 35
		Me.TextBox1_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'TextBox1_6
		'
		Me.TextBox1_6.AcceptsReturn = True
		Me.TextBox1_6.BackColor = System.Drawing.SystemColors.Window
		Me.TextBox1_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextBox1_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextBox1_6.Location = New System.Drawing.Point(53, 68)
		Me.TextBox1_6.MaxLength = 3
		Me.TextBox1_6.Name = "TextBox1_6"
		Me.TextBox1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextBox1_6.Size = New System.Drawing.Size(39, 19)
		Me.TextBox1_6.TabIndex = 34
		Me.TextBox1_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'TextBox1_4
		'
		Me.TextBox1_4.AcceptsReturn = True
		Me.TextBox1_4.BackColor = System.Drawing.SystemColors.Window
		Me.TextBox1_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextBox1_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextBox1_4.Location = New System.Drawing.Point(143, 25)
		Me.TextBox1_4.MaxLength = 3
		Me.TextBox1_4.Name = "TextBox1_4"
		Me.TextBox1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextBox1_4.Size = New System.Drawing.Size(39, 19)
		Me.TextBox1_4.TabIndex = 32
		Me.TextBox1_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'TextBox1_3
		'
		Me.TextBox1_3.AcceptsReturn = True
		Me.TextBox1_3.BackColor = System.Drawing.SystemColors.Window
		Me.TextBox1_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextBox1_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextBox1_3.Location = New System.Drawing.Point(99, 25)
		Me.TextBox1_3.MaxLength = 3
		Me.TextBox1_3.Name = "TextBox1_3"
		Me.TextBox1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextBox1_3.Size = New System.Drawing.Size(39, 19)
		Me.TextBox1_3.TabIndex = 31
		Me.TextBox1_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'TextBox2_6
		'
		Me.TextBox2_6.Location = New System.Drawing.Point(120, 51)
		Me.TextBox2_6.MaxLength = 6
		Me.TextBox2_6.Name = "TextBox2_6"
		Me.TextBox2_6.Size = New System.Drawing.Size(61, 19)
		Me.TextBox2_6.TabIndex = 51
		'
		'TextBox1_2
		'
		Me.TextBox1_2.AcceptsReturn = True
		Me.TextBox1_2.BackColor = System.Drawing.SystemColors.Window
		Me.TextBox1_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextBox1_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextBox1_2.Location = New System.Drawing.Point(54, 25)
		Me.TextBox1_2.MaxLength = 3
		Me.TextBox1_2.Name = "TextBox1_2"
		Me.TextBox1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextBox1_2.Size = New System.Drawing.Size(39, 19)
		Me.TextBox1_2.TabIndex = 30
		Me.TextBox1_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'TextBox2_5
		'
		Me.TextBox2_5.Location = New System.Drawing.Point(120, 28)
		Me.TextBox2_5.MaxLength = 6
		Me.TextBox2_5.Name = "TextBox2_5"
		Me.TextBox2_5.Size = New System.Drawing.Size(61, 19)
		Me.TextBox2_5.TabIndex = 50
		'
		'TextBox1_1
		'
		Me.TextBox1_1.AcceptsReturn = True
		Me.TextBox1_1.BackColor = System.Drawing.SystemColors.Window
		Me.TextBox1_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextBox1_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextBox1_1.Location = New System.Drawing.Point(9, 25)
		Me.TextBox1_1.MaxLength = 3
		Me.TextBox1_1.Name = "TextBox1_1"
		Me.TextBox1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextBox1_1.Size = New System.Drawing.Size(39, 19)
		Me.TextBox1_1.TabIndex = 29
		Me.TextBox1_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'TextBox2_4
		'
		Me.TextBox2_4.Location = New System.Drawing.Point(120, 6)
		Me.TextBox2_4.MaxLength = 6
		Me.TextBox2_4.Name = "TextBox2_4"
		Me.TextBox2_4.Size = New System.Drawing.Size(61, 19)
		Me.TextBox2_4.TabIndex = 49
		'
		'TextBox2_3
		'
		Me.TextBox2_3.BackColor = System.Drawing.SystemColors.Control
		Me.TextBox2_3.Location = New System.Drawing.Point(36, 53)
		Me.TextBox2_3.Name = "TextBox2_3"
		Me.TextBox2_3.Size = New System.Drawing.Size(49, 19)
		Me.TextBox2_3.TabIndex = 48
		'
		'TextBox2_2
		'
		Me.TextBox2_2.BackColor = System.Drawing.SystemColors.Control
		Me.TextBox2_2.Location = New System.Drawing.Point(36, 30)
		Me.TextBox2_2.Name = "TextBox2_2"
		Me.TextBox2_2.Size = New System.Drawing.Size(49, 19)
		Me.TextBox2_2.TabIndex = 47
		'
		'ComboBox2
		'
		Me.ComboBox2.BackColor = System.Drawing.SystemColors.Window
		Me.ComboBox2.Cursor = System.Windows.Forms.Cursors.Default
		Me.ComboBox2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ComboBox2.Location = New System.Drawing.Point(77, 45)
		Me.ComboBox2.Name = "ComboBox2"
		Me.ComboBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ComboBox2.Size = New System.Drawing.Size(103, 20)
		Me.ComboBox2.TabIndex = 28
		Me.ComboBox2.Text = "なし"
		'
		'ComboBox1
		'
		Me.ComboBox1.BackColor = System.Drawing.SystemColors.Window
		Me.ComboBox1.Cursor = System.Windows.Forms.Cursors.Default
		Me.ComboBox1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ComboBox1.Location = New System.Drawing.Point(77, 21)
		Me.ComboBox1.Name = "ComboBox1"
		Me.ComboBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ComboBox1.Size = New System.Drawing.Size(103, 20)
		Me.ComboBox1.TabIndex = 27
		Me.ComboBox1.Text = "なし"
		'
		'TextBox2_1
		'
		Me.TextBox2_1.BackColor = System.Drawing.SystemColors.Control
		Me.TextBox2_1.Location = New System.Drawing.Point(35, 7)
		Me.TextBox2_1.Name = "TextBox2_1"
		Me.TextBox2_1.Size = New System.Drawing.Size(49, 19)
		Me.TextBox2_1.TabIndex = 45
		'
		'Label1_7
		'
		Me.Label1_7.BackColor = System.Drawing.SystemColors.Control
		Me.Label1_7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1_7.Location = New System.Drawing.Point(103, 51)
		Me.Label1_7.Name = "Label1_7"
		Me.Label1_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1_7.Size = New System.Drawing.Size(52, 16)
		Me.Label1_7.TabIndex = 39
		Me.Label1_7.Text = "ﾁｪｯｸ"
		Me.Label1_7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label1_5
		'
		Me.Label1_5.BackColor = System.Drawing.SystemColors.Control
		Me.Label1_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1_5.Location = New System.Drawing.Point(12, 51)
		Me.Label1_5.Name = "Label1_5"
		Me.Label1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1_5.Size = New System.Drawing.Size(38, 16)
		Me.Label1_5.TabIndex = 40
		Me.Label1_5.Text = "移動"
		Me.Label1_5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label1_1
		'
		Me.Label1_1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1_1.Location = New System.Drawing.Point(12, 6)
		Me.Label1_1.Name = "Label1_1"
		Me.Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1_1.Size = New System.Drawing.Size(32, 16)
		Me.Label1_1.TabIndex = 38
		Me.Label1_1.Text = "速度"
		Me.Label1_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(9, 48)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(62, 17)
		Me.Label2.TabIndex = 36
		Me.Label2.Text = "平行/回転"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(9, 24)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(62, 17)
		Me.Label1.TabIndex = 37
		Me.Label1.Text = "ｽﾃｯｷﾀｲﾌﾟ"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Panel1
		'
		Me.Panel1.Controls.Add(Me.TextBox1_2)
		Me.Panel1.Controls.Add(Me.Label1_1)
		Me.Panel1.Controls.Add(Me.Label1_5)
		Me.Panel1.Controls.Add(Me.Label1_7)
		Me.Panel1.Controls.Add(Me.Label1_6)
		Me.Panel1.Controls.Add(Me.TextBox1_1)
		Me.Panel1.Controls.Add(Me.TextBox1_3)
		Me.Panel1.Controls.Add(Me.Label1_4)
		Me.Panel1.Controls.Add(Me.TextBox1_4)
		Me.Panel1.Controls.Add(Me.Label1_3)
		Me.Panel1.Controls.Add(Me.TextBox1_6)
		Me.Panel1.Controls.Add(Me.Label1_2)
		Me.Panel1.Controls.Add(Me.TextBox1_7)
		Me.Panel1.Controls.Add(Me.TextBox1_5)
		Me.Panel1.Location = New System.Drawing.Point(5, 71)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(187, 90)
		Me.Panel1.TabIndex = 56
		'
		'Panel2
		'
		Me.Panel2.Controls.Add(Me.TextBox2_2)
		Me.Panel2.Controls.Add(Me.TextBox2_1)
		Me.Panel2.Controls.Add(Me.TextBox2_3)
		Me.Panel2.Controls.Add(Me.Label2_4)
		Me.Panel2.Controls.Add(Me.TextBox2_4)
		Me.Panel2.Controls.Add(Me.Label2_3)
		Me.Panel2.Controls.Add(Me.TextBox2_5)
		Me.Panel2.Controls.Add(Me.Label2_2)
		Me.Panel2.Controls.Add(Me.TextBox2_6)
		Me.Panel2.Controls.Add(Me.Label2_1)
		Me.Panel2.Location = New System.Drawing.Point(5, 163)
		Me.Panel2.Name = "Panel2"
		Me.Panel2.Size = New System.Drawing.Size(187, 82)
		Me.Panel2.TabIndex = 57
		'
		'Panel3
		'
		Me.Panel3.Controls.Add(Me.TextBox3_2)
		Me.Panel3.Controls.Add(Me.TextBox3_3)
		Me.Panel3.Controls.Add(Me.Label3_1)
		Me.Panel3.Controls.Add(Me.Label3_2)
		Me.Panel3.Controls.Add(Me.TextBox3_1)
		Me.Panel3.Controls.Add(Me.Label3_3)
		Me.Panel3.Controls.Add(Me.TextBox3_4)
		Me.Panel3.Controls.Add(Me.Label3_4)
		Me.Panel3.Location = New System.Drawing.Point(5, 279)
		Me.Panel3.Name = "Panel3"
		Me.Panel3.Size = New System.Drawing.Size(187, 51)
		Me.Panel3.TabIndex = 58
		'
		'TextBox3_2
		'
		Me.TextBox3_2.AcceptsReturn = True
		Me.TextBox3_2.BackColor = System.Drawing.SystemColors.Window
		Me.TextBox3_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextBox3_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextBox3_2.Location = New System.Drawing.Point(54, 25)
		Me.TextBox3_2.MaxLength = 3
		Me.TextBox3_2.Name = "TextBox3_2"
		Me.TextBox3_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextBox3_2.Size = New System.Drawing.Size(39, 19)
		Me.TextBox3_2.TabIndex = 60
		Me.TextBox3_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'TextBox3_3
		'
		Me.TextBox3_3.AcceptsReturn = True
		Me.TextBox3_3.BackColor = System.Drawing.SystemColors.Window
		Me.TextBox3_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextBox3_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextBox3_3.Location = New System.Drawing.Point(99, 25)
		Me.TextBox3_3.MaxLength = 3
		Me.TextBox3_3.Name = "TextBox3_3"
		Me.TextBox3_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextBox3_3.Size = New System.Drawing.Size(39, 19)
		Me.TextBox3_3.TabIndex = 61
		Me.TextBox3_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label3_1
		'
		Me.Label3_1.BackColor = System.Drawing.SystemColors.Control
		Me.Label3_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3_1.Location = New System.Drawing.Point(12, 6)
		Me.Label3_1.Name = "Label3_1"
		Me.Label3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3_1.Size = New System.Drawing.Size(32, 16)
		Me.Label3_1.TabIndex = 63
		Me.Label3_1.Text = "速度"
		Me.Label3_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label3_2
		'
		Me.Label3_2.BackColor = System.Drawing.SystemColors.Control
		Me.Label3_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3_2.Location = New System.Drawing.Point(51, 6)
		Me.Label3_2.Name = "Label3_2"
		Me.Label3_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3_2.Size = New System.Drawing.Size(47, 16)
		Me.Label3_2.TabIndex = 64
		Me.Label3_2.Text = "↓最大"
		Me.Label3_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'TextBox3_1
		'
		Me.TextBox3_1.AcceptsReturn = True
		Me.TextBox3_1.BackColor = System.Drawing.SystemColors.Window
		Me.TextBox3_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextBox3_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextBox3_1.Location = New System.Drawing.Point(9, 25)
		Me.TextBox3_1.MaxLength = 3
		Me.TextBox3_1.Name = "TextBox3_1"
		Me.TextBox3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextBox3_1.Size = New System.Drawing.Size(39, 19)
		Me.TextBox3_1.TabIndex = 59
		Me.TextBox3_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label3_3
		'
		Me.Label3_3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3_3.Location = New System.Drawing.Point(101, 6)
		Me.Label3_3.Name = "Label3_3"
		Me.Label3_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3_3.Size = New System.Drawing.Size(45, 16)
		Me.Label3_3.TabIndex = 65
		Me.Label3_3.Text = "→最大"
		Me.Label3_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'TextBox3_4
		'
		Me.TextBox3_4.AcceptsReturn = True
		Me.TextBox3_4.BackColor = System.Drawing.SystemColors.Window
		Me.TextBox3_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextBox3_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextBox3_4.Location = New System.Drawing.Point(143, 25)
		Me.TextBox3_4.MaxLength = 3
		Me.TextBox3_4.Name = "TextBox3_4"
		Me.TextBox3_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextBox3_4.Size = New System.Drawing.Size(39, 19)
		Me.TextBox3_4.TabIndex = 62
		Me.TextBox3_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label3_4
		'
		Me.Label3_4.BackColor = System.Drawing.SystemColors.Control
		Me.Label3_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3_4.Location = New System.Drawing.Point(147, 6)
		Me.Label3_4.Name = "Label3_4"
		Me.Label3_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3_4.Size = New System.Drawing.Size(37, 16)
		Me.Label3_4.TabIndex = 66
		Me.Label3_4.Text = "検出"
		Me.Label3_4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'frmInpSrchStick
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(193, 328)
		Me.Controls.Add(Me.Panel3)
		Me.Controls.Add(Me.Panel2)
		Me.Controls.Add(Me.Panel1)
		Me.Controls.Add(Me.Button1)
		Me.Controls.Add(Me.ComboBox2)
		Me.Controls.Add(Me.ComboBox1)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
		Me.Name = "frmInpSrchStick"
		Me.Text = "frmInpSrchStick"
		Me.Panel1.ResumeLayout(False)
		Me.Panel1.PerformLayout()
		Me.Panel2.ResumeLayout(False)
		Me.Panel2.PerformLayout()
		Me.Panel3.ResumeLayout(False)
		Me.Panel3.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents Button1 As System.Windows.Forms.Button
	Public WithEvents Label2_4 As System.Windows.Forms.Label
	Public WithEvents Label2_3 As System.Windows.Forms.Label
	Public WithEvents Label1_6 As System.Windows.Forms.Label
	Public WithEvents Label2_2 As System.Windows.Forms.Label
	Public WithEvents Label1_4 As System.Windows.Forms.Label
	Public WithEvents Label1_3 As System.Windows.Forms.Label
	Public WithEvents Label1_2 As System.Windows.Forms.Label
	Public WithEvents Label2_1 As System.Windows.Forms.Label
	Public WithEvents TextBox1_5 As System.Windows.Forms.TextBox
	Public WithEvents TextBox1_7 As System.Windows.Forms.TextBox
	Public WithEvents TextBox1_6 As System.Windows.Forms.TextBox
	Public WithEvents TextBox1_4 As System.Windows.Forms.TextBox
	Public WithEvents TextBox1_3 As System.Windows.Forms.TextBox
	Friend WithEvents TextBox2_6 As System.Windows.Forms.TextBox
	Public WithEvents TextBox1_2 As System.Windows.Forms.TextBox
	Friend WithEvents TextBox2_5 As System.Windows.Forms.TextBox
	Public WithEvents TextBox1_1 As System.Windows.Forms.TextBox
	Friend WithEvents TextBox2_4 As System.Windows.Forms.TextBox
	Friend WithEvents TextBox2_3 As System.Windows.Forms.TextBox
	Friend WithEvents TextBox2_2 As System.Windows.Forms.TextBox
	Public WithEvents ComboBox2 As System.Windows.Forms.ComboBox
	Public WithEvents ComboBox1 As System.Windows.Forms.ComboBox
	Friend WithEvents TextBox2_1 As System.Windows.Forms.TextBox
	Public WithEvents Label1_7 As System.Windows.Forms.Label
	Public WithEvents Label1_5 As System.Windows.Forms.Label
	Public WithEvents Label1_1 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents Panel2 As System.Windows.Forms.Panel
	Friend WithEvents Panel3 As System.Windows.Forms.Panel
	Public WithEvents TextBox3_2 As System.Windows.Forms.TextBox
	Public WithEvents TextBox3_3 As System.Windows.Forms.TextBox
	Public WithEvents Label3_1 As System.Windows.Forms.Label
	Public WithEvents Label3_2 As System.Windows.Forms.Label
	Public WithEvents TextBox3_1 As System.Windows.Forms.TextBox
	Public WithEvents Label3_3 As System.Windows.Forms.Label
	Public WithEvents TextBox3_4 As System.Windows.Forms.TextBox
	Public WithEvents Label3_4 As System.Windows.Forms.Label
End Class
