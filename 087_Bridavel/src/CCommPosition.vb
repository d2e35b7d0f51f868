' Drives a serial link to one robot controller through an MSComm control: OpenComm configures and
' opens the port from registry settings, and the send routines then write either short
' ENQ-letter-CR command frames or a 32-byte STX/ETB frame of I/O bits and masks. Every send first
' checks m_bOpen and returns while bytes are still waiting in the output buffer, so OpenComm must
' succeed before anything is sent. The private helpers turn byte arrays into little-endian
' integers and convert numbers between bases. Set_BitData fills four bit tables that CheckBitData
' reads, and CheckBitData answers only while m_bOpen and m_bReciev are both set.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Friend Class CCommPosition
    Const mc_RdataSize As Short = 261
    ''' <summary>
    ''' Receive lengths handed to InputLen: 262 bytes when g_CheckCollision is on, otherwise 142.
    ''' </summary>
    Const mc_RdataSize2 As Short = 142
    Const mc_RdataSize3 As Short = 262

    ''' <summary>
    ''' STX and ETB bracket the bit frame from SendBitComm; ENQ and CR bracket the one-letter
    ''' commands from StopReqComm and SendAckComm.
    ''' </summary>
    Private Const mc_STX As Integer = &H2S

    Private Const mc_ETB As Integer = &H17S
    Private Const mc_ENQ As Integer = &H5S
    Private Const mc_CR As Integer = &HDS
    Private Const mc_ACK As Integer = &H6S


    Private Const mc_d As Integer = &H64S
    Private Const mc_e As Integer = &H65S
    Private Const mc_q As Integer = &H71S
    Private Const mc_s As Integer = &H73S
    Private Const mc_t As Integer = &H74S
    Private Const mc_u As Integer = &H75S


    ''' <summary>
    ''' Operation-mode codes that SET_operateMode compares against g_OperateMode.
    ''' </summary>
    Private Const mc_MKC As Integer = &H6CS
    Private Const mc_MTC As Integer = &H6BS
    Private Const mc_MUC As Integer = &H6AS
    Private Const mc_MGC As Integer = &H6DS


    ''' <summary>
    ''' Bit tables used from index 1 (120 or 160 entries) with index 0 left unused; Set_BitData
    ''' writes them and CheckBitData reads them.
    ''' </summary>
    Private m_hanyoout(120) As Boolean

    Private m_hanyoin(120) As Boolean

    Private m_senyoout(160) As Boolean

    Private m_senyoin(160) As Boolean

    Private m_bOpen As Boolean
    Public ReadOnly Property bOpen() As Boolean
        Get
            bOpen = m_bOpen
        End Get
    End Property
    '
    Public Sub OpenComm(ByRef ctrlNo As Short)
        On Error GoTo OpenComm_EH
        ' Clears all state first, so a failed or skipped open leaves bOpen False.
        m_bOpen = False
        m_bReciev = False
        g_CommStop = False

        m_ControllerNo = ctrlNo
        ' The connect flag is read at twice the controller number, e.g. controller 1 reads entry
        ' 2; if the flag is not "True" the sub leaves quietly without any message.
        If g_RegData.RobotConnect(m_ControllerNo * 2) <> "True" Then Exit Sub
        m_MSComm = frmView.Instance.commRobot.Item(m_ControllerNo)
        If g_CheckCollision Then
            m_RecievSize = mc_RdataSize3
        Else
            m_RecievSize = mc_RdataSize2
        End If
        With m_MSComm
            If .PortOpen Then .PortOpen = False
            ' Drops the first three characters of the port name, e.g. "COM3" gives port 3; a
            ' remainder that is not numeric raises an error and shows the port message.
            .CommPort = CShort(Mid(g_RegData.RobotComPort(m_ControllerNo), 4))
            .Settings = "38400,N,8,1"
            .Handshaking = MSCommLib.HandshakeConstants.comRTS
            .RTSEnable = True
            .InBufferSize = 21600
            .RThreshold = 0
            .SThreshold = 0
            .InputMode = MSCommLib.InputModeConstants.comInputModeBinary
            .InputLen = m_RecievSize
            '
            ''UPGRADE_WARNING: オブジェクト m_MSComm.InBufferCount の既定プロパティが変更されました。
            .InBufferCount = 0
            ''UPGRADE_WARNING: オブジェクト m_MSComm.OutBufferCount の既定プロパティが変更されました。
            .OutBufferCount = 0
            .PortOpen = True

        End With
        ' Set only after PortOpen succeeds; the normal path then falls through into the handler,
        ' where Err.Number is 0 and nothing is shown.
        m_bOpen = True

OpenComm_EH:
        If Err.Number Then
            frmMsgBox.Instance.Disp(My.Resources.str9106, MsgBoxStyle.Exclamation, "") '通信ポートがセットされていません
            Err.Clear()
        End If
    End Sub

    Public Sub CloseComm()
        On Error GoTo CloseComm_EH
        If m_bOpen = False Then Exit Sub
        ' Closing also clears this controller's g_RobotMove flag.
        g_RobotMove(m_ControllerNo) = False
        m_bReciev = False
        m_bOpen = False
        If m_MSComm.PortOpen Then
            m_MSComm.PortOpen = False
        End If
        If Err.Number Then
            frmMsgBox.Instance.Disp(Err.Description, MsgBoxStyle.Exclamation, "")
            Err.Clear()
        End If
        Exit Sub
CloseComm_EH:
        If Err.Number Then
            frmMsgBox.Instance.Disp(Err.Description, MsgBoxStyle.Exclamation, "")
            Err.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Reads two bytes starting at st as little-endian: bytes &amp;H34,&amp;H12 build "1234" and
    ''' give 4660; "FFFF" gives -1 because base-16 parsing into Int16 is two's complement.
    ''' </summary>
    Private Function GetInteger(ByRef inpByte As Object, ByRef st As Short) As Short
        Dim i As Short
        Dim str1 As String
        Dim b As String
        b = ""
        For i = st To st + 1
            str1 = VB.Hex(inpByte(i))
            If Len(str1) = 1 Then str1 = "0" & str1
            b = str1 & b
        Next
        GetInteger = Convert.ToInt16(b, 16)
    End Function

    ''' <summary>
    ''' Same scheme over four bytes into an Int32, with the byte at st+3 most significant.
    ''' </summary>
    Private Function GetLong(ByRef inpByte As Object, ByRef st As Short) As Integer
        Dim i As Short
        Dim str1 As String
        Dim b As String
        b = ""
        For i = st To st + 3
            str1 = VB.Hex(inpByte(i))
            If Len(str1) = 1 Then str1 = "0" & str1
            b = str1 & b
        Next
        GetLong = Convert.ToInt32(b, 16)
    End Function
    ''' <summary>
    ''' Builds and sends a 32-byte frame of 15 output bytes and 15 mask bytes for the other robot's
    ''' I/O.
    ''' </summary>
    Public Sub SendBitComm()

        Dim i As Short
        Dim j As Short
        Dim Sdata(31) As Byte
        Dim HanyoOut(14) As Byte
        Dim HanyoMask(14) As Byte
        Dim RoboNo As Short

        On Error GoTo SendBitComm_EH
        If m_bOpen = False Then Exit Sub

        ' Returns while earlier output is still pending, so a frame is skipped rather than queued.
        If m_MSComm.OutBufferCount > 0 Then Exit Sub
        ' Bits are taken from the other robot: controller 0 uses robot 1, and any other controller
        ' uses robot 0.
        If m_ControllerNo = 0 Then
            RoboNo = 1

        Else
            RoboNo = 0

        End If

        For i = 0 To 14
            HanyoOut(i) = 0
            HanyoMask(i) = 0
        Next

        For i = 0 To 14
            ' The port mapping is indexed RoboNo*15+i, e.g. robot 1, bit 3 reads entry 18; if two
            ' bits map to the same port, the later i overwrites the earlier one.
            If (g_RegData.RobotIOConnect = "True") And g_DispRobotEnable(RoboNo) And IsNumeric(g_RegData.RobotIOConnectPort(RoboNo * 15 + i)) Then
                j = CShort(g_RegData.RobotIOConnectPort(RoboNo * 15 + i))
                ' Ports outside 1 to 15 are ignored, so the byte at that position stays 0 with
                ' mask 0.
                If 1 <= j And j <= 15 Then
                    HanyoOut(j - 1) = g_BitData(RoboNo, i)
                    HanyoMask(j - 1) = &HFFS
                End If
            ElseIf i = 0 Then
                ' Used only when the mapped path is not taken for i = 0: a search touch sets bit
                ' &H4 in byte 0 with a mask that covers just that bit.
                If frmView.Instance.GetSearchTouched(m_ControllerNo) = True Then
                    HanyoOut(i) = &H4S
                    HanyoMask(i) = &H4S
                End If
            End If
        Next


        ' Layout: index 0 is STX, 1 to 15 hold the outputs, 16 to 30 hold the masks, and 31 is
        ' ETB.
        Sdata(0) = mc_STX
        For i = 0 To 14
            Sdata(i + 1) = HanyoOut(i)
        Next
        For i = 0 To 14
            Sdata(i + 16) = HanyoMask(i)
        Next

        Sdata(31) = mc_ETB

        ''UPGRADE_WARNING: オブジェクト MSComm1.Output の既定プロパティが変更されました。
        m_MSComm.Output = VB6.CopyArray(Sdata)

        If Err.Number Then
            frmMsgBox.Instance.Disp(Err.Description, MsgBoxStyle.Exclamation, "")
            Err.Clear()
        End If
        Exit Sub
SendBitComm_EH:
        If Err.Number Then
            frmMsgBox.Instance.Disp(Err.Description, MsgBoxStyle.Exclamation, "")
            Err.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Maps the four mode codes to key colours 0 to 3 for this controller; any other code leaves
    ''' the panel unchanged.
    ''' </summary>
    Public Sub SET_operateMode()
        '操作モードを変更
        Select Case g_OperateMode
            Case mc_MKC
                frmPannel.Instance.SetKeyColor(m_ControllerNo, 0)
            Case mc_MTC
                frmPannel.Instance.SetKeyColor(m_ControllerNo, 1)
            Case mc_MUC
                frmPannel.Instance.SetKeyColor(m_ControllerNo, 2)
            Case mc_MGC
                frmPannel.Instance.SetKeyColor(m_ControllerNo, 3)
        End Select
    End Sub


    ''' <summary>
    ''' Places one byte in the high half of a Short: &amp;H12 gives "1200", which is 4608; &amp;H80
    ''' and above give negative values.
    ''' </summary>
    Private Function GetSingle(ByRef inpByte As Object, ByRef st As Short) As Short

        Dim AXISNumber As String
        Dim str2 As String
        str2 = VB.Hex(inpByte(st))
        If Len(str2) = 1 Then str2 = "0" & str2
        AXISNumber = str2 & "00"
        GetSingle = Convert.ToInt16(AXISNumber, 16)

    End Function
    '
    Public Function CheckBitData(ByVal BitNo As Short, ByRef nType As Short) As Boolean
        ' Returns False when the port is closed, when nothing has been received, when BitNo is out
        ' of range, or when nType is not 1 to 4 (1 general in, 2 general out, 3 dedicated in, 4
        ' dedicated out).
        CheckBitData = False
        If m_bOpen = False Or m_bReciev = False Then
            Exit Function
        End If

        Select Case nType
            Case 1
                If BitNo < 1 Or BitNo > 120 Then
                    Exit Function
                End If
                CheckBitData = m_hanyoin(BitNo)
            Case 2
                If BitNo < 1 Or BitNo > 120 Then
                    Exit Function
                End If
                CheckBitData = m_hanyoout(BitNo)
            Case 3
                If BitNo < 1 Or BitNo > 160 Then
                    Exit Function
                End If
                CheckBitData = m_senyoin(BitNo)
            Case 4
                If BitNo < 1 Or BitNo > 160 Then
                    Exit Function
                End If
                CheckBitData = m_senyoout(BitNo)
        End Select

    End Function

    ''' <summary>
    ''' Converts a digit string between bases 2 and 36, going through Decimal; a bad base or digit
    ''' returns "", and a runtime error jumps to the end with the result left unset.
    ''' </summary>
    Private Function stfChNumeric(ByRef srcNum As String, ByRef srcSS As Short, ByRef desSS As Short) As String
        On Error GoTo stfChNumeric_EH
        Dim cbasesys, cbwk As Short
        Dim i, k As Short
        Dim cSrcSysline As String
        Dim desnum, wkNum As Object
        cSrcSysline = ""
        Dim srcNumLen As Short

        If srcSS < 2 Or srcSS > 36 Or desSS < 2 Or desSS > 36 Then
            stfChNumeric = ""
            Exit Function
        End If

        ' srcNum is ByRef, so the caller's variable is uppercased too.
        srcNum = UCase(srcNum)

        desnum = CDec(0)
        If srcSS = 10 Then
            desnum = CDec(srcNum)
        Else
            For i = 1 To Len(srcNum)
                ' Digit value is its position in the alphabet string minus one, e.g. "FF" in base
                ' 16 gives 15*16+15 = 255.
                k = InStr("0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ", Mid(srcNum, i, 1)) - 1
                If k >= 0 And k < srcSS Then
                    desnum = (desnum * srcSS) + k
                Else
                    stfChNumeric = ""
                    Exit Function
                End If
            Next i
        End If

        If desSS = 10 Then
            cSrcSysline = CStr(desnum)
        Else
            ' Counts digits as the smallest n with desSS^n above the value: 255 in base 2 needs
            ' 2^8 = 256, so 8 digits; zero still gets one digit.
            cbasesys = 0 : wkNum = CDec(0)
            Do
                cbasesys = cbasesys + 1
                wkNum = 1
                srcNumLen = cbasesys
                For i = 1 To srcNumLen
                    wkNum = wkNum * desSS
                Next
            Loop While Not desnum < wkNum
            ' Emits digits from most significant, dividing by desSS^(digits-i) and keeping the
            ' remainder, so 255 becomes "11111111".
            For i = 1 To cbasesys
                wkNum = 1
                For cbwk = 1 To cbasesys - i
                    wkNum = wkNum * desSS
                Next
                cSrcSysline = cSrcSysline & Mid("0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ", Int(desnum / wkNum) + 1, 1)
                desnum = desnum - (Int(desnum / wkNum) * wkNum)
            Next i
        End If

        stfChNumeric = cSrcSysline
stfChNumeric_EH:
    End Function


    ''' <summary>
    ''' Spreads an 8-character bit string over slots cnt*8+1 to cnt*8+8; any character other than
    ''' "0" counts as set, so callers need a zero-padded string of exactly eight characters.
    ''' </summary>
    Private Sub Set_BitData(ByRef str_Renamed As String, ByRef cnt As Short, ByRef nType As Short)
        Dim i As Short
        Dim b_Renamed As Boolean

        For i = 1 To 8
            If Mid(str_Renamed, i, 1) = "0" Then
                b_Renamed = False
            Else
                b_Renamed = True
            End If

            Select Case nType
                Case 1
                    ' The leftmost character lands in the highest slot: with cnt 0, "10000001"
                    ' sets slots 8 and 1.
                    m_hanyoin((cnt * 8) + 9 - i) = b_Renamed
                Case 2
                    m_hanyoout((cnt * 8) + 9 - i) = b_Renamed
                Case 3
                    m_senyoin((cnt * 8) + 9 - i) = b_Renamed
                Case 4
                    m_senyoout((cnt * 8) + 9 - i) = b_Renamed
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Sends the stop request ENQ "e" CR once; while m_CheckCollisionStop stays True, later calls
    ''' return without sending.
    ''' </summary>
    Public Sub StopReqComm()
        On Error GoTo stopReqComm_EH
        Dim Output As Object
        If m_bOpen = False Then Exit Sub
        If m_MSComm.OutBufferCount > 0 Then Exit Sub
        If m_CheckCollisionStop Then Exit Sub

        Output = Chr(mc_ENQ) + "e" + Chr(mc_CR)
        m_MSComm.Output = Output

        m_CheckCollisionStop = True

        If Err.Number Then
            frmMsgBox.Instance.Disp(Err.Description, MsgBoxStyle.Exclamation, "")
            Err.Clear()
        End If
        Exit Sub
stopReqComm_EH:
        If Err.Number Then
            frmMsgBox.Instance.Disp(Err.Description, MsgBoxStyle.Exclamation, "")
            Err.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Set False on open and close; CheckBitData answers only while this is True.
    ''' </summary>
    Private m_bReciev As Boolean

    Private m_CheckCollisionStop As Boolean
    Private m_CheckCollisionTimeout As Single

    ''' <summary>
    ''' Sends ENQ ACK CR, skipping the send while output is still pending.
    ''' </summary>
    Public Sub SendAckComm()
        Dim Output As Object
        On Error GoTo SendAckComm_EH
        If m_bOpen = False Then Exit Sub
        If m_MSComm.OutBufferCount > 0 Then Exit Sub

        Output = Chr(mc_ENQ) + Chr(mc_ACK) + Chr(mc_CR)

        m_MSComm.Output = Output

        If Err.Number Then
            frmMsgBox.Instance.Disp(Err.Description, MsgBoxStyle.Exclamation, "")
            Err.Clear()
        End If
        Exit Sub
SendAckComm_EH:
        If Err.Number Then
            frmMsgBox.Instance.Disp(Err.Description, MsgBoxStyle.Exclamation, "")
            Err.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Points to the form's comm control for this controller, chosen in OpenComm.
    ''' </summary>
    Dim m_MSComm As AxMSCommLib.AxMSComm
    Dim m_RecievSize As Integer

    Dim m_ControllerNo As Short
End Class
