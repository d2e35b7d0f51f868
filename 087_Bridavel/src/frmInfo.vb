' Declares the controls and member state of a Windows Forms info window; this part of the partial
' class only declares them and assigns none. The controls are a tooltip, paired left and right
' buttons, four check boxes, a timer, a five-page tab control and an AxMSCommArray control. The
' member region holds speed constants, limits for the search and wire-extension menus, per-frame
' speed fields, DirectInput mouse state, and saved coordinates and event data.
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmInfo
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Public, unlike the other controls, so code outside the class can reach this tooltip
    ''' directly.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' There are thirteen L buttons (1 to 13) but only twelve R buttons (1 to 12), so the numbers
    ''' do not pair one-to-one at the top end. Being WithEvents lets handlers attach through Handles
    ''' clauses, and assigning a new control rewires them.
    ''' </summary>
    Friend WithEvents _txtDevBtnL_13 As System.Windows.Forms.Button
    Friend WithEvents _txtDevBtnR_12 As System.Windows.Forms.Button
    Friend WithEvents _txtDevBtnL_12 As System.Windows.Forms.Button
    Friend WithEvents _txtDevBtnR_11 As System.Windows.Forms.Button
    Friend WithEvents _txtDevBtnL_11 As System.Windows.Forms.Button
    Friend WithEvents _txtDevBtnR_10 As System.Windows.Forms.Button
    Friend WithEvents _txtDevBtnL_10 As System.Windows.Forms.Button
    Friend WithEvents _txtDevBtnR_9 As System.Windows.Forms.Button
    Friend WithEvents _txtDevBtnL_9 As System.Windows.Forms.Button
    Friend WithEvents _txtDevBtnR_8 As System.Windows.Forms.Button
    Friend WithEvents _txtDevBtnL_8 As System.Windows.Forms.Button
    Friend WithEvents _txtDevBtnR_7 As System.Windows.Forms.Button
    Friend WithEvents _txtDevBtnL_7 As System.Windows.Forms.Button
    Friend WithEvents _txtDevBtnR_6 As System.Windows.Forms.Button
    Friend WithEvents _txtDevBtnL_6 As System.Windows.Forms.Button
    Friend WithEvents _txtDevBtnR_5 As System.Windows.Forms.Button
    Friend WithEvents _txtDevBtnL_5 As System.Windows.Forms.Button
    Friend WithEvents _txtDevBtnR_4 As System.Windows.Forms.Button
    Friend WithEvents _txtDevBtnL_4 As System.Windows.Forms.Button
    Friend WithEvents _txtDevBtnR_3 As System.Windows.Forms.Button
    Friend WithEvents _txtDevBtnL_3 As System.Windows.Forms.Button
    Friend WithEvents _txtDevBtnR_2 As System.Windows.Forms.Button
    Friend WithEvents _txtDevBtnL_2 As System.Windows.Forms.Button
    Friend WithEvents _txtDevBtnR_1 As System.Windows.Forms.Button
    Friend WithEvents _txtDevBtnL_1 As System.Windows.Forms.Button
    ''' <summary>
    ''' Four check boxes, numbered 00, 30, 40 and 50, with no 10 or 20.
    ''' </summary>
    Friend WithEvents dummy30 As System.Windows.Forms.CheckBox
    Friend WithEvents dummy00 As System.Windows.Forms.CheckBox
    Friend WithEvents dummy40 As System.Windows.Forms.CheckBox
    Friend WithEvents dummy50 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handlers can touch these controls
    ''' without marshalling.
    ''' </summary>
    Friend WithEvents TimerForButton As System.Windows.Forms.Timer
    ''' <summary>
    ''' Holds the five TabPage fields declared below.
    ''' </summary>
    Friend WithEvents tabInfo As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents AxMSCommArray1 As AxMSCommArray

#Region "Member"

    ''' <summary>
    ''' Shared, so one reference serves every instance of the form rather than each holding its own.
    ''' </summary>
    Private Shared _instance As frmInfo                                   'サブ・インスタンス(自分自身)
    ''' <summary>
    ''' The comment on m_FrameRate says it holds 1/FPS, which at 50 fps is 0.02.
    ''' </summary>
    Const mc_StdFps As Short = 50                                           '標準フレームレート
    Const mc_RotateAxisSpeed As Short = 100                                 '回転軸速度
    Const mc_SlideSpeed As Short = 1000                                     'スライド軸速度
    Const mc_DeviceSpeed As Short = 500                                     'デバイス軸速度

    '///////////////////////////////////////////////////////
    '//      for Search Menu
    '///////////////////////////////////////////////////////
    Const mc_BackColorEdit As Integer = 16777088                '入力色
    ''' <summary>
    ''' Step size used when advancing a search.
    ''' </summary>
    Const mc_SearchInt As Short = 5                             'サーチの進み

    '///////////////////////////////////////////////////////
    '//      for WireExt Menu
    '///////////////////////////////////////////////////////
    Const mc_WireMin As Short = 10                              'ワイヤー伸ばす用の最低値
    ''' <summary>
    ''' With a minimum of 10, a maximum of 50 and a step of 1, the wire extension can take 41
    ''' values, 10 to 50 inclusive.
    ''' </summary>
    Const mc_WireMax As Short = 50                             'ワイヤー伸ばす用の最大値
    Const mc_WireInt As Short = 1                               '伸び幅

    '///////////////////////////////////////////////////////
    '//      内部管理
    '///////////////////////////////////////////////////////
    Dim m_SelMenuWireExt  As Integer                            '選択されたポップアップ（ワイヤ伸ばし）
    Dim m_SelMenuSearch As Integer                              '選択されたポップアップ（サーチ）
    Dim m_ExtNum As Short
    Dim m_MouseFix As Boolean '移動中にマウスを固定中
    ''' <summary>
    ''' The three speed fields below are per frame, unlike the constants above, which carry no frame
    ''' unit.
    ''' </summary>
    Dim m_FrameRate As Single                                 '1/FPS frame___per___sec
    Dim m_XYZSpeed As Single                                  'X、Y、Z軸速度 /frame
    Dim m_FixSpeed As Single                                  '固定補間軸速度 /frame
    Dim m_DevSpeed As Single                                  'デバイス軸速度 /frame

    '///////////////////////////////////////////////////////
    '//      For Control
    '///////////////////////////////////////////////////////
    Dim m_bInit As Boolean                                    '初期設定完了済み
    Dim m_IniPath As String                                   'iniファイルのパス

    ''' <summary>
    ''' Declared with no instance; it stays Nothing until something assigns it.
    ''' </summary>
    Dim m_diDev As Microsoft.DirectX.DirectInput.Device       ' DirectInputデバイスを表す変数
    Dim m_diBuff As Microsoft.DirectX.DirectInput.MouseState    'マウス用状態格納変数
    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until it is sized with ReDim.
    ''' </summary>
    Dim m_diBtn() As Byte                                     'ボタンデータ
    ''' <summary>
    ''' Hold one X and Y pair together; the declarations mark both only as temporary saved data.
    ''' </summary>
    Dim m_nSaveX As Integer                                     '一時保存データ
    Dim m_nSaveY As Integer                                     '一時保存データ
    ''' <summary>
    ''' Kind, sender and arguments of an event, kept as fields so they outlast the handler call that
    ''' stored them.
    ''' </summary>
    Dim m_eventKind As Integer                                  'イベント種類
    Dim m_eventSender As Object                                     'イベント発信元
    Dim m_eventArgs As MouseEventArgs                               'イベント引数

#End Region

End Class
