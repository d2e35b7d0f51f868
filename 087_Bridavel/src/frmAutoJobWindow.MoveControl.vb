' Handles step playback for the auto-job form. getCurrentPos and getStringTargetPosition build
' position arrays: one from the live robot pose, one from a job step in g_XmlIO.
' getStringPXPosition and SetRegister read and write the GobalRegister.g_RegPX registers using
' that same 18-slot layout. menuMoveOneStep and menuMoveSequence call checkPause, then StopMove,
' then pick a grid row before prepareToMove runs. Pause state lives in m_bPause and the m_Prev*
' fields: StopMove saves progress into them while paused, and verdictAboutContinue restores it to
' resume a weld group. checkSpeed compares each joint's change against the baseline angles that
' setCuurentAngle stores.
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.DirectX
Imports System.Runtime.InteropServices
Imports System.Threading


Partial Friend Class frmAutoJobWindow
    Inherits System.Windows.Forms.Form

    'プレイバック



    Public Function getCurrentPos(ByRef Pos As Single()) As Boolean
        ' Returns False and leaves Pos unchanged when .Cptob is False; on success Pos gets 18
        ' values: SP, scaled X/Y/Z, A/B/C, robot axes 6 to 8, six positioner axes, a tandem flag
        ' and the torch number.
        Dim rs As Boolean = False
        Dim i As Integer
        Dim sTarget(17) As Single
        Dim lPositioner As Short
        Dim lToolNumber As Short

        ' setTool runs with tandem mode 1 or normal mode 0 and the group's torch number, and it
        ' does so before the joint angles are loaded and .Cptob is evaluated.
        If g_bTandem(g_RobotGroup) Then
            lPositioner = 1
        Else
            lPositioner = 0
        End If

        lToolNumber = g_TorchNo(g_RobotGroup)

        setTool(0, lToolNumber, lPositioner)

        With g_RobotKinematic(g_RobotGroup, 0)

            ' Loads the six robot joint angles into kinematic object 0 of the current group, so
            ' .Cptob is evaluated on the live joint values.
            For i = 0 To 5
                .angle(i) = g_RobotPosition(g_RobotGroup, i)
            Next

            If .Cptob Then
                sTarget(0) = .sp
                ' Only X, Y and Z are multiplied by 1000, so an x of 0.25 becomes 250; A, B and C
                ' are copied unscaled.
                sTarget(1) = .x * 1000
                sTarget(2) = .y * 1000
                sTarget(3) = .z * 1000
                sTarget(4) = .a
                sTarget(5) = .b
                sTarget(6) = .c
                ' Slots 7 to 9 come from robot position indices 6 to 8, and slots 10 to 15 come
                ' from the positioner group g_StatGroup instead of the robot group.
                sTarget(7) = g_RobotPosition(g_RobotGroup, 6)
                sTarget(8) = g_RobotPosition(g_RobotGroup, 7)
                sTarget(9) = g_RobotPosition(g_RobotGroup, 8)
                sTarget(10) = g_PositionerPosition(g_StatGroup, 0)
                sTarget(11) = g_PositionerPosition(g_StatGroup, 1)
                sTarget(12) = g_PositionerPosition(g_StatGroup, 2)
                sTarget(13) = g_PositionerPosition(g_StatGroup, 3)
                sTarget(14) = g_PositionerPosition(g_StatGroup, 4)
                sTarget(15) = g_PositionerPosition(g_StatGroup, 5)

                If g_bTandem(g_RobotGroup) Then
                    sTarget(16) = 1 'タンデム
                Else
                    sTarget(16) = 0 'ノーマル
                End If

                sTarget(17) = g_TorchNo(g_RobotGroup) 'モード
                ' Pos is replaced only on this branch, so a caller that receives False must not
                ' read Pos as a new pose.
                Pos = sTarget
                rs = True
            End If
        End With

        Return rs
    End Function

    Public Function getStringTargetPosition(Optional ByVal lStepNo As Integer = 0) As String()

        ' Returns 18 strings per step: EXMOVJ and EXMOVL fill SP to slot 15, MOVL fills slots 7 to
        ' 15 with zeros, and SrchSft fills slots 7 to 17 with zeros. For any other instruction ID,
        ' every element stays Nothing.
        Dim I As Short
        Dim rs(17) As String
        Dim sTarget(5) As Single
        Dim sToolName As String
        Dim Selected As Integer()
        Dim sPos As Vector3
        Dim sAng As Vector3
        Dim sSrchAng As Vector3
        Dim i_InstID As Short
        Dim lJobIndex As Integer
        Dim sInstType As String

        ' When m_OptSetpNon is False and no step number is passed, the first value from
        ' GetSelectedNumbers is used; when m_OptSetpNon is True, a zero lStepNo is used as it
        ' stands.
        If m_OptSetpNon = False Then
            If lStepNo = 0 Then
                Selected = VB6.CopyArray(GetSelectedNumbers())
                lStepNo = Selected(0)
            End If
        End If

        sToolName = g_XmlIO.GetJobNameByNumber(m_JobNumber)
        lJobIndex = g_XmlIO.GetJobIndexByNumber(m_JobNumber)
        i_InstID = g_XmlIO.GetInstID(lJobIndex, lStepNo)
        sInstType = g_XmlIO.GetInstTypeName(lJobIndex, lStepNo)
        If i_InstID = g_ITbl.mc_InstEXMOVJ _
            Or i_InstID = g_ITbl.mc_InstEXMOVL _
            Or i_InstID = g_ITbl.mc_InstMOVL Then
            'ポジションデータ
            sPos.X = clsCommFunc.ChgBraketed(g_XmlIO.GetTypeAttribute(lJobIndex, lStepNo, sInstType, "X"))
            sPos.Y = clsCommFunc.ChgBraketed(g_XmlIO.GetTypeAttribute(lJobIndex, lStepNo, sInstType, "Y"))
            sPos.Z = clsCommFunc.ChgBraketed(g_XmlIO.GetTypeAttribute(lJobIndex, lStepNo, sInstType, "Z"))
            sAng.X = clsCommFunc.ChgBraketed(g_XmlIO.GetTypeAttribute(lJobIndex, lStepNo, sInstType, "A"))
            sAng.Y = clsCommFunc.ChgBraketed(g_XmlIO.GetTypeAttribute(lJobIndex, lStepNo, sInstType, "B"))
            sAng.Z = clsCommFunc.ChgBraketed(g_XmlIO.GetTypeAttribute(lJobIndex, lStepNo, sInstType, "C"))

            '直線補間のポジションデータ
            If i_InstID = g_ITbl.mc_InstEXMOVJ _
                Or i_InstID = g_ITbl.mc_InstEXMOVL Then
                ' These two instructions also carry R, S and T, which go into slots 7 to 9, and U,
                ' V, W, J, K and L, which go into slots 10 to 15.
                sSrchAng.X = clsCommFunc.ChgBraketed(g_XmlIO.GetTypeAttribute(lJobIndex, lStepNo, sInstType, "R"))
                sSrchAng.Y = clsCommFunc.ChgBraketed(g_XmlIO.GetTypeAttribute(lJobIndex, lStepNo, sInstType, "S"))
                sSrchAng.Z = clsCommFunc.ChgBraketed(g_XmlIO.GetTypeAttribute(lJobIndex, lStepNo, sInstType, "T"))

                sTarget(0) = clsCommFunc.ChgBraketed(g_XmlIO.GetTypeAttribute(lJobIndex, lStepNo, sInstType, "U"))
                sTarget(1) = clsCommFunc.ChgBraketed(g_XmlIO.GetTypeAttribute(lJobIndex, lStepNo, sInstType, "V"))
                sTarget(2) = clsCommFunc.ChgBraketed(g_XmlIO.GetTypeAttribute(lJobIndex, lStepNo, sInstType, "W"))
                sTarget(3) = clsCommFunc.ChgBraketed(g_XmlIO.GetTypeAttribute(lJobIndex, lStepNo, sInstType, "J"))
                sTarget(4) = clsCommFunc.ChgBraketed(g_XmlIO.GetTypeAttribute(lJobIndex, lStepNo, sInstType, "K"))
                sTarget(5) = clsCommFunc.ChgBraketed(g_XmlIO.GetTypeAttribute(lJobIndex, lStepNo, sInstType, "L"))
            Else
                ' MOVL has none of these attributes, so zeros are written to keep slots 7 to 15
                ' filled.
                sSrchAng.X = 0
                sSrchAng.Y = 0
                sSrchAng.Z = 0

                sTarget(0) = 0
                sTarget(1) = 0
                sTarget(2) = 0
                sTarget(3) = 0
                sTarget(4) = 0
                sTarget(5) = 0
            End If
            ' SP goes through CByte, so a value outside 0 to 255 or a non-numeric value raises an
            ' error before the array is returned.
            rs(0) = CByte(g_XmlIO.GetTypeAttribute(lJobIndex, lStepNo, sInstType, "SP"))
            rs(1) = sPos.X
            rs(2) = sPos.Y
            rs(3) = sPos.Z
            rs(4) = sAng.X
            rs(5) = sAng.Y
            rs(6) = sAng.Z
            rs(7) = sSrchAng.X
            rs(8) = sSrchAng.Y
            rs(9) = sSrchAng.Z

            For I = 0 To 5
                rs(10 + I) = sTarget(I)
            Next

            ' Assigning 0 to a String element stores "0", so slots 16 and 17 hold text zeros.
            rs(16) = 0
            rs(17) = 0
        End If

        ' SrchSft reads its attributes with GetInstAttribute rather than GetTypeAttribute, and
        ' only position, angle and SP are taken from the step.
        If i_InstID = g_ITbl.mc_InstSrchSft Then
            'ポジションデータ
            sPos.X = clsCommFunc.ChgBraketed(g_XmlIO.GetInstAttribute(lJobIndex, lStepNo, "X"))
            sPos.Y = clsCommFunc.ChgBraketed(g_XmlIO.GetInstAttribute(lJobIndex, lStepNo, "Y"))
            sPos.Z = clsCommFunc.ChgBraketed(g_XmlIO.GetInstAttribute(lJobIndex, lStepNo, "Z"))
            sAng.X = clsCommFunc.ChgBraketed(g_XmlIO.GetInstAttribute(lJobIndex, lStepNo, "A"))
            sAng.Y = clsCommFunc.ChgBraketed(g_XmlIO.GetInstAttribute(lJobIndex, lStepNo, "B"))
            sAng.Z = clsCommFunc.ChgBraketed(g_XmlIO.GetInstAttribute(lJobIndex, lStepNo, "C"))


            rs(0) = CByte(g_XmlIO.GetInstAttribute(lJobIndex, lStepNo, "SP"))
            rs(1) = sPos.X
            rs(2) = sPos.Y
            rs(3) = sPos.Z
            rs(4) = sAng.X
            rs(5) = sAng.Y
            rs(6) = sAng.Z
            rs(7) = 0
            rs(8) = 0
            rs(9) = 0

            For I = 10 To 17
                rs(I) = 0
            Next
        End If
        Return VB6.CopyArray(rs)
    End Function

    Public Function getStringPXPosition(ByVal iPX As Short, ByRef PosData As String()) As Boolean
        ' Copies register iPX into PosData in the slot order that SetRegister reads from strPos.
        ' The result is IsSetData, which SetRegister sets to True, so an unwritten register
        ' returns False along with whatever its fields hold.
        Dim rs(17) As String

        '----------- Position Data ------------------------
        rs(0) = GobalRegister.g_RegPX(iPX).RobotSP
        rs(1) = GobalRegister.g_RegPX(iPX).RobotX
        rs(2) = GobalRegister.g_RegPX(iPX).RobotY
        rs(3) = GobalRegister.g_RegPX(iPX).RobotZ
        rs(4) = GobalRegister.g_RegPX(iPX).RobotA
        rs(5) = GobalRegister.g_RegPX(iPX).RobotB
        rs(6) = GobalRegister.g_RegPX(iPX).RobotC
        rs(7) = GobalRegister.g_RegPX(iPX).BaseX
        rs(8) = GobalRegister.g_RegPX(iPX).BaseY
        rs(9) = GobalRegister.g_RegPX(iPX).BaseZ
        rs(10) = GobalRegister.g_RegPX(iPX).Station1
        rs(11) = GobalRegister.g_RegPX(iPX).Station2
        rs(12) = GobalRegister.g_RegPX(iPX).Station3
        rs(13) = GobalRegister.g_RegPX(iPX).Station4
        rs(14) = GobalRegister.g_RegPX(iPX).Station5
        rs(15) = GobalRegister.g_RegPX(iPX).Station6
        rs(16) = GobalRegister.g_RegPX(iPX).TorchType
        rs(17) = GobalRegister.g_RegPX(iPX).Torch

        PosData = VB6.CopyArray(rs)
        Return GobalRegister.g_RegPX(iPX).IsSetData
    End Function

    Private Function getExistAxis() As Short
        ' Builds an axis-presence bitmask: 512 when all six robot axes exist, 256, 128 and 64 for
        ' base axes 0 to 2, and 32 down to 1 for station axes 0 to 5. For example, a full robot
        ' with base axis 0 and stations 0 and 1 gives 512+256+32+16 = 816.
        Dim rs As Short
        Dim bResult As Boolean
        Dim i As Short

        'get axis exist
        rs = 0
        'ロボット
        bResult = True
        For i = 0 To 5
            ' One missing robot axis drops the whole 512 bit; robot axes have no individual bits.
            If g_RobotAttribute(g_RobotGroup, i).existAxis = False Then
                bResult = False
                Exit For
            End If
        Next i
        If bResult Then rs = rs + 512
        'ベース
        For i = 0 To 2
            If g_BaseAttribute(g_RobotGroup, i).existAxis Then
                ' 512 / 2^(i+1) yields exact powers of two, so the CShort conversion is exact and
                ' no two axes share a bit.
                rs = CShort(rs + 512 / 2 ^ CDbl(i + 1))
            End If
        Next i
        'ステーション
        For i = 0 To 5
            If g_PositionerAttribute(g_StatGroup, i).existAxis Then
                rs = CShort(rs + 64 / 2 ^ CDbl(i + 1))
            End If
        Next i

        Return rs
    End Function

    Private Sub checkPause()
        'ポーズから移動するときは位置を保持する
        If m_bPause Then
            ' The pause is dropped when nothing is selected or the selection has moved off
            ' m_PrevStep; otherwise the saved weld path state is kept so playback can resume at
            ' the same step.
            If VSFlexGrid1.SelectedCells.Count = 0 OrElse Me.VSFlexGrid1.SelectedCells.Item(0).RowIndex <> m_PrevStep Then
                m_bPause = False
                ' Resetting the path number and start flags makes the next move begin the weld
                ' path from the start instead of resuming it.
                m_MovPara.weld.pathNum = 0
                m_MovPara.weld.bPathStart = False
                m_MovPara.weld.bMoveToBegin = False
                If g_DispCtrl.m_AutoWeldData Then frmAutoWeldData.Instance.Close()
            End If
        End If
    End Sub

    Public Sub SetPause()
        ' m_bPause is set before checkPause, so if the selection already differs from m_PrevStep
        ' the pause is cancelled at once.
        m_bPause = True

        checkPause()

        If Me.VSFlexGrid1.SelectedRows.Count <> 0 Then
            ' Takes the selected row as m_PrevStep; if the pause is still set, StopMove below
            ' overwrites m_PrevStep with m_MovPara.stepNum.
            m_PrevStep = Me.VSFlexGrid1.SelectedCells(0).RowIndex
        Else
            m_PrevStep = 0
        End If

        StopMove()
    End Sub

    Private Sub menuMoveOneStep()
        Dim bResult As Boolean

        ' While paused, the accumulated total and arc times are kept, so a resumed run continues
        ' its totals; a fresh run starts them at zero.
        If m_bPause Then
        Else
            m_bChangeCycleTime = False
            m_TotalTime = 0
            m_ArcTime = 0
        End If

        ' The required order is checkPause, then StopMove, then the step setup. checkPause must
        ' see the current selection, and StopMove saves progress only if the pause survived.
        checkPause()

        'stop Move
        StopMove()

        'get selected row
        m_MovPara.stepNum = VSFlexGrid1.SelectedRows(0).Index

        'Save Previous Step
        m_PrevStep = m_MovPara.stepNum

        'get inst id
        m_MovPara.InstTypeID = g_XmlIO.GetInstID(g_XmlIO.GetJobIndexByNumber(m_JobNumber), m_MovPara.stepNum)

        'set move menu status
        m_bMake = False

        ' Operations stay disabled while the move runs and are re-enabled here only when
        ' prepareToMove fails.
        SetOpeEnable(False, 1)
        bResult = prepareToMove()
        If bResult = False Then
            SetOpeEnable(True, 1)
            Exit Sub
        End If
    End Sub


    Private Sub menuMoveSequence()
        Dim newrow As Integer

        If m_bPause Then
        Else
            m_TotalTime = 0
            m_ArcTime = 0
            m_bChangeCycleTime = False
        End If
        checkPause()

        'stop move
        StopMove()

        'set move menu status
        m_bMake = False

        SetOpeEnable(False, 1)
        ' bIsStart makes verdictAboutContinue run the selected row itself first rather than the
        ' row after it.
        m_MovPara.bIsStart = True

        ' Example: with 5 grid rows and row 4 selected, newrow is 5, which exceeds 4, so a single
        ' step runs instead of a sequence.
        newrow = VSFlexGrid1.SelectedRows(0).Index + 1
        If newrow > (VSFlexGrid1.Rows.Count - 1) Then
            menuMoveOneStep()
        Else
            verdictAboutContinue()
        End If

    End Sub

    Public Sub SetRegister(ByVal strPos As String(), ByVal RegNo As Integer, _
                    Optional ByVal Ireg As Boolean = False)
        GobalRegister.g_RegPX(RegNo).RobotSP = CInt(strPos(0))

        GobalRegister.g_RegPX(RegNo).RobotX = CSng(strPos(1))
        GobalRegister.g_RegPX(RegNo).RobotY = CSng(strPos(2))
        GobalRegister.g_RegPX(RegNo).RobotZ = CSng(strPos(3))
        GobalRegister.g_RegPX(RegNo).RobotA = CSng(strPos(4))
        GobalRegister.g_RegPX(RegNo).RobotB = CSng(strPos(5))
        GobalRegister.g_RegPX(RegNo).RobotC = CSng(strPos(6))

        GobalRegister.g_RegPX(RegNo).BaseX = CSng(strPos(7))
        GobalRegister.g_RegPX(RegNo).BaseY = CSng(strPos(8))
        GobalRegister.g_RegPX(RegNo).BaseZ = CSng(strPos(9))

        GobalRegister.g_RegPX(RegNo).Station1 = CSng(strPos(10))
        GobalRegister.g_RegPX(RegNo).Station2 = CSng(strPos(11))
        GobalRegister.g_RegPX(RegNo).Station3 = CSng(strPos(12))
        GobalRegister.g_RegPX(RegNo).Station4 = CSng(strPos(13))
        GobalRegister.g_RegPX(RegNo).Station5 = CSng(strPos(14))
        GobalRegister.g_RegPX(RegNo).Station6 = CSng(strPos(15))

        GobalRegister.g_RegPX(RegNo).TorchType = CByte(strPos(16))
        GobalRegister.g_RegPX(RegNo).Torch = CByte(strPos(17))

        GobalRegister.g_RegPX(RegNo).IsSetData = True

        GobalRegister.g_RegPX(RegNo).Ireg = Ireg

    End Sub

    Public Sub MakeJobEnd()
        m_AutoJob = Nothing

        m_bMake = False

        StopMove()
    End Sub

    Private Sub verdictAboutContinue()

        Dim step_no As Integer()
        ' bContinue is False when the selected row is the last grid row, so that row runs as the
        ' final step.
        If VSFlexGrid1.SelectedRows(0).Index + 1 > VSFlexGrid1.Rows.Count - 1 Then
            m_MovPara.bContinue = False
        Else
            m_MovPara.bContinue = True
        End If

        ' InstTypeID is the one from the step prepared last; a paused weld group resumes here with
        ' MoveTimer enabled directly, and prepareToMove is not called.
        If m_bPause And m_MovPara.InstTypeID = g_ITbl.mc_InstWeldGroup Then
            '溶接中断の場合
            m_MovPara.stepNum = m_PrevStep
            m_MovPara.weld.pathNum = m_PrevPath
            m_MovPara.weld.HokanIndex = m_PrevHokan
            m_MovPara.lNowCount = m_PrevCnt
            Me.MoveTimer.Enabled = True

            If g_DispCtrl.m_AutoWeldData Then frmAutoWeldData.Instance.SetOpeEnable(False)
            SetOpeEnable(False, 1)
        Else
            step_no = VB6.CopyArray(GetSelectedNumbers())
            If m_MovPara.bContinue Then
                '直前に実行したｽﾃｯﾌﾟを加算する
                If m_MovPara.bIsStart Then
                    m_MovPara.stepNum = step_no(0)
                    m_MovPara.bIsStart = False
                Else
                    ' After the first step, playback advances from the selection; with row 3
                    ' selected, step 4 runs next.
                    m_MovPara.stepNum = step_no(0) + 1
                End If

                '選択状態のセルをリセット
                Me.VSFlexGrid1.ClearSelection()

                ' The selection moves to the step about to run, so the m_PrevStep comparison in
                ' checkPause matches the grid.
                Me.VSFlexGrid1.Rows(m_MovPara.stepNum).Selected = True
                Me.VSFlexGrid1.CurrentCell = Me.VSFlexGrid1.Rows(m_MovPara.stepNum).Cells(0)


                'Save Previous STep
                m_PrevStep = m_MovPara.stepNum

                m_PrevStep = m_MovPara.stepNum

                Me.VSFlexGrid1.ClearSelection()

                Me.VSFlexGrid1.Rows(m_PrevStep).Selected = True
            Else
                '選択状態のセルをリセット
                Me.VSFlexGrid1.ClearSelection()

                Me.VSFlexGrid1.Rows(step_no(0)).Selected = True
            End If

            If m_MovPara.bContinue Then
                ' If preparation fails, the sequence ends and operations are re-enabled; on
                ' success, the next call to this method continues the sequence.
                If prepareToMove() = False Then
                    StopMove()
                    m_MovPara.bContinue = False

                    SetOpeEnable(True, 1)
                End If
            Else
                ' On the last row only the selection is reset and movement stops.
                StopMove()
            End If
        End If
    End Sub

    Public Sub StopMove()

        ' Stopping always disables MoveTimer and clears the path-start and weave flags; the paused
        ' branch below may set those flags again.
        Me.MoveTimer.Enabled = False
        m_MovPara.weld.bPathStart = False
        m_MovPara.weld.bDoWeav = False

        'ポーズ
        If m_bPause Then
            ' Saves progress for verdictAboutContinue. bPathStart and bDoWeav are set back to True
            ' so a resumed weld group continues mid-path rather than restarting it.
            m_PrevStep = m_MovPara.stepNum
            m_PrevPath = m_MovPara.weld.pathNum
            m_PrevHokan = m_MovPara.weld.HokanIndex
            m_PrevCnt = m_MovPara.lNowCount

            m_MovPara.weld.bPathStart = True
            m_MovPara.weld.bDoWeav = True

            m_preDateTime = Nothing

            If m_PrevPath = 0 Then
            End If

            ' The weld data form's operations are re-enabled on pause only when that form is
            ' displayed and currently disabled.
            If g_DispCtrl.m_AutoWeldData And Not frmAutoWeldData.Instance.OpeEnable Then
                frmAutoWeldData.Instance.SetOpeEnable(True)
            End If

        End If

        ' -1 is the path number for "no current path", set on every stop.
        m_PathNo = -1

        'set move menu status
        Call setMoveMenuStatus(False)

    End Sub

    Public Function IsStopedMove() As Boolean
        Dim rs As Boolean = False
        'ストップ
        If m_MovPara.bContinue = False Then
            rs = True
        End If
        Return rs
    End Function

    Private Sub setMoveMenuStatus(ByVal bEnable As Boolean)
        Dim bPauseStatus As Boolean
        Dim bStopStatus As Boolean
        Dim sToolTipText As String
        Dim sToolName As String

        ' With no job loaded (number below 1), the title and menu states are left unchanged.
        If m_JobNumber < 1 Then Exit Sub

        sToolName = g_XmlIO.GetJobNameByNumber(m_JobNumber)

        ' In teach-align or make mode, both groups of controls are disabled whatever bEnable is.
        If g_DispCtrl.m_TeachAlign Or m_bMake Then
            bPauseStatus = False
            bStopStatus = False
        Else
            If bEnable Then
                ' Speed labels are resource keys: index 0 gives "APstr02018", 2 gives
                ' "APstr02020", 3 also gives "APstr02020" and 4 gives "APstr02021", so indices 2
                ' and 3 share a label.
                If m_SpeedIndex < 3 Then
                    sToolTipText = sToolName & "[" & Utility.GetResStr("APstr0" & CStr(2018 + m_SpeedIndex)) & "]"
                Else
                    sToolTipText = sToolName & "[" & Utility.GetResStr("APstr0" & CStr(2018 + m_SpeedIndex - 1)) & "]"
                End If

                ' The ratio appears in the title only from 5 upward, e.g. " x10".
                If m_MovPara.moveRatio >= 5 Then
                    sToolTipText = sToolTipText & " x" & CStr(m_MovPara.moveRatio)
                End If
                Me.Text = "[" & My.Resources.FA_AutoJobWindow_05 & m_JobNumber.ToString & "]" & "[" & sToolTipText & "]"
                bPauseStatus = False
                bStopStatus = True
            Else

                Me.Text = "[" & My.Resources.FA_AutoJobWindow_05 & m_JobNumber.ToString & "]" & "[" & g_XmlIO.GetJobNameByNumber(m_JobNumber) & "]"
                bPauseStatus = True
                bStopStatus = False
            End If
        End If

        ' Menu items 5 and 6 and _Btn4 follow bPauseStatus, while menu item 8 and _Btn5 follow
        ' bStopStatus, so the two groups are always in opposite states unless both are disabled.
        mnSubMove.Item((5)).Enabled = bPauseStatus
        mnSubMove.Item((6)).Enabled = bPauseStatus

        Me._Btn4.Enabled = bPauseStatus

        mnSubMove.Item((8)).Enabled = bStopStatus

        Me._Btn5.Enabled = bStopStatus
    End Sub

    Private Sub setCuurentAngle()
        Dim i As Integer

        ' m_sngPreAng is indexed from 1: element i holds joint i-1, matching the loop in
        ' checkSpeed.
        For i = 1 To 6
            m_sngPreAng(i) = g_RobotPosition(g_RobotGroup, i - 1)
        Next i
    End Sub

    Private Function checkSpeed() As Boolean
        Dim i As Byte
        Dim sngDeg As Single
        Dim sngMDeg As Single
        Dim sngAdd As Single
        Dim sngSpd(1) As Single

        ' Make mode and a zero deltaAddCount skip the check; the zero case also keeps the divisor
        ' below from being zero.
        If m_bMake Then Return True

        If m_MovPara.deltaAddCount = 0 Then Return True

        For i = 1 To 6

            sngSpd(0) = g_RobotPosition(g_RobotGroup, i - 1)
            sngSpd(1) = m_sngPreAng(i)

            sngMDeg = Math.Abs(sngSpd(0) - sngSpd(1))

            ' Change per unit of time, scaled by 1000. Example: a 0.5 change with deltaAddCount 20
            ' and m_MoveRatio 2 gives 0.5*1000/(20/2*5) = 10.
            sngAdd = sngMDeg * 1000 / (m_MovPara.deltaAddCount / m_MoveRatio * 5)

            ' MaxSpeed is indexed 1 to 6 like m_sngPreAng. The first joint over its limit shows
            ' the axis number, sets m_bPause and returns False, leaving later joints' baselines
            ' unchanged.
            If sngAdd > g_RegData.MaxSpeed(i) Then
                Dim sMessage As String = My.Resources.FA_AutoJobWindow_14
                Dim sTitle As String = My.Resources.FA_AutoJobWindow_15
                MessageBox.Show(sMessage & vbCrLf & i & sTitle, "checkSpeed", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                m_bPause = True
                Return False
            End If

            ' The baseline advances only for joints that passed, so the next check measures from
            ' the latest accepted angle.
            m_sngPreAng(i) = g_RobotPosition(g_RobotGroup, i - 1)

        Next i

        Return True

    End Function


End Class
