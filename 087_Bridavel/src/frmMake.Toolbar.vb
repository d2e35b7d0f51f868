Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Partial Friend Class frmMake
    ' The toolbar repeats menu commands, and the file, job, part and align commands that the
    ' menu handlers hand on to.

    Private m_ToolMenu As Dictionary(Of ToolStripItem, ToolStripMenuItem)

    ''' <summary>
    ''' The menu item of each toolbar button. The buttons (the separators aside) follow the menus
    ''' and their groups in order: new robot, new work, open robot, open work, save | job
    ''' positions import, export | part insert, add, delete | cut, copy, paste before, paste at
    ''' the end | up, down, mount, mount +1, mount -1, layer, join, split | box, torch | preview,
    ''' layout, alignment, positioner correction.
    ''' </summary>
    Private Function toolMenu() As Dictionary(Of ToolStripItem, ToolStripMenuItem)
        If m_ToolMenu Is Nothing Then
            Dim items() As ToolStripMenuItem = {
                mnSubFile(0), mnSubFile(1), mnSubFile(3), mnSubFile(4), mnSubFile(6),
                mnSubFile(9), mnSubFile(10),
                mnSubEdit(0), mnSubEdit(1), mnSubEdit(2),
                mnSubEdit(5), mnSubEdit(6), mnSubEdit(7), mnSubEdit(8),
                mnSubEdit(10), mnSubEdit(11), mnSubEdit(13), mnSubEdit(14), mnSubEdit(15), mnSubEdit(17), mnSubEdit(19), mnSubEdit(20),
                mnSubEdit(23), mnSubEdit(24),
                mnSubDisp(3), mnSubAlign(0), mnSubAlign(1), mnSubAlign(2)}
            m_ToolMenu = New Dictionary(Of ToolStripItem, ToolStripMenuItem)
            For Each b As ToolStripItem In tlbMake.Items
                If Not TypeOf b Is ToolStripButton Then Continue For
                ' The buttons' tips are the resource strings 1201 to 1228, in the same order.
                b.ToolTipText = My.Resources.ResourceManager.GetString("str" & CStr(1201 + m_ToolMenu.Count))
                m_ToolMenu.Add(b, items(m_ToolMenu.Count))
            Next
        End If
        Return m_ToolMenu
    End Function

    Private Sub tlbMake_ButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles _tlbMake_Button1.Click, _tlbMake_Button2.Click, _tlbMake_Button3.Click, _tlbMake_Button4.Click, _tlbMake_Button5.Click, _tlbMake_Button7.Click, _tlbMake_Button8.Click, _tlbMake_Button10.Click, _tlbMake_Button11.Click, _tlbMake_Button12.Click, _tlbMake_Button14.Click, _tlbMake_Button15.Click, _tlbMake_Button16.Click, _tlbMake_Button17.Click, _tlbMake_Button19.Click, _tlbMake_Button20.Click, _tlbMake_Button21.Click, _tlbMake_Button22.Click, _tlbMake_Button23.Click, _tlbMake_Button24.Click, _tlbMake_Button25.Click, _tlbMake_Button26.Click, _tlbMake_Button28.Click, _tlbMake_Button29.Click, _tlbMake_Button31.Click, _tlbMake_Button32.Click, _tlbMake_Button33.Click, _tlbMake_Button34.Click
        ' The item follows the selection, as when its menu opens.
        setMenu()
        Dim it As ToolStripMenuItem = toolMenu()(DirectCast(sender, ToolStripItem))
        If it.Enabled Then it.PerformClick()
    End Sub

    ' ---- Job positions ---------------------------------------------------------------------

    Private Sub INP2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles INP2.Click, EXP2.Click
        jobPositions(sender Is INP2, True)
    End Sub

    ''' <summary>
    ''' Import (the chosen jobs' positions become parts mounted on the selected part) or export
    ''' (the jobs are rewritten for the cell) of job positions; gt is the GT job kind (imp2JOB).
    ''' </summary>
    Private Sub jobPositions(ByVal import As Boolean, ByVal gt As Boolean)
        Dim row As Integer = GetDataGridViewNowRow()
        Dim id As String = If(row < 0, "", CStr(dg.Item(6, row).Value))
        If id = "-" Then id = ""
        With frmSelectJobs.Instance
            .DispMode = If(import, 0S, 1S)
            .GtFlg = gt
            .SelectJobs = New Object() {""}
            .ShowDialog(Me)
            If .bSelected Then
                Dim job As New CJobs
                job.SelectJobs = .SelectJobs
                job.bDispMotion = .bDispMotion
                job.bSetRecorder = .bSetRecorder
                job.GtCnvFlg = gt
                job.ParentPartNo = CShort(row)
                job.ParentPartID = id
                Cursor.Current = Cursors.WaitCursor
                If import Then
                    If job.ReadJobPosition() AndAlso g_File.ReadDataFile(row + 2, job.ModelPath) Then m_Editing = True
                    renumber()
                Else
                    job.WriteJobPosition()
                End If
                Cursor.Current = Cursors.Default
            End If
        End With
        frmSelectJobs.ClsDispose()
    End Sub

    ' ---- Files -----------------------------------------------------------------------------

    ''' <summary>A model file of one part (head, rows) in the temporary folder, for ReadDataFile.</summary>
    Private Function partFile(ByVal kind As String, ByVal lines As IEnumerable(Of String)) As String
        Dim path As String = g_TempFolder & "\" & kind & GetDate() & ".tmp"
        IO.File.WriteAllLines(path, New String() {kind}.Concat(lines), System.Text.Encoding.GetEncoding("Shift_JIS"))
        Return path
    End Function

    ''' <summary>
    ''' Creo data: the shape definitions ("90," rows) of a file become a weld-line part mounted on
    ''' the selected part.
    ''' </summary>
    Private Sub importCreo()
        Dim row As Integer = GetDataGridViewNowRow()
        If row < 0 Then Exit Sub
        cdgLayoutOpen.Filter = "(*.*)|*.*"
        cdgLayoutOpen.FileName = ""
        If cdgLayoutOpen.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Dim rows As New List(Of String)
        For Each line As String In IO.File.ReadAllLines(cdgLayoutOpen.FileName, System.Text.Encoding.GetEncoding("Shift_JIS"))
            If line.StartsWith("90,") Then rows.Add(line)
        Next
        If rows.Count = 0 Then
            frmMsgBox.Instance.Disp(My.Resources.str9008 & vbCrLf & cdgLayoutOpen.FileName, MsgBoxStyle.Critical, "")
            Exit Sub
        End If
        Dim mount As Integer = CInt(Val(dg.Item(7, row).Value)) + 1
        rows.Insert(0, "0,," & mount & ",0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0," & HEADER_WELD_CREO)
        If g_File.ReadDataFile(row + 2, partFile("CreoFile", rows)) Then m_Editing = True
        renumber()
    End Sub

    ''' <summary>Prints the name and the shown columns of every part.</summary>
    Private Sub printParts()
        Dim lines As New List(Of String) From {txtName.Text}
        For r As Integer = 0 To dg.Rows.Count - 1
            Dim v As New List(Of String)
            For c As Integer = 0 To ALCLM_NUM - 1
                If dg.Columns(c).Visible Then v.Add(CStr(dg.Item(c, r).Value))
            Next
            lines.Add(String.Join("  ", v))
        Next
        Dim at As Integer = 0
        Using pd As New Drawing.Printing.PrintDocument
            AddHandler pd.PrintPage, Sub(s As Object, e As Drawing.Printing.PrintPageEventArgs)
                                         Dim y As Single = e.MarginBounds.Top
                                         While at < lines.Count AndAlso y + Font.Height <= e.MarginBounds.Bottom
                                             e.Graphics.DrawString(lines(at), Font, Drawing.Brushes.Black, e.MarginBounds.Left, y)
                                             y += Font.Height
                                             at += 1
                                         End While
                                         e.HasMorePages = at < lines.Count
                                     End Sub
            Try
                pd.Print()
            Catch ex As Exception
                frmMsgBox.Instance.Disp(ex.Message, MsgBoxStyle.Exclamation, "")
            End Try
        End Using
    End Sub

    ' ---- Parts -----------------------------------------------------------------------------

    ''' <summary>Asks for a whole number from min to max; -1 when cancelled or out of range.</summary>
    Private Function askNumber(ByVal item As Short, ByVal value As Object, ByVal min As Integer, ByVal max As Integer) As Integer
        Dim s As String = InputBox(Replace(mnSubEdit(item).Text, "&", "") & " (" & min & "-" & max & ")", Text, CStr(value))
        If Not IsNumeric(s) OrElse CDbl(s) <> Int(CDbl(s)) OrElse CDbl(s) < min OrElse CDbl(s) > max Then Return -1
        Return CInt(s)
    End Function

    ''' <summary>
    ''' Mount (column 7), layer (the face of column 20: 1 to 6 are the view's layers, 0 none) and
    ''' division (column 3, empty for none) of the selected parts.
    ''' </summary>
    Private Sub setPartValue(ByVal item As Short, ByVal rows As List(Of Integer))
        If rows.Count = 0 Then Exit Sub
        Dim n As Integer
        Select Case item
            Case 13 : n = askNumber(item, dg.Item(7, rows(0)).Value, 0, 99)
            Case 17
                Dim face As Integer = 0
                For i As Integer = 1 To 6
                    If CStr(dg.Item(20, rows(0)).Value) = My.Resources.ResourceManager.GetString("str" & CStr(1370 + i)) Then face = i
                Next
                n = askNumber(item, face, 0, 6)
            Case 20 : n = askNumber(item, Val(dg.Item(3, rows(0)).Value), 1, 99)
            Case 21 : n = 0
        End Select
        If n < 0 Then Exit Sub
        For Each r As Integer In rows
            Select Case item
                Case 13 : dg.Item(7, r).Value = CStr(n)
                Case 17 : dg.Item(20, r).Value = My.Resources.ResourceManager.GetString("str" & CStr(1370 + n))
                Case 20, 21 : dg.Item(3, r).Value = If(n = 0, "", CStr(n))
            End Select
        Next
        m_Editing = True
    End Sub

    ''' <summary>The selected parts become one part: the first one's head with all their rows.</summary>
    Private Sub joinParts(ByVal rows As List(Of Integer))
        If rows.Count < 2 Then Exit Sub
        Dim tmp As String = g_TempFolder & "\Join" & GetDate() & ".tmp"
        If Not g_File.CreateDataFile(True, 0, True, tmp) Then Exit Sub
        Dim heads As Integer = 0
        Dim lines As New List(Of String)
        For Each line As String In IO.File.ReadAllLines(tmp, System.Text.Encoding.GetEncoding("Shift_JIS")).Skip(1)
            If line.StartsWith("0,") Then heads += 1
            If heads = 1 Or Not line.StartsWith("0,") Then lines.Add(line)
        Next
        Dim path As String = partFile("JoinFile", lines)
        For i As Integer = rows.Count - 1 To 0 Step -1
            dg.Rows.RemoveAt(rows(i))
        Next
        g_File.ReadDataFile(rows(0) + 1, path)
        renumber()
        m_Editing = True
    End Sub

    ''' <summary>
    ''' The first box row ("1," and its eight corners) of the selected part, given anew by its two
    ''' opposite corners (x0,y0,z0,x1,y1,z1 in millimetres).
    ''' </summary>
    Private Sub editBox(ByVal rows As List(Of Integer))
        If rows.Count <> 1 Then Exit Sub
        Dim row As Integer = rows(0)
        Dim src As String = CStr(dg.Item(1, row).Value)
        Dim tmp As String = g_TempFolder & "\Box" & GetDate() & ".tmp"
        If src = "-" OrElse Not g_File.DivideDataFile(src, CInt(dg.Item(2, row).Value), tmp) Then
            If Not IO.File.Exists(tmp) Then Exit Sub
        End If
        Dim lines As List(Of String) = IO.File.ReadAllLines(tmp, System.Text.Encoding.GetEncoding("Shift_JIS")).Skip(1).ToList()
        Dim at As Integer = lines.FindIndex(Function(l) l.StartsWith("1,"))
        If at < 0 Then Exit Sub
        Dim v() As String = Split(lines(at), ",")
        Dim c() As String = {v(1), v(2), v(3), v(19), v(20), v(21)}
        Dim s() As String = Split(InputBox(Replace(mnSubEdit(23).Text, "&", "") & " (x0,y0,z0,x1,y1,z1)", Text, String.Join(",", c)), ",")
        If s.Length <> 6 OrElse Not s.All(Function(x) IsNumeric(x)) Then Exit Sub
        ' The corners: the bottom face 0-3, the top face 4-7 above it.
        Dim corner As New List(Of String)
        For Each z As String In {s(2), s(5)}
            For Each xy As String() In {New String() {s(0), s(1)}, New String() {s(3), s(1)}, New String() {s(3), s(4)}, New String() {s(0), s(4)}}
                corner.Add(Trim(xy(0)) & "," & Trim(xy(1)) & "," & Trim(z))
            Next
        Next
        lines(at) = "1," & String.Join(",", corner)
        Dim path As String = partFile("BoxFile", lines)
        dg.Rows.RemoveAt(row)
        g_File.ReadDataFile(row + 1, path)
        renumber()
        m_Editing = True
    End Sub

    ''' <summary>The selected parts go back to where they stood before any alignment.</summary>
    Private Sub cancelAlign(ByVal rows As List(Of Integer))
        For Each r As Integer In rows
            Dim align As New CAlign
            align.ReadMatrix(False, r)
            align.InverseMatrix(r)
            align.WriteMatrix(r)
            dg.Item(22, r).Value = ""
        Next
        If rows.Count > 0 Then m_Editing = True
    End Sub
End Class
