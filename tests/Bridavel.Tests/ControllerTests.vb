Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Bridavel
Imports Xunit

''' <summary>
''' CCommRemote against the controller stand-in (stubs/BridavelControllerSim) on 127.0.0.1: a job
''' loaded, listed and deleted, the operating state, the soft limits and the tool point read, and
''' the shown pose sent (servo on, PMOVJ).
''' </summary>
Public Class ControllerTests

    ''' <summary>The repository root, found from the test assembly upwards.</summary>
    Friend Shared Function RepoRoot() As String
        Dim d As String = Path.GetDirectoryName(New Uri(GetType(ControllerTests).Assembly.CodeBase).LocalPath)
        While d IsNot Nothing AndAlso Not Directory.Exists(Path.Combine(d, "stubs"))
            d = Path.GetDirectoryName(d)
        End While
        Return d
    End Function

    Private Shared Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim p As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return p
    End Function

    <Fact>
    Public Sub JobsGoToTheControllerAndComeBackInItsList()
        Dim port As Integer = FreePort()
        Dim jobs As String = Path.Combine(Path.GetTempPath(), "bridavel-ctrl-" & port)
        Dim exe As String = Path.Combine(RepoRoot(), "bin", "BridavelControllerSim", "BridavelControllerSim.exe")
        Dim psi As New ProcessStartInfo(If(Type.GetType("Mono.Runtime") IsNot Nothing, "mono", exe),
                                        If(Type.GetType("Mono.Runtime") IsNot Nothing, """" & exe & """ ", "") & port & " """ & jobs & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        Dim sim As Process = Process.Start(psi)
        Try
            sim.StandardOutput.ReadLine()     ' listening
            Dim jobFile As String = Path.Combine(Path.GetTempPath(), "TESTJOB.JBI")
            File.WriteAllText(jobFile, "/JOB" & vbCrLf & "//NAME TESTJOB" & vbCrLf & New String("x"c, 600) & vbCrLf)

            Dim listed As Object = Nothing, afterDelete As Object = Nothing
            Dim deleted As Boolean, mode As Short, stored As String = Nothing
            Dim tool As Short, conf As Byte, tcp(5) As Single, baseAxes(2) As Single
            Dim failure As Exception = Nothing
            Dim t As New Thread(Sub()
                                    Try
                                        Dim remote As New CCommRemote()
                                        Dim sock As New AxMSWinsockLib.AxWinsock()
                                        sock.CreateControl()
                                        Dim f = GetType(CCommRemote).GetField("m_MSSock", BindingFlags.NonPublic Or BindingFlags.Instance)
                                        f.SetValue(remote, sock)
                                        sock.Connect("127.0.0.1", port)
                                        Dim until As DateTime = DateTime.Now.AddSeconds(10)
                                        While sock.CtlState <> MSWinsockLib.StateConstants.sckConnected AndAlso DateTime.Now < until
                                            Application.DoEvents()
                                            Thread.Sleep(20)
                                        End While
                                        ' What StartComm does first once connected.
                                        GetType(CCommRemote).GetField("m_bOpen", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(remote, True)

                                        Assert.True(remote.LoadJob("TESTJOB", jobFile), "LoadJob")
                                        Assert.True(remote.ListJob(listed), "ListJob")
                                        stored = File.ReadAllText(Path.Combine(jobs, "TESTJOB.JBI"))
                                        Assert.True(remote.DeleteJob("TESTJOB", deleted), "DeleteJob")
                                        Assert.True(remote.ListJob(afterDelete), "ListJob after the delete")
                                        Assert.True(remote.GetMode(mode), "GetMode")
                                        Assert.True(remote.GetSoftLimit(), "GetSoftLimit")
                                        Assert.True(remote.GetRobotBase(tool, conf, tcp, baseAxes), "GetRobotBase")
                                        Assert.True(remote.SendMyPosition(), "SendMyPosition")
                                        sock.Close()
                                    Catch ex As Exception
                                        failure = ex
                                    End Try
                                End Sub)
            t.SetApartmentState(ApartmentState.STA)
            t.Start()
            Assert.True(t.Join(TimeSpan.FromSeconds(60)), "the exchange finished")
            If failure IsNot Nothing Then Throw New Exception("the exchange failed", failure)

            Assert.Equal(New Object() {"TESTJOB"}, CType(listed, Object()))
            Assert.Equal(File.ReadAllText(jobFile), stored)
            Assert.True(deleted)
            Assert.Null(afterDelete)
            Assert.Equal(3S, mode)              ' the stand-in reports state 5 (teach)
            Assert.Equal(-180.0F, g_RobotAttribute(0, 0).min)
            Assert.Equal(180.0F, g_RobotAttribute(0, 0).max)
            Assert.Equal(New Single() {1000, 0, 500, 180, 0, 0}, tcp)   ' the stand-in's tool point
            Assert.Equal(1S, tool)
        Finally
            If Not sim.HasExited Then sim.Kill()
        End Try
    End Sub
End Class
