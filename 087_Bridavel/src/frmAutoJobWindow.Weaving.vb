' Builds the motion data used to replay a job step in the auto-job window. The routines work on
' the shared m_MovPara structure, the job XML held in g_XmlIO and slot 0 of g_RobotKinematic.
' preMoveSearch resets the counters and loads search-move settings. actWeaving turns the weave
' settings into a sine-shaped offset in m_MovPara.weav.addVecToBase. For circular ("C") paths it
' first rebuilds the weave frame (mat) and amplitude (ampElement) from the current arc point;
' PosiWeave later reuses those two values without rebuilding them. The remaining helpers convert
' position string arrays, read shift parameters and build the weave frame matrix.
Option Strict Off
Option Explicit On

Imports System.Math
Imports Microsoft.DirectX
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


Partial Friend Class frmAutoJobWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets m_MovPara and fills its Search block from the job XML, using only the first selected
    ''' instruction, sidx(0). At least one number must be selected, or reading sidx(0) fails.
    ''' </summary>
    Private Sub preMoveSearch()
        'LOCAL
        Dim sn As Integer 'XMLにおけるインデクス。
        Dim sidx() As Integer

        ' Both counters start at 0 here, so actWeaving's check lNowCount >= lEndCount is true
        ' until later code raises lEndCount.
        m_MovPara.Initialize()
        m_MovPara.lNowCount = 0
        m_MovPara.lEndCount = 0

        sn = g_XmlIO.GetJobIndexByNumber(m_JobNumber)
        sidx = VB6.CopyArray(GetSelectedNumbers())

        '探り移動
        With m_MovPara.Search
            ' Every value below is read for job index sn and instruction sidx(0); TypeID is the
            ' position of TypeName in the search-shift table.
            .TypeName = g_XmlIO.GetInstTypeName(sn, sidx(0))
            .TypeID = g_ITbl.m_SrchSft.getIndx(.TypeName)
            .DirVec = g_XmlIO.getSearchVector(sn, sidx(0))
            .DisSrch = g_XmlIO.getSearchDis(sn, sidx(0))
            ' Type names outside both lists leave Speed, Back and the other fields as Initialize
            ' set them.
            Select Case .TypeName
                Case g_ITbl.m_SrchSft.mc_TypeNameOneDir, _
                        g_ITbl.m_SrchSft.mc_TypeNameDown1, _
                        g_ITbl.m_SrchSft.mc_TypeNameDown2, _
                        g_ITbl.m_SrchSft.mc_TypeNameHorizontal1, _
                        g_ITbl.m_SrchSft.mc_TypeNameHorizontal2, _
                        g_ITbl.m_SrchSft.mc_TypeNameWidth
                    ' The one-direction, down, horizontal and width types share one parameter
                    ' shape: speed, back and max.
                    Dim srchOneDirParam As CXMLIO.SearchOneDirParam
                    srchOneDirParam = g_XmlIO.getSearchOneDirParam(sn, sidx(0))
                    .Speed = srchOneDirParam.speed
                    .Back = srchOneDirParam.back
                    .Max = srchOneDirParam.max
                Case g_ITbl.m_SrchSft.mc_TypeNameStick1, _
                        g_ITbl.m_SrchSft.mc_TypeNameStick2, _
                        g_ITbl.m_SrchSft.mc_TypeNameStick3, _
                        g_ITbl.m_SrchSft.mc_TypeNameStick4
                    ' Stick types read a larger set: back, check, dtct, feed, two direction limits
                    ' and speed.
                    Dim srchSTKParam As CXMLIO.SearchStickParam
                    srchSTKParam = g_XmlIO.getSearchStickParam(sn, sidx(0))
                    .Back = srchSTKParam.back
                    .Check = srchSTKParam.check
                    .Dtct = srchSTKParam.dtct
                    .Feed = srchSTKParam.feed
                    .MaxCrossDir = srchSTKParam.maxCrossDir
                    .MaxDownDir = srchSTKParam.maxDownDir
                    .Speed = srchSTKParam.speed
            End Select
        End With

    End Sub
    ''' <summary>
    ''' Does nothing unless bDoWeav is set. It stops weaving once the count reaches its end, and
    ''' zeroes the offset for instruction types that have no weave. Otherwise it writes sin(addAng *
    ''' progress) times ampElement, mapped through weav.mat, into addVecToBase.
    ''' </summary>
    Private Sub actWeaving()
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '   Sub act weaving
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Static posiCenter(1) As Single  '左を-、右を+
        Dim index As Short
        Dim nowAng As Single '現在の進捗に対する到達単位角度(θ)
        Dim curVec As Vector3
        Dim deg As Single

        'ローカル変数
        Dim vecAryRC As Vector3    '円と円柱の中心線ベクトル
        Dim vecAxisRBaseXY As Vector3
        Dim vecRotAxis As Vector3
        Dim robotPos As Vector3

        Dim tchstepNum As Integer
        Dim arcNo As Integer
        Dim vecAmp As Vector3
        Dim ampDeg As Single
        Dim incDeg As Single
        Dim rotDeg As Single

        Dim IsTchDisp As Boolean

        tchstepNum = g_XmlIO.GetJobIndexByNumber(m_JobNumber)

        If m_MovPara.weld.bDoWeav = True Then

            ' Clearing bDoWeav makes every later call skip the whole body; zeroing the offset
            ' stops a stale displacement from staying on the path.
            If m_MovPara.lNowCount >= m_MovPara.lEndCount Then
                m_MovPara.weld.bDoWeav = False
                m_MovPara.weav.addVecToBase(0) = 0
                m_MovPara.weav.addVecToBase(1) = 0
                m_MovPara.weav.addVecToBase(2) = 0

                Exit Sub
            End If

            ' Search-shift, EXMOVJ and JMOVE instructions get no weave offset; every other type
            ' keeps IsTchDisp True.
            IsTchDisp = True ' F4
            Select Case m_MovPara.InstTypeID
                Case g_ITbl.mc_InstSrchSft
                    IsTchDisp = False
                Case g_ITbl.mc_InstEXMOVJ
                    IsTchDisp = False
                Case g_ITbl.mc_InstJMOVE
                    IsTchDisp = False
            End Select

            ' A non-numeric speed also yields a zero offset; Or evaluates both tests.
            If IsTchDisp = False Or IsNumeric(m_MovPara.speed) = False Then
                m_MovPara.weav.addVecToBase(0) = 0
                m_MovPara.weav.addVecToBase(1) = 0
                m_MovPara.weav.addVecToBase(2) = 0

                Exit Sub
            End If
            If m_MovPara.weld.StrType = "C" Then

                ' arcNo is a fresh local set to 0 on each call, so a count beyond lMidCount(1)
                ' falls back to arc 0.
                If m_MovPara.lNowCount <= m_MovPara.lMidCount(0) Then
                    arcNo = 0
                ElseIf m_MovPara.lNowCount <= m_MovPara.lMidCount(1) Then
                    arcNo = 1
                End If

                Select Case arcNo
                    Case 0
                        ' The angle moves linearly along the arc: settingAng 0, addAng π/2 and
                        ' moveRatio 0.5 give nowAng = π/4.
                        nowAng = m_MovPara.weld.arc.settingAng(0) + m_MovPara.weld.arc.addAng(arcNo) * m_MovPara.moveRatio
                    Case 1
                        nowAng = m_MovPara.weld.arc.settingAng(1) + m_MovPara.weld.arc.addAng(arcNo) * m_MovPara.moveRatio
                End Select

                ' Point on the circle in the XY plane: radius 2, centre (1,0) and nowAng 0 give
                ' (3,0,0).
                vecAxisRBaseXY.X = Cos(nowAng) * m_MovPara.weld.arc.radius + m_MovPara.weld.arc.centerPos.X
                vecAxisRBaseXY.Y = Sin(nowAng) * m_MovPara.weld.arc.radius + m_MovPara.weld.arc.centerPos.Y
                vecAxisRBaseXY.Z = 0.0#

                '修正表示だからツールのオフセットは処理しない
                vecAryRC.X = vecAxisRBaseXY.X - m_MovPara.weld.arc.centerPos.X
                vecAryRC.Y = vecAxisRBaseXY.Y - m_MovPara.weld.arc.centerPos.Y
                vecAryRC.Z = vecAxisRBaseXY.Z - m_MovPara.weld.arc.centerPos.Z

                'Vz * (有る位置のベクトル）
                vecRotAxis.X = 0
                vecRotAxis.Y = 0
                vecRotAxis.Z = 1
                vecAmp.X = vecRotAxis.Y * vecAryRC.Z - vecRotAxis.Z * vecAryRC.Y
                vecAmp.Y = vecRotAxis.Z * vecAryRC.X - vecRotAxis.X * vecAryRC.Z
                vecAmp.Z = vecRotAxis.X * vecAryRC.Y - vecRotAxis.Y * vecAryRC.X

                ' The tangent is carried through the arc matrix before any frame rotation.
                vecAmp = zmulmv(m_MovPara.weld.arc.mat, vecAmp)

                '座標系回転（ロボット座標系では（生成した座標値をそのままMoveすればいいので不要））
                If m_cReplayM2.PosiFrame <> -1 Then
                    Dim ipos(2) As Single
                    Dim opos(2) As Single
                    ipos(0) = vecAmp.X * 1000
                    ipos(1) = vecAmp.Y * 1000
                    ipos(2) = vecAmp.Z * 1000

                    frmView.Instance.RotVecLocalToRobot( _
                            m_cReplayM2.PosiFrame, ipos, opos)
                    vecAmp.X = opos(0) / 1000
                    vecAmp.Y = opos(1) / 1000
                    vecAmp.Z = opos(2) / 1000
                End If

                ' The weave frame takes the tangent direction as its o axis (see calMatWeave).
                m_MovPara.weav.mat = calMatWeave(vecAmp)
                ' Amplitude, inclination and rotation come from the weld attributes of the current
                ' step. pathNum is 1-based, hence the -1.
                ampDeg = g_XmlIO.getWeldAtrbyIndx(tchstepNum, _
                        m_MovPara.stepNum, m_MovPara.weld.pathNum - 1, _
                        g_StdPrm.W_AMP.atr, False) 'm_MovPara.stepNum=>現在のステップ値
                incDeg = g_XmlIO.getWeldAtrbyIndx(tchstepNum, _
                        m_MovPara.stepNum, m_MovPara.weld.pathNum - 1, _
                        g_StdPrm.W_INC.atr, False)
                rotDeg = g_XmlIO.getWeldAtrbyIndx(tchstepNum, _
                        m_MovPara.stepNum, m_MovPara.weld.pathNum - 1, _
                        g_StdPrm.W_ROT.atr, False)

                ' Degrees to radians for Cos and Sin.
                incDeg = incDeg * mc_PAI / 180.0#
                rotDeg = rotDeg * mc_PAI / 180.0#

                ' Half the amplitude is split between X and Z by the inclination: amp 4 with inc 0
                ' gives (2,0,0); with inc 90° it gives about (0,0,2).
                With vecAmp
                    .X = ampDeg * Cos(incDeg) / 2.0#
                    .Y = 0
                    .Z = ampDeg * Sin(incDeg) / 2.0#
                End With

                ' Copies the group's six current joint values into kinematic slot 0; after Cptob,
                ' fax/fay/faz are read back as robotPos.
                For index = 0 To 5
                    g_RobotKinematic(g_RobotGroup, 0).angle(index) = _
                            g_RobotPosition(g_RobotGroup, index)
                Next index


                g_RobotKinematic(g_RobotGroup, 0).Cptob()

                With robotPos
                    .X = g_RobotKinematic(g_RobotGroup, 0).fax
                    .Y = g_RobotKinematic(g_RobotGroup, 0).fay
                    .Z = g_RobotKinematic(g_RobotGroup, 0).faz
                End With

                ' This is the Z part of robotPos × o (x*oy - y*ox). Its sign tells which side of
                ' the o axis the robot lies on; a negative value flips the X amplitude.
                posiCenter(0) = robotPos.X * m_MovPara.weav.mat.oy - robotPos.Y * m_MovPara.weav.mat.ox
                If posiCenter(0) < 0 Then
                    'Vy軸が円の中心方向を向く。
                    vecAmp.X = -vecAmp.X
                End If

                ' Rotates the amplitude about Z by rotDeg: (2,0,z) at 90° becomes about (0,2,z).
                vecRotAxis.X = vecAmp.X * Cos(rotDeg) - vecAmp.Y * Sin(rotDeg)
                vecRotAxis.Y = vecAmp.X * Sin(rotDeg) + vecAmp.Y * Cos(rotDeg)
                vecRotAxis.Z = vecAmp.Z

                ' Kept in m_MovPara so later calls and PosiWeave reuse it; non-circular paths rely
                ' on whatever value was stored here before.
                m_MovPara.weav.ampElement = vecRotAxis
            End If  '(2)

            ' Weld group 2 with movType 2, and EX_ARC3, call m_cReplayM2.actWeaveCmp before the
            ' offset is computed.
            If m_MovPara.InstTypeID = g_ITbl.mc_InstWeldGroup2 Then
                If m_cReplayM2.GetmovType = 2 Then
                    m_cReplayM2.actWeaveCmp()
                End If
            End If
            If m_MovPara.InstTypeID = g_ITbl.EX_ARC3 Then
                m_cReplayM2.actWeaveCmp()
            End If

            ' ampDeg is reused here as progress (count / m_MoveRatio), not as an angle.
            ampDeg = m_MovPara.lNowCount / m_MoveRatio

            ' addAng π/2 gives a full amplitude at progress 1 and zero at progress 2; the scaled
            ' vector is then mapped through weav.mat.
            deg = Sin(m_MovPara.weav.addAng * ampDeg)
            curVec.X = deg * m_MovPara.weav.ampElement.X
            curVec.Y = deg * m_MovPara.weav.ampElement.Y
            curVec.Z = deg * m_MovPara.weav.ampElement.Z
            vecRotAxis = zmulmv(m_MovPara.weav.mat, curVec)
            m_MovPara.weav.addVecToBase(0) = vecRotAxis.X
            m_MovPara.weav.addVecToBase(1) = vecRotAxis.Y
            m_MovPara.weav.addVecToBase(2) = vecRotAxis.Z

        End If
    End Sub
    ''' <summary>
    ''' Runs the same sine offset as the end of actWeaving, without the end-count or
    ''' instruction-type checks; weav.mat and ampElement must already be set.
    ''' </summary>
    Private Sub PosiWeave()
        ' A non-numeric speed gives a zero offset and leaves the other weave fields untouched.
        If IsNumeric(m_MovPara.speed) = False Then
            m_MovPara.weav.addVecToBase(0) = 0
            m_MovPara.weav.addVecToBase(1) = 0
            m_MovPara.weav.addVecToBase(2) = 0
            Exit Sub
        End If

        'LOCAL
        Dim ampDeg As Single
        Dim deg As Double
        Dim curVec As Vector3
        Dim vecRotAxis As Vector3

        ' Progress = lNowCount / m_MoveRatio, the same scale actWeaving uses.
        ampDeg = m_MovPara.lNowCount / m_MoveRatio

        deg = Sin(m_MovPara.weav.addAng * ampDeg)
        curVec.X = deg * m_MovPara.weav.ampElement.X
        curVec.Y = deg * m_MovPara.weav.ampElement.Y
        curVec.Z = deg * m_MovPara.weav.ampElement.Z

        vecRotAxis = zmulmv(m_MovPara.weav.mat, curVec)
        m_MovPara.weav.addVecToBase(0) = vecRotAxis.X
        m_MovPara.weav.addVecToBase(1) = vecRotAxis.Y
        m_MovPara.weav.addVecToBase(2) = vecRotAxis.Z
    End Sub
    ''' <summary>
    ''' Loads a position array into kinematic slot 0: element 0 is sp, elements 1–3 are x,y,z
    ''' divided by 1000, and 4–6 are a,b,c. After cetov it copies the nine orientation terms.
    ''' </summary>
    Private Function calPosNOA(ByRef strPos() As String) As Positf '1-J1,...  11-NOA

        With g_RobotKinematic(g_RobotGroup, 0)
            .sp = strPos(0)
            .x = CDbl(strPos(1)) / 1000
            .y = CDbl(strPos(2)) / 1000
            .z = CDbl(strPos(3)) / 1000
            .a = strPos(4)
            .b = strPos(5)
            .c = strPos(6)
            .cetov()
            ' CKinematicW results are always copied. Other kinematics copy only when cbtop(True)
            ' returns True; otherwise the result fields stay unassigned.
            If TypeOf g_RobotKinematic(g_RobotGroup, 0) Is CKinematicW Then
                calPosNOA.nx = .fnx             ' hou-kou toruka
                calPosNOA.ox = .fox
                calPosNOA.ax = .fax
                calPosNOA.ny = .fny
                calPosNOA.oy = .foy
                calPosNOA.ay = .fay
                calPosNOA.nz = .fnz
                calPosNOA.oz = .foz
                calPosNOA.az = .faz
            Else
                If .cbtop(True) Then 'Case cKinBottom
                    'cKinBottomに関して向きが逆でも座標値に結果が現れる場合の処理？
                    calPosNOA.nx = .fnx             ' hou-kou toruka
                    calPosNOA.ox = .fox
                    calPosNOA.ax = .fax
                    calPosNOA.ny = .fny
                    calPosNOA.oy = .foy
                    calPosNOA.ay = .fay
                    calPosNOA.nz = .fnz
                    calPosNOA.oz = .foz
                    calPosNOA.az = .faz
                End If
            End If
        End With
    End Function
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '  Function getWeldPara
    '       Purpose: ロボットステップナンバーよりウエルドパラメータを
    '                   読み取り、SHIFTPARAの構造体で返す
    '       Argument: STEPNO-取り出すロボットステップナンバー
    '       Return:  ShiftPara
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Function getWeldPara(ByVal stepNo As Integer, ByVal path As Integer) As ShiftPara
        Dim ret As ShiftPara

        'LOCAL
        Dim jobSn As Integer

        jobSn = g_XmlIO.GetJobIndexByNumber(m_JobNumber)
        ' type stays 0 in every branch; a move type outside the three cases returns only this.
        ret.type = 0

        Try
            Select Case g_XmlIO.GetInstAttribute(jobSn,
                    m_StepNo, g_DbList.USER_MOVETYPE.atr)
                Case "L"
                    '全モードにおいて、一応取得してる
                    ret.w_WeldHS = g_XmlIO.getWeldAtrbyIndx(jobSn, stepNo, path - 1, _
                            g_StdPrm.SFT_HLZ.atr, False)
                    ret.w_WeldYY = g_XmlIO.getWeldAtrbyIndx(jobSn, stepNo, path - 1, _
                            g_StdPrm.SFT_YY.atr, False)
                    ret.w_WeldVS = g_XmlIO.getWeldAtrbyIndx(jobSn, stepNo, path - 1, _
                            g_StdPrm.SFT_VTL.atr, False)
                    ret.w_CasFwd = g_XmlIO.getWeldAtrbyIndx(jobSn, stepNo, path - 1, _
                              g_StdPrm.SFT_FW.atr, False)
                    ' The backward shift is negated: a stored 5 becomes -5.
                    ret.w_CasBak = -CSng(g_XmlIO.getWeldAtrbyIndx(jobSn, stepNo, path - 1, _
                            g_StdPrm.SFT_BW.atr, False))
                    ret.w_TchInc = g_XmlIO.getWeldAtrbyIndx(jobSn, stepNo, path - 1, _
                            g_StdPrm.SFT_B.atr, False)
                    ret.w_TchAdv = g_XmlIO.getWeldAtrbyIndx(jobSn, stepNo, path - 1, _
                            g_StdPrm.SFT_A.atr, False)
                ' Circular moves read no forward/backward shift, so w_CasFwd and w_CasBak keep
                ' their defaults.
                Case "C"
                    ret.w_WeldHS = g_XmlIO.getWeldAtrbyIndx(jobSn, stepNo, path - 1, _
                            g_StdPrm.SFT_HLZ.atr, False)
                    ret.w_WeldYY = g_XmlIO.getWeldAtrbyIndx(jobSn, stepNo, path - 1, _
                            g_StdPrm.SFT_YY.atr, False)
                    ret.w_WeldVS = g_XmlIO.getWeldAtrbyIndx(jobSn, stepNo, path - 1, _
                            g_StdPrm.SFT_VTL.atr, False)
                    ret.w_TchInc = g_XmlIO.getWeldAtrbyIndx(jobSn, stepNo, path - 1, _
                            g_StdPrm.SFT_B.atr, False)
                    ret.w_TchAdv = g_XmlIO.getWeldAtrbyIndx(jobSn, stepNo, path - 1, _
                            g_StdPrm.SFT_A.atr, False)

                Case g_ITbl.mc_TYPE_M2
                    ret.w_WeldHS = g_XmlIO.getWeldAtrbyIndx(jobSn, stepNo, path - 1, _
                            g_StdPrm.SFT_HLZ.atr, True)
                    ret.w_WeldYY = g_XmlIO.getWeldAtrbyIndx(jobSn, stepNo, path - 1, _
                            g_StdPrm.SFT_YY.atr, True)
                    ret.w_WeldVS = g_XmlIO.getWeldAtrbyIndx(jobSn, stepNo, path - 1, _
                            g_StdPrm.SFT_VTL.atr, True)
                    ret.w_CasFwd = g_XmlIO.getWeldAtrbyIndx(jobSn, stepNo, path - 1, _
                            g_StdPrm.SFT_FW.atr, True)
                    ret.w_CasBak = -CSng(g_XmlIO.getWeldAtrbyIndx(jobSn, stepNo, path - 1, _
                            g_StdPrm.SFT_BW.atr, True))
                    ret.w_TchInc = g_XmlIO.getWeldAtrbyIndx(jobSn, stepNo, path - 1, _
                            g_StdPrm.SFT_B.atr, True)
                    ret.w_TchAdv = g_XmlIO.getWeldAtrbyIndx(jobSn, stepNo, path - 1, _
                                                            g_StdPrm.SFT_A.atr, True)
            End Select
        Catch ex As Exception
            ' On any failure a message is shown and the shift values are zeroed; w_WeldYY is not
            ' reset, so it keeps any value read before the failure.
            Dim Msg As String = My.Resources.ResourceManager.GetString("FA_AutoJobWindow_34")
            MessageBox.Show(ex.Message & Msg, "", MessageBoxButtons.OK, MessageBoxIcon.Hand, _
                    MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            ret.w_WeldHS = 0
            ret.w_WeldVS = 0
            ret.w_CasFwd = 0
            ret.w_CasBak = 0
            ret.w_TchInc = 0
            ret.w_TchAdv = 0
            ' Setting the function name and then returning ret gives the same value.
            getWeldPara = ret
        End Try

        Return ret
    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''  Function calPosWithBase    '２軸RTにより頭部
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function calPosWithBase(ByRef strPos() As String) As Vector3
        Dim robPos As Vector3

        robPos.X = CSng(strPos(1)) + CSng(strPos(7))
        robPos.Y = CSng(strPos(2)) + CSng(strPos(8))
        robPos.Z = CSng(strPos(3)) + CSng(strPos(9))

        Return robPos
    End Function

    ''' <summary>
    ''' Euclidean distance between the two points; vec(0) is unused. (0,0,0) and (3,4,0) give 5.
    ''' </summary>
    Public Function calLength(ByRef w_Pos1 As Vector3, _
            ByRef w_Pos2 As Vector3) As Single
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '   Function calLength :List
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim vec(3) As Single
        Dim length As Single


        vec(1) = w_Pos1.X - w_Pos2.X
        vec(2) = w_Pos1.Y - w_Pos2.Y
        vec(3) = w_Pos1.Z - w_Pos2.Z

        length = Sqrt(vec(1) ^ 2 + vec(2) ^ 2 + vec(3) ^ 2)
        calLength = length
    End Function

    ''' <summary>
    ''' Builds a frame whose o axis is w_fv normalised, whose a axis is fixed at (0,0,1), and whose
    ''' n axis is o × a. A zero vector divides 0 by 0 and gives NaN. n has unit length only when o
    ''' lies in the XY plane.
    ''' </summary>
    Public Function calMatWeave(ByRef w_fv As Vector3) As Positf
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '   Function calMatWeave :List
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        'LOCAL
        Dim dev As Single       ' ベクトルの長さを代入する変数

        'この関数ではMath.Sqrt関数を使うので速度低下を避けるため、
        'デバックによる建設作業をする場合 は早い段階より、正規化した形で
        '渡すようにした方がいいです。


        '正規化
        dev = Sqrt(w_fv.X ^ 2 + w_fv.Y ^ 2 + w_fv.Z ^ 2)
        calMatWeave.ox = w_fv.X / dev
        calMatWeave.oy = w_fv.Y / dev
        calMatWeave.oz = w_fv.Z / dev
        calMatWeave.ax = 0
        calMatWeave.ay = 0
        calMatWeave.az = 1
        ''外積計算を行う前に単位ベクトルであるかの検証をする必要があります。

        With calMatWeave
            ' With o = (0,1,0) and a = (0,0,1), this gives n = (1,0,0).
            .nx = .oy * .az - .oz * .ay
            .ny = .oz * .ax - .ox * .az
            .nz = .ox * .ay - .oy * .ax
        End With

    End Function
End Class
