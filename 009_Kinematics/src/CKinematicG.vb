''' <summary>
''' Converts between six joint angles and a tool pose for a six-axis arm. Cptob runs the forward
''' chain: it takes m_Jointi through the flange rotation matrix and the tool offset into m_Positf
''' and m_PositWst, and cvtoe then turns that matrix into three angles in m_Positi. Cbtop runs the
''' reverse path: cetov rebuilds the matrix from m_Positi, checkSelfCollision screens the target,
''' the joints are solved one after another, and checkRange judges the result. Cbtopx solves only
''' the first three joints from the position and keeps the last three from m_Jointi. The fsp/isp
''' bits set by Cptob decide which alternative solution Cbtop picks, and the link sizes, tool
''' offset, limits and self-check bounds all start at zero until set through the properties.
''' </summary>
Public Class CKinematicG

#Region "Enum"
    ''' <summary>
    ''' Zero-based indexes into jiku, ijoi, curjoi and m_SelfCheck: L01 is index 0, so jiku(L05) is
    ''' the fifth element.
    ''' </summary>
    Const L01 As Int16 = 0
    Const L02 As Int16 = 1
    Const L03 As Int16 = 2
    Const L04 As Int16 = 3
    Const L05 As Int16 = 4
    Const L06 As Int16 = 5
    Const L07 As Int16 = 6
    Const L08 As Int16 = 7
    Const L09 As Int16 = 8
    Const L10 As Int16 = 9
    Const L11 As Int16 = 10
    Const L12 As Int16 = 11
#End Region

#Region "Structure"
    ''' <summary>
    ''' jiku holds the link sizes that every solver reads by index; ReDim 12 gives 13 elements,
    ''' indexes 0 to 12.
    ''' </summary>
    Private Structure Linf
        ''' <summary>
        ''' VBFixedArray only describes the size for VB file I/O; the array itself exists only after
        ''' Initialize, and before that jiku is Nothing.
        ''' </summary>
        <VBFixedArray(12)>
        Dim jiku As Single()
        Dim toolpr As tool

        Public Sub Initialize()
            ReDim jiku(12)
        End Sub
    End Structure
    ''' <summary>
    ''' One set of joint values in degrees; the solvers use only indexes 0 to 5 of the 15 slots that
    ''' ReDim 14 creates.
    ''' </summary>
    Private Structure Jointi
        <VBFixedArray(14)>
        Dim ijoi As Single()

        Public Sub Initialize()
            ReDim ijoi(14)
        End Sub
    End Structure
    ''' <summary>
    ''' Wrist point, written by Cptob and by Cbtop.
    ''' </summary>
    Private Structure PositWst
        Dim wx As Single
        Dim wy As Single
        Dim wz As Single
    End Structure

    ''' <summary>
    ''' Working pose: fsp branch flags, the tool point, and the n, o, a columns of its rotation
    ''' matrix; Cptob and cetov fill it, and cvtoe and Cbtop read it.
    ''' </summary>
    Private Structure Positf
        Dim fsp As Int16
        Dim fx As Single
        Dim fy As Single
        Dim fz As Single
        Dim fnx As Single
        Dim fny As Single
        Dim fnz As Single
        Dim fox As Single
        Dim foy As Single
        Dim foz As Single
        Dim fax As Single
        Dim fay As Single
        Dim faz As Single
    End Structure
    ''' <summary>
    ''' Command pose as a position plus three angles in degrees, with flag byte isp; cetov and
    ''' Cbtopx read it, and cvtoe and Cbtop write it.
    ''' </summary>
    Private Structure Positi
        Dim isp As Byte
        Dim ix As Single
        Dim iy As Single
        Dim iz As Single
        Dim ia As Single
        Dim ib As Single
        Dim ic As Single
    End Structure
    ''' <summary>
    ''' Scratch values for Cptob: ta to tc hold the tool angles in radians and k1 to k7 hold partial
    ''' products of the arm rotation, stored at Single precision.
    ''' </summary>
    Private Structure cw_struct
        Dim ta As Single
        Dim tb As Single
        Dim tc As Single
        Dim k1 As Single
        Dim k2 As Single
        Dim k3 As Single
        Dim k4 As Single
        Dim k5 As Single
        Dim k6 As Single
        Dim k7 As Single
    End Structure
    ''' <summary>
    ''' ftx, fty and ftz shift the tool point along the flange n, o and approach axes (ftz is added
    ''' to jiku(L05)); fta, ftb and ftc are degrees for the tool rotation.
    ''' </summary>
    Private Structure tool
        Dim ftx As Single
        Dim fty As Single
        Dim ftz As Single
        Dim fta As Single
        Dim ftb As Single
        Dim ftc As Single
    End Structure
#End Region

#Region "Properties"
    ''' <summary>
    ''' sp and x to c expose m_Positi, the pose that Cbtop and Cbtopx solve from and that cvtoe
    ''' writes after Cptob.
    ''' </summary>
    Public Property sp() As Byte
        Get
            sp = m_Positi.isp
        End Get
        Set(ByVal value As Byte)
            m_Positi.isp = value
        End Set
    End Property

    Public Property x() As Single
        Get
            x = m_Positi.ix
        End Get
        Set(ByVal value As Single)
            m_Positi.ix = value
        End Set
    End Property

    Public Property y() As Single
        Get
            y = m_Positi.iy
        End Get
        Set(ByVal value As Single)
            m_Positi.iy = value
        End Set
    End Property

    Public Property z() As Single
        Get
            z = m_Positi.iz
        End Get
        Set(ByVal value As Single)
            m_Positi.iz = value
        End Set
    End Property

    Public Property a() As Single
        Get
            a = m_Positi.ia
        End Get
        Set(ByVal value As Single)
            m_Positi.ia = value
        End Set
    End Property

    Public Property b() As Single
        Get
            b = m_Positi.ib
        End Get
        Set(ByVal value As Single)
            m_Positi.ib = value
        End Set
    End Property

    Public Property c() As Single
        Get
            c = m_Positi.ic
        End Get
        Set(ByVal value As Single)
            m_Positi.ic = value
        End Set
    End Property

    ''' <summary>
    ''' wx, wy and wz read the wrist point from the last Cptob or Cbtop; both overwrite it before
    ''' use, so a value set here does not affect them.
    ''' </summary>
    Public Property wx() As Single
        Get
            wx = m_PositWst.wx
        End Get
        Set(ByVal value As Single)
            m_PositWst.wx = value
        End Set
    End Property

    Public Property wy() As Single
        Get
            wy = m_PositWst.wy
        End Get
        Set(ByVal value As Single)
            m_PositWst.wy = value
        End Set
    End Property


    Public Property wz() As Single
        Get
            wz = m_PositWst.wz
        End Get
        Set(ByVal value As Single)
            m_PositWst.wz = value
        End Set
    End Property
    ''' <summary>
    ''' fsp and the f* properties expose m_Positf; Cbtop rebuilds it through cetov and Cbtopx
    ''' overwrites fsp and fx to fz, so values set here are replaced before those solvers read them.
    ''' </summary>
    Public Property fsp() As Int16
        Get
            fsp = m_Positf.fsp
        End Get
        Set(ByVal value As Int16)
            m_Positf.fsp = value
        End Set
    End Property

    Public Property fx() As Single
        Get
            fx = m_Positf.fx
        End Get
        Set(ByVal value As Single)
            m_Positf.fx = value
        End Set
    End Property

    Public Property fy() As Single
        Get
            fy = m_Positf.fy
        End Get
        Set(ByVal value As Single)
            m_Positf.fy = value
        End Set
    End Property

    Public Property fz() As Single
        Get
            fz = m_Positf.fz
        End Get
        Set(ByVal value As Single)
            m_Positf.fz = value
        End Set
    End Property

    Public Property fnx() As Single
        Get
            fnx = m_Positf.fnx
        End Get
        Set(ByVal value As Single)
            m_Positf.fnx = value
        End Set
    End Property

    Public Property fny() As Single
        Get
            fny = m_Positf.fny
        End Get
        Set(ByVal value As Single)
            m_Positf.fny = value
        End Set
    End Property

    Public Property fnz() As Single
        Get
            fnz = m_Positf.fnz
        End Get
        Set(ByVal value As Single)
            m_Positf.fnz = value
        End Set
    End Property

    Public Property fox() As Single
        Get
            fox = m_Positf.fox
        End Get
        Set(ByVal value As Single)
            m_Positf.fox = value
        End Set
    End Property

    Public Property foy() As Single
        Get
            foy = m_Positf.foy
        End Get
        Set(ByVal value As Single)
            m_Positf.foy = value
        End Set
    End Property

    Public Property foz() As Single
        Get
            foz = m_Positf.foz
        End Get
        Set(ByVal value As Single)
            m_Positf.foz = value
        End Set
    End Property

    Public Property fax() As Single
        Get
            fax = m_Positf.fax
        End Get
        Set(ByVal value As Single)
            m_Positf.fax = value
        End Set
    End Property

    Public Property fay() As Single
        Get
            fay = m_Positf.fay
        End Get
        Set(ByVal value As Single)
            m_Positf.fay = value
        End Set
    End Property

    Public Property faz() As Single
        Get
            faz = m_Positf.faz
        End Get
        Set(ByVal value As Single)
            m_Positf.faz = value
        End Set
    End Property
    ''' <summary>
    ''' Setting writes both the current value and the reference value in m_JointiPre. Cbtop with bSp
    ''' False unwinds joints 4 and 6 toward that reference, and only this setter changes it, so set
    ''' the angles before solving to steer those turns.
    ''' </summary>
    Default Public Property angle(ByVal Index As Int16) As Single
        Get
            angle = m_Jointi.ijoi(Index)
        End Get
        Set(ByVal value As Single)
            m_JointiPre.ijoi(Index) = value
            m_Jointi.ijoi(Index) = value
        End Set
    End Property
    ''' <summary>
    ''' Lower limits in degrees, checked by checkRange for indexes 0 to 5; they start at zero.
    ''' </summary>
    Public Property min(ByVal Index As Int16) As Single
        Get
            min = m_JointiMin.ijoi(Index)
        End Get
        Set(ByVal value As Single)
            m_JointiMin.ijoi(Index) = value
        End Set
    End Property
    ''' <summary>
    ''' Upper limits, inclusive; if both limit sets stay at zero, only all-zero joints pass
    ''' checkRange.
    ''' </summary>
    Public Property max(ByVal Index As Int16) As Single
        Get
            max = m_JointiMax.ijoi(Index)
        End Get
        Set(ByVal value As Single)
            m_JointiMax.ijoi(Index) = value
        End Set
    End Property
    ''' <summary>
    ''' Tool offset parts: toolx to toolz are in the same unit as jiku, and toola to toolc are in
    ''' degrees.
    ''' </summary>
    Public Property toolx() As Single
        Get
            toolx = m_Linf.toolpr.ftx
        End Get
        Set(ByVal value As Single)
            m_Linf.toolpr.ftx = value
        End Set
    End Property
    Public Property tooly() As Single
        Get
            tooly = m_Linf.toolpr.fty
        End Get
        Set(ByVal value As Single)
            m_Linf.toolpr.fty = value
        End Set
    End Property
    Public Property toolz() As Single
        Get
            toolz = m_Linf.toolpr.ftz
        End Get
        Set(ByVal value As Single)
            m_Linf.toolpr.ftz = value
        End Set
    End Property
    Public Property toola() As Single
        Get
            toola = m_Linf.toolpr.fta
        End Get
        Set(ByVal value As Single)
            m_Linf.toolpr.fta = value
        End Set
    End Property
    Public Property toolb() As Single
        Get
            toolb = m_Linf.toolpr.ftb
        End Get
        Set(ByVal value As Single)
            m_Linf.toolpr.ftb = value
        End Set
    End Property
    Public Property toolc() As Single
        Get
            toolc = m_Linf.toolpr.ftc
        End Get
        Set(ByVal value As Single)
            m_Linf.toolpr.ftc = value
        End Set
    End Property
    ''' <summary>
    ''' Six bounds, indexes 0 to 5, that checkSelfCollision reads as two radii and two height bands.
    ''' </summary>
    Public Property slfchk(ByVal Index As Int16) As Single
        Get
            slfchk = m_SelfCheck(Index)
        End Get
        Set(ByVal value As Single)
            m_SelfCheck(Index) = value
        End Set
    End Property
    ''' <summary>
    ''' Link sizes by L01 to L12; jiku(L11) is the minimum target radius for Cbtopx, and jiku(L12)
    ''' is the joint-6 threshold in degrees for Cbtop with bSp.
    ''' </summary>
    Public Property jiku(ByVal Index As Int16) As Single
        Get
            jiku = m_Linf.jiku(Index)
        End Get
        Set(ByVal value As Single)
            m_Linf.jiku(Index) = value
        End Set
    End Property
#End Region

#Region "Valeur membre"
    Private m_Positi As Positi  ' Verablr for command data
    ''' <summary>
    ''' Wrist point shared by Cptob and Cbtop.
    ''' </summary>
    Private m_PositWst As PositWst
    ''' <summary>
    ''' Working pose; its fsp bits pass the branch choice from Cptob to Cbtop.
    ''' </summary>
    Private m_Positf As Positf
    Private m_JointiPre As Jointi  '  prev. all joint state
    ''' <summary>
    ''' Current joints in degrees and the input to Cptob and Cbtopx; Cbtop writes it once all its
    ''' early exits are passed, even when checkRange then fails.
    ''' </summary>
    Private m_Jointi As Jointi
    Private m_JointiMin As Jointi
    Private m_JointiMax As Jointi
    ''' <summary>
    ''' Six elements, indexes 0 to 5.
    ''' </summary>
    Private m_SelfCheck(5) As Single
    Private m_Linf As Linf
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Structures hold their arrays as Nothing until Initialize runs, so every Jointi and the Linf
    ''' must be initialized here before any property or solver indexes them.
    ''' </summary>
    Public Sub New()
        m_JointiPre.Initialize()
        m_Jointi.Initialize()
        m_JointiMin.Initialize()
        m_JointiMax.Initialize()
        m_Linf.Initialize()
    End Sub
#End Region

#Region "Public Function"
    Public Function Cptob() As Boolean
        Dim i As Int16
        Dim curjoi As Double()

        ' Seven slots: slots 0 to 5 take the joint angles in radians, and slot 6 takes
        ' joint2+joint3, the forearm angle used in every link term below.
        ReDim curjoi(6)
        For i = 0 To 5
            curjoi(i) = m_Jointi.ijoi(i) * 3.1415926535897 / 180
        Next i

        curjoi(L07) = curjoi(L02) + curjoi(L03)
        Dim cw As cw_struct
        Dim c1 As Double, c2 As Double, c7 As Double, c4 As Double, c5 As Double, c6 As Double
        Dim s1 As Double, s2 As Double, s7 As Double, s4 As Double, s5 As Double, s6 As Double
        c1 = Math.Cos(curjoi(0))
        c2 = Math.Cos(curjoi(1))
        c7 = Math.Cos(curjoi(6))
        c4 = Math.Cos(curjoi(3))
        c5 = Math.Cos(curjoi(4))
        c6 = Math.Cos(curjoi(5))
        s1 = Math.Sin(curjoi(0))
        s2 = Math.Sin(curjoi(1))
        s7 = Math.Sin(curjoi(6))
        s4 = Math.Sin(curjoi(3))
        s5 = Math.Sin(curjoi(4))
        s6 = Math.Sin(curjoi(5))

        ' The flag bits record the branch the pose lies on, so that Cbtop can choose the same one;
        ' bit &H2 is set when joint 5 is negative.
        If curjoi(L05) < 0.0 Then
            m_Positf.fsp = &H2
        Else
            m_Positf.fsp = &H0
        End If

        ' Bit &H8 marks joint 3 below -Atn2(jiku(L04), jiku(L03)); Cbtop uses this bit to negate
        ' its elbow angle before subtracting the same Atn2 term.
        If curjoi(L03) < -(Utility.Atn2(m_Linf.jiku(L04), m_Linf.jiku(L03))) Then
            m_Positf.fsp = m_Positf.fsp Or &H8
        End If

        ' k1 to k7 are shared products of the joint 1 to 5 rotation, from which the approach
        ' column w1..w3 and then n and o are built.
        cw.k1 = -1! * s1 * s4 - c1 * s7 * c4
        cw.k2 = c1 * s4 - s1 * s7 * c4
        cw.k3 = -1.0 * s1 * c4 + c1 * s7 * s4
        cw.k4 = c1 * c4 + s1 * s7 * s4
        cw.k5 = cw.k1 * c5 - c1 * c7 * s5
        cw.k6 = cw.k2 * c5 - s1 * c7 * s5
        cw.k7 = -1.0 * c7 * c4 * c5 + s7 * s5
        Dim w1 As Double, w2 As Double, w3 As Double
        ' With all joints at zero (cosines 1, sines 0) this gives w = (1, 0, 0), and below n = (0,
        ' 0, -1) and o = (0, 1, 0).
        w1 = cw.k1 * s5 + c1 * c7 * c5
        w2 = cw.k2 * s5 + s1 * c7 * c5
        w3 = -1.0 * c7 * c4 * s5 - s7 * c5
        ' Bit &H1 marks a negative joint 6; Cbtop reads it only when bSp is True.
        If curjoi(L06) < 0.0 Then
            m_Positf.fsp = m_Positf.fsp Or &H1
        End If
        Dim n1 As Double, n2 As Double, n3 As Double '        [n1 o1 a1]
        Dim o1 As Double, o2 As Double, o3 As Double '        [n2 o2 a2]
        Dim a1 As Double, a2 As Double, a3 As Double '        [n3 o3 a3]

        n1 = cw.k5 * c6 + cw.k3 * s6
        n2 = cw.k6 * c6 + cw.k4 * s6
        n3 = cw.k7 * c6 + c7 * s4 * s6

        o1 = -1.0 * cw.k5 * s6 + cw.k3 * c6
        o2 = -1.0 * cw.k6 * s6 + cw.k4 * c6
        o3 = -1.0 * cw.k7 * s6 + c7 * s4 * c6

        ' Builds the tool rotation from fta, ftb and ftc; the nine products below turn n, o and w
        ' into the tool axes, and Cbtop applies the same coefficients to undo it.
        cw.ta = m_Linf.toolpr.fta * 3.1415926535897 / 180
        cw.tb = m_Linf.toolpr.ftb * 3.1415926535897 / 180
        cw.tc = m_Linf.toolpr.ftc * 3.1415926535897 / 180
        Dim sa As Single, ca As Single, sb As Single, cb As Single, sc As Single, cc As Single
        sa = Math.Sin(CDbl(cw.ta))
        ca = Math.Cos(CDbl(cw.ta))
        sb = Math.Sin(CDbl(cw.tb))
        cb = Math.Cos(CDbl(cw.tb))
        sc = Math.Sin(CDbl(cw.tc))
        cc = Math.Cos(CDbl(cw.tc))

        m_Positf.fnx = n1 * (ca * cb * cc - sa * sc) - o1 * (sa * cb * cc + ca * sc) - w1 * sb * cc
        m_Positf.fny = n2 * (ca * cb * cc - sa * sc) - o2 * (sa * cb * cc + ca * sc) - w2 * sb * cc
        m_Positf.fnz = n3 * (ca * cb * cc - sa * sc) - o3 * (sa * cb * cc + ca * sc) - w3 * sb * cc
        m_Positf.fox = n1 * (ca * cb * sc + sa * cc) - o1 * (sa * cb * sc - ca * cc) - w1 * sb * sc
        m_Positf.foy = n2 * (ca * cb * sc + sa * cc) - o2 * (sa * cb * sc - ca * cc) - w2 * sb * sc
        m_Positf.foz = n3 * (ca * cb * sc + sa * cc) - o3 * (sa * cb * sc - ca * cc) - w3 * sb * sc
        m_Positf.fax = n1 * ca * sb - o1 * sa * sb + w1 * cb
        m_Positf.fay = n2 * ca * sb - o2 * sa * sb + w2 * cb
        m_Positf.faz = n3 * ca * sb - o3 * sa * sb + w3 * cb

        Dim l2 As Double '        [X] =  Wx + Tx * [n1] + Ty * [o1] + (L5+Tz) * [a1]
        ' l2 is the horizontal reach of the wrist from the base axis: the jiku(L08) offset, plus
        ' the joint-2 term, plus two terms at the forearm angle curjoi(6).
        l2 = m_Linf.jiku(L08) + m_Linf.jiku(L02) * s2 + m_Linf.jiku(L03) * s7 + _
            m_Linf.jiku(L04) * c7

        ' Bit &H4 marks a negative reach, with the wrist on the far side of the base axis; Cbtop
        ' then takes joint 1 from the mirrored wrist point.
        If l2 < 0.0 Then
            m_Positf.fsp = m_Positf.fsp Or &H4
        End If

        ' The reach is turned by joint 1; the height is jiku(L01) plus the joint-2 and forearm
        ' terms.
        m_PositWst.wx = l2 * c1
        m_PositWst.wy = l2 * s1
        m_PositWst.wz = m_Linf.jiku(L01) + m_Linf.jiku(L02) * c2 + m_Linf.jiku(L03) * c7 - _
            m_Linf.jiku(L04) * s7

        ' The offsets use the flange axes n, o, w and not the tool-rotated axes, so the tool
        ' rotation changes only the orientation. With all joints and the tool at zero, fx =
        ' jiku(L08)+jiku(L04)+jiku(L05), fy = 0 and fz = jiku(L01)+jiku(L02)+jiku(L03).
        m_Positf.fx = m_PositWst.wx + m_Linf.toolpr.ftx * n1 + m_Linf.toolpr.fty * o1 + (m_Linf.jiku(L05) + _
            m_Linf.toolpr.ftz) * w1
        m_Positf.fy = m_PositWst.wy + m_Linf.toolpr.ftx * n2 + m_Linf.toolpr.fty * o2 + (m_Linf.jiku(L05) + _
            m_Linf.toolpr.ftz) * w2
        m_Positf.fz = m_PositWst.wz + m_Linf.toolpr.ftx * n3 + m_Linf.toolpr.fty * o3 + (m_Linf.jiku(L05) + _
            m_Linf.toolpr.ftz) * w3


        ' cvtoe overwrites m_Positi, including isp, with the new flags; Cptob has no failing path
        ' and returns True.
        Call cvtoe()
        Return True
    End Function

    Public Sub cvtoe()
        Dim cosb As Single, sinb As Single, radb As Single
        Dim cos7 As Single, sin7 As Single, rad7 As Single
        Dim cosx As Single, rada As Single, ang7 As Single, ang4 As Single, ang5 As Single
        ' When the approach axis is near vertical, the first angle cannot be told apart from the
        ' third, so the first is set to 0 and the whole turn is read from fny and foy into the
        ' third.
        If (Math.Abs(m_Positf.fax) <= 0.0000873 And Math.Abs(m_Positf.fay) <= 0.0000873) Then
            cos7 = 0.0
            rad7 = Utility.Atn2(-1 * m_Positf.fny, m_Positf.foy)
        Else
            ' cos7 and rad7 receive angles in radians, not cosines.
            cos7 = Utility.Atn2(m_Positf.fay, m_Positf.fax)
            rad7 = Utility.Atn2(-1 * m_Positf.foz, -1 * m_Positf.fnz)
        End If

        ' faz slightly beyond ±1 from rounding is clamped so the arcsine gets a valid input;
        ' values further out pass through unchanged.
        If (1.0 < m_Positf.faz And m_Positf.faz < 1.0000873) Then
            cosb = 1.0
        ElseIf (-1.0 > m_Positf.faz And m_Positf.faz > -1.0000873) Then
            cosb = -1.0
        Else
            cosb = m_Positf.faz
        End If
        ' sinb holds the second angle in radians.
        sinb = CSng(Utility.Arcsin(cosb))
        ang4 = cos7 * 180 / 3.1415926535897
        ang5 = sinb * 180 / 3.1415926535897
        ang7 = rad7 * 180 / 3.1415926535897

        ' M_Positi
        With m_Positi
            ' These formulas read fa as (cos a·cos b, sin a·cos b, sin b), the layout that cetov
            ' builds.
            .ix = m_Positf.fx
            .iy = m_Positf.fy
            .iz = m_Positf.fz
            .ia = ang4
            .ib = ang5
            .ic = ang7

        End With
        m_Positi.isp = m_Positf.fsp

    End Sub

    Public Function Cbtop(Optional ByRef bSp As Boolean = False) As Boolean
        Dim i As Int16
        Dim curjoi As Single()
        Dim jointima As Jointi
        ReDim curjoi(5)
        jointima.Initialize()
        Dim wx As Single, wy As Single, wz As Single
        Dim ta As Single, tb As Single, tc As Single
        Dim cosg As Single, rad1 As Single, rad2 As Single, rad3 As Single, rad4 As Single
        Dim sa As Single, ca As Single, sb As Single, cb As Single, sc As Single, cc As Single
        Dim l1 As Single, l2 As Single, l3 As Single
        Dim n1 As Single, n2 As Single, n3 As Single
        Dim a1 As Single, a2 As Single, a3 As Single
        Dim w1 As Single, w2 As Single, w3 As Single
        Dim s1 As Single, c1 As Single, s2 As Single, c2 As Single
        Dim s4 As Single, c4 As Single, s5 As Single, c5 As Single

        Dim spn As Int16


        ' Rebuilds m_Positf from the command pose, so earlier contents are dropped and the branch
        ' flags come from isp.
        Call cetov()

        ' Each early Exit Function returns False and leaves m_Jointi untouched; m_PositWst changes
        ' only once the wrist step is reached.
        If (checkSelfCollision() = False) Then
            Exit Function
        End If

        ' Only slot L06 is seeded, from jiku(L12) converted to radians, as the threshold for the
        ' bSp step at the end.
        curjoi(L06) = m_Linf.jiku(L12) * 3.1415926535897 / 180

        ' rotation base tool
        ta = m_Linf.toolpr.fta * 3.1415926535897 / 180
        tb = m_Linf.toolpr.ftb * 3.1415926535897 / 180
        tc = m_Linf.toolpr.ftc * 3.1415926535897 / 180

        sa = Math.Sin(ta)
        ca = Math.Cos(ta)
        sb = Math.Sin(tb)
        cb = Math.Cos(tb)
        sc = Math.Sin(tc)
        cc = Math.Cos(tc)

        ' Each of the three coefficient groups is the one Cptob used for n, o and w; applying them
        ' as a transpose recovers the flange axes: local wx..wz becomes flange n, n1..n3 becomes
        ' flange o, and a1..a3 becomes the flange approach axis.
        ta = ca * cb * cc - sa * sc
        tb = ca * cb * sc + sa * cc
        tc = ca * sb
        wx = m_Positf.fnx * ta + m_Positf.fox * tb + m_Positf.fax * tc
        wy = m_Positf.fny * ta + m_Positf.foy * tb + m_Positf.fay * tc
        wz = m_Positf.fnz * ta + m_Positf.foz * tb + m_Positf.faz * tc

        '--- Calculating rotation matrix of submanipulator
        ta = -1 * (sa * cb * cc + ca * sc)
        tb = -1 * (sa * cb * sc - ca * cc)
        tc = -1 * sa * sb
        n1 = m_Positf.fnx * ta + m_Positf.fox * tb + m_Positf.fax * tc
        n2 = m_Positf.fny * ta + m_Positf.foy * tb + m_Positf.fay * tc
        n3 = m_Positf.fnz * ta + m_Positf.foz * tb + m_Positf.faz * tc

        ta = -1 * sb * cc
        tb = -1 * sb * sc
        tc = cb
        a1 = m_Positf.fnx * ta + m_Positf.fox * tb + m_Positf.fax * tc
        a2 = m_Positf.fny * ta + m_Positf.foy * tb + m_Positf.fay * tc
        a3 = m_Positf.fnz * ta + m_Positf.foz * tb + m_Positf.faz * tc

        '--Calculating position of wrist point in algorithmic frame "wl,w2,w3"
        l1 = m_Positf.fx - wx * m_Linf.toolpr.ftx - n1 * m_Linf.toolpr.fty - _
                      a1 * (m_Linf.toolpr.ftz + m_Linf.jiku(L05))
        l2 = m_Positf.fy - wy * m_Linf.toolpr.ftx - n2 * m_Linf.toolpr.fty - _
                      a2 * (m_Linf.toolpr.ftz + m_Linf.jiku(L05))
        l3 = m_Positf.fz - wz * m_Linf.toolpr.ftx - n3 * m_Linf.toolpr.fty - _
                         a3 * (m_Linf.toolpr.ftz + m_Linf.jiku(L05))

        ' The wrist formula of Cptob run backwards; it is stored so callers can read the wrist
        ' point even when a later step fails.
        m_PositWst.wx = l1
        m_PositWst.wy = l2
        m_PositWst.wz = l3

        ' A wrist on the base axis leaves joint 1 undefined, so the solve fails.
        If (l1 = 0.0 And l2 = 0.0) Then
            Exit Function
        End If

        '--------------------------------------------------
        ' Calculating variable "joint 1"
        '--------------------------------------------------
        If (m_Positf.fsp And &H4) Then
            ta = -l1
            tb = -l2
        Else
            ta = l1
            tb = l2
        End If

        ' When bit &H4 is set, the wrist is mirrored through the base axis first: a wrist at
        ' (-100, 0) gives joint 1 from the point (100, 0).
        curjoi(L01) = Utility.Atn2(tb, ta)

        s1 = Math.Sin(curjoi(L01))
        c1 = Math.Cos(curjoi(L01))

        '--------------------------------------------------
        ' Calculating variable "joint 3"
        '--------------------------------------------------
        tc = l3 - m_Linf.jiku(L01)

        ' calculating cos(gama)
        cosg = CSng(((l1 - m_Linf.jiku(L08) * c1) ^ 2 + (l2 - m_Linf.jiku(L08) * s1) ^ 2 + _
                  (l3 - m_Linf.jiku(L01)) ^ 2 - _
                  (m_Linf.jiku(L02) ^ 2 + m_Linf.jiku(L03) ^ 2 + m_Linf.jiku(L04) ^ 2)) / _
                  (Math.Sqrt(m_Linf.jiku(L03) ^ 2 + m_Linf.jiku(L04) ^ 2) * m_Linf.jiku(L02) * 2.0))

        ' calculating variable "joint 3"
        If (cosg >= 1.0) Then

            ' cosg is a law-of-cosines ratio over the distance from the shoulder (jiku(L08) out
            ' and jiku(L01) up) to the wrist; just above 1 from rounding gives an elbow term of 0,
            ' and further above means the target is out of reach.
            If (cosg < 1.0000873) Then
                curjoi(L03) = 0.0
            Else
                Exit Function
            End If
        Else
            curjoi(L03) = CSng(Utility.Arccos(cosg))
        End If

        If (m_Positf.fsp And &H8) Then
            curjoi(L03) = -curjoi(L03)
        End If

        ' The sign comes from bit &H8, and shifting by the same Atn2 term Cptob tested gives joint
        ' 3 in radians.
        curjoi(L03) = curjoi(L03) - Utility.Atn2(m_Linf.jiku(L04), m_Linf.jiku(L03))

        ' Slots L04 and L05 hold cos and sin of joint 3 for now; joints 4 and 5 overwrite them
        ' later.
        curjoi(L04) = CSng(Math.Cos(curjoi(L03)))
        curjoi(L05) = CSng(Math.Sin(curjoi(L03)))

        '--------------------------------------------------
        ' Calculating variable "joint 2"
        '--------------------------------------------------
        rad1 = m_Linf.jiku(L03) * curjoi(L04) - m_Linf.jiku(L04) * curjoi(L05) + m_Linf.jiku(L02)
        rad2 = m_Linf.jiku(L03) * curjoi(L05) + m_Linf.jiku(L04) * curjoi(L04)
        rad3 = l1 * c1 + l2 * s1 - m_Linf.jiku(L08)
        ' In Cptob, reach = s2·rad1 + c2·rad2 and height = c2·rad1 − s2·rad2, so tb and ta are sin
        ' and cos of joint 2, each scaled by rad1²+rad2².
        tb = rad3 * rad1 - tc * rad2
        ta = rad1 * tc + rad2 * rad3

        curjoi(L02) = Utility.Atn2(tb, ta)

        '--------------------------------------------------
        ' Calculating variable "joint 5"
        '--------------------------------------------------
        ta = curjoi(L03) + curjoi(L02)
        ' c2 and s2 now hold the cosine and sine of joint2+joint3, not of joint 2 alone.
        c2 = CSng(Math.Cos(ta))
        s2 = CSng(Math.Sin(ta))
        ta = c1 * a1 + s1 * a2
        ' tc works out to cos(joint 5) because the arm terms of the approach axis cancel.
        tc = ta * c2 - a3 * s2

        curjoi(L05) = CSng(Utility.Arccos(tc))

        ' Near zero joint 5, joints 4 and 6 turn about one axis and cannot be separated, so the
        ' solve fails; bit &H2 then picks the negative branch.
        If curjoi(L05) < 0.0000873 Then
            Exit Function
        End If

        If (m_Positf.fsp And &H2) Then
            curjoi(L05) = -curjoi(L05)
        End If

        s5 = CSng(Math.Sin(curjoi(L05)))
        c5 = CSng(Math.Cos(curjoi(L05)))

        '--------------------------------------------------
        ' Calculating variable "joint 4"
        '--------------------------------------------------
        ta = a3 * c2 + ta * s2
        tb = a2 * c1 - a1 * s1
        ' ta and tb reduce to −s5·cos4 and s5·sin4; flipping by the sign of s5 leaves cos4 and
        ' sin4 both scaled by |s5| for Atn2.
        If s5 >= 0.0 Then
            ta = -ta
        Else
            tb = -tb
        End If

        curjoi(L04) = Utility.Atn2(tb, ta)

        s4 = CSng(Math.Sin(curjoi(L04)))
        c4 = CSng(Math.Cos(curjoi(L04)))

        '--------------------------------------------------
        ' Calculating variable "joint 6"
        '--------------------------------------------------
        w1 = (-s1 * s4 - c1 * s2 * c4) * c5 - c1 * c2 * s5
        w2 = (c1 * s4 - s1 * s2 * c4) * c5 - s1 * c2 * s5
        w3 = -c2 * c4 * c5 + s2 * s5
        ta = wx * (-s1 * c4 + c1 * s2 * s4) + wy * (c1 * c4 + s1 * s2 * s4) + wz * c2 * s4
        ' w1..w3 rebuild Cptob's k5 column and ta uses the k3 column; projecting flange n onto
        ' them gives cos and sin of joint 6.
        tb = wx * w1 + wy * w2 + wz * w3

        rad4 = Utility.Atn2(ta, tb)

        ' With bSp, joint 6 moves by one turn if bit &H1 is clear and the result is below
        ' jiku(L12)−360°, or if the bit is set and the result is above 360°−jiku(L12). With
        ' jiku(L12) = 270°, −120° becomes 240° when the bit is clear, and 120° becomes −240° when
        ' it is set.
        If bSp Then
            spn = m_Positf.fsp And &H1

            If (spn = 0 And rad4 < curjoi(L06) - (2 * 3.1415926535897)) Then
                If (Math.Abs(rad4) < 0.0000873) Then
                    curjoi(L06) = rad4
                Else
                    curjoi(L06) = rad4 + (2 * 3.1415926535897)
                End If
            Else
                If (spn = 1 And rad4 > (2 * 3.1415926535897) - curjoi(L06)) Then
                    If (Math.Abs(rad4) < 0.0000873) Then
                        curjoi(L06) = rad4
                    Else
                        curjoi(L06) = rad4 - (2 * 3.1415926535897)
                    End If
                Else
                    curjoi(L06) = rad4
                End If
            End If
        Else
            curjoi(L06) = rad4
        End If
        '
        For i = 0 To 5
            jointima.ijoi(i) = CSng(curjoi(i) * 180 / 3.1415926535897)
        Next i

        ' Without bSp, joint 4 moves by whole turns (−2 to +2) to the value nearest its reference,
        ' and joint 6 moves so that joint4+joint6 is nearest the reference sum; 720 is the
        ' starting best distance. With reference 350° and a raw 10°, the candidates lie 1060, 700,
        ' 340, 20 and 380 away, so 370° wins.
        If bSp = False Then
            tc = jointima.ijoi(L04)

            tb = &H2D0
            For i = -2 To 2
                ta = Math.Abs(tc + 360 * (i) - m_JointiPre.ijoi(L04))
                If ta < tb Then
                    tb = ta
                    jointima.ijoi(L04) = tc + (360 * (i))
                End If
            Next i

            tc = jointima.ijoi(L04) + jointima.ijoi(L06)
            rad2 = jointima.ijoi(L06)

            tb = &H2D0
            For i = -2 To 2
                ta = Math.Abs(tc + 360 * (i) - CSng(m_JointiPre.ijoi(L04) + m_JointiPre.ijoi(L06)))
                If ta < tb Then
                    tb = ta
                    jointima.ijoi(L06) = rad2 + 360 * (i)
                End If
            Next i
        End If

        ' m_Jointi is written before the limit check, so a False from checkRange still leaves
        ' these joints in place.
        For i = 0 To 5
            m_Jointi.ijoi(i) = jointima.ijoi(i)
        Next i

        ' isp bit 0 is made to match the sign of the solved joint 6; the other bits are kept.
        If Me.m_Jointi.ijoi(L06) >= 0! Then
            m_Positi.isp = m_Positi.isp And CByte((&HFE))
        Else
            m_Positi.isp = m_Positi.isp Or &H1
        End If

        Cbtop = checkRange()

    End Function


    ''' <summary>
    ''' Copies the flags and position, then builds n, o and a from the angles a, b and c in degrees;
    ''' the approach axis a is (cos a·cos b, sin a·cos b, sin b).
    ''' </summary>
    Public Sub cetov()
        m_Positf.fsp = m_Positi.isp
        m_Positf.fx = m_Positi.ix
        m_Positf.fy = m_Positi.iy
        m_Positf.fz = m_Positi.iz
        Dim csinrot8 As Single, cosrot8 As Single
        Dim csinrot4 As Single, cosrot4 As Single
        Dim csinrot5 As Single, cosrot5 As Single

        ' csinrot8, csinrot4 and csinrot5 first hold angles in radians and later hold their sines.
        csinrot8 = m_Positi.ia * 3.1415926535897 / 180.0
        csinrot4 = m_Positi.ib * 3.1415926535897 / 180.0

        csinrot5 = m_Positi.ic * 3.1415926535897 / 180.0

        cosrot8 = Math.Cos(csinrot8)
        ' Cosines and sines within the tolerance snap to exactly 0, so b = 90° gives fax = fay = 0
        ' and cvtoe takes its vertical-axis branch.
        If (Math.Abs(cosrot8) <= 0.0000873) Then cosrot8 = 0.0
        csinrot8 = Math.Sin(csinrot8)
        If (Math.Abs(csinrot8) <= 0.0000873) Then csinrot8 = 0.0

        cosrot4 = Math.Cos(csinrot4)
        If (Math.Abs(cosrot4) <= 0.0000873) Then cosrot4 = 0.0
        csinrot4 = Math.Sin(csinrot4)
        If (Math.Abs(csinrot4) <= 0.0000873) Then csinrot4 = 0.0

        cosrot5 = Math.Cos(csinrot5)
        If (Math.Abs(cosrot5) <= 0.0000873) Then cosrot5 = 0.0
        csinrot5 = Math.Sin(csinrot5)
        If (Math.Abs(csinrot5) <= 0.0000873) Then csinrot5 = 0.0

        m_Positf.fnx = cosrot8 * csinrot4 * cosrot5 + csinrot8 * csinrot5
        m_Positf.fny = csinrot8 * csinrot4 * cosrot5 - cosrot8 * csinrot5
        m_Positf.fnz = -1 * cosrot4 * cosrot5

        m_Positf.fox = cosrot8 * csinrot4 * csinrot5 - csinrot8 * cosrot5
        m_Positf.foy = csinrot8 * csinrot4 * csinrot5 + cosrot8 * cosrot5
        m_Positf.foz = -1 * cosrot4 * csinrot5

        m_Positf.fax = cosrot8 * cosrot4
        m_Positf.fay = csinrot8 * cosrot4
        m_Positf.faz = csinrot4
    End Sub

    ''' <summary>
    ''' Solves joints 1 to 3 for the command position only; joints 4 to 6 stay as found in m_Jointi,
    ''' and the angles of m_Positi are not read.
    ''' </summary>
    Public Function Cbtopx() As Boolean
        Dim i As Int16
        Dim curjoi As Single()
        ReDim curjoi(6)

        Dim l4 As Single, l5 As Single, l6 As Single, d2 As Single
        Dim c4 As Single, s4 As Single, c5 As Single, s5 As Single, c6 As Single, s6 As Single
        Dim x As Single, u As Single, v As Single
        Dim rad1 As Single, rad2 As Single, rad3 As Single, rad4 As Single, rad5 As Single
        Dim c1 As Single, s1 As Single, c2 As Single, s2 As Single, c3 As Single, s3 As Single

        m_Positf.fsp = m_Positi.isp
        m_Positf.fx = m_Positi.ix
        m_Positf.fy = m_Positi.iy
        m_Positf.fz = m_Positi.iz
        ' The current joints serve both as fixed wrist angles and as the reference for choosing
        ' between two solutions of joints 1 and 3.
        For i = 0 To 5
            curjoi(i) = m_Jointi.ijoi(i) * 3.1415926535897 / 180
        Next i

        ' The names are swapped: c1, c4, c5 and c6 hold sines, and s1, s4, s5 and s6 hold cosines.
        c4 = CSng(Math.Sin(curjoi(L04)))
        s4 = CSng(Math.Cos(curjoi(L04)))
        c5 = CSng(Math.Sin(curjoi(L05)))
        s5 = CSng(Math.Cos(curjoi(L05)))
        c6 = CSng(Math.Sin(curjoi(L06)))
        s6 = CSng(Math.Cos(curjoi(L06)))

        ' l5 is the sideways part of the tool point that offsets joint 1, used as l5/x below; l4
        ' and l6 are the parts in the arm plane built from joints 4 to 6 and the link sizes.
        l4 = -1 * c5 * s6 * m_Linf.toolpr.ftx + c5 * c6 * m_Linf.toolpr.fty - _
            (m_Linf.toolpr.ftz + m_Linf.jiku(L05)) * s5 + m_Linf.jiku(L04)
        l5 = (c4 * s5 * s6 + s4 * c6) * m_Linf.toolpr.ftx + (-1 * c4 * s5 * c6 + s4 * s6) * m_Linf.toolpr.fty - _
            (m_Linf.toolpr.ftz + m_Linf.jiku(L05)) * (c4 * c5)
        l6 = (-1 * s4 * s5 * s6 + c4 * c6) * m_Linf.toolpr.ftx + (s4 * s5 * c6 + c4 * s6) * m_Linf.toolpr.fty - _
            (m_Linf.toolpr.ftz + m_Linf.jiku(L05)) * (-1 * s4 * c5) + m_Linf.jiku(L03)

        x = CSng(Math.Sqrt(m_Positf.fx ^ 2 + m_Positf.fy ^ 2))

        ' Targets inside radius jiku(L11) plus the tolerance fail.
        If (x < m_Linf.jiku(L11) + 0.0000873) Then
            Exit Function
        End If

        d2 = l5 / x

        ' Ratios just beyond ±1 are clamped; ratios further out fail.
        If (1.0 < d2) Then

            If (1.0000873 < d2) Then
                Exit Function
            Else
                d2 = 1.0
            End If
        ElseIf (-1.0 > d2) Then

            If (-1.0000873 > d2) Then
                Exit Function
            Else
                d2 = -1.0
            End If
        End If

        rad2 = CSng(Utility.Arcsin(d2))

        ' An fx of exactly zero takes fixed ±π/2 offsets instead of Atn2.
        If (m_Positf.fx = 0.0) Then

            If m_Positf.fy > 0.0 Then
                rad1 = rad2 - (3.1415926535897 / 2)
                rad4 = -rad2 + (3.1415926535897 / 2)
            Else
                rad1 = rad2 + (3.1415926535897 / 2)
                rad4 = -rad2 - (3.1415926535897 / 2)
            End If


        Else


            ' The two joint-1 candidates are rad3−rad2 and rad3+rad2−π, each wrapped into −π..π.
            rad3 = Utility.Atn2(m_Positf.fy, m_Positf.fx)
            rad4 = rad2 + rad3 - 3.1415926535897
            rad1 = rad3 - rad2

            If rad4 > 3.1415926535897 Then
                rad4 = rad4 - 2 * 3.1415926535897
            Else
                If rad4 < -3.1415926535897 Then
                    rad4 = rad4 + 2 * 3.1415926535897
                End If
            End If

            If rad1 > 3.1415926535897 Then
                rad1 = rad1 - 2 * 3.1415926535897
            Else
                If rad1 < -3.1415926535897 Then
                    rad1 = rad1 + 2 * 3.1415926535897
                End If
            End If

        End If

        ' The candidate nearer the current joint 1 wins; with current 0 rad and candidates 0.2 and
        ' −2.9, 0.2 is kept.
        If Math.Abs(rad4 - curjoi(L01)) < Math.Abs(rad1 - curjoi(L01)) Then
            curjoi(L01) = rad4
        Else
            curjoi(L01) = rad1
        End If
        c1 = CSng(Math.Sin(curjoi(L01)))
        s1 = CSng(Math.Cos(curjoi(L01)))

        ' u and v give a law-of-cosines ratio, with sqrt(l4²+l6²) standing in for the forearm.
        u = CSng(2 * m_Linf.jiku(L02) * Math.Sqrt(l4 ^ 2 + l6 ^ 2))
        v = CSng((m_Positf.fx - m_Linf.jiku(L08) * s1 + l5 * c1) ^ 2 + _
                      (m_Positf.fy - m_Linf.jiku(L08) * c1 - l5 * s1) ^ 2 + (m_Positf.fz - m_Linf.jiku(L01)) ^ 2 - _
                      m_Linf.jiku(L02) ^ 2 - l4 ^ 2 - l6 ^ 2)                                                   ' for position
        ' check out of range
        d2 = v / u

        If (1.0 < Math.Abs(d2)) Then

            If Math.Abs(d2) < 1.0000873 Then
                d2 = Math.Sign(d2)
            Else
                Exit Function
            End If
        End If

        ' The elbow candidates are ±rad1 − Atn2(l4, l6), each pulled back by one turn beyond
        ' ±3π/2; the one nearer the current joint 3 is kept.
        rad1 = CSng(Utility.Arccos(d2))

        rad4 = Utility.Atn2(l4, l6)

        rad2 = rad1 - rad4
        rad3 = -rad1 - rad4

        If rad2 > 3.0 * 3.1415926535897 / 2 Then
            rad2 = rad2 - 2 * 3.1415926535897
        End If

        If rad3 < -3.0 * 3.1415926535897 / 2 Then
            rad3 = rad3 + 2 * 3.1415926535897
        End If

        'choose   closer  one from  previous state of arm
        If Math.Abs(rad2 - curjoi(L03)) < Math.Abs(rad3 - curjoi(L03)) Then
            curjoi(L03) = rad2
        Else
            curjoi(L03) = rad3
        End If
        s2 = CSng(Math.Sin(curjoi(L03)))
        c2 = CSng(Math.Cos(curjoi(L03)))

        ' s3 and c3 are link terms, not a sine and a cosine; when both are zero, joint 2 is
        ' undefined.
        s3 = m_Linf.jiku(L02) + l6 * c2 - l4 * s2
        c3 = l6 * s2 + l4 * c2

        If (s3 = 0.0 And c3 = 0.0) Then
            Exit Function
        End If

        u = s3 * (m_Positf.fx * s1 + m_Positf.fy * c1 - m_Linf.jiku(L08)) - c3 * (m_Positf.fz - m_Linf.jiku(L01))
        v = c3 * (m_Positf.fx * s1 + m_Positf.fy * c1 - m_Linf.jiku(L08)) + _
                 s3 * (m_Positf.fz - m_Linf.jiku(L01))


        ' d2 is cos(joint 2), clamped when just beyond ±1; the sign of u sets the sign of joint 2.
        d2 = CSng(v / (s3 ^ 2 + c3 ^ 2))

        If (1.0 < Math.Abs(d2) And Math.Abs(d2) < 1.0000873) Then
            d2 = Math.Sign(d2)
        End If

        rad5 = CSng(Utility.Arccos(d2))

        If (0.0 <= u) Then
            curjoi(L02) = rad5
        Else
            curjoi(L02) = -rad5
        End If

        ' All six slots are written back, joints 4 to 6 unchanged, before checkRange runs, so
        ' m_Jointi changes even when the limits fail.
        For i = 0 To 5
            m_Jointi.ijoi(i) = CSng(curjoi(i) * 180 / 3.1415926535897)
        Next i

        Cbtopx = checkRange()
    End Function


#End Region

#Region "Private Function"

    ''' <summary>
    ''' Each of joints 0 to 5 must lie within its min and max, inclusive; the first failure returns
    ''' False.
    ''' </summary>
    Private Function checkRange() As Boolean
        Dim i As Int16
        For i = 0 To 5
            If (Me.m_Jointi.ijoi(i) < Me.m_JointiMin.ijoi(i)) Then Exit Function
            If (Me.m_Jointi.ijoi(i) > Me.m_JointiMax.ijoi(i)) Then Exit Function
        Next i
        checkRange = True
    End Function

    ''' <summary>
    ''' Inside radius slfchk(0), heights strictly between slfchk(2) and slfchk(3), or between
    ''' slfchk(5) and slfchk(4), fail. Beyond slfchk(1) every target fails, and in between only the
    ''' slfchk(5)..slfchk(4) band fails. With all bounds at zero, only targets on the z axis (t = 0)
    ''' pass.
    ''' </summary>
    Private Function checkSelfCollision() As Boolean
        Dim t As Single
        t = CSng(Math.Sqrt(m_Positf.fx * m_Positf.fx + m_Positf.fy * m_Positf.fy))
        If t < m_SelfCheck(L01) Then
            If (m_Positf.fz > m_SelfCheck(L03) And m_Positf.fz < m_SelfCheck(L04)) Or (m_Positf.fz < m_SelfCheck(L05) And m_Positf.fz > m_SelfCheck(L06)) Then
                Exit Function
            End If
        Else
            If t > m_SelfCheck(L02) Then
                Exit Function
            Else
                If m_Positf.fz < m_SelfCheck(L05) And m_Positf.fz > m_SelfCheck(L06) Then
                    Exit Function
                End If
            End If
        End If
        checkSelfCollision = True
    End Function

#End Region

End Class
