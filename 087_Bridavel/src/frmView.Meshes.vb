' Builds the Direct3D geometry shown by the viewer form: compacted CAD meshes, collision lines,
' wire and arc-light colouring, laser-sensor plates, touch marks, cable coils and an XYZ axis
' frame. Each call to addIndexedVertex appends one part's used vertices and re-based indices to
' the shared m_MeshVertex and m_MeshIndex buffers. createMeshOnFrame then turns those buffers into
' one mesh on a frame, merges its bounding box into m_Bound and resets the buffers for the next
' batch. Every builder colours its meshes through setColorMaterial, which fills one material from
' four packed colours (ambient, diffuse, specular, emissive). With Option Compare Text, the string
' equality tests against registry flags and object names ignore case.
Option Compare Text

Imports Microsoft.DirectX.DirectInput
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D
Imports System.Runtime.InteropServices

Imports System.Drawing.Imaging.ImageAttributes
Imports System.Runtime.Serialization.Formatters.Binary


Partial Friend Class frmView
    Inherits System.Windows.Forms.Form


    '0:frames.cnt 1:ﾊﾟｰﾂ 2:workno

#Region "addIndexedVertex"

    ''' <summary>
    ''' Compacts one part's vertex list to the vertices its index list uses and renumbers the
    ''' indices to match. It then appends both to m_MeshVertex and m_MeshIndex. The result is left
    ''' in m_Vtx, m_Idx, m_VtxCount and m_IdxCount.
    ''' </summary>
    Private Sub addIndexedVertex(ByRef v() As Vector3, ByRef ID() As Integer)
        Dim j, k As Integer
        Dim vidmax As Integer
        Dim vtxadd As Integer
        Dim psst As Integer
        Dim vadd As Integer, iadd As Integer
        Dim vcnt As Integer, icnt As Integer

        ' m_VCount is the highest vertex index in v, and every ID value other than -1 must lie
        ' between 0 and m_VCount, because it is used as an index into m_Vid.
        vidmax = m_VCount
        m_VidCount = m_VCount  'add vertex count
        m_VtxCount = m_VCount

        'm_Vidの配列数を超える場合、配列を拡張（要素数：m_V[vidmax]） 
        If vidmax > m_RedimSizeVid Then
            Console.WriteLine("addIndexedVertex: ReDim Preserve m_Vid1 size : {0}", vidmax)
            ReDim Preserve m_Vid(vidmax)
            m_RedimSizeVid = vidmax
        End If

        'm_vtxの配列数を超える場合、配列を拡張（要素数：m_V[vidmax]）
        If vidmax > m_RedimSizeVtx Then
            Console.WriteLine("addIndexedVertex: ReDim Preserve m_Vtx1 size : {0}", vidmax)
            ReDim Preserve m_Vtx(vidmax)
            m_RedimSizeVtx = vidmax
        End If

        'm_Vid( ) 初期化
        For j = 0 To vidmax
            ' -1 marks a vertex as unused. The marking loop below sets referenced vertices to 0,
            ' and the compaction loop replaces each 0 with the vertex's new position.
            m_Vid(j) = -1
        Next

        'vertex indexed 前処理
        'Index for each triangle
        'IDの出現回数を取る
        'IDの出現回数をm_vidにカウントする [0:使用]

        'm_Vidから使用済みのvertexを取り出す。
        'ID(0-2)順にm_Vdt( )に追加する
        'm_VtxをVertexにコピーする

        'IDのデータをカウントする [0:使用]
        psst = 0    'CreateUVector3()の実行インクリメント＋１

        ' psst counts every non -1 ID, repeats included, so m_IdxCount ends as the upper bound of
        ' the compacted index list, not a count of distinct vertices.
        For j = 0 To m_IDCount
            If ID(j) <> -1 Then
                m_Vid(ID(j)) = 0    '0を代入
                psst += 1
            End If
        Next
        m_IdxCount = psst - 1  'add vtx id count


        'm_Idxの配列数を超える場合、配列を拡張（要素数:m_psst)
        If m_IdxCount > m_RedimSizeIdx Then
            Console.WriteLine("addIndexedVertex: ReDim Preserve m_Idx size : {0}", m_IdxCount)
            ReDim Preserve m_Idx(m_IdxCount)
            m_RedimSizeIdx = m_IdxCount
        End If

        'm_Vtxの配列数を超える場合、配列を拡張（要素数：v[psst]）
        psst = 0                        '0行目？ 
        ' Example: m_VCount=4 and ID={1,3,4,3,-1}. Vertices 1, 3 and 4 get new numbers 0, 1 and 2,
        ' m_Vtx becomes {v(1),v(3),v(4)} and m_VtxCount=2.
        For j = 0 To vidmax
            If m_Vid(j) = 0 Then
                m_Vid(j) = psst
                m_Vtx(psst) = v(j)
                psst += 1
            End If
        Next
        vidmax = psst - 1
        m_VtxCount = vidmax
        If vidmax > m_RedimSizeVtx Then
            Console.WriteLine("addIndexedVertex: ReDim Preserve m_Vtx2 size : {0}", vidmax)
            ReDim Preserve m_Vtx(vidmax)
            m_RedimSizeVtx = vidmax
        End If

        psst = 0
        ' Rewrites each ID through m_Vid, so the example's IDs give m_Idx={0,1,2,1} with
        ' m_IdxCount=3.
        For j = 0 To m_IDCount
            If ID(j) <> -1 Then
                m_Idx(psst) = m_Vid(ID(j))
                psst += 1
            End If
        Next

        'add vertex array count
        m_VidCount = 0

        ' On the first call after a reset, the shared buffers restart at one element and nothing
        ' is offset. Later calls append after the current upper bounds, and vtxadd shifts this
        ' part's indices past the vertices already stored.
        If m_bMeshAdded = False Then
            ReDim m_MeshVertex(0)
            ReDim m_MeshIndex(0)
            vadd = 0
            iadd = 0
            vtxadd = 0
            m_bMeshAdded = True
        Else
            vadd = UBound(m_MeshVertex) + 1
            iadd = UBound(m_MeshIndex) + 1
            vtxadd = vadd
        End If

        icnt = -1

        ' icnt becomes the upper bound of the non -1 entries in m_Idx, which sets how far
        ' m_MeshIndex is grown.
        For j = 0 To m_IdxCount
            If m_Idx(j) <> -1 Then
                icnt = icnt + 1
            End If
        Next

        vcnt = m_VtxCount                  'm_VtxCount -->m_VCount

        ReDim Preserve m_MeshVertex(vadd + vcnt)
        ReDim Preserve m_MeshIndex(iadd + icnt)

        For j = 0 To vcnt                  'VtxCount -->m_VCount
            With m_MeshVertex(vadd + j)
                .X = m_Vtx(j).X
                .Y = m_Vtx(j).Y
                .Z = m_Vtx(j).Z
            End With
        Next

        k = 0
        For j = 0 To m_IdxCount
            If m_Idx(j) <> -1 Then
                ' Example: if the buffer already held vertices 0–9, vtxadd=10 and {0,1,2,1} are
                ' stored as {10,11,12,11}. Combined vertex numbers must therefore fit in Int16 (at
                ' most 32767).
                m_MeshIndex(iadd + k) = CType(m_Idx(j) + vtxadd, Int16)
                k = k + 1
            End If
        Next

        Exit Sub
    End Sub
#End Region

    ''' <summary>
    ''' Returns how many distinct vertices of v the ID list references, using the same marking pass
    ''' as addIndexedVertex. Only m_Vid is rewritten; the m_Vid and m_Vtx arrays may also be
    ''' enlarged. With the ID example above it returns 3.
    ''' </summary>
    Private Function getVertexNum(ByRef v() As Vector3, ByRef ID() As Integer) As Integer
        Dim j As Integer
        Dim k As Integer
        Dim vidmax As Integer


        vidmax = m_VCount

        'm_Vidの配列数を超える場合、配列を拡張（要素数：m_V[vidmax]） 
        If vidmax > m_RedimSizeVid Then
            Console.WriteLine("getVertexNum: ReDim Preserve m_Vid size : {0}", vidmax)
            ReDim Preserve m_Vid(vidmax)
            m_RedimSizeVid = vidmax
        End If
        'm_Vtxの配列数を超える場合、配列を拡張（要素数：v[vidmax]）
        If vidmax > m_RedimSizeVtx Then
            Console.WriteLine("getVertexNum: ReDim Preserve m_Vtx size : {0}", vidmax)
            ReDim Preserve m_Vtx(vidmax)
            m_RedimSizeVtx = vidmax
        End If

        'vertex indexed 前処理
        'Index for each triangle
        'IDの出現回数を取る
        'IDの出現回数をm_vidにカウントする [0:使用]
        'IDのデータをカウントする

        'm_vid( )初期化 -1
        For j = 0 To vidmax
            m_Vid(j) = -1
        Next
        For j = 0 To m_IDCount
            If ID(j) <> -1 Then
                m_Vid(ID(j)) = 0    '0を代入
            End If
        Next
        k = 0
        For j = 0 To vidmax
            If m_Vid(j) = 0 Then
                k = k + 1
            End If
        Next
        Return k

    End Function

    ''' <summary>
    ''' Builds a mesh from everything appended since the last reset and adds it to
    ''' m_MyFrame(frameNo). It merges the mesh's bounds into m_Bound, simplifies, lights and colours
    ''' the mesh, and adds a winding-reversed copy when solid is False. The shared buffers are
    ''' emptied at the end.
    ''' </summary>
    Private Sub createMeshOnFrame(ByVal typ As Integer,
                                  ByVal objname As String,
                                  ByVal frameNo As Long,
                                  ByVal solid As Boolean,
                                  ByVal flat As Boolean,
                                  ByVal color() As Long,
                                  ByVal smplfy As Single)

        Dim i As Integer

        Dim j As Integer                     'vertex array count
        Dim k As Integer                     'index array count
        Dim vtxFrom As Integer
        Dim idxFrom As Integer
        Dim cadMesh As Microsoft.DirectX.Direct3D.Mesh
        Dim anaglyphMesh As Microsoft.DirectX.Direct3D.Mesh
        Dim myD3dxMesh As CD3DMesh
        Dim ibuffer As IndexBuffer
        Dim idx() As Int16
        Dim idxtmp As Int16
        Dim minBox As Vector3, maxBox As Vector3
        Dim tmpLength As Single
        Dim clr(3) As Long
        Dim clrCollision(3) As Long
        Dim boxVertex As Int32
        Dim boxStride As Int32
        Dim chk As Boolean
        Static dm As String

        'add mesh
        vtxFrom = UBound(m_MeshVertex) + 1
        idxFrom = UBound(m_MeshIndex) + 1
        ' Face count is the number of index entries divided by 3, and vertex count is the size of
        ' the vertex buffer.
        cadMesh = New Microsoft.DirectX.Direct3D.Mesh(idxFrom / 3, vtxFrom, Direct3D.MeshFlags.Managed, VK_MENU, D3DInit.g_d3dDev)
        cadMesh.SetVertexBufferData(m_MeshVertex, Microsoft.DirectX.Direct3D.LockFlags.None)
        cadMesh.SetIndexBufferData(m_MeshIndex, Microsoft.DirectX.Direct3D.LockFlags.None)

        boxVertex = cadMesh.NumberVertices
        Dim vstream As GraphicsStream = cadMesh.LockVertexBuffer(Microsoft.DirectX.Direct3D.LockFlags.None)
        ' The stride in bytes is the locked stream length divided by the vertex count, which
        ' ComputeBoundingBox needs to step through the vertices.
        boxStride = CType(vstream.Length / boxVertex, Int32)
        Geometry.ComputeBoundingBox(vstream, boxVertex, boxStride, minBox, maxBox)
        cadMesh.UnlockVertexBuffer()

        ' A box 2 whose minimum X is greater than its maximum X means no bounds have been set yet.
        ' In that case all three boxes take this mesh's box and rds restarts at 0.
        If m_Bound(2).minBox.X > m_Bound(2).maxBox.X Then
            For i = 0 To 2
                With m_Bound(i)
                    .minBox.X = minBox.X
                    .minBox.Y = minBox.Y
                    .minBox.Z = minBox.Z
                    .maxBox.X = maxBox.X
                    .maxBox.Y = maxBox.Y
                    .maxBox.Z = maxBox.Z
                    .rds = 0.0!
                End With
            Next i
        Else
            For i = 0 To 2
                ' Box 0 collects meshes of typ 0, box 1 collects meshes of typ 1, and box 2
                ' collects every mesh.
                If (i = 0 And typ = 0) Or (i = 1 And typ = 1) Or i = 2 Then
                    With m_Bound(i)
                        If minBox.X < .minBox.X Then .minBox.X = minBox.X
                        If minBox.Y < .minBox.Y Then .minBox.Y = minBox.Y
                        If minBox.Z < .minBox.Z Then .minBox.Z = minBox.Z
                        If maxBox.X > .maxBox.X Then .maxBox.X = maxBox.X
                        If maxBox.Y > .maxBox.Y Then .maxBox.Y = maxBox.Y
                        If maxBox.Z > .maxBox.Z Then .maxBox.Z = maxBox.Z
                    End With
                End If
            Next i
        End If

        ' rds keeps the largest extent of box 2 on any axis and never shrinks. For example,
        ' extents of 2, 5 and 3 give rds=5.
        With m_Bound(2)
            tmpLength = .maxBox.X - .minBox.X
            If tmpLength > .rds Then .rds = tmpLength
            tmpLength = .maxBox.Y - .minBox.Y
            If tmpLength > .rds Then .rds = tmpLength
            tmpLength = .maxBox.Z - .minBox.Z
            If tmpLength > .rds Then .rds = tmpLength
        End With

        myD3dxMesh = m_MyFrame(frameNo).AddD3DXMesh(cadMesh, False)
        myD3dxMesh.ObjectName = objname
        If smplfy > 0 Then
            chk = myD3dxMesh.Simplify(smplfy)
            ' dm is Static, so a failed simplification is reported once per object name until a
            ' call with smplfy ≤ 0 clears it. The name comparison ignores case.
            If chk = False And myD3dxMesh.ObjectName <> dm Then
                dm = myD3dxMesh.ObjectName
                Cursor.Current = Cursors.Default
                frmMsgBox.Instance.Disp(My.Resources.str9015 & dm, MsgBoxStyle.Exclamation, "")
                Cursor.Current = Cursors.WaitCursor
                DoEvent()
            End If
        Else
            chk = True
            dm = ""
        End If
        If chk = False Then
            clr(0) = &H0
            ' When simplification fails, the given diffuse colour is replaced by a fixed value
            ' built from this hex string, and the specular colour takes color(1).
            clr(1) = CType("&H" & Strings.Right("00" & Hex(&H53S), 2) & "FFFF80", Long)
            clr(2) = color(1)
            clr(3) = &H0
        Else
            For i = 0 To 3
                clr(i) = color(i)
            Next
        End If
        ' flat selects ComputeNormals2 instead of ComputeNormals.
        If flat = True Then
            myD3dxMesh.ComputeNormals2()
        Else
            myD3dxMesh.ComputeNormals()
        End If
        myD3dxMesh.Optimize()
        setColorMaterial(myD3dxMesh, False, clr, 0)

        ' For typ 0 the override material uses the registry collision colour as diffuse and this
        ' mesh's diffuse colour as specular.
        If typ = 0 Then
            clrCollision(0) = 0
            clrCollision(1) = g_RegData.CollisionColor
            clrCollision(2) = clr(1)
            clrCollision(3) = &H0
            setColorMaterial(myD3dxMesh, True, clrCollision, 0)
        Else
            For i = 0 To 3
                ' For any other typ, each override colour keeps the low six hex digits of color(i)
                ' and sets the top byte to 53 hex.
                clrCollision(i) = CType("&H" & Strings.Right("00" & Hex(&H53S), 2) & Strings.Right("000000" & Hex(color(i)), 6), Long)
            Next
            setColorMaterial(myD3dxMesh, True, clrCollision, 0)
        End If

        myD3dxMesh = Nothing

        ' Solid parts skip the copy and go straight to the buffer reset.
        If solid = True Then GoTo JL1
        anaglyphMesh = cadMesh.Clone(Direct3D.MeshFlags.Managed, VK_MENU, D3DInit.g_d3dDev)
        ibuffer = anaglyphMesh.IndexBuffer
        ReDim idx(idxFrom)
        Dim rptr As GraphicsStream = ibuffer.Lock(0, 0, LockFlags.None)

        ' Reads idxFrom 16-bit indices, which is the whole index buffer of the cloned mesh.
        idx = CType(rptr.Read(GetType(Int16), idxFrom), Int16())
        ibuffer.Unlock()
        ' Swapping the second and third index of each triangle reverses its winding order, so the
        ' copy's faces point the opposite way from the original's. This relies on idxFrom being a
        ' multiple of 3.
        For i = 0 To idxFrom - 1 Step 3
            idxtmp = idx(i + 1)
            idx(i + 1) = idx(i + 2)
            idx(i + 2) = idxtmp
        Next
        anaglyphMesh.SetIndexBufferData(idx, LockFlags.None)

        'addmesh
        myD3dxMesh = m_MyFrame(frameNo).AddD3DXMesh(anaglyphMesh, False)
        myD3dxMesh.ObjectName = objname
        myD3dxMesh.ComputeNormals()
        myD3dxMesh.Optimize()
        setColorMaterial(myD3dxMesh, False, clr, 0)
        setColorMaterial(myD3dxMesh, True, clrCollision, 0)
JL1:

        ' Resetting the buffers and m_bMeshAdded makes the next addIndexedVertex call start a new
        ' batch.
        ReDim m_MeshVertex(0)
        ReDim m_MeshIndex(0)
        cadMesh = Nothing
        anaglyphMesh = Nothing
        myD3dxMesh = Nothing
        m_bMeshAdded = False
    End Sub

#Region "setColorMaterial"
    ''' <summary>
    ''' Fills one material from four packed colours in the order ambient, diffuse, specular,
    ''' emissive. With ovride it becomes the mesh's override material; otherwise it becomes material
    ''' slot 0.
    ''' </summary>
    Private Sub setColorMaterial(ByVal vMesh As CD3DMesh, ByVal ovride As Boolean, ByVal color() As Long, Optional ByVal typ As Integer = 0)
        Dim modelMaterial As Direct3D.Material
        With modelMaterial
            .AmbientColor = D3DUtil.LONGtoD3DCOLORVALUE(color(0))
            .DiffuseColor = D3DUtil.LONGtoD3DCOLORVALUE(color(1))
            .SpecularColor = D3DUtil.LONGtoD3DCOLORVALUE(color(2))
            .EmissiveColor = D3DUtil.LONGtoD3DCOLORVALUE(color(3))
            .SpecularSharpness = 5
            If typ <> 0 Then
                Dim t As ColorValue
                ' A non-zero typ replaces the ambient alpha with 0.1 × typ, so typ 3 gives 0.3.
                ' The ambient RGB values are kept.
                t.Alpha = 0.1! * typ
                t.Red = .AmbientColor.Red
                t.Green = .AmbientColor.Green
                t.Blue = .AmbientColor.Blue
                .AmbientColor = t
            End If
        End With
        If ovride = True Then
            vMesh.SetMaterialOverride(modelMaterial)
            vMesh.bUseMaterialOverride = True
        Else
            vMesh.SetMaterial(0, modelMaterial)
            vMesh.bUseMaterials = True
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Adds a thin bar under a new frame in slot clsNo of m_CLineFrame. The bar starts at pos and
    ''' runs along vct for vct's length.
    ''' </summary>
    Private Sub createCollisionLine(ByRef clsNo As Integer, ByRef frameNo As Integer, ByRef pos As Vector3, ByRef vct As Vector3)
        Dim i As Integer
        Dim L As Single
        Dim tmpV3N As Vector3
        Dim tmpV2 As Vector2
        Dim tmpRx As Single
        Dim tmpRy As Single
        Dim linemesh As Microsoft.DirectX.Direct3D.Mesh
        Dim mxmesh As CD3DMesh
        Dim myColor(3) As Long

        tmpV3N = Vector3.Normalize(vct)
        L = Vector3.Length(vct)

        tmpV2 = New Vector2(tmpV3N.X, tmpV3N.Z)
        tmpRy = Vector2.Length(tmpV2)

        ' Both angles come from the normalised direction. The X rotation uses Y against the length
        ' of the X–Z part, and the Y rotation uses X against Z, so the frame's +Z axis is turned
        ' towards vct.
        tmpRx = -Atn2(tmpV3N.Y, tmpRy)
        tmpRy = Atn2(tmpV3N.X, tmpV3N.Z)

        ' ReDim Preserve sets the upper bound to clsNo, so a call with a smaller clsNo than before
        ' drops the higher slots.
        ReDim Preserve m_CLineFrame(clsNo)
        m_CLineFrame(clsNo) = D3DUtil.D3DUtil_CreateFrame(m_MyFrame(frameNo), False)

        m_CLineFrame(clsNo).AddRotation(CD3DFrame.CombineTypeEnum.COMBINE_AFTER, 1.0!, 0.0!, 0.0!, tmpRx)
        m_CLineFrame(clsNo).AddRotation(CD3DFrame.CombineTypeEnum.COMBINE_AFTER, 0.0!, 1.0!, 0.0!, tmpRy)
        m_CLineFrame(clsNo).AddTranslation(CD3DFrame.CombineTypeEnum.COMBINE_AFTER, pos.X, pos.Y, pos.Z)

        ' The box is centred on the origin, so moving it by L/2 along Z makes it span Z from 0 to
        ' L before the frame rotates it.
        linemesh = Mesh.Box(D3DInit.g_d3dDev, 0.001!, 0.001!, L, Nothing)
        TranslateMesh(linemesh, 0, 0, L / 2)
        mxmesh = m_CLineFrame(clsNo).AddD3DXMesh(linemesh, False)

        myColor(0) = &H0
        ' The mask clears bits 24 to 30 of the collision colour and keeps every other bit.
        myColor(1) = g_RegData.CollisionColor And &H80FFFFFF
        myColor(2) = myColor(1)
        myColor(3) = myColor(1)

        setColorMaterial(mxmesh, True, myColor, 3)
        setColorMaterial(mxmesh, False, myColor, 3)

        ' The frame stays enabled only when the setting reads "True", compared without regard to
        ' case.
        If g_RegData.DisplayCollisionLine <> "True" Then
            m_CLineFrame(clsNo).Enabled = False
        End If

        linemesh = Nothing
        mxmesh = Nothing
        Exit Sub
    End Sub

#Region "setWireColor"
    ''' <summary>
    ''' Colours the wire mesh of one robot and torch and either colours or hides the arc-light
    ''' meshes held in frame slot 2.
    ''' </summary>
    Private Sub setWireColor(ByRef rbt As Short, ByRef trch As Short)
        Dim k As Integer

        Dim clr(3) As Long
        Dim torchMesh As Microsoft.DirectX.Direct3D.Mesh
        Dim myD3dxMesh As CD3DMesh

        ' Nothing is done when slot 0 has no wire frame.
        If m_TCPFrame(rbt, trch, 0) Is Nothing Then Exit Sub
        clr(0) = 0
        clr(1) = g_RegData.WireColor
        clr(2) = clr(1)
        clr(3) = &H0
        setColorMaterial(m_TCPFrame(rbt, trch, 0).GetChildMesh(0), False, clr, 3)
        If g_RegData.DisplayArcLight = "True" Then    'arc light
            ' The first arc-light mesh uses a fixed colour. The others use the welding wire colour
            ' with bits 24–30 cleared, ambient equals diffuse, and specular is &HFFFFFFFF.
            For k = 0 To m_TCPFrame(rbt, trch, 2).GetChildMeshCount - 1
                If k = 0 Then
                    clr(0) = &H80FFFFFF
                Else
                    clr(0) = CType(g_RegData.WireWhileWelding, Long) And &H80FFFFFF
                End If
                clr(1) = clr(0)
                clr(2) = &HFFFFFFFF
                clr(3) = &H0
                setColorMaterial(m_TCPFrame(rbt, trch, 2).GetChildMesh(k), False, clr, 3)
            Next k
        Else
            m_TCPFrame(rbt, trch, 2).Enabled = False
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Replaces the laser-sensor frame of robot rbt with a new child of m_MyFrame(frameNo). The
    ''' frame holds one large flat plate and four small squares, all named objname and oriented from
    ''' vct and placed at pos.
    ''' </summary>
    Private Sub createLaserSensorSplit(ByRef rbt As Int16, ByRef objname As String, ByRef frameNo As Integer, ByRef pos As Vector3, ByRef vct As Vector3)
        Dim tmpx As Int16, tmpy As Int16

        Dim tmpV3N As Vector3
        Dim tmpV2 As Vector2
        Dim tmpL As Single
        Dim tmpRx As Single
        Dim tmpRy As Single
        Dim boxmesh As Microsoft.DirectX.Direct3D.Mesh
        Dim mxmesh As CD3DMesh
        Dim myColor(3) As Long
        If m_LaserSensorFrame(rbt) IsNot Nothing Then m_LaserSensorFrame(rbt).Destroy()
        m_LaserSensorFrame(rbt) = D3DUtil.D3DUtil_CreateFrame(m_MyFrame(frameNo), False)

        tmpV3N = Vector3.Normalize(vct)
        tmpV2 = New Vector2(tmpV3N.Y, tmpV3N.Z)
        tmpL = Vector2.Length(tmpV2)
        ' The Z rotation is π/2 minus the angle from X against the Y–Z length, and the X rotation
        ' follows Z against Y.
        tmpRx = CType(1.57079632679485 - Atn2(tmpV3N.X, tmpL), Single)
        tmpRy = Atn2(tmpV3N.Z, tmpV3N.Y)
        m_LaserSensorFrame(rbt).AddRotation(CD3DFrame.CombineTypeEnum.COMBINE_AFTER, 0, 0, 1, tmpRx)
        m_LaserSensorFrame(rbt).AddRotation(CD3DFrame.CombineTypeEnum.COMBINE_AFTER, 1, 0, 0, tmpRy)
        m_LaserSensorFrame(rbt).AddTranslation(CD3DFrame.CombineTypeEnum.COMBINE_AFTER, pos.X, pos.Y, pos.Z)


        ' Each box is only 0.0001 thick in Y, so plate and squares lie flat in the frame's X–Z
        ' plane.
        boxmesh = Mesh.Box(D3DInit.g_d3dDev, 0.3!, 0.0001!, 0.3!, Nothing)
        mxmesh = m_LaserSensorFrame(rbt).AddD3DXMesh(boxmesh, False)
        mxmesh.ObjectName = objname
        myColor(0) = &H30FF0000
        myColor(1) = &H30FF0000
        myColor(2) = &H0
        myColor(3) = &H0
        setColorMaterial(mxmesh, False, myColor, 3)

        ' tmpx and tmpy each take -1 and 1, giving four squares at (±0.008, 0, ±0.008).
        For tmpx = -1 To 1 Step 2
            For tmpy = -1 To 1 Step 2
                boxmesh = Mesh.Box(D3DInit.g_d3dDev, 0.015!, 0.0001!, 0.015!, Nothing)
                TranslateMesh(boxmesh, CType(0.008 * tmpx, Single), 0, CType(0.008 * tmpy, Single))
                mxmesh = m_LaserSensorFrame(rbt).AddD3DXMesh(boxmesh, False)
                mxmesh.ObjectName = objname
                myColor(0) = &H60FF0000
                myColor(1) = &H60FF0000
                myColor(2) = &H0
                myColor(3) = &H0
                setColorMaterial(mxmesh, False, myColor, 3)
            Next tmpy
        Next tmpx
        boxmesh = Nothing
        mxmesh = Nothing
    End Sub

#Region "createTouchMark"
    ''' <summary>
    ''' Replaces dstFrame with a new, disabled child of srcFrame that holds a sphere sized from the
    ''' registry's touch-mark diameter.
    ''' </summary>
    Private Sub createTouchMark(ByRef srcFrame As CD3DFrame, ByRef dstFrame As CD3DFrame)
        Dim i As Int32
        Dim rds As Single
        Dim cadMesh As Microsoft.DirectX.Direct3D.Mesh
        Dim subMesh As CD3DMesh
        Dim myColor(3) As Long


        ' dstFrame is ByRef, so the caller's variable ends up pointing at the new frame.
        If dstFrame IsNot Nothing Then dstFrame.Destroy()
        dstFrame = D3DUtil.D3DUtil_CreateFrame(srcFrame, False)

        ' The radius is half the diameter text, at least 1, then divided by 1000. "6" gives 0.003,
        ' while "1" or non-numeric text gives 0.001.
        If IsNumeric(g_RegData.TouchMarkDiameter) Then
            rds = CType(g_RegData.TouchMarkDiameter, Single) / 2
        End If
        If rds < 1 Then rds = 1
        rds = rds / 1000

        cadMesh = Mesh.Sphere(D3DInit.g_d3dDev, rds, 20, 10, Nothing)
        subMesh = dstFrame.AddD3DXMesh(cadMesh, False)
        dstFrame.Enabled = False

        myColor(0) = 0

        myColor(1) = &HA0303030
        myColor(2) = &HFFFFFFFF
        myColor(3) = g_RegData.TouchMarkColor(1)
        ' The override and normal materials differ only in emissive colour: TouchMarkColor(1) for
        ' the override and TouchMarkColor(0) for the normal material.
        setColorMaterial(subMesh, True, myColor, 3)
        myColor(3) = g_RegData.TouchMarkColor(0)
        setColorMaterial(subMesh, False, myColor, 3)
        cadMesh = Nothing
        subMesh = Nothing
    End Sub
#End Region

    ''' <summary>
    ''' Turns and moves the robot's cable base frame m_CableFrame(rbt, 0) so its +Z axis follows vct
    ''' from pos, using the same angle scheme as createCollisionLine.
    ''' </summary>
    Private Sub createCoilFrame(ByRef rbt As Short, ByRef pos As Vector3, ByRef vct As Vector3)
        Dim v As Vector3
        Dim l, tmpRx, tmpRy As Single

        v = Vector3.Normalize(vct)
        Dim v2 = New Vector2(v.X, v.Z)
        l = Vector2.Length(v2)
        tmpRx = -Atn2(v.Y, l)
        tmpRy = CType(Atn2(v.X, v.Z), Single)
        m_CableFrame(rbt, 0).AddRotation(CD3DFrame.CombineTypeEnum.COMBINE_AFTER, 1.0!, 0.0!, 0.0!, tmpRx)
        m_CableFrame(rbt, 0).AddRotation(CD3DFrame.CombineTypeEnum.COMBINE_AFTER, 0.0!, 1.0!, 0.0!, tmpRy)
        m_CableFrame(rbt, 0).AddTranslation(CD3DFrame.CombineTypeEnum.COMBINE_AFTER, pos.X, pos.Y, pos.Z)
    End Sub

#Region "createCoil"
    ''' <summary>
    ''' Rebuilds the robot's cable as 20 spheres, one per child frame, strung along +Z of the base
    ''' frame over the distance between two parts of that control group.
    ''' </summary>
    Private Sub createCoil(ByRef rbt As Short)
        Dim ball As Microsoft.DirectX.Direct3D.Mesh
        Dim submesh As CD3DMesh
        Dim i As Int16
        Dim rds As Single, L As Single
        Dim TCP, BASE As Vector3
        Dim t, pz As Single
        Dim myColor(3) As Long

        If m_CableFrame(rbt, 0) Is Nothing Then Exit Sub
        ' Child frames are destroyed and recreated under frame 0, so earlier spheres do not pile
        ' up.
        For i = 1 To TURNGREEN_FONT_HEIGHT
            If m_CableFrame(rbt, i) IsNot Nothing Then m_CableFrame(rbt, i).Destroy()
        Next i
        For i = 1 To TURNGREEN_FONT_HEIGHT
            m_CableFrame(rbt, i) = D3DUtil.D3DUtil_CreateFrame(m_CableFrame(rbt, 0), False)
        Next i
        ' The first part whose control group matches rbt with atr 5 supplies the start point. If a
        ' loop finds no match, it ends with i past the upper bound and the method exits.
        For i = 0 To UBound(g_PartsInfo)
            With g_PartsInfo(i)
                If .ctrlgrp - 1 = rbt And .atr = 5 Then
                    TCP = .pos
                    Exit For
                End If
            End With
        Next i
        If i > UBound(g_PartsInfo) Then Exit Sub
        For i = 0 To UBound(g_PartsInfo)
            With g_PartsInfo(i)
                If .ctrlgrp - 1 = rbt And .axis = 5 Then
                    TCP = Vector3.Subtract(TCP, .pos)
                    Exit For
                End If
            End With
        Next i
        If i > UBound(g_PartsInfo) Then
            Exit Sub
        End If
        ' L is the distance from the part with axis 5 to the atr 5 part of the same group.
        L = Vector3.Length(TCP)
        If IsNumeric(g_RegData.CableDiameter) Then
            rds = CType(g_RegData.CableDiameter, Single) / 2
        End If
        ' Non-numeric text or a radius below 1 becomes 1, then it is scaled by 1/1000.
        If rds < 1 Then rds = 1
        rds = rds / 1000

        ' Sphere 0 is 1.5 times the cable radius, and the rest use the radius itself.
        For i = 0 To 19
            If i = 0 Then
                pz = rds * 1.5
            Else
                pz = rds
            End If
            ball = Mesh.Sphere(D3DInit.g_d3dDev, pz, 16, 8, Nothing)
            ' Sphere i sits at Z = L·i/20 and Y = 0.15 − 0.0025·i. With L=0.5 and i=10, that is Z
            ' 0.25 and Y 0.125.
            t = CType(L * i / 20.0, Single)
            TranslateMesh(ball, 0, CType(0.15 + -0.0024999999999999996 * i, Single), t)
            ' Sphere i goes into frame i+1, so child frames 1 to 20 must exist from the loop
            ' above.
            submesh = m_CableFrame(rbt, i + 1).AddD3DXMesh(ball, False)
        Next i
        ball = Nothing
        submesh = Nothing
    End Sub
#End Region

    ''' <summary>
    ''' Replaces the robot's XYZ axis frame with a new child of its base frame, turned about Y by
    ''' the registry angle.
    ''' </summary>
    Private Sub createXYZAxis(ByRef rbt As Short)
        If m_XYZAxisFrame(rbt) IsNot Nothing Then m_XYZAxisFrame(rbt).Destroy()
        m_XYZAxisFrame(rbt) = D3DUtil.D3DUtil_CreateFrame(m_RobotBaseFrame(rbt), False)
        Dim Q As Quaternion
        ' The angle in degrees is negated and turned into radians, so 90 gives −π/2.
        Q = Quaternion.RotationAxis(New Vector3(0, 1, 0), CType(-(CType(g_RegData.XYZRotation(0), Single) / 180.0!) * 3.1415926535897, Single))
        m_XYZAxisFrame(rbt).SetOrientation(Q)
        Exit Sub
    End Sub


End Class
