' Keeps a tree of frames, each holding meshes and child frames plus a local matrix built from a
' correction matrix, a scale, a rotation about a center and a position. UpdateFrames walks the
' tree, multiplying each local matrix by its parent's result to cache a world matrix and its
' inverse, which the transform helpers read. Render draws the tree twice, opaque subsets and then
' alpha subsets. RenderEx either stacks matrices on the device as it descends or uses the cached
' world matrices, which are current only after UpdateFrames.
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D

Partial Class CD3DFrame

    ''' <summary>
    ''' Chooses how RenderEx sets the device world transform: COMPUTE multiplies this frame's matrix
    ''' onto the current device world and restores it afterwards, FROMUPDATEFRAME loads the world
    ''' matrix cached by UpdateFrames, and DISABLE leaves the device world as it is.
    ''' </summary>
    Public Enum TransformOp
        TRANSFORM_COMPUTE
        TRANSFORM_FROMUPDATEFRAME
        TRANSFORM_DISABLE
    End Enum

    ''' <summary>
    ''' Says how AddRotation and AddTranslation merge a new matrix with the local one; with row
    ''' vectors, BEFORE applies the new transform first, in the frame's own space, and AFTER applies
    ''' it last, in the parent's space.
    ''' </summary>
    Public Enum CombineTypeEnum
        COMBINE_BEFORE  '// 在前面乘一个对象
        COMBINE_AFTER   '// 在后面乘一个对象
        COMBINE_replace    '// 替换一个对象
    End Enum

#Region "类成员"
    ' 对象标识
    Public ObjectName As String
    ''' <summary>
    ''' When False, RenderEx returns at once, so neither this frame's meshes nor any of its child
    ''' frames are drawn.
    ''' </summary>
    Public Enabled As Boolean
    Public bIsTeachMark As Boolean
    Public isRed As Boolean

    '// 所有的变换封装为一个矩阵
    Private m_Matrix As Matrix
    ''' <summary>
    ''' World matrix of this frame, which is the local matrix times every ancestor's; only
    ''' ComputeChildMatricesEx writes it, so it is stale until UpdateFrames runs again.
    ''' </summary>
    Private m_MatConcat As Matrix
    Private m_MatConcatInv As Matrix
    ''' <summary>
    ''' Applied before the scale, rotation and move in UpdateMatrix; AddRotaCorrect accumulates onto
    ''' it and SetCorrectMatrix replaces it.
    ''' </summary>
    Private m_CorrectMatrix As Matrix
    Private m_NumFrames As Integer
    Private m_NumMesh As Integer
    ''' <summary>
    ''' Capacities. ReDim with an upper bound gives one more slot than this value, and zero means
    ''' the array has not been allocated yet.
    ''' </summary>
    Private m_MaxFrames As Integer
    Private m_MaxMesh As Integer
    Private m_D3DMesh() As CD3DMesh
    Private m_D3DFrame() As CD3DFrame

    '// 旋转(Rotation) + 平移(Translation)
    Private m_Pos As Vector3 '当前的位置
    Private m_quat As Quaternion        '// 旋转四元数
    Private m_rotcenter As Vector3     '// 旋转中心
    '// 放缩(Scaling) + 旋转(Rotation) + 平移(Translation)
    Private m_scale As Single '当前的缩放比例

#End Region

    ''' <summary>
    ''' Example: the first add allocates indices 0 to 5, and the add made when the count has reached
    ''' 5 grows the bound to 10.
    ''' </summary>
    Private Const kArrayStep As Short = 5  ' mesh 数组和frame数组的初始大小和以后的增长步长



#Region "成员访问函数"
    ReadOnly Property MatConcat() As Matrix
        Get
            MatConcat = m_MatConcat
        End Get
    End Property
    ReadOnly Property MatConcatInv() As Matrix
        Get
            MatConcatInv = m_MatConcatInv
        End Get
    End Property
#End Region

#Region "修改矩阵,修改变换矩阵"

    Function GetPosition() As Vector3
        GetPosition = m_Pos
    End Function
    ''' <summary>
    ''' Setting a position, orientation or center rebuilds m_Matrix from the stored parts,
    ''' discarding edits made through AddRotation, AddTranslation or SetMatrix; world matrices
    ''' change only at the next UpdateFrames.
    ''' </summary>
    Public Sub SetPosition(ByRef vec As Vector3)
        m_Pos = vec
        UpdateMatrix()
    End Sub

    Public Sub SetOrientation(quat As Quaternion)
        m_quat = quat
        UpdateMatrix()
    End Sub

    ''' <summary>
    ''' Rebuilds the frame's matrix: the rotation correction first, then scaling and the
    ''' rotation m_quat about m_rotcenter, then the move to m_Pos (row vectors).
    ''' </summary>
    Private Sub UpdateMatrix()
        Dim matTransform As Matrix
        matTransform.AffineTransformation(m_scale, m_rotcenter, m_quat, m_Pos)
        m_Matrix = Matrix.Multiply(m_CorrectMatrix, matTransform)
    End Sub

    Public Sub SetOrientationCenter(ByRef vec As Vector3)
        m_rotcenter = vec
        UpdateMatrix()
    End Sub
#End Region

#Region "添加Mesh到Frame"

    ''' <summary>
    ''' Wraps a D3DX mesh in a new CD3DMesh, appends it at index m_NumMesh after growing the array
    ''' if needed, and returns the wrapper so the caller can set its name or flags.
    ''' </summary>
    Function AddD3DXMesh(mesh As Mesh, Optional ByVal IsTeachMark As Boolean = False) As CD3DMesh


        Dim NewD3DMesh As CD3DMesh
        NewD3DMesh = New CD3DMesh
        NewD3DMesh.InitFromD3DXMesh(mesh)
        NewD3DMesh.bIsTeachMark = IsTeachMark '增加標記(待變色)
        '动态分配数组大小
        If m_MaxMesh = 0 Then
            m_MaxMesh = kArrayStep
            ReDim m_D3DMesh(m_MaxMesh)
        ElseIf m_MaxMesh <= m_NumMesh Then
            '如果数组大小不够，则按照kArrayStep个成员的大小增加数组
            m_MaxMesh = m_MaxMesh + kArrayStep
            ReDim Preserve m_D3DMesh(m_MaxMesh)
        End If
        m_D3DMesh(m_NumMesh) = NewD3DMesh
        m_NumMesh = m_NumMesh + 1

        '保存Mesh,以免因为释放而导致资源无效(如创建窗口时,Mesh由D3DX创建)
        g_MeshList.Add(mesh)


        AddD3DXMesh = NewD3DMesh
    End Function

#End Region

#Region "获取变换信息/矩阵"

    Public Function GetMatrix() As Matrix
        GetMatrix = m_Matrix
    End Function

    ''' <summary>
    ''' Overwrites the local matrix outright; the stored position, rotation and scale are kept and
    ''' will replace it at the next UpdateMatrix.
    ''' </summary>
    Public Sub SetMatrix(m As Matrix)
        m_Matrix = m
    End Sub

    Public Function GetChildMeshCount() As Long
        GetChildMeshCount = m_NumMesh
    End Function

    ''' <summary>
    ''' Valid indices are 0 to GetChildMeshCount minus one; slots past the count but within capacity
    ''' hold Nothing, and an index past the capacity raises an index error.
    ''' </summary>
    Public Function GetChildMesh(i As Long) As CD3DMesh
        GetChildMesh = m_D3DMesh(i)
    End Function

    Public Function GetChildFrame(ByRef i As Integer) As CD3DFrame
        GetChildFrame = m_D3DFrame(i)
    End Function
    Public Function GetChildFrameCount() As Integer
        GetChildFrameCount = m_NumFrames
    End Function

    '返回Child所属的Parent(一同Load/Kill)
    Public Function FindChildParent(ByRef name As String, ByRef flags As Integer) As CD3DFrame

        Dim i As Integer, fnd As CD3DFrame
        Dim rslt As Object
        Dim mshfnd As CD3DMesh
        For i = 0 To m_NumMesh - 1
            mshfnd = m_D3DMesh(i)
            If mshfnd IsNot Nothing Then
                If (mshfnd.ObjectName = name) Then
                    FindChildParent = Me
                    Exit Function
                End If
            End If
        Next
        For i = 0 To m_NumFrames - 1
            fnd = m_D3DFrame(i)
            If fnd IsNot Nothing Then
                If (fnd.ObjectName = name) Then
                    FindChildParent = fnd
                    Exit Function
                Else
                    rslt = fnd.FindChildParent(name, flags)
                    If rslt IsNot Nothing Then
                        FindChildParent = rslt
                        Exit Function
                    End If
                End If
            End If
        Next
        FindChildParent = Nothing

    End Function

#End Region

#Region "管理Frame的Child"
    ''' <summary>
    ''' Appends without checking for duplicates; the array grows as the mesh array does, so the
    ''' sixth child (count 5, capacity 5) raises the capacity to 10 before it is stored.
    ''' </summary>
    Public Sub AddChild(child As CD3DFrame)
        Dim lNumFrames As Integer
        lNumFrames = m_NumFrames
        ' Increment the array
        If m_MaxFrames = 0 Then
            m_MaxFrames = kArrayStep
            ReDim m_D3DFrame(m_MaxFrames)
        ElseIf m_MaxFrames <= m_NumFrames Then
            m_MaxFrames = m_MaxFrames + kArrayStep
            ReDim Preserve m_D3DFrame(m_MaxFrames)
        End If
        m_D3DFrame(lNumFrames) = child
        m_NumFrames = lNumFrames + 1
    End Sub

    Public Sub New()
        Call Class_Initialize_Renamed()
    End Sub

    ''' <summary>
    ''' Recursively destroys every mesh and child frame in the whole array, including any slots past
    ''' the count. It then leaves one empty slot per array and zeroes counts and capacities, so the
    ''' next add reallocates from scratch.
    ''' </summary>
    Public Sub Destroy()
        Dim i As Integer
        If m_D3DMesh IsNot Nothing Then
            For i = 0 To m_D3DMesh.GetLength(0) - 1
                If m_D3DMesh(i) IsNot Nothing Then
                    m_D3DMesh(i).Destroy()
                    m_D3DMesh(i) = Nothing
                End If
            Next
        End If

        If m_D3DFrame IsNot Nothing Then
            For i = 0 To m_D3DFrame.GetLength(0) - 1
                If (m_D3DFrame(i) IsNot Nothing) Then
                    m_D3DFrame(i).Destroy()
                    m_D3DFrame(i) = Nothing
                End If
            Next
        End If

        ReDim m_D3DMesh(0)
        ReDim m_D3DFrame(0)
        m_NumFrames = 0
        m_MaxFrames = 0
        m_NumMesh = 0
        m_MaxMesh = 0

    End Sub

#End Region

#Region "变换"

    '-----------------------------------------------------------------------------
    ' Name: UpdateFrames()
    ' Desc: Updates the frames of a frame hierarchy
    '-----------------------------------------------------------------------------
    Public Sub UpdateFrames()
        ' Starts the recursion from identity, so this frame is treated as the root and its world
        ' matrix equals its own matrix.
        ComputeChildMatricesEx(g_identityMatrix)
    End Sub

    '-----------------------------------------------------------------------------
    ' Name: GetUpdatedMatrix()
    ' Desc: Get the updated matrix for the frame.
    '-----------------------------------------------------------------------------
    Public Function GetUpdatedMatrix() As Matrix
        GetUpdatedMatrix = m_MatConcat
    End Function

    '-----------------------------------------------------------------------------
    ' Name: ComputeChildMatricesEx()
    ' Desc: Computes the m_MatConcat and m_MatConcatInv matrices for a frame and 
    '       it children nodes
    '-----------------------------------------------------------------------------
    Friend Sub ComputeChildMatricesEx(ByVal matSavedWorld As Matrix)
        Dim i As Long
        Dim Child As CD3DFrame
        ' Row-vector order, so the local matrix applies before the parent's. Example: a child
        ' translated by (1,0,0) under a parent translated by (0,0,10) maps the origin to (1,0,10).
        m_MatConcat = Matrix.Multiply(m_Matrix, matSavedWorld)

        Dim Det As Single
        ' Cached so InverseTransformCoord and InverseTransformNormal can map world values back
        ' into this frame's space without inverting on each call.
        m_MatConcatInv = Matrix.Invert(Det, m_MatConcat)

        For i = 0 To m_NumFrames - 1
            Child = m_D3DFrame(i)
            If Not Child Is Nothing Then Child.ComputeChildMatricesEx(m_MatConcat)
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Draws this frame's enabled meshes and then its child frames with the same flags and mode;
    ''' the two Boolean flags are passed to each mesh to pick which subsets it draws.
    ''' </summary>
    Friend Sub RenderEx(dev As Direct3D.Device, bDrawOpaqueSubsets As Boolean, bDrawAlphaSubsets As Boolean, Transform As TransformOp)
        If Not Me.Enabled Then
            Exit Sub
        End If
        Dim i As Long
        Dim Child As CD3DFrame
        Dim mshchild As CD3DMesh
        Dim matWorldOrig, matWorldTmp As Matrix

        If Transform = TransformOp.TRANSFORM_COMPUTE Then
            matWorldOrig = dev.GetTransform(TransformType.World)
            ' The device world now includes this frame, and in this mode each child reads it back
            ' from the device, so the product accumulates down the tree.
            matWorldTmp = Matrix.Multiply(m_Matrix, matWorldOrig)
            dev.SetTransform(TransformType.World, matWorldTmp)
        ElseIf Transform = TransformOp.TRANSFORM_FROMUPDATEFRAME Then
            ' Relies on UpdateFrames having run since the last matrix change; in this mode the
            ' device world is not restored afterwards.
            matWorldTmp = m_MatConcat
            dev.SetTransform(TransformType.World, matWorldTmp)
        Else
            matWorldTmp = dev.GetTransform(TransformType.World)
        End If

        Dim Cen As Vector3
        '// Draw any child mesh
        Dim nStringLength As Integer
        If Left(ObjectName, 5) = "Teach" Then
            nStringLength = ObjectName.Length
        End If
        For i = 0 To m_NumMesh - 1
            mshchild = m_D3DMesh(i)

            If mshchild IsNot Nothing Then
                If mshchild.Enabled Then
                    ' 这里不支持和alphasubset一起cull
                    If g_bClipMesh And mshchild.bHasSphere Then
                        ' The sphere center is moved into world space with the same matrix the
                        ' mesh is drawn with, and a zero result from the visibility test skips the
                        ' mesh.
                        Cen = Vector3.TransformCoordinate(mshchild.SphereCenter, matWorldTmp)
                        If (D3DUtil_IsSphereVisible(Cen, mshchild.SphereRadius) = 0) Then
                            '// cull this mesh
                        Else
                            mshchild.RenderEx(dev, bDrawOpaqueSubsets, bDrawAlphaSubsets)
                        End If
                    Else
                        mshchild.RenderEx(dev, bDrawOpaqueSubsets, bDrawAlphaSubsets)
                    End If
                End If
            End If

        Next i
        '   // Draw any child frames
        For i = 0 To m_NumFrames - 1
            Child = m_D3DFrame(i)
            If Not Child Is Nothing Then Child.RenderEx(dev, bDrawOpaqueSubsets, bDrawAlphaSubsets, Transform)

        Next i

        ' Restoring this only after the children finish hands the parent's world back to the
        ' device, so each sibling starts from the same matrix.
        If Transform = TransformOp.TRANSFORM_COMPUTE Then
            '// Restore original World transform
            dev.SetTransform(TransformType.World, matWorldOrig)

        End If
    End Sub

    ''' <summary>
    ''' Two passes over the whole tree, so all alpha subsets are drawn after all opaque ones, and
    ''' blending is switched off again at the end.
    ''' </summary>
    Sub Render(dev As Device)

        dev.SetTransform(TransformType.World, g_identityMatrix)

        ' Render all non-alpha subsets
        RenderEx(dev, True, False, TransformOp.TRANSFORM_COMPUTE)

        ' Enable alpha blending for all alpha subsets
        dev.SetRenderState(RenderStates.AlphaBlendEnable, 1)
        dev.SetRenderState(RenderStates.SourceBlend, CInt(Blend.SourceAlpha))
        dev.SetRenderState(RenderStates.DestinationBlend, CInt(Blend.InvSourceAlpha))

        '// Set the world back to identity then render the alpha subsets
        dev.SetTransform(TransformType.World, g_identityMatrix)
        '// Render the alpha subsets
        RenderEx(dev, False, True, TransformOp.TRANSFORM_COMPUTE)
        dev.SetRenderState(RenderStates.AlphaBlendEnable, 0)
    End Sub

#Region "Window 类初始化事件,初始化??"
    ''' <summary>
    ''' Position and rotation center keep their zero defaults, so with identity rotation and scale 1
    ''' a rebuilt matrix equals the identity set here.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        m_Matrix = Matrix.Identity
        g_identityMatrix = Matrix.Identity
        m_CorrectMatrix = Matrix.Identity

        '// 设置默认的缩放，位移，和旋转
        m_quat = Quaternion.Identity
        m_scale = 1.0

        m_NumMesh = 0
        Enabled = True
        bIsTeachMark = False
    End Sub

#End Region

#Region "变换组合"
    '-----------------------------------------------------------------------------
    ' Name: AddRotation()
    ' Desc: Add a rotation to frame
    '-----------------------------------------------------------------------------

    '// 增加对象的旋转动画
    Sub AddRotation(combinetype As CombineTypeEnum, x As Single, y As Single, z As Single, rot As Single)
        Dim matrotation As Matrix
        matrotation = Matrix.RotationAxis(New Vector3(x, y, z), rot)
        Select Case combinetype
            Case CombineTypeEnum.COMBINE_BEFORE
                m_Matrix = Matrix.Multiply(matrotation, m_Matrix)
            Case CombineTypeEnum.COMBINE_AFTER
                m_Matrix = Matrix.Multiply(m_Matrix, matrotation)
            ' Replace drops everything in the local matrix, including its position.
            Case CombineTypeEnum.COMBINE_replace
                m_Matrix = matrotation
        End Select
    End Sub

    '-----------------------------------------------------------------------------
    ' Name: AddTranslation()
    ' Desc: Add a translation to frame
    '-----------------------------------------------------------------------------
    '//	增加对象的位移动画
    Sub AddTranslation(combinetype As CombineTypeEnum, x As Single, y As Single, z As Single)
        Dim mattranslation As Matrix
        mattranslation = Matrix.Translation(x, y, z)
        Select Case combinetype
            Case CombineTypeEnum.COMBINE_BEFORE
                m_Matrix = Matrix.Multiply(mattranslation, m_Matrix)
            Case CombineTypeEnum.COMBINE_AFTER
                m_Matrix = Matrix.Multiply(m_Matrix, mattranslation)
            Case CombineTypeEnum.COMBINE_replace
                m_Matrix = mattranslation
        End Select
    End Sub

    '-----------------------------------------------------------------------------
    ' Name: TransformCoord()
    ' Desc: Transform a coordinate by the m_MatConcat matrix
    '       for this frame
    '-----------------------------------------------------------------------------
    Function TransformCoord(vIn As Vector3) As Vector3
        Dim vTemp As Vector3
        ' Uses the cached world matrix, so the result reflects the hierarchy only as of the last
        ' UpdateFrames.
        vTemp = Vector3.TransformCoordinate(vIn, m_MatConcat)
        TransformCoord = vTemp
    End Function

    '-----------------------------------------------------------------------------
    ' Name: TransformNormal()
    ' Desc: Transform a normal by the m_MatConcat matrix for
    '       this frame
    '-----------------------------------------------------------------------------
    Function TransformNormal(ByRef vIn As Vector3) As Vector3
        Dim vTemp As Vector3
        ' TransformNormal ignores the translation part, so only rotation and scale act on the
        ' vector.
        vTemp = Vector3.TransformNormal(vIn, m_MatConcat)
        TransformNormal = vTemp
    End Function


    '-----------------------------------------------------------------------------
    ' Name: InverseTransformCoord()
    ' Desc: Transform a coordinate by the m_MatConcat matrix
    '       inverse for this frame
    '-----------------------------------------------------------------------------
    Function InverseTransformCoord(vIn As Vector3) As Vector3

        Dim vTemp As Vector3
        vTemp = Vector3.TransformCoordinate(vIn, m_MatConcatInv)
        InverseTransformCoord = vTemp
    End Function

    '-----------------------------------------------------------------------------
    ' Name: InverseTransformNormal()
    ' Desc: Transform a normal by the m_MatConcat matrix
    '       inverse for this frame
    '-----------------------------------------------------------------------------
    Function InverseTransformNormal(ByRef vIn As Vector3) As Vector3
        Dim vTemp As Vector3
        vTemp = Vector3.TransformNormal(vIn, m_MatConcatInv)
        InverseTransformNormal = vTemp
    End Function
#End Region

#Region "设置旋转校正矩阵 与 旋转增加模式"
    '-----------------------------------------------------------------------------
    ' Name: SetCorrectMatrix
    ' Desc: 设置旋转校正矩阵
    '-----------------------------------------------------------------------------
    Public Sub SetCorrectMatrix(SetMatrix As Matrix)
        Me.m_CorrectMatrix = SetMatrix
        UpdateMatrix()
    End Sub

    '-----------------------------------------------------------------------------
    ' Name: GetCorrectMatrix()
    ' Desc: 获取旋转校正矩阵
    '-----------------------------------------------------------------------------
    Public Function GetCorrectMatrix() As Matrix
        GetCorrectMatrix = m_CorrectMatrix
    End Function

    '-----------------------------------------------------------------------------
    ' Name: AddRotaCorrect
    ' Desc: 设置旋转的中心 和 旋转的四元数
    '-----------------------------------------------------------------------------
    Sub AddRotaCorrect(rotcenter As Vector3, quat As Quaternion)
        Dim matTransform As Matrix

        ' Nothing as the translation gives a zero vector, so this adds a rotation about rotcenter
        ' scaled by m_scale; multiplying after the old correction makes the new rotation apply
        ' after the earlier ones.
        matTransform.AffineTransformation(m_scale, rotcenter, quat, Nothing)
        m_CorrectMatrix = Matrix.Multiply(m_CorrectMatrix, matTransform)
        Me.UpdateMatrix()
    End Sub
#End Region

End Class
