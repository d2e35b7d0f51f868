' Checks a CSV weld-data file before it is loaded by reading it line by line as Shift_JIS. The
' file must contain an <ATTRIBUTE> marker, a <CONDITION> marker and a current row with enough
' fields, and any move-type row must match the move type stored for the current job step. The
' Version flag picks the row format: keys of "#" plus the attribute name with values in the third
' field, or the caption as key with values in the second field. A mismatch, a missing section or
' any exception shows a message box and returns False; otherwise it returns True and passes the
' file's move type back through mveType.
Option Strict Off
Option Explicit On

Imports System.Data.SQLite
Imports System.IO
Imports System.Text
Partial Friend Class frmAutoWeldData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' CSVファイルの、PSとCUを全てチェック、対象ファイルの動作内容
    ''' </summary>
    ''' <returns>チェック結果</returns>
    Public Function checkWeldFile(ByVal loadPath As String, ByRef mveType As String, ByVal Version As Boolean) As Boolean

        ' These flags start False and are only ever set to True, so each records whether its row
        ' appeared anywhere in the file, in any order.
        Dim check1 As Boolean = Nothing
        Dim check2 As Boolean = Nothing
        Dim check3 As Boolean = Nothing
        Dim arr As Object()
        ' The expected move type is looked up from m_JobNo and m_StepNo, so both must be set
        ' before this is called.
        Dim s_Moving As String = g_XmlIO.GetInstAttribute(g_XmlIO.GetJobIndexByNumber(m_JobNo), m_StepNo, g_DbList.USER_MOVETYPE.atr)
        Try

            Using reader As New StreamReader(loadPath, System.Text.Encoding.GetEncoding("Shift_JIS"))
                While Not reader.EndOfStream
                    Dim tmpStr As String = reader.ReadLine()
                    Dim mveStr As String = Nothing
                    ' Split returns at least one element even for an empty line, so arr(0) can
                    ' always be compared.
                    arr = Split(tmpStr, ",")

                    If tmpStr.Contains("<ATTRIBUTE>") Then
                        check1 = True
                    End If

                    If tmpStr.Contains("<CONDITION>") Then
                        check2 = True
                    End If

                    If Version Then
                        If arr(0) = ("#" & g_StdPrm.CUR.atr) Then
                            ' With Version, a row such as "#key,x,value" needs the third field, so
                            ' more than two elements are required; without Version,
                            ' "caption,value" needs only more than one.
                            If arr.Length > 2 Then
                                check3 = True
                            End If
                        End If

                    ElseIf Not Version Then
                        If arr(0) = g_StdPrm.CUR.cpt Then
                            If arr.Length > 1 Then
                                check3 = True
                            End If
                        End If
                    End If

                    If Version Then
                        If arr(0) = ("#" & g_DbList.USER_MOVETYPE.atr) Then
                            ' A move-type row with too few fields throws here, and the catch
                            ' shows the error text and returns False.
                            mveStr = arr(2)
                            ' The first move-type row that differs stops the read at once; if
                            ' several rows match, mveType keeps the last one, and if none exists
                            ' mveType is left unchanged and this check passes.
                            If s_Moving <> mveStr Then
                                reader.Close()
                                Dim msg1 As String = My.Resources.Resources.ResourceManager.GetString("FA_AutoWeldData_30")
                                MessageBox.Show(msg1, _
                                                "LoadCSV",
                                                MessageBoxButtons.OK,
                                                MessageBoxIcon.Exclamation,
                                                MessageBoxDefaultButton.Button1,
                                                MessageBoxOptions.DefaultDesktopOnly)

                                Return False
                            End If
                            mveType = mveStr
                        End If

                    ElseIf Not Version Then

                        If arr(0) = g_DbList.USER_MOVETYPE.cpt Then
                            ' A caption-only move-type row throws here too and is rejected by the
                            ' catch.
                            mveStr = arr(1)
                            If s_Moving <> mveStr Then
                                reader.Close()
                                Dim msg1 As String = My.Resources.Resources.ResourceManager.GetString("FA_AutoWeldData_30")
                                MessageBox.Show(msg1, _
                                                "LoadCSV",
                                                MessageBoxButtons.OK,
                                                MessageBoxIcon.Exclamation,
                                                MessageBoxDefaultButton.Button1,
                                                MessageBoxOptions.DefaultDesktopOnly)

                                Return False
                            End If
                            mveType = mveStr
                        End If

                    End If


                End While

                ' Reached only after the whole file has been read, so one missing row rejects the
                ' file with its own message.
                If Not check1 Or Not check2 Or Not check3 Then
                    Dim msg1 As String = My.Resources.Resources.ResourceManager.GetString("FA_AutoWeldData_31")
                    MessageBox.Show(msg1, _
                                    "CSV",
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Exclamation,
                                    MessageBoxDefaultButton.Button1,
                                    MessageBoxOptions.DefaultDesktopOnly)

                    Return False
                End If
            End Using
            Return True

        Catch ex As Exception

            ' Any read or parse error rejects the file and shows the error text.
            MessageBox.Show(ex.Message, _
                            "LoadCSV",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation,
                            MessageBoxDefaultButton.Button1,
                            MessageBoxOptions.DefaultDesktopOnly)
            Return False
        End Try


    End Function

End Class
