Option Strict Off
Option Explicit On

' Writing job positions back into the robot's job files (WriteJobPosition, the export of job
' positions): the cell's master data (readMData) and the two rewriters of a job's taught data,
' writeJob (the positioner offsets into every taught position, checked against the limits and
' the reach of the robot) and writeJobCnv (a GT job's relative and tool-shift data from its
' parent part's frame into the robot frame). Both rewrite the data in place, at the offsets
' readInst read it from, and renew the checksum of the job and its index record.
' The master data file (bdc30\j-50.rbt in the folder JobsPath(3)) holds, after its 256-byte
' header, one record per master-data file: its number (Int16) and the 256-byte data block the
' controller sends for it (CCommRemote.GetSoftLimit): 351 the soft limits (min and max per axis,
' Int32 in hundredths: nine robot axes, then six positioner axes), 411 the self-check values (six
' Int32 in hundredths of a millimetre).
Partial Friend Class CJobs

    ''' <summary>The 256 data bytes of master-data file fileNo in path, or Nothing.</summary>
    Private Function findMData(ByVal path As String, ByVal fileNo As Short) As Byte()
        Dim bytes() As Byte = IO.File.ReadAllBytes(path)
        For pt As Integer = 256 To bytes.Length - 258 Step 258
            If BitConverter.ToInt16(bytes, pt) = fileNo Then
                Dim data(255) As Byte
                Array.Copy(bytes, pt + 2, data, 0, 256)
                Return data
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Reads the cell's soft limits and self-check values from the master data file, as
    ''' CCommRemote.GetSoftLimit takes them from the controller: into the robot's and the
    ''' positioner's axis attributes and the kinematic models.
    ''' </summary>
    Private Function readMData() As Boolean
        Dim path As String = g_RegData.JobsPath(3) & mc_MDataFile
        Try
            Dim limit() As Byte = findMData(path, mc_SftLimit)
            Dim slf() As Byte = findMData(path, mc_SelfCheck)
            If limit Is Nothing OrElse slf Is Nothing Then Throw New IO.InvalidDataException(path)
            For i As Integer = 0 To 14
                Dim min As Single = BitConverter.ToInt32(limit, 8 * i) / 100.0F
                Dim max As Single = BitConverter.ToInt32(limit, 8 * i + 4) / 100.0F
                If i < 9 Then
                    With g_RobotAttribute(g_CommRobot, i)
                        .limitCheck = True
                        ' The travel axes are narrowed by 0.01 on each side, as the controller's are.
                        .min = If(i >= 6, min + 0.01F, min)
                        .max = If(i >= 6, max - 0.01F, max)
                    End With
                Else
                    With g_PositionerAttribute(g_CommRobot, i - 9)
                        .limitCheck = True
                        .min = min
                        .max = max
                    End With
                End If
            Next
            For k As Integer = 0 To 1
                If g_RobotKinematic(g_CommRobot, k) Is Nothing Then Continue For
                With g_RobotKinematic(g_CommRobot, k)
                    For j As Short = 0 To 5
                        .min(j) = g_RobotAttribute(g_CommRobot, j).min
                        .max(j) = g_RobotAttribute(g_CommRobot, j).max
                        .slfchk(j) = BitConverter.ToInt32(slf, 4 * j) / 100.0F / 1000
                    Next
                End With
            Next
            Return True
        Catch ex As Exception
            frmMsgBox.Instance.Disp(My.Resources.str9051 & vbCrLf & path, MsgBoxStyle.Critical, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the positioner offsets (m_PositionerOffset, hundredths) into every taught position
    ''' of the job (inline and sensor targets). A position whose axes leave the limits or that the
    ''' robot cannot reach is left as it is, counted in m_MoveCount(1) and logged; the others are
    ''' counted in m_MoveCount(0).
    ''' </summary>
    Private Function writeJob(ByVal path As String) As Boolean
        Try
            Return walkJob(path, Function(typ As Short)
                                     If typ = 1 Or typ = 10 Then offsetStep()
                                     Return True
                                 End Function, True)
        Catch ex As Exception
            frmMsgBox.Instance.Disp(My.Resources.str9051 & vbCrLf & path, MsgBoxStyle.Critical, "")
            Return False
        End Try
    End Function

    ''' <summary>One position of writeJob: the one readInstPos read at m_PosPt.</summary>
    Private Sub offsetStep()
        Dim p As Positi = m_SrcPosit(0).pos
        Dim ax() As Integer = {p.ir, p.is_Renamed, p.it, p.iu, p.iv, p.iw, p.ij, p.ik, p.il}
        Dim ok As Boolean = True
        For j As Integer = 0 To 8
            If ((&H100 >> j) And p.icn) = 0 Then Continue For
            If j >= 3 Then ax(j) += m_PositionerOffset(j - 3)
            Dim att As RobotAttribute = If(j < 3, g_RobotAttribute(g_CommRobot, j + 6), g_PositionerAttribute(g_CommRobot, j - 3))
            If att.limitCheck AndAlso (ax(j) / 100.0F < att.min Or ax(j) / 100.0F > att.max) Then ok = False
        Next
        If ok AndAlso g_RobotKinematic(g_CommRobot, 0) IsNot Nothing Then
            With g_RobotKinematic(g_CommRobot, 0)
                .sp = p.isp
                .x = p.ix / 100 / 1000
                .y = p.iy / 100 / 1000
                .z = p.iz / 100 / 1000
                .a = p.ia / 100
                .b = p.ib / 100
                .c = p.ic / 100
                ok = .cbtop(True)
            End With
        End If
        If ok Then
            ' The external axes follow X/Y/Z and A/B/C: 2 + 1 + 12 + 6 bytes in.
            Dim pt As Integer = m_PosPt + 21
            For j As Integer = 0 To 8
                If ((&H100 >> j) And p.icn) = 0 Then Continue For
                If j >= 3 Then FilePut(m_JobFileNo, ax(j), pt)
                pt += 4
            Next
            m_MoveCount(0) += 1S
        Else
            m_MoveCount(1) += 1S
            If m_LogFileNo <> 0 Then PrintLine(m_LogFileNo, m_JobId & "," & m_StepNo & "," & m_InstName)
        End If
    End Sub

    ''' <summary>
    ''' GT jobs: the relative moves and tool shifts (readRelat, readToolShft: X/Y/Z in hundredths
    ''' of a millimetre, A/B/C in hundredths of a degree) are taught in the frame of the parent
    ''' part; they are turned into the robot frame in place.
    ''' </summary>
    Private Function writeJobCnv(ByVal path As String) As Boolean
        Dim frameNo As Integer
        If g_PartsInfo Is Nothing Then frameNo = -1 Else frameNo = Array.FindIndex(g_PartsInfo, Function(pi) pi.kbn = g_ModelPath.edtType And pi.parts - 1 = m_ParentPartNo And pi.ID = m_ParentPartID)
        If frameNo < 0 Then
            frmMsgBox.Instance.Disp(My.Resources.str9031, MsgBoxStyle.Exclamation, "")
            Return False
        End If
        Try
            Return walkJob(path, Function(typ As Short)
                                     Select Case typ
                                         Case 5, 6, 30, 31
                                             cnvStep(frameNo, typ = 6 Or typ = 31)
                                     End Select
                                     Return True
                                 End Function, True)
        Catch ex As Exception
            frmMsgBox.Instance.Disp(My.Resources.str9051 & vbCrLf & path, MsgBoxStyle.Critical, "")
            Return False
        End Try
    End Function

    ''' <summary>One step of writeJobCnv: m_DirData, read at m_PosPt, into the robot frame.</summary>
    Private Sub cnvStep(ByVal frameNo As Integer, ByVal euler As Boolean)
        Dim local() As Single = {m_DirData(0) / 100.0F, m_DirData(1) / 100.0F, m_DirData(2) / 100.0F}
        Dim robot(2) As Single
        frmView.Instance.RotVecLocalToRobot(CShort(frameNo), local, robot)
        Dim pt As Integer = m_PosPt
        For i As Integer = 0 To 2
            FilePut(m_JobFileNo, CInt(Math.Round(robot(i) * 100)), pt)
            pt += 4
        Next
        If euler Then
            Dim abc(2) As Double
            DirAbcRbt(frameNo, New Integer() {m_DirData(3), m_DirData(4), m_DirData(5)}, abc)
            For i As Integer = 0 To 2
                FilePut(m_JobFileNo, CShort(Math.Round(abc(i) * 100)), pt)
                pt += 2
            Next
        End If
        m_MoveCount(0) += 1S
    End Sub
End Class
