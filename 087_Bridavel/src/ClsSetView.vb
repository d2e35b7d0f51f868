''' <summary>
''' Feeds taught robot poses into the 3D view and into the shared position globals. MarkTeachPos
''' runs each taught pose through the work robot's kinematics to place a marker for it. It sizes and
''' colours each marker by whether the item name starts with a positive step number, then puts the
''' displayed robot back at the slider position. SetPosData copies one recorded position set into
''' the global robot, positioner, device, torch and search arrays, recomputing robot axes from the
''' taught pose, and then refreshes the view's last motion. Both write into the shared
''' g_RobotKinematic entry.
''' </summary>
Public Class clsSetView
    ''' <summary>
    ''' 教示時のモニター表示用のデータ準備
    ''' </summary>
    Sub MarkTeachPos(ByVal PosData() As frmRecorder.PosData)
        Dim i As Integer
        Dim SrvData(8) As Single 'サーボ情報
        Dim JntData(20) As Single 'ジョイント情報
        Dim TchTime() As Double             '教示表示時間
        Dim TchColor() As Long              '教示表示色

        Dim MkFlg() As Boolean
        Dim ChkMkFlg() As Boolean
        Dim Ang() As Microsoft.DirectX.Vector3
        Dim Pos() As Microsoft.DirectX.Vector3
        Dim Vpos As Microsoft.DirectX.Vector3
        Dim MkPos() As Microsoft.DirectX.Vector3
        Dim MkNo() As Integer
        Dim BasePos As Microsoft.DirectX.Vector3
        Dim DispSw As Boolean
        Dim zVal As Single
        Dim relyFlg As Boolean = False
        Dim cTool As Short
        Dim cJoint As Short
        'ロボット原点位置を設定
        For Each deta In g_PartsInfo
            If deta.kbn = 1 And deta.axis = "9" Then
                relyFlg = True
                Exit For
            End If
        Next
        If g_DispCtrl.m_View = False Then
            Exit Sub
        End If
        Try
            'スライダー位置にする
            For i = 0 To 8
                SrvData(i) = g_RobotPosition(g_RobotGroup, i)
            Next i
            For i = 0 To 5
                JntData(i) = g_PositionerPosition(g_RobotGroup, i)
            Next i
            frmView.Instance.MoveRobot(SrvData, JntData, False)

            cJoint = 0
            cTool = 0
            ' If the mode 0 tool setup fails, no markers are drawn and the view keeps the slider
            ' pose.
            If frmAutoJobWindow.setTool(0, cJoint, cTool) = False Then
                Exit Sub
            End If

            ' All per-marker arrays are sized to PosData, so index i in each of them refers to the
            ' same taught position.
            ReDim MkFlg(UBound(PosData))
            ReDim Ang(UBound(PosData))
            ReDim Pos(UBound(PosData))
            ReDim MkPos(UBound(PosData))
            ReDim ChkMkFlg(UBound(PosData))
            ReDim MkNo(UBound(PosData))
            ReDim TchTime(UBound(PosData))
            ReDim TchColor(UBound(PosData))
            For i = 0 To UBound(PosData)
                ChkMkFlg(i) = True
                MkFlg(i) = False
                MkNo(i) = i
                ' Mode 0 is set again for every position because a position accepted below
                ' switches the tool setup to mode 1.
                frmAutoJobWindow.setTool(0, cJoint, cTool)

                With g_RobotKinematic(g_RobotGroup, 0)
                    ' Taught x, y and z are in millimetres and are divided by 1000 before going
                    ' into the kinematics; a, b and c go in unchanged.
                    .sp = PosData(i).rbtpi(0).isp
                    .x = CSng(PosData(i).rbtpi(0).ix / 1000)
                    .y = CSng(PosData(i).rbtpi(0).iy / 1000)
                    .z = CSng(PosData(i).rbtpi(0).iz / 1000)
                    .a = PosData(i).rbtpi(0).ia
                    .b = PosData(i).rbtpi(0).ib
                    .c = PosData(i).rbtpi(0).ic
                    ' Only positions accepted by cbtop(True) get MkFlg set and a marker position;
                    ' the others keep MkFlg False and zero vectors.
                    If .cbtop(True) Then
                        'サーボ表示あり
                        MkFlg(i) = True
                        'ベース座標設定
                        frmAutoJobWindow.setTool(1, cJoint, cTool)
                        .Cptob()
                        .cbtop()
                        Ang(i).X = .x
                        Ang(i).Y = .y
                        Ang(i).Z = .z
                        Pos(i).X = .a
                        Pos(i).Y = .b
                        Pos(i).Z = .c
                        ' Robot axes 6-8 of the taught data are also divided by 1000 and added as
                        ' an offset to the computed point, e.g. x 0.8 plus an axis 6 value of 500
                        ' gives 1.3.
                        Vpos.X = PosData(i).robot(0, 6) / 1000
                        Vpos.Y = PosData(i).robot(0, 7) / 1000
                        Vpos.Z = PosData(i).robot(0, 8) / 1000
                        BasePos.X = Vpos.X
                        BasePos.Y = Vpos.Y
                        BasePos.Z = Vpos.Z

                        ' With relyFlg set, the offset's Z part is left out, so the marker height
                        ' comes from the computed point alone.
                        If relyFlg = True Then
                            zVal = Vpos.Z
                            Vpos.Z = 0
                            MkPos(i) = Microsoft.DirectX.Vector3.Add(Ang(i), Vpos)
                            Vpos.Z = zVal
                        Else
                            MkPos(i) = Microsoft.DirectX.Vector3.Add(Ang(i), Vpos)
                        End If
                    End If
                End With
                ' Item names starting with a step number above zero get display time 1 and the
                ' first colour; all others get 0.7 and the second colour.
                DispSw = ChkPoint(PosData(i).itmname)
                If DispSw = True Then
                    TchTime(i) = 1
                    TchColor(i) = -65536
                Else
                    TchTime(i) = 0.7
                    TchColor(i) = -16181
                End If
            Next i

            Call frmView.Instance.MarkTeachPosition(0, MkFlg, MkPos, Pos, ChkMkFlg, MkNo)
            Call frmView.Instance.SetMarkSize(TchTime, TchColor)

            ' The loop drove the kinematics through every taught pose, so the robot is moved back
            ' to the saved slider values.
            Call frmView.Instance.MoveRobot(SrvData, JntData, False)
            '投影をXY方向へ反転する
            If g_DispCtrl.m_View = True Then
                frmView.Instance.LanmevelAndRecorderFlag = True
                Call frmView.Instance.UpdateTeachPosition()
            End If

        Catch ex As Exception
            ' Any exception in the marking steps, such as an undefined kinematics entry, is only
            ' shown as a message.
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Json⇒posdataセット時の設定
    ''' </summary>
    Public Sub SetPosData(ByVal PosData As frmRecorder.PosData)
        Dim rbt As Short
        Dim i As Short

        '作業ロボットのみ
        rbt = 0
        ' Only robot 0 is handled here; without a kinematics object, its nine stored axis values
        ' are copied unchanged.
        If Not g_RobotKinematic(rbt, 0) Is Nothing Then 'ロボット定義を判断する
            With g_RobotKinematic(rbt, 0)
                .sp = PosData.rbtpi(rbt).isp
                .X = CSng(PosData.rbtpi(rbt).ix / 1000)
                .Y = CSng(PosData.rbtpi(rbt).iy / 1000)
                .z = CSng(PosData.rbtpi(rbt).iz / 1000)
                .a = PosData.rbtpi(rbt).ia
                .b = PosData.rbtpi(rbt).ib
                .c = PosData.rbtpi(rbt).ic
                ' On success, joints 0-5 come from the solved angles and axes 6-8 from the stored
                ' data.
                If .cbtop(True) Then
                    For i = 0 To 5
                        g_RobotPosition(rbt, i) = g_RobotKinematic(rbt, 0).angle(i)
                    Next i
                    For i = 6 To 8
                        g_RobotPosition(rbt, i) = PosData.robot(rbt, i)
                    Next i
                Else
                    ' "&" binds more loosely than "+", so rbt + 1 is added first and the text ends
                    ' in ":R1".
                    Call frmMsgBox.Instance.Disp(My.Resources.str9450 & ":R" & rbt + 1, MsgBoxStyle.Exclamation, "")
                    For i = 0 To 5
                        g_RobotPosition(rbt, i) = PosData.robot(rbt, i)
                    Next i
                    ' Otherwise, the stored joint values are loaded and converted forward with
                    ' Cptob.
                    For i = 0 To 5
                        .angle(i) = PosData.robot(rbt, i)
                    Next i
                    .Cptob()
                    ' Axes 6-8 absorb the gap, in millimetres, between the taught point and the
                    ' point computed from the stored joints: axis 100, taught x 1500 and computed
                    ' X 1.45 give 100 + 1500 - 1450 = 150.
                    g_RobotPosition(rbt, 6) = PosData.robot(rbt, 6) + PosData.rbtpi(rbt).ix - g_RobotKinematic(rbt, 0).X * 1000
                    g_RobotPosition(rbt, 7) = PosData.robot(rbt, 7) + PosData.rbtpi(rbt).iy - g_RobotKinematic(rbt, 0).Y * 1000
                    g_RobotPosition(rbt, 8) = PosData.robot(rbt, 8) + PosData.rbtpi(rbt).iz - g_RobotKinematic(rbt, 0).z * 1000
                End If
            End With
        Else
            For i = 0 To 8
                g_RobotPosition(rbt, i) = PosData.robot(rbt, i)
            Next i
        End If

        'レール及び定盤
        For rbt = 0 To 1
            For i = 0 To 5
                g_PositionerPosition(rbt, i) = PosData.posi(rbt, i)
            Next i
        Next rbt
        'デバイス位置
        For rbt = 0 To 14
            g_DevicePosition(rbt) = PosData.dev(rbt)
        Next rbt

        'ジョイント基準作成
        For rbt = 0 To 1
            ' A joint mark is only created for a robot whose mark file name is not empty.
            If PosData.jmkfname(rbt) <> "" Then
                Call frmView.Instance.SetJointMark(rbt, PosData.jmkfname(rbt), PosData.jmkpos(rbt), PosData.jmknml(rbt))
            End If
        Next

        'タンデムとトーチNoの設定
        For rbt = 0 To 1
            ' Only a value of exactly 1 turns tandem or torch 1 on; any other value is stored back
            ' as 0 before it is passed to ChangeRobotTorch.
            If PosData.tdm(rbt) = 1 Then
                'タンデム可
                g_bTandem(rbt) = True
            Else
                g_bTandem(rbt) = False
                PosData.tdm(rbt) = 0
            End If
            If PosData.trch(rbt) = 1 Then
                'HWロボットの場合
                g_TorchNo(rbt) = 1
            Else
                g_TorchNo(rbt) = 0
                PosData.trch(rbt) = 0
            End If
            If g_DispCtrl.m_View = True Then
                frmView.Instance.ChangeRobotTorch(rbt, PosData.trch(rbt), PosData.tdm(rbt))
            End If

        Next rbt
        'エンコーダ初期化
        '各ロボットの探査カウンタ設定
        For rbt = 0 To 1
            ' Search counters are copied field by field, for two robots with two entries each.
            For i = 0 To 1
                g_Search(rbt, i).isx = PosData.search(rbt, i).isx
                g_Search(rbt, i).isy = PosData.search(rbt, i).isy
                g_Search(rbt, i).isz = PosData.search(rbt, i).isz
            Next
        Next

        frmView.Instance.DisplayLastMotion(True)
    End Sub
    ''' <summary>
    ''' 教示位置と認識するコマンドかチェック
    ''' </summary>
    ''' <param name="CmdName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ChkPoint(ByVal CmdName As String) As Boolean

        Dim Cmds() As String
        Dim Cmd As String
        Dim Step_No As Integer
        Dim bSts As Boolean = False

        ' Same parse as clsSearch.GetStep, but the step must be above zero: "10 MOVL" gives True,
        ' while "0 NOP" or a name without a leading number gives False.
        Cmd = CmdName.Trim
        Cmds = Microsoft.VisualBasic.Split(Cmd, " ")
        If Integer.TryParse(Cmds(0), Step_No) = False Then
            Return bSts
        End If
        If Step_No > 0 Then
            bSts = True
        End If
        Return bSts
    End Function

End Class
