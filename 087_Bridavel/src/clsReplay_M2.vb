' Prepares each move of a weld-job replay for the automatic-job window by turning weld-sequence
' commands into interpolation parameters. InitProc builds the step's sequence and its counts.
' preLoopWeldM2 then walks that sequence from the stored index, collecting shift, speed and weave
' settings, until a linear or arc move command hands its poses to preMovLine or preMovArc. Those
' methods fill m_MovPara with scaled joint and pose values, per-step increments and end counts,
' and actWeaveCmp later recomputes the weave direction along an arc. The public methods share the
' parameters through frmAutoJobWindow.Instance.p_MovePara: each reads it before its work and
' writes it back afterwards, either itself or through its caller.
Imports Microsoft.DirectX

Public Class clsReplay_M2

    ''' <summary>
    ''' Highest axis index the pose and angle loops run to; axes 7 to POS_CNT are handled apart from
    ''' the six pose elements 1 to 6.
    ''' </summary>
    Private Const POS_CNT As Integer = 15

    ''' <summary>
    ''' Job index for the sequence builder and every g_XmlIO weld-attribute lookup in this class.
    ''' </summary>
    Private m_JobIndex As Integer
    ''' <summary>
    ''' Working copy of the form's p_MovePara; changes reach the form only when it is assigned back.
    ''' </summary>
    Private m_MovPara As frmAutoJobWindow.MoveParameter
    Private m_movFlow As clsWeldMovSeq_M2  '移動フロー（工程別データ）
    ''' <summary>
    ''' Slot 0 holds the current position, slot 1 the first register target and slot 2 the third arc
    ''' point. Each entry is sized to 18 strings in the constructor.
    ''' </summary>
    Private m_posData(2) As POSDATA
    ''' <summary>
    ''' Speed, weld flag and weave values collected while walking the sequence; GetRate and WeaveCmp
    ''' read them.
    ''' </summary>
    Private m_WeldCond As WELDCOND
    ''' <summary>
    ''' Tool and line shift offsets that are handed to preShiftLine and preShiftArc when a move is
    ''' prepared.
    ''' </summary>
    Private m_shiftPara As ShiftPara
    ''' <summary>
    ''' Set to 1 after a linear move is prepared and to 2 after an arc.
    ''' </summary>
    Private m_MovType As Integer

    ''' <summary>
    ''' Index and layer to resume from when the window restarts after a pause; preLoopWeldM2 writes
    ''' them after every walk.
    ''' </summary>
    Private m_PauseInfo As PAUSEINFO
    ''' <summary>
    ''' Frame number used for positions given relative to a synchronised part, or -1 when there is
    ''' none; when it is not -1, distances and arc points are taken from GetLocalPosition.
    ''' </summary>
    Private m_PosiFramNo As Integer

    Public Property JobIndex() As Integer
        Get
            JobIndex = m_JobIndex
        End Get
        Set(ByVal value As Integer)
            m_JobIndex = value
        End Set
    End Property

    Public ReadOnly Property GetmovType() As Integer
        Get
            GetmovType = m_MovType
        End Get
    End Property

    ''' <summary>
    ''' Read and written directly; SetCmdSyncPosi and checkPosi also change the value behind it.
    ''' </summary>
    Public Property PosiFrame() As Integer
        Get
            PosiFrame = m_PosiFramNo
        End Get
        Set(ByVal value As Integer)
            m_PosiFramNo = value
        End Set
    End Property

    ''' <summary>
    ''' Reports whether an arc-start command has been met since the last ClrWeldCond.
    ''' </summary>
    Public ReadOnly Property weldFlg() As Boolean
        Get
            weldFlg = m_WeldCond.weldFlg
        End Get
    End Property

    ''' <summary>
    ''' Creates the shared instance on first access and returns the same object after that.
    ''' </summary>
    Public Shared ReadOnly Property Instance As clsReplay_M2
        Get
            If _instance Is Nothing Then
                _instance = New clsReplay_M2()
            End If
            Return _instance
        End Get
    End Property
    Private Shared _instance As clsReplay_M2

    ''' <summary>
    ''' Each pose string array gets indexes 0 to 17, matching the 18-element copies made in
    ''' preMovLine and preMovArc.
    ''' </summary>
    Public Sub New()
        Dim i As Integer
        For i = 0 To 2
            ReDim m_posData(i).strPos(17)
        Next i
        ' -1 marks "no synchronised frame", so new moves use plain robot coordinates until a frame
        ' is assigned.
        m_PosiFramNo = -1
        m_movFlow = New clsWeldMovSeq_M2
    End Sub

    ''' <summary>
    ''' 開始位置までの作図
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InitProc()
        '現在移動データ取得
        m_MovPara = frmAutoJobWindow.Instance.p_MovePara

        ' The builder needs the job and step before Clear and CrtWeldSeq run, since those two
        ' calls come next.
        m_movFlow.JobIndex = JobIndex
        m_movFlow.stepNo = m_MovPara.stepNum
        m_movFlow.Clear()
        m_movFlow.CrtWeldSeq(1)
        Dim frmcnt As Integer = m_movFlow.GetCnt

        ' Restarts the walk at the first sequence entry; HokanTotal records how many entries the
        ' builder produced.
        m_MovPara.weld.HokanIndex = 0
        ' PathTotal comes from the job data for this step, not from the sequence builder.
        m_MovPara.weld.PathTotal = g_XmlIO.GetWeldPathCount(JobIndex, m_MovPara.stepNum, True)
        m_MovPara.weld.HokanTotal = frmcnt

        Dim FlowInfo As New clsWeldMovSeq_M2.MovFlow

        ' The updated parameters only become visible to the form once they are assigned back here.
        frmAutoJobWindow.Instance.p_MovePara = m_MovPara
    End Sub


    ''' <summary>
    ''' 開始位置までの作図
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function preLoopWeldM2() As Boolean
        ' Holds one sequence entry at a time; GetFlowInd fills it for each index.
        Dim FlowInfo As New clsWeldMovSeq_M2.MovFlow
        Dim bRtn As Boolean = True

        '現在移動データ取得
        m_MovPara = frmAutoJobWindow.Instance.p_MovePara


        '一時停止中再スタートの場合
        If frmAutoJobWindow.Instance.p_Pause = True Then
            If m_MovPara.weld.HokanIndex = m_PauseInfo.index AndAlso
                  m_MovPara.weld.pathNum = m_PauseInfo.layer Then
                '終了インデックスの情報を取得する
                '終了インデックスと保管データのインデックスを比較して
                '一致するとき動作させる

            End If
            ' A restart after a pause moves nothing: it restores the saved index and layer into
            ' the form and returns True.
            m_MovPara.weld.HokanIndex = m_PauseInfo.index
            m_MovPara.weld.pathNum = m_PauseInfo.layer
            frmAutoJobWindow.Instance.p_MovePara = m_MovPara
            Return True
        End If

        '前の位置から作図する場合
        Dim IndexF As Integer
        Dim moveArc2 As Boolean
        Dim laypass As Integer

        ' pathNum counts from 1, and the zero-based laypass selects the weld attributes and the
        ' direction of the flow lookup.
        laypass = m_MovPara.weld.pathNum - 1

        moveArc2 = False
        Try
            ' Walks from the saved index through HokanTotal; the loop stops at the first command
            ' that prepares a move.
            For IndexF = m_MovPara.weld.HokanIndex To m_MovPara.weld.HokanTotal

                ' Even zero-based passes read the flow with False and odd passes with True, so
                ' alternate passes run the sequence the other way.
                If laypass Mod 2 = 0 Then
                    m_movFlow.GetFlowInd(IndexF, False, FlowInfo)
                Else
                    m_movFlow.GetFlowInd(IndexF, True, FlowInfo)
                End If

                Select Case FlowInfo.cmd
                    Case mdlGlobal.g_ITbl.mc_InstEXMOVL '位置補正
                        ' The linear-move target is the current position (slot 0) and a register
                        ' position (slot 1); the line is then prepared at once.
                        GetExMovLReg(FlowInfo)
                        moveArc2 = True
                        preMovLine(m_posData(0).strPos, m_posData(1).strPos)
                        m_MovType = 1

                    ' This only loads slots 0 and 1; the arc itself is prepared when the following
                    ' EX_ARC3 entry supplies slot 2, so EX_ARC2 has to come first.
                    Case mdlGlobal.g_ITbl.EX_ARC2       'アーク条件
                        GetExArcReg(FlowInfo)
                    Case mdlGlobal.g_ITbl.EX_ARC3       '溶接線上補正
                        GetRegPos(FlowInfo.regNo, m_posData(2).strPos)
                        moveArc2 = True
                        preMovArc(m_posData(0).strPos, m_posData(1).strPos, m_posData(2).strPos)
                        m_MovType = 2

                    Case mdlGlobal.g_ITbl.mc_ToolShift  'ツールシフト
                        ' Tool-shift offsets are read for the current layer and kept until the
                        ' next move is prepared.
                        ToolShift(m_MovPara.stepNum, laypass)
                    Case mdlGlobal.g_ITbl.mc_LineShift   'ラインシフト
                        LineShift(m_MovPara.stepNum, FlowInfo.type, laypass)
                    Case mdlGlobal.g_ITbl.mc_WeldCond   'アーク開始
                        SetWeld(m_MovPara.stepNum, laypass)
                    Case mdlGlobal.g_ITbl.mc_CmdWeave   'ウイービング
                        ' Type 1 loads the weave values; any other type zeroes the four weave
                        ' parameters.
                        If FlowInfo.type = 1 Then   'ウイービング開始
                            SetWeave(m_MovPara.stepNum, laypass)
                        Else        'ウイービング終了
                            m_WeldCond.inc = 0
                            m_WeldCond.frq = 0
                            m_WeldCond.rot = 0
                            m_WeldCond.amp = 0
                        End If
                    Case mdlGlobal.g_ITbl.mc_CmdSensor
                    Case mdlGlobal.g_ITbl.mc_WeldEnd    'アーク終了
                        ClrWeldCond()

                    Case mdlGlobal.g_ITbl.mc_CmdWait

                    Case mdlGlobal.g_ITbl.mc_CmdStop    '命令停止中
                End Select

                ' Once a move has been prepared, the line shift forward and back values are reset
                ' so they apply to this move only.
                If moveArc2 Then
                    m_shiftPara.w_CasFwd = 0.0!
                    m_shiftPara.w_CasBak = 0.0!
                    Exit For
                End If
            Next
        Catch ex As Exception
            ' Any exception from the helpers ends up here: the message is shown, InstTypeID
            ' becomes -1 and the function returns False.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            m_MovPara.InstTypeID = -1   '異常終了
            bRtn = False
        End Try

        ' Saves where to resume. If no move command is met, the For exits with IndexF = HokanTotal
        ' + 1, so the stored index becomes HokanTotal + 2.
        m_PauseInfo.index = IndexF + 1
        m_PauseInfo.layer = laypass + 1

        ' The next call starts after the entry that produced the move.
        m_MovPara.weld.HokanIndex = IndexF + 1
        m_MovPara.weld.bDoWeav = m_WeldCond.weaveFlg

        ' Publishes everything preMovLine or preMovArc put in m_MovPara, together with the updated
        ' index.
        frmAutoJobWindow.Instance.p_MovePara = m_MovPara

        Return bRtn

    End Function

    'アーク条件のクリア
    Public Sub ClrWeldCond()
        ' Clears the whole condition, so GetRate falls back to its default speed and WeaveCmp does
        ' nothing until new conditions are loaded.
        m_WeldCond.weldFlg = False
        m_WeldCond.weaveFlg = False
        m_WeldCond.speed = 0
        m_WeldCond.frq = 0
        m_WeldCond.amp = 0
        m_WeldCond.inc = 0
        m_WeldCond.rot = 0
    End Sub

    '------------------------------------------------------------------------------------------------
    '溶接位置補正修正開始
    Private Sub GetExMovLReg(ByVal condInfo As clsWeldMovSeq_M2.MovFlow)
        ' The start of a linear correction is the robot's current position, and the end is the
        ' register position.
        m_posData(0).strPos = frmAutoJobWindow.Instance.getStringCurrentPosition()  '現在位置
        GetRegPos(condInfo.regNo, m_posData(1).strPos)
    End Sub

    Private Sub GetRegPos(ByVal regNo As Integer, ByRef nowPos() As String)

        Dim PxNo As Short
        Dim wstr As String
        Dim Result As Boolean

        ' Converting to Short raises an OverflowException for register numbers outside the Short
        ' range.
        PxNo = CType(regNo, Short)
        ' getStringPXPosition fills nowPos in place; a False result is turned into an exception
        ' naming the register, which preLoopWeldM2 catches.
        Result = frmAutoJobWindow.Instance.getStringPXPosition(PxNo, nowPos)

        If Result = False Then
            wstr = String.Format("Reg{0}", regNo)
            wstr = wstr & Utility.GetResStr("APstr02039") '：計算失敗しました
            Throw New Exception(wstr)
        End If

    End Sub

    'アーク溶接及びアニール線上補正開始
    Private Sub GetExArcReg(ByVal condInfo As clsWeldMovSeq_M2.MovFlow)
        ' Fills the same two slots as GetExMovLReg; the third arc point is fetched separately when
        ' EX_ARC3 arrives.
        m_posData(0).strPos = frmAutoJobWindow.Instance.getStringCurrentPosition()  '現在位置
        GetRegPos(condInfo.regNo, m_posData(1).strPos)

    End Sub


    '  //溶接開始時、及び記録データの解謂時にツール位置補正の設定
    Private Sub ToolShift(ByVal stepNo As Integer, ByVal layer As Integer)
        ' Type 0 is set along with five offsets read from the weld attributes of the given step
        ' and layer.
        m_shiftPara.type = 0
        m_shiftPara.w_WeldHS = g_XmlIO.getWeldAtrbyIndx(JobIndex, stepNo, layer, g_StdPrm.SFT_HLZ.atr, True)
        m_shiftPara.w_WeldYY = g_XmlIO.getWeldAtrbyIndx(JobIndex, stepNo, layer, g_StdPrm.SFT_YY.atr, True)
        m_shiftPara.w_WeldVS = g_XmlIO.getWeldAtrbyIndx(JobIndex, stepNo, layer, g_StdPrm.SFT_VTL.atr, True)
        m_shiftPara.w_TchInc = g_XmlIO.getWeldAtrbyIndx(JobIndex, stepNo, layer, g_StdPrm.SFT_B.atr, True)
        m_shiftPara.w_TchAdv = g_XmlIO.getWeldAtrbyIndx(JobIndex, stepNo, layer, g_StdPrm.SFT_A.atr, True)
    End Sub

    'ラインシフトの設定
    Private Sub LineShift(ByVal stepNo As Integer, ByVal type As Integer, ByVal layer As Integer)
        Dim wvalue As String = ""
        ' FIRST sets only the forward value, SECND only the back value, END clears both, and any
        ' other type changes nothing.
        Select Case type
            Case g_ITbl.LSFT_FIRST    'ｼﾌﾄ前進パス指定
                wvalue = g_XmlIO.getWeldAtrbyIndx(m_JobIndex, stepNo, layer, g_StdPrm.SFT_FW.atr, True)
                ' CDbl throws on a non-numeric attribute value, and preLoopWeldM2's handler
                ' reports it.
                m_shiftPara.w_CasFwd = CDbl(wvalue)

            Case g_ITbl.LSFT_SECND    'ｼﾌﾄ後退パス指定
                wvalue = g_XmlIO.getWeldAtrbyIndx(m_JobIndex, stepNo, layer, g_StdPrm.SFT_BW.atr, True)
                m_shiftPara.w_CasBak = CDbl(wvalue)

            Case g_ITbl.LSFT_END
                m_shiftPara.w_CasFwd = 0.0!
                m_shiftPara.w_CasBak = 0.0!

        End Select
    End Sub

    'アーク条件読込(溶接動作)
    Private Sub SetWeld(ByVal stepNo As Integer, ByVal lay As Integer)
        Dim wvalue As String = ""
        wvalue = g_XmlIO.getWeldAtrbyIndx(m_JobIndex, stepNo, lay, g_StdPrm.SPD.atr, True)
        ' The attribute string is converted to Double when assigned; GetRate uses this speed
        ' whenever weldFlg is True.
        m_WeldCond.speed = wvalue
        m_WeldCond.weldFlg = True               '溶接フラグ設定
    End Sub

    'アーク条件読込(ウイービング動作)
    Private Sub SetWeave(ByVal stepNo As Integer, ByVal lay As Integer)
        Dim wvalue As String = ""
        ' Increment, rotation, amplitude and frequency are stored even when the weave flag does
        ' not get set below.
        wvalue = g_XmlIO.getWeldAtrbyIndx(m_JobIndex, stepNo, lay, g_StdPrm.W_INC.atr, True)
        m_WeldCond.inc = wvalue

        wvalue = g_XmlIO.getWeldAtrbyIndx(m_JobIndex, stepNo, lay, g_StdPrm.W_ROT.atr, True)
        m_WeldCond.rot = wvalue

        wvalue = g_XmlIO.getWeldAtrbyIndx(m_JobIndex, stepNo, lay, g_StdPrm.W_AMP.atr, True)
        m_WeldCond.amp = wvalue

        wvalue = g_XmlIO.getWeldAtrbyIndx(m_JobIndex, stepNo, lay, g_StdPrm.W_FRQ.atr, True)
        m_WeldCond.frq = wvalue

        ' A frequency below 0.1 returns before weaveFlg is set; for example 0.05 stores the values
        ' but leaves the flag as it was.
        If m_WeldCond.frq < 0.1 Then
            Exit Sub
        End If
        m_WeldCond.weaveFlg = True          'ウィービングフラグ設定
    End Sub

    '------------------------------------------------------------------------------------------------
    '------------------------------------------------------------------------------------------------
    'パラメータ読込、及びパルス計算(Moveｺﾏﾝﾄﾞ)
    '------------------------------------------------------------------------------------------------
    '       １．パラメータチェック
    '       ２．パルス数、パルス速度の計算
    '       ３．開始終了時のカウント値の計算（全軸同時に終了）
    '------------------------------------------------------------------------------------------------
    'パルス数パルス速度の計算(Moveｺﾏﾝﾄﾞ)
    '------------------------------------------------------------------------------------------------
    '       １．直線補間の直交座標計算
    '       ２．位置データチェック
    '------------------------------------------------------------------------------------------------
    Public Sub preMovLine(ByVal pos1() As String, ByVal pos2() As String, Optional ByVal speed As String = "", Optional ByVal ext As Boolean = True)

        Dim i As Integer
        Dim j As Integer
        Dim vpos_PU(1, 17) As String

        Dim deg As Double
        Dim total_Dst As Single
        Dim t As Single
        Dim dt As Single
        Dim AryCnt As Integer
        Dim AryCntP As Integer
        Dim nKumi As Integer

        '補正前の現在位置に戻す(ラインシフト)
        For i = 0 To 17
            ' Copies the two 18-element pose strings into one matrix so the form's shift routines
            ' can change both points together.
            vpos_PU(0, i) = pos1(i)
            vpos_PU(1, i) = pos2(i)
        Next i

        ' m_MovPara is handed to the form before preShiftLine and read back afterwards, so
        ' whatever preShiftLine leaves in p_MovePara is kept in the working copy.
        frmAutoJobWindow.Instance.setPosByTorch(2, vpos_PU)
        frmAutoJobWindow.Instance.p_MovePara = m_MovPara
        frmAutoJobWindow.Instance.preShiftLine(vpos_PU, m_shiftPara)
        m_MovPara = frmAutoJobWindow.Instance.p_MovePara


        'パラメータチェック
        '姿勢のチェック
        Dim sp(1) As Byte
        ' Element 0 of each pose is the posture byte; it is stored as element 0 of both the pose
        ' and the angle arrays and checked for consistency.
        For i = 0 To 1
            sp(i) = vpos_PU(i, 0)
            m_MovPara.lPos(i, 0) = vpos_PU(i, 0)
            m_MovPara.lAng(i, 0) = vpos_PU(i, 0)

        Next i

        ' CheckSp throws when the two points differ in any checked posture bit, which aborts the
        ' move.
        CheckSp(sp)
        For i = 0 To 1
            m_MovPara.lPos(i, 0) = vpos_PU(i, 0)
            For j = 1 To 6
                ' Pose elements 1 to 6 are scaled by 100000 to integers; for example "12.5"
                ' becomes 1250000.
                m_MovPara.lPos(i, j) = CType((CType(vpos_PU(i, j), Double) * CType(100000, Double)), Integer)
            Next j
        Next i


        '関節軸角度のチェック
        '関節角度の計算
        With g_RobotKinematic(g_RobotGroup, 0)
            ' The kinematics receives x, y and z divided by 1000 together with a, b and c. If
            ' cbtop returns True, its six angle values, scaled by 100000, fill lAng, and the
            ' second point's angles also become lEndAng.
            For i = 0 To 1
                .sp = vpos_PU(i, 0)
                .x = vpos_PU(i, 1) / 1000
                .y = vpos_PU(i, 2) / 1000
                .z = vpos_PU(i, 3) / 1000
                .a = CDbl(vpos_PU(i, 4))
                .b = CDbl(vpos_PU(i, 5))
                .c = CDbl(vpos_PU(i, 6))
                If .cbtop(True) Then
                    For j = 0 To 5
                        m_MovPara.lAng(i, j + 1) = .angle(j) * 100000
                        If i = 1 Then
                            m_MovPara.lEndAng(j + 1) = .angle(j) * 100000
                        End If
                    Next j
                Else
                    Dim wstr As String = My.Resources.FA_AutoJobWindow_23    '逆変換失敗
                    wstr = wstr & vbCrLf & My.Resources.FA_AutoJobWindow_24  '現在位置のティーチデータが正しくありません
                    Throw New Exception(wstr)
                End If
            Next i
        End With

        ' Axes 7 to POS_CNT are copied straight from the pose strings with the same 100000 scale,
        ' for both the start and end arrays.
        For i = 0 To 1
            For j = 7 To POS_CNT
                m_MovPara.lAng(i, j) = CType(CType(vpos_PU(i, j), Double) * 100000, Integer)
                If i = 1 Then
                    m_MovPara.lEndAng(j) = CType(CType(vpos_PU(i, j), Double) * 100000, Integer)
                End If
            Next j
        Next i

        '各軸の移動量を計算
        Dim sa_ang(15) As Integer
        Dim sa_pos(6) As Integer

        ' Per-axis totals are end minus start in scaled units; they are later split into equal
        ' steps.
        For i = 1 To POS_CNT
            sa_ang(i) = (m_MovPara.lAng(1, i) - m_MovPara.lAng(0, i))
        Next i

        For i = 1 To 3
            sa_pos(i) = (m_MovPara.lPos(1, i) - m_MovPara.lPos(0, i))
        Next i

        '180°以上の差は360°で補正する
        For i = 4 To 6
            sa_pos(i) = (m_MovPara.lPos(1, i) - m_MovPara.lPos(0, i))
            ' Following the 180° rule, a scaled difference of at least 18000000 is brought back by
            ' 36000000; for example 35000000 becomes -1000000, so the shorter turn is used.
            If Math.Abs(sa_pos(i)) >= 18000000 Then
                If sa_pos(i) >= 0 Then
                    sa_pos(i) = sa_pos(i) - 36000000
                ElseIf sa_pos(i) < 0 Then
                    sa_pos(i) = sa_pos(i) + 36000000
                End If
            End If
        Next i

        'レート計算
        deg = GetRate(speed)

        Dim jp(1) As Vector3   'V
        ' Path length is measured on x, y and z plus the offsets in elements 7 to 9 of each point.
        jp(0) = New Vector3(CType(vpos_PU(0, 1), Single) + CType(vpos_PU(0, 7), Single),
                            CType(vpos_PU(0, 2), Single) + CType(vpos_PU(0, 8), Single),
                            CType(vpos_PU(0, 3), Single) + CType(vpos_PU(0, 9), Single))
        jp(1) = New Vector3(CType(vpos_PU(1, 1), Single) + CType(vpos_PU(1, 7), Single),
                            CType(vpos_PU(1, 2), Single) + CType(vpos_PU(1, 8), Single),
                            CType(vpos_PU(1, 3), Single) + CType(vpos_PU(1, 9), Single))

        '2点間の長さを求める
        total_Dst = Vector3.Length(jp(1) - jp(0))  '2点間の距離の大きさ　　端数処理していない状態

        Dim hokasyosai(1, 2) As Single

        '同期軸の位置を計算
        If ext And Not m_PosiFramNo = -1 Then
            ' With a synchronised frame, the length is measured between the points in that frame's
            ' local coordinates, and hokasyosai receives those coordinates.
            total_Dst = PosiXyzLine(vpos_PU, hokasyosai)
        End If

        ' Travel time is length divided by the GetRate value; for example a length of 50 at a rate
        ' of 16.67 gives t = 3.
        t = total_Dst / deg
        dt = t

        '現在位置から到着位置までのパルス毎の速度を求める
        '速度オーバーのチェック
        Dim Apulse_D(15) As Single  'パルス単位データ

        'パルス毎の速度とオーバーチェック
        For AryCnt = 7 To POS_CNT
            '各軸パルス距離から軸速度（単位秒）
            Apulse_D(AryCnt) = Math.Abs(sa_ang(AryCnt) / 100000 / t)

            '軸速度最大値チェック
            If Apulse_D(AryCnt) > g_RegData.MaxSpeed(AryCnt) Then
                ' Reached when an external axis would need more than g_RegData.MaxSpeed, computed
                ' as the absolute scaled difference divided by 100000 and by t.
                Dim wstr As String = My.Resources.FA_AutoJobWindow_14
                wstr = wstr & vbCrLf & My.Resources.FA_AutoJobWindow_15
                Throw New Exception(wstr)
            End If
        Next AryCnt

        '最大組数の計算
        nKumi = CType((dt * 200.0) + 0.99999, Integer)
        ' The step count is CType(dt * 200 + 0.99999); dt = 0.5 gives 101. A zero count is raised
        ' to 1 so the divisions below stay valid.
        If nKumi = 0 Then
            nKumi = 1
        End If

        '角度パルスの計算
        For AryCntP = 1 To POS_CNT
            ' Each step adds total / nKumi. When that stored step is zero but the total is not, a
            ' step of +1 or -1 is used so the axis still moves.
            m_MovPara.addAng(0, AryCntP) = (sa_ang(AryCntP) / nKumi)
            If (sa_ang(AryCntP) <> 0) And (m_MovPara.addAng(0, AryCntP) = 0) Then

                If sa_ang(AryCntP) > 0 Then
                    m_MovPara.addAng(0, AryCntP) = 1
                Else
                    m_MovPara.addAng(0, AryCntP) = -1
                End If
            End If
        Next AryCntP

        'パルスの計算
        For AryCntP = 1 To 3
            ' Position elements 1 to 3 get the same minimum-step rule as the angles.
            m_MovPara.addPos(0, AryCntP) = (sa_pos(AryCntP) / nKumi)
            If (sa_pos(AryCntP) <> 0) And (m_MovPara.addPos(0, AryCntP) = 0) Then

                If sa_pos(AryCntP) > 0 Then
                    m_MovPara.addPos(0, AryCntP) = 1
                Else
                    m_MovPara.addPos(0, AryCntP) = -1
                End If
            End If
        Next AryCntP

        'パルスの計算
        For AryCntP = 4 To 6
            ' Rotation elements 4 to 6 use the already wrapped differences and get no minimum
            ' step.
            m_MovPara.addPos(0, AryCntP) = (sa_pos(AryCntP) / nKumi)
        Next AryCntP


        Dim hokasyosi(2) As Integer
        ' With a frame, the local start, end and per-step increments are stored scaled by 100000;
        ' without one, all of them are zero.
        If Not m_PosiFramNo = -1 Then

            '同期軸の初期間値設定
            For AryCntP = 0 To 2
                m_MovPara.SyncXyz(0, AryCntP) = CType(hokasyosai(0, AryCntP) * 100000, Integer)
                hokasyosi(AryCntP) = CType((hokasyosai(1, AryCntP) - hokasyosai(0, AryCntP)) * 100000, Integer)

                '同期軸の加算数設定
                m_MovPara.SyncaddXyz(0, AryCntP) = hokasyosi(AryCntP) / nKumi

                m_MovPara.SyncXyz(1, AryCntP) = CType(hokasyosai(1, AryCntP) * 100000, Integer)
            Next AryCntP
        Else
            For AryCntP = 0 To 2
                hokasyosi(AryCntP) = 0
                '同期軸の初期間値設定
                m_MovPara.SyncXyz(0, AryCntP) = 0
                '同期軸の加算数設定
                m_MovPara.SyncaddXyz(0, AryCntP) = 0

                m_MovPara.SyncXyz(1, AryCntP) = 0

            Next AryCntP
        End If

        '同期軸の設定
        For AryCntP = 0 To 2
            ' Same minimum-step rule for the synchronised coordinates, which can only apply when a
            ' frame gave a non-zero difference.
            If (hokasyosi(AryCntP) <> 0) And (m_MovPara.SyncaddXyz(0, AryCntP) = 0) Then

                If hokasyosi(AryCntP) > 0 Then
                    m_MovPara.SyncaddXyz(0, AryCntP) = 1
                Else
                    m_MovPara.SyncaddXyz(0, AryCntP) = -1
                End If
            End If
        Next AryCntP


        ' The end count is the step count times the form's p_MovRate, and the running count starts
        ' again from zero.
        m_MovPara.lEndCount = nKumi * frmAutoJobWindow.Instance.p_MovRate '移動終了時カウント設定
        m_MovPara.lNowCount = 0                   '移動カウントをクリア

        ' Copies the six values of g_RobotPosition for the robot group into the form's indexed
        ' positions 1 to 6.
        For alt = 1 To 6
            frmAutoJobWindow.Instance(alt) = g_RobotPosition(g_RobotGroup, alt - 1)    '現在位置に補間終了位置を淳入する
        Next alt

        ' WeaveCmp runs last so it sees the weave flag and amplitude loaded for this move;
        ' m_MovPara is not written back here, so the caller has to publish it.
        WeaveCmp()
        m_MovPara.weld.bDoWeav = m_WeldCond.weaveFlg

    End Sub
    'end of preMovLine()

    '------------------------------------------------------------------------------------------------
    '姿勢データのチェック
    '------------------------------------------------------------------------------------------------
    '       各位置データの姿勢情報が一致しているかのチェック
    '------------------------------------------------------------------------------------------------
    Private Sub CheckSp(ByVal sp() As Byte)
        '-------------------------------------------------------------------------------------
        'ブロック一致確認
        '-------------------------------------------------------------------------------------
        For i = 0 To sp.Length - 2
            'ハンド情報
            If (sp(i) And &H2) <> (sp(i + 1) And &H2) Then
                ' Consecutive posture bytes must agree on bits &H2, &H4 and &H8, and each bit
                ' raises its own message; with fewer than two entries nothing is compared.
                Dim wstr As String = My.Resources.FA_AutoJobWindow_19   '位置データの座標系が混在しています
                wstr = wstr & vbCrLf & My.Resources.FA_AutoJobWindow_20 'ハンド情報が異なっています
                Throw New Exception(wstr)
            End If
            '切り替え
            If (sp(i) And &H4) <> (sp(i + 1) And &H4) Then
                Dim wstr As String = My.Resources.FA_AutoJobWindow_19    '位置データの座標系が混在しています
                wstr = wstr & vbCrLf & My.Resources.FA_AutoJobWindow_21 '切り替えが異なっています
                Throw New Exception(wstr)
            End If
            'コンフィグ
            If (sp(i) And &H8) <> (sp(i + 1) And &H8) Then
                Dim wstr As String = My.Resources.FA_AutoJobWindow_19    '位置データの座標系が混在しています
                wstr = wstr & vbCrLf & My.Resources.FA_AutoJobWindow_22 'コンフィグが異なっています
                Throw New Exception(wstr)
            End If
        Next i
    End Sub

    '------------------------------------------------------------------------------------------------
    'レート計算(Moveｺﾏﾝﾄﾞ)
    '------------------------------------------------------------------------------------------------
    Private Function GetRate(ByVal speed As String) As Double
        ' Returns the distance per unit of time used for t = length / rate. Numeric input and the
        ' default path are divided by 60 and multiplied by 10; the F codes are not.
        Dim rate As Double = 0.0
        '-------------------------------------------------------------------------------------
        '引数にスピードが設定されてない場合
        '-------------------------------------------------------------------------------------
        If String.IsNullOrEmpty(speed) Then
            '条件スピードが設定されている場合はそのまま使用する
            If m_WeldCond.weldFlg Then
                ' With no speed argument, an active weld uses the weld speed, for example 120
                ' gives 120 / 60 * 10 = 20.
                rate = m_WeldCond.speed
            Else
                ' With no weld active the default is 100, which becomes about 16.67 after scaling.
                rate = 100.0
            End If

            ' The unscaled speed is recorded in m_MovPara.speed before conversion.
            m_MovPara.speed = CStr(rate)
            rate = rate / 60 * 10
        Else
            '-------------------------------------------------------------------------------------
            '引数にスピードが設定されている場合はその値を使用
            'F1,F2,F3,F4は固定値
            '-------------------------------------------------------------------------------------
            m_MovPara.speed = speed
            '数字以外の引数の判定
            If Not IsNumeric(speed) Then
                ' F1 to F4 map to fixed rates and any other non-numeric text uses 1500; these
                ' values skip the /60*10 scaling.
                Select Case speed
                    Case "F1"   '100固定
                        rate = 100.0
                    Case "F2"   '250固定
                        rate = 250.0
                    Case "F3"   '500固定
                        rate = 500.0
                    Case "F4"   '1500固定
                        rate = 1500
                    Case Else
                        rate = 1500
                End Select
            Else
                '数字の変換
                rate = CSng(speed)
                '条件スピードが設定されている場合はそのまま使用する
                If m_WeldCond.weldFlg Then
                    ' A numeric argument is replaced by the weld speed whenever a weld is active.
                    rate = m_WeldCond.speed
                End If
                rate = rate / 60 * 10
            End If
        End If


        Return rate

    End Function

    ''' <summary>
    ''' Runs inverse kinematics for both line points, poses the view with each one, and converts
    ''' each point's x, y and z into the frame m_PosiFramNo. The local coordinates go into Xyz,
    ''' which is passed ByVal but still fills the caller's array because arrays are references.
    ''' Returns the straight-line distance between the two local points.
    ''' </summary>
    Public Function PosiXyzLine(ByRef pos(,) As String, ByVal Xyz(,) As Single) As Double

        Dim flangePosi(8) As Single
        Dim toolPosi(5) As Single
        Dim ic As Integer
        Dim il As Integer
        Dim localPos(2) As Single
        Dim dt As Boolean
        Dim posiVect(2, 2) As Single
        Dim P0(2) As Single
        Dim Pnt As Single


        ' Runs from point 1 down to 0, so the last MoveRobot call uses the start point.
        For ic = 1 To 0 Step -1

            ' When no kinematics object exists, the pose step is skipped and flangePosi keeps its
            ' values from the previous point.
            If Not g_RobotKinematic(g_CommRobot, 0) Is Nothing Then
                With g_RobotKinematic(g_CommRobot, 0)
                    .sp = pos(ic, 0)
                    .X = pos(ic, 1) / 1000
                    .Y = pos(ic, 2) / 1000
                    .z = pos(ic, 3) / 1000
                    .a = pos(ic, 4)
                    .b = pos(ic, 5)
                    .c = pos(ic, 6)
                    ' A failed cbtop aborts with an exception, as it does in preMovLine.
                    dt = .cbtop(True)
                    If dt = True Then
                        For il = 0 To 5
                            flangePosi(il) = .angle(il)
                        Next il
                    Else
                        Dim wstr As String = My.Resources.FA_AutoJobWindow_23    '逆変換失敗
                        wstr = wstr & vbCrLf & My.Resources.FA_AutoJobWindow_24  '現在位置のティーチデータが正しくありません
                        Throw New Exception(wstr)
                    End If

                End With
            End If

            ' Elements 7 to 9 fill flange slots 6 to 8, and elements 10 to POS_CNT fill the six
            ' tool values.
            For il = 7 To 9
                flangePosi(il - 1) = pos(ic, il)
            Next il

            For il = 10 To POS_CNT
                toolPosi(il - 10) = pos(ic, il)
            Next il

            Call frmView.Instance.MoveRobot(flangePosi, toolPosi, False)   'set values,don't check error

            For il = 0 To 2
                ' The raw x, y and z strings, not divided by 1000, are passed to GetLocalPosition.
                P0(il) = pos(ic, il + 1)
            Next il

            Call frmView.Instance.GetLocalPosition(m_PosiFramNo, P0, localPos)

            For il = 0 To 2
                Xyz(ic, il) = localPos(il)
            Next il

        Next ic

        Pnt = 0

        Dim ps(1) As Vector3

        ps(0) = New Vector3(Xyz(0, 0), Xyz(0, 1), Xyz(0, 2))
        ps(1) = New Vector3(Xyz(1, 0), Xyz(1, 1), Xyz(1, 2))
        ' The returned length is measured in local-frame units and replaces the plain distance in
        ' preMovLine.
        Pnt = Vector3.Length(ps(1) - ps(0))
        PosiXyzLine = Pnt

    End Function

    ''' <summary>
    ''' Same conversion as PosiXyzLine for the three arc points, from point 2 down to 0. It returns
    ''' no length because preMovArc works out its geometry from the local points.
    ''' </summary>
    Public Sub PosiXyzArc(ByRef pos(,) As String, ByVal Xyz(,) As Single)

        Dim flangePosi(8) As Single
        Dim toolPosi(5) As Single
        Dim ic As Integer
        Dim il As Integer
        Dim localPos(2) As Single
        Dim dt As Boolean
        Dim posiVect(2, 2) As Single
        Dim P0(2) As Single

        For ic = 2 To 0 Step -1
            If Not g_RobotKinematic(g_CommRobot, 0) Is Nothing Then
                With g_RobotKinematic(g_CommRobot, 0)
                    .sp = pos(ic, 0)
                    .X = pos(ic, 1) / 1000
                    .Y = pos(ic, 2) / 1000
                    .z = pos(ic, 3) / 1000
                    .a = pos(ic, 4)
                    .b = pos(ic, 5)
                    .c = pos(ic, 6)
                    dt = .cbtop(True)
                    If dt = True Then
                        For il = 0 To 5
                            flangePosi(il) = .angle(il)
                        Next il
                    Else
                        Dim wstr As String = My.Resources.FA_AutoJobWindow_23    '逆変換失敗
                        wstr = wstr & vbCrLf & My.Resources.FA_AutoJobWindow_24  '現在位置のティーチデータが正しくありません
                        Throw New Exception(wstr)
                    End If

                End With
            End If

            For il = 7 To 9
                flangePosi(il - 1) = pos(ic, il)
            Next il

            For il = 10 To POS_CNT
                toolPosi(il - 10) = pos(ic, il)
            Next il

            Call frmView.Instance.MoveRobot(flangePosi, toolPosi, False)   'set values,don't check error

            For il = 0 To 2
                P0(il) = pos(ic, il + 1)
            Next il

            Call frmView.Instance.GetLocalPosition(m_PosiFramNo, P0, localPos)

            For il = 0 To 2
                Xyz(ic, il) = localPos(il)
            Next il
        Next ic

    End Sub

    'ｳｨｰﾋﾞﾝｸﾞ処理
    Public Sub WeaveCmp()
        ' Loads the weave values before the flag test; when weaving is off the method leaves the
        ' weave parameters untouched.
        Dim amp As Double    '振幅
        Dim inc As Double    '振幅角度 [°]
        Dim rot As Double    '回転角度 [°]

        amp = m_WeldCond.amp
        inc = m_WeldCond.inc
        rot = m_WeldCond.rot

        ' Only a True weaveFlg lets the weave amplitude and step angle be recomputed.
        If m_WeldCond.weaveFlg = False Then Exit Sub        '溶接のｳｨｰﾋﾞﾝｸﾞが定義されていない場合は終了

        inc = inc * Math.PI / 180   '角度をラジアンに変換
        rot = rot * Math.PI / 180

        'ｳｨｰﾋﾞﾝｸﾞ振幅の算出
        Dim as1 As Vector3
        ' Half the amplitude is split by the inclination angle between X and Z; amp 4 and inc 0
        ' give (2, 0, 0).
        as1.X = amp * Math.Cos(inc) / 2 '振幅の増分
        as1.Y = 0
        as1.Z = amp * Math.Sin(inc) / 2 '振幅の増分

        'アーク溶接の前進の補正
        Dim jp4 As Vector3
        Dim ar4 As Single
        Dim as4 As Vector3
        ' Forward kinematics from the group's current joint values gives the vector read from fax,
        ' fay and faz.
        With g_RobotKinematic(g_RobotGroup, 0)
            '現在位置の順変換
            For i = 0 To 5
                .angle(i) = g_RobotPosition(g_RobotGroup, i)
            Next
            ' Cptob runs after the six angles are loaded so the fa values match the present
            ' position.
            .Cptob()
            jp4.X = .fax
            jp4.Y = .fay
            jp4.Z = .faz
        End With

        ' The Z component of the cross product of that vector with the weave frame's o vector (ox,
        ' oy) decides the side; a negative value flips the X amplitude. weav.mat therefore has to
        ' be set before this call, as actWeaveCmp does.
        ar4 = jp4.X * m_MovPara.weav.mat.oy - jp4.Y * m_MovPara.weav.mat.ox
        '符号決定
        If ar4 < 0 Then as1.X = -as1.X
        '回転
        as4.X = as1.X * Math.Cos(rot) - as1.Y * Math.Sin(rot)
        ' Rotates the amplitude vector about Z by rot; Z is kept.
        as4.Y = as1.X * Math.Sin(rot) + as1.Y * Math.Cos(rot)
        as4.Z = as1.Z
        '姿勢
        m_MovPara.weav.addAng = 2 * Math.PI * m_WeldCond.frq * 5 / 1000
        m_MovPara.weav.ampElement = as4

    End Sub

    '------------------------------------------------------------------------------------------------
    'パラメータ読込、及びパルス計算(MOVA_J.MOVA_L)
    '------------------------------------------------------------------------------------------------
    Public Sub preMovArc(ByVal pos1() As String, ByVal pos2() As String, ByVal pos3() As String, Optional ByVal speed As String = "")

        Dim vpos_PU(2, 17) As String
        Dim sp(2) As Byte
        Dim jp(2) As Vector3   'V
        Dim Euc_dt As Short
        Dim point3(2) As Single
        Dim ar As Single
        Dim center_pos As Vector3
        Dim tmp_ang As Single
        Dim tmp_ang1 As Single
        Dim tmp_ang2 As Single
        Dim AryCnt As Integer

        ' Clears the lap value before any check can return early.
        m_MovPara.weld.lap = 0

        'スライドの位置に戻す(ラインシフト)
        For i = 0 To 17
            vpos_PU(0, i) = pos1(i)
            vpos_PU(1, i) = pos2(i)
            vpos_PU(2, i) = pos3(i)
        Next i

        ' Three points are shifted together; unlike preMovLine, m_MovPara is not passed to the
        ' form around preShiftArc.
        frmAutoJobWindow.Instance.setPosByTorch(3, vpos_PU)
        frmAutoJobWindow.Instance.preShiftArc(vpos_PU, m_shiftPara)

        '姿勢のチェック
        For i = 0 To 2
            sp(i) = vpos_PU(i, 0)
        Next i
        CheckSp(sp)

        '座標の設定
        For alt = 0 To 2
            ' Arc points are x, y and z plus elements 7 to 9, the same sums preMovLine uses for
            ' its length.
            jp(alt).X = CType(vpos_PU(alt, 1), Single) + (CType(vpos_PU(alt, 7), Single))
            jp(alt).Y = CType(vpos_PU(alt, 2), Single) + (CType(vpos_PU(alt, 8), Single))
            jp(alt).Z = CType(vpos_PU(alt, 3), Single) + (CType(vpos_PU(alt, 9), Single))
        Next alt

        '開始～経由取得
        Dim Posx3(2, 2) As Single
        ' With a synchronised frame, the arc is built from the points in local coordinates
        ' instead.
        If Not m_PosiFramNo = -1 Then
            PosiXyzArc(vpos_PU, Posx3)
            For alt = 0 To 2
                jp(alt).X = Posx3(alt, 0)
                jp(alt).Y = Posx3(alt, 1)
                jp(alt).Z = Posx3(alt, 2)
            Next alt
        End If

        '2点間のベクトルを求める
        Dim Vect3(2) As Vector3
        ' Side vectors are first-to-second, second-to-third and third-to-first, each taken as the
        ' earlier point minus the later one.
        For alt = 0 To 2
            Select Case alt
                Case 0
                    '開始位置をＡとしベクトルを求める
                    Vect3(0).X = jp(0).X - jp(1).X
                    Vect3(0).Y = jp(0).Y - jp(1).Y
                    Vect3(0).Z = jp(0).Z - jp(1).Z
                Case 1
                    Vect3(1).X = jp(1).X - jp(2).X
                    Vect3(1).Y = jp(1).Y - jp(2).Y
                    Vect3(1).Z = jp(1).Z - jp(2).Z
                Case 2
                    Vect3(2).X = jp(2).X - jp(0).X
                    Vect3(2).Y = jp(2).Y - jp(0).Y
                    Vect3(2).Z = jp(2).Z - jp(0).Z
            End Select
        Next alt

        For alt = 0 To 2
            ' point3 holds the three side lengths: 0 is first-second, 1 is second-third and 2 is
            ' third-first.
            point3(alt) = Math.Sqrt(Math.Pow(Vect3(alt).X, 2) + Math.Pow(Vect3(alt).Y, 2) + Math.Pow(Vect3(alt).Z, 2))
            ' A side shorter than 2.5 marks the arc invalid, and the message is shown further
            ' down.
            If point3(alt) < 2.5 Then
                '座標指定が近すぎる
                Euc_dt = 1
            End If
            ' A zero side sets InstTypeID to -1 and returns at once, without a message.
            If point3(alt) = 0 Then
                m_MovPara.InstTypeID = -1
                Exit Sub
            End If
        Next alt

        Dim ac As Single

        'Ｂの座標を求める
        Dim B As Vector3
        Dim y As Single
        ' By the law of cosines, y is the cosine of the angle at the first point between the sides
        ' to the second and third points.
        y = (point3(0) ^ 2 + point3(2) ^ 2 - point3(1) ^ 2) / (2 * point3(0) * point3(2))
        ac = 1 - y ^ 2
        ac = Math.Sqrt(ac)
        ' B holds the third point in a plane with the first point at the origin and the second on
        ' +X; points 0,0 / 10,0 / 10,10 give B = (10, 10).
        B.X = point3(2) * y
        B.Y = point3(2) * ac
        B.Z = 0

        'Bが第２象現にある時中止
        If B.Y <= 0 Then
            Euc_dt = 1
        End If

        '中心座標を取得
        With center_pos
            ' The center lies on the perpendicular bisector X = point3(0)/2, with Y chosen so B is
            ' as far from it as the origin; the example gives (5, 5).
            .X = point3(0) / 2
            .Y = (B.X ^ 2 - point3(0) * B.X + B.Y ^ 2) / (2 * B.Y)
            .Z = 0
        End With

        '半径
        ar = (center_pos.X ^ 2) + (center_pos.Y ^ 2)
        ' The radius is the center's distance from the first point, √50 ≈ 7.07 in the example.
        ar = Math.Sqrt(ar)

        '半径オーバーの場合終了
        If ar > 3000 Or ar < 1 Then
            ' Collinear points give B.Y = 0 and are flagged above; radii above 3000 or below 1 are
            ' flagged here too.
            Euc_dt = 1
        End If


        ' Every flagged case ends the same way: a message, InstTypeID = -1 and no arc parameters
        ' written.
        If Euc_dt = 1 Then
            '半径オーバーの場合終了
            MessageBox.Show(Utility.GetResStr("APstr02033"), "preMoveWeldArc", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            m_MovPara.InstTypeID = -1   '異常終了
            Exit Sub
        End If

        '第一象限に対する計算
        tmp_ang = CType(frmAutoJobWindow.Instance.zfat2(center_pos.Y, center_pos.X), Single)

        '中心座標への方向角を2πに変換
        If tmp_ang >= 0 Then
            ' tmp_ang1 is tmp_ang turned by π, which keeps the result within ±π.
            tmp_ang1 = CType(-(Math.PI) + tmp_ang, Single)
        Else
            tmp_ang1 = CType(Math.PI + tmp_ang, Single)
        End If


        ' The center sits at (point3(0)/2, cy) and the second point at (point3(0), 0), so the
        ' offset from the center to that point is (center.X, -cy); that is why its angle is the
        ' negation of tmp_ang.
        tmp_ang2 = -tmp_ang
        'dotの計算
        Dim dotp2 As Single
        Dim dotp1 As Single

        ' fiy is taken from the offset between B and the center.
        dotp2 = B.X - center_pos.X
        dotp1 = B.Y - center_pos.Y

        'dotの計算　円弧開始角度⇒中心角度
        Dim fiy As Single
        fiy = CType(frmAutoJobWindow.Instance.zfat2(dotp1, dotp2), Single)

        '周期計算
        Dim wtmp_ang3 As Single
        Dim wtmp_ang4 As Single

        '---------------------------------
        wtmp_ang3 = tmp_ang2 - tmp_ang1

        ' Sweep from the first to the second angle is kept in [0, 2π); for example -π/4 - (-3π/4)
        ' = π/2, while 3π/4 minus -3π/4 wraps to... no, -3π/4 - 3π/4 = -3π/2 becomes π/2.
        If wtmp_ang3 < 0 Then
            wtmp_ang3 = wtmp_ang3 + (2 * Math.PI)
        End If
        '---------------------------------
        wtmp_ang4 = fiy - tmp_ang2

        ' Sweep from the second to the third angle is wrapped the same way, so the arc always runs
        ' the same rotational direction through all three points.
        If wtmp_ang4 < 0 Then
            wtmp_ang4 = wtmp_ang4 + (2 * Math.PI)
        End If

        '１周期の長さの算出
        Dim shu_len1 As Single
        Dim shu_len2 As Single

        ' Arc lengths are radius times sweep; 7.07 · π/2 ≈ 11.1 for each half in the example.
        shu_len1 = ar * wtmp_ang3
        shu_len2 = ar * wtmp_ang4

        Dim PosiA As Vector3
        Dim PosiB As Vector3
        Dim PosiC As Vector3

        PosiA.X = jp(0).X
        PosiA.Y = jp(0).Y
        PosiA.Z = jp(0).Z
        PosiB.X = jp(1).X
        PosiB.Y = jp(1).Y
        PosiB.Z = jp(1).Z
        PosiC.X = jp(2).X
        PosiC.Y = jp(2).Y
        PosiC.Z = jp(2).Z


        Dim v As frmAutoJobWindow.Positf
        ' n is the unit vector from the first to the second point, which is the plane's X axis.
        v.nx = (PosiB.X - PosiA.X) / point3(0)
        v.ny = (PosiB.Y - PosiA.Y) / point3(0)
        v.nz = (PosiB.Z - PosiA.Z) / point3(0)

        ' Since third - first = B.X·n + B.Y·o by construction, o is solved as the unit direction
        ' of the plane's Y axis.
        v.ox = -(PosiA.X - PosiC.X + B.X * v.nx) / B.Y
        v.oy = -(PosiA.Y - PosiC.Y + B.X * v.ny) / B.Y
        v.oz = -(PosiA.Z - PosiC.Z + B.X * v.nz) / B.Y

        ' a = n × o completes the frame stored in arc.mat, which maps planar arc coordinates into
        ' 3D.
        v.ax = v.ny * v.oz - v.nz * v.oy
        v.ay = v.nz * v.ox - v.nx * v.oz
        v.az = v.nx * v.oy - v.ny * v.ox

        '-------------------------------------------------------------------------
        m_MovPara.lPos(0, 0) = vpos_PU(0, 0)

        ' Pose elements 1 to 6 are scaled by 100000; elements 7 to 17 are stored as plain integers
        ' without scaling.
        For alt = 0 To 2
            m_MovPara.lPos(alt, 0) = vpos_PU(alt, 0)

            For i = 1 To 6
                m_MovPara.lPos(alt, i) = CType((CType(vpos_PU(alt, i), Double) * CType(100000, Double)), Integer)
            Next i
            For i = 7 To 17
                m_MovPara.lPos(alt, i) = (CType(vpos_PU(alt, i), Integer))
            Next i
        Next alt

        With g_RobotKinematic(g_RobotGroup, 0)
            For alt = 0 To 2
                ' Each point is converted with its own torch values, set through setTorch before
                ' cbtop; a failure aborts the arc.
                .sp = vpos_PU(alt, 0)
                .x = vpos_PU(alt, 1) / 1000
                .y = vpos_PU(alt, 2) / 1000
                .z = vpos_PU(alt, 3) / 1000
                .a = CDbl(vpos_PU(alt, 4))
                .b = CDbl(vpos_PU(alt, 5))
                .c = CDbl(vpos_PU(alt, 6))
                frmAutoJobWindow.Instance.setTorch(vpos_PU(alt, 16), vpos_PU(alt, 17))
                If .cbtop(True) Then
                    For i = 0 To 5
                        m_MovPara.lAng(alt, i + 1) = .angle(i) * 100000
                    Next i
                Else
                    Dim wstr As String = Utility.GetResStr("APstr02029")    '逆変換失敗
                    Throw New Exception(wstr)
                End If
            Next alt
        End With

        Dim longAng(1, 15) As Integer
        Dim longPos(1, 6) As Integer

        For alt = 0 To 2
            For i = 7 To POS_CNT
                ' External axes are scaled like in preMovLine, and the third point becomes the end
                ' position.
                m_MovPara.lAng(alt, i) = CType(CType(vpos_PU(alt, i), Double) * 100000, Integer)
            Next i
        Next alt

        '終了角度の設定
        For i = 1 To POS_CNT
            m_MovPara.lEndAng(i) = m_MovPara.lAng(2, i)
        Next i

        For alt = 0 To 1
            '移動距離を求める
            For i = 1 To 15
                ' Index 0 of the differences covers first-to-second and index 1 covers
                ' second-to-third.
                longAng(alt, i) = (m_MovPara.lAng(alt + 1, i) - m_MovPara.lAng(alt, i))
            Next i
            For i = 1 To 6
                longPos(alt, i) = (m_MovPara.lPos(alt + 1, i) - m_MovPara.lPos(alt, i))
            Next i
        Next alt

        Dim nPLay As Integer
        If m_MovPara.weld.pathNum = 0 Then
            nPLay = 1
        Else
            nPLay = m_MovPara.weld.pathNum
        End If

        Dim deg As Double
        deg = GetRate(speed)

        Dim t(1, 15) As Single
        Dim t2(1) As Single

        ' The time for each half is its arc length divided by the GetRate value.
        t(0, 0) = (shu_len1 / deg)
        t(1, 0) = (shu_len2 / deg)

        Dim speed_Alt As Single
        For j = 7 To POS_CNT
            ' For each external axis, the time it needs at its maximum speed is its scaled travel
            ' divided by MaxSpeed·100000.
            speed_Alt = CType(g_RegData.MaxSpeed(j) * 100000.0, Single)
            t(0, j) = Math.Abs(longAng(0, j)) / speed_Alt
            t(1, j) = Math.Abs(longAng(1, j)) / speed_Alt
        Next j
        '速度チェック
        For AryCnt = 7 To POS_CNT
            ' An arc half shorter than any axis's minimum time aborts with an exception.
            If t(0, 0) < t(0, AryCnt) Or t(1, 0) < t(1, AryCnt) Then
                Dim wstr As String = Utility.GetResStr("APstr02032")
                Throw New Exception(wstr)
            End If
        Next AryCnt

        t2(0) = t(0, 0)   '１パスの積算が１パスの長さとなる
        t2(1) = t(1, 0)

        '組数係数計算
        Dim nKuumiSu(1) As Integer
        For alt = 0 To 1
            ' Each half gets its own step count with the same formula and floor of 1 as
            ' preMovLine.
            nKuumiSu(alt) = CType((t2(alt) * 200.0) + 0.99999, Integer)
            If nKuumiSu(alt) = 0 Then
                nKuumiSu(alt) = 1
            End If
        Next alt

        For alt = 0 To 1
            For i = 1 To POS_CNT
                ' Per-step angle increments per half use the same ±1 minimum rule as the line
                ' move.
                m_MovPara.addAng(alt, i) = longAng(alt, i) / nKuumiSu(alt)
                If (longAng(alt, i) <> 0) And (m_MovPara.addAng(alt, i) = 0) Then
                    If longAng(alt, i) > 0 Then
                        m_MovPara.addAng(alt, i) = 1
                    Else
                        m_MovPara.addAng(alt, i) = -1
                    End If
                End If
            Next i

            For i = 4 To 6
                longPos(alt, i) = (m_MovPara.lPos(alt + 1, i) - m_MovPara.lPos(alt, i))
                ' Rotation differences are wrapped at 18000000 / 36000000 as in preMovLine before
                ' being divided into steps.
                If Math.Abs(longPos(alt, i)) >= 18000000 Then
                    If longPos(alt, i) >= 0 Then
                        longPos(alt, i) = longPos(alt, i) - 36000000
                    ElseIf longPos(alt, i) < 0 Then
                        longPos(alt, i) = longPos(alt, i) + 36000000
                    End If
                End If
                m_MovPara.addPos(alt, i) = longPos(alt, i) / nKuumiSu(alt)
            Next i
        Next alt

        ' Counts add up: halves of 101 and 51 steps at p_MovRate 2 give 202 for lMidCount(0) and
        ' 304 for lMidCount(1) and lEndCount.
        m_MovPara.lMidCount(0) = nKuumiSu(0) * frmAutoJobWindow.Instance.p_MovRate
        m_MovPara.lMidCount(1) = m_MovPara.lMidCount(0) + nKuumiSu(1) * frmAutoJobWindow.Instance.p_MovRate
        m_MovPara.lEndCount = m_MovPara.lMidCount(1)
        m_MovPara.lNowCount = 0   '移動カウントクリア

        ' Same handover of g_RobotPosition into the form's indexed positions as in preMovLine.
        For alt = 1 To 6
            frmAutoJobWindow.Instance(alt) = g_RobotPosition(g_RobotGroup, alt - 1)    '現在位置に補間終了位置を淳入する
        Next alt

        '-------------------------------------------------------------------------

        m_MovPara.weld.arc.firstPos = jp(0)

        ' Start angles for the first point, second point and third point, used by actWeaveCmp with
        ' the per-step sweep below.
        m_MovPara.weld.arc.settingAng(0) = tmp_ang1
        m_MovPara.weld.arc.settingAng(1) = tmp_ang2
        m_MovPara.weld.arc.settingAng(2) = fiy
        m_MovPara.weld.arc.radius = ar
        m_MovPara.weld.arc.centerPos = center_pos
        m_MovPara.weld.arc.mat = v
        ' Per-step angle increments are each half's sweep divided by its step count.
        m_MovPara.weld.arc.addAng(0) = wtmp_ang3 / nKuumiSu(0)
        m_MovPara.weld.arc.addAng(1) = wtmp_ang4 / nKuumiSu(1)

        ' The torch is reset to the first point's values after the loop left it on the third.
        frmAutoJobWindow.Instance.setTorch(vpos_PU(0, 16), vpos_PU(0, 17))

        ' A half shorter than one microsecond sets InstTypeID to 0.
        If t2(0) < (1 / 1000000.0) Or t2(1) < (1 / 1000000.0) Then
            m_MovPara.InstTypeID = 0
        End If

        m_MovPara.weld.bDoWeav = m_WeldCond.weaveFlg

    End Sub
    'end of preMoveWeldArc()

    Public Sub actWeaveCmp()
        ' Works on the form's current parameters and writes them back at the end, so it can run
        ' once per interpolation step.
        m_MovPara = frmAutoJobWindow.Instance.p_MovePara
        m_MovPara.weav.addAng = 2 * Math.PI * m_WeldCond.frq * 5 / 1000

        Dim l_Oxi As Vector3
        Dim Pnt As Single
        Dim center2 As Vector3
        Dim r_Oxi As Vector3
        Dim r_Origin As Vector3

        Dim Circuate As Integer

        ' Counts up to lMidCount(0) use the first half and counts up to lMidCount(1) use the
        ' second; beyond that neither branch matches and Circuate keeps its initial 0.
        If m_MovPara.lNowCount <= m_MovPara.lMidCount(0) Then
            Circuate = 0
        ElseIf m_MovPara.lNowCount <= m_MovPara.lMidCount(1) Then
            Circuate = 1
        End If

        Select Case Circuate
            Case 0
                ' Current arc angle is the half's start angle plus its per-step increment times
                ' moveRatio.
                Pnt = (m_MovPara.weld.arc.settingAng(0) + (m_MovPara.weld.arc.addAng(Circuate) * m_MovPara.moveRatio))
            Case 1
                Pnt = (m_MovPara.weld.arc.settingAng(1) + (m_MovPara.weld.arc.addAng(Circuate) * m_MovPara.moveRatio))
        End Select

        ' The point on the circle is rebuilt in the arc plane, always with Z = 0.
        center2.X = (Math.Cos(Pnt) * (m_MovPara.weld.arc.radius)) + (m_MovPara.weld.arc.centerPos.X)
        center2.Y = (Math.Sin(Pnt) * (m_MovPara.weld.arc.radius)) + (m_MovPara.weld.arc.centerPos.Y)
        center2.Z = 0

        ' The vector from the center to the point is the planar radius (r·cosθ, r·sinθ, 0).
        r_Origin.X = center2.X - m_MovPara.weld.arc.centerPos.X
        r_Origin.Y = center2.Y - m_MovPara.weld.arc.centerPos.Y
        r_Origin.Z = center2.Z - m_MovPara.weld.arc.centerPos.Z

        r_Oxi.X = 0
        r_Oxi.Y = 0
        r_Oxi.Z = 1

        ' Crossing +Z with that radius gives the planar tangent; for a radius of (3, 4, 0) it is
        ' (-4, 3, 0).
        l_Oxi.X = r_Oxi.Y * r_Origin.Z - r_Oxi.Z * r_Origin.Y
        l_Oxi.Y = r_Oxi.Z * r_Origin.X - r_Oxi.X * r_Origin.Z
        l_Oxi.Z = r_Oxi.X * r_Origin.Y - r_Oxi.Y * r_Origin.X

        ' The tangent is passed to zmulmv together with the arc frame built in preMovArc.
        l_Oxi = frmAutoJobWindow.Instance.zmulmv(m_MovPara.weld.arc.mat, l_Oxi)

        ' In a synchronised frame the tangent is scaled by 1000, rotated from local to robot
        ' coordinates and scaled back.
        If Not m_PosiFramNo = -1 Then

            Dim fpos9(2) As Single
            Dim ydist(2) As Single
            fpos9(0) = l_Oxi.X * 1000
            fpos9(1) = l_Oxi.Y * 1000
            fpos9(2) = l_Oxi.Z * 1000
            Call frmView.Instance.RotVecLocalToRobot(m_PosiFramNo, fpos9, ydist)

            l_Oxi.X = ydist(0) / 1000
            l_Oxi.Y = ydist(1) / 1000
            l_Oxi.Z = ydist(2) / 1000
        End If

        ' The weave frame must be rebuilt before WeaveCmp, which reads its ox and oy to choose the
        ' amplitude side.
        m_MovPara.weav.mat = frmAutoJobWindow.Instance.calMatWeave(l_Oxi)

        WeaveCmp()

        frmAutoJobWindow.Instance.p_MovePara = m_MovPara
    End Sub

    ''' <summary>
    ''' Zeroes every shift value, including the arc and line values, and publishes the result to the
    ''' form at once.
    ''' </summary>
    Public Sub ClrToolShift()
        m_shiftPara.type = 0
        m_shiftPara.w_WeldHS = 0
        m_shiftPara.w_WeldYY = 0
        m_shiftPara.w_WeldVS = 0
        m_shiftPara.w_CasFwd = 0
        m_shiftPara.w_CasBak = 0
        m_shiftPara.w_ArcFwd = 0
        m_shiftPara.w_ArcHor = 0
        m_shiftPara.w_ArcVer = 0
        m_shiftPara.w_TchInc = 0
        m_shiftPara.w_TchAdv = 0

        frmAutoJobWindow.Instance.p_shiftPara = m_shiftPara

    End Sub

    ''' <summary>
    ''' Offsets are read from the job's Offset attributes after a full clear. A Kind above 1
    ''' publishes the type alone, with all offsets left at zero.
    ''' </summary>
    Public Sub SetCmdToolShft(ByVal jobNo As Integer, ByVal stepNo As Integer)
        Dim jobIdx As Integer = g_XmlIO.GetJobIndexByNumber(jobNo)

        ClrToolShift()
        m_shiftPara.type = g_XmlIO.GetTypeAttribute(jobIdx, stepNo, "Offset", "Kind")
        If m_shiftPara.type > 1 Then
            frmAutoJobWindow.Instance.p_shiftPara = m_shiftPara
            Exit Sub
        End If

        m_shiftPara.w_WeldHS = g_XmlIO.GetTypeAttribute(jobIdx, stepNo, "Offset", "X")
        m_shiftPara.w_WeldYY = g_XmlIO.GetTypeAttribute(jobIdx, stepNo, "Offset", "Y")
        m_shiftPara.w_WeldVS = g_XmlIO.GetTypeAttribute(jobIdx, stepNo, "Offset", "Z")
        m_shiftPara.w_TchInc = g_XmlIO.GetTypeAttribute(jobIdx, stepNo, "Offset", "B")

        frmAutoJobWindow.Instance.p_shiftPara = m_shiftPara

    End Sub

    ''' <summary>
    ''' Sets the weld speed from the instruction's Spd attribute and turns the weld flag on, so
    ''' GetRate uses that speed from then on.
    ''' </summary>
    Public Sub SetCmdWeld(ByVal jobNo As Integer, ByVal stepNo As Integer)
        Dim jobIdx As Integer = g_XmlIO.GetJobIndexByNumber(jobNo)
        Dim instName As String = g_XmlIO.GetInstTypeName(jobIdx, stepNo)
        m_WeldCond.speed = g_XmlIO.GetTypeAttribute(jobIdx, stepNo, instName, "Spd")
        m_WeldCond.weldFlg = True               '溶接フラグ設定
    End Sub

    ''' <summary>
    ''' A gap-type instruction turns weaving on with all weave values zero. Other instructions load
    ''' inc, rot, amp and freq, and the flag is set regardless of frequency.
    ''' </summary>
    Public Sub SetCmdWeave(ByVal jobNo As Integer, ByVal stepNo As Integer)
        Dim jobIdx As Integer = g_XmlIO.GetJobIndexByNumber(jobNo)
        Dim instName As String = g_XmlIO.GetInstTypeName(jobIdx, stepNo)
        If instName = g_ITbl.mc_TypeGap Then
            m_WeldCond.weaveFlg = True          'ウィービングフラグ設定
            m_WeldCond.inc = 0
            m_WeldCond.rot = 0
            m_WeldCond.amp = 0
            m_WeldCond.frq = 0
            Exit Sub
        End If

        m_WeldCond.inc = g_XmlIO.GetTypeAttribute(jobIdx, stepNo, instName, "inc")
        m_WeldCond.rot = g_XmlIO.GetTypeAttribute(jobIdx, stepNo, instName, "rot")
        m_WeldCond.amp = g_XmlIO.GetTypeAttribute(jobIdx, stepNo, instName, "amp")
        m_WeldCond.frq = g_XmlIO.GetTypeAttribute(jobIdx, stepNo, instName, "freq")
        m_WeldCond.weaveFlg = True          'ウィービングフラグ設定
    End Sub

    ''' <summary>
    ''' A start instruction looks up a frame from its AxisTree and returns False if none is
    ''' assigned; any other instruction clears the frame and returns True.
    ''' </summary>
    Public Function SetCmdSyncPosi(ByVal jobNo As Integer, ByVal stepNo As Integer) As Boolean
        Dim rtn As Boolean = True

        Dim jobIdx As Integer = g_XmlIO.GetJobIndexByNumber(jobNo)
        Dim instName As String = g_XmlIO.GetInstTypeName(jobIdx, stepNo)

        If instName = g_ITbl.m_SyncPosi.mc_TypeNameStart Then

            Dim AxisTree As String = g_XmlIO.GetTypeAttribute(jobIdx, stepNo, instName, "AxisTree")
            ' checkPosi only ever assigns m_PosiFramNo, so the test that follows depends on what
            ' the value was before the call.
            checkPosi(AxisTree)
            If m_PosiFramNo = -1 Then
                rtn = False
            End If
        Else
            m_PosiFramNo = -1
            rtn = True
        End If

        Return rtn

    End Function


    ''' <summary>
    ''' Maps an axis text to a frame through g_PartsInfo. One letter picks that part's frame; two
    ''' letters pick the first part's frame only when its mount is greater than the second's.
    ''' </summary>
    Private Sub checkPosi(ByVal tree As String)
        '軸書式の解析
        Dim partsTree As String = tree
        Dim partsAbbr(1) As Integer
        Dim i As Integer

        ' Dots are removed first, so "U.V" becomes "UV"; more than two letters leaves the frame
        ' unchanged.
        partsTree = partsTree.Replace(".", "")
        If partsTree.Length > 2 Then Exit Sub
        partsAbbr(0) = -1
        partsAbbr(1) = -1
        '------------------------------------------------------------------------------------------------------
        'アーム構造の登録
        '------------------------------------------------------------------------------------------------------
        For i = 0 To partsTree.Length - 1
            If partsTree.Substring(i, 1) = "U" Then
                ' U looks up axis 10 and V looks up axis 11; other letters leave their slot at -1,
                ' which makes the method exit below.
                partsAbbr(i) = PartsInex(10)
            End If
            If partsTree.Substring(i, 1) = "V" Then
                partsAbbr(i) = PartsInex(11)
            End If
        Next i

        'パーツによるフレーム判断
        If partsTree.Length = 1 Then
            ' An unresolved part leaves the frame unchanged.
            If partsAbbr(0) = -1 Then Exit Sub
            m_PosiFramNo = g_PartsInfo(partsAbbr(0)).pframeNo
        Else
            If partsAbbr(0) = -1 Or partsAbbr(1) = -1 Then Exit Sub
            ' When the first part's mount is not greater than the second's, the frame is left
            ' unchanged.
            If g_PartsInfo(partsAbbr(0)).mount <= g_PartsInfo(partsAbbr(1)).mount Then Exit Sub
            m_PosiFramNo = g_PartsInfo(partsAbbr(0)).pframeNo
        End If

    End Sub

    ''' <summary>
    ''' Linear search returning the first g_PartsInfo index whose axis matches, or -1 when none
    ''' does.
    ''' </summary>
    Private Function PartsInex(ByVal axis As Integer) As Integer
        Dim i As Integer
        Dim ret As Integer = -1

        For i = 0 To UBound(g_PartsInfo)
            If g_PartsInfo(i).axis = axis Then
                Return i
            End If
        Next


        Return ret

    End Function


    ''' <summary>
    ''' 秒動作用の移動パラメータ設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetmoveParam()
        ' Pulls the form's parameters into the working copy, despite the name.
        m_MovPara = frmAutoJobWindow.Instance.p_MovePara
    End Sub

    ''' <summary>
    ''' 秒動作用の移動パラメータ設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetmoveParam()
        ' Pushes the working copy to the form; the direction is the reverse of SetmoveParam.
        frmAutoJobWindow.Instance.p_MovePara = m_MovPara
    End Sub

    ''' <summary>
    ''' Written at the end of every non-paused preLoopWeldM2 call and read back when the window
    ''' restarts from a pause.
    ''' </summary>
    Public Structure PAUSEINFO
        Dim index As Integer '一時停止時の溶接工程インデックス
        Dim layer As Integer '一時停止時のパス数
    End Structure

    ''' <summary>
    ''' Wraps one pose as strings: element 0 is the posture byte, 1 to 6 are the pose, and the rest
    ''' are the extra axes and torch values.
    ''' </summary>
    Public Structure POSDATA
        Dim strPos() As String
    End Structure

    '-------------------------------------------------------------
    ' アーク溶接およびアニールの設定範囲
    '   APPROACH_INST,ARC_START_INST,ARC_POINT1-4,ARC_CIRCLEの
    '   アーク条件
    '-------------------------------------------------------------
    Public Structure WELDCOND
        ''' <summary>
        ''' weldFlg selects the weld speed in GetRate, and weaveFlg gates WeaveCmp; ClrWeldCond
        ''' resets all of these fields together.
        ''' </summary>
        Dim weldFlg As Boolean  '溶接フラグ
        Dim weaveFlg As Boolean      'ウィービングフラグ
        Dim speed As Double     '溶接スピード
        Dim frq As Double       '振動数
        Dim amp As Double       '振幅
        Dim inc As Double       '振幅角度 [°]
        Dim rot As Double       '回転角度 [°]
    End Structure

End Class
