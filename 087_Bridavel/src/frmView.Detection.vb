' Watches two robots for tandem-torch changes and search touches, colours their wire tips and
' status lamps, and draws the grid, axes and a ruler with Direct3D. detectTandem reads controller
' input bits and calls changeTorch when the tandem mode or active torch must change. detectTouch
' casts a ray from each torch or sensor tip and keeps m_SearchTouched per robot, which
' GetSearchTouched exposes. dispStatus turns per-robot arc and search flags into wire colours,
' arc-light visibility and lamps, reading g_bTandem and g_TorchNo. Each drawing routine sets a
' world transform and material, binds a position-only vertex buffer and draws it as a line list.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D

Partial Friend Class frmView
    Inherits System.Windows.Forms.Form

#Region "Declaration"

    '変数定義

#End Region

#Region "Search"
#End Region

    Private Sub detectTandem()
        ' While capture playback runs, live inputs are ignored and no torch change is made.
        If (g_DispCtrl.m_Capture And frmCapture.Instance.Play) Then
            Exit Sub
        End If

        Dim ai As Short
        Dim itool As Short

        ' A robot is checked only when its kinematic model exists and torch 0 is attached.
        For ai = 0 To 1
            If g_RobotKinematic(ai, 1) Is Nothing Then Continue For
            If Not g_TorchInfo(ai, 0, 1).attach Then Continue For
            ' Only robots set up for tandem switching follow the inputs; the setting is compared
            ' with the text "True", and Option Compare Text makes that comparison
            ' case-insensitive.
            If g_RegData.TandemAlter(ai) = "True" Then
                ' Each robot owns two input entries: 2*ai holds the tandem request and 2*ai+1 the
                ' torch selection, so robot 1 uses entries 2 and 3. The two global flags are
                ' shared and overwritten for each robot in turn.
                If g_CommPosition(ai).CheckBitData(g_RegData.TandemInput(2 * ai), 4) Then
                    g_bTandemvalid = True
                Else
                    g_bTandemvalid = False
                End If
                ' The sense is inverted here: a set bit means torch 2 is not selected, and a clear
                ' bit selects torch 2 as tool 1.
                If g_CommPosition(ai).CheckBitData(g_RegData.TandemInput(1 + 2 * ai), 4) Then
                    g_Torch2valid = False
                Else
                    g_Torch2valid = True
                End If

                ' changeTorch runs only on a mismatch. Example: g_TorchNo(ai) is 0 and the
                ' selection bit is clear, so g_Torch2valid is True and changeTorch(ai, 1, itandem)
                ' is called.
                If g_bTandem(ai) <> g_bTandemvalid Or (g_TorchNo(ai) = 0 And g_Torch2valid) Or (g_TorchNo(ai) = 1 And (Not g_Torch2valid)) Then
                    If g_Torch2valid Then
                        itool = 1
                    Else
                        itool = 0
                    End If
                    Dim itandem As Short
                    If g_bTandemvalid Then
                        itandem = 1
                    Else
                        itandem = 0
                    End If

                    changeTorch(ai, itool, itandem)
                End If
            End If
        Next ai

    End Sub

    Private Sub detectTouch()
        ' Static arrays keep one slot per robot between calls: iCount counts tip movements during
        ' dummy search, StartArcPos holds the last recorded tip position in robot base
        ' coordinates, and StartStepNo holds the step number when counting began.
        Static iCount(1) As Short
        Static StartArcPos(1) As Vector3
        Static StartStepNo(1) As Short

        Dim arc_touch(1) As Boolean
        Dim wal_touch(1) As Boolean
        Dim ai As Short
        Dim ist As Short
        Dim workingFrame As CD3DFrame
        Dim connectFrame As CD3DFrame
        Dim res(1) As Single
        Dim touchpoint As Vector3
        Dim touchpose As Vector3
        Dim msg As String
        Dim facenor As Vector3
        Dim dis As Single
        Dim vcnt As Vector3
        Dim ST2 As Integer

        msg = ""

        For ai = 0 To 1
            If g_RobotKinematic(ai, 1) Is Nothing Then Continue For

            For ist = 0 To 1
                ' Torches without a TCP frame are skipped, and their arc_touch entry stays False.
                If m_TCPFrameNo(ai, ist) < 0 Then
                    Continue For
                End If
                ' The sensor frame is shown only while search is on, or as recorded during capture
                ' playback. It is left alone when it is the TCP frame itself.
                If (m_SensFrameNo(ai, ist) >= 0) And (Not m_SensFrameNo(ai, ist) = m_TCPFrameNo(ai, ist)) Then
                    m_MyFrame(m_SensFrameNo(ai, ist)).Enabled = g_SearchOn(ai)
                    If g_DispCtrl.m_Capture And frmCapture.Instance.Play Then
                        m_MyFrame(m_SensFrameNo(ai, ist)).Enabled = g_CaptureInfo.searchon(ai)
                    End If
                End If

                ' Connect frames start hidden and are enabled again below only on a hit.
                If Not m_SensFrame(ai, ist, 1) Is Nothing Then
                    m_SensFrame(ai, ist, 1).Enabled = False
                End If
                If Not m_TCPFrame(ai, ist, 1) Is Nothing Then
                    m_TCPFrame(ai, ist, 1).Enabled = False
                End If

                ' With search on, the ray starts at the sensor tip and uses the sensor length;
                ' otherwise it uses the TCP tip and length. res is indexed by robot and is reused
                ' later as a scratch value.
                If g_SearchOn(ai) Then
                    workingFrame = m_SensFrame(ai, ist, 0)
                    connectFrame = m_SensFrame(ai, ist, 1)
                    res(ai) = m_SensLength(ai, ist)
                Else
                    workingFrame = m_TCPFrame(ai, ist, 0)
                    connectFrame = m_TCPFrame(ai, ist, 1)
                    res(ai) = m_TCPLength(ai, ist)
                End If

                'World系へ変換
                m_Scene.UpdateFrames()
                'センサー先端の位置をワールド座標系にする
                touchpoint = workingFrame.TransformCoord(New Vector3(0, 0, res(ai)))
                'トーチ明方向のベクトルをワールド座標系にする
                facenor = workingFrame.TransformNormal(New Vector3(0, 0, -res(ai) - 0.0001F))

                ' The ray runs from the tip back along local -Z, with a local length of res plus
                ' 0.0001, so a surface right at the tool base can still be reached.
                arc_touch(ist) = rayPickDistance(touchpoint, facenor, dis, False, msg, touchpose, vcnt, True)

                ' dis is treated as a fraction of res, and the touch length is the part not
                ' covered. Example: res 0.02 and dis 0.25 give 0.015. A dis of 0 gives 0 instead
                ' of the full res.
                If dis = 0 Then
                    m_TouchLength(ai, ist) = 0
                Else
                    m_TouchLength(ai, ist) = res(ai) * (1 - dis)
                End If
                'ツーリングセンサーの位置調整
                If arc_touch(ist) Then
                    ' The connect mesh moves along local Z to the touch length, marking the hit.
                    connectFrame.Enabled = True
                    connectFrame.SetPosition(New Vector3(0, 0, m_TouchLength(ai, ist)))
                    'ツーリングセンサー位置での突き出し長さがタッチマーク深さより大きい場合、見本色で表示
                    '(Dummy Arcで表示)
                    If m_TouchLength(ai, ist) * 1000 > CSng(g_RegData.TouchMarkDepth) Then
                        connectFrame.GetChildMesh(0).bUseMaterials = False
                    Else
                        connectFrame.GetChildMesh(0).bUseMaterials = True
                    End If
                Else
                    connectFrame.Enabled = False
                End If

            Next ist

            ' From here on, touchpoint holds the value from the last torch processed in the loop
            ' above.
            If g_SearchOn(ai) Then
                If g_RegData.DummySearch = "True" Then
                    If Not m_SearchTouched(ai) Then 'Dummy Arc座標にてサーチキャンセルする場合
                        ' Movement is measured in the robot base frame.
                        touchpoint = m_RobotBaseFrame(ai).InverseTransformCoord(touchpoint)
                        'Dummy Arc座標が動いたかどうか
                        If iCount(ai) > 0 Then
                            facenor = Vector3.Subtract(touchpoint, StartArcPos(ai))
                            res(ai) = Vector3.Length(facenor) * 1000
                            ' Example: iCount starts at 1. Each move beyond the setting (after
                            ' scaling by 1000) raises the count and rebases StartArcPos. After
                            ' three such moves iCount is 4, and the touch is set.
                            If res(ai) > CSng(g_RegData.DummySearchDistance) Then
                                ' This busy loop on timeGetTime blocks the calling thread for
                                ' about 100 ms.
                                ST2 = timeGetTime() + 100
                                Do Until timeGetTime() > ST2
                                Loop

                                iCount(ai) = iCount(ai) + 1
                                StartArcPos(ai) = touchpoint
                                If iCount(ai) > 3 Then
                                    m_SearchTouched(ai) = True
                                End If
                            End If
                        Else '停止している
                            ' The first call after a reset starts counting and records the current
                            ' step.
                            iCount(ai) = 1
                            StartArcPos(ai) = touchpoint
                            StartStepNo(ai) = g_StepNo(ai)
                        End If

                    Else
                        'Dummy Arc座標の連続観測を中止する場合
                        If StartStepNo(ai) <> g_StepNo(ai) Then
                            'ロボットが動いた場合
                            m_SearchTouched(ai) = False
                            ' Once set, the touch flag stays until g_StepNo differs from the
                            ' recorded step. Counting then restarts from zero.
                            iCount(ai) = 0
                        End If
                    End If
                Else
                    ' wal_touch chooses which torches may report a touch. A switching robot in
                    ' tandem mode and a robot without switching use both torches. A switching
                    ' robot in single mode uses only its active torch.
                    If g_RegData.TandemAlter(ai) = "True" Then
                        '先端が動いてアーク座標固定の場合、どちらかトーチを動かしてアーク座標を変更すると、もう一方もセンシングキャンセルとなる
                        If g_bTandem(ai) Then
                            wal_touch(0) = True
                            wal_touch(1) = True
                        Else
                            wal_touch(g_TorchNo(ai)) = True
                        End If
                    Else
                        wal_touch(0) = True
                        wal_touch(1) = True
                    End If

                    ' A ray hit on any chosen torch sets the touch, otherwise it is cleared. The
                    ' flag is written only when it changes.
                    If (wal_touch(0) And arc_touch(0)) Or (wal_touch(1) And arc_touch(1)) Then
                        If Not m_SearchTouched(ai) Then m_SearchTouched(ai) = True
                    Else
                        If m_SearchTouched(ai) Then m_SearchTouched(ai) = False
                    End If
                End If

            Else
                ' With search off, the touch flag and dummy counter are reset so the next search
                ' starts fresh.
                If m_SearchTouched(ai) Then m_SearchTouched(ai) = False
                iCount(ai) = 0
            End If

            ' The info and setting windows are disabled while search is on for either robot and
            ' enabled again when it ends.
            If g_SearchOn(0) Or g_SearchOn(1) Then
                If g_DispCtrl.m_Info Then
                    If frmInfo.Instance.Enabled Then frmInfo.Instance.Enabled = False
                End If
                If g_DispCtrl.m_Setting Then
                    If frmSetting.Instance.Enabled Then frmSetting.Instance.Enabled = False
                End If
            Else
                If g_DispCtrl.m_Info Then
                    If Not frmInfo.Instance.Enabled Then frmInfo.Instance.Enabled = True
                End If
                If g_DispCtrl.m_Setting Then
                    If Not frmSetting.Instance.Enabled Then frmSetting.Instance.Enabled = True
                End If
            End If

        Next ai

    End Sub

    ''' <summary>
    ''' Returns the flag kept by detectTouch; iRobot must be 0 or 1.
    ''' </summary>
    Public Function GetSearchTouched(ByVal iRobot As Short) As Boolean
        Return m_SearchTouched(iRobot)
    End Function
    ''' <summary>
    ''' arc and srch hold one flag per robot. A torch counts as welding or searching when its
    ''' robot's flag is set and the robot is in tandem mode or the torch is the active one.
    ''' </summary>
    Private Sub dispStatus(ByRef arc() As Boolean, ByRef srch() As Boolean)
        Dim RGBArray(3) As Long
        Dim ai As Short
        Dim ist As Short
        Dim bl As Boolean
        Dim bs As Boolean
        Dim ar As Boolean = False
        Dim se As Boolean = False

        For ai = 0 To 1
            For ist = 0 To 1
                If m_TCPFrameNo(ai, ist) < 0 Then
                    Continue For
                End If

                bl = False
                If arc(ai) Then
                    If g_bTandem(ai) Or (Not g_bTandem(ai) And g_TorchNo(ai) = ist) Then bl = True
                End If
                ' ar and se collect the results over every torch of both robots for the status
                ' lamps.
                ar = ar Or bl
                If g_RegData.DisplayArcLight = "True" Then
                    ' The arc-light frame follows bl only when DisplayArcLight is on; otherwise
                    ' its visibility is left unchanged.
                    m_TCPFrame(ai, ist, 2).Enabled = bl
                End If
                If bl Then
                    ' Element 0 is set to 0 and elements 1 to 3 to the configured colour. The wire
                    ' mesh is then painted and its materials flag cleared.
                    RGBArray(0) = 0
                    RGBArray(1) = CLng(g_RegData.WireWhileWelding)
                    RGBArray(2) = RGBArray(1)
                    RGBArray(3) = RGBArray(1)

                    setColorMaterial(m_TCPFrame(ai, ist, 0).GetChildMesh(0), True, RGBArray, 3)
                    m_TCPFrame(ai, ist, 0).GetChildMesh(0).bUseMaterials = False
                End If

                bs = False
                If srch(ai) Then
                    If g_bTandem(ai) Or (Not g_bTandem(ai) And g_TorchNo(ai) = ist) Then bs = True
                End If
                se = se Or bs
                ' The search colour is applied after the welding colour, so a torch that is both
                ' welding and searching ends with the search colour.
                If bs Then
                    RGBArray(0) = 0
                    RGBArray(1) = CLng(g_RegData.WireWhileSearch)
                    RGBArray(2) = RGBArray(1)
                    RGBArray(3) = RGBArray(1)

                    setColorMaterial(m_TCPFrame(ai, ist, 0).GetChildMesh(0), True, RGBArray, 3)
                    m_TCPFrame(ai, ist, 0).GetChildMesh(0).bUseMaterials = False
                End If
                ' In neither state, the mesh's materials flag is set back.
                If Not bl And Not bs Then
                    m_TCPFrame(ai, ist, 0).GetChildMesh(0).bUseMaterials = True
                End If
            Next ist
        Next ai

        If g_DispCtrl.m_Status Then
            ' The lamps take the combined search and arc flags, collision, the motion and tandem
            ' state of g_CommRobot, and singularity on either robot.
            frmStatus.Instance.SetLamp(se, ar, g_Collision, g_RobotMove(g_CommRobot), g_bTandem(g_CommRobot), g_Singular(0) Or g_Singular(1))
        End If

    End Sub

    Private Sub drawGrid()

        Dim vbDesc As VertexBufferDescription
        Dim pos As Vector3
        Dim stride As Integer
        Dim dxmat As Material
        Dim i As Short
        Dim incolor As Long

        ' The grid, zero lines and axes are all drawn under m_GridTransformMatrix.
        g_d3dDev.SetTransform(TransformType.World, m_GridTransformMatrix)
        ' Len of a Vector3 is the byte size of one position-only vertex, 12 bytes for three
        ' Singles. It is the stride for every buffer here, so each buffer must hold bare positions
        ' matching VertexFormats.Position.
        stride = Len(pos)
        If m_GridVertexBuffer IsNot Nothing Then
            dxmat.DiffuseColor = LONGtoD3DCOLORVALUE(CLng(g_RegData.GridColor))
            dxmat.AmbientColor = dxmat.DiffuseColor
            g_d3dDev.Material = dxmat
            vbDesc = m_GridVertexBuffer.Description
            g_d3dDev.SetStreamSource(0, m_GridVertexBuffer, 0, stride)
            g_d3dDev.VertexFormat = VertexFormats.Position
            ' The line count is buffer size over stride over 2. For example, 2400 bytes / 12 gives
            ' 200 vertices, which is 100 lines.
            g_d3dDev.DrawPrimitives(PrimitiveType.LineList, 0, vbDesc.Size / stride / 2)
        End If

        If m_ZeroVertexBuffer IsNot Nothing Then
            dxmat.DiffuseColor = LONGtoD3DCOLORVALUE(CLng(g_RegData.AxisColor))
            dxmat.AmbientColor = dxmat.DiffuseColor
            g_d3dDev.Material = dxmat
            vbDesc = m_ZeroVertexBuffer.Description
            g_d3dDev.SetStreamSource(0, m_ZeroVertexBuffer, 0, stride)
            g_d3dDev.VertexFormat = VertexFormats.Position
            g_d3dDev.DrawPrimitives(PrimitiveType.LineList, 0, vbDesc.Size / stride / 2)
        End If

        'X、Y、Z 軸の表示
        For i = 0 To 2
            ' Axis materials also set emissive to the same colour. The grid and zero lines, drawn
            ' earlier, keep the default emissive of the fresh dxmat.
            If m_AxisVertexBuffer(i) IsNot Nothing Then
                Select Case i
                    Case 0
                        incolor = &HFFFF0000
                    Case 1
                        incolor = &HFF0000FF
                    Case 2
                        incolor = &HFF00FF00
                End Select

                dxmat.DiffuseColor = LONGtoD3DCOLORVALUE(incolor)
                dxmat.AmbientColor = dxmat.DiffuseColor
                dxmat.EmissiveColor = dxmat.DiffuseColor
                g_d3dDev.Material = dxmat
                vbDesc = m_AxisVertexBuffer(i).Description
                g_d3dDev.SetStreamSource(0, m_AxisVertexBuffer(i), 0, stride)
                g_d3dDev.VertexFormat = VertexFormats.Position

                g_d3dDev.DrawPrimitives(PrimitiveType.LineList, 0, vbDesc.Size / stride / 2)

            End If
        Next i

    End Sub
    Private Sub drawCRuler()
        ' The ruler is drawn only when it is turned on and its vertex buffer exists.
        If Not m_CRuler Then Exit Sub
        If m_CRulerVertexBuffer Is Nothing Then Exit Sub

        Dim pos As Vector3
        Dim stride As Integer
        Dim dxmat As Material

        Dim scale As Single
        Dim transMat As Microsoft.DirectX.Matrix, scaleMat As Microsoft.DirectX.Matrix
        stride = Len(pos)

        ' Both projections translate along X to the eye coordinate minus 1.01 times the near-clip
        ' value. For example, eye 10 and near clip 0.5 give 9.495.
        If g_RegData.Perspective = "True" Then
            'そのまま
            transMat = Microsoft.DirectX.Matrix.Translation(m_ObjectEyePosition(m_Camera, 2) - 1.01F * m_ObjectNearClip(m_Camera, 1), 0, 0)
        Else
            transMat = Microsoft.DirectX.Matrix.Translation(m_ObjectEyePosition(m_Camera, 2) - 1.01F * m_ObjectNearClip(m_Camera, 1), 0, 0)
            ' The orthographic view also scales uniformly by the view width. Multiply(scaleMat,
            ' transMat) applies the scale before the translation.
            scale = m_ObjectWidthOfView(m_Camera, 1)
            scaleMat = Microsoft.DirectX.Matrix.Scaling(scale, scale, scale)
            transMat = Microsoft.DirectX.Matrix.Multiply(scaleMat, transMat)
        End If

        g_d3dDev.SetTransform(TransformType.World, transMat)

        Dim vbDesc As VertexBufferDescription

        dxmat.DiffuseColor = LONGtoD3DCOLORVALUE(CLng(g_RegData.GridColor))
        dxmat.AmbientColor = dxmat.DiffuseColor
        g_d3dDev.Material = dxmat
        vbDesc = m_CRulerVertexBuffer.Description
        g_d3dDev.SetStreamSource(0, m_CRulerVertexBuffer, 0, stride)
        g_d3dDev.VertexFormat = VertexFormats.Position
        ' The ruler is drawn as a line list in the grid colour, with the same stride and line
        ' count formula as drawGrid.
        g_d3dDev.DrawPrimitives(PrimitiveType.LineList, 0, vbDesc.Size / stride / 2)

    End Sub
#Region "#######Frame of Robot Arm########"

#End Region

End Class
