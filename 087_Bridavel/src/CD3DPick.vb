' Collects the results of a mouse or ray pick against a tree of CD3DFrame objects and lets callers
' query them. ViewportPick, RayPick and RayPick2 empty the list with Destroy, read transforms from
' the shared device, and start a recursive walk (ViewportPickEx, RayPickEx, RayPickEx2). That walk
' multiplies each frame's matrix onto its parent's, puts the ray in that frame's local space and
' tests the frame's eligible child meshes. Each hit goes through InternalAddItem into three
' parallel arrays, so GetRecord(i), GetFrame(i) and GetMesh(i) describe the same hit, and
' FindNearest or FindFurthest chooses an index by dist.
Option Strict Off
Option Explicit On

Imports Microsoft.DirectX


Friend Class CD3DPick
    '
    '   Class that manages a list of objects that were
    '   just selected using the mouse.
    '

    Private m_item() As D3DUtil.D3D_PICK_RECORD
    ''' <summary>
    ''' Slot i of m_item, m_frame and m_mesh always belongs to the same hit. Only the first m_count
    ''' slots hold hits. m_maxsize is the capacity InternalAddItem checks, and it stays 0 until the
    ''' first hit after Destroy.
    ''' </summary>
    Private m_frame() As CD3DFrame
    Private m_mesh() As CD3DMesh
    Private m_count As Integer
    Private m_maxsize As Integer
    ''' <summary>
    ''' Slots added whenever the arrays fill up; InternalAddItem also records it as the first
    ''' capacity.
    ''' </summary>
    Private Const kGrowSize As Short = 10

    '-----------------------------------------------------------------------------
    '   Return count of number of recorded pick objects
    Public Function GetCount() As Integer
        GetCount = m_count
    End Function


    ''' <summary>
    ''' i must lie in 0 to GetCount()-1, because the arrays keep spare slots past m_count that hold
    ''' no hit.
    ''' </summary>
    Public Sub GetRecord(ByRef i As Integer, ByRef a As Single, ByRef b As Single, ByRef dist As Single, ByRef triFaceid As Integer)
        a = m_item(i).a
        b = m_item(i).b
        dist = m_item(i).dist
        triFaceid = m_item(i).triFaceid
    End Sub

    ''' <summary>
    ''' Returns the frame that owns the mesh hit at i, not a frame belonging to the mesh itself.
    ''' </summary>
    Public Function GetFrame(ByRef i As Integer) As CD3DFrame
        GetFrame = m_frame(i)
    End Function

    Public Function GetMesh(ByRef i As Integer) As CD3DMesh
        GetMesh = m_mesh(i)
    End Function

    '-----------------------------------------------------------------------------
    '   Returns index of closest (smallest positive dist)
    '   in list of pick records.  Returns -1 if no objects are
    '   in the list
    Public Function FindNearest() As Integer
        Dim i As Integer
        Dim hitindex As Integer
        Dim dist As Single

        ' Starting at -1 with a huge distance makes an empty list return -1. The strict < keeps
        ' the earliest index on ties: dists 5, 2, 2 give index 1.
        hitindex = -1
        dist = 1.0E+38
        For i = 0 To m_count - 1
            If m_item(i).dist < dist Then
                hitindex = i
                dist = m_item(i).dist
            End If
        Next i
        FindNearest = hitindex
    End Function

    '-----------------------------------------------------------------------------
    '   Returns index of furthest
    '   in list of pick records.  Returns -1 if no objects are
    '   in the list
    Public Function FindFurthest() As Integer
        Dim i As Integer
        Dim hitindex As Integer
        Dim dist As Single

        ' Mirrors FindNearest with a strict >, so dists 5, 7, 7 give index 1.
        hitindex = -1
        dist = -1.0E+38
        For i = 0 To m_count - 1
            If m_item(i).dist > dist Then
                hitindex = i
                dist = m_item(i).dist
            End If
        Next i
        FindFurthest = hitindex
    End Function


    '-----------------------------------------------------------------------------
    '   Call this to reset pick (after frame/mesh are deleted or
    '   you select elsewhere in world)
    Public Sub Destroy()
        Dim i As Integer

        ' Every stored mesh and frame reference is dropped across the whole array length, not only
        ' the first m_count slots. They belong to the scene, so they are not destroyed here.
        If Not m_mesh Is Nothing Then
            For i = 0 To m_mesh.GetLength(0) - 1
                If Not m_mesh(i) Is Nothing Then
                    m_mesh(i) = Nothing
                End If
            Next i
        End If

        If Not m_frame Is Nothing Then
            For i = 0 To m_frame.GetLength(0) - 1
                If Not m_frame(i) Is Nothing Then
                    m_frame(i) = Nothing
                End If
            Next i
        End If
        ' Setting m_maxsize to 0 makes the next InternalAddItem allocate fresh arrays, m_item
        ' included. ViewportPick, RayPick and RayPick2 call this first, so each pick starts empty;
        ' calling an Ex function directly appends to the current list.
        ReDim m_mesh(0)
        ReDim m_frame(0)
        m_count = 0
        m_maxsize = 0
    End Sub

    '-----------------------------------------------------------------------------
    '   Call this if viewport was used to pick
    Public Function ViewportPick(ByRef frame As CD3DFrame, ByRef X As Single, ByRef Y As Single, ByRef allpick As Boolean)
        ' Takes the ray from the device's current viewport, view and projection, with identity as
        ' the root world. g_identityMatrix is only assigned in D3DUtil_SetupDefaultScene, so that
        ' must have run first.
        Destroy()
        Dim cur_viewport As Direct3D.Viewport = D3DInit.g_d3dDev.Viewport
        Dim cur_world As Matrix = D3DUtil.g_identityMatrix
        Dim cur_view, cur_proj As Matrix
        cur_view = D3DInit.g_d3dDev.GetTransform(Direct3D.TransformType.View)
        cur_proj = D3DInit.g_d3dDev.GetTransform(Direct3D.TransformType.Projection)
        ViewportPick = ViewportPickEx(frame, cur_viewport, cur_proj, cur_view, cur_world, X, Y, allpick)
    End Function
    '-----------------------------------------------------------------------------
    '   Common code for viewport/rayPick
    Public Function ViewportPickEx(ByRef frame As CD3DFrame, ByRef viewport As Direct3D.Viewport, ByRef proj As Matrix, ByRef view As Matrix, ByRef world As Matrix, ByRef X As Single, ByRef Y As Single, ByRef allpick As Boolean) As Boolean
        Dim hitrec As D3DUtil.D3D_PICK_RECORD
        'ヒットしているか
        Dim bHaveHit As Boolean
        Dim v3Vec1, v3Vec2 As Vector3
        Dim FinalDirectionVector, FinalOriginVector As Vector3
        Dim iChild As Integer

        If Not frame Is Nothing Then

            If frame.Enabled = True Then

                Dim new_world As Matrix
                Dim framematrix As Matrix

                '   Get the frame transform
                framematrix = frame.GetMatrix
                '   Add in the new world matrix
                new_world = Matrix.Multiply(framematrix, world)
                ' Because new_world already includes this frame's matrix, unprojecting yields
                ' points in the frame's local (mesh) space. Depth 0 gives the near-plane point and
                ' depth 1 the far-plane point under the screen position X, Y.
                v3Vec1.X = X
                v3Vec1.Y = Y
                v3Vec1.Z = 0

                FinalOriginVector = Vector3.Unproject(v3Vec1, viewport, proj, view, new_world)

                v3Vec1.Z = 1

                FinalDirectionVector = Vector3.Unproject(v3Vec1, viewport, proj, view, new_world)


                ' The direction is the unnormalised near-to-far vector, so its length follows the
                ' near/far span of proj.
                v3Vec2 = Vector3.Subtract(FinalDirectionVector, FinalOriginVector)


                '       Now do the intersection test
                Dim chMesh As CD3DMesh
                Dim chFrame As CD3DFrame
                Dim pdesc As Direct3D.IntersectInformation
                '       First, recurse and test the children
                For iChild = 0 To frame.GetChildMeshCount - 1
                    chMesh = frame.GetChildMesh(iChild)
                    If Not chMesh Is Nothing Then
                        If chMesh.Enabled = True Then
                            ' Only material 0 is consulted. Ambient alpha exactly 0.1 or 0.3
                            ' excludes the mesh; otherwise it is tested when allpick is set, when
                            ' diffuse alpha exceeds 0.7, or when diffuse alpha times 255 equals
                            ' exactly 83.
                            If Not (chMesh.GetMaterial(0).AmbientColor.Alpha = 0.1F Or chMesh.GetMaterial(0).AmbientColor.Alpha = 0.3F) And (allpick Or chMesh.GetMaterial(0).DiffuseColor.Alpha > 0.7F Or chMesh.GetMaterial(0).DiffuseColor.Alpha * 255 = 83) Then
                                If chMesh.mesh.Intersect(FinalOriginVector, v3Vec2, pdesc) Then
                                    hitrec.hit = 1
                                Else
                                    hitrec.hit = 0
                                End If
                                ' The fields are copied even on a miss, but only hit <> 0 below
                                ' stores the record.
                                hitrec.triFaceid = pdesc.FaceIndex
                                hitrec.a = pdesc.U
                                hitrec.b = pdesc.V
                                hitrec.dist = pdesc.Dist
                            End If
                        End If
                    End If
                    ' This test sits outside the filter. Resetting hit to 0 after each store keeps
                    ' a skipped mesh from re-adding the previous mesh's record.
                    If hitrec.hit <> 0 Then
                        InternalAddItem(frame, chMesh, hitrec)
                        hitrec.hit = 0
                    End If
                    bHaveHit = True
                Next iChild
                For iChild = 0 To frame.GetChildFrameCount - 1
                    chFrame = frame.GetChildFrame(iChild)
                    ' Children receive new_world, so transforms accumulate frame first, then
                    ' parent. The same screen X, Y is unprojected again for each frame.
                    bHaveHit = bHaveHit Or ViewportPickEx(chFrame, viewport, proj, view, new_world, X, Y, allpick)
                Next iChild
                ViewportPickEx = bHaveHit
            End If
        End If
    End Function


    '-----------------------------------------------------------------------------
    '   Call this if RayPick was used the pick
    Public Function RayPick(ByRef frame As CD3DFrame, ByRef vOrig As Vector3, ByRef vDir As Vector3, Optional ByVal bIncRobo As Boolean = True)
        ' The device's World transform is the root matrix, and vOrig and vDir are given in that
        ' root space.
        Destroy()
        Dim cur_world As Matrix
        cur_world = D3DInit.g_d3dDev.GetTransform(Direct3D.TransformType.World)
        RayPick = RayPickEx(frame, cur_world, vOrig, vDir, bIncRobo)
    End Function
    Public Function RayPickEx(ByRef frame As CD3DFrame, ByRef worldmatrix As Matrix, ByRef vOrig As Vector3, ByRef vDir As Vector3, Optional ByVal bIncRobo As Boolean = True) As Boolean

        Dim hitrec As D3DUtil.D3D_PICK_RECORD
        '   Special case for NULL frames
        '   This lets us not worry about whether child frames exist later


        If frame Is Nothing Then Exit Function
        '非表示なら戻る
        If frame.Enabled = False Then Exit Function

        ' With bIncRobo False, returning here also skips every frame and mesh below a flagged
        ' frame.
        If frame.bIsTeachMark = True And Not bIncRobo Then
            '  teachmarknoなら
            RayPickEx = False
            Exit Function
        End If

        Dim cur_world, inv_world As Matrix
        Dim framematrix As Matrix
        Dim fdet As Single

        '   Get the frame transform
        framematrix = frame.GetMatrix
        '   Add in the new world matrix
        cur_world = Matrix.Multiply(framematrix, worldmatrix)
        '   Invert it
        inv_world = Matrix.Invert(fdet, cur_world)
        '   Now transform the ray++  into mesh space
        Dim vdirmesh As Vector3
        Dim vorigmesh As Vector3
        ' TransformNormal drops the translation, so the direction is only rotated and scaled;
        ' TransformCoordinate moves the origin by the full inverse. Children get the original
        ' vOrig and vDir plus cur_world, so each frame inverts its own accumulated matrix.
        vdirmesh = Vector3.TransformNormal(vDir, inv_world)
        vorigmesh = Vector3.TransformCoordinate(vOrig, inv_world)

        '   Now do the intersection test

        Dim chMesh As CD3DMesh
        Dim chFrame As CD3DFrame
        Dim pdesc As Direct3D.IntersectInformation
        Dim iChild As Integer
        '   First, recurse and test the children
        Dim bTemp As Boolean
        For iChild = 0 To frame.GetChildMeshCount - 1
            chMesh = frame.GetChildMesh(iChild)
            If Not chMesh Is Nothing Then

                ' Flagged meshes are never tested here, whatever bIncRobo says.
                If chMesh.bIsTeachMark = False Then


                    If chMesh.Enabled = True Then
                        ' There is no allpick override. Ambient alpha 0.2 or 0.3 excludes the
                        ' mesh; otherwise diffuse alpha must exceed 0.31 or scale to exactly 83.
                        If Not (chMesh.GetMaterial(0).AmbientColor.Alpha = 0.2F Or chMesh.GetMaterial(0).AmbientColor.Alpha = 0.3F) And (chMesh.GetMaterial(0).DiffuseColor.Alpha > 0.31F Or chMesh.GetMaterial(0).DiffuseColor.Alpha * 255 = 83) Then
                            If chMesh.mesh.Intersect(vorigmesh, vdirmesh, pdesc) Then
                                hitrec.hit = 1
                            Else
                                hitrec.hit = 0
                            End If
                            hitrec.triFaceid = pdesc.FaceIndex
                            hitrec.a = pdesc.U
                            hitrec.b = pdesc.V
                            hitrec.dist = pdesc.Dist
                        End If
                    End If
                End If

                If hitrec.hit <> 0 Then
                    InternalAddItem(frame, chMesh, hitrec)
                    hitrec.hit = 0
                End If
                bTemp = True
            End If
        Next
        For iChild = 0 To frame.GetChildFrameCount - 1
            chFrame = frame.GetChildFrame(iChild)
            bTemp = bTemp Or RayPickEx(chFrame, cur_world, vOrig, vDir, bIncRobo)
        Next iChild
        RayPickEx = bTemp
    End Function
    '-----------------------------------------------------------------------------

    '   内部処理
    Private Sub InternalAddItem(ByRef parentframe As CD3DFrame, ByRef mesh As CD3DMesh, ByRef item As D3DUtil.D3D_PICK_RECORD)
        ' On the first add after Destroy, ReDim(10) creates indices 0 to 10 and records capacity
        ' 10. Example: the 11th hit finds m_count = 10 = m_maxsize, so the upper bound grows to 20
        ' with Preserve, m_maxsize becomes 20, and the hit lands in slot 10.
        If m_maxsize = 0 Then
            ReDim m_item(10)
            ReDim m_mesh(10)
            ReDim m_frame(10)
            m_maxsize = kGrowSize

        ElseIf m_count >= m_maxsize Then
            ReDim Preserve m_item(m_maxsize + kGrowSize)
            ReDim Preserve m_frame(m_maxsize + kGrowSize)
            ReDim Preserve m_mesh(m_maxsize + kGrowSize)
            m_maxsize = m_maxsize + kGrowSize

        End If
        ' All three arrays are written at the same index before m_count advances, which keeps them
        ' aligned.
        m_mesh(m_count) = mesh
        m_frame(m_count) = parentframe
        m_item(m_count) = item
        m_count = m_count + 1
    End Sub

    Public Function RayPick2(ByRef frame As CD3DFrame, ByRef vOrig As Vector3, ByRef vDir As Vector3, Optional ByVal bIncRobo As Boolean = True)
        ' Same walk as RayPick, but RayPickEx2 stores every intersection of a mesh along the ray,
        ' not one per mesh.
        Destroy()
        Dim cur_world As Matrix
        cur_world = D3DInit.g_d3dDev.GetTransform(Direct3D.TransformType.World)
        RayPick2 = RayPickEx2(frame, cur_world, vOrig, vDir, bIncRobo)
    End Function
    Public Function RayPickEx2(ByRef frame As CD3DFrame, ByRef worldmatrix As Matrix, ByRef vOrig As Vector3, ByRef vDir As Vector3, Optional ByVal bIncRobo As Boolean = True) As Boolean

        Dim hitrec As D3DUtil.D3D_PICK_RECORD
        '   Special case for NULL frames
        '   This lets us not worry about whether child frames exist later


        If frame Is Nothing Then Exit Function
        '非表示なら戻る
        If frame.Enabled = False Then Exit Function

        If frame.bIsTeachMark = True And Not bIncRobo Then

            '  teachmarknoなら
            RayPickEx2 = False
            Exit Function
        End If

        Dim cur_world, inv_world As Matrix
        Dim framematrix As Matrix
        Dim fdet As Single

        '   Get the frame transform
        framematrix = frame.GetMatrix
        '   Add in the new world matrix
        cur_world = Matrix.Multiply(framematrix, worldmatrix)
        '   Invert it
        inv_world = Matrix.Invert(fdet, cur_world)
        '   Now transform the ray++  into mesh space
        Dim vdirmesh As Vector3
        Dim vorigmesh As Vector3
        vdirmesh = Vector3.TransformNormal(vDir, inv_world)
        vorigmesh = Vector3.TransformCoordinate(vOrig, inv_world)

        '   Now do the intersection test

        Dim chMesh As CD3DMesh
        Dim chFrame As CD3DFrame
        Dim pdescs() As Direct3D.IntersectInformation
        Dim iChild As Integer
        '   First, recurse and test the children
        Dim bTemp As Boolean
        For iChild = 0 To frame.GetChildMeshCount - 1
            chMesh = frame.GetChildMesh(iChild)
            If Not chMesh Is Nothing Then

                If chMesh.bIsTeachMark = False Then


                    If chMesh.Enabled = True Then
                        If Not (chMesh.GetMaterial(0).AmbientColor.Alpha = 0.2F Or chMesh.GetMaterial(0).AmbientColor.Alpha = 0.3F) And (chMesh.GetMaterial(0).DiffuseColor.Alpha > 0.31F Or chMesh.GetMaterial(0).DiffuseColor.Alpha * 255 = 83) Then
                            ' This overload fills pdescs with all of the mesh's hits. When the
                            ' mesh is filtered out, hit stays 0 and pdescs is not read.
                            If chMesh.mesh.Intersect(vorigmesh, vdirmesh, pdescs) Then
                                hitrec.hit = 1
                            Else
                                hitrec.hit = 0
                            End If
                        End If
                    End If
                End If
                If hitrec.hit <> 0 Then
                    ' Stores one record per intersection, all with the same frame and mesh. A mesh
                    ' crossed twice gives two consecutive entries that differ in dist.
                    For i As Integer = 0 To pdescs.Length - 1
                        hitrec.triFaceid = pdescs(i).FaceIndex
                        hitrec.a = pdescs(i).U
                        hitrec.b = pdescs(i).V
                        hitrec.dist = pdescs(i).Dist
                        InternalAddItem(frame, chMesh, hitrec)
                    Next
                    hitrec.hit = 0
                End If
                bTemp = True
            End If
        Next
        For iChild = 0 To frame.GetChildFrameCount - 1
            chFrame = frame.GetChildFrame(iChild)
            bTemp = bTemp Or RayPickEx2(chFrame, cur_world, vOrig, vDir, bIncRobo)
        Next iChild
        RayPickEx2 = bTemp
    End Function


End Class
