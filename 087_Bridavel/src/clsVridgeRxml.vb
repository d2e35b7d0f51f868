' Writes the weld data held in clsVridgeRdata into a job of an XML job file as robot instruction
' steps. CrtVridgeXml loads the file through g_XmlIO and finds the job by number. For each weld it
' appends one label step from LabelOut, followed by one EXMOVL move step per point from CmdOut.
' m_StepNo is the shared step cursor: both helpers insert at it and then advance it, so steps come
' out in weld order. The file is saved only when every step was written; on an error the file is
' reloaded, so in-memory edits are dropped.
Imports System.Text
Public Class clsVridgeRxml
    Private m_clsVridge As clsVridgeRdata   'データ格納クラス
    Private m_jobIndex As Integer           'JOBインデックス
    ''' <summary>
    ''' Insert position for the next step in the job; reset to 0 on each CrtVridgeXml call and
    ''' raised by one after each label or move step.
    ''' </summary>
    Private m_StepNo As Integer             'ステップNoインデックス

    Public Sub New()
        MyBase.New()

    End Sub

    ''' -------------------------------------------------------------------------------
    '''   機能:Vridge生成Xmlデータをxml書込み
    ''' 引数:file     : ファイル名
    '''     :jobNo    : JOBインデックス
    ''' 戻値:
    ''' -------------------------------------------------------------------------------
    Public Function CrtVridgeXml(ByVal file As String, ByVal jobNo As Integer) As Boolean
        Dim weldNo As Integer
        Dim pointNo As Integer
        Dim listIndex As Integer
        Dim result As Boolean = True
        Dim weldInfo As New clsVridgeRdata.ST_WELD
        Dim errMsg As String

        ' Loaded outside the Try, so an exception here is not caught by this method.
        Call g_XmlIO.LoadXML(file)

        Try
            ' Maps the job number to the job's index inside the loaded document; every later node
            ' and attribute call uses this index.
            m_jobIndex = g_XmlIO.GetJobIndexByNumber(jobNo)
            m_clsVridge = clsVridgeRdata.Instance
            m_StepNo = 0                'ステップNo初期化

            For weldNo = 0 To m_clsVridge.GetWeldCnt - 1
                Call m_clsVridge.GetWeldList(weldNo, weldInfo)          '-Weld設定取得
                Call LabelOut(weldInfo)                                 'ラベル出力
                For pointNo = 0 To weldInfo.pointCnt - 1
                    ' The weld's points lie from s_point onward in the shared point list; a weld
                    ' with s_point 3 and pointCnt 2 writes points 3 and 4.
                    listIndex = weldInfo.s_point + pointNo
                    Call CmdOut(listIndex)                              '-移動コマンド出力
                Next
                ' Records the number of welds fully written so far, one more than the current weld
                ' index.
                Call m_clsVridge.SetOutCnt(weldNo + 1)                  'OutCnt設定(WeldListIndex)
            Next
        Catch ex As Exception
            errMsg = My.Resources.CA_VridgeRxml_01
            MessageBox.Show(errMsg, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            ' Reloading discards the partly written steps, and since result is False the file is
            ' not saved.
            Call g_XmlIO.LoadXML(file)
            result = False
        End Try

        If result = True Then
            Call g_XmlIO.SaveXML(file)
        End If
        Return result
    End Function

    '************************************************************
    '   機能:ラベルステップの作成
    ' 引数:WeldInfo   :Weld情報(Class)
    ' 戻値:
    '************************************************************
    Private Sub LabelOut(ByVal WeldInfo As clsVridgeRdata.ST_WELD)
        Dim labelCnt As Integer
        Dim label As New StringBuilder
        Dim leg_1 As Integer
        Dim leg_2 As Integer
        Dim legText As String
        Dim iLeg_1 As Integer
        Dim iLeg_2 As Integer
        Dim iLegText As String
        Dim wkLabel As String

        ' Inserts a new label instruction node at the current step; the attribute calls below all
        ' target this step.
        g_XmlIO.AddInstNode(m_jobIndex, m_StepNo, 0, g_XmlIO.GetNewInstNode(g_ITbl.mc_InstLabel))
        g_XmlIO.SetInstAttribute(m_jobIndex, m_StepNo, "LabelNumber", "0")

        'Label設定
        label.Clear()
        label.Append("")
        ' Welds whose Result is False get an NG prefix; clsVridgeRfile sets Result to True on
        ' every weld it loads.
        If (Not WeldInfo.Result) Then           'Resultなし
            leg_1 = CType(clsCommFunc.Str2Int(WeldInfo.leg_1), Integer)
            leg_2 = CType(clsCommFunc.Str2Int(WeldInfo.leg_2), Integer)
            ' Leg sizes are shown as integers from Str2Int; with id W1, type F and legs that
            ' Str2Int reads as 6 and 6, the label is W1_F_6X6, or NGW1_F_6X6 for a failed weld.
            legText = leg_1.ToString + "X" + leg_2.ToString
            label.Clear()
            label.Append("NG")
            label.Append(WeldInfo.id.Trim)
            label.Append("_")
            label.Append(WeldInfo.type.Trim)
            label.Append("_")
            label.Append(legText)
        Else
            iLeg_1 = CType(clsCommFunc.Str2Int(WeldInfo.leg_1), Integer)
            iLeg_2 = CType(clsCommFunc.Str2Int(WeldInfo.leg_2), Integer)
            iLegText = iLeg_1.ToString + "X" + iLeg_2.ToString
            label.Clear()
            label.Append(WeldInfo.id.Trim)
            label.Append("_")
            label.Append(WeldInfo.type.Trim)
            label.Append("_")
            label.Append(iLegText)
        End If

        'ラベル20バイト許容チェック
        labelCnt = Utility.LenA(label.ToString)
        ' Labels longer than 20 as counted by Utility.LenA are cut to their first 20 with
        ' Utility.MidB, starting at position 1.
        If labelCnt > 20 Then
            wkLabel = Utility.MidB(label.ToString, 1, 20)
            label.Clear()
            label.Append(wkLabel)
        End If

        g_XmlIO.SetInstAttribute(m_jobIndex, m_StepNo, "LabelComment", label.ToString)
        ' The raw weld attributes are copied onto the label step under the same attribute names
        ' they were read with, so the weld data stays with the job.
        g_XmlIO.SetInstAttribute(m_jobIndex, m_StepNo, g_ITbl.mc_WELD_ID_LB, WeldInfo.id)
        g_XmlIO.SetInstAttribute(m_jobIndex, m_StepNo, g_ITbl.mc_WELD_MK_LB, WeldInfo.type)
        g_XmlIO.SetInstAttribute(m_jobIndex, m_StepNo, g_ITbl.mc_WELD_MK1_LB, WeldInfo.leg_1)
        g_XmlIO.SetInstAttribute(m_jobIndex, m_StepNo, g_ITbl.mc_WELD_MK2_LB, WeldInfo.leg_2)
        g_XmlIO.SetInstAttribute(m_jobIndex, m_StepNo, g_ITbl.mc_WELD_RG_LB, WeldInfo.gap)
        g_XmlIO.SetInstAttribute(m_jobIndex, m_StepNo, g_ITbl.mc_WELD_GA_LB, WeldInfo.angle)
        g_XmlIO.SetInstAttribute(m_jobIndex, m_StepNo, g_ITbl.mc_WELD_WEIGHT, CStr(WeldInfo.weight))

        '--- 拡張属性を設定
        For wkInt As Integer = 0 To m_clsVridge.m_VridgeRAtt.Length - 1
            g_XmlIO.SetInstAttribute(m_jobIndex, m_StepNo, m_clsVridge.m_VridgeRAtt(wkInt), WeldInfo.etcAtt(wkInt))
        Next

        m_StepNo += 1
    End Sub

    '************************************************************
    '   機能:移動コマンド作成
    ' 引数:index  :PointList()のインデックス
    ' 戻値:
    '************************************************************
    Private Sub CmdOut(ByVal index As Integer)
        Dim posInfo As New clsVridgeRdata.ST_POSITION
        Dim pointInfo As New clsVridgeRdata.ST_POINT
        Dim posdata(16) As String
        Dim spd As String
        Dim posNo As Integer

        ' Position and point data are read with the same index, so both lists must hold an entry
        ' for every point.
        Call m_clsVridge.GetPosition(index, posInfo)     '-位置情報取得
        Call m_clsVridge.GetPointList(index, pointInfo)  '-Point設定取得

        g_XmlIO.AddInstNode(m_jobIndex, m_StepNo, 0, g_XmlIO.GetNewInstNode(g_ITbl.mc_InstEXMOVL))        'EXMOVLコマンド
        spd = "100"
        ' A point whose Start value converts to True is moved at F4, any other at 100; text that
        ' CType cannot turn into a Boolean throws and aborts the whole write.
        If CType(pointInfo.start, Boolean) Then
            spd = "F4"
        End If
        g_XmlIO.SetInstAttribute(m_jobIndex, m_StepNo, "Speed", spd)                         '移動速度
        g_XmlIO.SetInstAttribute(m_jobIndex, m_StepNo, "Pass", "2")                          'Pass

        ' Slot 0 holds the sp value, and slots 1 to 15 hold pos(0) to pos(14), each formatted with
        ' the pattern 0.00.
        posdata(0) = posInfo.sp.ToString                                                     '行属性
        For posNo = 1 To 15
            posdata(posNo) = clsCommFunc.TextForm("0.00", posInfo.pos(posNo - 1).ToString)
        Next
        g_XmlIO.SetPositionData(m_jobIndex, m_StepNo, g_ITbl.m_EXMOVEL.mc_TypeNamePos, posdata, True)

        m_StepNo += 1
    End Sub
End Class
