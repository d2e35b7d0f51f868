' Loads a comma-separated robot list into parallel lists of names and integer types, and answers
' name and type lookups through a shared, lazily created instance. RobotFile must run first; until
' then the count is zero and every type lookup returns -1.
Option Explicit On

''' <summary>ロボットファイルクラス</summary>
Public Class clsRobotfile

    ''' <summary>
    ''' Created on the first Instance access; the public constructor still allows separate instances
    ''' with their own lists.
    ''' </summary>
    Private Shared _instance As clsRobotfile

    ''' <summary>ロボット名リスト</summary>
    Private m_Name As New List(Of String)
    ''' <summary>ロボットリスト</summary>
    Private m_Rbt As New List(Of Integer)
	
	''' <summary>
	''' シングルトン
	''' </summary>
	''' <returns>インスタンス</returns>
	Public Shared ReadOnly Property Instance As clsRobotfile
		Get
			If _instance Is Nothing Then
				_instance = New clsRobotfile()
			End If
			Return _instance
		End Get
	End Property

	''' <summary>ロボット数</summary>
	Public ReadOnly Property GetRbtCnt() As Integer
        Get
            Return m_Name.Count
        End Get
    End Property

    ''' <summary>ロボット名</summary>
    Default Public ReadOnly Property GetRbtName(ByVal index As Integer) As String
        Get
            ' An index outside 0 to GetRbtCnt-1 makes the list throw.
            Return m_Name(index)
        End Get
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' ロボットファイルの読込
    ''' </summary>
    ''' <param name="file">読込する機種ファイル</param>
    ''' <returns>
    ''' エラーチェック
    ''' </returns>
    ''' <remarks></remarks>
    Public Function RobotFile(ByVal file As String) As Boolean
        Dim rbtcheck As New List(Of String)
		
        ' The lists are cleared up front, so a failed or partial load leaves only the entries read
        ' before the failure.
        m_Name.Clear()
        m_Rbt.Clear()
        rbtcheck.Clear()

        Dim sRd As System.IO.StreamReader = Nothing

        Dim strLine As String
        Dim rbt() As String
        Dim idx As Integer
        Dim sNo As String

        Dim bRtn As Boolean = True
        Try
            sRd = New System.IO.StreamReader(file)

        Catch ex As Exception
            Return False
        End Try

        Try
            'ファイルを一行ずつ読み込む 
            strLine = sRd.ReadLine
            ' The first line was read and discarded above as a header. Each further line needs at
            ' least two fields; shorter lines are skipped.
            Do While sRd.Peek() >= 0
                strLine = sRd.ReadLine
                rbt = Split(strLine, ",")

                If rbt.Length < 2 Then
                    Continue Do
                End If

                sNo = rbt(0).ToUpper

                ' Duplicate names are detected case-insensitively after trimming; the first
                ' duplicate stops reading and the method returns False.
                If rbtcheck.Count > 0 Then
                    idx = rbtcheck.IndexOf(sNo.Trim)
                    If Not idx < 0 Then
                        bRtn = False
                        Exit Do
                    End If
                End If

                ' A type that is not an integer is stored as 0 rather than rejecting the line.
                If Not Integer.TryParse(rbt(1), idx) Then
                    idx = 0
                End If

                ' Names are stored trimmed, in their original case, at the same index as their
                ' type in m_Rbt.
                m_Name.Add(rbt(0).Trim)
                m_Rbt.Add(idx)
                rbtcheck.Add(sNo.Trim)

            Loop
        Catch ex As Exception
            bRtn = False
        Finally
            sRd.Close()
        End Try

        Return bRtn
    End Function

    ''' <summary>ロボットタイプ取得</summary>
    ''' <param name="name">ロボット名称</param>
    ''' <returns>
    ''' ロボットタイプ
    ''' </returns>
    Public Function GetRbtType(ByVal name As String) As Integer

        Dim idx As Integer

        ' The lookup is exact and case-sensitive against the stored trimmed names; an unknown name
        ' gives -1.
        idx = m_Name.IndexOf(name)
        If idx < 0 Then
            Return -1
        End If
        idx = m_Rbt(idx)

        Return idx
    End Function

End Class
