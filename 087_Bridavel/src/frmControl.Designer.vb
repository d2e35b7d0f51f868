<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmControl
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
	Public WithEvents _mnSubFile_0 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubFile_1 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubFile_2 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents _mnSubFile_3 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubFile_4 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnFile As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubHelp_0 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubHelp_1 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents _mnSubHelp_2 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnHelp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _MainMenu As System.Windows.Forms.MenuStrip
	Public WithEvents cmdDisplay As System.Windows.Forms.Button
	Public cdgDisplay As System.Windows.Forms.OpenFileDialog
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents _cmdData_1 As System.Windows.Forms.Button
	Public WithEvents _chkData_1 As System.Windows.Forms.CheckBox
	Public WithEvents _txtData_1 As System.Windows.Forms.TextBox
	Public WithEvents _txtData_0 As System.Windows.Forms.TextBox
	Public WithEvents _chkData_0 As System.Windows.Forms.CheckBox
	Public WithEvents _cmdData_0 As System.Windows.Forms.Button
	Public WithEvents fraDisplay As System.Windows.Forms.GroupBox
	'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
	'Windows フォーム デザイナーを使用して変更できます。  
	'コード エディターを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmControl))
        Me._MainMenu = New System.Windows.Forms.MenuStrip()
        Me.mnFile = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubFile_0 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubFile_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubFile_2 = New System.Windows.Forms.ToolStripSeparator()
        Me._mnSubFile_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubFile_4 = New System.Windows.Forms.ToolStripSeparator()
        Me._mnSubFile_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubHelp_0 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubHelp_1 = New System.Windows.Forms.ToolStripSeparator()
        Me._mnSubHelp_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnDisp = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubDisp_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdDisplay = New System.Windows.Forms.Button()
        Me.cdgDisplay = New System.Windows.Forms.OpenFileDialog()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.fraDisplay = New System.Windows.Forms.GroupBox()
        Me._cmdData_1 = New System.Windows.Forms.Button()
        Me._chkData_1 = New System.Windows.Forms.CheckBox()
        Me._txtData_1 = New System.Windows.Forms.TextBox()
        Me._txtData_0 = New System.Windows.Forms.TextBox()
        Me._chkData_0 = New System.Windows.Forms.CheckBox()
        Me._cmdData_0 = New System.Windows.Forms.Button()
        Me._HelpProvider = New System.Windows.Forms.HelpProvider()
        Me._MainMenu.SuspendLayout()
        Me.fraDisplay.SuspendLayout()
        Me.SuspendLayout()
        '
        '_MainMenu
        '
        Me._MainMenu.BackColor = System.Drawing.SystemColors.ControlLight
        Me._HelpProvider.SetHelpString(Me._MainMenu, My.Resources.str8300)
        Me._MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnFile, Me.mnHelp, Me.mnDisp})
        Me._MainMenu.Location = New System.Drawing.Point(0, 0)
        Me._MainMenu.Name = "_MainMenu"
        Me._HelpProvider.SetShowHelp(Me._MainMenu, False)
        Me._MainMenu.Size = New System.Drawing.Size(772, 24)
        Me._MainMenu.TabIndex = 9
        '
        'mnFile
        '
        Me.mnFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSubFile_0, Me._mnSubFile_1, Me._mnSubFile_2, Me._mnSubFile_3, Me._mnSubFile_4, Me._mnSubFile_5})
        Me.mnFile.Name = "mnFile"
        Me.mnFile.Size = New System.Drawing.Size(43, 20)
        Me.mnFile.Tag = My.Resources.str8300
        Me.mnFile.Text = "ﾌｧｲﾙ"
        '
        '_mnSubFile_0
        '
        Me._mnSubFile_0.Name = "_mnSubFile_0"
        Me._mnSubFile_0.Size = New System.Drawing.Size(150, 22)
        Me._mnSubFile_0.Tag = My.Resources.str8300
        Me._mnSubFile_0.Text = "ﾛﾎﾞｯﾄ"
        '
        '_mnSubFile_1
        '
        Me._mnSubFile_1.Name = "_mnSubFile_1"
        Me._mnSubFile_1.Size = New System.Drawing.Size(150, 22)
        Me._mnSubFile_1.Tag = My.Resources.str8300
        Me._mnSubFile_1.Text = "ﾜｰｸ"
        '
        '_mnSubFile_2
        '
        Me._mnSubFile_2.Name = "_mnSubFile_2"
        Me._mnSubFile_2.Size = New System.Drawing.Size(147, 6)
        Me._mnSubFile_2.Tag = My.Resources.str8300
        '
        '_mnSubFile_3
        '
        Me._mnSubFile_3.Name = "_mnSubFile_3"
        Me._mnSubFile_3.Size = New System.Drawing.Size(150, 22)
        Me._mnSubFile_3.Tag = My.Resources.str8300
        Me._mnSubFile_3.Text = "ｼｮｰﾄｶｯﾄの作成"
        '
        '_mnSubFile_4
        '
        Me._mnSubFile_4.Name = "_mnSubFile_4"
        Me._mnSubFile_4.Size = New System.Drawing.Size(147, 6)
        Me._mnSubFile_4.Tag = My.Resources.str8300
        '
        '_mnSubFile_5
        '
        Me._mnSubFile_5.Name = "_mnSubFile_5"
        Me._mnSubFile_5.Size = New System.Drawing.Size(150, 22)
        Me._mnSubFile_5.Tag = My.Resources.str8300
        Me._mnSubFile_5.Text = "終了"
        '
        'mnHelp
        '
        Me.mnHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSubHelp_0, Me._mnSubHelp_1, Me._mnSubHelp_2})
        Me.mnHelp.Name = "mnHelp"
        Me.mnHelp.Size = New System.Drawing.Size(43, 20)
        Me.mnHelp.Tag = My.Resources.str8300
        Me.mnHelp.Text = "ﾍﾙﾌﾟ"
        '
        '_mnSubHelp_0
        '
        Me._mnSubHelp_0.Name = "_mnSubHelp_0"
        Me._mnSubHelp_0.Size = New System.Drawing.Size(140, 22)
        Me._mnSubHelp_0.Tag = My.Resources.str8300
        Me._mnSubHelp_0.Text = "ﾍﾙﾌﾟ"
        '
        '_mnSubHelp_1
        '
        Me._mnSubHelp_1.Name = "_mnSubHelp_1"
        Me._mnSubHelp_1.Size = New System.Drawing.Size(137, 6)
        Me._mnSubHelp_1.Tag = My.Resources.str8300
        '
        '_mnSubHelp_2
        '
        Me._mnSubHelp_2.Name = "_mnSubHelp_2"
        Me._mnSubHelp_2.Size = New System.Drawing.Size(140, 22)
        Me._mnSubHelp_2.Tag = My.Resources.str8300
        Me._mnSubHelp_2.Text = "ﾊﾞｰｼﾞｮﾝ情報"
        '
        'mnDisp
        '
        Me.mnDisp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSubDisp_1})
        Me.mnDisp.Name = "mnDisp"
        Me.mnDisp.Size = New System.Drawing.Size(79, 20)
        Me.mnDisp.Text = "表示_str410"
        '
        '_mnSubDisp_1
        '
        Me._mnSubDisp_1.Name = "_mnSubDisp_1"
        Me._mnSubDisp_1.Size = New System.Drawing.Size(158, 22)
        Me._mnSubDisp_1.Text = "詳細設定_str412"
        '
        'cmdDisplay
        '
        Me.cmdDisplay.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdDisplay.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDisplay.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDisplay.Location = New System.Drawing.Point(344, 152)
        Me.cmdDisplay.Name = "cmdDisplay"
        Me.cmdDisplay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDisplay.Size = New System.Drawing.Size(81, 73)
        Me.cmdDisplay.TabIndex = 8
        Me.cmdDisplay.Text = "表示"
        Me.cmdDisplay.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(664, 240)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(89, 25)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.Text = "閉じる"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'fraDisplay
        '
        Me.fraDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.fraDisplay.Controls.Add(Me._cmdData_1)
        Me.fraDisplay.Controls.Add(Me._chkData_1)
        Me.fraDisplay.Controls.Add(Me._txtData_1)
        Me.fraDisplay.Controls.Add(Me._txtData_0)
        Me.fraDisplay.Controls.Add(Me._chkData_0)
        Me.fraDisplay.Controls.Add(Me._cmdData_0)
        Me.fraDisplay.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.fraDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraDisplay.Location = New System.Drawing.Point(16, 32)
        Me.fraDisplay.Name = "fraDisplay"
        Me.fraDisplay.Padding = New System.Windows.Forms.Padding(0)
        Me.fraDisplay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraDisplay.Size = New System.Drawing.Size(737, 105)
        Me.fraDisplay.TabIndex = 0
        Me.fraDisplay.TabStop = False
        '
        '_cmdData_1
        '
        Me._cmdData_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._cmdData_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdData_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._cmdData_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmdData_1.Location = New System.Drawing.Point(688, 59)
        Me._cmdData_1.Name = "_cmdData_1"
        Me._cmdData_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdData_1.Size = New System.Drawing.Size(33, 25)
        Me._cmdData_1.TabIndex = 7
        Me._cmdData_1.Text = "..."
        Me._cmdData_1.UseVisualStyleBackColor = False
        '
        '_chkData_1
        '
        Me._chkData_1.AutoSize = True
        Me._chkData_1.BackColor = System.Drawing.SystemColors.Control
        Me._chkData_1.Checked = True
        Me._chkData_1.CheckState = System.Windows.Forms.CheckState.Checked
        Me._chkData_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkData_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._chkData_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkData_1.Location = New System.Drawing.Point(24, 64)
        Me._chkData_1.Name = "_chkData_1"
        Me._chkData_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkData_1.Size = New System.Drawing.Size(49, 17)
        Me._chkData_1.TabIndex = 6
        Me._chkData_1.Text = "ﾜｰｸ"
        Me._chkData_1.UseVisualStyleBackColor = False
        '
        '_txtData_1
        '
        Me._txtData_1.AcceptsReturn = True
        Me._txtData_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtData_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtData_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._txtData_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtData_1.Location = New System.Drawing.Point(81, 62)
        Me._txtData_1.MaxLength = 0
        Me._txtData_1.Name = "_txtData_1"
        Me._txtData_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtData_1.Size = New System.Drawing.Size(601, 20)
        Me._txtData_1.TabIndex = 5
        Me._txtData_1.Text = "Text1"
        '
        '_txtData_0
        '
        Me._txtData_0.AcceptsReturn = True
        Me._txtData_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtData_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtData_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._txtData_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtData_0.Location = New System.Drawing.Point(81, 24)
        Me._txtData_0.MaxLength = 0
        Me._txtData_0.Name = "_txtData_0"
        Me._txtData_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtData_0.Size = New System.Drawing.Size(601, 20)
        Me._txtData_0.TabIndex = 4
        Me._txtData_0.Text = "Text1"
        '
        '_chkData_0
        '
        Me._chkData_0.AutoSize = True
        Me._chkData_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkData_0.Checked = True
        Me._chkData_0.CheckState = System.Windows.Forms.CheckState.Checked
        Me._chkData_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkData_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._chkData_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkData_0.Location = New System.Drawing.Point(24, 26)
        Me._chkData_0.Name = "_chkData_0"
        Me._chkData_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkData_0.Size = New System.Drawing.Size(57, 17)
        Me._chkData_0.TabIndex = 3
        Me._chkData_0.Text = "ﾛﾎﾞｯﾄ"
        Me._chkData_0.UseVisualStyleBackColor = False
        '
        '_cmdData_0
        '
        Me._cmdData_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._cmdData_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdData_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._cmdData_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmdData_0.Location = New System.Drawing.Point(688, 22)
        Me._cmdData_0.Name = "_cmdData_0"
        Me._cmdData_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdData_0.Size = New System.Drawing.Size(33, 25)
        Me._cmdData_0.TabIndex = 1
        Me._cmdData_0.Text = "..."
        Me._cmdData_0.UseVisualStyleBackColor = False
        '
        '_HelpProvider
        '
        Me._HelpProvider.HelpNamespace = My.Resources.str8300
        '
        'frmControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(772, 274)
        Me.Controls.Add(Me.cmdDisplay)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.fraDisplay)
        Me.Controls.Add(Me._MainMenu)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(185, 270)
        Me.MaximizeBox = False
        Me.Name = "frmControl"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ｺﾝﾄﾛｰﾙﾊﾟﾈﾙ"
        Me._MainMenu.ResumeLayout(False)
        Me._MainMenu.PerformLayout()
        Me.fraDisplay.ResumeLayout(False)
        Me.fraDisplay.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents _HelpProvider As System.Windows.Forms.HelpProvider
    Public WithEvents _mnSubFile_5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnDisp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _mnSubDisp_1 As System.Windows.Forms.ToolStripMenuItem
#End Region
End Class
