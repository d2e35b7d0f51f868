Partial Class frmTorch
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナによって生成されたコード "
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTorch))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me._MainMenu = New System.Windows.Forms.MenuStrip
		Me.mnFile = New System.Windows.Forms.ToolStripMenuItem
		Me._mnSubFile_0 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnSubFile_1 = New System.Windows.Forms.ToolStripSeparator
		Me._mnSubFile_2 = New System.Windows.Forms.ToolStripMenuItem
		Me.fraRobot = New System.Windows.Forms.GroupBox
		Me._txtRobot_6 = New System.Windows.Forms.TextBox
		Me._txtRobot_5 = New System.Windows.Forms.TextBox
		Me._txtRobot_1 = New System.Windows.Forms.TextBox
		Me.chkRobot = New System.Windows.Forms.CheckBox
		Me.cboRobot = New System.Windows.Forms.ComboBox
		Me._txtRobot_0 = New System.Windows.Forms.TextBox
		Me._txtRobot_2 = New System.Windows.Forms.TextBox
		Me._txtRobot_3 = New System.Windows.Forms.TextBox
		Me._txtRobot_4 = New System.Windows.Forms.TextBox
		Me._lblRobot_7 = New System.Windows.Forms.Label
		Me._lblRobot_6 = New System.Windows.Forms.Label
		Me._lblRobot_2 = New System.Windows.Forms.Label
		Me._lblRobot_0 = New System.Windows.Forms.Label
		Me._lblRobot_1 = New System.Windows.Forms.Label
		Me._lblRobot_3 = New System.Windows.Forms.Label
		Me._lblRobot_4 = New System.Windows.Forms.Label
		Me._lblRobot_5 = New System.Windows.Forms.Label
		Me.cdgTorchOpen = New System.Windows.Forms.OpenFileDialog
		Me.cdgTorchColor = New System.Windows.Forms.ColorDialog
		Me.cmdOK = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.fraTorch = New System.Windows.Forms.GroupBox
		Me._chkTorch_1 = New System.Windows.Forms.CheckBox
		Me._chkTorch_0 = New System.Windows.Forms.CheckBox
		Me.fraBracket = New System.Windows.Forms.GroupBox
		Me._txtBracket_2 = New System.Windows.Forms.TextBox
		Me._optBracket_0 = New System.Windows.Forms.RadioButton
		Me._optBracket_1 = New System.Windows.Forms.RadioButton
		Me._txtBracket_0 = New System.Windows.Forms.TextBox
		Me._txtBracket_1 = New System.Windows.Forms.TextBox
		Me._cmdColor_3 = New System.Windows.Forms.Button
		Me._lblBracket_2 = New System.Windows.Forms.Label
		Me._lblBracket_0 = New System.Windows.Forms.Label
		Me._lblBracket_1 = New System.Windows.Forms.Label
		Me._lblColor_3 = New System.Windows.Forms.Label
		Me.fraNozzle = New System.Windows.Forms.GroupBox
		Me._txtNozzle_4 = New System.Windows.Forms.TextBox
		Me._txtNozzle_0 = New System.Windows.Forms.TextBox
		Me._optNozzle_0 = New System.Windows.Forms.RadioButton
		Me._optNozzle_1 = New System.Windows.Forms.RadioButton
		Me._txtNozzle_1 = New System.Windows.Forms.TextBox
		Me._txtNozzle_2 = New System.Windows.Forms.TextBox
		Me._txtNozzle_3 = New System.Windows.Forms.TextBox
		Me._cmdColor_2 = New System.Windows.Forms.Button
		Me._lblNozzle_4 = New System.Windows.Forms.Label
		Me._lblNozzle_0 = New System.Windows.Forms.Label
		Me._lblNozzle_1 = New System.Windows.Forms.Label
		Me._lblNozzle_2 = New System.Windows.Forms.Label
		Me._lblNozzle_3 = New System.Windows.Forms.Label
		Me._lblColor_2 = New System.Windows.Forms.Label
		Me.fraBody = New System.Windows.Forms.GroupBox
		Me._txtBody_3 = New System.Windows.Forms.TextBox
		Me._txtBody_2 = New System.Windows.Forms.TextBox
		Me._optBody_0 = New System.Windows.Forms.RadioButton
		Me._optBody_1 = New System.Windows.Forms.RadioButton
		Me._txtBody_0 = New System.Windows.Forms.TextBox
		Me._txtBody_1 = New System.Windows.Forms.TextBox
		Me._cmdColor_1 = New System.Windows.Forms.Button
		Me._lblBody_3 = New System.Windows.Forms.Label
		Me._lblBody_1 = New System.Windows.Forms.Label
		Me._lblBody_2 = New System.Windows.Forms.Label
		Me._lblBody_0 = New System.Windows.Forms.Label
		Me._lblColor_1 = New System.Windows.Forms.Label
		Me.fraMain = New System.Windows.Forms.GroupBox
		Me._txtMain_1 = New System.Windows.Forms.TextBox
		Me._txtMain_0 = New System.Windows.Forms.TextBox
		Me._txtMain_2 = New System.Windows.Forms.TextBox
		Me._txtMain_3 = New System.Windows.Forms.TextBox
		Me._optMain_0 = New System.Windows.Forms.RadioButton
		Me._optMain_1 = New System.Windows.Forms.RadioButton
		Me._cmdColor_0 = New System.Windows.Forms.Button
		Me._lblMain_1 = New System.Windows.Forms.Label
		Me._lblMain_0 = New System.Windows.Forms.Label
		Me._lblMain_2 = New System.Windows.Forms.Label
		Me._lblMain_3 = New System.Windows.Forms.Label
		Me._lblColor_0 = New System.Windows.Forms.Label
		Me.cboTorch = New System.Windows.Forms.ComboBox
		Me.lblTorch = New System.Windows.Forms.Label
		Me.chkTorch = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
		Me.cmdColor = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
		Me.lblBody = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.lblBracket = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.lblColor = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.lblMain = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.lblNozzle = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.lblRobot = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.mnSubFile = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
		Me.optBody = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
		Me.optBracket = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
		Me.optMain = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
		Me.optNozzle = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
		Me.txtBody = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
		Me.txtBracket = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
		Me.txtMain = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
		Me.txtNozzle = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
		Me.txtRobot = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
		Me._MainMenu.SuspendLayout()
		Me.fraRobot.SuspendLayout()
		Me.fraTorch.SuspendLayout()
		Me.fraBracket.SuspendLayout()
		Me.fraNozzle.SuspendLayout()
		Me.fraBody.SuspendLayout()
		Me.fraMain.SuspendLayout()
		CType(Me.chkTorch, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdColor, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblBody, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblBracket, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblColor, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblMain, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblNozzle, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblRobot, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.mnSubFile, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.optBody, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.optBracket, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.optMain, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.optNozzle, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtBody, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtBracket, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtMain, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtNozzle, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtRobot, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'_MainMenu
		'
		Me._MainMenu.BackColor = System.Drawing.SystemColors.ControlLight
		Me._MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnFile})
		Me._MainMenu.Location = New System.Drawing.Point(0, 0)
		Me._MainMenu.Name = "_MainMenu"
		Me._MainMenu.Size = New System.Drawing.Size(449, 24)
		Me._MainMenu.TabIndex = 67
		'
		'mnFile
		'
		Me.mnFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSubFile_0, Me._mnSubFile_1, Me._mnSubFile_2})
		Me.mnFile.Name = "mnFile"
		Me.mnFile.Size = New System.Drawing.Size(45, 20)
		Me.mnFile.Text = "ﾌｧｲﾙ"
		'
		'_mnSubFile_0
		'
		Me.mnSubFile.SetIndex(Me._mnSubFile_0, CType(0, Short))
		Me._mnSubFile_0.Name = "_mnSubFile_0"
		Me._mnSubFile_0.Size = New System.Drawing.Size(190, 22)
		Me._mnSubFile_0.Text = "ﾛﾎﾞｯﾄﾌｧｲﾙから読み取る"
		'
		'_mnSubFile_1
		'
		Me._mnSubFile_1.Name = "_mnSubFile_1"
		Me._mnSubFile_1.Size = New System.Drawing.Size(187, 6)
		'
		'_mnSubFile_2
		'
		Me.mnSubFile.SetIndex(Me._mnSubFile_2, CType(2, Short))
		Me._mnSubFile_2.Name = "_mnSubFile_2"
		Me._mnSubFile_2.Size = New System.Drawing.Size(190, 22)
		Me._mnSubFile_2.Text = "閉じる"
		'
		'fraRobot
		'
		Me.fraRobot.BackColor = System.Drawing.SystemColors.Control
		Me.fraRobot.Controls.Add(Me._txtRobot_6)
		Me.fraRobot.Controls.Add(Me._txtRobot_5)
		Me.fraRobot.Controls.Add(Me._txtRobot_1)
		Me.fraRobot.Controls.Add(Me.chkRobot)
		Me.fraRobot.Controls.Add(Me.cboRobot)
		Me.fraRobot.Controls.Add(Me._txtRobot_0)
		Me.fraRobot.Controls.Add(Me._txtRobot_2)
		Me.fraRobot.Controls.Add(Me._txtRobot_3)
		Me.fraRobot.Controls.Add(Me._txtRobot_4)
		Me.fraRobot.Controls.Add(Me._lblRobot_7)
		Me.fraRobot.Controls.Add(Me._lblRobot_6)
		Me.fraRobot.Controls.Add(Me._lblRobot_2)
		Me.fraRobot.Controls.Add(Me._lblRobot_0)
		Me.fraRobot.Controls.Add(Me._lblRobot_1)
		Me.fraRobot.Controls.Add(Me._lblRobot_3)
		Me.fraRobot.Controls.Add(Me._lblRobot_4)
		Me.fraRobot.Controls.Add(Me._lblRobot_5)
		Me.fraRobot.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraRobot.Location = New System.Drawing.Point(8, 32)
		Me.fraRobot.Name = "fraRobot"
		Me.fraRobot.Padding = New System.Windows.Forms.Padding(0)
		Me.fraRobot.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraRobot.Size = New System.Drawing.Size(433, 161)
		Me.fraRobot.TabIndex = 66
		Me.fraRobot.TabStop = False
		Me.fraRobot.Text = "ﾛﾎﾞｯﾄ情報"
		'
		'_txtRobot_6
		'
		Me._txtRobot_6.AcceptsReturn = True
		Me._txtRobot_6.BackColor = System.Drawing.SystemColors.Window
		Me._txtRobot_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtRobot_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRobot.SetIndex(Me._txtRobot_6, CType(6, Short))
		Me._txtRobot_6.Location = New System.Drawing.Point(112, 128)
		Me._txtRobot_6.MaxLength = 0
		Me._txtRobot_6.Name = "_txtRobot_6"
		Me._txtRobot_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtRobot_6.Size = New System.Drawing.Size(81, 20)
		Me._txtRobot_6.TabIndex = 5
		Me._txtRobot_6.Text = "Text1"
		Me._txtRobot_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtRobot_5
		'
		Me._txtRobot_5.AcceptsReturn = True
		Me._txtRobot_5.BackColor = System.Drawing.SystemColors.Window
		Me._txtRobot_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtRobot_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRobot.SetIndex(Me._txtRobot_5, CType(5, Short))
		Me._txtRobot_5.Location = New System.Drawing.Point(336, 104)
		Me._txtRobot_5.MaxLength = 0
		Me._txtRobot_5.Name = "_txtRobot_5"
		Me._txtRobot_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtRobot_5.Size = New System.Drawing.Size(81, 20)
		Me._txtRobot_5.TabIndex = 8
		Me._txtRobot_5.Text = "Text1"
		Me._txtRobot_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtRobot_1
		'
		Me._txtRobot_1.AcceptsReturn = True
		Me._txtRobot_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtRobot_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtRobot_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRobot.SetIndex(Me._txtRobot_1, CType(1, Short))
		Me._txtRobot_1.Location = New System.Drawing.Point(112, 80)
		Me._txtRobot_1.MaxLength = 0
		Me._txtRobot_1.Name = "_txtRobot_1"
		Me._txtRobot_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtRobot_1.Size = New System.Drawing.Size(81, 20)
		Me._txtRobot_1.TabIndex = 3
		Me._txtRobot_1.Text = "Text1"
		Me._txtRobot_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'chkRobot
		'
		Me.chkRobot.AutoSize = True
		Me.chkRobot.BackColor = System.Drawing.SystemColors.Control
		Me.chkRobot.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkRobot.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkRobot.Location = New System.Drawing.Point(304, 27)
		Me.chkRobot.Name = "chkRobot"
		Me.chkRobot.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkRobot.Size = New System.Drawing.Size(109, 17)
		Me.chkRobot.TabIndex = 1
		Me.chkRobot.Text = "寸法を修正する"
		Me.chkRobot.UseVisualStyleBackColor = False
		'
		'cboRobot
		'
		Me.cboRobot.BackColor = System.Drawing.SystemColors.Window
		Me.cboRobot.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboRobot.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboRobot.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboRobot.Location = New System.Drawing.Point(112, 24)
		Me.cboRobot.Name = "cboRobot"
		Me.cboRobot.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboRobot.Size = New System.Drawing.Size(177, 21)
		Me.cboRobot.TabIndex = 0
		'
		'_txtRobot_0
		'
		Me._txtRobot_0.AcceptsReturn = True
		Me._txtRobot_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtRobot_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtRobot_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRobot.SetIndex(Me._txtRobot_0, CType(0, Short))
		Me._txtRobot_0.Location = New System.Drawing.Point(112, 56)
		Me._txtRobot_0.MaxLength = 0
		Me._txtRobot_0.Name = "_txtRobot_0"
		Me._txtRobot_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtRobot_0.Size = New System.Drawing.Size(81, 20)
		Me._txtRobot_0.TabIndex = 2
		Me._txtRobot_0.Text = "Text1"
		Me._txtRobot_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtRobot_2
		'
		Me._txtRobot_2.AcceptsReturn = True
		Me._txtRobot_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtRobot_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtRobot_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRobot.SetIndex(Me._txtRobot_2, CType(2, Short))
		Me._txtRobot_2.Location = New System.Drawing.Point(112, 104)
		Me._txtRobot_2.MaxLength = 0
		Me._txtRobot_2.Name = "_txtRobot_2"
		Me._txtRobot_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtRobot_2.Size = New System.Drawing.Size(81, 20)
		Me._txtRobot_2.TabIndex = 4
		Me._txtRobot_2.Text = "Text1"
		Me._txtRobot_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtRobot_3
		'
		Me._txtRobot_3.AcceptsReturn = True
		Me._txtRobot_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtRobot_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtRobot_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRobot.SetIndex(Me._txtRobot_3, CType(3, Short))
		Me._txtRobot_3.Location = New System.Drawing.Point(336, 56)
		Me._txtRobot_3.MaxLength = 0
		Me._txtRobot_3.Name = "_txtRobot_3"
		Me._txtRobot_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtRobot_3.Size = New System.Drawing.Size(81, 20)
		Me._txtRobot_3.TabIndex = 6
		Me._txtRobot_3.Text = "Text1"
		Me._txtRobot_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtRobot_4
		'
		Me._txtRobot_4.AcceptsReturn = True
		Me._txtRobot_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtRobot_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtRobot_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRobot.SetIndex(Me._txtRobot_4, CType(4, Short))
		Me._txtRobot_4.Location = New System.Drawing.Point(336, 80)
		Me._txtRobot_4.MaxLength = 0
		Me._txtRobot_4.Name = "_txtRobot_4"
		Me._txtRobot_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtRobot_4.Size = New System.Drawing.Size(81, 20)
		Me._txtRobot_4.TabIndex = 7
		Me._txtRobot_4.Text = "Text1"
		Me._txtRobot_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_lblRobot_7
		'
		Me._lblRobot_7.AutoSize = True
		Me._lblRobot_7.BackColor = System.Drawing.SystemColors.Control
		Me._lblRobot_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblRobot_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRobot.SetIndex(Me._lblRobot_7, CType(7, Short))
		Me._lblRobot_7.Location = New System.Drawing.Point(8, 132)
		Me._lblRobot_7.Name = "_lblRobot_7"
		Me._lblRobot_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblRobot_7.Size = New System.Drawing.Size(70, 13)
		Me._lblRobot_7.TabIndex = 76
		Me._lblRobot_7.Text = "ﾜｲﾔ突出長"
		'
		'_lblRobot_6
		'
		Me._lblRobot_6.AutoSize = True
		Me._lblRobot_6.BackColor = System.Drawing.SystemColors.Control
		Me._lblRobot_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblRobot_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRobot.SetIndex(Me._lblRobot_6, CType(6, Short))
		Me._lblRobot_6.Location = New System.Drawing.Point(232, 108)
		Me._lblRobot_6.Name = "_lblRobot_6"
		Me._lblRobot_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblRobot_6.Size = New System.Drawing.Size(90, 13)
		Me._lblRobot_6.TabIndex = 75
		Me._lblRobot_6.Text = "ﾂｰﾙﾊﾟﾗﾒｰﾀ Ta"
		'
		'_lblRobot_2
		'
		Me._lblRobot_2.AutoSize = True
		Me._lblRobot_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblRobot_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblRobot_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRobot.SetIndex(Me._lblRobot_2, CType(2, Short))
		Me._lblRobot_2.Location = New System.Drawing.Point(8, 84)
		Me._lblRobot_2.Name = "_lblRobot_2"
		Me._lblRobot_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblRobot_2.Size = New System.Drawing.Size(90, 13)
		Me._lblRobot_2.TabIndex = 74
		Me._lblRobot_2.Text = "ﾂｰﾙﾊﾟﾗﾒｰﾀ Ty"
		'
		'_lblRobot_0
		'
		Me._lblRobot_0.AutoSize = True
		Me._lblRobot_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblRobot_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblRobot_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRobot.SetIndex(Me._lblRobot_0, CType(0, Short))
		Me._lblRobot_0.Location = New System.Drawing.Point(8, 28)
		Me._lblRobot_0.Name = "_lblRobot_0"
		Me._lblRobot_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblRobot_0.Size = New System.Drawing.Size(62, 13)
		Me._lblRobot_0.TabIndex = 71
		Me._lblRobot_0.Text = "ﾛﾎﾞｯﾄﾀｲﾌﾟ"
		'
		'_lblRobot_1
		'
		Me._lblRobot_1.AutoSize = True
		Me._lblRobot_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblRobot_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblRobot_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRobot.SetIndex(Me._lblRobot_1, CType(1, Short))
		Me._lblRobot_1.Location = New System.Drawing.Point(8, 60)
		Me._lblRobot_1.Name = "_lblRobot_1"
		Me._lblRobot_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblRobot_1.Size = New System.Drawing.Size(90, 13)
		Me._lblRobot_1.TabIndex = 70
		Me._lblRobot_1.Text = "ﾂｰﾙﾊﾟﾗﾒｰﾀ Tx"
		'
		'_lblRobot_3
		'
		Me._lblRobot_3.AutoSize = True
		Me._lblRobot_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblRobot_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblRobot_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRobot.SetIndex(Me._lblRobot_3, CType(3, Short))
		Me._lblRobot_3.Location = New System.Drawing.Point(8, 108)
		Me._lblRobot_3.Name = "_lblRobot_3"
		Me._lblRobot_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblRobot_3.Size = New System.Drawing.Size(90, 13)
		Me._lblRobot_3.TabIndex = 69
		Me._lblRobot_3.Text = "ﾂｰﾙﾊﾟﾗﾒｰﾀ Tz"
		'
		'_lblRobot_4
		'
		Me._lblRobot_4.AutoSize = True
		Me._lblRobot_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblRobot_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblRobot_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRobot.SetIndex(Me._lblRobot_4, CType(4, Short))
		Me._lblRobot_4.Location = New System.Drawing.Point(232, 60)
		Me._lblRobot_4.Name = "_lblRobot_4"
		Me._lblRobot_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblRobot_4.Size = New System.Drawing.Size(90, 13)
		Me._lblRobot_4.TabIndex = 68
		Me._lblRobot_4.Text = "ﾂｰﾙﾊﾟﾗﾒｰﾀ Ta"
		'
		'_lblRobot_5
		'
		Me._lblRobot_5.AutoSize = True
		Me._lblRobot_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblRobot_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblRobot_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRobot.SetIndex(Me._lblRobot_5, CType(5, Short))
		Me._lblRobot_5.Location = New System.Drawing.Point(232, 84)
		Me._lblRobot_5.Name = "_lblRobot_5"
		Me._lblRobot_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblRobot_5.Size = New System.Drawing.Size(90, 13)
		Me._lblRobot_5.TabIndex = 67
		Me._lblRobot_5.Text = "ﾂｰﾙﾊﾟﾗﾒｰﾀ Ta"
		'
		'cmdOK
		'
		Me.cmdOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(240, 640)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(89, 25)
		Me.cmdOK.TabIndex = 40
		Me.cmdOK.Text = "OK"
		Me.cmdOK.UseVisualStyleBackColor = False
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(336, 640)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(89, 25)
		Me.cmdCancel.TabIndex = 41
		Me.cmdCancel.Text = "閉じる"
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'fraTorch
		'
		Me.fraTorch.BackColor = System.Drawing.SystemColors.Control
		Me.fraTorch.Controls.Add(Me._chkTorch_1)
		Me.fraTorch.Controls.Add(Me._chkTorch_0)
		Me.fraTorch.Controls.Add(Me.fraBracket)
		Me.fraTorch.Controls.Add(Me.fraNozzle)
		Me.fraTorch.Controls.Add(Me.fraBody)
		Me.fraTorch.Controls.Add(Me.fraMain)
		Me.fraTorch.Controls.Add(Me.cboTorch)
		Me.fraTorch.Controls.Add(Me.lblTorch)
		Me.fraTorch.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraTorch.Location = New System.Drawing.Point(8, 200)
		Me.fraTorch.Name = "fraTorch"
		Me.fraTorch.Padding = New System.Windows.Forms.Padding(0)
		Me.fraTorch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraTorch.Size = New System.Drawing.Size(433, 425)
		Me.fraTorch.TabIndex = 42
		Me.fraTorch.TabStop = False
		Me.fraTorch.Text = "ﾄｰﾁ情報"
		'
		'_chkTorch_1
		'
		Me._chkTorch_1.AutoSize = True
		Me._chkTorch_1.BackColor = System.Drawing.SystemColors.Control
		Me._chkTorch_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkTorch_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkTorch.SetIndex(Me._chkTorch_1, CType(1, Short))
		Me._chkTorch_1.Location = New System.Drawing.Point(112, 51)
		Me._chkTorch_1.Name = "_chkTorch_1"
		Me._chkTorch_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkTorch_1.Size = New System.Drawing.Size(105, 17)
		Me._chkTorch_1.TabIndex = 10
		Me._chkTorch_1.Text = "トーチのみ作成"
		Me._chkTorch_1.UseVisualStyleBackColor = False
		'
		'_chkTorch_0
		'
		Me._chkTorch_0.AutoSize = True
		Me._chkTorch_0.BackColor = System.Drawing.SystemColors.Control
		Me._chkTorch_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkTorch_0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._chkTorch_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkTorch.SetIndex(Me._chkTorch_0, CType(0, Short))
		Me._chkTorch_0.Location = New System.Drawing.Point(304, 51)
		Me._chkTorch_0.Name = "_chkTorch_0"
		Me._chkTorch_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkTorch_0.Size = New System.Drawing.Size(104, 16)
		Me._chkTorch_0.TabIndex = 11
		Me._chkTorch_0.Text = "寸法を修正する"
		Me._chkTorch_0.UseVisualStyleBackColor = False
		'
		'fraBracket
		'
		Me.fraBracket.BackColor = System.Drawing.SystemColors.Control
		Me.fraBracket.Controls.Add(Me._txtBracket_2)
		Me.fraBracket.Controls.Add(Me._optBracket_0)
		Me.fraBracket.Controls.Add(Me._optBracket_1)
		Me.fraBracket.Controls.Add(Me._txtBracket_0)
		Me.fraBracket.Controls.Add(Me._txtBracket_1)
		Me.fraBracket.Controls.Add(Me._cmdColor_3)
		Me.fraBracket.Controls.Add(Me._lblBracket_2)
		Me.fraBracket.Controls.Add(Me._lblBracket_0)
		Me.fraBracket.Controls.Add(Me._lblBracket_1)
		Me.fraBracket.Controls.Add(Me._lblColor_3)
		Me.fraBracket.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraBracket.Location = New System.Drawing.Point(216, 272)
		Me.fraBracket.Name = "fraBracket"
		Me.fraBracket.Padding = New System.Windows.Forms.Padding(0)
		Me.fraBracket.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraBracket.Size = New System.Drawing.Size(209, 145)
		Me.fraBracket.TabIndex = 56
		Me.fraBracket.TabStop = False
		Me.fraBracket.Text = "ｼｮｯｸｾﾝｻ"
		'
		'_txtBracket_2
		'
		Me._txtBracket_2.AcceptsReturn = True
		Me._txtBracket_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtBracket_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtBracket_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBracket.SetIndex(Me._txtBracket_2, CType(2, Short))
		Me._txtBracket_2.Location = New System.Drawing.Point(120, 96)
		Me._txtBracket_2.MaxLength = 0
		Me._txtBracket_2.Name = "_txtBracket_2"
		Me._txtBracket_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtBracket_2.Size = New System.Drawing.Size(81, 20)
		Me._txtBracket_2.TabIndex = 38
		Me._txtBracket_2.Text = "Text1"
		Me._txtBracket_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_optBracket_0
		'
		Me._optBracket_0.AutoSize = True
		Me._optBracket_0.BackColor = System.Drawing.SystemColors.Control
		Me._optBracket_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optBracket_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBracket.SetIndex(Me._optBracket_0, CType(0, Short))
		Me._optBracket_0.Location = New System.Drawing.Point(8, 49)
		Me._optBracket_0.Name = "_optBracket_0"
		Me._optBracket_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optBracket_0.Size = New System.Drawing.Size(72, 17)
		Me._optBracket_0.TabIndex = 35
		Me._optBracket_0.TabStop = True
		Me._optBracket_0.Text = "T軸取付"
		Me._optBracket_0.UseVisualStyleBackColor = False
		'
		'_optBracket_1
		'
		Me._optBracket_1.AutoSize = True
		Me._optBracket_1.BackColor = System.Drawing.SystemColors.Control
		Me._optBracket_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optBracket_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBracket.SetIndex(Me._optBracket_1, CType(1, Short))
		Me._optBracket_1.Location = New System.Drawing.Point(104, 49)
		Me._optBracket_1.Name = "_optBracket_1"
		Me._optBracket_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optBracket_1.Size = New System.Drawing.Size(86, 17)
		Me._optBracket_1.TabIndex = 36
		Me._optBracket_1.TabStop = True
		Me._optBracket_1.Text = "ﾄｰﾁ横取付"
		Me._optBracket_1.UseVisualStyleBackColor = False
		'
		'_txtBracket_0
		'
		Me._txtBracket_0.AcceptsReturn = True
		Me._txtBracket_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtBracket_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtBracket_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBracket.SetIndex(Me._txtBracket_0, CType(0, Short))
		Me._txtBracket_0.Location = New System.Drawing.Point(120, 24)
		Me._txtBracket_0.MaxLength = 0
		Me._txtBracket_0.Name = "_txtBracket_0"
		Me._txtBracket_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtBracket_0.Size = New System.Drawing.Size(81, 20)
		Me._txtBracket_0.TabIndex = 34
		Me._txtBracket_0.Text = "Text1"
		Me._txtBracket_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtBracket_1
		'
		Me._txtBracket_1.AcceptsReturn = True
		Me._txtBracket_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtBracket_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtBracket_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBracket.SetIndex(Me._txtBracket_1, CType(1, Short))
		Me._txtBracket_1.Location = New System.Drawing.Point(120, 72)
		Me._txtBracket_1.MaxLength = 0
		Me._txtBracket_1.Name = "_txtBracket_1"
		Me._txtBracket_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtBracket_1.Size = New System.Drawing.Size(81, 20)
		Me._txtBracket_1.TabIndex = 37
		Me._txtBracket_1.Text = "Text1"
		Me._txtBracket_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_cmdColor_3
		'
		Me._cmdColor_3.BackColor = System.Drawing.SystemColors.Control
		Me._cmdColor_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdColor_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdColor.SetIndex(Me._cmdColor_3, CType(3, Short))
		Me._cmdColor_3.Location = New System.Drawing.Point(119, 121)
		Me._cmdColor_3.Name = "_cmdColor_3"
		Me._cmdColor_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdColor_3.Size = New System.Drawing.Size(65, 17)
		Me._cmdColor_3.TabIndex = 39
		Me._cmdColor_3.UseVisualStyleBackColor = False
		'
		'_lblBracket_2
		'
		Me._lblBracket_2.AutoSize = True
		Me._lblBracket_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblBracket_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblBracket_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBracket.SetIndex(Me._lblBracket_2, CType(2, Short))
		Me._lblBracket_2.Location = New System.Drawing.Point(8, 100)
		Me._lblBracket_2.Name = "_lblBracket_2"
		Me._lblBracket_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblBracket_2.Size = New System.Drawing.Size(81, 13)
		Me._lblBracket_2.TabIndex = 73
		Me._lblBracket_2.Text = "ｼｮｯｸｾﾝｻ長さ"
		'
		'_lblBracket_0
		'
		Me._lblBracket_0.AutoSize = True
		Me._lblBracket_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblBracket_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblBracket_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBracket.SetIndex(Me._lblBracket_0, CType(0, Short))
		Me._lblBracket_0.Location = New System.Drawing.Point(8, 27)
		Me._lblBracket_0.Name = "_lblBracket_0"
		Me._lblBracket_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblBracket_0.Size = New System.Drawing.Size(109, 13)
		Me._lblBracket_0.TabIndex = 59
		Me._lblBracket_0.Text = "ﾄｰﾁﾎﾞﾃﾞｨ把持位置"
		'
		'_lblBracket_1
		'
		Me._lblBracket_1.AutoSize = True
		Me._lblBracket_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblBracket_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblBracket_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBracket.SetIndex(Me._lblBracket_1, CType(1, Short))
		Me._lblBracket_1.Location = New System.Drawing.Point(8, 76)
		Me._lblBracket_1.Name = "_lblBracket_1"
		Me._lblBracket_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblBracket_1.Size = New System.Drawing.Size(74, 13)
		Me._lblBracket_1.TabIndex = 58
		Me._lblBracket_1.Text = "ﾄｰﾁとの間隔"
		'
		'_lblColor_3
		'
		Me._lblColor_3.AutoSize = True
		Me._lblColor_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblColor_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblColor_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblColor.SetIndex(Me._lblColor_3, CType(3, Short))
		Me._lblColor_3.Location = New System.Drawing.Point(8, 124)
		Me._lblColor_3.Name = "_lblColor_3"
		Me._lblColor_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblColor_3.Size = New System.Drawing.Size(20, 13)
		Me._lblColor_3.TabIndex = 57
		Me._lblColor_3.Text = "色"
		'
		'fraNozzle
		'
		Me.fraNozzle.BackColor = System.Drawing.SystemColors.Control
		Me.fraNozzle.Controls.Add(Me._txtNozzle_4)
		Me.fraNozzle.Controls.Add(Me._txtNozzle_0)
		Me.fraNozzle.Controls.Add(Me._optNozzle_0)
		Me.fraNozzle.Controls.Add(Me._optNozzle_1)
		Me.fraNozzle.Controls.Add(Me._txtNozzle_1)
		Me.fraNozzle.Controls.Add(Me._txtNozzle_2)
		Me.fraNozzle.Controls.Add(Me._txtNozzle_3)
		Me.fraNozzle.Controls.Add(Me._cmdColor_2)
		Me.fraNozzle.Controls.Add(Me._lblNozzle_4)
		Me.fraNozzle.Controls.Add(Me._lblNozzle_0)
		Me.fraNozzle.Controls.Add(Me._lblNozzle_1)
		Me.fraNozzle.Controls.Add(Me._lblNozzle_2)
		Me.fraNozzle.Controls.Add(Me._lblNozzle_3)
		Me.fraNozzle.Controls.Add(Me._lblColor_2)
		Me.fraNozzle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraNozzle.Location = New System.Drawing.Point(216, 72)
		Me.fraNozzle.Name = "fraNozzle"
		Me.fraNozzle.Padding = New System.Windows.Forms.Padding(0)
		Me.fraNozzle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraNozzle.Size = New System.Drawing.Size(209, 193)
		Me.fraNozzle.TabIndex = 50
		Me.fraNozzle.TabStop = False
		Me.fraNozzle.Text = "ﾉｽﾞﾙ"
		'
		'_txtNozzle_4
		'
		Me._txtNozzle_4.AcceptsReturn = True
		Me._txtNozzle_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtNozzle_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtNozzle_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNozzle.SetIndex(Me._txtNozzle_4, CType(4, Short))
		Me._txtNozzle_4.Location = New System.Drawing.Point(120, 144)
		Me._txtNozzle_4.MaxLength = 0
		Me._txtNozzle_4.Name = "_txtNozzle_4"
		Me._txtNozzle_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtNozzle_4.Size = New System.Drawing.Size(81, 20)
		Me._txtNozzle_4.TabIndex = 32
		Me._txtNozzle_4.Text = "txtNozzle"
		Me._txtNozzle_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtNozzle_0
		'
		Me._txtNozzle_0.AcceptsReturn = True
		Me._txtNozzle_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtNozzle_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtNozzle_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNozzle.SetIndex(Me._txtNozzle_0, CType(0, Short))
		Me._txtNozzle_0.Location = New System.Drawing.Point(120, 48)
		Me._txtNozzle_0.MaxLength = 0
		Me._txtNozzle_0.Name = "_txtNozzle_0"
		Me._txtNozzle_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtNozzle_0.Size = New System.Drawing.Size(81, 20)
		Me._txtNozzle_0.TabIndex = 28
		Me._txtNozzle_0.Text = "txtNozzle"
		Me._txtNozzle_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_optNozzle_0
		'
		Me._optNozzle_0.AutoSize = True
		Me._optNozzle_0.BackColor = System.Drawing.SystemColors.Control
		Me._optNozzle_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optNozzle_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optNozzle.SetIndex(Me._optNozzle_0, CType(0, Short))
		Me._optNozzle_0.Location = New System.Drawing.Point(8, 24)
		Me._optNozzle_0.Name = "_optNozzle_0"
		Me._optNozzle_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optNozzle_0.Size = New System.Drawing.Size(86, 17)
		Me._optNozzle_0.TabIndex = 26
		Me._optNozzle_0.TabStop = True
		Me._optNozzle_0.Text = "ﾃｰﾊﾟｰﾉｽﾞﾙ"
		Me._optNozzle_0.UseVisualStyleBackColor = False
		'
		'_optNozzle_1
		'
		Me._optNozzle_1.AutoSize = True
		Me._optNozzle_1.BackColor = System.Drawing.SystemColors.Control
		Me._optNozzle_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optNozzle_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optNozzle.SetIndex(Me._optNozzle_1, CType(1, Short))
		Me._optNozzle_1.Location = New System.Drawing.Point(104, 24)
		Me._optNozzle_1.Name = "_optNozzle_1"
		Me._optNozzle_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optNozzle_1.Size = New System.Drawing.Size(60, 17)
		Me._optNozzle_1.TabIndex = 27
		Me._optNozzle_1.TabStop = True
		Me._optNozzle_1.Text = "ｽﾄﾚｰﾄ"
		Me._optNozzle_1.UseVisualStyleBackColor = False
		'
		'_txtNozzle_1
		'
		Me._txtNozzle_1.AcceptsReturn = True
		Me._txtNozzle_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtNozzle_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtNozzle_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNozzle.SetIndex(Me._txtNozzle_1, CType(1, Short))
		Me._txtNozzle_1.Location = New System.Drawing.Point(120, 72)
		Me._txtNozzle_1.MaxLength = 0
		Me._txtNozzle_1.Name = "_txtNozzle_1"
		Me._txtNozzle_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtNozzle_1.Size = New System.Drawing.Size(81, 20)
		Me._txtNozzle_1.TabIndex = 29
		Me._txtNozzle_1.Text = "txtNozzle"
		Me._txtNozzle_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtNozzle_2
		'
		Me._txtNozzle_2.AcceptsReturn = True
		Me._txtNozzle_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtNozzle_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtNozzle_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNozzle.SetIndex(Me._txtNozzle_2, CType(2, Short))
		Me._txtNozzle_2.Location = New System.Drawing.Point(120, 96)
		Me._txtNozzle_2.MaxLength = 0
		Me._txtNozzle_2.Name = "_txtNozzle_2"
		Me._txtNozzle_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtNozzle_2.Size = New System.Drawing.Size(81, 20)
		Me._txtNozzle_2.TabIndex = 30
		Me._txtNozzle_2.Text = "txtNozzle"
		Me._txtNozzle_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtNozzle_3
		'
		Me._txtNozzle_3.AcceptsReturn = True
		Me._txtNozzle_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtNozzle_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtNozzle_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNozzle.SetIndex(Me._txtNozzle_3, CType(3, Short))
		Me._txtNozzle_3.Location = New System.Drawing.Point(120, 120)
		Me._txtNozzle_3.MaxLength = 0
		Me._txtNozzle_3.Name = "_txtNozzle_3"
		Me._txtNozzle_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtNozzle_3.Size = New System.Drawing.Size(81, 20)
		Me._txtNozzle_3.TabIndex = 31
		Me._txtNozzle_3.Text = "txtNozzle"
		Me._txtNozzle_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_cmdColor_2
		'
		Me._cmdColor_2.BackColor = System.Drawing.SystemColors.Control
		Me._cmdColor_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdColor_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdColor.SetIndex(Me._cmdColor_2, CType(2, Short))
		Me._cmdColor_2.Location = New System.Drawing.Point(120, 169)
		Me._cmdColor_2.Name = "_cmdColor_2"
		Me._cmdColor_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdColor_2.Size = New System.Drawing.Size(65, 17)
		Me._cmdColor_2.TabIndex = 33
		Me._cmdColor_2.UseVisualStyleBackColor = False
		'
		'_lblNozzle_4
		'
		Me._lblNozzle_4.AutoSize = True
		Me._lblNozzle_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblNozzle_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblNozzle_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNozzle.SetIndex(Me._lblNozzle_4, CType(4, Short))
		Me._lblNozzle_4.Location = New System.Drawing.Point(8, 148)
		Me._lblNozzle_4.Name = "_lblNozzle_4"
		Me._lblNozzle_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblNozzle_4.Size = New System.Drawing.Size(65, 13)
		Me._lblNozzle_4.TabIndex = 61
		Me._lblNozzle_4.Text = "ﾁｯｯﾌﾟ突出"
		'
		'_lblNozzle_0
		'
		Me._lblNozzle_0.AutoSize = True
		Me._lblNozzle_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblNozzle_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblNozzle_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNozzle.SetIndex(Me._lblNozzle_0, CType(0, Short))
		Me._lblNozzle_0.Location = New System.Drawing.Point(8, 52)
		Me._lblNozzle_0.Name = "_lblNozzle_0"
		Me._lblNozzle_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblNozzle_0.Size = New System.Drawing.Size(72, 13)
		Me._lblNozzle_0.TabIndex = 55
		Me._lblNozzle_0.Text = "先端部直径"
		'
		'_lblNozzle_1
		'
		Me._lblNozzle_1.AutoSize = True
		Me._lblNozzle_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblNozzle_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblNozzle_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNozzle.SetIndex(Me._lblNozzle_1, CType(1, Short))
		Me._lblNozzle_1.Location = New System.Drawing.Point(8, 76)
		Me._lblNozzle_1.Name = "_lblNozzle_1"
		Me._lblNozzle_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblNozzle_1.Size = New System.Drawing.Size(47, 13)
		Me._lblNozzle_1.TabIndex = 54
		Me._lblNozzle_1.Text = "ﾃｰﾊﾟ長"
		'
		'_lblNozzle_2
		'
		Me._lblNozzle_2.AutoSize = True
		Me._lblNozzle_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblNozzle_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblNozzle_2.Enabled = False
		Me._lblNozzle_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNozzle.SetIndex(Me._lblNozzle_2, CType(2, Short))
		Me._lblNozzle_2.Location = New System.Drawing.Point(8, 100)
		Me._lblNozzle_2.Name = "_lblNozzle_2"
		Me._lblNozzle_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblNozzle_2.Size = New System.Drawing.Size(81, 13)
		Me._lblNozzle_2.TabIndex = 53
		Me._lblNozzle_2.Text = "ｽﾄﾚｰﾄ部直径"
		'
		'_lblNozzle_3
		'
		Me._lblNozzle_3.AutoSize = True
		Me._lblNozzle_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblNozzle_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblNozzle_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNozzle.SetIndex(Me._lblNozzle_3, CType(3, Short))
		Me._lblNozzle_3.Location = New System.Drawing.Point(8, 124)
		Me._lblNozzle_3.Name = "_lblNozzle_3"
		Me._lblNozzle_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblNozzle_3.Size = New System.Drawing.Size(77, 13)
		Me._lblNozzle_3.TabIndex = 52
		Me._lblNozzle_3.Text = "ｽﾄﾚｰﾄ部長さ"
		'
		'_lblColor_2
		'
		Me._lblColor_2.AutoSize = True
		Me._lblColor_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblColor_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblColor_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblColor.SetIndex(Me._lblColor_2, CType(2, Short))
		Me._lblColor_2.Location = New System.Drawing.Point(8, 172)
		Me._lblColor_2.Name = "_lblColor_2"
		Me._lblColor_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblColor_2.Size = New System.Drawing.Size(20, 13)
		Me._lblColor_2.TabIndex = 51
		Me._lblColor_2.Text = "色"
		'
		'fraBody
		'
		Me.fraBody.BackColor = System.Drawing.SystemColors.Control
		Me.fraBody.Controls.Add(Me._txtBody_3)
		Me.fraBody.Controls.Add(Me._txtBody_2)
		Me.fraBody.Controls.Add(Me._optBody_0)
		Me.fraBody.Controls.Add(Me._optBody_1)
		Me.fraBody.Controls.Add(Me._txtBody_0)
		Me.fraBody.Controls.Add(Me._txtBody_1)
		Me.fraBody.Controls.Add(Me._cmdColor_1)
		Me.fraBody.Controls.Add(Me._lblBody_3)
		Me.fraBody.Controls.Add(Me._lblBody_1)
		Me.fraBody.Controls.Add(Me._lblBody_2)
		Me.fraBody.Controls.Add(Me._lblBody_0)
		Me.fraBody.Controls.Add(Me._lblColor_1)
		Me.fraBody.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraBody.Location = New System.Drawing.Point(8, 248)
		Me.fraBody.Name = "fraBody"
		Me.fraBody.Padding = New System.Windows.Forms.Padding(0)
		Me.fraBody.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraBody.Size = New System.Drawing.Size(201, 169)
		Me.fraBody.TabIndex = 47
		Me.fraBody.TabStop = False
		Me.fraBody.Text = "ﾄｰﾁﾎﾞﾃﾞｨ"
		'
		'_txtBody_3
		'
		Me._txtBody_3.AcceptsReturn = True
		Me._txtBody_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtBody_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtBody_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBody.SetIndex(Me._txtBody_3, CType(3, Short))
		Me._txtBody_3.Location = New System.Drawing.Point(112, 120)
		Me._txtBody_3.MaxLength = 0
		Me._txtBody_3.Name = "_txtBody_3"
		Me._txtBody_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtBody_3.Size = New System.Drawing.Size(81, 20)
		Me._txtBody_3.TabIndex = 24
		Me._txtBody_3.Text = "txtBody"
		Me._txtBody_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtBody_2
		'
		Me._txtBody_2.AcceptsReturn = True
		Me._txtBody_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtBody_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtBody_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBody.SetIndex(Me._txtBody_2, CType(2, Short))
		Me._txtBody_2.Location = New System.Drawing.Point(112, 96)
		Me._txtBody_2.MaxLength = 0
		Me._txtBody_2.Name = "_txtBody_2"
		Me._txtBody_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtBody_2.Size = New System.Drawing.Size(81, 20)
		Me._txtBody_2.TabIndex = 23
		Me._txtBody_2.Text = "txtBody"
		Me._txtBody_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_optBody_0
		'
		Me._optBody_0.AutoSize = True
		Me._optBody_0.BackColor = System.Drawing.SystemColors.Control
		Me._optBody_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optBody_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBody.SetIndex(Me._optBody_0, CType(0, Short))
		Me._optBody_0.Location = New System.Drawing.Point(104, 49)
		Me._optBody_0.Name = "_optBody_0"
		Me._optBody_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optBody_0.Size = New System.Drawing.Size(83, 17)
		Me._optBody_0.TabIndex = 21
		Me._optBody_0.TabStop = True
		Me._optBody_0.Text = "ｼﾘﾝﾀﾞ形状"
		Me._optBody_0.UseVisualStyleBackColor = False
		'
		'_optBody_1
		'
		Me._optBody_1.AutoSize = True
		Me._optBody_1.BackColor = System.Drawing.SystemColors.Control
		Me._optBody_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optBody_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBody.SetIndex(Me._optBody_1, CType(1, Short))
		Me._optBody_1.Location = New System.Drawing.Point(8, 49)
		Me._optBody_1.Name = "_optBody_1"
		Me._optBody_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optBody_1.Size = New System.Drawing.Size(58, 17)
		Me._optBody_1.TabIndex = 20
		Me._optBody_1.TabStop = True
		Me._optBody_1.Text = "ﾎﾞｯｸｽ"
		Me._optBody_1.UseVisualStyleBackColor = False
		'
		'_txtBody_0
		'
		Me._txtBody_0.AcceptsReturn = True
		Me._txtBody_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtBody_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtBody_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBody.SetIndex(Me._txtBody_0, CType(0, Short))
		Me._txtBody_0.Location = New System.Drawing.Point(112, 24)
		Me._txtBody_0.MaxLength = 0
		Me._txtBody_0.Name = "_txtBody_0"
		Me._txtBody_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtBody_0.Size = New System.Drawing.Size(81, 20)
		Me._txtBody_0.TabIndex = 19
		Me._txtBody_0.Text = "txtBody"
		Me._txtBody_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtBody_1
		'
		Me._txtBody_1.AcceptsReturn = True
		Me._txtBody_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtBody_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtBody_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBody.SetIndex(Me._txtBody_1, CType(1, Short))
		Me._txtBody_1.Location = New System.Drawing.Point(112, 72)
		Me._txtBody_1.MaxLength = 0
		Me._txtBody_1.Name = "_txtBody_1"
		Me._txtBody_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtBody_1.Size = New System.Drawing.Size(81, 20)
		Me._txtBody_1.TabIndex = 22
		Me._txtBody_1.Text = "txtBody"
		Me._txtBody_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_cmdColor_1
		'
		Me._cmdColor_1.BackColor = System.Drawing.SystemColors.Control
		Me._cmdColor_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdColor_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdColor.SetIndex(Me._cmdColor_1, CType(1, Short))
		Me._cmdColor_1.Location = New System.Drawing.Point(112, 145)
		Me._cmdColor_1.Name = "_cmdColor_1"
		Me._cmdColor_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdColor_1.Size = New System.Drawing.Size(65, 17)
		Me._cmdColor_1.TabIndex = 25
		Me._cmdColor_1.UseVisualStyleBackColor = False
		'
		'_lblBody_3
		'
		Me._lblBody_3.AutoSize = True
		Me._lblBody_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblBody_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblBody_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBody.SetIndex(Me._lblBody_3, CType(3, Short))
		Me._lblBody_3.Location = New System.Drawing.Point(8, 124)
		Me._lblBody_3.Name = "_lblBody_3"
		Me._lblBody_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblBody_3.Size = New System.Drawing.Size(29, 13)
		Me._lblBody_3.TabIndex = 72
		Me._lblBody_3.Text = "高さ"
		'
		'_lblBody_1
		'
		Me._lblBody_1.AutoSize = True
		Me._lblBody_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblBody_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblBody_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBody.SetIndex(Me._lblBody_1, CType(1, Short))
		Me._lblBody_1.Location = New System.Drawing.Point(8, 76)
		Me._lblBody_1.Name = "_lblBody_1"
		Me._lblBody_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblBody_1.Size = New System.Drawing.Size(20, 13)
		Me._lblBody_1.TabIndex = 63
		Me._lblBody_1.Text = "幅"
		'
		'_lblBody_2
		'
		Me._lblBody_2.AutoSize = True
		Me._lblBody_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblBody_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblBody_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBody.SetIndex(Me._lblBody_2, CType(2, Short))
		Me._lblBody_2.Location = New System.Drawing.Point(8, 100)
		Me._lblBody_2.Name = "_lblBody_2"
		Me._lblBody_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblBody_2.Size = New System.Drawing.Size(29, 13)
		Me._lblBody_2.TabIndex = 62
		Me._lblBody_2.Text = "高さ"
		'
		'_lblBody_0
		'
		Me._lblBody_0.AutoSize = True
		Me._lblBody_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblBody_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblBody_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBody.SetIndex(Me._lblBody_0, CType(0, Short))
		Me._lblBody_0.Location = New System.Drawing.Point(8, 28)
		Me._lblBody_0.Name = "_lblBody_0"
		Me._lblBody_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblBody_0.Size = New System.Drawing.Size(33, 13)
		Me._lblBody_0.TabIndex = 49
		Me._lblBody_0.Text = "全長"
		'
		'_lblColor_1
		'
		Me._lblColor_1.AutoSize = True
		Me._lblColor_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblColor_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblColor_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblColor.SetIndex(Me._lblColor_1, CType(1, Short))
		Me._lblColor_1.Location = New System.Drawing.Point(8, 148)
		Me._lblColor_1.Name = "_lblColor_1"
		Me._lblColor_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblColor_1.Size = New System.Drawing.Size(20, 13)
		Me._lblColor_1.TabIndex = 48
		Me._lblColor_1.Text = "色"
		'
		'fraMain
		'
		Me.fraMain.BackColor = System.Drawing.SystemColors.Control
		Me.fraMain.Controls.Add(Me._txtMain_1)
		Me.fraMain.Controls.Add(Me._txtMain_0)
		Me.fraMain.Controls.Add(Me._txtMain_2)
		Me.fraMain.Controls.Add(Me._txtMain_3)
		Me.fraMain.Controls.Add(Me._optMain_0)
		Me.fraMain.Controls.Add(Me._optMain_1)
		Me.fraMain.Controls.Add(Me._cmdColor_0)
		Me.fraMain.Controls.Add(Me._lblMain_1)
		Me.fraMain.Controls.Add(Me._lblMain_0)
		Me.fraMain.Controls.Add(Me._lblMain_2)
		Me.fraMain.Controls.Add(Me._lblMain_3)
		Me.fraMain.Controls.Add(Me._lblColor_0)
		Me.fraMain.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraMain.Location = New System.Drawing.Point(8, 72)
		Me.fraMain.Name = "fraMain"
		Me.fraMain.Padding = New System.Windows.Forms.Padding(0)
		Me.fraMain.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraMain.Size = New System.Drawing.Size(201, 169)
		Me.fraMain.TabIndex = 43
		Me.fraMain.TabStop = False
		Me.fraMain.Text = "ﾄｰﾁ部"
		'
		'_txtMain_1
		'
		Me._txtMain_1.AcceptsReturn = True
		Me._txtMain_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtMain_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtMain_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMain.SetIndex(Me._txtMain_1, CType(1, Short))
		Me._txtMain_1.Location = New System.Drawing.Point(112, 48)
		Me._txtMain_1.MaxLength = 0
		Me._txtMain_1.Name = "_txtMain_1"
		Me._txtMain_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtMain_1.Size = New System.Drawing.Size(81, 20)
		Me._txtMain_1.TabIndex = 13
		Me._txtMain_1.Text = "Text"
		Me._txtMain_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtMain_0
		'
		Me._txtMain_0.AcceptsReturn = True
		Me._txtMain_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtMain_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtMain_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMain.SetIndex(Me._txtMain_0, CType(0, Short))
		Me._txtMain_0.Location = New System.Drawing.Point(112, 24)
		Me._txtMain_0.MaxLength = 0
		Me._txtMain_0.Name = "_txtMain_0"
		Me._txtMain_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtMain_0.Size = New System.Drawing.Size(81, 20)
		Me._txtMain_0.TabIndex = 12
		Me._txtMain_0.Text = "Text"
		Me._txtMain_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtMain_2
		'
		Me._txtMain_2.AcceptsReturn = True
		Me._txtMain_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtMain_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtMain_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMain.SetIndex(Me._txtMain_2, CType(2, Short))
		Me._txtMain_2.Location = New System.Drawing.Point(112, 96)
		Me._txtMain_2.MaxLength = 0
		Me._txtMain_2.Name = "_txtMain_2"
		Me._txtMain_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtMain_2.Size = New System.Drawing.Size(81, 20)
		Me._txtMain_2.TabIndex = 16
		Me._txtMain_2.Text = "Text1"
		Me._txtMain_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtMain_3
		'
		Me._txtMain_3.AcceptsReturn = True
		Me._txtMain_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtMain_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtMain_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMain.SetIndex(Me._txtMain_3, CType(3, Short))
		Me._txtMain_3.Location = New System.Drawing.Point(112, 120)
		Me._txtMain_3.MaxLength = 0
		Me._txtMain_3.Name = "_txtMain_3"
		Me._txtMain_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtMain_3.Size = New System.Drawing.Size(81, 20)
		Me._txtMain_3.TabIndex = 17
		Me._txtMain_3.Text = "Text1"
		Me._txtMain_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_optMain_0
		'
		Me._optMain_0.AutoSize = True
		Me._optMain_0.BackColor = System.Drawing.SystemColors.Control
		Me._optMain_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optMain_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optMain.SetIndex(Me._optMain_0, CType(0, Short))
		Me._optMain_0.Location = New System.Drawing.Point(8, 72)
		Me._optMain_0.Name = "_optMain_0"
		Me._optMain_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optMain_0.Size = New System.Drawing.Size(50, 17)
		Me._optMain_0.TabIndex = 14
		Me._optMain_0.TabStop = True
		Me._optMain_0.Text = "ｶｰﾌﾞ"
		Me._optMain_0.UseVisualStyleBackColor = False
		'
		'_optMain_1
		'
		Me._optMain_1.AutoSize = True
		Me._optMain_1.BackColor = System.Drawing.SystemColors.Control
		Me._optMain_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optMain_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optMain.SetIndex(Me._optMain_1, CType(1, Short))
		Me._optMain_1.Location = New System.Drawing.Point(104, 72)
		Me._optMain_1.Name = "_optMain_1"
		Me._optMain_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optMain_1.Size = New System.Drawing.Size(60, 17)
		Me._optMain_1.TabIndex = 15
		Me._optMain_1.TabStop = True
		Me._optMain_1.Text = "ｽﾄﾚｰﾄ"
		Me._optMain_1.UseVisualStyleBackColor = False
		'
		'_cmdColor_0
		'
		Me._cmdColor_0.BackColor = System.Drawing.SystemColors.Control
		Me._cmdColor_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdColor_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdColor.SetIndex(Me._cmdColor_0, CType(0, Short))
		Me._cmdColor_0.Location = New System.Drawing.Point(112, 145)
		Me._cmdColor_0.Name = "_cmdColor_0"
		Me._cmdColor_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdColor_0.Size = New System.Drawing.Size(65, 17)
		Me._cmdColor_0.TabIndex = 18
		Me._cmdColor_0.UseVisualStyleBackColor = False
		'
		'_lblMain_1
		'
		Me._lblMain_1.AutoSize = True
		Me._lblMain_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblMain_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMain_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMain.SetIndex(Me._lblMain_1, CType(1, Short))
		Me._lblMain_1.Location = New System.Drawing.Point(8, 52)
		Me._lblMain_1.Name = "_lblMain_1"
		Me._lblMain_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMain_1.Size = New System.Drawing.Size(55, 13)
		Me._lblMain_1.TabIndex = 65
		Me._lblMain_1.Text = "ﾄｰﾁ全長"
		'
		'_lblMain_0
		'
		Me._lblMain_0.AutoSize = True
		Me._lblMain_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblMain_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMain_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMain.SetIndex(Me._lblMain_0, CType(0, Short))
		Me._lblMain_0.Location = New System.Drawing.Point(8, 28)
		Me._lblMain_0.Name = "_lblMain_0"
		Me._lblMain_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMain_0.Size = New System.Drawing.Size(55, 13)
		Me._lblMain_0.TabIndex = 64
		Me._lblMain_0.Text = "ﾄｰﾁ直径"
		'
		'_lblMain_2
		'
		Me._lblMain_2.AutoSize = True
		Me._lblMain_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblMain_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMain_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMain.SetIndex(Me._lblMain_2, CType(2, Short))
		Me._lblMain_2.Location = New System.Drawing.Point(8, 100)
		Me._lblMain_2.Name = "_lblMain_2"
		Me._lblMain_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMain_2.Size = New System.Drawing.Size(56, 13)
		Me._lblMain_2.TabIndex = 46
		Me._lblMain_2.Text = "ｵﾌｾｯﾄ長"
		'
		'_lblMain_3
		'
		Me._lblMain_3.AutoSize = True
		Me._lblMain_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblMain_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMain_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMain.SetIndex(Me._lblMain_3, CType(3, Short))
		Me._lblMain_3.Location = New System.Drawing.Point(8, 124)
		Me._lblMain_3.Name = "_lblMain_3"
		Me._lblMain_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMain_3.Size = New System.Drawing.Size(69, 13)
		Me._lblMain_3.TabIndex = 45
		Me._lblMain_3.Text = "ｵﾌｾｯﾄ角度"
		'
		'_lblColor_0
		'
		Me._lblColor_0.AutoSize = True
		Me._lblColor_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblColor_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblColor_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblColor.SetIndex(Me._lblColor_0, CType(0, Short))
		Me._lblColor_0.Location = New System.Drawing.Point(8, 147)
		Me._lblColor_0.Name = "_lblColor_0"
		Me._lblColor_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblColor_0.Size = New System.Drawing.Size(20, 13)
		Me._lblColor_0.TabIndex = 44
		Me._lblColor_0.Text = "色"
		'
		'cboTorch
		'
		Me.cboTorch.BackColor = System.Drawing.SystemColors.Window
		Me.cboTorch.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboTorch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboTorch.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboTorch.Location = New System.Drawing.Point(112, 24)
		Me.cboTorch.Name = "cboTorch"
		Me.cboTorch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboTorch.Size = New System.Drawing.Size(305, 21)
		Me.cboTorch.TabIndex = 9
		'
		'lblTorch
		'
		Me.lblTorch.AutoSize = True
		Me.lblTorch.BackColor = System.Drawing.SystemColors.Control
		Me.lblTorch.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTorch.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTorch.Location = New System.Drawing.Point(8, 29)
		Me.lblTorch.Name = "lblTorch"
		Me.lblTorch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTorch.Size = New System.Drawing.Size(55, 13)
		Me.lblTorch.TabIndex = 60
		Me.lblTorch.Text = "ﾄｰﾁ型式"
		'
		'frmTorch
		'
		Me.AcceptButton = Me.cmdOK
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(449, 673)
		Me.Controls.Add(Me.fraRobot)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.fraTorch)
		Me.Controls.Add(Me._MainMenu)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(10, 29)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmTorch"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Form1"
		Me._MainMenu.ResumeLayout(False)
		Me._MainMenu.PerformLayout()
		Me.fraRobot.ResumeLayout(False)
		Me.fraRobot.PerformLayout()
		Me.fraTorch.ResumeLayout(False)
		Me.fraTorch.PerformLayout()
		Me.fraBracket.ResumeLayout(False)
		Me.fraBracket.PerformLayout()
		Me.fraNozzle.ResumeLayout(False)
		Me.fraNozzle.PerformLayout()
		Me.fraBody.ResumeLayout(False)
		Me.fraBody.PerformLayout()
		Me.fraMain.ResumeLayout(False)
		Me.fraMain.PerformLayout()
		CType(Me.chkTorch, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdColor, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblBody, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblBracket, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblColor, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblMain, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblNozzle, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblRobot, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.mnSubFile, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.optBody, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.optBracket, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.optMain, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.optNozzle, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtBody, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtBracket, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtMain, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtNozzle, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtRobot, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
