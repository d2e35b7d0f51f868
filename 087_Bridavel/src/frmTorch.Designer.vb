Partial Friend Class frmTorch
	Inherits System.Windows.Forms.Form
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
	Public WithEvents _mnSubFile_0 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubFile_1 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents _mnSubFile_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnFile As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _MainMenu As System.Windows.Forms.MenuStrip
	Public WithEvents _txtRobot_6 As System.Windows.Forms.TextBox
	Public WithEvents _txtRobot_5 As System.Windows.Forms.TextBox
    Public WithEvents _txtRobot_1 As System.Windows.Forms.TextBox
    Public WithEvents chkRobot As System.Windows.Forms.CheckBox
	Public WithEvents cboRobot As System.Windows.Forms.ComboBox
	Public WithEvents _txtRobot_0 As System.Windows.Forms.TextBox
	Public WithEvents _txtRobot_2 As System.Windows.Forms.TextBox
	Public WithEvents _txtRobot_3 As System.Windows.Forms.TextBox
	Public WithEvents _txtRobot_4 As System.Windows.Forms.TextBox
	Public WithEvents _lblRobot_7 As System.Windows.Forms.Label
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
	Public WithEvents _chkTorch_1 As System.Windows.Forms.CheckBox
	Public WithEvents _chkTorch_0 As System.Windows.Forms.CheckBox
	Public WithEvents _txtBracket_2 As System.Windows.Forms.TextBox
	Public WithEvents _optBracket_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optBracket_1 As System.Windows.Forms.RadioButton
	Public WithEvents _txtBracket_0 As System.Windows.Forms.TextBox
	Public WithEvents _txtBracket_1 As System.Windows.Forms.TextBox
	Public WithEvents _cmdColor_3 As System.Windows.Forms.Button
	Public WithEvents _lblBracket_2 As System.Windows.Forms.Label
	Public WithEvents _lblBracket_0 As System.Windows.Forms.Label
	Public WithEvents _lblBracket_1 As System.Windows.Forms.Label
	Public WithEvents _lblColor_3 As System.Windows.Forms.Label
	Public WithEvents fraBracket As System.Windows.Forms.GroupBox
    Public WithEvents _txtNozzle_4 As System.Windows.Forms.TextBox
	Public WithEvents _txtNozzle_0 As System.Windows.Forms.TextBox
	Public WithEvents _optNozzle_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optNozzle_1 As System.Windows.Forms.RadioButton
	Public WithEvents _txtNozzle_1 As System.Windows.Forms.TextBox
	Public WithEvents _txtNozzle_2 As System.Windows.Forms.TextBox
	Public WithEvents _txtNozzle_3 As System.Windows.Forms.TextBox
	Public WithEvents _cmdColor_2 As System.Windows.Forms.Button
	Public WithEvents _lblNozzle_4 As System.Windows.Forms.Label
	Public WithEvents _lblNozzle_0 As System.Windows.Forms.Label
    Public WithEvents _lblNozzle_1 As System.Windows.Forms.Label
    Public WithEvents _lblNozzle_2 As System.Windows.Forms.Label
    Public WithEvents _lblNozzle_3 As System.Windows.Forms.Label
	Public WithEvents _lblColor_2 As System.Windows.Forms.Label
	Public WithEvents fraNozzle As System.Windows.Forms.GroupBox
	Public WithEvents _txtBody_3 As System.Windows.Forms.TextBox
	Public WithEvents _txtBody_2 As System.Windows.Forms.TextBox
	Public WithEvents _optBody_0 As System.Windows.Forms.RadioButton
    Public WithEvents _optBody_1 As System.Windows.Forms.RadioButton
    Public WithEvents _txtBody_0 As System.Windows.Forms.TextBox
    Public WithEvents _txtBody_1 As System.Windows.Forms.TextBox
    Public WithEvents _cmdColor_1 As System.Windows.Forms.Button
    Public WithEvents _lblBody_3 As System.Windows.Forms.Label
    Public WithEvents _lblBody_1 As System.Windows.Forms.Label
    Public WithEvents _lblBody_2 As System.Windows.Forms.Label
    Public WithEvents _lblBody_0 As System.Windows.Forms.Label
    Public WithEvents _lblColor_1 As System.Windows.Forms.Label
    Public WithEvents fraBody As System.Windows.Forms.GroupBox
    Public WithEvents _txtMain_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtMain_0 As System.Windows.Forms.TextBox
	Public WithEvents _txtMain_2 As System.Windows.Forms.TextBox
	Public WithEvents _txtMain_3 As System.Windows.Forms.TextBox
	Public WithEvents _optMain_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optMain_1 As System.Windows.Forms.RadioButton
	Public WithEvents _cmdColor_0 As System.Windows.Forms.Button
	Public WithEvents _lblMain_1 As System.Windows.Forms.Label
	Public WithEvents _lblMain_0 As System.Windows.Forms.Label
	Public WithEvents _lblMain_2 As System.Windows.Forms.Label
#End Region
End Class
