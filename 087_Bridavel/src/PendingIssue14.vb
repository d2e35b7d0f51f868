Option Strict Off
Option Explicit On

' ==========================================================================================
' PENDING (issue 14): members that Bridavel's code calls but whose behaviour has not been
' written yet. Each one either does what it can really do (nothing to do while the port is
' closed) or raises NotSupportedException naming the gap; none pretends to succeed. Everything
' here is to be replaced by the real member, written from its callers, and this file deleted.
' The list with callers is in the issue 14 report.
' ==========================================================================================

Friend Module mdlPendingIssue14
    ''' <summary>The exception a not-yet-written member raises.</summary>
    Public Function PendingGap(ByVal what As String) As NotSupportedException
        Return New NotSupportedException("Bridavel: " & what & " is not written yet (issue 14).")
    End Function
End Module

' ---- Binary job file reading and writing (robot job .rbt format) -------------------------------
Partial Class CJobs
    Private Function readMData() As Boolean
        Throw PendingGap("CJobs.readMData")
    End Function
    Private Function writeJob(ByVal path As String) As Boolean
        Throw PendingGap("CJobs.writeJob")
    End Function
    Private Function writeJobCnv(ByVal path As String) As Boolean
        Throw PendingGap("CJobs.writeJobCnv")
    End Function
End Class

Partial Class CCommPosition
    ' The position stream runs only on an open serial port.
    Public Sub StartComm()
        If Not m_bOpen Then Exit Sub
        Throw PendingGap("CCommPosition.StartComm")
    End Sub
    Public Sub ExitComm()
        If Not m_bOpen Then Exit Sub
        Throw PendingGap("CCommPosition.ExitComm")
    End Sub
    Public Sub RecieveComm(ByVal frameRate As Single)
        If Not m_bOpen Then Exit Sub
        Throw PendingGap("CCommPosition.RecieveComm")
    End Sub
End Class

' ---- Forms and files not written yet -----------------------------------------------------------
Partial Class frmAutoJobList
    Private Sub ConvertAllTextFile1(ByVal srcFolder As String, ByVal dstFolder As String)
        Throw PendingGap("frmAutoJobList.ConvertAllTextFile1")
    End Sub
End Class
