Option Strict Off
Option Explicit On
Imports Microsoft.DirectX

Partial Friend Class frmAutoJobWindow

    ''' <summary>
    ''' Locks (flg False) or frees the window's editing. mode 1: a move runs here, so the move
    ''' menu keeps Stop (item 8) and the stop button; mode 2: another window edits, so all is
    ''' locked. Freeing it brings the menus back to the selection's state.
    ''' </summary>
    Public Sub SetOpeEnable(ByVal flg As Boolean, Optional ByVal mode As Integer = 2)
        Dim i As Integer
        m_OpeEnable = flg
        mnEdit.Enabled = flg
        mnPosition.Enabled = flg
        VSFlexGrid1.Enabled = flg
        mnMove.Enabled = flg Or mode = 1
        For i = 0 To 6
            If i <> 4 Then mnSubMove.Item(i).Enabled = flg
        Next i
        mnSubMove.Item(8).Enabled = (Not flg) And mode = 1
        _Btn1.Enabled = flg
        _Btn2.Enabled = flg
        _Btn3.Enabled = flg
        _Btn4.Enabled = flg
        _Btn5.Enabled = (Not flg) And mode = 1
        _Btn6.Enabled = flg
        If flg Then renewMenu()
    End Sub

    ''' <summary>Copies position register no into reg; True when the register holds a position.</summary>
    Public Function GetPxData(ByVal no As Integer, ByRef reg As PXDATA) As Boolean
        If no < 0 OrElse no > UBound(GobalRegister.g_RegPX) Then Return False
        reg = GobalRegister.g_RegPX(no)
        Return reg.IsSetData
    End Function
    ' Registers of a weld arc in preMoveWeldArc: start, through point and the position now.
    Private ar() As String
    Private at() As String
    Private au() As String

    ''' <summary>The position (18 texts) of position register reg (a number or its text); False when it holds none.</summary>
    Public Function GetAregPos(ByVal reg As Object, ByRef pos() As String) As Boolean
        Dim n As Integer
        If reg Is Nothing OrElse Not Integer.TryParse(CStr(reg).Trim(), n) Then Return False
        If n < 0 OrElse n > UBound(GobalRegister.g_RegPX) Then Return False
        Return getStringPXPosition(CShort(n), pos)
    End Function

    ''' <summary>Teach points of all weld group 2 steps (their marks follow the steps' own).</summary>
    Public Function GetTeachCntM2() As Integer
        Dim n As Integer = 0
        If m_cPosInfo_M2 Is Nothing Then Return 0
        For Each p As clsWeldPos_M2 In m_cPosInfo_M2
            If p IsNot Nothing Then n += p.GetPosCnt()
        Next
        Return n
    End Function

    Private Function instAt(ByVal jobIdx As Integer, ByVal stp As Integer) As Integer
        If stp < 0 OrElse stp >= g_XmlIO.GetTotalNumStepByIndex(jobIdx) Then Return -1
        Return g_XmlIO.GetInstID(jobIdx, stp)
    End Function

    Private Sub exArcMessage()
        frmMsgBox.Instance.Disp(g_ITbl.GetInstName(g_ITbl.EX_ARC2) & " / " & g_ITbl.GetInstName(g_ITbl.EX_ARC3), MsgBoxStyle.Exclamation, "")
    End Sub

    ''' <summary>
    ''' An external-axis arc is the step before it (its start), its through point (EX_ARC2) and
    ''' its end (EX_ARC3), in this order: a selection that is moved, cut, copied or deleted must
    ''' take an arc's through point and end together.
    ''' </summary>
    Private Function CheckExArc(ByVal count As Integer, ByVal steps() As Integer) As Boolean
        Dim job As Integer = g_XmlIO.GetJobIndexByNumber(m_JobNumber)
        Dim sel As New List(Of Integer)
        For i As Integer = 0 To count - 1
            sel.Add(steps(i))
        Next
        For Each s As Integer In sel
            Dim id As Integer = instAt(job, s)
            If (id = g_ITbl.EX_ARC2 AndAlso Not sel.Contains(s + 1)) OrElse (id = g_ITbl.EX_ARC3 AndAlso Not sel.Contains(s - 1)) Then
                exArcMessage()
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>A step may not go inside an external-axis arc (before its through point or its end).</summary>
    Private Function CheckAddExArc(ByVal count As Integer, ByVal steps() As Integer, ByVal direction As Short) As Boolean
        If count < 1 Then Return True
        Dim job As Integer = g_XmlIO.GetJobIndexByNumber(m_JobNumber)
        ' The step that would follow the new one.
        Dim nextStep As Integer = If(direction = conDirectionAbove, steps(0), steps(count - 1) + 1)
        Dim id As Integer = instAt(job, nextStep)
        If id = g_ITbl.EX_ARC2 OrElse id = g_ITbl.EX_ARC3 Then
            exArcMessage()
            Return False
        End If
        Return True
    End Function

    ''' <summary>An external-axis arc step needs its whole arc: a start, the through point and the end in order.</summary>
    Private Function preExArcCheck(ByVal stp As Integer) As Boolean
        Dim job As Integer = g_XmlIO.GetJobIndexByNumber(m_JobNumber)
        Dim id As Integer = instAt(job, stp)
        Dim ok As Boolean = True
        If id = g_ITbl.EX_ARC2 Then
            ok = stp >= 1 AndAlso instAt(job, stp + 1) = g_ITbl.EX_ARC3
        ElseIf id = g_ITbl.EX_ARC3 Then
            ok = stp >= 2 AndAlso instAt(job, stp - 1) = g_ITbl.EX_ARC2
        End If
        If Not ok Then exArcMessage()
        Return ok
    End Function
    ''' <summary>
    ''' The target of a move step (18 position texts): its own position (types Pos), or the
    ''' register its AReg / RegNo attribute names. False when there is none.
    ''' </summary>
    Private Function getStepTarget(ByVal jobIdx As Integer, ByVal stp As Integer, ByRef pos() As String) As Boolean
        Dim typ As String = g_XmlIO.GetInstTypeName(jobIdx, stp)
        If typ = g_ITbl.m_MOVEL.mc_TypeNamePos Then
            ReDim pos(17)
            For i As Integer = 0 To 15
                pos(i) = g_XmlIO.GetTypeAttribute(jobIdx, stp, typ, g_ITbl.mc_PosName(i))
            Next
            pos(16) = "0"
            pos(17) = "0"
            Return True
        End If
        Dim reg As String = g_XmlIO.GetTypeAttribute(jobIdx, stp, typ, "AReg")
        If reg = "0" Then reg = g_XmlIO.GetTypeAttribute(jobIdx, stp, typ, "RegNo")
        If reg = "0" Then reg = g_XmlIO.GetInstAttribute(jobIdx, stp, "AReg")
        Return GetAregPos(reg, pos)
    End Function

    ''' <summary>
    ''' Prepares a straight move from the robot's position now to target at speed (a percentage
    ''' or F1 to F4); ext moves the external axes too. The interpolation, shifts and weaving are
    ''' the replay's (clsReplay_M2).
    ''' </summary>
    Private Function preMoveLine(ByVal ext As Boolean, ByVal target() As String, ByVal speed As String) As Boolean
        Try
            m_bPause = False
            m_MovPara.speed = speed
            m_cReplayM2.SetmoveParam()
            m_cReplayM2.preMovLine(getStringCurrentPosition(), target, speed, ext)
            m_cReplayM2.GetmoveParam()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "preMoveLine", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            m_MovPara.InstTypeID = -1
            Return False
        End Try
    End Function

    ''' <summary>MOVL: a straight move of the robot to the step's target.</summary>
    Private Function preCmdMoveLine() As Boolean
        Return preCmdLine(False)
    End Function

    ''' <summary>EXMOVL: a straight move of the robot and the external axes to the step's target.</summary>
    Private Function preCmdExMoveLine() As Boolean
        Return preCmdLine(True)
    End Function

    Private Function preCmdLine(ByVal ext As Boolean) As Boolean
        Dim job As Integer = g_XmlIO.GetJobIndexByNumber(m_JobNumber)
        Dim target() As String = Nothing
        If Not getStepTarget(job, m_MovPara.stepNum, target) Then
            m_MovPara.InstTypeID = -1
            Return False
        End If
        Return preMoveLine(ext, target, g_XmlIO.GetInstAttribute(job, m_MovPara.stepNum, "Speed"))
    End Function

    ''' <summary>EX_ARC3: the arc from the position now through the EX_ARC2 step's point to this step's point.</summary>
    Private Function preCmdExArc3() As Boolean
        Dim job As Integer = g_XmlIO.GetJobIndexByNumber(m_JobNumber)
        Dim through() As String = Nothing
        Dim target() As String = Nothing
        If Not getStepTarget(job, m_MovPara.stepNum - 1, through) OrElse Not getStepTarget(job, m_MovPara.stepNum, target) Then
            m_MovPara.InstTypeID = -1
            Return False
        End If
        Try
            m_bPause = False
            Dim speed As String = g_XmlIO.GetInstAttribute(job, m_MovPara.stepNum, "Speed")
            m_MovPara.speed = speed
            m_cReplayM2.SetmoveParam()
            m_cReplayM2.preMovArc(getStringCurrentPosition(), through, target, speed)
            m_cReplayM2.GetmoveParam()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "preCmdExArc3", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            m_MovPara.InstTypeID = -1
            Return False
        End Try
    End Function

    ''' <summary>An instruction that only sets something: done at once, or failed (-1).</summary>
    Private Sub actDone(ByVal ok As Boolean)
        m_bPause = False
        m_MovPara.InstTypeID = If(ok, 0, -1)
    End Sub

    Private Sub actRegCal()
        actDone(clsRegCal.Instance.RegCalXml(g_XmlIO.GetJobIndexByNumber(m_JobNumber), m_MovPara.stepNum))
    End Sub

    Private Sub actCountCal()
        actDone(clsCounter.Instance.CountCalXml(g_XmlIO.GetJobIndexByNumber(m_JobNumber), m_MovPara.stepNum))
    End Sub

    Private Sub actSetCount()
        actDone(clsCounter.Instance.SetCounterXml(g_XmlIO.GetJobIndexByNumber(m_JobNumber), m_MovPara.stepNum))
    End Sub

    Private Sub actToolShift()
        m_cReplayM2.SetCmdToolShft(m_JobNumber, m_MovPara.stepNum)
        actDone(True)
    End Sub

    Private Sub actWeld()
        m_cReplayM2.SetCmdWeld(m_JobNumber, m_MovPara.stepNum)
        actDone(True)
    End Sub

    Private Sub actWeave()
        m_cReplayM2.SetCmdWeave(m_JobNumber, m_MovPara.stepNum)
        actDone(True)
    End Sub

    Private Sub actSyncPosi()
        actDone(m_cReplayM2.SetCmdSyncPosi(m_JobNumber, m_MovPara.stepNum))
    End Sub

    Private Sub actWeldEnd()
        m_cReplayM2.ClrWeldCond()
        actDone(True)
    End Sub

    ''' <summary>Moves the robot straight to the position of the register a step names (teach point display).</summary>
    Private Sub MoveTeachAreg(ByVal jobIdx As Integer, ByVal stp As Integer, ByVal inst As Integer)
        Dim pos() As String = Nothing
        If Not getStepTarget(jobIdx, stp, pos) Then Exit Sub
        With g_RobotKinematic(g_RobotGroup, 0)
            .sp = CByte(pos(0))
            .x = CDbl(pos(1)) / 1000
            .y = CDbl(pos(2)) / 1000
            .z = CDbl(pos(3)) / 1000
            .a = CDbl(pos(4))
            .b = CDbl(pos(5))
            .c = CDbl(pos(6))
            If .Cbtop(True) Then
                For i As Integer = 0 To 5
                    g_RobotPosition(g_RobotGroup, i) = .angle(i)
                Next
                For i As Integer = 6 To 8
                    g_RobotPosition(g_RobotGroup, i) = CSng(pos(i + 1))
                Next
            Else
                MessageBox.Show(My.Resources.ResourceManager.GetString("FA_AutoJobWindow_19"), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The nn-th taught point of a weld group 2 step: configuration, position (m), angles, base
    ''' axes (m) and the two positioner triples.
    ''' </summary>
    Private Sub GetPosMl2(ByVal info As clsWeldPos_M2, ByVal nn As Integer, ByRef flg As Boolean, ByRef hand As Byte, ByRef pos As Vector3, ByRef abc As Vector3, ByRef base As Vector3, ByRef posi1 As Vector3, ByRef posi2 As Vector3)
        flg = False
        If info Is Nothing Then Exit Sub
        Dim w As clsWeldPos_M2.Weld2Pos
        Dim k As Integer = -1
        Dim i As Integer = 0
        Do While info.GetPos(i, w)
            If w.setFlg Then k += 1
            If k = nn Then Exit Do
            i += 1
        Loop
        If k <> nn OrElse w.pos Is Nothing Then Exit Sub
        hand = CByte(w.sp)
        pos = New Vector3(CSng(w.pos(0) / 1000), CSng(w.pos(1) / 1000), CSng(w.pos(2) / 1000))
        abc = New Vector3(CSng(w.pos(3)), CSng(w.pos(4)), CSng(w.pos(5)))
        base = New Vector3(CSng(w.pos(6) / 1000), CSng(w.pos(7) / 1000), CSng(w.pos(8) / 1000))
        posi1 = New Vector3(CSng(w.pos(9)), CSng(w.pos(10)), CSng(w.pos(11)))
        posi2 = New Vector3(CSng(w.pos(12)), CSng(w.pos(13)), CSng(w.pos(14)))
        flg = True
    End Sub
End Class
