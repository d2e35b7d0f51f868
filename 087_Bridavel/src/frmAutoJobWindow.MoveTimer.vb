' Plays back a job's moves step by step from a timer that is rearmed at 50 ms. Each tick measures
' the real gap since the previous tick to scale the step. It then checks the error flag and soft
' limits, advances the move counter through addCount (which feeds reflectTime to publish cycle and
' arc time), runs a move routine chosen by instruction type, and rearms until checkArrive reports
' arrival. preLoopWeld prepares each weld segment using the same odd/even pass rule the tick uses
' to pick the weld move. State is shared through m_MovPara, the form's time totals and global
' robot tables, while getSearchStartXYZ and getHokanFromString work on stored job data.
Option Strict Off
Option Explicit On
Imports Microsoft.DirectX
Partial Friend Class frmAutoJobWindow
	Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Prepares the next weld segment before the timer moves along it. Pass 0 sets up an approach
    ''' line to the first point. On later passes, the movement type at HokanIndex picks either a
    ''' line from the previous point or an arc through the two previous points, so HokanIndex must
    ''' be at least 1 for "L" and at least 2 for "C". Negative pathNum and other movement types
    ''' prepare nothing.
    ''' </summary>
    Private Sub preLoopWeld()

        Try

            Select Case m_MovPara.weld.pathNum

                Case 0

                    Dim strTemp As String = ""
                    Dim strStat() As String = Nothing

                    ' A failed lookup sets InstTypeID to -1, which MoveTimer_Tick treats as an
                    ' error on its next tick: it stops the motion and shows a warning.
                    If Not GetAregPos(m_MovPara.weld.PX(0), strStat) Then
                        m_MovPara.InstTypeID = -1
                        Exit Sub
                    End If
                    If Not preMoveLine(True, strStat, "F4") Then
                        Exit Sub
                    End If



                Case Is > 0

                    ' Even passes read the inverse arrays and odd passes the forward ones;
                    ' MoveTimer_Tick picks the movement type by the same parity rule, so the two
                    ' must stay in step.
                    If m_MovPara.weld.pathNum Mod 2 = 0 Then


                        Dim strType As String = m_MovPara.weld.InvPXMovTyp(m_MovPara.weld.HokanIndex)

                        Select Case strType

                            Case "L"

                                preMoveWeldLine(m_MovPara.weld.InvPX(m_MovPara.weld.HokanIndex - 1), m_MovPara.weld.InvPX(m_MovPara.weld.HokanIndex))


                            Case "C"

                                preMoveWeldArc(m_MovPara.weld.InvPX(m_MovPara.weld.HokanIndex - 2), m_MovPara.weld.InvPX(m_MovPara.weld.HokanIndex - 1), _
                                                m_MovPara.weld.InvPX(m_MovPara.weld.HokanIndex))

                        End Select



                    Else


                        Dim strType As String = m_MovPara.weld.PXMovTyp(m_MovPara.weld.HokanIndex)


                        Select Case strType

                            Case "L"

                                preMoveWeldLine(m_MovPara.weld.PX(m_MovPara.weld.HokanIndex - 1), m_MovPara.weld.PX(m_MovPara.weld.HokanIndex))


                            Case "C"

                                preMoveWeldArc(m_MovPara.weld.PX(m_MovPara.weld.HokanIndex - 2), m_MovPara.weld.PX(m_MovPara.weld.HokanIndex - 1), _
                                               m_MovPara.weld.PX(m_MovPara.weld.HokanIndex))

                        End Select


                    End If


            End Select

        Catch ex As Exception
            ' Exceptions are only shown to the user; no error state is set, so the tick still
            ' runs.
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        End Try

    End Sub
    ''' <summary>
    ''' Splits a string into one-character strings. Inv 1 returns them in order. Inv -1 keeps the
    ''' first character and reverses the rest, so "LLC" gives L, C, L. Any other Inv returns
    ''' Nothing. With Inv -1 the first element is read unconditionally, so the string must not be
    ''' empty.
    ''' </summary>
    Public Function getHokanFromString(ByVal len As String, ByVal Inv As Integer) As String()

        Dim time As String()
        Dim Ret As String()
        Dim i As Integer

        ReDim time(len.Length - 1)

        getHokanFromString = Nothing
        For i = 0 To len.Length - 1
            time(i) = len(i)
        Next i


        Select Case Inv
            Case -1
                ReDim Ret(len.Length - 1)
                Ret(0) = time(0)
                For i = 1 To len.Length - 1
                    Ret(i) = time(len.Length - i)
                Next
                getHokanFromString = Ret

            Case 1
                getHokanFromString = time

            Case Else

        End Select

    End Function

    ''' <summary>
    ''' Returns False after a specific warning if any of axes 6 to 8 exists in the current robot
    ''' group but has limit checking off, or if any of positions 6 to 8 lies outside its limits.
    ''' Checking stops at the first failure, and an exception returns False with no message.
    ''' </summary>
    Private Function checkSoftLimit() As Boolean
        Dim i As Short

        Try
            For i = 0 To 2
                If g_RobotAttribute(g_RobotGroup, i + 6).existAxis Then
                    If Not g_RobotAttribute(g_RobotGroup, i + 6).limitCheck Then
                        Dim strMess As String = My.Resources.FA_AutoJobWindow_27
                        MessageBox.Show(strMess, gMsgTitleWarning, MessageBoxButtons.OK, MessageBoxIcon.Error, _
                                        MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                        checkSoftLimit = False
                        Exit Function
                    End If
                End If
            Next i

            ' Position 6 is checked against limit index 0, 7 against 1 and 8 against 2; positions
            ' are read from row 0 of g_RobotPosition while the check above uses g_RobotGroup.
            If g_RobotPosition(0, 6) > g_RegData.SoftlimitMax(0) Then
                Dim strMess As String = My.Resources.FA_AutoJobWindow_28
                MessageBox.Show(strMess, gMsgTitleWarning, MessageBoxButtons.OK, MessageBoxIcon.Error, _
                                MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                checkSoftLimit = False
                Exit Function
            End If

            If g_RobotPosition(0, 6) < g_RegData.SoftlimitMin(0) Then
                Dim strMess As String = My.Resources.FA_AutoJobWindow_29
                MessageBox.Show(strMess, gMsgTitleWarning, MessageBoxButtons.OK, MessageBoxIcon.Error, _
                                MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                checkSoftLimit = False
                Exit Function
            End If

            If g_RobotPosition(0, 7) > g_RegData.SoftlimitMax(1) Then
                Dim strMess As String = My.Resources.FA_AutoJobWindow_30
                MessageBox.Show(strMess, gMsgTitleWarning, MessageBoxButtons.OK, MessageBoxIcon.Error, _
                                MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                checkSoftLimit = False
                Exit Function
            End If

            If g_RobotPosition(0, 7) < g_RegData.SoftlimitMin(1) Then
                Dim strMess As String = My.Resources.FA_AutoJobWindow_31
                MessageBox.Show(strMess, gMsgTitleWarning, MessageBoxButtons.OK, MessageBoxIcon.Error, _
                                MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                checkSoftLimit = False
                Exit Function
            End If

            If g_RobotPosition(0, 8) > g_RegData.SoftlimitMax(2) Then
                Dim strMess As String = My.Resources.FA_AutoJobWindow_32
                MessageBox.Show(strMess, gMsgTitleWarning, MessageBoxButtons.OK, MessageBoxIcon.Error, _
                                MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                checkSoftLimit = False
                Exit Function
            End If

            If g_RobotPosition(0, 8) < g_RegData.SoftlimitMin(2) Then
                Dim strMess As String = My.Resources.FA_AutoJobWindow_33
                MessageBox.Show(strMess, gMsgTitleWarning, MessageBoxButtons.OK, MessageBoxIcon.Error, _
                                MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                checkSoftLimit = False
                Exit Function
            End If

            checkSoftLimit = True

        Catch ex As Exception
            checkSoftLimit = False
        End Try
    End Function

    ''' <summary>
    ''' Advances the move counter by one tick and adds the step to the time totals. Outside make
    ''' mode the step is m_MoveRatio × moveRatio × delayCorrectRatio × 10. With all ratios at 1 that
    ''' is 10, and a 40 ms tick (ratio 0.8) gives 8. The result is stored in an Integer, so
    ''' fractional steps are rounded.
    ''' </summary>
    Private Sub addCount()
        Dim deltaDummy As Integer


        If m_bMake Then
            ' Make mode jumps straight to lEndCount without updating deltaAddCount, so the totals
            ' below receive the step left from the previous call.
            deltaDummy = m_MovPara.lEndCount
            m_MovPara.lNowCount = deltaDummy
        Else
            deltaDummy = (m_MoveRatio * m_MovPara.moveRatio * m_MovPara.delayCorrectRatio) * 50 / 5

            ' Weld-up moves in the weld group add the step without clamping to lEndCount, and
            ' return before the time totals and reflectTime are updated.
            If m_MovPara.weld.StrType = "U" And m_MovPara.InstTypeID = g_ITbl.mc_InstWeldGroup Then
                m_MovPara.lNowCount = m_MovPara.lNowCount + deltaDummy
                Exit Sub
            Else
                ' The last step is clamped: with lNowCount 95, lEndCount 100 and a step of 10,
                ' deltaAddCount becomes 5 and lNowCount 100.
                If (m_MovPara.lNowCount + deltaDummy) < m_MovPara.lEndCount Then
                    m_MovPara.deltaAddCount = deltaDummy
                    m_MovPara.lNowCount = m_MovPara.lNowCount + deltaDummy
                Else
                    m_MovPara.deltaAddCount = m_MovPara.lEndCount - m_MovPara.lNowCount
                    m_MovPara.lNowCount = m_MovPara.lEndCount
                End If
            End If
        End If


        Dim arcflag As Boolean
        arcflag = False

        m_TotalTime = m_TotalTime + m_MovPara.deltaAddCount
        ' Both weld group types count as arc time; other instructions count only while
        ' m_cReplayM2.weldFlg is set, and arcflag keeps a weld instruction from being added twice.
        If m_MovPara.InstTypeID = g_ITbl.mc_InstWeldGroup Then
            m_ArcTime = m_ArcTime + m_MovPara.deltaAddCount
            arcflag = True
        End If
        If m_MovPara.InstTypeID = g_ITbl.mc_InstWeldGroup2 Then
            m_ArcTime = m_ArcTime + m_MovPara.deltaAddCount
            arcflag = True
        End If

        If Not arcflag And m_cReplayM2.weldFlg Then
            m_ArcTime = m_ArcTime + m_MovPara.deltaAddCount
        End If

        Call reflectTime()
    End Sub


    ''' <summary>
    ''' Clears make mode and the continue flag, then calls StopMove; MoveTimer_Tick calls this on
    ''' both of its error paths before warning the user.
    ''' </summary>
    Private Sub stopMovingByTheError()
        m_bMake = False
        m_MovPara.bContinue = False

        Call StopMove()

    End Sub


    ''' <summary>
    ''' The timer is disabled on entry so a slow step cannot overlap the next tick. It is rearmed
    ''' only when a move step succeeds and the target is not yet reached. Error and arrival paths
    ''' leave it off and re-enable operation through SetOpeEnable(True, 1).
    ''' </summary>
    Private Sub MoveTimer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MoveTimer.Tick
        Dim flg As Boolean
        Dim newTime As DateTime


        newTime = DateTime.Now

        m_MovPara.delayCorrectRatio = 1.0

        If Not m_preDateTime.HasValue Then
            m_preDateTime = newTime
        Else

            Dim ts As TimeSpan


            ts = (newTime - m_preDateTime).Value
            m_preDateTime = newTime

            ' ts.Milliseconds is the millisecond part of the span, not its total. Below 100, the
            ' ratio is that part over the nominal 50 ms, so a 75 ms gap gives 1.5 and a 30 ms gap
            ' gives 0.6; otherwise the ratio stays 1.0 for addCount.
            If Math.Abs(ts.Milliseconds) < 100 Then
                m_MovPara.delayCorrectRatio = ts.Milliseconds / 50

            End If
        End If


        MoveTimer.Enabled = False
        frmView.Instance.DisplayLastMotion(False, False)

        ' With InstTypeID 0 no move step runs; only arrival is checked and the timer is not
        ' rearmed.
        If m_MovPara.InstTypeID = 0 Then

            If checkArrive() Then
                Call SetOpeEnable(True, 1)
            End If


        Else

            If m_MovPara.InstTypeID = -1 Then
                Call stopMovingByTheError()
                MessageBox.Show(Utility.GetResStr("APstr02037"), "MoveTimer", MessageBoxButtons.OK, _
                                MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                SetOpeEnable(True, 1)
                Exit Sub
            End If

            If checkSoftLimit() = False Then
                Call SetOpeEnable(True, 1)
                Exit Sub
            End If

            addCount()


            setMoveMenuStatus(True)


            actWeaving()

            actMoveBaseAndPositioner()

            ' flg stays False unless a branch sets it, so an instruction type or search type not
            ' matched here takes the error path below.
            Select Case m_MovPara.InstTypeID

                Case g_ITbl.mc_InstEXMOVJ
                    flg = actMoveAxes()


                Case g_ITbl.mc_InstEXMOVL
                    flg = actMoveLine(True)

                Case g_ITbl.mc_InstMOVL
                    flg = actMoveLine(False)



                Case g_ITbl.mc_InstWeldGroup


                    If m_MovPara.weld.StrType = "U" Then
                        flg = actMoveWeldUp()

                    Else

                        ' The movement type is picked by the same pass parity as in preLoopWeld;
                        ' pass 0 is the approach prepared there, so it runs as a line whatever the
                        ' segment type.
                        Select Case If(m_MovPara.weld.pathNum > 0 AndAlso m_MovPara.weld.pathNum Mod 2 = 0, _
                                       m_MovPara.weld.InvPXMovTyp(m_MovPara.weld.HokanIndex), _
                                       m_MovPara.weld.PXMovTyp(m_MovPara.weld.HokanIndex))

                            Case "L"

                                Select Case m_MovPara.weld.pathNum
                                    Case 0
                                        flg = actMoveLine(True)

                                    Case Is > 0
                                        flg = actMoveWeldLine()

                                End Select


                            Case "C"

                                Select Case m_MovPara.weld.pathNum
                                    Case 0
                                        flg = actMoveLine(True)

                                    Case Is > 0
                                        flg = actMoveWeldArc()

                                End Select


                        End Select

                    End If


                Case g_ITbl.mc_InstSrchSft

                    Dim fContinue(12) As Single
                    Dim fParam(6) As Single
                    Select Case m_MovPara.Search.TypeName
                        Case g_ITbl.m_SrchSft.mc_TypeNameOneDir,
                             g_ITbl.m_SrchSft.mc_TypeNameDown1,
                             g_ITbl.m_SrchSft.mc_TypeNameDown2,
                             g_ITbl.m_SrchSft.mc_TypeNameHorizontal1,
                             g_ITbl.m_SrchSft.mc_TypeNameHorizontal2,
                             g_ITbl.m_SrchSft.mc_TypeNameWidth

                            SetOpeEnable(False, 2)
                            flg = clsInpComm.actMoveSearch(True, m_MovPara.Search.TypeID, m_MovPara.Search.DirVec, m_MovPara.Search.Speed, m_MovPara.Search.Back, m_MovPara.Search.Max, fContinue, fParam)
                            ' On success the measured search results are written to this step of
                            ' the job and the job is marked as edited.
                            If flg Then
                                g_XmlIO.setSearchParam(0, m_StepNo, m_MovPara.Search.TypeName, fContinue, fParam)
                                frmAutoJobList.Instance.g_bEditJob = True
                            End If
                        Case g_ITbl.m_SrchSft.mc_TypeNameStick1,
                             g_ITbl.m_SrchSft.mc_TypeNameStick2
                            SetOpeEnable(False, 2)
                            flg = clsInpComm.actMoveSearchStick(True, m_MovPara.Search.TypeID, m_MovPara.Search.DirVec, m_MovPara.Search.Speed, _
                                                 m_MovPara.Search.MaxDownDir, m_MovPara.Search.Back, m_MovPara.Search.Dtct, m_MovPara.Search.Feed, m_MovPara.Search.MaxCrossDir, m_MovPara.Search.Check, fContinue, fParam)
                            If flg Then
                                g_XmlIO.setSearchParam(0, m_StepNo, m_MovPara.Search.TypeName, fContinue, fParam)
                                frmAutoJobList.Instance.g_bEditJob = True
                            End If
                        Case g_ITbl.m_SrchSft.mc_TypeNameStick3,
                             g_ITbl.m_SrchSft.mc_TypeNameStick4
                            SetOpeEnable(False, 2)
                            flg = clsInpComm.actMoveSearchStick2(True, m_MovPara.Search.TypeID, m_MovPara.Search.DirVec, m_MovPara.Search.Speed, _
                                                 m_MovPara.Search.MaxDownDir, m_MovPara.Search.Dtct, m_MovPara.Search.MaxCrossDir, fContinue, fParam)
                            If flg Then
                                g_XmlIO.setSearchParam(0, m_StepNo, m_MovPara.Search.TypeName, fContinue, fParam)
                                frmAutoJobList.Instance.g_bEditJob = True
                            End If
                    End Select


                Case g_ITbl.mc_InstJMOVE


                    flg = actMoveAxesVal()


                Case g_ITbl.mc_InstWeldGroup2

                    ' GetmovType 1 selects a line; any other value runs an arc.
                    If m_cReplayM2.GetmovType = 1 Then
                        flg = actMoveWeldLine()
                    Else
                        flg = actMoveWeldArc()
                    End If

                Case g_ITbl.EX_ARC3

                    flg = actMoveArc()

            End Select


            If flg = False Then
                MoveTimer.Enabled = False

                Call stopMovingByTheError()


                MessageBox.Show(Utility.GetResStr("APstr02037"), "MoveTimer", MessageBoxButtons.OK, _
                                MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)

                Call SetOpeEnable(True, 1)
                Exit Sub
            Else
                frmView.Instance.setFrame()

            End If

            ' Rearmed at a fixed 50 ms, the nominal gap that delayCorrectRatio is measured
            ' against.
            If checkArrive() Then
                Call SetOpeEnable(True, 1)
            Else

                MoveTimer.Interval = 50

                MoveTimer.Enabled = True
            End If

        End If


    End Sub

    ''' <summary>
    ''' Turns the count totals into H:MM strings for cycle time and arc time. Dividing by
    ''' m_MoveRatio and multiplying by 5 gives milliseconds: at ratio 1, each 50 ms tick adds 10
    ''' counts, which becomes 50. The three loops then yield seconds, minutes, and finally hours
    ''' with minutes.
    ''' </summary>
    Private Sub reflectTime()
        ' Static, so the previous strings survive between calls and the job data is written only
        ' when a value changes.
        Static lastTime(1) As String

        Dim iTime(1) As Integer
        Dim Dummy(1) As Object
        Dim rest(1) As Integer
        Dim minutes2(1) As Integer
        Dim sekobi(1) As Integer
        Dim sTime(1) As String

        Dim i As Short

        iTime(0) = m_TotalTime / m_MoveRatio * 5
        iTime(1) = m_ArcTime / m_MoveRatio * 5


        For i = 0 To 1
            sekobi(i) = iTime(i) Mod (1000)
            ' Dummy holds the unrounded quotient, so iTime becomes the seconds rounded to the
            ' nearest value when it is stored back; for example, 123600 ms gives 124.
            Dummy(i) = iTime(i) / 1000
            rest(i) = iTime(i) - Dummy(i) * 1000
            If rest(i) < 0 Then
                Dummy(i) = Dummy(i) - 1
            End If
            iTime(i) = Dummy(i)
            minutes2(i) = Dummy(i)
        Next i

        For i = 0 To 1
            ' CInt rounds to the nearest value, so the quotient can overshoot, and a negative
            ' remainder steps it back by one: 170 seconds gives 2.83, which rounds to 3 with a
            ' remainder of -10, so the result is 2 minutes.
            Dummy(i) = CInt(iTime(i) / 60)
            rest(i) = iTime(i) - Dummy(i) * 60
            If rest(i) < 0 Then
                Dummy(i) = Dummy(i) - 1
            End If
            iTime(i) = Dummy(i)
        Next i

        For i = 0 To 1
            Dummy(i) = CInt(iTime(i) / 60)
            rest(i) = iTime(i) - Dummy(i) * 60
            If rest(i) < 0 Then
                Dummy(i) = Dummy(i) - 1
                ' Here the remainder is corrected as well: 90 minutes gives 1.5, which rounds to 2
                ' with a remainder of -30, so the result is 1 hour and 30, shown as "1:30".
                rest(i) = CInt(rest(i) + 60)
            End If
            sTime(i) = Dummy(i) & ":" & rest(i).ToString("00")
        Next i

        ' A cycle time of "0:00" is never written, while arc time is written on any change.
        If lastTime(0) <> sTime(0) And sTime(0) <> "0:00" Then
            lastTime(0) = sTime(0)
            g_XmlIO.SetCycleTime(g_XmlIO.GetJobIndexByNumber(m_JobNumber), sTime(0))
            m_bChangeCycleTime = True
        End If
        If lastTime(1) <> sTime(1) Then
            lastTime(1) = sTime(1)
            g_XmlIO.SetArcTime(g_XmlIO.GetJobIndexByNumber(m_JobNumber), sTime(1))
        End If

    End Sub

    ''' <summary>
    ''' Computes a search's start point from its stored parameters. Elements 1 to 3 hold a position,
    ''' 7 to 9 a direction and 10 to 12 an offset in the frame built from that direction. The offset
    ''' is trimmed by search type, transformed by that frame's matrix and subtracted from the
    ''' position. The whole array is returned with elements 1 to 3 replaced.
    ''' </summary>
    Public Function getSearchStartXYZ(ByVal JobIndex As Integer, ByVal StepNo As Integer) As Single()
        Dim fXYZIJK(12) As Single
        Dim fCondition(6) As Single
        Dim vec As Vector3
        Dim mA As Matrix
        Dim InstTypeName As String

        Dim sftTypeID As Integer
        Dim p1 As Vector3, p2 As Vector3, p4 As Vector3, p5 As Vector3

        InstTypeName = g_XmlIO.GetInstTypeName(JobIndex, StepNo)


        sftTypeID = g_ITbl.m_SrchSft.getIndx(InstTypeName)

        g_XmlIO.getSearchAllParam(JobIndex, StepNo, fXYZIJK, fCondition)
        p5 = New Vector3(0, 0, 0)
        p1 = New Vector3(fXYZIJK(1), fXYZIJK(2), fXYZIJK(3))
        vec = New Vector3(fXYZIJK(7), fXYZIJK(8), fXYZIJK(9))
        p2 = New Vector3(fXYZIJK(10), fXYZIJK(11), fXYZIJK(12))

        vec = Vector3.Normalize(vec)

        mA = createSearchMatrix(vec)

        ' Each search type keeps some offset components and shifts them by a condition value; for
        ' OneDir, offset (10,3,4) with fCondition(1) 2 becomes (8,0,0). Types not listed keep the
        ' offset unchanged.
        With g_ITbl.m_SrchSft
            Select Case sftTypeID

                Case .mc_TypeIndexOneDir
                    p2.X = p2.X - fCondition(1)
                    p2.Y = 0
                    p2.Z = 0

                Case .mc_TypeIndexDown1
                    p2.X = p2.X
                    p2.Y = 0
                    p2.Z = 0

                Case .mc_TypeIndexDown2
                    p2.X = p2.X - fCondition(1)
                    p2.Y = 0
                    p2.Z = p2.Z - fCondition(1)

                Case .mc_TypeIndexHorizontal1, .mc_TypeIndexHorizontal2
                    p2.X = p2.X - fCondition(1)
                    p2.Y = 0
                    p2.Z = p2.Z - fCondition(1)

                Case .mc_TypeIndexStick1, .mc_TypeIndexStick2
                    p2.X = p2.X
                    p2.Y = 0
                    p2.Z = p2.Z + fCondition(3)

                Case g_ITbl.m_SrchSft.mc_TypeIndexWidth
                    p2.X = p2.X
                    p2.Y = 0
                    p2.Z = 0

                Case .mc_TypeIndexStick3, .mc_TypeIndexStick4
                    p2.X = p2.X
                    p2.Y = p2.Y
                    p2.Z = p2.Z + fCondition(3)

            End Select
        End With

        p4 = Vector3.TransformCoordinate(p2, mA)

        ' For example, if p4 comes out as (8,0,0), a stored position of (100,50,20) becomes
        ' (92,50,20).
        p5 = p1 - p4
        fXYZIJK(1) = p5.X
        fXYZIJK(2) = p5.Y
        fXYZIJK(3) = p5.Z

        Return fXYZIJK

    End Function

End Class
