' Plans and runs a three-point circular (arc) weld move for this form. preMoveWeldArc loads and
' pre-shifts the three taught points and fits a circle through them in a local plane. It then
' fills m_MovPara with per-count joint and pose increments, the arc geometry and the count limits,
' and on any failure sets InstTypeID to -1. actMoveWeldLine then advances that interpolation by
' one step per call, applies the positioner-frame transform and weaving offset, and solves joint
' angles through g_RobotKinematic into g_RobotPosition. It depends on the lNowCount/lEndCount
' counters set by preMoveWeldArc.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.DirectX

Partial Friend Class frmAutoJobWindow
	Inherits System.Windows.Forms.Form

	'M2リプレイのクラスをインスタンス
	'シフトのパラメータのクラスをインスタンス

#Region "移動"
	''' <summary>
	''' Returns False when the kinematic solve fails, or when no pause was handled and checkSpeed is
	''' False. While m_bPause is set it keeps stepping until lNowCount reaches m_PrevCnt.
	''' </summary>
	Private Function actMoveWeldLine() As Boolean

		'溶接線移動プログラム

		Dim i As Short
		Dim sngPos(6) As Single
		Dim sngAng(6) As Single
		Dim blnCurve As Boolean
		Do
			' Marks the final step; it is passed to Cbtop and also selects snapping to the end
			' values below.
			Dim NowStepCount As Boolean
			If m_MovPara.lNowCount >= m_MovPara.lEndCount Then
				'終了点ならば
				NowStepCount = True
			Else
				NowStepCount = False
			End If
			For i = 1 To 6
				If m_MovPara.lNowCount >= m_MovPara.lEndCount Then
					'終了点ならば
					m_MovPara.lPos(0, i) = m_MovPara.lPos(1, i)
					m_MovPara.lAng(0, i) = m_MovPara.lEndAng(i)
				Else
					' Each call advances by deltaAddCount/m_MoveRatio of one count's increment.
					' For example, addPos 500, deltaAddCount 1 and m_MoveRatio 2 add 250.
					m_MovPara.lPos(0, i) = CInt(m_MovPara.lPos(0, i) + m_MovPara.addPos(0, i) * m_MovPara.deltaAddCount / m_MoveRatio)
					m_MovPara.lAng(0, i) = CInt(m_MovPara.lAng(0, i) + m_MovPara.addAng(0, i) * m_MovPara.deltaAddCount / m_MoveRatio)
				End If
				' Stored values are integers scaled by mc_Long; dividing gives back the float
				' pose.
				sngPos(i) = m_MovPara.lPos(0, i) / CSng(mc_Long)
				sngAng(i) = m_MovPara.lAng(0, i) / CSng(mc_Long)
			Next i

			' With a positioner frame, the XYZ comes from the synchronised local path transformed
			' to robot coordinates instead of the interpolated pose.
			If m_cReplayM2.PosiFrame <> -1 Then

				'フレームの座標変換を行う
				Dim sngSyncPos(2) As Single
				Dim sngSyncPos_AftTrns(2) As Single
				Dim sngSyncAng(2) As Single
				Dim sngSyncAng_AftTrns(2) As Single
				i = 0
				Do While i <= 2
					sngSyncAng(i) = 0
					i = i + 1
				Loop
				'1point or Endに移動
				If m_MovPara.lNowCount < m_MovPara.lEndCount Then
					For i = 0 To 2
						m_MovPara.SyncXyz(0, i) = CInt(m_MovPara.SyncXyz(0, i) + m_MovPara.SyncaddXyz(0, i) * m_MovPara.deltaAddCount / m_MoveRatio)
						' The per-count sync increment itself, not the accumulated position, is
						' what gets rotated into robot coordinates and used for the weave matrix.
						sngSyncAng(i) = m_MovPara.SyncaddXyz(0, i)
					Next i
				Else
					For i = 0 To 2
						m_MovPara.SyncXyz(0, i) = m_MovPara.SyncXyz(1, i)
					Next i
				End If
				For i = 0 To 2
					sngSyncPos(i) = CSng(m_MovPara.SyncXyz(0, i) / mc_Long)
				Next i
				Call frmView.Instance.TransPosLocalToRobot(m_cReplayM2.PosiFrame, sngSyncPos, sngSyncPos_AftTrns)
				Call frmView.Instance.RotVecLocalToRobot(m_cReplayM2.PosiFrame, sngSyncAng, sngSyncAng_AftTrns)

				'ローカルからRobotへの座標変換を行う
				Dim vec3_AftTrns As Vector3
				vec3_AftTrns.X = sngSyncAng_AftTrns(0) ' XΘ
				vec3_AftTrns.Y = sngSyncAng_AftTrns(1) ' YΘ
				vec3_AftTrns.Z = sngSyncAng_AftTrns(2) ' ZΘ

				'sngPos() に変換後の数値をセット
				For i = 1 To 3
					' Only X, Y and Z are replaced; the orientation in sngPos(4..6) keeps the
					' interpolated values.
					sngPos(i) = sngSyncPos_AftTrns(i - 1)
				Next i

				m_MovPara.weav.mat = calMatWeave(vec3_AftTrns)

				m_cReplayM2.SetmoveParam()
				m_cReplayM2.WeaveCmp()
				m_cReplayM2.GetmoveParam()
				PosiWeave()
			End If
			' The weave offset is added after the positioner branch, so it applies whether or not
			' a frame is active.
			If m_MovPara.weld.bDoWeav Then
				For i = 1 To 3
					sngPos(i) = sngPos(i) + m_MovPara.weav.addVecToBase(i - 1)
				Next i
			End If
			With g_RobotKinematic(g_RobotGroup, 0)
				For i = 0 To 5
					' The solver is seeded with the current joint angles before the target pose is
					' set.
					.angle(i) = g_RobotPosition(g_RobotGroup, i)
				Next

				.sp = CByte(m_MovPara.lAng(1, 0))
				' X, Y and Z are divided by 1000 for the solver, while A, B and C pass through
				' unchanged.
				.x = sngPos(1) / 1000.0
				.y = sngPos(2) / 1000.0
				.z = sngPos(3) / 1000.0
				.a = CDbl(sngPos(4))
				.b = CDbl(sngPos(5))
				.c = CDbl(sngPos(6))
				' On success the solved angles become the robot position; on failure
				' g_RobotPosition is left untouched and the step reports failure.
				If .Cbtop(NowStepCount) Then
					For i = 0 To 5
						g_RobotPosition(g_RobotGroup, i) = .angle(i)
					Next i

				Else
					Return False
				End If
			End With
			If m_bPause Then
				blnCurve = True
				' Pause resumes once the count catches up with m_PrevCnt. Until then, counters,
				' weaving and base/positioner motion advance and the loop solves again.
				If m_PrevCnt <= m_MovPara.lNowCount Then
					m_bPause = False
					Exit Do
				Else
					Call addCount()
					Call actWeaving()
					Call actMoveBaseAndPositioner()
				End If

			End If
		Loop While m_bPause

		' After a pause catch-up, m_sngPreAng is refreshed and the speed check is skipped.
		If blnCurve Then
			For i = 1 To 6
				m_sngPreAng(i) = g_RobotPosition(g_RobotGroup, i - 1)
			Next i
			Return True
		End If
		If checkSpeed() Then
			Return True
		End If

		Return False

	End Function
	''' <summary>
	''' Prepares the arc from taught positions PX0, PX1 and PX2. The circle is fitted in a plane
	''' where P0 is the origin and P1 lies on +X, and a matrix maps that plane back to world. Each
	''' point's joints are solved, counts for segment P0→P1 and P1→P2 are derived from the weld
	''' speed, and everything is stored in m_MovPara. Any rejection sets InstTypeID to -1 and
	''' returns before later fields are written.
	''' </summary>
	Private Sub preMoveWeldArc(ByVal PX0 As Integer, ByVal PX1 As Integer, ByVal PX2 As Integer)
		'アーク開始命令実行
		Dim strPos(2, 17) As String
		Dim CurveDirection(2) As Byte ' l kとしておく 3point 0,1,1,2,2,0の円弧
		Dim i As Integer
		Dim j As Integer
		Dim sngL(2) As Single
		Dim lngC As Integer

		Dim sngPS As Single 'ステップAに入る角度
		Dim sngPAdd As Single 'ステップAが回転する角度
		Dim sngPE As Single 'ステップBに入る角度
		Dim sngDelta As Single 'ステップAからステップBに入るための円弧に沿った移動速度(dr/dt)
		Dim sngDeltaDotM As Single
		Dim sngPosRet(2) As Vector3 '現在座標のXYZを順に格納
		Dim bolErrorArc As Short '不正な引数
		Dim sngTEMP As Single
		Dim sngArcFirstPosX, sngArcFirstPosY, sngArcFirstPosZ As Vector3 '初期位置
		Dim sngTrianglCenter As Vector3
		Dim sngCenterRadius As Single '外接円の半径
		Dim MagShift As Single ' XY平面上は一定
		Dim sngTrianglFC As Single
		Dim ArcAng1, ArcStartAng, ArcEndAng, ArcAng2 As Single
		Dim lngArcAngAdd1, lngArcAngAdd2 As Single
		Dim ArcLen1, ArcLen2 As Single
		Dim sngTrianglCenter_X As Single
		Dim sngTrianglCenter_Y As Single
		Dim sngP0, sngP1, sngP2 As Vector3

		Dim ArcPosiMat As Positf '行列

		Dim ArcStepMat(1) As Positf
		Dim lngArray(1, 15) As Integer
		Dim lngArray1(1, 6) As Integer
		Dim MaxTimes(1, 15) As Single
		Dim MaxTimesDotM(1) As Single
		Dim RetCount(1) As Integer
		Dim strSpeedCheck As String
		Dim jobIndex As Integer
		Dim str1, str2, str3 As String()
		Dim bRet As Boolean
		strSpeedCheck = ""
		jobIndex = g_XmlIO.GetJobIndexByNumber(m_JobNumber)

		'アーク開始位置1の呼び出し
		bRet = GetAregPos(PX0, str1)
		' Each of the three lookups must succeed; the first failure stops preparation.
		If Not bRet Then
			m_MovPara.InstTypeID = -1 '-1で一旦停止状態にする.
			Return
		End If

		'アーク開始位置2の呼び出し
		bRet = GetAregPos(PX1, str2)
		If bRet = False Then
			m_MovPara.InstTypeID = -1 '-1で一旦停止状態にする.
			Return
		End If

		'アーク開始位置3の呼び出し
		bRet = GetAregPos(PX2, str3)
		If bRet = False Then
			m_MovPara.InstTypeID = -1 '-1で一旦停止状態にする.
			Return
		End If

		m_MovPara.weld.lap = 0
		'一時停止中のデータチェック

		Call checkResume()

		' Each point carries 18 string fields; field 0 is a flag byte, fields 1–6 the pose, 7–15
		' auxiliary axes, and 16–17 are passed to setTorch.
		For i = 0 To 17
			strPos(0, i) = str1(i)
			strPos(1, i) = str2(i)
			strPos(2, i) = str3(i)
		Next i
		Call setPosByTorch(3, strPos)

		' Path numbers below 1 are clamped to 1 before reading weld parameters.
		If (m_MovPara.weld.pathNum < 1) Then
			m_MovPara.weld.pathNum = 1
		End If
		m_shiftPara = getWeldPara(m_MovPara.stepNum, m_MovPara.weld.pathNum)
		'溶接のパラメータをプリシフトする
		Call preShiftArc(strPos, m_shiftPara)

		For i = 0 To 2
			CurveDirection(i) = CByte(strPos(i, 0))
		Next

		' Bits 4 and 8 of the flag byte must be identical on all three points, otherwise the arc
		' is refused with a warning.
		If (CurveDirection(0) And 4) <> (CurveDirection(1) And 4) Or (CurveDirection(1) And 4) <> (CurveDirection(2) And 4) Or ((CurveDirection(0) And 8) <> (CurveDirection(1) And 8) Or (CurveDirection(1) And 8) <> (CurveDirection(2) And 8)) Then
			MessageBox.Show(Utility.GetResStr("APstr02031"), "preMoveWeldArc", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
			m_MovPara.InstTypeID = -1
			Return
		End If

		' mv ()の取得
		For i = 0 To 2
			' Working XYZ is pose fields 1–3 plus fields 7–9.
			sngPosRet(i).X = CType(strPos(i, 1), Single) + CType(strPos(i, 7), Single)
			sngPosRet(i).Y = CType(strPos(i, 2), Single) + CType(strPos(i, 8), Single)
			sngPosRet(i).Z = CType(strPos(i, 3), Single) + CType(strPos(i, 9), Single)
		Next
		Dim PosAftSync(2, 2) As Single
		If m_cReplayM2.PosiFrame <> -1 Then

			'フレームの座標変換を行う
			m_cReplayM2.PosiXyzArc(strPos, PosAftSync)
			For i = 0 To 2
				sngPosRet(i).X = PosAftSync(i, 0)
				sngPosRet(i).Y = PosAftSync(i, 1)
				sngPosRet(i).Z = PosAftSync(i, 2)
			Next i

		End If
		Dim sngVecp(2) As Vector3
		' Chord vectors are P0−P1, P1−P2 and P2−P0, so sngL holds |P0P1|, |P1P2| and |P2P0|.
		For i = 0 To 2
			Select Case (i)
				Case 0
					sngVecp(0).X = sngPosRet(0).X - sngPosRet(1).X
					sngVecp(0).Y = sngPosRet(0).Y - sngPosRet(1).Y
					sngVecp(0).Z = sngPosRet(0).Z - sngPosRet(1).Z
				Case 1
					sngVecp(1).X = sngPosRet(1).X - sngPosRet(2).X
					sngVecp(1).Y = sngPosRet(1).Y - sngPosRet(2).Y
					sngVecp(1).Z = sngPosRet(1).Z - sngPosRet(2).Z
				Case 2
					sngVecp(2).X = sngPosRet(2).X - sngPosRet(0).X
					sngVecp(2).Y = sngPosRet(2).Y - sngPosRet(0).Y
					sngVecp(2).Z = sngPosRet(2).Z - sngPosRet(0).Z
			End Select

		Next

		For i = 0 To 2
			sngL(i) = CSng(Math.Sqrt(Math.Pow(sngVecp(i).X, 2) + Math.Pow(sngVecp(i).Y, 2) + Math.Pow(sngVecp(i).Z, 2)))
			' Any chord shorter than 2.5 marks the arc invalid. A zero chord returns at once
			' without a message.
			If sngL(i) < 2.5 Then bolErrorArc = 1
			If sngL(i) = 0 Then
				m_MovPara.InstTypeID = -1
				Return
			End If
		Next i

		'半径の外点をXY平面上で計算
		sngTEMP = (Math.Pow(sngL(0), 2) + Math.Pow(sngL(2), 2) - Math.Pow(sngL(1), 2)) / (2 * sngL(0) * sngL(2))
		' Law of cosines: sngTEMP is the cosine of the angle at P0, and sngTrianglFC becomes its
		' sine.
		sngTrianglFC = 1 - Math.Pow(sngTEMP, 2)

		sngTrianglFC = CSng(Math.Sqrt(sngTrianglFC))
		' In the local plane P0 = (0,0), P1 = (L0,0) and P2 = (L2·cos, L2·sin).
		sngArcFirstPosY.X = sngL(2) * sngTEMP
		sngArcFirstPosY.Y = sngL(2) * sngTrianglFC
		sngArcFirstPosY.Z = 0

		' A non-positive Y for P2 means the points are collinear or degenerate.
		If sngArcFirstPosY.Y <= 0 Then bolErrorArc = 1
		'XY平面上の中心
		sngTrianglCenter.X = (sngL(0) / 2)
		' The circumcentre X is L0/2, and Y comes from equal distance to P0 and P2. For P1 =
		' (10,0) and P2 = (0,10), the centre is (5,5) and the radius √50 ≈ 7.07.
		sngTrianglCenter.Y = (Math.Pow(sngArcFirstPosY.X, 2) - sngL(0) * sngArcFirstPosY.X + Math.Pow(sngArcFirstPosY.Y, 2)) / (2 * sngArcFirstPosY.Y)
		sngTrianglCenter.Z = 0

		sngCenterRadius = Math.Pow(sngTrianglCenter.X, 2) + Math.Pow(sngTrianglCenter.Y, 2)
		sngCenterRadius = CSng(Math.Sqrt(sngCenterRadius))
		' The radius must lie between 1 and 3000.
		If sngCenterRadius > 3000 Or sngCenterRadius < 1 Then bolErrorArc = 1

		'半径が3000(mm)をこえるときエラーとする
		If bolErrorArc = 1 Then
			MessageBox.Show(Utility.GetResStr("APstr02033"), "preMoveWeldArc", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
			m_MovPara.InstTypeID = -1
			Return
		End If

		'開始点と終点のアークサインを計算
		ArcAng1 = CSng(zfat2(sngTrianglCenter.Y, sngTrianglCenter.X))
		' ArcStartAng is ArcAng1 moved by half a turn (−π if non-negative, +π otherwise).
		If ArcAng1 >= 0 Then ' Posia2 +
			ArcStartAng = CSng(-mc_PAI + ArcAng1)
		Else ' Posia2 -
			ArcStartAng = CSng(mc_PAI + ArcAng1)
		End If
		ArcEndAng = -ArcAng1
		sngTrianglCenter_X = sngArcFirstPosY.X - sngTrianglCenter.X
		sngTrianglCenter_Y = sngArcFirstPosY.Y - sngTrianglCenter.Y
		' ArcAng2 uses the vector from the centre to P2.
		ArcAng2 = CSng(zfat2(sngTrianglCenter_Y, sngTrianglCenter_X))

		' Negative sweeps get one full turn added, so a difference of −1.0 becomes about 5.283.
		' The arc length is radius × sweep.
		lngArcAngAdd1 = ArcEndAng - ArcStartAng
		If lngArcAngAdd1 < 0 Then lngArcAngAdd1 = CSng(lngArcAngAdd1 + 2 * mc_PAI)
		lngArcAngAdd2 = ArcAng2 - ArcEndAng
		If lngArcAngAdd2 < 0 Then lngArcAngAdd2 = CSng(lngArcAngAdd2 + 2 * mc_PAI)
		ArcLen1 = sngCenterRadius * lngArcAngAdd1
		ArcLen2 = sngCenterRadius * lngArcAngAdd2

		sngP0.X = sngPosRet(0).X
		sngP0.Y = sngPosRet(0).Y
		sngP0.Z = sngPosRet(0).Z
		sngP1.X = sngPosRet(1).X
		sngP1.Y = sngPosRet(1).Y
		sngP1.Z = sngPosRet(1).Z
		sngP2.X = sngPosRet(2).X
		sngP2.Y = sngPosRet(2).Y
		sngP2.Z = sngPosRet(2).Z

		' n is the unit vector P0→P1.
		ArcPosiMat.nx = (sngP1.X - sngP0.X) / sngL(0)
		ArcPosiMat.ny = (sngP1.Y - sngP0.Y) / sngL(0)
		ArcPosiMat.nz = (sngP1.Z - sngP0.Z) / sngL(0)
		' o is the part of P0→P2 perpendicular to n, divided by P2's local Y, so P2 = P0 + x·n +
		' y·o.
		ArcPosiMat.ox = -(sngP0.X - sngP2.X + sngArcFirstPosY.X * ArcPosiMat.nx) / sngArcFirstPosY.Y
		ArcPosiMat.oy = -(sngP0.Y - sngP2.Y + sngArcFirstPosY.X * ArcPosiMat.ny) / sngArcFirstPosY.Y
		ArcPosiMat.oz = -(sngP0.Z - sngP2.Z + sngArcFirstPosY.X * ArcPosiMat.nz) / sngArcFirstPosY.Y
		' a = n × o, the arc-plane normal.
		ArcPosiMat.ax = ArcPosiMat.ny * ArcPosiMat.oz - ArcPosiMat.nz * ArcPosiMat.oy '(k + 1) Cross  kの1次元目にベクトルの軸を配置
		ArcPosiMat.ay = ArcPosiMat.nz * ArcPosiMat.ox - ArcPosiMat.nx * ArcPosiMat.oz '(kの1次元目の行以外について一つずらす)
		ArcPosiMat.az = ArcPosiMat.nx * ArcPosiMat.oy - ArcPosiMat.ny * ArcPosiMat.ox '(kの1次元目の行以外について一つずらす)
		'開始位置・終端位置
		m_MovPara.lPos(0, 0) = CInt(strPos(0, 0))
		' Row j is point j. Column 0 holds the flag byte, columns 1–6 the pose scaled by mc_Long,
		' and 7–17 the raw integers.
		For j = 0 To 2
			m_MovPara.lPos(j, 0) = CInt(strPos(j, 0))
			For i = 1 To 6
				m_MovPara.lPos(j, i) = CInt(CDbl(strPos(j, i)) * mc_Long)
			Next i
			For i = 7 To 17
				m_MovPara.lPos(j, i) = CInt(strPos(j, i))
			Next i
		Next j

		'基準位置
		Dim j2 As Integer
		' Each point is solved with its own torch settings; failure on any point aborts with a
		' warning.
		With g_RobotKinematic(g_RobotGroup, 0)
			For j = 0 To 2

				.sp = strPos(j, 0)
				.x = CDbl(strPos(j, 1)) / 1000
				.y = CDbl(strPos(j, 2)) / 1000
				.z = CDbl(strPos(j, 3)) / 1000
				.a = CDbl(strPos(j, 4))
				.b = CDbl(strPos(j, 5))
				.c = CDbl(strPos(j, 6))
				Call setTorch(strPos(j, 16), strPos(j, 17))
				If .cbtop(True) Then
					For j2 = 0 To 5
						m_MovPara.lAng(j, j2 + 1) = CInt(.angle(j2) * mc_Long)
					Next j2
				Else
					MessageBox.Show(Utility.GetResStr("APstr02029"), "preMoveWeldArc", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
					m_MovPara.InstTypeID = -1
					Return
				End If
			Next
		End With
		'補助軸
		For j = 0 To 2
			' Auxiliary axes are taken straight from the fields, scaled by mc_Long.
			For i = 7 To 15
				m_MovPara.lAng(j, i) = CInt(CDbl(strPos(j, i)) * mc_Long)
			Next i
		Next

		For i = 1 To 15
			m_MovPara.lEndAng(i) = m_MovPara.lAng(2, i)
		Next

		' Rows 0 and 1 hold the segment differences P1−P0 and P2−P1.
		For j = 0 To 1
			For i = 1 To 15
				lngArray(j, i) = m_MovPara.lAng(j + 1, i) - m_MovPara.lAng(j, i)
			Next i
			For i = 1 To 6
				lngArray1(j, i) = m_MovPara.lPos(j + 1, i) - m_MovPara.lPos(j, i)
			Next i
		Next j

		Dim pathSt As Integer

		If m_MovPara.weld.pathNum = 0 Then
			pathSt = 1
		Else
			pathSt = m_MovPara.weld.pathNum
		End If

		sngPS = CSng(g_XmlIO.getWeldAtrbyIndx(jobIndex, CInt(m_MovPara.stepNum), pathSt - 1, g_StdPrm.SPD.atr, False))
		' For example, an attribute of 600 gives 100. A zero result falls back to 100.
		sngPS = sngPS / 60 * 10
		If sngPS = 0 Then sngPS = 100
		m_MovPara.speed = CStr(sngPS)

		'各軸のSpeed(Rad/sec)
		MaxTimes(0, 0) = ArcLen1 / sngPS
		MaxTimes(1, 0) = ArcLen2 / sngPS
		' Auxiliary-axis time is |difference| divided by MaxSpeed scaled by mc_Long.
		For i = 7 To 15
			sngDelta = CSng(CDbl(g_RegData.MaxSpeed(i)) * mc_Long) '(rad/s)
			MaxTimes(0, i) = CSng(Math.Abs(lngArray(0, i)) / sngDelta)
			MaxTimes(1, i) = CSng(Math.Abs(lngArray(1, i)) / sngDelta)
		Next i

		For i = 7 To 15
			' Any auxiliary axis that needs longer than its arc segment rejects the move.
			If MaxTimes(0, 0) < MaxTimes(0, i) Or MaxTimes(1, 0) < MaxTimes(1, i) Then
				MessageBox.Show(Utility.GetResStr("APstr02032"), "preMoveWeldArc", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
				m_MovPara.InstTypeID = -1 '-1で一旦停止状態にする.
				Return
			End If
		Next

		MaxTimesDotM(0) = MaxTimes(0, 0)
		MaxTimesDotM(1) = MaxTimes(1, 0)
		For i = 0 To 1
			' One count per 5 ms (200 per second), rounded up: a 0.5 s segment gives 100 counts.
			' The minimum of 1 avoids dividing by zero below.
			RetCount(i) = CInt(Int(((MaxTimesDotM(i) * 200.0)) + 0.99999))
			If RetCount(i) = 0 Then RetCount(i) = 1
		Next i

		For j = 0 To 1
			For i = 1 To 15
				' A non-zero difference that rounds to zero still moves ±1 per count.
				m_MovPara.addAng(j, i) = CInt(lngArray(j, i) / RetCount(j))
				If lngArray(j, i) <> 0 And m_MovPara.addAng(j, i) = 0 Then
					If lngArray(j, i) > 0 Then m_MovPara.addAng(j, i) = 1 Else m_MovPara.addAng(j, i) = -1
				End If
			Next i
			For i = 4 To 6
				lngArray1(j, i) = m_MovPara.lPos(j + 1, i) - m_MovPara.lPos(j, i)
				' Orientation differences of 18000000 or more in magnitude are wrapped by
				' 36000000, so 30000000 becomes −6000000.
				If Math.Abs(lngArray1(j, i)) < 18000000 Then
				ElseIf lngArray1(j, i) >= 0 Then
					lngArray1(j, i) = lngArray1(j, i) - 36000000
				ElseIf lngArray1(j, i) < 0 Then
					lngArray1(j, i) = lngArray1(j, i) + 36000000
				End If
				m_MovPara.addPos(j, i) = CInt(lngArray1(j, i) / RetCount(j))
			Next i
		Next j

		' Counts are scaled by m_MoveRatio. For example, RetCount 100 and 50 with ratio 2 give a
		' midpoint of 200 and an end of 300.
		m_MovPara.lMidCount(0) = RetCount(0) * m_MoveRatio
		m_MovPara.lMidCount(1) = m_MovPara.lMidCount(0) + RetCount(1) * m_MoveRatio
		m_MovPara.lEndCount = m_MovPara.lMidCount(1) 'stepABCの全長
		m_MovPara.lNowCount = 0
		For i = 1 To 6
			m_sngPreAng(i) = g_RobotPosition(g_RobotGroup, i - 1)
		Next i
		m_MovPara.weld.arc.firstPos = sngPosRet(0)
		m_MovPara.weld.arc.settingAng(0) = ArcStartAng
		m_MovPara.weld.arc.settingAng(1) = ArcEndAng
		m_MovPara.weld.arc.settingAng(2) = ArcAng2
		m_MovPara.weld.arc.radius = sngCenterRadius
		m_MovPara.weld.arc.centerPos = sngTrianglCenter
		m_MovPara.weld.arc.mat = ArcPosiMat

		' The arc angle per count is each sweep divided by that segment's count.
		m_MovPara.weld.arc.addAng(0) = lngArcAngAdd1 / RetCount(0)
		m_MovPara.weld.arc.addAng(1) = lngArcAngAdd2 / RetCount(1)

		Dim WeavFreq As Single

		' A weave frequency of 0 disables weaving. Otherwise the phase step per 5 ms count is
		' 2π·f·0.005, so 2 Hz gives about 0.0628 rad.
		WeavFreq = CType(g_XmlIO.getWeldAtrbyIndx(jobIndex, m_MovPara.stepNum, m_MovPara.weld.pathNum - 1, g_StdPrm.W_FRQ.atr, False), Single)
		If WeavFreq = 0 Then
			m_MovPara.weld.bDoWeav = False
		Else
			m_MovPara.weld.bDoWeav = True
			m_MovPara.weav.addAng = CType(2 * mc_PAI * WeavFreq * 5 / 1000, Single)
		End If
		Call setTorch(strPos(0, 16), strPos(0, 17))
		' If either segment time is under 1e-6, InstTypeID is set to 0.
		If MaxTimesDotM(0) < 0.000001 Or MaxTimesDotM(1) < 0.000001 Then
			m_MovPara.InstTypeID = 0
			Return
		End If

	End Sub
#End Region
End Class
