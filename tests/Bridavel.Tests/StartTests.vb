Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports Bridavel
Imports Xunit

''' <summary>
''' The test-side start: Bridavel's Sub Main ends at the HASP licence check when no key answers,
''' so this runs what Main does after that check (robot.csv check, communication objects,
''' frmSplash, frmControl), on an STA thread with its own message loop.
''' </summary>
Public Class StartTests

    ''' <summary>Runs body on an STA thread and rethrows what it threw.</summary>
    Friend Shared Sub RunSta(ByVal body As Action)
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    body()
                                Catch ex As Exception
                                    failure = ex
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        If Not t.Join(TimeSpan.FromSeconds(90)) Then Throw New TimeoutException("the start did not finish")
        If failure IsNot Nothing Then Throw New Exception("the start failed", failure)
    End Sub

    ''' <summary>Pumps the message loop for the given time, as Main's DoEvents loop does.</summary>
    Private Shared Sub Pump(ByVal ms As Integer)
        Dim until As DateTime = DateTime.Now.AddMilliseconds(ms)
        While DateTime.Now < until
            Application.DoEvents()
            Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>
    ''' The control window's model boxes and its display button (the view then renders from a loop of its
    ''' own, as under Main's loop), then the messages pumped until finished() or the seconds have passed.
    ''' </summary>
    ''' <summary>True once the display button's handler has returned (a timer's tick may come inside it)</summary>
    Friend Shared Displayed As Boolean

    Friend Shared Sub DisplayModels(ByVal robotFile As String, ByVal workFile As String, ByVal finished As Func(Of Boolean), ByVal seconds As Integer)
        Displayed = False
        With frmControl.Instance
            ._txtData_0.Text = robotFile
            ._chkData_0.Checked = True
            ._txtData_1.Text = workFile
            ._chkData_1.Checked = True
            .cmdDisplay.PerformClick()
        End With
        Displayed = True
        Dim until As DateTime = DateTime.Now.AddSeconds(seconds)
        While Not finished() AndAlso DateTime.Now < until
            Application.DoEvents()
            Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>What Main does after the licence check, up to the main window.</summary>
    Friend Shared Sub StartBehindLicenceCheck(ByVal exeDir As String)
        ' Main's first lines, before the licence check.
        g_CaptureInfo.Initialize()
        g_DispCtrl.Initialize()
        g_MeshList = New List(Of Microsoft.DirectX.Direct3D.Mesh)

        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        Thread.CurrentThread.CurrentUICulture = Thread.CurrentThread.CurrentCulture

        g_RegData = New RegData
        g_RegData.RobotSection = "ROBOT"
        g_RegData.CommonSection = "COMMON"
        g_RegData.WorkSection = "WORK"
        g_RegData.WindowPosSection = "WINDOW"

        Dim rbt As clsRobotfile = clsRobotfile.Instance()
        Assert.True(rbt.RobotFile(Path.Combine(exeDir, "robot.csv")), "robot.csv is read")

        For i As Integer = 0 To 1
            g_CommRemote(i) = New CCommRemote()
            g_CommPosition(i) = New CCommPosition()
            g_CommRemoteWeld(i) = New CCommRemote()
        Next
        g_KOMMICSPosition = New CKOMMICSPosition()
        g_File = New CFile()
        g_TempFolder = Environ("TEMP") & "\BridavelC3"
        g_CheckCollision = False
        ' The session the licence check leaves behind. HaspEnable is off, as Main sets it when
        ' it runs in debug mode or beside the KOM-MICS viewer, so Logout at the end does not call
        ' the dongle driver.
        g_Hasp = New CHasp()
        g_Hasp.HaspEnable = False

        g_ExpLog = New clsExpLog
        clsCommFunc.CreatDir(Application.StartupPath & "\Log")
        g_ExpLog.DelExpLog()

        frmSplash.Instance.ShowDialog()
        frmControl.Instance.Show()
    End Sub

    ''' <summary>
    ''' A model file with one part: the name line, the part head (0,ID,mount,kind,axis,colour,
    ''' alpha,face,collision,shade,simplify,div,control group,pos xyz,vec xyz,weld) and one box
    ''' row (1, then eight corners in millimetres: the bottom face 0-3, the top face 4-7 above it).
    ''' </summary>
    Friend Shared Function ModelFile(ByVal name As String, ByVal id As String, ByVal colour As String, ByVal x0 As Integer, ByVal y0 As Integer, ByVal z0 As Integer, ByVal size As Integer) As String
        Dim c As New List(Of String)
        For Each dz In {0, size}
            For Each xy In {New Integer() {0, 0}, New Integer() {size, 0}, New Integer() {size, size}, New Integer() {0, size}}
                c.Add(String.Format("{0},{1},{2}", x0 + xy(0), y0 + xy(1), z0 + dz))
            Next
        Next
        Return name & vbCrLf &
            "0," & id & ",0,0,0," & colour & ",1,0,0,0,0,0,0,0,0,0,0,0,0,0" & vbCrLf &
            "1," & String.Join(",", c) & vbCrLf
    End Function

    <Fact>
    Public Sub StartBehindTheLicenceCheckShowsTheRobotAndWorkModels()
        Dim exeDir As String = Path.GetDirectoryName(GetType(CFile).Assembly.Location)
        File.WriteAllText(Path.Combine(exeDir, "robot.csv"), "NAME,TYPE" & vbLf & "TESTROBOT,13" & vbLf)
        Dim work As String = Path.Combine(Path.GetTempPath(), "bridavel-test")
        Directory.CreateDirectory(work)
        Environment.SetEnvironmentVariable("TEMP", work)
        Dim robotFile As String = Path.Combine(work, "Test.ROBO")
        Dim workFile As String = Path.Combine(work, "Test.WORK")
        File.WriteAllText(robotFile, ModelFile("TestRobot", "BASE", "FF3060C0", -200, -200, 0, 400))
        File.WriteAllText(workFile, ModelFile("TestWork", "PLATE", "FFC08030", 600, -300, 0, 600))

        Dim viewShown As Boolean
        Dim modelPixels, backPixels, viewPixels As Integer
        Dim names As New List(Of String)
        Dim done As Boolean
        RunSta(Sub()
                   StartBehindLicenceCheck(exeDir)
                   Pump(1000)
                   Assert.True(frmControl.Instance.Visible, "frmControl is shown")

                   ' The view renders from a loop of its own once shown (as under Main's loop), so
                   ' what the test looks at is taken from a timer that fires inside that loop.
                   Dim look As New System.Windows.Forms.Timer With {.Interval = 4000}
                   AddHandler look.Tick, Sub()
                                             look.Stop()
                                             viewShown = frmView.Instance.Visible
                                             ' The view's area between its menu and status bar: pixels in its background colour
                                             ' (the scene is drawn there) and others (the models).
                                             Dim back As Integer = GetSysColorValue(CLng(g_RegData.BackColor)).ToArgb()
                                             Dim client As System.Drawing.Rectangle = frmView.Instance.ClientRectangle
                                             client.Y += frmView.Instance._MainMenu.Height
                                             client.Height -= frmView.Instance._MainMenu.Height + frmView.Instance.stbInfo.Height
                                             Dim area As System.Drawing.Rectangle = frmView.Instance.RectangleToScreen(client)
                                             Using view As New System.Drawing.Bitmap(area.Width, area.Height)
                                                 Using g = System.Drawing.Graphics.FromImage(view)
                                                     g.CopyFromScreen(area.Location, System.Drawing.Point.Empty, area.Size)
                                                 End Using
                                                 For y As Integer = 0 To area.Height - 1 Step 4
                                                     For x As Integer = 0 To area.Width - 1 Step 4
                                                         If view.GetPixel(x, y).ToArgb() <> back Then modelPixels += 1 Else backPixels += 1
                                                     Next
                                                 Next
                                                 viewPixels = (area.Width \ 4) * (area.Height \ 4)
                                             End Using
                                             If g_PartsInfo IsNot Nothing Then
                                                 For Each p In g_PartsInfo
                                                     names.Add(p.objname)
                                                 Next
                                             End If
                                             ' BRIDAVEL_SCREENSHOT names a PNG to keep the screen in (under Xvfb).
                                             Dim shot As String = Environment.GetEnvironmentVariable("BRIDAVEL_SCREENSHOT")
                                             If Not String.IsNullOrEmpty(shot) Then
                                                 Dim r As System.Drawing.Rectangle = Screen.PrimaryScreen.Bounds
                                                 Using bmp As New System.Drawing.Bitmap(r.Width, r.Height)
                                                     Using g = System.Drawing.Graphics.FromImage(bmp)
                                                         g.CopyFromScreen(0, 0, 0, 0, r.Size)
                                                     End Using
                                                     bmp.Save(shot, System.Drawing.Imaging.ImageFormat.Png)
                                                 End Using
                                             End If
                                             frmView.Instance.Close()
                                             frmControl.Instance.Close()
                                             done = True
                                         End Sub
                   look.Start()

                   ' The model boxes of the control window, then its display button.
                   DisplayModels(robotFile, workFile, Function() done, 60)
               End Sub)

        Assert.True(done, "the view came up and was looked at")
        Assert.True(viewShown, "frmView is shown")
        ' The two boxes fill much of the view; the grid alone leaves nearly all of it background.
        Assert.True(backPixels > viewPixels \ 10, "the scene is drawn in frmView (" & backPixels & " of " & viewPixels & " pixels)")
        Assert.True(modelPixels > viewPixels \ 10, "the models are drawn in frmView (" & modelPixels & " of " & viewPixels & " pixels)")
        Assert.Contains("ROBOT#1:BASE", names)
        Assert.Contains("WORK#1:PLATE", names)
    End Sub

    ''' <summary>
    ''' The message the licence check shows when no key answers: the box shows all of it, wrapped
    ''' (under Mono an AutoSize label with a MaximumSize cut it after one line).
    ''' </summary>
    <Fact>
    Public Sub TheLicenceMessageIsShownWhole()
        Dim bounds As Drawing.Rectangle, needed As Drawing.Size, client As Drawing.Size
        RunSta(Sub()
                   Dim look As New System.Windows.Forms.Timer With {.Interval = 300}
                   AddHandler look.Tick, Sub()
                                             look.Stop()
                                             Dim box As frmMsgBox = frmMsgBox.Instance
                                             Dim lbl As Label = CType(GetType(frmMsgBox).GetField("lblText", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box), Label)
                                             bounds = lbl.Bounds
                                             needed = TextRenderer.MeasureText(lbl.Text, lbl.Font, New Drawing.Size(lbl.Width, 0), TextFormatFlags.WordBreak)
                                             client = box.ClientSize
                                             box.Close()
                                         End Sub
                   look.Start()
                   frmMsgBox.Instance.Disp(Global.Bridavel.My.Resources.str9500, MsgBoxStyle.Critical, "")
                   ' The box belongs to this thread: the next test's start makes its own
                   frmMsgBox.Instance.Dispose()
               End Sub)
        Assert.True(bounds.Width <= 480 AndAlso bounds.Height >= needed.Height, "label " & bounds.ToString() & ", text " & needed.ToString())
        Assert.True(bounds.Right <= client.Width AndAlso bounds.Bottom <= client.Height, "label " & bounds.ToString() & " in " & client.ToString())
    End Sub
End Class
