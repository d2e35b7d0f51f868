' Declares the menu item fields of frmView together with its shared access point and a few state
' properties. The Instance property hands out one form object and builds a fresh one whenever none
' exists or the previous one has been disposed, so callers reach the form through it rather than
' by constructing it. Each newly built instance starts with m_bRenderLoop cleared. The remaining
' properties only read or write backing fields or are auto-properties. Option Strict Off permits
' implicit narrowing conversions and late binding throughout this part of the class.
Option Strict Off
Option Explicit On

Imports System.Drawing
Imports Microsoft.DirectX
Imports Microsoft.DirectX.DirectInput
Imports Microsoft.DirectX.Direct3D
Imports System.Math
Imports System.Drawing.Imaging

Partial Class frmView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Individual popup menu entries; the ToolStripSeparator entries are divider lines between
    ''' groups and carry no command of their own.
    ''' </summary>
    Public WithEvents _mnSubPopup_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPopup_1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubPopup_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPopup_3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPopup_4 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPopup_5 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPopup_6 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPopup_7 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPopup_8 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPopup_9 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPopup_10 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPopup_11 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPopup_12 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubPopup_13 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPopup_14 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSub2Mark_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSub2Mark_1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSub2Mark_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSub2Mark_3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSub2Mark_4 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSub2Mark_5 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSub2Mark_6 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSub2Mark_7 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSub2Mark_8 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSub2Mark_9 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPopup_15 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPopup_16 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubPopup_17 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSub2Joint_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSub2Joint_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPopup_18 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubPopup_19 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSub2PartsName_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSub2PartsName_1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSub2PartsName_2 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' ToolStripMenuItemArray from the VB6 compatibility library exposes a group of menu items by
    ''' index, so one handler can serve the whole group and find the item that raised the event
    ''' through the array's GetIndex.
    ''' </summary>
    Public WithEvents mnSubPopup As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents mnSub2Joint As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents mnSub2Mark As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents mnSub2PartsName As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents _mnSubDisp_8 As System.Windows.Forms.ToolStripMenuItem

#Region "シングルトン"
    Public Shared ReadOnly Property Instance() As frmView
        Get
            ' A closed form is disposed and cannot be shown again, so a disposed instance is
            ' replaced rather than returned; any reference to the old object held elsewhere still
            ' points at the disposed form.
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New frmView()
                ' Only a newly created form gets the render loop flag cleared; returning an
                ' existing instance leaves the flag as it was.
                _instance.m_bRenderLoop = False
            End If
            Return _instance
        End Get
    End Property
#End Region

#Region "変数・プロパティ"
    ''' <summary>
    ''' Plain wrapper over m_bJobEdit; setting it triggers nothing else.
    ''' </summary>
    Public Property JobEdit() As Boolean
        Get
            Return m_bJobEdit
        End Get
        Set(ByVal Value As Boolean)
            m_bJobEdit = Value
        End Set
    End Property

    ' 外部プロパティ設定
    WriteOnly Property LanmevelAndRecorderFlag() As Boolean
        Set(ByVal value As Boolean)
            ' Callers can set this flag but cannot read it back through the property; only code
            ' inside the class sees m_LanmevelAndRecorderFlg.
            m_LanmevelAndRecorderFlg = value
        End Set
    End Property

    ''' <summary>
    ''' Has no setter, so m_CursorName can change only from inside the class.
    ''' </summary>
    ReadOnly Property CursorName() As String
        Get
            Return m_CursorName
        End Get
    End Property

    ''' <summary>
    ''' Auto-property with no validation; it starts at 0 until assigned, as does curPartsIndex.
    ''' </summary>
    Public Property TeachPointDispMode As Integer

    Public Property curPartsIndex As Integer

    ''' <summary>
    ''' Starts as Nothing until a list is assigned, so callers must check it before reading entries.
    ''' </summary>
    Public Property TeachLineframeNoList As List(Of Integer)

#End Region

End Class
