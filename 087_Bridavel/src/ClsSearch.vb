''' <summary>
''' Pairs each numbered step of a source program with the line in a JSON teach list that carries the
''' same step number, so that steps without teach data can be found and filled in. ChkTeachJson must
''' run first to build the step list. nonTeach then finds an unmatched step, reports the JSON lines
''' of its nearest matched neighbours and stores its list index, which SetSrhChg and ChknonPoint
''' both read. SetSrhChg records where the missing teach line was inserted and shifts the later
''' matches, so the list stays in step with the grown JSON list.
''' </summary>
Public Class clsSearch
    ''' <summary>
    ''' One entry per checked source line: umu is True only when JsonPos holds a real JSON line
    ''' index, otherwise JsonPos is -1.
    ''' </summary>
    Structure SrcStep
        Dim stepNo As Integer                   'Step
        Dim umu As Boolean                      '該当するステップが有るか
        Dim JsonPos As Integer                  'Json内の行位置
    End Structure

    Private m_StepList As New List(Of SrcStep)
    Property StepList() As List(Of SrcStep)
        Get
            Return m_StepList
        End Get
        Set(ByVal Value As List(Of SrcStep))
            m_StepList = Value
        End Set
    End Property
    ''' <summary>
    ''' List index of the last unmatched step found by nonTeach; SetSrhChg and ChknonPoint depend on
    ''' it, so nonTeach must have found an unmatched step before they are called.
    ''' </summary>
    Private m_SrhPos As Integer = 0

    Public Sub ClearList()
        m_StepList.Clear()
    End Sub
    ''' <summary>
    ''' Rebuilds the step list from scratch and records every kept line; returns False if any kept
    ''' line has no JSON line with its step number, and True when none are missing or none are kept.
    ''' </summary>
    Public Function ChkTeachJson(ByVal SrcList As List(Of String), ByVal JsonList As List(Of String)) As Boolean
        Dim i As Integer
        Dim JsonSPos As Integer = -1
        Dim SrcSPos As Integer
        Dim exeflg As Boolean = False
        Dim allret As Boolean = True
        Dim SData As SrcStep
        Dim result As String()
        Dim clsChk As New clsPtxtChk
        Dim ret As Boolean = False
        'Srcリストの内容チェック
        Call ClearList()
        For i = 0 To SrcList.Count - 1
            '命令によって処理
            result = SrcList(i).Split(Chr(vbKeyTab))
            ret = clsChk.PtxtCmdChk(result(0))
            ' Lines rejected by PtxtCmdChk are left out of the list, so list indexes do not follow
            ' source line indexes.
            If ret = False Then
                Continue For
            End If
            SrcSPos = GetLineStep(SrcList(i))
            'Stepの検索
            JsonSPos = StepSearch(SrcSPos, JsonList)
            If JsonSPos = -1 Then
                allret = False
            End If
            'オブジェクトへの追加
            SData.stepNo = SrcSPos
            SData.umu = False
            SData.JsonPos = -1
            If JsonSPos <> -1 Then
                SData.JsonPos = JsonSPos
                SData.umu = True
            End If
            m_StepList.Add(SData)
        Next i
        Return allret
    End Function
    Public Function nonTeach(ByVal stepNo As Integer, ByRef bePos As Integer, ByRef afPos As Integer) As Integer
        '戻値: 0-ステップが一致 -1:該当なし 1:ステップ不一致
        bePos = -1
        afPos = -1
        Dim i As Integer
        Dim exeflg As Boolean = False
        Dim datpos As Integer = -1
        Dim ret As Integer = -1
        'ステップの位置検索
        For i = 0 To m_StepList.Count - 1
            If stepNo = m_StepList(i).stepNo Then
                exeflg = True
                datpos = i
                Exit For
            End If
        Next i
        If exeflg = False Then
            Return ret
        End If
        'ステップは一致しているか
        If m_StepList(i).umu = True Then Return 0
        '一つ前の命令(ステップ)が有るか
        For i = datpos To 0 Step -1
            If m_StepList(i).umu = True Then
                bePos = m_StepList(i).JsonPos
                ret = 1
                Exit For
            End If
        Next i
        '一つ後の命令が有るか
        For i = datpos To m_StepList.Count - 1
            If m_StepList(i).umu = True Then
                afPos = m_StepList(i).JsonPos
                ret = 1
                Exit For
            End If
        Next i
        'Stepの検索位置を保存
        m_SrhPos = datpos
        Return ret
    End Function
    Public Function GetLineStep(ByVal line As String) As Integer
        Dim strAry() As String
        Dim Step_No As Integer
        Const iStep As Integer = 0
        strAry = Microsoft.VisualBasic.Split(line, Chr(vbKeyTab))
        If strAry.Length < 1 Then
            Return -1
        End If
        Step_No = GetStep(strAry(iStep))
        Return Step_No
    End Function
    Public Function GetStep(ByVal iTem As String) As Integer
        Dim Step_No As Integer = -1
        Dim Items() As String
        Items = Microsoft.VisualBasic.Split(iTem.Trim, " ")
        ' TryParse leaves 0 on failure, so -1 is set to tell an unparsable step from step 0; "12
        ' MOVL" gives 12.
        If Integer.TryParse(Items(0), Step_No) = False Then
            Step_No = -1
            Return Step_No
        End If
        Return Step_No
    End Function
    Public Function StepSearch(ByVal StepNo As Integer, ByVal tarList As List(Of String)) As Integer
        Dim lCnt As Integer = tarList.Count
        Dim stpSeach As Integer = -1
        Dim DatNext As Integer = -1
        Dim brkflg As Boolean = False
        'Stepの検索
        For i As Integer = 0 To lCnt - 1
            DatNext = GetLineStep(tarList(i))
            If StepNo = DatNext Then
                stpSeach = i
                Exit For
            End If
        Next i
        Return stpSeach
    End Function
    Public Sub SetSrhChg(ByVal insPos As Integer)
        Dim SData As SrcStep
        SData = m_StepList(m_SrhPos)
        SData.JsonPos = insPos
        SData.umu = True
        m_StepList(m_SrhPos) = SData
        ' One line was inserted at insPos, so each later matched entry moves down one line while
        ' unmatched ones keep -1; continuing the example, SetSrhChg(5) gives (2,T,5) and (3,T,10).
        For i As Integer = m_SrhPos + 1 To m_StepList.Count - 1
            If m_StepList(i).umu = False Then
                '後続のStepに該当するものがない場合は次へ
                Continue For
            Else
                '後続の教示が挿入分だけ行位置がずれている
                SData = m_StepList(i)
                SData.JsonPos = SData.JsonPos + 1
                m_StepList(i) = SData
            End If
        Next i
    End Sub
    Public Function ChknonPoint() As Boolean
        Dim allret As Boolean = True
        ' The check starts at the current search entry itself, so it returns False while that
        ' entry is still unmatched.
        For i As Integer = m_SrhPos To m_StepList.Count - 1
            If m_StepList(i).umu = False Then
                allret = False
                Exit For
            End If
        Next
        Return allret
    End Function
End Class
