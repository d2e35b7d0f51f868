' Builds the 3D view's teach-point markers for one job and holds two menu handlers of the auto job
' window. RenewMarkTeachPosition walks the job's steps in order and reads each motion step's
' stored pose, converting millimetres to metres. It can correct steps selected in the grid through
' frmAutoJobAlign, then hands parallel marker arrays to frmView and records step-to-marker
' mappings in m_StepTeach and m_MarktoStep. Offsets read from an external-axis move or weld-group
' position carry forward to later MOVL, search-shift and joint-move steps, so step order changes
' the result. RenewSelectTeachJob then highlights the current job in the view.
Option Strict Off
Option Explicit On

Imports Microsoft.DirectX
Imports Microsoft.VisualBasic.Compatibility
Imports Bridavel.mdlGlobal

Partial Friend Class frmAutoJobWindow
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Rebuilds every marker for the job at lJobIndex. Each step fills slot a of parallel arrays:
	''' flag, hand, position, orientation, displayed position, priority and 1-based label. Names of
	''' steps whose alignment correction fails are gathered in buf and shown as one warning.
	''' </summary>
	Public Sub RenewMarkTeachPosition(Optional ByVal lJobIndex As Integer = 0)
        Dim sc As Short
        Dim Dat(8) As Single
        Dim ExPos(20) As Single
        Dim a As Integer
        Dim b As Short
        Dim buf As String = ""
        ' The job number, not the index, is what frmView uses to tag the markers.
        Dim ll As Integer = g_XmlIO.GetJobNumberByIndex(lJobIndex)
        Dim cnt As Short
        Dim sp As Short
        Dim Vec() As Vector3
        Dim Vec2() As Vector3
        Dim vpos() As Vector3
        Dim vpos2 As Vector3
        Dim vec3 As Vector3
        Dim vec4 As Vector3
        Dim vec5 As Vector3
        Dim vec6 As Vector3
        Dim vec7 As Vector3
        Dim hand() As Byte
        Dim dVal() As Single
        Dim tp() As String
        Dim kbn As Short
        Dim cb As Short
        Dim cm As Short
        Dim sInstName As String
        Dim flg() As Boolean
        Dim cvvp() As Vector3
        Dim priority() As Boolean
        Dim index() As Integer
        Dim bInst As Boolean
        Dim selectList As List(Of Integer)

        ' Grid row indices of the current selection. They are later compared with the zero-based
        ' step index, so row i is treated as step i.
        selectList = New List(Of Integer)
        selectList.Clear()

        For Each r As DataGridViewRow In VSFlexGrid1.SelectedRows
            selectList.Add(r.Index())
        Next

        ' True when any part with kbn 1 is on axis "9". The offset Z is then dropped from each
        ' displayed position.
        Dim bAxis9Flg As Boolean
        bAxis9Flg = False
        For Each cp As PartsInfo In g_PartsInfo
            If cp.kbn = 1 And cp.axis = "9" Then
                bAxis9Flg = True
                Exit For
            End If
        Next
        ' Extra marker slots beyond one per step. They are read before the view is touched.
        Dim localBufCount As Integer = GetTeachCntM2()

        Try
            ' Clears all existing markers, with -1 meaning every job. This runs even when the view
            ' is off, so stale marks never survive.
            frmView.Instance.DeleteTeachPosition(-1)
            If g_DispCtrl.m_View Then
                ' Copies the 9 robot axes and 6 positioner axes. The JMOVE branch overwrites
                ' g_RobotPosition, and this copy lets the pose be restored on the final redraw.
                For sc = 0 To 8
                    Dat(sc) = g_RobotPosition(g_RobotGroup, sc)
                Next sc
                For sc = 0 To 5
                    ExPos(sc) = g_PositionerPosition(g_RobotGroup, sc)
                Next sc

                ' 現在のロボット位置でロボット、ステージを表示（実際には動かない）
                frmView.Instance.MoveRobot(Dat, ExPos, False)
                kbn = 0
                cb = 0
                '表示位置をツールナンバー０に変更
                If setTool(0, kbn, cb) = False Then
                    Exit Sub
                End If
                cnt = g_XmlIO.GetTotalNumStepByIndex(lJobIndex)
                sp = cnt - 1
                ' Every array gets cnt + localBufCount slots, one per step plus extra room because
                ' a weld-group step uses one slot per position.
                ReDim flg(cnt + localBufCount - 1)
                ReDim hand(cnt + localBufCount - 1)
                ReDim Vec(cnt + localBufCount - 1)
                ReDim Vec2(cnt + localBufCount - 1)
                ReDim vpos(cnt + localBufCount - 1)
                ReDim priority(cnt + localBufCount - 1)
                ReDim index(cnt + localBufCount - 1)
                ReDim cvvp(cnt + localBufCount - 1)
                ReDim m_StepTeach(cnt + localBufCount - 1)
                ReDim m_MarktoStep(cnt + localBufCount - 1)

                a = 0
                ' cm is the 1-based step number and sp the zero-based step index. The marker slot
                ' a can run ahead of sp once a weld group has used several slots.
                For cm = 1 To cnt
                    sp = cm - 1
                    priority(a) = False
                    flg(a) = False
                    index(a) = a + 1

                    b = g_XmlIO.GetInstID(lJobIndex, sp)
                    sInstName = g_XmlIO.GetInstTypeName(lJobIndex, sp)

                    bInst = False

                    ' Only external-axis moves and EX arc steps supply their own offset and
                    ' auxiliary vectors, and only when their position type is not "AReg".
                    Select Case b
                        Case g_ITbl.mc_InstEXMOVJ, g_ITbl.mc_InstEXMOVL, g_ITbl.EX_ARC2, g_ITbl.EX_ARC3
                            If sInstName <> "AReg" Then
                                bInst = True
                            End If
                    End Select

                    If bInst Then
                        ' dVal layout: 0 is hand, 1 to 3 are position in mm, 4 to 6 are
                        ' orientation, 7 to 9 are offset in mm, and 10 to 15 are two further
                        ' vectors.
                        dVal = g_XmlIO.getPosData(lJobIndex, sp, sInstName)
                        flg(a) = True
                        hand(a) = dVal(0)
                        Vec(a).X = dVal(1) / 1000.0F 'mm->m
                        Vec(a).Y = dVal(2) / 1000.0F 'mm->m
                        Vec(a).Z = dVal(3) / 1000.0F 'mm->m

                        Vec2(a).X = dVal(4)
                        Vec2(a).Y = dVal(5)
                        Vec2(a).Z = dVal(6)

                        vpos2.X = dVal(7) / 1000.0F 'mm->m
                        vpos2.Y = dVal(8) / 1000.0F 'mm->m
                        vpos2.Z = dVal(9) / 1000.0F 'mm->m

                        vec3.X = dVal(10)
                        vec3.Y = dVal(11)
                        vec3.Z = dVal(12)
                        vec4.X = dVal(13)
                        vec4.Y = dVal(14)
                        vec4.Z = dVal(15)

                        ' Saves the offset and auxiliary vectors. Later MOVL, search-shift and
                        ' JMOVE steps that have no offset of their own reuse them.
                        vec5.X = vpos2.X
                        vec5.Y = vpos2.Y
                        vec5.Z = vpos2.Z
                        vec6.X = vec3.X
                        vec6.Y = vec3.Y
                        vec6.Z = vec3.Z
                        vec7.X = vec4.X
                        vec7.Y = vec4.Y
                        vec7.Z = vec4.Z

                        If g_DispCtrl.m_TeachAlign Then
                            If selectList.Contains(sp) Then
                                ' Correction runs only for steps selected in the grid and updates
                                ' the position, orientation and offset in place. A False result
                                ' adds the 1-based step number to the warning text.
                                If frmAutoJobAlign.GetCorrectPosition(hand(a), Vec(a), Vec2(a), vpos2, Nothing, Nothing) = False Then
                                    buf = buf & "  step： " & (sp + 1) & vbCrLf
                                End If
                            End If
                        End If


                        ' With an axis-9 part present, the offset's Z is ignored for display. For
                        ' example, Vec Z 0.5 and offset Z 0.2 gives a marker Z of 0.5. Z is
                        ' restored afterwards so transCoodinate still gets the full offset.
                        If bAxis9Flg = True Then
                            Dim znum As Single
                            znum = vpos2.Z
                            vpos2.Z = 0.0#
                            vpos(a) = Vec(a) + vpos2
                            vpos2.Z = znum
                        Else
                            '補正位置を表示する.
                            vpos(a) = Vec(a) + vpos2
                        End If
                    End If

                    ' MOVL reads its own pose but takes the offset and vectors most recently saved
                    ' in vec5 to vec7.
                    If b = g_ITbl.mc_InstMOVL Then
                        Dim dat2() As Single
                        dat2 = g_XmlIO.getPosData(lJobIndex, sp, sInstName)

                        flg(a) = True
                        hand(a) = dat2(0)
                        Vec(a).X = dat2(1) / 1000.0F 'mm->m
                        Vec(a).Y = dat2(2) / 1000.0F 'mm->m
                        Vec(a).Z = dat2(3) / 1000.0F 'mm->m

                        Vec2(a).X = dat2(4)
                        Vec2(a).Y = dat2(5)
                        Vec2(a).Z = dat2(6)

                        vpos2 = vec5
                        vec3 = vec6
                        vec4 = vec7

                        If g_DispCtrl.m_TeachAlign Then
                            If selectList.Contains(sp) Then
                                If frmAutoJobAlign.GetCorrectPosition(hand(a), Vec(a), Vec2(a), vpos2, Nothing, Nothing) = False Then
                                    buf = buf & "  step： " & (sp + 1) & vbCrLf
                                End If
                            End If
                        End If

                        If bAxis9Flg Then
                            Dim znum As Single
                            znum = vpos2.Z
                            vpos2.Z = 0.0#
                            vpos(a) = Vec(a) + vpos2
                            vpos2.Z = znum
                        Else
                            '補正位置を表示する.
                            vpos(a) = Vec(a) + vpos2
                        End If
                    End If

                    ' A search-shift step is marked at its search start pose, taken from
                    ' getSearchStartXYZ rather than the stored position.
                    If b = g_ITbl.mc_InstSrchSft Then
                        Dim dat2() As Single
                        dat2 = Instance.getSearchStartXYZ(lJobIndex, sp)

                        flg(a) = True
                        hand(a) = dat2(0)
                        Vec(a).X = dat2(1) / 1000.0F 'mm->m
                        Vec(a).Y = dat2(2) / 1000.0F 'mm->m
                        Vec(a).Z = dat2(3) / 1000.0F 'mm->m

                        Vec2(a).X = dat2(4)
                        Vec2(a).Y = dat2(5)
                        Vec2(a).Z = dat2(6)

                        vpos2 = vec5
                        vec3 = vec6
                        vec4 = vec7

                        If g_DispCtrl.m_TeachAlign Then
                            If selectList.Contains(sp) Then
                                ' The search direction is passed to the correction so the shift
                                ' can follow it. Other step types pass Nothing.
                                Dim vecS As Vector3 = g_XmlIO.getSearchVector(lJobIndex, sp)
                                If frmAutoJobAlign.GetCorrectPosition(hand(a), Vec(a), Vec2(a), vpos2, vecS, Nothing) = False Then
                                    buf = buf & "  step： " & (sp + 1) & vbCrLf
                                End If
                            End If
                        End If

                        If bAxis9Flg Then
                            Dim znum As Single
                            znum = vpos2.Z
                            vpos2.Z = 0.0#
                            vpos(a) = Vec(a) + vpos2
                            vpos2.Z = znum
                        Else
                            '補正位置を表示する.
                            vpos(a) = Vec(a) + vpos2
                        End If
                    End If

                    ' Joint-taught moves are marked only when enabled in the registry data. Their
                    ' Cartesian pose is derived from the six stored joint values.
                    If b = g_ITbl.mc_InstJMOVE And CBool(g_RegData.IsEnableJTrachPos) Then
                        dVal = g_XmlIO.GetJValByIndex(lJobIndex, sp)
                        For sc = 0 To 5
                            ' Writes the step's joints into the global robot position so
                            ' getStringCurrentPosition reports that pose.
                            g_RobotPosition(g_RobotGroup, sc) = dVal(sc)
                        Next sc

                        tp = VB6.CopyArray(Instance.getStringCurrentPosition)
                        With g_RobotKinematic(g_RobotGroup, 0)
                            .sp = tp(0)
                            ' The position text is in mm and is stored in metres, like the other
                            ' branches.
                            .x = CDbl(tp(1)) / 1000.0#
                            .y = CDbl(tp(2)) / 1000.0#
                            .z = CDbl(tp(3)) / 1000.0#
                            .a = tp(4)
                            .b = tp(5)
                            .c = tp(6)

                            ' If the conversion fails, flg stays False and the step gets no
                            ' marker.
                            If .cbtop(True) Then
                                '計算成功
                                flg(a) = True
                                ' Switches to tool 1 before Cptob, so the coordinates read back
                                ' are relative to that tool.
                                Call setTool(1, kbn, cb)
                                .Cptob()
                                Vec(a).X = .x
                                Vec(a).Y = .y
                                Vec(a).Z = .z

                                Vec2(a).X = .a
                                Vec2(a).Y = .b
                                Vec2(a).Z = .c


                                vpos2 = vec5
                                vec3 = vec6
                                vec4 = vec7

                                If g_DispCtrl.m_TeachAlign Then
                                    If selectList.Contains(sp) Then
                                        ' Here the hand value is the kinematic object's sp, and
                                        ' hand(a) is left unset.
                                        If frmAutoJobAlign.GetCorrectPosition(.sp, Vec(a), Vec2(a), vpos2, Nothing, Nothing) = False Then
                                            buf = buf & "  step： " & (sp + 1) & vbCrLf
                                        End If
                                    End If
                                End If
                                If bAxis9Flg = True Then
                                    Dim znum As Single
                                    znum = vpos2.Z
                                    vpos2.Z = 0.0#
                                    vpos(a) = Vec(a) + vpos2
                                    vpos2.Z = znum
                                Else
                                    '補正位置を表示する.
                                    vpos(a) = Vec(a) + vpos2
                                End If
                            End If
                        End With
                    End If


                    ' 教示点を表示する
                    Dim vecConv(1) As Vector3
                    ' Mode 1 shows transformed points. The offset goes back to mm by multiplying
                    ' by 1000, and the converted position and orientation replace cvvp(a) and
                    ' Vec2(a).
                    If frmView.Instance.TeachPointDispMode = 1 Then
                        transCoodinate(hand(a), Vec(a), Vec2(a), vpos2 * 1000, vec3, vec4, vecConv)
                        cvvp(a) = vecConv(0)
                        Vec2(a) = vecConv(1)
                    End If
                    ' m_StepTeach maps a step index to its first marker slot, and m_MarktoStep
                    ' maps a slot back to the 1-based step number.
                    m_StepTeach(sp) = a
                    m_MarktoStep(a) = cm

                    ' A weld group expands into one marker per stored position, starting at the
                    ' step's own slot a.
                    If b = g_ITbl.mc_InstWeldGroup2 Then
                        Dim nm As Integer
                        Dim nn As Integer
                        Dim poscnt As Integer

                        poscnt = m_cPosInfo_M2(sp).GetPosCnt
                        nm = poscnt - 1
                        For nn = 0 To nm Step 1
                            priority(a) = False
                            flg(a) = True
                            index(a) = a + 1
                            ' Fills flag, hand, pose, offset and vectors for position nn straight
                            ' into slot a and the shared vectors.
                            GetPosMl2(m_cPosInfo_M2(sp), nn, flg(a), hand(a), Vec(a), Vec2(a), vpos2, vec3, vec4)

                            ' Each group position updates the carried-forward offset and vectors,
                            ' so a later MOVL uses the group's last position.
                            vec5.X = vpos2.X
                            vec5.Y = vpos2.Y
                            vec5.Z = vpos2.Z

                            vec6.X = vec3.X
                            vec6.Y = vec3.Y
                            vec6.Z = vec3.Z

                            vec7.X = vec4.X
                            vec7.Y = vec4.Y
                            vec7.Z = vec4.Z

                            If g_DispCtrl.m_TeachAlign Then
                                If selectList.Contains(sp) Then
                                    If frmAutoJobAlign.GetCorrectPosition(hand(a), Vec(a), Vec2(a), vpos2, Nothing, Nothing) = False Then
                                        buf = buf & "  step： " & (sp + 1) & vbCrLf
                                    End If
                                Else
                                End If
                            End If

                            If bAxis9Flg Then
                                Dim znum As Single
                                znum = vpos2.Z
                                vpos2.Z = 0.0#
                                vpos(a) = Vec(a) + vpos2
                                vpos2.Z = znum
                            Else
                                '補正位置を表示する.
                                vpos(a) = Vec(a) + vpos2
                            End If

                            If frmView.Instance.TeachPointDispMode = 1 Then
                                transCoodinate(hand(a), Vec(a), Vec2(a), vpos2 * 1000, vec3, vec4, vecConv)
                                cvvp(a) = vecConv(0)
                                Vec2(a) = vecConv(1)
                            End If
                            m_MarktoStep(a) = cm
                            a = a + 1
                        Next nn
                        ' Undoes the final increment so the outer a + 1 lands on the next free
                        ' slot. For example, with a = 3 and two positions, slots 3 and 4 are
                        ' filled, a becomes 5, then 4, then 5. With zero positions, slot 3 is
                        ' skipped and stays unflagged.
                        If poscnt Then
                            a = a - 1
                        End If
                    End If

                    a = a + 1
                Next cm

                ' One warning lists every step whose correction failed.
                If g_DispCtrl.m_TeachAlign Then
                    If Not buf = "" Then
                        MessageBox.Show(My.Resources.ResourceManager.GetString("FA_AutoJobWindow_37") & vbCrLf & buf, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, System.Windows.Forms.MessageBoxOptions.DefaultDesktopOnly)
                    End If
                End If

                ' Mode 0 marks the raw positions and mode 1 the converted ones. Mode 2 marks
                ' nothing and later skips UpdateTeachPosition.
                If frmView.Instance.TeachPointDispMode = 0 Then
                    frmView.Instance.MarkTeachPosition(ll, flg, vpos, Vec2, priority, index)
                ElseIf frmView.Instance.TeachPointDispMode = 1 Then
                    frmView.Instance.MarkTeachPosition(ll, flg, cvvp, Vec2, priority, index)
                ElseIf frmView.Instance.TeachPointDispMode = 2 Then
                End If

                ' Re-highlights the current job after the markers are replaced.
                RenewSelectTeachJob()

                If g_DispCtrl.m_AutoJobWindow = True Then
                    RenewSelectTeachPosition()
                End If

                '２回目のロボット関数コールでモデルに記録する.
                frmView.Instance.MoveRobot(Dat, ExPos, False)

                ' Refreshes the drawn markers last, after the second MoveRobot has stored them in
                ' the model.
                If g_DispCtrl.m_View Then
                    If Not frmView.Instance.TeachPointDispMode = 2 Then
                        frmView.Instance.UpdateTeachPosition()
                    End If
                End If
            End If

        Catch ex As Exception
            ' Any error in the rebuild is reported in a message box instead of reaching the
            ' caller.
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, System.Windows.Forms.MessageBoxOptions.DefaultDesktopOnly)
        End Try

    End Sub


    ''' <summary>
    ''' Clears every job's highlight, but only when the view is enabled. It then selects m_JobNumber
    ''' in either case.
    ''' </summary>
    Public Sub RenewSelectTeachJob()
        If g_DispCtrl.m_View Then
            frmView.Instance.SelectTeachJob(-1, False)
        End If
        frmView.Instance.SelectTeachJob(m_JobNumber, True)
    End Sub

    ''' <summary>
    ''' Opens the trajectory import window modally.
    ''' </summary>
    Private Sub ImportTrajectoryFileToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ImportTrajectoryFileToolStripMenuItem.Click
        frmTrajectXml.ShowDialog()
    End Sub

    ''' <summary>
    ''' Shows the display mode window modelessly, through its shared instance.
    ''' </summary>
    Private Sub SelectCoordinateToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SelectCoordinateToolStripMenuItem.Click
        frmDisplayMode.Instance.Show()
    End Sub
End Class
