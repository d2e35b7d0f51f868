Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports Bridavel
Imports Xunit

' The windows share the program's singletons and globals, so the tests run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The model editor (frmMake) and the torch dialog (frmTorch) driven through their menus, as the
''' program joins them, behind the licence check (the globals Main sets before the windows).
''' </summary>
Public Class ModelEditorTests
    Private Shared ReadOnly ExeDir As String = Path.GetDirectoryName(GetType(CFile).Assembly.Location)
    Private Shared ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "bridavel-make")

    ''' <summary>Runs body on an STA thread; a message box that comes up is closed and its text fails the test.</summary>
    Private Shared Sub RunSta(ByVal body As Action)
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                Dim watch As New System.Windows.Forms.Timer With {.Interval = 200}
                                AddHandler watch.Tick, Sub()
                                                           For Each f As Form In Application.OpenForms
                                                               If TypeOf f Is frmMsgBox AndAlso f.Visible Then
                                                                   Dim text As String = String.Join(" ", f.Controls.Cast(Of Control)().Select(Function(c) c.Text))
                                                                   If failure Is Nothing Then failure = New Exception("message: " & text)
                                                                   f.Close()
                                                                   Exit For
                                                               End If
                                                           Next
                                                       End Sub
                                watch.Start()
                                Try
                                    body()
                                Catch ex As Exception
                                    If failure Is Nothing Then failure = ex
                                End Try
                                watch.Stop()
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        If Not t.Join(TimeSpan.FromSeconds(90)) Then Throw New TimeoutException("the window did not finish")
        If failure IsNot Nothing Then Throw New Exception("the job failed", failure)
    End Sub

    ''' <summary>The globals Main sets up before its windows (settings, files, temporary folder).</summary>
    Private Shared Sub StartGlobals()
        Directory.CreateDirectory(Work)
        g_DispCtrl.Initialize()
        g_MeshList = New List(Of Microsoft.DirectX.Direct3D.Mesh)
        g_RegData = New RegData
        g_RegData.RobotSection = "ROBOT"
        g_RegData.CommonSection = "COMMON"
        g_RegData.WorkSection = "WORK"
        g_RegData.WindowPosSection = "WINDOW"
        g_File = New CFile()
        g_TempFolder = Work
        ' The robot list: name, type, mounting face (x, y, z, offset), tool (x, y, z, angles).
        File.WriteAllText(Path.Combine(ExeDir, "robot.csv"), "NAME,TYPE" & vbLf & "TESTROBOT,1,0,0,0,0,0,0,350,0,0,0" & vbLf)
        clsRobotfile.Instance().RobotFile(Path.Combine(ExeDir, "robot.csv"))
    End Sub

    Private Shared Function Part(ByVal id As String, ByVal mount As Integer, ByVal x0 As Integer, ByVal size As Integer) As String
        Dim c As New List(Of String)
        For Each dz In {0, size}
            For Each xy In {New Integer() {0, 0}, New Integer() {size, 0}, New Integer() {size, size}, New Integer() {0, size}}
                c.Add(String.Format("{0},{1},{2}", x0 + xy(0), xy(1), dz))
            Next
        Next
        Return "0," & id & "," & mount & ",0,0,FF3060C0,1,0,0,0,0,0,0,0,0,0,0,0,0,0" & vbCrLf & "1," & String.Join(",", c) & vbCrLf
    End Function

    Private Shared Function Heads(ByVal file As String) As List(Of String)
        Return System.IO.File.ReadAllLines(file).Where(Function(l) l.StartsWith("0,")).Select(Function(l) String.Join(",", l.Split(","c).Take(3))).ToList()
    End Function

    <Fact>
    Public Sub ARobotModelEditedInTheModelEditorIsSavedAndReadBack()
        StartGlobals()
        Dim robo As String = Path.Combine(Work, "Edit.ROBO")
        File.WriteAllText(robo, "TestRobot" & vbCrLf & Part("BASE", 0, 0, 400) & Part("ARM", 0, 500, 100))
        Dim heads As List(Of String) = Nothing
        Dim ids As New List(Of String), mounts As New List(Of String)
        Dim name As String = Nothing
        RunSta(Sub()
                   Dim make As frmMake = frmMake.Instance
                   make.ShowParts(3, robo)
                   Assert.Equal(2, make.dg.Rows.Count)
                   make.txtName.Text = "EditedRobot"
                   ' The base moves down below the arm, then is mounted one level deeper, under the arm.
                   make.dg.ClearSelection()
                   make.dg.Rows(0).Selected = True
                   make.mnEdit.PerformClick()
                   make._mnSubEdit_11.PerformClick()
                   make.dg.ClearSelection()
                   make.dg.Rows(1).Selected = True
                   make.mnEdit.PerformClick()
                   make._mnSubEdit_14.PerformClick()
                   make._mnSubFile_6.PerformClick()
                   make.Close()
                   heads = ModelEditorTests.Heads(robo)

                   ' Read back: the editor opens the saved file.
                   make = frmMake.Instance
                   make.ShowParts(3, robo)
                   name = make.txtName.Text
                   For r As Integer = 0 To make.dg.Rows.Count - 1
                       ids.Add(CStr(make.dg.Item(6, r).Value))
                       mounts.Add(CStr(make.dg.Item(7, r).Value))
                   Next
                   make.Close()
               End Sub)
        Assert.Equal({"0,ARM,0", "0,BASE,1"}, heads)
        Assert.Equal("EditedRobot", name)
        Assert.Equal({"ARM", "BASE"}, ids)
        Assert.Equal({"0", "1"}, mounts)
        ' The parts keep their geometry rows.
        Assert.Equal(2, File.ReadAllLines(robo).Count(Function(l) l.StartsWith("1,")))
    End Sub

    <Fact>
    Public Sub ATorchMadeInTheTorchDialogIsSavedWithTheRobotAndReadBack()
        StartGlobals()
        ' One torch of torchlist.csv: name, curved, torch diameter/length/offset/angle, box body,
        ' body length/width/height/elbow, tapered nozzle, tip diameter, taper, straight diameter
        ' and length, tip protrusion, side bracket, position, distance, sensor length, torch only.
        File.WriteAllText(Path.Combine(ExeDir, "torchlist.csv"),
                          "#torch" & vbLf & "TORCH350,1,30,350,60,45,0,120,50,50,40,1,12,20,22,40,15,0,0,0,60,0" & vbLf)
        Dim robo As String = Path.Combine(Work, "Torch.ROBO")
        If File.Exists(robo) Then File.Delete(robo)
        Dim rows As Integer
        Dim readBack As Boolean
        Dim tip, dia As String
        RunSta(Sub()
                   ' The view's rendering device, which the torch's shapes are built on.
                   Dim host As New Form With {.ShowInTaskbar = False}
                   host.Show()
                   Assert.True(D3DUtil_Init(host, Microsoft.DirectX.Direct3D.DeviceType.Hardware))

                   Dim make As frmMake = frmMake.Instance
                   make.ShowParts(1)
                   ' The torch dialog comes up modal: its sizes are changed and OK builds the torch.
                   Dim answer As New System.Windows.Forms.Timer With {.Interval = 300}
                   AddHandler answer.Tick, Sub()
                                               Dim t As frmTorch = frmTorch.Instance
                                               If Not t.Visible Then Exit Sub
                                               answer.Stop()
                                               t.chkTorch(0).CheckState = CheckState.Checked
                                               t.txtNozzle(4).Text = "17.5"
                                               t.txtMain(0).Text = "32"
                                               t.cmdOK.PerformClick()
                                           End Sub
                   answer.Start()
                   make._mnSubEdit_24.PerformClick()
                   answer.Stop()
                   rows = make.dg.Rows.Count
                   ' The new model's file, as the save dialog would name it.
                   g_ModelPath.edtPath = robo
                   make._mnSubFile_6.PerformClick()
                   make.Close()

                   readBack = frmTorch.Instance.ReadTorch(robo, 1)
                   tip = frmTorch.Instance.txtNozzle(4).Text
                   dia = frmTorch.Instance.txtMain(0).Text
                   frmTorch.Instance.Close()
                   host.Close()
               End Sub)
        Assert.True(rows > 1, "the torch's parts are in the editor (" & rows & " rows)")
        Assert.True(readBack, "the saved robot file holds the torch and robot rows")
        Assert.Equal("17.5", tip)
        Assert.Equal("32.0", dia)
    End Sub
End Class
