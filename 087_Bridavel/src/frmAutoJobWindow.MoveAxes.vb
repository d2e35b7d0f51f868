' Plans and steps robot motion for the current job instruction, keeping shared state in m_MovPara,
' g_RobotKinematic and g_RobotPosition. preMoveAxes reads the target from a register or from
' position attributes and solves joint angles for it. It then derives per-step joint increments
' and a step count from the instruction speed and each axis's MaxSpeed. actMoveAxes advances axes
' 1 to 6 by the increments preMoveAxes stored and snaps them to lEndAng once lNowCount reaches
' lEndCount. preCheckSpeed samples a linear path coarsely to test joint speeds against their
' limits. actMoveLine advances the Cartesian position, optionally through a positioner frame and
' weaving, solves joint angles, and on the final step can store the position into a register.
Imports System.Math
Imports NPOI.OpenXmlFormats.Dml
Imports NPOI.XWPF.UserModel

Partial Class frmAutoJobWindow
    Inherits System.Windows.Forms.Form

#Region "Move"
    '存放轨迹规划的，
#End Region ' Move
#Region "Move"
    ' Move command

    Private Function preMoveAxes(ByVal isEX As Boolean) As Boolean
        m_MovPara.Initialize()
        Dim indexcurrentJob As Integer = g_XmlIO.GetJobIndexByNumber(m_JobNumber)
        ' m_bPause starts cleared and is set True only when the speed check below fails.
        m_bPause = False
        Dim nowTypeName As String = g_XmlIO.GetInstTypeName(indexcurrentJob, m_MovPara.stepNum)
        Dim nowSpeedString As String = g_XmlIO.GetInstAttribute(indexcurrentJob, m_MovPara.stepNum, "Speed")
        ' The raw speed text is stored before F1 to F4 are mapped to percentages further down.
        m_MovPara.speed = nowSpeedString
        Dim oldpos(17) As String
        oldpos = getStringCurrentPosition()
        Dim newpos(17) As String
        Dim i As Integer
        ' set newPos
        Select Case nowTypeName
            Case g_ITbl.m_EXMOVEJ.mc_TypeNameAReg, g_ITbl.m_EXMOVEL.mc_TypeNameAReg
                Dim data As Boolean
                ' The register index is read through the EXMOVEL AReg type name for both the
                ' EXMOVEJ and EXMOVEL register forms.
                Dim index As Integer = CInt(g_XmlIO.GetTypeAttribute(indexcurrentJob, m_MovPara.stepNum, g_ITbl.m_EXMOVEL.mc_TypeNameAReg, "AReg"))
                data = GetAregPos(index, newpos)

                If data = False Then
                    ' Every failure exit sets InstTypeID to -1 and returns False.
                    m_MovPara.InstTypeID = -1
                    Return False
                End If
            Case g_ITbl.m_EXMOVEJ.mc_TypeNamePos
                ' A literal target fills entries 0 to 15 from the attribute names in mc_PosName,
                ' and entries 16 and 17 are forced to "0".
                newpos(0) = g_XmlIO.GetTypeAttribute(indexcurrentJob, m_MovPara.stepNum, nowTypeName, g_ITbl.mc_PosName(0))
                For i = 1 To 15
                    newpos(i) = g_XmlIO.GetTypeAttribute(indexcurrentJob, m_MovPara.stepNum, nowTypeName, g_ITbl.mc_PosName(i))
                Next
                newpos(16) = "0"
                newpos(17) = "0"
            Case Else
                m_MovPara.InstTypeID = -1
                Return False
        End Select

        setTorch(newpos(16), newpos(17))

        ' Row 0 holds the start position and row 1 the target, each with 18 entries.
        Dim TempData(1, 17) As String
        ' set Temp parameter
        For i = 0 To 17
            TempData(0, i) = oldpos(i)
        Next
        For i = 0 To 17
            TempData(1, i) = newpos(i)
        Next
        If isEX = False Then
            ' Without isEX, indices 7 to 17 of the target are copied from the start, so those
            ' entries do not move.
            For i = 7 To 17
                TempData(1, i) = TempData(0, i)
            Next
        End If
        ' preShiftLine gets TempData before any value is converted, so a shift it applies reaches
        ' both lPos and the kinematic solve.
        preShiftLine(TempData, m_shiftPara)
        For i = 0 To 1
            ' Column 0 of each row is copied as an integer, and row 1's column 0 is later cast to
            ' a byte for .sp, so it must fit 0 to 255.
            m_MovPara.lPos(i, 0) = CInt(TempData(i, 0))
            m_MovPara.lAng(i, 0) = CInt(TempData(i, 0))
        Next
        For i = 0 To 5
            ' Start angles for axes 1 to 6 come from the live robot position scaled by 100000, not
            ' from TempData.
            m_MovPara.lAng(0, i + 1) = g_RobotPosition(g_RobotGroup, i) * 100000
        Next

        With g_RobotKinematic(g_RobotGroup, 0)
            .sp = CByte(TempData(1, 0))
            ' x, y and z are divided by 1000 before solving, while a, b and c are passed
            ' unchanged.
            .x = TempData(1, 1) / 1000
            .y = TempData(1, 2) / 1000
            .z = TempData(1, 3) / 1000
            .a = CDbl(TempData(1, 4))
            .b = CDbl(TempData(1, 5))
            .c = CDbl(TempData(1, 6))
            ' solve! 
            If .Cbtop(True) Then '轨迹规划运动轴运动
                For i = 0 To 5
                    ' Solved target angles go to both row 1 and lEndAng, so a move that is cut
                    ' short can still snap to the exact end.
                    m_MovPara.lAng(1, i + 1) = .angle(i) * mc_Long
                    m_MovPara.lEndAng(i + 1) = .angle(i) * mc_Long
                Next i
            Else
                MessageBox.Show(My.Resources.FA_AutoJobWindow_16 + vbCrLf + My.Resources.FA_AutoJobWindow_17, "preMoveAxes", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                m_MovPara.InstTypeID = -1
                Return False
            End If
        End With

        ' solve !
        For i = 0 To 1
            For j As Integer = 7 To 15
                ' The i = 1 pass overwrites what i = 0 wrote, so lEndAng for axes 7 to 15 ends up
                ' holding the target.
                m_MovPara.lAng(i, j) = CDbl(TempData(i, j)) * mc_Long
                m_MovPara.lEndAng(j) = CDbl(TempData(i, j)) * mc_Long
            Next j
        Next i

        Dim MoveAddAngle(15) As Integer
        For i = 1 To 15
            ' Each axis's signed travel is the target minus the start in scaled units.
            MoveAddAngle(i) = m_MovPara.lAng(1, i) - m_MovPara.lAng(0, i)
        Next i


        If Not IsNumeric(nowSpeedString) Then
            Select Case nowSpeedString
                Case "F1"
                    nowSpeedString = "10"
                Case "F2"
                    nowSpeedString = "25"
                Case "F3"
                    nowSpeedString = "50"
                Case "F4"
                    nowSpeedString = "100"
                ' Any other non-numeric speed text falls back to full speed, the same as F4.
                Case Else
                    nowSpeedString = "100"
            End Select
        End If

        ' A percentage becomes a fraction, so "50" gives 0.5 and halves every axis's allowed
        ' speed.
        Dim boad As Single = CSng(nowSpeedString) / 100
        Dim time(15) As Single
        Dim maxtime As Single
        For i = 1 To 15
            Dim tmpSpeed As Single = g_RegData.MaxSpeed(i) * mc_Long
            tmpSpeed *= boad
            ' The time each axis needs is its travel divided by its scaled, speed-reduced limit.
            time(i) = Abs(MoveAddAngle(i)) / tmpSpeed
        Next i
        maxtime = 0
        ' The slowest axis sets the duration, so every axis is spread over the same step count and
        ' all finish together.
        For i = 1 To 15
            If maxtime < time(i) Then
                maxtime = time(i)
            End If
        Next i
        ' A near-zero duration marks InstTypeID 0, but planning still goes on with a single step.
        If maxtime < 0.000001 Then
            m_MovPara.InstTypeID = 0
        End If
        ' t counts steps at 200 per second, rounded up: maxtime 0.5 gives 100 and maxtime 0.0123
        ' gives 3.
        Dim t As Integer = Int(maxtime * 200.0 + 0.99999)
        ' A minimum of one step keeps the division below from dividing by zero.
        If t = 0 Then
            t = 1
        End If
        For i = 1 To 15
            m_MovPara.addAng(0, i) = MoveAddAngle(i) / t
            ' If the division leaves zero for an axis that does move, that axis steps one unit per
            ' step in its direction instead; the final snap to lEndAng corrects any overshoot.
            If (MoveAddAngle(i) <> 0) And (m_MovPara.addAng(0, i) = 0) Then '差值属于比较小的话运动太慢的话，就让他每步走一个单位
                If MoveAddAngle(i) > 0 Then
                    m_MovPara.addAng(0, i) = 1
                Else
                    m_MovPara.addAng(0, i) = -1
                End If
            End If
        Next i
        ' The step count is scaled by m_MoveRatio, and preCheckSpeed divides it back out.
        m_MovPara.lEndCount = t * m_MoveRatio
        m_MovPara.lNowCount = 0

        For i = 1 To 15
            ' Converts each per-step increment back to a speed at 200 steps per second, so an axis
            ' pushed to a forced one-unit step that exceeds MaxSpeed is caught here.
            Dim nowSpeed As Single = m_MovPara.addAng(0, i) * 200 / mc_Long
            If Abs(nowSpeed) > g_RegData.MaxSpeed(i) Then
                MessageBox.Show(My.Resources.FA_AutoJobWindow_14 & vbCrLf & i & My.Resources.FA_AutoJobWindow_15, "preMoveAxes", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                m_bPause = True
                m_MovPara.InstTypeID = -1
                Return False
            End If
        Next i
        Return True
    End Function
    Private Function actMoveAxes() As Boolean
        Dim i As Short
        Dim SingleData(15) As Single

        m_bPause = False

        For i = 1 To 7 - 1
            If m_MovPara.lNowCount < m_MovPara.lEndCount Then
                ' Only axes 1 to 6 are advanced, each by its increment times delayCorrectRatio,
                ' moveRatio and 10. lNowCount is not changed here.
                m_MovPara.lAng(0, i) = m_MovPara.lAng(0, i) + m_MovPara.addAng(0, i) * m_MovPara.delayCorrectRatio * m_MovPara.moveRatio * 50.0F / 5.0F
            Else
                m_MovPara.lAng(0, i) = m_MovPara.lEndAng(i)
            End If
            SingleData(i) = m_MovPara.lAng(0, i) / CSng(mc_Long)
        Next i
        For i = 0 To 5
            ' Axes 1 to 6 map to g_RobotPosition indices 0 to 5.
            g_RobotPosition(g_RobotGroup, i) = SingleData(i + 1)
        Next i

        With g_RobotKinematic(g_RobotGroup, 0)
            For i = 0 To 5
                .angle(i) = SingleData(i + 1)
            Next i
            ' Cptob is called only after all six angles are loaded.
            .Cptob()
        End With
        Return True
    End Function
    Private Function preCheckSpeed() As Boolean
        Dim AxisCount As Integer
        Dim i As Integer
        Dim speedCorrectRatio As Integer = 5
        Dim isPosGet As Boolean = False
        ' Recovers the plain step count by removing the m_MoveRatio factor that preMoveAxes
        ' applied.
        Dim MinLinearDistance As Integer = CInt(m_MovPara.lEndCount / m_MoveRatio)
        Dim deltaAddPos(6) As Integer '一步电机行走了多少脉冲
        Dim nowPos(6) As Integer
        Dim nowPosSingle(6) As Single '一步电机行走了多少弧度
        Dim nowAng(6) As Integer
        Dim nowdeltaAngSingle(6) As Single

        For AxisCount = 1 To 6
            deltaAddPos(AxisCount) = m_MovPara.addPos(0, AxisCount)
            nowPos(AxisCount) = m_MovPara.lPos(0, AxisCount)
            nowAng(AxisCount) = m_MovPara.lAng(0, AxisCount)
        Next AxisCount
        ' The configuration byte comes from the target row, column 0.
        nowAng(0) = m_MovPara.lAng(1, 0)
        Debug.Print("slow Start" & m_MovPara.lPos(0, 1))
        Dim delta As Integer
        ' The sample stride grows with path length. For example, 5000 steps gives a delta of 100,
        ' so the loop below makes 50 samples, each advancing 100 steps.
        If (MinLinearDistance < 1000) Then
            delta = 10
        ElseIf (MinLinearDistance < 10000) Then
            delta = 100
        ElseIf (MinLinearDistance < mc_Long) Then
            delta = 1000
        ElseIf (MinLinearDistance < 1000000) Then
            delta = 10000
        ElseIf (MinLinearDistance < 10000000) Then
            delta = 100000
        End If

        For AxisCount = 1 To MinLinearDistance \ delta
            For i = 1 To 6
                ' Each sample moves the position by delta steps' worth of increments, then
                ' unscales it for the solver.
                nowPos(i) = nowPos(i) + deltaAddPos(i) * delta
                nowPosSingle(i) = nowPos(i) / mc_Long
            Next i

            With g_RobotKinematic(g_RobotGroup, 0)
                ' The pose is loaded as in preMoveAxes, with millimetre-style x, y and z divided
                ' by 1000.
                .sp = CByte(nowAng(0))
                .x = nowPosSingle(1) / 1000
                .y = nowPosSingle(2) / 1000
                .z = nowPosSingle(3) / 1000
                .a = nowPosSingle(4)
                .b = nowPosSingle(5)
                .c = nowPosSingle(6)
                '求正方向解
                If Not .Cbtop(isPosGet) Then
                    ' If the solve fails, the other Cbtop mode is tried. If that also fails, the
                    ' check fails.
                    If Not .cbtop(Not isPosGet) Then
                        MessageBox.Show(My.Resources.FA_AutoJobWindow_16 + vbCrLf + My.Resources.FA_AutoJobWindow_17, "preCheckSpeed", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                        Return False
                    End If
                End If
            End With

            For i = 1 To 6
                ' p is recreated for every axis, and only p(i) is used.
                Dim p(6) As Single
                '求得上一个周期的角度和当前轨迹规划点的角度的差
                p(i) = nowAng(i) - g_RobotKinematic(g_RobotGroup, 0).angle(i - 1) * mc_Long
                ' nowAng takes the newly solved scaled angle, becoming the baseline for the next
                ' sample.
                nowAng(i) = nowAng(i) - p(i)
                ' Converts the angle change over delta steps to a per-step speed. For example, a
                ' change of 0.5 after unscaling, with delta 100, gives 0.5 × 1000 / 5 / 100 = 1.
                p(i) = p(i) / mc_Long * 1000 / speedCorrectRatio / delta
                If Abs(p(i)) > g_RegData.MaxSpeed(i) Then
                    MessageBox.Show(My.Resources.FA_AutoJobWindow_14 & vbCrLf & i & My.Resources.FA_AutoJobWindow_15, "preCheckSpeed", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                    Return False
                End If

            Next i
        Next AxisCount
        ' Reached only when every sampled point solved and every axis stayed under its limit.
        Return True
    End Function

    Private Function actMoveLine(ByVal ext As Boolean) As Boolean
        Dim i As Short
        Dim SingleData(6) As Single
        Dim SingleData1(6) As Single
        Dim isPosGet As Boolean
        ' isPosGet is True only on the final step, and it selects the Cbtop mode used below.
        If m_MovPara.lNowCount < m_MovPara.lEndCount Then
            isPosGet = False
        Else
            isPosGet = True
        End If

        For i = 1 To 6 '转变单位，换算xyzabc

            If m_MovPara.lNowCount < m_MovPara.lEndCount Then
                ' Position and angle advance by deltaAddCount over m_MoveRatio of one planned
                ' increment. Once the count is reached, they snap to target row 1 and lEndAng.
                m_MovPara.lPos(0, i) = m_MovPara.lPos(0, i) + m_MovPara.addPos(0, i) * m_MovPara.deltaAddCount / m_MoveRatio
                m_MovPara.lAng(0, i) = m_MovPara.lAng(0, i) + m_MovPara.addAng(0, i) * m_MovPara.deltaAddCount / m_MoveRatio
            Else
                m_MovPara.lPos(0, i) = m_MovPara.lPos(1, i)
                m_MovPara.lAng(0, i) = m_MovPara.lEndAng(i)
            End If
            SingleData(i) = m_MovPara.lPos(0, i) / CSng(mc_Long)
            SingleData1(i) = m_MovPara.lAng(0, i) / CSng(mc_Long)
        Next i
        ' The positioner path runs only with ext set and a valid PosiFrame. It replaces x, y and z
        ' with a position transformed from the positioner's local frame.
        If ext = True And m_cReplayM2.PosiFrame <> -1 Then
            Dim sin(2) As Single
            Dim cout(2) As Single
            Dim nowVec(2) As Single
            Dim nowRotVec(2) As Single '姿态向量，mm
            Dim newDirec As Microsoft.DirectX.Vector3
            Dim AxisCount As Integer

            For AxisCount = 0 To 2
                nowVec(AxisCount) = 0
            Next AxisCount

            If m_MovPara.lNowCount < m_MovPara.lEndCount Then
                For AxisCount = 0 To 2
                    m_MovPara.SyncXyz(0, AxisCount) = m_MovPara.SyncXyz(0, AxisCount) + m_MovPara.SyncaddXyz(0, AxisCount) * m_MovPara.deltaAddCount / m_MoveRatio
                    ' nowVec carries the increment direction, and it stays zero on the final step.
                    nowVec(AxisCount) = m_MovPara.SyncaddXyz(0, AxisCount)
                Next AxisCount
            Else
                For AxisCount = 0 To 2
                    m_MovPara.SyncXyz(0, AxisCount) = m_MovPara.SyncXyz(1, AxisCount)
                Next AxisCount
            End If

            For AxisCount = 0 To 2
                sin(AxisCount) = m_MovPara.SyncXyz(0, AxisCount) / mc_Long
            Next AxisCount


            ' The local position and direction are converted to robot coordinates, and the rotated
            ' direction feeds the weave matrix.
            frmView.Instance.TransPosLocalToRobot(m_cReplayM2.PosiFrame, sin, cout)
            frmView.Instance.RotVecLocalToRobot(m_cReplayM2.PosiFrame, nowVec, nowRotVec)
            newDirec.X = nowRotVec(0)
            newDirec.Y = nowRotVec(1)
            newDirec.Z = nowRotVec(2)

            For i = 1 To 3
                SingleData(i) = cout(i - 1)
            Next i

            m_MovPara.weav.mat = calMatWeave(newDirec)
            ' m_cReplayM2 is driven in the order set, compute, get, and then PosiWeave runs on the
            ' result.
            m_cReplayM2.SetmoveParam()
            m_cReplayM2.WeaveCmp()
            m_cReplayM2.GetmoveParam()
            PosiWeave()
        End If
        If m_MovPara.weld.bDoWeav Then
            For i = 1 To 3
                ' The weave offset is added after any frame transform, so it applies in base
                ' coordinates; orientation entries 4 to 6 are untouched.
                SingleData(i) = SingleData(i) + m_MovPara.weav.addVecToBase(i - 1)
            Next i
        End If

        With g_RobotKinematic(g_RobotGroup, 0)
            .sp = CByte(m_MovPara.lAng(1, 0))
            .x = CDbl(SingleData(1)) / 1000
            .y = CDbl(SingleData(2)) / 1000
            .z = CDbl(SingleData(3)) / 1000
            .a = CDbl(SingleData(4))
            .b = CDbl(SingleData(5))
            .c = CDbl(SingleData(6))
            '求正方向解
            If .Cbtop(isPosGet) Then
                For i = 0 To 5
                    g_RobotPosition(g_RobotGroup, i) = .angle(i)
                Next i
            Else
                Return False
            End If
        End With

        If Not (m_MovPara.lNowCount < m_MovPara.lEndCount) Then
            Dim AReg As Integer
            Dim tmpTypeName As String = g_XmlIO.GetInstTypeName(g_XmlIO.GetJobIndexByNumber(m_JobNumber), m_MovPara.stepNum)

            ' Only on the final step, a PosGet instruction stores the current position strings
            ' into register AReg. An empty AReg attribute returns False.
            If tmpTypeName = "PosGet" Then
                Dim strTmp As String

                strTmp = g_XmlIO.GetTypeAttribute(g_XmlIO.GetJobIndexByNumber(m_JobNumber), m_MovPara.stepNum, "PosGet", "AReg")
                If strTmp = "" Then
                    Return False ' Check 不光有Instruction，还有PosSet信息
                End If

                AReg = CInt(strTmp)
                m_bPause = False
                SetRegister(CType(Microsoft.VisualBasic.Compatibility.VB6.Support.CopyArray(getStringCurrentPosition()), String()), AReg, False)
            End If
        End If
        ' checkSpeed runs last, so a failure here returns False after the robot position has
        ' already been updated.
        If Not checkSpeed() Then
            Return False
        End If
        Return True
    End Function

#End Region ' Move
End Class
