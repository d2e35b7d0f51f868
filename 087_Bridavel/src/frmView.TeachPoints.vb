' Manages the teaching-point markers and work-piece adjustments drawn in the 3D view, plus a timer
' that polls remote connection state. Callers register a job's positions with MarkTeachPosition,
' optionally set sizes and colours with SetMarkSize right after, and then call
' UpdateTeachPosition, which builds one cylinder frame per existing position and a vertex buffer
' of lines joining them. RenderTeachLine draws those buffers each frame, and SelectTeachPosition
' recolours marks in place without rebuilding them. All of this shares m_TeachMrkFrm, whose
' per-job entries own their mark frames and vertex buffers until DeleteTeachPosition frees them.
' The remaining methods convert between robot-base millimetres and scene coordinates, using a
' factor of 1000, for picking and for shifting or rotating work parts.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D


Partial Friend Class frmView
    Inherits System.Windows.Forms.Form

#Region " 変数宣言 "

    '状態

#End Region

#Region "タイマーイベント"
    '変数#154などの状態を読み込む
    Private Sub timConnect_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles timConnect.Tick
        ' The timer belongs to a control array, so GetIndex maps the firing timer to the matching
        ' g_CommRemote slot; disconnected slots are skipped and not polled.
        Dim Index As Short = Me.timConnect.GetIndex(eventSender)

        If g_CommRemote(Index).bDisconnect Then
            Exit Sub
        End If
        'Status
        g_CommRemote(Index).ChkState()
    End Sub
#End Region

    Public Function CheckLoading() As Boolean
        Dim Flag As Boolean = False
        ' True only when m_DispStatus is exactly 2.
        If m_DispStatus = 2 Then
            Flag = True
        End If
        Return Flag
    End Function

    ''' <summary>
    ''' Writes the vector from the current torch TCP to the input mark into vec(0..2) in robot-base
    ''' millimetres and returns True. If the base frame, the TCP frame or m_MrkIndex is missing, it
    ''' returns False and leaves vec unchanged, so vec needs at least three elements only on
    ''' success.
    ''' </summary>
    Public Function GetRobotToMark(ByVal vec() As Single) As Boolean
        Dim base As Vector3

        If m_RobotBaseFrame(g_RobotGroup) Is Nothing Then
            Exit Function
        End If

        If m_TCPFrame(g_RobotGroup, g_TorchNo(g_RobotGroup), 0) Is Nothing Then
            Exit Function
        End If

        If m_MrkIndex = 0 Then
            Exit Function
        End If

        'キャリブレーションで求めたマーク位置が現在レンダリングされているCADデータの位置と異なっている可能性があるため
        'ここで現在のマーク位置を求める
        m_Scene.UpdateFrames()
        ' The TCP origin is pushed through the TCP frame to get its world position after
        ' UpdateFrames has refreshed the matrices.
        Dim v As Vector3 = m_TCPFrame(g_RobotGroup, g_TorchNo(g_RobotGroup), 0).TransformCoord(New Vector3(0, 0, 0))

        'ロボットベース座標へ変換してから[mm]に変換
        v = m_RobotBaseFrame(g_RobotGroup).InverseTransformCoord(v)
        ' Scene units times 1000 gives millimetres, so 0.25 becomes 250 mm.
        v = Vector3.Scale(v, 1000)

        Dim mp As Vector3
        mp = m_Scene.TransformCoord(g_InputMrkPosition)

        'ロボットベース座標へ変換してから[mm]に変換
        mp = m_RobotBaseFrame(g_RobotGroup).InverseTransformCoord(mp)
        mp = Vector3.Scale(mp, 1000)

        ' The result is mark minus TCP, so it points from the tool toward the mark.
        v = Vector3.Subtract(mp, v)
        vec(0) = v.X
        ' Y and Z are swapped on output, matching the X, Z, Y order that createTeachPoint uses
        ' when it places marks from MarkPos.
        vec(1) = v.Z
        vec(2) = v.Y

        GetRobotToMark = True

    End Function
    ''' <summary>
    ''' Stores one job's positions but builds no geometry; createTeachPoint does that later. The
    ''' arrays are stored by reference, so the entry shares them with the caller.
    ''' </summary>
    Public Sub MarkTeachPosition(ByRef JobNumber As Integer, ByRef posexist() As Boolean, ByRef pos() As Vector3, ByRef eul() As Vector3, ByRef sel() As Boolean, ByRef StepNo() As Integer)
        If TeachPointDispMode = 0 Then
            ' Mode 0 hangs the marks under the scene root; mode 1 hangs them under the frame of
            ' the current part so they follow that part. The ObjectName check keeps the base frame
            ' from being recreated on every call in the same mode.
            If m_TeachMrkFrm.m_BaseFrame.ObjectName <> "TeachMark" Then
                createTeachPointFrame(m_Scene)
            End If
        ElseIf TeachPointDispMode = 1 Then
            If m_TeachMrkFrm.m_BaseFrame.ObjectName <> "TeachMarkWorkCoord" Then
                m_TeachMrkFrm.m_BaseFrame = D3DUtil_CreateFrame(m_MyFrame(g_PartsInfo(curPartsIndex).pframeNo), True)
                m_TeachMrkFrm.m_BaseFrame.ObjectName = "TeachMarkWorkCoord"
            End If
        End If

        Dim j As Integer
        If m_TeachMrkFrm.m_TeachMrkInfo Is Nothing Then
            ReDim m_TeachMrkFrm.m_TeachMrkInfo(0)
        Else
            For j = 0 To UBound(m_TeachMrkFrm.m_TeachMrkInfo)
                With m_TeachMrkFrm.m_TeachMrkInfo(j)
                    ' A job number appears at most once: any earlier entry for it is removed
                    ' before a new slot is appended.
                    If .JobNumber = JobNumber Then
                        DeleteTeachPosition(JobNumber)
                        Exit For
                    End If
                End With
            Next
            ReDim Preserve m_TeachMrkFrm.m_TeachMrkInfo(UBound(m_TeachMrkFrm.m_TeachMrkInfo) + 1)

        End If

        ' The new entry is always the last slot, which SetMarkSize relies on.
        With m_TeachMrkFrm.m_TeachMrkInfo(UBound(m_TeachMrkFrm.m_TeachMrkInfo))
            .MarkPos = pos
            .PosExist = posexist
            .MarkDir = eul
            .IsSelPos = sel
            .JobNumber = JobNumber
            .StepNo = StepNo
            If .m_MarkFrame IsNot Nothing Then
                For j = 0 To UBound(.m_MarkFrame)
                    If .m_MarkFrame(j) IsNot Nothing Then
                        .m_MarkFrame(j).Destroy()
                    End If
                Next
            End If
            ' One frame slot per position, kept parallel to pos, posexist, eul, sel and StepNo by
            ' index.
            ReDim .m_MarkFrame(UBound(pos))

        End With

    End Sub

    ''' <summary>
    ''' Applies per-position size factors and colours to the most recently added job, so it must
    ''' follow MarkTeachPosition for that job. Both are read only when m_LanmevelAndRecorderFlg is
    ''' set.
    ''' </summary>
    Public Sub SetMarkSize(ByRef Size() As Double, ByRef Col() As Int64)
        If m_TeachMrkFrm.m_TeachMrkInfo Is Nothing Then
            Exit Sub
        End If
        With m_TeachMrkFrm.m_TeachMrkInfo(UBound(m_TeachMrkFrm.m_TeachMrkInfo))
            .MarkFactor = Size
            .MarkColor = Col
        End With
    End Sub

    ''' <summary>
    ''' With the default of -1 every job is removed; otherwise only entries with a matching job
    ''' number. In both cases the mark frames are destroyed and the line vertex buffer is disposed
    ''' before the entry is dropped.
    ''' </summary>
    Public Sub DeleteTeachPosition(Optional ByVal JobNumber As Integer = -1)
        Dim i As Integer
        Dim j As Integer
        Dim cntDel As Integer = 0
        If JobNumber = -1 Then
            If m_TeachMrkFrm.m_TeachMrkInfo Is Nothing Then Exit Sub
            For i = 0 To UBound(m_TeachMrkFrm.m_TeachMrkInfo)
                If m_TeachMrkFrm.m_TeachMrkInfo(i).m_MarkFrame IsNot Nothing Then
                    For j = 0 To UBound(m_TeachMrkFrm.m_TeachMrkInfo(i).m_MarkFrame)
                        If m_TeachMrkFrm.m_TeachMrkInfo(i).m_MarkFrame(j) IsNot Nothing Then
                            m_TeachMrkFrm.m_TeachMrkInfo(i).m_MarkFrame(j).Destroy()
                        End If
                    Next
                End If
                If m_TeachMrkFrm.m_TeachMrkInfo(i).m_MarkLineVertexBuffer IsNot Nothing Then
                    m_TeachMrkFrm.m_TeachMrkInfo(i).m_MarkLineVertexBuffer.Dispose()
                End If
            Next i
            ReDim m_TeachMrkFrm.m_TeachMrkInfo(0)
            m_TeachMrkFrm.m_TeachMrkInfo = Nothing
        Else
            If m_TeachMrkFrm.m_TeachMrkInfo Is Nothing Then Exit Sub

            For i = 0 To UBound(m_TeachMrkFrm.m_TeachMrkInfo)
                If m_TeachMrkFrm.m_TeachMrkInfo(i).JobNumber = JobNumber Then
                    For j = 0 To UBound(m_TeachMrkFrm.m_TeachMrkInfo(i).m_MarkFrame)
                        If m_TeachMrkFrm.m_TeachMrkInfo(i).m_MarkFrame(j) IsNot Nothing Then
                            m_TeachMrkFrm.m_TeachMrkInfo(i).m_MarkFrame(j).Destroy()
                        End If
                    Next j
                    If m_TeachMrkFrm.m_TeachMrkInfo(i).m_MarkLineVertexBuffer IsNot Nothing Then
                        m_TeachMrkFrm.m_TeachMrkInfo(i).m_MarkLineVertexBuffer.Dispose()
                    End If
                    cntDel += 1
                    ' Later entries are shifted down one slot over the removed one, and the array
                    ' is shrunk by the number removed once the scan ends.
                    For j = i To UBound(m_TeachMrkFrm.m_TeachMrkInfo) - 1
                        m_TeachMrkFrm.m_TeachMrkInfo(j) = m_TeachMrkFrm.m_TeachMrkInfo(j + 1)
                    Next j
                End If
            Next i
            If cntDel Then
                ReDim Preserve m_TeachMrkFrm.m_TeachMrkInfo(UBound(m_TeachMrkFrm.m_TeachMrkInfo) - cntDel)
            End If
        End If
    End Sub

    Public Sub SelectTeachJob(ByRef JobNumber As Integer, ByRef sel As Boolean)
        If m_TeachMrkFrm.m_TeachMrkInfo Is Nothing Then
            Exit Sub
        End If

        Dim i As Integer
        Dim j As Integer
        Dim bSel As Boolean
    End Sub

    ''' <summary>
    ''' Selects one job and deselects all others, then copies per-position flags up to the shorter
    ''' of the two arrays. For example, 5 stored flags and 3 passed ones give jmax 2, so flags 3 and
    ''' 4 keep their old values.
    ''' </summary>
    Public Sub SelectTeachPosition(ByVal JobNumber As Integer, ByVal sel() As Boolean)
        If m_TeachMrkFrm.m_TeachMrkInfo Is Nothing Then
            Exit Sub
        End If

        Dim i As Integer
        Dim j As Integer
        Dim jmax As Integer

        For i = 0 To UBound(m_TeachMrkFrm.m_TeachMrkInfo)
            If m_TeachMrkFrm.m_TeachMrkInfo(i).JobNumber = JobNumber Then
                m_TeachMrkFrm.m_TeachMrkInfo(i).IsSel = True
                If UBound(m_TeachMrkFrm.m_TeachMrkInfo(i).IsSelPos) < UBound(sel) Then
                    jmax = UBound(m_TeachMrkFrm.m_TeachMrkInfo(i).IsSelPos)
                Else
                    jmax = UBound(sel)
                End If
                For j = 0 To jmax
                    m_TeachMrkFrm.m_TeachMrkInfo(i).IsSelPos(j) = sel(j)
                Next j
            Else
                m_TeachMrkFrm.m_TeachMrkInfo(i).IsSel = False
            End If
        Next i
        ' Only material colours change here; mark sizes, which also depend on selection, change
        ' only on the next createTeachPoint.
        changeTeachPointColor()
    End Sub

    Public Sub UpdateTeachPosition()
        createTeachPoint()
    End Sub
    Public Sub RenderTeachLine()
        Dim i As Integer
        Dim p As Vector3
        Dim l As Integer
        Dim vd As VertexBufferDescription

        Try

            If m_TeachMrkFrm.m_TeachMrkInfo Is Nothing Then Exit Sub

            If frmAutoJobWindow.Instance.UnVisibleTeachLine Then Exit Sub

            ' Sets the world matrix so that line vertices, stored in the same X, Z, Y order as the
            ' marks, land where the marks are.
            If TeachPointDispMode = 0 Then          ' G Coord
                g_d3dDev.SetTransform(TransformType.World, m_GridTransformMatrix)
            ElseIf TeachPointDispMode = 1 Then      '　Work Coord
                '全ての親フレームまでの変換行列を求める
                Dim j As Integer
                ' Holds at most 11 frames, so TeachLineframeNoList must not list more than 11
                ' entries.
                Dim mtx(10) As Matrix
                Dim prtsel As Integer = CInt(TeachLineframeNoList.Count)
                For j = 0 To prtsel - 1
                    mtx(j) = m_MyFrame(TeachLineframeNoList.Item(j)).GetMatrix()
                Next

                For j = prtsel - 1 To 1 Step -1
                    ' Folding from the end gives mtx(0) = mtx(n-1) × … × mtx(0). With Direct3D row
                    ' vectors, the last listed frame is applied first and frame 0 last, followed
                    ' by the grid transform.
                    mtx(j - 1) = Matrix.Multiply(mtx(j), mtx(j - 1))
                Next

                g_d3dDev.SetTransform(TransformType.World, Matrix.Multiply(mtx(0), m_GridTransformMatrix))
            ElseIf TeachPointDispMode = 2 Then
                Exit Sub

            End If

            ' Len of the Vector3 is the byte size of one position-only vertex, used both as the
            ' stream stride and to turn the buffer size into a vertex count.
            l = Len(p)

            Dim mtrl As Material
            mtrl.DiffuseColor = LONGtoD3DCOLORVALUE(g_RegData.TeachMarkLineColor(0))
            mtrl.DiffuseColor = LONGtoD3DCOLORVALUE(g_RegData.TeachMarkLineColor(1))
            mtrl.AmbientColor = mtrl.DiffuseColor
            g_d3dDev.Material = mtrl

            For i = 0 To UBound(m_TeachMrkFrm.m_TeachMrkInfo)
                With m_TeachMrkFrm.m_TeachMrkInfo(i)
                    If .m_MarkLinePos Is Nothing Then
                        GoTo Continue_i
                    End If
                    ' Entries whose line array was reset to a single element in createTeachPoint
                    ' have no buffer and are skipped.
                    If UBound(.m_MarkLinePos) <= 1 Then GoTo Continue_i

                    vd = .m_MarkLineVertexBuffer.Description
                    g_d3dDev.SetStreamSource(0, .m_MarkLineVertexBuffer, 0, l)
                    g_d3dDev.VertexFormat = VertexFormats.Position
                    ' Each line takes two vertices. For three marks the buffer holds 4 vertices
                    ' (p0,p1,p1,p2), giving 2 segments.
                    g_d3dDev.DrawPrimitives(PrimitiveType.LineList, 0, vd.Size / l / 2)
                End With
Continue_i:
            Next
        Catch ex As Exception
            System.Console.WriteLine(ex.Message + ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Creates a fresh base frame under the given frame and tags it so MarkTeachPosition can tell
    ''' which mode it was built for.
    ''' </summary>
    Public Sub createTeachPointFrame(ByRef frame As CD3DFrame)
        m_TeachMrkFrm.m_BaseFrame = D3DUtil_CreateFrame(frame, True)
        m_TeachMrkFrm.m_BaseFrame.ObjectName = "TeachMark"
    End Sub
    ''' <summary>
    ''' Rebuilds every mark and line buffer from the stored job data, so it must run after any
    ''' change to positions, selection-dependent sizes or display mode.
    ''' </summary>
    Public Sub createTeachPoint()
        Dim i, j As Integer
        Dim m As Mesh
        Dim d3dmesh As CD3DMesh
        Dim mrkcolor(3), Col As Int64
        Dim mrkpos As Vector3
        Dim linepos() As Vector3
        Dim cntline As Integer
        ' With no base frame nothing is built; with no jobs the base frame is destroyed and
        ' nothing is drawn.
        If m_TeachMrkFrm.m_BaseFrame Is Nothing Then Exit Sub

        If m_TeachMrkFrm.m_TeachMrkInfo Is Nothing Then
            m_TeachMrkFrm.m_BaseFrame.Destroy()
            Exit Sub
        End If

        Try
            m_TeachMrkFrm.m_BaseFrame.Destroy()

            For i = 0 To UBound(m_TeachMrkFrm.m_TeachMrkInfo)
                With m_TeachMrkFrm.m_TeachMrkInfo(i)
                    If .IsSelPos Is Nothing OrElse .IsSelPos.Length = 0 Then
                        GoTo Continue_i
                    End If
                    ' Sized for the worst case: the first existing point adds one entry and each
                    ' later one adds two, so n points need 2n-1 = 2·UBound+1 entries.
                    ReDim linepos(UBound(.IsSelPos) * 2)
                    cntline = 0
                    For j = 0 To UBound(.IsSelPos)
                        If .PosExist(j) = False Then
                            GoTo Continue_j
                        End If
                        If .m_MarkFrame(j) IsNot Nothing Then
                            .m_MarkFrame(j).Destroy()
                        End If
                        .m_MarkFrame(j) = D3DUtil_CreateFrame(m_TeachMrkFrm.m_BaseFrame, True)
                        ' The name carries the job and step numbers, for example "TeachMrk,3,7"
                        ' for job 3 step 7.
                        .m_MarkFrame(j).ObjectName = "TeachMrk," & .JobNumber & "," & .StepNo(j)

                        If m_LanmevelAndRecorderFlg Then
                            ' Mesh.Cylinder takes two end radii and a length, here
                            ' TeachMarkArrow(0), (1) and (2). In this mode MarkFactor scales the
                            ' second radius and the length. Otherwise a selected point gets a
                            ' second radius 1% larger.
                            m = Mesh.Cylinder(g_d3dDev, g_RegData.TeachMarkArrow(0), g_RegData.TeachMarkArrow(1) * .MarkFactor(j), g_RegData.TeachMarkArrow(2) * .MarkFactor(j), 10, 1)
                        Else
                            If .IsSel And .IsSelPos(j) Then
                                m = Mesh.Cylinder(g_d3dDev, g_RegData.TeachMarkArrow(0), g_RegData.TeachMarkArrow(1) * 1.01, g_RegData.TeachMarkArrow(2), 10, 1)
                            Else
                                m = Mesh.Cylinder(g_d3dDev, g_RegData.TeachMarkArrow(0), g_RegData.TeachMarkArrow(1), g_RegData.TeachMarkArrow(2), 10, 1)
                            End If
                        End If

                        d3dmesh = .m_MarkFrame(j).AddD3DXMesh(m, True)
                        d3dmesh.bIsTeachMark = True

                        If cntline = 0 Then
                            ' Scene Y and Z are swapped relative to MarkPos, here and in the
                            ' translation below.
                            linepos(cntline).X = .MarkPos(j).X
                            linepos(cntline).Y = .MarkPos(j).Z
                            linepos(cntline).Z = .MarkPos(j).Y
                            cntline += 1
                        Else
                            ' Each later point is written twice, as the end of the previous
                            ' segment and the start of the next, so consecutive marks are joined
                            ' in order.
                            linepos(cntline).X = .MarkPos(j).X
                            linepos(cntline).Y = .MarkPos(j).Z
                            linepos(cntline).Z = .MarkPos(j).Y
                            cntline += 1
                            linepos(cntline).X = .MarkPos(j).X
                            linepos(cntline).Y = .MarkPos(j).Z
                            linepos(cntline).Z = .MarkPos(j).Y
                            cntline += 1

                        End If

                        d3dmesh.ObjectName = CStr(i + 1) & mc_MrkName & CStr(10000)

                        mrkpos = .MarkPos(j)
                        m_Scene.UpdateFrames()
                        mrkpos = m_Scene.TransformCoord(mrkpos)
                        mrkpos = .m_MarkFrame(j).InverseTransformCoord(mrkpos)
                        '長手方向にオフセット
                        If m_LanmevelAndRecorderFlg Then
                            ' A D3DX cylinder is centred on its origin along Z, so moving it by
                            ' half its length makes it start at the frame origin and extend along
                            ' +Z.
                            d3dmesh.Translate(0, 0, g_RegData.TeachMarkArrow(2) * .MarkFactor(j) / 2)
                        Else
                            d3dmesh.Translate(0, 0, g_RegData.TeachMarkArrow(2) / 2)
                        End If

                        ' Degrees become radians (for example, 90 becomes about 1.5708): first a
                        ' rotation about X by MarkDir.Y, then about Y by -MarkDir.X-90, so
                        ' MarkDir.X = 0 turns the arrow by -90°. The order of these AddRotation
                        ' calls matters.
                        .m_MarkFrame(j).AddRotation(CD3DFrame.CombineTypeEnum.COMBINE_AFTER, 1, 0, 0, CSng(.MarkDir(j).Y / 180 * 3.1415926535897))
                        '姿勢を設定
                        .m_MarkFrame(j).AddRotation(CD3DFrame.CombineTypeEnum.COMBINE_AFTER, 0, 1, 0, CSng((-.MarkDir(j).X - 90) / 180 * 3.1415926535897))

                        '位置を設定
                        .m_MarkFrame(j).AddTranslation(CD3DFrame.CombineTypeEnum.COMBINE_AFTER, .MarkPos(j).X, .MarkPos(j).Z, .MarkPos(j).Y)

                        .m_MarkFrame(j).Enabled = True

                        ' Colour index 0 is an unselected job, 1 a selected job's unselected
                        ' point, and 2 a selected point. In the special mode, MarkColor is used
                        ' per point instead.
                        If m_LanmevelAndRecorderFlg Then
                            mrkcolor(0) = 0
                            mrkcolor(1) = .MarkColor(j)
                            mrkcolor(2) = .MarkColor(j)
                            mrkcolor(3) = 0
                        Else
                            If .IsSel Then
                                If .IsSelPos(j) Then
                                    Col = g_RegData.TeachMarkColor(2)
                                Else
                                    Col = g_RegData.TeachMarkColor(1)
                                End If
                            Else
                                Col = g_RegData.TeachMarkColor(0)
                            End If
                            mrkcolor(0) = 0
                            mrkcolor(1) = Col
                            mrkcolor(2) = Col
                            mrkcolor(3) = 0
                        End If
                        setColorMaterial(d3dmesh, False, mrkcolor, 2)
Continue_j:
                    Next j
                    ' A buffer is built only when at least two points exist. It holds cntline-1
                    ' vertices, which drops the trailing duplicate, so the last point written
                    ' opens no segment.
                    If cntline > 1 Then
                        .m_MarkLinePos = linepos
                        If .m_MarkLineVertexBuffer IsNot Nothing Then
                            .m_MarkLineVertexBuffer.Dispose()
                        End If
                        .m_MarkLineVertexBuffer = New VertexBuffer(g_d3dDev, Len(.m_MarkLinePos(0)) * (cntline - 1), 0, VertexFormats.Position, Pool.Default)
                        .m_MarkLineVertexBuffer.SetData(.m_MarkLinePos, 0, LockFlags.None)
                    Else
                        ' A single-element array marks the entry as having no line, and
                        ' RenderTeachLine skips it.
                        ReDim .m_MarkLinePos(0)
                    End If
                End With
Continue_i:
            Next i

        Catch ex As Exception
            System.Console.WriteLine(ex.Message + ex.StackTrace)
        End Try

    End Sub
    ''' <summary>
    ''' Recolours existing marks from the current selection flags without rebuilding meshes. The
    ''' isRed flag on each frame lets it skip marks that are already in the unselected colour.
    ''' </summary>
    Public Sub changeTeachPointColor()
        Dim i, j As Integer
        Dim mrkcolor(3) As Int64
        Dim Col As Int64

        Try

            If m_TeachMrkFrm.m_TeachMrkInfo Is Nothing Then Exit Sub

            For i = 0 To UBound(m_TeachMrkFrm.m_TeachMrkInfo)
                For j = 0 To UBound(m_TeachMrkFrm.m_TeachMrkInfo(i).IsSelPos)
                    If m_TeachMrkFrm.m_TeachMrkInfo(i).PosExist(j) = False Then
                        GoTo Continue_j
                    End If
                    If m_TeachMrkFrm.m_TeachMrkInfo(i).m_MarkFrame(j) Is Nothing Then
                        GoTo Continue_j
                    End If
                    '色設定
                    If m_TeachMrkFrm.m_TeachMrkInfo(i).IsSel And m_TeachMrkFrm.m_TeachMrkInfo(i).IsSelPos(j) Then
                        'マークを赤色に変更
                        Col = g_RegData.TeachMarkColor(2)
                        mrkcolor(0) = 0
                        mrkcolor(1) = Col
                        mrkcolor(2) = Col
                        mrkcolor(3) = 0
                        ' Assumes the cylinder is the frame's first child mesh, as
                        ' createTeachPoint adds it.
                        setColorMaterial(m_TeachMrkFrm.m_TeachMrkInfo(i).m_MarkFrame(j).GetChildMesh(0), False, mrkcolor, 2)
                        m_TeachMrkFrm.m_TeachMrkInfo(i).m_MarkFrame(j).isRed = True
                    Else
                        If m_TeachMrkFrm.m_TeachMrkInfo(i).m_MarkFrame(j).isRed = False Then
                            GoTo Continue_j
                        End If
                        'マークを白色に変更
                        If m_TeachMrkFrm.m_TeachMrkInfo(i).IsSel Then
                            Col = g_RegData.TeachMarkColor(1)
                        Else
                            Col = g_RegData.TeachMarkColor(0)
                        End If
                        mrkcolor(0) = 0
                        mrkcolor(1) = Col
                        mrkcolor(2) = Col
                        mrkcolor(3) = 0

                        setColorMaterial(m_TeachMrkFrm.m_TeachMrkInfo(i).m_MarkFrame(j).GetChildMesh(0), False, mrkcolor, 2)
                        m_TeachMrkFrm.m_TeachMrkInfo(i).m_MarkFrame(j).isRed = False
                    End If
Continue_j:
                Next j
            Next i
        Catch ex As Exception
            MessageBox.Show(ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' The offset is converted as a direction only (TransformNormal ignores translation) from the
    ''' XYZ axis frame into frame 0's local space. It is then added to the position of each part
    ''' with kbn 1 and mount 0, so repeated calls accumulate.
    ''' </summary>
    Public Sub ChangeWorkPos(ByRef vec As Vector3)
        Dim i As Long
        Dim v As Vector3
        If m_XYZAxisFrame(g_CommRobot) IsNot Nothing Then
            vec = m_XYZAxisFrame(g_CommRobot).TransformNormal(vec)
            vec = m_MyFrame(0).InverseTransformNormal(vec)
        End If
        For i = 0 To UBound(m_MyFrame)
            ' g_PartsInfo is indexed in step with m_MyFrame, so both must be at least as long as
            ' the loop range.
            If (g_PartsInfo(i).kbn = 1 And g_PartsInfo(i).mount = 0) Then
                v = m_MyFrame(i).GetPosition()
                v += vec
                'ズレていることを示す
                m_MyFrame(i).SetPosition(v)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Undoes ChangeWorkPos and AddWorkOrie for the same set of parts by zeroing their position and
    ''' resetting their correction matrix to identity.
    ''' </summary>
    Public Sub ResetWorkPos()
        Dim i As Long
        Dim v1 As New Vector3(0, 0, 0)
        For i = 0 To UBound(m_MyFrame)
            If (g_PartsInfo(i).kbn = 1 And g_PartsInfo(i).mount = 0) Then
                m_MyFrame(i).SetPosition(v1)
                m_MyFrame(i).SetCorrectMatrix(Matrix.Identity())
            End If
        Next
    End Sub

    ''' <summary>
    ''' Casts a ray given in robot-base millimetres against the scene and, on a hit, returns the hit
    ''' point in the same millimetre frame. It returns False if nothing is hit.
    ''' </summary>
    Public Function SearchWork(vecOrig As Vector3, vecDir As Vector3, ByRef vecPickPos As Vector3) As Boolean
        Dim res As Boolean
        Dim RobotPosition As Vector3
        Dim distance As Vector3

        Dim dist As Single
        Dim retV As Vector3
        Dim PickName As String = ""


        m_Scene.UpdateFrames()

        '現在のレンダリングされているCADデータ位置を更新（キャリブレーションでパラメータが更新されたため）
        Dim ff As CD3DFrame
        ff = m_TCPFrame(0, 0, 0)
        RobotPosition = ff.TransformCoord(New Vector3(0, 0, 0))

        ' Millimetres are scaled to scene units (500 mm becomes 0.5) before the base-frame
        ' transform.
        vecOrig = Vector3.Scale(vecOrig, 0.001)
        vecOrig = m_RobotBaseFrame(g_CommRobot).TransformCoord(vecOrig)

        '方向はスケーリングする必要がない
        distance = m_RobotBaseFrame(g_CommRobot).TransformNormal(vecDir)

        ' The unit direction is stretched to 100000 scene units so the ray spans the whole scene
        ' for rayPickDistance.
        distance = Vector3.Scale(distance, 100000)

        ' Picking uses the world matrix, so it is set to identity because the origin and direction
        ' are already in world space.
        g_d3dDev.SetTransform(TransformType.World, D3DUtil.g_identityMatrix)

        res = rayPickDistance(vecOrig, distance, dist, True, PickName, retV, Nothing, False)

        If res Then
            vecPickPos = m_RobotBaseFrame(g_CommRobot).InverseTransformCoord(retV)
            vecPickPos = Vector3.Scale(vecPickPos, 1000)
            SearchWork = True
        Else
            SearchWork = False
        End If
    End Function

    ''' <summary>
    ''' Rotates each part with kbn 1 and mount 0 by OrieAngle degrees about an axis through
    ''' OrieCenter. Both are first moved from the XYZ axis frame into frame 0's local space when
    ''' that frame exists.
    ''' </summary>
    Public Sub AddWorkOrie(ByVal OrieCenter As Vector3, ByVal OrieAxis As Vector3, ByVal OrieAngle As Double)
        Dim i As Long

        If m_XYZAxisFrame(g_CommRobot) IsNot Nothing Then
            OrieCenter = m_XYZAxisFrame(g_CommRobot).TransformCoord(OrieCenter)
            OrieAxis = m_XYZAxisFrame(g_CommRobot).TransformNormal(OrieAxis)
            'BasePositionをReset
            OrieCenter = m_MyFrame(0).InverseTransformCoord(OrieCenter)
            OrieAxis = m_MyFrame(0).InverseTransformNormal(OrieAxis)
        End If

        Dim qt As Quaternion
        ' Axis–angle to quaternion with half the angle: 90° about (0,0,1) gives
        ' (0,0,0.7071,0.7071). It is a unit rotation only if OrieAxis has length 1.
        qt.X = OrieAxis.X * Math.Sin((OrieAngle * Math.PI) / 180 / 2)
        qt.Y = OrieAxis.Y * Math.Sin((OrieAngle * Math.PI) / 180 / 2)
        qt.Z = OrieAxis.Z * Math.Sin((OrieAngle * Math.PI) / 180 / 2)
        qt.W = CSng(Math.Cos((OrieAngle * Math.PI) / 180 / 2))

        For i = 0 To UBound(m_MyFrame)
            If (g_PartsInfo(i).kbn = 1 And g_PartsInfo(i).mount = 0) Then
                m_MyFrame(i).AddRotaCorrect(OrieCenter, qt)
            End If
        Next
    End Sub


End Class
