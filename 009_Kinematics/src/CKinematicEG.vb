' Converts between the joint angles of a six-joint arm and its hand pose. Cptob takes the joint
' angles in degrees and computes the hand position, the n/o/a direction vectors, the wrist point
' and the configuration flags. It then calls cvtoe, which turns the vectors into angles a, b and c
' in the user-facing position. Cbtop goes the other way: Cbtop2 rebuilds the vectors with cetov
' and solves the joints, and Cbtop repeats Cbtop2 and Cptob, correcting the target until the
' forward result matches. Cbtopx solves only the first three joints and keeps the wrist joints.
' Link values (jiku), tool offsets, joint limits (min/max) and self-check bounds (slfchk) must be
' set before any solve, because every method reads and writes the same private structures.
Imports Kinematics.Utility
Public Class CKinematicEG
#Region "定数"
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
#End Region
#Region "構造体"
    ''' <summary>
    ''' Pose in user form: position in mm, the three angles a/b/c in degrees, and isp flags.
    ''' Cptob/cvtoe overwrite isp with fsp, and Cbtop2 also sets bit 0 from the sign of joint 6.
    ''' </summary>
    Private Structure Positi
        Dim isp As Byte           '|0,○,○,○,○,○,○,○| sp3 沿う:0,なす:1,曲が:(下位8-1bit)
        Dim ix, iy, iz As Single '位置(X/Y/Z)     mm
        Dim ia, ib, ic As Single '姿勢(A/B/C)     °

    End Structure

    Private Structure PositWst          'インターナルワールド座標
        Dim wx, wy, wz As Single '位置(X/Y/Z)     mm
    End Structure
    ''' <summary>
    ''' Hand pose as a position plus the n, o and a direction vectors. In Cptob, fsp bit 1 means
    ''' joint 6 is negative, bit 2 means joint 5 is negative, bit 4 means the signed wrist radius is
    ''' negative, and bit 8 means joint 3 is below the forearm offset angle. Cbtop2 reads bits 4, 8
    ''' and 2 to pick its solution branch.
    ''' </summary>
    Private Structure Positf
        '|0,○,○,0,0,○,○,○|      3Shoulder north, right
        '|0,○,○,0,1,○,○,○|      3Shoulder north, left
        '|0,○,○,1,0,○,○,○|      3Shoulder upper, right
        '|0,○,○,1,1,○,○,○|      3Shoulder upper, left
        Dim fsp As Short
        Dim fx, fy, fz As Single     '位置(X,Y,Z)     mm
        Dim fnx, fny, fnz As Single  'n(n1,n2,n3) 
        Dim fox, foy, foz As Single  'o(o1,o2,o3) 
        Dim fax, fay, faz As Single  'a(a1,a2,a3) 

    End Structure
    ''' <summary>
    ''' Joint values in degrees. The fixed-array size gives indices 0 to 14, but the shown code only
    ''' reads and writes 0 to 5. Initialize must run before use, or the array is Nothing and
    ''' indexing throws.
    ''' </summary>
    Private Structure Jointi
        <VBFixedArray(14)> Dim ijoi() As Single '関節値

        Public Sub Initialize()
            ReDim ijoi(14)
        End Sub
    End Structure

    ''' <summary>
    ''' Mechanism data. In the formulas, jiku(0) is added to the wrist height and jiku(1) pairs with
    ''' joint 2. jiku(2) and jiku(3) are the two forearm components, jiku(4) adds to the tool z
    ''' offset, and jiku(7) is a radial offset from the joint-1 axis. jiku(8) is applied along the
    ''' k5..k7 vector, jiku(10) is the minimum radius in Cbtopx, and jiku(11) is the joint-6 bound
    ''' in degrees used by Cbtop2 when bSp is set.
    ''' </summary>
    Private Structure Linf
        <VBFixedArray(12)> Dim jiku() As Single '軸情報
        Dim toolpr As tool   'TOOL情報(JX/Y/Z/JA/B/C)

        Public Sub Initialize()
            ReDim jiku(12)
        End Sub
    End Structure

    ''' <summary>
    ''' Scratch values for Cptob: ta/tb/tc are the tool angles in radians. k1..k7 are products of
    ''' joint sines and cosines that are reused for the n, o and a vectors and for the jiku(8)
    ''' offset direction.
    ''' </summary>
    Private Structure cw_struct
        Dim ta, tb, tc As Single
        Dim k1, k2, k3, k4, k5, k6, k7 As Single
    End Structure

    Private Structure tool         'TOOL情報(JX/Y/Z/JA/B/C)
        Dim ftx, fty, ftz, fta, ftb, ftc As Single
    End Structure
#End Region
#Region "プロパティ"
    ''' <summary>
    ''' Flag bits copied into fsp by cetov and Cbtopx, so they choose the inverse solution branch.
    ''' Cptob replaces them with the flags of the pose it computes.
    ''' </summary>
    Public Property sp() As Byte
        Get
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

    ''' <summary>
    ''' Wrist point written by Cptob and Cbtop2. Cbtop2 writes it before it checks whether the point
    ''' lies on the joint-1 axis, so it is updated even when Cbtop2 fails.
    ''' </summary>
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

        ''' <summary>
        ''' Hand pose fields. cetov rebuilds the position and vectors from x..c at the start of
        ''' every Cbtop2, so values set here before an inverse solve are replaced.
        ''' </summary>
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
    ''' Setting a joint writes both the current value and m_JointiPre. Cbtop2 unwraps joints 4 and 6
    ''' toward m_JointiPre, and Cbtop2 never updates it itself, so the reference stays the last
    ''' value set through this property. Index is not checked, so anything outside 0 to 14 throws.
    ''' </summary>
    Default Public Property angle( _
                    ByVal Index As Short) As Single
        Get
            Return m_Jointi.ijoi(Index)
        End Get
        Set(ByVal Value As Single)
            m_JointiPre.ijoi(Index) = Value
            m_Jointi.ijoi(Index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Lower limit per joint, checked by checkRange for indices 0 to 5. Initialize leaves every
    ''' limit at 0, so both min and max must be set, or any nonzero joint value fails the range
    ''' check.
    ''' </summary>
    Public Property min( _
                 ByVal Index As Short) As Single
        Get
            Return m_JointiMin.ijoi(Index)
        End Get
        Set(ByVal Value As Single)
            m_JointiMin.ijoi(Index) = Value
        End Set
    End Property

    Public Property max( _
                     ByVal Index As Short) As Single
        Get
            Return m_JointiMax.ijoi(Index)
        End Get
        Set(ByVal Value As Single)
            m_JointiMax.ijoi(Index) = Value
        End Set
    End Property

    '**********************  機構情報    ***********************************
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
    ''' Six bounds (indices 0 to 5) for checkSelfCollision: 0 and 1 are radii, 2/3 and 5/4 are
    ''' height bands.
    ''' </summary>
    Public Property slfchk( _
           ByVal Index As Short) As Single
        Get
            Return m_SelfCheck(Index)
        End Get
        Set(ByVal Value As Single)
            m_SelfCheck(Index) = Value
        End Set
    End Property


    Public Property jiku( _
            ByVal Index As Short) As Single
        Get
            Return m_Linf.jiku(Index)
        End Get
        Set(ByVal Value As Single)
            m_Linf.jiku(Index) = Value
        End Set
    End Property

    Private m_Positi As Positi
    Private m_PositWst As PositWst
    Private m_Positf As Positf
    Private m_JointiPre As Jointi
    Private m_Jointi As Jointi
    Private m_JointiMin As Jointi
    Private m_JointiMax As Jointi
    ''' <summary>
    ''' Fixed six-element array, so slfchk accepts indices 0 to 5 only.
    ''' </summary>
    Private m_SelfCheck(5) As Single
    Private m_Linf As Linf
#End Region

#Region "初期化"

    ''' <summary>
    ''' Each Jointi and Linf holds its array in a field that starts as Nothing. These calls allocate
    ''' the arrays, so the indexed properties and every solver work only after construction.
    ''' </summary>
    Public Sub New()
        m_JointiPre.Initialize()
        m_Jointi.Initialize()
        m_JointiMin.Initialize()
        m_JointiMax.Initialize()
        m_Linf.Initialize()

    End Sub

#End Region
#Region "メソッド処理"
#Region "tobpメソッド"
    ''' <summary>
    ''' Forward kinematics: reads m_Jointi(0..5) in degrees and writes m_Positf (hand pose and fsp)
    ''' and m_PositWst (wrist point). It then calls cvtoe to fill m_Positi, so after this call x, y,
    ''' z, a, b, c and sp all describe the computed pose.
    ''' </summary>
    Public Function Cptob() As Boolean

        Dim i As Short
        Dim di(6) As Double

        'deg(ラジアン )
        For i = 0 To 5
            ' Degrees to radians. di(6) then holds joint 2 plus joint 3, because the forearm
            ' direction depends only on that sum.
            di(i) = m_Jointi.ijoi(i) * 3.1415926535897 / 180D
        Next

        'di(1)+di(2) は2と3の関節の角度の和
        di(6) = di(1) + di(2)

        Dim cw As New cw_struct

        '余弦
        Dim c1 As Double = Math.Cos(di(0))
        Dim c2 As Double = Math.Cos(di(1))
        Dim c23 As Double = Math.Cos(di(6))
        Dim c4 As Double = Math.Cos(di(3))
        Dim c5 As Double = Math.Cos(di(4))
        Dim c6 As Double = Math.Cos(di(5))
        '正弦
        Dim s1 As Double = Math.Sin(di(0))
        Dim s2 As Double = Math.Sin(di(1))
        Dim s23 As Double = Math.Sin(di(6))
        Dim s4 As Double = Math.Sin(di(3))
        Dim s5 As Double = Math.Sin(di(4))
        Dim s6 As Double = Math.Sin(di(5))

        'fobow
        If di(4) >= 0 Then
            m_Positf.fsp = 0
        Else : m_Positf.fsp = 2
        End If

        'shobow
        If di(2) < -Atn2(m_Linf.jiku(3), m_Linf.jiku(2)) Then
            m_Positf.fsp = m_Positf.fsp Or 8
        End If

        cw.k1 = CSng(-1 * s1 * s4 - c1 * s23 * c4)
        cw.k2 = CSng(c1 * s4 - s1 * s23 * c4)
        cw.k3 = CSng(-1 * s1 * c4 + c1 * s23 * s4)
        cw.k4 = CSng(c1 * c4 + s1 * s23 * s4)

        ' k5..k7 form the vector that becomes n at joint 6 equal to zero, and it is also the
        ' direction along which jiku(8) shifts the hand. l1..l3 is the approach vector a of the
        ' flange before the tool rotation.
        cw.k5 = CSng(cw.k1 * c5 - c1 * c23 * s5)
        cw.k6 = CSng(cw.k2 * c5 - s1 * c23 * s5)
        cw.k7 = CSng(-1 * c23 * c4 * c5 + s23 * s5)

        Dim l1 As Double = cw.k1 * s5 + c1 * c23 * c5
        Dim l2 As Double = cw.k2 * s5 + s1 * c23 * c5
        Dim l3 As Double = -1 * c23 * c4 * s5 - s23 * c5

        'elbow
        If di(5) < 0 Then
            m_Positf.fsp = m_Positf.fsp Or 1
        End If

        ' Flange n and o vectors before the tool rotation. These local values, not the stored
        ' ones, carry the tool x/y offsets further down.
        Dim fnx As Double = cw.k5 * c6 + cw.k3 * s6
        Dim fny As Double = cw.k6 * c6 + cw.k4 * s6
        Dim fnz As Double = cw.k7 * c6 + c23 * s4 * s6

        Dim fox As Double = -1 * cw.k5 * s6 + cw.k3 * c6
        Dim foy As Double = -1 * cw.k6 * s6 + cw.k4 * c6
        Dim foz As Double = -1 * cw.k7 * s6 + c23 * s4 * c6


        ' The tool angles pass through Single fields, so they are rounded to single precision
        ' before the sines and cosines are taken.
        cw.ta = m_Linf.toolpr.fta * 3.1415926535897 / 180D
        cw.tb = m_Linf.toolpr.ftb * 3.1415926535897 / 180D
        cw.tc = m_Linf.toolpr.ftc * 3.1415926535897 / 180D

        Dim csta As Single = Math.Sin(cw.ta)
        Dim ccta As Single = Math.Cos(cw.ta)
        Dim cstb As Single = Math.Sin(cw.tb)
        Dim cctb As Single = Math.Cos(cw.tb)
        Dim cstc As Single = Math.Sin(cw.tc)
        Dim cctc As Single = Math.Cos(cw.tc)

        'tool座標系上で求められたnx,nx..をRobot基準座標系上のnx,nx..へ変換する
        m_Positf.fnx = CSng(fnx * (ccta * cctb * cctc - csta * cstc) - fox * (csta * cctb * cctc + ccta * cstc) - l1 * cstb * cctc)
        m_Positf.fny = CSng(fny * (ccta * cctb * cctc - csta * cstc) - foy * (csta * cctb * cctc + ccta * cstc) - l2 * cstb * cctc)
        m_Positf.fnz = CSng(fnz * (ccta * cctb * cctc - csta * cstc) - foz * (csta * cctb * cctc + ccta * cstc) - l3 * cstb * cctc)

        m_Positf.fox = CSng(fnx * (ccta * cctb * cstc + csta * cctc) - fox * (csta * cctb * cstc - ccta * cctc) - l1 * cstb * cstc)
        m_Positf.foy = CSng(fny * (ccta * cctb * cstc + csta * cctc) - foy * (csta * cctb * cstc - ccta * cctc) - l2 * cstb * cstc)
        m_Positf.foz = CSng(fnz * (ccta * cctb * cstc + csta * cctc) - foz * (csta * cctb * cstc - ccta * cctc) - l3 * cstb * cstc)

        m_Positf.fax = CSng(fnx * ccta * cstb - fox * csta * cstb + l1 * cctb)
        m_Positf.fay = CSng(fny * ccta * cstb - foy * csta * cstb + l2 * cctb)
        m_Positf.faz = CSng(fnz * ccta * cstb - foz * csta * cstb + l3 * cctb)

        '**  ##   FSPの計算
        Dim wr As Double = CDbl(m_Linf.jiku(7) + m_Linf.jiku(1) * s2 + m_Linf.jiku(2) * s23 + m_Linf.jiku(3) * c23)
        If wr < 0 Then
            m_Positf.fsp = m_Positf.fsp Or 4
        End If

        'Ｗ世界座標を計算する
        m_PositWst.wx = CSng(wr * c1)
        m_PositWst.wy = CSng(wr * s1)
        m_PositWst.wz = CSng(m_Linf.jiku(0) + m_Linf.jiku(1) * c2 + m_Linf.jiku(2) * c23 - m_Linf.jiku(3) * s23)

        'ハンドの座標を計算する
        Dim fx As Double = m_PositWst.wx + m_Linf.toolpr.ftx * fnx + m_Linf.toolpr.fty * fox + _
            (m_Linf.jiku(4) + m_Linf.toolpr.ftz) * l1 + m_Linf.jiku(8) * cw.k5
        Dim fy As Double = m_PositWst.wy + m_Linf.toolpr.ftx * fny + m_Linf.toolpr.fty * foy + _
            (m_Linf.jiku(4) + m_Linf.toolpr.ftz) * l2 + m_Linf.jiku(8) * cw.k6
        Dim fz As Double = m_PositWst.wz + m_Linf.toolpr.ftx * fnz + m_Linf.toolpr.fty * foz + _
            (m_Linf.jiku(4) + m_Linf.toolpr.ftz) * l3 + m_Linf.jiku(8) * cw.k7

        m_Positf.fx = CSng(fx)
        m_Positf.fy = CSng(fy)
        m_Positf.fz = CSng(fz)
        'というのは　FX,FY,FZは　ハンドの座標値
        'FNx,FNy...は　tool座標系上でのハンド方向単位ベクトル

        Cptob = True

        cvtoe()
    End Function

    ''' <summary>
    ''' Converts the hand vectors into angles. ia is the Atn2 of fay and fax, ib is the arcsine of
    ''' faz, and ic comes from -foz and -fnz, which inverts what cetov builds while the cosine of b
    ''' is positive. It copies the position and fsp into m_Positi as well.
    ''' </summary>
    Public Sub cvtoe() 'eu1 eu2 eu3

        Dim eu1, eu2, eu3, ttb, strb, ttc, strc, staa, a As Single

        ' When the a vector is almost vertical, a and c cannot be separated. For example, cetov
        ' with ia=30, ib=90, ic=10 gives -fny and foy as the sine and cosine of -20 degrees, so a
        ' is reported as 0 and c carries the -20.
        If Math.Abs(m_Positf.fax) <= 0.0000873 And Math.Abs(m_Positf.fay) <= 0.0000873 Then
            eu1 = 0.0
            ttc = -m_Positf.fny
            eu3 = Atn2(ttc, m_Positf.foy)
        Else : eu1 = Atn2(m_Positf.fay, m_Positf.fax)
            ttc = -m_Positf.foz
            strc = -m_Positf.fnz
            eu3 = Atn2(ttc, strc)
        End If

        ' faz can land slightly beyond ±1 through rounding. Values within 0.0000873 past the limit
        ' are clamped so Arcsin receives a valid argument, and larger values pass through
        ' unchanged.
        If 1.0 < m_Positf.faz And _
            m_Positf.faz < 1.0000873 Then
            a = 1.0
        ElseIf -1.0 > m_Positf.faz And _
            m_Positf.faz > -1.0000873 Then
            a = -1
        Else : a = m_Positf.faz
        End If
        eu2 = Arcsin(a)

        ' The variable names do not follow the axes: eu1 becomes ia, eu2 becomes ib and eu3
        ' becomes ic, all in degrees.
        ttb = eu2 * 180 / 3.1415926535897
        strb = eu3 * 180 / 3.1415926535897
        staa = eu1 * 180 / 3.1415926535897

        With m_Positi
            .ix = m_Positf.fx
            .iy = m_Positf.fy
            .iz = m_Positf.fz
            .ia = staa
            .ib = ttb
            .ic = strb

        End With
        m_Positi.isp = CByte(m_Positf.fsp)

    End Sub

#End Region
#Region "btopメソッド"
    ''' <summary>
    '''反復計算で逆運動学を計算します
    ''' </summary>
    ''' <param name="bSp">左右を符号判定解と同じにする</param>
    ''' <returns>判定結果True:正常</returns>
    Public Function Cbtop(Optional ByRef bSp As Boolean = False) As Boolean
        Dim OldPosi As Positi
        Dim OldPosf As Positf
        Dim Discrim(2) As Single
        Dim dbl As Single
        Dim i As Short

        OldPosi = m_Positi
        OldPosf = m_Positf

        'ステップ１
        Cbtop = False
        ' Step 1 shortens the target by |jiku(8)| along the unit vector from the origin to the
        ' target. This is a first guess for the offset Cbtop2 ignores, and it is skipped when the
        ' target is within 0.0000873 of the origin.
        Discrim(0) = m_Positi.ix
        Discrim(1) = m_Positi.iy
        Discrim(2) = m_Positi.iz
        dbl = CSng(Math.Sqrt(Math.Pow(Discrim(0), 2) + _
                Math.Pow(Discrim(1), 2) + _
                Math.Pow(Discrim(2), 2)))
        If dbl > 0.0000873 Then
            For i = 0 To 2
                Discrim(i) = Discrim(i) / dbl
            Next
            m_Positi.ix = m_Positi.ix - Math.Abs(m_Linf.jiku(8)) * Discrim(0)
            m_Positi.iy = m_Positi.iy - Math.Abs(m_Linf.jiku(8)) * Discrim(1)
            m_Positi.iz = m_Positi.iz - Math.Abs(m_Linf.jiku(8)) * Discrim(2)
        End If

        Dim TempPosi As Positi
        ' TempPosi keeps the requested orientation and flags. Cptob overwrites m_Positi through
        ' cvtoe on every pass, so m_Positi is reset from TempPosi before the next Cbtop2.
        TempPosi = m_Positi
        'ステップ２
        For i = 0 To 100
            If Cbtop2(bSp) = False Then
                GoTo L300
            End If
            If Cptob() = False Then
                GoTo L300
            End If

            'ステップ４
            Discrim(0) = m_Positi.ix - OldPosi.ix
            Discrim(1) = m_Positi.iy - OldPosi.iy
            Discrim(2) = m_Positi.iz - OldPosi.iz

            If Math.Abs(Discrim(0)) < 0.0000873 And _
                Math.Abs(Discrim(1)) < 0.0000873 And _
                Math.Abs(Discrim(2)) < 0.0000873 Then
                Cbtop = True
                Exit For
            End If
            'ステップ３
            TempPosi.ix = TempPosi.ix - Discrim(0)
            TempPosi.iy = TempPosi.iy - Discrim(1)
            TempPosi.iz = TempPosi.iz - Discrim(2)
            m_Positi = TempPosi
        Next
        ' Reached when no pass converged within the 101 rounds.
        If Cbtop = False Then
            m_Positi = OldPosi
            m_Positf = OldPosf
        End If

        Exit Function

' Reached when Cbtop2 rejects a step: out of reach, wrist singularity, collision or joint limit.
L300:

        m_Positi = OldPosi
        m_Positf = OldPosf
        Cbtop = False

    End Function


    ''' <summary>
    ''' Closed-form inverse. It rebuilds the vectors from m_Positi, checks collisions, removes the
    ''' tool and flange offsets to get the wrist point, and then solves joints 1 through 6, with fsp
    ''' bits 4, 8 and 2 choosing the branches. The jiku(8) offset is not removed, so on its own the
    ''' result is exact only when jiku(8) is 0. It returns False on every early exit, and otherwise
    ''' returns the checkRange result.
    ''' </summary>
    Public Function Cbtop2(Optional ByRef bSp As Boolean = False) As Boolean
        Dim i As Short
        Dim dth(5) As Single
        Dim wx, wy, wz As Single
        Dim tmpA, tmpB, tmpC As Single
        Dim csta, ccta As Single
        Dim cstb, cctb As Single
        Dim cstc, cctc As Single
        Dim jcos1, jsin1 As Single
        Dim stb, jbf, Psi As Single
        Dim j3f, j3g, j3j As Single
        Dim c23, s23, s4, c4, s5, c5 As Single
        Dim js5, js6, js7, th6 As Single
        Dim j5, j6, j7, k7 As Single

        Dim fspm As Short

        'jointi型変数=0
        Dim jopow As New Jointi
        jopow.Initialize()

        ' cetov must run first: checkSelfCollision and all the vector math below read m_Positf.
        cetov()

        If checkSelfCollision() = False Then
            Return False
        End If

        ' Seeds the joint-6 bound from jiku(11). It is overwritten before the final conversion and
        ' only matters in the bSp comparison.
        dth(5) = CSng(m_Linf.jiku(11) * 3.1415926535897 / 180D)    'deg(ラジアン)
        '1.
        tmpA = CSng(m_Linf.toolpr.fta * 3.1415926535897 / 180D)   'ta
        tmpB = CSng(m_Linf.toolpr.ftb * 3.1415926535897 / 180D)   'tb
        tmpC = CSng(m_Linf.toolpr.ftc * 3.1415926535897 / 180D)   'tc

        csta = CSng(Math.Sin(tmpA))
        ccta = CSng(Math.Cos(tmpA))

        cstb = CSng(Math.Sin(tmpB))
        cctb = CSng(Math.Cos(tmpB))

        cstc = CSng(Math.Sin(tmpC))
        cctc = CSng(Math.Cos(tmpC))

        'Tool座標系上でのnx,nx..はnx1,ox1..にする 2.
        'というのは nx1,ox1..はRobot基準座標系上のfnx,fox.... をTool座標系上でのfnx,fox...
        '座標変換した新しい座標に変換する
        Dim nx1 As Single = m_Positf.fnx * (ccta * cctb * cctc - csta * cstc) + _
        m_Positf.fox * (ccta * cctb * cstc + csta * cctc) + _
        m_Positf.fax * ccta * cstb
        Dim ny1 As Single = m_Positf.fny * (ccta * cctb * cctc - csta * cstc) + _
        m_Positf.foy * (ccta * cctb * cstc + csta * cctc) + _
        m_Positf.fay * ccta * cstb
        Dim nz1 As Single = m_Positf.fnz * (ccta * cctb * cctc - csta * cstc) + _
        m_Positf.foz * (ccta * cctb * cstc + csta * cctc) + _
        m_Positf.faz * ccta * cstb

        Dim ox1 As Single = -1 * m_Positf.fnx * (csta * cctb * cctc + ccta * cstc) - _
        m_Positf.fox * (csta * cctb * cstc - ccta * cctc) - _
        m_Positf.fax * csta * cstb

        Dim oy1 As Single = -1 * m_Positf.fny * (csta * cctb * cctc + ccta * cstc) - _
        m_Positf.foy * (csta * cctb * cstc - ccta * cctc) - _
        m_Positf.fay * csta * cstb
        Dim oz1 As Single = -1 * m_Positf.fnz * (csta * cctb * cctc + ccta * cstc) - _
        m_Positf.foz * (csta * cctb * cstc - ccta * cctc) - _
        m_Positf.faz * csta * cstb

        Dim ax1 As Single = -1 * m_Positf.fnx * cstb * cctc - m_Positf.fox * cstb * cstc + _
        m_Positf.fax * cctb

        Dim ay1 As Single = -1 * m_Positf.fny * cstb * cctc - m_Positf.foy * cstb * cstc + _
        m_Positf.fay * cctb

        Dim az1 As Single = -1 * m_Positf.fnz * cstb * cctc - m_Positf.foz * cstb * cstc + _
        m_Positf.faz * cctb

        '4.
        'Ｗ世界座標を計算する
        wx = m_Positf.fx - nx1 * m_Linf.toolpr.ftx - _
        ox1 * m_Linf.toolpr.fty - _
        ax1 * (m_Linf.toolpr.ftz + m_Linf.jiku(4))

        wy = m_Positf.fy - ny1 * m_Linf.toolpr.ftx - _
        oy1 * m_Linf.toolpr.fty - _
        ay1 * (m_Linf.toolpr.ftz + m_Linf.jiku(4))

        wz = m_Positf.fz - nz1 * m_Linf.toolpr.ftx - _
        oz1 * m_Linf.toolpr.fty - _
        az1 * (m_Linf.toolpr.ftz + m_Linf.jiku(4))


        '5.
        m_PositWst.wx = CSng(wx)
        m_PositWst.wy = CSng(wy)
        m_PositWst.wz = CSng(wz)
        ' A wrist point on the joint-1 axis leaves joint 1 undefined, so the function returns
        ' False.
        If wx = 0 And wy = 0 Then
            Exit Function
        End If

        'shobow
        If (m_Positf.fsp And 4) Then
            tmpA = -wx
            tmpB = -wy
        Else
            tmpA = wx
            tmpB = wy
        End If

        dth(0) = Atn2(tmpB, tmpA)
        jsin1 = CSng(Math.Sin(dth(0)))
        jcos1 = CSng(Math.Cos(dth(0)))
        tmpC = wz - m_Linf.jiku(0)
        ' Law of cosines for the angle between the upper arm (jiku(1)) and the forearm (length
        ' from jiku(2) and jiku(3)). For example, jiku(1)=400, jiku(2)=300, jiku(3)=0 and a
        ' shoulder-to-wrist distance of 500 give (250000-160000-90000)/(2*300*400)=0.
        stb = CSng((Math.Pow((wx - m_Linf.jiku(7) * jcos1), 2) + _
                    Math.Pow((wy - m_Linf.jiku(7) * jsin1), 2) + _
                    Math.Pow((wz - m_Linf.jiku(0)), 2) - _
                    (Math.Pow(m_Linf.jiku(1), 2) + _
                     Math.Pow(m_Linf.jiku(2), 2) + _
                     Math.Pow(m_Linf.jiku(3), 2))) / _
                   (Math.Sqrt(Math.Pow(m_Linf.jiku(2), 2) + _
                    Math.Pow(m_Linf.jiku(3), 2)) * m_Linf.jiku(1) * 2))

        ' Values up to 1.0000873 are treated as a straight arm, and anything beyond is out of
        ' reach and returns False.
        If stb >= 1 Then
            If stb < 1.0000873 Then
                dth(2) = 0.0
            Else
                Exit Function
            End If
        Else : dth(2) = Arccos(stb)
        End If
        ' Bit 8 selects the negative elbow solution. The forearm offset angle is then removed so
        ' that joint 3 matches the angle Cptob uses.
        If (m_Positf.fsp And 8) Then
            dth(2) = -dth(2)
        End If

        dth(2) = dth(2) - Atn2(m_Linf.jiku(3), m_Linf.jiku(2))

        jbf = CSng(Math.Cos(dth(2)))

        Psi = CSng(Math.Sin(dth(2)))
        ' j3j and j3g are the reach and height of the arm in the joint-2 plane for this joint 3.
        ' j3f and tmpC are the wrist's radial and vertical offsets from the shoulder, and together
        ' they fix joint 2.
        j3j = m_Linf.jiku(2) * jbf - m_Linf.jiku(3) * Psi _
        + m_Linf.jiku(1)

        j3g = m_Linf.jiku(2) * Psi + m_Linf.jiku(3) * jbf
        j3f = CSng(wx * jcos1 + wy * jsin1 - m_Linf.jiku(7))

        tmpB = j3f * j3j - tmpC * j3g
        tmpA = j3j * tmpC + j3g * j3f
        dth(1) = Atn2(tmpB, tmpA)
        tmpA = dth(2) + dth(1)
        c23 = CSng(Math.Cos(tmpA))
        s23 = CSng(Math.Sin(tmpA))

        ' tmpC is the cosine of joint 5, from a projected on the forearm direction. Below
        ' 0.0000873 radians joints 4 and 6 line up and cannot be separated, so the function
        ' returns False.
        tmpA = jcos1 * ax1 + jsin1 * ay1
        tmpC = tmpA * c23 - az1 * s23
        dth(4) = Arccos(tmpC)
        If dth(4) < 0.0000873 Then
            Exit Function
        End If
        If (m_Positf.fsp And 2) Then
            dth(4) = -dth(4)
        End If

        s5 = CSng(Math.Sin(dth(4)))

        c5 = CSng(Math.Cos(dth(4)))
        ' Joint 4 comes from the remaining components of a. The sign swap depends on the sign of
        ' joint 5, because a negative joint 5 flips both components.
        tmpA = az1 * c23 + tmpA * s23
        tmpB = ay1 * jcos1 - ax1 * jsin1
        If s5 >= 0.0 Then
            tmpA = -tmpA
        Else
            tmpB = -tmpB
        End If

        dth(3) = Atn2(tmpB, tmpA)

        s4 = CSng(Math.Sin(dth(3)))
        c4 = CSng(Math.Cos(dth(3)))

        ' js5..js7 repeat Cptob's k5..k7 for the solved joints. Dotting n with the k3/k4 vector
        ' and with js5..js7 gives the sine and cosine of joint 6.
        js5 = (-jsin1 * s4 - jcos1 * s23 * c4) * c5 - jcos1 * c23 * s5

        js6 = (jcos1 * s4 - jsin1 * s23 * c4) * c5 - jsin1 * c23 * s5

        js7 = -c23 * c4 * c5 + s23 * s5
        '8.
        tmpA = nx1 * (-jsin1 * c4 + jcos1 * s23 * s4) + _
               ny1 * (jcos1 * c4 + jsin1 * s23 * s4) + _
               nz1 * c23 * s4

        tmpB = nx1 * js5 + ny1 * js6 + nz1 * js7
        th6 = Atn2(tmpA, tmpB)

        ' With bSp, joint 6 is pushed to the side named by isp bit 0. For example, with
        ' jiku(11)=360, bit 0 clear and th6=-90 degrees, the bound is 0, so th6 becomes 270
        ' degrees.
        If bSp = True Then
            fspm = m_Positf.fsp And &H1
            If (fspm = &H0) And ( _
                th6 < dth(5) - 6.2831853071794) Then
                dth(5) = th6 + 6.2831853071794
            ElseIf (fspm = &H1) And ( _
                th6 > 6.2831853071794 - dth(5)) Then
                dth(5) = th6 - 6.2831853071794
            Else
                dth(5) = th6
            End If
        Else
            dth(5) = th6
        End If

        '変換する
        For i = 0 To 5
            'deg(ラジアン)
            jopow.ijoi(i) = CSng(dth(i) * 180 / 3.1415926535897)
        Next

        'jopowの調整を行う
        If Not bSp Then
            j6 = jopow.ijoi(3)
            j7 = 720.0
            For i = -2 To 2
                k7 = Math.Abs(j6 + 360 * i - m_JointiPre.ijoi(3))
                If k7 < j7 Then
                    j7 = k7
                    jopow.ijoi(3) = j6 + 360 * i
                End If
            Next

            j6 = jopow.ijoi(3) + jopow.ijoi(5)
            j5 = jopow.ijoi(5)
            j7 = 720.0
            For i = -2 To 2
                k7 = Math.Abs(j6 + 360 * i - (m_JointiPre.ijoi(3) + m_JointiPre.ijoi(5)))
                If k7 < j7 Then
                    j7 = k7
                    jopow.ijoi(5) = j5 + 360 * i
                End If
            Next
        End If

        'jopow=jointi
        For i = 0 To 5
            m_Jointi.ijoi(i) = jopow.ijoi(i)
        Next
        ' Keeps sp bit 0 in step with the sign of joint 6, the same rule Cptob applies through
        ' fsp.
        If (m_Jointi.ijoi(5) >= 0.0) Then
            m_Positi.isp = CByte((m_Positi.isp And &HFE))
        Else
            m_Positi.isp = CByte((m_Positi.isp Or &H1))
        End If

        Cbtop2 = checkRange()

        Exit Function
    End Function

    ''' <summary>
    ''' Position-only inverse: it keeps joints 4 to 6 from m_Jointi and solves joints 1 to 3 so that
    ''' the hand reaches x, y, z. Where two roots exist, it picks the one nearest the current joint.
    ''' It returns False on unreachable or degenerate input and otherwise returns checkRange.
    ''' </summary>
    Public Function Cbtopx() As Boolean
        Dim dth(6) As Single
        Dim k As Short
        m_Positf.fsp = m_Positi.isp
        m_Positf.fx = m_Positi.ix
        m_Positf.fy = m_Positi.iy
        m_Positf.fz = m_Positi.iz

        For k = 0 To 5                                'deg(ラジアン)
            dth(k) = CSng(m_Jointi.ijoi(k) * 3.1415926535897 / 180.0)
        Next
        ' Joints 3 to 6 are negated for the solving formulas and negated back at the end. Joints 4
        ' to 6 therefore come out unchanged, and joint 3 is solved in the negated sense.
        dth(2) = -dth(2)
        dth(3) = -dth(3)
        dth(4) = -dth(4)
        dth(5) = -dth(5)
        Dim sjdth5, cjdth5, sjdth6, cjdth6, sjdth7, cjdth7 As Single

        sjdth5 = CSng(Math.Sin(dth(3)))
        cjdth5 = CSng(Math.Cos(dth(3)))

        sjdth6 = CSng(Math.Sin(dth(4)))
        cjdth6 = CSng(Math.Cos(dth(4)))

        sjdth7 = CSng(Math.Sin(dth(5)))
        cjdth7 = CSng(Math.Cos(dth(5)))

        ' wx1, wy1 and wz1 give the hand offset seen from the joint-2 frame for the fixed wrist
        ' joints. wy1 is the sideways part that shifts joint 1 off the direction of the hand.
        Dim wx1 As Single = -1.0! * (-sjdth6 * cjdth7) * _
        m_Linf.toolpr.ftx - sjdth6 * sjdth7 * _
        m_Linf.toolpr.fty + _
        (m_Linf.toolpr.ftz + m_Linf.jiku(4)) * _
        cjdth6 + m_Linf.jiku(3) - _
        m_Linf.jiku(8) * sjdth6

        Dim wy1 As Single = -1.0! * (sjdth5 * cjdth6 * _
               cjdth7 + cjdth5 * _
               sjdth7) * _
               m_Linf.toolpr.ftx - _
               (-sjdth5 * cjdth6 * _
               sjdth7 + cjdth5 * _
               cjdth7) * _
               m_Linf.toolpr.fty + _
               (m_Linf.toolpr.ftz + _
               m_Linf.jiku(4)) * (sjdth5 * _
               sjdth6) + _
               m_Linf.jiku(8) * (sjdth5 * cjdth6)


        Dim wz1 As Single = -1.0! * (-cjdth5 * cjdth6 * _
               cjdth7 + sjdth5 * sjdth7) * _
               m_Linf.toolpr.ftx - _
               (cjdth5 * cjdth6 * _
               sjdth7 + sjdth5 * cjdth7) * _
               m_Linf.toolpr.fty + _
               (m_Linf.toolpr.ftz + _
               m_Linf.jiku(4)) * (-cjdth5 * _
               sjdth6) + _
               m_Linf.jiku(2) - _
               m_Linf.jiku(8) * _
               (cjdth5 * cjdth6)


        ' A hand closer to the joint-1 axis than jiku(10) plus the tolerance returns False.
        Dim Temp As Single = CSng(Math.Sqrt(Math.Pow(m_Positf.fx, 2) + _
                                            Math.Pow(m_Positf.fy, 2)))
        If Temp < m_Linf.jiku(10) + 0.0000873 Then
            Exit Function
        End If

        Dim Temp2, Temp3, Temp4, Temp5, Temp6 As Single
        Dim Temp7, Temp8, Temp9, Temp10, Temp11 As Single
        Dim Temp12 As Single

        ' wy1 over the radius is the sine of the angle between joint 1 and the direction of the
        ' hand. Values within the tolerance past ±1 are clamped, and larger ones return False.
        Temp2 = wy1 / Temp '2楕円の計算
        If Temp2 > 1.0000873 Or Temp2 < -1.0000873 Then
            Exit Function
        End If

        If Temp2 > 1.0 Then
            Temp2 = 1.0
        End If
        If Temp2 < -1.0 Then
            Temp2 = -1.0
        End If

        Temp3 = CSng(Arcsin(Temp2))

        ' With fx exactly 0 the hand direction is fixed at ±90 degrees by the sign of fy instead
        ' of using Atn2. Both joint-1 candidates are built from it.
        If m_Positf.fx = 0 Then
            If m_Positf.fy > 0 Then
                Temp5 = CSng(Temp3 - 3.1415926535897 / 2.0)
                Temp4 = CSng(-Temp3 + 3.1415926535897 / 2.0)
            Else
                Temp5 = CSng(Temp3 + 3.1415926535897 / 2.0)
                Temp4 = CSng(-Temp3 - 3.1415926535897 / 2.0)
            End If
        Else
            Temp2 = Atn2(m_Positf.fy, m_Positf.fx)
            Temp4 = CSng(Temp3 + Temp2 - 3.1415926535897) 'Lなら+
            Temp5 = CSng(Temp2 - Temp3) 'Rなら-
            ' Both candidates are wrapped into -π..π so they can be compared with the current
            ' joint 1.
            If Temp4 > 3.1415926535897 Then
                Temp4 = CSng(Temp4 - 6.2831853071794)
            ElseIf Temp4 < -3.1415926535897 Then
                Temp4 = CSng(Temp4 + 6.2831853071794)
            End If

            If Temp5 > 3.1415926535897 Then
                Temp5 = CSng(Temp5 - 6.2831853071794)
            ElseIf Temp5 < -3.1415926535897 Then
                Temp5 = CSng(Temp5 + 6.2831853071794)
            End If
        End If

        ' Keeps the root nearest the current joint 1 (in radians), so the arm does not jump
        ' between configurations.
        If Math.Abs(Temp4 - dth(0)) < _
        Math.Abs(Temp5 - dth(0)) Then
            dth(0) = Temp4
        Else
            dth(0) = Temp5
        End If

        sjdth5 = CSng(Math.Sin(dth(0)))
        cjdth5 = CSng(Math.Cos(dth(0)))

        ' Law of cosines again. Temp7 is 2 × upper arm × length of the (wx1, wz1) arm, and Temp8
        ' is the squared shoulder-to-hand distance minus the squared lengths. Their ratio is the
        ' cosine used for joint 3.
        Temp7 = CSng(2.0 * (m_Linf.jiku(1)) * Math.Sqrt(Math.Pow(wx1, 2) + _
                    Math.Pow(wz1, 2)))
        Temp8 = CSng(Math.Pow((m_Positf.fx - m_Linf.jiku(7) * cjdth5 + wy1 * sjdth5), 2) + _
          Math.Pow((m_Positf.fy - m_Linf.jiku(7) * sjdth5 - wy1 * cjdth5), 2) + _
          Math.Pow((m_Positf.fz - m_Linf.jiku(0)), 2) - _
          Math.Pow(m_Linf.jiku(1), 2) - _
          Math.Pow(wx1, 2) - Math.Pow(wz1, 2))

        Temp2 = Temp8 / Temp7
        If Math.Abs(Temp2) > 1.0 Then
            If Math.Abs(Temp2) < 1.0000873 Then
                Temp2 = Math.Sign(Temp2)
            Else
                Exit Function
            End If
        End If

        Temp3 = CSng(Arccos(Temp2))
        Temp4 = CSng(Atn2(wx1, wz1))
        ' Two joint-3 roots, ± the arccosine minus the forearm angle, each wrapped back by 2π when
        ' beyond 4.712 (three halves of π).
        Temp5 = Temp3 - Temp4
        Temp6 = -Temp3 - Temp4

        If Temp5 > 4.712388980384549 Then
            Temp5 = CSng(Temp5 - 6.2831853071794)
        End If

        If Temp6 < -4.712388980384549 Then
            Temp6 = CSng(Temp6 + 6.2831853071794)
        End If

        ' Keeps the root nearest the current joint 3, which is negated here to match the working
        ' convention.
        If Math.Abs(Temp5 - dth(2)) < _
        Math.Abs(Temp6 - dth(2)) Then
            dth(2) = Temp5
        Else
            dth(2) = Temp6
        End If

        sjdth6 = CSng(Math.Sin(dth(2)))
        cjdth6 = CSng(Math.Cos(dth(2)))

        Temp11 = m_Linf.jiku(1) + wz1 * cjdth6 - wx1 * sjdth6
        Temp12 = wz1 * sjdth6 + wx1 * cjdth6

        ' With both components zero the joint-2 angle is undefined, so the function returns False.
        If Temp11 = 0.0 And Temp12 = 0.0 Then
            Exit Function
        End If

        Temp9 = CSng(Temp11 * (m_Positf.fx * cjdth5 + _
                            m_Positf.fy * sjdth5 - _
                            m_Linf.jiku(7)) - _
                Temp12 * (m_Positf.fz - m_Linf.jiku(0)))


        Temp10 = CSng(Temp12 * (m_Positf.fx * cjdth5 + _
                            m_Positf.fy * sjdth5 - _
                            m_Linf.jiku(7)) + _
                Temp11 * (m_Positf.fz - m_Linf.jiku(0)))


        ' Temp2 is the cosine of joint 2, and Temp9 supplies its sign, because Arccos alone
        ' returns only non-negative angles.
        Temp2 = CSng(Temp10 / (Math.Pow(Temp11, 2) + Math.Pow(Temp12, 2)))
        If Math.Abs(Temp2) > 1 And Math.Abs(Temp2) < 1.0000873 Then
            Temp2 = Math.Sign(Temp2)
        End If

        Temp3 = CSng(Arccos(Temp2))

        If Temp9 >= 0.0 Then
            dth(1) = Temp3

        Else
            dth(1) = -Temp3

        End If

        dth(2) = -dth(2)
        dth(3) = -dth(3)
        dth(4) = -dth(4)
        dth(5) = -dth(5)

        For k = 0 To 5                                'deg(ラジアン)
            m_Jointi.ijoi(k) = CSng(dth(k) * 180 / 3.1415926535897)
        Next

        Cbtopx = checkRange()

    End Function


#End Region
#End Region
#Region "補助メソッド"
    ''' <summary>
    ''' Builds the hand vectors from x, y, z, a, b, c and copies sp into fsp. The a vector is (cos a
    ''' · cos b, sin a · cos b, sin b). cvtoe reverses this mapping.
    ''' </summary>
    Public Sub cetov()
        m_Positf.fsp = m_Positi.isp
        m_Positf.fx = m_Positi.ix
        m_Positf.fy = m_Positi.iy
        m_Positf.fz = m_Positi.iz

        Dim fea As Single = CSng(m_Positi.ia * 3.1415926535897 / 180D)
        Dim cctc, strc As Single
        Dim feb As Single = CSng(m_Positi.ib * 3.1415926535897 / 180D)
        Dim ctb, stb As Single
        Dim fec As Single = CSng(m_Positi.ic * 3.1415926535897 / 180D)
        Dim ttc, cstc As Single

        ' Sines and cosines at or below 0.0000873 are set to exactly 0. For b=90 degrees this
        ' zeroes cos b, so fax and fay are exactly 0 and cvtoe takes its vertical branch.
        cctc = CSng(Math.Cos(fea))
        If Math.Abs(cctc) <= 0.0000873 Then cctc = 0.0!
        strc = CSng(Math.Sin(fea))
        If Math.Abs(strc) <= 0.0000873 Then strc = 0.0!
        ctb = CSng(Math.Cos(feb))
        If Math.Abs(ctb) <= 0.0000873 Then ctb = 0.0!
        stb = CSng(Math.Sin(feb))
        If Math.Abs(stb) <= 0.0000873 Then stb = 0.0!
        ttc = CSng(Math.Cos(fec))
        If Math.Abs(ttc) <= 0.0000873 Then ttc = 0.0!
        cstc = CSng(Math.Sin(fec))
        If Math.Abs(cstc) <= 0.0000873 Then cstc = 0.0!

        m_Positf.fnx = CSng(cctc * stb * ttc + strc * cstc)
        m_Positf.fny = CSng(strc * stb * ttc - cctc * cstc)
        m_Positf.fnz = CSng(-1.0! * ctb * ttc)
        m_Positf.fox = CSng(cctc * stb * cstc - strc * ttc)
        m_Positf.foy = CSng(strc * stb * cstc + cctc * ttc)
        m_Positf.foz = CSng(-1.0! * ctb * cstc)
        m_Positf.fax = CSng(cctc * ctb)
        m_Positf.fay = CSng(strc * ctb)
        m_Positf.faz = CSng(stb)
    End Sub

    ''' <summary>
    ''' Checks joints 0 to 5 against min and max inclusive. Any value outside leaves the default
    ''' False.
    ''' </summary>
    Private Function checkRange() As Boolean
        Dim i As Short
        For i = 0 To 5
            If m_Jointi.ijoi(i) < m_JointiMin.ijoi(i) Then
                Exit Function
            ElseIf m_Jointi.ijoi(i) > m_JointiMax.ijoi(i) Then
                Exit Function
            End If
        Next
        checkRange = True
    End Function


    ''' <summary>干渉チェック</summary>
    ''' <returns>True = 正常、False = 干渉あり  </returns>
    Private Function checkSelfCollision() As Boolean
        ' Works on the hand point cetov just wrote. R is its distance from the vertical axis, and
        ' the comparisons are strict, so points exactly on a bound pass.
        Dim R As Single = CSng(Math.Sqrt((m_Positf.fx * m_Positf.fx) + (m_Positf.fy * m_Positf.fy)))

        ' Inside radius slfchk(0), heights strictly between slfchk(2) and slfchk(3), or between
        ' slfchk(5) and slfchk(4), are rejected. Outside that radius, the slfchk(5)..slfchk(4)
        ' band and any R beyond slfchk(1) are rejected. For example, with slfchk(1)=900, R=950
        ' fails.
        If R < m_SelfCheck(0) Then
            If (m_Positf.fz > m_SelfCheck(2) And m_Positf.fz < m_SelfCheck(3)) Or _
               (m_Positf.fz < m_SelfCheck(4) And m_Positf.fz > m_SelfCheck(5)) Then
                Exit Function
            End If
        Else
            If R > m_SelfCheck(1) Then
                Exit Function
            End If
            If m_Positf.fz < m_SelfCheck(4) And m_Positf.fz > m_SelfCheck(5) Then
                Exit Function
            End If
        End If

        Return True
    End Function


#End Region
End Class
