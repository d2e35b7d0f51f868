' Builds and manages DirectX marker geometry for the view form: torch projection axes per robot
' torch, point marks and job-position marks kept in the growing m_MrkInfo array, and per-index
' joint marks in m_JntMrkInfo. createMark appends an entry, converts a scene position into the
' coordinates of the frame the mark hangs on, and then passes the new mark to setCurrentMark.
' setCurrentMark moves the bUseMaterials flag from the old current mark in m_MrkIndex to the new
' one. deleteMark destroys ordinary marks, trims empty trailing entries and picks a new current
' mark, while dispMark only toggles visibility. Style 11 job marks chain to the previous job mark
' through the dn field.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Friend Class frmView
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Index of the most recent job mark (style 10 or 11) in m_MrkInfo, set by createMark; the next
    ''' style 11 mark draws its weld line from this entry, and it starts at 0.
    ''' </summary>
    Private dn As Short


    Private Sub createTorchProj(ByRef rbt As Short, ByRef trch As Short, ByRef atr As Short)
        Dim i, j As Short
        Dim prjlen(2) As Single
        Dim prjsize, pos As Microsoft.DirectX.Vector3
        Dim col(3) As Long

        '-- Remove "Projections"
        If Not m_TCPProjFrame(rbt, trch) Is Nothing Then
            m_TCPProjFrame(rbt, trch).Destroy()
        End If
        ' With atr 4 the frame hangs directly on the scene with no rotation; otherwise it is a
        ' child of TCP frame 0 and gets a quarter turn about X, then about Z, then minus
        ' XYZRotation(1) degrees (converted to radians) about Z, combined in that order.
        If atr = 4 Then
            m_TCPProjFrame(rbt, trch) = D3DUtil.D3DUtil_CreateFrame(m_Scene, False)
        Else
            m_TCPProjFrame(rbt, trch) = D3DUtil.D3DUtil_CreateFrame(m_TCPFrame(rbt, trch, 0), False)
            '--- Alpha-01
            m_TCPProjFrame(rbt, trch).AddRotation(CD3DFrame.CombineTypeEnum.COMBINE_AFTER, 1, 0, 0, 3.1415926535897 / 2)
            m_TCPProjFrame(rbt, trch).AddRotation(CD3DFrame.CombineTypeEnum.COMBINE_AFTER, 0, 0, 1, 3.1415926535897 / 2)
            m_TCPProjFrame(rbt, trch).AddRotation(CD3DFrame.CombineTypeEnum.COMBINE_AFTER, 0, 0, 1, -CSng(g_RegData.XYZRotation(1)) / 180 * 3.1415926535897)
        End If
        '-- Set projections' length
        For i = 0 To 2
            ' Registry lengths are in millimetres; dividing by 1000 gives scene units, the same
            ' scale used for mark diameters.
            prjlen(i) = g_RegData.TorchProjLength(i) / 1000
        Next i
        ' The bands are built from differences of consecutive lengths, so the lengths must not
        ' decrease; otherwise the sub exits and leaves the newly created frame empty.
        If Not (prjlen(0) <= prjlen(1) And prjlen(1) <= prjlen(2)) Then Exit Sub
        '-- Create projection mesh
        Dim myMesh As Microsoft.DirectX.Direct3D.Mesh
        Dim myD3DXMesh As CD3DMesh
        ' Builds 13 thin boxes, 1/1000 thick: items 0-2 form the inner band up to prjlen(0), items
        ' 3-7 the band up to prjlen(1), and items 8-12 the outer band up to prjlen(2).
        For i = 0 To 12
            Select Case i
                Case 0 To 2
                    col(1) = &H33555555
                Case 3
                    col(1) = &HFFFF0000
                Case 7
                    col(1) = &HFF00FF00
                Case 4 To 6
                    col(1) = &HCCAAAAAA
                Case Else
                    col(1) = CLng(g_RegData.TorchProjectionColor)
            End Select
            Select Case i
                Case 0
                    ' Worked example with lengths 50, 100 and 200 mm (0.05, 0.1, 0.2): the X box
                    ' here spans -0.05 to 0.05, case 3 spans -0.1 to -0.05 centred at -0.075, and
                    ' case 8 spans -0.2 to -0.1.
                    prjsize = New Microsoft.DirectX.Vector3(2 * prjlen(0), 1 / 1000, 1 / 1000)
                    pos = New Microsoft.DirectX.Vector3(0, 0, 0)
                Case 1
                    ' The Y pieces here and in cases 5 and 10 are centred at negative Y only, so
                    ' the Y axis shows just its negative half, while X and Z show both halves.
                    prjsize = New Microsoft.DirectX.Vector3(1 / 1000, prjlen(0), 1 / 1000)
                    pos = New Microsoft.DirectX.Vector3(0, -prjlen(0) / 2, 0)
                Case 2
                    prjsize = New Microsoft.DirectX.Vector3(1 / 1000, 1 / 1000, 2 * prjlen(0))
                    pos = New Microsoft.DirectX.Vector3(0, 0, 0)
                Case 3
                    prjsize = New Microsoft.DirectX.Vector3(prjlen(1) - prjlen(0), 1 / 1000, 1 / 1000)
                    pos = New Microsoft.DirectX.Vector3(-(prjlen(0) + prjlen(1)) / 2, 0, 0)
                Case 4
                    ' Case 4 sets no prjsize and reuses the size left by case 3; cases 7, 9 and 12
                    ' likewise reuse the sizes from cases 6, 8 and 11.
                    pos = New Microsoft.DirectX.Vector3((prjlen(0) + prjlen(1)) / 2, 0, 0)
                Case 5
                    prjsize = New Microsoft.DirectX.Vector3(1 / 1000, prjlen(1) - prjlen(0), 1 / 1000)
                    pos = New Microsoft.DirectX.Vector3(0, -(prjlen(0) + prjlen(1)) / 2, 0)
                Case 6
                    prjsize = New Microsoft.DirectX.Vector3(1 / 1000, 1 / 1000, prjlen(1) - prjlen(0))
                    pos = New Microsoft.DirectX.Vector3(0, 0, -(prjlen(0) + prjlen(1)) / 2)
                Case 7
                    pos = New Microsoft.DirectX.Vector3(0, 0, (prjlen(0) + prjlen(1)) / 2)
                Case 8
                    prjsize = New Microsoft.DirectX.Vector3(prjlen(2) - prjlen(1), 1 / 1000, 1 / 1000)
                    pos = New Microsoft.DirectX.Vector3(-(prjlen(1) + prjlen(2)) / 2, 0, 0)
                Case 9
                    pos = New Microsoft.DirectX.Vector3((prjlen(1) + prjlen(2)) / 2, 0, 0)
                Case 10
                    prjsize = New Microsoft.DirectX.Vector3(1 / 1000, prjlen(2) - prjlen(1), 1 / 1000)
                    pos = New Microsoft.DirectX.Vector3(0, -(prjlen(1) + prjlen(2)) / 2, 0)
                Case 11
                    prjsize = New Microsoft.DirectX.Vector3(1 / 1000, 1 / 1000, prjlen(2) - prjlen(1))
                    pos = New Microsoft.DirectX.Vector3(0, 0, -(prjlen(1) + prjlen(2)) / 2)
                Case 12
                    pos = New Microsoft.DirectX.Vector3(0, 0, (prjlen(1) + prjlen(2)) / 2)
            End Select
            ' col(2) and col(3) are copied from col(0), which nothing in this sub assigns, so only
            ' col(1) differs from item to item.
            For j = 2 To 3
                col(j) = col(0)
            Next
            ' Mesh.Box is centred on the origin, and the following Translate moves each box to its
            ' band position within the projection frame.
            myMesh = Microsoft.DirectX.Direct3D.Mesh.Box(D3DInit.g_d3dDev, prjsize.X, prjsize.Y, prjsize.Z, Nothing)
            myD3DXMesh = m_TCPProjFrame(rbt, trch).AddD3DXMesh(myMesh, False)
            myD3DXMesh.SetFVF(D3DInit.g_d3dDev, Microsoft.DirectX.Direct3D.VertexFormats.Position Or Microsoft.DirectX.Direct3D.VertexFormats.Normal)
            myD3DXMesh.Translate(pos.X, pos.Y, pos.Z)
            Call setColorMaterial(myD3DXMesh, False, col, 3)
        Next i
        myMesh = Nothing
        myD3DXMesh = Nothing
    End Sub


    Private Sub createMark(ByRef frame As CD3DFrame, ByRef pos As Microsoft.DirectX.Vector3, ByRef style As Short, Optional ByRef Name_Renamed As String = "")
        '  style 0:box  1:sphere
        '----------
        Dim mk_diameter As Single
        Dim color_(3) As Long
        Dim myMesh As Microsoft.DirectX.Direct3D.Mesh = Nothing
        Dim myD3DXMesh, Mrk As CD3DMesh
        Dim mrkMesh As Microsoft.DirectX.Direct3D.Mesh
        Dim stn As Short
        Dim rc As Boolean
        Dim i, n As Integer
        Dim v1, v2, v3 As Microsoft.DirectX.Vector3
        Dim d As Single

        ' Ordinary and job marks are capped at 10000 entries, which also keeps their numbered
        ' names below the 10000 + idx names used by createJointMark.
        If UBound(m_MrkInfo) + 1 >= 10000 Then Exit Sub

        Select Case style
            Case 0, 1
                '- Mark Diameter (mm)
                If (IsNumeric(g_RegData.MarkDiameter)) Then
                    mk_diameter = CSng(g_RegData.MarkDiameter)
                End If
                ' mk_diameter stays 0 when the registry value is not numeric, so the clamp gives
                ' at least 1 mm before the value is converted to scene units.
                If mk_diameter < 1 Then mk_diameter = 1
                mk_diameter = mk_diameter / 1000
            Case 10, 11

        End Select
        Select Case style
            Case 0
                myMesh = Microsoft.DirectX.Direct3D.Mesh.Box(D3DInit.g_d3dDev, mk_diameter, mk_diameter, mk_diameter, Nothing)
            Case 1
                mk_diameter = mk_diameter / 2
                ' Mesh.Sphere takes a radius, so the diameter is halved here and for job marks.
                myMesh = Microsoft.DirectX.Direct3D.Mesh.Sphere(D3DInit.g_d3dDev, mk_diameter, 12, 8, Nothing)
            Case 10, 11
                For stn = 1 To UBound(m_MrkInfo)
                    ' Looks for an existing job mark whose mesh name starts with Name_Renamed &
                    ' mc_MrkName (InStr = 1, case-insensitive); if one is found, rc is True, no
                    ' mesh is built and the stored position is reused.
                    If Not m_MrkInfo(stn).mesh Is Nothing AndAlso InStr(m_MrkInfo(stn).mesh.ObjectName, Name_Renamed & mc_MrkName, vbTextCompare) = 1 Then Exit For
                Next stn
                If stn <= UBound(m_MrkInfo) Then rc = True
                '- Mark Diameter (mm)
                If (IsNumeric(g_RegData.JobMarkDiameter)) Then
                    mk_diameter = CSng(g_RegData.JobMarkDiameter)
                End If
                If mk_diameter < 1 Then mk_diameter = 1
                mk_diameter = mk_diameter / 1000
                mk_diameter = mk_diameter / 2
                If rc = False Then
                    myMesh = Microsoft.DirectX.Direct3D.Mesh.Sphere(D3DInit.g_d3dDev, mk_diameter, 12, 8, Nothing)
                End If
        End Select

        If rc Then
            v2 = m_MrkInfo(stn).pos
        Else
            ' A new entry is appended one past the current upper bound, so the stn index is also
            ' the number in the mesh name.
            stn = UBound(m_MrkInfo) + 1
            ReDim Preserve m_MrkInfo(stn)
            m_MrkInfo(stn).style = style
            m_MrkInfo(stn).rframe = frame

            myD3DXMesh = m_MrkInfo(stn).rframe.AddD3DXMesh(myMesh, False)
            m_MrkInfo(stn).mesh = myD3DXMesh
            myD3DXMesh.ObjectName = Name_Renamed & mc_MrkName & stn
            v2 = pos
            ' UpdateFrames runs first so that the transforms are current; pos is then mapped from
            ' scene to world and into the frame's local space, so the mark moves with its frame.
            m_Scene.UpdateFrames()
            v2 = m_Scene.TransformCoord(v2)
            v2 = frame.InverseTransformCoord(v2)
            m_MrkInfo(stn).pos = v2

            myD3DXMesh.Translate(v2.X, v2.Y, v2.Z)

        End If
        '--- Flag
        If style < 10 Then
            color_(0) = 0
            color_(1) = g_RegData.MarkColor(0)
            color_(2) = g_RegData.MarkColor(0)
            color_(3) = 0
            Call setColorMaterial(myD3DXMesh, False, color_, 2)
        Else
            If rc = False Then
                color_(0) = 0
                color_(1) = g_RegData.JobMarkColor
                color_(2) = g_RegData.JobMarkColor
                color_(3) = 0
                Call setColorMaterial(myD3DXMesh, False, color_, 2)
            End If
            If style = 11 And g_RegData.JobMarkWeldLine = "True" Then
                ' The weld line is skipped when this mark and dn are already linked in either
                ' direction, so re-adding an existing job mark does not draw duplicate spheres.
                If Not m_MrkInfo(stn).stidx = dn And Not m_MrkInfo(dn).stidx = stn Then
                    '--- 繋ぎ線作成
                    v1 = Microsoft.DirectX.Vector3.Subtract(m_MrkInfo(dn).pos, v2)
                    d = Microsoft.DirectX.Vector3.Length(v1)
                    ' Step count is the distance divided by ten mark radii: with a distance of 0.1
                    ' and a 5 mm diameter (radius 0.0025), d = 0.1 / 0.025 = 4, so n = 4.
                    d = d / (10 * mk_diameter)
                    ' The bound check keeps CInt from overflowing when the distance is very large
                    ' relative to the radius.
                    If d < 2147483647 Then
                        n = CInt(d)
                    Else
                        n = 0
                    End If
                    If n > 0 Then
                        v1 = Microsoft.DirectX.Vector3.Scale(v1, CSng(1 / n))
                        v3 = v2
                        ' Only the n-1 interior points get spheres, at half the mark radius,
                        ' because the two ends are the marks themselves; with n = 4 that gives 3
                        ' spheres spaced 0.025 apart.
                        For i = 1 To n - 1
                            v3 = Microsoft.DirectX.Vector3.Add(v3, v1)
                            mrkMesh = Microsoft.DirectX.Direct3D.Mesh.Sphere(D3DInit.g_d3dDev, mk_diameter / 2, 12, 8, Nothing)
                            TranslateMesh(mrkMesh, v3.X, v3.Y, v3.Z)
                            Mrk = m_MrkInfo(stn).rframe.AddD3DXMesh(mrkMesh, False)
                            Call setColorMaterial(Mrk, False, color_, 3)
                        Next i
                    End If
                    ' Records the link so that a later call for the same pair is skipped by the
                    ' check above.
                    m_MrkInfo(stn).stidx = dn
                End If
            End If
            ' dn is updated for style 10 as well, so any job mark becomes the start of the next
            ' style 11 weld line.
            dn = stn
        End If

        If rc = False Then
            color_(0) = 0
            color_(1) = g_RegData.MarkColor(1)
            color_(2) = g_RegData.MarkColor(1)
            color_(3) = 0
            ' Only newly created marks get the second material in MarkColor(1) and become the
            ' current mark; reused job marks keep their existing state.
            Call setColorMaterial(myD3DXMesh, True, color_, 2)
            Call setCurrentMark(stn)
        End If
        myMesh = Nothing
        myD3DXMesh = Nothing
        mrkMesh = Nothing
        Mrk = Nothing
    End Sub

    Private Sub dispMark(ByRef typ As Short)
        Dim i As Short
        '    typ=0:Mark Object  typ=1:JobPosMark
        For i = 1 To UBound(m_MrkInfo)
            With m_MrkInfo(i)
                ' typ 0 shows or hides only the meshes of plain marks (styles 0 and 1) according
                ' to m_bDispMark.
                If typ = 0 And .style <= 1 AndAlso Not .mesh Is Nothing Then
                    m_MrkInfo(i).mesh.Enabled = m_bDispMark
                ElseIf typ = 1 And .style >= 10 Then
                    ' For job marks the whole rframe they were attached to is toggled, so
                    ' weld-line spheres added to that frame, and anything else on it, follow
                    ' m_bDispJobPos.
                    m_MrkInfo(i).rframe.Enabled = m_bDispJobPos
                End If
            End With
        Next i
    End Sub

    Private Sub deleteMark(ByRef idx As Short)
        '    idx =  0  : Delete All Mark
        '    idx = -1  : Delete last Mark
        '    idx >  0  : Delete pointed Idx Mark
        '-----------------------------------------------------------------
        Dim st, ed, i, n_st_idx, last_indx As Short

        '-- Search last MarkInfo pointer
        For last_indx = UBound(m_MrkInfo) To 1 Step -1
            If Not m_MrkInfo(last_indx).mesh Is Nothing Then Exit For
        Next last_indx
        ' Nothing is deleted when no entry holds a mesh.
        If last_indx < 1 Then Exit Sub

        '-- Range setting of delete candidate
        Select Case idx
            Case -1
                st = last_indx
                ed = last_indx
            Case 0
                st = 1
                ed = last_indx
            Case Is > 0
                st = idx
                ed = idx
            Case Else
                Exit Sub
        End Select

        '-- Delete Mark
        For i = st To ed
            ' Job marks (style 10 and up) are never destroyed here, even with idx 0; only ordinary
            ' marks lose their meshes.
            If m_MrkInfo(i).style >= 10 Then
            ElseIf Not m_MrkInfo(i).mesh Is Nothing Then
                m_MrkInfo(i).mesh.Destroy()
                m_MrkInfo(i).mesh = Nothing
            End If
        Next i

        '-- Search last MarkInfo pointer
        For last_indx = UBound(m_MrkInfo) To 1 Step -1
            ' Trailing entries with neither a mesh nor a job-mark style are trimmed; when every
            ' entry is gone the loop ends at 0 and the array shrinks to element 0 only.
            If m_MrkInfo(last_indx).style >= 10 Or Not m_MrkInfo(last_indx).mesh Is Nothing Then Exit For
        Next last_indx
        ReDim Preserve m_MrkInfo(last_indx)

        ' If the current mark survived the trim and still has a mesh, it stays current and the sub
        ' ends.
        If m_MrkIndex <= last_indx Then
            If m_MrkInfo(m_MrkIndex).mesh Is Nothing Then
            Else
                Exit Sub
            End If
        End If
        If last_indx = 0 Then m_MrkIndex = 0

        n_st_idx = 0
        ' Picks the highest index that still has a mesh; for example, with marks 1 to 5, current 5
        ' and idx -1, entry 5 is trimmed and mark 4 becomes current.
        For i = 1 To UBound(m_MrkInfo)
            If Not m_MrkInfo(i).mesh Is Nothing Then
                n_st_idx = i
            End If
        Next i
        If n_st_idx > 0 Then
            setCurrentMark(n_st_idx)
        Else
            m_MrkIndex = 0
        End If
    End Sub

    Private Sub setCurrentMark(ByRef idx As Short)
        Dim i As Short
        Dim r As Boolean
        ' Selecting the mark that is already current returns at once, so its bUseMaterials flag is
        ' not toggled twice.
        If idx = m_MrkIndex Then Exit Sub
        For i = 1 To UBound(m_MrkInfo)
            With m_MrkInfo(i)
                If Not .mesh Is Nothing Then
                    ' The previous current mark gets its materials back and the new one has them
                    ' switched off; m_MrkIndex changes only if idx had a mesh, yet the old mark is
                    ' switched back in either case.
                    If i = m_MrkIndex Then
                        .mesh.bUseMaterials = True
                    ElseIf i = idx Then
                        .mesh.bUseMaterials = False
                        r = True
                    End If
                End If
            End With
        Next i
        If r Then m_MrkIndex = idx
    End Sub

    Private Sub createJointMark(ByRef idx As Short, ByRef frame As CD3DFrame, ByRef pos As Microsoft.DirectX.Vector3, ByRef nml As Microsoft.DirectX.Vector3)
        Dim j_diameter, m_thickness As Single
        Dim color_(3) As Long
        Dim myMesh As Microsoft.DirectX.Direct3D.Mesh
        Dim myD3DXMesh As CD3DMesh
        Dim v1 As Microsoft.DirectX.Vector2
        Dim l, p, y As Single

        ' An existing joint mark at idx is destroyed, so each idx holds at most one joint-mark
        ' frame.
        If m_JntMrkInfo(idx).myframe Is Nothing = False Then
            m_JntMrkInfo(idx).myframe.Destroy()
        End If
        m_JntMrkInfo(idx).myframe = D3DUtil.D3DUtil_CreateFrame(frame, False)
        With m_JntMrkInfo(idx)
            .myframe.ObjectName = frame.ObjectName
            .pos = pos
            .nml = nml
        End With
        '- Mark Diameter (mm)
        If (IsNumeric(g_RegData.JointMarkDiameter)) Then
            ' The registry diameter is halved to a radius in millimetres, clamped to at least 1 mm
            ' (also when the value is not numeric) and converted to scene units.
            j_diameter = CSng(g_RegData.JointMarkDiameter) / 2
        End If
        If j_diameter < 1 Then j_diameter = 1
        j_diameter = j_diameter / 1000
        '-- 管の中に入らないようにする
        m_thickness = 0.001
        ' A 1 mm thick disc with 16 slices; the half-thickness Translate below shifts it off the
        ' centre so it sits on one side of the surface, as the comment above says, instead of
        ' straddling it.
        myMesh = Microsoft.DirectX.Direct3D.Mesh.Cylinder(D3DInit.g_d3dDev, j_diameter, j_diameter, m_thickness, 16, 1, Nothing)
        myD3DXMesh = m_JntMrkInfo(idx).myframe.AddD3DXMesh(myMesh, False)
        m_JntMrkInfo(idx).mesh = myD3DXMesh
        ' The 10000 + idx offset keeps joint-mark names apart from ordinary mark names, which
        ' createMark keeps below 10000.
        myD3DXMesh.ObjectName = mc_MrkName & 10000 + idx

        myD3DXMesh.SetFVF(D3DInit.g_d3dDev, Microsoft.DirectX.Direct3D.VertexFormats.Position Or Microsoft.DirectX.Direct3D.VertexFormats.Normal)
        myD3DXMesh.Translate(0, 0, m_thickness / 2)

        l = Microsoft.DirectX.Vector3.Length(nml) '-- 基準長 法線ベクトルの長さ
        v1 = New Microsoft.DirectX.Vector2(nml.X, nml.Z)
        p = Microsoft.DirectX.Vector2.Length(v1) '-- nmを平面に降した点と原点の距離
        ' y is the elevation angle from Atn2 of nml.Y and p, the length of the normal's XZ
        ' projection, and p is then reused for the azimuth from nml.X and nml.Z; the rotations
        ' about X and then Y turn the disc toward nml before it is moved to pos.
        y = -Atn2(nml.Y, p) '-- X軸回りの角度
        p = Atn2(nml.X, nml.Z) '-- Y軸回りの角度
        m_JntMrkInfo(idx).myframe.AddRotation(CD3DFrame.CombineTypeEnum.COMBINE_AFTER, 1, 0, 0, y)
        m_JntMrkInfo(idx).myframe.AddRotation(CD3DFrame.CombineTypeEnum.COMBINE_AFTER, 0, 1, 0, p)
        m_JntMrkInfo(idx).myframe.AddTranslation(CD3DFrame.CombineTypeEnum.COMBINE_AFTER, pos.X, pos.Y, pos.Z)

        '-- 色地設定
        color_(0) = 0
        ' The joint-mark colour is chosen per idx from JointMarkColor, together with a fixed
        ' constant in the second slot.
        color_(1) = g_RegData.JointMarkColor(idx)
        color_(2) = &HFFFFFFFF
        color_(3) = 0
        Call setColorMaterial(myD3DXMesh, False, color_, 2)

        myMesh = Nothing
        myD3DXMesh = Nothing
    End Sub

End Class
