<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLaser
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents _txtRobot_5 As System.Windows.Forms.TextBox
	Public WithEvents _txtRobot_1 As System.Windows.Forms.TextBox
	Public WithEvents chkRobot As System.Windows.Forms.CheckBox
	Public WithEvents cboRobot As System.Windows.Forms.ComboBox
	Public WithEvents _txtRobot_0 As System.Windows.Forms.TextBox
	Public WithEvents _txtRobot_2 As System.Windows.Forms.TextBox
	Public WithEvents _txtRobot_3 As System.Windows.Forms.TextBox
	Public WithEvents _txtRobot_4 As System.Windows.Forms.TextBox
	Public WithEvents _lblRobot_6 As System.Windows.Forms.Label
	Public WithEvents _lblRobot_2 As System.Windows.Forms.Label
	Public WithEvents _lblRobot_0 As System.Windows.Forms.Label
	Public WithEvents _lblRobot_1 As System.Windows.Forms.Label
	Public WithEvents _lblRobot_3 As System.Windows.Forms.Label
	Public WithEvents _lblRobot_4 As System.Windows.Forms.Label
	Public WithEvents _lblRobot_5 As System.Windows.Forms.Label
	Public WithEvents fraRobot As System.Windows.Forms.GroupBox
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents lblRobot As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents txtRobot As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLaser))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fraRobot = New System.Windows.Forms.GroupBox()
        Me._txtRobot_5 = New System.Windows.Forms.TextBox()
        Me._txtRobot_1 = New System.Windows.Forms.TextBox()
        Me.chkRobot = New System.Windows.Forms.CheckBox()
        Me.cboRobot = New System.Windows.Forms.ComboBox()
        Me._txtRobot_0 = New System.Windows.Forms.TextBox()
        Me._txtRobot_2 = New System.Windows.Forms.TextBox()
        Me._txtRobot_3 = New System.Windows.Forms.TextBox()
        Me._txtRobot_4 = New System.Windows.Forms.TextBox()
        Me._lblRobot_6 = New System.Windows.Forms.Label()
        Me._lblRobot_2 = New System.Windows.Forms.Label()
        Me._lblRobot_0 = New System.Windows.Forms.Label()
        Me._lblRobot_1 = New System.Windows.Forms.Label()
        Me._lblRobot_3 = New System.Windows.Forms.Label()
        Me._lblRobot_4 = New System.Windows.Forms.Label()
        Me._lblRobot_5 = New System.Windows.Forms.Label()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lblRobot = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.txtRobot = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.fraRobot.SuspendLayout()
        CType(Me.lblRobot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRobot, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fraRobot
        '
        Me.fraRobot.BackColor = System.Drawing.SystemColors.Control
        Me.fraRobot.Controls.Add(Me._txtRobot_5)
        Me.fraRobot.Controls.Add(Me._txtRobot_1)
        Me.fraRobot.Controls.Add(Me.chkRobot)
        Me.fraRobot.Controls.Add(Me.cboRobot)
        Me.fraRobot.Controls.Add(Me._txtRobot_0)
        Me.fraRobot.Controls.Add(Me._txtRobot_2)
        Me.fraRobot.Controls.Add(Me._txtRobot_3)
        Me.fraRobot.Controls.Add(Me._txtRobot_4)
        Me.fraRobot.Controls.Add(Me._lblRobot_6)
        Me.fraRobot.Controls.Add(Me._lblRobot_2)
        Me.fraRobot.Controls.Add(Me._lblRobot_0)
        Me.fraRobot.Controls.Add(Me._lblRobot_1)
        Me.fraRobot.Controls.Add(Me._lblRobot_3)
        Me.fraRobot.Controls.Add(Me._lblRobot_4)
        Me.fraRobot.Controls.Add(Me._lblRobot_5)
        Me.fraRobot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraRobot.Location = New System.Drawing.Point(8, 8)
        Me.fraRobot.Name = "fraRobot"
        Me.fraRobot.Padding = New System.Windows.Forms.Padding(0)
        Me.fraRobot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraRobot.Size = New System.Drawing.Size(425, 129)
        Me.fraRobot.TabIndex = 10
        Me.fraRobot.TabStop = False
        Me.fraRobot.Text = "ﾛﾎﾞｯﾄ情報"
        '
        '_txtRobot_5
        '
        Me._txtRobot_5.AcceptsReturn = True
        Me._txtRobot_5.BackColor = System.Drawing.SystemColors.Window
        Me._txtRobot_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtRobot_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRobot.SetIndex(Me._txtRobot_5, CType(5, Short))
        Me._txtRobot_5.Location = New System.Drawing.Point(328, 104)
        Me._txtRobot_5.MaxLength = 0
        Me._txtRobot_5.Name = "_txtRobot_5"
        Me._txtRobot_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtRobot_5.Size = New System.Drawing.Size(81, 20)
        Me._txtRobot_5.TabIndex = 7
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
        Me.chkRobot.Location = New System.Drawing.Point(304, 23)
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
        Me.cboRobot.Location = New System.Drawing.Point(112, 20)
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
        Me._txtRobot_3.Location = New System.Drawing.Point(328, 56)
        Me._txtRobot_3.MaxLength = 0
        Me._txtRobot_3.Name = "_txtRobot_3"
        Me._txtRobot_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtRobot_3.Size = New System.Drawing.Size(81, 20)
        Me._txtRobot_3.TabIndex = 5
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
        Me._txtRobot_4.Location = New System.Drawing.Point(328, 80)
        Me._txtRobot_4.MaxLength = 0
        Me._txtRobot_4.Name = "_txtRobot_4"
        Me._txtRobot_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtRobot_4.Size = New System.Drawing.Size(81, 20)
        Me._txtRobot_4.TabIndex = 6
        Me._txtRobot_4.Text = "Text1"
        Me._txtRobot_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblRobot_6
        '
        Me._lblRobot_6.AutoSize = True
        Me._lblRobot_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblRobot_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblRobot_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRobot.SetIndex(Me._lblRobot_6, CType(6, Short))
        Me._lblRobot_6.Location = New System.Drawing.Point(224, 106)
        Me._lblRobot_6.Name = "_lblRobot_6"
        Me._lblRobot_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblRobot_6.Size = New System.Drawing.Size(90, 13)
        Me._lblRobot_6.TabIndex = 17
        Me._lblRobot_6.Text = "ﾂｰﾙﾊﾟﾗﾒｰﾀ Ta"
        '
        '_lblRobot_2
        '
        Me._lblRobot_2.AutoSize = True
        Me._lblRobot_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblRobot_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblRobot_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRobot.SetIndex(Me._lblRobot_2, CType(2, Short))
        Me._lblRobot_2.Location = New System.Drawing.Point(8, 82)
        Me._lblRobot_2.Name = "_lblRobot_2"
        Me._lblRobot_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblRobot_2.Size = New System.Drawing.Size(90, 13)
        Me._lblRobot_2.TabIndex = 16
        Me._lblRobot_2.Text = "ﾂｰﾙﾊﾟﾗﾒｰﾀ Ty"
        '
        '_lblRobot_0
        '
        Me._lblRobot_0.AutoSize = True
        Me._lblRobot_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblRobot_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblRobot_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRobot.SetIndex(Me._lblRobot_0, CType(0, Short))
        Me._lblRobot_0.Location = New System.Drawing.Point(8, 24)
        Me._lblRobot_0.Name = "_lblRobot_0"
        Me._lblRobot_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblRobot_0.Size = New System.Drawing.Size(62, 13)
        Me._lblRobot_0.TabIndex = 15
        Me._lblRobot_0.Text = "ﾛﾎﾞｯﾄﾀｲﾌﾟ"
        '
        '_lblRobot_1
        '
        Me._lblRobot_1.AutoSize = True
        Me._lblRobot_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblRobot_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblRobot_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRobot.SetIndex(Me._lblRobot_1, CType(1, Short))
        Me._lblRobot_1.Location = New System.Drawing.Point(8, 58)
        Me._lblRobot_1.Name = "_lblRobot_1"
        Me._lblRobot_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblRobot_1.Size = New System.Drawing.Size(90, 13)
        Me._lblRobot_1.TabIndex = 14
        Me._lblRobot_1.Text = "ﾂｰﾙﾊﾟﾗﾒｰﾀ Tx"
        '
        '_lblRobot_3
        '
        Me._lblRobot_3.AutoSize = True
        Me._lblRobot_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblRobot_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblRobot_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRobot.SetIndex(Me._lblRobot_3, CType(3, Short))
        Me._lblRobot_3.Location = New System.Drawing.Point(8, 106)
        Me._lblRobot_3.Name = "_lblRobot_3"
        Me._lblRobot_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblRobot_3.Size = New System.Drawing.Size(90, 13)
        Me._lblRobot_3.TabIndex = 13
        Me._lblRobot_3.Text = "ﾂｰﾙﾊﾟﾗﾒｰﾀ Tz"
        '
        '_lblRobot_4
        '
        Me._lblRobot_4.AutoSize = True
        Me._lblRobot_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblRobot_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblRobot_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRobot.SetIndex(Me._lblRobot_4, CType(4, Short))
        Me._lblRobot_4.Location = New System.Drawing.Point(224, 58)
        Me._lblRobot_4.Name = "_lblRobot_4"
        Me._lblRobot_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblRobot_4.Size = New System.Drawing.Size(90, 13)
        Me._lblRobot_4.TabIndex = 12
        Me._lblRobot_4.Text = "ﾂｰﾙﾊﾟﾗﾒｰﾀ Ta"
        '
        '_lblRobot_5
        '
        Me._lblRobot_5.AutoSize = True
        Me._lblRobot_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblRobot_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblRobot_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRobot.SetIndex(Me._lblRobot_5, CType(5, Short))
        Me._lblRobot_5.Location = New System.Drawing.Point(224, 82)
        Me._lblRobot_5.Name = "_lblRobot_5"
        Me._lblRobot_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblRobot_5.Size = New System.Drawing.Size(90, 13)
        Me._lblRobot_5.TabIndex = 11
        Me._lblRobot_5.Text = "ﾂｰﾙﾊﾟﾗﾒｰﾀ Ta"
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(248, 145)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(89, 25)
        Me.cmdOK.TabIndex = 8
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(344, 145)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(89, 25)
        Me.cmdCancel.TabIndex = 9
        Me.cmdCancel.Text = "閉じる"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'frmLaser
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(440, 177)
        Me.Controls.Add(Me.fraRobot)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(10, 9)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLaser"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Form1"
        Me.fraRobot.ResumeLayout(False)
        Me.fraRobot.PerformLayout()
        CType(Me.lblRobot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRobot, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
