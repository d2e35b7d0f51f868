' Wraps a Direct3D mesh together with per-subset materials and textures, and offers geometry edits
' that read the vertex and index buffers into arrays, change them, and then write them back or
' build a replacement mesh. RenderEx walks m_Materials, m_Textures and m_NumMaterials in step, so
' subset i is drawn with material i and texture i. Optimize, SetFVF and ComputeNormals2 replace
' the mesh field with a new mesh, while ComputeNormals and Translate edit the current mesh in
' place. ComputeNormals and Translate read vertices as position plus normal, so the mesh must have
' that layout; only Translate checks it. Destroy disposes the mesh and textures and empties the
' material state, and InitFromD3DXMesh sets up one material slot with materials turned off.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D


Friend Class CD3DMesh
    ''' <summary>
    ''' Sets the defaults used by New: material drawing on, the mesh enabled, and the teach-mark
    ''' flag off.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        bUseMaterials = True
        Enabled = True
        bIsTeachMark = False
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Public Enabled As Boolean
    Public mesh As Mesh
    Public bUseMaterials As Boolean
    Public bUseMaterialOverride As Boolean

    Public ObjectName As String
    Public bIsTeachMark As Boolean

    Public ReadOnly Property SphereCenter() As Microsoft.DirectX.Vector3
        Get
            SphereCenter = m_SphereCenter
        End Get
    End Property

    Private m_SphereCenter As Vector3
    Public SphereRadius As Single
    Public bHasSphere As Boolean

    Private m_MaterialOverride As Material

    ''' <summary>
    ''' Upper bound of the subset loops in RenderEx, so m_Materials and m_Textures must hold at
    ''' least this many entries.
    ''' </summary>
    Private m_NumMaterials As Integer
    Private m_Materials() As Material
    Private m_Textures() As Texture
    Private m_TextureNames() As String

    Public Sub Optimize()
        Dim facesCount As Long
        Dim indexCnt As Long
        Dim Adjacency() As Integer
        Dim faceRemap() As Integer
        Dim vertexRemap() As Integer
        Dim pNewMeshOptimized As Mesh
        Dim errorsAndWarnings As GraphicsStream = Nothing

        facesCount = mesh.NumberFaces
        ReDim vertexRemap(facesCount - 1)
        ' Highest index for three entries per face (one per edge); for example, 4 faces give
        ' indexCnt 11, so the arrays span 0..11.
        indexCnt = 3 * facesCount - 1

        ReDim Adjacency(indexCnt)
        ReDim faceRemap(indexCnt)


        'generate adjacency:
        mesh.GenerateAdjacency(0.0#, Adjacency)

        'Launch the optimization of the mesh
        pNewMeshOptimized = mesh.Optimize(MeshFlags.OptimizeAttributeSort Or MeshFlags.OptimizeVertexCache, Adjacency, faceRemap, vertexRemap, errorsAndWarnings)
        ' The mesh field is replaced only when Optimize returned a mesh; otherwise the current
        ' mesh is kept.
        If Not (pNewMeshOptimized Is Nothing) Then
            mesh = Nothing
            mesh = pNewMeshOptimized
        End If
    End Sub


    Public Sub SetFVF(ByVal dev As Device, ByVal fvf As Long)
        Dim pNewMesh As Mesh
        If (mesh Is Nothing) Then Exit Sub


        ' Converts the Long into a VertexFormats value and clones the mesh into the managed pool
        ' with that vertex layout.
        pNewMesh = mesh.Clone(MeshFlags.Managed, CType(fvf, VertexFormats), dev)
        mesh = pNewMesh

    End Sub
    Public Sub ComputeNormals()

        Dim Buffer As GraphicsStream
        Dim iv As VertexBuffer
        Dim ii As IndexBuffer
        Dim Vertices() As CustomVertex.PositionNormal
        Dim Indeces() As Short
        ' Indices are read as 16-bit values, so this method expects a mesh with a 16-bit index
        ' buffer.
        ReDim Indeces(mesh.NumberFaces * 3 - 1)
        Dim c As Long, i As Long
        Dim index As Long
        Dim p0 As Vector3, p1 As Vector3, p2 As Vector3, v0 As Vector3, v1 As Vector3, n As Vector3
        Dim Normals() As Vector3

        iv = mesh.VertexBuffer
        ii = mesh.IndexBuffer

        'Read the index buffer:
        Buffer = ii.Lock(0, 0, 0)
        Indeces = Buffer.Read(GetType(Short), mesh.NumberFaces * 3)
        ii.Unlock()

        'Read the vertex buffer:
        ReDim Vertices(mesh.NumberVertices - 1)
        Buffer = iv.Lock(0, 0, 0)
        Vertices = Buffer.Read(GetType(CustomVertex.PositionNormal), mesh.NumberVertices)
        iv.Unlock()


        Dim Positions() As Vector3
        ReDim Positions(mesh.NumberVertices - 1)
        ReDim Normals(mesh.NumberVertices - 1)
        For c = 0 To UBound(Positions, 1)
            Positions(c) = New Vector3(Vertices(c).X, Vertices(c).Y, Vertices(c).Z)
            Normals(c) = New Vector3(0.0#, 0.0#, 0.0#)
        Next c
        For c = 0 To mesh.NumberFaces - 1
            index = 3 * c
            ' The two edges run from the face's first corner to the other two corners. With
            ' corners (0,0,0), (1,0,0) and (0,1,0), v0 is (-1,0,0), v1 is (0,-1,0) and their cross
            ' product is (0,0,1).
            v0 = Vector3.Subtract(Positions(Indeces(index)), Positions(Indeces(index + 1)))
            v1 = Vector3.Subtract(Positions(Indeces(index)), Positions(Indeces(index + 2)))
            v0 = Vector3.Normalize(v0)
            v1 = Vector3.Normalize(v1)
            ' The cross product is not normalized, so each face adds to its three vertices with a
            ' weight equal to the sine of the angle at its first corner.
            n = Vector3.Cross(v0, v1)
            Normals(Indeces(index)) = Vector3.Add(Normals(Indeces(index)), n)
            Normals(Indeces(index + 1)) = Vector3.Add(Normals(Indeces(index + 1)), n)
            Normals(Indeces(index + 2)) = Vector3.Add(Normals(Indeces(index + 2)), n)
        Next c


        ' Normalizing the summed face normals gives each vertex the average direction of the faces
        ' that share it.
        For c = 0 To mesh.NumberVertices - 1
            Normals(c) = Vector3.Normalize(Normals(c))
            Vertices(c).Nx = Normals(c).X
            Vertices(c).Ny = Normals(c).Y
            Vertices(c).Nz = Normals(c).Z
        Next c

        ' Writes the new normals back into the current vertex buffer; positions are unchanged.
        mesh.SetVertexBufferData(Vertices, LockFlags.None)
    End Sub

    ''' <summary>
    ''' Splits vertices at sharp edges. A face's normal is merged into a vertex only if it lies
    ''' within about 31 degrees (cosine 0.86) of that vertex's accumulated normal; otherwise the
    ''' face gets a new copy of the vertex.
    ''' </summary>
    Public Sub ComputeNormals2()
        'Computes normals for a given mesh

        On Error GoTo E
        Dim iv As VertexBuffer
        Dim vt(), np() As Vector3
        Dim Vertices() As CustomVertex.PositionNormal
        Dim Indeces() As Short
        Dim Ranks(,) As Short
        Dim AttribBuffer() As Integer
        Dim Adjacency() As Integer
        Dim siz As Long
        Dim Buffer As GraphicsStream
        Dim ii As IndexBuffer
        Dim nv As Long, vi As Long, vo As Long
        Dim vn As Long
        Dim fi As Long, p0 As Vector3, p1 As Vector3, p2 As Vector3
        Dim v0 As Vector3, v1 As Vector3
        Dim d As Single, d0 As Single, d1 As Single
        Dim vl As Long, vr As Long, vnv As Long
        Dim mn As Mesh

        iv = mesh.VertexBuffer
        ii = mesh.IndexBuffer

        ReDim Indeces(mesh.NumberFaces * 3 - 1)
        Buffer = ii.Lock(0, 0, 0)
        Indeces = Buffer.Read(GetType(Short), mesh.NumberFaces * 3)
        ii.Unlock()

        ReDim Vertices(mesh.NumberVertices - 1)
        Buffer = iv.Lock(0, 0, 0)
        Vertices = Buffer.Read(GetType(CustomVertex.PositionNormal), mesh.NumberVertices)
        iv.Unlock()

        iv = Nothing
        ii = Nothing

        ' For each original vertex, Ranks holds up to 21 slots of 1-based indices of the vertex
        ' and its copies; 0 marks an empty slot and ends a scan.
        ReDim Ranks(mesh.NumberVertices - 1, 20)
        ReDim vt(mesh.NumberVertices - 1)
        ReDim np(mesh.NumberVertices - 1)

        For vi = 0 To UBound(Vertices)
            vt(vi) = New Vector3(Vertices(vi).X, Vertices(vi).Y, Vertices(vi).Z)
            np(vi) = New Vector3(0.0#, 0.0#, 0.0#)
            'Add self as rank 0 neighbor
            Ranks(vi, 0) = vi + 1
        Next
        'Compute face normals and add contribution to vertex
        For fi = 0 To mesh.NumberFaces - 1
            vi = 3 * fi
            v0 = Vector3.Subtract(vt(Indeces(vi)), vt(Indeces(vi + 1)))
            v1 = Vector3.Subtract(vt(Indeces(vi)), vt(Indeces(vi + 2)))
            v0 = Vector3.Normalize(v0)
            v1 = Vector3.Normalize(v1)
            p0 = Vector3.Cross(v0, v1)
            ' v0 holds the unit face normal used for the comparisons, while p0 keeps the weighted
            ' normal that is accumulated.
            v0 = Vector3.Normalize(p0)
            d0 = Vector3.Length(v0)
            ' Faces whose normal has no positive length are skipped and contribute to no vertex.
            If (d0 > 0.0#) Then
                For vo = 0 To 2
                    ' Each index position is visited once, before it is rewritten, so vn is always
                    ' an input vertex and stays inside the rows of Ranks.
                    vn = Indeces(vi + vo)
                    'Find most similar normal
                    vl = 0
                    d = -2.0#
                    ' Picks the copy whose accumulated normal is closest to the face normal.
                    ' Copies still at zero are ignored, so on a vertex's first face d stays -2 and
                    ' the else branch adds the face to the vertex itself.
                    For nv = 0 To 20
                        vr = Ranks(vn, nv)
                        If (vr = 0) Then
                            Exit For
                        End If
                        v1 = Vector3.Normalize(np(vr - 1))
                        d0 = Vector3.Length(v1)
                        d1 = Vector3.Dot(v0, v1)
                        If (d0 > 0.0# And d1 > d) Then
                            vl = nv
                            d = d1
                        End If
                    Next
                    ' A new copy is made only when the scan stopped at an empty slot (nv at most
                    ' 20) and the best match is under 0.86. For example, a face normal (0,0,1)
                    ' against an accumulated (1,0,0) gives 0 and so a new copy. If all 21 slots
                    ' are full, nv ends at 21 and the best match is used.
                    If ((nv <= 20) And (d > -2.0#) And (d < 0.86)) Then
                        'Add a new rank as neighbor
                        vnv = UBound(Vertices) + 1
                        ReDim Preserve Vertices(vnv)
                        ReDim Preserve vt(vnv)
                        ReDim Preserve np(vnv)
                        vt(vnv) = vt(vn)
                        np(vnv) = p0
                        'Update faces
                        Indeces(vi + vo) = vnv
                        'Update ranks
                        Ranks(vn, nv) = vnv + 1
                    Else
                        'Use most similar normal
                        vr = Ranks(vn, vl) - 1
                        'Update faces
                        Indeces(vi + vo) = vr
                        'Update normal
                        np(vr) = Vector3.Add(np(vr), p0)
                    End If
                Next
            End If
        Next
        ' Copies get the position of their source vertex and their own normalized normal.
        For vi = 0 To UBound(np)
            np(vi) = Vector3.Normalize(np(vi))
            Vertices(vi).X = vt(vi).X
            Vertices(vi).Y = vt(vi).Y
            Vertices(vi).Z = vt(vi).Z
            Vertices(vi).Nx = np(vi).X
            Vertices(vi).Ny = np(vi).Y
            Vertices(vi).Nz = np(vi).Z
        Next

        vi = UBound(Vertices) + 1
        vo = UBound(Indeces) + 1

        ' Builds the replacement mesh on g_d3dDev with position and normal only, sized from the
        ' grown arrays, and adds it to g_MeshList.
        Dim newmesh As New Mesh(CInt(vo / 3), CInt(vi), MeshFlags.Managed, VertexFormats.Position Or VertexFormats.Normal, g_d3dDev)
        g_MeshList.Add(newmesh)
        newmesh.SetVertexBufferData(Vertices, LockFlags.None)
        newmesh.SetIndexBufferData(Indeces, LockFlags.None)

        If Not (newmesh Is Nothing) Then
            mesh = Nothing
            mesh = newmesh
        End If
        iv = Nothing
        ii = Nothing
        newmesh = Nothing
        ReDim Vertices(0)
        ReDim Indeces(0)
        ReDim Ranks(0, 0)

        Exit Sub
' The mesh field is assigned only at the end of the success path, so an error before that point
' leaves the previous mesh in place.
E:
        iv = Nothing
        ii = Nothing
        newmesh = Nothing
        ReDim Vertices(0)
        ReDim Indeces(0)
        ReDim Ranks(0, 0)
    End Sub

    Public Sub Translate(ByVal X As Single, ByVal Y As Single, ByVal z As Single)
        Dim Vertices() As CustomVertex.PositionNormal
        Dim p As VertexBuffer
        Dim VertexSizeInBytes As Long
        Dim NumVertices As Long
        Dim i As Long


        p = mesh.VertexBuffer
        VertexSizeInBytes = mesh.VertexBuffer.SizeInBytes
        NumVertices = mesh.NumberVertices


        'Read the vertex buffer:
        If (mesh.VertexFormat = (VertexFormats.Position Or VertexFormats.Normal)) Then

            ReDim Vertices(NumVertices - 1)
            Dim Buffer As GraphicsStream = p.Lock(0, 0, 0)
            Vertices = Buffer.Read(GetType(CustomVertex.PositionNormal), CInt(NumVertices))
            p.Unlock()

            ' Adds the offset to every vertex; for example, a shift of (1,0,0) moves (2,3,4) to
            ' (3,3,4).
            For i = 0 To NumVertices - 1
                Vertices(i).X = Vertices(i).X + X
                Vertices(i).Y = Vertices(i).Y + Y
                Vertices(i).Z = Vertices(i).Z + z
            Next

            mesh.SetVertexBufferData(Vertices, LockFlags.None)

        End If
    End Sub

    'Frees subobjects
    Public Sub Destroy()
        Dim i As Integer
        If (Not (mesh Is Nothing)) Then mesh.Dispose()
        mesh = Nothing

        ' Disposes each texture and clears its slot.
        If (Not (m_Textures) Is Nothing) Then
            For i = 0 To m_Textures.GetLength(0) - 1
                If (Not (m_Textures(i)) Is Nothing) Then
                    m_Textures(i).Dispose()
                    m_Textures(i) = Nothing
                End If
            Next i
        End If
        If (Not (m_Textures) Is Nothing) Then
            For i = 0 To UBound(m_Textures)
                If (Not (m_Textures(i)) Is Nothing) Then
                    m_Textures(i).Dispose()
                End If
            Next i
        End If
        ' One-slot arrays and a zero count make RenderEx draw nothing until materials are set up
        ' again.
        ReDim m_Textures(0)
        ReDim m_Materials(0)
        ReDim m_TextureNames(0)
        m_NumMaterials = 0

        bUseMaterials = True
        Enabled = False
        mesh = Nothing
    End Sub
    ''' <summary>
    ''' Draws in two passes so a caller can draw all opaque subsets before the transparent ones. A
    ''' subset is opaque when its diffuse alpha is exactly 1 and transparent when it is below 1.
    ''' </summary>
    Public Sub RenderEx(ByVal dev As Device, ByVal bDrawOpaqueSubsets As Boolean, ByVal bDrawAlphaSubsets As Boolean)
        If (mesh Is Nothing) Then Exit Sub
        Dim iMaterial As Long

        If (bDrawOpaqueSubsets) Then
            For iMaterial = 0 To (m_NumMaterials - 1)
                If (bUseMaterials) Then
                    If m_Materials(iMaterial).DiffuseColor.Alpha = 1.0# Then
                        'only set if alpha = 1, and let CSC handle it otherwise
                        dev.Material = m_Materials(iMaterial)
                        ' When g_bDontDrawTextures is set, texture stage 0 is cleared instead of
                        ' being bound.
                        If (g_bDontDrawTextures) Then
                            dev.SetTexture(0, Nothing)
                        Else
                            dev.SetTexture(0, m_Textures(iMaterial))
                        End If
                        mesh.DrawSubset(CInt(iMaterial))
                    End If
                Else
                    ' The override material is used for every subset, but each subset still gets
                    ' its own texture.
                    If bUseMaterialOverride Then
                        If m_MaterialOverride.DiffuseColor.Alpha = 1.0# Then
                            If (g_bDontDrawTextures) Then
                                dev.SetTexture(0, Nothing)
                            Else
                                dev.SetTexture(0, m_Textures(iMaterial))
                            End If
                            dev.Material = m_MaterialOverride
                            mesh.DrawSubset(CInt(iMaterial))
                        End If
                    Else
                        'not using materials and no material override: just render
                        mesh.DrawSubset(CInt(iMaterial))
                    End If
                End If
            Next
        End If

        ' The alpha pass needs a material that carries alpha, so it is skipped when neither
        ' per-subset materials nor the override are in use.
        If (bDrawAlphaSubsets And (bUseMaterialOverride Or bUseMaterials)) Then
            For iMaterial = 0 To (m_NumMaterials - 1)
                If (bUseMaterials) Then
                    If m_Materials(iMaterial).DiffuseColor.Alpha < 1.0# Then
                        dev.Material = m_Materials(iMaterial)
                        If (g_bDontDrawTextures) Then
                            dev.SetTexture(0, Nothing)
                        Else
                            dev.SetTexture(0, m_Textures(iMaterial))
                        End If
                        mesh.DrawSubset(CInt(iMaterial))
                    End If
                Else
                    If bUseMaterialOverride Then
                        If m_MaterialOverride.DiffuseColor.Alpha < 1.0# Then
                            dev.Material = m_MaterialOverride
                            If (g_bDontDrawTextures) Then
                                dev.SetTexture(0, Nothing)
                            Else
                                dev.SetTexture(0, m_Textures(iMaterial))
                            End If
                            mesh.DrawSubset(CInt(iMaterial))
                        End If
                    End If
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' The override takes effect in RenderEx only while bUseMaterials is False.
    ''' </summary>
    Public Sub SetMaterialOverride(ByVal m As Material)
        'this allows an override hardwrie
        'with transparency
        m_MaterialOverride = m
        bUseMaterialOverride = True
    End Sub
    Public Sub GetMaterialOverride(ByRef m As Material)
        'this allows an override hardware with transparency
        m = m_MaterialOverride
    End Sub

    ''' <summary>
    ''' Sets up two material and texture slots with a count of 1, leaves the texture slots empty,
    ''' and turns per-subset materials off, so RenderEx draws subset 0 with the override or with the
    ''' current device state.
    ''' </summary>
    Public Sub InitFromD3DXMesh(ByVal d3dxmeshIn As Mesh)
        bUseMaterials = False

        Dim NumMaterials As Integer
        ReDim m_Materials(1)
        ReDim m_Textures(1)

        NumMaterials = 1
        m_NumMaterials = NumMaterials

        mesh = d3dxmeshIn
    End Sub
    ''' <summary>
    ''' n must lie within m_Materials; setting a material does not turn bUseMaterials on.
    ''' </summary>
    Public Sub SetMaterial(ByVal n As Long, ByVal material As Material)
        m_Materials(n) = material
    End Sub
    Public Function GetMaterial(ByVal n As Long) As Material
        GetMaterial = m_Materials(n)
    End Function
End Class
