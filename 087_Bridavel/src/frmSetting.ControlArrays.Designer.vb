Partial Class frmSetting
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
	Public WithEvents chkTdm As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
	Public WithEvents cmdColor As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	Public WithEvents cmdInit As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	Public WithEvents fraCollide As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents fraLmt As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents fraRbt As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents fraTab As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents fraTdm As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents lblAxis As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lblBitId As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lblCoil As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lblCollide As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lblColor As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lblJMrk As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lblLight As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lblLmt As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lblOpe As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lblRbt As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lblRbtIP As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lblRbtPort As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lblSing As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lblTCP As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lblTdm As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lblTouch As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents mnSubFile As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents optView As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents sldOpe As AxSliderArray
	Public WithEvents txtLmt As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
	Public WithEvents txtRbtIp As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
	Public WithEvents txtRbtPort As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
	Public WithEvents udAxis As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents udCoil As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents udCollide As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents udJMrk As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents udLight As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents udSing As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents udTCP As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents udTdm As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents udTouch As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
	Public WithEvents chkComm As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
#End Region 
End Class
