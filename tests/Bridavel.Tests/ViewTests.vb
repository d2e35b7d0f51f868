Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Bridavel
Imports Xunit

''' <summary>
''' Jobs of the 3D view (frmView) once the test-side start has shown a robot and a work model:
''' the view's picture saved as an image, and the popup's undo taking the robot back.
''' </summary>
Public Class ViewTests

    ''' <summary>Lines the next view's robot file carries after its name line.</summary>
    Private Shared RobotComment As String = ""

    ''' <summary>
    ''' Starts behind the licence check, shows the two models in the view and, from inside the
    ''' view's own loop, runs steps one after another (each returns True when done) until all are.
    ''' </summary>
    Private Shared Sub WithView(ByVal ParamArray steps() As Func(Of Boolean))
        Dim exeDir As String = Path.GetDirectoryName(GetType(CFile).Assembly.Location)
        File.WriteAllText(Path.Combine(exeDir, "robot.csv"), "NAME,TYPE" & vbLf & "TESTROBOT,13" & vbLf)
        Dim work As String = Path.Combine(Path.GetTempPath(), "bridavel-view")
        Directory.CreateDirectory(work)
        Environment.SetEnvironmentVariable("TEMP", work)
        Dim robotFile As String = Path.Combine(work, "View.ROBO")
        Dim workFile As String = Path.Combine(work, "View.WORK")
        File.WriteAllText(robotFile, "ViewRobot" & vbCrLf & RobotComment & "0,BASE,0,0,0,FF3060C0,1,0,0,0,0,0,0,0,0,0,0,0,0,0" & vbCrLf &
                          "1,-200,-200,0,200,-200,0,200,200,0,-200,200,0,-200,-200,400,200,-200,400,200,200,400,-200,200,400" & vbCrLf)
        File.WriteAllText(workFile, "ViewWork" & vbCrLf & "0,PLATE,0,0,0,FFC08030,1,0,0,0,0,0,0,0,0,0,0,0,0,0" & vbCrLf &
                          "1,600,-300,0,1200,-300,0,1200,300,0,600,300,0,600,-300,50,1200,-300,50,1200,300,50,600,300,50" & vbCrLf)

        Dim failure As Exception = Nothing
        Dim done As Boolean
        Dim t As New Thread(Sub()
                                Try
                                    StartTests.StartBehindLicenceCheck(exeDir)
                                    Dim i As Integer = 0
                                    Dim tick As New System.Windows.Forms.Timer With {.Interval = 500}
                                    Dim started As DateTime = DateTime.Now
                                    AddHandler tick.Tick, Sub()
                                                              ' The steps begin once the view has drawn its first full frame.
                                                              If Not g_DispCtrl.m_View AndAlso DateTime.Now < started.AddSeconds(30) Then Exit Sub
                                                              ' A message box that comes up fails the job with its text.
                                                              For Each f As Form In Application.OpenForms
                                                                  If TypeOf f Is frmMsgBox AndAlso f.Visible Then
                                                                      If failure Is Nothing Then failure = New Exception("message: " & String.Join(" ", f.Controls.Cast(Of Control)().Select(Function(c) c.Text)))
                                                                      f.Close()
                                                                      i = steps.Length
                                                                      Exit For
                                                                  End If
                                                              Next
                                                              Try
                                                                  While failure Is Nothing AndAlso i < steps.Length AndAlso steps(i)()
                                                                      i += 1
                                                                  End While
                                                              Catch ex As Exception
                                                                  failure = ex
                                                                  i = steps.Length
                                                              End Try
                                                              If i >= steps.Length OrElse DateTime.Now > started.AddSeconds(40) Then
                                                                  tick.Stop()
                                                                  If i < steps.Length AndAlso failure Is Nothing Then failure = New TimeoutException("step " & i & " did not finish")
                                                                  frmView.Instance.Close()
                                                                  frmControl.Instance.Close()
                                                                  done = True
                                                              End If
                                                          End Sub
                                    tick.Start()
                                    StartTests.DisplayModels(robotFile, workFile, Function() done, 60)
                                Catch ex As Exception
                                    If failure Is Nothing Then failure = ex
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        If Not t.Join(TimeSpan.FromSeconds(90)) Then Throw New TimeoutException("the view did not finish")
        If failure IsNot Nothing Then Throw New Exception("the view's job failed", failure)
        Assert.True(done, "the view came up")
    End Sub

    <Fact>
    Public Sub TheViewSavesItsPictureAsAnImage()
        Dim bmp As String = Path.Combine(Path.GetTempPath(), "bridavel-view", "shot.bmp")
        If File.Exists(bmp) Then File.Delete(bmp)
        Dim size As System.Drawing.Size
        Dim back, other, width As Integer
        WithView(Function()
                     ' The path the save dialog of "画面保存" hands the view's loop.
                     GetType(frmView).GetField("m_ImagePath", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(frmView.Instance, bmp)
                     Return True
                 End Function,
                 Function()
                     If Not File.Exists(bmp) Then Return False
                     Dim backColor As Integer = GetSysColorValue(CLng(g_RegData.BackColor)).ToArgb()
                     width = CInt(g_RegData.SaveImageWidth)
                     Using img As New System.Drawing.Bitmap(bmp)
                         size = img.Size
                         For y As Integer = 0 To img.Height - 1 Step 4
                             For x As Integer = 0 To img.Width - 1 Step 4
                                 If img.GetPixel(x, y).ToArgb() = backColor Then back += 1 Else other += 1
                             Next
                         Next
                     End Using
                     Return True
                 End Function)
        ' As wide as the setting asks, and the scene (background and models) in it.
        Assert.Equal(width, size.Width)
        Assert.True(back > 0 AndAlso other > (back + other) \ 10, "scene in the image: " & back & " background, " & other & " other pixels")
    End Sub

    <Fact>
    Public Sub AModelFileWithAShortCommentLineIsShown()
        Dim names As New List(Of String)
        ' A comment line shorter than the part head marker.
        RobotComment = "'Base" & vbCrLf
        Try
            WithView(Function()
                         For Each p In g_PartsInfo
                             names.Add(p.objname)
                         Next
                         Return True
                     End Function)
        Finally
            RobotComment = ""
        End Try
        Assert.Contains("ROBOT#1:BASE", names)
    End Sub

    <Fact>
    Public Sub ThePopupsUndoTakesTheRobotBackToItsPositionBeforeTheMove()
        Dim before, moved, after As Single
        WithView(Function()
                     g_CommRobot = 0
                     before = g_RobotPosition(0, 0)
                     ' A move as remoteMove makes one: the position is kept for undo, then changes.
                     g_CommRemote(0).SaveUndoPosition()
                     g_RobotPosition(0, 0) = before + 30
                     moved = g_RobotPosition(0, 0)
                     ' MouseDown enables the item while there is a position to go back to.
                     frmView.Instance._mnSubPopup_11.Enabled = g_CommRemote(0).bUndoPos
                     frmView.Instance._mnSubPopup_11.PerformClick()
                     after = g_RobotPosition(0, 0)
                     Return True
                 End Function)
        Assert.Equal(before + 30, moved)
        Assert.Equal(before, after)
    End Sub
    <Fact>
    Public Sub TheCaptureWindowRecordsTheRobotsMovesAndPlaysThemBack()
        Dim played As Single = -1
        Dim ticks As Integer
        WithView(Function()
                     ' 表示 > ｷｬﾌﾟﾁｬ opens the capture window; its record button starts recording.
                     ' (Tried again until the window is up: the item is off while the view is busy.)
                     If Not frmCapture.Instance.Visible Then frmView.Instance._mnSubDisp_2.PerformClick()
                     Return frmCapture.Instance.Visible
                 End Function,
                 Function()
                     ' The window records once it is up.
                     If Not g_DispCtrl.m_Capture Then Return False
                     g_CommRobot = 0
                     g_RobotPosition(0, 0) = 10
                     frmCapture.Instance.chkBtn(0).CheckState = CheckState.Checked
                     Return frmCapture.Instance.Rec
                 End Function,
                 Function()
                     ticks += 1
                     If ticks < 3 Then Return False
                     g_RobotPosition(0, 0) = 20
                     Return True
                 End Function,
                 Function()
                     ticks += 1
                     If ticks < 6 Then Return False
                     ' Stop, move the robot away, then play the recording forward.
                     frmCapture.Instance.chkBtn(3).CheckState = CheckState.Checked
                     g_RobotPosition(0, 0) = 0
                     frmCapture.Instance.chkBtn(1).CheckState = CheckState.Checked
                     Return frmCapture.Instance.Play
                 End Function,
                 Function()
                     Dim p As Single = g_RobotPosition(0, 0)
                     If Math.Abs(p - 10) > 0.01 AndAlso Math.Abs(p - 20) > 0.01 Then Return False
                     played = p
                     frmCapture.Instance.chkBtn(3).CheckState = CheckState.Checked
                     Return True
                 End Function)
        Assert.True(played = 10 OrElse played = 20, "the robot is at a recorded position while playing (" & played & ")")
    End Sub

    <Fact>
    Public Sub TheCapturesForwardButtonPlaysFromTheStartToTheEnd()
        Dim ticks As Integer
        Dim highest As Single = -1
        WithView(Function()
                     If Not frmCapture.Instance.Visible Then frmView.Instance._mnSubDisp_2.PerformClick()
                     Return frmCapture.Instance.Visible
                 End Function,
                 Function()
                     If Not g_DispCtrl.m_Capture Then Return False
                     ' Recorded: the robot at 10, then at 20.
                     g_CommRobot = 0
                     g_RobotPosition(0, 0) = 10
                     frmCapture.Instance.chkBtn(0).CheckState = CheckState.Checked
                     Return frmCapture.Instance.Rec
                 End Function,
                 Function()
                     ticks += 1
                     If ticks < 3 Then Return False
                     g_RobotPosition(0, 0) = 20
                     Return True
                 End Function,
                 Function()
                     ticks += 1
                     If ticks < 7 Then Return False
                     ' Stop, then the reverse button takes the recording back to its start.
                     frmCapture.Instance.chkBtn(3).CheckState = CheckState.Checked
                     frmCapture.Instance.chkBtn(2).CheckState = CheckState.Checked
                     Return True
                 End Function,
                 Function()
                     If frmCapture.Instance.Play Then Return False
                     ' From the start, the forward button plays towards the robot's last position.
                     g_RobotPosition(0, 0) = 0
                     frmCapture.Instance.chkBtn(1).CheckState = CheckState.Checked
                     Return True
                 End Function,
                 Function()
                     highest = Math.Max(highest, g_RobotPosition(0, 0))
                     If frmCapture.Instance.Play Then Return False
                     Return True
                 End Function)
        Assert.True(Math.Abs(highest - 20) < 0.01, "forward play reaches the recording's end (" & highest & ")")
    End Sub

    <Fact>
    Public Sub AJobsSelectedTeachPointTakesTheUnselectedColourWhenAnotherJobIsSelected()
        Dim shown, unselected As Microsoft.DirectX.Direct3D.ColorValue
        WithView(Function()
                     ' Two jobs of one teach point each, marked and drawn as the job window does.
                     frmView.Instance.MarkTeachPosition(1, {True}, {New Microsoft.DirectX.Vector3(0.9, 0, 0.1)}, {New Microsoft.DirectX.Vector3(0, 0, 0)}, {False}, {1})
                     frmView.Instance.MarkTeachPosition(2, {True}, {New Microsoft.DirectX.Vector3(1.0, 0, 0.1)}, {New Microsoft.DirectX.Vector3(0, 0, 0)}, {False}, {1})
                     frmView.Instance.UpdateTeachPosition()
                     ' The point of job 1 is selected, then job 2 is opened with none selected.
                     frmView.Instance.SelectTeachPosition(1, {True})
                     frmView.Instance.SelectTeachPosition(2, {False})
                     Dim marks As Object = GetType(frmView).GetField("m_TeachMrkFrm", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frmView.Instance)
                     Dim job1 As Object = CType(marks.GetType().GetField("m_TeachMrkInfo").GetValue(marks), Array).GetValue(0)
                     Dim frame As CD3DFrame = CType(job1.GetType().GetField("m_MarkFrame").GetValue(job1), CD3DFrame())(0)
                     shown = frame.GetChildMesh(0).GetMaterial(0).DiffuseColor
                     Dim col As Long = g_RegData.TeachMarkColor(0)
                     unselected = LONGtoD3DCOLORVALUE(col)
                     Return True
                 End Function)
        Assert.Equal({unselected.Red, unselected.Green, unselected.Blue}, {shown.Red, shown.Green, shown.Blue})
    End Sub
End Class
