' Computes forward and inverse kinematics for a six-joint arm, keeping every input and output in
' private structures that callers read and write through properties. Cptob turns the joint angles
' in m_Jointi into a tool frame (m_Positf) and a wrist point (m_PositWst). It then calls cvtoe to
' produce an X/Y/Z plus A/B/C pose with posture flags in m_Positi. Cbtop runs the reverse
' direction: it repeatedly calls Cbtop2, which rebuilds the tool frame with cetov, rejects
' self-collision, solves the six angles in closed form and checks joint limits, then calls Cptob
' and moves the position guess until the result matches the target. The link parameters in jiku,
' the tool offset and angles, the limits and the self-check area all start at zero, so they must
' be set before either direction is used.
Imports System.Math

Friend Class CKinematicEG
    '***********************************************************************************
    'CPP v11.02 Ver.
    '***********************************************************************************
    '姿勢データ(POSITI)構造体
    '関節位置(JOINTI)構造体
    '姿勢ワールド座標(POSITWST)構造体
    '姿勢ツール先端面(POSITF)構造体
    '直交型ロボット 情報(LINF)構造体
    'ツール姿勢 データ(TOOL)構造体

#Region "軸定数"
    ''' <summary>
    ''' Indices into the joint array and the jiku parameter array, so L01 is slot 0. Cptob also uses
    ''' L07 (slot 6) of its local array as scratch for θ2+θ3.
    ''' </summary>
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

#Region "データー定義"
    '姿勢データ(POSITI)構造体
    Private Structure Positi
        ''' <summary>
        ''' Pose as callers see it: position in mm, A/B/C in degrees and posture flags in isp. cvtoe
        ''' fills it at the end of Cptob, and Cbtop and Cbtopx read it as the target.
        ''' </summary>
        Dim isp As Byte                 'ヒジ状態 4bit
        'bit0: 手首ヒネリ; 0:<180  1:>180
        'bit1: 手首曲り; 0:>0  1:<0
        'bit2: 上腕を境としたヒジの反転方式; 0:基本  1:反転
        'bit3: 上腕を境としたヒジの曲がり方; 0:基本  1:反転
        Dim ix As Single       'X座標 mm
        Dim iy As Single       'Y座標 mm
        Dim iz As Single       'Z座標 mm
        Dim ia As Single       'A傾き(X軸中心の角度) °
        Dim ib As Single       'B傾き(Y軸中心の角度) °
        Dim ic As Single       'C傾き(Z軸中心の角度) °
    End Structure
    '関節位置(JOINT, JOINTI)構造体
    Private Structure Jointi
        ''' <summary>
        ''' The array is declared with bound 14, so it has 15 slots, but the kinematics read and
        ''' write only slots 0 to 5. Initialize must run first, because a VBFixedArray field inside
        ''' a structure stays Nothing until ReDim.
        ''' </summary>
        <VBFixedArray(14)> Dim ijoi() As Single               'ロボット各関節位置 °
        Public Sub Initialize()
            ReDim ijoi(14)
        End Sub
    End Structure
    '姿勢ワールド座標(POSITWST)構造体
    Private Structure PositWst
        ''' <summary>
        ''' Wrist point before the flange and tool offsets are added. Cptob writes it, and Cbtop2
        ''' also writes it while solving.
        ''' </summary>
        Dim wx As Single                                 'X座標 mm
        Dim wy As Single                                 'Y座標 mm
        Dim wz As Single                                 'Z座標 mm
    End Structure
    '姿勢ツール先端面(POSITF)構造体
    Private Structure Positf
        ''' <summary>
        ''' Tool-end frame: position fx/fy/fz plus the n, o and a unit vectors that cetov builds as
        ''' rotation-matrix columns. fsp carries the same four posture bits as Positi.isp.
        ''' </summary>
        Dim fsp As Short            'ヒジ状態 4bit
        'bit0: 手首ヒネリ; 0:<180  1:>180
        'bit1: 手首曲り; 0:>0  1:<0
        'bit2: 上腕を境としたヒジの反転方式; 0:基本  1:反転
        'bit3: 上腕を境としたヒジの曲がり方; 0:基本  1:反転
        Dim fx As Single          'X座標 mm
        Dim fy As Single          'Y座標 mm
        Dim fz As Single          'Z座標 mm
        Dim fnx As Single
        Dim fny As Single           '各要素 
        Dim fnz As Single
        Dim fox As Single
        Dim foy As Single           '各要素
        Dim foz As Single
        Dim fax As Single
        Dim fay As Single           '各要素
        Dim faz As Single
    End Structure
    'ツール姿勢 データ(TOOL)構造体
    Private Structure tool
        ''' <summary>
        ''' Tool offsets in mm and mounting angles in degrees; every user converts the angles to
        ''' radians first.
        ''' </summary>
        Dim ftx As Single                '        ツール長さＸ    mm
        Dim fty As Single                '        ツール長さＹ    mm
        Dim ftz As Single                '        ツール長さＺ    mm
        Dim fta As Single                '        姿勢A :Ｘ軸まわり
        Dim ftb As Single                '        姿勢B :Ｙ軸まわり
        Dim ftc As Single                '        姿勢C :Ｚ軸まわり
    End Structure
    '直交型ロボット 情報(LINF)構造体
    Private Structure Linf
        ''' <summary>
        ''' Robot geometry: jiku has 13 slots (bound 12), read by L-constant index inside the
        ''' formulas. Initialize must run before use.
        ''' </summary>
        <VBFixedArray(12)> Dim jiku() As Single                '軸方向パラメーター
        Dim toolpr As tool              'ツール長さ(基準姿勢)
        Public Sub Initialize()
            ReDim jiku(12)
        End Sub
    End Structure
    'Cartesian<-->Euler 座標変換用 データ(CW_STRUCT)構造体
    Private Structure cw_struct
        ''' <summary>
        ''' Scratch for one computation. In Cptob, k1..k7 are shared partial products of the flange
        ''' rotation and ta/tb/tc are tool angles in radians. cvtoe reuses ta/tb/tc for different
        ''' angles in degrees.
        ''' </summary>
        Dim ta As Single     'ツールＡ係数 [rad]
        Dim tb As Single     'ツールＢ係数 [rad]
        Dim tc As Single     'ツールＣ係数 [rad]
        Dim k1 As Single
        Dim k2 As Single
        Dim k3 As Single
        Dim k4 As Single     '演算用係数
        Dim k5 As Single
        Dim k6 As Single
        Dim k7 As Single
    End Structure
#End Region

#Region "変数"
    ''' <summary>
    ''' Each conversion reads some of these three structures and overwrites others, so the order of
    ''' calls decides what a later call sees.
    ''' </summary>
    Private m_Positi As Positi                          '直交座標データ
    Private m_PositWst As PositWst                      '軸0姿勢ツール先端面位置データ
    Private m_Positf As Positf                          'ツール先端姿勢データ

    ''' <summary>
    ''' m_JointiPre is written only by the angle property setter, never by the solvers, so it keeps
    ''' the last angle set from outside. Cbtop2 uses it to choose the revolution of θ4 and θ6.
    ''' </summary>
    Private m_JointiPre As Jointi                       '前回関節位置
    Private m_Jointi As Jointi                          '関節位置
    ''' <summary>
    ''' After Initialize the limits are all zero, so checkRange rejects every nonzero joint until
    ''' min and max are set.
    ''' </summary>
    Private m_JointiMin As Jointi                       '関節移動範囲最小値
    Private m_JointiMax As Jointi                       '関節移動範囲最大値

    ''' <summary>
    ''' Six values: slots 0 and 1 are compared with a horizontal radius and slots 2 to 5 with Z.
    ''' checkSelfCollision shows how they combine.
    ''' </summary>
    Private m_SelfCheck(5) As Single '干渉チェックエリア

    Private m_Linf As Linf                              '軸方向パラメーター
#End Region

#Region "プロパティー"
    ''' <summary>
    ''' Properties sp through c expose m_Positi: set them as the target before Cbtop, and read them
    ''' after Cptob.
    ''' </summary>
    Public Property sp() As Byte                        'ヒジの状態
        Get
            Return m_Positi.isp
        End Get
        Set(ByVal Value As Byte)
            m_Positi.isp = Value
        End Set
    End Property
    Public Property x() As Single                         'X座標
        Get
            Return m_Positi.ix
        End Get
        Set(ByVal Value As Single)
            m_Positi.ix = Value
        End Set
    End Property
    Public Property y() As Single                         'Y座標
        Get
            Return m_Positi.iy
        End Get
        Set(ByVal Value As Single)
            m_Positi.iy = Value
        End Set
    End Property
    Public Property z() As Single                         'Z座標
        Get
            Return m_Positi.iz
        End Get
        Set(ByVal Value As Single)
            m_Positi.iz = Value
        End Set
    End Property
    Public Property a() As Single                         'A傾き(X軸中心の角度)
        Get
            Return m_Positi.ia
        End Get
        Set(ByVal Value As Single)
            m_Positi.ia = Value
        End Set
    End Property
    Public Property b() As Single                         'B傾き(Y軸中心の角度)
        Get
            Return m_Positi.ib
        End Get
        Set(ByVal Value As Single)
            m_Positi.ib = Value
        End Set
    End Property
    Public Property c() As Single                         'C傾き(Z軸中心の角度)
        Get
            Return m_Positi.ic
        End Get
        Set(ByVal Value As Single)
            m_Positi.ic = Value
        End Set
    End Property
    ''' <summary>
    ''' wx..wz expose the wrist point. Both Cptob and Cbtop2 recompute it without reading it first,
    ''' so a value set here does not feed either conversion.
    ''' </summary>
    Public Property wx() As Single                      'X座標
        Get
            Return m_PositWst.wx
        End Get
        Set(ByVal Value As Single)
            m_PositWst.wx = Value
        End Set
    End Property
    Public Property wy() As Single                      'Y座標
        Get
            Return m_PositWst.wy
        End Get
        Set(ByVal Value As Single)
            m_PositWst.wy = Value
        End Set
    End Property
    Public Property wz() As Single                      'Z座標
        Get
            Return m_PositWst.wz
        End Get
        Set(ByVal Value As Single)
            m_PositWst.wz = Value
        End Set
    End Property
    ''' <summary>
    ''' fx..faz expose the tool frame. cetov and Cptob overwrite all of it and Cbtopx overwrites the
    ''' position, so an orientation set here reaches only a direct call to cvtoe.
    ''' </summary>
    Public Property fx() As Single                      'X座標
        Get
            Return m_Positf.fx
        End Get
        Set(ByVal Value As Single)
            m_Positf.fx = Value
        End Set
    End Property
    Public Property fy() As Single                      'Y座標
        Get
            Return m_Positf.fy
        End Get
        Set(ByVal Value As Single)
            m_Positf.fy = Value
        End Set
    End Property
    Public Property fz() As Single                      'Z座標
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
    ''' Default property. Setting a joint writes both the current and the previous arrays, so the
    ''' reference Cbtop2 compares against follows every external set; reading returns the current
    ''' value. Index must be 0..14, or the array access throws.
    ''' </summary>
    Default Public Property angle(ByVal Index As Short) As Single '各関節角度
        Get
            Return m_Jointi.ijoi(Index)
        End Get
        Set(ByVal Value As Single)
            m_JointiPre.ijoi(Index) = Value
            m_Jointi.ijoi(Index) = Value
        End Set
    End Property
    ''' <summary>
    ''' Joint limits in degrees; checkRange compares slots 0 to 5 against min and max.
    ''' </summary>
    Public Property min(ByVal Index As Short) As Single  '各関節最小値
        Get
            Return m_JointiMin.ijoi(Index)
        End Get
        Set(ByVal Value As Single)
            m_JointiMin.ijoi(Index) = Value
        End Set
    End Property
    Public Property max(ByVal Index As Short) As Single  '各関節最大値
        Get
            Return m_JointiMax.ijoi(Index)
        End Get
        Set(ByVal Value As Single)
            m_JointiMax.ijoi(Index) = Value
        End Set
    End Property
    ''' <summary>
    ''' Tool offsets (mm) and mounting angles (degrees) live in m_Linf.toolpr. Cptob, Cbtop2 and
    ''' Cbtopx read them on every call.
    ''' </summary>
    Public Property toolx() As Single ' X軸先端工具長さ
        Get
            Return m_Linf.toolpr.ftx
        End Get
        Set(ByVal Value As Single)
            m_Linf.toolpr.ftx = Value
        End Set
    End Property
    Public Property tooly() As Single ' Y軸先端工具長さ
        Get
            Return m_Linf.toolpr.fty
        End Get
        Set(ByVal Value As Single)
            m_Linf.toolpr.fty = Value
        End Set
    End Property
    Public Property toolz() As Single ' Z軸先端工具長さ
        Get
            Return m_Linf.toolpr.ftz
        End Get
        Set(ByVal Value As Single)
            m_Linf.toolpr.ftz = Value
        End Set
    End Property
    Public Property toola() As Single ' Ax軸先端工具角度(基準姿勢)
        Get
            Return m_Linf.toolpr.fta
        End Get
        Set(ByVal Value As Single)
            m_Linf.toolpr.fta = Value
        End Set
    End Property
    Public Property toolb() As Single ' Ay軸先端工具角度(基準姿勢)
        Get
            Return m_Linf.toolpr.ftb
        End Get
        Set(ByVal Value As Single)
            m_Linf.toolpr.ftb = Value
        End Set
    End Property
    Public Property toolc() As Single ' Az軸先端工具角度(基準姿勢)
        Get
            Return m_Linf.toolpr.ftc
        End Get
        Set(ByVal Value As Single)
            m_Linf.toolpr.ftc = Value
        End Set
    End Property
    ''' <summary>
    ''' Self-check area values, indexes 0 to 5; any other index throws.
    ''' </summary>
    Public Property slfchk(ByVal Index As Short) As Single  'セルフチェック
        Get
            Return m_SelfCheck(Index)
        End Get
        Set(ByVal Value As Single)
            m_SelfCheck(Index) = Value
        End Set
    End Property
    ''' <summary>
    ''' Geometry by index 0 to 12. Each index's role is fixed by the formulas: for example,
    ''' jiku(L01) is a constant Z term and jiku(L08) a constant radial term of the wrist point.
    ''' </summary>
    Public Property jiku(ByVal Index As Short) As Single  '軸方向パラメーター
        Get
            Return m_Linf.jiku(Index)
        End Get
        Set(ByVal Value As Single)
            m_Linf.jiku(Index) = Value
        End Set
    End Property
#End Region

    '=================================================================================
    '機能: コンストラクタ
    '定義: Public Sub New()
    '引数: none
    '戻値: なし 
    '機能説明: 初期設定
    '=================================================================================
    Public Sub New()
        '初期化

        Call m_JointiPre.Initialize()
        ' Each Initialize allocates a joint or parameter array. Without these calls the first
        ' indexed access throws, because the arrays start as Nothing.
        Call m_Jointi.Initialize()
        Call m_JointiMin.Initialize()
        Call m_JointiMax.Initialize()
        Call m_Linf.Initialize()

    End Sub

    '=================================================================================
    '機能: 順変換(関節位置から直交座標を求める)
    '定義: Public Function Cptob() As Boolean
    '引数: None
    '戻値: 成否(True/False)
    '機能説明: ロボットの関節位置から直交座標を求める
    '=================================================================================
    Public Function Cptob() As Boolean
        ' Forward conversion. Joint degrees in slots 0..5 become radians, then their sines and
        ' cosines build the flange rotation, tool rotation, wrist point and tool point in that
        ' order, and cvtoe derives the Euler pose; the result is always True. Example with all
        ' joints and tool angles at zero: the wrist point is (jiku(L08)+jiku(L04), 0,
        ' jiku(L01)+jiku(L02)+jiku(L03)). The tool point adds jiku(L05)+ftz to X, sets Y to fty,
        ' and subtracts ftx and jiku(L09) from Z. A, B and C all come out 0.
        Dim i As Short
        Dim t(L07) As Double
        Dim cw As cw_struct

        '関節位置(°)をラジアン(rad)に変換
        For i = L01 To L06
            t(i) = m_Jointi.ijoi(i) * 3.1415926535897 / 180
        Next i

        'Ｌ2+Ｌ3の回転角度＝Θ2+Θ3
        t(L07) = t(L02) + t(L03)

        'Θ係数のCos、Sinを求める
        'Cosの値を計算する
        Dim jc1 As Double = Cos(t(L01))
        Dim jc2 As Double = Cos(t(L02))
        Dim jc23 As Double = Cos(t(L07))
        Dim jc4 As Double = Cos(t(L04))
        Dim jc5 As Double = Cos(t(L05))
        Dim jc6 As Double = Cos(t(L06))
        'Sinの値を計算する
        Dim js1 As Double = Sin(t(L01))
        Dim js2 As Double = Sin(t(L02))
        Dim js23 As Double = Sin(t(L07))
        Dim js4 As Double = Sin(t(L04))
        Dim js5 As Double = Sin(t(L05))
        Dim js6 As Double = Sin(t(L06))

        'ヒジの状態
        If t(L05) >= 0 Then
            m_Positf.fsp = 0
        Else
            m_Positf.fsp = 2
        End If
        ' Bit1 has just been set from the sign of θ5: it is 0 for θ5 ≥ 0 and 2 for negative. Bit3
        ' is set when θ3 is below -Atn2(jiku(L04), jiku(L03)), the same offset Cbtop2 subtracts
        ' when it rebuilds θ3 from bit3.
        If t(L03) < (-1 * Atn2(m_Linf.jiku(L04), m_Linf.jiku(L03))) Then m_Positf.fsp = m_Positf.fsp Or &H8S

        Dim nx, ny, nz, ox, oy, oz, ax, ay, az As Double
        With cw
            ' k5, k6, k7 form the direction along which jiku(L09) is added to the tool point. k3
            ' and k4 enter o and a, and n is complete before θ6 is applied.
            .k1 = -1 * js1 * js4 - jc1 * js23 * jc4
            .k2 = jc1 * js4 - js1 * js23 * jc4
            .k3 = -1 * js1 * jc4 + jc1 * js23 * js4
            .k4 = jc1 * jc4 + js1 * js23 * js4
            .k5 = .k1 * jc5 - jc1 * jc23 * js5
            .k6 = .k2 * jc5 - js1 * jc23 * js5
            .k7 = -1 * jc23 * jc4 * jc5 + js23 * js5
            nx = .k1 * js5 + jc1 * jc23 * jc5
            ny = .k2 * js5 + js1 * jc23 * jc5
            nz = -1 * jc23 * jc4 * js5 - js23 * jc5
            '手首ヒネリ
            If t(L06) < 0 Then m_Positf.fsp = m_Positf.fsp Or &H1S

            ' Bit0 has just been set when θ6 is negative. o and a are the θ5 frame rotated about n
            ' by θ6.
            ox = .k5 * jc6 + .k3 * js6
            oy = .k6 * jc6 + .k4 * js6
            oz = .k7 * jc6 + jc23 * js4 * js6
            ax = -1 * .k5 * js6 + .k3 * jc6
            ay = -1 * .k6 * js6 + .k4 * jc6
            az = -1 * .k7 * js6 + jc23 * js4 * jc6
        End With

        With cw
            '-----[工具角動作処理(Euler角--->線形近似-->Cartecian)]------------------------------------------------------------------------------------------------------------
            .ta = m_Linf.toolpr.fta * 3.1415926535897 / 180 'Θ4 工具角Αを度数(°)をラジアン(rad)に変換 
            .tb = m_Linf.toolpr.ftb * 3.1415926535897 / 180 'Θ5 工具角Βを度数(°)をラジアン(rad)に変換 
            .tc = m_Linf.toolpr.ftc * 3.1415926535897 / 180 'Θ6 工具角Γを度数(°)をラジアン(rad)に変換 

            Dim S4 As Single = Sin(.ta)
            Dim C4 As Single = Cos(.ta)
            Dim S5 As Single = Sin(.tb)
            Dim C5 As Single = Cos(.tb)
            Dim S6 As Single = Sin(.tc)
            Dim C6 As Single = Cos(.tc)
            'ロボットの先端工具姿勢を求める              
            'ツール先端Ｘベクトル
            m_Positf.fnx = ox * (C4 * C5 * C6 - S4 * S6) - ax * (S4 * C5 * C6 + C4 * S6) - nx * S5 * C6
            m_Positf.fny = oy * (C4 * C5 * C6 - S4 * S6) - ay * (S4 * C5 * C6 + C4 * S6) - ny * S5 * C6
            m_Positf.fnz = oz * (C4 * C5 * C6 - S4 * S6) - az * (S4 * C5 * C6 + C4 * S6) - nz * S5 * C6
            'ツール先端Ｙベクトル
            m_Positf.fox = ox * (C4 * C5 * S6 + S4 * C6) - ax * (S4 * C5 * S6 - C4 * C6) - nx * S5 * S6
            m_Positf.foy = oy * (C4 * C5 * S6 + S4 * C6) - ay * (S4 * C5 * S6 - C4 * C6) - ny * S5 * S6
            m_Positf.foz = oz * (C4 * C5 * S6 + S4 * C6) - az * (S4 * C5 * S6 - C4 * C6) - nz * S5 * S6
            'ツール先端Ｚベクトル 
            m_Positf.fax = ox * C4 * S5 - ax * S4 * S5 + nx * C5
            m_Positf.fay = oy * C4 * S5 - ay * S4 * S5 + ny * C5
            m_Positf.faz = oz * C4 * S5 - az * S4 * S5 + nz * C5
        End With

        '-----[軸０姿勢ツール先端面位置を求める]----------------------------------------------------------------------------------------------------------------------------------
        Dim tr As Double '一時保存用

        'Ｘ座標
        tr = m_Linf.jiku(L08) + m_Linf.jiku(L02) * js2 + m_Linf.jiku(L03) * js23 + m_Linf.jiku(L04) * jc23
        ' tr is the signed horizontal distance of the wrist from the base axis. A negative value
        ' sets bit2, which Cbtop2 reads to take θ1 from the opposite direction.
        If tr < 0 Then m_Positf.fsp = m_Positf.fsp Or 4S
        ' Rotating the signed radius by θ1 gives X and Y.
        m_PositWst.wx = tr * jc1
        'Ｙ座標
        m_PositWst.wy = tr * js1
        'Ｚ座標
        m_PositWst.wz = m_Linf.jiku(L01) + m_Linf.jiku(L02) * jc2 + m_Linf.jiku(L03) * jc23 - m_Linf.jiku(L04) * js23

        '-----[ツール先端面位置を求める]------------------------------------------------------------------------------------------------------------------------------------------
        With m_Positf
            'Ｘ座標
            .fx = m_PositWst.wx + m_Linf.toolpr.ftx * ox + m_Linf.toolpr.fty * ax _
                + (m_Linf.jiku(L05) + m_Linf.toolpr.ftz) * nx + m_Linf.jiku(L09) * cw.k5
            'Ｙ座標
            .fy = m_PositWst.wy + m_Linf.toolpr.ftx * oy + m_Linf.toolpr.fty * ay _
                + (m_Linf.jiku(L05) + m_Linf.toolpr.ftz) * ny + m_Linf.jiku(L09) * cw.k6
            'Ｚ座標
            .fz = m_PositWst.wz + m_Linf.toolpr.ftx * oz + m_Linf.toolpr.fty * az _
                + (m_Linf.jiku(L05) + m_Linf.toolpr.ftz) * nz + m_Linf.jiku(L09) * cw.k7
        End With

        'カーテシアンをオイラー角に変換し、【m_Positi】にセット 
        Call cvtoe()

        Return True

    End Function

    '=================================================================================
    '機能: ツール先端姿勢からオイラー角を求める
    '定義: Public Sub cvtoe()
    '引数: none
    '機能説明: ツール先端姿勢からオイラー角を求める
    '動作: ツール先端姿勢(m_positf)からオイラー角を求める  結果は m_positiにセット
    '=================================================================================
    Public Sub cvtoe()
        ' Reverse of cetov. A is the heading of the a vector, B the arcsine of its Z component,
        ' and C comes from the Z components of n and o. When a is almost vertical, A is forced to
        ' 0 and C is read from fny and foy instead, so Atn2 is never given two near-zero values.
        ' Example: fa = (1,0,0), fn = (0,0,-1), fo = (0,1,0) gives A = 0, B = 0 and C from (0,1),
        ' i.e. 0.
        Dim cw As cw_struct

        With m_Positf
            Dim arg As Single
            Dim r1 As Single
            Dim r2 As Single
            Dim r3 As Single
            If Abs(.fax) <= 0.0000873 And Abs(.fay) <= 0.0000873 Then
                r1 = 0
                arg = -1 * .fny
                r3 = Atn2(arg, .foy)
            Else
                r1 = Atn2(.fay, .fax)
                arg = -1 * .foz
                Dim arg2 As Single = -1 * .fnz
                r3 = Atn2(arg, arg2)
            End If
            ' A faz slightly beyond ±1 from rounding is clamped to exactly ±1 before Arcsin; a
            ' larger overshoot passes through unchanged.
            If 1 < .faz And .faz < 1.0000873 Then
                cw.tb = 1
            ElseIf -1 > .faz And .faz > -1.0000873 Then
                cw.tb = -1
            Else
                cw.tb = .faz
            End If

            r2 = Arcsin(cw.tb)

            ' The cw fields are reused here: ta ends up holding B, tb holds C and tc holds A. The
            ' assignments below unpack them into ib, ic and ia.
            cw.ta = r2 * 180 / 3.1415926535897   'ラジアン(rad)を度数(°)に変換
            cw.tb = r3 * 180 / 3.1415926535897   'ラジアン(rad)を度数(°)に変換
            cw.tc = r1 * 180 / 3.1415926535897   'ラジアン(rad)を度数(°)に変換

            m_Positi.ix = .fx
            m_Positi.iy = .fy
            m_Positi.iz = .fz
            m_Positi.ia = cw.tc
            m_Positi.ib = cw.ta
            m_Positi.ic = cw.tb

            'ヒジの状態
            m_Positi.isp = .fsp

        End With

    End Sub

    '=================================================================================
    '機能: 逆変換(直交座標から関節位置を求める)
    '定義: Public Function Cbtop(Optional ByRef bSp As Boolean = False) As Boolean
    '引数: Optional ByRef bSp As Boolean = False : 姿勢継続フラグ
    '動作: 直交座標から関節位置を求める
    '=================================================================================
    Public Function Cbtop(Optional ByRef bSp As Boolean = False) As Boolean
        ' Iterative inverse. Cbtop2 leaves jiku(L09) out while Cptob includes it, so a guess is
        ' solved, checked forward, and shifted by the remaining position error, for up to 101
        ' passes. Success needs X, Y and Z all within the tolerance. On failure m_Positi and
        ' m_Positf are restored, but m_Jointi and m_PositWst keep what the last attempt left; on
        ' success m_Positi holds the forward-computed pose.
        Dim isp As Positi, isp2 As Positi, ip As Positf
        Dim p_wkpos(2) As Single, wpos As Single
        Dim NRc As Boolean

        '現在データの保持
        isp = m_Positi
        ip = m_Positf

        '最終計算開始
        NRc = False

        p_wkpos(0) = m_Positi.ix
        p_wkpos(1) = m_Positi.iy
        p_wkpos(2) = m_Positi.iz
        wpos = System.Math.Sqrt(p_wkpos(0) ^ 2 + p_wkpos(1) ^ 2 + p_wkpos(2) ^ 2)
        ' The first guess pulls the target toward the origin by |jiku(L09)| along the
        ' origin-to-target direction: target (100,0,0) with jiku(L09)=5 becomes (95,0,0). A target
        ' at or near the origin is used as is.
        If wpos > 0.0000873 Then
            For i As Short = 0 To 2
                p_wkpos(i) /= wpos
            Next
            m_Positi.ix -= System.Math.Abs(m_Linf.jiku(L09)) * p_wkpos(0)
            m_Positi.iy -= System.Math.Abs(m_Linf.jiku(L09)) * p_wkpos(1)
            m_Positi.iz -= System.Math.Abs(m_Linf.jiku(L09)) * p_wkpos(2)
        End If

        '直交座標を求める
        isp2 = m_Positi
        ' Each pass solves joints from the guess, recomputes the pose, and compares it with the
        ' saved target isp.
        For M2 As Short = 0 To 100
            If Cbtop2(bSp) = False Then
                GoTo DEAD2
            End If

            If Cptob() = False Then
                GoTo DEAD2
            End If

            p_wkpos(0) = m_Positi.ix - isp.ix
            p_wkpos(1) = m_Positi.iy - isp.iy
            p_wkpos(2) = m_Positi.iz - isp.iz
            If Abs(p_wkpos(0)) < 0.0000873 And Abs(p_wkpos(1)) < 0.0000873 And Abs(p_wkpos(2)) < 0.0000873 Then  '結果がほぼ目的座標なら
                NRc = True
                Exit For
            End If

            ' The guess moves by the error: a result 0.3 above the target in Z lowers the next
            ' guess by 0.3. Assigning isp2 back also restores the angles and flags that Cptob
            ' overwrote in m_Positi.
            With isp2
                .ix -= p_wkpos(0)
                .iy -= p_wkpos(1)
                .iz -= p_wkpos(2)
            End With

            m_Positi = isp2
        Next

        ' Running out of passes counts as failure and restores the pose as well.
        If NRc = False Then
            m_Positi = isp
            m_Positf = ip
        End If

        Return NRc

DEAD2:
        m_Positi = isp
        m_Positf = ip
        Return False

    End Function

    '=================================================================================
    '機能: 逆変換(直交座標から関節位置を求める)
    '定義: Function Cbtop2(Optional ByRef bSp As Boolean = False) As Boolean
    '引数: Optional ByRef bSp As Boolean = False : 姿勢継続フラグ
    '戻値: Boolean
    '機能説明: 直交座標から関節位置を求める
    '備考: 精度見ず
    '=================================================================================
    Function Cbtop2(Optional ByRef bSp As Boolean = False) As Boolean
        ' Closed-form inverse for the current m_Positi. cetov rebuilds the tool frame, the
        ' self-check area is tested, and the tool offsets are removed to get the wrist point. θ1,
        ' θ3, θ2, θ5, θ4 and θ6 are then solved in that order, each from those before. Posture
        ' bits choose between mirror solutions: bit2 flips θ1, bit3 negates θ3, bit1 negates θ5,
        ' and bit0 with bSp picks θ6's turn. Results go to m_Jointi; the return is checkRange, or
        ' False for an unreachable or singular pose.
        Dim sp As Short
        Dim t(L06) As Single
        Dim wk1, wk2, wk3, wk4, wk5, wk6, wk7, wk8, wk9, wk10, wk11, wk12, wk13 As Single
        Dim ra, rb, rc As Single
        Dim sa, ca, sb, cb, sc, cc As Single
        Dim px, py As Single
        Dim s1, c1, s3, c3, s23, c23, s4, c4, s5, c5 As Single
        Dim a2x, a2y, rxy As Single
        Dim WRK1, WRK2 As Single
        Dim vx, vy, vz As Single
        Dim rot6 As Single
        Dim wkMin, wkDiff, wkBase As Single
        Dim i As Short
        Dim jtx As Jointi = Nothing, wk As Single

        jtx.Initialize()

        'オイラー角を求めてm_positfに格納する 
        Call cetov()

        '干渉チェック
        If checkSelfCollision() = False Then  '干渉ならば戻る
            Return False
        End If

        '-------[ヒネリ系の係数を求める]-----------------------------------------------------------------------------
        t(5) = m_Linf.jiku(L12) * 3.1415926535897 / 180
        '-------[工具角を求める]-------------------------------------------------------------------------------------
        ra = m_Linf.toolpr.fta * 3.1415926535897 / 180 'Θ4 工具角Αを度数(°)をラジアン(rad)に変換 
        ' t(5) was just loaded with jiku(L12) in radians; it serves only as the θ6 threshold when
        ' bSp is True and is overwritten before storing. ra, rb, rc are the tool mounting angles.
        rb = m_Linf.toolpr.ftb * 3.1415926535897 / 180 'Θ5 工具角Βを度数(°)をラジアン(rad)に変換 
        rc = m_Linf.toolpr.ftc * 3.1415926535897 / 180 'Θ6 工具角Γを度数(°)をラジアン(rad)に変換 

        'Sin/Cos値を作成し、逆行列を作り長さを省いた回転ベクトルをかける 
        sa = Sin(ra) : ca = Cos(ra)
        ' wk1..wk3, wk4..wk6 and wk7..wk9 recover the flange o, a and n vectors from the tool
        ' frame, undoing the tool rotation Cptob applied.
        sb = Sin(rb) : cb = Cos(rb)
        sc = Sin(rc) : cc = Cos(rc)

        '回転座標を求める 
        wk1 = m_Positf.fnx * (ca * cb * cc - sa * sc) + m_Positf.fox * (ca * cb * sc + sa * cc) + m_Positf.fax * ca * sb
        wk2 = m_Positf.fny * (ca * cb * cc - sa * sc) + m_Positf.foy * (ca * cb * sc + sa * cc) + m_Positf.fay * ca * sb
        wk3 = m_Positf.fnz * (ca * cb * cc - sa * sc) + m_Positf.foz * (ca * cb * sc + sa * cc) + m_Positf.faz * ca * sb

        wk4 = -1 * m_Positf.fnx * (sa * cb * cc + ca * sc) - m_Positf.fox * (sa * cb * sc - ca * cc) - m_Positf.fax * sa * sb
        wk5 = -1 * m_Positf.fny * (sa * cb * cc + ca * sc) - m_Positf.foy * (sa * cb * sc - ca * cc) - m_Positf.fay * sa * sb
        wk6 = -1 * m_Positf.fnz * (sa * cb * cc + ca * sc) - m_Positf.foz * (sa * cb * sc - ca * cc) - m_Positf.faz * sa * sb

        wk7 = -1 * m_Positf.fnx * sb * cc - m_Positf.fox * sb * sc + m_Positf.fax * cb
        wk8 = -1 * m_Positf.fny * sb * cc - m_Positf.foy * sb * sc + m_Positf.fay * cb
        wk9 = -1 * m_Positf.fnz * sb * cc - m_Positf.foz * sb * sc + m_Positf.faz * cb

        '軸0姿勢ツール先端面位置から長さのベクトルを引く 
        wk10 = m_Positf.fx - wk1 * m_Linf.toolpr.ftx - wk4 * m_Linf.toolpr.fty - wk7 * (m_Linf.toolpr.ftz + m_Linf.jiku(L05))
        ' Removing ftx along o, fty along a and ftz+jiku(L05) along n gives the wrist point, which
        ' is also stored in m_PositWst.
        wk11 = m_Positf.fy - wk2 * m_Linf.toolpr.ftx - wk5 * m_Linf.toolpr.fty - wk8 * (m_Linf.toolpr.ftz + m_Linf.jiku(L05))
        wk12 = m_Positf.fz - wk3 * m_Linf.toolpr.ftx - wk6 * m_Linf.toolpr.fty - wk9 * (m_Linf.toolpr.ftz + m_Linf.jiku(L05))
        m_PositWst.wx = wk10 : m_PositWst.wy = wk11 : m_PositWst.wz = wk12

        ' A wrist point on the base axis leaves θ1 undefined, so it is rejected.
        If wk10 = 0 And wk11 = 0 Then GoTo ERR_999 '異常処理

        'Θ1(θ1)の求め方
        If (m_Positf.fsp And &H4S) <> 0 Then   'fXが負
            px = -1 * wk10 : py = -1 * wk11
        Else
            px = wk10 : py = wk11
        End If

        ' With bit2 set the wrist lies behind the base axis (negative tr in Cptob), so θ1 is taken
        ' from the negated X/Y.
        t(0) = Atn2(py, px)                           'X(FLOAT)Y(FLOAT)から象限を求める
        s1 = Sin(t(0)) : c1 = Cos(t(0))

        'Θ3(θ3)の求め方
        wk13 = wk12 - m_Linf.jiku(L01)

        ' Law of cosines. The squared distance from the point reached by jiku(L08) along θ1 and
        ' jiku(L01) up, minus the three link lengths squared, divided by
        ' 2·jiku(L02)·√(jiku(L03)²+jiku(L04)²), is the elbow cosine. A value just above 1 from
        ' rounding becomes 0 rad; anything larger means the target is out of reach.
        WRK1 = (((wk10 - m_Linf.jiku(L08) * c1) ^ 2 + (wk11 - m_Linf.jiku(L08) * s1) ^ 2 + (wk12 - m_Linf.jiku(L01)) ^ 2) - (m_Linf.jiku(L02) ^ 2 + m_Linf.jiku(L03) ^ 2 + m_Linf.jiku(L04) ^ 2)) / (System.Math.Sqrt(m_Linf.jiku(L03) ^ 2 + m_Linf.jiku(L04) ^ 2) * m_Linf.jiku(L02) * 2)
        If WRK1 >= 1 Then
            If WRK1 < 1.0000873 Then
                t(2) = 0
            Else
                GoTo ERR_999 '異常処理
            End If
        Else
            t(2) = Arccos(WRK1)               'サブルーチンcos^-1(float)=Arccos(float) 
        End If

        ' Bit3 selects the negative elbow solution. The Atn2 offset then turns the link-line angle
        ' into joint θ3, mirroring the bit3 test in Cptob.
        If (m_Positf.fsp And &H8S) <> 0 Then   'ヒジが下向きなら負
            t(2) = -1 * t(2)
        End If
        t(2) = t(2) - Atn2(m_Linf.jiku(L04), m_Linf.jiku(L03))

        'Θ2(θ2)の求め方
        c3 = Cos(t(2))
        s3 = Sin(t(2))
        ' a2x, a2y are the forearm reach in the upper-arm plane. Combining them with the target
        ' radius rxy and height wk13 gives θ2 through Atn2.
        a2x = m_Linf.jiku(L03) * c3 - m_Linf.jiku(L04) * s3 + m_Linf.jiku(L02)
        a2y = m_Linf.jiku(L03) * s3 + m_Linf.jiku(L04) * c3

        rxy = wk10 * c1 + wk11 * s1 - m_Linf.jiku(L08)
        WRK2 = rxy * a2x - wk13 * a2y
        WRK1 = a2x * wk13 + a2y * rxy
        t(1) = Atn2(WRK2, WRK1)

        'Θ5(θ5)の求め方
        WRK1 = t(2) + t(1)                              'Θ2+Θ3
        c23 = Cos(WRK1)
        s23 = Sin(WRK1)
        ' WRK2 projects n onto the forearm direction, and θ5 is its arccos before bit1 may negate
        ' it. θ5 near zero leaves θ4 and θ6 coupled, so that case is rejected.
        WRK1 = c1 * wk7 + s1 * wk8
        WRK2 = WRK1 * c23 - wk9 * s23
        t(4) = Arccos(WRK2)
        If t(4) < 0.0000873 Then GoTo ERR_999 '異常処理
        If (m_Positf.fsp And &H2S) <> 0 Then   '手首曲りが負
            t(4) = -1 * t(4)
        End If

        s5 = Sin(t(4))
        c5 = Cos(t(4))

        'Θ4(θ4)の求め方
        WRK1 = wk9 * c23 + WRK1 * s23
        WRK2 = wk8 * c1 - wk7 * s1
        ' Which Atn2 argument is negated depends on the sign of sin θ5, so θ4 follows whether θ5
        ' was negated.
        If s5 >= 0 Then
            WRK1 = -1 * WRK1
        Else
            WRK2 = -1 * WRK2
        End If

        t(3) = Atn2(WRK2, WRK1)
        s4 = Sin(t(3)) : c4 = Cos(t(3))

        'Θ6(θ6)の求め方
        vx = (-1 * s1 * s4 - c1 * s23 * c4) * c5 - c1 * c23 * s5
        ' v equals k5 in Cptob, the o direction for θ6 = 0. WRK1 and WRK2 project the recovered o
        ' onto the θ6 = 0 directions of a and o, giving sin θ6 and cos θ6 for rot6.
        vy = (c1 * s4 - s1 * s23 * c4) * c5 - s1 * c23 * s5
        vz = -1 * c23 * c4 * c5 + s23 * s5

        WRK1 = wk1 * (-1 * s1 * c4 + c1 * s23 * s4) + wk2 * (c1 * c4 + s1 * s23 * s4) + wk3 * c23 * s4
        WRK2 = wk1 * vx + wk2 * vy + wk3 * vz
        rot6 = Atn2(WRK1, WRK2)
        ' With bSp, θ6 may pass ±π. If bit0 is clear and rot6 is below jiku(L12)−2π (radians),
        ' rot6 moves up one turn. If bit0 is set and rot6 is above 2π−jiku(L12), it moves down
        ' one. Example: jiku(L12)=270° gives a limit of −90°, so rot6 = −120° with bit0 clear
        ' becomes 240°.
        If bSp = True Then
            sp = m_Positf.fsp And &H1S      'ヒネリの確認
            If sp = 0 And rot6 < t(5) - 6.2831853071794 Then
                t(5) = rot6 + 6.2831853071794
            ElseIf sp = 1 And rot6 > 6.2831853071794 - t(5) Then
                t(5) = rot6 - 6.2831853071794
            Else
                t(5) = rot6
            End If
        Else
            t(5) = rot6
        End If

        For i = 0 To 5
            jtx.ijoi(i) = t(i) * 180 / 3.1415926535897
        Next
        ' Without bSp, θ4 and θ6 shift by whole turns toward m_JointiPre. θ4 tries offsets
        ' −720..+720 and keeps the nearest: 170 with previous −185 gives −550, −190, 170, 530, 890
        ' and keeps −190. θ6 is then shifted so that θ4+θ6 is nearest the previous sum, leaving θ4
        ' as chosen.
        If bSp = False Then
            '前回位置に近い回転数を選ぶ(Θ4)
            wk = jtx.ijoi(3)
            wkMin = 720
            For i = -2 To 2
                wkDiff = Math.Abs((wk + 360 * i) - m_JointiPre.ijoi(3))
                If wkDiff < wkMin Then
                    wkMin = wkDiff
                    jtx.ijoi(3) = wk + 360 * i
                End If
            Next
            '前回位置に近い回転数を選ぶ(Θ4+Θ6)
            wk = jtx.ijoi(3) + jtx.ijoi(5)
            wkBase = jtx.ijoi(5)
            wkMin = 720
            For i = -2 To 2
                wkDiff = Math.Abs((wk + 360 * i) - (m_JointiPre.ijoi(3) + m_JointiPre.ijoi(5)))
                If wkDiff < wkMin Then
                    wkMin = wkDiff : jtx.ijoi(5) = wkBase + 360 * i
                End If
            Next
        End If

        '解読終了; 関節位置に格納
        For i = 0 To 5
            m_Jointi.ijoi(i) = jtx.ijoi(i)
        Next i
        'ヒネリの傾きを更新する
        If m_Jointi.ijoi(L06) >= 0 Then
            ' Bit0 of isp is rewritten from the stored θ6 sign, the same rule Cptob uses; &HFE
            ' clears only bit0.
            m_Positi.isp = m_Positi.isp And &HFES
        Else
            m_Positi.isp = m_Positi.isp Or &H1S
        End If

        '許容範囲内か確める
        Return checkRange()

ERR_999:
        Return False
    End Function

    '=================================================================================
    '機能: 逆変換(直交座標から関節位置を求める)
    '定義: Function Cbtopx() As Boolean
    '引数: None
    '戻値: Boolean
    '機能説明: 直交座標から関節位置を求める
    '備考: 試作
    '=================================================================================
    Function Cbtopx() As Boolean
        ' Alternative inverse that solves only θ1, θ2 and θ3 for the target position in m_Positi.
        ' θ4..θ6 come from the current m_Jointi and are written back unchanged, and A/B/C are not
        ' read. θ1 and θ3 each have two candidates, and the one nearer the current joint value is
        ' kept, so m_Jointi should already hold a nearby solution. It ends with checkRange, or
        ' False when the target is out of reach.
        Dim t(L07) As Single
        Dim F2EQ As Single, F2EQ1 As Single, F2EQ2 As Single, F2EQ3 As Single, F2EQ4 As Single
        Dim F3EQ As Single, F3EQ2 As Single, F3EQ3 As Single, F3EQ4 As Single
        Dim F1EQ2 As Single
        Dim i As Short

        'TCP位置から軸0姿勢ツール先端面位置を求める
        m_Positf.fsp = m_Positi.isp
        m_Positf.fx = m_Positi.ix
        m_Positf.fy = m_Positi.iy
        m_Positf.fz = m_Positi.iz

        For i = 0 To 5
            t(i) = m_Jointi.ijoi(i) * 3.1415926535897 / 180                   '前回確定値をセットする 
        Next
        ' θ3..θ6 are sign-flipped for the formulas below and flipped back at the end, so θ4..θ6
        ' return to their starting values.
        t(2) = -1 * t(2) : t(3) = -1 * t(3) : t(4) = -1 * t(4) : t(5) = -1 * t(5)    '角度の符号を逆にする 

        'Θ4,Θ5,Θ6回転軸を求める
        Dim tmp3 As Single = Sin(t(3)) : Dim tmp4 As Single = Cos(t(3))
        Dim tmp5 As Single = Sin(t(4)) : Dim tmp6 As Single = Cos(t(4))
        Dim tmp7 As Single = Sin(t(5)) : Dim tmp8 As Single = Cos(t(5))
        Dim F1EQ, F2EQ5, F3EQ5 As Single
        ' F1EQ, F2EQ5 and F3EQ5 are constant offsets built from the fixed wrist angles, the tool
        ' offsets and jiku(L03), jiku(L04), jiku(L05), jiku(L09). F2EQ5 feeds θ1, while F1EQ and
        ' F3EQ5 feed θ3 and θ2.
        F1EQ = -(-1 * tmp5 * tmp8) * m_Linf.toolpr.ftx - tmp5 * tmp7 * m_Linf.toolpr.fty _
             + (m_Linf.toolpr.ftz + m_Linf.jiku(L05)) * tmp6 + m_Linf.jiku(L04) - m_Linf.jiku(L09) * tmp5
        F2EQ5 = -(tmp3 * tmp6 * tmp8 + tmp4 * tmp7) * m_Linf.toolpr.ftx _
              - (-1 * tmp3 * tmp6 * tmp7 + tmp4 * tmp8) * m_Linf.toolpr.fty _
              + (m_Linf.toolpr.ftz + m_Linf.jiku(L05)) * (tmp3 * tmp5) + m_Linf.jiku(L09) * (tmp3 * tmp6)
        F3EQ5 = -(-1 * tmp4 * tmp6 * tmp8 + tmp3 * tmp7) * m_Linf.toolpr.ftx _
              - (tmp4 * tmp6 * tmp7 + tmp3 * tmp8) * m_Linf.toolpr.fty _
              + (m_Linf.toolpr.ftz + m_Linf.jiku(L05)) * (-1 * tmp4 * tmp5) + m_Linf.jiku(L03) - m_Linf.jiku(L09) * (tmp4 * tmp6)
        'Θ1を求める
        Dim T1EQ3 As Single = System.Math.Sqrt(m_Positf.fx ^ 2 + m_Positf.fy ^ 2)
        ' Targets whose horizontal radius is within jiku(L11) plus the tolerance are rejected. The
        ' radius also divides F2EQ5 below.
        If T1EQ3 < m_Linf.jiku(L11) + 0.0000873 Then
            GoTo ERR_999
        End If

        Dim T1EQ1, T1EQ2, T1EQ4 As Single
        Dim ttmp1, ttmp2 As Single

        T1EQ1 = F2EQ5 / T1EQ3
        ' The ratio is used as a sine. An overshoot within the tolerance is clamped to ±1;
        ' anything more is a failure.
        If T1EQ1 > 1.0000873 Or -1.0000873 > T1EQ1 Then GoTo ERR_999
        If 1 < T1EQ1 Then T1EQ1 = 1
        If -1 > T1EQ1 Then T1EQ1 = -1
        T1EQ2 = Arcsin(T1EQ1)
        ' ttmp1 and ttmp2 are the two θ1 values satisfying the sine relation, each folded into
        ' −π..π. On the Y axis the heading is taken as ±π/2 directly.
        If m_Positf.fx = 0 Then
            If m_Positf.fy > 0 Then
                ttmp1 = T1EQ2 - 1.57079632679485
                ttmp2 = -1 * T1EQ2 + 1.57079632679485
            Else
                ttmp1 = T1EQ2 + 1.57079632679485
                ttmp2 = -1 * T1EQ2 - 1.57079632679485
            End If
        Else
            T1EQ4 = Atn2(m_Positf.fy, m_Positf.fx)
            ttmp2 = T1EQ2 + T1EQ4 - 3.1415926535897
            ttmp1 = T1EQ4 - T1EQ2
            If ttmp2 > 3.1415926535897 Then
                ttmp2 = ttmp2 - 6.2831853071794
            ElseIf ttmp2 < -3.1415926535897 Then
                ttmp2 = ttmp2 + 6.2831853071794
            End If
            If ttmp1 > 3.1415926535897 Then
                ttmp1 = ttmp1 - 6.2831853071794
            ElseIf ttmp1 < -3.1415926535897 Then
                ttmp1 = ttmp1 + 6.2831853071794
            End If
        End If

        ' The candidate closer to the current θ1 wins: candidates 0.5 and −2.6 rad with current θ1
        ' at 0.4 keep 0.5.
        If Math.Abs(ttmp2 - t(0)) < Math.Abs(ttmp1 - t(0)) Then
            t(0) = ttmp2
        Else
            t(0) = ttmp1
        End If

        'Θ1の三角関数
        tmp3 = Sin(t(0)) : tmp4 = Cos(t(0))

        'Θ3を求める
        F3EQ2 = 2 * m_Linf.jiku(L02) * (System.Math.Sqrt(F1EQ ^ 2 + F3EQ5 ^ 2))
        ' Law of cosines with the upper arm jiku(L02) and the offset length √(F1EQ²+F3EQ5²), with
        ' the same clamping as for θ1.
        F3EQ3 = (m_Positf.fx - m_Linf.jiku(L08) * tmp4 + F2EQ5 * tmp3) ^ 2 _
              + (m_Positf.fy - m_Linf.jiku(L08) * tmp3 - F2EQ5 * tmp4) ^ 2 + (m_Positf.fz - m_Linf.jiku(L01)) ^ 2 _
              - m_Linf.jiku(L02) ^ 2 - F1EQ ^ 2 - F3EQ5 ^ 2
        F3EQ4 = F3EQ3 / F3EQ2
        If System.Math.Abs(F3EQ4) > 1 Then
            If System.Math.Abs(F3EQ4) < 1.0000873 Then
                F3EQ4 = System.Math.Sign(F3EQ4)
            Else
                GoTo ERR_999
            End If
        End If
        F3EQ = Arccos(F3EQ4)

        F1EQ2 = Atn2(F1EQ, F3EQ5)
        ' The two elbow candidates ±F3EQ−F1EQ2 are folded by one turn when beyond ±3π/2, and the
        ' one nearer the current, sign-flipped θ3 is taken.
        ttmp1 = F3EQ - F1EQ2
        ttmp2 = -1 * F3EQ - F1EQ2
        If ttmp1 > 4.712388980384549 Then
            ttmp1 = ttmp1 - 6.2831853071794
        End If
        If ttmp2 < -4.712388980384549 Then
            ttmp2 = ttmp2 + 6.2831853071794
        End If
        If Math.Abs(ttmp1 - t(2)) < Math.Abs(ttmp2 - t(2)) Then
            t(2) = ttmp1
        Else
            t(2) = ttmp2
        End If

        'Θ2を求める
        tmp7 = Sin(t(2)) : tmp8 = Cos(t(2)) 'Θ3回転軸の三角関数

        ' F2EQ1, F2EQ2 place the offset in the arm plane for the chosen θ3; both zero leaves θ2
        ' undefined. F2EQ is F2EQ4 over their squared length, used as the cosine of θ2, and the
        ' sign of F2EQ3 gives θ2's sign.
        F2EQ1 = m_Linf.jiku(L02) + F3EQ5 * tmp8 - F1EQ * tmp7
        F2EQ2 = F3EQ5 * tmp7 + F1EQ * tmp8

        If F2EQ1 = 0 And F2EQ2 = 0 Then GoTo ERR_999

        F2EQ3 = F2EQ1 * (m_Positf.fx * tmp4 + m_Positf.fy * tmp3 - m_Linf.jiku(L08)) _
              - F2EQ2 * (m_Positf.fz - m_Linf.jiku(L01))
        F2EQ4 = F2EQ2 * (m_Positf.fx * tmp4 + m_Positf.fy * tmp3 - m_Linf.jiku(L08)) _
              + F2EQ1 * (m_Positf.fz - m_Linf.jiku(L01))
        F2EQ = F2EQ4 / (F2EQ1 ^ 2 + F2EQ2 ^ 2)
        If System.Math.Abs(F2EQ) > 1 Then
            If System.Math.Abs(F2EQ) < 1.0000873 Then
                F2EQ = System.Math.Sign(F2EQ)
            Else
                GoTo ERR_999
            End If
        End If
        F2EQ = Arccos(F2EQ)
        If F2EQ3 >= 0 Then
            t(1) = F2EQ
        Else
            t(1) = -1 * F2EQ
        End If

        '最後に角度の符号を逆にする
        t(2) = -1 * t(2)
        t(3) = -1 * t(3)
        t(4) = -1 * t(4)
        t(5) = -1 * t(5)

        For i = 0 To 5
            '解読終了; 関節位置に格納
            m_Jointi.ijoi(i) = t(i) * 180 / 3.1415926535897
        Next
        '許容範囲内か確める
        Return checkRange()

ERR_999:
        Return False

    End Function

    '=================================================================================
    '機能: オイラー角からカーテシアンにする
    '定義: Sub cetov()
    '引数: なし
    '戻値: なし
    '機能説明: オイラー角からツール先端姿勢を求める
    '=================================================================================
    Sub cetov()

        '----------------------------------------------------------------------------------------------------
        '(m_positi) --> (m_positf) に転送する
        m_Positf.fsp = m_Positi.isp '<-- sp
        ' Position and posture bits pass through unchanged; only the orientation is converted.
        m_Positf.fx = m_Positi.ix   '<-- x
        m_Positf.fy = m_Positi.iy   '<-- y
        m_Positf.fz = m_Positi.iz   '<-- z
        '----------------------------------------------------------------------------------------------------

        Dim ca, sa As Single
        ' From A, B and C in degrees, a = (cos A·cos B, sin A·cos B, sin B), so A is a heading and
        ' B an elevation; n and o complete the frame using C. Each sine or cosine within the
        ' tolerance of zero is set to exactly 0, so B = 90° gives fax = fay = 0 exactly, the case
        ' cvtoe tests for.
        Dim ta As Single = m_Positi.ia * 3.1415926535897 / 180
        Dim cb, sb As Single
        Dim tb As Single = m_Positi.ib * 3.1415926535897 / 180
        Dim cc, sc As Single
        Dim tc As Single = m_Positi.ic * 3.1415926535897 / 180

        'Rotz(A)Roty(B)Rotz(C)を求める
        ca = Cos(ta)
        If Abs(ca) <= 0.0000873 Then ca = 0
        sa = Sin(ta)
        If Abs(sa) <= 0.0000873 Then sa = 0
        cb = Cos(tb)
        If Abs(cb) <= 0.0000873 Then cb = 0
        sb = Sin(tb)
        If Abs(sb) <= 0.0000873 Then sb = 0
        cc = Cos(tc)
        If Abs(cc) <= 0.0000873 Then cc = 0
        sc = Sin(tc)
        If Abs(sc) <= 0.0000873 Then sc = 0

        '姿勢座標を求める
        m_Positf.fnx = ca * sb * cc + sa * sc
        m_Positf.fny = sa * sb * cc - ca * sc
        m_Positf.fnz = -1 * cb * cc
        m_Positf.fox = ca * sb * sc - sa * cc
        m_Positf.foy = sa * sb * sc + ca * cc
        m_Positf.foz = -1 * cb * sc
        m_Positf.fax = ca * cb
        m_Positf.fay = sa * cb
        m_Positf.faz = sb
    End Sub

    '=================================================================================
    '機能: angleをminとmax内にあるか
    '定義: Private Function checkRange() As Boolean
    '引数: なし
    '戻値: Boolean(True:範囲内, False:範囲外)
    '機能説明: angleをminとmax内にあるか
    '=================================================================================
    Private Function checkRange() As Boolean
        ' Joints 0..5 are compared with min and max, and a value equal to a bound passes. The
        ' first joint out of range leaves by Exit Function, which returns the default False.
        Dim i As Short

        For i = L01 To L06
            If m_Jointi.ijoi(i) < m_JointiMin.ijoi(i) Then Exit Function
            If m_Jointi.ijoi(i) > m_JointiMax.ijoi(i) Then Exit Function
        Next i

        Return True
    End Function

    '=================================================================================
    '機能: 変換先姿勢でセルフチェックエリアの内部にめり込んでいないかを調べる
    '定義: Private Function checkSelfCollision() As Boolean
    '引数: なし
    '戻値: Boolean(True:セルフチェックOK, False:セルフチェックNG)
    '=================================================================================
    Private Function checkSelfCollision() As Boolean
        ' Tests the tool point in m_Positf against the self-check area using its horizontal radius
        ' R. If R is inside slfchk(0), Z strictly between slfchk(2) and slfchk(3), or between
        ' slfchk(5) and slfchk(4), fails. Otherwise, R beyond slfchk(1) fails, as does Z in the
        ' slfchk(5)..slfchk(4) band. And binds tighter than Or, so the two bands are tested
        ' separately. A failure leaves by Exit Function, returning False.
        Dim R As Single

        R = Math.Sqrt(m_Positf.fx * m_Positf.fx + m_Positf.fy * m_Positf.fy)
        If R < m_SelfCheck(0) Then
            If m_Positf.fz > m_SelfCheck(2) And m_Positf.fz < m_SelfCheck(3) _
                Or m_Positf.fz < m_SelfCheck(4) And m_Positf.fz > m_SelfCheck(5) Then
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

End Class
