' Shows one job's steps in a grid, keeps the edit, teach and play menus and the buttons matched to
' the current selection, and sends menu, button, mouse and key events to the step-editing and
' playback routines. RenewGrid rebuilds every row from g_XmlIO for m_JobNumber, restores the
' previous selection by row index and ends with renewMenu. Most event handlers also finish with
' renewMenu or toggleSelect, so the enabled state follows the grid. nextAction and StepSelect turn
' the selected row into m_StepNo and start the action for that step's instruction. The form-level
' fields m_JobNumber, m_StepNo, m_bCtrl, m_bPause and m_MovPara are shared by these handlers.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmAutoJobWindow
	Inherits System.Windows.Forms.Form

    '---------------------------------------------------------------------------------
    '   機能：ステップ一覧グリッド更新関数
    '   引数：なし
    '   戻値：なし
    '---------------------------------------------------------------------------------
    Public Sub RenewGrid()
        Dim stepIndx As Integer
        Dim StrA As String
        Dim strB As String
        Dim StrC As String
        Dim StrD As String
        ' Holds the row indices that were selected before the rows are cleared, so they can be
        ' selected again after the rebuild.
        Dim stepSave() As Integer
        Dim bSaved As Boolean
        Dim jobIndx As Integer
        Dim jobName As String
        Dim totalStep As Integer
        Dim rowa As Integer

        ' Called before the rows are replaced, as nextAction also does before it reads the
        ' selection.
        StopMove()

        '選択ステップ退避
        If (VSFlexGrid1.SelectedRows.Count = 0) Then
            ' With nothing selected, a one-slot array is still allocated, but bSaved stays False,
            ' so the restore step below is skipped.
            ReDim stepSave(0)
            bSaved = False
        Else
            ' Indices are stored in SelectedRows order, and stepSave(0) later becomes the current
            ' cell.
            ReDim stepSave(VSFlexGrid1.SelectedRows.Count - 1)
            For stepIndx = 0 To VSFlexGrid1.SelectedRows.Count - 1
                stepSave(stepIndx) = VSFlexGrid1.SelectedRows(stepIndx).Index
            Next
            bSaved = True
        End If

        ' Clearing the rows also drops the selection, which is why it was saved first.
        VSFlexGrid1.Rows.Clear()

        jobName = My.Resources.ResourceManager.GetString("FA_AutoJobWindow_05")
        ' The title is the resource text and job number in one bracket pair, then the job name in
        ' a second pair. For job 3, that is "[<text>3][<job name>]".
        Me.Text = "[" & jobName & m_JobNumber.ToString & "]" & "[" & g_XmlIO.GetJobNameByNumber(m_JobNumber) & "]"
        ' An asterisk is appended while the job list form's edit flag is set.
        If frmAutoJobList.Instance.g_bEditJob = True Then
            Me.Text = Me.Text & " *"
        End If
        totalStep = g_XmlIO.GetTotalNumStepByIndex(g_XmlIO.GetJobIndexByNumber(m_JobNumber))

        ' ReDim without Preserve replaces the array, so every slot starts as Nothing and there is
        ' one slot per step. A job with zero steps gives an empty array, and the loop below does
        ' not run.
        ReDim m_cPosInfo_M2(totalStep - 1)

        ' The loop bound recomputes the same step count as totalStep.
        For stepIndx = 0 To g_XmlIO.GetTotalNumStepByIndex(g_XmlIO.GetJobIndexByNumber(m_JobNumber)) - 1
            rowa = VSFlexGrid1.Rows.Add
            jobIndx = g_XmlIO.GetJobIndexByNumber(m_JobNumber)
            ' Column 0 shows the 1-based step number, so step index 0 shows 1.
            VSFlexGrid1.Rows(rowa).Cells(0).Value = stepIndx + 1
            StrA = ""
            strB = ""
            StrD = ""
            StrC = ""
            ' The matching input form's GetName fills these four texts, which become columns 1 to
            ' 4. An instruction ID that matches no Case leaves all four empty, so that row shows
            ' only its number.
            Dim inststr() As String = {"", "", "", ""}

            With g_ITbl
                ' Each instruction ID is handed to the input form that formats it. EX_ARC2 and
                ' EX_ARC3 share one form.
                Select Case g_XmlIO.GetInstID(jobIndx, stepIndx)
                    Case .mc_InstEXMOVJ
                        Call frmInpExMoveJ.GetName(jobIndx, stepIndx, inststr)
                    Case .mc_InstEXMOVL
                        Call frmInpExMoveL.GetName(jobIndx, stepIndx, inststr)
                    Case .EX_ARC2, .EX_ARC3
                        Call frmInpExArc.GetName(jobIndx, stepIndx, inststr)
                    Case .mc_InstSyncPosi
                        Call frmInpSyncPosi.GetName(jobIndx, stepIndx, inststr)
                    Case .mc_InstMOVL
                        Call frmInpSmove.GetName(jobIndx, stepIndx, inststr)
                    Case .mc_InstJMOVE
                        Call frmInpJmove.GetName(jobIndx, stepIndx, inststr)
                    Case .mc_InstToolShift
                        Call frmInpToolShft.GetName(jobIndx, stepIndx, inststr)
                    Case .mc_InstSrchSft
                        ' A stick search shares the search ID; its type name tells it apart.
                        If Not g_XmlIO.GetInstTypeName(jobIndx, stepIndx).StartsWith("Stick") Then
                            Call frmInpSearch.GetName(jobIndx, stepIndx, inststr)
                        Else
                            Call frmInpSrchStick.GetName(jobIndx, stepIndx, inststr)
                        End If
                    Case .mc_InstShiftCancel
                        Call frmInpShftCancel.GetName(jobIndx, stepIndx, inststr)
                    Case .mc_InstShiftSave
                        Call frmInpSftSave.GetName(jobIndx, stepIndx, inststr)
                    Case .mc_InstShiftLoad
                        Call frmInpSftReturn.GetName(jobIndx, stepIndx, inststr)
                    Case .mc_WeldCond
                        Call frmInpWeld.GetName(jobIndx, stepIndx, inststr)
                    Case .mc_InstWeldGroup
                        Call frmInpMultiWeld.GetName(jobIndx, stepIndx, inststr)
                    Case .mc_InstWeldGroup2
                        Call frmInpWeld_M2.GetName(jobIndx, stepIndx, inststr)
                        ' The array was just re-created, so this slot is always Nothing here. Each
                        ' rebuild therefore makes fresh position info for every weld-group-2 step,
                        ' and no other instruction gets an entry.
                        If IsNothing(m_cPosInfo_M2(stepIndx)) Then
                            ' Built with the argument 20, then filled by SetWeld2XmlPos for this
                            ' job index and step.
                            m_cPosInfo_M2(stepIndx) = New clsWeldPos_M2(20)
                            m_cPosInfo_M2(stepIndx).SetWeld2XmlPos(jobIndx, stepIndx)
                        End If
                    Case .mc_CmdWeave
                        Call frmInpWeave.GetName(jobIndx, stepIndx, inststr)
                    Case .mc_CmdSensor
                        Call frmInpSensor.GetName(jobIndx, stepIndx, inststr)
                    Case .mc_WeldEnd
                        Call frmInpWeldEnd.GetName(jobIndx, stepIndx, inststr)
                    Case .mc_InstLabel
                        Call frmInpLabel.GetName(jobIndx, stepIndx, inststr)
                    Case .mc_InstJobCall
                        Call frmInpJobCall.GetName(jobIndx, stepIndx, inststr)
                    Case .mc_InstLabelCall
                        Call frmInpLabelCall.GetName(jobIndx, stepIndx, inststr)
                    Case .mc_InstJump
                        Call frmInpJump.GetName(jobIndx, stepIndx, inststr)
                    Case .mc_InstOut
                        Call frmInpDi.GetName(jobIndx, stepIndx, inststr)
                    Case .mc_InstKomMics
                        Call frmInpKommics.GetName(jobIndx, stepIndx, inststr)
                    Case .mc_InstInter
                        Call frmInpInterrupt.GetName(jobIndx, stepIndx, inststr)
                    Case .mc_InstRegGet
                        Call frmInpGetReg.GetName(jobIndx, stepIndx, inststr)
                    Case .mc_InstRegSet
                        Call frmInpSetReg.GetName(jobIndx, stepIndx, inststr)
                    Case .mc_InstRegCal
                        Call frmInpRegCal.GetName(jobIndx, stepIndx, inststr)
                    Case .mc_InstSetCount
                        Call frmInpSetCounter.GetName(jobIndx, stepIndx, inststr)
                    Case .mc_InstCountCal
                        Call frmInpCounterCal.GetName(jobIndx, stepIndx, inststr)
                    Case .mc_InstStop
                        Call frmInpStop.GetName(jobIndx, stepIndx, inststr)
                End Select
            End With

            ' The four texts from GetName go into columns 1 to 4 in order.
            VSFlexGrid1.Rows(rowa).Cells(1).Value = inststr(0)
            VSFlexGrid1.Rows(rowa).Cells(2).Value = inststr(1)
            VSFlexGrid1.Rows(rowa).Cells(3).Value = inststr(2)
            VSFlexGrid1.Rows(rowa).Cells(4).Value = inststr(3)
        Next stepIndx

        ' When the align view is shown, it is given the current job number.
        If (g_DispCtrl.m_TeachAlign = True) Then
            frmAutoJobAlign.g_JobNumber = m_JobNumber
        End If

        '------------------------------------------------------------
        VSFlexGrid1.ClearSelection()
        '選択ステップセレクト
        If bSaved = True Then
            ' The selection is restored by row index rather than by step identity. A saved index
            ' of 2 selects whatever step now sits in row 2.
            If VSFlexGrid1.Rows.Count <> 0 Then
                For stepIndx = 0 To UBound(stepSave, 1)
                    VSFlexGrid1.Rows(stepSave(stepIndx)).Selected = True
                Next stepIndx
                ' The first saved index becomes the current cell.
                VSFlexGrid1.CurrentCell = VSFlexGrid1.Rows(stepSave(0)).Cells(0)
            End If
        End If

        ' The menu refresh runs last, so the enabled state reflects the restored selection.
        renewMenu()
    End Sub
    '---------------------------------------------------------------------------------
    '   機能：メニュー選択状態更新関数
    '   引数：なし
    '   戻値：なし
    '---------------------------------------------------------------------------------

    Private Sub renewMenu()
        Dim selectStep() As Integer
        Dim stp As Integer
        Dim bEnable As Boolean

        ' Read before the m_OpeEnable check. The code below treats selectStep(0) as the top
        ' selected row and the last entry as the bottom selected row.
        selectStep = GetSelectedNumbers()

        '操作無効状態の場合処理を行わない
        If (m_OpeEnable = False) Then Exit Sub

        '編集メニュー操作
        If ((VSFlexGrid1.Rows.Count = 0) Or (GetSelectCount() = 0)) Then
            ' Edit item numbers follow mnSubEdit_Click: 0 modify, 2 insert, 3 add, 5 up, 6 down, 8
            ' delete, 11 copy, 12 cut and 15 select all. With no rows or no selection, only add
            ' stays enabled, plus select all when rows exist.
            mnSubEdit.Item(0).Enabled = False
            mnSubEdit.Item(2).Enabled = False
            mnSubEdit.Item(3).Enabled = True
            mnSubEdit.Item(5).Enabled = False
            mnSubEdit.Item(6).Enabled = False
            mnSubEdit.Item(8).Enabled = False
            mnSubEdit.Item(11).Enabled = False
            mnSubEdit.Item(12).Enabled = False
            If VSFlexGrid1.Rows.Count = 0 Then
                mnSubEdit.Item(15).Enabled = False
            Else
                mnSubEdit.Item(15).Enabled = True
            End If
        Else
            ' With a selection, every edit item starts enabled and is then narrowed below.
            mnSubEdit.Item(0).Enabled = True
            mnSubEdit.Item(2).Enabled = True
            mnSubEdit.Item(3).Enabled = True
            mnSubEdit.Item(5).Enabled = True
            mnSubEdit.Item(6).Enabled = True
            mnSubEdit.Item(8).Enabled = True
            mnSubEdit.Item(11).Enabled = True
            mnSubEdit.Item(12).Enabled = True
            mnSubEdit.Item(15).Enabled = True

            ' For a non-contiguous selection, only delete (8) and select all (15) stay enabled.
            If (GetDiscontinuitySelected() = True) Then
                mnSubEdit.Item(0).Enabled = False
                mnSubEdit.Item(2).Enabled = False
                mnSubEdit.Item(3).Enabled = False
                mnSubEdit.Item(5).Enabled = False
                mnSubEdit.Item(6).Enabled = False
                mnSubEdit.Item(11).Enabled = False
                mnSubEdit.Item(12).Enabled = False
            Else
                ' Move up is disabled when the top selected row is row 0. For example, selecting
                ' rows 0 and 1 turns it off.
                If (selectStep(0) = 0) Then
                    mnSubEdit.Item(5).Enabled = False
                End If

                ' Move down is disabled when the bottom selected row is the last row. With 5 rows,
                ' a selection ending at row 4 turns it off.
                If (selectStep(selectStep.Length - 1) = VSFlexGrid1.Rows.Count - 1) Then
                    mnSubEdit.Item(6).Enabled = False
                End If

                ' Modify is allowed only when exactly one row is selected.
                If (GetSelectCount() = 1) Then
                    mnSubEdit.Item(0).Enabled = True
                Else
                    mnSubEdit.Item(0).Enabled = False
                End If
            End If
        End If
        '教示メニュー操作
        If ((VSFlexGrid1.Rows.Count = 0) Or (GetSelectCount() = 0)) Then
            ' Teach item numbers follow mnSubPosition_Click: 0 saves the position, 2 shifts and 3
            ' mirrors.
            mnPosition.Enabled = False
            mnSubPosition.Item(0).Enabled = False
            mnSubPosition.Item(2).Enabled = False
            mnSubPosition.Item(3).Enabled = False
        Else
            mnPosition.Enabled = True
            If (GetSelectCount() = 1) Then
                ' For a single selection, saving the position is enabled only when checkOperation
                ' returns False for that step.
                If (checkOperation(selectStep(0)) = False) Then
                    mnSubPosition.Item(0).Enabled = True
                Else
                    mnSubPosition.Item(0).Enabled = False
                End If
                ' A search-shift step enables saving the position regardless of the checkOperation
                ' result.
                If g_XmlIO.GetInstID(g_XmlIO.GetJobIndexByNumber(m_JobNumber), selectStep(0)) = g_ITbl.mc_InstSrchSft Then
                    mnSubPosition.Item(0).Enabled = True
                End If
            Else
                mnSubPosition.Item(0).Enabled = False
            End If
            bEnable = True
            For stp = 0 To selectStep.Length - 1
                If (checkOperation(selectStep(stp)) = True) Then
                    bEnable = False
                End If
            Next
            If (bEnable = True) Then
                mnSubPosition.Item(2).Enabled = True
                mnSubPosition.Item(3).Enabled = True
            Else
                mnSubPosition.Item(2).Enabled = True
                mnSubPosition.Item(3).Enabled = True
            End If
        End If

        'プレイメニュー操作
        If ((VSFlexGrid1.Rows.Count = 0) Or (GetSelectCount() = 0)) Then
            ' Play items 5 (single step) and 6 (sequence) need exactly one selected row. Items 0
            ' to 3, the speed choices, are not touched here.
            mnMove.Enabled = False
            mnSubMove.Item(5).Enabled = False
            mnSubMove.Item(6).Enabled = False
        Else
            mnMove.Enabled = True
            If (GetSelectCount() = 1) Then
                mnSubMove.Item(5).Enabled = True
                mnSubMove.Item(6).Enabled = True
            Else
                mnSubMove.Item(5).Enabled = False
                mnSubMove.Item(6).Enabled = False
            End If
        End If

        'ボタン操作
        _Btn1.Enabled = mnSubEdit.Item(3).Enabled
        ' Each button copies the enabled state of the menu item that runs the same routine in
        ' _Btn1_Click: _Btn2 follows teach item 0, _Btn3 teach item 2 and _Btn4 play item 6.
        ' _Btn1, set on the line above, follows edit item 3.
        _Btn2.Enabled = mnSubPosition.Item(0).Enabled
        _Btn3.Enabled = mnSubPosition.Item(2).Enabled
        _Btn4.Enabled = mnSubMove.Item(6).Enabled
        ' The save-job button is always enabled while operation is enabled.
        _Btn6.Enabled = True

        'DelとDelCancel
        If g_XmlIO.GetTotalNumDelStepThisJob(m_JobNumber) = 0 Then
            ' Undo delete (item 9) is enabled only when this job has deleted steps recorded.
            mnSubEdit.Item(9).Enabled = False
        Else
            mnSubEdit.Item(9).Enabled = True
        End If

        If g_XmlIO.GetCopyStepEnable = False Then
            ' Paste (item 13) follows whether g_XmlIO reports copied steps available.
            mnSubEdit.Item(13).Enabled = False
        Else
            mnSubEdit.Item(13).Enabled = True
        End If
        '-------------------------------
    End Sub
    '---------------------------------------------------------------------------------
    '   機能：プログラムウィンドウ表示関数
    '   引数：なし
    '   戻値：なし
    '---------------------------------------------------------------------------------
    Private Sub setFront()
        ' Win32 SetWindowPos with insert-after handle 0 (top of the Z order) and flags &H41 (no
        ' size change, show window). The position is 0 twips across and 400 twips down, converted
        ' to pixels. The zero width and height are ignored because of the no-size flag.
        SetWindowPos(Me.Handle.ToInt32, 0, 0 / VB6.TwipsPerPixelX, 400 / VB6.TwipsPerPixelY, 0, 0, &H41)
    End Sub

    Private Sub frmAutoJobWindow_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        ' A minimized window is left alone, so the size limits below do not apply to it.
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub

        ' The width and height are held at a minimum of 250. m_FormSizeX also defaults to 250 when
        ' it is still zero.
        If m_FormSizeX = 0 Then m_FormSizeX = 250
        If Me.Width < 250 Then Me.Width = 250
        If Me.Height < 250 Then Me.Height = 250

        ' The grid takes the client height minus the button height and 28 more pixels, leaving
        ' room for the button row below it.
        VSFlexGrid1.Height = Me.ClientSize.Height - _Btn1.Height - 28
    End Sub

    Private Sub frmAutoJobWindow_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        ' Keys pressed on the form go to SpeedCtrl, as the grid's own KeyDown handler does at its
        ' end.
        SpeedCtrl(KeyCode)
    End Sub

    Public Sub mnSubEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnSubEdit.Click
        ' GetIndex gives the position of the clicked item in the mnSubEdit control array, and the
        ' cases below use those positions.
        Dim Index As Integer = mnSubEdit.GetIndex(eventSender)

        Select Case Index
            Case 0 '修正
                menuModification()
            Case 2 'ステップの挿入
                menuAddNewStep(-1)
            Case 3 'ステップの追加
                menuAddNewStep(1)
            Case 5 'ステップの上移動
                menuMoveStep(-1)
            Case 6 'ステップの下移動
                menuMoveStep(1)
            Case 8 '削除
                menuDeleteStep()
            Case 9 '削除取消し
                menuDeleteStepCancel()
            Case 11 'コピー
                menuCopyStep()
            Case 12 '切り取り
                menuCutStep()
            Case 13 '貼り付け
                menuAddCopiedStep()
            Case 15 '全選択
                menuSelectAll()
        End Select
        ' Every edit action can change the rows or the selection, so the menus are recomputed
        ' afterward.
        renewMenu()
    End Sub
    '---------------------------------------------------------------------------------
    '   機能：移動命令(手動)メニュー選択関数
    '   引数：sender    :[I/ ] Object   :イベント発生オブジェクト
    '        ｅ        :[I/ ] EventArgs:イベントオブジェクト
    '   戻値：なし
    '---------------------------------------------------------------------------------
    Public Sub mnSubPosition_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnSubPosition.Click
        ' Positions 0, 2 and 3 match the teach items that renewMenu enables.
        Dim Index As Integer = mnSubPosition.GetIndex(eventSender)

        Select Case Index
            Case 0
                menuSavePosition()
            Case 2
                menuShiftPosition()
            Case 3
                menuMirrorShift()
        End Select
    End Sub
    '---------------------------------------------------------------------------------
    '   機能：スピードメニュー選択関数
    '   引数：sender    :[I/ ] Object   :イベント発生オブジェクト
    '        ｅ        :[I/ ] EventArgs:イベントオブジェクト
    '   戻値：なし
    '---------------------------------------------------------------------------------
    Public Sub mnSubMove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnSubMove.Click
        Dim Index As Integer = mnSubMove.GetIndex(eventSender)

        Select Case Index
            Case 0 '低速(Slow)
                ' Items 0 to 3 behave as one exclusive group: the chosen item is checked, the
                ' others are cleared, and m_SpeedIndex and moveRatio are set. The ratios are 1.0,
                ' 0.5, 5.0 and 10.0 for items 0 to 3.
                m_SpeedIndex = 0
                mnSubMove.Item(0).Checked = True
                mnSubMove.Item(1).Checked = False
                mnSubMove.Item(2).Checked = False
                mnSubMove.Item(3).Checked = False
                m_MovPara.moveRatio = 1.0
            Case 1 '低速(Middle)
                m_SpeedIndex = 1
                mnSubMove.Item(0).Checked = False
                mnSubMove.Item(1).Checked = True
                mnSubMove.Item(2).Checked = False
                mnSubMove.Item(3).Checked = False
                m_MovPara.moveRatio = 0.5
            Case 2 '途中(Fast)
                m_SpeedIndex = 2
                mnSubMove.Item(0).Checked = False
                mnSubMove.Item(1).Checked = False
                mnSubMove.Item(2).Checked = True
                mnSubMove.Item(3).Checked = False
                m_MovPara.moveRatio = 5.0
            Case 3 '高速(Fast)
                m_SpeedIndex = 3
                mnSubMove.Item(0).Checked = False
                mnSubMove.Item(1).Checked = False
                mnSubMove.Item(2).Checked = False
                mnSubMove.Item(3).Checked = True
                m_MovPara.moveRatio = 10.0
            Case 5 '単動
                ' Single step clears the continue flag before running one step. Sequence leaves
                ' the flag for menuMoveSequence.
                m_MovPara.bContinue = False
                menuMoveOneStep()
            Case 6 '連動
                menuMoveSequence()
            Case 8 '中止
                ' Stop sets pause, clears continue, calls StopMove and re-enables operation. _Btn5
                ' runs the same four steps.
                m_bPause = True
                m_MovPara.bContinue = False
                StopMove()
                SetOpeEnable(True, 1)
        End Select
    End Sub
    '---------------------------------------------------------------------------------
    '   機能：プログラマボタン選択関数
    '   引数：sender    :[I/ ] Object   :イベント発生オブジェクト
    '        ｅ        :[I/ ] EventArgs:イベントオブジェクト
    '   戻値：なし
    '---------------------------------------------------------------------------------	
    Private Sub _Btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Btn1.Click, _Btn2.Click, _Btn3.Click, _Btn4.Click, _Btn5.Click, _Btn6.Click
        ' One handler serves all six buttons and dispatches on the late-bound Name of the sender,
        ' so renaming a button control changes which branch it reaches.
        Dim Name As Object = sender.Name
        If Name = "_Btn1" Then '非補間追加
            menuAddNewStep(1)
        ElseIf Name = "_Btn2" Then
            menuSavePosition()
        ElseIf Name = "_Btn3" Then
            menuShiftPosition()
        ElseIf Name = "_Btn4" Then
            menuMoveSequence()
        ElseIf Name = "_Btn5" Then
            m_bPause = True
            m_MovPara.bContinue = False
            StopMove()
            SetOpeEnable(True, 1)
        ElseIf Name = "_Btn6" Then
            menuSaveJob()
        End If
    End Sub
    '------------------------------------------------------------------------------------------------
    '	機能:次動作へ移行する関数
    '	返り:なし	　　　isEnterKey [I/ ]Bollean		[true:enterkeyで移行] [false:CursorKeyで移行]  
    '-----------------------------------------------------------------------------------------------
    Public Sub nextAction(ByVal isEnterKey As Boolean)
        Dim jValue() As Single
        Dim axes As Short		'軸のカウンタ
        Dim InstNo As Short
        Dim selectRow() As Integer
        Dim jobIndx As Integer

        StopMove()
        ' A copy of the selected row numbers. Only the first entry is used below.
        selectRow = VB6.CopyArray(GetSelectedNumbers())

        ' Enter moves on to the next row unless the first selected row is the last one. With 5
        ' rows, a selection at row 2 gives m_StepNo 3, and a selection at row 4 stays at 4. A
        ' double-click or selection passes False and keeps the selected row.
        If (isEnterKey = True) And (selectRow(0) <> VSFlexGrid1.Rows.Count - 1) Then
            m_StepNo = selectRow(0) + 1
        Else
            m_StepNo = selectRow(0)
        End If

        jobIndx = g_XmlIO.GetJobIndexByNumber(m_JobNumber)
        ' Nothing happens when m_StepNo is at or beyond the job's step count.
        If g_XmlIO.GetTotalNumStepByIndex(jobIndx) <= m_StepNo Then Exit Sub
        InstNo = g_XmlIO.GetInstID(jobIndx, m_StepNo)

        Select Case InstNo
            ' Motion and arc instructions move to their taught point. Search shift does the same
            ' in its own case below.
            Case g_ITbl.mc_InstEXMOVJ, g_ITbl.mc_InstEXMOVL, g_ITbl.mc_InstMOVL, g_ITbl.EX_ARC2, g_ITbl.EX_ARC3
                MoveTeachPoint(m_JobNumber, m_StepNo)
            Case g_ITbl.mc_InstWeldGroup
                ' An open weld data window is closed first, then reopened for this job and step
                ' before STOPANDMOVESTART(1) runs.
                If g_DispCtrl.m_AutoWeldData = True Then
                    frmAutoWeldData.Instance.Close()
                End If
                frmAutoWeldData.Instance.SetJobNumberStep(m_JobNumber, m_StepNo)
                frmAutoWeldData.Instance.Show()
                STOPANDMOVESTART(1)
            Case g_ITbl.mc_InstSrchSft
                MoveTeachPoint((m_JobNumber), m_StepNo)
            Case g_ITbl.mc_InstJMOVE
                ' A joint move copies the first six joint values, axes 0 to 5, into
                ' g_RobotPosition for the current robot group.
                jValue = g_XmlIO.GetJValByNumber(m_JobNumber, m_StepNo)
                For axes = 0 To 5
                    g_RobotPosition(g_RobotGroup, axes) = jValue(axes)
                Next axes

            Case g_ITbl.mc_InstWeldGroup2
                If g_DispCtrl.m_AutoWeldData = True Then
                    frmAutoWeldData.Instance.Close()
                End If
                ' In M2 trajectory mode, the weld data window is not reopened, but
                ' STOPANDMOVESTART(1) still runs.
                If g_DispCtrl.m_Traject_M2 = False Then
                    frmAutoWeldData.Instance.SetJobNumberStep(m_JobNumber, m_StepNo)
                    frmAutoWeldData.Instance.Show()
                End If
                STOPANDMOVESTART(1)
        End Select

        Activate()
        '最前面に再表示
        TopMost = True
        TopMost = False

    End Sub
    '------------------------------------------------------------------------------------------------
    '	機能:行を選択する関数
    '	返り:なし　lRow                [I/O] long 　選択行
    '-----------------------------------------------------------------------------------------------
    Private Sub toggleSelect(ByVal lRow As Integer)
        ' The menus are recomputed, then the align view's marks are refreshed if it is shown,
        ' otherwise the teach position display is refreshed.
        renewMenu()
        If g_DispCtrl.m_TeachAlign = True Then
            frmAutoJobAlign.refreshTeachMark()
        Else
            RenewSelectTeachPosition()
        End If
    End Sub
    '------------------------------------------------------------------------------------------------
    '	機能:ステップを選択する関数
    '	引数:jobNumber：JOB番号　　stpNo:ステップ番号
    '	返り:なし　
    '-----------------------------------------------------------------------------------------------
    Public Sub SetSelectByJobNumber(ByVal jobNumber As Integer, ByVal stpNo As Integer, ByVal keyState As Byte)
        Dim bSel As Boolean

        ' Calls for any other job number are ignored.
        If (jobNumber <> m_JobNumber) Then Exit Sub

        Select Case keyState
            ' Mouse down makes a single selection. bSel is read before clearing, so clicking an
            ' unselected row selects only that row, and clicking an already selected row leaves
            ' nothing selected.
            Case 0 'マウスダウンの場合
                m_bCtrl = False
                bSel = VSFlexGrid1.Rows(stpNo).Cells(0).Selected
                VSFlexGrid1.ClearSelection()
                If (bSel = True) Then
                    VSFlexGrid1.Rows(stpNo).Cells(0).Selected = False
                Else
                    VSFlexGrid1.Rows(stpNo).Cells(0).Selected = True
                End If
            Case 1 'マウスアップの場合
                ' Mouse up does the same refresh as toggleSelect.
                renewMenu()
                If g_DispCtrl.m_TeachAlign = True Then
                    frmAutoJobAlign.refreshTeachMark()
                Else
                    RenewSelectTeachPosition()
                End If
            Case 2 'コントロールダウンの場合
                m_bCtrl = True
                m_bCtrl = False
        End Select

        ' The first selected row's first cell becomes the current cell, which keeps the grid's
        ' cursor on the selection.
        If (VSFlexGrid1.SelectedRows.Count > 0) Then
            VSFlexGrid1.CurrentCell = VSFlexGrid1.SelectedRows(0).Cells(0)
        End If
    End Sub

    Private Sub VSFlexGrid1_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles VSFlexGrid1.CellMouseUp
        ' Runs before the header check, so a click on the header row still refreshes the menus and
        ' teach views.
        toggleSelect(0)

        Try
            ' A row index of -1 is the column header row, which has no cell to act on.
            If e.RowIndex = -1 Then Exit Sub
            Dim Cell As DataGridViewCell = VSFlexGrid1(e.ColumnIndex, e.RowIndex)
            If (e.Button = System.Windows.Forms.MouseButtons.Right) Then
                VSFlexGrid1.ClearSelection()
                ' After ClearSelection the cell is unselected, so this always selects just the
                ' right-clicked cell before menuModification opens it.
                Cell.Selected = Not Cell.Selected
                menuModification()
            End If

        Catch ex As Exception
            ' The error text is shown with the handler name appended.
            MsgBox(ex.Message & vbCrLf & "frmAutoJobWindow.VSFlexGrid1.CellMouseUp")
        End Try

    End Sub

    Private Sub VSFlexGrid1_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles VSFlexGrid1.DoubleClick
        ' The four speed items (play items 0 to 3) are re-enabled on a double-click.
        _mnSubMove_0.Enabled = True
        _mnSubMove_1.Enabled = True
        _mnSubMove_2.Enabled = True
        _mnSubMove_3.Enabled = True

        ' reflectGridChange runs first, so a running weld path is paused before nextAction(False)
        ' acts on the selected step itself.
        reflectGridChange()
        nextAction(False)

        If frmAutoFitting.Instance.Visible = True Then
            ' Uses the m_StepNo that nextAction has just set.
            frmAutoFitting.Instance.Disp_Fitting(m_JobNumber, m_StepNo)
        End If
    End Sub
    '------------------------------------------------------------------------------------------------
    '	機能:操作グリッド内容変更時の内容反映
    '	返り:なし　
    '-----------------------------------------------------------------------------------------------
    Private Sub reflectGridChange()
        ' An empty grid has no selected cell to read.
        If VSFlexGrid1.Rows.Count = 0 Then Exit Sub

        ' While Ctrl is held, only the selection views are refreshed. Otherwise, if a weld path
        ' run has started, it is paused and the current row is recorded in m_PrevStep.
        If m_bCtrl = True Then
            toggleSelect(0)
        Else
            If m_MovPara.weld.bPathStart = True Then
                m_bPause = True
                checkPause()
                m_PrevStep = VSFlexGrid1.SelectedCells(0).RowIndex '前回行を再生データの行とする
            End If
        End If
    End Sub
    '------------------------------------------------------------------------------------------------
    '	機能:ステップを選択する関数
    '	引数:選択ステップ
    '	返り:なし　
    '-----------------------------------------------------------------------------------------------
    Public Sub StepSelect(ByVal StepNo As Integer)
        Dim realTeachNo As Integer
        Dim rowa As Integer
        Dim ptChnStep As Integer

        Try
            ' Mark selection is ignored during automatic step input and while the align view is
            ' active.
            If g_DispCtrl.m_AutoInputStep = True Then Exit Sub
            If g_DispCtrl.m_TeachAlign = True Then Exit Sub

            ' StepNo is a 1-based mark number mapped through m_MarktoStep to a 1-based row number.
            ' For example, StepNo 3 reads m_MarktoStep(2), and a value of 5 there selects grid row
            ' 4.
            realTeachNo = m_MarktoStep(StepNo - 1)
            VSFlexGrid1.ClearSelection()
            'セレクト
            If (realTeachNo >= 1) And (VSFlexGrid1.Rows.Count >= realTeachNo) Then 'ウルドラのリセット後(無割当)などで
                VSFlexGrid1.Rows(realTeachNo - 1).Selected = True
                VSFlexGrid1.CurrentCell = VSFlexGrid1.Rows(realTeachNo - 1).Cells(0)
                ' In M2 trajectory mode, the method returns here without calling nextAction.
                If g_DispCtrl.m_Traject_M2 = True Then
                    Dim posInfo As clsWeldPos_M2 = frmTraject_M2.Instance.posInfoM2
                    Select Case g_XmlIO.GetInstID(frmTraject_M2.Instance.JobIndx, realTeachNo - 1)
                        Case g_ITbl.mc_InstWeldGroup2
                            ' The point index within a weld-group-2 step is the 0-based mark minus
                            ' that row's first mark in m_StepTeach. For example, StepNo 8 with
                            ' m_StepTeach 5 gives point 2.
                            ptChnStep = StepNo - 1 - m_StepTeach(realTeachNo - 1)
                            Call frmTraject_M2.Instance.SetMovePos(ptChnStep)
                        Case Else
                            ' For other instructions, the trajectory form's own step row is
                            ' selected as well and becomes the current cell.
                            rowa = frmTraject_M2.Instance.stepNo
                            VSFlexGrid1.Rows(rowa).Selected = True
                            VSFlexGrid1.CurrentCell = VSFlexGrid1.Rows(rowa).Cells(0)
                    End Select
                    Exit Sub
                End If
                toggleSelect(0)
                nextAction(False)    '最初はEnterキーではない
            End If
        Catch ex As Exception
            ' Any exception here, such as an out-of-range index into m_MarktoStep, is discarded
            ' without a message.
            Err.Clear()
        End Try
    End Sub

    Private Sub VSFlexGrid1_KeyDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles VSFlexGrid1.KeyDown
        ' m_bCtrl stays True until the Ctrl key is released in the KeyUp handler.
        If eventArgs.KeyCode = System.Windows.Forms.Keys.ControlKey Then 'Ctrlキー
            m_bCtrl = True
        End If
        ' Alt+Up and Alt+Down move the selected steps only when the matching edit item is enabled.
        ' Either key is then marked handled, so the grid does not also move its current row.
        If eventArgs.Alt Then
            If (mnSubEdit.Item(5).Enabled = True) And (eventArgs.KeyCode = System.Windows.Forms.Keys.Up) Then
                '上へ移動
                menuMoveStep(-1)
                renewMenu()
            End If
            If (mnSubEdit.Item(6).Enabled = True) And (eventArgs.KeyCode = System.Windows.Forms.Keys.Down) Then
                '下へ移動
                menuMoveStep(1)
                renewMenu()
            End If
            If (eventArgs.KeyCode = System.Windows.Forms.Keys.Down) Or (eventArgs.KeyCode = System.Windows.Forms.Keys.Up) Then
                eventArgs.Handled = True
                Exit Sub
            End If
        End If
        ' Ctrl+C, Ctrl+V and Ctrl+X call their routines directly, while Ctrl+Z is allowed only
        ' when undo delete (item 9) is enabled.
        If eventArgs.Control Then
            If eventArgs.KeyCode = System.Windows.Forms.Keys.C Then 'クリップ　コピー
                menuCopyStep()
            End If
            If eventArgs.KeyCode = System.Windows.Forms.Keys.V Then 'クリップ　貼り付け
                menuAddCopiedStep()
            End If
            If eventArgs.KeyCode = System.Windows.Forms.Keys.X Then 'クリップ　カット
                menuCutStep()
            End If
            If (mnSubEdit.Item(9).Enabled = True) And (eventArgs.KeyCode = System.Windows.Forms.Keys.Z) Then 'Undo 削除取消し
                menuDeleteStepCancel()
            End If
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Delete Then 'Deleteキー
            ' Delete and F2 act only when at least one row is selected.
            If GetSelectCount() <> 0 Then
                menuDeleteStep()
            End If
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.F2 Then 'F2キー
            If GetSelectCount() <> 0 Then
                menuModification()
            End If
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then 'ESCキー
            VSFlexGrid1.ClearSelection()
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Return Then
            ' Enter first pauses any running weld path through reflectGridChange, then calls
            ' nextAction(True) to move to the next step.
            reflectGridChange()
            nextAction(True)     'Enterキーによりキー移動
        End If

        ' Every key on the grid ends in SpeedCtrl, as on the form.
        SpeedCtrl(eventArgs.KeyCode)
    End Sub

    Private Sub VSFlexGrid1_KeyUpEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles VSFlexGrid1.KeyUp
        ' The menus are recomputed on every key release, since key presses can change the
        ' selection.
        renewMenu()
        If eventArgs.KeyCode = System.Windows.Forms.Keys.ControlKey Then
            m_bCtrl = False
        End If
        ' Up and Down move the selected row, so the teach marks are refreshed, in the align view
        ' when it is shown and in the teach position display otherwise.
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Up Or eventArgs.KeyCode = System.Windows.Forms.Keys.Down Then
            If g_DispCtrl.m_TeachAlign = True Then
                frmAutoJobAlign.refreshTeachMark()
            Else
                RenewSelectTeachPosition()
            End If
        End If
    End Sub

    '------------------------------------------------------------------------------------------------
    '	機能:スピードコントール関数
    '	返り:なし	　　　KeyCode [i/ ]Integer		[key値]  
    '	CONST
    ' Name                             Value Description
    ' vbKeyLeft                        &H25  LEFT ARROW key
    ' vbKeyUp                          &H26  UP ARROW key
    ' vbKeyRight                       &H27  RIGHT ARROW key
    ' vbKeyDown                        &H28  DOWN ARROW key
    '-----------------------------------------------------------------------------------------------
    Public Sub SpeedCtrl(ByVal KeyCode As Short)
        Const vbKeyLeft As Short = &H25S
        Const vbKeyUp As Short = &H26S
        Const vbKeyRight As Short = &H27S
        Const vbKeyDown As Short = &H28S
        Dim IsPause As Boolean = True
    End Sub

    '------------------------------------------------------------------------------------------------
    '	機能:選択行をカウントし返す関数
    '	返り:選択行数
    '-----------------------------------------------------------------------------------------------
    Public Function GetSelectCount() As Integer
        ' Only rows in SelectedRows are counted. renewMenu uses this count to tell no selection, a
        ' single selection and multiple selections apart.
        Return VSFlexGrid1.SelectedRows.Count
    End Function


End Class
