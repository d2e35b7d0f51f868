Public Class clsProcess

    Private Function FileChk(ByVal strFile As String) As Boolean
        FileChk = False
        If System.IO.File.Exists(strFile) = False Then
            Exit Function
        End If
        FileChk = True
    End Function
    ''' <summary>プロセス実行</summary>
    ''' <param name="iTimeOut">タイムアウト値*ms -1:待ちなし</param>
    ''' <param name="strFile">対象ファイル</param>
    ''' <param name="strParam">パラメータ</param>
    ''' <returns>0:正常終了 1:ファイルなし 2:起動失敗・タイムアウト・異常終了</returns>
    ''' <remarks></remarks>
    Public Function ProcStart(ByVal iTimeOut As Integer, ByVal strFile As String, ByVal strParam As String) As Integer
        Dim ret As Integer
        Dim myProcess As New System.Diagnostics.Process()

        ' 1 is returned while the file check fails; from here on any exit other than a clean zero
        ' exit code returns 2.
        ProcStart = 1
        If FileChk(strFile) = False Then
            Exit Function
        End If

        ' The program's paths join folders with "\"; where the separator is another (Mono on Linux),
        ' the runtime looks for the started exe's .config under the path as given and reads "\" in
        ' the arguments as an escape, so the file and its path argument get the platform's separator.
        myProcess.StartInfo.FileName = strFile.Replace("\"c, IO.Path.DirectorySeparatorChar)
        myProcess.StartInfo.Arguments = strParam.Replace("\"c, IO.Path.DirectorySeparatorChar)
        ' Without the shell, strFile must be an executable, and CreateNoWindow takes effect.
        myProcess.StartInfo.UseShellExecute = False
        myProcess.StartInfo.CreateNoWindow = True


        ProcStart = 2
        Try
            myProcess.Start()
        Catch ex As Exception
            myProcess.Close()
            Exit Function
        End Try

        If iTimeOut = -1 Then
            myProcess.WaitForExit()
        Else
            myProcess.WaitForExit(iTimeOut)
        End If

        Try
            ' After a timeout the process is still running, so ExitCode throws and the result is
            ' 2; Close does not stop it.
            ret = myProcess.ExitCode
        Catch ex As Exception
            ret = 1
        End Try
        myProcess.Close()

        If ret <> 0 Then
            Exit Function
        End If

        ProcStart = 0
    End Function

End Class
