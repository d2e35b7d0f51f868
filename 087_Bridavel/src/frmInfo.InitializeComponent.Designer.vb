Partial Class frmInfo
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナによって生成されたコード "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInfo))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me._linTorch_1 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me._linTorch_0 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me._MainMenu = New System.Windows.Forms.MenuStrip
        Me.mnSearch = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubSearch_0 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubSearch_1 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubSearch_2 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubSearch_3 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubSearch_4 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubSearch_5 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubSearch_6 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubSearch_7 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubSearch_8 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubSearch_9 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubSearch_10 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubSearch_11 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubSearch_12 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubSearch_13 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnWire = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_0 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_1 = New System.Windows.Forms.ToolStripSeparator
        Me._mnSubWire_2 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_3 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_4 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_5 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_6 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_7 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_8 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_9 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_10 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_11 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_12 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_13 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_14 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_15 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_16 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_17 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_18 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_19 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_20 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_21 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_22 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_23 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_24 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_25 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_26 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_27 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_28 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_29 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_30 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_31 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_32 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_33 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_34 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_35 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_36 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_37 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_38 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_39 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_40 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_41 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubWire_42 = New System.Windows.Forms.ToolStripMenuItem
        Me.SysInfo1 = New AxSysInfoLib.AxSysInfo
        Me.wskUDP = New AxMSWinsockLib.AxWinsock
        Me._fraTab_4 = New System.Windows.Forms.GroupBox
        Me.fraSpeed3 = New System.Windows.Forms.GroupBox
        Me._optSpeed3_0 = New System.Windows.Forms.RadioButton
        Me._optSpeed3_1 = New System.Windows.Forms.RadioButton
        Me._optSpeed3_2 = New System.Windows.Forms.RadioButton
        Me._fraInfo_5 = New System.Windows.Forms.GroupBox
        Me._txtDevBtnR_14 = New System.Windows.Forms.Button
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me._txtDevBtnL_14 = New System.Windows.Forms.Button
        Me._txtDevBtnR_13 = New System.Windows.Forms.Button
        Me._txtDev_0 = New System.Windows.Forms.TextBox
        Me._txtDevBtnL_13 = New System.Windows.Forms.Button
        Me._txtDevBtnR_12 = New System.Windows.Forms.Button
        Me._txtDevBtnL_12 = New System.Windows.Forms.Button
        Me._txtDevBtnR_11 = New System.Windows.Forms.Button
        Me._txtDevBtnL_11 = New System.Windows.Forms.Button
        Me._txtDevBtnR_10 = New System.Windows.Forms.Button
        Me._txtDev_14 = New System.Windows.Forms.TextBox
        Me._txtDevBtnL_10 = New System.Windows.Forms.Button
        Me._txtDev_13 = New System.Windows.Forms.TextBox
        Me._txtDevBtnR_9 = New System.Windows.Forms.Button
        Me._txtDev_12 = New System.Windows.Forms.TextBox
        Me._txtDevBtnL_9 = New System.Windows.Forms.Button
        Me._txtDev_11 = New System.Windows.Forms.TextBox
        Me._txtDevBtnR_8 = New System.Windows.Forms.Button
        Me._txtDev_10 = New System.Windows.Forms.TextBox
        Me._txtDevBtnL_8 = New System.Windows.Forms.Button
        Me._txtDev_9 = New System.Windows.Forms.TextBox
        Me._txtDevBtnR_7 = New System.Windows.Forms.Button
        Me._txtDev_8 = New System.Windows.Forms.TextBox
        Me._txtDevBtnL_7 = New System.Windows.Forms.Button
        Me._txtDev_7 = New System.Windows.Forms.TextBox
        Me._txtDevBtnR_6 = New System.Windows.Forms.Button
        Me._txtDev_6 = New System.Windows.Forms.TextBox
        Me._txtDevBtnL_6 = New System.Windows.Forms.Button
        Me._txtDev_5 = New System.Windows.Forms.TextBox
        Me._txtDevBtnR_5 = New System.Windows.Forms.Button
        Me._txtDev_1 = New System.Windows.Forms.TextBox
        Me._txtDev_2 = New System.Windows.Forms.TextBox
        Me._txtDevBtnL_5 = New System.Windows.Forms.Button
        Me._txtDev_4 = New System.Windows.Forms.TextBox
        Me._txtDevBtnR_4 = New System.Windows.Forms.Button
        Me._txtDev_3 = New System.Windows.Forms.TextBox
        Me._txtDevBtnL_4 = New System.Windows.Forms.Button
        Me._txtDevBtnR_3 = New System.Windows.Forms.Button
        Me._txtDevBtnL_3 = New System.Windows.Forms.Button
        Me._txtDevBtnR_2 = New System.Windows.Forms.Button
        Me._txtDevBtnL_2 = New System.Windows.Forms.Button
        Me._txtDevBtnR_1 = New System.Windows.Forms.Button
        Me._txtDevBtnL_1 = New System.Windows.Forms.Button
        Me._txtDevBtnR_0 = New System.Windows.Forms.Button
        Me._txtDevBtnL_0 = New System.Windows.Forms.Button
        Me._cmdInit_1 = New System.Windows.Forms.Button
        Me._cmdInit_0 = New System.Windows.Forms.Button
        Me._lblDev_14 = New System.Windows.Forms.Label
        Me._lblDev_13 = New System.Windows.Forms.Label
        Me._lblDev_12 = New System.Windows.Forms.Label
        Me._lblDev_11 = New System.Windows.Forms.Label
        Me._lblDev_10 = New System.Windows.Forms.Label
        Me._lblDev_9 = New System.Windows.Forms.Label
        Me._lblDev_8 = New System.Windows.Forms.Label
        Me._lblDev_7 = New System.Windows.Forms.Label
        Me._lblDev_6 = New System.Windows.Forms.Label
        Me._lblDev_5 = New System.Windows.Forms.Label
        Me._lblDev_0 = New System.Windows.Forms.Label
        Me._lblDev_1 = New System.Windows.Forms.Label
        Me._lblDev_2 = New System.Windows.Forms.Label
        Me._lblDev_3 = New System.Windows.Forms.Label
        Me._lblDev_4 = New System.Windows.Forms.Label
        Me.dummy50 = New System.Windows.Forms.CheckBox
        Me._fraTab_2 = New System.Windows.Forms.GroupBox
        Me._fraInfo_10 = New System.Windows.Forms.GroupBox
        Me._txtSngl_1 = New System.Windows.Forms.TextBox
        Me._txtSngl_0 = New System.Windows.Forms.TextBox
        Me._lblSngl_0 = New System.Windows.Forms.Label
        Me._lblSngl_1 = New System.Windows.Forms.Label
        Me.fraSpeed2 = New System.Windows.Forms.GroupBox
        Me._optSpeed2_0 = New System.Windows.Forms.RadioButton
        Me._optSpeed2_1 = New System.Windows.Forms.RadioButton
        Me._optSpeed2_2 = New System.Windows.Forms.RadioButton
        Me._fraInfo_8 = New System.Windows.Forms.GroupBox
        Me._txtCrdntBtnR_8 = New System.Windows.Forms.Button
        Me._txtCrdntBtnL_8 = New System.Windows.Forms.Button
        Me._txtCrdntBtnR_7 = New System.Windows.Forms.Button
        Me._txtCrdntBtnL_7 = New System.Windows.Forms.Button
        Me._txtCrdntBtnR_6 = New System.Windows.Forms.Button
        Me._txtCrdntBtnL_6 = New System.Windows.Forms.Button
        Me._txtCrdntBtnR_5 = New System.Windows.Forms.Button
        Me._txtCrdntBtnL_5 = New System.Windows.Forms.Button
        Me._txtCrdntBtnR_4 = New System.Windows.Forms.Button
        Me._txtCrdnt_7 = New System.Windows.Forms.TextBox
        Me._txtCrdntBtnL_4 = New System.Windows.Forms.Button
        Me._txtCrdntBtnR_3 = New System.Windows.Forms.Button
        Me._txtCrdntBtnL_3 = New System.Windows.Forms.Button
        Me._txtCrdntBtnR_2 = New System.Windows.Forms.Button
        Me._txtCrdntBtnL_2 = New System.Windows.Forms.Button
        Me._txtCrdntBtnR_1 = New System.Windows.Forms.Button
        Me._txtCrdntBtnL_1 = New System.Windows.Forms.Button
        Me._txtCrdntBtnR_0 = New System.Windows.Forms.Button
        Me._txtCrdntBtnL_0 = New System.Windows.Forms.Button
        Me._txtCrdnt_6 = New System.Windows.Forms.TextBox
        Me._txtCrdnt_8 = New System.Windows.Forms.TextBox
        Me._optRCrdnt_1 = New System.Windows.Forms.RadioButton
        Me._optRCrdnt_0 = New System.Windows.Forms.RadioButton
        Me._txtCrdnt_4 = New System.Windows.Forms.TextBox
        Me._txtCrdnt_0 = New System.Windows.Forms.TextBox
        Me._txtCrdnt_1 = New System.Windows.Forms.TextBox
        Me._txtCrdnt_2 = New System.Windows.Forms.TextBox
        Me._txtCrdnt_3 = New System.Windows.Forms.TextBox
        Me._txtCrdnt_5 = New System.Windows.Forms.TextBox
        Me._lblCrdnt_6 = New System.Windows.Forms.Label
        Me._lblCrdnt_7 = New System.Windows.Forms.Label
        Me._lblCrdnt_8 = New System.Windows.Forms.Label
        Me._lblCrdnt_0 = New System.Windows.Forms.Label
        Me._lblCrdnt_1 = New System.Windows.Forms.Label
        Me._lblCrdnt_2 = New System.Windows.Forms.Label
        Me._lblCrdnt_3 = New System.Windows.Forms.Label
        Me._lblCrdnt_4 = New System.Windows.Forms.Label
        Me._lblCrdnt_5 = New System.Windows.Forms.Label
        Me.dummy30 = New System.Windows.Forms.CheckBox
        Me._fraTab_0 = New System.Windows.Forms.GroupBox
        Me._fraInfo_11 = New System.Windows.Forms.GroupBox
        Me._optRobot_1 = New System.Windows.Forms.RadioButton
        Me._optRobot_0 = New System.Windows.Forms.RadioButton
        Me.fraSpeed4 = New System.Windows.Forms.GroupBox
        Me._optSpeed4_0 = New System.Windows.Forms.RadioButton
        Me._optSpeed4_1 = New System.Windows.Forms.RadioButton
        Me._optSpeed4_2 = New System.Windows.Forms.RadioButton
        Me._fraInfo_9 = New System.Windows.Forms.GroupBox
        Me._txtCrdntBtnR_20 = New System.Windows.Forms.Button
        Me._txtCrdntBtnL_20 = New System.Windows.Forms.Button
        Me._txtCrdntBtnR_19 = New System.Windows.Forms.Button
        Me._txtCrdntBtnL_19 = New System.Windows.Forms.Button
        Me._txtCrdntBtnR_18 = New System.Windows.Forms.Button
        Me._txtCrdntBtnL_18 = New System.Windows.Forms.Button
        Me._txtCrdntBtnR_17 = New System.Windows.Forms.Button
        Me._txtCrdntBtnL_17 = New System.Windows.Forms.Button
        Me._txtCrdntBtnR_16 = New System.Windows.Forms.Button
        Me._txtCrdnt_15 = New System.Windows.Forms.TextBox
        Me._txtCrdntBtnL_16 = New System.Windows.Forms.Button
        Me._txtCrdnt_14 = New System.Windows.Forms.TextBox
        Me._txtCrdntBtnR_15 = New System.Windows.Forms.Button
        Me._txtCrdnt_13 = New System.Windows.Forms.TextBox
        Me._txtCrdntBtnL_15 = New System.Windows.Forms.Button
        Me._txtCrdnt_12 = New System.Windows.Forms.TextBox
        Me._txtCrdnt_11 = New System.Windows.Forms.TextBox
        Me._txtCrdntBtnR_14 = New System.Windows.Forms.Button
        Me._txtCrdnt_10 = New System.Windows.Forms.TextBox
        Me._txtCrdntBtnL_14 = New System.Windows.Forms.Button
        Me._txtCrdnt_9 = New System.Windows.Forms.TextBox
        Me._txtCrdntBtnR_13 = New System.Windows.Forms.Button
        Me._txtCrdnt_16 = New System.Windows.Forms.TextBox
        Me._txtCrdntBtnL_13 = New System.Windows.Forms.Button
        Me._txtCrdnt_20 = New System.Windows.Forms.TextBox
        Me._txtCrdntBtnR_12 = New System.Windows.Forms.Button
        Me._txtCrdnt_17 = New System.Windows.Forms.TextBox
        Me._txtCrdntBtnL_12 = New System.Windows.Forms.Button
        Me._txtCrdnt_18 = New System.Windows.Forms.TextBox
        Me._txtCrdntBtnR_11 = New System.Windows.Forms.Button
        Me._txtCrdnt_19 = New System.Windows.Forms.TextBox
        Me._txtCrdntBtnL_11 = New System.Windows.Forms.Button
        Me._txtCrdntBtnR_10 = New System.Windows.Forms.Button
        Me._txtCrdntBtnL_10 = New System.Windows.Forms.Button
        Me._txtCrdntBtnR_9 = New System.Windows.Forms.Button
        Me._txtCrdntBtnL_9 = New System.Windows.Forms.Button
        Me._lblCrdnt_20 = New System.Windows.Forms.Label
        Me._lblCrdnt_19 = New System.Windows.Forms.Label
        Me._lblCrdnt_18 = New System.Windows.Forms.Label
        Me._lblCrdnt_17 = New System.Windows.Forms.Label
        Me._lblCrdnt_16 = New System.Windows.Forms.Label
        Me._lblCrdnt_15 = New System.Windows.Forms.Label
        Me._lblCrdnt_14 = New System.Windows.Forms.Label
        Me._lblCrdnt_13 = New System.Windows.Forms.Label
        Me._lblCrdnt_12 = New System.Windows.Forms.Label
        Me._lblCrdnt_11 = New System.Windows.Forms.Label
        Me._lblCrdnt_10 = New System.Windows.Forms.Label
        Me._lblCrdnt_9 = New System.Windows.Forms.Label
        Me.dummy00 = New System.Windows.Forms.CheckBox
        Me._fraInfo_7 = New System.Windows.Forms.GroupBox
        Me._lblTorch_2 = New System.Windows.Forms.Label
        Me._lblTorch_1 = New System.Windows.Forms.Label
        Me._txtTorchBtnR_1 = New System.Windows.Forms.Button
        Me._txtTorchBtnL_1 = New System.Windows.Forms.Button
        Me._txtTorchBtnR_0 = New System.Windows.Forms.Button
        Me._txtTorchBtnL_0 = New System.Windows.Forms.Button
        Me.chkTorch = New System.Windows.Forms.CheckBox
        Me._txtTorch_0 = New System.Windows.Forms.TextBox
        Me._txtTorch_1 = New System.Windows.Forms.TextBox
        Me.cmdTorch = New System.Windows.Forms.Button
        Me._txtTorchVal_1 = New System.Windows.Forms.TextBox
        Me._txtTorchVal_0 = New System.Windows.Forms.TextBox
        Me._txtTorchVal_2 = New System.Windows.Forms.TextBox
        Me._lblTorch_4 = New System.Windows.Forms.Label
        Me._lblTorch_3 = New System.Windows.Forms.Label
        Me._lblTorch_0 = New System.Windows.Forms.Label
        Me._fraInfo_6 = New System.Windows.Forms.GroupBox
        Me.pos_reverse = New System.Windows.Forms.Button
        Me.cmdAngle = New System.Windows.Forms.Button
        Me._chkPosture_0 = New System.Windows.Forms.CheckBox
        Me._txtPosture_2 = New System.Windows.Forms.TextBox
        Me._chkPosture_2 = New System.Windows.Forms.CheckBox
        Me._chkPosture_1 = New System.Windows.Forms.CheckBox
        Me.cmdPosture = New System.Windows.Forms.Button
        Me._txtPosture_1 = New System.Windows.Forms.TextBox
        Me._txtPosture_0 = New System.Windows.Forms.TextBox
        Me.cmdDelJMark = New System.Windows.Forms.Button
        Me._txtPostureVal_3 = New System.Windows.Forms.TextBox
        Me._txtPostureVal_2 = New System.Windows.Forms.TextBox
        Me._txtPostureVal_1 = New System.Windows.Forms.TextBox
        Me._txtPostureVal_0 = New System.Windows.Forms.TextBox
        Me._lblPosture_4 = New System.Windows.Forms.Label
        Me._lblPosture_5 = New System.Windows.Forms.Label
        Me._lblPosture_3 = New System.Windows.Forms.Label
        Me._lblPosture_2 = New System.Windows.Forms.Label
        Me._lblPosture_1 = New System.Windows.Forms.Label
        Me._lblPosture_0 = New System.Windows.Forms.Label
        Me._lblPosture_6 = New System.Windows.Forms.Label
        Me._fraTab_1 = New System.Windows.Forms.GroupBox
        Me._fraInfo_4 = New System.Windows.Forms.GroupBox
        Me._txtCursor_11 = New System.Windows.Forms.TextBox
        Me._txtCursor_8 = New System.Windows.Forms.TextBox
        Me._txtCursor_7 = New System.Windows.Forms.TextBox
        Me._txtCursor_6 = New System.Windows.Forms.TextBox
        Me._txtCursor_9 = New System.Windows.Forms.TextBox
        Me._txtCursor_10 = New System.Windows.Forms.TextBox
        Me._lblCursor_11 = New System.Windows.Forms.Label
        Me._lblCursor_8 = New System.Windows.Forms.Label
        Me._lblCursor_7 = New System.Windows.Forms.Label
        Me._lblCursor_6 = New System.Windows.Forms.Label
        Me._lblCursor_9 = New System.Windows.Forms.Label
        Me._lblCursor_10 = New System.Windows.Forms.Label
        Me._fraInfo_3 = New System.Windows.Forms.GroupBox
        Me._txtCursor_5 = New System.Windows.Forms.TextBox
        Me._txtCursor_3 = New System.Windows.Forms.TextBox
        Me._txtCursor_0 = New System.Windows.Forms.TextBox
        Me._txtCursor_1 = New System.Windows.Forms.TextBox
        Me._txtCursor_2 = New System.Windows.Forms.TextBox
        Me._txtCursor_4 = New System.Windows.Forms.TextBox
        Me._lblCursor_3 = New System.Windows.Forms.Label
        Me._lblCursor_0 = New System.Windows.Forms.Label
        Me._lblCursor_1 = New System.Windows.Forms.Label
        Me._lblCursor_2 = New System.Windows.Forms.Label
        Me._lblCursor_5 = New System.Windows.Forms.Label
        Me._lblCursor_4 = New System.Windows.Forms.Label
        Me._fraInfo_1 = New System.Windows.Forms.GroupBox
        Me._txtMouse_0 = New System.Windows.Forms.TextBox
        Me._txtMouse_1 = New System.Windows.Forms.TextBox
        Me._txtMouse_2 = New System.Windows.Forms.TextBox
        Me._lblMouse_0 = New System.Windows.Forms.Label
        Me._lblMouse_1 = New System.Windows.Forms.Label
        Me._lblMouse_2 = New System.Windows.Forms.Label
        Me._fraInfo_2 = New System.Windows.Forms.GroupBox
        Me._txtMouse_3 = New System.Windows.Forms.TextBox
        Me._txtMouse_4 = New System.Windows.Forms.TextBox
        Me._txtMouse_5 = New System.Windows.Forms.TextBox
        Me._lblMouse_3 = New System.Windows.Forms.Label
        Me._lblMouse_4 = New System.Windows.Forms.Label
        Me._lblMouse_5 = New System.Windows.Forms.Label
        Me._fraTab_3 = New System.Windows.Forms.GroupBox
        Me.fraSpeed1 = New System.Windows.Forms.GroupBox
        Me._optSpeed1_2 = New System.Windows.Forms.RadioButton
        Me._optSpeed1_1 = New System.Windows.Forms.RadioButton
        Me._optSpeed1_0 = New System.Windows.Forms.RadioButton
        Me._fraInfo_0 = New System.Windows.Forms.GroupBox
        Me._txtAxisBtnR_14 = New System.Windows.Forms.Button
        Me._txtAxisBtnL_14 = New System.Windows.Forms.Button
        Me._txtAxisBtnR_13 = New System.Windows.Forms.Button
        Me._txtAxisBtnL_13 = New System.Windows.Forms.Button
        Me._txtAxisBtnR_12 = New System.Windows.Forms.Button
        Me._txtAxisBtnL_12 = New System.Windows.Forms.Button
        Me._txtAxisBtnR_11 = New System.Windows.Forms.Button
        Me._txtAxisBtnL_11 = New System.Windows.Forms.Button
        Me._txtAxisBtnR_10 = New System.Windows.Forms.Button
        Me._txtAxis_6 = New System.Windows.Forms.TextBox
        Me._txtAxisBtnL_10 = New System.Windows.Forms.Button
        Me._txtAxis_7 = New System.Windows.Forms.TextBox
        Me._txtAxisBtnR_9 = New System.Windows.Forms.Button
        Me._txtAxis_8 = New System.Windows.Forms.TextBox
        Me._txtAxisBtnL_9 = New System.Windows.Forms.Button
        Me._txtAxis_9 = New System.Windows.Forms.TextBox
        Me._txtAxisBtnR_8 = New System.Windows.Forms.Button
        Me._txtAxis_10 = New System.Windows.Forms.TextBox
        Me._txtAxisBtnL_8 = New System.Windows.Forms.Button
        Me._txtAxis_11 = New System.Windows.Forms.TextBox
        Me._txtAxisBtnR_7 = New System.Windows.Forms.Button
        Me._txtAxis_12 = New System.Windows.Forms.TextBox
        Me._txtAxisBtnL_7 = New System.Windows.Forms.Button
        Me._txtAxis_13 = New System.Windows.Forms.TextBox
        Me._txtAxisBtnR_6 = New System.Windows.Forms.Button
        Me._txtAxis_14 = New System.Windows.Forms.TextBox
        Me._txtAxisBtnL_6 = New System.Windows.Forms.Button
        Me._txtAxis_5 = New System.Windows.Forms.TextBox
        Me._txtAxisBtnR_5 = New System.Windows.Forms.Button
        Me._txtAxis_3 = New System.Windows.Forms.TextBox
        Me._txtAxisBtnL_5 = New System.Windows.Forms.Button
        Me._txtAxis_2 = New System.Windows.Forms.TextBox
        Me._txtAxisBtnR_4 = New System.Windows.Forms.Button
        Me._txtAxis_4 = New System.Windows.Forms.TextBox
        Me._txtAxisBtnL_4 = New System.Windows.Forms.Button
        Me._txtAxis_1 = New System.Windows.Forms.TextBox
        Me._txtAxisBtnR_3 = New System.Windows.Forms.Button
        Me._txtAxis_0 = New System.Windows.Forms.TextBox
        Me._txtAxisBtnL_3 = New System.Windows.Forms.Button
        Me._txtAxisBtnR_2 = New System.Windows.Forms.Button
        Me._txtAxisBtnL_2 = New System.Windows.Forms.Button
        Me._txtAxisBtnR_1 = New System.Windows.Forms.Button
        Me._txtAxisBtnL_1 = New System.Windows.Forms.Button
        Me._txtAxisBtnR_0 = New System.Windows.Forms.Button
        Me._txtAxisBtnL_0 = New System.Windows.Forms.Button
        Me._optRAxis_1 = New System.Windows.Forms.RadioButton
        Me._optRAxis_0 = New System.Windows.Forms.RadioButton
        Me._lblAxis_6 = New System.Windows.Forms.Label
        Me._lblAxis_7 = New System.Windows.Forms.Label
        Me._lblAxis_8 = New System.Windows.Forms.Label
        Me._lblAxis_9 = New System.Windows.Forms.Label
        Me._lblAxis_10 = New System.Windows.Forms.Label
        Me._lblAxis_11 = New System.Windows.Forms.Label
        Me._lblAxis_12 = New System.Windows.Forms.Label
        Me._lblAxis_13 = New System.Windows.Forms.Label
        Me._lblAxis_14 = New System.Windows.Forms.Label
        Me._lblAxis_5 = New System.Windows.Forms.Label
        Me._lblAxis_4 = New System.Windows.Forms.Label
        Me._lblAxis_3 = New System.Windows.Forms.Label
        Me._lblAxis_2 = New System.Windows.Forms.Label
        Me._lblAxis_1 = New System.Windows.Forms.Label
        Me._lblAxis_0 = New System.Windows.Forms.Label
        Me.dummy40 = New System.Windows.Forms.CheckBox
        Me.chkPosture = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.cmdInit = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.fraInfo = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.fraTab = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAxis = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblCrdnt = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblCursor = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblDev = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblMouse = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblPosture = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblSngl = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblTorch = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.mnSubSearch = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me.mnSubWire = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me.optRAxis = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optRCrdnt = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optRobot = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optSpeed1 = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optSpeed2 = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optSpeed3 = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optSpeed4 = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.txtAxis = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtCrdnt = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtCursor = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtDev = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtMouse = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtPosture = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtPostureVal = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtSngl = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtTorch = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtTorchVal = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.udAxis = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.udCrdnt = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.udDev = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.udTorch = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.TimerForButton = New System.Windows.Forms.Timer(Me.components)
        Me.tabInfo = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.AxMSCommArray1 = New Bridavel.AxMSCommArray(Me.components)
        Me._MainMenu.SuspendLayout()
        CType(Me.SysInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wskUDP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._fraTab_4.SuspendLayout()
        Me.fraSpeed3.SuspendLayout()
        Me._fraInfo_5.SuspendLayout()
        Me._fraTab_2.SuspendLayout()
        Me._fraInfo_10.SuspendLayout()
        Me.fraSpeed2.SuspendLayout()
        Me._fraInfo_8.SuspendLayout()
        Me._fraTab_0.SuspendLayout()
        Me._fraInfo_11.SuspendLayout()
        Me.fraSpeed4.SuspendLayout()
        Me._fraInfo_9.SuspendLayout()
        Me._fraInfo_7.SuspendLayout()
        Me._fraInfo_6.SuspendLayout()
        Me._fraTab_1.SuspendLayout()
        Me._fraInfo_4.SuspendLayout()
        Me._fraInfo_3.SuspendLayout()
        Me._fraInfo_1.SuspendLayout()
        Me._fraInfo_2.SuspendLayout()
        Me._fraTab_3.SuspendLayout()
        Me.fraSpeed1.SuspendLayout()
        Me._fraInfo_0.SuspendLayout()
        CType(Me.chkPosture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdInit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fraInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fraTab, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAxis, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCrdnt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCursor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDev, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMouse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPosture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSngl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTorch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mnSubSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mnSubWire, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optRAxis, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optRCrdnt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optRobot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optSpeed1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optSpeed2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optSpeed3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optSpeed4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAxis, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCrdnt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCursor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDev, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMouse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPosture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPostureVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSngl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTorch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTorchVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udAxis, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udCrdnt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udDev, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udTorch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabInfo.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        CType(Me.AxMSCommArray1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 13)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me._linTorch_1, Me._linTorch_0})
        Me.ShapeContainer1.Size = New System.Drawing.Size(161, 140)
        Me.ShapeContainer1.TabIndex = 215
        Me.ShapeContainer1.TabStop = False
        '
        '_linTorch_1
        '
        Me._linTorch_1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me._linTorch_1.Name = "_linTorch_1"
        Me._linTorch_1.X1 = 8
        Me._linTorch_1.X2 = 152
        Me._linTorch_1.Y1 = 53
        Me._linTorch_1.Y2 = 53
        '
        '_linTorch_0
        '
        Me._linTorch_0.BorderColor = System.Drawing.Color.Transparent
        Me._linTorch_0.BorderWidth = 2
        Me._linTorch_0.Name = "_linTorch_0"
        Me._linTorch_0.X1 = 8
        Me._linTorch_0.X2 = 152
        Me._linTorch_0.Y1 = 51
        Me._linTorch_0.Y2 = 51
        '
        '_MainMenu
        '
        Me._MainMenu.BackColor = System.Drawing.SystemColors.ControlLight
        Me._MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnSearch, Me.mnWire})
        Me._MainMenu.Location = New System.Drawing.Point(0, 0)
        Me._MainMenu.Name = "_MainMenu"
        Me._MainMenu.Size = New System.Drawing.Size(177, 24)
        Me._MainMenu.TabIndex = 214
        '
        'mnSearch
        '
        Me.mnSearch.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSubSearch_0, Me._mnSubSearch_1, Me._mnSubSearch_2, Me._mnSubSearch_3, Me._mnSubSearch_4, Me._mnSubSearch_5, Me._mnSubSearch_6, Me._mnSubSearch_7, Me._mnSubSearch_8, Me._mnSubSearch_9, Me._mnSubSearch_10, Me._mnSubSearch_11, Me._mnSubSearch_12, Me._mnSubSearch_13})
        Me.mnSearch.Name = "mnSearch"
        Me.mnSearch.Size = New System.Drawing.Size(42, 20)
        Me.mnSearch.Text = "Inch"
        '
        '_mnSubSearch_0
        '
        Me.mnSubSearch.SetIndex(Me._mnSubSearch_0, CType(0, Short))
        Me._mnSubSearch_0.Name = "_mnSubSearch_0"
        Me._mnSubSearch_0.Size = New System.Drawing.Size(100, 22)
        Me._mnSubSearch_0.Text = "1mm"
        '
        '_mnSubSearch_1
        '
        Me.mnSubSearch.SetIndex(Me._mnSubSearch_1, CType(1, Short))
        Me._mnSubSearch_1.Name = "_mnSubSearch_1"
        Me._mnSubSearch_1.Size = New System.Drawing.Size(100, 22)
        '
        '_mnSubSearch_2
        '
        Me.mnSubSearch.SetIndex(Me._mnSubSearch_2, CType(2, Short))
        Me._mnSubSearch_2.Name = "_mnSubSearch_2"
        Me._mnSubSearch_2.Size = New System.Drawing.Size(100, 22)
        '
        '_mnSubSearch_3
        '
        Me.mnSubSearch.SetIndex(Me._mnSubSearch_3, CType(3, Short))
        Me._mnSubSearch_3.Name = "_mnSubSearch_3"
        Me._mnSubSearch_3.Size = New System.Drawing.Size(100, 22)
        '
        '_mnSubSearch_4
        '
        Me.mnSubSearch.SetIndex(Me._mnSubSearch_4, CType(4, Short))
        Me._mnSubSearch_4.Name = "_mnSubSearch_4"
        Me._mnSubSearch_4.Size = New System.Drawing.Size(100, 22)
        Me._mnSubSearch_4.Text = "5mm"
        '
        '_mnSubSearch_5
        '
        Me.mnSubSearch.SetIndex(Me._mnSubSearch_5, CType(5, Short))
        Me._mnSubSearch_5.Name = "_mnSubSearch_5"
        Me._mnSubSearch_5.Size = New System.Drawing.Size(100, 22)
        '
        '_mnSubSearch_6
        '
        Me.mnSubSearch.SetIndex(Me._mnSubSearch_6, CType(6, Short))
        Me._mnSubSearch_6.Name = "_mnSubSearch_6"
        Me._mnSubSearch_6.Size = New System.Drawing.Size(100, 22)
        '
        '_mnSubSearch_7
        '
        Me.mnSubSearch.SetIndex(Me._mnSubSearch_7, CType(7, Short))
        Me._mnSubSearch_7.Name = "_mnSubSearch_7"
        Me._mnSubSearch_7.Size = New System.Drawing.Size(100, 22)
        '
        '_mnSubSearch_8
        '
        Me.mnSubSearch.SetIndex(Me._mnSubSearch_8, CType(8, Short))
        Me._mnSubSearch_8.Name = "_mnSubSearch_8"
        Me._mnSubSearch_8.Size = New System.Drawing.Size(100, 22)
        '
        '_mnSubSearch_9
        '
        Me.mnSubSearch.SetIndex(Me._mnSubSearch_9, CType(9, Short))
        Me._mnSubSearch_9.Name = "_mnSubSearch_9"
        Me._mnSubSearch_9.Size = New System.Drawing.Size(100, 22)
        '
        '_mnSubSearch_10
        '
        Me.mnSubSearch.SetIndex(Me._mnSubSearch_10, CType(10, Short))
        Me._mnSubSearch_10.Name = "_mnSubSearch_10"
        Me._mnSubSearch_10.Size = New System.Drawing.Size(100, 22)
        '
        '_mnSubSearch_11
        '
        Me.mnSubSearch.SetIndex(Me._mnSubSearch_11, CType(11, Short))
        Me._mnSubSearch_11.Name = "_mnSubSearch_11"
        Me._mnSubSearch_11.Size = New System.Drawing.Size(100, 22)
        '
        '_mnSubSearch_12
        '
        Me.mnSubSearch.SetIndex(Me._mnSubSearch_12, CType(12, Short))
        Me._mnSubSearch_12.Name = "_mnSubSearch_12"
        Me._mnSubSearch_12.Size = New System.Drawing.Size(100, 22)
        '
        '_mnSubSearch_13
        '
        Me.mnSubSearch.SetIndex(Me._mnSubSearch_13, CType(13, Short))
        Me._mnSubSearch_13.Name = "_mnSubSearch_13"
        Me._mnSubSearch_13.Size = New System.Drawing.Size(100, 22)
        '
        'mnWire
        '
        Me.mnWire.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSubWire_0, Me._mnSubWire_1, Me._mnSubWire_2, Me._mnSubWire_3, Me._mnSubWire_4, Me._mnSubWire_5, Me._mnSubWire_6, Me._mnSubWire_7, Me._mnSubWire_8, Me._mnSubWire_9, Me._mnSubWire_10, Me._mnSubWire_11, Me._mnSubWire_12, Me._mnSubWire_13, Me._mnSubWire_14, Me._mnSubWire_15, Me._mnSubWire_16, Me._mnSubWire_17, Me._mnSubWire_18, Me._mnSubWire_19, Me._mnSubWire_20, Me._mnSubWire_21, Me._mnSubWire_22, Me._mnSubWire_23, Me._mnSubWire_24, Me._mnSubWire_25, Me._mnSubWire_26, Me._mnSubWire_27, Me._mnSubWire_28, Me._mnSubWire_29, Me._mnSubWire_30, Me._mnSubWire_31, Me._mnSubWire_32, Me._mnSubWire_33, Me._mnSubWire_34, Me._mnSubWire_35, Me._mnSubWire_36, Me._mnSubWire_37, Me._mnSubWire_38, Me._mnSubWire_39, Me._mnSubWire_40, Me._mnSubWire_41, Me._mnSubWire_42})
        Me.mnWire.Name = "mnWire"
        Me.mnWire.Size = New System.Drawing.Size(43, 20)
        Me.mnWire.Text = "Wire"
        '
        '_mnSubWire_0
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_0, CType(0, Short))
        Me._mnSubWire_0.Name = "_mnSubWire_0"
        Me._mnSubWire_0.Size = New System.Drawing.Size(129, 22)
        Me._mnSubWire_0.Text = "標準に戻す"
        '
        '_mnSubWire_1
        '
        Me._mnSubWire_1.Name = "_mnSubWire_1"
        Me._mnSubWire_1.Size = New System.Drawing.Size(126, 6)
        '
        '_mnSubWire_2
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_2, CType(2, Short))
        Me._mnSubWire_2.Name = "_mnSubWire_2"
        Me._mnSubWire_2.Size = New System.Drawing.Size(129, 22)
        Me._mnSubWire_2.Text = "5mm"
        '
        '_mnSubWire_3
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_3, CType(3, Short))
        Me._mnSubWire_3.Name = "_mnSubWire_3"
        Me._mnSubWire_3.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_4
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_4, CType(4, Short))
        Me._mnSubWire_4.Name = "_mnSubWire_4"
        Me._mnSubWire_4.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_5
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_5, CType(5, Short))
        Me._mnSubWire_5.Name = "_mnSubWire_5"
        Me._mnSubWire_5.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_6
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_6, CType(6, Short))
        Me._mnSubWire_6.Name = "_mnSubWire_6"
        Me._mnSubWire_6.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_7
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_7, CType(7, Short))
        Me._mnSubWire_7.Name = "_mnSubWire_7"
        Me._mnSubWire_7.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_8
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_8, CType(8, Short))
        Me._mnSubWire_8.Name = "_mnSubWire_8"
        Me._mnSubWire_8.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_9
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_9, CType(9, Short))
        Me._mnSubWire_9.Name = "_mnSubWire_9"
        Me._mnSubWire_9.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_10
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_10, CType(10, Short))
        Me._mnSubWire_10.Name = "_mnSubWire_10"
        Me._mnSubWire_10.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_11
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_11, CType(11, Short))
        Me._mnSubWire_11.Name = "_mnSubWire_11"
        Me._mnSubWire_11.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_12
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_12, CType(12, Short))
        Me._mnSubWire_12.Name = "_mnSubWire_12"
        Me._mnSubWire_12.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_13
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_13, CType(13, Short))
        Me._mnSubWire_13.Name = "_mnSubWire_13"
        Me._mnSubWire_13.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_14
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_14, CType(14, Short))
        Me._mnSubWire_14.Name = "_mnSubWire_14"
        Me._mnSubWire_14.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_15
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_15, CType(15, Short))
        Me._mnSubWire_15.Name = "_mnSubWire_15"
        Me._mnSubWire_15.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_16
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_16, CType(16, Short))
        Me._mnSubWire_16.Name = "_mnSubWire_16"
        Me._mnSubWire_16.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_17
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_17, CType(17, Short))
        Me._mnSubWire_17.Name = "_mnSubWire_17"
        Me._mnSubWire_17.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_18
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_18, CType(18, Short))
        Me._mnSubWire_18.Name = "_mnSubWire_18"
        Me._mnSubWire_18.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_19
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_19, CType(19, Short))
        Me._mnSubWire_19.Name = "_mnSubWire_19"
        Me._mnSubWire_19.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_20
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_20, CType(20, Short))
        Me._mnSubWire_20.Name = "_mnSubWire_20"
        Me._mnSubWire_20.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_21
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_21, CType(21, Short))
        Me._mnSubWire_21.Name = "_mnSubWire_21"
        Me._mnSubWire_21.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_22
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_22, CType(22, Short))
        Me._mnSubWire_22.Name = "_mnSubWire_22"
        Me._mnSubWire_22.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_23
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_23, CType(23, Short))
        Me._mnSubWire_23.Name = "_mnSubWire_23"
        Me._mnSubWire_23.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_24
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_24, CType(24, Short))
        Me._mnSubWire_24.Name = "_mnSubWire_24"
        Me._mnSubWire_24.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_25
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_25, CType(25, Short))
        Me._mnSubWire_25.Name = "_mnSubWire_25"
        Me._mnSubWire_25.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_26
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_26, CType(26, Short))
        Me._mnSubWire_26.Name = "_mnSubWire_26"
        Me._mnSubWire_26.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_27
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_27, CType(27, Short))
        Me._mnSubWire_27.Name = "_mnSubWire_27"
        Me._mnSubWire_27.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_28
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_28, CType(28, Short))
        Me._mnSubWire_28.Name = "_mnSubWire_28"
        Me._mnSubWire_28.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_29
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_29, CType(29, Short))
        Me._mnSubWire_29.Name = "_mnSubWire_29"
        Me._mnSubWire_29.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_30
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_30, CType(30, Short))
        Me._mnSubWire_30.Name = "_mnSubWire_30"
        Me._mnSubWire_30.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_31
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_31, CType(31, Short))
        Me._mnSubWire_31.Name = "_mnSubWire_31"
        Me._mnSubWire_31.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_32
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_32, CType(32, Short))
        Me._mnSubWire_32.Name = "_mnSubWire_32"
        Me._mnSubWire_32.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_33
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_33, CType(33, Short))
        Me._mnSubWire_33.Name = "_mnSubWire_33"
        Me._mnSubWire_33.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_34
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_34, CType(34, Short))
        Me._mnSubWire_34.Name = "_mnSubWire_34"
        Me._mnSubWire_34.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_35
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_35, CType(35, Short))
        Me._mnSubWire_35.Name = "_mnSubWire_35"
        Me._mnSubWire_35.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_36
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_36, CType(36, Short))
        Me._mnSubWire_36.Name = "_mnSubWire_36"
        Me._mnSubWire_36.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_37
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_37, CType(37, Short))
        Me._mnSubWire_37.Name = "_mnSubWire_37"
        Me._mnSubWire_37.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_38
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_38, CType(38, Short))
        Me._mnSubWire_38.Name = "_mnSubWire_38"
        Me._mnSubWire_38.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_39
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_39, CType(39, Short))
        Me._mnSubWire_39.Name = "_mnSubWire_39"
        Me._mnSubWire_39.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_40
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_40, CType(40, Short))
        Me._mnSubWire_40.Name = "_mnSubWire_40"
        Me._mnSubWire_40.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_41
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_41, CType(41, Short))
        Me._mnSubWire_41.Name = "_mnSubWire_41"
        Me._mnSubWire_41.Size = New System.Drawing.Size(129, 22)
        '
        '_mnSubWire_42
        '
        Me.mnSubWire.SetIndex(Me._mnSubWire_42, CType(42, Short))
        Me._mnSubWire_42.Name = "_mnSubWire_42"
        Me._mnSubWire_42.Size = New System.Drawing.Size(129, 22)
        '
        'SysInfo1
        '
        Me.SysInfo1.Enabled = True
        Me.SysInfo1.Location = New System.Drawing.Point(232, 728)
        Me.SysInfo1.Name = "SysInfo1"
        Me.SysInfo1.OcxState = CType(resources.GetObject("SysInfo1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.SysInfo1.Size = New System.Drawing.Size(30, 30)
        Me.SysInfo1.TabIndex = 0
        '
        'wskUDP
        '
        Me.wskUDP.Enabled = True
        Me.wskUDP.Location = New System.Drawing.Point(200, 728)
        Me.wskUDP.Name = "wskUDP"
        Me.wskUDP.OcxState = CType(resources.GetObject("wskUDP.OcxState"), System.Windows.Forms.AxHost.State)
        Me.wskUDP.Size = New System.Drawing.Size(28, 28)
        Me.wskUDP.TabIndex = 1
        '
        '_fraTab_4
        '
        Me._fraTab_4.BackColor = System.Drawing.SystemColors.Control
        Me._fraTab_4.Controls.Add(Me.fraSpeed3)
        Me._fraTab_4.Controls.Add(Me._fraInfo_5)
        Me._fraTab_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraTab.SetIndex(Me._fraTab_4, CType(4, Short))
        Me._fraTab_4.Location = New System.Drawing.Point(3, 8)
        Me._fraTab_4.Name = "_fraTab_4"
        Me._fraTab_4.Padding = New System.Windows.Forms.Padding(0)
        Me._fraTab_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraTab_4.Size = New System.Drawing.Size(161, 413)
        Me._fraTab_4.TabIndex = 110
        Me._fraTab_4.TabStop = False
        '
        'fraSpeed3
        '
        Me.fraSpeed3.BackColor = System.Drawing.SystemColors.Control
        Me.fraSpeed3.Controls.Add(Me._optSpeed3_0)
        Me.fraSpeed3.Controls.Add(Me._optSpeed3_1)
        Me.fraSpeed3.Controls.Add(Me._optSpeed3_2)
        Me.fraSpeed3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSpeed3.Location = New System.Drawing.Point(0, 372)
        Me.fraSpeed3.Name = "fraSpeed3"
        Me.fraSpeed3.Padding = New System.Windows.Forms.Padding(0)
        Me.fraSpeed3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSpeed3.Size = New System.Drawing.Size(161, 41)
        Me.fraSpeed3.TabIndex = 159
        Me.fraSpeed3.TabStop = False
        Me.fraSpeed3.Text = "操作量"
        '
        '_optSpeed3_0
        '
        Me._optSpeed3_0.AutoSize = True
        Me._optSpeed3_0.BackColor = System.Drawing.SystemColors.Control
        Me._optSpeed3_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optSpeed3_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSpeed3.SetIndex(Me._optSpeed3_0, CType(0, Short))
        Me._optSpeed3_0.Location = New System.Drawing.Point(16, 16)
        Me._optSpeed3_0.Name = "_optSpeed3_0"
        Me._optSpeed3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optSpeed3_0.Size = New System.Drawing.Size(32, 17)
        Me._optSpeed3_0.TabIndex = 162
        Me._optSpeed3_0.Text = "1"
        Me._optSpeed3_0.UseVisualStyleBackColor = False
        '
        '_optSpeed3_1
        '
        Me._optSpeed3_1.AutoSize = True
        Me._optSpeed3_1.BackColor = System.Drawing.SystemColors.Control
        Me._optSpeed3_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optSpeed3_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSpeed3.SetIndex(Me._optSpeed3_1, CType(1, Short))
        Me._optSpeed3_1.Location = New System.Drawing.Point(64, 16)
        Me._optSpeed3_1.Name = "_optSpeed3_1"
        Me._optSpeed3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optSpeed3_1.Size = New System.Drawing.Size(32, 17)
        Me._optSpeed3_1.TabIndex = 161
        Me._optSpeed3_1.Text = "5"
        Me._optSpeed3_1.UseVisualStyleBackColor = False
        '
        '_optSpeed3_2
        '
        Me._optSpeed3_2.AutoSize = True
        Me._optSpeed3_2.BackColor = System.Drawing.SystemColors.Control
        Me._optSpeed3_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optSpeed3_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSpeed3.SetIndex(Me._optSpeed3_2, CType(2, Short))
        Me._optSpeed3_2.Location = New System.Drawing.Point(112, 16)
        Me._optSpeed3_2.Name = "_optSpeed3_2"
        Me._optSpeed3_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optSpeed3_2.Size = New System.Drawing.Size(39, 17)
        Me._optSpeed3_2.TabIndex = 160
        Me._optSpeed3_2.Text = "10"
        Me._optSpeed3_2.UseVisualStyleBackColor = False
        '
        '_fraInfo_5
        '
        Me._fraInfo_5.BackColor = System.Drawing.SystemColors.Control
        Me._fraInfo_5.Controls.Add(Me._txtDevBtnR_14)
        Me._fraInfo_5.Controls.Add(Me._txtDevBtnL_14)
        Me._fraInfo_5.Controls.Add(Me._txtDevBtnR_13)
        Me._fraInfo_5.Controls.Add(Me._txtDev_0)
        Me._fraInfo_5.Controls.Add(Me._txtDevBtnL_13)
        Me._fraInfo_5.Controls.Add(Me._txtDevBtnR_12)
        Me._fraInfo_5.Controls.Add(Me._txtDevBtnL_12)
        Me._fraInfo_5.Controls.Add(Me._txtDevBtnR_11)
        Me._fraInfo_5.Controls.Add(Me._txtDevBtnL_11)
        Me._fraInfo_5.Controls.Add(Me._txtDevBtnR_10)
        Me._fraInfo_5.Controls.Add(Me._txtDev_14)
        Me._fraInfo_5.Controls.Add(Me._txtDevBtnL_10)
        Me._fraInfo_5.Controls.Add(Me._txtDev_13)
        Me._fraInfo_5.Controls.Add(Me._txtDevBtnR_9)
        Me._fraInfo_5.Controls.Add(Me._txtDev_12)
        Me._fraInfo_5.Controls.Add(Me._txtDevBtnL_9)
        Me._fraInfo_5.Controls.Add(Me._txtDev_11)
        Me._fraInfo_5.Controls.Add(Me._txtDevBtnR_8)
        Me._fraInfo_5.Controls.Add(Me._txtDev_10)
        Me._fraInfo_5.Controls.Add(Me._txtDevBtnL_8)
        Me._fraInfo_5.Controls.Add(Me._txtDev_9)
        Me._fraInfo_5.Controls.Add(Me._txtDevBtnR_7)
        Me._fraInfo_5.Controls.Add(Me._txtDev_8)
        Me._fraInfo_5.Controls.Add(Me._txtDevBtnL_7)
        Me._fraInfo_5.Controls.Add(Me._txtDev_7)
        Me._fraInfo_5.Controls.Add(Me._txtDevBtnR_6)
        Me._fraInfo_5.Controls.Add(Me._txtDev_6)
        Me._fraInfo_5.Controls.Add(Me._txtDevBtnL_6)
        Me._fraInfo_5.Controls.Add(Me._txtDev_5)
        Me._fraInfo_5.Controls.Add(Me._txtDevBtnR_5)
        Me._fraInfo_5.Controls.Add(Me._txtDev_1)
        Me._fraInfo_5.Controls.Add(Me._txtDev_2)
        Me._fraInfo_5.Controls.Add(Me._txtDevBtnL_5)
        Me._fraInfo_5.Controls.Add(Me._txtDev_4)
        Me._fraInfo_5.Controls.Add(Me._txtDevBtnR_4)
        Me._fraInfo_5.Controls.Add(Me._txtDev_3)
        Me._fraInfo_5.Controls.Add(Me._txtDevBtnL_4)
        Me._fraInfo_5.Controls.Add(Me._txtDevBtnR_3)
        Me._fraInfo_5.Controls.Add(Me._txtDevBtnL_3)
        Me._fraInfo_5.Controls.Add(Me._txtDevBtnR_2)
        Me._fraInfo_5.Controls.Add(Me._txtDevBtnL_2)
        Me._fraInfo_5.Controls.Add(Me._txtDevBtnR_1)
        Me._fraInfo_5.Controls.Add(Me._txtDevBtnL_1)
        Me._fraInfo_5.Controls.Add(Me._txtDevBtnR_0)
        Me._fraInfo_5.Controls.Add(Me._txtDevBtnL_0)
        Me._fraInfo_5.Controls.Add(Me._cmdInit_1)
        Me._fraInfo_5.Controls.Add(Me._cmdInit_0)
        Me._fraInfo_5.Controls.Add(Me._lblDev_14)
        Me._fraInfo_5.Controls.Add(Me._lblDev_13)
        Me._fraInfo_5.Controls.Add(Me._lblDev_12)
        Me._fraInfo_5.Controls.Add(Me._lblDev_11)
        Me._fraInfo_5.Controls.Add(Me._lblDev_10)
        Me._fraInfo_5.Controls.Add(Me._lblDev_9)
        Me._fraInfo_5.Controls.Add(Me._lblDev_8)
        Me._fraInfo_5.Controls.Add(Me._lblDev_7)
        Me._fraInfo_5.Controls.Add(Me._lblDev_6)
        Me._fraInfo_5.Controls.Add(Me._lblDev_5)
        Me._fraInfo_5.Controls.Add(Me._lblDev_0)
        Me._fraInfo_5.Controls.Add(Me._lblDev_1)
        Me._fraInfo_5.Controls.Add(Me._lblDev_2)
        Me._fraInfo_5.Controls.Add(Me._lblDev_3)
        Me._fraInfo_5.Controls.Add(Me._lblDev_4)
        Me._fraInfo_5.Controls.Add(Me.dummy50)
        Me._fraInfo_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraInfo.SetIndex(Me._fraInfo_5, CType(5, Short))
        Me._fraInfo_5.Location = New System.Drawing.Point(0, 0)
        Me._fraInfo_5.Name = "_fraInfo_5"
        Me._fraInfo_5.Padding = New System.Windows.Forms.Padding(0)
        Me._fraInfo_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraInfo_5.Size = New System.Drawing.Size(161, 366)
        Me._fraInfo_5.TabIndex = 111
        Me._fraInfo_5.TabStop = False
        Me._fraInfo_5.Text = "装置"
        '
        '_txtDevBtnR_14
        '
        Me._txtDevBtnR_14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me._txtDevBtnR_14.ImageIndex = 1
        Me._txtDevBtnR_14.ImageList = Me.ImageList
        Me._txtDevBtnR_14.Location = New System.Drawing.Point(140, 293)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
    End Sub
#End Region

End Class
