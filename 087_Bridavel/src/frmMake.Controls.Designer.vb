Partial Class frmMake
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMake))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me._MainMenu = New System.Windows.Forms.MenuStrip()
		Me.mnFile = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubFile_0 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubFile_1 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubFile_2 = New System.Windows.Forms.ToolStripSeparator()
		Me._mnSubFile_3 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubFile_4 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubFile_5 = New System.Windows.Forms.ToolStripSeparator()
		Me._mnSubFile_6 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubFile_7 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubFile_8 = New System.Windows.Forms.ToolStripSeparator()
		Me._mnSubFile_9 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubFile_10 = New System.Windows.Forms.ToolStripMenuItem()
		Me.INP2 = New System.Windows.Forms.ToolStripMenuItem()
		Me.EXP2 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubFile_11 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubFile_12 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubFile_12_0 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubFile_12_1 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubFile_13 = New System.Windows.Forms.ToolStripSeparator()
		Me._mnSubFile_14 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubFile_15 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubFile_16 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubFile_17 = New System.Windows.Forms.ToolStripSeparator()
		Me._mnSubFile_18 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubFile_19 = New System.Windows.Forms.ToolStripSeparator()
		Me._mnSubFile_20 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnEdit = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubEdit_0 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubEdit_1 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubEdit_2 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubEdit_3 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubEdit_4 = New System.Windows.Forms.ToolStripSeparator()
		Me._mnSubEdit_5 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubEdit_6 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubEdit_7 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubEdit_8 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubEdit_9 = New System.Windows.Forms.ToolStripSeparator()
		Me._mnSubEdit_10 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubEdit_11 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubEdit_12 = New System.Windows.Forms.ToolStripSeparator()
		Me._mnSubEdit_13 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubEdit_14 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubEdit_15 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubEdit_16 = New System.Windows.Forms.ToolStripSeparator()
		Me._mnSubEdit_17 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubEdit_18 = New System.Windows.Forms.ToolStripSeparator()
		Me._mnSubEdit_19 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubEdit_20 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubEdit_21 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubEdit_22 = New System.Windows.Forms.ToolStripSeparator()
		Me._mnSubEdit_23 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubEdit_24 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubEdit_25 = New System.Windows.Forms.ToolStripSeparator()
		Me._mnSubEdit_26 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnDisp = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubDisp_0 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubDisp_1 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubDisp_2 = New System.Windows.Forms.ToolStripSeparator()
		Me._mnSubDisp_3 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnAlign = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubAlign_0 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubAlign_1 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubAlign_2 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubAlign_3 = New System.Windows.Forms.ToolStripSeparator()
		Me._mnSubAlign_4 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubAlign_5 = New System.Windows.Forms.ToolStripSeparator()
		Me._mnSubAlign_6 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnTool = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubTool_0 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubTool_1 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnHelp = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubHelp_0 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubHelp_1 = New System.Windows.Forms.ToolStripSeparator()
		Me._mnSubHelp_2 = New System.Windows.Forms.ToolStripMenuItem()
		Me.tlbMake = New System.Windows.Forms.ToolStrip()
		Me.imgMake = New System.Windows.Forms.ImageList(Me.components)
		Me._tlbMake_Button1 = New System.Windows.Forms.ToolStripButton()
		Me._tlbMake_Button2 = New System.Windows.Forms.ToolStripButton()
		Me._tlbMake_Button3 = New System.Windows.Forms.ToolStripButton()
		Me._tlbMake_Button4 = New System.Windows.Forms.ToolStripButton()
		Me._tlbMake_Button5 = New System.Windows.Forms.ToolStripButton()
		Me._tlbMake_Button6 = New System.Windows.Forms.ToolStripSeparator()
		Me._tlbMake_Button7 = New System.Windows.Forms.ToolStripButton()
		Me._tlbMake_Button8 = New System.Windows.Forms.ToolStripButton()
		Me._tlbMake_Button9 = New System.Windows.Forms.ToolStripSeparator()
		Me._tlbMake_Button10 = New System.Windows.Forms.ToolStripButton()
		Me._tlbMake_Button11 = New System.Windows.Forms.ToolStripButton()
		Me._tlbMake_Button12 = New System.Windows.Forms.ToolStripButton()
		Me._tlbMake_Button13 = New System.Windows.Forms.ToolStripSeparator()
		Me._tlbMake_Button14 = New System.Windows.Forms.ToolStripButton()
		Me._tlbMake_Button15 = New System.Windows.Forms.ToolStripButton()
		Me._tlbMake_Button16 = New System.Windows.Forms.ToolStripButton()
		Me._tlbMake_Button17 = New System.Windows.Forms.ToolStripButton()
		Me._tlbMake_Button18 = New System.Windows.Forms.ToolStripSeparator()
		Me._tlbMake_Button19 = New System.Windows.Forms.ToolStripButton()
		Me._tlbMake_Button20 = New System.Windows.Forms.ToolStripButton()
		Me._tlbMake_Button21 = New System.Windows.Forms.ToolStripButton()
		Me._tlbMake_Button22 = New System.Windows.Forms.ToolStripButton()
		Me._tlbMake_Button23 = New System.Windows.Forms.ToolStripButton()
		Me._tlbMake_Button24 = New System.Windows.Forms.ToolStripButton()
		Me._tlbMake_Button25 = New System.Windows.Forms.ToolStripButton()
		Me._tlbMake_Button26 = New System.Windows.Forms.ToolStripButton()
		Me._tlbMake_Button27 = New System.Windows.Forms.ToolStripSeparator()
		Me._tlbMake_Button28 = New System.Windows.Forms.ToolStripButton()
		Me._tlbMake_Button29 = New System.Windows.Forms.ToolStripButton()
		Me._tlbMake_Button30 = New System.Windows.Forms.ToolStripSeparator()
		Me._tlbMake_Button31 = New System.Windows.Forms.ToolStripButton()
		Me._tlbMake_Button32 = New System.Windows.Forms.ToolStripButton()
		Me._tlbMake_Button33 = New System.Windows.Forms.ToolStripButton()
		Me._tlbMake_Button34 = New System.Windows.Forms.ToolStripButton()
		Me.stbLayout = New System.Windows.Forms.StatusStrip()
		Me._stbLayout_Panel1 = New System.Windows.Forms.ToolStripStatusLabel()
		Me._stbLayout_Panel2 = New System.Windows.Forms.ToolStripStatusLabel()
		Me.txtName = New System.Windows.Forms.TextBox()
		Me.sysInfo = New AxSysInfoLib.AxSysInfo()
		Me.cdgLayoutOpen = New System.Windows.Forms.OpenFileDialog()
		Me.cdgLayoutSave = New System.Windows.Forms.SaveFileDialog()
		Me.lblName = New System.Windows.Forms.Label()
		Me.mnSubAlign = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
		Me.mnSubDisp = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
		Me.mnSubEdit = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
		Me.mnSubFile = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
		Me.mnSubHelp = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
		Me.mnSubTool = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
		Me._HelpProvider = New System.Windows.Forms.HelpProvider()
		Me.dg = New System.Windows.Forms.DataGridView()
		Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
		Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker()
		Me.BackgroundWorker3 = New System.ComponentModel.BackgroundWorker()
		Me.BackgroundWorker4 = New System.ComponentModel.BackgroundWorker()
		Me.BackgroundWorker5 = New System.ComponentModel.BackgroundWorker()
		Me._MainMenu.SuspendLayout()
		Me.tlbMake.SuspendLayout()
		Me.stbLayout.SuspendLayout()
		CType(Me.sysInfo, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.mnSubAlign, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.mnSubDisp, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.mnSubEdit, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.mnSubFile, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.mnSubHelp, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.mnSubTool, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dg, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'_MainMenu
		'
		Me._MainMenu.BackColor = System.Drawing.SystemColors.ControlLight
		Me._MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnFile, Me.mnEdit, Me.mnDisp, Me.mnAlign, Me.mnTool, Me.mnHelp})
		Me._MainMenu.Location = New System.Drawing.Point(0, 0)
		Me._MainMenu.Name = "_MainMenu"
		Me._MainMenu.Size = New System.Drawing.Size(931, 26)
		Me._MainMenu.TabIndex = 6
		'
		'mnFile
		'
		Me.mnFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSubFile_0, Me._mnSubFile_1, Me._mnSubFile_2, Me._mnSubFile_3, Me._mnSubFile_4, Me._mnSubFile_5, Me._mnSubFile_6, Me._mnSubFile_7, Me._mnSubFile_8, Me._mnSubFile_9, Me._mnSubFile_10, Me.INP2, Me.EXP2, Me._mnSubFile_11, Me._mnSubFile_12, Me._mnSubFile_13, Me._mnSubFile_14, Me._mnSubFile_15, Me._mnSubFile_16, Me._mnSubFile_17, Me._mnSubFile_18, Me._mnSubFile_19, Me._mnSubFile_20})
		Me.mnFile.Name = "mnFile"
		Me.mnFile.Size = New System.Drawing.Size(44, 22)
		Me.mnFile.Text = "ﾌｧｲﾙ"
		'
		'_mnSubFile_0
		'
		Me.mnSubFile.SetIndex(Me._mnSubFile_0, CType(0, Short))
		Me._mnSubFile_0.Name = "_mnSubFile_0"
		Me._mnSubFile_0.Size = New System.Drawing.Size(196, 22)
		Me._mnSubFile_0.Text = "新しいﾛﾎﾞｯﾄ"
		'
		'_mnSubFile_1
		'
		Me.mnSubFile.SetIndex(Me._mnSubFile_1, CType(1, Short))
		Me._mnSubFile_1.Name = "_mnSubFile_1"
		Me._mnSubFile_1.Size = New System.Drawing.Size(196, 22)
		Me._mnSubFile_1.Text = "新しいﾜｰｸ"
		'
		'_mnSubFile_2
		'
		Me._mnSubFile_2.Name = "_mnSubFile_2"
		Me._mnSubFile_2.Size = New System.Drawing.Size(193, 6)
		'
		'_mnSubFile_3
		'
		Me.mnSubFile.SetIndex(Me._mnSubFile_3, CType(3, Short))
		Me._mnSubFile_3.Name = "_mnSubFile_3"
		Me._mnSubFile_3.Size = New System.Drawing.Size(196, 22)
		Me._mnSubFile_3.Text = "ﾛﾎﾞｯﾄﾌｧｲﾙを開く"
		'
		'_mnSubFile_4
		'
		Me.mnSubFile.SetIndex(Me._mnSubFile_4, CType(4, Short))
		Me._mnSubFile_4.Name = "_mnSubFile_4"
		Me._mnSubFile_4.Size = New System.Drawing.Size(196, 22)
		Me._mnSubFile_4.Text = "ﾜｰｸﾌｧｲﾙを開く"
		'
		'_mnSubFile_5
		'
		Me._mnSubFile_5.Name = "_mnSubFile_5"
		Me._mnSubFile_5.Size = New System.Drawing.Size(193, 6)
		'
		'_mnSubFile_6
		'
		Me.mnSubFile.SetIndex(Me._mnSubFile_6, CType(6, Short))
		Me._mnSubFile_6.Name = "_mnSubFile_6"
		Me._mnSubFile_6.Size = New System.Drawing.Size(196, 22)
		Me._mnSubFile_6.Text = "上書き保存"
		'
		'_mnSubFile_7
		'
		Me.mnSubFile.SetIndex(Me._mnSubFile_7, CType(7, Short))
		Me._mnSubFile_7.Name = "_mnSubFile_7"
		Me._mnSubFile_7.Size = New System.Drawing.Size(196, 22)
		Me._mnSubFile_7.Text = "ﾌｧｲﾙを保存"
		'
		'_mnSubFile_8
		'
		Me._mnSubFile_8.Name = "_mnSubFile_8"
		Me._mnSubFile_8.Size = New System.Drawing.Size(193, 6)
		'
		'_mnSubFile_9
		'
		Me.mnSubFile.SetIndex(Me._mnSubFile_9, CType(9, Short))
		Me._mnSubFile_9.Name = "_mnSubFile_9"
		Me._mnSubFile_9.Size = New System.Drawing.Size(196, 22)
		Me._mnSubFile_9.Text = "ｼﾞｮﾌﾞ位置のｲﾝﾎﾟｰﾄ"
		'
		'_mnSubFile_10
		'
		Me.mnSubFile.SetIndex(Me._mnSubFile_10, CType(10, Short))
		Me._mnSubFile_10.Name = "_mnSubFile_10"
		Me._mnSubFile_10.Size = New System.Drawing.Size(196, 22)
		Me._mnSubFile_10.Text = "ｼﾞｮﾌﾞ位置のｴｸｽﾎﾟｰﾄ"
		'
		'INP2
		'
		Me.INP2.Name = "INP2"
		Me.INP2.Size = New System.Drawing.Size(196, 22)
		Me.INP2.Text = "ｼﾞｮﾌﾞ位置のｲﾝﾎﾟｰﾄ2"
		'
		'EXP2
		'
		Me.EXP2.Name = "EXP2"
		Me.EXP2.Size = New System.Drawing.Size(196, 22)
		Me.EXP2.Text = "ｼﾞｮﾌﾞ位置のｴｸｽﾎﾟｰﾄ2"
		'
		'_mnSubFile_11
		'
		Me.mnSubFile.SetIndex(Me._mnSubFile_11, CType(11, Short))
		Me._mnSubFile_11.Name = "_mnSubFile_11"
		Me._mnSubFile_11.Size = New System.Drawing.Size(196, 22)
		Me._mnSubFile_11.Text = "Creoﾃﾞｰﾀのｲﾝﾎﾟｰﾄ"
		'
		'_mnSubFile_12
		'
		Me._mnSubFile_12.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSubFile_12_0, Me._mnSubFile_12_1})
		Me.mnSubFile.SetIndex(Me._mnSubFile_12, CType(12, Short))
		Me._mnSubFile_12.Name = "_mnSubFile_12"
		Me._mnSubFile_12.Size = New System.Drawing.Size(196, 22)
		Me._mnSubFile_12.Text = "自動化溶接線の可視化"
		'
		'_mnSubFile_12_0
		'
		Me._mnSubFile_12_0.Name = "_mnSubFile_12_0"
		Me._mnSubFile_12_0.Size = New System.Drawing.Size(235, 22)
		Me._mnSubFile_12_0.Text = "タングリンデータインポート"
		'
		'_mnSubFile_12_1
		'
		Me._mnSubFile_12_1.Name = "_mnSubFile_12_1"
		Me._mnSubFile_12_1.Size = New System.Drawing.Size(235, 22)
		Me._mnSubFile_12_1.Text = "KOM-MICSデータインポート"
		'
		'_mnSubFile_13
		'
		Me._mnSubFile_13.Name = "_mnSubFile_13"
		Me._mnSubFile_13.Size = New System.Drawing.Size(193, 6)
		'
		'_mnSubFile_14
		'
		Me.mnSubFile.SetIndex(Me._mnSubFile_14, CType(14, Short))
		Me._mnSubFile_14.Name = "_mnSubFile_14"
		Me._mnSubFile_14.Size = New System.Drawing.Size(196, 22)
		Me._mnSubFile_14.Text = "位置調整を保存"
		'
		'_mnSubFile_15
		'
		Me.mnSubFile.SetIndex(Me._mnSubFile_15, CType(15, Short))
		Me._mnSubFile_15.Name = "_mnSubFile_15"
		Me._mnSubFile_15.Size = New System.Drawing.Size(196, 22)
		'
		'_mnSubFile_16
		'
		Me.mnSubFile.SetIndex(Me._mnSubFile_16, CType(16, Short))
		Me._mnSubFile_16.Name = "_mnSubFile_16"
		Me._mnSubFile_16.Size = New System.Drawing.Size(196, 22)
		'
		'_mnSubFile_17
		'
		Me._mnSubFile_17.Name = "_mnSubFile_17"
		Me._mnSubFile_17.Size = New System.Drawing.Size(193, 6)
		'
		'_mnSubFile_18
		'
		Me.mnSubFile.SetIndex(Me._mnSubFile_18, CType(18, Short))
		Me._mnSubFile_18.Name = "_mnSubFile_18"
		Me._mnSubFile_18.Size = New System.Drawing.Size(196, 22)
		Me._mnSubFile_18.Text = "印刷"
		'
		'_mnSubFile_19
		'
		Me._mnSubFile_19.Name = "_mnSubFile_19"
		Me._mnSubFile_19.Size = New System.Drawing.Size(193, 6)
		'
		'_mnSubFile_20
		'
		Me.mnSubFile.SetIndex(Me._mnSubFile_20, CType(20, Short))
		Me._mnSubFile_20.Name = "_mnSubFile_20"
		Me._mnSubFile_20.Size = New System.Drawing.Size(196, 22)
		Me._mnSubFile_20.Text = "終了"
		'
		'mnEdit
		'
		Me.mnEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSubEdit_0, Me._mnSubEdit_1, Me._mnSubEdit_2, Me._mnSubEdit_3, Me._mnSubEdit_4, Me._mnSubEdit_5, Me._mnSubEdit_6, Me._mnSubEdit_7, Me._mnSubEdit_8, Me._mnSubEdit_9, Me._mnSubEdit_10, Me._mnSubEdit_11, Me._mnSubEdit_12, Me._mnSubEdit_13, Me._mnSubEdit_14, Me._mnSubEdit_15, Me._mnSubEdit_16, Me._mnSubEdit_17, Me._mnSubEdit_18, Me._mnSubEdit_19, Me._mnSubEdit_20, Me._mnSubEdit_21, Me._mnSubEdit_22, Me._mnSubEdit_23, Me._mnSubEdit_24, Me._mnSubEdit_25, Me._mnSubEdit_26})
		Me.mnEdit.Name = "mnEdit"
		Me.mnEdit.Size = New System.Drawing.Size(44, 22)
		Me.mnEdit.Text = "編集"
		'
		'_mnSubEdit_0
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_0, CType(0, Short))
		Me._mnSubEdit_0.Name = "_mnSubEdit_0"
		Me._mnSubEdit_0.Size = New System.Drawing.Size(195, 22)
		Me._mnSubEdit_0.Text = "ﾊﾟｰﾂ挿入"
		'
		'_mnSubEdit_1
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_1, CType(1, Short))
		Me._mnSubEdit_1.Name = "_mnSubEdit_1"
		Me._mnSubEdit_1.Size = New System.Drawing.Size(195, 22)
		Me._mnSubEdit_1.Text = "ﾊﾟｰﾂ追加"
		'
		'_mnSubEdit_2
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_2, CType(2, Short))
		Me._mnSubEdit_2.Name = "_mnSubEdit_2"
		Me._mnSubEdit_2.ShortcutKeys = System.Windows.Forms.Keys.Delete
		Me._mnSubEdit_2.Size = New System.Drawing.Size(195, 22)
		Me._mnSubEdit_2.Text = "ﾊﾟｰﾂ消去"
		'
		'_mnSubEdit_3
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_3, CType(3, Short))
		Me._mnSubEdit_3.Name = "_mnSubEdit_3"
		Me._mnSubEdit_3.Size = New System.Drawing.Size(195, 22)
		Me._mnSubEdit_3.Text = "消去取り消し"
		'
		'_mnSubEdit_4
		'
		Me._mnSubEdit_4.Name = "_mnSubEdit_4"
		Me._mnSubEdit_4.Size = New System.Drawing.Size(192, 6)
		'
		'_mnSubEdit_5
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_5, CType(5, Short))
		Me._mnSubEdit_5.Name = "_mnSubEdit_5"
		Me._mnSubEdit_5.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
		Me._mnSubEdit_5.Size = New System.Drawing.Size(195, 22)
		Me._mnSubEdit_5.Text = "切り取り"
		'
		'_mnSubEdit_6
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_6, CType(6, Short))
		Me._mnSubEdit_6.Name = "_mnSubEdit_6"
		Me._mnSubEdit_6.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
		Me._mnSubEdit_6.Size = New System.Drawing.Size(195, 22)
		Me._mnSubEdit_6.Text = "ｺﾋﾟｰ"
		'
		'_mnSubEdit_7
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_7, CType(7, Short))
		Me._mnSubEdit_7.Name = "_mnSubEdit_7"
		Me._mnSubEdit_7.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
		Me._mnSubEdit_7.Size = New System.Drawing.Size(195, 22)
		Me._mnSubEdit_7.Text = "挿入貼り付け"
		'
		'_mnSubEdit_8
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_8, CType(8, Short))
		Me._mnSubEdit_8.Name = "_mnSubEdit_8"
		Me._mnSubEdit_8.Size = New System.Drawing.Size(195, 22)
		Me._mnSubEdit_8.Text = "末尾に貼り付け"
		'
		'_mnSubEdit_9
		'
		Me._mnSubEdit_9.Name = "_mnSubEdit_9"
		Me._mnSubEdit_9.Size = New System.Drawing.Size(192, 6)
		'
		'_mnSubEdit_10
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_10, CType(10, Short))
		Me._mnSubEdit_10.Name = "_mnSubEdit_10"
		Me._mnSubEdit_10.Size = New System.Drawing.Size(195, 22)
		Me._mnSubEdit_10.Text = "上へ移動"
		'
		'_mnSubEdit_11
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_11, CType(11, Short))
		Me._mnSubEdit_11.Name = "_mnSubEdit_11"
		Me._mnSubEdit_11.Size = New System.Drawing.Size(195, 22)
		Me._mnSubEdit_11.Text = "下へ移動"
		'
		'_mnSubEdit_12
		'
		Me._mnSubEdit_12.Name = "_mnSubEdit_12"
		Me._mnSubEdit_12.Size = New System.Drawing.Size(192, 6)
		'
		'_mnSubEdit_13
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_13, CType(13, Short))
		Me._mnSubEdit_13.Name = "_mnSubEdit_13"
		Me._mnSubEdit_13.Size = New System.Drawing.Size(195, 22)
		Me._mnSubEdit_13.Text = "取り付け設定"
		'
		'_mnSubEdit_14
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_14, CType(14, Short))
		Me._mnSubEdit_14.Name = "_mnSubEdit_14"
		Me._mnSubEdit_14.Size = New System.Drawing.Size(195, 22)
		Me._mnSubEdit_14.Text = "取り付け +1"
		'
		'_mnSubEdit_15
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_15, CType(15, Short))
		Me._mnSubEdit_15.Name = "_mnSubEdit_15"
		Me._mnSubEdit_15.Size = New System.Drawing.Size(195, 22)
		Me._mnSubEdit_15.Text = "取り付け -1"
		'
		'_mnSubEdit_16
		'
		Me._mnSubEdit_16.Name = "_mnSubEdit_16"
		Me._mnSubEdit_16.Size = New System.Drawing.Size(192, 6)
		'
		'_mnSubEdit_17
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_17, CType(17, Short))
		Me._mnSubEdit_17.Name = "_mnSubEdit_17"
		Me._mnSubEdit_17.Size = New System.Drawing.Size(195, 22)
		Me._mnSubEdit_17.Text = "Layer"
		'
		'_mnSubEdit_18
		'
		Me._mnSubEdit_18.Name = "_mnSubEdit_18"
		Me._mnSubEdit_18.Size = New System.Drawing.Size(192, 6)
		'
		'_mnSubEdit_19
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_19, CType(19, Short))
		Me._mnSubEdit_19.Name = "_mnSubEdit_19"
		Me._mnSubEdit_19.Size = New System.Drawing.Size(195, 22)
		Me._mnSubEdit_19.Text = "ﾊﾟｰﾂ結合"
		'
		'_mnSubEdit_20
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_20, CType(20, Short))
		Me._mnSubEdit_20.Name = "_mnSubEdit_20"
		Me._mnSubEdit_20.Size = New System.Drawing.Size(195, 22)
		Me._mnSubEdit_20.Text = "ﾊﾟｰﾂ分割"
		'
		'_mnSubEdit_21
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_21, CType(21, Short))
		Me._mnSubEdit_21.Name = "_mnSubEdit_21"
		Me._mnSubEdit_21.Size = New System.Drawing.Size(195, 22)
		Me._mnSubEdit_21.Text = "Reset Devide"
		'
		'_mnSubEdit_22
		'
		Me._mnSubEdit_22.Name = "_mnSubEdit_22"
		Me._mnSubEdit_22.Size = New System.Drawing.Size(192, 6)
		'
		'_mnSubEdit_23
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_23, CType(23, Short))
		Me._mnSubEdit_23.Name = "_mnSubEdit_23"
		Me._mnSubEdit_23.Size = New System.Drawing.Size(195, 22)
		Me._mnSubEdit_23.Text = "ﾎﾞｯｸｽ編集"
		'
		'_mnSubEdit_24
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_24, CType(24, Short))
		Me._mnSubEdit_24.Name = "_mnSubEdit_24"
		Me._mnSubEdit_24.Size = New System.Drawing.Size(195, 22)
		Me._mnSubEdit_24.Text = "ﾄｰﾁ編集"
		'
		'_mnSubEdit_25
		'
		Me._mnSubEdit_25.Name = "_mnSubEdit_25"
		Me._mnSubEdit_25.Size = New System.Drawing.Size(192, 6)
		'
		'_mnSubEdit_26
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_26, CType(26, Short))
		Me._mnSubEdit_26.Name = "_mnSubEdit_26"
		Me._mnSubEdit_26.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
		Me._mnSubEdit_26.Size = New System.Drawing.Size(195, 22)
		Me._mnSubEdit_26.Text = "SelAll"
		'
		'mnDisp
		'
		Me.mnDisp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSubDisp_0, Me._mnSubDisp_1, Me._mnSubDisp_2, Me._mnSubDisp_3})
		Me.mnDisp.Name = "mnDisp"
		Me.mnDisp.Size = New System.Drawing.Size(44, 22)
		Me.mnDisp.Text = "表示"
		'
		'_mnSubDisp_0
		'
		Me.mnSubDisp.SetIndex(Me._mnSubDisp_0, CType(0, Short))
		Me._mnSubDisp_0.Name = "_mnSubDisp_0"
		Me._mnSubDisp_0.Size = New System.Drawing.Size(130, 22)
		Me._mnSubDisp_0.Text = "ﾛﾎﾞｯﾄ表示"
		'
		'_mnSubDisp_1
		'
		Me.mnSubDisp.SetIndex(Me._mnSubDisp_1, CType(1, Short))
		Me._mnSubDisp_1.Name = "_mnSubDisp_1"
		Me._mnSubDisp_1.Size = New System.Drawing.Size(130, 22)
		Me._mnSubDisp_1.Text = "ﾜｰｸ表示"
		'
		'_mnSubDisp_2
		'
		Me._mnSubDisp_2.Name = "_mnSubDisp_2"
		Me._mnSubDisp_2.Size = New System.Drawing.Size(127, 6)
		'
		'_mnSubDisp_3
		'
		Me.mnSubDisp.SetIndex(Me._mnSubDisp_3, CType(3, Short))
		Me._mnSubDisp_3.Name = "_mnSubDisp_3"
		Me._mnSubDisp_3.Size = New System.Drawing.Size(130, 22)
		Me._mnSubDisp_3.Text = "ﾌﾟﾚﾋﾞｭｰ"
		'
		'mnAlign
		'
		Me.mnAlign.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSubAlign_0, Me._mnSubAlign_1, Me._mnSubAlign_2, Me._mnSubAlign_3, Me._mnSubAlign_4, Me._mnSubAlign_5, Me._mnSubAlign_6})
		Me.mnAlign.Name = "mnAlign"
		Me.mnAlign.Size = New System.Drawing.Size(68, 22)
		Me.mnAlign.Text = "位置調整"
		'
		'_mnSubAlign_0
		'
		Me.mnSubAlign.SetIndex(Me._mnSubAlign_0, CType(0, Short))
		Me._mnSubAlign_0.Name = "_mnSubAlign_0"
		Me._mnSubAlign_0.Size = New System.Drawing.Size(166, 22)
		Me._mnSubAlign_0.Text = "ﾚｲｱｳﾄ"
		'
		'_mnSubAlign_1
		'
		Me.mnSubAlign.SetIndex(Me._mnSubAlign_1, CType(1, Short))
		Me._mnSubAlign_1.Name = "_mnSubAlign_1"
		Me._mnSubAlign_1.Size = New System.Drawing.Size(166, 22)
		Me._mnSubAlign_1.Text = "位置合わせ"
		'
		'_mnSubAlign_2
		'
		Me.mnSubAlign.SetIndex(Me._mnSubAlign_2, CType(2, Short))
		Me._mnSubAlign_2.Name = "_mnSubAlign_2"
		Me._mnSubAlign_2.Size = New System.Drawing.Size(166, 22)
		Me._mnSubAlign_2.Text = "ﾎﾟｼﾞｼｮﾅ機差補正"
		'
		'_mnSubAlign_3
		'
		Me._mnSubAlign_3.Name = "_mnSubAlign_3"
		Me._mnSubAlign_3.Size = New System.Drawing.Size(163, 6)
		'
		'_mnSubAlign_4
		'
		Me.mnSubAlign.SetIndex(Me._mnSubAlign_4, CType(4, Short))
		Me._mnSubAlign_4.Name = "_mnSubAlign_4"
		Me._mnSubAlign_4.Size = New System.Drawing.Size(166, 22)
		Me._mnSubAlign_4.Text = "調整解除"
		'
		'_mnSubAlign_5
		'
		Me._mnSubAlign_5.Name = "_mnSubAlign_5"
		Me._mnSubAlign_5.Size = New System.Drawing.Size(163, 6)
		'
		'_mnSubAlign_6
		'
		Me.mnSubAlign.SetIndex(Me._mnSubAlign_6, CType(6, Short))
		Me._mnSubAlign_6.Name = "_mnSubAlign_6"
		Me._mnSubAlign_6.Size = New System.Drawing.Size(166, 22)
		Me._mnSubAlign_6.Text = "形状単純化"
		'
		'mnTool
		'
		Me.mnTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSubTool_0, Me._mnSubTool_1})
		Me.mnTool.Name = "mnTool"
		Me.mnTool.Size = New System.Drawing.Size(38, 22)
		Me.mnTool.Text = "ﾂｰﾙ"
		'
		'_mnSubTool_0
		'
		Me.mnSubTool.SetIndex(Me._mnSubTool_0, CType(0, Short))
		Me._mnSubTool_0.Name = "_mnSubTool_0"
		Me._mnSubTool_0.Size = New System.Drawing.Size(124, 22)
		Me._mnSubTool_0.Text = "詳細設定"
		'
		'_mnSubTool_1
		'
		Me.mnSubTool.SetIndex(Me._mnSubTool_1, CType(1, Short))
		Me._mnSubTool_1.Name = "_mnSubTool_1"
		Me._mnSubTool_1.Size = New System.Drawing.Size(124, 22)
		Me._mnSubTool_1.Text = "情報表示"
		'
		'mnHelp
		'
		Me.mnHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSubHelp_0, Me._mnSubHelp_1, Me._mnSubHelp_2})
		Me.mnHelp.Name = "mnHelp"
		Me.mnHelp.Size = New System.Drawing.Size(44, 22)
		Me.mnHelp.Text = "ﾍﾙﾌﾟ"
		'
		'_mnSubHelp_0
		'
		Me.mnSubHelp.SetIndex(Me._mnSubHelp_0, CType(0, Short))
		Me._mnSubHelp_0.Name = "_mnSubHelp_0"
		Me._mnSubHelp_0.Size = New System.Drawing.Size(142, 22)
		Me._mnSubHelp_0.Text = "ﾍﾙﾌﾟ"
		'
		'_mnSubHelp_1
		'
		Me._mnSubHelp_1.Name = "_mnSubHelp_1"
		Me._mnSubHelp_1.Size = New System.Drawing.Size(139, 6)
		'
		'_mnSubHelp_2
		'
		Me.mnSubHelp.SetIndex(Me._mnSubHelp_2, CType(2, Short))
		Me._mnSubHelp_2.Name = "_mnSubHelp_2"
		Me._mnSubHelp_2.Size = New System.Drawing.Size(142, 22)
		Me._mnSubHelp_2.Text = "ﾊﾞｰｼﾞｮﾝ情報"
		'
		'tlbMake
		'
		Me.tlbMake.BackColor = System.Drawing.SystemColors.ControlLight
		Me.tlbMake.ImageList = Me.imgMake
		Me.tlbMake.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._tlbMake_Button1, Me._tlbMake_Button2, Me._tlbMake_Button3, Me._tlbMake_Button4, Me._tlbMake_Button5, Me._tlbMake_Button6, Me._tlbMake_Button7, Me._tlbMake_Button8, Me._tlbMake_Button9, Me._tlbMake_Button10, Me._tlbMake_Button11, Me._tlbMake_Button12, Me._tlbMake_Button13, Me._tlbMake_Button14, Me._tlbMake_Button15, Me._tlbMake_Button16, Me._tlbMake_Button17, Me._tlbMake_Button18, Me._tlbMake_Button19, Me._tlbMake_Button20, Me._tlbMake_Button21, Me._tlbMake_Button22, Me._tlbMake_Button23, Me._tlbMake_Button24, Me._tlbMake_Button25, Me._tlbMake_Button26, Me._tlbMake_Button27, Me._tlbMake_Button28, Me._tlbMake_Button29, Me._tlbMake_Button30, Me._tlbMake_Button31, Me._tlbMake_Button32, Me._tlbMake_Button33, Me._tlbMake_Button34})
		Me.tlbMake.Location = New System.Drawing.Point(0, 26)
		Me.tlbMake.Name = "tlbMake"
		Me.tlbMake.Size = New System.Drawing.Size(931, 29)
		Me.tlbMake.TabIndex = 4
		'
		'imgMake
		'
		FillBlankImages(Me.imgMake, 28) ' the comctl image-list stream cannot travel in a resource here: blank images
		Me.imgMake.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.imgMake.Images.SetKeyName(0, "")
		Me.imgMake.Images.SetKeyName(1, "")
		Me.imgMake.Images.SetKeyName(2, "")
		Me.imgMake.Images.SetKeyName(3, "")
		Me.imgMake.Images.SetKeyName(4, "")
		Me.imgMake.Images.SetKeyName(5, "")
		Me.imgMake.Images.SetKeyName(6, "")
		Me.imgMake.Images.SetKeyName(7, "")
		Me.imgMake.Images.SetKeyName(8, "")
		Me.imgMake.Images.SetKeyName(9, "")
		Me.imgMake.Images.SetKeyName(10, "")
		Me.imgMake.Images.SetKeyName(11, "")
		Me.imgMake.Images.SetKeyName(12, "")
		Me.imgMake.Images.SetKeyName(13, "")
		Me.imgMake.Images.SetKeyName(14, "")
		Me.imgMake.Images.SetKeyName(15, "")
		Me.imgMake.Images.SetKeyName(16, "")
		Me.imgMake.Images.SetKeyName(17, "")
		Me.imgMake.Images.SetKeyName(18, "")
		Me.imgMake.Images.SetKeyName(19, "")
		Me.imgMake.Images.SetKeyName(20, "")
		Me.imgMake.Images.SetKeyName(21, "")
		Me.imgMake.Images.SetKeyName(22, "")
		Me.imgMake.Images.SetKeyName(23, "")
		Me.imgMake.Images.SetKeyName(24, "")
		Me.imgMake.Images.SetKeyName(25, "")
		Me.imgMake.Images.SetKeyName(26, "")
		Me.imgMake.Images.SetKeyName(27, "")
		'
		'_tlbMake_Button1
		'
		Me._tlbMake_Button1.AutoSize = False
		Me._tlbMake_Button1.ImageIndex = 0
		Me._tlbMake_Button1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tlbMake_Button1.Name = "_tlbMake_Button1"
		Me._tlbMake_Button1.Size = New System.Drawing.Size(27, 26)
		Me._tlbMake_Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'_tlbMake_Button2
		'
		Me._tlbMake_Button2.AutoSize = False
		Me._tlbMake_Button2.ImageIndex = 1
		Me._tlbMake_Button2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tlbMake_Button2.Name = "_tlbMake_Button2"
		Me._tlbMake_Button2.Size = New System.Drawing.Size(27, 26)
		Me._tlbMake_Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'_tlbMake_Button3
		'
		Me._tlbMake_Button3.AutoSize = False
		Me._tlbMake_Button3.ImageIndex = 2
		Me._tlbMake_Button3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tlbMake_Button3.Name = "_tlbMake_Button3"
		Me._tlbMake_Button3.Size = New System.Drawing.Size(27, 26)
		Me._tlbMake_Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'_tlbMake_Button4
		'
		Me._tlbMake_Button4.AutoSize = False
		Me._tlbMake_Button4.ImageIndex = 3
		Me._tlbMake_Button4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tlbMake_Button4.Name = "_tlbMake_Button4"
		Me._tlbMake_Button4.Size = New System.Drawing.Size(27, 26)
		Me._tlbMake_Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'_tlbMake_Button5
		'
		Me._tlbMake_Button5.AutoSize = False
		Me._tlbMake_Button5.ImageIndex = 4
		Me._tlbMake_Button5.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tlbMake_Button5.Name = "_tlbMake_Button5"
		Me._tlbMake_Button5.Size = New System.Drawing.Size(27, 26)
		Me._tlbMake_Button5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'_tlbMake_Button6
		'
		Me._tlbMake_Button6.AutoSize = False
		Me._tlbMake_Button6.Name = "_tlbMake_Button6"
		Me._tlbMake_Button6.Size = New System.Drawing.Size(27, 26)
		'
		'_tlbMake_Button7
		'
		Me._tlbMake_Button7.AutoSize = False
		Me._tlbMake_Button7.ImageIndex = 5
		Me._tlbMake_Button7.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tlbMake_Button7.Name = "_tlbMake_Button7"
		Me._tlbMake_Button7.Size = New System.Drawing.Size(27, 26)
		Me._tlbMake_Button7.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'_tlbMake_Button8
		'
		Me._tlbMake_Button8.AutoSize = False
		Me._tlbMake_Button8.ImageIndex = 6
		Me._tlbMake_Button8.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tlbMake_Button8.Name = "_tlbMake_Button8"
		Me._tlbMake_Button8.Size = New System.Drawing.Size(27, 26)
		Me._tlbMake_Button8.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'_tlbMake_Button9
		'
		Me._tlbMake_Button9.AutoSize = False
		Me._tlbMake_Button9.Name = "_tlbMake_Button9"
		Me._tlbMake_Button9.Size = New System.Drawing.Size(27, 26)
		'
		'_tlbMake_Button10
		'
		Me._tlbMake_Button10.AutoSize = False
		Me._tlbMake_Button10.ImageIndex = 7
		Me._tlbMake_Button10.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tlbMake_Button10.Name = "_tlbMake_Button10"
		Me._tlbMake_Button10.Size = New System.Drawing.Size(27, 26)
		Me._tlbMake_Button10.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'_tlbMake_Button11
		'
		Me._tlbMake_Button11.AutoSize = False
		Me._tlbMake_Button11.ImageIndex = 8
		Me._tlbMake_Button11.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tlbMake_Button11.Name = "_tlbMake_Button11"
		Me._tlbMake_Button11.Size = New System.Drawing.Size(27, 26)
		Me._tlbMake_Button11.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'_tlbMake_Button12
		'
		Me._tlbMake_Button12.AutoSize = False
		Me._tlbMake_Button12.ImageIndex = 9
		Me._tlbMake_Button12.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tlbMake_Button12.Name = "_tlbMake_Button12"
		Me._tlbMake_Button12.Size = New System.Drawing.Size(27, 26)
		Me._tlbMake_Button12.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'_tlbMake_Button13
		'
		Me._tlbMake_Button13.AutoSize = False
		Me._tlbMake_Button13.Name = "_tlbMake_Button13"
		Me._tlbMake_Button13.Size = New System.Drawing.Size(27, 26)
		'
		'_tlbMake_Button14
		'
		Me._tlbMake_Button14.AutoSize = False
		Me._tlbMake_Button14.ImageIndex = 10
		Me._tlbMake_Button14.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tlbMake_Button14.Name = "_tlbMake_Button14"
		Me._tlbMake_Button14.Size = New System.Drawing.Size(27, 26)
		Me._tlbMake_Button14.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'_tlbMake_Button15
		'
		Me._tlbMake_Button15.AutoSize = False
		Me._tlbMake_Button15.ImageIndex = 11
		Me._tlbMake_Button15.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tlbMake_Button15.Name = "_tlbMake_Button15"
		Me._tlbMake_Button15.Size = New System.Drawing.Size(27, 26)
		Me._tlbMake_Button15.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'_tlbMake_Button16
		'
		Me._tlbMake_Button16.AutoSize = False
		Me._tlbMake_Button16.ImageIndex = 12
		Me._tlbMake_Button16.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tlbMake_Button16.Name = "_tlbMake_Button16"
		Me._tlbMake_Button16.Size = New System.Drawing.Size(27, 26)
		Me._tlbMake_Button16.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'_tlbMake_Button17
		'
		Me._tlbMake_Button17.AutoSize = False
		Me._tlbMake_Button17.ImageIndex = 13
		Me._tlbMake_Button17.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tlbMake_Button17.Name = "_tlbMake_Button17"
		Me._tlbMake_Button17.Size = New System.Drawing.Size(27, 26)
		Me._tlbMake_Button17.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'_tlbMake_Button18
		'
		Me._tlbMake_Button18.AutoSize = False
		Me._tlbMake_Button18.Name = "_tlbMake_Button18"
		Me._tlbMake_Button18.Size = New System.Drawing.Size(27, 26)
		'
		'_tlbMake_Button19
		'
		Me._tlbMake_Button19.AutoSize = False
		Me._tlbMake_Button19.ImageIndex = 14
		Me._tlbMake_Button19.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tlbMake_Button19.Name = "_tlbMake_Button19"
		Me._tlbMake_Button19.Size = New System.Drawing.Size(27, 26)
		Me._tlbMake_Button19.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'_tlbMake_Button20
		'
		Me._tlbMake_Button20.AutoSize = False
		Me._tlbMake_Button20.ImageIndex = 15
		Me._tlbMake_Button20.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tlbMake_Button20.Name = "_tlbMake_Button20"
		Me._tlbMake_Button20.Size = New System.Drawing.Size(27, 26)
		Me._tlbMake_Button20.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'_tlbMake_Button21
		'
		Me._tlbMake_Button21.AutoSize = False
		Me._tlbMake_Button21.ImageIndex = 16
		Me._tlbMake_Button21.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tlbMake_Button21.Name = "_tlbMake_Button21"
		Me._tlbMake_Button21.Size = New System.Drawing.Size(27, 26)
		Me._tlbMake_Button21.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'_tlbMake_Button22
		'
		Me._tlbMake_Button22.AutoSize = False
		Me._tlbMake_Button22.ImageIndex = 17
		Me._tlbMake_Button22.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tlbMake_Button22.Name = "_tlbMake_Button22"
		Me._tlbMake_Button22.Size = New System.Drawing.Size(27, 26)
		Me._tlbMake_Button22.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'_tlbMake_Button23
		'
		Me._tlbMake_Button23.AutoSize = False
		Me._tlbMake_Button23.ImageIndex = 18
		Me._tlbMake_Button23.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tlbMake_Button23.Name = "_tlbMake_Button23"
		Me._tlbMake_Button23.Size = New System.Drawing.Size(27, 26)
		Me._tlbMake_Button23.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'_tlbMake_Button24
		'
		Me._tlbMake_Button24.AutoSize = False
		Me._tlbMake_Button24.ImageIndex = 19
		Me._tlbMake_Button24.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tlbMake_Button24.Name = "_tlbMake_Button24"
		Me._tlbMake_Button24.Size = New System.Drawing.Size(27, 26)
		Me._tlbMake_Button24.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'_tlbMake_Button25
		'
		Me._tlbMake_Button25.AutoSize = False
		Me._tlbMake_Button25.ImageIndex = 20
		Me._tlbMake_Button25.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tlbMake_Button25.Name = "_tlbMake_Button25"
		Me._tlbMake_Button25.Size = New System.Drawing.Size(27, 26)
		Me._tlbMake_Button25.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'_tlbMake_Button26
		'
		Me._tlbMake_Button26.AutoSize = False
		Me._tlbMake_Button26.ImageIndex = 21
		Me._tlbMake_Button26.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tlbMake_Button26.Name = "_tlbMake_Button26"
		Me._tlbMake_Button26.Size = New System.Drawing.Size(27, 26)
		Me._tlbMake_Button26.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'_tlbMake_Button27
		'
		Me._tlbMake_Button27.AutoSize = False
		Me._tlbMake_Button27.Name = "_tlbMake_Button27"
		Me._tlbMake_Button27.Size = New System.Drawing.Size(27, 26)
		'
		'_tlbMake_Button28
		'
		Me._tlbMake_Button28.AutoSize = False
		Me._tlbMake_Button28.ImageIndex = 22
		Me._tlbMake_Button28.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tlbMake_Button28.Name = "_tlbMake_Button28"
		Me._tlbMake_Button28.Size = New System.Drawing.Size(27, 26)
		Me._tlbMake_Button28.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'_tlbMake_Button29
		'
		Me._tlbMake_Button29.AutoSize = False
		Me._tlbMake_Button29.ImageIndex = 23
		Me._tlbMake_Button29.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tlbMake_Button29.Name = "_tlbMake_Button29"
		Me._tlbMake_Button29.Size = New System.Drawing.Size(27, 26)
		Me._tlbMake_Button29.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'_tlbMake_Button30
		'
		Me._tlbMake_Button30.AutoSize = False
		Me._tlbMake_Button30.Name = "_tlbMake_Button30"
		Me._tlbMake_Button30.Size = New System.Drawing.Size(27, 26)
		'
		'_tlbMake_Button31
		'
		Me._tlbMake_Button31.AutoSize = False
		Me._tlbMake_Button31.ImageIndex = 24
		Me._tlbMake_Button31.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tlbMake_Button31.Name = "_tlbMake_Button31"
		Me._tlbMake_Button31.Size = New System.Drawing.Size(27, 26)
		Me._tlbMake_Button31.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'_tlbMake_Button32
		'
		Me._tlbMake_Button32.AutoSize = False
		Me._tlbMake_Button32.ImageIndex = 25
		Me._tlbMake_Button32.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tlbMake_Button32.Name = "_tlbMake_Button32"
		Me._tlbMake_Button32.Size = New System.Drawing.Size(27, 26)
		Me._tlbMake_Button32.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'_tlbMake_Button33
		'
		Me._tlbMake_Button33.AutoSize = False
		Me._tlbMake_Button33.ImageIndex = 26
		Me._tlbMake_Button33.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tlbMake_Button33.Name = "_tlbMake_Button33"
		Me._tlbMake_Button33.Size = New System.Drawing.Size(27, 26)
		Me._tlbMake_Button33.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'_tlbMake_Button34
		'
		Me._tlbMake_Button34.AutoSize = False
		Me._tlbMake_Button34.ImageIndex = 27
		Me._tlbMake_Button34.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tlbMake_Button34.Name = "_tlbMake_Button34"
		Me._tlbMake_Button34.Size = New System.Drawing.Size(27, 26)
		Me._tlbMake_Button34.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'stbLayout
		'
		Me.stbLayout.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.stbLayout.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._stbLayout_Panel1, Me._stbLayout_Panel2})
		Me.stbLayout.Location = New System.Drawing.Point(0, 420)
		Me.stbLayout.Name = "stbLayout"
		Me.stbLayout.Size = New System.Drawing.Size(931, 22)
		Me.stbLayout.TabIndex = 3
		'
		'_stbLayout_Panel1
		'
		Me._stbLayout_Panel1.AutoSize = False
		Me._stbLayout_Panel1.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me._stbLayout_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me._stbLayout_Panel1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._stbLayout_Panel1.Margin = New System.Windows.Forms.Padding(0)
		Me._stbLayout_Panel1.Name = "_stbLayout_Panel1"
		Me._stbLayout_Panel1.Size = New System.Drawing.Size(134, 22)
		Me._stbLayout_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'_stbLayout_Panel2
		'
		Me._stbLayout_Panel2.AutoSize = False
		Me._stbLayout_Panel2.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me._stbLayout_Panel2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me._stbLayout_Panel2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._stbLayout_Panel2.Margin = New System.Windows.Forms.Padding(0)
		Me._stbLayout_Panel2.Name = "_stbLayout_Panel2"
		Me._stbLayout_Panel2.Size = New System.Drawing.Size(134, 22)
		Me._stbLayout_Panel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'txtName
		'
		Me.txtName.AcceptsReturn = True
		Me.txtName.BackColor = System.Drawing.SystemColors.Window
		Me.txtName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtName.Location = New System.Drawing.Point(74, 64)
		Me.txtName.MaxLength = 0
		Me.txtName.Name = "txtName"
		Me.txtName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtName.Size = New System.Drawing.Size(265, 20)
		Me.txtName.TabIndex = 1
		'
		'sysInfo
		'
		Me.sysInfo.Enabled = True
		Me.sysInfo.Location = New System.Drawing.Point(336, 336)
		Me.sysInfo.Name = "sysInfo"
		Me.sysInfo.OcxState = CType(resources.GetObject("sysInfo.OcxState"), System.Windows.Forms.AxHost.State)
		Me.sysInfo.Size = New System.Drawing.Size(38, 38)
		Me.sysInfo.TabIndex = 5
		'
		'cdgLayoutOpen
		'
		'
		'cdgLayoutSave
		'
		'
		'lblName
		'
		Me.lblName.AutoSize = True
		Me.lblName.BackColor = System.Drawing.SystemColors.Control
		Me.lblName.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblName.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblName.Location = New System.Drawing.Point(3, 65)
		Me.lblName.Name = "lblName"
		Me.lblName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblName.Size = New System.Drawing.Size(62, 13)
		Me.lblName.TabIndex = 2
		Me.lblName.Text = "Comment"
		Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'_HelpProvider
		'
		'
		'dg
		'
		Me.dg.AllowUserToAddRows = False
		Me.dg.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
		Me.dg.Location = New System.Drawing.Point(8, 88)
		Me.dg.Name = "dg"
		Me.dg.RowTemplate.Height = 21
		Me.dg.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
		Me.dg.Size = New System.Drawing.Size(230, 88)
		Me.dg.TabIndex = 7
		'
		'frmMake
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(931, 442)
		Me.Controls.Add(Me.dg)
		Me.Controls.Add(Me.tlbMake)
		Me.Controls.Add(Me.stbLayout)
		Me.Controls.Add(Me.txtName)
		Me.Controls.Add(Me.sysInfo)
		Me.Controls.Add(Me.lblName)
		Me.Controls.Add(Me._MainMenu)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(11, 30)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmMake"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "新規作成"
		Me._MainMenu.ResumeLayout(False)
		Me._MainMenu.PerformLayout()
		Me.tlbMake.ResumeLayout(False)
		Me.tlbMake.PerformLayout()
		Me.stbLayout.ResumeLayout(False)
		Me.stbLayout.PerformLayout()
		CType(Me.sysInfo, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.mnSubAlign, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.mnSubDisp, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.mnSubEdit, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.mnSubFile, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.mnSubHelp, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.mnSubTool, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dg, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
