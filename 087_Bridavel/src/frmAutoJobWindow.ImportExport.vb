' Turns a job's teach points into the list held by clsXmlProc.Instance, which is used both to
' export through frmRobotLimit and to re-import points converted from a JSON file. The import path
' runs JsonFileDlg, frmSetPitch, LanmevelCnv and a PTXT file, then hands off to frmSelPoint; the
' job XML is rewritten only when SelPoint_FormClosed sees OK. The M2 trajectory editor opens from
' here, and its close handler deletes a step that ended with no weld positions. The remaining
' routines convert a pose into a part's local frame, load weld positions into registers, and read
' the two ends of an M2 weld path.
Option Strict Off
Option Explicit On
Imports Microsoft.DirectX
Imports EltaVex
Imports System.IO
Partial Friend Class frmAutoJobWindow
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Fills ret(0) with the local position and ret(1) with local Euler angles, so ret needs at
    ''' least two elements. The orientation is rotated while the external axes sit at zero, and the
    ''' position is converted with them moved to expos. If cbtop fails, j and the n/o/a vectors stay
    ''' zero and those zeros are what get rotated.
    ''' </summary>
    Private Sub transCoodinate(ByRef isp As Integer, ByRef pos As Vector3, ByRef eul As Vector3, ByRef expos As Vector3,
                                   ByRef UVW As Vector3, ByRef JKL As Vector3, ByRef ret() As Vector3)
        Dim j(8) As Single
        Dim SupAxis(5) As Single
        Dim bCmp As Boolean = False
        Dim i As Integer
        Dim nEe(2) As Single
        Dim oEe(2) As Single
        Dim aEe(2) As Single
        If g_RobotKinematic(g_CommRobot, 0) IsNot Nothing Then
            With g_RobotKinematic(g_CommRobot, 0)
                .sp = isp
                .x = pos.X
                .y = pos.Y
                .z = pos.Z
                .a = eul.X
                .b = eul.Y
                .c = eul.Z


                ' On success the six joint angles and the n, o and a columns of the pose are
                ' copied out for the rotation below.
                If .cbtop(True) Then
                    For i = 0 To 5
                        j(i) = .angle(i)
                    Next i

                    ' For CKinematicW the frame is remapped to (z, y, -x); for example fn = (1, 2,
                    ' 3) becomes nEe = (3, 2, -1).
                    If TypeOf g_RobotKinematic(g_CommRobot, 0) Is CKinematicW Then
                        nEe(0) = .fnz : nEe(1) = .fny : nEe(2) = -.fnx
                        oEe(0) = .foz : oEe(1) = .foy : oEe(2) = -.fox
                        aEe(0) = .faz : aEe(1) = .fay : aEe(2) = -.fax
                    Else
                        nEe(0) = .fnx : nEe(1) = .fny : nEe(2) = .fnz
                        oEe(0) = .fox : oEe(1) = .foy : oEe(2) = .foz
                        aEe(0) = .fax : aEe(1) = .fay : aEe(2) = .faz
                    End If
                End If
            End With
        End If

        SupAxis(0) = UVW.X : SupAxis(1) = UVW.Y : SupAxis(2) = UVW.Z
        SupAxis(3) = JKL.X : SupAxis(4) = JKL.Y : SupAxis(5) = JKL.Z

        ' The first MoveRobot call places the robot with external axes at zero, so
        ' RotVecRobotToLocal works against that placement.
        j(6) = 0 : j(7) = 0 : j(8) = 0
        frmView.Instance.MoveRobot(j, SupAxis, bCmp)

        Dim nLc(2) As Single
        Dim oLc(2) As Single
        Dim aLc(2) As Single

        frmView.Instance.RotVecRobotToLocal(frmView.Instance.curPartsIndex, nEe, nLc)
        frmView.Instance.RotVecRobotToLocal(frmView.Instance.curPartsIndex, oEe, oLc)
        frmView.Instance.RotVecRobotToLocal(frmView.Instance.curPartsIndex, aEe, aLc)

        With g_RobotKinematic(g_CommRobot, 0)
            .fnx = nLc(0) : .fny = nLc(1) : .fnz = nLc(2)
            .fox = oLc(0) : .foy = oLc(1) : .foz = oLc(2)
            .fax = aLc(0) : .fay = aLc(1) : .faz = aLc(2)
            ' cvtoe rebuilds a, b and c from the rotated n/o/a vectors written just above, so the
            ' three assignments must come first.
            .cvtoe()
            ret(1).X = .a : ret(1).Y = .b : ret(1).Z = .c
        End With

        j(6) = expos.X : j(7) = expos.Y : j(8) = expos.Z
        frmView.Instance.MoveRobot(j, SupAxis, bCmp)
        Dim glPos(2) As Single
        ' The position is multiplied by 1000 for GetLocalPosition and divided back afterwards, so
        ' ret(0) keeps the units of pos.
        glPos(0) = pos.X * 1000 : glPos(1) = pos.Y * 1000 : glPos(2) = pos.Z * 1000
        Dim globa1Pos(2) As Single
        frmView.Instance.GetLocalPosition(frmView.Instance.curPartsIndex, glPos, globa1Pos)
        ret(0).X = globa1Pos(0) / 1000 : ret(0).Y = globa1Pos(1) / 1000 : ret(0).Z = globa1Pos(2) / 1000

    End Sub
    Private Sub TeachLineOnOffToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TeachLineOnOffToolStripMenuItem.Click
        Me.UnVisibleTeachLine = Not (Me.UnVisibleTeachLine)
    End Sub

    ''' <summary>
    ''' The list is filled before selectChk because the check marks selected steps and reads the
    ''' last step's function from that same list. The window is minimized only while the modal
    ''' frmRobotLimit is open.
    ''' </summary>
    Public Sub LanmevelOut_Click(sender As Object, e As EventArgs)
        Dim dlg As New frmRobotLimit
        setLanmevelOut()
        Dim bRet As Boolean = selectChk()
        If bRet = False Then Exit Sub
        With clsXmlProc.Instance
            Me.WindowState = FormWindowState.Minimized
            dlg.SetAutoPro = True
            dlg.ShowDialog()
            Me.WindowState = FormWindowState.Normal
        End With
    End Sub
    ''' <summary>
    ''' Rebuilds the clsXmlProc list from every grid row, whether selected or not. Grid row i
    ''' becomes list entry i + 1. m_OptSetpNon stays True for the whole loop.
    ''' </summary>
    Private Sub setLanmevelOut()
        Dim cnt As Integer = VSFlexGrid1.Rows.Count
        Dim i As Integer
        Dim j As Integer = g_XmlIO.GetJobIndexByNumber(m_JobNumber)
        With clsXmlProc.Instance
            .ClearData()
            .Axis = g_XmlIO.getJobAttr(j, "Axis")
            m_OptSetpNon = True
            For i = 0 To cnt - 1
                Dim instID As Integer = g_XmlIO.GetInstID(j, i)
                Dim cmdName As String = g_XmlIO.GetInstTypeName(j, i)
                Dim mov As Boolean
                ' EXMOVL and EXMOVJ are flagged as moves. MOVL and search-shift keep their ID with
                ' the flag False, and every other instruction is stored as -1.
                Select Case instID
                    Case g_ITbl.mc_InstEXMOVL
                        mov = True
                    Case g_ITbl.mc_InstEXMOVJ
                        mov = True
                    Case g_ITbl.mc_InstMOVL
                        mov = False
                    Case g_ITbl.mc_InstSrchSft
                        mov = False
                    Case Else
                        mov = False
                        instID = -1
                End Select
                Dim Val() As String = getStringTargetPosition(i)
                .AddList(instID, cmdName, i + 1, Val, mov)
                ' Search-shift rows also carry their search vector and distance, keyed by the same
                ' 1-based entry number.
                If instID = g_ITbl.mc_InstSrchSft Then
                    Dim jV As Vector3
                    jV = g_XmlIO.getSearchVector(j, i)
                    Dim dis As Vector3 = g_XmlIO.getSearchDis(j, i)
                    .SetListSearch(i + 1, jV, dis)
                End If
            Next
            m_OptSetpNon = False
        End With

    End Sub

    ''' <summary>
    ''' Returns False and shows a message at the first failed rule, in this order: a selection
    ''' exists, at least one selected step passes ChkCmd, the last selected step is EXMOVJ, no more
    ''' than 500 rows are selected, tool Ty/Ta/Tc are zero, and clsRobotChk passes.
    ''' </summary>
    Private Function selectChk() As Boolean
        Dim i As Integer
        Dim cnt As Integer = VSFlexGrid1.Rows.Count
        Dim sp As Integer
        Dim LastRow As Integer = -1
        If VSFlexGrid1.SelectedRows.Count < 1 Then
            MessageBox.Show("教示点を選択して下さい。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        Dim ary(cnt - 1) As Integer
        For i = 0 To cnt - 1
            ary(i) = 0
        Next
        ' LastRow ends as the highest selected grid index, whatever the selection order. For
        ' example, with rows 7, 2 and 5 selected it is 7, and GetListFunc(8) is checked below.
        For i = 0 To VSFlexGrid1.SelectedRows.Count - 1
            sp = VSFlexGrid1.SelectedRows(i).Index
            ary(sp) = 1
            If sp > LastRow Then
                LastRow = sp
            End If
        Next
        With clsXmlProc.Instance
            Dim index As Integer = g_XmlIO.GetJobIndexByNumber(m_JobNumber)
            Dim instID As Integer
            Dim cmdName As String
            Dim SelCnt As Integer = 0
            For i = 0 To cnt - 1
                If ary(i) = 0 Then Continue For
                instID = g_XmlIO.GetInstID(index, i)
                cmdName = g_XmlIO.GetInstTypeName(index, i)
                If .ChkCmd(instID, cmdName) = True Then
                    SelCnt += 1
                    .SetSelSetp(i)
                End If
            Next
            If SelCnt = 0 Then
                MessageBox.Show("教示点が有りません。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            instID = .GetListFunc(LastRow + 1)
            If instID <> g_ITbl.mc_InstEXMOVJ Then
                MessageBox.Show("命令の最後はEXMOVJにして下さい。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            ' The 500 limit counts every selected row, including rows that ChkCmd rejected.
            If VSFlexGrid1.SelectedRows.Count > 500 Then
                MessageBox.Show("入力できる教示点数は最大５００点です", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            ' The tool offsets are read from g_RobotGroup, while transCoodinate works on
            ' g_CommRobot.
            If Not (g_RobotKinematic(g_RobotGroup, 0).tooly() = 0.0F And _
                g_RobotKinematic(g_RobotGroup, 0).toola() = 0.0F And _
                g_RobotKinematic(g_RobotGroup, 0).toolc() = 0.0F) Then
                MessageBox.Show("ツールパラメータＴｙ、Ｔａ、Ｔｃは０にして下さい。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            Dim robotChecker As New clsRobotChk
            Dim bRet As Boolean = robotChecker.ChkRobot()
            If bRet = False Then
                Return bRet
            End If


        End With
        Return True
    End Function
    ''' <summary>
    ''' Each failure before conversion restores the window and stops. After conversion the form is
    ''' disabled and stays that way until SelPoint_FormClosed runs, because frmSelPoint is shown
    ''' modeless.
    ''' </summary>
    Public Sub LanmevelIn_Click(sender As Object, e As EventArgs)
        If g_DispCtrl.m_Recorder = True Then
            MessageBox.Show("位置レコーダ操作を終了して下さい。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Me.WindowState = FormWindowState.Minimized
        Dim file As String = ""
        Dim bRet As Boolean = JsonFileDlg(file)
        If bRet = False Then
            Me.WindowState = FormWindowState.Normal
            Exit Sub
        End If
        Dim frm As New frmSetPitch
        If frm.ShowDialog = DialogResult.Cancel Then
            Me.WindowState = FormWindowState.Normal
            Exit Sub
        End If

        Dim lanmevel As New EltaVex.LanmevelCnv
        ' A non-zero return from Convert is treated as failure.
        Dim iRet As Integer = lanmevel.Convert(g_ModelPath.defRobotPath, g_ModelPath.defWorkPath, file)
        If iRet <> 0 Then
            MessageBox.Show("JSONファイル位置レコーダ変換が異常です。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.WindowState = FormWindowState.Normal
            Exit Sub
        End If
        Me.Enabled = False

        With clsXmlProc.Instance
            ' The current job is reloaded into the list so that CrtOrgPtxt writes it out as the
            ' work file.
            setLanmevelOut()
            ' The current job is written to Lanmevel_Work.PTXT, and SelPoint_FormClosed later reads
            ' Auto_Lanmevel.PTXT. Both files live in the application folder.
            Dim ptxtFile As String = My.Application.Info.DirectoryPath + "\Lanmevel_Work.PTXT"
            Dim jobIndex As Integer = g_XmlIO.GetJobIndexByNumber(m_JobNumber)
            bRet = .CrtOrgPtxt(ptxtFile)
            If bRet = False Then
                MessageBox.Show("ファイル作成異常です。" + vbCrLf + ptxtFile, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Enabled = True
                Me.WindowState = FormWindowState.Normal
                Exit Sub
            End If
            With frmSelPoint.Instance
                .SetAutoPro = True
                .Left = 50 : .Top = 100
                .StartPosition = FormStartPosition.Manual
                .Show()
                ' The handler is attached to the shared frmSelPoint instance, and re-enabling this
                ' form depends on it.
                AddHandler .FormClosed, AddressOf SelPoint_FormClosed
            End With
        End With
    End Sub
    ''' <summary>
    ''' Returns True and sets file only when the user confirms. It then stores the chosen folder in
    ''' clsLanmevelReg so the next dialog opens there. On cancel, file keeps its value.
    ''' </summary>
    Private Function JsonFileDlg(ByRef file As String) As Boolean
        Dim FD As New OpenFileDialog()
        Dim bRet As Boolean = False

        Dim reg As New clsLanmevelReg
        FD.InitialDirectory = reg.JsonPath
        FD.Filter = "*.JSON|*.JSON"
        FD.Title = "ファイルを選択して下さい"
        FD.RestoreDirectory = True
        If FD.ShowDialog() = DialogResult.OK Then
            bRet = True
            file = FD.FileName
            reg.JsonPath = Path.GetDirectoryName(file)
        End If
        FD.Dispose()
        Return bRet
    End Function
    ''' <summary>
    ''' Any result other than OK only restores this form, leaving the job unchanged. On OK the job
    ''' is updated from Auto_Lanmevel.PTXT, the grid is rebuilt and the job list is marked as
    ''' edited.
    ''' </summary>
    Private Sub SelPoint_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        Dim frm As frmSelPoint = sender
        If Not (frm.DialogResult = Windows.Forms.DialogResult.OK) Then
            Me.Enabled = True
            Me.WindowState = FormWindowState.Normal
            Exit Sub
        End If

        With clsXmlProc.Instance
            Dim ptxtFile As String = My.Application.Info.DirectoryPath + "\Auto_Lanmevel.PTXT"
            .updateXml(ptxtFile, m_JobNumber)
            Me.Enabled = True
            Me.WindowState = FormWindowState.Normal
            RenewGrid()
            frmAutoJobList.Instance.g_bEditJob = True
        End With

    End Sub
    ''' <summary>
    ''' Opens frmTraject_M2 modeless for the step being edited. In automatic step input for a new
    ''' step, the step-input form is disabled and minimized. Otherwise this form's operations are
    ''' disabled with mode 2. frmTrajM2_FormClosed undoes this.
    ''' </summary>
    Private Sub WeldGroupM2Show()
        If g_DispCtrl.m_AutoWeldData = True Then
            frmAutoWeldData.Instance.Close()
        End If
        With frmTraject_M2.Instance
            .JobNo = m_JobNumber
            .stepNo = m_EditStepIdx
            .posInfoM2 = m_cPosInfo_M2(m_EditStepIdx)

            .Show()
            If g_DispCtrl.m_AutoInputStep And frmStepInp.Instance.newStep Then
                frmStepInp.Instance.SetOpeEnable(False)
                frmStepInp.Instance.WindowState = FormWindowState.Minimized
                Me.WindowState = FormWindowState.Minimized
            Else
                Me.WindowState = FormWindowState.Minimized
                SetOpeEnable(False, 2)
            End If
            If g_DispCtrl.m_TeachAlign Then
                frmAutoJobAlign.Close()
            End If

            AddHandler .FormClosed, AddressOf frmTrajM2_FormClosed
        End With

    End Sub
    ''' <summary>
    ''' If the editor closed with no weld positions on the step, the step is deleted, and in
    ''' automatic input its step number is removed as well. The restore branch checks only
    ''' m_AutoInputStep, not newStep.
    ''' </summary>
    Private Sub frmTrajM2_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        Dim iJob As Integer = g_XmlIO.GetJobIndexByNumber(m_JobNumber)
        Dim PosCntM2 As Integer = g_XmlIO.GetWeldPathCount2(iJob, m_EditStepIdx, g_ITbl.mc_WELD_POS)
        If PosCntM2 = 0 Then
            menuDeleteStep()
            If g_DispCtrl.m_AutoInputStep Then
                frmStepInp.Instance.StepNoDell()
            End If
        End If

        If g_DispCtrl.m_AutoInputStep Then
            frmStepInp.Instance.SetOpeEnable(True)
            frmStepInp.Instance.WindowState = FormWindowState.Normal
            Me.WindowState = FormWindowState.Normal
        Else
            SetOpeEnable(True, 2)
            Me.WindowState = FormWindowState.Normal
        End If

        RenewGrid()
        RenewMarkTeachPosition(0)
        RenewSelectTeachPosition()
        If g_DispCtrl.m_AutoInputStep Then
            _Btn4.Enabled = False
        End If
    End Sub
    ' レジスタ設定状況のチェック
    Function RegStatus(ByVal RegNo As Integer) As Boolean

        ' Any exception while reading the register, such as a bad index or a missing entry, leaves
        ' the result False.
        Dim regStat As Boolean = False
        Try
            regStat = g_RegPX(RegNo).IsSetData
        Catch ex As Exception

        End Try

        RegStatus = regStat

    End Function
    ''' <summary>
    ''' Shows the weld data window for the current job and step and resets the replay state to path
    ''' 0, interpolation index 0, starting from the path's beginning. m_PathNo is set to -1. For
    ''' StrType "U", the interpolation index starts at 1 and there is no move to the beginning.
    ''' </summary>
    Private Sub NonDispWeldData()
        frmAutoWeldData.Instance.Grid1.ClearSelection()
        frmAutoWeldData.Instance.SetJobNumberStep(m_JobNumber, m_MovPara.stepNum)
        frmAutoWeldData.Instance.Show()
        frmAutoWeldData.Instance.RenewGrid()

        m_MovPara.weld.pathNum = 0
        m_MovPara.weld.bMoveToBegin = True
        m_MovPara.weld.HokanIndex = 0
        m_PathNo = -1
        If m_MovPara.weld.StrType = "U" Then
            m_MovPara.weld.pathNum = 0
            m_MovPara.weld.HokanIndex = 1
            m_MovPara.weld.bMoveToBegin = False
        End If
    End Sub
    ''' <summary>
    ''' An acquisition-type attribute of 1 means the registers are not loaded from the job. Any
    ''' other value loads them through setPosRegM2. CInt raises an error if the attribute is not
    ''' numeric.
    ''' </summary>
    Private Sub SetReplayM2()
        Dim jobIndex As Integer = g_XmlIO.GetJobIndexByNumber(m_JobNumber)
        m_cReplayM2.JobIndex = jobIndex
        m_cReplayM2.InitProc()
        Dim attr As String = g_XmlIO.GetInstAttribute(jobIndex, m_StepNo, g_DbList.PAT_ICHIGET.atr)
        Dim iGetType As Integer = CInt(attr)
        If iGetType = 1 Then Exit Sub

        setPosRegM2()

    End Sub
    ''' <summary>
    ''' Each weld position's sixteen fields are written to the register number stored with it. Slots
    ''' 16 and 17 are forced to "0". NameArray is reused, but all 18 slots are overwritten on every
    ''' pass.
    ''' </summary>
    Private Sub setPosRegM2()
        Dim jobIndex As Integer = g_XmlIO.GetJobIndexByNumber(m_JobNumber)
        Dim iCnt As Integer = g_XmlIO.GetWeldPathCount2(jobIndex, m_StepNo, g_ITbl.mc_WELD_POS)
        Dim NameArray(17) As String
        Dim i As Integer
        Dim j As Integer
        For i = 0 To iCnt - 1
            Dim RegNo2 As String = g_XmlIO.getWeldPosIndx(jobIndex, m_StepNo, i, g_ITbl.REGST_M2)
            Dim regNo As Integer = CInt(RegNo2)
            For j = 0 To 15
                NameArray(j) = g_XmlIO.getWeldPosIndx(jobIndex, m_StepNo, i, g_ITbl.mc_PosName(j))
            Next
            NameArray(16) = "0"
            NameArray(17) = "0"
            SetRegister(NameArray, regNo, False)
        Next
    End Sub

    ''' <summary>
    ''' first and secnd must hold 18 elements. Type 0 reads both ends from the job XML at flw.pos.
    ''' Other types read them from PX register flw.regNo, and the function returns False if the
    ''' register read fails or p_Ireg is set for it.
    ''' </summary>
    Private Function GetWeldPosM2(ByVal path As Integer, ByRef first() As String, ByRef secnd() As String) As Boolean
        Dim bRet As Boolean = True
        Dim jobIndex As Integer = g_XmlIO.GetJobIndexByNumber(m_JobNumber)

        Dim clsSeq As New clsWeldMovSeq_M2
        clsSeq.JobIndex = g_XmlIO.GetJobIndexByNumber(m_JobNumber)
        clsSeq.stepNo = m_StepNo
        clsSeq.CrtWeldSeq(0)
        Dim cnt As Integer = clsSeq.GetCnt
        Dim flw As New clsWeldMovSeq_M2.MovFlow
        Dim attr As String = g_XmlIO.GetInstAttribute(jobIndex, m_StepNo, g_DbList.PAT_ICHIGET.atr)
        Dim iGetType As Integer = CInt(attr)

        Dim bArc As Boolean = True
        ' Odd paths use the non-arc flow. Path 1 gives (0) Mod 2 = 0, so bArc is False, and path 2
        ' gives True. Path 0 gives -1 Mod 2 = -1, so bArc is True.
        If (path - 1) Mod 2 = 0 Then bArc = False
        ' Flow index 0 gives the first point and index 1 gives the second, so both ends come from
        ' the same bArc sequence.
        clsSeq.GetFlowInd(0, bArc, flw)

        If iGetType = 0 Then
            Dim j As Integer
            For j = 0 To 15
                first(j) = g_XmlIO.getWeldPosIndx(jobIndex, m_StepNo, flw.pos, g_ITbl.mc_PosName(j))
            Next
            first(16) = "0"
            first(17) = "0"
        Else
            bRet = getStringPXPosition(flw.regNo, first)
            If bRet = False Then Return bRet
            If p_Ireg(flw.regNo) Then Return False
        End If

        clsSeq.GetFlowInd(1, bArc, flw)

        If iGetType = 0 Then
            Dim j As Integer
            For j = 0 To 15
                secnd(j) = g_XmlIO.getWeldPosIndx(jobIndex, m_StepNo, flw.pos, g_ITbl.mc_PosName(j))
            Next
            secnd(16) = "0"
            secnd(17) = "0"
        Else
            bRet = getStringPXPosition(flw.regNo, secnd)
            If bRet = False Then Return bRet
            If p_Ireg(flw.regNo) Then Return False
        End If

        Return bRet
    End Function

End Class
