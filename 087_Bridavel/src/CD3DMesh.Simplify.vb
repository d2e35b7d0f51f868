Option Strict Off
Option Explicit On
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D

Partial Class CD3DMesh

    ''' <summary>
    ''' Simplifies the mesh (position and normal vertices, 16-bit indices, as frmView builds it) by
    ''' collapsing its shortest edges. rate is the strength in percent, as the simplify dialog's
    ''' slider gives it (0 weak to 100 strong): 50 keeps about half of the faces. The normals are
    ''' left at zero for ComputeNormals to set. False when the mesh cannot be read or nothing would
    ''' be left of it; the mesh then stays as it was.
    ''' </summary>
    Public Function Simplify(ByVal rate As Single) As Boolean
        If mesh Is Nothing OrElse mesh.NumberFaces = 0 Then Return False
        If mesh.VertexFormat <> (VertexFormats.Position Or VertexFormats.Normal) Then Return False
        Try
            Dim nf As Integer = mesh.NumberFaces
            Dim nv As Integer = mesh.NumberVertices
            Dim Buffer As GraphicsStream = mesh.IndexBuffer.Lock(0, 0, 0)
            Dim Indeces() As Short = Buffer.Read(GetType(Short), nf * 3)
            mesh.IndexBuffer.Unlock()
            Buffer = mesh.VertexBuffer.Lock(0, 0, 0)
            Dim Vertices() As CustomVertex.PositionNormal = Buffer.Read(GetType(CustomVertex.PositionNormal), nv)
            mesh.VertexBuffer.Unlock()

            Dim pos(nv - 1) As Vector3
            For i As Integer = 0 To nv - 1
                pos(i) = New Vector3(Vertices(i).X, Vertices(i).Y, Vertices(i).Z)
            Next
            Dim idx(nf * 3 - 1) As Integer
            For i As Integer = 0 To idx.Length - 1
                idx(i) = Indeces(i) And &HFFFF
            Next
            If Not Decimate(pos, idx, rate) Then Return False

            ReDim Vertices(pos.Length - 1)
            For i As Integer = 0 To pos.Length - 1
                Vertices(i).X = pos(i).X
                Vertices(i).Y = pos(i).Y
                Vertices(i).Z = pos(i).Z
            Next
            ReDim Indeces(idx.Length - 1)
            For i As Integer = 0 To idx.Length - 1
                Indeces(i) = CShort(idx(i))
            Next
            Dim newmesh As New Mesh(idx.Length \ 3, pos.Length, MeshFlags.Managed, VertexFormats.Position Or VertexFormats.Normal, g_d3dDev)
            If g_MeshList IsNot Nothing Then g_MeshList.Add(newmesh)
            newmesh.SetVertexBufferData(Vertices, LockFlags.None)
            newmesh.SetIndexBufferData(Indeces, LockFlags.None)
            mesh = newmesh
            Return True
        Catch ex As Exception
            Console.WriteLine("Simplify: " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Decimates a triangle list (idx, three vertex indices a face, into pos): vertices at the same
    ''' position are joined first, then the shortest edges are collapsed (to their midpoints, or
    ''' onto the vertex of the two that lies on the outline, which stays where it is), pass
    ''' after pass, until the faces are down to (100 - rate) percent, no edge can go without turning
    ''' a face over, or one face is left. pos and idx come back compacted. False when no face is
    ''' left.
    ''' </summary>
    Friend Shared Function Decimate(ByRef pos() As Vector3, ByRef idx() As Integer, ByVal rate As Single) As Boolean
        If rate < 0 Then rate = 0
        If rate > 100 Then rate = 100

        ' Join the vertices that stand at the same place.
        Dim same As New Dictionary(Of String, Integer)
        Dim canon(pos.Length - 1) As Integer
        Dim p As New List(Of Vector3)
        For i As Integer = 0 To pos.Length - 1
            Dim key As String = pos(i).X & "|" & pos(i).Y & "|" & pos(i).Z
            If Not same.TryGetValue(key, canon(i)) Then
                canon(i) = p.Count
                same.Add(key, p.Count)
                p.Add(pos(i))
            End If
        Next
        Dim faces As New List(Of Integer())
        For f As Integer = 0 To idx.Length \ 3 - 1
            Dim t() As Integer = {canon(idx(3 * f)), canon(idx(3 * f + 1)), canon(idx(3 * f + 2))}
            If t(0) <> t(1) And t(1) <> t(2) And t(2) <> t(0) Then faces.Add(t)
        Next
        ' The vertices on an open edge (one face only) keep their place, so the outline stays.
        Dim edgeUse As New Dictionary(Of Long, Integer)
        For Each t() As Integer In faces
            For e As Integer = 0 To 2
                Dim k As Long = CLng(Math.Min(t(e), t((e + 1) Mod 3))) * &H100000000L + Math.Max(t(e), t((e + 1) Mod 3))
                edgeUse(k) = If(edgeUse.ContainsKey(k), edgeUse(k), 0) + 1
            Next
        Next
        Dim fixedAt(p.Count - 1) As Boolean
        For Each e As KeyValuePair(Of Long, Integer) In edgeUse
            If e.Value = 1 Then
                fixedAt(CInt(e.Key \ &H100000000L)) = True
                fixedAt(CInt(e.Key And &HFFFFFFFFL)) = True
            End If
        Next
        Dim alive As Integer = faces.Count
        Dim target As Integer = Math.Max(1, CInt(Math.Ceiling(faces.Count * (100 - rate) / 100)))
        Dim dead(faces.Count - 1) As Boolean

        Do While alive > target
            ' The edges of the faces left, shortest first.
            Dim edges As New Dictionary(Of Long, Single)
            Dim around(p.Count - 1) As List(Of Integer)
            For f As Integer = 0 To faces.Count - 1
                If dead(f) Then Continue For
                For e As Integer = 0 To 2
                    Dim a As Integer = faces(f)(e), b As Integer = faces(f)((e + 1) Mod 3)
                    If around(a) Is Nothing Then around(a) = New List(Of Integer)
                    around(a).Add(f)
                    Dim k As Long = CLng(Math.Min(a, b)) * &H100000000L + Math.Max(a, b)
                    If Not edges.ContainsKey(k) Then edges.Add(k, Vector3.Subtract(p(a), p(b)).Length())
                Next
            Next
            Dim order As New List(Of KeyValuePair(Of Long, Single))(edges)
            order.Sort(Function(x, y) x.Value.CompareTo(y.Value))

            ' In one pass an edge goes only where no collapse has touched its faces yet.
            Dim touched(p.Count - 1) As Boolean
            Dim collapsed As Boolean = False
            For Each edge As KeyValuePair(Of Long, Single) In order
                If alive <= target Then Exit For
                Dim a As Integer = CInt(edge.Key \ &H100000000L), b As Integer = CInt(edge.Key And &HFFFFFFFFL)
                If touched(a) Or touched(b) Or (fixedAt(a) And fixedAt(b)) Then Continue For
                ' b goes into a: a fixed vertex stays, else both meet halfway.
                If fixedAt(b) Then
                    Dim s As Integer = a : a = b : b = s
                End If
                Dim mid As Vector3 = If(fixedAt(a), p(a), Vector3.Scale(Vector3.Add(p(a), p(b)), 0.5F))
                Dim ok As Boolean = True
                Dim both As New List(Of Integer)
                For Each v As Integer In {a, b}
                    For Each f As Integer In around(v)
                        Dim t() As Integer = faces(f)
                        If (t(0) = a Or t(1) = a Or t(2) = a) And (t(0) = b Or t(1) = b Or t(2) = b) Then
                            If Not both.Contains(f) Then both.Add(f)
                            Continue For
                        End If
                        ' A face keeps its side: its normal may not turn over or vanish.
                        Dim q(2) As Vector3
                        For c As Integer = 0 To 2
                            q(c) = If(t(c) = v, mid, p(t(c)))
                        Next
                        Dim n0 As Vector3 = Vector3.Cross(Vector3.Subtract(p(t(1)), p(t(0))), Vector3.Subtract(p(t(2)), p(t(0))))
                        Dim n1 As Vector3 = Vector3.Cross(Vector3.Subtract(q(1), q(0)), Vector3.Subtract(q(2), q(0)))
                        If Vector3.Dot(n0, n1) <= 0 Then ok = False
                    Next
                Next
                If Not ok Or both.Count = 0 Or alive - both.Count < 1 Then Continue For

                p(a) = mid
                For Each f As Integer In both
                    dead(f) = True
                    alive -= 1
                Next
                For Each f As Integer In around(b)
                    If dead(f) Then Continue For
                    For c As Integer = 0 To 2
                        If faces(f)(c) = b Then faces(f)(c) = a
                    Next
                Next
                For Each v As Integer In {a, b}
                    For Each f As Integer In around(v)
                        For c As Integer = 0 To 2
                            touched(faces(f)(c)) = True
                        Next
                    Next
                Next
                touched(b) = True
                collapsed = True
            Next
            If Not collapsed Then Exit Do
        Loop

        ' The faces left, over the vertices they use, numbered anew.
        Dim newNo(p.Count - 1) As Integer
        For i As Integer = 0 To p.Count - 1
            newNo(i) = -1
        Next
        Dim outPos As New List(Of Vector3)
        Dim outIdx As New List(Of Integer)
        For f As Integer = 0 To faces.Count - 1
            If dead(f) Then Continue For
            For c As Integer = 0 To 2
                Dim v As Integer = faces(f)(c)
                If newNo(v) < 0 Then
                    newNo(v) = outPos.Count
                    outPos.Add(p(v))
                End If
                outIdx.Add(newNo(v))
            Next
        Next
        If outIdx.Count = 0 Then Return False
        pos = outPos.ToArray()
        idx = outIdx.ToArray()
        Return True
    End Function
End Class
