''' <summary>
''' Loads the non-comment steps of the job named by jobName from the clsJobs2 singleton into a
''' six-column grid of U, V, W, J, K and L values, lets the user edit them, and writes them back to
''' the same job entries on OK. SetData fills m_Data together with two lists that share its row
''' order: m_CmdName supplies the row header text and m_JobPos gives each row's original job-list
''' index. The caller sets jobName and AxisInfo before the form loads, and AxisInfo decides which
''' columns stay editable and can take a paste. Cell validation raises m_Err and remembers the bad
''' cell, and SelectionChanged uses that cell to pull the cursor back. After OK, cAngleFlg holds the
''' value parsed from txtAngleC.
''' </summary>
Public Class frmSetPosi
    ''' <summary>
    ''' The grid height is sized for this many rows, and from this many rows upward 20 pixels of
    ''' width are added instead of 2.
    ''' </summary>
    Private Const ROW_MAX As Integer = 30

    ''' <summary>
    ''' Column names in grid order, with LabelWith giving the pixel width for each name at the same
    ''' index.
    ''' </summary>
    Private LabelName() As String = {"U", "V", "W", "J", "K", "L"}
    Private LabelWith() As Integer = {80, 80, 80, 80, 80, 80}
    ''' <summary>
    ''' Row header text for each grid row, in the same order as the rows of m_Data and the entries
    ''' of m_JobPos.
    ''' </summary>
    Private m_CmdName As List(Of String)
    Private m_Data As New DataTable
    ''' <summary>
    ''' Value of one cell copied with Ctrl+C; while it is empty, paste does nothing.
    ''' </summary>
    Private m_Copy As String = ""
    Private m_JobName As String = ""
    Private m_JobFile As String = ""
    ''' <summary>
    ''' Axis bit mask in which &amp;H20 enables column 0 (U) down to &amp;H01 for column 5 (L).
    ''' </summary>
    Private m_AxisInfo As Integer
    ''' <summary>
    ''' Set when Tab is pressed in the grid or in its edit box, and cleared by the next
    ''' CellValidating, which cancels that validation.
    ''' </summary>
    Private m_Tab As Boolean = False    ' Tabキー制御
    ''' <summary>
    ''' Raised by CellValidated for an unparsable or out-of-range cell, whose position goes into
    ''' m_RowPos and m_ColPos.
    ''' </summary>
    Private m_Err As Boolean = False
    Private m_RowPos As Integer
    Private m_ColPos As Integer
    ''' <summary>
    ''' Holds entries only for the rows that were kept, so grid row i maps back to job-list index
    ''' m_JobPos(i).
    ''' </summary>
    Private m_JobPos As List(Of Integer)  ' JobDataの行番号
    '
    '   C分割角修正 2017.09.25
    '
    Private m_CangleFix As Double

    Private Sub frmSetPosi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim clsJob As New CJobs
        Dim mskAxis As Integer
        Dim ii As Integer

        SetData()
        SetGrid()
        '
        ' 使わない軸をReadOnlyに
        '
        mskAxis = &H20
        ' The mask shifts right as ii counts up, so U tests &H20 and L tests &H01; for example,
        ' AxisInfo = &H38 leaves U, V and W editable and greys out J, K and L. This loop runs
        ' after SetGrid because the grid cells must already exist.
        For ii = 0 To 5
            If (mskAxis And m_AxisInfo) = 0 Then setColmRead(ii)
            mskAxis >>= 1
        Next
        Me.Text = My.Resources.ResourceManager.GetString("FH_SetPosi_01")
        lbl0.Text = My.Resources.ResourceManager.GetString("FH_SetPosi_04")
        lbl1.Text = My.Resources.ResourceManager.GetString("FH_SetPosi_05")
    End Sub
    Private Sub frmSetPosi_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Clears the current cell so that no cell starts out selected.
        GridView.CurrentCell = Nothing
    End Sub

    Public Property jobName As String
        Get
            Return m_JobName
        End Get
        Set(value As String)
            m_JobName = value
        End Set
    End Property
    Public Property jobFile As String
        Get
            Return m_JobFile
        End Get
        Set(value As String)
            m_JobFile = value
        End Set
    End Property
    ''' <summary>
    ''' Read after OK, this gives the C angle parsed from txtAngleC; before that it holds whatever
    ''' the caller set.
    ''' </summary>
    Public Property cAngleFlg As Double
        Get
            Return m_CangleFix
        End Get
        Set(value As Double)
            m_CangleFix = value
        End Set
    End Property
    Public Property AxisInfo As Integer
        Get
            Return m_AxisInfo
        End Get
        Set(value As Integer)
            m_AxisInfo = value
        End Set
    End Property

    Private Sub SetData()
        Dim clsJob As clsJobs2 = clsJobs2.Instance
        Dim row As System.Data.DataRow
        Dim JobPosi As Integer
        Dim JobCount As Integer
        Dim i As Integer
        Dim dat As clsJobs2.JobData = Nothing
        Dim sTmp As String

        ' Gets the start index and the entry count of the named job in the job list.
        clsJob.GetListPos(m_JobName, JobPosi, JobCount)
        m_Data.Clear()
        m_CmdName = New List(Of String)
        m_CmdName.Clear()
        For i = 0 To LabelName.Length - 1
            m_Data.Columns.Add(LabelName(i))
        Next
        m_JobPos = New List(Of Integer)
        For i = 0 To JobCount - 1
            ' A new row is made before the skip checks, and a skipped entry's row is never added.
            row = m_Data.NewRow
            clsJob.GetList(JobPosi + i, dat)
            ' Entries with att 20 or FuncNo 0 get no grid row, so the grid can have fewer rows
            ' than JobCount.
            If dat.att = 20 Then Continue For   ' コメント
            If dat.FuncNo = 0 Then Continue For   ' コメント

            ' Header text is the step number right-aligned in four characters, then the command
            ' name, then " P" when att is 10; for example, stppnt 12 gives "  12 " followed by the
            ' name.
            sTmp = String.Format("{0,4}", dat.stppnt)
            sTmp = sTmp & " " & clsCmdName.GetCmdName(dat.FuncNo, dat.TypeNo)
            If dat.att = 10 Then sTmp &= " P"
            m_CmdName.Add(sTmp)

            row(0) = dat.u
            row(1) = dat.v
            row(2) = dat.w
            row(3) = dat.j
            row(4) = dat.k
            row(5) = dat.l
            m_Data.Rows.Add(row)
            m_JobPos.Add(JobPosi + i)
        Next
    End Sub

    Private Sub SetGrid()
        Dim GridWith As Integer = 0
        Dim i, j As Integer
        '
        '   左上のコーナーセルに項目名を表示
        '
        GridView.TopLeftHeaderCell.Value = "CMD"
        '
        '   左端の項目名幅をCMDに合わせる
        '
        GridView.RowHeadersWidth = 140
        GridView.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        '
        '   フォーム幅の算出
        '
        For i = 0 To LabelName.Length - 1
            GridWith += LabelWith(i)
        Next
        ' Six columns of 80 pixels plus the 140-pixel header give 622 pixels below ROW_MAX rows
        ' and 640 pixels at or above it.
        If m_CmdName.Count < ROW_MAX Then
            GridView.Width = GridWith + 2 + GridView.RowHeadersWidth
        Else
            GridView.Width = GridWith + 20 + GridView.RowHeadersWidth
        End If

        Call SetDgvAutoNon(GridView)

        ' Binding creates the grid rows, so the alignment and header loops below must follow it.
        GridView.DataSource = m_Data
        '
        '   値の右寄せ設定
        '
        For i = 0 To m_CmdName.Count - 1
            For j = 0 To LabelName.Length - 1
                GridView.Rows(i).Cells(j).Style.Alignment = DataGridViewContentAlignment.MiddleRight
            Next
        Next
        '
        '   列の幅設定
        '
        For i = 0 To LabelName.Length - 1
            GridView.Columns(i).Width = LabelWith(i)
        Next
        ' Sets the grid height to ROW_MAX rows plus the column header height, and turns off
        ' sorting and adding rows so that row order keeps matching m_JobPos.
        Call SetDgvComm(GridView, LabelName.Length)
        '
        '項目名（座標点、補間関数）
        '
        GridView.RowTemplate.HeaderCell = New DataGridViewRowHeaderCell
        For i = 0 To m_CmdName.Count - 1
            GridView.Rows(i).HeaderCell.Value = m_CmdName(i)
        Next
    End Sub

    Private Sub SetDgvAutoNon(ByRef dgv As DataGridView)
        dgv.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        dgv.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        dgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
    End Sub

    Private Sub SetDgvComm(ByRef dgv As DataGridView, ByVal Col As Integer)
        Dim height As Integer
        Dim i As Integer

        dgv.AllowUserToResizeColumns = False
        dgv.AllowUserToResizeRows = False
        For i = 0 To Col - 1
            dgv.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            dgv.Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next
        ' Height is measured from the first row; for example, a 22-pixel row and a 25-pixel header
        ' give 22 * 30 + 25 = 685.
        height = dgv.Rows(0).Height
        dgv.Height = height * ROW_MAX + dgv.Columns(0).HeaderCell.Size.Height
        dgv.AllowUserToAddRows = False
        dgv.AutoGenerateColumns = False
    End Sub

    ''' <summary>
    ''' Makes one column read-only and grey on every row; it only affects the display, and paste
    ''' checks axisChk on its own.
    ''' </summary>
    Private Sub setColmRead(ByVal colum As Integer)
        Dim i As Integer
        For i = 0 To m_Data.Rows.Count - 1
            GridView.Rows(i).Cells(colum).ReadOnly = True
            GridView.Rows(i).Cells(colum).Style.BackColor = Color.LightGray
        Next
    End Sub

    Private Sub GridView_EdCntlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) _
     Handles GridView.EditingControlShowing
        Dim dgv As DataGridView = CType(sender, DataGridView)
        Dim tb As DataGridViewTextBoxEditingControl = CType(e.Control, DataGridViewTextBoxEditingControl)

        '関連するイベントハンドラを一旦削除
        RemoveHandler tb.KeyPress, AddressOf dataGridViewTextBox_KeyPress
        ' The handlers are removed before being added, so an edit box that is shown again keeps a
        ' single subscription instead of stacking duplicates.
        AddHandler tb.KeyPress, AddressOf dataGridViewTextBox_KeyPress
        RemoveHandler tb.PreviewKeyDown, AddressOf Grid_PreviewKeyDown
        AddHandler tb.PreviewKeyDown, AddressOf Grid_PreviewKeyDown
    End Sub

    Private Sub dataGridViewTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim tb As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
        Dim keyval As Integer
        Dim st As Integer

        ' Backspace, '-', '.' and the digits 0 to 9 pass through, and every other character is
        ' swallowed; the position of '-' or '.' is not checked here, so malformed text is left for
        ' the parse in CellValidated.
        keyval = Asc(e.KeyChar)
        st = 0

        'BackSpqce時は事前処理をすり抜ける
        If keyval = Keys.Back Then Exit Sub
        'マイナス符号
        If e.KeyChar = "-"c Then Exit Sub
        'ドット符号
        If e.KeyChar = "."c Then Exit Sub

        'Backspace, マイナス符号、ドット符号 以外の時、0～9であるか調べる
        If e.KeyChar < "0"c Or e.KeyChar > "9"c Then
            e.Handled = True
        End If
    End Sub

    Private Sub Grid_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        ' Records a Tab pressed while a cell is being edited, for CellValidating to act on.
        If e.KeyCode = Keys.Tab Then
            m_Tab = True
        End If
    End Sub

    Private Sub GridView_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView.KeyDown
        Dim sMsg As String

        If e.KeyCode = Keys.Tab Then
            m_Tab = True
        End If
        ' Copy works only with a single selected cell; with more than one, a warning is shown and
        ' nothing is copied.
        If e.Control And e.KeyCode = Keys.C Then
            If GridView.SelectedCells.Count > 1 Then
                sMsg = My.Resources.ResourceManager.GetString("FH_SetPosi_03")
                MessageBox.Show(sMsg, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            Else
                GetCopy()
            End If
        End If
        If e.Control And e.KeyCode = Keys.V Then
            SetPaste()
        End If
    End Sub

    Private Sub GetCopy()
        Dim irow As Integer
        Dim jcol As Integer

        If GridView.SelectedCells.Count > 0 Then
            irow = GridView.CurrentCell.RowIndex
            jcol = GridView.CurrentCell.ColumnIndex
            m_Copy = GridView(jcol, irow).Value
        End If
    End Sub

    Private Sub SetPaste()
        Dim num As Integer
        Dim ii As Integer
        Dim col, row As Integer

        If String.IsNullOrEmpty(m_Copy) Then Exit Sub
        num = GridView.SelectedCells.Count
        ' Pastes the copied value into every selected cell whose column is enabled in AxisInfo,
        ' and skips the rest.
        For ii = 0 To num - 1
            col = GridView.SelectedCells(ii).ColumnIndex
            row = GridView.SelectedCells(ii).RowIndex
            If axisChk(col) Then
                GridView(col, row).Value = m_Copy
            End If
        Next
    End Sub

    Private Sub GridView_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles GridView.SelectionChanged
        Dim dgv As DataGridView = CType(sender, DataGridView)
        Dim currRow As Integer
        Dim currCol As Integer

        If dgv.CurrentCell Is Nothing Then Exit Sub
        currRow = dgv.CurrentCell.RowIndex
        currCol = dgv.CurrentCell.ColumnIndex
        ' After a failed validation, moves the current cell back to the failed cell once and then
        ' clears m_Err.
        If m_Err Then
            If (m_RowPos <> currRow) Or (m_ColPos <> currCol) Then
                dgv.CurrentCell = dgv(m_ColPos, m_RowPos)
            End If
            m_Err = False
        End If
    End Sub

    Private Sub GridView_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
     Handles GridView.CellValidated
        Dim irow As Integer, jcol As Integer
        Dim dgv As DataGridView = CType(sender, DataGridView)
        Dim value As Double

        irow = e.RowIndex
        jcol = e.ColumnIndex

        ' An emptied cell becomes "0.00" before it is parsed.
        If String.IsNullOrEmpty(dgv(jcol, irow).FormattedValue) = True Then
            dgv(jcol, irow).Value = "0.00"
        End If
        If Not Double.TryParse(dgv(jcol, irow).FormattedValue, value) Then
            m_RowPos = e.RowIndex
            m_ColPos = e.ColumnIndex
            m_Err = True
        Else     ' 書式は正しい
            ' The range -360 to 360 is inclusive, so -360 passes and 360.01 sets m_Err.
            If value >= -360 And value <= 360 Then Exit Sub
            If value > 360 Then m_Err = True
            If value < -360 Then m_Err = True
            If m_Err Then
                m_RowPos = e.RowIndex
                m_ColPos = e.ColumnIndex
            End If
        End If
    End Sub

    Private Sub GridView_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) _
        Handles GridView.CellValidating
        ' A Tab cancels one validation, which keeps the cell in edit, and the flag is reset so the
        ' next validation runs normally.
        If m_Tab Then
            m_Tab = False
            e.Cancel = True
        Else
        End If
    End Sub

    Private Function axisChk(ByVal colum As Integer) As Boolean
        Dim mskAxis As Integer

        ' Uses the same bit mapping as the loop in Load; for example, column 2 (W) tests &H08.
        mskAxis = &H20
        mskAxis >>= colum
        If (m_AxisInfo And mskAxis) = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        ' Saving is blocked while m_Err is set, and also when txtAngleC does not parse; in both
        ' cases the form stays open with no message.
        If m_Err Then Exit Sub
        Dim clsJob As clsJobs2 = clsJobs2.Instance
        Dim JobCount As Integer
        Dim dat As clsJobs2.JobData = Nothing
        Dim i As Integer

        Dim cAngle As Double
        If Not Double.TryParse(txtAngleC.Text, cAngle) Then Exit Sub
        JobCount = m_JobPos.Count
        ' Each grid row is written back to the job entry it came from, fetched first so that
        ' fields other than the six axes are kept.
        For i = 0 To JobCount - 1
            clsJob.GetList(m_JobPos(i), dat)
            '"U", "V", "W", "J", "K", "L"}
            dat.u = m_Data.Rows(i)(0)
            dat.v = m_Data.Rows(i)(1)
            dat.w = m_Data.Rows(i)(2)
            dat.j = m_Data.Rows(i)(3)
            dat.k = m_Data.Rows(i)(4)
            dat.l = m_Data.Rows(i)(5)
            clsJob.SetList(m_JobPos(i), dat)
        Next
        ' The C angle is stored only after every row has been written back.
        m_CangleFix = cAngle            ' 2017.09.25
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
