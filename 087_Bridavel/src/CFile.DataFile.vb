Option Compare Text
Option Strict Off
Option Explicit On

Partial Class CFile

    ''' <summary>
    ''' The lines of part number partNo (counted from 1 by their "0," heads) of a model file: its
    ''' head first; the part marker prefix is taken off as DivideDataFile does.
    ''' </summary>
    Private Function readPartLines(ByVal file As String, ByVal partNo As Integer) As List(Of String)
        Dim ret As New List(Of String)
        Const marker As String = "'###PartsHead###"
        Dim n As Integer = 0
        For Each line As String In IO.File.ReadAllLines(file, System.Text.Encoding.GetEncoding("Shift_JIS"))
            If Left(line, 2) = "0," Then
                n += 1
                If n > partNo Then Exit For
            End If
            If n = partNo Then
                If Left(line, Len(marker)) = marker Then line = Mid(line, Len(marker) + 1)
                ret.Add(line)
            End If
        Next
        Return ret
    End Function

    ''' <summary>
    ''' Writes the make window's parts as a model file into path: the name line, then for each
    ''' row (only the selected rows with bSelected) its head line with the grid's values, the
    ''' row's matrix ("55,") when it has one and the part's own lines from its source file. mode
    ''' previews a pending alignment on the selected rows: 1 that of frmAlign, 2 that of
    ''' frmAlign2. bMessage reports a failure.
    ''' </summary>
    Public Function CreateDataFile(ByVal bSelected As Boolean, ByVal mode As Short, ByVal bMessage As Boolean, ByVal path As String) As Boolean
        Dim align As New CAlign
        Try
            If mode = 1 Then align.MakeMatrix()
            If mode = 2 AndAlso Not align.MakeMatrix2(False) Then mode = 0
            Dim lines As New List(Of String) From {frmMake.Instance.txtName.Text}
            With frmMake.Instance.dg
                For row As Integer = 0 To .Rows.Count - 1
                    If .Rows(row).IsNewRow Then Continue For
                    Dim selected As Boolean = .Rows(row).Selected
                    If bSelected AndAlso Not selected Then Continue For
                    Dim src As String = CStr(.Item(1, row).Value)
                    Dim partNo As Integer
                    If src = "-" OrElse Not IO.File.Exists(src) OrElse Not Integer.TryParse(CStr(.Item(2, row).Value), partNo) Then Continue For
                    Dim part As List(Of String) = readPartLines(src, partNo)
                    If part.Count = 0 Then Continue For
                    ' The head keeps the fields the grid does not show (simplification...).
                    Dim h() As String = Split(part(0), ",")
                    ReDim Preserve h(enPf.count - 1)
                    h(enPf.ctrl) = "0"
                    h(enPf.div) = getFileValue(3, CStr(.Item(3, row).Value))
                    h(enPf.ID) = getFileValue(6, CStr(.Item(6, row).Value))
                    h(enPf.mount) = getFileValue(7, CStr(.Item(7, row).Value))
                    h(enPf.kind) = getFileValue(8, CStr(.Item(8, row).Value))
                    h(enPf.axis) = getFileValue(9, CStr(.Item(9, row).Value))
                    h(enPf.ctrlgrp) = getFileValue(10, CStr(.Item(10, row).Value))
                    h(enPf.posX) = getFileValue(11, CStr(.Item(11, row).Value))
                    h(enPf.posZ) = getFileValue(12, CStr(.Item(12, row).Value))
                    h(enPf.posY) = getFileValue(13, CStr(.Item(13, row).Value))
                    h(enPf.vecX) = getFileValue(14, CStr(.Item(14, row).Value))
                    h(enPf.vecZ) = getFileValue(15, CStr(.Item(15, row).Value))
                    h(enPf.vecY) = getFileValue(16, CStr(.Item(16, row).Value))
                    h(enPf.clsn) = getFileValue(17, CStr(.Item(17, row).Value))
                    h(enPf.color) = getFileValue(18, CStr(.Item(18, row).Value))
                    h(enPf.alpha) = getFileValue(19, CStr(.Item(19, row).Value))
                    h(enPf.face) = getFileValue(20, CStr(.Item(20, row).Value))
                    h(enPf.shade) = getFileValue(21, CStr(.Item(21, row).Value))
                    h(enPf.isWeld) = If(.Item(39, row).Value Is Nothing, "0", CStr(.Item(39, row).Value))
                    For i As Integer = 0 To UBound(h)
                        If h(i) Is Nothing Then h(i) = ""
                    Next
                    lines.Add(String.Join(",", h))
                    ' The row's placement: its stored matrix, with a pending alignment after it.
                    align.ReadMatrix(selected AndAlso (mode = 1 OrElse mode = 2), row)
                    Dim m As String = align.VertexMatrixLine()
                    If m <> "" Then lines.Add("55," & m)
                    For i As Integer = 1 To part.Count - 1
                        ' The source's own placement lines are replaced by the grid's.
                        If Left(part(i), 3) <> "55," Then lines.Add(part(i))
                    Next
                Next
            End With
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(IO.Path.GetFullPath(path)))
            IO.File.WriteAllLines(path, lines.ToArray(), System.Text.Encoding.GetEncoding("Shift_JIS"))
            Return True
        Catch ex As Exception
            If bMessage Then frmMsgBox.Instance.Disp(My.Resources.str9009 & vbCrLf & path, MsgBoxStyle.Critical, "")
            Return False
        End Try
    End Function
End Class
