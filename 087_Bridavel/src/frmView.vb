Imports VB = Microsoft.VisualBasic
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D
Imports Microsoft.DirectX.Direct3D.CustomVertex
Imports Microsoft.DirectX.DirectInput
Imports Microsoft.Win32
Imports System.Math
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmView
    Inherits System.Windows.Forms.Form
    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public cdgViewOpen As System.Windows.Forms.OpenFileDialog
    Public cdgViewSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents _PopupMenu As System.Windows.Forms.ContextMenuStrip

#Region "変数定義"
    Private m_IDWork() As Integer
    Private m_IDCount As Integer
    Private m_VCount As Integer
    Private m_Vid() As Integer
    Private m_RedimSizeVid As Integer
    Private m_VidCount As Long
    Private m_Vtx() As Vector3
    Private m_RedimSizeVtx As Integer
    Private m_VtxCount As Long
    ''' <summary>
    ''' These indices are 32-bit, unlike m_MeshIndex.
    ''' </summary>
    Private m_Idx() As Integer
    Private m_RedimSizeIdx As Integer
    Private m_IdxCount As Long
    Private m_IsNewView As Boolean
#End Region
#Region "インスタンス定義"
    ''' <summary>
    ''' Shared, so this one reference is the same for every frmView instance.
    ''' </summary>
    Private Shared _instance As frmView
#End Region
#Region "APIの宣言"
    ' The user32, imm32, winmm and kernel32 calls of this form are managed functions in
    ' frmView.WinCalls.vb, so that they run on any system.
    ''' <summary>
    ''' Fills the point with screen coordinates, not coordinates relative to pctView.
    ''' </summary>
    ''' <summary>
    ''' Takes screen coordinates, so client coordinates must be converted before they are passed
    ''' here.
    ''' </summary>
    ''' <summary>
    ''' Converts the point in place, because lpPoint is passed ByRef.
    ''' </summary>
    ''' <summary>
    ''' Every context from ImmGetContext must be returned through ImmReleaseContext with the same
    ''' window handle.
    ''' </summary>
    ''' <summary>
    ''' A nonzero fOpen opens the IME and zero closes it.
    ''' </summary>
    ''' <summary>
    ''' Each timeBeginPeriod call must be matched by a timeEndPeriod call with the same period
    ''' value.
    ''' </summary>
    ''' <summary>
    ''' Returns milliseconds since Windows started, read here into a signed Integer. It turns
    ''' negative after 2^31 ms, about 24.8 days of uptime, and wraps back to zero after about 49.7
    ''' days.
    ''' </summary>
    ''' <summary>
    ''' A set high bit, which reads as a negative Short, means the key is down. The low bit holds
    ''' the toggle state.
    ''' </summary>
    Private Const VK_UP As Integer = &H26 '↑キー
    Private Const VK_DOWN As Integer = &H28 '↓キー
    Private Const VK_SHIFT As Integer = &H10    ' Shift Key
    Private Const VK_CONTROL As Integer = &H11  ' Ctrl Key
    Private Const VK_MENU As Integer = &H12     ' Alt Key
    Private Declare Function SetStretchBltMode Lib "gdi32" (ByVal hdc As Integer, ByVal nStretchMode As Integer) As Integer
    ''' <summary>
    ''' COLORONCOLOR drops rows and columns when shrinking, while HALFTONE averages them. HALFTONE
    ''' gives smoother but slower scaling.
    ''' </summary>
    Private Const COLORONCOLOR As Short = 3
    Private Const HALFTONE As Short = 4
    Private Declare Function StretchBlt Lib "gdi32" (ByVal hdc As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As Integer, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal nSrcWidth As Integer, ByVal nSrcHeight As Integer, ByVal dwRop As Integer) As Integer
    ''' <summary>
    ''' This raster operation copies the source pixels unchanged.
    ''' </summary>
    Private Const SRCCOPY As Integer = &HCC0020
    ''' <summary>
    ''' The flags go in as UInteger because ES_CONTINUOUS is &amp;H80000000, which does not fit in a
    ''' signed Integer.
    ''' </summary>
#End Region
#Region "定数定義"
    Private m_FrameRate As Single
    ' 移動速度
    Private Const mc_KeyRotationSpeed As Double = 0.001
    Private Const mc_KeyPositionSpeed As Double = 0.0002
    Private Const mc_KeyZoomSpeed1 As Double = 0.001
    Private Const mc_KeyZoomSpeed2 As Double = 0.0001
    Private Const mc_MouseRotationSpeed As Double = 0.006
    Private Const mc_MousePositionSpeed As Double = 0.001
    Private Const mc_MouseZoomSpeed1 As Double = 0.004
    Private Const mc_MouseZoomSpeed2 As Double = 0.02
    Private Const mc_FieldOfView As Double = 0.3
    Private Const mc_DistMin As Double = 0.1
    Private Const mc_ClipMin As Double = 0.01
    Private Const mc_WidthOfView As Short = 2
    Private Const mc_WidthMin As Double = 0.01
    Private Const mc_CRulerR1 As Double = 0.06
    Private Const mc_CRulerR2 As Double = 0.1
    Private Const mc_MrkName As String = "%%%Mark%%%"
    ''' <summary>
    ''' mc_MrkDelm and mc_MrkTeach are both 10000, so the value alone cannot tell them apart. These
    ''' constants are Short, and sums done in Short overflow above 32767, for example mc_MrkJoint
    ''' plus 17768.
    ''' </summary>
    Private Const mc_MrkDelm As Short = 10000
    Private Const mc_MrkTeach As Short = 10000
    Private Const mc_MrkJoint As Short = 15000
#End Region
    Private m_bEnd As Boolean
    Private m_DispStatus As Short
    Private m_bResize As Boolean
    Private m_WinState As Short
    Private m_bJobEdit As Boolean
    Private m_Comm As Boolean
    Private m_bPlayWait As Boolean
    Private m_Sock As Boolean
    Private m_bRender As Boolean
    Private m_bRenderLoop As Boolean
    Private m_Scene As CD3DFrame
    Private m_MyFrame() As CD3DFrame
    Private m_bMeshAdded As Boolean
    Private m_MeshVertex() As Microsoft.DirectX.Direct3D.CustomVertex.PositionNormal
    ''' <summary>
    ''' Mesh indices are 16-bit signed here, so one mesh can address vertices 0 to 32767 only. A
    ''' vertex at position 32768 cannot be stored as a Short.
    ''' </summary>
    Private m_MeshIndex() As Short
    Private m_bResizeEvent As Boolean
    Private TeachPointRenewFlg As Boolean
    Private TeachPointRenew_delay_count As Integer
    ''' <summary>
    ''' DirectInput devices return no data until they are acquired.
    ''' </summary>
    Private m_diDevKeyboard As Microsoft.DirectX.DirectInput.Device
    Private m_diDevMouse As Microsoft.DirectX.DirectInput.Device
    Private m_Camera As Short
    Private m_Collision() As Collision
    Private m_CollisionCount As Integer
    Private m_CLineFrame() As CD3DFrame
    Private m_GridTransformMatrix As Matrix
    ''' <summary>
    ''' Vertex buffers hold unmanaged Direct3D memory, which Dispose releases.
    ''' </summary>
    Private m_GridVertexBuffer As Microsoft.DirectX.Direct3D.VertexBuffer
    Private m_ZeroVertexBuffer As Microsoft.DirectX.Direct3D.VertexBuffer
    Private m_CRulerVertexBuffer As Microsoft.DirectX.Direct3D.VertexBuffer
#Region "Mark"
    Private m_MrkInfo() As MrkInfo
    Private m_MrkIndex As Short
    Private m_bDispMark As Boolean
    Private m_bDispMarkName As Boolean
    Private m_MrkKeeper As MrkKeeper
#End Region
#Region "JntMrk"
#End Region
#Region "Teaching Mark"
    Private m_TeachMrkFrm As TeachMrkFrm
#End Region
#Region "WeldLine"
    Private m_WeldTurnGreenFont As Microsoft.DirectX.Direct3D.Font
    Private Const WELD_CREO_ID_NAME As String = "WeldCreoNo:#"
    Private Const WELD_TURNGREEN_ID_NAME As String = "WeldTurnGreenNo:#"
    Private Const WELD_BIG_SPHERE As String = "BigSphere"
    Private Const WELD_SMALL_SPHERE As String = "SmallSphere"
    ''' <summary>
    ''' The height is in logical units, which are pixels for a Direct3D font.
    ''' </summary>
    Private Const TURNGREEN_FONT_HEIGHT As Integer = 20
    Private Const TURNGREEN_FONT_NAME As String = "Arial"
    Private Const TURNGREEN_FONT_WEIGHT As Microsoft.DirectX.Direct3D.FontWeight = Microsoft.DirectX.Direct3D.FontWeight.Bold
    Private Const TURNGREEN_FONT_QUALITY As Microsoft.DirectX.Direct3D.FontQuality = Microsoft.DirectX.Direct3D.FontQuality.ClearType
#End Region
#Region "JohPos"
    ' JobPos
    Private m_JobPosInfo() As JobPosInfo
    Private m_bDispJobPos As Boolean
#End Region
#Region "Jog"
    ' JogPos
    Private m_JogInfo As JogInfo
#End Region
    Private m_CursorPos As POINTAPI
    Private m_CursorMrk As Short
    Private m_MouseButton As Short
    Private m_CursorName As String
    Private m_ViewMode As Short
    Private m_ViewCrossPos As POINTAPI
    Private m_MarkText As TextInfo
    Private m_CRuler As Boolean
    Private m_TorchProject As Boolean
    Private m_WorkTransparency As Boolean
    Private m_ImagePath As String
#Region "Winsock 2021.09.01"
    Private m_bDisconnect As Boolean
#End Region
    Private m_bDisconnectWeld As Boolean
    Private m_LanmevelAndRecorderFlg As Boolean
    Private m_clsJob2 As clsJobs2

End Class
