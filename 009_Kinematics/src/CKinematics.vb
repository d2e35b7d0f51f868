' Computes forward and inverse kinematics for a six-joint arm, with joint angles in degrees and a
' tool given as three offsets plus three angles. Cptob turns the joint angles in m_Jointi into the
' tool frame in m_Positf: the position, the n, o and a axis vectors, and the posture bits in fsp.
' It also stores the wrist point in m_PositWst, then calls cvtoe to reduce the frame to x, y, z,
' a, b, c and sp in m_Positi. Cbtop runs the other way: cetov rebuilds the frame from m_Positi,
' and the joints are solved using the posture bits to pick each branch. Cbtopx solves only the
' first three joints for a new position and keeps the current wrist joints. The link data in jiku,
' the tool data, the limits and the self-check values must be set through the properties before
' any solve.
Option Strict On

Public Class CKinematicS
    ''' <summary>
    ''' Scratch terms for Cptob. ta, tb and tc hold the tool angles in radians, and k1..k7 hold
    ''' partial products of the joint sines and cosines that are reused to build the flange axes.
    ''' </summary>
    Private Structure cw_struct
        ' convert world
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
    ''' Tool mounting data. ftx, fty and ftz are offsets along the flange n, o and a axes, and fta,
    ''' ftb and ftc are three angles in degrees that drive the tool rotation in Cptob and Cbtop.
    ''' </summary>
    Private Structure tool
        Dim ftx As Single
        Dim fty As Single
        Dim ftz As Single
        Dim fta As Single
        Dim ftb As Single
        Dim ftc As Single
    End Structure

    ''' <summary>
    ''' Public pose. ix, iy and iz are the tool point and ia, ib and ic are the angles in degrees;
    ''' cvtoe writes them and cetov reads them. isp carries the posture bits.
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

    Private Structure PositWst '  ' does not contain sp (bit 1: pos,neg; bit 2: -,+; bit 8: (-) ,(+))
        Dim wx As Single
        Dim wy As Single
        Dim wz As Single
    End Structure

    ''' <summary>
    ''' Full frame. fx, fy, fz is the tool point, and (fnx,fny,fnz), (fox,foy,foz) and (fax,fay,faz)
    ''' are its n, o and a axis vectors. fsp holds posture bits 1, 2, 4 and 8, which Cptob builds
    ''' and Cbtop tests.
    ''' </summary>
    Private Structure Positf
        Dim fsp As Short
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

    Private Structure Jointi
        ''' <summary>
        ''' An array declared in a structure stays Nothing until Initialize runs ReDim, so
        ''' Initialize must be called on each Jointi before ijoi is indexed. It gives 15 slots (0 to
        ''' 14), while the solvers use only 0 to 5.
        ''' </summary>
        <VBFixedArray(14)> Dim ijoi() As Single
        Public Sub Initialize()
            ReDim ijoi(14)
        End Sub
    End Structure

    ''' <summary>
    ''' jiku is indexed with the L01..L12 constants, which map to slots 0..11 of its 13 slots.
    ''' Initialize must run before use, for the same reason as in Jointi.
    ''' </summary>
    Private Structure Linf
        ' last version
        <VBFixedArray(12)> Dim jiku() As Single
        Dim toolpr As tool
        Public Sub Initialize()
            ReDim jiku(12)
        End Sub
    End Structure

    '/* For Kinematics */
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
    Private Const L12 As Short = 11

    Private m_Positi As Positi
    Private m_PositWst As PositWst
    Private m_Positf As Positf
    ''' <summary>
    ''' Reference angles that Cbtop unwraps joints 4 and 6 toward. Only the angle indexer writes
    ''' them, so a Cbtop result does not change them.
    ''' </summary>
    Private m_JointiPre As Jointi     ' previous version
    Private m_Jointi As Jointi        ' last version
    Private m_JointiMin As Jointi     ' minimum angle value
    Private m_JointiMax As Jointi     ' maximum angle value
    ''' <summary>
    ''' Six self-collision limits read by checkSelfCollision. Slots 0 and 1 are horizontal radii,
    ''' and slots 2 to 5 bound z bands.
    ''' </summary>
    Private m_SelfCheck(5) As Single
    Private m_Linf As Linf     ' shift and length, includes tool parameters

    ' position in world
    Public Property sp() As Byte
        Get
            ' These posture bits are shared with fsp: cetov copies them into fsp, and Cbtop
            ' rewrites bit value 1 after it solves.
            Return m_Positi.isp
        End Get
        Set(ByVal Value As Byte)
            m_Positi.isp = Value
        End Set
    End Property

    Public Property x() As Single
        Get
            Return m_Positi.ix
        End Get
        Set(ByVal Value As Single)
            m_Positi.ix = Value
        End Set
    End Property

    Public Property y() As Single
        Get
            Return m_Positi.iy
        End Get
        Set(ByVal Value As Single)
            m_Positi.iy = Value
        End Set
    End Property

    Public Property z() As Single
        Get
            Return m_Positi.iz
        End Get
        Set(ByVal Value As Single)
            m_Positi.iz = Value
        End Set
    End Property

    Public Property a() As Single
        Get
            Return m_Positi.ia
        End Get
        Set(ByVal Value As Single)
            m_Positi.ia = Value
        End Set
    End Property

    Public Property b() As Single
        Get
            Return m_Positi.ib
        End Get
        Set(ByVal Value As Single)
            m_Positi.ib = Value
        End Set
    End Property

    Public Property c() As Single
        Get
            Return m_Positi.ic
        End Get
        Set(ByVal Value As Single)
            m_Positi.ic = Value
        End Set
    End Property

    ' position in world
    Public Property wx() As Single
        Get
            Return m_PositWst.wx
        End Get
        Set(ByVal Value As Single)
            m_PositWst.wx = Value
        End Set
    End Property

    Public Property wy() As Single
        Get
            Return m_PositWst.wy
        End Get
        Set(ByVal Value As Single)
            m_PositWst.wy = Value
        End Set
    End Property

    Public Property wz() As Single
        Get
            Return m_PositWst.wz
        End Get
        Set(ByVal Value As Single)
            m_PositWst.wz = Value
        End Set
    End Property

    '' position for flag
    Public Property fx() As Single
        Get
            Return m_Positf.fx
        End Get
        Set(ByVal Value As Single)
            m_Positf.fx = Value
        End Set
    End Property

    Public Property fy() As Single
        Get
            Return m_Positf.fy
        End Get
        Set(ByVal Value As Single)
            m_Positf.fy = Value
        End Set
    End Property

    Public Property fz() As Single
        Get
            Return m_Positf.fz
        End Get
        Set(ByVal Value As Single)
            m_Positf.fz = Value
        End Set
    End Property

    Public Property fnx() As Single
        Get
            Return m_Positf.fnx
        End Get
        Set(ByVal Value As Single)
            m_Positf.fnx = Value
        End Set
    End Property

    Public Property fny() As Single
        Get
            Return m_Positf.fny
        End Get
        Set(ByVal Value As Single)
            m_Positf.fny = Value
        End Set
    End Property

    Public Property fnz() As Single
        Get
            Return m_Positf.fnz
        End Get
        Set(ByVal Value As Single)
            m_Positf.fnz = Value
        End Set
    End Property

    Public Property fox() As Single
        Get
            Return m_Positf.fox
        End Get
        Set(ByVal Value As Single)
            m_Positf.fox = Value
        End Set
    End Property

    Public Property foy() As Single
        Get
            Return m_Positf.foy
        End Get
        Set(ByVal Value As Single)
            m_Positf.foy = Value
        End Set
    End Property

    Public Property foz() As Single
        Get
            Return m_Positf.foz
        End Get
        Set(ByVal Value As Single)
            m_Positf.foz = Value
        End Set
    End Property

    Public Property fax() As Single
        Get
            Return m_Positf.fax
        End Get
        Set(ByVal Value As Single)
            m_Positf.fax = Value
        End Set
    End Property

    Public Property fay() As Single
        Get
            Return m_Positf.fay
        End Get
        Set(ByVal Value As Single)
            m_Positf.fay = Value
        End Set
    End Property

    Public Property faz() As Single
        Get
            Return m_Positf.faz
        End Get
        Set(ByVal Value As Single)
            m_Positf.faz = Value
        End Set
    End Property

    ''' <summary>
    ''' Index is a 0-based joint number in degrees; the solvers read and write only 0 to 5.
    ''' </summary>
    Default Public Property angle(ByVal Index As Short) As Single
        Get
            Return m_Jointi.ijoi(Index)
        End Get
        Set(ByVal Value As Single)
            ' Writing the previous set as well makes an externally set angle the reference that
            ' Cbtop unwraps joints 4 and 6 toward.
            m_JointiPre.ijoi(Index) = Value
            m_Jointi.ijoi(Index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Lower limits in degrees, compared by checkRange for joints 0 to 5. If min and max are both
    ''' left at their default of 0, that joint passes only at exactly 0.
    ''' </summary>
    Public Property min(ByVal Index As Short) As Single
        Get
            Return m_JointiMin.ijoi(Index)
        End Get
        Set(ByVal Value As Single)
            m_JointiMin.ijoi(Index) = Value
        End Set
    End Property

    Public Property max(ByVal Index As Short) As Single
        Get
            Return m_JointiMax.ijoi(Index)
        End Get
        Set(ByVal Value As Single)
            m_JointiMax.ijoi(Index) = Value
        End Set
    End Property

    Public Property toolx() As Single
        Get
            Return m_Linf.toolpr.ftx
        End Get
        Set(ByVal Value As Single)
            m_Linf.toolpr.ftx = Value
        End Set
    End Property
    Public Property tooly() As Single
        Get
            Return m_Linf.toolpr.fty
        End Get
        Set(ByVal Value As Single)
            m_Linf.toolpr.fty = Value
        End Set
    End Property
    Public Property toolz() As Single
        Get
            Return m_Linf.toolpr.ftz
        End Get
        Set(ByVal Value As Single)
            m_Linf.toolpr.ftz = Value
        End Set
    End Property
    Public Property toola() As Single
        Get
            Return m_Linf.toolpr.fta
        End Get
        Set(ByVal Value As Single)
            m_Linf.toolpr.fta = Value
        End Set
    End Property
    Public Property toolb() As Single
        Get
            Return m_Linf.toolpr.ftb
        End Get
        Set(ByVal Value As Single)
            m_Linf.toolpr.ftb = Value
        End Set
    End Property
    Public Property toolc() As Single
        Get
            Return m_Linf.toolpr.ftc
        End Get
        Set(ByVal Value As Single)
            m_Linf.toolpr.ftc = Value
        End Set
    End Property

    ''' <summary>
    ''' Index 0 to 5 selects a self-check limit; any other index throws, since the array has six
    ''' slots.
    ''' </summary>
    Public Property slfchk(ByVal Index As Short) As Single
        Get
            Return m_SelfCheck(Index)
        End Get
        Set(ByVal Value As Single)
            m_SelfCheck(Index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Index with the L constants. L01 is slot 0, so jiku(L05) is slot 4.
    ''' </summary>
    Public Property jiku(ByVal Index As Short) As Single
        Get
            Return m_Linf.jiku(Index)
        End Get
        Set(ByVal Value As Single)
            m_Linf.jiku(Index) = Value
        End Set
    End Property

#Region "Constructor"
    ''' <summary>
    ''' Allocates the arrays inside each structure field; without these calls the first indexed
    ''' access would fail on a Nothing array.
    ''' </summary>
    Public Sub New()
        m_JointiPre.Initialize()    ' previous version
        m_Jointi.Initialize()       ' last version
        m_JointiMin.Initialize()    ' minimum angle value
        m_JointiMax.Initialize()    ' maximum angle value
        m_Linf.Initialize()      ' shift and length, includes tool parameters
    End Sub
#End Region

    ''' <summary>
    ''' Forward kinematics. It reads joints 0 to 5 in degrees from m_Jointi and writes the tool
    ''' frame and fsp to m_Positf, the wrist point to m_PositWst and, through cvtoe, the pose to
    ''' m_Positi. It returns True on every path.
    ''' </summary>
    Public Function Cptob() As Boolean
        Dim i As Short
        ' /* Change Britan(6) --> World(7) */
        Dim th(6) As Single
        ' Degrees to radians; for example, 90 becomes 90 * 3.1415926535897 / 180, about 1.5708.
        For i = 0 To 5
            th(i) = CType(((m_Jointi.ijoi(i) * 3.1415926535897) / 180), Single)
        Next
        ' Joints 2 and 3 turn in the same plane, so their sum is kept as a seventh angle, which
        ' feeds C23 and S23.
        th(6) = th(1) + th(2)

        ' Shoulder Shift
        ' Cosine
        Dim C1 As Single = CType(Math.Cos(th(0)), Single)
        Dim C2 As Single = CType(Math.Cos(th(1)), Single)
        Dim C23 As Single = CType(Math.Cos(th(6)), Single)
        Dim C4 As Single = CType(Math.Cos(th(3)), Single)
        Dim C5 As Single = CType(Math.Cos(th(4)), Single)
        Dim C6 As Single = CType(Math.Cos(th(5)), Single)

        ' Sine
        Dim S1 As Single = CType(Math.Sin(th(0)), Single)
        Dim S2 As Single = CType(Math.Sin(th(1)), Single)
        Dim S23 As Single = CType(Math.Sin(th(6)), Single)
        Dim S4 As Single = CType(Math.Sin(th(3)), Single)
        Dim S5 As Single = CType(Math.Sin(th(4)), Single)
        Dim S6 As Single = CType(Math.Sin(th(5)), Single)

        '' convert world
        Dim cw_t As cw_struct        ' /* update: 0721 */
        Dim k8, k9, k10, k11, k12, k13 As Single  ' retain current after k7: 0721
        Dim k14, k15, k16 As Single  'retain current after k7: 0721

        ' Posture bit 2 records that joint 5 is zero or positive. When this bit is clear, Cbtop
        ' negates its joint 5 solution.
        If (CType(th(4), Single) >= 0) Then
            m_Positf.fsp = 2
        Else
            m_Positf.fsp = 0
        End If
        ' If the new angle 2 exceeds the angle, the posture 1 is determined not to be possible.
        If (CType(th(2), Single) < (-Utility.Atn2(m_Linf.jiku(L04), m_Linf.jiku(L03)))) Then
            ' Bit 8 marks joint 3 below minus Utility.Atn2(L04, L03). When it is set, Cbtop
            ' negates its elbow arccos result, so the same branch is solved back.
            m_Positf.fsp = CType((m_Positf.fsp Or CType(8, Short)), Short)
        End If

        ' k1..k4 combine joints 1, 2+3 and 4. k5..k7 add joint 5 and form the column that joint 6
        ' later rotates into the n and o axes.
        cw_t.k1 = S1 * S4 + C1 * S23 * C4
        cw_t.k2 = C1 * S4 - S1 * S23 * C4
        cw_t.k3 = S1 * C4 - C1 * S23 * S4
        cw_t.k4 = C1 * C4 + S1 * S23 * S4
        cw_t.k5 = cw_t.k1 * C5 + C1 * C23 * S5
        cw_t.k6 = cw_t.k2 * C5 - S1 * C23 * S5
        cw_t.k7 = CType((((-1.0# * C23 * C4 * C5) + (S23 * S5))), Single)

        ' Retain current after k7: 0721
        k8 = CType(((-1.0# * cw_t.k1 * S5) + (C1 * C23 * C5)), Single)
        ' k8, k9 and k10 are the flange approach axis after joint 5; joint 6 does not change them.
        k9 = CType(((-1.0# * (cw_t.k2 * S5 + S1 * C23 * C5))), Single)
        k10 = C23 * C4 * S5 + S23 * C5

        ' Bit 1 marks a negative joint 6, and Cbtop reads it when bSp is True. For example, joint
        ' 5 at 30 and joint 6 at -10 degrees give fsp = 2 Or 1 = 3 before bits 4 and 8 are added.
        If ((CType(th(5), Single)) < 0) Then
            m_Positf.fsp = CType((m_Positf.fsp Or CType(1, Short)), Short)
        End If

        ' After joint 6 rotates k5..k7 together with k3, k4 and C23*S4, k11..k13 is the flange n
        ' axis and k14..k16 is the flange o axis.
        k11 = (cw_t.k5 * C6) + (cw_t.k3 * S6)
        k12 = (cw_t.k6 * C6) + (cw_t.k4 * S6)
        k13 = (cw_t.k7 * C6) + (C23 * S4 * S6)

        ' Retain current after k7: 0721
        k14 = CType(((-1.0# * cw_t.k5 * S6) + (cw_t.k3 * C6)), Single)
        k15 = CType(((-1.0# * cw_t.k6 * S6) + (cw_t.k4 * C6)), Single)
        k16 = CType(((-1.0# * cw_t.k7 * S6) + (C23 * S4 * C6)), Single)

        ' Tool angles in radians; their sines and cosines rotate the flange axes into the tool
        ' axes below.
        cw_t.ta = CType(((m_Linf.toolpr.fta * 3.1415926535897) / 180), Single)
        cw_t.tb = CType(((m_Linf.toolpr.ftb * 3.1415926535897) / 180), Single)
        cw_t.tc = CType(((m_Linf.toolpr.ftc * 3.1415926535897) / 180), Single)
        Dim STA As Single = CType(Math.Sin(cw_t.ta), Single)
        Dim CTA As Single = CType(Math.Cos(cw_t.ta), Single)
        Dim STB As Single = CType(Math.Sin(cw_t.tb), Single)
        Dim CTB As Single = CType(Math.Cos(cw_t.tb), Single)
        Dim STC As Single = CType(Math.Sin(cw_t.tc), Single)
        Dim CTC As Single = CType(Math.Cos(cw_t.tc), Single)

        ' Each tool axis mixes the flange n (k11..k13), o (k14..k16) and a (k8..k10) axes,
        ' weighted by the tool angles. With all tool angles at 0, CTA, CTB and CTC are 1 and the
        ' sines are 0, so fn is the flange n, fo the flange o and fa the flange a.
        m_Positf.fnx = (k11 * ((CTA * CTB * CTC) - (STA * STC))) - (k14 * ((STA * CTB * CTC) + (CTA * STC))) - (k8 * STB * CTC)
        m_Positf.fny = (k12 * ((CTA * CTB * CTC) - (STA * STC))) - (k15 * ((STA * CTB * CTC) + (CTA * STC))) - (k9 * STB * CTC)
        m_Positf.fnz = (k13 * ((CTA * CTB * CTC) - (STA * STC))) - (k16 * ((STA * CTB * CTC) + (CTA * STC))) - (k10 * STB * CTC)
        m_Positf.fox = (k11 * ((CTA * CTB * STC) + (STA * CTC))) - (k14 * ((STA * CTB * STC) - (CTA * CTC))) - (k8 * STB * STC)
        m_Positf.foy = (k12 * ((CTA * CTB * STC) + (STA * CTC))) - (k15 * ((STA * CTB * STC) - (CTA * CTC))) - (k9 * STB * STC)
        m_Positf.foz = (k13 * ((CTA * CTB * STC) + (STA * CTC))) - (k16 * ((STA * CTB * STC) - (CTA * CTC))) - (k10 * STB * STC)
        m_Positf.fax = (k11 * CTA * STB) - (k14 * STA * STB) + (k8 * CTB)
        m_Positf.fay = (k12 * CTA * STB) - (k15 * STA * STB) + (k9 * CTB)
        m_Positf.faz = (k13 * CTA * STB) - (k16 * STA * STB) + (k10 * CTB)

        Dim fLK As Single
        ' fLK is the signed horizontal distance from the base axis to the wrist point: the L08
        ' shift plus the in-plane reach of L02, L03 and L04.
        fLK = (m_Linf.jiku(L08) + m_Linf.jiku(L02) * S2 + m_Linf.jiku(L03) * S23 + m_Linf.jiku(L04) * C23)
        ' Bit 4 marks a negative reach, meaning the wrist is behind the base axis; Cbtop then
        ' reverses px and py before it solves joint 1.
        If (fLK < 0.0#) Then
            m_Positf.fsp = CType((m_Positf.fsp Or CType(4, Short)), Short)   '//positive
        End If
        ' The y term is negated, so a positive joint 1 turns the wrist toward negative y. Cbtop's
        ' th(0) = -Utility.Atn2(...) follows the same sign rule.
        m_PositWst.wx = fLK * C1        ' /* update: 0625 */
        m_PositWst.wy = (-fLK * S1)   '/* update: 0625 */
        ' L01 is added to z, and the L02, L03 and L04 terms depend on joints 2 and 2+3.
        m_PositWst.wz = m_Linf.jiku(L01) - (m_Linf.jiku(L02) * C2) - (m_Linf.jiku(L03) * C23) + (m_Linf.jiku(L04) * S23)

        ' The tool point is the wrist point moved ftx along the flange n, fty along the flange o,
        ' and L05 plus ftz along the flange a. Cbtop subtracts the same terms to get the wrist
        ' point back.
        m_Positf.fx = m_PositWst.wx + (m_Linf.toolpr.ftx * k11) + (m_Linf.toolpr.fty * k14) + ((m_Linf.jiku(L05) + m_Linf.toolpr.ftz) * k8)
        m_Positf.fy = m_PositWst.wy + (m_Linf.toolpr.ftx * k12) + (m_Linf.toolpr.fty * k15) + ((m_Linf.jiku(L05) + m_Linf.toolpr.ftz) * k9)
        m_Positf.fz = m_PositWst.wz + (m_Linf.toolpr.ftx * k13) + (m_Linf.toolpr.fty * k16) + ((m_Linf.jiku(L05) + m_Linf.toolpr.ftz) * k10)

        ' cvtoe must come after the frame update, since it reads m_Positf to refresh m_Positi.
        Call cvtoe()
        Return True
    End Function

    ''' <summary>
    ''' Turns the frame in m_Positf into x, y, z, a, b, c in degrees and sp in m_Positi; cetov
    ''' builds the frame back from those values.
    ''' </summary>
    Public Sub cvtoe()
        Dim atf, ntf, otf As Single
        Dim bt_f, ct_f, btd_f, ctd_f As Single

        ' When the approach axis is within 0.0000873 of vertical, a and c cannot be split from it,
        ' so a is fixed at 0 and c is taken from the o axis alone.
        If ((Math.Abs(m_Positf.fax) <= 0.0000873) And (Math.Abs(m_Positf.fay) <= 0.0000873)) Then
            atf = 0
            otf = -m_Positf.fny

            ct_f = Utility.Atn2(otf, m_Positf.foy)
        Else
            ' Otherwise a comes from the x and y parts of the approach axis, and c from the
            ' negated z parts of o and n.
            atf = Utility.Atn2(m_Positf.fay, m_Positf.fax)
            otf = -m_Positf.foz
            ntf = -m_Positf.fnz

            ct_f = Utility.Atn2(otf, ntf)
        End If

        ' A faz just beyond plus or minus 1 from rounding is set back to exactly 1 or -1 before
        ' the arcsine. For example, 1.00005 becomes 1, while 1.001 is passed on unchanged.
        If (1 < m_Positf.faz And m_Positf.faz < 1.0000873) Then
            btd_f = 1
        ElseIf ((-1 > m_Positf.faz) And (m_Positf.faz > -1.0000873)) Then
            btd_f = -1
        Else
            btd_f = m_Positf.faz
        End If
        bt_f = CType(Utility.Arcsin(btd_f), Single)

        ' Radians to degrees; for example, 1.5708 gives about 90.
        Dim btd As Single = CType(((bt_f * 180) / 3.1415926535897), Single)
        ctd_f = CType(((ct_f * 180) / 3.1415926535897), Single)
        Dim atd As Single = CType(((atf * 180) / 3.1415926535897), Single)

        With m_Positi
            .ix = m_Positf.fx
            .iy = m_Positf.fy
            .iz = m_Positf.fz
            .ia = atd
            .ib = btd
            .ic = ctd_f
        End With
        ' The posture bits that Cptob computed become the public sp value.
        m_Positi.isp = CType(m_Positf.fsp, Byte)

    End Sub

    ''' <summary>
    ''' Inverse kinematics for the pose in m_Positi. cetov builds the frame, the self-check runs,
    ''' the tool is removed to get the wrist point, joints 1 to 3 come from geometry and joints 4 to
    ''' 6 from orientation, and checkRange decides the return. An early False leaves m_Jointi
    ''' unchanged. With bSp True, fsp bit 1 picks the joint 6 wrap instead of unwrapping joints 4
    ''' and 6 toward m_JointiPre.
    ''' </summary>
    Public Function Cbtop(Optional ByRef bSp As Boolean = False) As Boolean
        Dim i As Short
        Dim th() As Single = New Single(L07 - 1) {}
        Dim nx_l As Single
        Dim ox_l As Single
        Dim ax_l As Single
        Dim px_t As Single
        Dim py_t As Single
        Dim pz_t As Single
        Dim zs_w As Single
        Dim zt_w As Single
        Dim zc_w As Single
        Dim zs_l As Single
        Dim zc_l As Single
        Dim zt_l As Single
        Dim zy_l As Single
        Dim zy_o As Single
        Dim zy_a As Single
        Dim pz_w As Single
        Dim py_w As Single
        Dim a_c As Single
        Dim zi2_n As Single
        Dim pr_w As Single
        Dim ox_5 As Single
        Dim oy_5 As Single
        Dim oz_5 As Single
        Dim ftop As Single
        Dim cnn_Cos2 As Single
        Dim cnn_Sin2 As Single
        Dim cnn_Sin1_Cos2 As Single
        Dim cnn_Cos1_Cos2 As Single
        Dim cnn_Sin1 As Single
        Dim cnn_Cos1 As Single
        Dim cnn_Sin23 As Single
        Dim cnn_Cos23 As Single
        Dim cnn_Sin4 As Single
        Dim cnn_Cos4 As Single
        Dim cnn_Sin5 As Single
        Dim cnn_Cos5 As Single
        Dim cos_6 As Single
        Dim sin_6 As Single
        Dim cos_7 As Single
        Dim sin_7 As Single
        Dim siji As Jointi

        siji = New Jointi


        ' siji must be initialized before its ijoi array is written in the loop below.
        siji.Initialize()

        ' The frame in m_Positf is rebuilt from m_Positi first, because every later step reads
        ' m_Positf.
        Call cetov()

        ' If the self-check returns False, the solve ends with False before any joint is computed.
        If (checkSelfCollision() = False) Then
            GoTo exitcbtop

        End If

        ' th(5) starts as jiku(L12) in radians, the reference that the bSp branch compares the
        ' joint 6 result against.
        th(5) = CType(((m_Linf.jiku(L12) * 3.1415926535897) / 180), Single)

        ' These hold the tool angles under other names: nx_l, ox_l and ax_l are the three angles,
        ' and sin_6/cos_6, sin_7/cos_7 and pz_w/py_w are their sines and cosines.
        nx_l = CType(((m_Linf.toolpr.fta * 3.1415926535897) / 180), Single)
        ox_l = CType(((m_Linf.toolpr.ftb * 3.1415926535897) / 180), Single)
        ax_l = CType(((m_Linf.toolpr.ftc * 3.1415926535897) / 180), Single)
        sin_6 = CType(Math.Sin(nx_l), Single)
        cos_6 = CType(Math.Cos(nx_l), Single)
        sin_7 = CType(Math.Sin(ox_l), Single)
        cos_7 = CType(Math.Cos(ox_l), Single)
        pz_w = CType(Math.Sin(ax_l), Single)
        py_w = CType(Math.Cos(ax_l), Single)
        ' zc_w, zs_w and zt_w recover the flange n axis from the tool axes, undoing the rotation
        ' applied in Cptob.
        zc_w = (m_Positf.fnx * ((cos_6 * cos_7 * py_w) - (sin_6 * pz_w))) + (m_Positf.fox * ((cos_6 * cos_7 * pz_w) + (sin_6 * py_w))) + (m_Positf.fax * cos_6 * sin_7)
        zs_w = (m_Positf.fny * ((cos_6 * cos_7 * py_w) - (sin_6 * pz_w))) + (m_Positf.foy * ((cos_6 * cos_7 * pz_w) + (sin_6 * py_w))) + (m_Positf.fay * cos_6 * sin_7)
        zt_w = (m_Positf.fnz * ((cos_6 * cos_7 * py_w) - (sin_6 * pz_w))) + (m_Positf.foz * ((cos_6 * cos_7 * pz_w) + (sin_6 * py_w))) + (m_Positf.faz * cos_6 * sin_7)
        ' zc_l, zs_l and zt_l recover the flange o axis.
        zc_l = (-m_Positf.fnx * ((sin_6 * cos_7 * py_w) + (cos_6 * pz_w))) - (m_Positf.fox * ((sin_6 * cos_7 * pz_w) - (cos_6 * py_w))) - (m_Positf.fax * sin_6 * sin_7)
        zs_l = (-m_Positf.fny * ((sin_6 * cos_7 * py_w) + (cos_6 * pz_w))) - (m_Positf.foy * ((sin_6 * cos_7 * pz_w) - (cos_6 * py_w))) - (m_Positf.fay * sin_6 * sin_7)
        zt_l = (-m_Positf.fnz * ((sin_6 * cos_7 * py_w) + (cos_6 * pz_w))) - (m_Positf.foz * ((sin_6 * cos_7 * pz_w) - (cos_6 * py_w))) - (m_Positf.faz * sin_6 * sin_7)
        ' zy_l, zy_o and zy_a recover the flange approach axis, used for the L05 offset and for
        ' joints 4 to 6.
        zy_l = ((-m_Positf.fnx * sin_7 * py_w) - (m_Positf.fox * sin_7 * pz_w) + (m_Positf.fax * cos_7))
        zy_o = ((-m_Positf.fny * sin_7 * py_w) - (m_Positf.foy * sin_7 * pz_w) + (m_Positf.fay * cos_7))
        zy_a = ((-m_Positf.fnz * sin_7 * py_w) - (m_Positf.foz * sin_7 * pz_w) + (m_Positf.faz * cos_7))

        '//0327 Begin
        px_t = m_Positf.fx - zc_w * m_Linf.toolpr.ftx - zc_l * m_Linf.toolpr.fty - zy_l * (m_Linf.toolpr.ftz + m_Linf.jiku(L05))
        ' Wrist point: the tool point minus the same offsets along the flange axes that Cptob
        ' adds.
        py_t = m_Positf.fy - zs_w * m_Linf.toolpr.ftx - zs_l * m_Linf.toolpr.fty - zy_o * (m_Linf.toolpr.ftz + m_Linf.jiku(L05))
        pz_t = m_Positf.fz - zt_w * m_Linf.toolpr.ftx - zt_l * m_Linf.toolpr.fty - zy_a * (m_Linf.toolpr.ftz + m_Linf.jiku(L05))
        '//0327 End

        m_PositWst.wx = px_t
        m_PositWst.wy = py_t
        m_PositWst.wz = pz_t

        ' These variables are reused as scratch. Here they hold the squared horizontal radii of
        ' the tool point and the wrist point, compared with L11 squared; if either lies inside
        ' that radius, the solve fails.
        cnn_Cos1_Cos2 = CType((m_Positf.fx ^ 2 + m_Positf.fy ^ 2), Single)
        cnn_Sin1_Cos2 = CType((px_t ^ 2 + py_t ^ 2), Single)
        cnn_Sin2 = CType((m_Linf.jiku(L11) ^ 2), Single)
        If ((cnn_Cos1_Cos2 < cnn_Sin2) Or (cnn_Sin1_Cos2 < cnn_Sin2)) Then
            GoTo exitcbtop
        End If

        ' When bit 4 is set, the wrist is behind the base axis, so its x and y are reversed to
        ' give joint 1 for that posture.
        If ((m_Positf.fsp And 4) <> 0) Then
            cnn_Cos1_Cos2 = -px_t
            cnn_Sin1_Cos2 = -py_t
        Else
            cnn_Cos1_Cos2 = px_t
            cnn_Sin1_Cos2 = py_t
        End If
        th(0) = CType((-1.0# * Utility.Atn2(cnn_Sin1_Cos2, cnn_Cos1_Cos2)), Single)
        cnn_Sin1 = CType(Math.Sin(th(0)), Single)
        cnn_Cos1 = CType(Math.Cos(th(0)), Single)
        ' Height of the wrist point above the L01 level; joint 2 uses it again below.
        cnn_Sin2 = pz_t - m_Linf.jiku(L01)
        ' Law of cosines. The squared distance from the shoulder point (shifted L08 along joint 1
        ' and L01 up), minus L02 squared and the squared forearm length, is divided by 2 * L02 *
        ' sqrt(L03^2 + L04^2) to give the cosine of the elbow angle.
        cnn_Cos2 = CType((((px_t - m_Linf.jiku(L08) * cnn_Cos1) ^ 2 + (py_t + m_Linf.jiku(L08) * cnn_Sin1) ^ 2 + (pz_t - m_Linf.jiku(L01)) ^ 2 - (m_Linf.jiku(L02) ^ 2 + m_Linf.jiku(L03) ^ 2 + m_Linf.jiku(L04) ^ 2)) / (Math.Sqrt(m_Linf.jiku(L03) ^ 2 + m_Linf.jiku(L04) ^ 2) * m_Linf.jiku(L02) * 2.0#)), Single)

        ' A value at 1, or above it by less than 0.0000873, means a fully stretched arm and gives
        ' 0 before the offset; for example, 1.00005 gives 0, while 1.001 is out of reach and
        ' returns False.
        If (cnn_Cos2 >= 1.0#) Then
            If (cnn_Cos2 < 1.0000873) Then
                th(2) = 0.0#
            Else
                GoTo exitcbtop
            End If
        Else
            th(2) = CType(Utility.Arccos(cnn_Cos2), Single)
        End If

        ' Bit 8 picks the other elbow branch by negating the arccos result.
        If ((m_Positf.fsp And 8) <> 0) Then
            th(2) = -th(2)
        End If

        ' Subtracting the L04/L03 offset angle puts joint 3 in the convention Cptob uses. th(3)
        ' and th(4) then hold its cosine and sine as scratch until joints 4 and 5 are solved.
        th(2) = th(2) - Utility.Atn2(m_Linf.jiku(L04), m_Linf.jiku(L03))
        th(3) = CType(Math.Cos(th(2)), Single)
        th(4) = CType(Math.Sin(th(2)), Single)

        ' a_c and zi2_n are the in-plane reach components of the upper arm plus forearm for this
        ' joint 3. pr_w is the horizontal distance of the wrist along the joint 1 direction, minus
        ' the L08 shift.
        a_c = m_Linf.jiku(L03) * th(3) - m_Linf.jiku(L04) * th(4) + m_Linf.jiku(L02)
        zi2_n = m_Linf.jiku(L03) * th(4) + m_Linf.jiku(L04) * th(3)
        pr_w = (px_t * cnn_Cos1) - (py_t * cnn_Sin1) - m_Linf.jiku(L08)

        cnn_Sin1_Cos2 = (pr_w * a_c) + (cnn_Sin2 * zi2_n)
        cnn_Cos1_Cos2 = (zi2_n * pr_w) - (a_c * cnn_Sin2)
        ' Joint 2 comes from the angle between the wrist vector (pr_w, height) and the arm vector
        ' (a_c, zi2_n).
        th(1) = Utility.Atn2(cnn_Sin1_Cos2, cnn_Cos1_Cos2)
        cnn_Cos1_Cos2 = th(2) + th(1)

        cnn_Cos23 = CType(Math.Cos(cnn_Cos1_Cos2), Single)
        cnn_Sin23 = CType(Math.Sin(cnn_Cos1_Cos2), Single)
        ' The approach axis is brought into the frame after joints 1 to 3; its component along the
        ' forearm direction gives the cosine of joint 5.
        cnn_Cos1_Cos2 = ((cnn_Cos1 * zy_l) - (cnn_Sin1 * zy_o))
        cnn_Sin2 = ((cnn_Cos1_Cos2 * cnn_Cos23) + (zy_a * cnn_Sin23))
        th(4) = CType(Utility.Arccos(cnn_Sin2), Single)
        ' If joint 5 is within 0.0000873 rad of zero, joints 4 and 6 line up and cannot be told
        ' apart, so the solve fails.
        If (th(4) < 0.0000873) Then
            GoTo exitcbtop
        End If

        ' Arccos gives only 0 to pi, so when bit 2 is clear (Cptob saw a negative joint 5) the
        ' sign is flipped.
        If ((m_Positf.fsp And 2) = 0) Then
            th(4) = -th(4)
        End If
        cnn_Sin5 = CType(Math.Sin(th(4)), Single)
        cnn_Cos5 = CType(Math.Cos(th(4)), Single)
        cnn_Cos1_Cos2 = ((-zy_a * cnn_Cos23) + (cnn_Cos1_Cos2 * cnn_Sin23))
        cnn_Sin1_Cos2 = ((-zy_o * cnn_Cos1) - (zy_l * cnn_Sin1))
        ' The signs fed to Utility.Atn2 follow the sign of sin(joint 5), so joint 4 lands on the
        ' branch that matches the chosen joint 5.
        If (cnn_Sin5 >= 0.0#) Then
            cnn_Cos1_Cos2 = -cnn_Cos1_Cos2
        Else
            cnn_Sin1_Cos2 = -cnn_Sin1_Cos2
        End If

        th(3) = Utility.Atn2(cnn_Sin1_Cos2, cnn_Cos1_Cos2)
        cnn_Sin4 = CType(Math.Sin(th(3)), Single)
        cnn_Cos4 = CType(Math.Cos(th(3)), Single)
        ' ox_5, oy_5 and oz_5 rebuild Cptob's k5..k7 column from the solved joints 1 to 5.
        ' Projecting the flange n axis onto this column and onto the k3/k4 column gives joint 6.
        ox_5 = (((cnn_Sin1 * cnn_Sin4) + (cnn_Cos1 * cnn_Sin23 * cnn_Cos4)) * cnn_Cos5) + (cnn_Cos1 * cnn_Cos23 * cnn_Sin5)
        oy_5 = (((cnn_Cos1 * cnn_Sin4) - (cnn_Sin1 * cnn_Sin23 * cnn_Cos4)) * cnn_Cos5) - (cnn_Sin1 * cnn_Cos23 * cnn_Sin5)
        oz_5 = (-cnn_Cos23 * cnn_Cos4 * cnn_Cos5) + (cnn_Sin23 * cnn_Sin5)
        cnn_Cos1_Cos2 = (zc_w * ((cnn_Sin1 * cnn_Cos4) - (cnn_Cos1 * cnn_Sin23 * cnn_Sin4))) + (zs_w * ((cnn_Cos1 * cnn_Cos4) + (cnn_Sin1 * cnn_Sin23 * cnn_Sin4))) + (zt_w * cnn_Cos23 * cnn_Sin4)
        cnn_Sin1_Cos2 = (zc_w * ox_5) + (zs_w * oy_5) + (zt_w * oz_5)

        ftop = Utility.Atn2(cnn_Cos1_Cos2, cnn_Sin1_Cos2)
        ' With bSp, a raw joint 6 more than a turn past the jiku(L12) reference is moved one turn
        ' toward the side fsp bit 1 gives. For example, L12 = 360 makes the bit-clear test ftop <
        ' 0, so -1 rad becomes about 5.2832 rad, while a value within 0.0000873 of zero stays as
        ' it is.
        If (bSp = True) Then
            Dim cnn_SpsheK As Short
            cnn_SpsheK = CType((m_Positf.fsp And &H1S), Short)
            If ((cnn_SpsheK = 0) And (ftop < (th(5) - (2 * 3.1415926535897)))) Then
                If (Math.Abs(ftop) < 0.0000873) Then
                    th(5) = ftop
                Else
                    th(5) = CType((ftop + (2 * 3.1415926535897)), Single)
                End If
            ElseIf ((cnn_SpsheK = 1) And (ftop > ((2 * 3.1415926535897) - th(5)))) Then
                If (Math.Abs(ftop) < 0.0000873) Then
                    th(5) = ftop
                Else
                    th(5) = CType((ftop - (2 * 3.1415926535897)), Single)
                End If
            Else
                th(5) = ftop
            End If
        Else
            th(5) = ftop
        End If

        ' Results stay in siji until the copy below, so every early exit above leaves m_Jointi as
        ' it was.
        For i = 0 To L07 - 1
            siji.ijoi(i) = CType(((th(i) * 180) / 3.1415926535897), Single)
        Next

        ' Without bSp, joint 4 is moved by whole turns to the value nearest the previous set
        ' value. For example, 170 with a previous value of -170 becomes -190, a gap of 20 instead
        ' of 340.
        If (bSp = False) Then
            Dim fk1, fk2, fk3, temp As Single
            Dim i10 As Short

            fk1 = siji.ijoi(3)
            fk3 = 720
            For i10 = -2 To 2
                fk2 = CType(Math.Abs((fk1 + (360 * i10)) - m_JointiPre.ijoi(3)), Single)
                If (fk2 < fk3) Then
                    fk3 = fk2
                    siji.ijoi(3) = fk1 + (360 * i10)
                End If
            Next

            '' 9206
            fk1 = siji.ijoi(3) + siji.ijoi(5)
            ' Joint 6 is then moved by whole turns so that joint 4 plus joint 6 stays nearest the
            ' previous sum. The shift goes to joint 6 alone, and the sum uses the already adjusted
            ' joint 4.
            temp = siji.ijoi(5)

            fk3 = 720
            For i10 = -2 To 2
                fk2 = CType(Math.Abs((fk1 + (360 * i10)) - (m_JointiPre.ijoi(3) + m_JointiPre.ijoi(5))), Single)
                If (fk2 < fk3) Then
                    fk3 = fk2
                    siji.ijoi(5) = temp + (360 * i10)
                End If
            Next

        End If

        ' m_Jointi is written only here, so if checkRange fails, the new angles still stay in
        ' place.
        For i = 0 To L07 - 1
            m_Jointi.ijoi(i) = siji.ijoi(i)
        Next

        ' sp bit value 1 is rewritten from the sign of the final joint 6, the same rule Cptob uses
        ' for fsp.
        If (m_Jointi.ijoi(5) >= 0.0#) Then
            m_Positi.isp = CType((m_Positi.isp And CType(254, Byte)), Byte)
        Else
            m_Positi.isp = CType((m_Positi.isp Or CType(1, Byte)), Byte)
        End If

        ' Returns True only when all six joints lie within their min and max.
        Return checkRange()

exitcbtop:
        Return False
    End Function

    ''' <summary>
    ''' Position-only inverse. It takes x, y, z from m_Positi, keeps joints 4 to 6 from m_Jointi,
    ''' and solves joints 1 to 3, each on the branch nearest the current joint value. The
    ''' orientation in m_Positi, the posture bits and the self-check are not used.
    ''' </summary>
    Public Function Cbtopx() As Boolean
        ' Tolerance for the radius margin and for the degenerate arm test.
        Const zero_check As Double = 0.0000873

        Dim i As Short
        Dim th() As Single = New Single(L07) {}
        Dim zc_w As Single
        Dim zs_w As Single
        Dim zt_w As Single
        Dim cnn_Cos2 As Single
        Dim cnn_Sin2 As Single
        Dim cnn_Cos1_Cos2 As Single
        Dim cnn_Sin1, cnn_Cos1 As Single
        Dim cnn_Sin3, cnn_Cos3 As Single

        Dim tmp_th, d_p, d_n As Single
        Dim cos_a, sin_a As Single
        Dim ai_sq, ft_d, ft_n As Single
        Dim tmp2 As Single
        Dim s_a, c_a, s_b, c_b As Single
        Dim a_c, nj_a As Single


        m_Positf.fsp = m_Positi.isp
        m_Positf.fx = m_Positi.ix
        m_Positf.fy = m_Positi.iy
        m_Positf.fz = m_Positi.iz
        ' th has seven slots, but only 0 to 5 are filled and read.
        For i = 0 To L07 - 1
            th(i) = CType(((m_Jointi.ijoi(i) * 3.1415926535897) / 180), Single)
        Next
        ' Joints 2, 4 and 6 are negated for this solver's sign convention, and negated back before
        ' they are stored.
        th(1) = -th(1)
        th(3) = -th(3)
        th(5) = -th(5)
        th(4) = th(4)

        s_a = CType(Math.Sin(th(3)), Single)
        c_a = CType(Math.Cos(th(3)), Single)
        s_b = CType(Math.Sin(th(4)), Single)
        c_b = CType(Math.Cos(th(4)), Single)
        sin_a = CType(Math.Sin(th(5)), Single)
        cos_a = CType(Math.Cos(th(5)), Single)

        ' /* update: 0630 */
        zc_w = (-(s_b * cos_a) * m_Linf.toolpr.ftx) + (s_b * sin_a * m_Linf.toolpr.fty) + ((m_Linf.toolpr.ftz + m_Linf.jiku(L05)) * c_b) + m_Linf.jiku(L04)
        ' zc_w, zs_w and zt_w depend only on joints 4 to 6, the tool offsets, L05, L04 and L03.
        ' zs_w, the part with no link term, is compared below with the horizontal radius.
        zs_w = ((((s_a * c_b) * cos_a + (c_a * sin_a)) * m_Linf.toolpr.ftx - (((s_a * c_b) * sin_a - (c_a * cos_a)) * m_Linf.toolpr.fty)) + ((m_Linf.toolpr.ftz + m_Linf.jiku(L05)) * (s_a * s_b)))
        zt_w = (-((c_a * c_b * cos_a) - (s_a * sin_a)) * m_Linf.toolpr.ftx) + (((c_a * c_b * sin_a) + (s_a * cos_a)) * m_Linf.toolpr.fty) - ((m_Linf.toolpr.ftz + m_Linf.jiku(L05)) * (c_a * s_b)) + m_Linf.jiku(L03)

        '// Begin // 0329
        tmp_th = CType(Math.Sqrt(m_Positf.fx ^ 2 + m_Positf.fy ^ 2), Single)
        ' The horizontal radius of the target must exceed L11 by the tolerance, or the solve
        ' fails.
        If (tmp_th < (m_Linf.jiku(L11) + zero_check)) Then
            '// End // 0329
            GoTo exitcbtopx
        End If

        '' 0504
        ai_sq = CType((zs_w / tmp_th), Single)
        ' The ratio of zs_w to the radius acts as a sine for joint 1. If it exceeds 1.0000873 in
        ' size, no joint 1 fits and the solve fails; smaller overshoots are clamped to plus or
        ' minus 1.
        If ((ai_sq > (1.0000873)) Or (ai_sq < (-1.0000873))) Then
            GoTo exitcbtopx
        End If

        If (ai_sq > 1.0#) Then
            ai_sq = 1.0#
        End If
        If (ai_sq < -1.0#) Then
            ai_sq = -1.0#
        End If

        tmp_th = CType(Utility.Arcsin(ai_sq), Single)
        ' When fx is exactly 0, the two joint 1 candidates are built from plus or minus pi/2,
        ' chosen by the sign of fy, instead of by calling Utility.Atn2.
        If (m_Positf.fx = 0.0#) Then
            If (m_Positf.fy < 0.0#) Then
                d_n = CType((tmp_th - (3.1415926535897 / 2)), Single)
                d_p = CType((-tmp_th + (3.1415926535897 / 2)), Single)
            Else
                d_n = CType((tmp_th + (3.1415926535897 / 2)), Single)
                d_p = CType((-tmp_th - (3.1415926535897 / 2)), Single)
            End If
        Else
            ' Otherwise the two joint 1 candidates, d_p and d_n, are built from the Arcsin offset,
            ' and d_p adds a half turn.
            cnn_Cos1_Cos2 = -Utility.Atn2(m_Positf.fy, m_Positf.fx)
            d_p = CType((tmp_th + cnn_Cos1_Cos2 + 3.1415926535897), Single)
            d_n = cnn_Cos1_Cos2 - tmp_th

            ' Each candidate is wrapped once toward -pi to pi; for example, 3.5 becomes 3.5 -
            ' 6.2832 = -2.7832.
            If (d_p > 3.1415926535897) Then
                d_p = CType((d_p - (2 * 3.1415926535897)), Single)
            ElseIf (d_p < (-3.1415926535897)) Then
                d_p = CType((d_p + (2 * 3.1415926535897)), Single)
            End If

            If (d_n > 3.1415926535897) Then
                d_n = CType((d_n - (2 * 3.1415926535897)), Single)
            ElseIf (d_n < (-3.1415926535897)) Then
                d_n = CType((d_n + (2 * 3.1415926535897)), Single)
            End If
        End If

        ' The candidate nearer the current joint 1 (in radians) wins, so the arm keeps its present
        ' shoulder side.
        If (Math.Abs(d_p - th(0))) < Math.Abs(d_n - th(0)) Then
            th(0) = d_p
        Else
            th(0) = d_n
        End If

        cnn_Sin1 = CType(Math.Sin(th(0)), Single)
        cnn_Cos1 = CType(Math.Cos(th(0)), Single)

        ' Law of cosines for joint 3. ft_n is the squared distance from the shoulder point, after
        ' the sideways zs_w offset is removed, minus L02 squared and the squared in-plane tool
        ' offset; ft_d is twice the product of L02 and that offset length.
        ft_d = CType((2 * m_Linf.jiku(L02) * Math.Sqrt(zc_w ^ 2 + zt_w ^ 2)), Single)
        ft_n = CType(((m_Positf.fx - m_Linf.jiku(L08) * cnn_Cos1 + zs_w * cnn_Sin1) ^ 2 + (m_Positf.fy + m_Linf.jiku(L08) * cnn_Sin1 + zs_w * cnn_Cos1) ^ 2 + (m_Positf.fz - m_Linf.jiku(L01)) ^ 2 - m_Linf.jiku(L02) ^ 2 - zc_w ^ 2 - zt_w ^ 2), Single)
        ai_sq = ft_n / ft_d

        ' A ratio past 1 by less than 0.0000873 is clamped to its sign; anything further out is
        ' unreachable and fails.
        If (Math.Abs(ai_sq) > 1.0#) Then
            If (Math.Abs(ai_sq) < 1.0000873) Then
                ai_sq = CType(Math.Sign(ai_sq), Single)
            Else
                GoTo exitcbtopx
            End If
        End If

        ' The two joint 3 candidates are plus or minus the arccos, minus the offset angle of
        ' (zc_w, zt_w). Each is wrapped only when it passes three half turns.
        tmp_th = CType(Utility.Arccos(ai_sq), Single)
        tmp2 = Utility.Atn2(zc_w, zt_w)
        d_p = tmp_th - tmp2
        d_n = -tmp_th - tmp2
        If (d_p > (3 * 3.1415926535897 / 2)) Then
            d_p = CType((d_p - (2 * 3.1415926535897)), Single)
        End If
        If (d_n < (-3 * 3.1415926535897 / 2)) Then
            d_n = CType((d_n + (2 * 3.1415926535897)), Single)
        End If
        ' The candidate nearer the current joint 3 is kept.
        If (Math.Abs(d_p - th(2))) < Math.Abs(d_n - th(2)) Then
            th(2) = d_p
        Else
            th(2) = d_n
        End If

        cnn_Sin3 = CType(Math.Sin(th(2)), Single)
        cnn_Cos3 = CType(Math.Cos(th(2)), Single)

        ' a_c and nj_a are the in-plane arm components for this joint 3. If both are near zero,
        ' there is no direction to solve joint 2 from, and the divisor a_c^2 + nj_a^2 below would
        ' be near zero.
        a_c = m_Linf.jiku(L02) + (zt_w * cnn_Cos3) - (zc_w * cnn_Sin3)
        nj_a = (zt_w * cnn_Sin3) + (zc_w * cnn_Cos3)

        If ((Math.Abs(a_c) < zero_check) And (Math.Abs(nj_a) < zero_check)) Then
            GoTo exitcbtopx
        End If

        ' cnn_Cos2 and cnn_Sin2 project the target's offset from the shoulder point onto that arm
        ' vector and onto its normal.
        cnn_Cos2 = (a_c * ((m_Positf.fx * cnn_Cos1) - (m_Positf.fy * cnn_Sin1) - m_Linf.jiku(L08))) + (nj_a * (m_Positf.fz - m_Linf.jiku(L01)))
        cnn_Sin2 = (nj_a * ((m_Positf.fx * cnn_Cos1) - (m_Positf.fy * cnn_Sin1) - m_Linf.jiku(L08))) - (a_c * (m_Positf.fz - m_Linf.jiku(L01)))
        ai_sq = CType((cnn_Sin2 / (a_c ^ 2 + nj_a ^ 2)), Single)

        ' The ratio is clamped only when it overshoots 1 by less than 0.0000873. Its arccos gives
        ' the size of joint 2, and the sign of cnn_Cos2 gives its side.
        If ((Math.Abs(ai_sq) > 1.0#) And (Math.Abs(ai_sq) < 1.0000873)) Then
            ai_sq = CType(Math.Sign(ai_sq), Single)
        End If
        tmp_th = CType(Utility.Arccos(ai_sq), Single)

        If (cnn_Cos2 >= 0.0#) Then
            th(1) = tmp_th
        Else
            th(1) = -tmp_th
        End If
        ' Undoes the sign change made at the start; joints 4 to 6 go back to their input values.
        th(1) = -th(1)
        th(3) = -th(3)
        th(5) = -th(5)
        th(4) = th(4)

        ' All six joints are written before checkRange, so a False from the range test still
        ' leaves them changed.
        For i = 0 To L07 - 1
            m_Jointi.ijoi(i) = CType(((th(i) * 180) / 3.1415926535897), Single)
        Next

        Return checkRange()

        '	0504 End
exitcbtopx:
        Return (False) '// 0329

    End Function

    ''' <summary>
    ''' Builds the frame in m_Positf from the pose in m_Positi. The position and sp are copied, and
    ''' the n, o and a axes are made from angles a, b and c in degrees.
    ''' </summary>
    Public Sub cetov()

        m_Positf.fsp = m_Positi.isp
        m_Positf.fx = m_Positi.ix
        m_Positf.fy = m_Positi.iy
        m_Positf.fz = m_Positi.iz

        ' Any sine or cosine at or below 0.0000873 in size is set to exactly 0, so angles such as
        ' 90 or 180 degrees give clean zero terms; for example, cos(90 degrees) computed in Single
        ' becomes 0.
        Dim tempa As Single = CType(((m_Positi.ia * 3.1415926535897) / 180), Single)
        Dim CA_F, SA_F As Single
        Dim tempb As Single = CType(((m_Positi.ib * 3.1415926535897) / 180), Single)
        Dim CB_F, SB_F As Single
        Dim tempc As Single = CType(((m_Positi.ic * 3.1415926535897) / 180), Single)
        Dim CC_F, SC_F As Single


        CA_F = CType(Math.Cos(tempa), Single)
        If (Math.Abs(CA_F) <= 0.0000873) Then
            CA_F = 0
        End If
        SA_F = CType(Math.Sin(tempa), Single)
        If (Math.Abs(SA_F) <= 0.0000873) Then
            SA_F = 0
        End If
        CB_F = CType(Math.Cos(tempb), Single)
        If (Math.Abs(CB_F) <= 0.0000873) Then
            CB_F = 0
        End If
        SB_F = CType(Math.Sin(tempb), Single)
        If (Math.Abs(SB_F) <= 0.0000873) Then
            SB_F = 0
        End If
        CC_F = CType(Math.Cos(tempc), Single)
        If (Math.Abs(CC_F) <= 0.0000873) Then
            CC_F = 0
        End If
        SC_F = CType(Math.Sin(tempc), Single)
        If (Math.Abs(SC_F) <= 0.0000873) Then
            SC_F = 0
        End If

        '' transform end-effect position to foam position
        m_Positf.fnx = (CA_F * SB_F * CC_F) + (SA_F * SC_F)
        ' n and o depend on all three angles, while the approach axis is (cos a cos b, sin a cos
        ' b, sin b); cvtoe reads a from its x and y parts and b from its z part.
        m_Positf.fny = (SA_F * SB_F * CC_F) - (CA_F * SC_F)
        m_Positf.fnz = -CB_F * CC_F
        m_Positf.fox = (CA_F * SB_F * SC_F) - (SA_F * CC_F)
        m_Positf.foy = (SA_F * SB_F * SC_F) + (CA_F * CC_F)
        m_Positf.foz = -CB_F * SC_F
        m_Positf.fax = CA_F * CB_F
        m_Positf.fay = SA_F * CB_F
        m_Positf.faz = SB_F
    End Sub

    ''' <summary>
    ''' Returns True only if each of joints 0 to 5 in m_Jointi lies within its min and max, bounds
    ''' included. It stops at the first joint out of range.
    ''' </summary>
    Private Function checkRange() As Boolean
        Dim i As Short

        For i = 0 To L07 - 1
            If (m_Jointi.ijoi(i) < m_JointiMin.ijoi(i)) Then
                Return (False)
            ElseIf (m_Jointi.ijoi(i) > m_JointiMax.ijoi(i)) Then
                Return (False)
            End If

        Next

        Return (True)
    End Function

    ''' <summary>
    ''' Returns False when the tool point falls in a forbidden zone. Inside radius slot 0, the zones
    ''' are z in (slot 2, slot 3) or (slot 5, slot 4); outside it, a radius beyond slot 1 or z in
    ''' (slot 5, slot 4). All bounds are exclusive. For example, with slot 0 = 200, a radius of 150
    ''' and z between slots 2 and 3, the result is False.
    ''' </summary>
    Private Function checkSelfCollision() As Boolean
        Dim tempvalue As Single

        ' Horizontal radius of the tool point, not of the wrist point.
        tempvalue = CType(Math.Sqrt(m_Positf.fx * m_Positf.fx + m_Positf.fy * m_Positf.fy), Single)
        If (tempvalue < m_SelfCheck(0)) Then  ' 1st xy value
            If ((m_Positf.fz > m_SelfCheck(2)) And (m_Positf.fz < m_SelfCheck(3))) Or
                ((m_Positf.fz < m_SelfCheck(4)) And (m_Positf.fz > m_SelfCheck(5))) Then
                Return (False)
            End If
        Else
            If (tempvalue > m_SelfCheck(1)) Then    ' 2nd xy value
                Return (False)
            End If
            If ((m_Positf.fz < m_SelfCheck(4)) And (m_Positf.fz > m_SelfCheck(5))) Then
                Return (False)
            End If
        End If

        Return (True)
    End Function

End Class
