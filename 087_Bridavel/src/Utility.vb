' Shared string helpers for byte-based lengths and substrings, text-encoding detection, and
' resource lookup. LenB uses GetCode on the default ANSI bytes of a string to choose the encoding
' it counts bytes in. MidB slices by Shift_JIS byte positions, and GetResStr returns a visible
' placeholder for missing resource keys.
Imports System.Text

Friend Class Utility
    '文字列バイト数を返す
    Public Shared Function LenA(ByVal str As String) As Integer
        Return System.Text.Encoding.GetEncoding("Shift-JIS").GetBytes(str).Length
    End Function

    ''' <summary>
    ''' Counts bytes in whichever encoding GetCode detects from the string's default ANSI bytes.
    ''' </summary>
    Public Shared Function LenB(ByVal str As String) As Integer
        ' バイト数を返す
        Return GetCode(UnicodeStringToBytes(str)).GetByteCount(str)
    End Function

    Public Shared Function UnicodeStringToBytes(str As String) As Byte()

        ' コンピュータの既定のANSIコードページのByte値に変換する
        Return System.Text.Encoding.Default.GetBytes(str)

    End Function

    ''' <summary>
    ''' iStart is a 1-based byte position. MidB("abcdef", 2, 3) reads bytes 1 to 3 (0-based) and
    ''' gives "bcd".
    ''' </summary>
    Public Shared Function MidB(ByVal stTarget As String, ByVal iStart As Integer, ByVal iByteSize As Integer) As String

        Dim enc As System.Text.Encoding
        Dim bytTarget As Byte()

        ' Encoding オブジェクト取得
        enc = Encoding.GetEncoding("Shift_JIS")

        ' 対象文字列から指定バイト数文字列取得
        bytTarget = enc.GetBytes(stTarget)
        MidB = enc.GetString(bytTarget, iStart - 1, iByteSize)

    End Function

    ''' <summary>
    ''' Detects an encoding in stages: control bytes, then pure ASCII, then ISO-2022-JP escapes (all
    ''' code page 50220), then scores for EUC-JP, Shift_JIS and UTF-8. It returns Nothing when bytes
    ''' 0 to 6, 127 or 255 appear without a UTF-16LE pattern.
    ''' </summary>
    Public Shared Function GetCode(bytes As Byte()) As System.Text.Encoding
        Dim length As Integer = bytes.Length
        Dim b1, b2, b3, b4 As Byte

        'Unicode
        'Unicode (Big-Endian)
        Dim unknown As Boolean = False
        Dim i As Integer
        For i = 0 To length - 1
            b1 = bytes(i)
            If (0 <= b1 AndAlso b1 <= 6) OrElse b1 = 127 OrElse b1 = 255 Then
                unknown = True
                ' A zero byte followed by an ASCII byte is taken as UTF-16LE, as in the bytes for
                ' "A" and "B" in UTF-16LE: 41 00 42 00.
                If b1 = 0 AndAlso i < length - 1 AndAlso bytes(i + 1) <= 127 Then
                    Return Encoding.Unicode  'UTF-16LE
                End If
            End If
        Next

        If unknown Then
            Return Nothing
        End If

        'SJIS, EUC, UTF-8のいずれか
        'ASCII (0x00 - 0x1F以外で判断できるのはここまで)
        Dim ascii As Boolean = True
        For i = 0 To length - 1
            b1 = bytes(i)
            If b1 = &H1B OrElse 128 <= b1 Then
                ascii = False
                Exit For
            End If
        Next
        If ascii Then
            Return Encoding.ASCII
        End If

        'ISO-2022-JPのチェック
        For i = 0 To length - 3
            b1 = bytes(i)
            b2 = bytes(i + 1)
            b3 = bytes(i + 2)

            If b1 = &H1B Then
                If b2 = &H24 AndAlso b3 = &H40 Then
                    'ESC $ @
                    'JIS X 0208-1978
                    Return Encoding.GetEncoding(50220)
                ElseIf b2 = &H24 AndAlso b3 = &H42 Then
                    'ESC $ B
                    'JIS X 0208-1983
                    Return Encoding.GetEncoding(50220)
                ElseIf b2 = &H28 AndAlso (b3 = &H42 OrElse b3 = &H4A) Then
                    'ESC ( B
                    'ESC ( J
                    'JIS X 0201 Roman
                    'JUSE X 0201 Roman
                    Return Encoding.GetEncoding(50220)
                ElseIf b2 = &H28 AndAlso b3 = &H49 Then
                    'ESC ( I
                    'JIS X 0201 Kana
                    Return Encoding.GetEncoding(50220)
                ElseIf i < length - 3 Then
                    b4 = bytes(i + 3)
                    If b2 = &H24 AndAlso b3 = &H28 AndAlso b4 = &H44 Then
                        'ESC $ ( D
                        'JIS X 02121990
                        Return Encoding.GetEncoding(50220)
                    ElseIf i < length - 5 AndAlso _
                        b2 = &H26 AndAlso b3 = &H40 AndAlso _
                        b4 = &H1B AndAlso bytes(i + 4) = &H24 AndAlso bytes(i + 5) = &H42 Then
                        'ESC & @ ESC $ B
                        'JIS X 02081990
                        Return Encoding.GetEncoding(50220)
                    End If
                End If
            End If
        Next

        'EUC Japan
        Dim eucjp As Integer = 0
        ' Each scorer adds the length of each valid multi-byte sequence it finds. Advancing i
        ' inside the loop skips the bytes already counted.
        For i = 0 To length - 2
            b1 = bytes(i)
            b2 = bytes(i + 1)
            If ((&HA1 <= b1 AndAlso b1 <= &HFE) AndAlso _
                (&HA1 <= b2 AndAlso b2 <= &HFE)) OrElse _
                (b1 = &H8E AndAlso (&HA1 <= b2 AndAlso b2 <= &HDF)) Then
                eucjp += 2
                i += 1
            ElseIf i < length - 2 Then
                b3 = bytes(i + 2)
                If b1 = &H8F AndAlso (&HA1 <= b2 AndAlso b2 <= &HFE) AndAlso _
                    (&HA1 <= b3 AndAlso b3 <= &HFE) Then
                    eucjp += 3
                    i += 2
                End If
            End If
        Next

        Dim sjis As Integer = 0
        For i = 0 To length - 2
            b1 = bytes(i)
            b2 = bytes(i + 1)
            If ((&H81 <= b1 AndAlso b1 <= &H9F) OrElse (&HE0 <= b1 AndAlso b1 <= &HFC)) AndAlso _
              ((&H40 <= b2 AndAlso b2 <= &H7E) OrElse (&H80 <= b2 AndAlso b2 <= &HFC)) Then
                sjis += 2
                i += 1
            End If
        Next

        'UTF-8
        Dim utf8 As Integer = 0
        For i = 0 To length - 2
            b1 = bytes(i)
            b2 = bytes(i + 1)
            If ((&HC0 <= b1 AndAlso b1 <= &HDF) AndAlso _
                (&H80 <= b2 AndAlso b2 <= &HBF)) Then
                utf8 += 2
                i += 1
            ElseIf i < length - 2 Then
                b3 = bytes(i + 2)
                If ((&HE0 <= b1 AndAlso b1 <= &HEF) AndAlso _
                    (&H80 <= b2 AndAlso b2 <= &HBF) AndAlso _
                    (&H80 <= b3 AndAlso b3 <= &HBF)) Then
                    utf8 += 3
                    i += 2
                End If
            End If
        Next

        'Japanese
        If eucjp > sjis AndAlso eucjp > utf8 Then
            Return Encoding.GetEncoding(51932)  'eucjp
        ElseIf sjis >= eucjp AndAlso sjis >= utf8 Then
            Return Encoding.GetEncoding(932)  'sjis
        ElseIf utf8 > eucjp AndAlso utf8 > sjis Then
            Return Encoding.UTF8
        End If

        Return Encoding.Default  'Unknown
    End Function

    Public Shared Function GetResStr(ByVal StrName As String) As String
        Dim str As String = My.Resources.ResourceManager.GetString(StrName, My.Application.Culture)
        ' A missing key gives readable text naming the key instead of Nothing.
        If str Is Nothing Then
            str = "Not define Resource [" + StrName + "]"
        End If
        Return str
    End Function

End Class
