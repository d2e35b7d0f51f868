' Edits the weld trajectory points of one job step in a grid, where each row holds a command, a
' register number and a weld flag. On load it reads the point count and each point's values from
' g_XmlIO for the job and step set through JobNo and stepNo. The PAT_ICHIGET attribute decides
' whether ButGetPos is enabled, and that state switches every later step between teaching
' positions through the posInfoM2 object and checking registers against frmAutoJobWindow. OK runs
' a fixed chain of checks on the filled rows, rewrites the step's point data, then hands over to
' frmAutoWeldData and closes this form when that one closes. m_Edit tracks unsaved changes for the
' prompt on closing.
Option Explicit On

Public Class frmTraject_M2

#Region " Class variable "
    '表示位置
    Private Const COLUM As Integer = 3
    ''' <summary>
    ''' COLUM is the number of grid columns. ROWS is the row count the grid keeps as a minimum, and
    ''' DgvSize sizes the grid height for ROWS rows plus the header.
    ''' </summary>
    Private Const ROWS As Integer = 10
    ''' <summary>
    ''' Upper limit for ButAdd; DgvSize also adds this value to the grid width in pixels.
    ''' </summary>
    Public Const MAX_ROWS As Integer = 20
    ''' <summary>
    ''' Register numbers 1 to 199 are accepted by RegNoCheck and RegMove; 0 or 200 are rejected.
    ''' </summary>
    Private Const MIN_REGNO As Integer = 1
    Private Const MAX_REGNO As Integer = 199

    ''' <summary>
    ''' An empty weld cell means no weld and is saved as "0"; any non-empty weld cell is saved as
    ''' "1" and loaded back as WELD_2.
    ''' </summary>
    Private Const WELD_1 As String = ""
    Private Const WELD_2 As String = "weld"
    ''' <summary>
    ''' Suffix for row header labels: row index 0 is labelled "1" followed by this text.
    ''' </summary>
    Private m_PointStr As String = ""
    ''' <summary>
    ''' The three command texts; array position plus one is the code stored under HOKAN_M2 (m_Cmd(0)
    ''' is "1", m_Cmd(2) is "3"). Filled by SetItemText, which must run before initDgv fills the
    ''' command combo column.
    ''' </summary>
    Private m_Cmd(2) As String

    Private m_JobNo As Integer
    Private m_Step As Integer
    ''' <summary>
    ''' Resolved from m_JobNo in SetData and used by every XML read and write afterwards.
    ''' </summary>
    Private m_JobIndex As Integer
    Private m_Weld2Pos As clsWeldPos_M2
    ''' <summary>
    ''' Row index last handled by RowEnter; Load sets it to -1 so the next row entry always
    ''' refreshes the mark.
    ''' </summary>
    Private m_SelInd As Integer
    ''' <summary>
    ''' Dirty flag: set by adding or deleting rows and by starting any cell edit; cleared on load
    ''' and after OK; checked in FormClosing.
    ''' </summary>
    Private m_Edit As Boolean
#End Region


#Region " Propatiy "
    ''' <summary>
    ''' Backing field for Instance.
    ''' </summary>
    Private Shared _instance As frmTraject_M2

    ''' <summary>
    ''' A new form is created only when none exists or the previous one has been disposed; otherwise
    ''' the same form, with its grid and flags, is returned.
    ''' </summary>
    Public Shared ReadOnly Property Instance() As frmTraject_M2
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New frmTraject_M2()
            End If
            Return _instance
        End Get
    End Property

    ''' <summary>
    ''' JobNo, stepNo and posInfoM2 are read during Load, so they must be set before the form is
    ''' shown.
    ''' </summary>
    Public Property JobNo() As Integer
        Set(ByVal Value As Integer)
            m_JobNo = Value
        End Set
        Get
            Return m_JobNo
        End Get
    End Property

    Public Property stepNo() As Integer
        Set(ByVal Value As Integer)
            m_Step = Value
        End Set
        Get
            Return m_Step
        End Get
    End Property

    ''' <summary>
    ''' Holds the taught positions per grid row; it is used only while ButGetPos is enabled.
    ''' </summary>
    Public Property posInfoM2() As clsWeldPos_M2
        Set(ByVal Value As clsWeldPos_M2)
            m_Weld2Pos = Value
        End Set
        Get
            Return m_Weld2Pos
        End Get
    End Property

    ''' <summary>
    ''' Valid only after Load has run SetData.
    ''' </summary>
    Public ReadOnly Property JobIndx() As Integer
        Get
            Return m_JobIndex
        End Get
    End Property

    Public Property Edit() As Boolean
        Set(ByVal Value As Boolean)
            m_Edit = Value
        End Set
        Get
            Return m_Edit
        End Get
    End Property

#End Region

#Region "Form Function"

    ''' <summary>
    ''' Order matters: SetItemText fills m_Cmd and m_PointStr used by initDgv, initDgv creates the
    ''' ten rows SetData extends, and SetData sets m_JobIndex that SetFrmEtc reads.
    ''' </summary>
    Private Sub frmTraject_M2_Load(sender As Object, e As EventArgs) Handles Me.Load

        '画面情報クリア

        m_Edit = False

        'ITEM　設定
        SetItemText()

        '作業点Grid初期化
        initDgv()


        'データセット
        SetData()

        'その他設定
        SetFrmEtc()

        'show initial
        If ButGetPos.Enabled Then   'ウインドウ教示
            ' Selecting row 0 raises RowEnter; with m_SelInd at -1 the index differs, so the mark
            ' in the job window is refreshed.
            If m_Weld2Pos.GetPosCnt <> 0 Then
                m_SelInd = -1
                GridView.Rows(0).Selected = True
            End If
        End If

        ' Flag stays True while this form is open and is reset in FormClosed.
        g_DispCtrl.m_Traject_M2 = True
    End Sub

    'Item表示テキスト編集
    Private Sub SetItemText()
        Me.Text = My.Resources.ResourceManager.GetString(("FA_Traject_M2_01")) & My.Resources.ResourceManager.GetString(("FA_Traject_M2_02"))

        Me.GroupBox1.Text = My.Resources.ResourceManager.GetString(("FA_Traject_M2_03"))
        Me.GroupBox2.Text = My.Resources.ResourceManager.GetString(("FA_Traject_M2_06"))
        Me.RadioButton3.Text = My.Resources.ResourceManager.GetString(("FA_Traject_M2_07"))
        Me.RadioButton4.Text = My.Resources.ResourceManager.GetString(("FA_Traject_M2_08"))

        m_PointStr = My.Resources.ResourceManager.GetString(("FA_Traject_M2_09"))

        ' Command texts in the order of their stored codes 1, 2, 3.
        m_Cmd(0) = My.Resources.ResourceManager.GetString(("FA_Traject_M2_16"))
        m_Cmd(1) = My.Resources.ResourceManager.GetString(("FA_Traject_M2_17"))
        m_Cmd(2) = My.Resources.ResourceManager.GetString(("FA_Traject_M2_18"))

    End Sub

    '作業点Grid初期化
    Private Sub initDgv()
        Dim i As Integer
        ' Widths of the command, register and weld columns, summed again in DgvSize.
        Dim colSize(2) As Integer
        colSize = {80, 50, 80}

        '行ヘッダ追加
        GridView.RowTemplate.HeaderCell = New myGridViewRowHeaderM2
        'グリッド左ヘッダ
        GridView.TopLeftHeaderCell.Value = ""
        'グリッド表示設定
        GridView.RowHeadersWidth = 80
        GridView.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

        '列ヘッダーテキスト
        Dim hname(2) As String
        hname(0) = My.Resources.ResourceManager.GetString(("FA_Traject_M2_10")) '"Cmd"
        hname(1) = My.Resources.ResourceManager.GetString(("FA_Traject_M2_11")) '"レジ"
        hname(2) = My.Resources.ResourceManager.GetString(("FA_Traject_M2_12")) '"溶接条件"


        '動作
        Dim cmdcol As New DataGridViewComboBoxColumn()
        For i = 0 To m_Cmd.Length - 1
            cmdcol.Items.Add(m_Cmd(i))  '"ｱｰｸｵﾝ", "ｱｰｸｵﾌ", "溶接区間"
        Next
        cmdcol.Name = hname(0)
        ' Column indexes are fixed from here on: 0 is the command combo, 1 the register text
        ' column added below, 2 the weld combo; all other code addresses cells by these indexes.
        GridView.Columns.Insert(0, cmdcol)
        cmdcol.DisplayStyleForCurrentCellOnly = True

        GridView.Columns.Add(hname(1), hname(1))

        '溶接条件
        Dim coltgl As New DataGridViewComboBoxColumn()
        ' The weld combo only offers WELD_2 or the empty value.
        Dim hokanItem As String() = {WELD_2, WELD_1}
        For i = 0 To hokanItem.Length - 1
            coltgl.Items.Add(hokanItem(i))
        Next
        coltgl.Name = hname(2)
        GridView.Columns.Insert(2, coltgl)
        coltgl.DisplayStyleForCurrentCellOnly = True

        'データ初期化
        Dim i_Data() As String = {"", "", ""}
        Dim m_ptNo As String
        ' Ten empty rows labelled "1" to "10" with the suffix, register cells right-aligned.
        For i = 0 To 9
            GridView.Rows.Add(i_Data)
            m_ptNo = CStr(i + 1) & m_PointStr
            GridView.Rows(i).HeaderCell.Value = m_ptNo

            GridView.Rows(i).Cells(1).Style.Alignment = DataGridViewContentAlignment.MiddleRight
        Next

        ' Rows are only added or removed through ButAdd and ButDel.
        GridView.AllowUserToAddRows = False 'Grid制御　追加無し
        GridView.AllowUserToDeleteRows = False 'Grid制御　削除無し
        For i = 0 To COLUM - 1
            GridView.Columns(i).Width = colSize(i)
            GridView.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            GridView.Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter   'ヘッダーテキスト位置
        Next
        GridView.AllowUserToResizeColumns = False
        GridView.AllowUserToResizeRows = False
        DgvSize()

    End Sub

    ' Gridサインズ設定
    Private Sub DgvSize()
        ' Width is the row header plus the three column widths plus MAX_ROWS: 80 + 80 + 50 + 80 +
        ' 20 = 310. Height is one row height times eleven (ten rows and the header) plus 2.
        Dim GridWidth As Integer = 0
        Dim GridHight As Integer = 0

        GridWidth = GridView.RowHeadersWidth
        For i As Integer = 0 To COLUM - 1
            GridWidth += GridView.Columns(i).Width
        Next
        GridHight = GridView.Rows(0).Height * (ROWS + 1)

        GridView.Width = GridWidth + MAX_ROWS
        GridView.Height = GridHight + 2
    End Sub

    'データセット
    Private Sub SetData()

        'Indexの取得
        m_JobIndex = g_XmlIO.GetJobIndexByNumber(m_JobNo)

        '点数読込
        Dim t_Str As String
        ' The stored point count; zero or less leaves the ten empty rows from initDgv.
        t_Str = g_XmlIO.GetInstAttribute(m_JobIndex, m_Step, g_DbList.PAT_TENSUU.Atr)
        Dim tensuu As Integer
        tensuu = CInt(t_Str)

        If tensuu <= 0 Then Exit Sub

        '点数行 追加
        Dim Index As Integer
        Dim i_Data() As String = {"", "", ""}
        Dim m_ptNo As String
        ' Rows beyond the first ten are added here, e.g. a count of 13 adds indexes 10 to 12
        ' labelled "11" to "13".
        If tensuu > ROWS Then
            For Index = ROWS To tensuu - 1
                GridView.Rows.Add(i_Data)
                m_ptNo = CStr(Index + 1) & m_PointStr
                GridView.Rows(Index).HeaderCell.Value = m_ptNo
                GridView.Rows(Index).Cells(1).Style.Alignment = DataGridViewContentAlignment.MiddleRight
            Next
        End If

        For Index = 0 To tensuu - 1
            SetDataCol(Index)
        Next

    End Sub

    ''' <summary>
    ''' Fills one grid row from the stored point: command code, register number and weld flag.
    ''' </summary>
    Private Sub SetDataCol(ByVal index As Integer)
        Dim val As String
        Dim Regst As Integer
        Dim weld As Integer

        '動作
        val = g_XmlIO.getWeldPosIndx(m_JobIndex, m_Step, index, g_ITbl.HOKAN_M2)
        ' Code "2" gives m_Cmd(1); a code outside 1 to 3 raises an index exception that the Catch
        ' turns into an empty command cell.
        Regst = CInt(val)
        Try
            val = m_Cmd(Regst - 1)
        Catch ex As Exception
            val = ""
        End Try
        GridView.Rows(index).Cells(0).Value = val

        'レジスタNo
        val = g_XmlIO.getWeldPosIndx(m_JobIndex, m_Step, index, g_ITbl.REGST_M2)
        GridView.Rows(index).Cells(1).Value = val

        '溶接条件
        val = g_XmlIO.getWeldPosIndx(m_JobIndex, m_Step, index, g_ITbl.WELD_M2)
        weld = CInt(val)
        If weld = 0 Then
            val = WELD_1
        Else
            val = WELD_2
        End If
        GridView.Rows(index).Cells(2).Value = val

    End Sub

    'その他設定(ROBOT,変位器等)
    Private Sub SetFrmEtc()
        ' PAT_ICHIGET 0 shows text 04 and enables ButGetPos, otherwise text 05 and disabled.
        ' PAT_REVERSE 0 checks RadioButton3, otherwise RadioButton4; SetTraject writes it back the
        ' same way.
        Dim val As String
        Dim cnd As Integer
        val = g_XmlIO.GetInstAttribute(m_JobIndex, m_Step, g_DbList.PAT_ICHIGET.Atr)
        cnd = CInt(val)
        If cnd = 0 Then
            Label1.Text = My.Resources.ResourceManager.GetString(("FA_Traject_M2_04"))
            ButGetPos.Enabled = True
        Else
            Label1.Text = My.Resources.ResourceManager.GetString(("FA_Traject_M2_05"))
            ButGetPos.Enabled = False
        End If

        'データの取得
        val = g_XmlIO.GetInstAttribute(m_JobIndex, m_Step, g_DbList.PAT_REVERSE.Atr)
        cnd = CInt(val)
        If cnd = 0 Then
            RadioButton3.Checked = True
            RadioButton4.Checked = False
        Else
            RadioButton3.Checked = False
            RadioButton4.Checked = True
        End If

    End Sub
#End Region

#Region "Grid Control"
    'Grid行追加
    Private Sub ButAdd_Click(sender As Object, e As EventArgs) Handles ButAdd.Click
        ' Adds one empty, labelled row at the end unless the grid already has MAX_ROWS rows.
        Dim Index As Integer
        Dim i_Data() As String = {"", "", ""}
        Dim m_ptNo As String

        ' The count before adding is the index of the new row.
        Index = GridView.Rows.Count

        If Index >= MAX_ROWS Then
            Exit Sub
        End If
        m_Edit = True

        GridView.Rows.Add(i_Data)
        m_ptNo = CStr(Index + 1) & m_PointStr

        GridView.Rows(Index).HeaderCell.Value = m_ptNo
        GridView.Rows(Index).Cells(1).Style.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Scrolls so the new last row is visible.
        GridView.FirstDisplayedScrollingRowIndex = GridView.Rows.Count - 1

    End Sub

    'Grid行削除
    Private Sub ButDel_Click(sender As Object, e As EventArgs) Handles ButDel.Click
        ' Removes the current row, or only clears it when it is the last row, then tops the grid
        ' up to ROWS rows and renumbers the headers.
        If GridView.SelectedCells.Count <= 0 Then Exit Sub

        Dim RowPos As Integer = GridView.CurrentCell.RowIndex

        If RowPos = GridView.RowCount - 1 Then
            '最終行の場合クリア
            GridView.Rows(RowPos).Cells(0).Value = ""
            GridView.Rows(RowPos).Cells(1).Value = ""
            GridView.Rows(RowPos).Cells(2).Value = ""
        Else
            GridView.Rows.RemoveAt(RowPos)
        End If

        m_Edit = True

        Dim i_Data() As String = {"", "", ""}
        ' A single Add suffices because at most one row was removed.
        If GridView.Rows.Count < ROWS Then GridView.Rows.Add(i_Data)

        'データ初期化
        Dim m_ptNo As String

        ' Rows below RowPos shifted up, so they are renumbered: deleting index 3 relabels the
        ' former "5" row as "4".
        For i As Integer = RowPos To GridView.Rows.Count - 1
            m_ptNo = CStr(i + 1) & m_PointStr
            GridView.Rows(i).HeaderCell.Value = m_ptNo
            GridView.Rows(i).Cells(1).Style.Alignment = DataGridViewContentAlignment.MiddleRight
        Next

        ' Keeps the position list aligned with the rows; DeletPos is called even when the last row
        ' was only cleared.
        If ButGetPos.Enabled Then
            m_Weld2Pos.DeletPos(RowPos)

            If g_DispCtrl.m_AutoJobWindow Then
                frmAutoJobWindow.Instance.RenewMarkTeachPosition(0)
            End If
        End If

    End Sub

    'ComboBox Item指定
    Private Sub GridView_EditingCntlShowing(ByVal sender As Object _
                , ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) _
                Handles GridView.EditingControlShowing
        ' Starting any edit marks the form dirty, even if the value ends unchanged.
        m_Edit = True

        ' The combo editing control is shared between cells and columns, so the command handler
        ' is detached every time and attached again only where it is wanted below.
        Dim ecb As DataGridViewComboBoxEditingControl = TryCast(e.Control, DataGridViewComboBoxEditingControl)
        If ecb IsNot Nothing Then RemoveHandler ecb.SelectedIndexChanged, AddressOf GridViewCombCmd

        ' The weld column needs no handler.
        If GridView.CurrentCell.ColumnIndex = 2 Then Exit Sub
        If GridView.CurrentCell.ColumnIndex = 0 Then
            Dim cb As DataGridViewComboBoxEditingControl = _
                    CType(e.Control, DataGridViewComboBoxEditingControl)
            ' A command cell that already holds a value gets no handler, so only the first choice
            ' on an empty command cell sets the weld cell to WELD_2 through GridViewCombCmd.
            If cb.SelectedIndex <> -1 Then Exit Sub

            ' Removing before adding keeps the reused editing control from getting the handler
            ' twice.
            RemoveHandler cb.SelectedIndexChanged, AddressOf GridViewCombCmd
            AddHandler cb.SelectedIndexChanged, AddressOf GridViewCombCmd
        Else
            ' The register column gets the digit-only key filter.
            Dim tb As DataGridViewTextBoxEditingControl = _
                    CType(e.Control, DataGridViewTextBoxEditingControl)
            '作業制限 追加　Start 2014/05/15
            RemoveHandler tb.KeyPress, AddressOf GridViewTextBox_KeyPress
            AddHandler tb.KeyPress, AddressOf GridViewTextBox_KeyPress
        End If

    End Sub

    ''' <summary>
    ''' Backspace (code 8) passes; any other character outside "0" to "9" is marked Handled and is
    ''' not inserted.
    ''' </summary>
    Private Sub GridViewTextBox_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim KeyChar As Integer
        KeyChar = Asc(e.KeyChar)
        'backspace は、入力を許可する
        If KeyChar = 8 Then
            Exit Sub
        End If
        '0～9(0x30～0x39)以外の時は、イベントをキャンセル
        If e.KeyChar < "0"c Or e.KeyChar > "9"c Then
            e.Handled = True
        End If
    End Sub

#End Region

#Region " Button Event "

    'OK(Accept)ボタン処理
    Private Sub ButtonOk_Click(sender As Object, e As EventArgs) Handles ButtonOk.Click
        ' Validates the grid, writes it to the step, propagates the dirty state, then opens the
        ' weld data form.
        Dim endRow As Integer = -1
        Dim retBool As Boolean

        'データチェック
        retBool = SetCheck(endRow)
        If Not retBool Then
            Exit Sub
        End If

        '教示データに反映
        retBool = SetTraject(endRow)

        ' The job list is marked edited before m_Edit is cleared.
        If m_Edit Then
            frmAutoJobList.Instance.g_bEditJob = True
        End If

        ' Clearing here means the close triggered when the weld form closes does not prompt.
        m_Edit = False

        WeldShow()

    End Sub

    ''' <summary>
    ''' Runs the checks in a fixed order and stops at the first failure with its message. CmdCheck
    ''' sets endRow for all later checks, and ArcCheck ensures every m_Cmd(1) row has a next row
    ''' before ArcWeldCheck reads it. The last, mode-dependent check's result is returned.
    ''' </summary>
    Private Function SetCheck(ByRef endRow As Integer) As Boolean
        Dim mStr As String = ""
        Dim retBool As Boolean

        retBool = CmdCheck(endRow)
        ' endRow -1 means no row has a command at all.
        If endRow = -1 Then
            mStr = My.Resources.ResourceManager.GetString(("FA_Traject_M2_19"))
            MessageBox.Show(mStr, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (False)
        End If
        If Not retBool Then
            mStr = My.Resources.ResourceManager.GetString(("FA_Traject_M2_20"))
            MessageBox.Show(mStr, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (False)
        End If

        retBool = ItemCheck(endRow)
        If Not retBool Then
            mStr = My.Resources.ResourceManager.GetString(("FA_Traject_M2_26"))
            MessageBox.Show(mStr, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (False)
        End If

        retBool = RegCheck(endRow)
        If Not retBool Then
            mStr = My.Resources.ResourceManager.GetString(("FA_Traject_M2_21"))
            MessageBox.Show(mStr, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (False)
        End If

        retBool = RegNoCheck(endRow)
        If Not retBool Then
            mStr = My.Resources.ResourceManager.GetString(("FA_Traject_M2_22"))
            MessageBox.Show(mStr, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (False)
        End If

        retBool = ArcCheck(endRow)
        If Not retBool Then
            mStr = My.Resources.ResourceManager.GetString(("FA_Traject_M2_23"))
            MessageBox.Show(mStr, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (False)
        End If

        retBool = WeldCheck(endRow)
        If Not retBool Then
            mStr = My.Resources.ResourceManager.GetString(("FA_Traject_M2_24"))
            MessageBox.Show(mStr, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (False)
        End If

        retBool = ArcWeldCheck(endRow)
        If Not retBool Then
            mStr = My.Resources.ResourceManager.GetString(("FA_Traject_M2_24"))
            MessageBox.Show(mStr, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (False)
        End If


        retBool = WeldCntCheck(endRow)
        If Not retBool Then
            mStr = My.Resources.ResourceManager.GetString(("FA_Traject_M2_25"))
            MessageBox.Show(mStr, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (False)
        End If

        retBool = WeldArc(endRow)
        If Not retBool Then
            mStr = My.Resources.ResourceManager.GetString(("FA_Traject_M2_30"))
            MessageBox.Show(mStr, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (False)
        End If

        'show check msg
        Dim errNo As String = ""
        ' With ButGetPos enabled every row needs a taught position; otherwise every register must
        ' be taught in frmAutoJobWindow. The message lists the failing rows.
        If ButGetPos.Enabled Then
            retBool = posCheck(endRow, errNo)
            If Not retBool Then
                mStr = My.Resources.ResourceManager.GetString(("FA_Traject_M2_27"))
                mStr += vbCrLf & errNo
                MessageBox.Show(mStr, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            retBool = JobRegCheck(endRow, errNo)
            If Not retBool Then
                mStr = My.Resources.ResourceManager.GetString(("FA_Traject_M2_28"))
                mStr += vbCrLf & errNo
                MessageBox.Show(mStr, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

        Return retBool

    End Function

    'コマンド登録チェック
    Private Function CmdCheck(ByRef endRow As Integer) As Boolean
        ' endRow becomes the last row with a command, then every row up to it must have one.
        ' Commands in rows 0, 1 and 3 give endRow 3 and fail at row 2, so message 20 appears
        ' rather than 19.
        Dim i As Integer
        'Grid行設定
        Dim GridRowCnt As Integer = GridView.Rows.Count


        endRow = -1
        For i = 0 To GridRowCnt - 1
            If GridView.Rows(i).Cells(0).Value <> "" Then
                endRow = i
            End If
        Next

        If endRow = -1 Then
            Return False
        Else

            For i = 0 To endRow
                If GridView.Rows(i).Cells(0).Value = "" Then
                    Return False
                End If
            Next
        End If
        Return True

    End Function

    'レジスト設定チェック
    Private Function RegCheck(ByVal endRow As Integer) As Boolean
        ' Every row up to endRow must have a register value.
        Dim i As Integer
        'レジスト確認
        For i = 0 To endRow
            If GridView.Rows(i).Cells(1).Value = "" Then
                Return False
            End If
        Next
        Return True
    End Function

    'レジスト範囲確認
    Private Function RegNoCheck(ByVal endRow As Integer) As Boolean
        ' Register text is converted with CInt and must lie in MIN_REGNO to MAX_REGNO.
        Dim iData As Integer

        For i As Integer = 0 To endRow
            iData = CInt(GridView.Rows(i).Cells(1).Value)
            If iData < MIN_REGNO Or iData > MAX_REGNO Then
                Return False
            End If
        Next
        Return True

    End Function

    'アークコマンド確認
    Private Function ArcCheck(ByVal endRow As Integer) As Boolean
        ' Each m_Cmd(1) must be followed by m_Cmd(2), and each m_Cmd(2) preceded by m_Cmd(1). Rows
        ' m_Cmd(0), m_Cmd(1), m_Cmd(2) pass; m_Cmd(2) in row 0 fails.
        Dim cntRow As Integer = GridView.Rows.Count

        For i As Integer = 0 To endRow
            If GridView.Rows(i).Cells(0).Value = m_Cmd(1) Then
                If i + 1 >= cntRow Then
                    '最後のライン
                    Return (False)
                End If

                If GridView.Rows(i + 1).Cells(0).Value <> m_Cmd(2) Then
                    Return (False)
                End If
            End If

            If GridView.Rows(i).Cells(0).Value = m_Cmd(2) Then
                If i - 1 < 0 Then
                    '最初のライン
                    Return (False)
                End If

                If GridView.Rows(i - 1).Cells(0).Value <> m_Cmd(1) Then
                    Return (False)
                End If
            End If
        Next

        Return (True)
    End Function

    '溶接条件チェック
    Private Function WeldCheck(ByVal endRow As Integer) As Boolean
        ' Counts runs of consecutive weld-marked rows, and exactly one is allowed. "weld", "weld",
        ' "", "weld" gives two runs and fails; "", "weld", "weld" gives one and passes.
        Dim retBool As Boolean = True
        Dim wSection As Boolean = False
        Dim cnt As Integer = 0

        '溶接指定処理回数を取得
        For i As Integer = 0 To endRow
            If Not String.IsNullOrEmpty(GridView.Rows(i).Cells(2).Value) Then
                wSection = True
            Else
                If wSection Then
                    If String.IsNullOrEmpty(GridView.Rows(i).Cells(2).Value) Then
                        cnt += 1
                        wSection = False
                    End If
                End If
            End If
        Next
        If wSection Then
            cnt += 1
        End If

        If cnt <> 1 Then
            retBool = False
        End If

        Return retBool

    End Function

    'アイテム確認
    Private Function ItemCheck(ByVal endRow As Integer) As Boolean
        'レジスト確認
        Dim Row As Integer
        Dim Col As Integer

        ' Rows after endRow must have empty register and weld cells; their command cells are
        ' already empty by CmdCheck.
        For Row = endRow + 1 To GridView.Rows.Count - 1
            For Col = 1 To 2
                If GridView.Rows(Row).Cells(Col).Value <> "" Then
                    Return False

                End If
            Next
        Next

        Return True

    End Function

    ''' <summary>
    ''' An m_Cmd(1) row and the row after it must have the same weld value.
    ''' </summary>
    Private Function ArcWeldCheck(ByVal endRow As Integer) As Boolean
        For i As Integer = 0 To endRow
            If GridView.Rows(i).Cells(0).Value = m_Cmd(1) Then
                If GridView.Rows(i).Cells(2).Value <> GridView.Rows(i + 1).Cells(2).Value Then
                    Return (False)
                End If
            End If
        Next

        Return (True)
    End Function


    ''' <summary>
    ''' At least two weld-marked rows whose command is not m_Cmd(2) are needed. m_Cmd(0) weld,
    ''' m_Cmd(1) weld, m_Cmd(2) weld counts 2 and passes.
    ''' </summary>
    Private Function WeldCntCheck(ByVal endRow As Integer) As Boolean
        Dim wCnt As Integer = 0
        Dim retBool As Boolean = True

        '溶接指定処理回数を取得
        For i As Integer = 0 To endRow
            If Not String.IsNullOrEmpty(GridView.Rows(i).Cells(2).Value) Then
                If GridView.Rows(i).Cells(0).Value <> m_Cmd(2) Then
                    wCnt += 1
                End If
            End If
        Next
        If wCnt < 2 Then
            retBool = False
        End If

        Return retBool
    End Function

    ''' <summary>
    ''' If every weld-marked row is m_Cmd(0) the check passes; otherwise the first weld-marked row
    ''' must be m_Cmd(0). Weld rows m_Cmd(1), m_Cmd(2) fail.
    ''' </summary>
    Private Function WeldArc(ByVal endRow As Integer) As Boolean
        Dim arcFlg As Boolean = False

        For i As Integer = 0 To endRow
            If Not String.IsNullOrEmpty(GridView.Rows(i).Cells(2).Value) Then
                If GridView.Rows(i).Cells(0).Value <> m_Cmd(0) Then
                    arcFlg = True
                End If
            End If

        Next

        If Not arcFlg Then
            Return True
        End If

        For i As Integer = 0 To endRow
            If Not String.IsNullOrEmpty(GridView.Rows(i).Cells(2).Value) Then
                If GridView.Rows(i).Cells(0).Value <> m_Cmd(0) Then
                    Return (False)
                End If
                Exit For
            End If
        Next
        Return True

    End Function


    '教示済み判定
    Private Function JobRegCheck(ByVal endRow As Integer, ByRef msg As String) As Boolean
        ' Asks frmAutoJobWindow.RegStatus for each row's register and collects failing 1-based row
        ' numbers as "No=2,5"; a register that fails conversion is skipped by the empty Catch.
        Dim retBool As Boolean = True
        Dim mStr As String
        Dim iData As Integer
        Dim ng_cnt As Integer = 0

        msg = "No="
        For i As Integer = 0 To endRow
            mStr = CStr(GridView.Rows(i).Cells(1).Value)

            Try
                iData = CInt(mStr)
                retBool = frmAutoJobWindow.Instance.RegStatus(iData)
                If Not retBool Then
                    If ng_cnt <> 0 Then msg += ","
                    msg += (i + 1).ToString
                    ng_cnt += 1
                End If
            Catch ex As Exception

            End Try

        Next
        If ng_cnt <> 0 Then retBool = False

        Return retBool

    End Function

    '位置教示確認
    Private Function posCheck(ByVal endRow As Integer, ByRef msg As String) As Boolean
        ' Same "No=" list, built from setPosCheck for each row.
        Dim retBool As Boolean = True
        Dim ng_cnt As Integer = 0

        msg = "No="
        For i As Integer = 0 To endRow
            retBool = m_Weld2Pos.setPosCheck(i)
            If Not retBool Then
                If ng_cnt <> 0 Then msg += ","
                msg += (i + 1).ToString
                ng_cnt += 1
            End If
        Next
        If ng_cnt <> 0 Then retBool = False

        Return retBool

    End Function

    'データ設定
    Private Function SetTraject(ByVal endRow As Integer) As Boolean
        '点数読込
        Dim t_Str As String = g_XmlIO.GetInstAttribute(m_JobIndex, m_Step, g_DbList.PAT_TENSUU.Atr)
        Dim tensuu As Integer = CInt(t_Str)
        Dim rIndex As Integer 'Robot
        Dim ptIndex As Integer '座標点名称
        Dim val As String = ""
        Dim tStr As String = ""

        ' The whole weld-position node is deleted and recreated before rows 0 to endRow are
        ' written, so points left from an earlier, longer save disappear.
        Dim wPos As New clsWeldPos_M2.Weld2Pos

        '作業点 Delete
        g_XmlIO.DellNode(m_JobIndex, m_Step, g_ITbl.mc_WELD_POS)
        'タイプ追加
        g_XmlIO.AddTypeNode(m_JobIndex, m_Step, g_ITbl.mc_WELD_POS)
        'タイプ追加
        g_XmlIO.AddTypeNode2(m_JobIndex, m_Step, g_ITbl.mc_WELD_POS, g_ITbl.mc_TypNameWeldPos)

        '溶接ラインデータ
        For rIndex = 0 To endRow
            '動作
            If GridView.Rows(rIndex).Cells(0).Value = m_Cmd(0) Then
                ' Command text maps to codes 1, 2, 3; after CmdCheck every row has a command, so
                ' the Else branch is m_Cmd(2).
                tStr = "1"
            ElseIf GridView.Rows(rIndex).Cells(0).Value = m_Cmd(1) Then
                tStr = "2"
            Else
                tStr = "3"
            End If

            g_XmlIO.setWldPosIndx(m_JobIndex, m_Step, rIndex, g_ITbl.HOKAN_M2, tStr)

            'レジスタNo
            tStr = CStr(GridView.Rows(rIndex).Cells(1).Value)
            g_XmlIO.setWldPosIndx(m_JobIndex, m_Step, rIndex, g_ITbl.REGST_M2, tStr)

            '溶接条件
            If String.IsNullOrEmpty(GridView.Rows(rIndex).Cells(2).Value) Then
                tStr = "0"
            Else
                tStr = "1"
            End If
            g_XmlIO.setWldPosIndx(m_JobIndex, m_Step, rIndex, g_ITbl.WELD_M2, tStr)

            ' Positions are written only while ButGetPos is enabled; a row whose GetPos fails
            ' keeps just its three grid values.
            If ButGetPos.Enabled Then   'ウインドウ教示のみ

                'データ取得
                If Not m_Weld2Pos.GetPos(rIndex, wPos) Then
                    Continue For
                End If

                ' sp goes to mc_PosName(0) and the 15 coordinates to mc_PosName(1) to (15), each
                ' formatted with "0.00".
                g_XmlIO.setWldPosIndx(m_JobIndex, m_Step, rIndex, g_ITbl.mc_PosName(0), wPos.sp.ToString)
                For ptIndex = 1 To 15
                    tStr = clsCommFunc.TextForm("0.00", wPos.pos(ptIndex - 1).ToString)
                    g_XmlIO.setWldPosIndx(m_JobIndex, m_Step, rIndex, g_ITbl.mc_PosName(ptIndex), tStr)
                Next

            End If

        Next

        '点数の設定
        g_XmlIO.SetInstAttribute(m_JobIndex, m_Step, g_DbList.PAT_TENSUU.Atr, (endRow + 1).ToString)

        '多層盛りパターン逆転多層盛単層盛
        tStr = "1"
        ' The point count was just written as endRow + 1 (endRow 5 gives "6"), which SetData reads
        ' on the next load. Reverse is "0" when RadioButton3 is checked and "1" otherwise,
        ' mirroring SetFrmEtc.
        If RadioButton3.Checked Then tStr = "0"
        g_XmlIO.SetInstAttribute(m_JobIndex, m_Step, g_DbList.PAT_REVERSE.Atr, tStr)

        Return True

    End Function

    'キャンセルボタン処理
    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        ' Closing still passes through FormClosing, which prompts while m_Edit is set.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    '位置読込ボタン処理
    Private Sub ButGetPos_Click(sender As Object, e As EventArgs) Handles ButGetPos.Click
        ' Stores the current robot position for the current row through SetWeld2RbtPos; a row
        ' without a command only gets warning 29.
        Dim mStr As String = ""
        Dim Ret As Boolean
        Dim ptNo As Integer

        If GridView.SelectedCells.Count <= 0 Then Exit Sub

        'Robot位置読込
        ptNo = GridView.CurrentCell.RowIndex

        If String.IsNullOrEmpty(GridView.Rows(ptNo).Cells(0).Value) Then
            mStr = My.Resources.ResourceManager.GetString(("FA_Traject_M2_29"))
            MessageBox.Show(mStr, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Ret = m_Weld2Pos.SetWeld2RbtPos((ptNo))
            If g_DispCtrl.m_AutoJobWindow Then
                frmAutoJobWindow.Instance.RenewMarkTeachPosition(0)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Ensures the step has at least one weld-condition path, then minimizes and disables this form
    ''' while frmAutoWeldData is shown. When that form closes, frmWeld_FormClosed closes this one.
    ''' </summary>
    Private Sub WeldShow()
        frmAutoWeldData.Instance.SetJobNumberStep(m_JobNo, m_Step)
        Dim Pathcnt As Integer = g_XmlIO.GetWeldPathCount2(m_JobIndex, m_Step, g_ITbl.mc_WELD_CND)
        If Pathcnt < 1 Then
            g_XmlIO.AddTypeNode(m_JobIndex, m_Step, g_ITbl.mc_WELD_CND)
            frmAutoWeldData.Instance.AddNewPathData(m_JobIndex, m_Step, g_ITbl.mc_TYPE_M2)
        End If

        Me.WindowState = FormWindowState.Minimized
        frmAutoWeldData.Instance.Show()

        ' The handler is subscribed on every call.
        AddHandler frmAutoWeldData.Instance.FormClosed, AddressOf frmWeld_FormClosed
        Me.Enabled = False
    End Sub


    ' GridView Double Click
    Private Sub GridView_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles GridView.MouseDoubleClick
        ' With ButGetPos enabled, shows the stored position of a taught row; otherwise RegMove
        ' loads the register's position. Either way the selected teach position in
        ' frmAutoJobWindow is then refreshed, unless a check returned early.
        Dim RowId As Integer
        Dim retBool As Boolean

        ' Check Current Cell Exist
        If GridView.SelectedCells.Count <= 0 Then Exit Sub

        'データ取得
        RowId = GridView.CurrentCell.RowIndex

        If ButGetPos.Enabled Then   'ウインドウ教示
            If Not m_Weld2Pos.setPosCheck(RowId) Then
                Exit Sub
            End If

            retBool = m_Weld2Pos.SetPosData(RowId)
        Else        '教示位置移動

            retBool = RegMove(RowId)
            If Not retBool Then
                Exit Sub
            End If

        End If
        frmAutoJobWindow.Instance.RenewSelectTeachPosition()

    End Sub


    'Pointのデータをフォームに表示
    Private Function RegMove(ByVal RowPos As Integer) As Boolean
        ' The register must be filled, within 1 to 199, found by GetPxData and accepted by p_Ireg.
        Dim Ret As Boolean
        Dim cndNo As Integer
        Dim str As String
        Dim pxData As frmAutoJobWindow.PXDATA

        If String.IsNullOrEmpty(GridView.Rows(RowPos).Cells(1).Value) Then
            Return False
        End If
        str = CStr(GridView.Rows(RowPos).Cells(1).Value)

        cndNo = CInt(str)
        If cndNo < MIN_REGNO Or cndNo > MAX_REGNO Then
            Return False
        End If

        Ret = frmAutoJobWindow.Instance.GetPxData(cndNo, pxData)
        If Not Ret Then Return False
        Ret = frmAutoJobWindow.Instance.p_Ireg(cndNo)
        If Not Ret Then Return False

        Dim posData As New clsWeldPos_M2.Weld2Pos

        ' Sixteen slots (0 to 15), of which 0 to 14 are filled: robot 0 to 5, base 6 to 8,
        ' stations 9 to 14.
        posData.pos = New Double(15) {}

        posData.sp = pxData.RobotSP
        posData.pos(0) = pxData.RobotX
        posData.pos(1) = pxData.RobotY
        posData.pos(2) = pxData.RobotZ
        posData.pos(3) = pxData.RobotA
        posData.pos(4) = pxData.RobotB
        posData.pos(5) = pxData.RobotC
        posData.pos(6) = pxData.BaseX
        posData.pos(7) = pxData.BaseY
        posData.pos(8) = pxData.BaseZ
        posData.pos(9) = pxData.Station1
        posData.pos(10) = pxData.Station2
        posData.pos(11) = pxData.Station3
        posData.pos(12) = pxData.Station4
        posData.pos(13) = pxData.Station5
        posData.pos(14) = pxData.Station6

        Dim i As Integer = 0

        'Robotの位置を保存
        If g_RobotKinematic(i, 0) Is Nothing Then Return (Ret)

        ' Without a kinematic object for robot 0 the function has already returned Ret, which is
        ' True, without updating the global positions.
        g_RobotKinematic(i, 0).sp = posData.sp
        ' X, Y and Z are divided by 1000 (1500 becomes 1.5), while a, b and c are copied
        ' unchanged.
        g_RobotKinematic(i, 0).X = posData.pos(0) / 1000
        g_RobotKinematic(i, 0).Y = posData.pos(1) / 1000
        g_RobotKinematic(i, 0).z = posData.pos(2) / 1000
        g_RobotKinematic(i, 0).a = posData.pos(3)
        g_RobotKinematic(i, 0).b = posData.pos(4)
        g_RobotKinematic(i, 0).c = posData.pos(5)

        Dim Index As Integer
        ' When cbtop(True) returns True, six angles go to g_RobotPosition(0, 0 to 5) and the base
        ' values to indexes 6 to 8 as Single; otherwise the error names robot "R1" and False is
        ' returned.
        If g_RobotKinematic(i, 0).cbtop(True) Then
            For Index = 0 To 6 - 1
                g_RobotPosition(i, Index) = g_RobotKinematic(i, 0).angle(Index)
            Next Index
            For Index = 6 To 8
                g_RobotPosition(i, Index) = CSng(posData.pos(Index))
            Next Index
        Else
            Dim msg As String = My.Resources.str9450 & ":R" & (i + 1)
            MessageBox.Show(msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        'Positionerの位置を保存
        For i = 0 To 2 - 1
            ' Both positioner rows 0 and 1 receive the same six station values pos(9) to pos(14).
            For Index = 0 To 6 - 1
                g_PositionerPosition(i, Index) = CSng(posData.pos(9 + Index))
            Next
        Next

        Return True

    End Function

    'Form Close Check
    Private Sub frmTraject_M2_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' While m_Edit is set, a Yes/No prompt with No as default appears; only Yes lets the form
        ' close.
        Dim mTitle As String = ""
        Dim mStr As String = ""

        If m_Edit Then
            mTitle = My.Resources.ResourceManager.GetString(("FA_Traject_M2_02"))
            mStr = My.Resources.ResourceManager.GetString(("FA_Traject_M2_31"))

            Dim iRet As Integer
            iRet = MessageBox.Show(mStr, mTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
            MessageBoxDefaultButton.Button2, MessageBoxOptions.DefaultDesktopOnly)

            '「はい」が選択されたとき
            If iRet = DialogResult.Yes Then Exit Sub

            'フォームを閉じない
            e.Cancel = True
        End If
    End Sub

    'Form Close
    Private Sub frmTraject_M2_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Pairs with the flag set at the end of Load.
        g_DispCtrl.m_Traject_M2 = False
    End Sub

    ''' <summary>
    ''' Runs when frmAutoWeldData closes, after WeldShow subscribed it.
    ''' </summary>
    Private Sub frmWeld_FormClosed(sender As Object, e As FormClosedEventArgs)
        Me.Close()
    End Sub

#End Region


#Region "採寸チェック・ダイヤル表示の設定(別フォームから呼び出し用関数)"

    '指定プレート位置にマーク表示
    Public Sub SetMovePos(ByVal no As Integer)
        ' For calls from other forms: maps the number to a row through GetNoToListInd and, when
        ' that row has a taught position, shows it, highlights the row, repaints the grid and
        ' refreshes the mark.
        Dim listInd As Integer
        listInd = m_Weld2Pos.GetNoToListInd(no)

        If listInd < 0 Then
            Exit Sub
        End If

        If Not m_Weld2Pos.setPosCheck(listInd) Then
            Exit Sub
        End If
        m_Weld2Pos.SetPosData(listInd)

        'dgv　選択行ハイライト設定
        GridView.Rows(listInd).Selected = True
        GridView.Update()

        frmAutoJobWindow.Instance.RenewMarkTeachPosition(0)

    End Sub
    '選択行取得
    Public Function GetSelRow() As Integer
        ' Returns the index of the first entry in SelectedRows.
        Dim i As Integer
        Dim sRowList As DataGridViewSelectedRowCollection

        sRowList = GridView.SelectedRows
        i = sRowList(0).Index

        Return (i)
    End Function

    ''' <summary>
    ''' Refreshes the job window mark only when a different row is entered.
    ''' </summary>
    Private Sub GridView_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles GridView.RowEnter
        If m_SelInd <> e.RowIndex Then
            'Window Mark Renew
            frmAutoJobWindow.Instance.RenewMarkTeachPosition(0)
            m_SelInd = e.RowIndex
        End If
    End Sub


    ''' <summary>
    ''' Sets the current row's weld cell to WELD_2 after a command is chosen in a previously empty
    ''' command cell.
    ''' </summary>
    Private Sub GridViewCombCmd(sender As Object, e As EventArgs)
        Dim tb As DataGridViewComboBoxEditingControl
        Dim Row As Integer

        tb = CType(sender, DataGridViewComboBoxEditingControl)
        Row = GridView.CurrentCell.RowIndex
        GridView.Rows(Row).Cells(2).Value = WELD_2

    End Sub

#End Region


End Class
