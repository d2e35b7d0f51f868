<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInpSearch
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナーで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナーで必要です。
		InitializeComponent()
	End Sub
	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Windows フォーム デザイナーで必要です。
	Private components As System.ComponentModel.IContainer
	'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
	'Windows フォーム デザイナーを使用して変更できます。  
	'コード エディターを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1_8 = New System.Windows.Forms.Label
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label1_7 = New System.Windows.Forms.Label
        Me.Label1_6 = New System.Windows.Forms.Label
        Me.Label1_5 = New System.Windows.Forms.Label
        Me.Label1_1 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox1_3 = New System.Windows.Forms.TextBox
        Me.TextBox1_9 = New System.Windows.Forms.TextBox
        Me.TextBox1_8 = New System.Windows.Forms.TextBox
        Me.TextBox1_7 = New System.Windows.Forms.TextBox
        Me.TextBox1_6 = New System.Windows.Forms.TextBox
        Me.TextBox1_5 = New System.Windows.Forms.TextBox
        Me.TextBox1_4 = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.TextBox1_2 = New System.Windows.Forms.TextBox
        Me.TextBox1_1 = New System.Windows.Forms.TextBox
        Me.Label1_4 = New System.Windows.Forms.Label
        Me.Label1_3 = New System.Windows.Forms.Label
        Me.Label1_2 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label2_3 = New System.Windows.Forms.Label
        Me.Label2_5 = New System.Windows.Forms.Label
        Me.Label2_2 = New System.Windows.Forms.Label
        Me.Label2_1 = New System.Windows.Forms.Label
        Me.TextBox2_6 = New System.Windows.Forms.TextBox
        Me.TextBox2_3 = New System.Windows.Forms.TextBox
        Me.Label2_4 = New System.Windows.Forms.Label
        Me.TextBox2_2 = New System.Windows.Forms.TextBox
        Me.TextBox2_7 = New System.Windows.Forms.TextBox
        Me.TextBox2_1 = New System.Windows.Forms.TextBox
        Me.TextBox2_5 = New System.Windows.Forms.TextBox
        Me.TextBox2_8 = New System.Windows.Forms.TextBox
        Me.TextBox2_4 = New System.Windows.Forms.TextBox
        Me.Label2_8 = New System.Windows.Forms.Label
        Me.Label2_9 = New System.Windows.Forms.Label
        Me.Label2_7 = New System.Windows.Forms.Label
        Me.Label2_6 = New System.Windows.Forms.Label
        Me.TextBox2_11 = New System.Windows.Forms.TextBox
        Me.TextBox2_10 = New System.Windows.Forms.TextBox
        Me.TextBox2_9 = New System.Windows.Forms.TextBox
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1_8
        '
        Me.Label1_8.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_8.Location = New System.Drawing.Point(74, 120)
        Me.Label1_8.Name = "Label1_8"
        Me.Label1_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_8.Size = New System.Drawing.Size(28, 15)
        Me.Label1_8.TabIndex = 45
        Me.Label1_8.Text = "->"
        Me.Label1_8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ComboBox2
        '
        Me.ComboBox2.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBox2.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboBox2.Location = New System.Drawing.Point(74, 9)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox2.Size = New System.Drawing.Size(97, 20)
        Me.ComboBox2.TabIndex = 2
        '
        'ComboBox1
        '
        Me.ComboBox1.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboBox1.Location = New System.Drawing.Point(80, 19)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox1.Size = New System.Drawing.Size(96, 20)
        Me.ComboBox1.TabIndex = 1
        '
        'Label1_7
        '
        Me.Label1_7.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_7.Location = New System.Drawing.Point(2, 142)
        Me.Label1_7.Name = "Label1_7"
        Me.Label1_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_7.Size = New System.Drawing.Size(23, 16)
        Me.Label1_7.TabIndex = 42
        Me.Label1_7.Text = "Z"
        Me.Label1_7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1_6
        '
        Me.Label1_6.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_6.Location = New System.Drawing.Point(2, 117)
        Me.Label1_6.Name = "Label1_6"
        Me.Label1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_6.Size = New System.Drawing.Size(23, 16)
        Me.Label1_6.TabIndex = 41
        Me.Label1_6.Text = "Y"
        Me.Label1_6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1_5
        '
        Me.Label1_5.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_5.Location = New System.Drawing.Point(2, 94)
        Me.Label1_5.Name = "Label1_5"
        Me.Label1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_5.Size = New System.Drawing.Size(23, 16)
        Me.Label1_5.TabIndex = 40
        Me.Label1_5.Text = "X"
        Me.Label1_5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1_1
        '
        Me.Label1_1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_1.Location = New System.Drawing.Point(3, 13)
        Me.Label1_1.Name = "Label1_1"
        Me.Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_1.Size = New System.Drawing.Size(77, 17)
        Me.Label1_1.TabIndex = 28
        Me.Label1_1.Text = "平行/回転"
        Me.Label1_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(19, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(55, 15)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "ｻｰﾁﾀｲﾌﾟ"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TextBox1_3
        '
        Me.TextBox1_3.AcceptsReturn = True
        Me.TextBox1_3.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox1_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox1_3.Location = New System.Drawing.Point(124, 65)
        Me.TextBox1_3.MaxLength = 3
        Me.TextBox1_3.Name = "TextBox1_3"
        Me.TextBox1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox1_3.Size = New System.Drawing.Size(39, 19)
        Me.TextBox1_3.TabIndex = 5
        Me.TextBox1_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox1_9
        '
        Me.TextBox1_9.Location = New System.Drawing.Point(104, 142)
        Me.TextBox1_9.MaxLength = 6
        Me.TextBox1_9.Name = "TextBox1_9"
        Me.TextBox1_9.Size = New System.Drawing.Size(61, 19)
        Me.TextBox1_9.TabIndex = 11
        Me.TextBox1_9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox1_8
        '
        Me.TextBox1_8.Location = New System.Drawing.Point(104, 117)
        Me.TextBox1_8.MaxLength = 6
        Me.TextBox1_8.Name = "TextBox1_8"
        Me.TextBox1_8.Size = New System.Drawing.Size(61, 19)
        Me.TextBox1_8.TabIndex = 9
        Me.TextBox1_8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox1_7
        '
        Me.TextBox1_7.Location = New System.Drawing.Point(104, 92)
        Me.TextBox1_7.MaxLength = 6
        Me.TextBox1_7.Name = "TextBox1_7"
        Me.TextBox1_7.Size = New System.Drawing.Size(61, 19)
        Me.TextBox1_7.TabIndex = 7
        Me.TextBox1_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox1_6
        '
        Me.TextBox1_6.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox1_6.Location = New System.Drawing.Point(23, 142)
        Me.TextBox1_6.Name = "TextBox1_6"
        Me.TextBox1_6.Size = New System.Drawing.Size(48, 19)
        Me.TextBox1_6.TabIndex = 10
        '
        'TextBox1_5
        '
        Me.TextBox1_5.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox1_5.Location = New System.Drawing.Point(23, 117)
        Me.TextBox1_5.Name = "TextBox1_5"
        Me.TextBox1_5.Size = New System.Drawing.Size(48, 19)
        Me.TextBox1_5.TabIndex = 8
        '
        'TextBox1_4
        '
        Me.TextBox1_4.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox1_4.Location = New System.Drawing.Point(23, 92)
        Me.TextBox1_4.Name = "TextBox1_4"
        Me.TextBox1_4.Size = New System.Drawing.Size(48, 19)
        Me.TextBox1_4.TabIndex = 6
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(68, 228)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(111, 23)
        Me.Button1.TabIndex = 33
        Me.Button1.Text = "サーチ方向取得"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TextBox1_2
        '
        Me.TextBox1_2.AcceptsReturn = True
        Me.TextBox1_2.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox1_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox1_2.Location = New System.Drawing.Point(76, 65)
        Me.TextBox1_2.MaxLength = 3
        Me.TextBox1_2.Name = "TextBox1_2"
        Me.TextBox1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox1_2.Size = New System.Drawing.Size(39, 19)
        Me.TextBox1_2.TabIndex = 4
        Me.TextBox1_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox1_1
        '
        Me.TextBox1_1.AcceptsReturn = True
        Me.TextBox1_1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox1_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox1_1.Location = New System.Drawing.Point(27, 65)
        Me.TextBox1_1.MaxLength = 3
        Me.TextBox1_1.Name = "TextBox1_1"
        Me.TextBox1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox1_1.Size = New System.Drawing.Size(39, 19)
        Me.TextBox1_1.TabIndex = 3
        Me.TextBox1_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1_4
        '
        Me.Label1_4.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_4.Location = New System.Drawing.Point(117, 49)
        Me.Label1_4.Name = "Label1_4"
        Me.Label1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_4.Size = New System.Drawing.Size(55, 15)
        Me.Label1_4.TabIndex = 47
        Me.Label1_4.Text = "最大"
        Me.Label1_4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1_3
        '
        Me.Label1_3.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_3.Location = New System.Drawing.Point(78, 49)
        Me.Label1_3.Name = "Label1_3"
        Me.Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_3.Size = New System.Drawing.Size(40, 15)
        Me.Label1_3.TabIndex = 48
        Me.Label1_3.Text = "戻り"
        Me.Label1_3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1_2
        '
        Me.Label1_2.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_2.Location = New System.Drawing.Point(23, 49)
        Me.Label1_2.Name = "Label1_2"
        Me.Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_2.Size = New System.Drawing.Size(47, 15)
        Me.Label1_2.TabIndex = 46
        Me.Label1_2.Text = "速度"
        Me.Label1_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TextBox1_4)
        Me.Panel1.Controls.Add(Me.TextBox1_5)
        Me.Panel1.Controls.Add(Me.TextBox1_6)
        Me.Panel1.Controls.Add(Me.ComboBox2)
        Me.Panel1.Controls.Add(Me.Label1_4)
        Me.Panel1.Controls.Add(Me.Label1_7)
        Me.Panel1.Controls.Add(Me.Label1_1)
        Me.Panel1.Controls.Add(Me.Label1_3)
        Me.Panel1.Controls.Add(Me.Label1_8)
        Me.Panel1.Controls.Add(Me.Label1_2)
        Me.Panel1.Controls.Add(Me.Label1_6)
        Me.Panel1.Controls.Add(Me.Label1_5)
        Me.Panel1.Controls.Add(Me.TextBox1_9)
        Me.Panel1.Controls.Add(Me.TextBox1_8)
        Me.Panel1.Controls.Add(Me.TextBox1_7)
        Me.Panel1.Controls.Add(Me.TextBox1_3)
        Me.Panel1.Controls.Add(Me.TextBox1_2)
        Me.Panel1.Controls.Add(Me.TextBox1_1)
        Me.Panel1.Location = New System.Drawing.Point(7, 45)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(183, 167)
        Me.Panel1.TabIndex = 49
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label2_3)
        Me.Panel2.Controls.Add(Me.Label2_5)
        Me.Panel2.Controls.Add(Me.Label2_2)
        Me.Panel2.Controls.Add(Me.Label2_1)
        Me.Panel2.Controls.Add(Me.TextBox2_6)
        Me.Panel2.Controls.Add(Me.TextBox2_3)
        Me.Panel2.Controls.Add(Me.Label2_4)
        Me.Panel2.Controls.Add(Me.TextBox2_2)
        Me.Panel2.Controls.Add(Me.TextBox2_7)
        Me.Panel2.Controls.Add(Me.TextBox2_1)
        Me.Panel2.Controls.Add(Me.TextBox2_5)
        Me.Panel2.Controls.Add(Me.TextBox2_8)
        Me.Panel2.Controls.Add(Me.TextBox2_4)
        Me.Panel2.Controls.Add(Me.Label2_8)
        Me.Panel2.Controls.Add(Me.Label2_9)
        Me.Panel2.Controls.Add(Me.Label2_7)
        Me.Panel2.Controls.Add(Me.Label2_6)
        Me.Panel2.Controls.Add(Me.TextBox2_11)
        Me.Panel2.Controls.Add(Me.TextBox2_10)
        Me.Panel2.Controls.Add(Me.TextBox2_9)
        Me.Panel2.Location = New System.Drawing.Point(207, 45)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(189, 171)
        Me.Panel2.TabIndex = 50
        '
        'Label2_3
        '
        Me.Label2_3.BackColor = System.Drawing.SystemColors.Control
        Me.Label2_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2_3.Location = New System.Drawing.Point(117, 11)
        Me.Label2_3.Name = "Label2_3"
        Me.Label2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2_3.Size = New System.Drawing.Size(55, 15)
        Me.Label2_3.TabIndex = 56
        Me.Label2_3.Text = "最大"
        Me.Label2_3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2_5
        '
        Me.Label2_5.BackColor = System.Drawing.SystemColors.Control
        Me.Label2_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2_5.Location = New System.Drawing.Point(78, 50)
        Me.Label2_5.Name = "Label2_5"
        Me.Label2_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2_5.Size = New System.Drawing.Size(55, 15)
        Me.Label2_5.TabIndex = 54
        Me.Label2_5.Text = "測定幅"
        Me.Label2_5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2_2
        '
        Me.Label2_2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2_2.Location = New System.Drawing.Point(78, 11)
        Me.Label2_2.Name = "Label2_2"
        Me.Label2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2_2.Size = New System.Drawing.Size(40, 15)
        Me.Label2_2.TabIndex = 57
        Me.Label2_2.Text = "戻り"
        Me.Label2_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2_1
        '
        Me.Label2_1.BackColor = System.Drawing.SystemColors.Control
        Me.Label2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2_1.Location = New System.Drawing.Point(23, 11)
        Me.Label2_1.Name = "Label2_1"
        Me.Label2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2_1.Size = New System.Drawing.Size(47, 15)
        Me.Label2_1.TabIndex = 55
        Me.Label2_1.Text = "速度"
        Me.Label2_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TextBox2_6
        '
        Me.TextBox2_6.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox2_6.Location = New System.Drawing.Point(25, 98)
        Me.TextBox2_6.Name = "TextBox2_6"
        Me.TextBox2_6.Size = New System.Drawing.Size(48, 19)
        Me.TextBox2_6.TabIndex = 25
        '
        'TextBox2_3
        '
        Me.TextBox2_3.AcceptsReturn = True
        Me.TextBox2_3.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox2_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox2_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox2_3.Location = New System.Drawing.Point(124, 27)
        Me.TextBox2_3.MaxLength = 3
        Me.TextBox2_3.Name = "TextBox2_3"
        Me.TextBox2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox2_3.Size = New System.Drawing.Size(39, 19)
        Me.TextBox2_3.TabIndex = 22
        Me.TextBox2_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2_4
        '
        Me.Label2_4.BackColor = System.Drawing.SystemColors.Control
        Me.Label2_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2_4.Location = New System.Drawing.Point(23, 50)
        Me.Label2_4.Name = "Label2_4"
        Me.Label2_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2_4.Size = New System.Drawing.Size(47, 15)
        Me.Label2_4.TabIndex = 53
        Me.Label2_4.Text = "基準幅"
        Me.Label2_4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TextBox2_2
        '
        Me.TextBox2_2.AcceptsReturn = True
        Me.TextBox2_2.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox2_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox2_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox2_2.Location = New System.Drawing.Point(76, 27)
        Me.TextBox2_2.MaxLength = 3
        Me.TextBox2_2.Name = "TextBox2_2"
        Me.TextBox2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox2_2.Size = New System.Drawing.Size(39, 19)
        Me.TextBox2_2.TabIndex = 21
        Me.TextBox2_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox2_7
        '
        Me.TextBox2_7.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox2_7.Location = New System.Drawing.Point(25, 123)
        Me.TextBox2_7.Name = "TextBox2_7"
        Me.TextBox2_7.Size = New System.Drawing.Size(48, 19)
        Me.TextBox2_7.TabIndex = 27
        '
        'TextBox2_1
        '
        Me.TextBox2_1.AcceptsReturn = True
        Me.TextBox2_1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox2_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox2_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox2_1.Location = New System.Drawing.Point(27, 27)
        Me.TextBox2_1.MaxLength = 3
        Me.TextBox2_1.Name = "TextBox2_1"
        Me.TextBox2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox2_1.Size = New System.Drawing.Size(39, 19)
        Me.TextBox2_1.TabIndex = 20
        Me.TextBox2_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox2_5
        '
        Me.TextBox2_5.AcceptsReturn = True
        Me.TextBox2_5.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox2_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox2_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox2_5.Location = New System.Drawing.Point(76, 67)
        Me.TextBox2_5.MaxLength = 3
        Me.TextBox2_5.Name = "TextBox2_5"
        Me.TextBox2_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox2_5.Size = New System.Drawing.Size(39, 19)
        Me.TextBox2_5.TabIndex = 24
        Me.TextBox2_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox2_8
        '
        Me.TextBox2_8.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox2_8.Location = New System.Drawing.Point(25, 148)
        Me.TextBox2_8.Name = "TextBox2_8"
        Me.TextBox2_8.Size = New System.Drawing.Size(48, 19)
        Me.TextBox2_8.TabIndex = 29
        '
        'TextBox2_4
        '
        Me.TextBox2_4.AcceptsReturn = True
        Me.TextBox2_4.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox2_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox2_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox2_4.Location = New System.Drawing.Point(27, 67)
        Me.TextBox2_4.MaxLength = 3
        Me.TextBox2_4.Name = "TextBox2_4"
        Me.TextBox2_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox2_4.Size = New System.Drawing.Size(39, 19)
        Me.TextBox2_4.TabIndex = 23
        Me.TextBox2_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2_8
        '
        Me.Label2_8.BackColor = System.Drawing.SystemColors.Control
        Me.Label2_8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2_8.Location = New System.Drawing.Point(4, 148)
        Me.Label2_8.Name = "Label2_8"
        Me.Label2_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2_8.Size = New System.Drawing.Size(23, 16)
        Me.Label2_8.TabIndex = 42
        Me.Label2_8.Text = "Z"
        Me.Label2_8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2_9
        '
        Me.Label2_9.BackColor = System.Drawing.SystemColors.Control
        Me.Label2_9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2_9.Location = New System.Drawing.Point(76, 126)
        Me.Label2_9.Name = "Label2_9"
        Me.Label2_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2_9.Size = New System.Drawing.Size(28, 15)
        Me.Label2_9.TabIndex = 45
        Me.Label2_9.Text = "->"
        Me.Label2_9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2_7
        '
        Me.Label2_7.BackColor = System.Drawing.SystemColors.Control
        Me.Label2_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2_7.Location = New System.Drawing.Point(4, 123)
        Me.Label2_7.Name = "Label2_7"
        Me.Label2_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2_7.Size = New System.Drawing.Size(23, 16)
        Me.Label2_7.TabIndex = 41
        Me.Label2_7.Text = "Y"
        Me.Label2_7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2_6
        '
        Me.Label2_6.BackColor = System.Drawing.SystemColors.Control
        Me.Label2_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2_6.Location = New System.Drawing.Point(4, 100)
        Me.Label2_6.Name = "Label2_6"
        Me.Label2_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2_6.Size = New System.Drawing.Size(23, 16)
        Me.Label2_6.TabIndex = 40
        Me.Label2_6.Text = "X"
        Me.Label2_6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TextBox2_11
        '
        Me.TextBox2_11.Location = New System.Drawing.Point(106, 148)
        Me.TextBox2_11.MaxLength = 6
        Me.TextBox2_11.Name = "TextBox2_11"
        Me.TextBox2_11.Size = New System.Drawing.Size(61, 19)
        Me.TextBox2_11.TabIndex = 30
        Me.TextBox2_11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox2_10
        '
        Me.TextBox2_10.Location = New System.Drawing.Point(106, 123)
        Me.TextBox2_10.MaxLength = 6
        Me.TextBox2_10.Name = "TextBox2_10"
        Me.TextBox2_10.Size = New System.Drawing.Size(61, 19)
        Me.TextBox2_10.TabIndex = 28
        Me.TextBox2_10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox2_9
        '
        Me.TextBox2_9.Location = New System.Drawing.Point(106, 98)
        Me.TextBox2_9.MaxLength = 6
        Me.TextBox2_9.Name = "TextBox2_9"
        Me.TextBox2_9.Size = New System.Drawing.Size(61, 19)
        Me.TextBox2_9.TabIndex = 26
        Me.TextBox2_9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'frmInpSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(418, 328)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmInpSearch"
        Me.Text = "frmInpSearch"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region
    Public WithEvents Label1_8 As System.Windows.Forms.Label
    Public WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Public WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Public WithEvents Label1_7 As System.Windows.Forms.Label
    Public WithEvents Label1_6 As System.Windows.Forms.Label
    Public WithEvents Label1_5 As System.Windows.Forms.Label
    Public WithEvents Label1_1 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents TextBox1_3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1_9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1_8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1_7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1_6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1_5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1_4 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Public WithEvents TextBox1_2 As System.Windows.Forms.TextBox
    Public WithEvents TextBox1_1 As System.Windows.Forms.TextBox
    Public WithEvents Label1_4 As System.Windows.Forms.Label
    Public WithEvents Label1_3 As System.Windows.Forms.Label
    Public WithEvents Label1_2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TextBox2_6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2_7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2_8 As System.Windows.Forms.TextBox
    Public WithEvents Label2_8 As System.Windows.Forms.Label
    Public WithEvents Label2_9 As System.Windows.Forms.Label
    Public WithEvents Label2_7 As System.Windows.Forms.Label
    Public WithEvents Label2_6 As System.Windows.Forms.Label
    Friend WithEvents TextBox2_11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2_10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2_9 As System.Windows.Forms.TextBox
    Public WithEvents Label2_5 As System.Windows.Forms.Label
    Public WithEvents Label2_4 As System.Windows.Forms.Label
    Public WithEvents TextBox2_5 As System.Windows.Forms.TextBox
    Public WithEvents TextBox2_4 As System.Windows.Forms.TextBox
    Public WithEvents Label2_3 As System.Windows.Forms.Label
    Public WithEvents Label2_2 As System.Windows.Forms.Label
    Public WithEvents Label2_1 As System.Windows.Forms.Label
    Public WithEvents TextBox2_3 As System.Windows.Forms.TextBox
    Public WithEvents TextBox2_2 As System.Windows.Forms.TextBox
    Public WithEvents TextBox2_1 As System.Windows.Forms.TextBox
End Class
