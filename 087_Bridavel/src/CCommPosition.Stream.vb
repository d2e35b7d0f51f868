Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

' The controller's position stream on the serial line: StartComm asks for it (ENQ "s" CR, or "u"
' for the longer frames of collision checking), RecieveComm takes the newest whole frame once per
' displayed frame, ExitComm asks the controller to stop sending (ENQ "q" CR).
' A frame (m_RecievSize bytes): STX, "d", the operating mode (mc_MKC to mc_MGC), the state (1 the
' robot moves, 2 arc on, 4 searching), job and step number (Int16), 15 axes from byte 8 (Int32 in
' hundredths: six joints, three travel axes, six positioner axes), the general inputs (15 bytes)
' from 68 and outputs (15) from 83, the specific inputs (20) from 98 and outputs (20) from 118, then
' the sum of the bytes from byte 1 (Int16) and ETB.
Partial Friend Class CCommPosition

    Public Sub StartComm()
        On Error GoTo StartComm_EH
        If m_bOpen = False Then Exit Sub
        m_bReciev = False
        m_CheckCollisionStop = False
        With m_MSComm
            .InputLen = m_RecievSize
            If Not .PortOpen Then .PortOpen = True
            .InBufferCount = 0
            .Output = Chr(mc_ENQ) & If(m_RecievSize = mc_RdataSize3, Chr(mc_u), Chr(mc_s)) & Chr(mc_CR)
        End With
        Exit Sub
StartComm_EH:
        frmMsgBox.Instance.Disp(Err.Description, MsgBoxStyle.Exclamation, "")
        Err.Clear()
    End Sub

    Public Sub ExitComm()
        On Error GoTo ExitComm_EH
        If m_bOpen = False Then Exit Sub
        m_bReciev = False
        g_RobotMove(m_ControllerNo) = False
        If m_MSComm.PortOpen Then m_MSComm.Output = Chr(mc_ENQ) & Chr(mc_q) & Chr(mc_CR)
        Exit Sub
ExitComm_EH:
        frmMsgBox.Instance.Disp(Err.Description, MsgBoxStyle.Exclamation, "")
        Err.Clear()
    End Sub

    ''' <summary>One byte as the eight "0"/"1" characters Set_BitData takes, highest bit first.</summary>
    Private Function bitString(ByVal b As Byte) As String
        Return VB.Right("0000000" & stfChNumeric(VB.Hex(b), 16, 2), 8)
    End Function

    ''' <summary>
    ''' Takes the newest whole frame, if one has come: the robot's and the positioner's axes, the
    ''' I/O bits, the state, job and step. frameRate (frames a second) times the stop request,
    ''' which is sent again when the robot has not stopped within a second.
    ''' </summary>
    Public Sub RecieveComm(ByVal frameRate As Single)
        Dim buf() As Byte = Nothing
        Dim sum As Integer
        Dim i As Short
        On Error GoTo RecieveComm_EH
        If m_bOpen = False Then Exit Sub
        If Not m_MSComm.PortOpen Then Exit Sub
        If m_CheckCollisionStop And frameRate > 0 Then
            m_CheckCollisionTimeout = m_CheckCollisionTimeout + 1 / frameRate
            If m_CheckCollisionTimeout > 1 Then m_CheckCollisionStop = False
        Else
            m_CheckCollisionTimeout = 0
        End If

        Do While m_MSComm.InBufferCount >= m_RecievSize
            buf = m_MSComm.Input
        Loop
        If buf Is Nothing Then Exit Sub
        For i = 1 To m_RecievSize - 4
            sum = sum + buf(i)
        Next
        If buf(0) <> mc_STX Or buf(m_RecievSize - 1) <> mc_ETB Or (sum And &HFFFF) <> (GetInteger(buf, m_RecievSize - 3) And &HFFFF) Then
            ' Out of step with the frames: what has come is dropped, and the next frame starts clean.
            m_MSComm.InBufferCount = 0
            Exit Sub
        End If

        For i = 0 To 8
            g_RobotPosition(m_ControllerNo, i) = GetLong(buf, 8 + 4 * i) / 100
        Next
        For i = 0 To 5
            g_PositionerPosition(m_ControllerNo, i) = GetLong(buf, 44 + 4 * i) / 100
        Next
        For i = 0 To 14
            Set_BitData(bitString(buf(68 + i)), i, 1)
            Set_BitData(bitString(buf(83 + i)), i, 2)
            ' The outputs go on to the other controller (SendBitComm).
            g_BitData(m_ControllerNo, i) = buf(83 + i)
        Next
        For i = 0 To 19
            Set_BitData(bitString(buf(98 + i)), i, 3)
            Set_BitData(bitString(buf(118 + i)), i, 4)
        Next
        g_RobotMove(m_ControllerNo) = (buf(3) And 1) <> 0
        g_ArcOn(m_ControllerNo) = (buf(3) And 2) <> 0
        g_SearchOn(m_ControllerNo) = (buf(3) And 4) <> 0
        g_JobNo(m_ControllerNo) = GetInteger(buf, 4)
        g_StepNo(m_ControllerNo) = GetInteger(buf, 6)
        If Not g_RobotMove(m_ControllerNo) Then m_CheckCollisionStop = False
        If g_OperateMode <> buf(2) Then
            g_OperateMode = buf(2)
            SET_operateMode()
        End If
        m_bReciev = True
        Exit Sub
RecieveComm_EH:
        frmMsgBox.Instance.Disp(Err.Description, MsgBoxStyle.Exclamation, "")
        Err.Clear()
    End Sub
End Class
