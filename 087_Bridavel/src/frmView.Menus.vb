' Handles the viewer's menus and 3D mouse commands. The display menu opens or closes singleton
' tool windows, or flips display flags. Each item reads its own Checked state to choose between
' close and show, and refreshMenu always runs last. The layer menu flips a layer, saves it to an
' INI file beside the robot file, and changeLayer pushes the layer flags to frames, child meshes
' and collision entries. The mouse handlers turn the saved screen point m_CursorPos into client
' coordinates and pick the object under it with pickObject. They then create marks or joint marks,
' zoom toward the picked point, or send a remote target to the robot link.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D

Partial Friend Class frmView
	Inherits System.Windows.Forms.Form
	
	' 表示メニューの処理
	Public Sub mnSubDisp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnSubDisp.Click
		Dim Index As Short = mnSubDisp.GetIndex(eventSender)
        Dim msg As String
		
		' Checked is read before refreshMenu runs at the end of this handler, so it holds the
		' state from before this click.
		Select Case Index
            Case 0
                If mnSubDisp(Index).Checked = True Then
                    frmInfo.Instance.Close()
                Else
                    frmInfo.Instance.FilePath = g_ModelPath.defWorkPath
                    frmInfo.Instance.Show(Me)
                End If
            Case 1 ' パラメータ
                If mnSubDisp(Index).Checked = True Then
                    frmSetting.Instance.Close()
                Else
                    ' The edit path is used only when m_Make is set and edtType is 0; both other
                    ' combinations fall back to defRobotPath.
                    If g_DispCtrl.m_Make = True Then
                        If g_ModelPath.edtType = 0 Then
                            frmSetting.Instance.FilePath = g_ModelPath.edtPath
                        Else
                            frmSetting.Instance.FilePath = g_ModelPath.defRobotPath
                        End If
                    Else
                        frmSetting.Instance.FilePath = g_ModelPath.defRobotPath
                    End If
                    frmSetting.Instance.Show()
                End If
            Case 2
                If mnSubDisp(Index).Checked = True Then
                    frmCapture.Instance.Close()
                Else
                    frmCapture.Instance.Show()
                End If
            Case 3
                ' While m_LanmevelPos is set, this item neither opens nor closes the window.
                If Not g_DispCtrl.m_LanmevelPos Then
                    If mnSubDisp(Index).Checked = True Then
                        frmRecorder.Instance.Close()
                    Else
                        Try
                            ' If the kinematic slot itself is Nothing, reading toolx throws. The
                            ' Catch then shows the same FF_View_01 box as a Nothing toolx, so both
                            ' cases fail the same way.
                            If Not g_RobotKinematic(g_RobotGroup, 0).toolx Is Nothing Then
                                frmRecorder.Instance.Show(Me)
                            Else
                                msg = My.Resources.ResourceManager.GetString("FF_View_01")
                                MessageBox.Show(msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                            End If
                        Catch ex As Exception
                            msg = My.Resources.ResourceManager.GetString("FF_View_01")
                            MessageBox.Show(msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                        End Try
                    End If
                End If
            Case 4
                If mnSubDisp(Index).Checked = True Then
                    frmStatus.Instance.Close()
                Else
                    frmStatus.Instance.Show(Me)
                End If
            Case 5
                If mnSubDisp(Index).Checked = True Then
                    frmPannel.Instance.Close()
                Else
                    frmPannel.Instance.Show(Me)
                    ' CheckGetMode is called only after Show, so the panel is already on screen
                    ' when it runs.
                    frmPannel.Instance.CheckGetMode()
                End If
            Case 6
                If Not g_DispCtrl.m_LanmevelPos Then
                    If mnSubDisp(Index).Checked = True Then
                        ' This item disposes the window as well as closing it, unlike the other
                        ' window items.
                        frmAutoJobList.Instance.Close()
                        frmAutoJobList.Instance.Dispose()
                    Else
                        Try
                            If Not g_RobotKinematic(g_RobotGroup, 0).toolx Is Nothing Then
                                frmAutoJobList.Instance.Show()
                            Else
                                msg = My.Resources.ResourceManager.GetString("FF_View_01")
                                MessageBox.Show(msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                            End If
                        Catch ex As Exception
                            msg = My.Resources.ResourceManager.GetString("FF_View_01")
                            MessageBox.Show(msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                        End Try
                    End If
                End If
            Case 7 ' 表示機能に非表示(VK追加)
                If mnSubDisp(Index).Checked = True Then
                    frmFitting.Instance.Close()
                Else
                    frmFitting.Instance.Show(Me)
                End If
            Case 8 ' 表示機能に非表示(VK追加)
                If mnSubDisp(Index).Checked = True Then
                    frmSearchCorrect.Instance.Close()
                Else
                    frmSearchCorrect.Instance.Show()
                End If
                ' 表示処理のオフ
            Case 9
                If mnSubDisp(Index).Checked = True Then
                    m_bDispJobPos = False
                Else
                    m_bDispJobPos = True
                End If
                ' The doubled parentheses pass a temporary copy, so a ByRef parameter of dispMark
                ' cannot change the caller's value. Case 9 passes 1 and case 10 passes 0.
                Call dispMark((1))
            Case 10
                If mnSubDisp(Index).Checked = True Then
                    m_bDispMark = False
                Else
                    m_bDispMark = True
                End If
                Call dispMark((0))
            Case 11
                If mnSubDisp(Index).Checked = True Then
                    m_bDispMarkName = False
                Else
                    m_bDispMarkName = True
                End If
            ' Only the flag changes here; unlike cases 9 and 10, dispMark is not called.
            Case 12
                frmToolPara.Instance.Show()
            Case 13
                ' Toggles jog display no matter what Checked holds.
                m_JogInfo.enable = (Not m_JogInfo.enable)
		End Select
		
		' Runs for every index, including ones that no Case matches.
		Call refreshMenu()
	End Sub
	
	' 表示レイヤメニュー
	Public Sub mnSubLayer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnSubLayer.Click
		Dim Index As Short = mnSubLayer.GetIndex(eventSender)
		
		' Both copies are negated rather than one copied from the other, so they stay equal only
		' if they were equal before.
		m_Layer(Index) = Not m_Layer(Index)
        g_RegData.LayerIndex(Index) = (Not g_RegData.LayerIndex(Index))
        ' The INI sits beside the robot file with the extension replaced. For example,
        ' C:\R\arm.rbt is saved as C:\R\arm.INI.
        g_RegData.WriteRobotReg(System.IO.Path.GetDirectoryName((g_ModelPath.defRobotPath)) & "\" & System.IO.Path.GetFileNameWithoutExtension(g_ModelPath.defRobotPath) & ".INI")
		
		'レイヤ表示設定による表示/非表示の変換
		Call changeLayer(False)
		
		Call refreshMenu()
	End Sub
	
	' レイヤ表示設定による表示/非表示の変換
	Private Sub changeLayer(Optional ByRef mnInit As Boolean = False)
		
		Dim i As Integer
		Dim j As Integer
		Dim bLayer As Boolean
		
		If mnInit Then
			mnLayer.Enabled = False
			
			bLayer = False
			' First pass only checks whether any part uses face 1 to 6. If none does, the menu
			' stays disabled and no visibility is applied.
			For i = 0 To UBound(g_PartsInfo)
				Select Case g_PartsInfo(i).face
					Case 1, 2, 3, 4, 5, 6
						bLayer = True
				End Select
			Next 
			
			If bLayer Then
				mnLayer.Enabled = True
			Else
				Exit Sub
			End If
		End If
		
		' Faces 1 to 6 map to m_Layer indices 0 to 5; face 3, for example, reads m_Layer(2). Parts
		' with any other face are left untouched.
		For i = 0 To UBound(g_PartsInfo)
			Select Case g_PartsInfo(i).face
				Case 1, 2, 3, 4, 5, 6
					bLayer = m_Layer(g_PartsInfo(i).face - 1)
					With g_PartsInfo(i)
						' atr selects which frame array holds the part. 3 means sensor, 4 or 6
						' means TCP, 5 means cable, 8 means laser sensor, and anything else means
						' m_MyFrame(i). ctrlgrp is 1-based, hence the -1, and missing frames are
						' skipped.
						If .atr = 3 Then
							If Not m_SensFrame(.ctrlgrp - 1, .trch, 0) Is Nothing Then
								m_SensFrame(.ctrlgrp - 1, .trch, 0).Enabled = bLayer
							End If
						ElseIf .atr = 4 Or .atr = 6 Then
							If Not m_TCPFrame(.ctrlgrp - 1, .trch, 0) Is Nothing Then
								m_TCPFrame(.ctrlgrp - 1, .trch, 0).Enabled = bLayer
							End If
						ElseIf .atr = 5 Then
							If Not m_CableFrame(.ctrlgrp - 1, 0) Is Nothing Then
								m_CableFrame(.ctrlgrp - 1, 0).Enabled = bLayer
							End If
	                    ElseIf .atr = 8 Then
	                        If Not m_LaserSensorFrame(.ctrlgrp - 1) Is Nothing Then
	                            m_LaserSensorFrame(.ctrlgrp - 1).Enabled = bLayer
	                        End If
						Else
							' A job-linked part hides or shows its whole frame, and it stays
							' visible only while both its layer and m_bDispJobPos are on.
							If .jobID <> "" Then
								m_MyFrame(i).Enabled = bLayer And m_bDispJobPos
							Else
								' Without a jobID, the frame stays enabled and only the child
								' meshes named exactly like the part follow the layer.
								For j = 0 To m_MyFrame(i).GetChildMeshCount - 1
									With m_MyFrame(i).GetChildMesh(j)
										If .ObjectName = g_PartsInfo(i).objname Then
											.Enabled = bLayer
										End If
										' When "Weld-" appears after the first character, any
										' child mesh whose name contains the part name also
										' follows the layer. For example, objname "A_Weld-1" also
										' matches "A_Weld-1_2".
										If g_PartsInfo(i).objname.IndexOf("Weld-") > 0 Then
											If .ObjectName.IndexOf(g_PartsInfo(i).objname) >= 0 Then
												.Enabled = bLayer
											End If
										End If
									End With
								Next 
							End If
						End If
					End With
			End Select
		Next 
		
		' A negative frameNo in the first entry is taken to mean the collision list is empty.
		' Otherwise each entry takes the layer of the part at its frameNo.
		If m_Collision(0).frameNo >= 0 Then
			For i = 0 To UBound(m_Collision)
				With m_Collision(i)
					Select Case g_PartsInfo(.frameNo).face
						Case 1, 2, 3, 4, 5, 6
							.enable = m_Layer(g_PartsInfo(.frameNo).face - 1)
					End Select
				End With
			Next 
		End If
	End Sub
	
    Private Sub saveImage()
        ' Any error jumps to the empty SaveErr label, so failures end the method without a
        ' message.
        On Error GoTo SaveErr
        Dim rtn As Short
        With cdgViewSave
            .OverwritePrompt = True
            .Filter = "(*.bmp)|*.bmp"
            ' The dialog starts in the folder of the last image only if that file still exists.
            If IO.File.Exists(g_RegData.ImagePath) = True Then .InitialDirectory = System.IO.Path.GetDirectoryName(g_RegData.ImagePath)
            rtn = .ShowDialog
            ' ShowDialog returns DialogResult, and DialogResult.Cancel and MsgBoxResult.Cancel
            ' share the value 2, so this comparison catches a cancel.
            If rtn = MsgBoxResult.Cancel Then Exit Sub

            ' Only the chosen path is stored, in both the field and the registry data; no image is
            ' written in this method.
            m_ImagePath = .FileName
            g_RegData.ImagePath = m_ImagePath

        End With
        Exit Sub

        'ERR HANDLE
SaveErr:
    End Sub

	' 3Ｄマウスメニュー「マーク作成」処理
	Public Sub mnSub2Mark_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mnSub2Mark_0.Click, _mnSub2Mark_2.Click, _mnSub2Mark_4.Click, _mnSub2Mark_6.Click, _mnSub2Mark_7.Click, _mnSub2Mark_9.Click
		
        ' The sender decides the mark type. Items 6 and 7 share markCRuler with arguments 0 and 1.
        If eventSender Is _mnSub2Mark_0 Then
            Call markVal()
        ElseIf eventSender Is _mnSub2Mark_2 Then
            Call markEdge()
        ElseIf eventSender Is _mnSub2Mark_4 Then
            Call markMedian()
        ElseIf eventSender Is _mnSub2Mark_6 Then    'コア中心作成
            Call markCRuler(0)
        ElseIf eventSender Is _mnSub2Mark_7 Then    'スリットコア中心作成
            Call markCRuler(1)
        ElseIf eventSender Is _mnSub2Mark_9 Then
            Call markPitchWeld()
        End If

    End Sub
	
	' マウスメニュー「部品名称」処理
	Public Sub mnSub2PartsName_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mnSub2PartsName_2.Click
		
        If eventSender Is _mnSub2PartsName_2 Then
            Dim ctrlGrp, startPos, endPos As Short
            ' In make mode the ROBOT/WORK check and the parts window are skipped, and only the
            ' number is parsed and selected.
            If g_DispCtrl.m_Make = False Then
                ' With Text comparison, the cursor name must start with ROBOT or WORK in any case.
                ' That prefix picks control group 0 or 1 and ShowParts mode 3 or 4.
                If InStr(1, m_CursorName, "ROBOT", CompareMethod.Text) = 1 Then
                    ctrlGrp = 0
                ElseIf InStr(1, m_CursorName, "WORK", CompareMethod.Text) = 1 Then
                    ctrlGrp = 1
                Else
                    Exit Sub
                End If
                frmControl.Instance.Hide()
                If ctrlGrp = 0 Then
                    Call frmMake.Instance.ShowParts(3, m_DispFilePath(ctrlGrp))
                Else
                    Call frmMake.Instance.ShowParts(4, m_DispFilePath(ctrlGrp))
                End If
            End If
            ' m_CursorName must contain "#" with a ":" after it. For example, "ROBOT#12:x" gives
            ' startPos 6 and endPos 9, and Mid(…, 7, 2) returns "12".
            startPos = InStr(1, m_CursorName, "#", CompareMethod.Text)
            endPos = InStr(startPos, m_CursorName, ":", CompareMethod.Text)

            Dim strName As String
            strName = Mid(m_CursorName, startPos + 1, endPos - startPos - 1)

            ' A text that is not numeric between "#" and ":" leaves the selection unchanged.
            If IsNumeric(strName) = True Then
                ' SelectParts is called with 0 first and then with the parsed number.
                Call frmMake.Instance.SelectParts(0)
                Call frmMake.Instance.SelectParts(CInt(strName))

                frmMake.Instance.Activate()
            End If
        End If

    End Sub

    ' マウスメニュー「ジョイント結線」処理
    Public Sub mnSub2Joint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mnSub2Joint_0.Click, _mnSub2Joint_1.Click

        Dim joint As Short = -1
        Dim button As POINTAPI
        Dim center As Vector2

        Dim pickFrame As CD3DFrame = Nothing
        Dim meshName As String = ""

        ' A sender other than these two leaves joint at -1.
        If eventSender Is _mnSub2Joint_0 Then
            joint = 0
        ElseIf eventSender Is _mnSub2Joint_1 Then
            joint = 1
        End If

        button = m_CursorPos
        ' ScreenToClient returns 0 on failure, and then no mark is made.
        If ScreenToClient(Me.Handle.ToInt32, button) = 0 Then Exit Sub
        center = New Vector2(button.X, button.Y)

        Dim pickPos, pickDir As Vector3
        Dim mat As Matrix
        Dim sng As Single

        If pickObject(pickFrame, meshName, pickPos, pickDir, center, False, False, 0, False) = False Then Exit Sub

        ' Auto step input takes only the first joint item's direction. Each component is rounded
        ' to two places away from zero, negated, and passed with Y and Z swapped. For example,
        ' (0.123, -0.707, 0.704) becomes SetSearchDir(-0.12, -0.70, 0.71).
        If g_DispCtrl.m_AutoInputStep And joint = 0 Then
            Dim tmpDir As Vector3
            tmpDir.X = CSng(System.Math.Round(pickDir.X, 2, MidpointRounding.AwayFromZero))
            tmpDir.Y = CSng(System.Math.Round(pickDir.Y, 2, MidpointRounding.AwayFromZero))
            tmpDir.Z = CSng(System.Math.Round(pickDir.Z, 2, MidpointRounding.AwayFromZero))
            frmStepInp.Instance.SetSearchDir(-tmpDir.X, -tmpDir.Z, -tmpDir.Y)
        End If

        ' Frames are updated first so that both GetUpdatedMatrix calls return current transforms.
        m_Scene.UpdateFrames()
        ' The scene matrix times the inverse of the picked frame maps scene coordinates into
        ' pickFrame's local space; sng only receives the determinant.
        mat = Matrix.Invert(sng, pickFrame.GetUpdatedMatrix)
        mat = Matrix.Multiply(m_Scene.GetUpdatedMatrix, mat)

        pickPos = Vector3.TransformCoordinate(pickPos, mat)
        ' TransformNormal ignores translation, and the direction is renormalized because the frame
        ' matrices may scale it.
        pickDir = Vector3.TransformNormal(pickDir, mat)
        pickDir = Vector3.Normalize(pickDir)

        createJointMark(joint, pickFrame, pickPos, pickDir)

    End Sub

    ' マウス中ボタン操作（３Ｄマウス）
    Private Sub Zooming()
        Dim button As POINTAPI
        Dim center As Vector2

        Dim pickFrame As CD3DFrame = Nothing
        Dim meshName As String = ""

        button = m_CursorPos
        If ScreenToClient(Me.Handle.ToInt32, button) = 0 Then Exit Sub
        center = New Vector2(button.X, button.Y)
        Dim pickPos As Vector3
        Dim pickDir As Vector3
        Dim pickNo As Short

        ' Here pickObject is called with the flag that also returns pickNo, and nothing happens if
        ' no object is hit.
        If Not pickObject(pickFrame, meshName, pickPos, pickDir, center, False, True, pickNo, False) Then Exit Sub
        ' With the view unlocked, the rotation center moves to the picked point. Index 1 holds the
        ' picked point, index 0 holds it in scene-local form, and the object position is offset by
        ' its negative.
        If m_ObjectViewLock(m_Camera, 1) = False Then
            m_ObjectRotationCenter(m_Camera, 1) = pickPos
            m_ObjectRotationCenter(m_Camera, 0) = m_Scene.InverseTransformCoord(pickPos)
            m_ObjectPosition(m_Camera, 1) = Vector3.Scale(m_ObjectRotationCenter(m_Camera, 0), -1)
            m_ObjectMove(m_Camera, 1) = True 
        End If
        Dim distScale As Single
        ' Perspective is stored as the text "True". In that mode the eye moves forward to one
        ' fifth of its distance, but no closer than 0.1. For example, distance 10 gives moveDist
        ' -8, and distance 0.3 gives 0.06, raised to 0.1, so moveDist -0.2.
        If g_RegData.Perspective = "True" Then
            ' 視点が停止中に動作
            distScale = m_ObjectEyeDistance(m_Camera, 1) / 5
            If distScale < 0.1 Then distScale = 0.1
            Dim moveDist As Single = distScale - m_ObjectEyeDistance(m_Camera, 1)
            m_ObjectEyePosition(m_Camera, 2) = m_ObjectEyePosition(m_Camera, 2) + moveDist
        Else
            ' 並行表示
            m_ObjectWidthOfView(m_Camera, 1) /= 5
        End If
        ' Set in both branches after the camera values change.
        m_bResize = True

    End Sub
	
	' リモートモード時のマウス操作処理（マウス選択、ツール移動計算）
    Private Function remoteMove(ByRef bCheck As Boolean, ByRef bExt As Boolean, ByRef mode As Short) As Boolean

        Dim button As POINTAPI
        Dim center As Vector2

        Dim pickFrame As CD3DFrame = Nothing
        Dim meshName As String = ""

        Dim pickPos, pickDir As Vector3
        Dim pickNo As Short
        Dim pick_Pos, pick2_Pos As Vector3
        Dim plane() As Vector3 = {New Vector3, New Vector3, New Vector3}
        Dim refPlane() As Vector3 = {New Vector3, New Vector3, New Vector3}
        Dim j As Integer
        Dim rAng(2) As Single
        Dim v3 As Vector3
        Dim toolVal(2) As Single

        ' No target is sent while the robot is already moving.
        If g_RobotMove(g_CommRobot) = True Then Exit Function

        button = m_CursorPos
        If ScreenToClient(Me.Handle.ToInt32, button) = 0 Then GoTo ExitSub
        center = New Vector2(button.X, button.Y)

        If pickObject(pickFrame, meshName, pickPos, pickDir, center, False, True, pickNo, False) = True Then
            pick_Pos = pickPos
            pick2_Pos = New Vector3(0, 0, 0)
            '（３次元変更）
            If pickNo < 10000 Then
                If pickObject(pickFrame, meshName, pickPos, pickDir, center, False, False, 0, False) Then
                    pick2_Pos = pickDir
                End If
            Else
                If pickObject(pickFrame, meshName, pickPos, pickDir, center, False, False, 0, False) Then
                    pick_Pos = pickPos
                    pick2_Pos = pickDir
                Else
                    GoTo ExitSub
                End If
            End If
            ' Point and direction go from scene space to world space and then into the robot base
            ' frame's local space.
            pick_Pos = m_Scene.TransformCoord(pick_Pos)
            pick_Pos = m_RobotBaseFrame(g_CommRobot).InverseTransformCoord(pick_Pos)
            pick2_Pos = m_Scene.TransformNormal(pick2_Pos)
            pick2_Pos = m_RobotBaseFrame(g_CommRobot).InverseTransformNormal(pick2_Pos)
        Else
            ' Only modes 15, 21 and 22 carry on without a hit, using zero vectors.
            Select Case mode
                Case 15, 21, 22
                    ' スライスオフセット、E/O軸中間移動モード
                Case Else
                    GoTo ExitSub
            End Select
        End If

        ' 姿勢を求める
        If g_RobotKinematic(g_CommRobot, 1) Is Nothing = False Then
            With g_RobotKinematic(g_CommRobot, 1)
                For j = 0 To 5
                    ' Joint angles 0 to 5 are loaded before Cptob. The resulting n, o and a axes
                    ' are stored with Y and Z swapped to match the scene axes.
                    .angle(j) = g_RobotPosition(g_CommRobot, j)
                Next 
                .Cptob()
                refPlane(0) = New Vector3(.fnx, .fnz, .fny)
                refPlane(1) = New Vector3(.fox, .foz, .foy)
                refPlane(2) = New Vector3(.fax, .faz, .fay)
            End With
		Else
            '２次元モード時は出力無し
            If mode <> 12 And mode <> 13 Then GoTo ExitSub
        End If
		
		Select Case mode
            Case 0  ' 上下動
                ' Raises the point along the tool's a axis by the wire-extension difference in
                ' thousandths. For example, 15 and 10 give an offset of 0.005 units.
                pick2_Pos = Vector3.Scale(refPlane(2), (g_WireExt(g_CommRobot, g_TorchNo(g_CommRobot), 0) - g_WireExt(g_CommRobot, g_TorchNo(g_CommRobot), 1)) / 1000.0F)
                pick_Pos = Vector3.Add(pick_Pos, pick2_Pos)
                GoTo AngPos
            Case 1  ' 接近
                ' Approach reverses the picked normal, lets GetEuler fill plane and rAng from it,
                ' and then offsets the point along it by the same wire-extension difference.
                v3 = Vector3.Scale(pick2_Pos, -1)
			    GetEuler(refPlane, v3, plane, rAng)

                v3 = Vector3.Scale(v3, (g_WireExt(g_CommRobot, g_TorchNo(g_CommRobot), 0) - g_WireExt(g_CommRobot, g_TorchNo(g_CommRobot), 1)) / 1000.0F)
                pick_Pos = Vector3.Add(pick_Pos, v3)
                GoTo AngPos
            Case 15 ' スライス
                ' The slice step runs against the a axis by RemoteVMove/1000.
                pick2_Pos = Vector3.Scale(refPlane(2), -1 * CSng(g_RegData.RemoteVMove) / 1000)
                GoTo AngPos
            Case 12, 13 '２次元
                ' The 2D modes scale the picked direction and reach AngPos by falling through.
                pick2_Pos = Vector3.Scale(pick2_Pos, CSng(g_RegData.RemoteVMove) / 1000)
            Case 31 ' レーザセンサ
                With g_RobotKinematic(g_CommRobot, 1)
                    ' Mode 31 swaps the laser sensor's offsets into the kinematic tool for the
                    ' send; the saved values are put back afterward.
                    toolVal(0) = .toolx : toolVal(1) = .tooly : toolVal(2) = .toolz
                    .toolx = g_LaserSensorInfo(g_CommRobot).toolx
                    .tooly = g_LaserSensorInfo(g_CommRobot).tooly
                    .toolz = g_LaserSensorInfo(g_CommRobot).toolz
                End With
                GoTo AngPos
        End Select

AngPos:

        ' Puts the mouse back at the original screen point, not the client-converted one.
        SetCursorPos(m_CursorPos.X, m_CursorPos.Y)

        ' A real move saves an undo position first and sends our own position afterward. A
        ' check-only call does neither and also shows no failure message.
        If bCheck = False Then g_CommRemote(g_CommRobot).SaveUndoPosition()
		remoteMove = g_CommRemote(g_CommRobot).SendPosition(bCheck, bExt, mode, pick_Pos, rAng, pick2_Pos)
        If bCheck = False Then g_CommRemote(g_CommRobot).SendMyPosition()
        If mode = 31 Then
            With g_RobotKinematic(g_CommRobot, 1)
                .toolx = toolVal(0) : .tooly = toolVal(1) : .toolz = toolVal(2)
            End With
        End If
        If remoteMove = False And bCheck = False Then
            frmMsgBox.Instance.Disp(My.Resources.str9450, MsgBoxStyle.Exclamation, "")
        End If
ExitSub:
	End Function
	
	' マウスメニュー「マーク作成・値入力」処理
	Private Sub markVal()
		
		Dim inpPosition As Vector3
		Dim rFrame As CD3DFrame = Nothing
		Dim style As Short
		
		With frmMarkPos.Instance
			' With m_MrkIndex 0, option 1 and chkPos are disabled before the modal dialog opens.
			If m_MrkIndex = 0 Then
				.optPos((1)).Enabled = False
				.chkPos.Enabled = False
			End If
			
			.ShowDialog()
			If .bSet = True Then
				inpPosition = .pos
				' With bSetAtt set, the new mark copies the current mark's frame and style;
				' otherwise it is placed in the scene with style 0.
				If .bSetAtt = True Then
					rFrame = m_MrkInfo(m_MrkIndex).rframe
					style = m_MrkInfo(m_MrkIndex).style
				Else
					rFrame = m_Scene
                    style = 0
				End If
				If .bAbs = True Then
                    createMark(rFrame, inpPosition, style, "")
				Else
					' Relative input is added to g_InputMrkPosition; absolute input is used as
					' entered.
					inpPosition = Vector3.Add(g_InputMrkPosition, inpPosition)
                    createMark(rFrame, inpPosition, style, "")
				End If
			End If
			
		End With
        rFrame = Nothing
	End Sub
	
	' マウスメニュー「マーク作成・エッジ位置」処理
	Private Sub markEdge()
		Dim button As POINTAPI
		Dim center As Vector2
		
		Dim pickFrame As CD3DFrame = Nothing
		Dim meshName As String = ""
		
		Dim pickPos, pickDir As Vector3
		Dim pickNo As Short
		
		button = m_CursorPos
		If ScreenToClient(Me.Handle.ToInt32, button) = 0 Then Exit Sub
		center = New Vector2(button.X, button.Y)
		
		' The last argument True is passed only here among this file's pickObject calls. A hit
		' creates a style 1 mark in the picked frame.
		If pickObject(pickFrame, meshName, pickPos, pickDir, center, False, False, pickNo, True) = True Then
            createMark(pickFrame, pickPos, 1, "")
		End If
		
		' The name inquiry is raised whenever the markName setting is "True", even when no object
		' was hit.
		If g_RegData.markName = "True" Then m_MarkText.inquiry = True
	End Sub
	
End Class
