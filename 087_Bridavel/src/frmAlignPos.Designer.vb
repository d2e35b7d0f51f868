<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAlignPos
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナによって生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()
		AddHandler Me.Load, AddressOf frmAlignPos_Load
	End Sub
	'Form は、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
	Public WithEvents _mnSubFile_0 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubFile_1 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubFile_2 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents _mnSubFile_3 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnFile As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _MainMenu As System.Windows.Forms.MenuStrip
	Public cdgAlignPosOpen As System.Windows.Forms.OpenFileDialog
	Public cdgAlignPosSave As System.Windows.Forms.SaveFileDialog
	Public WithEvents _cmdMrk_5 As System.Windows.Forms.Button
	Public WithEvents _cmdMrk_4 As System.Windows.Forms.Button
	Public WithEvents _cmdMrk_3 As System.Windows.Forms.Button
	Public WithEvents _txtAlign_23 As System.Windows.Forms.TextBox
	Public WithEvents _txtAlign_22 As System.Windows.Forms.TextBox
	Public WithEvents _txtAlign_21 As System.Windows.Forms.TextBox
	Public WithEvents _txtAlign_20 As System.Windows.Forms.TextBox
	Public WithEvents _txtAlign_19 As System.Windows.Forms.TextBox
	Public WithEvents _txtAlign_18 As System.Windows.Forms.TextBox
	Public WithEvents _txtAlign_17 As System.Windows.Forms.TextBox
	Public WithEvents _txtAlign_16 As System.Windows.Forms.TextBox
	Public WithEvents _txtAlign_15 As System.Windows.Forms.TextBox
	Public WithEvents _txtAlign_14 As System.Windows.Forms.TextBox
	Public WithEvents _txtAlign_13 As System.Windows.Forms.TextBox
	Public WithEvents _txtAlign_12 As System.Windows.Forms.TextBox
	Public WithEvents _lblAlign_29 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_15 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_16 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_17 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_18 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_21 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_20 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_22 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_23 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_24 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_26 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_25 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_27 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_28 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_19 As System.Windows.Forms.Label
	Public WithEvents _fraAlign_1 As System.Windows.Forms.GroupBox
	Public WithEvents _cmdMrk_2 As System.Windows.Forms.Button
	Public WithEvents _cmdMrk_1 As System.Windows.Forms.Button
	Public WithEvents _cmdMrk_0 As System.Windows.Forms.Button
	Public WithEvents _txtAlign_11 As System.Windows.Forms.TextBox
	Public WithEvents _txtAlign_10 As System.Windows.Forms.TextBox
	Public WithEvents _txtAlign_9 As System.Windows.Forms.TextBox
	Public WithEvents _txtAlign_8 As System.Windows.Forms.TextBox
	Public WithEvents _txtAlign_7 As System.Windows.Forms.TextBox
	Public WithEvents _txtAlign_6 As System.Windows.Forms.TextBox
	Public WithEvents _txtAlign_5 As System.Windows.Forms.TextBox
	Public WithEvents _txtAlign_4 As System.Windows.Forms.TextBox
	Public WithEvents _txtAlign_2 As System.Windows.Forms.TextBox
	Public WithEvents _txtAlign_1 As System.Windows.Forms.TextBox
	Public WithEvents _txtAlign_0 As System.Windows.Forms.TextBox
	Public WithEvents _txtAlign_3 As System.Windows.Forms.TextBox
	Public WithEvents _lblAlign_14 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_13 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_12 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_10 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_11 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_9 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_8 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_7 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_5 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_6 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_3 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_2 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_1 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_0 As System.Windows.Forms.Label
	Public WithEvents _lblAlign_4 As System.Windows.Forms.Label
	Public WithEvents _fraAlign_0 As System.Windows.Forms.GroupBox
	Public WithEvents _cmdAlign_2 As System.Windows.Forms.Button
	Public WithEvents chkAlign As System.Windows.Forms.CheckBox
	Public WithEvents _cmdAlign_1 As System.Windows.Forms.Button
	Public WithEvents _cmdAlign_0 As System.Windows.Forms.Button
	Public WithEvents cmdAlign As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	Public WithEvents cmdMrk As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	Public WithEvents fraAlign As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents lblAlign As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents mnSubFile As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents txtAlign As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAlignPos))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._MainMenu = New System.Windows.Forms.MenuStrip()
        Me.mnFile = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubFile_0 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubFile_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubFile_2 = New System.Windows.Forms.ToolStripSeparator()
        Me._mnSubFile_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cdgAlignPosOpen = New System.Windows.Forms.OpenFileDialog()
        Me.cdgAlignPosSave = New System.Windows.Forms.SaveFileDialog()
        Me._fraAlign_1 = New System.Windows.Forms.GroupBox()
        Me._cmdMrk_5 = New System.Windows.Forms.Button()
        Me._cmdMrk_4 = New System.Windows.Forms.Button()
        Me._cmdMrk_3 = New System.Windows.Forms.Button()
        Me._txtAlign_23 = New System.Windows.Forms.TextBox()
        Me._txtAlign_22 = New System.Windows.Forms.TextBox()
        Me._txtAlign_21 = New System.Windows.Forms.TextBox()
        Me._txtAlign_20 = New System.Windows.Forms.TextBox()
        Me._txtAlign_19 = New System.Windows.Forms.TextBox()
        Me._txtAlign_18 = New System.Windows.Forms.TextBox()
        Me._txtAlign_17 = New System.Windows.Forms.TextBox()
        Me._txtAlign_16 = New System.Windows.Forms.TextBox()
        Me._txtAlign_15 = New System.Windows.Forms.TextBox()
        Me._txtAlign_14 = New System.Windows.Forms.TextBox()
        Me._txtAlign_13 = New System.Windows.Forms.TextBox()
        Me._txtAlign_12 = New System.Windows.Forms.TextBox()
        Me._lblAlign_29 = New System.Windows.Forms.Label()
        Me._lblAlign_15 = New System.Windows.Forms.Label()
        Me._lblAlign_16 = New System.Windows.Forms.Label()
        Me._lblAlign_17 = New System.Windows.Forms.Label()
        Me._lblAlign_18 = New System.Windows.Forms.Label()
        Me._lblAlign_21 = New System.Windows.Forms.Label()
        Me._lblAlign_20 = New System.Windows.Forms.Label()
        Me._lblAlign_22 = New System.Windows.Forms.Label()
        Me._lblAlign_23 = New System.Windows.Forms.Label()
        Me._lblAlign_24 = New System.Windows.Forms.Label()
        Me._lblAlign_26 = New System.Windows.Forms.Label()
        Me._lblAlign_25 = New System.Windows.Forms.Label()
        Me._lblAlign_27 = New System.Windows.Forms.Label()
        Me._lblAlign_28 = New System.Windows.Forms.Label()
        Me._lblAlign_19 = New System.Windows.Forms.Label()
        Me._fraAlign_0 = New System.Windows.Forms.GroupBox()
        Me._cmdMrk_2 = New System.Windows.Forms.Button()
        Me._cmdMrk_1 = New System.Windows.Forms.Button()
        Me._cmdMrk_0 = New System.Windows.Forms.Button()
        Me._txtAlign_11 = New System.Windows.Forms.TextBox()
        Me._txtAlign_10 = New System.Windows.Forms.TextBox()
        Me._txtAlign_9 = New System.Windows.Forms.TextBox()
        Me._txtAlign_8 = New System.Windows.Forms.TextBox()
        Me._txtAlign_7 = New System.Windows.Forms.TextBox()
        Me._txtAlign_6 = New System.Windows.Forms.TextBox()
        Me._txtAlign_5 = New System.Windows.Forms.TextBox()
        Me._txtAlign_4 = New System.Windows.Forms.TextBox()
        Me._txtAlign_2 = New System.Windows.Forms.TextBox()
        Me._txtAlign_1 = New System.Windows.Forms.TextBox()
        Me._txtAlign_0 = New System.Windows.Forms.TextBox()
        Me._txtAlign_3 = New System.Windows.Forms.TextBox()
        Me._lblAlign_14 = New System.Windows.Forms.Label()
        Me._lblAlign_13 = New System.Windows.Forms.Label()
        Me._lblAlign_12 = New System.Windows.Forms.Label()
        Me._lblAlign_10 = New System.Windows.Forms.Label()
        Me._lblAlign_11 = New System.Windows.Forms.Label()
        Me._lblAlign_9 = New System.Windows.Forms.Label()
        Me._lblAlign_8 = New System.Windows.Forms.Label()
        Me._lblAlign_7 = New System.Windows.Forms.Label()
        Me._lblAlign_5 = New System.Windows.Forms.Label()
        Me._lblAlign_6 = New System.Windows.Forms.Label()
        Me._lblAlign_3 = New System.Windows.Forms.Label()
        Me._lblAlign_2 = New System.Windows.Forms.Label()
        Me._lblAlign_1 = New System.Windows.Forms.Label()
        Me._lblAlign_0 = New System.Windows.Forms.Label()
        Me._lblAlign_4 = New System.Windows.Forms.Label()
        Me._cmdAlign_2 = New System.Windows.Forms.Button()
        Me.chkAlign = New System.Windows.Forms.CheckBox()
        Me._cmdAlign_1 = New System.Windows.Forms.Button()
        Me._cmdAlign_0 = New System.Windows.Forms.Button()
        Me.cmdAlign = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.cmdMrk = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.fraAlign = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAlign = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.mnSubFile = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me.txtAlign = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me._MainMenu.SuspendLayout()
        Me._fraAlign_1.SuspendLayout()
        Me._fraAlign_0.SuspendLayout()
        CType(Me.cmdAlign, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdMrk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fraAlign, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAlign, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mnSubFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAlign, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_MainMenu
        '
        Me._MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnFile})
        Me._MainMenu.Location = New System.Drawing.Point(0, 0)
        Me._MainMenu.Name = "_MainMenu"
        Me._MainMenu.Size = New System.Drawing.Size(571, 24)
        Me._MainMenu.TabIndex = 33
        '
        'mnFile
        '
        Me.mnFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSubFile_0, Me._mnSubFile_1, Me._mnSubFile_2, Me._mnSubFile_3})
        Me.mnFile.Name = "mnFile"
        Me.mnFile.Size = New System.Drawing.Size(45, 20)
        Me.mnFile.Text = "ﾌｧｲﾙ"
        '
        '_mnSubFile_0
        '
        Me.mnSubFile.SetIndex(Me._mnSubFile_0, CType(0, Short))
        Me._mnSubFile_0.Name = "_mnSubFile_0"
        Me._mnSubFile_0.Size = New System.Drawing.Size(148, 22)
        Me._mnSubFile_0.Text = "設定を保存する"
        '
        '_mnSubFile_1
        '
        Me.mnSubFile.SetIndex(Me._mnSubFile_1, CType(1, Short))
        Me._mnSubFile_1.Name = "_mnSubFile_1"
        Me._mnSubFile_1.Size = New System.Drawing.Size(148, 22)
        Me._mnSubFile_1.Text = "設定を読み出す"
        '
        '_mnSubFile_2
        '
        Me._mnSubFile_2.Name = "_mnSubFile_2"
        Me._mnSubFile_2.Size = New System.Drawing.Size(145, 6)
        '
        '_mnSubFile_3
        '
        Me.mnSubFile.SetIndex(Me._mnSubFile_3, CType(3, Short))
        Me._mnSubFile_3.Name = "_mnSubFile_3"
        Me._mnSubFile_3.Size = New System.Drawing.Size(148, 22)
        Me._mnSubFile_3.Text = "閉じる"
        '
        '_fraAlign_1
        '
        Me._fraAlign_1.BackColor = System.Drawing.SystemColors.Control
        Me._fraAlign_1.Controls.Add(Me._cmdMrk_5)
        Me._fraAlign_1.Controls.Add(Me._cmdMrk_4)
        Me._fraAlign_1.Controls.Add(Me._cmdMrk_3)
        Me._fraAlign_1.Controls.Add(Me._txtAlign_23)
        Me._fraAlign_1.Controls.Add(Me._txtAlign_22)
        Me._fraAlign_1.Controls.Add(Me._txtAlign_21)
        Me._fraAlign_1.Controls.Add(Me._txtAlign_20)
        Me._fraAlign_1.Controls.Add(Me._txtAlign_19)
        Me._fraAlign_1.Controls.Add(Me._txtAlign_18)
        Me._fraAlign_1.Controls.Add(Me._txtAlign_17)
        Me._fraAlign_1.Controls.Add(Me._txtAlign_16)
        Me._fraAlign_1.Controls.Add(Me._txtAlign_15)
        Me._fraAlign_1.Controls.Add(Me._txtAlign_14)
        Me._fraAlign_1.Controls.Add(Me._txtAlign_13)
        Me._fraAlign_1.Controls.Add(Me._txtAlign_12)
        Me._fraAlign_1.Controls.Add(Me._lblAlign_29)
        Me._fraAlign_1.Controls.Add(Me._lblAlign_15)
        Me._fraAlign_1.Controls.Add(Me._lblAlign_16)
        Me._fraAlign_1.Controls.Add(Me._lblAlign_17)
        Me._fraAlign_1.Controls.Add(Me._lblAlign_18)
        Me._fraAlign_1.Controls.Add(Me._lblAlign_21)
        Me._fraAlign_1.Controls.Add(Me._lblAlign_20)
        Me._fraAlign_1.Controls.Add(Me._lblAlign_22)
        Me._fraAlign_1.Controls.Add(Me._lblAlign_23)
        Me._fraAlign_1.Controls.Add(Me._lblAlign_24)
        Me._fraAlign_1.Controls.Add(Me._lblAlign_26)
        Me._fraAlign_1.Controls.Add(Me._lblAlign_25)
        Me._fraAlign_1.Controls.Add(Me._lblAlign_27)
        Me._fraAlign_1.Controls.Add(Me._lblAlign_28)
        Me._fraAlign_1.Controls.Add(Me._lblAlign_19)
        Me._fraAlign_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraAlign.SetIndex(Me._fraAlign_1, CType(1, Short))
        Me._fraAlign_1.Location = New System.Drawing.Point(16, 184)
        Me._fraAlign_1.Name = "_fraAlign_1"
        Me._fraAlign_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fraAlign_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraAlign_1.Size = New System.Drawing.Size(537, 105)
        Me._fraAlign_1.TabIndex = 32
        Me._fraAlign_1.TabStop = False
        Me._fraAlign_1.Text = "測定位置1"
        '
        '_cmdMrk_5
        '
        Me._cmdMrk_5.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me._cmdMrk_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdMrk_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMrk.SetIndex(Me._cmdMrk_5, CType(5, Short))
        Me._cmdMrk_5.Location = New System.Drawing.Point(472, 72)
        Me._cmdMrk_5.Name = "_cmdMrk_5"
        Me._cmdMrk_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdMrk_5.Size = New System.Drawing.Size(49, 20)
        Me._cmdMrk_5.TabIndex = 65
        Me._cmdMrk_5.Text = "*"
        Me._cmdMrk_5.UseVisualStyleBackColor = False
        '
        '_cmdMrk_4
        '
        Me._cmdMrk_4.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me._cmdMrk_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdMrk_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMrk.SetIndex(Me._cmdMrk_4, CType(4, Short))
        Me._cmdMrk_4.Location = New System.Drawing.Point(472, 47)
        Me._cmdMrk_4.Name = "_cmdMrk_4"
        Me._cmdMrk_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdMrk_4.Size = New System.Drawing.Size(49, 20)
        Me._cmdMrk_4.TabIndex = 64
        Me._cmdMrk_4.Text = "*"
        Me._cmdMrk_4.UseVisualStyleBackColor = False
        '
        '_cmdMrk_3
        '
        Me._cmdMrk_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me._cmdMrk_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdMrk_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMrk.SetIndex(Me._cmdMrk_3, CType(3, Short))
        Me._cmdMrk_3.Location = New System.Drawing.Point(472, 23)
        Me._cmdMrk_3.Name = "_cmdMrk_3"
        Me._cmdMrk_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdMrk_3.Size = New System.Drawing.Size(49, 20)
        Me._cmdMrk_3.TabIndex = 63
        Me._cmdMrk_3.Text = "*"
        Me._cmdMrk_3.UseVisualStyleBackColor = False
        '
        '_txtAlign_23
        '
        Me._txtAlign_23.AcceptsReturn = True
        Me._txtAlign_23.BackColor = System.Drawing.SystemColors.Window
        Me._txtAlign_23.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAlign_23.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAlign.SetIndex(Me._txtAlign_23, CType(23, Short))
        Me._txtAlign_23.Location = New System.Drawing.Point(384, 72)
        Me._txtAlign_23.MaxLength = 0
        Me._txtAlign_23.Name = "_txtAlign_23"
        Me._txtAlign_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAlign_23.Size = New System.Drawing.Size(81, 20)
        Me._txtAlign_23.TabIndex = 44
        Me._txtAlign_23.Text = "Text1"
        Me._txtAlign_23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtAlign_22
        '
        Me._txtAlign_22.AcceptsReturn = True
        Me._txtAlign_22.BackColor = System.Drawing.SystemColors.Window
        Me._txtAlign_22.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAlign_22.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAlign.SetIndex(Me._txtAlign_22, CType(22, Short))
        Me._txtAlign_22.Location = New System.Drawing.Point(280, 72)
        Me._txtAlign_22.MaxLength = 0
        Me._txtAlign_22.Name = "_txtAlign_22"
        Me._txtAlign_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAlign_22.Size = New System.Drawing.Size(81, 20)
        Me._txtAlign_22.TabIndex = 43
        Me._txtAlign_22.Text = "Text1"
        Me._txtAlign_22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtAlign_21
        '
        Me._txtAlign_21.AcceptsReturn = True
        Me._txtAlign_21.BackColor = System.Drawing.SystemColors.Window
        Me._txtAlign_21.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAlign_21.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAlign.SetIndex(Me._txtAlign_21, CType(21, Short))
        Me._txtAlign_21.Location = New System.Drawing.Point(176, 72)
        Me._txtAlign_21.MaxLength = 0
        Me._txtAlign_21.Name = "_txtAlign_21"
        Me._txtAlign_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAlign_21.Size = New System.Drawing.Size(81, 20)
        Me._txtAlign_21.TabIndex = 42
        Me._txtAlign_21.Text = "Text1"
        Me._txtAlign_21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtAlign_20
        '
        Me._txtAlign_20.AcceptsReturn = True
        Me._txtAlign_20.BackColor = System.Drawing.SystemColors.Window
        Me._txtAlign_20.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAlign_20.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAlign.SetIndex(Me._txtAlign_20, CType(20, Short))
        Me._txtAlign_20.Location = New System.Drawing.Point(72, 72)
        Me._txtAlign_20.MaxLength = 0
        Me._txtAlign_20.Name = "_txtAlign_20"
        Me._txtAlign_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAlign_20.Size = New System.Drawing.Size(81, 20)
        Me._txtAlign_20.TabIndex = 41
        Me._txtAlign_20.Text = "Text1"
        Me._txtAlign_20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtAlign_19
        '
        Me._txtAlign_19.AcceptsReturn = True
        Me._txtAlign_19.BackColor = System.Drawing.SystemColors.Window
        Me._txtAlign_19.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAlign_19.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAlign.SetIndex(Me._txtAlign_19, CType(19, Short))
        Me._txtAlign_19.Location = New System.Drawing.Point(384, 48)
        Me._txtAlign_19.MaxLength = 0
        Me._txtAlign_19.Name = "_txtAlign_19"
        Me._txtAlign_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAlign_19.Size = New System.Drawing.Size(81, 20)
        Me._txtAlign_19.TabIndex = 40
        Me._txtAlign_19.Text = "Text1"
        Me._txtAlign_19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtAlign_18
        '
        Me._txtAlign_18.AcceptsReturn = True
        Me._txtAlign_18.BackColor = System.Drawing.SystemColors.Window
        Me._txtAlign_18.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAlign_18.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAlign.SetIndex(Me._txtAlign_18, CType(18, Short))
        Me._txtAlign_18.Location = New System.Drawing.Point(280, 48)
        Me._txtAlign_18.MaxLength = 0
        Me._txtAlign_18.Name = "_txtAlign_18"
        Me._txtAlign_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAlign_18.Size = New System.Drawing.Size(81, 20)
        Me._txtAlign_18.TabIndex = 39
        Me._txtAlign_18.Text = "Text1"
        Me._txtAlign_18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtAlign_17
        '
        Me._txtAlign_17.AcceptsReturn = True
        Me._txtAlign_17.BackColor = System.Drawing.SystemColors.Window
        Me._txtAlign_17.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAlign_17.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAlign.SetIndex(Me._txtAlign_17, CType(17, Short))
        Me._txtAlign_17.Location = New System.Drawing.Point(176, 48)
        Me._txtAlign_17.MaxLength = 0
        Me._txtAlign_17.Name = "_txtAlign_17"
        Me._txtAlign_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAlign_17.Size = New System.Drawing.Size(81, 20)
        Me._txtAlign_17.TabIndex = 38
        Me._txtAlign_17.Text = "Text1"
        Me._txtAlign_17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtAlign_16
        '
        Me._txtAlign_16.AcceptsReturn = True
        Me._txtAlign_16.BackColor = System.Drawing.SystemColors.Window
        Me._txtAlign_16.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAlign_16.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAlign.SetIndex(Me._txtAlign_16, CType(16, Short))
        Me._txtAlign_16.Location = New System.Drawing.Point(72, 48)
        Me._txtAlign_16.MaxLength = 0
        Me._txtAlign_16.Name = "_txtAlign_16"
        Me._txtAlign_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAlign_16.Size = New System.Drawing.Size(81, 20)
        Me._txtAlign_16.TabIndex = 37
        Me._txtAlign_16.Text = "Text1"
        Me._txtAlign_16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtAlign_15
        '
        Me._txtAlign_15.AcceptsReturn = True
        Me._txtAlign_15.BackColor = System.Drawing.SystemColors.Window
        Me._txtAlign_15.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAlign_15.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAlign.SetIndex(Me._txtAlign_15, CType(15, Short))
        Me._txtAlign_15.Location = New System.Drawing.Point(384, 24)
        Me._txtAlign_15.MaxLength = 0
        Me._txtAlign_15.Name = "_txtAlign_15"
        Me._txtAlign_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAlign_15.Size = New System.Drawing.Size(81, 20)
        Me._txtAlign_15.TabIndex = 36
        Me._txtAlign_15.Text = "Text1"
        Me._txtAlign_15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtAlign_14
        '
        Me._txtAlign_14.AcceptsReturn = True
        Me._txtAlign_14.BackColor = System.Drawing.SystemColors.Window
        Me._txtAlign_14.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAlign_14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAlign.SetIndex(Me._txtAlign_14, CType(14, Short))
        Me._txtAlign_14.Location = New System.Drawing.Point(280, 24)
        Me._txtAlign_14.MaxLength = 0
        Me._txtAlign_14.Name = "_txtAlign_14"
        Me._txtAlign_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAlign_14.Size = New System.Drawing.Size(81, 20)
        Me._txtAlign_14.TabIndex = 35
        Me._txtAlign_14.Text = "Text1"
        Me._txtAlign_14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtAlign_13
        '
        Me._txtAlign_13.AcceptsReturn = True
        Me._txtAlign_13.BackColor = System.Drawing.SystemColors.Window
        Me._txtAlign_13.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAlign_13.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAlign.SetIndex(Me._txtAlign_13, CType(13, Short))
        Me._txtAlign_13.Location = New System.Drawing.Point(176, 24)
        Me._txtAlign_13.MaxLength = 0
        Me._txtAlign_13.Name = "_txtAlign_13"
        Me._txtAlign_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAlign_13.Size = New System.Drawing.Size(81, 20)
        Me._txtAlign_13.TabIndex = 34
        Me._txtAlign_13.Text = "Text1"
        Me._txtAlign_13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtAlign_12
        '
        Me._txtAlign_12.AcceptsReturn = True
        Me._txtAlign_12.BackColor = System.Drawing.SystemColors.Window
        Me._txtAlign_12.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAlign_12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAlign.SetIndex(Me._txtAlign_12, CType(12, Short))
        Me._txtAlign_12.Location = New System.Drawing.Point(72, 24)
        Me._txtAlign_12.MaxLength = 0
        Me._txtAlign_12.Name = "_txtAlign_12"
        Me._txtAlign_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAlign_12.Size = New System.Drawing.Size(81, 20)
        Me._txtAlign_12.TabIndex = 33
        Me._txtAlign_12.Text = "Text1"
        Me._txtAlign_12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblAlign_29
        '
        Me._lblAlign_29.AutoSize = True
        Me._lblAlign_29.BackColor = System.Drawing.SystemColors.Control
        Me._lblAlign_29.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAlign_29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlign.SetIndex(Me._lblAlign_29, CType(29, Short))
        Me._lblAlign_29.Location = New System.Drawing.Point(368, 74)
        Me._lblAlign_29.Name = "_lblAlign_29"
        Me._lblAlign_29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAlign_29.Size = New System.Drawing.Size(13, 13)
        Me._lblAlign_29.TabIndex = 59
        Me._lblAlign_29.Text = "a"
        '
        '_lblAlign_15
        '
        Me._lblAlign_15.BackColor = System.Drawing.SystemColors.Control
        Me._lblAlign_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAlign_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlign.SetIndex(Me._lblAlign_15, CType(15, Short))
        Me._lblAlign_15.Location = New System.Drawing.Point(8, 27)
        Me._lblAlign_15.Name = "_lblAlign_15"
        Me._lblAlign_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAlign_15.Size = New System.Drawing.Size(33, 17)
        Me._lblAlign_15.TabIndex = 58
        Me._lblAlign_15.Text = "#1"
        Me._lblAlign_15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblAlign_16
        '
        Me._lblAlign_16.AutoSize = True
        Me._lblAlign_16.BackColor = System.Drawing.SystemColors.Control
        Me._lblAlign_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAlign_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlign.SetIndex(Me._lblAlign_16, CType(16, Short))
        Me._lblAlign_16.Location = New System.Drawing.Point(56, 27)
        Me._lblAlign_16.Name = "_lblAlign_16"
        Me._lblAlign_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAlign_16.Size = New System.Drawing.Size(15, 13)
        Me._lblAlign_16.TabIndex = 57
        Me._lblAlign_16.Text = "X"
        '
        '_lblAlign_17
        '
        Me._lblAlign_17.AutoSize = True
        Me._lblAlign_17.BackColor = System.Drawing.SystemColors.Control
        Me._lblAlign_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAlign_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlign.SetIndex(Me._lblAlign_17, CType(17, Short))
        Me._lblAlign_17.Location = New System.Drawing.Point(160, 27)
        Me._lblAlign_17.Name = "_lblAlign_17"
        Me._lblAlign_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAlign_17.Size = New System.Drawing.Size(15, 13)
        Me._lblAlign_17.TabIndex = 56
        Me._lblAlign_17.Text = "Y"
        '
        '_lblAlign_18
        '
        Me._lblAlign_18.AutoSize = True
        Me._lblAlign_18.BackColor = System.Drawing.SystemColors.Control
        Me._lblAlign_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAlign_18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlign.SetIndex(Me._lblAlign_18, CType(18, Short))
        Me._lblAlign_18.Location = New System.Drawing.Point(264, 27)
        Me._lblAlign_18.Name = "_lblAlign_18"
        Me._lblAlign_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAlign_18.Size = New System.Drawing.Size(14, 13)
        Me._lblAlign_18.TabIndex = 55
        Me._lblAlign_18.Text = "Z"
        '
        '_lblAlign_21
        '
        Me._lblAlign_21.AutoSize = True
        Me._lblAlign_21.BackColor = System.Drawing.SystemColors.Control
        Me._lblAlign_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAlign_21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlign.SetIndex(Me._lblAlign_21, CType(21, Short))
        Me._lblAlign_21.Location = New System.Drawing.Point(56, 51)
        Me._lblAlign_21.Name = "_lblAlign_21"
        Me._lblAlign_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAlign_21.Size = New System.Drawing.Size(15, 13)
        Me._lblAlign_21.TabIndex = 54
        Me._lblAlign_21.Text = "X"
        '
        '_lblAlign_20
        '
        Me._lblAlign_20.BackColor = System.Drawing.SystemColors.Control
        Me._lblAlign_20.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAlign_20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlign.SetIndex(Me._lblAlign_20, CType(20, Short))
        Me._lblAlign_20.Location = New System.Drawing.Point(8, 51)
        Me._lblAlign_20.Name = "_lblAlign_20"
        Me._lblAlign_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAlign_20.Size = New System.Drawing.Size(33, 17)
        Me._lblAlign_20.TabIndex = 53
        Me._lblAlign_20.Text = "#1"
        Me._lblAlign_20.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblAlign_22
        '
        Me._lblAlign_22.AutoSize = True
        Me._lblAlign_22.BackColor = System.Drawing.SystemColors.Control
        Me._lblAlign_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAlign_22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlign.SetIndex(Me._lblAlign_22, CType(22, Short))
        Me._lblAlign_22.Location = New System.Drawing.Point(160, 51)
        Me._lblAlign_22.Name = "_lblAlign_22"
        Me._lblAlign_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAlign_22.Size = New System.Drawing.Size(15, 13)
        Me._lblAlign_22.TabIndex = 52
        Me._lblAlign_22.Text = "Y"
        '
        '_lblAlign_23
        '
        Me._lblAlign_23.AutoSize = True
        Me._lblAlign_23.BackColor = System.Drawing.SystemColors.Control
        Me._lblAlign_23.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAlign_23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlign.SetIndex(Me._lblAlign_23, CType(23, Short))
        Me._lblAlign_23.Location = New System.Drawing.Point(264, 51)
        Me._lblAlign_23.Name = "_lblAlign_23"
        Me._lblAlign_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAlign_23.Size = New System.Drawing.Size(14, 13)
        Me._lblAlign_23.TabIndex = 51
        Me._lblAlign_23.Text = "Z"
        '
        '_lblAlign_24
        '
        Me._lblAlign_24.AutoSize = True
        Me._lblAlign_24.BackColor = System.Drawing.SystemColors.Control
        Me._lblAlign_24.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAlign_24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlign.SetIndex(Me._lblAlign_24, CType(24, Short))
        Me._lblAlign_24.Location = New System.Drawing.Point(368, 51)
        Me._lblAlign_24.Name = "_lblAlign_24"
        Me._lblAlign_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAlign_24.Size = New System.Drawing.Size(13, 13)
        Me._lblAlign_24.TabIndex = 50
        Me._lblAlign_24.Text = "a"
        '
        '_lblAlign_26
        '
        Me._lblAlign_26.AutoSize = True
        Me._lblAlign_26.BackColor = System.Drawing.SystemColors.Control
        Me._lblAlign_26.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAlign_26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlign.SetIndex(Me._lblAlign_26, CType(26, Short))
        Me._lblAlign_26.Location = New System.Drawing.Point(56, 75)
        Me._lblAlign_26.Name = "_lblAlign_26"
        Me._lblAlign_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAlign_26.Size = New System.Drawing.Size(15, 13)
        Me._lblAlign_26.TabIndex = 49
        Me._lblAlign_26.Text = "X"
        '
        '_lblAlign_25
        '
        Me._lblAlign_25.BackColor = System.Drawing.SystemColors.Control
        Me._lblAlign_25.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAlign_25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlign.SetIndex(Me._lblAlign_25, CType(25, Short))
        Me._lblAlign_25.Location = New System.Drawing.Point(8, 75)
        Me._lblAlign_25.Name = "_lblAlign_25"
        Me._lblAlign_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAlign_25.Size = New System.Drawing.Size(33, 17)
        Me._lblAlign_25.TabIndex = 48
        Me._lblAlign_25.Text = "#1"
        Me._lblAlign_25.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblAlign_27
        '
        Me._lblAlign_27.AutoSize = True
        Me._lblAlign_27.BackColor = System.Drawing.SystemColors.Control
        Me._lblAlign_27.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAlign_27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlign.SetIndex(Me._lblAlign_27, CType(27, Short))
        Me._lblAlign_27.Location = New System.Drawing.Point(160, 75)
        Me._lblAlign_27.Name = "_lblAlign_27"
        Me._lblAlign_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAlign_27.Size = New System.Drawing.Size(15, 13)
        Me._lblAlign_27.TabIndex = 47
        Me._lblAlign_27.Text = "Y"
        '
        '_lblAlign_28
        '
        Me._lblAlign_28.AutoSize = True
        Me._lblAlign_28.BackColor = System.Drawing.SystemColors.Control
        Me._lblAlign_28.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAlign_28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlign.SetIndex(Me._lblAlign_28, CType(28, Short))
        Me._lblAlign_28.Location = New System.Drawing.Point(264, 75)
        Me._lblAlign_28.Name = "_lblAlign_28"
        Me._lblAlign_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAlign_28.Size = New System.Drawing.Size(14, 13)
        Me._lblAlign_28.TabIndex = 46
        Me._lblAlign_28.Text = "Z"
        '
        '_lblAlign_19
        '
        Me._lblAlign_19.AutoSize = True
        Me._lblAlign_19.BackColor = System.Drawing.SystemColors.Control
        Me._lblAlign_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAlign_19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlign.SetIndex(Me._lblAlign_19, CType(19, Short))
        Me._lblAlign_19.Location = New System.Drawing.Point(368, 27)
        Me._lblAlign_19.Name = "_lblAlign_19"
        Me._lblAlign_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAlign_19.Size = New System.Drawing.Size(13, 13)
        Me._lblAlign_19.TabIndex = 45
        Me._lblAlign_19.Text = "a"
        '
        '_fraAlign_0
        '
        Me._fraAlign_0.BackColor = System.Drawing.SystemColors.Control
        Me._fraAlign_0.Controls.Add(Me._cmdMrk_2)
        Me._fraAlign_0.Controls.Add(Me._cmdMrk_1)
        Me._fraAlign_0.Controls.Add(Me._cmdMrk_0)
        Me._fraAlign_0.Controls.Add(Me._txtAlign_11)
        Me._fraAlign_0.Controls.Add(Me._txtAlign_10)
        Me._fraAlign_0.Controls.Add(Me._txtAlign_9)
        Me._fraAlign_0.Controls.Add(Me._txtAlign_8)
        Me._fraAlign_0.Controls.Add(Me._txtAlign_7)
        Me._fraAlign_0.Controls.Add(Me._txtAlign_6)
        Me._fraAlign_0.Controls.Add(Me._txtAlign_5)
        Me._fraAlign_0.Controls.Add(Me._txtAlign_4)
        Me._fraAlign_0.Controls.Add(Me._txtAlign_2)
        Me._fraAlign_0.Controls.Add(Me._txtAlign_1)
        Me._fraAlign_0.Controls.Add(Me._txtAlign_0)
        Me._fraAlign_0.Controls.Add(Me._txtAlign_3)
        Me._fraAlign_0.Controls.Add(Me._lblAlign_14)
        Me._fraAlign_0.Controls.Add(Me._lblAlign_13)
        Me._fraAlign_0.Controls.Add(Me._lblAlign_12)
        Me._fraAlign_0.Controls.Add(Me._lblAlign_10)
        Me._fraAlign_0.Controls.Add(Me._lblAlign_11)
        Me._fraAlign_0.Controls.Add(Me._lblAlign_9)
        Me._fraAlign_0.Controls.Add(Me._lblAlign_8)
        Me._fraAlign_0.Controls.Add(Me._lblAlign_7)
        Me._fraAlign_0.Controls.Add(Me._lblAlign_5)
        Me._fraAlign_0.Controls.Add(Me._lblAlign_6)
        Me._fraAlign_0.Controls.Add(Me._lblAlign_3)
        Me._fraAlign_0.Controls.Add(Me._lblAlign_2)
        Me._fraAlign_0.Controls.Add(Me._lblAlign_1)
        Me._fraAlign_0.Controls.Add(Me._lblAlign_0)
        Me._fraAlign_0.Controls.Add(Me._lblAlign_4)
        Me._fraAlign_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraAlign.SetIndex(Me._fraAlign_0, CType(0, Short))
        Me._fraAlign_0.Location = New System.Drawing.Point(16, 40)
        Me._fraAlign_0.Name = "_fraAlign_0"
        Me._fraAlign_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fraAlign_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraAlign_0.Size = New System.Drawing.Size(537, 105)
        Me._fraAlign_0.TabIndex = 16
        Me._fraAlign_0.TabStop = False
        Me._fraAlign_0.Text = "測定位置1"
        '
        '_cmdMrk_2
        '
        Me._cmdMrk_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me._cmdMrk_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdMrk_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMrk.SetIndex(Me._cmdMrk_2, CType(2, Short))
        Me._cmdMrk_2.Location = New System.Drawing.Point(472, 72)
        Me._cmdMrk_2.Name = "_cmdMrk_2"
        Me._cmdMrk_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdMrk_2.Size = New System.Drawing.Size(49, 20)
        Me._cmdMrk_2.TabIndex = 62
        Me._cmdMrk_2.Text = "*"
        Me._cmdMrk_2.UseVisualStyleBackColor = False
        '
        '_cmdMrk_1
        '
        Me._cmdMrk_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me._cmdMrk_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdMrk_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMrk.SetIndex(Me._cmdMrk_1, CType(1, Short))
        Me._cmdMrk_1.Location = New System.Drawing.Point(472, 47)
        Me._cmdMrk_1.Name = "_cmdMrk_1"
        Me._cmdMrk_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdMrk_1.Size = New System.Drawing.Size(49, 20)
        Me._cmdMrk_1.TabIndex = 61
        Me._cmdMrk_1.Text = "*"
        Me._cmdMrk_1.UseVisualStyleBackColor = False
        '
        '_cmdMrk_0
        '
        Me._cmdMrk_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me._cmdMrk_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdMrk_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMrk.SetIndex(Me._cmdMrk_0, CType(0, Short))
        Me._cmdMrk_0.Location = New System.Drawing.Point(472, 23)
        Me._cmdMrk_0.Name = "_cmdMrk_0"
        Me._cmdMrk_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdMrk_0.Size = New System.Drawing.Size(49, 20)
        Me._cmdMrk_0.TabIndex = 60
        Me._cmdMrk_0.Text = "*"
        Me._cmdMrk_0.UseVisualStyleBackColor = False
        '
        '_txtAlign_11
        '
        Me._txtAlign_11.AcceptsReturn = True
        Me._txtAlign_11.BackColor = System.Drawing.SystemColors.Window
        Me._txtAlign_11.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAlign_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAlign.SetIndex(Me._txtAlign_11, CType(11, Short))
        Me._txtAlign_11.Location = New System.Drawing.Point(384, 72)
        Me._txtAlign_11.MaxLength = 0
        Me._txtAlign_11.Name = "_txtAlign_11"
        Me._txtAlign_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAlign_11.Size = New System.Drawing.Size(81, 20)
        Me._txtAlign_11.TabIndex = 11
        Me._txtAlign_11.Text = "Text1"
        Me._txtAlign_11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtAlign_10
        '
        Me._txtAlign_10.AcceptsReturn = True
        Me._txtAlign_10.BackColor = System.Drawing.SystemColors.Window
        Me._txtAlign_10.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAlign_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAlign.SetIndex(Me._txtAlign_10, CType(10, Short))
        Me._txtAlign_10.Location = New System.Drawing.Point(280, 72)
        Me._txtAlign_10.MaxLength = 0
        Me._txtAlign_10.Name = "_txtAlign_10"
        Me._txtAlign_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAlign_10.Size = New System.Drawing.Size(81, 20)
        Me._txtAlign_10.TabIndex = 10
        Me._txtAlign_10.Text = "Text1"
        Me._txtAlign_10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtAlign_9
        '
        Me._txtAlign_9.AcceptsReturn = True
        Me._txtAlign_9.BackColor = System.Drawing.SystemColors.Window
        Me._txtAlign_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAlign_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAlign.SetIndex(Me._txtAlign_9, CType(9, Short))
        Me._txtAlign_9.Location = New System.Drawing.Point(176, 72)
        Me._txtAlign_9.MaxLength = 0
        Me._txtAlign_9.Name = "_txtAlign_9"
        Me._txtAlign_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAlign_9.Size = New System.Drawing.Size(81, 20)
        Me._txtAlign_9.TabIndex = 9
        Me._txtAlign_9.Text = "Text1"
        Me._txtAlign_9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtAlign_8
        '
        Me._txtAlign_8.AcceptsReturn = True
        Me._txtAlign_8.BackColor = System.Drawing.SystemColors.Window
        Me._txtAlign_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAlign_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAlign.SetIndex(Me._txtAlign_8, CType(8, Short))
        Me._txtAlign_8.Location = New System.Drawing.Point(72, 72)
        Me._txtAlign_8.MaxLength = 0
        Me._txtAlign_8.Name = "_txtAlign_8"
        Me._txtAlign_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAlign_8.Size = New System.Drawing.Size(81, 20)
        Me._txtAlign_8.TabIndex = 8
        Me._txtAlign_8.Text = "Text1"
        Me._txtAlign_8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtAlign_7
        '
        Me._txtAlign_7.AcceptsReturn = True
        Me._txtAlign_7.BackColor = System.Drawing.SystemColors.Window
        Me._txtAlign_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAlign_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAlign.SetIndex(Me._txtAlign_7, CType(7, Short))
        Me._txtAlign_7.Location = New System.Drawing.Point(384, 48)
        Me._txtAlign_7.MaxLength = 0
        Me._txtAlign_7.Name = "_txtAlign_7"
        Me._txtAlign_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAlign_7.Size = New System.Drawing.Size(81, 20)
        Me._txtAlign_7.TabIndex = 7
        Me._txtAlign_7.Text = "Text1"
        Me._txtAlign_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtAlign_6
        '
        Me._txtAlign_6.AcceptsReturn = True
        Me._txtAlign_6.BackColor = System.Drawing.SystemColors.Window
        Me._txtAlign_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAlign_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAlign.SetIndex(Me._txtAlign_6, CType(6, Short))
        Me._txtAlign_6.Location = New System.Drawing.Point(280, 48)
        Me._txtAlign_6.MaxLength = 0
        Me._txtAlign_6.Name = "_txtAlign_6"
        Me._txtAlign_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAlign_6.Size = New System.Drawing.Size(81, 20)
        Me._txtAlign_6.TabIndex = 6
        Me._txtAlign_6.Text = "Text1"
        Me._txtAlign_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtAlign_5
        '
        Me._txtAlign_5.AcceptsReturn = True
        Me._txtAlign_5.BackColor = System.Drawing.SystemColors.Window
        Me._txtAlign_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAlign_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAlign.SetIndex(Me._txtAlign_5, CType(5, Short))
        Me._txtAlign_5.Location = New System.Drawing.Point(176, 48)
        Me._txtAlign_5.MaxLength = 0
        Me._txtAlign_5.Name = "_txtAlign_5"
        Me._txtAlign_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAlign_5.Size = New System.Drawing.Size(81, 20)
        Me._txtAlign_5.TabIndex = 5
        Me._txtAlign_5.Text = "Text1"
        Me._txtAlign_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtAlign_4
        '
        Me._txtAlign_4.AcceptsReturn = True
        Me._txtAlign_4.BackColor = System.Drawing.SystemColors.Window
        Me._txtAlign_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAlign_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAlign.SetIndex(Me._txtAlign_4, CType(4, Short))
        Me._txtAlign_4.Location = New System.Drawing.Point(72, 48)
        Me._txtAlign_4.MaxLength = 0
        Me._txtAlign_4.Name = "_txtAlign_4"
        Me._txtAlign_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAlign_4.Size = New System.Drawing.Size(81, 20)
        Me._txtAlign_4.TabIndex = 4
        Me._txtAlign_4.Text = "Text1"
        Me._txtAlign_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtAlign_2
        '
        Me._txtAlign_2.AcceptsReturn = True
        Me._txtAlign_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtAlign_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAlign_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAlign.SetIndex(Me._txtAlign_2, CType(2, Short))
        Me._txtAlign_2.Location = New System.Drawing.Point(280, 24)
        Me._txtAlign_2.MaxLength = 0
        Me._txtAlign_2.Name = "_txtAlign_2"
        Me._txtAlign_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAlign_2.Size = New System.Drawing.Size(81, 20)
        Me._txtAlign_2.TabIndex = 2
        Me._txtAlign_2.Text = "Text1"
        Me._txtAlign_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtAlign_1
        '
        Me._txtAlign_1.AcceptsReturn = True
        Me._txtAlign_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtAlign_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAlign_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAlign.SetIndex(Me._txtAlign_1, CType(1, Short))
        Me._txtAlign_1.Location = New System.Drawing.Point(176, 24)
        Me._txtAlign_1.MaxLength = 0
        Me._txtAlign_1.Name = "_txtAlign_1"
        Me._txtAlign_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAlign_1.Size = New System.Drawing.Size(81, 20)
        Me._txtAlign_1.TabIndex = 1
        Me._txtAlign_1.Text = "Text1"
        Me._txtAlign_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtAlign_0
        '
        Me._txtAlign_0.AcceptsReturn = True
        Me._txtAlign_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtAlign_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAlign_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAlign.SetIndex(Me._txtAlign_0, CType(0, Short))
        Me._txtAlign_0.Location = New System.Drawing.Point(72, 24)
        Me._txtAlign_0.MaxLength = 0
        Me._txtAlign_0.Name = "_txtAlign_0"
        Me._txtAlign_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAlign_0.Size = New System.Drawing.Size(81, 20)
        Me._txtAlign_0.TabIndex = 0
        Me._txtAlign_0.Text = "Text1"
        Me._txtAlign_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtAlign_3
        '
        Me._txtAlign_3.AcceptsReturn = True
        Me._txtAlign_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtAlign_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAlign_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAlign.SetIndex(Me._txtAlign_3, CType(3, Short))
        Me._txtAlign_3.Location = New System.Drawing.Point(384, 24)
        Me._txtAlign_3.MaxLength = 0
        Me._txtAlign_3.Name = "_txtAlign_3"
        Me._txtAlign_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAlign_3.Size = New System.Drawing.Size(81, 20)
        Me._txtAlign_3.TabIndex = 3
        Me._txtAlign_3.Text = "Text1"
        Me._txtAlign_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblAlign_14
        '
        Me._lblAlign_14.AutoSize = True
        Me._lblAlign_14.BackColor = System.Drawing.SystemColors.Control
        Me._lblAlign_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAlign_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlign.SetIndex(Me._lblAlign_14, CType(14, Short))
        Me._lblAlign_14.Location = New System.Drawing.Point(368, 75)
        Me._lblAlign_14.Name = "_lblAlign_14"
        Me._lblAlign_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAlign_14.Size = New System.Drawing.Size(13, 13)
        Me._lblAlign_14.TabIndex = 31
        Me._lblAlign_14.Text = "a"
        '
        '_lblAlign_13
        '
        Me._lblAlign_13.AutoSize = True
        Me._lblAlign_13.BackColor = System.Drawing.SystemColors.Control
        Me._lblAlign_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAlign_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlign.SetIndex(Me._lblAlign_13, CType(13, Short))
        Me._lblAlign_13.Location = New System.Drawing.Point(264, 75)
        Me._lblAlign_13.Name = "_lblAlign_13"
        Me._lblAlign_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAlign_13.Size = New System.Drawing.Size(14, 13)
        Me._lblAlign_13.TabIndex = 30
        Me._lblAlign_13.Text = "Z"
        '
        '_lblAlign_12
        '
        Me._lblAlign_12.AutoSize = True
        Me._lblAlign_12.BackColor = System.Drawing.SystemColors.Control
        Me._lblAlign_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAlign_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlign.SetIndex(Me._lblAlign_12, CType(12, Short))
        Me._lblAlign_12.Location = New System.Drawing.Point(160, 75)
        Me._lblAlign_12.Name = "_lblAlign_12"
        Me._lblAlign_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAlign_12.Size = New System.Drawing.Size(15, 13)
        Me._lblAlign_12.TabIndex = 29
        Me._lblAlign_12.Text = "Y"
        '
        '_lblAlign_10
        '
        Me._lblAlign_10.BackColor = System.Drawing.SystemColors.Control
        Me._lblAlign_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAlign_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlign.SetIndex(Me._lblAlign_10, CType(10, Short))
        Me._lblAlign_10.Location = New System.Drawing.Point(8, 75)
        Me._lblAlign_10.Name = "_lblAlign_10"
        Me._lblAlign_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAlign_10.Size = New System.Drawing.Size(33, 17)
        Me._lblAlign_10.TabIndex = 28
        Me._lblAlign_10.Text = "#1"
        Me._lblAlign_10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblAlign_11
        '
        Me._lblAlign_11.AutoSize = True
        Me._lblAlign_11.BackColor = System.Drawing.SystemColors.Control
        Me._lblAlign_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAlign_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlign.SetIndex(Me._lblAlign_11, CType(11, Short))
        Me._lblAlign_11.Location = New System.Drawing.Point(56, 75)
        Me._lblAlign_11.Name = "_lblAlign_11"
        Me._lblAlign_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAlign_11.Size = New System.Drawing.Size(15, 13)
        Me._lblAlign_11.TabIndex = 27
        Me._lblAlign_11.Text = "X"
        '
        '_lblAlign_9
        '
        Me._lblAlign_9.AutoSize = True
        Me._lblAlign_9.BackColor = System.Drawing.SystemColors.Control
        Me._lblAlign_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAlign_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlign.SetIndex(Me._lblAlign_9, CType(9, Short))
        Me._lblAlign_9.Location = New System.Drawing.Point(368, 51)
        Me._lblAlign_9.Name = "_lblAlign_9"
        Me._lblAlign_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAlign_9.Size = New System.Drawing.Size(13, 13)
        Me._lblAlign_9.TabIndex = 26
        Me._lblAlign_9.Text = "a"
        '
        '_lblAlign_8
        '
        Me._lblAlign_8.AutoSize = True
        Me._lblAlign_8.BackColor = System.Drawing.SystemColors.Control
        Me._lblAlign_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAlign_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlign.SetIndex(Me._lblAlign_8, CType(8, Short))
        Me._lblAlign_8.Location = New System.Drawing.Point(264, 51)
        Me._lblAlign_8.Name = "_lblAlign_8"
        Me._lblAlign_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAlign_8.Size = New System.Drawing.Size(14, 13)
        Me._lblAlign_8.TabIndex = 25
        Me._lblAlign_8.Text = "Z"
        '
        '_lblAlign_7
        '
        Me._lblAlign_7.AutoSize = True
        Me._lblAlign_7.BackColor = System.Drawing.SystemColors.Control
        Me._lblAlign_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAlign_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlign.SetIndex(Me._lblAlign_7, CType(7, Short))
        Me._lblAlign_7.Location = New System.Drawing.Point(160, 51)
        Me._lblAlign_7.Name = "_lblAlign_7"
        Me._lblAlign_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAlign_7.Size = New System.Drawing.Size(15, 13)
        Me._lblAlign_7.TabIndex = 24
        Me._lblAlign_7.Text = "Y"
        '
        '_lblAlign_5
        '
        Me._lblAlign_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblAlign_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAlign_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlign.SetIndex(Me._lblAlign_5, CType(5, Short))
        Me._lblAlign_5.Location = New System.Drawing.Point(8, 51)
        Me._lblAlign_5.Name = "_lblAlign_5"
        Me._lblAlign_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAlign_5.Size = New System.Drawing.Size(33, 17)
        Me._lblAlign_5.TabIndex = 23
        Me._lblAlign_5.Text = "#1"
        Me._lblAlign_5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblAlign_6
        '
        Me._lblAlign_6.AutoSize = True
        Me._lblAlign_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblAlign_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAlign_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlign.SetIndex(Me._lblAlign_6, CType(6, Short))
        Me._lblAlign_6.Location = New System.Drawing.Point(56, 51)
        Me._lblAlign_6.Name = "_lblAlign_6"
        Me._lblAlign_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAlign_6.Size = New System.Drawing.Size(15, 13)
        Me._lblAlign_6.TabIndex = 22
        Me._lblAlign_6.Text = "X"
        '
        '_lblAlign_3
        '
        Me._lblAlign_3.AutoSize = True
        Me._lblAlign_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAlign_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAlign_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlign.SetIndex(Me._lblAlign_3, CType(3, Short))
        Me._lblAlign_3.Location = New System.Drawing.Point(264, 27)
        Me._lblAlign_3.Name = "_lblAlign_3"
        Me._lblAlign_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAlign_3.Size = New System.Drawing.Size(14, 13)
        Me._lblAlign_3.TabIndex = 21
        Me._lblAlign_3.Text = "Z"
        '
        '_lblAlign_2
        '
        Me._lblAlign_2.AutoSize = True
        Me._lblAlign_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAlign_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAlign_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlign.SetIndex(Me._lblAlign_2, CType(2, Short))
        Me._lblAlign_2.Location = New System.Drawing.Point(160, 27)
        Me._lblAlign_2.Name = "_lblAlign_2"
        Me._lblAlign_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAlign_2.Size = New System.Drawing.Size(15, 13)
        Me._lblAlign_2.TabIndex = 20
        Me._lblAlign_2.Text = "Y"
        '
        '_lblAlign_1
        '
        Me._lblAlign_1.AutoSize = True
        Me._lblAlign_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAlign_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAlign_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlign.SetIndex(Me._lblAlign_1, CType(1, Short))
        Me._lblAlign_1.Location = New System.Drawing.Point(56, 27)
        Me._lblAlign_1.Name = "_lblAlign_1"
        Me._lblAlign_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAlign_1.Size = New System.Drawing.Size(15, 13)
        Me._lblAlign_1.TabIndex = 19
        Me._lblAlign_1.Text = "X"
        '
        '_lblAlign_0
        '
        Me._lblAlign_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAlign_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAlign_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlign.SetIndex(Me._lblAlign_0, CType(0, Short))
        Me._lblAlign_0.Location = New System.Drawing.Point(8, 27)
        Me._lblAlign_0.Name = "_lblAlign_0"
        Me._lblAlign_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAlign_0.Size = New System.Drawing.Size(33, 17)
        Me._lblAlign_0.TabIndex = 18
        Me._lblAlign_0.Text = "#1"
        Me._lblAlign_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblAlign_4
        '
        Me._lblAlign_4.AutoSize = True
        Me._lblAlign_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblAlign_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAlign_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlign.SetIndex(Me._lblAlign_4, CType(4, Short))
        Me._lblAlign_4.Location = New System.Drawing.Point(368, 27)
        Me._lblAlign_4.Name = "_lblAlign_4"
        Me._lblAlign_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAlign_4.Size = New System.Drawing.Size(13, 13)
        Me._lblAlign_4.TabIndex = 17
        Me._lblAlign_4.Text = "a"
        '
        '_cmdAlign_2
        '
        Me._cmdAlign_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._cmdAlign_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdAlign_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAlign.SetIndex(Me._cmdAlign_2, CType(2, Short))
        Me._cmdAlign_2.Location = New System.Drawing.Point(184, 304)
        Me._cmdAlign_2.Name = "_cmdAlign_2"
        Me._cmdAlign_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdAlign_2.Size = New System.Drawing.Size(81, 25)
        Me._cmdAlign_2.TabIndex = 15
        Me._cmdAlign_2.Text = "閉じる"
        Me._cmdAlign_2.UseVisualStyleBackColor = False
        '
        'chkAlign
        '
        Me.chkAlign.AutoSize = True
        Me.chkAlign.BackColor = System.Drawing.SystemColors.Control
        Me.chkAlign.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAlign.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAlign.Location = New System.Drawing.Point(16, 160)
        Me.chkAlign.Name = "chkAlign"
        Me.chkAlign.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAlign.Size = New System.Drawing.Size(182, 17)
        Me.chkAlign.TabIndex = 12
        Me.chkAlign.Text = "測定位置2に入力する（推奨）"
        Me.chkAlign.UseVisualStyleBackColor = False
        '
        '_cmdAlign_1
        '
        Me._cmdAlign_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._cmdAlign_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdAlign_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAlign.SetIndex(Me._cmdAlign_1, CType(1, Short))
        Me._cmdAlign_1.Location = New System.Drawing.Point(104, 304)
        Me._cmdAlign_1.Name = "_cmdAlign_1"
        Me._cmdAlign_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdAlign_1.Size = New System.Drawing.Size(81, 25)
        Me._cmdAlign_1.TabIndex = 14
        Me._cmdAlign_1.Text = "実行"
        Me._cmdAlign_1.UseVisualStyleBackColor = False
        '
        '_cmdAlign_0
        '
        Me._cmdAlign_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._cmdAlign_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdAlign_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAlign.SetIndex(Me._cmdAlign_0, CType(0, Short))
        Me._cmdAlign_0.Location = New System.Drawing.Point(16, 304)
        Me._cmdAlign_0.Name = "_cmdAlign_0"
        Me._cmdAlign_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdAlign_0.Size = New System.Drawing.Size(89, 25)
        Me._cmdAlign_0.TabIndex = 13
        Me._cmdAlign_0.Text = "ﾘｾｯﾄ"
        Me._cmdAlign_0.UseVisualStyleBackColor = False
        '
        'frmAlignPos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(571, 339)
        Me.Controls.Add(Me._fraAlign_1)
        Me.Controls.Add(Me._fraAlign_0)
        Me.Controls.Add(Me._cmdAlign_2)
        Me.Controls.Add(Me.chkAlign)
        Me.Controls.Add(Me._cmdAlign_1)
        Me.Controls.Add(Me._cmdAlign_0)
        Me.Controls.Add(Me._MainMenu)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 41)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAlignPos"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Form1"
        Me._MainMenu.ResumeLayout(False)
        Me._MainMenu.PerformLayout()
        Me._fraAlign_1.ResumeLayout(False)
        Me._fraAlign_1.PerformLayout()
        Me._fraAlign_0.ResumeLayout(False)
        Me._fraAlign_0.PerformLayout()
        CType(Me.cmdAlign, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdMrk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fraAlign, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAlign, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnSubFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAlign, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
