Option Compare Text
Option Strict Off
Option Explicit On

' The requests that Bridavel's windows make of the robot controller, built from the private
' senders and receivers in CCommRemote.vb. Text requests (RJDIR, DELETE, RPOSC, RSTATS, HOLD,
' SVON, START, RGROUP, PMOVJ) are answered by a text frame; the binary exchanges (monitor and
' master data) follow GetRobotPosition: command, ACK, request block, ACK, control block, data
' block, END.
Partial Friend Class CCommRemote
    ''' <summary>Master-data file numbers of the soft limits and the self-check values.</summary>
    Private Const mc_SftLimit As Short = 351
    Private Const mc_SelfCheck As Short = 411
    ''' <summary>Monitor number of the controller's operating state (recievMode).</summary>
    Private Const mc_MonMode As Short = 1

    ''' <summary>One binary exchange: cmd, the request block, then the data block read by recv.</summary>
    Private Function binExchange(ByVal cmd As Byte, ByVal request As Func(Of Boolean), ByVal recv As Func(Of Boolean)) As Boolean
        Dim b As Byte
        If Not m_bOpen Then Return False
        If Not sendCmd(cmd) Then Return False
        b = mc_ACK
        If Not recievSts(b) Then GoTo LABEL_RESET
        If Not request() Then Return False
        b = mc_ACK
        If Not recievSts(b) Then GoTo LABEL_RESET
        b = mc_ACK
        If Not sendCmd(b) Then Return False
        If Not recievCtr() Then GoTo LABEL_RESET
        b = mc_ACK
        If Not sendCmd(b) Then Return False
        If Not recv() Then GoTo LABEL_RESET
        b = mc_ACK
        If Not sendCmd(b) Then Return False
        b = mc_END
        If Not recievSts(b) Then GoTo LABEL_RESET
        Return True
LABEL_RESET:
        ' The same abort as GetRobotPosition: QIT, then END.
        b = mc_QIT
        If sendCmd(b) Then
            b = mc_END
            recievSts(b)
        End If
        Return False
    End Function

    ''' <summary>Reads the soft limits (file 351) and the self-check values (file 411).</summary>
    Public Function GetSoftLimit() As Boolean
        If Not m_bOpen Then Return False
        If Not binExchange(mc_MRC, Function() sendMDataCtr(mc_SftLimit, mc_SftLimit), AddressOf recievMDLimit) Then Return False
        Return binExchange(mc_MRC, Function() sendMDataCtr(mc_SelfCheck, mc_SelfCheck), AddressOf recievMDSlfChk)
    End Function

    ''' <summary>The controller's operating state: 2 to 5, or -1 (servo off).</summary>
    Public Function GetMode(ByRef mode As Short) As Boolean
        Dim m As Short = mode
        If Not m_bOpen Then Return False
        If Not binExchange(mc_SRC, Function() sendMonCtr(mc_MonMode), Function() recievMode(m)) Then Return False
        mode = m
        Return True
    End Function

    ''' <summary>
    ''' frmPannel's keys: 0 hold, 1 servo on, 6 start, 7 hold release. The mode keys 2 to 5 have
    ''' no request of their own in this protocol; they are answered by refusing.
    ''' </summary>
    Public Function SendMode(ByRef iType As Short) As Boolean
        Dim msg As String = ""
        If Not m_bOpen Then Return False
        Select Case iType
            Case 0
                If Not sendHOLD(True) Then Return False
            Case 1
                If Not sendSVON() Then Return False
            Case 6
                If Not sendSTART() Then Return False
            Case 7
                If Not sendHOLD(False) Then Return False
            Case Else
                Return False
        End Select
        Return recieveOK(msg)
    End Function

    ''' <summary>The job names stored in the controller (RJDIR).</summary>
    Public Function ListJob(ByRef vJobs As Object) As Boolean
        If Not m_bOpen Then Return False
        vJobs = Nothing
        If Not sendRJDIR() Then Return False
        Return recieveRJDIR(vJobs)
    End Function

    ''' <summary>Deletes a job; nResult tells whether the controller reported success ("0000").</summary>
    Public Function DeleteJob(ByRef sJob As String, ByRef nResult As Boolean) As Boolean
        Dim msg As String = ""
        If Not m_bOpen Then Return False
        If Not sendDELETE(sJob) Then Return False
        If Not recieveOK(msg) Then Return False
        nResult = (msg = "0000")
        Return True
    End Function

    ''' <summary>Loads the job file sPath into the controller under the name sJob.</summary>
    Public Function LoadJob(ByRef sJob As String, ByRef sPath As String) As Boolean
        If Not m_bOpen Then Return False
        If Not sendFileName(True, sJob) Then Return False
        If Not recieveFileName(sJob) Then Return False
        Return sendFile(sPath)
    End Function

    ''' <summary>
    ''' The controller's current tool point (RPOSC): pos receives X, Y, Z, A, B, C, axis the base
    ''' axes, spindleNo the configuration byte; robotNo is the tool number reported.
    ''' </summary>
    Public Function GetRobotBase(ByRef robotNo As Short, ByRef spindleNo As Byte, ByRef pos() As Single, ByRef axis() As Single) As Boolean
        Dim tool As Short
        Dim conf As Byte
        If Not m_bOpen Then Return False
        If Not sendRPOSC() Then Return False
        If Not recieveRPOSC(tool, conf, pos, axis) Then Return False
        robotNo = tool
        spindleNo = conf
        Return True
    End Function

    ''' <summary>
    ''' Sends the pose shown in the view to the controller: reads the control groups, switches the
    ''' servo on and moves the robot there with PMOVJ (the joint angles of g_RobotPosition).
    ''' </summary>
    Public Function SendMyPosition() As Boolean
        Dim msg As String = ""
        Dim Jnt As Short
        If Not m_bOpen Then Return False
        For Jnt = 0 To 5
            m_dstPositi.ang(Jnt) = g_RobotPosition(m_ControllerNo, Jnt)
            m_dstPositi.ext(Jnt) = g_PositionerPosition(m_ControllerNo, Jnt)
        Next Jnt
        For Jnt = 0 To 2
            m_dstPositi.bas(Jnt) = g_RobotPosition(m_ControllerNo, Jnt + 6)
        Next Jnt
        If Not sendRGROUP() Then Return False
        If Not recieveRGROUP() Then Return False
        If Not sendSVON() Then Return False
        If Not recieveOK(msg) Then Return False
        If Not sendPMOVJ() Then Return False
        Return recieveOK(msg)
    End Function
End Class
