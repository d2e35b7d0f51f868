<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAutoAlign
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		AddHandler MyBase.Load, AddressOf frmAutoAlign_Load
	End Sub
	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents _cmdAlign_0 As System.Windows.Forms.Button
	Public WithEvents _cmdAlign_1 As System.Windows.Forms.Button
	Public WithEvents _txtAlign_2 As System.Windows.Forms.TextBox
	Public WithEvents _txtAlign_1 As System.Windows.Forms.TextBox
	Public WithEvents _txtAlign_0 As System.Windows.Forms.TextBox
	Public WithEvents _txtAlign_3 As System.Windows.Forms.TextBox
	Public WithEvents _txtAlign_4 As System.Windows.Forms.TextBox
	Public WithEvents _txtAlign_5 As System.Windows.Forms.TextBox
	Public WithEvents _cmdMrk_0 As System.Windows.Forms.Button
	Public WithEvents _cmdMrk_1 As System.Windows.Forms.Button
	Public WithEvents _lblAlign_3 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_2 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_1 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_0 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_5 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_6 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_7 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_4 As System.Windows.Forms.Label
	Public WithEvents _fraAlign_0 As System.Windows.Forms.GroupBox
	Public WithEvents _cmdAlign_2 As System.Windows.Forms.Button
	Public WithEvents _txtAlign_11 As System.Windows.Forms.TextBox
	Public WithEvents _txtAlign_10 As System.Windows.Forms.TextBox
	Public WithEvents _txtAlign_9 As System.Windows.Forms.TextBox
	Public WithEvents _txtAlign_8 As System.Windows.Forms.TextBox
	Public WithEvents _txtAlign_7 As System.Windows.Forms.TextBox
	Public WithEvents _txtAlign_6 As System.Windows.Forms.TextBox
	Public WithEvents _cmdMrk_2 As System.Windows.Forms.Button
	Public WithEvents _cmdMrk_3 As System.Windows.Forms.Button
	Public WithEvents _lblAlign_8 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_11 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_10 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_9 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_12 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_13 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_14 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_15 As System.Windows.Forms.Label
	Public WithEvents _fraAlign_1 As System.Windows.Forms.GroupBox
	Public WithEvents cmdAlign As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	Public WithEvents cmdMrk As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	Public WithEvents fraAlign As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents lblAlign As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents txtAlign As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。   
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAutoAlign))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me._cmdAlign_0 = New System.Windows.Forms.Button()
		Me._cmdAlign_1 = New System.Windows.Forms.Button()
		Me._fraAlign_0 = New System.Windows.Forms.GroupBox()
		Me._txtAlign_2 = New System.Windows.Forms.TextBox()
		Me._txtAlign_1 = New System.Windows.Forms.TextBox()
		Me._txtAlign_0 = New System.Windows.Forms.TextBox()
		Me._txtAlign_3 = New System.Windows.Forms.TextBox()
		Me._txtAlign_4 = New System.Windows.Forms.TextBox()
		Me._txtAlign_5 = New System.Windows.Forms.TextBox()
		Me._cmdMrk_0 = New System.Windows.Forms.Button()
		Me._cmdMrk_1 = New System.Windows.Forms.Button()
		Me._lblAlign_3 = New System.Windows.Forms.Label()
		Me._lblAlign_2 = New System.Windows.Forms.Label()
		Me._lblAlign_1 = New System.Windows.Forms.Label()
		Me._lblAlign_0 = New System.Windows.Forms.Label()
		Me._lblAlign_5 = New System.Windows.Forms.Label()
		Me._lblAlign_6 = New System.Windows.Forms.Label()
		Me._lblAlign_7 = New System.Windows.Forms.Label()
		Me._lblAlign_4 = New System.Windows.Forms.Label()
		Me._cmdAlign_2 = New System.Windows.Forms.Button()
		Me._fraAlign_1 = New System.Windows.Forms.GroupBox()
		Me._txtAlign_11 = New System.Windows.Forms.TextBox()
		Me._txtAlign_10 = New System.Windows.Forms.TextBox()
		Me._txtAlign_9 = New System.Windows.Forms.TextBox()
		Me._txtAlign_8 = New System.Windows.Forms.TextBox()
		Me._txtAlign_7 = New System.Windows.Forms.TextBox()
		Me._txtAlign_6 = New System.Windows.Forms.TextBox()
		Me._cmdMrk_2 = New System.Windows.Forms.Button()
		Me._cmdMrk_3 = New System.Windows.Forms.Button()
		Me._lblAlign_8 = New System.Windows.Forms.Label()
		Me._lblAlign_11 = New System.Windows.Forms.Label()
		Me._lblAlign_10 = New System.Windows.Forms.Label()
		Me._lblAlign_9 = New System.Windows.Forms.Label()
		Me._lblAlign_12 = New System.Windows.Forms.Label()
		Me._lblAlign_13 = New System.Windows.Forms.Label()
		Me._lblAlign_14 = New System.Windows.Forms.Label()
		Me._lblAlign_15 = New System.Windows.Forms.Label()
		Me.cmdAlign = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(components)
		Me.cmdMrk = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(components)
		Me.fraAlign = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(components)
		Me.lblAlign = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.txtAlign = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(components)
		Me._fraAlign_0.SuspendLayout()
		Me._fraAlign_1.SuspendLayout()
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		CType(Me.cmdAlign, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdMrk, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.fraAlign, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAlign, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtAlign, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Text = "ﾀﾞｲｱﾛｸﾞ ｷｬﾌﾟｼｮﾝ"
		Me.ClientSize = New System.Drawing.Size(450, 215)
		Me.Location = New System.Drawing.Point(184, 250)
		Me.Icon = CType(resources.GetObject("frmAutoAlign.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.ShowInTaskbar = False
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ControlBox = True
		Me.Enabled = True
		Me.KeyPreview = False
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpButton = False
		Me.WindowState = System.Windows.Forms.FormWindowState.Normal
		Me.Name = "frmAutoAlign"
		Me._cmdAlign_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me._cmdAlign_0.BackColor = System.Drawing.Color.FromARGB(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
		Me._cmdAlign_0.Text = "ﾘｾｯﾄ"
		Me._cmdAlign_0.Size = New System.Drawing.Size(89, 25)
		Me._cmdAlign_0.Location = New System.Drawing.Point(8, 184)
		Me._cmdAlign_0.TabIndex = 36
		Me._cmdAlign_0.CausesValidation = True
		Me._cmdAlign_0.Enabled = True
		Me._cmdAlign_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdAlign_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdAlign_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdAlign_0.TabStop = True
		Me._cmdAlign_0.Name = "_cmdAlign_0"
		Me._cmdAlign_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me._cmdAlign_1.BackColor = System.Drawing.Color.FromARGB(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
		Me._cmdAlign_1.Text = "更新"
		Me._cmdAlign_1.Size = New System.Drawing.Size(81, 25)
		Me._cmdAlign_1.Location = New System.Drawing.Point(96, 184)
		Me._cmdAlign_1.TabIndex = 35
		Me._cmdAlign_1.CausesValidation = True
		Me._cmdAlign_1.Enabled = True
		Me._cmdAlign_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdAlign_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdAlign_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdAlign_1.TabStop = True
		Me._cmdAlign_1.Name = "_cmdAlign_1"
		Me._fraAlign_0.Text = "移動元"
		Me._fraAlign_0.Size = New System.Drawing.Size(433, 81)
		Me._fraAlign_0.Location = New System.Drawing.Point(8, 8)
		Me._fraAlign_0.TabIndex = 18
		Me._fraAlign_0.BackColor = System.Drawing.SystemColors.Control
		Me._fraAlign_0.Enabled = True
		Me._fraAlign_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._fraAlign_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraAlign_0.Visible = True
		Me._fraAlign_0.Padding = New System.Windows.Forms.Padding(0)
		Me._fraAlign_0.Name = "_fraAlign_0"
		Me._txtAlign_2.AutoSize = False
		Me._txtAlign_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtAlign_2.Size = New System.Drawing.Size(81, 18)
		Me._txtAlign_2.Location = New System.Drawing.Point(280, 24)
		Me._txtAlign_2.TabIndex = 26
		Me._txtAlign_2.Text = "Text1"
		Me._txtAlign_2.AcceptsReturn = True
		Me._txtAlign_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtAlign_2.CausesValidation = True
		Me._txtAlign_2.Enabled = True
		Me._txtAlign_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtAlign_2.HideSelection = True
		Me._txtAlign_2.ReadOnly = False
		Me._txtAlign_2.Maxlength = 0
		Me._txtAlign_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtAlign_2.MultiLine = False
		Me._txtAlign_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAlign_2.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me._txtAlign_2.TabStop = True
		Me._txtAlign_2.Visible = True
		Me._txtAlign_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._txtAlign_2.Name = "_txtAlign_2"
		Me._txtAlign_1.AutoSize = False
		Me._txtAlign_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtAlign_1.Size = New System.Drawing.Size(81, 18)
		Me._txtAlign_1.Location = New System.Drawing.Point(176, 24)
		Me._txtAlign_1.TabIndex = 25
		Me._txtAlign_1.Text = "Text1"
		Me._txtAlign_1.AcceptsReturn = True
		Me._txtAlign_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtAlign_1.CausesValidation = True
		Me._txtAlign_1.Enabled = True
		Me._txtAlign_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtAlign_1.HideSelection = True
		Me._txtAlign_1.ReadOnly = False
		Me._txtAlign_1.Maxlength = 0
		Me._txtAlign_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtAlign_1.MultiLine = False
		Me._txtAlign_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAlign_1.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me._txtAlign_1.TabStop = True
		Me._txtAlign_1.Visible = True
		Me._txtAlign_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._txtAlign_1.Name = "_txtAlign_1"
		Me._txtAlign_0.AutoSize = False
		Me._txtAlign_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtAlign_0.Size = New System.Drawing.Size(81, 18)
		Me._txtAlign_0.Location = New System.Drawing.Point(72, 24)
		Me._txtAlign_0.TabIndex = 24
		Me._txtAlign_0.Text = "Text1"
		Me._txtAlign_0.AcceptsReturn = True
		Me._txtAlign_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtAlign_0.CausesValidation = True
		Me._txtAlign_0.Enabled = True
		Me._txtAlign_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtAlign_0.HideSelection = True
		Me._txtAlign_0.ReadOnly = False
		Me._txtAlign_0.Maxlength = 0
		Me._txtAlign_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtAlign_0.MultiLine = False
		Me._txtAlign_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAlign_0.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me._txtAlign_0.TabStop = True
		Me._txtAlign_0.Visible = True
		Me._txtAlign_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._txtAlign_0.Name = "_txtAlign_0"
		Me._txtAlign_3.AutoSize = False
		Me._txtAlign_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtAlign_3.Size = New System.Drawing.Size(81, 18)
		Me._txtAlign_3.Location = New System.Drawing.Point(72, 48)
		Me._txtAlign_3.TabIndex = 23
		Me._txtAlign_3.Text = "Text1"
		Me._txtAlign_3.AcceptsReturn = True
		Me._txtAlign_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtAlign_3.CausesValidation = True
		Me._txtAlign_3.Enabled = True
		Me._txtAlign_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtAlign_3.HideSelection = True
		Me._txtAlign_3.ReadOnly = False
		Me._txtAlign_3.Maxlength = 0
		Me._txtAlign_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtAlign_3.MultiLine = False
		Me._txtAlign_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAlign_3.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me._txtAlign_3.TabStop = True
		Me._txtAlign_3.Visible = True
		Me._txtAlign_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._txtAlign_3.Name = "_txtAlign_3"
		Me._txtAlign_4.AutoSize = False
		Me._txtAlign_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtAlign_4.Size = New System.Drawing.Size(81, 18)
		Me._txtAlign_4.Location = New System.Drawing.Point(176, 48)
		Me._txtAlign_4.TabIndex = 22
		Me._txtAlign_4.Text = "Text1"
		Me._txtAlign_4.AcceptsReturn = True
		Me._txtAlign_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtAlign_4.CausesValidation = True
		Me._txtAlign_4.Enabled = True
		Me._txtAlign_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtAlign_4.HideSelection = True
		Me._txtAlign_4.ReadOnly = False
		Me._txtAlign_4.Maxlength = 0
		Me._txtAlign_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtAlign_4.MultiLine = False
		Me._txtAlign_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAlign_4.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me._txtAlign_4.TabStop = True
		Me._txtAlign_4.Visible = True
		Me._txtAlign_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._txtAlign_4.Name = "_txtAlign_4"
		Me._txtAlign_5.AutoSize = False
		Me._txtAlign_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtAlign_5.Size = New System.Drawing.Size(81, 18)
		Me._txtAlign_5.Location = New System.Drawing.Point(280, 48)
		Me._txtAlign_5.TabIndex = 21
		Me._txtAlign_5.Text = "Text1"
		Me._txtAlign_5.AcceptsReturn = True
		Me._txtAlign_5.BackColor = System.Drawing.SystemColors.Window
		Me._txtAlign_5.CausesValidation = True
		Me._txtAlign_5.Enabled = True
		Me._txtAlign_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtAlign_5.HideSelection = True
		Me._txtAlign_5.ReadOnly = False
		Me._txtAlign_5.Maxlength = 0
		Me._txtAlign_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtAlign_5.MultiLine = False
		Me._txtAlign_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAlign_5.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me._txtAlign_5.TabStop = True
		Me._txtAlign_5.Visible = True
		Me._txtAlign_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._txtAlign_5.Name = "_txtAlign_5"
		Me._cmdMrk_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me._cmdMrk_0.Text = "Robot"
		Me._cmdMrk_0.Size = New System.Drawing.Size(49, 18)
		Me._cmdMrk_0.Location = New System.Drawing.Point(368, 24)
		Me._cmdMrk_0.TabIndex = 20
		Me._cmdMrk_0.BackColor = System.Drawing.SystemColors.Control
		Me._cmdMrk_0.CausesValidation = True
		Me._cmdMrk_0.Enabled = True
		Me._cmdMrk_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdMrk_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdMrk_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdMrk_0.TabStop = True
		Me._cmdMrk_0.Name = "_cmdMrk_0"
		Me._cmdMrk_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me._cmdMrk_1.Text = "Robot"
		Me._cmdMrk_1.Size = New System.Drawing.Size(49, 18)
		Me._cmdMrk_1.Location = New System.Drawing.Point(368, 48)
		Me._cmdMrk_1.TabIndex = 19
		Me._cmdMrk_1.BackColor = System.Drawing.SystemColors.Control
		Me._cmdMrk_1.CausesValidation = True
		Me._cmdMrk_1.Enabled = True
		Me._cmdMrk_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdMrk_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdMrk_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdMrk_1.TabStop = True
		Me._cmdMrk_1.Name = "_cmdMrk_1"
		Me._lblAlign_3.Text = "Z"
		Me._lblAlign_3.Size = New System.Drawing.Size(17, 17)
		Me._lblAlign_3.Location = New System.Drawing.Point(264, 24)
		Me._lblAlign_3.TabIndex = 34
		Me._lblAlign_3.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblAlign_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblAlign_3.Enabled = True
		Me._lblAlign_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblAlign_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAlign_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAlign_3.UseMnemonic = True
		Me._lblAlign_3.Visible = True
		Me._lblAlign_3.AutoSize = False
		Me._lblAlign_3.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblAlign_3.Name = "_lblAlign_3"
		Me._lblAlign_2.Text = "Y"
		Me._lblAlign_2.Size = New System.Drawing.Size(17, 17)
		Me._lblAlign_2.Location = New System.Drawing.Point(160, 24)
		Me._lblAlign_2.TabIndex = 33
		Me._lblAlign_2.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblAlign_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblAlign_2.Enabled = True
		Me._lblAlign_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblAlign_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAlign_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAlign_2.UseMnemonic = True
		Me._lblAlign_2.Visible = True
		Me._lblAlign_2.AutoSize = False
		Me._lblAlign_2.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblAlign_2.Name = "_lblAlign_2"
		Me._lblAlign_1.Text = "X"
		Me._lblAlign_1.Size = New System.Drawing.Size(17, 17)
		Me._lblAlign_1.Location = New System.Drawing.Point(56, 24)
		Me._lblAlign_1.TabIndex = 32
		Me._lblAlign_1.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblAlign_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAlign_1.Enabled = True
		Me._lblAlign_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblAlign_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAlign_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAlign_1.UseMnemonic = True
		Me._lblAlign_1.Visible = True
		Me._lblAlign_1.AutoSize = False
		Me._lblAlign_1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblAlign_1.Name = "_lblAlign_1"
		Me._lblAlign_0.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblAlign_0.Text = "#1"
		Me._lblAlign_0.Size = New System.Drawing.Size(33, 17)
		Me._lblAlign_0.Location = New System.Drawing.Point(8, 24)
		Me._lblAlign_0.TabIndex = 31
		Me._lblAlign_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAlign_0.Enabled = True
		Me._lblAlign_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblAlign_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAlign_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAlign_0.UseMnemonic = True
		Me._lblAlign_0.Visible = True
		Me._lblAlign_0.AutoSize = False
		Me._lblAlign_0.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblAlign_0.Name = "_lblAlign_0"
		Me._lblAlign_5.Text = "X"
		Me._lblAlign_5.Size = New System.Drawing.Size(17, 17)
		Me._lblAlign_5.Location = New System.Drawing.Point(56, 48)
		Me._lblAlign_5.TabIndex = 30
		Me._lblAlign_5.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblAlign_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblAlign_5.Enabled = True
		Me._lblAlign_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblAlign_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAlign_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAlign_5.UseMnemonic = True
		Me._lblAlign_5.Visible = True
		Me._lblAlign_5.AutoSize = False
		Me._lblAlign_5.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblAlign_5.Name = "_lblAlign_5"
		Me._lblAlign_6.Text = "Y"
		Me._lblAlign_6.Size = New System.Drawing.Size(17, 17)
		Me._lblAlign_6.Location = New System.Drawing.Point(160, 48)
		Me._lblAlign_6.TabIndex = 29
		Me._lblAlign_6.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblAlign_6.BackColor = System.Drawing.SystemColors.Control
		Me._lblAlign_6.Enabled = True
		Me._lblAlign_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblAlign_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAlign_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAlign_6.UseMnemonic = True
		Me._lblAlign_6.Visible = True
		Me._lblAlign_6.AutoSize = False
		Me._lblAlign_6.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblAlign_6.Name = "_lblAlign_6"
		Me._lblAlign_7.Text = "Z"
		Me._lblAlign_7.Size = New System.Drawing.Size(17, 17)
		Me._lblAlign_7.Location = New System.Drawing.Point(264, 48)
		Me._lblAlign_7.TabIndex = 28
		Me._lblAlign_7.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblAlign_7.BackColor = System.Drawing.SystemColors.Control
		Me._lblAlign_7.Enabled = True
		Me._lblAlign_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblAlign_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAlign_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAlign_7.UseMnemonic = True
		Me._lblAlign_7.Visible = True
		Me._lblAlign_7.AutoSize = False
		Me._lblAlign_7.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblAlign_7.Name = "_lblAlign_7"
		Me._lblAlign_4.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblAlign_4.Text = "#1"
		Me._lblAlign_4.Size = New System.Drawing.Size(33, 17)
		Me._lblAlign_4.Location = New System.Drawing.Point(8, 48)
		Me._lblAlign_4.TabIndex = 27
		Me._lblAlign_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblAlign_4.Enabled = True
		Me._lblAlign_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblAlign_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAlign_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAlign_4.UseMnemonic = True
		Me._lblAlign_4.Visible = True
		Me._lblAlign_4.AutoSize = False
		Me._lblAlign_4.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblAlign_4.Name = "_lblAlign_4"
		Me._cmdAlign_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me._cmdAlign_2.BackColor = System.Drawing.Color.FromARGB(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
		Me._cmdAlign_2.Text = "閉じる"
		Me._cmdAlign_2.Size = New System.Drawing.Size(81, 25)
		Me._cmdAlign_2.Location = New System.Drawing.Point(176, 184)
		Me._cmdAlign_2.TabIndex = 17
		Me._cmdAlign_2.CausesValidation = True
		Me._cmdAlign_2.Enabled = True
		Me._cmdAlign_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdAlign_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdAlign_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdAlign_2.TabStop = True
		Me._cmdAlign_2.Name = "_cmdAlign_2"
		Me._fraAlign_1.Text = "移動元"
		Me._fraAlign_1.Size = New System.Drawing.Size(433, 81)
		Me._fraAlign_1.Location = New System.Drawing.Point(8, 96)
		Me._fraAlign_1.TabIndex = 0
		Me._fraAlign_1.BackColor = System.Drawing.SystemColors.Control
		Me._fraAlign_1.Enabled = True
		Me._fraAlign_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._fraAlign_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraAlign_1.Visible = True
		Me._fraAlign_1.Padding = New System.Windows.Forms.Padding(0)
		Me._fraAlign_1.Name = "_fraAlign_1"
		Me._txtAlign_11.AutoSize = False
		Me._txtAlign_11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtAlign_11.Size = New System.Drawing.Size(81, 18)
		Me._txtAlign_11.Location = New System.Drawing.Point(280, 48)
		Me._txtAlign_11.TabIndex = 8
		Me._txtAlign_11.Text = "Text1"
		Me._txtAlign_11.AcceptsReturn = True
		Me._txtAlign_11.BackColor = System.Drawing.SystemColors.Window
		Me._txtAlign_11.CausesValidation = True
		Me._txtAlign_11.Enabled = True
		Me._txtAlign_11.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtAlign_11.HideSelection = True
		Me._txtAlign_11.ReadOnly = False
		Me._txtAlign_11.Maxlength = 0
		Me._txtAlign_11.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtAlign_11.MultiLine = False
		Me._txtAlign_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAlign_11.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me._txtAlign_11.TabStop = True
		Me._txtAlign_11.Visible = True
		Me._txtAlign_11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._txtAlign_11.Name = "_txtAlign_11"
		Me._txtAlign_10.AutoSize = False
		Me._txtAlign_10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtAlign_10.Size = New System.Drawing.Size(81, 18)
		Me._txtAlign_10.Location = New System.Drawing.Point(176, 48)
		Me._txtAlign_10.TabIndex = 7
		Me._txtAlign_10.Text = "Text1"
		Me._txtAlign_10.AcceptsReturn = True
		Me._txtAlign_10.BackColor = System.Drawing.SystemColors.Window
		Me._txtAlign_10.CausesValidation = True
		Me._txtAlign_10.Enabled = True
		Me._txtAlign_10.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtAlign_10.HideSelection = True
		Me._txtAlign_10.ReadOnly = False
		Me._txtAlign_10.Maxlength = 0
		Me._txtAlign_10.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtAlign_10.MultiLine = False
		Me._txtAlign_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAlign_10.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me._txtAlign_10.TabStop = True
		Me._txtAlign_10.Visible = True
		Me._txtAlign_10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._txtAlign_10.Name = "_txtAlign_10"
		Me._txtAlign_9.AutoSize = False
		Me._txtAlign_9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtAlign_9.Size = New System.Drawing.Size(81, 18)
		Me._txtAlign_9.Location = New System.Drawing.Point(72, 48)
		Me._txtAlign_9.TabIndex = 6
		Me._txtAlign_9.Text = "Text1"
		Me._txtAlign_9.AcceptsReturn = True
		Me._txtAlign_9.BackColor = System.Drawing.SystemColors.Window
		Me._txtAlign_9.CausesValidation = True
		Me._txtAlign_9.Enabled = True
		Me._txtAlign_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtAlign_9.HideSelection = True
		Me._txtAlign_9.ReadOnly = False
		Me._txtAlign_9.Maxlength = 0
		Me._txtAlign_9.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtAlign_9.MultiLine = False
		Me._txtAlign_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAlign_9.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me._txtAlign_9.TabStop = True
		Me._txtAlign_9.Visible = True
		Me._txtAlign_9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._txtAlign_9.Name = "_txtAlign_9"
		Me._txtAlign_8.AutoSize = False
		Me._txtAlign_8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtAlign_8.Size = New System.Drawing.Size(81, 18)
		Me._txtAlign_8.Location = New System.Drawing.Point(280, 24)
		Me._txtAlign_8.TabIndex = 5
		Me._txtAlign_8.Text = "Text1"
		Me._txtAlign_8.AcceptsReturn = True
		Me._txtAlign_8.BackColor = System.Drawing.SystemColors.Window
		Me._txtAlign_8.CausesValidation = True
		Me._txtAlign_8.Enabled = True
		Me._txtAlign_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtAlign_8.HideSelection = True
		Me._txtAlign_8.ReadOnly = False
		Me._txtAlign_8.Maxlength = 0
		Me._txtAlign_8.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtAlign_8.MultiLine = False
		Me._txtAlign_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAlign_8.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me._txtAlign_8.TabStop = True
		Me._txtAlign_8.Visible = True
		Me._txtAlign_8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._txtAlign_8.Name = "_txtAlign_8"
		Me._txtAlign_7.AutoSize = False
		Me._txtAlign_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtAlign_7.Size = New System.Drawing.Size(81, 18)
		Me._txtAlign_7.Location = New System.Drawing.Point(176, 24)
		Me._txtAlign_7.TabIndex = 4
		Me._txtAlign_7.Text = "Text1"
		Me._txtAlign_7.AcceptsReturn = True
		Me._txtAlign_7.BackColor = System.Drawing.SystemColors.Window
		Me._txtAlign_7.CausesValidation = True
		Me._txtAlign_7.Enabled = True
		Me._txtAlign_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtAlign_7.HideSelection = True
		Me._txtAlign_7.ReadOnly = False
		Me._txtAlign_7.Maxlength = 0
		Me._txtAlign_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtAlign_7.MultiLine = False
		Me._txtAlign_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAlign_7.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me._txtAlign_7.TabStop = True
		Me._txtAlign_7.Visible = True
		Me._txtAlign_7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._txtAlign_7.Name = "_txtAlign_7"
		Me._txtAlign_6.AutoSize = False
		Me._txtAlign_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtAlign_6.Size = New System.Drawing.Size(81, 18)
		Me._txtAlign_6.Location = New System.Drawing.Point(72, 24)
		Me._txtAlign_6.TabIndex = 3
		Me._txtAlign_6.Text = "Text1"
		Me._txtAlign_6.AcceptsReturn = True
		Me._txtAlign_6.BackColor = System.Drawing.SystemColors.Window
		Me._txtAlign_6.CausesValidation = True
		Me._txtAlign_6.Enabled = True
		Me._txtAlign_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtAlign_6.HideSelection = True
		Me._txtAlign_6.ReadOnly = False
		Me._txtAlign_6.Maxlength = 0
		Me._txtAlign_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtAlign_6.MultiLine = False
		Me._txtAlign_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAlign_6.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me._txtAlign_6.TabStop = True
		Me._txtAlign_6.Visible = True
		Me._txtAlign_6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._txtAlign_6.Name = "_txtAlign_6"
		Me._cmdMrk_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me._cmdMrk_2.Text = "COM"
		Me._cmdMrk_2.Size = New System.Drawing.Size(49, 18)
		Me._cmdMrk_2.Location = New System.Drawing.Point(368, 24)
		Me._cmdMrk_2.TabIndex = 2
		Me._cmdMrk_2.BackColor = System.Drawing.SystemColors.Control
		Me._cmdMrk_2.CausesValidation = True
		Me._cmdMrk_2.Enabled = True
		Me._cmdMrk_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdMrk_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdMrk_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdMrk_2.TabStop = True
		Me._cmdMrk_2.Name = "_cmdMrk_2"
		Me._cmdMrk_3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me._cmdMrk_3.Text = "COM"
		Me._cmdMrk_3.Size = New System.Drawing.Size(49, 18)
		Me._cmdMrk_3.Location = New System.Drawing.Point(368, 48)
		Me._cmdMrk_3.TabIndex = 1
		Me._cmdMrk_3.BackColor = System.Drawing.SystemColors.Control
		Me._cmdMrk_3.CausesValidation = True
		Me._cmdMrk_3.Enabled = True
		Me._cmdMrk_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdMrk_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdMrk_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdMrk_3.TabStop = True
		Me._cmdMrk_3.Name = "_cmdMrk_3"
		Me._lblAlign_8.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblAlign_8.Text = "#1"
		Me._lblAlign_8.Size = New System.Drawing.Size(33, 17)
		Me._lblAlign_8.Location = New System.Drawing.Point(8, 24)
		Me._lblAlign_8.TabIndex = 16
		Me._lblAlign_8.BackColor = System.Drawing.SystemColors.Control
		Me._lblAlign_8.Enabled = True
		Me._lblAlign_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblAlign_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAlign_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAlign_8.UseMnemonic = True
		Me._lblAlign_8.Visible = True
		Me._lblAlign_8.AutoSize = False
		Me._lblAlign_8.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblAlign_8.Name = "_lblAlign_8"
		Me._lblAlign_11.Text = "Z"
		Me._lblAlign_11.Size = New System.Drawing.Size(17, 17)
		Me._lblAlign_11.Location = New System.Drawing.Point(264, 24)
		Me._lblAlign_11.TabIndex = 15
		Me._lblAlign_11.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblAlign_11.BackColor = System.Drawing.SystemColors.Control
		Me._lblAlign_11.Enabled = True
		Me._lblAlign_11.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblAlign_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAlign_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAlign_11.UseMnemonic = True
		Me._lblAlign_11.Visible = True
		Me._lblAlign_11.AutoSize = False
		Me._lblAlign_11.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblAlign_11.Name = "_lblAlign_11"
		Me._lblAlign_10.Text = "Y"
		Me._lblAlign_10.Size = New System.Drawing.Size(17, 17)
		Me._lblAlign_10.Location = New System.Drawing.Point(160, 24)
		Me._lblAlign_10.TabIndex = 14
		Me._lblAlign_10.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblAlign_10.BackColor = System.Drawing.SystemColors.Control
		Me._lblAlign_10.Enabled = True
		Me._lblAlign_10.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblAlign_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAlign_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAlign_10.UseMnemonic = True
		Me._lblAlign_10.Visible = True
		Me._lblAlign_10.AutoSize = False
		Me._lblAlign_10.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblAlign_10.Name = "_lblAlign_10"
		Me._lblAlign_9.Text = "X"
		Me._lblAlign_9.Size = New System.Drawing.Size(17, 17)
		Me._lblAlign_9.Location = New System.Drawing.Point(56, 24)
		Me._lblAlign_9.TabIndex = 13
		Me._lblAlign_9.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblAlign_9.BackColor = System.Drawing.SystemColors.Control
		Me._lblAlign_9.Enabled = True
		Me._lblAlign_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblAlign_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAlign_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAlign_9.UseMnemonic = True
		Me._lblAlign_9.Visible = True
		Me._lblAlign_9.AutoSize = False
		Me._lblAlign_9.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblAlign_9.Name = "_lblAlign_9"
		Me._lblAlign_12.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblAlign_12.Text = "#1"
		Me._lblAlign_12.Size = New System.Drawing.Size(33, 17)
		Me._lblAlign_12.Location = New System.Drawing.Point(8, 48)
		Me._lblAlign_12.TabIndex = 12
		Me._lblAlign_12.BackColor = System.Drawing.SystemColors.Control
		Me._lblAlign_12.Enabled = True
		Me._lblAlign_12.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblAlign_12.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAlign_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAlign_12.UseMnemonic = True
		Me._lblAlign_12.Visible = True
		Me._lblAlign_12.AutoSize = False
		Me._lblAlign_12.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblAlign_12.Name = "_lblAlign_12"
		Me._lblAlign_13.Text = "X"
		Me._lblAlign_13.Size = New System.Drawing.Size(17, 17)
		Me._lblAlign_13.Location = New System.Drawing.Point(56, 48)
		Me._lblAlign_13.TabIndex = 11
		Me._lblAlign_13.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblAlign_13.BackColor = System.Drawing.SystemColors.Control
		Me._lblAlign_13.Enabled = True
		Me._lblAlign_13.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblAlign_13.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAlign_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAlign_13.UseMnemonic = True
		Me._lblAlign_13.Visible = True
		Me._lblAlign_13.AutoSize = False
		Me._lblAlign_13.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblAlign_13.Name = "_lblAlign_13"
		Me._lblAlign_14.Text = "Y"
		Me._lblAlign_14.Size = New System.Drawing.Size(17, 17)
		Me._lblAlign_14.Location = New System.Drawing.Point(160, 48)
		Me._lblAlign_14.TabIndex = 10
		Me._lblAlign_14.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblAlign_14.BackColor = System.Drawing.SystemColors.Control
		Me._lblAlign_14.Enabled = True
		Me._lblAlign_14.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblAlign_14.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAlign_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAlign_14.UseMnemonic = True
		Me._lblAlign_14.Visible = True
		Me._lblAlign_14.AutoSize = False
		Me._lblAlign_14.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblAlign_14.Name = "_lblAlign_14"
		Me._lblAlign_15.Text = "Z"
		Me._lblAlign_15.Size = New System.Drawing.Size(17, 17)
		Me._lblAlign_15.Location = New System.Drawing.Point(264, 48)
		Me._lblAlign_15.TabIndex = 9
		Me._lblAlign_15.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblAlign_15.BackColor = System.Drawing.SystemColors.Control
		Me._lblAlign_15.Enabled = True
		Me._lblAlign_15.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblAlign_15.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAlign_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAlign_15.UseMnemonic = True
		Me._lblAlign_15.Visible = True
		Me._lblAlign_15.AutoSize = False
		Me._lblAlign_15.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblAlign_15.Name = "_lblAlign_15"
		Me.Controls.Add(_cmdAlign_0)
		Me.Controls.Add(_cmdAlign_1)
		Me.Controls.Add(_fraAlign_0)
		Me.Controls.Add(_cmdAlign_2)
		Me.Controls.Add(_fraAlign_1)
		Me._fraAlign_0.Controls.Add(_txtAlign_2)
		Me._fraAlign_0.Controls.Add(_txtAlign_1)
		Me._fraAlign_0.Controls.Add(_txtAlign_0)
		Me._fraAlign_0.Controls.Add(_txtAlign_3)
		Me._fraAlign_0.Controls.Add(_txtAlign_4)
		Me._fraAlign_0.Controls.Add(_txtAlign_5)
		Me._fraAlign_0.Controls.Add(_cmdMrk_0)
		Me._fraAlign_0.Controls.Add(_cmdMrk_1)
		Me._fraAlign_0.Controls.Add(_lblAlign_3)
		Me._fraAlign_0.Controls.Add(_lblAlign_2)
		Me._fraAlign_0.Controls.Add(_lblAlign_1)
		Me._fraAlign_0.Controls.Add(_lblAlign_0)
		Me._fraAlign_0.Controls.Add(_lblAlign_5)
		Me._fraAlign_0.Controls.Add(_lblAlign_6)
		Me._fraAlign_0.Controls.Add(_lblAlign_7)
		Me._fraAlign_0.Controls.Add(_lblAlign_4)
		Me._fraAlign_1.Controls.Add(_txtAlign_11)
		Me._fraAlign_1.Controls.Add(_txtAlign_10)
		Me._fraAlign_1.Controls.Add(_txtAlign_9)
		Me._fraAlign_1.Controls.Add(_txtAlign_8)
		Me._fraAlign_1.Controls.Add(_txtAlign_7)
		Me._fraAlign_1.Controls.Add(_txtAlign_6)
		Me._fraAlign_1.Controls.Add(_cmdMrk_2)
		Me._fraAlign_1.Controls.Add(_cmdMrk_3)
		Me._fraAlign_1.Controls.Add(_lblAlign_8)
		Me._fraAlign_1.Controls.Add(_lblAlign_11)
		Me._fraAlign_1.Controls.Add(_lblAlign_10)
		Me._fraAlign_1.Controls.Add(_lblAlign_9)
		Me._fraAlign_1.Controls.Add(_lblAlign_12)
		Me._fraAlign_1.Controls.Add(_lblAlign_13)
		Me._fraAlign_1.Controls.Add(_lblAlign_14)
		Me._fraAlign_1.Controls.Add(_lblAlign_15)
		Me.cmdAlign.SetIndex(_cmdAlign_0, CType(0, Short))
		Me.cmdAlign.SetIndex(_cmdAlign_1, CType(1, Short))
		Me.cmdAlign.SetIndex(_cmdAlign_2, CType(2, Short))
		Me.cmdMrk.SetIndex(_cmdMrk_0, CType(0, Short))
		Me.cmdMrk.SetIndex(_cmdMrk_1, CType(1, Short))
		Me.cmdMrk.SetIndex(_cmdMrk_2, CType(2, Short))
		Me.cmdMrk.SetIndex(_cmdMrk_3, CType(3, Short))
		Me.fraAlign.SetIndex(_fraAlign_0, CType(0, Short))
		Me.fraAlign.SetIndex(_fraAlign_1, CType(1, Short))
		Me.lblAlign.SetIndex(_lblAlign_3, CType(3, Short))
		Me.lblAlign.SetIndex(_lblAlign_2, CType(2, Short))
		Me.lblAlign.SetIndex(_lblAlign_1, CType(1, Short))
		Me.lblAlign.SetIndex(_lblAlign_0, CType(0, Short))
		Me.lblAlign.SetIndex(_lblAlign_5, CType(5, Short))
		Me.lblAlign.SetIndex(_lblAlign_6, CType(6, Short))
		Me.lblAlign.SetIndex(_lblAlign_7, CType(7, Short))
		Me.lblAlign.SetIndex(_lblAlign_4, CType(4, Short))
		Me.lblAlign.SetIndex(_lblAlign_8, CType(8, Short))
		Me.lblAlign.SetIndex(_lblAlign_11, CType(11, Short))
		Me.lblAlign.SetIndex(_lblAlign_10, CType(10, Short))
		Me.lblAlign.SetIndex(_lblAlign_9, CType(9, Short))
		Me.lblAlign.SetIndex(_lblAlign_12, CType(12, Short))
		Me.lblAlign.SetIndex(_lblAlign_13, CType(13, Short))
		Me.lblAlign.SetIndex(_lblAlign_14, CType(14, Short))
		Me.lblAlign.SetIndex(_lblAlign_15, CType(15, Short))
		Me.txtAlign.SetIndex(_txtAlign_2, CType(2, Short))
		Me.txtAlign.SetIndex(_txtAlign_1, CType(1, Short))
		Me.txtAlign.SetIndex(_txtAlign_0, CType(0, Short))
		Me.txtAlign.SetIndex(_txtAlign_3, CType(3, Short))
		Me.txtAlign.SetIndex(_txtAlign_4, CType(4, Short))
		Me.txtAlign.SetIndex(_txtAlign_5, CType(5, Short))
		Me.txtAlign.SetIndex(_txtAlign_11, CType(11, Short))
		Me.txtAlign.SetIndex(_txtAlign_10, CType(10, Short))
		Me.txtAlign.SetIndex(_txtAlign_9, CType(9, Short))
		Me.txtAlign.SetIndex(_txtAlign_8, CType(8, Short))
		Me.txtAlign.SetIndex(_txtAlign_7, CType(7, Short))
		Me.txtAlign.SetIndex(_txtAlign_6, CType(6, Short))
		CType(Me.txtAlign, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAlign, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.fraAlign, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdMrk, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdAlign, System.ComponentModel.ISupportInitialize).EndInit()
		Me._fraAlign_0.ResumeLayout(False)
		Me._fraAlign_1.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
