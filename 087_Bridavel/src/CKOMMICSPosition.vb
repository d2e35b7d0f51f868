' Decodes hex-encoded position strings into the shared globals g_RobotKinematic, g_RobotPosition
' and g_PositionerPosition, and starts or stops a CKOMMICSrecieve connection to a local port. Each
' parser reads fixed-offset fields with GetLong (8 hex characters) or GetInteger (4 hex
' characters), both taking bytes in little-endian order. The Cartesian pose goes into the
' kinematic record, and cbtop is called to derive joint angles copied into g_RobotPosition. Extra
' axes and positioner axes are then copied directly. checkSpecialSlide fills the per-axis
' isSpecial flags from g_PartsInfo, and the renew methods consult those flags for each positioner
' axis.
Option Compare Text

Imports System.Net

Friend Class CKOMMICSPosition

    ''' <summary>
    ''' The address is parsed into ipAdrs once, when the instance is built, and is handed with this
    ''' port to CKOMMICSrecieve by KOMMICSstart.
    ''' </summary>
    Public Const mc_ipString As String = "127.0.0.1"
    Public Const mc_portNo As Integer = 50000
    Dim KOMMICScomm As CKOMMICSrecieve
    Public ipAdrs As System.Net.IPAddress = System.Net.IPAddress.Parse(mc_ipString)
    ''' <summary>
    ''' Scratch storage for decoded fields in KOMMICSrecieve: index 0 is the robot number, 7 is sp,
    ''' 8-10 the position, 11-13 a/b/c, 14-16 extra axes and 17-22 positioner axes.
    ''' </summary>
    Dim inpByte(256) As Integer
    Dim i As Int16
    ''' <summary>
    ''' Keeps initKOMMICS from building a second receiver while one is open; close clears it.
    ''' </summary>
    Dim isAlive As Boolean
    ''' <summary>
    ''' One flag per positioner axis 0-5, set by checkSpecialSlide to 0, 1 or 2.
    ''' </summary>
    Dim isSpecial(5) As Integer

    ''' <summary>
    ''' Start and close go through the global g_KOMMICSPosition, but isAlive is read and set on this
    ''' instance, so the start-once guard holds when this instance is that global. With the flag on,
    ''' repeated calls start the receiver only once.
    ''' </summary>
    Public Sub initKOMMICS()

        If g_KOMMICSflg = True And isAlive = False Then

            g_KOMMICSPosition.KOMMICSstart()
            isAlive = True

        ElseIf g_KOMMICSflg = False Then
            g_KOMMICSPosition.close()
        End If

    End Sub

    Public Sub KOMMICSstart()

        KOMMICScomm = New CKOMMICSrecieve(ipAdrs, mc_portNo)

    End Sub

    ''' <summary>
    ''' Does nothing until KOMMICSstart has created the receiver.
    ''' </summary>
    Public Sub close()

        If KOMMICScomm Is Nothing = False Then

            KOMMICScomm.ConnectClose()
            isAlive = False

        End If

    End Sub

    ''' <summary>
    ''' Same layout as renewPositionCommandA shifted by 8 characters, with a robot number in
    ''' characters 8-9. For example, sp is at 58 instead of 50 and the positioner axes start at 120
    ''' instead of 112. Any exception ends the update silently, so values written before the failure
    ''' stay in the globals.
    ''' </summary>
    Public Sub KOMMICSrecieve(recievedNum)
        Try
            ' A hex robot number of "02" gives KOMMICSnum 1, the zero-based index into the global
            ' arrays.
            inpByte(0) = CSng("&H" + recievedNum.Substring(8, 2))
            Dim KOMMICSnum As Integer = inpByte(0) - 1
            For i = 0 To 5
                ' Each decoded value is divided by 100 and stored in an Integer element, so it is
                ' rounded to a whole number. For example, 12345 becomes 123.45 and is stored as
                ' 123.
                inpByte(i + 1) = GetLong(recievedNum, i * 8 + 10) / 100
            Next i
            inpByte(7) = "&H" + recievedNum.Substring(58, 2)
            For i = 0 To 2
                inpByte(i + 8) = GetLong(recievedNum, i * 8 + 60) / 100
            Next i

            For i = 0 To 2
                inpByte(i + 11) = GetInteger(recievedNum, i * 4 + 84) / 100
            Next i

            With g_RobotKinematic(KOMMICSnum, 0)
                ' The position is scaled down again by 1000: a stored 123 becomes x = 0.123.
                .x = inpByte(8) / 1000
                .y = inpByte(9) / 1000
                .z = inpByte(10) / 1000
                .sp = inpByte(7)
                .a = inpByte(11)
                .b = inpByte(12)
                .c = inpByte(13)
                ' When cbtop(True) returns False, the joint angles, extra axes and positioner axes
                ' are all left unchanged for this robot.
                If .cbtop(True) = False Then
                    Exit Sub
                End If
                For i = 0 To 5
                    g_RobotPosition(KOMMICSnum, i) = CSng(.angle(i))
                Next
            End With


            For i = 0 To 2
                inpByte(i + 14) = GetLong(recievedNum, i * 8 + 96) / 100
                g_RobotPosition(KOMMICSnum, i + 6) = inpByte(i + 14)
            Next

            For i = 0 To 5
                inpByte(i + 17) = GetLong(recievedNum, i * 8 + 120) / 100
                g_PositionerPosition(KOMMICSnum, i) = inpByte(i + 17)
            Next i

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reads 8 hex characters from st and reverses their byte order. For example, "78563412" yields
    ''' the pairs 78, 56, 34, 12, which are prepended one by one into "12345678". Because
    ''' Convert.ToInt32 treats the result as two's complement, "FFFFFFFF" gives -1.
    ''' </summary>
    Public Function GetLong(ByRef inputByte As Object, ByRef st As Short) As Integer

        Dim i As Short
        Dim shitone As String
        Dim RetString As String = ""

        ' i is also advanced inside the loop, so it visits st, st+2, st+4 and st+6, reading two
        ' characters each time.
        For i = st To st + 6
            ' inputByte is an Object, so indexing it picks single characters of the string and +
            ' joins them into a two-character string.
            shitone = inputByte(i) + inputByte(i + 1)
            i = i + 1
            If Len(shitone) = 1 Then
                shitone = "0" & shitone
            End If
            RetString = shitone + RetString
        Next

        Return Convert.ToInt32(RetString, 16)

    End Function

    ''' <summary>
    ''' Same scheme over 4 hex characters, returned as a signed 16-bit value. For example, "9CFF"
    ''' becomes "FF9C", which is -100.
    ''' </summary>
    Public Function GetInteger(ByRef inputByte As Object, ByRef st As Short) As Short

        Dim i As Short
        Dim shitone As String
        Dim RetString As String = ""

        For i = st To st + 2
            shitone = inputByte(i) + inputByte(i + 1)
            i = i + 1
            If Len(shitone) = 1 Then
                shitone = "0" & shitone
            End If
            RetString = shitone + RetString
        Next

        Return Convert.ToInt16(RetString, 16)

    End Function

    ''' <summary>
    ''' Single-robot layout that always writes robot 0. Six values start at 2, sp is at 50-51, x/y/z
    ''' at 52, a/b/c as 16-bit values at 76, extra axes at 88 and positioner axes at 112, ending at
    ''' character 159.
    ''' </summary>
    Public Function renewPositionCommandA(ByVal recieveString As String)
        Try
            Dim st, l As Integer
            Dim Kariangle(5) As Integer
            Dim KariSp As Integer
            Dim Kariposition(2) As Integer
            Dim Kariangle_deg(2) As Integer
            Dim KariangleAxis(2) As Integer
            Dim KaripositionerPosition(5) As Integer

            st = 2
            l = 8

            For s = 0 To 5
                Kariangle(s) = GetLong(recieveString, st + l * s) / 100
            Next

            st = 50
            l = 2
            KariSp = "&H" + recieveString.Substring(st, l)

            st = 52
            l = 8

            For s = 0 To 2
                Kariposition(s) = GetLong(recieveString, st + l * s) / 100
            Next

            st = 76
            l = 4
            For s = 0 To 2
                Kariangle_deg(s) = GetInteger(recieveString, st + l * s) / 100
            Next

            With g_RobotKinematic(0, 0)
                .x = Kariposition(0) / 1000
                .y = Kariposition(1) / 1000
                .z = Kariposition(2) / 1000
                .sp = KariSp
                .a = Kariangle_deg(0)
                .b = Kariangle_deg(1)
                .c = Kariangle_deg(2)
                ' If cbtop(True) fails, cbtop(False) is tried. Only when both fail does the method
                ' exit, leaving angles, extra axes and positioner axes unchanged.
                If .cbtop(True) = False Then
                    If .cbtop(False) = False Then
                        Exit Function
                    End If
                End If
                For s = 0 To 5
                    g_RobotPosition(0, s) = CSng(.angle(s))
                Next
            End With
            st = 88
            l = 8
            For s = 0 To 2
                KariangleAxis(s) = GetLong(recieveString, st + l * s) / 100
                g_RobotPosition(0, s + 6) = KariangleAxis(s)
            Next


            st = 112
            l = 8

            ' The three branches perform the same read. An axis would be skipped only for a flag
            ' outside 0-2, which checkSpecialSlide never sets.
            For s = 0 To 5
                If isSpecial(s) = 1 Then
                    KaripositionerPosition(s) = GetLong(recieveString, st + l * s) / 100
                    g_PositionerPosition(0, s) = KaripositionerPosition(s)
                ElseIf isSpecial(s) = 0 Then
                    KaripositionerPosition(s) = GetLong(recieveString, st + l * s) / 100
                    g_PositionerPosition(0, s) = KaripositionerPosition(s)
                ElseIf isSpecial(s) = 2 Then
                    KaripositionerPosition(s) = GetLong(recieveString, st + l * s) / 100
                    g_PositionerPosition(0, s) = KaripositionerPosition(s)
                End If
            Next

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' The string holds four 160-character blocks in the renewPositionCommandA layout, each
    ''' beginning with a 2-hex-character robot number. Block n starts at 160*n, so block 1's sp is
    ''' read at 210.
    ''' </summary>
    Public Function renewPositionCommandB(ByVal recieveString As String)
        Try
            Dim st, l As Integer
            Dim Kariangle(5) As Integer
            Dim KariSp As Integer
            Dim Kariposition(2) As Integer
            Dim Kariangle_deg(2) As Integer
            Dim KariangleAxis(2) As Integer
            Dim KaripositionerPosition(5) As Integer

            Dim st0 As Integer
            Dim KariNum(4) As Integer

            ' All four headers are read before any block is parsed. A string shorter than 482
            ' characters therefore throws here, and no robot is updated.
            For s = 0 To 3
                KariNum(s) = CSng("&H" + recieveString.Substring(s * 160, 2))
            Next

            For n = 0 To 3
                st0 = 160 * n
                ' Only robot numbers 1-4 are parsed. Blocks with 0 or any larger number are
                ' skipped, and the number minus 1 selects the row in the globals.
                If KariNum(n) > 0 And KariNum(n) < 5 Then

                    st = 2
                    l = 8

                    For s = 0 To 5
                        Kariangle(s) = GetLong(recieveString, st0 + st + l * s) / 100
                    Next

                    st = 50
                    l = 2
                    KariSp = "&H" + recieveString.Substring(st0 + st, l)

                    st = 52
                    l = 8

                    For s = 0 To 2
                        Kariposition(s) = GetLong(recieveString, st0 + st + l * s) / 100
                    Next

                    st = 76
                    l = 4
                    For s = 0 To 2
                        Kariangle_deg(s) = GetInteger(recieveString, st0 + st + l * s) / 100
                    Next

                    With g_RobotKinematic(KariNum(n) - 1, 0)
                        .x = Kariposition(0) / 1000
                        .y = Kariposition(1) / 1000
                        .z = Kariposition(2) / 1000
                        .sp = KariSp
                        .a = Kariangle_deg(0)
                        .b = Kariangle_deg(1)
                        .c = Kariangle_deg(2)
                        If .cbtop(True) = False Then
                            If .cbtop(False) = False Then
                                ' Exiting here also abandons every later block in the string.
                                Exit Function
                            End If
                        End If
                        For s = 0 To 5
                            g_RobotPosition(KariNum(n) - 1, s) = CSng(.angle(s))
                        Next

                    End With

                st = 88
                l = 8
                For s = 0 To 2
                    KariangleAxis(s) = GetLong(recieveString, st0 + st + l * s) / 100
                    g_RobotPosition(KariNum(n) - 1, s + 6) = KariangleAxis(s)
                Next

                st = 112
                l = 8

                For s = 0 To 5
                    If isSpecial(s) = 1 Then
                        KaripositionerPosition(s) = GetLong(recieveString, st0 + st + l * s) / 100
                        g_PositionerPosition(KariNum(n) - 1, s) = KaripositionerPosition(s)
                    ElseIf isSpecial(s) = 0 Then
                        KaripositionerPosition(s) = GetLong(recieveString, st0 + st + l * s) / 100
                        g_PositionerPosition(KariNum(n) - 1, s) = KaripositionerPosition(s)
                    ElseIf isSpecial(s) = 2 Then
                        KaripositionerPosition(s) = GetLong(recieveString, st0 + st + l * s) / 100
                        g_PositionerPosition(KariNum(n) - 1, s) = KaripositionerPosition(s)
                    End If
                Next
                End If
            Next n

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Uses the same layout as renewPositionCommandA, but only the extra axes and positioner axes
    ''' of robot 0 are written. The pose is decoded into locals, but g_RobotKinematic and the joint
    ''' angles are not touched.
    ''' </summary>
    Public Function renewPositionCommandC(ByVal recieveString As String)
        Try
            Dim st, l As Integer
            Dim Kariangle(5) As Integer
            Dim KariSp As Integer
            Dim Kariposition(2) As Integer
            Dim Kariangle_deg(2) As Integer
            Dim KariangleAxis(2) As Integer
            Dim KaripositionerPosition(5) As Integer

            st = 2
            l = 8

            For s = 0 To 5
                Kariangle(s) = GetLong(recieveString, st + l * s) / 100
            Next

            st = 50
            l = 2
            KariSp = "&H" + recieveString.Substring(st, l)

            st = 52
            l = 8

            For s = 0 To 2
                Kariposition(s) = GetLong(recieveString, st + l * s) / 100
            Next

            st = 76
            l = 4
            For s = 0 To 2
                Kariangle_deg(s) = GetInteger(recieveString, st + l * s) / 100
            Next

            st = 88
            l = 8
            For s = 0 To 2
                KariangleAxis(s) = GetLong(recieveString, st + l * s) / 100
                g_RobotPosition(0, s + 6) = KariangleAxis(s)
            Next

            st = 112
            l = 8

            For s = 0 To 5
                If isSpecial(s) = 1 Then

                    KaripositionerPosition(s) = GetLong(recieveString, st + l * s) / 100
                    g_PositionerPosition(0, s) = KaripositionerPosition(s)

                ElseIf isSpecial(s) = 0 Then

                    KaripositionerPosition(s) = GetLong(recieveString, st + l * s) / 100
                    g_PositionerPosition(0, s) = KaripositionerPosition(s)

                ElseIf isSpecial(s) = 2 Then

                    KaripositionerPosition(s) = GetLong(recieveString, st + l * s) / 100
                    g_PositionerPosition(0, s) = KaripositionerPosition(s)

                End If
            Next

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' All flags are reset to 0 first, so axes with no matching part end at 0. Only parts with atr
    ''' 2 count, and axis "10" to "15" maps to flags 0 to 5. When several parts name the same axis,
    ''' the last one decides the flag.
    ''' </summary>
    Public Sub checkSpecialSlide()

        For i As Integer = 0 To 5
            isSpecial(i) = 0
        Next

        For Each myPartsInfo As PartsInfo In g_PartsInfo

            If myPartsInfo.atr = 2 Then
                If myPartsInfo.axis = "10" Then

                    isSpecial(0) = 1

                    ' A vec whose Length() is 1 or less marks the axis 2 instead of 1.
                    If myPartsInfo.vec.Length() <= 1 Then
                        isSpecial(0) = 2
                    End If

                End If

                If myPartsInfo.axis = "11" Then

                    isSpecial(1) = 1

                    If myPartsInfo.vec.Length() <= 1 Then
                        isSpecial(1) = 2
                    End If

                End If

                If myPartsInfo.axis = "12" Then

                    isSpecial(2) = 1

                    If myPartsInfo.vec.Length() <= 1 Then
                        isSpecial(2) = 2
                    End If

                End If

                If myPartsInfo.axis = "13" Then

                    isSpecial(3) = 1

                    If myPartsInfo.vec.Length() <= 1 Then
                        isSpecial(3) = 2
                    End If

                End If

                If myPartsInfo.axis = "14" Then

                    isSpecial(4) = 1

                    If myPartsInfo.vec.Length() <= 1 Then
                        isSpecial(4) = 2
                    End If

                End If

                If myPartsInfo.axis = "15" Then

                    isSpecial(5) = 1

                    If myPartsInfo.vec.Length() <= 1 Then
                        isSpecial(5) = 2
                    End If

                End If
            End If

        Next

    End Sub

End Class
