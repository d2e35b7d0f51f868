Option Strict Off
Option Explicit On

''' <summary>
''' The robot's job index file (rc30.idx): four reserved 128-byte sectors, then a 128-byte
''' record per job holding its header (OrgJobsList.RBTFileHead), as OrgJobsList.SetJobIndex
''' writes it.
''' </summary>
Friend Module mdlJobIndex

    ''' <summary>The jobs listed in folder's rc30.idx (none when it has no index).</summary>
    Public Function ReadJobIndex(ByVal folder As String) As List(Of OrgJobsList.RBTFileHead)
        Dim ret As New List(Of OrgJobsList.RBTFileHead)
        Dim path As String = IO.Path.Combine(folder, "rc30.idx")
        If folder = "" OrElse Not IO.File.Exists(path) Then Return ret
        Dim fn As Integer = FreeFile()
        FileOpen(fn, path, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)
        Try
            Dim pos As Integer = 128 * 4 + 1
            Do While pos + 127 <= LOF(fn)
                Dim head As New OrgJobsList.RBTFileHead
                head.Initialize()
                FileGet(fn, head, pos)
                ' An empty slot has no job type (FLG_NONE) or no number.
                If head.JobContM.JobType <> 255 AndAlso head.JobContM.JobNo <> 0 Then ret.Add(head)
                pos += 128
            Loop
        Finally
            FileClose(fn)
        End Try
        Return ret
    End Function

    ''' <summary>The grid row of a job: number, name, station, tool, steps and date.</summary>
    Public Function JobIndexRow(ByVal head As OrgJobsList.RBTFileHead) As Object()
        Dim lst As New OrgJobsList
        With head.JobContM
            Return New Object() {lst.CStrJobNo(CInt(.JobNo)), Trim(Replace(.JobName, vbNullChar, "")), .StatNo, .ToolNo, .Steps, Trim(Replace(.CrDate, vbNullChar, ""))}
        End With
    End Function
End Module
