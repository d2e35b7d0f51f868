' Reads and rewrites robot job files so that taught positions can be shown on, and edited from,
' the 3D view. ConvertRobotToWorkPosition and its helper turn a 15-value robot position in
' hundredths into a pose for the shared kinematics object, move the displayed robot and map the
' tool point into a parent part's local frame. ReadJobPosition and both WriteJobPosition methods
' follow one sequence: stop communication and raise JobEdit, load status data with readStat, work
' on copies in the temp folder, then restore communication. The write paths edit temp copies of
' the index and job files and copy them back over the originals only when the user answers Yes.
' Callers set the parent part, job selection and mode flags through the write-only properties
' before calling these methods.
Option Compare Text
Imports Microsoft.DirectX
Imports Bridavel.mdlGlobal
Imports Bridavel.mdlFunc

Partial Friend Class CJobs
    '*******************************************************************************
    '  ROBOT Program Define
    '*******************************************************************************
    Private Const BITTCH = &H8000I                          '動作命令:打刀/門あふぶき
    Private Const BITROB = &H200S                           'Robot I/O
    Private Const BITRST = &H100S                           '復帰スキップ
    Private Const BITPOS = &H20S                            '位置データ

    '*******************************************************************************
    '  マージン関連
    '*******************************************************************************
    Private Const mc_MaxJikuA = 15S     '軸数の最大値

    '*******************************************************************************
    '  ロボットファイル関連
    '*******************************************************************************
    Private Const mc_IdxFile = "\rc30.idx"                  'インデックスファイル
    ''' <summary>
    ''' Read by readStat, which seeks to mc_PrefOffset in this file under the third jobs path and
    ''' reads eight Stat records from there.
    ''' </summary>
    Private Const mc_PrefFile = "\bdc70\j-38.rbt"           '初期データのファイル
    ''' <summary>
    ''' Passed to Seek, whose positions count from 1, so reading starts at byte number 1,480 and the
    ''' first 1,479 bytes are skipped.
    ''' </summary>
    Private Const mc_PrefOffset = 1480S                     'オフセット(1,480byteめから)
    Private Const mc_MDataFile = "\bdc30\j-50.rbt"          'マスターデータのファイル

    '*******************************************************************************
    '  プログラム定数
    '*******************************************************************************
    Private Const MAI = 0.0000873
    Private Const mc_SftLimit = 351S                        '位置シフトファイル
    Private Const mc_SelfCheck = 411S                       '自己診断ファイル

    ''' <summary>
    ''' 180 degrees expressed in hundredths of a degree, the same scale the position fields use.
    ''' </summary>
    Private Const W_180 As Short = 18000
    ''' <summary>
    ''' Hundredths of a degree per radian: 180 / π ≈ 57.2958, and times 100 that is 5729.578, so
    ''' radians times W_DEG gives hundredths of a degree.
    ''' </summary>
    Private Const W_DEG As Double = 5729.577951308403       'DEG(180度/PAI)

    '*******************************************************************************
    '  パレット
    '*******************************************************************************
    Private Const CBITR = &H100I
    Private Const CBITS = &H80I
    Private Const CBITT = &H40I

    Private m_JobElm2 As JobElm2
    Private m_JobList As New List(Of JobElm2)
    Private m_IdxFileNo As Short                            'インデックスファイルのポインタ
    Private m_JobFileNo As Short                            'JOBファイルのポインタ
    Private m_ModelFileNo As Short                          'Position表示用ファイルのポインタ
    Private m_LogFileNo As Short                            'Error log用ファイルのポインタ

    Private m_InstPt As Integer                             'インストラクション
    '*****  Position教示データ  *****
    Private m_PosPt As Integer                              'ポジションポインタ

    ''' <summary>
    ''' Eight status records, filled from the preference file by readStat, or left with stflg
    ''' cleared to zero when no third jobs path is configured.
    ''' </summary>
    Private m_StatData(7) As Stat
    Private m_SelfCheck As SelfCheck
    Private m_PosSize As Short                              'sizeof(position)
    Private m_AxExist As Short                              '追加軸存在フラグ
    Private m_Linf As Linf

    '*******************************************************************************
    '  シフト
    '*******************************************************************************
    Private m_bPointShift As Boolean                        'INCH or mm
    Private m_Point() As Point                              '基準点
    Private m_AReg() As AReg
    Private m_SccPositi As Positi
    Private m_SrcPosit(2) As Posit
    Private m_ExtRead As Boolean
    Private m_ArcOn As Boolean
    Private m_Shift As Shift

    ' JOBデータの並び替え用
    Private m_JobId As String                               'ジョブID
    Private m_StepNo As Short                               'ステップNo.
    Private m_PointNo As Short                              'Point RecodeのNo.
    Private m_InstName As String                            'Inst Name
    ''' <summary>
    ''' Two counters that are reset before each writeJob or writeJobCnv run. WriteJobPosition shows
    ''' both in its prompt, and a nonzero second count offers to open the log.
    ''' </summary>
    Private m_MoveCount(1) As Short                         '更新件数

    ''' <summary>
    ''' Late-bound array of selected job numbers. ReadJobPosition walks it from 0 to its upper
    ''' bound, and the write methods use only element 0.
    ''' </summary>
    Private m_SelectJobs As Object                          'コピー元選択JOB No

    '表示モードをモーション表示に切り換えてシフト 
    Private m_bDispMotion As Boolean

    Private m_bSetRecorder As Boolean                       'レコーダーをONにする

    ''' <summary>
    ''' A negative value means no parent part is chosen, and then ConvertRobotToWorkPosition and
    ''' ReadJobPosition do no conversion or reading.
    ''' </summary>
    Private m_ParentPartNo As Short                         '親パーノNo
    Private m_ParentPartID As String                        '親パーツID

    ''' <summary>
    ''' Path of the temp file ReadJobPosition writes positions into. It is exposed through ModelPath
    ''' and assigned only after every selected job was read, so a failed run leaves the previous
    ''' path.
    ''' </summary>
    Private m_ModelPath As String                           'ポジションファイルのパス

    Private m_AxisPriority(2) As Boolean
    ''' <summary>
    ''' Six positioner offsets in hundredths. The convert and read paths clear them, and
    ''' WriteJobPosition loads them from the registry settings.
    ''' </summary>
    Private m_PositionerOffset(5) As Integer

    Private m_SpreadMargin As Boolean

    Private m_FixCAngle As Boolean

    Private m_bCtopOff As Boolean

    Private m_bGtFlg As Boolean
    Private m_DirData(5) As Integer
    Private Const READ_LENG As Integer = 256
    Private m_Header(255) As Byte
    Private m_rbt() As RbtData
    Private m_pData() As Byte
    Private m_OrgAxis As Integer
    Private m_ExRst As Integer

    ''' <summary>
    ''' Win32 ShellExecute. WriteJobPosition calls it with the "open" verb and show command 1
    ''' (normal window) to open the change log in its associated program.
    ''' </summary>
    Private Declare Ansi Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hWnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer

    Public WriteOnly Property CtopFlg As Boolean
        Set(ByVal value As Boolean)
            m_bCtopOff = value
        End Set
    End Property

    Public Property GtCnvFlg As Boolean
        Get
            GtCnvFlg = m_bGtFlg
        End Get
        Set(ByVal value As Boolean)
            m_bGtFlg = value
        End Set
    End Property

    Public ReadOnly Property ModelPath() As String
        Get
            ModelPath = m_ModelPath
        End Get
    End Property

    Public WriteOnly Property SelectJobs() As Object
        Set(ByVal value As Object)
            m_SelectJobs = value
        End Set
    End Property

    Public WriteOnly Property bDispMotion() As Boolean
        Set(ByVal value As Boolean)
            m_bDispMotion = value
        End Set
    End Property

    Public WriteOnly Property bSetRecorder() As Boolean
        Set(ByVal value As Boolean)
            m_bSetRecorder = value
        End Set
    End Property

    Public WriteOnly Property ParentPartNo() As Short
        Set(ByVal value As Short)
            m_ParentPartNo = value
        End Set
    End Property

    Public WriteOnly Property ParentPartID() As String
        Set(ByVal value As String)
            m_ParentPartID = value
        End Set
    End Property

    Public WriteOnly Property jobID() As String
        Set(ByVal value As String)
            m_JobId = value
        End Set
    End Property

    ''' <summary>
    ''' Puts the shift source positions, all eight status records, and the self-check and shift
    ''' structures into their initial state before any read or write.
    ''' </summary>
    Public Sub New()
        Dim wCounter As Short

        For wCounter = 0 To 2
            m_SrcPosit(wCounter).Initialize()
        Next

        For wCounter = 0 To 7
            m_StatData(wCounter).Initialize()
        Next

        m_SelfCheck.Initialize()

        For wCounter = 0 To 2
            m_SrcPosit(wCounter).Initialize()
        Next
        m_Shift.Initialize()
        m_bCtopOff = False
    End Sub
    '---------------------------------------------
    '   ＮＣ製作プログラムで使用
    '---------------------------------------------
    Public Function ConvertRobotToWorkPosition(ByRef position() As Integer, ByRef wPos As Vector3) As Boolean
        Dim p As Positi
        Dim inst As Positi
        Dim bWorked As Boolean = False
        Dim partsKind As Short
        Dim partsID As Integer
        Dim xyz(2) As Single
        Dim pos(2) As Single
        Dim axis As Integer

        'ロボット逆運動学の初期化
        If g_RobotKinematic(g_CommRobot, 0) Is Nothing Then
            frmMsgBox.Instance.Disp(My.Resources.str9031, MsgBoxStyle.Exclamation, "")
            Return False
        End If

        'set argumet
        p.icn = 0
        p.isp = 0
        p.ix = position(0)
        p.iy = position(1)
        p.iz = position(2)
        p.ia = position(3)
        p.ib = position(4)
        p.ic = position(5)
        p.ir = position(6)
        p.is_Renamed = position(7)
        p.it = position(8)
        p.iu = position(9)
        p.iv = position(10)
        p.iw = position(11)
        p.ij = position(12)
        p.ik = position(13)
        p.il = position(14)

        For axis = 0 To 5
            m_PositionerOffset(axis) = 0
        Next

        partsKind = g_ModelPath.edtType

        '親パーツ
        If m_ParentPartNo >= 0 Then
            ' Looks for the part whose kind matches the model's edit type, whose parts number
            ' minus one equals m_ParentPartNo, and whose ID matches. If nothing matches, the loop
            ' ends with partsID one past UBound, which the check below catches.
            For partsID = 0 To UBound(g_PartsInfo)
                If g_PartsInfo(partsID).kbn = partsKind And g_PartsInfo(partsID).parts - 1 = m_ParentPartNo And g_PartsInfo(partsID).ID = m_ParentPartID Then
                    Exit For
                End If
            Next
            If partsID > UBound(g_PartsInfo) Then
                frmMsgBox.Instance.Disp(My.Resources.str9031, MsgBoxStyle.Exclamation, "")
                Return False
            End If

            ' bWrite False lets the helper animate the view when m_bDispMotion is set. xyz comes
            ' back as the tool point divided by 100.
            ConvertRobotToWorkSetRobotPosition(p, xyz, inst, False)

            'ワーク座標系の変換計算
            frmView.Instance.GetLocalPosition(partsID, xyz, pos)

            ' GetLocalPosition fills pos in the part's frame, and its second and third elements
            ' are swapped into Y and Z, so pos = (10, 20, 30) yields wPos = (10, 30, 20).
            wPos.X = pos(0)
            wPos.Y = pos(2)
            wPos.Z = pos(1)
            bWorked = True
            ConvertRobotToWorkPosition = bWorked
        End If
    End Function

    '+++ 71-002 Correct mis-position 2004/06/15 custom +++
    ' 引数にbWriteを追加  2005/07/04
    Private Function ConvertRobotToWorkSetRobotPosition(ByRef spos As Positi, ByRef xyz() As Single, ByRef bpos As Positi, ByRef bWrite As Boolean) As Boolean
        ' Scales one Positi from hundredths, solves joint angles through the shared kinematics
        ' object and moves the robot in frmView. Returns True only when cbtop succeeded.
        Dim j As Short
        Dim bDisp As Boolean
        Dim p As Positi
        Dim ang(8), pos(5) As Single
        Dim status As Boolean

        p = spos

        'Pary group
        xyz(0) = CSng(p.ix / 100)
        xyz(1) = CSng(p.iy / 100)
        xyz(2) = CSng(p.iz / 100)

        ' Slots 6 to 8 of ang carry r, s and t, and pos carries the six values u to l. These reach
        ' MoveRobot with only the division by 100 applied.
        ang(6) = CSng(p.ir / 100)
        ang(7) = CSng(p.is_Renamed / 100)
        ang(8) = CSng(p.it / 100)
        pos(0) = CSng(p.iu / 100)
        pos(1) = CSng(p.iv / 100)
        pos(2) = CSng(p.iw / 100)
        pos(3) = CSng(p.ij / 100)
        pos(4) = CSng(p.ik / 100)
        pos(5) = CSng(p.il / 100)

        ' Joint slots start at zero, so when the kinematics object is missing or the solve fails,
        ' the robot is drawn with zero joints.
        For j = 0 To 5
            ang(j) = 0
        Next

        If Not g_RobotKinematic(g_CommRobot, 0) Is Nothing Then
            With g_RobotKinematic(g_CommRobot, 0)
                .sp = p.isp
                .X = xyz(0) / 1000
                .Y = xyz(1) / 1000
                .z = xyz(2) / 1000
                .a = p.ia / 100
                .b = p.ib / 100
                .c = p.ic / 100
                ' cbtop(True) solves the joints for the pose just set, and the angle array is
                ' copied only when it reports success.
                status = .cbtop(True)

                '位置姿勢が取得出来た場合
                If status = True Then
                    For j = 0 To 5
                        ang(j) = .angle(j)
                        .angle(j) = ang(j)
                    Next j
                    'エラー
                Else
                    ' On failure the object's own angles are cleared as well, so later readers of
                    ' .angle see zeros and not old values.
                    For j = 0 To 5
                        .angle(j) = 0
                    Next j
                End If
            End With
        End If

        bpos = p
        ' The robot is animated only when motion display is on and this is not a write pass;
        ' otherwise bDisp stays False.
        If m_bDispMotion And bWrite = False Then
            bDisp = True
        End If
        frmView.Instance.MoveRobot(ang, pos, bDisp)

        ' status stays False when there is no kinematics object.
        Return status
    End Function
#Region "***** ジョブの読込み"
    'ジョブの読込み
    Public Function ReadJobPosition() As Boolean
        ' Returns True only when a parent part was found and every selected job was read. All
        ' other paths leave the default False.
        Dim partsKind As Short
        Dim robot As Short
        Dim line As String
        Dim jobPath As String
        Dim wDir As Integer
        Dim j As Short

        For wDir = 0 To 5
            m_PositionerOffset(wDir) = 0
        Next

        '+++ 80-081 Fast comm 2004/09/25 custom +++
        frmView.Instance.StartStopComm(False)
        ' Communication is stopped and JobEdit raised before any file work, and every exit below
        ' undoes both.
        frmView.Instance.JobEdit = True


        'ステータスファイルの読込み
        If readStat() = False Then
            ' FileClose with no arguments closes every file opened through the VB file functions.
            FileClose()
            frmView.Instance.StartStopComm(True)
            frmView.Instance.JobEdit = False
            ReadJobPosition = False
            Exit Function
        End If

        partsKind = g_ModelPath.edtType

        '親パーノ指定されているかをチェック
        If m_ParentPartNo >= 0 Then
            ' Same parent-part lookup as in the conversion, and the index it finds is passed to
            ' readJob.
            For robot = 0 To UBound(g_PartsInfo)
                If g_PartsInfo(robot).kbn = partsKind And g_PartsInfo(robot).parts - 1 = m_ParentPartNo And g_PartsInfo(robot).ID = m_ParentPartID Then
                    Exit For
                End If
            Next
            If robot > UBound(g_PartsInfo) Then
                frmMsgBox.Instance.Disp(My.Resources.str9031, MsgBoxStyle.Exclamation, "")
                frmView.Instance.StartStopComm(True)
                frmView.Instance.JobEdit = False
                Exit Function
            End If

            ' The temp file is named from GetDate and opened for output, so an existing file with
            ' that name is overwritten.
            line = g_TempFolder & "\" & GetDate() & ".tmp"
            '-----tempファイルのオープン-----
            m_ModelFileNo = FreeFile()
            FileOpen(m_ModelFileNo, line, OpenMode.Output)

            PrintLine(m_ModelFileNo, "CreateFile")          'コメント挿入
            '-----レコーダーの表示
            If m_bSetRecorder Then
                If g_DispCtrl.m_Recorder = False Then
                    frmRecorder.Instance.Show()
                End If
                frmRecorder.Instance.InitList()
            End If

            ' For each selected job, m_bGtFlg picks the job ID prefix and the file is looked up
            ' under the first jobs path. The first readJob failure closes all files and aborts.
            For j = 0 To UBound(m_SelectJobs)
                'ジョブのポジション読込み
                'RAJ仕様
                If m_bGtFlg = True Then
                    m_JobId = "imp2JOB" & m_SelectJobs(j)
                Else
                    m_JobId = "JOB" & m_SelectJobs(j)
                End If
                jobPath = g_RegData.JobsPath(0) & "\" & GetJobFilePath(m_SelectJobs(j))
                If readJob(jobPath, robot) = False Then
                    'ＥＲＲＯＲ処理
                    FileClose()
                    '+++ 80-081 Fast comm 2004/09/25 custom +++
                    frmView.Instance.StartStopComm(True)
                    frmView.Instance.JobEdit = False

                    Exit Function
                End If
            Next j
            'ファイルのクローズ
            FileClose(m_ModelFileNo)

            m_ModelPath = line

            '+++ 80-081 Fast comm 2004/09/25 custom +++
            frmView.Instance.StartStopComm(True)
            frmView.Instance.JobEdit = False

            ReadJobPosition = True
        Else
            frmView.Instance.StartStopComm(True)
            frmView.Instance.JobEdit = False
        End If
    End Function

    '+++ 74-002 Support two robots2005.01.16 custom +++
    'Jobの更新
    Public Function WriteJobPosition() As Boolean
        Dim wAns As Short                        '質問への回答
        Dim BackDirectory As String
        Dim ModelDirectory As String
        Dim BackIdxPath As String
        Dim Logpath As String
        Dim ptn As Integer
        Dim wDir As Integer
        Dim i As Integer


        ' The registry offsets are decimal strings scaled to hundredths, so "1.5" becomes 150.
        For wDir = 0 To 5
            m_PositionerOffset(wDir) = CInt(CSng(g_RegData.JobPositionerOffset(wDir)) * 100)
        Next

        For i = 0 To 2
            m_AxisPriority(i) = False
        Next


        ' The priorities are cleared first, then set from entries 1 to 3 only when entry 0 is not
        ' "True". Option Compare Text makes these string tests case-insensitive.
        If g_RegData.JobPosPriority(0) <> "True" Then
            For ptn = 0 To 2
                If g_RegData.JobPosPriority(ptn + 1) = "True" Then
                    m_AxisPriority(ptn) = True
                End If
            Next
        End If

        If g_RegData.JobPosMargin = "True" Then
            m_SpreadMargin = True
        Else
            m_SpreadMargin = False
        End If

        If g_RegData.JobFixC = "True" Then
            m_FixCAngle = True
        Else
            m_FixCAngle = False
        End If

        '+++ 80-081 Fast comm 2004/09/25 custom +++
        frmView.Instance.StartStopComm(False)
        frmView.Instance.JobEdit = True

        'ステータスファイルの読込み
        If readStat() = False Then
            FileClose()
            frmView.Instance.StartStopComm(True)
            frmView.Instance.JobEdit = False
            WriteJobPosition = False
            Exit Function
        End If

        '機差データの読込み
        If readMData() = False Then
            FileClose()
            frmView.Instance.StartStopComm(True)
            frmView.Instance.JobEdit = False
            WriteJobPosition = False
            Exit Function
        End If

        'バックアップファイルを作成
        'ディレクトリを決定　99.4.9 追加

        'インデックスファイルのバックアップ
        BackIdxPath = g_TempFolder & "\" & GetDate() & ".idx"
        ' The index is copied to the temp folder and the copy is opened, so edits go to the copy
        ' until the user confirms.
        System.IO.File.Copy(g_RegData.JobsPath(0) & mc_IdxFile, BackIdxPath, True)
        If openIdxFile(BackIdxPath) = False Then
            FileClose()
            frmView.Instance.StartStopComm(True)
            frmView.Instance.JobEdit = False
            WriteJobPosition = False
            Exit Function
        End If

        Logpath = g_TempFolder & "\" & GetDate() & ".txt"
        m_LogFileNo = FreeFile()
        FileOpen(m_LogFileNo, Logpath, OpenMode.Output)
        PrintLine(m_LogFileNo, My.Resources.str7065)

        ' Only the first selected job is rewritten.
        ModelDirectory = g_RegData.JobsPath(0) & "\" & GetJobFilePath(m_SelectJobs(0))       'ファイル名の決定

        BackDirectory = g_TempFolder & "\" & GetDate() & ".rbt"
        '新規（最新）JOBファイルをtempディレクトリにコピー
        System.IO.File.Copy(ModelDirectory, BackDirectory, True)
        '+++ 74-002 Support two robots2005.01.16 custom +++

        'ファイルの更新
        m_MoveCount(0) = 0
        m_MoveCount(1) = 0
        ' Converted jobs go through writeJobCnv and others through writeJob, and both receive the
        ' temp copy of the job.
        If m_bGtFlg = True Then
            If writeJobCnv(BackDirectory) = False Then
                FileClose()
                frmView.Instance.StartStopComm(True)
                frmView.Instance.JobEdit = False
                WriteJobPosition = False
                Exit Function
            End If
        Else
            If writeJob(BackDirectory) = False Then
                FileClose()
                frmView.Instance.StartStopComm(True)
                frmView.Instance.JobEdit = False
                WriteJobPosition = False
                Exit Function
            End If
        End If
        ' The log is closed before the index, so it is complete if the user opens it later.
        FileClose(m_LogFileNo)

        'インデックスファイルのクローズ
        If closeIdxFile() = False Then
            FileClose()
            frmView.Instance.StartStopComm(True)
            frmView.Instance.JobEdit = False
            WriteJobPosition = False
            Exit Function
        End If

        'サーバに接続
        frmView.Instance.StartStopComm(True)
        frmView.Instance.JobEdit = False

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default()

        ' The converted-job prompt shows no counts; otherwise both move counts are appended to the
        ' question.
        If m_bGtFlg = True Then
            wAns = frmMsgBox.Instance.Disp(My.Resources.str8610, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "")
        Else
            wAns = frmMsgBox.Instance.Disp(My.Resources.str8610 & vbCrLf & vbCrLf & My.Resources.str8611 & m_MoveCount(0) & vbCrLf & My.Resources.str8612 & m_MoveCount(1), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "")
        End If

        ' Yes copies the temp index and job back over the originals. No leaves the originals as
        ' they were, and the temp copies remain.
        If wAns = vbYes Then
            'インデックスファイルを戻す
            System.IO.File.Copy(BackIdxPath, g_RegData.JobsPath(0) & mc_IdxFile, True)

            System.IO.File.Copy(BackDirectory, ModelDirectory, True)
        End If

        ' Whatever the user answered, a nonzero second count offers to open the log file.
        If m_MoveCount(1) > 0 Then
            wAns = frmMsgBox.Instance.Disp(My.Resources.str8615, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "")
            If wAns = vbYes Then
                i = ShellExecute(frmSelectJobs.Handle.ToInt32, "open", Logpath, 0, "", 1)
            End If
        End If

        ' Returns True here whatever the user answered.
        WriteJobPosition = True
    End Function

    '位置変更時の処理
    Public Function WriteJobPosition2() As Boolean
        Dim wAns As Short                        '質問への回答
        Dim BackDirectory As String
        Dim ModelDirectory As String
        Dim BackIdxPath As String
        Dim Logpath As String
        Dim j As Short
        Dim ret As Boolean

        '+++ 80-081 Fast comm 2004/09/25 custom +++
        frmView.Instance.StartStopComm(False)
        frmView.Instance.JobEdit = True

        ' The wait cursor stays on until just before the confirmation prompt.
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        'ステータスファイルの読込み
        If readStat() = False Then
            FileClose()
            frmView.Instance.StartStopComm(True)
            frmView.Instance.JobEdit = False
            WriteJobPosition2 = False
            Exit Function
        End If

        'バックアップファイルを作成
        'ディレクトリを決定　99.4.9 追加

        'インデックスファイルのバックアップ
        BackIdxPath = g_TempFolder & "\" & GetDate() & ".idx"
        System.IO.File.Copy(g_RegData.JobsPath(0) & mc_IdxFile, BackIdxPath, True)
        If openIdxFile(BackIdxPath) = False Then
            FileClose()
            frmView.Instance.StartStopComm(True)
            frmView.Instance.JobEdit = False
            WriteJobPosition2 = False
            Exit Function
        End If

        Logpath = g_TempFolder & "\" & GetDate() & ".txt"
        m_LogFileNo = FreeFile()
        FileOpen(m_LogFileNo, Logpath, OpenMode.Output)
        PrintLine(m_LogFileNo, My.Resources.str7065)

        ModelDirectory = g_RegData.JobsPath(0) & "\" & GetJobFilePath(m_SelectJobs(0))       'ファイル名の決定

        BackDirectory = g_TempFolder & "\" & GetDate() & ".rbt"
        '新規（最新）JOBファイルをtempディレクトリにコピー

        System.IO.File.Copy(ModelDirectory, BackDirectory, True)

        ' j is never assigned in this method, so it stays 0 and names the same job used for
        ' ModelDirectory.
        m_JobId = "JOB" & m_SelectJobs(j)
        If writeJob2(BackDirectory) = False Then
            FileClose()
            frmView.Instance.StartStopComm(True)
            frmView.Instance.JobEdit = False
            WriteJobPosition2 = False
            Exit Function
        End If
        FileClose(m_LogFileNo)

        'インデックスファイルのクローズ
        If closeIdxFile() = False Then
            FileClose()
            frmView.Instance.StartStopComm(True)
            frmView.Instance.JobEdit = False
            WriteJobPosition2 = False
            Exit Function
        End If
        'コマンドの挿入
        ret = InsStep(BackDirectory, BackIdxPath)
        ' InsStep gets the temp job and index paths only after closeIdxFile has run, and a failure
        ' aborts before any copy back.
        If ret = False Then
            FileClose()
            frmView.Instance.StartStopComm(True)
            frmView.Instance.JobEdit = False
            WriteJobPosition2 = False
            Exit Function
        End If
        'サーバに接続
        '+++ 80-081 Fast comm 2004/09/25 custom +++
        frmView.Instance.StartStopComm(True)
        frmView.Instance.JobEdit = False

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default()

        ' A desktop-only message box is used here instead of frmMsgBox, and its result is compared
        ' with DialogResult.Yes.
        wAns = System.Windows.Forms.MessageBox.Show(My.Resources.str8610, "Check", Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question, Windows.Forms.MessageBoxDefaultButton.Button1, Windows.Forms.MessageBoxOptions.DefaultDesktopOnly)
        If wAns = Windows.Forms.DialogResult.Yes Then
            'インデックスファイルを戻す
            System.IO.File.Copy(BackIdxPath, g_RegData.JobsPath(0) & mc_IdxFile, True)

            System.IO.File.Copy(BackDirectory, ModelDirectory, True)
        End If


        WriteJobPosition2 = True
    End Function

    ''' <summary>
    ''' Loads the eight Stat records from the preference file under the third jobs path. Returns
    ''' True on success or when that path is empty; otherwise it shows an error, closes all files
    ''' and returns False.
    ''' </summary>
    Private Function readStat() As Boolean
        Dim wDirectory As String
        Dim fileNum As Short
        Dim wCounter As Short

        On Error GoTo ErrHandler

        '２台ハンドリングじゃない場合は処理を中断
        If g_RegData.JobsPath(2) = "" Then
            For wCounter = 0 To 7
                m_StatData(wCounter).stflg = 0
            Next wCounter
            readStat = True
            Exit Function
        End If

        wDirectory = g_RegData.JobsPath(2) & mc_PrefFile
        ' Dir returns an empty string when the file is absent, and then control falls through to
        ' ErrHandler, so the method returns False.
        If Dir(wDirectory, FileAttribute.Normal) <> "" Then

            fileNum = FreeFile()

            FileOpen(fileNum, wDirectory, OpenMode.Binary, OpenAccess.Read)
            Seek(fileNum, mc_PrefOffset)

            ' FileGet reads each record in its declared layout, one after another from the seek
            ' position.
            For wCounter = 0 To 7
                FileGet(fileNum, m_StatData(wCounter))
            Next wCounter

            FileClose(fileNum)

            readStat = True
            Exit Function
        End If

' Reached by a runtime error or by a missing file. FileClose then closes every open file.
ErrHandler:
        frmMsgBox.Instance.Disp(My.Resources.str9051, MsgBoxStyle.Critical, "")
        FileClose()
    End Function
#End Region
End Class
