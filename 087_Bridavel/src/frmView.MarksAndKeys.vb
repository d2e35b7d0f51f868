' Creates marks on picked model surfaces, loads soft limits for the external axes, and turns one
' keyboard snapshot into view and display changes. The midpoint and pitch-weld routines convert
' m_CursorPos to client pixels and pick a surface point through pickObject. They measure from
' g_InputMrkPosition and attach new marks to the frame of m_MrkInfo(m_MrkIndex). The centre-ruler
' routine instead projects fixed points near the near clip plane to the screen and picks under
' them. keyInput is meant to be called repeatedly with an elapsed time tim: a static flag per key
' makes toggles fire once per press, while held keys move, rotate, zoom or clip the camera
' selected by m_Camera in proportion to tim.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Imports Microsoft.DirectX.Direct3D
Imports Microsoft.DirectX
Imports Microsoft.DirectX.DirectInput
Partial Friend Class frmView
    Inherits System.Windows.Forms.Form


#Region "変数定義"
    '***********************************************************************
    '　　定数定義(Win32API)
    '***********************************************************************
    '********************************************************************************
    '　　変数定義
    '********************************************************************************
    '### 001 upd-s
    '### 001 upd-e
#End Region

    ' 前回マーク位置とピック位置の中点にマークを作成
    Private Sub markMedian()
        Dim index As Short
        Dim pt As POINTAPI
        Dim screenPos As Vector2
        Dim frame As CD3DFrame = Nothing
        Dim meshName As String = ""
        pt = m_CursorPos
        ' ScreenToClient turns the saved screen cursor position into client pixels; a zero return
        ' means the conversion failed, so no mark is made.
        If ScreenToClient(Me.Handle.ToInt32(), pt) = 0 Then Exit Sub
        screenPos = New Vector2(pt.X, pt.Y)
        Dim pickPos As Vector3, pickNormal As Vector3, midPos As Vector3
        ' Only a pick whose returned index lies in 1..9999 is used; any other index, or a missed
        ' pick, creates nothing.
        If pickObject(frame, meshName, pickPos, pickNormal, screenPos, False, True, index, False) Then
            If index > 0 And index < 10000 Then
                ' Midpoint of the previous mark and the pick, e.g. previous (0,0,0) and pick
                ' (2,4,0) give (1,2,0).
                midPos = Vector3.Add(g_InputMrkPosition, pickPos)
                midPos = Vector3.Scale(midPos, 0.5F)
                ' The new mark goes on the frame of the current mark, not on the frame that was
                ' picked.
                frame = m_MrkInfo(m_MrkIndex).rframe
                ' The mark type is 0 when the pick returned no mesh name and 1 otherwise.
                If meshName = "" Then
                    createMark(frame, midPos, 0, "")
                Else
                    createMark(frame, midPos, 1, "")
                End If
            End If
        End If
        ' When the registry setting markName is "True", m_MarkText is flagged to ask for a name
        ' for the new mark.
        If g_RegData.markName = "True" Then m_MarkText.inquiry = True
    End Sub

    ' センターライン上のワーク位置にマークを作成
    Private Sub markCRuler(ByRef typ As Short)
        Dim idx As Short
        Dim dist As Single, halfWidth As Single
        Dim hit(3) As Boolean
        Dim midDone As Boolean
        Dim worldPts() As Vector3, screenPts() As Vector3
        Dim midPos As Vector3
        Dim frame As CD3DFrame = Nothing
        Dim meshName As String = ""
        ' The ruler points sit at 1.01 times the near clip distance back from the eye value, just
        ' beyond the near plane, so they stay visible when projected.
        dist = m_ObjectEyePosition(m_Camera, 2) - 1.01 * m_ObjectNearClip(m_Camera, 1)
        ' Half the cross size scales with the near clip and the field-of-view ratio (the /0.1*0.1
        ' cancels out), e.g. near 1 and equal fields of view give 0.101.
        halfWidth = 0.101F * m_ObjectNearClip(m_Camera, 1) / 0.1 * 0.1 * m_ObjectFieldOfView(m_Camera, 0) / mc_FieldOfView
        Dim pickPos As Vector3, pickNormal As Vector3
        Dim screenPos As Vector2
        Dim projMat As Matrix, viewMat As Matrix
        Dim vp As Viewport = g_d3dDev.Viewport
        viewMat = g_d3dDev.GetTransform(TransformType.View)
        projMat = g_d3dDev.GetTransform(TransformType.Projection)
        ' typ 0 picks under the centre point only; any other value picks under four points at
        ' ±halfWidth on Y and on Z.
        If typ = 0 Then
            ReDim worldPts(0)
            ReDim screenPts(0)
            worldPts(0) = New Vector3(dist, 0.0F, 0.0F)
            ' Projection with the identity world matrix gives screen pixel coordinates; only X and
            ' Y are used for the pick.
            screenPts(0) = Vector3.Project(worldPts(0), vp, projMat, viewMat, g_identityMatrix)
            screenPos = New Vector2(screenPts(0).X, screenPts(idx).Y)
            If pickObject(frame, meshName, pickPos, pickNormal, screenPos, False, False, 0, False) Then
                createMark(frame, pickPos, 1, "")
            End If
        Else
            ReDim worldPts(3)
            ReDim screenPts(3)
            worldPts(0) = New Vector3(dist, halfWidth, 0.0F)
            worldPts(1) = New Vector3(dist, -halfWidth, 0.0F)
            worldPts(2) = New Vector3(dist, 0.0F, halfWidth)
            worldPts(3) = New Vector3(dist, 0.0F, -halfWidth)
            For idx = 0 To 3
                screenPts(idx) = Vector3.Project(worldPts(idx), vp, projMat, viewMat, g_identityMatrix)
                screenPos = New Vector2(screenPts(idx).X, screenPts(idx).Y)
                If pickObject(frame, meshName, pickPos, pickNormal, screenPos, False, False, 0, False) Then
                    hit(idx) = True
                    createMark(frame, pickPos, 1, "")
                    ' The projected point is replaced by the real surface hit, so the midpoint is
                    ' taken between hits on the model.
                    worldPts(idx) = pickPos
                    If Not midDone Then
                        ' And binds tighter than Or here: a midpoint is made for the Y pair (0,1)
                        ' or the Z pair (2,3) when both points hit, and only once. For example, if
                        ' point 0 misses, the midpoint comes from points 2 and 3.
                        If idx = 1 And hit(0) Or idx = 3 And hit(2) Then
                            midPos = New Vector3(0.0F, 0.0F, 0.0F)
                            midPos = Vector3.Add(midPos, worldPts(idx - 1))
                            midPos = Vector3.Add(midPos, worldPts(idx))
                            midPos = Vector3.Scale(midPos, 0.5F)
                            createMark(frame, midPos, 1, "")
                            midDone = True
                        End If
                    End If
                End If
            Next
        End If
        ' The arrays are shrunk back to one element before leaving.
        ReDim worldPts(0)
        ReDim screenPts(0)
    End Sub

    ' 前回マーク位置からピック位置までピッチ溶接のマークを作成
    Private Sub markPitchWeld()
        Dim num As Short
        Dim pt As POINTAPI
        Dim screenPos As Vector2
        Dim frame As CD3DFrame = Nothing
        Dim meshName As String = ""
        pt = m_CursorPos
        If ScreenToClient(Me.Handle.ToInt32(), pt) = 0 Then Exit Sub
        screenPos = New Vector2(pt.X, pt.Y)
        Dim pickPos As Vector3, pickNormal As Vector3
        Dim markIdx As Short, markType As Short
        Dim startPos As Vector3, dir As Vector3
        Dim length As Single
        Dim isWeld As Boolean
        Dim interval As Single, weldLen As Single, pos As Single
        Dim markPos As Vector3
        If pickObject(frame, meshName, pickPos, pickNormal, screenPos, False, True, num, False) Then
            ' Same index range as in markMedian; other picks produce no marks and skip the dialog.
            If num > 0 And num < 10000 Then
                markIdx = m_MrkIndex
                startPos = g_InputMrkPosition
                dir = Vector3.Subtract(pickPos, startPos)
                length = Vector3.Length(dir)
                ' A pick within 0.001 of the previous mark is ignored, which keeps the normalising
                ' division below from using a zero length.
                If length > 0.001F Then
                    dir = Vector3.Scale(dir, 1.0F / length)
                    frame = m_MrkInfo(m_MrkIndex).rframe
                    If meshName = "" Then
                        markType = 0
                    Else
                        markType = 1
                    End If
                    Dim dlg As frmMarkPitch = frmMarkPitch.Instance
                    ' The modal pitch dialog supplies the weld length and either an interval or a
                    ' weld count; when it is closed without setting, the routine exits before the
                    ' markName check.
                    dlg.ShowDialog()
                    If Not dlg.bSet Then Exit Sub
                    weldLen = dlg.WeldLen
                    ' In count mode the interval spreads num welds over the line, e.g. length 10,
                    ' weld 1, num 3 gives interval (10-3+0.0001)/2 = 3.50005.
                    If dlg.bInt Then
                        interval = dlg.WeldInt
                    Else
                        num = dlg.WeldNum
                        If num = 1 Then
                            ' With one weld, or when the welds do not fit (negative interval), the
                            ' weld length is set just past the line length, so the first step ends
                            ' the loop and no mark is created.
                            weldLen = length + 0.0001F
                        Else
                            interval = (length - weldLen * num + 0.0001) / (num - 1.0F)
                            If interval < 0.0F Then weldLen = length + 0.0001F
                        End If
                    End If
                    dlg = Nothing
                    isWeld = True
                    pos = 0.0F
                    ' Steps alternate between weld length and interval, marking each end that
                    ' falls before the line length. With the example above, marks land at 1,
                    ' 4.50005, 5.50005 and 9.0001, and the step to 10.0001 stops the loop. The
                    ' start point and the picked point get no mark here.
                    Do
                        If isWeld Then
                            pos += weldLen
                        Else
                            pos += interval
                        End If
                        isWeld = Not isWeld
                        If pos < length Then
                            markPos = Vector3.Scale(dir, pos)
                            markPos = Vector3.Add(markPos, startPos)
                            createMark(frame, markPos, markType, "")
                        End If
                    Loop While pos < length
                End If
            End If
        End If
        If g_RegData.markName = "True" Then m_MarkText.inquiry = True
    End Sub

    ' 外部軸のソフトリミット設定
    Private Sub setExtLimit()
        Dim axis As Short
        Dim tmp As Single
        Dim robot As Short
        ' Limits are loaded for robots 0 and 1, skipping any robot whose remote connection is
        ' open.
        For robot = 0 To 1
            If Not g_CommRemote(robot).bOpen Then
                For axis = 0 To 2
                    ' External axes sit at attribute indices 6..8, and their registry entries are
                    ' numbered axis+3*robot, e.g. robot 1, axis 2 reads entry 5 into attribute (1,
                    ' 8).
                    With g_RobotAttribute(robot, axis + 6)
                        If g_RegData.SoftlimitCheck(axis + 3 * robot) = "True" Then
                            .limitCheck = True
                            .min = CSng(g_RegData.SoftlimitMin(axis + 3 * robot))
                            .max = CSng(g_RegData.SoftlimitMax(axis + 3 * robot))
                            ' Reversed limits are swapped, so min 100 and max -50 become -50..100.
                            If .min > .max Then
                                tmp = .min
                                .min = .max
                                .max = tmp
                            End If
                        Else
                            .limitCheck = False
                        End If
                    End With
                Next
            End If
        Next
    End Sub

    ' キーボード入力処理
    Private Sub keyInput(ByRef tim As Integer)
        ' Static flags keep each key's down state between calls, so the toggle actions below run
        ' on the press edge only, not on every poll while the key is held.
        Static keyFlag(24) As Boolean
        Dim i As Integer, j As Integer
        Dim speed(4) As Single
        Dim factor As Single
        Dim tcpPos As Vector3
        Dim ret As Short
        Dim mtrl As Material
        Dim ambient As ColorValue
        Dim kbState As KeyboardState
        Try
            ' Every error in the body, including a failed keyboard read, is caught and ignored, so
            ' that call simply does nothing.
            kbState = m_diDevKeyboard.GetCurrentKeyboardState()
            If kbState(Key.Home) Then
                If Not keyFlag(21) Then
                    initData()
                    keyFlag(21) = True
                End If
            Else
                keyFlag(21) = False
            End If
            If kbState(Key.End) Then
                If Not keyFlag(22) Then
                    ' End turns the camera around by adding π to the Y rotation, then passes the
                    ' result through getDirectionAngle with mode 0.
                    m_ObjectRotation(m_Camera, 1).Y = getDirectionAngle(0, m_ObjectRotation(m_Camera, 1).Y + 3.1415926535897)
                    keyFlag(22) = True
                End If
            Else
                keyFlag(22) = False
            End If
            If kbState(Key.Tab) Then
                If Not keyFlag(14) And Not keyFlag(14) Then
                    For i = 0 To 2
                        ' Tab shifts the camera of each of the three views to the next one,
                        ' cycling 0→1→2→0.
                        m_ViewInfo(i).camera = (m_ViewInfo(i).camera + 1) Mod 3
                    Next
                    keyFlag(14) = True
                End If
            Else
                keyFlag(14) = False
            End If
            If kbState(Key.Insert) Then
                If Not keyFlag(19) Then
                    ' Insert toggles the view lock. When the lock turns on, it records the current
                    ' robot, and Shift also locks rotation.
                    m_ObjectViewLock(m_Camera, 1) = Not m_ObjectViewLock(m_Camera, 1)
                    If m_ObjectViewLock(m_Camera, 1) Then
                        m_ObjectViewLockRobot(m_Camera) = g_CommRobot
                        If kbState(Key.LeftShift) Or kbState(Key.RightShift) Then
                            m_ObjectViewLockRot(m_Camera) = True
                        Else
                            m_ObjectViewLockRot(m_Camera) = False
                        End If
                    End If
                    keyFlag(19) = True
                End If
            Else
                keyFlag(19) = False
            End If
            ' Delete locks the view only while held; the release clears the lock only when this
            ' key set it.
            If kbState(Key.Delete) Then
                If Not keyFlag(20) Then
                    m_ObjectViewLock(m_Camera, 1) = True
                    keyFlag(20) = True
                End If
            ElseIf keyFlag(20) Then
                m_ObjectViewLock(m_Camera, 1) = False
                keyFlag(20) = False
            End If
            If kbState(Key.Space) Then
                If Not keyFlag(13) Then
                    m_bPlayWait = Not m_bPlayWait
                    If g_DispCtrl.m_Info Then frmInfo.Instance.AltMouseFix()
                    keyFlag(13) = True
                End If
            Else
                keyFlag(13) = False
            End If
            If kbState(Key.F4) Then
                If Not keyFlag(4) Then
                    ' F4 clears the caption and toggles communication, but only when no job is
                    ' being edited.
                    If Not m_bJobEdit Then
                        Me.Text = ""
                        If m_Comm Then
                            StartStopComm(False)
                        Else
                            StartStopComm(True)
                        End If
                    End If
                    keyFlag(4) = True
                End If
            Else
                keyFlag(4) = False
            End If
            If kbState(Key.F8) Then
                If Not keyFlag(8) Then
                    If g_d3dDev.GetRenderStateInt32(RenderStates.FillMode) = FillMode.Solid Then
                        g_d3dDev.SetRenderState(RenderStates.FillMode, CInt(FillMode.WireFrame))
                    Else
                        g_d3dDev.SetRenderState(RenderStates.FillMode, CInt(FillMode.Solid))
                    End If
                    keyFlag(8) = True
                End If
            Else
                keyFlag(8) = False
            End If
            If kbState(Key.F9) Then
                If Not keyFlag(9) Then
                    m_WorkTransparency = Not m_WorkTransparency
                    For i = 0 To UBound(g_PartsInfo, 1)
                        If g_PartsInfo(i).kbn = 1 Then
                            For j = 0 To m_MyFrame(i).GetChildMeshCount() - 1
                                ' With Option Compare Text the "WORK" prefix match ignores case;
                                ' only child meshes of parts with kbn 1 whose name starts with it
                                ' are changed.
                                If InStr(1, m_MyFrame(i).GetChildMesh(j).ObjectName, "WORK", CompareMethod.Text) = 1 Then
                                    m_MyFrame(i).GetChildMesh(j).bUseMaterials = Not m_WorkTransparency
                                    mtrl = m_MyFrame(i).GetChildMesh(j).GetMaterial(0)
                                    ' Transparent mode sets ambient alpha 0.3 and turns off
                                    ' bUseMaterials; opaque mode sets alpha 0. RGB stays
                                    ' unchanged, and the change takes effect through SetMaterial.
                                    If m_WorkTransparency Then
                                        ambient.Alpha = 0.3F
                                        ambient.Red = mtrl.AmbientColor.Red
                                        ambient.Green = mtrl.AmbientColor.Green
                                        ambient.Blue = mtrl.AmbientColor.Blue
                                        mtrl.AmbientColor = ambient
                                    Else
                                        ambient.Alpha = 0.0F
                                        ambient.Red = mtrl.AmbientColor.Red
                                        ambient.Green = mtrl.AmbientColor.Green
                                        ambient.Blue = mtrl.AmbientColor.Blue
                                        mtrl.AmbientColor = ambient
                                    End If
                                    m_MyFrame(i).GetChildMesh(j).SetMaterial(0, mtrl)
                                End If
                            Next
                        End If
                    Next
                    keyFlag(9) = True
                End If
            Else
                keyFlag(9) = False
            End If
            If kbState(Key.F12) Then
                If Not keyFlag(12) Then
                    ' F12 snaps Y and Z rotation with CLng and integer division, e.g. 1.0 → π/2,
                    ' 0.5 → 0, 3.0 → π, -1.0 → -π/2, and 2.5 → π/2.
                    If m_ObjectRotation(m_Camera, 1).Y < 0.0F Then
                        m_ObjectRotation(m_Camera, 1).Y = (CLng(m_ObjectRotation(m_Camera, 1).Y - 0.785398163397425) \ 2) * 3.1415926535897 / 2
                    Else
                        m_ObjectRotation(m_Camera, 1).Y = (CLng(m_ObjectRotation(m_Camera, 1).Y + 0.785398163397425) \ 2) * 3.1415926535897 / 2
                    End If
                    If m_ObjectRotation(m_Camera, 1).Z < 0.0F Then
                        m_ObjectRotation(m_Camera, 1).Z = (CLng(m_ObjectRotation(m_Camera, 1).Z - 0.785398163397425) \ 2) * 3.1415926535897 / 2
                    Else
                        m_ObjectRotation(m_Camera, 1).Z = (CLng(m_ObjectRotation(m_Camera, 1).Z + 0.785398163397425) \ 2) * 3.1415926535897 / 2
                    End If
                    keyFlag(12) = True
                End If
            Else
                keyFlag(12) = False
            End If
            If kbState(Key.Scroll) Then
                If Not keyFlag(17) Then
                    m_CRuler = Not m_CRuler
                    ' Scroll Lock toggles the centre ruler, and the ruler is rebuilt each time it
                    ' is switched on.
                    If m_CRuler Then createCRuler()
                    keyFlag(17) = True
                End If
            Else
                keyFlag(17) = False
            End If
            If kbState(Key.Pause) Then
                If Not keyFlag(18) Then
                    ' Pause toggles torch projection only when a TCP frame exists for the current
                    ' robot and torch.
                    If m_TCPFrame(g_CommRobot, g_TorchNo(g_CommRobot), 0) IsNot Nothing Then m_TorchProject = Not m_TorchProject
                    keyFlag(18) = True
                End If
            Else
                keyFlag(18) = False
            End If
            If kbState(Key.BackSpace) Then
                If Not keyFlag(15) Then
                    ' Ctrl+Backspace asks for confirmation, then deletes marks from index 0 and
                    ' destroys both joint-mark frames. Plain Backspace deletes from the current
                    ' mark index.
                    If kbState(Key.LeftControl) Or kbState(Key.RightControl) Then
                        ret = frmMsgBox.Instance.Disp(My.Resources.str8800, MsgBoxStyle.OkCancel Or MsgBoxStyle.Information, "")
                        If ret = MsgBoxResult.Ok Then
                            deleteMark(0)
                            For i = 0 To 1
                                If m_JntMrkInfo(i).myframe IsNot Nothing Then
                                    m_JntMrkInfo(i).myframe.Destroy()
                                    m_JntMrkInfo(i).myframe = Nothing
                                    m_JntMrkInfo(i).mesh = Nothing
                                End If
                            Next
                        End If
                    Else
                        deleteMark(m_MrkIndex)
                    End If
                    keyFlag(15) = True
                End If
            Else
                keyFlag(15) = False
            End If
            ' While jogging, Shift selects mode 4 and releasing it restores the base mode. Ctrl
            ' then raises 4 to 5 and 2 to 3, e.g. base 2 with Ctrl gives 3 and Shift+Ctrl gives 5.
            If m_JogInfo.mode > 0 Then
                If kbState(Key.LeftShift) Or kbState(Key.RightShift) Then
                    m_JogInfo.mode = 4
                Else
                    m_JogInfo.mode = m_JogInfo.moto
                End If
                If kbState(Key.LeftControl) Or kbState(Key.RightControl) Then
                    If m_JogInfo.mode = 4 Then
                        m_JogInfo.mode = 5
                    ElseIf m_JogInfo.mode = 2 Then
                        m_JogInfo.mode = 3
                    End If
                End If
            End If
            ' 移動速度
            speed(0) = 0.001 * tim
            ' speed(0) is the rotation step, speed(1) the pan step, speed(2) the zoom step and
            ' speed(3) the near-clip step, all proportional to tim.
            speed(1) = mc_KeyPositionSpeed * tim
            speed(2) = 0.001 * tim
            speed(3) = mc_KeyZoomSpeed2 * tim
            ' In perspective the steps scale with eye distance (at least 0.1), and panning also
            ' with the field-of-view ratio. Otherwise they scale with half the view width, and the
            ' clip step is further ×5.
            If g_RegData.Perspective = "True" Then
                factor = m_ObjectEyeDistance(m_Camera, 1)
                If factor < 0.1F Then factor = 0.1F
                speed(1) = speed(1) * factor * m_ObjectFieldOfView(m_Camera, 1) / mc_FieldOfView
                speed(2) = speed(2) * factor
                speed(3) = speed(3) * factor
            Else
                factor = m_ObjectWidthOfView(m_Camera, 1) / 2.0F
                speed(1) = speed(1) * factor
                speed(2) = speed(2) * factor
                speed(3) = speed(3) * factor * 5.0F
            End If
            factor = 1.0F
            For i = 0 To 3
                If i < 3 Then
                    j = i
                Else
                    j = 2
                End If
                ' The KeySpeed setting maps 50 to 100%, 100 to 400% and 0 to 0%; speed(3) uses the
                ' same setting as zoom (index 2).
                If CDbl(g_RegData.KeySpeed(j)) > 50 Then
                    speed(i) = speed(i) * (100 + (CDbl(g_RegData.KeySpeed(j)) - 50) * 6) / 100
                Else
                    speed(i) = speed(i) * (100 - (50 - CDbl(g_RegData.KeySpeed(j))) * 2) / 100
                End If
                speed(i) = factor * speed(i)
            Next
            ' 視点移動
            If Not m_ObjectViewLock(m_Camera, 1) Then
                If kbState(Key.Divide) Then
                    m_ObjectPosition(m_Camera, 1).Y = m_ObjectPosition(m_Camera, 1).Y + speed(1)
                    m_ObjectMove(m_Camera, 1) = True
                End If
                If kbState(Key.NumPad8) Then
                    m_ObjectPosition(m_Camera, 1).Y = m_ObjectPosition(m_Camera, 1).Y - speed(1)
                    m_ObjectMove(m_Camera, 1) = True
                End If
                If kbState(Key.NumPad7) Then
                    m_ObjectPosition(m_Camera, 1).Z = m_ObjectPosition(m_Camera, 1).Z - speed(1)
                    m_ObjectMove(m_Camera, 1) = True
                End If
                If kbState(Key.NumPad9) Then
                    m_ObjectPosition(m_Camera, 1).Z = m_ObjectPosition(m_Camera, 1).Z + speed(1)
                    m_ObjectMove(m_Camera, 1) = True
                End If
            End If
            ' 視点回転
            If kbState(Key.NumPad5) Then m_ObjectRotation(m_Camera, 1).Z = getDirectionAngle(1, m_ObjectRotation(m_Camera, 1).Z + speed(0))
            If kbState(Key.NumPad2) Then m_ObjectRotation(m_Camera, 1).Z = getDirectionAngle(1, m_ObjectRotation(m_Camera, 1).Z - speed(0))
            If kbState(Key.NumPad1) Then m_ObjectRotation(m_Camera, 1).Y = getDirectionAngle(0, m_ObjectRotation(m_Camera, 1).Y + speed(0))
            If kbState(Key.NumPad3) Then m_ObjectRotation(m_Camera, 1).Y = getDirectionAngle(0, m_ObjectRotation(m_Camera, 1).Y - speed(0))
            ' ズーム
            If kbState(Key.NumPad0) Or kbState(Key.NumPad4) Then
                m_ObjectEyePosition(m_Camera, 2) = m_ObjectEyePosition(m_Camera, 2) + speed(2)
                m_ObjectWidthOfView(m_Camera, 1) = m_ObjectWidthOfView(m_Camera, 1) + speed(2)
            End If
            If kbState(Key.Decimal) Or kbState(Key.NumPad6) Then
                If g_RegData.Perspective = "True" Then
                    m_ObjectEyePosition(m_Camera, 2) = m_ObjectEyePosition(m_Camera, 2) - speed(2)
                Else
                    m_ObjectWidthOfView(m_Camera, 1) = m_ObjectWidthOfView(m_Camera, 1) - speed(2)
                End If
            End If
            ' m_ObjectThru is cleared only while NumPad4 or NumPad6 is held.
            If kbState(Key.NumPad4) Or kbState(Key.NumPad6) Then
                m_ObjectThru(m_Camera) = False
            Else
                m_ObjectThru(m_Camera) = True
            End If
            ' 前方クリッピング
            If kbState(Key.Add) Or kbState(Key.Subtract) Then
                ' The first use of + or - fixes the near clip and seeds it from the TCP, eye minus
                ' (TCP X + 0.5), e.g. eye 5 and X 2 give 2.5, or else from the eye distance, with
                ' a floor of 0.01.
                If Not m_ObjectNearFix(m_Camera) Then
                    m_ObjectNearFix(m_Camera) = True
                    If m_TCPFrame(g_CommRobot, g_TorchNo(g_CommRobot), 0) IsNot Nothing Then
                        tcpPos = m_TCPFrame(g_CommRobot, g_TorchNo(g_CommRobot), 0).TransformCoord(New Vector3(0.0F, 0.0F, 0.0F))
                        m_ObjectNearClip(m_Camera, 1) = m_ObjectEyePosition(m_Camera, 2) - (tcpPos.X + 0.5)
                    Else
                        m_ObjectNearClip(m_Camera, 1) = m_ObjectEyeDistance(m_Camera, 1)
                    End If
                    If m_ObjectNearClip(m_Camera, 1) < 0.01 Then m_ObjectNearClip(m_Camera, 1) = 0.01F
                End If
                If kbState(Key.Add) Then
                    m_ObjectNearClip(m_Camera, 1) = m_ObjectNearClip(m_Camera, 1) + speed(3)
                Else
                    m_ObjectNearClip(m_Camera, 1) = m_ObjectNearClip(m_Camera, 1) - speed(3)
                End If
                ' After the step, the near clip is capped at the far clip; Multiply releases the
                ' fix.
                If m_ObjectNearClip(m_Camera, 1) > m_ObjectFarClip(m_Camera, 1) Then m_ObjectNearClip(m_Camera, 1) = m_ObjectFarClip(m_Camera, 1)
            End If
            If kbState(Key.Multiply) Then m_ObjectNearFix(m_Camera) = False
        Catch ex As Exception
        End Try
    End Sub
End Class
