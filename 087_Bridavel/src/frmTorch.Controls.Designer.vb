Partial Friend Class frmTorch
    Inherits System.Windows.Forms.Form

    Public WithEvents _lblMain_3 As System.Windows.Forms.Label
    Public WithEvents _lblColor_0 As System.Windows.Forms.Label
    Public WithEvents fraMain As System.Windows.Forms.GroupBox
    Public WithEvents cboTorch As System.Windows.Forms.ComboBox
    Public WithEvents lblTorch As System.Windows.Forms.Label
    Public WithEvents fraTorch As System.Windows.Forms.GroupBox
    Public WithEvents chkTorch As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents cmdColor As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents lblBody As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblBracket As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblColor As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblMain As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblNozzle As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblRobot As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents mnSubFile As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents optBody As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optBracket As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optMain As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optNozzle As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents txtBody As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtBracket As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtMain As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtNozzle As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtRobot As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
End Class
