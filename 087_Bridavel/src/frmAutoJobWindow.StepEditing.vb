' Edits the steps of the open job in its step grid: changing, adding, moving, deleting and
' restoring steps, copy, cut and paste, writing the robot's current position into a step, and
' opening the shift and mirror windows. Most menu actions follow the same path: read the selection
' with GetSelectedNumbers and GetSelectCount, let CheckExArc or CheckAddExArc cancel the action,
' change the job through g_XmlIO, redraw with RenewGrid and the Renew* teach-mark routines, then
' set frmAutoJobList.Instance.g_bEditJob. m_EditStepIdx and m_EditDirection are set in
' menuAddNewStep and menuModification and read again in AddNewStep together with frmStepInp's
' state. m_StepNo is shifted whenever steps are inserted or deleted before it.
Option Strict Off
Option Explicit On

Imports Microsoft.DirectX

Partial Friend Class frmAutoJobWindow
    Inherits System.Windows.Forms.Form

#Region "変数宣言"
    'パラメーター初期設定用変数定義

#End Region
    ''' <summary>
    ''' Returns False as soon as a step has a position that can be highlighted: a move, search-shift
    ''' or arc step whose type name is not "AReg", or a JMOVE while JMove is enabled. Any other step
    ''' sets True and the loop goes on, so a True result means no checked step had such a position.
    ''' RenewSelectTeachPosition marks a teach point only when this returns False. With the default
    ''' -1 the current selection is checked; if the count is zero the loop never runs and the
    ''' function returns False.
    ''' </summary>
    Private Function checkOperation(Optional ByVal lStepNo As Integer = -1) As Boolean
        Dim i As Integer
        Dim lstepIdx() As Integer
        Dim cntStep As Integer

        If lStepNo = -1 Then
            cntStep = GetSelectCount()
            ' The selection is cloned, so the loop works on its own copy of the indices.
            lstepIdx = CType(GetSelectedNumbers().Clone(), Integer())
        Else
            ReDim lstepIdx(0)
            cntStep = 1
            lstepIdx(0) = lStepNo
        End If

        ' The job index is looked up once and used for every step in the loop.
        Dim lJobIdx As Integer = g_XmlIO.GetJobIndexByNumber(m_JobNumber)

        For i = 0 To cntStep - 1
            Dim lInstID As Integer = g_XmlIO.GetInstID(lJobIdx, lstepIdx(i))

            If lInstID = g_ITbl.mc_InstEXMOVJ Or lInstID = g_ITbl.mc_InstEXMOVL Or _
                lInstID = g_ITbl.mc_InstMOVL Or lInstID = g_ITbl.mc_InstSrchSft Or _
                lInstID = g_ITbl.EX_ARC2 Or lInstID = g_ITbl.EX_ARC3 Then

                Dim str As String = g_XmlIO.GetInstTypeName(lJobIdx, lstepIdx(i))

                ' For these instructions the "AReg" type counts as having no stored position, so
                ' the step gives True. Any other type ends the check with False.
                If str = "AReg" Then
                    checkOperation = True
                Else
                    checkOperation = False
                    Exit Function
                End If
            Else
                ' A JMOVE step has a position only while JMove is enabled in g_RegData.
                If lInstID = g_ITbl.mc_InstJMOVE Then
                    If g_RegData.IsEnableJMove Then
                        checkOperation = False
                        Exit Function
                    End If
                    checkOperation = True
                ElseIf lInstID = g_ITbl.mc_InstRegGet Or lInstID = g_ITbl.mc_InstRegSet Or _
                   lInstID = g_ITbl.mc_InstWeldGroup Or lInstID = g_ITbl.mc_InstJobCall Or _
                   lInstID = g_ITbl.mc_InstJump Or lInstID = g_ITbl.mc_InstLabel Or _
                   lInstID = g_ITbl.mc_InstOut Then
                    checkOperation = True
                Else
                    checkOperation = True
                End If
            End If
        Next i
    End Function

#Region "メニュー機能"

    'ステップ詳細の変更
    Private Sub menuModification()
        ' Only one row is edited: the index of the first entry in the grid's SelectedRows
        ' collection. It is kept in m_EditStepIdx for the later refresh.
        m_EditStepIdx = VSFlexGrid1.SelectedRows(0).Index ''最終行のインデックス
        Dim lindx As Integer = g_XmlIO.GetJobIndexByNumber(m_JobNumber)
        Dim linst As Integer = g_XmlIO.GetInstID(lindx, m_EditStepIdx)

        ' WeldGroup2 steps use their own editor. Every other step opens frmStepInp in edit mode.
        If (linst = g_ITbl.mc_InstWeldGroup2) Then
            WeldGroupM2Show()
        Else
            ' preExArcCheck can cancel the edit before the input form opens.
            If preExArcCheck(m_EditStepIdx) = False Then Exit Sub

            frmStepInp.Instance.JobIndx = g_XmlIO.GetJobIndexByNumber(m_JobNumber)
            frmStepInp.Instance.stepNo = m_EditStepIdx
            ' newStep False makes frmStepInp edit the existing step at stepNo and not insert a new
            ' one.
            frmStepInp.Instance.newStep = False
            frmStepInp.Instance.Direction = False
            frmStepInp.Instance.Show()
        End If
    End Sub

    Private Sub menuAddNewStep(ByVal lDirection As Short)

        ' Any direction other than the two constants is ignored.
        If lDirection <> conDirectionAbove And lDirection <> conDirectionBelow Then Exit Sub
        Dim iCount As Integer = GetSelectCount()
        Dim iStepNo() As Integer = GetSelectedNumbers()

        If iCount > 0 Then
            Dim b As Boolean
            ' CheckAddExArc can cancel the insert, depending on the selected steps and the
            ' direction.
            b = CheckAddExArc(iCount, iStepNo, lDirection)
            If b = False Then Exit Sub

            If lDirection = conDirectionAbove Then
                If iStepNo(0) <> 1 Then
                    iStepNo(0) = iStepNo(0)
                End If
            Else
                ' Inserting below targets the row after the last selected step. Example: selection
                ' {2,3,4} gives position 5.
                iStepNo(0) = iStepNo(iCount - 1) + 1
                If Me.VSFlexGrid1.Rows.Count < iStepNo(0) Then
                    iStepNo(0) = Me.VSFlexGrid1.Rows.Count + 1
                End If
            End If
        Else
            ' With nothing selected, GetSelectedNumbers still returns a one-element array, so slot
            ' 0 can be written. Above inserts at row 0 and below appends at Rows.Count.
            If lDirection = conDirectionAbove Then
                iStepNo(0) = 0
            Else
                iStepNo(0) = Me.VSFlexGrid1.Rows.Count
            End If
        End If


        frmStepInp.Instance.JobIndx = g_XmlIO.GetJobIndexByNumber(m_JobNumber)
        frmStepInp.Instance.stepNo = iStepNo(0)
        frmStepInp.Instance.newStep = True
        ' Negative direction values set Direction to False and all others set it to True.
        If lDirection < 0 Then
            frmStepInp.Instance.Direction = False
        Else
            frmStepInp.Instance.Direction = True
        End If
        frmStepInp.Instance.Show()
        ' Stores the target position and direction so that AddNewStep can update m_StepNo after
        ' the step is entered.
        m_EditStepIdx = iStepNo(0)
        m_EditDirection = lDirection
    End Sub

    Public Sub AddNewStep(ByVal stepNo As Integer)
        ' The command is read before the grid is refreshed, because it decides the follow-up
        ' action at the end.
        Dim getCmd As Integer = frmStepInp.Instance.GetCmd

        If frmStepInp.Instance.newStep Then
            m_EditStepIdx = stepNo     '前を選んだ場合 

            ' m_StepNo moves down one row when the new step goes in before it, or at its index
            ' while inserting above. Example: m_StepNo 5 with stepNo 3 gives 6; stepNo 5 from
            ' above gives 6; stepNo 5 from below stays 5.
            If m_StepNo >= m_EditStepIdx Then
                If (m_EditDirection = conDirectionAbove And m_StepNo = m_EditStepIdx) _
                    Or m_StepNo > m_EditStepIdx Then  '前を選んだ場合 
                    m_StepNo += 1
                End If
            End If

        End If

        'フラッシュ防止の為、画面を一旦フリーズする            
        VSFlexGrid1.ScrollBars = ScrollBars.None
        ' The grid is rebuilt while scroll bars are hidden, then they are restored before the new
        ' row is scrolled to and selected.
        reflectInputStep(m_EditStepIdx)

        'フリーズを解除する            
        VSFlexGrid1.ScrollBars = ScrollBars.Both
        VSFlexGrid1.FirstDisplayedScrollingRowIndex = m_EditStepIdx
        VSFlexGrid1.ClearSelection()
        ' Only the new or edited step stays selected, and the teach marks in the view are redrawn
        ' to match it.
        VSFlexGrid1.Rows(m_EditStepIdx).Selected = True
        RenewSelectTeachPosition()

        ' After a WeldGroup step the next action runs. A WeldGroup2 step opens its own editor.
        ' Other commands need nothing more.
        If getCmd = g_ITbl.mc_InstWeldGroup Then
            nextAction(False)
        ElseIf getCmd = g_ITbl.mc_InstWeldGroup2 Then
            WeldGroupM2Show()
        Else

        End If

    End Sub

    Private Sub reflectInputStep(Optional ByVal lNewStep As Integer = 0)
        ' Rebuilds the grid and teach marks from the job data, then flags the job as edited.
        RenewGrid()
        RenewMarkTeachPosition(0)
        RenewSelectTeachPosition()
        RenewSelectTeachJob()
        frmAutoJobList.Instance.g_bEditJob = True
    End Sub

    Private Sub menuMoveStep(ByVal lDirection As Short)
        Dim iStepNo() As Integer = GetSelectedNumbers()
        Dim Count As Integer = GetSelectCount()


        ' Moving needs a selection, a valid direction, and room to move: not past row 0 going up
        ' or the last row going down.
        If Count = 0 Then
            Exit Sub
        End If

        If lDirection <> conDirectionAbove And lDirection <> conDirectionBelow Then Exit Sub

        If (iStepNo(0) = 0 And lDirection = conDirectionAbove) _
            Or (iStepNo(Count - 1) = VSFlexGrid1.Rows.Count - 1 And lDirection = conDirectionBelow) Then
            Exit Sub
        End If

        Dim i, iJobIndx As Integer

        Dim b As Boolean
        ' CheckExArc can refuse to move the selected steps.
        b = CheckExArc(Count, iStepNo)
        If b = False Then Exit Sub

        iJobIndx = g_XmlIO.GetJobIndexByNumber(m_JobNumber)

        Dim iChk As Integer
        Dim iCnt As Integer

        'Arcプロセス状態をチェックする
        Dim cnt_step As Integer = 0
        Dim wStepInstID As Integer
        Dim wIdx As Integer
        ' The guards above keep wIdx inside the grid. If the neighbour being passed is EX_ARC2
        ' when moving down, or EX_ARC3 when moving up, cnt_step becomes 1 and the block is moved
        ' twice.
        If lDirection = conDirectionBelow Then
            '上下
            wIdx = iStepNo(Count - 1) + 1
            wStepInstID = g_XmlIO.GetInstID(iJobIndx, wIdx)
            If wStepInstID = g_ITbl.EX_ARC2 Then
                cnt_step = 1
            End If
        Else
            wIdx = iStepNo(0) - 1
            wStepInstID = g_XmlIO.GetInstID(iJobIndx, wIdx)
            If wStepInstID = g_ITbl.EX_ARC3 Then
                cnt_step = 1
            End If
        End If

        ' Runs once, or twice when an arc neighbour was found. Each pass moves the whole selection
        ' by one row.
        For iChk = 0 To cnt_step
            If lDirection = conDirectionAbove Then
                ' Up is processed top-first and down bottom-first, so the selected steps do not
                ' swap with each other. Example: {3,4} moving down moves 4 to 5 first, then 3 to
                ' 4.
                For iCnt = 0 To Count - 1
                    g_XmlIO.MoveStepElement(iJobIndx, iStepNo(iCnt), lDirection)
                Next iCnt
            Else
                For iCnt = Count - 1 To 0 Step -1
                    g_XmlIO.MoveStepElement(iJobIndx, iStepNo(iCnt), lDirection)
                Next iCnt
            End If
            VSFlexGrid1.ClearSelection()
            RenewGrid()
            RenewMarkTeachPosition(0)
            RenewSelectTeachPosition()
            VSFlexGrid1.ClearSelection()

            If Count > 0 Then
                If lDirection = conDirectionBelow Then
                    ' The current cell and selection follow the moved rows, one index up or down
                    ' from their old positions.
                    VSFlexGrid1.CurrentCell = VSFlexGrid1.Rows(iStepNo(Count - 1) + 1).Cells(0)
                Else
                    VSFlexGrid1.CurrentCell = VSFlexGrid1.Rows(iStepNo(0) - 1).Cells(0)
                End If


                For i = 0 To Count - 1
                    If lDirection = conDirectionBelow Then
                        VSFlexGrid1.Rows(iStepNo(i) + 1).Selected = True
                    Else
                        VSFlexGrid1.Rows(iStepNo(i) - 1).Selected = True
                    End If
                Next i

            End If
            RenewSelectTeachJob()
            ' The selection is read again so that a second pass uses the shifted indices.
            iStepNo = GetSelectedNumbers()
            Count = GetSelectCount()
        Next iChk
        frmAutoJobList.Instance.g_bEditJob = True
    End Sub

    'ステップの削除
    Private Sub menuDeleteStep()

        Dim i, sub_i As Integer

        'VBでの削除
        Dim iCount As Integer = GetSelectCount()
        Dim iStepNo() As Integer = GetSelectedNumbers()

        If iCount > 0 Then
            Dim b As Boolean
            ' CheckExArc can cancel the delete.
            b = CheckExArc(iCount, iStepNo)
            If b = False Then Exit Sub
        End If

        sub_i = 0

        ' Counts the deleted steps below m_StepNo. Example: m_StepNo 6 with {2,4,8} deleted gives
        ' sub_i 2, so m_StepNo becomes 4. If m_StepNo itself is deleted, sub_i becomes -1.
        For i = 0 To iCount - 1
            If m_StepNo > iStepNo(i) Then
                sub_i = sub_i + 1
            ElseIf m_StepNo = iStepNo(i) Then
                sub_i = -1
                Exit For
            End If
        Next i

        ' When the current step is deleted, frmAutoWeldData is closed and m_StepNo is left
        ' unchanged.
        If sub_i = -1 Then
            ''現在実行しているstep以降を削除した場合
            frmAutoWeldData.Instance.Close()
        Else
            m_StepNo = m_StepNo - sub_i
        End If

        'ステップ内部テーブル削除
        g_XmlIO.DeleteStep(g_XmlIO.GetJobIndexByNumber(m_JobNumber), iStepNo)

        VSFlexGrid1.ClearSelection()

        ' Selects the row just above the first deleted step, or row 0 if the deletion started
        ' there.
        If iStepNo(0) = 0 Then
            VSFlexGrid1.Rows(iStepNo(0)).Selected = True
            VSFlexGrid1.FirstDisplayedScrollingRowIndex = iStepNo(0)
        Else
            VSFlexGrid1.Rows(iStepNo(0) - 1).Selected = True
            VSFlexGrid1.FirstDisplayedScrollingRowIndex = iStepNo(0) - 1
        End If

        RenewGrid()
        RenewMarkTeachPosition(0)
        RenewSelectTeachPosition()
        RenewSelectTeachJob()
        frmAutoJobList.Instance.g_bEditJob = True
    End Sub

    Private Sub menuDeleteStepCancel()
        Dim i As Integer
        ' DeleteStepCancel returns the indices of the restored steps. A first element of -1 means
        ' there was nothing to restore.
        Dim lStepNo() As Integer = g_XmlIO.DeleteStepCancel(m_JobNumber)
        If lStepNo(0) = -1 Then Exit Sub
        VSFlexGrid1.ClearSelection()
        RenewGrid()
        RenewMarkTeachPosition(0)
        RenewSelectTeachPosition()
        ' The restored rows are selected again after the grid is rebuilt.
        For i = 0 To lStepNo.Length - 1
            VSFlexGrid1.Rows(lStepNo(i)).Selected = True
        Next i

        RenewSelectTeachJob()

        frmAutoJobList.Instance.g_bEditJob = True
    End Sub

    '''''#33
    '選択されているステップのインデックスを連続して取得する．
    Public Function GetSelectedNumbers() As Integer()
        ' Returns the selected row indices in ascending order, whatever order the grid lists them
        ' in. Example: rows selected as 5, 2, 3 give {2,3,5}. With no selection it returns {0}, so
        ' callers must use GetSelectCount to tell that apart from row 0.
        Dim iStepNo() As Integer
        Dim i, sub_i As Integer
        If VSFlexGrid1.SelectedRows.Count = 0 Then
            ReDim iStepNo(0)                     'レジスト用ワーク領域確保
            Return CType(iStepNo.Clone(), Integer())
        End If
        i = GetSelectCount()

        If i = 0 Then
            i = 1
        End If


        ReDim iStepNo(0)                     'レジスト用ワーク領域確保
        ' The upper bound Rows.Count gives Rows.Count+1 slots, so the scan up to Rows.Count stays
        ' in range. Each selected index is flagged with 1.
        Dim bwork(VSFlexGrid1.Rows.Count) As Integer  'ワーク領域確保

        'ワーク領域に選択範囲をセット
        For i = 0 To VSFlexGrid1.SelectedRows.Count - 1 Step 1
            bwork(VSFlexGrid1.SelectedRows(i).Index) = 1
        Next i

        'レジスト用ワーク領域にステップ番号をセット
        sub_i = 0
        For i = 0 To VSFlexGrid1.Rows.Count Step 1
            If bwork(i) = 1 Then
                ' The result grows by one element for each flagged row, so the indices come out in
                ' row order.
                ReDim Preserve iStepNo(sub_i)
                iStepNo(sub_i) = i
                sub_i = sub_i + 1
            End If
        Next i
        Return CType(iStepNo.Clone(), Integer())
    End Function

    ''' <summary>
    ''' True when two or more selected rows leave a gap. Example: {2,3,5} has 3 rows across a span
    ''' of 5-2+1=4, so it is True. {2,3,4} is False.
    ''' </summary>
    Public Function GetDiscontinuitySelected() As Boolean
        Dim cnt As Integer = GetSelectCount()
        Dim lStepNo() As Integer

        If cnt < 2 Then Return False
        lStepNo = GetSelectedNumbers()

        If (cnt = lStepNo(cnt - 1) - lStepNo(0) + 1) Then Return False
        Return True

    End Function

    'ステップの複写
    Private Sub menuCopyStep()
        Dim i As Integer
        Dim iStepNo() As Integer
        Dim iSelStep As Integer

        Cursor.Current = Cursors.WaitCursor
        iStepNo = GetSelectedNumbers()
        ' Length is at least 1, because an empty selection still gives {0}.
        iSelStep = iStepNo.Length

        If iSelStep > 0 Then
            Dim b As Boolean
            b = CheckExArc(iSelStep, iStepNo)
            If b = False Then Exit Sub
        End If


        ' The copy buffer is cleared and then filled from the first selected index (i is zero) for
        ' iStepNo.Length steps. renewMenu then runs against the new buffer.
        g_XmlIO.ClearCopiedStep()
        g_XmlIO.CopyStep(g_XmlIO.GetJobIndexByNumber(m_JobNumber), iStepNo(i), iStepNo.Length)
        renewMenu()

        Cursor.Current = Cursors.Default
    End Sub

    'ステップ内容をコピーし，選択されたステップを削除する
    Private Sub menuCutStep()
        Dim InsertRow As Integer
        Dim iSelStep As Integer = GetSelectCount()
        Dim lStepNo() As Integer = GetSelectedNumbers()

        If iSelStep > 0 Then
            Dim b As Boolean
            b = CheckExArc(iSelStep, lStepNo)
            If b = False Then Exit Sub
        End If

        g_XmlIO.ClearCopiedStep()
        ' InsertRow is zero, so the cut starts at the first selected step and takes iSelStep
        ' steps.
        g_XmlIO.CutStep(g_XmlIO.GetJobIndexByNumber(m_JobNumber), lStepNo(InsertRow), iSelStep)
        VSFlexGrid1.ClearSelection()
        ' Selection moves to the row above the cut block, or stays at row 0 if the cut began
        ' there.
        If lStepNo(InsertRow) = 0 Then
            VSFlexGrid1.Rows(lStepNo(InsertRow)).Selected = True
            VSFlexGrid1.FirstDisplayedScrollingRowIndex = lStepNo(InsertRow)
        Else
            VSFlexGrid1.Rows(lStepNo(InsertRow) - 1).Selected = True
            VSFlexGrid1.FirstDisplayedScrollingRowIndex = lStepNo(InsertRow) - 1
        End If
        RenewSelectTeachJob()
        frmAutoJobList.Instance.g_bEditJob = True
        RenewGrid()
        RenewMarkTeachPosition(0)
        RenewSelectTeachPosition()
    End Sub

    'コピーステップの追加
    Private Sub menuAddCopiedStep()
        Dim iInsertPos As Integer
        Dim i As Integer
        Dim iInsertedStepCount As Integer
        Dim iDiscontinuitySelected As Boolean

        Cursor.Current = Cursors.WaitCursor
        ' Chooses the insert point: an empty grid inserts at 0 and later selects from row 0; with
        ' no selection it inserts after the last row; otherwise after the last entry in
        ' SelectedRows.
        If VSFlexGrid1.Rows.Count = 0 Then '何も入っていないとき
            iInsertPos = 0
            iDiscontinuitySelected = True
        Else
            If VSFlexGrid1.SelectedRows.Count = 0 Then '何も選択されていない時
                iInsertPos = VSFlexGrid1.RowCount - 1
                iDiscontinuitySelected = False
            Else
                iInsertPos = VSFlexGrid1.SelectedRows(VSFlexGrid1.SelectedRows.Count - 1).Index
                iDiscontinuitySelected = False
            End If
        End If

        Dim iTmp(0) As Integer
        iTmp(0) = iInsertPos

        Dim b As Boolean
        ' The paste position is checked the same way as an insert below that single row.
        b = CheckAddExArc(1, iTmp, conDirectionBelow)
        If b = False Then Exit Sub

        iInsertedStepCount = g_XmlIO.AddCopiedStep(g_XmlIO.GetJobIndexByNumber(m_JobNumber), iInsertPos)
        VSFlexGrid1.ClearSelection()
        RenewGrid()
        RenewMarkTeachPosition(0)
        RenewSelectTeachPosition()

        If iDiscontinuitySelected = True Then
            For i = 0 To iInsertedStepCount - 1
                VSFlexGrid1.Rows(i).Selected = True '選択された行
            Next i
        Else
            ' The pasted steps sit directly after iInsertPos. Example: iInsertPos 4 with 3 steps
            ' selects rows 5 to 7.
            For i = iInsertPos + 1 To iInsertPos + iInsertedStepCount
                VSFlexGrid1.Rows(i).Selected = True '選択された行
            Next i
        End If

        ' After a For loop, i is one past its end value, so i-1 is the last pasted row. Example:
        ' rows 5 to 7 leave i at 8, and the grid scrolls to row 7.
        VSFlexGrid1.FirstDisplayedScrollingRowIndex = i - 1
        RenewSelectTeachJob()
        frmAutoJobList.Instance.g_bEditJob = True

        Cursor.Current = Cursors.Default
    End Sub


    Private Sub menuSavePosition()
        Dim iStepNo() As Integer = CType(GetSelectedNumbers().Clone(), Integer())
        Dim iRslt As Short
        Dim str As String

        str = Utility.GetResStr("APstr02014")
        ' The dialog title is the resource string without its last four characters.
        str = Mid(str, 1, Len(str) - 4)

        ''現在の教示点に上書きをしますか


        iRslt = CShort(MessageBox.Show(Utility.GetResStr("APstr02028"), _
                                str, _
                                MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Question, _
                                MessageBoxDefaultButton.Button1, _
                                MessageBoxOptions.DefaultDesktopOnly))

        ' The box is shown with DefaultDesktopOnly, so the window is activated and TopMost is
        ' switched on and off to bring it back to the front.
        Me.Activate()
        Me.TopMost = True
        Me.TopMost = False


        If iRslt = MsgBoxResult.Yes Then
            ' Writes the current robot position into the first selected step, redraws the marks
            ' and title, flags the job as edited, then calls StopMove.
            setCurrentPosition()
            RenewMarkTeachPosition(g_XmlIO.GetJobIndexByNumber(m_JobNumber))
            RenewSelectTeachJob()
            RenewSelectTeachPosition()
            frmAutoJobList.Instance.g_bEditJob = True
            frmAutoJobList.Instance.RenewWindowTitle()
            StopMove()
        End If
    End Sub

    Private Sub menuShiftPosition()
        Dim iTabNum As Integer

        Dim lselCnt As Integer = GetSelectCount()
        Dim lStepNo() As Integer = GetSelectedNumbers()

        If lselCnt > 0 Then
            Dim b As Boolean
            b = CheckExArc(lselCnt, lStepNo)
            If b = False Then Exit Sub
        End If

        ' StopMove runs before the alignment window is shown or switched to tab 0.
        StopMove()

        ' When m_TeachAlign is False, frmAutoJobAlign is opened with the tab and job number.
        ' Otherwise only ChangeTab is called.
        If g_DispCtrl.m_TeachAlign = False Then
            frmAutoJobAlign.g_TabNum = 0
            frmAutoJobAlign.g_JobNumber = m_JobNumber
            frmAutoJobAlign.Show()
        Else
            frmAutoJobAlign.ChangeTab(iTabNum)
        End If

    End Sub

    Private Sub menuMirrorShift()
        Dim iTabNum As Integer = 1
        Dim lselCnt As Integer = GetSelectCount()
        Dim lStepNo() As Integer = GetSelectedNumbers()

        If lselCnt > 0 Then
            Dim b As Boolean
            b = CheckExArc(lselCnt, lStepNo)
            If b = False Then Exit Sub
        End If


        ' Same flow as menuShiftPosition, but using tab 1.
        StopMove()
        If g_DispCtrl.m_TeachAlign = False Then
            frmAutoJobAlign.g_TabNum = 1
            frmAutoJobAlign.g_JobNumber = m_JobNumber
            frmAutoJobAlign.Show()
        Else
            frmAutoJobAlign.ChangeTab(iTabNum)
        End If

    End Sub

    Public Function GetStepSelected(ByVal lStepNo As Integer) As Boolean
        Dim i As Integer
        Dim iStepNo() As Integer

        Dim iSelStep As Integer
        Dim isSelected As Boolean = False

        ' With no selection iSelStep is -1 and the loop does not run. Row 0 is then not reported
        ' as selected, even though GetSelectedNumbers returns {0}.
        iSelStep = GetSelectCount() - 1
        ReDim iStepNo(iSelStep)
        iStepNo = CType(GetSelectedNumbers().Clone(), Integer())
        For i = 0 To iSelStep
            If iStepNo(i) = lStepNo Then
                isSelected = True
                Exit For
            End If
        Next i
        Return isSelected
    End Function

    'すべて選択
    Private Sub menuSelectAll()
        Dim iStepNo As Integer

        Cursor.Current = Cursors.WaitCursor
        ' Selects every row, updates the menu, then redraws the selection marks in the alignment
        ' window if it is open, or through RenewSelectTeachPosition.
        For iStepNo = 0 To Me.VSFlexGrid1.Rows.Count - 1
            Me.VSFlexGrid1.Rows(iStepNo).Selected = True
        Next

        renewMenu()

        If g_DispCtrl.m_TeachAlign = True Then
            frmAutoJobAlign.refreshTeachMark()
        Else
            RenewSelectTeachPosition()
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Public Sub RenewSelectTeachPosition()
        Dim iStepNo() As Integer
        Dim i As Integer
        Dim iJobIndx As Integer
        Dim bSelect() As Boolean
        Dim iStepTeach As Integer
        Dim iStep As Integer

        iJobIndx = g_XmlIO.GetJobIndexByNumber(m_JobNumber)
        iStepTeach = g_XmlIO.GetTotalNumStepByIndex(iJobIndx)
        Dim iCntM2 As Integer = GetTeachCntM2()

        ' One flag for each teach point plus the WeldGroup2 points from GetTeachCntM2, all cleared
        ' before marking.
        ReDim bSelect(iStepTeach + iCntM2 - 1)
        For iStep = 0 To iStepTeach + iCntM2 - 1
            'クリア
            bSelect(iStep) = False
        Next iStep

        '#33 ステップ限定
        If iStepTeach = 0 Then
            '教示点無し
        Else
            iStepNo = CType(GetSelectedNumbers().Clone(), Integer())

            For i = 0 To GetSelectCount() - 1
                ' Selected indices greater than the job's step total are skipped.
                If iStepNo(i) > iStepTeach Then
                    Continue For
                End If

                Dim lInstID As Integer = g_XmlIO.GetInstID(iJobIndx, iStepNo(i))

                ' A WeldGroup2 step marks its own points through m_cPosInfo_M2, using the row
                ' chosen in frmTraject_M2 when that window is shown and 0 otherwise.
                If lInstID = g_ITbl.mc_InstWeldGroup2 Then
                    If g_DispCtrl.m_Traject_M2 Then
                        Dim selRow As Integer = frmTraject_M2.Instance.GetSelRow()
                        m_cPosInfo_M2(iStepNo(i)).SetSelectMark(m_StepTeach(iStepNo(i)), selRow, bSelect)
                    Else
                        m_cPosInfo_M2(iStepNo(i)).SetSelectMark(m_StepTeach(iStepNo(i)), 0, bSelect)
                    End If
                Else
                    ' Other steps set the flag at their teach slot m_StepTeach(step) when
                    ' checkOperation reports a position for them.
                    If Not checkOperation(iStepNo(i)) Then
                        bSelect(m_StepTeach(iStepNo(i))) = True
                    End If
                End If

            Next i
        End If
        ' The flags reach the 3D view only when it is shown.
        If g_DispCtrl.m_View Then
            frmView.Instance.SelectTeachPosition(m_JobNumber, bSelect)
        End If
    End Sub

    Public Sub CancelSelectTeachPosition()
        Dim bSelect() As Boolean
        Dim temp As String

        ' Job numbers below 1 are ignored.
        If m_JobNumber < 1 Then Exit Sub
        Dim iCntM2 As Integer = GetTeachCntM2()
        Dim iStepTeach As Integer = g_XmlIO.GetTotalNumStepByIndex(g_XmlIO.GetJobIndexByNumber(m_JobNumber))
        ' An array of all-False flags, with one slot more than the count, is sent first for the
        ' job resolved from its name and then with -1.
        ReDim bSelect(iStepTeach + iCntM2)

        temp = g_XmlIO.GetJobNameByNumber(m_JobNumber)

        If g_DispCtrl.m_View Then
            frmView.Instance.SelectTeachPosition(g_XmlIO.GetJobNumberByName(temp), bSelect)
            frmView.Instance.SelectTeachPosition(-1, bSelect)
        End If

    End Sub

    Private Sub setCurrentPosition()
        Dim ExeId As Short
        Dim iStepNo() As Integer = CType(GetSelectedNumbers().Clone(), Integer())
        ' Only the first selected step receives the position.
        Dim lStepNo As Integer = iStepNo(0)
        Dim lInstID As Short = g_XmlIO.GetInstID(g_XmlIO.GetJobIndexByNumber(m_JobNumber), lStepNo)
        Dim sPosition() As String

        Dim lJobIndex As Integer

        Dim fValue() As Single

        Dim instruction As String = g_XmlIO.GetInstTypeName(g_XmlIO.GetJobIndexByNumber(m_JobNumber), lStepNo)

        sPosition = CType(getStringCurrentPosition.Clone(), String())

        lJobIndex = g_XmlIO.GetJobIndexByNumber(m_JobNumber)

        ' Moves of AReg type and arc steps of AReg type are left unchanged. The others store the
        ' string position through SetPositionData, with True for EX moves and arcs and False for
        ' MOVL. A JMOVE instead stores six joint values from g_RobotPosition for g_RobotGroup, but
        ' only while JMove is enabled.
        Select Case lInstID
            Case g_ITbl.mc_InstEXMOVL, g_ITbl.mc_InstEXMOVJ
                If instruction = g_ITbl.m_EXMOVEL.mc_TypeNameAReg Or instruction = g_ITbl.m_EXMOVEJ.mc_TypeNameAReg Then Exit Sub

                g_XmlIO.SetPositionData(lJobIndex, lStepNo, g_XmlIO.GetInstTypeName(lJobIndex, lStepNo), sPosition, True)

            Case g_ITbl.mc_InstMOVL
                g_XmlIO.SetPositionData(lJobIndex, lStepNo, g_XmlIO.GetInstTypeName(lJobIndex, lStepNo), sPosition, False)
            Case g_ITbl.mc_InstJMOVE
                If g_RegData.IsEnableJMove Then
                    ReDim fValue(5)
                    For ExeId = 0 To 5
                        fValue(ExeId) = g_RobotPosition(g_RobotGroup, ExeId)
                    Next
                    g_XmlIO.SetJValByIndex(g_XmlIO.GetJobIndexByNumber(m_JobNumber), lStepNo, fValue)
                End If
            Case g_ITbl.mc_InstSrchSft
                setSearchPosByExe()
            Case g_ITbl.EX_ARC2, g_ITbl.EX_ARC3
                If instruction = g_ITbl.m_EXCMOVE.mc_TypeNameAReg Then Exit Sub
                g_XmlIO.SetPositionData(lJobIndex, lStepNo, g_XmlIO.GetInstTypeName(lJobIndex, lStepNo), sPosition, True)

        End Select
    End Sub

    Public Function setSearchPosByExe() As Boolean
        Dim iStepNo() As Integer
        Dim lStepNo As Integer
        Dim ExeID As Short

        ' VB array bounds are upper limits, so this gives 13 length values and 7 width values,
        ' filled by getSearchAllParam.
        Dim fLength(12) As Single
        Dim fWidth(6) As Single
        iStepNo = CType(GetSelectedNumbers().Clone(), Integer())
        lStepNo = iStepNo(0)

        Dim lJobIndx As Integer

        lJobIndx = g_XmlIO.GetJobIndexByNumber(m_JobNumber)
        '現在選択しているステップで確定
        ExeID = CType(g_XmlIO.GetInstID(lJobIndx, lStepNo), Short)

        '一回作成したテーブルと同じ場合、上書きのみ
        Dim sTypeName As String
        sTypeName = g_XmlIO.GetInstTypeName(g_XmlIO.GetJobIndexByNumber(m_JobNumber), lStepNo)

        ' typeNo is the position of the type name in m_SrchSft and selects the search pattern for
        ' the move routines.
        Dim typeNo As Short = CType(g_ITbl.m_SrchSft.getIndx(sTypeName), Short)

        With g_ITbl.m_SrchSft
            ' Each type family reads all search parameters, builds the position from fLength(7) to
            ' fLength(9), calls its move routine to update fLength and fWidth, then writes them
            ' back. Types not listed leave the step unchanged.
            If sTypeName = .mc_TypeNameOneDir Or sTypeName = .mc_TypeNameDown1 Or _
                sTypeName = .mc_TypeNameDown2 Or sTypeName = .mc_TypeNameHorizontal1 Or _
                sTypeName = .mc_TypeNameHorizontal2 Or sTypeName = .mc_TypeNameWidth Then

                g_XmlIO.getSearchAllParam(lJobIndx, lStepNo, fLength, fWidth)
                Dim Position As Vector3 = New Vector3(fLength(7), fLength(8), fLength(9))
                clsInpComm.actMoveSearch(True, typeNo, Position, fWidth(0), fWidth(1), _
                              fWidth(2), fLength, fWidth)
                g_XmlIO.setSearchParam(lJobIndx, lStepNo, sTypeName, fLength, fWidth)
            ElseIf sTypeName = .mc_TypeNameStick1 Or sTypeName = .mc_TypeNameStick2 Then
                g_XmlIO.getSearchAllParam(lJobIndx, lStepNo, fLength, fWidth)
                Dim Position As Vector3 = New Vector3(fLength(7), fLength(8), fLength(9))

                clsInpComm.actMoveSearchStick(True, typeNo, Position, fWidth(0), fWidth(1), _
                                    fWidth(2), fWidth(3), fWidth(4), _
                                    fWidth(5), fWidth(6), _
                                    fLength, fWidth)
                g_XmlIO.setSearchParam(lJobIndx, lStepNo, sTypeName, fLength, fWidth)
            ElseIf sTypeName = .mc_TypeNameStick3 Or sTypeName = .mc_TypeNameStick4 Then
                g_XmlIO.getSearchAllParam(lJobIndx, lStepNo, fLength, fWidth)
                Dim Position As Vector3 = New Vector3(fLength(7), fLength(8), fLength(9))
                clsInpComm.actMoveSearchStick2(True, typeNo, Position, fWidth(0), fWidth(1), _
                                    fWidth(3), fWidth(5), _
                                    fLength, fWidth)

                g_XmlIO.setSearchParam(lJobIndx, lStepNo, sTypeName, fLength, fWidth)
            End If
        End With
    End Function

    Public Function getStringCurrentPosition() As String()
        ' Eighteen entries. Indices 1 to 15 are formatted with two decimals, while 0, 16 and 17
        ' are converted by Option Strict Off's implicit conversion. If getCurrentPos fails, every
        ' entry is Nothing.
        Dim PosStr(17) As String
        Dim lPos(17) As Single
        Dim i As Integer
        If getCurrentPos(lPos) Then
            PosStr(0) = lPos(0)
            For i = 1 To 15
                PosStr(i) = lPos(i).ToString("0.00")
            Next i
            PosStr(16) = lPos(16)
            PosStr(17) = lPos(17)
        End If

        Return CType(PosStr.Clone(), String())
    End Function

#End Region
End Class
