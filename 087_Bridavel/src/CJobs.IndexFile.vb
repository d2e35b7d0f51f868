Option Strict Off
Option Explicit On

Partial Friend Class CJobs

    ''' <summary>
    ''' Opens the job index file (a working copy of rc30.idx) for binary read and write through
    ''' m_IdxFileNo. Shows the file error and returns False when it cannot be opened.
    ''' </summary>
    Private Function openIdxFile(ByVal idxPath As String) As Boolean
        Try
            m_IdxFileNo = FreeFile()
            FileOpen(m_IdxFileNo, idxPath, OpenMode.Binary, OpenAccess.ReadWrite)
            Return True
        Catch ex As Exception
            frmMsgBox.Instance.Disp(My.Resources.str9051 & vbCrLf & idxPath, MsgBoxStyle.Critical, "")
            Return False
        End Try
    End Function

    ''' <summary>Closes the index file opened by openIdxFile.</summary>
    Private Function closeIdxFile() As Boolean
        Try
            FileClose(m_IdxFileNo)
            Return True
        Catch ex As Exception
            frmMsgBox.Instance.Disp(My.Resources.str9051, MsgBoxStyle.Critical, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Tool posture in the robot frame from a posture given in part frame frameNo: vec holds the
    ''' Euler angles in hundredths of a degree (as the job data stores them), data receives the
    ''' robot-frame angles in degrees. Works like clsHangGrd.DirAbcRbt and, like it, uses the
    ''' g_CommRobot model as scratch space.
    ''' </summary>
    Public Sub DirAbcRbt(ByVal frameNo As Integer, ByVal vec() As Integer, ByRef data() As Double)
        Dim localfn(2), localfo(2), localfa(2) As Single
        Dim robotfn(2), robotfo(2), robotfa(2) As Single

        With g_RobotKinematic(g_CommRobot, 0)
            .a = vec(0) / 100.0
            .b = vec(1) / 100.0
            .c = vec(2) / 100.0
            .cetov()
            localfn(0) = CSng(.fnx) : localfn(1) = CSng(.fny) : localfn(2) = CSng(.fnz)
            localfo(0) = CSng(.fox) : localfo(1) = CSng(.foy) : localfo(2) = CSng(.foz)
            localfa(0) = CSng(.fax) : localfa(1) = CSng(.fay) : localfa(2) = CSng(.faz)
        End With

        frmView.Instance.RotVecLocalToRobot(CShort(frameNo), localfn, robotfn)
        frmView.Instance.RotVecLocalToRobot(CShort(frameNo), localfo, robotfo)
        frmView.Instance.RotVecLocalToRobot(CShort(frameNo), localfa, robotfa)

        With g_RobotKinematic(g_CommRobot, 0)
            .fnx = robotfn(0) : .fny = robotfn(1) : .fnz = robotfn(2)
            .fox = robotfo(0) : .foy = robotfo(1) : .foz = robotfo(2)
            .fax = robotfa(0) : .fay = robotfa(1) : .faz = robotfa(2)
            .cvtoe()
            data(0) = CDbl(.a)
            data(1) = CDbl(.b)
            data(2) = CDbl(.c)
        End With
    End Sub
End Class
