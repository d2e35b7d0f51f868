' Prepares a straight weld-line move between two taught points for automatic job playback.
' preMoveWeldLine reads both points and passes them through setPosByTorch so that each point uses
' the torch of the point after it. It then applies the weld shift, checks configuration flags and
' joint solutions, and fills the shared m_MovPara with fixed-point start, end and per-frame
' increment values plus weaving settings. Every failure path sets m_MovPara.InstTypeID to -1 and
' returns False.
Imports Microsoft.DirectX
Imports System.Math

Partial Friend Class frmAutoJobWindow

    Inherits System.Windows.Forms.Form

    '•ÏêîéQè∆


    'ïœêî(frmAutoJobWindowêÊì™ÇÕpublic)

    Public Sub setPosByTorch(ByVal iNum As Short, ByRef strPos(,) As String)

        ' Rows of strPos hold a pose in columns 0 to 6, with x, y and z at 1000 times the
        ' kinematic units, and the tool indices in columns 16 and 17. Each row except the last is
        ' rewritten in place, so with iNum = 2 only row 0 changes.
        Dim i As Short
        Dim idx1, idx2 As Short

        'Ç‚Ç‡Ç¢
        Dim udpcEdit = g_RobotKinematic(g_RobotGroup, 0)
        ' Pairs row i with row i + 1. A call with iNum below 2 makes no pass at all.
        For i = 0 To iNum - 2
            idx1 = CShort(strPos(i, 16))
            idx2 = CShort(strPos(i, 17))
            ' Column 17 is passed as the first tool index and column 16 as the second, reversed
            ' from the order in which they are read.
            setTool(CShort(0), idx2, idx1)

            udpcEdit.sp = strPos(i, 0)
            udpcEdit.x = CDbl(strPos(i, 1)) / 1000
            udpcEdit.y = CDbl(strPos(i, 2)) / 1000
            udpcEdit.z = CDbl(strPos(i, 3)) / 1000
            udpcEdit.a = strPos(i, 4)
            udpcEdit.b = strPos(i, 5)
            udpcEdit.c = strPos(i, 6)

            ' cbtop runs with row i's own tool selected, before the tool is switched below.
            udpcEdit.cbtop(True)

            ' The tool is switched to the next row's indices before Cptob, so the pose written
            ' back for row i is the one Cptob gives under that next tool.
            idx1 = CShort(strPos(i + 1, 16))
            idx2 = CShort(strPos(i + 1, 17))
            setTool(CShort(0), idx2, idx1)
            frmView.Instance.ChangeRobotTorch(g_RobotGroup, idx2, idx1)
            '----------------------------------------------------------------------------------------------------

            udpcEdit.Cptob()

            strPos(i, 0) = strPos(i, 0)
            ' Coordinates go back to the 1000-times scale they were read in. Columns 16 and 17
            ' then take the next row's tool indices, so the row stays consistent with its new
            ' pose.
            strPos(i, 1) = (udpcEdit.x * 1000)
            strPos(i, 2) = (udpcEdit.y * 1000)
            strPos(i, 3) = (udpcEdit.z * 1000)
            strPos(i, 4) = (udpcEdit.a)
            strPos(i, 5) = (udpcEdit.b)
            strPos(i, 6) = (udpcEdit.c)
            strPos(i, 16) = CStr(idx1)
            strPos(i, 17) = CStr(idx2)

        Next i

    End Sub

    ''' <summary>
    ''' Only while paused, the saved path number and interpolation index are restored, so a resumed
    ''' job continues where it stopped.
    ''' </summary>
    Private Sub checkResume()
        If m_bPause Then
            m_MovPara.weld.pathNum = m_PrevPath
            m_MovPara.weld.HokanIndex = m_PrevHokan
        End If
    End Sub

    ''' <summary>
    ''' PX0 and PX1 select the start and end points through GetAregPos. Each returned array must
    ''' hold at least 18 entries, indices 0 to 17. On success m_MovPara carries everything the frame
    ''' stepper needs, with lNowCount reset to 0.
    ''' </summary>
    Private Function preMoveWeldLine(ByVal PX0 As Integer, ByVal PX1 As Integer) As Boolean

        Dim i As Integer, j As Integer

        Dim strPos0() As String = Nothing
        Dim strPos1() As String = Nothing

        If Not GetAregPos(PX0, strPos0) Then
            m_MovPara.InstTypeID = -1
            Return False
        End If
        If Not GetAregPos(PX1, strPos1) Then
            m_MovPara.InstTypeID = -1
            Return False
        End If

        ' Runs before pathNum is clamped and the weld parameters are looked up, so those use the
        ' restored values.
        checkResume()

        Dim strPos(1, 17) As String
        For i = 0 To 17
            strPos(0, i) = strPos0(i)
            strPos(1, i) = strPos1(i)
        Next i

        setPosByTorch(CShort(2), strPos)

        ' A path number of 0 or below is raised to 1, because the XML lookups below index with
        ' pathNum - 1.
        If m_MovPara.weld.pathNum < 1 Then m_MovPara.weld.pathNum = 1

        m_shiftPara = getWeldPara(m_MovPara.stepNum, m_MovPara.weld.pathNum)

        ' The forward value is kept only on the first interpolation segment, and w_CasBak below
        ' only on the last, so both apply just at the ends of the weld.
        If Not m_MovPara.weld.HokanIndex = 1 Then
            m_shiftPara.w_CasFwd = 0.0!
        End If

        If Not m_MovPara.weld.HokanIndex = m_MovPara.weld.HokanTotal Then
            m_shiftPara.w_CasBak = 0.0!
        End If


        preShiftLine(strPos, m_shiftPara)

        ' Column 0 is a flag byte. Bits &H2, &H4 and &H8 must match between start and end, or the
        ' move is refused with a warning naming the differing bit.
        Dim q(1) As Byte
        For i = 0 To 1
            q(i) = CByte(strPos(i, 0))
            m_MovPara.lPos(i, 0) = CInt(strPos(i, 0))
            m_MovPara.lAng(i, 0) = CInt(strPos(i, 0))
        Next i

        If ((q(0) And &H2) = (q(1) And &H2)) = False Then
            MessageBox.Show(My.Resources.FA_AutoJobWindow_19 + vbCrLf + My.Resources.FA_AutoJobWindow_20, "preMoveLine", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            m_MovPara.InstTypeID = -1
            Return False
        End If
        If ((q(0) And &H4) = (q(1) And &H4)) = False Then
            MessageBox.Show(My.Resources.FA_AutoJobWindow_19 + vbCrLf + My.Resources.FA_AutoJobWindow_21, "preMoveLine", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            m_MovPara.InstTypeID = -1
            Return False
        End If
        If ((q(0) And &H8) = (q(1) And &H8)) = False Then
            MessageBox.Show(My.Resources.FA_AutoJobWindow_19 + vbCrLf + My.Resources.FA_AutoJobWindow_22, "preMoveLine", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            m_MovPara.InstTypeID = -1
            Return False
        End If

        For i = 0 To 1
            m_MovPara.lPos(i, 0) = CInt(strPos(i, 0))
            For j = 1 To 6
                ' Pose values are stored as integers scaled by 100000, for example 12.5 becomes
                ' 1250000.
                m_MovPara.lPos(i, j) = CInt(strPos(i, j) * 100000)
            Next j
        Next i

        With g_RobotKinematic(g_RobotGroup, 0)

            For i = 0 To 1
                .sp = strPos(i, 0)
                .x = CDbl(strPos(i, 1)) / 1000
                .y = CDbl(strPos(i, 2)) / 1000
                .z = CDbl(strPos(i, 3)) / 1000
                .a = CDbl(strPos(i, 4))
                .b = CDbl(strPos(i, 5))
                .c = CDbl(strPos(i, 6))

                ' Both points must give a joint solution. Joint angles are scaled by mc_Long into
                ' lAng, and the end point's angles are also copied into lEndAng.
                If .cbtop(True) Then           '2010/12/02 Ç±Ç±Ç≈ãtâüé’ÇµÇƒÇ¢Ç»Ç¢ÅH
                    For j = 0 To 5
                        m_MovPara.lAng(i, j + 1) = .angle(j) * mc_Long

                        If i = 1 Then m_MovPara.lEndAng(j + 1) = .angle(j) * mc_Long

                    Next j
                Else
                    MessageBox.Show(My.Resources.FA_AutoJobWindow_23 + vbCrLf + My.Resources.FA_AutoJobWindow_24, "preMoveWeldLine", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                    m_MovPara.InstTypeID = -1
                    Return False
                End If
            Next i

        End With

        For i = 0 To 1
            For j = 7 To 15
                ' Columns 7 to 15 are extra axes, scaled by 100000 like the pose.
                m_MovPara.lAng(i, j) = CInt(strPos(i, j) * 100000)
                If i = 1 Then m_MovPara.lEndAng(j) = CInt(strPos(i, j) * 100000)
            Next j
        Next i


        '๖ใ[ๆชฦฦฆ้
        Dim lPosDif(6) As Integer
        Dim lAngDif(15) As Integer

        'งฎMๆชฦฦฆ้
        For i = 1 To 15
            lAngDif(i) = m_MovPara.lAng(1, i) - m_MovPara.lAng(0, i)
        Next i

        For i = 1 To 3
            lPosDif(i) = m_MovPara.lPos(1, i) - m_MovPara.lPos(0, i)
        Next i

        'ๆชฆฦฆ้
        For i = 4 To 6
            lPosDif(i) = (m_MovPara.lPos(1, i) - m_MovPara.lPos(0, i))

            ' At the 100000 scale, 18000000 and 36000000 are 180 and 360 angle units, so each
            ' orientation difference takes the shorter way round. For example, 170 to -170 gives
            ' -34000000, which becomes +2000000.
            If Math.Abs(lPosDif(i)) >= 18000000 Then
                If lPosDif(i) >= 0 Then
                    lPosDif(i) = lPosDif(i) - CInt(36000000)
                ElseIf lPosDif(i) < 0 Then
                    lPosDif(i) = lPosDif(i) + CInt(36000000)
                End If
            End If
        Next i

        Dim sngSpd As Single
        Dim strSpd As String

        sngSpd = g_XmlIO.getWeldAtrbyIndx(0, m_MovPara.stepNum, m_MovPara.weld.pathNum - 1, g_StdPrm.SPD.atr, False)
        ' For example, a stored value of 600 becomes 600 / 60 * 10 = 100.
        sngSpd = sngSpd / 60.0! * 10.0! '0.1mm/s
        m_MovPara.speed = sngSpd

        Dim strAry(1) As Vector3
        '------Xmlëήê¨ 8/25/2010---------------------------------------
        'Pos،Œê1mm∆■@7/2/2010
        strAry(0) = New Vector3(CSng(strPos(0, 1)) + CSng(strPos(0, 7)), CSng(strPos(0, 2)) + CSng(strPos(0, 8)), CSng(strPos(0, 3)) + CSng(strPos(0, 9)))
        ' Each end combines pose x, y and z (columns 1 to 3) with columns 7 to 9 before the
        ' straight-line length is taken.
        strAry(1) = New Vector3(CSng(strPos(1, 1)) + CSng(strPos(1, 7)), CSng(strPos(1, 2)) + CSng(strPos(1, 8)), CSng(strPos(1, 3)) + CSng(strPos(1, 9)))

        '-------------------------------------------------------------
        '--æ»I

        Dim sngLength As Single
        sngLength = Vector3.Length(strAry(1) - strAry(0))

        Dim PosXyz(1, 2) As Single
        If Not (m_cReplayM2.PosiFrame = PosiFrames.motNotExec) Then

            ' When replay frames are active, the path length comes from PosiXyzLine, which also
            ' fills PosXyz with the start and end coordinates used for the sync values below.
            sngLength = m_cReplayM2.PosiXyzLine(strPos, PosXyz) '--08/16/2010 pbPoint=2m

        End If

        '03/30/2010 AddMotReplayPoint2m-----------------------------------------------------
        Dim sngTim As Single
        sngTim = sngLength / sngSpd                               '0.1s
        Dim sngTs As Single
        sngTs = sngTim
        '----------------------------------------------------------------------------------

        Dim sngAngSPd(15) As Single
        For i = 7 To 15
            ' Each extra axis's speed is its unscaled travel divided by the move time. If any axis
            ' exceeds its MaxSpeed, the job is paused and the move is refused.
            sngAngSPd(i) = Math.Abs(lAngDif(i) / 100000 / sngTim)
            If sngAngSPd(i) > g_RegData.MaxSpeed(i) Then
                MessageBox.Show(My.Resources.FA_AutoJobWindow_14 + vbCrLf + CStr(i) + My.Resources.FA_AutoJobWindow_15, "preMoveLine", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                m_bPause = True
                m_MovPara.InstTypeID = -1
                Return False
            End If
        Next i
        ' The frame count is the time times 200 plus 0.99999, then rounded by CInt. For example,
        ' 0.5 gives 100.99999, so 101 frames. It is kept at least 1 so the divisions below never
        ' use 0.
        Dim iFrmCnt As Integer

        '----------------------------------------------------
        iFrmCnt = CInt(sngTs * 200.0# + 0.99999)
        '----------------------------------------------------
        If iFrmCnt = 0 Then iFrmCnt = 1   '03/28/2010-----------
        '-------------------------------------------------------

        '------add ori--------------------------------------------------------------------
        'Ç±Ç±Ç≈ÇlPos0(15)ÇÊÇËë‚éôéñç‡âÒì]économ 10/11/2011
        For i = 1 To 15
            ' Per-frame steps are rounded differences. A nonzero difference that rounds to 0 is
            ' forced to +1 or -1 so the axis still moves, for example 40 over 101 frames gives
            ' 0.396, then 0, then 1. Orientation steps 4 to 6 get no such forcing.
            m_MovPara.addAng(0, i) = CInt(lAngDif(i) / iFrmCnt)

            If lAngDif(i) <> 0 And m_MovPara.addAng(0, i) = 0 Then
                If (lAngDif(i) > 0) Then
                    m_MovPara.addAng(0, i) = 1
                Else
                    m_MovPara.addAng(0, i) = -1
                End If
            End If
        Next i
        For i = 1 To 3
            m_MovPara.addPos(0, i) = CInt(lPosDif(i) / iFrmCnt)

            If lPosDif(i) <> 0 And m_MovPara.addPos(0, i) = 0 Then
                If (lPosDif(i) > 0) Then
                    m_MovPara.addPos(0, i) = 1
                Else
                    m_MovPara.addPos(0, i) = -1
                End If
            End If
        Next i
        For i = 4 To 6
            m_MovPara.addPos(0, i) = CInt(lPosDif(i) / iFrmCnt)
        Next i
        '-------------------------------------------------------------------------------

        Dim lXyzDif(2) As Integer
        ' Without replay frames, all sync values stay 0, so the forcing loop below changes
        ' nothing.
        If Not (m_cReplayM2.PosiFrame = PosiFrames.motNotExec) Then

            For i = 0 To 2
                m_MovPara.SyncXyz(0, i) = CInt(PosXyz(0, i) * 100000)
                lXyzDif(i) = CInt((PosXyz(1, i) - PosXyz(0, i)) * 100000)
                m_MovPara.SyncaddXyz(0, i) = CInt(lXyzDif(i) / iFrmCnt)
                m_MovPara.SyncXyz(1, i) = CInt(PosXyz(1, i) * 100000)
            Next i
        Else

            For i = 0 To 2
                lXyzDif(i) = 0
                m_MovPara.SyncXyz(0, i) = 0
                m_MovPara.SyncaddXyz(0, i) = 0
                m_MovPara.SyncXyz(1, i) = 0
            Next i
        End If

        '0reset addptSync=0Äûtlon-----------------------------------------
        For i = 0 To 2
            If lXyzDif(i) <> 0 And m_MovPara.SyncaddXyz(0, i) = 0 Then
                If (lXyzDif(i) > 0) Then
                    m_MovPara.SyncaddXyz(0, i) = 1
                Else
                    m_MovPara.SyncaddXyz(0, i) = -1
                End If
            End If
        Next i
        '----------------------------------------------------------------------
        m_MovPara.lEndCount = iFrmCnt * m_MoveRatio
        m_MovPara.lNowCount = 0

        For i = 1 To 6
            ' The current joint position is kept as the previous angles for the first frame.
            m_sngPreAng(i) = g_RobotPosition(g_RobotGroup, i - 1)
        Next i

        'CRCI7/8/2011
        'Ç±Ç±Ç≈é©ï™Ç*macro
        Dim macroL1(25) As String
        Dim macroL2(45) As String
        'Ç±Ç±Ç≈é©ï™Ç*macro
        Dim sngWeavFrq, sngWeavAmp, sngWeavIncAng, sngAdvAng As Single

        sngWeavFrq = g_XmlIO.getWeldAtrbyIndx(0, m_MovPara.stepNum, m_MovPara.weld.pathNum - 1, g_StdPrm.W_FRQ.atr, False)

        ' A weaving frequency of 0 turns weaving off. The amplitude, inclination and advance
        ' values are read only when weaving is on.
        If sngWeavFrq = 0 Then
            m_MovPara.weld.bDoWeav = False
        Else
            m_MovPara.weld.bDoWeav = True
            sngWeavAmp = g_XmlIO.getWeldAtrbyIndx(0, m_MovPara.stepNum, m_MovPara.weld.pathNum - 1, g_StdPrm.W_AMP.atr, False)
            sngWeavIncAng = g_XmlIO.getWeldAtrbyIndx(0, m_MovPara.stepNum, m_MovPara.weld.pathNum - 1, g_StdPrm.W_INC.atr, False)
            sngAdvAng = g_XmlIO.getWeldAtrbyIndx(0, m_MovPara.stepNum, m_MovPara.weld.pathNum - 1, g_StdPrm.W_ROT.atr, False)
            sngWeavIncAng = sngWeavIncAng * mc_PAI / 180.0#
            sngAdvAng = sngAdvAng * mc_PAI / 180.0#

            Dim v_OC As Vector3
            ' Half the amplitude is split by the inclination angle between X and Z. For example,
            ' an amplitude of 4 at 90 degrees gives X ≈ 0 and Z = 2.
            v_OC.X = CSng(sngWeavAmp * Cos(sngWeavIncAng) / 2.0#)
            v_OC.Y = 0.0!
            v_OC.Z = CSng(sngWeavAmp * Sin(sngWeavIncAng) / 2.0#)

            Dim v_FA As Vector3

            With g_RobotKinematic(g_RobotGroup, 0)

                For i = 0 To 5
                    ' The kinematic model is reloaded with the robot's present joints, so fax, fay
                    ' and faz describe the current pose rather than the last planned point.
                    .angle(i) = g_RobotPosition(g_RobotGroup, i)
                Next

                .Cptob()                                            '18/11/2010Äûê¨

                v_FA.X = CSng(.fax)
                v_FA.Y = CSng(.fay)
                v_FA.Z = CSng(.faz)

            End With

            Dim sngProductValue As Single
            ' This is the Z component of the cross product of the fa vector with the weave
            ' matrix's o axis. When it is negative, the weave starts to the opposite side.
            sngProductValue = v_FA.X * m_MovPara.weav.mat.oy - v_FA.Y * m_MovPara.weav.mat.ox
            If sngProductValue < 0.0! Then v_OC.X = -v_OC.X

            'Ç≤Ç—Åiebf[gΠ]ei®jΔéwΞo
            Dim v_OD As Vector3
            ' Rotates the offset about Z by the advance angle, leaving Z unchanged.
            v_OD.X = CSng(v_OC.X * Cos(sngAdvAng) - v_OC.Y * Sin(sngAdvAng))
            v_OD.Y = CSng(v_OC.X * Sin(sngAdvAng) + v_OC.Y * Cos(sngAdvAng))
            v_OD.Z = v_OC.Z

            ' Phase step per call is 2π·f·5/1000, for example f = 2 gives about 0.0628 radians.
            m_MovPara.weav.addAng = CSng(2 * mc_PAI * sngWeavFrq * 5.0# / 1000)   '18/11/2010Äû 08/10/2010
            m_MovPara.weav.ampElement = v_OD
        End If

        ' A near-zero move time sets InstTypeID to 0, yet the function still returns True.
        If sngTs < 0.000001 Then m_MovPara.InstTypeID = 0

        Return True
    End Function

    ''' <summary>
    ''' Converts the text to Decimal and writes it with exactly 30 decimal places, so "1.5" becomes
    ''' 1.5 followed by 29 zeros. Text CDec cannot parse raises an exception.
    ''' </summary>
    Private Function getMacroValue(ByRef strVal As String) As String
        Dim valDecimal As Decimal = CDec(strVal)

        Return String.Format("{0:0.000000000000000000000000000000}", valDecimal)

    End Function

End Class
