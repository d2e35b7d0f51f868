' Computes two consecutive arc lengths on the circle through three 3D points: p1 to p2, and p2 to
' p3. ArcDist measures the three pairwise distances. EndPoint then lays the triangle into a local
' plane with p1 at the origin and p2 on the +X axis. ArcDist solves the circle centre and radius
' in that plane and turns the two swept angles into lengths, which the read-only properties
' expose. Call ArcDist first and read the properties only after it returns True. On False they
' keep earlier results, except the radius, which is already overwritten when the radius check
' fails.
Option Strict Off
Option Explicit On
Public Class clsArcDist
    '************************************************************
    'PROGRAM                              
    '   Job前処理 溶接時間の既定計算
    '************************************************************
    'FUNCTION NO:0000
    'MAINTENANCE HISTRY
    'DATE:   VERSION:
    '************************************************************

    Private m_R As Double
    Private m_Dist As Double
    ''' <summary>
    ''' Index 0 holds the p1-to-p2 arc length and index 1 the p2-to-p3 arc length; each is the
    ''' radius times a swept angle in radians.
    ''' </summary>
    Private m_FirstEnd(1) As Double

    '******************************
    ' プロパティ Get
    '******************************
    Public ReadOnly Property GetRadius() As Double
        Get
            GetRadius = m_R
        End Get
    End Property
    Public ReadOnly Property GetDist() As Double
        Get
            GetDist = m_Dist
        End Get
    End Property
    Public ReadOnly Property GetFirst() As Double
        Get
            GetFirst = m_FirstEnd(0)
        End Get
    End Property
    Public ReadOnly Property GetEnd() As Double
        Get
            GetEnd = m_FirstEnd(1)
        End Get
    End Property
    '******************************
    ' メソッド
    '******************************
    '円弧の距離計算
    '   ｐ１～ｐ3：円弧の座標
    Public Function ArcDist(ByVal p1() As Double, _
                            ByVal p2() As Double, _
                            ByVal p3() As Double) As Boolean
        '   Dev:    単位ベクトル
        '   Len:    距離(異常データ検証用)
        '   dAngle: ワークの角度
        Dim len(2) As Double
        Dim Dev(2) As Double

        Dim EP(2) As Double                                           ': 最終点
        Dim SP(2) As Double                                           ': 起点
        Dim Ang_frsttoend As Double
        Dim Ang_trtoend As Double
        Dim Ang_starttofrst As Double
        Dim Ang_starttotr As Double
        Dim dArkTemp As Double
        Dim i As Integer

        ' Using true 3D distances lets points lying in any plane map onto the local 2D frame that
        ' EndPoint builds.
        len(0) = P2Length(p1, p2)
        len(1) = P2Length(p2, p3)
        len(2) = P2Length(p1, p3)


        ' Any pair closer than 2.5 rejects the arc, which also keeps the law-of-cosines division
        ' in EndPoint away from zero lengths.
        For i = 0 To 2
            If len(i) < 2.5 Then             '距離が短ければ
                ArcDist = False
                Exit Function
            End If
        Next i

        Call EndPoint(len, EP)                                        '終点座標(p1:起点座標,p2～p3:中間・終点座標)
        If EP(1) < 0 Then                                      '終点座標のy座標が負の場合
            ArcDist = False : Exit Function
        End If
        ' The centre lies on the perpendicular bisector of p1-p2 (x = len(0)/2) and is equidistant
        ' from p1 and p3. For example, p1=(0,0,0), p2=(10,0,0) and p3=(10,10,0) give EP=(10,10),
        ' SP=(5,5) and a radius of √50 ≈ 7.07.
        SP(0) = len(0) / 2                                            '起点座標
        SP(1) = ((EP(0) ^ 2) - (len(0) * EP(0)) + (EP(1) ^ 2)) / (2 * EP(1))
        SP(2) = 0
        '＜ロボット動作確認バージョン3 3.2 (3)6)で追加＞
        '半径を求める
        m_R = Math.Sqrt((SP(0) ^ 2) + (SP(1) ^ 2))                    '半径
        If m_R > 3000 Or m_R < 1 Then
            ArcDist = False : Exit Function
        End If

        Ang_frsttoend = frmAutoJobWindow.Instance.zfat2(SP(1), SP(0)) '開始角度- X+Y+(符号) range -180/180
        Dim Ang_first As Double                                '起点からの終点
        Dim Ang_end As Double                                  '終点からの中間点


        ' Treat zfat2's result as the direction from p1 to the centre. Shifting it by π then gives
        ' the direction from the centre back to p1, kept within one turn. Negating it gives the
        ' direction from the centre to p2, which mirrors p1 across x = len(0)/2.
        If Ang_frsttoend >= 0 Then
            Ang_first = -Math.PI + Ang_frsttoend
        Else
            Ang_first = Math.PI + Ang_frsttoend
        End If

        Ang_end = Ang_frsttoend * -1                           '逆転

        ' The sweep from p1 to p2 is wrapped into 0..2π so the arc length is never negative.
        Ang_trtoend = Ang_end - Ang_first
        If Ang_trtoend < 0 Then Ang_trtoend = Ang_trtoend + (2 * Math.PI)

        dArkTemp = EP(0) - SP(0)
        Dev(1) = EP(1) - SP(1)
        Ang_starttofrst = frmAutoJobWindow.Instance.zfat2(Dev(1), dArkTemp)    'Tan-1
        ' The sweep from p2 on to p3 is measured the same way, starting from the direction of the
        ' centre-to-p3 vector.
        Ang_starttotr = Ang_starttofrst - Ang_end

        If Ang_starttotr < 0 Then                             'If roate angle value goes "-"
            Ang_starttotr = Ang_starttotr + (2 * Math.PI)
        End If

        m_FirstEnd(0) = m_R * Ang_trtoend
        m_FirstEnd(1) = m_R * Ang_starttotr

        m_Dist = m_FirstEnd(0) + m_FirstEnd(1)

        ArcDist = True
    End Function
    '2点間の距離を求める
    'ｐｘ：点の座標
    Public Function P2Length(ByVal dD1() As Double, _
                             ByVal dD2() As Double) As Double
        Dim X1 As Double

        X1 = dD2(0) - dD1(0)
        Dim Y1 As Double
        Y1 = dD2(1) - dD1(1)
        Dim Z1 As Double
        Z1 = dD2(2) - dD1(2)

        P2Length = Math.Sqrt((X1 ^ 2) + (Y1 ^ 2) + (Z1 ^ 2))
    End Function

    '**********************************************
    'ＦＵＮＣＴＩＯＮ：EndPoint
    '**********************************************
    '終点座標(p1:起点座標,p2～p3:中間・終点座標)
    Private Sub EndPoint(ByVal len() As Double, _
                         ByRef eP() As Double)
        '=========================================
        '  len:    座標点間の距離
        '  Cosp:   余弦法計算
        '-----------------------------------------
        Dim Sinp As Double                         ':余弦法計算に使用

        Dim Cosp As Double

        ' The law of cosines gives the angle at p1 between p1-p2 and p1-p3. The sine is taken as
        ' non-negative, so p3 is placed in the upper half-plane at distance len(2) from the
        ' origin.
        Cosp = ((len(0) ^ 2) + (len(2) ^ 2) - (len(1) ^ 2)) / (2 * len(0) * len(2))
        Sinp = Math.Sqrt(1 - (Cosp ^ 2))
        eP(0) = len(2) * Cosp                                        '終点
        eP(1) = len(2) * Sinp
        eP(2) = 0
    End Sub
End Class
