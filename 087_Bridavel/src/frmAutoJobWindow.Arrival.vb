' Decides, during automatic job replay, whether the current motion has ended, and either advances
' weld interpolation or moves on to the next job step. checkArrive checks progress in m_MovPara.
' When a step or weld path is finished, it calls prepareToMove, preLoopWeld or
' m_cReplayM2.preLoopWeldM2 to set up the next segment. prepareToMove reads the instruction type
' for m_MovPara.stepNum, runs the matching preparation routine and then enables MoveTimer.
' autoScrollWeld keeps the weld-data window's step and path selection in step with m_StepNo and
' m_PathNo. STOPANDMOVESTART computes the shifted start point of one weld path and writes it into
' the shared robot and positioner position tables.
Imports System.Threading
Imports System.Math
Partial Friend Class frmAutoJobWindow
    Inherits System.Windows.Forms.Form

#Region " 移動中断処理 "

    ''' <summary>
    ''' 移動終了・継続を判定する
    ''' </summary>
    ''' <returns>継続する場合、False</returns>
    ''' <remarks></remarks>
    Private Function checkArrive() As Boolean
        ' check starts True, meaning "stop"; it is what the function returns when no branch
        ' returns earlier. ret receives the result of prepareToMove.
        Dim check As Boolean = True, ret As Boolean = False

        ' 探査作業の場合は中断しない
        If m_MovPara.InstTypeID = g_ITbl.mc_InstSrchSft Then
            ' Search-shift steps report the move as ended at once, so they skip every progress
            ' check below.
            Return True
        End If

        ' An instruction type of 0 or lower skips all handling, and the function returns check as
        ' True.
        If m_MovPara.InstTypeID > 0 Then 'NOP命令でない場合

            '移動中か
            If m_MovPara.lNowCount < m_MovPara.lEndCount Then
                ' While lNowCount is still below lEndCount, interpolation is still running, so
                ' False keeps the motion going.
                Return False
            End If

            '終了点か
            If m_MovPara.InstTypeID = g_ITbl.mc_InstEXMOVL And m_MovPara.weld.bMoveToBegin = True Then
                Dim for_middle As Single
                ' for_middle is the overshoot count scaled by m_MoveRatio. For example, an
                ' overshoot of 400 with a ratio of 2 gives 200; 200 * 5 = 1000 is not greater than
                ' 1000, so the step is re-prepared only if m_bMake is set or arc start is off.
                for_middle = (m_MovPara.lNowCount - m_MovPara.lEndCount) / m_MoveRatio
                If (for_middle * 5) > 1000 Or m_bMake = True Or m_MovPara.weld.bUseArcStart = False Then
                    ret = prepareToMove()  'MoveFlyにによる補間計算が終了したときの処理
                    ' prepareToMove returns False only when the instruction type ends as -1, and
                    ' in that case replay is reported as ended.
                    If ret = False Then
                        Return True
                    End If
                End If
                ' After this branch check is False, so the function reports continuing unless the
                ' continue/stop logic below returns otherwise.
                check = False
            ElseIf m_MovPara.InstTypeID = g_ITbl.mc_InstWeldGroup Then
                With m_MovPara.weld
                    If .StrType = "U" Then
                        ' For type "U" the weld ends only when both position axis 3 and angle axis
                        ' 9 have reached their end values. Until then False keeps moving.
                        If m_MovPara.lPos(0, 3) >= m_MovPara.lEndAng(3) And m_MovPara.lAng(0, 9) >= m_MovPara.lEndAng(9) Then
                            check = True
                        Else
                            Return False
                        End If
                    Else
                        ' pathNum 0 means no arc start. The path becomes 1, and HokanIndex skips
                        ' one point for a linear ("L") segment or two points for a circular ("C")
                        ' segment.
                        Select Case .pathNum
                            Case 0 'アークスタートなしのとき
                                .pathNum += 1
                                Select Case .PXMovTyp(.HokanIndex + 1)
                                    Case "L"
                                        .HokanIndex += 1
                                    Case "C"
                                        .HokanIndex += 2
                                End Select
                                preLoopWeld()   'プレイ再生にて分割処理を行う
                                Return False
                            Case Is > 0
                                ' The parity of pathNum sets the direction. Odd paths read segment
                                ' types from PXMovTyp and even paths from InvPXMovTyp, so
                                ' consecutive paths run in opposite directions.
                                Select Case (m_MovPara.weld.pathNum Mod 2)
                                    Case 0 '偶数の場合
                                        ' HokanIndex equal to HokanTotal means the path's last
                                        ' point is reached. If more paths remain, the next path
                                        ' starts from index 0; otherwise control falls through to
                                        ' the end-of-weld cleanup.
                                        If .HokanIndex = .HokanTotal Then
                                            If (.pathNum < .PathTotal) Then
                                                .pathNum += 1
                                                .HokanIndex = 0
                                                autoScrollWeld()
                                                Select Case .PXMovTyp(.HokanIndex + 1)
                                                    Case "L"
                                                        .HokanIndex += 1
                                                    Case "C"
                                                        .HokanIndex += 2
                                                End Select
                                                preLoopWeld()   'プレイ再生にて分割処理を行う
                                                Return False
                                            End If
                                        Else
                                            ' Still inside the path, so the index advances by the
                                            ' size of the next segment. For example, with segments
                                            ' L, C, L and HokanTotal 4, the index goes 0→1→3→4.
                                            Select Case .InvPXMovTyp(.HokanIndex + 1)
                                                Case "L"
                                                    .HokanIndex += 1
                                                Case "C"
                                                    .HokanIndex += 2
                                            End Select
                                            preLoopWeld()   'プレイ再生にて分割処理を行う
                                            Return False
                                        End If
                                    Case 1 '奇数の場合
                                        If .HokanIndex = .HokanTotal Then
                                            If (.pathNum < .PathTotal) Then
                                                .pathNum += 1
                                                .HokanIndex = 0
                                                autoScrollWeld()
                                                Select Case .InvPXMovTyp(.HokanIndex + 1)
                                                    Case "L"
                                                        .HokanIndex += 1
                                                    Case "C"
                                                        .HokanIndex += 2
                                                End Select
                                                preLoopWeld()   'プレイ再生にて分割処理を行う
                                                Return False
                                            End If
                                        Else
                                            Select Case .PXMovTyp(.HokanIndex + 1)
                                                Case "L"
                                                    .HokanIndex += 1
                                                Case "C"
                                                    .HokanIndex += 2
                                            End Select
                                            preLoopWeld()   'プレイ再生にて分割処理を行う
                                            Return False
                                        End If
                                End Select
                        End Select
                    End If
                    ' Reached when the last path or the "U" weld has finished. It closes the
                    ' weld-data window and resets the path state. m_PathNo is set to -1 so the
                    ' next autoScrollWeld selects the path again.
                    frmAutoWeldData.Instance.ReplayEnd = True
                    frmAutoWeldData.Instance.Close()
                    .pathNum = 0
                    .bPathStart = False
                    m_MovPara.weav.bAlterTorchVec = False
                    m_PathNo = -1
                End With
            End If

            ' WeldGroup2 hands interpolation to m_cReplayM2. If preLoopWeldM2 returns False when
            ' starting the next path, the weld is treated as finished.
            If m_MovPara.InstTypeID = g_ITbl.mc_InstWeldGroup2 Then
                With m_MovPara.weld
                    If .HokanIndex < .HokanTotal Then
                        'ループ補間処理終了してない時の処理
                        m_cReplayM2.preLoopWeldM2()
                        Return False
                    Else
                        If .pathNum < .PathTotal Then   ' パス数分まわす
                            .pathNum += 1
                            autoScrollWeld()

                            .HokanIndex = 0
                            Dim chk As Boolean
                            chk = m_cReplayM2.preLoopWeldM2()
                            If chk Then
                                Return False
                            End If
                        End If
                    End If
                    frmAutoWeldData.Instance.ReplayEnd = True
                    frmAutoWeldData.Instance.Close()
                    .pathNum = 0
                    .bPathStart = False
                    m_MovPara.weav.bAlterTorchVec = False
                    m_PathNo = -1
                End With
            End If

            ' Highlights the grid row of the step that has just ended and refreshes the view
            ' frame.
            VSFlexGrid1.ClearSelection()
            VSFlexGrid1.Rows(m_MovPara.stepNum).Selected = True
            frmView.Instance.setFrame()

            'クリックされた場合
            If m_MovPara.bContinue = True Then
                ' m_bStop is set by a Stop instruction in prepareToMove. It turns continuous
                ' running off and returns check, so replay halts at that step.
                If m_bStop = True Then    'HALTの実行中ならば
                    check = True
                    m_MovPara.bContinue = False
                Else
                    ' verdictAboutContinue may clear bContinue. Only when the flag is still set
                    ' does the motion carry on.
                    verdictAboutContinue()
                    If m_MovPara.bContinue = True Then    '継続と判断したのなら、
                        Return False
                    End If
                End If
            Else
                m_MovPara.bContinue = False  'コンテニューフラグをクリアする
                ' In single-step mode the move is stopped and the cursor advances one row. If the
                ' last row has already been reached, True is returned and the selection is left as
                ' it is.
                StopMove()                      '変数の初期化
                'カーソル位置設定
                If VSFlexGrid1.SelectedRows(0).Index + 1 > VSFlexGrid1.Rows.Count - 1 Then
                    Return True
                Else
                    m_MovPara.stepNum = VSFlexGrid1.SelectedRows(0).Index + 1 'stepNum =0スタートの配列なので+1
                    VSFlexGrid1.ClearSelection()
                    VSFlexGrid1.Rows(m_MovPara.stepNum).Selected = True
                    VSFlexGrid1.CurrentCell = VSFlexGrid1.Rows(m_MovPara.stepNum).Cells(0)
                    ' m_PrevStep records the new cursor step before the menu and teach-position
                    ' display are refreshed.
                    m_PrevStep = m_MovPara.stepNum
                    renewMenu()
                    RenewSelectTeachPosition()
                End If
                Return check
            End If
        End If
        Return check
    End Function

    ''' <summary>
    ''' Updates the weld-data window to show the current step and weld path. isAutoScroll is True
    ''' while these selection changes run, and any exception is shown in a message box.
    ''' </summary>
    Private Sub autoScrollWeld()
        Try

            isAutoScroll = True

            '//Current Step Display
            If m_StepNo <> m_MovPara.stepNum Then
                m_StepNo = m_MovPara.stepNum
                frmAutoWeldData.Instance.Grid1.ClearSelection()
                frmAutoWeldData.Instance.SetJobNumberStep(m_JobNumber, m_StepNo)
                frmAutoWeldData.Instance.Show()
                frmAutoWeldData.Instance.RenewGrid()
            End If


            ' Path selection is skipped for path 0 and while paused. Paths are 1-based and grid
            ' columns are 0-based, so path 1 selects column 0.
            If m_MovPara.weld.pathNum <> 0 And m_bPause = False Then
                m_bPause = False
                '//Current Path No. Display
                If m_PathNo <> m_MovPara.weld.pathNum Then
                    frmAutoWeldData.Instance.ResetSelect()
                    frmAutoWeldData.Instance.Show()
                    frmAutoWeldData.Instance.Grid1.ClearSelection()
                    frmAutoWeldData.Instance.Grid1.Rows(0).Cells(m_MovPara.weld.pathNum - 1).Selected = True
                    frmAutoWeldData.Instance.Grid1.CurrentCell = frmAutoWeldData.Instance.Grid1.Rows(0).Cells(m_MovPara.weld.pathNum - 1)
                    frmAutoWeldData.Instance.RenewSelect()
                    ' Remembering the path avoids reselecting the same cell on every call.
                    m_PathNo = m_MovPara.weld.pathNum
                End If
            End If
            isAutoScroll = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        End Try

    End Sub

    ''' <summary>
    ''' Sets up execution of the instruction at m_MovPara.stepNum and starts MoveTimer. It returns
    ''' False when the instruction type ends as -1 or when WeldGroup2 cannot start interpolation.
    ''' </summary>
    Private Function prepareToMove() As Boolean
        ' While paused, lNowCount and the replay state are kept, so a resumed move continues from
        ' where it stopped.
        If m_bPause = False Then
            m_MovPara.lNowCount = 0
            m_cReplayM2.InitProc()
        End If

        m_bStop = False

        ' The instruction type is re-read from the job data, so any earlier value in m_MovPara is
        ' replaced.
        m_MovPara.InstTypeID = CShort(g_XmlIO.GetInstID(g_XmlIO.GetJobIndexByNumber(m_JobNumber), m_MovPara.stepNum))
        m_StepNo = m_MovPara.stepNum

        Dim buf(), start As String
        Select Case m_MovPara.InstTypeID
            Case g_ITbl.mc_InstEXMOVJ
                preMoveAxes(True)
            Case g_ITbl.mc_InstEXMOVL
                preCmdExMoveLine()
            Case g_ITbl.mc_InstMOVL
                preCmdMoveLine()

            Case g_ITbl.mc_InstRegGet
                actMoveGETS()

            Case g_ITbl.mc_InstRegSet
                actMoveSET()

            Case g_ITbl.mc_InstWeldGroup
                getWeldHokanPathParameter()
                ' With the weld-data window open, replay starts at the first selected path; the
                ' window returns it 0-based, so 1 is added. "L" and "C" skip the first segment's
                ' one or two points. "U" resets pathNum to 0.
                If frmAutoWeldData.Instance.Visible = True Then
                    Dim t() As Integer
                    t = frmAutoWeldData.Instance.getSelectedPathNumbers()
                    m_MovPara.weld.pathNum = t(0) + 1
                    m_MovPara.weld.bMoveToBegin = False
                    Select Case m_MovPara.weld.StrType
                        Case "L"
                            m_MovPara.weld.HokanIndex = 1
                        Case "C"
                            m_MovPara.weld.HokanIndex = 2
                        Case "U"
                            m_MovPara.weld.HokanIndex = 1
                            m_MovPara.weld.pathNum = 0
                    End Select
                Else
                    NonDispWeldData()
                End If
                frmAutoWeldData.Instance.SetOpeEnable(False)

                Select Case m_MovPara.weld.StrType
                    Case "L"
                        autoScrollWeld()
                        preLoopWeld()    'Link Arc
                    Case "C"
                        autoScrollWeld()
                        preLoopWeld()    'Curve Line
                    Case "U"
                        autoScrollWeld()
                        preMoveWeldUp()    'RH-Weld
                End Select

            Case g_ITbl.mc_InstSrchSft
                preMoveSearch()
                MoveTeachPoint((m_JobNumber), m_StepNo)
                setSearchToolSift()

            Case g_ITbl.mc_InstJobCall
                actMoveCALL()

            Case g_ITbl.mc_InstJMOVE
                preMoveAxesVal()

            Case g_ITbl.mc_InstJump
                actMoveJUMP()

            Case g_ITbl.mc_InstLabel
                actMoveLABEL()

            Case g_ITbl.mc_InstOut
                actMoveDOUT()

            Case g_ITbl.mc_InstShiftCancel
                m_cReplayM2.ClrToolShift()
                actNonMoveInst()

            Case g_ITbl.mc_InstShiftSave
                actNonMoveInst()

            Case g_ITbl.mc_InstShiftLoad
                actNonMoveInst()

            Case g_ITbl.mc_InstLabelCall
                actNonMoveInst()

            Case g_ITbl.mc_InstStop
                actNonMoveInst()
                ' m_bStop makes checkArrive end continuous running after this step. Weld
                ' conditions are cleared, and PosiFrame is set to -1.
                m_bStop = True  '一時停止フラグをセットする
                '再生中のクリア
                m_cReplayM2.ClrWeldCond()
                m_cReplayM2.PosiFrame = -1

            Case g_ITbl.mc_InstKomMics
                actNonMoveInst()

            Case g_ITbl.mc_InstWeldGroup2
                Dim bChk As Boolean
                Try
                    ' A failure here is only reported, and preparation still goes on with the
                    ' selected path.
                    SetReplayM2()   ' パスパラメータの確定と補間点数の取得
                Catch e As Exception
                    MessageBox.Show(e.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                End Try
                If frmAutoWeldData.Instance.Visible = True Then
                    Dim t() As Integer
                    t = frmAutoWeldData.Instance.getSelectedPathNumbers()
                    m_MovPara.weld.pathNum = t(0) + 1
                    m_MovPara.weld.bMoveToBegin = False
                Else
                    NonDispWeldData()
                    ' Without the weld-data window, replay always starts from path 1.
                    m_MovPara.weld.pathNum = 1
                    m_MovPara.weld.bMoveToBegin = False
                End If
                frmAutoWeldData.Instance.SetOpeEnable(False)

                autoScrollWeld()

                bChk = m_cReplayM2.preLoopWeldM2()
                If bChk = False Then
                    Return False
                End If
            Case g_ITbl.mc_InstRegCal
                actRegCal()

            Case g_ITbl.mc_InstCountCal
                actCountCal()

            Case g_ITbl.mc_InstSetCount
                actSetCount()

            Case g_ITbl.mc_InstInter
                actNonMoveInst()

            Case g_ITbl.mc_InstToolShift
                actToolShift()

            Case g_ITbl.mc_WeldCond
                actWeld()

            Case g_ITbl.mc_CmdWeave
                actWeave()

            Case g_ITbl.mc_CmdSensor
                actNonMoveInst()

            Case g_ITbl.mc_InstSyncPosi
                actSyncPosi()

            Case g_ITbl.mc_WeldEnd
                actWeldEnd()
            Case g_ITbl.EX_ARC2
                ' EX_ARC2 and EX_ARC3 are executed only when preExArcCheck accepts the step.
                ' Otherwise MoveTimer is still started.
                If preExArcCheck(m_MovPara.stepNum) = True Then
                    actNonMoveInst()
                End If

            Case g_ITbl.EX_ARC3
                If preExArcCheck(m_MovPara.stepNum) = True Then
                    preCmdExArc3()
                End If

        End Select

        ' A handler may set the instruction type to -1. In that case the timer is not started, and
        ' the caller treats the replay as ended.
        If m_MovPara.InstTypeID = -1 Then
            Return False
        Else
            setCuurentAngle()
            MoveTimer.Enabled = True
            Return True
        End If

    End Function

    ''' <summary>
    ''' Loads weld path data for the current step from job index 0 into m_MovPara.weld. This
    ''' includes path count, last interpolation index, point list, segment types and their reversed
    ''' copies. It always returns True.
    ''' </summary>
    Function getWeldHokanPathParameter() As Boolean
        Dim i, cnt As Integer

        Dim buf As String = g_XmlIO.GetInstAttribute(0, m_MovPara.stepNum, g_DbList.USER_TEMPLATE.atr)

        m_MovPara.weld.PathTotal = g_XmlIO.GetWeldPathCount(0, m_MovPara.stepNum, False)
        ' The stored point count minus 1 gives the index of the last point, which checkArrive
        ' compares against HokanIndex.
        m_MovPara.weld.HokanTotal = g_XmlIO.GetInstAttribute(0, m_MovPara.stepNum, g_DbList.USER_TEMPLATE_POINT.atr) - 1

        '/* Move Spline Curve Para */
        m_MovPara.weld.PX = g_XmlIO.GetWeldDataPXByIndex(0, m_MovPara.stepNum)
        m_MovPara.weld.PXMovTyp = getHokanFromString(g_XmlIO.GetInstAttribute(0, m_MovPara.stepNum, g_DbList.USER_TEMPLATE_HOKAN.atr), 1)
        '逆ポインタ
        cnt = m_MovPara.weld.PX.Length - 1
        ' InvPX is the point list in reverse order, grown one element at a time. For example, with
        ' three points InvPX(0) = PX(2) and InvPX(2) = PX(0).
        For i = 0 To cnt
            ReDim Preserve m_MovPara.weld.InvPX(i)
            m_MovPara.weld.InvPX(i) = m_MovPara.weld.PX(m_MovPara.weld.PX.Length - 1 - i)
        Next
        ' The same attribute string is parsed with direction -1, giving the segment types for
        ' reverse-direction paths.
        m_MovPara.weld.InvPXMovTyp = getHokanFromString(g_XmlIO.GetInstAttribute(0, m_MovPara.stepNum, g_DbList.USER_TEMPLATE_HOKAN.atr), -1)

        m_MovPara.weld.StrType = g_XmlIO.GetInstAttribute(0, m_MovPara.stepNum, g_DbList.USER_MOVETYPE.atr) 'Spline Move

        Return True
    End Function

#End Region

#Region "シフト座標設定"

    ''' <summary>
    ''' パスを指定し、始点位置座標へ移動する
    ''' </summary>
    ''' <param name="path"></param>
    ''' <remarks></remarks>
    Public Function STOPANDMOVESTART(ByVal path As Integer) As Boolean
        ' Stops the current motion and computes the shifted start point of the given weld path. It
        ' writes the robot joint angles and positioner axes into the shared position tables and
        ' returns False on any lookup or kinematics failure.
        m_bPause = False    '一時停止フラグを初期化する

        StopMove()          '移動を止める

        Dim Tmp As String = ""
        Dim WeldPx() As String = New String(17) {} '-----新しい位置座標
        Dim WeldNowPx() As String = New String(17) {} '-----カレント位置座標

        Dim PosArr(1, 17) As String '-----シフト計算後の位置座標
        Dim i As Integer

        Dim lngStepNo As Integer = m_StepNo
        Dim jbi As Integer = g_XmlIO.GetJobIndexByNumber(m_JobNumber)
        ' The instruction type comes from m_StepNo, not m_MovPara.stepNum.
        Dim i_p As Integer = g_XmlIO.GetInstID(jbi, lngStepNo)

        '//シフト対象の座標配列を取得する
        If i_p = g_ITbl.mc_InstWeldGroup2 Then
            ' For WeldGroup2, both the target coordinates and the current coordinates come from
            ' GetWeldPosM2.
            If GetWeldPosM2(path, WeldPx, WeldNowPx) = False Then
                Return False
            End If
        Else
            With m_MovPara.weld
                Dim Index() As Integer
                ' Index(0) is the register holding the new position, and Index(1) is the register
                ' holding the current position.
                Index = g_XmlIO.getRegisterNumber(g_XmlIO.GetJobIndexByNumber(m_JobNumber), m_StepNo, path)

                If getStringPXPosition(Index(0), WeldPx) = False Then     '指定部分の座標を取得する
                    Return False
                End If
                If getStringPXPosition(Index(1), WeldNowPx) = False Then
                    Return False
                End If
                ' When p_Ireg is True for either register, the function returns False without
                ' moving.
                If p_Ireg(Index(0)) Then
                    Return False
                End If
                If p_Ireg(Index(1)) Then
                    Return False
                End If
            End With
        End If

        ' Row 0 of PosArr holds the target coordinates and row 1 the current ones; preShiftLine
        ' receives both.
        For i = 0 To 17
            PosArr(0, i) = WeldPx(i)
            PosArr(1, i) = WeldNowPx(i)
        Next
        ' Path numbers below 1 are raised to 1 before the shift parameters are looked up.
        If path < 1 Then path = 1
        m_shiftPara = getWeldPara(m_StepNo, path)

        preShiftLine(PosArr, m_shiftPara)

        ' Only row 0, the shifted target, is copied back. The current-position row is used only as
        ' input to the shift.
        For i = 0 To 17
            WeldPx(i) = PosArr(0, i)

        Next

        '--- ロボットの座標を取得する ---
        With g_RobotKinematic(g_RobotGroup, 0)
            .sp = CSng(WeldPx(0))
            ' X, Y and Z are divided by 1000, so a stored "1500" becomes 1.5. The spatial value
            ' and A, B, C are passed on unscaled.
            .x = CSng(WeldPx(1) / 1000)
            .y = CSng(WeldPx(2) / 1000)
            .z = CSng(WeldPx(3) / 1000)
            .a = CSng(WeldPx(4))
            .b = CSng(WeldPx(5))
            .c = CSng(WeldPx(6))
            ' cbtop converts the pose to joint angles. On success, six joint angles fill slots
            ' 0–5, and coordinates 7–9 go straight into slots 6–8.
            If .cbtop(True) Then

                For i = 0 To 5
                    g_RobotPosition(g_RobotGroup, i) = .angle(i)
                Next i
                g_RobotPosition(g_RobotGroup, 6) = CSng(WeldPx(7))
                g_RobotPosition(g_RobotGroup, 7) = CSng(WeldPx(8))
                g_RobotPosition(g_RobotGroup, 8) = CSng(WeldPx(9))
            Else
                Dim Msg As String
                Msg = My.Resources.ResourceManager.GetString("FA_AutoJobWindow_19")
                MessageBox.Show(Msg, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)

                ' Exit Function here returns the default False after the warning, and the
                ' positioner is left unchanged.
                Exit Function
            End If

        End With

        '--- ポジショナの座標を取得する ---
        With g_PositionerPosition
            ' Coordinates 10–15 become the six positioner axes of g_StatGroup.
            .SetValue(CSng(WeldPx(10)), g_StatGroup, 0)
            .SetValue(CSng(WeldPx(11)), g_StatGroup, 1)
            .SetValue(CSng(WeldPx(12)), g_StatGroup, 2)
            .SetValue(CSng(WeldPx(13)), g_StatGroup, 3)
            .SetValue(CSng(WeldPx(14)), g_StatGroup, 4)
            .SetValue(CSng(WeldPx(15)), g_StatGroup, 5)
        End With

        Return True
    End Function

#End Region
End Class
