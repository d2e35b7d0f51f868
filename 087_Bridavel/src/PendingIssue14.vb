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
    Private Function readInstPos(ByRef ex As Boolean, ByVal sensor As Boolean, ByVal bJob As Boolean, ByVal slot As Integer) As Boolean
        Throw PendingGap("CJobs.readInstPos")
    End Function
    Private Function readPoint(ByVal pointNo As Short, ByRef ex As Boolean, ByVal bJob As Boolean, ByVal slot As Integer) As Boolean
        Throw PendingGap("CJobs.readPoint")
    End Function
    Private Function readAReg(ByVal regNo As Byte, ByRef ex As Boolean, ByVal bJob As Boolean, ByVal slot As Integer) As Boolean
        Throw PendingGap("CJobs.readAReg")
    End Function
    Private Sub setAReg(ByVal regNo As Byte, ByVal slot As Integer)
        Throw PendingGap("CJobs.setAReg")
    End Sub
    Private Function readPstPos(ByVal bJob As Boolean, ByVal slot As Integer) As Boolean
        Throw PendingGap("CJobs.readPstPos")
    End Function
    Private Function readDevPos() As Boolean
        Throw PendingGap("CJobs.readDevPos")
    End Function
    Private Function readJob(ByVal jobPath As String, ByVal robot As Short) As Boolean
        Throw PendingGap("CJobs.readJob")
    End Function
    Private Function readMData() As Boolean
        Throw PendingGap("CJobs.readMData")
    End Function
    Private Function writeJob(ByVal path As String) As Boolean
        Throw PendingGap("CJobs.writeJob")
    End Function
    Private Function writeJob2(ByVal path As String) As Boolean
        Throw PendingGap("CJobs.writeJob2")
    End Function
    Private Function writeJobCnv(ByVal path As String) As Boolean
        Throw PendingGap("CJobs.writeJobCnv")
    End Function
    Private Sub renewChecksum()
        Throw PendingGap("CJobs.renewChecksum")
    End Sub
    Private Function setRobotPosition(ByRef spos As Positi, ByRef euler() As Single, ByRef bpos As Positi, ByVal bWrite As Boolean) As Boolean
        Throw PendingGap("CJobs.setRobotPosition")
    End Function
    Private Function getRobotWorld2(ByRef basePos As Positi, ByVal inc() As Boolean, ByVal exc() As Boolean, ByRef outPos As Positi) As Boolean
        Throw PendingGap("CJobs.getRobotWorld2")
    End Function
    Public Sub VridgeRDirAbc(ByVal frameNo As Integer, ByVal vecX As Microsoft.DirectX.Vector3, ByVal vecY As Microsoft.DirectX.Vector3, ByVal rotZ As Microsoft.DirectX.Vector3, ByRef abc() As Double)
        Throw PendingGap("CJobs.VridgeRDirAbc")
    End Sub
End Class

' ---- Robot controller link (text/BSC and binary frames) ----------------------------------------
Partial Class CCommRemote
    ' Every request helper refuses while the link is closed; these members do the same, so an
    ' unconnected robot simply reports failure as the callers expect.
    Public Function GetSoftLimit() As Boolean
        If Not m_bOpen Then Return False
        Throw PendingGap("CCommRemote.GetSoftLimit")
    End Function
    Public Function SendMyPosition() As Boolean
        If Not m_bOpen Then Return False
        Throw PendingGap("CCommRemote.SendMyPosition")
    End Function
    Public Function GetMode(ByRef mode As Short) As Boolean
        If Not m_bOpen Then Return False
        Throw PendingGap("CCommRemote.GetMode")
    End Function
    Public Function SendMode(ByRef iType As Short) As Boolean
        If Not m_bOpen Then Return False
        Throw PendingGap("CCommRemote.SendMode")
    End Function
    Public Function ListJob(ByRef vJobs As Object) As Boolean
        If Not m_bOpen Then Return False
        Throw PendingGap("CCommRemote.ListJob")
    End Function
    Public Function DeleteJob(ByRef sJob As String, ByRef nResult As Boolean) As Boolean
        If Not m_bOpen Then Return False
        Throw PendingGap("CCommRemote.DeleteJob")
    End Function
    Public Function LoadJob(ByRef sJob As String, ByRef sPath As String) As Boolean
        If Not m_bOpen Then Return False
        Throw PendingGap("CCommRemote.LoadJob")
    End Function
    Public Function GetRobotBase(ByRef robotNo As Short, ByRef spindleNo As Byte, ByRef pos() As Single, ByRef axis() As Single) As Boolean
        If Not m_bOpen Then Return False
        Throw PendingGap("CCommRemote.GetRobotBase")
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
Partial Class frmTorch
    Private Sub setTorchInfo(ByVal sData As String)
        Throw PendingGap("frmTorch.setTorchInfo")
    End Sub
    Private Sub setTorchEnabled(ByVal bFlag As Boolean)
        Throw PendingGap("frmTorch.setTorchEnabled")
    End Sub
    Private Function getData() As Boolean
        Throw PendingGap("frmTorch.getData")
    End Function
    Private Function createTorchFile(ByVal sPath As String) As Boolean
        Throw PendingGap("frmTorch.createTorchFile")
    End Function
End Class

Partial Class frmAutoWeldData
    Private Sub Weldcond_M2_Click(ByVal sender As Object, ByVal e As EventArgs)
        Throw PendingGap("frmAutoWeldData.Weldcond_M2_Click")
    End Sub
    Private Sub loadFromWeld_M2()
        Throw PendingGap("frmAutoWeldData.loadFromWeld_M2")
    End Sub
    Private Sub saveToWeld_M2()
        Throw PendingGap("frmAutoWeldData.saveToWeld_M2")
    End Sub
    Private Sub saveToWeldFile()
        Throw PendingGap("frmAutoWeldData.saveToWeldFile")
    End Sub
    Private Function selectLoadFile(ByVal initPath As String, ByRef loadPath As String) As Boolean
        Throw PendingGap("frmAutoWeldData.selectLoadFile")
    End Function
End Class

Partial Class frmAutoJobWindow
    Private Sub setSearchToolSift()
        Throw PendingGap("frmAutoJobWindow.setSearchToolSift")
    End Sub
    Private Sub CutToolShif(ByRef strPosition() As String)
        Throw PendingGap("frmAutoJobWindow.CutToolShif")
    End Sub
End Class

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
