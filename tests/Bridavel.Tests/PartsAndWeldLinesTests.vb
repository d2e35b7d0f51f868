Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports Bridavel
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D
Imports Xunit

''' <summary>
''' Shape simplification (CD3DMesh.Simplify and the simplify dialog's simplified file), the
''' KOM-MICS cut-result import, and the weld-line imports of the job windows (trajectory XML,
''' selected parts), run behind the licence check as the program joins them.
''' </summary>
Public Class PartsAndWeldLinesTests
    Private Shared ReadOnly ExeDir As String = Path.GetDirectoryName(GetType(CFile).Assembly.Location)
    Private Shared ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "bridavel-parts")

    ''' <summary>
    ''' Starts behind the licence check on an STA thread and runs body there; a message box that
    ''' comes up is closed and its text fails the test.
    ''' </summary>
    Private Shared Sub Started(ByVal body As Action)
        Directory.CreateDirectory(Work)
        Environment.SetEnvironmentVariable("TEMP", Work)
        File.WriteAllText(Path.Combine(ExeDir, "robot.csv"), "NAME,TYPE" & vbLf & "TESTROBOT,13" & vbLf)
        Dim failure As Exception = Nothing
        Dim kinematics As Object = g_RobotKinematic(0, 0)
        Dim t As New Thread(Sub()
                                Dim watch As New System.Windows.Forms.Timer With {.Interval = 200}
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
                                Try
                                    StartTests.StartBehindLicenceCheck(ExeDir)
                                    body()
                                Catch ex As Exception
                                    If failure Is Nothing Then failure = ex
                                End Try
                                ' The windows close as the program's end closes them, with no edits to keep.
                                frmMake.Instance.Editing = False
                                ' The view's loop (which enables it again after a load) is not run here.
                                frmView.Instance.Enabled = True
                                frmView.Instance.Close()
                                frmControl.Instance.Close()
                                watch.Stop()
                                g_RobotKinematic(0, 0) = kinematics
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        If Not t.Join(TimeSpan.FromSeconds(120)) Then Throw New TimeoutException("the job did not finish")
        If failure IsNot Nothing Then Throw New Exception("the job failed", failure)
    End Sub

    ''' <summary>A dome of n x n squares, two triangles each, 10 mm apart: its vertices and indices.</summary>
    Private Shared Sub Dome(ByVal n As Integer, ByRef pos As List(Of Vector3), ByRef idx As List(Of Integer))
        pos = New List(Of Vector3)
        idx = New List(Of Integer)
        For j As Integer = 0 To n
            For i As Integer = 0 To n
                Dim x As Single = i * 10, y As Single = j * 10
                pos.Add(New Vector3(x, y, 40 - ((x - n * 5) ^ 2 + (y - n * 5) ^ 2) / 100))
            Next
        Next
        For j As Integer = 0 To n - 1
            For i As Integer = 0 To n - 1
                Dim a As Integer = j * (n + 1) + i
                idx.AddRange({a, a + 1, a + n + 2, a, a + n + 2, a + n + 1})
            Next
        Next
    End Sub

    <Fact>
    Public Sub AMeshSimplifiedHasFewerFacesAndStaysWhole()
        Dim pos As List(Of Vector3) = Nothing, idx As List(Of Integer) = Nothing
        Dome(12, pos, idx)
        Dim m As New Mesh(idx.Count \ 3, pos.Count, MeshFlags.Managed, VertexFormats.Position Or VertexFormats.Normal, Nothing)
        m.SetVertexBufferData(pos.Select(Function(p) New CustomVertex.PositionNormal(p, New Vector3())).ToArray(), LockFlags.None)
        m.SetIndexBufferData(idx.Select(Function(i) CShort(i)).ToArray(), LockFlags.None)
        Dim d As New CD3DMesh
        d.InitFromD3DXMesh(m)

        Assert.True(d.Simplify(50))
        Assert.InRange(d.mesh.NumberFaces, 1, 288 \ 2)
        ' Every index names a vertex, every face has an area, and the normals come out upward.
        d.ComputeNormals()
        Dim v() As CustomVertex.PositionNormal = d.mesh.VertexBuffer.Lock(0, 0, 0).Read(GetType(CustomVertex.PositionNormal), d.mesh.NumberVertices)
        d.mesh.VertexBuffer.Unlock()
        Dim ix() As Short = d.mesh.IndexBuffer.Lock(0, 0, 0).Read(GetType(Short), d.mesh.NumberFaces * 3)
        d.mesh.IndexBuffer.Unlock()
        For f As Integer = 0 To d.mesh.NumberFaces - 1
            Dim p(2) As Vector3
            For c As Integer = 0 To 2
                Assert.InRange(CInt(ix(3 * f + c)), 0, d.mesh.NumberVertices - 1)
                p(c) = New Vector3(v(ix(3 * f + c)).X, v(ix(3 * f + c)).Y, v(ix(3 * f + c)).Z)
            Next
            Dim n As Vector3 = Vector3.Cross(Vector3.Subtract(p(1), p(0)), Vector3.Subtract(p(2), p(0)))
            Assert.True(n.Z > 0, "face " & f & " keeps its side")
        Next
        ' The corners of the dome stay where they were.
        Assert.Contains(v, Function(x) x.X = 0 AndAlso x.Y = 0)
        Assert.Contains(v, Function(x) x.X = 120 AndAlso x.Y = 120)
    End Sub

    <Fact>
    Public Sub TheSimplifyDialogWritesASimplifiedPartThatTheViewShows()
        Dim pos As List(Of Vector3) = Nothing, idx As List(Of Integer) = Nothing
        Dome(12, pos, idx)
        Dim workFile As String = Path.Combine(Work, "Dome.WORK")
        Directory.CreateDirectory(Work)
        File.WriteAllText(workFile, "DomeWork" & vbCrLf & "0,PLATE,0,0,0,FFC08030,1,0,0,0,0,0,0,0,0,0,0,0,0,0" & vbCrLf &
                          "21," & String.Join(",", pos.Select(Function(p) p.X & "," & p.Y & "," & p.Z)) & vbCrLf &
                          "20," & String.Join(",", idx) & vbCrLf)
        Dim newFile As String = Nothing, count As String = Nothing, shown As String = Nothing, total As String = Nothing
        Dim written As Boolean, rows As String() = Nothing
        Dim parts As New List(Of String)
        Started(Sub()
                    Dim make As frmMake = frmMake.Instance
                    make.ShowParts(4, workFile)
                    make.dg.Rows(0).Selected = True
                    Dim simplify As frmSimplify = frmSimplify.Instance
                    simplify.Show()
                    simplify.sldSimplify.Value = 50
                    ' 更新: the selected part becomes a simplified file and the view shows the model.
                    simplify.cmdSimplify(1).PerformClick()
                    newFile = CStr(make.dg.Item(1, 0).Value)
                    count = CStr(make.dg.Item(5, 0).Value)
                    total = make.stbLayout.Items(1).Text
                    shown = g_ModelPath.dispWorkPath
                    ' Read before the program's end empties its temporary folder.
                    written = File.Exists(newFile)
                    rows = File.ReadAllLines(shown)
                    For Each p In g_PartsInfo
                        parts.Add(p.objname)
                    Next
                End Sub)
        ' The status bar's vertex total counts the part's row, the first.
        Assert.EndsWith(" " & count, total)
        Assert.NotEqual(workFile, newFile)
        Assert.True(written, "the simplified file is written")
        Assert.InRange(CInt(count), 3, 169 - 1)
        ' The model the view read holds the part with the simplified shape.
        Dim vtx As String = rows.First(Function(l) l.StartsWith("21,"))
        Assert.Equal(CInt(count) * 3, vtx.Split(","c).Length - 1)
        Assert.InRange(rows.First(Function(l) l.StartsWith("20,")).Split(","c).Length - 1, 3, 288 * 3 \ 2)
        Assert.Contains("WORK#1:PLATE", parts)
    End Sub

    ''' <summary>A model file of one box part (name line, head, box row of eight corners in millimetres).</summary>
    Private Shared Function BoxModel(ByVal file As String, ByVal id As String, ByVal x0 As Integer, ByVal y0 As Integer, ByVal size As Integer, ByVal height As Integer) As String
        Dim c As New List(Of String)
        For Each dz In {0, height}
            For Each xy In {New Integer() {0, 0}, New Integer() {size, 0}, New Integer() {size, size}, New Integer() {0, size}}
                c.Add(String.Format("{0},{1},{2}", x0 + xy(0), y0 + xy(1), dz))
            Next
        Next
        System.IO.File.WriteAllText(file, id & "Model" & vbCrLf & "0," & id & ",0,0,0,FFC08030,1,0,0,0,0,0,0,0,0,0,0,0,0,0" & vbCrLf & "1," & String.Join(",", c) & vbCrLf)
        Return file
    End Function

    ''' <summary>The control window shows the robot and work models in the view (its drawing loop is not started).</summary>
    Private Shared Sub ShowModels(ByVal robotFile As String, ByVal workFile As String)
        With frmControl.Instance
            ._txtData_0.Text = robotFile
            ._chkData_0.Checked = True
            ._txtData_1.Text = workFile
            ._chkData_1.Checked = True
            .cmdDisplay.PerformClick()
        End With
        frmView.Instance.timStart.Enabled = False
    End Sub

    ''' <summary>A six-axis arm's kinematics (link lengths in metres), as robot 1 of the view has them.</summary>
    Private Shared Function Arm() As CKinematicW
        Dim kin As New CKinematicW()
        Dim jiku As Double() = {0.5, 0.6, 0.7, 0.1, 0.1, 0, 0, 0.15, 0, 0, 0}
        For i As Short = 0 To 10
            kin.jiku(i) = jiku(i)
        Next
        For i As Short = 0 To 5
            kin.min(i) = -360 : kin.max(i) = 360
        Next
        kin.slfchk(1) = 100
        Return kin
    End Function

    <Fact>
    Public Sub AKomMicsCutResultBecomesAWeldLineUnderTheSelectedPart()
        Directory.CreateDirectory(Work)
        Dim robotFile As String = BoxModel(Path.Combine(Work, "Km.ROBO"), "BASE", -200, -200, 400, 400)
        Dim workFile As String = BoxModel(Path.Combine(Work, "Km.WORK"), "PLATE", 600, -300, 600, 50)
        ' The cut result: a title row, then five samples of the six joint angles (degrees).
        Dim xlsx As String = Path.Combine(Work, "CutResult.xlsx")
        Dim angles As New List(Of Single())
        Using wb As New NPOI.XSSF.UserModel.XSSFWorkbook()
            Dim sh = wb.CreateSheet("CutResult")
            Dim head = sh.CreateRow(0)
            head.CreateCell(0).SetCellValue("日付")
            For a As Integer = 0 To 5
                head.CreateCell(a + 1).SetCellValue("第" & (a + 1) & "軸角度[deg]")
            Next
            For r As Integer = 0 To 4
                Dim ang As Single() = {5 + r * 4, 10 + r, -5, 0, -60, r}
                angles.Add(ang)
                Dim row = sh.CreateRow(r + 1)
                row.CreateCell(0).SetCellValue("2026/12/14")
                For a As Integer = 0 To 5
                    row.CreateCell(a + 1).SetCellValue(ang(a))
                Next
            Next
            Using fs As New FileStream(xlsx, FileMode.Create)
                wb.Write(fs)
            End Using
        End Using
        Dim ids As New List(Of String), mounts As New List(Of String)
        Dim clip As String() = Nothing
        Started(Sub()
                    ShowModels(robotFile, workFile)
                    g_CommRobot = 0
                    g_RobotKinematic(0, 0) = Arm()
                    Dim make As frmMake = frmMake.Instance
                    make.ShowParts(4, workFile)
                    make.dg.Rows(0).Selected = True
                    ' The dialog comes up modal: the file, a pitch of 2 samples, OK.
                    Dim answer As New System.Windows.Forms.Timer With {.Interval = 300}
                    AddHandler answer.Tick, Sub()
                                                For Each f As Form In Application.OpenForms
                                                    Dim k As frmSelectKOMMICS = TryCast(f, frmSelectKOMMICS)
                                                    If k Is Nothing OrElse Not k.Visible Then Continue For
                                                    answer.Stop()
                                                    k.txtFolder.Text = xlsx
                                                    k.RadioPitch.Checked = True
                                                    k.TextPitch.Text = "2"
                                                    k.ButOk.PerformClick()
                                                    Exit For
                                                Next
                                            End Sub
                    answer.Start()
                    make._mnSubFile_12_1.PerformClick()
                    answer.Stop()
                    For r As Integer = 0 To make.dg.Rows.Count - 1
                        ids.Add(CStr(make.dg.Item(6, r).Value))
                        mounts.Add(CStr(make.dg.Item(7, r).Value))
                    Next
                    ' Read before the program's end empties its temporary folder.
                    clip = File.ReadAllLines(Path.Combine(g_TempFolder, "KOMMICSFile.tmp").Replace("\", "/"))
                End Sub)
        Assert.Equal({"PLATE", "Weld-KM1"}, ids)
        Assert.Equal({"0", "1"}, mounts)
        ' Samples 1, 3 and 5: first, middle and last point, in the part's coordinates; their
        ' distances are those of the tool positions.
        Dim rows = clip.Where(Function(l) l.StartsWith("8")).Select(Function(l) l.Split(","c)).ToList()
        Assert.Equal({"80", "81", "82"}, rows.Select(Function(f) f(0)))
        Dim tool = Function(ang As Single()) As Vector3
                       Dim k As CKinematicW = Arm()
                       For a As Short = 0 To 5
                           k.angle(a) = ang(a)
                       Next
                       Assert.True(k.Cptob())
                       Return New Vector3(k.x * 1000, k.y * 1000, k.z * 1000)
                   End Function
        Dim pt = Function(f As String()) New Vector3(Single.Parse(f(1)), Single.Parse(f(2)), Single.Parse(f(3)))
        For Each n In {1, 2}
            Dim expected As Single = Vector3.Subtract(tool(angles(2 * n)), tool(angles(0))).Length()
            Assert.InRange(Vector3.Subtract(pt(rows(n)), pt(rows(0))).Length(), expected - 0.5F, expected + 0.5F)
        Next
    End Sub

    ''' <summary>
    ''' An empty job 1 in a job file and a trajectory XML of one weld line (two points on the
    ''' plate, millimetres, with the torch's axes), as the weld-line imports read them.
    ''' </summary>
    Private Shared Sub WeldLineFiles(ByRef jobFile As String, ByRef xmlFile As String)
        Directory.CreateDirectory(Work)
        jobFile = Path.Combine(Work, "Jobs.xml")
        File.WriteAllText(jobFile, "<?xml version=""1.0"" encoding=""UTF-8""?><Root Version=""1""><Job JobName=""JOB1"" JobNumber=""1"" World=""0"" Tool=""0"" AreaCheck=""0"" CycleTime="""" ArcTime="""" Update="""" Axis="""" RbtType=""""/></Root>")
        xmlFile = Path.Combine(Work, "Traject.xml")
        File.WriteAllText(xmlFile, "<Root><Define><WeldLine WELD_ID=""W1"" WELD_MARK=""FIL"" WELD_MARK_S=""6"" WELD_MARK_S_2=""6"" WELD_MARK_R=""0"" WELD_MARK_A=""45"" WELD_WEIGHT=""10"">" &
                          "<Point Name=""P1"" Start=""True"" X=""700"" Y=""0"" Z=""50"" RotX=""1,0,0"" RotY=""0,1,0"" RotZ=""0,0,-1""/>" &
                          "<Point Name=""P2"" Start=""False"" X=""900"" Y=""0"" Z=""50"" RotX=""1,0,0"" RotY=""0,1,0"" RotZ=""0,0,-1""/>" &
                          "</WeldLine></Define></Root>")
        g_XmlIO = New CXMLIO
        g_ITbl = New CInstTable
    End Sub

    ''' <summary>
    ''' Job 1's steps in the job document the job windows share (g_XmlIO): each one's instruction
    ''' and label comment. (CXMLIO.SaveXML writes through an ADODB.Stream, which Mono lacks.)
    ''' </summary>
    Private Shared Function JobSteps() As List(Of String)
        Dim io As CXMLIO = g_XmlIO
        Dim job As Integer = io.GetJobIndexByNumber(1)
        Dim steps As New List(Of String)
        For s As Integer = 0 To io.GetTotalNumStepByIndex(job) - 1
            steps.Add(io.GetInstID(job, s) & ":" & io.GetInstAttribute(job, s, "LabelComment"))
        Next
        Return steps
    End Function

    ''' <summary>Clicks OK of the conversion's result window whenever it comes up.</summary>
    Private Shared Function ResultCloser() As System.Windows.Forms.Timer
        Dim t As New System.Windows.Forms.Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   Dim r As frmVridgeRresult = TryCast(f, frmVridgeRresult)
                                   If r IsNot Nothing AndAlso r.Visible Then r.ButOk.PerformClick() : Exit For
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>Each weld line is written as its label (id_mark_legs) and one EXMOVL step a point.</summary>
    Private Shared Sub AssertWeldLineSteps(ByVal steps As List(Of String))
        Dim label As String = CStr(New CInstTable().mc_InstLabel)
        Dim move As String = CStr(New CInstTable().mc_InstEXMOVL)
        Assert.True(steps.Count >= 3 AndAlso steps.Count Mod 3 = 0, "steps: " & String.Join(" ", steps))
        For s As Integer = 0 To steps.Count - 1 Step 3
            Assert.StartsWith(label & ":", steps(s))
            Assert.EndsWith("W1_FIL_6X6", steps(s))
            Assert.Equal({move, move}, {steps(s + 1).Split(":"c)(0), steps(s + 2).Split(":"c)(0)})
        Next
    End Sub

    <Fact>
    Public Sub ThePartPickedInTheViewTakesTheWeldLinesIntoTheJob()
        Dim jobFile As String = Nothing, xmlFile As String = Nothing
        WeldLineFiles(jobFile, xmlFile)
        Dim robotFile As String = BoxModel(Path.Combine(Work, "Wl.ROBO"), "BASE", -200, -200, 400, 400)
        Dim workFile As String = BoxModel(Path.Combine(Work, "Wl.WORK"), "PLATE", 600, -300, 600, 50)
        Dim result As Boolean
        Started(Sub()
                    ShowModels(robotFile, workFile)
                    g_RobotKinematic(0, 0) = Arm()
                    ' As the job list's "WeldLineImport" opens it for job 1; the view hands on the picked part.
                    With frmSelectParts.Instance
                        .SetJobNo = 1
                        .SetJobName = jobFile
                        .Show()
                        .SetParts = "WORK#1:PLATE"
                        .txtFile.Text = xmlFile
                        Dim closer = ResultCloser()
                        .cmdOK.PerformClick()
                        closer.Stop()
                        result = .GetResult
                    End With
                End Sub)
        Assert.True(result, "the job list is told the job was written")
        AssertWeldLineSteps(JobSteps())
    End Sub

    <Fact>
    Public Sub TheJobWindowImportsATrajectoryFileIntoItsJob()
        Dim jobFile As String = Nothing, xmlFile As String = Nothing
        WeldLineFiles(jobFile, xmlFile)
        Dim robotFile As String = BoxModel(Path.Combine(Work, "Tx.ROBO"), "BASE", -200, -200, 400, 400)
        Dim workFile As String = BoxModel(Path.Combine(Work, "Tx.WORK"), "PLATE", 600, -300, 600, 50)
        Dim answered As DialogResult
        Started(Sub()
                    ShowModels(robotFile, workFile)
                    g_RobotKinematic(0, 0) = Arm()
                    ' The job the job list opened in the job window.
                    frmAutoJobList.Instance.g_JobNumber = 1
                    Assert.Equal(0S, g_XmlIO.LoadXML(jobFile))
                    Dim closer = ResultCloser()
                    Dim answer As New System.Windows.Forms.Timer With {.Interval = 300}
                    AddHandler answer.Tick, Sub()
                                                For Each f As Form In Application.OpenForms
                                                    Dim d As frmTrajectXml = TryCast(f, frmTrajectXml)
                                                    If d Is Nothing OrElse Not d.Visible Then Continue For
                                                    answer.Stop()
                                                    d.txtFolder.Text = xmlFile
                                                    Assert.Equal("WORK#1:PLATE", CStr(d.cboParts.SelectedItem))
                                                    d.ButOk.PerformClick()
                                                    Exit For
                                                Next
                                            End Sub
                    answer.Start()
                    ' The job window's "Import Trajectory File" shows the default instance.
                    answered = Bridavel.My.MyProject.Forms.frmTrajectXml.ShowDialog()
                    answer.Stop()
                    closer.Stop()
                End Sub)
        Assert.Equal(DialogResult.OK, answered)
        AssertWeldLineSteps(JobSteps())
    End Sub
End Class
