Partial Class frmView
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナ生成コード "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmView))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me._MainMenu = New System.Windows.Forms.MenuStrip
        Me.mnFile = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubFile_0 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubFile_1 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubFile_2 = New System.Windows.Forms.ToolStripSeparator
        Me._mnSubFile_3 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubFile_4 = New System.Windows.Forms.ToolStripSeparator
        Me._mnSubFile_5 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnDisp = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubDisp_0 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubDisp_1 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubDisp_2 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubDisp_3 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubDisp_4 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubDisp_5 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubDisp_6 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubDisp_7 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubDisp_8 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubSepartor_0 = New System.Windows.Forms.ToolStripSeparator
        Me._mnSubDisp_9 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubDisp_10 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubDisp_11 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubSepartor_1 = New System.Windows.Forms.ToolStripSeparator
        Me._mnSubDisp_12 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubSepartor_2 = New System.Windows.Forms.ToolStripSeparator
        Me._mnSubDisp_13 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnLayer = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubLayer_0 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubLayer_1 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubLayer_2 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubLayer_3 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubLayer_4 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubLayer_5 = New System.Windows.Forms.ToolStripMenuItem
        Me._timConnect_1 = New System.Windows.Forms.Timer(Me.components)
        Me._timConnect_0 = New System.Windows.Forms.Timer(Me.components)
        Me.timConnect = New Microsoft.VisualBasic.Compatibility.VB6.TimerArray(Me.components)
        Me._Winsock_0 = New AxMSWinsockLib.AxWinsock
        Me._Winsock_1 = New AxMSWinsockLib.AxWinsock
        Me.Winsock = New AxWinsockArray(Me.components)
        Me._Winsock_Weld_0 = New AxMSWinsockLib.AxWinsock
        Me._Winsock_Weld_1 = New AxMSWinsockLib.AxWinsock
        Me.WinsockWeld = New AxWinsockArray(Me.components)
        Me._timConnect_Weld_0 = New System.Windows.Forms.Timer(Me.components)
        Me._timConnect_Weld_1 = New System.Windows.Forms.Timer(Me.components)
        Me.timConnectWeld = New Microsoft.VisualBasic.Compatibility.VB6.TimerArray(Me.components)
        Me._commRobot_0 = New AxMSCommLib.AxMSComm
        Me._commRobot_1 = New AxMSCommLib.AxMSComm
        Me.commRobot = New AxMSCommArray(Me.components)
        Me.pctView = New System.Windows.Forms.PictureBox
        Me.cdgViewOpen = New System.Windows.Forms.OpenFileDialog
        Me.cdgViewSave = New System.Windows.Forms.SaveFileDialog
        Me.timStart = New System.Windows.Forms.Timer(Me.components)
        Me.stbInfo = New System.Windows.Forms.StatusStrip
        Me._stbInfo_Panel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me._stbInfo_Panel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me._stbInfo_Panel3 = New System.Windows.Forms.ToolStripStatusLabel
        Me._PopupMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me._mnSubPopup_0 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubPopup_1 = New System.Windows.Forms.ToolStripSeparator
        Me._mnSubPopup_2 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubPopup_3 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubPopup_4 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubPopup_5 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubPopup_6 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubPopup_7 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubPopup_8 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubPopup_9 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubPopup_10 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubPopup_11 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubPopup_12 = New System.Windows.Forms.ToolStripSeparator
        Me._mnSubPopup_13 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubPopup_14 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSub2Mark_0 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSub2Mark_1 = New System.Windows.Forms.ToolStripSeparator
        Me._mnSub2Mark_2 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSub2Mark_3 = New System.Windows.Forms.ToolStripSeparator
        Me._mnSub2Mark_4 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSub2Mark_5 = New System.Windows.Forms.ToolStripSeparator
        Me._mnSub2Mark_6 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSub2Mark_7 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSub2Mark_8 = New System.Windows.Forms.ToolStripSeparator
        Me._mnSub2Mark_9 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubPopup_15 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubPopup_16 = New System.Windows.Forms.ToolStripSeparator
        Me._mnSubPopup_17 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSub2Joint_0 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSub2Joint_1 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubPopup_18 = New System.Windows.Forms.ToolStripSeparator
        Me._mnSubPopup_19 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSub2PartsName_0 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSub2PartsName_1 = New System.Windows.Forms.ToolStripSeparator
        Me._mnSub2PartsName_2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnSubFile = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me.mnSubLayer = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me.mnSubPopup = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me.mnSub2Joint = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me.mnSub2Mark = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me.mnSub2PartsName = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me.mnSubDisp = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me._MainMenu.SuspendLayout()
        CType(Me.timConnect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Winsock_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Winsock_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Winsock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Winsock_Weld_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Winsock_Weld_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WinsockWeld, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.timConnectWeld, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._commRobot_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._commRobot_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.commRobot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stbInfo.SuspendLayout()
        Me._PopupMenu.SuspendLayout()
        CType(Me.mnSubFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mnSubLayer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mnSubPopup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mnSub2Joint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mnSub2Mark, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mnSub2PartsName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mnSubDisp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_MainMenu
        '
        Me._MainMenu.BackColor = System.Drawing.SystemColors.ControlLight
        Me._MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnFile, Me.mnDisp, Me.mnLayer})
        Me._MainMenu.Location = New System.Drawing.Point(0, 0)
        Me._MainMenu.Name = "_MainMenu"
        Me._MainMenu.Size = New System.Drawing.Size(901, 24)
        Me._MainMenu.TabIndex = 2
        '
        'mnFile
        '
        Me.mnFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSubFile_0, Me._mnSubFile_1, Me._mnSubFile_2, Me._mnSubFile_3, Me._mnSubFile_4, Me._mnSubFile_5})
        Me.mnFile.Name = "mnFile"
        Me.mnFile.Size = New System.Drawing.Size(43, TURNGREEN_FONT_HEIGHT)
        Me.mnFile.Text = "ﾌｧｲﾙ"
        '
        'mnSubFile
        '
        '
        '_mnSubFile_0
        '
        Me.mnSubFile.SetIndex(Me._mnSubFile_0, CType(0, Short))
        Me._mnSubFile_0.Name = "_mnSubFile_0"
        Me._mnSubFile_0.Size = New System.Drawing.Size(170, 22)
        Me._mnSubFile_0.Text = "ﾏｰｸ情報を保存"
        '
        '_mnSubFile_1
        '
        Me.mnSubFile.SetIndex(Me._mnSubFile_1, CType(1, Short))
        Me._mnSubFile_1.Name = "_mnSubFile_1"
        Me._mnSubFile_1.Size = New System.Drawing.Size(170, 22)
        Me._mnSubFile_1.Text = "ﾏｰｸ情報を読み込む"
        '
        '_mnSubFile_2
        '
        Me._mnSubFile_2.Name = "_mnSubFile_2"
        Me._mnSubFile_2.Size = New System.Drawing.Size(167, 6)
        '
        '_mnSubFile_3
        '
        Me.mnSubFile.SetIndex(Me._mnSubFile_3, CType(3, Short))
        Me._mnSubFile_3.Name = "_mnSubFile_3"
        Me._mnSubFile_3.Size = New System.Drawing.Size(170, 22)
        Me._mnSubFile_3.Text = "画面保存"
        '
        '_mnSubFile_4
        '
        Me._mnSubFile_4.Name = "_mnSubFile_4"
        Me._mnSubFile_4.Size = New System.Drawing.Size(167, 6)
        '
        '_mnSubFile_5
        '
        Me.mnSubFile.SetIndex(Me._mnSubFile_5, CType(5, Short))
        Me._mnSubFile_5.Name = "_mnSubFile_5"
        Me._mnSubFile_5.Size = New System.Drawing.Size(170, 22)
        Me._mnSubFile_5.Text = "閉じる"
        '
        'mnDisp
        '
        Me.mnDisp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSubDisp_0, Me._mnSubDisp_1, Me._mnSubDisp_2, Me._mnSubDisp_3, Me._mnSubDisp_4, Me._mnSubDisp_5, Me._mnSubDisp_6, Me._mnSubDisp_7, Me._mnSubDisp_8, Me._mnSubSepartor_0, Me._mnSubDisp_9, Me._mnSubDisp_10, Me._mnSubDisp_11, Me._mnSubSepartor_1, Me._mnSubDisp_12, Me._mnSubSepartor_2, Me._mnSubDisp_13})
        Me.mnDisp.Name = "mnDisp"
        Me.mnDisp.Size = New System.Drawing.Size(57, TURNGREEN_FONT_HEIGHT)
        Me.mnDisp.Text = "Display"
        '
        'mnSubDisp
        '
        '
        '_mnSubDisp_0
        '
        Me.mnSubDisp.SetIndex(Me._mnSubDisp_0, CType(0, Short))
        Me._mnSubDisp_0.Name = "_mnSubDisp_0"
        Me._mnSubDisp_0.Size = New System.Drawing.Size(155, 22)
        Me._mnSubDisp_0.Text = "Expert"
        '
        '_mnSubDisp_1
        '
        Me.mnSubDisp.SetIndex(Me._mnSubDisp_1, CType(1, Short))
        Me._mnSubDisp_1.Name = "_mnSubDisp_1"
        Me._mnSubDisp_1.Size = New System.Drawing.Size(155, 22)
        Me._mnSubDisp_1.Text = "Setting"
        '
        '_mnSubDisp_2
        '
        Me.mnSubDisp.SetIndex(Me._mnSubDisp_2, CType(2, Short))
        Me._mnSubDisp_2.Name = "_mnSubDisp_2"
        Me._mnSubDisp_2.Size = New System.Drawing.Size(155, 22)
        Me._mnSubDisp_2.Text = "Capture"
        '
        '_mnSubDisp_3
        '
        Me.mnSubDisp.SetIndex(Me._mnSubDisp_3, CType(3, Short))
        Me._mnSubDisp_3.Name = "_mnSubDisp_3"
        Me._mnSubDisp_3.Size = New System.Drawing.Size(155, 22)
        Me._mnSubDisp_3.Text = "Recorder"
        '
        '_mnSubDisp_4
        '
        Me.mnSubDisp.SetIndex(Me._mnSubDisp_4, CType(4, Short))
        Me._mnSubDisp_4.Name = "_mnSubDisp_4"
        Me._mnSubDisp_4.Size = New System.Drawing.Size(155, 22)
        Me._mnSubDisp_4.Text = "Status"
        '
        '_mnSubDisp_5
        '
        Me.mnSubDisp.SetIndex(Me._mnSubDisp_5, CType(5, Short))
        Me._mnSubDisp_5.Name = "_mnSubDisp_5"
        Me._mnSubDisp_5.Size = New System.Drawing.Size(155, 22)
        Me._mnSubDisp_5.Text = "Pannel"
        '
        '_mnSubDisp_6
        '
        Me.mnSubDisp.SetIndex(Me._mnSubDisp_6, CType(6, Short))
        Me._mnSubDisp_6.Name = "_mnSubDisp_6"
        Me._mnSubDisp_6.Size = New System.Drawing.Size(155, 22)
        Me._mnSubDisp_6.Text = "AutoTeach"
        '
        '_mnSubDisp_7
        '
        Me.mnSubDisp.SetIndex(Me._mnSubDisp_7, CType(7, Short))
        Me._mnSubDisp_7.Name = "_mnSubDisp_7"
        Me._mnSubDisp_7.Size = New System.Drawing.Size(155, 22)
        Me._mnSubDisp_7.Text = "Fitting"
        '
        '_mnSubDisp_8
        '
        Me.mnSubDisp.SetIndex(Me._mnSubDisp_8, CType(8, Short))
        Me._mnSubDisp_8.Name = "_mnSubDisp_8"
        Me._mnSubDisp_8.Size = New System.Drawing.Size(155, 22)
        Me._mnSubDisp_8.Text = "SearchCorrect"
        '
        '_mnSubSepartor_0
        '
        Me._mnSubSepartor_0.Name = "_mnSubSepartor_0"
        Me._mnSubSepartor_0.Size = New System.Drawing.Size(152, 6)
        '
        '_mnSubDisp_9
        '
        Me.mnSubDisp.SetIndex(Me._mnSubDisp_9, CType(9, Short))
        Me._mnSubDisp_9.Name = "_mnSubDisp_9"
        Me._mnSubDisp_9.Size = New System.Drawing.Size(155, 22)
        Me._mnSubDisp_9.Text = "WeldLine"
        '
        '_mnSubDisp_10
        '
        Me.mnSubDisp.SetIndex(Me._mnSubDisp_10, CType(10, Short))
        Me._mnSubDisp_10.Name = "_mnSubDisp_10"
        Me._mnSubDisp_10.Size = New System.Drawing.Size(155, 22)
        Me._mnSubDisp_10.Text = "DispMark"
        '
        '_mnSubDisp_11
        '
        Me.mnSubDisp.SetIndex(Me._mnSubDisp_11, CType(11, Short))
        Me._mnSubDisp_11.Name = "_mnSubDisp_11"
        Me._mnSubDisp_11.Size = New System.Drawing.Size(155, 22)
        Me._mnSubDisp_11.Text = "DispMarkName"
        '
        '_mnSubSepartor_1
        '
        Me._mnSubSepartor_1.Name = "_mnSubSepartor_1"
        Me._mnSubSepartor_1.Size = New System.Drawing.Size(152, 6)
        '
        '_mnSubDisp_12
        '
        Me.mnSubDisp.SetIndex(Me._mnSubDisp_12, CType(12, Short))
        Me._mnSubDisp_12.Name = "_mnSubDisp_12"
        Me._mnSubDisp_12.Size = New System.Drawing.Size(155, 22)
        Me._mnSubDisp_12.Text = "DispToolPara"
        '
        '_mnSubSepartor_2
        '
        Me._mnSubSepartor_2.Name = "_mnSubSepartor_2"
        Me._mnSubSepartor_2.Size = New System.Drawing.Size(152, 6)
        '
        '_mnSubDisp_13
        '
        Me.mnSubDisp.SetIndex(Me._mnSubDisp_13, CType(13, Short))
        Me._mnSubDisp_13.Name = "_mnSubDisp_13"
        Me._mnSubDisp_13.Size = New System.Drawing.Size(155, 22)
        Me._mnSubDisp_13.Text = "JogByMouse"
        '
        'mnLayer
        '
        Me.mnLayer.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSubLayer_0, Me._mnSubLayer_1, Me._mnSubLayer_2, Me._mnSubLayer_3, Me._mnSubLayer_4, Me._mnSubLayer_5})
        Me.mnLayer.Name = "mnLayer"
        Me.mnLayer.Size = New System.Drawing.Size(47, TURNGREEN_FONT_HEIGHT)
        Me.mnLayer.Text = "Layer"
        '
        'mnSubLayer
        '
        '
        '_mnSubLayer_0
        '
        Me.mnSubLayer.SetIndex(Me._mnSubLayer_0, CType(0, Short))
        Me._mnSubLayer_0.Name = "_mnSubLayer_0"
        Me._mnSubLayer_0.Size = New System.Drawing.Size(108, 22)
        Me._mnSubLayer_0.Text = "Layer1"
        '
        '_mnSubLayer_1
        '
        Me.mnSubLayer.SetIndex(Me._mnSubLayer_1, CType(1, Short))
        Me._mnSubLayer_1.Name = "_mnSubLayer_1"
        Me._mnSubLayer_1.Size = New System.Drawing.Size(108, 22)
        Me._mnSubLayer_1.Text = "Layer2"
        '
        '_mnSubLayer_2
        '
        Me.mnSubLayer.SetIndex(Me._mnSubLayer_2, CType(2, Short))
        Me._mnSubLayer_2.Name = "_mnSubLayer_2"
        Me._mnSubLayer_2.Size = New System.Drawing.Size(108, 22)
        Me._mnSubLayer_2.Text = "Layer3"
        '
        '_mnSubLayer_3
        '
        Me.mnSubLayer.SetIndex(Me._mnSubLayer_3, CType(3, Short))
        Me._mnSubLayer_3.Name = "_mnSubLayer_3"
        Me._mnSubLayer_3.Size = New System.Drawing.Size(108, 22)
        Me._mnSubLayer_3.Text = "Layer4"
        '
        '_mnSubLayer_4
        '
        Me.mnSubLayer.SetIndex(Me._mnSubLayer_4, CType(4, Short))
        Me._mnSubLayer_4.Name = "_mnSubLayer_4"
        Me._mnSubLayer_4.Size = New System.Drawing.Size(108, 22)
        Me._mnSubLayer_4.Text = "Layer5"
        '
        '_mnSubLayer_5
        '
        Me.mnSubLayer.SetIndex(Me._mnSubLayer_5, CType(5, Short))
        Me._mnSubLayer_5.Name = "_mnSubLayer_5"
        Me._mnSubLayer_5.Size = New System.Drawing.Size(108, 22)
        Me._mnSubLayer_5.Text = "Layer6"
        '
        '_timConnect_1
        '
        Me.timConnect.SetIndex(Me._timConnect_1, CType(1, Short))
        Me._timConnect_1.Interval = 1500
        '
        '_timConnect_0
        '
        Me.timConnect.SetIndex(Me._timConnect_0, CType(0, Short))
        Me._timConnect_0.Interval = 1500
        '
        '_Winsock_0
        '
        Me._Winsock_0.Enabled = True
        Me.Winsock.SetIndex(Me._Winsock_0, CType(0, Short))
        Me._Winsock_0.Location = New System.Drawing.Point(8, 296)
        Me._Winsock_0.Name = "_Winsock_0"
        Me._Winsock_0.OcxState = CType(resources.GetObject("_Winsock_0.OcxState"), System.Windows.Forms.AxHost.State)
        Me._Winsock_0.Size = New System.Drawing.Size(28, 28)
        Me._Winsock_0.TabIndex = 3
        '
        '_Winsock_1
        '
        Me._Winsock_1.Enabled = True
        Me.Winsock.SetIndex(Me._Winsock_1, CType(1, Short))
        Me._Winsock_1.Location = New System.Drawing.Point(48, 296)
        Me._Winsock_1.Name = "_Winsock_1"
        Me._Winsock_1.OcxState = CType(resources.GetObject("_Winsock_1.OcxState"), System.Windows.Forms.AxHost.State)
        Me._Winsock_1.Size = New System.Drawing.Size(28, 28)
        Me._Winsock_1.TabIndex = 4
        '
        '_Winsock_Weld_0
        '
        Me._Winsock_Weld_0.Enabled = True
        Me.WinsockWeld.SetIndex(Me._Winsock_Weld_0, CType(0, Short))
        Me._Winsock_Weld_0.Location = New System.Drawing.Point(416, 341)
        Me._Winsock_Weld_0.Name = "_Winsock_Weld_0"
        Me._Winsock_Weld_0.OcxState = CType(resources.GetObject("_Winsock_Weld_0.OcxState"), System.Windows.Forms.AxHost.State)
        Me._Winsock_Weld_0.Size = New System.Drawing.Size(28, 28)
        Me._Winsock_Weld_0.TabIndex = 7
        '
        '_Winsock_Weld_1
        '
        Me._Winsock_Weld_1.Enabled = True
        Me.WinsockWeld.SetIndex(Me._Winsock_Weld_1, CType(1, Short))
        Me._Winsock_Weld_1.Location = New System.Drawing.Point(456, 341)
        Me._Winsock_Weld_1.Name = "_Winsock_Weld_1"
        Me._Winsock_Weld_1.OcxState = CType(resources.GetObject("_Winsock_Weld_1.OcxState"), System.Windows.Forms.AxHost.State)
        Me._Winsock_Weld_1.Size = New System.Drawing.Size(28, 28)
        Me._Winsock_Weld_1.TabIndex = 8
        '
        '_timConnect_Weld_0
        '
        Me.timConnectWeld.SetIndex(Me._timConnect_Weld_0, CType(0, Short))
        Me._timConnect_Weld_0.Interval = 1500
        '
        '_timConnect_Weld_1
        '
        Me.timConnectWeld.SetIndex(Me._timConnect_Weld_1, CType(1, Short))
        Me._timConnect_Weld_1.Interval = 1500
        '
        '_commRobot_0
        '
        Me._commRobot_0.Enabled = True
        Me.commRobot.SetIndex(Me._commRobot_0, CType(0, Short))
        Me._commRobot_0.Location = New System.Drawing.Point(8, 240)
        Me._commRobot_0.Name = "_commRobot_0"
        Me._commRobot_0.OcxState = CType(resources.GetObject("_commRobot_0.OcxState"), System.Windows.Forms.AxHost.State)
        Me._commRobot_0.Size = New System.Drawing.Size(VK_UP, VK_UP)
        Me._commRobot_0.TabIndex = 5
        '
        '_commRobot_1
        '
        Me._commRobot_1.Enabled = True
        Me.commRobot.SetIndex(Me._commRobot_1, CType(1, Short))
        Me._commRobot_1.Location = New System.Drawing.Point(56, 240)
        Me._commRobot_1.Name = "_commRobot_1"
        Me._commRobot_1.OcxState = CType(resources.GetObject("_commRobot_1.OcxState"), System.Windows.Forms.AxHost.State)
        Me._commRobot_1.Size = New System.Drawing.Size(VK_UP, VK_UP)
        Me._commRobot_1.TabIndex = 6
        '
        'pctView
        '
        Me.pctView.BackColor = System.Drawing.SystemColors.Control
        Me.pctView.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pctView.Cursor = System.Windows.Forms.Cursors.Default
        Me.pctView.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pctView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pctView.Location = New System.Drawing.Point(56, 184)
        Me.pctView.Name = "pctView"
        Me.pctView.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pctView.Size = New System.Drawing.Size(49, 41)
        Me.pctView.TabIndex = 0
        Me.pctView.TabStop = False
        '
        'timStart
        '
        Me.timStart.Interval = 1
        '
        'stbInfo
        '
        Me.stbInfo.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.stbInfo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._stbInfo_Panel1, Me._stbInfo_Panel2, Me._stbInfo_Panel3})
        Me.stbInfo.Location = New System.Drawing.Point(0, 689)
        Me.stbInfo.Name = "stbInfo"
        Me.stbInfo.Size = New System.Drawing.Size(901, 22)
        Me.stbInfo.TabIndex = 1
        '
        '_stbInfo_Panel1
        '
        Me._stbInfo_Panel1.AutoSize = False
        Me._stbInfo_Panel1.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._stbInfo_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._stbInfo_Panel1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._stbInfo_Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me._stbInfo_Panel1.Name = "_stbInfo_Panel1"
        Me._stbInfo_Panel1.Size = New System.Drawing.Size(301, 22)
        Me._stbInfo_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_stbInfo_Panel2
        '
        Me._stbInfo_Panel2.AutoSize = False
        Me._stbInfo_Panel2.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._stbInfo_Panel2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._stbInfo_Panel2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._stbInfo_Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me._stbInfo_Panel2.Name = "_stbInfo_Panel2"
        Me._stbInfo_Panel2.Size = New System.Drawing.Size(301, 22)
        Me._stbInfo_Panel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_stbInfo_Panel3
        '
        Me._stbInfo_Panel3.AutoSize = False
        Me._stbInfo_Panel3.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._stbInfo_Panel3.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._stbInfo_Panel3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._stbInfo_Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me._stbInfo_Panel3.Name = "_stbInfo_Panel3"
        Me._stbInfo_Panel3.Size = New System.Drawing.Size(284, 22)
        Me._stbInfo_Panel3.Spring = True
        Me._stbInfo_Panel3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._stbInfo_Panel3.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        '_PopupMenu
        '
        Me._PopupMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSubPopup_0, Me._mnSubPopup_1, Me._mnSubPopup_2, Me._mnSubPopup_3, Me._mnSubPopup_4, Me._mnSubPopup_5, Me._mnSubPopup_6, Me._mnSubPopup_7, Me._mnSubPopup_8, Me._mnSubPopup_9, Me._mnSubPopup_10, Me._mnSubPopup_11, Me._mnSubPopup_12, Me._mnSubPopup_13, Me._mnSubPopup_14, Me._mnSubPopup_15, Me._mnSubPopup_16, Me._mnSubPopup_17, Me._mnSubPopup_18, Me._mnSubPopup_19})
        Me._PopupMenu.Name = "ContextMenuStrip1"
        Me._PopupMenu.Size = New System.Drawing.Size(144, 380)
        '
        '_mnSubPopup_0
        '
        Me._mnSubPopup_0.Name = "_mnSubPopup_0"
        Me._mnSubPopup_0.Size = New System.Drawing.Size(143, 22)
        Me._mnSubPopup_0.Text = "拡大"
        '
        '_mnSubPopup_1
        '
        Me._mnSubPopup_1.Name = "_mnSubPopup_1"
        Me._mnSubPopup_1.Size = New System.Drawing.Size(140, 6)
        '
        '_mnSubPopup_2
        '
        Me._mnSubPopup_2.Name = "_mnSubPopup_2"
        Me._mnSubPopup_2.Size = New System.Drawing.Size(143, 22)
        Me._mnSubPopup_2.Text = "ﾛﾎﾞｯﾄ移動"
        '
        '_mnSubPopup_3
        '
        Me._mnSubPopup_3.Name = "_mnSubPopup_3"
        Me._mnSubPopup_3.Size = New System.Drawing.Size(143, 22)
        '
        '_mnSubPopup_4
        '
        Me._mnSubPopup_4.Name = "_mnSubPopup_4"
        Me._mnSubPopup_4.Size = New System.Drawing.Size(143, 22)
        '
        '_mnSubPopup_5
        '
        Me._mnSubPopup_5.Name = "_mnSubPopup_5"
        Me._mnSubPopup_5.Size = New System.Drawing.Size(143, 22)
        '
        '_mnSubPopup_6
        '
        Me._mnSubPopup_6.Name = "_mnSubPopup_6"
        Me._mnSubPopup_6.Size = New System.Drawing.Size(143, 22)
        '
        '_mnSubPopup_7
        '
        Me._mnSubPopup_7.Name = "_mnSubPopup_7"
        Me._mnSubPopup_7.Size = New System.Drawing.Size(143, 22)
        '
        '_mnSubPopup_8
        '
        Me._mnSubPopup_8.Name = "_mnSubPopup_8"
        Me._mnSubPopup_8.Size = New System.Drawing.Size(143, 22)
        '
        '_mnSubPopup_9
        '
        Me._mnSubPopup_9.Name = "_mnSubPopup_9"
        Me._mnSubPopup_9.Size = New System.Drawing.Size(143, 22)
        '
        '_mnSubPopup_10
        '
        Me._mnSubPopup_10.Name = "_mnSubPopup_10"
        Me._mnSubPopup_10.Size = New System.Drawing.Size(143, 22)
        '
        '_mnSubPopup_11
        '
        Me._mnSubPopup_11.Name = "_mnSubPopup_11"
        Me._mnSubPopup_11.Size = New System.Drawing.Size(143, 22)
        '
        '_mnSubPopup_12
        '
        Me._mnSubPopup_12.Name = "_mnSubPopup_12"
        Me._mnSubPopup_12.Size = New System.Drawing.Size(140, 6)
        '
        '_mnSubPopup_13
        '
        Me._mnSubPopup_13.Name = "_mnSubPopup_13"
        Me._mnSubPopup_13.Size = New System.Drawing.Size(143, 22)
        Me._mnSubPopup_13.Text = "ｶﾚﾝﾄﾏｰｸ"
        '
        '_mnSubPopup_14
        '
        Me._mnSubPopup_14.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSub2Mark_0, Me._mnSub2Mark_1, Me._mnSub2Mark_2, Me._mnSub2Mark_3, Me._mnSub2Mark_4, Me._mnSub2Mark_5, Me._mnSub2Mark_6, Me._mnSub2Mark_7, Me._mnSub2Mark_8, Me._mnSub2Mark_9})
        Me._mnSubPopup_14.Name = "_mnSubPopup_14"
        Me._mnSubPopup_14.Size = New System.Drawing.Size(143, 22)
        Me._mnSubPopup_14.Text = "ﾏｰｸを付ける"
        '
        '_mnSub2Mark_0
        '
        Me._mnSub2Mark_0.Name = "_mnSub2Mark_0"
        Me._mnSub2Mark_0.Size = New System.Drawing.Size(159, 22)
        Me._mnSub2Mark_0.Text = "座標を入力"
        '
        '_mnSub2Mark_1
        '
        Me._mnSub2Mark_1.Name = "_mnSub2Mark_1"
        Me._mnSub2Mark_1.Size = New System.Drawing.Size(156, 6)
        '
        '_mnSub2Mark_2
        '
        Me._mnSub2Mark_2.Name = "_mnSub2Mark_2"
        Me._mnSub2Mark_2.Size = New System.Drawing.Size(159, 22)
        Me._mnSub2Mark_2.Text = "ｴｯｼﾞにﾏｰｸ"
        '
        '_mnSub2Mark_3
        '
        Me._mnSub2Mark_3.Name = "_mnSub2Mark_3"
        Me._mnSub2Mark_3.Size = New System.Drawing.Size(156, 6)
        '
        '_mnSub2Mark_4
        '
        Me._mnSub2Mark_4.Name = "_mnSub2Mark_4"
        Me._mnSub2Mark_4.Size = New System.Drawing.Size(159, 22)
        Me._mnSub2Mark_4.Text = "ｶﾚﾝﾄとﾏｳｽの中点"
        '
        '_mnSub2Mark_5
        '
        Me._mnSub2Mark_5.Name = "_mnSub2Mark_5"
        Me._mnSub2Mark_5.Size = New System.Drawing.Size(156, 6)
        '
        '_mnSub2Mark_6
        '
        Me._mnSub2Mark_6.Name = "_mnSub2Mark_6"
        Me._mnSub2Mark_6.Size = New System.Drawing.Size(159, 22)
        Me._mnSub2Mark_6.Text = "中心にﾏｰｸ"
        '
        '_mnSub2Mark_7
        '
        Me._mnSub2Mark_7.Name = "_mnSub2Mark_7"
        Me._mnSub2Mark_7.Size = New System.Drawing.Size(159, 22)
        Me._mnSub2Mark_7.Text = "４等分にﾏｰｸ"
        '
        '_mnSub2Mark_8
        '
        Me._mnSub2Mark_8.Name = "_mnSub2Mark_8"
        Me._mnSub2Mark_8.Size = New System.Drawing.Size(156, 6)
        '
        '_mnSub2Mark_9
        '
        Me._mnSub2Mark_9.Name = "_mnSub2Mark_9"
        Me._mnSub2Mark_9.Size = New System.Drawing.Size(159, 22)
        Me._mnSub2Mark_9.Text = "ﾋﾟｯﾁ溶接"
        '
        '_mnSubPopup_15
        '
        Me._mnSubPopup_15.Name = "_mnSubPopup_15"
        Me._mnSubPopup_15.Size = New System.Drawing.Size(143, 22)
        Me._mnSubPopup_15.Text = "名前を付ける"
        '
        '_mnSubPopup_16
        '
        Me._mnSubPopup_16.Name = "_mnSubPopup_16"
        Me._mnSubPopup_16.Size = New System.Drawing.Size(140, 6)
        '
        '_mnSubPopup_17
        '
        Me._mnSubPopup_17.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSub2Joint_0, Me._mnSub2Joint_1})
        Me._mnSubPopup_17.Name = "_mnSubPopup_17"
        Me._mnSubPopup_17.Size = New System.Drawing.Size(143, 22)
        Me._mnSubPopup_17.Text = "継手ﾏｰｸ"
        '
        '_mnSub2Joint_0
        '
        Me._mnSub2Joint_0.Name = "_mnSub2Joint_0"
        Me._mnSub2Joint_0.Size = New System.Drawing.Size(98, 22)
        Me._mnSub2Joint_0.Text = "平板"
        '
        '_mnSub2Joint_1
        '
        Me._mnSub2Joint_1.Name = "_mnSub2Joint_1"
        Me._mnSub2Joint_1.Size = New System.Drawing.Size(98, 22)
        Me._mnSub2Joint_1.Text = "立板"
        '
        '_mnSubPopup_18
        '
        Me._mnSubPopup_18.Name = "_mnSubPopup_18"
        Me._mnSubPopup_18.Size = New System.Drawing.Size(140, 6)
        '
        '_mnSubPopup_19
        '
        Me._mnSubPopup_19.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSub2PartsName_0, Me._mnSub2PartsName_1, Me._mnSub2PartsName_2})
        Me._mnSubPopup_19.Name = "_mnSubPopup_19"
        Me._mnSubPopup_19.Size = New System.Drawing.Size(143, 22)
        Me._mnSubPopup_19.Text = "ﾊﾟｰﾂ名を表示"
        '
        '_mnSub2PartsName_0
        '
        Me._mnSub2PartsName_0.Name = "_mnSub2PartsName_0"
        Me._mnSub2PartsName_0.Size = New System.Drawing.Size(156, 22)
        Me._mnSub2PartsName_0.Text = "ﾊﾟｰﾂ名"
        '
        '_mnSub2PartsName_1
        '
        Me._mnSub2PartsName_1.Name = "_mnSub2PartsName_1"
        Me._mnSub2PartsName_1.Size = New System.Drawing.Size(153, 6)
        '
        '_mnSub2PartsName_2
        '
        Me._mnSub2PartsName_2.Name = "_mnSub2PartsName_2"
        Me._mnSub2PartsName_2.Size = New System.Drawing.Size(156, 22)
        Me._mnSub2PartsName_2.Text = "編集画面で選択"
        '
        'frmView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(14.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(901, 711)
        Me.Controls.Add(Me.pctView)
        Me.Controls.Add(Me.stbInfo)
        Me.Controls.Add(Me._MainMenu)
        Me.Controls.Add(Me._Winsock_0)
        Me.Controls.Add(Me._Winsock_1)
        Me.Controls.Add(Me._Winsock_Weld_0)
        Me.Controls.Add(Me._Winsock_Weld_1)
        Me.Controls.Add(Me._commRobot_0)
        Me.Controls.Add(Me._commRobot_1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(11, 56)
        Me.Name = "frmView"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmView"
        Me._MainMenu.ResumeLayout(False)
        Me._MainMenu.PerformLayout()
        CType(Me.timConnect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Winsock_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Winsock_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Winsock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Winsock_Weld_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Winsock_Weld_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WinsockWeld, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.timConnectWeld, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._commRobot_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._commRobot_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.commRobot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stbInfo.ResumeLayout(False)
        Me.stbInfo.PerformLayout()
        Me._PopupMenu.ResumeLayout(False)
        CType(Me.mnSubFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnSubLayer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnSubPopup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnSub2Joint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnSub2Mark, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnSub2PartsName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnSubDisp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
