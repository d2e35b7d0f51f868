' Maps an 11-row numeric table and an acceleration count to and from the LANMEVEL section through
' the Windows profile API in kernel32. Both public methods build the INI path from
' g_ModelPath.defRobotPath by keeping its folder and base name and using the .INI extension. Both
' walk KeyName in order, so row i of the data array belongs to KeyName(i), and each key holds
' three comma-separated values. Arrays passed in need at least 11 rows and 3 columns.
Imports System.Runtime.InteropServices
Imports System.Text

''' <summary>
''' Reads and writes per-axis robot settings in the LANMEVEL section of an INI file next to the robot
''' model file.
''' </summary>
Public Class clsRbtIni
    Private SEC_NAME As String = "LANMEVEL"
    Private ACC_KEY As String = "AutoAcc"
    Private KeyName() As String = _
        {"Axis_1", "Axis_2", "Axis_3", "Axis_4", "Axis_5", "Axis_6", _
         "Axis_R", "Axis_S", "Axis_T", "Axis_U", "Axis_V"}

    <DllImport("KERNEL32.DLL", CharSet:=CharSet.Auto)>
    Public Shared Function GetPrivateProfileString _
        (ByVal lpAppName As String, _
         ByVal lpKeyName As String, _
         ByVal lpDefault As String, _
         ByVal lpReturnedString As System.Text.StringBuilder, _
         ByVal nSize As Integer, _
         ByVal lpFileName As String) _
     As Integer
    End Function

    <DllImport("KERNEL32.DLL", CharSet:=CharSet.Auto)>
    Public Shared Function WritePrivateProfileString _
        (ByVal lpAppName As String, _
        ByVal lpKeyName As String, _
        ByVal lpString As String, _
        ByVal lpFileName As String) _
    As Integer
    End Function

    Public Sub GetLanmevel(ByRef data(,) As Double, ByRef accCnt As Integer)
        ' INIファイル読込
        Dim fileName As String = g_ModelPath.defRobotPath
        Dim iniFILE As String = System.IO.Path.GetDirectoryName(fileName) & _
                                "\" & System.IO.Path.GetFileNameWithoutExtension(fileName) & ".INI"

        ' 設定開始
        Dim sec As String = SEC_NAME

        ' 軸数
        Dim axis As Integer
        axis = KeyName.Length

        ' 軸設定値
        Dim strdat As String = ""
        Dim arry As String()
        Dim wrk As Double
        Dim wrk2 As Integer
        For i As Integer = 0 To (axis - 1)
            ' A missing or empty key returns "" from ReadIniStr, which splits into one field and
            ' leaves the row untouched; a single value such as "7" does the same.
            strdat = ReadIniStr(sec, KeyName(i), "", iniFILE)
            arry = strdat.Split(",")
            If arry.Length < 2 Then
                Continue For
            End If
            ' Up to three fields are read. For "1.5,,3", column 0 becomes 1.5, column 1 keeps its
            ' old value and column 2 becomes 3. A non-numeric field becomes 0, because TryParse
            ' outputs 0 when it fails.
            For j As Integer = 0 To Math.Min(2, arry.Length - 1)
                If String.IsNullOrEmpty(arry(j)) Then
                    Continue For
                End If
                Try
                    Double.TryParse(arry(j), wrk)
                    data(i, j) = wrk
                Catch ex As Exception
                End Try
            Next
        Next
        strdat = ReadIniStr(sec, ACC_KEY, "", iniFILE)
        If String.IsNullOrEmpty(strdat) Then
            Exit Sub
        End If
        Try
            Int32.TryParse(strdat, wrk2)
            ' A value that CInt cannot convert throws, and the catch leaves accCnt as it was
            ' passed in.
            accCnt = CInt(strdat)
        Catch ex As Exception
        End Try


    End Sub
    Public Sub PutLanmevel(ByVal data(,) As String, ByVal accCnt As String)
        ' INIファイルに書込み

        ' INI
        Dim fileName As String = g_ModelPath.defRobotPath
        Dim iniFILE As String = System.IO.Path.GetDirectoryName(fileName) & _
                                "\" & System.IO.Path.GetFileNameWithoutExtension(fileName) & ".INI"

        ' 書込開始
        Dim sec As String = SEC_NAME
        Dim stmp As String

        ' 軸数
        Dim axis As Integer
        axis = KeyName.Length

        ' 書込
        For i As Integer = 0 To (axis - 1)
            stmp = ""
            For j As Integer = 0 To 2
                ' Empty strings still produce separators, so "1", "", "3" writes "1,,3", which
                ' GetLanmevel reads back with column 1 unchanged.
                stmp = stmp & data(i, j)
                If j < 2 Then
                    stmp = stmp & ","
                End If
            Next
            Try
                WritePrivateProfileString(sec, KeyName(i), stmp, iniFILE)
            Catch ex As Exception
            End Try

        Next
        Try
            WritePrivateProfileString(sec, ACC_KEY, accCnt, iniFILE)
        Catch ex As Exception
        End Try

    End Sub
    Private Function ReadIniStr(ByVal strSec As String, ByVal strKey As String, ByVal strDef As String, ByVal strFile As String) As String

        Dim strTemp As String = ""
        Dim cmdReturn As Integer
        ' The API truncates values longer than this 256-character buffer.
        Dim strString As New StringBuilder(256)

        Try
            cmdReturn = GetPrivateProfileString(strSec, strKey, strTemp, strString, Convert.ToUInt32(strString.Capacity), strFile)
            ' The API returns the number of characters copied, so an empty or absent value yields
            ' strDef rather than an empty string.
            If cmdReturn < 1 Then
                ReadIniStr = strDef
                Exit Function
            End If
        Catch ex As Exception
            ReadIniStr = strDef
            Exit Function
        End Try

        ReadIniStr = strString.ToString
    End Function
End Class
