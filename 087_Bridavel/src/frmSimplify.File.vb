Option Compare Text
Option Strict Off
Option Explicit On

Imports Microsoft.DirectX

Partial Friend Class frmSimplify

    '*****************************************************************************************
    '   簡略化した図形ファイルの作成
    '   fName: the part's model file, figKind: its part number there (counted from 1 by the "0,"
    '   heads), newFile: the model file written with that one part, L and A: the grid's colour
    '   and shade for its head, newFigureKind: the vertices left.
    '   The part's shape rows (1 box, 2 and 3 polygons, 21 vertices with 20/30 indices) are
    '   simplified at the slider's strength and written as 21/20 rows, a run of shape rows at a
    '   time, so that its colour (50) and other rows keep their places. False when the part is
    '   not found, has no shape or nothing would be left of it.
    '*****************************************************************************************
    Private Function makeSimplifyedFile(ByVal fName As String, ByVal figKind As Integer, ByRef newFile As String, ByVal L As Long, ByVal A As Short, ByRef newFigureKind As Integer) As Boolean
        Const marker As String = "'###PartsHead###"
        Dim part As New List(Of String)
        Dim n As Integer = 0
        Try
            For Each line As String In IO.File.ReadAllLines(fName, System.Text.Encoding.GetEncoding("Shift_JIS"))
                If Strings.Left(line, 2) = "0," Then n += 1
                If n > figKind Then Exit For
                If n = figKind Then
                    If part.Count = 0 And Strings.Left(line, Len(marker)) = marker Then line = Mid(line, Len(marker) + 1)
                    part.Add(line)
                End If
            Next
            If part.Count = 0 Then Return False

            ' The head: the shape is simplified already, so the view does not simplify it again.
            Dim h() As String = Split(part(0), ",")
            ReDim Preserve h(Math.Max(UBound(h), enPf.count - 1))
            For i As Integer = 0 To UBound(h)
                If h(i) Is Nothing Then h(i) = "0"
            Next
            h(enPf.smplfy) = "0"
            If L <> 0 Then h(enPf.color) = Hex(L)
            If A >= 0 And A <= 2 Then h(enPf.shade) = CStr(A)
            Dim outLines As New List(Of String) From {"Simplified", String.Join(",", h)}

            Dim rate As Single = sldSimplify.Value
            Dim grpPos As New List(Of Vector3)
            Dim pend As New List(Of Vector3)
            Dim shapes As Integer = 0
            newFigureKind = 0

            For k As Integer = 1 To part.Count - 1
                Dim f() As String = Split(part(k), ",")
                Select Case f(0)
                    Case "1", "2", "3", "21"
                        Dim pts As New List(Of Vector3)
                        For i As Integer = 0 To (UBound(f) \ 3) - 1
                            pts.Add(New Vector3(Single.Parse(f(1 + i * 3)), Single.Parse(f(2 + i * 3)), Single.Parse(f(3 + i * 3))))
                        Next
                        If f(0) = "21" Then
                            pend.AddRange(pts)
                        ElseIf f(0) = "1" Then
                            ' The box's six faces, corner order as the view builds them.
                            For Each q() As Integer In {New Integer() {0, 1, 2, 3}, New Integer() {0, 3, 7, 4}, New Integer() {0, 4, 5, 1},
                                                       New Integer() {6, 5, 4, 7}, New Integer() {6, 2, 1, 5}, New Integer() {6, 7, 3, 2}}
                                grpPos.AddRange({pts(q(0)), pts(q(1)), pts(q(2)), pts(q(0)), pts(q(2)), pts(q(3))})
                            Next
                        Else
                            ' A polygon is a fan from its first point.
                            For i As Integer = 1 To pts.Count - 2
                                grpPos.AddRange({pts(0), pts(i), pts(i + 1)})
                            Next
                        End If
                    Case "20", "30"
                        ' The indices make triangles over the "21" vertices gathered; -1 is skipped.
                        Dim tri As New List(Of Integer)
                        For i As Integer = 1 To UBound(f)
                            If f(i) <> "-1" And f(i) <> "" Then tri.Add(Integer.Parse(f(i)))
                        Next
                        For i As Integer = 0 To tri.Count - 3 Step 3
                            grpPos.AddRange({pend(tri(i)), pend(tri(i + 1)), pend(tri(i + 2))})
                        Next
                        If f(0) = "20" Or f(UBound(f)) = "-1" Then pend.Clear()
                    Case Else
                        If Not flushSimplified(grpPos, rate, outLines, newFigureKind, shapes) Then Return False
                        outLines.Add(part(k))
                End Select
            Next
            If Not flushSimplified(grpPos, rate, outLines, newFigureKind, shapes) Then Return False
            If shapes = 0 Then Return False

            IO.File.WriteAllLines(newFile, outLines.ToArray(), System.Text.Encoding.GetEncoding("Shift_JIS"))
            Return True
        Catch ex As Exception
            Console.WriteLine("makeSimplifyedFile: " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>The gathered triangles (three points each), simplified, as a 21 row and a 20 row.</summary>
    Private Function flushSimplified(ByVal grpPos As List(Of Vector3), ByVal rate As Single, ByVal outLines As List(Of String), ByRef vertices As Integer, ByRef shapes As Integer) As Boolean
        If grpPos.Count < 3 Then
            grpPos.Clear()
            Return True
        End If
        Dim pos() As Vector3 = grpPos.ToArray()
        Dim idx(pos.Length - 1) As Integer
        For i As Integer = 0 To idx.Length - 1
            idx(i) = i
        Next
        grpPos.Clear()
        If Not CD3DMesh.Decimate(pos, idx, rate) Then Return False
        Dim v As New System.Text.StringBuilder("21")
        For Each q As Vector3 In pos
            v.Append(",").Append(CStr(q.X)).Append(",").Append(CStr(q.Y)).Append(",").Append(CStr(q.Z))
        Next
        outLines.Add(v.ToString())
        outLines.Add("20," & String.Join(",", idx))
        vertices += pos.Length
        shapes += 1
        Return True
    End Function
End Class
