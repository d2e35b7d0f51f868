''' <summary>
''' Checks whether a ptxt line names one of a fixed set of motion and search commands, and remembers
''' the last command token examined so that GetCmd can report it.
''' </summary>
Public Class clsPtxtChk
    Private cCmd As String() = {"MOVJ", "MOVL", "MOVS", "MOVC2", "MOVC3", "IFMOV", "EXMOVJ", "EXMOVL", "EXMOVS", "EXMOVC2", "EXMOVC3", "POSI", "SSTCK", "SGAP", "SRCH"}
    Private m_cmd As String = ""

    ReadOnly Property GetCmd As String
        Get
            Return m_cmd
        End Get
    End Property
    ''' <summary>
    ''' ptxt行のコマンドが該当コマンドかチェック
    ''' </summary>
    ''' <param name="CmdName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PtxtCmdChk(CmdName As String) As Boolean
        If CmdName.Length <= 5 Then
            Return False
        End If
        Dim teamList() As String
        teamList = Split(CmdName.Trim, " ")
        If teamList.Length < 2 Then
            Return False
        End If
        ' Only the second space-separated token is compared, exactly and case-sensitively; m_cmd
        ' is set before the lookup, so GetCmd also reports tokens that were rejected.
        Dim cmd As String = teamList(1)
        Dim i As Integer = Array.IndexOf(cCmd, cmd.Trim)
        m_cmd = cmd.Trim
        If i < 0 Then
            Return False
        End If
        Return True
    End Function

End Class
