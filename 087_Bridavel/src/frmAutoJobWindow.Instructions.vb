' Runs single job instructions during automatic playback in the job window, reading the current
' step from m_MovPara and the job XML through g_XmlIO and writing into the shared robot,
' positioner and register arrays. actMoveWeldUp steps a U-type weld path through its laps, dwells
' and intermediate point, adds each increment to the running pose and checks it through
' g_RobotKinematic. actMoveBaseAndPositioner does the same stepping for the base and station axes
' of other move types. The register, label and jump routines clear m_bPause and reset
' m_MovPara.InstTypeID to 0; a jump whose label is missing or duplicated sets it to -1, and
' actMoveBaseAndPositioner then returns False. Axis values are held as integers scaled by 100000
' and divided back before use.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmAutoJobWindow
	Inherits System.Windows.Forms.Form
	'呼び出された属性
	'作業番号
	'1パルスあたり移動量
	'作業総計時間
	'アーク総計時間
    'サーボモータの前回のパルス角度
    'ポーズ
    '実行時の前回のステップ
    '実行時の前回のステップ時間
    '実行時の前回のステップの位置
    '制作ビット
    '再生用クラスヘッダー

    Private Function actMoveWeldUp() As Boolean

        ' Persists between calls: set once the count reaches lEndCount, it makes the next call run
        ' the dwell at the end of that leg instead of interpolating again.
        Static act_EX As Boolean
        ' Persists between calls and holds the count at which the last increment was applied, so
        ' the tail of a leg can be shortened when lPrevCount + CrcTime would pass lEndCount.
        Static lPrevCount As Integer
        Dim bHold As Boolean
        Dim Counter As Short
        ' Indexed 1 to 15: 1-6 are X, Y, Z, A, B, C, 7-9 go to robot position slots 6-8 and 10-15
        ' to positioner slots 0-5.
        Dim tempPos(15) As Single

        ' At the start of path 1, when the end count equals the count held in m_PrevPos(0), the
        ' current totals are saved as the previous totals.
        If m_MovPara.weld.pathNum = 1 And m_MovPara.lEndCount = m_PrevPos(0) Then
            m_PrevTotal = m_TotalTime
            m_PrevArc = m_ArcTime
        End If

        ' Normally runs once; while m_bPause is set it keeps stepping so playback catches up to
        ' the lap recorded in m_PrevLap.
        Do
            Dim bEX_END As Boolean '補外終了
            ' bEX_END is False only while the count lies strictly between m_MoveRatio * moveRatio
            ' and lEndCount, and it is passed to Cbtop when the pose is checked.
            If m_MovPara.lNowCount > m_MoveRatio * m_MovPara.moveRatio And _
                m_MovPara.lNowCount < m_MovPara.lEndCount Then
                bEX_END = False
            Else
                bEX_END = True
            End If

            Dim lap As Short
            lap = m_MovPara.weld.lap
            Dim Tmr As Single
            Dim lTmr As Integer
            Dim StayStep As Integer '何ステップか目
            Dim Retio As Single
            Dim moveRatio As Integer
            Dim CrcTime As Integer
            Dim lNowTime As Integer
            '位置補正率
            Dim correct_ratio As Single
            ' Increment scale per call is delayCorrectRatio * moveRatio * 10, e.g. 0.1 and 1 give
            ' 1.0; CrcTime turns it into counts, so with m_MoveRatio 10 one call covers 10 counts.
            correct_ratio = m_MovPara.delayCorrectRatio * m_MovPara.moveRatio * 50 / 5
            CrcTime = CInt(m_MoveRatio * correct_ratio)

            ' Near the start of a leg the remembered count is cleared so the tail check below
            ' measures from zero.
            If m_MovPara.lNowCount <= CrcTime Then lPrevCount = 0
            ' Dwell at the end of a leg, entered only on the call after the one that reached
            ' lEndCount.
            If m_MovPara.lNowCount >= m_MovPara.lEndCount And act_EX Then
                act_EX = False
                If lap < 5 Then
                    ' Tmr is the overshoot past lEndCount in time units and is compared after
                    ' multiplying by 5, so a timer of 10 with m_MoveRatio 10 is met once the
                    ' overshoot exceeds 20 counts.
                    Tmr = (m_MovPara.lNowCount - m_MovPara.lEndCount) / m_MoveRatio
                    If Tmr * 5 > m_MovPara.weld.movu.Timer_Renamed(lap) Or m_bPause Or m_bMake Then
                        ' Pause and make mode skip the wait; the count is set to exactly the end
                        ' of the dwell, the lap advances and lEndCount becomes that point plus
                        ' lMidCount of the new lap.
                        lTmr = CInt(m_MovPara.weld.movu.Timer_Renamed(lap) * m_MoveRatio / 5)
                        m_MovPara.lNowCount = m_MovPara.lEndCount + lTmr

                        m_MovPara.weld.lap = m_MovPara.weld.lap + 1
                        lap = m_MovPara.weld.lap

                        ' m_PrevLap only advances outside a pause, so it marks how far real
                        ' playback got.
                        If Not m_bPause Then m_PrevLap = lap
                        lPrevCount = m_MovPara.lNowCount
                        m_MovPara.lEndCount = m_MovPara.lNowCount + m_MovPara.lMidCount(lap)
                    Else
                        ' Dwell not finished: re-arm so the next call checks again.
                        act_EX = True
                    End If
                Else '中間点実行終了
                    ' Lap 5 or more means the intermediate point has been reached; its dwell uses
                    ' Timer_Renamed(0).
                    Tmr = (m_MovPara.lNowCount - m_MovPara.lEndCount) / m_MoveRatio '中間点実行時間
                    If Tmr * 5 > m_MovPara.weld.movu.Timer_Renamed(0) Or m_bPause Or m_bMake Then 'ステップ時間終了またはポーズした
                        ' Slot 0 of the increments is overwritten with the values in movu, which
                        ' lap 0 uses once the count restarts below.
                        For Counter = 1 To 6
                            m_MovPara.addPos(0, Counter) = m_MovPara.weld.movu.addPos(Counter)
                        Next
                        For Counter = 1 To 15
                            m_MovPara.addAng(0, Counter) = m_MovPara.weld.movu.addAng(Counter)
                        Next
                        m_MovPara.addNOA(0).nx = m_MovPara.weld.movu.addNOA.nx
                        m_MovPara.addNOA(0).ny = m_MovPara.weld.movu.addNOA.ny
                        m_MovPara.addNOA(0).nz = m_MovPara.weld.movu.addNOA.nz
                        m_MovPara.addNOA(0).ox = m_MovPara.weld.movu.addNOA.ox
                        m_MovPara.addNOA(0).oy = m_MovPara.weld.movu.addNOA.oy
                        m_MovPara.addNOA(0).oz = m_MovPara.weld.movu.addNOA.oz
                        m_MovPara.addNOA(0).ax = m_MovPara.weld.movu.addNOA.ax
                        m_MovPara.addNOA(0).ay = m_MovPara.weld.movu.addNOA.ay
                        m_MovPara.addNOA(0).az = m_MovPara.weld.movu.addNOA.az
                        lTmr = CInt(m_MovPara.weld.movu.Timer_Renamed(0) / 5 * m_MoveRatio)
                        m_MovPara.lEndCount = m_MovPara.lEndCount + lTmr
                        lNowTime = m_MovPara.lEndCount
                        ' Total time gains the whole count of the finished pass including the
                        ' dwell; arc time gains the same unless movu.bStart was still False, in
                        ' which case lMidCount(0) is left out.
                        m_TotalTime = m_TotalTime + lNowTime
                        If Not m_MovPara.weld.movu.bStart Then lNowTime = m_MovPara.lEndCount - m_MovPara.lMidCount(0)
                        m_ArcTime = m_ArcTime + lNowTime
                        m_PrevTotal = m_TotalTime
                        m_PrevArc = m_ArcTime
                        reflectTime()
                        ' The count restarts at 0 against movu.lEndCount with lap 0, and bStart is
                        ' set so later passes add their full count to arc time.
                        m_MovPara.lNowCount = 0
                        m_MovPara.lEndCount = m_MovPara.weld.movu.lEndCount
                        lPrevCount = 0
                        m_MovPara.weld.lap = 0
                        lap = m_MovPara.weld.lap

                        If Not m_bPause Then m_PrevLap = lap
                        m_MovPara.weld.movu.bStart = True
                    End If
                End If
            Else
                ' Arms the dwell for the next call once the end is reached; this call still
                ' applies one last increment.
                If m_MovPara.lNowCount >= m_MovPara.lEndCount Then act_EX = True
                ' A full increment that would run past lEndCount is cut to the remaining counts,
                ' e.g. lPrevCount 95, CrcTime 10, lEndCount 100 and m_MoveRatio 10 give
                ' correct_ratio 0.5; a negative remainder becomes 0.
                StayStep = lPrevCount + CrcTime
                If StayStep > m_MovPara.lEndCount Then
                    correct_ratio = (m_MovPara.lEndCount - lPrevCount) / m_MoveRatio '位置補正率
                    If correct_ratio < 0 Then correct_ratio = 0
                End If

                ' Each axis, position and orientation component grows by the increment of the
                ' current lap times correct_ratio.
                For Counter = 7 To 9
                    m_MovPara.lAng(0, Counter) = m_MovPara.lAng(0, Counter) + m_MovPara.addAng(lap, Counter) * correct_ratio
                Next
                lPrevCount = m_MovPara.lNowCount
                For Counter = 1 To 6
                    m_MovPara.lPos(0, Counter) = m_MovPara.lPos(0, Counter) + m_MovPara.addPos(lap, Counter) * correct_ratio
                Next
                Console.WriteLine("加算量X：{0}、Y:{1}、Z:{2}", m_MovPara.addPos(lap, 1), m_MovPara.addPos(lap, 2), m_MovPara.addPos(lap, 3))
                m_MovPara.noa(0).nx = m_MovPara.noa(0).nx + m_MovPara.addNOA(lap).nx * correct_ratio
                m_MovPara.noa(0).ny = m_MovPara.noa(0).ny + m_MovPara.addNOA(lap).ny * correct_ratio
                m_MovPara.noa(0).nz = m_MovPara.noa(0).nz + m_MovPara.addNOA(lap).nz * correct_ratio
                m_MovPara.noa(0).ox = m_MovPara.noa(0).ox + m_MovPara.addNOA(lap).ox * correct_ratio
                m_MovPara.noa(0).oy = m_MovPara.noa(0).oy + m_MovPara.addNOA(lap).oy * correct_ratio
                m_MovPara.noa(0).oz = m_MovPara.noa(0).oz + m_MovPara.addNOA(lap).oz * correct_ratio
                m_MovPara.noa(0).ax = m_MovPara.noa(0).ax + m_MovPara.addNOA(lap).ax * correct_ratio
                m_MovPara.noa(0).ay = m_MovPara.noa(0).ay + m_MovPara.addNOA(lap).ay * correct_ratio
                m_MovPara.noa(0).az = m_MovPara.noa(0).az + m_MovPara.addNOA(lap).az * correct_ratio
                For Counter = 10 To 15
                    m_MovPara.lAng(0, Counter) = m_MovPara.lAng(0, Counter) + m_MovPara.addAng(lap, Counter) * correct_ratio
                Next
                ' And binds tighter than Or, so make mode always finishes the leg here; otherwise
                ' it finishes only once Z and axis 9 have both reached their end values and
                ' movu.bStart is set.
                If m_bMake Or _
                    m_MovPara.lPos(0, 3) >= m_MovPara.lEndAng(3) And _
                    m_MovPara.lAng(0, 9) >= m_MovPara.lEndAng(9) And _
                    m_MovPara.weld.movu.bStart Then 'ポーズした場合未来があるのかチェック
                    act_EX = False
                    If Not m_bMake Then
                        ' Retio is the share of the last Z step that was needed to reach the end:
                        ' addPos(0,3) 100, correct_ratio 1 and an overshoot of 40 give 60 / 100 =
                        ' 0.6; a zero result retries with axis 9, a non-positive step is treated
                        ' as 1 to avoid dividing by zero, and a negative share becomes 1.
                        moveRatio = CInt(m_MovPara.addPos(0, 3) * correct_ratio)
                        Dim NowAddRatio As Integer
                        Dim MaxAddRatio As Integer
                        NowAddRatio = m_MovPara.lPos(0, 3) - m_MovPara.lEndAng(3)
                        MaxAddRatio = moveRatio - NowAddRatio
                        If moveRatio <= 0 Then moveRatio = 1
                        Retio = CSng(MaxAddRatio / moveRatio)
                        If Retio = 0 Then
                            moveRatio = CInt(m_MovPara.addAng(0, 9) * correct_ratio)
                            NowAddRatio = m_MovPara.lAng(0, 9) - m_MovPara.lEndAng(9)
                            MaxAddRatio = moveRatio - NowAddRatio
                            If moveRatio <= 0 Then moveRatio = 1
                            Retio = CSng(MaxAddRatio / moveRatio)
                        End If
                        If Retio < 0 Then Retio = 1

                        ' The count is wound back one increment and forward by that share, e.g. 50
                        ' becomes 40 and then CInt(40 + 10 * 0.1 * 0.6) = 41, and that count is
                        ' added to both totals.
                        m_MovPara.lNowCount = m_MovPara.lNowCount - CrcTime
                        If m_MovPara.lNowCount < 0 Then m_MovPara.lNowCount = 0
                        Tmr = CrcTime * (correct_ratio / m_MoveRatio) * Retio
                        m_MovPara.lNowCount = CInt(m_MovPara.lNowCount + Tmr)
                        If Not m_bMake Then
                            lNowTime = m_MovPara.lNowCount
                        Else
                            lNowTime = 0
                        End If
                        m_TotalTime = m_TotalTime + lNowTime
                        m_ArcTime = m_ArcTime + lNowTime
                        m_PrevTotal = m_TotalTime
                        m_PrevArc = m_ArcTime
                        reflectTime()
                    End If
                    ' Position and all axes snap to lEndAng and the count to lEndCount, so the
                    ' overshoot never reaches the kinematics.
                    For Counter = 1 To 6
                        m_MovPara.lPos(0, Counter) = m_MovPara.lEndAng(Counter)
                    Next
                    For Counter = 1 To 15
                        m_MovPara.lAng(0, Counter) = m_MovPara.lEndAng(Counter)
                    Next
                    m_MovPara.lNowCount = m_MovPara.lEndCount
                    lPrevCount = 0
                End If
            End If

            ' Scaled integers become real values for the kinematics.
            For Counter = 1 To 6
                tempPos(Counter) = m_MovPara.lPos(0, Counter) / 100000.0F
            Next
            For Counter = 7 To 15
                tempPos(Counter) = m_MovPara.lAng(0, Counter) / 100000.0F
            Next
            ' At the start of a pass the pose is kept in m_PrevPos 1-15 in scaled form.
            If m_MovPara.lNowCount = 0 Then
                For Counter = 1 To 15
                    m_PrevPos(Counter) = tempPos(Counter) * 100000
                Next
            End If
            ' X, Y and Z are divided by a further 1000 while A, B and C pass unchanged; the
            ' orientation comes from noa(0) and the configuration byte from lAng(1,0), which is
            ' read back from .sp after Cptob.
            With g_RobotKinematic(g_RobotGroup, 0)
                .sp = CByte(m_MovPara.lAng(1, 0))
                .x = tempPos(1) / 1000
                .y = tempPos(2) / 1000
                .z = tempPos(3) / 1000
                .a = tempPos(4)
                .b = tempPos(5)
                .c = tempPos(6)
                .fx = .x : .fy = .y : .fz = .z
                .fnx = m_MovPara.noa(0).nx
                .fox = m_MovPara.noa(0).ox
                .fax = m_MovPara.noa(0).ax
                .fny = m_MovPara.noa(0).ny
                .foy = m_MovPara.noa(0).oy
                .fay = m_MovPara.noa(0).ay
                .fnz = m_MovPara.noa(0).nz
                .foz = m_MovPara.noa(0).oz
                .faz = m_MovPara.noa(0).az
                .cvtoe()
                '位置でるかチェック
                If .Cbtop(bEX_END) Then
                    ' A reachable pose yields joint angles 0-5 for the robot group.
                    For Counter = 0 To 5
                        g_RobotPosition(g_RobotGroup, Counter) = .angle(Counter)
                    Next
                Else
                    ' An unreachable pose ends this step with False; if a pause catch-up was
                    ' running it is cancelled and a message shown.
                    actMoveWeldUp = False
                    'ホールド処理
                    If m_bPause Then
                        m_bPause = False
                        'リストの押し間違い（キャンセルした）
                        MessageBox.Show(GetResStr("APstr02034"), "actMoveWeldUp", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                    End If
                    Exit Function
                End If
                .Cptob()

                m_MovPara.lAng(1, 0) = .sp

            End With

            ' Base axes 7-9 and stations 10-15 bypass the kinematics and go straight to the
            ' position arrays.
            For Counter = 0 To 2
                g_RobotPosition(g_RobotGroup, Counter + 6) = tempPos(Counter + 7)
            Next

            For Counter = 0 To 5
                g_PositionerPosition(g_StatGroup, Counter) = tempPos(Counter + 10)
            Next

            ' During catch-up the loop repeats via addCount until the lap recorded in m_PrevLap is
            ' reached, then clears the pause and leaves.
            If m_bPause Then
                bHold = True
                If lap >= m_PrevLap Then
                    m_bPause = False
                    Exit Do
                Else
                    addCount()
                End If
            End If
            DoEvent()
        Loop While m_bPause

        ' A caught-up run returns True without checkSpeed and keeps the robot joint values in
        ' m_sngPreAng 1-6; a normal run returns the result of checkSpeed.
        If bHold Then
            actMoveWeldUp = True
            For Counter = 1 To 6
                m_sngPreAng(Counter) = g_RobotPosition(g_RobotGroup, Counter - 1)
            Next
        Else
            actMoveWeldUp = checkSpeed()
        End If

    End Function

    Private Sub actMoveGETS()

        m_bPause = False

        'レジスタ取得
        Dim strASign As String
        Dim lASign As Integer
        Dim strPosition() As String
        ' Elements 0-17 hold SP, X to C, three base axes, six stations, torch type and torch,
        ' after CutToolShif has processed them.
        strPosition = VB6.CopyArray(getStringCurrentPosition())
        CutToolShif(strPosition)

        'ロボットパレット統合の為
        strASign = g_XmlIO.GetInstAttribute(g_XmlIO.GetJobIndexByNumber(m_JobNumber), m_MovPara.stepNum, "AReg")

        ' Without an AReg value nothing is stored and the method returns at once.
        If strASign = "" Then Exit Sub
        lASign = CInt(strASign)
        g_RegPX(lASign).RobotSP = strPosition(0)
        g_RegPX(lASign).RobotX = strPosition(1)
        g_RegPX(lASign).RobotY = strPosition(2)
        g_RegPX(lASign).RobotZ = strPosition(3)
        g_RegPX(lASign).RobotA = strPosition(4)
        g_RegPX(lASign).RobotB = strPosition(5)
        g_RegPX(lASign).RobotC = strPosition(6)
        g_RegPX(lASign).BaseX = strPosition(7)
        g_RegPX(lASign).BaseY = strPosition(8)
        g_RegPX(lASign).BaseZ = strPosition(9)
        g_RegPX(lASign).Station1 = strPosition(10)
        g_RegPX(lASign).Station2 = strPosition(11)
        g_RegPX(lASign).Station3 = strPosition(12)
        g_RegPX(lASign).Station4 = strPosition(13)
        g_RegPX(lASign).Station5 = strPosition(14)
        g_RegPX(lASign).Station6 = strPosition(15)
        g_RegPX(lASign).TorchType = strPosition(16)
        g_RegPX(lASign).Torch = strPosition(17)
        ' IsSetData marks the register as filled; Ireg is False here, unlike the register built by
        ' an Offset step.
        g_RegPX(lASign).IsSetData = True
        g_RegPX(lASign).Ireg = False

        m_MovPara.InstTypeID = 0

    End Sub

    Private Sub actMoveSET()

        m_bPause = False

        '設定パラメータ取得
        Dim strASign As String
        Dim strBSign As String
        Dim lASign As Integer
        Dim lBSign As Integer
        Dim jobIndex As Integer
        Dim ByteTypeReg As Integer = 0
        Dim InstName As String

        ' The instruction type name chooses between the Reg and Offset forms; any other name
        ' changes no register.
        jobIndex = g_XmlIO.GetJobIndexByNumber(m_JobNumber)
        InstName = g_XmlIO.GetInstTypeName(jobIndex, m_MovPara.stepNum)
        If InstName <> "Reg" Then
            ByteTypeReg = 1
        End If
        '「Reg」の場合
        If InstName = "Reg" Then
            ' Reg assigns the entry of register B to register A, both numbers read from the step
            ' attributes.
            strASign = g_XmlIO.GetInstAttribute(jobIndex, m_MovPara.stepNum, "AReg")
            lASign = CInt(strASign)
            strBSign = g_XmlIO.GetTypeAttribute(jobIndex, m_MovPara.stepNum, g_ITbl.m_RegSet.mc_TypeNameReg, "Reg")
            lBSign = CInt(strBSign)
            g_RegPX(lASign) = g_RegPX(lBSign)
        End If
        'オフセット
        If InstName = "Offset" Then
            ' Offset builds a register holding only the X to C offsets of the step, with the
            ' configuration, base, station and torch fields zero and Ireg True, and stores it
            ' under RegNo.
            Dim RegOffset As PXDATA
            RegOffset.RobotSP = 0
            RegOffset.RobotX = CSng(g_XmlIO.GetTypeAttribute(jobIndex, m_MovPara.stepNum, "Offset", "X"))
            RegOffset.RobotY = CSng(g_XmlIO.GetTypeAttribute(jobIndex, m_MovPara.stepNum, "Offset", "Y"))
            RegOffset.RobotZ = CSng(g_XmlIO.GetTypeAttribute(jobIndex, m_MovPara.stepNum, "Offset", "Z"))
            RegOffset.RobotA = CSng(g_XmlIO.GetTypeAttribute(jobIndex, m_MovPara.stepNum, "Offset", "A"))
            RegOffset.RobotB = CSng(g_XmlIO.GetTypeAttribute(jobIndex, m_MovPara.stepNum, "Offset", "B"))
            RegOffset.RobotC = CSng(g_XmlIO.GetTypeAttribute(jobIndex, m_MovPara.stepNum, "Offset", "C"))
            RegOffset.BaseX = 0.0
            RegOffset.BaseY = 0.0
            RegOffset.BaseZ = 0.0
            RegOffset.Station1 = 0.0
            RegOffset.Station2 = 0.0
            RegOffset.Station3 = 0.0
            RegOffset.Station4 = 0.0
            RegOffset.Station5 = 0.0
            RegOffset.Station6 = 0.0
            RegOffset.TorchType = 0
            RegOffset.Torch = 0
            RegOffset.IsSetData = True
            RegOffset.Ireg = True
            lASign = CInt(g_XmlIO.GetTypeAttribute(jobIndex, m_MovPara.stepNum, "Offset", "RegNo"))
            g_RegPX(lASign) = RegOffset
        End If

        m_MovPara.InstTypeID = 0

    End Sub

    Private Sub actMoveCALL()

        ' Nothing runs here beyond clearing the pause and resetting the instruction type.
        m_bPause = False
        m_MovPara.InstTypeID = 0

    End Sub
    Private Sub actMoveDOUT()

        m_bPause = False
        m_MovPara.InstTypeID = 0

    End Sub
    ''' <summary>
    ''' Same reset as CALL and DOUT, used for instructions without motion.
    ''' </summary>
    Private Sub actNonMoveInst()

        m_bPause = False
        m_MovPara.InstTypeID = 0

    End Sub
    Private Sub actMoveLABEL()

        m_bPause = False
        m_MovPara.InstTypeID = 0

        ' In make mode the text in column 3 of the selected grid row is added to g_AutoJob with a
        ' leading asterisk; a failed AddInst only leaves early.
        If m_bMake Then
            Dim strInst As String
            strInst = "*" & VSFlexGrid1.SelectedRows(0).Cells(3).Value
            If Not g_AutoJob.AddInst(strInst) Then
                Exit Sub
            End If
        End If
    End Sub
    Private Sub actMoveJUMP()

        m_bPause = False
        m_MovPara.InstTypeID = 0

        Dim lSt As Short
        Dim intJumpCount As Short
        intJumpCount = 0
        Dim lLabel As Integer
        ' The wanted label number comes from the selected grid row; every other row is then
        ' scanned for label instructions with that number.
        lLabel = CInt(g_XmlIO.GetInstAttribute(g_XmlIO.GetJobIndexByNumber(m_JobNumber), VSFlexGrid1.SelectedRows(0).Index, "LabelNumber"))
        Dim lStTarget As Integer
        Dim lTargetS As Integer
        Dim jobIndex As Integer
        jobIndex = g_XmlIO.GetJobIndexByNumber(m_JobNumber)
        'JUMPのラベル名の取得
        For lSt = 0 To VSFlexGrid1.Rows.Count - 1
            If lSt <> m_MovPara.stepNum Then
                If g_XmlIO.GetInstID(jobIndex, lSt) = g_ITbl.mc_InstLabel Then
                    lTargetS = CInt(g_XmlIO.GetInstAttribute(jobIndex, lSt, "LabelNumber"))
                    If lTargetS = lLabel Then
                        intJumpCount = intJumpCount + 1
                        lStTarget = lSt
                    End If
                End If
            End If

        Next
        'ラベルが見つかっているのか判断
        If intJumpCount = 0 Then 'ラベル名がみつかりません。終了します
            ' No match and more than one match both show a message and set InstTypeID to -1;
            ' exactly one match moves stepNum to that row.
            MessageBox.Show(GetResStr("APstr02035"), "actMoveJUMP", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            m_MovPara.InstTypeID = -1
            Exit Sub
        ElseIf intJumpCount > 1 Then 'ラベル名重複 マルチプル？
            MessageBox.Show(GetResStr("APstr02036"), "actMoveJUMP", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            m_MovPara.InstTypeID = -1
            Exit Sub
        ElseIf intJumpCount = 1 Then
            'ステップ番号変更
            m_MovPara.stepNum = lStTarget
        End If

    End Sub

    Private Function actMoveBaseAndPositioner() As Boolean

        Dim Counter As Short
        Dim Tmr As Single
        Dim WeldType As Integer
        ' Returns False without moving anything for a failed jump (-1), a U-type weld group, type
        ' 46 and JMOVE; otherwise steps axes 7-15 and returns True.
        actMoveBaseAndPositioner = False

        WeldType = 0

        If m_MovPara.InstTypeID = -1 Then
            Exit Function
        End If

        If m_MovPara.InstTypeID = g_ITbl.mc_InstWeldGroup And (m_MovPara.weld.StrType = "U") Then
            actMoveBaseAndPositioner = False
            Exit Function
        End If
        If m_MovPara.InstTypeID = 46 Then
            actMoveBaseAndPositioner = False
            Exit Function
        End If

        If m_MovPara.InstTypeID = g_ITbl.mc_InstJMOVE Then
            Exit Function
        End If

        ' Circular moves, WeldGroup2 with GetmovType 2, and EX_ARC3 use increment set 1 once the
        ' count passes lMidCount(0) and set 0 before it; a count equal to lMidCount(0) keeps 0.
        Dim isCircle As Boolean
        isCircle = False
        If m_MovPara.InstTypeID = g_ITbl.mc_InstWeldGroup2 Then
            If m_cReplayM2.GetmovType = 2 Then
                isCircle = True
            End If
        End If
        If m_MovPara.weld.StrType = "C" Or isCircle Then
            If m_MovPara.lNowCount < m_MovPara.lMidCount(0) Then
                WeldType = 0
            ElseIf m_MovPara.lNowCount > m_MovPara.lMidCount(0) Then
                WeldType = 1
            End If
        End If

        If m_MovPara.InstTypeID = g_ITbl.EX_ARC3 Then
            If m_MovPara.lNowCount < m_MovPara.lMidCount(0) Then
                WeldType = 0
            ElseIf m_MovPara.lNowCount > m_MovPara.lMidCount(0) Then
                WeldType = 1
            End If
        End If

        ' Each of axes 7-15 snaps to lEndAng once the end count is reached, or else grows by
        ' addAng * deltaAddCount / m_MoveRatio, e.g. 500 * 2 / 10 = 100, which is 0.001 after the
        ' 100000 scaling.
        For Counter = 0 To 8
            If m_MovPara.lNowCount >= m_MovPara.lEndCount Then
                m_MovPara.lAng(0, Counter + 7) = m_MovPara.lEndAng(Counter + 7)
            Else
                m_MovPara.lAng(0, Counter + 7) = m_MovPara.lAng(0, Counter + 7) + m_MovPara.addAng(WeldType, Counter + 7) * m_MovPara.deltaAddCount / m_MoveRatio
            End If
            Tmr = m_MovPara.lAng(0, Counter + 7) / 100000.0F
            If Counter < 3 Then
                g_RobotPosition(g_RobotGroup, Counter + 6) = Tmr
            Else
                g_PositionerPosition(g_StatGroup, Counter - 3) = Tmr
            End If
        Next Counter

        actMoveBaseAndPositioner = True

    End Function
End Class
