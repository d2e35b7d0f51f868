' Builds the torch's 3D model as Direct3D meshes with world matrices in m_TorchElm, and fills
' m_ColElm with line segments (start, end, matrix) flagged for checking. Geometry is chained.
' m_mat1 places the tool-centre pose from m_RobotInfo. The tip, taper, straight section and legs
' are stacked along its local Z with a moving construction point. The leg section then builds
' m_mat2, the frame at the far end of the legs, in which the shroud, body, elbow, clamp and sensor
' arm are built. The wrist, cutter and touch-up parts use matrices with no m_mat1 or m_mat2.
' m_TorchShape fields tbent, crds and clmp are written back on the way.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D
Partial Friend Class frmTorch
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Returns True once every element is built, or False after showing a message when the leg
    ''' lengths derived from m_TorchShape come out negative. cmdColor, m_RobotInfo and m_TorchShape
    ''' must be filled before the call.
    ''' </summary>
    Private Function createTorch() As Boolean
        Dim i As Short
        Dim tb As Single, lc As Short
        Dim m_vec1, m_vec2 As Vector3
        Dim m_vCntr, m_vCntr2 As Vector3
        Dim m_mesh As Mesh
        Dim m_chkLegs As Boolean, m_mat1, m_mat2, m_mat3 As Matrix
        Dim m_lngs(3) As Single
        Dim clrs(3) As Long
        Dim xa, ya, za As Single

        ' False is the default so that every jump to cantfit returns failure without setting it
        ' again.
        createTorch = False
        ' Four OLE colours are read once: clrs(0) for legs and shroud, clrs(1) for body and elbow,
        ' clrs(2) for taper and straight section, clrs(3) for clamp, arm and wrist parts.
        For i = 0 To 3
            clrs(i) = Drawing.ColorTranslator.ToOle(cmdColor(i).BackColor)
        Next i

        With m_RobotInfo
            'x axis here is robot z axis, must do y first
            m_mat1 = Matrix.Translation(0, 0, .ext)
            If .tcpang.Y > 0 Then
                ' A half turn about Z, added only when tcpang.Y is positive; every angle here is
                ' in radians, as Matrix.Rotation* expects.
                m_mat3 = Matrix.RotationZ(3.1415927F) 'rotation applied as translated to origin
                m_mat1 = Matrix.Multiply(m_mat1, m_mat3)
            End If
            m_mat3 = Matrix.RotationZ(-(.tcpang.Z)) 'rotation applied as translated to origin
            m_mat1 = Matrix.Multiply(m_mat1, m_mat3)
            m_mat3 = Matrix.RotationX(.tcpang.Y) 'rotation applied as translated to origin
            m_mat1 = Matrix.Multiply(m_mat1, m_mat3)
            m_mat3 = Matrix.RotationZ(-.tcpang.X) 'rotation applied as translated to origin
            m_mat1 = Matrix.Multiply(m_mat1, m_mat3)
            ' The position is applied last, after all rotations, so the rotations pivot about the
            ' tool point rather than about the world origin.
            m_mat3 = Matrix.Translation(-.tcppos.Y, .tcppos.X, -.tcppos.Z) 'rotation applied as translated to origin
            m_mat1 = Matrix.Multiply(m_mat1, m_mat3)
        End With

        ' Tip rod of radius 3, made 3 longer than ntip. The D3DX cylinder is centred on its origin
        ' along Z, so shifting by half the length puts it on z = 0..ntip+3. With ntip 12 it spans
        ' 0..15.
        With m_TorchElm(0)
            .disp = True
            .color = 233400
            xa = m_TorchShape.ntip + 3
            m_mesh = Mesh.Cylinder(D3DInit.g_d3dDev, 3, 3, xa, 16, 1, Nothing)
            ' The clone keeps only position and normal in the managed pool; the temporary mesh is
            ' disposed at once so the element owns the only copy. Every mesh below follows this
            ' pattern.
            .dxmesh = m_mesh.Clone(Direct3D.MeshFlags.Managed, Direct3D.VertexFormats.Position Or Direct3D.VertexFormats.Normal, D3DInit.g_d3dDev)
            m_mesh.Dispose()
            .dmatrix = Matrix.Translation(0, 0, xa / 2)
            .dmatrix = Matrix.Multiply(.dmatrix, m_mat1)
        End With
        ' m_vCntr walks up the local Z axis: each part is centred at m_vCntr.Z plus half its
        ' length, then the point moves on by that length. m_vCntr2 remembers where the sensor
        ' segments start.
        m_vCntr = New Vector3(0, 0, m_TorchShape.ntip) 'construction point
        m_vCntr2 = m_vCntr

        ' With no taper, element 1 and segments 0..7 are not set here, and the straight section
        ' starts right at the tip point.
        If m_TorchShape.ntaper = False Then
            GoTo cylind
        End If
        With m_TorchElm(1)
            .disp = True
            .color = clrs(2)
            ' D3DX puts the first radius at the negative-Z end, so the taper widens from ntrds at
            ' the tip side to nsrds where the straight section joins.
            m_mesh = Mesh.Cylinder(D3DInit.g_d3dDev, m_TorchShape.ntrds, m_TorchShape.nsrds, m_TorchShape.ntlen, 16, 1, Nothing)
            .dxmesh = m_mesh.Clone(Direct3D.MeshFlags.Managed, Direct3D.VertexFormats.Position Or Direct3D.VertexFormats.Normal, D3DInit.g_d3dDev)
            m_mesh.Dispose()
            .dmatrix = Matrix.Translation(m_vCntr.X, m_vCntr.Y, m_vCntr.Z + m_TorchShape.ntlen / 2) 'For elevation correct w/in 5 deg
            .dmatrix = Matrix.Multiply(.dmatrix, m_mat1)
        End With
        m_vCntr.Z = m_vCntr.Z + m_TorchShape.ntlen
        ' Eight segments along the taper surface, four on the axes and four on the diagonals
        ' (0.70710678 is the cosine of 45 degrees). With ntrds 5 and nsrds 9, segment 4 runs from
        ' (3.54, 3.54, 0) to (6.36, 6.36, ntlen).
        For i = 0 To 7
            With m_ColElm(0 + i)
                .check = True
                Select Case i
                    Case 0
                        .st = New Vector3(0, m_TorchShape.ntrds, 0)
                        .en = New Vector3(0, m_TorchShape.nsrds, 0)
                    Case 1
                        .st = New Vector3(0, -m_TorchShape.ntrds, 0)
                        .en = New Vector3(0, -m_TorchShape.nsrds, 0)
                    Case 2
                        .st = New Vector3(m_TorchShape.ntrds, 0, 0)
                        .en = New Vector3(m_TorchShape.nsrds, 0, 0)
                    Case 3
                        .st = New Vector3(-m_TorchShape.ntrds, 0, 0)
                        .en = New Vector3(-m_TorchShape.nsrds, 0, 0)
                    Case 4
                        .st = New Vector3(0.70710678 * m_TorchShape.ntrds, 0.70710678 * m_TorchShape.ntrds, 0)
                        .en = New Vector3(0.70710678 * m_TorchShape.nsrds, 0.70710678 * m_TorchShape.nsrds, 0)
                    Case 5
                        .st = New Vector3(-0.70710678 * m_TorchShape.ntrds, 0.70710678 * m_TorchShape.ntrds, 0)
                        .en = New Vector3(-0.70710678 * m_TorchShape.nsrds, 0.70710678 * m_TorchShape.nsrds, 0)
                    Case 6
                        .st = New Vector3(0.70710678 * m_TorchShape.ntrds, -0.70710678 * m_TorchShape.ntrds, 0)
                        .en = New Vector3(0.70710678 * m_TorchShape.nsrds, -0.70710678 * m_TorchShape.nsrds, 0)
                    Case 7
                        .st = New Vector3(-0.70710678 * m_TorchShape.ntrds, -0.70710678 * m_TorchShape.ntrds, 0)
                        .en = New Vector3(-0.70710678 * m_TorchShape.nsrds, -0.70710678 * m_TorchShape.nsrds, 0)
                End Select
                ' Only the end is lifted to ntlen; every start stays at local z = 0, which the
                ' shared matrix puts at the taper's base.
                .en.Z = m_TorchShape.ntlen
                ' Segment 0 builds the matrix and the other seven copy it, so i = 0 must run
                ' first.
                If i = 0 Then
                    .dmatrix = Matrix.Translation(m_vCntr2.X, m_vCntr2.Y, m_vCntr2.Z)
                    .dmatrix = Matrix.Multiply(.dmatrix, m_mat1)
                Else
                    .dmatrix = m_ColElm(0).dmatrix
                End If
            End With
        Next i
        ' Leg segments then start at the end of the taper; when the taper is skipped, m_vCntr2 is
        ' still the tip point.
        m_vCntr2 = m_vCntr  'end taper here
cylind:
        With m_TorchElm(2)
            .disp = True
            .color = clrs(2)
            ' Straight section of constant radius nsrds, stacked on the taper end or on the tip
            ' point.
            m_mesh = Mesh.Cylinder(D3DInit.g_d3dDev, m_TorchShape.nsrds, m_TorchShape.nsrds, m_TorchShape.nslen, 16, 1, Nothing)
            .dxmesh = m_mesh.Clone(Direct3D.MeshFlags.Managed, Direct3D.VertexFormats.Position Or Direct3D.VertexFormats.Normal, D3DInit.g_d3dDev)
            m_mesh.Dispose()
            .dmatrix = Matrix.Translation(m_vCntr.X, m_vCntr.Y, m_vCntr.Z + m_TorchShape.nslen / 2) 'elev cor w/in 5 deg
            .dmatrix = Matrix.Multiply(.dmatrix, m_mat1)
        End With
        m_vCntr.Z = m_vCntr.Z + m_TorchShape.nslen
        With m_TorchShape 'legs
            ' The legs are bent only when tcurve is set and both toff and tang are nonzero;
            ' otherwise one straight leg is built.
            m_chkLegs = CBool(.tcurve And (Not (.toff = 0)) And (Not (.tang = 0)))
            If m_chkLegs = True Then
                ya = Math.Abs(.tang)
                ' Short leg: axial distance needed to reach offset toff at angle ya, less the
                ' taper and straight lengths already used. Long leg: tlen - toff/tan(ya). With
                ' toff 100, ya 30 degrees (sin 0.5, cos 0.866), ntlen+nslen 60 and tlen 400, this
                ' gives 140 and 226.8.
                m_lngs(0) = (.toff / Math.Sin(ya)) - (.ntlen + .nslen)
                m_lngs(1) = (.tlen * Math.Sin(ya) - .toff * Math.Cos(ya)) / Math.Sin(ya) 'lleg
                ' A negative length means the shape cannot fit. Focus goes to txtMain(1) before
                ' the message.
                If (m_lngs(0) < 0) Or (m_lngs(1) < 0) Then
                    txtMain(1).Focus()
                    GoTo cantfit
                End If
                ' The bend offset starts at 50 and is capped by both leg lengths; each leg then
                ' gives up that offset, and the long leg another 20. From 140 and 226.8 this gives
                ' tb 50, short straight 90 and long straight 156.8.
                tb = 50 'offset
                If m_lngs(0) < tb Then tb = m_lngs(0)
                If m_lngs(1) < tb Then tb = m_lngs(1)
                m_lngs(2) = m_lngs(0) - tb
                m_lngs(3) = m_lngs(1) - tb - 20
                If (m_lngs(2) < 0) Or (m_lngs(3) < 0) Then
                    txtMain(1).Focus()
                    GoTo cantfit
                End If
                ' tb is the tangent length of the bend, so its radius is tb/tan(tang/2) and its
                ' arc length is radius times tang. For 30 degrees: 50/0.2679 is 186.6, times
                ' 0.5236 is 97.7. A negative tang still gives a positive length. The result is
                ' stored back in m_TorchShape.
                .tbent = (tb / Math.Tan(.tang / 2)) * .tang 'tang in rad
                ' m_mat2 tilts by the signed tang and sets its origin at the far end of the long
                ' leg, so the point m_lngs(1) back along its -Z maps to (0, 0, m_vCntr.Z +
                ' m_lngs(0)) before m_mat1. That point is the end of the short run on the unbent
                ' axis.
                m_mat2 = Matrix.RotationX(.tang)
                m_mat3 = Matrix.Translation(0, -m_lngs(1) * Math.Sin(.tang), m_vCntr.Z + m_lngs(0) + m_lngs(1) * Math.Cos(.tang))
                m_mat2 = Matrix.Multiply(m_mat2, m_mat3)
                m_mat2 = Matrix.Multiply(m_mat2, m_mat1)
            Else
                ' Straight case: whatever remains of tlen after taper and straight section, less
                ' 20 for the shroud. With tlen 400 and 60 used, this is 320, and m_mat2 is the
                ' unrotated frame at that point.
                m_lngs(0) = .tlen - (.ntlen + .nslen) - 20
                If (m_lngs(0) < 0) Then
                    txtMain(1).Focus()
                    GoTo cantfit
                End If
                m_mat2 = Matrix.Translation(0, 0, m_vCntr.Z + m_lngs(0))
                m_mat2 = Matrix.Multiply(m_mat2, m_mat1)
            End If
        End With
        ' First piece of the bent leg: made 1.5 longer than m_lngs(2) so it overlaps the next
        ' piece, but the cursor advances only by m_lngs(2).
        If m_chkLegs = True Then
            With m_TorchElm(3)
                .disp = True
                .color = clrs(0)
                xa = m_lngs(2) + 1.5
                m_mesh = Mesh.Cylinder(D3DInit.g_d3dDev, m_TorchShape.trds, m_TorchShape.trds, xa, 16, 1, Nothing)
                .dxmesh = m_mesh.Clone(Direct3D.MeshFlags.Managed, Direct3D.VertexFormats.Position Or Direct3D.VertexFormats.Normal, D3DInit.g_d3dDev)
                m_mesh.Dispose()
                .dmatrix = Matrix.Translation(m_vCntr.X, m_vCntr.Y, m_vCntr.Z + xa / 2) 'elev cor w/in 5 deg
                .dmatrix = Matrix.Multiply(.dmatrix, m_mat1)
            End With
            m_vCntr.Z = m_vCntr.Z + m_lngs(2)
            With m_TorchElm(4) 'bent leg
                .disp = True
                .color = clrs(0)
                ' Stack count for the bend mesh is tbent \ 10, at least 1; a tbent of 97.7 gives
                ' 9.
                lc = CShort(m_TorchShape.tbent \ 10)
                If lc = 0 Then lc = 1
                ' The bend is drawn as a straight cylinder of arc length tbent along the unbent
                ' axis under m_mat1, not curved.
                m_mesh = Mesh.Cylinder(D3DInit.g_d3dDev, m_TorchShape.trds, m_TorchShape.trds, m_TorchShape.tbent, 16, lc, Nothing)
                .dxmesh = m_mesh.Clone(Direct3D.MeshFlags.Managed, Direct3D.VertexFormats.Position Or Direct3D.VertexFormats.Normal, D3DInit.g_d3dDev)
                m_mesh.Dispose()
                .dmatrix = Matrix.Translation(m_vCntr.X, m_vCntr.Y, m_vCntr.Z + m_TorchShape.tbent / 2) 'elev cor w/in 5 deg
                .dmatrix = Matrix.Multiply(.dmatrix, m_mat1)
            End With
            m_vCntr.Z = m_vCntr.Z + m_TorchShape.tbent
            'long leg
            With m_TorchElm(5)
                .disp = True
                .color = clrs(0)
                xa = m_lngs(3) + 1.5
                m_mesh = Mesh.Cylinder(D3DInit.g_d3dDev, m_TorchShape.trds, m_TorchShape.trds, xa, 16, 1, Nothing)
                .dxmesh = m_mesh.Clone(Direct3D.MeshFlags.Managed, Direct3D.VertexFormats.Position Or Direct3D.VertexFormats.Normal, D3DInit.g_d3dDev)
                m_mesh.Dispose()
                ' The long leg lies in m_mat2 along negative Z and ends 20 short of the origin.
                ' The shroud (element 6) fills that last 20.
                .dmatrix = Matrix.Translation(0, 0, -xa / 2 - 20)
                .dmatrix = Matrix.Multiply(.dmatrix, m_mat2)
            End With
            'add legs sensor elms
            For i = 0 To 7
                With m_ColElm(8 + i)
                    .check = True
                    Select Case i
                        Case 0
                            .st = New Vector3(0, m_TorchShape.nsrds, 0)
                        Case 1
                            .st = New Vector3(0, -m_TorchShape.nsrds, 0)
                        Case 2
                            .st = New Vector3(m_TorchShape.nsrds, 0, 0)
                        Case 3
                            .st = New Vector3(-m_TorchShape.nsrds, 0, 0)
                        Case 4
                            .st = New Vector3(0.70710678 * m_TorchShape.nsrds, 0.70710678 * m_TorchShape.nsrds, 0)
                        Case 5
                            .st = New Vector3(-0.70710678 * m_TorchShape.nsrds, 0.70710678 * m_TorchShape.nsrds, 0)
                        Case 6
                            .st = New Vector3(0.70710678 * m_TorchShape.nsrds, -0.70710678 * m_TorchShape.nsrds, 0)
                        Case 7
                            .st = New Vector3(-0.70710678 * m_TorchShape.nsrds, -0.70710678 * m_TorchShape.nsrds, 0)
                    End Select
                    .en = .st
                    .en.Z = .en.Z + m_TorchShape.nslen + m_lngs(0)
                    If i = 0 Then
                        .dmatrix = Matrix.Translation(m_vCntr2.X, m_vCntr2.Y, m_vCntr2.Z)
                        .dmatrix = Matrix.Multiply(.dmatrix, m_mat1)
                    Else 'apply
                        .dmatrix = m_ColElm(8).dmatrix
                    End If
                End With
            Next i
            'transducer 4 points
            For i = 0 To 3
                With m_Colelm(16 + i)
                    .check = True
                    Select Case i
                        Case 0
                            .st = New Vector3(0, m_TorchShape.nsrds, 0)
                        Case 1
                            .st = New Vector3(0, -m_TorchShape.nsrds, 0)
                        Case 2
                            .st = New Vector3(m_TorchShape.nsrds, 0, 0)
                        Case 3
                            .st = New Vector3(-m_TorchShape.nsrds, 0, 0)
                    End Select
                    .en = .st
                    .st.Z = .st.Z - m_lngs(1)
                    .dmatrix = m_mat2
                End With
            Next i
            'ground sensors
            tb = m_TorchShape.bwd / 2 + 5
            ya = m_TorchShape.bht / 2 + 5
            For i = 0 To 1
                With m_Colelm(20 + i)
                    .check = True
                    Select Case i
                        Case 0
                            .st = New Vector3(tb, ya, -5)
                        Case 1
                            .st = New Vector3(-tb, ya, -5)
                    End Select
                    .en = .st
                    .en.Z = .en.Z + m_TorchShape.blen + m_TorchShape.clen + 10
                    .dmatrix = m_mat2
                End With
            Next i
            ' Skips the straight-leg block, which would otherwise overwrite element 3 and segments
            ' 8..21.
            GoTo body
        End If

        'short leg
        With m_TorchElm(3)
            .disp = True
            .color = clrs(0)
            ' Straight case: one leg of length m_lngs(0) from the end of the straight section to
            ' m_mat2's origin.
            xa = m_lngs(0)
            m_mesh = Mesh.Cylinder(D3DInit.g_d3dDev, m_TorchShape.trds, m_TorchShape.trds, xa, 16, 1, Nothing)
            .dxmesh = m_mesh.Clone(Direct3D.MeshFlags.Managed, Direct3D.VertexFormats.Position Or Direct3D.VertexFormats.Normal, D3DInit.g_d3dDev)
            m_mesh.Dispose()
            .dmatrix = Matrix.Translation(m_vCntr.X, m_vCntr.Y, m_vCntr.Z + xa / 2) 'elev cor w/in 5 deg
            .dmatrix = Matrix.Multiply(.dmatrix, m_mat1)
        End With
        'add legs sensor elms
        For i = 0 To 7
            With m_ColElm(8 + i)
                .check = True
                Select Case i
                    Case 0
                        .st = New Vector3(0, m_TorchShape.nsrds, 0)
                    Case 1
                        .st = New Vector3(0, -m_TorchShape.nsrds, 0)
                    Case 2
                        .st = New Vector3(m_TorchShape.nsrds, 0, 0)
                    Case 3
                        .st = New Vector3(-m_TorchShape.nsrds, 0, 0)
                    Case 4
                        .st = New Vector3(0.70710678 * m_TorchShape.nsrds, 0.70710678 * m_TorchShape.nsrds, 0)
                    Case 5
                        .st = New Vector3(-0.70710678 * m_TorchShape.nsrds, 0.70710678 * m_TorchShape.nsrds, 0)
                    Case 6
                        .st = New Vector3(0.70710678 * m_TorchShape.nsrds, -0.70710678 * m_TorchShape.nsrds, 0)
                    Case 7
                        .st = New Vector3(-0.70710678 * m_TorchShape.nsrds, -0.70710678 * m_TorchShape.nsrds, 0)
                End Select
                .en = .st
                ' Same eight segments as in the bent case; here m_lngs(0) is the straight leg's
                ' length.
                .en.Z = .en.Z + m_TorchShape.nslen + m_lngs(0)
                If i = 0 Then
                    .dmatrix = Matrix.Translation(m_vCntr2.X, m_vCntr2.Y, m_vCntr2.Z)
                    .dmatrix = Matrix.Multiply(.dmatrix, m_mat1)
                Else 'apply
                    .dmatrix = m_ColElm(8).dmatrix
                End If
            End With
        Next i
        'ground sensors
        tb = m_TorchShape.bwd / 2 + 5
        ya = m_TorchShape.bht / 2 + 5
        For i = 0 To 1
            With m_Colelm(20 + i)
                .check = True
                Select Case i
                    Case 0
                        .st = New Vector3(tb, ya, -5)
                    Case 1
                        .st = New Vector3(-tb, ya, -5)
                End Select
                .en = .st
                .en.Z = .en.Z + m_TorchShape.blen + m_TorchShape.clen + 10
                .dmatrix = m_mat2
            End With
        Next i

' The shroud is 1.5 wider than the leg, 20 long and centred at z = -10 in m_mat2, spanning -20..0.
body:   ' torch body
        '2nd cylinder shroud
        With m_TorchElm(6)
            .disp = True
            .color = clrs(0)
            tb = m_TorchShape.trds + 1.5
            m_mesh = Mesh.Cylinder(D3DInit.g_d3dDev, tb, tb, 20, 16, 1, Nothing)
            .dxmesh = m_mesh.Clone(Direct3D.MeshFlags.Managed, Direct3D.VertexFormats.Position Or Direct3D.VertexFormats.Normal, D3DInit.g_d3dDev)
            m_mesh.Dispose()
            .dmatrix = Matrix.Translation(0, 0, -10)
            .dmatrix = Matrix.Multiply(.dmatrix, m_mat2)
        End With
        'body main
        m_vCntr = New Vector3(0, 0, 0)
        With m_TorchElm(7)
            .disp = True
            .color = clrs(1)
            If m_TorchShape.bbox = True Then
                ' A D3DX box is centred on its origin, so it too is shifted by half its length
                ' (blen) to start at z = 0.
                m_mesh = Mesh.Box(D3DInit.g_d3dDev, m_TorchShape.bwd, m_TorchShape.bht, m_TorchShape.blen, Nothing)
                .dxmesh = m_mesh.Clone(Direct3D.MeshFlags.Managed, Direct3D.VertexFormats.Position Or Direct3D.VertexFormats.Normal, D3DInit.g_d3dDev)
                m_mesh.Dispose()
                .dmatrix = Matrix.Translation(m_vCntr.X, m_vCntr.Y, m_vCntr.Z + m_TorchShape.blen / 2)
                .dmatrix = Matrix.Multiply(.dmatrix, m_mat2) 'position
                m_vCntr.Z = m_vCntr.Z + m_TorchShape.blen
            Else
                m_mesh = Mesh.Cylinder(D3DInit.g_d3dDev, m_TorchShape.bwd / 2, m_TorchShape.bwd / 2, m_TorchShape.blen, 16, 1, Nothing)
                .dxmesh = m_mesh.Clone(Direct3D.MeshFlags.Managed, Direct3D.VertexFormats.Position Or Direct3D.VertexFormats.Normal, D3DInit.g_d3dDev)
                m_mesh.Dispose()
                .dmatrix = Matrix.Translation(m_vCntr.X, m_vCntr.Y, m_vCntr.Z + m_TorchShape.blen / 2)
                .dmatrix = Matrix.Multiply(.dmatrix, m_mat2) 'position
                m_vCntr.Z = m_vCntr.Z + m_TorchShape.blen
            End If
        End With
        'elbow
        With m_TorchElm(8)
            .disp = True
            .color = clrs(1)
            With m_TorchShape
                ' The elbow radius is half of bwd, or half of the smaller of bwd and bht for a box
                ' body. A 40 x 30 box gives 15, so the elbow narrows from 13.5 to 9.
                .crds = .bwd
                If (.bbox = True) And (.crds > .bht) Then .crds = .bht
                .crds = .crds / 2
            End With
            m_mesh = Mesh.Cylinder(D3DInit.g_d3dDev, m_TorchShape.crds * 0.9, m_TorchShape.crds * 0.6, m_TorchShape.clen, 16, 1, Nothing)
            .dxmesh = m_mesh.Clone(Direct3D.MeshFlags.Managed, Direct3D.VertexFormats.Position Or Direct3D.VertexFormats.Normal, D3DInit.g_d3dDev)
            m_mesh.Dispose()
            .dmatrix = Matrix.Translation(m_vCntr.X, m_vCntr.Y, m_vCntr.Z + m_TorchShape.clen / 2)
            .dmatrix = Matrix.Multiply(.dmatrix, m_mat2) 'position
            m_vCntr.Z = m_vCntr.Z + m_TorchShape.clen
        End With
        ' Touch-up-only variant. A radius-45 wrist of length slen spans z = -slen+3..3 under a
        ' pure translation with no pose matrix. Seven segments at radius 45 (four corners and
        ' three side points) run down its length.
        If m_TorchShape.bTch Then
            With m_TorchElm(14)
                .disp = True
                .color = clrs(3)
                m_mesh = Mesh.Cylinder(D3DInit.g_d3dDev, 45, 45, m_TorchShape.slen, 24, 1, Nothing)
                .dxmesh = m_mesh.Clone(Direct3D.MeshFlags.Managed, Direct3D.VertexFormats.Position Or Direct3D.VertexFormats.Normal, D3DInit.g_d3dDev)
                m_mesh.Dispose()
                .dmatrix = Matrix.Translation(0, 0, -m_TorchShape.slen / 2 + 3) 'position
            End With
            For i = 0 To 6
                With m_Colelm(25 + i)
                    .check = True
                    Select Case i
                        Case 0
                            .st = New Vector3(45, 45, 0)
                        Case 1
                            .st = New Vector3(-45, 45, 0)
                        Case 2
                            .st = New Vector3(45, -45, 0)
                        Case 3
                            .st = New Vector3(-45, -45, 0)
                        Case 4
                            .st = New Vector3(45, 0, 0)
                        Case 5
                            .st = New Vector3(-45, 0, 0)
                        Case 6
                            .st = New Vector3(0, -45, 0)
                    End Select
                    .en = .st
                    .en.Z = .en.Z - m_TorchShape.slen
                    .dmatrix = Matrix.Translation(0, 0, 0)
                End With
            Next i
            ' Skips the clamp and every sensor-arm part; the function still ends through body_end
            ' and returns True.
            GoTo touch
        End If
        ' A clamp block is built for a cylinder body, or for a box body when spos is negative;
        ' otherwise clmp just takes the body width.
        If (m_TorchShape.bbox And (m_TorchShape.spos < 0)) Or (m_TorchShape.bbox = False) Then
            With m_TorchElm(9)
                .disp = True
                .color = clrs(3)
                ' Clamp size is the body width, or twice trds plus 3, at least 18, then 3 more.
                ' With trds 6: 15, raised to 18, then 21. The block is 18 deep at z = 7.5 + spos
                ' in m_mat2.
                If m_TorchShape.spos > 0 Then 'ditches
                    m_TorchShape.clmp = m_TorchShape.bwd
                Else
                    m_TorchShape.clmp = m_TorchShape.trds * 2 + 3
                End If
                If m_TorchShape.clmp < 18 Then m_TorchShape.clmp = 18
                m_TorchShape.clmp = m_TorchShape.clmp + 3
                xa = 18
                m_mesh = Mesh.Box(D3DInit.g_d3dDev, m_TorchShape.clmp, m_TorchShape.clmp, xa, Nothing)
                .dxmesh = m_mesh.Clone(Direct3D.MeshFlags.Managed, Direct3D.VertexFormats.Position Or Direct3D.VertexFormats.Normal, D3DInit.g_d3dDev)
                m_mesh.Dispose()
                .dmatrix = Matrix.Translation(0, 0, 7.5 + m_TorchShape.spos)
                .dmatrix = Matrix.Multiply(.dmatrix, m_mat2) 'position
            End With
        Else
            m_TorchShape.clmp = m_TorchShape.bwd
        End If
        'sensor arm
        If m_TorchShape.salng Then
            With m_TorchElm(10)
                .disp = True
                .color = clrs(3)
                If (m_TorchShape.bbox = True) And (m_TorchShape.spos > 0) Then
                    xa = m_TorchSHape.sint - m_TorchShape.bht / 2 + 8 + 3
                    m_mesh = Mesh.Box(D3DInit.g_d3dDev, 18, xa, 15, Nothing)
                    .dxmesh = m_mesh.Clone(Direct3D.MeshFlags.Managed, Direct3D.VertexFormats.Position Or Direct3D.VertexFormats.Normal, D3DInit.g_d3dDev)
                    m_mesh.Dispose()
                    .dmatrix = Matrix.Translation(0, -xa / 2 - m_TorchShape.bht / 2, 7.5 + m_TorchSHape.spos) 'position
                Else
                    xa = m_TorchSHape.sint + 8 + 3
                    m_mesh = Mesh.Box(D3DInit.g_d3dDev, 18, xa, 15, Nothing)
                    .dxmesh = m_mesh.Clone(Direct3D.MeshFlags.Managed, Direct3D.VertexFormats.Position Or Direct3D.VertexFormats.Normal, D3DInit.g_d3dDev)
                    m_mesh.Dispose()
                    .dmatrix = Matrix.Translation(0, -xa / 2, 7.5 + m_TorchSHape.spos) 'position
                End If
                .dmatrix = Matrix.Multiply(.dmatrix, m_mat2) 'position
                ' The pivot sits at the arm's end; the stem, cone and wrist are stacked along +Z
                ' from there.
                m_vCntr = New Vector3(0, -m_TorchSHape.sint, m_TorchSHape.spos) 'pivot point
            End With
            With m_TorchElm(12)
                .disp = True
                .color = clrs(3)
                xa = 28
                m_mesh = Mesh.Cylinder(D3DInit.g_d3dDev, 8, 8, xa, 16, 1, Nothing)
                .dxmesh = m_mesh.Clone(Direct3D.MeshFlags.Managed, Direct3D.VertexFormats.Position Or Direct3D.VertexFormats.Normal, D3DInit.g_d3dDev)
                m_mesh.Dispose()
                ' The 28-long stem is centred 12.5 up, so it overlaps the pivot by 1.5 and the
                ' cone by 1.5 while the cursor moves 25.
                .dmatrix = Matrix.Translation(m_vCntr.X, m_vCntr.Y, m_vCntr.Z + 12.5)
                .dmatrix = Matrix.Multiply(.dmatrix, m_mat2) 'position
                m_vCntr.Z = m_vCntr.Z + 25
            End With
            With m_TorchElm(13)
                .disp = True
                .color = clrs(3)
                m_mesh = Mesh.Cylinder(D3DInit.g_d3dDev, 19 / 2, 17, 5, 16, 1, Nothing)
                .dxmesh = m_mesh.Clone(Direct3D.MeshFlags.Managed, Direct3D.VertexFormats.Position Or Direct3D.VertexFormats.Normal, D3DInit.g_d3dDev)
                m_mesh.Dispose()
                .dmatrix = Matrix.Translation(m_vCntr.X, m_vCntr.Y, m_vCntr.Z + 2.5)
                .dmatrix = Matrix.Multiply(.dmatrix, m_mat2) 'position
                m_vCntr.Z = m_vCntr.Z + 5
            End With
            'wrist
            With m_TorchElm(14)
                .disp = True
                .color = clrs(3)
                m_mesh = Mesh.Cylinder(D3DInit.g_d3dDev, 32, 32, m_TorchShape.slen, 24, 1, Nothing)
                .dxmesh = m_mesh.Clone(Direct3D.MeshFlags.Managed, Direct3D.VertexFormats.Position Or Direct3D.VertexFormats.Normal, D3DInit.g_d3dDev)
                m_mesh.Dispose()
                .dmatrix = Matrix.Translation(m_vCntr.X, m_vCntr.Y, m_vCntr.Z + m_TorchShape.slen / 2)
                .dmatrix = Matrix.Multiply(.dmatrix, m_mat2) 'position
                m_vCntr.Z = m_vCntr.Z + m_TorchShape.slen
                ' m_vec1 is the world position of the wrist's far end, taken through the wrist's
                ' full matrix, so it includes the robot pose. The cutter pieces are sized from it.
                m_vec1 = New Vector3(0, 0, m_TorchShape.slen / 2)
                m_vec1 = Vector3.TransformCoordinate(m_vec1, .dmatrix)
            End With
            ' Segments 22 and 23 at x = ±17. Above a box body with positive spos they cross from
            ' one face to the other; otherwise they run from outside the leg to 32 past the pivot.
            xa = 17
            If m_TorchShape.spos > 0 Then 'ditches
                ya = m_TorchShape.bht / 2 + 5
                za = -8
            Else
                ya = m_TorchShape.trds + 3 + 5
                za = m_TorchShape.spos - 3 - 5
            End If
            For i = 0 To 1
                With m_ColElm(22 + i)
                    .check = True
                    Select Case i
                        Case 0
                            .st = New Vector3(xa, ya, za)
                        Case 1
                            .st = New Vector3(-xa, ya, za)
                    End Select
                    .en = .st
                    If m_TorchShape.spos > 0 Then
                        .en.Y = -ya 'cutter
                    Else
                        .en.Y = -m_TorchShape.sint - 32
                    End If
                    .dmatrix = m_mat2
                End With
            Next i
            'up tool
            xa = 32
            ya = -m_TorchShape.sint
            za = m_TorchShape.spos - 3 - 5
            With m_ColElm(24)
                .check = True
                .st = New Vector3(0, ya - 32, za)
                .en = .st
                .en.Y = m_TorchShape.trds + 3 + 5
                .dmatrix = m_mat2
            End With
            'for swgun -> bkup6 {wrai blend}
            For i = 0 To 3
                With m_ColElm(25 + i)
                    .check = True
                    Select Case i
                        Case 0
                            .st = New Vector3(xa, ya + 32, za)
                        Case 1
                            .st = New Vector3(-xa, ya + 32, za)
                        Case 2
                            .st = New Vector3(xa, ya - 32, za)
                        Case 3
                            .st = New Vector3(-xa, ya - 32, za)
                    End Select
                    .en = .st
                    .en.Z = .en.Z + 25 + 5 + m_TorchShape.slen + 6
                    .dmatrix = m_mat2
                End With
            Next i
            'add top touch up
            With m_TorchElm(17)
                .disp = True
                .color = clrs(3)
                m_mesh = Mesh.Cylinder(D3DInit.g_d3dDev, 32, 32, 14, 24, 1, Nothing)
                .dxmesh = m_mesh.Clone(Direct3D.MeshFlags.Managed, Direct3D.VertexFormats.Position Or Direct3D.VertexFormats.Normal, D3DInit.g_d3dDev)
                m_mesh.Dispose()
                .dmatrix = Matrix.Translation(0, 0, -4)
            End With
            'cutter
            With m_TorchElm(16)
                .disp = True
                .color = clrs(3)
                ' The plate is 64 wide and reaches from the origin to 35 past the wrist end in Y.
                ' With m_vec1.Y -120, xa 155 becomes -155, so the centre is -77.5 and it spans
                ' -155..0.
                xa = Math.Abs(m_vec1.Y) + 32 + 3
                m_mesh = Mesh.Box(D3DInit.g_d3dDev, 64, xa, 14, Nothing)
                .dxmesh = m_mesh.Clone(Direct3D.MeshFlags.Managed, Direct3D.VertexFormats.Position Or Direct3D.VertexFormats.Normal, D3DInit.g_d3dDev)
                m_mesh.Dispose()
                If m_vec1.Y < 0 Then xa = -(xa)
                .dmatrix = Matrix.Translation(0, xa / 2, -4)
                m_vCntr = New Vector3(0, 0, -11)
                ' If the wrist end lies below the plate's underside (z -11), a radius-32 column
                ' fills the gap. With m_vec1.Z -50, xa is 39, centred at -30.5 and spanning
                ' -50..-11.
                xa = m_vCntr.Z - m_vec1.Z
                If xa > 0 Then
                    With m_TorchElm(15)
                        .disp = True
                        .color = clrs(3)
                        m_mesh = Mesh.Cylinder(D3DInit.g_d3dDev, 32, 32, xa, 24, 1, Nothing)
                        .dxmesh = m_mesh.Clone(Direct3D.MeshFlags.Managed, Direct3D.VertexFormats.Position Or Direct3D.VertexFormats.Normal, D3DInit.g_d3dDev)
                        m_mesh.Dispose()
                        .dmatrix = Matrix.Translation(m_vCntr.X, m_vCntr.Y + m_vec1.Y, m_vCntr.Z - xa / 2)
                    End With
                End If
            End With
            ' Segments 32 and 33 run down that column at x = ±37, 37 in from the wrist end toward
            ' the origin; they are set only when the column exists.
            xa = 37
            If m_vec1.Y > 0 Then
                ya = m_vec1.Y - 32 - 5
            Else
                ya = m_vec1.Y + 32 + 5
            End If
            za = m_vCntr.Z - m_vec1.Z
            If za > 0 Then
                For i = 0 To 1
                    With m_ColElm(32 + i)
                        .check = True
                        Select Case i
                            Case 0
                                .st = New Vector3(xa, ya, m_vCntr.Z - za)
                            Case 1
                                .st = New Vector3(-xa, ya, m_vCntr.Z - za)
                        End Select
                        .en = .st
                        .en.Z = m_vCntr.Z
                        .dmatrix = Matrix.Translation(0, 0, 0)
                    End With
                Next i
            End If
            'cutter shield
            xa = 37
            If m_vec1.Y > 0 Then
                ya = m_vec1.Y + 32 + 5
            Else
                ya = m_vec1.Y - 32 - 5
            End If
            za = -11
            For i = 0 To 5
                With m_ColElm(34 + i)
                    .check = True
                    Select Case i
                        Case 0
                            .st = New Vector3(xa, ya, za)
                        Case 1
                            .st = New Vector3(-xa, ya, za)
                        Case 2
                            .st = New Vector3(0, ya, za)
                        Case 3
                            .st = New Vector3(xa, ya, za + 14)
                        Case 4
                            .st = New Vector3(-xa, ya, za + 14)
                        Case 5
                            .st = New Vector3(xa, ya, za + 14)
                    End Select
                    .en = .st
                    If i < 5 Then
                        If m_vec1.Y > 0 Then
                            .en.Y = -32 'cutter
                        Else
                            .en.Y = 32
                        End If
                    Else
                        .en.X = -xa
                    End If
                    ' As before, the first segment creates the matrix and the rest copy it.
                    If i = 0 Then
                        .dmatrix = Matrix.Translation(0, 0, 0)
                    Else
                        .dmatrix = m_ColElm(34).dmatrix
                    End If
                End With
            Next i
            If m_vec1.Y > 0 Then
                ya = -32 'cutter
            Else : ya = 32
            End If
            ' One more segment across X at the plate's underside, on the far side (y = ∓32).
            With m_ColElm(40)
                .check = True
                .st = New Vector3(xa, ya, za)
                .en = .st
                .en.X = -xa
                .dmatrix = Matrix.Translation(0, 0, 0)
            End With
            ' Jumps past the touch-up-arm branch so it cannot overwrite elements 10..18.
            GoTo body_end
            'end top touch up/cutter
touch:
            ' touchup only
        Else
            ' Without a sensor arm, a short 18 x 14 x 15 block sits just outside the body (box
            ' with positive spos) or outside the clamp. m_vec1 is the world point 6 in from its
            ' centre, 1 inside its outer face.
            With m_TorchElm(10)
                .disp = True
                .color = clrs(3)
                xa = 14
                m_mesh = Mesh.Box(D3DInit.g_d3dDev, 18, xa, 15, Nothing)
                .dxmesh = m_mesh.Clone(Direct3D.MeshFlags.Managed, Direct3D.VertexFormats.Position Or Direct3D.VertexFormats.Normal, D3DInit.g_d3dDev)
                m_mesh.Dispose()
                If (m_TorchShape.bbox = True) And (m_TorchShape.spos > 0) Then
                    .dmatrix = Matrix.Translation(0, -xa / 2 - m_TorchShape.bht / 2, 7.5 + m_TorchShape.spos)
                Else
                    .dmatrix = Matrix.Translation(0, -xa / 2 - m_TorchShape.clmp / 2, 7.5 + m_TorchShape.spos)
                End If
                .dmatrix = Matrix.Multiply(.dmatrix, m_mat2) 'position
                m_vec1 = New Vector3(0, -6, 0)
                m_vec1 = Vector3.TransformCoordinate(m_vec1, .dmatrix)
            End With
            ' This wrist uses an unposed frame spanning z = -slen+3..3; the cursor is left at its
            ' bottom to hang the cone, stem and block below.
            With m_TorchElm(14)
                .disp = True
                .color = clrs(3)
                m_mesh = Mesh.Cylinder(D3DInit.g_d3dDev, 32, 32, m_TorchShape.slen, 24, 1, Nothing)
                ' The touch-up-only path stored its own wrist here before the jump.
                If .dxmesh IsNot Nothing Then .dxmesh.Dispose()
                .dxmesh = m_mesh.Clone(Direct3D.MeshFlags.Managed, Direct3D.VertexFormats.Position Or Direct3D.VertexFormats.Normal, D3DInit.g_d3dDev)
                m_mesh.Dispose()
                .dmatrix = Matrix.Translation(0, 0, -m_TorchShape.slen / 2 + 3)
                m_vCntr = New Vector3(0, 0, -m_TorchShape.slen + 3)
            End With
            With m_TorchElm(13)
                .disp = True
                .color = clrs(3)
                m_mesh = Mesh.Cylinder(D3DInit.g_d3dDev, 19 / 2, 17, 5, 16, 1, Nothing)
                .dxmesh = m_mesh.Clone(Direct3D.MeshFlags.Managed, Direct3D.VertexFormats.Position Or Direct3D.VertexFormats.Normal, D3DInit.g_d3dDev)
                m_mesh.Dispose()
                .dmatrix = Matrix.Translation(m_vCntr.X, m_vCntr.Y, m_vCntr.Z - 2.5)
                m_vCntr.Z = m_vCntr.Z - 5
            End With
            With m_TorchElm(12)
                .disp = True
                .color = clrs(3)
                xa = 28
                m_mesh = Mesh.Cylinder(D3DInit.g_d3dDev, 8, 8, xa, 16, 1, Nothing)
                .dxmesh = m_mesh.Clone(Direct3D.MeshFlags.Managed, Direct3D.VertexFormats.Position Or Direct3D.VertexFormats.Normal, D3DInit.g_d3dDev)
                m_mesh.Dispose()
                .dmatrix = Matrix.Translation(m_vCntr.X, m_vCntr.Y, m_vCntr.Z - 12.5)
                m_vCntr.Z = m_vCntr.Z - 25
            End With
            With m_TorchElm(11)
                .disp = True
                .color = clrs(3)
                ' The block reaches from 8 behind to 26 ahead of the cursor in Y; m_vec2 is its
                ' point at local y 12, which lands at y 21.
                xa = 34
                m_mesh = Mesh.Box(D3DInit.g_d3dDev, 18, xa, 15, Nothing)
                .dxmesh = m_mesh.Clone(Direct3D.MeshFlags.Managed, Direct3D.VertexFormats.Position Or Direct3D.VertexFormats.Normal, D3DInit.g_d3dDev)
                m_mesh.Dispose()
                .dmatrix = Matrix.Translation(m_vCntr.X, m_vCntr.Y + xa / 2 - 8, m_vCntr.Z + 7.5)
                m_vec2 = New Vector3(0, 12, 0)
                m_vec2 = Vector3.TransformCoordinate(m_vec2, .dmatrix)
            End With
            'wrist avoidance
            For i = 0 To 6
                With m_ColElm(25 + i)
                    .check = True
                    Select Case i
                        Case 0
                            .st = New Vector3(32, 32, 0)
                        Case 1
                            .st = New Vector3(-32, 32, 0)
                        Case 2
                            .st = New Vector3(32, -32, 0)
                        Case 3
                            .st = New Vector3(-32, -32, 0)
                        Case 4
                            .st = New Vector3(32, 0, 0)
                        Case 5
                            .st = New Vector3(-32, 0, 0)
                        Case 6
                            .st = New Vector3(0, -32, 0)
                    End Select
                    .en = .st
                    .en.Z = .en.Z - (30 + m_TorchShape.slen + 3)
                    .dmatrix = Matrix.Translation(0, 0, 0)
                End With
            Next i
            ' Three segments cross Y from +32 to -32 at the bottom of that drop.
            For i = 0 To 2
                With m_ColElm(34 + i)
                    .check = True
                    Select Case i
                        Case 0
                            .st = New Vector3(0, 32, 0)
                        Case 1
                            .st = New Vector3(32, 32, 0)
                        Case 2
                            .st = New Vector3(-32, 32, 0)
                    End Select
                    .en = .st
                    .en.Y = -32
                    .dmatrix = Matrix.Translation(0, 0, -(30 + m_TorchShape.slen + 3))
                End With
            Next i
            'touch up wrist sensor
            For i = 0 To 1
                With m_ColElm(37 + i)
                    .check = True
                    .st = m_vec1
                    .en = m_vec2
                    Select Case i
                        Case 0
                            .dmatrix = Matrix.Translation(7.5, 0, -18)
                        Case 1
                            .dmatrix = Matrix.Translation(-7.5, 0, -18)
                    End Select
                End With
            Next i
            'end wrist avoidance
            'add bolts
            With m_TorchElm(17)
                .disp = True
                .color = clrs(3)
                m_mesh = Mesh.Cylinder(D3DInit.g_d3dDev, 12, 12, 8, 16, 1, Nothing)
                .dxmesh = m_mesh.Clone(Direct3D.MeshFlags.Managed, Direct3D.VertexFormats.Position Or Direct3D.VertexFormats.Normal, D3DInit.g_d3dDev)
                m_mesh.Dispose()
                .dmatrix = Matrix.RotationY(1.5707964F)
                m_mat3 = Matrix.Translation(m_vec1.X, m_vec1.Y, m_vec1.Z)
                .dmatrix = Matrix.Multiply(.dmatrix, m_mat3)
            End With
            With m_TorchElm(18)
                .disp = True
                .color = clrs(3)
                m_mesh = Mesh.Cylinder(D3DInit.g_d3dDev, 12, 12, 8, 16, 1, Nothing)
                .dxmesh = m_mesh.Clone(Direct3D.MeshFlags.Managed, Direct3D.VertexFormats.Position Or Direct3D.VertexFormats.Normal, D3DInit.g_d3dDev)
                m_mesh.Dispose()
                .dmatrix = Matrix.RotationY(1.5707964F)
                m_mat3 = Matrix.Translation(m_vec2.X, m_vec2.Y, m_vec2.Z)
                .dmatrix = Matrix.Multiply(.dmatrix, m_mat3)
            End With
            'touch up vector wrist/pnt
            With m_TorchElm(16)
                .disp = True
                .color = clrs(3)
                ' m_vec2 becomes the link's direction. The box, 8 x 24 x link length, is first
                ' shifted to span z = 0..length, then turned about X by the negated Atn2 of the Y
                ' and Z differences, then moved to start at m_vec1.
                m_vec2 = Vector3.Subtract(m_vec2, m_vec1)
                xa = Vector3.Length(m_vec2)
                m_mesh = Mesh.Box(D3DInit.g_d3dDev, 8, 24, xa, Nothing)
                .dxmesh = m_mesh.Clone(Direct3D.MeshFlags.Managed, Direct3D.VertexFormats.Position Or Direct3D.VertexFormats.Normal, D3DInit.g_d3dDev)
                m_mesh.Dispose()
                .dmatrix = Matrix.Translation(0, 0, xa / 2)
                xa = m_vec2.Y
                ya = m_vec2.Z
                xa = Atn2(xa, ya)
                m_mat3 = Matrix.RotationX(-xa)
                .dmatrix = Matrix.Multiply(.dmatrix, m_mat3)
                m_mat3 = Matrix.Translation(m_vec1.X, m_vec1.Y, m_vec1.Z)
                .dmatrix = Matrix.Multiply(.dmatrix, m_mat3)
            End With
        End If
' Both sensor-arm branches and the touch-up-only path end here with success.
body_end:
        ' longer than touchup only
        createTorch = True
        ' Drops the reference to the last temporary mesh, which is already disposed.
        m_mesh = Nothing
        ' Exit Function keeps a successful build from falling into the failure message.
        Exit Function
' Reached only from the leg-length checks, after focus has moved to txtMain(1). It shows resource
' str9003 as a critical message and returns False. Elements built before the failure are not
' cleared.
cantfit:
        frmMsgBox.Instance.Disp((My.Resources.str9003), MsgBoxStyle.Critical, "")
        m_mesh = Nothing
    End Function
End Class
