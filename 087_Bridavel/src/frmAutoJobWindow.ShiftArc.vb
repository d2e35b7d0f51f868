' Shifts a three-point taught arc weld by user offsets and writes the results back into the same
' string pose table and into the weld motion parameters. The three rows are the start, middle and
' end points of the arc. preShiftArc reads each row's position and orientation, fits a circle
' through the three points in a local plane frame, and derives a tangent pose at each point. It
' then builds offset vectors and reoriented poses and passes each one through the shared
' g_RobotKinematic entry to get its angles. Shift amounts, cast offsets and an optional arc-start
' pose are stored in m_MovPara.weld, whose bMoveToBegin flag flips on each full pass, so results
' depend on call order.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.DirectX
Imports Newtonsoft.Json
Imports NPOI.HSSF.UserModel
Imports NPOI.XSSF.UserModel

Partial Friend Class frmAutoJobWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rewrites strPos in place: rows 0 to 2 are the arc points, columns 1 to 3 hold X, Y, Z and
    ''' columns 4 to 6 hold the angles. A para.type of 1 only adds raw offsets, a type below 1 runs
    ''' the full circle-based shift, and any type above 1 changes nothing.
    ''' </summary>
    Public Sub preShiftArc(ByRef strPos(,) As String, ByVal para As ShiftPara)
        Dim i As Short
        Dim strWld1(17), strWld2(17), strWld3(17) As String
        Dim posZY(2), pos1(2), pos2(2), pos3(2) As Vector3
        Dim sign As Short
        Dim length1, length2, length3 As Single
        Dim strd(9) As Single
        Dim angle As Single
        Dim tZY As Vector3
        Dim OCp As Vector3
        Dim dis, Tx, Ty As Single
        Dim angleStart, angleEnd As Single
        Dim angleOx, angleOy As Single
        Dim VecTarget As Positf

        Dim WldPos(2), ArcEndPos(2), DtAWx(2) As Positf
        Dim Pos_(2), vecResult(2) As Vector3
        Dim angle_(2) As Single
        Dim CircleOC(2), CircleOx(2) As Vector3
        Dim Circler As Single
        Dim VecYZ As Vector3
        Dim vecShift(1), vex(2) As Single
        Dim vecArcStart As Vector3
        Dim posT(2) As Positf
        Dim vex_(2) As Vector3
        'Arc焊接
        'For teaching
        If para.type = 1 Then
            ' The Do loop runs for i = 1 and 2 only, so row 0 is left unshifted in this branch;
            ' each value is re-formatted through SetDecDig2 with 11 and 2.
            i = 1
            Do
                strPos(i, 1) = clsCommFunc.SetDecDig2(CDbl(strPos(i, 1)) + para.w_WeldHS, 11, 2)
                strPos(i, 2) = clsCommFunc.SetDecDig2(CDbl(strPos(i, 2)) + para.w_WeldYY, 11, 2)
                strPos(i, 3) = clsCommFunc.SetDecDig2(CDbl(strPos(i, 3)) + para.w_WeldVS, 11, 2)
                strPos(i, 5) = clsCommFunc.SetDecDig2(CDbl(strPos(i, 5)) + para.w_TchInc, 11, 2)
                i = i + 1
            Loop Until i >= 3
        ElseIf para.type <= 1 Then


            For i = 0 To 17
                strWld1(i) = strPos(0, i)
                strWld2(i) = strPos(1, i)
                strWld3(i) = strPos(2, i)
            Next
            ' calPosNOA turns each row into a pose whose n, o and a columns are read below.
            WldPos(0) = calPosNOA(strWld1)
            WldPos(1) = calPosNOA(strWld2)
            WldPos(2) = calPosNOA(strWld3)

            Dim vebaseYy(3) As Vector3
            Dim vebaseZ(3) As Vector3
            Dim vebaseX_(3) As Vector3

            ' vebaseYy is the negated approach vector flattened onto the XY plane and normalised;
            ' it carries w_WeldHS in the offset built later.
            vebaseYy(0).X = -WldPos(0).ax
            vebaseYy(0).Y = -WldPos(0).ay
            vebaseYy(0).Z = 0

            vebaseYy(0) = Vector3.Normalize(vebaseYy(0))

            vebaseYy(1).X = -WldPos(1).ax
            vebaseYy(1).Y = -WldPos(1).ay
            vebaseYy(1).Z = 0

            vebaseYy(1) = Vector3.Normalize(vebaseYy(1))

            vebaseYy(2).X = -WldPos(2).ax
            vebaseYy(2).Y = -WldPos(2).ay
            vebaseYy(2).Z = 0

            vebaseYy(2) = Vector3.Normalize(vebaseYy(2))

            ' vebaseX_ is the full negated approach vector, not normalised, and carries w_WeldYY;
            ' vebaseZ is world up and carries w_WeldVS.
            vebaseX_(0).X = -WldPos(0).ax
            vebaseX_(0).Y = -WldPos(0).ay
            vebaseX_(0).Z = -WldPos(0).az

            vebaseX_(1).X = -WldPos(1).ax
            vebaseX_(1).Y = -WldPos(1).ay
            vebaseX_(1).Z = -WldPos(1).az

            vebaseX_(2).X = -WldPos(2).ax
            vebaseX_(2).Y = -WldPos(2).ay
            vebaseX_(2).Z = -WldPos(2).az

            vebaseZ(0).X = 0
            vebaseZ(0).Y = 0
            vebaseZ(0).Z = 1

            vebaseZ(1).X = 0
            vebaseZ(1).Y = 0
            vebaseZ(1).Z = 1

            vebaseZ(2).X = 0
            vebaseZ(2).Y = 0
            vebaseZ(2).Z = 1


            ' Keeps each point's taught orientation columns; the Try block replaces them after the
            ' teach-angle adjustment.
            For i = 0 To 2
                pos1(i).X = WldPos(i).nx
                pos2(i).X = WldPos(i).ox
                pos3(i).X = WldPos(i).ax
                pos1(i).Y = WldPos(i).ny
                pos2(i).Y = WldPos(i).oy
                pos3(i).Y = WldPos(i).ay
                pos1(i).Z = WldPos(i).nz
                pos2(i).Z = WldPos(i).oz
                pos3(i).Z = WldPos(i).az

            Next

            posZY(0) = calPosWithBase(strWld1)
            posZY(1) = calPosWithBase(strWld2)
            posZY(2) = calPosWithBase(strWld3)
            ' Side lengths of the triangle: length1 runs from point 0 to 1, length2 from 1 to 2,
            ' and length3 from 0 to 2.
            length1 = calLength(posZY(0), posZY(1))
            length2 = calLength(posZY(1), posZY(2))
            length3 = calLength(posZY(0), posZY(2))

            ' Any side under 2.5 marks the arc as unusable, and a zero side exits at once so the
            ' divisions below never see zero.
            If length1 < 2.5 Or length2 < 2.5 Or length3 < 2.5 Then sign = 1
            If length1 = 0 Or length2 = 0 Or length3 = 0 Then Exit Sub
            ' The law of cosines gives the cosine of the angle at point 0, then its sine. This
            ' places point 2 at tZY in a plane frame where point 0 is the origin and point 1 lies
            ' on +X at length1. Example: points (0,0,0), (10,0,0) and (5,5,0) give length1 10,
            ' length3 7.071, cosine 0.7071 and tZY (5,5).
            strd(0) = (length1 ^ 2 + length3 ^ 2 - length2 ^ 2) / (2 * length1 * length3)
            strd(1) = 1 - strd(0) ^ 2
            strd(1) = Math.Sqrt(strd(1))
            tZY.X = length3 * strd(0)
            tZY.Y = length3 * strd(1)
            tZY.Z = 0

            ' The sine comes from a square root, so it is never negative; zero means the three
            ' points are collinear and no circle exists.
            If tZY.Y <= 0 Then sign = 1

            ' OCp is the circumcentre in the plane frame: it lies on x = length1/2 and is
            ' equidistant from the origin and tZY. For the example, y = (25 - 50 + 25)/10 = 0, so
            ' the centre is (5,0) and dis, the radius, is 5.
            OCp.X = length1 / 2
            OCp.Y = (tZY.X ^ 2 - length1 * tZY.X + tZY.Y ^ 2) / (2 * tZY.Y)
            OCp.Z = 0

            dis = OCp.X ^ 2 + OCp.Y ^ 2
            dis = Math.Sqrt(dis)

            ' Radii below 1 or above 3000 are rejected along with the earlier checks; all of them
            ' exit before any output is written.
            If dis > 3000 Or dis < 1 Then sign = 1

            If sign = 1 Then Exit Sub
            ' The three angles around the centre come from zfat2. angleStart turns the centre's
            ' direction by mc_PAI, angleEnd mirrors it, and angleOx uses the offset of point 2
            ' from the centre.
            angle = zfat2(OCp.Y, OCp.X)
            If angle >= 0 Then
                angleStart = -mc_PAI + angle
            Else
                angleStart = mc_PAI + angle
            End If
            angleEnd = -angle
            Tx = tZY.X - OCp.X
            Ty = tZY.Y - OCp.Y
            angleOx = zfat2(Ty, Tx)

            ' VecTarget is the plane frame in base coordinates. n is the unit vector from point 0
            ' to point 1, and o is the part of the point 0 to point 2 vector at right angles to n,
            ' divided by tZY.Y so it has unit length. a is n cross o, the plane normal.
            VecTarget.nx = (posZY(1).X - posZY(0).X) / length1
            VecTarget.ny = (posZY(1).Y - posZY(0).Y) / length1
            VecTarget.nz = (posZY(1).Z - posZY(0).Z) / length1

            VecTarget.ox = -(posZY(0).X - posZY(2).X + tZY.X * VecTarget.nx) / tZY.Y
            VecTarget.oy = -(posZY(0).Y - posZY(2).Y + tZY.X * VecTarget.ny) / tZY.Y

            VecTarget.oz = -(posZY(0).Z - posZY(2).Z + tZY.X * VecTarget.nz) / tZY.Y

            VecTarget.ax = VecTarget.ny * VecTarget.oz - VecTarget.nz * VecTarget.oy

            VecTarget.ay = VecTarget.nz * VecTarget.ox - VecTarget.nx * VecTarget.oz

            VecTarget.az = VecTarget.nx * VecTarget.oy - VecTarget.ny * VecTarget.ox

            angle_(0) = angleStart

            angle_(1) = angleEnd

            angle_(2) = angleOx

            ' Each angle gives a point on the circle of radius dis, and CircleOx is that point's
            ' radius vector from the centre.
            For i = 0 To 2
                CircleOC(i).X = Math.Cos(angle_(i)) * dis + OCp.X
                CircleOC(i).Y = Math.Sin(angle_(i)) * dis + OCp.Y
                CircleOC(i).Z = 0
            Next

            For i = 0 To 2

                CircleOx(i).X = CircleOC(i).X - OCp.X
                CircleOx(i).Y = CircleOC(i).Y - OCp.Y
                CircleOx(i).Z = CircleOC(i).Z - OCp.Z

            Next


            VecYZ.X = 0
            VecYZ.Y = 0
            VecYZ.Z = 1

            For i = 0 To 2

                ' Crossing +Z with the radius vector turns it 90 degrees in the plane, giving the
                ' circle tangent at each point. A zero result is replaced by (1,1,1) so later
                ' steps get a non-zero vector.
                Pos_(i).X = VecYZ.Y * CircleOx(i).Z - VecYZ.Z * CircleOx(i).Y

                Pos_(i).Y = VecYZ.Z * CircleOx(i).X - VecYZ.X * CircleOx(i).Z

                Pos_(i).Z = VecYZ.X * CircleOx(i).Y - VecYZ.Y * CircleOx(i).X

                If Pos_(i).X = 0 And Pos_(i).Y = 0 And Pos_(i).Z = 0 Then

                    Pos_(i).X = 1
                    Pos_(i).Y = 1
                    Pos_(i).Z = 1

                End If

            Next

            For i = 0 To 2

                ' zmulmv with VecTarget maps each tangent into base coordinates, and calMatWeave
                ' then builds a pose from it, overwriting WldPos.
                Pos_(i) = zmulmv(VecTarget, Pos_(i))

            Next

            For i = 0 To 2

                WldPos(i) = calMatWeave(Pos_(i))

            Next

            For i = 0 To 2
                vecResult(i) = New Vector3(para.w_WeldHS, 0, para.w_WeldVS)
            Next

            ' vecShift(0) is the dot product of point 0's taught approach axis with the n axis of
            ' its new pose; when it is positive, the arc-start X offset below is mirrored.
            vecShift(0) = pos3(0).X * WldPos(0).nx + pos3(0).Y * WldPos(0).ny + pos3(0).Z * WldPos(0).nz

            If vecShift(0) > 0 Then
                For i = 0 To 2

                    vecResult(i).X = -vecResult(i).X

                Next
            End If

            ' Each point's final offset is w_WeldHS along vebaseYy, w_WeldYY along vebaseX_ and
            ' w_WeldVS along world Z, and it replaces the values set just above.
            For i = 0 To 2
                vecResult(i) = Vector3.Scale(vebaseYy(i), para.w_WeldHS) + Vector3.Scale(vebaseX_(i), para.w_WeldYY) + Vector3.Scale(vebaseZ(i), para.w_WeldVS)

            Next

            ' Cast offsets are w_CasFwd forward at point 0, nothing at point 1 and w_CasBak
            ' backward at point 2. Only vex_(0) is mapped through zmulmv with point 0's pose;
            ' vex_(2) is added as built.
            vex_(0) = New Vector3(0, para.w_CasFwd, 0)
            vex_(1) = New Vector3(0, 0, 0)
            vex_(2) = New Vector3(0, -para.w_CasBak, 0)

            vex_(0) = zmulmv(WldPos(0), vex_(0))

            ' Arc-start motion is used only when at least one of the three arc-start offsets is
            ' non-zero.
            If para.w_ArcHor = 0 And para.w_ArcFwd = 0 And para.w_ArcVer = 0 Then
                m_MovPara.weld.bUseArcStart = False
            Else
                m_MovPara.weld.bUseArcStart = True
            End If



            ' bMoveToBegin toggles on every full pass. vecArcStart is computed, and the arc-start
            ' pose written at the end, only on the pass that sets the flag to True.
            If m_MovPara.weld.bMoveToBegin = False Then
                vecArcStart = New Vector3(para.w_ArcHor, para.w_ArcFwd, para.w_ArcVer)
                If vecShift(0) > 0 Then vecArcStart.X = -vecArcStart.X

                vecArcStart = zmulmv(WldPos(0), vecArcStart)
                m_MovPara.weld.bMoveToBegin = True
            Else
                m_MovPara.weld.bMoveToBegin = False
            End If

            Try
                Dim strTarget1(17), strTarget2(17), strTarget3(17) As String
                Dim Pose(2) As Positf

                ' Works on copies, so the teach-angle offsets w_TchAdv and w_TchInc, added to
                ' columns 4 and 5, change only the orientation recomputed here and not strWld or
                ' strPos.
                strTarget1 = strWld1.Clone
                strTarget2 = strWld2.Clone
                strTarget3 = strWld3.Clone

                strTarget1(4) = CDbl(strWld1(4)) + para.w_TchAdv
                strTarget2(4) = CDbl(strWld2(4)) + para.w_TchAdv
                strTarget3(4) = CDbl(strWld3(4)) + para.w_TchAdv

                strTarget1(5) = CDbl(strWld1(5)) + para.w_TchInc
                strTarget2(5) = CDbl(strWld2(5)) + para.w_TchInc
                strTarget3(5) = CDbl(strWld3(5)) + para.w_TchInc

                Pose(0) = calPosNOA(strTarget1)
                Pose(1) = calPosNOA(strTarget2)
                Pose(2) = calPosNOA(strTarget3)

                For i = 0 To 2
                    pos1(i).X = Pose(i).nx
                    pos1(i).Y = Pose(i).ny
                    pos1(i).Z = Pose(i).nz

                    pos2(i).X = Pose(i).ox
                    pos2(i).Y = Pose(i).oy
                    pos2(i).Z = Pose(i).oz

                    pos3(i).X = Pose(i).ax
                    pos3(i).Y = Pose(i).ay
                    pos3(i).Z = Pose(i).az

                Next

            Catch ex As Exception

                ' On a failure the message is shown and pos1 to pos3 keep the taught orientation
                ' from above, so the shift still goes ahead.
                MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)

            End Try

            ' The shared kinematic entry for g_RobotGroup serves as a scratch solver. Its position
            ' is the taught point plus vecResult and vex_, and its orientation is the adjusted n,
            ' o, a. After .cvtoe(), its .a, .b and .c are read as the new angles.
            With g_RobotKinematic(g_RobotGroup, 0)

                For i = 0 To 2
                    .fx = CSng(strPos(i, 1)) + vecResult(i).X + vex_(i).X
                    .fy = CSng(strPos(i, 2)) + vecResult(i).Y + vex_(i).Y
                    .fz = CSng(strPos(i, 3)) + vecResult(i).Z + vex_(i).Z

                    .fnx = pos1(i).X
                    .fox = pos2(i).X
                    .fax = pos3(i).X
                    .fny = pos1(i).Y
                    .foy = pos2(i).Y
                    .fay = pos3(i).Y
                    .fnz = pos1(i).Z
                    .foz = pos2(i).Z
                    .faz = pos3(i).Z

                    .cvtoe()

                    ' The stored angle shifts are differences from the taught angles, and
                    ' strShiftPos holds vecResult only, without the cast offset.
                    m_MovPara.weld.strShiftABC(i).X = CSng(.a - CDbl(strPos(i, 4)))
                    m_MovPara.weld.strShiftABC(i).Y = CSng(.b - CDbl(strPos(i, 5)))
                    m_MovPara.weld.strShiftABC(i).Z = CSng(.c - CDbl(strPos(i, 6)))

                    m_MovPara.weld.strShiftPos(i).X = vecResult(i).X
                    m_MovPara.weld.strShiftPos(i).Y = vecResult(i).Y
                    m_MovPara.weld.strShiftPos(i).Z = vecResult(i).Z

                    ' The strPos rows are overwritten with the new pose, unformatted, and the
                    ' caller receives it through ByRef.
                    strPos(i, 1) = .fx
                    strPos(i, 2) = .fy
                    strPos(i, 3) = .fz
                    strPos(i, 4) = .a
                    strPos(i, 5) = .b
                    strPos(i, 6) = .c


                Next
            End With

            m_MovPara.weld.strShiftCas(0).X = vex_(0).X
            m_MovPara.weld.strShiftCas(0).Y = vex_(0).Y
            m_MovPara.weld.strShiftCas(0).Z = vex_(0).Z


            If m_MovPara.weld.bMoveToBegin = True Then
                ' The arc-start pose is the shifted row 0 moved by vecArcStart, with column 0 and
                ' columns 4 to 17 copied unchanged.
                m_MovPara.weld.strArcStartPos(0) = strPos(0, 0)
                m_MovPara.weld.strArcStartPos(1) = CDbl(strPos(0, 1)) + vecArcStart.X
                m_MovPara.weld.strArcStartPos(2) = CDbl(strPos(0, 2)) + vecArcStart.Y
                m_MovPara.weld.strArcStartPos(3) = CDbl(strPos(0, 3)) + vecArcStart.Z
                For i = 4 To 17
                    m_MovPara.weld.strArcStartPos(i) = strPos(0, i)
                Next
                m_MovPara.weld.strShiftArc.X = vecArcStart.X
                m_MovPara.weld.strShiftArc.Y = vecArcStart.Y
                m_MovPara.weld.strShiftArc.Z = vecArcStart.Z
            Else

            End If


        End If
    End Sub

End Class
