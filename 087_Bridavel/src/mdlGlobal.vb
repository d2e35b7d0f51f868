' Holds the application-wide constants, enums, structures and shared variables that other modules
' read and write directly: file extensions and file names, folder names, header markers,
' field-position enums, and process-wide arrays of robot, positioner, torch and display state.
' Being a Module, every member is Shared and reachable without qualification, so there is one copy
' of each variable per process. Array bounds follow VB rules, so a declaration such as (1) gives
' two elements, indices 0 and 1. Option Strict Off permits late-bound calls through the
' Object-typed kinematic array below.
Option Strict Off
Option Explicit On

Imports System.Runtime
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D

Module mdlGlobal
    'MDIシェイプデフォルトサイズ
    Public Const gc_DXunit As Short = 1000                  'DXからの単位
    ''' <summary>
    ''' Starts with a backslash, as the temporary file names further down do, so it can be appended
    ''' directly to a folder path that has no trailing separator.
    ''' </summary>
    Public Const gc_DefRobotIniFile As String = "\defbridavel.ini"  'デフォルト設定データ
    '-----------------------------------------------------------------------------------------------
    'ヘルプファイル
    '-----------------------------------------------------------------------------------------------
    Public Const gc_HelpFileJpn = "help\bridavel.chm"                          'ヘルプファイル
    ''' <summary>
    ''' The help file names are relative paths into a help subfolder with no leading backslash,
    ''' unlike the temporary file names below, so they are not joined to a folder in the same way.
    ''' </summary>
    Public Const gc_HelpFileEng = "help\BridavelEng.chm"                         'ヘルプファイル
    Public Const gc_HelpFileChi = "help\BridavelChi.chm"                         'ヘルプファイル

    '-----------------------------------------------------------------------------------------------
    '拡張子名称 
    '-----------------------------------------------------------------------------------------------
    Public Const gc_FileExtRobot As String = "ROBO"         'ターゲットロボット
    ''' <summary>
    ''' Extensions are stored without the dot; gc_NewRobot shows the full form, where NewRobot.ROBO
    ''' ends in the text of gc_FileExtRobot after a dot.
    ''' </summary>
    Public Const gc_FileExtWork As String = "WORK"          'セットする被加工物
    Public Const gc_FileExtSetting As String = "INI"        'ロボット設定ファイル
    Public Const gc_FileExtWorkDef As String = "WINI"        'デフォルトワーク設定ファイル
    Public Const gc_FileExtAlign As String = "ALGN"          'アライン設定
    Public Const gc_FileExtShft As String = "SHFT"          'シフト設定値
    Public Const gc_FileExtPosi As String = "POSI"          'ポジション設定値
    Public Const gc_FileExtAnimation As String = "ANIM"       'アニメーション
    Public Const gc_FileExtPosRec As String = "PREC"          '位置データレコーダー
    ''' <summary>
    ''' Shares its description with gc_FileExtPosRec but is a separate extension; gc_PosTxt below
    ''' uses it in Position.PTXT.
    ''' </summary>
    Public Const gc_FileExtPosTxt As String = "PTXT"          '位置データレコーダー
    ''' <summary>
    ''' Same text as the extension of gc_EditMark, NewFile.MARK.
    ''' </summary>
    Public Const gc_FileExtMark As String = "MARK"      'マーク設定値

    '-----------------------------------------------------------------------------------------------
    'デフォルトファイル名称
    '-----------------------------------------------------------------------------------------------
    Public Const gc_NewRobot As String = "NewRobot.ROBO"
    ''' <summary>
    ''' Default name for a new work file; its extension is the text of gc_FileExtWork.
    ''' </summary>
    Public Const gc_NewWork As String = "NewWork.WORK"
    '-----------------------------------------------------------------------------------------------
    '一時ファイル名称
    '-----------------------------------------------------------------------------------------------
    Public Const gc_RobotFile As String = "\Robot.ROBO"
    ''' <summary>
    ''' Each temporary name begins with a backslash, so a folder C:\Tmp followed by gc_WorkFile
    ''' gives C:\Tmp\Work.WORK; appending it to a path that already ends in a backslash would double
    ''' the separator.
    ''' </summary>
    Public Const gc_WorkFile As String = "\Work.WORK"
    Public Const gc_TempFile As String = "\NewFile.tmp"
    Public Const gc_EditMark As String = "\NewFile.MARK"
    Public Const gc_ClipFile As String = "\ClipFile.tmp"
    Public Const gc_UndoDelFile As String = "\UndoDelFile.tmp"
    ''' <summary>
    ''' Unlike the names around it, this one and the torch list and robot config names use a csv
    ''' extension rather than one of the constants above.
    ''' </summary>
    Public Const gc_ColLogFile As String = "\collog.csv"
    Public Const gc_AnimationFile As String = "\Animation.ANIM"
    Public Const gc_PosTxt As String = "\Position.PTXT"
    Public Const gc_TorchListFile As String = "\torchlist.csv"
    Public Const gc_RobotConfig As String = "\robot.csv"

    '-----------------------------------------------------------------------------------------------
    'AutoProg関連フォルダ定数
    '-----------------------------------------------------------------------------------------------
    Public Const gc_ApFolder As String = "\AutoProg"
    ''' <summary>
    ''' Every AutoProg subfolder repeats the text of gc_ApFolder as its prefix instead of building
    ''' on the constant, so renaming that folder means changing all five strings together.
    ''' </summary>
    Public Const gc_ApTemplateFolder As String = "\AutoProg\Template"
    Public Const gc_ApUndoFolder As String = "\AutoProg\Delete"
    Public Const gc_ApCopyFolder As String = "\AutoProg\Copy"
    Public Const gc_ApMacroFolder As String = "\AutoProg\Macro"

    '-----------------------------------------------------------------------------------------------
    '文字定数 
    '-----------------------------------------------------------------------------------------------
    Public Const gc_NoVal As String = "-"
    Public Const gc_Nothing As String = ""
    Public Const gc_Trans As String = "*"
    Public Const gc_Group As String = "+"

    '-----------------------------------------------------------------------------------------------
    'リストボックス定数
    '-----------------------------------------------------------------------------------------------
    Public Const gc_SelListKind As Short = 1350             'ロボットを外したリスト
    Public Const gc_SelRobotGroup As Short = 1400           'ロボットグループリスト
    Public Const gc_SelListAxis As Short = 1430             '基準軸
    Public Const gc_SelListNone As Short = 1365             '選択なし
    Public Const gc_SelListCls As Short = 1366              'なしのみ
    Public Const gc_SelListFace As Short = 1370             '面指定
    Public Const gc_SelListShade As Short = 1480            '陰影(一番暗い)

    '-----------------------------------------------------------------------------------------------
    'アルファブレンドの設定
    '-----------------------------------------------------------------------------------------------
    Public Const gc_NoSelAlpha As Short = 83               'ブレンドモードレンダーの設定カラーは半透明

    ''' <summary>
    ''' Every enum here starts at 0 and counts up by one, so inserting or reordering a member shifts
    ''' the value of every member after it.
    ''' </summary>
    Public Enum enVf
        ctrl = 0
        vec
    End Enum

    ''' <summary>
    ''' Position fields run X, Z, Y here but X, Y, Z in enPf, so posY is 13 here and 14 there;
    ''' convert between the two layouts by member name, never by number.
    ''' </summary>
    Public Enum enFx
        Number = 0
        PartsPath
        partsNo
        div
        grp
        elm
        ID
        mount
        kind
        axis
        ctrlgrp
        posX
        posZ
        posY
        vecX
        vecZ
        vecY
        clsn
        color
        alpha
        face
        shade
        MEnable
        ''' <summary>
        ''' The sixteen matrix positions take values 23 to 38, in the same row-then-column order as
        ''' the M11 to M44 fields of the DirectX Matrix.
        ''' </summary>
        m11
        m12
        m13
        m14
        m21
        m22
        m23
        m24
        m31
        m32
        m33
        m34
        m41
        m42
        m43
        m44
        isWeld
        ''' <summary>
        ''' count works out to 40, the number of members before it, and keeps equal to that only
        ''' while it stays the last member.
        ''' </summary>
        count
    End Enum

    Public Enum enPf
        ctrl = 0
        ID
        mount
        kind
        axis
        color
        alpha
        face
        clsn
        shade
        smplfy
        div
        ctrlgrp
        posX
        posY
        posZ
        vecX
        vecY
        vecZ
        isWeld
        ''' <summary>
        ''' count works out to 20 here; it has the same role as in enFx for this shorter layout.
        ''' </summary>
        count
    End Enum

    ''' <summary>
    ''' No count member: the last value is shade at 6, with color0 to color3 taking 2 to 5.
    ''' </summary>
    Public Enum enCf
        ctrl = 0
        solid
        color0
        color1
        color2
        color3
        shade
    End Enum

    ''' <summary>
    ''' m(row)(col) has value (row - 1) * 4 + col, so m23 is 4 + 3 = 7 and m44 is 16; ctrl holds 0
    ''' ahead of them.
    ''' </summary>
    Public Enum enMf
        ctrl = 0
        m11
        m12
        m13
        m14
        m21
        m22
        m23
        m24
        m31
        m32
        m33
        m34
        m41
        m42
        m43
        m44
    End Enum

    Public Enum enIf
        ctrl = 0
        idx
    End Enum

    Public Enum enJb
        ctrl = 0
        arc
        att
        stppnt
        vec
    End Enum

    '-----------------------------------------------------------------------------------------------
    '共通構造体定義
    '------------------------------------------------------------------------------------------------
    ' Robot Parameter
    '-----------------------------------------------------------------------------------------------

    Structure CaptureInfo
        Dim disp As Boolean
        ''' <summary>
        ''' VBFixedArray(1) records a bound of 1, but the array stays Nothing in a new structure
        ''' until Initialize runs, so indexing arcon, searchon or sngl before that fails.
        ''' </summary>
        <VBFixedArray(1)> Dim arcon() As Boolean
        <VBFixedArray(1)> Dim searchon() As Boolean
        Dim cld As Boolean
        <VBFixedArray(1)> Dim sngl() As Boolean
        ''' <summary>
        ''' ReDim gives each array two fresh False elements and discards any previous contents, so
        ''' calling it again also resets the flags.
        ''' </summary>
        Public Sub Initialize()
            ReDim arcon(1)
            ReDim searchon(1)
            ReDim sngl(1)
        End Sub
    End Structure

    Structure DisplayControl
        Dim m_AutoInputStep As Boolean
        Dim m_AutoJobAlign As Boolean
        Dim m_AutoJobList As Boolean
        Dim m_AutoJobWindow As Boolean
        Dim m_AutoWeldData As Boolean
        Dim m_AutoDataBase As Boolean
        Dim m_TeachAlign As Boolean
        Dim m_Control As Boolean
        Dim m_View As Boolean
        Dim m_Make As Boolean
        Dim m_Info As Boolean
        Dim m_ColList As Boolean
        Dim m_Setting As Boolean
        Dim m_Simplify As Boolean
        Dim m_Status As Boolean
        Dim m_Pannel As Boolean
        Dim m_Capture As Boolean
        Dim m_Recorder As Boolean
        Dim m_Recorder2 As Boolean
        Dim m_Fitting As Boolean
        Dim m_SearchCorrect As Boolean
        Dim m_LanmevelPos As Boolean
        Dim m_RecorderEdit As Boolean
        Dim m_Traject_M2 As Boolean
        ''' <summary>
        ''' A new DisplayControl already has all 24 flags False; this sets them again for an
        ''' existing value, and a newly added flag must be added here as well or it will survive a
        ''' reset.
        ''' </summary>
        Public Sub Initialize()
            m_AutoInputStep = False
            m_AutoJobAlign = False
            m_AutoJobList = False
            m_AutoJobWindow = False
            m_AutoWeldData = False
            m_AutoDataBase = False
            m_TeachAlign = False
            m_Control = False
            m_View = False
            m_Make = False
            m_Info = False
            m_ColList = False
            m_Setting = False
            m_Simplify = False
            m_Status = False
            m_Pannel = False
            m_Capture = False
            m_Recorder = False
            m_Recorder2 = False
            m_Fitting = False
            m_SearchCorrect = False
            m_LanmevelPos = False
            m_RecorderEdit = False
            m_Traject_M2 = False
        End Sub
    End Structure

    ''' <summary>
    ''' The class-typed globals are declared without New, so each is Nothing until some code assigns
    ''' it.
    ''' </summary>
    Public g_RegData As RegData
    Public g_XmlIO As CXMLIO
    Public g_CommRemote(1) As CCommRemote
    Public g_CommPosition(1) As CCommPosition
    Public g_AutoJob As CAutoJob
    Public g_ITbl As CInstTable
    Public g_StdPrm As CStdWldPrmtr
    Public g_CrclPrm As CCrclWldPrmtr
    Public g_UpwardPrm As CUpwardWldPrmtr
    Public g_DbList As CDBTable
    '-----------------------------------------------------------------------------------------------
    ' Global Variables
    '-----------------------------------------------------------------------------------------------
    Public g_TempFolder As String
    'エラー要因調査用Static変数
    Public g_ExpLog As clsExpLog

    ''' <summary>
    ''' Declared without a bound, so it is Nothing until ReDim sizes it.
    ''' </summary>
    Public g_PartsInfo() As PartsInfo

    ''' <summary>
    ''' Two rows of fifteen bytes, indices (0 to 1, 0 to 14).
    ''' </summary>
    Public g_BitData(1, 14) As Byte                 'コントローラネットワークビットデータ取得
    Public g_CommStop As Boolean

    Public g_KOMMICSPosition As CKOMMICSPosition
    Public g_KOMMICSflg As Boolean
    Public g_KOMMICSreset As Boolean
    Public g_File As CFile
    Public g_ControllerNo As Short                  'コントローラナンバー
    Public g_RobotGroup As Short                    'ロボットグループナンバー
    Public g_StatGroup As Short                     'ポジショナーグループナンバー
    Public g_CommRobot As Short                     'コントローラＲｏｂｏｔナンバー
    Public g_bTandemvalid As Boolean                '2本トーチのロボット
    Public g_Torch2valid As Boolean
    Public g_Collision As Boolean                   '干渉チェック
    Public g_OperateMode As Short                   'Stand Aloneモード
    'T-star5用に追加
    Public g_bCheckTool As Boolean

    Public g_CaptureInfo As CaptureInfo
    Public g_ModelPath As ModelPath
    Public g_CommRemoteWeld(1) As CCommRemote           'Welderコントロールするかどうか
    ''' <summary>
    ''' Three by three flags here and three by six for the stat groups below; the display arrays are
    ''' one-dimensional with three and six elements.
    ''' </summary>
    Public g_CommRobotGroupEnable(2, 2) As Boolean      'チェックするグループ
    Public g_CommStatGroupEnable(2, 5) As Boolean       'チェックするグループ
    Public g_DispRobotGroupEnable(2) As Boolean      '表示するグループ
    Public g_DispStatGroupEnable(5) As Boolean       '表示するグループ
    Public g_InputMrkPosition As Vector3
    ''' <summary>
    ''' A default DirectX Matrix is all zeros, not the identity, so it transforms every point to the
    ''' origin until a real matrix is stored.
    ''' </summary>
    Public g_InputMrkLocMatrix As Matrix
    ''' <summary>
    ''' Three by two SearchInfo entries, each holding three integers that start at 0.
    ''' </summary>
    Public g_Search(2, 1) As SearchInfo

    Public g_TorchNo(2) As Short
    Public g_DispRobotEnable(1) As Byte                '表示するグループ
    Public g_DispCtrl As DisplayControl
    'Hasp認証クラス定義
    Public g_Hasp As CHasp
    Public g_CheckCollision As Boolean

    '-----------------------------------------------------------------------------------------------
    ' ロボット姿勢データ

    '-----------------------------------------------------------------------------------------------
    Public g_RobotAttribute(3, 8) As RobotAttribute
    ''' <summary>
    ''' Attribute arrays come in pairs with the position arrays below of the same shape: 4 by 9 for
    ''' robot, 4 by 6 for positioner and 15 for device, so one index pair addresses both the limits
    ''' and the current value.
    ''' </summary>
    Public g_BaseAttribute(2, 5) As RobotAttribute
    Public g_PositionerAttribute(3, 5) As RobotAttribute
    Public g_StatAttribute(5, 5) As RobotAttribute
    Public g_DeviceAttribute(14) As RobotAttribute
    ''' <summary>
    ''' Four by two by two entries, 16 TorchInfo values in all, the same shape as g_WireExt.
    ''' </summary>
    Public g_TorchInfo(3, 1, 1) As TorchInfo
    Public g_bTandem(1) As Boolean
    Public g_LaserSensorInfo(1) As TorchInfo        'Laser Sensor Information
    ''' <summary>
    ''' Elements are Object, so member calls on them are resolved only at run time, which Option
    ''' Strict Off allows.
    ''' </summary>
    Public g_RobotKinematic(3, 1) As Object
    Public g_RobotPosition(3, 8) As Single
    Public g_PositionerPosition(3, 5) As Single
    Public g_DevicePosition(14) As Single
    ''' <summary>
    ''' These two-element flag arrays match the size of the arcon, searchon and sngl arrays in
    ''' CaptureInfo.
    ''' </summary>
    Public g_RobotMove(1) As Boolean
    Public g_ArcOn(1) As Boolean
    Public g_SearchOn(1) As Boolean
    Public g_Singular(1) As Boolean


    'Update 2009.01.22
    Public g_JobNo(1) As Short                      'ジョブナンバー
    ''' <summary>
    ''' Three names, indices 0 to 2, beside two-element job and step number arrays.
    ''' </summary>
    Public g_JobName(2) As String                       'ジョブネーム
    Public g_StepNo(1) As Short                     'ステップナンバー
    Public Structure TorchInfo
        Dim attach As Boolean                   'トーチが付いているか
        Dim toolx As Single                     'ツールｘ座標
        Dim tooly As Single                     'ツールｙ座標
        Dim toolz As Single                     'ツールｚ座標
        Dim toola As Single                     'ツールa姿勢
        Dim toolb As Single                     'ツールb姿勢
        Dim toolc As Single                     'ツールc姿勢
    End Structure
    ''' <summary>
    ''' vec, like every Vector3, starts at zero length until it is assigned.
    ''' </summary>
    Public Structure RobotAttribute
        Dim existAxis As Boolean                    'リモートまたは在席
        Dim existAxisDisp As Boolean
        Dim slide As Boolean                        '移動軸
        Dim vec As Vector3                          '軸の方向ベクトル
        Dim limitCheck As Boolean                   'リミットチェック
        Dim prate As Single                         'パルスとの関係
        Dim min As Single                           '最小リミット
        Dim max As Single                           '最大リミット
        Dim m_RobotType As Integer                         'ロボットタイプ
    End Structure
    'スムーズ分割機能用
    Structure PartsInfo
        Dim pframeNo As Integer
        Dim objname As String

        Dim kbn As Short
        Dim ID As String
        Dim jobID As String
        Dim parts As Integer
        Dim ctrlgrp As Short
        Dim axis As Integer
        Dim mount As Short
        Dim atr As Short
        Dim trch As Short
        ''' <summary>
        ''' Starts as an all-zero matrix like g_InputMrkLocMatrix.
        ''' </summary>
        Dim mtx As Matrix
        Dim pos As Vector3
        Dim vec As Vector3
        Dim now_Renamed As Single
        Dim clsn As Boolean
        ''' <summary>
        ''' Long is 64 bits in Visual Basic .NET, wider than the Integer fields beside it.
        ''' </summary>
        Dim color As Long
        Dim alpha As Single
        Dim face As Short
        Dim shade As Short
        Dim smplfy As Single
    End Structure

    Structure ModelPath
        Dim defRobotPath As String                       'デフォルトロボットパス
        Dim defWorkPath As String          'デフォルトワークパス
        Dim edtType As Short                            '編集ターゲット
        Dim edtPath As String                       'デフォルトエディットパス
        Dim dispRobot As Boolean            '表示のデフォルトロボット
        Dim dispWork As Boolean             '表示のデフォルトワーク
        Dim dispRobotPath As String          '表示ロボットパス
        Dim dispWorkPath As String           '表示ワークパス
    End Structure

    Structure SearchInfo
        Dim isx As Integer
        Dim isy As Integer
        Dim isz As Integer
    End Structure

    '-----------------------------------------------------------------------------------------------
    ' Assign
    '-----------------------------------------------------------------------------------------------
    Public g_WireExt(3, 1, 1) As Integer        '電極ワイヤーの延長
    ''' <summary>
    ''' Unlike the class-typed globals above, this one is created by New together with the module's
    ''' other initialized fields, so it exists before any code assigns it.
    ''' </summary>
    Public g_Sqlite As New dbSqlite()           'SQLite DB class
    '-----------------------------------------------------------------------------------------------
    ' Define Local Variables
    '-----------------------------------------------------------------------------------------------
    Public g_MeshList As List(Of Mesh)
    '-----------------------------------------------------------------------------------------------
    ' ROBOTコード
    '-----------------------------------------------------------------------------------------------
    Public Const gc_G_ROBOT As Integer = 11
    Public Const gc_W_ROBOT As Integer = 13
    Public Const gc_ModelNameRobot As String = "ROBOT"
    ''' <summary>
    ''' Has the same text as gc_FileExtWork but is a separate constant, so changing one does not
    ''' change the other.
    ''' </summary>
    Public Const gc_ModelNameWork As String = "WORK"

    ''' <summary>
    ''' Each header marker is fifteen characters, three hash signs on each side of a nine-letter
    ''' word, and the five words differ.
    ''' </summary>
    Public Const gc_RobotInfoHead As String = "###RobotInfo###"
    Public Const gc_LSensInfoHead As String = "###LSensInfo###"
    Public Const gc_TorchInfoHead As String = "###TorchInfo###"
    Public Const gc_ShapeInfoHead As String = "###ShapeInfo###"
    Public Const gc_PartsHead As String = "###PartsHead###"
    'Initialized Jobno
    Public Const gc_InitJobNo As Short = 9999

    '管理者モード
    Public g_AdministratorMode As Boolean = False

    'PhotoDirectory
    Public g_PhotoPath As String = My.Application.Info.DirectoryPath & "\Photos"


    '----------------------------------------------------------------------------- end of Bas_Module
End Module
