' Shared helper routines that need no instance: label parsing, fixed-width and fixed-decimal text
' formatting, input checks, string-to-number conversion that returns 0 instead of failing, and
' tests for existing directories and files. Each function works only on its arguments and keeps no
' state.
Option Explicit On

Imports System.Text
Imports System.IO
Imports System.Text.RegularExpressions


Public Class clsCommFunc

    ''' <summary>
    ''' Returns the text between the first "[" and the next "]", so "P[12]x" gives "12". A missing
    ''' bracket or "[]" gives an empty string.
    ''' </summary>
    Public Shared Function GetLabelStr(ByVal label As String) As String
        'ラベル名取得
        Dim labelStr As String = ""

        Dim start As Integer = label.IndexOf("[")
        If start < 0 Then
            Return labelStr
        End If
        Dim [end] As Integer = label.IndexOf("]", start + 1)
        If [end] < 0 Then
            Return labelStr
        End If

        If [end] <= start Then
            Return labelStr
        End If
        labelStr = label.Substring(start + 1, [end] - start - 1)

        Return labelStr
    End Function

    ''' <summary>
    ''' Expects the key twice with an integer between the two, so label "#12#abc" with key "#" gives
    ''' no = 12 and info = "abc". The number starts one character after the first key, so a longer
    ''' key leaves part of itself in the number text. info is changed only on success.
    ''' </summary>
    Public Shared Function GetLabelData(ByVal label As String, ByVal key As String,
                                       ByRef no As Integer, ByRef info As String) As Boolean
        Dim index As Integer = label.IndexOf(key)
        If index < 0 Then
            Return False
        End If
        Dim index2 As Integer = label.IndexOf(key, index + 1)
        If index2 < 0 Then
            Return False
        End If
        ' Keys next to each other, as in "##", leave no digits and are rejected.
        If (index2 - index) < 2 Then
            Return False
        End If

        Dim strNo As String = label.Substring(index + 1, index2 - index - 1)
        If String.IsNullOrEmpty(strNo) Then
            Return False
        End If

        If Not Integer.TryParse(strNo, no) Then
            Return False
        End If

        If index2 = label.Length - 1 Then
            info = ""
        Else
            info = label.Substring(index2 + 1)
        End If
        Return True

    End Function

    ''' <summary>
    ''' Cuts the text to size characters or pads it with trailing spaces, so "ab" with size 4 gives
    ''' "ab  ".
    ''' </summary>
    Public Shared Function SetStrDig(ByVal str As String, ByVal size As Integer) As String
        Dim S As String = ""

        If str.Length > size Then
            S = str.Substring(0, size)
        Else
            Dim sb As StringBuilder
            sb = New StringBuilder(str)
            Dim lenSp As Integer = size - str.Length
            sb.Insert(str.Length, " ", lenSp)
            S = sb.ToString()
        End If

        Return S
    End Function

    Public Shared Function SetDecDig(ByVal str As String,
                                     ByVal size As Integer, ByVal decp As Integer) As String
        Dim retstr As String = str
        Dim digit As Double
        Dim formatstr As String = ""

        ' Builds "{0 , size:Fdecp} ", which right-aligns the value in size columns with decp
        ' decimals and adds one trailing space: "3.14159", 8, 2 gives "    3.14 ". A bracketed
        ' value drops the space and narrows the width by one, so "(-1.5)" gives "(  -1.50)". Both
        ' cases produce size+1 characters when the number fits.
        formatstr = String.Format("{0}0 , {1}:F{2}{3} ", "{", size, decp, "}")
        '  ユーザ座標の場合は整数部－1
        If (Not (str.IndexOf("(") < 0)) Then
            str = str.Replace("(", "")
            str = str.Replace(")", "")
            formatstr = String.Format("({0}0 , {1}:F{2}{3})", "{", size - 1, decp, "}")
        End If
        If String.IsNullOrEmpty(str) Then str = "0"

        ' CDbl follows the current culture and throws for non-numeric text; only an empty value
        ' defaults to 0.
        digit = CDbl(str)
        retstr = String.Format(formatstr, digit)

        Return retstr

    End Function

    Public Shared Function SetDecDig2(ByVal str As String, _
                                 ByVal size As Integer, ByVal decp As Integer) As String

        Dim retstr As String = str
        Dim digit As Double
        Dim formatstr As String = ""

        ' Uses the same width and decimals as SetDecDig, but adds no trailing space and does not
        ' handle brackets.
        formatstr = String.Format("{0}0 , {1}:F{2}{3}", "{", size, decp, "}")

        If String.IsNullOrEmpty(str) Then str = "0"


        digit = CDbl(str)
        retstr = String.Format(formatstr, digit)

        Return retstr

    End Function

    Public Shared Function ChkAlphaNum(ByVal value As String) As Boolean
        ' Requires at least one character, and every character must be an ASCII letter or digit;
        ' an empty string fails.
        If Not Regex.IsMatch(value, "^[a-zA-Z0-9]+$") Then
            Return False
        End If
        Return True
    End Function

    Public Shared Function ChkTextLength(ByVal value As String, ByVal Length As Integer) As Boolean
        ' 世界対応
        If Not My.Application.Culture.Name = "ja-JP" Then
            '半角チェック
            Dim enc As Encoding = Encoding.GetEncoding("Shift_JIS")
            ' Outside the ja-JP culture, any character that takes two bytes in Shift_JIS makes the
            ' text invalid, whatever its length.
            If Not enc.GetByteCount(value) = value.Length Then
                Return False
            End If
        End If
        ' The length limit is checked with Utility.LenB in every culture.
        If Utility.LenB(value) > Length Then
            Return False
        End If

        Return True
    End Function

    Public Shared Function ChgBraketed(ByVal value As String) As Single
        Dim ret As Single
        ' Plain numbers are returned directly. Otherwise the parentheses are stripped, so "(1.5)"
        ' gives 1.5, and anything still unconvertible gives 0.
        If Single.TryParse(value, ret) Then
            Return ret
        End If
        Dim str As String = value
        str = str.Replace("(", "")
        str = str.Replace(")", "")
        Try
            ret = CSng(str)
        Catch ex As Exception
            ret = 0
        End Try
        Return ret

    End Function

    Public Shared Function CreatDir(ByVal strDir As String) As Boolean

        Dim Sts As Boolean = True

        ' Returns True when the folder already exists or was created, and False for empty input or
        ' a failed create.
        If String.IsNullOrEmpty(strDir) Then
            Return False
        End If
        If Directory.Exists(strDir) Then
            Return Sts
        End If
        Try
            Directory.CreateDirectory(strDir)
        Catch ex As Exception
            Sts = False
        End Try
        Return Sts

    End Function

    Public Shared Function DirExist(ByVal strDir As String) As Boolean

        Dim Sts As Boolean = True

        If Directory.Exists(strDir) Then
            Return True
        End If

        Return False

    End Function


    Public Shared Function FileExist(ByVal strFile As String) As Boolean

        Dim Sts As Boolean = True

        '存在するか調べる 
        If (System.IO.File.Exists(strFile)) Then
            Return True
        End If

        Return False

    End Function

    Public Shared Function TextForm(ByVal form As String, ByVal txt As String) As String

        Dim retstr As String = ""
        Dim data As Double = 0

        ' 数値に変換できるか
        If IsNumeric(txt) Then
            ' Text that IsNumeric rejects is formatted as 0, so form "0.00" with "abc" gives
            ' "0.00".
            data = Double.Parse(txt)
        End If

        retstr = data.ToString(form)

        Return retstr

    End Function

    ''' <summary>
    '''  文字列を実数に型変換する。
    ''' </summary>
    ''' <param name="strData">文字列</param>
    ''' <returns>実数</returns>
    ''' <remarks></remarks>
    Public Shared Function Str2double(ByVal strData As String) As Double

        Dim dblData As Double

        Try
            ' Non-numeric text yields 0 instead of an exception.
            dblData = CDbl(strData)

        Catch ex As Exception
            dblData = 0
        End Try

        Return dblData

    End Function

    ''' <summary>
    '''  文字列を整数に型変換する。
    ''' </summary>
    ''' <param name="strData">文字列</param>
    ''' <returns>整数</returns>
    ''' <remarks></remarks>
    Public Shared Function Str2Int(ByVal strData As String) As Integer

        Dim iData As Integer

        Try
            ' CInt rounds halves to the nearest even integer, so "2.5" gives 2 and "3.5" gives 4.
            ' Non-numeric or out-of-range text yields 0.
            iData = CInt(strData)

        Catch ex As Exception
            iData = 0
        End Try

        Return iData

    End Function

End Class
