Option Strict Off
Option Explicit On

''' <summary>
''' The position recorder file (.PTXT): tab-separated Shift_JIS text, an "#Axis" line, the
''' "#Name" header line and one line per recorded position: its name and 91 values, in the
''' column order clsXmlProc.LanmevelPtxtWrite writes (per robot SP, X..C, joints 1..6, R..L;
''' devices 1..15; joint marks; tandem; search flags).
''' </summary>
Friend Module mdlPosRecFile
    Public Const PosRecItems As Integer = 91

    Private Function header() As String
        Dim h As New List(Of String) From {"#Name"}
        For Each rb As String In New String() {"RB1", "RB2"}
            For Each c As String In New String() {"SP", "X", "Y", "Z", "A", "B", "C", "1", "2", "3", "4", "5", "6", "R", "S", "T", "U", "V", "W", "J", "K", "L"}
                h.Add(rb & " " & c)
            Next
        Next
        For i As Integer = 1 To 15
            h.Add("DEV" & i)
        Next
        For Each j As String In New String() {"J1", "J2"}
            For Each c As String In New String() {"FRAME", "PX", "PY", "PZ", "NX", "NY", "NZ"}
                h.Add(j & " " & c)
            Next
        Next
        For Each rb As String In New String() {"RB1", "RB2", "RB3"}
            h.Add(rb & " Tdm")
            h.Add(rb & " Trch")
        Next
        For Each rb As String In New String() {"RB1", "RB2"}
            For Each c As String In New String() {"S1X", "S1Y", "S1Z", "S2X", "S2Y", "S2Z"}
                h.Add(rb & " " & c)
            Next
        Next
        Return String.Join(vbTab, h.ToArray())
    End Function

    ''' <summary>Writes the named rows (PosRecItems values each).</summary>
    Public Sub SavePosRec(ByVal path As String, ByVal names As List(Of String), ByVal rows As List(Of String()))
        Dim ext As Integer = 0
        For i As Integer = 6 To 8
            If g_RobotAttribute(0, i).existAxis Then ext = 1
        Next
        Using w As New IO.StreamWriter(path, False, Text.Encoding.GetEncoding("Shift_JIS"))
            w.WriteLine(String.Join(vbTab, New String() {"#Axis", "1", "0", CStr(ext), "0", "0"}))
            w.WriteLine(header())
            For r As Integer = 0 To names.Count - 1
                w.WriteLine(names(r) & vbTab & String.Join(vbTab, rows(r)))
            Next
        End Using
    End Sub

    ''' <summary>Reads the named rows; lines starting with "#" are headers. A short row is filled with "0".</summary>
    Public Sub LoadPosRec(ByVal path As String, ByVal names As List(Of String), ByVal rows As List(Of String()))
        names.Clear()
        rows.Clear()
        For Each line As String In IO.File.ReadAllLines(path, Text.Encoding.GetEncoding("Shift_JIS"))
            If line.StartsWith("#") OrElse line.Trim() = "" Then Continue For
            Dim f() As String = line.Split(CChar(vbTab))
            Dim row(PosRecItems - 1) As String
            For i As Integer = 0 To PosRecItems - 1
                row(i) = If(i + 1 < f.Length, f(i + 1), "0")
            Next
            names.Add(f(0))
            rows.Add(row)
        Next
    End Sub

    Public Function PosRecNum(ByVal s As String) As Single
        Dim v As Single
        Single.TryParse(s, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, v)
        Return v
    End Function

    Public Function PosRecText(ByVal v As Single) As String
        Return v.ToString("R", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>The file chosen to save in (path given) or to open; "" when cancelled.</summary>
    Public Function PosRecChooseFile(ByVal save As Boolean, ByVal current As String) As String
        Dim dlg As FileDialog = If(save, CType(New SaveFileDialog, FileDialog), New OpenFileDialog)
        Using dlg
            dlg.Filter = "Position recorder (*." & gc_FileExtPosTxt & ")|*." & gc_FileExtPosTxt
            If current <> "" Then dlg.FileName = IO.Path.GetFileName(current)
            If dlg.ShowDialog() <> DialogResult.OK Then Return ""
            Return dlg.FileName
        End Using
    End Function

    Private Function toRow(ByVal d As frmRecorder.PosData) As String()
        Dim r(mdlPosRecFile.PosRecItems - 1) As String
        Dim k As Integer = 0
        For n As Integer = 0 To 1
            With d.rbtpi(n)
                r(k) = CStr(.isp) : r(k + 1) = PosRecText(.ix) : r(k + 2) = PosRecText(.iy) : r(k + 3) = PosRecText(.iz)
                r(k + 4) = PosRecText(.ia) : r(k + 5) = PosRecText(.ib) : r(k + 6) = PosRecText(.ic)
            End With
            For j As Integer = 0 To 8
                r(k + 7 + j) = PosRecText(d.robot(n, j))
            Next
            For j As Integer = 0 To 5
                r(k + 16 + j) = PosRecText(d.posi(n, j))
            Next
            k += 22
        Next
        For j As Integer = 0 To 14
            r(44 + j) = PosRecText(d.dev(j))
        Next
        For n As Integer = 0 To 1
            k = 59 + 7 * n
            r(k) = If(d.jmkfname(n), "")
            r(k + 1) = PosRecText(d.jmkpos(n).X) : r(k + 2) = PosRecText(d.jmkpos(n).Y) : r(k + 3) = PosRecText(d.jmkpos(n).Z)
            r(k + 4) = PosRecText(d.jmknml(n).X) : r(k + 5) = PosRecText(d.jmknml(n).Y) : r(k + 6) = PosRecText(d.jmknml(n).Z)
            r(73 + 2 * n) = CStr(d.tdm(n)) : r(74 + 2 * n) = CStr(d.trch(n))
        Next
        r(77) = "0" : r(78) = "0"
        For n As Integer = 0 To 1
            For s As Integer = 0 To 1
                k = 79 + 6 * n + 3 * s
                r(k) = CStr(d.search(n, s).isx) : r(k + 1) = CStr(d.search(n, s).isy) : r(k + 2) = CStr(d.search(n, s).isz)
            Next
        Next
        Return r
    End Function

    Private Function fromRow(ByVal name As String, ByVal r() As String) As frmRecorder.PosData
        Dim d As New frmRecorder.PosData
        d.Initialize()
        d.itmname = name
        Dim k As Integer = 0
        For n As Integer = 0 To 1
            d.rbtpi(n).isp = CByte(Math.Max(0, Math.Min(255, PosRecNum(r(k)))))
            d.rbtpi(n).ix = PosRecNum(r(k + 1)) : d.rbtpi(n).iy = PosRecNum(r(k + 2)) : d.rbtpi(n).iz = PosRecNum(r(k + 3))
            d.rbtpi(n).ia = PosRecNum(r(k + 4)) : d.rbtpi(n).ib = PosRecNum(r(k + 5)) : d.rbtpi(n).ic = PosRecNum(r(k + 6))
            For j As Integer = 0 To 8
                d.robot(n, j) = PosRecNum(r(k + 7 + j))
            Next
            For j As Integer = 0 To 5
                d.posi(n, j) = PosRecNum(r(k + 16 + j))
            Next
            k += 22
        Next
        For j As Integer = 0 To 14
            d.dev(j) = PosRecNum(r(44 + j))
        Next
        For n As Integer = 0 To 1
            k = 59 + 7 * n
            d.jmkfname(n) = If(r(k) = "0", "", r(k))
            d.jmkpos(n) = New Microsoft.DirectX.Vector3(PosRecNum(r(k + 1)), PosRecNum(r(k + 2)), PosRecNum(r(k + 3)))
            d.jmknml(n) = New Microsoft.DirectX.Vector3(PosRecNum(r(k + 4)), PosRecNum(r(k + 5)), PosRecNum(r(k + 6)))
            d.tdm(n) = CByte(PosRecNum(r(73 + 2 * n)))
            d.trch(n) = CByte(PosRecNum(r(74 + 2 * n)))
        Next
        For n As Integer = 0 To 1
            For s As Integer = 0 To 1
                k = 79 + 6 * n + 3 * s
                d.search(n, s).isx = CInt(PosRecNum(r(k))) : d.search(n, s).isy = CInt(PosRecNum(r(k + 1))) : d.search(n, s).isz = CInt(PosRecNum(r(k + 2)))
            Next
        Next
        Return d
    End Function

    ''' <summary>
    ''' A recorder's first count positions saved into path, or into a file the user chooses when path is
    ''' "": filePath then names the file and edited is cleared (the frmRecorder and frmRecorder2 lists).
    ''' </summary>
    Public Sub SavePosRecList(ByVal path As String, ByVal posData() As frmRecorder.PosData, ByVal count As Integer, ByRef filePath As String, ByRef edited As Boolean)
        If path = "" Then path = PosRecChooseFile(True, filePath)
        If path = "" Then Exit Sub
        Dim names As New List(Of String)
        Dim rows As New List(Of String())
        For i As Integer = 0 To count - 1
            names.Add(posData(i).itmname)
            rows.Add(toRow(posData(i)))
        Next
        SavePosRec(path, names, rows)
        filePath = path
        edited = False
    End Sub

    ''' <summary>Replaces a recorder's list and positions with those of a file the user chooses.</summary>
    Public Sub LoadPosRecList(ByRef posData() As frmRecorder.PosData, ByVal lstPos As ListBox, ByRef filePath As String, ByRef edited As Boolean)
        Dim path As String = PosRecChooseFile(False, filePath)
        If path = "" Then Exit Sub
        Dim names As New List(Of String)
        Dim rows As New List(Of String())
        LoadPosRec(path, names, rows)
        lstPos.Items.Clear()
        ReDim posData(Math.Max(0, names.Count - 1))
        posData(0).Initialize()
        For i As Integer = 0 To names.Count - 1
            posData(i) = fromRow(names(i), rows(i))
            lstPos.Items.Add(names(i))
        Next
        filePath = path
        edited = False
    End Sub
End Module
