Option Strict Off
Option Explicit On

Partial Friend Class frmSetting

    ''' <summary>
    ''' Creates the controls of the settings dialog, puts each into its frame and tab page
    ''' (children are declared before their frame), joins the numbered controls to their
    ''' arrays and places them in plain rows and columns.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me._mnSubFile_0 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubFile_1 = New System.Windows.Forms.ToolStripSeparator()
        Me._mnSubFile_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubFile_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubFile_4 = New System.Windows.Forms.ToolStripSeparator()
        Me._mnSubFile_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubFile_6 = New System.Windows.Forms.ToolStripSeparator()
        Me._mnSubFile_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnFile = New System.Windows.Forms.ToolStripMenuItem()
        Me._MainMenu = New System.Windows.Forms.MenuStrip()
        Me.chkBit = New System.Windows.Forms.CheckBox()
        Me._cboBit_29 = New System.Windows.Forms.ComboBox()
        Me._cboBit_28 = New System.Windows.Forms.ComboBox()
        Me._cboBit_27 = New System.Windows.Forms.ComboBox()
        Me._cboBit_26 = New System.Windows.Forms.ComboBox()
        Me._cboBit_25 = New System.Windows.Forms.ComboBox()
        Me._cboBit_24 = New System.Windows.Forms.ComboBox()
        Me._cboBit_23 = New System.Windows.Forms.ComboBox()
        Me._cboBit_22 = New System.Windows.Forms.ComboBox()
        Me._cboBit_21 = New System.Windows.Forms.ComboBox()
        Me._cboBit_20 = New System.Windows.Forms.ComboBox()
        Me._cboBit_19 = New System.Windows.Forms.ComboBox()
        Me._cboBit_18 = New System.Windows.Forms.ComboBox()
        Me._cboBit_15 = New System.Windows.Forms.ComboBox()
        Me._cboBit_16 = New System.Windows.Forms.ComboBox()
        Me._cboBit_17 = New System.Windows.Forms.ComboBox()
        Me._cboBit_14 = New System.Windows.Forms.ComboBox()
        Me._cboBit_13 = New System.Windows.Forms.ComboBox()
        Me._cboBit_12 = New System.Windows.Forms.ComboBox()
        Me._cboBit_11 = New System.Windows.Forms.ComboBox()
        Me._cboBit_10 = New System.Windows.Forms.ComboBox()
        Me._cboBit_9 = New System.Windows.Forms.ComboBox()
        Me._cboBit_8 = New System.Windows.Forms.ComboBox()
        Me._cboBit_7 = New System.Windows.Forms.ComboBox()
        Me._cboBit_6 = New System.Windows.Forms.ComboBox()
        Me._cboBit_5 = New System.Windows.Forms.ComboBox()
        Me._cboBit_4 = New System.Windows.Forms.ComboBox()
        Me._cboBit_3 = New System.Windows.Forms.ComboBox()
        Me._cboBit_2 = New System.Windows.Forms.ComboBox()
        Me._cboBit_1 = New System.Windows.Forms.ComboBox()
        Me._cboBit_0 = New System.Windows.Forms.ComboBox()
        Me._lblBitId_1 = New System.Windows.Forms.Label()
        Me._lblBit_29 = New System.Windows.Forms.Label()
        Me._lblBit_28 = New System.Windows.Forms.Label()
        Me._lblBit_27 = New System.Windows.Forms.Label()
        Me._lblBit_26 = New System.Windows.Forms.Label()
        Me._lblBit_25 = New System.Windows.Forms.Label()
        Me._lblBit_24 = New System.Windows.Forms.Label()
        Me._lblBit_23 = New System.Windows.Forms.Label()
        Me._lblBit_22 = New System.Windows.Forms.Label()
        Me._lblBit_21 = New System.Windows.Forms.Label()
        Me._lblBit_20 = New System.Windows.Forms.Label()
        Me._lblBit_19 = New System.Windows.Forms.Label()
        Me._lblBit_18 = New System.Windows.Forms.Label()
        Me._lblBit_17 = New System.Windows.Forms.Label()
        Me._lblBit_16 = New System.Windows.Forms.Label()
        Me._lblBit_15 = New System.Windows.Forms.Label()
        Me._lblBitId_0 = New System.Windows.Forms.Label()
        Me._lblBit_0 = New System.Windows.Forms.Label()
        Me._lblBit_1 = New System.Windows.Forms.Label()
        Me._lblBit_2 = New System.Windows.Forms.Label()
        Me._lblBit_3 = New System.Windows.Forms.Label()
        Me._lblBit_4 = New System.Windows.Forms.Label()
        Me._lblBit_5 = New System.Windows.Forms.Label()
        Me._lblBit_6 = New System.Windows.Forms.Label()
        Me._lblBit_7 = New System.Windows.Forms.Label()
        Me._lblBit_8 = New System.Windows.Forms.Label()
        Me._lblBit_9 = New System.Windows.Forms.Label()
        Me._lblBit_10 = New System.Windows.Forms.Label()
        Me._lblBit_11 = New System.Windows.Forms.Label()
        Me._lblBit_12 = New System.Windows.Forms.Label()
        Me._lblBit_13 = New System.Windows.Forms.Label()
        Me._lblBit_14 = New System.Windows.Forms.Label()
        Me.fraBit = New System.Windows.Forms.GroupBox()
        Me._txtRbtPort_1 = New System.Windows.Forms.TextBox()
        Me._txtRbtIp_4 = New System.Windows.Forms.TextBox()
        Me._txtRbtIp_5 = New System.Windows.Forms.TextBox()
        Me._txtRbtIp_6 = New System.Windows.Forms.TextBox()
        Me._txtRbtIp_7 = New System.Windows.Forms.TextBox()
        Me._chkRbt_2 = New System.Windows.Forms.CheckBox()
        Me._cboRbt_1 = New System.Windows.Forms.ComboBox()
        Me._chkRbt_3 = New System.Windows.Forms.CheckBox()
        Me._lblRbtIP_1 = New System.Windows.Forms.Label()
        Me._lblRbtPort_1 = New System.Windows.Forms.Label()
        Me._lblRbt_1 = New System.Windows.Forms.Label()
        Me._fraRbt_1 = New System.Windows.Forms.GroupBox()
        Me._chkRbt_1 = New System.Windows.Forms.CheckBox()
        Me._cboRbt_0 = New System.Windows.Forms.ComboBox()
        Me._chkRbt_0 = New System.Windows.Forms.CheckBox()
        Me._txtRbtIp_3 = New System.Windows.Forms.TextBox()
        Me._txtRbtIp_2 = New System.Windows.Forms.TextBox()
        Me._txtRbtIp_1 = New System.Windows.Forms.TextBox()
        Me._txtRbtIp_0 = New System.Windows.Forms.TextBox()
        Me._txtRbtPort_0 = New System.Windows.Forms.TextBox()
        Me._lblRbt_0 = New System.Windows.Forms.Label()
        Me._lblRbtPort_0 = New System.Windows.Forms.Label()
        Me._lblRbtIP_0 = New System.Windows.Forms.Label()
        Me._fraRbt_0 = New System.Windows.Forms.GroupBox()
        Me._cmdInit_6 = New System.Windows.Forms.Button()
        Me._fraTab_5 = New System.Windows.Forms.GroupBox()
        Me._chkTdm_5 = New System.Windows.Forms.CheckBox()
        Me._chkTdm_3 = New System.Windows.Forms.CheckBox()
        Me._chkTdm_4 = New System.Windows.Forms.CheckBox()
        Me._lblTdm_11 = New System.Windows.Forms.Label()
        Me._lblTdm_10 = New System.Windows.Forms.Label()
        Me._lblTdm_9 = New System.Windows.Forms.Label()
        Me._lblTdm_8 = New System.Windows.Forms.Label()
        Me._lblTdm_7 = New System.Windows.Forms.Label()
        Me._lblTdm_6 = New System.Windows.Forms.Label()
        Me._fraTdm_1 = New System.Windows.Forms.GroupBox()
        Me._chkTdm_2 = New System.Windows.Forms.CheckBox()
        Me._chkTdm_0 = New System.Windows.Forms.CheckBox()
        Me._chkTdm_1 = New System.Windows.Forms.CheckBox()
        Me._lblTdm_5 = New System.Windows.Forms.Label()
        Me._lblTdm_4 = New System.Windows.Forms.Label()
        Me._lblTdm_3 = New System.Windows.Forms.Label()
        Me._lblTdm_2 = New System.Windows.Forms.Label()
        Me._lblTdm_1 = New System.Windows.Forms.Label()
        Me._lblTdm_0 = New System.Windows.Forms.Label()
        Me._fraTdm_0 = New System.Windows.Forms.GroupBox()
        Me._cmdInit_4 = New System.Windows.Forms.Button()
        Me._fraTab_3 = New System.Windows.Forms.GroupBox()
        Me._lblCollide_5 = New System.Windows.Forms.Label()
        Me._lblCollide_4 = New System.Windows.Forms.Label()
        Me._lblCollide_3 = New System.Windows.Forms.Label()
        Me._fraCollide_1 = New System.Windows.Forms.GroupBox()
        Me._lblCollide_2 = New System.Windows.Forms.Label()
        Me._lblCollide_0 = New System.Windows.Forms.Label()
        Me._lblCollide_1 = New System.Windows.Forms.Label()
        Me._fraCollide_0 = New System.Windows.Forms.GroupBox()
        Me._chkLmt_3 = New System.Windows.Forms.CheckBox()
        Me._txtLmt_6 = New System.Windows.Forms.TextBox()
        Me._txtLmt_7 = New System.Windows.Forms.TextBox()
        Me._chkLmt_4 = New System.Windows.Forms.CheckBox()
        Me._txtLmt_8 = New System.Windows.Forms.TextBox()
        Me._txtLmt_9 = New System.Windows.Forms.TextBox()
        Me._chkLmt_5 = New System.Windows.Forms.CheckBox()
        Me._txtLmt_10 = New System.Windows.Forms.TextBox()
        Me._txtLmt_11 = New System.Windows.Forms.TextBox()
        Me._lblLmt_6 = New System.Windows.Forms.Label()
        Me._lblLmt_7 = New System.Windows.Forms.Label()
        Me._lblLmt_8 = New System.Windows.Forms.Label()
        Me._lblLmt_9 = New System.Windows.Forms.Label()
        Me._lblLmt_10 = New System.Windows.Forms.Label()
        Me._lblLmt_11 = New System.Windows.Forms.Label()
        Me._fraLmt_1 = New System.Windows.Forms.GroupBox()
        Me._cmdInit_3 = New System.Windows.Forms.Button()
        Me._txtLmt_5 = New System.Windows.Forms.TextBox()
        Me._txtLmt_4 = New System.Windows.Forms.TextBox()
        Me._chkLmt_2 = New System.Windows.Forms.CheckBox()
        Me._txtLmt_3 = New System.Windows.Forms.TextBox()
        Me._txtLmt_2 = New System.Windows.Forms.TextBox()
        Me._chkLmt_1 = New System.Windows.Forms.CheckBox()
        Me._txtLmt_1 = New System.Windows.Forms.TextBox()
        Me._txtLmt_0 = New System.Windows.Forms.TextBox()
        Me._chkLmt_0 = New System.Windows.Forms.CheckBox()
        Me._lblLmt_5 = New System.Windows.Forms.Label()
        Me._lblLmt_4 = New System.Windows.Forms.Label()
        Me._lblLmt_3 = New System.Windows.Forms.Label()
        Me._lblLmt_2 = New System.Windows.Forms.Label()
        Me._lblLmt_1 = New System.Windows.Forms.Label()
        Me._lblLmt_0 = New System.Windows.Forms.Label()
        Me._fraLmt_0 = New System.Windows.Forms.GroupBox()
        Me._fraTab_2 = New System.Windows.Forms.GroupBox()
        Me._optView_1 = New System.Windows.Forms.RadioButton()
        Me._optView_0 = New System.Windows.Forms.RadioButton()
        Me._linView_1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me._linView_0 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me._shpView_0 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me._linView_2 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me._linView_3 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me._shpView_1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.fraView = New System.Windows.Forms.GroupBox()
        Me.lblImage = New System.Windows.Forms.Label()
        Me.fraImage = New System.Windows.Forms.GroupBox()
        Me._cmdInit_5 = New System.Windows.Forms.Button()
        Me.chkLight = New System.Windows.Forms.CheckBox()
        Me._lblLight_1 = New System.Windows.Forms.Label()
        Me._lblLight_0 = New System.Windows.Forms.Label()
        Me.fraLight = New System.Windows.Forms.GroupBox()
        Me.chkSrch = New System.Windows.Forms.CheckBox()
        Me.lblSrch = New System.Windows.Forms.Label()
        Me.fraSrch = New System.Windows.Forms.GroupBox()
        Me._sldOpe_0 = New AxMSComctlLib.AxSlider()
        Me._sldOpe_1 = New AxMSComctlLib.AxSlider()
        Me._sldOpe_2 = New AxMSComctlLib.AxSlider()
        Me._sldOpe_3 = New AxMSComctlLib.AxSlider()
        Me._sldOpe_4 = New AxMSComctlLib.AxSlider()
        Me._sldOpe_5 = New AxMSComctlLib.AxSlider()
        Me._lblOpe_0 = New System.Windows.Forms.Label()
        Me._lblOpe_1 = New System.Windows.Forms.Label()
        Me._lblOpe_2 = New System.Windows.Forms.Label()
        Me._lblOpe_3 = New System.Windows.Forms.Label()
        Me._lblOpe_4 = New System.Windows.Forms.Label()
        Me._lblOpe_5 = New System.Windows.Forms.Label()
        Me.lblQuick = New System.Windows.Forms.Label()
        Me.lblSlow = New System.Windows.Forms.Label()
        Me.fraOpe = New System.Windows.Forms.GroupBox()
        Me._fraTab_4 = New System.Windows.Forms.GroupBox()
        Me._lblSing_0 = New System.Windows.Forms.Label()
        Me._lblSing_1 = New System.Windows.Forms.Label()
        Me.fraSing = New System.Windows.Forms.GroupBox()
        Me._lblAxis_1 = New System.Windows.Forms.Label()
        Me._lblAxis_0 = New System.Windows.Forms.Label()
        Me.fraAxis = New System.Windows.Forms.GroupBox()
        Me._chkGrid_5 = New System.Windows.Forms.CheckBox()
        Me._chkGrid_4 = New System.Windows.Forms.CheckBox()
        Me._cmdColor_1 = New System.Windows.Forms.Button()
        Me._cmdColor_2 = New System.Windows.Forms.Button()
        Me._chkGrid_2 = New System.Windows.Forms.CheckBox()
        Me._chkGrid_1 = New System.Windows.Forms.CheckBox()
        Me._chkGrid_0 = New System.Windows.Forms.CheckBox()
        Me._chkGrid_3 = New System.Windows.Forms.CheckBox()
        Me.lblInt = New System.Windows.Forms.Label()
        Me._lblColor_1 = New System.Windows.Forms.Label()
        Me._lblColor_2 = New System.Windows.Forms.Label()
        Me.fraGrid = New System.Windows.Forms.GroupBox()
        Me._cmdInit_2 = New System.Windows.Forms.Button()
        Me.chkDisp = New System.Windows.Forms.CheckBox()
        Me._cmdColor_4 = New System.Windows.Forms.Button()
        Me._cmdColor_14 = New System.Windows.Forms.Button()
        Me._cmdColor_13 = New System.Windows.Forms.Button()
        Me._cmdColor_8 = New System.Windows.Forms.Button()
        Me._cmdColor_0 = New System.Windows.Forms.Button()
        Me._lblColor_4 = New System.Windows.Forms.Label()
        Me._lblColor_14 = New System.Windows.Forms.Label()
        Me._lblColor_13 = New System.Windows.Forms.Label()
        Me._lblColor_8 = New System.Windows.Forms.Label()
        Me._lblColor_0 = New System.Windows.Forms.Label()
        Me.fraColor = New System.Windows.Forms.GroupBox()
        Me._cmdColor_3 = New System.Windows.Forms.Button()
        Me.lblCls = New System.Windows.Forms.Label()
        Me._lblColor_3 = New System.Windows.Forms.Label()
        Me.fraCls = New System.Windows.Forms.GroupBox()
        Me._cmdColor_12 = New System.Windows.Forms.Button()
        Me._cmdColor_11 = New System.Windows.Forms.Button()
        Me._lblCoil_4 = New System.Windows.Forms.Label()
        Me._lblCoil_2 = New System.Windows.Forms.Label()
        Me._lblCoil_3 = New System.Windows.Forms.Label()
        Me._lblCoil_1 = New System.Windows.Forms.Label()
        Me._lblColor_11 = New System.Windows.Forms.Label()
        Me._lblColor_12 = New System.Windows.Forms.Label()
        Me._lblCoil_0 = New System.Windows.Forms.Label()
        Me.fraCoil = New System.Windows.Forms.GroupBox()
        Me._fraTab_1 = New System.Windows.Forms.GroupBox()
        Me._cmdColor_9 = New System.Windows.Forms.Button()
        Me._cmdColor_10 = New System.Windows.Forms.Button()
        Me._lblTouch_0 = New System.Windows.Forms.Label()
        Me._lblColor_9 = New System.Windows.Forms.Label()
        Me._lblColor_10 = New System.Windows.Forms.Label()
        Me._lblTouch_1 = New System.Windows.Forms.Label()
        Me.fraTouch = New System.Windows.Forms.GroupBox()
        Me.chkJobMrk = New System.Windows.Forms.CheckBox()
        Me._cmdColor_17 = New System.Windows.Forms.Button()
        Me._lblColor_17 = New System.Windows.Forms.Label()
        Me.lblJobMrk = New System.Windows.Forms.Label()
        Me.fraJobMrk = New System.Windows.Forms.GroupBox()
        Me._cmdColor_5 = New System.Windows.Forms.Button()
        Me._lblTCP_2 = New System.Windows.Forms.Label()
        Me._lblTCP_1 = New System.Windows.Forms.Label()
        Me._lblTCP_0 = New System.Windows.Forms.Label()
        Me._lblColor_5 = New System.Windows.Forms.Label()
        Me.fraTCP = New System.Windows.Forms.GroupBox()
        Me.chkJMrk = New System.Windows.Forms.CheckBox()
        Me._cmdColor_16 = New System.Windows.Forms.Button()
        Me._cmdColor_15 = New System.Windows.Forms.Button()
        Me._lblJMrk_1 = New System.Windows.Forms.Label()
        Me._lblColor_16 = New System.Windows.Forms.Label()
        Me._lblJMrk_0 = New System.Windows.Forms.Label()
        Me._lblColor_15 = New System.Windows.Forms.Label()
        Me.fraJMrk = New System.Windows.Forms.GroupBox()
        Me._cmdInit_1 = New System.Windows.Forms.Button()
        Me._chkMExt_3 = New System.Windows.Forms.CheckBox()
        Me._chkMExt_2 = New System.Windows.Forms.CheckBox()
        Me._chkMExt_1 = New System.Windows.Forms.CheckBox()
        Me._chkMExt_0 = New System.Windows.Forms.CheckBox()
        Me.fraMExt = New System.Windows.Forms.GroupBox()
        Me._chkMrk_3 = New System.Windows.Forms.CheckBox()
        Me._cmdColor_6 = New System.Windows.Forms.Button()
        Me._cmdColor_7 = New System.Windows.Forms.Button()
        Me._chkMrk_0 = New System.Windows.Forms.CheckBox()
        Me._chkMrk_1 = New System.Windows.Forms.CheckBox()
        Me._chkMrk_2 = New System.Windows.Forms.CheckBox()
        Me._lblColor_7 = New System.Windows.Forms.Label()
        Me._lblColor_6 = New System.Windows.Forms.Label()
        Me.lblMrk = New System.Windows.Forms.Label()
        Me.fraMrk = New System.Windows.Forms.GroupBox()
        Me._fraTab_0 = New System.Windows.Forms.GroupBox()
        Me._cmdInit_0 = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cboBit = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
        Me.cboRbt = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
        Me.chkGrid = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.chkLmt = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.chkMExt = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.chkMrk = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.chkRbt = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.chkTdm = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.cmdColor = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.cmdInit = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.fraCollide = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.fraLmt = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.fraRbt = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.fraTab = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.fraTdm = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAxis = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblBitId = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblCoil = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblCollide = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblColor = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblJMrk = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblLight = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblLmt = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblOpe = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblRbt = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblRbtIP = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblRbtPort = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblSing = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblTCP = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblTdm = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblTouch = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.mnSubFile = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me.optView = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.sldOpe = New AxSliderArray(Me.components)
        Me.txtLmt = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtRbtIp = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtRbtPort = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.udAxis = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.udCoil = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.udCollide = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.udJMrk = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.udLight = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.udSing = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.udTCP = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.udTdm = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.udTouch = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.chkComm = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.lblMrkValNum = New System.Windows.Forms.NumericUpDown()
        Me.lblJobMrkValNum = New System.Windows.Forms.NumericUpDown()
        Me._lblTCPValNum_1 = New System.Windows.Forms.NumericUpDown()
        Me._lblTCPValNum_0 = New System.Windows.Forms.NumericUpDown()
        Me._lblJMrkValNum_1 = New System.Windows.Forms.NumericUpDown()
        Me._lblCoilValNum_0 = New System.Windows.Forms.NumericUpDown()
        Me._lblTouchValNum_1 = New System.Windows.Forms.NumericUpDown()
        Me._lblTouchValNum_0 = New System.Windows.Forms.NumericUpDown()
        Me._lblTCPValNum_2 = New System.Windows.Forms.NumericUpDown()
        Me._lblCoilValNum_4 = New System.Windows.Forms.NumericUpDown()
        Me._lblCoilValNum_3 = New System.Windows.Forms.NumericUpDown()
        Me._lblCoilValNum_2 = New System.Windows.Forms.NumericUpDown()
        Me._lblCoilValNum_1 = New System.Windows.Forms.NumericUpDown()
        Me._lblSingValNum_1 = New System.Windows.Forms.NumericUpDown()
        Me._lblSingValNum_0 = New System.Windows.Forms.NumericUpDown()
        Me._lblAxisValNum_1 = New System.Windows.Forms.NumericUpDown()
        Me._lblAxisValNum_0 = New System.Windows.Forms.NumericUpDown()
        Me.lblIntValNum = New System.Windows.Forms.NumericUpDown()
        Me.lblSrchValNum = New System.Windows.Forms.NumericUpDown()
        Me.lblClsValNum = New System.Windows.Forms.NumericUpDown()
        Me._lblTdmValNum_11 = New System.Windows.Forms.NumericUpDown()
        Me._lblTdmValNum_10 = New System.Windows.Forms.NumericUpDown()
        Me._lblTdmValNum_9 = New System.Windows.Forms.NumericUpDown()
        Me._lblTdmValNum_8 = New System.Windows.Forms.NumericUpDown()
        Me._lblTdmValNum_7 = New System.Windows.Forms.NumericUpDown()
        Me._lblTdmValNum_6 = New System.Windows.Forms.NumericUpDown()
        Me._lblTdmValNum_5 = New System.Windows.Forms.NumericUpDown()
        Me._lblTdmValNum_4 = New System.Windows.Forms.NumericUpDown()
        Me._lblTdmValNum_3 = New System.Windows.Forms.NumericUpDown()
        Me._lblTdmValNum_2 = New System.Windows.Forms.NumericUpDown()
        Me._lblTdmValNum_1 = New System.Windows.Forms.NumericUpDown()
        Me._lblTdmValNum_0 = New System.Windows.Forms.NumericUpDown()
        Me._lblCollideValNum_5 = New System.Windows.Forms.NumericUpDown()
        Me._lblCollideValNum_4 = New System.Windows.Forms.NumericUpDown()
        Me._lblCollideValNum_3 = New System.Windows.Forms.NumericUpDown()
        Me._lblCollideValNum_2 = New System.Windows.Forms.NumericUpDown()
        Me._lblCollideValNum_1 = New System.Windows.Forms.NumericUpDown()
        Me._lblCollideValNum_0 = New System.Windows.Forms.NumericUpDown()
        Me.lblImageValNum = New System.Windows.Forms.NumericUpDown()
        Me._lblLightValNum_1 = New System.Windows.Forms.NumericUpDown()
        Me._lblLightValNum_0 = New System.Windows.Forms.NumericUpDown()
        Me._lblJMrkValNum_0 = New System.Windows.Forms.NumericUpDown()
        Me.tabSetting = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me._fraRbt_2 = New System.Windows.Forms.GroupBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cdlSettingOpen = New System.Windows.Forms.OpenFileDialog()
        Me.cdlSettingSave = New System.Windows.Forms.SaveFileDialog()
        Me.cdlSettingColor = New System.Windows.Forms.ColorDialog()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me._chkComm_0 = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        Me.mnSubFile.SetIndex(Me._mnSubFile_0, CShort(0))
        Me.mnSubFile.SetIndex(Me._mnSubFile_2, CShort(2))
        Me.mnSubFile.SetIndex(Me._mnSubFile_3, CShort(3))
        Me.mnSubFile.SetIndex(Me._mnSubFile_5, CShort(5))
        Me.mnSubFile.SetIndex(Me._mnSubFile_7, CShort(7))
        Me.cboBit.SetIndex(Me._cboBit_29, CShort(29))
        Me.cboBit.SetIndex(Me._cboBit_28, CShort(28))
        Me.cboBit.SetIndex(Me._cboBit_27, CShort(27))
        Me.cboBit.SetIndex(Me._cboBit_26, CShort(26))
        Me.cboBit.SetIndex(Me._cboBit_25, CShort(25))
        Me.cboBit.SetIndex(Me._cboBit_24, CShort(24))
        Me.cboBit.SetIndex(Me._cboBit_23, CShort(23))
        Me.cboBit.SetIndex(Me._cboBit_22, CShort(22))
        Me.cboBit.SetIndex(Me._cboBit_21, CShort(21))
        Me.cboBit.SetIndex(Me._cboBit_20, CShort(20))
        Me.cboBit.SetIndex(Me._cboBit_19, CShort(19))
        Me.cboBit.SetIndex(Me._cboBit_18, CShort(18))
        Me.cboBit.SetIndex(Me._cboBit_15, CShort(15))
        Me.cboBit.SetIndex(Me._cboBit_16, CShort(16))
        Me.cboBit.SetIndex(Me._cboBit_17, CShort(17))
        Me.cboBit.SetIndex(Me._cboBit_14, CShort(14))
        Me.cboBit.SetIndex(Me._cboBit_13, CShort(13))
        Me.cboBit.SetIndex(Me._cboBit_12, CShort(12))
        Me.cboBit.SetIndex(Me._cboBit_11, CShort(11))
        Me.cboBit.SetIndex(Me._cboBit_10, CShort(10))
        Me.cboBit.SetIndex(Me._cboBit_9, CShort(9))
        Me.cboBit.SetIndex(Me._cboBit_8, CShort(8))
        Me.cboBit.SetIndex(Me._cboBit_7, CShort(7))
        Me.cboBit.SetIndex(Me._cboBit_6, CShort(6))
        Me.cboBit.SetIndex(Me._cboBit_5, CShort(5))
        Me.cboBit.SetIndex(Me._cboBit_4, CShort(4))
        Me.cboBit.SetIndex(Me._cboBit_3, CShort(3))
        Me.cboBit.SetIndex(Me._cboBit_2, CShort(2))
        Me.cboBit.SetIndex(Me._cboBit_1, CShort(1))
        Me.cboBit.SetIndex(Me._cboBit_0, CShort(0))
        Me.lblBitId.SetIndex(Me._lblBitId_1, CShort(1))
        Me.lblBitId.SetIndex(Me._lblBitId_0, CShort(0))
        Me.txtRbtPort.SetIndex(Me._txtRbtPort_1, CShort(1))
        Me.txtRbtIp.SetIndex(Me._txtRbtIp_4, CShort(4))
        Me.txtRbtIp.SetIndex(Me._txtRbtIp_5, CShort(5))
        Me.txtRbtIp.SetIndex(Me._txtRbtIp_6, CShort(6))
        Me.txtRbtIp.SetIndex(Me._txtRbtIp_7, CShort(7))
        Me.chkRbt.SetIndex(Me._chkRbt_2, CShort(2))
        Me.cboRbt.SetIndex(Me._cboRbt_1, CShort(1))
        Me.chkRbt.SetIndex(Me._chkRbt_3, CShort(3))
        Me.lblRbtIP.SetIndex(Me._lblRbtIP_1, CShort(1))
        Me.lblRbtPort.SetIndex(Me._lblRbtPort_1, CShort(1))
        Me.lblRbt.SetIndex(Me._lblRbt_1, CShort(1))
        Me.fraRbt.SetIndex(Me._fraRbt_1, CShort(1))
        Me.chkRbt.SetIndex(Me._chkRbt_1, CShort(1))
        Me.cboRbt.SetIndex(Me._cboRbt_0, CShort(0))
        Me.chkRbt.SetIndex(Me._chkRbt_0, CShort(0))
        Me.txtRbtIp.SetIndex(Me._txtRbtIp_3, CShort(3))
        Me.txtRbtIp.SetIndex(Me._txtRbtIp_2, CShort(2))
        Me.txtRbtIp.SetIndex(Me._txtRbtIp_1, CShort(1))
        Me.txtRbtIp.SetIndex(Me._txtRbtIp_0, CShort(0))
        Me.txtRbtPort.SetIndex(Me._txtRbtPort_0, CShort(0))
        Me.lblRbt.SetIndex(Me._lblRbt_0, CShort(0))
        Me.lblRbtPort.SetIndex(Me._lblRbtPort_0, CShort(0))
        Me.lblRbtIP.SetIndex(Me._lblRbtIP_0, CShort(0))
        Me.fraRbt.SetIndex(Me._fraRbt_0, CShort(0))
        Me.cmdInit.SetIndex(Me._cmdInit_6, CShort(6))
        Me.fraTab.SetIndex(Me._fraTab_5, CShort(5))
        Me.chkTdm.SetIndex(Me._chkTdm_5, CShort(5))
        Me.chkTdm.SetIndex(Me._chkTdm_3, CShort(3))
        Me.chkTdm.SetIndex(Me._chkTdm_4, CShort(4))
        Me.lblTdm.SetIndex(Me._lblTdm_11, CShort(11))
        Me.lblTdm.SetIndex(Me._lblTdm_10, CShort(10))
        Me.lblTdm.SetIndex(Me._lblTdm_9, CShort(9))
        Me.lblTdm.SetIndex(Me._lblTdm_8, CShort(8))
        Me.lblTdm.SetIndex(Me._lblTdm_7, CShort(7))
        Me.lblTdm.SetIndex(Me._lblTdm_6, CShort(6))
        Me.fraTdm.SetIndex(Me._fraTdm_1, CShort(1))
        Me.chkTdm.SetIndex(Me._chkTdm_2, CShort(2))
        Me.chkTdm.SetIndex(Me._chkTdm_0, CShort(0))
        Me.chkTdm.SetIndex(Me._chkTdm_1, CShort(1))
        Me.lblTdm.SetIndex(Me._lblTdm_5, CShort(5))
        Me.lblTdm.SetIndex(Me._lblTdm_4, CShort(4))
        Me.lblTdm.SetIndex(Me._lblTdm_3, CShort(3))
        Me.lblTdm.SetIndex(Me._lblTdm_2, CShort(2))
        Me.lblTdm.SetIndex(Me._lblTdm_1, CShort(1))
        Me.lblTdm.SetIndex(Me._lblTdm_0, CShort(0))
        Me.fraTdm.SetIndex(Me._fraTdm_0, CShort(0))
        Me.cmdInit.SetIndex(Me._cmdInit_4, CShort(4))
        Me.fraTab.SetIndex(Me._fraTab_3, CShort(3))
        Me.lblCollide.SetIndex(Me._lblCollide_5, CShort(5))
        Me.lblCollide.SetIndex(Me._lblCollide_4, CShort(4))
        Me.lblCollide.SetIndex(Me._lblCollide_3, CShort(3))
        Me.fraCollide.SetIndex(Me._fraCollide_1, CShort(1))
        Me.lblCollide.SetIndex(Me._lblCollide_2, CShort(2))
        Me.lblCollide.SetIndex(Me._lblCollide_0, CShort(0))
        Me.lblCollide.SetIndex(Me._lblCollide_1, CShort(1))
        Me.fraCollide.SetIndex(Me._fraCollide_0, CShort(0))
        Me.chkLmt.SetIndex(Me._chkLmt_3, CShort(3))
        Me.txtLmt.SetIndex(Me._txtLmt_6, CShort(6))
        Me.txtLmt.SetIndex(Me._txtLmt_7, CShort(7))
        Me.chkLmt.SetIndex(Me._chkLmt_4, CShort(4))
        Me.txtLmt.SetIndex(Me._txtLmt_8, CShort(8))
        Me.txtLmt.SetIndex(Me._txtLmt_9, CShort(9))
        Me.chkLmt.SetIndex(Me._chkLmt_5, CShort(5))
        Me.txtLmt.SetIndex(Me._txtLmt_10, CShort(10))
        Me.txtLmt.SetIndex(Me._txtLmt_11, CShort(11))
        Me.lblLmt.SetIndex(Me._lblLmt_6, CShort(6))
        Me.lblLmt.SetIndex(Me._lblLmt_7, CShort(7))
        Me.lblLmt.SetIndex(Me._lblLmt_8, CShort(8))
        Me.lblLmt.SetIndex(Me._lblLmt_9, CShort(9))
        Me.lblLmt.SetIndex(Me._lblLmt_10, CShort(10))
        Me.lblLmt.SetIndex(Me._lblLmt_11, CShort(11))
        Me.fraLmt.SetIndex(Me._fraLmt_1, CShort(1))
        Me.cmdInit.SetIndex(Me._cmdInit_3, CShort(3))
        Me.txtLmt.SetIndex(Me._txtLmt_5, CShort(5))
        Me.txtLmt.SetIndex(Me._txtLmt_4, CShort(4))
        Me.chkLmt.SetIndex(Me._chkLmt_2, CShort(2))
        Me.txtLmt.SetIndex(Me._txtLmt_3, CShort(3))
        Me.txtLmt.SetIndex(Me._txtLmt_2, CShort(2))
        Me.chkLmt.SetIndex(Me._chkLmt_1, CShort(1))
        Me.txtLmt.SetIndex(Me._txtLmt_1, CShort(1))
        Me.txtLmt.SetIndex(Me._txtLmt_0, CShort(0))
        Me.chkLmt.SetIndex(Me._chkLmt_0, CShort(0))
        Me.lblLmt.SetIndex(Me._lblLmt_5, CShort(5))
        Me.lblLmt.SetIndex(Me._lblLmt_4, CShort(4))
        Me.lblLmt.SetIndex(Me._lblLmt_3, CShort(3))
        Me.lblLmt.SetIndex(Me._lblLmt_2, CShort(2))
        Me.lblLmt.SetIndex(Me._lblLmt_1, CShort(1))
        Me.lblLmt.SetIndex(Me._lblLmt_0, CShort(0))
        Me.fraLmt.SetIndex(Me._fraLmt_0, CShort(0))
        Me.fraTab.SetIndex(Me._fraTab_2, CShort(2))
        Me.optView.SetIndex(Me._optView_1, CShort(1))
        Me.optView.SetIndex(Me._optView_0, CShort(0))
        Me.cmdInit.SetIndex(Me._cmdInit_5, CShort(5))
        Me.lblLight.SetIndex(Me._lblLight_1, CShort(1))
        Me.lblLight.SetIndex(Me._lblLight_0, CShort(0))
        Me.sldOpe.SetIndex(Me._sldOpe_0, CShort(0))
        Me.sldOpe.SetIndex(Me._sldOpe_1, CShort(1))
        Me.sldOpe.SetIndex(Me._sldOpe_2, CShort(2))
        Me.sldOpe.SetIndex(Me._sldOpe_3, CShort(3))
        Me.sldOpe.SetIndex(Me._sldOpe_4, CShort(4))
        Me.sldOpe.SetIndex(Me._sldOpe_5, CShort(5))
        Me.lblOpe.SetIndex(Me._lblOpe_0, CShort(0))
        Me.lblOpe.SetIndex(Me._lblOpe_1, CShort(1))
        Me.lblOpe.SetIndex(Me._lblOpe_2, CShort(2))
        Me.lblOpe.SetIndex(Me._lblOpe_3, CShort(3))
        Me.lblOpe.SetIndex(Me._lblOpe_4, CShort(4))
        Me.lblOpe.SetIndex(Me._lblOpe_5, CShort(5))
        Me.fraTab.SetIndex(Me._fraTab_4, CShort(4))
        Me.lblSing.SetIndex(Me._lblSing_0, CShort(0))
        Me.lblSing.SetIndex(Me._lblSing_1, CShort(1))
        Me.lblAxis.SetIndex(Me._lblAxis_1, CShort(1))
        Me.lblAxis.SetIndex(Me._lblAxis_0, CShort(0))
        Me.chkGrid.SetIndex(Me._chkGrid_5, CShort(5))
        Me.chkGrid.SetIndex(Me._chkGrid_4, CShort(4))
        Me.cmdColor.SetIndex(Me._cmdColor_1, CShort(1))
        Me.cmdColor.SetIndex(Me._cmdColor_2, CShort(2))
        Me.chkGrid.SetIndex(Me._chkGrid_2, CShort(2))
        Me.chkGrid.SetIndex(Me._chkGrid_1, CShort(1))
        Me.chkGrid.SetIndex(Me._chkGrid_0, CShort(0))
        Me.chkGrid.SetIndex(Me._chkGrid_3, CShort(3))
        Me.lblColor.SetIndex(Me._lblColor_1, CShort(1))
        Me.lblColor.SetIndex(Me._lblColor_2, CShort(2))
        Me.cmdInit.SetIndex(Me._cmdInit_2, CShort(2))
        Me.cmdColor.SetIndex(Me._cmdColor_4, CShort(4))
        Me.cmdColor.SetIndex(Me._cmdColor_14, CShort(14))
        Me.cmdColor.SetIndex(Me._cmdColor_13, CShort(13))
        Me.cmdColor.SetIndex(Me._cmdColor_8, CShort(8))
        Me.cmdColor.SetIndex(Me._cmdColor_0, CShort(0))
        Me.lblColor.SetIndex(Me._lblColor_4, CShort(4))
        Me.lblColor.SetIndex(Me._lblColor_14, CShort(14))
        Me.lblColor.SetIndex(Me._lblColor_13, CShort(13))
        Me.lblColor.SetIndex(Me._lblColor_8, CShort(8))
        Me.lblColor.SetIndex(Me._lblColor_0, CShort(0))
        Me.cmdColor.SetIndex(Me._cmdColor_3, CShort(3))
        Me.lblColor.SetIndex(Me._lblColor_3, CShort(3))
        Me.cmdColor.SetIndex(Me._cmdColor_12, CShort(12))
        Me.cmdColor.SetIndex(Me._cmdColor_11, CShort(11))
        Me.lblCoil.SetIndex(Me._lblCoil_4, CShort(4))
        Me.lblCoil.SetIndex(Me._lblCoil_2, CShort(2))
        Me.lblCoil.SetIndex(Me._lblCoil_3, CShort(3))
        Me.lblCoil.SetIndex(Me._lblCoil_1, CShort(1))
        Me.lblColor.SetIndex(Me._lblColor_11, CShort(11))
        Me.lblColor.SetIndex(Me._lblColor_12, CShort(12))
        Me.lblCoil.SetIndex(Me._lblCoil_0, CShort(0))
        Me.fraTab.SetIndex(Me._fraTab_1, CShort(1))
        Me.cmdColor.SetIndex(Me._cmdColor_9, CShort(9))
        Me.cmdColor.SetIndex(Me._cmdColor_10, CShort(10))
        Me.lblTouch.SetIndex(Me._lblTouch_0, CShort(0))
        Me.lblColor.SetIndex(Me._lblColor_9, CShort(9))
        Me.lblColor.SetIndex(Me._lblColor_10, CShort(10))
        Me.lblTouch.SetIndex(Me._lblTouch_1, CShort(1))
        Me.cmdColor.SetIndex(Me._cmdColor_17, CShort(17))
        Me.lblColor.SetIndex(Me._lblColor_17, CShort(17))
        Me.cmdColor.SetIndex(Me._cmdColor_5, CShort(5))
        Me.lblTCP.SetIndex(Me._lblTCP_2, CShort(2))
        Me.lblTCP.SetIndex(Me._lblTCP_1, CShort(1))
        Me.lblTCP.SetIndex(Me._lblTCP_0, CShort(0))
        Me.lblColor.SetIndex(Me._lblColor_5, CShort(5))
        Me.cmdColor.SetIndex(Me._cmdColor_16, CShort(16))
        Me.cmdColor.SetIndex(Me._cmdColor_15, CShort(15))
        Me.lblJMrk.SetIndex(Me._lblJMrk_1, CShort(1))
        Me.lblColor.SetIndex(Me._lblColor_16, CShort(16))
        Me.lblJMrk.SetIndex(Me._lblJMrk_0, CShort(0))
        Me.lblColor.SetIndex(Me._lblColor_15, CShort(15))
        Me.cmdInit.SetIndex(Me._cmdInit_1, CShort(1))
        Me.chkMExt.SetIndex(Me._chkMExt_3, CShort(3))
        Me.chkMExt.SetIndex(Me._chkMExt_2, CShort(2))
        Me.chkMExt.SetIndex(Me._chkMExt_1, CShort(1))
        Me.chkMExt.SetIndex(Me._chkMExt_0, CShort(0))
        Me.chkMrk.SetIndex(Me._chkMrk_3, CShort(3))
        Me.cmdColor.SetIndex(Me._cmdColor_6, CShort(6))
        Me.cmdColor.SetIndex(Me._cmdColor_7, CShort(7))
        Me.chkMrk.SetIndex(Me._chkMrk_0, CShort(0))
        Me.chkMrk.SetIndex(Me._chkMrk_1, CShort(1))
        Me.chkMrk.SetIndex(Me._chkMrk_2, CShort(2))
        Me.lblColor.SetIndex(Me._lblColor_7, CShort(7))
        Me.lblColor.SetIndex(Me._lblColor_6, CShort(6))
        Me.fraTab.SetIndex(Me._fraTab_0, CShort(0))
        Me.cmdInit.SetIndex(Me._cmdInit_0, CShort(0))
        Me.fraRbt.SetIndex(Me._fraRbt_2, CShort(2))
        Me.chkComm.SetIndex(Me._chkComm_0, CShort(0))
        Me._mnSubFile_0.Name = "_mnSubFile_0"
        Me._mnSubFile_0.Text = "SubFile 0"
        Me._mnSubFile_1.Name = "_mnSubFile_1"
        Me._mnSubFile_2.Name = "_mnSubFile_2"
        Me._mnSubFile_2.Text = "SubFile 2"
        Me._mnSubFile_3.Name = "_mnSubFile_3"
        Me._mnSubFile_3.Text = "SubFile 3"
        Me._mnSubFile_4.Name = "_mnSubFile_4"
        Me._mnSubFile_5.Name = "_mnSubFile_5"
        Me._mnSubFile_5.Text = "SubFile 5"
        Me._mnSubFile_6.Name = "_mnSubFile_6"
        Me._mnSubFile_7.Name = "_mnSubFile_7"
        Me._mnSubFile_7.Text = "SubFile 7"
        Me.mnFile.Name = "mnFile"
        Me.mnFile.Text = "File"
        Me._MainMenu.Name = "_MainMenu"
        Me.chkBit.Name = "chkBit"
        Me.chkBit.Text = "Bit"
        Me._cboBit_29.Name = "_cboBit_29"
        Me._cboBit_28.Name = "_cboBit_28"
        Me._cboBit_27.Name = "_cboBit_27"
        Me._cboBit_26.Name = "_cboBit_26"
        Me._cboBit_25.Name = "_cboBit_25"
        Me._cboBit_24.Name = "_cboBit_24"
        Me._cboBit_23.Name = "_cboBit_23"
        Me._cboBit_22.Name = "_cboBit_22"
        Me._cboBit_21.Name = "_cboBit_21"
        Me._cboBit_20.Name = "_cboBit_20"
        Me._cboBit_19.Name = "_cboBit_19"
        Me._cboBit_18.Name = "_cboBit_18"
        Me._cboBit_15.Name = "_cboBit_15"
        Me._cboBit_16.Name = "_cboBit_16"
        Me._cboBit_17.Name = "_cboBit_17"
        Me._cboBit_14.Name = "_cboBit_14"
        Me._cboBit_13.Name = "_cboBit_13"
        Me._cboBit_12.Name = "_cboBit_12"
        Me._cboBit_11.Name = "_cboBit_11"
        Me._cboBit_10.Name = "_cboBit_10"
        Me._cboBit_9.Name = "_cboBit_9"
        Me._cboBit_8.Name = "_cboBit_8"
        Me._cboBit_7.Name = "_cboBit_7"
        Me._cboBit_6.Name = "_cboBit_6"
        Me._cboBit_5.Name = "_cboBit_5"
        Me._cboBit_4.Name = "_cboBit_4"
        Me._cboBit_3.Name = "_cboBit_3"
        Me._cboBit_2.Name = "_cboBit_2"
        Me._cboBit_1.Name = "_cboBit_1"
        Me._cboBit_0.Name = "_cboBit_0"
        Me._lblBitId_1.Name = "_lblBitId_1"
        Me._lblBitId_1.Text = "BitId 1"
        Me._lblBit_29.Name = "_lblBit_29"
        Me._lblBit_29.Text = "Bit 29"
        Me._lblBit_28.Name = "_lblBit_28"
        Me._lblBit_28.Text = "Bit 28"
        Me._lblBit_27.Name = "_lblBit_27"
        Me._lblBit_27.Text = "Bit 27"
        Me._lblBit_26.Name = "_lblBit_26"
        Me._lblBit_26.Text = "Bit 26"
        Me._lblBit_25.Name = "_lblBit_25"
        Me._lblBit_25.Text = "Bit 25"
        Me._lblBit_24.Name = "_lblBit_24"
        Me._lblBit_24.Text = "Bit 24"
        Me._lblBit_23.Name = "_lblBit_23"
        Me._lblBit_23.Text = "Bit 23"
        Me._lblBit_22.Name = "_lblBit_22"
        Me._lblBit_22.Text = "Bit 22"
        Me._lblBit_21.Name = "_lblBit_21"
        Me._lblBit_21.Text = "Bit 21"
        Me._lblBit_20.Name = "_lblBit_20"
        Me._lblBit_20.Text = "Bit 20"
        Me._lblBit_19.Name = "_lblBit_19"
        Me._lblBit_19.Text = "Bit 19"
        Me._lblBit_18.Name = "_lblBit_18"
        Me._lblBit_18.Text = "Bit 18"
        Me._lblBit_17.Name = "_lblBit_17"
        Me._lblBit_17.Text = "Bit 17"
        Me._lblBit_16.Name = "_lblBit_16"
        Me._lblBit_16.Text = "Bit 16"
        Me._lblBit_15.Name = "_lblBit_15"
        Me._lblBit_15.Text = "Bit 15"
        Me._lblBitId_0.Name = "_lblBitId_0"
        Me._lblBitId_0.Text = "BitId 0"
        Me._lblBit_0.Name = "_lblBit_0"
        Me._lblBit_0.Text = "Bit 0"
        Me._lblBit_1.Name = "_lblBit_1"
        Me._lblBit_1.Text = "Bit 1"
        Me._lblBit_2.Name = "_lblBit_2"
        Me._lblBit_2.Text = "Bit 2"
        Me._lblBit_3.Name = "_lblBit_3"
        Me._lblBit_3.Text = "Bit 3"
        Me._lblBit_4.Name = "_lblBit_4"
        Me._lblBit_4.Text = "Bit 4"
        Me._lblBit_5.Name = "_lblBit_5"
        Me._lblBit_5.Text = "Bit 5"
        Me._lblBit_6.Name = "_lblBit_6"
        Me._lblBit_6.Text = "Bit 6"
        Me._lblBit_7.Name = "_lblBit_7"
        Me._lblBit_7.Text = "Bit 7"
        Me._lblBit_8.Name = "_lblBit_8"
        Me._lblBit_8.Text = "Bit 8"
        Me._lblBit_9.Name = "_lblBit_9"
        Me._lblBit_9.Text = "Bit 9"
        Me._lblBit_10.Name = "_lblBit_10"
        Me._lblBit_10.Text = "Bit 10"
        Me._lblBit_11.Name = "_lblBit_11"
        Me._lblBit_11.Text = "Bit 11"
        Me._lblBit_12.Name = "_lblBit_12"
        Me._lblBit_12.Text = "Bit 12"
        Me._lblBit_13.Name = "_lblBit_13"
        Me._lblBit_13.Text = "Bit 13"
        Me._lblBit_14.Name = "_lblBit_14"
        Me._lblBit_14.Text = "Bit 14"
        Me.fraBit.Name = "fraBit"
        Me.fraBit.Text = "Bit"
        Me._txtRbtPort_1.Name = "_txtRbtPort_1"
        Me._txtRbtIp_4.Name = "_txtRbtIp_4"
        Me._txtRbtIp_5.Name = "_txtRbtIp_5"
        Me._txtRbtIp_6.Name = "_txtRbtIp_6"
        Me._txtRbtIp_7.Name = "_txtRbtIp_7"
        Me._chkRbt_2.Name = "_chkRbt_2"
        Me._chkRbt_2.Text = "Rbt 2"
        Me._cboRbt_1.Name = "_cboRbt_1"
        Me._chkRbt_3.Name = "_chkRbt_3"
        Me._chkRbt_3.Text = "Rbt 3"
        Me._lblRbtIP_1.Name = "_lblRbtIP_1"
        Me._lblRbtIP_1.Text = "RbtIP 1"
        Me._lblRbtPort_1.Name = "_lblRbtPort_1"
        Me._lblRbtPort_1.Text = "RbtPort 1"
        Me._lblRbt_1.Name = "_lblRbt_1"
        Me._lblRbt_1.Text = "Rbt 1"
        Me._fraRbt_1.Name = "_fraRbt_1"
        Me._fraRbt_1.Text = "Rbt 1"
        Me._chkRbt_1.Name = "_chkRbt_1"
        Me._chkRbt_1.Text = "Rbt 1"
        Me._cboRbt_0.Name = "_cboRbt_0"
        Me._chkRbt_0.Name = "_chkRbt_0"
        Me._chkRbt_0.Text = "Rbt 0"
        Me._txtRbtIp_3.Name = "_txtRbtIp_3"
        Me._txtRbtIp_2.Name = "_txtRbtIp_2"
        Me._txtRbtIp_1.Name = "_txtRbtIp_1"
        Me._txtRbtIp_0.Name = "_txtRbtIp_0"
        Me._txtRbtPort_0.Name = "_txtRbtPort_0"
        Me._lblRbt_0.Name = "_lblRbt_0"
        Me._lblRbt_0.Text = "Rbt 0"
        Me._lblRbtPort_0.Name = "_lblRbtPort_0"
        Me._lblRbtPort_0.Text = "RbtPort 0"
        Me._lblRbtIP_0.Name = "_lblRbtIP_0"
        Me._lblRbtIP_0.Text = "RbtIP 0"
        Me._fraRbt_0.Name = "_fraRbt_0"
        Me._fraRbt_0.Text = "Rbt 0"
        Me._cmdInit_6.Name = "_cmdInit_6"
        Me._cmdInit_6.Text = "Init 6"
        Me._fraTab_5.Name = "_fraTab_5"
        Me._fraTab_5.Text = "Tab 5"
        Me._chkTdm_5.Name = "_chkTdm_5"
        Me._chkTdm_5.Text = "Tdm 5"
        Me._chkTdm_3.Name = "_chkTdm_3"
        Me._chkTdm_3.Text = "Tdm 3"
        Me._chkTdm_4.Name = "_chkTdm_4"
        Me._chkTdm_4.Text = "Tdm 4"
        Me._lblTdm_11.Name = "_lblTdm_11"
        Me._lblTdm_11.Text = "Tdm 11"
        Me._lblTdm_10.Name = "_lblTdm_10"
        Me._lblTdm_10.Text = "Tdm 10"
        Me._lblTdm_9.Name = "_lblTdm_9"
        Me._lblTdm_9.Text = "Tdm 9"
        Me._lblTdm_8.Name = "_lblTdm_8"
        Me._lblTdm_8.Text = "Tdm 8"
        Me._lblTdm_7.Name = "_lblTdm_7"
        Me._lblTdm_7.Text = "Tdm 7"
        Me._lblTdm_6.Name = "_lblTdm_6"
        Me._lblTdm_6.Text = "Tdm 6"
        Me._fraTdm_1.Name = "_fraTdm_1"
        Me._fraTdm_1.Text = "Tdm 1"
        Me._chkTdm_2.Name = "_chkTdm_2"
        Me._chkTdm_2.Text = "Tdm 2"
        Me._chkTdm_0.Name = "_chkTdm_0"
        Me._chkTdm_0.Text = "Tdm 0"
        Me._chkTdm_1.Name = "_chkTdm_1"
        Me._chkTdm_1.Text = "Tdm 1"
        Me._lblTdm_5.Name = "_lblTdm_5"
        Me._lblTdm_5.Text = "Tdm 5"
        Me._lblTdm_4.Name = "_lblTdm_4"
        Me._lblTdm_4.Text = "Tdm 4"
        Me._lblTdm_3.Name = "_lblTdm_3"
        Me._lblTdm_3.Text = "Tdm 3"
        Me._lblTdm_2.Name = "_lblTdm_2"
        Me._lblTdm_2.Text = "Tdm 2"
        Me._lblTdm_1.Name = "_lblTdm_1"
        Me._lblTdm_1.Text = "Tdm 1"
        Me._lblTdm_0.Name = "_lblTdm_0"
        Me._lblTdm_0.Text = "Tdm 0"
        Me._fraTdm_0.Name = "_fraTdm_0"
        Me._fraTdm_0.Text = "Tdm 0"
        Me._cmdInit_4.Name = "_cmdInit_4"
        Me._cmdInit_4.Text = "Init 4"
        Me._fraTab_3.Name = "_fraTab_3"
        Me._fraTab_3.Text = "Tab 3"
        Me._lblCollide_5.Name = "_lblCollide_5"
        Me._lblCollide_5.Text = "Collide 5"
        Me._lblCollide_4.Name = "_lblCollide_4"
        Me._lblCollide_4.Text = "Collide 4"
        Me._lblCollide_3.Name = "_lblCollide_3"
        Me._lblCollide_3.Text = "Collide 3"
        Me._fraCollide_1.Name = "_fraCollide_1"
        Me._fraCollide_1.Text = "Collide 1"
        Me._lblCollide_2.Name = "_lblCollide_2"
        Me._lblCollide_2.Text = "Collide 2"
        Me._lblCollide_0.Name = "_lblCollide_0"
        Me._lblCollide_0.Text = "Collide 0"
        Me._lblCollide_1.Name = "_lblCollide_1"
        Me._lblCollide_1.Text = "Collide 1"
        Me._fraCollide_0.Name = "_fraCollide_0"
        Me._fraCollide_0.Text = "Collide 0"
        Me._chkLmt_3.Name = "_chkLmt_3"
        Me._chkLmt_3.Text = "Lmt 3"
        Me._txtLmt_6.Name = "_txtLmt_6"
        Me._txtLmt_7.Name = "_txtLmt_7"
        Me._chkLmt_4.Name = "_chkLmt_4"
        Me._chkLmt_4.Text = "Lmt 4"
        Me._txtLmt_8.Name = "_txtLmt_8"
        Me._txtLmt_9.Name = "_txtLmt_9"
        Me._chkLmt_5.Name = "_chkLmt_5"
        Me._chkLmt_5.Text = "Lmt 5"
        Me._txtLmt_10.Name = "_txtLmt_10"
        Me._txtLmt_11.Name = "_txtLmt_11"
        Me._lblLmt_6.Name = "_lblLmt_6"
        Me._lblLmt_6.Text = "Lmt 6"
        Me._lblLmt_7.Name = "_lblLmt_7"
        Me._lblLmt_7.Text = "Lmt 7"
        Me._lblLmt_8.Name = "_lblLmt_8"
        Me._lblLmt_8.Text = "Lmt 8"
        Me._lblLmt_9.Name = "_lblLmt_9"
        Me._lblLmt_9.Text = "Lmt 9"
        Me._lblLmt_10.Name = "_lblLmt_10"
        Me._lblLmt_10.Text = "Lmt 10"
        Me._lblLmt_11.Name = "_lblLmt_11"
        Me._lblLmt_11.Text = "Lmt 11"
        Me._fraLmt_1.Name = "_fraLmt_1"
        Me._fraLmt_1.Text = "Lmt 1"
        Me._cmdInit_3.Name = "_cmdInit_3"
        Me._cmdInit_3.Text = "Init 3"
        Me._txtLmt_5.Name = "_txtLmt_5"
        Me._txtLmt_4.Name = "_txtLmt_4"
        Me._chkLmt_2.Name = "_chkLmt_2"
        Me._chkLmt_2.Text = "Lmt 2"
        Me._txtLmt_3.Name = "_txtLmt_3"
        Me._txtLmt_2.Name = "_txtLmt_2"
        Me._chkLmt_1.Name = "_chkLmt_1"
        Me._chkLmt_1.Text = "Lmt 1"
        Me._txtLmt_1.Name = "_txtLmt_1"
        Me._txtLmt_0.Name = "_txtLmt_0"
        Me._chkLmt_0.Name = "_chkLmt_0"
        Me._chkLmt_0.Text = "Lmt 0"
        Me._lblLmt_5.Name = "_lblLmt_5"
        Me._lblLmt_5.Text = "Lmt 5"
        Me._lblLmt_4.Name = "_lblLmt_4"
        Me._lblLmt_4.Text = "Lmt 4"
        Me._lblLmt_3.Name = "_lblLmt_3"
        Me._lblLmt_3.Text = "Lmt 3"
        Me._lblLmt_2.Name = "_lblLmt_2"
        Me._lblLmt_2.Text = "Lmt 2"
        Me._lblLmt_1.Name = "_lblLmt_1"
        Me._lblLmt_1.Text = "Lmt 1"
        Me._lblLmt_0.Name = "_lblLmt_0"
        Me._lblLmt_0.Text = "Lmt 0"
        Me._fraLmt_0.Name = "_fraLmt_0"
        Me._fraLmt_0.Text = "Lmt 0"
        Me._fraTab_2.Name = "_fraTab_2"
        Me._fraTab_2.Text = "Tab 2"
        Me._optView_1.Name = "_optView_1"
        Me._optView_1.Text = "View 1"
        Me._optView_0.Name = "_optView_0"
        Me._optView_0.Text = "View 0"
        Me._linView_1.Name = "_linView_1"
        Me._linView_0.Name = "_linView_0"
        Me._shpView_0.Name = "_shpView_0"
        Me._linView_2.Name = "_linView_2"
        Me._linView_3.Name = "_linView_3"
        Me._shpView_1.Name = "_shpView_1"
        Me.fraView.Name = "fraView"
        Me.fraView.Text = "View"
        Me.lblImage.Name = "lblImage"
        Me.lblImage.Text = "Image"
        Me.fraImage.Name = "fraImage"
        Me.fraImage.Text = "Image"
        Me._cmdInit_5.Name = "_cmdInit_5"
        Me._cmdInit_5.Text = "Init 5"
        Me.chkLight.Name = "chkLight"
        Me.chkLight.Text = "Light"
        Me._lblLight_1.Name = "_lblLight_1"
        Me._lblLight_1.Text = "Light 1"
        Me._lblLight_0.Name = "_lblLight_0"
        Me._lblLight_0.Text = "Light 0"
        Me.fraLight.Name = "fraLight"
        Me.fraLight.Text = "Light"
        Me.chkSrch.Name = "chkSrch"
        Me.chkSrch.Text = "Srch"
        Me.lblSrch.Name = "lblSrch"
        Me.lblSrch.Text = "Srch"
        Me.fraSrch.Name = "fraSrch"
        Me.fraSrch.Text = "Srch"
        Me._sldOpe_0.Name = "_sldOpe_0"
        Me._sldOpe_1.Name = "_sldOpe_1"
        Me._sldOpe_2.Name = "_sldOpe_2"
        Me._sldOpe_3.Name = "_sldOpe_3"
        Me._sldOpe_4.Name = "_sldOpe_4"
        Me._sldOpe_5.Name = "_sldOpe_5"
        Me._lblOpe_0.Name = "_lblOpe_0"
        Me._lblOpe_0.Text = "Ope 0"
        Me._lblOpe_1.Name = "_lblOpe_1"
        Me._lblOpe_1.Text = "Ope 1"
        Me._lblOpe_2.Name = "_lblOpe_2"
        Me._lblOpe_2.Text = "Ope 2"
        Me._lblOpe_3.Name = "_lblOpe_3"
        Me._lblOpe_3.Text = "Ope 3"
        Me._lblOpe_4.Name = "_lblOpe_4"
        Me._lblOpe_4.Text = "Ope 4"
        Me._lblOpe_5.Name = "_lblOpe_5"
        Me._lblOpe_5.Text = "Ope 5"
        Me.lblQuick.Name = "lblQuick"
        Me.lblQuick.Text = "Quick"
        Me.lblSlow.Name = "lblSlow"
        Me.lblSlow.Text = "Slow"
        Me.fraOpe.Name = "fraOpe"
        Me.fraOpe.Text = "Ope"
        Me._fraTab_4.Name = "_fraTab_4"
        Me._fraTab_4.Text = "Tab 4"
        Me._lblSing_0.Name = "_lblSing_0"
        Me._lblSing_0.Text = "Sing 0"
        Me._lblSing_1.Name = "_lblSing_1"
        Me._lblSing_1.Text = "Sing 1"
        Me.fraSing.Name = "fraSing"
        Me.fraSing.Text = "Sing"
        Me._lblAxis_1.Name = "_lblAxis_1"
        Me._lblAxis_1.Text = "Axis 1"
        Me._lblAxis_0.Name = "_lblAxis_0"
        Me._lblAxis_0.Text = "Axis 0"
        Me.fraAxis.Name = "fraAxis"
        Me.fraAxis.Text = "Axis"
        Me._chkGrid_5.Name = "_chkGrid_5"
        Me._chkGrid_5.Text = "Grid 5"
        Me._chkGrid_4.Name = "_chkGrid_4"
        Me._chkGrid_4.Text = "Grid 4"
        Me._cmdColor_1.Name = "_cmdColor_1"
        Me._cmdColor_1.Text = "Color 1"
        Me._cmdColor_2.Name = "_cmdColor_2"
        Me._cmdColor_2.Text = "Color 2"
        Me._chkGrid_2.Name = "_chkGrid_2"
        Me._chkGrid_2.Text = "Grid 2"
        Me._chkGrid_1.Name = "_chkGrid_1"
        Me._chkGrid_1.Text = "Grid 1"
        Me._chkGrid_0.Name = "_chkGrid_0"
        Me._chkGrid_0.Text = "Grid 0"
        Me._chkGrid_3.Name = "_chkGrid_3"
        Me._chkGrid_3.Text = "Grid 3"
        Me.lblInt.Name = "lblInt"
        Me.lblInt.Text = "Int"
        Me._lblColor_1.Name = "_lblColor_1"
        Me._lblColor_1.Text = "Color 1"
        Me._lblColor_2.Name = "_lblColor_2"
        Me._lblColor_2.Text = "Color 2"
        Me.fraGrid.Name = "fraGrid"
        Me.fraGrid.Text = "Grid"
        Me._cmdInit_2.Name = "_cmdInit_2"
        Me._cmdInit_2.Text = "Init 2"
        Me.chkDisp.Name = "chkDisp"
        Me.chkDisp.Text = "Disp"
        Me._cmdColor_4.Name = "_cmdColor_4"
        Me._cmdColor_4.Text = "Color 4"
        Me._cmdColor_14.Name = "_cmdColor_14"
        Me._cmdColor_14.Text = "Color 14"
        Me._cmdColor_13.Name = "_cmdColor_13"
        Me._cmdColor_13.Text = "Color 13"
        Me._cmdColor_8.Name = "_cmdColor_8"
        Me._cmdColor_8.Text = "Color 8"
        Me._cmdColor_0.Name = "_cmdColor_0"
        Me._cmdColor_0.Text = "Color 0"
        Me._lblColor_4.Name = "_lblColor_4"
        Me._lblColor_4.Text = "Color 4"
        Me._lblColor_14.Name = "_lblColor_14"
        Me._lblColor_14.Text = "Color 14"
        Me._lblColor_13.Name = "_lblColor_13"
        Me._lblColor_13.Text = "Color 13"
        Me._lblColor_8.Name = "_lblColor_8"
        Me._lblColor_8.Text = "Color 8"
        Me._lblColor_0.Name = "_lblColor_0"
        Me._lblColor_0.Text = "Color 0"
        Me.fraColor.Name = "fraColor"
        Me.fraColor.Text = "Color"
        Me._cmdColor_3.Name = "_cmdColor_3"
        Me._cmdColor_3.Text = "Color 3"
        Me.lblCls.Name = "lblCls"
        Me.lblCls.Text = "Cls"
        Me._lblColor_3.Name = "_lblColor_3"
        Me._lblColor_3.Text = "Color 3"
        Me.fraCls.Name = "fraCls"
        Me.fraCls.Text = "Cls"
        Me._cmdColor_12.Name = "_cmdColor_12"
        Me._cmdColor_12.Text = "Color 12"
        Me._cmdColor_11.Name = "_cmdColor_11"
        Me._cmdColor_11.Text = "Color 11"
        Me._lblCoil_4.Name = "_lblCoil_4"
        Me._lblCoil_4.Text = "Coil 4"
        Me._lblCoil_2.Name = "_lblCoil_2"
        Me._lblCoil_2.Text = "Coil 2"
        Me._lblCoil_3.Name = "_lblCoil_3"
        Me._lblCoil_3.Text = "Coil 3"
        Me._lblCoil_1.Name = "_lblCoil_1"
        Me._lblCoil_1.Text = "Coil 1"
        Me._lblColor_11.Name = "_lblColor_11"
        Me._lblColor_11.Text = "Color 11"
        Me._lblColor_12.Name = "_lblColor_12"
        Me._lblColor_12.Text = "Color 12"
        Me._lblCoil_0.Name = "_lblCoil_0"
        Me._lblCoil_0.Text = "Coil 0"
        Me.fraCoil.Name = "fraCoil"
        Me.fraCoil.Text = "Coil"
        Me._fraTab_1.Name = "_fraTab_1"
        Me._fraTab_1.Text = "Tab 1"
        Me._cmdColor_9.Name = "_cmdColor_9"
        Me._cmdColor_9.Text = "Color 9"
        Me._cmdColor_10.Name = "_cmdColor_10"
        Me._cmdColor_10.Text = "Color 10"
        Me._lblTouch_0.Name = "_lblTouch_0"
        Me._lblTouch_0.Text = "Touch 0"
        Me._lblColor_9.Name = "_lblColor_9"
        Me._lblColor_9.Text = "Color 9"
        Me._lblColor_10.Name = "_lblColor_10"
        Me._lblColor_10.Text = "Color 10"
        Me._lblTouch_1.Name = "_lblTouch_1"
        Me._lblTouch_1.Text = "Touch 1"
        Me.fraTouch.Name = "fraTouch"
        Me.fraTouch.Text = "Touch"
        Me.chkJobMrk.Name = "chkJobMrk"
        Me.chkJobMrk.Text = "JobMrk"
        Me._cmdColor_17.Name = "_cmdColor_17"
        Me._cmdColor_17.Text = "Color 17"
        Me._lblColor_17.Name = "_lblColor_17"
        Me._lblColor_17.Text = "Color 17"
        Me.lblJobMrk.Name = "lblJobMrk"
        Me.lblJobMrk.Text = "JobMrk"
        Me.fraJobMrk.Name = "fraJobMrk"
        Me.fraJobMrk.Text = "JobMrk"
        Me._cmdColor_5.Name = "_cmdColor_5"
        Me._cmdColor_5.Text = "Color 5"
        Me._lblTCP_2.Name = "_lblTCP_2"
        Me._lblTCP_2.Text = "TCP 2"
        Me._lblTCP_1.Name = "_lblTCP_1"
        Me._lblTCP_1.Text = "TCP 1"
        Me._lblTCP_0.Name = "_lblTCP_0"
        Me._lblTCP_0.Text = "TCP 0"
        Me._lblColor_5.Name = "_lblColor_5"
        Me._lblColor_5.Text = "Color 5"
        Me.fraTCP.Name = "fraTCP"
        Me.fraTCP.Text = "TCP"
        Me.chkJMrk.Name = "chkJMrk"
        Me.chkJMrk.Text = "JMrk"
        Me._cmdColor_16.Name = "_cmdColor_16"
        Me._cmdColor_16.Text = "Color 16"
        Me._cmdColor_15.Name = "_cmdColor_15"
        Me._cmdColor_15.Text = "Color 15"
        Me._lblJMrk_1.Name = "_lblJMrk_1"
        Me._lblJMrk_1.Text = "JMrk 1"
        Me._lblColor_16.Name = "_lblColor_16"
        Me._lblColor_16.Text = "Color 16"
        Me._lblJMrk_0.Name = "_lblJMrk_0"
        Me._lblJMrk_0.Text = "JMrk 0"
        Me._lblColor_15.Name = "_lblColor_15"
        Me._lblColor_15.Text = "Color 15"
        Me.fraJMrk.Name = "fraJMrk"
        Me.fraJMrk.Text = "JMrk"
        Me._cmdInit_1.Name = "_cmdInit_1"
        Me._cmdInit_1.Text = "Init 1"
        Me._chkMExt_3.Name = "_chkMExt_3"
        Me._chkMExt_3.Text = "MExt 3"
        Me._chkMExt_2.Name = "_chkMExt_2"
        Me._chkMExt_2.Text = "MExt 2"
        Me._chkMExt_1.Name = "_chkMExt_1"
        Me._chkMExt_1.Text = "MExt 1"
        Me._chkMExt_0.Name = "_chkMExt_0"
        Me._chkMExt_0.Text = "MExt 0"
        Me.fraMExt.Name = "fraMExt"
        Me.fraMExt.Text = "MExt"
        Me._chkMrk_3.Name = "_chkMrk_3"
        Me._chkMrk_3.Text = "Mrk 3"
        Me._cmdColor_6.Name = "_cmdColor_6"
        Me._cmdColor_6.Text = "Color 6"
        Me._cmdColor_7.Name = "_cmdColor_7"
        Me._cmdColor_7.Text = "Color 7"
        Me._chkMrk_0.Name = "_chkMrk_0"
        Me._chkMrk_0.Text = "Mrk 0"
        Me._chkMrk_1.Name = "_chkMrk_1"
        Me._chkMrk_1.Text = "Mrk 1"
        Me._chkMrk_2.Name = "_chkMrk_2"
        Me._chkMrk_2.Text = "Mrk 2"
        Me._lblColor_7.Name = "_lblColor_7"
        Me._lblColor_7.Text = "Color 7"
        Me._lblColor_6.Name = "_lblColor_6"
        Me._lblColor_6.Text = "Color 6"
        Me.lblMrk.Name = "lblMrk"
        Me.lblMrk.Text = "Mrk"
        Me.fraMrk.Name = "fraMrk"
        Me.fraMrk.Text = "Mrk"
        Me._fraTab_0.Name = "_fraTab_0"
        Me._fraTab_0.Text = "Tab 0"
        Me._cmdInit_0.Name = "_cmdInit_0"
        Me._cmdInit_0.Text = "Init 0"
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Text = "Cancel"
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Text = "OK"
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.lblMrkValNum.Name = "lblMrkValNum"
        Me.lblJobMrkValNum.Name = "lblJobMrkValNum"
        Me._lblTCPValNum_1.Name = "_lblTCPValNum_1"
        Me._lblTCPValNum_0.Name = "_lblTCPValNum_0"
        Me._lblJMrkValNum_1.Name = "_lblJMrkValNum_1"
        Me._lblCoilValNum_0.Name = "_lblCoilValNum_0"
        Me._lblTouchValNum_1.Name = "_lblTouchValNum_1"
        Me._lblTouchValNum_0.Name = "_lblTouchValNum_0"
        Me._lblTCPValNum_2.Name = "_lblTCPValNum_2"
        Me._lblCoilValNum_4.Name = "_lblCoilValNum_4"
        Me._lblCoilValNum_3.Name = "_lblCoilValNum_3"
        Me._lblCoilValNum_2.Name = "_lblCoilValNum_2"
        Me._lblCoilValNum_1.Name = "_lblCoilValNum_1"
        Me._lblSingValNum_1.Name = "_lblSingValNum_1"
        Me._lblSingValNum_0.Name = "_lblSingValNum_0"
        Me._lblAxisValNum_1.Name = "_lblAxisValNum_1"
        Me._lblAxisValNum_0.Name = "_lblAxisValNum_0"
        Me.lblIntValNum.Name = "lblIntValNum"
        Me.lblSrchValNum.Name = "lblSrchValNum"
        Me.lblClsValNum.Name = "lblClsValNum"
        Me._lblTdmValNum_11.Name = "_lblTdmValNum_11"
        Me._lblTdmValNum_10.Name = "_lblTdmValNum_10"
        Me._lblTdmValNum_9.Name = "_lblTdmValNum_9"
        Me._lblTdmValNum_8.Name = "_lblTdmValNum_8"
        Me._lblTdmValNum_7.Name = "_lblTdmValNum_7"
        Me._lblTdmValNum_6.Name = "_lblTdmValNum_6"
        Me._lblTdmValNum_5.Name = "_lblTdmValNum_5"
        Me._lblTdmValNum_4.Name = "_lblTdmValNum_4"
        Me._lblTdmValNum_3.Name = "_lblTdmValNum_3"
        Me._lblTdmValNum_2.Name = "_lblTdmValNum_2"
        Me._lblTdmValNum_1.Name = "_lblTdmValNum_1"
        Me._lblTdmValNum_0.Name = "_lblTdmValNum_0"
        Me._lblCollideValNum_5.Name = "_lblCollideValNum_5"
        Me._lblCollideValNum_4.Name = "_lblCollideValNum_4"
        Me._lblCollideValNum_3.Name = "_lblCollideValNum_3"
        Me._lblCollideValNum_2.Name = "_lblCollideValNum_2"
        Me._lblCollideValNum_1.Name = "_lblCollideValNum_1"
        Me._lblCollideValNum_0.Name = "_lblCollideValNum_0"
        Me.lblImageValNum.Name = "lblImageValNum"
        Me._lblLightValNum_1.Name = "_lblLightValNum_1"
        Me._lblLightValNum_0.Name = "_lblLightValNum_0"
        Me._lblJMrkValNum_0.Name = "_lblJMrkValNum_0"
        Me.tabSetting.Name = "tabSetting"
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "TabPage1"
        Me._fraRbt_2.Name = "_fraRbt_2"
        Me._fraRbt_2.Text = "Rbt 2"
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Text = "TabPage2"
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Text = "TabPage3"
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Text = "TabPage4"
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Text = "TabPage5"
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Text = "TabPage6"
        Me._chkComm_0.Name = "_chkComm_0"
        Me._chkComm_0.Text = "Comm 0"
        Me.mnFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSubFile_0, Me._mnSubFile_1, Me._mnSubFile_2, Me._mnSubFile_3, Me._mnSubFile_4, Me._mnSubFile_5, Me._mnSubFile_6, Me._mnSubFile_7})
        Me._MainMenu.Items.Add(Me.mnFile)
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me._linView_1, Me._linView_0, Me._shpView_0, Me._linView_2, Me._linView_3, Me._shpView_1})
        Me.ShapeContainer1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ShapeContainer1.Size = New System.Drawing.Size(200, 60)
        Me._linView_1.X1 = 10 : Me._linView_1.Y1 = 10 : Me._linView_1.X2 = 30 : Me._linView_1.Y2 = 50
        Me._linView_0.X1 = 40 : Me._linView_0.Y1 = 10 : Me._linView_0.X2 = 60 : Me._linView_0.Y2 = 50
        Me._shpView_0.Location = New System.Drawing.Point(70, 10) : Me._shpView_0.Size = New System.Drawing.Size(24, 40)
        Me._linView_2.X1 = 100 : Me._linView_2.Y1 = 10 : Me._linView_2.X2 = 120 : Me._linView_2.Y2 = 50
        Me._linView_3.X1 = 130 : Me._linView_3.Y1 = 10 : Me._linView_3.X2 = 150 : Me._linView_3.Y2 = 50
        Me._shpView_1.Location = New System.Drawing.Point(160, 10) : Me._shpView_1.Size = New System.Drawing.Size(24, 40)
        Me._cmdColor_9.SetBounds(8, 18, 90, 22)
        Me._cmdColor_10.SetBounds(8, 44, 90, 22)
        Me._lblTouch_0.SetBounds(8, 70, 110, 22)
        Me._lblColor_9.SetBounds(8, 96, 110, 22)
        Me._lblColor_10.SetBounds(8, 122, 110, 22)
        Me._lblTouch_1.SetBounds(8, 148, 110, 22)
        Me._lblTouchValNum_1.SetBounds(8, 174, 60, 22)
        Me._lblTouchValNum_0.SetBounds(8, 200, 60, 22)
        Me.fraTouch.Controls.Add(Me._cmdColor_9)
        Me.fraTouch.Controls.Add(Me._cmdColor_10)
        Me.fraTouch.Controls.Add(Me._lblTouch_0)
        Me.fraTouch.Controls.Add(Me._lblColor_9)
        Me.fraTouch.Controls.Add(Me._lblColor_10)
        Me.fraTouch.Controls.Add(Me._lblTouch_1)
        Me.fraTouch.Controls.Add(Me._lblTouchValNum_1)
        Me.fraTouch.Controls.Add(Me._lblTouchValNum_0)
        Me.fraTouch.SetBounds(8, 18, 126, 234)
        Me.chkJobMrk.SetBounds(8, 18, 130, 22)
        Me._cmdColor_17.SetBounds(8, 44, 90, 22)
        Me._lblColor_17.SetBounds(8, 70, 110, 22)
        Me.lblJobMrk.SetBounds(8, 96, 110, 22)
        Me.lblJobMrkValNum.SetBounds(8, 122, 60, 22)
        Me.fraJobMrk.Controls.Add(Me.chkJobMrk)
        Me.fraJobMrk.Controls.Add(Me._cmdColor_17)
        Me.fraJobMrk.Controls.Add(Me._lblColor_17)
        Me.fraJobMrk.Controls.Add(Me.lblJobMrk)
        Me.fraJobMrk.Controls.Add(Me.lblJobMrkValNum)
        Me.fraJobMrk.SetBounds(8, 256, 146, 156)
        Me._cmdColor_5.SetBounds(8, 18, 90, 22)
        Me._lblTCP_2.SetBounds(8, 44, 110, 22)
        Me._lblTCP_1.SetBounds(8, 70, 110, 22)
        Me._lblTCP_0.SetBounds(8, 96, 110, 22)
        Me._lblColor_5.SetBounds(8, 122, 110, 22)
        Me._lblTCPValNum_1.SetBounds(8, 148, 60, 22)
        Me._lblTCPValNum_0.SetBounds(8, 174, 60, 22)
        Me._lblTCPValNum_2.SetBounds(8, 200, 60, 22)
        Me.fraTCP.Controls.Add(Me._cmdColor_5)
        Me.fraTCP.Controls.Add(Me._lblTCP_2)
        Me.fraTCP.Controls.Add(Me._lblTCP_1)
        Me.fraTCP.Controls.Add(Me._lblTCP_0)
        Me.fraTCP.Controls.Add(Me._lblColor_5)
        Me.fraTCP.Controls.Add(Me._lblTCPValNum_1)
        Me.fraTCP.Controls.Add(Me._lblTCPValNum_0)
        Me.fraTCP.Controls.Add(Me._lblTCPValNum_2)
        Me.fraTCP.SetBounds(162, 18, 126, 234)
        Me.chkJMrk.SetBounds(8, 18, 130, 22)
        Me._cmdColor_16.SetBounds(8, 44, 90, 22)
        Me._cmdColor_15.SetBounds(8, 70, 90, 22)
        Me._lblJMrk_1.SetBounds(8, 96, 110, 22)
        Me._lblColor_16.SetBounds(8, 122, 110, 22)
        Me._lblJMrk_0.SetBounds(8, 148, 110, 22)
        Me._lblColor_15.SetBounds(8, 174, 110, 22)
        Me._lblJMrkValNum_1.SetBounds(8, 200, 60, 22)
        Me._lblJMrkValNum_0.SetBounds(8, 226, 60, 22)
        Me.fraJMrk.Controls.Add(Me.chkJMrk)
        Me.fraJMrk.Controls.Add(Me._cmdColor_16)
        Me.fraJMrk.Controls.Add(Me._cmdColor_15)
        Me.fraJMrk.Controls.Add(Me._lblJMrk_1)
        Me.fraJMrk.Controls.Add(Me._lblColor_16)
        Me.fraJMrk.Controls.Add(Me._lblJMrk_0)
        Me.fraJMrk.Controls.Add(Me._lblColor_15)
        Me.fraJMrk.Controls.Add(Me._lblJMrkValNum_1)
        Me.fraJMrk.Controls.Add(Me._lblJMrkValNum_0)
        Me.fraJMrk.SetBounds(296, 18, 146, 260)
        Me._cmdInit_1.SetBounds(296, 282, 90, 22)
        Me._chkMExt_3.SetBounds(8, 18, 130, 22)
        Me._chkMExt_2.SetBounds(8, 44, 130, 22)
        Me._chkMExt_1.SetBounds(8, 70, 130, 22)
        Me._chkMExt_0.SetBounds(8, 96, 130, 22)
        Me.fraMExt.Controls.Add(Me._chkMExt_3)
        Me.fraMExt.Controls.Add(Me._chkMExt_2)
        Me.fraMExt.Controls.Add(Me._chkMExt_1)
        Me.fraMExt.Controls.Add(Me._chkMExt_0)
        Me.fraMExt.SetBounds(296, 308, 146, 130)
        Me._chkMrk_3.SetBounds(8, 18, 130, 22)
        Me._cmdColor_6.SetBounds(8, 44, 90, 22)
        Me._cmdColor_7.SetBounds(8, 70, 90, 22)
        Me._chkMrk_0.SetBounds(8, 96, 130, 22)
        Me._chkMrk_1.SetBounds(8, 122, 130, 22)
        Me._chkMrk_2.SetBounds(8, 148, 130, 22)
        Me._lblColor_7.SetBounds(8, 174, 110, 22)
        Me._lblColor_6.SetBounds(8, 200, 110, 22)
        Me.lblMrk.SetBounds(8, 226, 110, 22)
        Me.lblMrkValNum.SetBounds(8, 252, 60, 22)
        Me.fraMrk.Controls.Add(Me._chkMrk_3)
        Me.fraMrk.Controls.Add(Me._cmdColor_6)
        Me.fraMrk.Controls.Add(Me._cmdColor_7)
        Me.fraMrk.Controls.Add(Me._chkMrk_0)
        Me.fraMrk.Controls.Add(Me._chkMrk_1)
        Me.fraMrk.Controls.Add(Me._chkMrk_2)
        Me.fraMrk.Controls.Add(Me._lblColor_7)
        Me.fraMrk.Controls.Add(Me._lblColor_6)
        Me.fraMrk.Controls.Add(Me.lblMrk)
        Me.fraMrk.Controls.Add(Me.lblMrkValNum)
        Me.fraMrk.SetBounds(450, 18, 146, 286)
        Me._fraTab_0.Controls.Add(Me.fraTouch)
        Me._fraTab_0.Controls.Add(Me.fraJobMrk)
        Me._fraTab_0.Controls.Add(Me.fraTCP)
        Me._fraTab_0.Controls.Add(Me.fraJMrk)
        Me._fraTab_0.Controls.Add(Me._cmdInit_1)
        Me._fraTab_0.Controls.Add(Me.fraMExt)
        Me._fraTab_0.Controls.Add(Me.fraMrk)
        Me._fraTab_0.SetBounds(0, 0, 604, 450)
        Me._lblSing_0.SetBounds(8, 18, 110, 22)
        Me._lblSing_1.SetBounds(8, 44, 110, 22)
        Me._lblSingValNum_1.SetBounds(8, 70, 60, 22)
        Me._lblSingValNum_0.SetBounds(8, 96, 60, 22)
        Me.fraSing.Controls.Add(Me._lblSing_0)
        Me.fraSing.Controls.Add(Me._lblSing_1)
        Me.fraSing.Controls.Add(Me._lblSingValNum_1)
        Me.fraSing.Controls.Add(Me._lblSingValNum_0)
        Me.fraSing.SetBounds(8, 18, 126, 130)
        Me._lblAxis_1.SetBounds(8, 18, 110, 22)
        Me._lblAxis_0.SetBounds(8, 44, 110, 22)
        Me._lblAxisValNum_1.SetBounds(8, 70, 60, 22)
        Me._lblAxisValNum_0.SetBounds(8, 96, 60, 22)
        Me.fraAxis.Controls.Add(Me._lblAxis_1)
        Me.fraAxis.Controls.Add(Me._lblAxis_0)
        Me.fraAxis.Controls.Add(Me._lblAxisValNum_1)
        Me.fraAxis.Controls.Add(Me._lblAxisValNum_0)
        Me.fraAxis.SetBounds(8, 152, 126, 130)
        Me._chkGrid_5.SetBounds(8, 18, 130, 22)
        Me._chkGrid_4.SetBounds(8, 44, 130, 22)
        Me._cmdColor_1.SetBounds(8, 70, 90, 22)
        Me._cmdColor_2.SetBounds(8, 96, 90, 22)
        Me._chkGrid_2.SetBounds(8, 122, 130, 22)
        Me._chkGrid_1.SetBounds(8, 148, 130, 22)
        Me._chkGrid_0.SetBounds(8, 174, 130, 22)
        Me._chkGrid_3.SetBounds(8, 200, 130, 22)
        Me.lblInt.SetBounds(8, 226, 110, 22)
        Me._lblColor_1.SetBounds(8, 252, 110, 22)
        Me._lblColor_2.SetBounds(8, 278, 110, 22)
        Me.lblIntValNum.SetBounds(8, 304, 60, 22)
        Me.fraGrid.Controls.Add(Me._chkGrid_5)
        Me.fraGrid.Controls.Add(Me._chkGrid_4)
        Me.fraGrid.Controls.Add(Me._cmdColor_1)
        Me.fraGrid.Controls.Add(Me._cmdColor_2)
        Me.fraGrid.Controls.Add(Me._chkGrid_2)
        Me.fraGrid.Controls.Add(Me._chkGrid_1)
        Me.fraGrid.Controls.Add(Me._chkGrid_0)
        Me.fraGrid.Controls.Add(Me._chkGrid_3)
        Me.fraGrid.Controls.Add(Me.lblInt)
        Me.fraGrid.Controls.Add(Me._lblColor_1)
        Me.fraGrid.Controls.Add(Me._lblColor_2)
        Me.fraGrid.Controls.Add(Me.lblIntValNum)
        Me.fraGrid.SetBounds(142, 18, 146, 338)
        Me._cmdInit_2.SetBounds(142, 360, 90, 22)
        Me.chkDisp.SetBounds(8, 18, 130, 22)
        Me._cmdColor_4.SetBounds(8, 44, 90, 22)
        Me._cmdColor_14.SetBounds(8, 70, 90, 22)
        Me._cmdColor_13.SetBounds(8, 96, 90, 22)
        Me._cmdColor_8.SetBounds(8, 122, 90, 22)
        Me._cmdColor_0.SetBounds(8, 148, 90, 22)
        Me._lblColor_4.SetBounds(8, 174, 110, 22)
        Me._lblColor_14.SetBounds(8, 200, 110, 22)
        Me._lblColor_13.SetBounds(8, 226, 110, 22)
        Me._lblColor_8.SetBounds(8, 252, 110, 22)
        Me._lblColor_0.SetBounds(8, 278, 110, 22)
        Me.fraColor.Controls.Add(Me.chkDisp)
        Me.fraColor.Controls.Add(Me._cmdColor_4)
        Me.fraColor.Controls.Add(Me._cmdColor_14)
        Me.fraColor.Controls.Add(Me._cmdColor_13)
        Me.fraColor.Controls.Add(Me._cmdColor_8)
        Me.fraColor.Controls.Add(Me._cmdColor_0)
        Me.fraColor.Controls.Add(Me._lblColor_4)
        Me.fraColor.Controls.Add(Me._lblColor_14)
        Me.fraColor.Controls.Add(Me._lblColor_13)
        Me.fraColor.Controls.Add(Me._lblColor_8)
        Me.fraColor.Controls.Add(Me._lblColor_0)
        Me.fraColor.SetBounds(296, 18, 146, 312)
        Me._cmdColor_3.SetBounds(8, 18, 90, 22)
        Me.lblCls.SetBounds(8, 44, 110, 22)
        Me._lblColor_3.SetBounds(8, 70, 110, 22)
        Me.lblClsValNum.SetBounds(8, 96, 60, 22)
        Me.fraCls.Controls.Add(Me._cmdColor_3)
        Me.fraCls.Controls.Add(Me.lblCls)
        Me.fraCls.Controls.Add(Me._lblColor_3)
        Me.fraCls.Controls.Add(Me.lblClsValNum)
        Me.fraCls.SetBounds(296, 334, 126, 130)
        Me._cmdColor_12.SetBounds(8, 18, 90, 22)
        Me._cmdColor_11.SetBounds(8, 44, 90, 22)
        Me._lblCoil_4.SetBounds(8, 70, 110, 22)
        Me._lblCoil_2.SetBounds(8, 96, 110, 22)
        Me._lblCoil_3.SetBounds(8, 122, 110, 22)
        Me._lblCoil_1.SetBounds(8, 148, 110, 22)
        Me._lblColor_11.SetBounds(8, 174, 110, 22)
        Me._lblColor_12.SetBounds(8, 200, 110, 22)
        Me._lblCoil_0.SetBounds(8, 226, 110, 22)
        Me._lblCoilValNum_0.SetBounds(8, 252, 60, 22)
        Me._lblCoilValNum_4.SetBounds(8, 278, 60, 22)
        Me._lblCoilValNum_3.SetBounds(8, 304, 60, 22)
        Me._lblCoilValNum_2.SetBounds(126, 18, 60, 22)
        Me._lblCoilValNum_1.SetBounds(126, 44, 60, 22)
        Me.fraCoil.Controls.Add(Me._cmdColor_12)
        Me.fraCoil.Controls.Add(Me._cmdColor_11)
        Me.fraCoil.Controls.Add(Me._lblCoil_4)
        Me.fraCoil.Controls.Add(Me._lblCoil_2)
        Me.fraCoil.Controls.Add(Me._lblCoil_3)
        Me.fraCoil.Controls.Add(Me._lblCoil_1)
        Me.fraCoil.Controls.Add(Me._lblColor_11)
        Me.fraCoil.Controls.Add(Me._lblColor_12)
        Me.fraCoil.Controls.Add(Me._lblCoil_0)
        Me.fraCoil.Controls.Add(Me._lblCoilValNum_0)
        Me.fraCoil.Controls.Add(Me._lblCoilValNum_4)
        Me.fraCoil.Controls.Add(Me._lblCoilValNum_3)
        Me.fraCoil.Controls.Add(Me._lblCoilValNum_2)
        Me.fraCoil.Controls.Add(Me._lblCoilValNum_1)
        Me.fraCoil.SetBounds(450, 18, 194, 338)
        Me._fraTab_1.Controls.Add(Me.fraSing)
        Me._fraTab_1.Controls.Add(Me.fraAxis)
        Me._fraTab_1.Controls.Add(Me.fraGrid)
        Me._fraTab_1.Controls.Add(Me._cmdInit_2)
        Me._fraTab_1.Controls.Add(Me.fraColor)
        Me._fraTab_1.Controls.Add(Me.fraCls)
        Me._fraTab_1.Controls.Add(Me.fraCoil)
        Me._fraTab_1.SetBounds(0, 0, 652, 476)
        Me._lblCollide_5.SetBounds(8, 18, 110, 22)
        Me._lblCollide_4.SetBounds(8, 44, 110, 22)
        Me._lblCollide_3.SetBounds(8, 70, 110, 22)
        Me._lblCollideValNum_5.SetBounds(8, 96, 60, 22)
        Me._lblCollideValNum_4.SetBounds(8, 122, 60, 22)
        Me._lblCollideValNum_3.SetBounds(8, 148, 60, 22)
        Me._fraCollide_1.Controls.Add(Me._lblCollide_5)
        Me._fraCollide_1.Controls.Add(Me._lblCollide_4)
        Me._fraCollide_1.Controls.Add(Me._lblCollide_3)
        Me._fraCollide_1.Controls.Add(Me._lblCollideValNum_5)
        Me._fraCollide_1.Controls.Add(Me._lblCollideValNum_4)
        Me._fraCollide_1.Controls.Add(Me._lblCollideValNum_3)
        Me._fraCollide_1.SetBounds(8, 18, 126, 182)
        Me._lblCollide_2.SetBounds(8, 18, 110, 22)
        Me._lblCollide_0.SetBounds(8, 44, 110, 22)
        Me._lblCollide_1.SetBounds(8, 70, 110, 22)
        Me._lblCollideValNum_2.SetBounds(8, 96, 60, 22)
        Me._lblCollideValNum_1.SetBounds(8, 122, 60, 22)
        Me._lblCollideValNum_0.SetBounds(8, 148, 60, 22)
        Me._fraCollide_0.Controls.Add(Me._lblCollide_2)
        Me._fraCollide_0.Controls.Add(Me._lblCollide_0)
        Me._fraCollide_0.Controls.Add(Me._lblCollide_1)
        Me._fraCollide_0.Controls.Add(Me._lblCollideValNum_2)
        Me._fraCollide_0.Controls.Add(Me._lblCollideValNum_1)
        Me._fraCollide_0.Controls.Add(Me._lblCollideValNum_0)
        Me._fraCollide_0.SetBounds(8, 204, 126, 182)
        Me._chkLmt_3.SetBounds(8, 18, 130, 22)
        Me._txtLmt_6.SetBounds(8, 44, 70, 22)
        Me._txtLmt_7.SetBounds(8, 70, 70, 22)
        Me._chkLmt_4.SetBounds(8, 96, 130, 22)
        Me._txtLmt_8.SetBounds(8, 122, 70, 22)
        Me._txtLmt_9.SetBounds(8, 148, 70, 22)
        Me._chkLmt_5.SetBounds(8, 174, 130, 22)
        Me._txtLmt_10.SetBounds(8, 200, 70, 22)
        Me._txtLmt_11.SetBounds(8, 226, 70, 22)
        Me._lblLmt_6.SetBounds(8, 252, 110, 22)
        Me._lblLmt_7.SetBounds(8, 278, 110, 22)
        Me._lblLmt_8.SetBounds(8, 304, 110, 22)
        Me._lblLmt_9.SetBounds(146, 18, 110, 22)
        Me._lblLmt_10.SetBounds(146, 44, 110, 22)
        Me._lblLmt_11.SetBounds(146, 70, 110, 22)
        Me._fraLmt_1.Controls.Add(Me._chkLmt_3)
        Me._fraLmt_1.Controls.Add(Me._txtLmt_6)
        Me._fraLmt_1.Controls.Add(Me._txtLmt_7)
        Me._fraLmt_1.Controls.Add(Me._chkLmt_4)
        Me._fraLmt_1.Controls.Add(Me._txtLmt_8)
        Me._fraLmt_1.Controls.Add(Me._txtLmt_9)
        Me._fraLmt_1.Controls.Add(Me._chkLmt_5)
        Me._fraLmt_1.Controls.Add(Me._txtLmt_10)
        Me._fraLmt_1.Controls.Add(Me._txtLmt_11)
        Me._fraLmt_1.Controls.Add(Me._lblLmt_6)
        Me._fraLmt_1.Controls.Add(Me._lblLmt_7)
        Me._fraLmt_1.Controls.Add(Me._lblLmt_8)
        Me._fraLmt_1.Controls.Add(Me._lblLmt_9)
        Me._fraLmt_1.Controls.Add(Me._lblLmt_10)
        Me._fraLmt_1.Controls.Add(Me._lblLmt_11)
        Me._fraLmt_1.SetBounds(142, 18, 264, 338)
        Me._cmdInit_3.SetBounds(142, 360, 90, 22)
        Me._txtLmt_5.SetBounds(8, 18, 70, 22)
        Me._txtLmt_4.SetBounds(8, 44, 70, 22)
        Me._chkLmt_2.SetBounds(8, 70, 130, 22)
        Me._txtLmt_3.SetBounds(8, 96, 70, 22)
        Me._txtLmt_2.SetBounds(8, 122, 70, 22)
        Me._chkLmt_1.SetBounds(8, 148, 130, 22)
        Me._txtLmt_1.SetBounds(8, 174, 70, 22)
        Me._txtLmt_0.SetBounds(8, 200, 70, 22)
        Me._chkLmt_0.SetBounds(8, 226, 130, 22)
        Me._lblLmt_5.SetBounds(8, 252, 110, 22)
        Me._lblLmt_4.SetBounds(8, 278, 110, 22)
        Me._lblLmt_3.SetBounds(8, 304, 110, 22)
        Me._lblLmt_2.SetBounds(146, 18, 110, 22)
        Me._lblLmt_1.SetBounds(146, 44, 110, 22)
        Me._lblLmt_0.SetBounds(146, 70, 110, 22)
        Me._fraLmt_0.Controls.Add(Me._txtLmt_5)
        Me._fraLmt_0.Controls.Add(Me._txtLmt_4)
        Me._fraLmt_0.Controls.Add(Me._chkLmt_2)
        Me._fraLmt_0.Controls.Add(Me._txtLmt_3)
        Me._fraLmt_0.Controls.Add(Me._txtLmt_2)
        Me._fraLmt_0.Controls.Add(Me._chkLmt_1)
        Me._fraLmt_0.Controls.Add(Me._txtLmt_1)
        Me._fraLmt_0.Controls.Add(Me._txtLmt_0)
        Me._fraLmt_0.Controls.Add(Me._chkLmt_0)
        Me._fraLmt_0.Controls.Add(Me._lblLmt_5)
        Me._fraLmt_0.Controls.Add(Me._lblLmt_4)
        Me._fraLmt_0.Controls.Add(Me._lblLmt_3)
        Me._fraLmt_0.Controls.Add(Me._lblLmt_2)
        Me._fraLmt_0.Controls.Add(Me._lblLmt_1)
        Me._fraLmt_0.Controls.Add(Me._lblLmt_0)
        Me._fraLmt_0.SetBounds(414, 18, 264, 338)
        Me._fraTab_2.Controls.Add(Me._fraCollide_1)
        Me._fraTab_2.Controls.Add(Me._fraCollide_0)
        Me._fraTab_2.Controls.Add(Me._fraLmt_1)
        Me._fraTab_2.Controls.Add(Me._cmdInit_3)
        Me._fraTab_2.Controls.Add(Me._fraLmt_0)
        Me._fraTab_2.SetBounds(0, 0, 686, 398)
        Me._chkTdm_5.SetBounds(8, 18, 130, 22)
        Me._chkTdm_3.SetBounds(8, 44, 130, 22)
        Me._chkTdm_4.SetBounds(8, 70, 130, 22)
        Me._lblTdm_11.SetBounds(8, 96, 110, 22)
        Me._lblTdm_10.SetBounds(8, 122, 110, 22)
        Me._lblTdm_9.SetBounds(8, 148, 110, 22)
        Me._lblTdm_8.SetBounds(8, 174, 110, 22)
        Me._lblTdm_7.SetBounds(8, 200, 110, 22)
        Me._lblTdm_6.SetBounds(8, 226, 110, 22)
        Me._lblTdmValNum_11.SetBounds(8, 252, 60, 22)
        Me._lblTdmValNum_10.SetBounds(8, 278, 60, 22)
        Me._lblTdmValNum_9.SetBounds(8, 304, 60, 22)
        Me._lblTdmValNum_8.SetBounds(146, 18, 60, 22)
        Me._lblTdmValNum_7.SetBounds(146, 44, 60, 22)
        Me._lblTdmValNum_6.SetBounds(146, 70, 60, 22)
        Me._fraTdm_1.Controls.Add(Me._chkTdm_5)
        Me._fraTdm_1.Controls.Add(Me._chkTdm_3)
        Me._fraTdm_1.Controls.Add(Me._chkTdm_4)
        Me._fraTdm_1.Controls.Add(Me._lblTdm_11)
        Me._fraTdm_1.Controls.Add(Me._lblTdm_10)
        Me._fraTdm_1.Controls.Add(Me._lblTdm_9)
        Me._fraTdm_1.Controls.Add(Me._lblTdm_8)
        Me._fraTdm_1.Controls.Add(Me._lblTdm_7)
        Me._fraTdm_1.Controls.Add(Me._lblTdm_6)
        Me._fraTdm_1.Controls.Add(Me._lblTdmValNum_11)
        Me._fraTdm_1.Controls.Add(Me._lblTdmValNum_10)
        Me._fraTdm_1.Controls.Add(Me._lblTdmValNum_9)
        Me._fraTdm_1.Controls.Add(Me._lblTdmValNum_8)
        Me._fraTdm_1.Controls.Add(Me._lblTdmValNum_7)
        Me._fraTdm_1.Controls.Add(Me._lblTdmValNum_6)
        Me._fraTdm_1.SetBounds(8, 18, 214, 338)
        Me._chkTdm_2.SetBounds(8, 18, 130, 22)
        Me._chkTdm_0.SetBounds(8, 44, 130, 22)
        Me._chkTdm_1.SetBounds(8, 70, 130, 22)
        Me._lblTdm_5.SetBounds(8, 96, 110, 22)
        Me._lblTdm_4.SetBounds(8, 122, 110, 22)
        Me._lblTdm_3.SetBounds(8, 148, 110, 22)
        Me._lblTdm_2.SetBounds(8, 174, 110, 22)
        Me._lblTdm_1.SetBounds(8, 200, 110, 22)
        Me._lblTdm_0.SetBounds(8, 226, 110, 22)
        Me._lblTdmValNum_5.SetBounds(8, 252, 60, 22)
        Me._lblTdmValNum_4.SetBounds(8, 278, 60, 22)
        Me._lblTdmValNum_3.SetBounds(8, 304, 60, 22)
        Me._lblTdmValNum_2.SetBounds(146, 18, 60, 22)
        Me._lblTdmValNum_1.SetBounds(146, 44, 60, 22)
        Me._lblTdmValNum_0.SetBounds(146, 70, 60, 22)
        Me._fraTdm_0.Controls.Add(Me._chkTdm_2)
        Me._fraTdm_0.Controls.Add(Me._chkTdm_0)
        Me._fraTdm_0.Controls.Add(Me._chkTdm_1)
        Me._fraTdm_0.Controls.Add(Me._lblTdm_5)
        Me._fraTdm_0.Controls.Add(Me._lblTdm_4)
        Me._fraTdm_0.Controls.Add(Me._lblTdm_3)
        Me._fraTdm_0.Controls.Add(Me._lblTdm_2)
        Me._fraTdm_0.Controls.Add(Me._lblTdm_1)
        Me._fraTdm_0.Controls.Add(Me._lblTdm_0)
        Me._fraTdm_0.Controls.Add(Me._lblTdmValNum_5)
        Me._fraTdm_0.Controls.Add(Me._lblTdmValNum_4)
        Me._fraTdm_0.Controls.Add(Me._lblTdmValNum_3)
        Me._fraTdm_0.Controls.Add(Me._lblTdmValNum_2)
        Me._fraTdm_0.Controls.Add(Me._lblTdmValNum_1)
        Me._fraTdm_0.Controls.Add(Me._lblTdmValNum_0)
        Me._fraTdm_0.SetBounds(230, 18, 214, 338)
        Me._cmdInit_4.SetBounds(230, 360, 90, 22)
        Me._fraTab_3.Controls.Add(Me._fraTdm_1)
        Me._fraTab_3.Controls.Add(Me._fraTdm_0)
        Me._fraTab_3.Controls.Add(Me._cmdInit_4)
        Me._fraTab_3.SetBounds(0, 0, 452, 394)
        Me._optView_1.SetBounds(8, 18, 110, 22)
        Me._optView_0.SetBounds(8, 44, 110, 22)
        Me.fraView.Controls.Add(Me._optView_1)
        Me.fraView.Controls.Add(Me._optView_0)
        Me.fraView.Controls.Add(Me.ShapeContainer1)
        Me.fraView.SetBounds(8, 18, 126, 78)
        Me.lblImage.SetBounds(8, 18, 110, 22)
        Me.lblImageValNum.SetBounds(8, 44, 60, 22)
        Me.fraImage.Controls.Add(Me.lblImage)
        Me.fraImage.Controls.Add(Me.lblImageValNum)
        Me.fraImage.SetBounds(8, 100, 126, 78)
        Me._cmdInit_5.SetBounds(8, 182, 90, 22)
        Me.chkLight.SetBounds(8, 18, 130, 22)
        Me._lblLight_1.SetBounds(8, 44, 110, 22)
        Me._lblLight_0.SetBounds(8, 70, 110, 22)
        Me._lblLightValNum_1.SetBounds(8, 96, 60, 22)
        Me._lblLightValNum_0.SetBounds(8, 122, 60, 22)
        Me.fraLight.Controls.Add(Me.chkLight)
        Me.fraLight.Controls.Add(Me._lblLight_1)
        Me.fraLight.Controls.Add(Me._lblLight_0)
        Me.fraLight.Controls.Add(Me._lblLightValNum_1)
        Me.fraLight.Controls.Add(Me._lblLightValNum_0)
        Me.fraLight.SetBounds(8, 208, 146, 156)
        Me.chkSrch.SetBounds(8, 18, 130, 22)
        Me.lblSrch.SetBounds(8, 44, 110, 22)
        Me.lblSrchValNum.SetBounds(8, 70, 60, 22)
        Me.fraSrch.Controls.Add(Me.chkSrch)
        Me.fraSrch.Controls.Add(Me.lblSrch)
        Me.fraSrch.Controls.Add(Me.lblSrchValNum)
        Me.fraSrch.SetBounds(8, 368, 146, 104)
        Me._sldOpe_0.SetBounds(8, 18, 130, 22)
        Me._sldOpe_1.SetBounds(8, 44, 130, 22)
        Me._sldOpe_2.SetBounds(8, 70, 130, 22)
        Me._sldOpe_3.SetBounds(8, 96, 130, 22)
        Me._sldOpe_4.SetBounds(8, 122, 130, 22)
        Me._sldOpe_5.SetBounds(8, 148, 130, 22)
        Me._lblOpe_0.SetBounds(8, 174, 110, 22)
        Me._lblOpe_1.SetBounds(8, 200, 110, 22)
        Me._lblOpe_2.SetBounds(8, 226, 110, 22)
        Me._lblOpe_3.SetBounds(8, 252, 110, 22)
        Me._lblOpe_4.SetBounds(8, 278, 110, 22)
        Me._lblOpe_5.SetBounds(8, 304, 110, 22)
        Me.lblQuick.SetBounds(146, 18, 110, 22)
        Me.lblSlow.SetBounds(146, 44, 110, 22)
        Me.fraOpe.Controls.Add(Me._sldOpe_0)
        Me.fraOpe.Controls.Add(Me._sldOpe_1)
        Me.fraOpe.Controls.Add(Me._sldOpe_2)
        Me.fraOpe.Controls.Add(Me._sldOpe_3)
        Me.fraOpe.Controls.Add(Me._sldOpe_4)
        Me.fraOpe.Controls.Add(Me._sldOpe_5)
        Me.fraOpe.Controls.Add(Me._lblOpe_0)
        Me.fraOpe.Controls.Add(Me._lblOpe_1)
        Me.fraOpe.Controls.Add(Me._lblOpe_2)
        Me.fraOpe.Controls.Add(Me._lblOpe_3)
        Me.fraOpe.Controls.Add(Me._lblOpe_4)
        Me.fraOpe.Controls.Add(Me._lblOpe_5)
        Me.fraOpe.Controls.Add(Me.lblQuick)
        Me.fraOpe.Controls.Add(Me.lblSlow)
        Me.fraOpe.SetBounds(162, 18, 264, 338)
        Me._fraTab_4.Controls.Add(Me.fraView)
        Me._fraTab_4.Controls.Add(Me.fraImage)
        Me._fraTab_4.Controls.Add(Me._cmdInit_5)
        Me._fraTab_4.Controls.Add(Me.fraLight)
        Me._fraTab_4.Controls.Add(Me.fraSrch)
        Me._fraTab_4.Controls.Add(Me.fraOpe)
        Me._fraTab_4.SetBounds(0, 0, 434, 484)
        Me.chkBit.SetBounds(8, 18, 130, 22)
        Me._cboBit_29.SetBounds(8, 44, 90, 22)
        Me._cboBit_28.SetBounds(8, 70, 90, 22)
        Me._cboBit_27.SetBounds(8, 96, 90, 22)
        Me._cboBit_26.SetBounds(8, 122, 90, 22)
        Me._cboBit_25.SetBounds(8, 148, 90, 22)
        Me._cboBit_24.SetBounds(8, 174, 90, 22)
        Me._cboBit_23.SetBounds(8, 200, 90, 22)
        Me._cboBit_22.SetBounds(8, 226, 90, 22)
        Me._cboBit_21.SetBounds(8, 252, 90, 22)
        Me._cboBit_20.SetBounds(8, 278, 90, 22)
        Me._cboBit_19.SetBounds(8, 304, 90, 22)
        Me._cboBit_18.SetBounds(146, 18, 90, 22)
        Me._cboBit_15.SetBounds(146, 44, 90, 22)
        Me._cboBit_16.SetBounds(146, 70, 90, 22)
        Me._cboBit_17.SetBounds(146, 96, 90, 22)
        Me._cboBit_14.SetBounds(146, 122, 90, 22)
        Me._cboBit_13.SetBounds(146, 148, 90, 22)
        Me._cboBit_12.SetBounds(146, 174, 90, 22)
        Me._cboBit_11.SetBounds(146, 200, 90, 22)
        Me._cboBit_10.SetBounds(146, 226, 90, 22)
        Me._cboBit_9.SetBounds(146, 252, 90, 22)
        Me._cboBit_8.SetBounds(146, 278, 90, 22)
        Me._cboBit_7.SetBounds(146, 304, 90, 22)
        Me._cboBit_6.SetBounds(244, 18, 90, 22)
        Me._cboBit_5.SetBounds(244, 44, 90, 22)
        Me._cboBit_4.SetBounds(244, 70, 90, 22)
        Me._cboBit_3.SetBounds(244, 96, 90, 22)
        Me._cboBit_2.SetBounds(244, 122, 90, 22)
        Me._cboBit_1.SetBounds(244, 148, 90, 22)
        Me._cboBit_0.SetBounds(244, 174, 90, 22)
        Me._lblBitId_1.SetBounds(244, 200, 110, 22)
        Me._lblBit_29.SetBounds(244, 226, 110, 22)
        Me._lblBit_28.SetBounds(244, 252, 110, 22)
        Me._lblBit_27.SetBounds(244, 278, 110, 22)
        Me._lblBit_26.SetBounds(244, 304, 110, 22)
        Me._lblBit_25.SetBounds(362, 18, 110, 22)
        Me._lblBit_24.SetBounds(362, 44, 110, 22)
        Me._lblBit_23.SetBounds(362, 70, 110, 22)
        Me._lblBit_22.SetBounds(362, 96, 110, 22)
        Me._lblBit_21.SetBounds(362, 122, 110, 22)
        Me._lblBit_20.SetBounds(362, 148, 110, 22)
        Me._lblBit_19.SetBounds(362, 174, 110, 22)
        Me._lblBit_18.SetBounds(362, 200, 110, 22)
        Me._lblBit_17.SetBounds(362, 226, 110, 22)
        Me._lblBit_16.SetBounds(362, 252, 110, 22)
        Me._lblBit_15.SetBounds(362, 278, 110, 22)
        Me._lblBitId_0.SetBounds(362, 304, 110, 22)
        Me._lblBit_0.SetBounds(480, 18, 110, 22)
        Me._lblBit_1.SetBounds(480, 44, 110, 22)
        Me._lblBit_2.SetBounds(480, 70, 110, 22)
        Me._lblBit_3.SetBounds(480, 96, 110, 22)
        Me._lblBit_4.SetBounds(480, 122, 110, 22)
        Me._lblBit_5.SetBounds(480, 148, 110, 22)
        Me._lblBit_6.SetBounds(480, 174, 110, 22)
        Me._lblBit_7.SetBounds(480, 200, 110, 22)
        Me._lblBit_8.SetBounds(480, 226, 110, 22)
        Me._lblBit_9.SetBounds(480, 252, 110, 22)
        Me._lblBit_10.SetBounds(480, 278, 110, 22)
        Me._lblBit_11.SetBounds(480, 304, 110, 22)
        Me._lblBit_12.SetBounds(598, 18, 110, 22)
        Me._lblBit_13.SetBounds(598, 44, 110, 22)
        Me._lblBit_14.SetBounds(598, 70, 110, 22)
        Me.fraBit.Controls.Add(Me.chkBit)
        Me.fraBit.Controls.Add(Me._cboBit_29)
        Me.fraBit.Controls.Add(Me._cboBit_28)
        Me.fraBit.Controls.Add(Me._cboBit_27)
        Me.fraBit.Controls.Add(Me._cboBit_26)
        Me.fraBit.Controls.Add(Me._cboBit_25)
        Me.fraBit.Controls.Add(Me._cboBit_24)
        Me.fraBit.Controls.Add(Me._cboBit_23)
        Me.fraBit.Controls.Add(Me._cboBit_22)
        Me.fraBit.Controls.Add(Me._cboBit_21)
        Me.fraBit.Controls.Add(Me._cboBit_20)
        Me.fraBit.Controls.Add(Me._cboBit_19)
        Me.fraBit.Controls.Add(Me._cboBit_18)
        Me.fraBit.Controls.Add(Me._cboBit_15)
        Me.fraBit.Controls.Add(Me._cboBit_16)
        Me.fraBit.Controls.Add(Me._cboBit_17)
        Me.fraBit.Controls.Add(Me._cboBit_14)
        Me.fraBit.Controls.Add(Me._cboBit_13)
        Me.fraBit.Controls.Add(Me._cboBit_12)
        Me.fraBit.Controls.Add(Me._cboBit_11)
        Me.fraBit.Controls.Add(Me._cboBit_10)
        Me.fraBit.Controls.Add(Me._cboBit_9)
        Me.fraBit.Controls.Add(Me._cboBit_8)
        Me.fraBit.Controls.Add(Me._cboBit_7)
        Me.fraBit.Controls.Add(Me._cboBit_6)
        Me.fraBit.Controls.Add(Me._cboBit_5)
        Me.fraBit.Controls.Add(Me._cboBit_4)
        Me.fraBit.Controls.Add(Me._cboBit_3)
        Me.fraBit.Controls.Add(Me._cboBit_2)
        Me.fraBit.Controls.Add(Me._cboBit_1)
        Me.fraBit.Controls.Add(Me._cboBit_0)
        Me.fraBit.Controls.Add(Me._lblBitId_1)
        Me.fraBit.Controls.Add(Me._lblBit_29)
        Me.fraBit.Controls.Add(Me._lblBit_28)
        Me.fraBit.Controls.Add(Me._lblBit_27)
        Me.fraBit.Controls.Add(Me._lblBit_26)
        Me.fraBit.Controls.Add(Me._lblBit_25)
        Me.fraBit.Controls.Add(Me._lblBit_24)
        Me.fraBit.Controls.Add(Me._lblBit_23)
        Me.fraBit.Controls.Add(Me._lblBit_22)
        Me.fraBit.Controls.Add(Me._lblBit_21)
        Me.fraBit.Controls.Add(Me._lblBit_20)
        Me.fraBit.Controls.Add(Me._lblBit_19)
        Me.fraBit.Controls.Add(Me._lblBit_18)
        Me.fraBit.Controls.Add(Me._lblBit_17)
        Me.fraBit.Controls.Add(Me._lblBit_16)
        Me.fraBit.Controls.Add(Me._lblBit_15)
        Me.fraBit.Controls.Add(Me._lblBitId_0)
        Me.fraBit.Controls.Add(Me._lblBit_0)
        Me.fraBit.Controls.Add(Me._lblBit_1)
        Me.fraBit.Controls.Add(Me._lblBit_2)
        Me.fraBit.Controls.Add(Me._lblBit_3)
        Me.fraBit.Controls.Add(Me._lblBit_4)
        Me.fraBit.Controls.Add(Me._lblBit_5)
        Me.fraBit.Controls.Add(Me._lblBit_6)
        Me.fraBit.Controls.Add(Me._lblBit_7)
        Me.fraBit.Controls.Add(Me._lblBit_8)
        Me.fraBit.Controls.Add(Me._lblBit_9)
        Me.fraBit.Controls.Add(Me._lblBit_10)
        Me.fraBit.Controls.Add(Me._lblBit_11)
        Me.fraBit.Controls.Add(Me._lblBit_12)
        Me.fraBit.Controls.Add(Me._lblBit_13)
        Me.fraBit.Controls.Add(Me._lblBit_14)
        Me.fraBit.SetBounds(8, 18, 716, 338)
        Me._txtRbtPort_1.SetBounds(8, 18, 70, 22)
        Me._txtRbtIp_4.SetBounds(8, 44, 70, 22)
        Me._txtRbtIp_5.SetBounds(8, 70, 70, 22)
        Me._txtRbtIp_6.SetBounds(8, 96, 70, 22)
        Me._txtRbtIp_7.SetBounds(8, 122, 70, 22)
        Me._chkRbt_2.SetBounds(8, 148, 130, 22)
        Me._cboRbt_1.SetBounds(8, 174, 90, 22)
        Me._chkRbt_3.SetBounds(8, 200, 130, 22)
        Me._lblRbtIP_1.SetBounds(8, 226, 110, 22)
        Me._lblRbtPort_1.SetBounds(8, 252, 110, 22)
        Me._lblRbt_1.SetBounds(8, 278, 110, 22)
        Me._fraRbt_1.Controls.Add(Me._txtRbtPort_1)
        Me._fraRbt_1.Controls.Add(Me._txtRbtIp_4)
        Me._fraRbt_1.Controls.Add(Me._txtRbtIp_5)
        Me._fraRbt_1.Controls.Add(Me._txtRbtIp_6)
        Me._fraRbt_1.Controls.Add(Me._txtRbtIp_7)
        Me._fraRbt_1.Controls.Add(Me._chkRbt_2)
        Me._fraRbt_1.Controls.Add(Me._cboRbt_1)
        Me._fraRbt_1.Controls.Add(Me._chkRbt_3)
        Me._fraRbt_1.Controls.Add(Me._lblRbtIP_1)
        Me._fraRbt_1.Controls.Add(Me._lblRbtPort_1)
        Me._fraRbt_1.Controls.Add(Me._lblRbt_1)
        Me._fraRbt_1.SetBounds(732, 18, 146, 312)
        Me._chkRbt_1.SetBounds(8, 18, 130, 22)
        Me._cboRbt_0.SetBounds(8, 44, 90, 22)
        Me._chkRbt_0.SetBounds(8, 70, 130, 22)
        Me._txtRbtIp_3.SetBounds(8, 96, 70, 22)
        Me._txtRbtIp_2.SetBounds(8, 122, 70, 22)
        Me._txtRbtIp_1.SetBounds(8, 148, 70, 22)
        Me._txtRbtIp_0.SetBounds(8, 174, 70, 22)
        Me._txtRbtPort_0.SetBounds(8, 200, 70, 22)
        Me._lblRbt_0.SetBounds(8, 226, 110, 22)
        Me._lblRbtPort_0.SetBounds(8, 252, 110, 22)
        Me._lblRbtIP_0.SetBounds(8, 278, 110, 22)
        Me._fraRbt_0.Controls.Add(Me._chkRbt_1)
        Me._fraRbt_0.Controls.Add(Me._cboRbt_0)
        Me._fraRbt_0.Controls.Add(Me._chkRbt_0)
        Me._fraRbt_0.Controls.Add(Me._txtRbtIp_3)
        Me._fraRbt_0.Controls.Add(Me._txtRbtIp_2)
        Me._fraRbt_0.Controls.Add(Me._txtRbtIp_1)
        Me._fraRbt_0.Controls.Add(Me._txtRbtIp_0)
        Me._fraRbt_0.Controls.Add(Me._txtRbtPort_0)
        Me._fraRbt_0.Controls.Add(Me._lblRbt_0)
        Me._fraRbt_0.Controls.Add(Me._lblRbtPort_0)
        Me._fraRbt_0.Controls.Add(Me._lblRbtIP_0)
        Me._fraRbt_0.SetBounds(886, 18, 146, 312)
        Me._cmdInit_6.SetBounds(886, 334, 90, 22)
        Me._chkComm_0.SetBounds(8, 18, 130, 22)
        Me._fraRbt_2.Controls.Add(Me._chkComm_0)
        Me._fraRbt_2.SetBounds(886, 360, 146, 52)
        Me._fraTab_5.Controls.Add(Me.fraBit)
        Me._fraTab_5.Controls.Add(Me._fraRbt_1)
        Me._fraTab_5.Controls.Add(Me._fraRbt_0)
        Me._fraTab_5.Controls.Add(Me._cmdInit_6)
        Me._fraTab_5.Controls.Add(Me._fraRbt_2)
        Me._fraTab_5.SetBounds(0, 0, 1040, 424)
        Me.TabPage1.Controls.Add(Me._fraTab_0)
        Me.TabPage1.AutoScroll = True
        Me.tabSetting.TabPages.Add(Me.TabPage1)
        Me.TabPage2.Controls.Add(Me._fraTab_1)
        Me.TabPage2.AutoScroll = True
        Me.tabSetting.TabPages.Add(Me.TabPage2)
        Me.TabPage3.Controls.Add(Me._fraTab_2)
        Me.TabPage3.AutoScroll = True
        Me.tabSetting.TabPages.Add(Me.TabPage3)
        Me.TabPage4.Controls.Add(Me._fraTab_3)
        Me.TabPage4.AutoScroll = True
        Me.tabSetting.TabPages.Add(Me.TabPage4)
        Me.TabPage5.Controls.Add(Me._fraTab_4)
        Me.TabPage5.AutoScroll = True
        Me.tabSetting.TabPages.Add(Me.TabPage5)
        Me.TabPage6.Controls.Add(Me._fraTab_5)
        Me.TabPage6.AutoScroll = True
        Me.tabSetting.TabPages.Add(Me.TabPage6)
        Me.tabSetting.SetBounds(8, 28, 980, 560)
        Me._cmdInit_0.SetBounds(8, 596, 90, 26)
        Me.cmdCancel.SetBounds(106, 596, 90, 26)
        Me.cmdOK.SetBounds(204, 596, 90, 26)
        Me.ClientSize = New System.Drawing.Size(996, 630)
        Me.Controls.Add(Me.tabSetting)
        Me.Controls.Add(Me._cmdInit_0)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me._MainMenu)
        Me.MainMenuStrip = Me._MainMenu
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetting"
        ' The value boxes take every value the settings hold (lengths up to the grid's 500 mm and
        ' more, negative angles), not only the 0 to 100 a new NumericUpDown allows.
        Dim boxes As New List(Of System.Windows.Forms.Control) From {Me}
        Dim b As Integer = 0
        While b < boxes.Count
            boxes.AddRange(boxes(b).Controls.Cast(Of System.Windows.Forms.Control)())
            If TypeOf boxes(b) Is System.Windows.Forms.NumericUpDown Then CType(boxes(b), System.Windows.Forms.NumericUpDown).Minimum = -100000 : CType(boxes(b), System.Windows.Forms.NumericUpDown).Maximum = 100000
            b += 1
        End While
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
