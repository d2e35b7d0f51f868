' Converts one point record into a robot pose plus three external-axis values, and writes them
' into a posi array that the caller supplies. CnvHangGrd drives the sequence. It loads a fixed
' base joint pose chosen by robot type and moves the view's robot to it. It then reads the point's
' position and tool orientation in robot coordinates, splits each selected axis between the robot
' and an external axis, and asks GetCFix for a configuration. The split is kept in m_Rst and
' m_RstFlg on the shared Instance, so later calls place the robot relative to the previous
' external-axis values until a conversion fails or initCnv resets them.
Imports System.Math
Imports Microsoft.DirectX

Public Class clsHangGrd
    ''' <summary>
    ''' Six joint angles that SetBasePosi loads for robot types 11, 21 and 31; m_Hinbase holds the
    ''' set for types 22 and 23.
    ''' </summary>
    Private m_Gbase() As Single = {0.0F, 0.0F, 0.0F, 0.0F, 90.0F, 0.0F}
    Private m_Hinbase() As Single = {0.0F, -40.0F, 40.0F, 0.0F, -90.0F, 0.0F}
    ''' <summary>
    ''' When True, m_Rst holds the external-axis values from the last successful conversion, and
    ''' CnvHangGrd takes the relative path; initCnv and a failed relative conversion set it back to
    ''' False.
    ''' </summary>
    Private m_RstFlg As Boolean = False
    ''' <summary>
    ''' External-axis values for X, Y and Z, in the same units as the robot-frame position from
    ''' GetPosRbt; copied to posi(6..8) on success and clamped to the axis limits by SetRst.
    ''' </summary>
    Private m_Rst(2) As Double

    ''' <summary>
    ''' Configuration bits recorded by the last SetBasePosi and used as the starting value in
    ''' GetCFix; for a robot type outside both cases it keeps whatever an earlier call left.
    ''' </summary>
    Private m_sp As Byte
    ' Ｃ軸角度補正パラメータ
    Private m_CangleOffset As Double
    Private m_PreToolVec As Vector3
    Private m_PreCAngle As Double
    Private m_PreSp As Byte
    ''' <summary>
    ''' Added to the C angle in CnvHangGrd after motoAbc is filled, so motoAbc always receives the
    ''' uncorrected angle.
    ''' </summary>
    Public Property cAngleOffset() As Double
        Get
            Return m_CangleOffset
        End Get
        Set(ByVal value As Double)
            m_CangleOffset = value
        End Set
    End Property
    Private Shared _instance As clsHangGrd = Nothing
    ''' <summary>
    ''' Created on first access and shared by every caller, which is what lets m_Rst and m_RstFlg
    ''' carry over between CnvHangGrd calls.
    ''' </summary>
    Public Shared ReadOnly Property Instance As clsHangGrd
        Get
            If _instance Is Nothing Then
                _instance = New clsHangGrd()
            End If
            Return _instance
        End Get
    End Property
    ''' <summary>
    ''' Call before a new series of conversions so that the next CnvHangGrd starts from the base
    ''' position instead of the previous external-axis values.
    ''' </summary>
    Public Sub initCnv()
        m_RstFlg = False
        For i = 0 To 2
            m_Rst(i) = 0
        Next i

    End Sub
    ''' <summary>
    ''' Returns without touching sp, posi or motoAbc when the kinematic object is missing. posi
    ''' needs at least nine elements: 0..5 receive position and orientation from GetCFix, and 6..8
    ''' receive the external-axis values. Ext bits &amp;H100, &amp;H80 and &amp;H40 select X, Y and
    ''' Z.
    ''' </summary>
    Public Sub CnvHangGrd(ByVal JobData As clsJobs2.JobData, ByVal Ext As Integer, _
                            ByRef sp As Byte, ByRef posi As Double(), ByRef motoAbc As Double())

        Dim xyz_store(2) As Single
        Dim xyz As Single() = New Single(2) {}
        Dim abc As Single() = New Single(2) {}
        Dim xyzInBase(2) As Double

        If g_RobotKinematic(g_RobotGroup, 0) Is Nothing Then Exit Sub
        ' The base pose must be applied to the kinematic object first, because xyzInBase is read
        ' from its x, y and z afterwards.
        Select Case g_RobotAttribute(g_RobotGroup, 0).m_RobotType
            Case 11, 21, 31
                Call SetBasePosi(m_Gbase)
            Case 22, 23
                Call SetBasePosi(m_Hinbase)
        End Select
        ' SetRbtPos moves the view's robot to the base joint angles with this job's tool values
        ' before GetPosRbt transforms the point through the view.
        Call SetRbtPos(JobData)
        Call GetPosRbt(JobData, xyz, abc)
        motoAbc(0) = abc(0)
        motoAbc(1) = abc(1)
        motoAbc(2) = abc(2)
        ''C軸角度補正
        abc(2) = abc(2) + cAngleOffset
        '角度の範囲チェック
        If abc(2) > 180.0 Then
            ' A single wrap keeps the value within -180..180 as long as the offset stays within
            ' ±180; for example, 170 + 30 = 200 becomes -160.
            abc(2) = abc(2) - 360.0
        ElseIf abc(2) < -180.0 Then
            abc(2) = abc(2) + 360.0
        End If

        With g_RobotKinematic(g_RobotGroup, 0)
            ' The kinematic position is scaled by 1000 into the units used by xyz; GetCFix divides
            ' by the same factor when it loads the target.
            xyzInBase(0) = .x * 1000
            xyzInBase(1) = .y * 1000
            xyzInBase(2) = .z * 1000
        End With

        ' Relative path: the robot takes the target minus the previous external-axis values, so
        ' the external axes stay where they are unless SetRst has to clamp them.
        If m_RstFlg = True Then
            xyz_store(0) = xyz(0) - m_Rst(0)
            xyz_store(1) = xyz(1) - m_Rst(1)
            xyz_store(2) = xyz(2) - m_Rst(2)
            Call SetRst(Ext, xyz_store)
            Dim cfixRtn As Boolean = (GetCFix(xyz_store, abc, posi) <> 0)
            ' sp is taken from the kinematic object whether or not the conversion succeeded.
            sp = g_RobotKinematic(g_RobotGroup, 0).sp
            If cfixRtn = False Then
                ' Clearing the flag lets the following If run in this same call and retry from the
                ' base position.
                m_RstFlg = False
            Else
                posi(6) = m_Rst(0)
                posi(7) = m_Rst(1)
                posi(8) = m_Rst(2)
                Exit Sub
            End If
        End If

        ' This is a separate If rather than an Else, so it also runs after a failed relative
        ' attempt.
        If m_RstFlg = False Then
            xyz_store(0) = xyzInBase(0)
            xyz_store(1) = xyzInBase(1)
            xyz_store(2) = xyzInBase(2)

            ' The mask shifts right once per axis. With Ext = &H140, X and Z keep the base
            ' coordinate and put the difference into m_Rst, while Y moves the robot fully to the
            ' target.
            Dim ii As Integer = &H100

            For j As Integer = 0 To 2
                If (Ext And ii) <> 0 Then
                    m_Rst(j) = (xyz(j) - xyz_store(j))
                Else
                    xyz_store(j) = xyz(j)
                End If
                ii >>= 1
            Next j

            Call SetRst(Ext, xyz_store)
            ' On failure GetCFix leaves posi(0..5) unchanged, and posi(6..8) and the flag stay
            ' as they were too.
            Dim cfixRtn As Boolean = (GetCFix(xyz_store, abc, posi) <> 0)
            sp = g_RobotKinematic(g_RobotGroup, 0).sp
            If cfixRtn Then
                posi(6) = m_Rst(0)
                posi(7) = m_Rst(1)
                posi(8) = m_Rst(2)

                ' Only a successful conversion enables the relative path for the next call.
                m_RstFlg = True
            End If
        End If
    End Sub
    '----------------------------------------------------------------------------
    '　機能：ロボット位置の設定
    '　引数：posi        I    : 現在データ
    '  备注：
    '----------------------------------------------------------------------------
    Private Sub SetBasePosi(ByVal posi As Single())
        ' Writes the six angles into the shared kinematic object and, after Cptob, records its sp
        ' for GetCFix; posi needs at least six elements.
        With g_RobotKinematic(g_RobotGroup, 0)
            For i As Integer = 0 To 5
                .angle(i) = posi(i)
            Next i
            .Cptob()
            m_sp = .sp
        End With
    End Sub
    '----------------------------------------------------------------------------
    '　機能：ロボット現在位置の設定
    '　引数：job        I    : 現在データ
    '  备注：
    '----------------------------------------------------------------------------
    Private Sub SetRbtPos(ByVal job As clsJobs2.JobData)

        ' Nine values: the six current joint angles of the kinematic object followed by zeros for
        ' the three external axes.
        Dim xyz As Single() = New Single(8) {}
        Dim xyzTool As Single() = New Single(5) {}

        With g_RobotKinematic(g_RobotGroup, 0)
            For i As Integer = 0 To 5
                xyz(i) = .angle(i)
            Next i
            For i As Integer = 6 To 8
                xyz(i) = 0
            Next i
        End With

        xyzTool(0) = job.u
        xyzTool(1) = job.v
        xyzTool(2) = job.w
        xyzTool(3) = job.j
        xyzTool(4) = job.k
        xyzTool(5) = job.l
        Call frmView.Instance.MoveRobot(xyz, xyzTool, False)
    End Sub
    '----------------------------------------------------------------------------
    '　機能：ロボット位置姿勢の取得
    '　引数：job        I    : 現在データ
    '　　　　xyz        O    : ロボット位置
    '　　　　abc        O    : ロボット姿勢
    '　备注：
    '----------------------------------------------------------------------------
    Private Sub GetPosRbt(ByVal job As clsJobs2.JobData, _
                                  ByRef xyz As Single(), _
                                  ByRef abc As Single())
        Dim cmd As New CJobs
        Dim tox(2) As Single
        Dim toa(2) As Single

        'ロボット姿勢
        Dim tool_vec(2) As Integer
        Dim inData(2) As Double
        ' ﾂｰﾙ座標系・姿勢における工具姿勢
        tool_vec(0) = CType(job.abc.xd * 100.0, Integer)
        tool_vec(1) = CType(job.abc.yd * 100.0, Integer)
        tool_vec(2) = CType(job.abc.zd * 100.0, Integer)

        cmd.DirAbcRbt(job.frameNo, tool_vec, inData)
        Dim i As Integer
        For i = 0 To 2
            abc(i) = CType(inData(i), Single) 'ﾂｰﾙ座標系での工具姿勢
        Next i

        'ロボット位置
        tox(0) = CType(job.xyz.xd, Single)
        tox(1) = CType(job.xyz.yd, Single)
        tox(2) = CType(job.xyz.zd, Single)
        ' toa receives the point position converted from frame frameNo into robot coordinates, and
        ' only these three values go back through xyz.
        Call frmView.Instance.TransPosLocalToRobot(job.frameNo, tox, toa)
        xyz(0) = toa(0)
        xyz(1) = toa(1)
        xyz(2) = toa(2)
    End Sub
    '----------------------------------------------------------------------------
    '　機能：方向ベクトルからロボットのツール姿勢を求める
    '　引数：frameNo    I    : フレーム番号
    '        inData     I    : 方向ベクトル値
    '        data       O    : ツール姿勢
    '  备注：
    '----------------------------------------------------------------------------
    Public Sub DirAbcRbt(ByVal frameNo As Integer, ByVal inData As Double(), ByRef data As Double())
        ' Converts angles given in frame frameNo into robot-frame angles. The three vectors read
        ' after cetov are each rotated into the robot frame and written back, and cvtoe turns them
        ' into the returned a, b and c. The a, b, c and vector fields of the g_CommRobot kinematic
        ' object are overwritten.
        Dim localfn As Single() = New Single(2) {}
        Dim localfo As Single() = New Single(2) {}
        Dim localfa As Single() = New Single(2) {}
        Dim robotfn As Single() = New Single(2) {}
        Dim robotfo As Single() = New Single(2) {}
        Dim robotfa As Single() = New Single(2) {}

        With g_RobotKinematic(g_CommRobot, 0)
            .a = inData(0)
            .b = inData(1)
            .c = inData(2)
            .cetov()
            localfn(0) = CType(.fnx, Single)
            localfn(1) = CType(.fny, Single)
            localfn(2) = CType(.fnz, Single)
            localfo(0) = CType(.fox, Single)
            localfo(1) = CType(.foy, Single)
            localfo(2) = CType(.foz, Single)
            localfa(0) = CType(.fax, Single)
            localfa(1) = CType(.fay, Single)
            localfa(2) = CType(.faz, Single)
        End With

        Call frmView.Instance.RotVecLocalToRobot(frameNo, localfn, robotfn)
        Call frmView.Instance.RotVecLocalToRobot(frameNo, localfo, robotfo)
        Call frmView.Instance.RotVecLocalToRobot(frameNo, localfa, robotfa)

        With g_RobotKinematic(g_CommRobot, 0)
            .fnx = robotfn(0)
            .fny = robotfn(1)
            .fnz = robotfn(2)
            .fox = robotfo(0)
            .foy = robotfo(1)
            .foz = robotfo(2)
            .fax = robotfa(0)
            .fay = robotfa(1)
            .faz = robotfa(2)
            .cvtoe()
            data(0) = CType(.a, Double)
            data(1) = CType(.b, Double)
            data(2) = CType(.c, Double)
        End With
    End Sub
    Private Sub SetRst(ByVal Ext As Integer, ByRef Xyz As Single())
        ' For each axis selected in Ext whose limit check is on, m_Rst is clamped to min..max and
        ' the cut-off part is added to Xyz, so robot plus external axis still reach the target.
        ' For example, m_Rst = 1200 with max 1000 gives m_Rst = 1000 and Xyz += 200. Axes that are
        ' unselected or within limits get zero added.
        Dim rstxyz As Double() = New Double(2) {}
        Dim ii As Integer = &H100
        For i As Integer = 0 To 2
            If (Ext And ii) = 0 Then
                ' The mask is shifted on both paths so that its bit stays aligned with i.
                ii >>= 1
                Continue For
            End If
            ii >>= 1
            If g_RobotAttribute(g_CommRobot, 6 + i).limitCheck Then
                If m_Rst(i) > g_RobotAttribute(g_CommRobot, 6 + i).max Then
                    rstxyz(i) = m_Rst(i) - g_RobotAttribute(g_CommRobot, 6 + i).max
                    m_Rst(i) = g_RobotAttribute(g_CommRobot, 6 + i).max
                End If
                If m_Rst(i) < g_RobotAttribute(g_CommRobot, 6 + i).min Then
                    rstxyz(i) = m_Rst(i) - g_RobotAttribute(g_CommRobot, 6 + i).min
                    m_Rst(i) = g_RobotAttribute(g_CommRobot, 6 + i).min
                End If
            End If
            Xyz(i) = Xyz(i) + rstxyz(i)
        Next i
    End Sub
    '----------------------------------------------------------------------------
    '　機能：C点生成
    '　引数：xyz     I  : 位置データ(XYZ)
    '　　　　abc     I  : 姿勢データ(ABC)
    '　　　　psi     O  : JTPのデータ格納先( PsiBuff )
    '　戻値：0...生成失敗　&HFF...生成成功
    '　机能説明：機械系を考慮し、状態態変数を設定する
    '----------------------------------------------------------------------------
    Private Function GetCFix(ByVal xyz() As Single, ByVal abc() As Single, _
                             ByRef psi() As Double) As Byte
        ' Tries m_sp with bit 0 cleared and then with bit 0 set; for example, &H07 tries &H06 and
        ' then &H07. Returns &HFF at the first attempt cbtop accepts; otherwise it returns 0 and
        ' leaves psi untouched.
        Dim sp As Byte = m_sp
        Dim cbtopFlg As Boolean
        sp = sp And &HFE

        With g_RobotKinematic(g_CommRobot, 0)
            .sp = sp
            .X = xyz(0) / 1000.0!
            .Y = xyz(1) / 1000.0!
            .z = xyz(2) / 1000.0!
            .a = abc(0)
            .b = abc(1)
            .c = abc(2)
            cbtopFlg = .cbtop(True)
            If cbtopFlg = False Then
                sp = sp Or &H1
                .sp = sp
                ' All inputs are loaded again so that the retry starts from the same target, not
                ' from whatever the failed attempt left in these fields.
                .X = xyz(0) / 1000.0!
                .Y = xyz(1) / 1000.0!
                .z = xyz(2) / 1000.0!
                .a = abc(0)
                .b = abc(1)
                .c = abc(2)
                cbtopFlg = .cbtop(True)
                If cbtopFlg = False Then
                    Return 0
                End If
            End If
        End With

        ' psi receives the unscaled xyz and the abc passed in; the accepted configuration stays in
        ' the kinematic object's sp.
        psi(0) = xyz(0)
        psi(1) = xyz(1)
        psi(2) = xyz(2)
        psi(3) = abc(0)
        psi(4) = abc(1)
        psi(5) = abc(2)

        Return &HFF
    End Function
End Class
