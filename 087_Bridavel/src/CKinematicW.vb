''' <summary>
''' Converts a six-joint arm pose between joint angles in degrees (m_Jointi) and a tool pose held
''' two ways: position plus A/B/C angles in degrees (m_Positi) and position plus N/O/A unit vectors
''' (m_Positf). Cptob runs forward: joints to N/O/A, a 90° frame turn in rotPositiveNOA, then cvtoe
''' to A/B/C, storing the posture bits that select a solution branch. Cbtop runs the other way:
''' cetov, then rotNegativeNOA, then checkSelfCollision, then a closed-form solve steered by those
''' bits and by m_JointiPre. Cbtopx solves only J1–J3 for a position and keeps J4–J6 as they are.
''' Link lengths, tool offsets, joint limits and collision bounds all start at zero and must be set
''' through the indexed properties before any solve gives useful results.
''' </summary>
Friend Class CKinematicW
    Const L01 As Short = 0
    Const L02 As Short = 1
    Const L03 As Short = 2
    Const L04 As Short = 3
    Const L05 As Short = 4
    Const L06 As Short = 5
    Const L07 As Short = 6
    Const L08 As Short = 7
    Const L09 As Short = 8
    Const L10 As Short = 9
    Const L11 As Short = 10
    Const L12 As Short = 11

    ''' <summary>
    ''' Pose as position plus A/B/C angles in degrees; isp holds posture bits 1 (J6 negative), 2 (J5
    ''' negative), 4 (wrist behind the J1 axis) and 8 (elbow branch). Cbtop reads this structure and
    ''' cvtoe writes it.
    ''' </summary>
    Private Structure Positi    '位置(int)
        Dim isp As Byte '姿勢データ
        Dim ix!
        Dim iy!
        Dim iz!
        Dim ia!
        Dim ib!
        Dim ic!
    End Structure
    Private m_Positi As Positi
    ''' <summary>
    ''' Wrist point, that is the tool point minus the tool offset and the jiku(4) distance along the
    ''' approach vector. Cptob and Cbtop overwrite it, and wx/wy/wz expose it.
    ''' </summary>
    Private Structure PositWst  '逆運動学計算用のワーク座標系(相対値)
        Dim wx!
        Dim wy!
        Dim wz!
    End Structure
    Private m_PositWst As PositWst

    ''' <summary>
    ''' Pose as position plus the N, O and A direction vectors of the tool frame. This is the
    ''' working form that every solver and both rotate routines read and write.
    ''' </summary>
    Private Structure Positf    '位置(float)
        Dim fsp As Short '姿勢データ
        Dim fx!
        Dim fy!
        Dim fz!
        Dim fnx!
        Dim fny!
        Dim fnz!
        Dim fox!
        Dim foy!
        Dim foz!
        Dim fax!
        Dim fay!
        Dim faz!
    End Structure
    Private m_Positf As Positf

    ''' <summary>
    ''' Fifteen joint slots, indices 0–14. Only indices 0–5 are ever solved, limit-checked or
    ''' converted.
    ''' </summary>
    Private Structure Jointi    '関節(int)
        <VBFixedArray(14)> Public ijoi() As Single
        Public Sub Initialize()
            ReDim ijoi(14)
        End Sub
    End Structure
    ''' <summary>
    ''' Reference for the nearest-solution choice of J4 and J6 in Cbtop. It is written only by the
    ''' angle setter, so it holds the last values set through the indexer, not the last solve
    ''' result.
    ''' </summary>
    Private m_JointiPre As Jointi   '前回の関節
    Private m_Jointi As Jointi      '現在の関節
    ''' <summary>
    ''' Inclusive limits checked by checkRange. ReDim leaves them at 0, so until they are set only
    ''' an all-zero joint set passes.
    ''' </summary>
    Private m_JointiMin As Jointi   '関節可動範囲-min
    Private m_JointiMax As Jointi   '関節可動範囲-max
    ''' <summary>
    ''' Seven slots; checkSelfCollision reads 0 as an inner radius, 1 as an outer radius, 2/3 as one
    ''' open z band and 5/4 as another. With all zeros, any point off the z axis fails the check.
    ''' </summary>
    Private m_SelfCheck(L06) As Single '干渉チェックデータ

    ''' <summary>
    ''' Arm geometry: jiku holds 13 lengths and offsets, of which the solvers read 0–4, 7, 10 and
    ''' 11. toolpr holds the tool offset and rotation.
    ''' </summary>
    Private Structure Linf  '軸情報
        <VBFixedArray(12)> Public jiku() As Single
        Public toolpr As tool
        Public Sub Initialize()
            ReDim jiku(12)
        End Sub
    End Structure
    Private m_Linf As Linf

    ''' <summary>
    ''' Scratch terms for the hand matrix in Cptob; only ta/tb/tc and k1–k7 carry intermediate
    ''' products.
    ''' </summary>
    Private Structure cw_struct
        Dim ta!
        Dim tb!
        Dim tc!
        Dim k1!
        Dim k2!
        Dim k3!
        Dim k4!
        Dim k5!
        Dim k6!
        Dim k7!
    End Structure

    ''' <summary>
    ''' Tool offset along the flange N/O/A axes (ftx/fty/ftz), plus A/B/C rotation angles in degrees
    ''' (fta/ftb/ftc).
    ''' </summary>
    Private Structure tool
        Dim ftx!
        Dim fty!
        Dim ftz!
        Dim fta!
        Dim ftb!
        Dim ftc!
    End Structure

    ''' <summary>
    ''' The arrays inside the structures stay Nothing until Initialize runs ReDim, so every indexer
    ''' would throw without these calls.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        m_JointiPre.Initialize()
        m_Jointi.Initialize()
        m_JointiMin.Initialize()
        m_JointiMax.Initialize()
        m_Linf.Initialize()
    End Sub

    '******************************************************************************************
    '**                       Ｃｐｔｏｂ()                       ***** ＪＫＭ＿１レコード *****
    '******************************************************************************************
    Public Function Cptob() As Boolean

        ' Forward kinematics: reads m_Jointi (degrees) and fills m_Positf, m_PositWst and
        ' m_Positi. Every geometric step returns True; only the fsp posture bits vary with the
        ' input.
        Dim Ctt As Short
        Dim a(L07) As Double
        Dim st As cw_struct

        ' Degrees to radians, e.g. 90° becomes 1.5708.
        For Ctt = L01 To L06
            a(Ctt) = m_Jointi.ijoi(Ctt) * 3.1415926535897 / 180.0 ' 角度→弧度変換
        Next

        ' Slot 6 is J2+J3, the forearm angle from vertical. For example, J2 = 30° and J3 = −10°
        ' give 20° in radians.
        a(L07) = a(L02) + a(L03)  ' ２ + ３
        '・正逆変換のためのデータを作成
        Dim C1 As Double = System.Math.Cos(a(L01))
        Dim C2 As Double = System.Math.Cos(a(L02))
        Dim C23 As Double = System.Math.Cos(a(L07))
        Dim C4 As Double = System.Math.Cos(a(L04))
        Dim C5 As Double = System.Math.Cos(a(L05))
        Dim C6 As Double = System.Math.Cos(a(L06))
        Dim S1 As Double = System.Math.Sin(a(L01))
        Dim S2 As Double = System.Math.Sin(a(L02))
        Dim S23 As Double = System.Math.Sin(a(L07))
        Dim S4 As Double = System.Math.Sin(a(L04))
        Dim S5 As Double = System.Math.Sin(a(L05))
        Dim S6 As Double = System.Math.Sin(a(L06))

        ' 姿勢選択
        If a(L05) >= 0 Then
            ' fsp is rebuilt from scratch on each call: 0 or 2 from the sign of J5, then bits 8, 1
            ' and 4 are ORed in. For example, J5 = −10°, J6 = 20°, elbow above threshold and wkR >
            ' 0 give fsp = 2.
            m_Positf.fsp = 0
        Else
            m_Positf.fsp = 2
        End If
        ' Bit 8 marks J3 lying below minus the angle formed by offsets jiku(3) and jiku(2). Cbtop
        ' compares against the same quantity to pick the matching elbow branch.
        If a(L03) < -mdlFunc.Atn2(m_Linf.jiku(L04), m_Linf.jiku(L03)) Then m_Positf.fsp = m_Positf.fsp Or 8

        '・手先マトリクス(原点:加工origin)計算

        st.k1 = -1.0 * S1 * S4 - C1 * S23 * C4
        ' k1–k7 are shared partial products of the wrist rotation; wkA is the approach vector and
        ' wkN/wkO follow after J6.
        st.k2 = C1 * S4 - S1 * S23 * C4
        st.k3 = -1.0 * S1 * C4 + C1 * S23 * S4
        st.k4 = C1 * C4 + S1 * S23 * S4
        st.k5 = st.k1 * C5 - C1 * C23 * S5
        st.k6 = st.k2 * C5 - S1 * C23 * S5
        st.k7 = -1.0 * C23 * C4 * C5 + S23 * S5
        Dim wkAx As Double = st.k1 * S5 + C1 * C23 * C5
        Dim wkAy As Double = st.k2 * S5 + S1 * C23 * C5
        Dim wkAz As Double = -1.0 * C23 * C4 * S5 - S23 * C5
        ' Bit 1 records a negative J6, which Cbtop later uses to choose the J6 wrap direction.
        If a(L06) < 0 Then m_Positf.fsp = m_Positf.fsp Or 1

        Dim wkNx As Double = st.k5 * C6 + st.k3 * S6
        Dim wkNy As Double = st.k6 * C6 + st.k4 * S6
        Dim wkNz As Double = st.k7 * C6 + C23 * S4 * S6
        Dim wkOx As Double = -1.0 * st.k5 * S6 + st.k3 * C6
        Dim wkOy As Double = -1.0 * st.k6 * S6 + st.k4 * C6
        Dim wkOz As Double = -1.0 * st.k7 * S6 + C23 * S4 * C6

        '・マニュピュレータ用の手先情報

        st.ta = m_Linf.toolpr.fta * 3.1415926535897 / 180.0
        st.tb = m_Linf.toolpr.ftb * 3.1415926535897 / 180.0
        st.tc = m_Linf.toolpr.ftc * 3.1415926535897 / 180.0
        Dim SIN_A As Single = CSng(System.Math.Sin(st.ta))
        Dim COS_A As Single = CSng(System.Math.Cos(st.ta))
        Dim SIN_B As Single = CSng(System.Math.Sin(st.tb))
        Dim COS_B As Single = CSng(System.Math.Cos(st.tb))
        Dim SIN_C As Single = CSng(System.Math.Sin(st.tc))
        Dim COS_C As Single = CSng(System.Math.Cos(st.tc))

        ' Post-multiplies the flange N/O/A by the tool rotation, so m_Positf orientation is that
        ' of the tool. The position below still uses the untooled wkN/wkO/wkA.
        m_Positf.fnx = wkNx * (COS_A * COS_B * COS_C - SIN_A * SIN_C) - wkOx * (SIN_A * COS_B * COS_C + COS_A * SIN_C) - wkAx * SIN_B * COS_C
        m_Positf.fny = wkNy * (COS_A * COS_B * COS_C - SIN_A * SIN_C) - wkOy * (SIN_A * COS_B * COS_C + COS_A * SIN_C) - wkAy * SIN_B * COS_C
        m_Positf.fnz = wkNz * (COS_A * COS_B * COS_C - SIN_A * SIN_C) - wkOz * (SIN_A * COS_B * COS_C + COS_A * SIN_C) - wkAz * SIN_B * COS_C
        m_Positf.fox = wkNx * (COS_A * COS_B * SIN_C + SIN_A * COS_C) - wkOx * (SIN_A * COS_B * SIN_C - COS_A * COS_C) - wkAx * SIN_B * SIN_C
        m_Positf.foy = wkNy * (COS_A * COS_B * SIN_C + SIN_A * COS_C) - wkOy * (SIN_A * COS_B * SIN_C - COS_A * COS_C) - wkAy * SIN_B * SIN_C
        m_Positf.foz = wkNz * (COS_A * COS_B * SIN_C + SIN_A * COS_C) - wkOz * (SIN_A * COS_B * SIN_C - COS_A * COS_C) - wkAz * SIN_B * SIN_C
        m_Positf.fax = wkNx * COS_A * SIN_B - wkOx * SIN_A * SIN_B + wkAx * COS_B
        m_Positf.fay = wkNy * COS_A * SIN_B - wkOy * SIN_A * SIN_B + wkAy * COS_B
        m_Positf.faz = wkNz * COS_A * SIN_B - wkOz * SIN_A * SIN_B + wkAz * COS_B

        ' Radial distance of the wrist from the J1 axis. A negative value means the wrist has
        ' swung behind the base, which sets bit 4 so Cbtop can flip J1 by 180°.
        Dim wkR As Double = m_Linf.jiku(L08) + m_Linf.jiku(L02) * S2 + m_Linf.jiku(L03) * S23 + m_Linf.jiku(L04) * C23
        If wkR < 0.0 Then m_Positf.fsp = m_Positf.fsp Or 4 ' 次の末端リンクと前リンクとの重なりチェック
        m_PositWst.wx = wkR * C1
        m_PositWst.wy = wkR * S1
        m_PositWst.wz = m_Linf.jiku(L01) + m_Linf.jiku(L02) * C2 + m_Linf.jiku(L03) * C23 - m_Linf.jiku(L04) * S23

        ' Tool point = wrist + ftx·N + fty·O + (jiku(4)+ftz)·A, using the flange axes. Cbtop
        ' subtracts exactly these terms to recover the wrist.
        m_Positf.fx = m_PositWst.wx + m_Linf.toolpr.ftx * wkNx + m_Linf.toolpr.fty * wkOx + (m_Linf.jiku(L05) + m_Linf.toolpr.ftz) * wkAx
        m_Positf.fy = m_PositWst.wy + m_Linf.toolpr.ftx * wkNy + m_Linf.toolpr.fty * wkOy + (m_Linf.jiku(L05) + m_Linf.toolpr.ftz) * wkAy
        m_Positf.fz = m_PositWst.wz + m_Linf.toolpr.ftx * wkNz + m_Linf.toolpr.fty * wkOz + (m_Linf.jiku(L05) + m_Linf.toolpr.ftz) * wkAz

        ' The 90° frame turn must happen before cvtoe so that m_Positi is expressed in the turned
        ' frame that Cbtop expects to undo.
        rotPositiveNOA()
        cvtoe()     'm_Positiのデータ変換
        Return True
    End Function

    ''' <summary>
    ''' Converts m_Positf N/O/A into A/B/C degrees in m_Positi. A = direction of A in XY, B =
    ''' arcsin(az), C = roll; it mirrors the formulas in cetov.
    ''' </summary>
    Public Sub cvtoe() 'm_Positfデータをm_Positiデータに変換

        Dim SS_A!, SS_B!, SS_C!, rA!, rB!, rC!, K11!, K12!

        ' When the approach vector is within the tolerance of the z axis, A and C are not
        ' separable. A is fixed to 0 and C is taken from the N and O y-components, which for A = 0
        ' are −sinC and cosC.
        If System.Math.Abs(m_Positf.fax) <= 0.0000873 And
           System.Math.Abs(m_Positf.fay) <= 0.0000873 Then

            rA = 0.0
            K11 = -m_Positf.fny
            rC = mdlFunc.Atn2(K11, m_Positf.foy)
        Else
            rA = mdlFunc.Atn2(m_Positf.fay, m_Positf.fax)
            K11 = -m_Positf.foz
            K12 = -m_Positf.fnz
            rC = mdlFunc.Atn2(K11, K12)
        End If

        ' az slightly outside ±1 from rounding (up to 1.0000873) is snapped to ±1 so that Arcsin
        ' gets a valid argument. Larger values pass through unchanged.
        If 1.0 < m_Positf.faz And m_Positf.faz < 1.0000873 Then
            SS_B = 1.0
        ElseIf -1.0 > m_Positf.faz And m_Positf.faz > -1.0000873 Then
            SS_B = -1.0
        Else
            SS_B = m_Positf.faz
        End If
        rB = CSng(mdlFunc.Arcsin(SS_B))

        SS_A = CSng(rA * 180 / 3.1415926535897)
        SS_B = CSng(rB * 180 / 3.1415926535897)
        SS_C = CSng(rC * 180 / 3.1415926535897)

        ' Position is copied unchanged. Only orientation changes form.
        With m_Positi
            .ix = m_Positf.fx
            .iy = m_Positf.fy
            .iz = m_Positf.fz
            .ia = SS_A
            .ib = SS_B
            .ic = SS_C
        End With
        ' Flags from Cptob are at most 1+2+4+8 = 15, so they fit the Byte field.
        m_Positi.isp = m_Positf.fsp

    End Sub

    '*************************************************************************************************************************
    '**                       Ｃｂｔｏｐ()                       ***** ＪＫＭ＿１レコード ***** ＴＯＯＬ座標による逆運動学 *****
    '*************************************************************************************************************************
    Public Function Cbtop(Optional ByRef bSp As Boolean = False) As Boolean
        ' Inverse kinematics: reads m_Positi and fills m_Jointi. It returns False on collision, on
        ' an unreachable or singular pose, when the wrist lies on the J1 axis, or when a joint is
        ' out of range. On most of these failures m_Jointi is left unchanged. bSp chooses between
        ' the J6-offset rule and nearest-to-previous selection.
        Dim i As Short
        Dim R_TL_X!, R_TL_Y!, R_TL_Z!
        Dim a(L06) As Single
        Dim TA!, TB!, TC!
        Dim wk_nox_r!, wk_noy_r!, wk_noz_r!
        Dim wk_ooy_r!, wk_oox_r!, wk_ooz_r!
        Dim wk_aax_r!, wk_aay_r!, wk_aaz_r!
        Dim FNTLX!, FNTLZ!
        Dim fm_ax!
        Dim fm_xyo!
        Dim fm_j2xp!
        Dim fm_j3s!
        Dim fm_j3c!
        Dim fnx1!
        Dim fny1!
        Dim fnz1!
        Dim fm_j4s!
        Dim fm_j4c!
        Dim SIN_J4!, COS_J4!
        Dim SIN_J5!, COS_J5!
        Dim jnt5!
        Dim jnt_chk As Jointi

        ' Results go into this scratch set first, so a failed solve never half-writes m_Jointi.
        jnt_chk.Initialize()

        ' cetov followed by rotNegativeNOA reverses cvtoe and rotPositiveNOA from Cptob, returning
        ' m_Positf to the solver frame.
        cetov()     'm_Positiデータをm_Positfデータに戻す
        rotNegativeNOA()

        '干渉チェックを行う
        If checkSelfCollision() = False Then Exit Function

        ' J6のオフセットをラジアン変換
        a(L06) = CSng(m_Linf.jiku(L12) * 3.1415926535897 / 180.0)

        '・マニュピュレータ用の手先情報(ﾗｼﾞｱﾝ変換)
        TA = CSng(m_Linf.toolpr.fta * 3.1415926535897 / 180.0)
        ' These tool sines and cosines rebuild the tool rotation matrix so that it can be
        ' multiplied back out of the target orientation.
        TB = CSng(m_Linf.toolpr.ftb * 3.1415926535897 / 180.0)
        TC = CSng(m_Linf.toolpr.ftc * 3.1415926535897 / 180.0)
        Dim SIN_A As Single = CSng(System.Math.Sin(TA))
        Dim COS_A As Single = CSng(System.Math.Cos(TA))
        Dim SIN_B As Single = CSng(System.Math.Sin(TB))
        Dim COS_B As Single = CSng(System.Math.Cos(TB))
        Dim SIN_C As Single = CSng(System.Math.Sin(TC))
        Dim COS_C As Single = CSng(System.Math.Cos(TC))

        ' TA/TB/TC hold the first column of the tool rotation. The target N/O/A multiplied by it
        ' gives the flange N vector (wk_no*_r).
        TA = COS_A * COS_B * COS_C - SIN_A * SIN_C
        TB = COS_A * COS_B * SIN_C + SIN_A * COS_C
        TC = COS_A * SIN_B
        wk_nox_r = m_Positf.fnx * TA + m_Positf.fox * TB + m_Positf.fax * TC
        wk_noy_r = m_Positf.fny * TA + m_Positf.foy * TB + m_Positf.fay * TC
        wk_noz_r = m_Positf.fnz * TA + m_Positf.foz * TB + m_Positf.faz * TC
        ' Second column; the flange O vector's x, y and z land in wk_ooy_r, wk_oox_r and wk_ooz_r
        ' respectively.
        TA = -(SIN_A * COS_B * COS_C + COS_A * SIN_C)
        TB = -(SIN_A * COS_B * SIN_C - COS_A * COS_C)
        TC = -SIN_A * SIN_B
        wk_ooy_r = m_Positf.fnx * TA + m_Positf.fox * TB + m_Positf.fax * TC
        wk_oox_r = m_Positf.fny * TA + m_Positf.foy * TB + m_Positf.fay * TC
        wk_ooz_r = m_Positf.fnz * TA + m_Positf.foz * TB + m_Positf.faz * TC
        ' Third column; gives the flange approach vector wk_aa*_r.
        TA = -SIN_B * COS_C
        TB = -SIN_B * SIN_C
        TC = COS_B
        wk_aax_r = m_Positf.fnx * TA + m_Positf.fox * TB + m_Positf.fax * TC
        wk_aay_r = m_Positf.fny * TA + m_Positf.foy * TB + m_Positf.fay * TC
        wk_aaz_r = m_Positf.fnz * TA + m_Positf.foz * TB + m_Positf.faz * TC

        ' J4→J5オフセット(Z軸)を逆運動学を計算するための点を回転移動させる
        R_TL_X = m_Positf.fx - wk_nox_r * m_Linf.toolpr.ftx - wk_ooy_r * m_Linf.toolpr.fty - wk_aax_r * (m_Linf.toolpr.ftz + m_Linf.jiku(L05))
        ' Wrist = tool point − ftx·N − fty·O − (ftz+jiku(4))·A. This is the inverse of the
        ' position step in Cptob.
        R_TL_Y = m_Positf.fy - wk_noy_r * m_Linf.toolpr.ftx - wk_oox_r * m_Linf.toolpr.fty - wk_aay_r * (m_Linf.toolpr.ftz + m_Linf.jiku(L05))
        R_TL_Z = m_Positf.fz - wk_noz_r * m_Linf.toolpr.ftx - wk_ooz_r * m_Linf.toolpr.fty - wk_aaz_r * (m_Linf.toolpr.ftz + m_Linf.jiku(L05))
        m_PositWst.wx = R_TL_X      '逆運動学計算用のワーク座標系(相対値)
        m_PositWst.wy = R_TL_Y      '逆運動学計算用のワーク座標系(相対値)
        m_PositWst.wz = R_TL_Z      '逆運動学計算用のワーク座標系(相対値)

        '****** 軸角度計算 ***************************************************************************
        'J1 角度計算

        If R_TL_X <> 0 Or R_TL_Y <> 0 Then
            ' Posture bit 4 (wrist behind the axis) makes J1 point away from the wrist, giving the
            ' 180°-flipped solution.
            If (m_Positf.fsp And 4) <> 0 Then        '姿勢←指令
                TA = -R_TL_X : TB = -R_TL_Y
            Else
                TA = R_TL_X : TB = R_TL_Y
            End If
            ' J1 is the direction of the wrist in XY, or of its opposite under bit 4. fm_xyo and
            ' fm_ax are its sine and cosine.
            a(L01) = mdlFunc.Atn2(TB, TA)
            fm_xyo = CSng(System.Math.Sin(a(L01)))
            fm_ax = CSng(System.Math.Cos(a(L01)))

            '****** J2の計算 *****************************************************************************
            FNTLZ = R_TL_Z - m_Linf.jiku(L01)
            ' Law of cosines: the squared distance from the shoulder (jiku(7) out along J1,
            ' jiku(0) up) to the wrist, less the sum of the squared link lengths, divided by
            ' 2·jiku(1)·√(jiku(2)²+jiku(3)²). This gives the cosine of the elbow angle.
            fm_j2xp = CSng((System.Math.Pow(R_TL_X - m_Linf.jiku(L08) * fm_ax, 2.0) +
                              System.Math.Pow(R_TL_Y - m_Linf.jiku(L08) * fm_xyo, 2.0) +
                              System.Math.Pow(R_TL_Z - m_Linf.jiku(L01), 2.0) -
                              (System.Math.Pow(m_Linf.jiku(L02), 2.0) +
                               System.Math.Pow(m_Linf.jiku(L03), 2.0) +
                               System.Math.Pow(m_Linf.jiku(L04), 2.0))) /
                              (System.Math.Sqrt(System.Math.Pow(m_Linf.jiku(L03), 2.0) +
                              System.Math.Pow(m_Linf.jiku(L04), 2.0)) * m_Linf.jiku(L02) * 2.0))
            ' Values past ±1 by under 0.0000873 are treated as full stretch (0) or full fold (π).
            ' Anything further out is unreachable and the function returns False.
            If fm_j2xp >= 1 Then
                If fm_j2xp < 1.0000873 Then
                    a(L03) = 0
                Else
                    Exit Function
                End If
            ElseIf fm_j2xp < -1 Then
                If fm_j2xp > -1.0000873 Then
                    a(L03) = CSng(3.1415926535897)
                Else
                    Exit Function
                End If
            Else
                a(L03) = CSng(mdlFunc.Arccos(fm_j2xp))
            End If

            ' Bit 8 picks the other elbow solution. Subtracting the offset angle then turns the
            ' geometric elbow angle into the J3 reading used by Cptob.
            If (m_Positf.fsp And 8) <> 0 Then a(L03) = -a(L03)
            a(L03) = a(L03) - mdlFunc.Atn2(m_Linf.jiku(L04), m_Linf.jiku(L03))

            '****** J3,J4の計算 ******************************************************************************
            a(L04) = CSng(System.Math.Cos(a(L03)))
            ' a(L04) and a(L05) are borrowed here as cos J3 and sin J3 before they receive J4 and
            ' J5.
            a(L05) = CSng(System.Math.Sin(a(L03)))
            ' fm_j3c/fm_j3s are the forearm's reach along and across the upper-arm direction.
            ' FNTLX/FNTLZ are the wrist's horizontal and vertical offsets from the shoulder, and
            ' J2 follows from their angle.
            fm_j3c = m_Linf.jiku(L03) * a(L04) - m_Linf.jiku(L04) * a(L05) + m_Linf.jiku(L02)
            fm_j3s = m_Linf.jiku(L03) * a(L05) + m_Linf.jiku(L04) * a(L04)
            FNTLX = R_TL_X * fm_ax + R_TL_Y * fm_xyo - m_Linf.jiku(L08)
            TB = FNTLX * fm_j3c - FNTLZ * fm_j3s
            TA = fm_j3c * FNTLZ + fm_j3s * FNTLX
            a(L02) = mdlFunc.Atn2(TB, TA)
            '------------------------------------------------------------------------------------------------
            TA = a(L03) + a(L02)
            ' fm_j4s holds cos(J2+J3) and fm_j4c holds sin(J2+J3).
            fm_j4s = CSng(System.Math.Cos(TA))
            fm_j4c = CSng(System.Math.Sin(TA))
            ' FNTLZ becomes the component of the approach vector along the forearm axis, which is
            ' cos J5.
            TA = fm_ax * wk_aax_r + fm_xyo * wk_aay_r
            FNTLZ = TA * fm_j4s - wk_aaz_r * fm_j4c
            a(L05) = CSng(mdlFunc.Arccos(FNTLZ))

            ' A J5 near zero lines up the J4 and J6 axes, so J4 and J6 cannot be separated and the
            ' solve is refused.
            If a(L05) < 0.0000873 Then   'J5軸の角度が小さすぎる為エラー
                Exit Function
            End If

            ' Arccos gives J5 ≥ 0; posture bit 2 selects the mirrored wrist with negative J5.
            If (m_Positf.fsp And 2) <> 0 Then a(L05) = -a(L05)

            SIN_J5 = CSng(System.Math.Sin(a(L05)))
            COS_J5 = CSng(System.Math.Cos(a(L05)))
            TA = wk_aaz_r * fm_j4s + TA * fm_j4c
            TB = wk_aay_r * fm_ax - wk_aax_r * fm_xyo
            ' Flipping one atan2 argument by the sign of J5 keeps J4 consistent with the chosen
            ' wrist branch.
            If SIN_J5 >= 0 Then
                TA = -TA
            Else
                TB = -TB
            End If
            a(L04) = mdlFunc.Atn2(TB, TA)

            SIN_J4 = CSng(System.Math.Sin(a(L04)))
            COS_J4 = CSng(System.Math.Cos(a(L04)))
            ' fnx1–fnz1 form the flange N direction for J6 = 0 given J1–J5. J6 is the angle of the
            ' target N about the approach axis relative to it.
            fnx1 = (-fm_xyo * SIN_J4 - fm_ax * fm_j4c * COS_J4) * COS_J5 - fm_ax * fm_j4s * SIN_J5
            fny1 = (fm_ax * SIN_J4 - fm_xyo * fm_j4c * COS_J4) * COS_J5 - fm_xyo * fm_j4s * SIN_J5
            fnz1 = -fm_j4s * COS_J4 * COS_J5 + fm_j4c * SIN_J5
            TA = wk_nox_r * (-fm_xyo * COS_J4 + fm_ax * fm_j4c * SIN_J4) + wk_noy_r * (fm_ax * COS_J4 + fm_xyo * fm_j4c * SIN_J4) + wk_noz_r * fm_j4s * SIN_J4
            TB = wk_nox_r * fnx1 + wk_noy_r * fny1 + wk_noz_r * fnz1
            jnt5 = mdlFunc.Atn2(TA, TB)

            '-----------------------------------------------------

            If bSp = True Then
                'J6(軸)の値の最適化
                Dim sp As Short = m_Positf.fsp And 1
                ' With bSp, a(L06) still holds the jiku(11) offset in radians. A J6 that falls
                ' beyond the offset by a full turn is shifted 2π toward the side given by posture
                ' bit 1, unless it is within the tolerance of zero.
                If sp = 0 And jnt5 < a(L06) - 6.2831853071794 Then
                    If System.Math.Abs(jnt5) < 0.0000873 Then
                        a(L06) = jnt5
                    Else
                        a(L06) = CSng(jnt5 + 6.2831853071794)
                    End If

                ElseIf sp = 1 And jnt5 > 6.2831853071794 - a(L06) Then
                    If System.Math.Abs(jnt5) < 0.0000873 Then
                        a(L06) = jnt5
                    Else
                        a(L06) = CSng(jnt5 - 6.2831853071794)
                    End If
                Else
                    a(L06) = jnt5
                End If
                '--------
            Else
                a(L06) = jnt5 '条件無しならそのままの値を代入
            End If

            '******** ラジアンを角度(°)に変換 ******
            For i = L01 To L06
                ' Radians back to degrees for all six joints.
                jnt_chk.ijoi(i) = CSng(a(i) * 180 / 3.1415926535897)
            Next i

            If bSp = False Then
                '******************************** 軸角度最適化計算 ********************************
                'J4, J6 軸のうち最も現在値に近い解をとる。
                ' J4
                FNTLZ = jnt_chk.ijoi(L04)
                ' Tries J4 + 360·i for i = −2..2 and keeps the one closest to the previous J4. For
                ' example, raw −170 with previous 185 gives distances 1075, 715, 355, 5 and 365,
                ' so 190 is chosen. Starting at 720 means a candidate 720° or more away is never
                ' taken.
                fnx1 = 720
                For i = -2 To 2
                    fny1 = System.Math.Abs(FNTLZ + 360 * i - m_JointiPre.ijoi(L04))
                    If fny1 < fnx1 Then
                        fnx1 = fny1
                        jnt_chk.ijoi(L04) = FNTLZ + 360 * i
                    End If
                Next

                ' J6
                FNTLZ = jnt_chk.ijoi(L04) + jnt_chk.ijoi(L06)
                ' J6 is wrapped so that J4+J6, not J6 alone, stays closest to the previous sum.
                ' For example, J4 = 190, raw J6 = 170 and a previous sum of 0 pick i = −1, so J6 =
                ' −190.
                fm_j3s = jnt_chk.ijoi(L06)
                fnx1 = 720
                For i = -2 To 2
                    fny1 = System.Math.Abs(FNTLZ + 360 * i - (m_JointiPre.ijoi(L04) + m_JointiPre.ijoi(L06)))
                    If fny1 < fnx1 Then
                        fnx1 = fny1
                        jnt_chk.ijoi(L06) = fm_j3s + 360 * i
                    End If
                Next
            End If
            '******************************** 軸角度最適化計算 ********************************

            For i = L01 To L06
                ' Commit only after a full solution exists; checkRange below still reads these
                ' committed values.
                m_Jointi.ijoi(i) = jnt_chk.ijoi(i)  '各軸角度
            Next

            ' The isp bit 1 is refreshed from the final J6 sign (&HFE clears it), so a later
            ' Cptob/Cbtop pair keeps the same J6 branch.
            If m_Jointi.ijoi(L06) >= 0.0 Then
                m_Positi.isp = m_Positi.isp And &HFE
            Else
                m_Positi.isp = m_Positi.isp Or 1
            End If

            ' The result is True only when all six joints lie within min/max inclusive; m_Jointi
            ' has already been updated even when this returns False.
            Cbtop = checkRange()    '可動範囲内のときtrue
        End If

    End Function

    '***********************************************************************************************
    '**                       Ｃｅｔｏｖ()                       ***** ＪＫＭ＿１レコード *****
    '***********************************************************************************************
    '整数値をFLOAT型に戻す
    Public Sub cetov()

        ' Rebuilds N/O/A from A/B/C degrees; posture bits and position are copied unchanged.
        m_Positf.fsp = m_Positi.isp
        m_Positf.fx = m_Positi.ix
        m_Positf.fy = m_Positi.iy
        m_Positf.fz = m_Positi.iz
        Dim SIN_A!, COS_A!
        Dim a As Single = CSng(m_Positi.ia * 3.1415926535897 / 180.0)
        Dim SIN_B!, COS_B!
        Dim b As Single = CSng(m_Positi.ib * 3.1415926535897 / 180.0)
        Dim SIN_C!, COS_C!
        Dim c As Single = CSng(m_Positi.ic * 3.1415926535897 / 180.0)
        ' Sines and cosines within 0.0000873 of zero are forced to exact 0, so poses at multiples
        ' of 90° produce clean axis-aligned vectors.
        COS_A = CSng(System.Math.Cos(a)) : If System.Math.Abs(COS_A) <= 0.0000873 Then COS_A = 0.0
        SIN_A = CSng(System.Math.Sin(a)) : If System.Math.Abs(SIN_A) <= 0.0000873 Then SIN_A = 0.0
        COS_B = CSng(System.Math.Cos(b)) : If System.Math.Abs(COS_B) <= 0.0000873 Then COS_B = 0.0
        SIN_B = CSng(System.Math.Sin(b)) : If System.Math.Abs(SIN_B) <= 0.0000873 Then SIN_B = 0.0
        COS_C = CSng(System.Math.Cos(c)) : If System.Math.Abs(COS_C) <= 0.0000873 Then COS_C = 0.0
        SIN_C = CSng(System.Math.Sin(c)) : If System.Math.Abs(SIN_C) <= 0.0000873 Then SIN_C = 0.0
        ' A = cosA·cosB, sinA·cosB, sinB, which is the form that cvtoe's atan2 and arcsin invert.
        m_Positf.fnx = COS_A * SIN_B * COS_C + SIN_A * SIN_C    ' ( COS(A)*SIN(B)*COS(C)+SIN(A)*SIN(C) )
        m_Positf.fny = SIN_A * SIN_B * COS_C - COS_A * SIN_C   ' ( SIN(A)*SIN(B)*COS(C)-COS(A)*SIN(C) )
        m_Positf.fnz = -COS_B * COS_C         ' (-COS(B)*COS(C) )
        m_Positf.fox = COS_A * SIN_B * SIN_C - SIN_A * COS_C    ' ( COS(A)*SIN(B)*SIN(C)-SIN(A)*COS(C) )
        m_Positf.foy = SIN_A * SIN_B * SIN_C + COS_A * COS_C          ' ( SIN(A)*SIN(B)*SIN(C)+COS(A)*COS(C) )
        m_Positf.foz = -COS_B * SIN_C              ' (-COS(B)*SIN(C) )
        m_Positf.fax = COS_A * COS_B          ' ( COS(A)*COS(B) )
        m_Positf.fay = SIN_A * COS_B      ' ( SIN(A)*COS(B) )
        m_Positf.faz = SIN_B               ' ( SIN(B)        )

    End Sub

    '******************************************************************************************
    '**                       Ｃｂｔｏｐｘ()                     ***** ＪＫＭ＿１レコード *****
    '******************************************************************************************
    Public Function Cbtopx() As Boolean
        ' Solves J1–J3 so that the tool reaches m_Positi's position with J4–J6 kept at their
        ' current m_Jointi values; orientation is ignored. Current J1 and J3 pick between the two
        ' candidate solutions of each.
        Dim i As Short
        Dim FNTLZORG As Single
        Dim a(L07) As Single
        Dim wk_ccy1!, wk_ssz!, wk_ccz1!
        Dim fm_j4s!, fm_j4c!, fm_j5s!, fm_j5c!
        Dim R_J4X!, R_J4Y!, R_J4Z!
        Dim RXYORG!, XYORG!
        Dim XORMP!, XORNUM!
        Dim SIN_J1!, COS_J1!
        Dim FNTLX!, FNTLY!
        ' The position is taken straight from m_Positi without the rotNegativeNOA frame turn that
        ' Cbtop applies.
        m_Positf.fsp = m_Positi.isp
        m_Positf.fx = m_Positi.ix
        m_Positf.fy = m_Positi.iy
        m_Positf.fz = m_Positi.iz
        ' The current joints serve both as fixed wrist angles and as the reference for choosing
        ' branches.
        For i = L01 To L06
            a(i) = m_Jointi.ijoi(i) * 3.1415926535897 / 180.0
        Next

        With m_Linf
            fm_j4s = CSng(System.Math.Sin(a(L04)))
            fm_j4c = CSng(System.Math.Cos(a(L04)))
            fm_j5s = CSng(System.Math.Sin(a(L05)))
            fm_j5c = CSng(System.Math.Cos(a(L05)))
            wk_ssz = CSng(System.Math.Sin(a(L06)))
            wk_ccz1 = CSng(System.Math.Cos(a(L06)))
            ' R_J4X/Y/Z give the tool point's offset from the J3 frame, built from the fixed
            ' J4–J6, the tool offset and jiku(3)/jiku(2); R_J4Y is the sideways part that shifts
            ' J1.
            R_J4X = -fm_j5s * wk_ccz1 * .toolpr.ftx + fm_j5s * wk_ssz * .toolpr.fty - (.toolpr.ftz + .jiku(L05)) * fm_j5c + .jiku(L04)
            R_J4Y = (fm_j4s * fm_j5c * wk_ccz1 + fm_j4c * wk_ssz) * .toolpr.ftx + (-fm_j4s * fm_j5c * wk_ssz + fm_j4c * wk_ccz1) * .toolpr.fty _
                    - (.toolpr.ftz + .jiku(L05)) * (fm_j4s * fm_j5s)
            R_J4Z = (-fm_j4c * fm_j5c * wk_ccz1 + fm_j4s * wk_ssz) * .toolpr.ftx + (fm_j4c * fm_j5c * wk_ssz + fm_j4s * wk_ccz1) * .toolpr.fty _
                    - (.toolpr.ftz + .jiku(L05)) * (-fm_j4c * fm_j5s) + .jiku(L03)
        End With
        '********************'
        'J1 角度計算
        RXYORG = CSng(System.Math.Sqrt(System.Math.Pow(m_Positf.fx, 2.0) + _
                                         System.Math.Pow(m_Positf.fy, 2.0)))
        ' A target closer to the axis than jiku(10) hits the empty branch, and the function
        ' returns False without changing the joints.
        If RXYORG < m_Linf.jiku(L11) + 0.0000873 Then
        Else
            ' The sideways offset subtends an angle whose sine is R_J4Y/radius. Ratios past
            ' ±1.0000873 cannot be reached; those within the tolerance are clamped.
            XORMP = R_J4Y / RXYORG
            If XORMP > 1.0000873 Or XORMP < -1.0000873 Then Exit Function
            If XORMP > 1.0 Then XORMP = 1.0
            If XORMP < -1.0 Then XORMP = -1.0
            XYORG = CSng(mdlFunc.Arcsin(XORMP))
            ' With fx = 0 the target direction is ±90°, so the two J1 candidates are written
            ' directly. fm_j4s/fm_j4c are reused here as the two J1 candidates.
            If m_Positf.fx = 0 Then
                If m_Positf.fy > 0 Then
                    fm_j4s = CSng(XYORG - 1.57079632679485)
                    fm_j4c = CSng(-XYORG + 1.57079632679485)
                Else
                    fm_j4s = CSng(XYORG + 1.57079632679485)
                    fm_j4c = CSng(-XYORG - 1.57079632679485)
                End If
            Else
                wk_ccy1 = mdlFunc.Atn2(m_Positf.fy, m_Positf.fx)
                ' The two J1 candidates are the target direction minus the offset angle, and that
                ' direction plus the angle minus π. Each is wrapped into (−π, π]; for example, 3.5
                ' becomes 3.5 − 6.2832 = −2.7832.
                fm_j4c = CSng(XYORG + wk_ccy1 - 3.1415926535897)
                fm_j4s = wk_ccy1 - XYORG
                If fm_j4c > 3.1415926535897 Then
                    fm_j4c = CSng(fm_j4c - 6.2831853071794)
                ElseIf fm_j4c < -3.1415926535897 Then
                    fm_j4c = CSng(fm_j4c + 6.2831853071794)
                End If
                If fm_j4s > 3.1415926535897 Then
                    fm_j4s = CSng(fm_j4s - 6.2831853071794)
                ElseIf fm_j4s < -3.1415926535897 Then
                    fm_j4s = CSng(fm_j4s + 6.2831853071794)
                End If
            End If

            ' Whichever candidate is closer to the current J1 wins, which avoids jumping between
            ' arm-front and arm-back solutions.
            If System.Math.Abs(fm_j4c - a(L01)) < System.Math.Abs(fm_j4s - a(L01)) Then a(L01) = fm_j4c Else a(L01) = fm_j4s
            SIN_J1 = CSng(System.Math.Sin(a(L01)))
            COS_J1 = CSng(System.Math.Cos(a(L01)))

            '******************* J2,J3の計算 *****************
            With m_Linf
                ' Law of cosines again: the denominator 2·jiku(1)·|R_J4 in XZ| and the numerator,
                ' squared shoulder-to-tool distance minus jiku(1)² and |R_J4|², give the cosine of
                ' the elbow term.
                RXYORG = CSng(2 * .jiku(L02) * System.Math.Sqrt(System.Math.Pow(R_J4X, 2.0) + System.Math.Pow(R_J4Z, 2.0)))
                XORNUM = CSng(System.Math.Pow(m_Positf.fx - .jiku(L08) * COS_J1 + R_J4Y * SIN_J1, 2.0) + _
                                System.Math.Pow(m_Positf.fy - .jiku(L08) * SIN_J1 - R_J4Y * COS_J1, 2.0) + _
                                System.Math.Pow(m_Positf.fz - .jiku(L01), 2.0) - _
                                System.Math.Pow(.jiku(L02), 2.0) - _
                                System.Math.Pow(R_J4X, 2.0) - _
                                System.Math.Pow(R_J4Z, 2.0))
                XORMP = XORNUM / RXYORG
                ' Overshoot of ±1 within the tolerance is snapped with Sign; anything beyond is
                ' unreachable and returns False.
                If System.Math.Abs(XORMP) > 1.0 Then
                    If System.Math.Abs(XORMP) < 1.0000873 Then
                        XORMP = System.Math.Sign(XORMP)
                    Else
                        Exit Function
                    End If
                End If
                XYORG = CSng(mdlFunc.Arccos(XORMP))
                wk_ccy1 = mdlFunc.Atn2(R_J4X, R_J4Z)
                ' The two elbow candidates ±arccos minus the R_J4 offset angle are wrapped only
                ' past ±3π/2, then the one closer to the current J3 is kept.
                fm_j4c = XYORG - wk_ccy1
                fm_j4s = -XYORG - wk_ccy1
                If fm_j4c > 4.712388980384549 Then
                    fm_j4c = CSng(fm_j4c - 6.2831853071794)
                End If
                If fm_j4s < -4.712388980384549 Then
                    fm_j4s = CSng(fm_j4s + 6.2831853071794)
                End If
                If System.Math.Abs(fm_j4c - a(L03)) < System.Math.Abs(fm_j4s - a(L03)) Then a(L03) = fm_j4c Else a(L03) = fm_j4s
                ' fm_j4c/fm_j4s now hold sin J3 and cos J3.
                fm_j4c = CSng(System.Math.Sin(a(L03)))
                fm_j4s = CSng(System.Math.Cos(a(L03)))


                ' FNTLX/FNTLY give the reach of the upper arm plus the rotated R_J4 in the J1
                ' plane. If both are zero, J2 has no direction and the function returns False.
                FNTLX = .jiku(L02) + R_J4Z * fm_j4s - R_J4X * fm_j4c
                FNTLY = R_J4Z * fm_j4c + R_J4X * fm_j4s
                If FNTLX = 0 And FNTLY = 0 Then Exit Function
                ' FNTLZORG is a cross term whose sign supplies the sign of J2. XYORG, a dot term
                ' divided by the squared reach, supplies the cosine of J2.
                FNTLZORG = FNTLX * (m_Positf.fx * COS_J1 + m_Positf.fy * SIN_J1 _
                                    - .jiku(L08)) - FNTLY * (m_Positf.fz - .jiku(L01))

                XYORG = FNTLY * (m_Positf.fx * COS_J1 + m_Positf.fy * SIN_J1 _
                                     - .jiku(L08)) + FNTLX * (m_Positf.fz - .jiku(L01))
                XORMP = CSng(XYORG / (System.Math.Pow(FNTLX, 2.0) + System.Math.Pow(FNTLY, 2.0)))

                ' Only overshoot under the tolerance is snapped here; no rejection follows this
                ' Arccos.
                If System.Math.Abs(XORMP) > 1.0 And _
                   System.Math.Abs(XORMP) < 1.0000873 Then XORMP = System.Math.Sign(XORMP)
                XYORG = CSng(mdlFunc.Arccos(XORMP))
                If FNTLZORG >= 0 Then a(L02) = XYORG Else a(L02) = -XYORG

                '****** 角度換算 ****
                For i = L01 To L06
                    ' J4–J6 go through degrees→radians→degrees unchanged except for Single
                    ' rounding.
                    m_Jointi.ijoi(i) = CSng(a(i) * 180 / 3.1415926535897)
                Next

                Cbtopx = checkRange()    '可動範囲内のときtrue
            End With
        End If

    End Function

    '******************************************************************************************
    '軸範囲外のチェック
    '******************************************************************************************
    Private Function checkRange() As Boolean
        ' Checks joints 0–5 against inclusive limits; the first violation returns the default
        ' False.
        Dim i As Short

        For i = L01 To L06
            If m_Jointi.ijoi(i) < m_JointiMin.ijoi(i) Then Exit Function
            If m_Jointi.ijoi(i) > m_JointiMax.ijoi(i) Then Exit Function
        Next i
        Return True
    End Function

    '******************************************************************************************
    '干渉をチェックする
    '******************************************************************************************
    Private Function checkSelfCollision() As Boolean
        ' Horizontal radius of the target after the frame is turned back. Inside radius slot 0 the
        ' point must avoid two open z bands; outside it the point must lie within radius slot 1
        ' and avoid the band between slots 5 and 4. Band edges themselves pass.
        Dim Slen As Single = CSng(System.Math.Sqrt(m_Positf.fx * m_Positf.fx + m_Positf.fy * m_Positf.fy))

        If Slen < m_SelfCheck(L01) Then
            If (m_Positf.fz > m_SelfCheck(L03) And m_Positf.fz < m_SelfCheck(L04)) Or
                (m_Positf.fz < m_SelfCheck(L05) And
                 m_Positf.fz > m_SelfCheck(L06)) Then Exit Function
        Else
            If Slen > m_SelfCheck(L02) Then Exit Function
            If (m_Positf.fz < m_SelfCheck(L05) And
                m_Positf.fz > m_SelfCheck(L06)) Then Exit Function
        End If
        Return True
    End Function

    '******************************************************************************************
    '角度データを各軸について＋方向に90°、ＮＯＡ方向に90°回転する（第1形態→第2形態）
    '******************************************************************************************
    Private Sub rotPositiveNOA()
        ' Turns every vector and the position 90° about Y: (x, y, z) → (z, y, −x). For example,
        ' point (100, 0, 50) becomes (50, 0, −100); fsp is copied.
        Dim tmp As Positf

        tmp.fnx = m_Positf.fnz
        tmp.fny = m_Positf.fny
        tmp.fnz = -m_Positf.fnx
        tmp.fox = m_Positf.foz
        tmp.foy = m_Positf.foy
        tmp.foz = -m_Positf.fox
        tmp.fax = m_Positf.faz
        tmp.fay = m_Positf.fay
        tmp.faz = -m_Positf.fax
        tmp.fx = m_Positf.fz
        tmp.fy = m_Positf.fy
        tmp.fz = -m_Positf.fx
        tmp.fsp = m_Positf.fsp

        m_Positf = tmp
    End Sub

    '******************************************************************************************
    '角度データを各軸について－方向に90°、ＮＯＡ方向に90°回転する（第3形態→第2形態）
    '******************************************************************************************
    Private Sub rotNegativeNOA()
        ' Exact inverse of rotPositiveNOA: (x, y, z) → (−z, y, x). For example, (50, 0, −100)
        ' returns to (100, 0, 50).
        Dim tmp As Positf

        tmp.fnx = -m_Positf.fnz
        tmp.fny = m_Positf.fny
        tmp.fnz = m_Positf.fnx
        tmp.fox = -m_Positf.foz
        tmp.foy = m_Positf.foy
        tmp.foz = m_Positf.fox
        tmp.fax = -m_Positf.faz
        tmp.fay = m_Positf.fay
        tmp.faz = m_Positf.fax
        tmp.fx = -m_Positf.fz
        tmp.fy = m_Positf.fy
        tmp.fz = m_Positf.fx
        tmp.fsp = m_Positf.fsp

        m_Positf = tmp
    End Sub

    'Ｊｉｊ()に角度をセットする
    Default Public Property angle(ByVal Index As Short) As Single           'Ｃ＿Ｊ関数
        Get
            ' Index 0–14; values outside that range throw from the array.
            angle = m_Jointi.ijoi(Index)
        End Get
        Set(ByVal Value As Single)
            ' Writing updates both current and previous, so Cbtop's nearest-solution choice
            ' measures from the last value set here.
            m_JointiPre.ijoi(Index) = Value
            m_Jointi.ijoi(Index) = Value
        End Set
    End Property

    'ＰＶ座標系を返す。（整数値）
    Public Property sp() As Byte
        Get
            ' Posture bits read by Cbtop; values set here choose the solution branch.
            sp = m_Positi.isp
        End Get
        Set(ByVal Value As Byte)
            m_Positi.isp = Value
        End Set
    End Property

    'ＰＸ座標を返す。（整数値）
    Public Property x() As Single
        Get
            ' Position and the a/b/c angles (in degrees) are the inputs of Cbtop and Cbtopx and
            ' the outputs of Cptob.
            x = m_Positi.ix
        End Get
        Set(ByVal Value As Single)
            m_Positi.ix = Value
        End Set
    End Property
    'ＰＹ座標を返す。（整数値）
    Public Property y() As Single
        Get
            y = m_Positi.iy
        End Get
        Set(ByVal Value As Single)
            m_Positi.iy = Value
        End Set
    End Property
    'ＰＺ座標を返す。（整数値）
    Public Property z() As Single
        Get
            z = m_Positi.iz
        End Get
        Set(ByVal Value As Single)
            m_Positi.iz = Value
        End Set
    End Property
    'ＰＡ座標を返す。（整数値）
    Public Property a() As Single
        Get
            a = m_Positi.ia
        End Get
        Set(ByVal Value As Single)
            m_Positi.ia = Value
        End Set
    End Property
    'ＰＢ座標を返す。（整数値）
    Public Property b() As Single
        Get
            b = m_Positi.ib
        End Get
        Set(ByVal Value As Single)
            m_Positi.ib = Value
        End Set
    End Property
    'ＰＣ座標を返す。（整数値）
    Public Property c() As Single
        Get
            c = m_Positi.ic
        End Get
        Set(ByVal Value As Single)
            m_Positi.ic = Value
        End Set
    End Property

    '座標系データの取得
    Public Property wx() As Single  '主座標系
        Get
            ' Written as a side result by Cptob and Cbtop; writing it here has no effect on any
            ' solve.
            wx = m_PositWst.wx
        End Get
        Set(ByVal Value As Single)
            m_PositWst.wx = Value
        End Set
    End Property
    Public Property wy() As Single  '主座標系
        Get
            wy = m_PositWst.wy
        End Get
        Set(ByVal Value As Single)
            m_PositWst.wy = Value
        End Set
    End Property
    Public Property wz() As Single  '主座標系
        Get
            wz = m_PositWst.wz
        End Get
        Set(ByVal Value As Single)
            m_PositWst.wz = Value
        End Set
    End Property
#Region "フラシスプレイ表示用の処理"
    'ＰＶ座標系を返す。（浮動小数点）
    Public Property fsp() As Short
        Get
            ' Working N/O/A form; cetov overwrites it at the start of Cbtop.
            fsp = m_Positf.fsp
        End Get
        Set(ByVal Value As Short)
            m_Positf.fsp = Value
        End Set
    End Property

    'ＰＸ座標を返す。（浮動小数点）
    Public Property fx() As Single
        Get
            fx = m_Positf.fx
        End Get
        Set(ByVal Value As Single)
            m_Positf.fx = Value
        End Set
    End Property
    'ＰＹ座標を返す。（浮動小数点）
    Public Property fy() As Single
        Get
            fy = m_Positf.fy
        End Get
        Set(ByVal Value As Single)
            m_Positf.fy = Value
        End Set
    End Property
    'ＰＺ座標を返す。（浮動小数点）
    Public Property fz() As Single
        Get
            fz = m_Positf.fz
        End Get
        Set(ByVal Value As Single)
            m_Positf.fz = Value
        End Set
    End Property
    ''' <summary>
    ''' N vector x-component after Cptob, in the rotated frame.
    ''' </summary>
    Public Property fnx() As Single
        Get
            fnx = m_Positf.fnx
        End Get
        Set(ByVal Value As Single)
            m_Positf.fnx = Value
        End Set
    End Property
    Public Property fny() As Single
        Get
            fny = m_Positf.fny
        End Get
        Set(ByVal Value As Single)
            m_Positf.fny = Value
        End Set
    End Property
    Public Property fnz() As Single
        Get
            fnz = m_Positf.fnz
        End Get
        Set(ByVal Value As Single)
            m_Positf.fnz = Value
        End Set
    End Property
    Public Property fox() As Single
        Get
            fox = m_Positf.fox
        End Get
        Set(ByVal Value As Single)
            m_Positf.fox = Value
        End Set
    End Property
    Public Property foy() As Single
        Get
            foy = m_Positf.foy
        End Get
        Set(ByVal Value As Single)
            m_Positf.foy = Value
        End Set
    End Property
    Public Property foz() As Single
        Get
            foz = m_Positf.foz
        End Get
        Set(ByVal Value As Single)
            m_Positf.foz = Value
        End Set
    End Property
    Public Property fax() As Single
        Get
            fax = m_Positf.fax
        End Get
        Set(ByVal Value As Single)
            m_Positf.fax = Value
        End Set
    End Property
    Public Property fay() As Single
        Get
            fay = m_Positf.fay
        End Get
        Set(ByVal Value As Single)
            m_Positf.fay = Value
        End Set
    End Property
    Public Property faz() As Single
        Get
            faz = m_Positf.faz
        End Get
        Set(ByVal Value As Single)
            m_Positf.faz = Value
        End Set
    End Property

#End Region

    'min を返す。（１関節あて可動範囲）
    Public Property min(ByVal Index As Short) As Single
        Get
            ' Lower inclusive limit read by checkRange for indices 0–5.
            min = m_JointiMin.ijoi(Index)
        End Get
        Set(ByVal Value As Single)
            m_JointiMin.ijoi(Index) = Value
        End Set
    End Property

    'max を返す。（１関節あて可動範囲）
    Public Property max(ByVal Index As Short) As Single
        Get
            ' Upper inclusive limit read by checkRange for indices 0–5.
            max = m_JointiMax.ijoi(Index)
        End Get
        Set(ByVal Value As Single)
            m_JointiMax.ijoi(Index) = Value
        End Set
    End Property
    Public Property toolx() As Single
        Get
            ' Tool offset along flange N; Cptob adds it and Cbtop subtracts it.
            toolx = m_Linf.toolpr.ftx
        End Get
        Set(ByVal Value As Single)
            m_Linf.toolpr.ftx = Value
        End Set
    End Property
    Public Property tooly() As Single
        Get
            tooly = m_Linf.toolpr.fty
        End Get
        Set(ByVal Value As Single)
            m_Linf.toolpr.fty = Value
        End Set
    End Property
    Public Property toolz() As Single
        Get
            toolz = m_Linf.toolpr.ftz
        End Get
        Set(ByVal Value As Single)
            m_Linf.toolpr.ftz = Value
        End Set
    End Property
    Public Property toola() As Single
        Get
            ' Tool rotation in degrees, converted to radians inside each solver.
            toola = m_Linf.toolpr.fta
        End Get
        Set(ByVal Value As Single)
            m_Linf.toolpr.fta = Value
        End Set
    End Property
    Public Property toolb() As Single
        Get
            toolb = m_Linf.toolpr.ftb
        End Get
        Set(ByVal Value As Single)
            m_Linf.toolpr.ftb = Value
        End Set
    End Property

    Public Property toolc() As Single
        Get
            toolc = m_Linf.toolpr.ftc
        End Get
        Set(ByVal Value As Single)
            m_Linf.toolpr.ftc = Value
        End Set
    End Property

    '干渉チェック関連
    Public Property slfchk(ByVal Index As Short) As Single
        Get
            ' Index 0–6; only 0–5 are read by checkSelfCollision.
            slfchk = m_SelfCheck(Index)
        End Get
        Set(ByVal Value As Single)
            m_SelfCheck(Index) = Value
        End Set
    End Property

    Public Property jiku(ByVal Index As Short) As Single
        Get
            ' Index 0–12; the solvers read slots 0–4, 7, 10 and 11 as arm lengths and offsets.
            jiku = m_Linf.jiku(Index)
        End Get
        Set(ByVal Value As Single)
            m_Linf.jiku(Index) = Value
        End Set
    End Property

End Class
