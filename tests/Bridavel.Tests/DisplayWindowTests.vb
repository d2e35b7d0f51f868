Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Bridavel
Imports Xunit

''' <summary>
''' The display windows, each opened from the view's display menu as the program opens them: the
''' information window showing the robot's tool point, the settings window saving its settings
''' beside the robot model and reading them back, the status window's lamps and the pendant's
''' keys acting on the controller stand-in.
''' </summary>
Public Class DisplayWindowTests
    Private Shared ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "bridavel-display")
    Private Shared ReadOnly RobotFile As String = Path.Combine(Work, "Disp.ROBO")
    ''' <summary>Lines the next view's robot file carries after its arm.</summary>
    Private Shared RobotLines As String = ""

    ''' <summary>
    ''' Starts behind the licence check with a welding robot (its kinematics from robot.csv) and a
    ''' work in the view, and runs steps one after another from a timer inside the view's loop. A
    ''' question of the program's message box is answered Yes; any other message fails the job.
    ''' </summary>
    Private Shared Sub WithView(ByVal ParamArray steps() As Func(Of Boolean))
        Dim exeDir As String = Path.GetDirectoryName(GetType(CFile).Assembly.Location)
        File.WriteAllText(Path.Combine(exeDir, "robot.csv"), "NAME,TYPE" & vbLf & "TESTROBOT,13,0,0,0,0,0,0,0,0,0,0,-170,170,-90,150,-80,190,-180,180,-130,130,-360,360," &
                          "500,600,700,100,100,0,0,150,0,0,0,0,0,100,0,0,0,0" & vbLf)
        If Directory.Exists(Work) Then Directory.Delete(Work, True)
        Directory.CreateDirectory(Work)
        Environment.SetEnvironmentVariable("TEMP", Work)
        Dim workFile As String = Path.Combine(Work, "Disp.WORK")
        ' The robot: its base, its tool's line and an arm turning on its first axis (control group 1).
        File.WriteAllText(RobotFile, StartTests.ModelFile("TestRobot", "BASE", "FF3060C0", -200, -200, 0, 400) & "'###RobotInfo###TESTROBOT,0,0,150,0,0,0,0" & vbCrLf &
                          "0,ARM,1,1,1,FFC03060,1,0,0,0,0,0,1,0,0,0,0,1,0,0" & vbCrLf & "1,0,-50,400,900,-50,400,900,50,400,0,50,400,0,-50,500,900,-50,500,900,50,500,0,50,500" & vbCrLf & RobotLines)
        File.WriteAllText(workFile, StartTests.ModelFile("TestWork", "PLATE", "FFC08030", 600, -300, 0, 600))

        Dim failure As Exception = Nothing
        Dim done As Boolean
        StartTests.RunSta(Sub()
                              StartTests.StartBehindLicenceCheck(exeDir)
                              Dim watch As New System.Windows.Forms.Timer With {.Interval = 300}
                              AddHandler watch.Tick, Sub()
                                                         For Each f As Form In Application.OpenForms
                                                             If TypeOf f Is frmMsgBox AndAlso f.Visible Then
                                                                 Dim yes As Button = CType(GetType(frmMsgBox).GetField("pnlButtons", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), Control).Controls.OfType(Of Button)().FirstOrDefault(Function(b) CType(b.Tag, MsgBoxResult) = MsgBoxResult.Yes)
                                                                 If yes IsNot Nothing Then
                                                                     yes.PerformClick()
                                                                 Else
                                                                     If failure Is Nothing Then failure = New Exception("message: " & CType(GetType(frmMsgBox).GetField("lblText", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), Control).Text)
                                                                     f.Close()
                                                                 End If
                                                                 Exit For
                                                             End If
                                                         Next
                                                     End Sub
                              watch.Start()
                              Dim i As Integer = 0, busy As Boolean
                              Dim tick As New System.Windows.Forms.Timer With {.Interval = 500}
                              Dim started As DateTime = DateTime.Now
                              AddHandler tick.Tick, Sub()
                                                        If busy OrElse (Not g_DispCtrl.m_View AndAlso DateTime.Now < started.AddSeconds(30)) Then Exit Sub
                                                        busy = True
                                                        Try
                                                            While failure Is Nothing AndAlso i < steps.Length AndAlso steps(i)()
                                                                i += 1
                                                            End While
                                                        Catch ex As Exception
                                                            If failure Is Nothing Then failure = ex
                                                        End Try
                                                        busy = False
                                                        If failure IsNot Nothing OrElse i >= steps.Length OrElse DateTime.Now > started.AddSeconds(45) Then
                                                            tick.Stop()
                                                            If i < steps.Length AndAlso failure Is Nothing Then failure = New TimeoutException("step " & i & " did not finish")
                                                            frmView.Instance.Close()
                                                            frmControl.Instance.Close()
                                                            done = True
                                                        End If
                                                    End Sub
                              tick.Start()
                              With frmControl.Instance
                                  ._txtData_0.Text = RobotFile
                                  ._chkData_0.Checked = True
                                  ._txtData_1.Text = workFile
                                  ._chkData_1.Checked = True
                                  .cmdDisplay.PerformClick()
                              End With
                              Dim until As DateTime = DateTime.Now.AddSeconds(60)
                              While Not done AndAlso DateTime.Now < until
                                  Application.DoEvents()
                                  Thread.Sleep(20)
                              End While
                          End Sub)
        If failure IsNot Nothing Then Throw New Exception("the window's job failed", failure)
        Assert.True(done, "the view came up")
    End Sub

    <Fact>
    Public Sub TheInformationWindowShowsTheRobotsToolPoint()
        Dim shown(2), expected(2) As String
        WithView(Function()
                     frmView.Instance._mnSubDisp_0.PerformClick()
                     frmInfo.Instance.tabInfo.SelectedIndex = 2
                     Return frmInfo.Instance.Visible
                 End Function,
                 Function()
                     ' A few frames later: the tool point of the robot's pose, in millimetres.
                     Dim k As Object = g_RobotKinematic(g_CommRobot, 1)
                     k.Cptob()
                     expected = {CDbl(k.X * 1000).ToString("0.00"), CDbl(k.Y * 1000).ToString("0.00"), CDbl(k.z * 1000).ToString("0.00")}
                     shown = {frmInfo.Instance._txtCrdnt_0.Text, frmInfo.Instance._txtCrdnt_1.Text, frmInfo.Instance._txtCrdnt_2.Text}
                     If shown(0) = "" OrElse shown(0) = "-" Then Return False
                     ' Closed through the menu again, so the view does not reopen it at its next start.
                     frmView.Instance._mnSubDisp_0.PerformClick()
                     Return True
                 End Function)
        Assert.Equal(expected, shown)
        Assert.NotEqual("0.00", shown(0))
    End Sub

    <Fact>
    Public Sub TheInformationWindowOpensOnAHighUdpPort()
        ' A free local UDP port above 32767, as the settings may name one.
        Dim port As Integer = 0
        While port <= 32767
            Using u As New Net.Sockets.UdpClient(0)
                port = CType(u.Client.LocalEndPoint, Net.IPEndPoint).Port
            End Using
        End While
        Dim reg As New RegData With {.CommonSection = "COMMON"}
        reg.UDPLocalPort = CStr(port)
        Dim shown As Boolean
        Try
            WithView(Function()
                         frmView.Instance._mnSubDisp_0.PerformClick()
                         shown = frmInfo.Instance.Visible
                         frmView.Instance._mnSubDisp_0.PerformClick()
                         Return True
                     End Function)
        Finally
            reg.UDPLocalPort = "0"
        End Try
        Assert.True(shown, "the information window is shown")
    End Sub

    <Fact>
    Public Sub AHangingGrinderPointOutOfReachLeavesThePoseAndItsAxesAsTheyWere()
        Dim posi() As Double = {1, 2, 3, 4, 5, 6, 7, 8, 9}
        WithView(Function()
                     ' A point 100 m to the side of the robot, the first external axis selected.
                     Dim p As New clsJobs2.JobData
                     p.xyz.xd = 1000 : p.xyz.yd = 100000 : p.abc.zd = -1
                     Dim sp As Byte
                     clsHangGrd.Instance.initCnv()
                     clsHangGrd.Instance.CnvHangGrd(p, &H100, sp, posi, New Double(2) {})
                     Return True
                 End Function)
        Assert.Equal(New Double() {1, 2, 3, 4, 5, 6, 7, 8, 9}, posi)
    End Sub

    <Fact>
    Public Sub TheInformationWindowAnswersADatagramWithItsPositionFields()
        Dim port As Integer
        Using u As New Net.Sockets.UdpClient(0)
            port = CType(u.Client.LocalEndPoint, Net.IPEndPoint).Port
        End Using
        Dim reg As New RegData With {.CommonSection = "COMMON"}
        reg.UDPLocalPort = CStr(port)
        Dim reply As String = Nothing, mouse As String = Nothing
        Using client As New Net.Sockets.UdpClient(0)
            Try
                WithView(Function()
                             frmView.Instance._mnSubDisp_0.PerformClick()
                             If Not frmInfo.Instance.Visible Then Return False
                             client.Send(Text.Encoding.ASCII.GetBytes("POS"), 3, "127.0.0.1", port)
                             Return True
                         End Function,
                         Function()
                             If client.Available = 0 Then Return False
                             Dim from As New Net.IPEndPoint(Net.IPAddress.Any, 0)
                             reply = Text.Encoding.Default.GetString(client.Receive(from))
                             mouse = frmInfo.Instance.txtMouse(0).Text
                             frmView.Instance._mnSubDisp_0.PerformClick()
                             Return True
                         End Function)
            Finally
                reg.UDPLocalPort = "0"
            End Try
        End Using
        ' 6 mouse values, 12 cursor values, 6 coordinates and axes 6 to 14.
        Dim fields() As String = reply.Split(","c)
        Assert.Equal(33, fields.Length)
        Assert.Equal(mouse, fields(0))
    End Sub

    <Fact>
    Public Sub TheWireExtensionChosenAgainStaysChecked()
        Dim checked As Boolean
        WithView(Function()
                     frmView.Instance._mnSubDisp_0.PerformClick()
                     ' 5 mm chosen, then chosen again.
                     frmInfo.Instance._mnSubWire_2.PerformClick()
                     frmInfo.Instance._mnSubWire_2.PerformClick()
                     checked = frmInfo.Instance._mnSubWire_2.Checked
                     frmView.Instance._mnSubDisp_0.PerformClick()
                     Return True
                 End Function)
        Assert.True(checked, "5 mm is checked")
    End Sub

    <Fact>
    Public Sub TheSettingsAreSavedBesideTheRobotAndReadBackWithIt()
        Dim shown As Decimal
        WithView(Function()
                     g_RegData.GridInterval = "500"     ' the default, whatever an earlier run kept
                     frmView.Instance._mnSubDisp_1.PerformClick()
                     Return frmSetting.Instance.Visible
                 End Function,
                 Function()
                     ' The grid interval changed and kept with OK (the question answered Yes).
                     frmSetting.Instance.lblIntValNum.Value = 250
                     frmSetting.Instance.cmdOK.PerformClick()
                     Return Not frmSetting.Instance.cmdOK.Enabled
                 End Function,
                 Function()
                     frmSetting.Instance.Close()
                     ' Another value in the settings, then the robot's settings read again as a model load does.
                     g_RegData.GridInterval = "500"
                     GetType(frmControl).GetMethod("LoadRobotIni", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frmControl.Instance, {RobotFile})
                     frmView.Instance.refreshMenu()     ' as the view does when it is active again
                     frmView.Instance._mnSubDisp_1.PerformClick()
                     shown = frmSetting.Instance.lblIntValNum.Value
                     frmSetting.Instance.Close()
                     Return True
                 End Function)
        Dim reg As New RegData With {.RobotSection = "ROBOT"}
        reg.GridInterval = "500"
        Assert.Contains("GridInterval=250", File.ReadAllLines(Path.Combine(Work, "Disp.INI")))
        Assert.Equal(250D, shown)
    End Sub

    <Fact>
    Public Sub TwinTorchesTakeTheirCombinedToolAngle()
        Dim combined(1) As Single
        ' Two torches on the arm, the second one's tool turned 90 degrees about a (the first one's is 0).
        Dim torch As String = ",2,4,0,FFC0C0C0,1,0,0,0,0,0,1,900,0,450,0,0,-150,0" & vbCrLf
        RobotLines = "0,TORCH1" & torch & "'###RobotInfo###TESTROBOT,0,0,150,0,0,90,0" & vbCrLf & "0,TORCH2" & torch
        g_TorchInfo(0, 0, 1).toola = 0
        g_TorchInfo(0, 1, 1).toola = 0
        Try
            WithView(Function()
                         combined = {g_TorchInfo(0, 0, 1).toola, g_TorchInfo(0, 1, 1).toola}
                         Return True
                     End Function)
        Finally
            RobotLines = ""
        End Try
        Assert.Equal({45.0F, 45.0F}, combined)
    End Sub

    <Fact>
    Public Sub TheStatusWindowsLampShowsTheRobotMoving()
        Dim before, after As Integer
        WithView(Function()
                     frmView.Instance._mnSubDisp_4.PerformClick()
                     Return frmStatus.Instance.Visible
                 End Function,
                 Function()
                     before = CType(frmStatus.Instance.imgStatus(3).Image, System.Drawing.Bitmap).GetPixel(2, 2).ToArgb()
                     g_RobotMove(g_CommRobot) = True
                     Return True
                 End Function,
                 Function()
                     after = CType(frmStatus.Instance.imgStatus(3).Image, System.Drawing.Bitmap).GetPixel(2, 2).ToArgb()
                     If after = before Then Return False
                     g_RobotMove(g_CommRobot) = False
                     frmStatus.Instance.Close()     ' so the view does not reopen it at its next start
                     Return True
                 End Function)
        ' The moving lamp (the fourth) turns from grey to its own colour.
        Assert.Equal(System.Drawing.Color.Gray.ToArgb(), before)
        Assert.Equal(System.Drawing.Color.Green.ToArgb(), after)
    End Sub

    <Fact>
    Public Sub TheStatusWindowOpensAtTheViewsRightEdge()
        Dim viewRight, statusRight As Integer
        WithView(Function()
                     frmView.Instance.WindowState = FormWindowState.Normal
                     frmView.Instance.Left = 120     ' away from the screen's left edge
                     frmView.Instance._mnSubDisp_4.PerformClick()
                     Return frmStatus.Instance.Visible
                 End Function,
                 Function()
                     viewRight = frmView.Instance.Right
                     statusRight = frmStatus.Instance.Right
                     frmStatus.Instance.Close()
                     Return True
                 End Function)
        Assert.Equal(viewRight, statusRight)
    End Sub

    <Fact>
    Public Sub ThePendantsKeysActOnTheController()
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Dim exe As String = Path.Combine(ControllerTests.RepoRoot(), "bin", "BridavelControllerSim", "BridavelControllerSim.exe")
        Dim mono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing
        Dim sim As Process = Process.Start(New ProcessStartInfo(If(mono, "mono", exe), If(mono, """" & exe & """ ", "") & port & " """ & Path.Combine(Path.GetTempPath(), "bridavel-pendant") & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim requests As New List(Of String)
        AddHandler sim.OutputDataReceived, Sub(s, e)
                                               SyncLock requests
                                                   If e.Data IsNot Nothing Then requests.Add(e.Data)
                                               End SyncLock
                                           End Sub
        sim.BeginOutputReadLine()
        ' Robot 1's controller link, pointed at the stand-in.
        Dim reg As New RegData With {.CommonSection = "COMMON"}
        reg.RobotConnect(1) = "True"
        reg.RobotIPAddr(0) = "127.0.0.1"
        reg.RobotPort(0) = CStr(port)
        Dim teach, enabled As Boolean
        Try
            WithView(Function() g_CommRemote(0).bOpen,
                     Function()
                         frmView.Instance._mnSubDisp_5.PerformClick()
                         ' The stand-in is in teach mode: its key lights, and the keys are enabled.
                         teach = frmPannel.Instance._cmdKey_3.BackColor = System.Drawing.ColorTranslator.FromOle(&H40FFFF)
                         enabled = frmPannel.Instance._cmdKey_6.Enabled
                         frmPannel.Instance._cmdKey_6.PerformClick()   ' START
                         frmPannel.Instance._cmdKey_0.PerformClick()   ' EMG: hold
                         frmPannel.Instance.Close()
                         Return True
                     End Function)
        Finally
            If Not sim.HasExited Then sim.Kill()
            reg.RobotConnect(1) = "False"
        End Try
        Assert.True(teach, "the teach key is lit")
        Assert.True(enabled, "the keys are enabled")
        SyncLock requests
            Assert.Contains(requests, Function(r) r.StartsWith("request START"))
            Assert.Contains(requests, Function(r) r.StartsWith("request HOLD"))
        End SyncLock
    End Sub
End Class
