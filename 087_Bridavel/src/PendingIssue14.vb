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
Partial Class CD3DMesh
    Public Function Simplify(ByVal rate As Single) As Boolean
        Throw PendingGap("CD3DMesh.Simplify")
    End Function
End Class

Partial Class frmSimplify
    Private Function makeSimplifyedFile(ByVal fName As String, ByVal figKind As Integer, ByRef newFile As String, ByVal L As Long, ByVal A As Short, ByRef newFigureKind As Integer) As Boolean
        Throw PendingGap("frmSimplify.makeSimplifyedFile")
    End Function
End Class

Partial Class frmAutoJobList
    Private Sub ConvertAllTextFile1(ByVal srcFolder As String, ByVal dstFolder As String)
        Throw PendingGap("frmAutoJobList.ConvertAllTextFile1")
    End Sub
End Class

''' <summary>Weld-line import from the selected parts (not written yet).</summary>
Friend Class frmSelectParts
    Inherits System.Windows.Forms.Form
    Private Shared m_Instance As frmSelectParts
    Public Shared ReadOnly Property Instance As frmSelectParts
        Get
            If m_Instance Is Nothing OrElse m_Instance.IsDisposed Then m_Instance = New frmSelectParts
            Return m_Instance
        End Get
    End Property
    Public Property SetJobNo As Integer
    Public Property SetJobName As String
    Public Property SetParts As String
    Public ReadOnly Property GetResult As Boolean
        Get
            Return False
        End Get
    End Property
    Public Shadows Sub Show()
        Throw PendingGap("frmSelectParts")
    End Sub
End Class

''' <summary>Trajectory XML import dialog (not written yet).</summary>
Friend Class frmTrajectXml
    Inherits System.Windows.Forms.Form
    Public Shadows Function ShowDialog() As System.Windows.Forms.DialogResult
        Throw PendingGap("frmTrajectXml")
    End Function
End Class

''' <summary>KOMMICS cut-result import (not written yet).</summary>
Friend Class CKOMMICSFile
    Public Property Mount As String
    Public Property selRowIndex As Integer
    Public Property partsId As String
    Public Property pitch As String
    Public Sub ImportKOMMICSCutResult(ByVal folder As String)
        Throw PendingGap("CKOMMICSFile.ImportKOMMICSCutResult")
    End Sub
End Class
