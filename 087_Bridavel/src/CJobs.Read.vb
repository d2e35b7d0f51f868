Option Strict Off
Option Explicit On
Imports Microsoft.DirectX

' Reading the robot's binary job files (.rbt): a 256-byte header (OrgJobsList.RBTFileHead at
' its start; 0x3C the size of the records and the position data, 0x40 that size plus the data's
' minus one), then the instruction records that readInst decodes (a 5-byte InstHead, operands
' from its sixth byte), then the position data block. Positions are stored as SetData writes
' them: axis word, hand byte, X/Y/Z as Int32 and A/B/C as Int16 in hundredths, then an Int32 for
' each external axis whose bit (&H100 for r down to 1 for l) is set in the axis word.
Partial Friend Class CJobs

    ''' <summary>
    ''' Reads the position at m_InstPt into m_SrcPosit(slot) and sets m_PosSize and m_AxExist.
    ''' The sensor forms keep their target in the same layout.
    ''' </summary>
    Private Function readInstPos(ByRef ex As Boolean, ByVal sensor As Boolean, ByVal bJob As Boolean, ByVal slot As Integer) As Boolean
        Dim p As Positi
        Dim pt As Integer = m_InstPt
        Dim ctrl As Short
        Dim v As Integer
        Try
            FileGet(m_JobFileNo, ctrl, pt) : pt += 2
            FileGet(m_JobFileNo, p.isp, pt) : pt += 1
            FileGet(m_JobFileNo, p.ix, pt) : pt += 4
            FileGet(m_JobFileNo, p.iy, pt) : pt += 4
            FileGet(m_JobFileNo, p.iz, pt) : pt += 4
            FileGet(m_JobFileNo, p.ia, pt) : pt += 2
            FileGet(m_JobFileNo, p.ib, pt) : pt += 2
            FileGet(m_JobFileNo, p.ic, pt) : pt += 2
            For j As Integer = 0 To 8
                If ((&H100 >> j) And ctrl) <> 0 Then
                    FileGet(m_JobFileNo, v, pt) : pt += 4
                    Select Case j
                        Case 0 : p.ir = v
                        Case 1 : p.is_Renamed = v
                        Case 2 : p.it = v
                        Case 3 : p.iu = v
                        Case 4 : p.iv = v
                        Case 5 : p.iw = v
                        Case 6 : p.ij = v
                        Case 7 : p.ik = v
                        Case 8 : p.il = v
                    End Select
                End If
            Next
        Catch e As Exception
            Return False
        End Try
        p.icn = ctrl
        m_AxExist = ctrl And &H7FFF
        m_PosSize = CShort(pt - m_InstPt)
        m_SrcPosit(slot).pos = p
        Return True
    End Function

    ''' <summary>Position variable P(pointNo), when one has been stored.</summary>
    Private Function readPoint(ByVal pointNo As Short, ByRef ex As Boolean, ByVal bJob As Boolean, ByVal slot As Integer) As Boolean
        If m_Point Is Nothing OrElse pointNo < 0 OrElse pointNo > UBound(m_Point) Then Return False
        If Not m_Point(pointNo).sv Then Return False
        m_SrcPosit(slot).pos = m_Point(pointNo).pos
        Return True
    End Function

    ''' <summary>Position register regNo, when a SET or MOV form has set it.</summary>
    Private Function readAReg(ByVal regNo As Byte, ByRef ex As Boolean, ByVal bJob As Boolean, ByVal slot As Integer) As Boolean
        If m_AReg Is Nothing OrElse Not m_AReg(regNo).set_Renamed Then Return False
        m_SrcPosit(slot).pos = m_AReg(regNo).pos
        Return True
    End Function

    ''' <summary>Stores slot's position in register regNo.</summary>
    Private Sub setAReg(ByVal regNo As Byte, ByVal slot As Integer)
        If m_AReg Is Nothing Then ReDim m_AReg(255)
        m_AReg(regNo).set_Renamed = True
        m_AReg(regNo).pos = m_SrcPosit(slot).pos
    End Sub

    ''' <summary>The positioner position of a POSI instruction, in the inline layout.</summary>
    Private Function readPstPos(ByVal bJob As Boolean, ByVal slot As Integer) As Boolean
        Return readInstPos(False, False, bJob, slot)
    End Function

    ''' <summary>The position a DEV instruction carries at its operand start.</summary>
    Private Function readDevPos() As Boolean
        Return readInstPos(False, False, False, 0)
    End Function

    ''' <summary>
    ''' Opens a job file and walks its instructions; each is handed to onStep. With rewrite the
    ''' file is open for writing too, and its checksum is renewed at the end.
    ''' </summary>
    Private Function walkJob(ByVal jobPath As String, ByVal onStep As Func(Of Short, Boolean), Optional ByVal rewrite As Boolean = False) As Boolean
        Dim cmsz, cpe As Integer
        Dim recEnd As Integer
        Dim inf As InstHead
        Dim typ As Short
        Dim ex As Boolean
        m_JobFileNo = FreeFile()
        FileOpen(m_JobFileNo, jobPath, OpenMode.Binary, If(rewrite, OpenAccess.ReadWrite, OpenAccess.Read), OpenShare.Shared)
        Try
            FileGet(m_JobFileNo, cmsz, &H3C + 1)
            FileGet(m_JobFileNo, cpe, &H40 + 1)
            ' The records end where the position data block (cpe - cmsz + 1 bytes) begins.
            recEnd = 257 + cmsz - (cpe - cmsz + 1)
            m_InstPt = 257
            m_StepNo = 0
            m_ArcOn = False
            Do While m_InstPt < recEnd
                FileGet(m_JobFileNo, inf, m_InstPt)
                If inf.CurSize = 0 Then Exit Do
                readInst(typ, ex)
                m_StepNo = m_StepNo + 1S
                If Not onStep(typ) Then Exit Do
                If typ = 99 Then Exit Do
            Loop
            If rewrite Then renewChecksum()
        Finally
            FileClose(m_JobFileNo)
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Reads one job: every step with a target (an inline position, a point variable, a register
    ''' or a sensor target) goes into m_JobList (step, X/Y/Z in millimetres, A/B/C in degrees,
    ''' external axes) and is listed as "job,step,instruction,x,y,z,a,b,c" in the recorder when it
    ''' is set. The position file ReadJobPosition opened gets the job as a part (ID m_JobId) mounted
    ''' on part robot, with a "40," row (arc, attribute, step, X, Y, Z in the part's frame) per step.
    ''' </summary>
    Private Function readJob(ByVal jobPath As String, ByVal robot As Short) As Boolean
        Try
            If m_ModelFileNo <> 0 Then PrintLine(m_ModelFileNo, "0," & m_JobId & "," & (g_PartsInfo(robot).mount + 1) & ",0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0")
            Return walkJob(jobPath, Function(typ As Short)
                                        Select Case typ
                                            Case 1, 2, 3, 10
                                                Dim p As Positi = m_SrcPosit(0).pos
                                                InitJobElm()
                                                With m_JobElm2
                                                    .ex = m_ExtRead
                                                    .arc = If(m_ArcOn, 1S, 0S)
                                                    .att = p.isp
                                                    .stppnt = m_StepNo
                                                    .xyz.xd = p.ix / 100 : .xyz.yd = p.iy / 100 : .xyz.zd = p.iz / 100
                                                    .abc.xd = p.ia / 100 : .abc.yd = p.ib / 100 : .abc.zd = p.ic / 100
                                                    .u = p.iu / 100 : .v = p.iv / 100 : .w = p.iw / 100
                                                    .j = p.ij / 100 : .k = p.ik / 100 : .l = p.il / 100
                                                    Dim line As String = String.Join(",", m_JobId, m_StepNo, m_InstName,
                                                        .xyz.xd, .xyz.yd, .xyz.zd, .abc.xd, .abc.yd, .abc.zd)
                                                    If m_ModelFileNo <> 0 Then
                                                        Dim xyz() As Single = {CSng(.xyz.xd), CSng(.xyz.yd), CSng(.xyz.zd)}
                                                        Dim loc(2) As Single
                                                        frmView.Instance.GetLocalPosition(robot, xyz, loc)
                                                        ' The model files have Y up, as ConvertRobotToWorkPosition gives it.
                                                        PrintLine(m_ModelFileNo, String.Join(",", "40", .arc, If(typ = 2, 10, typ), m_StepNo, loc(0), loc(2), loc(1)))
                                                    End If
                                                    If m_bSetRecorder Then frmRecorder.Instance.AppendList(line)
                                                End With
                                                m_JobList.Add(m_JobElm2)
                                        End Select
                                        Return True
                                    End Function)
        Catch e As Exception
            frmMsgBox.Instance.Disp(My.Resources.str9051 & vbCrLf & jobPath, MsgBoxStyle.Critical, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The first part of the position change: finds the job's first taught position, which
    ''' InsStep takes as the base of the steps it inserts, and logs the job.
    ''' </summary>
    Private Function writeJob2(ByVal path As String) As Boolean
        Dim found As Boolean
        Try
            walkJob(path, Function(typ As Short)
                              If typ >= 1 AndAlso typ <= 3 Then found = True
                              Return Not found
                          End Function)
        Catch e As Exception
            found = False
        End Try
        If Not found Then
            frmMsgBox.Instance.Disp(My.Resources.str9051 & vbCrLf & path, MsgBoxStyle.Critical, "")
            Return False
        End If
        If m_LogFileNo <> 0 Then PrintLine(m_LogFileNo, m_JobId & "," & m_StepNo & "," & m_InstName)
        Return True
    End Function

    ''' <summary>
    ''' After a job file has been rewritten: its position checksum (header byte 69, the low byte
    ''' of the sum of all bytes after the header) is renewed, and the job's record in the index
    ''' file (OrgJobsList.RBTFileHead per job from byte 513) takes the new header.
    ''' </summary>
    Private Sub renewChecksum()
        Dim head(91) As Byte
        Dim b As Byte
        Dim sum As Integer
        Dim len As Long = LOF(m_JobFileNo)
        Dim jobNo, idxNo As Short
        For pt As Long = 257 To len
            FileGet(m_JobFileNo, b, pt)
            sum = (sum + b) And &HFF
        Next
        FilePut(m_JobFileNo, CByte(sum), 70)
        FileGet(m_JobFileNo, head, 1)
        jobNo = BitConverter.ToInt16(head, 8)
        For pos As Long = 513 To LOF(m_IdxFileNo) - 127 Step 128
            FileGet(m_IdxFileNo, idxNo, pos + 8)
            If idxNo = jobNo Then
                FilePut(m_IdxFileNo, head, pos)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets the robot of the view to spos (hundredths of millimetres and degrees) through the
    ''' inverse kinematics; euler gets its A/B/C in degrees and bpos the position itself. The
    ''' robot is only drawn when motion display is on and this is not part of a write.
    ''' </summary>
    Private Function setRobotPosition(ByRef spos As Positi, ByRef euler() As Single, ByRef bpos As Positi, ByVal bWrite As Boolean) As Boolean
        Dim xyz(2) As Single
        euler(0) = CSng(spos.ia / 100)
        euler(1) = CSng(spos.ib / 100)
        euler(2) = CSng(spos.ic / 100)
        Return ConvertRobotToWorkSetRobotPosition(spos, xyz, bpos, bWrite)
    End Function

    ''' <summary>
    ''' The tool pose of the robot as the view now holds it (after frmRecorder.SetPosition), in the
    ''' job's units, on top of basePos: inc(0) takes the robot's travel axes, exc(0) the positioner.
    ''' </summary>
    Private Function getRobotWorld2(ByRef basePos As Positi, ByVal inc() As Boolean, ByVal exc() As Boolean, ByRef outPos As Positi) As Boolean
        If g_RobotKinematic(g_CommRobot, 0) Is Nothing Then Return False
        outPos = basePos
        With g_RobotKinematic(g_CommRobot, 0)
            For j As Integer = 0 To 5
                .angle(j) = g_RobotPosition(g_CommRobot, j)
            Next
            If Not .Cptob() Then Return False
            outPos.isp = .sp
            outPos.ix = CInt(.X * 1000 * 100)
            outPos.iy = CInt(.Y * 1000 * 100)
            outPos.iz = CInt(.z * 1000 * 100)
            outPos.ia = CShort(.a * 100)
            outPos.ib = CShort(.b * 100)
            outPos.ic = CShort(.c * 100)
        End With
        If inc IsNot Nothing AndAlso inc(0) Then
            outPos.ir = CInt(g_RobotPosition(g_CommRobot, 6) * 100)
            outPos.is_Renamed = CInt(g_RobotPosition(g_CommRobot, 7) * 100)
            outPos.it = CInt(g_RobotPosition(g_CommRobot, 8) * 100)
        End If
        If exc IsNot Nothing AndAlso exc(0) Then
            outPos.iu = CInt(g_PositionerPosition(g_CommRobot, 0) * 100)
            outPos.iv = CInt(g_PositionerPosition(g_CommRobot, 1) * 100)
            outPos.iw = CInt(g_PositionerPosition(g_CommRobot, 2) * 100)
            outPos.ij = CInt(g_PositionerPosition(g_CommRobot, 3) * 100)
            outPos.ik = CInt(g_PositionerPosition(g_CommRobot, 4) * 100)
            outPos.il = CInt(g_PositionerPosition(g_CommRobot, 5) * 100)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Tool posture in the robot frame from direction vectors in part frame frameNo: vecX and vecY
    ''' are the tool's x (n) and y (o) axes and rotZ its approach (a) axis; abc gets the robot-frame
    ''' angles in degrees. Uses the g_CommRobot model as scratch space, as DirAbcRbt does.
    ''' </summary>
    Public Sub VridgeRDirAbc(ByVal frameNo As Integer, ByVal vecX As Vector3, ByVal vecY As Vector3, ByVal rotZ As Vector3, ByRef abc() As Double)
        Dim local(2)() As Single
        Dim robot(2)() As Single
        Dim vs As Vector3() = {Vector3.Normalize(vecX), Vector3.Normalize(vecY), Vector3.Normalize(rotZ)}
        For i As Integer = 0 To 2
            local(i) = New Single() {vs(i).X, vs(i).Y, vs(i).Z}
            robot(i) = New Single(2) {}
            frmView.Instance.RotVecLocalToRobot(CShort(frameNo), local(i), robot(i))
        Next
        With g_RobotKinematic(g_CommRobot, 0)
            .fnx = robot(0)(0) : .fny = robot(0)(1) : .fnz = robot(0)(2)
            .fox = robot(1)(0) : .foy = robot(1)(1) : .foz = robot(1)(2)
            .fax = robot(2)(0) : .fay = robot(2)(1) : .faz = robot(2)(2)
            .cvtoe()
            abc(0) = CDbl(.a)
            abc(1) = CDbl(.b)
            abc(2) = CDbl(.c)
        End With
    End Sub
End Class
