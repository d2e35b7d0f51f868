Partial Class frmInfo
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public WithEvents optRAxis As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optRCrdnt As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optRobot As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optSpeed1 As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optSpeed2 As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optSpeed3 As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optSpeed4 As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents txtAxis As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtCrdnt As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtCursor As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtDev As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtMouse As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtPosture As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtPostureVal As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtSngl As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtTorch As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtTorchVal As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents udAxis As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents udCrdnt As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents udDev As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents udTorch As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
#End Region
End Class
