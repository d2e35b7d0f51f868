Option Strict Off
Option Explicit On

Imports Microsoft.DirectX

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmTorch
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public cdgTorchOpen As System.Windows.Forms.OpenFileDialog
    Public cdgTorchColor As System.Windows.Forms.ColorDialog
#End Region 

    'UPGRADE_INFO (#1A751AFE-82A0-474A-A23C-51683B28CB7B): Added new instance declaration for "frmTorch".
    Private Shared _instance As frmTorch

Private m_bInit As Boolean 'Set true after Initial of controls

Private m_TorchShape As TorchShape 'robot position and shape
Private m_RobotInfo As RobotInfo 'robot information
''' <summary>
''' Matrix is a structure, so this field holds all zeros, not the identity, until it is assigned.
''' Assigning it to another variable copies the values rather than sharing them.
''' </summary>
Private m_RobotMatrix As Matrix 'rotation matrix of track

''' <summary>
''' These dynamic arrays are Nothing until ReDim gives them a size, so UBound or a loop over them
''' fails if it runs first.
''' </summary>
Private m_TorchElm() As TorchElm 'device element
Private m_ColElm() As ColElm 'Column element
Private m_bAlign As Boolean 'Not align from section
''' <summary>
''' This is also a structure that is all zeros until set, and multiplying a point by a zero matrix
''' does not leave it unchanged.
''' </summary>
Private m_AlignMatrix As Matrix 'Align rotation matrix
Private m_ModelPath As String 'model path
Private m_rbtType As Integer 'Remenber last type when ComboClick
Private m_BeSel As Integer

''' <summary>
''' These are Short, so an expression built only from them is worked out in Short and must stay
''' within 32767. For example, mc_BracketW * mc_BracketW * mc_ShockSenL is 64 * 64 * 60 = 245760,
''' which overflows, so mix in a wider type before multiplying several of them.
''' </summary>
Private Const mc_Margin As Short = 3 'Margin distance
Private Const mc_TipRadius As Short = 3 'Radius of torch tip
Private Const mc_TorchBentLen As Short = 50 'Toroch Bent Length
Private Const mc_TorchConnectLen As Short = 20 'Connet joint length
Private Const mc_CableLen As Short = 100 'Cable length
Private Const mc_TorchClampT As Short = 15 'Torch clamp thick
Private Const mc_TorchClampW As Short = 18 'Torch clamp width
Private Const mc_TorchHingeR As Short = 12 'Torch hinge radius
Private Const mc_TorchHingeT As Short = 8 'Torch hinge thick
Private Const mc_ShockPinR As Short = 8 'Shock pin radius
Private Const mc_ShockPinL As Short = 25 'Shock pin length
Private Const mc_ShockHeadR As Short = 17 'Shock head radius
Private Const mc_ShockHeadL As Short = 5 'Shock head lenght
Private Const mc_ShockSenR As Short = 32 'Shock sensor radius
Private Const mc_ShockSenR2 As Short = 45 'Shock sensor radius second
Private Const mc_ShockSenL As Short = 60 'Shock sensor lenght
Private Const mc_BracketW As Short = 64 'Bracker width
Private Const mc_BracketT As Short = 14 'Bracket thick
Private Const mc_BracketD As Short = 3 'Braceket drill radius
Private Const mc_ColMargin As Short = 5 'Code display Margin

''' <summary>
''' Declared as Integer rather than Short because the value is above the 32767 limit that the
''' dimension constants stay within.
''' </summary>
Private Const mc_TipColor As Integer = &H38FB8 'Torch Tip Color
End Class
