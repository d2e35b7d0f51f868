' Handles closing of the automatic job window, saving the edited job, and moving the displayed
' robot and positioner to a taught step. On close, pending job edits and chart-time changes are
' offered for saving through menuSaveJob. menuSaveJob checks that EX_ARC2 and EX_ARC3 steps are
' paired before it writes the job XML and refreshes the grids. MoveTeachPoint reads a step's pose
' from g_XmlIO, passes it through g_RobotKinematic, and writes the results into the shared
' g_RobotPosition and g_PositionerPosition arrays. createSearchMatrix builds an orthonormal 3x3
' frame from a direction vector. The flags g_bEditJob and m_bChangeCycleTime are shared:
' menuSaveJob clears them only after a successful save, while closing the window clears them
' regardless.
Imports System.Diagnostics.Debug
Imports Microsoft.DirectX
Imports Bridavel.clsCommFunc

Partial Friend Class frmAutoJobWindow
    Inherits System.Windows.Forms.Form

    '-----------------------------------
    '   メンバー変数
    '-----------------------------------


    '***************************************
    '   フォーム関連
    '***************************************
    '----------------------------------------------------------------------------------------------------
    '	機能			:フォームクロース
    '	返り値		:なし
    '	機能説明		:
    '----------------------------------------------------------------------------------------------------
    Private Sub frmAutoJobWindow_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Ans As Object
        Dim sMsg As String

        'マニュアルトラジェクトリー作成中はフォームを閉じれない
        If g_DispCtrl.m_Traject_M2 = True Then
            ' Cancelling keeps the window open while a manual trajectory is being made; nothing
            ' below runs, so no prompt appears and no flag is reset.
            e.Cancel = True
            Exit Sub
        End If

        '------------------------------------------------------------------------------------
        '   保存していないデータがある場合保存をするか問い合わせる
        '------------------------------------------------------------------------------------
        If frmAutoJobList.Instance.g_bEditJob = True Then
            sMsg = My.Resources.ResourceManager.GetString("FA_AutoJobWindow_35")                     ''「データが変更されていますが保存しますか？」
            ' The result is held in an Object and compared to MsgBoxResult.Yes below;
            ' DialogResult.Yes and MsgBoxResult.Yes share the value 6, so a Yes click matches.
            Ans = MessageBox.Show(sMsg, "AutoProgrammer", MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                              MessageBoxDefaultButton.Button1, _
                              MessageBoxOptions.DefaultDesktopOnly)	  ' YES  	

            If Ans = MsgBoxResult.Yes Then                          ''「はい」なら保存
                ' If menuSaveJob rejects the arc data or the write fails, it returns without
                ' clearing the flags, but the close still goes ahead because e.Cancel is not set.
                Call menuSaveJob()
                ' NO or CANCEL
            Else
            End If
            ' Cleared whatever the answer, so when the job-edit prompt was shown the separate
            ' chart-time prompt below never appears.
            m_bChangeCycleTime = False
        End If

        '-----------------------------------------------------------------------------------------
        '   タイミングチャートタイム値が変更されていたら保存するか問い合わせる
        '-----------------------------------------------------------------------------------------
        If m_bChangeCycleTime = True Then
            ' Reached only when the job was not marked as edited but the timing chart time was
            ' changed.
            sMsg = My.Resources.ResourceManager.GetString("FA_AutoJobWindow_36")             '「チャートタイムが変更されていますが保存しますか？」
            Ans = MessageBox.Show(sMsg, "AutoProgrammer", MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                              MessageBoxDefaultButton.Button1, _
                              MessageBoxOptions.DefaultDesktopOnly)	  ' YES  	

            If Ans = MsgBoxResult.Yes Then                          ''「はい」なら保存
                Call menuSaveJob()
                ' NO or CANCEL
            Else
            End If
        End If
        '初期化
        frmAutoJobList.Instance.g_bEditJob = False
        ' Both flags are reset even after a No answer. Clearing m_AutoJobWindow also stops
        ' MoveTeachPoint from calling SetPause.
        g_DispCtrl.m_AutoJobWindow = False '20070911
    End Sub

    '*************************************************************************************************
    '   ウィンドウへのポジション転送
    '*************************************************************************************************
    '----------------------------------------------------------------------------------------------------
    '	機能 :サーチ用行列作成
    '	返り値:なし
    '	機能説明:
    '   自動生成のって
    '----------------------------------------------------------------------------------------------------
    Public Function createSearchMatrix(ByVal vec As Vector3) As Matrix
        ' Starting from identity keeps the fourth row and column at (0,0,0,1); only the 3x3 part
        ' is filled, one unit row at a time. The first row points along vec, and the third row
        ' equals the first crossed with the second.
        Dim identity As Matrix = Matrix.Identity
        Dim v2 As Vector3

        ' A vector on the Z axis would make the (Y,-X,0) side vector zero, so a fixed frame is
        ' used instead. Example: vec=(0,0,5) gives rows (0,0,1),(1,0,0),(0,1,0); vec=(0,0,-5)
        ' gives (0,0,-1),(1,0,0),(0,-1,0).
        If (vec.X = 0.0! And vec.Y = 0.0!) Then
            v2.X = 0.0!
            v2.Y = 0.0!
            v2.Z = vec.Z
            v2 = Vector3.Normalize(v2)
            identity.M11 = v2.X
            identity.M12 = v2.Y
            identity.M13 = v2.Z
            v2.X = 1.0!
            v2.Y = 0.0!
            v2.Z = 0.0!
            v2 = Vector3.Normalize(v2)
            identity.M21 = v2.X
            identity.M22 = v2.Y
            identity.M23 = v2.Z
            v2.X = 0.0!
            ' After normalising, only the sign of vec.Z survives here; it flips the third row so
            ' this frame has the same handedness as the general branch.
            v2.Y = vec.Z
            v2.Z = 0.0!
            v2 = Vector3.Normalize(v2)
            identity.M31 = v2.X
            identity.M32 = v2.Y
            identity.M33 = v2.Z
        Else
            v2.X = vec.X
            v2.Y = vec.Y
            v2.Z = vec.Z
            v2 = Vector3.Normalize(v2)
            identity.M11 = v2.X
            identity.M12 = v2.Y
            identity.M13 = v2.Z
            ' (Y,-X,0) lies in the XY plane and is perpendicular to vec.
            v2.X = vec.Y
            v2.Y = -vec.X
            v2.Z = 0.0!
            v2 = Vector3.Normalize(v2)
            identity.M21 = v2.X
            identity.M22 = v2.Y
            identity.M23 = v2.Z
            ' This is vec crossed with (Y,-X,0), so it is perpendicular to both earlier rows.
            ' Example: vec=(1,0,0) gives rows (1,0,0),(0,-1,0),(0,0,-1).
            v2.X = (vec.Z * vec.X)
            v2.Y = (vec.Z * vec.Y)
            v2.Z = (-vec.X * vec.X) - (vec.Y * vec.Y)
            v2 = Vector3.Normalize(v2)
            identity.M31 = v2.X
            identity.M32 = v2.Y
            identity.M33 = v2.Z
        End If
        Return identity
    End Function


    '----------------------------------------------------------------------------------------------------
    '	機能 :工程の保存
    '	返り値:なし
    '	機能説明:
    '----------------------------------------------------------------------------------------------------
    Private Sub menuSaveJob()
        Dim f As Integer
        Dim str As String
        Dim baseJobNo As Integer
        Dim InstID As Integer
        Dim nextID As Integer
        Dim ErrDat As Boolean

        ' The wait cursor is restored on each of the three exits below: rejected arc data, failed
        ' write and success.
        Me.Cursor = Cursors.WaitCursor
        ' The file path comes from the job list's record for m_JobNumber, while the step data
        ' comes from the g_XmlIO job at the index matching that number.
        str = frmAutoJobList.Instance.m_JobInformation(m_JobNumber).fileFullPath

        baseJobNo = g_XmlIO.GetJobIndexByNumber(m_JobNumber)

        InstID = 0
        ErrDat = False
        ' Every step is checked; an EX_ARC2 at the last step has no follower and is rejected.
        For f = 0 To g_XmlIO.GetTotalNumStepByIndex(baseJobNo) - 1 ''20080527
            InstID = g_XmlIO.GetInstID(baseJobNo, f)
            If InstID = g_ITbl.EX_ARC2 Then
                If f + 1 >= g_XmlIO.GetTotalNumStepByIndex(baseJobNo) Then
                    ErrDat = True
                Else
                    nextID = g_XmlIO.GetInstID(baseJobNo, f + 1)
                    If nextID <> g_ITbl.EX_ARC3 Then ErrDat = True
                End If
            End If
            ' Mirror rule: each EX_ARC3 must directly follow an EX_ARC2, so step 0 can never be
            ' EX_ARC3.
            If InstID = g_ITbl.EX_ARC3 Then
                If f = 0 Then
                    ErrDat = True
                Else
                    nextID = g_XmlIO.GetInstID(baseJobNo, f - 1)
                    If nextID <> g_ITbl.EX_ARC2 Then ErrDat = True
                End If
            End If
        Next
        ' On rejection nothing is written, and g_bEditJob and m_bChangeCycleTime stay set, so the
        ' job still counts as unsaved.
        If ErrDat = True Then
            Dim msg As String = My.Resources.ResourceManager.GetString("FA_AutoJobWindow_49") ''EXARC2・3の設定が不正です。
            MessageBox.Show(msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        '   保存
        If g_XmlIO.SaveXML(str) = -1 Then
            ' A return of -1 from SaveXML exits with the flags still set and the grids not
            ' refreshed.
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ''   フラグを下げる
        frmAutoJobList.Instance.g_bEditJob = False
        ' Both flags are cleared only after a successful write.
        m_bChangeCycleTime = False

        ''保存して表の再表示を行う。
        frmAutoJobList.Instance.RenewStepInTheGrid()
        ' After the job list grid, this window's grid, teach-position marks and selection are
        ' rebuilt from the saved data.
        Call RenewGrid()
        Call RenewMarkTeachPosition(0)
        Call RenewSelectTeachPosition()
        Me.Cursor = Cursors.Default
    End Sub


    '-------------------------------------------------------------------------------
    ''   機能      : ティーチングポイントの移動
    ''   返り値    : 終了コード (0=正常終了)
    ''   引き数    : JobNumber     ジョブ番号
    ''             : stpNo         ステップ
    ''   機能説明  : ティーチングポイントへ移動するポジションデータのセットを行う
    ''             :
    '-------------------------------------------------------------------------------
    Private Sub MoveTeachPoint(ByRef JobNumber As Integer, ByRef stpNo As Integer)
        Dim AxisNo As Short
        Dim axSt As Byte, Axdist As Short
        Dim ToolNo, CtrlGrp As Short
        Dim pos As Vector3
        Dim RelRbt As Vector3
        Dim RefPos As Vector3

        ''現在のステップのインストラクションを求める
        Dim chnInst As Short
        ' JobNumber is a job number, not an index, and is converted through GetJobIndexByNumber,
        ' here and again for baseJobIdx. Both arguments are ByRef but are only read.
        chnInst = g_XmlIO.GetInstID(g_XmlIO.GetJobIndexByNumber(JobNumber), stpNo) 'MoveTeachPoint

        Dim baseJobIdx As Integer

        baseJobIdx = g_XmlIO.GetJobIndexByNumber(JobNumber)

        ''ロボットデータの移動
        If mdlGlobal.g_RobotKinematic(g_RobotGroup, 0) Is Nothing = False Then

            ''Toolとツール関連の初期化
            Call setTool(ToolNo, CtrlGrp, AxisNo)
            ' This block runs only when a kinematic model exists for g_RobotGroup; otherwise only
            ' the SetPause check at the end runs.
            Call frmView.Instance.ChangeRobotTorch(g_RobotGroup, CtrlGrp, AxisNo)

            Dim matChk As Boolean
            matChk = False

            ' Only these five instructions take the robot pose path; MOVL is in this set but not
            ' in the positioner set further down.
            Select Case chnInst

                Case (g_ITbl.mc_InstEXMOVJ)

                    matChk = True
                Case (g_ITbl.mc_InstEXMOVL)

                    matChk = True
                Case (g_ITbl.mc_InstMOVL)

                    matChk = True

                Case (g_ITbl.EX_ARC2)

                    matChk = True
                Case (g_ITbl.EX_ARC3)

                    matChk = True
            End Select

            ''姿勢の移動
            If matChk = True Then
                Select Case g_XmlIO.GetInstTypeName(baseJobIdx, stpNo)
                    Case ("AReg")

                        ' AReg steps are handled entirely by MoveTeachAreg; the early exit also
                        ' skips the positioner transfer and SetPause.
                        Call MoveTeachAreg(baseJobIdx, stpNo, chnInst)
                        Exit Sub

                End Select


                ' SP is read as a byte. X, Y and Z are divided by 1000 (1500 becomes 1.5), while
                ' A, B and C are used unscaled.
                axSt = CType(g_XmlIO.getPositionData(baseJobIdx, stpNo, "SP"), Byte)

                pos.X = ChgBraketed(g_XmlIO.getPositionData(baseJobIdx, stpNo, "X")) / 1000
                pos.Y = ChgBraketed(g_XmlIO.getPositionData(baseJobIdx, stpNo, "Y")) / 1000
                pos.Z = ChgBraketed(g_XmlIO.getPositionData(baseJobIdx, stpNo, "Z")) / 1000
                RelRbt.X = ChgBraketed(g_XmlIO.getPositionData(baseJobIdx, stpNo, "A"))
                RelRbt.Y = ChgBraketed(g_XmlIO.getPositionData(baseJobIdx, stpNo, "B"))
                RelRbt.Z = ChgBraketed(g_XmlIO.getPositionData(baseJobIdx, stpNo, "C"))


                ' MOVL keeps the current values in slots 6-8 of g_RobotPosition, which are divided
                ' here and multiplied back below; other instructions take R, S and T from the
                ' step.
                If chnInst = g_ITbl.mc_InstMOVL Then
                    RefPos.X = g_RobotPosition(g_RobotGroup, 6) / 1000
                    RefPos.Y = g_RobotPosition(g_RobotGroup, 7) / 1000
                    RefPos.Z = g_RobotPosition(g_RobotGroup, 8) / 1000
                Else
                    RefPos.X = ChgBraketed(g_XmlIO.getPositionData(baseJobIdx, stpNo, "R")) / 1000
                    RefPos.Y = ChgBraketed(g_XmlIO.getPositionData(baseJobIdx, stpNo, "S")) / 1000
                    RefPos.Z = ChgBraketed(g_XmlIO.getPositionData(baseJobIdx, stpNo, "T")) / 1000
                End If

                If g_DispCtrl.m_TeachAlign = True Then
                    ' The alignment correction is applied only while teach alignment is on and
                    ' this step is selected.
                    If GetStepSelected(stpNo) = True Then ''EscapeStp -1）を起動させないために必要 20121003
                        frmAutoJobAlign.GetCorrectPosition(axSt, pos, RelRbt, RefPos, Nothing, Nothing)
                    End If
                End If

                With g_RobotKinematic(g_RobotGroup, 0)
                    .sp = axSt
                    .x = pos.X
                    .y = pos.Y
                    .z = pos.Z
                    .a = RelRbt.X
                    .b = RelRbt.Y
                    .c = RelRbt.Z

                    ' When Cbtop returns True, angles 0-5 of the model become slots 0-5 of
                    ' g_RobotPosition, and the reference position, rescaled by 1000, fills slots
                    ' 6-8.
                    If .Cbtop(True) Then
                        For Axdist = 0 To 5
                            g_RobotPosition(g_RobotGroup, Axdist) = .angle(Axdist)
                        Next
                        g_RobotPosition(g_RobotGroup, 6) = RefPos.X * 1000
                        g_RobotPosition(g_RobotGroup, 7) = RefPos.Y * 1000
                        g_RobotPosition(g_RobotGroup, 8) = RefPos.Z * 1000
                    Else
                        ' On failure g_RobotPosition is left untouched and the sub exits, so the
                        ' positioner transfer and SetPause are skipped too.
                        Dim smg As String = My.Resources.ResourceManager.GetString("FA_AutoJobWindow_19") ''指定された位置へ移動できません。
                        MessageBox.Show(smg, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                        Exit Sub
                    End If
                End With
            End If

            ''SrchSftの移動
            If (chnInst = g_ITbl.mc_InstSrchSft) Then

                Dim ans() As Single

                ' The Select has only Case Else, so every SrchSft step takes its start pose from
                ' getSearchStartXYZ.
                Select Case g_XmlIO.GetInstTypeName(baseJobIdx, stpNo)

                    Case Else

                        ans = getSearchStartXYZ(baseJobIdx, stpNo)

                        ' The array holds SP at 0, X, Y and Z at 1-3 in the same scale as step
                        ' data, and A, B and C at 4-6.
                        axSt = CType(ans(0), Byte)
                        pos.X = ans(1) / 1000
                        pos.Y = ans(2) / 1000
                        pos.Z = ans(3) / 1000
                        RelRbt.X = ans(4)
                        RelRbt.Y = ans(5)
                        RelRbt.Z = ans(6)

                        ' The search start keeps the current values of slots 6-8.
                        RefPos.X = g_RobotPosition(g_RobotGroup, 6) / 1000
                        RefPos.Y = g_RobotPosition(g_RobotGroup, 7) / 1000
                        RefPos.Z = g_RobotPosition(g_RobotGroup, 8) / 1000

                End Select
                With g_RobotKinematic(g_RobotGroup, 0)
                    .sp = axSt
                    .x = pos.X
                    .y = pos.Y
                    .z = pos.Z
                    .a = RelRbt.X
                    .b = RelRbt.Y
                    .c = RelRbt.Z

                    If .cbtop(True) Then
                        For Axdist = 0 To 5
                            g_RobotPosition(g_RobotGroup, Axdist) = .angle(Axdist)
                        Next
                        g_RobotPosition(g_RobotGroup, 6) = RefPos.X * 1000
                        g_RobotPosition(g_RobotGroup, 7) = RefPos.Y * 1000
                        g_RobotPosition(g_RobotGroup, 8) = RefPos.Z * 1000
                    Else
                        Dim smg As String = My.Resources.ResourceManager.GetString("FA_AutoJobWindow_19") ''指定された位置へ移動できません。
                        MessageBox.Show(smg, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                        Exit Sub
                    End If
                End With
            End If


            ''位置決め機データの転送
            matChk = False

            ' This set is the robot set without MOVL, so a MOVL step moves the robot but never the
            ' positioner.
            Select Case chnInst

                Case (g_ITbl.mc_InstEXMOVJ)

                    matChk = True
                Case (g_ITbl.mc_InstEXMOVL)

                    matChk = True

                Case (g_ITbl.EX_ARC2)

                    matChk = True
                Case (g_ITbl.EX_ARC3)

                    matChk = True
            End Select

            If matChk = True Then
                ' Only the Pos and PosGet types carry U, V, W, J, K and L; any other type name
                ' leaves g_PositionerPosition unchanged. These values are stored without the 1000
                ' scaling used for X, Y and Z.
                Select Case g_XmlIO.GetInstTypeName(baseJobIdx, stpNo)

                    Case ("Pos")
                        g_PositionerPosition(g_StatGroup, 0) = ChgBraketed(g_XmlIO.GetTypeAttribute(baseJobIdx, stpNo, "Pos", "U"))
                        g_PositionerPosition(g_StatGroup, 1) = ChgBraketed(g_XmlIO.GetTypeAttribute(baseJobIdx, stpNo, "Pos", "V"))
                        g_PositionerPosition(g_StatGroup, 2) = ChgBraketed(g_XmlIO.GetTypeAttribute(baseJobIdx, stpNo, "Pos", "W"))
                        g_PositionerPosition(g_StatGroup, 3) = ChgBraketed(g_XmlIO.GetTypeAttribute(baseJobIdx, stpNo, "Pos", "J"))
                        g_PositionerPosition(g_StatGroup, 4) = ChgBraketed(g_XmlIO.GetTypeAttribute(baseJobIdx, stpNo, "Pos", "K"))
                        g_PositionerPosition(g_StatGroup, 5) = ChgBraketed(g_XmlIO.GetTypeAttribute(baseJobIdx, stpNo, "Pos", "L"))
                    Case ("PosGet")
                        g_PositionerPosition(g_StatGroup, 0) = ChgBraketed(g_XmlIO.GetTypeAttribute(baseJobIdx, stpNo, "PosGet", "U"))
                        g_PositionerPosition(g_StatGroup, 1) = ChgBraketed(g_XmlIO.GetTypeAttribute(baseJobIdx, stpNo, "PosGet", "V"))
                        g_PositionerPosition(g_StatGroup, 2) = ChgBraketed(g_XmlIO.GetTypeAttribute(baseJobIdx, stpNo, "PosGet", "W"))
                        g_PositionerPosition(g_StatGroup, 3) = ChgBraketed(g_XmlIO.GetTypeAttribute(baseJobIdx, stpNo, "PosGet", "J"))
                        g_PositionerPosition(g_StatGroup, 4) = ChgBraketed(g_XmlIO.GetTypeAttribute(baseJobIdx, stpNo, "PosGet", "K"))
                        g_PositionerPosition(g_StatGroup, 5) = ChgBraketed(g_XmlIO.GetTypeAttribute(baseJobIdx, stpNo, "PosGet", "L"))

                End Select
            End If
        End If

        '///// 20121003 ----------
        'ポーズ中ならステップ動作チェックと同じようにジョブウィンドウの表示を更新する
        If g_DispCtrl.m_AutoJobWindow = True Then
            ' Runs even when no kinematic model exists, but not after the AReg or unreachable-pose
            ' exits.
            SetPause()
        End If
        '/////-------------------------------
    End Sub

End Class
