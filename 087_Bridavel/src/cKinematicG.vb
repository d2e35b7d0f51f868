''' <summary>
''' Converts between the six joint angles of an arm and the tool pose, which is held in two
''' Cartesian forms: m_Positi stores a position with A/B/C angles in degrees, and m_Positf stores a
''' position with n, o, a direction vectors. Cptob computes the pose from m_Jointi and then calls
''' cvtoe to fill the A/B/C form. Cbtop calls cetov to build the vectors from m_Positi, solves all
''' six joints and checks them. Cbtopx solves only J1 to J3 and keeps J4 to J6. Both directions
''' share the arm dimensions in jiku, the tool offset and the fsp/isp flag bits, which Cbtop reads
''' to choose solution branches. The limits, jiku, the tool and the slfchk values all start at zero,
''' so callers must set them before solving.
''' </summary>
Friend Class CKinematicG
    ''' <summary>
    ''' L01 to L12 are zero-based indices into jiku, slfchk and the joint arrays, so jiku(L04) means
    ''' element 3 and jiku(L12) means element 11.
    ''' </summary>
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
    ''' Holds the pose as position plus A, B, C angles in degrees. Cbtop and Cbtopx read it through
    ''' cetov or a direct copy, and cvtoe rewrites all of it at the end of Cptob.
    ''' </summary>
    Private m_Positi As Positi   ' Working System Coordinate row data structure
    ''' <summary>
    ''' Holds the arm point before the tool offsets and the jiku(4) length along the approach vector
    ''' are added. Cptob and Cbtop both overwrite it, and no solver reads it as input.
    ''' </summary>
    Private m_PositWst As PositWst   ' Intermediate result position of shoulder
    ''' <summary>
    ''' Holds the tool point, the tool-frame n, o and a vectors, and the fsp flag bits. Cptob or
    ''' cetov writes the vectors, and cvtoe and Cbtop read them.
    ''' </summary>
    Private m_Positf As Positf   ' Universal Coordinate row data structure
    ''' <summary>
    ''' Only the default angle setter writes these values; no solver does. They therefore stay at
    ''' the last externally set joints, and Cbtop unwraps J4 and J6 toward them.
    ''' </summary>
    Private m_JointiPre As Jointi   ' Previous joint angle data value structure
    ''' <summary>
    ''' Angles are in degrees. Cptob takes its input from here, Cbtop and Cbtopx write their results
    ''' here, and Cbtopx also reads J1 and J3 from here to pick the nearer of two candidates.
    ''' </summary>
    Private m_Jointi As Jointi   ' Row data structure of joint angle data value
    ''' <summary>
    ''' After Initialize every element is 0, so checkRange accepts only angles of exactly 0 until
    ''' each min and max has been set.
    ''' </summary>
    Private m_JointiMin As Jointi   ' Min value structure of joint angle data value
    Private m_JointiMax As Jointi   ' Max value structure of joint angle data value
    ''' <summary>
    ''' These are the six bounds read by checkSelfCollision. Slot 0 is an inner radius and slot 1 an
    ''' outer radius. Slots 2 and 3 form a Z band tested only inside the inner radius. Slots 5
    ''' (lower) and 4 (upper) form a Z band tested at every radius.
    ''' </summary>
    Private m_SelfCheck(5) As Single   ' Distance between reference axis and shoulder
    ''' <summary>
    ''' jiku holds the arm dimensions, indexed by L01 to L12, and toolpr holds the tool offset. Both
    ''' are zero until set through jiku() and toolx to toolc.
    ''' </summary>
    Private m_Linf As Linf   ' Structure of each parameter for calculation of positive and inverse kinematics
    ''' <summary>
    ''' The joint arrays and jiku exist only after these Initialize calls. The position structures
    ''' need no such call because they hold scalars only.
    ''' </summary>
    Sub New()
        Me.m_JointiPre.Initialize()
        Me.m_Jointi.Initialize()
        Me.m_JointiMin.Initialize()
        Me.m_JointiMax.Initialize()
        Me.m_Linf.Initialize()
    End Sub
    ''' <summary>
    ''' Cbtop rewrites only bit 1 of this byte, from the J6 sign. cvtoe replaces the whole byte with
    ''' fsp, and cetov copies it into fsp so that Cbtop can read its branch bits.
    ''' </summary>
    Public Property sp() As Byte   ' hand attribute
        Set(ByVal Value As Byte)
            Me.m_Positi.isp = Value
        End Set
        Get
            sp = Me.m_Positi.isp
        End Get
    End Property
    Public Property x() As Single   ' X coordinate structure [mm]
        Set(ByVal Value As Single)
            Me.m_Positi.ix = Value
        End Set
        Get
            x = Me.m_Positi.ix
        End Get
    End Property
    Public Property y() As Single   ' Y coordinate structure [mm]
        Set(ByVal Value As Single)
            Me.m_Positi.iy = Value
        End Set
        Get
            y = Me.m_Positi.iy
        End Get
    End Property
    Public Property z() As Single   ' Z coordinate structure [mm]
        Set(ByVal Value As Single)
            Me.m_Positi.iz = Value
        End Set
        Get
            z = Me.m_Positi.iz
        End Get
    End Property
    Public Property a() As Single   ' A axis around Z [deg]
        Set(ByVal Value As Single)
            Me.m_Positi.ia = Value
        End Set
        Get
            a = Me.m_Positi.ia
        End Get
    End Property
    Public Property b() As Single   ' B axis around Y  (elevation axis) [deg]
        Set(ByVal Value As Single)
            Me.m_Positi.ib = Value
        End Set
        Get
            b = Me.m_Positi.ib
        End Get
    End Property
    Public Property c() As Single   ' C axis around X (roll axis)[deg]
        Set(ByVal Value As Single)
            Me.m_Positi.ic = Value
        End Set
        Get
            c = Me.m_Positi.ic
        End Get
    End Property
    ''' <summary>
    ''' These are read-backs only. Setting them changes no result, because Cptob and Cbtop overwrite
    ''' the values before any use.
    ''' </summary>
    Public Property wx() As Single
        Set(ByVal Value As Single)
            Me.m_PositWst.wx = Value
        End Set
        Get
            Return Me.m_PositWst.wx
        End Get
    End Property
    Public Property wy() As Single
        Set(ByVal Value As Single)
            Me.m_PositWst.wy = Value
        End Set
        Get
            Return Me.m_PositWst.wy
        End Get
    End Property
    Public Property wz() As Single
        Set(ByVal Value As Single)
            Me.m_PositWst.wz = Value
        End Set
        Get
            Return Me.m_PositWst.wz
        End Get
    End Property
    ''' <summary>
    ''' The flag bits are: 1 when J6 is negative, 2 when J5 is negative, 4 when the radial reach
    ''' fS0_ is negative, and 8 when J3 is below -Atn2(jiku(3), jiku(2)). Cptob rebuilds them, and
    ''' cetov replaces them with sp.
    ''' </summary>
    Public Property fsp As Short
        Set(ByVal Value As Short)
            Me.m_Positf.fsp = Value
        End Set
        Get
            fsp = Me.m_Positf.fsp
        End Get
    End Property
    Public Property fx As Single
        Set(ByVal Value As Single)
            Me.m_Positf.fx = Value
        End Set
        Get
            fx = Me.m_Positf.fx
        End Get
    End Property
    Public Property fy As Single
        Set(ByVal Value As Single)
            Me.m_Positf.fy = Value
        End Set
        Get
            fy = Me.m_Positf.fy
        End Get
    End Property
    Public Property fz As Single
        Set(ByVal Value As Single)
            Me.m_Positf.fz = Value
        End Set
        Get
            fz = Me.m_Positf.fz
        End Get
    End Property
    ''' <summary>
    ''' Cptob writes these vectors with the tool rotation already applied, so they describe the tool
    ''' frame rather than the flange. Cbtop removes that rotation again before it solves.
    ''' </summary>
    Public Property fnx() As Single
        Set(ByVal Value As Single)
            Me.m_Positf.fnx = Value
        End Set
        Get
            Return Me.m_Positf.fnx
        End Get
    End Property
    Public Property fny() As Single
        Set(ByVal Value As Single)
            Me.m_Positf.fny = Value
        End Set
        Get
            Return Me.m_Positf.fny
        End Get
    End Property
    Public Property fnz() As Single
        Set(ByVal Value As Single)
            Me.m_Positf.fnz = Value
        End Set
        Get
            Return Me.m_Positf.fnz
        End Get
    End Property
    Public Property fox() As Single
        Set(ByVal Value As Single)
            Me.m_Positf.fox = Value
        End Set
        Get
            Return Me.m_Positf.fox
        End Get
    End Property
    Public Property foy() As Single
        Set(ByVal Value As Single)
            Me.m_Positf.foy = Value
        End Set
        Get
            Return Me.m_Positf.foy
        End Get
    End Property
    Public Property foz() As Single
        Set(ByVal Value As Single)
            Me.m_Positf.foz = Value
        End Set
        Get
            Return Me.m_Positf.foz
        End Get
    End Property
    Public Property fax() As Single
        Set(ByVal Value As Single)
            Me.m_Positf.fax = Value
        End Set
        Get
            Return Me.m_Positf.fax
        End Get
    End Property
    Public Property fay() As Single
        Set(ByVal Value As Single)
            Me.m_Positf.fay = Value
        End Set
        Get
            Return Me.m_Positf.fay
        End Get
    End Property
    Public Property faz() As Single
        Set(ByVal Value As Single)
            Me.m_Positf.faz = Value
        End Set
        Get
            Return Me.m_Positf.faz
        End Get
    End Property
    ''' <summary>
    ''' Writing an angle sets both the current and the previous value, which makes it the reference
    ''' Cbtop uses to unwrap J4 and J6. Valid indices run from 0 to 14, but the solvers use only 0
    ''' to 5.
    ''' </summary>
    Default Public Property angle(ByVal Index As Short) As Single  ' Joint angle (array creation) [deg]
        Set(ByVal Value As Single)
            Me.m_JointiPre.ijoi(Index) = Value
            Me.m_Jointi.ijoi(Index) = Value
        End Set
        Get
            angle = Me.m_Jointi.ijoi(Index)
        End Get
    End Property
    ''' <summary>
    ''' This is the inclusive lower limit that checkRange compares for indices 0 to 5. max works the
    ''' same way as the upper limit.
    ''' </summary>
    Public Property min(ByVal Index As Short) As Single   ' Min joint angle (array creation)
        Set(ByVal Value As Single)
            Me.m_JointiMin.ijoi(Index) = Value
        End Set
        Get
            min = Me.m_JointiMin.ijoi(Index)
        End Get
    End Property
    Public Property max(ByVal Index As Short) As Single   ' Max joint angle (array creation)
        Set(ByVal Value As Single)
            Me.m_JointiMax.ijoi(Index) = Value
        End Set
        Get
            max = Me.m_JointiMax.ijoi(Index)
        End Get
    End Property

    '  Arm edge offset structure
    Public Property toolx As Single   ' Arm edge offset x axis
        Set(ByVal Value As Single)
            ' Cptob adds ftx along n, fty along o and ftz plus jiku(4) along a to the arm point.
            ' Cbtop and Cbtopx subtract the same offsets.
            Me.m_Linf.toolpr.ftx = Value
        End Set
        Get
            toolx = Me.m_Linf.toolpr.ftx
        End Get
    End Property
    Public Property tooly As Single   ' Arm edge offset y axis
        Set(ByVal Value As Single)
            Me.m_Linf.toolpr.fty = Value
        End Set
        Get
            tooly = Me.m_Linf.toolpr.fty
        End Get
    End Property
    Public Property toolz As Single   ' Arm edge offset z axis
        Set(ByVal Value As Single)
            Me.m_Linf.toolpr.ftz = Value
        End Set
        Get
            toolz = Me.m_Linf.toolpr.ftz
        End Get
    End Property
    ''' <summary>
    ''' fta, ftb and ftc are the tool rotation angles in degrees. Cptob applies this rotation to the
    ''' flange vectors, and Cbtop removes it with the transposed matrix. Cbtopx ignores all three.
    ''' </summary>
    Public Property toola As Single   ' Arm edge offset a axis
        Set(ByVal Value As Single)
            Me.m_Linf.toolpr.fta = Value
        End Set
        Get
            toola = Me.m_Linf.toolpr.fta
        End Get
    End Property
    Public Property toolb As Single   ' Arm edge offset b axis
        Set(ByVal Value As Single)
            Me.m_Linf.toolpr.ftb = Value
        End Set
        Get
            toolb = Me.m_Linf.toolpr.ftb
        End Get
    End Property
    Public Property toolc As Single   ' Arm edge offset c axis
        Set(ByVal Value As Single)
            Me.m_Linf.toolpr.ftc = Value
        End Set
        Get
            toolc = Me.m_Linf.toolpr.ftc
        End Get
    End Property

    '   Array arrangement of collision check distance
    Public Property slfchk(ByVal Index As Short) As Single
        Set(ByVal Value As Single)
            ' Valid indices are 0 to 5; see m_SelfCheck for the meaning of each slot. Any other
            ' index throws.
            Me.m_SelfCheck(Index) = Value
        End Set
        Get
            slfchk = Me.m_SelfCheck(Index)
        End Get
    End Property

    '   Array arrangement of reference coordinates
    Public Property jiku(ByVal Index As Short) As Single
        Set(ByVal Value As Single)
            ' The code uses these indices: 0 is added to Z; 1 is a link scaled by the sine and
            ' cosine of J2; 2 and 3 are components of a link turned by J2+J3; 4 is added along the
            ' approach vector; 7 is the radial offset of the J2 pivot from the J1 axis; 10 is
            ' Cbtopx's minimum horizontal reach; 11 is the J6 bound in degrees used when bSp is
            ' True.
            Me.m_Linf.jiku(Index) = Value
        End Set
        Get
            jiku = Me.m_Linf.jiku(Index)
        End Get
    End Property

    ' Forward Kinematics
    Public Function Cptob() As Boolean
        ' 引数:なし
        Dim i As Short
        Dim d(6) As Double   ' 算出用
        For i = 0 To 5
            ' Only indices 0 to 5 (J1 to J6) are converted from degrees to radians.
            d(i) = Me.m_Jointi.ijoi(i) * 3.1415926535897 / 180#
        Next
        ' d(6) caches J2+J3, because the direction of the second link depends only on that sum.
        d(6) = d(L02) + d(L03)
        ' 関節(d1～d6)のSin,Cos計算
        Dim cw As cw_struct
        Dim c1 As Double = Math.Cos(d(0))
        Dim c2 As Double = Math.Cos(d(1))
        Dim c23 As Double = Math.Cos(d(6))
        Dim c4 As Double = Math.Cos(d(3))
        Dim C5 As Double = Math.Cos(d(4))
        Dim c6 As Double = Math.Cos(d(5))
        Dim s1 As Double = Math.Sin(d(0))
        Dim s2 As Double = Math.Sin(d(1))
        Dim s23 As Double = Math.Sin(d(6))
        Dim s4 As Double = Math.Sin(d(3))
        Dim S5 As Double = Math.Sin(d(4))
        Dim s6 As Double = Math.Sin(d(5))
        ' fsp is rebuilt on every call, starting here with 0 or 2 depending on the sign of J5.
        If (d(4) >= 0.0) Then
            Me.m_Positf.fsp = 0
        Else
            Me.m_Positf.fsp = 2
        End If
        ' Bit 8 marks J3 below minus the fixed link angle that Cbtop subtracts after its arccos.
        ' The flag therefore tells Cbtop which sign to give that arccos.
        If (d(2) < -mdlFunc.Atn2(Me.m_Linf.jiku(L04), Me.m_Linf.jiku(L03))) Then    'SW位置把握
            Me.m_Positf.fsp = Me.m_Positf.fsp Or 8
        End If
        ' 姿勢行列マトリクス要素算出
        cw.k1 = -1.0 * s1 * s4 - c1 * s23 * c4
        ' k1 to k4 are partial products of the J1, J2+J3 and J4 rotations. k5 to k7 add J5 and
        ' give the flange normal before J6 is applied.
        cw.k2 = c1 * s4 - s1 * s23 * c4
        cw.k3 = -1.0 * s1 * c4 + c1 * s23 * s4
        cw.k4 = c1 * c4 + s1 * s23 * s4
        cw.k5 = cw.k1 * C5 - c1 * c23 * S5
        cw.k6 = cw.k2 * C5 - s1 * c23 * S5
        cw.k7 = -1.0 * c23 * c4 * C5 + s23 * S5
        ' ax, ay, az is the flange approach direction, which does not depend on J6. With every
        ' joint at 0 it is (1, 0, 0).
        Dim ax As Double = cw.k1 * S5 + c1 * c23 * C5
        Dim ay As Double = cw.k2 * S5 + s1 * c23 * C5
        Dim az As Double = -1.0 * c23 * c4 * S5 - s23 * C5
        ' 手先の方向把握
        If (d(5) < 0.0) Then Me.m_Positf.fsp = Me.m_Positf.fsp Or 1
        ' n and o come from the vectors (k5, k6, k7) and (k3, k4, c23*s4) turned by J6. Cbtop
        ' later recovers J6 by projecting onto these same two vectors.
        Dim nx As Double = cw.k5 * c6 + cw.k3 * s6
        Dim ny As Double = cw.k6 * c6 + cw.k4 * s6
        Dim nz As Double = cw.k7 * c6 + c23 * s4 * s6
        Dim ox As Double = -1.0 * cw.k5 * s6 + cw.k3 * c6
        Dim oy As Double = -1.0 * cw.k6 * s6 + cw.k4 * c6
        Dim oz As Double = -1.0 * cw.k7 * s6 + c23 * s4 * c6
        ' 姿勢角算出
        cw.ta = Me.m_Linf.toolpr.fta * 3.1415926535897 / 180.0
        ' The cw fields are Single, so the tool angles here, and k1 to k7 above, are rounded to
        ' Single even though the joint sines and cosines are Double.
        cw.tb = Me.m_Linf.toolpr.ftb * 3.1415926535897 / 180.0
        cw.tc = Me.m_Linf.toolpr.ftc * 3.1415926535897 / 180.0
        Dim s1_ As Single = Math.Sin(cw.ta)
        Dim c1_ As Single = Math.Cos(cw.ta)
        Dim S2_ As Single = Math.Sin(cw.tb)
        Dim c2_ As Single = Math.Cos(cw.tb)
        Dim S3_ As Single = Math.Sin(cw.tc)
        Dim c3_ As Single = Math.Cos(cw.tc)
        ' Each tool-frame vector mixes n, o and a by one set of tool-rotation weights. With all
        ' three tool angles at zero the weights reduce, so fn = n, fo = o and fa = a.
        Me.m_Positf.fnx = nx * (c1_ * c2_ * c3_ - s1_ * S3_) - ox * (s1_ * c2_ * c3_ + c1_ * S3_) - ax * S2_ * c3_
        Me.m_Positf.fny = ny * (c1_ * c2_ * c3_ - s1_ * S3_) - oy * (s1_ * c2_ * c3_ + c1_ * S3_) - ay * S2_ * c3_
        Me.m_Positf.fnz = nz * (c1_ * c2_ * c3_ - s1_ * S3_) - oz * (s1_ * c2_ * c3_ + c1_ * S3_) - az * S2_ * c3_
        Me.m_Positf.fox = nx * (c1_ * c2_ * S3_ + s1_ * c3_) - ox * (s1_ * c2_ * S3_ - c1_ * c3_) - ax * S2_ * S3_
        Me.m_Positf.foy = ny * (c1_ * c2_ * S3_ + s1_ * c3_) - oy * (s1_ * c2_ * S3_ - c1_ * c3_) - ay * S2_ * S3_
        Me.m_Positf.foz = nz * (c1_ * c2_ * S3_ + s1_ * c3_) - oz * (s1_ * c2_ * S3_ - c1_ * c3_) - az * S2_ * S3_
        Me.m_Positf.fax = nx * c1_ * S2_ - ox * s1_ * S2_ + ax * c2_
        Me.m_Positf.fay = ny * c1_ * S2_ - oy * s1_ * S2_ + ay * c2_
        Me.m_Positf.faz = nz * c1_ * S2_ - oz * s1_ * S2_ + az * c2_
        ' shoulder position
        Dim fS0_ As Double = Me.m_Linf.jiku(7) + Me.m_Linf.jiku(L02) * s2 + Me.m_Linf.jiku(L03) * s23 + Me.m_Linf.jiku(L04) * c23
        ' fS0_ is the reach of the arm point along the J1 direction. A negative value means the
        ' point lies behind the J1 axis; it is flagged as bit 4 so that Cbtop points J1 the other
        ' way.
        If (fS0_ < 0.0) Then Me.m_Positf.fsp = Me.m_Positf.fsp Or 4

        ' work coordinate
        Me.m_PositWst.wx = fS0_ * c1
        ' Example: with jiku(0) = 400, jiku(1) = 300, jiku(2) = 250, jiku(3) = 50, jiku(7) = 100
        ' and every joint at 0, fS0_ = 100 + 50 = 150. That gives wx = 150, wy = 0 and wz = 400 +
        ' 300 + 250 = 950.
        Me.m_PositWst.wy = fS0_ * s1
        Me.m_PositWst.wz = Me.m_Linf.jiku(L01) + Me.m_Linf.jiku(L02) * c2 + Me.m_Linf.jiku(L03) * c23 - Me.m_Linf.jiku(L04) * s23
        ' universal coordinate
        Me.m_Positf.fx = m_PositWst.wx + m_Linf.toolpr.ftx * nx + m_Linf.toolpr.fty * ox + (m_Linf.jiku(L05) + m_Linf.toolpr.ftz) * ax
        ' The tool point uses the flange n, o, a, not the tool-rotated vectors. Continuing the
        ' example with jiku(4) = 80 and no tool offset, the approach vector is (1, 0, 0), so fx =
        ' 230, fy = 0 and fz = 950.
        Me.m_Positf.fy = m_PositWst.wy + m_Linf.toolpr.ftx * ny + m_Linf.toolpr.fty * oy + (m_Linf.jiku(L05) + m_Linf.toolpr.ftz) * ay
        Me.m_Positf.fz = m_PositWst.wz + m_Linf.toolpr.ftx * nz + m_Linf.toolpr.fty * oz + (m_Linf.jiku(L05) + m_Linf.toolpr.ftz) * az

        ' cvtoe must run only after fx to faz are final, because it derives A, B, C from them and
        ' copies the position and fsp into m_Positi.
        Call Me.cvtoe()
        ' Cptob has no failure path and does not check the joint limits, so it always returns
        ' True.
        Return True
    End Function
    '
    ' Conversion from universal coordinates to working system
    Public Sub cvtoe()
        ' 引数:None

        Dim d As Single
        Dim e As Single

        Dim h As Single
        Dim i As Single
        Dim j As Single
        Dim k As Single
        Dim l As Single
        Dim n As Single

        ' Ａ軸角度
        ' オイラー角のA角取得
        If (Math.Abs(Me.m_Positf.fax) <= 0.0000873 And _
            Math.Abs(Me.m_Positf.fay) <= 0.0000873) Then
            ' When the approach vector lies within 0.0000873 (about 0.005°) of the Z axis, B is
            ' near ±90° and A and C turn about the same axis. A is then fixed at 0 and C is taken
            ' from the Y components of n and o.
            e = 0.0
            n = -Me.m_Positf.fny
            i = Atn2(n, Me.m_Positf.foy)
        Else
            ' These formulas invert cetov, where fax = cos A·cos B, fay = sin A·cos B, fnz = -cos
            ' B·cos C and foz = -cos B·sin C.
            e = Atn2(Me.m_Positf.fay, Me.m_Positf.fax)
            n = -Me.m_Positf.foz
            Dim fWork As Single
            fWork = -Me.m_Positf.fnz
            i = Atn2(n, fWork)
        End If
        '
        ' Ｂ軸角度
        ' オイラー角のB角取得
        If (1.0 < Me.m_Positf.faz And Me.m_Positf.faz < 1.0000873) Then
            ' faz is sin B, as cetov builds it. A value past ±1 by less than 0.0000873, from
            ' rounding, is clamped before Arcsin.
            d = 1.0
        Else
            If ((-1.0) > Me.m_Positf.faz And Me.m_Positf.faz > -1.0000873) Then
                d = -1.0
            Else
                d = Me.m_Positf.faz
            End If
        End If
        h = Arcsin(d)
        ' The angles are converted back to degrees. The position is copied unchanged, because the
        ' two forms differ only in how they express orientation.
        j = e * 180 / 3.1415926535897
        k = h * 180 / 3.1415926535897
        l = i * 180 / 3.1415926535897

        With Me.m_Positi
            .ix = Me.m_Positf.fx
            .iy = Me.m_Positf.fy
            .iz = Me.m_Positf.fz
            .ia = j
            .ib = k
            .ic = l
        End With
        ' CByte throws OverflowException when fsp is outside 0 to 255. The bits set by Cptob sum
        ' to at most 15.
        Me.m_Positi.isp = CByte(Me.m_Positf.fsp)
        '
    End Sub

    ' Inverse Kinematics
    Public Function Cbtop(Optional ByRef bSp As Boolean = False) As Boolean
        ' 引数:bSp [I ]  bool型 True/False

        Dim n As Short
        ' d(0) to d(5) become J1 to J6 in radians. d(3) and d(4) briefly hold the cosine and sine
        ' of J3 before they become J4 and J5.
        Dim d(5) As Single
        Dim e_ As Single
        Dim f_ As Single
        Dim g_ As Single
        Dim q_ As Single
        Dim r_ As Single
        Dim s_ As Single
        Dim t_ As Single
        Dim u_ As Single
        Dim v_ As Single
        Dim nxx As Single
        Dim nyy As Single
        Dim ozz As Single
        Dim rx As Single
        Dim ry As Single
        Dim rz As Single
        Dim w1 As Single
        Dim w2 As Single
        Dim w3 As Single
        Dim sc As Single
        Dim w4 As Single
        Dim w5 As Single
        Dim xxt As Single
        Dim u As Single
        Dim sinA As Single
        Dim cosA As Single
        Dim sinB As Single
        Dim cosB As Single
        Dim sinC As Single
        Dim cosC As Single
        Dim s1_ As Single
        Dim c1_ As Single
        Dim c23_ As Single
        Dim s23_ As Single
        Dim s4 As Single
        Dim c4 As Single
        Dim s5 As Single
        Dim c5 As Single
        Dim nfsp As Short

        ' The solution is collected in jtmp, so m_Jointi stays unchanged when any step below jumps
        ' to done.
        Dim jtmp As Jointi = New Jointi()   ' 関節角データ値(仮)
        jtmp.Initialize()

        ' cetov rebuilds m_Positf from m_Positi, discarding any vectors Cptob left there. The fsp
        ' bits now come from sp.
        Call cetov()
        ' 自己干渉チェック
        If Not Me.checkSelfCollision() Then
            ' A jump to done before Cbtop has been assigned returns False, the default value of
            ' the Boolean result.
            GoTo done
        End If

        ' d(5) first holds jiku(11) in radians. It acts only as the J6 wrap bound when bSp is
        ' True, and every path that reaches the degree conversion overwrites it with the J6
        ' solution.
        d(5) = CSng(Me.m_Linf.jiku(L12) * 3.1415926535897 / 180.0)
        ' 三軸回転マトリクス要素算出
        w1 = CSng(Me.m_Linf.toolpr.fta * 3.1415926535897 / 180.0)
        ' w1 to w3 hold the tool A, B, C angles in radians here. They are reused further down as
        ' scratch values.
        w2 = CSng(Me.m_Linf.toolpr.ftb * 3.1415926535897 / 180.0)
        w3 = CSng(Me.m_Linf.toolpr.ftc * 3.1415926535897 / 180.0)
        '====A軸=====
        sinA = Math.Sin(w1)
        cosA = Math.Cos(w1)
        '====B軸=====
        sinB = Math.Sin(w2)
        cosB = Math.Cos(w2)
        '====C軸======
        sinC = Math.Sin(w3)
        cosC = Math.Cos(w3)
        '=====================
        w1 = cosA * cosB * cosC - sinA * sinC
        ' Each w1 to w3 triple collects the weights Cptob used for n, o or a across the three tool
        ' vectors. The sums therefore apply the transposed tool rotation and give the flange n
        ' (e_, f_, g_), o (q_, r_, s_) and a (t_, u_, v_).
        w2 = cosA * cosB * sinC + sinA * cosC
        w3 = cosA * sinB
        e_ = Me.m_Positf.fnx * w1 + Me.m_Positf.fox * w2 + Me.m_Positf.fax * w3
        f_ = Me.m_Positf.fny * w1 + Me.m_Positf.foy * w2 + Me.m_Positf.fay * w3
        g_ = Me.m_Positf.fnz * w1 + Me.m_Positf.foz * w2 + Me.m_Positf.faz * w3
        w1 = -(sinA * cosB * cosC + cosA * sinC)
        w2 = -(sinA * cosB * sinC - cosA * cosC)
        w3 = -sinA * sinB
        q_ = Me.m_Positf.fnx * w1 + Me.m_Positf.fox * w2 + Me.m_Positf.fax * w3
        r_ = Me.m_Positf.fny * w1 + Me.m_Positf.foy * w2 + Me.m_Positf.fay * w3
        s_ = Me.m_Positf.fnz * w1 + Me.m_Positf.foz * w2 + Me.m_Positf.faz * w3
        w1 = -sinB * cosC
        w2 = -sinB * sinC
        w3 = cosB
        t_ = Me.m_Positf.fnx * w1 + Me.m_Positf.fox * w2 + Me.m_Positf.fax * w3
        u_ = Me.m_Positf.fny * w1 + Me.m_Positf.foy * w2 + Me.m_Positf.fay * w3
        v_ = Me.m_Positf.fnz * w1 + Me.m_Positf.foz * w2 + Me.m_Positf.faz * w3
        ' 手先寸法を差し引いた手首位置
        nxx = Me.m_Positf.fx - e_ * Me.m_Linf.toolpr.ftx - q_ * Me.m_Linf.toolpr.fty - t_ * (Me.m_Linf.toolpr.ftz + Me.m_Linf.jiku(L05)) 'ox
        ' The arm point is the tool point minus the same offsets Cptob added. With the Cptob
        ' example and no tool rotation, (230, 0, 950) returns to (150, 0, 950).
        nyy = Me.m_Positf.fy - f_ * Me.m_Linf.toolpr.ftx - r_ * Me.m_Linf.toolpr.fty - u_ * (Me.m_Linf.toolpr.ftz + Me.m_Linf.jiku(L05)) 'oy
        ozz = Me.m_Positf.fz - g_ * Me.m_Linf.toolpr.ftx - s_ * Me.m_Linf.toolpr.fty - v_ * (Me.m_Linf.toolpr.ftz + Me.m_Linf.jiku(L05)) 'oz

        ' The arm point is stored before any of the failure tests below, so it is updated even
        ' when the solve later fails.
        Me.m_PositWst.wx = nxx
        Me.m_PositWst.wy = nyy
        Me.m_PositWst.wz = ozz

        ' A point exactly on the J1 axis leaves J1 undefined, so the solve fails. Only exact zeros
        ' fail here; points near the axis still go on.
        If (nxx = 0.0 And nyy = 0.0) Then GoTo done
        ' Bit 4 negates the point, turning J1 180° away from the arm point's bearing to match a
        ' negative reach in Cptob.
        If ((Me.m_Positf.fsp And &H4) <> 0) Then
            w1 = -nxx
            w2 = -nyy
        Else
            w1 = nxx
            w2 = nyy
        End If
        '
        d(0) = Atn2(w2, w1)

        s1_ = Math.Sin(d(0))
        c1_ = Math.Cos(d(0))
        '=== d(2) ===
        w3 = ozz - Me.m_Linf.jiku(L01)
        ' By the law of cosines, this takes the squared distance from the J2 pivot to the arm
        ' point, subtracts jiku(1)² + jiku(2)² + jiku(3)², and divides by 2·jiku(1)·√(jiku(2)² +
        ' jiku(3)²). The Cptob example gives (305000 - 155000) / 152971 ≈ 0.9806, the cosine of
        ' the angle whose tangent is 50/250.
        sc = (Math.Pow((nxx - Me.m_Linf.jiku(L08) * c1_), 2.0) + Math.Pow((nyy - Me.m_Linf.jiku(L08) * s1_), 2.0) +
            Math.Pow((ozz - Me.m_Linf.jiku(L01)), 2.0) - (Math.Pow(Me.m_Linf.jiku(L02), 2.0) + Math.Pow(Me.m_Linf.jiku(L03), 2.0) +
                                                         Math.Pow(Me.m_Linf.jiku(L04), 2.0))) / (Math.Sqrt(Math.Pow(Me.m_Linf.jiku(L03), 2.0) + Math.Pow(Me.m_Linf.jiku(L04), 2.0)) * Me.m_Linf.jiku(L02) * 2.0)

        '     cos-1に +1以上 -1以下の数が入らないようにする
        If (sc >= 1.0) Then
            ' A value above 1 by less than 0.0000873 is taken as the link pair fully stretched
            ' (raw angle 0). A larger value means the point is out of reach, and the solve fails.
            If (sc < 1.0000873) Then
                d(2) = 0.0
            Else
                GoTo done
            End If
        Else
            d(2) = Arccos(sc)
        End If
        ' Bit 8 selects the negative arccos branch, mirroring the flag Cptob sets.
        If ((Me.m_Positf.fsp And &H8) <> 0) Then
            d(2) = -d(2)
        End If
        ' Subtracting the fixed angle of the (jiku(2), jiku(3)) link turns the raw angle into J3
        ' as Cptob uses it.
        d(2) = d(2) - Atn2(Me.m_Linf.jiku(L04), Me.m_Linf.jiku(L03))

        '=== d(1) ===
        d(3) = Math.Cos(d(2))
        d(4) = Math.Sin(d(2))
        w4 = Me.m_Linf.jiku(L03) * d(3) - Me.m_Linf.jiku(L04) * d(4) + Me.m_Linf.jiku(L02)
        w5 = Me.m_Linf.jiku(L03) * d(4) + Me.m_Linf.jiku(L04) * d(3)
        ' xxt is the arm point's reach along the J1 direction minus the jiku(7) offset, which is
        ' Cptob's fS0_. w3 is its height above jiku(0).
        xxt = nxx * c1_ + nyy * s1_ - Me.m_Linf.jiku(L08)
        ' Expanding Cptob gives reach = sin J2·w4 + cos J2·w5 and height = cos J2·w4 - sin J2·w5.
        ' The two combinations here are therefore sin J2 and cos J2 times the positive factor w4²
        ' + w5².
        w2 = xxt * w4 - w3 * w5
        w1 = w4 * w3 + w5 * xxt
        d(1) = Atn2(w2, w1)

        '=== d(4) ===
        w1 = d(2) + d(1)
        c23_ = Math.Cos(w1)
        s23_ = Math.Sin(w1)
        ' w1 is the approach component along the J1 horizontal direction. w3 is the approach
        ' vector projected on the J2+J3 link direction, which Cptob's formulas make equal to cos
        ' J5.
        w1 = c1_ * t_ + s1_ * u_
        w3 = w1 * c23_ - v_ * s23_
        ' The arccos gives the size of J5; its sign is set below. A value below 0.0000873 fails,
        ' because both J4 inputs w1 and w2 vanish when sin J5 is 0.
        d(4) = Arccos(w3)

        ' 小さいとき不正
        If (d(4) < 0.0000873) Then GoTo done
        ' Bit 2 gives J5 the negative sign that Cptob recorded.
        If ((Me.m_Positf.fsp And &H2) <> 0) Then
            d(4) = -d(4)
        End If

        s5 = Math.Sin(d(4))
        c5 = Math.Cos(d(4))
        ' Before the sign flip, w1 equals -cos J4·sin J5 and w2 equals sin J4·sin J5. The branch
        ' below cancels the sign of sin J5, leaving a pair proportional to (cos J4, sin J4).
        w1 = v_ * c23_ + w1 * s23_
        w2 = u_ * c1_ - t_ * s1_
        If (s5 >= 0.0) Then
            w1 = -w1
        Else
            w2 = -w2
        End If
        '=== d(3) ===
        d(3) = Atn2(w2, w1)

        s4 = Math.Sin(d(3))
        c4 = Math.Cos(d(3))
        '=== d(5) ===
        rx = (-s1_ * s4 - c1_ * s23_ * c4) * c5 - c1_ * c23_ * s5
        ' rx, ry, rz rebuild Cptob's k5 to k7 from the solved J1 to J5.
        ry = (c1_ * s4 - s1_ * s23_ * c4) * c5 - s1_ * c23_ * s5
        rz = -c23_ * c4 * c5 + s23_ * s5
        ' Since Cptob forms n as k5..k7·cos J6 + (k3, k4, c23·s4)·sin J6, projecting the flange
        ' normal onto the two vectors yields sin J6 (w1) and cos J6 (w2).
        w1 = e_ * (-s1_ * c4 + c1_ * s23_ * s4) + f_ * (c1_ * c4 + s1_ * s23_ * s4) + g_ * c23_ * s4
        w2 = e_ * rx + f_ * ry + g_ * rz
        u = Atn2(w1, w2)

        ' With bSp True, J6 may move by a full turn toward the sign that isp bit 1 asks for,
        ' bounded by jiku(11). For example, with jiku(11) = 360 and bit 1 clear, u = -90° becomes
        ' 270°. A u within 0.0000873 of zero is left as it is.
        If (bSp) Then
            nfsp = Me.m_Positf.fsp And &H1
            If (nfsp = 0 And u < (d(5) - 6.2831853071794)) Then
                If (Math.Abs(u) < 0.0000873) Then
                    d(5) = u
                Else
                    d(5) = CSng(u + 6.2831853071794)
                End If
            Else
                If (nfsp = 1 And u > (6.2831853071794 - d(5))) Then
                    If (Math.Abs(u) < 0.0000873) Then
                        d(5) = u
                    Else
                        d(5) = CSng(u - 6.2831853071794)
                    End If
                Else
                    d(5) = u
                End If
            End If
        Else
            d(5) = u
        End If
        ' 単位ラジアンから単位degに変換
        For n = 0 To 5
            ' The angles go into jtmp in degrees; m_Jointi is written only after the unwrapping
            ' below.
            jtmp.ijoi(n) = d(n) * 180 / 3.1415926535897
        Next

        ' 手首フリップ（判定）
        ' 現在角より遠い角度にはならないようにする
        If Not bSp Then
            ' J4
            w4 = jtmp.ijoi(3) ' 現在角
            ' This is the starting distance. If every candidate differed from the previous J4 by
            ' at least 720°, J4 would stay unshifted.
            w1 = 720   ' 極大値
            ' Among J4 + 360·n for n = -2 to 2, the candidate closest to the previous J4 is kept.
            ' With previous 170° and solved -175°, 185° (15° away) wins over -175° (345° away).
            For n = -2 To 2
                w2 = Math.Abs(w4 + 360 * n - Me.m_JointiPre.ijoi(3))
                If (w2 < w1) Then
                    w1 = w2
                    jtmp.ijoi(3) = w4 + 360 * n
                End If
            Next
            ' J6
            w4 = jtmp.ijoi(3) + jtmp.ijoi(5)
            ' J6 is unwrapped by its sum with the already chosen J4, so J4+J6 stays closest to the
            ' previous sum. With previous J6 = 10° and solved J6 = 5°, the sum 190° is 10° from
            ' 180° at n = 0, so J6 stays 5°.
            w5 = jtmp.ijoi(5)
            w1 = 720   ' 極大値
            For n = -2 To 2
                w2 = Math.Abs(w4 + 360 * n - (Me.m_JointiPre.ijoi(3) + Me.m_JointiPre.ijoi(5)))
                If (w2 < w1) Then
                    w1 = w2
                    jtmp.ijoi(5) = w5 + 360 * n
                End If
            Next
        End If

        ' The joints are stored before checkRange, so m_Jointi holds them even when a limit then
        ' fails. m_JointiPre is left untouched.
        For n = 0 To 5
            Me.m_Jointi.ijoi(n) = jtmp.ijoi(n)
        Next
        ' 逆運動学後に手先方向チェック
        If (Me.m_Jointi.ijoi(L06) >= 0.0) Then
            ' Only bit 1 of isp is rewritten, from the final J6 sign. The other bits keep the
            ' values the caller or cvtoe set.
            Me.m_Positi.isp = CByte(Me.m_Positi.isp And &HFE)
        Else
            Me.m_Positi.isp = CByte(Me.m_Positi.isp Or &H1)
        End If

        ' The result is True only when J1 to J6 all lie within their min and max limits.
        Cbtop = Me.checkRange()
done:
        Return Cbtop

    End Function

    ' Conversion from working system to universal coordinates
    Public Sub cetov()
        ' 引数:None
        Dim c As Single, s As Single
        Dim a1 As Single
        Dim si As Single
        Dim a2 As Single
        Dim co As Single
        Dim a3 As Single
        Dim ct As Single, st As Single

        ' The flag bits travel with the pose: isp becomes fsp, so Cbtop can read bits 2, 4 and 8
        ' after this call.
        Me.m_Positf.fsp = Me.m_Positi.isp
        Me.m_Positf.fx = Me.m_Positi.ix
        Me.m_Positf.fy = Me.m_Positi.iy
        Me.m_Positf.fz = Me.m_Positi.iz

        ' ユニバーサル座標変換行列の設定
        a1 = CSng(Me.m_Positi.ia * 3.1415926535897 / 180.0)
        ' A, B and C are converted from degrees to radians in Single precision.
        a2 = CSng(Me.m_Positi.ib * 3.1415926535897 / 180.0)
        a3 = CSng(Me.m_Positi.ic * 3.1415926535897 / 180.0)
        '
        c = Math.Cos(a1)
        '
        If (Math.Abs(c) <= 0.0000873) Then c = 0.0
        s = Math.Sin(a1)
        If (Math.Abs(s) <= 0.0000873) Then s = 0.0
        '
        si = Math.Cos(a2)
        ' si holds the cosine and co the sine of B, so faz = sin B, matching the Arcsin in cvtoe.
        If (Math.Abs(si) <= 0.0000873) Then si = 0.0
        co = Math.Sin(a2)
        If (Math.Abs(co) <= 0.0000873) Then co = 0.0
        '
        ct = Math.Cos(a3)
        If (Math.Abs(ct) <= 0.0000873) Then ct = 0.0
        st = Math.Sin(a3)
        If (Math.Abs(st) <= 0.0000873) Then st = 0.0

        ' x 軸
        Me.m_Positf.fnx = c * co * ct + s * st
        ' The n, o and a vectors together form the rotation that cvtoe turns back into A, B, C.
        Me.m_Positf.fny = s * co * ct - c * st
        Me.m_Positf.fnz = -si * ct
        ' y 軸
        Me.m_Positf.fox = c * co * st - s * ct
        Me.m_Positf.foy = s * co * st + c * ct
        Me.m_Positf.foz = -si * st
        ' z 軸
        Me.m_Positf.fax = c * si
        Me.m_Positf.fay = s * si
        Me.m_Positf.faz = co
        '
    End Sub

    '
    Public Function Cbtopx() As Boolean
        ' 引数:None

        Dim n As Short
        Dim d(6) As Single

        Dim s4 As Single
        Dim c4 As Single
        Dim s5 As Single
        Dim c5 As Single
        Dim s6 As Single
        Dim c6 As Single
        Dim nxx As Single
        Dim nyy As Single
        Dim nzz As Single
        Dim xxt As Single
        Dim cx1 As Single
        Dim sx1 As Single
        Dim fp As Single
        Dim cxx As Single
        Dim syy As Single
        Dim s1 As Single
        Dim c1 As Single
        Dim s3 As Single
        Dim c3 As Single
        Dim a_1 As Single
        Dim b_1 As Single
        Dim cc_1 As Single
        Dim sqxy As Single
        Dim sn2 As Single
        Dim cs As Single
        Dim ss As Single

        ' Only the position is copied. ia, ib, ic and the tool angles play no part, and m_Positf's
        ' vectors are left as they were.
        Me.m_Positf.fsp = Me.m_Positi.isp
        Me.m_Positf.fx = Me.m_Positi.ix
        Me.m_Positf.fy = Me.m_Positi.iy
        Me.m_Positf.fz = Me.m_Positi.iz
        ' 単位degを単位ラジアンに変換
        For n = 0 To 5
            ' The current J1 and J3 are also the references for choosing between two candidate
            ' solutions for each. J4 to J6 are kept as given.
            d(n) = CSng(Me.m_Jointi.ijoi(n) * 3.1415926535897 / 180.0)
        Next

        ' 三角関数
        s4 = Math.Sin(d(L04))       ' sin of J4
        c4 = Math.Cos(d(L04))       ' cos of J4
        s5 = Math.Sin(d(L05))       ' sin of J5
        c5 = Math.Cos(d(L05))       ' cos of J5
        s6 = Math.Sin(d(L06))       ' sin of J6
        c6 = Math.Cos(d(L06))       ' cos of J6

        ' 手首から手先までのオフセット
        nxx = -s5 * c6 * Me.m_Linf.toolpr.ftx + s5 * s6 * Me.m_Linf.toolpr.fty _
                - (Me.m_Linf.toolpr.ftz + Me.m_Linf.jiku(L05)) * c5 + Me.m_Linf.jiku(L04)
        ' nxx, nyy and nzz give the tool point relative to the end of the jiku(1) link, in axes
        ' that turn with J2+J3, for the kept J4 to J6. nyy is the sideways part out of the arm
        ' plane.
        nyy = (s4 * c5 * c6 + c4 * s6) * Me.m_Linf.toolpr.ftx + (-s4 * c5 * s6 + c4 * c6) * Me.m_Linf.toolpr.fty _
                - (Me.m_Linf.toolpr.ftz + Me.m_Linf.jiku(L05)) * (s4 * s5)
        nzz = (-c4 * c5 * c6 + s4 * s6) * Me.m_Linf.toolpr.ftx + (c4 * c5 * s6 + s4 * c6) * Me.m_Linf.toolpr.fty _
                - (Me.m_Linf.toolpr.ftz + Me.m_Linf.jiku(L05)) * (-c4 * s5) + Me.m_Linf.jiku(L03)
        ' 加工位置指令の原点からの距離算出
        xxt = Math.Sqrt(Math.Pow(Me.m_Positf.fx, 2.0) + Math.Pow(Me.m_Positf.fy, 2.0))
        ' 位置的判別
        If (xxt < Me.m_Linf.jiku(L11) + 0.0000873) Then GoTo done
        ' cos(J1)
        cx1 = nyy / xxt
        ' 範囲外処理
        If (cx1 > 1.0000873 Or -1.0000873 > cx1) Then GoTo done
        ' Past the tolerance test above, a ratio just beyond ±1 is clamped so that Arcsin stays in
        ' its domain. The horizontal distance must also exceed jiku(10) plus 0.0000873.
        If 1.0 < cx1 Then
            cx1 = 1.0
        End If
        If (-1.0 > cx1) Then
            cx1 = -1.0
        End If

        ' sx1 is the angle by which J1 must turn away from the target's bearing so that the
        ' sideways offset nyy still meets the target.
        sx1 = Arcsin(cx1)
        '
        If (Me.m_Positf.fx = 0.0) Then
            ' When fx is exactly 0, the candidates are formed from ±π/2 by the sign of fy instead
            ' of Atn2, and they skip the wrap step.
            If Me.m_Positf.fy > 0 Then
                syy = sx1 - 1.57079632679485
                cxx = -sx1 + 1.57079632679485
            Else
                syy = sx1 + 1.57079632679485
                cxx = -sx1 - 1.57079632679485
            End If

        Else
            '
            fp = Atn2(Me.m_Positf.fy, Me.m_Positf.fx)
            ' The two J1 candidates lie on either side of the bearing fp and are wrapped into ±π.
            ' With fp = 90° and sx1 = 10°, cxx = -80° and syy = 80°.
            cxx = sx1 + fp - 3.1415926535897
            syy = fp - sx1

            If (cxx > 3.1415926535897) Then
                cxx = cxx - 6.2831853071794

            ElseIf (cxx < -3.1415926535897) Then

                cxx = cxx + 6.2831853071794

            End If
            '
            If (syy > 3.1415926535897) Then
                syy = syy - 6.2831853071794

            ElseIf (syy < -3.1415926535897) Then

                syy = syy + 6.2831853071794

            End If

        End If
        '
        '   (3)J1 解の取捨 
        If (Math.Abs(cxx - d(L01)) < Math.Abs(syy - d(L01))) Then
            ' The candidate nearer the current J1 is kept, so the arm does not swap configuration
            ' between calls.
            d(L01) = cxx
        Else
            d(L01) = syy
        End If

        '   (5)J3 解の算出 
        s1 = Math.Sin(d(L01))
        c1 = Math.Cos(d(L01))
        ' For the law of cosines, b_1 is the squared distance from the J2 pivot (shifted by nyy)
        ' to the target, minus jiku(1)² and the squared length of (nxx, nzz). b_1/a_1 is then the
        ' cosine of the angle between the two.
        a_1 = 2 * Me.m_Linf.jiku(L02) * Math.Sqrt(Math.Pow(nxx, 2.0) + Math.Pow(nzz, 2.0))
        b_1 = Math.Pow((Me.m_Positf.fx - Me.m_Linf.jiku(L08) * c1 + nyy * s1), 2.0) + Math.Pow((Me.m_Positf.fy - Me.m_Linf.jiku(L08) * s1 - nyy * c1), 2.0) + Math.Pow((Me.m_Positf.fz - Me.m_Linf.jiku(L01)), 2.0) - Math.Pow(Me.m_Linf.jiku(L02), 2.0) - Math.Pow(nxx, 2.0) - Math.Pow(nzz, 2.0)
        cx1 = b_1 / a_1
        ' 逆運動学計算cosJ3⇒範囲外処理
        If (Math.Abs(cx1) > 1.0) Then
            ' A cosine past ±1 by less than 0.0000873 snaps to ±1; a larger overshoot fails.
            If (Math.Abs(cx1) < 1.0000873) Then
                cx1 = Math.Sign(cx1)
            Else
                GoTo done
            End If
        End If
        sx1 = Arccos(cx1)
        fp = Atn2(nxx, nzz)
        ' The two J3 candidates are ±arccos minus the offset angle of (nxx, nzz). Values beyond
        ' ±3π/2 are moved back by one turn.
        cxx = sx1 - fp
        syy = -sx1 - fp
        If (cxx > 4.712388980384549) Then cxx = cxx - 6.2831853071794
        If (syy < -4.712388980384549) Then syy = syy + 6.2831853071794

        '   (7)J3 解の取捨 
        If (Math.Abs(cxx - d(L03)) < Math.Abs(syy - d(L03))) Then
            ' As for J1, the candidate nearer the current J3 is kept.
            d(L03) = cxx
        Else
            d(L03) = syy
        End If


        '   (8)J2 解の算出 
        s3 = Math.Sin(d(L03))
        c3 = Math.Cos(d(L03))
        ' cc_1 and sqxy play the roles of w4 and w5 in Cbtop for the chosen J3. If both are zero,
        ' J2 is undefined and the solve fails.
        cc_1 = Me.m_Linf.jiku(L02) + nzz * c3 - nxx * s3
        sqxy = nzz * s3 + nxx * c3
        ' atan2の引数がx=0 and y=0のときの不定処理
        If (cc_1 = 0.0 And sqxy = 0.0) Then GoTo done
        ' sn2 and cs are sin J2 and cos J2 scaled by cc_1² + sqxy². Only cs is normalized, and the
        ' sign of sn2 chooses the arccos branch.
        sn2 = cc_1 * (Me.m_Positf.fx * c1 + Me.m_Positf.fy * s1 - Me.m_Linf.jiku(L08)) _
               - sqxy * (Me.m_Positf.fz - Me.m_Linf.jiku(L01))
        cs = sqxy * (Me.m_Positf.fx * c1 + Me.m_Positf.fy * s1 - Me.m_Linf.jiku(L08)) _
               + cc_1 * (Me.m_Positf.fz - Me.m_Linf.jiku(L01))
        cx1 = CSng(cs / (Math.Pow(cc_1, 2.0) + Math.Pow(sqxy, 2.0)))

        ' 逆運動学計算cosJ2⇒範囲外処理
        If (Math.Abs(cx1) > 1.0 And Math.Abs(cx1) < 1.0000873) Then
            cx1 = Math.Sign(cx1)
        End If

        ss = Arccos(cx1)
        If (sn2 >= 0.0) Then
            d(L02) = ss

        Else
            d(L02) = -ss

        End If
        '
        For n = 0 To 5
            ' All six joints are written back. J4 to J6 change only by the degree and radian round
            ' trip in Single.
            Me.m_Jointi.ijoi(n) = d(n) * 180 / 3.1415926535897
        Next

        ' Early exits reach done with the default False and leave m_Jointi unchanged.
        Cbtopx = checkRange()
done:

    End Function

    '
    Private Function checkRange() As Boolean
        ' 計算結果:True=範囲内,False=範囲外
        ' 引数:None
        Dim n As Short
        '
        For n = 0 To L06
            ' fail if joint outside limits
            If Me.m_Jointi.ijoi(n) < Me.m_JointiMin.ijoi(n) Then GoTo done
            ' Both limits are inclusive, and only indices 0 to 5 are checked. The first violation
            ' exits with the default False.
            If Me.m_Jointi.ijoi(n) > Me.m_JointiMax.ijoi(n) Then GoTo done
        Next
        checkRange = True
done:
    End Function

    '
    Private Function checkSelfCollision() As Boolean
        ' 計算結果:True=範囲内,False=範囲外
        ' 引数:None
        Dim r As Single
        ' r is the horizontal distance of the tool point from the Z axis. It is read from
        ' m_Positf, so cetov must have run first.
        r = CSng(Math.Sqrt(Me.m_Positf.fx * Me.m_Positf.fx + Me.m_Positf.fy * Me.m_Positf.fy))
        If (r < m_SelfCheck(L01)) Then
            ' All comparisons are strict. With bounds (100, 800, 0, 300, -50, -200), the point
            ' (50, 0, 150) is rejected here, while (500, 0, 150) is accepted below.
            If ((Me.m_Positf.fz > m_SelfCheck(L03) And Me.m_Positf.fz < m_SelfCheck(L04)) Or (Me.m_Positf.fz < m_SelfCheck(L05) And Me.m_Positf.fz > m_SelfCheck(L06))) Then GoTo done
        Else
            ' With every bound left at zero, any point off the Z axis fails here, because r > 0.
            If (r > m_SelfCheck(L02)) Then GoTo done
            If (Me.m_Positf.fz < m_SelfCheck(L05) And Me.m_Positf.fz > m_SelfCheck(L06)) Then GoTo done
        End If

        checkSelfCollision = True
        Exit Function
done:
        checkSelfCollision = False
    End Function

    'structures==========
    Private Structure Positi   ' Working System Coordinate row data structure
        Dim isp As Byte       ' hand Attribute
        Dim ix As Single       ' X axis
        Dim iy As Single       ' Y axis
        Dim iz As Single       ' Z axis
        Dim ia As Single       ' A axis around Z axis
        Dim ib As Single       ' B axis around Y axis
        Dim ic As Single       ' C axis around X axis
    End Structure
    Private Structure PositWst   ' Intermediate result position of shoulder
        Dim wx As Single       ' X axis
        Dim wy As Single       ' Y axis
        Dim wz As Single       ' Z axis
    End Structure
    Private Structure Positf   ' Universal Coordinate row data structure
        Dim fsp As Short ' hand Attribute
        Dim fx As Single      ' X axis
        Dim fy As Single      ' Y axis
        Dim fz As Single      ' Z axis
        Dim fnx As Single     ' X (normal)
        Dim fny As Single     ' Y
        Dim fnz As Single     ' Z
        Dim fox As Single     ' X (orientation)
        Dim foy As Single     ' Y
        Dim foz As Single     ' Z
        Dim fax As Single     ' X (approach)
        Dim fay As Single     ' Y
        Dim faz As Single     ' Z
    End Structure
    Private Structure Jointi   ' Row data structure of joint angle data value
        ''' <summary>
        ''' The array has 15 elements, but the kinematic methods use only indices 0 to 5. It stays
        ''' Nothing until Initialize is called.
        ''' </summary>
        <VBFixedArray(14)> Dim ijoi() As Single           ' 角度   degree
        Public Sub Initialize()
            ReDim ijoi(14)
        End Sub
    End Structure
    Private Structure cw_struct
        Dim ta, tb, tc As Single
        ''' <summary>
        ''' All ten fields are Single, so every value stored here is rounded to Single.
        ''' </summary>
        Dim k1, k2, k3, k4, k5, k6, k7 As Single
    End Structure

    '  Arm edge offset structure
    Private Structure tool
        Dim ftx As Single   ' Arm edge offset x axis
        Dim fty As Single   ' Arm edge offset y axis
        Dim ftz As Single   ' Arm edge offset z axis
        Dim fta As Single   ' Arm edge offset a axis
        Dim ftb As Single   ' Arm edge offset b axis
        Dim ftc As Single   ' Arm edge offset c axis
    End Structure
    '
    ' Structure of each parameter for calculation of positive and inverse kinematics
    Private Structure Linf
        ''' <summary>
        ''' The array has 13 elements, indexed through L01 to L12. Indices 5, 6, 8 and 9 are not
        ''' read by any shown method.
        ''' </summary>
        <VBFixedArray(12)> Dim jiku() As Single            ' Reference coordinate x,y coordinates and distance between coordinate and shoulder
        Dim toolpr As Bridavel.CKinematicG.tool     ' Arm edge offset
        Public Sub Initialize()
            ReDim jiku(12)
        End Sub
    End Structure

End Class
