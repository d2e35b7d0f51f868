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
Public Class Issue14PartsTests
    Private Shared ReadOnly ExeDir As String = Path.GetDirectoryName(GetType(CFile).Assembly.Location)
    Private Shared ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "bridavel-b14")

    ''' <summary>
    ''' Starts behind the licence check on an STA thread and runs body there; a message box that
    ''' comes up is closed and its text fails the test.
    ''' </summary>
    Private Shared Sub Started(ByVal body As Action)
        Directory.CreateDirectory(Work)
        Environment.SetEnvironmentVariable("TEMP", Work)
        File.WriteAllText(Path.Combine(ExeDir, "robot.csv"), "NAME,TYPE" & vbLf & "TESTROBOT,13" & vbLf)
        Dim failure As Exception = Nothing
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
                                frmView.Instance.Close()
                                frmControl.Instance.Close()
                                watch.Stop()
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
        Dim newFile As String = Nothing, count As String = Nothing, shown As String = Nothing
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
                    shown = g_ModelPath.dispWorkPath
                    For Each p In g_PartsInfo
                        parts.Add(p.objname)
                    Next
                End Sub)
        Assert.NotEqual(workFile, newFile)
        Assert.True(File.Exists(newFile), "the simplified file is written")
        Assert.InRange(CInt(count), 3, 169 - 1)
        ' The model the view read holds the part with the simplified shape.
        Dim rows As String() = File.ReadAllLines(shown)
        Dim vtx As String = rows.First(Function(l) l.StartsWith("21,"))
        Assert.Equal(CInt(count) * 3, vtx.Split(","c).Length - 1)
        Assert.InRange(rows.First(Function(l) l.StartsWith("20,")).Split(","c).Length - 1, 3, 288 * 3 \ 2)
        Assert.Equal({"WORK#1:PLATE"}, parts)
    End Sub
End Class
