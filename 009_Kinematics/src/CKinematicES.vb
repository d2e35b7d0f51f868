''' <summary>
''' Converts between the six joint angles of an arm and a tool pose. The pose is held in two forms:
''' position plus three angles in degrees (m_Positi), and position plus n, o, a direction vectors
''' (m_Positf). Cptob runs forward from joints to vectors, then cvtoe turns the vectors into angles;
''' cetov does the reverse angle-to-vector step that Cbtop2 needs before it solves the joints
''' analytically. Cbtop wraps Cbtop2 and Cptob in a loop that shifts the target until the forward
''' result lands on it, and restores both pose forms on failure. Cbtopx solves only the first three
''' joints for a position and keeps the current wrist joints. Geometry (jiku), tool offset, joint
''' limits and self-collision bounds are shared state, set through the properties before any
''' conversion.
''' </summary>
Public Class CKinematicES
    ''' <summary>
    ''' Pose in angle form: isp holds the configuration flags Cptob builds, ix..iz the position, and
    ''' ia..ic three angles in degrees as written by cvtoe and read by cetov.
    ''' </summary>
    Private Structure Positi
        Public isp As Byte           '姿勢
        Public ix, iy, iz As Single '位置
        Public ia, ib, ic As Single '角度
    End Structure
    ''' <summary>
    ''' Pose in vector form: the position plus the n, o and a direction vectors of the tool frame.
    ''' cetov fills the vectors from Positi, and Cptob fills them from the joints.
    ''' </summary>
    Private Structure Positf
        Public fsp As Short       '姿勢
        Public fx, fy, fz As Single 'XYZ座標
        Public fnx, fny, fnz As Single
        Public fox, foy, foz As Single
        Public fax, fay, faz As Single
    End Structure
    ''' <summary>
    ''' Wrist point without the tool, jiku(4) or jiku(8) offsets, written by both Cptob and Cbtop2.
    ''' </summary>
    Private Structure PositWst
        Public wx, wy, wz As Single
    End Structure
    ''' <summary>
    ''' Joint angles in degrees. Only indices 0 to 5 take part in the conversions and limit checks;
    ''' the angle property can still reach the rest.
    ''' </summary>
    Private Structure Jointi
        <VBFixedArray(14)> Public ijoi() As Single
        Public Sub Initialize()
            ReDim ijoi(14)
        End Sub
    End Structure

    ''' <summary>
    ''' Index names 0 to 11, used for joint slots and, in Cbtopx, also as jiku indices (L01 is
    ''' jiku(0), L02 is jiku(1), L08 is jiku(7)).
    ''' </summary>
    Private Const L01 As Short = 0 'ロボット座標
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
    Private Const L12 As Short = 11
    Private m_Positi As Positi
    Private m_PositWst As PositWst
    Private m_Positf As Positf
    ''' <summary>
    ''' m_Jointi is the current solution. m_JointiPre is the reference Cbtop2 unwraps joints 3 and 5
    ''' against, and it changes only through the angle setter. Min and Max are the inclusive limits
    ''' read by checkRange.
    ''' </summary>
    Private m_JointiPre, m_Jointi, m_JointiMin, m_JointiMax As Jointi
    ''' <summary>
    ''' Six self-collision bounds, indices 0 to 5, read by checkSelfCollision as two radii and two z
    ''' bands.
    ''' </summary>
    Private m_SelfCheck() As Single


    ''' <summary>
    ''' These pose properties read and write the fields directly; nothing else is recalculated until
    ''' a conversion method runs.
    ''' </summary>
    Public Property sp() As Byte
        Get
            Return (m_Positi.isp)
        End Get
        Set(ByVal Value As Byte)
            m_Positi.isp = Value
        End Set
    End Property
    Public Property x() As Single
        Get
            Return (m_Positi.ix)
        End Get
        Set(ByVal Value As Single)
            m_Positi.ix = Value
        End Set
    End Property
    Public Property y() As Single
        Get
            Return (m_Positi.iy)
        End Get
        Set(ByVal Value As Single)
            m_Positi.iy = Value
        End Set
    End Property
    Public Property z() As Single
        Get
            Return (m_Positi.iz)
        End Get
        Set(ByVal Value As Single)
            m_Positi.iz = Value
        End Set
    End Property
    Public Property a() As Single
        Get
            Return (m_Positi.ia)
        End Get
        Set(ByVal Value As Single)
            m_Positi.ia = Value
        End Set
    End Property
    Public Property b() As Single
        Get
            Return (m_Positi.ib)
        End Get
        Set(ByVal Value As Single)
            m_Positi.ib = Value
        End Set
    End Property
    Public Property c() As Single
        Get
            Return (m_Positi.ic)
        End Get
        Set(ByVal Value As Single)
            m_Positi.ic = Value
        End Set
    End Property
    ''' <summary>
    ''' Writing wx..wz has no effect on any conversion, because Cptob and Cbtop2 both overwrite the
    ''' wrist point before they use it.
    ''' </summary>
    Public Property wx() As Single
        Get
            Return (m_PositWst.wx)
        End Get
        Set(ByVal Value As Single)
            m_PositWst.wx = Value
        End Set
    End Property
    Public Property wy() As Single
        Get
            Return (m_PositWst.wy)
        End Get
        Set(ByVal Value As Single)
            m_PositWst.wy = Value
        End Set
    End Property
    Public Property wz() As Single
        Get
            Return (m_PositWst.wz)
        End Get
        Set(ByVal Value As Single)
            m_PositWst.wz = Value
        End Set
    End Property
    Public Property fx() As Single
        Get
            Return (m_Positf.fx)
        End Get
        Set(ByVal Value As Single)
            m_Positf.fx = Value
        End Set
    End Property
    Public Property fy() As Single
        Get
            Return (m_Positf.fy)
        End Get
        Set(ByVal Value As Single)
            m_Positf.fy = Value
        End Set
    End Property
    Public Property fz() As Single
        Get
            Return (m_Positf.fz)
        End Get
        Set(ByVal Value As Single)
            m_Positf.fz = Value
        End Set
    End Property
    Public Property fnx() As Single
        Get
            Return (m_Positf.fnx)
        End Get
        Set(ByVal Value As Single)
            m_Positf.fnx = Value
        End Set
    End Property
    Public Property fny() As Single
        Get
            Return (m_Positf.fny)
        End Get
        Set(ByVal Value As Single)
            m_Positf.fny = Value
        End Set
    End Property
    Public Property fnz() As Single
        Get
            Return (m_Positf.fnz)
        End Get
        Set(ByVal Value As Single)
            m_Positf.fnz = Value
        End Set
    End Property
    Public Property fox() As Single
        Get
            Return (m_Positf.fox)
        End Get
        Set(ByVal Value As Single)
            m_Positf.fox = Value
        End Set
    End Property
    Public Property foy() As Single
        Get
            Return (m_Positf.foy)
        End Get
        Set(ByVal Value As Single)
            m_Positf.foy = Value
        End Set
    End Property
    Public Property foz() As Single
        Get
            Return (m_Positf.foz)
        End Get
        Set(ByVal Value As Single)
            m_Positf.foz = Value
        End Set
    End Property
    Public Property fax() As Single
        Get
            Return (m_Positf.fax)
        End Get
        Set(ByVal Value As Single)
            m_Positf.fax = Value
        End Set
    End Property
    Public Property fay() As Single
        Get
            Return (m_Positf.fay)
        End Get
        Set(ByVal Value As Single)
            m_Positf.fay = Value
        End Set
    End Property
    Public Property faz() As Single
        Get
            Return (m_Positf.faz)
        End Get
        Set(ByVal Value As Single)
            m_Positf.faz = Value
        End Set
    End Property

    ''' <summary>
    ''' Default indexed property over the current joints. Setting a joint also sets the same slot of
    ''' m_JointiPre, so the value a caller last set becomes the reference for choosing the turn of
    ''' joints 3 and 5. Values written by Cbtop2 and Cbtopx do not move that reference.
    ''' </summary>
    Default Public Property angle(ByVal Index As Short) As Single
        Get
            Return (m_Jointi.ijoi(Index))
        End Get
        Set(ByVal Value As Single)
            m_JointiPre.ijoi(Index) = Value
            m_Jointi.ijoi(Index) = Value
        End Set
    End Property
    ''' <summary>
    ''' Joint limits in degrees. Both start at 0 after New, so checkRange rejects any nonzero joint
    ''' until they are set.
    ''' </summary>
    Public Property min(ByVal Index As Short) As Single
        Get
            Return (m_JointiMin.ijoi(Index))
        End Get
        Set(ByVal Value As Single)
            m_JointiMin.ijoi(Index) = Value
        End Set
    End Property
    Public Property max(ByVal Index As Short) As Single
        Get
            Return (m_JointiMax.ijoi(Index))
        End Get
        Set(ByVal Value As Single)
            m_JointiMax.ijoi(Index) = Value
        End Set
    End Property
    ''' <summary>
    ''' Arm geometry: jiku holds lengths and offsets read by index (0, 1, 2, 3, 4, 7, 8, 10 and 11
    ''' in these formulas), and toolpr holds the tool frame relative to the flange.
    ''' </summary>
    Private Structure Linf
        <VBFixedArray(12)> Public jiku() As Single
        Public toolpr As tool
        Public Sub Initialize()
            ReDim jiku(12)
        End Sub
    End Structure
    ''' <summary>
    ''' Tool offset: ftx..ftz is a translation along the flange's n, o and a axes, and fta..ftc are
    ''' three rotation angles in degrees that Cptob applies and Cbtop2 removes.
    ''' </summary>
    Private Structure tool
        Public ftx, fty, ftz As Single    '位置

        Public fta, ftb, ftc As Single    '角度
    End Structure
    Private m_Linf As Linf
    Public Property toolx() As Single
        Get
            Return (m_Linf.toolpr.ftx)
        End Get
        Set(ByVal Value As Single)
            m_Linf.toolpr.ftx = Value
        End Set
    End Property
    Public Property tooly() As Single
        Get
            Return (m_Linf.toolpr.fty)
        End Get
        Set(ByVal Value As Single)
            m_Linf.toolpr.fty = Value
        End Set
    End Property
    Public Property toolz() As Single
        Get
            Return (m_Linf.toolpr.ftz)
        End Get
        Set(ByVal Value As Single)
            m_Linf.toolpr.ftz = Value
        End Set
    End Property
    Public Property toola() As Single
        Get
            Return (m_Linf.toolpr.fta)
        End Get
        Set(ByVal Value As Single)
            m_Linf.toolpr.fta = Value
        End Set
    End Property
    Public Property toolb() As Single
        Get
            Return (m_Linf.toolpr.ftb)
        End Get
        Set(ByVal Value As Single)
            m_Linf.toolpr.ftb = Value
        End Set
    End Property
    Public Property toolc() As Single
        Get
            Return (m_Linf.toolpr.ftc)
        End Get
        Set(ByVal Value As Single)
            m_Linf.toolpr.ftc = Value
        End Set
    End Property
    ''' <summary>
    ''' Self-collision bounds 0 to 5; checkSelfCollision shows how each one is compared.
    ''' </summary>
    Public Property slfchk(ByVal Index As Short) As Single
        Get
            Return (m_SelfCheck(Index))
        End Get
        Set(ByVal Value As Single)
            m_SelfCheck(Index) = Value
        End Set
    End Property
    ''' <summary>
    ''' Geometry parameter by index, 0 to 12; the conversions read these on every call.
    ''' </summary>
    Public Property jiku(ByVal Index As Short) As Single
        Get
            Return (m_Linf.jiku(Index))
        End Get
        Set(ByVal Value As Single)
            m_Linf.jiku(Index) = Value
        End Set
    End Property
    ''' <summary>
    ''' Scratch for Cptob: ta..tc are the tool angles in radians, and k1..k7 are shared
    ''' sub-expressions reused for both the vectors and the position.
    ''' </summary>
    Private Structure cw_struct
        Public ta, tb, tc As Single
        Public k1, k2, k3, k4, k5, k6, k7 As Single '部分積用
    End Structure
    ''' <summary>
    ''' Forward kinematics: reads m_Jointi, jiku and the tool, then writes m_Positf (vectors,
    ''' position, flags), m_PositWst and, through cvtoe, m_Positi. It has no failure path and
    ''' returns True. With all joints and tool angles at 0: n = (0,0,-1), o = (0,1,0), a = (1,0,0),
    ''' and wrist = (jiku(7)+jiku(3), 0, jiku(0)-jiku(1)-jiku(2)). The tool point adds jiku(4)+ftz
    ''' along x, fty along y, and -ftx-jiku(8) along z.
    ''' </summary>
    Public Function Cptob() As Boolean

        Dim veg(6) As Single
        Dim zz As Short
        Dim cw As cw_struct
        Dim co, c2, ca, c4, c5, c6 As Single
        Dim sn, s2, sa, s4, s5, s6 As Single
        Dim sinc, cosc, siny, cosy, sino, coso As Single
        Dim n1, n2, n3, o1, o2, o3 As Single
        Dim xn1, xo1, xa1 As Single
        Dim as11 As Single

        With m_Linf

            For zz = L01 To L06
                ' Degrees to radians for joints 0 to 5. veg(L07) then holds the sum of joints 1
                ' and 2, the link angle behind ca and sa.
                veg(zz) = m_Jointi.ijoi(zz) * 3.1415926535897 / 180.0
            Next

            veg(L07) = veg(L02) + veg(L03)


            co = Math.Cos(veg(L01))
            c2 = Math.Cos(veg(L02))
            ca = Math.Cos(veg(L07))

            c4 = Math.Cos(veg(L04))
            c5 = Math.Cos(veg(L05))
            c6 = Math.Cos(veg(L06))

            sn = Math.Sin(veg(L01))
            s2 = Math.Sin(veg(L02))
            sa = Math.Sin(veg(L07))

            s4 = Math.Sin(veg(L04))
            s5 = Math.Sin(veg(L05))
            s6 = Math.Sin(veg(L06))
            ' 姿勢決定
            If (veg(L05) >= 0) Then
                ' Configuration flags, which Cbtop2 reads later to pick the same branch. &H2 is
                ' set when joint 4 is zero or positive, &H8 marks the elbow side, &H1 a negative
                ' joint 5, and &H4 a negative radial reach.
                m_Positf.fsp = &H2
            Else
                m_Positf.fsp = 0
            End If

            ' &H8 is set when joint 2 lies below minus the offset angle Atn2(jiku(3), jiku(2));
            ' Cbtop2 subtracts the same offset after choosing the sign of its elbow root.
            If (veg(L03) < -Atn2(.jiku(L04), .jiku(L03))) Then
                m_Positf.fsp = m_Positf.fsp Or &H8
            End If

            '計算開始

            cw.k1 = sn * s4 + co * sa * c4
            ' k1 to k4 are partial products of joint 0, the link angle and joint 3, and they recur
            ' in n and o below.
            cw.k2 = co * s4 - sn * sa * c4
            cw.k3 = sn * c4 - co * sa * s4
            cw.k4 = co * c4 + sn * sa * s4


            ' k5 to k7 fold in joint 4. They also form the direction along which jiku(8) is added
            ' to the position.
            cw.k5 = cw.k1 * c5 + co * ca * s5
            cw.k6 = cw.k2 * c5 - sn * ca * s5
            cw.k7 = -1.0 * ca * c4 * c5 + sa * s5


            ' xn1, xo1 and xa1 form the flange approach vector; with n and o below they make the
            ' flange frame before the tool rotation.
            xn1 = -1.0 * cw.k1 * s5 + co * ca * c5
            xo1 = -1.0 * (cw.k2 * s5 + sn * ca * c5)
            xa1 = ca * c4 * s5 + sa * c5

            ' &H1 records a negative joint 5; Cbtop2 sets or clears the same bit from its own
            ' result.
            If (veg(L06) < 0) Then
                m_Positf.fsp = m_Positf.fsp Or &H1
            End If

            ' n and o are the flange axes after the joint 5 rotation, mixing k5..k7 with k3 and k4
            ' by its cosine and sine.
            n1 = cw.k5 * c6 + cw.k3 * s6
            n2 = cw.k6 * c6 + cw.k4 * s6
            n3 = cw.k7 * c6 + ca * s4 * s6

            o1 = -1.0 * cw.k5 * s6 + cw.k3 * c6
            o2 = -1.0 * cw.k6 * s6 + cw.k4 * c6
            o3 = -1.0 * cw.k7 * s6 + ca * s4 * c6


            '座標系変換
            cw.ta = m_Linf.toolpr.fta * 3.1415926535897 / 180.0
            ' With all three tool angles at 0, every sine below is 0, so fn, fo and fa equal n, o
            ' and a.
            cw.tb = m_Linf.toolpr.ftb * 3.1415926535897 / 180.0
            cw.tc = m_Linf.toolpr.ftc * 3.1415926535897 / 180.0

            sinc = Math.Sin(cw.ta)
            cosc = Math.Cos(cw.ta)
            siny = Math.Sin(cw.tb)
            cosy = Math.Cos(cw.tb)
            sino = Math.Sin(cw.tc)
            coso = Math.Cos(cw.tc)
            'nx,ny,nz
            m_Positf.fnx = n1 * (cosc * cosy * coso - sinc * sino) - o1 * (sinc * cosy * coso + cosc * sino) - xn1 * siny * coso
            ' Each row applies one set of tool rotation coefficients to n, o and a; Cbtop2
            ' multiplies by the transposed coefficients to undo this.
            m_Positf.fny = n2 * (cosc * cosy * coso - sinc * sino) - o2 * (sinc * cosy * coso + cosc * sino) - xo1 * siny * coso
            m_Positf.fnz = n3 * (cosc * cosy * coso - sinc * sino) - o3 * (sinc * cosy * coso + cosc * sino) - xa1 * siny * coso
            'ox,oy,oz
            m_Positf.fox = n1 * (cosc * cosy * sino + sinc * coso) - o1 * (sinc * cosy * sino - cosc * coso) - xn1 * siny * sino
            m_Positf.foy = n2 * (cosc * cosy * sino + sinc * coso) - o2 * (sinc * cosy * sino - cosc * coso) - xo1 * siny * sino
            m_Positf.foz = n3 * (cosc * cosy * sino + sinc * coso) - o3 * (sinc * cosy * sino - cosc * coso) - xa1 * siny * sino
            'ax,ay,az
            m_Positf.fax = n1 * cosc * siny - o1 * sinc * siny + xn1 * cosy
            m_Positf.fay = n2 * cosc * siny - o2 * sinc * siny + xo1 * cosy
            m_Positf.faz = n3 * cosc * siny - o3 * sinc * siny + xa1 * cosy

            '座標変換部分計算
            as11 = .jiku(7) + .jiku(1) * s2 + .jiku(2) * sa + .jiku(3) * ca
            ' as11 is the wrist's radial reach from the base axis, jiku(7) plus the link
            ' projections. A negative reach sets &H4, which Cbtop2 uses to mirror its joint 0
            ' solution.
            If (as11 < 0.0) Then
                m_Positf.fsp = m_Positf.fsp Or &H4
            End If
            ' The reach is turned by joint 0 with y negated, so a positive joint 0 moves the wrist
            ' toward negative y.
            m_PositWst.wx = as11 * co
            m_PositWst.wy = -as11 * sn
            m_PositWst.wz = .jiku(0) - .jiku(1) * c2 - .jiku(2) * ca + .jiku(3) * sa
            ' Tool point: the wrist plus the tool translation along the flange n and o (not the
            ' tool-rotated vectors), jiku(4)+ftz along a, and jiku(8) along k5..k7. Cbtop2 removes
            ' every term except jiku(8), which Cbtop then iterates away.
            m_Positf.fx = m_PositWst.wx + .toolpr.ftx * n1 + .toolpr.fty * o1 + (.jiku(4) + .toolpr.ftz) * xn1 + .jiku(8) * cw.k5
            m_Positf.fy = m_PositWst.wy + .toolpr.ftx * n2 + .toolpr.fty * o2 + (.jiku(4) + .toolpr.ftz) * xo1 + .jiku(8) * cw.k6
            m_Positf.fz = m_PositWst.wz + .toolpr.ftx * n3 + .toolpr.fty * o3 + (.jiku(4) + .toolpr.ftz) * xa1 + .jiku(8) * cw.k7
        End With
        ' Refreshes m_Positi from the new vectors, including isp, so the caller's configuration
        ' flags are replaced.
        cvtoe()
        Return True
    End Function

    ''' <summary>
    ''' Allocates every array. Array fields in structures start as Nothing, so without these calls
    ''' the indexed properties would fail. m_SelfCheck gets indices 0 to 5.
    ''' </summary>
    Public Sub New()

        ReDim m_SelfCheck(L06 - L01)
        m_JointiPre.Initialize()
        m_Jointi.Initialize()
        m_JointiMin.Initialize()
        m_JointiMax.Initialize()
        m_Linf.Initialize()

    End Sub

    ''' <summary>
    ''' Turns the vectors in m_Positf into angles and copies position and flags into m_Positi. It is
    ''' the inverse of cetov: a comes from (fay, fax), b is Arcsin of faz, and c comes from -foz and
    ''' -fnz.
    ''' </summary>
    Public Sub cvtoe()

        Dim cost, alp, bet, thx, thy, thz As Single
        '座標からrpy変換

        If (Math.Abs(m_Positf.fax) <= 0.0000873) And (Math.Abs(m_Positf.fay) <= 0.0000873) Then
            ' When a is within tolerance of vertical, its x and y give no direction, so a is fixed
            ' at 0 and c is read from fny and foy. With a = 0, cetov writes fny = -sin c and foy =
            ' cos c, which this recovers.
            alp = 0.0
            bet = Atn2(-m_Positf.fny, m_Positf.foy)
        Else
            alp = Atn2(m_Positf.fay, m_Positf.fax)
            bet = Atn2(-m_Positf.foz, -m_Positf.fnz)
        End If
        ' Rounding can push faz just past ±1, so values within the tolerance are clamped before
        ' Arcsin.
        If (m_Positf.faz > 1) And (m_Positf.faz < 1.0000873) Then
            cost = 1.0
        ElseIf (m_Positf.faz < -1) And (m_Positf.faz > -1.0000873) Then
            cost = -1.0
        Else
            cost = m_Positf.faz
        End If
        thy = Arcsin(cost)


        ' The scratch names are reused here: thz ends as b in degrees, thx as c and thy as a, and
        ' they are stored to ib, ic and ia.
        thz = thy * 180 / 3.1415926535897
        thx = bet * 180 / 3.1415926535897
        thy = alp * 180 / 3.1415926535897
        With m_Positi
            .ix = m_Positf.fx
            .iy = m_Positf.fy
            .iz = m_Positf.fz
            .ia = thy
            .ib = thz
            .ic = thx
        End With
        m_Positi.isp = m_Positf.fsp
    End Sub
    ''' <summary>
    ''' Inverse kinematics for the pose in m_Positi. Cbtop2 leaves out the jiku(8) term that Cptob
    ''' adds, so the target is first pulled toward the origin by |jiku(8)|, then corrected for up to
    ''' 11 rounds. On success m_Jointi holds the joints and m_Positi their forward pose. On failure
    ''' both pose forms are restored, while m_Jointi keeps whatever Cbtop2 last wrote.
    ''' </summary>
    Public Function Cbtop(Optional ByRef bSp As Boolean = False) As Boolean

        Dim pos_data As Positi
        Dim veg1(2) As Single
        Dim zz As Short
        Dim dummy As Single

        Dim modipos000 As Positi
        Dim mod_pos000 As Positf

        ' Snapshots of both pose forms; modipos000 is the target used in the error test.
        modipos000 = m_Positi
        mod_pos000 = m_Positf

        Cbtop = False
        veg1(0) = m_Positi.ix
        veg1(1) = m_Positi.iy
        veg1(2) = m_Positi.iz
        ' Unit vector toward the target, skipped at the origin to avoid dividing by zero. Example:
        ' target (300,400,0) with jiku(8)=10 gives the unit vector (0.6,0.8,0) and the guess
        ' (294,392,0).
        dummy = Math.Sqrt(veg1(0) ^ 2 + veg1(1) ^ 2 + veg1(2) ^ 2)
        If (dummy > 0.0000873) Then
            For zz = 0 To 2
                veg1(zz) = veg1(zz) / dummy
            Next

            m_Positi.ix = m_Positi.ix - Math.Abs(m_Linf.jiku(8)) * veg1(0)
            m_Positi.iy = m_Positi.iy - Math.Abs(m_Linf.jiku(8)) * veg1(1)
            m_Positi.iz = m_Positi.iz - Math.Abs(m_Linf.jiku(8)) * veg1(2)
        End If

        pos_data = m_Positi

        ' Each round solves the guess, runs the joints forward (overwriting m_Positi) and measures
        ' the position error against the target.
        For zz = 0 To 10
            If (Cbtop2(bSp) = False) Then
                GoTo err000
            End If
            If (Cptob() = False) Then
                GoTo err000
            End If

            veg1(0) = m_Positi.ix - modipos000.ix
            veg1(1) = m_Positi.iy - modipos000.iy
            veg1(2) = m_Positi.iz - modipos000.iz
            ' Converged when all three coordinates lie within 0.0000873 of the target.
            If ((Math.Abs(veg1(0)) < 0.0000873) And (Math.Abs(veg1(1)) < 0.0000873) And (Math.Abs(veg1(2)) < 0.0000873)) Then
                Cbtop = True
                Exit For
            End If

            ' The error is subtracted from the guess, not from the forward result. pos_data keeps
            ' the caller's angles and flags, so each round solves the target orientation again.
            ' Example: guess x 294 that lands at 301 against a target of 300 becomes 293.
            pos_data.ix = pos_data.ix - veg1(0)
            pos_data.iy = pos_data.iy - veg1(1)
            pos_data.iz = pos_data.iz - veg1(2)

            m_Positi = pos_data
        Next
        ' Eleven rounds without convergence count as failure.
        If Cbtop = False Then
            m_Positi = modipos000
            m_Positf = mod_pos000
        End If
        Exit Function

err000:
        ' A failed Cbtop2 arrives here and gets the same restore.
        m_Positi = modipos000
        m_Positf = mod_pos000

        Cbtop = False
    End Function

    ''' <summary>
    ''' Analytic inverse in one pass. It builds the vectors with cetov, checks self-collision,
    ''' strips the tool to get the wrist point, then solves joints 0 to 5 in order, with &amp;H4,
    ''' &amp;H8 and &amp;H2 choosing among the mirrored roots. m_Jointi and isp bit &amp;H1 are
    ''' written only when every step succeeds, and the result is the limit check. bSp selects
    ''' flag-driven or nearest-turn handling of joints 3 and 5.
    ''' </summary>
    Public Function Cbtop2(Optional ByRef bSp As Boolean = False) As Boolean


        Dim thy(5) As Single
        Dim n1, n2, n3, o1, o2, o3, a1, a2, a3 As Single
        Dim axxg6, axxg7, axxg8, pwxa1, pwya1, p1ba1 As Single
        Dim veg10, veg11, veg12, veg13 As Single
        Dim xc3, s3, ayy, thx As Single
        Dim s, c, siny, cosy, sa, ca As Single
        Dim s1, c1, c23, s23, s4, c4, s5, c5 As Single
        Dim i As Short
        Dim sp As Short
        Dim vegtop As Jointi

        vegtop.Initialize()

        cetov()          '姿勢から位置姿勢に変換

        Cbtop2 = False
        ' Collision is tested on the tool point before any solving; a rejection leaves m_Jointi
        ' unchanged.
        If checkSelfCollision() = False Then
            Exit Function
        End If


        ' jiku(11), in degrees, is the wrap bound for joint 5 when bSp is True.
        thy(5) = m_Linf.jiku(11) * 3.1415926535897 / 180.0


        veg10 = m_Linf.toolpr.fta * 3.1415926535897 / 180.0
        veg11 = m_Linf.toolpr.ftb * 3.1415926535897 / 180.0
        veg12 = m_Linf.toolpr.ftc * 3.1415926535897 / 180.0
        s = Math.Sin(veg10)
        c = Math.Cos(veg10)

        siny = Math.Sin(veg11)
        cosy = Math.Cos(veg11)
        sa = Math.Sin(veg12)
        ca = Math.Cos(veg12)

        '座標変換付き逆運動学計算

        'nx,ny,nz
        n1 = m_Positf.fnx * (c * cosy * ca - s * sa) + m_Positf.fox * (c * cosy * sa + s * ca) + m_Positf.fax * c * siny
        ' n, o and a here are the flange axes, recovered by the transposed tool rotation of Cptob.
        n2 = m_Positf.fny * (c * cosy * ca - s * sa) + m_Positf.foy * (c * cosy * sa + s * ca) + m_Positf.fay * c * siny
        n3 = m_Positf.fnz * (c * cosy * ca - s * sa) + m_Positf.foz * (c * cosy * sa + s * ca) + m_Positf.faz * c * siny
        'ox,oy,oz
        o1 = -m_Positf.fnx * (s * cosy * ca + c * sa) - m_Positf.fox * (s * cosy * sa - c * ca) - m_Positf.fax * s * siny
        o2 = -m_Positf.fny * (s * cosy * ca + c * sa) - m_Positf.foy * (s * cosy * sa - c * ca) - m_Positf.fay * s * siny
        o3 = -m_Positf.fnz * (s * cosy * ca + c * sa) - m_Positf.foz * (s * cosy * sa - c * ca) - m_Positf.faz * s * siny
        'ax,ay,az
        a1 = -m_Positf.fnx * siny * ca - m_Positf.fox * siny * sa + m_Positf.fax * cosy
        a2 = -m_Positf.fny * siny * ca - m_Positf.foy * siny * sa + m_Positf.fay * cosy
        a3 = -m_Positf.fnz * siny * ca - m_Positf.foz * siny * sa + m_Positf.faz * cosy

        '座標変換部分計算--------------------------
        axxg6 = m_Positf.fx - n1 * m_Linf.toolpr.ftx - o1 * m_Linf.toolpr.fty - a1 * (m_Linf.toolpr.ftz + m_Linf.jiku(4))
        ' Wrist point: the tool translation and jiku(4) are subtracted along the flange axes, but
        ' not the jiku(8) offset, which leaves the residual that Cbtop corrects.
        axxg7 = m_Positf.fy - n2 * m_Linf.toolpr.ftx - o2 * m_Linf.toolpr.fty - a2 * (m_Linf.toolpr.ftz + m_Linf.jiku(4))
        axxg8 = m_Positf.fz - n3 * m_Linf.toolpr.ftx - o3 * m_Linf.toolpr.fty - a3 * (m_Linf.toolpr.ftz + m_Linf.jiku(4))

        m_PositWst.wx = axxg6
        m_PositWst.wy = axxg7
        m_PositWst.wz = axxg8

        '----------------------------------------------------
        veg10 = m_Positf.fx ^ 2 + m_Positf.fy ^ 2
        veg11 = axxg6 ^ 2 + axxg7 ^ 2
        veg12 = m_Linf.jiku(10) ^ 2

        ' Both the tool point and the wrist must lie outside radius jiku(10) of the base axis,
        ' compared as squares.
        If (veg10 < veg12) Or (veg11 < veg12) Then
            Exit Function
        End If

        ' &H4 means Cptob saw a negative reach, so the wrist direction is reversed. The minus on
        ' joint 0 matches Cptob's wy = -as11·sin.
        If (m_Positf.fsp And &H4) Then
            veg10 = -axxg6
            veg11 = -axxg7
        Else
            veg10 = axxg6
            veg11 = axxg7
        End If
        thy(0) = -1.0 * Atn2(veg11, veg10)

        s1 = Math.Sin(thy(0))
        c1 = Math.Cos(thy(0))

        ' veg12 keeps the wrist height above jiku(0) for the joint 1 step below.
        veg12 = axxg8 - m_Linf.jiku(0)
        ' Cosine rule for the elbow: the squared distance from the shoulder (jiku(7) out along
        ' joint 0, height jiku(0)), minus the squared links, over twice jiku(1) times
        ' sqrt(jiku(2)²+jiku(3)²). Example: jiku(1)=300, jiku(2)=400, jiku(3)=0 and distance 500
        ' give (250000-250000)/240000 = 0.
        veg13 = ((axxg6 - m_Linf.jiku(7) * c1) ^ 2 + (axxg7 + m_Linf.jiku(7) * s1) ^ 2 + (axxg8 - m_Linf.jiku(0)) ^ 2 - _
                (m_Linf.jiku(1) ^ 2 + m_Linf.jiku(2) ^ 2 + m_Linf.jiku(3) ^ 2)) / _
                (Math.Sqrt(m_Linf.jiku(2) ^ 2 + m_Linf.jiku(3) ^ 2) * m_Linf.jiku(1) * 2.0)
        '----------------------------------------------------
        If (veg13 >= 1) Then
            ' Only overshoot past 1 is tolerated. Up to 1.0000873 it is treated as a fully
            ' stretched arm at 0; beyond that the point is out of reach.
            If (veg13 < 1.0000873) Then
                thy(2) = 0
            Else
                GoTo err000
            End If
        Else
            thy(2) = Arccos(veg13)
        End If

        ' &H8 picks the elbow side, then the link offset angle is removed to match Cptob's joint 2
        ' convention.
        If (m_Positf.fsp And &H8) Then
            thy(2) = -thy(2)
        End If
        thy(2) = thy(2) - Atn2(m_Linf.jiku(3), m_Linf.jiku(2))  'オフセット角度

        thy(3) = Math.Cos(thy(2))
        thy(4) = Math.Sin(thy(2))
        ' xc3 and s3 are the reach and height that the elbow gives the wrist in the link frame.
        ' Matching them against the measured reach ayy and height veg12 gives joint 1.
        xc3 = m_Linf.jiku(2) * thy(3) - m_Linf.jiku(3) * thy(4) + m_Linf.jiku(1)
        s3 = m_Linf.jiku(2) * thy(4) + m_Linf.jiku(3) * thy(3)
        ayy = axxg6 * c1 - axxg7 * s1 - m_Linf.jiku(7)
        veg11 = ayy * xc3 + veg12 * s3
        veg10 = s3 * ayy - xc3 * veg12

        thy(1) = Atn2(veg11, veg10)
        veg10 = thy(2) + thy(1)
        c23 = Math.Cos(veg10)
        s23 = Math.Sin(veg10)

        ' Joint 4 comes from Arccos of the approach vector's component along the forearm
        ' direction. A result within tolerance of 0 fails the solve, since joints 3 and 5 then
        ' share one axis.
        veg10 = c1 * a1 - s1 * a2
        veg12 = veg10 * c23 + a3 * s23
        thy(4) = Arccos(veg12)

        If (thy(4) < 0.0000873) Then
            GoTo err000
        End If

        ' Without &H2 the negative root is taken, matching Cptob, which sets &H2 only for a joint
        ' 4 that is not negative.
        If (m_Positf.fsp And &H2) = 0 Then
            thy(4) = -thy(4)
        End If
        s5 = Math.Sin(thy(4))
        c5 = Math.Cos(thy(4))
        veg10 = -a3 * c23 + veg10 * s23
        veg11 = -a2 * c1 - a1 * s1
        ' The sign of joint 4's sine decides which argument is flipped, so joint 3 lands on the
        ' side consistent with joint 4.
        If (s5 >= 0) Then
            veg10 = -veg10
        Else
            veg11 = -veg11
        End If
        thy(3) = Atn2(veg11, veg10)
        s4 = Math.Sin(thy(3))
        c4 = Math.Cos(thy(3))
        ' pwxa1..p1ba1 rebuild Cptob's k5..k7 from the solved joints. Projecting n onto them and
        ' onto the k3/k4 direction gives joint 5.
        pwxa1 = (s1 * s4 + c1 * s23 * c4) * c5 + c1 * c23 * s5
        pwya1 = (c1 * s4 - s1 * s23 * c4) * c5 - s1 * c23 * s5
        p1ba1 = -c23 * c4 * c5 + s23 * s5
        veg10 = n1 * (s1 * c4 - c1 * s23 * s4) + n2 * (c1 * c4 + s1 * s23 * s4) + n3 * c23 * s4
        veg11 = n1 * pwxa1 + n2 * pwya1 + n3 * p1ba1
        thx = Atn2(veg10, veg11)

        ' With bSp, joint 5 moves one full turn when it passes the jiku(11) bound on the side
        ' given by &H1. Example: jiku(11)=270 with the flag clear gives a bound of -90 degrees, so
        ' a raw -2.0 rad becomes 4.283 rad (245.4 degrees).
        If bSp = True Then
            sp = m_Positf.fsp And &H1
            If sp = 0 And thx < (thy(5) - 2 * 3.1415926535897) Then
                thy(5) = thx + (2 * 3.1415926535897)
            ElseIf sp = 1 And thx > (2 * 3.1415926535897 - thy(5)) Then
                thy(5) = thx - (2 * 3.1415926535897)
            Else
                thy(5) = thx
            End If
        Else
            thy(5) = thx
        End If

        ' The joints go to degrees in a scratch set, so m_Jointi is untouched until all choices
        ' are made.
        For i = L01 To L06
            vegtop.ijoi(i) = thy(i) * 180 / 3.1415926535897
        Next i

        ' Without bSp, joint 3 takes the turn (±720 in steps of 360) nearest its reference in
        ' m_JointiPre. Example: reference 170 and raw -175 give -895, -535, -175, 185 and 545, and
        ' 185 wins with a difference of 15.
        If bSp = False Then
            xc3 = vegtop.ijoi(L04) '現在角度
            veg10 = 720.0
            For i = -2 To 2
                veg11 = Math.Abs(xc3 + 360 * i - m_JointiPre.ijoi(L04))
                If veg11 < veg10 Then
                    veg10 = veg11
                    vegtop.ijoi(L04) = xc3 + 360 * i
                End If
            Next

            ' Joint 5 is then turned so that the sum of joints 3 and 5 stays nearest the reference
            ' sum. This keeps the net flange roll continuous when joint 3 was shifted.
            xc3 = vegtop.ijoi(L04) + vegtop.ijoi(L06) '現在角度
            s3 = vegtop.ijoi(L06) '現在角度
            veg10 = 720
            For i = -2 To 2
                veg11 = Math.Abs(xc3 + 360 * i - (m_JointiPre.ijoi(L04) + m_JointiPre.ijoi(L06)))
                If veg11 < veg10 Then
                    veg10 = veg11
                    vegtop.ijoi(L06) = s3 + 360 * i
                End If
            Next
        End If

        For i = L01 To L06
            m_Jointi.ijoi(i) = vegtop.ijoi(i)
        Next

        ' isp bit &H1 follows the sign of the final joint 5, as in Cptob.
        If (m_Jointi.ijoi(L06) >= 0) Then
            m_Positi.isp = m_Positi.isp And &HFE
        Else
            m_Positi.isp = m_Positi.isp Or &H1
        End If

        ' m_Jointi already holds the solution even if this limit check fails.
        Cbtop2 = checkRange()

        Exit Function

err000:
        Cbtop2 = False
    End Function

    ''' <summary>
    ''' Geometric solve of joints 0, 1 and 2 for the position in m_Positi. Joints 3 to 5 stay at
    ''' their current values, and the orientation angles are not read. Where two roots exist, the
    ''' one nearer the current joint wins. The work is done with joints 2, 3 and 5 negated, and they
    ''' are restored before writing degrees.
    ''' </summary>
    Public Function Cbtopx() As Boolean
        '========================================================================
        '       機能 : 位置・姿勢から関節角度への変換
        '========================================================================

        Dim veg(6) As Single
        Dim ic As Short
        Dim C1, C3, S1, S3 As Single
        Dim C4, C5, C6, S4, S5, S6 As Single
        Dim r31, r32, r12, r22 As Single
        Dim A, B As Single
        Dim a1, a2, k1, k2, k3, k4 As Single
        Dim c, th3 As Single
        Dim th12, th11 As Single

        '入力値
        m_Positf.fsp = m_Positi.isp
        ' Flags and position are copied from m_Positi; the vectors in m_Positf stay as they were.
        m_Positf.fx = m_Positi.ix
        m_Positf.fy = m_Positi.iy
        m_Positf.fz = m_Positi.iz

        For ic = L01 To L06
            veg(ic) = m_Jointi.ijoi(ic) * 3.1415926535897 / 180.0
        Next

        '''''''''''''幾何学的解法''''''''''''''
        '計算開始
        '座標変換
        veg(L03) = -veg(L03)
        veg(L04) = -veg(L04)
        veg(L06) = -veg(L06)
        veg(L05) = veg(L05)
        S4 = Math.Sin(veg(L04))
        C4 = Math.Cos(veg(L04))
        S5 = Math.Sin(veg(L05))
        C5 = Math.Cos(veg(L05))
        S6 = Math.Sin(veg(L06))
        C6 = Math.Cos(veg(L06))

        ' r31, r32 and r12 are the tool point's offset from the elbow frame, given by the fixed
        ' wrist joints, the tool translation and jiku(2), jiku(3), jiku(4) and jiku(8). r32 is the
        ' part out of the arm plane.
        r31 = -(S5 * C6) * m_Linf.toolpr.ftx + S5 * S6 * m_Linf.toolpr.fty + (m_Linf.toolpr.ftz + m_Linf.jiku(4)) * C5 + m_Linf.jiku(3) + m_Linf.jiku(8) * S5
        r32 = (S4 * C5 * C6 + C4 * S6) * m_Linf.toolpr.ftx - (S4 * C5 * S6 - C4 * C6) * m_Linf.toolpr.fty + (m_Linf.toolpr.ftz + m_Linf.jiku(4)) * (S4 * S5) - m_Linf.jiku(8) * (S4 * C5)
        r12 = -(C4 * C5 * C6 - S4 * S6) * m_Linf.toolpr.ftx + (C4 * C5 * S6 + S4 * C6) * m_Linf.toolpr.fty - (m_Linf.toolpr.ftz + m_Linf.jiku(4)) * (C4 * S5) + m_Linf.jiku(2) + m_Linf.jiku(8) * (C4 * C5)
        r22 = Math.Sqrt(m_Positf.fx ^ 2 + m_Positf.fy ^ 2)
        ' The target must lie beyond jiku(10) plus the tolerance from the base axis, and r22
        ' divides below.
        If (r22 < (m_Linf.jiku(10) + 0.0000873)) Then
            GoTo err000
        End If

        ' The out-of-plane offset over the horizontal distance gives the angle by which joint 0
        ' turns off the direct line to the target. Overshoot within tolerance is clamped; beyond
        ' that it cannot be reached.
        th11 = r32 / r22
        If ((th11 > 1.0000873) Or (-1.0000873 > th11)) Then GoTo err000
        If (1.0 < th11) Then th11 = 1.0
        If (-1.0 > th11) Then th11 = -1.0
        c = Arcsin(th11)
        ' fx = 0 is handled with ±π/2 directly. Otherwise the two candidates are the direct root
        ' and the root reversed by π, each wrapped into -π..π. Example: th12 = 0.5 and c = 0.1
        ' give k1 = 3.742, wrapped to -2.542, and k2 = 0.4.
        If (m_Positf.fx = 0.0) Then
            If (m_Positf.fy < 0.0) Then
                k2 = c - 3.1415926535897 / 2
                k1 = -c + 3.1415926535897 / 2
            Else
                k2 = c + 3.1415926535897 / 2
                k1 = -c - 3.1415926535897 / 2
            End If
        Else
            th12 = -Atn2(m_Positf.fy, m_Positf.fx)
            k1 = c + th12 + 3.1415926535897
            k2 = th12 - c
            If (k1 > 3.1415926535897) Then
                k1 = k1 - 2.0 * 3.1415926535897
            ElseIf (k1 < -3.1415926535897) Then
                k1 = k1 + 2.0 * 3.1415926535897
            End If
            If (k2 > 3.1415926535897) Then
                k2 = k2 - 2.0 * 3.1415926535897
            ElseIf (k2 < -3.1415926535897) Then
                k2 = k2 + 2.0 * 3.1415926535897
            End If
        End If
        ' The candidate nearer the current joint 0 wins, so the arm stays on its present side.
        If (Math.Abs(k1 - veg(L01)) < Math.Abs(k2 - veg(L01))) Then
            veg(L01) = k1
        Else
            veg(L01) = k2
        End If
        S1 = Math.Sin(veg(L01))
        C1 = Math.Cos(veg(L01))
        '-------------------------------------------
        A = 2 * m_Linf.jiku(L02) * Math.Sqrt(r31 ^ 2 + r12 ^ 2)
        ' Cosine rule for joint 2: B is the squared distance from the shoulder (jiku(7) along the
        ' turned arm, height jiku(0)) with r32 removed, minus jiku(1)² and the elbow-to-point
        ' length squared. A is twice the product of those two lengths.
        B = (m_Positf.fx - m_Linf.jiku(L08) * C1 + r32 * S1) ^ 2 + (m_Positf.fy + m_Linf.jiku(L08) * S1 + r32 * C1) ^ 2 + _
            (m_Positf.fz - m_Linf.jiku(L01)) ^ 2 - m_Linf.jiku(L02) ^ 2 - r31 ^ 2 - r12 ^ 2

        ' A ratio within tolerance past ±1 is clamped to its sign; further out the point is
        ' unreachable.
        th11 = B / A
        If (Math.Abs(th11) > 1.0) Then
            If (Math.Abs(th11) < 1.0000873) Then
                th11 = Math.Sign(th11)
            Else
                GoTo err000
            End If
        End If
        c = Arccos(th11)

        ' The two elbow roots are ±c less the angle of the r31/r12 offset, each wrapped only on
        ' the side it can overshoot past 270 degrees. The root nearer the current joint 2 in the
        ' negated convention is kept.
        th12 = Atn2(r31, r12)
        k1 = c - th12
        k2 = -c - th12
        If (k1 > 3.0 / 2 * 3.1415926535897) Then
            k1 = k1 - 2 * 3.1415926535897
        End If
        If (k2 < -3.0 / 2 * 3.1415926535897) Then
            k2 = k2 + 2 * 3.1415926535897
        End If

        If (Math.Abs(k1 - veg(L03)) < Math.Abs(k2 - veg(L03))) Then
            veg(L03) = k1
        Else
            veg(L03) = k2
        End If
        S3 = Math.Sin(veg(L03))
        C3 = Math.Cos(veg(L03))
        ''''''''''''''''''''''''''''''''''
        a1 = m_Linf.jiku(1) + r12 * C3 - r31 * S3
        a2 = r12 * S3 + r31 * C3
        ' a1 and a2 are the point's reach and height in the upper-arm frame; if both are near 0,
        ' joint 1 has no direction.
        If (Math.Abs(a1) < 0.0000873) And (Math.Abs(a2) < 0.0000873) Then
            GoTo err000
        End If
        k3 = (a1 * (m_Positf.fx * C1 - m_Positf.fy * S1 - m_Linf.jiku(L08)) + a2 * (m_Positf.fz - m_Linf.jiku(L01)))
        k4 = (a2 * (m_Positf.fx * C1 - m_Positf.fy * S1 - m_Linf.jiku(L08)) - a1 * (m_Positf.fz - m_Linf.jiku(L01)))
        ' Joint 1 is Arccos of k4 over the squared length, with its sign taken from k3; only small
        ' overshoots are clamped.
        th11 = k4 / (a1 ^ 2 + a2 ^ 2)
        If (Math.Abs(th11) > 1.0) And (Math.Abs(th11) < 1.0000873) Then
            th11 = Math.Sign(th11)
        End If
        th3 = Arccos(th11)
        If (k3 >= 0) Then
            veg(L02) = th3
        Else
            veg(L02) = -th3
        End If

        '右手 正 座標変換
        veg(L03) = -veg(L03)
        ' Back to the stored convention, then to degrees; joints 3 to 5 come out as they went in.
        veg(L04) = -veg(L04)
        veg(L06) = -veg(L06)
        veg(L05) = veg(L05)
        For ic = L01 To L06
            m_Jointi.ijoi(ic) = veg(ic) * 180 / 3.1415926535897
        Next

        ' Limit check on all six joints; by this point m_Jointi is already written.
        Cbtopx = checkRange()

        Exit Function
err000:
        Cbtopx = False
    End Function
    ''' <summary>
    ''' Builds the m_Positf vectors from angles a, b and c in m_Positi and copies position and
    ''' flags. a sets the approach vector's direction in the xy plane, b sets faz = sin b, and c
    ''' rolls n and o. Sines and cosines within tolerance of 0 are zeroed, so multiples of 90
    ''' degrees give exact components. Example: a = b = c = 0 yields n = (0,0,-1), o = (0,1,0), a =
    ''' (1,0,0), the frame Cptob gives for zero joints and zero tool angles.
    ''' </summary>
    Public Sub cetov()

        m_Positf.fsp = m_Positi.isp
        m_Positf.fx = m_Positi.ix
        m_Positf.fy = m_Positi.iy
        m_Positf.fz = m_Positi.iz
        Dim alp, bet, gam As Single
        Dim cost, siny, cosy, sint, co, At As Single

        alp = m_Positi.ia * 3.1415926535897 / 180.0
        bet = m_Positi.ib * 3.1415926535897 / 180.0
        gam = m_Positi.ic * 3.1415926535897 / 180.0
        cost = Math.Cos(alp)
        If (Math.Abs(cost) <= 0.0000873) Then
            cost = 0.0
        End If
        siny = Math.Sin(alp)
        If (Math.Abs(siny) <= 0.0000873) Then
            siny = 0.0
        End If
        cosy = Math.Cos(bet)
        If (Math.Abs(cosy) <= 0.0000873) Then
            cosy = 0.0
        End If
        sint = Math.Sin(bet)
        If (Math.Abs(sint) <= 0.0000873) Then
            sint = 0.0
        End If
        co = Math.Cos(gam)
        If (Math.Abs(co) <= 0.0000873) Then
            co = 0.0
        End If
        At = Math.Sin(gam)
        If (Math.Abs(At) <= 0.0000873) Then
            At = 0.0
        End If

        m_Positf.fnx = cost * sint * co + siny * At
        m_Positf.fny = siny * sint * co - cost * At
        m_Positf.fnz = -cosy * co
        m_Positf.fox = cost * sint * At - siny * co
        m_Positf.foy = siny * sint * At + cost * co
        m_Positf.foz = -cosy * At
        m_Positf.fax = cost * cosy
        m_Positf.fay = siny * cosy
        m_Positf.faz = sint
    End Sub

    ''' <summary>
    ''' Inclusive limits on joints 0 to 5, so a joint equal to its min or max passes; the first
    ''' violation returns False.
    ''' </summary>
    Private Function checkRange() As Boolean
        Dim i As Short

        For i = L01 To L06
            If (m_Jointi.ijoi(i) < m_JointiMin.ijoi(i)) Then
                Return (False)
            End If
            If (m_Jointi.ijoi(i) > m_JointiMax.ijoi(i)) Then
                Return (False)
            End If
        Next

        Return (True)
    End Function

    ''' <summary>
    ''' Rejects tool points in zones set by m_SelfCheck, where r is the horizontal distance from the
    ''' base axis. Inside radius slfchk(0), the open z bands (slfchk(2), slfchk(3)) and (slfchk(5),
    ''' slfchk(4)) are forbidden. Outside it, anything beyond radius slfchk(1) is forbidden, as is
    ''' the second band. All comparisons are strict, so points on a bound pass.
    ''' </summary>
    Private Function checkSelfCollision() As Boolean
        Dim veg As Single

        veg = Math.Sqrt(m_Positf.fx * m_Positf.fx + m_Positf.fy * m_Positf.fy)
        If (veg < m_SelfCheck(0)) Then
            ' And binds tighter than Or, so either band rejects the point. Example: slfchk(0)=100,
            ' slfchk(2)=0 and slfchk(3)=500 reject r=50, z=200.
            If (m_Positf.fz > m_SelfCheck(2)) And (m_Positf.fz < m_SelfCheck(3)) Or _
                (m_Positf.fz < m_SelfCheck(4)) And (m_Positf.fz > m_SelfCheck(5)) Then
                Return (False)
            End If
        Else
            If (veg > m_SelfCheck(1)) Then
                Return (False)
            End If
            If (m_Positf.fz < m_SelfCheck(4)) And (m_Positf.fz > m_SelfCheck(5)) Then
                Return (False)
            End If
        End If
        Return (True)
    End Function

End Class
