' Shifts a pair of taught weld-line positions by weld, torch and CAS offsets, and prepares and
' steps simulated joint moves for the auto-job form. Each position row is a string array with X,
' Y, Z in columns 1–3 and angles in columns 4–6. preShiftLine turns each row into an orientation
' frame with calPosNOA and uses zmulmv to rotate offsets by the weave matrix. It then rebuilds the
' angles through g_RobotKinematic and writes the shifted rows back, keeping every applied shift in
' m_MovPara.weld. preMoveAxesVal fills m_MovPara with fixed-point start, end and per-cycle joint
' increments that actMoveAxesVal later applies to g_RobotPosition.
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.DirectX

Partial Friend Class frmAutoJobWindow
    Inherits System.Windows.Forms.Form
#Region "メンバー定数"

#End Region
#Region "ユーザー定義メンバー変数"

#End Region
#Region "デリゲートメンバー関数"
    ''' <summary>
    ''' Rows 0 and 1 of strPos are the line's start and end points and are rewritten in place. With
    ''' para.type 1 only row 1 gets additive offsets. With any type above 1 nothing changes. With
    ''' other types both rows get width, centripetal, vertical and CAS shifts plus torch advance and
    ''' increment angles.
    ''' </summary>
    Public Sub preShiftLine(ByRef strPos(,) As String, ByVal para As ShiftPara)

        Dim ii As Short, prePosBeginEnd(1) As Vector3, vecN(1) As Vector3, vecO(1) As Vector3, vecA(1) As Vector3
        Dim CurPos(17) As String, PosArc(17) As String, vctY As Vector3, rad As Single, matY As Positf, offst(1) As Vector3
        Dim casrt(1) As Single, teaSpd(1) As Single, poStart(1) As Positf
        Dim rCas As Single, casorg(1) As Vector3, poTmp(1) As Positf, arcpt As Vector3, posArcStart(1) As Positf

        ' The rows are copied first because calPosNOA and calPosWithBase take a single 18-element
        ' row.
        For ii = 0 To 17
            CurPos(ii) = strPos(0, ii)
            PosArc(ii) = strPos(1, ii)
        Next ii
        posArcStart(0) = calPosNOA(CurPos)
        posArcStart(1) = calPosNOA(PosArc)

        ' Each sum is reformatted with SetDecDig2 to width 11 and two decimals before it is stored
        ' back as a string.
        If para.type = 1 Then
            strPos(1, 1) = clsCommFunc.SetDecDig2(CStr(CDbl(strPos(1, 1)) + para.w_WeldHS), 11, 2)
            strPos(1, 2) = clsCommFunc.SetDecDig2(CStr(CDbl(strPos(1, 2)) + para.w_WeldYY), 11, 2)
            strPos(1, 3) = clsCommFunc.SetDecDig2(CStr(CDbl(strPos(1, 3)) + para.w_WeldVS), 11, 2)
            strPos(1, 5) = clsCommFunc.SetDecDig2(CStr(CDbl(strPos(1, 5)) + para.w_TchInc), 11, 2)
            Exit Sub
        ElseIf para.type > 1 Then        'type==3 or 2
            Exit Sub
        End If

        ' A per-point offset frame: nnn is the horizontal projection of the negated approach
        ' vector, ooo is the full negated approach vector, and aaa is world Z.
        Dim nnn(1) As Vector3, ooo(1) As Vector3, aaa(1) As Vector3
        For ii = 0 To 1 '三个轴求出
            nnn(ii).X = -posArcStart(ii).ax
            nnn(ii).Y = -posArcStart(ii).ay
            nnn(ii).Z = 0
            nnn(ii) = Vector3.Normalize(nnn(ii))     '左手系
            ' ooo is not normalized, so w_WeldYY is scaled by the length of the approach vector.
            ooo(ii).X = -posArcStart(ii).ax
            ooo(ii).Y = -posArcStart(ii).ay
            ooo(ii).Z = -posArcStart(ii).az
            aaa(ii).X = 0
            aaa(ii).Y = 0
            aaa(ii).Z = 1
        Next ii
        ' These frame vectors are only a fallback: the Try block below overwrites them with the
        ' advanced orientation unless it throws.
        For ii = 0 To 1
            vecN(ii).X = posArcStart(ii).nx
            vecO(ii).X = posArcStart(ii).ox
            vecA(ii).X = posArcStart(ii).ax
            vecN(ii).Y = posArcStart(ii).ny
            vecO(ii).Y = posArcStart(ii).oy
            vecA(ii).Y = posArcStart(ii).ay
            vecN(ii).Z = posArcStart(ii).nz
            vecO(ii).Z = posArcStart(ii).oz
            vecA(ii).Z = posArcStart(ii).az
        Next ii
        prePosBeginEnd(0) = calPosWithBase(CurPos)
        prePosBeginEnd(1) = calPosWithBase(PosArc)
        vctY.X = prePosBeginEnd(1).X - prePosBeginEnd(0).X
        vctY.Y = prePosBeginEnd(1).Y - prePosBeginEnd(0).Y
        vctY.Z = prePosBeginEnd(1).Z - prePosBeginEnd(0).Z
        ' A zero-length start-to-end vector is replaced by (1,1,1), so calMatWeave always gets a
        ' nonzero direction.
        If vctY.X = 0 And vctY.Y = 0 And vctY.Z = 0 Then
            vctY.X = 1
            vctY.Y = 1
            vctY.Z = 1
        End If
        matY = calMatWeave(vctY)
        m_MovPara.weav.mat = matY

        For ii = 0 To 1
            ' Example: approach (0,-1,0), HS=2, YY=0, VS=1 gives nnn=(0,1,0) and an offset of
            ' (0,2,1).
            offst(ii) = Vector3.Scale(nnn(ii), para.w_WeldHS) + Vector3.Scale(ooo(ii), para.w_WeldYY) + Vector3.Scale(aaa(ii), para.w_WeldVS)  '幅方向＋向心方向＋溶接方向
        Next ii

        ' The forward CAS offset pushes the start point ahead along the line and the back offset
        ' pulls the end point back; both are defined on the weave Y axis before rotation.
        casorg(0) = New Vector3(0, para.w_CasFwd, 0)
        casorg(1) = New Vector3(0, -para.w_CasBak, 0)
        For ii = 0 To 1
            casorg(ii) = zmulmv(matY, casorg(ii))       'CASオフセット量のシフト
        Next ii

        ' The arc-start offset is used only when at least one of its three components is nonzero.
        If (para.w_ArcHor = 0 And para.w_ArcFwd = 0 And para.w_ArcVer = 0) Then
            m_MovPara.weld.bUseArcStart = False
        Else
            m_MovPara.weld.bUseArcStart = True          'アークスタート有
        End If
        ' bMoveToBegin flips on each call. arcpt is computed only on calls that set it True, and
        ' only those calls store strArcStartPos below.
        If m_MovPara.weld.bMoveToBegin = False Then     '起点#の退避移動
            arcpt = New Vector3(para.w_ArcHor, para.w_ArcFwd, para.w_ArcVer)       'アークスタート位置指令
            If casrt(0) > 0 Then
                arcpt.X = -arcpt.X
            End If
            arcpt = zmulmv(matY, arcpt)             '幅方向と溶接方向の制限
            m_MovPara.weld.bMoveToBegin = True      '修正中フラグON
        Else
            m_MovPara.weld.bMoveToBegin = False
        End If

        Try
            Dim CurPosAdv(17) As String, PosArcAdv(17) As String, posBeginEndAdv(1) As Positf
            CurPosAdv = CurPos.Clone()  'アドバンス＆インクリメントシフト
            PosArcAdv = PosArc.Clone()
            ' Torch advance is added to angle column 4 and increment to column 5; the Double sums
            ' are stored into the string arrays by implicit conversion.
            CurPosAdv(4) = CDbl(CurPos(4)) + para.w_TchAdv
            PosArcAdv(4) = CDbl(PosArc(4)) + para.w_TchAdv
            CurPosAdv(5) = CDbl(CurPos(5)) + para.w_TchInc
            PosArcAdv(5) = CDbl(PosArc(5)) + para.w_TchInc
            posBeginEndAdv(0) = calPosNOA(CurPosAdv)
            posBeginEndAdv(1) = calPosNOA(PosArcAdv)
            For ii = 0 To 1
                vecN(ii).X = posBeginEndAdv(ii).nx
                vecN(ii).Y = posBeginEndAdv(ii).ny
                vecN(ii).Z = posBeginEndAdv(ii).nz
                vecO(ii).X = posBeginEndAdv(ii).ox
                vecO(ii).Y = posBeginEndAdv(ii).oy
                vecO(ii).Z = posBeginEndAdv(ii).oz
                vecA(ii).X = posBeginEndAdv(ii).ax
                vecA(ii).Y = posBeginEndAdv(ii).ay
                vecA(ii).Z = posBeginEndAdv(ii).az
            Next ii
        Catch Err As Exception
            ' When this fails, a message box is shown and the orientation falls back to the
            ' unadvanced frame taken from posArcStart.
            MessageBox.Show(Err.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        End Try
        With g_RobotKinematic(g_RobotGroup, 0)
            For ii = 0 To 1
                ' The new position is the taught XYZ plus the frame offset plus the rotated CAS
                ' offset; the orientation comes from the advanced frame.
                .fx = CSng(strPos(ii, 1)) + offst(ii).X + casorg(ii).X             'CAS補正のシフト
                .fy = CSng(strPos(ii, 2)) + offst(ii).Y + casorg(ii).Y
                .fz = CSng(strPos(ii, 3)) + offst(ii).Z + casorg(ii).Z
                .fnx = vecN(ii).X
                .fox = vecO(ii).X
                .fax = vecA(ii).X
                .fny = vecN(ii).Y
                .foy = vecO(ii).Y
                .fay = vecA(ii).Y
                .fnz = vecN(ii).Z
                .foz = vecO(ii).Z
                .faz = vecA(ii).Z
                ' cvtoe converts the n/o/a frame loaded above into the angles read back through
                ' .a, .b and .c.
                .cvtoe()
                ' The angle shift is the recomputed angle minus the taught angle, so it includes
                ' the advance and increment plus any change from the new frame.
                m_MovPara.weld.strShiftABC(ii).X = .a - CDbl(strPos(ii, 4))
                m_MovPara.weld.strShiftABC(ii).Y = .b - CDbl(strPos(ii, 5))
                m_MovPara.weld.strShiftABC(ii).Z = .c - CDbl(strPos(ii, 6))
                m_MovPara.weld.strShiftPos(ii).X = offst(ii).X
                m_MovPara.weld.strShiftPos(ii).Y = offst(ii).Y
                m_MovPara.weld.strShiftPos(ii).Z = offst(ii).Z

                m_MovPara.weld.strShiftCas(ii).X = casorg(ii).X
                m_MovPara.weld.strShiftCas(ii).Y = casorg(ii).Y
                m_MovPara.weld.strShiftCas(ii).Z = casorg(ii).Z

                ' Both rows are overwritten, so a second call shifts already-shifted points again.
                strPos(ii, 1) = .fx
                strPos(ii, 2) = .fy
                strPos(ii, 3) = .fz
                strPos(ii, 4) = .a
                strPos(ii, 5) = .b
                strPos(ii, 6) = .c
            Next ii
        End With

        ' The saved arc-start point is the already-shifted start row with arcpt added to XYZ; the
        ' other columns are copied unchanged.
        If m_MovPara.weld.bMoveToBegin = True Then     '元に戻すための起点#の保存
            m_MovPara.weld.strArcStartPos(0) = strPos(0, 0)
            m_MovPara.weld.strArcStartPos(1) = CDbl(strPos(0, 1)) + arcpt.X
            m_MovPara.weld.strArcStartPos(2) = CDbl(strPos(0, 2)) + arcpt.Y
            m_MovPara.weld.strArcStartPos(3) = CDbl(strPos(0, 3)) + arcpt.Z
            For ii = 4 To 17
                m_MovPara.weld.strArcStartPos(ii) = strPos(0, ii)
            Next ii
            m_MovPara.weld.strShiftArc.X = arcpt.X
            m_MovPara.weld.strShiftArc.Y = arcpt.Y
            m_MovPara.weld.strShiftArc.Z = arcpt.Z
        End If

    End Sub

    ''' <summary>
    ''' Two-argument arctangent. The axis cases are handled directly: (0,0) gives 0, (positive,0)
    ''' gives π/2, (negative,0) gives −π/2, (0,negative) gives π and (0,positive) gives 0. All other
    ''' pairs are narrowed to Single before Atn2.
    ''' </summary>
    Public Function zfat2(ByVal p1 As Double, ByVal p2 As Double) As Double
        Dim pp1 As Single, pp2 As Single
        If p1 = 0 And p2 = 0 Then
            zfat2 = 0
        ElseIf p2 = 0 Then
            If p1 > 0 Then
                zfat2 = mc_PAI / 2
            ElseIf p1 < 0 Then
                zfat2 = -mc_PAI / 2
            End If
        ElseIf p1 = 0 Then
            If p2 < 0 Then
                zfat2 = mc_PAI
            ElseIf p2 > 0 Then
                zfat2 = 0
            End If
        Else
            pp1 = p1
            pp2 = p2
            zfat2 = Atn2(pp1, pp2)
        End If
    End Function

    ''' <summary>
    ''' Returns n·x + o·y + a·z, mapping a vector from the frame's local axes to base axes. For
    ''' example, (0,1,0) returns the o column.
    ''' </summary>
    Public Function zmulmv(ByRef ptr_m1 As Positf, ByRef ptr_v1 As Vector3) As Vector3
        '矩阵乘以矢量'
        With zmulmv
            .X = ptr_m1.nx * ptr_v1.X + ptr_m1.ox * ptr_v1.Y + ptr_m1.ax * ptr_v1.Z
            .Y = ptr_m1.ny * ptr_v1.X + ptr_m1.oy * ptr_v1.Y + ptr_m1.ay * ptr_v1.Z
            .Z = ptr_m1.nz * ptr_v1.X + ptr_m1.oz * ptr_v1.Y + ptr_m1.az * ptr_v1.Z
        End With
    End Function

    ''' <summary>
    ''' Transposed product: each result component is the dot product of the vector with n, o or a,
    ''' which maps a base vector into the frame.
    ''' </summary>
    Private Function zmulvm(ByRef ptr_m1 As Positf, ByRef ptr_v1 As Vector3) As Vector3
        '矩阵乘以矢量'
        With zmulvm
            .X = ptr_m1.nx * ptr_v1.X + ptr_m1.ny * ptr_v1.Y + ptr_m1.nz * ptr_v1.Z
            .Y = ptr_m1.ox * ptr_v1.X + ptr_m1.oy * ptr_v1.Y + ptr_m1.oz * ptr_v1.Z
            .Z = ptr_m1.ax * ptr_v1.X + ptr_m1.ay * ptr_v1.Y + ptr_m1.az * ptr_v1.Z
        End With
    End Function

    ''' <summary>
    ''' Cross product v1 × v2. For example, X × Y gives Z.
    ''' </summary>
    Private Function zmulxv(ByRef ptr_v1 As Vector3, ByRef ptr_v2 As Vector3) As Vector3
        With zmulxv
            .X = ptr_v1.Y * ptr_v2.Z - ptr_v1.Z * ptr_v2.Y
            .Y = ptr_v1.Z * ptr_v2.X - ptr_v1.X * ptr_v2.Z
            .Z = ptr_v1.X * ptr_v2.Y - ptr_v1.Y * ptr_v2.X
        End With
    End Function

    ''' <summary>
    ''' Returns "" for the non-motion commands listed below. Motion commands and any unlisted
    ''' command fall through with bRes and cTool at 0, so they return "0".
    ''' </summary>
    Private Function getTool(ByVal strType As String, ByVal lStep As Integer) As String
        '工具座標番号の取得
        Dim bRes As Short
        Dim cTool As Short
        Dim Index As Integer '2004.05.26

        Select Case strType
            Case "MOVJ", "MOVL", "SEARCH"

                Index = g_XmlIO.GetJobIndexByNumber(m_JobNumber) '2004.05.26

                bRes = 0
                cTool = 0
            Case "GETS", "SET", "CALL", "WELD", "COMMENT", "JUMP", "LABEL", "DOUT", "MOVJVAL"
                getTool = ""
                Exit Function
            Case Else
                'エラー未定義の命令語
        End Select
        If (bRes = 1) Then
            getTool = CStr(2)
        Else
            getTool = CStr(cTool)
        End If
    End Function

    ''' <summary>
    ''' CShort throws on non-numeric text. The tool number is fixed at 0 before the torch and
    ''' torch-data numbers go to setTool and to the view.
    ''' </summary>
    Public Sub setTorch(ByVal strTdm As String, ByVal strTrch As String)
        Dim Tdm As Short
        Dim Trch As Short
        Dim Tool As Short

        Tdm = CShort(strTdm)
        Trch = CShort(strTrch)
        Tool = 0
        setTool(Tool, Trch, Tdm)
        frmView.Instance.ChangeRobotTorch(g_RobotGroup, Trch, Tdm)
    End Sub

    Public Function GetStepNo() As Integer
        GetStepNo = m_StepNo
    End Function
#End Region
#Region "内部用プロシージャ"
    ''' <summary>
    ''' Prepares a joint-value move. Angles are stored as integers in units of 1e-5 so that
    ''' per-cycle increments can be added without accumulating floating error. It always returns
    ''' True; a rejected move is signalled through m_bPause and InstTypeID = -1.
    ''' </summary>
    Private Function preMoveAxesVal() As Boolean
        Dim sp As String
        Dim k As Integer
        Dim j As Integer
        Dim s(15, 17) As String
        Dim secount As Integer
        Dim speed As Single
        Dim tm As Single
        Dim tmMax As Single
        Dim tmRatio As Single
        Dim maxTm As Single
        Dim angles(15) As Integer
        Dim anglesStart(2) As Single
        Dim anglesEnd(2) As Single
        Dim dAngDiv As Single

        '//////////////////////
        'スライドシフトテストのため異常
        Dim fangles(5) As Single

        Dim moveEndPos As Single
        Dim nowPos As Single

        Dim speedArray(15) As Single
        Dim set_speed As Single
        Dim cause_rat As Single


        Dim u(2) As Single
        Dim t(2) As Single
        Dim v(2) As Single
        Dim fu(2) As Single
        Dim ft(2) As Single
        '/////////////////////

        m_MovPara.Initialize()

        Dim AxVal() As Single
        ' Target joint values for the current step come from the job XML; only the first six are
        ' used as targets.
        AxVal = g_XmlIO.GetJValByNumber(m_JobNumber, m_MovPara.stepNum)

        Dim spstrCurPos() As String
        spstrCurPos = CType(getStringCurrentPosition(), String())
        For j = 0 To 17
            s(0, j) = spstrCurPos(j)
        Next

        '現在値の取得
        For j = 0 To 5
            ' Current joint angles are scaled by 100000, so 12.34567 becomes 1234567.
            m_MovPara.lAng(0, j) = CInt(g_RobotPosition(g_RobotGroup, j) * 100000)
        Next j

        '次ポイントの取得（XML登録の場合）

        For j = 0 To 5
            m_MovPara.lAng(1, j) = CInt(AxVal(j) * 100000)
            m_MovPara.lEndAng(j) = CInt(AxVal(j) * 100000)
        Next j

        'X,Y,Z,3指令座標はどうか
        For j = 0 To 1
            ' Columns 7–15 are filled from the current position for both start and end, so their
            ' differences are zero.
            For k = 7 To 15
                m_MovPara.lAng(j, k) = CInt(CDbl(s(0, k)) * 100000)
                m_MovPara.lEndAng(k) = CInt(CDbl(s(0, k)) * 100000)
            Next k
        Next j

        '終了位置と開始位置の差
        For j = 0 To 15
            angles(j) = m_MovPara.lAng(1, j) - m_MovPara.lAng(0, j)
        Next j

        Dim sSpeed As String
        sSpeed = g_XmlIO.GetInstAttribute(g_XmlIO.GetJobIndexByNumber(m_JobNumber), m_MovPara.stepNum, "Speed")


        '2002.02.27
        'ロボット速度をXMLから読み込む
        m_MovPara.speed = sSpeed

        ' Symbolic speeds F1–F4 map to 25, 50, 75 and 100 percent; any other non-numeric text
        ' means 100.
        If IsNumeric(sSpeed) = False Then
            Select Case sSpeed
                Case "F1"
                    sSpeed = "25"
                Case "F2"
                    sSpeed = "50"
                Case "F3"
                    sSpeed = "75"
                Case "F4"
                    sSpeed = "100"
                Case Else
                    sSpeed = "100"
            End Select
        End If
        speed = CSng(sSpeed)

        speed = speed / 100

        '///////////////////////////////2002.04.09/////////////////////////////////////////////////
        '移動にかかる時間を求める

        tmRatio = 0

        ' Each axis's time ratio is its travel divided by its speed-scaled maximum. MaxSpeed is
        ' indexed from 1 and speedArray(0) stays 0. Example: 50 degrees at MaxSpeed 100 and speed
        ' 1.0 gives 5000000/10000000 = 0.5.
        For j = 1 To 15
            '最大角速度
            maxTm = CSng(g_RegData.MaxSpeed(j) * 100000)

            '現在の速度、速さに対する比率からこの軸の速度を求める
            maxTm = maxTm * speed

            speedArray(j) = Math.Abs(angles(j - 1)) / maxTm

        Next


        For j = 0 To 15
            If tmRatio < speedArray(j) Then
                tmRatio = speedArray(j)
            End If
        Next

        Dim const_num As Single

        ' Multiplying by 200 turns the slowest axis's ratio into a cycle count, rounded up (0.5
        ' gives 100 cycles). The count is never less than one, so the division below is safe.
        const_num = tmRatio * 200

        '///////////////////////////////////////////////////////////////////////////////////////////


        secount = CInt(Int(const_num + 0.99999))
        If (secount = 0) Then
            secount = 1
        End If

        For j = 0 To 15
            ' The per-cycle increment is the travel divided by the cycle count. Nonzero travel
            ' that rounds to zero is forced to ±1 so that the axis still moves.
            m_MovPara.addAng(0, j) = CInt(angles(j) / secount)
            If angles(j) <> 0 And m_MovPara.addAng(0, j) = 0 Then
                If angles(j) > 0 Then
                    m_MovPara.addAng(0, j) = 1
                Else
                    m_MovPara.addAng(0, j) = -1
                End If
            End If
        Next

        '周期数を求める
        m_MovPara.lEndCount = CInt(secount * m_MoveRatio)

        ' secount is reused as the axis index. Each increment is converted back (50000·200/100000
        ' = 100) and compared with that axis's maximum; a larger value raises a warning, pauses
        ' the job and marks the instruction invalid.
        For secount = 1 To 15

            dAngDiv = CSng(m_MovPara.addAng(0, secount - 1) * 200 / 100000)
            If Math.Abs(dAngDiv) > g_RegData.MaxSpeed(secount) Then

                MessageBox.Show(Utility.GetResStr("APstr02030"), "preMoveAxes", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                m_bPause = True
                m_MovPara.InstTypeID = -1
                Return True

            End If
        Next

        ' When no axis moves, InstTypeID 0 marks the move as having nothing to do.
        If tmRatio < 0.000001 Then
            m_MovPara.InstTypeID = 0
        End If

        Return True

    End Function

    ''' <summary>
    ''' Advances the first six joints by one cycle. Once lNowCount reaches lEndCount, each joint
    ''' snaps to its exact end value, which removes rounding drift. The counter itself is not
    ''' advanced here.
    ''' </summary>
    Private Function actMoveAxesVal() As Boolean

        '実際の移動プロセス
        Dim j As Short
        Dim angidx(6) As Single

        m_bPause = False

        For j = 0 To 5
            If m_MovPara.lNowCount >= m_MovPara.lEndCount Then
                m_MovPara.lAng(0, j) = m_MovPara.lEndAng(j)
            Else
                ' The increment is scaled by the delay-correction and move ratios and by 50/5
                ' (10). For example, an increment of 50000 with both ratios at 1 adds 500000,
                ' which is 5 after dividing by 100000.
                m_MovPara.lAng(0, j) = CInt(m_MovPara.lAng(0, j) + m_MovPara.addAng(0, j) * m_MovPara.delayCorrectRatio * m_MovPara.moveRatio * 50 / 5)
            End If
            angidx(j) = m_MovPara.lAng(0, j) / 100000.0F
        Next j
        For j = 0 To CShort(5)
            g_RobotPosition(g_RobotGroup, j) = angidx(j)
        Next j
        Return True
    End Function

    ''' <summary>
    ''' Pumps pending window messages and discards any exception raised while doing so.
    ''' </summary>
    Private Sub DoEvent()
        Try
            System.Windows.Forms.Application.DoEvents()
        Catch
            Err.Clear()
        End Try
    End Sub

#End Region
#Region " frmAutoJobWindow.Paint() "
    ''' <summary>
    ''' The flag is set again on every repaint of the form.
    ''' </summary>
    Private Sub frmAutoJobWindow_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        g_DispCtrl.m_AutoJobWindow = True
    End Sub
#End Region
End Class
