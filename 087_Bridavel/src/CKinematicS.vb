''' <summary>
''' Converts a six-joint arm between joint angles in degrees and Cartesian poses, and keeps every
''' input and result in private fields that the properties expose. Cptob runs forward: it reads
''' m_Jointi, writes the orientation vectors and tool point to m_Positf and the wrist point to
''' m_PositWst, then calls cvtoe to produce X, Y, Z, A, B, C and a status byte in m_Positi. Cbtop
''' runs the other way: cetov rebuilds the vectors from m_Positi, status bits choose the arm
''' configuration, and m_JointiPre chooses the turn of joints 4 and 6. Cbtopx solves only joints 1
''' to 3 near the current m_Jointi and keeps joints 4 to 6. Set the link table, tool offsets, min,
''' max and slfchk before any conversion, because every conversion reads them.
''' </summary>
Friend Class CKinematicS

    '# ロボットパラメータ
    ' ジョイントパラメータの定義
    Private Const L01 As Short = 0
    Private Const L02 As Short = 1
    Private Const L03 As Short = 2
    Private Const L04 As Short = 3
    Private Const L05 As Short = 4
    Private Const L06 As Short = 5
    Private Const L07 As Short = 6
    Private Const L08 As Short = 7
    Private Const L09 As Short = 8
    Private Const L10 As Short = 9
    Private Const L11 As Short = 10
    ''' <summary>
    ''' L12 (11) is the highest index: Jointi arrays are sized from L12 + 3 and the link table from
    ''' L12 + 1, while joint loops use only L01 to L06 (slots 0 to 5).
    ''' </summary>
    Private Const L12 As Short = 11

    '# 全体関数で使用する構造体
    Private Structure Positi            ' 直交値(MELFA)
        ''' <summary>
        ''' cvtoe fills this from fsp with CByte, and Cbtop also rewrites bit 0 from the sign of the
        ''' joint 6 it solves.
        ''' </summary>
        Dim isp As Byte                 ' ステータス
        Dim ix, iy, iz As Single        ' 座標値（X,Y,Z)
        Dim ia, ib, ic As Single        ' 角度 (A,B,C)
    End Structure

    ''' <summary>
    ''' Wrist point; Cptob writes it from the joint angles and Cbtop writes it from the tool point.
    ''' </summary>
    Private Structure PositWst
        Dim wx As Single                ' 座標値（X,Y,Z)
        Dim wy As Single                ' 座標値（X,Y,Z)
        Dim wz As Single                ' 座標値（X,Y,Z)
    End Structure

    ''' <summary>
    ''' fx, fy, fz is the tool point, and the n, o, a triples are the three column vectors of the
    ''' orientation; fsp carries status bits 1, 2, 4 and 8, which Cptob sets and Cbtop reads to
    ''' choose a solution.
    ''' </summary>
    Private Structure Positf            ' 直交値(Function)
        Dim fsp As Short                ' ステータス
        Dim fx, fy, fz As Single        ' 座標値（X,Y,Z）
        Dim fnx, fny, fnz As Single     ' 法線ベクトル
        Dim fox, foy, foz As Single     ' オリエンテーションベクトル
        Dim fax, fay, faz As Single     ' アプローチベクトル
    End Structure

    Private Structure Jointi    ' 関節座標変換値(Transform)
        ''' <summary>
        ''' ReDim ijoi(L12 + 3) gives indices 0 to 14; the conversions use slots 0 to 5, one per
        ''' joint, in degrees.
        ''' </summary>
        <VBFixedArray(L12 + 3)> Dim ijoi() As Single
        ''' <summary>
        ''' VBFixedArray does not allocate the array, so Initialize must run before ijoi is indexed;
        ''' the constructor calls it for all four Jointi fields.
        ''' </summary>
        Sub Initialize()
            ReDim ijoi(L12 + 3)
        End Sub
    End Structure

    Private Structure Linf
        ''' <summary>
        ''' The conversions read L01 (the base term of the wrist height), L02 to L04 (arm terms of
        ''' reach and height), L05 (added along the approach vector), L08 (constant term of the
        ''' horizontal reach), L11 (minimum horizontal radius) and L12 (joint 6 bound in degrees,
        ''' used by Cbtop when bSp is True).
        ''' </summary>
        <VBFixedArray(L12 + 1)> Dim jiku() As Single    ' ジョイントパラメータ
        Dim toolpr As tool                              ' ツールパラメータ
        Sub Initialize()
            ReDim jiku(L12 + 1)
        End Sub
    End Structure

    ''' <summary>
    ''' Scratch values for Cptob: ta, tb and tc hold the tool angles in radians, and k1 to k7 hold
    ''' products shared by the orientation formulas.
    ''' </summary>
    Private Structure cw_struct ' cw_structのメンバー
        Dim ta, tb, tc As Single
        Dim k1, k2, k3, k4, k5, k6, k7 As Single
    End Structure

    'ツール位置オフセット値の構造体定義
    Private Structure tool  ' toolのメンバー
        ''' <summary>
        ''' ftx, fty and ftz are distances along the flange n, o and a vectors, with ftz added to
        ''' jiku(L05); fta, ftb and ftc are angles in degrees that rotate the flange frame into the
        ''' tool frame.
        ''' </summary>
        Dim ftx, fty, ftz As Single
        Dim fta, ftb, ftc As Single
    End Structure

    '# グローバル変数
    Dim m_Positi As Positi              ' 直交値(MELFA)
    Dim m_PositWst As PositWst
    Dim m_Positf As Positf              ' 直交値(Function)
    ''' <summary>
    ''' Only the default angle setter writes this, so it holds the last angles set from outside;
    ''' Cbtop without bSp picks the turn of joints 4 and 6 closest to them.
    ''' </summary>
    Dim m_JointiPre As Jointi           ' 前回の関節座標変換値
    Dim m_Jointi As Jointi              ' 関節座標変換値
    Dim m_JointiMin As Jointi           ' 関節座標変換値(Min) 関節座標変換値と構造が同じであるためJointiを用いる
    Dim m_JointiMax As Jointi           ' 関節座標変換値(Max) 関節座標変換値と構造が同じであるためJointiを用いる
    ''' <summary>
    ''' Index 0 is the inner radius and 1 the outer radius; 2 and 3 bound a Z band that is forbidden
    ''' inside the inner radius, and 4 and 5 bound a Z band that is forbidden at every radius.
    ''' </summary>
    Dim m_SelfCheck(0 To 5) As Single
    Dim m_Linf As Linf

    '# プロパティ
    '## 直交値(MELFA)
    Public Property sp As Byte
        Get
            Return m_Positi.isp
        End Get
        Set(Value As Byte)
            m_Positi.isp = Value
        End Set
    End Property
    Public Property x As Single
        Get
            Return m_Positi.ix
        End Get
        Set(ByVal Value As Single)
            m_Positi.ix = Value
        End Set
    End Property
    Public Property y As Single
        Get
            Return m_Positi.iy
        End Get
        Set(ByVal Value As Single)
            m_Positi.iy = Value
        End Set
    End Property
    Public Property z As Single
        Get
            Return m_Positi.iz
        End Get
        Set(ByVal Value As Single)
            m_Positi.iz = Value
        End Set
    End Property
    Public Property a As Single
        Get
            Return m_Positi.ia
        End Get
        Set(ByVal Value As Single)
            m_Positi.ia = Value
        End Set
    End Property
    Public Property b As Single
        Get
            Return m_Positi.ib
        End Get
        Set(ByVal Value As Single)
            m_Positi.ib = Value
        End Set
    End Property
    Public Property c As Single
        Get
            Return m_Positi.ic
        End Get
        Set(ByVal Value As Single)
            m_Positi.ic = Value
        End Set
    End Property

    ''' <summary>
    ''' Cptob and Cbtop overwrite the wrist point, and no conversion reads a value set here.
    ''' </summary>
    Public Property wx As Single
        Get
            Return m_PositWst.wx
        End Get
        Set(ByVal Value As Single)
            m_PositWst.wx = Value
        End Set
    End Property
    Public Property wy As Single
        Get
            Return m_PositWst.wy
        End Get
        Set(ByVal Value As Single)
            m_PositWst.wy = Value
        End Set
    End Property
    Public Property wz As Single
        Get
            Return m_PositWst.wz
        End Get
        Set(ByVal Value As Single)
            m_PositWst.wz = Value
        End Set
    End Property
    '## 直交値(Function)
    Public Property fx As Single
        Get
            ' Cptob and cetov overwrite these vectors, and Cbtop works only from what cetov
            ' rebuilds out of m_Positi.
            Return m_Positf.fx
        End Get
        Set(ByVal Value As Single)
            m_Positf.fx = Value
        End Set
    End Property
    Public Property fy As Single
        Get
            Return m_Positf.fy
        End Get
        Set(ByVal Value As Single)
            m_Positf.fy = Value
        End Set
    End Property
    Public Property fz As Single
        Get
            Return m_Positf.fz
        End Get
        Set(ByVal Value As Single)
            m_Positf.fz = Value
        End Set
    End Property
    Public Property fnx As Single
        Get
            Return m_Positf.fnx
        End Get
        Set(ByVal Value As Single)
            m_Positf.fnx = Value
        End Set
    End Property
    Public Property fny As Single
        Get
            Return m_Positf.fny
        End Get
        Set(ByVal Value As Single)
            m_Positf.fny = Value
        End Set
    End Property
    Public Property fnz As Single
        Get
            Return m_Positf.fnz
        End Get
        Set(ByVal Value As Single)
            m_Positf.fnz = Value
        End Set
    End Property
    Public Property fox As Single
        Get
            Return m_Positf.fox
        End Get
        Set(ByVal Value As Single)
            m_Positf.fox = Value
        End Set
    End Property
    Public Property foy As Single
        Get
            Return m_Positf.foy
        End Get
        Set(ByVal Value As Single)
            m_Positf.foy = Value
        End Set
    End Property
    Public Property foz As Single
        Get
            Return m_Positf.foz
        End Get
        Set(ByVal Value As Single)
            m_Positf.foz = Value
        End Set
    End Property
    Public Property fax As Single
        Get
            Return m_Positf.fax
        End Get
        Set(ByVal Value As Single)
            m_Positf.fax = Value
        End Set
    End Property
    Public Property fay As Single
        Get
            Return m_Positf.fay
        End Get
        Set(ByVal Value As Single)
            m_Positf.fay = Value
        End Set
    End Property
    Public Property faz As Single
        Get
            Return m_Positf.faz
        End Get
        Set(ByVal Value As Single)
            m_Positf.faz = Value
        End Set
    End Property
    '## 関節座標変換値
    ' 既定のプロパティとして呼ぶことができる
    Default Public Property angle(Index As Short) As Single
        Get
            ' Index is a joint slot, 0 to 5 for the six joints; any index outside 0 to 14 throws.
            Return m_Jointi.ijoi(Index)
        End Get
        Set(value As Single)
            ' Writing both arrays makes an angle set from outside the reference for Cbtop's turn
            ' choice as well as the current value; the results of Cbtop and Cbtopx update m_Jointi
            ' only.
            m_JointiPre.ijoi(Index) = value
            m_Jointi.ijoi(Index) = value
        End Set
    End Property
    '## 関節変換値(Min)
    Public Property min(Index As Short) As Single
        Get
            ' checkRange fails a joint that is below min or above max, so both bounds are
            ' inclusive.
            Return m_JointiMin.ijoi(Index)
        End Get
        Set(value As Single)
            m_JointiMin.ijoi(Index) = value
        End Set
    End Property
    '## 関節変換値(Max)
    Public Property max(Index As Short) As Single
        Get
            Return m_JointiMax.ijoi(Index)
        End Get
        Set(value As Single)
            m_JointiMax.ijoi(Index) = value
        End Set
    End Property
    '## ツール位置オフセット値

    Public Property toolx As Single
        Get
            ' Cptob, Cbtop and Cbtopx all read the tool offsets, so set them before converting.
            Return m_Linf.toolpr.ftx
        End Get
        Set(value As Single)
            m_Linf.toolpr.ftx = value
        End Set
    End Property
    Public Property tooly As Single
        Get
            Return m_Linf.toolpr.fty
        End Get
        Set(value As Single)
            m_Linf.toolpr.fty = value
        End Set
    End Property
    Public Property toolz As Single
        Get
            Return m_Linf.toolpr.ftz
        End Get
        Set(value As Single)
            m_Linf.toolpr.ftz = value
        End Set
    End Property
    Public Property toola As Single
        Get
            Return m_Linf.toolpr.fta
        End Get
        Set(value As Single)
            m_Linf.toolpr.fta = value
        End Set
    End Property
    Public Property toolb As Single
        Get
            Return m_Linf.toolpr.ftb
        End Get
        Set(value As Single)
            m_Linf.toolpr.ftb = value
        End Set
    End Property
    Public Property toolc As Single
        Get
            Return m_Linf.toolpr.ftc
        End Get
        Set(value As Single)
            m_Linf.toolpr.ftc = value
        End Set
    End Property
    '## SlfChk
    Public Property slfchk(Index As Short) As Single
        Get
            ' Index must be 0 to 5, because m_SelfCheck has six slots.
            Return m_SelfCheck(Index)
        End Get
        Set(value As Single)
            m_SelfCheck(Index) = value
        End Set
    End Property
    '## ジョイントパラメータ
    Public Property jiku(Index As Short) As Single
        Get
            ' Index runs from 0 to 12; see Linf for the entries that the conversions read.
            Return m_Linf.jiku(Index)
        End Get
        Set(value As Single)
            m_Linf.jiku(Index) = value
        End Set
    End Property
    'コンストラクタ
    Public Sub New()
        ' Allocates the arrays of every Jointi field and of the link table; without this the
        ' indexed properties would throw on a null array.
        m_JointiPre.Initialize()
        m_Jointi.Initialize()
        m_JointiMin.Initialize()
        m_JointiMax.Initialize()
        m_Linf.Initialize()
    End Sub

'----------------------------------------------------------------------------------------
'【 関数名   】: Cptob
'【 機能概要 】: 関節座標変換値→直交座標(Function)に変換する
'【 戻り値   】: 変換成否
'【 注意事項 】: なし
'----------------------------------------------------------------------------------------

    Public Function Cptob() As Boolean
        ' Forward solve from m_Jointi. The angles become radians, the wrist orientation and
        ' position are built from sines and cosines, the tool rotation and offsets are applied,
        ' and cvtoe fills m_Positi; status bits record the configuration.
        Dim i As Short

        Dim l(L06 + 1) As Single    ' 関節座標[rad]
        Dim cw As cw_struct
        Dim dSide1a As Single
        Dim wnx, wny, wnz As Single
        Dim wox, woy, woz As Single
        Dim wax, way, waz As Single

        ' 関節角度座標[度]⇒関節座標[rad]に変換
        For i = L01 To L06
            ' Only slots 0 to 5 of ijoi are read.
            l(i) = (m_Jointi.ijoi(i) * 3.1415926535897 / 180)
        Next i
        ' l(L07) is joint 2 plus joint 3, so a2 and s2 below are the cos and sin of that sum, not
        ' of joint 3 alone.
        l(L07) = l(L02) + l(L03)

        ' 変数の詳細
        ' l...関節座標[rad]
        ' a...cos値
        ' s...sin値

        Dim a0 As Single, a1 As Single, a2 As Single, a3 As Single, a4 As Single, a5 As Single
        Dim s0 As Single, s1 As Single, s2 As Single, s3 As Single, s4 As Single, s5 As Single
        ' cosを求める
        a0 = Math.Cos(l(L01))
        a1 = Math.Cos(l(L02))
        a2 = Math.Cos(l(L07))
        a3 = Math.Cos(l(L04))
        a4 = Math.Cos(l(L05))
        a5 = Math.Cos(l(L06))
        ' sinを求める
        s0 = Math.Sin(l(L01))
        s1 = Math.Sin(l(L02))
        s2 = Math.Sin(l(L07))
        s3 = Math.Sin(l(L04))
        s4 = Math.Sin(l(L05))
        s5 = Math.Sin(l(L06))

        ' ステータスを求める
        If (l(L05) >= 0) Then
            ' Bit 2 is set when joint 5 is zero or positive. Example: joint 5 = 30 and joint 6 =
            ' -10 give 2 here, and the bit 1 test below raises the status to 3.
            m_Positf.fsp = &H2S    ' 角5が正の場合、ステータス=2にする
        Else
            m_Positf.fsp = &H0S    ' 角5が負の場合、ステータス=0にする
        End If

        ' Bit 8 marks joint 3 below the offset Atn2(jiku(L04), jiku(L03)); Cbtop reads it to take
        ' the negative root for joint 3.
        If (l(L03) < -Atn2(m_Linf.jiku(L04), m_Linf.jiku(L03))) Then
            m_Positf.fsp = (m_Positf.fsp Or &H8S)
        End If

        ' k1 to k7 combine joints 1, 2+3, 4 and 5; the approach vector wa uses them directly, and
        ' the normal and orient vectors below also mix in joint 6.
        cw.k1 = (s0 * s3) + (a0 * s2 * a3)
        cw.k2 = (a0 * s3) - (s0 * s2 * a3)
        cw.k3 = (s0 * a3) - (a0 * s2 * s3)
        cw.k4 = (a0 * a3) + (s0 * s2 * s3)
        cw.k5 = (cw.k1 * a4) + (a0 * a2 * s4)
        cw.k6 = (cw.k2 * a4) - (s0 * a2 * s4)
        cw.k7 = (-1.0 * a2 * a3 * a4) + (s2 * s4)
        wax = (-1.0 * cw.k1 * s4) + (a0 * a2 * a4)
        way = -1.0 * ((cw.k2 * s4) + (s0 * a2 * a4))
        waz = (a2 * a3 * s4) + (s2 * a4)

        ' Bit 1 marks a negative joint 6; Cbtop with bSp True uses it to choose which turn of
        ' joint 6 to return.
        If (l(L06) < 0) Then
            m_Positf.fsp = (m_Positf.fsp Or &H1S)
        End If

        ' wn and wo are the flange normal and orient vectors after joint 6 turns them about wa.
        wnx = (cw.k5 * a5) + (cw.k3 * s5)
        wny = (cw.k6 * a5) + (cw.k4 * s5)
        wnz = (cw.k7 * a5) + (a2 * s3 * s5)
        wox = (-1.0 * cw.k5 * s5) + (cw.k3 * a5)
        woy = (-1.0 * cw.k6 * s5) + (cw.k4 * a5)
        woz = (-1.0 * cw.k7 * s5) + (a2 * s3 * a5)

        ' ツールオフセット
        ' 度をラジアンに変換
        cw.ta = (m_Linf.toolpr.fta * 3.1415926535897 / 180)
        cw.tb = (m_Linf.toolpr.ftb * 3.1415926535897 / 180)
        cw.tc = (m_Linf.toolpr.ftc * 3.1415926535897 / 180)

        Dim stax, ctax, stba, ctba, stacc, ctacc As Single
        stax = Math.Sin(cw.ta)
        ctax = Math.Cos(cw.ta)
        stba = Math.Sin(cw.tb)
        ctba = Math.Cos(cw.tb)
        stacc = Math.Sin(cw.tc)
        ctacc = Math.Cos(cw.tc)

        ' Rotates the flange frame by the tool angles: each tool vector mixes wn, wo and wa,
        ' weighted by products of the tool sines and cosines.
        m_Positf.fnx = (wnx * (ctax * ctba * ctacc - stax * stacc)) - (wox * (stax * ctba * ctacc + ctax * stacc)) - (wax * stba * ctacc)
        m_Positf.fny = (wny * (ctax * ctba * ctacc - stax * stacc)) - (woy * (stax * ctba * ctacc + ctax * stacc)) - (way * stba * ctacc)
        m_Positf.fnz = (wnz * (ctax * ctba * ctacc - stax * stacc)) - (woz * (stax * ctba * ctacc + ctax * stacc)) - (waz * stba * ctacc)
        m_Positf.fox = (wnx * (ctax * ctba * stacc + stax * ctacc)) - (wox * (stax * ctba * stacc - ctax * ctacc)) - (wax * stba * stacc)
        m_Positf.foy = (wny * (ctax * ctba * stacc + stax * ctacc)) - (woy * (stax * ctba * stacc - ctax * ctacc)) - (way * stba * stacc)
        m_Positf.foz = (wnz * (ctax * ctba * stacc + stax * ctacc)) - (woz * (stax * ctba * stacc - ctax * ctacc)) - (waz * stba * stacc)
        m_Positf.fax = (wnx * ctax * stba) - (wox * stax * stba) + (wax * ctba)
        m_Positf.fay = (wny * ctax * stba) - (woy * stax * stba) + (way * ctba)
        m_Positf.faz = (wnz * ctax * stba) - (woz * stax * stba) + (waz * ctba)

        ' 手首位置
        dSide1a = (m_Linf.jiku(L08) + (m_Linf.jiku(L02) * s1)) + (m_Linf.jiku(L03) * s2) + (m_Linf.jiku(L04) * a2)

        ' dSide1a is the horizontal reach of the wrist along joint 1's direction; a negative reach
        ' sets bit 4, and Cbtop reads that bit to mirror its joint 1 solution.
        If (dSide1a < 0) Then
            m_Positf.fsp = (m_Positf.fsp Or &H4S)
        End If

        ' Because wy is negated, a positive joint 1 moves the wrist toward negative Y; Cbtop's
        ' joint 1 formula carries the matching minus sign.
        m_PositWst.wx = dSide1a * a0
        m_PositWst.wy = -dSide1a * s0
        ' At all joints zero this gives jiku(L01) - jiku(L02) - jiku(L03).
        m_PositWst.wz = m_Linf.jiku(L01) - (m_Linf.jiku(L02) * a1) - (m_Linf.jiku(L03) * a2) + (m_Linf.jiku(L04) * s2)

        ' Function計算
        m_Positf.fx = m_PositWst.wx + (m_Linf.toolpr.ftx * wnx) + (m_Linf.toolpr.fty * wox) + (m_Linf.jiku(L05) + m_Linf.toolpr.ftz) * wax
        ' The tool point is the wrist plus ftx along wn, fty along wo, and jiku(L05) + ftz along
        ' wa, all taken on the flange vectors before the tool rotation.
        m_Positf.fy = m_PositWst.wy + (m_Linf.toolpr.ftx * wny) + (m_Linf.toolpr.fty * woy) + (m_Linf.jiku(L05) + m_Linf.toolpr.ftz) * way
        m_Positf.fz = m_PositWst.wz + (m_Linf.toolpr.ftx * wnz) + (m_Linf.toolpr.fty * woz) + (m_Linf.jiku(L05) + m_Linf.toolpr.ftz) * waz

        ' Must follow the vector and position updates, because cvtoe reads only m_Positf.
        cvtoe()

        ' This path has no failure return, and the limits in min and max are not applied to it.
        Return True

    End Function


'----------------------------------------------------------------------------------------
'【 名  称   】: Cvtoe
'【 機能概要 】: 直交座標(Function)→直交座標(MELFA)に変換する
'【 戻り値   】: なし
'【 注意事項 】: なし
'----------------------------------------------------------------------------------------

    Public Sub cvtoe()
        ' A comes from the X and Y of the approach vector, B from its Z, and C from the Z
        ' components of the normal and orient vectors.
        Dim fbr As Single
        Dim fa5, fa6 As Single
        Dim fsinb As Single
        Dim frra, frrb, frrc As Single

        ' When the approach vector is within 0.0000873 of vertical on X and Y, A is fixed at 0 and
        ' C takes the whole rotation from the Y components of n and o.
        If (Math.Abs(m_Positf.fax) <= 0.0000873 And Math.Abs(m_Positf.fay) <= 0.0000873) Then
            fa5 = 0
            fa6 = Atn2(-m_Positf.fny, m_Positf.foy)
        Else
            fa5 = Atn2(m_Positf.fay, m_Positf.fax)
            fa6 = Atn2(-m_Positf.foz, -m_Positf.fnz)
        End If

        ' サインbの補正値を計算
        If (1.0 < m_Positf.faz And m_Positf.faz < 1.0000873) Then
            fbr = 1
        ElseIf (-1.0 > m_Positf.faz And m_Positf.faz > -1.0000873) Then
            fbr = -1
        Else
            fbr = m_Positf.faz
        End If
        ' A faz that is slightly past ±1 is clamped to ±1 before Arcsin.
        fsinb = Arcsin(fbr)

        ' ラジアンを度に変換
        frrb = fsinb * 180 / 3.1415926535897
        frrc = fa6 * 180 / 3.1415926535897
        frra = fa5 * 180 / 3.1415926535897

        ' Position is copied unchanged; only the orientation is converted.
        With m_Positi
            .ix = m_Positf.fx
            .iy = m_Positf.fy
            .iz = m_Positf.fz
            .ia = frra
            .ib = frrb
            .ic = frrc
        End With
        ' fsp holds only bits up to 8 from Cptob, or a byte copied by cetov or Cbtopx, so the
        ' value fits in a byte.
        m_Positi.isp = CByte(m_Positf.fsp)
    End Sub

'----------------------------------------------------------------------------------------
'【 名  称   】: Cbtop
'【 機能概要 】: 直交座標→関節座標に変換する
'【 戻り値   】: 変換成否
'【 注意事項 】: bSpがTrueの場合、ステータスにより角6を決定する
'----------------------------------------------------------------------------------------
    Public Function Cbtop(Optional ByRef bSp As Boolean = False) As Boolean
        ' Inverse solve from m_Positi, in a fixed order: cetov, the collision check on the target,
        ' removal of the tool, then joints 1, 3, 2, 5, 4 and 6, each using the joints solved
        ' before it. A collision, a target near the axis, an unreachable joint 3 or a joint 5 near
        ' zero returns False and leaves m_Jointi untouched.
        Dim index As Short
        Dim frp(L06) As Single
        Dim lfa As Single, lfb As Single, lfc As Single
        Dim lw1 As Single, lw2 As Single, lw3 As Single
        Dim lv1 As Single, lv2 As Single, lv3 As Single
        Dim lv4 As Single, lv5 As Single, lkocs2 As Single
        Dim lda As Single, ldb As Single, ldc As Single
        Dim lsa As Single, lca As Single, lsb As Single, lcb As Single, lsc As Single, lcc As Single
        Dim lp1 As Single, lp2 As Single, lp3 As Single
        Dim lpx As Single, lpy As Single
        Dim ls1 As Single, lc1 As Single
        Dim ldz As Single, lcos3 As Single
        Dim lk1 As Single, lk2 As Single, ldr As Single
        Dim ly2 As Single, lx2 As Single
        Dim l23 As Single, ls23 As Single, lc23 As Single
        Dim lax As Single, lcos5 As Single
        Dim ls5 As Single, lc5 As Single
        Dim lx4 As Single, ly4 As Single
        Dim ls4 As Single, lc4 As Single
        Dim lk6x As Single, lk6y As Single, lk6z As Single
        Dim ly6 As Single, lx6 As Single, lth6 As Single
        Dim lbase As Single, lbase6 As Single, lmin As Single, lmixdf As Single

        Dim cTops As Jointi
        Dim ast As Short

        ' cTops gathers the results so that m_Jointi changes only after every joint is solved.
        cTops = New Jointi
        cTops.Initialize()

        ' 直交値(MELFA)→直交値(Function)に置き換える
        cetov()

        ' 自己干渉チェック
        If (checkSelfCollision() = False) Then
            Return False
        End If

        ' frp(L06) starts as jiku(L12) in radians and serves as the bound for the bSp branch until
        ' the solved joint 6 replaces it.
        frp(L06) = m_Linf.jiku(L12) * 3.1415926535897 / 180

        ' ツールオフセット
        ' 度をラジアンに変換
        lda = m_Linf.toolpr.fta * 3.1415926535897 / 180
        ldb = m_Linf.toolpr.ftb * 3.1415926535897 / 180
        ldc = m_Linf.toolpr.ftc * 3.1415926535897 / 180

        lsa = Math.Sin(lda)
        lca = Math.Cos(lda)
        lsb = Math.Sin(ldb)
        lcb = Math.Cos(ldb)
        lsc = Math.Sin(ldc)
        lcc = Math.Cos(ldc)

        ' lfa, lfb and lfc form the flange normal, found by undoing the tool rotation on n, o and
        ' a, which reverses Cptob's tool mix.
        lfa = (m_Positf.fnx * (lca * lcb * lcc - lsa * lsc)) + (m_Positf.fox * (lca * lcb * lsc + lsa * lcc)) + (m_Positf.fax * lca * lsb)
        lfb = (m_Positf.fny * (lca * lcb * lcc - lsa * lsc)) + (m_Positf.foy * (lca * lcb * lsc + lsa * lcc)) + (m_Positf.fay * lca * lsb)
        lfc = (m_Positf.fnz * (lca * lcb * lcc - lsa * lsc)) + (m_Positf.foz * (lca * lcb * lsc + lsa * lcc)) + (m_Positf.faz * lca * lsb)

        ' lw1 to lw3 and lv1 to lv3 are the flange orient and approach vectors, found by the same
        ' inverse rotation.
        lw1 = (-m_Positf.fnx * (lsa * lcb * lcc + lca * lsc)) - (m_Positf.fox * (lsa * lcb * lsc - lca * lcc)) - (m_Positf.fax * lsa * lsb)
        lw2 = (-m_Positf.fny * (lsa * lcb * lcc + lca * lsc)) - (m_Positf.foy * (lsa * lcb * lsc - lca * lcc)) - (m_Positf.fay * lsa * lsb)
        lw3 = (-m_Positf.fnz * (lsa * lcb * lcc + lca * lsc)) - (m_Positf.foz * (lsa * lcb * lsc - lca * lcc)) - (m_Positf.faz * lsa * lsb)
        lv1 = (-m_Positf.fnx * lsb * lcc) - (m_Positf.fox * lsb * lsc) + (m_Positf.fax * lcb)
        lv2 = (-m_Positf.fny * lsb * lcc) - (m_Positf.foy * lsb * lsc) + (m_Positf.fay * lcb)
        lv3 = (-m_Positf.fnz * lsb * lcc) - (m_Positf.foz * lsb * lsc) + (m_Positf.faz * lcb)

        ' 手首位置を求める
        lv4 = m_Positf.fx - lfa * m_Linf.toolpr.ftx - lw1 * m_Linf.toolpr.fty - lv1 * (m_Linf.toolpr.ftz + m_Linf.jiku(L05))
        ' Subtracts the tool offsets along the flange vectors, which undoes Cptob's tool point
        ' formula and leaves the wrist point.
        lv5 = m_Positf.fy - lfb * m_Linf.toolpr.ftx - lw2 * m_Linf.toolpr.fty - lv2 * (m_Linf.toolpr.ftz + m_Linf.jiku(L05))
        lkocs2 = m_Positf.fz - lfc * m_Linf.toolpr.ftx - lw3 * m_Linf.toolpr.fty - lv3 * (m_Linf.toolpr.ftz + m_Linf.jiku(L05))

        ' Stored before the checks below, so wx, wy and wz show the wrist point even when a later
        ' check fails.
        m_PositWst.wx = lv4
        m_PositWst.wy = lv5
        m_PositWst.wz = lkocs2

        ' 原点付近のチェック
        lp1 = Math.Pow(m_Positf.fx, 2) + Math.Pow(m_Positf.fy, 2)
        ' Squared horizontal distances are compared with jiku(L11) squared. Example: jiku(L11) =
        ' 10 rejects a wrist at (6, 7), since 36 + 49 = 85 < 100.
        lp2 = Math.Pow(lv4, 2) + Math.Pow(lv5, 2)
        lp3 = Math.Pow(m_Linf.jiku(L11), 2)
        If (lp1 < lp3 Or lp2 < lp3) Then
            Return False    ' Error 原点付近を通過しようとした
        End If

        ' 関節座標１を求める
        If (m_Positf.fsp And &H4S) <> 0 Then
            lpx = -lv4
            lpy = -lv5
        Else
            lpx = lv4
            lpy = lv5
        End If
        ' Joint 1 is minus Atn2 of the wrist's Y and X; when bit 4 is set, the wrist point is
        ' mirrored first so that the arm reaches backward along the same line.
        frp(L01) = -1.0 * Atn2(lpy, lpx)
        ls1 = Math.Sin(frp(L01))
        lc1 = Math.Cos(frp(L01))

        ' 関節座標３を求める
        ldz = lkocs2 - m_Linf.jiku(L01)
        ' Law of cosines: the squared distance from the joint 2 axis to the wrist, minus the
        ' squared link terms, divided by twice jiku(L02) times the length of the jiku(L03) and
        ' jiku(L04) side.
        lcos3 = (Math.Pow(lv4 - m_Linf.jiku(L08) * lc1, 2) + Math.Pow(lv5 + m_Linf.jiku(L08) * ls1, 2) + Math.Pow(lkocs2 - m_Linf.jiku(L01), 2) - _
                 (Math.Pow(m_Linf.jiku(L02), 2) + Math.Pow(m_Linf.jiku(L03), 2) + Math.Pow(m_Linf.jiku(L04), 2))) / _
                (Math.Sqrt(Math.Pow(m_Linf.jiku(L03), 2) + Math.Pow(m_Linf.jiku(L04), 2)) * m_Linf.jiku(L02) * 2.0)
        ' A cosine just above 1 gives joint 3 = 0; a cosine of 1.0000873 or more fails.
        If (lcos3 >= 1) Then
            If (lcos3 < 1.0000873) Then
                frp(L03) = 0
            Else
                Return False
            End If
        Else
            frp(L03) = Arccos(lcos3)
        End If
        ' Bit 8 from Cptob selects the negative root.
        If (m_Positf.fsp And &H8S) <> 0 Then
            frp(L03) = -frp(L03)
        End If
        ' Subtracting Atn2(jiku(L04), jiku(L03)) removes the same offset that Cptob tests for bit
        ' 8.
        frp(L03) = frp(L03) - Atn2(m_Linf.jiku(L04), m_Linf.jiku(L03))

        ' 関節座標２を求める
        frp(L04) = Math.Cos(frp(L03))
        frp(L05) = Math.Sin(frp(L03))
        lk1 = m_Linf.jiku(L03) * frp(L04) - m_Linf.jiku(L04) * frp(L05) + m_Linf.jiku(L02)
        lk2 = m_Linf.jiku(L03) * frp(L05) + m_Linf.jiku(L04) * frp(L04)
        ' ldr is the wrist's reach along joint 1 minus jiku(L08), and ldz is its height above
        ' jiku(L01); joint 2 is Atn2 of their dot and cross terms with (lk1, lk2).
        ldr = lv4 * lc1 - lv5 * ls1 - m_Linf.jiku(L08)
        ly2 = ldr * lk1 + ldz * lk2
        lx2 = lk2 * ldr - lk1 * ldz
        frp(L02) = Atn2(ly2, lx2)

        ' 関節座標５を求める
        l23 = frp(L03) + frp(L02)
        lc23 = Math.Cos(l23)
        ls23 = Math.Sin(l23)
        lax = lc1 * lv1 - ls1 * lv2
        lcos5 = lax * lc23 + lv3 * ls23
        ' cos of joint 5 is the approach vector projected onto the direction that joints 1 to 3
        ' give.
        frp(L05) = Arccos(lcos5)
        ' A joint 5 within 0.0000873 of zero lines up joints 4 and 6, so the solve stops.
        If (frp(L05) < 0.0000873) Then
            Return False
        End If
        ' Arccos gives a positive angle; when bit 2 is clear, Cptob had a negative joint 5, so the
        ' sign is flipped.
        If (m_Positf.fsp And &H2S) = 0 Then
            frp(L05) = -frp(L05)
        End If
        ls5 = Math.Sin(frp(L05))
        lc5 = Math.Cos(frp(L05))

        ' 関節座標４を求める
        lx4 = -lv3 * lc23 + lax * ls23
        ly4 = -lv2 * lc1 - lv1 * ls1
        ' The sign of sin 5 decides which component is negated, so Atn2 gives joint 4 for either
        ' sign of joint 5.
        If (ls5 >= 0) Then
            lx4 = -lx4
        Else
            ly4 = -ly4
        End If
        frp(L04) = Atn2(ly4, lx4)
        ls4 = Math.Sin(frp(L04))
        lc4 = Math.Cos(frp(L04))

        ' 関節座標６を求める
        lk6x = (ls1 * ls4 + lc1 * ls23 * lc4) * lc5 + lc1 * lc23 * ls5
        lk6y = (lc1 * ls4 - ls1 * ls23 * lc4) * lc5 - ls1 * lc23 * ls5
        lk6z = -lc23 * lc4 * lc5 + ls23 * ls5
        ' lx6 and ly6 project the flange normal onto axes rotated by joints 1 to 5, which leaves
        ' joint 6 as Atn2(ly6, lx6).
        ly6 = lfa * (ls1 * lc4 - lc1 * ls23 * ls4) + lfb * (lc1 * lc4 + ls1 * ls23 * ls4) + lfc * lc23 * ls4
        lx6 = lfa * lk6x + lfb * lk6y + lfc * lk6z
        lth6 = Atn2(ly6, lx6)

        ' With bSp True, status bit 1 chooses the turn of joint 6; with bSp False, the turn is
        ' chosen against m_JointiPre below.
        If bSp Then
            ' ステータスにより角6を決定する
            ast = m_Positf.fsp And &H1S
            ' Example: jiku(L12) = 200 gives a bound of about 3.49 - 6.28 = -2.79 rad, so with bit
            ' 1 clear an lth6 of -3.0 becomes 3.28 rad, about 188 degrees.
            If (ast = 0 And lth6 < frp(L06) - 6.2831853071794) Then
                If (Math.Abs(lth6) < 0.0000873) Then
                    frp(L06) = lth6
                Else
                    frp(L06) = lth6 + 6.2831853071794
                End If
            ElseIf (ast = 1 And lth6 > 6.2831853071794 - frp(L06)) Then
                If (Math.Abs(lth6) < 0.0000873) Then
                    frp(L06) = lth6
                Else
                    frp(L06) = lth6 - 6.2831853071794
                End If
            Else
                frp(L06) = lth6
            End If
        Else
            frp(L06) = lth6
        End If

        ' ラジアンを度に変換
        For index = L01 To L06
            ' Only slots 0 to 5 are filled.
            cTops.ijoi(index) = frp(index) * 180 / 3.1415926535897
        Next index

        ' Without bSp, joints 4 and 6 are each tried at five turns, from -720 to +720 degrees, and
        ' the candidate nearest the previous angles wins.
        If (bSp = False) Then
            ' 前回の角4に最も近い角度を選ぶ
            lbase = cTops.ijoi(L04)
            lmin = 720
            For index = -2 To 2
                lmixdf = Math.Abs(lbase + 360 * index - m_JointiPre.ijoi(L04))
                If (lmixdf < lmin) Then
                    lmin = lmixdf
                    cTops.ijoi(L04) = lbase + 360 * index
                End If
            Next index
            ' 前回の角4+角6に最も近い角度を選ぶ
            lbase = cTops.ijoi(L04) + cTops.ijoi(L06)
            ' Joint 6 is matched by the sum of joints 4 and 6 against the previous sum, using the
            ' joint 4 just chosen; only joint 6 receives the added turns.
            lbase6 = cTops.ijoi(L06)
            lmin = 720
            For index = -2 To 2
                lmixdf = Math.Abs(lbase + 360 * index - (m_JointiPre.ijoi(L04) + m_JointiPre.ijoi(L06)))
                If (lmixdf < lmin) Then
                    lmin = lmixdf
                    cTops.ijoi(L06) = lbase6 + 360 * index
                End If
            Next index
        End If

        ' m_Jointi changes only here, after every joint is solved.
        For index = L01 To L06
            m_Jointi.ijoi(index) = cTops.ijoi(index)
        Next index

        ' Matches the bit 1 that Cptob would set for these angles.
        If (m_Jointi.ijoi(L06) >= 0) Then
            m_Positi.isp = CByte(m_Positi.isp And &HFE)
        Else
            m_Positi.isp = CByte(m_Positi.isp Or &H1)
        End If

        ' m_Jointi already holds the new angles even when this returns False.
        Return checkRange()
    End Function

'----------------------------------------------------------------------------------------
'【 名  称   】: Cbtopx
'【 機能概要 】: 直交座標→関節座標に変換する(現在の関節座標に近い解を選ぶ)
'【 戻り値   】: 変換成否
'【 注意事項 】: なし
'----------------------------------------------------------------------------------------
    Public Function Cbtopx() As Boolean
        ' Solves joints 1 to 3 for the target position in m_Positi and holds joints 4 to 6 at
        ' their current values. For each joint, the root closer to its current angle wins; A, B
        ' and C are not read.
        Dim index As Short
        Dim frp(L07) As Single
        Dim ls1 As Single, lc1 As Single, ls3 As Single, lc3 As Single
        Dim ls4 As Single, lc4 As Single, ls5 As Single, lc5 As Single, ls6 As Single, lc6 As Single
        Dim lwx As Single, lwy As Single, lwz As Single
        Dim lrxy As Single, lratio As Single
        Dim lq As Single, lq0 As Single, lcand1 As Single, lcand2 As Single
        Dim lden As Single, lnum As Single
        Dim lacos As Single, latn As Single, lcand3 As Single, lcand4 As Single
        Dim lk1 As Single, lk2 As Single, ldot As Single, lcross As Single
        Dim lth2 As Single

        ' The orientation vectors in m_Positf stay as they were.
        m_Positf.fsp = m_Positi.isp
        m_Positf.fx = m_Positi.ix
        m_Positf.fy = m_Positi.iy
        m_Positf.fz = m_Positi.iz

        ' 関節角度座標[度]⇒関節座標[rad]に変換
        For index = L01 To L06
            frp(index) = m_Jointi.ijoi(index) * 3.1415926535897 / 180
        Next index
        ' Joints 2, 4 and 6 are negated into this routine's sign convention; the end negates them
        ' back, so joints 4 and 6 return unchanged.
        frp(L02) = -frp(L02)
        frp(L04) = -frp(L04)
        frp(L06) = -frp(L06)
        frp(L05) = frp(L05)

        ls4 = Math.Sin(frp(L04))
        lc4 = Math.Cos(frp(L04))
        ls5 = Math.Sin(frp(L05))
        lc5 = Math.Cos(frp(L05))
        ls6 = Math.Sin(frp(L06))
        lc6 = Math.Cos(frp(L06))

        ' The tool point's offset in the frame that joints 1 to 3 then rotate, built from joints 4
        ' to 6, the tool offsets, jiku(L05) along the approach vector, and jiku(L04) and
        ' jiku(L03).
        lwx = -(ls5 * lc6) * m_Linf.toolpr.ftx + ls5 * ls6 * m_Linf.toolpr.fty + (m_Linf.toolpr.ftz + m_Linf.jiku(L05)) * lc5 + m_Linf.jiku(L04)
        lwy = (ls4 * lc5 * lc6 + lc4 * ls6) * m_Linf.toolpr.ftx - (ls4 * lc5 * ls6 - lc4 * lc6) * m_Linf.toolpr.fty + (m_Linf.toolpr.ftz + m_Linf.jiku(L05)) * (ls4 * ls5)
        lwz = -(lc4 * lc5 * lc6 - ls4 * ls6) * m_Linf.toolpr.ftx + (lc4 * lc5 * ls6 + ls4 * lc6) * m_Linf.toolpr.fty - (m_Linf.toolpr.ftz + m_Linf.jiku(L05)) * (lc4 * ls5) + m_Linf.jiku(L03)

        ' 原点付近のチェック
        lrxy = Math.Sqrt(Math.Pow(m_Positf.fx, 2) + Math.Pow(m_Positf.fy, 2))
        ' Only the tool point is tested here, against the radius itself with a 0.0000873 margin.
        If (lrxy < m_Linf.jiku(L11) + 0.0000873) Then
            Return False
        End If

        ' 関節座標１を求める
        lratio = lwy / lrxy
        ' lwy over the horizontal distance is the sine of the angle between the target's bearing
        ' and joint 1, so a ratio past 1 plus the tolerance is unreachable.
        If (lratio > 1.0000873 Or -1.0000873 > lratio) Then
            Return False
        End If
        ' A small overshoot is clamped to ±1 before Arcsin.
        If (1.0 < lratio) Then
            lratio = 1
        End If
        If (-1.0 > lratio) Then
            lratio = -1
        End If
        lq = Arcsin(lratio)
        ' With fx = 0 the bearing is ±90 degrees, so both candidates are built from π/2 and Atn2
        ' is not used.
        If (m_Positf.fx = 0) Then
            If (m_Positf.fy < 0) Then
                lcand2 = lq - 1.57079632679485
                lcand1 = -lq + 1.57079632679485
            Else
                lcand2 = lq + 1.57079632679485
                lcand1 = -lq - 1.57079632679485
            End If
        Else
            lq0 = -Atn2(m_Positf.fy, m_Positf.fx)
            lcand1 = lq + lq0 + 3.1415926535897
            lcand2 = lq0 - lq
            ' Each candidate is wrapped once into -π to π. Example: lq = 0.2 and lq0 = 3.0 give
            ' lcand1 = 6.34, which wraps to 0.06, and lcand2 = 2.8.
            If (lcand1 > 3.1415926535897) Then
                lcand1 = lcand1 - 6.2831853071794
            ElseIf (lcand1 < -3.1415926535897) Then
                lcand1 = lcand1 + 6.2831853071794
            End If
            If (lcand2 > 3.1415926535897) Then
                lcand2 = lcand2 - 6.2831853071794
            ElseIf (lcand2 < -3.1415926535897) Then
                lcand2 = lcand2 + 6.2831853071794
            End If
        End If
        ' The candidate nearer the current joint 1 wins; a tie takes lcand2.
        If (Math.Abs(lcand1 - frp(L01)) < Math.Abs(lcand2 - frp(L01))) Then
            frp(L01) = lcand1
        Else
            frp(L01) = lcand2
        End If
        ls1 = Math.Sin(frp(L01))
        lc1 = Math.Cos(frp(L01))

        ' 関節座標３を求める
        lden = 2 * m_Linf.jiku(L02) * Math.Sqrt(Math.Pow(lwx, 2) + Math.Pow(lwz, 2))
        ' Law of cosines with the chosen joint 1: the squared distance from the joint 2 axis to
        ' the tool point, minus jiku(L02) squared and the squared offset length, over twice
        ' jiku(L02) times the offset length.
        lnum = Math.Pow(m_Positf.fx - m_Linf.jiku(L08) * lc1 + lwy * ls1, 2) + _
               Math.Pow(m_Positf.fy + m_Linf.jiku(L08) * ls1 + lwy * lc1, 2) + _
               Math.Pow(m_Positf.fz - m_Linf.jiku(L01), 2) - _
               Math.Pow(m_Linf.jiku(L02), 2) - Math.Pow(lwx, 2) - Math.Pow(lwz, 2)
        ' A ratio up to 1.0000873 in size is clamped to ±1; a larger one fails.
        lratio = lnum / lden
        If (Math.Abs(lratio) > 1.0) Then
            If (Math.Abs(lratio) < 1.0000873) Then
                lratio = Math.Sign(lratio)
            Else
                Return False
            End If
        End If
        lacos = Arccos(lratio)
        latn = Atn2(lwx, lwz)
        lcand3 = lacos - latn
        lcand4 = -lacos - latn
        ' The candidates are ±acos minus the offset angle, and each moves one turn only when it
        ' passes ±3π/2.
        If (lcand3 > 4.712388980384549) Then
            lcand3 = lcand3 - 6.2831853071794
        End If
        If (lcand4 < -4.712388980384549) Then
            lcand4 = lcand4 + 6.2831853071794
        End If
        ' The candidate nearer the current joint 3 wins; a tie takes lcand4.
        If (Math.Abs(lcand3 - frp(L03)) < Math.Abs(lcand4 - frp(L03))) Then
            frp(L03) = lcand3
        Else
            frp(L03) = lcand4
        End If
        ls3 = Math.Sin(frp(L03))
        lc3 = Math.Cos(frp(L03))

        ' 関節座標２を求める
        lk1 = m_Linf.jiku(L02) + lwz * lc3 - lwx * ls3
        lk2 = lwz * ls3 + lwx * lc3
        ' With lk1 and lk2 both near zero, joint 2 has no direction to solve from, so the solve
        ' fails.
        If (Math.Abs(lk1) < 0.0000873 And Math.Abs(lk2) < 0.0000873) Then
            Return False
        End If
        ' ldot and lcross are the dot and cross products of (lk1, lk2) with the target's reach and
        ' height; Arccos of the scaled cross gives joint 2, and the sign of ldot picks the root.
        ldot = lk1 * (m_Positf.fx * lc1 - m_Positf.fy * ls1 - m_Linf.jiku(L08)) + lk2 * (m_Positf.fz - m_Linf.jiku(L01))
        lcross = lk2 * (m_Positf.fx * lc1 - m_Positf.fy * ls1 - m_Linf.jiku(L08)) - lk1 * (m_Positf.fz - m_Linf.jiku(L01))
        lratio = lcross / (Math.Pow(lk1, 2) + Math.Pow(lk2, 2))
        If (Math.Abs(lratio) > 1.0 And Math.Abs(lratio) < 1.0000873) Then
            lratio = Math.Sign(lratio)
        End If
        lth2 = Arccos(lratio)
        If (ldot >= 0) Then
            frp(L02) = lth2
        Else
            frp(L02) = -lth2
        End If

        ' Undoes the negation made at the start.
        frp(L02) = -frp(L02)
        frp(L04) = -frp(L04)
        frp(L06) = -frp(L06)
        frp(L05) = frp(L05)

        ' ラジアンを度に変換
        For index = L01 To L06
            ' Joints 1 to 6 are all written, with joints 4 to 6 unchanged, before the limit check.
            m_Jointi.ijoi(index) = frp(index) * 180 / 3.1415926535897
        Next index

        ' m_Jointi is already updated when this returns False.
        Return checkRange()
    End Function

'----------------------------------------------------------------------------------------
'【 名  称   】: cetov
'【 機能概要 】: 直交座標(MELFA)→直交座標(Function)に変換する
'【 戻り値   】: なし
'【 注意事項 】: なし
'----------------------------------------------------------------------------------------
    Public Sub cetov()
        ' Position and status copy across directly; only A, B and C need converting.
        m_Positf.fsp = m_Positi.isp
        m_Positf.fx = m_Positi.ix
        m_Positf.fy = m_Positi.iy
        m_Positf.fz = m_Positi.iz

        Dim lca As Single, lsa As Single
        Dim lra As Single = m_Positi.ia * 3.1415926535897 / 180
        Dim lcb As Single, lsb As Single
        Dim lrb As Single = m_Positi.ib * 3.1415926535897 / 180
        Dim lcc As Single, lsc As Single
        Dim lrc As Single = m_Positi.ic * 3.1415926535897 / 180

        lca = Math.Cos(lra)
        ' Sines and cosines within 0.0000873 of zero are snapped to 0, so angles such as 90
        ' degrees give exact zeros in the vectors.
        If (Math.Abs(lca) <= 0.0000873) Then
            lca = 0
        End If
        lsa = Math.Sin(lra)
        If (Math.Abs(lsa) <= 0.0000873) Then
            lsa = 0
        End If
        lcb = Math.Cos(lrb)
        If (Math.Abs(lcb) <= 0.0000873) Then
            lcb = 0
        End If
        lsb = Math.Sin(lrb)
        If (Math.Abs(lsb) <= 0.0000873) Then
            lsb = 0
        End If
        lcc = Math.Cos(lrc)
        If (Math.Abs(lcc) <= 0.0000873) Then
            lcc = 0
        End If
        lsc = Math.Sin(lrc)
        If (Math.Abs(lsc) <= 0.0000873) Then
            lsc = 0
        End If

        ' Example: A = B = C = 0 gives n = (0, 0, -1), o = (0, 1, 0) and a = (1, 0, 0).
        m_Positf.fnx = lca * lsb * lcc + lsa * lsc
        m_Positf.fny = lsa * lsb * lcc - lca * lsc
        m_Positf.fnz = -lcb * lcc
        m_Positf.fox = lca * lsb * lsc - lsa * lcc
        m_Positf.foy = lsa * lsb * lsc + lca * lcc
        m_Positf.foz = -lcb * lsc
        ' The approach vector depends only on A and B, which matches how cvtoe reads A from fay
        ' and fax and B from faz.
        m_Positf.fax = lca * lcb
        m_Positf.fay = lsa * lcb
        m_Positf.faz = lsb
    End Sub

'----------------------------------------------------------------------------------------
'【 名  称   】: checkRange
'【 機能概要 】: 関節座標が可動範囲内にあるか確認する
'【 戻り値   】: 範囲内ならTrue
'----------------------------------------------------------------------------------------
    Private Function checkRange() As Boolean
        Dim index As Short
        For index = L01 To L06
            ' Joints 1 to 6 are checked in order, and the first one outside min to max returns
            ' False.
            If (m_Jointi.ijoi(index) < m_JointiMin.ijoi(index)) Then
                Return False
            End If
            If (m_Jointi.ijoi(index) > m_JointiMax.ijoi(index)) Then
                Return False
            End If
        Next index
        Return True
    End Function

'----------------------------------------------------------------------------------------
'【 名  称   】: checkSelfCollision
'【 機能概要 】: 自己干渉チェック
'【 戻り値   】: 干渉しなければTrue
'----------------------------------------------------------------------------------------
    Private Function checkSelfCollision() As Boolean
        ' Reads the target in m_Positf, so cetov must run first; lr is the horizontal radius from
        ' the Z axis.
        Dim lr As Single = Math.Sqrt(m_Positf.fx * m_Positf.fx + m_Positf.fy * m_Positf.fy)
        ' Inside the inner radius, a Z strictly between slots 2 and 3 collides, and so does a Z
        ' strictly between slots 5 and 4; a Z on a bound passes.
        If (lr < m_SelfCheck(0)) Then
            If ((m_Positf.fz > m_SelfCheck(2) And m_Positf.fz < m_SelfCheck(3)) Or (m_Positf.fz < m_SelfCheck(4) And m_Positf.fz > m_SelfCheck(5))) Then
                Return False
            End If
        Else
            ' At or beyond the inner radius, anything past the outer radius fails, and the band
            ' between slots 5 and 4 still applies.
            If (lr > m_SelfCheck(1)) Then
                Return False
            End If
            If (m_Positf.fz < m_SelfCheck(4) And m_Positf.fz > m_SelfCheck(5)) Then
                Return False
            End If
        End If
        Return True
    End Function

End Class
