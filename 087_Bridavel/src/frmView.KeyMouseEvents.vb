' Handles keyboard and mouse input for the 3D view form, and sets up its camera parameters and
' three-pane split layout. sceneInit derives camera 0's target, eye distance, field of view and
' clip planes from the box m_Bound(2), copies them to cameras 1 and 2, then calls initData with
' m_Camera set to 1, 2 and finally 0. setMultiView clamps the split point m_ViewCrossPos (in
' twips), hides panes pushed to an edge and lays out the three m_ViewInfo rectangles in pixels.
' MouseMove drags that split point and relays the panes out. MouseDown first points m_Camera at
' the pane under the cursor, then either starts a jog or fills the popup menu. KeyDown and
' MouseDown act only while m_DispStatus is 2.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Microsoft.DirectX
Imports Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes through m_Camera as the index, so the first block fills camera 0, and the three
    ''' initData calls each see a different m_Camera. m_Camera is left at 0 on exit. m_Bound(2) must
    ''' already hold the world box.
    ''' </summary>
    Private Sub sceneInit()
        Dim j As Short

        ' ビューワーのカメラパラメーター初期化
        m_Camera = 0
        Dim offset As Vector3

        ' Centre of the box is min + (max - min) / 2 on each axis, e.g. min.X = -2 and max.X = 6
        ' gives 2.
        offset.X = m_Bound(2).minBox.X + (m_Bound(2).maxBox.X - m_Bound(2).minBox.X) / 2
        offset.Y = m_Bound(2).minBox.Y + (m_Bound(2).maxBox.Y - m_Bound(2).minBox.Y) / 2
        offset.Z = m_Bound(2).minBox.Z + (m_Bound(2).maxBox.Z - m_Bound(2).minBox.Z) / 2
        m_ObjectPosition(m_Camera, 0) = New Vector3(offset.X, offset.Y, offset.Z)

        ' ワールドの最大高さと奥行きの大きいほうをY軸とする
        Dim dy As Single
        Dim dpt As Single
        ' dy is the larger of the Y and Z extents, e.g. Y extent 3 and Z extent 5 give dy = 5.
        dy = m_Bound(2).maxBox.Y - m_Bound(2).minBox.Y
        If m_Bound(2).maxBox.Z - m_Bound(2).minBox.Z > dy Then dy = m_Bound(2).maxBox.Z - m_Bound(2).minBox.Z
        ' ワールドの左右の幅の半分の距離をDepthとする
        dpt = (m_Bound(2).maxBox.X - m_Bound(2).minBox.X) / 2
        ' A registry field of view is used only when it parses as a number, otherwise the D3DUtil
        ' default. Math.Tan below treats it as radians.
        If IsNumeric(g_RegData.FieldOfView) Then
            m_ObjectFieldOfView(m_Camera, 0) = CSng(g_RegData.FieldOfView)
        Else
            m_ObjectFieldOfView(m_Camera, 0) = CSng(D3DUtil.g_fov)
        End If
        ' Distance at which a span of dy fills the vertical field of view: (dy / 2) / tan(fov /
        ' 2). With dy = 5 and fov = π/4 this is 2.5 / 0.4142 ≈ 6.04.
        m_ObjectEyeDistance(m_Camera, 0) = CSng(dy / 2 / Math.Tan(m_ObjectFieldOfView(m_Camera, 0) / 2))
        ' Eye position adds half the X width, e.g. width 8 gives dpt = 4 and an eye position of
        ' about 10.04.
        m_ObjectEyePosition(m_Camera, 0) = m_ObjectEyeDistance(m_Camera, 0) + dpt
        m_Bound(2).rds = m_Bound(2).rds + 1
        ' Near clip is a tenth of the eye distance (6.04 gives 0.604) and is never below 0.01.
        m_ObjectNearClip(m_Camera, 0) = CSng(m_ObjectEyeDistance(m_Camera, 0) / 10)
        If (m_ObjectNearClip(m_Camera, 0) < 0.01#) Then m_ObjectNearClip(m_Camera, 0) = 0.01!

        ' Far clip reaches two radii past the eye distance, using rds after the increment above.
        ' It is never below 100.
        m_ObjectFarClip(m_Camera, 0) = CSng(m_ObjectEyeDistance(m_Camera, 0) + 2 * m_Bound(2).rds)
        If m_ObjectFarClip(m_Camera, 0) < 100 Then m_ObjectFarClip(m_Camera, 0) = 100

        m_ObjectWidthOfView(m_Camera, 0) = dy
        m_ObjectRotation(m_Camera, 0) = New Vector3(0, 0, 0)
        ' Cameras 1 and 2 start as copies of camera 0's slot 0 before their own initData calls
        ' run.
        For j = 1 To 2
            m_ObjectPosition(j, 0) = m_ObjectPosition(m_Camera, 0)
            m_ObjectFieldOfView(j, 0) = m_ObjectFieldOfView(m_Camera, 0)
            m_ObjectEyeDistance(j, 0) = m_ObjectEyeDistance(m_Camera, 0)
            m_ObjectEyePosition(j, 0) = m_ObjectEyePosition(m_Camera, 0)
            m_ObjectNearClip(j, 0) = m_ObjectNearClip(m_Camera, 0)
            m_ObjectFarClip(j, 0) = m_ObjectFarClip(m_Camera, 0)
            m_ObjectWidthOfView(j, 0) = m_ObjectWidthOfView(m_Camera, 0)
            m_ObjectRotation(j, 0) = m_ObjectRotation(m_Camera, 0)
        Next j

        ' ツールのカメラパラメーター初期化
        m_Camera = 1
        ' m_Camera is set before each initData call. Camera 0 comes last, so the normal camera is
        ' current when sceneInit returns.
        initData()
        m_Camera = 2
        initData()

        ' 通常のカメラパラメーター初期化
        m_Camera = 0
        initData()
    End Sub
    ' キーが押されている場合のイベント処理
    Private Sub frmView_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyCode holds the key without modifiers. KeyData \ &H10000 turns the modifier bits into
        ' Shift = 1, Control = 2, Alt = 4, so a value of exactly 2 means Ctrl alone.
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        Dim i, j As Short
        Dim flag As Boolean
        Dim pos As Vector3

        ' The keyboard state is read only to test whether the DirectInput device is still
        ' acquired. On failure a reacquire is tried and any error is swallowed, so key handling
        ' goes on.
        Try
            Dim DiKeys As Microsoft.DirectX.DirectInput.KeyboardState
            DiKeys = m_diDevKeyboard.GetCurrentKeyboardState()
        Catch ex As Exception
            Try
                Call m_diDevKeyboard.Acquire()
            Catch e As Exception
            End Try
            Err.Clear()
        End Try
        ' Runs after the reacquire attempt, so the device is kept acquired even when the view is
        ' in another state.
        If m_DispStatus <> 2 Then Exit Sub
        If Shift = 0 Then
            If KeyCode = System.Windows.Forms.Keys.Escape Then
                m_bJobEdit = False
            End If

            ' While the recorder is shown, Up moves its list with flag True and Down with flag
            ' False. Other keys are ignored here.
            If g_DispCtrl.m_Recorder = True Then
                If (KeyCode = VK_UP Or KeyCode = VK_DOWN) Then
                    If KeyCode = VK_UP Then
                        flag = True
                    Else
                        flag = False
                    End If
                    Call frmRecorder.Instance.MoveListIndex(flag)
                End If
            End If

            ' Enter stores, for robot groups 0 and 1, the origin of the current torch's TCP frame
            ' in that robot's base-frame coordinates, scaled by 1000 (0.25 becomes 250). The
            ' frames are updated first so the transforms are current.
            If KeyCode = System.Windows.Forms.Keys.Enter Then
                For i = 0 To 1
                    If Not m_TCPFrame(i, g_TorchNo(g_CommRobot), 0) Is Nothing Then
                        m_Scene.UpdateFrames()
                        pos = m_TCPFrame(i, g_TorchNo(g_CommRobot), 0).TransformCoord(New Vector3(0, 0, 0))
                        ' The first transform gives the TCP origin in world space, and the inverse
                        ' transform moves it into the robot base frame.
                        pos = m_RobotBaseFrame(i).InverseTransformCoord(pos)
                        m_MemPos(i).rbtpos = Vector3.Scale(pos, 1000)
                        m_MemPos(i).enable = True
                    Else
                        ' With no TCP frame the stored position is marked disabled, but baspos
                        ' below is still copied.
                        m_MemPos(i).enable = False
                    End If
                    For j = 0 To 2
                        ' baspos takes columns 6, 7 and 8 of g_RobotPosition for robot i.
                        m_MemPos(i).baspos(j) = g_RobotPosition(i, j + 6)
                    Next j
                Next i
            End If
        ElseIf Shift = 2 Then
            ' Ctrl+1 to Ctrl+6 select exactly one layer. Ctrl+3 gives i = 3, so m_Layer(2) is True
            ' and the other five are False. Any other Ctrl key leaves i = 0 and changes nothing.
            i = 0
            Select Case KeyCode
                Case System.Windows.Forms.Keys.D1
                    i = 1
                Case System.Windows.Forms.Keys.D2
                    i = 2
                Case System.Windows.Forms.Keys.D3
                    i = 3
                Case System.Windows.Forms.Keys.D4
                    i = 4
                Case System.Windows.Forms.Keys.D5
                    i = 5
                Case System.Windows.Forms.Keys.D6
                    i = 6
                Case Else
            End Select
            If i > 0 Then
                For j = 0 To 5
                    If j = i - 1 Then
                        m_Layer(j) = True
                    Else
                        m_Layer(j) = False
                    End If
                Next j
                ' The menu is refreshed after the layer change so it matches the new m_Layer
                ' values.
                Call changeLayer(False)
                Call refreshMenu()
            End If
        Else
            ' ####とりあえずリターンする
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Limits are in twips: a 50-twip margin from each edge, the top below the main menu and the
    ''' bottom above the status bar. A split point clamped onto a limit hides the panes squeezed
    ''' against that edge.
    ''' </summary>
    Private Sub setMultiView()
        Dim ptMin, ptMax, po As POINTAPI
        Dim i As Short
        Dim vp As Microsoft.DirectX.Direct3D.Viewport
        Dim hr As Integer

        ptMin.X = 50
        ptMin.Y = CInt(50 + PixelsToTwipsY(Me._MainMenu.Height + 1))
        ptMax.X = CInt(PixelsToTwipsX(Me.ClientRectangle.Width) - 50)
        ptMax.Y = CInt(PixelsToTwipsY(Me.ClientRectangle.Height) - 50 - PixelsToTwipsY(stbInfo.Height))
        For i = 0 To 2
            m_ViewInfo(i).disp = True
        Next i
        ' Clamping makes the equality tests below work. A drag to X = 20 becomes 50, which equals
        ' ptMin.X.
        If m_ViewCrossPos.X < ptMin.X Then m_ViewCrossPos.X = ptMin.X
        If m_ViewCrossPos.X > ptMax.X Then m_ViewCrossPos.X = ptMax.X
        If m_ViewCrossPos.Y < ptMin.Y Then m_ViewCrossPos.Y = ptMin.Y
        If m_ViewCrossPos.Y > ptMax.Y Then m_ViewCrossPos.Y = ptMax.Y
        ' In mode "1", pane 0 is on the right and panes 1 and 2 are stacked on the left. The split
        ' at the left limit hides the left column, and at the right limit hides pane 0. At the top
        ' limit pane 1 is hidden, and at the bottom limit pane 2.
        If g_RegData.MultiViewMode = "1" Then
            If m_ViewCrossPos.X = ptMin.X Then
                m_ViewInfo(1).disp = False
                m_ViewInfo(2).disp = False
            End If
            If m_ViewCrossPos.X = ptMax.X Then
                m_ViewInfo(0).disp = False
            End If
            If m_ViewCrossPos.Y = ptMin.Y Then
                m_ViewInfo(1).disp = False
            End If
            If m_ViewCrossPos.Y = ptMax.Y Then
                m_ViewInfo(2).disp = False
            End If
            po.X = CInt(TwipsToPixelsX(m_ViewCrossPos.X))
            po.Y = CInt(TwipsToPixelsX(m_ViewCrossPos.Y))
            ' The rectangles are in pixels, with a one-pixel gap at each split. For an 800x600
            ' window with po = (300, 200), pane 0 is (301, 0) 499x600, pane 1 is (0, 0) 300x199
            ' and pane 2 is (0, 200) 300x400.
            With m_ViewInfo(0)
                .st.X = po.X + 1
                .st.Y = 0
                .wh.X = g_lWindowWidth - po.X - 1
                .wh.Y = g_lWindowHeight
            End With
            With m_ViewInfo(1)
                .st.X = 0
                .st.Y = 0
                .wh.X = po.X
                .wh.Y = po.Y - 1
            End With
            With m_ViewInfo(2)
                .st.X = 0
                .st.Y = po.Y
                .wh.X = po.X
                .wh.Y = g_lWindowHeight - po.Y
            End With
        Else
            ' In the other mode the columns swap. Pane 0 is on the left and is hidden at the left
            ' limit, while panes 1 and 2 sit on the right and are hidden at the right limit.
            If m_ViewCrossPos.X = ptMin.X Then
                m_ViewInfo(0).disp = False
            End If
            If m_ViewCrossPos.X = ptMax.X Then
                m_ViewInfo(1).disp = False
                m_ViewInfo(2).disp = False
            End If
            If m_ViewCrossPos.Y = ptMin.Y Then
                m_ViewInfo(1).disp = False
            End If
            If m_ViewCrossPos.Y = ptMax.Y Then
                m_ViewInfo(2).disp = False
            End If
            po.X = CInt(TwipsToPixelsX(m_ViewCrossPos.X))
            po.Y = CInt(TwipsToPixelsX(m_ViewCrossPos.Y))
            ' Pane 0 spans the full height left of the split. Panes 1 and 2 share the right
            ' column, divided at po.Y.
            With m_ViewInfo(0)
                .st.X = 0
                .st.Y = 0
                .wh.X = po.X - 1
                .wh.Y = g_lWindowHeight
            End With
            With m_ViewInfo(1)
                .st.X = po.X
                .st.Y = 0
                .wh.X = g_lWindowWidth - po.X
                .wh.Y = po.Y - 1
            End With
            With m_ViewInfo(2)
                .st.X = po.X
                .st.Y = po.Y
                .wh.X = g_lWindowWidth - po.X
                .wh.Y = g_lWindowHeight - po.Y
            End With
        End If
        ' Aspect is width / height for every pane, hidden ones included, e.g. 300 / 199 ≈ 1.51.
        For i = 0 To 2
            With m_ViewInfo(i)
                .aspect = .wh.X / .wh.Y
            End With
        Next i

        ' The viewport spans the whole window rather than one pane when D3DUtil_ClearAll is
        ' called.
        vp.X = 0
        vp.Y = 0
        vp.Width = g_lWindowWidth
        vp.Height = g_lWindowHeight
        vp.MinZ = 0
        vp.MaxZ = 1.0!
        g_d3dDev.Viewport = vp
        hr = -1
        Call D3DUtil_ClearAll(GetSysColorValue(hr))
    End Sub
    ' マウスクリックのMouseDownイベントで、マウスオペレーションを
    ' 開始する
    Private Sub frmView_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' The context menu is detached on every press, so a right click shows nothing unless the
        ' popup is attached and shown explicitly at the end.
        Me.ContextMenuStrip = Nothing
        ' MouseButtons values divided by &H100000 give Left = 1, Right = 2 and Middle = 4.
        ' Coordinates go to twips so they can be compared with m_ViewCrossPos.
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = PixelsToTwipsY(eventArgs.Y)
        Dim fwd, i As Short
        Dim ptWnd As POINTAPI
        Dim v2 As Vector2
        Dim pobj As CD3DFrame = Nothing
        Dim oName As String = ""
        Dim pos, pos2 As Vector3
        Dim flgButtonEnable(6) As Boolean
        Dim cam As Integer
        Dim vec(1) As Vector3
        Dim pos3 As Vector3
        Dim strCreoRobName As String

        ' The button is recorded even when the display status ends the handler on the next line.
        m_MouseButton = Button
        If m_DispStatus <> 2 Then Exit Sub
        ' cam keeps the previous camera so the middle-button path can tell whether the click moved
        ' to another pane. The pane test mirrors the setMultiView layout. A click exactly on the
        ' vertical split goes to the left column in mode "1" and to the right column otherwise.
        cam = m_Camera
        If g_RegData.MultiViewMode = "1" Then
            If X > m_ViewCrossPos.X Then
                m_Camera = m_ViewInfo(0).camera
            Else
                If Y < m_ViewCrossPos.Y Then
                    m_Camera = m_ViewInfo(1).camera
                Else
                    m_Camera = m_ViewInfo(2).camera
                End If
            End If
        Else
            If X < m_ViewCrossPos.X Then
                m_Camera = m_ViewInfo(0).camera
            Else
                If Y < m_ViewCrossPos.Y Then
                    m_Camera = m_ViewInfo(1).camera
                Else
                    m_Camera = m_ViewInfo(2).camera
                End If
            End If
        End If

        ' Same reacquire-and-ignore pattern as for the keyboard, here for the mouse device.
        Try
            Dim DiMouse As Microsoft.DirectX.DirectInput.MouseState
            DiMouse = m_diDevMouse.CurrentMouseState
        Catch ex As Exception
            Try
                Call m_diDevMouse.Acquire()
            Catch e As Exception
            End Try
            Err.Clear()
        End Try

        If g_CheckCollision Then Exit Sub
        If Not g_SearchOn(0) And Not g_SearchOn(1) And Not m_bJobEdit Then
            ' A jog starts on the left button (bit 1) held with any of Shift, Ctrl or Alt (mask
            ' 7), and not while the robot is moving. Each cursor API returns 0 on failure, which
            ' ends the handler. The undo position is saved before picking.
            If m_JogInfo.enable And (Button And 1) <> 0 And (Shift And 7) <> 0 Then
                If g_RobotMove(g_CommRobot) Then
                    Exit Sub
                End If
                If GetCursorPos(m_CursorPos) = 0 Then Exit Sub
                ptWnd = m_CursorPos
                If ScreenToClient(Me.Handle.ToInt32, ptWnd) = 0 Then Exit Sub
                g_CommRemote(g_CommRobot).SaveUndoPosition()
                v2 = New Vector2(ptWnd.X, ptWnd.Y)
                If (pickObject(pobj, oName, pos, pos2, v2, False, True, fwd, False)) Then
                    If fwd = 0 Then
                        ' Finds the picked part's index by name. If no name matches, fwd ends past
                        ' UBound and the handler exits.
                        For fwd = 0 To UBound(g_PartsInfo)
                            If g_PartsInfo(fwd).objname = oName Then Exit For
                        Next fwd
                        If fwd > UBound(g_PartsInfo) Then Exit Sub
                        m_JogInfo.mode = 0
                        ' Scans the parts after the picked one while mount is non-zero, stopping
                        ' at the first axis part (atr 1 or 2, axis 1-6). At an atr 4 or 6 part
                        ' with a TCP frame, a picked point within 0.15 of that TCP origin selects
                        ' mode 2. For example, a TCP at (1,0,0) and pos at (1.1,0,0) are 0.1
                        ' apart.
                        For i = fwd + 1 To UBound(g_PartsInfo)
                            With g_PartsInfo(i)
                                If .mount = 0 Then Exit For
                                If (.atr = 1 Or .atr = 2) And .axis >= 1 And .axis <= 6 Then Exit For
                                If .atr = 4 Or .atr = 6 Then
                                    If Not m_TCPFrame(.ctrlgrp - 1, .trch, 0) Is Nothing Then
                                        pos3 = New Vector3(0, 0, 0)
                                        pos3 = m_TCPFrame(.ctrlgrp - 1, .trch, 0).TransformCoord(pos3)
                                        pos3 = m_Scene.InverseTransformCoord(pos3)
                                        pos3 = Vector3.Subtract(pos3, pos)
                                        If Vector3.Length(pos3) < 0.15 Then
                                            m_JogInfo.mode = 2
                                            m_JogInfo.pointer = System.Windows.Forms.Cursors.SizeAll
                                        End If
                                        Exit For
                                    End If
                                End If
                            End With
                        Next i
                        If m_JogInfo.mode = 0 Then
                            ' If mode 2 was not chosen, walks back from the picked part to the
                            ' nearest axis part, which gives mode 1. On axis 6, a point within
                            ' 0.15 of the group's torch-0 TCP upgrades it to mode 2.
                            For i = fwd To 0 Step -1
                                With g_PartsInfo(i)
                                    If (.atr = 1 Or .atr = 2) And .axis >= 1 And .axis <= 6 Then
                                        m_JogInfo.mode = 1
                                        If .axis = 6 Then
                                            If Not m_TCPFrame(.ctrlgrp - 1, 0, 0) Is Nothing Then
                                                pos3 = New Vector3(0, 0, 0)
                                                pos3 = m_TCPFrame(.ctrlgrp - 1, 0, 0).TransformCoord(pos3)
                                                pos3 = m_Scene.InverseTransformCoord(pos3)
                                                pos3 = Vector3.Subtract(pos3, pos)
                                                If Vector3.Length(pos3) < 0.15 Then
                                                    m_JogInfo.mode = 2
                                                    m_JogInfo.pointer = System.Windows.Forms.Cursors.SizeAll
                                                    Exit For
                                                End If
                                            End If
                                        End If
                                        ' For atr 1 the drag direction is the cross product of
                                        ' (picked point - axis point) with the axis direction, so
                                        ' it is tangent to the rotation. For atr 2 it is the axis
                                        ' direction itself.
                                        If .atr = 1 Then
                                            vec(0) = m_MyFrame(i).TransformCoord(.pos) ' 針の位置
                                            vec(1) = m_Scene.TransformCoord(pos) ' 部品上の点
                                            vec(0) = Vector3.Subtract(vec(1), vec(0))
                                            vec(1) = m_MyFrame(i).TransformNormal(.vec) ' 針の向き
                                            vec(0) = Vector3.Cross(vec(0), vec(1))
                                        Else
                                            vec(0) = m_MyFrame(i).TransformNormal(.vec) ' 針の向き
                                        End If
                                        ' X is dropped before normalizing, and the screen drag
                                        ' vector is taken as (Z, Y).
                                        vec(0).X = 0 'X方向は考えない
                                        vec(0) = Vector3.Normalize(vec(0))
                                        m_JogInfo.vec = New Vector2(vec(0).Z, vec(0).Y)
                                        ' Atn2's result is converted to degrees with 180 / π and
                                        ' folded into -90..90, so 135 becomes -45 and picks
                                        ' SizeNWSE. Case ranges are inclusive and the first match
                                        ' wins, so -22.5 maps to SizeNWSE and 22.5 to SizeWE.
                                        Dim fitAng As Single = Atn2(m_JogInfo.vec.Y, m_JogInfo.vec.X) * 180 / 3.1415926535897
                                        If (fitAng > 90) Then fitAng = fitAng - 180
                                        If (fitAng < -90) Then fitAng = fitAng + 180
                                        Select Case fitAng
                                            Case -67.5 To -22.5
                                                m_JogInfo.pointer = System.Windows.Forms.Cursors.SizeNWSE
                                            Case -22.5 To 22.5
                                                m_JogInfo.pointer = System.Windows.Forms.Cursors.SizeWE
                                            Case 22.5 To 67.5
                                                m_JogInfo.pointer = System.Windows.Forms.Cursors.SizeNESW
                                            Case Else
                                                m_JogInfo.pointer = System.Windows.Forms.Cursors.SizeNS
                                        End Select
                                        Exit For
                                    ' A part with mount = 0 ends the backward walk without setting
                                    ' a mode.
                                    ElseIf .mount = 0 Then
                                        Exit For
                                    End If
                                End With
                            Next i
                        End If
                        ' moto records the mode chosen at press time. frameNo is the part index
                        ' where the deciding scan stopped.
                        If m_JogInfo.mode <> 0 Then
                            With m_JogInfo
                                .moto = .mode
                                .frameNo = i
                                System.Windows.Forms.Cursor.Current = .pointer
                            End With
                        End If
                    End If
                End If
            ElseIf (Button And 4) = 4 Then
                ' 中ボタンを押された場合

                If m_Camera <> cam Then
                    ' The view is re-rendered when the click moved to another pane's camera,
                    ' before picking against it.
                    Call rendering()
                End If
                If GetCursorPos(m_CursorPos) = 0 Then Exit Sub
                ptWnd = m_CursorPos
                If ScreenToClient(Me.Handle.ToInt32, ptWnd) = 0 Then Exit Sub
                v2 = New Vector2(ptWnd.X, ptWnd.Y)
                ' Flag meanings: 6 means fwd = 0; 0 means fwd < 10000 and the current torch's TCP
                ' frame exists; 1 means fwd is between 1 and 9999, which also stores m_CursorMrk;
                ' 3 means that value differs from m_MrkIndex; 2 means fwd = 0.
                If (pickObject(pobj, oName, pos, pos2, v2, False, True, fwd, True)) Then
                    If fwd = 0 Then
                        flgButtonEnable(6) = True
                    End If
                    If (fwd < 10000) And Not m_TCPFrame(g_CommRobot, g_TorchNo(g_CommRobot), 0) Is Nothing Then
                        flgButtonEnable(0) = True
                    End If
                    If (fwd > 0) And (fwd < 10000) Then
                        flgButtonEnable(1) = True
                        m_CursorMrk = fwd
                        If fwd <> m_MrkIndex Then flgButtonEnable(3) = True
                    End If
                    If (fwd = 0) Then
                        flgButtonEnable(2) = True
                    Else
                        flgButtonEnable(2) = False
                    End If
                End If
                ' Flag 4 needs the Marking registry value to be "True" and marks to be displayed.
                If g_RegData.Marking = "True" And m_bDispMark Then
                    flgButtonEnable(4) = True
                Else
                    flgButtonEnable(4) = False
                End If

                'パーツの名称チェック
                If (pickObject(pobj, oName, pos, pos2, v2, True, False, 0, False)) Then
                    ' Set when the second pickObject call, made with different arguments,
                    ' succeeds. The parts-name items below use the oName it leaves.
                    flgButtonEnable(5) = True
                End If

                ' The robot-dependent items are disabled first and re-enabled only when
                ' GetRobotPosition(True) succeeds. Each one then takes remoteMove's result for its
                ' numeric argument. Items 2-6 and 8 also need flag 0.
                _mnSubPopup_0.Enabled = flgButtonEnable(6)
                _mnSubPopup_4.Visible = g_LaserSensorInfo(g_CommRobot).attach
                _mnSubPopup_2.Enabled = False
                _mnSubPopup_3.Enabled = False
                _mnSubPopup_4.Enabled = False
                _mnSubPopup_5.Enabled = False
                _mnSubPopup_6.Enabled = False
                _mnSubPopup_7.Enabled = False
                _mnSubPopup_8.Enabled = False
                _mnSubPopup_9.Enabled = False
                _mnSubPopup_10.Enabled = False

                With g_CommRemote(g_CommRobot)
                    If .GetRobotPosition(True) Then
                        ' The cross cursor shows during the remoteMove checks and is reset to
                        ' default afterwards.
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Cross
                        If flgButtonEnable(0) Then
                            _mnSubPopup_2.Enabled = remoteMove(True, False, 0)
                            _mnSubPopup_3.Enabled = remoteMove(True, True, 0)
                            If _mnSubPopup_4.Visible Then
                                _mnSubPopup_4.Enabled = remoteMove(True, False, 31)
                            End If
                            _mnSubPopup_5.Enabled = remoteMove(True, False, 12)
                            _mnSubPopup_6.Enabled = remoteMove(True, False, 13)
                            _mnSubPopup_8.Enabled = remoteMove(True, False, 1)
                        End If
                        _mnSubPopup_7.Enabled = remoteMove(True, False, 15)
                        _mnSubPopup_9.Enabled = remoteMove(True, False, 21)
                        _mnSubPopup_10.Enabled = remoteMove(True, False, 22)
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    End If
                End With
                ' Undo is offered only while the remote reports a saved undo position, such as the
                ' one jogging saves.
                _mnSubPopup_11.Enabled = g_CommRemote(g_CommRobot).bUndoPos
                _mnSubPopup_13.Enabled = flgButtonEnable(3)
                _mnSubPopup_14.Enabled = flgButtonEnable(4)
                _mnSubPopup_15.Enabled = flgButtonEnable(1)

                _mnSub2Mark_2.Enabled = flgButtonEnable(2)
                _mnSub2Mark_4.Enabled = flgButtonEnable(3)

                _mnSub2Mark_6.Enabled = m_CRuler
                _mnSub2Mark_7.Enabled = m_CRuler

                _mnSub2Mark_9.Enabled = flgButtonEnable(3)

                _mnSubPopup_17.Enabled = flgButtonEnable(2)

                If flgButtonEnable(5) Then
                    _mnSubPopup_19.Enabled = True
                    m_CursorName = oName

                    ' The picked name is passed to the display-mode form when an instance exists,
                    ' and to the select-parts form only while it is visible.
                    If Not frmDisplayMode.Instance Is Nothing Then
                        frmDisplayMode.Instance.SelPartsName = m_CursorName
                    End If
                    '選択中フォームの表示
                    If frmSelectParts.Instance.Visible Then
                        frmSelectParts.Instance.SetParts = m_CursorName
                    End If


                    _mnSub2PartsName_2.Enabled = True
                    ' In make mode, _mnSub2PartsName_2 stays enabled only when the name starts
                    ' with ROBOT (edtType 0) or WORK otherwise. InStr with Text compare returns 1
                    ' only for a prefix match, ignoring case.
                    If g_DispCtrl.m_Make Then
                        '現ロボットベース○○ので始まるもの
                        If g_ModelPath.edtType = 0 Then
                            strCreoRobName = "ROBOT"
                        Else
                            strCreoRobName = "WORK"
                        End If
                        If InStr(1, oName, strCreoRobName, CompareMethod.Text) <> 1 Then
                            _mnSub2PartsName_2.Enabled = False
                        End If

                    End If

                    _mnSub2PartsName_0.Text = oName
                Else
                    _mnSubPopup_19.Enabled = False
                End If


                'WELD
                If (oName.IndexOf(WELD_CREO_ID_NAME) >= 0) Then
                Else
                    ' The popup is shown at the click point unless oName contains
                    ' WELD_CREO_ID_NAME. String.IndexOf is case-sensitive, unlike the file's
                    ' Option Compare Text.
                    Me.ContextMenuStrip = _PopupMenu
                    Me.ContextMenuStrip.Show(Me, eventArgs.X, eventArgs.Y)
                End If
            End If
        End If
    End Sub

    ' マウスでそのオブジェクトの上に乗ったことがわかったときに
    ' 表示する情報をステータスバーに表示する
    Private Sub frmView_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' The same button, modifier and twip conversions as MouseDown, so Button = 1 means the
        ' left button alone.
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = PixelsToTwipsY(eventArgs.Y)

        If g_CheckCollision Then Exit Sub
        ' While hovering with no buttons or modifiers, m_ViewMode becomes 1 near the horizontal
        ' split (only on the side holding panes 1 and 2), plus 2 near the vertical split, each
        ' within 100 twips. With the split at (3000, 2000) and the mouse at (3050, 2040) outside
        ' mode "1", both tests pass, giving 3 and SizeAll.
        If Button = 0 And Shift = 0 Then
            m_ViewMode = 0
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Dim ptMin, ptMax As POINTAPI
            ptMin.X = CInt(m_ViewCrossPos.X - 100)
            ptMax.X = CInt(m_ViewCrossPos.X + 100)
            ptMin.Y = CInt(m_ViewCrossPos.Y - 100)
            ptMax.Y = CInt(m_ViewCrossPos.Y + 100)
            If Y > ptMin.Y And Y < ptMax.Y Then
                If g_RegData.MultiViewMode = "1" Then
                    If X < m_ViewCrossPos.X Then
                        m_ViewMode = 1
                    End If
                Else
                    If X > m_ViewCrossPos.X Then
                        m_ViewMode = 1
                    End If
                End If
            End If
            If X > ptMin.X And X < ptMax.X Then
                m_ViewMode = CShort(m_ViewMode + 2)
            End If
            Select Case m_ViewMode
                Case 0
                    'Nop
                Case 1
                    Me.Cursor = System.Windows.Forms.Cursors.SizeNS
                Case 2
                    Me.Cursor = System.Windows.Forms.Cursors.SizeWE
                Case 3
                    Me.Cursor = System.Windows.Forms.Cursors.SizeAll
            End Select
        End If
        ' m_ViewMode is updated only while hovering, so a left-button drag keeps the mode chosen
        ' just before the press. setMultiView clamps the new split point and lays the panes out
        ' again.
        If m_ViewMode > 0 Then
            If Button = 1 And Shift = 0 Then
                Select Case m_ViewMode
                    Case 1
                        m_ViewCrossPos.Y = CInt(Y)
                    Case 2
                        m_ViewCrossPos.X = CInt(X)
                    Case 3
                        m_ViewCrossPos.X = CInt(X)
                        m_ViewCrossPos.Y = CInt(Y)
                End Select
                Call setMultiView()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns False when the robot group has no base frame or no TCP frame. Otherwise it runs
    ''' detectTouch with the world transform reset to identity. Slot 1 of the TCP frame being
    ''' Enabled afterwards shows the APstr30002 message and returns False, and any other outcome
    ''' returns True.
    ''' </summary>
    Public Function IsTouchWork() As Boolean
        IsTouchWork = False
        If m_RobotBaseFrame(g_RobotGroup) Is Nothing Then Exit Function
        If m_TCPFrame(g_RobotGroup, g_TorchNo(g_RobotGroup), 0) Is Nothing Then Exit Function

        g_d3dDev.SetTransform(Microsoft.DirectX.Direct3D.TransformType.World, g_identityMatrix)
        detectTouch()
        If m_TCPFrame(g_RobotGroup, g_TorchNo(g_RobotGroup), 1).Enabled Then
            MsgBox(GetResStr("APstr30002"), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "actSearch")
        Else
            IsTouchWork = True
        End If
    End Function

End Class
