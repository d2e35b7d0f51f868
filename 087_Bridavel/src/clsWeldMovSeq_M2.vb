' Turns the weld points stored for one job step into two ordered lists of MovFlow records, one for
' forward travel and one for reverse travel, and then splices command records into them.
' CrtWeldSeq drives the whole build: SetListData fills both lists with the same motion records,
' SetGroove and SetRGroove derive per-segment groove data from the forward list, SetCond wraps the
' welded span with shift, condition, weave, sensor, end, wait and stop records, and InsertGroove
' and InsertToolAdj add register and weave records when the gap option applies. The reverse list
' is reversed and its arc codes reordered before its own commands are added. JobIndex and stepNo
' must be set before CrtWeldSeq, because every attribute and weld-point read uses them.
Option Strict On
Option Explicit On

Imports Microsoft.DirectX

''' <summary>
''' Instances keep their lists between calls and CrtWeldSeq appends to them, so Clear is needed
''' before building a second sequence on the same instance.
''' </summary>
Public Class clsWeldMovSeq_M2

    ''' <summary>
    ''' One entry of a sequence, either a motion point or an inserted command: cmd holds a g_ITbl
    ''' command code and type its sub-kind, regNo, Left1 and Left2 carry register or component
    ''' numbers the command works on, value and dist carry numbers, width marks the width-setting
    ''' count record, dir holds a direction vector, and pos is the weld-point index a motion record
    ''' was read from.
    ''' </summary>
    Structure MovFlow
        Dim cmd As Integer
        Dim type As Integer
        Dim regNo As Integer
        Dim weld As Boolean
        Dim pos As Integer
        Dim dist As Double
        Dim Left1 As Integer
        Dim Left2 As Integer
        Dim value As Double
        Dim width As Boolean
        Dim dir As Vector3
    End Structure

    ''' <summary>
    ''' One welded segment between two neighbouring motion records: stReg/stCount and
    ''' endReg/endCount both receive the register numbers of the two records, stComp/endComp are
    ''' component numbers counted up from 201, and dist is the segment length from SetGrDist.
    ''' </summary>
    Structure Groove
        Dim stReg As Integer
        Dim endReg As Integer
        Dim stCount As Integer
        Dim endCount As Integer
        Dim stComp As Integer
        Dim endComp As Integer
        Dim dist As Double
    End Structure

    ''' <summary>
    ''' Forward sequence: motion records in weld-point order, with commands spliced in by SetCond
    ''' and the groove steps.
    ''' </summary>
    Private m_StdMov As List(Of MovFlow)
    ''' <summary>
    ''' Reverse sequence: starts as a copy of the forward motion records and is reversed in
    ''' CrtWeldSeq when the reverse attribute reads 0.
    ''' </summary>
    Private m_RevMov As List(Of MovFlow)
    Private m_JobIndex As Integer
    Private m_Step As Integer
    ''' <summary>
    ''' Groove data for the forward list, built by SetGroove; stays Nothing until the gap path of
    ''' CrtWeldSeq runs.
    ''' </summary>
    Private m_Groove As List(Of Groove)
    ''' <summary>
    ''' Forward groove data in reverse order with start and end swapped, used for the reverse list.
    ''' </summary>
    Private m_rGroove As List(Of Groove)

    Public Property JobIndex() As Integer
        Get
            Return m_JobIndex
        End Get
        Set(ByVal value As Integer)
            m_JobIndex = value
        End Set
    End Property

    Public Property stepNo() As Integer
        Get
            Return m_Step
        End Get
        Set(ByVal value As Integer)
            m_Step = value
        End Set
    End Property

    ''' <summary>
    ''' Counts the forward list only, including any inserted command records.
    ''' </summary>
    Public ReadOnly Property GetCnt() As Integer
        Get
            Return m_StdMov.Count
        End Get
    End Property

    ''' <summary>
    ''' Returns the live list, not a copy, so changes made by the caller show in this object; RevSeq
    ''' behaves the same for the reverse list.
    ''' </summary>
    Public ReadOnly Property StdSeq() As List(Of MovFlow)
        Get
            Return m_StdMov
        End Get
    End Property

    Public ReadOnly Property RevSeq() As List(Of MovFlow)
        Get
            Return m_RevMov
        End Get
    End Property

    Public Sub New()
        m_StdMov = New List(Of MovFlow)
        m_RevMov = New List(Of MovFlow)
    End Sub

    ''' <summary>
    ''' Empties both sequences; the groove lists are left as they are, but SetGroove and SetRGroove
    ''' replace them on the next gap build.
    ''' </summary>
    Public Sub Clear()
        m_StdMov.Clear()
        m_RevMov.Clear()
    End Sub

    ''' <summary>
    ''' type selects how much is built: 0 gives motion records only, any other value adds the
    ''' SetCond commands, and 2 with the gap attribute at 1 also adds groove and tool-direction
    ''' records. CInt throws if an attribute string is not numeric.
    ''' </summary>
    Public Sub CrtWeldSeq(ByVal type As Integer)
        Dim intOption As String
        Dim re As Integer
        Dim revFlg As Integer

        '溶接点列算出
        SetListData()

        '隙間有（1=有 0=なし）を取得
        intOption = g_XmlIO.GetInstAttribute(m_JobIndex, m_Step, g_DbList.PAT_CHK_GAP.atr)
        re = CInt(intOption)

        If Not type = 0 Then
            If type = 2 Then
                If re = 1 Then
                    '正回りで溝入力があるかどうか判定する為、SetRGroove側で処理を実行
                    SetGroove()
                    '往復動作が有る時、配列の関係上、逆回りは下記で設定しておく必要あり。
                    SetRGroove()
                End If
            End If
            '溶接条件、センサなどのコマンドをバッファに追加
            SetCond(m_StdMov)
            ' SetGroove already ran above, before SetCond inserted non-motion records, because it
            ' pairs neighbouring list entries as motion points; the groove records are spliced
            ' only now, after SetCond has placed the ToolShift and Weave records they anchor on.
            If type = 2 Then
                If re = 1 Then
                    '正回り、Groove,ToolAdj挿入
                    InsertGroove(m_Groove, m_StdMov)
                    '正回り、隙間有、ToolAdj設定時
                    InsertToolAdj(m_StdMov)
                End If
            End If
        End If

        intOption = g_XmlIO.GetInstAttribute(m_JobIndex, m_Step, g_DbList.PAT_REVERSE.atr)
        revFlg = CInt(intOption)

        ' A reverse attribute of 0 is the case that builds the reverse list; any other value
        ' leaves m_RevMov in forward order with no commands.
        If revFlg = 0 Then
            '逆走順修正
            m_RevMov.Reverse()
            '往復時残り1アークバージョン
            arcMov()
            '往復時残り1アークバージョン
            arcCmd()
            ' With type 0 the reverse list is still reversed and its arc codes fixed, but it gets
            ' no commands.
            If type = 0 Then Exit Sub
            '溶接条件、センサなどのコマンドをバッファに追加
            SetCond(m_RevMov)
            If type = 2 Then
                If re = 1 Then
                    '逆回り、Groove、ToolAdj挿入
                    InsertGroove(m_rGroove, m_RevMov)
                    '逆回り、隙間有、ToolAdj設定時
                    InsertToolAdj(m_RevMov)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Appends one record per weld point; calling it again without Clear duplicates the points.
    ''' </summary>
    Private Sub SetListData()
        Dim cnt As Integer
        Dim i As Integer

        cnt = g_XmlIO.GetWeldPathCount2(JobIndex, stepNo, g_ITbl.mc_WELD_POS)

        If cnt = 0 Then Exit Sub

        For i = 0 To cnt - 1
            SetMember(i)
        Next


    End Sub

    Private Sub SetMember(ByVal index As Integer)
        Dim flow As MovFlow
        Dim str As String
        Dim LoType As Integer
        Dim regNo As Integer
        Dim weld As Integer

        ' Fields not set here (dist, Left1, Left2, value, width, dir) keep the Structure defaults
        ' of zero, False and a zero vector, unlike ClrStruct, which sets Left1 and Left2 to -1.
        flow = New MovFlow()
        flow.cmd = -1
        flow.type = -1
        flow.weld = False
        flow.regNo = -1
        flow.pos = -1

        str = g_XmlIO.getWeldPosIndx( _
                          m_JobIndex, _
                          m_Step, _
                          index, _
                          g_ITbl.HOKAN_M2)
        Dim i As Integer = CInt(str)

        ' Interpolation code 1 maps to a linear move and 2 and 3 to the two arc commands; any
        ' other code returns before anything is added, so later points keep their own pos while
        ' list positions close up.
        Select Case i
            Case 1

                flow.cmd = g_ITbl.mc_InstEXMOVL
            Case 2

                flow.cmd = g_ITbl.EX_ARC2
            Case 3

                flow.cmd = g_ITbl.EX_ARC3
            Case Else

                Exit Sub
        End Select

        str = g_XmlIO.GetInstAttribute(m_JobIndex, m_Step, g_DbList.PAT_ICHIGET.atr)

        LoType = CInt(str)

        ' The position-source attribute is per step, so every record of the step gets the same
        ' type: 0 reads coordinates from the weld point, any other value from a register.
        If LoType = 0 Then
            flow.type = g_ITbl.GET_POS
        Else
            flow.type = g_ITbl.GET_REG
        End If

        str = g_XmlIO.getWeldPosIndx( _
                       m_JobIndex, _
                       m_Step, _
                       index, _
                       g_ITbl.REGST_M2)
        regNo = CInt(str)

        flow.regNo = regNo

        str = g_XmlIO.getWeldPosIndx( _
                      m_JobIndex, _
                      m_Step, _
                      index, _
                      g_ITbl.WELD_M2)

        weld = CInt(str)

        flow.weld = (weld <> 0)

        ' pos keeps the weld-point index, which GetPosDist and GetArcPosDist use to reread
        ' coordinates; it is not the list position.
        flow.pos = index

        ' MovFlow is a Structure, so each list receives its own copy and later edits to one list
        ' do not show in the other.
        m_StdMov.Add(flow)
        'MovFlowリストへ登録
        m_RevMov.Add(flow)


    End Sub

    ''' <summary>
    ''' After reversing, an arc that ran EX_ARC2 then EX_ARC3 reads EX_ARC3 then EX_ARC2, so each
    ''' such neighbouring pair has its codes swapped back. Example: reversed [ARC3, ARC2, MOVL]
    ''' becomes [ARC2, ARC3, MOVL]. The loop stops at Count - 2 so i + 1 stays in range, and lists
    ''' of 0 or 1 entries are left unchanged.
    ''' </summary>
    Private Sub arcMov()
        Dim i As Integer
        Dim tmp As MovFlow
        tmp = New MovFlow

        For i = 0 To m_RevMov.Count - 2
            If m_RevMov(i).cmd = g_ITbl.EX_ARC3 Then
                If m_RevMov(i + 1).cmd = g_ITbl.EX_ARC2 Then
                    ' List indexing returns a copy of the Structure, so each record is copied out,
                    ' changed and written back.
                    tmp = m_RevMov(i)
                    tmp.cmd = g_ITbl.EX_ARC2
                    m_RevMov(i) = tmp
                    tmp = m_RevMov(i + 1)
                    tmp.cmd = g_ITbl.EX_ARC3
                    m_RevMov(i + 1) = tmp
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Within the welded span of the reverse list (first to last record with weld set), shifts
    ''' every command code one record later and gives the first record a linear move, but only when
    ''' the span holds an EX_ARC2. Example: span codes [ARC2, ARC3, MOVL] become [MOVL, ARC2, ARC3],
    ''' and the last record's old code is dropped. Records outside the span are not touched.
    ''' </summary>
    Private Sub arcCmd()
        Dim i As Integer
        Dim tmp As MovFlow
        tmp = New MovFlow
        Dim catchFlg As Boolean = False
        Dim arcRng(1) As Integer
        Dim NewCmd() As Integer

        arcRng(0) = -1
        arcRng(1) = -1

        For i = 0 To m_RevMov.Count - 1
            If (arcRng(0) = -1 And m_RevMov(i).weld) Then
                arcRng(0) = i
            End If
            If m_RevMov(i).weld Then
                arcRng(1) = i
            End If
        Next

        If arcRng(0) = -1 Then Exit Sub

        For i = arcRng(0) To arcRng(1)
            If m_RevMov(i).cmd = g_ITbl.EX_ARC2 Then
                catchFlg = True
            End If
        Next

        If Not catchFlg Then Exit Sub

        ' NewCmd covers the whole list, but only span positions are filled and read.
        ReDim NewCmd(m_RevMov.Count - 1)

        NewCmd(arcRng(0)) = g_ITbl.mc_InstEXMOVL

        For i = arcRng(0) To arcRng(1) - 1
            NewCmd(i + 1) = m_RevMov(i).cmd
        Next

        For i = arcRng(0) To arcRng(1)
            tmp = m_RevMov(i)
            tmp.cmd = NewCmd(i)
            m_RevMov(i) = tmp
        Next
    End Sub

    ''' <summary>
    ''' Brackets the welded span (first to last record with weld set) with command records; a list
    ''' without any welded record is left as is. The end block is inserted first, because inserts
    ''' after arcrng(0) leave that index valid for the start block, while the opposite order would
    ''' shift arcrng(1).
    ''' </summary>
    Private Sub SetCond(ByRef flowList As List(Of MovFlow))
        Dim i As Integer
        Dim j As Integer
        Dim work As MovFlow
        work = New MovFlow
        work.cmd = -1
        work.type = -1
        work.regNo = -1
        work.weld = False
        work.pos = -1

        Dim arcrng(1) As Integer
        arcrng(0) = -1
        arcrng(1) = -1

        For i = 0 To flowList.Count - 1
            If (arcrng(0) = -1 And flowList(i).weld) Then
                arcrng(0) = i
            End If
            If flowList(i).weld Then
                arcrng(1) = i
            End If
        Next

        If arcrng(0) = -1 Then Exit Sub
        '溶接ラインシフト、溶接開始、溶接終了、溶接ラインシフト、ウェイト、ストップ挿入
        'q=0において、開始アーク時間とスタートセンサを実行する必要があるため
        'ラインシフトを先頭に行う
        Call ClrStruct(work)
        work.cmd = g_ITbl.mc_LineShift
        work.type = g_ITbl.LSFT_SECND
        ' When the last welded record ends an arc, the second line shift goes one place earlier,
        ' before the record just ahead of that EX_ARC3; otherwise it goes directly before the last
        ' welded record.
        If flowList(arcrng(1)).cmd = g_ITbl.EX_ARC3 Then
            flowList.Insert(arcrng(1) - 1, work)
        Else
            flowList.Insert(arcrng(1), work)
        End If

        ' Either insert lies at or before arcrng(1), so the last welded record now sits at
        ' arcrng(1) + 1 and j points just after it. Example: welded records at 1..3 ending in a
        ' linear move put the shift at 3 and the last welded record at 4, then WeldEnd at 5, end
        ' shift at 6, wait at 7 and stop at 8.
        j = arcrng(1) + 2

        Call ClrStruct(work)
        work.cmd = g_ITbl.mc_WeldEnd
        flowList.Insert(j, work)
        j = j + 1

        Call ClrStruct(work)
        work.cmd = g_ITbl.mc_LineShift
        work.type = g_ITbl.LSFT_END
        flowList.Insert(j, work)
        j = j + 1

        Call ClrStruct(work)
        work.cmd = g_ITbl.mc_CmdWait
        flowList.Insert(j, work)
        j = j + 1

        Call ClrStruct(work)
        work.cmd = g_ITbl.mc_CmdStop
        flowList.Insert(j, work)
        j = j + 1

        j = arcrng(0)

        '溶接ラインシフト、溶接開始
        Call ClrStruct(work)
        work.cmd = g_ITbl.mc_ToolShift
        work.type = g_ITbl.TSFRTV2
        flowList.Insert(j, work)
        j = j + 1

        Call ClrStruct(work)
        work.cmd = g_ITbl.mc_LineShift
        work.type = g_ITbl.LSFT_FIRST
        flowList.Insert(j, work)
        j = j + 1

        Call ClrStruct(work)
        ' This skip steps over the first welded record, which the two inserts above pushed to j,
        ' so the condition, weave and sensor records follow it. Example: arcrng(0) = 1 gives
        ' ToolShift 1, first line shift 2, welded record 3, WeldCond 4, Weave 5, Sensor 6.
        j = j + 1
        work.cmd = g_ITbl.mc_WeldCond
        flowList.Insert(j, work)
        j = j + 1

        Call ClrStruct(work)
        work.cmd = g_ITbl.mc_CmdWeave
        work.type = g_ITbl.WEAVSIG
        flowList.Insert(j, work)

        j = j + 1

        Call ClrStruct(work)
        work.cmd = g_ITbl.mc_CmdSensor
        work.type = g_ITbl.SNSCOR
        flowList.Insert(j, work)
        j = j + 1

    End Sub

    ''' <summary>
    ''' Resets a record to the unset markers (-1 codes and registers, zero numbers, False flags)
    ''' before it is reused; dir is not reset, so a reused record keeps its last direction.
    ''' </summary>
    Public Sub ClrStruct(ByRef movFlow As MovFlow)
        movFlow.cmd = -1
        movFlow.type = -1
        movFlow.regNo = -1
        movFlow.weld = False
        movFlow.pos = -1
        movFlow.dist = 0
        movFlow.Left1 = -1
        movFlow.Left2 = -1
        movFlow.value = 0
        movFlow.width = False
    End Sub

    ''' <summary>
    ''' Copies the record at index from the forward list, or from the reverse list when revers is
    ''' True, into cont; returns False and leaves cont unchanged when index is at or past the end.
    ''' </summary>
    Public Function GetFlowInd(ByVal index As Integer, ByVal revers As Boolean, ByRef cont As clsWeldMovSeq_M2.MovFlow) As Boolean
        Dim cnt As Integer = 0
        Dim wkList As New List(Of clsWeldMovSeq_M2.MovFlow)
        If revers = False Then
            cnt = m_StdMov.Count
            wkList = m_StdMov
        Else
            cnt = m_RevMov.Count
            wkList = m_RevMov
        End If
        If index >= cnt Then Return False
        cont = wkList(index)
        Return True
    End Function

    ''' <summary>
    ''' Makes one Groove per neighbouring pair (i, i + 1) of the forward list, except pairs that
    ''' start at an EX_ARC2, so an arc adds one groove starting at its EX_ARC3. Component numbers
    ''' run on from 201, with each groove's end equal to the next one's start: the first groove gets
    ''' 201/202 and the second 202/203. Fewer than two records give an empty list.
    ''' </summary>
    Private Sub SetGroove()
        m_Groove = New List(Of Groove)
        ' Groove配列にデータ設定
        Dim i As Integer
        Dim cnt As Integer
        cnt = m_StdMov.Count

        Dim compNo As Integer
        compNo = 200 ' 仮コンポーネントNoはじめ

        Dim grv As New Groove
        grv = New Groove
        For i = 0 To cnt - 2

            '溶接アークの場合、ここでは除く
            If m_StdMov(i).cmd = g_ITbl.EX_ARC2 Then
                Continue For
            End If

            ' SetGrDist reads m_StdMov by position, so this must run while the list holds only
            ' motion records.
            grv.dist = SetGrDist(i)
            compNo = compNo + 1
            grv.stReg = m_StdMov(i).regNo '溶接開始位置レジスタ
            grv.stCount = m_StdMov(i).regNo
            grv.endReg = m_StdMov(i + 1).regNo '溶接終了位置レジスタ
            grv.endCount = m_StdMov(i + 1).regNo
            grv.stComp = compNo
            grv.endComp = compNo + 1
            ' Groove is a Structure, so Add stores a copy and the next pass can overwrite grv.
            m_Groove.Add(grv)
        Next

    End Sub

    ''' <summary>
    ''' Length of the segment starting at index: for an EX_ARC3 it is the arc through records index
    ''' - 2, index - 1 and index; otherwise it is the straight line to index + 1. The
    ''' position-source attribute takes coordinates from the weld points when 0 and from registers
    ''' otherwise.
    ''' </summary>
    Private Function SetGrDist(ByVal index As Integer) As Double
        Dim cnt As Integer = m_Groove.Count
        Dim dist As Double
        Dim str As String
        Dim st As Integer

        str = g_XmlIO.GetInstAttribute(m_JobIndex, m_Step, g_DbList.PAT_ICHIGET.atr)
        st = CInt(str)
        If m_StdMov(index).cmd = g_ITbl.EX_ARC3 Then 'EX_ARC2の前のEX_ARC3に対し計算するため
            If st = 0 Then
                dist = GetArcPosDist(m_StdMov(index - 2).pos, m_StdMov(index - 1).pos, m_StdMov(index).pos)
            Else
                dist = GetArcRegDist(m_StdMov(index - 2).regNo, m_StdMov(index - 1).regNo, m_StdMov(index).regNo)
            End If
        Else
            If st = 0 Then
                dist = GetPosDist(m_StdMov(index).pos, m_StdMov(index + 1).pos)
            Else
                dist = GetRegDist(m_StdMov(index).regNo, m_StdMov(index + 1).regNo)
            End If
        End If
        Return dist
    End Function


    ''' <summary>
    ''' ３点円弧距離計算
    ''' </summary>
    ''' <param name="index1"></param>
    ''' <param name="index2"></param>
    ''' <param name="index3"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetArcPosDist(ByVal index1 As Integer, ByVal index2 As Integer, ByVal index3 As Integer) As Double
        'arraylist で渡している元の情報をdoubleに変える。
        Dim tmpPosName(15) As String
        Dim tmpPosName2(15) As String
        Dim tmpPosName3(15) As String

        ' Reads the 16 named fields of each of the three weld points and turns each set into a
        ' point through calPosWithBase. It then splits the points into X, Y, Z arrays and lets
        ' clsArcDist measure the arc; a False status raises an exception with the resource message
        ' instead of returning a length.
        For i = 0 To 15
            tmpPosName(i) = g_XmlIO.getWeldPosIndx( _
                                    JobIndex, _
                                    m_Step, _
                                    index1, _
                                    g_ITbl.mc_PosName(i))
            tmpPosName2(i) = g_XmlIO.getWeldPosIndx( _
                                    JobIndex, _
                                    m_Step, _
                                    index2, _
                                    g_ITbl.mc_PosName(i))
            tmpPosName3(i) = g_XmlIO.getWeldPosIndx( _
                                    JobIndex, _
                                    m_Step, _
                                    index3, _
                                    g_ITbl.mc_PosName(i))
        Next

        Dim strsgArray() As String = Nothing
        Dim strsgArray2() As String = Nothing
        Dim strsgArray3() As String = Nothing

        'return値は3で決め打ち
        Dim res(2) As Vector3

        '値抽出
        res(0) = frmAutoJobWindow.Instance.calPosWithBase(tmpPosName)
        res(1) = frmAutoJobWindow.Instance.calPosWithBase(tmpPosName2)
        res(2) = frmAutoJobWindow.Instance.calPosWithBase(tmpPosName3)

        Dim dcarray1st(2) As Double
        Dim dcarray2nd(2) As Double
        Dim dcarray3rd(2) As Double

        Call Vect3Split(res(0), dcarray1st)
        Call Vect3Split(res(1), dcarray2nd)
        Call Vect3Split(res(2), dcarray3rd)

        Dim objArc As New clsArcDist
        Dim arcStatus As Boolean
        Dim dist As Double

        arcStatus = objArc.ArcDist(dcarray1st, dcarray2nd, dcarray3rd)
        dist = objArc.GetDist
        If arcStatus = False Then
            Dim strMsg As String
            strMsg = Utility.GetResStr("APstr02033")
            Throw New Exception(strMsg)
        End If

        Return dist

    End Function

    ''' <summary>
    ''' Writes X, Y and Z into the first three slots of pos, which must hold at least three
    ''' elements.
    ''' </summary>
    Sub Vect3Split(ByVal vec As Vector3, ByRef pos() As Double)

        pos(0) = vec.X
        pos(1) = vec.Y
        pos(2) = vec.Z

    End Sub

    ''' <summary>
    ''' Register variant of GetArcPosDist: each register is read through getStringPXPosition, and
    ''' any register that fails to read or that p_Ireg flags raises the resource-message exception
    ''' before any geometry is computed. CShort throws for register numbers outside the Short range.
    ''' </summary>
    Function GetArcRegDist(ByVal regNo1 As Integer, ByVal regNo2 As Integer, ByVal regNo3 As Integer) As Double
        'arraylist で渡している元の情報をdoubleに変える。
        Dim tmpPosName As String() = Nothing
        Dim tmpPosName2 As String() = Nothing
        Dim tmpPosName3 As String() = Nothing

        Dim gets(2) As Boolean
        Dim is_ireg(2) As Boolean

        'return値は3で決め打ち
        Dim res(2) As Vector3

        'レジスタが空に遭っているかどうか確認するためのフラグ
        'レジスタの値取得
        gets(0) = frmAutoJobWindow.Instance.getStringPXPosition(CShort(regNo1), tmpPosName)
        gets(1) = frmAutoJobWindow.Instance.getStringPXPosition(CShort(regNo2), tmpPosName2)
        gets(2) = frmAutoJobWindow.Instance.getStringPXPosition(CShort(regNo3), tmpPosName3)

        '変な数値が入っているかどうか


        ''Vector3の原点で入っているかどうか。
        is_ireg(0) = frmAutoJobWindow.Instance.p_Ireg(regNo1)
        is_ireg(1) = frmAutoJobWindow.Instance.p_Ireg(regNo2)
        is_ireg(2) = frmAutoJobWindow.Instance.p_Ireg(regNo3)

        Dim iCnt As Integer
        For iCnt = 0 To 2
            If gets(iCnt) = False Or is_ireg(iCnt) = True Then
                Dim strMsg As String
                strMsg = My.Resources.ResourceManager.GetString("FA_AutoJobWindow_48")
                Throw New Exception(strMsg)
            End If
        Next

        'フレーム設定
        '値抽出
        res(0) = frmAutoJobWindow.Instance.calPosWithBase(tmpPosName)
        res(1) = frmAutoJobWindow.Instance.calPosWithBase(tmpPosName2)
        res(2) = frmAutoJobWindow.Instance.calPosWithBase(tmpPosName3)
        Dim dcarray1st(2) As Double
        Dim dcarray2nd(2) As Double
        Dim dcarray3rd(2) As Double
        Call Vect3Split(res(0), dcarray1st)
        Call Vect3Split(res(1), dcarray2nd)
        Call Vect3Split(res(2), dcarray3rd)

        Dim objArc As New clsArcDist
        Dim arcStatus As Boolean
        Dim dist As Double
        arcStatus = objArc.ArcDist(dcarray1st, dcarray2nd, dcarray3rd)
        dist = objArc.GetDist
        If arcStatus = False Then
            Dim strMsg As String
            strMsg = Utility.GetResStr("APstr02033")
            Throw New Exception(strMsg)
        End If

        Return dist

    End Function

    ''' <summary>
    ''' Straight-line distance between two weld points, each read field by field and converted by
    ''' calPosWithBase before calLength.
    ''' </summary>
    Public Function GetPosDist(ByVal index1 As Integer, ByVal index2 As Integer) As Double
        Dim tmpPosName(15) As String
        Dim tmpPosName2(15) As String

        For i = 0 To 15
            tmpPosName(i) = g_XmlIO.getWeldPosIndx( _
                                    JobIndex, _
                                    m_Step, _
                                    index1, _
                                    g_ITbl.mc_PosName(i))
            tmpPosName2(i) = g_XmlIO.getWeldPosIndx( _
                                    JobIndex, _
                                    m_Step, _
                                    index2, _
                                    g_ITbl.mc_PosName(i))
        Next

        Dim strsgArray() As String = Nothing

        Dim strsgArray2() As String = Nothing

        'return値は3で決め打ち
        Dim res(1) As Vector3

        '値抽出
        '2016-08-08 Change Start 5.4.0.2
        res(0) = frmAutoJobWindow.Instance.calPosWithBase(tmpPosName)
        res(1) = frmAutoJobWindow.Instance.calPosWithBase(tmpPosName2)
        '2016-08-08 Change End 5.4.0.2
        Return frmAutoJobWindow.Instance.calLength(res(0), res(1))

    End Function

    ''' <summary>
    ''' Straight-line distance between two registers, with the same read and p_Ireg checks as
    ''' GetArcRegDist.
    ''' </summary>
    Public Function GetRegDist(ByVal regNo1 As Integer, ByVal regNo2 As Integer) As Double
        Dim tmpPosName As String() = Nothing
        Dim tmpPosName2 As String() = Nothing
        Dim res(1) As Vector3

        Dim gets(1) As Boolean
        Dim is_ireg(1) As Boolean

        gets(0) = frmAutoJobWindow.Instance.getStringPXPosition(CShort(regNo1), tmpPosName)
        gets(1) = frmAutoJobWindow.Instance.getStringPXPosition(CShort(regNo2), tmpPosName2)

        '変な数値が入っているかどうか
        ''Vector3の原点で入っているかどうか。
        is_ireg(0) = frmAutoJobWindow.Instance.p_Ireg(regNo1)
        is_ireg(1) = frmAutoJobWindow.Instance.p_Ireg(regNo2)

        ''2016-04-07 Add Start 5.3.1.0
        Dim iCnt As Integer
        For iCnt = 0 To 1
            If gets(iCnt) = False Or is_ireg(iCnt) = True Then
                Dim strMsg As String
                strMsg = My.Resources.ResourceManager.GetString("FA_AutoJobWindow_48")
                Throw New Exception(strMsg)
            End If
        Next
        ''2016-04-07 Add End 5.3.1.0

        '2016-08-08 Change Start 5.4.0.2
        '値抽出
        res(0) = frmAutoJobWindow.Instance.calPosWithBase(tmpPosName)
        res(1) = frmAutoJobWindow.Instance.calPosWithBase(tmpPosName2)
        '2016-08-08 Change End 5.4.0.2

        Return frmAutoJobWindow.Instance.calLength(res(0), res(1))
    End Function

    ''' <summary>
    ''' Copies m_Groove, reverses the order and swaps each groove's start and end fields, keeping
    ''' dist. Example: [201→202, 202→203] becomes [203→202, 202→201]. m_Groove must already exist,
    ''' so SetGroove has to run first.
    ''' </summary>
    Private Sub SetRGroove()
        m_rGroove = New List(Of Groove)

        'Groove配列にデータ設定
        Dim i As Integer
        Dim grv As New Groove
        grv = New Groove

        For i = 0 To m_Groove.Count - 1
            grv = m_Groove(i)
            m_rGroove.Add(grv)
        Next

        '逆順
        m_rGroove.Reverse()

        'レジスタ書き換え
        For i = 0 To m_rGroove.Count - 1
            grv = m_rGroove(i)
            grv.stReg = grv.endReg
            ' grv.stReg was just overwritten, so the old start is read back from the list entry,
            ' which still holds the unswapped values.
            grv.endReg = m_rGroove(i).stReg
            grv.stCount = grv.endCount
            grv.endCount = m_rGroove(i).stCount
            grv.stComp = grv.endComp
            grv.endComp = m_rGroove(i).stComp
            m_rGroove(i) = grv
        Next

    End Sub


    ''' <summary>
    ''' Splices count setup in front of the ToolShift record and one weave record per groove into
    ''' the welded span; nothing happens when GrvData is Nothing or the list has no ToolShift. For n
    ''' grooves the setup block holds 2n + 4 records: register 255 set to the base width, a type 1
    ''' count per groove start component plus the last end component, register 254 marked as width,
    ''' then a type 0 count for the same components. Example: two grooves give eight setup records
    ''' covering components 201 to 203.
    ''' </summary>
    Private Sub InsertGroove(ByVal GrvData As List(Of Groove), ByRef flowList As List(Of MovFlow))
        Dim insertIndex As Integer = flowList.FindIndex(Function(x As MovFlow) x.cmd = g_ITbl.mc_ToolShift)
        Dim N As Integer
        Dim grooveCount As Integer
        Dim Mov33 As MovFlow
        Mov33 = New MovFlow
        If IsNothing(GrvData) Then Exit Sub
        If insertIndex = -1 Then Exit Sub

        Call ClrStruct(Mov33)
        Mov33.cmd = g_ITbl.mc_InstSetCount
        Mov33.type = 1
        Mov33.regNo = 255
        ' Base width scaled by 100; for example, a base width of 6 stores 600.
        Mov33.value = GetBaseW() * 100
        ' Inserted at the ToolShift index. Each later insert at insertIndex + 1 again lands just before
        ' ToolShift, so all count setup precedes it in groove order.
        flowList.Insert(insertIndex, Mov33)

        grooveCount = GrvData.Count
        For N = 0 To grooveCount - 1
            Call ClrStruct(Mov33)
            insertIndex = insertIndex + 1
            Mov33.cmd = g_ITbl.mc_InstCountCal
            Mov33.type = 1
            Mov33.regNo = GrvData(N).stComp
            Mov33.Left1 = GrvData(N).stCount
            Mov33.Left2 = 255
            flowList.Insert(insertIndex, Mov33)
        Next N
        ' Neighbouring grooves share components, so adding the last endComp covers every component
        ' exactly once.
        Call ClrStruct(Mov33)
        insertIndex = insertIndex + 1
        Mov33.cmd = g_ITbl.mc_InstCountCal
        Mov33.type = 1
        Mov33.regNo = GrvData(grooveCount - 1).endComp
        Mov33.Left1 = GrvData(grooveCount - 1).endCount
        Mov33.Left2 = 255
        flowList.Insert(insertIndex, Mov33)
        '幅設定
        Call ClrStruct(Mov33)
        insertIndex = insertIndex + 1
        Mov33.cmd = g_ITbl.mc_InstSetCount
        Mov33.type = 1
        Mov33.regNo = 254
        Mov33.width = True
        flowList.Insert(insertIndex, Mov33)
        For N = 0 To grooveCount - 1
            Call ClrStruct(Mov33)
            insertIndex = insertIndex + 1
            Mov33.cmd = g_ITbl.mc_InstCountCal
            Mov33.type = 0
            Mov33.regNo = GrvData(N).stComp
            Mov33.Left1 = GrvData(N).stComp
            Mov33.Left2 = 254
            flowList.Insert(insertIndex, Mov33)
        Next N
        Call ClrStruct(Mov33)
        insertIndex = insertIndex + 1
        Mov33.cmd = g_ITbl.mc_InstCountCal
        Mov33.type = 0
        Mov33.regNo = GrvData(grooveCount - 1).endComp
        Mov33.Left1 = GrvData(grooveCount - 1).endComp
        Mov33.Left2 = 254
        flowList.Insert(insertIndex, Mov33)

        '隙間を考慮した動作
        insertIndex = (flowList.FindIndex(Function(x As MovFlow) x.cmd = g_ITbl.mc_CmdWeave)) + 1

        Call ClrStruct(Mov33)
        Mov33.cmd = g_ITbl.mc_CmdWeave
        Mov33.type = 4
        Mov33.dist = GrvData(0).dist
        Mov33.regNo = 254
        Mov33.Left1 = GrvData(0).stComp
        Mov33.Left2 = GrvData(0).endComp
        flowList.Insert(insertIndex, Mov33)
        For N = 1 To grooveCount - 1
            ' Groove N follows the N-th linear or EX_ARC3 record counted from 0, which matches
            ' SetGroove skipping pairs that start at EX_ARC2.
            insertIndex = cmdSearch(N, flowList)
            insertIndex = insertIndex + 1
            Call ClrStruct(Mov33)
            Mov33.cmd = g_ITbl.mc_CmdWeave
            Mov33.type = 4
            Mov33.dist = GrvData(N).dist
            Mov33.regNo = 254
            Mov33.Left1 = GrvData(N).stComp
            Mov33.Left2 = GrvData(N).endComp
            flowList.Insert(insertIndex, Mov33)
        Next N
    End Sub

    ''' <summary>
    ''' Half the depth times the tangent of the angle (read in degrees and converted to radians),
    ''' plus the gap. Example: depth 10, angle 45 and gap 1 give 5 × 1 + 1 = 6.
    ''' </summary>
    Public Function GetBaseW() As Double
        Dim str As String
        Dim depth As Double
        Dim gap As Double
        Dim angle As Double
        '算出先レジスタ取得

        str = g_XmlIO.GetInstAttribute(m_JobIndex, m_Step, g_DbList.GAP_DEPTH.atr)
        depth = clsCommFunc.Str2double(str)

        str = g_XmlIO.GetInstAttribute(m_JobIndex, m_Step, g_DbList.GAP_GAP.atr)
        gap = clsCommFunc.Str2double(str)

        str = g_XmlIO.GetInstAttribute(m_JobIndex, m_Step, g_DbList.GAP_ANGLE.atr)
        angle = clsCommFunc.Str2double(str)
        angle = angle * Math.PI / 180
        Return depth / 2 * Math.Tan(angle) + gap
    End Function

    ''' <summary>
    ''' Index of the (stNo + 1)-th record whose command is a linear move or EX_ARC3, ignoring every
    ''' other record; returns -1 when there are fewer, which the caller's + 1 turns into index 0.
    ''' </summary>
    Private Function cmdSearch(ByVal stNo As Integer, ByRef flowList As List(Of MovFlow)) As Integer
        Dim cnt As Integer = flowList.Count
        Dim i As Integer
        Dim motionCount As Integer

        motionCount = 0
        For i = 0 To cnt - 1
            If flowList(i).cmd <> g_ITbl.mc_InstEXMOVL And flowList(i).cmd <> g_ITbl.EX_ARC3 Then
                Continue For
            End If

            motionCount = motionCount + 1

            If motionCount = stNo + 1 Then
                Return i
            End If
        Next

        Return -1

    End Function

    ''' <summary>
    ''' 目的：ウィービング　ツール方向対応
    ''' </summary>
    ''' <param name="flowList"></param>
    ''' <remarks></remarks>
    Private Sub InsertToolAdj(ByRef flowList As List(Of MovFlow))
        ' When the tool-shift-gap attribute is not 0, inserts two records right after the
        ' ToolShift: register 253 set to a direction in the XZ plane, then a type 7 tool shift
        ' that uses registers 253, 255 and 254. Registers 255 and 254 are set by InsertGroove's
        ' block, which sits before ToolShift, so InsertGroove must run first, as it does in
        ' CrtWeldSeq.
        Dim insertIndex As Integer
        Dim str As String

        '設定情報取得
        Dim GapCom As Integer
        str = g_XmlIO.GetInstAttribute(m_JobIndex, m_Step, g_DbList.GAP_CHK_ToolShiftGap.atr) '隙間寸法を考慮した教示
        GapCom = CInt(str)
        If GapCom = 0 Then Exit Sub '無効ならばここで処理終了

        Dim deptclr As Double
        str = g_XmlIO.GetInstAttribute(m_JobIndex, m_Step, g_DbList.GAP_TILT.atr)
        deptclr = clsCommFunc.Str2double(str)

        Dim anglclr As Double
        str = g_XmlIO.GetInstAttribute(m_JobIndex, m_Step, g_DbList.GAP_ANGLE.atr)
        anglclr = clsCommFunc.Str2double(str)

        'X軸の回転ワークの向きを変えるための計算
        Dim K1 As Double = (90 - anglclr / 2) + deptclr
        K1 = K1 * Math.PI / 180

        'dirの挿入位置
        insertIndex = (flowList.FindIndex(Function(x As MovFlow) x.cmd = g_ITbl.mc_ToolShift)) + 1
        'ToolAdjの算出
        Dim weld As New clsWeldMovSeq_M2.MovFlow
        Call ClrStruct(weld)
        weld.cmd = g_ITbl.mc_InstRegSet
        weld.type = 2
        weld.regNo = 253
        weld.dir.X = CSng(Math.Cos(K1))
        weld.dir.Y = CSng(0)
        weld.dir.Z = CSng(Math.Sin(K1))
        flowList.Insert(insertIndex, weld)

        ' ClrStruct leaves dir set, so this record carries the same direction as the one above.
        Call ClrStruct(weld)
        weld.cmd = g_ITbl.mc_InstToolShift
        weld.type = 7
        weld.regNo = 253
        weld.Left1 = 255
        weld.Left2 = 254
        insertIndex = insertIndex + 1
        flowList.Insert(insertIndex, weld)

    End Sub

End Class
