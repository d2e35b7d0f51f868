' Partial Windows Forms class for an automatic-job window, holding its designer-declared controls
' and the private state the rest of the form works on. The constructor builds the base form and
' then the controls, and Dispose releases the designer's component container before handing off to
' the base form. The edit, position and display menu items, six buttons and a comm-array control
' are declared WithEvents so handlers can bind to them with Handles clauses. Fields cache previous
' readings, edit position and timing, and constants fix speed ratios, intervals and a
' register-name format.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmAutoJobWindow
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' The base Form must be constructed before InitializeComponent creates the child controls
        ' and attaches them to it.
        MyBase.New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call, so the managed components are
        ' released only then and not during finalization.
        If Disposing Then
            ' components stays Nothing when the designer needed no container, so the check avoids
            ' a NullReferenceException.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base class runs whether or not Disposing is True, so the form's own resources are
        ' always released.
        MyBase.Dispose(Disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' The _0 to _15 suffixes follow menu order; indices 1, 4, 7, 10 and 14 are separators, so they
    ''' raise no Click events.
    ''' </summary>
    Public WithEvents _mnSubEdit_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubEdit_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubEdit_5 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_6 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_7 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubEdit_8 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_9 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_10 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubEdit_11 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_12 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_13 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_14 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubEdit_15 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnEdit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPosition_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPosition_1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubPosition_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPosition_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents _Btn5 As System.Windows.Forms.Button
    Friend WithEvents _Btn4 As System.Windows.Forms.Button
    Friend WithEvents _Btn3 As System.Windows.Forms.Button
    Friend WithEvents _Btn2 As System.Windows.Forms.Button
    Friend WithEvents _Btn1 As System.Windows.Forms.Button
    Friend WithEvents _Btn6 As System.Windows.Forms.Button
    Friend WithEvents ImportTrajectoryFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectCoordinateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeachLineOnOffToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnDisp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnSubDisp_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AxMSCommArray1 As AxMSCommArray

    ''' <summary>
    ''' Shared, so one value serves every instance of this form.
    ''' </summary>
    Private Shared _instance As frmAutoJobWindow

    Public isAutoScroll As Boolean
    Private m_JobNumber As Integer
    Private m_FormPosX As Integer

    Private m_FormPosY As Integer
    Private m_FormSizeX As Integer
    Private m_FormSizeY As Integer

    Private m_bCtrl As Boolean

    Private m_MoveRatio As Integer

    Private m_TotalTime As Integer
    Private m_ArcTime As Integer

    Private m_AutoJob As CAutoJob   'エディット用
    Private m_WeldNum As Integer
    Private m_AutoJobFolder As String
    ''' <summary>
    ''' VB array bounds are upper indices, so this holds seven angles, 0 to 6.
    ''' </summary>
    Private m_sngPreAng(6) As Single
    Private m_bPause As Boolean
    Private m_PrevPath As Integer
    Private m_PrevHokan As Integer
    Private m_PrevStep As Integer
    Private m_PrevCnt As Integer
    Private m_PrevLap As Integer
    Private m_PrevTotal As Integer
    Private m_PrevArc As Integer
    ''' <summary>
    ''' Sixteen values, indices 0 to 15.
    ''' </summary>
    Private m_PrevPos(15) As Single
    Private m_SpeedIndex As Byte
    Private m_StepNo As Integer
    Private m_bMake As Boolean
    Private m_EditStepIdx As Integer 'エディットするステップのインデックス
    Private m_EditDirection As Short  '作成、挿入の場合の挿入箇所 0:前に作成、挿入 1:後に挿入
    Public m_bChangeCycleTime As Boolean
    ''' <summary>
    ''' Nullable, so it is Nothing until first assigned; read Value only after checking HasValue.
    ''' </summary>
    Private m_preDateTime As DateTime?
    Private m_PathNo As Integer
    Private m_bStop As Boolean = False
    Private m_OptSetpNon As Boolean = False
    Private m_cPosInfo_M2() As clsWeldPos_M2
    Private m_StepTeach() As Integer

    ' MARK情報からMOVステップ情報を検索する
    Private m_MarktoStep() As Integer   ' : MOVステップ連番
    Private m_StdMov As List(Of clsWeldMovSeq_M2.MovFlow)
    Private m_RevMov As List(Of clsWeldMovSeq_M2.MovFlow)

    '編集用操作クラス
    Private m_cReplayM2 As clsReplay_M2

    Private m_OpeEnable As Boolean

    Private m_shiftPara As ShiftPara

    ''' <summary>
    ''' Public, so other code can read it as frmAutoJobWindow.mc_Long.
    ''' </summary>
    Public Const mc_Long As Integer = 100000
    Public Const mc_SrvIntervl As Short = 5

    Private Const mc_WindwIntervl As Short = 50

    ''' <summary>
    ''' These ratios are whole numbers and fit Short; mc_SlowRatio below is Double because 0.5
    ''' cannot be stored in an integer type.
    ''' </summary>
    Private Const mc_HighRatio2 As Short = 10
    Private Const mc_HighRatio As Short = 5
    Private Const mc_NormalRatio As Short = 1
    Private Const mc_SlowRatio As Double = 0.5
    Private Const mc_PAI As Double = 3.14159265358979
    Private Const mc_MAI As Double = 0.0000873

    ''' <summary>
    ''' Multiplying any speed by this ratio gives 0.
    ''' </summary>
    Private Const mc_AllowOverRatio As Short = 0    '干渉エリアにオーバーラップする場合の速度倍率

    Private Const SARCH_MAX_OVER As String = "サーチ最大距離パラメータが大きいためロボット動作範囲外です。"
    Public Const mc_PXMax As Short = 239    '2014/12/08 パレットロボット一部追加 'Teach追加要望

    ''' <summary>
    ''' Composite format string: String.Format(REG_FORM, 3) yields "Reg3".
    ''' </summary>
    Private Const REG_FORM As String = "Reg{0}"
    Private m_MovPara As MoveParameter

End Class
