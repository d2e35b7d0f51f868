' Drives the editing grid dg on this form. When an edit starts, the handlers record the cell and
' its value. When the cell is validated, they restore that value if the entry is blank or rejected
' by g_File.CheckEachData. After a committed edit, they rewrite dependent columns of the same row
' according to the value chosen in column 8 or 9. As rows are added, cells holding "-" are locked
' and per-row tooltips are picked from the column 8 value; other handlers paint 1-based row
' numbers, format columns 11–16 as numbers, total column 5 into the status bar and report the
' selected rows. Option Compare Text makes every string = and Select Case comparison below
' case-insensitive.
Option Compare Text

Imports System.Windows.Forms

Partial Friend Class frmMake
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cell captured in dg_CellBeginEdit; dg_CellValidated acts only when the validated cell is
    ''' this same object, so cells that were never put into edit mode are not checked or rolled
    ''' back.
    ''' </summary>
    Private m_PreCell As DataGridViewCell

    '=========================================
    '       セルの編集時（状態変更）
    '=========================================
    Private Sub dg_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dg.CellEndEdit
        ' Runs after a cell edit commits. It compares the new value with m_PreData saved by
        ' dg_CellBeginEdit, so an edit that leaves the value unchanged does not set m_Editing.
        Dim idx As Integer
        ' Both flags start False on every call. Only specific column 8 values set them, and they
        ' decide whether columns 11–13 and 14–16 are blanked with "-" or reset to numbers.
        Dim boLine As Boolean, bosLine As Boolean

        '読み取り専用
        If dg.Item(e.ColumnIndex, e.RowIndex).ReadOnly Then Exit Sub

        '変更なし
        If dg.Item(e.ColumnIndex, e.RowIndex).Value = m_PreData Then Exit Sub

        '変更ありフラグセット
        m_Editing = True

        ' Only edits to columns 8 and 9 cause dependent updates; an edit in any other column only
        ' sets m_Editing.
        Select Case e.ColumnIndex
            Case 8
                '状態
                Select Case dg.Item(e.ColumnIndex, e.RowIndex).Value
                    ' Each case compares the cell against a resource string looked up by number. A
                    ' value that matches none of them leaves columns 9 and 10 and the read-only
                    ' flags as they were, but still runs the 11–16 normalisation below with both
                    ' flags False.
                    Case My.Resources.ResourceManager.GetString("str" & 1350)      '切り出し
                        dg.Item(9, e.RowIndex).Value = "-"
                        dg.Item(10, e.RowIndex).Value = "-"
                        boLine = True
                        bosLine = True
                        dg_CellSetReadOnly(e.RowIndex, True, True, True, True)
                    Case My.Resources.ResourceManager.GetString("str" & 1351)     '穴明け
                        ' Column 9 receives a default resource string only when it currently holds
                        ' "-", so a value the user already chose in column 9 is kept.
                        If dg.Item(9, e.RowIndex).Value = "-" Then
                            dg.Item(9, e.RowIndex).Value = My.Resources.ResourceManager.GetString("str" & 1439)
                        End If
                        dg.Item(10, e.RowIndex).Value = My.Resources.ResourceManager.GetString("str" & 1400)
                        dg_CellSetReadOnly(e.RowIndex, False, False, False, False)
                    Case My.Resources.ResourceManager.GetString("str" & 1352)     '面取り
                        If dg.Item(9, e.RowIndex).Value = "-" Then
                            dg.Item(9, e.RowIndex).Value = My.Resources.ResourceManager.GetString("str" & 1436)
                        End If
                        dg.Item(10, e.RowIndex).Value = My.Resources.ResourceManager.GetString("str" & 1400)
                        boLine = True
                        dg_CellSetReadOnly(e.RowIndex, False, False, True, False)
                    Case My.Resources.ResourceManager.GetString("str" & 1353)     '面積挿入
                        ' This case also forces column 7 to "0", in addition to setting columns 9
                        ' and 10.
                        dg.Item(7, e.RowIndex).Value = "0"
                        dg.Item(9, e.RowIndex).Value = "-"
                        dg.Item(10, e.RowIndex).Value = My.Resources.ResourceManager.GetString("str" & 1400)
                        dg_CellSetReadOnly(e.RowIndex, True, False, False, False)
                    Case My.Resources.ResourceManager.GetString("str" & 1354)    '傾斜加工
                        dg.Item(9, e.RowIndex).Value = "-"
                        dg.Item(10, e.RowIndex).Value = My.Resources.ResourceManager.GetString("str" & 1400)
                        dg_CellSetReadOnly(e.RowIndex, True, True, False, False)
                    Case My.Resources.ResourceManager.GetString("str" & 1355)      '大輪郭加工
                        dg.Item(9, e.RowIndex).Value = "-"
                        dg.Item(10, e.RowIndex).Value = My.Resources.ResourceManager.GetString("str" & 1400)
                        dg_CellSetReadOnly(e.RowIndex, True, False, False, False)
                    Case My.Resources.ResourceManager.GetString("str" & 1356)      '大穴加工1
                        dg.Item(9, e.RowIndex).Value = "-"
                        dg.Item(10, e.RowIndex).Value = My.Resources.ResourceManager.GetString("str" & 1400)
                        dg_CellSetReadOnly(e.RowIndex, True, True, False, False)
                    Case My.Resources.ResourceManager.GetString("str" & 1358)      '大座穴加工
                        dg.Item(9, e.RowIndex).Value = "-"
                        dg.Item(10, e.RowIndex).Value = My.Resources.ResourceManager.GetString("str" & 1400)
                        dg_CellSetReadOnly(e.RowIndex, True, True, False, False)
                    Case My.Resources.ResourceManager.GetString("str" & 1359)      '座穴付穴明
                        If dg.Item(9, e.RowIndex).Value = "-" Then
                            dg.Item(9, e.RowIndex).Value = My.Resources.ResourceManager.GetString("str" & 1439)
                        End If
                        dg.Item(10, e.RowIndex).Value = My.Resources.ResourceManager.GetString("str" & 1400)
                        boLine = True
                        dg_CellSetReadOnly(e.RowIndex, False, False, True, False)
                    Case My.Resources.ResourceManager.GetString("str" & 1360)     '内面取り
                        dg.Item(9, e.RowIndex).Value = "-"
                        dg.Item(10, e.RowIndex).Value = "-"
                        dg_CellSetReadOnly(e.RowIndex, True, True, False, False)
                    Case My.Resources.ResourceManager.GetString("str" & 1361)   '面面取り
                        dg.Item(9, e.RowIndex).Value = "-"
                        dg.Item(10, e.RowIndex).Value = "-"
                        dg_CellSetReadOnly(e.RowIndex, True, True, False, False)
                End Select

                ' For example, choosing str1352 sets only boLine. Columns 11–13 then become "-",
                ' while columns 14–16, if left as "-" by an earlier str1350 choice, are reset to 0
                ' because IsNumeric("-") is False.
                If boLine Then
                    dg.Item(11, e.RowIndex).Value = "-"
                    dg.Item(13, e.RowIndex).Value = "-"
                    dg.Item(12, e.RowIndex).Value = "-"
                Else
                    ' Any non-numeric content, including "-" or an empty value, becomes 0; numbers
                    ' already present are kept.
                    If Not IsNumeric(dg.Item(11, e.RowIndex).Value) Then dg.Item(11, e.RowIndex).Value = 0
                    If Not IsNumeric(dg.Item(13, e.RowIndex).Value) Then dg.Item(13, e.RowIndex).Value = 0
                    If Not IsNumeric(dg.Item(12, e.RowIndex).Value) Then dg.Item(12, e.RowIndex).Value = 0
                End If

                If bosLine Then
                    dg.Item(14, e.RowIndex).Value = "-"
                    dg.Item(16, e.RowIndex).Value = "-"
                    dg.Item(15, e.RowIndex).Value = "-"
                Else
                    If Not IsNumeric(dg.Item(14, e.RowIndex).Value) Then dg.Item(14, e.RowIndex).Value = 0
                    If Not IsNumeric(dg.Item(16, e.RowIndex).Value) Then dg.Item(16, e.RowIndex).Value = 0
                    If Not IsNumeric(dg.Item(15, e.RowIndex).Value) Then dg.Item(15, e.RowIndex).Value = 0
                End If
            ' This branch converts columns 14–16 with CDbl, so it expects those three cells to
            ' hold numeric values when column 9 is edited.
            Case 9
                '段付
                If CDbl(dg.Item(14, e.RowIndex).Value) = 0 And CDbl(dg.Item(16, e.RowIndex).Value) = 0 And CDbl(dg.Item(15, e.RowIndex).Value) = 0 Then
                    ' Only when columns 14, 15 and 16 are all zero is one of them seeded with 1,
                    ' chosen by whether str1436, str1437 or str1438 was picked. Non-zero entries
                    ' are left alone.
                    Select Case dg.Item(e.ColumnIndex, e.RowIndex).Value
                        Case My.Resources.ResourceManager.GetString("str" & 1436)   '片
                            dg.Item(14, e.RowIndex).Value = 1
                        Case My.Resources.ResourceManager.GetString("str" & 1437)   '両
                            dg.Item(15, e.RowIndex).Value = 1
                        Case My.Resources.ResourceManager.GetString("str" & 1438)   '多
                            dg.Item(16, e.RowIndex).Value = 1
                    End Select
                End If

                ' Because + binds tighter than &, idx = 6 looks up "str1436"; the loop scans
                ' str1430 through str1444. Exit For leaves idx at the matching position, and when
                ' nothing matches the loop ends with idx = 15.
                For idx = 0 To 14
                    If dg.Item(e.ColumnIndex, e.RowIndex).Value = My.Resources.ResourceManager.GetString("str" & 1430 + idx) Then
                        Exit For
                    End If
                Next

                ' idx of 14 or less means column 9 holds one of the fifteen listed strings.
                If idx <= 14 Then
                    ' Column 10 keeps its value if it equals str1400, str1401 or str1402. When
                    ' none match, the loop ends with idx = 3 and column 10 is reset to str1400.
                    For idx = 0 To 2
                        If dg.Item(10, e.RowIndex).Value = My.Resources.ResourceManager.GetString("str" & 1400 + idx) Then
                            Exit For
                        End If
                    Next

                    If idx > 2 Then
                        dg.Item(10, e.RowIndex).Value = My.Resources.ResourceManager.GetString("str" & 1400)
                    End If
                Else
                    ' A column 9 value outside the str1430–str1444 list marks column 10 as "-".
                    dg.Item(10, e.RowIndex).Value = "-"
                End If
        End Select
    End Sub

    Private Sub dg_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dg.CellBeginEdit
        '読み取り専用
        If dg.Item(e.ColumnIndex, e.RowIndex).ReadOnly Then Exit Sub
        ' Saved before editing begins, for dg_CellEndEdit to detect a change and for
        ' dg_CellValidated to restore. Starting an edit on a read-only cell leaves both saved
        ' values from the previous edit.
        m_PreData = dg.Item(e.ColumnIndex, e.RowIndex).Value
        m_PreCell = dg.Item(e.ColumnIndex, e.RowIndex)
    End Sub

    '=========================================
    '       色関係
    '=========================================
    Public Function getColorHex(ByVal color As Long) As String
        Dim b, g, r As String
        Dim s As String

        ' Hex gives uppercase digits; padding with six zeros and keeping the rightmost six
        ' guarantees three two-digit pairs. Any digits above the sixth are dropped.
        s = Microsoft.VisualBasic.Right("000000" + Hex(color), 6)
        b = Mid(s, 1, 2)
        g = Mid(s, 3, 2)
        r = Mid(s, 5, 2)
        ' For example, color = 255 gives Hex "FF", padded to "0000FF", so b = "00", g = "00", r =
        ' "FF", and the result is "FF0000" followed by 20 spaces. The pairs come back in reverse
        ' order.
        getColorHex = r & g & b & Space(20)
    End Function

    Private Function getColorVal(ByVal sColor As String) As Long
        Dim b, g, r, s As String
        ' Trim strips padding such as the 20 spaces added by getColorHex before the last six
        ' characters are taken. Each pair is prefixed with "&H00" so CShort parses it as a hex
        ' literal.
        s = Microsoft.VisualBasic.Right("000000" + Trim(sColor), 6)
        b = "&H00" & Mid(s, 1, 2)
        g = "&H00" & Mid(s, 3, 2)
        r = "&H00" & Mid(s, 5, 2)
        ' Continuing the example, "FF0000" gives b = 255, g = 0 and r = 0, and RGB(255, 0, 0) =
        ' 255, so getColorVal(getColorHex(255)) returns 255.
        getColorVal = RGB(CShort(b), CShort(g), CShort(r))
    End Function

    '=========================================
    '       セルチェック（Enter時）
    '=========================================
    Private Sub dg_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dg.CellValidated
        ' Runs after focus leaves a cell; it rolls the value back rather than cancelling the move.
        Dim st As String

        '読み取り専用
        If dg.Item(e.ColumnIndex, e.RowIndex).ReadOnly Then Exit Sub
        If dg.Item(e.ColumnIndex, e.RowIndex) IsNot m_PreCell Then Exit Sub
        ' Assigning Value to a String gives Nothing for an empty cell. Both Nothing and a
        ' zero-length string are replaced by m_PreData, so a cleared entry reverts to what it held
        ' before editing.
        st = dg.Item(e.ColumnIndex, e.RowIndex).Value
        If st Is Nothing Then
            dg.Item(e.ColumnIndex, e.RowIndex).Value = m_PreData
        ElseIf st.Length = 0 Then
            dg.Item(e.ColumnIndex, e.RowIndex).Value = m_PreData
        End If
        ' CheckEachData receives the column index and the possibly restored value. A False result
        ' reverts the cell to m_PreData, so a rejected entry does not remain in the grid.
        If Not g_File.CheckEachData(e.ColumnIndex, dg.Item(e.ColumnIndex, e.RowIndex).Value) Then
            dg.Item(e.ColumnIndex, e.RowIndex).Value = m_PreData
        End If
    End Sub

    '=========================================
    '       ステータスバー表示
    '=========================================
    Private Sub dispStatusbar()
        Dim idx As Integer
        Dim ln As Integer

        '行数
        For idx = 0 To dg.Rows.Count - 1
            If IsNumeric(dg.Item(5, idx).Value) Then
                ln = ln + CInt(dg.Item(5, idx).Value)
            End If
        Next
        stbLayout.Items(0).Text = My.Resources.str1195 & " " & CType(dg.Rows.Count, String)
        stbLayout.Items(1).Text = My.Resources.str1196 & " " & CType(ln, String)
    End Sub

    Private Sub frmMake_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Sets m_Make on g_DispCtrl each time the form repaints.
        g_DispCtrl.m_Make = True
    End Sub

    '=========================================
    '       行番号表示
    '=========================================
    Private Sub dg_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles dg.RowPostPaint
        Const PADDING As Integer = 4
        Dim line As Integer
        Dim x As Integer
        Dim y As Integer

        ' Row numbers are shown 1-based, so RowIndex 0 is drawn as "1".
        line = e.RowIndex + 1
        x = e.RowBounds.Location.X
        y = e.RowBounds.Location.Y
        '描画するインデックス文字列の位置を決定する
        Dim p As Point = New Point( _
                            x + 29, _
                            y + PADDING)

        ' The text is drawn from x + 29, PADDING (4) pixels below the row's top, with
        ' right-to-left layout, using the grid's default font and the row header foreground
        ' colour. Both Using blocks dispose the format and brush after each row is painted.
        Using sf As New StringFormat
        sf.FormatFlags = StringFormatFlags.DirectionRightToLeft

        Using sb As New SolidBrush(dg.RowHeadersDefaultCellStyle.ForeColor)
            e.Graphics.DrawString( _
                line.ToString(), _
                dg.DefaultCellStyle.Font, _
                sb, p, sf)
        End Using
        End Using
    End Sub

    '=========================================
    '       行数
    '=========================================
    Private Sub dg_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dg.RowsAdded
        Dim idx As Integer
        Dim col As Integer


        ' Each added row takes the column header height and cannot be resized by the user.
        dg.Rows(e.RowIndex).Height = dg.ColumnHeadersHeight
        dg.Rows(e.RowIndex).Resizable = DataGridViewTriState.False

        '読み取り専用
        dg.Item(3, e.RowIndex).ReadOnly = True
        dg.Item(4, e.RowIndex).ReadOnly = True
        dg.Item(5, e.RowIndex).ReadOnly = True
        dg.Item(22, e.RowIndex).ReadOnly = True

        ' When column 8 holds str1354, str1356 or str1358, that cell is locked, so the value
        ' chosen there cannot be changed on this row.
        If dg.Item(8, e.RowIndex).Value = My.Resources.ResourceManager.GetString("str" & 1354) Or _
            dg.Item(8, e.RowIndex).Value = My.Resources.ResourceManager.GetString("str" & 1356) Or _
            dg.Item(8, e.RowIndex).Value = My.Resources.ResourceManager.GetString("str" & 1358) Then
            dg.Item(8, e.RowIndex).ReadOnly = True
        End If

        ' idx maps to columns 7, 9–17, 19, 6, 20 and 21; columns 8 and 18 are not in the list.
        ' Each listed cell is locked when it holds "-" (case-insensitive through
        ' CompareMethod.Text) and unlocked otherwise.
        For idx = 0 To 13
            Select Case idx
                Case 0
                    col = 7
                Case 1
                    col = 9
                Case 2
                    col = 10
                Case 3
                    col = 11
                Case 4
                    col = 12
                Case 5
                    col = 13
                Case 6
                    col = 14
                Case 7
                    col = 15
                Case 8
                    col = 16
                Case 9
                    col = 17
                Case 10
                    col = 19
                Case 11
                    col = 6
                Case 12
                    col = 20
                Case 13
                    col = 21
            End Select

            If StrComp(dg.Item(col, e.RowIndex).Value, "-", CompareMethod.Text) = 0 Then
                dg.Item(col, e.RowIndex).ReadOnly = True
            Else
                dg.Item(col, e.RowIndex).ReadOnly = False
            End If
        Next
        ' These tooltips do not depend on the row's contents.
        dg.Item(6, e.RowIndex).ToolTipText = My.Resources.str1500
        dg.Item(3, e.RowIndex).ToolTipText = My.Resources.str1522
        dg.Item(4, e.RowIndex).ToolTipText = My.Resources.str1523
        dg.Item(5, e.RowIndex).ToolTipText = My.Resources.str1501
        dg.Item(7, e.RowIndex).ToolTipText = My.Resources.str1502
        dg.Item(8, e.RowIndex).ToolTipText = My.Resources.str1503
        dg.Item(9, e.RowIndex).ToolTipText = My.Resources.str1504
        dg.Item(10, e.RowIndex).ToolTipText = My.Resources.str1524
        dg.Item(17, e.RowIndex).ToolTipText = My.Resources.str1518
        dg.Item(18, e.RowIndex).ToolTipText = My.Resources.str1520
        dg.Item(19, e.RowIndex).ToolTipText = My.Resources.str1521
        dg.Item(20, e.RowIndex).ToolTipText = My.Resources.str1517
        dg.Item(21, e.RowIndex).ToolTipText = My.Resources.str1516

        ' idx 0–2 addresses columns 11–13 in the first Select and 14–16 in the second; both
        ' tooltips are picked from the column 8 value. A value not listed in a Select leaves that
        ' group's tooltips unset.
        For idx = 0 To 2
            Select Case dg.Item(8, e.RowIndex).Value
                Case My.Resources.ResourceManager.GetString("str" & 1351)
                    dg.Item(11 + idx, e.RowIndex).ToolTipText = My.Resources.str1505
                Case My.Resources.ResourceManager.GetString("str" & 1353)
                    dg.Item(11 + idx, e.RowIndex).ToolTipText = My.Resources.str1510
                Case My.Resources.ResourceManager.GetString("str" & 1354)
                    dg.Item(11 + idx, e.RowIndex).ToolTipText = My.Resources.str1508
                Case My.Resources.ResourceManager.GetString("str" & 1355)
                    dg.Item(11 + idx, e.RowIndex).ToolTipText = My.Resources.str1512
                Case My.Resources.ResourceManager.GetString("str" & 1356)
                    dg.Item(11 + idx, e.RowIndex).ToolTipText = My.Resources.str1508
                Case My.Resources.ResourceManager.GetString("str" & 1358)
                    dg.Item(11 + idx, e.RowIndex).ToolTipText = My.Resources.str1508
                Case My.Resources.ResourceManager.GetString("str" & 1360)
                    dg.Item(11 + idx, e.RowIndex).ToolTipText = My.Resources.str1505
                Case My.Resources.ResourceManager.GetString("str" & 1361)
                    dg.Item(11 + idx, e.RowIndex).ToolTipText = My.Resources.str1505
            End Select
            Select Case dg.Item(8, e.RowIndex).Value
                Case My.Resources.ResourceManager.GetString("str" & 1351)
                    dg.Item(14 + idx, e.RowIndex).ToolTipText = My.Resources.str1506
                Case My.Resources.ResourceManager.GetString("str" & 1352)
                    dg.Item(14 + idx, e.RowIndex).ToolTipText = My.Resources.str1507
                Case My.Resources.ResourceManager.GetString("str" & 1354)
                    dg.Item(14 + idx, e.RowIndex).ToolTipText = My.Resources.str1509
                Case My.Resources.ResourceManager.GetString("str" & 1355)
                    dg.Item(14 + idx, e.RowIndex).ToolTipText = My.Resources.str1511
                Case My.Resources.ResourceManager.GetString("str" & 1356)
                    dg.Item(14 + idx, e.RowIndex).ToolTipText = My.Resources.str1509
                Case My.Resources.ResourceManager.GetString("str" & 1358)
                    dg.Item(14 + idx, e.RowIndex).ToolTipText = My.Resources.str1509
                Case My.Resources.ResourceManager.GetString("str" & 1359)
                    dg.Item(14 + idx, e.RowIndex).ToolTipText = My.Resources.str1507
            End Select
        Next
    End Sub

    Private Function GetStringWidth(ByVal str As String) As Integer

        ' The Using block disposes the Graphics and StringFormat even though Return exits from
        ' inside it. Text is measured with the grid font and a layout width of 1000, and the
        ' Single width is converted to Integer on return.
        Using g As Graphics = dg.CreateGraphics(), sf As New StringFormat()
        Dim font As Font = dg.Font
        Return g.MeasureString(str, font, 1000, sf).Width
        End Using

    End Function

    Private Sub dg_CellFormatting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dg.CellFormatting
        ' Empty cells keep their default formatting.
        If e.Value Is Nothing Then Exit Sub

        ' Only the displayed value of columns 11–16 changes. For example, stored text "1.50" is
        ' shown as 1.5, while "-" is not numeric and is shown as is.
        If e.ColumnIndex >= 11 And e.ColumnIndex <= 16 Then
            If IsNumeric(e.Value) Then
                e.Value = CDbl(e.Value)
            End If
        End If
    End Sub

    '=========================================
    ' カレントセル位置
    '=========================================
    Public Function GetDataGridViewNowRow(
    ) As Integer
        ' =======================================================================================
        ' Purpose : DataGridViewの情報を返す（選択している範囲）
        ' =======================================================================================
        Dim nStart As Integer = -1
        ' Both stay -1 when no rows are selected, so the function then returns -1.
        Dim nEnd As Integer = -1

        ' nStart takes the first enumerated row and nEnd the last. SelectedRows may enumerate in
        ' either index order, so the swap below makes nStart the lower of those two indexes.
        For Each row As System.Windows.Forms.DataGridViewRow In dg.SelectedRows
            If nStart = -1 Then nStart = row.Index
            nEnd = row.Index
        Next
        If nStart > nEnd Then
            Dim tmp As Integer = nStart
            nStart = nEnd
            nEnd = tmp
        End If
        Return nStart
    End Function

    Public Function GetDataGridViewRowSelected(
    ) As Integer
        ' =======================================================================================
        ' Purpose : DataGridViewの情報を返す（選択している範囲）
        ' =======================================================================================
        Dim ct As Integer = 0

        ' Counts the entries in SelectedRows one by one; the result is 0 when no full rows are
        ' selected.
        For Each row As System.Windows.Forms.DataGridViewRow In dg.SelectedRows
            ct = ct + 1
        Next
        Return ct
    End Function
End Class
