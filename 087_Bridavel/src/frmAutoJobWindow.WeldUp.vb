' Prepares an upward weld move by filling m_MovPara with start points, joint angles, orientation
' frames and per-tick increments. If a check fails, it marks the move failed by setting
' m_MovPara.InstTypeID to -1 and returning. The two register rows named by the step's weld data
' and the current position are read as strings into strAreg and checked. A weld attribute table is
' then reordered and sign-flipped by the octant of the tool's start angle to give five offset
' points around the first register. Each point is converted to joint angles through
' g_RobotKinematic.cbtop, segment lengths and the upward speed give tick counts, and differences
' divided by those counts become the increments; when m_bPause is set, saved m_PrevPos, m_PrevPath
' and m_PrevLap values replace the first segment so the move resumes where it stopped.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmAutoJobWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs m_JobNumber, m_MovPara.stepNum and m_MovPara.weld.pathNum set beforehand; it writes
    ''' g_RobotKinematic fields as scratch, so afterwards they hold the values of the last point
    ''' converted.
    ''' </summary>
    Private Sub preMoveWeldUp()
        Dim i, j, k As Short
        ' Rows are 0 from ar, 1 from at and 2 the current position. Column 0 goes to .sp, columns
        ' 1 to 3 are X, Y and Z, columns 4 to 6 are a, b and c, and columns 7 to 17 are carried
        ' into lPos and lAng with only scaling.
        Dim strAreg(,) As String = New String(2, 17) {}
        Dim iPosition(1, 9) As Integer
        Dim iAngle(,) As Integer = New Integer(1, 15) {}
        Dim JtempPosit(1) As Positf
        Dim lLengthax, LTXMAG, LTYMAG As Single
        Dim vNALine, vNYLine, vNXLine As Microsoft.DirectX.Vector3
        Dim Jtemp As Positf
        Dim fTBL() As Single
        Dim vUpLine(4) As Microsoft.DirectX.Vector3
        Dim vLine(1) As Microsoft.DirectX.Vector3
        Dim fLengthLine(5) As Single
        Dim fUpwardSpeed, fSeikei, fRate As Single
        Dim lLineTime(5) As Single
        Dim lLineCount(5) As Integer
        Dim vUpLine1(5) As Microsoft.DirectX.Vector3
        Dim fUpTotalTime As Single
        Dim lUpTotalCount As Integer
        Dim lLengthDat(15) As Integer
        Dim lLengthAngDat(6) As Integer
        Dim lLengthAreg(3) As Integer
        Dim NYPRP As Positf
        Dim StrXMLWeld() As String
        Dim strNOAD() As String = New String(23) {}
        Dim stemp() As String = New String(32) {}
        Dim fRXYZ(4) As Single
        Dim JobNumber2 As Integer
        Dim abcd As String
        abcd = ""

        ' The job index, not the job number, keys every later g_XmlIO read.
        JobNumber2 = g_XmlIO.GetJobIndexByNumber(m_JobNumber)
        'Get Argument Register String
        StrXMLWeld = g_XmlIO.GetWeldDataPXByIndex(JobNumber2, m_MovPara.stepNum)

        'Get Current Register Position
        If GetAregPos(StrXMLWeld(0), ar) = False Then
            ' Rejection is signalled only through InstTypeID = -1; fields written before an exit
            ' are not restored.
            m_MovPara.InstTypeID = -1
            Exit Sub
        End If

        If GetAregPos(StrXMLWeld(1), at) = False Then
            m_MovPara.InstTypeID = -1
            Exit Sub
        End If

        ' Each of the three sources must supply at least 18 entries, or the copy loop below throws
        ' IndexOutOfRangeException.
        au = VB6.CopyArray(getStringCurrentPosition())
        For i = 0 To 17
            strAreg(0, i) = ar(i)
            strAreg(1, i) = at(i)
            strAreg(2, i) = au(i)
        Next

        'Check ArcWeld Register
        If strAreg(0, 4) <> strAreg(1, 4) Then
            ' Column 4, the a angle, must be identical as text in both registers, so "90" and
            ' "90.0" count as different here.
            MessageBox.Show("Reg" & StrXMLWeld(0) & StrXMLWeld(1) & Utility.GetResStr("APstr02040"), "preMoveWeldArc", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            m_MovPara.InstTypeID = -1
            Exit Sub
        End If
        'Get Arc Welding Direction
        Dim ax As String
        ' The instruction's Aangle attribute must match the a column of both registers, again
        ' compared as plain text.
        ax = g_XmlIO.GetInstAttribute(JobNumber2, m_MovPara.stepNum, "Aangle")
        If ax <> strAreg(0, 4) Then
            Dim ResMessage As String = My.Resources.ResourceManager.GetString("FA_AutoJobWindow_25")
            MessageBox.Show(ResMessage, "preMoveWeldArc", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            m_MovPara.InstTypeID = -1
            Exit Sub
        End If
        If ax <> strAreg(1, 4) Then
            Dim ResMessage As String = My.Resources.ResourceManager.GetString("FA_AutoJobWindow_26")
            MessageBox.Show(ResMessage, "preMoveWeldArc", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            m_MovPara.InstTypeID = -1
        End If

        m_MovPara.weld.bDoWeav = False

        ' The fax, fay and a fields of g_RobotKinematic are read right after this call, so they
        ' reflect the state it leaves.
        setPosByTorch(2, strAreg)

        ' These are the magnitudes of the approach vector's X and Y parts; LTXMAG is later reused
        ' to hold the register-to-register tick count.
        LTXMAG = Math.Abs(g_RobotKinematic(g_RobotGroup, 0).fax)
        LTYMAG = Math.Abs(g_RobotKinematic(g_RobotGroup, 0).fay)

        Dim _angA As Single 'Start angle
        _angA = g_RobotKinematic(g_RobotGroup, 0).a

        ' Brings the angle into -180 up to (not including) 180 so the octant test below covers every
        ' input; 350 becomes -10 and 180 becomes -180.
        While _angA < -180
            _angA += 360
        End While
        While _angA >= 180
            _angA -= 360
        End While

        ' Buckets the start angle into eight 45 degree octants. Example: -100 gives k = 5.
        If _angA < -135 Then
            k = 4
        ElseIf _angA < -90 Then
            k = 5
        ElseIf _angA < -45 Then
            k = 6
        ElseIf _angA < 0 Then
            k = 7
        ElseIf _angA < 45 Then
            k = 0
        ElseIf _angA < 90 Then
            k = 1
        ElseIf _angA < 135 Then
            k = 2
        ElseIf _angA < 180 Then
            k = 3
        End If

        ' A zero part would make the Single divisions below produce NaN or infinity rather than
        ' throw, so it is rejected first; Or evaluates both sides.
        If LTXMAG = 0 Or LTYMAG = 0 Then
            MessageBox.Show(abcd & Utility.GetResStr("APstr02029"), "preMoveWeldUp", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            m_MovPara.InstTypeID = -1
            Exit Sub
        End If

        ' Each axis is a sign-only unit vector along world X or Y, and the larger approach part
        ' goes into vNXLine. Example: fax = 0.8 and fay = -0.3 give vNXLine (-1, 0, 0) and vNYLine
        ' (0, 1, 0).
        If LTXMAG >= LTYMAG Then
            vNXLine = New Microsoft.DirectX.Vector3(CSng(-g_RobotKinematic(g_RobotGroup, 0).fax / LTXMAG), 0, 0)
            vNYLine = New Microsoft.DirectX.Vector3(0, CSng(-g_RobotKinematic(g_RobotGroup, 0).fay / LTYMAG), 0)
        Else
            vNXLine = New Microsoft.DirectX.Vector3(0, CSng(-g_RobotKinematic(g_RobotGroup, 0).fay / LTYMAG), 0)
            vNYLine = New Microsoft.DirectX.Vector3(CSng(-g_RobotKinematic(g_RobotGroup, 0).fax / LTXMAG), 0, 0)
        End If

        NYPRP.nx = vNYLine.X
        NYPRP.ny = vNYLine.Y
        NYPRP.nz = vNYLine.Z
        NYPRP.ox = vNXLine.X
        NYPRP.oy = vNXLine.Y
        NYPRP.oz = vNXLine.Z

        'AX=NY*OZ-NZ*OY  
        'AY=NZ*OX-NX*OZ  
        'AZ=NX*OY-NY*OX
        NYPRP.ax = NYPRP.ny * NYPRP.oz - NYPRP.nz * NYPRP.oy
        NYPRP.ay = NYPRP.nz * NYPRP.ox - NYPRP.nx * NYPRP.oz
        NYPRP.az = NYPRP.nx * NYPRP.oy - NYPRP.ny * NYPRP.ox

        ' Indexes 0 to TBLCNT are read, and TBLCNT + 1 stays 0. Later code reads up to index 28,
        ' so TBLCNT must be at least 27. An empty attribute becomes 0, but non-numeric text makes
        ' CSng throw.
        ReDim fTBL(g_UpwardPrm.TBLCNT + 1)

        Dim strTBL As String
        For i = 0 To g_UpwardPrm.TBLCNT
            strTBL = g_XmlIO.getWeldAtrbyIndx(JobNumber2, _
                             m_MovPara.stepNum, m_MovPara.weld.pathNum, g_UpwardPrm.gettbl(i).atr, False)
            If strTBL = "" Then
                strTBL = "0"
            End If
            fTBL(i) = CSng(strTBL)
        Next
        ' Before the shift below, groups start at 4, 9, 14, 19 and 24. Templates 3002, 3003 and
        ' 3004 copy the first group's four values into the last three, two or one groups and zero
        ' each copy's fifth slot; 3001 or any other template leaves the table as read. Example:
        ' 3003 copies fTBL(4..7) into 19..22 and 24..27 and zeroes 23 and 28.
        Dim j1, j2, j3, j4, j5 As Integer

        j1 = 4
        j2 = 9
        j3 = 14
        j4 = 19
        j5 = 24
        Select Case CInt(g_XmlIO.GetInstAttribute(JobNumber2, m_MovPara.stepNum, g_DbList.USER_TEMPLATE.atr))
            Case 3002
                For i = 0 To 3
                    fTBL(j3 + i) = fTBL(j1 + i)
                    fTBL(j4 + i) = fTBL(j1 + i)
                    fTBL(j5 + i) = fTBL(j1 + i)
                Next i
                fTBL(j3 + 4) = 0
                fTBL(j4 + 4) = 0
                fTBL(j5 + 4) = 0
            Case 3003
                For i = 0 To 3
                    fTBL(j4 + i) = fTBL(j1 + i)
                    fTBL(j5 + i) = fTBL(j1 + i)
                Next i
                fTBL(j4 + 4) = 0
                fTBL(j5 + 4) = 0
            Case 3004
                For i = 0 To 3
                    fTBL(j5 + i) = fTBL(j1 + i)
                Next i
                fTBL(j5 + 4) = 0
            Case 3001
                'nop
        End Select

        ' Shifting down by one from index 3 drops fTBL(3) and lines each group g up as X, Y and Z
        ' at 3+5g to 5+5g, rotation at 6+5g and timer at 7+5g. The template's zeroed slots thus
        ' become timers.
        For i = 3 To g_UpwardPrm.TBLCNT - 1
            fTBL(i) = fTBL(i + 1)
        Next
        fTBL(g_UpwardPrm.TBLCNT) = 0

        ' Per octant k, values 1, 2, 5 and 6 swap X and Y; then 0, 1, 6 and 7 negate X, and 0 to 3
        ' negate Y. Example: k = 1 turns (2, 5) into (-5, -2), while k = 4 leaves it unchanged;
        ' fSeikei only serves as swap space here.
        For i = 0 To 4
            Select Case k
                Case 1, 2, 5, 6
                    fSeikei = fTBL(3 + i * 5)
                    fTBL(3 + i * 5) = fTBL(4 + i * 5)
                    fTBL(4 + i * 5) = CSng(fSeikei)
            End Select

            Select Case k
                Case 0, 1, 6, 7
                    fTBL(3 + i * 5) = fTBL(3 + i * 5) * (-1.0F)
            End Select

            Select Case k
                Case 0, 1, 2, 3
                    fTBL(4 + i * 5) = fTBL(4 + i * 5) * (-1.0F)

            End Select
        Next

        ' Only the sign of the Z part of this product is used: when it is negative, every group's
        ' rotation is negated.
        vNALine = zmulxv(vNXLine, vNYLine)

        For i = 0 To 4
            fRXYZ(i) = fTBL(6 + i * 5)
            If vNALine.Z < 0 Then fRXYZ(i) = -fRXYZ(i)
        Next

        'start pos
        m_MovPara.lPos(0, 0) = CInt(strAreg(2, 0))
        ' Row 0 of lPos starts from the current position and rows 1 to 5 from the first register;
        ' columns 16 and 17 of rows 1 to 5 come from the second register instead.
        For i = 1 To 5
            m_MovPara.lPos(i, 0) = CInt(strAreg(0, 0))
        Next i
        m_MovPara.lPos(0, 16) = CInt(strAreg(0, 16))
        m_MovPara.lPos(0, 17) = CInt(strAreg(0, 17))
        For i = 1 To 5
            m_MovPara.lPos(i, 16) = CInt(strAreg(1, 16))
            m_MovPara.lPos(i, 17) = CInt(strAreg(1, 17))
        Next i

        'End weld pos
        For i = 1 To 6
            ' Coordinates are stored as integers scaled by 100000, so "12.5" becomes 1250000. Any
            ' value beyond about ±21474.8 exceeds Integer, and CInt throws.
            m_MovPara.lPos(0, i) = CInt(CDbl(strAreg(2, i)) * 100000)
            For j = 1 To 5
                m_MovPara.lPos(j, i) = CInt(CDbl(strAreg(0, i)) * 100000)
            Next j
        Next i

        '===== upward world =====
        For i = 0 To 4
            vUpLine(i).X = fTBL(3 + i * 5)
            vUpLine(i).Y = fTBL(4 + i * 5)
            vUpLine(i).Z = fTBL(5 + i * 5)
            ' Adds each group's offset to the first register's X, Y and Z, making rows 1 to 5 the
            ' five upward points; the rotation then goes onto column 4, the a angle.
            m_MovPara.lPos(i + 1, 1) = CInt(m_MovPara.lPos(i + 1, 1) + vUpLine(i).X * 100000)
            m_MovPara.lPos(i + 1, 2) = CInt(m_MovPara.lPos(i + 1, 2) + vUpLine(i).Y * 100000)
            m_MovPara.lPos(i + 1, 3) = CInt(m_MovPara.lPos(i + 1, 3) + vUpLine(i).Z * 100000)
        Next i
        For i = 0 To 4
            m_MovPara.lPos(i + 1, 4) = CInt(m_MovPara.lPos(i + 1, 4) + fRXYZ(i) * 100000)
        Next i
        '===== Angles =====
        For i = 0 To 1
            For j = 1 To 9
                ' Columns 1 to 6 of these scaled register values feed the register-to-register
                ' position increments further down.
                iPosition(i, j) = CInt(CDbl(strAreg(i, j)) * 100000)
            Next j
        Next i

        'translate pos to baseline
        With g_RobotKinematic(g_RobotGroup, 0)
            ' Rows 0 and 1, the two registers, and row 2, the current position, go through cbtop.
            ' Row 2's joints, scaled by mc_Long, and its frame become the start lAng and noa,
            ' while the other two are kept for the register-to-register increments. X, Y and Z are
            ' divided by 1000 first, and a false cbtop result rejects the move.
            For i = 0 To 2
                .sp = strAreg(i, 0)
                .x = CDbl(strAreg(i, 1) / 1000)
                .y = CDbl(strAreg(i, 2) / 1000)
                .z = CDbl(strAreg(i, 3) / 1000)
                .a = strAreg(i, 4)
                .b = strAreg(i, 5)
                .c = strAreg(i, 6)
                If CBool(.cbtop(True)) Then
                    If i = 0 Then
                        For j = 0 To 5
                            iAngle(i, j + 1) = CInt(.angle(j) * mc_Long)
                        Next j
                        JtempPosit(i).nx = .fnx
                        JtempPosit(i).ox = .fox
                        JtempPosit(i).ax = .fax
                        JtempPosit(i).ny = .fny
                        JtempPosit(i).oy = .foy
                        JtempPosit(i).ay = .fay
                        JtempPosit(i).nz = .fnz
                        JtempPosit(i).oz = .foz
                        JtempPosit(i).az = .faz
                    ElseIf i = 1 Then
                        For j = 0 To 5
                            iAngle(i, j + 1) = CInt(.angle(j) * mc_Long)
                        Next j
                        JtempPosit(i).nx = .fnx
                        JtempPosit(i).ox = .fox
                        JtempPosit(i).ax = .fax
                        JtempPosit(i).ny = .fny
                        JtempPosit(i).oy = .foy
                        JtempPosit(i).ay = .fay
                        JtempPosit(i).nz = .fnz
                        JtempPosit(i).oz = .foz
                        JtempPosit(i).az = .faz
                    ElseIf i = 2 Then
                        m_MovPara.lAng(0, 0) = CInt(.sp)
                        For j = 0 To 5
                            m_MovPara.lAng(0, j + 1) = CInt(.angle(j) * mc_Long)
                        Next j
                        m_MovPara.noa(0).nx = .fnx
                        m_MovPara.noa(0).ox = .fox
                        m_MovPara.noa(0).ax = .fax
                        m_MovPara.noa(0).ny = .fny
                        m_MovPara.noa(0).oy = .foy
                        m_MovPara.noa(0).ay = .fay
                        m_MovPara.noa(0).nz = .fnz
                        m_MovPara.noa(0).oz = .foz
                        m_MovPara.noa(0).az = .faz
                    End If
                Else
                    MessageBox.Show(Utility.GetResStr("APstr02029"), "preMoveWeldUp", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                    m_MovPara.InstTypeID = -1
                    Exit Sub
                End If
            Next i
            ' The five upward points are unscaled the same way, dividing by 100000 and, for X, Y
            ' and Z, also by 1000, then converted into lAng and noa rows 1 to 5.
            For i = 1 To 5
                .sp = m_MovPara.lPos(i, 0)
                .x = m_MovPara.lPos(i, 1) / 100000 / 1000
                .y = m_MovPara.lPos(i, 2) / 100000 / 1000
                .z = m_MovPara.lPos(i, 3) / 100000 / 1000
                .a = m_MovPara.lPos(i, 4) / 100000
                .b = m_MovPara.lPos(i, 5) / 100000
                .c = m_MovPara.lPos(i, 6) / 100000
                If CBool(.cbtop(True)) Then
                    m_MovPara.lAng(i, 0) = CInt(.sp)
                    For j = 0 To 5
                        m_MovPara.lAng(i, j + 1) = CInt(.angle(j) * mc_Long)
                    Next j
                    m_MovPara.noa(i).nx = .fnx
                    m_MovPara.noa(i).ox = .fox
                    m_MovPara.noa(i).ax = .fax
                    m_MovPara.noa(i).ny = .fny
                    m_MovPara.noa(i).oy = .foy
                    m_MovPara.noa(i).ay = .fay
                    m_MovPara.noa(i).nz = .fnz
                    m_MovPara.noa(i).oz = .foz
                    m_MovPara.noa(i).az = .faz
                Else
                    MessageBox.Show(Utility.GetResStr("APstr02029"), "preMoveWeldUp", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                    m_MovPara.InstTypeID = -1
                    Exit Sub
                End If
            Next i
        End With
        ' Columns 10 to 15 take no offset, so all five upward points share the first register's
        ' values.
        For i = 1 To 5
            For j = 10 To 15
                m_MovPara.lAng(i, j) = CInt(CDbl(strAreg(0, j)) * 100000)
            Next j
        Next i
        'Start &End
        For j = 10 To 15
            m_MovPara.lAng(0, j) = CInt(CDbl(strAreg(2, j)) * 100000)
        Next j

        For i = 0 To 1
            For j = 7 To 15
                iAngle(i, j) = CInt(CDbl(strAreg(i, j)) * 100000)
            Next j
        Next i
        For j = 7 To 9
            m_MovPara.lAng(0, j) = CInt(CDbl(strAreg(2, j)) * 100000)
        Next j

        For i = 0 To 4
            ' vUpLine is rebuilt from the same fTBL entries as before, so it holds the same
            ' offsets.
            vUpLine(i) = New Microsoft.DirectX.Vector3(fTBL(3 + i * 5), fTBL(4 + i * 5), fTBL(5 + i * 5))
            For j = 7 To 9
                m_MovPara.lAng(i + 1, j) = CInt(CDbl(strAreg(0, j)) * 100000)
            Next j
        Next i
        For j = 1 To 15
            ' lEndAng is the second register in scaled form, lifted by the first group's offset.
            m_MovPara.lEndAng(j) = CInt(CDbl(strAreg(1, j)) * 100000)
        Next j
        m_MovPara.lEndAng(1) = CInt(m_MovPara.lEndAng(1) + vUpLine(0).X * 100000)
        m_MovPara.lEndAng(2) = CInt(m_MovPara.lEndAng(2) + vUpLine(0).Y * 100000)
        m_MovPara.lEndAng(3) = CInt(m_MovPara.lEndAng(3) + vUpLine(0).Z * 100000)

        ' fLengthLine(0) is the approach segment from the current position to the first upward
        ' point, with both ends taken through calPosWithBase.
        vLine(0) = calPosWithBase(ar)
        vLine(0).X = vLine(0).X + vUpLine(0).X
        vLine(0).Y = vLine(0).Y + vUpLine(0).Y
        vLine(0).Z = vLine(0).Z + vUpLine(0).Z
        vLine(1) = calPosWithBase(au)

        fLengthLine(0) = calLength(vLine(0), vLine(1))
        fLengthLine(0) = fLengthLine(0)

        For i = 0 To 4
            ' Segments 1 to 4 join consecutive offset points, and segment 5 closes from the last
            ' back to the first, matching the wrap in the increment loop below; only offsets are
            ' compared because all these points share the first register's base.
            vUpLine1(i).X = fTBL(3 + i * 5)
            vUpLine1(i).Y = fTBL(4 + i * 5)
            vUpLine1(i).Z = fTBL(5 + i * 5)
        Next i
        fLengthLine(1) = (vUpLine1(1) - vUpLine1(0)).Length()
        fLengthLine(2) = (vUpLine1(2) - vUpLine1(1)).Length()
        fLengthLine(3) = (vUpLine1(3) - vUpLine1(2)).Length()
        fLengthLine(4) = (vUpLine1(4) - vUpLine1(3)).Length()
        fLengthLine(5) = (vUpLine1(4) - vUpLine1(0)).Length()

        fUpwardSpeed = fTBL(2)
        ' The table speed is divided by 60 and multiplied by 10, so 120 gives 20.
        fUpwardSpeed = fUpwardSpeed / 60 * 10

        If fUpwardSpeed = 0 Then
            Dim resString As String = My.Resources.ResourceManager.GetString("FA_AutoJobWindow_18")
            MessageBox.Show(resString, "preMoveWeldUp", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            m_MovPara.InstTypeID = -1
            Exit Sub
        End If

        ' fSeikei is reused as a 0.1 margin: each segment time is length / speed + 0.1, but never
        ' below 0.2. Example: length 3 at speed 20 gives 0.15, so the time becomes 0.2; length 10
        ' gives 0.6.
        fSeikei = 0.1F

        For i = 0 To 5
            fRate = fLengthLine(i) / fUpwardSpeed
            If fRate < 2 * fSeikei Then
                lLineTime(i) = 2 * fSeikei
            Else
                lLineTime(i) = fRate + fSeikei
            End If
        Next i

        For i = 0 To 5
            ' Counts are time × 200 plus 0.99999, rounded to nearest by CInt; for example, 0.6
            ' gives 120.99999, so the count is 121.
            lLineCount(i) = CInt(lLineTime(i) * 200.0 + 0.99999)
            If lLineCount(i) = 0 Then lLineCount(i) = 1
        Next i

        For i = 1 To 6
            ' Segment 0 increments move from row 0 to row 1 of lPos, lAng and noa in lLineCount(0)
            ' equal steps; each angle step is also written to the console.
            m_MovPara.addPos(0, i) = (m_MovPara.lPos(1, i) - m_MovPara.lPos(0, i)) / lLineCount(0)
            m_MovPara.addAng(0, i) = (m_MovPara.lAng(1, i) - m_MovPara.lAng(0, i)) / lLineCount(0)
            System.Console.WriteLine("{0}", m_MovPara.addAng(0, i))
        Next i

        For i = 7 To 15
            m_MovPara.addAng(0, i) = (m_MovPara.lAng(1, i) - m_MovPara.lAng(0, i)) / lLineCount(0)
        Next i

        m_MovPara.addNOA(0).nx = (m_MovPara.noa(1).nx - m_MovPara.noa(0).nx) / lLineCount(0)
        m_MovPara.addNOA(0).ny = (m_MovPara.noa(1).ny - m_MovPara.noa(0).ny) / lLineCount(0)
        m_MovPara.addNOA(0).nz = (m_MovPara.noa(1).nz - m_MovPara.noa(0).nz) / lLineCount(0)

        m_MovPara.addNOA(0).ox = (m_MovPara.noa(1).ox - m_MovPara.noa(0).ox) / lLineCount(0)
        m_MovPara.addNOA(0).oy = (m_MovPara.noa(1).oy - m_MovPara.noa(0).oy) / lLineCount(0)
        m_MovPara.addNOA(0).oz = (m_MovPara.noa(1).oz - m_MovPara.noa(0).oz) / lLineCount(0)

        m_MovPara.addNOA(0).ax = (m_MovPara.noa(1).ax - m_MovPara.noa(0).ax) / lLineCount(0)
        m_MovPara.addNOA(0).ay = (m_MovPara.noa(1).ay - m_MovPara.noa(0).ay) / lLineCount(0)
        m_MovPara.addNOA(0).az = (m_MovPara.noa(1).az - m_MovPara.noa(0).az) / lLineCount(0)
        'setting
        For i = 1 To 5
            ' k no longer holds the octant: it is the target row, i + 1, except that segment 5
            ' returns to row 1, so the five upward points form a closed loop.
            k = i + 1
            If i > 4 Then k = 1
            For j = 1 To 6
                m_MovPara.addPos(i, j) = (m_MovPara.lPos(k, j) - m_MovPara.lPos(i, j)) / lLineCount(i)
                m_MovPara.addAng(i, j) = (m_MovPara.lAng(k, j) - m_MovPara.lAng(i, j)) / lLineCount(i)
            Next j
            For j = 7 To 15
                m_MovPara.addAng(i, j) = (m_MovPara.lAng(k, j) - m_MovPara.lAng(i, j)) / lLineCount(i)
            Next j
            m_MovPara.addNOA(i).nx = (m_MovPara.noa(k).nx - m_MovPara.noa(i).nx) / lLineCount(i)
            m_MovPara.addNOA(i).ny = (m_MovPara.noa(k).ny - m_MovPara.noa(i).ny) / lLineCount(i)
            m_MovPara.addNOA(i).nz = (m_MovPara.noa(k).nz - m_MovPara.noa(i).nz) / lLineCount(i)

            m_MovPara.addNOA(i).ox = (m_MovPara.noa(k).ox - m_MovPara.noa(i).ox) / lLineCount(i)
            m_MovPara.addNOA(i).oy = (m_MovPara.noa(k).oy - m_MovPara.noa(i).oy) / lLineCount(i)
            m_MovPara.addNOA(i).oz = (m_MovPara.noa(k).oz - m_MovPara.noa(i).oz) / lLineCount(i)

            m_MovPara.addNOA(i).ax = (m_MovPara.noa(k).ax - m_MovPara.noa(i).ax) / lLineCount(i)
            m_MovPara.addNOA(i).ay = (m_MovPara.noa(k).ay - m_MovPara.noa(i).ay) / lLineCount(i)
            m_MovPara.addNOA(i).az = (m_MovPara.noa(k).az - m_MovPara.noa(i).az) / lLineCount(i)

            ' Columns 7 to 9 are recomputed and rounded to whole numbers by CInt, replacing the
            ' values just set.
            m_MovPara.addAng(i, 7) = CInt((m_MovPara.lAng(k, 7) - m_MovPara.lAng(i, 7)) / lLineCount(i))
            m_MovPara.addAng(i, 8) = CInt((m_MovPara.lAng(k, 8) - m_MovPara.lAng(i, 8)) / lLineCount(i))
            m_MovPara.addAng(i, 9) = CInt((m_MovPara.lAng(k, 9) - m_MovPara.lAng(i, 9)) / lLineCount(i))
        Next i
        ' This is the register-to-register move, and LTXMAG becomes its tick count at the same 200
        ' per unit of time. Example: length 50 at speed 20 gives 2.5, so 501; a zero length gives
        ' 1.
        vLine(0) = calPosWithBase(ar)
        vLine(1) = calPosWithBase(at)

        lLengthax = calLength(vLine(0), vLine(1))
        LTXMAG = lLengthax / fUpwardSpeed
        LTXMAG = CInt(LTXMAG * 200.0 + 0.99999)
        If lLengthax = 0 Then lLengthax = 1
        ' Scales that count by fTBL(28) over the length; for example, 501 × 100 / 50 gives 1002.
        lUpTotalCount = Math.Abs(LTXMAG * (fTBL(28) / lLengthax))
        If fTBL(28) = 0 Then fTBL(28) = 1
        fUpTotalTime = Math.Abs(lLengthax / fTBL(28))
        For i = 1 To 6
            ' Differences between the two registers' scaled coordinates, joint angles and frames
            ' are divided by LTXMAG below to give straight-line increments from the first register
            ' to the second.
            lLengthAngDat(i) = iPosition(1, i) - iPosition(0, i)
        Next i
        For i = 1 To 15
            lLengthDat(i) = iAngle(1, i) - iAngle(0, i)
        Next i

        Jtemp.nx = JtempPosit(1).nx - JtempPosit(0).nx
        Jtemp.ny = JtempPosit(1).ny - JtempPosit(0).ny
        Jtemp.nz = JtempPosit(1).nz - JtempPosit(0).nz
        Jtemp.ox = JtempPosit(1).ox - JtempPosit(0).ox
        Jtemp.oy = JtempPosit(1).oy - JtempPosit(0).oy
        Jtemp.oz = JtempPosit(1).oz - JtempPosit(0).oz

        Jtemp.ax = JtempPosit(1).ax - JtempPosit(0).ax
        Jtemp.ay = JtempPosit(1).ay - JtempPosit(0).ay
        Jtemp.az = JtempPosit(1).az - JtempPosit(0).az

        For i = 1 To 6
            m_MovPara.weld.movu.addPos(i) = lLengthAngDat(i) / LTXMAG
        Next i
        For i = 1 To 15
            m_MovPara.weld.movu.addAng(i) = lLengthDat(i) / LTXMAG
        Next i

        m_MovPara.weld.movu.addNOA.nx = Jtemp.nx / LTXMAG
        m_MovPara.weld.movu.addNOA.ny = Jtemp.ny / LTXMAG
        m_MovPara.weld.movu.addNOA.nz = Jtemp.nz / LTXMAG
        m_MovPara.weld.movu.addNOA.ox = Jtemp.ox / LTXMAG
        m_MovPara.weld.movu.addNOA.oy = Jtemp.oy / LTXMAG
        m_MovPara.weld.movu.addNOA.oz = Jtemp.oz / LTXMAG
        m_MovPara.weld.movu.addNOA.ax = Jtemp.ax / LTXMAG
        m_MovPara.weld.movu.addNOA.ay = Jtemp.ay / LTXMAG
        m_MovPara.weld.movu.addNOA.az = Jtemp.az / LTXMAG

        m_MovPara.weld.lap = 0
        For i = 0 To 4
            ' Each group's timer value is multiplied by 1000, so 0.5 becomes 500.
            m_MovPara.weld.movu.Timer_Renamed(i) = fTBL(7 + i * 5) * 1000
        Next i
        m_MovPara.weld.movu.lEndCount = lUpTotalCount * m_MoveRatio

        m_MovPara.weld.movu.bStart = False
        ' m_PrevPos(0) is refreshed only on a fresh start, so a resume keeps the count saved
        ' earlier. All counts are multiplied by m_MoveRatio, and the first end count is segment
        ' 0's.
        If m_bPause = False Then m_PrevPos(0) = lLineCount(0) * m_MoveRatio
        m_MovPara.lMidCount(0) = lLineCount(0) * m_MoveRatio
        m_MovPara.lMidCount(1) = lLineCount(1) * m_MoveRatio
        m_MovPara.lMidCount(2) = lLineCount(2) * m_MoveRatio
        m_MovPara.lMidCount(3) = lLineCount(3) * m_MoveRatio
        m_MovPara.lMidCount(4) = lLineCount(4) * m_MoveRatio
        m_MovPara.lMidCount(5) = lLineCount(5) * m_MoveRatio

        m_MovPara.lEndCount = m_MovPara.lMidCount(0)
        If m_bPause Then
            ' When resuming with m_PrevPath = 1, lap 0 adds the saved count minus the new segment
            ' 0 count to the saved total and restores arc time. Any other lap zeroes arc time and
            ' sets the mid, now and end counts to the saved position, with lAng columns 7 and 8 of
            ' row 0 copied from row 1.
            If m_PrevPath = 1 Then
                If m_PrevLap = 0 Then
                    m_TotalTime = CInt(m_PrevTotal + (m_PrevPos(0) - m_MovPara.lMidCount(0)))
                    m_ArcTime = m_PrevArc
                Else
                    m_TotalTime = m_PrevTotal
                    m_ArcTime = 0
                    m_MovPara.lMidCount(0) = CInt(m_PrevPos(0))
                    m_MovPara.lNowCount = CInt(m_PrevPos(0))
                    m_MovPara.lEndCount = CInt(m_PrevPos(0))
                    For j = 0 To 1
                        m_MovPara.lAng(0, j + 7) = m_MovPara.lAng(1, j + 7)
                    Next j
                End If
            Else
                ' Other paths resume on the register-to-register move. Segment 0 takes the movu
                ' increments and end count, and its lPos columns 1 to 6 and lAng columns 7 to 15
                ' come from m_PrevPos.
                For j = 1 To 6
                    m_MovPara.addPos(0, j) = m_MovPara.weld.movu.addPos(j)
                Next j
                For j = 1 To 15
                    m_MovPara.addAng(0, j) = m_MovPara.weld.movu.addAng(j)
                Next j
                m_MovPara.addNOA(0).nx = m_MovPara.weld.movu.addNOA.nx
                m_MovPara.addNOA(0).ny = m_MovPara.weld.movu.addNOA.ny
                m_MovPara.addNOA(0).nz = m_MovPara.weld.movu.addNOA.nz
                m_MovPara.addNOA(0).ox = m_MovPara.weld.movu.addNOA.ox
                m_MovPara.addNOA(0).oy = m_MovPara.weld.movu.addNOA.oy
                m_MovPara.addNOA(0).oz = m_MovPara.weld.movu.addNOA.oz
                m_MovPara.addNOA(0).ax = m_MovPara.weld.movu.addNOA.ax
                m_MovPara.addNOA(0).ay = m_MovPara.weld.movu.addNOA.ay
                m_MovPara.addNOA(0).az = m_MovPara.weld.movu.addNOA.az
                m_MovPara.lEndCount = m_MovPara.weld.movu.lEndCount
                For j = 1 To 6
                    m_MovPara.lPos(0, j) = m_PrevPos(j)
                    m_MovPara.lAng(0, j + 9) = CInt(m_PrevPos(j + 9))
                Next j
                For j = 0 To 2
                    m_MovPara.lAng(0, j + 7) = CInt(m_PrevPos(j + 7))
                Next j
            End If
        Else
            ' A fresh start clears the saved lap.
            m_PrevLap = 0
        End If
    End Sub

End Class
