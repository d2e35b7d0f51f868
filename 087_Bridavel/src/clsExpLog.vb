' Appends exception details to a monthly log file in the Log folder under the application's
' startup path. The file is named Log_ followed by the year and two-digit month. It also deletes
' log files outside the retention window. Both methods build names from the current date in the
' same yyyyMM form, so DelExpLog recognizes the files WriteExpLog creates.
Option Explicit On

Imports System.IO
Imports System.Text

Public Class clsExpLog

    Public Const LOG_DIR As String = "\Log"
    Private Const LOG_FILE As String = "Log_"
    Private Const LOG_EXT As String = ".txt"
    Private Const SAVE_MOUTH As Integer = 2 ' 現在月から過去２ヶ月保有

    #Region "　例外ログ書き込み "

    Public Sub WriteExpLog(ByVal exp As Exception)
        Dim sw As StreamWriter
        '現在時刻を取得
        Dim dtStart As DateTime = DateTime.Now
        ' ログフォルダを参照
        Dim logfolder As String = Application.StartupPath & LOG_DIR
        ' ログファイル名
        Dim Logfile As String = LOG_FILE & dtStart.Year.ToString() & dtStart.Month.ToString("00") & LOG_EXT
        ' ログファイルパス
        Logfile = IO.Path.Combine(logfolder, Logfile)

        Try
            ' If the file cannot be opened, for example because the Log folder is missing, the
            ' entry is dropped silently.
            sw = New StreamWriter(Logfile, True, System.Text.Encoding.GetEncoding("Shift_JIS"))
        Catch ex As Exception
            Exit Sub
        End Try

        Dim sMsg As String = "[Exception]" & dtStart.ToString("G")
        Dim sExp1 As String = "Message:" & exp.Message
        Dim sExp2 As String = "Source :" & exp.Source
        Dim sExp3 As String = "Trace  :" & exp.StackTrace

        Try
            sw.WriteLine(sMsg)
            sw.WriteLine(sExp1)
            sw.WriteLine(sExp2)
            sw.WriteLine(sExp3)
        Catch ex As Exception
            ' If writing fails, the stack trace is shown in a message box instead; Finally closes
            ' the writer either way.
            System.Windows.Forms.MessageBox.Show(sExp3)
        Finally
            sw.Close()
        End Try
    End Sub

    Public Sub DelExpLog()

        Dim dtStart As DateTime = DateTime.Now
        Dim today As Integer = dtStart.Year * 100 + dtStart.Month
        Dim dtLimit As DateTime = dtStart.AddMonths(-SAVE_MOUTH)
        Dim limit As Integer = dtLimit.Year * 100 + dtLimit.Month
        Dim dir As New System.IO.DirectoryInfo(Application.StartupPath & LOG_DIR)
        Dim files = dir.GetFiles("Log_*.txt")
        Dim fileno As Integer = 0
        Dim sday As String = ""

        For Each file In files
            sday = file.Name.Replace(LOG_FILE, "")
            sday = sday.Replace(LOG_EXT, "")
            If Not Integer.TryParse(sday, fileno) Then
                Continue For
            End If
            Try
                ' Keeps files whose year-month number is after the limit and not after the current
                ' month. With SAVE_MOUTH 2 that is the current and the previous month; older files
                ' and any dated in the future are deleted. Names that do not reduce to an integer
                ' are skipped.
                If (fileno <= limit) Or (fileno > today) Then
                    IO.File.Delete(file.FullName)
                End If
            Catch ex As Exception

            End Try
        Next

    End Sub

#End Region

End Class
