' Drives the camera of this form's Direct3D view and orients the cable coil frames.
' setupSceneMatrix builds the view and projection transforms each frame and places m_Scene in one
' of two ways: around a free rotation center, or locked onto a robot's TCP frame using a smoothed
' TCP position. Per-camera state lives in arrays indexed by m_Camera and in Static locals that
' carry values from one call to the next, so the method expects one call per rendered frame. Pairs
' such as m_ObjectMove, m_ObjectViewLock and m_ObjectEyePosition hold previous and current values,
' and the end of each call rolls them forward. measureDistance picks the surface under the view
' center and feeds the next frame's eye distance.
Option Compare Text

Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D

Partial Friend Class frmView
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Spreads the coil frames of each robot from a start angle to an end angle, and tints them by
	''' how far apart those angles are.
	''' </summary>
	Private Sub setCoil()
        
		Dim n, i, j, k As Integer
		Dim cangle(1) As Integer
		Dim frate As Single
		Dim eangle(1) As Single
		Dim rgbColor(1) As ColorValue
		Dim dcolor(3) As Long
		
		' errorProc does nothing, so any runtime error (for example CLng on a non-numeric color)
		' ends the sub silently and leaves the remaining frames as they were.
		On Error GoTo errorProc
		
		For n = 0 To 1
			If m_CableFrame(n, 1) Is Nothing = False Then
				' Robot n reads its angle pair from CableCoilAngle slots 2n and 2n+1.
				i = 2 * n
				
				eangle(0) = 0
				eangle(1) = 0
				' If either value is non-numeric, both angles stay 0 and the robot position
				' offsets are not added either.
				If (IsNumeric(g_RegData.CableCoilAngle(i)) And IsNumeric(g_RegData.CableCoilAngle(i + 1))) Then
					eangle(0) = CSng(g_RegData.CableCoilAngle(i))
					' The end angle follows the robot by adding its position axes 3 and 5.
					eangle(1) = CSng(g_RegData.CableCoilAngle(i + 1)) + g_RobotPosition(n, 3) + g_RobotPosition(n, 5)
				End If
				
				rgbColor(0) = LONGtoD3DCOLORVALUE(CLng(g_RegData.CableCoilColor(0)))
				rgbColor(1) = LONGtoD3DCOLORVALUE(CLng(g_RegData.CableCoilColor(1)))
				
				' Blend factor example: angles 0 and 180 give 0.5, so the color lands halfway
				' between the two registry colors; a gap of 360 or more gives the full second
				' color.
				frate = Math.Abs(eangle(1) - eangle(0)) / 360
				If frate > 1 Then frate = 1
				
				With rgbColor(0)
					.Alpha = 1
					.Red = .Red + (frate * (rgbColor(1).Red - .Red))
					.Green = .Green + (frate * (rgbColor(1).Green - .Green))
					.Blue = .Blue + (frate * (rgbColor(1).Blue - .Blue))
				End With
				
				' Only slots 1 and 2 get the blended color; slots 0 and 3 keep the zero they
				' receive from the Dim on every call.
				dcolor(1) = D3DCOLORVALUEtoLONG(rgbColor(0))
				dcolor(2) = dcolor(1)
				' The step divides by 19, so frame j = 20 would reach exactly the end angle (0 to
				' 180 gives about 9.47 per frame).
				frate = (eangle(1) - eangle(0)) / 19
				For j = 1 To TURNGREEN_FONT_HEIGHT
					
					m_CableFrame(n, j).SetOrientationCenter(New Vector3(0, 0, 0))
					m_CableFrame(n, j).SetOrientation(D3DUtil_RotationAxis(0, 0, -1, eangle(0) + (frate * (j - 1))))
                    setColorMaterial(m_CableFrame(n, j).GetChildMesh(0), False, dcolor, 3)
                Next 
			End If
		Next 
		
		Exit Sub
		
errorProc: 
		
	End Sub
	
	''' <summary>
	''' Recomputes eye distance, view and projection transforms, the scene matrix, torch projection
	''' frames and clip planes for the active camera m_Camera in viewport vw.
	''' </summary>
	Private Sub setupSceneMatrix(ByRef vw As Short)
		
		' Static arrays sized 0..2 keep separate between-frame state for up to three cameras.
		Static pAngle(2) As Boolean
		Static pDisM0(2) As Single
		Static pEntry(2) As Integer
		Static pStartM(2) As Single
        Static pEndM(2) As Single
        Static pNumb(2) As Short
        Static pjstk(2) As Short
        Static jstk(2) As Short
		' Ring buffer of recent TCP positions per camera; its 100 slots match the clamp of 5 to
		' 100 on the buffer length.
		Static pvPos(2, 99) As Vector3
		Dim localForm As CD3DFrame
		Dim text As String
		Dim n, i, j, k As Short
		Dim hgt As Single
		Dim mView, mTrns, mTemp1, mTemp2, mTemp3 As Matrix
		Dim vPos, vTemp1 As Vector3
		Dim fAngle As Single
		Dim vMov As Vector3
		Dim fAngleM As Single
		Dim vec2 As Vector2
		Dim f1 As Single
		
		Const FRAMERATE_MAX As Short = 100
		Const FRAMERATE_MIN As Short = 5
		
		Dim nnn As Short
		Dim bPerspective As Boolean
		
		localForm = Nothing
		
		text = ""
		
		If m_bResize = True Then
			nnn = 0
            
			Call Set_LightDirection(nnn)
		End If
		
		If g_RegData.Perspective = "True" Then
			hgt = m_ObjectEyePosition(m_Camera, 2) - m_ObjectEyePosition(m_Camera, 1)
			If (m_bResize Or m_ObjectViewLock(m_Camera, 0) Or m_ObjectViewLock(m_Camera, 1)) Then
				m_ObjectEyeDistance(m_Camera, 1) = m_ObjectEyeDistance(m_Camera, 1) + hgt
			Else
				' pAngle is true when the previous call measured a surface distance at the view
				' center (pDisM0); the eye distance is then rebuilt from that distance plus the
				' near clip, instead of being accumulated.
				If pAngle(m_Camera) = True Then
					fAngleM = pDisM0(m_Camera) + m_ObjectNearClip(m_Camera, 1) + hgt
					m_ObjectEyeDistance(m_Camera, 1) = fAngleM
					' When moving closer without the through flag, the eye is not allowed to come
					' within 0.1 of the surface: the step is undone and the eye position reverts.
					If m_ObjectThru(m_Camera) = False And hgt < 0 Then
                        If fAngleM < 0.1 Then
                            m_ObjectEyeDistance(m_Camera, 1) = fAngleM - hgt
                            m_ObjectEyePosition(m_Camera, 2) = m_ObjectEyePosition(m_Camera, 1)
                            hgt = 0
                        End If
                    End If
                Else
                    m_ObjectEyeDistance(m_Camera, 1) = m_ObjectEyeDistance(m_Camera, 1) + hgt
                End If
			End If
		Else
			' Keeps the orthographic width positive so OrthoLH gets a usable volume.
			If (m_ObjectWidthOfView(m_Camera, 1) < 0.01) Then m_ObjectWidthOfView(m_Camera, 1) = 0.01
		End If
		
		'視点行列の設定
		g_viewMatrix = Matrix.LookAtLH(New Vector3(m_ObjectEyePosition(m_Camera, 2), 0.0!, 0.0!), New Vector3(m_ObjectEyePosition(m_Camera, 2) - 1, 0.0!, 0.0!), New Vector3(0.0!, 1.0!, 0.0!))
		' The eye sits on the X axis at m_ObjectEyePosition(,2) and looks toward decreasing X with
		' Y up; orbiting is done by moving m_Scene, not the eye.
		g_d3dDev.SetTransform(TransformType.View, g_viewMatrix)
		
		' Tracking mode runs only when the locked robot's torch TCP frame exists and the lock is
		' on either this frame or the last one.
		i = m_ObjectViewLockRobot(m_Camera)
		'注視点の回転に伴う仮想視点のスライド
		If (m_TCPFrame(i, g_TorchNo(i), 0) Is Nothing = False And (m_ObjectViewLock(m_Camera, 1) Or m_ObjectViewLock(m_Camera, 0))) Then
			' Yaw follows the direction of the TCP local Z axis, measured in scene coordinates on
			' the X-Z plane.
			If m_ObjectViewLockRot(m_Camera) = True Then
				'ロボットのX軸方向のベクトルをシーン座標系に変換
				vPos = m_TCPFrame(i, g_TorchNo(i), 0).TransformNormal(New Vector3(0, 0, 1))
				vPos = m_Scene.InverseTransformNormal(vPos)
				
				'X-Z平面の絶対角度を求める
				fAngle = Atn2(vPos.z, vPos.x)
				' On the first locked frame the current TCP heading becomes the reference, and the
				' yaw stays at the stored rotation.
				If (m_ObjectViewLock(m_Camera, 0) = False) Then
                    pStartM(m_Camera) = fAngle
                    pEndM(m_Camera) = fAngle
                    fAngle = m_ObjectRotation(m_Camera, 1).y
                Else
                    If (Math.Abs(vPos.y) > 0.99!) Then
                        fAngle = pStartM(m_Camera) 'Ｙ軸がほぼ垂直の時は不感帯にする
                    Else
                        pEndM(m_Camera) = fAngle
                    End If
                    ' Yaw equals the stored rotation plus the change in TCP heading since the lock
                    ' started; in the dead zone that change is zero.
                    fAngle = fAngle - pStartM(m_Camera) + m_ObjectRotation(m_Camera, 1).y
                End If
			Else
				fAngle = m_ObjectRotation(m_Camera, 1).y
			End If

            ' On lock start, the scene is first placed as in free mode; the pivot then moves to
            ' the TCP, centered on the eye's X axis with zero pan offset.
            If m_ObjectViewLock(m_Camera, 0) = False Then
                'ロボットの移動で回転中心を移動
                mView = Matrix.RotationY(m_ObjectRotation(m_Camera, 1).y)
                mTrns = Matrix.RotationZ(m_ObjectRotation(m_Camera, 1).z)
                mView = Matrix.Multiply(mView, mTrns)
                vMov = Vector3.TransformCoordinate(m_ObjectRotationCenter(m_Camera, 1), mView)
                vMov = Vector3.Subtract(m_ObjectRotationCenter(m_Camera, 0), vMov)
                vMov = Vector3.Add(vMov, m_ObjectPosition(m_Camera, 1))
                mTrns = Matrix.Translation(vMov.x, vMov.y, vMov.z)
                mView = Matrix.Multiply(mView, mTrns)
                m_Scene.SetMatrix(mView)
                m_Scene.UpdateFrames()
                vMov = m_TCPFrame(i, g_TorchNo(i), 0).TransformCoord(New Vector3(0, 0, 0))
                m_ObjectRotationCenter(m_Camera, 1) = m_Scene.InverseTransformCoord(vMov)
                vMov = m_Scene.TransformCoord(m_ObjectRotationCenter(m_Camera, 1))
				m_ObjectRotationCenter(m_Camera, 0) = New Vector3(vMov.x, 0, 0)
				m_ObjectPosition(m_Camera, 1) = New Vector3(0, 0, 0)
			End If
			
			mView = Matrix.RotationY(fAngle)
			mTrns = Matrix.RotationZ(m_ObjectRotation(m_Camera, 1).z)
			mView = Matrix.Multiply(mView, mTrns)
			m_Scene.SetMatrix(mView)
			m_Scene.UpdateFrames()
			'ロボット位置の移動で回転を補正
			vPos = m_TCPFrame(i, g_TorchNo(i), 0).TransformCoord(New Vector3(0, 0, 0))
			vPos = m_Scene.InverseTransformCoord(vPos)
			' Lock start empties the smoothing buffer and sizes it from the frame rate, clamped to
			' 5..100.
			If m_ObjectViewLock(m_Camera, 0) = False Then
                pjstk(m_Camera) = -1
                jstk(m_Camera) = 0
                pNumb(m_Camera) = CShort(m_FrameRate)
                If (pNumb(m_Camera) < 5) Then pNumb(m_Camera) = 5
                If (pNumb(m_Camera) > 100) Then pNumb(m_Camera) = 100
            End If
			' Advances the ring index and stores the newest TCP scene position.
			pjstk(m_Camera) = (pjstk(m_Camera) + 1) Mod pNumb(m_Camera)
			pvPos(m_Camera, pjstk(m_Camera)) = vPos
			If jstk(m_Camera) < pNumb(m_Camera) Then
                jstk(m_Camera) = jstk(m_Camera) + 1
                k = 0
            Else
                ' Once the buffer is full, k is the oldest sample, the slot just after the newest.
                k = (pjstk(m_Camera) + 1) Mod pNumb(m_Camera)
            End If
			vPos = New Vector3(0, 0, 0)
			For j = 0 To jstk(m_Camera) - 1
                vTemp1 = Vector3.Scale(pvPos(m_Camera, (k + j) Mod pNumb(m_Camera)), (j + 1))
                vPos = Vector3.Add(vPos, vTemp1)
            Next
			' Linear weighted mean with weights 1..count, oldest lightest: three samples p0, p1,
			' p2 give (p0 + 2p1 + 3p2) / 6.
			vPos = Vector3.Scale(vPos, 1 / ((jstk(m_Camera) + 1) * jstk(m_Camera) / 2))
			k = CShort(m_FrameRate)
            If (k < FRAMERATE_MIN) Then k = FRAMERATE_MIN
            If (k > FRAMERATE_MAX) Then k = FRAMERATE_MAX
            ' If the frame rate rises above a full buffer's length, the buffer grows, seeded with
            ' the current mean; it never shrinks until the next lock start.
            If (k > pNumb(m_Camera) And jstk(m_Camera) = pNumb(m_Camera)) Then
                For j = 0 To k - 1
                    pvPos(m_Camera, j) = vPos
                Next
                pNumb(m_Camera) = k
            End If
			' Translates so the smoothed TCP lands on the pivot in view space, which damps jitter
			' from robot motion.
			vMov = Vector3.TransformCoordinate(vPos, mView)
			vMov = Vector3.Subtract(m_ObjectRotationCenter(m_Camera, 0), vMov)
			mTrns = Matrix.Translation(vMov.x, vMov.y, vMov.z)
			mView = Matrix.Multiply(mView, mTrns)
			m_Scene.SetMatrix(mView)
			m_Scene.UpdateFrames()
			' On the frame the lock is released, the final yaw and the TCP position are kept as
			' the free camera's rotation and pivot, so the view does not jump.
			If m_ObjectViewLock(m_Camera, 1) = False Then
                m_ObjectRotation(m_Camera, 1).y = fAngle
                vPos = m_TCPFrame(i, g_TorchNo(i), 0).TransformCoord(New Vector3(0, 0, 0))
                m_ObjectRotationCenter(m_Camera, 1) = m_Scene.InverseTransformCoord(vPos)
				m_ObjectRotationCenter(m_Camera, 0) = m_Scene.TransformCoord(m_ObjectRotationCenter(m_Camera, 1))
				m_ObjectPosition(m_Camera, 1) = New Vector3(0, 0, 0)
			End If
			' Rolls the lock flag forward; slot 0 is last frame's value.
			m_ObjectViewLock(m_Camera, 0) = m_ObjectViewLock(m_Camera, 1)
			
        Else
            'ロボット視線がＯＦＦの時
            'ロボットの移動で回転中心を移動
            mView = Matrix.RotationY(m_ObjectRotation(m_Camera, 1).y)
            mTrns = Matrix.RotationZ(m_ObjectRotation(m_Camera, 1).z)
            mView = Matrix.Multiply(mView, mTrns)
            ' Chooses the translation that maps the scene-space pivot onto its view-space spot,
            ' plus any pan offset.
            vMov = Vector3.TransformCoordinate(m_ObjectRotationCenter(m_Camera, 1), mView)
            vMov = Vector3.Subtract(m_ObjectRotationCenter(m_Camera, 0), vMov)
            vMov = Vector3.Add(vMov, m_ObjectPosition(m_Camera, 1))
            mTrns = Matrix.Translation(vMov.x, vMov.y, vMov.z)
            mView = Matrix.Multiply(mView, mTrns)
            m_Scene.SetMatrix(mView)
            m_Scene.UpdateFrames()
        End If
        m_GridTransformMatrix = mView
        mTemp1 = Matrix.Invert(f1, mView)

        ' Every torch projection frame that has a TCP frame is hidden first, so only the
        ' communicating robot's current torch can show one.
        For i = 0 To 1
            For j = 0 To 1
                If m_TCPFrameNo(i, j) >= 0 Then m_TCPProjFrame(i, j).Enabled = False
            Next
        Next
        If m_TCPFrameNo(g_CommRobot, g_TorchNo(g_CommRobot)) >= 0 Then
            If g_PartsInfo(m_TCPFrameNo(g_CommRobot, g_TorchNo(g_CommRobot))).atr = 4 Then
                '溶接中の影を表示
                If m_TorchProject = True Then
                    ' Without a kinematic model the direction is the TCP Z axis; otherwise it
                    ' comes from Cptob fed with the six joint values, negated and taken through
                    ' the robot base frame.
                    If g_RobotKinematic(g_CommRobot, 1) Is Nothing Then
                        vPos = m_TCPFrame(g_CommRobot, g_TorchNo(g_CommRobot), 0).TransformNormal(New Vector3(0, 0, 1))
                    Else
                        With g_RobotKinematic(g_CommRobot, 1)
                            For i = 0 To 5
                                .angle(i) = g_RobotPosition(g_CommRobot, i)
                            Next
                            .Cptob()
                            ' Passes faz as Y and fay as Z.
                            vPos = New Vector3(.fax, .faz, .fay)
                        End With
                        vPos = Vector3.Scale(vPos, -1)
                        vPos = m_RobotBaseFrame(g_CommRobot).TransformNormal(vPos)
                    End If
                    vPos = m_Scene.InverseTransformNormal(vPos)
                    ' The shadow frame is turned only about Y to that heading and placed at the
                    ' TCP position in scene coordinates.
                    fAngle = -Atn2(vPos.z, vPos.x)
                    mTrns = Matrix.RotationY(fAngle)
                    vPos = m_TCPFrame(g_CommRobot, g_TorchNo(g_CommRobot), 0).TransformCoord(New Vector3(0, 0, 0))
                    vPos = m_Scene.InverseTransformCoord(vPos)
                    mTemp1 = Matrix.Translation(vPos.x, vPos.y, vPos.z)
                    mTemp1 = Matrix.Multiply(mTrns, mTemp1)
                    m_TCPProjFrame(g_CommRobot, g_TorchNo(g_CommRobot)).SetMatrix(mTemp1)
                    m_TCPProjFrame(g_CommRobot, g_TorchNo(g_CommRobot)).Enabled = True
                End If
            ElseIf g_PartsInfo(m_TCPFrameNo(g_CommRobot, g_TorchNo(g_CommRobot))).atr = 6 Then
                ' This attribute only re-enables the frame and leaves its matrix as it was.
                If m_TorchProject = True Then m_TCPProjFrame(g_CommRobot, g_TorchNo(g_CommRobot)).Enabled = True
            End If
        End If
        If m_ObjectNearFix(m_Camera) = True Then
            m_ObjectNearClip(m_Camera, 1) = m_ObjectNearClip(m_Camera, 1) + hgt
        Else
            ' Near clip example: eye distance 50 gives 5; with m_Bound(2).rds 30, far is 50 + 60 =
            ' 110. Near is at least 0.01 and far at least 100.
            m_ObjectNearClip(m_Camera, 1) = m_ObjectEyeDistance(m_Camera, 1) / 10
        End If
        If m_ObjectNearClip(m_Camera, 1) < 0.01 Then m_ObjectNearClip(m_Camera, 1) = 0.01
        m_ObjectFarClip(m_Camera, 1) = m_ObjectEyeDistance(m_Camera, 1) + m_Bound(2).rds * 2
        If m_ObjectFarClip(m_Camera, 1) < 100 Then m_ObjectFarClip(m_Camera, 1) = 100

        '射影行列の設定(カメラ座標　-->　スクリーン座標)
        If g_RegData.Perspective = "True" Then
            g_projMatrix = Matrix.PerspectiveFovLH(m_ObjectFieldOfView(m_Camera, 1), m_ViewInfo(vw).aspect, m_ObjectNearClip(m_Camera, 1), m_ObjectFarClip(m_Camera, 1))
        Else
            g_projMatrix = Matrix.OrthoLH(m_ObjectWidthOfView(m_Camera, 1) * m_ViewInfo(vw).aspect, m_ObjectWidthOfView(m_Camera, 1), m_ObjectNearClip(m_Camera, 1), m_ObjectFarClip(m_Camera, 1))
        End If
        g_d3dDev.SetTransform(TransformType.Projection, g_projMatrix)
        If m_CRuler = True Then createCRuler()
		'UPGRADE_WARNING: オブジェクト m_ObjectViewLock(,) の既定プロパティを解決できませんでした。
		If (m_bResize Or m_ObjectViewLock(m_Camera, 0) Or m_ObjectViewLock(m_Camera, 1)) Then
			If m_bResize = True Then m_bResize = False
			
            ' While resizing or locked, no surface distance is measured, so the next call
            ' accumulates hgt instead.
            pAngle(m_Camera) = False
        Else
            If g_RegData.Perspective = "True" Then
                ' Measures at the viewport center; the result and pDisM0 drive the next call's eye
                ' distance.
                pAngle(m_Camera) = measureDistance(pDisM0(m_Camera), m_ViewInfo(vw).st.X + m_ViewInfo(vw).wh.X / 2, m_ViewInfo(vw).st.Y + m_ViewInfo(vw).wh.Y / 2)
            End If
        End If
        'UPGRADE_WARNING: オブジェクト m_ObjectMove() の既定プロパティを解決できませんでした。
        If m_ObjectMove(m_Camera, 0) = True Then
            ' pEntry counts consecutive frames that had movement on the previous frame, capped at
            ' 10.
            If pEntry(m_Camera) < 10 Then pEntry(m_Camera) = pEntry(m_Camera) + 1
        Else
            pEntry(m_Camera) = 0
        End If
        ' Fires once, on the first still frame after at least 10 moving frames, and re-centers the
        ' pivot on whatever lies at the view center.
        If (pEntry(m_Camera) >= 10 And m_ObjectMove(m_Camera, 1) = False) Then
            'UPGRADE_WARNING: オブジェクト vec2 の既定プロパティを解決できませんでした。
            vec2.X = m_ViewInfo(vw).st.X + m_ViewInfo(vw).wh.X / 2
            vec2.Y = m_ViewInfo(vw).st.Y + m_ViewInfo(vw).wh.Y / 2
			'ビュー中心にバウンディング球が存在するとき
            If pickObject(localForm, text, vPos, vTemp1, vec2, False, False, 0, False) = True Then
                'UPGRADE_WARNING: オブジェクト m_ObjectRotationCenter() の既定プロパティを解決できませんでした。
                m_ObjectRotationCenter(m_Camera, 1) = vPos 'シーン座標
                m_ObjectRotationCenter(m_Camera, 0) = m_Scene.TransformCoord(m_ObjectRotationCenter(m_Camera, 1))
                m_ObjectPosition(m_Camera, 1) = New Vector3(0, 0, 0)
            End If
        End If
        ' Input code must set m_ObjectMove(,1) again each frame, because it is cleared here after
        ' being copied to slot 0.
        m_ObjectMove(m_Camera, 0) = m_ObjectMove(m_Camera, 1)
		'UPGRADE_WARNING: オブジェクト m_ObjectMove(m_Camera, 1) の既定プロパティを解決できませんでした。
		m_ObjectMove(m_Camera, 1) = False
		' Makes the next call's hgt measure only eye movement made after this point.
		m_ObjectEyePosition(m_Camera, 1) = m_ObjectEyePosition(m_Camera, 2)
		
	End Sub
	
	''' <summary>
	''' Returns True and writes dist when a pick at screen point (X, Y) hits something in m_Scene;
	''' otherwise it returns False and leaves dist unchanged.
	''' </summary>
	Private Function measureDistance(ByRef dist As Single, ByRef X As Single, ByRef Y As Single) As Boolean
		
		Dim lX, lY As Single
		Dim rec As D3DUtil.D3D_PICK_RECORD
		Dim m, n, i As Integer
		
		' Skips picking while the form is minimized.
		If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then Exit Function
        Dim vPos = New Vector3(X, Y, 0)
        Dim d3dpick As CD3DPick = New CD3DPick
        d3dpick.ViewportPick(m_Scene, vPos.x, vPos.y, False)
        ' A negative index means nothing was hit.
        i = d3dpick.FindNearest()
        If i < 0 Then
            d3dpick = Nothing
            Exit Function
        End If
        d3dpick.GetRecord(i, rec.a, rec.b, rec.dist, rec.triFaceid)
        ' Scales the record's distance by the current camera's near-to-far span, and
        ' setupSceneMatrix adds the near clip back.
        dist = rec.dist * (m_ObjectFarClip(m_Camera, 1) - m_ObjectNearClip(m_Camera, 1))
        measureDistance = True
    End Function
End Class
