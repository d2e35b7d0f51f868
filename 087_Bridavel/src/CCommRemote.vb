' Drives one robot controller over its Winsock control. It opens and reopens the socket, trades
' two kinds of framed messages with the controller, and converts between the controller's scaled
' integer positions and the program's global joint, robot and positioner arrays. Text commands are
' an 8-byte header, an ASCII body, CR and a terminator byte, followed by a two-byte sum checksum.
' Binary commands are fixed 262-byte frames with little-endian fields, a checksum and a final ETB,
' and three-byte ENQ commands with echoed replies set the pace of each exchange. Every protocol
' helper refuses to run until StartComm sets m_bOpen, and SendPosition works from the m_SrcPositi
' that GetRobotPosition fills, so GetRobotPosition must run first.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Microsoft.DirectX

Partial Friend Class CCommRemote
    ''' <summary>
    ''' Control-character values used to frame messages: SOH and STX begin headers and blocks, ETX
    ''' or ETB end a block, ENQ starts a three-byte short command and CR ends the text body. mc_DLE
    ''' is also used purely as the number 16, the radix for hex parsing in GetVal and
    ''' GetRobotPosition.
    ''' </summary>
    Const mc_SOH As Integer = 1
    Const mc_STX As Integer = 2
    Const mc_ETX As Integer = 3
    Const mc_EOT As Integer = 4
    Const mc_ENQ As Integer = 5
    Const mc_ACK As Integer = 6
    Const mc_CR As Integer = 13
    Const mc_DLE As Integer = 16
    Const mc_NAK As Integer = 21
    Const mc_ETB As Integer = 23
    ''' <summary>
    ''' mc_ACK0 and mc_ACK1 alternate as acknowledgement codes for successive blocks in multi-block
    ''' transfers. mc_ACK01 tells recieveSts to accept either of them after mc_ACK, and it also
    ''' appears as a header byte in the file-transfer frames.
    ''' </summary>
    Const mc_ACK0 As Integer = 48
    Const mc_ACK1 As Integer = 49
    Const mc_ACK01 As Integer = 50

    ''' <summary>
    ''' Codes sent as the middle byte of an ENQ command by sendCmd, or awaited in that position by
    ''' recievSts. mc_RWC, mc_MRC and mc_QIT are also reused for their numeric values inside byte
    ''' tables, and mc_MRC serves as frame index 77 in the 262-byte frames.
    ''' </summary>
    Const mc_SRC As Integer = 116
    Const mc_RWC As Integer = 76
    Const mc_MRC As Integer = 77
    Const mc_MKC As Integer = 108
    Const mc_MTC As Integer = 107
    Const mc_MUC As Integer = 106
    Const mc_MGC As Integer = 109
    Const mc_RSC As Integer = 110
    Const mc_EMC As Integer = 111
    Const mc_OPC As Integer = 113
    Const mc_STC As Integer = 112
    Const mc_URC As Integer = 114
    Const mc_QIT As Integer = 81
    Const mc_END As Integer = 90

    ''' <summary>
    ''' Controller position in scaled integers: rbt(0..2) hold coordinates times 100000, rbt(3..5)
    ''' orientation angles times 100, rbt(6..8) the three extra robot axes times 100, and ext the
    ''' six positioner axes times 100. ctrl is a bit mask of which extra axes are present, and sp is
    ''' passed unchanged to and from the kinematics object.
    ''' </summary>
    Private Structure Positi
        Dim ctrl As Short
        Dim sp As Byte
        ''' <summary>
        ''' VBFixedArray(n) gives an upper bound of n, so rbt has nine elements and ext six. The
        ''' attribute alone does not allocate the array, which is why Initialize must run before any
        ''' element is touched.
        ''' </summary>
        <VBFixedArray(8)> Public rbt() As Integer
        <VBFixedArray(5)> Public ang() As Single
        <VBFixedArray(2)> Public bas() As Single
        <VBFixedArray(5)> Public ext() As Integer

        ''' <summary>
        ''' Allocates the arrays. A structure's array members start as Nothing, so indexing them
        ''' before this runs would throw.
        ''' </summary>
        Public Sub Initialize()
            ReDim rbt(8)
            ReDim ang(5)
            ReDim bas(2)
            ReDim ext(5)
        End Sub
    End Structure

    ''' <summary>
    ''' Snapshot in unscaled units of nine robot joint values and six positioner values, used only
    ''' by SaveUndoPosition and UndoPosition.
    ''' </summary>
    Private Structure Jointi
        <VBFixedArray(8)> Public jnt() As Single
        <VBFixedArray(5)> Public ext() As Single

        Public Sub Initialize()
            ReDim jnt(8)
            ReDim ext(5)
        End Sub
    End Structure

    ''' <summary>
    ''' Seconds that each polling receive loop (recievSts, recievCtr and the 262-byte frame readers)
    ''' waits before giving up.
    ''' </summary>
    Const mc_Timeout As Short = 5
    Dim m_Time As Integer

    Dim m_bOpen As Boolean

    ''' <summary>
    ''' The Winsock control for this controller, taken from frmView's control array by initRemote;
    ''' every send and receive goes through it.
    ''' </summary>
    Dim m_MSSock As AxMSWinsockLib.AxWinsock = Nothing
    ''' <summary>
    ''' Group indexes decoded by recieveRGROUP from the lowest set bit of each mask. sendPMOVJ adds
    ''' them to m_ControllerNo to pick attribute rows, and m_CtrlStatGroup = -1 means no station
    ''' group.
    ''' </summary>
    Dim m_CtrlRobotGroup As Short
    Dim m_CtrlStatGroup As Short
    ''' <summary>
    ''' Two bytes copied from positions 3 and 4 of the frame read by recievCtr. They are echoed at
    ''' the same positions in later 262-byte requests, so those requests carry whatever the most
    ''' recent recievCtr call stored, or zeros before any call.
    ''' </summary>
    Dim m_System(1) As Byte

    Private Structure ToolData
        Dim ToolNo As Short
        Dim tx As Single
        Dim ty As Single
        Dim tz As Single
        Dim ta As Single
        Dim tb As Single
        Dim tc As Single
    End Structure
    ''' <summary>
    ''' Tool number and offsets filled by recievMon74Tool, with translations divided by 100000 and
    ''' angles by 100.
    ''' </summary>
    Dim m_ToolData As ToolData

    ''' <summary>
    ''' m_SrcPositi is the last position computed by GetRobotPosition or read by recievMon2.
    ''' m_dstPositi is the candidate target built by SendPosition and serialised by sendReg.
    ''' </summary>
    Dim m_SrcPositi As Positi
    Dim m_dstPositi As Positi
    ''' <summary>
    ''' m_bUndoPos is set by SaveUndoPosition and cleared by UndoPosition, so each snapshot can be
    ''' restored only once.
    ''' </summary>
    Dim m_bUndoPos As Boolean
    Dim m_UndoRobot As Short
    Dim m_UndoJointi As Jointi
    Dim m_UndoRobotGroup As Short
    Dim m_UndoStatGroup As Short

    Dim m_recievBuff As String
    Dim m_recievcnt As Integer
    Dim hSemaphore As Integer
    Public g_rbt As Boolean

    ''' <summary>
    ''' Allocates the arrays inside the three structure fields; without this, the first array access
    ''' in GetRobotPosition or SendPosition would fail.
    ''' </summary>
    Public Sub New()

        m_SrcPositi.Initialize()
        m_dstPositi.Initialize()
        m_UndoJointi.Initialize()

    End Sub

    ''' <summary>
    ''' Binds this instance to controller iNum and its Winsock control, and resets the check type to
    ''' 0 (connection check). It must run before OpenComm or any send or receive uses m_MSSock.
    ''' </summary>
    Public Sub initRemote(ByVal iNum As Short)

        m_CT = 0
        m_ControllerNo = iNum
        m_MSSock = frmView.Instance.Winsock(m_ControllerNo)

    End Sub

    Dim m_bDisconnect As Boolean
    ''' <summary>
    ''' When True, OpenComm, StartComm and ChkState return at once, so the controller stays
    ''' unconnected until the flag is cleared.
    ''' </summary>
    Public Property bDisconnect() As Boolean
        Get
            bDisconnect = m_bDisconnect
        End Get
        Set(ByVal Value As Boolean)
            m_bDisconnect = Value
        End Set
    End Property

    ''' <summary>
    ''' Set True only by StartComm, and False by OpenComm, CloseComm or ChkState when the socket has
    ''' dropped; every protocol helper checks it first.
    ''' </summary>
    Public ReadOnly Property bOpen() As Boolean
        Get
            bOpen = m_bOpen
        End Get
    End Property

    Public ReadOnly Property bUndoPos() As Boolean
        Get
            bUndoPos = m_bUndoPos
        End Get
    End Property

    ''' <summary>
    ''' Starts an asynchronous Winsock connect when this controller's registry flag is "True". The
    ''' flag sits at index 1 + 2 × controller number, so controller 2 reads RobotConnect(5). Nothing
    ''' happens in preview mode or while bDisconnect is set.
    ''' </summary>
    Public Sub OpenComm()
        On Error GoTo LABEL_ERROR
        If frmControl.Instance.m_bPrev Then Exit Sub

        If m_bDisconnect = True Then Exit Sub

        ' m_bOpen stays False here, so the protocol helpers refuse to run until StartComm marks
        ' the link open.
        m_bOpen = False
        ' Under Option Compare Text this string comparison ignores case.
        If (g_RegData.RobotConnect((1 + m_ControllerNo * 2)) = "True") Then
            m_MSSock.Connect(g_RegData.RobotIPAddr(m_ControllerNo), g_RegData.RobotPort(m_ControllerNo))
            ' The wait cursor shown while connecting is reset to the default by CloseComm.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        End If

' Any runtime error is cleared and ignored. ChkState tries OpenComm again when it later finds the
' socket not connected.
LABEL_ERROR:
        If Err.Number <> 0 Then Err.Clear()

        Exit Sub

    End Sub

    ''' <summary>
    ''' Closes the socket only when it has a live handle (SocketHandle -1 means none) and marks the
    ''' link closed. It also resets the check type to 0 so ChkState will not rerun StartComm.
    ''' </summary>
    Public Sub CloseComm()
        On Error GoTo LABEL_ERROR

        m_bOpen = False
        If Not m_MSSock Is Nothing Then
            With m_MSSock
                If .SocketHandle <> -1 Then .Close()
            End With
        End If

        SetCheckType(0)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

LABEL_ERROR:
        If Err.Number <> 0 Then Err.Clear()

        Exit Sub

    End Sub
    Dim m_CT As Short
    Dim m_ControllerNo As Short
    ''' <summary>
    ''' Marks the link open, then reads initial data. GetSoftLimit and RefreshPosition are both
    ''' tried even if the first fails, and one critical message reports either failure, while a
    ''' runtime error shows a different exclamation message instead. m_bOpen must be set before
    ''' those calls because every protocol helper checks it.
    ''' </summary>
    Public Sub StartComm()
        Dim bErr As Boolean
        On Error GoTo LABEL_ERROR
        If m_bDisconnect = True Then Exit Sub

        m_recievBuff = ""
        m_recievcnt = 0

        bErr = False
        m_bOpen = True

        If Not GetSoftLimit() Then bErr = True
        If Not RefreshPosition() Then bErr = True

        If bErr Then frmMsgBox.Instance.Disp(My.Resources.str9103, MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxSetForeground, "StartComm")

LABEL_ERROR:
        If Err.Number <> 0 Then
            frmMsgBox.Instance.Disp(My.Resources.str9107, MsgBoxStyle.Exclamation, "")
            Err.Clear()
        End If

        Exit Sub
    End Sub

    ''' <summary>
    ''' When bGet is True and the link is open, it first reads the current joint angles from the
    ''' controller. In either case it then recomputes m_SrcPositi from g_RobotPosition through
    ''' kinematics slot 1. It returns False if that slot is empty or any step of the exchange fails.
    ''' </summary>
    Public Function GetRobotPosition(ByRef bGet As Boolean) As Boolean
        GetRobotPosition = False

        On Error GoTo LABEL_ERROR
        Dim Jnt As Short

        Dim mode As Short
        Dim mode2 As Byte
        Dim mPos As Short

        ' Exchange order: the short mc_SRC command and its echo, monitor request 4 and its echo,
        ' an mc_ACK and then the control frame (which refreshes m_System), an mc_ACK and then the
        ' angle frame, and a final mc_ACK with the mc_END echo. A failed send exits at once; a
        ' failed receive goes to LABEL_ERROR, which sends mc_QIT and waits for mc_END.
        If bGet And m_bOpen Then
            mode2 = mc_SRC
            If Not sendCmd(mode2) Then GoTo LABEL_EXIT
            mode2 = mc_ACK
            If Not recievSts(mode2) Then GoTo LABEL_ERROR

            mode = 4
            If Not sendMonCtr(mode) Then GoTo LABEL_EXIT
            mode2 = mc_ACK
            If Not recievSts(mode2) Then GoTo LABEL_ERROR

            mode2 = mc_ACK
            If Not sendCmd(mode2) Then GoTo LABEL_EXIT
            If Not recievCtr() Then GoTo LABEL_ERROR
            mode2 = mc_ACK
            If Not sendCmd(mode2) Then GoTo LABEL_EXIT
            If Not recievMon4Angle() Then GoTo LABEL_ERROR

            mode2 = mc_ACK
            If Not sendCmd(mode2) Then GoTo LABEL_EXIT
            mode2 = mc_END
            If Not recievSts(mode2) Then GoTo LABEL_ERROR
        End If

        ' Only kinematics slot 1 is used here; slot 0 is updated solely by the limit and
        ' self-check readers.
        If g_RobotKinematic(m_ControllerNo, 1) Is Nothing Then Exit Function
        With g_RobotKinematic(m_ControllerNo, 1)
            For Jnt = 0 To 5
                .angle(Jnt) = g_RobotPosition(m_ControllerNo, Jnt)
            Next Jnt

            ' Cptob is called after the six angles are loaded, and the object's X, Y, z, a, b, c
            ' and sp are then read back.
            Call .Cptob()

            ' Radix mc_DLE (16) makes these hex masks: 0x200 (512) is always set, plus 0x100, 0x80
            ' and 0x40 for extra axes 6, 7 and 8. For example, with axes 6 and 8 present the mask
            ' is 512 + 256 + 64 = 832. SendPosition tests the same bits before letting an axis
            ' move.
            mPos = Convert.ToInt16("200", mc_DLE)
            If g_RobotAttribute(m_ControllerNo, 6).existAxis Then mPos = mPos Or Convert.ToInt16("100", mc_DLE)
            If g_RobotAttribute(m_ControllerNo, 7).existAxis Then mPos = mPos Or Convert.ToInt16("80", mc_DLE)
            If g_RobotAttribute(m_ControllerNo, 8).existAxis Then mPos = mPos Or Convert.ToInt16("40", mc_DLE)

            m_SrcPositi.ctrl = mPos
            m_SrcPositi.sp = .sp

            ' Scaling to controller units: coordinates are multiplied by 1000 × 100, so X = 0.25
            ' becomes 25000, and angles by 100, so a = 90 becomes 9000. Assigning to Integer
            ' rounds to the nearest whole unit.
            m_SrcPositi.rbt(0) = .X * 1000 * 100
            m_SrcPositi.rbt(1) = .Y * 1000 * 100
            m_SrcPositi.rbt(2) = .z * 1000 * 100
            m_SrcPositi.rbt(3) = .a * 100
            m_SrcPositi.rbt(4) = .b * 100
            m_SrcPositi.rbt(5) = .c * 100
            ' Extra axes 6–8 and the positioner values come from the global arrays rather than
            ' from the kinematics object, each scaled by 100.
            For Jnt = 6 To 8
                m_SrcPositi.rbt(Jnt) = g_RobotPosition(m_ControllerNo, Jnt) * 100
            Next Jnt

            For Jnt = 0 To 5
                m_SrcPositi.ext(Jnt) = g_PositionerPosition(m_ControllerNo, Jnt) * 100
            Next Jnt
        End With
        GetRobotPosition = True

        Exit Function

' Reached on a failed receive or a runtime error; the result stays False.
LABEL_ERROR:

        mode2 = mc_QIT
        If Not sendCmd(mode2) Then GoTo LABEL_EXIT
        mode2 = mc_END
        recievSts(mode2)        'system reset command

        If Err.Number <> 0 Then
            frmMsgBox.Instance.Disp(Err.Description, MsgBoxStyle.Exclamation, "GetRobotPosition")
            Err.Clear()
        End If
LABEL_EXIT:

    End Function

    ''' <summary>
    ''' Searches for a reachable destination near the requested move. Unless bCheck is True, it
    ''' writes the resulting joint angles and axis values to the global arrays. It needs m_SrcPositi
    ''' from an earlier GetRobotPosition, leaves the result in m_dstPositi for sendReg even when
    ''' bCheck is True, and returns whether any candidate passed the kinematics test.
    ''' </summary>
    Public Function SendPosition(ByRef bCheck As Boolean, ByRef bExt As Boolean, ByRef mode As Short, ByRef vMov As Vector3, ByRef eul() As Single, ByRef vNml As Vector3) As Boolean
        SendPosition = False

        Dim Jnt As Short
        Dim mMov As Vector3
        Dim x As Vector3
        Dim cMov As Vector3
        Dim maxMov As Vector3
        Dim rMov As Vector3
        Dim lMov As Vector3
        Dim dx As Vector3
        Dim sx, sy, sz As Short
        Dim ex, ey, ez As Short
        Dim sc, ec As Short
        Dim t As Single
        Dim rMax As Single
        Dim bFound As Boolean
        Dim r As Single
        Dim eul2(5) As Single

        ' Returns False without touching any state when no kinematics object exists.
        If g_RobotKinematic(m_ControllerNo, 1) Is Nothing Then Exit Function

        ' The search below only adds offsets to this copy of the current source position.
        m_dstPositi.ctrl = m_SrcPositi.ctrl
        m_dstPositi.sp = m_SrcPositi.sp

        For Jnt = 0 To 8
            m_dstPositi.rbt(Jnt) = m_SrcPositi.rbt(Jnt)
        Next Jnt
        For Jnt = 0 To 5
            m_dstPositi.ext(Jnt) = m_SrcPositi.ext(Jnt)
        Next Jnt

        ' The kinematics calls in the search start from the present joint values; mode 22 also
        ' edits angle(5) here.
        For Jnt = 0 To 5
            g_RobotKinematic(m_ControllerNo, 1).angle(Jnt) = g_RobotPosition(m_ControllerNo, Jnt)
        Next Jnt

        ' Scene vectors swap Y and Z before being scaled by 100000 into controller units. For
        ' example, vMov = (0.5, 0.2, 0.3) becomes (0.5, 0.3, 0.2), then (50000, 30000, 20000);
        ' with rbt(0..2) = (40000, 30000, 20000), the move mMov is (10000, 0, 0).
        mMov = New Vector3(vMov.X, vMov.Z, vMov.Y)
        mMov = Vector3.Scale(mMov, 100000)
        mMov.X = mMov.X - m_SrcPositi.rbt(0)
        mMov.Y = mMov.Y - m_SrcPositi.rbt(1)
        mMov.Z = mMov.Z - m_SrcPositi.rbt(2)

        ' The normal gets the same swap and scale, but it is a direction, not a target, so nothing
        ' is subtracted.
        x = New Vector3(vNml.X, vNml.Z, vNml.Y)
        x = Vector3.Scale(x, 100000)

        ' cMov is the move to achieve and defaults to zero. Modes 0 and 31 move to the target, 1
        ' also sets orientation from eul, 11 sets only orientation, 12 and 15 step along the
        ' normal, 13 steps against it, 21 flips bit value 2 of sp and 22 adjusts angle(5). Any
        ' other mode leaves everything as copied.
        Select Case mode
            Case 0, 31
                cMov = mMov
            Case 1
                cMov = mMov
                For Jnt = 0 To 2
                    ' eul angles are stored times 100, so 45.5 becomes 4550.
                    m_dstPositi.rbt(3 + Jnt) = eul(Jnt) * 100
                Next Jnt
            Case 11
                For Jnt = 0 To 2
                    m_dstPositi.rbt(3 + Jnt) = eul(Jnt) * 100
                Next Jnt
            Case 12
                cMov = x
            Case 13
                cMov = Vector3.Scale(x, -1)
            Case 15
                cMov = x
            Case 21
                m_dstPositi.sp = m_dstPositi.sp Xor 2
            Case 22
                With g_RobotKinematic(m_ControllerNo, 1)
                    ' Shifts angle(5) by a full turn: r = angle + 360, and if r is nearer 720 than
                    ' 0, 720 is subtracted. For example, 100 gives 460 and then -260, a net -360,
                    ' while -100 gives 260, which stays, a net +360.
                    r = .angle(5) + 360
                    If (Math.Abs(r - 720) < Math.Abs(r)) Then r = r - 720
                    .angle(5) = r
                End With

        End Select

        ' Extra axis 6 takes part only when bExt is set, the registry switch is "True", control
        ' bit 0x100 is set, the axis exists and its direction has a non-zero X. maxMov.X is how
        ' far the axis would travel to carry the whole X move alone, clamped to its limits, and
        ' lMov.X = 50000 widens the search around it. For example, cMov.X = 30000, vec.X = 1,
        ' rbt(6) = 0 and max = 200 give 30000, clamped to 20000.
        If bExt And g_RegData.RemoteExt(0) = "True" And (m_dstPositi.ctrl And Convert.ToInt16("100", mc_DLE)) <> 0 And g_RobotAttribute(m_ControllerNo, 6).existAxis And g_RobotAttribute(m_ControllerNo, 6).vec.X <> 0 Then
            With g_RobotAttribute(m_ControllerNo, 6)
                maxMov.X = cMov.X / .vec.X
                If .limitCheck Then
                    If (m_dstPositi.rbt(6) + maxMov.X < .min * 100) Then maxMov.X = .min * 100 - m_dstPositi.rbt(6)
                    If (m_dstPositi.rbt(6) + maxMov.X > .max * 100) Then maxMov.X = .max * 100 - m_dstPositi.rbt(6)
                End If
                lMov.X = 50000
            End With
        End If
        ' The same rule for extra axis 7, using the Y component and control bit 0x80.
        If bExt And g_RegData.RemoteExt(1) = "True" And (m_dstPositi.ctrl And Convert.ToInt16("80", mc_DLE)) <> 0 And g_RobotAttribute(m_ControllerNo, 7).existAxis And g_RobotAttribute(m_ControllerNo, 7).vec.Y <> 0 Then
            With g_RobotAttribute(m_ControllerNo, 7)
                maxMov.Y = cMov.Y / .vec.Y
                If .limitCheck Then
                    If (m_dstPositi.rbt(7) + maxMov.Y < .min * 100) Then maxMov.Y = .min * 100 - m_dstPositi.rbt(7)
                    If (m_dstPositi.rbt(7) + maxMov.Y > .max * 100) Then maxMov.Y = .max * 100 - m_dstPositi.rbt(7)
                End If
                lMov.Y = 50000
            End With
        End If
        ' The same rule for extra axis 8, using the Z component and control bit 0x40.
        If bExt And g_RegData.RemoteExt(2) = "True" And (m_dstPositi.ctrl And Convert.ToInt16("40", mc_DLE)) <> 0 And g_RobotAttribute(m_ControllerNo, 8).existAxis And g_RobotAttribute(m_ControllerNo, 8).vec.Z <> 0 Then
            With g_RobotAttribute(m_ControllerNo, 8)
                maxMov.Z = cMov.Z / .vec.Z
                If .limitCheck Then
                    If (m_dstPositi.rbt(8) + maxMov.Z < .min * 100) Then maxMov.Z = .min * 100 - m_dstPositi.rbt(8)
                    If (m_dstPositi.rbt(8) + maxMov.Z > .max * 100) Then maxMov.Z = .max * 100 - m_dstPositi.rbt(8)
                End If
                lMov.Z = 50000
            End With
        End If

        ' Search order for each extra axis: offset 0 first (the sign loop runs once because ex =
        ' 0), then -5000, +5000, -10000, +10000 up to ±lMov, each added to maxMov. A disabled axis
        ' has lMov and maxMov of 0, so it contributes only dx = 0. With all three axes enabled
        ' there are 21 candidates each, or 9261 combinations.
        For rMov.X = 0 To lMov.X Step 5000
            If rMov.X = 0 Then
                ex = 0
            Else
                ex = 1
            End If
            For sx = -1 To ex Step 2
                dx.X = sx * rMov.X + maxMov.X
                ' A candidate outside the axis limits is skipped only when the axis exists and has
                ' limit checking; otherwise every value passes.
                If Not g_RobotAttribute(m_ControllerNo, 6).existAxis Or Not g_RobotAttribute(m_ControllerNo, 6).limitCheck Or _
                    (m_dstPositi.rbt(6) + dx.X >= g_RobotAttribute(m_ControllerNo, 6).min * 100 And m_dstPositi.rbt(6) + dx.X <= g_RobotAttribute(m_ControllerNo, 6).max * 100) Then
                    For rMov.Y = 0 To lMov.Y Step 5000
                        If rMov.Y = 0 Then
                            ey = 0
                        Else
                            ey = 1
                        End If
                        For sy = -1 To ey Step 2
                            dx.Y = sy * rMov.Y + maxMov.Y
                            If Not g_RobotAttribute(m_ControllerNo, 7).existAxis Or Not g_RobotAttribute(m_ControllerNo, 7).limitCheck Or _
                                (m_dstPositi.rbt(7) + dx.Y >= g_RobotAttribute(m_ControllerNo, 7).min * 100 And m_dstPositi.rbt(7) + dx.Y <= g_RobotAttribute(m_ControllerNo, 7).max * 100) Then
                                For rMov.Z = 0 To lMov.Z Step 5000
                                    If rMov.Z = 0 Then
                                        ez = 0
                                    Else
                                        ez = 1
                                    End If

                                    For sz = -1 To ez Step 2
                                        dx.Z = sz * rMov.Z + maxMov.Z
                                        If Not g_RobotAttribute(m_ControllerNo, 8).existAxis Or Not g_RobotAttribute(m_ControllerNo, 8).limitCheck Or _
                                            (m_dstPositi.rbt(8) + dx.Z >= g_RobotAttribute(m_ControllerNo, 8).min * 100 And m_dstPositi.rbt(8) + dx.Z <= g_RobotAttribute(m_ControllerNo, 8).max * 100) Then
                                            ' The robot's own share of the move is cMov minus what
                                            ' the extra axes supply, that is, the sum of each axis
                                            ' direction vec times its dx.
                                            x = New Vector3(0, 0, 0)
                                            mMov = Vector3.Scale(g_RobotAttribute(m_ControllerNo, 6).vec, dx.X)
                                            x = Vector3.Add(x, mMov)
                                            mMov = Vector3.Scale(g_RobotAttribute(m_ControllerNo, 7).vec, dx.Y)
                                            x = Vector3.Add(x, mMov)
                                            mMov = Vector3.Scale(g_RobotAttribute(m_ControllerNo, 8).vec, dx.Z)
                                            x = Vector3.Add(x, mMov)
                                            x = Vector3.Subtract(cMov, x)
                                            With g_RobotKinematic(m_ControllerNo, 1)
                                                ' Rotation about c is searched only when registry
                                                ' switch 3 is "True", the controller is not tandem
                                                ' and the call is not mode 0 with bExt. It then
                                                ' tries c offsets 0, -500, +500 up to ±4500 (±45.00
                                                ' after the /100 scaling), 19 values; otherwise only
                                                ' 0. The worst case is 9261 × 19 = 175959 kinematics
                                                ' calls.
                                                If g_RegData.RemoteExt(3) = "True" And Not g_bTandem(m_ControllerNo) And Not (mode = 0 And bExt) Then
                                                    rMax = 4500
                                                Else
                                                    rMax = 0
                                                End If

                                                For t = 0 To rMax Step 500
                                                    If t = 0 Then
                                                        ec = 0
                                                    Else
                                                        ec = 1
                                                    End If
                                                    For sc = -1 To ec Step 2
                                                        ' Each candidate is converted back to kinematics
                                                        ' units by dividing coordinates by 100000 and angles
                                                        ' by 100. sp is reset on every try because it is
                                                        ' read back from the object on success.
                                                        .sp = m_dstPositi.sp
                                                        .X = (m_dstPositi.rbt(0) + x.X) / 1000 / 100
                                                        .Y = (m_dstPositi.rbt(1) + x.Y) / 1000 / 100
                                                        .z = (m_dstPositi.rbt(2) + x.Z) / 1000 / 100
                                                        .a = m_dstPositi.rbt(3) / 100.0F
                                                        .b = m_dstPositi.rbt(4) / 100.0F
                                                        .c = (m_dstPositi.rbt(5) + sc * t) / 100
                                                        ' A candidate is accepted when Cbtop returns True
                                                        ' and |angle(4)| exceeds 5, so poses with that joint
                                                        ' within 5 of zero are rejected. The accepted
                                                        ' offsets are folded into m_dstPositi and the joint
                                                        ' angles kept in eul2, and the bFound checks after
                                                        ' each loop then leave every nested loop.
                                                        If .Cbtop And Math.Abs(.angle(4)) > 5 Then
                                                            bFound = True
                                                            m_dstPositi.sp = .sp
                                                            m_dstPositi.rbt(0) = m_dstPositi.rbt(0) + x.X
                                                            m_dstPositi.rbt(1) = m_dstPositi.rbt(1) + x.Y
                                                            m_dstPositi.rbt(2) = m_dstPositi.rbt(2) + x.Z
                                                            m_dstPositi.rbt(6) = m_dstPositi.rbt(6) + dx.X
                                                            m_dstPositi.rbt(7) = m_dstPositi.rbt(7) + dx.Y
                                                            m_dstPositi.rbt(8) = m_dstPositi.rbt(8) + dx.Z
                                                            m_dstPositi.rbt(5) = m_dstPositi.rbt(5) + sc * t

                                                            For Jnt = 0 To 5
                                                                eul2(Jnt) = .angle(Jnt)
                                                            Next Jnt
                                                            Exit For
                                                        End If
                                                    Next sc
                                                    If bFound Then Exit For
                                                Next t
                                            End With
                                        End If
                                        If bFound Then Exit For
                                    Next sz
                                    If bFound Then Exit For
                                Next
                            End If
                            If bFound Then Exit For
                        Next sy
                        If bFound Then Exit For
                    Next
                End If
                If bFound Then Exit For
            Next sx
            If bFound Then Exit For
        Next
        ' With bCheck True only reachability is tested and the globals stay unchanged. Extra axes
        ' are converted back by dividing by 100, and positioner values are rewritten from the
        ' copied source values.
        If bFound And Not bCheck Then
            For Jnt = 0 To 5
                g_RobotPosition(m_ControllerNo, Jnt) = eul2(Jnt)
            Next Jnt
            For Jnt = 0 To 2
                g_RobotPosition(m_ControllerNo, Jnt + 6) = m_dstPositi.rbt(Jnt + 6) / 100
            Next Jnt

            For Jnt = 0 To 5
                g_PositionerPosition(m_ControllerNo, Jnt) = m_dstPositi.ext(Jnt) / 100
            Next Jnt
        End If
        SendPosition = bFound
    End Function

    ''' <summary>
    ''' Snapshots this controller's nine joint values and six positioner values, plus the current
    ''' robot and station groups; a later snapshot overwrites an earlier one.
    ''' </summary>
    Public Sub SaveUndoPosition()
        Dim Jnt As Short

        m_bUndoPos = True
        m_UndoRobot = m_ControllerNo
        m_UndoRobotGroup = g_RobotGroup
        m_UndoStatGroup = g_StatGroup
        For Jnt = 0 To 8
            m_UndoJointi.jnt(Jnt) = g_RobotPosition(m_ControllerNo, Jnt)
        Next Jnt

        For Jnt = 0 To 5
            m_UndoJointi.ext(Jnt) = g_PositionerPosition(m_ControllerNo, Jnt)
        Next Jnt
    End Sub

    ''' <summary>
    ''' Restores the joint and positioner values saved by SaveUndoPosition and clears the flag, so a
    ''' second call without a new snapshot returns False.
    ''' </summary>
    Public Function UndoPosition() As Boolean
        UndoPosition = False
        Dim Jnt As Short

        If Not m_bUndoPos Then Exit Function

        For Jnt = 0 To 8
            g_RobotPosition(m_UndoRobot, Jnt) = m_UndoJointi.jnt(Jnt)
        Next Jnt

        For Jnt = 0 To 5
            g_PositionerPosition(m_UndoRobot, Jnt) = m_UndoJointi.ext(Jnt)
        Next Jnt

        m_bUndoPos = False

        UndoPosition = True
    End Function

    ''' <summary>
    ''' Builds a fixed text command from its byte table: an 8-byte header ending in a byte equal to
    ''' mc_STX, the ASCII command body, CR and a byte of value 3. The checksum is the sum of every
    ''' byte except the first, formatted as 4 hex digits and appended low byte first. For example, a
    ''' sum of 0x04A3 appends 0xA3 then 0x04, and a sum above 0xFFFF keeps only its low 16 bits.
    ''' </summary>
    Private Function sendRPOSC() As Boolean
        Dim i, cnt As Short
        Dim cnt2 As Integer
        Dim SendData() As Byte
        Dim p_adr As Object
        Dim p_byte As String

        If Not m_bOpen Then Exit Function

        p_adr = New Object() {1, mc_ACK0, mc_ACK1, 44, mc_ACK0, mc_ACK0, mc_ACK0, 2, 82, 80, 79, 83, 67, 32, mc_ACK1, 44, mc_ACK1, mc_CR, 3}
        cnt = UBound(p_adr)
        ReDim SendData(cnt + 2)
        cnt2 = 0

        For i = 0 To cnt
            SendData(i) = p_adr(i)
            If i > 0 Then cnt2 = cnt2 + SendData(i)
        Next i

        p_byte = Right("0000" + Hex(cnt2), 4)
        SendData(cnt + 1) = CByte("&H" & Right(p_byte, 2))
        SendData(cnt + 2) = CByte("&H" & Left(p_byte, 2))

        sendRPOSC = sendByteData(SendData)
    End Function

    ''' <summary>
    ''' Reads a text reply: the 8 header bytes are checked against the table except index 6, then
    ''' bytes are read until CR and 3 are followed by the two checksum bytes. The body must split on
    ''' commas into exactly 14 fields (UBound is compared with mc_CR's value, 13). Fields 0–5 go to
    ''' rPos, 6 to Rconf, 7 to toolno and 8–10 to bpos, each required to be numeric, so rPos needs 6
    ''' elements and bpos 3.
    ''' </summary>
    Private Function recieveRPOSC( _
    ByRef toolno As Short, _
    ByRef Rconf As Byte, _
    ByRef rPos() As Single, _
    ByRef bpos() As Single) As Boolean

        Dim s As Object
        Dim i As Short
        Dim cnt As Short
        Dim Idata() As Byte
        Dim p_adr As Object
        Dim p_byte As String
        Dim rdata As Byte
        Dim t As Boolean

        If Not m_bOpen Then Exit Function

        p_adr = New Object() {1, 57, mc_ACK0, 44, mc_ACK0, mc_ACK0, mc_ACK1, 2}
        cnt = 0

        For i = 0 To UBound(p_adr)
            If Not recieveByte(rdata) Then GoTo ERR2

            ReDim Preserve Idata(cnt)
            Idata(cnt) = rdata
            cnt = cnt + 1

            If i = 6 Then
                If rdata = mc_ACK1 Then
                    t = False
                Else
                    t = True
                End If
            Else
                If rdata <> p_adr(i) Then GoTo ERR2
            End If
        Next

        ' Reads until the byte four back from the end is CR and the next is 3, which means the
        ' last two bytes read are the checksum. cnt is capped at Short.MaxValue so an endless
        ' stream cannot run forever.
        Do
            If cnt = Short.MaxValue Then GoTo ERR2
            If Not recieveByte(rdata) Then GoTo ERR2

            ReDim Preserve Idata(cnt)
            Idata(cnt) = rdata
            cnt = cnt + 1

        Loop Until Idata(cnt - 4) = mc_CR And Idata(cnt - 3) = 3

        'Make Checksum
        Dim p As Integer

        ' The recomputed sum covers index 1 through the value-3 byte at cnt - 3, matching how the
        ' send builders sum from index 1.
        p = 0
        For i = 1 To cnt - 3
            p = p + Idata(i)
        Next i

        p_byte = Right("0000" + Hex(p), 4)
        If CByte("&H" & Right(p_byte, 2)) <> Idata(cnt - 2) Or _
            CByte("&H" & Left(p_byte, 2)) <> Idata(cnt - 1) Then t = True

        p_byte = ""
        i = UBound(p_adr) + 1
        Do Until Idata(i) = mc_CR
            p_byte = p_byte & Chr(Idata(i))
            i = i + 1
        Loop
        s = Split(p_byte, ",")
        If UBound(s) <> mc_CR Then GoTo ERR2

        For i = 0 To 5
            If Not IsNumeric(s(i)) Then GoTo ERR2

            rPos(i) = CSng(s(i))
        Next i

        If Not IsNumeric(s(6)) Then GoTo ERR2
        Rconf = s(6)
        If Not IsNumeric(s(7)) Then GoTo ERR2
        toolno = s(7)

        For i = 0 To 2
            If Not IsNumeric(s(i + 8)) Then GoTo ERR2
            bpos(i) = CSng(s(i + 8))
        Next i

        recieveRPOSC = True
        Exit Function

ERR2:

    End Function

    ''' <summary>
    ''' Built the same way as sendRPOSC, with a different command body.
    ''' </summary>
    Private Function sendRSTATS() As Boolean
        Dim i, cnt As Short
        Dim cnt2 As Integer
        Dim SendData() As Byte
        Dim p_adr As Object
        Dim p_byte As String

        If Not m_bOpen Then Exit Function

        p_adr = New Object() {1, mc_ACK0, mc_ACK1, 44, mc_ACK0, mc_ACK0, mc_ACK0, 2, 82, 83, 84, 65, 84, 83, mc_CR, 3}
        cnt = UBound(p_adr)
        ReDim SendData(cnt + 2)
        cnt2 = 0

        For i = 0 To cnt
            SendData(i) = p_adr(i)
            If i > 0 Then cnt2 = cnt2 + SendData(i)
        Next i

        p_byte = Right("0000" + Hex(cnt2), 4)
        SendData(cnt + 1) = CByte("&H" & Right(p_byte, 2))
        SendData(cnt + 2) = CByte("&H" & Left(p_byte, 2))

        sendRSTATS = sendByteData(SendData)
    End Function

    ''' <summary>
    ''' Reads a status reply and parses its first field (up to a comma or CR) as a number. Bit 32
    ''' sets mode 1, otherwise bit 64 sets mode 2, and with neither bit mode keeps the caller's
    ''' value; for example, 96 has both bits and yields 1. It returns False when the field is not
    ''' numeric or the frame cannot be read.
    ''' </summary>
    Private Function recieveRSTATS(ByRef mode As Short) As Boolean
        Dim i, cnt As Short
        Dim Idata() As Byte
        Dim p_adr As Object
        Dim p_byte As String
        Dim rdata As Byte
        Dim t As Boolean

        If Not m_bOpen Then Exit Function

        p_adr = New Object() {1, 57, mc_ACK0, 44, mc_ACK0, mc_ACK0, mc_ACK1, 2}
        cnt = 0

        For i = 0 To UBound(p_adr)
            If Not recieveByte(rdata) Then GoTo ERR2

            ReDim Preserve Idata(cnt)
            Idata(cnt) = rdata
            cnt = cnt + 1

            If i = 6 Then
                If rdata = mc_ACK1 Then
                    t = False
                Else
                    t = True
                End If
            Else
                If rdata <> p_adr(i) Then GoTo ERR2
            End If
        Next

        Do
            If cnt = Short.MaxValue Then GoTo ERR2
            If Not recieveByte(rdata) Then GoTo ERR2

            ReDim Preserve Idata(cnt)
            Idata(cnt) = rdata
            cnt = cnt + 1

        Loop Until Idata(cnt - 4) = mc_CR And Idata(cnt - 3) = 3

        'Make Checksum
        Dim p As Integer

        p = 0
        For i = 1 To cnt - 3
            p = p + Idata(i)
        Next i

        p_byte = Right("0000" + Hex(p), 4)
        If CByte("&H" & Right(p_byte, 2)) <> Idata(cnt - 2) Or _
            CByte("&H" & Left(p_byte, 2)) <> Idata(cnt - 1) Then t = True

        p_byte = ""
        i = UBound(p_adr) + 1
        Do Until Idata(i) = 44 Or Idata(i) = mc_CR
            p_byte = p_byte & Chr(Idata(i))
            i = i + 1
        Loop

        If IsNumeric(p_byte) Then
            i = CShort(p_byte)
            If (i And 32) <> 0 Then
                mode = 1
            ElseIf (i And 64) <> 0 Then
                mode = 2
            End If
            recieveRSTATS = True
        Else
            recieveRSTATS = False
        End If

ERR2:

    End Function

    ''' <summary>
    ''' Built the same way as sendRPOSC; mc_QIT appears in the body only for its byte value.
    ''' </summary>
    Private Function sendRJSEQ() As Boolean
        Dim i, cnt As Short
        Dim cnt2 As Integer
        Dim SendData() As Byte
        Dim p_adr As Object
        Dim p_byte As String

        If Not m_bOpen Then Exit Function

        p_adr = New Object() {1, mc_ACK0, mc_ACK1, 44, mc_ACK0, mc_ACK0, mc_ACK0, 2, 82, 74, 83, 69, mc_QIT, mc_CR, 3}
        cnt = UBound(p_adr)
        ReDim SendData(cnt + 2)
        cnt2 = 0

        For i = 0 To cnt
            SendData(i) = p_adr(i)
            If i > 0 Then cnt2 = cnt2 + SendData(i)
        Next i

        p_byte = Right("0000" + Hex(cnt2), 4)
        SendData(cnt + 1) = CByte("&H" & Right(p_byte, 2))
        SendData(cnt + 2) = CByte("&H" & Left(p_byte, 2))

        sendRJSEQ = sendByteData(SendData)
    End Function

    ''' <summary>
    ''' Reads a reply whose first two comma-terminated fields are stored as this controller's job
    ''' name and step number. The fields are parsed only when header byte 6 equals mc_ACK1 and the
    ''' checksum matches. A field with no comma after it before the frame ends fails the read.
    ''' </summary>
    Private Function recieveRJSEQ() As Boolean
        Dim s As String
        Dim i, cnt As Short
        Dim Idata() As Byte
        Dim p_adr As Object
        Dim rdata As Byte
        Dim t As Boolean

        If Not m_bOpen Then Exit Function

        p_adr = New Object() {1, 57, mc_ACK0, 44, mc_ACK0, mc_ACK0, mc_ACK1, 2}
        cnt = 0

        For i = 0 To UBound(p_adr)
            If Not recieveByte(rdata) Then GoTo ERR2

            ReDim Preserve Idata(cnt)
            Idata(cnt) = rdata
            cnt = cnt + 1

            If i = 6 Then
                If rdata = mc_ACK1 Then
                    t = False
                Else
                    t = True
                End If
            Else
                If rdata <> p_adr(i) Then GoTo ERR2
            End If
        Next

        Do
            If cnt = Short.MaxValue Then GoTo ERR2
            If Not recieveByte(rdata) Then GoTo ERR2

            ReDim Preserve Idata(cnt)
            Idata(cnt) = rdata
            cnt = cnt + 1

        Loop Until Idata(cnt - 4) = mc_CR And Idata(cnt - 3) = 3

        'Make Checksum
        Dim p As Integer

        p = 0
        For i = 1 To cnt - 3
            p = p + Idata(i)
        Next i

        s = Right("0000" + Hex(p), 4)
        If CByte("&H" & Right(s, 2)) <> Idata(cnt - 2) Or _
            CByte("&H" & Left(s, 2)) <> Idata(cnt - 1) Then t = True

        s = ""
        If Not t Then

            i = UBound(p_adr) + 1
            s = ""
            Do Until i >= cnt OrElse Idata(i) = 44
                s = s & Chr(Idata(i))
                i = i + 1
            Loop
            If i >= cnt Then GoTo ERR2
            g_JobName(m_ControllerNo) = s

            i = i + 1
            s = ""
            Do Until i >= cnt OrElse Idata(i) = 44
                s = s & Chr(Idata(i))
                i = i + 1
            Loop
            If i >= cnt Then GoTo ERR2
            g_StepNo(m_ControllerNo) = s
        End If

        recieveRJSEQ = True
ERR2:

    End Function

    ''' <summary>
    ''' Built the same way as sendRPOSC, with a different command body.
    ''' </summary>
    Private Function sendRGROUP() As Boolean
        Dim i, cnt As Short
        Dim cnt2 As Integer
        Dim SendData() As Byte
        Dim p_adr As Object
        Dim p_byte As String

        If Not m_bOpen Then Exit Function

        p_adr = New Object() {1, mc_ACK0, mc_ACK1, 44, mc_ACK0, mc_ACK0, mc_ACK0, 2, 82, 71, 82, 79, 85, 80, mc_CR, 3}
        cnt = UBound(p_adr)
        ReDim SendData(cnt + 2)
        cnt2 = 0

        For i = 0 To cnt
            SendData(i) = p_adr(i)
            If i > 0 Then cnt2 = cnt2 + SendData(i)
        Next i

        p_byte = Right("0000" + Hex(cnt2), 4)
        SendData(cnt + 1) = CByte("&H" & Right(p_byte, 2))
        SendData(cnt + 2) = CByte("&H" & Left(p_byte, 2))
        sendByteData(SendData)

        sendRGROUP = True

    End Function

    ''' <summary>
    ''' Reads the active group masks, parsing them only when header byte 6 equals mc_ACK1 and the
    ''' checksum matches. A numeric first field sets m_CtrlRobotGroup to its lowest set bit among
    ''' bits 0–2, leaving it unchanged if none is set. The second field sets m_CtrlStatGroup to its
    ''' lowest set bit among bits 0–6, or -1; for example, a mask of 12 gives group 2.
    ''' </summary>
    Private Function recieveRGROUP() As Boolean
        Dim i, j, cnt As Short
        Dim rg, sg As Short
        Dim Idata() As Byte
        Dim p_adr As Object
        Dim p_byte As String
        Dim rdata As Byte
        Dim t As Boolean

        If Not m_bOpen Then Exit Function

        p_adr = New Object() {1, 57, mc_ACK0, 44, mc_ACK0, mc_ACK0, mc_ACK1, 2}
        cnt = 0

        For i = 0 To UBound(p_adr)
            If Not recieveByte(rdata) Then GoTo ERR2

            ReDim Preserve Idata(cnt)
            Idata(cnt) = rdata
            cnt = cnt + 1

            If i = 6 Then
                If rdata = mc_ACK1 Then
                    t = False
                Else
                    t = True
                End If
            Else
                If rdata <> p_adr(i) Then GoTo ERR2
            End If
        Next

        Do
            If cnt = Short.MaxValue Then GoTo ERR2
            If Not recieveByte(rdata) Then GoTo ERR2

            ReDim Preserve Idata(cnt)
            Idata(cnt) = rdata
            cnt = cnt + 1

        Loop Until Idata(cnt - 4) = mc_CR And Idata(cnt - 3) = 3

        'Make Checksum
        Dim p As Integer

        p = 0
        For i = 1 To cnt - 3
            p = p + Idata(i)
        Next i

        p_byte = Right("0000" + Hex(p), 4)
        If CByte("&H" & Right(p_byte, 2)) <> Idata(cnt - 2) Or _
            CByte("&H" & Left(p_byte, 2)) <> Idata(cnt - 1) Then t = True

        p_byte = ""
        If Not t Then
            i = UBound(p_adr) + 1
            p_byte = ""
            Do Until i >= cnt OrElse Idata(i) = 44
                p_byte = p_byte & Idata(i)
                i = i + 1
            Loop
            If i >= cnt Then GoTo ERR2

            If IsNumeric(p_byte) Then
                rg = CShort(p_byte)
                For j = 0 To 2
                    If (rg And 2 ^ j) <> 0 Then
                        m_CtrlRobotGroup = j
                        Exit For
                    End If
                Next j
            End If

            i = i + 1
            p_byte = ""
            Do Until i >= cnt OrElse Idata(i) = 44
                p_byte = p_byte & Chr(Idata(i))
                i = i + 1
            Loop
            If i >= cnt Then GoTo ERR2
            m_CtrlStatGroup = -1
            If IsNumeric(p_byte) Then
                sg = CShort(p_byte)
                For j = 0 To 6
                    If (sg And 2 ^ j) <> 0 Then
                        m_CtrlStatGroup = j
                        Exit For
                    End If
                Next j
            End If
        End If

        recieveRGROUP = True
ERR2:

    End Function

    ''' <summary>
    ''' Builds a group-change command whose body is the header table followed by the text "rg,sg".
    ''' Each value is the one-bit mask 2^group, or 0 for a negative group, which is the encoding
    ''' recieveRGROUP decodes. For example, rGroup 1 and sGroup -1 give "2,0"; CR, a value-3 byte
    ''' and the usual low/high checksum follow.
    ''' </summary>
    Private Function sendCGROUP(ByRef rGroup As Short, ByRef sGroup As Short) As Boolean
        Dim Jnt As Short
        Dim mc As Short
        Dim cnt As Short
        Dim rg, sg As Short
        Dim SendData() As Byte
        Dim s1 As String
        Dim p_adr As Object
        Dim p As Integer
        Dim p_byte As String

        If Not m_bOpen Then Exit Function

        p_adr = New Object() {1, mc_ACK0, mc_ACK1, 44, mc_ACK0, mc_ACK0, mc_ACK0, 2, 67, 71, 82, 79, 85, 80, 32}
        cnt = 0

        mc = UBound(p_adr)
        ReDim SendData(mc + 2)
        For Jnt = 0 To mc
            SendData(Jnt) = p_adr(Jnt)
        Next Jnt
        ' cnt holds the index of the last byte written so far, so new bytes go at cnt + 1 onward.
        cnt = cnt + mc

        If rGroup < 0 Then
            rg = 0
        Else
            rg = CShort(2 ^ rGroup)
        End If
        If sGroup < 0 Then
            sg = 0
        Else
            sg = CShort(2 ^ sGroup)
        End If

        s1 = CStr(rg) & "," & CStr(sg)
        mc = Len(s1)

        ReDim Preserve SendData(cnt + mc)
        For Jnt = 1 To mc
            SendData(cnt + Jnt) = Asc(Mid(s1, Jnt))
        Next Jnt
        cnt = cnt + mc

        p_adr = New Object() {mc_CR, 3}
        mc = UBound(p_adr) + 1
        ReDim Preserve SendData(cnt + mc + 2)
        For Jnt = 1 To mc
            SendData(cnt + Jnt) = p_adr(Jnt - 1)
        Next Jnt
        cnt = cnt + mc

        p = 0
        For mc = 1 To cnt
            p = p + SendData(mc)
        Next mc
        p_byte = Right("0000" + Hex(p), 4)
        SendData(cnt + 1) = CByte("&H" & Right(p_byte, 2))
        SendData(cnt + 2) = CByte("&H" & Left(p_byte, 2))
        sendByteData(SendData)

        sendCGROUP = True
    End Function

    ''' <summary>
    ''' A fixed command built the same way as sendRPOSC.
    ''' </summary>
    Private Function sendSTART() As Boolean
        Dim i, cnt As Short
        Dim cnt2 As Integer
        Dim SendData() As Byte
        Dim p_adr As Object
        Dim p_byte As String

        If Not m_bOpen Then Exit Function

        p_adr = New Object() {1, mc_ACK0, mc_ACK1, 44, mc_ACK0, mc_ACK0, mc_ACK0, 2, 83, 84, 65, 82, 84, mc_CR, 3}
        cnt = UBound(p_adr)
        ReDim SendData(cnt + 2)
        cnt2 = 0

        For i = 0 To cnt
            SendData(i) = p_adr(i)
            If i > 0 Then cnt2 = cnt2 + SendData(i)
        Next i

        p_byte = Right("0000" + Hex(cnt2), 4)
        SendData(cnt + 1) = CByte("&H" & Right(p_byte, 2))
        SendData(cnt + 2) = CByte("&H" & Left(p_byte, 2))

        sendSTART = sendByteData(SendData)
    End Function

    ''' <summary>
    ''' A fixed command whose last body byte is mc_ACK1 when enbl is True and mc_ACK0 otherwise;
    ''' mc_RWC is used only for its byte value.
    ''' </summary>
    Private Function sendHOLD(ByRef enbl As Boolean) As Boolean
        Dim i, cnt As Short
        Dim cnt2 As Integer
        Dim SendData() As Byte
        Dim p_adr As Object
        Dim p_byte As String
        Dim c As Byte

        If Not m_bOpen Then Exit Function

        If enbl Then
            c = mc_ACK1
        Else
            c = mc_ACK0
        End If

        p_adr = New Object() {1, mc_ACK0, mc_ACK1, 44, mc_ACK0, mc_ACK0, mc_ACK0, 2, 72, 79, mc_RWC, 68, 32, c, mc_CR, 3}
        cnt = UBound(p_adr)
        ReDim SendData(cnt + 2)
        cnt2 = 0

        For i = 0 To cnt
            SendData(i) = p_adr(i)
            If i > 0 Then cnt2 = cnt2 + SendData(i)
        Next i

        p_byte = Right("0000" + Hex(cnt2), 4)
        SendData(cnt + 1) = CByte("&H" & Right(p_byte, 2))
        SendData(cnt + 2) = CByte("&H" & Left(p_byte, 2))

        sendByteData(SendData)

        sendHOLD = True
    End Function

    ''' <summary>
    ''' A fixed command built the same way as sendRPOSC.
    ''' </summary>
    Private Function sendSVON() As Boolean
        Dim i, cnt As Short
        Dim cnt2 As Integer
        Dim SendData() As Byte
        Dim p_adr As Object
        Dim p_byte As String

        If Not m_bOpen Then Exit Function

        p_adr = New Object() {1, mc_ACK0, mc_ACK1, 44, mc_ACK0, mc_ACK0, mc_ACK0, 2, 83, 86, 79, 78, 32, mc_ACK1, mc_CR, 3}
        cnt = UBound(p_adr)
        ReDim SendData(cnt + 2)
        cnt2 = 0

        For i = 0 To cnt
            SendData(i) = p_adr(i)
            If i > 0 Then cnt2 = cnt2 + SendData(i)
        Next i

        p_byte = Right("0000" + Hex(cnt2), 4)
        SendData(cnt + 1) = CByte("&H" & Right(p_byte, 2))
        SendData(cnt + 2) = CByte("&H" & Left(p_byte, 2))

        sendByteData(SendData)

        sendSVON = True
    End Function

    ''' <summary>
    ''' Builds a joint-move command whose text body is a leading "100.0" field, six robot axis
    ''' values, a 0, then base and station axis values, padded with zeros until base and station
    ''' entries total at least six. Each value is the destination angle in m_dstPositi divided by
    ''' the axis's prate and rounded with CInt, so 45 / 0.01 gives 4500; an absent axis or a prate
    ''' of 0 sends 0.
    ''' </summary>
    Private Function sendPMOVJ() As Boolean
        Dim i, cnt, Jnt, axno As Short
        Dim SendData() As Byte
        Dim s1 As String
        Dim p_adr As Object
        Dim p As Integer
        Dim p_byte As String

        If Not m_bOpen Then Exit Function

        p_adr = New Object() {1, mc_ACK0, mc_ACK1, 44, mc_ACK0, mc_ACK0, mc_ACK0, 2, 80, mc_MRC, 79, 86, 74, 32}
        cnt = 0
        i = UBound(p_adr)
        ReDim SendData(cnt + i)
        For Jnt = 0 To i
            SendData(cnt + Jnt) = p_adr(Jnt)
        Next Jnt
        cnt = cnt + i

        s1 = "100.0"
        ' Attribute rows are chosen by adding the group index to m_ControllerNo. Without a robot
        ' group, seven zeros are sent and axno stays 0, so the padding loop later adds six more
        ' zeros.
        If m_CtrlRobotGroup >= 0 Then
            For i = 0 To 5
                With g_RobotAttribute(m_ControllerNo + m_CtrlRobotGroup, i)
                    If .existAxis And Not .prate = 0 Then
                        s1 = s1 & "," & CStr(CInt(m_dstPositi.ang(i) / .prate))
                    Else
                        s1 = s1 & ",0"
                    End If
                End With
            Next i
            s1 = s1 & ",0"

            For i = 0 To 5
                With g_BaseAttribute(m_ControllerNo + m_CtrlRobotGroup, i)
                    If .existAxis And Not .prate = 0 Then
                        ' Only the first three base axes carry values from bas; later existing
                        ' base axes send 0 but still count toward axno.
                        If i < 3 Then
                            s1 = s1 & "," & CStr(CInt(m_dstPositi.bas(i) / .prate))
                        Else
                            s1 = s1 & ",0"
                        End If
                        axno = axno + 1
                    End If
                End With
            Next i
        Else
            s1 = s1 & ",0,0,0,0,0,0,0"
        End If

        If m_CtrlStatGroup >= 0 Then
            For i = 0 To 2
                With g_StatAttribute(m_ControllerNo + m_CtrlStatGroup, i)
                    If .existAxis And Not .prate = 0 Then
                        s1 = s1 & "," & CStr(CInt(m_dstPositi.ext(i) / .prate))
                        axno = axno + 1
                    End If
                End With
            Next i
        End If
        ' Pads so the base-plus-station part has at least six entries; when axno is already six or
        ' more, nothing is added.
        Do While axno < 6
            s1 = s1 & ",0"
            axno = axno + 1
        Loop
        i = Len(s1)

        ReDim Preserve SendData(cnt + i)
        For Jnt = 1 To i
            SendData(cnt + Jnt) = Asc(Mid(s1, Jnt))
        Next Jnt
        cnt = cnt + i

        p_adr = New Object() {mc_CR, 3}
        i = UBound(p_adr) + 1
        ReDim Preserve SendData(cnt + i + 2)
        For Jnt = 1 To i
            SendData(cnt + Jnt) = p_adr(Jnt - 1)
        Next Jnt
        cnt = cnt + i

        p = 0
        For i = 1 To cnt
            p = p + SendData(i)
        Next i
        p_byte = Right("0000" + Hex(p), 4)
        SendData(cnt + 1) = CByte("&H" & Right(p_byte, 2))
        SendData(cnt + 2) = CByte("&H" & Left(p_byte, 2))
        sendByteData(SendData)

        sendPMOVJ = True
    End Function

    ''' <summary>
    ''' Accepts only a reply whose 8 header bytes all match its table, including index 6, and whose
    ''' checksum is valid. imsg receives the bytes between the header and CR, where index cnt - 5 is
    ''' the last byte before CR. Any mismatch or short read returns False.
    ''' </summary>
    Private Function recieveOK(ByRef imsg As String) As Boolean
        Dim i, cnt As Short
        Dim Idata() As Byte
        Dim p_adr As Object
        Dim p_byte As String
        Dim rdata As Byte

        If Not m_bOpen Then Exit Function

        p_adr = New Object() {1, 57, mc_ACK0, 44, mc_ACK0, mc_ACK0, mc_ACK0, 2}
        cnt = 0

        For i = 0 To UBound(p_adr)
            If Not recieveByte(rdata) Then GoTo ERR2

            ReDim Preserve Idata(cnt)
            Idata(cnt) = rdata
            cnt = cnt + 1

            If rdata <> p_adr(i) Then GoTo ERR2
        Next

        Do
            If cnt = Short.MaxValue Then GoTo ERR2
            If Not recieveByte(rdata) Then GoTo ERR2

            ReDim Preserve Idata(cnt)
            Idata(cnt) = rdata
            cnt = cnt + 1

        Loop Until Idata(cnt - 4) = mc_CR And Idata(cnt - 3) = 3

        'Make Checksum
        Dim p As Integer

        p = 0
        For i = 1 To cnt - 3
            p = p + Idata(i)
        Next i

        p_byte = Right("0000" + Hex(p), 4)
        If CByte("&H" & Right(p_byte, 2)) <> Idata(cnt - 2) Or _
            CByte("&H" & Left(p_byte, 2)) <> Idata(cnt - 1) Then GoTo ERR2

        For i = 0 To UBound(p_adr)
            If Idata(i) <> p_adr(i) Then GoTo ERR2
        Next i

        imsg = ""
        For i = UBound(p_adr) + 1 To cnt - 5
            imsg = imsg & Chr(Idata(i))
        Next i
        recieveOK = True
ERR2:

    End Function

    ''' <summary>
    ''' A fixed listing command built the same way as sendRPOSC.
    ''' </summary>
    Private Function sendRJDIR() As Boolean
        Dim i, cnt As Short
        Dim cnt2 As Integer
        Dim SendData() As Byte
        Dim p_adr As Object
        Dim p_byte As String

        If Not m_bOpen Then Exit Function

        p_adr = New Object() {1, mc_ACK0, mc_ACK1, 44, mc_ACK0, mc_ACK0, mc_ACK0, 2, 82, 74, 68, 73, 82, 32, 42, mc_CR, 3}
        cnt = UBound(p_adr)
        ReDim SendData(cnt + 2)
        cnt2 = 0

        For i = 0 To cnt
            SendData(i) = p_adr(i)
            If i > 0 Then cnt2 = cnt2 + SendData(i)
        Next i

        p_byte = Right("0000" + Hex(cnt2), 4)
        SendData(cnt + 1) = CByte("&H" & Right(p_byte, 2))
        SendData(cnt + 2) = CByte("&H" & Left(p_byte, 2))

        sendByteData(SendData)

        sendRJDIR = True
    End Function

    ''' <summary>
    ''' Receives a job list that may span several blocks. Each block is read until its two checksum
    ''' bytes follow either an ETB or a CR and 3. Names separated by commas or CR are appended to
    ''' vJobs, which is created on first use, and empty names are skipped. After each block it
    ''' answers mc_ACK1, then mc_ACK0, alternating, and it stops after the block ending in 3.
    ''' </summary>
    Private Function recieveRJDIR(ByRef vJobs As Object) As Boolean
        Dim s1 As String
        Dim p_adr As Object
        Dim i, j, cnt As Short
        Dim Idata() As Byte
        Dim p_byte As String
        Dim rdata As Byte
        Dim t As Boolean
        Dim bAck As Boolean
        Dim ack As Byte

        If Not m_bOpen Then Exit Function

        s1 = ""
        p_adr = New Object() {1, 57, mc_ACK0, 44, mc_ACK0, mc_ACK0, mc_ACK1, 2}
        cnt = 0

        For i = 0 To UBound(p_adr)
            If Not recieveByte(rdata) Then GoTo ERR1

            ReDim Preserve Idata(cnt)
            Idata(cnt) = rdata
            cnt = cnt + 1

            If rdata <> p_adr(i) Then GoTo ERR1
        Next

        t = True
        Do
            Do
                If cnt = Short.MaxValue Then GoTo ERR1
                If Not recieveByte(rdata) Then GoTo ERR1

                ReDim Preserve Idata(cnt)
                Idata(cnt) = rdata
                ' Here cnt is the index of the byte just stored, not a count, so the exit test
                ' looks two bytes back past the checksum.
                If cnt > 2 Then
                    If Idata(cnt - 2) = mc_ETB Or (Idata(cnt - 3) = mc_CR And Idata(cnt - 2) = 3) Then
                        Exit Do
                    End If
                End If

                cnt = cnt + 1

            Loop

            'Make Checksum
            Dim p As Integer

            p = 0
            ' The sum spans index 1 through the terminator at cnt - 2; the received low and high
            ' checksum bytes sit at cnt - 1 and cnt.
            For i = 1 To cnt - 2
                p = p + Idata(i)
            Next i

            p_byte = Right("0000" + Hex(p), 4)
            If CByte("&H" & Right(p_byte, 2)) <> Idata(cnt - 1) Or _
                CByte("&H" & Left(p_byte, 2)) <> Idata(cnt) Then GoTo ERR2

            ' The first block's data starts after the 8-byte header, and later blocks start at
            ' index 1, after their leading byte. s1 is not cleared between blocks, so a name cut
            ' off by an ETB is completed by the next block.
            If t Then
                j = UBound(p_adr) + 1
            Else
                j = 1
            End If

            For i = j To cnt - 3
                If Idata(i) = 44 Or Idata(i) = mc_CR Then
                    If s1 <> "" Then
                        s1 = s1.ToString
                        If IsNothing(vJobs) Then
                            vJobs = New Object() {s1}
                        Else
                            ReDim Preserve vJobs(UBound(vJobs) + 1)
                            vJobs(UBound(vJobs)) = s1
                        End If
                    End If
                    s1 = ""
                Else
                    s1 = s1 & Chr(Idata(i))
                End If
            Next i

            If bAck Then
                ack = mc_ACK0
                If Not sendCmd(ack) Then GoTo ERR1
            Else
                ack = mc_ACK1
                If Not sendCmd(ack) Then GoTo ERR1
            End If
            bAck = Not bAck

            If Idata(cnt - 2) = 3 Then Exit Do
            ' Resetting cnt makes the next block overwrite Idata from index 0.
            cnt = 0
            t = False
        Loop

        recieveRJDIR = True
ERR2:
ERR1:
    End Function

    ''' <summary>
    ''' Builds a delete command from the header table, the job name as ASCII, CR, a value-3 byte and
    ''' the low/high checksum. Asc takes the first character of each Mid slice, so each name
    ''' character becomes one byte.
    ''' </summary>
    Private Function sendDELETE(ByRef sJob As String) As Boolean
        Dim Jnt As Short
        Dim s0 As String
        Dim mc As Short
        Dim cnt As Short
        Dim SendData() As Byte
        Dim s1 As String
        Dim p_adr As Object
        Dim p As Integer

        If Not m_bOpen Then Exit Function

        p_adr = New Object() {1, mc_ACK0, mc_ACK1, 44, mc_ACK0, mc_ACK0, mc_ACK0, 2, 68, 69, mc_RWC, 69, 84, 69, 32}
        cnt = 0
        mc = UBound(p_adr)
        ReDim SendData(mc)
        For Jnt = 0 To mc
            SendData(Jnt) = p_adr(Jnt)
        Next Jnt
        cnt = cnt + mc

        s1 = sJob.ToString
        mc = Len(s1)

        ReDim Preserve SendData(cnt + mc)
        For Jnt = 1 To mc
            SendData(cnt + Jnt) = Asc(Mid(s1, Jnt))
        Next Jnt
        cnt = cnt + mc

        p_adr = New Object() {mc_CR, 3}
        mc = UBound(p_adr) + 1
        ReDim Preserve SendData(cnt + mc + 2)
        For Jnt = 1 To mc
            SendData(cnt + Jnt) = p_adr(Jnt - 1)
        Next Jnt
        cnt = cnt + mc

        p = 0
        For mc = 1 To cnt
            p = p + SendData(mc)
        Next mc
        s0 = Right("0000" + Hex(p), 4)
        SendData(cnt + 1) = CByte("&H" & Right(s0, 2))
        SendData(cnt + 2) = CByte("&H" & Left(s0, 2))

        sendByteData(SendData)

        sendDELETE = True
    End Function

    ''' <summary>
    ''' Builds a file-name frame. With bLoad, the header has mc_ACK0 at index 5 and the name ends
    ''' with CR and ETB; otherwise index 5 is 53 and the name ends with CR and 3. The checksum is
    ''' computed as in the other builders.
    ''' </summary>
    Private Function sendFileName(ByRef bLoad As Boolean, ByRef sFile As String) As Boolean
        Dim Jnt As Short
        Dim s0 As String
        Dim mc As Short
        Dim cnt As Short
        Dim SendData() As Byte
        Dim s1 As String
        Dim p_adr As Object
        Dim p As Integer

        If Not m_bOpen Then Exit Function

        If bLoad Then
            p_adr = New Object() {1, mc_ACK0, mc_ACK01, 44, mc_ACK0, mc_ACK0, mc_ACK1, 2}
        Else
            p_adr = New Object() {1, mc_ACK0, mc_ACK01, 44, mc_ACK0, 53, mc_ACK1, 2}
        End If
        cnt = 0
        mc = UBound(p_adr)
        ReDim SendData(mc + 2)
        For Jnt = 0 To mc
            SendData(Jnt) = p_adr(Jnt)
        Next Jnt
        cnt = cnt + mc

        s1 = CStr(sFile)
        mc = Len(s1)

        ReDim Preserve SendData(cnt + mc)
        For Jnt = 1 To mc
            SendData(cnt + Jnt) = Asc(Mid(s1, Jnt))
        Next Jnt
        cnt = cnt + mc

        If bLoad Then
            p_adr = New Object() {mc_CR, mc_ETB}
        Else
            p_adr = New Object() {mc_CR, 3}
        End If
        mc = UBound(p_adr) + 1
        ReDim Preserve SendData(cnt + mc + 2)
        For Jnt = 1 To mc
            SendData(cnt + Jnt) = p_adr(Jnt - 1)
        Next Jnt
        cnt = cnt + mc

        p = 0
        For mc = 1 To cnt
            p = p + SendData(mc)
        Next mc
        s0 = Right("0000" + Hex(p), 4)
        SendData(cnt + 1) = CByte("&H" & Right(s0, 2))
        SendData(cnt + 2) = CByte("&H" & Left(s0, 2))

        sendByteData(SendData)

        sendFileName = True
    End Function

    ''' <summary>
    ''' Reads a file-name reply in one of two forms. The 8 header bytes are compared first with the
    ''' load header (t(0)) and then with the plain acknowledgement header (t(1)); anything else
    ''' fails. A t(0) frame ends when the byte three back is ETB, and its name must equal sFile,
    ''' ignoring case under Option Compare Text. A t(1) frame is answered with mc_ACK1 and then an
    ''' EOT is awaited; only the t(0) path can return True.
    ''' </summary>
    Private Function recieveFileName(ByRef sFile As String) As Boolean
        Dim i, cnt As Short
        Dim Idata() As Byte
        Dim p_adr, p_adr2 As Object
        Dim p_byte As String
        Dim rdata As Byte
        Dim t(1) As Boolean
        Dim ack As Byte

        If Not m_bOpen Then Exit Function

        ReDim Idata(0)
        p_adr = New Object() {1, mc_ACK0, mc_ACK01, 44, mc_ACK0, mc_ACK0, mc_ACK1, 2}
        p_adr2 = New Object() {1, 57, mc_ACK0, 44, mc_ACK0, mc_ACK0, mc_ACK0, 2}
        cnt = 0

        For i = 0 To UBound(p_adr)
            If Not recieveByte(rdata) Then GoTo ERR2

            ReDim Preserve Idata(cnt)
            Idata(cnt) = rdata
            cnt = cnt + 1

        Next

        For i = 0 To UBound(p_adr)
            If Idata(i) <> p_adr(i) Then Exit For
        Next
        ' The For loop leaves i one past UBound only when every byte matched, which is how a full
        ' match is detected.
        If i > UBound(p_adr) Then
            t(0) = True
        Else
            For i = 0 To UBound(p_adr2)
                If Idata(i) <> p_adr2(i) Then Exit For
            Next
            If i > UBound(p_adr2) Then
                t(1) = True
            Else
                GoTo ERR2
            End If
        End If

        Do
            If cnt = Short.MaxValue Then GoTo ERR2
            If Not recieveByte(rdata) Then GoTo ERR2

            ReDim Preserve Idata(cnt)
            Idata(cnt) = rdata
            cnt = cnt + 1

            If t(0) Then
                If Idata(cnt - 3) = mc_ETB Then Exit Do
            Else
                If Idata(cnt - 3) = 3 Then Exit Do
            End If
        Loop

        'Make Checksum
        Dim p As Integer

        p = 0
        For i = 1 To cnt - 3
            p = p + Idata(i)
        Next i

        p_byte = Right("0000" + Hex(p), 4)
        If CByte("&H" & Right(p_byte, 2)) <> Idata(cnt - 2) Or _
            CByte("&H" & Left(p_byte, 2)) <> Idata(cnt - 1) Then GoTo ERR2

        If t(0) Then
            p_byte = ""
            For i = UBound(p_adr) + 1 To cnt - 5
                p_byte = p_byte & Chr(Idata(i))
            Next i
            p_byte = p_byte.ToString
            If p_byte = sFile Then
                recieveFileName = True
            End If
        Else
            ack = mc_ACK1
            If Not sendCmd(ack) Then GoTo ERR2

            ack = mc_EOT

            If Not recieveSts(ack) Then GoTo ERR2
        End If

ERR2:

    End Function

    ''' <summary>
    ''' Builds the tool-data save request from its own header table, the file name, CR, a value-3
    ''' byte and the low/high checksum.
    ''' </summary>
    Private Function sendSaveToolData(ByRef sFile As String) As Boolean
        Dim Jnt As Short
        Dim s0 As String
        Dim mc As Short
        Dim cnt As Short
        Dim SendData() As Byte
        Dim s1 As String
        Dim p_adr As Object
        Dim p As Integer

        If Not m_bOpen Then Exit Function

        p_adr = New Object() {1, mc_ACK0, mc_ACK01, 44, 51, mc_ACK0, mc_ACK0, 2}
        cnt = 0
        mc = UBound(p_adr)
        ReDim SendData(mc + 2)
        For Jnt = 0 To mc
            SendData(Jnt) = p_adr(Jnt)
        Next Jnt
        cnt = cnt + mc

        s1 = sFile.ToString
        mc = Len(s1)

        ReDim Preserve SendData(cnt + mc)
        For Jnt = 1 To mc
            SendData(cnt + Jnt) = Asc(Mid(s1, Jnt))
        Next Jnt
        cnt = cnt + mc

        p_adr = New Object() {mc_CR, 3}
        mc = UBound(p_adr) + 1
        ReDim Preserve SendData(cnt + mc + 2)
        For Jnt = 1 To mc
            SendData(cnt + Jnt) = p_adr(Jnt - 1)
        Next Jnt
        cnt = cnt + mc

        p = 0
        For mc = 1 To cnt
            p = p + SendData(mc)
        Next mc
        s0 = Right("0000" + Hex(p), 4)
        SendData(cnt + 1) = CByte("&H" & Right(s0, 2))
        SendData(cnt + 2) = CByte("&H" & Left(s0, 2))

        sendByteData(SendData)

        sendSaveToolData = True
    End Function

    ''' <summary>
    ''' Reads the controller's echo of the save request. The header must match exactly, the frame
    ''' runs until the byte three back from the end is ETB, the checksum must match and the name
    ''' must equal sFile, ignoring case. Only then does it return True.
    ''' </summary>
    Private Function recieveSaveToolData(ByRef sFile As String) As Boolean
        Dim i, cnt As Short
        Dim Idata() As Byte
        Dim p_adr As Object
        Dim p_byte As String
        Dim rdata As Byte

        If Not m_bOpen Then Exit Function

        p_adr = New Object() {1, mc_ACK0, mc_ACK01, 44, mc_ACK01, mc_ACK0, mc_ACK0, 2}
        cnt = 0

        For i = 0 To UBound(p_adr)
            If Not recieveByte(rdata) Then GoTo ERR2

            ReDim Preserve Idata(cnt)
            Idata(cnt) = rdata
            cnt = cnt + 1

            If rdata <> p_adr(i) Then GoTo ERR2
        Next

        Do
            If cnt = Short.MaxValue Then GoTo ERR2
            If Not recieveByte(rdata) Then GoTo ERR2

            ReDim Preserve Idata(cnt)
            Idata(cnt) = rdata
            cnt = cnt + 1

        Loop Until Idata(cnt - 3) = mc_ETB

        'Make Checksum
        Dim p As Integer

        p = 0
        For i = 1 To cnt - 3
            p = p + Idata(i)
        Next i

        p_byte = Right("0000" + Hex(p), 4)
        If CByte("&H" & Right(p_byte, 2)) <> Idata(cnt - 2) Or _
            CByte("&H" & Left(p_byte, 2)) <> Idata(cnt - 1) Then GoTo ERR2

        p_byte = ""
        For i = UBound(p_adr) + 1 To cnt - 5
            p_byte = p_byte & Chr(Idata(i))
        Next i
        p_byte = p_byte.ToString
        If p_byte = sFile Then
            recieveSaveToolData = True
        End If

ERR2:

    End Function

    ''' <summary>
    ''' Streams a file in blocks. Each block is an STX byte, up to 256 file bytes, ETB (more to
    ''' follow) or ETX (last block), then the low/high checksum of everything after STX. After each
    ''' block an acknowledgement of mc_ACK followed by mc_ACK0 or mc_ACK1 must arrive, or the
    ''' transfer stops. For example, a 600-byte file is sent as blocks of 256, 256 and 88 bytes
    ''' ending in ETB, ETB and ETX; an empty file sends nothing and returns True.
    ''' </summary>
    Private Function sendFile(ByRef sPath As String) As Boolean
        Dim fNo As Short
        Dim i, j, p As Integer
        Dim SendData() As Byte
        Dim p_byte As String
        Dim sSum As String
        Dim sts As Byte
        Dim r As Boolean

        fNo = FreeFile()
        FileOpen(fNo, sPath, OpenMode.Binary, OpenAccess.Read, OpenShare.Default)

        p_byte = ""
        Do While Loc(fNo) < LOF(fNo)
            j = 0
            ReDim SendData(j)
            SendData(j) = mc_STX 'STX
            Do While Loc(fNo) < LOF(fNo)
                j = j + 1
                ReDim Preserve SendData(j)
                FileGet(fNo, SendData(j))

                ' j is checked after each read, so the loop exits just after the 256th byte is
                ' stored.
                If j > 255 Then
                    Exit Do
                End If
            Loop

            If Loc(fNo) < LOF(fNo) Then
                r = False
            Else
                r = True
            End If
            ' The array grows by three: the terminator at j + 1 and the two checksum bytes after
            ' it.
            ReDim Preserve SendData(j + 3)
            j = j + 1
            If r Then
                SendData(j) = mc_ETX
            Else
                SendData(j) = mc_ETB
            End If

            p = 0
            For i = 1 To j
                p = p + SendData(i)
            Next i
            sSum = Right("0000" + Hex(p), 4)
            SendData(j + 1) = CByte("&H" & Right(sSum, 2))
            SendData(j + 2) = CByte("&H" & Left(sSum, 2))

            sendByteData(SendData)

            sts = mc_ACK01

            If Not recieveSts(sts) Then GoTo ERR2
        Loop

        sendFile = True
ERR2:
        FileClose(fNo)
    End Function

    ''' <summary>
    ''' Receives a file block by block, writing each block's payload (index 1 up to the byte before
    ''' the terminator) to sPath. A block ends once the byte two back is ETB or ETX, that is, after
    ''' both checksum bytes. Acknowledgements alternate, starting with mc_ACK0, and the loop ends
    ''' after the ETX block; a bad checksum or a missed byte stops the transfer, and the file is
    ''' closed on every exit.
    ''' </summary>
    Private Function recieveFile(ByRef sPath As String) As Boolean
        Dim fNo As Short
        Dim i, j, p As Integer
        Dim Idata() As Byte
        Dim p_byte As String
        Dim ack As Byte
        Dim rdata As Byte
        Dim t As Boolean

        fNo = FreeFile()
        FileOpen(fNo, sPath, OpenMode.Binary, OpenAccess.Write, OpenShare.Default)

        Do
            j = 0
            Do
                If Not recieveByte(rdata) Then GoTo ERR1

                ReDim Preserve Idata(j)
                Idata(j) = rdata
                If j > 2 Then
                    If Idata(j - 2) = mc_ETB Or Idata(j - 2) = mc_ETX Then Exit Do
                End If

                j = j + 1

            Loop

            'Make Checksum
            p = 0
            For i = 1 To j - 2
                p = p + Idata(i)
            Next i

            p_byte = Right("0000" + Hex(p), 4)
            If CByte("&H" & Right(p_byte, 2)) <> Idata(j - 1) Or _
                CByte("&H" & Left(p_byte, 2)) <> Idata(j) Then GoTo ERR1

            p_byte = ""
            For i = 1 To j - 3
                FilePut(fNo, Idata(i))
            Next i

            If t Then
                ack = mc_ACK1
                If Not sendCmd(ack) Then GoTo ERR1
            Else
                ack = mc_ACK0
                If Not sendCmd(ack) Then GoTo ERR1
            End If
            t = Not t
        Loop Until Idata(j - 2) = mc_ETX

        recieveFile = True
ERR1:
        FileClose(fNo)
    End Function

    ''' <summary>
    ''' Before sending, it drains whatever the socket has already received, polling four times 10 ms
    ''' apart, so the next receive sees only the reply to this frame. It fails if the socket is
    ''' found not connected at any check; otherwise it sends and yields to the message loop with
    ''' DoEvents.
    ''' </summary>
    Private Function sendByteData(ByRef SendData() As Byte) As Boolean
        Dim rdata(2) As Byte
        Dim i As Short
        Dim cnt As Integer

        If Not m_bOpen Then Exit Function

        For i = 0 To 3
            If m_MSSock.CtlState <> MSWinsockLib.StateConstants.sckConnected Then GoTo ERR1
            cnt = m_MSSock.BytesReceived
            If cnt Then
                If m_MSSock.CtlState <> MSWinsockLib.StateConstants.sckConnected Then GoTo ERR1
                ReDim rdata(cnt)
                m_MSSock.GetData(rdata)
            End If
            Sleep(10)
        Next i

        If m_MSSock.CtlState <> MSWinsockLib.StateConstants.sckConnected Then GoTo ERR1

        m_MSSock.SendData(SendData)
        Application.DoEvents()

        sendByteData = True
ERR1:
    End Function

    ''' <summary>
    ''' Reads exactly one byte. It waits only one DoEvents plus Sleep(10); if nothing is buffered by
    ''' then it returns False, so callers treat a pause that long as a failed read.
    ''' </summary>
    Private Function recieveByte(ByRef bData As Byte) As Boolean
        Dim rdata() As Byte
        Dim cnt As Integer

        If Not m_bOpen Then
            recieveByte = False
            Exit Function
        End If

        Application.DoEvents()
        Sleep(10)
        cnt = m_MSSock.BytesReceived
        If cnt = 0 Then GoTo ERR1

        ReDim rdata(1)
        m_MSSock.GetData(rdata, VariantType.Byte, 1)
        bData = rdata(0)

        recieveByte = True
ERR1:
    End Function

    ''' <summary>
    ''' Sends the three-byte short command ENQ, cmd, CR after the same four-pass drain as
    ''' sendByteData.
    ''' </summary>
    Private Function sendCmd(ByRef cmd As Byte) As Boolean
        Dim i As Short
        Dim cnt As Integer
        Dim rdata(2) As Byte

        If Not m_bOpen Then Exit Function

        For i = 0 To 3
            If m_MSSock.CtlState <> MSWinsockLib.StateConstants.sckConnected Then GoTo ERR1
            cnt = m_MSSock.BytesReceived
            If cnt Then
                If m_MSSock.CtlState <> MSWinsockLib.StateConstants.sckConnected Then GoTo ERR1
                ReDim rdata(cnt)
                m_MSSock.GetData(rdata)
            End If
            Sleep(10)
        Next i

        If m_MSSock.CtlState <> MSWinsockLib.StateConstants.sckConnected Then GoTo ERR1

        m_MSSock.SendData(Chr(mc_ENQ) & Chr(cmd) & Chr(mc_CR))
        Application.DoEvents()
        sendCmd = True
ERR1:
    End Function

    ''' <summary>
    ''' Waits up to mc_Timeout seconds for a three-byte reply and returns True only if it is ENQ,
    ''' the expected code and CR. Timer counts seconds since midnight, so when it drops below
    ''' BeginTime the clock has wrapped, and the start time is reset rather than the wait ending
    ''' early.
    ''' </summary>
    Private Function recievSts(ByRef sts As Byte) As Boolean
        Dim rdata(2) As Byte
        Dim BeginTime As Single
        Dim rstatus As Boolean

        If Not m_bOpen Then Exit Function

        BeginTime = Microsoft.VisualBasic.DateAndTime.Timer
        Do
            rstatus = recievChk(3, rdata)

            If Microsoft.VisualBasic.DateAndTime.Timer > BeginTime + mc_Timeout Then
                Exit Function
            ElseIf Microsoft.VisualBasic.DateAndTime.Timer < BeginTime Then
                BeginTime = Microsoft.VisualBasic.DateAndTime.Timer
            End If
        Loop Until rstatus

        If rdata(0) = mc_ENQ And rdata(1) = sts And rdata(2) = mc_CR Then
            recievSts = True
        End If

    End Function

    ''' <summary>
    ''' Matches an acknowledgement byte by byte. For mc_ACK0, mc_ACK1 and mc_ACK01 it expects mc_ACK
    ''' followed by that code, with mc_ACK01 accepting either mc_ACK0 or mc_ACK1 second; any other
    ''' sts is a single byte. Success needs the loop to finish with i equal to cnt, since Exit For
    ''' on a mismatch leaves i smaller.
    ''' </summary>
    Private Function recieveSts(ByRef sts As Byte) As Boolean
        Dim i As Short
        Dim rdata As Byte
        Dim cnt As Short
        Dim rdata2(1) As Byte

        If Not m_bOpen Then Exit Function

        Select Case sts
            Case mc_ACK0
                cnt = 2
                rdata2(0) = mc_ACK
                rdata2(1) = sts
            Case mc_ACK1
                cnt = 2
                rdata2(0) = mc_ACK
                rdata2(1) = sts
            Case mc_ACK01
                cnt = 2
                rdata2(0) = mc_ACK
                rdata2(1) = sts
            Case Else
                cnt = 1
                rdata2(0) = sts
        End Select

        For i = 0 To cnt - 1
            If Not recieveByte(rdata) Then GoTo ERR1
            If i = 1 And sts = mc_ACK01 Then
                If rdata <> mc_ACK0 And rdata <> mc_ACK1 Then Exit For
            Else
                If rdata2(i) <> rdata Then Exit For
            End If
        Next i

        If i = cnt Then recieveSts = True

ERR1:

    End Function

    'Return Value:  True Read OK
    '               False Read NG(But retrun False, If port is not opened)
    Private Function recievChk(ByRef p_cnt As Integer, ByRef str_Renamed() As Byte) As Boolean
        Dim i As Short
        Dim Idata() As Byte
        Dim cnt As Integer

        If Not m_bOpen Then
            recievChk = False
            Exit Function
        End If

        ' Nothing is taken unless at least p_cnt bytes are already buffered. The first p_cnt bytes
        ' read are copied into str_Renamed, which must hold at least that many elements.
        Application.DoEvents()
        Sleep(10)
        cnt = m_MSSock.BytesReceived
        If cnt = 0 Then GoTo ERR1
        If cnt < p_cnt Then
            recievChk = False       'Error And End
        Else
            ReDim Idata(p_cnt)
            m_MSSock.GetData(Idata)
            For i = 0 To p_cnt - 1
                str_Renamed(i) = Idata(i)
            Next i
            recievChk = True
        End If

ERR1:

    End Function

    ''' <summary>
    ''' Waits up to mc_Timeout seconds for a 262-byte control frame and keeps its bytes 3 and 4 in
    ''' m_System, to be echoed in later binary requests.
    ''' </summary>
    Private Function recievCtr() As Boolean
        Dim rdata(261) As Byte
        Dim BeginTime As Single
        Dim rstatus As Boolean

        If Not m_bOpen Then Exit Function

        BeginTime = DateAndTime.Timer
        Do
            ' Each poll costs at least the 10 ms sleep inside recievChk, so the 5-second window
            ' allows at most about 500 polls.
            rstatus = recievChk(262, rdata)

            If DateAndTime.Timer > BeginTime + mc_Timeout Then
                Exit Function
            ElseIf DateAndTime.Timer < BeginTime Then
                BeginTime = DateAndTime.Timer
            End If
        Loop Until rstatus

        m_System(0) = rdata(3)
        m_System(1) = rdata(4)
        recievCtr = True

    End Function

    ''' <summary>
    ''' Builds a 262-byte binary request: STX at 0, the m_System bytes at 3 and 4, the start number
    ''' at 77–78 and the end number at 79–80 (little-endian), the 16-bit sum of bytes 1–258 at 259
    ''' (low) and 260 (high), and ETB last. Unlike the text frames, the checksum comes before the
    ''' terminator, and unused bytes stay zero.
    ''' </summary>
    Private Function sendMDataCtr(ByRef stNo As Short, ByRef EnNo As Short) As Boolean
        Dim s As Short
        Dim SendData(261) As Byte

        If Not m_bOpen Then Exit Function

        SendData(0) = mc_STX
        SendData(3) = m_System(0)
        SendData(4) = m_System(1)

        SendData(mc_MRC) = GetByte(stNo, 1)
        SendData(78) = GetByte(stNo, 2)
        SendData(79) = GetByte(EnNo, 1)
        SendData(80) = GetByte(EnNo, 2)

        s = 0
        For i As Short = 1 To 258
            s = s + SendData(i)
        Next i

        SendData(259) = GetByte(s, 1)
        SendData(260) = GetByte(s, 2)
        SendData(261) = mc_ETB

        If Not m_bOpen Then Exit Function
        m_MSSock.SendData(SendData)

        sendMDataCtr = True
    End Function

    ''' <summary>
    ''' Reads soft limits from a 262-byte frame: nine robot axes, then six positioner axes, each as
    ''' a 4-byte signed little-endian minimum and then maximum, divided by 100. Extra axes 6–8 are
    ''' narrowed by 0.01 at each end, so 500.00 becomes 499.99. The limits for axes 0–5 are copied
    ''' into both kinematics slots.
    ''' </summary>
    Private Function recievMDLimit() As Boolean
        Dim p As Short
        Dim rdata(261) As Byte
        Dim BeginTime As Single
        Dim rstatus As Boolean

        If m_bOpen = False Then Exit Function

        BeginTime = DateAndTime.Timer
        Do
            rstatus = recievChk(262, rdata)

            If DateAndTime.Timer > BeginTime + mc_Timeout Then
                Exit Function
            ElseIf DateAndTime.Timer < BeginTime Then
                BeginTime = DateAndTime.Timer
            End If
        Loop Until rstatus

        ' p starts at GetVal position 4 and advances 8 bytes per axis, so the robot block ends at
        ' position 75 and the positioner block at 123.
        p = 4
        For i As Short = 0 To 8
            With g_RobotAttribute(m_ControllerNo, i)
                .limitCheck = True
                .min = GetVal(rdata, p, 4) / 100.0F
                p = p + 4
                .max = GetVal(rdata, p, 4) / 100.0F
                p = p + 4
                If i >= 6 Then
                    .min = .min + 0.01
                    .max = .max - 0.01
                End If
            End With
        Next i
        For i As Short = 0 To 1
            If Not g_RobotKinematic(m_ControllerNo, i) Is Nothing Then
                With g_RobotKinematic(m_ControllerNo, i)
                    For j As Short = 0 To 5
                        .min(j) = g_RobotAttribute(m_ControllerNo, j).min
                        .max(j) = g_RobotAttribute(m_ControllerNo, j).max
                    Next j
                End With
            End If
        Next i

        For i As Short = 0 To 5
            With g_PositionerAttribute(m_ControllerNo, i)
                .limitCheck = True
                .min = GetVal(rdata, p, 4) / 100.0F
                p = p + 4
                .max = GetVal(rdata, p, 4) / 100.0F
                p = p + 4
            End With
        Next i

        recievMDLimit = True
    End Function

    ''' <summary>
    ''' Reads six self-check values, each 4-byte signed and divided by 100 and then by 1000, from
    ''' GetVal position 4. The same values go into every kinematics slot that exists, because p
    ''' restarts for each slot.
    ''' </summary>
    Private Function recievMDSlfChk() As Boolean
        Dim p As Short
        Dim rdata(261) As Byte
        Dim BeginTime As Single
        Dim rstatus As Boolean

        If m_bOpen = False Then Exit Function

        BeginTime = DateAndTime.Timer
        Do
            rstatus = recievChk(262, rdata)

            If DateAndTime.Timer > BeginTime + mc_Timeout Then
                Exit Function
            ElseIf DateAndTime.Timer < BeginTime Then
                BeginTime = DateAndTime.Timer
            End If
        Loop Until rstatus

        For i As Short = 0 To 1
            If Not g_RobotKinematic(m_ControllerNo, i) Is Nothing Then
                With g_RobotKinematic(m_ControllerNo, i)
                    p = 4
                    For j As Short = 0 To 5
                        .slfchk(j) = GetVal(rdata, p, 4) / 100.0F / 1000
                        p = p + 4
                    Next j
                End With
            End If
        Next i

        recievMDSlfChk = True
    End Function

    ''' <summary>
    ''' A monitor request with the same layout as sendMDataCtr, carrying only the monitor number at
    ''' 77–78; GetRobotPosition sends number 4.
    ''' </summary>
    Private Function sendMonCtr(ByRef mNo As Short) As Boolean
        Dim s As Short
        Dim SendData(261) As Byte

        If Not m_bOpen Then Exit Function

        SendData(0) = mc_STX
        SendData(3) = m_System(0)
        SendData(4) = m_System(1)

        SendData(mc_MRC) = GetByte(mNo, 1)
        SendData(78) = GetByte(mNo, 2)

        s = 0
        For i As Short = 1 To 258
            s = s + SendData(i)
        Next i

        SendData(259) = GetByte(s, 1)
        SendData(260) = GetByte(s, 2)
        SendData(261) = mc_ETB

        m_MSSock.SendData(SendData)

        sendMonCtr = True
    End Function

    ''' <summary>
    ''' Decodes a monitor frame straight into m_SrcPositi without rescaling: ctrl from positions
    ''' 6–7, sp at 8, nine 4-byte robot values from 9 and six positioner values from 45.
    ''' </summary>
    Private Function recievMon2() As Boolean
        Dim i As Short
        Dim p As Short
        Dim rdata(261) As Byte

        If Not recievMonData(rdata) Then Exit Function

        p = 6
        With m_SrcPositi
            .ctrl = GetVal(rdata, p, 2)
            p = p + 2

            .sp = GetVal(rdata, p, 1)
            p = p + 1

            For i = 0 To 8
                .rbt(i) = GetVal(rdata, p, 4)
                p = p + 4
            Next i

            For i = 0 To 5
                .ext(i) = GetVal(rdata, p, 4)
                p = p + 4
            Next i
        End With

        recievMon2 = True
    End Function

    ''' <summary>
    ''' Uses the same layout as recievMon2 but starts at position 33 (9 + 6 × 4), skipping ctrl, sp
    ''' and the first six robot values. It stores the three extra axes and six positioner values,
    ''' each divided by 100, into the globals.
    ''' </summary>
    Private Function recievMon2Ext() As Boolean
        Dim i As Short
        Dim p As Short
        Dim rdata(261) As Byte

        If Not recievMonData(rdata) Then Exit Function

        p = 33
        For i = 0 To 2
            g_RobotPosition(m_ControllerNo, (i + 6)) = GetVal(rdata, p, 4) / 100
            p = p + 4
        Next i

        For i = 0 To 5
            g_PositionerPosition(m_ControllerNo, i) = GetVal(rdata, p, 4) / 100
            p = p + 4
        Next i

        recievMon2Ext = True
    End Function

    ''' <summary>
    ''' Reads six 4-byte joint angles from position 8, each divided by 100, into g_RobotPosition;
    ''' GetRobotPosition then feeds them to the kinematics.
    ''' </summary>
    Private Function recievMon4Angle() As Boolean
        Dim i As Short
        Dim p As Short
        Dim rdata(261) As Byte

        If Not recievMonData(rdata) Then Exit Function

        p = 8
        For i = 0 To 5
            g_RobotPosition(m_ControllerNo, i) = GetVal(rdata, p, 4) / 100
            p = p + 4
        Next i

        recievMon4Angle = True
    End Function

    ''' <summary>
    ''' Shared wait for any 262-byte frame, with the usual mc_Timeout limit and midnight wrap
    ''' handling.
    ''' </summary>
    Private Function recievMonData(ByRef sData() As Byte) As Boolean
        Dim BeginTime As Single
        Dim rstatus As Boolean

        If Not m_bOpen Then Exit Function

        BeginTime = DateAndTime.Timer
        Do
            rstatus = recievChk(262, sData)

            If DateAndTime.Timer > BeginTime + mc_Timeout Then
                Exit Function
            ElseIf DateAndTime.Timer < BeginTime Then
                BeginTime = DateAndTime.Timer
            End If
        Loop Until rstatus

        recievMonData = True
    End Function

    ''' <summary>
    ''' Maps the 2-byte value at position 6 to the program's mode number: 2 gives 5, 3 gives 2, 4
    ''' gives 4, 5 gives 3, and anything else gives -1.
    ''' </summary>
    Private Function recievMode(ByRef mode As Short) As Boolean
        Dim rdata(261) As Byte
        Dim BeginTime As Single
        Dim rstatus As Boolean

        If Not m_bOpen Then Exit Function

        BeginTime = DateAndTime.Timer
        Do
            rstatus = recievChk(262, rdata)

            If DateAndTime.Timer > BeginTime + mc_Timeout Then
                Exit Function
            ElseIf DateAndTime.Timer < BeginTime Then
                BeginTime = DateAndTime.Timer
            End If
        Loop Until rstatus

        Select Case GetVal(rdata, 6, 2)
            Case 2
                mode = 5
            Case 3
                mode = 2    'PLAY return mode=2
            Case 4
                mode = 4
            Case 5
                mode = 3
            Case Else
                mode = -1
        End Select

        recievMode = True
    End Function

    ''' <summary>
    ''' Reads the active tool into m_ToolData: a 1-byte number at position 6, then three offsets
    ''' divided by 100000 and three angles divided by 100.
    ''' </summary>
    Private Function recievMon74Tool() As Boolean
        Dim p As Short
        Dim rdata(261) As Byte
        Dim BeginTime As Single
        Dim rstatus As Boolean

        If m_bOpen = False Then Exit Function

        BeginTime = DateAndTime.Timer
        Do
            rstatus = recievChk(262, rdata)

            If DateAndTime.Timer > BeginTime + mc_Timeout Then
                Exit Function
            ElseIf DateAndTime.Timer < BeginTime Then
                BeginTime = DateAndTime.Timer
            End If
        Loop Until rstatus

        p = 6
        With m_ToolData
            .ToolNo = GetVal(rdata, p, 1)
            p = p + 1

            .tx = GetVal(rdata, p, 4) / 100.0F / 1000
            p = p + 4
            .ty = GetVal(rdata, p, 4) / 100.0F / 1000
            p = p + 4
            .tz = GetVal(rdata, p, 4) / 100.0F / 1000
            p = p + 4
            .ta = GetVal(rdata, p, 4) / 100.0F
            p = p + 4
            .tb = GetVal(rdata, p, 4) / 100.0F
            p = p + 4
            .tc = GetVal(rdata, p, 4) / 100.0F
        End With

        recievMon74Tool = True
    End Function

    ''' <summary>
    ''' Register request: bytes 7–10 are fixed, and regNo is written both as the start (77–78) and
    ''' the end (79–80), so both numbers are the same.
    ''' </summary>
    Private Function sendRegCtr(ByRef regNo As Short) As Boolean
        Dim s As Short
        Dim SendData(261) As Byte

        If Not m_bOpen Then Exit Function

        SendData(0) = mc_STX
        SendData(3) = m_System(0)
        SendData(4) = m_System(1)

        SendData(7) = 1
        SendData(8) = 0
        SendData(9) = 57
        SendData(10) = 0

        SendData(mc_MRC) = GetByte(regNo, 1)
        SendData(78) = GetByte(regNo, 2)
        SendData(79) = SendData(mc_MRC)
        SendData(80) = SendData(78)

        s = 0
        For i As Short = 1 To 258
            s = s + SendData(i)
        Next i

        SendData(259) = GetByte(s, 1)
        SendData(260) = GetByte(s, 2)
        SendData(261) = mc_ETB

        m_MSSock.SendData(SendData)

        sendRegCtr = True
    End Function

    ''' <summary>
    ''' Serialises m_dstPositi into a 262-byte frame. It holds STX and two fixed bytes, ctrl
    ''' little-endian at 3–4, sp at 5, then the robot values, with rbt(3..5) in 2 bytes and the rest
    ''' in 4 (through index 35), then six 4-byte positioner values ending at index 59. Angles beyond
    ''' the 16-bit range lose their high bytes; for example, rbt(3) = -9000 is written as 0xD8,
    ''' 0xDC.
    ''' </summary>
    Private Function sendReg() As Boolean
        Dim i, j As Short
        Dim Jnt, stp As Short
        Dim s As Short
        Dim Idata(261) As Byte

        If Not m_bOpen Then Exit Function

        Idata(0) = mc_STX
        Idata(1) = 1
        Idata(2) = 0

        Idata(3) = GetByte(m_dstPositi.ctrl, 1)
        Idata(4) = GetByte(m_dstPositi.ctrl, 2)
        Idata(5) = m_dstPositi.sp

        stp = 6
        For Jnt = 0 To 8
            If Jnt >= 3 And Jnt <= 5 Then
                i = 2
            Else
                i = 4
            End If
            For j = 1 To i
                Idata(stp) = GetByte(m_dstPositi.rbt(Jnt), j)
                stp = stp + 1
            Next j
        Next Jnt

        For Jnt = 0 To 5
            For j = 1 To 4
                Idata(stp) = GetByte(m_dstPositi.ext(Jnt), j)
                stp = stp + 1
            Next j
        Next Jnt

        s = 0
        For Jnt = 1 To 258
            s = s + Idata(Jnt)
        Next Jnt

        Idata(259) = GetByte(s, 1)
        Idata(260) = GetByte(s, 2)
        Idata(261) = mc_ETB

        m_MSSock.SendData(Idata)

        sendReg = True
    End Function

    ''' <summary>
    ''' Assembles lngth bytes starting at 1-based position pst (array index pst - 1) as
    ''' little-endian hex, with each later byte placed in front. For example, bytes 0x34, 0x12 with
    ''' lngth 2 give "1234", which is 4660. Lengths 2 and 4 are read as signed, so 0xFFFF gives -1,
    ''' length 1 is unsigned, and any other length returns 0.
    ''' </summary>
    Private Function GetVal(ByRef bytesData() As Byte, ByRef pst As Short, ByRef lngth As Short) As Integer
        Dim j As Short
        Dim s, s1 As String

        s = ""
        For j = 0 To lngth - 1
            s1 = Hex(bytesData(pst - 1 + j))
            If Len(s1) = 1 Then s1 = "0" & s1
            s = s1 & s
        Next j

        Select Case lngth
            Case 1
                GetVal = CByte("&H" & s)
            Case 2
                GetVal = Convert.ToInt16(s, mc_DLE)
            Case 4
                GetVal = Convert.ToInt32(s, mc_DLE)
        End Select
    End Function

    ''' <summary>
    ''' Returns byte pst (1 = least significant, 4 = most) of lval's 32-bit two's-complement form by
    ''' slicing an 8-digit hex string. For example, 0x1234 gives "00001234", so pst 1 takes
    ''' characters 7–8 (0x34) and pst 2 characters 5–6 (0x12). Negative values already print 8
    ''' digits, such as -2 as "FFFFFFFE", so the padding only matters before the Right(s, 8) trim.
    ''' </summary>
    Private Function GetByte(ByRef lval As Integer, ByRef pst As Short) As Byte
        Dim st As Short
        Dim s As String

        s = Hex(lval)
        If lval < 0 Then
            s = "FFFFFFFF" & s
        Else
            s = "00000000" & s
        End If
        s = Right(s, 8)

        st = 2 * (4 - pst) + 1

        GetByte = CByte("&H" & Mid(s, st, 2))
    End Function

    Private Sub waitTime()
        Sleep(1000)
    End Sub

    Private Sub SetTime()
    End Sub

    ''' <summary>
    ''' 0 makes ChkState check the connection; 1 makes its next call run StartComm once and then
    ''' return to 0.
    ''' </summary>
    Public Sub SetCheckType(ByVal iCT As Short)
        m_CT = iCT
    End Sub
    ''' <summary>
    ''' Per-controller driver. Its timConnect timer is disabled while work runs, because StartComm
    ''' and the receive helpers call DoEvents, which could otherwise let the timer fire again inside
    ''' this call; the timer is re-enabled at the end.
    ''' </summary>
    Public Sub ChkState()

        frmView.Instance.timConnect(m_ControllerNo).Enabled = False
        If m_bDisconnect Then Exit Sub
        Select Case m_CT
            Case 0 ''connected state?
                ' Get winsock's state
                Select Case m_MSSock.CtlState
                    Case MSWinsockLib.StateConstants.sckConnected
                    Case Else
                        ' A socket in any state other than connected is closed and reopened while
                        ' the registry still asks for the connection. m_bOpen is dropped first so
                        ' the protocol helpers refuse to run until StartComm succeeds.
                        m_bOpen = False
                        If (g_RegData.RobotConnect((1 + m_ControllerNo * 2)) = "True") Then
                            CloseComm()
                            OpenComm()
                        End If
                End Select
            Case 1
                StartComm()
                m_CT = 0
        End Select

        frmView.Instance.timConnect(m_ControllerNo).Enabled = True
    End Sub


End Class
