Imports System.Diagnostics
Imports System.IO
Imports System.Threading
Imports Bridavel
Imports Xunit

''' <summary>
''' Position frames from the KOM-MICS sender of the stand-in (stubs/BridavelControllerSim,
''' "kommics") reach CKOMMICSrecieve on 127.0.0.1 and move robot 1: its joint angles become
''' those of the sent tool pose.
''' </summary>
Public Class KommicsTests
    <Fact>
    Public Sub APositionFrameFromTheSenderMovesTheRobot()
        Dim kin As New CKinematicW()
        Dim jiku As Double() = {0.5, 0.6, 0.7, 0.1, 0.1, 0, 0, 0.15, 0, 0, 0}
        For i As Short = 0 To 10
            kin.jiku(i) = jiku(i)
        Next
        For i As Short = 0 To 5
            kin.min(i) = -360 : kin.max(i) = 360
        Next
        kin.slfchk(1) = 100      ' reach radius of the self-collision check, in metres
        Dim sent As Single() = {5, 10, -5, 0, -60, 0}
        For i As Short = 0 To 5
            kin.angle(i) = sent(i)
        Next
        Assert.True(kin.Cptob())
        Dim x0 As Double = kin.x, z0 As Double = kin.z
        Dim pose As String = String.Join(" ", {kin.x * 1000, kin.y * 1000, kin.z * 1000, kin.a, kin.b, kin.c}.Select(Function(v) CDbl(v).ToString(Globalization.CultureInfo.InvariantCulture)))
        For i As Integer = 0 To 5
            kin.angle(CShort(i)) = 0
            g_RobotPosition(0, i) = 0
        Next
        g_RobotKinematic(0, 0) = kin
        ' The receiver looks through the loaded parts for special positioner slides.
        If g_PartsInfo Is Nothing Then g_PartsInfo = New PartsInfo() {}

        g_KOMMICSflg = True
        g_KOMMICSPosition = New CKOMMICSPosition()
        g_KOMMICSPosition.initKOMMICS()
        Dim exe As String = Path.Combine(ControllerTests.RepoRoot(), "bin", "BridavelControllerSim", "BridavelControllerSim.exe")
        Dim mono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing
        Dim sim As Process = Process.Start(New ProcessStartInfo(If(mono, "mono", exe), If(mono, """" & exe & """ ", "") & "kommics 50000 " & pose) With {.UseShellExecute = False, .RedirectStandardError = True})
        Try
            Dim until As DateTime = DateTime.Now.AddSeconds(15)
            While g_RobotPosition(0, 1) = 0 AndAlso DateTime.Now < until
                Thread.Sleep(50)
            End While
        Finally
            If Not sim.HasExited Then sim.Kill()
            g_KOMMICSPosition.close()
        End Try

        ' The received joints put the tool back where the sender has it (X swings by 50 mm).
        Dim check As New CKinematicW()
        For i As Short = 0 To 10
            check.jiku(i) = jiku(i)
        Next
        For i As Short = 0 To 5
            check.angle(i) = g_RobotPosition(0, i)
        Next
        Assert.True(check.Cptob())
        Assert.InRange(check.x, x0 - 0.06, x0 + 0.06)
        Assert.InRange(check.z, z0 - 0.003, z0 + 0.003)
        Assert.InRange(g_RobotPosition(0, 1), 5.0F, 15.0F)
    End Sub

    <Fact>
    Public Sub SwitchedOffAndOnAgainTheReceiverTakesFramesAgain()
        Dim kin As New CKinematicW()
        Dim jiku As Double() = {0.5, 0.6, 0.7, 0.1, 0.1, 0, 0, 0.15, 0, 0, 0}
        For i As Short = 0 To 10
            kin.jiku(i) = jiku(i)
        Next
        For i As Short = 0 To 5
            kin.min(i) = -360 : kin.max(i) = 360
        Next
        kin.slfchk(1) = 100
        kin.angle(1) = 10 : kin.angle(4) = -60
        Assert.True(kin.Cptob())
        Dim pose As String = String.Join(" ", {kin.x * 1000, kin.y * 1000, kin.z * 1000, kin.a, kin.b, kin.c}.Select(Function(v) CDbl(v).ToString(Globalization.CultureInfo.InvariantCulture)))
        kin.angle(1) = 0 : kin.angle(4) = 0
        g_RobotPosition(0, 1) = 0
        g_RobotKinematic(0, 0) = kin
        If g_PartsInfo Is Nothing Then g_PartsInfo = New PartsInfo() {}

        ' The settings switch KOM-MICS on, off and on again; the view's timer calls initKOMMICS after each.
        g_KOMMICSPosition = New CKOMMICSPosition()
        For Each flag As Boolean In {True, False, True}
            g_KOMMICSflg = flag
            g_KOMMICSPosition.initKOMMICS()
            Thread.Sleep(500)
        Next
        Dim exe As String = Path.Combine(ControllerTests.RepoRoot(), "bin", "BridavelControllerSim", "BridavelControllerSim.exe")
        Dim mono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing
        Dim sim As Process = Process.Start(New ProcessStartInfo(If(mono, "mono", exe), If(mono, """" & exe & """ ", "") & "kommics 50000 " & pose) With {.UseShellExecute = False, .RedirectStandardError = True})
        Try
            Dim until As DateTime = DateTime.Now.AddSeconds(15)
            While g_RobotPosition(0, 1) = 0 AndAlso DateTime.Now < until
                Thread.Sleep(50)
            End While
        Finally
            If Not sim.HasExited Then sim.Kill()
            g_KOMMICSPosition.close()
        End Try
        Assert.InRange(g_RobotPosition(0, 1), 5.0F, 15.0F)
    End Sub
End Class
