' Declares the fields and lifetime code for part of the frmInfo window. Arrays of Boolean flags,
' DirectX Vector3 values and per-axis Single speeds are kept as form state. Alongside them are
' WithEvents references to the menu items, ActiveX wrappers, option buttons, a button and text
' boxes. The constructor runs the base Form setup and then InitializeComponent. Dispose releases
' the components container before handing off to the base class.
Imports System.Runtime.InteropServices
Imports Microsoft.DirectX

Partial Friend Class frmInfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' VB array bounds are upper indices, not counts, so this array holds three flags (0 to 2).
    ''' m_EditTorch has two flags, m_EditAxis and m_EditDev have fifteen each, and m_EditCrdnt has
    ''' twenty-one.
    ''' </summary>
    Dim m_EditPosture(2) As Boolean
    Dim m_EditTorch(1) As Boolean
    ''' <summary>
    ''' Sized 0 to 14, the same range as m_EditDev and m_AxisSpeed, so one axis index fits all three
    ''' arrays.
    ''' </summary>
    Dim m_EditAxis(14) As Boolean
    Dim m_EditDev(14) As Boolean
    Dim m_EditCrdnt(20) As Boolean


    ''' <summary>
    ''' Each of these three Vector3 arrays holds three elements, indices 0 to 2.
    ''' </summary>
    Dim m_JointVec(2) As Vector3
    Dim m_TorchVec(2) As Vector3
    Dim m_RobotVec(2) As Vector3

    '相对/绝对运行时的速度
    Dim m_AxisSpeed(14) As Single

    '----------【Robot PC】-------------

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' The base Form must be constructed before InitializeComponent runs, because that call
        ' works against the form's own control collection.
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call. On the finalizer path it is False,
        ' and the managed components container is left alone.
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs in both cases so the base Form always releases its own resources.
        MyBase.Dispose(Disposing)
    End Sub

    ''' <summary>
    ''' WithEvents lets Handles clauses attach handlers to these fields. Assigning a new object to a
    ''' field moves those handlers to it.
    ''' </summary>
    Public WithEvents _mnSubSearch_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubSearch_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubSearch_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubSearch_3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubSearch_4 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubSearch_5 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubSearch_6 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubSearch_7 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubSearch_8 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubSearch_9 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubSearch_10 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubSearch_11 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubSearch_12 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubSearch_13 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnSearch As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Indices run 0 to 42, but entry 1 is a separator, not a menu item. Code that casts this
    ''' series to ToolStripMenuItem by index must skip it.
    ''' </summary>
    Public WithEvents _mnSubWire_0 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This is a ToolStripSeparator, so it raises no menu-item Click event and has no Checked
    ''' state.
    ''' </summary>
    Public WithEvents _mnSubWire_1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubWire_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_4 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_5 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_6 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_7 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_8 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_9 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_10 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_11 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_12 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_13 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_14 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_15 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_16 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_17 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_18 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_19 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_20 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_21 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_22 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_23 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_24 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_25 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_26 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_27 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_28 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_29 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_30 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_31 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_32 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_33 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_34 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_35 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_36 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_37 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_38 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_39 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_40 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_41 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubWire_42 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnWire As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The top-level menu strip. The mnSearch and mnWire items are declared just before it.
    ''' </summary>
    Public WithEvents _MainMenu As System.Windows.Forms.MenuStrip
    ''' <summary>
    ''' The Ax prefix marks Windows Forms interop wrappers around ActiveX controls. Both need their
    ''' COM libraries registered on the machine or form construction fails.
    ''' </summary>
    Public WithEvents SysInfo1 As AxSysInfoLib.AxSysInfo
    Public WithEvents wskUDP As AxMSWinsockLib.AxWinsock
    ''' <summary>
    ''' The option buttons are numbered 0 to 2. fraSpeed3 is declared right after them.
    ''' </summary>
    Public WithEvents _optSpeed3_0 As System.Windows.Forms.RadioButton
    Public WithEvents _optSpeed3_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optSpeed3_2 As System.Windows.Forms.RadioButton
    Public WithEvents fraSpeed3 As System.Windows.Forms.GroupBox
    Public WithEvents _cmdInit_1 As System.Windows.Forms.Button
    ''' <summary>
    ''' These dev text boxes are declared from index 14 down to 10. The indices still fall inside
    ''' the 0 to 14 range of m_EditDev.
    ''' </summary>
    Public WithEvents _txtDev_14 As System.Windows.Forms.TextBox
    Public WithEvents _txtDev_13 As System.Windows.Forms.TextBox
    Public WithEvents _txtDev_12 As System.Windows.Forms.TextBox
    Public WithEvents _txtDev_11 As System.Windows.Forms.TextBox
    Public WithEvents _txtDev_10 As System.Windows.Forms.TextBox

End Class
