' Builds Direct3D vertex data for the reference grids, origin axes and a circular sight, and runs
' the view's render loop. createGrid and createCRuler each dispose their form-level buffers and
' refill them with pairs of endpoints, one pair per line segment, sized from g_RegData settings
' and the m_Bound boxes. timStart fires once to enter renderLoop, which runs until m_bRender is
' cleared. Each pass measures the frame rate, feeds elapsed time to key and mouse input, takes
' robot positions live or from capture, updates the search-correction window, moves and checks the
' scene, renders, and serves pending requests for a marker name or a screenshot. Window messages
' are pumped inside the loop through DoEvent.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D
Imports System.Drawing.Imaging
Partial Friend Class frmView
	Inherits System.Windows.Forms.Form
	
	' ビューフォームモードフラグ（グラフィックスのデバイスロスト時に利用
	
	' SRCCOPYは、ソースをそのまま複写します。（この場合は縮小）

	'フレームレート　テスト用
	
	'視野角&クリッピング領域
	
	'干渉判定用最大外接球&バウンディングボックス
	
	Private Sub createGrid()
		Dim StartX As Single
		Dim EndX As Single
		Dim StartY As Single
		Dim EndY As Single
		Dim StartZ As Single
		Dim EndZ As Single
		Dim Ground As Single
		Dim i As Integer
		Dim PlanDispFlg(5) As Boolean
		Dim j As Short
		Dim FoundFlg As Boolean
		Dim GridSize As Single
		Dim Count As Integer
		Dim ZeroCount As Integer
		Dim jP As Single
		Dim Vertex1() As Vector3
		Dim Zero1() As Vector3
		Dim StartAxis(1) As Vector3
		Dim YAxis(1) As Vector3
		Dim ZAxis(1) As Vector3
		Dim AddNum As Integer
		Dim Step_RenamedForLoopVariable As Single
		
		' Every buffer is rebuilt from scratch, so the old ones are released first. The axis
		' buffers stay Nothing when g_DispCtrl.m_Make is off.
		If (Not m_GridVertexBuffer Is Nothing) Then
			m_GridVertexBuffer.Dispose()
			m_GridVertexBuffer = Nothing
		End If
		If (Not m_ZeroVertexBuffer Is Nothing) Then
			m_ZeroVertexBuffer.Dispose()
			m_ZeroVertexBuffer = Nothing
		End If
		For i = 0 To 2
			If (Not m_AxisVertexBuffer(i) Is Nothing) Then
				m_AxisVertexBuffer(i).Dispose()
				m_AxisVertexBuffer(i) = Nothing
			End If
		Next 
		' The setting is divided by 1000, falls back to 1 when not numeric, and is floored at 0.1.
		' For example, 500 gives 0.5 and 50 gives 0.1.
		GridSize = 1
		If IsNumeric(g_RegData.GridInterval) Then
			GridSize = g_RegData.GridInterval / 1000
			If (GridSize < 0.1) Then GridSize = 0.1
		End If

		' Each range starts at one step either side of the origin and widens outward to a whole
		' multiple of GridSize around m_Bound(2). For example, with GridSize 0.5 and minBox.x
		' -1.2, Fix(-2.4) is -2, so StartX becomes (-2-1)*0.5 = -1.5.
		StartX = -GridSize
		EndX = GridSize
		If (StartX > m_Bound(2).minBox.x) Then StartX = (Fix(m_Bound(2).minBox.x / GridSize) - 1) * GridSize
		If (EndX < m_Bound(2).maxBox.x) Then EndX = (Fix(m_Bound(2).maxBox.x / GridSize) + 1) * GridSize
		StartY = -GridSize
		EndY = GridSize
		If (StartY > m_Bound(2).minBox.y) Then StartY = (Fix(m_Bound(2).minBox.y / GridSize) - 1) * GridSize
		If (EndY < m_Bound(2).maxBox.y) Then EndY = (Fix(m_Bound(2).maxBox.y / GridSize) + 1) * GridSize
		StartZ = -GridSize
		EndZ = GridSize
		If (StartZ > m_Bound(2).minBox.z) Then StartZ = (Fix(m_Bound(2).minBox.z / GridSize) - 1) * GridSize
		If (EndZ < m_Bound(2).maxBox.z) Then EndZ = (Fix(m_Bound(2).maxBox.z / GridSize) + 1) * GridSize
		
		' One more step of margin on every side, so -1.5 becomes -2.0.
		StartX = StartX - 1 * GridSize
		EndX = EndX + 1 * GridSize
		StartY = StartY - 1 * GridSize
		EndY = EndY + 1 * GridSize
		StartZ = StartZ - 1 * GridSize
		EndZ = EndZ + 1 * GridSize
		
		FoundFlg = False
		' Under Option Compare Text the match against "True" ignores case. Indices 0 and 3 to 5
		' are horizontal planes, 2 is the z=0 plane and 1 is the x=0 plane.
		For i = 0 To 5
			If (g_RegData.GridPlane(i) = "True") Then
				FoundFlg = True
				PlanDispFlg(i) = True
			Else
				PlanDispFlg(i) = False
			End If
		Next 
		
		' Both arrays start with one element so that Len(Vertex1(0)) below works even if no line
		' is added. The first ReDim Preserve then grows each array to exactly two entries per
		' segment.
		Count = 0
		ReDim Vertex1(Count)
		ZeroCount = 0
		ReDim Zero1(ZeroCount)
		j = 0
		' Passes 0 to 3 draw a horizontal grid at height 0 or at the minimum y of m_Bound(0),
		' m_Bound(1) or m_Bound(2), each gated by its own flag.
		While j <= 3
			FoundFlg = False
			Select Case j
				Case 0
					If PlanDispFlg(0) Then
						FoundFlg = True
						Ground = 0
					End If
				Case 1
					If PlanDispFlg(3) Then
						FoundFlg = True
						Ground = m_Bound(0).minBox.y
					End If
				Case 2
					If PlanDispFlg(4) Then
						FoundFlg = True
						Ground = m_Bound(1).minBox.y
					End If
				Case 3
					If PlanDispFlg(5) Then
						FoundFlg = True
						Ground = m_Bound(2).minBox.y
					End If
			End Select
			' Lines parallel to Z at each x step come first, then lines parallel to X at each z
			' step, all at height Ground.
			If FoundFlg = True Then
				jP = StartX
				Step_RenamedForLoopVariable = GridSize
				' The step is always GridSize, which is at least 0.1, so only the first clause
				' applies and the walk includes both ends.
				Do While (Step_RenamedForLoopVariable >= 0 And jP <= EndX) Or (Step_RenamedForLoopVariable < 0 And jP >= EndX)
					' A line lying exactly on 0 is left out here because its own copy goes into
					' Zero1, so origin lines can be drawn from a separate buffer.
					If jP <> 0 Then
						ReDim Preserve Vertex1(Count + 1)
						With Vertex1(Count)
							.x = jP
							.y = Ground
							.z = StartZ
						End With
						With Vertex1(Count + 1)
							.x = jP
							.y = Ground
							.z = EndZ
						End With
						Count = Count + 2
					End If
					jP = jP + Step_RenamedForLoopVariable
				Loop 
				ReDim Preserve Zero1(ZeroCount + 1)
				With Zero1(ZeroCount)
					.x = 0
					.y = Ground
					.z = StartZ
				End With
				With Zero1(ZeroCount + 1)
					.x = 0
					.y = Ground
					.z = EndZ
				End With
				ZeroCount = ZeroCount + 2
				jP = StartZ
				Step_RenamedForLoopVariable = GridSize
				Do While (Step_RenamedForLoopVariable >= 0 And jP <= EndZ) Or (Step_RenamedForLoopVariable < 0 And jP >= EndZ)
					If jP <> 0 Then
						ReDim Preserve Vertex1(Count + 1)
						With Vertex1(Count)
							.x = StartX
							.y = Ground
							.z = jP
						End With
						With Vertex1(Count + 1)
							.x = EndX
							.y = Ground
							.z = jP
						End With
						Count = Count + 2
					End If
					jP = jP + Step_RenamedForLoopVariable
				Loop 
				ReDim Preserve Zero1(ZeroCount + 1)
				With Zero1(ZeroCount)
					.x = StartX
					.y = Ground
					.z = 0
				End With
				With Zero1(ZeroCount + 1)
					.x = EndX
					.y = Ground
					.z = 0
				End With
				ZeroCount = ZeroCount + 2
			End If
			j = j + 1
		End While
		' Vertical grid in the z=0 plane, spanning StartX..EndX and StartY..EndY.
		If PlanDispFlg(2) Then
			jP = StartX
			Step_RenamedForLoopVariable = GridSize
			Do While (Step_RenamedForLoopVariable >= 0 And jP <= EndX) Or (Step_RenamedForLoopVariable < 0 And jP >= EndX)
				If jP <> 0 Then
					ReDim Preserve Vertex1(Count + 1)
					With Vertex1(Count)
						.x = jP
						.y = StartY
						.z = 0
					End With
					With Vertex1(Count + 1)
						.x = jP
						.y = EndY
						.z = 0
					End With
					Count = Count + 2
				End If
				jP = jP + Step_RenamedForLoopVariable
			Loop 
			ReDim Preserve Zero1(ZeroCount + 1)
			With Zero1(ZeroCount)
				.x = 0
				.y = StartY
				.z = 0
			End With
			With Zero1(ZeroCount + 1)
				.x = 0
				.y = EndY
				.z = 0
			End With
			ZeroCount = ZeroCount + 2
			jP = StartY
			Step_RenamedForLoopVariable = GridSize
			Do While (Step_RenamedForLoopVariable >= 0 And jP <= EndY) Or (Step_RenamedForLoopVariable < 0 And jP >= EndY)
				If jP <> 0 Then
					ReDim Preserve Vertex1(Count + 1)
					With Vertex1(Count)
						.x = StartX
						.y = jP
						.z = 0
					End With
					With Vertex1(Count + 1)
						.x = EndX
						.y = jP
						.z = 0
					End With
					Count = Count + 2
				End If
				jP = jP + Step_RenamedForLoopVariable
			Loop 
			ReDim Preserve Zero1(ZeroCount + 1)
			With Zero1(ZeroCount)
				.x = StartX
				.y = 0
				.z = 0
			End With
			With Zero1(ZeroCount + 1)
				.x = EndX
				.y = 0
				.z = 0
			End With
			ZeroCount = ZeroCount + 2
		End If
		' Vertical grid in the x=0 plane, spanning StartY..EndY and StartZ..EndZ.
		If PlanDispFlg(1) Then
			jP = StartY
			Step_RenamedForLoopVariable = GridSize
			Do While (Step_RenamedForLoopVariable >= 0 And jP <= EndY) Or (Step_RenamedForLoopVariable < 0 And jP >= EndY)
				If jP <> 0 Then
					ReDim Preserve Vertex1(Count + 1)
					With Vertex1(Count)
						.x = 0
						.y = jP
						.z = StartZ
					End With
					With Vertex1(Count + 1)
						.x = 0
						.y = jP
						.z = EndZ
					End With
					Count = Count + 2
				End If
				jP = jP + Step_RenamedForLoopVariable
			Loop 
			ReDim Preserve Zero1(ZeroCount + 1)
			With Zero1(ZeroCount)
				.x = 0
				.y = 0
				.z = StartZ
			End With
			With Zero1(ZeroCount + 1)
				.x = 0
				.y = 0
				.z = EndZ
			End With
			ZeroCount = ZeroCount + 2
			jP = StartZ
			Step_RenamedForLoopVariable = GridSize
			Do While (Step_RenamedForLoopVariable >= 0 And jP <= EndZ) Or (Step_RenamedForLoopVariable < 0 And jP >= EndZ)
				If jP <> 0 Then
					ReDim Preserve Vertex1(Count + 1)
					With Vertex1(Count)
						.x = 0
						.y = StartY
						.z = jP
					End With
					With Vertex1(Count + 1)
						.x = 0
						.y = EndY
						.z = jP
					End With
					Count = Count + 2
				End If
				jP = jP + Step_RenamedForLoopVariable
			Loop 
			ReDim Preserve Zero1(ZeroCount + 1)
			With Zero1(ZeroCount)
				.x = 0
				.y = StartY
				.z = 0
			End With
			With Zero1(ZeroCount + 1)
				.x = 0
				.y = EndY
				.z = 0
			End With
			ZeroCount = ZeroCount + 2
		End If
		' AddNum is the byte size of one Vector3. Each buffer gets AddNum times its vertex count.
		AddNum = CInt(Len(Vertex1(0)))
		' An empty list creates no buffer, so the field stays Nothing from the disposal above.
		If Count > 0 Then
			m_GridVertexBuffer = New Direct3D.VertexBuffer(D3DInit.g_d3dDev, CInt(AddNum * Count), Direct3D.Usage.None, Direct3D.VertexFormats.Position, Direct3D.Pool.Managed)
			m_GridVertexBuffer.SetData(Vertex1, 0, LockFlags.None)
		End If
		If ZeroCount > 0 Then
			m_ZeroVertexBuffer = New Direct3D.VertexBuffer(D3DInit.g_d3dDev, CInt(AddNum * ZeroCount), Direct3D.Usage.None, Direct3D.VertexFormats.Position, Direct3D.Pool.Managed)
			m_ZeroVertexBuffer.SetData(Zero1, 0, LockFlags.None)
		End If
		'軸描画
		If g_DispCtrl.m_Make Then
			' Three two-point segments, each 0.5 units long, run from the origin along X, Y and Z.
			' Each goes into its own buffer.
			StartAxis(0).X = 0.0f
			StartAxis(0).Y = 0.0f
			StartAxis(0).Z = 0.0f
			StartAxis(1).X = 0.5f
			StartAxis(1).Y = 0.0f
			StartAxis(1).Z = 0.0f
			YAxis(0).X = 0.0f
			YAxis(0).Y = 0.0f
			YAxis(0).Z = 0.0f
			YAxis(1).X = 0.0f
			YAxis(1).Y = 0.5f
			YAxis(1).Z = 0.0f
			ZAxis(0).X = 0.0f
			ZAxis(0).Y = 0.0f
			ZAxis(0).Z = 0.0f
			ZAxis(1).X = 0.0f
			ZAxis(1).Y = 0.0f
			ZAxis(1).Z = 0.5f
			
			m_AxisVertexBuffer(0) = New Direct3D.VertexBuffer(D3DInit.g_d3dDev, CInt(AddNum * 2), Direct3D.Usage.None, Direct3D.VertexFormats.Position, Direct3D.Pool.Managed)
			m_AxisVertexBuffer(0).SetData(StartAxis, 0, LockFlags.None)
			
			m_AxisVertexBuffer(1) = New Direct3D.VertexBuffer(D3DInit.g_d3dDev, CInt(AddNum * 2), Direct3D.Usage.None, Direct3D.VertexFormats.Position, Direct3D.Pool.Managed)
			m_AxisVertexBuffer(1).SetData(YAxis, 0, LockFlags.None)

			m_AxisVertexBuffer(2) = New Direct3D.VertexBuffer(D3DInit.g_d3dDev, CInt(AddNum * 2), Direct3D.Usage.None, Direct3D.VertexFormats.Position, Direct3D.Pool.Managed)
			m_AxisVertexBuffer(2).SetData(ZAxis, 0, LockFlags.None)
		End If
	End Sub
	
	''' <summary>
	''' Builds the sight as lines in the x=0 plane: two circles plus four lines through the centre,
	''' all in one buffer.
	''' </summary>
	Private Sub createCRuler()
		Dim i As Integer
		Dim j As Integer
		Dim Count As Integer
		Dim sptDist As Single
		Dim Ang As Single
		Dim DistY As Single
		Dim DistZ As Single
		Dim SaveDistY As Single = Nothing
		Dim SaveDistZ As Single = Nothing
		Dim CRuler() As Vector3 = Nothing
		Dim BufferSIze As Integer
		
		If (Not m_CRulerVertexBuffer Is Nothing) Then
			m_CRulerVertexBuffer.Dispose()
			m_CRulerVertexBuffer = Nothing
		End If
		' Two circles with base radii 0.06 and 0.1.
		i = 0
		While i <= 1
			Select Case i
				Case 0
					sptDist = 0.06
				Case 1
					sptDist = 0.1
			End Select
			' In perspective mode the radius follows the camera's near clip and field of view. For
			' example, a near clip of 0.1 and a field of view equal to mc_FieldOfView give
			' 0.101*0.06 = 0.00606. Otherwise the radius is simply multiplied by 3.4, giving 0.204
			' and 0.34.
			If (g_RegData.Perspective = "True") Then
				sptDist = 0.101F * m_ObjectNearClip(m_Camera, 1) / 0.1 * sptDist * m_ObjectFieldOfView(m_Camera, 0) / mc_FieldOfView
			Else
				sptDist = sptDist * 3.4F
			End If
			j = 0
			' 257 points, from angle 0 to a full turn, give 256 segments, because the last point
			' meets the first.
			While j <= 256
				Ang = j * 2 * 3.1415926535897 / 256
				
				DistY = sptDist * Math.Sin(Ang)
				DistZ = sptDist * Math.Cos(Ang)
				' Point 0 is only saved as the start of the next segment.
				If j > 0 Then
					ReDim Preserve CRuler(Count + 1)
					With CRuler(Count)
						.x = 0
						.y = SaveDistY
						.z = SaveDistZ
					End With
					With CRuler(Count + 1)
						.x = 0
						.y = DistY
						.z = DistZ
					End With
					Count = Count + 2
				End If
				SaveDistY = DistY
				SaveDistZ = DistZ
				j = j + 1
			End While
			i = i + 1
		End While
		
		'軸方向照準パーツ
		sptDist = sptDist * 1.05F
		' The radius left over from the second circle, enlarged by 1.05, gives four lines through
		' the centre at 0, 45, 90 and 135 degrees. Each runs from its angle to the point half a
		' turn away.
		For i = 0 To 3
			Ang = i * 3.1415926535897 / 4
			SaveDistY = sptDist * Math.Sin(Ang)
			SaveDistZ = sptDist * Math.Cos(Ang)
			Ang = Ang - 3.1415926535897
			DistY = sptDist * Math.Sin(Ang)
			DistZ = sptDist * Math.Cos(Ang)
			ReDim Preserve CRuler(Count + 1)
			With CRuler(Count)
				.x = 0
				.y = SaveDistY
				.z = SaveDistZ
			End With
			With CRuler(Count + 1)
				.x = 0
				.y = DistY
				.z = DistZ
			End With
			Count = Count + 2
		Next 
		''照準光源のベクトルバッファー
		BufferSIze = Len(CRuler(0))
		' The total is 2*256*2 + 4*2 = 1032 vertices.
		m_CRulerVertexBuffer = New Direct3D.VertexBuffer(D3DInit.g_d3dDev, CInt(BufferSIze * Count), Direct3D.Usage.None, Direct3D.VertexFormats.Position, Direct3D.Pool.Managed)
		m_CRulerVertexBuffer.SetData(CRuler, 0, LockFlags.None)
	End Sub
	
	''' <summary>
	''' The timer is one-shot: it disables itself, and renderLoop then keeps control until rendering
	''' stops.
	''' </summary>
	Private Sub timStart_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles timStart.Tick
		timStart.Enabled = False
		If Not m_bRender Then Exit Sub
		renderLoop()
	End Sub
	
	''' <summary>
	''' Static locals keep frame timing and input time across calls. The other locals, including the
	''' search flags, keep their values across frames only because the whole session runs inside
	''' this one call.
	''' </summary>
	Private Sub renderLoop()
		Static frameNum As Integer
		Static frameTime As Integer
		Static lagTime As Integer
		Static prevTime As Integer
		Static actionFirstScroll As Integer
		Dim nowTime As Integer
		Dim lagSecond As Integer
		Dim actionFind As Integer
		Dim vec1 As Vector3
		Dim vec2 As Vector3
		Dim c As Short
		Dim arc(2) As Boolean
		Dim search(2) As Boolean
		Dim SearchCheck1stPointFlag As Integer
		Dim SearchCheck2ndPointFlag As Integer
		Dim SearchCheckPatternStepFlag As Integer

		' A second entry, for example from events pumped inside the loop, returns at once.
		If m_bRenderLoop Then Exit Sub
		m_bRenderLoop = True
		Try
		
		While m_bRender
			' While D3DCheckDevice returns False, the pass only pumps messages and skips all other
			' work.
			If Not D3DUtil.D3DCheckDevice() Then
				System.Windows.Forms.Application.DoEvents()
				Continue While
			End If
			nowTime = timeGetTime()
			' The rate is measured every frameNum frames, starting with 10. After a rate of at
			' least 5, the window becomes 5*rate frames, about five seconds. For example, 10
			' frames in 200 ms give 50, and the next measurement comes after 250 frames.
			If frameNum = 0 Then frameNum = 10
			frameTime = frameTime + 1
			If frameTime >= frameNum Then
				' lagTime holds the time of the last measurement. On the first pass it is 0, so
				' the raw timer value is used, and any value above 2000 ms falls back to 50.
				lagTime = nowTime - lagTime
				If lagTime > 0 Then
					m_FrameRate = (1000 * frameNum) / lagTime
				Else
					m_FrameRate = 50
				End If
				If m_FrameRate < 5 Then
					m_FrameRate = 50
				Else
					frameNum = (5 * m_FrameRate)
				End If
				lagTime = nowTime
				frameTime = 0
			End If
			' Elapsed milliseconds since the last pass. It is zero while m_DispStatus is not yet 2
			' or when the timer reading goes backwards.
			If nowTime < prevTime Or m_DispStatus <> 2 Then
				lagSecond = 0
			Else
				lagSecond = nowTime - prevTime
			End If
			prevTime = nowTime
			
			' Time builds up until it passes 3 ms. keyInput gets the full amount, mouseInput gets
			' it capped at TURNGREEN_FONT_HEIGHT, and the total is then dropped even when the form
			' lacks focus.
			actionFirstScroll = actionFirstScroll + lagSecond
			
			If actionFirstScroll > 3 Then
				If Me.Focused Then keyInput(actionFirstScroll)
				If actionFirstScroll > TURNGREEN_FONT_HEIGHT Then
					actionFirstScroll = TURNGREEN_FONT_HEIGHT
				End If
				If Me.Focused Then mouseInput(actionFirstScroll)
				actionFirstScroll = 0
			End If
			
			refreshSetting()
			
			' While recording, live positions are received and saved with the elapsed time. During
			' playback, stored data is loaded instead and is held back while m_bPlayWait or
			' m_bJobEdit is set. Live reception is skipped during job editing.
			If g_DispCtrl.m_Capture And frmCapture.Instance.Rec Then
				If Not m_bJobEdit Then
					For c = 0 To 1
						g_CommPosition(c).RecieveComm(m_FrameRate)
					Next
				End If
				frmCapture.Instance.SaveData(lagSecond, False, m_bJobEdit)
				m_bPlayWait = False
			ElseIf g_DispCtrl.m_Capture And frmCapture.Instance.Play Then 
				frmCapture.Instance.LoadData(lagSecond, m_bPlayWait Or m_bJobEdit)
			Else
				If Not m_bJobEdit Then
					For c = 0 To 1
						g_CommPosition(c).RecieveComm(m_FrameRate)
					Next
				End If
				m_bPlayWait = False
			End If
			
			With frmSearchCorrect.Instance
				If .Visible Then
					m_Scene.UpdateFrames()
					If (Not m_TCPFrame(g_CommRobot, g_TorchNo(g_CommRobot), 0) Is Nothing) Then
						
						' The tool frame origin and the scene origin are both expressed in the
						' robot base frame and scaled by 1000, the same factor createGrid divides
						' by.
						vec1 = m_TCPFrame(g_CommRobot, g_TorchNo(g_CommRobot), 0).TransformCoord(New Vector3(0, 0, 0))
						vec1 = m_RobotBaseFrame(g_CommRobot).InverseTransformCoord(vec1)
						vec1 = Vector3.Scale(vec1, 1000)
						vec2 = m_Scene.TransformCoord(New Vector3(0, 0, 0))
						vec2 = m_RobotBaseFrame(g_CommRobot).InverseTransformCoord(vec2)
						vec2 = Vector3.Scale(vec2, 1000)
						.SetNowXYZPos(vec1)
						' Any of the low four pattern bits counts frames of an active search, and
						' the first counted frame records the start position.
						actionFind = .m_SearchPattern And 15
						If actionFind <> 0 Then
							If .m_SearchCount = 0 Then
								.SetSearchStartPos(vec1)
								SearchCheck1stPointFlag = 0
								SearchCheck2ndPointFlag = 0
								SearchCheckPatternStepFlag = 0
							End If
							.m_SearchCount = .m_SearchCount + 1
						End If
						
						' Bits 16 and 32 each trigger their call once, until a new search start
						' resets the flags.
						If (SearchCheck1stPointFlag = 0) And (.m_SearchPattern And 16) Then
							.SetSearchStartVec()
							SearchCheck1stPointFlag = 1
						End If
						If (SearchCheck2ndPointFlag = 0) And (.m_SearchPattern And 32) Then
							.SetSearchSecondVec()
							SearchCheck2ndPointFlag = 1
						End If
						' Once searching is off and the low bits are clear, the end position is
						' recorded with both vectors and the count returns to 0.
						If (Not g_SearchOn(g_CommRobot)) And (actionFind = 0) And (.m_SearchCount > 0) Then
							.SetSearchEndPos(vec1, vec2)
							.m_SearchCount = 0
						End If
					End If

					'1ストロークのスキャン完了検出
					If ((Not g_SearchOn(g_CommRobot)) And (.m_SearchPattern And 64) And (SearchCheckPatternStepFlag = 0)) Then
						' With bit 64 set and searching off, the search parameters update once per
						' flag reset.
						.UpdateSearchPara()
						SearchCheckPatternStepFlag = 1
					End If

				End If
			End With
			
			'動作制御共通処理
			moveFrame(Not g_CheckCollision)
			
			'溶接ワイヤー描画
			setCoil()
			
			'単位行列にてワールド行列初期化
			D3DInit.g_d3dDev.SetTransform(Direct3D.TransformType.World, D3DUtil.g_identityMatrix)
			
			
			' In collision-check mode, touch detection and teach-data sending are skipped,
			' matching the argument passed to moveFrame.
			If Not g_CheckCollision Then
				detectTouch()
				'ティーチデータ送信
				For c = 0 To 1
					g_CommPosition(c).SendBitComm()
				Next 
			End If
			
			'タンデムリンク判定関数
			detectTandem()

			'状態表示用アーク・探傷中反転フラグ
			For c = 0 To 1
				' During capture playback the status comes from recorded flags; otherwise it comes
				' from the live ones.
				If g_DispCtrl.m_Capture And frmCapture.Instance.Play Then
					arc(c) = g_CaptureInfo.arcon(c)
					search(c) = g_CaptureInfo.searchon(c)
				Else
					arc(c) = g_ArcOn(c)
					search(c) = g_SearchOn(c)
				End If
			Next 
			
			' 状態表示描画
			dispStatus(arc, search)

			'マーカー位置チェック要求
			checkMarkPosition()
			
			'衝突判定
			checkCollision()
			
			'特異点検出
			checkSingular()
			
			'KOMMICSリセット
			If g_KOMMICSreset <> g_KOMMICSflg Then
				' Flipping g_KOMMICSreset makes the two flags equal again, so each change of
				' g_KOMMICSflg triggers one init.
				g_KOMMICSPosition.initKOMMICS()
				g_KOMMICSreset = Not g_KOMMICSreset
			End If
			
			'レンダリング
			DoEvent()

			'レンダリング終了中なら終了
			If Not m_bRender Then Exit While
			' This point is reached only if m_bRender survived the DoEvent above, since events
			' pumped there can clear it.
			rendering()
			
			' An empty name leaves the marker unchanged; otherwise the entered text is prefixed to
			' its ObjectName.
			If m_MarkText.inquiry Then
				With New frmName
					.Text = My.Resources.str4801
					.ShowDialog()
					If Not (.InpName = "") Then
						m_MrkInfo(m_MrkIndex).mesh.ObjectName = .InpName & m_MrkInfo(m_MrkIndex).mesh.ObjectName
					End If
					.Dispose()
				End With
				m_MarkText.inquiry = False
			End If
			
			' A screenshot request is served once per non-empty m_ImagePath.
			If m_ImagePath <> "" Then
				Dim ratio As Single
				Dim newWidth As Integer
				Dim newHitght As Integer
				Dim bmp As System.Drawing.Bitmap
				Dim g As System.Drawing.Graphics
				Dim hdcGraph As IntPtr
				Dim hdcWG As IntPtr
				' The scale maps the client width to SaveImageWidth. For example, 800 wide becomes
				' 400, so an area 580 high below the menu becomes 290.
				ratio = CDbl(g_RegData.SaveImageWidth) / Me.ClientRectangle.Width
				
				newWidth = (Me.ClientRectangle.Width * ratio)
				newHitght = ((Me.ClientRectangle.Height - _MainMenu.Height) * ratio)
				Dim g2 As System.Drawing.Graphics = Me.CreateGraphics()
				
				bmp = New System.Drawing.Bitmap(newWidth, newHitght, g2)
				
				g = Graphics.FromImage(bmp)
				
				' The window's pixels below the menu, scaled as COLORONCOLOR does (rows and columns
				' dropped when shrinking, not blended).
				g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.NearestNeighbor
				Using shot As New System.Drawing.Bitmap(Me.ClientRectangle.Width, Me.ClientRectangle.Height - _MainMenu.Height)
					Using gs As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(shot)
						' The pixels come from the screen, so any window covering that area
						' appears in the saved image.
						gs.CopyFromScreen(PointToScreen(New System.Drawing.Point(0, _MainMenu.Height)), System.Drawing.Point.Empty, shot.Size)
					End Using
					g.DrawImage(shot, 0, 0, newWidth, newHitght)
				End Using
				g.Dispose()
				g2.Dispose()
				' Save errors are discarded. The path is cleared either way, so a failed save is
				' not retried.
				Try
					bmp.Save(m_ImagePath, System.Drawing.Imaging.ImageFormat.Bmp)
				Catch ex As Exception
					Err.Clear()
				Finally
					bmp.Dispose()
					m_ImagePath = ""
				End Try
			End If
			' The first completed frame sets the status to 2, which starts real elapsed times. A
			' new view is hidden and shown again once.
			If m_DispStatus <> 2 Then
				m_DispStatus = 2
				If m_IsNewView Then
					m_IsNewView = False
					Me.Hide()
					MyBase.Show()
					Activate()
				End If
			End If
			If Not g_DispCtrl.m_View Then g_DispCtrl.m_View = True
			If Not Me.Enabled Then
				Me.Enabled = True
				Activate()
			End If

			DoEvent()

			SetThreadExecutionState(2)

			' After TeachPointRenewFlg is set, frames are counted, and the auto job window is
			' refreshed when the count equals 5.
			If TeachPointRenewFlg = True Then
				TeachPointRenew_delay_count = TeachPointRenew_delay_count + 1
			End If

			If (g_DispCtrl.m_AutoJobWindow And (TeachPointRenew_delay_count = 5)) Then
				frmAutoJobWindow.Instance.RenewMarkTeachPosition(0)
				TeachPointRenewFlg = False
				TeachPointRenew_delay_count = 0
			End If

		End While
		' Runs only after a normal exit from the loop.
		g_DispCtrl.m_View = False
		Finally
			' The guard is released even if the loop throws, so a later timer tick can start it
			' again.
			m_bRenderLoop = False
		End Try
		
	End Sub
	''' <summary>
	''' Exceptions raised by handlers during pumping are discarded so that the render loop keeps
	''' running.
	''' </summary>
	Private Sub DoEvent()
		'これを入れないとメニューが働かなくなる不具合あり
		'原因不明
		Try
			System.Windows.Forms.Application.DoEvents()
		Catch ex As Exception

			Err.Clear()
		End Try

	End Sub
End Class
