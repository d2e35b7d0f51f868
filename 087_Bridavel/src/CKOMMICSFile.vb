Option Strict Off
Option Explicit On

Imports NPOI.SS.UserModel
Imports NPOI.XSSF.UserModel

''' <summary>
''' Imports the weld path of a KOM-MICS cut-result file (the .xlsx the KOM-MICS viewer exports:
''' a title row, then one row a sample) as a weld line under the part selected in the model
''' editor, as the TurnGreen import does with its log: every pitch-th sample's joint angles
''' (the "第1軸角度" to "第6軸角度" columns, in degrees) go through robot 1's kinematics to its tool
''' position, which CJobs turns into the part's coordinates; the line is written as a part of its
''' own (head "Weld-KM1", mounted one below the part, then 80 / 81 / 82 rows: first, middle and
''' last point) and put into the editor's grid right after the part. A failure throws, with its
''' reason as the message.
''' </summary>
Friend Class CKOMMICSFile
    ''' <summary>The new part's mount: the selected part's plus one.</summary>
    Public Property Mount As String
    ''' <summary>The selected row of the model editor (the parent part).</summary>
    Public Property selRowIndex As Integer
    ''' <summary>The parent part's ID.</summary>
    Public Property partsId As String
    ''' <summary>Every how many samples a point is taken ("1": all).</summary>
    Public Property pitch As String

    Private Const mc_AngleTitle As String = "第{0}軸角度"

    Public Sub ImportKOMMICSCutResult(ByVal folder As String)
        If String.IsNullOrEmpty(folder) OrElse Not IO.File.Exists(folder) Then Throw New Exception("File not found: " & folder)
        Dim pitchRows As Integer = 1
        Integer.TryParse(pitch, pitchRows)
        If pitchRows < 1 Then pitchRows = 1

        ' The samples' joint angles, from the first sheet.
        Dim samples As New List(Of Single())
        Using fs As New IO.FileStream(folder, IO.FileMode.Open, IO.FileAccess.Read)
            Dim sheet As ISheet = New XSSFWorkbook(fs).GetSheetAt(0)
            Dim col(5) As Integer
            Dim head As Integer = -1
            For r As Integer = sheet.FirstRowNum To Math.Min(sheet.LastRowNum, sheet.FirstRowNum + 20)
                Dim row As IRow = sheet.GetRow(r)
                If row Is Nothing Then Continue For
                For a As Integer = 0 To 5
                    col(a) = -1
                    For Each c As ICell In row.Cells
                        If c.CellType = CellType.String AndAlso c.StringCellValue.Trim().StartsWith(String.Format(mc_AngleTitle, a + 1)) Then col(a) = c.ColumnIndex
                    Next
                Next
                If Array.IndexOf(col, -1) < 0 Then head = r : Exit For
            Next
            If head < 0 Then Throw New Exception("No joint angle columns (" & String.Format(mc_AngleTitle, 1) & " ...) in " & folder)
            For r As Integer = head + 1 To sheet.LastRowNum
                Dim row As IRow = sheet.GetRow(r)
                If row Is Nothing Then Continue For
                Dim ang(5) As Single
                Dim ok As Boolean = True
                For a As Integer = 0 To 5
                    Dim c As ICell = row.GetCell(col(a))
                    If c Is Nothing Then
                        ok = False
                    ElseIf c.CellType = CellType.Numeric Then
                        ang(a) = CSng(c.NumericCellValue)
                    Else
                        ok = Single.TryParse(c.ToString(), ang(a))
                    End If
                Next
                If ok Then samples.Add(ang)
            Next
        End Using

        ' Every pitch-th sample, and the last one.
        Dim taken As New List(Of Single())
        For i As Integer = 0 To samples.Count - 1 Step pitchRows
            taken.Add(samples(i))
        Next
        If samples.Count > 0 AndAlso taken(taken.Count - 1) IsNot samples(samples.Count - 1) Then taken.Add(samples(samples.Count - 1))
        If taken.Count < 2 Then Throw New Exception("Fewer than two points in " & folder)

        Dim kin As Object = g_RobotKinematic(g_CommRobot, 0)
        If kin Is Nothing Then Throw New Exception(My.Resources.str9031)
        Dim job As New CJobs
        job.SelectJobs = False
        job.bDispMotion = False
        job.bSetRecorder = False
        job.ParentPartNo = CType(selRowIndex, Short)
        job.ParentPartID = partsId

        Dim color As String = CWeldSetup.Instance.TurnGreenSphereColor.ToString("X8").Substring(2)
        Dim head20(19) As String
        For i As Integer = 0 To 19
            head20(i) = "0"
        Next
        head20(1) = "Weld-KM1"
        head20(2) = Mount
        head20(5) = color
        head20(19) = "2"
        Dim lines As New List(Of String) From {"KOM-MICS " & IO.Path.GetFileName(folder), String.Join(",", head20)}
        For n As Integer = 0 To taken.Count - 1
            ' The tool position of the joint angles (metres and degrees) in 1/100 mm and degrees.
            For a As Short = 0 To 5
                kin.angle(a) = taken(n)(a)
            Next
            If Not kin.Cptob() Then Throw New Exception("Point " & (n + 1) & ": no tool position for its joint angles")
            Dim position(14) As Integer
            position(0) = CInt(kin.x * 100000)
            position(1) = CInt(kin.y * 100000)
            position(2) = CInt(kin.z * 100000)
            position(3) = CInt(kin.a * 100)
            position(4) = CInt(kin.b * 100)
            position(5) = CInt(kin.c * 100)
            Dim wPos As Microsoft.DirectX.Vector3
            If Not job.ConvertRobotToWorkPosition(position, wPos) Then Throw New Exception("Point " & (n + 1) & ": not converted to the part " & partsId)
            ' The row: code, the part's X, Y, Z, then the log fields of a TurnGreen row (empty).
            Dim f(CTurnGreenData.TurnGreenLine.TurnGreenMax - 1) As String
            f(CTurnGreenData.TurnGreenLine.Control) = If(n = 0, "80", If(n = taken.Count - 1, "82", "81"))
            f(CTurnGreenData.TurnGreenLine.WeldX) = CStr(wPos.X)
            f(CTurnGreenData.TurnGreenLine.WeldY) = CStr(wPos.Y)
            f(CTurnGreenData.TurnGreenLine.WeldZ) = CStr(wPos.Z)
            f(CTurnGreenData.TurnGreenLine.StepNo) = CStr(n + 1)
            lines.Add(String.Join(",", f))
        Next

        Dim clip As String = g_TempFolder & "\KOMMICSFile.tmp"
        IO.File.WriteAllLines(clip, lines.ToArray(), System.Text.Encoding.GetEncoding("Shift_JIS"))
        If Not g_File.ReadDataFile(selRowIndex + 2, clip) Then Throw New Exception("The weld line is not read into the model: " & clip)
        frmMake.Instance.Editing = True
    End Sub
End Class
