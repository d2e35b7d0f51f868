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

' ---- Forms and files not written yet -----------------------------------------------------------
Partial Class frmAutoJobList
    Private Sub ConvertAllTextFile1(ByVal srcFolder As String, ByVal dstFolder As String)
        Throw PendingGap("frmAutoJobList.ConvertAllTextFile1")
    End Sub
End Class
