Partial Class frmAutoWeldData
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAutoWeldData))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip
		Me.mnEdit = New System.Windows.Forms.ToolStripMenuItem
		Me._mnSubEdit_0 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnSubEdit_1 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnSubEdit_2 = New System.Windows.Forms.ToolStripSeparator
		Me._mnSubEdit_3 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnSubEdit_4 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnSubEdit_5 = New System.Windows.Forms.ToolStripSeparator
		Me._mnSubEdit_6 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnSubEdit_7 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnSubEdit_8 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnSubEdit_9 = New System.Windows.Forms.ToolStripMenuItem
		Me.mnFile = New System.Windows.Forms.ToolStripMenuItem
		Me._mnSubFile_0 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnSubFile_1 = New System.Windows.Forms.ToolStripMenuItem
		Me.ImageList1 = New System.Windows.Forms.ImageList(components)
		Me.Grid1 = New System.Windows.Forms.DataGridView
		Me.mnSubEdit = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(components)
		Me._lbl_0 = New System.Windows.Forms.Label
		Me._lbl2_5 = New System.Windows.Forms.Label
		Me._lbl2_4 = New System.Windows.Forms.Label
		Me._lbl2_3 = New System.Windows.Forms.Label
		Me._lbl2_2 = New System.Windows.Forms.Label
		Me._lbl2_1 = New System.Windows.Forms.Label
		Me._lbl2_0 = New System.Windows.Forms.Label
		Me._grpbx_2 = New System.Windows.Forms.GroupBox
		Me._txt2_0 = New System.Windows.Forms.TextBox
		Me._txt2_5 = New System.Windows.Forms.TextBox
		Me._txt2_4 = New System.Windows.Forms.TextBox
		Me._txt2_3 = New System.Windows.Forms.TextBox
		Me._txt2_2 = New System.Windows.Forms.TextBox
		Me._txt2_1 = New System.Windows.Forms.TextBox
		Me._lbl1_2 = New System.Windows.Forms.Label
		Me._lbl1_3 = New System.Windows.Forms.Label
		Me._lbl1_4 = New System.Windows.Forms.Label
		Me._lbl1_5 = New System.Windows.Forms.Label
		Me._lbl1_6 = New System.Windows.Forms.Label
		Me._lbl1_7 = New System.Windows.Forms.Label
		Me._lbl1_8 = New System.Windows.Forms.Label
		Me._lbl1_9 = New System.Windows.Forms.Label
		Me._lbl1_10 = New System.Windows.Forms.Label
		Me._lbl1_0 = New System.Windows.Forms.Label
		Me._txt1_0 = New System.Windows.Forms.TextBox
		Me._lbl1_1 = New System.Windows.Forms.Label
		Me._txt1_1 = New System.Windows.Forms.TextBox
		Me._grpbx_1 = New System.Windows.Forms.GroupBox
		Me._txt1_3 = New System.Windows.Forms.TextBox
		Me._txt1_2 = New System.Windows.Forms.TextBox
		Me._txt1_5 = New System.Windows.Forms.TextBox
		Me._txt1_4 = New System.Windows.Forms.TextBox
		Me._txt1_10 = New System.Windows.Forms.TextBox
		Me._txt1_9 = New System.Windows.Forms.TextBox
		Me._txt1_8 = New System.Windows.Forms.TextBox
		Me._txt1_7 = New System.Windows.Forms.TextBox
		Me._txt1_6 = New System.Windows.Forms.TextBox
		Me._Btn4 = New System.Windows.Forms.Button
		Me._Btn3 = New System.Windows.Forms.Button
		Me._Btn2 = New System.Windows.Forms.Button
		Me._Btn1 = New System.Windows.Forms.Button
		Me.ButBevel = New System.Windows.Forms.Button
		Me._mnSubFile_2 = New System.Windows.Forms.ToolStripMenuItem
		Me.MainMenu1.SuspendLayout()
		CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.mnSubEdit, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._grpbx_2.SuspendLayout()
		Me._grpbx_1.SuspendLayout()
		Me.SuspendLayout()
		'
		'MainMenu1
		'
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnEdit, Me.mnFile})
		Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
		Me.MainMenu1.Name = "MainMenu1"
		Me.MainMenu1.Size = New System.Drawing.Size(980, 24)
		Me.MainMenu1.TabIndex = 3
		'
		'mnEdit
		'
		Me.mnEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSubEdit_0, Me._mnSubEdit_1, Me._mnSubEdit_2, Me._mnSubEdit_3, Me._mnSubEdit_4, Me._mnSubEdit_5, Me._mnSubEdit_6, Me._mnSubEdit_7, Me._mnSubEdit_8, Me._mnSubEdit_9})
		Me.mnEdit.Name = "mnEdit"
		Me.mnEdit.Size = New System.Drawing.Size(53, 20)
		Me.mnEdit.Text = "Edit(&E)"
		'
		'_mnSubEdit_0
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_0, CType(0, Short))
		Me._mnSubEdit_0.Name = "_mnSubEdit_0"
		Me._mnSubEdit_0.Size = New System.Drawing.Size(157, 22)
		Me._mnSubEdit_0.Text = "AddRight(&R)"
		'
		'_mnSubEdit_1
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_1, CType(1, Short))
		Me._mnSubEdit_1.Name = "_mnSubEdit_1"
		Me._mnSubEdit_1.Size = New System.Drawing.Size(157, 22)
		Me._mnSubEdit_1.Text = "AddLeft(&L)"
		'
		'_mnSubEdit_2
		'
		Me._mnSubEdit_2.Name = "_mnSubEdit_2"
		Me._mnSubEdit_2.Size = New System.Drawing.Size(154, 6)
		'
		'_mnSubEdit_3
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_3, CType(3, Short))
		Me._mnSubEdit_3.Name = "_mnSubEdit_3"
		Me._mnSubEdit_3.Size = New System.Drawing.Size(157, 22)
		Me._mnSubEdit_3.Text = "Delete(&Z)"
		'
		'_mnSubEdit_4
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_4, CType(4, Short))
		Me._mnSubEdit_4.Name = "_mnSubEdit_4"
		Me._mnSubEdit_4.Size = New System.Drawing.Size(157, 22)
		Me._mnSubEdit_4.Text = "CancelDelete(&X)"
		'
		'_mnSubEdit_5
		'
		Me._mnSubEdit_5.Name = "_mnSubEdit_5"
		Me._mnSubEdit_5.Size = New System.Drawing.Size(154, 6)
		'
		'_mnSubEdit_6
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_6, CType(6, Short))
		Me._mnSubEdit_6.Name = "_mnSubEdit_6"
		Me._mnSubEdit_6.Size = New System.Drawing.Size(157, 22)
		Me._mnSubEdit_6.Text = "Copy(&C)"
		'
		'_mnSubEdit_7
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_7, CType(7, Short))
		Me._mnSubEdit_7.Name = "_mnSubEdit_7"
		Me._mnSubEdit_7.Size = New System.Drawing.Size(157, 22)
		Me._mnSubEdit_7.Text = "Cut(&U)"
		'
		'_mnSubEdit_8
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_8, CType(8, Short))
		Me._mnSubEdit_8.Name = "_mnSubEdit_8"
		Me._mnSubEdit_8.Size = New System.Drawing.Size(157, 22)
		Me._mnSubEdit_8.Text = "Insert(&I)"
		'
		'_mnSubEdit_9
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_9, CType(9, Short))
		Me._mnSubEdit_9.Name = "_mnSubEdit_9"
		Me._mnSubEdit_9.Size = New System.Drawing.Size(157, 22)
		Me._mnSubEdit_9.Text = "Paste(&P)"
		'
		'mnFile
		'
		Me.mnFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSubFile_0, Me._mnSubFile_1, Me._mnSubFile_2})
		Me.mnFile.Name = "mnFile"
		Me.mnFile.Size = New System.Drawing.Size(57, 20)
		Me.mnFile.Text = "ﾌｧｲﾙ(F)"
		'
		'_mnSubFile_0
		'
		Me._mnSubFile_0.Name = "_mnSubFile_0"
		Me._mnSubFile_0.Size = New System.Drawing.Size(175, 22)
		Me._mnSubFile_0.Text = "CSVにｴｸｽﾎﾟｰﾄ"
		'
		'_mnSubFile_1
		'
		Me._mnSubFile_1.Name = "_mnSubFile_1"
		Me._mnSubFile_1.Size = New System.Drawing.Size(175, 22)
		Me._mnSubFile_1.Text = "CSVからｲﾝﾎﾟｰﾄ"
		'
		'ImageList1
		'
		FillBlankImages(Me.ImageList1, 5) ' the comctl image-list stream cannot travel in a resource here: blank images
		Me.ImageList1.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.ImageList1.Images.SetKeyName(0, "")
		Me.ImageList1.Images.SetKeyName(1, "")
		Me.ImageList1.Images.SetKeyName(2, "")
		Me.ImageList1.Images.SetKeyName(3, "")
		Me.ImageList1.Images.SetKeyName(4, "")
		'
		'Grid1
		'
		Me.Grid1.Location = New System.Drawing.Point(278, 82)
		Me.Grid1.Name = "Grid1"
		Me.Grid1.RowTemplate.Height = 21
		Me.Grid1.Size = New System.Drawing.Size(655, 446)
		Me.Grid1.TabIndex = 0
		'
		'_lbl_0
		'
		Me._lbl_0.AutoSize = True
		Me._lbl_0.Location = New System.Drawing.Point(276, 65)
		Me._lbl_0.Name = "_lbl_0"
		Me._lbl_0.Size = New System.Drawing.Size(59, 12)
		Me._lbl_0.TabIndex = 5
		Me._lbl_0.Text = "・溶接条件"
		'
		'_lbl2_5
		'
		Me._lbl2_5.AutoSize = True
		Me._lbl2_5.Location = New System.Drawing.Point(25, 137)
		Me._lbl2_5.Name = "_lbl2_5"
		Me._lbl2_5.Size = New System.Drawing.Size(60, 12)
		Me._lbl2_5.TabIndex = 34
		Me._lbl2_5.Text = "ﾙｰﾄｷﾞｬｯﾌﾟ"
		'
		'_lbl2_4
		'
		Me._lbl2_4.AutoSize = True
		Me._lbl2_4.Location = New System.Drawing.Point(25, 116)
		Me._lbl2_4.Name = "_lbl2_4"
		Me._lbl2_4.Size = New System.Drawing.Size(53, 12)
		Me._lbl2_4.TabIndex = 35
		Me._lbl2_4.Text = "開先角度"
		'
		'_lbl2_3
		'
		Me._lbl2_3.AutoSize = True
		Me._lbl2_3.Location = New System.Drawing.Point(25, 93)
		Me._lbl2_3.Name = "_lbl2_3"
		Me._lbl2_3.Size = New System.Drawing.Size(49, 12)
		Me._lbl2_3.TabIndex = 32
		Me._lbl2_3.Text = "開先深さ"
		'
		'_lbl2_2
		'
		Me._lbl2_2.AutoSize = True
		Me._lbl2_2.Location = New System.Drawing.Point(25, 71)
		Me._lbl2_2.Name = "_lbl2_2"
		Me._lbl2_2.Size = New System.Drawing.Size(35, 12)
		Me._lbl2_2.TabIndex = 29
		Me._lbl2_2.Text = "脚長2"
		'
		'_lbl2_1
		'
		Me._lbl2_1.AutoSize = True
		Me._lbl2_1.Location = New System.Drawing.Point(25, 50)
		Me._lbl2_1.Name = "_lbl2_1"
		Me._lbl2_1.Size = New System.Drawing.Size(35, 12)
		Me._lbl2_1.TabIndex = 30
		Me._lbl2_1.Text = "脚長1"
		'
		'_lbl2_0
		'
		Me._lbl2_0.AutoSize = True
		Me._lbl2_0.Location = New System.Drawing.Point(25, 28)
		Me._lbl2_0.Name = "_lbl2_0"
		Me._lbl2_0.Size = New System.Drawing.Size(53, 12)
		Me._lbl2_0.TabIndex = 31
		Me._lbl2_0.Text = "溶接記号"
		'
		'_grpbx_2
		'
		Me._grpbx_2.Controls.Add(Me._txt2_0)
		Me._grpbx_2.Controls.Add(Me._txt2_5)
		Me._grpbx_2.Controls.Add(Me._txt2_4)
		Me._grpbx_2.Controls.Add(Me._txt2_3)
		Me._grpbx_2.Controls.Add(Me._txt2_2)
		Me._grpbx_2.Controls.Add(Me._txt2_1)
		Me._grpbx_2.Controls.Add(Me._lbl2_0)
		Me._grpbx_2.Controls.Add(Me._lbl2_5)
		Me._grpbx_2.Controls.Add(Me._lbl2_4)
		Me._grpbx_2.Controls.Add(Me._lbl2_3)
		Me._grpbx_2.Controls.Add(Me._lbl2_2)
		Me._grpbx_2.Controls.Add(Me._lbl2_1)
		Me._grpbx_2.Location = New System.Drawing.Point(15, 356)
		Me._grpbx_2.Name = "_grpbx_2"
		Me._grpbx_2.Size = New System.Drawing.Size(245, 172)
		Me._grpbx_2.TabIndex = 38
		Me._grpbx_2.TabStop = False
		Me._grpbx_2.Text = "継手属性"
		'
		'_txt2_0
		'
		Me._txt2_0.Location = New System.Drawing.Point(104, 26)
		Me._txt2_0.Name = "_txt2_0"
		Me._txt2_0.Size = New System.Drawing.Size(121, 19)
		Me._txt2_0.TabIndex = 48
		'
		'_txt2_5
		'
		Me._txt2_5.Location = New System.Drawing.Point(104, 130)
		Me._txt2_5.Name = "_txt2_5"
		Me._txt2_5.Size = New System.Drawing.Size(121, 19)
		Me._txt2_5.TabIndex = 47
		'
		'_txt2_4
		'
		Me._txt2_4.Location = New System.Drawing.Point(104, 110)
		Me._txt2_4.Name = "_txt2_4"
		Me._txt2_4.Size = New System.Drawing.Size(121, 19)
		Me._txt2_4.TabIndex = 46
		'
		'_txt2_3
		'
		Me._txt2_3.Location = New System.Drawing.Point(104, 90)
		Me._txt2_3.Name = "_txt2_3"
		Me._txt2_3.Size = New System.Drawing.Size(121, 19)
		Me._txt2_3.TabIndex = 45
		'
		'_txt2_2
		'
		Me._txt2_2.Location = New System.Drawing.Point(104, 70)
		Me._txt2_2.Name = "_txt2_2"
		Me._txt2_2.Size = New System.Drawing.Size(121, 19)
		Me._txt2_2.TabIndex = 44
		'
		'_txt2_1
		'
		Me._txt2_1.Location = New System.Drawing.Point(104, 49)
		Me._txt2_1.Name = "_txt2_1"
		Me._txt2_1.Size = New System.Drawing.Size(121, 19)
		Me._txt2_1.TabIndex = 43
		'
		'_lbl1_2
		'
		Me._lbl1_2.AutoSize = True
		Me._lbl1_2.Location = New System.Drawing.Point(25, 64)
		Me._lbl1_2.Name = "_lbl1_2"
		Me._lbl1_2.Size = New System.Drawing.Size(55, 12)
		Me._lbl1_2.TabIndex = 33
		Me._lbl1_2.Text = "ｼｰﾙﾄﾞｶﾞｽ"
		'
		'_lbl1_3
		'
		Me._lbl1_3.AutoSize = True
		Me._lbl1_3.Location = New System.Drawing.Point(26, 85)
		Me._lbl1_3.Name = "_lbl1_3"
		Me._lbl1_3.Size = New System.Drawing.Size(51, 12)
		Me._lbl1_3.TabIndex = 24
		Me._lbl1_3.Text = "ﾜｲﾔ鋼種"
		'
		'_lbl1_4
		'
		Me._lbl1_4.AutoSize = True
		Me._lbl1_4.Location = New System.Drawing.Point(26, 106)
		Me._lbl1_4.Name = "_lbl1_4"
		Me._lbl1_4.Size = New System.Drawing.Size(39, 12)
		Me._lbl1_4.TabIndex = 23
		Me._lbl1_4.Text = "ﾜｲﾔ径"
		'
		'_lbl1_5
		'
		Me._lbl1_5.AutoSize = True
		Me._lbl1_5.Location = New System.Drawing.Point(26, 128)
		Me._lbl1_5.Name = "_lbl1_5"
		Me._lbl1_5.Size = New System.Drawing.Size(63, 12)
		Me._lbl1_5.TabIndex = 22
		Me._lbl1_5.Text = "ﾜｲﾔ突出長"
		'
		'_lbl1_6
		'
		Me._lbl1_6.AutoSize = True
		Me._lbl1_6.Location = New System.Drawing.Point(26, 148)
		Me._lbl1_6.Name = "_lbl1_6"
		Me._lbl1_6.Size = New System.Drawing.Size(50, 12)
		Me._lbl1_6.TabIndex = 25
		Me._lbl1_6.Text = "ﾄｰﾁ角度"
		'
		'_lbl1_7
		'
		Me._lbl1_7.AutoSize = True
		Me._lbl1_7.Location = New System.Drawing.Point(26, 170)
		Me._lbl1_7.Name = "_lbl1_7"
		Me._lbl1_7.Size = New System.Drawing.Size(41, 12)
		Me._lbl1_7.TabIndex = 28
		Me._lbl1_7.Text = "溶接機"
		'
		'_lbl1_8
		'
		Me._lbl1_8.AutoSize = True
		Me._lbl1_8.Location = New System.Drawing.Point(26, 192)
		Me._lbl1_8.Name = "_lbl1_8"
		Me._lbl1_8.Size = New System.Drawing.Size(41, 12)
		Me._lbl1_8.TabIndex = 27
		Me._lbl1_8.Text = "作成者"
		'
		'_lbl1_9
		'
		Me._lbl1_9.AutoSize = True
		Me._lbl1_9.Location = New System.Drawing.Point(25, 214)
		Me._lbl1_9.Name = "_lbl1_9"
		Me._lbl1_9.Size = New System.Drawing.Size(65, 12)
		Me._lbl1_9.TabIndex = 26
		Me._lbl1_9.Text = "ﾕｰｻﾞｰｺﾒﾝﾄ"
		'
		'_lbl1_10
		'
		Me._lbl1_10.AutoSize = True
		Me._lbl1_10.Location = New System.Drawing.Point(25, 235)
		Me._lbl1_10.Name = "_lbl1_10"
		Me._lbl1_10.Size = New System.Drawing.Size(41, 12)
		Me._lbl1_10.TabIndex = 21
		Me._lbl1_10.Text = "更新日"
		'
		'_lbl1_0
		'
		Me._lbl1_0.AutoSize = True
		Me._lbl1_0.Location = New System.Drawing.Point(23, 21)
		Me._lbl1_0.Name = "_lbl1_0"
		Me._lbl1_0.Size = New System.Drawing.Size(50, 12)
		Me._lbl1_0.TabIndex = 5
		Me._lbl1_0.Text = "ﾃﾝﾌﾟﾚｰﾄ"
		'
		'_txt1_0
		'
		Me._txt1_0.BackColor = System.Drawing.SystemColors.ControlLight
		Me._txt1_0.Location = New System.Drawing.Point(106, 16)
		Me._txt1_0.Name = "_txt1_0"
		Me._txt1_0.Size = New System.Drawing.Size(120, 19)
		Me._txt1_0.TabIndex = 36
		'
		'_lbl1_1
		'
		Me._lbl1_1.AutoSize = True
		Me._lbl1_1.Location = New System.Drawing.Point(24, 44)
		Me._lbl1_1.Name = "_lbl1_1"
		Me._lbl1_1.Size = New System.Drawing.Size(60, 12)
		Me._lbl1_1.TabIndex = 5
		Me._lbl1_1.Text = "使用ﾚｼﾞｽﾀ"
		'
		'_txt1_1
		'
		Me._txt1_1.BackColor = System.Drawing.SystemColors.ControlLight
		Me._txt1_1.Location = New System.Drawing.Point(107, 39)
		Me._txt1_1.Name = "_txt1_1"
		Me._txt1_1.Size = New System.Drawing.Size(120, 19)
		Me._txt1_1.TabIndex = 36
		'
		'_grpbx_1
		'
		Me._grpbx_1.Controls.Add(Me._txt1_3)
		Me._grpbx_1.Controls.Add(Me._txt1_2)
		Me._grpbx_1.Controls.Add(Me._txt1_5)
		Me._grpbx_1.Controls.Add(Me._txt1_4)
		Me._grpbx_1.Controls.Add(Me._txt1_10)
		Me._grpbx_1.Controls.Add(Me._txt1_9)
		Me._grpbx_1.Controls.Add(Me._txt1_8)
		Me._grpbx_1.Controls.Add(Me._txt1_7)
		Me._grpbx_1.Controls.Add(Me._txt1_6)
		Me._grpbx_1.Controls.Add(Me._txt1_1)
		Me._grpbx_1.Controls.Add(Me._lbl1_1)
		Me._grpbx_1.Controls.Add(Me._txt1_0)
		Me._grpbx_1.Controls.Add(Me._lbl1_0)
		Me._grpbx_1.Controls.Add(Me._lbl1_10)
		Me._grpbx_1.Controls.Add(Me._lbl1_9)
		Me._grpbx_1.Controls.Add(Me._lbl1_8)
		Me._grpbx_1.Controls.Add(Me._lbl1_7)
		Me._grpbx_1.Controls.Add(Me._lbl1_6)
		Me._grpbx_1.Controls.Add(Me._lbl1_5)
		Me._grpbx_1.Controls.Add(Me._lbl1_4)
		Me._grpbx_1.Controls.Add(Me._lbl1_3)
		Me._grpbx_1.Controls.Add(Me._lbl1_2)
		Me._grpbx_1.Location = New System.Drawing.Point(15, 65)
		Me._grpbx_1.Name = "_grpbx_1"
		Me._grpbx_1.Size = New System.Drawing.Size(245, 266)
		Me._grpbx_1.TabIndex = 37
		Me._grpbx_1.TabStop = False
		Me._grpbx_1.Text = "施工属性"
		'
		'_txt1_3
		'
		Me._txt1_3.Location = New System.Drawing.Point(106, 81)
		Me._txt1_3.Name = "_txt1_3"
		Me._txt1_3.Size = New System.Drawing.Size(121, 19)
		Me._txt1_3.TabIndex = 46
		'
		'_txt1_2
		'
		Me._txt1_2.Location = New System.Drawing.Point(106, 61)
		Me._txt1_2.Name = "_txt1_2"
		Me._txt1_2.Size = New System.Drawing.Size(121, 19)
		Me._txt1_2.TabIndex = 46
		'
		'_txt1_5
		'
		Me._txt1_5.Location = New System.Drawing.Point(107, 125)
		Me._txt1_5.Name = "_txt1_5"
		Me._txt1_5.Size = New System.Drawing.Size(121, 19)
		Me._txt1_5.TabIndex = 45
		'
		'_txt1_4
		'
		Me._txt1_4.Location = New System.Drawing.Point(107, 103)
		Me._txt1_4.Name = "_txt1_4"
		Me._txt1_4.Size = New System.Drawing.Size(121, 19)
		Me._txt1_4.TabIndex = 44
		'
		'_txt1_10
		'
		Me._txt1_10.BackColor = System.Drawing.SystemColors.ControlLight
		Me._txt1_10.Location = New System.Drawing.Point(107, 232)
		Me._txt1_10.Name = "_txt1_10"
		Me._txt1_10.Size = New System.Drawing.Size(120, 19)
		Me._txt1_10.TabIndex = 43
		'
		'_txt1_9
		'
		Me._txt1_9.Location = New System.Drawing.Point(106, 210)
		Me._txt1_9.Name = "_txt1_9"
		Me._txt1_9.Size = New System.Drawing.Size(121, 19)
		Me._txt1_9.TabIndex = 42
		'
		'_txt1_8
		'
		Me._txt1_8.Location = New System.Drawing.Point(107, 190)
		Me._txt1_8.Name = "_txt1_8"
		Me._txt1_8.Size = New System.Drawing.Size(121, 19)
		Me._txt1_8.TabIndex = 41
		'
		'_txt1_7
		'
		Me._txt1_7.Location = New System.Drawing.Point(107, 168)
		Me._txt1_7.Name = "_txt1_7"
		Me._txt1_7.Size = New System.Drawing.Size(121, 19)
		Me._txt1_7.TabIndex = 40
		'
		'_txt1_6
		'
		Me._txt1_6.Location = New System.Drawing.Point(107, 147)
		Me._txt1_6.Name = "_txt1_6"
		Me._txt1_6.Size = New System.Drawing.Size(121, 19)
		Me._txt1_6.TabIndex = 39
		'
		'_Btn4
		'
		Me._Btn4.Image = CType(resources.GetObject("_Btn4.Image"), System.Drawing.Image)
		Me._Btn4.Location = New System.Drawing.Point(93, 27)
		Me._Btn4.Name = "_Btn4"
		Me._Btn4.Size = New System.Drawing.Size(26, 26)
		Me._Btn4.TabIndex = 42
		Me._Btn4.TabStop = False
		Me._Btn4.UseVisualStyleBackColor = True
		'
		'_Btn3
		'
		Me._Btn3.Image = CType(resources.GetObject("_Btn3.Image"), System.Drawing.Image)
		Me._Btn3.Location = New System.Drawing.Point(67, 27)
		Me._Btn3.Name = "_Btn3"
		Me._Btn3.Size = New System.Drawing.Size(26, 26)
		Me._Btn3.TabIndex = 41
		Me._Btn3.TabStop = False
		Me._Btn3.UseVisualStyleBackColor = True
		'
		'_Btn2
		'
		Me._Btn2.Image = CType(resources.GetObject("_Btn2.Image"), System.Drawing.Image)
		Me._Btn2.Location = New System.Drawing.Point(41, 27)
		Me._Btn2.Name = "_Btn2"
		Me._Btn2.Size = New System.Drawing.Size(26, 26)
		Me._Btn2.TabIndex = 40
		Me._Btn2.TabStop = False
		Me._Btn2.UseVisualStyleBackColor = True
		'
		'_Btn1
		'
		Me._Btn1.Image = CType(resources.GetObject("_Btn1.Image"), System.Drawing.Image)
		Me._Btn1.Location = New System.Drawing.Point(15, 27)
		Me._Btn1.Name = "_Btn1"
		Me._Btn1.Size = New System.Drawing.Size(26, 26)
		Me._Btn1.TabIndex = 39
		Me._Btn1.TabStop = False
		Me._Btn1.UseVisualStyleBackColor = True
		'
		'ButBevel
		'
		Me.ButBevel.Location = New System.Drawing.Point(15, 520)
		Me.ButBevel.Name = "ButBevel"
		Me.ButBevel.Size = New System.Drawing.Size(100, 36)
		Me.ButBevel.TabIndex = 43
		Me.ButBevel.Text = "開先補正設定"
		Me.ButBevel.UseVisualStyleBackColor = True
		'
		'_mnSubFile_2
		'
		Me._mnSubFile_2.Name = "_mnSubFile_2"
		Me._mnSubFile_2.Size = New System.Drawing.Size(175, 22)
		Me._mnSubFile_2.Text = "溶接条件データベース"
		'
		'frmAutoWeldData
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(980, 556)
		Me.Controls.Add(Me.ButBevel)
		Me.Controls.Add(Me._Btn4)
		Me.Controls.Add(Me._Btn3)
		Me.Controls.Add(Me._Btn2)
		Me.Controls.Add(Me._Btn1)
		Me.Controls.Add(Me._grpbx_2)
		Me.Controls.Add(Me._grpbx_1)
		Me.Controls.Add(Me._lbl_0)
		Me.Controls.Add(Me.Grid1)
		Me.Controls.Add(Me.MainMenu1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(243, 242)
		Me.MaximizeBox = False
		Me.Name = "frmAutoWeldData"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "溶接データ"
		Me.MainMenu1.ResumeLayout(False)
		Me.MainMenu1.PerformLayout()
		CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.mnSubEdit, System.ComponentModel.ISupportInitialize).EndInit()
		Me._grpbx_2.ResumeLayout(False)
		Me._grpbx_2.PerformLayout()
		Me._grpbx_1.ResumeLayout(False)
		Me._grpbx_1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents _lbl_0 As System.Windows.Forms.Label
	Friend WithEvents _lbl2_5 As System.Windows.Forms.Label
	Friend WithEvents _lbl2_4 As System.Windows.Forms.Label
	Friend WithEvents _lbl2_3 As System.Windows.Forms.Label
	Friend WithEvents _lbl2_2 As System.Windows.Forms.Label
	Friend WithEvents _lbl2_1 As System.Windows.Forms.Label
	Friend WithEvents _lbl2_0 As System.Windows.Forms.Label
	Friend WithEvents _grpbx_2 As System.Windows.Forms.GroupBox
	Friend WithEvents _lbl1_2 As System.Windows.Forms.Label
	Friend WithEvents _lbl1_3 As System.Windows.Forms.Label

#End Region
End Class
