' Records and replays the motion of two robots, two positioners and fifteen devices as a
' random-access file of fixed-length AnimationData frames. During recording, each SaveData call
' supplies the time elapsed since the last one. SaveData holds the newest frame in m_RecData and
' writes it only when a later position change, or the flush from closeRecFile, completes it, so
' each written frame carries the time its pose began and how long the pose stayed still. During
' playback, LoadData advances m_Clock by the selected speed, and setTimePosition keeps a two-frame
' window in m_PlayData from which it holds or interpolates positions into the shared g_ position
' globals. The buttons, menus, slider and job lists all act through the shared fields m_Clock,
' m_RecTime, m_bRec, m_bPlay and m_FileNo.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
''' <summary>
''' Single-window form: callers reach it through Instance, and SaveData and LoadData are its
''' per-tick entry points for recording and playback.
''' </summary>
Friend Class frmCapture
	Inherits System.Windows.Forms.Form

	'-----------------------------------------------------------------------
	'   録画アニメーションフレーム
    '-----------------------------------------------------------------------
    '
    Private Structure AnimationData
        ''' <summary>
        ''' Time in ms at which this frame's pose was first seen; -1 means that no frame has been
        ''' captured yet since a new recording began.
        ''' </summary>
        Dim clock As Integer                          '時刻[msec]
        ''' <summary>
        ''' How long in ms the pose stayed unchanged after clock; playback holds the pose for this
        ''' long before interpolating toward the next frame.
        ''' </summary>
        Dim stime As Integer                          '静止時間[msec]
        ''' <summary>
        ''' Positions are scaled by 100 from g_RobotPosition and stored as Integer, so 123.45 is
        ''' stored as 12345. The first index picks one of the two units and the second the axis (0
        ''' to 8).
        ''' </summary>
        <VBFixedArray(1, 8)> Dim robot(,) As Integer    'ロボット位置[mm,deg]
        <VBFixedArray(1, 5)> Dim posi(,) As Integer     'ポジショナ位置[mm,deg]
        ''' <summary>
        ''' Scaled by 100 from g_DevicePosition in the same way as robot and posi.
        ''' </summary>
        <VBFixedArray(14)> Dim dev() As Integer          'デバイス位置[um]
        ''' <summary>
        ''' One row per unit; column 0 holds the job number and column 1 the step number. SaveData's
        ''' If tests treat a job number of zero as none.
        ''' </summary>
        <VBFixedArray(1, 1)> Dim ejobstep(,) As Short   '実行ジョブ番号/ステップ番号
        <VBFixedArray(1, 1)> Dim cjobstep(,) As Short   '呼出ジョブ番号/ステップ番号
        <VBFixedArray(1)> Dim arcon() As Byte           'アーク状態
        <VBFixedArray(1)> Dim searchon() As Byte           'サーチ状態
        ''' <summary>
        ''' Bit &amp;H1 marks a call seen through g_CaptureInfo.cld, and bit &amp;H2 marks one seen
        ''' through g_CaptureInfo.sngl. A job-list entry is added only in the call that first sets
        ''' the bit.
        ''' </summary>
        <VBFixedArray(1)> Dim escp() As Byte            '実行中呼出プログラム
        <VBFixedArray(1)> Dim yflag() As Byte           '洗浄中内部フラグ
        ''' <summary>
        ''' Set to 1 only on the first frame written after a new recording starts, and cleared right
        ''' after that write.
        ''' </summary>
        Dim start As Byte                           '録画開始フレームフラグ

        ''' <summary>
        ''' Must run before the structure is used. VBFixedArray only fixes the record layout for
        ''' FilePut and FileGet; the arrays stay Nothing until these ReDim calls give them their
        ''' declared bounds, and every record then has the same length.
        ''' </summary>
        Public Sub Initialize()
            ReDim robot(1, 8)
            ReDim posi(1, 5)
            ReDim dev(14)
            ReDim ejobstep(1, 1)
            ReDim cjobstep(1, 1)
            ReDim arcon(1)
            ReDim searchon(1)
            ReDim escp(1)
            ReDim yflag(1)
        End Sub
    End Structure
    '-----------------------------------------------------------------------
    '   定数定義
    '-----------------------------------------------------------------------
    '
    Const mc_OpeHeight As Short = &H771        'コントロール部の基準サイズ
    '-----------------------------------------------------------------------
    '   変数定義
    '-----------------------------------------------------------------------
    '
    Private m_bRec As Boolean                     '記録中フラグ
    ''' <summary>
    ''' True while a playback file is open, including a paused playback; FormClosing and the stop
    ''' button clear it.
    ''' </summary>
    Private m_bPlay As Boolean                    '再生中フラグ
    ''' <summary>
    ''' LoadData multiplies the speed by this value, so its sign sets the direction m_Clock moves,
    ''' and 0 makes LoadData stop playback.
    ''' </summary>
    Private m_PlayMode As Short                   '再生モード(1:順再生,-1:逆再生,0:停止)
    ''' <summary>
    ''' True once a closed recording has left a non-empty file; it gates the two play buttons and
    ''' file menu item 3.
    ''' </summary>
    Private m_bFileExist As Boolean                '記録ファイルの有効性
    Private m_FilePath As String                   'ファイル名(パス付き）
    Private m_FileNo As Short                      'ファイル番号
    ''' <summary>
    ''' Current position on the time line in ms, shared by recording, playback, the slider and the
    ''' job lists.
    ''' </summary>
    Private m_Clock As Integer                    '時間進行[msec]
    ''' <summary>
    ''' When set, the next SaveData call starts a fresh frame sequence and resets the
    ''' previous-position memory.
    ''' </summary>
    Private m_bNewRec As Boolean                  '新規録画開始フラグ
    ''' <summary>
    ''' End time of the recording in ms. Playback clamps m_Clock to the range 0 to m_RecTime, and
    ''' the slider's 0 to 100 maps onto it.
    ''' </summary>
    Private m_RecTime As Integer                  '記録タイム
    ''' <summary>
    ''' Last scaled positions that SaveData compared against. After a new recording they are -1, so
    ''' any scaled value other than -1 counts as a change on the first check.
    ''' </summary>
    Private m_PreRobotPosition(1, 8) As Integer   '直前ロボット位置を保持
    Private m_PrePositionerPosition(1, 5) As Integer  '直前ポジショナ位置を保持
    Private m_PreDevicePosition(14) As Integer    '直前デバイス位置を保持
    ''' <summary>
    ''' Slot 0 is the placeholder left by setJobList's reset, so the list box entry at SelectedIndex
    ''' n has its time at index n + 1.
    ''' </summary>
    Private m_CldJobTime() As Integer             '外部呼ジョブリスト
    ''' <summary>
    ''' Laid out the same way as m_CldJobTime, but for the executing-job list box (lstJob index 0).
    ''' </summary>
    Private m_ExcJobTime() As Integer             '実行ジョブリスト
    ''' <summary>
    ''' True from mouse-down to mouse-up on the slider; while it is set, the tooltip follows the
    ''' slider value.
    ''' </summary>
    Private m_bSliderShowValue As Boolean          'スライダー値表示中フラグ
    ''' <summary>
    ''' Status bar panel widths captured at the end of Load; the Resize handler grows panels 0 and 1
    ''' starting from these values.
    ''' </summary>
    Private m_nSliderSizeDefault(2) As Integer     'ステータスバー各欄の元の幅
    ''' <summary>
    ''' Frame under construction while recording. It is written one step late, when the next change
    ''' or the close flush completes it.
    ''' </summary>
    Private m_RecData As AnimationData           'ファイルバッファ
    ''' <summary>
    ''' Playback window kept by setTimePosition: element 0 is the frame at or before m_Clock, and
    ''' element 1 is the next frame after it.
    ''' </summary>
    Private m_PlayData(1) As AnimationData           'ファイルバッファ(0:過去,1:未来）

    Private Shared _instance As frmCapture

    Public Shared ReadOnly Property Instance() As frmCapture
        Get
            ' A closed form is disposed, so a new one is built rather than handing callers a
            ' disposed form.
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New frmCapture()
            End If
            Return _instance
        End Get
    End Property

    Public ReadOnly Property Rec As Boolean
        Get
            Return m_bRec
        End Get
    End Property

    Public ReadOnly Property Play As Boolean
        Get
            Return m_bPlay
        End Get
    End Property

    ''' <summary>
    ''' Each call adds dtime to the clock and to StopTime. Positions are compared only once StopTime
    ''' exceeds 100 ms, or at once when sv is True. A change writes the pending m_RecData and
    ''' refills it with the current pose; no change adds the idle time to the pending frame's stime.
    ''' With pt True, the pending frame is flushed first.
    ''' </summary>
    Public Sub SaveData(ByRef dtime As Integer, Optional ByRef pt As Boolean = False, Optional ByRef sv As Boolean = False)
        '----------------------------------------------------------------------------------------
        '   機能：  録画ファイル更新処理
        '
        '   引数：  I dtime : Integer 前回録画からの経過時間[msec]
        '           I pt    : Boolean 時間前進フラグ(デフォルトfalse）
        '           I sv    : Boolean 座標保存フラグ(デフォルトfalse）
        '   戻値：  なし()
        '----------------------------------------------------------------------------------------
        '
        Dim i, j As Short
        ' bflag2 means m_RecData is refilled with this call's pose; bUpdate means at least one
        ' axis changed since the last comparison.
        Dim bflag2, bUpdate, bExc As Boolean
        Dim CurRobotPosition(1, 8) As Integer         '現在のロボット位置
        Dim CurPositionerPosition(1, 5) As Integer    '現在のポジショナ位置
        ' The Static locals below keep their values across calls and are reset only by the
        ' new-recording branch.
        Dim CurDevicePosition(14) As Integer          '現在のデバイス位置
        '   録画開始フレームフラグ
        Static bflag1 As Boolean
        '   静止時間
        Static StopTime As Integer

        '   旧データを更新
        If pt Then
            ' Flush path: the pending frame is written, and if its clock is older than the end
            ' time, a copy stamped with m_RecTime and zero stime follows. The last record then
            ' sits at the end time: a pending clock of 40000 with m_RecTime 41200 gives records at
            ' 40000 and 41200.
            If Not m_bNewRec Then
                FilePut(m_FileNo, m_RecData, -1)
                If m_RecData.clock <> m_RecTime Then
                    With m_RecData
                        .clock = m_RecTime
                        .stime = Nothing
                    End With
                    FilePut(m_FileNo, m_RecData, -1)
                End If
            End If
        End If

        ' First call after a new recording: the job-list start flag is armed and the idle timer
        ' cleared; bflag2 makes this call fill m_RecData with the first real pose.
        If m_bNewRec = True Then
            bflag2 = True
            m_bNewRec = False

            '   コントロールジョブの「START」表示フラグを設定
            bflag1 = True
            StopTime = 0

            '   newデータを作成
            With m_RecData
                ' A negative clock stops the movement branch below from writing this empty frame;
                ' the bflag2 block then gives it the real time.
                .clock = -1
                For i = 0 To 1
                    For j = 0 To 1
                        .ejobstep(i, j) = Nothing
                        .cjobstep(i, j) = Nothing
                    Next j
                Next i
            End With

            ' Setting the memory to -1 makes the first comparison see a change on every axis whose
            ' scaled value is not -1.
            For i = 0 To 1
                '   ロボット位置を初期化
                For j = 0 To 8
                    m_PreRobotPosition(i, j) = -1
                Next j

                '   ポジショナ位置を初期化
                For j = 0 To 5
                    m_PrePositionerPosition(i, j) = -1
                Next j

            Next i

            '   デバイス位置を初期化
            For i = 0 To 14
                m_PreDevicePosition(i) = -1
            Next i
        End If

        '   時刻を更新
        m_Clock = m_Clock + dtime
        ' The recording end time follows the clock on every call.
        m_RecTime = m_Clock

        '   静止時間更新
        StopTime = StopTime + dtime
        ' &H44AA200 ms is the 20 hours named in the comment. Checking the stop button raises
        ' chkBtn_CheckStateChanged, whose stop branch ends the recording.
        If m_Clock > &H44AA200 Then             '20時間経過時に録画停止
            chkBtn.Item(3).CheckState = System.Windows.Forms.CheckState.Checked
            Exit Sub
        End If

        '   軸位置を取得
        For i = 0 To 1
            For j = 0 To 8
                ' The Single result is converted to Integer, so 150.237 is stored as 15024, and
                ' changes smaller than 0.01 count as no movement.
                CurRobotPosition(i, j) = g_RobotPosition(i, j) * 100.0!
            Next j
        Next i
        For i = 0 To 1
            For j = 0 To 5
                CurPositionerPosition(i, j) = g_PositionerPosition(i, j) * 100.0!
            Next j
        Next i

        For i = 0 To 14
            CurDevicePosition(i) = g_DevicePosition(i) * 100.0!
        Next i


        '   前回記録時点からの位置変化を確認
        If StopTime > 100 Or sv = True Then
            ' Every axis is compared and its memory updated even after a first difference is
            ' found, so the next check compares against this call's full pose.
            For i = 0 To 1                       ' ロボットループ
                For j = 0 To 8                   ' 軸ループ
                    If CurRobotPosition(i, j) = m_PreRobotPosition(i, j) Then
                        ' 指令座標前回値と同じ
                    Else
                        ' 指令座標前回値と異なる
                        bUpdate = True
                        m_PreRobotPosition(i, j) = CurRobotPosition(i, j)         '座標を記憶
                    End If
                Next j
            Next i
            For i = 0 To 1                       ' ロボットループ
                For j = 0 To 5                   ' 軸ループ
                    If CurPositionerPosition(i, j) = m_PrePositionerPosition(i, j) Then
                        ' 指令座標前回値と同じ
                    Else
                        ' 指令座標前回値と異なる
                        bUpdate = True
                        m_PrePositionerPosition(i, j) = CurPositionerPosition(i, j)         '座標を記憶
                    End If
                Next j
            Next i
            For i = 0 To 14
                If CurDevicePosition(i) = m_PreDevicePosition(i) Then
                    ' 指令座標前回値と同じ
                Else
                    ' 指令座標前回値と異なる
                    bUpdate = True
                    m_PreDevicePosition(i) = CurDevicePosition(i)
                End If
            Next i

            ' A change ends the still period of the pending frame, so that frame is written with
            ' its final stime before being replaced.
            If bUpdate = True Then
                '   移動データ有の場合
                If m_RecData.clock < 0 Then
                    '   新規録画直後（時刻未設定）の場合は書き込まない
                Else
                    '   録画開始時点のフレームの場合
                    If bflag1 Then
                        ' First frame written after a new recording: the current job is added to
                        ' the executing-job list at this time, job and step numbers are stamped,
                        ' and start = 1 marks the frame.
                        Dim bJobAdd As Boolean

                        bJobAdd = False
                        setJobList(0, g_JobNo(g_CommRobot), g_StepNo(g_CommRobot), m_Clock, bJobAdd)
                        '   実行中ジョブ情報を記録
                        With m_RecData
                            For i = 0 To 1
                                .ejobstep(i, 0) = g_JobNo(i)
                                .ejobstep(i, 1) = g_StepNo(i)
                                ' A called job and step is refreshed only where one is already
                                ' recorded, meaning the job number is non-zero.
                                If .cjobstep(i, 0) Then
                                    .cjobstep(i, 0) = g_JobNo(i)
                                    .cjobstep(i, 1) = g_StepNo(i)
                                End If
                            Next i
                            .start = 1
                        End With
                        bflag1 = False
                    End If

                    ' Record number -1 writes at the file's current position, so frames are
                    ' appended in time order.
                    FilePut(m_FileNo, m_RecData, -1)
                    m_RecData.start = Nothing
                End If
                bflag2 = True
            Else
                '   移動がない場合、静止時間を加算
                With m_RecData
                    ' No change: the idle time since the last check is added to the pending frame,
                    ' so its stime grows by about 100 ms per check.
                    .stime = .stime + StopTime

                    ' Example: a frame taken at clock 5000 that stays still until stime passes
                    ' 30000 (&H7530) moves the clock back to about 5100. The clock and end time
                    ' then drop the idle 30 s, and recording is stopped through the stop button.
                    If .stime > &H7530 Then
                        ' 静止時間が30秒を越えた時点で録画停止
                        m_Clock = m_Clock - &H7530
                        m_RecTime = m_Clock
                        .stime = Nothing
                        chkBtn.Item(3).CheckState = System.Windows.Forms.CheckState.Checked
                        Exit Sub
                    End If
                End With
            End If
            ' Restarts the 100 ms gate, so the next comparison waits for fresh elapsed time.
            StopTime = Nothing
        End If

        ' The pose read at this call becomes the pending frame, with zero stime and the current
        ' clock.
        If bflag2 Then
            ' 実行中ジョブを記録
            With m_RecData
                .clock = m_Clock
                .stime = Nothing
                For i = 0 To 1                       ' ロボットループ
                    For j = 0 To 8                   ' 軸ループ
                        .robot(i, j) = CurRobotPosition(i, j)
                    Next j
                Next i
                For i = 0 To 1                       ' ロボットループ
                    For j = 0 To 5                   ' 軸ループ
                        .posi(i, j) = CurPositionerPosition(i, j)
                    Next j
                Next i
                For i = 0 To 14
                    .dev(i) = CurDevicePosition(i)
                Next i

                ' ジョブが切り替わった場合
                If .ejobstep(g_CommRobot, 0) Then
                    If .ejobstep(g_CommRobot, 0) <> g_JobNo(g_CommRobot) Then
                        Dim bJobAdd As Boolean

                        bJobAdd = False
                        setJobList(0, g_JobNo(g_CommRobot), g_StepNo(g_CommRobot), m_Clock, bJobAdd)
                    End If
                End If

                ' 実行中ジョブ
                For i = 0 To 1
                    .ejobstep(i, 0) = g_JobNo(i)
                    .ejobstep(i, 1) = g_StepNo(i)
                Next i

                ' 呼出実行中ジョブ
                For i = 0 To 1
                    bExc = False
                    ' g_CaptureInfo.cld and sngl act as one-shot signals. They are cleared below
                    ' after being read, so a call keeps counting only while they are raised again
                    ' before each update.
                    If g_CaptureInfo.cld Or g_CaptureInfo.sngl(i) Then
                        bExc = True
                        If g_CaptureInfo.cld Then
                            ' The list entry is added only when the bit is not yet set, so a call
                            ' that continues over many frames is listed once.
                            If (.escp(i) And &H1S) = Nothing Then
                                Dim bJobAdd As Boolean

                                bJobAdd = False
                                setJobList(1, g_JobNo(g_CommRobot), g_StepNo(g_CommRobot), m_Clock, bJobAdd)
                            End If
                            .escp(i) = .escp(i) Or &H1S
                        Else
                            If g_CaptureInfo.sngl(i) Then
                                If (.escp(i) And &H2S) = Nothing Then
                                    Dim bJobAdd As Boolean

                                    bJobAdd = False
                                    setJobList(2, g_JobNo(g_CommRobot), g_StepNo(g_CommRobot), m_Clock, bJobAdd)
                                End If
                                .escp(i) = .escp(i) Or &H2S
                            End If

                        End If
                        .cjobstep(i, 0) = g_JobNo(i)
                        .cjobstep(i, 1) = g_StepNo(i)
                    End If
                    g_CaptureInfo.sngl(i) = False
                Next i
                g_CaptureInfo.cld = False
                ' If bExc is False after the final loop pass, the escp bits and called job and
                ' step values are cleared, so a later call is seen as new and listed again.
                If bExc = False Then
                    For i = 0 To 1
                        .escp(i) = &H0S
                        For j = 0 To 1
                            .cjobstep(i, j) = Nothing
                        Next j
                    Next i
                End If
                For i = 0 To 1
                    ' The arc and search states are stored per unit, for setTimePosition to copy
                    ' back into g_CaptureInfo during playback.
                    .arcon(i) = CByte(g_ArcOn(i))
                    .searchon(i) = CByte(g_SearchOn(i))
                Next i
            End With
        End If

        ' dispStatus redraws only when the whole second changes, so calling it on every tick is
        ' cheap.
        Call dispStatus(m_RecData.ejobstep(g_CommRobot, 0), m_RecData.ejobstep(g_CommRobot, 1), m_Clock, False)

        Call setSlider(m_Clock)
    End Sub

    ''' <summary>
    ''' One playback tick: dtime ms of wall time become spd × dtime ms of recording time, signed by
    ''' m_PlayMode. For example, reverse play (-1) at 2x with dtime 50 moves m_Clock back 100 ms.
    ''' </summary>
    Sub LoadData(ByRef dtime As Integer, ByRef wait As Boolean)
        '----------------------------------------------------------------------------------------
        '   機能：  録画ファイル再生処理
        '
        '   引数：  I dtime : Integer 前回再生からの経過時間[msec]
        '           I wait  : Boolean ステッピングフラグ
        '   戻値：  なし()
        '----------------------------------------------------------------------------------------
        '
        If m_PlayMode = Nothing Then
            ' Stopped mode: redraws the pose at the current clock once, then checks the stop
            ' button.
            Call setTimePosition(True)
            chkBtn.Item(3).CheckState = System.Windows.Forms.CheckState.Checked     '再生停止
            Exit Sub
        End If

        Dim spd As Single             '再生スピード
        Dim fwd As Boolean            '順時間フラグ

        spd = getPlaySpeed(wait)
        ' A wait or HOLD request gives speed 0, so the clock stays where it is.
        If spd = Nothing Then Exit Sub
        spd = m_PlayMode * spd
        m_Clock = m_Clock + spd * dtime

        If spd > Nothing Then
            fwd = True
        Else
            fwd = False
        End If

        ' A False result means m_Clock was clamped to 0 or to m_RecTime.
        If setTimePosition(fwd) = False Then
            '   再生範囲の端に到達した場合
            sldCapture.Value = sldCapture.Min
            ' With repeat (item 7) on, the slider goes to Min for forward play or Max for reverse,
            ' and the Scroll call below turns that position into a new m_Clock. With repeat off,
            ' the stop button is checked.
            If mnSubPlay.Item(7).Checked = True Then
                '   繰り返し再生
                If fwd = False Then
                    sldCapture.Value = sldCapture.Max
                End If
            Else
                If m_PlayMode <> Nothing Then
                    chkBtn.Item(3).CheckState = System.Windows.Forms.CheckState.Checked
                End If
            End If
            ' The Scroll handler recomputes m_Clock as slider value × m_RecTime / 100 and exits
            ' while recording.
            Call sldCapture_SCroll(sldCapture, New System.EventArgs())
        End If
    End Sub

    '-----------------------------------------------------------------------
    '   個別メソッド
    '-----------------------------------------------------------------------
    '
    Private Sub setFront()
        '----------------------------------------------------------------------------------------
        '   機能：  本ウィンドウの表示位置がVRTでオープンされるウィンドウと重なるのを
        '           避ける
        '
        '   引数：  なし
        '   戻値：  なし
        '----------------------------------------------------------------------------------------
        '
        Call SetWindowPos(Me.Handle.ToInt32(), -1, 0 / VB6.TwipsPerPixelX, 400 / VB6.TwipsPerPixelY, 0, 0, &H41)

    End Sub

    ''' <summary>
    ''' Builds the three frame buffers before anything can read them and sets the localized texts by
    ''' resource number. It then runs the layout and the New recording menu command, so the form
    ''' opens in an empty recording state.
    ''' </summary>
    Private Sub frmCapture_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        '----------------------------------------------------------------------------------------
        '   機能：  アニメーション録画編集ウィンドウ起動時処理
        '
        '   引数：  なし
        '   戻値：  なし
        '----------------------------------------------------------------------------------------
        '
        Dim i As Short

        '   フレーム情報を初期化
        m_RecData = New AnimationData()
        ' Play buffers start out as initialized empty frames, so m_PlayData can be read before the
        ' first FileGet fills it.
        m_PlayData(0) = New AnimationData()
        m_PlayData(1) = New AnimationData()

        m_RecData.Initialize()

        m_PlayData(0).Initialize()
        m_PlayData(1).Initialize()

        ' ウィンドウ前面表示
        Call setFront()

        ' タイトル
        Me.Text = My.Resources.Resources.str6500

        ' 記録状況
        For i = 0 To 1
            ' Resource keys are built from numbers: label i uses "str" followed by 6501 + i.
            Me.lblList.Item(i).Text = My.Resources.Resources.ResourceManager.GetString("str" + CStr(6501 + i))
        Next i

        ' ファイル
        mnFile.Text = My.Resources.Resources.str6510
        With CType(_MainMenu.Items(0), ToolStripMenuItem)
            For i = 0 To 5
                ' Menu entry i of File uses resource 6511 + i, so the menu must have at least six
                ' drop-down items.
                .DropDownItems.Item(i).Text = My.Resources.Resources.ResourceManager.GetString("str" + CStr(6511 + i))
            Next i
        End With

        ' 再生設定
        mnPlay.Text = My.Resources.Resources.str6520
        With CType(_MainMenu.Items(1), ToolStripMenuItem)
            For i = 0 To 9
                ' Play settings menu items 0 to 9 take resources 6521 to 6530; items 6 and 8 are
                ' never toggled by mnSubPlay_Click.
                .DropDownItems.Item(i).Text = My.Resources.Resources.ResourceManager.GetString("str" + CStr(6521 + i))
            Next i
        End With

        ' 表示
        mnDisplay.Text = My.Resources.Resources.str6540
        With CType(_MainMenu.Items(2), ToolStripMenuItem)
            For i = 0 To 0
                .DropDownItems.Item(i).Text = My.Resources.Resources.ResourceManager.GetString("str" + CStr(6541 + i))
            Next i
        End With

        ' 再生設定チェックマーク
        Me.mnSubPlay.Item(0).Checked = True
        ' 表示チェック
        Me.mnSubDisplay.Item(0).Checked = True

        ' コントロール初期化
        '再生ボタンは禁止
        For i = 1 To 2
            ' The play buttons stay disabled until a recording has left a file, which
            ' mnSubFile_Click re-evaluates from m_bFileExist.
            Me.chkBtn.Item(i).Enabled = False
        Next i
        '   録画ボタンは未押下
        Me.chkBtn.Item(0).CheckState = System.Windows.Forms.CheckState.Unchecked
        '   停止ボタンを禁止
        Me.chkBtn.Item(3).Enabled = False

        ' 画面サイズ
        Call frmCapture_Resize(Me, New System.EventArgs())

        '   新規録画コマンドを呼び出し
        Call mnSubFile_Click(Me.mnSubFile.Item(0), New System.EventArgs())

        ' スライダー値表示フラグを初期化
        m_bSliderShowValue = False

        ' ステータスバー各欄の元の幅を記憶
        m_nSliderSizeDefault(0) = stbCapture.Items(0).Width
        ' These widths are captured only after the Resize call above, so that call still sees
        ' zeros in m_nSliderSizeDefault.
        m_nSliderSizeDefault(1) = stbCapture.Items(1).Width
        m_nSliderSizeDefault(2) = stbCapture.Items(2).Width

    End Sub

    ''' <summary>
    ''' Lays out the controls in twips through the VB6 conversion helpers. Nothing happens while
    ''' g_DispCtrl.m_Capture is False or the window is minimized; m_Capture is set by this form's
    ''' Paint handler and cleared in FormClosing.
    ''' </summary>
    Private Sub frmCapture_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        '----------------------------------------------------------------------------------------
        '   機能：  アニメーション録画編集ウィンドウリサイズ処理
        '
        '   引数：  なし
        '   戻値：  なし
        '----------------------------------------------------------------------------------------
        '

        If g_DispCtrl.m_Capture = False Then Exit Sub

        If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then Exit Sub

        '   ジョブリスト枠
        Dim bListView As Boolean
        ' The job list frame is shown or hidden from the check on display menu item 0, which
        ' mnSubDisplay_Click toggles.
        bListView = Me.mnSubDisplay.Item(0).Checked
        Me.fraList.Visible = bListView

        ' 幅制限
        If VB6.PixelsToTwipsX(Me.Width) < 4000 Then
            ' The window is kept at least 4000 twips wide; with the list shown it is also kept at
            ' least 3000 twips high.
            Me.Width = VB6.TwipsToPixelsX(4000)
        End If

        ' 高さ制限
        If bListView Then
            If VB6.PixelsToTwipsY(Me.Height) < 3000 Then
                Me.Height = VB6.TwipsToPixelsY(3000)
            End If
        Else
            ' With the list hidden, the height is fixed to the control area plus the menu bar, so
            ' the user cannot resize it vertically.
            Me.Height = VB6.TwipsToPixelsY(mc_OpeHeight) + _MainMenu.Height
        End If

        '   描画開始
        Dim parents_width As Integer
        Dim parents_height As Integer

        ' Form描画領域幅
        parents_width = VB6.PixelsToTwipsX(Me.ClientRectangle.Width)
        If bListView = True Then
            ' フレームリスト
            ' Form描画領域左上座標
            fraList.Left = 0
            ' Form描画領域幅
            fraList.Width = VB6.TwipsToPixelsX(parents_width)

            Dim i As Short
            For i = 0 To 1
                ' 実行ジョブ、呼出ジョブ
                Dim left_margin As Integer
                ' 左余白
                left_margin = 50
                ' The second column starts at half the client width plus the 50 twip margin, and
                ' each list is half the width less 100 twips.
                If i = 1 Then
                    ' 中央余白
                    left_margin = left_margin + (parents_width / 2)
                End If

                ' ラベル座標
                Me.lblList.Item(i).Left = VB6.TwipsToPixelsX(left_margin)

                ' リストボックス座標
                Me.lstJob.Item(i).Left = VB6.TwipsToPixelsX(left_margin)
                ' リストボックス幅
                Me.lstJob.Item(i).Width = VB6.TwipsToPixelsX((parents_width / 2) - 100)
            Next i
        End If

        ' コマンド枠
        ' Form左上座標
        fraCtrl.Left = 0
        ' Form描画領域幅
        fraCtrl.Width = VB6.TwipsToPixelsX(parents_width)

        ' スライダー
        sldCapture.Left = VB6.TwipsToPixelsX(50)
        ' スライダー幅
        sldCapture.Width = VB6.TwipsToPixelsX(parents_width - 100)

        '   コマンドボタン
        Dim i_Ope As Short

        For i_Ope = 0 To 3
            ' Button i is placed at its left edge, center + (i − 2) × button width, so the four
            ' buttons sit centered as a row. With a client width of 6000 and buttons 600 twips
            ' wide, the left edges fall at 1800, 2400, 3000 and 3600.
            Me.chkBtn.Item(i_Ope).Left = VB6.TwipsToPixelsX((parents_width / 2) + ((i_Ope - 2) * VB6.PixelsToTwipsX(chkBtn.Item(0).Width)))
        Next i_Ope

        '   描画領域開始座標(垂直方向）
        parents_height = VB6.PixelsToTwipsY(Me.ClientRectangle.Height) - VB6.PixelsToTwipsY(stbCapture.Height) - VB6.PixelsToTwipsY(fraCtrl.Height)
        If bListView Then
            '   ジョブリスト枠
            ' Form描画領域高さ
            parents_height = parents_height - VB6.PixelsToTwipsY(fraList.Top)
            ' The space left under the list frame's top, after subtracting the status bar and
            ' control frame heights, goes to the list frame, and the control frame is placed just
            ' below it.
            fraList.Height = VB6.TwipsToPixelsY(parents_height)

            Dim i As Short
            For i = 0 To 1
                ' リストボックス高さ
                lstJob.Item(i).Height = VB6.TwipsToPixelsY(parents_height - VB6.PixelsToTwipsY(lstJob.Item(i).Top))
                ' 表示枠上座標
                fraCtrl.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(fraList.Top) + parents_height)
            Next i
        Else
            '   コマンド枠
            ' 表示枠上座標
            fraCtrl.Top = VB6.TwipsToPixelsY(parents_height)
        End If

        Dim StatusWidth As Integer
        ' Panel widths are in pixels, unlike the twip values used above.
        StatusWidth = Me.ClientRectangle.Width - 15
        ' 幅差分から必要幅の大きさを差し引く
        Dim RemainWidth As Integer
        RemainWidth = StatusWidth - m_nSliderSizeDefault(0) - m_nSliderSizeDefault(1) - m_nSliderSizeDefault(2)
        ' ステータスバーの残り幅が少ない場合
        If RemainWidth < 3 Then
            ' 初期値代入
            stbCapture.Items(0).Width = m_nSliderSizeDefault(0)
            stbCapture.Items(1).Width = m_nSliderSizeDefault(1)
            Exit Sub
        End If
        ' 残り幅を3等分して2ヵ所に加える
        Dim BarWidth As Integer
        ' Two thirds of the spare width are shared out to panels 0 and 1, and the last third is
        ' left unused. Example: client width 600 gives 585; with defaults 100, 80 and 120 the
        ' spare is 285, so panel 0 becomes 195 and panel 1 becomes 175.
        BarWidth = RemainWidth / 3
        stbCapture.Items(0).Width = m_nSliderSizeDefault(0) + BarWidth
        stbCapture.Items(1).Width = m_nSliderSizeDefault(1) + BarWidth
    End Sub

    ''' <summary>
    ''' If recording or playback is running, the file is closed directly. This path does not go
    ''' through closeRecFile, so the pending frame in m_RecData is not written here.
    ''' </summary>
    Private Sub frmCapture_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '----------------------------------------------------------------------------------------
        '   機能：  アニメーション録画編集ウィンドウクローズ処理
        '
        '   引数：  なし
        '   戻値：  なし
        '----------------------------------------------------------------------------------------
        '
        '   読み書き中にフォームを閉じた場合
        '   読み書き中フラグをクリア後にファイルクローズ
        If m_bRec Or m_bPlay Then
            m_bRec = False
            m_bPlay = False
            FileClose(m_FileNo)
        End If

        '   表示停止処理
        g_DispCtrl.m_Capture = False
    End Sub

    Private Sub chkBtn_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBtn.CheckStateChanged
        '----------------------------------------------------------------------------------------
        '   機能：  コントロールボタンのON/OFFに連動した処理
        '
        '   引数：  eventSender : コントロールボタン
        '           eventArgs   : 不使用
        '   戻値：  なし
        '----------------------------------------------------------------------------------------
        '
        Dim i As Short
        ' The button's position in the control array selects the action: 0 record, 1 forward, 2
        ' reverse, 3 stop.
        Dim Index As Short = Me.chkBtn.GetIndex(eventSender)

        ' ONになったコントロールボタンで処理を分岐
        If Me.chkBtn.Item(Index).CheckState <> System.Windows.Forms.CheckState.Checked Then Exit Sub

        Select Case Index
        Case 0 ' 録画ボタンがONになった時の処理

            ' 記録状況エリアをリセット
            Call dispStatus(0, 0, 0, True)

            ' ファイルがオープンできるか確認
            If openRecFile() = False Then
                ' オープン失敗の場合はコマンドをキャンセル
                chkBtn.Item(0).CheckState = System.Windows.Forms.CheckState.Unchecked
                Exit Sub
            End If
            ' While recording, only the stop button stays enabled.
            m_bRec = True
            chkBtn.Item(3).Enabled = True
            '   他のボタンを押せなくする
            For i = 0 To 2
                chkBtn.Item(i).Enabled = False
            Next i

        Case 1   ' 順再生ボタンがONになった時の処理

            ' Switching direction during playback keeps the open file; only m_PlayMode and the
            ' enabled buttons change.
            If m_bPlay = False Then
                If openPlayFile(False) = False Then
                    chkBtn.Item(1).CheckState = System.Windows.Forms.CheckState.Unchecked   'チェックを外してコマンドキャンセル
                    Exit Sub
                End If
            End If
            m_bPlay = True
            m_PlayMode = 1
            chkBtn.Item(3).Enabled = True
            chkBtn.Item(0).Enabled = False
            chkBtn.Item(1).Enabled = False
            chkBtn.Item(2).Enabled = True
            chkBtn.Item(2).CheckState = System.Windows.Forms.CheckState.Unchecked   '逆再生ボタンのチェックを外す

        Case 2   ' 逆再生ボタンがONになった時の処理

            If m_bPlay = False Then
                If openPlayFile(True) = False Then
                    chkBtn.Item(2).CheckState = System.Windows.Forms.CheckState.Unchecked   'チェックを外してコマンドキャンセル
                    Exit Sub
                End If
            End If
            m_bPlay = True
            m_PlayMode = -1
            chkBtn.Item(3).Enabled = True
            chkBtn.Item(0).Enabled = False
            chkBtn.Item(1).Enabled = True
            chkBtn.Item(1).CheckState = System.Windows.Forms.CheckState.Unchecked   '順再生ボタンのチェックを外す
            chkBtn.Item(2).Enabled = False

        Case 3   ' 停止ボタンがONになった時の処理

            '   記録中止
            If m_bRec Then
                ' The flag is cleared before closing, so SaveData's flush through closeRecFile
                ' runs with recording already marked off.
                m_bRec = False
                Call closeRecFile()

                '   再生終了時
            ElseIf m_bPlay Then
                m_bPlay = False
                Call closePlayFile()
            End If
            ' Unchecking all four buttons raises this handler again for each of them, and each of
            ' those calls returns at the Checked test.
            For i = 0 To 3
                chkBtn.Item(i).CheckState = System.Windows.Forms.CheckState.Unchecked
            Next i
            chkBtn.Item(0).Enabled = True
            '   再生可能の場合
            For i = 1 To 2
                chkBtn.Item(i).Enabled = m_bFileExist
            Next i
            chkBtn.Item(3).Enabled = False  '(停止ボタンは禁止)
            mnSubFile.Item(3).Enabled = m_bFileExist
        End Select
        ' The File menu is locked during recording or playback, and the Play menu only during
        ' recording.
        mnFile.Enabled = Not (m_bRec Or m_bPlay)
        mnPlay.Enabled = Not m_bRec
        ' Gives focus back to the view window when that window is shown.
        If g_DispCtrl.m_View Then frmView.Instance.Activate()
    End Sub

    Private Sub sldCapture_SCroll(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles sldCapture.Scroll
        '----------------------------------------------------------------------------------------
        '   機能：  スライダーが移動された時の処理
        '
        '   引数：  eventSender : 不使用
        '           eventArgs   : 不使用
        '   戻値：  なし
        '----------------------------------------------------------------------------------------
        '
        If m_bRec Then Exit Sub                             '録画中は無効

        ' Maps the slider's 0 to 100 onto the recording: value 25 with m_RecTime 80000 gives
        ' m_Clock 20000.
        m_Clock = sldCapture.Value * m_RecTime / 100

        ' ファイルがオープンされていない場合
        If m_bPlay = False Then
            ' オープンできない場合
            If openPlayFile(True) = False Then Exit Sub
            ' When stopped, the file is opened with True and closed again at once, so the open
            ' routine's work at the new clock happens without leaving the file open.
            closePlayFile()
        End If
        sldCapture.Focus()
    End Sub

    Private Sub lstJob_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstJob.SelectedIndexChanged
        '----------------------------------------------------------------------------------------
        '   機能：  ジョブリスト変更時処理
        '
        '   引数：  eventSender : 操作されたリスト
        '           eventArgs   : 不使用
        '   戻値：  なし
        '----------------------------------------------------------------------------------------
        '
        Dim nt As Integer                   '選択された項目の番号
        Dim nIndex As Short              '操作されたリストのインデックス
        ' lstJob index 0 is the executing-job list and index 1 the called-job list.
        nIndex = Me.lstJob.GetIndex(eventSender)

        If m_bRec Then Exit Sub                       '録画中は無効

        nt = lstJob(nIndex).SelectedIndex + 1
        If nIndex = 0 Then
            ' SelectedIndex + 1 skips the placeholder slot 0. With nothing selected, SelectedIndex
            ' is -1, so nt is 0 and the clock jumps to slot 0, which the reset left at zero.
            If nt <= UBound(m_ExcJobTime) Then
                m_Clock = m_ExcJobTime(nt)
            End If
        Else
            If nt <= UBound(m_CldJobTime) Then
                m_Clock = m_CldJobTime(nt)
            End If
        End If

        ' ファイルがオープンされていない場合
        If m_bPlay = False Then
            ' オープンできない場合
            If openPlayFile(True) = False Then Exit Sub
            ' As in the Scroll handler, the file is opened at the new clock and closed again when
            ' nothing is playing.
            closePlayFile()
        End If
        lstJob(nIndex).Focus()
    End Sub

    Public Sub mnSubFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnSubFile.Click
        '----------------------------------------------------------------------------------------
        '   機能：  ファイルメニューのクリック時処理
        '
        '   引数：  eventSender : 操作されたメニュー
        '           eventArgs   : 不使用
        '   戻値：  なし
        '----------------------------------------------------------------------------------------
        '
        Dim i As Short
        Dim fname As String
        Dim nIndex As Short              '操作されたメニューのインデックス
        ' Ignored while recording or playing. Item 0 starts a new recording state, 2 loads, 3
        ' saves and 5 closes; items 1 and 4 do nothing.
        nIndex = Me.mnSubFile.GetIndex(eventSender)

        ' 録画再生中の場合
        If m_bRec Or m_bPlay Then Exit Sub

        Select Case nIndex
        Case 0 ' 新規録画

            '   記録状況エリアをリセット
            Call dispStatus(0, 0, 0, True)

            ' ファイル位置をリセット
            Call setSlider(1, True)

            ' 録画ファイルを削除
            fname = g_TempFolder & "\Animation.ANIM"
            ' The previous recording in the temp folder is deleted, so a new recording cannot
            ' append to old frames.
            If VB.Dir(fname, FileAttribute.Normal) <> "" Then VB.FileSystem.Kill(fname)

            m_Clock = Nothing
            m_RecTime = Nothing
            m_bFileExist = False
            m_FilePath = ""
            ' For job number 9999 the step number restarts at 1; closeRecFile adds one to it for
            ' each recording that is closed.
            If g_JobNo(g_CommRobot) = 9999 Then
                g_StepNo(g_CommRobot) = 1
            End If
            ' Saving stays disabled until a recording has produced a file.
            mnSubFile.Item(3).Enabled = m_bFileExist

            ' ジョブリストをリセット
            For i = 0 To 1
                ' Both job lists and their time arrays are reset to the single placeholder slot.
                setJobList(i, 0, 0, 0, True)
            Next i

        Case 1 ' --------------------

        Case 2 ' ファイルを開く

            Call loadFile()

        Case 3 ' 保存

            Call saveFile()

        Case 4 ' --------------------
        Case 5 ' 閉じる

            Me.Close()

        End Select

        ' Runs after every menu item, so the play buttons always reflect m_bFileExist.
        For i = 1 To 2
            Me.chkBtn.Item(i).Enabled = m_bFileExist
        Next i

        If g_DispCtrl.m_View Then frmView.Instance.Activate()

    End Sub

    Sub mnSubPlay_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnSubPlay.Click
        '----------------------------------------------------------------------------------------
        '   機能：  再生設定メニュークリック時処理
        '
        '   引数：  eventSender : 操作されたメニュー
        '           eventArgs   : 不使用
        '   戻値：  なし
        '----------------------------------------------------------------------------------------
        '
        Dim i As Short
        Dim nIndex As Short              '操作されたメニューのインデックス
        ' Items 0 to 5 act as one group of exclusive choices read by getPlaySpeed. Items 7
        ' (repeat) and 9 (skip still time) toggle independently, and any other item only
        ' reactivates the view.
        nIndex = Me.mnSubPlay.GetIndex(eventSender)

        '   再生速度
        If nIndex <= 5 Then
            For i = 0 To 5
                mnSubPlay.Item(i).Checked = False
            Next i
            mnSubPlay.Item(nIndex).Checked = True
            '   繰り返し再生、静止をスキップ
        ElseIf nIndex = 7 Or nIndex = 9 Then
            mnSubPlay.Item(nIndex).Checked = Not mnSubPlay.Item(nIndex).Checked
        End If

        If g_DispCtrl.m_View Then frmView.Instance.Activate()
    End Sub

    Sub mnSubDisplay_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnSubDisplay.Click
        '----------------------------------------------------------------------------------------
        '   機能：  表示メニュークリック時処理
        '
        '   引数：  eventSender : 操作されたメニュー
        '           eventArgs   : 不使用
        '   戻値：  なし
        '----------------------------------------------------------------------------------------
        '
        '   操作されたメニューのインデックス
        Dim nIndex As Short = mnSubDisplay.GetIndex(eventSender)

        '   ジョブ表示
        mnSubDisplay.Item(0).Checked = Not mnSubDisplay.Item(0).Checked

        '   ウィンドウサイズを再設定
        Call resizeForm()

        If g_DispCtrl.m_View Then frmView.Instance.Activate()
    End Sub

    ''' <summary>
    ''' Remembers the full height in twips when the list is hidden and restores it when the list is
    ''' shown again. Setting Height raises the Resize handler, which then lays out the controls.
    ''' </summary>
    Private Sub resizeForm()
        '----------------------------------------------------------------------------------------
        '   機能：  ウィンドウサイズの変更
        '
        '   引数：  なし
        '   戻値：  なし
        '----------------------------------------------------------------------------------------
        '
        Static m_Ht As Integer        '表示時高さ記録

        ' m_Ht is a Static local, so the height restored here is the one saved by the last hide.
        If mnSubDisplay.Item(0).Checked Then
            Me.Height = VB6.TwipsToPixelsY(m_Ht)
        Else
            m_Ht = VB6.PixelsToTwipsY(Me.Height)
            Me.Height = mc_OpeHeight + _MainMenu.Height
        End If
    End Sub

    ''' <summary>
    ''' Moves the two-frame window until m_PlayData(0).clock &lt; m_Clock &lt;= m_PlayData(1).clock,
    ''' or until it reaches a file end. It then writes the pose for m_Clock into the globals, clamps
    ''' the clock to the range 0 to m_RecTime, and returns True only when the clock was inside that
    ''' range.
    ''' </summary>
    Private Function setTimePosition(ByRef fwd As Boolean, Optional ByRef rst As Boolean = False) As Boolean
        '----------------------------------------------------------------------------------------
        '   機能：  タイムテーブルのフレームをバッファに設定する
        '
        '   引数：  I fwd : Boolean 順時間フラグ（True:順再生,False:逆再生）
        '           I rst : Boolean リセットフラグ
        '   戻値：  bRet  : Boolean True:再生範囲内 False:再生範囲の端
        '----------------------------------------------------------------------------------------
        '
        Dim i, j As Short
        Dim bRet As Boolean
        '   追跡中の直前のフレーム、現在のフレームのIndex
        Static Index(1) As Integer
        Dim clockBeforeFirst, atFirstRecord, firstBeforeClock As Boolean
        Dim clockPastSecond, atLastRecord, bJobStart, bJobEnd As Boolean

        '   返戻値の初期化
        bRet = False

        '   バッファのリセット
        If rst Then
            ' A reset loads record 1 into both halves, so the window starts at the first frame.
            Index(0) = 1
            Index(1) = 1
            FileGet(m_FileNo, m_PlayData(0), Index(0))
            m_PlayData(1) = m_PlayData(0)
        End If

        ' Walking backward shifts frame 0 into slot 1 and reads the record before it, repeating
        ' until frame 0 is earlier than the clock or record 1 is reached.
        clockBeforeFirst = m_Clock < m_PlayData(0).clock
        If clockBeforeFirst Then
            Do
                m_PlayData(1) = m_PlayData(0)
                Index(1) = Index(0)
                atFirstRecord = Index(0) - 1 < 1
                If atFirstRecord Then
                    Exit Do
                End If
                Index(0) = Index(0) - 1
                FileGet(m_FileNo, m_PlayData(0), Index(0))
                firstBeforeClock = m_PlayData(0).clock < m_Clock
            Loop While firstBeforeClock = False
        Else
            clockPastSecond = m_PlayData(1).clock < m_Clock
            If clockPastSecond Then
                Dim fSum As Integer      '全フレーム数
                ' The record count is the file length divided by the fixed record length.
                fSum = LOF(m_FileNo) / Len(m_PlayData(0))
                Do
                    ' Walking forward shifts frame 1 into slot 0 and reads the next record,
                    ' repeating until frame 1 is not earlier than the clock or the last record is
                    ' reached.
                    m_PlayData(0) = m_PlayData(1)
                    Index(0) = Index(1)
                    atLastRecord = Index(1) + 1 > fSum
                    If atLastRecord Then
                        Exit Do
                    End If
                    Index(1) = Index(1) + 1
                    FileGet(m_FileNo, m_PlayData(1), Index(1))
                    bJobEnd = m_PlayData(1).clock < m_Clock
                Loop While bJobEnd
            End If
        End If


        '   バッファの表示座標が等しい時
        If m_PlayData(0).clock = m_PlayData(1).clock Then
            ' Equal clocks happen at the file ends, where both halves hold the same frame, so its
            ' pose is shown unchanged.
            For i = 0 To 1
                For j = 0 To 8
                    g_RobotPosition(i, j) = m_PlayData(0).robot(i, j) / 100.0!
                Next j
            Next i
            For i = 0 To 1
                For j = 0 To 5
                    g_PositionerPosition(i, j) = m_PlayData(0).posi(i, j) / 100.0!
                Next j
            Next i
            For i = 0 To 14
                g_DevicePosition(i) = m_PlayData(0).dev(i) / 100.0!
            Next i

            '   バッファの表示座標が等しくない時
        Else
            Dim JobEndTime As Integer
            Dim FrameRate As Single
            JobEndTime = m_PlayData(0).clock + m_PlayData(0).stime
            ' The clock still lies within frame 0's still period, clock to clock + stime, so frame
            ' 0's pose is held.
            bJobStart = m_Clock <= JobEndTime
            '   静止時間内にいる場合
            If bJobStart Then

                For i = 0 To 1
                    For j = 0 To 8
                        g_RobotPosition(i, j) = m_PlayData(0).robot(i, j) / 100.0!
                    Next j
                Next i
                For i = 0 To 1
                    For j = 0 To 5
                        g_PositionerPosition(i, j) = m_PlayData(0).posi(i, j) / 100.0!
                    Next j
                Next i
                For i = 0 To 14
                    g_DevicePosition(i) = m_PlayData(0).dev(i) / 100.0!
                Next i
                ' With skip still time (item 9) on, the clock jumps past the still period: forward
                ' to its end, backward to its start.
                If mnSubPlay.Item(9).Checked Then
                    If fwd Then
                        m_Clock = JobEndTime
                    Else
                        m_Clock = m_PlayData(0).clock
                    End If
                End If
            Else
                ' Linear interpolation starts where the still period ends. Example: frame 0 at
                ' clock 1000 with stime 500 and value 10000, and frame 1 at 2500 with value 20000.
                ' For m_Clock 2000 the rate is 500 / 1000 = 0.5, which gives 150.
                FrameRate = (m_Clock - JobEndTime) / (m_PlayData(1).clock - JobEndTime)

                For i = 0 To 1
                    For j = 0 To 8
                        g_RobotPosition(i, j) = ((m_PlayData(1).robot(i, j) - m_PlayData(0).robot(i, j)) * FrameRate) / 100.0!
                        g_RobotPosition(i, j) = g_RobotPosition(i, j) + m_PlayData(0).robot(i, j) / 100.0!
                    Next j
                Next i
                For i = 0 To 1
                    For j = 0 To 5
                        g_PositionerPosition(i, j) = ((m_PlayData(1).posi(i, j) - m_PlayData(0).posi(i, j)) * FrameRate) / 100.0!
                        g_PositionerPosition(i, j) = g_PositionerPosition(i, j) + m_PlayData(0).posi(i, j) / 100.0!
                    Next j
                Next i
                For i = 0 To 14
                    g_DevicePosition(i) = ((m_PlayData(1).dev(i) - m_PlayData(0).dev(i)) * FrameRate) / 100.0!
                    g_DevicePosition(i) = g_DevicePosition(i) + m_PlayData(0).dev(i) / 100.0!
                Next i
            End If
        End If

        ' VRTインターフェースにデータをコピー
        For i = 0 To 1
            '   アーク状態
            g_CaptureInfo.arcon(i) = m_PlayData(0).arcon(i)
            '   サーチ状態
            g_CaptureInfo.searchon(i) = m_PlayData(0).searchon(i)
        Next i

        ' 再生時間位置設定上限･下限チェック
        bJobEnd = m_Clock <= 0
        ' Arc and search states come from frame 0 without interpolation. The clock is then
        ' clamped: at or below 0 it becomes 0, at or past m_RecTime it becomes m_RecTime, and in
        ' both cases the result is False.
        If bJobEnd Then
            m_Clock = Nothing
        Else
            Dim bJobEndTime As Boolean
            bJobEndTime = m_Clock >= m_RecTime
            If bJobEndTime Then
                m_Clock = m_RecTime
            Else
                bRet = True
            End If
        End If

        Call dispStatus(m_PlayData(0).ejobstep(g_CommRobot, 0), m_PlayData(0).ejobstep(g_CommRobot, 1), m_Clock, False)

        Call setSlider(m_Clock)

        Return bRet
    End Function

    ''' <summary>
    ''' Returns True on success; on a runtime error a message box shows the error text and the
    ''' function returns its default False.
    ''' </summary>
    Private Function closeRecFile() As Boolean
        '----------------------------------------------------------------------------------------
        '   機能：  録画ファイルクローズ
        '
        '   引数：  なし
        '   戻値：  True:正常終了 False:エラー
        '----------------------------------------------------------------------------------------
        '
        On Error GoTo closeRecFile_err

        ' Flushes the pending frame and the end-time frame before the file is measured and closed.
        Call SaveData(0, True)

        ' ファイルサイズが0の場合
        If LOF(m_FileNo) = 0 Then
            ' An empty file means nothing was written, so playback stays unavailable.
            FileClose(m_FileNo)
            m_bFileExist = False
            ' ファイルサイズが0でない場合
        Else
            FileClose(m_FileNo)

            ' 時刻バーを記録終端時刻に移動
            Call setSlider(m_RecTime, True)
            ' The reset call just set the slider scale to m_RecTime, so this call puts the slider
            ' at 100.
            Call setSlider(m_RecTime)

            m_bFileExist = True
        End If
        ' For job number 9999, each closed recording adds one to the step number.
        If g_JobNo(g_CommRobot) = 9999 Then
            g_StepNo(g_CommRobot) = g_StepNo(g_CommRobot) + 1
        End If

        closeRecFile = True
        Exit Function

        '   エラー処理
closeRecFile_err:
        If Err.Number > 0 Then
            frmMsgBox.Instance.Disp(Err.Description, MsgBoxStyle.Critical, "")
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' Returns True on success; on an error the message box shows the error text and the function
    ''' returns False.
    ''' </summary>
    Private Function closePlayFile() As Boolean
        '----------------------------------------------------------------------------------------
        '   機能：  再生ファイルクローズ
        '
        '   引数：  なし
        '   戻値：  True:正常終了 False:エラー
        '----------------------------------------------------------------------------------------
        '
        On Error GoTo closePlayFile_err

        FileClose(m_FileNo)

        closePlayFile = True
        Exit Function

        '   エラー処理
closePlayFile_err:
        If Err.Number > 0 Then
            frmMsgBox.Instance.Disp(Err.Description, MsgBoxStyle.Critical, "")
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' Returns 0 for a wait or HOLD request, otherwise the factor from play items 1 to 5; item 0,
    ''' or no checked item, gives 1.
    ''' </summary>
    Private Function getPlaySpeed(ByRef wait As Boolean) As Single
        '----------------------------------------------------------------------------------------
        '   機能：  再生速度を取得する
        '
        '   引数：  I wait       : Boolean    ステッピングフラグ
        '   戻値：  getPlaySpeed : Single     再生速度
        '----------------------------------------------------------------------------------------
        '
        Dim spd As Single             '再生速度
        Dim msg As String             '再生速度表示名称
        '   前回表示した再生速度表示名称
        Static SpeedMsg As String

        If wait Then
            spd = Nothing
            msg = "HOLD"
        Else
            spd = 1.0!
            If mnSubPlay.Item(1).Checked Then
                spd = 0.2!                                  ' 0.2倍
            ElseIf mnSubPlay.Item(2).Checked Then
                spd = 2.0!                                  ' 2倍
            ElseIf mnSubPlay.Item(3).Checked Then
                spd = 3.0!                                  ' 3倍
            ElseIf mnSubPlay.Item(4).Checked Then
                spd = 5.0!                                  ' 5倍
            ElseIf mnSubPlay.Item(5).Checked Then
                spd = 10.0!                                 '10倍
            End If
            ' The status text is the factor followed by x, for example "0.2x" or "10x".
            msg = spd & "x"
        End If
        ' The status bar panel is rewritten only when the text changes, because the function is
        ' called on every tick.
        If SpeedMsg <> msg Then
            stbCapture.Items(1).Text = msg
            SpeedMsg = msg
        End If
        getPlaySpeed = spd
    End Function

    ''' <summary>
    ''' Shows the job and step in panel 0 and the time as hh:mm:ss in panel 2.
    ''' </summary>
    Private Sub dispStatus(ByRef JobNo As Short, ByRef stepNo As Short, ByRef clock As Integer, Optional ByRef rst As Boolean = False)
        '----------------------------------------------------------------------------------------
        '   機能：  ステータスバーにジョブ･ステップと記録･再生時間を表示する
        '
        '   引数：  I JobNo  : Short      ジョブ番号
        '           I stepNo : Short      ステップ番号
        '           I clock  : Integer    時間[msec]
        '           I rst    : Boolean    リセットフラグ(デフォルトfalse)
        '   戻値：  なし
        '----------------------------------------------------------------------------------------
        '
        '   前回呼び出し時の表示秒数
        Static m_Second As Integer

        If Not rst Then
            ' The display is redrawn only when the whole second changes, unless rst forces it.
            If clock \ 1000 = m_Second Then Exit Sub
        End If
        m_Second = clock \ 1000

        With stbCapture
            ' The "#0000" format pads to four digits, so job 12 step 3 shows as "0012 - 0003".
            .Items.Item(0).Text = String.Format("{0:#0000}", JobNo) + " - " + String.Format("{0:#0000}", stepNo)
            ' Example: clock 3723000 ms gives 3723 s, shown as "01:02:03".
            .Items.Item(2).Text = String.Format("{0:00}:", m_Second \ 3600) + String.Format("{0:00}:", (m_Second Mod 3600) \ 60) + String.Format("{0:00}", m_Second Mod 60)
        End With
    End Sub

    ''' <summary>
    ''' Position = clock × 100 \ m_MaxTime, capped at 100. When the clock passes m_MaxTime, the
    ''' scale doubles once per call. Example: with m_MaxTime 60000 and clock 70000, the scale
    ''' becomes 120000 and the position 58. The slider is written only when the position changes.
    ''' </summary>
    Private Sub setSlider(ByRef clock As Integer, Optional ByRef rst As Boolean = False)
        '----------------------------------------------------------------------------------------
        '   機能：  スライダーの位置をセットする
        '
        '   引数：  I clock  : Integer    現在の進行時間[msec]
        '           I rst    : Boolean    リセットフラグ(デフォルトFalse)
        '   戻値：  なし
        '----------------------------------------------------------------------------------------
        '
        Static m_MaxTime As Integer       '全体時間[msec]
        '   前回呼び出し時の表示％
        Static m_Slider As Integer
        Dim nPos As Integer        ' スライダーの位置


        ' Reset: the given clock becomes the full-scale time and the slider returns to 0.
        If rst Then
            m_MaxTime = clock
            m_Slider = 0
            sldCapture.Value = 0
            Exit Sub
        End If

        ' 時間(m_MaxTime)を超えた場合
        If clock > m_MaxTime Then m_MaxTime = 2 * m_MaxTime

        ' スライダーの位置を計算
        nPos = clock * 100 \ m_MaxTime
        ' 前回と同じ値の場合はスキップ
        If nPos = m_Slider Then Exit Sub

        ' 全幅を超えた場合
        If nPos > 100 Then nPos = 100       '全幅
        ' セットする値を更新
        m_Slider = nPos
        ' セット
        sldCapture.Value = nPos
    End Sub

    ''' <summary>
    ''' Appends a "job - step" entry to list 0 (idx 0) or list 1 (idx 1 and 2), recording clock in
    ''' the matching time array at the same position plus one. A reset clears only the list named by
    ''' idx.
    ''' </summary>
    Private Sub setJobList(ByRef idx As Short, ByRef JobNo As Short, ByRef stepNo As Short, ByRef clock As Integer, Optional ByRef rst As Boolean = False)
        '----------------------------------------------------------------------------------------
        '   機能：  ジョブリストを設定する
        '
        '   引数：  I idx    : Short      リストインデックス（0:実行ジョブ,1:呼ジョブ,2:割り込みジョブ）
        '           I rst    : Boolean    リセットフラグ
        '   戻値：  なし
        '----------------------------------------------------------------------------------------
        '
        Static OldJobNo As Short          ' 前回記録時のジョブ番号
        Dim sIndex As Short
        ' A reset leaves each time array with a single slot 0, which keeps list positions and
        ' array indexes offset by one.
        If rst Then
            Me.lstJob.Item(idx).Items.Clear()
            If idx = 0 Then
                OldJobNo = Nothing
                ReDim m_ExcJobTime(0)
            Else
                ReDim m_CldJobTime(0)
            End If
            Exit Sub
        End If

        ' A zero or negative job or step number is ignored, so no entry is made.
        If JobNo <= 0 Or stepNo <= 0 Then Exit Sub

        ' ジョブ＆ステップ文字列
        Dim sList As String
        sList = JobNo.ToString("#0000") + " - " + stepNo.ToString("#0000")

        '   実行ジョブの場合
        If idx = 0 Then
            Me.lstJob.Item(0).Items.Add(sList)
            OldJobNo = JobNo
            ' ReDim Preserve grows the array by one for each entry, keeping earlier times.
            sIndex = UBound(m_ExcJobTime) + 1
            ReDim Preserve m_ExcJobTime(sIndex)
            m_ExcJobTime(sIndex) = clock

            '   呼ジョブの場合
        Else
            ' 割り込みの場合
            If idx = 2 Then
                sList = sList + " *"
            End If
            ' idx 2 entries go to the called-job list, marked with a trailing " *".
            Me.lstJob.Item(1).Items.Add(sList)

            sIndex = UBound(m_CldJobTime) + 1
            ReDim Preserve m_CldJobTime(sIndex)
            m_CldJobTime(sIndex) = clock
        End If

    End Sub

    ''' <summary>
    ''' Sets the flag the Resize handler waits for, so layout runs only once the form has painted.
    ''' </summary>
    Private Sub frmCapture_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        g_DispCtrl.m_Capture = True
    End Sub

    ''' <summary>
    ''' Draws a flat 3D border around each group frame's client area; sender is late-bound under
    ''' Option Strict Off.
    ''' </summary>
    Private Sub GroupBox_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles fraCtrl.Paint, fraList.Paint
        '----------------------------------------------------------------------------------------
        '   機能：  GroupBoxの枠を描画する
        '
        '   引数：  なし
        '   戻値：  なし
        '----------------------------------------------------------------------------------------
        '
        Dim rc As Rectangle = sender.ClientRectangle
        ControlPaint.DrawBorder3D(e.Graphics, rc, Border3DStyle.Flat, Border3DSide.Middle)
    End Sub

    ''' <summary>
    ''' While the button is held, the tooltip follows the slider value.
    ''' </summary>
    Private Sub sldCapture_MouseMoveEvent(ByVal sender As Object, ByVal e As AxMSComctlLib.ISliderEvents_MouseMoveEvent) Handles sldCapture.MouseMoveEvent
        '----------------------------------------------------------------------------------------
        '   機能：  スライダー上でマウスが移動した時の処理
        '
        '   引数：  なし
        '   戻値：  なし
        '----------------------------------------------------------------------------------------
        '
        If m_bSliderShowValue = True Then
            ToolTip1.SetToolTip(sldCapture, sldCapture.Value.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Mouse-down starts showing the slider value in the tooltip.
    ''' </summary>
    Private Sub sldCapture_MouseDownEvent(ByVal sender As Object, ByVal e As AxMSComctlLib.ISliderEvents_MouseDownEvent) Handles sldCapture.MouseDownEvent
        '----------------------------------------------------------------------------------------
        '   機能：  スライダー上でマウスが押された時の処理
        '
        '   引数：  なし
        '   戻値：  なし
        '----------------------------------------------------------------------------------------
        '
        m_bSliderShowValue = True
        ToolTip1.SetToolTip(sldCapture, sldCapture.Value.ToString)
    End Sub

    ''' <summary>
    ''' Mouse-up clears the flag and empties the tooltip.
    ''' </summary>
    Private Sub sldCapture_MouseUpEvent(ByVal sender As Object, ByVal e As AxMSComctlLib.ISliderEvents_MouseUpEvent) Handles sldCapture.MouseUpEvent
        '----------------------------------------------------------------------------------------
        '   機能：  スライダー上でマウスが離された時の処理
        '
        '   引数：  なし
        '   戻値：  なし
        '----------------------------------------------------------------------------------------
        '
        m_bSliderShowValue = False
        ToolTip1.SetToolTip(sldCapture, "")
    End Sub
End Class
