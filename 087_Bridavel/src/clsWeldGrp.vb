''' <summary>
''' Parses the labelled lines of a weld block into per-layer weld command arrays, condition values
''' and teach-point lists. A start label (#SWeld# or #SWeld2#) resets all state and chooses the
''' mode. Then "%" lines advance the layer, "$" lines store condition cells or register values, and
''' SetCmdData fills the working array m_Weld for the current layer. At each later layer line and at
''' the end label, ChkCmd requires the five flagged commands before m_Weld is appended to
''' m_WeldList. The #SWeld2# mode sizes arrays differently, maps cells directly and records teach
''' data for layer 1 through SetTeachData_M2.
''' </summary>
Public Class clsWeldGrp
    Public Const M_WELD_START As Integer = 1
    Public Const M_WELD_END As Integer = 2
    Public Const S_WELD_START As String = "#SWeld#"
    Public Const S_WELD_END As String = "#EWeld#"
    Public Const S_WELD_START_M2 As String = "#SWeld2#"
    Public Const S_WELD_END_M2 As String = "#EWeld2#"
    Public Const S_BEVEL = 101          'ｽﾞﾚ量(前後)
    Public Const START_REG As Integer = 101
    Public Const END_REG As Integer = 110
    Public Const LABEL_ERR As Integer = -1
    Public Const REG_ERR As Integer = -2
    Public Const LAYER_ERR As Integer = -3
    Public Const MU_CMD_ERR As Integer = -4
    Public Const MOVE_TYPE_POS As Integer = 35
    Private Const CMD_CHK_CNT As Integer = 4

    ''' <summary>
    ''' Stays 0 until the first "%" line is read, and layers must then arrive as 1, 2, 3 in order.
    ''' </summary>
    Private m_PassCnt As Integer        'ﾊﾟｽ数(1～の数値が入る)
    ''' <summary>
    ''' Has one more element than mc_tblcont because ReDim takes an upper bound. In normal mode it
    ''' is indexed through m_SetPos; in mode 2 it is indexed by cell minus one.
    ''' </summary>
    Private m_WeldGrp() As String       '溶接条件格納配列
    Private m_PointList As List(Of String) '教示ﾃﾞｰﾀを格納するList
    ''' <summary>
    ''' Counts registers accepted in normal mode, so the next "$" register must equal START_REG plus
    ''' this count.
    ''' </summary>
    Private m_PointCnt As Integer        '教示点数
    ''' <summary>
    ''' Receives one m_Weld array per completed layer, added by reference.
    ''' </summary>
    Private m_WeldList As List(Of String())     '溶接指令ﾘｽﾄ作業用
    ''' <summary>
    ''' In normal mode it has TBLCNT + 2 elements, and the last element holds the pass number.
    ''' </summary>
    Private m_Weld() As String          '溶接指令作業用
    ''' <summary>
    ''' Elements 0 to 4 record ToolShift, WeldCond, WeldEnd, Weave and Sensor; ChkCmd requires all
    ''' five.
    ''' </summary>
    Private m_CmdFlg() As Boolean       '処理したCMDを記憶
    Private m_WeldGrpFlg() As Boolean   '処理した溶接条件を記憶
    Private m_ErrNo As Integer          'エラー番号
    ''' <summary>
    ''' Set only by a #SWeld2# start label; it changes array sizes, cell mapping and whether the
    ''' pass number is written.
    ''' </summary>
    Private m_Weld2Flg As Boolean

    Public m_TeachData As List(Of TEACH_DATA)

    Public Structure TEACH_DATA
        Dim cmdNo As Integer
        Dim type As Integer
        Dim weld As Boolean
        Dim regNo As Integer
        Dim pos As String()
    End Structure


    'タブレットにて取り出す溶接条件を格納する設定位置一覧
    'SET_PRMより抜粋
    '2        -76    PWM条件_ｵﾌｾｯﾄ信号
    '30        63    電流
    '31        64    遅れ電流
    '35        68    速度
    '㎜/s
    '37        70    ﾄｰﾁの傾き
    'deg
    '38        71    ﾄｰﾁの方向
    'deg
    '39        72    ｱｰｸ力
    'deg
    '42        75    PWM条件_起動信号
    '3         -75    電圧_電圧電源
    '4         -74    電圧_周波数
    '12        -66    電圧_幅
    '13        -65    電圧_ﾘｾｯﾄ信号
    '16        -62    電圧_FF
    '32        65    電圧_電源(低ﾜｲﾔ)
    '33        66    電圧_周波数(低ﾜｲﾔ)
    '34        67    立上り電流
    '立上り時間
    'Sec
    '40        73    立下り電流
    '立下り時間
    'Sec
    '41        74    AMP
    'm/min
    '48        81    PWM条件_一定電流
    '49        82    ﾘｾｯﾄ遅延信号時間
    'Sec
    '50        83    PWM条件_立上り電流
    '51        84    PWM条件_立下り電流
    Public Shared m_SetPos() As Integer = {2, 30, 31, 35, 37, 38, 39, 42, 3, 4, 12, 13, 16, 32, 33, 34, 40, 41, 48, 49, 50, 51}

    Public ReadOnly Property GetPointCnt() As Integer
        Get
            Return m_PointCnt
        End Get
    End Property

    Public ReadOnly Property GetWeldGrp() As String()
        Get
            ' Returns the internal array itself, so a later ClearData also empties what the caller
            ' holds.
            Return m_WeldGrp
        End Get
    End Property

    Public ReadOnly Property GetPointList() As List(Of String)
        Get
            Return m_PointList
        End Get
    End Property

    Public ReadOnly Property GetWeldList() As List(Of String())
        Get
            Return m_WeldList
        End Get
    End Property

    Public ReadOnly Property GetErrNo() As Integer
        Get
            Return m_ErrNo
        End Get
    End Property

    Public ReadOnly Property GetWeldGrpFlg() As Boolean()
        Get
            Return m_WeldGrpFlg
        End Get
    End Property


    Public ReadOnly Property GetWeld2() As Boolean
        Get
            Return m_Weld2Flg
        End Get
    End Property

    Public ReadOnly Property GetTeachData() As List(Of TEACH_DATA)
        Get
            Return m_TeachData
        End Get
    End Property

#Region "初期処理"
    Public Sub New()
        ' Both arrays get mc_tblcont + 1 elements, so m_SetPos targets such as 35 and 51 need
        ' mc_tblcont to be at least 51.
        ReDim m_WeldGrp(mdlGlobal.g_DbList.mc_tblcont)          '溶接条件格納配列を配列分初期化
        ReDim m_WeldGrpFlg(mdlGlobal.g_DbList.mc_tblcont)       '処理した溶接条件記憶配列を配列分初期化

        m_PointList = New List(Of String)
        m_WeldList = New List(Of String())
        ' The element at TBLCNT + 1 is the extra slot where SetCmdData writes the pass number.
        ReDim m_Weld(g_StdPrm.TBLCNT + 1) ' + (溶接以外の候補位置)
        ' An upper bound of 4 gives five flags, matching the loops from 0 to CMD_CHK_CNT.
        ReDim m_CmdFlg(4)  'CommnadCntより

        m_TeachData = New List(Of TEACH_DATA)
    End Sub
#End Region

    '------------------------------------------------------------------------------------
    '	機能：ラベルチェック処理(溶接情報ラインかチェック)
    '　引数：(I) label	：ﾌｧｲﾙデータ(１行データ)
    '　戻値：0            	：正常終了
    '      ：M_WELD_START	： #SWeld#発見
    '　　　：M_WELD_END	： #EWeld#発見
    '      ：LABEL_ERR	：ラベル異常
    '      ：REG_ERR        ：教示ﾃﾞｰﾀ順番異常
    '      ：LAYER_ERR        ：ﾊﾟｽ数の順番異常
    '------------------------------------------------------------------------------------
    Public Function ChkLabel(ByVal label As String) As Integer
        ' Returns M_WELD_START or M_WELD_END for block labels, 0 for an accepted "$" or "%" line,
        ' and otherwise LABEL_ERR. The specific cause (LAYER_ERR, REG_ERR, MU_CMD_ERR) is left in
        ' m_ErrNo.
        Dim Ret As Integer
        Dim bRet As Boolean

        Ret = ChkStart(label)                   'スタートor終了">"ラインか？ 
        If Ret <> 0 Then
            Return Ret
        End If
        bRet = ChkWeldInfo(label)               '溶接情報(>○○← □□)ラインか？
        Ret = 0
        If bRet = False Then
            Ret = LABEL_ERR                    'ラベルエラー
        End If
        Return Ret
    End Function

    '------------------------------------------------------------------------------------
    '	機能：指令データ生成
    '　引数：(I) cmdNo		：CMND_NO
    '      ：(I) cmdData     ：cmdNoのデータ
    '　戻値：
    '------------------------------------------------------------------------------------
    Public Sub SetCmdData(ByVal cmdNo As Integer, ByVal cmdData() As String)
        Dim dVal As Double

        ' LineShift and Stop have their own handlers; the other known commands are copied by
        ' SetAny. Wait is stored without setting a flag, so ChkCmd does not require it, and an
        ' unknown cmdNo is ignored.
        Select Case cmdNo
            Case g_ITbl.mc_LineShift
                SetLine(cmdData)
            Case g_ITbl.mc_ToolShift
                SetAny(cmdNo, cmdData)
                m_CmdFlg(0) = True
            Case g_ITbl.mc_WeldCond
                SetAny(cmdNo, cmdData)
                m_CmdFlg(1) = True
            Case g_ITbl.mc_WeldEnd
                SetAny(cmdNo, cmdData)
                m_CmdFlg(2) = True
            Case g_ITbl.mc_CmdStop
                SetStop()
            Case g_ITbl.mc_CmdWait
                SetAny(cmdNo, cmdData)
            Case g_ITbl.mc_CmdWeave
                SetAny(cmdNo, cmdData)
                m_CmdFlg(3) = True
            Case g_ITbl.mc_CmdSensor
                SetAny(cmdNo, cmdData)
                m_CmdFlg(4) = True
            Case Else
        End Select
        ' In normal mode the pass number is rewritten after every command, so on layer 2 the last
        ' slot reads "2". Mode 2 arrays have no such slot.
        If m_Weld2Flg = True Then Exit Sub
        m_Weld(g_StdPrm.TBLCNT + 1) = CStr(m_PassCnt)
    End Sub

    Public Function ChkMoveType() As Boolean
        ' Index 35 is where normal mode stores "$" cell 4 (m_SetPos(3) = 35).
        If m_WeldGrp(MOVE_TYPE_POS) = "C" Or m_WeldGrp(MOVE_TYPE_POS) = "L" Then Return True

        Return False
    End Function

    '------------------------------------------------------------------------------------
    '	機能：ラベルチェック処理(">"ラインかチェック)
    '　引数：(I) label	：ﾌｧｲﾙデータ(１行データ)
    '　戻値：0            ：正常終了
    '      ：M_WELD_START	： #SWeld#発見
    '　　　：M_WELD_END	： #EWeld#発見
    '------------------------------------------------------------------------------------
    Private Function ChkStart(ByVal label As String) As Integer

        ' IndexOf returning 0 means the line begins with the marker. "#SWeld2#" differs from
        ' "#SWeld#" at its sixth character, so each marker matches only its own label.
        If label.IndexOf(S_WELD_START) = 0 Then
            '溶接スタートラインの場合 #SWeld#＞
            ReDim m_Weld(g_StdPrm.TBLCNT + 1)
            Call ClearData()
            Return M_WELD_START                         '#SWeld#発見
        ElseIf label.IndexOf(S_WELD_START_M2) = 0 Then
            '溶接スタートラインの場合 #SWeld2#＞
            ReDim m_Weld(g_StdPrm.TBLCNT_M2)
            ' ClearData sets m_Weld2Flg back to False, so the mode-2 flag must be set after it.
            Call ClearData()
            m_Weld2Flg = True
            Return M_WELD_START                         '#SWeld#発見
        ElseIf label.IndexOf(S_WELD_END) = 0 Or label.IndexOf(S_WELD_END_M2) = 0 Then
            '溶接終了ラインの場合 #EWeld#＞
            Dim ret As Boolean
            ' The end label closes the last layer the same way a following "%" line would: it
            ' checks the command flags, then appends the array.
            ret = ChkCmd()
            If ret = False Then
                Return LABEL_ERR
            End If
            m_WeldList.Add(m_Weld)
            Return M_WELD_END                           '#EWeld#発見
        Else
            Return 0
        End If
    End Function

    '------------------------------------------------------------------------------------
    '	機能：クリア
    '　引数：
    '　戻値：
    '------------------------------------------------------------------------------------
    Private Sub ClearData()
        ' Runs only at a block start and also empties m_WeldList and m_TeachData, so the previous
        ' block's results must be read before the next start label arrives.
        Dim lp As Integer

        '教示、溶接条件をクリア
        For lp = 0 To m_WeldGrp.GetLength(0) - 1
            m_WeldGrp(lp) = ""
            m_WeldGrpFlg(lp) = False
        Next
        m_PointList.Clear()
        For lp = 0 To m_Weld.GetLength(0) - 1
            m_Weld(lp) = ""
        Next
        For lp = 0 To CMD_CHK_CNT
            m_CmdFlg(lp) = False
        Next
        m_ErrNo = 0
        m_PassCnt = 0
        m_PointCnt = 0
        m_WeldList.Clear()
        m_Weld2Flg = False
        m_TeachData.Clear()
    End Sub

    Private Sub ClearWeld()
        Dim lp As Integer

        ' A new array is allocated rather than the old one being blanked, because the old
        ' reference is already stored in m_WeldList and must keep its values.
        ReDim m_Weld(g_StdPrm.TBLCNT + 1)
        If m_Weld2Flg = True Then ReDim m_Weld(g_StdPrm.TBLCNT_M2)
        For lp = 0 To m_Weld.GetLength(0) - 1
            m_Weld(lp) = ""
        Next
        ' The command flags are per layer, so each layer must supply all five required commands
        ' again.
        For lp = 0 To CMD_CHK_CNT
            m_CmdFlg(lp) = False
        Next
    End Sub

    '------------------------------------------------------------------------------------
    '	機能：ラベルチェック処理($%ｼｰﾝ条件→)
    '　引数：(I) label	：ﾌｧｲﾙデータ(１行データ)
    '　戻値：True		：$%ｼｰﾝ条件発見
    '　　　：False		：$%ｼｰﾝ条件なし
    '------------------------------------------------------------------------------------
    Private Function ChkWeldInfo(ByVal label As String) As Boolean
        Dim cell As Integer                     '$データのセル位置番号
        Dim val As String = ""

        'ｼｰﾝ条件発見(データフラグ[$]より)
        Dim bRet As Boolean = clsCommFunc.GetLabelData(label, "$", cell, val)
        If bRet = False Then
            '層データの取り出し
            bRet = clsCommFunc.GetLabelData(label, "%", cell, val)
            If bRet = False Then
                Return bRet
            End If
            '層順番チェック
            If cell <> m_PassCnt + 1 Then
                m_ErrNo = LAYER_ERR
                Return False
            End If

            '前レイヤーのコマンドチェック
            '前データが存在(後ろのLayerを見に行った)
            '1ならコマンドチェック
            If m_PassCnt <> 0 Then
                bRet = ChkCmd()
                If bRet = False Then
                    Return False
                End If
                m_WeldList.Add(m_Weld)
            End If
            Call ClearWeld()

            m_PassCnt = cell
            Return bRet
        End If

        ' Cells 1 to 100 are weld conditions; cells 101 and above are registers or mode-2 values.
        If cell > 0 And cell < 101 Then
            If m_Weld2Flg = True Then
                m_WeldGrp(cell - 1) = val
                m_WeldGrpFlg(cell - 1) = True
            Else
                ' Normal mode maps only the 22 listed cells; higher cells up to 100 are accepted
                ' and dropped. For example, cell 4 is stored at m_WeldGrp(35).
                If cell > m_SetPos.GetLength(0) Then Return True
                Dim sPos As Integer = m_SetPos(cell - 1)
                m_WeldGrp(sPos) = val
                m_WeldGrpFlg(sPos) = True
            End If
            Return True
        ElseIf cell >= 101 Then
            If m_Weld2Flg = True Then
                bRet = SetBevel_M2(cell, val)
                If bRet = False Then
                    m_ErrNo = MU_CMD_ERR
                    Return bRet
                End If
            Else
                ' Normal-mode registers are limited to 101 through 110.
                If cell > END_REG Then
                    m_ErrNo = LABEL_ERR
                    Return False
                End If
                ' Registers must be consecutive from 101: with two already accepted, only 103
                ' passes.
                If cell - START_REG <> m_PointCnt Then
                    m_ErrNo = REG_ERR
                    Return False
                End If
                m_PointCnt += 1
            End If
            ' Mode-2 values 101 to 103 are appended here too, after SetBevel_M2 has stored them.
            m_PointList.Add(val.Trim)

            Return True
        End If
        'ここに来ることはないはずだけど・・
        Return True
    End Function

    '------------------------------------------------------------------------------------
    '	機能：行補正(001)
    '　引数：
    '　戻値：
    '------------------------------------------------------------------------------------
    Private Sub SetLine(ByVal cmdData() As String)
        Dim sVal As Double

        Double.TryParse(cmdData(0), sVal)
        ' The first LineShift goes to slot 0 and any later one to slot 1, so a third one
        ' overwrites slot 1.
        If String.IsNullOrEmpty(m_Weld(0)) = True Then
            m_Weld(0) = cmdData(0)
        Else
            m_Weld(1) = cmdData(0)
        End If
    End Sub

    '------------------------------------------------------------------------------------
    '	機能：補正(002)
    '　引数：cmdNo 制御プロセスのコマンド番号
    '　戻値：
    '------------------------------------------------------------------------------------
    Private Sub SetAny(ByVal cmdNo As Integer, ByVal cmdData() As String)
        Dim lp As Integer
        Dim pos As Integer = 0
        Dim cnt As Integer = 0

        ' Copies cnt values from cmdData starting at the mapped slot; for example, WeldCond puts
        ' cmdData(0..3) into slots 7 to 10. cmdData must have at least cnt elements.
        Call GetSetPos(cmdNo, pos, cnt)
        For lp = 0 To cnt - 1
            m_Weld(pos) = cmdData(lp)
            pos += 1
        Next
    End Sub

    '------------------------------------------------------------------------------------
    '	機能：電流・電圧送出(041)
    '　引数：
    '　戻値：
    '------------------------------------------------------------------------------------
    Private Sub SetStop()
        Dim pos As Integer = 0
        Dim cnt As Integer = 0

        'mc_CmdStopはLengthとして無効値のため直接処理
        Call GetSetPos(g_ITbl.mc_CmdStop, pos, cnt)
        m_Weld(pos) = "1"
    End Sub

    ''' <summary>
    ''' Slot layout: 0-1 line shift, 2-6 tool shift, 7-10 weld condition, 11-14 weave, 15-18 sensor,
    ''' 19-21 weld end, 22 wait, 23 stop. An unmapped cmdNo returns 0 and 0, so nothing is copied.
    ''' </summary>
    Private Sub GetSetPos(ByVal cmdNo As Integer, ByRef start As Integer, ByRef cnt As Integer)
        start = 0
        cnt = 0
        Select Case cmdNo
            Case g_ITbl.mc_LineShift
                start = 0
                cnt = 0
            Case g_ITbl.mc_ToolShift
                start = 2
                cnt = 5
            Case g_ITbl.mc_WeldCond
                start = 7
                cnt = 4
            Case g_ITbl.mc_CmdWeave
                start = 11
                cnt = 4
            Case g_ITbl.mc_CmdSensor
                start = 15
                cnt = 4
            Case g_ITbl.mc_WeldEnd
                start = 19
                cnt = 3
            Case g_ITbl.mc_CmdWait
                start = 22
                cnt = 1
            Case g_ITbl.mc_CmdStop
                start = 23
                'mc_CmdStopは無効値なので0の場合は1で処理
                cnt = 0             '本体に対しては1が有効
            Case Else
        End Select
    End Sub

    Private Function ChkCmd() As Boolean
        Dim ret As Boolean = True
        Dim lp As Integer

        ' Stops at the first missing command and records MU_CMD_ERR; it does not report which
        ' command was missing.
        For lp = 0 To CMD_CHK_CNT
            If m_CmdFlg(lp) = False Then
                m_ErrNo = MU_CMD_ERR
                ret = False
                Exit For
            End If
        Next
        Return ret
    End Function

    ''アーク溶接用にM2に対応した物

    Private Function SetBevel_M2(ByVal no As Integer, ByVal val As String) As Boolean
        Dim ret As Boolean = True

        ' Values 101, 102 and 103 go to the HEIGHT, WIDTH and WIREFEED rows; any other register
        ' returns False, which the caller turns into MU_CMD_ERR.
        Select Case no
            Case S_BEVEL
                m_Weld(g_StdPrm.HEIGHT.iRow) = val
                Exit Select
            Case S_BEVEL + 1
                m_Weld(g_StdPrm.WIDTH.iRow) = val
                Exit Select
            Case S_BEVEL + 2
                m_Weld(g_StdPrm.WIREFEED.iRow) = val
                Exit Select
            Case Else
                ret = False
        End Select

        Return ret
    End Function

    Public Sub SetTeachData_M2(ByVal cmdNo As Integer, ByVal type As Integer, ByVal cmdData() As String)
        Dim tData As TEACH_DATA

        tData = New TEACH_DATA
        ' An upper bound of 15 gives 16 slots, matching the 16 values copied from sPos to ePos,
        ' such as cmdData(2..17) for EXMOVL.
        ReDim tData.pos(15)
        Dim sPos As Integer
        Dim ePos As Integer

        ' Teach data is collected only while the first layer is being read.
        If m_PassCnt <> 1 Then Exit Sub

        Select Case cmdNo
            Case g_ITbl.mc_InstEXMOVL
            Case g_ITbl.EX_ARC2
            Case g_ITbl.EX_ARC3

            Case Else
                Exit Sub
        End Select

        sPos = -1
        ePos = -1

        tData.cmdNo = cmdNo
        tData.type = type
        tData.weld = False
        ' The weld flag is True when the SFT_HLZ slot is filled, but a filled E_CUR slot overrides
        ' it to False.
        If String.IsNullOrEmpty(m_Weld(g_StdPrm.SFT_HLZ.iRow)) = False Then
            tData.weld = True
        End If
        If String.IsNullOrEmpty(m_Weld(g_StdPrm.E_CUR.iRow)) = False Then
            tData.weld = False
        End If

        Dim len As Integer = cmdData.Length
        ' If the last element is not an integer or cmdData is shorter than ePos + 1, the exception
        ' is swallowed and no entry is added.
        Try
            ' The register number is always taken from the last element of cmdData.
            tData.regNo = CInt(cmdData(len - 1))
            ' GET_REG entries are recorded with the register only; their pos slots are left unset.
            If type = g_ITbl.GET_REG Then
                m_TeachData.Add(tData)
                Exit Sub
            End If

            Select Case cmdNo
                Case g_ITbl.mc_InstEXMOVL
                    sPos = 2
                    ePos = 17
                Case g_ITbl.EX_ARC2
                    sPos = 1
                    ePos = 16
                Case g_ITbl.EX_ARC3
                    sPos = 1
                    ePos = 16
            End Select

            Dim i As Integer = 0
            For pos As Integer = sPos To ePos
                tData.pos(i) = cmdData(pos)
                i += 1
            Next

            m_TeachData.Add(tData)
        Catch ex As Exception

        End Try
    End Sub
End Class
