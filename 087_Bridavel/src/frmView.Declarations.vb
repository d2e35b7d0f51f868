' Holds the shared state and designer-created controls for the frmView form, which the form's
' other partial-class code reads and writes. The fields are mostly parallel arrays that share
' index ranges: CD3DFrame arrays for robots, sensors and cables, per-slot view and clipping
' settings, and pairs of communication flags. Construction must run InitializeComponent before any
' control field is used. Dispose releases the designer's component container before handing off to
' the base form.
Option Strict Off
Option Explicit On
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D

Partial Friend Class frmView
	Inherits System.Windows.Forms.Form

	Private isPreventReentry As Boolean = False '// True : Infinite loop. Render is finished, False : anyother case

	''' <summary>
	''' VB array bounds are upper indices, so (3) gives four slots, 0 to 3. m_TCPFrameNo,
	''' m_TCPFrame, m_TCPProjFrame, m_CableFrame, m_XYZAxisFrame and m_TCPLength share this first
	''' range of 0 to 3.
	''' </summary>
	Private m_RobotBaseFrame(3) As CD3DFrame
	Private m_SensFrameNo(1, 1) As Integer
	''' <summary>
	''' The first two dimensions match m_SensFrameNo, m_TouchLength and m_SensLength, which are each
	''' 2 by 2. The last dimension holds three frames, 0 to 2, per entry.
	''' </summary>
	Private m_SensFrame(1, 1, 2) As CD3DFrame
	Private m_LaserSensorFrame(1) As CD3DFrame

	Private m_TCPFrameNo(3, 1) As Integer
	''' <summary>
	''' The first two dimensions (0 to 3, 0 to 1) match m_TCPFrameNo, m_TCPProjFrame and
	''' m_TCPLength, and the third holds three frames per entry.
	''' </summary>
	Private m_TCPFrame(3, 1, 2) As CD3DFrame
	Private m_TCPProjFrame(3, 1) As CD3DFrame
	''' <summary>
	''' Holds 21 cable frames, 0 to 20, for each of the four first-index slots.
	''' </summary>
	Private m_CableFrame(3, 20) As CD3DFrame
	Private m_XYZAxisFrame(3) As CD3DFrame
	Private m_TCPLength(3, 1) As Single
	Private m_TouchLength(1, 1) As Single
	Private m_SensLength(1, 1) As Single

	''' <summary>
	''' The object and view arrays through m_ObjectViewLockRobot all use a first range of 0 to 2. So
	''' do m_AxisVertexBuffer, m_ViewInfo and m_DispFilePath.
	''' </summary>
	Private m_Bound(2) As Bounding
	Private m_ObjectThru(2) As Boolean
	Private m_ObjectMove(2, 1) As Boolean
	Private m_ObjectRotationCenter(2, 1) As Vector3
	Private m_ObjectRotation(2, 1) As Vector3
	Private m_ObjectPosition(2, 1) As Vector3
	''' <summary>
	''' The second dimension is 0 to 2 here, so it holds three values per slot, while the
	''' neighbouring (2, 1) arrays hold two.
	''' </summary>
	Private m_ObjectEyePosition(2, 2) As Single
	Private m_ObjectEyeDistance(2, 1) As Single
	Private m_ObjectFieldOfView(2, 1) As Single
	Private m_ObjectWidthOfView(2, 1) As Single
	Private m_ObjectNearFix(2) As Boolean
	Private m_ObjectNearClip(2, 1) As Single
	Private m_ObjectFarClip(2, 1) As Single
	Private m_ObjectViewLock(2, 1) As Boolean
	Private m_ObjectViewLockRot(2) As Boolean
	Private m_ObjectViewLockRobot(2) As Short

	Private m_AxisVertexBuffer(2) As VertexBuffer
	Private m_JntMrkInfo(1) As JntMrkInfo
	''' <summary>
	''' A bound of 0 still creates one element, at index 0.
	''' </summary>
	Private m_WeldLineInfo(0) As WeldLineInfo
	Private m_MemPos(1) As MemPos
	Private m_ViewInfo(2) As ViewInfo
	''' <summary>
	''' Has six flags, 0 to 5, one for each of the six _mnSubLayer_0 to _mnSubLayer_5 menu items.
	''' </summary>
	Private m_Layer(5) As Boolean       '0:表示
	Private m_DispFilePath(2) As String

	''' <summary>
	''' Each of these three arrays has two entries, 0 and 1. That matches the two-element control
	''' pairs for Winsock, WinsockWeld, timConnect, timConnectWeld and commRobot.
	''' </summary>
	Private m_bWinsockErr(1) As Boolean
	Private m_SearchTouched(1) As Boolean
	Private m_bWinsockWeldErr(1) As Boolean

	''' <summary>
	''' Starts as String.Empty rather than Nothing, so comparisons and string calls on it work
	''' before its first assignment.
	''' </summary>
	Private BeforePickName As String = String.Empty

#Region "Windows フォーム デザイナで生成されたコード "
	''' <summary>
	''' In VB, the field initializers above run right after MyBase.New and before
	''' InitializeComponent. So isPreventReentry and BeforePickName are set before any control
	''' exists.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' The components container is only released on an explicit dispose (True). It is skipped
		' on a finalizer call (False), and it may be Nothing, hence the check.
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base form is disposed on both paths.
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナで必要です。
	Public WithEvents _mnSubFile_0 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubFile_1 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubFile_2 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents _mnSubFile_3 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubFile_4 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents _mnSubFile_5 As System.Windows.Forms.ToolStripMenuItem
	''' <summary>
	''' The VB6 compatibility array groups the _mnSubFile_n items, so one handler can serve them all
	''' and tell them apart by index.
	''' </summary>
	Public WithEvents mnSubFile As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents mnFile As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubDisp_0 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubDisp_1 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubDisp_2 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubDisp_3 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubDisp_4 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubDisp_5 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubDisp_6 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubDisp_7 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubSepartor_0 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents _mnSubDisp_9 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubDisp_10 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubDisp_11 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubSepartor_1 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents _mnSubDisp_12 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubSepartor_2 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents _mnSubDisp_13 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnSubDisp As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents mnDisp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubLayer_0 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubLayer_1 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubLayer_2 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubLayer_3 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubLayer_4 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubLayer_5 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnSubLayer As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents mnLayer As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _MainMenu As System.Windows.Forms.MenuStrip
	Public WithEvents _timConnect_1 As System.Windows.Forms.Timer
	Public WithEvents _timConnect_0 As System.Windows.Forms.Timer
	''' <summary>
	''' Groups _timConnect_0 and _timConnect_1 as an indexed pair, with the same pattern as
	''' timConnectWeld, Winsock, WinsockWeld and commRobot.
	''' </summary>
	Public WithEvents timConnect As Microsoft.VisualBasic.Compatibility.VB6.TimerArray
	Public WithEvents _Winsock_0 As AxMSWinsockLib.AxWinsock
	Public WithEvents _Winsock_1 As AxMSWinsockLib.AxWinsock
	Public WithEvents Winsock As AxWinsockArray
	Public WithEvents _timConnect_Weld_0 As System.Windows.Forms.Timer
	Public WithEvents _timConnect_Weld_1 As System.Windows.Forms.Timer
	Public WithEvents timConnectWeld As Microsoft.VisualBasic.Compatibility.VB6.TimerArray
	Public WithEvents _Winsock_Weld_0 As AxMSWinsockLib.AxWinsock
	Public WithEvents _Winsock_Weld_1 As AxMSWinsockLib.AxWinsock
	Public WithEvents WinsockWeld As AxWinsockArray
	Public WithEvents _commRobot_0 As AxMSCommLib.AxMSComm
	Public WithEvents _commRobot_1 As AxMSCommLib.AxMSComm
	Public WithEvents commRobot As AxMSCommArray
	Public WithEvents pctView As System.Windows.Forms.PictureBox
	Public WithEvents timStart As System.Windows.Forms.Timer
	Public WithEvents _stbInfo_Panel1 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents _stbInfo_Panel2 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents _stbInfo_Panel3 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents stbInfo As System.Windows.Forms.StatusStrip
#End Region
End Class
