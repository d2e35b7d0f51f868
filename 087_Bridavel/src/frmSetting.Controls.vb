' Declares the controls of a settings form as public fields, so other parts of this partial class
' and other code in the assembly can reach them by name. The fields hold text boxes, check boxes,
' labels, group boxes, radio buttons, buttons, PowerPacks line and rectangle shapes, and ActiveX
' slider wrappers. Each field is WithEvents, so handlers with Handles clauses follow whatever
' instance the field holds: assigning a new control detaches them from the old one and attaches
' them to the new one. Each field stays Nothing until it is assigned.
Partial Friend Class frmSetting
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナーで必要です。"
    ''' <summary>
    ''' A trailing underscore and number imitate a control array, but the number is only part of the
    ''' field name, so code that turns an index into a control must do that lookup itself.
    ''' </summary>
    Public WithEvents _txtLmt_0 As System.Windows.Forms.TextBox
    Public WithEvents _chkLmt_0 As System.Windows.Forms.CheckBox
    Public WithEvents _lblLmt_5 As System.Windows.Forms.Label
    Public WithEvents _lblLmt_4 As System.Windows.Forms.Label
    Public WithEvents _lblLmt_3 As System.Windows.Forms.Label
    Public WithEvents _lblLmt_2 As System.Windows.Forms.Label
    Public WithEvents _lblLmt_1 As System.Windows.Forms.Label
    Public WithEvents _lblLmt_0 As System.Windows.Forms.Label
    Public WithEvents _fraLmt_0 As System.Windows.Forms.GroupBox
    Public WithEvents _fraTab_2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' These two radio buttons exclude each other only when they share the same parent container.
    ''' </summary>
    Public WithEvents _optView_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optView_0 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' LineShape and RectangleShape are not Windows Forms controls; they appear only once they are
    ''' added to a PowerPacks ShapeContainer, which draws them.
    ''' </summary>
    Public WithEvents _linView_1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Public WithEvents _linView_0 As Microsoft.VisualBasic.PowerPacks.LineShape
    Public WithEvents _shpView_0 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Public WithEvents _linView_2 As Microsoft.VisualBasic.PowerPacks.LineShape
    Public WithEvents _linView_3 As Microsoft.VisualBasic.PowerPacks.LineShape
    Public WithEvents _shpView_1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Public WithEvents fraView As System.Windows.Forms.GroupBox
    Public WithEvents lblImage As System.Windows.Forms.Label
    Public WithEvents fraImage As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Only suffixes 2 and 5 of _cmdInit are declared, and only 2 and 4 of _fraTab, so these
    ''' numbers are not counts.
    ''' </summary>
    Public WithEvents _cmdInit_5 As System.Windows.Forms.Button
    Public WithEvents chkLight As System.Windows.Forms.CheckBox
    Public WithEvents _lblLight_1 As System.Windows.Forms.Label
    Public WithEvents _lblLight_0 As System.Windows.Forms.Label
    Public WithEvents fraLight As System.Windows.Forms.GroupBox
    Public WithEvents chkSrch As System.Windows.Forms.CheckBox
    Public WithEvents lblSrch As System.Windows.Forms.Label
    Public WithEvents fraSrch As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' AxSlider wraps an ActiveX control, so the form needs that control registered on the machine
    ''' where it runs. The six sliders use suffixes 0 to 5, as do the six _lblOpe labels.
    ''' </summary>
    Public WithEvents _sldOpe_0 As AxMSComctlLib.AxSlider
    Public WithEvents _sldOpe_1 As AxMSComctlLib.AxSlider
    Public WithEvents _sldOpe_2 As AxMSComctlLib.AxSlider
    Public WithEvents _sldOpe_3 As AxMSComctlLib.AxSlider
    Public WithEvents _sldOpe_4 As AxMSComctlLib.AxSlider
    Public WithEvents _sldOpe_5 As AxMSComctlLib.AxSlider
    Public WithEvents _lblOpe_0 As System.Windows.Forms.Label
    Public WithEvents _lblOpe_1 As System.Windows.Forms.Label
    Public WithEvents _lblOpe_2 As System.Windows.Forms.Label
    Public WithEvents _lblOpe_3 As System.Windows.Forms.Label
    Public WithEvents _lblOpe_4 As System.Windows.Forms.Label
    Public WithEvents _lblOpe_5 As System.Windows.Forms.Label
    Public WithEvents lblQuick As System.Windows.Forms.Label
    Public WithEvents lblSlow As System.Windows.Forms.Label
    Public WithEvents fraOpe As System.Windows.Forms.GroupBox
    Public WithEvents _fraTab_4 As System.Windows.Forms.GroupBox
    Public WithEvents _lblSing_0 As System.Windows.Forms.Label
    Public WithEvents _lblSing_1 As System.Windows.Forms.Label
    Public WithEvents fraSing As System.Windows.Forms.GroupBox
    Public WithEvents _lblAxis_1 As System.Windows.Forms.Label
    Public WithEvents _lblAxis_0 As System.Windows.Forms.Label
    Public WithEvents fraAxis As System.Windows.Forms.GroupBox
    Public WithEvents _chkGrid_5 As System.Windows.Forms.CheckBox
    Public WithEvents _chkGrid_4 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The _cmdColor and _lblColor suffixes skip numbers: 1 and 2 here, then 0, 4, 8, 13 and 14
    ''' below. A loop over 0 to 14 would meet names that have no field.
    ''' </summary>
    Public WithEvents _cmdColor_1 As System.Windows.Forms.Button
    Public WithEvents _cmdColor_2 As System.Windows.Forms.Button
    Public WithEvents _chkGrid_2 As System.Windows.Forms.CheckBox
    Public WithEvents _chkGrid_1 As System.Windows.Forms.CheckBox
    Public WithEvents _chkGrid_0 As System.Windows.Forms.CheckBox
    Public WithEvents _chkGrid_3 As System.Windows.Forms.CheckBox
    Public WithEvents lblInt As System.Windows.Forms.Label
    Public WithEvents _lblColor_1 As System.Windows.Forms.Label
    Public WithEvents _lblColor_2 As System.Windows.Forms.Label
    Public WithEvents fraGrid As System.Windows.Forms.GroupBox
    Public WithEvents _cmdInit_2 As System.Windows.Forms.Button
    Public WithEvents chkDisp As System.Windows.Forms.CheckBox
    Public WithEvents _cmdColor_4 As System.Windows.Forms.Button
    Public WithEvents _cmdColor_14 As System.Windows.Forms.Button
    Public WithEvents _cmdColor_13 As System.Windows.Forms.Button
    Public WithEvents _cmdColor_8 As System.Windows.Forms.Button
    Public WithEvents _cmdColor_0 As System.Windows.Forms.Button
    Public WithEvents _lblColor_4 As System.Windows.Forms.Label
    Public WithEvents _lblColor_14 As System.Windows.Forms.Label
    Public WithEvents _lblColor_13 As System.Windows.Forms.Label
    Public WithEvents _lblColor_8 As System.Windows.Forms.Label
    Public WithEvents _lblColor_0 As System.Windows.Forms.Label
    ''' <summary>
    ''' A GroupBox shows a control only after that control is added to its Controls collection.
    ''' </summary>
    Public WithEvents fraColor As System.Windows.Forms.GroupBox
#End Region
End Class
