Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Partial Friend Class frmMake
    ' The model editor's window, menus and grid: the menus are VB6 control arrays (one handler
    ' per array, by index), the grid rows are the model's parts (CFile.ReadDataFile fills them,
    ' CFile.CreateDataFile writes them back through makeDataFile).

    ''' <summary>Grid columns: 0-22 are shown (ALCLM_NUM), 23-39 carry data only (39 is the weld flag).</summary>
    Private Const mc_ColumnCount As Integer = 40
    ''' <summary>Rows taken out by delete or cut (values of every column), for undo and paste.</summary>
    Private m_Deleted As New List(Of Object())
    Private m_DeletedAt As Integer = -1
    Private m_Clip As New List(Of Object())

    Private Sub frmMake_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The columns, with their titles from "str" & (1300 + column) as CFile.CheckData names them.
        If dg.Columns.Count = 0 Then
            For c As Integer = 0 To mc_ColumnCount - 1
                Dim col As New DataGridViewTextBoxColumn
                col.Name = "col" & c
                col.HeaderText = If(c < ALCLM_NUM, My.Resources.ResourceManager.GetString("str" & CStr(1300 + c)), "")
                col.SortMode = DataGridViewColumnSortMode.NotSortable
                col.Visible = (c < ALCLM_NUM)
                dg.Columns.Add(col)
            Next
            ' The part's source file and its number in it are what CreateDataFile reads back.
            dg.Columns(1).Visible = False
            dg.Columns(2).Visible = False
        End If
        g_DispCtrl.m_Make = True
        frmMake_Resize(Me, EventArgs.Empty)
    End Sub

    Private Sub frmMake_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Resize
        If WindowState = FormWindowState.Minimized Then Exit Sub
        ' The grid fills the window below the name box and above the status bar.
        Dim w As Integer = ClientSize.Width - dg.Left * 2
        Dim h As Integer = ClientSize.Height - dg.Top - stbLayout.Height - 4
        If w > 0 And h > 0 Then dg.Size = New Drawing.Size(w, h)
    End Sub

    Private Sub frmMake_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If m_Editing Then
            Select Case frmMsgBox.Instance.Disp(My.Resources.str8110, MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, "")
                Case MsgBoxResult.Yes
                    If Not saveFile(False) Then e.Cancel = True : Exit Sub
                Case MsgBoxResult.Cancel
                    e.Cancel = True
                    Exit Sub
            End Select
        End If
        g_DispCtrl.m_Make = False
    End Sub

    ' ---- Files ---------------------------------------------------------------------------------

    ''' <summary>The model file dialog's path for the robot (0) or work (1) kind; "" when cancelled.</summary>
    Private Function selectFile(ByVal dlg As FileDialog, ByVal kind As Short) As String
        Dim ext As String = If(kind = 0, "ROBO", "WORK")
        dlg.Filter = "(*." & ext & ")|*." & ext
        dlg.FileName = ""
        Dim def As String = If(kind = 0, g_ModelPath.defRobotPath, g_ModelPath.defWorkPath)
        If Not String.IsNullOrEmpty(def) AndAlso IO.File.Exists(def) Then dlg.InitialDirectory = IO.Path.GetDirectoryName(def)
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Return ""
        Return dlg.FileName
    End Function

    ''' <summary>
    ''' Writes the grid into the edited file (asAnother, or a new model that has no file yet:
    ''' into a file chosen first). The grid is checked before.
    ''' </summary>
    Private Function saveFile(ByVal asAnother As Boolean) As Boolean
        dg.EndEdit()
        If Not g_File.CheckData(0) Then Return False
        If asAnother OrElse Not IO.Path.IsPathRooted(g_ModelPath.edtPath) Then
            Dim path As String = selectFile(cdgLayoutSave, g_ModelPath.edtType)
            If path = "" Then Return False
            g_ModelPath.edtPath = path
        End If
        If Not makeDataFile(True, 0, True) Then Return False
        ' The rows now come from the saved file, as after opening it.
        Dim kind As Short = g_ModelPath.edtType
        If Not openFile2(kind, g_ModelPath.edtPath) Then Return False
        dispStatusbar()
        Return True
    End Function

    Private Sub mnSubFile_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnSubFile.Click
        Dim Index As Short = mnSubFile.GetIndex(eventSender)
        Dim path As String
        Select Case Index
            Case 0, 1 ' 新しいﾛﾎﾞｯﾄ / 新しいﾜｰｸ
                If Not confirmDiscard() Then Exit Sub
                createFile(Index)
            Case 3, 4 ' ﾛﾎﾞｯﾄﾌｧｲﾙを開く / ﾜｰｸﾌｧｲﾙを開く
                If Not confirmDiscard() Then Exit Sub
                path = selectFile(cdgLayoutOpen, Index - 3)
                If path = "" Then Exit Sub
                If Not openFile2(Index - 3, path) Then frmMsgBox.Instance.Disp(My.Resources.str9008 & vbCrLf & path, MsgBoxStyle.Critical, "")
            Case 6 ' 上書き保存
                saveFile(False)
            Case 7 ' ﾌｧｲﾙを保存
                saveFile(True)
            Case 9, 10 ' ｼﾞｮﾌﾞ位置のｲﾝﾎﾟｰﾄ / ｴｸｽﾎﾟｰﾄ
                jobPositions(Index = 9, False)
            Case 11 ' Creoﾃﾞｰﾀのｲﾝﾎﾟｰﾄ
                importCreo()
            Case 14 ' 位置調整を保存: the selected parts, as they are placed, into a model file of their own
                path = selectFile(cdgLayoutSave, g_ModelPath.edtType)
                If path <> "" Then g_File.CreateDataFile(True, 0, True, path)
            Case 18 ' 印刷
                printParts()
            Case 20 ' 終了
                Close()
        End Select
        dg.ClearSelection()
        dispStatusbar()
        setMenu()
    End Sub

    ''' <summary>Unsaved changes are given up only when the user agrees.</summary>
    Private Function confirmDiscard() As Boolean
        If Not m_Editing Then Return True
        Select Case frmMsgBox.Instance.Disp(My.Resources.str8110, MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, "")
            Case MsgBoxResult.Yes
                Return saveFile(False)
            Case MsgBoxResult.No
                Return True
        End Select
        Return False
    End Function

    ' 自動化溶接線の可視化: the weld lines of a TurnGreen or KOM-MICS result under the selected part.
    Private Sub mnSubFile_12_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles _mnSubFile_12_0.Click, _mnSubFile_12_1.Click
        Dim row As Integer = GetDataGridViewNowRow()
        If row < 0 Then Exit Sub
        If eventSender Is _mnSubFile_12_0 Then
            With frmSelectTurnGreen.Instance
                .Mount = CInt(dg.Item(7, row).Value) + 1
                .NowRowNo = row
                .PartsId = dg.Item(6, row).Value
                .ShowDialog(Me)
                If CStr(.FilePath) <> "" AndAlso g_File.ReadDataFile(row + 2, CStr(.FilePath)) Then m_Editing = True
            End With
        Else
            Using f As New frmSelectKOMMICS
                f.Mount = CStr(CInt(dg.Item(7, row).Value) + 1)
                f.selRowIndex = row
                f.partsId = CStr(dg.Item(6, row).Value)
                f.ShowDialog(Me)
            End Using
        End If
        dispStatusbar()
    End Sub

    ' ---- Editing the parts ---------------------------------------------------------------------

    Private Function rowValues(ByVal row As Integer) As Object()
        Dim v(dg.Columns.Count - 1) As Object
        For c As Integer = 0 To dg.Columns.Count - 1
            v(c) = dg.Item(c, row).Value
        Next
        Return v
    End Function

    ''' <summary>The selected rows, top first.</summary>
    Private Function selectedRows() As List(Of Integer)
        Dim rows As New List(Of Integer)
        For Each r As DataGridViewRow In dg.SelectedRows
            rows.Add(r.Index)
        Next
        rows.Sort()
        Return rows
    End Function

    ''' <summary>Column 0 numbers the rows from 1, as ReadDataFile does.</summary>
    Private Sub renumber()
        For r As Integer = 0 To dg.Rows.Count - 1
            dg.Item(0, r).Value = CStr(r + 1)
        Next
    End Sub

    Private Sub insertRows(ByVal at As Integer, ByVal rows As List(Of Object()))
        For Each v As Object() In rows
            dg.Rows.Insert(at, v)
            at += 1
        Next
        renumber()
        m_Editing = True
    End Sub

    Private Sub mnSubEdit_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnSubEdit.Click
        Dim Index As Short = mnSubEdit.GetIndex(eventSender)
        Dim rows As List(Of Integer) = selectedRows()
        Dim path As String
        Select Case Index
            Case 0, 1 ' ﾊﾟｰﾂ挿入 (before the selection) / ﾊﾟｰﾂ追加 (at the end)
                path = selectFile(cdgLayoutOpen, g_ModelPath.edtType)
                If path = "" Then Exit Sub
                If g_File.ReadDataFile(If(Index = 0 And rows.Count > 0, rows(0) + 1, 0), path) Then m_Editing = True
                renumber()
            Case 2, 5 ' ﾊﾟｰﾂ消去 / 切り取り
                If rows.Count = 0 Then Exit Sub
                m_Deleted.Clear()
                For Each r As Integer In rows
                    m_Deleted.Add(rowValues(r))
                Next
                m_DeletedAt = rows(0)
                If Index = 5 Then m_Clip = New List(Of Object())(m_Deleted)
                For i As Integer = rows.Count - 1 To 0 Step -1
                    dg.Rows.RemoveAt(rows(i))
                Next
                renumber()
                m_Editing = True
            Case 3 ' 消去取り消し
                If m_DeletedAt < 0 Then Exit Sub
                insertRows(Math.Min(m_DeletedAt, dg.Rows.Count), m_Deleted)
                m_DeletedAt = -1
            Case 6 ' ｺﾋﾟｰ
                m_Clip.Clear()
                For Each r As Integer In rows
                    m_Clip.Add(rowValues(r))
                Next
            Case 7 ' 挿入貼り付け
                If m_Clip.Count > 0 Then insertRows(If(rows.Count > 0, rows(0), 0), m_Clip)
            Case 8 ' 末尾に貼り付け
                If m_Clip.Count > 0 Then insertRows(dg.Rows.Count, m_Clip)
            Case 10, 11 ' 上へ移動 / 下へ移動
                If rows.Count = 0 Then Exit Sub
                Dim first As Integer = rows(0), last As Integer = rows(rows.Count - 1)
                If (Index = 10 And first = 0) Or (Index = 11 And last = dg.Rows.Count - 1) Then Exit Sub
                ' The row next to the block moves to its other side.
                Dim other As Integer = If(Index = 10, first - 1, last + 1)
                Dim v As Object() = rowValues(other)
                dg.Rows.RemoveAt(other)
                dg.Rows.Insert(If(Index = 10, last, first), v)
                renumber()
                dg.ClearSelection()
                For Each r As Integer In rows
                    dg.Rows(r + If(Index = 10, -1, 1)).Selected = True
                Next
                m_Editing = True
            Case 13, 17, 20, 21 ' 取り付け設定 / Layer / ﾊﾟｰﾂ分割 / Reset Devide
                setPartValue(Index, rows)
            Case 19 ' ﾊﾟｰﾂ結合
                joinParts(rows)
            Case 23 ' ﾎﾞｯｸｽ編集
                editBox(rows)
            Case 14, 15 ' 取り付け +1 / 取り付け -1
                For Each r As Integer In rows
                    Dim m As Integer = CInt(Val(dg.Item(7, r).Value)) + If(Index = 14, 1, -1)
                    If m >= 0 Then dg.Item(7, r).Value = CStr(m) : m_Editing = True
                Next
            Case 24 ' ﾄｰﾁ編集: the torch dialog's model is added as parts
                With frmTorch.Instance
                    .ShowDialog(Me)
                    If .ModelPath <> "" AndAlso g_File.ReadDataFile(0, .ModelPath) Then m_Editing = True
                End With
                renumber()
            Case 26 ' SelAll
                dg.SelectAll()
        End Select
        dispStatusbar()
        setMenu()
    End Sub

    Private Sub mnSubDisp_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnSubDisp.Click
        Dim Index As Short = mnSubDisp.GetIndex(eventSender)
        Select Case Index
            Case 0, 1 ' ﾛﾎﾞｯﾄ表示 / ﾜｰｸ表示: the default robot or work shown beside the edited model
                Dim it As ToolStripMenuItem = mnSubDisp(Index)
                it.Checked = Not it.Checked
            Case 3 ' ﾌﾟﾚﾋﾞｭｰ
                Call preview()
        End Select
    End Sub

    ''' <summary>Shows the edited model (and, where ticked, the default robot or work beside it) in the view.</summary>
    Private Sub preview()
        Cursor.Current = Cursors.WaitCursor
        If makeDataFile(False, 0, True) Then
            Dim robot As String = "", work As String = ""
            If g_ModelPath.edtType = 0 Then
                robot = g_ModelPath.dispRobotPath
                If mnSubDisp(1).Checked Then work = g_ModelPath.defWorkPath
            Else
                work = g_ModelPath.dispWorkPath
                If mnSubDisp(0).Checked Then robot = g_ModelPath.defRobotPath
            End If
            Me.Enabled = False
            frmView.Instance.ShowParts(True, robot, work)
            Me.Enabled = True
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnSubAlign_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnSubAlign.Click
        Select Case mnSubAlign.GetIndex(eventSender)
            Case 0 : frmAlign.Instance.Show(Me)     ' ﾚｲｱｳﾄ
            Case 1 : frmAlign2.Instance.Show(Me)    ' 位置合わせ
            Case 2 : frmAlignPos.Instance.Show(Me)  ' ﾎﾟｼﾞｼｮﾅ機差補正
            Case 4 : cancelAlign(selectedRows())    ' 調整解除
            Case 6 : frmSimplify.Instance.Show(Me)  ' 形状単純化
        End Select
    End Sub

    Private Sub mnSubTool_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnSubTool.Click
        Select Case mnSubTool.GetIndex(eventSender)
            Case 0 ' 詳細設定
                frmSetting.Instance.FilePath = g_ModelPath.edtPath
                frmSetting.Instance.Show()
            Case 1 ' 情報表示
                frmInfo.Instance.FilePath = g_ModelPath.edtPath
                frmInfo.Instance.Show(Me)
        End Select
    End Sub

    Private Sub mnSubHelp_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnSubHelp.Click
        If mnSubHelp.GetIndex(eventSender) = 2 Then ' ﾊﾞｰｼﾞｮﾝ情報
            frmMsgBox.Instance.Disp(My.Application.Info.Title & " " & My.Application.Info.Version.ToString(), MsgBoxStyle.Information, "")
        Else ' ﾍﾙﾌﾟ: the help file the main window names
            Help.ShowHelp(Me, frmControl.Instance._HelpProvider.HelpNamespace)
        End If
    End Sub

    ' The edit, align and tool menus follow the selection when they open.
    Private Sub mnMenu_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnFile.Click, mnEdit.Click, mnAlign.Click, mnTool.Click
        setMenu()
    End Sub

    ' ---- The grid ------------------------------------------------------------------------------

    ' A click on the colour column (18) of a part with an ID opens the palette, which writes the cell.
    Private Sub dg_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dg.CellClick
        setMenu()
        If e.RowIndex < 0 Or e.ColumnIndex <> 18 Then Exit Sub
        If dg.Item(18, e.RowIndex).ReadOnly OrElse CStr(dg.Item(18, e.RowIndex).Value) = "-" Then Exit Sub
        Dim before As Object = dg.Item(18, e.RowIndex).Value
        With frmPalette.Instance
            .g_nColumnIndex = 18
            .g_nRowIndex = e.RowIndex
            .ShowDialog(Me)
        End With
        If Not Equals(before, dg.Item(18, e.RowIndex).Value) Then m_Editing = True
    End Sub

    ' The colour column shows its colour as the cell's background.
    Private Sub dg_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles dg.CellPainting
        If e.RowIndex < 0 Or e.ColumnIndex <> 18 Then Exit Sub
        Dim s As String = Trim(CStr(If(e.Value, "")))
        If s.Length = 0 Or s.Length > 6 Then Exit Sub
        For Each ch As Char In s
            If Not Uri.IsHexDigit(ch) Then Exit Sub
        Next
        e.CellStyle.BackColor = Drawing.ColorTranslator.FromOle(CInt(getColorVal(s)))
        e.CellStyle.SelectionBackColor = e.CellStyle.BackColor
    End Sub

    Private Sub dg_Click(ByVal sender As Object, ByVal e As EventArgs) Handles dg.Click
        dispStatusbar()
        setMenu()
    End Sub
End Class
