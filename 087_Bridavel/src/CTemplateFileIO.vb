Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' Reads template.txt from the application directory in Shift_JIS when constructed.
''' </summary>
Public Class CTemplateFileIO
    ''' <summary>
    ''' The property hands out this same list instance, so callers can change the parsed entries.
    ''' </summary>
    Private m_fList As New List(Of CListTemplate)
    Public ReadOnly Property fList As List(Of CListTemplate)
        Get
            Return m_fList
        End Get
    End Property

    ''' <summary>
    ''' template.txtのフォーマット　開始を「/*start」　終了を「/*end」とし
    ''' ランダム（0～999）なコロンの数値番号を元に取り出す。
    '''  e.g) 
    '''  /*start
    '''　%number%=101
    '''　%name%=unique_template
    '''　%shape%=square
    '''　%point%=4
    '''　%hokan%=spline
    '''  %reverse%=normal
    '''　/*honbun
    '''    2; ---> some code
    '''　 3; ---> some code
    '''  /*end
    ''' </summary>
    ''' <param name="key">コロン数数値</param>
    ''' <returns>インデックス</returns>
    ''' <remarks>0から始まるインデックスを返す。</remarks>
    Public Function getIndexFromKey(ByVal key As Integer, ByRef rtnIndex As String) As Boolean
        ' Starts at -1 so the first increment gives index 0.
        Dim cnt As Integer = -1

        For Each cList As CListTemplate In m_fList
            cnt += 1
            ' The first entry whose number matches wins, so for duplicate numbers the earlier
            ' block is returned. rtnIndex is left unchanged when nothing matches.
            If CType(cList.number, Integer) = key Then
                rtnIndex = CType(cnt, String)
                Return True
            End If
        Next
        Return False

    End Function

    Public Sub New()

        ' makeTemplateList only appends, so a second call without clearing would duplicate every
        ' entry.
        m_fList.Clear()
        makeTemplateList()

    End Sub
    ''' <summary>
    ''' template.txtを読み、Templateを登録する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function makeTemplateList() As Boolean
        Dim cnt As Integer = -1
        Dim inHonbun As String = False
        Dim tmpTemplate As String = ""

        Try
            Using sr As New StreamReader(My.Application.Info.DirectoryPath & "\template.txt", System.Text.Encoding.GetEncoding("Shift_JIS"))
                While Not sr.EndOfStream
                    Dim strLine As String
                    Dim strHokan As String = ""
                    strLine = sr.ReadLine()

                    If inHonbun AndAlso Not searchString(strLine, Regex.Escape("/*end")) Then
                        tmpTemplate += strLine + vbCrLf
                    End If
                    ' Key lines always go to the most recently opened entry, at index cnt.
                    If searchString(strLine, Regex.Escape("/*start")) Then
                        m_fList.Add(New CListTemplate)
                        cnt += 1
                    ElseIf replaceString(strLine, "%number%", strHokan) Then
                        m_fList(cnt).number = strHokan
                    ElseIf replaceString(strLine, "%name%", strHokan) Then
                        m_fList(cnt).name = strHokan
                    ElseIf replaceString(strLine, "%shape%", strHokan) Then
                        m_fList(cnt).shape = strHokan
                    ElseIf replaceString(strLine, "%point%", strHokan) Then
                        m_fList(cnt).point = strHokan
                    ElseIf replaceString(strLine, "%hokan%", strHokan) Then
                        m_fList(cnt).hokan = strHokan
                    ElseIf replaceString(strLine, "%reverse%", strHokan) Then
                        m_fList(cnt).reverse = strHokan
                    ElseIf searchString(strLine, Regex.Escape("/*honbun")) Then
                        inHonbun = True
                    ElseIf searchString(strLine, Regex.Escape("/*end")) Then
                        inHonbun = False
                        ' Body lines are kept with vbCrLf endings, for example "2;" and "3;"
                        ' become "2;" & vbCrLf & "3;" & vbCrLf.
                        m_fList(cnt).honbun = tmpTemplate
                        tmpTemplate = ""
                    End If
                End While
            End Using
            Return True
        Catch ex As Exception
            MessageBox.Show("NO Templatefile or Error Templatefile", "CTemplateFile", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' 正規表現での検索
    ''' </summary>
    ''' <param name="string1">検索対象</param>
    ''' <param name="string2">検索文字列</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function searchString(ByVal string1 As String, ByVal string2 As String) As Boolean
        Dim pattern As String = string2

        Dim r As New Regex(pattern)
        Dim m As Match = r.Match(string1)
        If m.Success Then
            Return True
        End If

    End Function
    ''' <summary>
    ''' 正規表現での検索
    ''' </summary>
    ''' <param name="string1">検索対象</param>
    ''' <param name="string2">検索文字列</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function replaceString(ByVal string1 As String, ByVal string2 As String, ByRef rtnstring As String) As Boolean
        ' The value must be word characters, so "%name%=my-tpl" yields "my". The \d+ alternative
        ' matches nothing that \w+ would not.
        Dim pattern As String = string2 + "=\d+|" + string2 + "=\w+"

        ' For "%point%=4" the match is "%point%=4", which the next step reduces to "4".
        Dim r As New Regex(pattern)
        Dim m As Match = r.Match(string1)
        If m.Success Then
            ' Strips the "key=" prefix, leaving only the value.
            rtnstring = Replace(m.Value, string2 + "=", "")
            Return True
        End If
    End Function


End Class
