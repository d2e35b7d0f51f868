Imports System.IO
Imports System.Reflection
Imports Bridavel
Imports Xunit

''' <summary>
''' A robot job file (.rbt) written by CJobs (RbtRead/RbtWrite insert move steps in front of a
''' job's END, as InsStep does) and read back step by step by readJob; renewChecksum then writes
''' the position checksum into the job header and its index record.
''' </summary>
Public Class JobFileTests
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Private Shared Function Invoke(ByVal job As CJobs, ByVal name As String, ParamArray args() As Object) As Object
        Return GetType(CJobs).GetMethod(name, Flags).Invoke(job, args)
    End Function

    Private Shared Function Pos(ByVal x As Integer, ByVal y As Integer, ByVal z As Integer, ByVal a As Short, ByVal b As Short, ByVal c As Short) As ValueType
        Dim t As Type = GetType(CJobs).GetNestedType("Positi", BindingFlags.NonPublic)
        Dim p As ValueType = CType(Activator.CreateInstance(t), ValueType)   ' not Object: VB would copy the box
        For Each kv In {New Object() {"ix", x}, New Object() {"iy", y}, New Object() {"iz", z}, New Object() {"ia", a}, New Object() {"ib", b}, New Object() {"ic", c}}
            t.GetField(CStr(kv(0))).SetValue(p, kv(1))
        Next
        Return p
    End Function

    <Fact>
    Public Sub AJobWrittenByCJobsIsReadBackStepByStep()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "bridavel-jobs")
        Directory.CreateDirectory(dir)
        Dim rbt As String = Path.Combine(dir, "J-1.rbt")
        ' A job of one END record: header (job number 1 at byte 8, sizes at 0x3C/0x40), then the
        ' record (previous size, size 5, instruction 57, type 0, 0), no position data.
        Dim head(255) As Byte
        BitConverter.GetBytes(CShort(1)).CopyTo(head, 8)
        BitConverter.GetBytes(5).CopyTo(head, &H3C)
        BitConverter.GetBytes(4).CopyTo(head, &H40)
        Using f As New FileStream(rbt, FileMode.Create)
            f.Write(head, 0, 256)
            f.Write(New Byte() {0, 5, 57, 0, 0}, 0, 5)
        End Using
        Dim idx As String = Path.Combine(dir, "rc30.idx")
        Dim index(128 * 5 - 1) As Byte
        BitConverter.GetBytes(CShort(1)).CopyTo(index, 512 + 8)
        File.WriteAllBytes(idx, index)

        Dim job As New CJobs()
        job.jobID = "JOB1"
        Assert.True(CBool(Invoke(job, "RbtRead", rbt)))
        Dim ptType As Type = GetType(CJobs).GetNestedType("Positi", BindingFlags.NonPublic)
        Dim list As Object = Activator.CreateInstance(GetType(List(Of )).MakeGenericType(ptType))
        list.Add(Pos(100000, 20000, 30050, 18000, 0, -9000))
        list.Add(Pos(-5000, 0, 40000, 0, 4500, 0))
        Assert.True(CBool(Invoke(job, "RbtWrite", rbt, New List(Of Integer) From {0, 0}, list, New List(Of String) From {"EXMOVL", "EXMOVJ"})))

        Assert.True(CBool(Invoke(job, "readJob", rbt, CShort(0))))
        Dim steps As New List(Of String)
        For Each st As Object In CType(GetType(CJobs).GetField("m_JobList", Flags).GetValue(job), IEnumerable)
            Dim xyz As Object = st.xyz, abc As Object = st.abc
            steps.Add(String.Join(",", New Object() {st.stppnt, xyz.xd, xyz.yd, xyz.zd, abc.xd, abc.yd, abc.zd}))
        Next
        Assert.Equal(New String() {"1,1000,200,300.5,180,0,-90", "2,-50,0,400,0,45,0"}, steps.ToArray())

        ' The position checksum: header byte 69 of the job and of its index record.
        ' VB file numbers belong to the assembly that opens them, so both files are opened by
        ' CJobs itself (openIdxFile), the job first, as InsStep has it open.
        Dim fld As FieldInfo = GetType(CJobs).GetField("m_IdxFileNo", Flags)
        Assert.True(CBool(Invoke(job, "openIdxFile", rbt)))
        Dim jobFileNo As Object = fld.GetValue(job)
        GetType(CJobs).GetField("m_JobFileNo", Flags).SetValue(job, jobFileNo)
        Assert.True(CBool(Invoke(job, "openIdxFile", idx)))
        Invoke(job, "renewChecksum")
        Assert.True(CBool(Invoke(job, "closeIdxFile")))
        fld.SetValue(job, jobFileNo)
        Assert.True(CBool(Invoke(job, "closeIdxFile")))
        Dim bytes As Byte() = File.ReadAllBytes(rbt)
        Dim sum As Integer = 0
        For i As Integer = 256 To bytes.Length - 1
            sum = (sum + bytes(i)) And &HFF
        Next
        Assert.Equal(CByte(sum), bytes(69))
        Assert.Equal(CByte(sum), File.ReadAllBytes(idx)(512 + 69))
        Assert.Equal(CShort(2), BitConverter.ToInt16(File.ReadAllBytes(idx), 512 + 10))  ' two steps added
    End Sub
End Class
