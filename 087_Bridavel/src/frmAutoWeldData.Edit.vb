' Lets the user edit a grid of weld path values, where each column is one path and each row one
' parameter, and keeps the job XML in step with the grid. Cell events record the current cell and
' its old value in m_CurRow, m_CurCol and m_CurData. strRevision uses them to restore that value
' when an edit goes out of range. Every typed or pasted value passes through strRevision, which
' clamps it to the parameter's limits, formats it and writes it to g_XmlIO. Menu and button
' handlers run path operations (add, delete, undo delete, copy, cut, insert, paste), then call
' RenewGrid, restore a selection and mark the job as edited. Key and mouse flags (m_bCtrl,
' m_bMouse) drive Ctrl copy/paste and a throttled selection refresh while dragging.
Partial Friend Class frmAutoWeldData
    Inherits System.Windows.Forms.Form

    'セル・ダブルクリック
    Private Sub Grid1_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellDoubleClick

        ' Header clicks report an index of -1; leaving here keeps the Rows/Cells lookups below
        ' from using a negative index.
        If e.ColumnIndex < 0 Then Exit Sub
        If e.RowIndex < 0 Then Exit Sub

        ' These are remembered so that strRevision can tell whether it is revising the cell being
        ' edited, and can put m_CurData back.
        m_CurCol = e.ColumnIndex
        m_CurRow = e.RowIndex

        ' A cell whose value compares equal to an empty string is recorded as 0; any other value
        ' is converted with CDbl.
        If Grid1.Rows(m_CurRow).Cells(m_CurCol).Value = "" Then
            m_CurData = 0
        Else
            m_CurData = CDbl(Grid1.Rows(m_CurRow).Cells(m_CurCol).Value)
        End If

        ' Column indices are zero-based but the path number passed on is one-based, so a
        ' double-click on column 0 starts path 1.
        frmAutoJobWindow.Instance.STOPANDMOVESTART((e.ColumnIndex + 1))

    End Sub

    ' セル・カレント(GotFocus)
    Private Sub VSFlexGrid1_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellEnter

        ' CellEnter fires before editing starts, so m_CurData holds the value the cell had before
        ' the user typed anything.
        m_CurCol = e.ColumnIndex
        m_CurRow = e.RowIndex

        If Grid1.Rows(m_CurRow).Cells(m_CurCol).Value = "" Then
            m_CurData = 0
        Else
            m_CurData = CDbl(Grid1.Rows(m_CurRow).Cells(m_CurCol).Value)
        End If

    End Sub

    Private Sub VSFlexGrid1_CellValidating(ByVal sender As Object, ByVal EventArgs As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles Grid1.CellValidating

        Dim flexCtl As System.Windows.Forms.DataGridView
        Dim dblBf As Double
        Dim str As String
        Dim bRangeOut As Boolean

        flexCtl = sender

        ' Header cells are skipped because the index lookups further down need real row and column
        ' indices.
        If EventArgs.ColumnIndex = -1 Then Exit Sub
        If EventArgs.RowIndex = -1 Then Exit Sub

        ' While m_bRenewing is set, values are accepted without checking, so the grid can be
        ' filled in code without going through strRevision.
        If Not m_bRenewing Then

            'フォーマットされた値（EditBox内の値）が数値でない
            If Not IsNumeric(EventArgs.FormattedValue.ToString) Then
                ' Text that is not numeric is thrown away, and Cancel keeps the focus in the cell
                ' instead of committing.
                flexCtl.CancelEdit()
                EventArgs.Cancel = True
                Exit Sub
            End If

            'フォーマットされた値（EditBox内の値）が数値の場合はその値を丸める
            'そうすることでフェース直し時も整数値を超えて設定することができる
            dblBf = CDbl(EventArgs.FormattedValue.ToString)
            ' The old cell text is kept so the edited flag is raised only when the stored text
            ' really changes.
            str = Grid1.Rows(EventArgs.RowIndex).Cells(EventArgs.ColumnIndex).Value
            ' strRevision clamps and formats the value and writes it to the XML. Passing True lets
            ' it restore m_CurData when the typed value is out of range.
            Grid1.Rows(EventArgs.RowIndex).Cells(EventArgs.ColumnIndex).Value = strRevision(EventArgs.RowIndex, EventArgs.ColumnIndex, EventArgs.FormattedValue.ToString, True, bRangeOut)
            ' Formatting can leave the text as it was. For example, with one decimal place, typing
            ' 5 into a cell holding 5.0 gives 5.0 again, so the job is not marked edited.
            If (Grid1.Rows(EventArgs.RowIndex).Cells(EventArgs.ColumnIndex).Value <> str) Then frmAutoJobList.Instance.g_bEditJob = True
            frmAutoJobList.Instance.RenewWindowTitle()

            ' When the value was out of range, strRevision has already written the previous value
            ' back. Cancelling keeps the user in the cell.
            If bRangeOut Then
                flexCtl.CancelEdit()
                EventArgs.Cancel = True
                Exit Sub
            End If
        End If

    End Sub

    ' セル・カレント(変更)
    Private Sub VSFlexGrid1_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.CurrentCellChanged

        RenewSelect()

    End Sub

    ''' <summary>
    ''' Holds the Timer reading, in seconds, of the last selection refresh made during a mouse drag.
    ''' </summary>
    Private bf As Single
    Private Sub VSFlexGrid1_MouseMoveEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Grid1.MouseMove

        ' Timer counts seconds since midnight and wraps back to 0. A stored value greater than the
        ' current time, or one never set, is reset so the throttle below can't stall.
        If bf = 0 Or bf > Microsoft.VisualBasic.Timer Then
            bf = Microsoft.VisualBasic.Timer
        End If

        '描画の為のCPU負荷をを低減するためのもの
        If m_bMouse = True Then
            ' Allows at most one RenewSelect every 0.05 s while the button is held. With bf =
            ' 100.00, a move at 100.03 is ignored and a move at 100.06 refreshes.
            If bf + 0.05 > Microsoft.VisualBasic.Timer Then Exit Sub
            RenewSelect()
            bf = Microsoft.VisualBasic.Timer
        End If

    End Sub

    Private Sub VSFlexGrid1_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Grid1.MouseDown
        ' A drag only refreshes the selection when Ctrl is not held, so Ctrl-clicks don't start
        ' it.
        If m_bCtrl = False Then m_bMouse = True
    End Sub

    Private Sub VSFlexGrid1_MouseUpEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Grid1.MouseUp
        m_bMouse = False
    End Sub

    Private Sub VSFlexGrid1_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Grid1.PreviewKeyDown
        Dim flexCtl As System.Windows.Forms.DataGridView
        flexCtl = sender
        Dim b As Boolean
        If m_bCtrl Then
            ' Key code 67 is the C key. While Ctrl is held, the current cell's value is copied
            ' into m_DataCopyBuf.
            If e.KeyValue = 67 Then
                m_DataCopyBuf = flexCtl.CurrentCell.Value
            End If
            ' Key code 86 is the V key. The buffered value goes through strRevision, so it is
            ' clamped, formatted and stored in the XML like a typed value. The range flag b is not
            ' looked at.
            If e.KeyValue = 86 Then
                flexCtl.CurrentCell.Value = strRevision(flexCtl.CurrentCell.RowIndex, flexCtl.CurrentCell.ColumnIndex, m_DataCopyBuf, True, b)
                frmAutoJobList.Instance.g_bEditJob = True
                frmAutoJobList.Instance.RenewWindowTitle()
            End If
        End If
    End Sub

    Private Sub VSFlexGrid1_KeyDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Grid1.KeyDown
        ' m_bCtrl is set here and cleared in KeyUp. PreviewKeyDown and MouseDown read it.
        If eventArgs.KeyCode = System.Windows.Forms.Keys.ControlKey Then
            m_bCtrl = True
        End If
        'Delete以外のマイナスキー無効
        If ((eventArgs.KeyCode < 48) Or (eventArgs.KeyCode > 57)) And (eventArgs.KeyCode <> System.Windows.Forms.Keys.Insert) Then
            If ((eventArgs.KeyCode < 96) Or (eventArgs.KeyCode > 105)) And (eventArgs.KeyCode <> System.Windows.Forms.Keys.Subtract) Then
                If ((eventArgs.KeyCode < 37) Or (eventArgs.KeyCode > 40)) Then
                    If (eventArgs.KeyCode <> System.Windows.Forms.Keys.Return) And (eventArgs.KeyCode <> System.Windows.Forms.Keys.Delete) Then
                        If (eventArgs.KeyCode <> System.Windows.Forms.Keys.Back) And (eventArgs.KeyCode <> System.Windows.Forms.Keys.OemMinus) Then
                            eventArgs.Handled = True
                        End If
                    End If
                End If
            End If
        End If
        ' Escape drops the selection, then redraws the selection state and updates the menu to
        ' match.
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then
            Grid1.ClearSelection()
            RenewSelect()
            renewMenu()
        End If
    End Sub

    ''' <summary>
    ''' イベントハンドラ：KeyUp
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    ''' <remarks></remarks>
    Private Sub VSFlexGrid1_KeyUpEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Grid1.KeyUp
        Dim n As Integer
        If eventArgs.KeyCode = System.Windows.Forms.Keys.ControlKey Then
            m_bCtrl = False
        End If

        ' Delete only triggers a redraw when whole columns are selected.
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Delete Then
            If Grid1.SelectedColumns.Count = 0 Then Exit Sub
            RenewGrid()
        End If
        ' Only the first selected cell's column is used. With no selection, n stays 0 and path 1
        ' is started.
        For Each cell As System.Windows.Forms.DataGridViewCell In Grid1.SelectedCells
            n = cell.ColumnIndex
            Exit For
        Next
        frmAutoJobWindow.Instance.STOPANDMOVESTART((n + 1))
    End Sub

    Public Sub mnSubEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnSubEdit.Click
        ' Each menu index maps to one path operation. Indexes 2 and 5 have no case and do nothing.
        Select Case mnSubEdit.GetIndex(eventSender)
            Case 0
                menuAddPath(1)
            Case 1
                menuAddPath(-1)
            Case 3
                menuDeletePath()
            Case 4
                menuDeletePathCancel()
            Case 6
                menuCopyPath()
            Case 7
                menuCutPath()
            Case 8
                menuInseartCopiedPath()
            Case 9
                menuPasteCopiedPath()
        End Select
    End Sub
    Public Sub _mnSubFile_0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mnSubFile_0.Click
        menuSaveWeldFile()
    End Sub
    Public Sub _mnSubFile_1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mnSubFile_1.Click
        menuLoadWeldFile()
    End Sub

    ''' <summary>
    ''' イベントハンドラ：ボタンクリック
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    ''' <remarks></remarks>
    Private Sub btn_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _Btn4.Click, _Btn3.Click, _Btn2.Click, _Btn1.Click
        Dim btnCtl As Button
        btnCtl = eventSender
        ' Buttons are told apart by control name. Each one repeats a menu action: add to the
        ' right, copy, cut, and insert copied paths.
        Select Case btnCtl.Name
            Case "_Btn1"
                menuAddPath(1)
            Case "_Btn2"
                menuCopyPath()
            Case "_Btn3"
                menuCutPath()
            Case "_Btn4"
                menuInseartCopiedPath()
        End Select
    End Sub

    Private Sub menuAddPath(ByVal lDirection As Short)
        Dim lDist As Short
        Dim ii() As Integer

        ' Only 1 (to the right) and -1 (to the left) are accepted as directions.
        If ((lDirection <> 1) And (lDirection <> -1)) Then Exit Sub

        ii = GetSelectedNumbers()
        ' A right insert uses GetMaxSelectedNum. A left insert uses ii(0), the lowest selected
        ' column, because getSelectedPathNumbers returns columns in ascending order.
        If (lDirection = 1) Then        ' 追加方向が右
            lDist = CShort(GetMaxSelectedNum())
        Else
            lDist = CShort(ii(0))
        End If

        Dim b As Boolean = False
        ' The M2 flag tells the XML layer which path set of the step to change.
        If m_Type = g_ITbl.mc_TYPE_M2 Then b = True
        g_XmlIO.AddNewPath(g_XmlIO.GetJobIndexByNumber(m_JobNo), m_StepNo, lDist, lDirection, b)
        RenewGrid()

        'add new info for select(came true a few)
        Grid1.Rows(0).Cells(lDist).Selected = True
        Grid1.CurrentCell = Grid1.Rows(0).Cells(lDist)
        RenewSelect()
        frmAutoJobList.Instance.g_bEditJob = True
        frmAutoJobList.Instance.RenewWindowTitle()

    End Sub

    Private Sub menuDeletePath()
        Dim nDelPathCnt As Short
        Dim lpn() As Integer
        Dim WeldOrM2 As String
        Dim m2 As Boolean

        ' The move type is read from the step's XML attribute, not from m_Type. It decides both
        ' the M2 flag and the kind of path to add back.
        WeldOrM2 = g_XmlIO.GetInstAttribute(g_XmlIO.GetJobIndexByNumber(m_JobNo), m_StepNo, g_DbList.USER_MOVETYPE.atr)

        nDelPathCnt = getSelectPathCount()
        ' Column indices come back in ascending order and match nDelPathCnt, which DeletePath
        ' receives with them.
        lpn = DirectCast(Microsoft.VisualBasic.Compatibility.VB6.CopyArray(getSelectedPathNumbers()), Integer())
        m2 = False
        If WeldOrM2 = g_ITbl.mc_TYPE_M2 Then m2 = True
        g_XmlIO.DeletePath(g_XmlIO.GetJobIndexByNumber(m_JobNo), m_StepNo, lpn, nDelPathCnt, m2)

        ' If every path of the step was deleted, a new path is added so the step keeps at least
        ' one.
        If g_XmlIO.GetWeldPathCount(g_XmlIO.GetJobIndexByNumber(m_JobNo), m_StepNo, m2) = 0 Then
            AddNewPathData(g_XmlIO.GetJobIndexByNumber(m_JobNo), m_StepNo, WeldOrM2)
        End If

        RenewGrid()

        'add new info for select(came true a few)
        Grid1.ClearSelection()
        ' Selection moves to the column left of the first deleted one, or to column 0 if that was
        ' column 0. Deleting columns 3 and 4 selects column 2.
        If lpn(0) = 0 Then
            Grid1.Rows(0).Cells(0).Selected = True
        Else
            Grid1.Rows(0).Cells(CInt(lpn(0) - 1)).Selected = True
        End If
        ' The current cell is set to that selected cell so keyboard focus follows the selection.
        Grid1.CurrentCell = Grid1.SelectedCells(0)

        RenewSelect()
        frmAutoJobList.Instance.g_bEditJob = True
        frmAutoJobList.Instance.RenewWindowTitle()
        renewMenu()
    End Sub

    Private Sub menuDeletePathCancel()
        Dim nJobNo As Integer
        Dim nStepNo As Integer
        Dim nGroupNo As Integer
        Dim nJobIndex As Integer
        Dim nAllPaths As Integer
        Dim lpn() As Integer
        Dim m2 As Boolean

        nJobNo = m_JobNo
        nStepNo = m_StepNo
        ' The group number for this job and step chooses which deleted paths DeletePathCancel
        ' brings back.
        nGroupNo = g_XmlIO.GetNumDelPathThisJob(CStr(nJobNo), CStr(nStepNo))
        nJobIndex = g_XmlIO.GetJobIndexByNumber(nJobNo)
        nAllPaths = g_XmlIO.GetTotalNumDelPath(nGroupNo)

        m2 = False
        If m_Type = g_ITbl.mc_TYPE_M2 Then m2 = True
        lpn = g_XmlIO.DeletePathCancel(nJobIndex, nStepNo, nGroupNo, m2)
        RenewGrid()

        frmAutoJobList.Instance.g_bEditJob = True
        frmAutoJobList.Instance.RenewWindowTitle()

    End Sub

    Private Sub menuCopyPath()
        Dim i As Short
        Dim nNumOfSelectedPath As Short
        Dim lpn() As Integer
        Dim m2 As Boolean

        nNumOfSelectedPath = getSelectPathCount()
        lpn = DirectCast(Microsoft.VisualBasic.Compatibility.VB6.CopyArray(getSelectedPathNumbers()), Integer())
        ' The copy buffer is emptied first, so it holds only this selection, added in ascending
        ' column order.
        g_XmlIO.ClearCopiedPath()
        m2 = False
        If m_Type = g_ITbl.mc_TYPE_M2 Then m2 = True
        For i = 0 To nNumOfSelectedPath - 1
            g_XmlIO.CopyPath(g_XmlIO.GetJobIndexByNumber(m_JobNo), m_StepNo, lpn(i), m2)
        Next
        renewMenu()
    End Sub

    Private Sub menuCutPath()
        Dim i As Short
        Dim j As Short
        Dim nNumOfSelectedPath As Short
        Dim lpn() As Integer
        Dim m2 As Boolean

        nNumOfSelectedPath = getSelectPathCount()
        lpn = DirectCast(Microsoft.VisualBasic.Compatibility.VB6.CopyArray(getSelectedPathNumbers()), Integer())
        g_XmlIO.ClearCopiedPath()
        m2 = False
        If m_Type = g_ITbl.mc_TYPE_M2 Then m2 = True
        ' Paths are cut one by one in the XML, from the lowest column up.
        For i = 0 To nNumOfSelectedPath - 1
            g_XmlIO.CutPath(g_XmlIO.GetJobIndexByNumber(m_JobNo), m_StepNo, lpn(i), m2)
            For j = i + 1 To nNumOfSelectedPath - 1
                ' Each cut moves later paths left by one. With columns 2 and 5 selected, cutting 2
                ' turns the next index into 4.
                lpn(j) = lpn(j) - 1  ' パスを削除するので、右側のパスは一つシフトしてくる
            Next
        Next
        RenewGrid()

        'add new info for select(came true a few)
        Grid1.ClearSelection()
        ' If the first cut index is now past the last column, the column before it is selected. An
        ' index of 0 with no columns left selects nothing.
        If lpn(0) >= Grid1.Rows(0).Cells.Count Then
            If lpn(0) > 0 Then
                Grid1.Rows(0).Cells(CInt(lpn(0) - 1)).Selected = True
                Grid1.CurrentCell = Grid1.Rows(0).Cells(CInt(lpn(0) - 1))
            End If
        Else
            Grid1.Rows(0).Cells(lpn(0)).Selected = True
            Grid1.CurrentCell = Grid1.Rows(0).Cells(lpn(0))
        End If
        RenewSelect()
        renewMenu()
        frmAutoJobList.Instance.g_bEditJob = True
        frmAutoJobList.Instance.RenewWindowTitle()
    End Sub

    Private Sub menuInseartCopiedPath()
        Dim lDest As Short
        Dim nPosi As Integer
        Dim m2 As Boolean

        nPosi = GetMaxSelectedNum()
        m2 = False
        If m_Type = g_ITbl.mc_TYPE_M2 Then m2 = True
        ' The copied paths are inserted after the highest selected column (nPosi + 1), while paste
        ' below passes nPosi itself.
        lDest = g_XmlIO.AddCopiedPath(g_XmlIO.GetJobIndexByNumber(m_JobNo), m_StepNo, CShort(nPosi + 1), m2)

        RenewGrid()
        frmAutoJobList.Instance.g_bEditJob = True
        frmAutoJobList.Instance.RenewWindowTitle()
    End Sub

    Private Sub menuPasteCopiedPath()
        Dim lSrcPos As Short        ' コピーされているソース溶接位置番号
        Dim nPosi As Integer
        Dim m2 As Boolean

        nPosi = GetMaxSelectedNum()
        m2 = False
        If m_Type = g_ITbl.mc_TYPE_M2 Then m2 = True
        ' Paste sends the highest selected column unchanged, where insert sends the position after
        ' it.
        lSrcPos = g_XmlIO.PasteCopiedPath(g_XmlIO.GetJobIndexByNumber(m_JobNo), m_StepNo, CShort(nPosi), m2)

        RenewGrid()
        frmAutoJobList.Instance.g_bEditJob = True
        frmAutoJobList.Instance.RenewWindowTitle()
    End Sub

    Private Sub menuCopyData()
        Dim l As Short
        Dim nColumns As Short

        ' Every slot up to TBLCNT is cleared before the selected cell values are written from
        ' index 0.
        For l = 0 To g_StdPrm.TBLCNT
            m_strCopyData(l) = ""
        Next
        m_strCopyData(0) = CStr(Grid1.Rows.Count)

        nColumns = Grid1.SelectedColumns.Count

        ' Values are taken in the order of SelectedCells, for indices 0 to nColumns.
        For l = 0 To nColumns
            m_strCopyData(l) = Grid1.SelectedCells(l).Value
        Next
        renewMenu()
    End Sub

    Private Sub menuAddCopiedData()
        Dim lSelPathCnt As Short
        Dim bf() As Short
        Dim n As Short
        Dim l As Short
        Dim nJobIndex As Integer

        ' The count and column numbers of the selected paths are collected. The scan below then
        ' walks m_strCopyData, starting at the index stored in slot 0, up to the first empty slot.
        lSelPathCnt = getSelectPathCount()
        bf = DirectCast(Microsoft.VisualBasic.Compatibility.VB6.CopyArray(getSelectedPathNumbers()), Short())
        nJobIndex = g_XmlIO.GetJobIndexByNumber(m_JobNo)

        For n = 0 To lSelPathCnt - 1

            For l = CInt(m_strCopyData(0)) To g_StdPrm.TBLCNT
                If m_strCopyData(l) = "" Then Exit For
            Next

        Next
        frmAutoJobList.Instance.g_bEditJob = True
        frmAutoJobList.Instance.RenewWindowTitle()

        RenewGrid()
    End Sub

    ''' <summary>
    ''' 選択されている列数を返します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getSelectPathCount() As Short
        Dim chk() As Boolean
        Dim i As Integer
        Dim nCount As Integer

        nCount = 0

        'コントロール内の最大幅RowCountだけＯＫ
        ReDim chk(Grid1.Columns.Count)
        If Grid1.SelectedCells.Count = 0 Then
            nCount = 0
        Else
            For i = 0 To Grid1.SelectedCells.Count - 1
                ' Several selected cells in one column set the same flag, so the count is of
                ' distinct columns. Cells (0,2), (1,2) and (0,5) give 2.
                chk(Grid1.SelectedCells(i).ColumnIndex) = True
            Next i

            'チェック済みのカウントを返す
            For i = 0 To Grid1.Columns.Count - 1
                If chk(i) = True Then
                    nCount = nCount + 1
                End If
            Next
        End If

        getSelectPathCount = nCount
    End Function

    ''' <summary>
    ''' 選択されている列番号を配列で返します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function getSelectedPathNumbers() As Integer()
        Dim chk() As Boolean
        Dim i As Integer
        Dim nCount As Integer
        Dim lpn() As Integer
        Dim work As Integer

        'コントロール内の最大幅RowCountだけＯＫ
        ReDim chk(Grid1.Columns.Count)

        nCount = getSelectPathCount()
        ' With no selection the upper bound is -1, which gives an empty array.
        ReDim lpn(nCount - 1)

        work = 0
        For i = 0 To Grid1.SelectedCells.Count - 1
            chk(Grid1.SelectedCells(i).ColumnIndex) = True
        Next i

        'チェック済みの列番号を返す
        work = 0
        ' Columns are scanned in ascending order, so the result is sorted and callers can treat
        ' lpn(0) as the lowest selected path.
        For i = 0 To Grid1.Columns.Count - 1
            If chk(i) = True Then
                lpn(work) = i
                work = work + 1
            End If
        Next

        ' The caller gets a copy of the array.
        getSelectedPathNumbers = DirectCast(Microsoft.VisualBasic.Compatibility.VB6.CopyArray(lpn), Integer())
    End Function

    Public Sub UpdatePathCount(ByVal JobIndex As Integer, ByVal StepNo As Integer, ByVal m2 As Boolean)
        Dim nCnt As Integer

        ' The step's USER_PASSCONT attribute is set to the current number of weld paths in the
        ' XML, for the M2 or the normal path set.
        nCnt = g_XmlIO.GetWeldPathCount(JobIndex, StepNo, m2)
        g_XmlIO.SetInstAttribute(JobIndex, StepNo, g_DbList.USER_PASSCONT.atr, CStr(nCnt))
    End Sub

    ''' <summary>
    ''' Clamps strData to the limits of row iRow's parameter, formats it to that parameter's decimal
    ''' places, writes it to path iCol in the XML and returns the formatted text. bRangeOut tells
    ''' the caller when the previous value was restored.
    ''' </summary>
    Private Function strRevision(ByVal iRow As Short, ByVal iCol As Short, ByVal strData As String, ByVal bEditing As Boolean, ByRef bRangeOut As Boolean) As String
        Dim str As String
        Dim sf As String
        Dim dbf As Double
        Dim scnt As Short
        Dim nI As Integer
        Dim JobIndex As Integer

        Dim ob As Object
        Dim ss As String
        Dim sma As Double
        Dim min As Double
        Dim max As Double
        Dim defo As Double

        ob = ""
        str = ""
        Dim bRevision As Boolean
        bRevision = False
        bRangeOut = False

        'データの持ち方のdelimiter部分
        Select Case m_Type
            Case "L", g_ITbl.mc_TYPE_M2
                ob = g_StdPrm.getStdtbl(iRow)
            Case "C"
                ob = g_CrclPrm.getCrcltbl(iRow)
            Case "U"
                ob = g_UpwardPrm.gettbl(iRow)
        End Select

        ' The entry is read late-bound for its attribute name, decimal places, limits and default.
        ss = ob.atr
        sma = ob.sma
        min = ob.min
        max = ob.max
        defo = ob.defo

        ' Text that is not numeric is replaced by the parameter's default and counts as a
        ' revision.
        If IsNumeric(strData) Then
            dbf = CDbl(strData)
        Else
            If m_Type = "L" Or m_Type = "C" Or m_Type = g_ITbl.mc_TYPE_M2 Then
                dbf = defo
            Else
                dbf = defo
            End If
            bRevision = True
        End If

        ' Values outside the limits are pulled to the nearest one. With a min of 0 and a max of
        ' 300, an input of 350 becomes 300 and bRevision is set.
        If m_Type = "L" Or m_Type = "C" Or m_Type = g_ITbl.mc_TYPE_M2 Then
            If dbf < min Then
                dbf = min
                bRevision = True
            End If
            If dbf > max Then
                dbf = max
                bRevision = True
            End If
        Else
            '一般条件
            If dbf < min Then
                dbf = min
                bRevision = True
            End If
            If dbf > max Then
                dbf = max
                bRevision = True
            End If
        End If

        'フェース直しの時データを超えて入力して編集した場合は変更前のデータに戻す
        If bRevision And bEditing And iRow = m_CurRow And iCol = m_CurCol Then
            If IsNumeric(m_CurData) Then
                dbf = m_CurData
            End If
            bRangeOut = True
        End If

        'データＤＢのフォーマット
        scnt = 0
        '#StdWeld:WeldL
        'フェース
        If m_Type = "L" Or m_Type = "C" Or m_Type = g_ITbl.mc_TYPE_M2 Then
            ' sma gives the number of decimal places. With 2, the format becomes "0.00", so 7
            ' turns into "7.00". With 0 it is "0", with no decimal point.
            scnt = CShort(sma)
        Else
            scnt = CShort(sma)
        End If
        If scnt > 0 Then
            sf = "0."
            For nI = 0 To scnt - 1
                sf = sf & "0"
            Next
        Else
            sf = "0"
        End If

        str = dbf.ToString(sf)
        ' The formatted text is returned and is also the exact text written to the XML below.
        strRevision = str

        JobIndex = g_XmlIO.GetJobIndexByNumber(m_JobNo)
        ' "L" and "C" both write to StdWeld. M2 writes under its own type name with the M2 flag
        ' set, and "U" writes to UpwardWeld. Any other type writes nothing.
        Select Case m_Type
            Case "L"
                g_XmlIO.setWldAtrbyIndx(JobIndex, m_StepNo, iCol, "StdWeld", ss, str, False)
            Case g_ITbl.mc_TYPE_M2
                g_XmlIO.setWldAtrbyIndx(JobIndex, m_StepNo, iCol, g_ITbl.mc_TypeNameWeld_M2, ss, str, True)
            Case "C"
                g_XmlIO.setWldAtrbyIndx(JobIndex, m_StepNo, iCol, "StdWeld", ss, str, False)
            Case "U"
                g_XmlIO.setWldAtrbyIndx(JobIndex, m_StepNo, iCol, "UpwardWeld", ss, str, False)

        End Select

    End Function

    ''' <summary>
    ''' イベントハンドラ：ペイント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub VSFlexGrid1_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles Grid1.RowPostPaint
        Dim flexCtl As System.Windows.Forms.DataGridView
        flexCtl = sender

        ' The row header text is drawn by hand in the header area, inset 2 pixels on each side and
        ' centred vertically. A header with no value is left blank.
        Dim r As Rectangle = New Rectangle(e.RowBounds.Left, e.RowBounds.Top, flexCtl.RowHeadersWidth, e.RowBounds.Height)
        r.Inflate(-2, -2)
        If flexCtl.Rows(e.RowIndex).HeaderCell.Value IsNot Nothing Then
            TextRenderer.DrawText(e.Graphics, flexCtl.Rows(e.RowIndex).HeaderCell.Value.ToString(), e.InheritedRowStyle.Font, r, e.InheritedRowStyle.ForeColor, TextFormatFlags.Default Or TextFormatFlags.VerticalCenter)
        End If
    End Sub

    Private Sub VSFlexGrid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.Click
        RenewSelect()
    End Sub

    Private Sub frmAutoWeldData_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' The display flag is set on every paint and cleared when the form closes, so it shows
        ' whether the window is open.
        g_DispCtrl.m_AutoWeldData = True
    End Sub

    Private Sub frmAutoWeldData_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        g_DispCtrl.m_AutoWeldData = False

        ' The window's position and size are saved under the form's name so they can be restored
        ' later.
        g_RegData.WindowPosLeft("frmAutoWeldData") = CStr(Me.Left)
        g_RegData.WindowPosTop("frmAutoWeldData") = CStr(Me.Top)
        g_RegData.WindowPosWidth("frmAutoWeldData") = CStr(Me.Width)
        g_RegData.WindowPosHeigth("frmAutoWeldData") = CStr(Me.Height)
    End Sub

    ''' <summary>
    ''' 溶接・バリ取りファイルを読み込む
    ''' </summary>
    Private Sub menuLoadWeldFile()
        ' M2 jobs use their own loader, and all other types use the standard weld file loader.
        If (m_Type = g_ITbl.mc_TYPE_M2) Then
            loadFromWeld_M2()
        Else
            loadFromWeldFile()
        End If
    End Sub

    ''' <summary>
    ''' 溶接・バリ取りファイルを保存する
    ''' </summary>
    Private Sub menuSaveWeldFile()
        ' Saving is split the same way as loading: M2 jobs use their own saver.
        If (m_Type = g_ITbl.mc_TYPE_M2) Then
            saveToWeld_M2()
        Else
            saveToWeldFile()
        End If
    End Sub

    ''' <summary>
    ''' ファイルバージョンチェック
    ''' </summary>
    Private Function getFileVersion(ByVal loadPath As String) As Boolean

        Try
            ' The file is read as Shift_JIS text, line by line, until the first line that contains
            ' "#Version".
            Using sr = New System.IO.StreamReader(loadPath, System.Text.Encoding.GetEncoding("Shift_JIS"))

                While Not sr.EndOfStream
                    Dim textLine As String = sr.ReadLine()
                    Dim saSplit As String() = Split(textLine, ",")
                    Dim saPt() As String
                    If textLine.Contains("#Version") Then
                        ' The third comma-separated field is split on dots into major, minor and
                        ' build numbers.
                        saPt = saSplit(2).Split(CChar("."))
                        ' Returns True when the version is 5.3.15 or above. For example, 5.3.20
                        ' and 5.4.0 give True, while 5.3.9 and 4.9.99 give False.
                        If CInt(saPt(0)) <> 5 Then
                            getFileVersion = (CInt(saPt(0)) > 5)
                            Exit Function
                        Else
                            If CInt(saPt(1)) <> 3 Then
                                getFileVersion = (CInt(saPt(1)) > 3)
                                Exit Function
                            Else
                                If (CInt(saPt(2)) < 15) Then
                                    getFileVersion = False
                                    Exit Function
                                Else
                                    getFileVersion = True
                                    Exit Function
                                End If
                            End If
                        End If
                    End If
                End While
            End Using
        Catch ex As Exception
            ' Any failure while reading or parsing, such as a missing field or a part that is not
            ' a number, counts as an unsupported version.
            getFileVersion = False
            Exit Function
        End Try

        ' A file with no "#Version" line also returns False.
        getFileVersion = False
    End Function

End Class
