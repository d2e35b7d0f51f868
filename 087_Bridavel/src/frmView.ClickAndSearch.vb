' Handles picking and motion in the 3D robot view. SearchPos casts a ray from the sensor frame and
' converts the hit back to robot-base millimetres. displaySearchMotion solves joint angles for a
' target point and then animates through DisplayLastMotion. The double-click handler picks objects
' to delete or select marks, swap torches, create marks or select weld lines. Weld-line selection
' is shared through m_WeldLineInfo and BeforePickName, so at most one line stays highlighted and
' WeldSphereUnselected restores its colours. refreshMenu syncs menu checks with the display flags
' after file actions.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmView
    Inherits System.Windows.Forms.Form

#Region "定数定義"
#End Region

#Region "コントロール"
#End Region

#Region "変数定義"
    'Jig情報
#End Region

    ''' <summary>
    ''' Casts a ray of length SLen from the sensor frame origin in the direction of vec and returns
    ''' whether it hit. Example: vec=(3,0,4) and SLen=100 give Len=5 and a scale of 20/1000, so
    ''' MoveVec is (0.06,0,0.08), 0.1 scene units long. PickPos comes back in robot-base millimetres
    ''' with an offset along the tool axis added.
    ''' </summary>
    Function SearchPos(ByVal vec As Vector3, ByVal SLen As Single, ByRef PickPos As Vector3) As Boolean
        Try
            Dim DispName As String = ""
            Dim StartVec As Vector3, MoveVec As Vector3
            Dim Len As Single
            Dim Distance As Single
            Dim PickNormal As Vector3
            Dim RimData() As Vector3
            Dim RimNormal As Vector3

            m_Scene.UpdateFrames()
            StartVec = m_SensFrame(g_RobotGroup, g_TorchNo(g_RobotGroup), 0).TransformCoord(New Vector3(0.0F, 0.0F, 0.0F))
            Len = vec.Length()
            ' A zero vector would divide by zero, so the function leaves early with its default
            ' False and PickPos unchanged.
            If Len = 0 Then Exit Function
            MoveVec = Vector3.Scale(vec, (SLen / Len) / 1000)
            ' Swaps the Y and Z axes between the robot and scene conventions; the swap is undone
            ' on PickPos below.
            MoveVec = New Vector3(MoveVec.X, MoveVec.Z, MoveVec.Y)
            ' TransformNormal applies only the base frame's rotation, so the direction is not
            ' shifted by the frame's position.
            MoveVec = m_RobotBaseFrame(g_RobotGroup).TransformNormal(MoveVec)

            g_d3dDev.SetTransform(TransformType.World, g_identityMatrix)  'ワークデバイスのセット
            ' PickPos comes back in scene coordinates and is converted below even when nothing was
            ' hit.
            SearchPos = rayPickDistance(StartVec, MoveVec, Distance, True, DispName, PickPos, PickNormal, True)

            ' Reverses the conversion applied to MoveVec: inverse base frame, then back to
            ' millimetres, then the Y/Z swap.
            PickPos = m_RobotBaseFrame(g_RobotGroup).InverseTransformCoord(PickPos)
            PickPos = Vector3.Scale(PickPos, 1000.0F)
            PickPos = New Vector3(PickPos.X, PickPos.Z, PickPos.Y)
            'ノズル先端座標
            ReDim RimData(2)
            ' Late-bound kinematics object for the communicating robot. If it is Nothing, RimData
            ' stays all zero vectors and no offset is added.
            Dim kin As Object
            kin = g_RobotKinematic(g_CommRobot, 1)
            If (kin Is Nothing) = False Then
                For Idx As Integer = 0 To 5
                    kin.angle(Idx) = g_RobotPosition(g_CommRobot, Idx)
                Next
                ' Cptob fills the three orientation vectors from the joint angles just loaded.
                ' Only the third one (fax, fay, faz) is used for the offset.
                kin.Cptob()
                RimData(0) = New Vector3(kin.fnx, kin.fny, kin.fnz)
                RimData(1) = New Vector3(kin.fox, kin.foy, kin.foz)
                RimData(2) = New Vector3(kin.fax, kin.fay, kin.faz)
            End If
            ' The /1000 and the *1000 on the next line cancel, so the offset is RimData(2) times
            ' the difference of the two wire-extension values. Example: 15 and 10 shift PickPos by
            ' 5 times that vector. These values use g_CommRobot, while the ray uses g_RobotGroup.
            RimNormal = Vector3.Scale(RimData(2), (g_WireExt(g_CommRobot, g_TorchNo(g_CommRobot), 0) - g_WireExt(g_CommRobot, g_TorchNo(g_CommRobot), 1)) / 1000.0F)
            RimNormal = Vector3.Scale(RimNormal, 1000.0F)
            PickPos = Vector3.Add(PickPos, RimNormal)
        Catch ex As Exception
            ' Any exception only shows the method name; SearchPos returns whatever value it held
            ' at that point.
            MsgBox("frmView.SearchPos")
        End Try
    End Function

    ''' <summary>
    ''' Keeps rendering and pumping events for about 300/MoveRatio ms, or 300 ms when the ratio is
    ''' zero. Example: ratio 0.5 waits about 600 ms. The inner check exits as soon as WaitTime has
    ''' passed.
    ''' </summary>
    Private Sub WaitStickSearch(ByVal MoveRatio As Single)
        Dim WaitTime As Integer

        If MoveRatio = 0 Then
            WaitTime = timeGetTime() + 300
        Else
            WaitTime = CInt(timeGetTime() + 300 / MoveRatio)
        End If

        Do Until timeGetTime() > WaitTime + 300
            rendering()
            DoEvent()
            If WaitTime < timeGetTime() Then
                Exit Sub
            End If
        Loop
    End Sub

    'Function	:探傷作業の時にRT位置へジャンプした時
    '			 仮想ロボット機構部演算
    'Parameter	:(i)xyz ジャンプ先座標
    '			 (i)bDisp時間待ちを表示するか否か
    'Return		:(o)実行可否
    Function displaySearchMotion(ByVal xyz As Vector3, ByVal bDisp As Boolean) As Boolean
        ' Loads the current joints, and Cptob derives the current pose so that the orientation
        ' fields hold it. Only the position is then overwritten with the target, converted from
        ' millimetres by /1000. The orientation is therefore kept while cbtop solves for new joint
        ' angles.
        With g_RobotKinematic(g_RobotGroup, 1)
            For nIdx = 0 To 5
                .angle(nIdx) = g_RobotPosition(g_RobotGroup, nIdx)
            Next nIdx
            .Cptob()
            .x = xyz.X / 1000.0F
            .y = xyz.Y / 1000.0F
            .z = xyz.Z / 1000.0F

            ' On an inverse-kinematics failure it returns before g_RobotPosition is touched, so
            ' the robot keeps its old joints.
            If .cbtop(True) = False Then
                MsgBox(GetResStr("APstr30000"), MsgBoxStyle.Critical, "actSearch")
                Return False
            End If

            ' Joint angles are copied back only after a successful solve; DisplayLastMotion then
            ' animates toward them.
            For nIdx = 0 To 5
                g_RobotPosition(g_RobotGroup, nIdx) = .angle(nIdx)
            Next nIdx
        End With

        '軌道計画前にコリジョンチェック(関節駆動範囲オーバー)
        DisplayLastMotion(True, bDisp)

        Return True
    End Function

    'Function	:２点間をRT位置高速移動中の座標座標表示
    'Parameter	:(i)bSmooth ソフトウェアスムースを掛ける場合True
    Sub DisplayLastMotion(Optional ByVal bSmooth As Boolean = False, Optional ByVal bDisp As Boolean = False)
        ' Steps the animation until moveFrame reports no more motion, rendering each frame and
        ' processing events so the form stays responsive.
        Do While moveFrame(bSmooth)
            rendering()
            DoEvent()
        Loop

        ' Optionally holds the final pose on screen for about 300 ms, rendering throughout.
        If bDisp = True Then
            Dim lTimer As Integer
            lTimer = timeGetTime() + 300
            Do Until timeGetTime() > lTimer + 300
                rendering()         '描画
                DoEvent()           'イベント処理
                If lTimer < timeGetTime() Then
                    Exit Do
                End If
            Loop
        End If
    End Sub

    Private Sub frmView_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        ' Integer division maps MouseButtons to VB6-style bits: Left (&H100000) becomes 1, Right
        ' becomes 2 and Middle becomes 4. The same approach on the next line turns Shift, Control
        ' and Alt into 1, 2 and 4.
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = CShort(System.Windows.Forms.Control.ModifierKeys \ &H10000)
        Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)

        '手動ジョグ
        If m_JogInfo.mode Then
            ' Releasing the left button ends a jog. It finishes the interpolated motion and, if
            ' the robot is not moving, sends its position to the remote side. It then clears the
            ' jog state.
            If (Button And 1) Then  '左クリック:移動終了
                DisplayLastMotion() '補完表示
                If g_RobotMove(g_CommRobot) = False Then
                    g_CommRemote(g_CommRobot).SendMyPosition() '2013->なし
                End If
                Windows.Forms.Cursor.Current = Cursors.Default
                With m_JogInfo
                    .mode = 0
                    .moto = 0
                End With
            End If
        End If
    End Sub

    Private Sub frmView_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
        ' Double-click works only when m_DispStatus is 2 and collision checking is off.
        If m_DispStatus <> 2 Then Exit Sub
        If g_CheckCollision Then Exit Sub
        Dim PickName As String = ""
        Dim PickPos As Vector3
        Dim PickFrame As CD3DFrame = Nothing
        Dim PickNormal As Vector3
        Dim Button As Short
        Dim Shift As Byte
        Dim pntRT As POINTAPI
        Dim pntArea As Vector2
        Dim createFlag As Boolean = False

        ' The high bit of GetKeyState means the key is held down. Shift, Ctrl and Alt build bits
        ' 1, 2 and 4.
        If GetKeyState(System.Windows.Forms.Keys.ShiftKey) And &H8000 Then
            Shift = Shift Or 1
        End If
        If GetKeyState(VK_CONTROL) And &H8000 Then
            Shift = Shift Or 2
        End If
        If GetKeyState(VK_MENU) And &H8000 Then
            Shift = Shift Or 4
        End If

        ' The cursor's screen position is converted to client coordinates for picking; if either
        ' API call returns 0, the handler exits.
        If GetCursorPos(m_CursorPos) = 0 Then Exit Sub
        pntRT = m_CursorPos
        If ScreenToClient(Handle.ToInt32, pntRT) = 0 Then Exit Sub
        pntArea = New Vector2(pntRT.X, pntRT.Y)

        ' pickObject reports mark hits through Button. Values from 1 to 9999 are ordinary marks,
        ' which are deleted with m_MouseButton 2 or selected with 1. Values of 10000 and up are
        ' joint marks numbered Button-10000, so 10003 gives mark 3.
        If pickObject(PickFrame, PickName, PickPos, PickNormal, pntArea, False, True, Button, False) Then
            Dim MarkNo As Short
            If Button > 0 Then
                If Button < 10000 Then
                    If m_MouseButton = 2 Then
                        deleteMark(Button)
                    ElseIf m_MouseButton = 1 Then
                        setCurrentMark(Button)
                    End If
                Else
                    '自動教示ジョブをダブルクリックしたときの処理
                    If g_DispCtrl.m_AutoJobWindow = True Then
                        Dim wStr() As String
                        ' The comma-separated object name holds a tag, a job number and a step.
                        ' The step is selected only for a TeachMrk in the current job, and the
                        ' joint mark is deleted afterwards in either case.
                        wStr = PickFrame.ObjectName.Split(","c)
                        If wStr(0) = "TeachMrk" Then
                            If frmAutoJobList.Instance.g_JobNumber = wStr(1) Then
                                frmAutoJobWindow.Instance.StepSelect(CInt(wStr(2)))
                            End If
                        End If
                    End If
                    MarkNo = Button - 10000
                    DeleteJointMark(MarkNo)
                End If
            ElseIf m_MouseButton = 1 Then
                ' IndexOf > 0 requires the weld ID after the first character; a name starting with
                ' it does not match.
                If PickName.IndexOf(WELD_CREO_ID_NAME) > 0 Then
                    WeldSphereDoubleClick(PickName, PickFrame, WeldType.Creo)
                    Exit Sub
                ElseIf PickName.IndexOf(WELD_TURNGREEN_ID_NAME) > 0 Then
                    WeldSphereDoubleClick(PickName, PickFrame, WeldType.TurnGreen)
                    Exit Sub
                End If
                'マークへの書き込み
                Dim PartsNo As Short
                Dim smattr As Short
                Dim sState As Short
                Dim nJoint As Short
                Dim bFind As Boolean
                Dim markPos As Vector3 = PickPos

                ' Shift picks the left-joint menu action and Ctrl picks the right one. Alt is only
                ' read in the torch branch below.
                If (Shift And 1) Then   '左関節
                    mnSub2Joint_Click(_mnSub2Joint_0, New System.EventArgs())
                ElseIf (Shift And 2) Then  ''右同時
                    mnSub2Joint_Click(_mnSub2Joint_1, New System.EventArgs())
                Else
                    'ツールであればツール変更
                    For PartsNo = 0 To UBound(g_PartsInfo)
                        If g_PartsInfo(PartsNo).objname = PickName Then Exit For
                    Next
                    bFind = False
                    If PartsNo <= UBound(g_PartsInfo) Then
                        Select Case g_PartsInfo(PartsNo).atr
                            Case eAtrType.TORCH_UNIT, eAtrType.HAND_UNIT
                                ' ctrlgrp is 1-based, so 1 is subtracted to get the robot index.
                                smattr = g_PartsInfo(PartsNo).ctrlgrp - 1
                                nJoint = g_PartsInfo(PartsNo).trch
                                ' With Alt held, state 0 is always passed; otherwise the state is
                                ' 1 if the torch is currently attached and 0 if not.
                                If Shift And &H4 Then
                                    sState = 0
                                Else
                                    If g_TorchInfo(smattr, nJoint, eTorchInfo.WORK).attach Then
                                        sState = 1
                                    Else
                                        sState = 0
                                    End If
                                End If
                                Call changeTorch(smattr, nJoint, sState)
                                bFind = True
                        End Select
                    End If
                    If bFind = False Then
                        ' A mark is placed on a picked non-tool part only when Marking is the
                        ' string "True" and marks are shown.
                        If g_RegData.Marking <> "True" Or m_bDispMark = False Then Exit Sub
                        createMark(PickFrame, markPos, 1, "")
                        createFlag = True
                    End If
                End If
            End If
        Else    'パーツを指定しなかった場合
            ' On empty space, only a plain double-click with m_MouseButton 1 places a mark. It
            ' goes at the current TCP origin, moved from world space into scene-local coordinates,
            ' with type 0 instead of the 1 used for picked parts.
            If Shift <> 0 Then Exit Sub
            If m_MouseButton <> 1 Then Exit Sub
            If g_RegData.Marking <> "True" Or m_bDispMark = False Then Exit Sub

            If m_TCPFrame(g_CommRobot, g_TorchNo(g_CommRobot), 0) IsNot Nothing Then
                Dim markPos As New Vector3(0.0F, 0.0F, 0.0F)

                markPos = m_TCPFrame(g_CommRobot, g_TorchNo(g_CommRobot), 0).TransformCoord(markPos)
                markPos = m_Scene.InverseTransformCoord(markPos)

                createMark(m_Scene, markPos, 0, "")
                createFlag = True
            End If
        End If
        ' Requests a name for the new mark only when one was actually created.
        If g_RegData.markName = "True" And createFlag = True Then
            m_MarkText.inquiry = True
        End If
    End Sub

    Private Sub WeldSphereDoubleClick(ByRef pickName As String, ByRef pickFrame As CD3DFrame, ByVal weldType As WeldType)
        Console.WriteLine("溶接線　ダブルクリック：" + pickName)
        Dim sTarget As String = ""
        Dim longColor As Long
        Dim pickJumpReq As Boolean = False
        Select Case weldType
            Case WeldType.Creo
                sTarget = WELD_CREO_ID_NAME
                ' Prefixes FF to the colour's last six hex digits, padded with zeros. Example:
                ' &H00FF00 becomes "00FF00", which becomes "&HFF00FF00".
                longColor = CLng("&HFF" + VB.Right("000000" + Hex(CWeldSetup.Instance.CreoSphereColorPick), 6))
            Case WeldType.TurnGreen
                sTarget = WELD_TURNGREEN_ID_NAME
                longColor = CLng("&HFF" + VB.Right("000000" + Hex(CWeldSetup.Instance.TurnGreenSphereColorPick), 6))
            Case Else
                Exit Sub
        End Select
        Dim targetNo As Integer
        Dim idNameTarget As String = ""
        targetNo = GetMeshWeldNo(pickName, idNameTarget, sTarget)
        Dim bigSphereClicked As Boolean = False
        ' "Big" after the first character marks a big-sphere pick.
        If pickName.IndexOf("Big") > 0 Then bigSphereClicked = True
        Dim selColor(3) As Long

        Dim targetMesh As CD3DMesh
        Dim ii As Integer
        Dim jj As Integer
        ' Double-clicking the same object again does nothing until another name is picked.
        If BeforePickName.Equals(pickName) = False Then
            For ii = 0 To pickFrame.GetChildMeshCount - 1
                targetMesh = pickFrame.GetChildMesh(ii)
                ' idNameTarget ends with a colon, so weld #1 does not also match meshes of weld
                ' #12.
                If (targetMesh.ObjectName.IndexOf(idNameTarget) > 0) Then
                    If bigSphereClicked Then
                        ' The big-sphere index is the number after the last colon in the picked
                        ' name.
                        m_WeldLineInfo(targetNo).PickBigSphereIdx = Integer.Parse(pickName.Substring(pickName.LastIndexOf(":") + 1))
                        If weldType = WeldType.Creo Then
                            With g_CommRemote(g_CommRobot)
                                If .GetRobotPosition(True) Then
                                    If pickJumpReq = False Then
                                        ' A failed remoteMove sets pickJumpReq, so later meshes in
                                        ' this loop do not retry the move.
                                        If remoteMove(False, False, 0) = False Then
                                            '動作エラー
                                            pickJumpReq = True
                                        End If
                                    End If
                                End If
                            End With
                        End If
                    End If


                    'クリックした溶接線ではない溶接線の『選択』を解除する
                    For jj = 0 To m_WeldLineInfo.Length - 1
                        If jj <> targetNo Then
                            If m_WeldLineInfo(jj).IsSel = True Then
                                WeldSphereUnselected(m_WeldLineInfo(jj))
                                Exit For
                            End If
                        End If
                    Next

                    m_WeldLineInfo(targetNo).IsSel = True
                    If weldType = WeldType.Creo Then
                        ' The fitting form's joint settings are written back into the previously
                        ' edited weld line before WeldNo switches. Swapping this order would write
                        ' them into the newly clicked line.
                        m_WeldLineInfo(frmFitting.Instance.WeldNo).CreoJoint.Gas = frmFitting.Instance.WeldInfo.CreoJoint.Gas
                        m_WeldLineInfo(frmFitting.Instance.WeldNo).CreoJoint.WireDiameter = frmFitting.Instance.WeldInfo.CreoJoint.WireDiameter
                        m_WeldLineInfo(frmFitting.Instance.WeldNo).CreoJoint.PlateThickness = frmFitting.Instance.WeldInfo.CreoJoint.PlateThickness
                        m_WeldLineInfo(frmFitting.Instance.WeldNo).CreoJoint.IsLapJoint = frmFitting.Instance.WeldInfo.CreoJoint.IsLapJoint
                        ' b軸角度セット
                        If g_RobotKinematic(g_CommRobot, 1) Is Nothing Then
                            ' Without kinematics, the B angle defaults to -90.
                            frmFitting.Instance.BAngle = -90.0F
                        Else
                            frmFitting.Instance.BAngle = g_RobotKinematic(g_CommRobot, 1).b
                        End If
                        frmFitting.Instance.WeldNo = targetNo
                        frmFitting.Instance.WeldInfo = m_WeldLineInfo(targetNo)
                    End If
                    'ビッグスフィアの選択色
                    selColor(0) = 0
                    selColor(1) = longColor
                    selColor(2) = longColor
                    selColor(3) = 0
                    setColorMaterial(targetMesh, False, selColor, 0)
                    'ボックスの選択色
                    selColor(0) = &H43FFFFFF And longColor
                    setColorMaterial(targetMesh, True, selColor, 0)
                End If
            Next ii
            ' Remembers the pick so that a repeat double-click on it is ignored.
            BeforePickName = pickName
        End If
    End Sub

    Private Function GetMeshWeldNo(ByRef pickName As String, ByRef weldIdName As String, ByRef typeName As String) As Integer
        ' Reads the weld number from the name. For type name W and name "aW#12:Big:3", weldIdName
        ' becomes "W#12:", idNumName becomes "12:" and 12 is returned. Without a later colon, one
        ' is appended so the last-character trim still works. A non-numeric ID makes Integer.Parse
        ' throw.
        Dim targetStartIdx As Integer = pickName.IndexOf(typeName)
        Dim idIdx As Integer = pickName.IndexOf(":", targetStartIdx + typeName.Length)
        Dim idLen As Integer
        If idIdx >= 0 Then '番号が取得できる場合
            idLen = idIdx - targetStartIdx + 1
            weldIdName = pickName.Substring(targetStartIdx, idLen)
        Else '番号が取得できない場合
            weldIdName = pickName.Substring(targetStartIdx) + ":"
        End If
        Dim idNumName As String = weldIdName.Substring(weldIdName.IndexOf("#") + 1)
        Dim weldNo As Integer = Integer.Parse(idNumName.Substring(0, idNumName.Length - 1))
        Return weldNo
    End Function

    ''' <summary>
    ''' Restores every mesh of the line to the line's own WeldColor. The first match clears IsSel
    ''' and the big-sphere index; if no mesh matches, IsSel stays True.
    ''' </summary>
    Private Sub WeldSphereUnselected(ByRef weldInfo As WeldLineInfo)
        Dim sTarget As String = ""
        Select Case weldInfo.WeldType
            Case WeldType.Creo
                sTarget = WELD_CREO_ID_NAME
            Case WeldType.TurnGreen
                sTarget = WELD_TURNGREEN_ID_NAME
            Case Else
                Console.WriteLine("*** 対象外の溶接線！")
                Exit Sub
        End Select
        Dim targetNo As Integer
        Dim idNameTarget As String = ""
        targetNo = GetMeshWeldNo(weldInfo.ObjectName, idNameTarget, sTarget)
        Dim targetFrame As CD3DFrame = weldInfo.targetFrame
        Dim selColor(3) As Long
        Dim selectedLongColor As Long
        Dim mesh As CD3DMesh

        Dim markUnselFirst As Boolean = False
        Dim ii As Integer
        For ii = 0 To targetFrame.GetChildMeshCount - 1
            mesh = targetFrame.GetChildMesh(ii)
            If (mesh.ObjectName.IndexOf(idNameTarget) > 0) Then
                If (markUnselFirst = False) Then
                    '初期化処理
                    markUnselFirst = True

                    weldInfo.IsSel = False
                    selectedLongColor = CLng("&HFF" + VB.Right("000000" + Hex(weldInfo.WeldColor), 6))
                    weldInfo.PickBigSphereIdx = -1
                End If

                'ビッグスフィアの選択色
                selColor(0) = 0
                selColor(1) = selectedLongColor
                selColor(2) = selectedLongColor
                selColor(3) = 0
                setColorMaterial(mesh, False, selColor, 0)
                'ボックスの選択色
                selColor(0) = &H43FFFFFF And selectedLongColor
                setColorMaterial(mesh, True, selColor, 0)
            End If
        Next ii
    End Sub

#Region "メニュー更新ルーチン"
    Public Sub refreshMenu()
        Dim idx As Short

        'マーク有無チェック
        Dim bEnable As Boolean
        ' An array holding only element 0 counts as having no marks, so saving stays disabled.
        If UBound(m_MrkInfo) > 0 Then
            bEnable = True
        Else
            bEnable = False
        End If

        mnSubFile(0).Enabled = bEnable 'マーク保存

        '表示
        mnSubDisp(0).Checked = g_DispCtrl.m_Info
        mnSubDisp(1).Checked = g_DispCtrl.m_Setting
        mnSubDisp(2).Checked = g_DispCtrl.m_Capture
        mnSubDisp(3).Checked = g_DispCtrl.m_Recorder
        mnSubDisp(4).Checked = g_DispCtrl.m_Status
        mnSubDisp(5).Checked = g_DispCtrl.m_Pannel
        mnSubDisp(6).Checked = g_DispCtrl.m_AutoJobList
        mnSubDisp(7).Checked = g_DispCtrl.m_Fitting
        mnSubDisp(8).Checked = g_DispCtrl.m_SearchCorrect
        ' Job-position display is allowed only when m_JobPosInfo has entries beyond index 0.
        If UBound(m_JobPosInfo) = 0 Then
            mnSubDisp(9).Enabled = False
        Else
            mnSubDisp(9).Enabled = True
            mnSubDisp(9).Checked = m_bDispJobPos 'プレイバック中RT位置表示
        End If
        mnSubDisp(10).Checked = m_bDispMark
        mnSubDisp(11).Checked = m_bDispMarkName
        ' Enabled only when torch 0 of the communicating robot is attached.
        mnSubDisp(12).Enabled = g_TorchInfo(g_CommRobot, 0, 0).attach '2マウス
        mnSubDisp(13).Checked = m_JogInfo.enable 'ヒント線

        'レイヤー
        For idx = 0 To 5
            mnSubLayer(idx).Checked = m_Layer(idx)
        Next
    End Sub
#End Region

#Region "ファイルのロード・セーブ"
    Public Sub mnSubFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnSubFile.Click
        ' Indices 0, 1, 3 and 5 act; any other index only falls through to the menu refresh, which
        ' then reflects a just-loaded mark list.
        Select Case mnSubFile.GetIndex(eventSender)

            Case 0
                saveMark(True)
            Case 1
                loadMark(True)
            Case 3
                saveImage()
            Case 5
                Me.Close()
        End Select

        refreshMenu()
    End Sub
#End Region

End Class
