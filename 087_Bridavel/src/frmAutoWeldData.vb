' Declares the state of a form built around a data grid, with Edit and File menus, two numbered
' sets of text boxes with their labels, and four buttons, and it cleans up when the form is
' disposed. The designer fields hold the controls. The private fields below keep the form's size
' and position, the current grid cell and its value, a copy buffer and several mode flags, all
' held as fields so they persist between event calls. The constructor must run InitializeComponent
' before any control field is used, because each one is Nothing until then. The Imports let the
' grid's alignment, auto-size and tri-state enum members be written without their type names.
Imports System.Windows.Forms.DataGridViewAutoSizeColumnMode
Imports System.Windows.Forms.DataGridViewContentAlignment
Imports System.Windows.Forms.DataGridViewTriState


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAutoWeldData
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' The _mnSubEdit_n fields follow a numbered scheme, but indices 2 and 5 are ToolStripSeparator
	''' rather than ToolStripMenuItem, so code that walks these indices and casts each entry to a
	''' menu item has to skip those two.
	''' </summary>
	Public WithEvents _mnSubEdit_0 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubEdit_1 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubEdit_2 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents _mnSubEdit_3 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubEdit_4 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubEdit_5 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents _mnSubEdit_6 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubEdit_7 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubEdit_8 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubEdit_9 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnEdit As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	Public WithEvents ImageList1 As System.Windows.Forms.ImageList
	Public WithEvents Grid1 As System.Windows.Forms.DataGridView
	''' <summary>
	''' ToolStripMenuItemArray from the Visual Basic compatibility library lets menu items
	''' registered under an index raise one shared event that reports which index fired, so a single
	''' handler can serve several items.
	''' </summary>
	Public WithEvents mnSubEdit As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Friend WithEvents _lbl1_4 As System.Windows.Forms.Label
	Friend WithEvents _lbl1_5 As System.Windows.Forms.Label
	Friend WithEvents _lbl1_6 As System.Windows.Forms.Label
	Friend WithEvents _lbl1_7 As System.Windows.Forms.Label
    Friend WithEvents _lbl1_8 As System.Windows.Forms.Label
    Friend WithEvents _lbl1_9 As System.Windows.Forms.Label
    Friend WithEvents _lbl1_10 As System.Windows.Forms.Label
    Friend WithEvents _lbl1_0 As System.Windows.Forms.Label
	Friend WithEvents _txt1_0 As System.Windows.Forms.TextBox
	Friend WithEvents _lbl1_1 As System.Windows.Forms.Label
	Friend WithEvents _txt1_1 As System.Windows.Forms.TextBox
	Friend WithEvents _grpbx_1 As System.Windows.Forms.GroupBox
	Friend WithEvents _txt2_5 As System.Windows.Forms.TextBox
	Friend WithEvents _txt2_4 As System.Windows.Forms.TextBox
	Friend WithEvents _txt2_3 As System.Windows.Forms.TextBox
	Friend WithEvents _txt2_2 As System.Windows.Forms.TextBox
	Friend WithEvents _txt2_1 As System.Windows.Forms.TextBox
	Friend WithEvents _txt1_10 As System.Windows.Forms.TextBox
	Friend WithEvents _txt1_9 As System.Windows.Forms.TextBox
	Friend WithEvents _txt1_8 As System.Windows.Forms.TextBox
	Friend WithEvents _txt1_7 As System.Windows.Forms.TextBox
	Friend WithEvents _txt1_6 As System.Windows.Forms.TextBox
	Friend WithEvents _txt1_5 As System.Windows.Forms.TextBox
	Friend WithEvents _txt1_4 As System.Windows.Forms.TextBox
	Friend WithEvents _Btn4 As System.Windows.Forms.Button
	Friend WithEvents _Btn3 As System.Windows.Forms.Button
	Friend WithEvents _Btn2 As System.Windows.Forms.Button
	Friend WithEvents _Btn1 As System.Windows.Forms.Button
	Friend WithEvents mnFile As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents _mnSubFile_0 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents _mnSubFile_1 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents _txt2_0 As System.Windows.Forms.TextBox
	Friend WithEvents _txt1_3 As System.Windows.Forms.TextBox
    Friend WithEvents _txt1_2 As System.Windows.Forms.TextBox
    Friend WithEvents ButBevel As System.Windows.Forms.Button
    Friend WithEvents _mnSubFile_2 As System.Windows.Forms.ToolStripMenuItem
#End Region
    '------------------------------------------------------------------------------
    '   変数宣言
    '------------------------------------------------------------------------------
    Private Shared _instance  As frmAutoWeldData
    ''' <summary>
    ''' Until assigned, the Integer fields here hold 0 and the Boolean flags hold False, so any code
    ''' that reads them before setup sees those defaults.
    ''' </summary>
    Private  m_JobNo                                   As Integer                       '   ０スタート:1
    Private  m_StepNo                                  As Integer                       '   ０スタート:1
    Private  m_FormSizeX                               As Integer
    Private  m_FormSizeY                               As Integer
    Private  m_FormSizeUX                              As Integer
    Private  m_FormSizeUY                              As Integer
    Private  m_MinFormSizeX                            As Integer
    Private  m_MaxFormSizeY                            As Integer
    Private  m_MaxFormSizeUY                           As Integer
    Private  m_bCtrl                                   As Boolean
    Private  m_bMouse                                  As Boolean
    Private  m_BackColor                               As Integer
    Private  m_bRenewing                               As Boolean                       '   子画面表示中
    Private  m_FormPosX                                As Integer
    Private  m_FormPosY                                As Integer
    Private  m_Type                                    As String
    Private  m_CurCol                                  As Integer                       'Long
    Private  m_CurRow                                  As Integer                       'Long
    Private  m_CurData                                 As Double                        'String
    Private  m_bInvalidateData                         As Boolean
    Private  m_bRenewGriding                           As Boolean
    Private  Const mc_ColWidth                         As Short  = 36
    ''' <summary>
    ''' The &amp;H literal is stored as a plain Integer, so it has to be converted to a Color before
    ''' it can be assigned to any colour property of a control.
    ''' </summary>
    Private  Const mc_SelectColor                      As Integer = &HFFFFCC
    Private  Const mc_InitFormSizeY                    As Short  = 185
    Private  m_DataCopyBuf                             As Double
    ''' <summary>
    ''' Declared without bounds, this array is Nothing until a ReDim or an assignment, so reading
    ''' its length or an element before that throws.
    ''' </summary>
    Private  m_strCopyData()                           As String
    Private  m_ReplayEnd                               As Boolean
    Private  m_OpeEnable                               As Boolean       'オートカラーチェック有効フラグ

	''' <summary>
	''' DebuggerNonUserCode makes the debugger step over this constructor; it takes no arguments, so
	''' the form's starting state comes only from the field defaults and InitializeComponent.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Disposing is True only for an explicit Dispose call; on the finalizer path it is False,
		' and managed objects such as the container must not be touched because they may already
		' be finalized.
		If Disposing Then
			' The components container can be Nothing when no component needing it was created,
			' and this check avoids a NullReferenceException in that case.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' This runs on both paths so the Form base can release its window handle and child
		' controls, even when the container was skipped.
		MyBase.Dispose(Disposing)
	End Sub

End Class
