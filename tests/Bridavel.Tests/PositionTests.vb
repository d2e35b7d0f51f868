Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Bridavel
Imports Xunit

''' <summary>
''' The export of job positions (CJobs.readMData and writeJob on a job written by
''' CJobs), the model editor's toolbar, and the serial position stream of the controller stand-in
''' (stubs/BridavelControllerSim, "serial") read by CCommPosition through the MSComm control.
''' </summary>
Public Class PositionTests
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    Private Shared ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "bridavel-positions")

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

    ''' <summary>
    ''' A job written by CJobs (RbtRead/RbtWrite, as InsStep does): EXMOVL moves at X 1000 mm, the
    ''' first positioner axis at each of u (hundredths), and END; its record in the index file idx.
    ''' </summary>
    Private Shared Function WriteJob(ByVal rbt As String, ByVal idx As String, ByVal jobNo As Short, ByVal u() As Integer) As CJobs
        Dim head(255) As Byte
        BitConverter.GetBytes(jobNo).CopyTo(head, 8)
        BitConverter.GetBytes(5).CopyTo(head, &H3C)
        BitConverter.GetBytes(4).CopyTo(head, &H40)
        Directory.CreateDirectory(Path.GetDirectoryName(rbt))
        Using f As New FileStream(rbt, FileMode.Create)
            f.Write(head, 0, 256)
            f.Write(New Byte() {0, 5, 57, 0, 0}, 0, 5)
        End Using
        Dim index(128 * 5 - 1) As Byte
        BitConverter.GetBytes(jobNo).CopyTo(index, 512 + 8)
        File.WriteAllBytes(idx, index)

        Dim job As New CJobs()
        job.jobID = "JOB" & jobNo
        Dim ptType As Type = GetType(CJobs).GetNestedType("Positi", BindingFlags.NonPublic)
        Dim list As Object = Activator.CreateInstance(GetType(List(Of )).MakeGenericType(ptType))
        For Each v As Integer In u
            Dim p As ValueType = CType(Activator.CreateInstance(ptType), ValueType)
            ptType.GetField("ix").SetValue(p, 100000)
            ptType.GetField("iu").SetValue(p, v)
            list.Add(p)
        Next
        GetType(CJobs).GetField("m_AxExist", Flags).SetValue(job, CShort(&H20))
        Assert.True(CBool(Invoke(job, "RbtRead", rbt)))
        Assert.True(CBool(Invoke(job, "RbtWrite", rbt, Enumerable.Repeat(0, u.Length).ToList(), list, Enumerable.Repeat("EXMOVL", u.Length).ToList())))
        Return job
    End Function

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
        Dim idx As String = Path.Combine(Work, "rc30.idx")
        Dim job As CJobs = WriteJob(rbt, idx, 2, {1000, 9900})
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
    Public Sub CancellingTheAlignmentPutsThePartBack()
        Globals()
        g_MeshList = New List(Of Microsoft.DirectX.Direct3D.Mesh)
        Dim robo As String = Path.Combine(Work, "Aligned.ROBO")
        File.WriteAllText(robo, "Aligned" & vbCrLf & "0,BASE,0,0,0,FF3060C0,1,0,0,0,0,0,0,0,0,0,0,0,0,0" & vbCrLf &
                          "1,0,0,0,10,0,0,10,10,0,0,10,0,0,0,10,10,0,10,10,10,10,0,10,10" & vbCrLf)
        Dim failure As Exception = Nothing
        Dim pos, mark, m41 As String
        Dim t As New Thread(Sub()
                                Try
                                    Dim make As frmMake = frmMake.Instance
                                    make.ShowParts(3, robo)
                                    ' The part as an alignment left it: moved 50 mm along X.
                                    make.dg.Item(22, 0).Value = "*"
                                    For c As Integer = 23 To 38
                                        make.dg.Item(c, 0).Value = If(c = 23 Or c = 28 Or c = 33 Or c = 38, "1", If(c = 35, "50", "0"))
                                    Next
                                    make.dg.Item(11, 0).Value = "150"
                                    make.dg.Item(12, 0).Value = "0"
                                    make.dg.Item(13, 0).Value = "0"
                                    make.dg.Rows(0).Selected = True
                                    make.mnAlign.PerformClick()
                                    make._mnSubAlign_4.PerformClick()   ' 調整解除
                                    pos = CStr(make.dg.Item(11, 0).Value)
                                    mark = CStr(make.dg.Item(22, 0).Value)
                                    m41 = CStr(make.dg.Item(35, 0).Value)
                                    make.Editing = False
                                    make.Close()
                                Catch ex As Exception
                                    failure = ex
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Assert.True(t.Join(TimeSpan.FromSeconds(60)), "the editor did not finish")
        If failure IsNot Nothing Then Throw New Exception("the cancel failed", failure)
        Assert.Equal("100", pos)
        Assert.Equal("", mark)
        Assert.Equal("0", m41)
    End Sub

    Private Shared ReadOnly View As String = Path.Combine(Path.GetTempPath(), "bridavel-import")

    ''' <summary>
    ''' Starts behind the licence check with a robot (a base, and robotRows) and the work (a plate)
    ''' in the view and the editor, and runs body from a timer inside the view's own loop until it
    ''' returns True.
    ''' </summary>
    Private Shared Sub InView(ByVal body As Func(Of Boolean), Optional ByVal robotRows As String = "")
        Dim exeDir As String = Path.GetDirectoryName(GetType(CFile).Assembly.Location)
        File.WriteAllText(Path.Combine(exeDir, "robot.csv"), "NAME,TYPE" & vbLf & "TESTROBOT,13" & vbLf)
        Directory.CreateDirectory(View)
        Environment.SetEnvironmentVariable("TEMP", View)
        Dim robotFile As String = Path.Combine(View, "Import.ROBO"), workFile As String = Path.Combine(View, "Import.WORK")
        File.WriteAllText(robotFile, "Robot" & vbCrLf & "0,BASE,0,0,0,FF3060C0,1,0,0,0,0,0,0,0,0,0,0,0,0,0" & vbCrLf &
                          "1,-200,-200,0,200,-200,0,200,200,0,-200,200,0,-200,-200,400,200,-200,400,200,200,400,-200,200,400" & vbCrLf & robotRows)
        File.WriteAllText(workFile, "Work" & vbCrLf & "0,PLATE,0,0,0,FFC08030,1,0,0,0,0,0,0,0,0,0,0,0,0,0" & vbCrLf &
                          "1,600,-300,0,1200,-300,0,1200,300,0,600,300,0,600,-300,50,1200,-300,50,1200,300,50,600,300,50" & vbCrLf)
        Dim failure As Exception = Nothing
        Dim done As Boolean
        Dim t As New Thread(Sub()
                                Try
                                    StartTests.StartBehindLicenceCheck(exeDir)
                                    Dim tick As New System.Windows.Forms.Timer With {.Interval = 500}
                                    Dim started As DateTime = DateTime.Now
                                    AddHandler tick.Tick, Sub()
                                                              If Not g_DispCtrl.m_View AndAlso DateTime.Now < started.AddSeconds(30) Then Exit Sub
                                                              tick.Stop()
                                                              Try
                                                                  ' The work opened in the editor, as the job's parts refer to it.
                                                                  If Not frmMake.Instance.Visible Then frmMake.Instance.ShowParts(4, workFile)
                                                                  If Not body() AndAlso failure Is Nothing AndAlso DateTime.Now < started.AddSeconds(45) Then
                                                                      tick.Start()
                                                                      Exit Sub
                                                                  End If
                                                              Catch ex As Exception
                                                                  If failure Is Nothing Then failure = ex
                                                              End Try
                                                              frmMake.Instance.Close()
                                                              frmView.Instance.Close()
                                                              frmControl.Instance.Close()
                                                              done = True
                                                          End Sub
                                    tick.Start()
                                    ' A message box that comes up fails the job with its text.
                                    Dim watch As New System.Windows.Forms.Timer With {.Interval = 300}
                                    AddHandler watch.Tick, Sub()
                                                               For Each f As Form In Application.OpenForms
                                                                   If TypeOf f Is frmMsgBox AndAlso f.Visible Then
                                                                       If failure Is Nothing Then failure = New Exception("message: " & String.Join(" ", f.Controls.Cast(Of Control)().Select(Function(c) c.Text)))
                                                                       f.Close()
                                                                       Exit For
                                                                   End If
                                                               Next
                                                           End Sub
                                    watch.Start()
                                    StartTests.DisplayModels(robotFile, workFile, Function() done, 60)
                                Catch ex As Exception
                                    If failure Is Nothing Then failure = ex
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Assert.True(t.Join(TimeSpan.FromSeconds(90)), "the view did not finish")
        If failure IsNot Nothing Then Throw New Exception("the job failed", failure)
        Assert.True(done, "the view came up")
    End Sub

    <Fact>
    Public Sub AnImportedJobBecomesAPartOnTheWorkInTheModelEditor()
        ' Job 1 in the jobs folder, where the job dialog would name it.
        Dim jobs As String = Path.Combine(View, "jobs")
        WriteJob(Path.Combine(jobs, "BD000", "J-01.RBT"), Path.Combine(jobs, "rc30.idx"), 1, {0, 0})
        Dim lines() As String = Nothing
        Dim ids As New List(Of String), steps As New List(Of String)
        InView(Function()
                   ' The plate is the job's parent.
                   Dim make As frmMake = frmMake.Instance
                   g_RegData.JobsPath(0) = jobs
                   g_RegData.JobsPath(2) = ""
                   Dim job As New CJobs With {.SelectJobs = New Object() {1S}, .ParentPartNo = 0, .ParentPartID = "PLATE"}
                   Assert.True(job.ReadJobPosition())
                   lines = File.ReadAllLines(job.ModelPath)
                   Assert.True(g_File.ReadDataFile(2, job.ModelPath))
                   For r As Integer = 0 To make.dg.Rows.Count - 1
                       ids.Add(CStr(make.dg.Item(6, r).Value) & "@" & CStr(make.dg.Item(7, r).Value))
                       steps.Add(CStr(make.dg.Item(5, r).Value))
                   Next
                   Return True
               End Function)
        ' The job is a part mounted on the plate, one "40," row per step (in the plate's frame, Y up).
        Assert.Equal("0,JOB1,1", String.Join(",", lines(1).Split(","c).Take(3)))
        Assert.Equal({"40,0,1,1", "40,0,1,2"}, lines.Skip(2).Select(Function(l) String.Join(",", l.Split(","c).Take(4))))
        Assert.Equal({"PLATE@0", "JOB1@1"}, ids)
        Assert.Equal("2", steps(1))
    End Sub

    <Fact>
    Public Sub AGtJobsRelativeMoveIsTurnedFromThePartsFrameIntoTheRobots()
        ' A GT job: an inline move (axis word &H8200), a relative move (MOVL type 6: 10 mm along
        ' the part's X, the tool square to the part) and END. Record sizes 29, 29 and 5; no
        ' position data block.
        Dim rbt As String = Path.Combine(View, "J-3.rbt"), idx As String = Path.Combine(View, "rc30.idx")
        Dim head(255) As Byte
        BitConverter.GetBytes(3S).CopyTo(head, 8)
        BitConverter.GetBytes(63).CopyTo(head, &H3C)
        BitConverter.GetBytes(62).CopyTo(head, &H40)
        Dim move(28) As Byte
        move(1) = 29 : move(2) = 10 : move(3) = 1
        BitConverter.GetBytes(CShort(-32256)).CopyTo(move, 8)
        BitConverter.GetBytes(100000).CopyTo(move, 11)
        Dim rel(28) As Byte
        rel(0) = 29 : rel(1) = 29 : rel(2) = 2 : rel(3) = 6
        BitConverter.GetBytes(1000).CopyTo(rel, 11)
        Directory.CreateDirectory(View)
        File.WriteAllBytes(rbt, head.Concat(move).Concat(rel).Concat(New Byte() {29, 5, 57, 0, 0}).ToArray())
        Dim index(128 * 5 - 1) As Byte
        BitConverter.GetBytes(3S).CopyTo(index, 512 + 8)
        File.WriteAllBytes(idx, index)
        Dim job As New CJobs With {.jobID = "imp2JOB3", .GtCnvFlg = True, .ParentPartNo = 0, .ParentPartID = "PLATE"}
        InView(Function()
                   ' The robot's model, whose posture conversions turn the angles.
                   If g_RobotKinematic(g_CommRobot, 0) Is Nothing Then g_RobotKinematic(g_CommRobot, 0) = New CKinematicW()
                   ' The plate turned a quarter round the vertical axis, as a positioner would turn it.
                   Dim frames() As CD3DFrame = CType(GetType(frmView).GetField("m_MyFrame", Flags).GetValue(frmView.Instance), CD3DFrame())
                   frames(Array.FindIndex(g_PartsInfo, Function(pi) pi.ID = "PLATE")).SetOrientation(Microsoft.DirectX.Quaternion.RotationAxis(New Microsoft.DirectX.Vector3(0, 1, 0), CSng(Math.PI / 2)))
                   CType(GetType(frmView).GetField("m_Scene", Flags).GetValue(frmView.Instance), CD3DFrame).UpdateFrames()
                   Assert.True(CBool(Invoke(job, "openIdxFile", idx)))
                   Assert.True(CBool(Invoke(job, "writeJobCnv", rbt)))
                   Assert.True(CBool(Invoke(job, "closeIdxFile")))
                   Return True
               End Function)
        ' X, Y, Z (Int32) and A, B, C (Int16) from byte 11 of the relative record.
        Dim b() As Byte = File.ReadAllBytes(rbt)
        Dim at As Integer = 256 + 29 + 11
        Dim got() As Integer = {BitConverter.ToInt32(b, at), BitConverter.ToInt32(b, at + 4), BitConverter.ToInt32(b, at + 8),
                                BitConverter.ToInt16(b, at + 12), BitConverter.ToInt16(b, at + 14), BitConverter.ToInt16(b, at + 16)}
        ' The part's X is the robot's -Y now, and the tool, square to the part, is turned by -90 degrees.
        Assert.Equal({0, -1000, 0, -9000, 0, 0}, got)
    End Sub
    <Fact>
    Public Sub AFourPointAlignmentWithoutItsFourthMarkIsRefused()
        ' A shift file saved with three marks taken and the four-point tab chosen: the fourth
        ' source mark was never taken, its boxes stay 0; the four targets are 50 mm along X.
        Dim shift As String = Path.Combine(View, "Three.SHFT")
        Directory.CreateDirectory(View)
        File.WriteAllLines(shift, {"100,100,0", "200,100,0", "100,100,100", "0,0,0", "150,100,0", "250,100,0", "150,100,100", "150,200,0", "0,0,0"}.
                           Concat(Enumerable.Repeat("1,0,0,0,0,1,0,0,0,0,1,0,0,0,0,1", 4)).Concat({"1", "1", "1", "0", "4"}))
        Dim desktop As String = Environment.GetEnvironmentVariable("XDG_DESKTOP_DIR")
        ' Mono's file dialog takes a typed path only when it starts at a folder that is there.
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", View)
        Dim err As Exception = Nothing
        Try
            err = Assert.Throws(Of Exception)(Sub() InView(Function()
                                                                Dim make As frmMake = frmMake.Instance
                                                                make.dg.Rows(0).Selected = True
                                                                make.mnAlign.PerformClick()
                                                                make._mnSubAlign_1.PerformClick()   ' 位置合わせ
                                                                Dim align As frmAlign2 = frmAlign2.Instance
                                                                Application.DoEvents()
                                                                ' The file dialog: the file's path typed as its name, then «Open».
                                                                Dim dialog As New System.Windows.Forms.Timer With {.Interval = 300}
                                                                AddHandler dialog.Tick, Sub()
                                                                                            For Each f As Form In Application.OpenForms
                                                                                                If f.GetType().Name <> "DialogForm" Then Continue For
                                                                                                dialog.Stop()
                                                                                                Dim all As New List(Of Control) From {f}
                                                                                                For k As Integer = 0 To Integer.MaxValue
                                                                                                    If k >= all.Count Then Exit For
                                                                                                    all.AddRange(all(k).Controls.Cast(Of Control)())
                                                                                                Next
                                                                                                all.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = shift
                                                                                                all.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
                                                                                                Exit For
                                                                                            Next
                                                                                        End Sub
                                                                dialog.Start()
                                                                align._mnSubFile_1.PerformClick()   ' 読み込み
                                                                dialog.Stop()
                                                                Assert.Equal(3, align.tabAlign.SelectedIndex)
                                                                Assert.True(align._cmdAlign_2.Enabled)
                                                                align._cmdAlign_2.PerformClick()    ' 更新
                                                                align.Close()
                                                                Return True
                                                            End Function))
        Finally
            Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", desktop)
        End Try
        ' The missing mark is told, and no residuals of a fit with it are asked about.
        Assert.Contains(Global.Bridavel.My.Resources.str9406, err.InnerException.Message)
    End Sub
    <Fact>
    Public Sub TheSerialPositionStreamMovesTheRobotInTheViewUntilItIsStopped()
        Dim exe As String = Path.Combine(ControllerTests.RepoRoot(), "bin", "BridavelControllerSim", "BridavelControllerSim.exe")
        Dim mono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing
        Dim sim As Process = Process.Start(New ProcessStartInfo(If(mono, "mono", exe), If(mono, """" & exe & """ ", "") & "serial 10 20 30 0 -90 0") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim joints(5) As Single, moved, stopped, outBit As Boolean
        Dim arm As New List(Of Microsoft.DirectX.Matrix)
        Try
            ' The stand-in names its line; the MSComm control's port 7 is pointed at it, and the
            ' settings have the view read robot 1's positions from port 7.
            Environment.SetEnvironmentVariable("MSCOMM_PORT7", sim.StandardOutput.ReadLine())
            InView(Function()
                       If arm.Count = 0 Then
                           g_RegData.RobotConnect(0) = "True"
                           g_RegData.RobotComPort(0) = "COM7"
                       End If
                       Dim frames() As CD3DFrame = CType(GetType(frmView).GetField("m_MyFrame", Flags).GetValue(frmView.Instance), CD3DFrame())
                       arm.Add(frames(Array.FindIndex(g_PartsInfo, Function(pi) pi.ID = "ARM")).GetMatrix())
                       If Not moved Then
                           ' The stream starts as the view (re)starts its communication.
                           If arm.Count = 1 Then frmView.Instance.StartStopComm(False) : frmView.Instance.StartStopComm(True)
                           If Not g_RobotMove(0) OrElse arm.Count < 4 Then Return False
                           moved = True
                           outBit = g_CommPosition(0).CheckBitData(1, 2)
                           For i As Integer = 0 To 5
                               joints(i) = g_RobotPosition(0, i)
                           Next
                           ' A stop request, as the view sends on a collision.
                           g_CommPosition(0).StopReqComm()
                           Return False
                       End If
                       stopped = Not g_RobotMove(0)
                       Return stopped
                   End Function, "0,ARM,1,1,1,FFC03060,1,0,0,0,0,0,1,0,0,0,0,1,0,0" & vbCrLf &
                                 "1,0,-50,400,900,-50,400,900,50,400,0,50,400,0,-50,500,900,-50,500,900,50,500,0,50,500" & vbCrLf)
        Finally
            If Not sim.HasExited Then sim.Kill()
            Globals()   ' the settings, which the main window drops when it closes
            g_RegData.RobotConnect(0) = "False"
            g_RegData.RobotComPort(0) = "COM1"
            Environment.SetEnvironmentVariable("MSCOMM_PORT7", Nothing)
        End Try
        Assert.True(moved, "frames with the robot moving came")
        Assert.True(outBit, "the first general output tells that the robot moves")
        ' The first joint swings by 20 degrees around 10 and turns the arm in the view; the others are as sent.
        Assert.InRange(joints(0), -10.01F, 30.01F)
        Assert.Equal(New Single() {20, 30, 0, -90, 0}, joints.Skip(1).ToArray())
        Assert.True(arm.Distinct().Count() > 1, "the arm turned in the view")
        Assert.Equal(AscW("k"c), CInt(g_OperateMode))
        Assert.True(stopped, "the robot stopped after the stop request")
    End Sub
End Class
