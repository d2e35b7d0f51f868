Imports System.IO
Imports System.Linq
Imports System.Threading
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports Bridavel
Imports Xunit

''' <summary>
''' The recorder's LANMEVEL output: the robot limit dialog writes the position file and SysaDex's conf
''' into BRIDAVELtoLANMEVEL beside the exe and starts SysaDex there, which converts the models and
''' teaching points and uploads the project (here to the LanmevelDav stand-in).
''' </summary>
Public Class LanmevelOutputTests

    Private Shared Function Part(ByVal name As String, ByVal mount As Integer, ByVal kind As Integer, ByVal axis As Integer, ByVal layer As Integer, ByVal robotNo As Integer, ByVal pos As String, ByVal vec As String) As String
        Return String.Join(",", "0", name, mount, kind, axis, 0, 1, layer, 0, 0, 0, 0, robotNo, pos, vec)
    End Function

    ' A square of two triangles: points (21) and faces (20).
    Private Const Square As String = "21,0,0,0,10,0,0,10,10,0,0,10,0" & vbLf & "20,0,1,2,-1,0,2,3,-1"

    <Fact>
    Public Sub TheLimitDialogStartsSysaDexWhichConvertsAndUploads()
        Dim exeDir As String = Path.GetDirectoryName(GetType(CFile).Assembly.Location)
        Dim lanmevelDir As String = Path.Combine(exeDir, "BRIDAVELtoLANMEVEL")
        ' SysaDex as the build places it beside Bridavel, with its own robot.csv of axis limits.
        Dim built As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "bin", "Bridavel", "BRIDAVELtoLANMEVEL"))
        Directory.CreateDirectory(lanmevelDir)
        For Each f In Directory.GetFiles(built)
            File.Copy(f, Path.Combine(lanmevelDir, Path.GetFileName(f)), True)
        Next
        File.Delete(Path.Combine(lanmevelDir, "output.log"))
        Dim limits As New List(Of String) From {"TESTBOT"}
        limits.AddRange(Enumerable.Repeat("0", 11))
        limits.AddRange({"-170", "170", "-90", "150", "-80", "190", "-180", "180", "-130", "130", "-360", "360", "300", "250", "600", "100", "90", "0", "0", "80", "60"})
        limits.AddRange(Enumerable.Repeat("0", 9))
        For i As Integer = 0 To 5
            limits.AddRange({"200", "800"})
        Next
        File.WriteAllText(Path.Combine(lanmevelDir, "robot.csv"), "# robots" & vbLf & String.Join(",", limits) & vbLf)
        File.WriteAllText(Path.Combine(exeDir, "robot.csv"), "NAME,TYPE" & vbLf & "TESTROBOT,13" & vbLf)

        Dim work As String = Path.Combine(Path.GetTempPath(), "bridavel-lanmevel")
        If Directory.Exists(work) Then Directory.Delete(work, True)
        Directory.CreateDirectory(work)
        Environment.SetEnvironmentVariable("TEMP", work)
        Dim robotFile As String = Path.Combine(work, "Test.ROBO")
        Dim workFile As String = Path.Combine(work, "Test.WORK")
        Dim robot As New List(Of String) From {"robot", Part("Base", 0, 0, 0, 0, 0, "0,0,0", "0,1,0"), "'###RobotInfo###TESTBOT,0,0,0,0,0,0,0", Square}
        Dim vecs As String() = {"0,1,0", "1,0,0", "1,0,0", "0,0,1", "1,0,0", "0,0,1"}
        For i As Integer = 1 To 6
            robot.Add(Part("J" & i, i, 1, i, 1, 1, "0," & (100 * i) & ",0", vecs(i - 1)))
        Next
        robot.Add(Part("Torch", 7, 4, 0, 0, 0, "0,700,0", "0,0,1"))
        File.WriteAllText(robotFile, String.Join(vbLf, robot) & vbLf)
        File.WriteAllText(workFile, String.Join(vbLf, "work", Part("Floor", 0, 0, 0, 1, 0, "0,0,0", "0,1,0"), Square, Part("Plate", 0, 0, 0, 2, 0, "500,0,0", "0,1,0"), Square) & vbLf)

        ' The LANMEVEL server stand-in, named in the robot's INI beside its model.
        Dim port As Integer = 18765
        Dim davDir As String = Path.Combine(work, "dav")
        Dim davExe As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "bin", "LanmevelDav", "LanmevelDav.exe"))
        File.WriteAllText(Path.Combine(work, "Test.INI"), "LanmevelUrl=http://127.0.0.1:" & port & "/" & vbCrLf & "LanmevelUser=robotuser" & vbCrLf & "LanmevelPass=secret" & vbCrLf)
        Dim dav As Process = Process.Start(New ProcessStartInfo("mono", """" & davExe & """ " & port & " """ & davDir & """ robotuser secret") With {.UseShellExecute = False})

        ' SysaDex stays open showing its job after the batch; it is closed once its log says it finished.
        Dim log As String = ""
        Dim watcher As New Thread(Sub()
                                      Dim logPath As String = Path.Combine(lanmevelDir, "output.log")
                                      For i As Integer = 0 To 1200
                                          Thread.Sleep(100)
                                          log = If(File.Exists(logPath), File.ReadAllText(logPath), "")
                                          If log.Contains("Conversion finished") OrElse log.Contains("Error:") Then Exit For
                                      Next
                                      Thread.Sleep(2000)
                                      For Each p In Process.GetProcesses()
                                          Try
                                              If File.ReadAllText("/proc/" & p.Id & "/cmdline").Contains("SysaDex.exe") Then p.Kill()
                                          Catch
                                          End Try
                                      Next
                                  End Sub) With {.IsBackground = True}
        Dim done As Boolean
        Try
            StartTests.RunSta(Sub()
                                  StartTests.StartBehindLicenceCheck(exeDir)
                                  Dim act As New System.Windows.Forms.Timer With {.Interval = 3000}
                                  AddHandler act.Tick, Sub()
                                                           act.Stop()
                                                           ' A recorded point saved into a recorder file, then the limit dialog's OK.
                                                           Dim rec As frmRecorder = frmRecorder.Instance
                                                           rec.Show()
                                                           ' Robot 1 alone (its axis menu starts with both robots on).
                                                           rec.mnSub2Axis_Click(rec.mnSub2Axis(1), EventArgs.Empty)
                                                           rec._tlbPos_Btn1.PerformClick()
                                                           GetType(frmRecorder).GetMethod("saveFile", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(rec, {Path.Combine(work, "points.PTXT")})
                                                           Dim dlg As New frmRobotLimit
                                                           dlg.Show()
                                                           watcher.Start()
                                                           dlg.Button1.PerformClick()
                                                           rec.Close()
                                                           frmView.Instance.Close()
                                                           frmControl.Instance.Close()
                                                           done = True
                                                       End Sub
                                  act.Start()
                                  StartTests.DisplayModels(robotFile, workFile, Function() done, 150)
                              End Sub)
        Finally
            dav.Kill()
        End Try

        Assert.True(done, "the limit dialog returned")
        Assert.True(log.Contains("Conversion finished"), log)
        ' The project uploaded to the server: the robot of the model's RobotInfo line, with the base
        ' speeds of the limit dialog, and the work part of the model.
        Dim project = XElement.Load(Path.Combine(davDir, "u", "robotuser", "BRIDAVELtoLANMEVEL", "BRIDAVELtoLANMEVEL.xml"))
        Assert.Equal("TESTBOT", project.Element("Robot").Attribute("name").Value)
        Assert.Equal("60", project.Element("Robot").Elements("Axis").First().Attribute("speed").Value)
        Assert.Equal("Floor", project.Element("Work").Attribute("part").Value)
    End Sub

    ''' <summary>A line of the position files: the step field (with its command in the job's file), then 91 columns.</summary>
    Private Shared Function PtxtLine(ByVal head As String, ByVal x As Integer) As String
        Return head & vbTab & "0" & vbTab & x & vbTab & "0" & vbTab & "500" & String.Concat(Enumerable.Repeat(vbTab & "0", 87))
    End Function

    <Fact>
    Public Sub PathPointsChosenBeforeTheTeachPointGoIntoTheJobsFileBeforeIt()
        Dim exeDir As String = Path.GetDirectoryName(GetType(CFile).Assembly.Location)
        File.WriteAllText(Path.Combine(exeDir, "robot.csv"), "NAME,TYPE" & vbLf & "TESTROBOT,13,0,0,0,0,0,0,0,0,0,0,-170,170,-90,150,-80,190,-180,180,-130,130,-360,360," &
                          "500,600,700,100,100,0,0,150,0,0,0,0,0,100,0,0,0,0" & vbLf)
        Dim work As String = Path.Combine(Path.GetTempPath(), "bridavel-selpoint")
        If Directory.Exists(work) Then Directory.Delete(work, True)
        Directory.CreateDirectory(work)
        Environment.SetEnvironmentVariable("TEMP", work)
        Dim robotFile As String = Path.Combine(work, "Test.ROBO")
        Dim workFile As String = Path.Combine(work, "Test.WORK")
        File.WriteAllText(robotFile, StartTests.ModelFile("TestRobot", "BASE", "FF3060C0", -200, -200, 0, 400) & "'###RobotInfo###TESTROBOT,0,0,150,0,0,0,0" & vbCrLf)
        File.WriteAllText(workFile, StartTests.ModelFile("TestWork", "PLATE", "FFC08030", 600, -300, 0, 600))
        ' The job's position file holds its one teach point; the LANMEVEL path reaches it through two points.
        Dim head As String = "#Axis" & vbTab & "1" & vbLf & "#Name" & vbTab & "RB1 SP" & vbLf
        File.WriteAllText(Path.Combine(exeDir, "Lanmevel_Work.PTXT"), head & PtxtLine("1 MOVJ", 300) & vbLf)
        File.WriteAllText(Path.Combine(exeDir, "Lanmevel_cnv.PTXT"), head & PtxtLine("-2", 100) & vbLf & PtxtLine("-3", 200) & vbLf & PtxtLine("1", 300) & vbLf)
        Dim result As String = Path.Combine(exeDir, "Auto_Lanmevel.PTXT")
        File.Delete(result)

        Dim message As String = Nothing
        Dim done As Boolean
        StartTests.RunSta(Sub()
                              StartTests.StartBehindLicenceCheck(exeDir)
                              Dim watch As New System.Windows.Forms.Timer With {.Interval = 300}
                              AddHandler watch.Tick, Sub()
                                                         For Each f As Form In Application.OpenForms
                                                             If f.Visible AndAlso f.GetType().Name.Contains("MessageBox") Then
                                                                 message = CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(f))
                                                                 f.Close()
                                                                 Exit For
                                                             End If
                                                         Next
                                                     End Sub
                              watch.Start()
                              Dim act As New System.Windows.Forms.Timer With {.Interval = 3000}
                              AddHandler act.Tick, Sub()
                                                       act.Stop()
                                                       ' Opened as the job window opens it after the conversion; the path points chosen, then OK.
                                                       Dim sel As frmSelPoint = frmSelPoint.Instance
                                                       sel.SetAutoPro = True
                                                       sel.Show()
                                                       For i As Integer = 0 To 100
                                                           If sel.PointList.Items.Count > 0 Then Exit For
                                                           Application.DoEvents()
                                                           Thread.Sleep(20)
                                                       Next
                                                       sel.ButPointSet.PerformClick()
                                                       sel.ButOK.PerformClick()
                                                       frmView.Instance.Close()
                                                       frmControl.Instance.Close()
                                                       done = True
                                                   End Sub
                              act.Start()
                              StartTests.DisplayModels(robotFile, workFile, Function() done, 60)
                          End Sub)

        Assert.True(done, "the point dialog was used")
        Assert.Null(message)
        ' The two path points, as linear moves, stand before the teach point, which keeps its command.
        Dim rows As String() = File.ReadAllLines(result).Where(Function(l) Not l.StartsWith("#")).ToArray()
        Assert.Equal({"$IN$ EXMOVL|100", "$IN$ EXMOVL|200", "1 MOVJ|300"}, rows.Select(Function(l) l.Split(vbTab(0))(0) & "|" & l.Split(vbTab(0))(2)).ToArray())
    End Sub
End Class
