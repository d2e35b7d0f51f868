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
End Module
