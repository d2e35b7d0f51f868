' Goes through each point of each weld held by clsVridgeRdata, chooses positioner angles that turn
' the point's frame-transformed Z direction as close as possible to the robot's +Z, then converts
' the point into a robot pose plus external axis 6 to 8 values and appends it, with the positioner
' values, to the data store. VridgeRCmp drives the loop, and for each point VridgePosi must run
' before VridgeCnv because it sets the positioner values and RotZ2 that SetRbtPos and GetPosRbt
' read. Even-numbered welds search for angles; odd-numbered welds reuse the queued even-weld
' results turned by 180 degrees. m_Rst and m_RstFlg carry the external axis offsets from one point
' to the next.
Option Strict Off
Option Explicit On
Imports Microsoft.DirectX

Public Class clsVridgeRcmp
	'==================================================================================================================================================
	'｟機能｠
	'	ビートライン片面出力時の作業位置から総合補正量を計算し、作業位置の補正を行う
	'
	'------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
	'更新履歴
	'   V1.00   05/10/17                新規
	'==================================================================================================================================================
	
	'+-----------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
	'| 変数定義                                         |*************************************************************************************************
	'+-----------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
	Private m_FrameNo As Integer
	''' <summary>
	''' Two positioner slots, 0 for the fixed side and 1 for the rotating side; a negative value
	''' means the slot has no positioner, and the search and write-back loops skip it.
	''' </summary>
	Private m_PosiIndex(1) As Integer
	
	Private m_clsVridge As clsVridgeRdata
	Private m_PointInfo As clsVridgeRdata.ST_POINT
	''' <summary>
	''' Base joint angles used for robot types 11, 21 and 31; SetBasePosi writes the six values into
	''' the kinematic object.
	''' </summary>
	Private m_Gbase() As Single = {0.0F, 0.0F, 0.0F, 0.0F, 90.0F, 0.0F}
	''' <summary>
	''' Base joint angles used for robot types 22 and 23.
	''' </summary>
	Private m_Hinbase() As Single = {0.0F, -40.0F, 40.0F, 0.0F, -90.0F, 0.0F}
	
	''' <summary>
	''' True while m_Rst holds offsets that gave a solvable pose, so VridgeCnv reuses them for the
	''' next point; VridgeRCmp does not reset it, so it carries over between calls on the same
	''' instance.
	''' </summary>
	Private m_RstFlg As Boolean = False
	''' <summary>
	''' Bit mask of external axes 6 to 8: &amp;H100 for axis 6, &amp;H80 for axis 7, &amp;H40 for
	''' axis 8.
	''' </summary>
	Private m_ExRst As Integer
	''' <summary>
	''' Current values of external axes 6 to 8; they go into slots 6 to 8 of each stored position.
	''' </summary>
	Private m_Rst(2) As Double
	
	''' <summary>
	''' sp read after the base posture is set; GetCFix starts from it and SetPosition stores it.
	''' </summary>
	Private m_sp As Byte
	
	''' <summary>
	''' Frame-transformed Z direction of the current point, set by VridgePosi and read by GetPosRbt.
	''' </summary>
	Private RotZ2 As Vector3
	
	'+-----------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
	' 機能： ビートライン基点から求める姿勢はビートラインの方向を基準として計算されているので、
	'        実ロボットの動作は作業方向が変わらないように補正する必要がある
	'        そのための位置決め機に対する動作を計算する
	' 　　　　　　　　２方法ある。（位置決め機が固定側にある場合　または　回転側にある場合）
	' 　　　　　　　　添え字は 0-固定側　1-回転側とする
	' 
	' 引き数： frameNo   フレーム番号
	'          posiIndex 位置決め機インデックス
	'-----------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
	Public Sub VridgeRCmp(ByVal frameNo As Integer, ByVal posiIndex() As Integer)
		
		Dim i As Integer
		Dim j As Integer
		Dim pnt As Integer
		
		Dim weld As clsVridgeRdata.ST_WELD
		Dim bResult As Boolean
		
		Dim sp As Byte
		Dim rbtPosi(8) As Double
		
		m_clsVridge = clsVridgeRdata.Instance
		
		For i = 0 To UBound(posiIndex)
			m_PosiIndex(i) = posiIndex(i)
		Next 
		
		m_FrameNo = frameNo
		
		' Offsets and the axis mask are rebuilt on each call.
		For i = 0 To UBound(m_Rst)
			m_Rst(i) = 0
		Next 
		m_ExRst = 0
		
		Dim mask As Integer
		mask = &H100
		' Example: if robot 0 or robot 1 has only axis 7, just the pass with i = 1 sets a bit, and
		' m_ExRst becomes &H80.
		For i = 0 To 2
			If g_RobotAttribute(0, 6 + i).existAxis Or g_RobotAttribute(1, 6 + i).existAxis Then
				m_ExRst = m_ExRst Or mask
			End If
			mask = mask \ 2
		Next 
		
		
		For i = 0 To m_clsVridge.GetWeldCnt - 1
			' weldList.pointCntがそのウェルドとなるはず
			m_clsVridge.GetWeldList(i, weld)
			
			' A weld's points are stored one after another, starting at s_point.
			For j = 0 To weld.pointCnt - 1
				pnt = weld.s_point + j
				m_clsVridge.GetPointList(pnt, m_PointInfo)
				
				Call VridgePosi(m_PointInfo.VecZ, i)
				
				Dim c As Integer
				
				For c = 0 To 8
					rbtPosi(c) = 0
				Next c
				' Slots 6 to 8 are cleared first because VridgeCnv fills them only on some paths;
				' the sp it returns is not used below.
				bResult = VridgeCnv(sp, rbtPosi)
				
				' SetWeldInfo only lowers a weld's result, so one failing point leaves the whole
				' weld marked False.
				Call SetWeldInfo(i, bResult)
				Call SetPosition(rbtPosi)
			Next j
			Call m_clsVridge.SetCnvCnt(i + 1)
			
		Next
	End Sub
	
	' ビートラインを基準として計算されている姿勢を位置決め機によって実作業姿勢に変換する
	' まずは最適な姿勢を求める　ウェルドの開始は、トーチ方向が旋回開始点を上に向ける体
	' （必要なら位置決め機はその開始位置から旋回する　絶対位置指定）
	' ウェルドの終端は、全体を下に向ける　次の開始位置に位置決めしても逆姿勢はできるだけ避ける
	' と考える
	' 何度も動かしていると誤差が累積するのを避けるため
	Private Sub VridgePosi(ByVal RotZ As Vector3, ByVal weldnum As Integer)
		
		Dim existAxis() As Single = {0.0F, 0.0F}
		Dim nowPosition() As Single = {0.0F, 0.0F}
		Dim posibibleRotationNo() As Single = {0.0F, 0.0F}
		Dim Rot0 As Single
		Dim minSin As Double
		Dim ctrlGrp As Short
		Dim Rot As Double
		Dim RotAddX As Single
		Dim RotAddY As Single
		Dim tMtx As Matrix
		
		'バックアップを ◇ 順に戻すことができる　数値のFIFOリスト
		'現在の姿勢のバックアップを　その内容は現在の位置決め機位置
		
		Static bup_paxz2 As Object = New List(Of Double)
		Static bup_sin_rz2 As Object = New List(Of Double)
		Dim sd As Double
		
		' The translation is cleared so that only the frame's rotation turns the direction vector.
		tMtx = g_PartsInfo(m_FrameNo).mtx
		tMtx.M41 = 0
		tMtx.M42 = 0
		tMtx.M43 = 0
		' X and Z are swapped before the transform and read back in X, Z, Y order below; GetPosRbt
		' uses the same ordering.
		RotZ2.X = RotZ.Z
		RotZ2.Y = RotZ.Y
		RotZ2.Z = RotZ.X
		RotZ2 = Vector3.TransformCoordinate(RotZ2, tMtx)
		Dim RotReal() As Single = {RotZ2.X, RotZ2.Z, RotZ2.Y}
		Dim vr(2) As Single
		Dim RotVr As Vector3
		
		Dim zaxis As New Vector3
		zaxis.X = 0
		zaxis.Y = 0
		zaxis.Z = 1
		
		Dim AX As Integer
		' Positioners are zeroed and then read back, so each point's search starts from 0. ctrlGrp
		' ends up holding the group of the last present slot and is used for both axes afterwards.
		For AX = 0 To 1
			If m_PosiIndex(AX) >= 0 Then
				ctrlGrp = g_PartsInfo(m_PosiIndex(AX)).ctrlgrp - 1
				With g_PartsInfo(m_PosiIndex(AX))
					g_PositionerPosition(ctrlGrp, .axis - 10) = 0
				End With
			End If
		Next 
		For AX = 0 To 1
			If m_PosiIndex(AX) >= 0 Then
				ctrlGrp = g_PartsInfo(m_PosiIndex(AX)).ctrlgrp - 1
				With g_PartsInfo(m_PosiIndex(AX))
					posibibleRotationNo(AX) = g_PositionerPosition(ctrlGrp, .axis - 10)
				End With
				
			End If
		Next 
		
		'精度極大
		minSin = System.Double.MaxValue
		
		If weldnum Mod 2 = 0 Then ' 偶数の場合位置決め機は絶対位置で動く
			Dim big As Integer
			' Three passes narrow the search around the best angles found so far: ±90 in steps of
			' 10, then ±10 in steps of 1, then ±1 in steps of 0.05. Example: a best angle of 40
			' after the first pass makes the second pass try 30 to 50.
			For big = 0 To 2
				Dim c As Integer
				For c = 0 To 1
					existAxis(c) = posibibleRotationNo(c)
				Next c
				Select Case big
					Case 0
						RotAddX = 90 : RotAddY = 10
					Case 1
						RotAddX = 10 : RotAddY = 1
					Case 2
						RotAddX = 1 : RotAddY = 0.05
				End Select
				If m_PosiIndex(0) >= 0 Then
					Dim r0 As Single
					For r0 = -RotAddX To RotAddX Step RotAddY
						
						nowPosition(0) = existAxis(0) + r0
						' Wraps the angle into -180..180; for example 170 + 30 = 200 becomes -160.
						Do While nowPosition(0) < -180
							nowPosition(0) = nowPosition(0) + 360
						Loop 
						Do While nowPosition(0) > 180
							nowPosition(0) = nowPosition(0) - 360
						Loop 
						g_PositionerPosition(ctrlGrp, g_PartsInfo(m_PosiIndex(0)).axis - 10) = nowPosition(0)
						
						' With no rotating-side positioner the inner loop runs once with r1 = 0,
						' and axis 1 stays 0.
						If m_PosiIndex(1) >= 0 Then
							Rot0 = RotAddX
						Else
							Rot0 = 0
						End If
						Dim r1 As Single
						For r1 = -Rot0 To Rot0 Step RotAddY
							If m_PosiIndex(1) >= 0 Then
								nowPosition(1) = existAxis(1) + r1
								Do While nowPosition(1) < -180
									nowPosition(1) = nowPosition(1) + 360
								Loop 
								Do While nowPosition(1) > 180
									nowPosition(1) = nowPosition(1) - 360
								Loop 
								g_PositionerPosition(ctrlGrp, g_PartsInfo(m_PosiIndex(1)).axis - 10) = nowPosition(1)
							End If
							
							frmView.Instance.moveFrame(False) ' ロボットの姿勢を絶対姿勢系(work)に変換する(True)
							frmView.Instance.RotVecLocalToRobot(m_FrameNo, RotReal, vr)
							
							RotVr.X = vr(0)
							RotVr.Y = vr(1)
							RotVr.Z = vr(2)
							' The dot product with unit Z is 1 when the direction points straight
							' along robot +Z, so |1 - Rot| is smallest for the best angles. Only a
							' strictly smaller value replaces the best, so on ties the earlier
							' candidate is kept.
							Rot = Vector3.Dot(RotVr, zaxis)
							
							sd = Math.Abs(1 - Rot)
							If sd < minSin Then
								minSin = sd
								posibibleRotationNo(0) = nowPosition(0)
								posibibleRotationNo(1) = nowPosition(1)
							End If
							
						Next r1
						
					Next r0
				End If
			Next big
			
			'姿勢決定(realteive)
			
			bup_paxz2.Add(posibibleRotationNo(0))
			bup_sin_rz2.Add(posibibleRotationNo(1))
			
			
		Else ' 奇数の時
			'位置決め機は絶対位置から巻き戻しのある姿勢で動く　一般にロボットの可動範囲外の姿勢なので　姿勢決定段階にもどる
			If bup_paxz2(0) > 180 Then
				posibibleRotationNo(0) = bup_paxz2(0) - 180
			Else
				posibibleRotationNo(0) = bup_paxz2(0) + 180
			End If
			posibibleRotationNo(1) = -bup_sin_rz2(0)
			
			'バックアップに関連するところは削除
			bup_paxz2.Remove(bup_paxz2(0))
			bup_sin_rz2.Remove(bup_sin_rz2(0))
		End If
		
		For AX = 0 To 1
			If m_PosiIndex(AX) >= 0 Then
				With g_PartsInfo(m_PosiIndex(AX))
					g_PositionerPosition(ctrlGrp, .axis - 10) = posibibleRotationNo(AX)
				End With
			End If
		Next 
	End Sub
	
	
	Private Function VridgeCnv(ByRef sp As Byte, ByRef posi() As Double) As Boolean
		Dim xyz(2) As Single
		Dim abc(2) As Single
		Dim rbtPosi(2) As Single
		Dim r As Boolean
		Dim vxyz(2) As Double
		
		If g_RobotKinematic(g_RobotGroup, 0) Is Nothing Then
			VridgeCnv = False
			Exit Function
		End If
		
		' Any other robot type leaves the kinematic object's angles unchanged.
		Select Case g_RobotAttribute(g_RobotGroup, 0).m_RobotType
			Case 11, 21, 31 ' 組込み
				Call SetBasePosi(m_Gbase)
			Case 22, 23 ' 天吊り
				Call SetBasePosi(m_Hinbase)
		End Select
		Call SetRbtPos()
		
		Call GetPosRbt(rbtPosi, abc)
		With g_RobotKinematic(g_RobotGroup, 0)
			' Position of the base posture, scaled by 1000 to the units of rbtPosi; GetCFix
			' divides by 1000 again.
			vxyz(0) = .x * CShort(1000)
			vxyz(1) = .y * CShort(1000)
			vxyz(2) = .z * CShort(1000)
		End With
		' Reuses the previous point's offsets: the robot target is the tool position minus the
		' external axis values.
		If m_RstFlg = True Then
			xyz(0) = CSng(rbtPosi(0) - m_Rst(0))
			xyz(1) = CSng(rbtPosi(1) - m_Rst(1))
			xyz(2) = CSng(rbtPosi(2) - m_Rst(2))
			Call SetRst(m_ExRst, xyz)
			r = GetCFix(xyz, abc, posi)
			sp = CByte(g_RobotKinematic(g_RobotGroup, 0).sp)
			' On failure the flag is cleared, and the block below recomputes the offsets from the
			' base posture.
			If r = False Then
				m_RstFlg = False
			Else
				posi(6) = m_Rst(0)
				posi(7) = m_Rst(1)
				posi(8) = m_Rst(2)
				VridgeCnv = True
				Exit Function
			End If
		End If
		
		If m_RstFlg = False Then
			xyz(0) = CDbl(vxyz(0))
			xyz(1) = CDbl(vxyz(1))
			xyz(2) = CDbl(vxyz(2))
			Dim mask As Integer
			mask = &H100
			' An axis with an external drive takes the whole difference, so the robot keeps the
			' base posture's coordinate; other axes send the robot to the tool position. Example:
			' a target X of 1500 and a base X of 900 with axis 6 present give m_Rst(0) = 600 and a
			' robot X of 900.
			For i As Integer = 0 To 2
				If (m_ExRst And mask) Then
					m_Rst(i) = rbtPosi(i) - xyz(i)
				Else
					xyz(i) = rbtPosi(i)
				End If
				mask = mask \ 2
			Next 
			Call SetRst(m_ExRst, xyz)
			r = GetCFix(xyz, abc, posi)
			sp = CByte(g_RobotKinematic(g_RobotGroup, 0).sp)
			posi(6) = m_Rst(0)
			posi(7) = m_Rst(1)
			posi(8) = m_Rst(2)
			If r = False Then
				Dim i9 As Integer
				Dim w As Double
				Dim w2 As Integer
				
				'        ｲﾝｸﾘﾒﾝﾄを１０°から１８０°の範囲で調べる　逆回転用に一つの角度で +-
				'        xyz - > c fix (xyz,rpy)
				
				w = abc(2)
				' Retries with c turned by ±10, ±20 … ±180, plus before minus, wrapped into
				' -180..180. Example: c = 170, i9 = 2 and w2 = 1 give 190, which wraps to -170.
				For i9 = 1 To 18 ' 1ｿﾞｰﾝの検索角度数
					For w2 = -1 To 1 Step 2
						abc(2) = CSng(w) ' 初期角度を回転させて求める
						abc(2) += CSng(10 * i9 * w2) ' 初期角度を回転させて求める
						
						If abc(2) > 180 Then
							abc(2) -= CSng(360)
						ElseIf abc(2) < -180 Then
							abc(2) += CSng(360)
						End If
						r = GetCFix(xyz, abc, posi)
						sp = CByte(g_RobotKinematic(g_RobotGroup, 0).sp)
						If r = True Then
							Exit For
						End If
					Next w2
					If r = True Then
						Exit For
					End If
				Next i9
			End If
			' On failure m_RstFlg stays False, so the next point recomputes its offsets.
			If r = False Then
				VridgeCnv = False
				Exit Function
			End If
			m_RstFlg = True
		End If
		
		VridgeCnv = True
	End Function
	
	Private Sub SetBasePosi(ByVal posi() As Single)
		With g_RobotKinematic(g_RobotGroup, 0)
			Dim i As Integer
			For i = 0 To 5
				.angle(i) = posi(i)
			Next i
			
			.Cptob()
			
			' m_sp is the starting configuration for GetCFix and is what SetPosition stores.
			m_sp = .sp ' =+-上下x,-補助ｘ,-二段z,?予約t
		End With
	End Sub
	
	
	Private Sub SetRbtPos()
		
		Dim rbtPosi(8) As Single
		Dim posiList(5) As Single
		
		With g_RobotKinematic(g_RobotGroup, 0)
			For i As Integer = 0 To 5
				rbtPosi(i) = CSng(.angle(i))
			Next
			For i As Integer = 6 To 8
				rbtPosi(i) = 0
			Next i
		End With
		
		For i As Integer = 0 To 5
			posiList(i) = g_PositionerPosition(g_RobotGroup, i)
		Next i
		
		' Pushes the base joint angles and the current positioner values to the view before
		' GetPosRbt reads positions from it.
		Call frmView.Instance.MoveRobot(rbtPosi, posiList, False)
	End Sub
	
	Private Sub GetPosRbt(ByRef xyz() As Single, ByRef abc() As Single)
		
		Dim cls As New CJobs()
		Dim v0(2) As Single
		Dim v1(2) As Single
		Dim vRBTADJ(2) As Double
		
		' The orientation depends on RotZ2, so VridgePosi must have run for this point.
		Call cls.VridgeRDirAbc(m_FrameNo, m_PointInfo.VecX, m_PointInfo.VecY, RotZ2, vRBTADJ)
		For i As Integer = 0 To 2
			abc(i) = CSng(vRBTADJ(i))
		Next
		
		Dim RotZb As New Vector3
		RotZb.X = CSng(m_PointInfo.Tool_z)
		RotZb.Y = CSng(m_PointInfo.Tool_y)
		RotZb.Z = CSng(m_PointInfo.Tool_x)
		Dim tMtx As Matrix
		tMtx = g_PartsInfo(m_FrameNo).mtx
		' The frame translation is scaled by 1000 to match the tool coordinates; the rotation is
		' unchanged.
		tMtx.M41 = CSng(tMtx.M41 * CShort(1000))
		tMtx.M42 = CSng(tMtx.M42 * CShort(1000))
		tMtx.M43 = CSng(tMtx.M43 * CShort(1000))
		RotZb = Vector3.TransformCoordinate(RotZb, tMtx)
		v0(0) = RotZb.X
		v0(1) = RotZb.Z
		v0(2) = RotZb.Y
		
		With frmView.Instance
			.TransPosLocalToRobot(m_FrameNo, v0, v1)
		End With
		
		xyz(0) = v1(0)
		xyz(1) = v1(1)
		xyz(2) = v1(2)
	End Sub
	
	Private Sub SetRst(ByVal Ext As Integer, ByRef Xyz() As Single)
		Dim res(2) As Double
		Dim mask As Integer
		
		mask = &H100
		For i As Integer = 0 To 2
			' The mask is halved in both branches, so bit i always lines up with axis 6 + i.
			If (Ext And mask) = 0 Then
				mask = mask \ 2
			Else
				mask = mask \ 2
				If g_RobotAttribute(g_CommRobot, 6 + i).limitCheck Then
					' Example: with max 500 and m_Rst 620, m_Rst becomes 500, res is 120 and Xyz
					' rises by 120, so the robot covers what the external axis cannot.
					If m_Rst(i) > g_RobotAttribute(g_CommRobot, 6 + i).max Then
						res(i) = m_Rst(i) - g_RobotAttribute(g_CommRobot, 6 + i).max
						m_Rst(i) = g_RobotAttribute(g_CommRobot, 6 + i).max
					End If
					If m_Rst(i) < g_RobotAttribute(g_CommRobot, 6 + i).min Then
						res(i) = m_Rst(i) - g_RobotAttribute(g_CommRobot, 6 + i).min
						m_Rst(i) = g_RobotAttribute(g_CommRobot, 6 + i).min
					End If
					
					Xyz(i) = CSng(Xyz(i) + res(i))
				End If
			End If
		Next i
		
	End Sub
	
	Private Function GetCFix(ByVal xyz() As Single, ByVal abc() As Single, ByRef psi() As Double) As Boolean
		Dim osp As Byte
		
		osp = m_sp
		' The first try clears bit 0 of sp; if cbtop fails, a second try sets bit 0.
		osp = osp And CByte(&HFE)
		With g_RobotKinematic(g_CommRobot, 0)
			.sp = osp
			.X = xyz(0) / 1000.0!
			.Y = xyz(1) / 1000.0!
			.z = xyz(2) / 1000.0!
			.a = abc(0)
			.b = abc(1)
			.c = abc(2)
			GetCFix = .cbtop(True)
			If GetCFix = False Then
				osp = osp Or CByte(&H1)
				.sp = osp
				.X = xyz(0) / 1000.0!
				.Y = xyz(1) / 1000.0!
				.z = xyz(2) / 1000.0!
				.a = abc(0)
				.b = abc(1)
				.c = abc(2)
				GetCFix = .cbtop(True)
			End If
		End With
		
		' psi gets the requested pose, not values read back from the kinematic object, whether or
		' not a solution was found.
		psi(0) = xyz(0)
		psi(1) = xyz(1)
		psi(2) = xyz(2)
		psi(3) = abc(0)
		psi(4) = abc(1)
		psi(5) = abc(2)
	End Function
	
	Private Sub SetWeldInfo(ByVal index As Integer, ByVal res As Boolean)
		Dim weld As clsVridgeRdata.ST_WELD
		
		Call m_clsVridge.GetWeldList(index, weld)
		If weld.Result = True Then
			weld.Result = res
			Call m_clsVridge.SetWeldList(index, weld)
		End If
		
	End Sub
	
	
	Private Sub SetPosition(ByVal rbtPosi() As Double)
		Dim i As Integer
		Dim pos As clsVridgeRdata.ST_POSITION
		
		' Layout: 0-2 position, 3-5 orientation, 6-8 external axes, 9-14 positioner values of
		' g_RobotGroup.
		ReDim pos.pos(14)
		pos.sp = m_sp
		For i = 0 To 8
			pos.pos(i) = rbtPosi(i)
		Next i
		
		For i = 0 To 5
			pos.pos(9 + i) = g_PositionerPosition(g_RobotGroup, i)
		Next i
		Call m_clsVridge.AddPosition(pos)
	End Sub
End Class
