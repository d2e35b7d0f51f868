' Draws the form's Direct3D views each frame and refreshes the simulation state shown in them.
' rendering clears and draws every visible viewport, keeping the one whose camera equals m_Camera
' for last so that only it gets the ruler, information text and marker labels. checkMarkPosition
' and checkCollision each do a bounded slice of work per call: one marker, or a strided subset of
' the collision rays. Their results come out as material changes on meshes and shared flags such
' as g_Collision. checkSingular raises per-robot singularity flags, and moveFrame pushes axis
' values into the scene frames with optional smoothing before solving a two-link closed loop.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D
Partial Friend Class frmView
    Inherits System.Windows.Forms.Form


    '↓↓2014.05.20
    '↑↑2014.05.20 end


    Public Sub rendering()
        Dim cam As Short
        Dim vi As Short
        Dim i As Short
        Dim idx As Short
        Dim idx1 As Short
        Dim pt0 As POINTAPI
        Dim disp_color As Long

        ' cam keeps the active camera; m_Camera is overwritten for each view drawn, and drawing
        ' the active view last leaves it equal to cam again afterwards.
        cam = m_Camera
        pt0.X = m_ViewCrossPos.X
        pt0.Y = m_ViewCrossPos.Y


        Dim vp As Viewport


        ' Background colour used for the clears; it is replaced by the label colours only inside
        ' the active view's pass, which comes last.
        disp_color = g_RegData.BackColor

        ' Passes 0–2 draw every view except the one showing cam, whose index is parked in idx1;
        ' pass 3 draws that parked view. idx1 starts at 0, so if no view shows cam, pass 3 draws
        ' view 0.
        For vi = 0 To 3
            If vi <= 2 Then
                If m_ViewInfo(vi).camera = cam Then
                    idx = -1
                    idx1 = vi
                Else
                    idx = vi
                End If
            Else
                idx = idx1
            End If

            If idx >= 0 Then
                If m_ViewInfo(idx).disp Then
                    m_Camera = m_ViewInfo(idx).camera
                    vp.X = m_ViewInfo(idx).st.X
                    vp.Y = m_ViewInfo(idx).st.Y
                    vp.Width = m_ViewInfo(idx).wh.X
                    vp.Height = m_ViewInfo(idx).wh.Y
                    vp.MinZ = 0.0#
                    vp.MaxZ = 1.0#
                    ' MinZ 0 and MaxZ 1 use the full depth range for this view's rectangle, given
                    ' by st (origin) and wh (size).
                    g_d3dDev.Viewport = vp

                    setupSceneMatrix(idx)

                    ' Clear the backbuffer and the zbuffer  
                    '2013.05.15 modified for color config
                    D3DUtil_ClearAll(GetSysColorValue(disp_color))

                    g_d3dDev.BeginScene()

                    m_Scene.Render(g_d3dDev)

                    Call drawGrid()

                    Call RenderTeachLine() '2015.09.14

                    ' True only in the pass for the active camera's view, so overlays are drawn on
                    ' that view alone.
                    If m_Camera = cam Then

                        Call drawCRuler()
                        Call dispInformation()

                        i = 0
                        disp_color = &HFF000000
                        Dim k As Short
                        Dim j As Short
                        ' Markers start at index 1. Every label with txtMode 1 is drawn in the
                        ' first colour, and the last marker with txtMode 2 is remembered in i.
                        For k = 1 To UBound(m_MrkInfo)
                            With m_MrkInfo(k)
                                If .txtMode = 1 Then
                                    ' The label is the object name up to mc_MrkName. The name must
                                    ' contain it: with j = 0, Mid$ gets length -1 and throws.
                                    j = InStr(1, .mesh.ObjectName, mc_MrkName, CompareMethod.Text)
                                    Dim sTmp As String
                                    sTmp = Mid$(.mesh.ObjectName, 1, j - 1)

                                    '2014.06.12 aliased
                                    Dim myRectangle As New Rectangle(.txtRct.Left, .txtRct.Top, .txtRct.Right - .txtRct.Left, .txtRct.Bottom - .txtRct.Top)
                                    m_MarkText.dxFont.DrawText(Nothing, sTmp, .txtRct.Left, .txtRct.Top, GetSysColorValue(disp_color))


                                ElseIf .txtMode = 2 Then
                                    i = k
                                End If
                            End With
                        Next
                        ' Drawn after the others so the highlighted label sits on top, in the
                        ' second colour.
                        If i > 0 Then
                            disp_color = &HFFFFFFFF
                            With m_MrkInfo(i)
                                j = InStr(1, .mesh.ObjectName, mc_MrkName, CompareMethod.Text)
                                Dim sTmp As String
                                sTmp = Mid$(.mesh.ObjectName, 1, j - 1)

                                '2014.06.12 aliased
                                Dim myRectangle As New Rectangle(.txtRct.Left, .txtRct.Top, .txtRct.Right - .txtRct.Left, .txtRct.Bottom - .txtRct.Top)
                                m_MarkText.dxFont.DrawText(Nothing, sTmp, .txtRct.Left, .txtRct.Top, GetSysColorValue(disp_color))

                            End With

                        End If

                    End If

                    ' Each view gets its own BeginScene/EndScene pair, but the swap happens once,
                    ' after all views.
                    g_d3dDev.EndScene()
                End If
            End If
        Next

        D3DUtil_PresentAll()
    End Sub

    ''' <summary>
    ''' Checks whether the robot can reach one marker per call and makes the marker opaque or partly
    ''' transparent to show the result.
    ''' </summary>
    Private Sub checkMarkPosition()
        Dim i As Short
        Dim j As Short
        Dim pos As Vector3
        Dim Check As Boolean
        Dim mesh As CD3DMesh
        Dim mtrl(1) As Material
        Static idx As Short

        ' Nothing to do when only slot 0 exists, since markers start at index 1.
        If UBound(m_MrkInfo) < 1 Then Exit Sub

        '2015.10.26 changed
        If g_RobotKinematic(g_CommRobot, 1) Is Nothing Then Exit Sub

        For i = 0 To 0
            ' Round-robin over 1..UBound. With UBound 3, idx goes 0→1, 1→2, 2→3, 3→1. Being
            ' Static, it resumes on the next call.
            idx = idx Mod UBound(m_MrkInfo) + 1
            If idx = 0 Then idx = 1
            With m_MrkInfo(idx)
                If .style < 10 And .mesh IsNot Nothing Then
                    ' The marker point goes from its own frame to world space, then into the
                    ' current robot's base frame for the kinematic check.
                    pos = .rframe.TransformCoord(.pos)

                    '2015.10.26 changed
                    pos = m_RobotBaseFrame(g_CommRobot).InverseTransformCoord(pos)


                    With g_RobotKinematic(g_CommRobot, 1)

                        ' The kinematic object is first loaded with the live joint angles, then
                        ' given the target. Y and Z are swapped between scene and kinematic axes.
                        If g_RegData.MarkCheck = "True" Then
                            For j = 0 To 5
                                .angle(j) = g_RobotPosition(g_CommRobot, j)
                            Next
                            Call .Cptob
                            .X = pos.X
                            .Y = pos.Z
                            .z = pos.Y
                            ' And does not short-circuit, so Cbtop always runs before angle(4) is
                            ' read. Reachable means Cbtop succeeds and joint 4 stays more than 5
                            ' away from zero.
                            If .Cbtop() And Math.Abs(.angle(4)) > 5 Then
                                Check = True
                            Else
                                Check = False
                            End If
                        Else
                            ' With the check switched off, every marker counts as reachable.
                            Check = True
                        End If
                    End With

                    mesh = .mesh
                    mtrl(0) = mesh.GetMaterial(0)
                    mesh.GetMaterialOverride(mtrl(1))
                    ' Both the mesh material and its override get the same alpha, while their RGB
                    ' is kept, so only the transparency changes.
                    For j = 0 To 1
                        With mtrl(j)
                            If Check Then
                                '2015.12.22 changed for capture
                                Dim mt_spec As ColorValue
                                mt_spec.Alpha = 1
                                mt_spec.Red = .DiffuseColor.Red
                                mt_spec.Green = .DiffuseColor.Green
                                mt_spec.Blue = .DiffuseColor.Blue
                                .DiffuseColor = mt_spec
                                '2015.12.22 change end
                            Else
                                '2015.12.22 changed for capture
                                Dim mt_spec As ColorValue
                                ' Partial transparency marks an unreachable point.
                                mt_spec.Alpha = 0.3254902
                                mt_spec.Red = .DiffuseColor.Red
                                mt_spec.Green = .DiffuseColor.Green
                                mt_spec.Blue = .DiffuseColor.Blue
                                .DiffuseColor = mt_spec

                                '2015.12.22 change end
                            End If
                        End With
                    Next
                    ' GetMaterial returns a value, so the edited copies must be written back for
                    ' the change to show.
                    mesh.SetMaterial(0, mtrl(0))
                    mesh.SetMaterialOverride(mtrl(1))
                End If

            End With
        Next
        mesh = Nothing
    End Sub


    ''' <summary>
    ''' Casts collision rays from the parts, tints the parts they hit, and reports hits to the comm
    ''' links and to g_Collision.
    ''' </summary>
    Private Sub checkCollision()
        Dim i As Integer
        Dim j As Integer
        Dim msg As String = ""
        Dim pos As Vector3
        Dim hitpos As Vector3
        Dim hitNormal As Vector3
        Dim dist As Single
        Dim vec1 As Vector3
        Dim FindRange As Boolean
        Dim gidx As Integer
        Dim mi As Integer
        Dim sc(3) As Boolean
        Dim ga() As Short
        Dim gaEnd As Boolean
        Dim stepping As Integer
        Dim def As Object = New Object() {11, 13, 17, 19, 23}
        g_Collision = False

        ' A negative frameNo in entry 0 means no collision rays are defined.
        If m_Collision(0).frameNo < 0 Then Exit Sub

        ' Picks the first prime from the list that does not divide the entry count N, so stepping
        ' visits every entry before repeating. With N = 22, 11 divides it, so 13 is chosen and the
        ' order is 0, 13, 4, 17, … If all divide N, 23 stays.
        For j = LBound(def) To UBound(def)
            stepping = def(j)
            If (UBound(m_Collision) + 1) Mod stepping <> 0 Then Exit For
        Next

        '2015.06.19 changed
        If g_CheckCollision Then
            ' Full checking tests all entries each call. Otherwise CollisionResponse caps the
            ' count, which is mi + 1 rays, and a non-numeric setting leaves mi at 0, meaning one
            ' ray.
            mi = UBound(m_Collision)
        Else
            If IsNumeric(g_RegData.CollisionResponse) Then
                mi = CInt(g_RegData.CollisionResponse)
            End If
            If mi > UBound(m_Collision) Then
                mi = UBound(m_Collision)
            End If
        End If
        For i = 0 To mi
            ' Skips disabled entries, clearing their hit and hiding their line unless lines are
            ' always shown. It stops on wrapping to 0, so an all-disabled table cannot loop
            ' forever. This is why .enable is tested again below.
            Do Until m_Collision(m_CollisionCount).enable = True
                m_Collision(m_CollisionCount).cld = False
                If g_RegData.DisplayCollisionLine <> "True" Then
                    m_CLineFrame(m_CollisionCount).Enabled = False
                End If
                m_CollisionCount = (m_CollisionCount + stepping) Mod (UBound(m_Collision) + 1)
                If m_CollisionCount = 0 Then Exit Do
            Loop
            With m_Collision(m_CollisionCount)
                If .enable = True Then
                    ' Ray origin and direction come from the entry's local data through its part
                    ' frame.
                    pos = m_MyFrame(.frameNo).TransformCoord(.pos)

                    vec1 = m_MyFrame(.frameNo).TransformNormal(.vec)
                    ' The source part is disabled during the pick so the ray does not hit itself;
                    ' in full mode, every part sharing its kbn and ctrlgrp is disabled too. All of
                    ' them are re-enabled right after.
                    If g_CheckCollision Then
                        For j = 0 To UBound(g_PartsInfo)
                            If g_PartsInfo(.frameNo).kbn = g_PartsInfo(j).kbn And g_PartsInfo(.frameNo).ctrlgrp = g_PartsInfo(j).ctrlgrp Then
                                m_MyFrame(j).Enabled = False
                            End If
                        Next
                    Else
                        m_MyFrame(.frameNo).Enabled = False
                    End If

                    FindRange = rayPickDistance(pos, vec1, dist, False, msg, hitpos, hitNormal, True)
                    If g_CheckCollision Then
                        For j = 0 To UBound(g_PartsInfo)
                            If g_PartsInfo(.frameNo).kbn = g_PartsInfo(j).kbn And g_PartsInfo(.frameNo).ctrlgrp = g_PartsInfo(j).ctrlgrp Then
                                m_MyFrame(j).Enabled = True
                            End If
                        Next
                    Else
                        m_MyFrame(.frameNo).Enabled = True
                    End If
                    ' A hit always shows the line; a miss hides it unless DisplayCollisionLine is
                    ' "True".
                    If FindRange Then
                        .cld = True
                        m_CLineFrame(m_CollisionCount).Enabled = True
                    Else
                        .cld = False
                        If g_RegData.DisplayCollisionLine <> "True" Then
                            m_CLineFrame(m_CollisionCount).Enabled = False
                        End If
                    End If

                    m_CollisionCount = (m_CollisionCount + stepping) Mod (UBound(m_Collision) + 1)
                End If
            End With
        Next

        ' ga has one slot per frame. A slot is -1 for kbn 1 parts and for frames that are not
        ' their own parent, so only root parts stay 0 and can be tinted.
        ReDim ga(UBound(m_MyFrame))

        For i = 0 To UBound(ga)
            If g_PartsInfo(i).kbn = 1 Or g_PartsInfo(i).pframeNo <> i Then
                ga(i) = -1
            End If
        Next

        gaEnd = False
        ' Every entry is scanned, not just those tested this call, so hits kept in cld from
        ' earlier calls still count.
        For i = 0 To UBound(m_Collision)
            gidx = m_Collision(i).frameNo
            If m_Collision(i).cld Then
                gaEnd = True
                gidx = g_PartsInfo(gidx).pframeNo
                If ga(gidx) = 0 Then
                    ga(gidx) = 1
                End If
                If g_PartsInfo(gidx).kbn = 0 Then
                    sc(g_PartsInfo(gidx).ctrlgrp - 1) = True
                End If
            End If
        Next

        For i = 0 To UBound(ga)
            If ga(i) <> -1 Then
                For j = 0 To m_MyFrame(i).GetChildMeshCount() - 1
                    If InStr(1, m_MyFrame(i).GetChildMesh(j).ObjectName, mc_MrkName, CompareMethod.Text) = 0 Then
                        ' Non-marker meshes of a hit root part lose their materials; parts with no
                        ' hit keep them.
                        If ga(i) = 0 Then
                            FindRange = True
                        Else
                            FindRange = False
                        End If
                        m_MyFrame(i).GetChildMesh(j).bUseMaterials = FindRange
                    End If
                Next
            End If
        Next
        ' In full mode, a hit in control group 1 or 2 stops each robot that is moving and
        ' acknowledges the rest; with no such hit, both are acknowledged.
        If g_CheckCollision Then
            If sc(0) Or sc(1) Then
                For i = 0 To 1
                    If g_RobotMove(i) Then
                        '2014.12.01 changed
                        g_CommPosition(i).StopReqComm()
                    Else
                        g_CommPosition(i).SendAckComm()
                    End If
                Next
            Else

                For i = 0 To 1
                    g_CommPosition(i).SendAckComm()
                Next
            End If
        End If

        ' g_CaptureInfo.cld is only ever set to True here, so a hit stays latched for capture.
        If gaEnd Then
            g_CaptureInfo.cld = gaEnd
            Set_LightDirection(1)
        Else
            Set_LightDirection(-1)
        End If
        g_Collision = gaEnd
        ReDim ga(0)
    End Sub


    ''' <summary>
    ''' Flags each robot whose wrist is close to a singular pose and feeds the result to capture for
    ''' a few passes.
    ''' </summary>
    Private Sub checkSingular()
        Dim j As Short
        Dim i As Short
        Dim dmy As Single
        Static frmCnt As Short
        ' Flags are cleared per robot and left False when its kinematic object is missing.
        For j = 0 To 1
            g_Singular(j) = False
            '2015.10.26 changed
            If g_RobotKinematic(j, 1) Is Nothing Then
            Else
                '2015.10.26 changed end
                If Math.Abs(g_RobotPosition(j, 4)) < g_RegData.Singularity(1) Then
                    g_Singular(j) = True
                    frmCnt = 10
                Else
                    ' Wrist check: forward kinematics from the live angles. The distance sqrt(wx²
                    ' + wy²) is scaled by 1000 and compared to Singularity(0).
                    With g_RobotKinematic(j, 1)
                        For i = 0 To 5
                            .angle(i) = g_RobotPosition(j, i)
                        Next
                        Call .Cptob
                        dmy = CSng(Math.Sqrt((.wx ^ 2 + .wy ^ 2)) * 1000)
                        If dmy < g_RegData.Singularity(0) Then
                            g_Singular(j) = True
                            frmCnt = 10
                        End If
                    End With
                End If
                ' frmCnt is Static and shared by both robots. It drops once per robot per call, so
                ' after a detection at robot 0 it goes 10→9 there and then →8 at robot 1.
                If frmCnt > 0 Then
                    g_CaptureInfo.sngl(j) = g_ArcOn(j)
                    frmCnt = frmCnt - 1
                End If

            End If

        Next


    End Sub

    ''' <summary>
    ''' Rebuilds the wire (and the sensor, when it shares the TCP frame) of the current robot's
    ''' torch from its wire extension.
    ''' </summary>
    Private Sub SetWireExt()
        Dim pos As Vector3
        Dim vec As Vector3
        Dim ext As Single
        With g_PartsInfo(m_TCPFrameNo(g_CommRobot, g_TorchNo(g_CommRobot)))
            ' The tip is pos + vec. The wire starts ext back along the unit direction, with vec
            ' being the wire vector. An extension of 15 gives ext 0.015 and a TCP length of
            ' 0.0145.
            pos = Vector3.Add(.pos, .vec)
            ext = g_WireExt(g_CommRobot, g_TorchNo(g_CommRobot), 1) / 1000
            vec = Vector3.Normalize(.vec)
            vec = Vector3.Scale(vec, ext)
            pos = Vector3.Subtract(pos, vec)
            Call createWire(g_CommRobot, g_TorchNo(g_CommRobot), .atr, pos, vec)
            m_TCPLength(g_CommRobot, g_TorchNo(g_CommRobot)) = ext - 0.0005
            ' Shared frame: the sensor copies the wire geometry and length.
            If m_TCPFrameNo(g_CommRobot, g_TorchNo(g_CommRobot)) = m_SensFrameNo(g_CommRobot, g_TorchNo(g_CommRobot)) Then
                Call createSens(g_CommRobot, g_TorchNo(g_CommRobot), pos, vec)
                m_SensLength(g_CommRobot, g_TorchNo(g_CommRobot)) = ext - 0.0005
            End If
        End With
    End Sub

    ''' <summary>
    ''' Applies the current axis values to the scene frames and returns True when any joint changed.
    ''' </summary>
    Public Function moveFrame(Optional ByRef bSmooth As Boolean = True) As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim ax As Integer
        Dim dn(1) As Integer
        Dim dv As Single
        Dim df As Single
        Dim dm As Single
        Dim pos(1) As Vector3
        Dim vec(1) As Vector3
        Dim wA As Vector3
        Dim a As Single
        Dim b As Single
        Dim c As Single
        Dim w(1) As Single
        Static sp As Short

        If sp > 0 Then
            sp = sp - 1
        End If

        ' The loop runs from the highest index down, so for atr 10 and 11 the lowest matching
        ' index is the one kept.
        For j = UBound(g_PartsInfo) To 0 Step -1
            With g_PartsInfo(j)
                Select Case .atr
                    Case 1, 2
                        i = .ctrlgrp - 1
                        ax = .axis - 1
                        ' ax 0–8 read robot axes, 9–14 positioner axes (ax - 9) and 15 and up
                        ' device axes (ax - 15).
                        If ax >= 0 Then
                            If ax <= 8 Then
                                df = g_RobotPosition(i, ax)
                            ElseIf ax <= 14 Then
                                df = g_PositionerPosition(i, ax - 9)
                            Else
                                df = g_DevicePosition(ax - 15)
                            End If
                            If .now_Renamed <> df Then
                                moveFrame = True

                                If ax <= 14 Then
                                    sp = 20
                                End If
                                Select Case .atr
                                    Case 1
                                        'add for smooth feeding(such as searching by a dummy arm.)
                                        If bSmooth And (Not (g_DispCtrl.m_Capture And frmCapture.Instance.Play)) And (ax <= 8 Or ax >= 15) Then
                                            ' Rotary smoothing: a step bigger than 10 becomes
                                            ' 10·dv/(|dv| + 10), always under 10. From 0 to 50 the
                                            ' step is 50/6 ≈ 8.33. It applies to robot and device
                                            ' axes only and is skipped while a capture is playing.
                                            dv = df - .now_Renamed
                                            If System.Math.Abs(dv) > 10 Then
                                                df = .now_Renamed + dv / (System.Math.Abs(dv) / 10 + 1)
                                            End If
                                        End If
                                        If Not (m_MyFrame Is Nothing) Then
                                            m_MyFrame(j).SetOrientationCenter(.pos)
                                            ' The joint rotates about .vec through .pos by the
                                            ' negated value.
                                            m_MyFrame(j).SetOrientation(D3DUtil_RotationAxis(.vec.X, .vec.Y, .vec.Z, -df))
                                        End If
                                    Case 2
                                        If bSmooth And (Not (g_DispCtrl.m_Capture And frmCapture.Instance.Play)) Then
                                            dv = df - .now_Renamed
                                            If System.Math.Abs(dv) > 100 Then
                                                df = .now_Renamed + dv / (System.Math.Abs(dv) / 100 + 1)
                                            End If
                                        End If

                                        ' Linear axis: the value is divided by 1000 and applied as
                                        ' a shift along .vec. Smoothing works like the rotary
                                        ' case, with 100 as the limit.
                                        dm = df / 1000

                                        m_MyFrame(j).SetPosition(New Vector3(.vec.X * dm, .vec.Y * dm, .vec.Z * dm))
                                End Select
                                ' Stores the applied, possibly smoothed value, so the next call
                                ' continues from there until the target is reached.
                                .now_Renamed = df
                            End If

                        End If
                    Case 10
                        dn(0) = j
                    Case 11
                        dn(1) = j
                End Select
            End With
        Next

        ' The loop pair is reset to zero rotation and zero shift, and the frames are updated, so
        ' the solve starts from the pose the other axes give. Index 0 counts as absent.
        If dn(0) > 0 Then
            With g_PartsInfo(dn(0))
                m_MyFrame(dn(0)).SetOrientationCenter(.pos)
                m_MyFrame(dn(0)).SetOrientation(D3DUtil_RotationAxis(.vec.X, .vec.Y, .vec.Z, 0))
            End With
        End If

        If dn(1) > 0 Then
            With g_PartsInfo(dn(1))
                m_MyFrame(dn(1)).SetPosition(New Vector3(0.0!, 0.0!, 0.0!))
            End With
        End If

        If Not (m_Scene Is Nothing) Then
            m_Scene.UpdateFrames()
        End If
        If dn(0) > 0 And dn(1) > 0 Then
            For i = 0 To 1
                pos(i) = g_PartsInfo(dn(i)).pos
                vec(i) = g_PartsInfo(dn(i)).vec
            Next
            ' dv is the fixed pivot distance in model space. vec(0) is the current unit direction
            ' from pivot 0 to pivot 1, and vec(1) is the slide direction in world space.
            wA = Vector3.Subtract(pos(1), pos(0))
            dv = Vector3.Length(wA)
            vec(0) = Vector3.Normalize(m_MyFrame(dn(0)).TransformNormal(wA))
            vec(1) = m_MyFrame(dn(1)).TransformNormal(vec(1))
            For i = 0 To 1
                pos(i) = m_MyFrame(dn(i)).TransformCoord(pos(i))
            Next
            pos(1) = Vector3.Subtract(pos(1), pos(0))
            ' Solves |pos(1) + w·vec(1)|² = dv² for the slide w as a·w² + b·w + c = 0. With pos(1)
            ' = (3,0,0), vec(1) = (0,1,0) and dv = 5, this gives a = 1, b = 0, c = -16 and roots
            ' ±4.
            a = CSng(vec(1).X ^ 2 + vec(1).Y ^ 2 + vec(1).Z ^ 2)
            b = 2 * (vec(1).X * pos(1).X + vec(1).Y * pos(1).Y + vec(1).Z * pos(1).Z)
            c = CSng(pos(1).X ^ 2 + pos(1).Y ^ 2 + pos(1).Z ^ 2 - dv ^ 2)
            dv = CSng(b ^ 2 - 4 * a * c)
            If dv > 0 Then
                dv = CSng(System.Math.Sqrt(dv))
                w(0) = (-b + dv) / (2 * a)
                w(1) = (-b - dv) / (2 * a)
                ' Keeps the root of smaller magnitude, the least slide. On a tie, as with ±4, the
                ' + root stays. With no real root, the vertex -b/2a gives the closest approach.
                If System.Math.Abs(w(0)) > Math.Abs(w(1)) Then
                    w(0) = w(1)
                End If
            Else
                w(0) = -b / (2 * a)
            End If
            With g_PartsInfo(dn(1))
                ' The slide is set along the model-space .vec, scaled by w.
                m_MyFrame(dn(1)).SetPosition(New Vector3(.vec.X * w(0), .vec.Y * w(0), .vec.Z * w(0)))
                vec(1) = Vector3.Scale(vec(1), w(0))
                vec(1) = Vector3.Add(pos(1), vec(1))
                vec(1) = Vector3.Normalize(vec(1))
                w(0) = Vector3.Dot(vec(0), vec(1))
                If w(0) >= 1 Then
                    w(1) = 0
                Else
                    w(1) = CSng(System.Math.Sqrt(1 - w(0) ^ 2))
                End If
                ' The angle between the old and new pivot directions comes from atan2(sin, cos) in
                ' degrees. The sign is flipped when their cross product points against the pivot's
                ' world rotation axis.
                dv = Atn2(w(1), w(0)) * 180 / 3.1415926535897
                With g_PartsInfo(dn(0))
                    vec(0) = Vector3.Cross(vec(0), vec(1))
                    vec(1) = m_MyFrame(dn(0)).TransformNormal(.vec)
                    If Vector3.Dot(vec(0), vec(1)) < 0 Then
                        dv = -dv
                    End If
                    m_MyFrame(dn(0)).SetOrientationCenter(.pos)
                    m_MyFrame(dn(0)).SetOrientation(D3DUtil_RotationAxis(.vec.X, .vec.Y, .vec.Z, dv))
                End With
            End With
        End If

        ' A second update so the solved loop pose takes effect before drawing.
        If Not (m_Scene Is Nothing) Then
            m_Scene.UpdateFrames()
        End If
    End Function
End Class
