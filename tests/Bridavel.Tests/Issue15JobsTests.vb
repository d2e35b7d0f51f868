Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Bridavel
Imports Xunit

''' <summary>
''' Issue 15's jobs: the export of job positions (CJobs.readMData and writeJob on a job written by
''' CJobs), the model editor's toolbar, and the serial position stream of the controller stand-in
''' (stubs/BridavelControllerSim, "serial") read by CCommPosition through the MSComm control.
''' </summary>
Public Class Issue15JobsTests
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    Private Shared ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "bridavel-issue15")

    Private Shared Function Invoke(ByVal job As CJobs, ByVal name As String, ParamArray args() As Object) As Object
        Return GetType(CJobs).GetMethod(name, Flags).Invoke(job, args)
    End Function

    Private Shared Sub Globals()
        Directory.CreateDirectory(Work)
        g_DispCtrl.Initialize()
        g_RegData = New RegData
        g_RegData.RobotSection = "ROBOT"
        g_RegData.CommonSection = "COMMON"
        g_RegData.WorkSection = "WORK"
        g_RegData.WindowPosSection = "WINDOW"
        g_File = New CFile()
        g_TempFolder = Work
    End Sub

    <Fact>
    Public Sub AnExportedJobTakesThePositionerOffsetWithinTheCellsLimits()
        Globals()
        ' The cell's master data: soft limits (file 351, ±1000.00 on every axis, but ±100.00 on
        ' the first positioner axis) and self-check values (file 411).
        Directory.CreateDirectory(Path.Combine(Work, "bdc30"))
        Dim md As New MemoryStream()
        md.Write(New Byte(255) {}, 0, 256)
        For Each no As Short In {351S, 411S}
            Dim data(255) As Byte
            If no = 351 Then
                For i As Integer = 0 To 14
                    Dim lim As Integer = If(i = 9, 10000, 100000)
                    BitConverter.GetBytes(-lim).CopyTo(data, 8 * i)
                    BitConverter.GetBytes(lim).CopyTo(data, 8 * i + 4)
                Next
            End If
            md.Write(BitConverter.GetBytes(no), 0, 2)
            md.Write(data, 0, 256)
        Next
        File.WriteAllBytes(Path.Combine(Work, "bdc30", "j-50.rbt"), md.ToArray())
        g_RegData.JobsPath(3) = Work

        ' A job of two moves with the positioner's first axis (bit &H20), at 10.00 and 99.00.
        Dim rbt As String = Path.Combine(Work, "J-2.rbt")
        Dim head(255) As Byte
        BitConverter.GetBytes(CShort(2)).CopyTo(head, 8)
        BitConverter.GetBytes(5).CopyTo(head, &H3C)
        BitConverter.GetBytes(4).CopyTo(head, &H40)
        Using f As New FileStream(rbt, FileMode.Create)
            f.Write(head, 0, 256)
            f.Write(New Byte() {0, 5, 57, 0, 0}, 0, 5)
        End Using
        Dim idx As String = Path.Combine(Work, "rc30.idx")
        Dim index(128 * 5 - 1) As Byte
        BitConverter.GetBytes(CShort(2)).CopyTo(index, 512 + 8)
        File.WriteAllBytes(idx, index)

        Dim job As New CJobs()
        job.jobID = "JOB2"
        Dim ptType As Type = GetType(CJobs).GetNestedType("Positi", BindingFlags.NonPublic)
        Dim list As Object = Activator.CreateInstance(GetType(List(Of )).MakeGenericType(ptType))
        For Each u As Integer In {1000, 9900}
            Dim p As ValueType = CType(Activator.CreateInstance(ptType), ValueType)
            ptType.GetField("ix").SetValue(p, 100000)
            ptType.GetField("iu").SetValue(p, u)
            list.Add(p)
        Next
        GetType(CJobs).GetField("m_AxExist", Flags).SetValue(job, CShort(&H20))
        Assert.True(CBool(Invoke(job, "RbtRead", rbt)))
        Assert.True(CBool(Invoke(job, "RbtWrite", rbt, New List(Of Integer) From {0, 0}, list, New List(Of String) From {"EXMOVL", "EXMOVL"})))

        ' The robot's reach is not checked without a robot model.
        Dim kin As Object = g_RobotKinematic(g_CommRobot, 0)
        g_RobotKinematic(g_CommRobot, 0) = Nothing
        Try
            Assert.True(CBool(Invoke(job, "readMData")))
            CType(GetType(CJobs).GetField("m_PositionerOffset", Flags).GetValue(job), Integer())(0) = 150
            Assert.True(CBool(Invoke(job, "openIdxFile", idx)))
            Assert.True(CBool(Invoke(job, "writeJob", rbt)))
            Assert.True(CBool(Invoke(job, "closeIdxFile")))
        Finally
            g_RobotKinematic(g_CommRobot, 0) = kin
        End Try
        Assert.Equal(100.0F, g_PositionerAttribute(g_CommRobot, 0).max)
        Assert.Equal(New Short() {1, 1}, CType(GetType(CJobs).GetField("m_MoveCount", Flags).GetValue(job), Short()))

        ' Read back: the first move takes the offset, the second would leave the limit and stays.
        Assert.True(CBool(Invoke(job, "readJob", rbt, CShort(0))))
        Dim us As New List(Of Double)
        For Each st As Object In CType(GetType(CJobs).GetField("m_JobList", Flags).GetValue(job), IEnumerable)
            us.Add(st.u)
        Next
        Assert.Equal(New Double() {11.5, 99}, us.ToArray())
        ' The job's checksum is renewed in its index record.
        Assert.Equal(File.ReadAllBytes(rbt)(69), File.ReadAllBytes(idx)(512 + 69))
    End Sub

    <Fact>
    Public Sub TheToolbarJoinsTheSelectedPartsIntoOne()
        Globals()
        g_MeshList = New List(Of Microsoft.DirectX.Direct3D.Mesh)
        Dim robo As String = Path.Combine(Work, "Join.ROBO")
        Dim box As Func(Of String, Integer, String) = Function(id, x0) "0," & id & ",0,0,0,FF3060C0,1,0,0,0,0,0,0,0,0,0,0,0,0,0" & vbCrLf &
            "1," & x0 & ",0,0," & x0 + 10 & ",0,0," & x0 + 10 & ",10,0," & x0 & ",10,0," & x0 & ",0,10," & x0 + 10 & ",0,10," & x0 + 10 & ",10,10," & x0 & ",10,10" & vbCrLf
        File.WriteAllText(robo, "Joined" & vbCrLf & box("BASE", 0) & box("ARM", 50))
        Dim failure As Exception = Nothing
        Dim rows As Integer = -1
        Dim t As New Thread(Sub()
                                Try
                                    Dim make As frmMake = frmMake.Instance
                                    make.ShowParts(3, robo)
                                    make.dg.SelectAll()
                                    make.mnEdit.PerformClick()
                                    make._tlbMake_Button25.PerformClick()    ' ﾊﾟｰﾂ結合
                                    rows = make.dg.Rows.Count
                                    make._tlbMake_Button5.PerformClick()     ' 上書き保存
                                    make.Close()
                                Catch ex As Exception
                                    failure = ex
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Assert.True(t.Join(TimeSpan.FromSeconds(60)), "the editor did not finish")
        If failure IsNot Nothing Then Throw New Exception("the join failed", failure)
        Assert.Equal(1, rows)
        Dim lines() As String = File.ReadAllLines(robo)
        Assert.Equal({"0,BASE"}, lines.Where(Function(l) l.StartsWith("0,")).Select(Function(l) String.Join(",", l.Split(","c).Take(2))))
        Assert.Equal(2, lines.Count(Function(l) l.StartsWith("1,")))
    End Sub
    <Fact>
    Public Sub TheSerialPositionStreamMovesTheRobotUntilItIsStopped()
        Globals()
        Dim exe As String = Path.Combine(ControllerTests.RepoRoot(), "bin", "BridavelControllerSim", "BridavelControllerSim.exe")
        Dim mono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing
        Dim sim As Process = Process.Start(New ProcessStartInfo(If(mono, "mono", exe), If(mono, """" & exe & """ ", "") & "serial 10 20 30 0 -90 0") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim oldConnect As String = g_RegData.RobotConnect(0), oldPort As String = g_RegData.RobotComPort(0)
        Dim failure As Exception = Nothing
        Dim joints(5) As Single, moved, stopped As Boolean
        Dim outBit As Boolean
        Try
            ' The stand-in names its line; the MSComm control's port 7 is pointed at it.
            Environment.SetEnvironmentVariable("MSCOMM_PORT7", sim.StandardOutput.ReadLine())
            g_RegData.RobotConnect(0) = "True"
            g_RegData.RobotComPort(0) = "COM7"
            g_CheckCollision = False
            Dim t As New Thread(Sub()
                                    Try
                                        Dim comm As New CCommPosition()
                                        comm.OpenComm(0)
                                        comm.StartComm()
                                        Dim until As DateTime = DateTime.Now.AddSeconds(10)
                                        While Not g_RobotMove(0) AndAlso DateTime.Now < until
                                            comm.RecieveComm(50)
                                            Thread.Sleep(20)
                                        End While
                                        moved = g_RobotMove(0)
                                        outBit = comm.CheckBitData(1, 2)
                                        For i As Integer = 0 To 5
                                            joints(i) = g_RobotPosition(0, i)
                                        Next
                                        ' A stop request (as on a collision) stops the robot.
                                        comm.StopReqComm()
                                        until = DateTime.Now.AddSeconds(10)
                                        While g_RobotMove(0) AndAlso DateTime.Now < until
                                            comm.RecieveComm(50)
                                            Thread.Sleep(20)
                                        End While
                                        stopped = Not g_RobotMove(0)
                                        comm.ExitComm()
                                        comm.CloseComm()
                                    Catch ex As Exception
                                        failure = ex
                                    End Try
                                End Sub)
            t.SetApartmentState(ApartmentState.STA)
            t.Start()
            Assert.True(t.Join(TimeSpan.FromSeconds(40)), "the stream did not finish")
        Finally
            If Not sim.HasExited Then sim.Kill()
            g_RegData.RobotConnect(0) = oldConnect
            g_RegData.RobotComPort(0) = oldPort
            Environment.SetEnvironmentVariable("MSCOMM_PORT7", Nothing)
        End Try
        If failure IsNot Nothing Then Throw New Exception("the stream failed", failure)
        Assert.True(moved, "a frame with the robot moving came")
        Assert.True(outBit, "the first general output tells that the robot moves")
        ' The first joint swings by 20 degrees around 10; the others are as sent.
        Assert.InRange(joints(0), -10.01F, 30.01F)
        Assert.Equal(New Single() {20, 30, 0, -90, 0}, joints.Skip(1).ToArray())
        Assert.Equal(AscW("k"c), CInt(g_OperateMode))
        Assert.True(stopped, "the robot stopped after the stop request")
    End Sub
End Class
