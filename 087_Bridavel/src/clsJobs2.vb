'----------------------------------------------------------------------------
'ｸﾗｽ  : CJobs2
'機能 : 点データを処理するクラス
'記述 :
'修正 :
'備考 : 
''----------------------------------------------------------------------------
Public Class clsJobs2
    ''' <summary>
    ''' Three-component record used for a point's position, direction and search values.
    ''' </summary>
    Public Structure Vectrf
        Public xd As Double
        Public yd As Double
        Public zd As Double
    End Structure

    ''' <summary>
    ''' One parsed point. AddList fills it from fields 1 to 20 of a split text line, and the caller
    ''' supplies frameNo and jobID.
    ''' </summary>
    Public Structure JobData
        Public frameNo As Integer
        Public jobID As String
        Public arc As Short
        Public att As Short
        Public stppnt As Short
        Public FuncNo As Byte
        Public TypeNo As Byte
        Public xyz As Vectrf
        Public abc As Vectrf
        Public u As Double
        Public v As Double
        Public w As Double
        Public j As Double
        Public k As Double
        Public l As Double
        Public search As Vectrf
    End Structure

    ''' <summary>
    ''' Scratch record reused by every AddList call. Each call overwrites its fields before the
    ''' append, and because JobData is a structure, Add stores a copy.
    ''' </summary>
    Private m_JobData As JobData
    ''' <summary>
    ''' Points in insertion order; GetListPos depends on the points of one job being stored next to
    ''' each other.
    ''' </summary>
    Private m_JobList As List(Of JobData)
    Private Shared _instance As clsJobs2 = Nothing
    ''' <summary>
    ''' Created on first access, so all callers share one point list.
    ''' </summary>
    Public Shared ReadOnly Property Instance As clsJobs2
        Get
            If _instance Is Nothing Then
                _instance = New clsJobs2()
            End If
            Return _instance
        End Get
    End Property

    '----------------------------------------------------------------------------
    '　機能：コンストラクタ
    '　引数：なし
    '　戻値：なし
    '　机能説明：
    '----------------------------------------------------------------------------
    Public Sub New()
        m_JobList = New List(Of JobData)
    End Sub

    ''-------------------------------------------------------------------------------
    ''　機能：データクリア
    ''　引数：なし
    ''　戻値：なし
    ''　機能説明：
    ''-------------------------------------------------------------------------------
    Public Sub ClearData()

        ' Removes every point; later GetList or SetList calls need points added again first.
        m_JobList.Clear()

    End Sub


    ''-------------------------------------------------------------------------------
    ''　機能：ポイントデータの追加
    ''　引数：frameNo	I	:	フレーム番号
    ''　　　　jobName	I	:	ジョブ名
    ''　　　　vLine	I	:	ポイントデータ
    ''　戻値：なし
    ''　機能説明：
    ''-------------------------------------------------------------------------------
    Public Sub AddList(ByVal frameNo As Integer, ByVal jobName As String, ByVal vLine As String())
        ' A parse failure, or a line with fewer than 21 fields, throws inside the Try and is
        ' caught and ignored, so that line is simply not added.
        Try
            With m_JobData
                .frameNo = frameNo
                .jobID = jobName
                .arc = Short.Parse(vLine(1))
                .att = Short.Parse(vLine(2))
                .stppnt = Short.Parse(vLine(3))
                .FuncNo = Byte.Parse(vLine(4))
                .TypeNo = Byte.Parse(vLine(5))
                .xyz.xd = Double.Parse(vLine(6))
                .xyz.yd = Double.Parse(vLine(8))
                .xyz.zd = Double.Parse(vLine(7))
                .abc.xd = Double.Parse(vLine(9))
                .abc.yd = Double.Parse(vLine(10))
                .abc.zd = Double.Parse(vLine(11))
                .u = Double.Parse(vLine(12))
                .v = Double.Parse(vLine(13))
                .w = Double.Parse(vLine(14))
                .j = Double.Parse(vLine(15))
                .k = Double.Parse(vLine(16))
                .l = Double.Parse(vLine(17))
                .search.xd = Double.Parse(vLine(18))
                .search.yd = Double.Parse(vLine(19))
                .search.zd = Double.Parse(vLine(20))
                ' A point is skipped when a stored point already has the same frameNo, jobID,
                ' stppnt, FuncNo and TypeNo. Coordinates are not compared, so the first line with
                ' those keys is kept.
                For i As Integer = 0 To m_JobList.Count - 1
                    If .frameNo = m_JobList(i).frameNo _
                        And .jobID = m_JobList(i).jobID Then
                        If .stppnt = m_JobList(i).stppnt _
                            And .FuncNo = m_JobList(i).FuncNo _
                            And .TypeNo = m_JobList(i).TypeNo Then
                            Exit Sub
                        End If
                    End If
                Next
                m_JobList.Add(m_JobData)
            End With
        Catch ex As Exception
        End Try
    End Sub
    '----------------------------------------------------------------------------
    '　機能：ポイント数の取得
    '　引数：なし
    '　戻値：ポイント数
    '　机能説明：
    '----------------------------------------------------------------------------
    Public Function GetListCount() As Integer
        ' Counts every stored point across all jobs and frames.
        Return m_JobList.Count
    End Function

    '----------------------------------------------------------------------------
    '　機能：ポイントデータの位置の取得
    '　引数：jobName	I	:	ジョブ名
    '　　　　stPos	O	:	開始位置
    '　　　　cnt	O	:	ポイント数
    '　戻値：True...該当あり　False...該当なし
    '　机能説明：
    '----------------------------------------------------------------------------
    Public Function GetListPos(ByVal jobName As String, ByRef stPos As Integer, ByRef cnt As Integer) As Boolean

        Dim jbIx As Integer

        ' Returns the first index whose jobID matches and the length of the run of matches from
        ' there. The scan stops at the first non-match after the run, so later points of the same
        ' job are not counted. For jobs A, B, B, A, a search for B gives stPos 1 and cnt 2.
        stPos = -1
        cnt = 0
        For jbIx = 0 To m_JobList.Count - 1
            If m_JobList(jbIx).jobID = jobName Then
                If stPos = -1 Then
                    stPos = jbIx
                End If
                cnt = cnt + 1
            Else
                If stPos <> -1 Then
                    Exit For
                End If
            End If
        Next jbIx
        ' With no match, stPos stays -1 and the result is False.
        If cnt = 0 Then
            Return False
        End If
        Return True

    End Function
    '----------------------------------------------------------------------------
    '　機能：ポイントデータの取得
    '　引数：pos	I	:	位置
    '　　　　jobData	O	:	ポイントデータ
    '　戻値：なし
    '　机能説明：
    '----------------------------------------------------------------------------
    Public Sub GetList(ByVal pos As Integer, ByRef jobData As JobData)

        ' pos must be within 0..GetListCount()-1; the structure comes back as a copy, so edits
        ' reach the list only through SetList.
        jobData = m_JobList(pos)

    End Sub
    '----------------------------------------------------------------------------
    '　機能：ポイントデータの設定
    '　引数：pos	I	:	位置
    '　　　　jobData	I	:	ポイントデータ
    '　戻値：なし
    '　机能説明：
    '----------------------------------------------------------------------------
    Public Sub SetList(ByVal pos As Integer, ByVal jobData As JobData)

        ' Replaces the whole stored point at pos; the index range is the same as for GetList.
        m_JobList(pos) = jobData

    End Sub

    '----------------------------------------------------------------------------
    '　機能：ポイントデータの位置の取得
    '　引数：jobName, funcNo, typeNo, stepNo	I	:	検索条件
    '　戻値：位置(-1:該当なし)
    '　机能説明：
    '----------------------------------------------------------------------------
    Public Function GetListPosDtl(ByVal jobName As String, ByVal funcNo As Integer, _
                                  ByVal typeNo As Integer, ByVal stepNo As Integer) As Integer

        ' Returns the first index whose jobID, FuncNo, TypeNo and stppnt all equal the arguments,
        ' or -1 when none does. Unlike the duplicate check in AddList, frameNo is not part of the
        ' match.
        GetListPosDtl = -1
        For jbIx As Integer = 0 To m_JobList.Count - 1
            If m_JobList(jbIx).jobID <> jobName Then
                Continue For
            End If
            If m_JobList(jbIx).FuncNo <> funcNo Then
                Continue For
            End If
            If m_JobList(jbIx).TypeNo <> typeNo Then
                Continue For
            End If
            If m_JobList(jbIx).stppnt <> stepNo Then
                Continue For
            End If
            GetListPosDtl = jbIx
            Exit For
        Next jbIx
    End Function
End Class
