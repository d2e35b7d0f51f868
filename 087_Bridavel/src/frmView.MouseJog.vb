' Turns per-tick DirectInput mouse deltas into camera navigation or robot jogging in the 3D view.
' mouseInput scales the deltas by view-dependent gains and smooths them into held per-gesture
' values kept in Static locals between calls. When a jog mode is active it hands them to jogRobot;
' otherwise it rotates, zooms or pans the camera depending on which buttons are down. jogRobot
' writes joint or external-axis values into g_RobotPosition, and setFrame pushes those values,
' plus positioner and device positions, into the scene frames. getDirectionAngle keeps camera
' angles wrapped or clamped.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Microsoft.DirectX
Imports Microsoft.DirectX.DirectInput
Partial Friend Class frmView
	Inherits System.Windows.Forms.Form

#Region "メンバー変数の宣言"
	
#End Region
	
	''' <summary>
	''' tim divides the raw deltas, so a larger value gives smaller motion per call. The Static
	''' locals hold each gesture's smoothed value between calls and are zeroed whenever no gesture
	''' is active or an error occurs.
	''' </summary>
	Private Sub mouseInput(ByRef tim As Integer)
		Dim speed(3) As Single
		Dim state As MouseState
		
		Dim i As Short
		Dim axis As Short
		
		Static oldJogMode As Short
		Static oldMouseBtn1 As Byte
		Static oldMousePosition As Microsoft.DirectX.Vector2
		Static oldRotatePointer As Microsoft.DirectX.Vector2
		Static oldMovePointer As Microsoft.DirectX.Vector2
		Static oldPointerZ As Single
		
		Static flgAutoView As Boolean
		
		On Error GoTo ERR_
		
		If m_ViewMode > 0 Then
			Exit Sub
		End If
		
		' Base gains: index 0 for rotation, 1 for panning and jog translation, 2 for zoom; index 3
		' gets only the settings scaling below.
		speed(0) = 0.006
		speed(1) = 0.001
		speed(2) = 0.004
		speed(3) = 0.02
		
		Dim s As Single
		' In perspective, the pan and zoom gains grow with eye distance, floored at 0.1 so they
		' stay nonzero close up, and pan also follows the field of view. In orthographic mode both
		' gains follow half the view width.
		If g_RegData.Perspective = "True" Then
			s = m_ObjectEyeDistance(m_Camera, 1)
			If s < 0.1 Then
				s = 0.1
			End If
			speed(1) = speed(1) * s * m_ObjectFieldOfView(m_Camera, 1) / mc_FieldOfView
			speed(2) = speed(2) * s
		Else
			s = m_ObjectWidthOfView(m_Camera, 1) / 2
			speed(1) = speed(2) * s
			speed(2) = speed(2) * s
		End If

		' A setting of 50 leaves a gain unchanged. Above 50 each step adds 6 percent, so 100 gives
		' 400 percent; below 50 each step removes 2 percent, so 0 gives zero gain. Index 3 reads
		' the setting for axis 2.
		For i = 0 To 3
			If i < 3 Then
				axis = i
			Else
				axis = 2
			End If
			
			If g_RegData.MouseSpeed(i) > 50 Then
				speed(i) = speed(i) * (100 + (g_RegData.MouseSpeed(axis) - 50) * 6) / 100
			Else
				speed(i) = speed(i) * (100 - (50 - g_RegData.MouseSpeed(axis)) * 2) / 100
			End If
			
		Next 
		state = m_diDevMouse.CurrentMouseState
		
		Dim pointer As Vector3
		
		pointer.X = CSng(state.X) / tim
		pointer.Y = CSng(state.Y) / tim
		pointer.Z = CSng(state.Z) / tim

		' Soft dead zone: a vector shorter than mc_FieldOfView is scaled by the square of its
		' relative length, so one at half that length shrinks to a quarter, while longer vectors
		' pass unchanged.
		Dim power As Single = System.Math.Sqrt(pointer.X ^ 2 + pointer.Y ^ 2 + pointer.Z ^ 2)
		If power < mc_FieldOfView Then
			power = (power / mc_FieldOfView) ^ 2
			pointer.X = power * pointer.X
			pointer.Y = power * pointer.Y
			pointer.Z = power * pointer.Z
		End If

		' DirectInput reports a pressed button with its high bit set, which is why 128 is tested
		' below.
		Dim btn() As Byte = state.GetMouseButtons

		'位置決め操作中かを調べる
		If m_JogInfo.mode <> 0 Then
			' Held-value smoothing, repeated for every gesture: a same-sign delta keeps the larger
			' magnitude, and an opposite-sign delta is added so the held value shrinks or flips. A
			' zero delta leaves the value as it is, so motion continues while the button stays
			' down and the mouse is still. Example: held 5, then 3 keeps 5, then -2 gives 3.
			If pointer.X * oldMousePosition.X > 0 Then
				If System.Math.Abs(pointer.X) > System.Math.Abs(oldMousePosition.X) Then
					oldMousePosition.X = pointer.X
				End If
			ElseIf pointer.X * oldMousePosition.X < 0 Then
				oldMousePosition.X = oldMousePosition.X + pointer.X
			Else
				If pointer.X <> 0 Then
					oldMousePosition.X = pointer.X
				End If
			End If

			If pointer.Y * oldMousePosition.Y > 0 Then
				If System.Math.Abs(pointer.Y) > System.Math.Abs(oldMousePosition.Y) Then
					oldMousePosition.Y = pointer.Y
				End If
			ElseIf pointer.Y * oldMousePosition.Y < 0 Then
				oldMousePosition.Y = oldMousePosition.Y + pointer.Y
			Else
				If pointer.Y <> 0 Then
					oldMousePosition.Y = pointer.Y
				End If
			End If

			' A mode change swaps the cursor and restarts smoothing from zero, so the new mode
			' does not inherit earlier motion.
			If m_JogInfo.mode <> oldJogMode Then
				Select Case m_JogInfo.mode
					Case m_JogInfo.moto
						Cursor.Current = m_JogInfo.pointer
					Case 4, 5
						Cursor.Current = Cursors.SizeAll
				End Select
				oldMousePosition = New Vector2(0, 0)
				oldJogMode = m_JogInfo.mode
			End If

			' Pressing or releasing the right button also restarts smoothing. In modes 2, 4 and 5
			' it also switches the cursor to the vertical-only shape while that button is held.
			If btn(1) <> oldMouseBtn1 Then
				Select Case m_JogInfo.mode
					Case 2, 4, 5
						If btn(1) = 128 Then
							Cursor.Current = Cursors.SizeNS
						Else
							Cursor.Current = Cursors.SizeAll
						End If
				End Select

				oldMousePosition = New Vector2(0, 0)
				oldMouseBtn1 = btn(1)
			End If

			jogRobot(btn, oldMousePosition, speed)

		ElseIf btn(0) = 128 And btn(1) = 128 Then
			'移動回転操作中かを調べる
			'回転処理
			If pointer.X * oldRotatePointer.X > 0 Then
				If System.Math.Abs(pointer.X) > System.Math.Abs(oldRotatePointer.X) Then
					oldRotatePointer.X = pointer.X
				End If
			ElseIf pointer.X * oldRotatePointer.X < 0 Then
				oldRotatePointer.X = oldRotatePointer.X + pointer.X
			Else
				If pointer.X <> 0 Then
					oldRotatePointer.X = pointer.X
				End If
			End If

			If pointer.Y * oldRotatePointer.Y > 0 Then
				If System.Math.Abs(pointer.Y) > System.Math.Abs(oldRotatePointer.Y) Then
					oldRotatePointer.Y = pointer.Y
				End If
			ElseIf pointer.Y * oldRotatePointer.Y < 0 Then
				oldRotatePointer.Y = oldRotatePointer.Y + pointer.Y
			Else
				If pointer.Y <> 0 Then
					oldRotatePointer.Y = pointer.Y
				End If
			End If

			' Yaw wraps into -PI..PI, while pitch is clamped to ±PI/2, so the camera cannot tip
			' over the top.
			m_ObjectRotation(m_Camera, 1).Y = getDirectionAngle(0, m_ObjectRotation(m_Camera, 1).Y - (oldRotatePointer.X * speed(0)))
			m_ObjectRotation(m_Camera, 1).Z = getDirectionAngle(1, m_ObjectRotation(m_Camera, 1).Z - (oldRotatePointer.Y * speed(0)))

		ElseIf btn(0) = 128 Then
			'パンニング、視点移動

			If System.Math.Abs(pointer.X) > System.Math.Abs(pointer.Y) Then
				' Whichever mouse axis moved more drives the zoom, with upward motion (negative Y)
				' counted the same as rightward.
				s = pointer.X
			Else
				s = -pointer.Y
			End If

			If s * oldPointerZ > 0 Then
				If System.Math.Abs(s) > System.Math.Abs(oldPointerZ) Then
					oldPointerZ = s
				End If
			ElseIf s * oldPointerZ < 0 Then
				oldPointerZ = oldPointerZ + s
			Else
				If s <> 0 Then
					oldPointerZ = s
				End If
			End If

			'===>2012/12/15 INSERTED
			m_ObjectThru(m_Camera) = False
			
			' Perspective zooms by moving the eye along its index-2 coordinate; orthographic zooms
			' by narrowing the view width.
			If g_RegData.Perspective = "True" Then
				m_ObjectEyePosition(m_Camera, 2) = m_ObjectEyePosition(m_Camera, 2) - oldPointerZ * speed(2)
			Else
				m_ObjectWidthOfView(m_Camera, 1) = m_ObjectWidthOfView(m_Camera, 1) - oldPointerZ * speed(2)
			End If
		ElseIf btn(1) = 128 Then 
			'前後、左右移動
			If m_ObjectViewLock(m_Camera, 1) = False Then
				' This panning block is skipped entirely while the view is locked; m_ObjectMove
				' marks that the camera position changed.
				If pointer.X * oldMovePointer.X > 0 Then
					If System.Math.Abs(pointer.X) > System.Math.Abs(oldMovePointer.X) Then
						oldMovePointer.X = pointer.X
					End If
				ElseIf pointer.X * oldMovePointer.X < 0 Then 
					oldMovePointer.X = oldMovePointer.X + pointer.X
				Else
					If pointer.X <> 0 Then
						oldMovePointer.X = pointer.X
					End If
				End If
				
				If pointer.Y * oldMovePointer.Y > 0 Then
					If System.Math.Abs(pointer.Y) > System.Math.Abs(oldMovePointer.Y) Then
						oldMovePointer.Y = pointer.Y
					End If
				ElseIf pointer.Y * oldMovePointer.Y < 0 Then 
					oldMovePointer.Y = oldMovePointer.Y + pointer.Y
				Else
					If pointer.Y <> 0 Then
						oldMovePointer.Y = pointer.Y
					End If
				End If
				'===<
				
				m_ObjectPosition(m_Camera, 1).Z = m_ObjectPosition(m_Camera, 1).Z + oldMovePointer.X * speed(1)
				m_ObjectPosition(m_Camera, 1).Y = m_ObjectPosition(m_Camera, 1).Y - oldMovePointer.Y * speed(1)
				
				m_ObjectMove(m_Camera, 1) = True
				
			End If
			
		Else
			' No recognised gesture: clear all held values so the next gesture starts from rest.
			oldRotatePointer = New Vector2(0, 0)
			oldPointerZ = 0
			
			oldMovePointer = New Vector2(0, 0)
			
			oldMousePosition = New Vector2(0, 0)
			flgAutoView = False
		End If

		Exit Sub

ERR_: 
		' A runtime error drops this tick and clears the held values, the same way a release does.
		oldRotatePointer = New Vector2(0, 0)
		oldPointerZ = 0
		
		oldMovePointer = New Vector2(0, 0)
		oldMousePosition = New Vector2(0, 0)
		flgAutoView = False
	End Sub
	
	''' <summary>
	''' typ 0 wraps by whole turns into -PI..PI, so 4.0 becomes about -2.28. Any other typ clamps to
	''' ±PI/2 instead of wrapping.
	''' </summary>
	Private Function getDirectionAngle(ByVal typ As Short, ByVal angle As Single) As Single
		Dim s As Single
		
		s = angle
		
		If typ = 0 Then
			'角度調整(-PI to PI)
			Do Until s <= 3.1415926535897
				s = s - 3.1415926535897 * 2
			Loop 
			
			Do Until s >= -3.1415926535897
				s = s + 3.1415926535897 * 2
			Loop 
		Else
			'角度調整(-PI / 2 to PI / 2) 上下見上げ・見下げ制限
			If s > 3.1415926535897 / 2 Then
				s = 3.1415926535897 / 2
			ElseIf s < -3.1415926535897 / 2 Then 
				s = -3.1415926535897 / 2
			End If
		End If
		
		getDirectionAngle = s
		
	End Function
	
	''' <summary>
	''' mspeed is the smoothed mouse vector. gr and ax are zero-based indexes taken from the part
	''' being jogged.
	''' </summary>
	Private Sub jogRobot(ByRef btn() As Byte, ByRef mspeed As Vector2, ByRef speed() As Single)
		Dim n As Short
		
		Dim vect(2) As Vector3

		Dim v As Vector2
		
		Dim wk2 As Single
		Dim wk As Single
		
		Dim pos(2) As Single
		
		Dim gr As Short
		Dim ax As Short
		
		With g_PartsInfo(m_JogInfo.frameNo)
			gr = .ctrlgrp - 1
			ax = .axis - 1
		End With
		
		Select Case m_JogInfo.mode
			Case 1
				' Screen Y grows downward, so it is negated before the dot product picks the jog
				' direction along m_JogInfo.vec. The step size is the mouse vector's length
				' regardless of its direction.
				v = New Vector2(mspeed.X, -mspeed.Y)

				If Vector2.Dot(v, m_JogInfo.vec) > 0 Then
					wk2 = 1
				Else
					wk2 = -1
				End If

				wk = Vector2.Length(mspeed)

				' Parts with atr 1 use speed(0), converted from radians to degrees; other parts
				' use the linear gain. When limitCheck is set, results are clamped to min and max.
				If g_PartsInfo(m_JogInfo.frameNo).atr = 1 Then
					wk2 = wk2 * speed(0) * wk * 180 / 3.1415926535897
				Else
					wk2 = wk2 * speed(1) * wk
				End If

				wk2 = g_RobotPosition(gr, ax) + wk2

				If g_RobotAttribute(gr, ax).limitCheck Then
					If wk2 < g_RobotAttribute(gr, ax).min Then
						wk2 = g_RobotAttribute(gr, ax).min
					End If

					If wk2 > g_RobotAttribute(gr, ax).max Then
						wk2 = g_RobotAttribute(gr, ax).max
					End If
				End If

				g_RobotPosition(gr, ax) = wk2

			Case 2
				' Cartesian jog: the joint values are loaded into the kinematic object and Cptob
				' is called before its X, Y and z are edited. Joints are written back only when
				' Cbtop returns True, so a failed conversion leaves g_RobotPosition unchanged.
				If Not (g_RobotKinematic(gr, 1) Is Nothing) Then

					With g_RobotKinematic(gr, 1)
						For n = 0 To 5
							.angle(n) = g_RobotPosition(gr, n)
						Next

						.Cptob()

						' With both buttons down, z moves by the mouse vector projected onto the
						' base frame's transformed Y direction. With only the left button, X and Y
						' move the same way using the transformed X and Z directions. Zeroing X
						' keeps only the screen-plane part.
						If btn(0) = 128 And btn(1) = 128 Then
							vect(0) = New Vector3(0, 1, 0)
							vect(0) = m_RobotBaseFrame(gr).TransformNormal(vect(0))
							vect(0).X = 0

							vect(1) = New Vector3(0, -mspeed.Y, mspeed.X)

							.z = .z + speed(1) * Vector3.Dot(vect(0), vect(1))

						ElseIf btn(0) = 128 Then
							vect(0) = New Vector3(1, 0, 0)
							vect(0) = m_RobotBaseFrame(gr).TransformNormal(vect(0))
							vect(0).X = 0

							vect(1) = New Vector3(0, 0, 1)
							vect(1) = m_RobotBaseFrame(gr).TransformNormal(vect(1))
							vect(1).X = 0

							vect(2) = New Vector3(0, -mspeed.Y, mspeed.X)

							.X = .X + speed(1) * Vector3.Dot(vect(0), vect(2))
							.Y = .Y + speed(1) * Vector3.Dot(vect(1), vect(2))

						End If

						If .Cbtop Then
							For n = 0 To 5
								g_RobotPosition(gr, n) = .angle(n)
							Next
						End If

					End With

				End If
			Case 3
				If Not (g_RobotKinematic(gr, 1) Is Nothing) Then

					With g_RobotKinematic(gr, 1)
						For n = 0 To 5
							.angle(n) = g_RobotPosition(gr, n)
						Next

						.Cptob()

						' The point moves along (fax, faz, fay), reordered into view axes, by the
						' amount the mouse motion projects onto that direction's normalised
						' screen-plane image.
						vect(0) = New Vector3(.fax, .faz, .fay)
						vect(1) = m_RobotBaseFrame(gr).TransformNormal(vect(0))
						vect(1).X = 0
						vect(1) = Vector3.Normalize(vect(1))
						vect(2) = New Vector3(0, -mspeed.Y, mspeed.X)

						wk = speed(1) * Vector3.Dot(vect(1), vect(2))

						vect(1) = Vector3.Scale(vect(0), wk)

						.X = .X + vect(1).X
						.Y = .Y + vect(1).Z
						.z = .z + vect(1).Y

						If .Cbtop Then
							For n = 0 To 5
								g_RobotPosition(gr, n) = .angle(n)
							Next
						End If

					End With

				End If


			' External axes: both buttons drive axis 8, and the left button alone drives axes 6
			' and 7. The factor 1000 here and the later /1000 convert between axis and kinematic
			' units. A step that would leave the limits becomes 0 rather than being clamped.
			Case 4, 5

				If btn(0) = 128 And btn(1) = 128 Then
					'2軸スライダ

					If g_RobotAttribute(gr, 8).existAxis Then

						vect(0) = g_RobotAttribute(gr, 8).vec

						vect(0) = New Vector3(vect(0).X, vect(0).Z, vect(0).Y)

						vect(0) = m_RobotBaseFrame(gr).TransformNormal(vect(0))
						vect(0).X = 0
						vect(1) = New Vector3(0, -mspeed.Y, mspeed.X)

						wk = speed(1) * Vector3.Dot(vect(0), vect(1)) * 1000

						If g_RobotAttribute(gr, 8).limitCheck Then
							If g_RobotPosition(gr, 8) + wk < g_RobotAttribute(gr, 8).min Then
								wk = 0
							End If

							If g_RobotPosition(gr, 8) + wk > g_RobotAttribute(gr, 8).max Then
								wk = 0
							End If
						End If

						pos(2) = wk

					End If

				ElseIf btn(0) = 128 Then

					If Not (m_RobotBaseFrame(gr) Is Nothing) Then

						vect(1) = New Vector3(0, -mspeed.Y, mspeed.X)

						For n = 6 To 7
							If g_RobotAttribute(gr, n).existAxis Then

								vect(0) = g_RobotAttribute(gr, n).vec

								vect(0) = New Vector3(vect(0).X, vect(0).Z, vect(0).Y)

								vect(0) = m_RobotBaseFrame(gr).TransformNormal(vect(0))
								vect(0).X = 0
								wk = speed(1) * Vector3.Dot(vect(0), vect(1)) * 1000

								If g_RobotAttribute(gr, n).limitCheck Then
									If g_RobotPosition(gr, n) + wk < g_RobotAttribute(gr, n).min Then
										wk = 0
									End If

									If g_RobotPosition(gr, n) + wk > g_RobotAttribute(gr, n).max Then
										wk = 0
									End If
								End If

								pos(n - 6) = wk

							End If

						Next

					End If

				End If
				'===>2011/03/07 ADDED FOR RTM
				If m_JogInfo.mode = 5 Then
					' Mode 5 subtracts the external-axis steps, scaled by 1/1000, from the
					' Cartesian point. It then applies the joints and the external-axis steps only
					' if Cbtop succeeds; other modes add the steps directly.
					If Not (g_RobotKinematic(gr, 1) Is Nothing) Then

						With g_RobotKinematic(gr, 1)
							For n = 0 To 5
								.angle(n) = g_RobotPosition(gr, n)
							Next

							.Cptob()

							.X = .X - (pos(0) / 1000)
							.Y = .Y - (pos(1) / 1000)
							.z = .z - (pos(2) / 1000)

							If .Cbtop Then
								For n = 0 To 5
									g_RobotPosition(gr, n) = .angle(n)
								Next
								For n = 6 To 8
									g_RobotPosition(gr, n) = g_RobotPosition(gr, n) + pos(n - 6)
								Next
							End If

						End With
					End If
				Else
					'<==
					For n = 6 To 8
						g_RobotPosition(gr, n) = g_RobotPosition(gr, n) + pos(n - 6)
					Next
				End If
		End Select
	End Sub

	''' <summary>
	''' 各パーツのフレームを設定
	''' </summary>
	Public Sub setFrame()
		Dim r As Single

		Dim wk As Single
		Dim i As Integer

		Dim grp As Integer
		Dim ax As Integer

		' Each part reads g_RobotPosition for zero-based axes 0-8, g_PositionerPosition for 9-14
		' and g_DevicePosition from 15 upward. Parts with no axis are skipped.
		For i = UBound(g_PartsInfo) To 0 Step -1

			With g_PartsInfo(i)

				grp = .ctrlgrp - 1
				ax = .axis - 1

				If ax < 0 Then
					GoTo skip
				End If

				If ax <= 8 Then
					r = g_RobotPosition(grp, ax)
				ElseIf ax <= 14 Then
					r = g_PositionerPosition(grp, ax - 9)
					'===>2012/12/20 ADDED
					If .atr = 7 Then
						If r < -180 Then
							r = r + 360
						ElseIf r > 180 Then
							r = r - 360
						End If
						g_PositionerPosition(grp, ax - 9) = r
					End If
					'<===
				Else
					r = g_DevicePosition(ax - 15)
				End If

				' A value equal to .now_Renamed skips this part's frame update.
				If .now_Renamed = r Then
					GoTo skip
				End If

				Select Case .atr

					Case 1, 7 'ロボット
						If Not m_MyFrame Is Nothing Then

							' Rotating parts (atr 1 and 7) turn about .vec through .pos by -r.
							' Linear parts (atr 2) are translated along .vec by r/1000.
							m_MyFrame(i).SetOrientationCenter(.pos)

							m_MyFrame(i).SetOrientation(
								D3DUtil_RotationAxis(.vec.X, .vec.Y, .vec.Z, -r))

						End If

					Case 2 '移動軸（レール等）

						wk = r / 1000

						If Not m_MyFrame Is Nothing Then
							m_MyFrame(i).SetPosition(New Vector3(.vec.X * wk, .vec.Y * wk, .vec.Z * wk))

						End If

				End Select

			End With

skip:
		Next

		' UpdateFrames runs once, after every changed frame has been set.
		If Not m_Scene Is Nothing Then
			m_Scene.UpdateFrames()
		End If

	End Sub

End Class
