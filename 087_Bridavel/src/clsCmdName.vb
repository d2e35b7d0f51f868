''' <summary>
''' Maps a numeric command code to its mnemonic text, using TypeNo only for code 46, where it picks
''' between the search variants. A starred mnemonic sits 80 above its plain form, so 2 gives MOVL
''' and 82 gives MOVL*. Codes with an empty Case, and any code not listed, return an empty string.
''' </summary>
Public Class clsCmdName
    Public Sub New()

    End Sub
    Public Shared Function GetCmdName(cmdNo As Integer, TypeNo As Integer) As String
        ' Stays empty unless a Case assigns it, and that empty string is what callers get for
        ' unmapped codes.
        Dim ret As String = ""
        Select Case cmdNo
            Case 0
                ret = "POINT"
            Case 1
                ret = "MOVJ"
            Case 2
                ret = "MOVL"
            Case 82
                ret = "MOVL*"
            Case 3
                ret = "MOVS"
            Case 83
                ret = "MOVS*"
            Case 4
                ret = "MOVC2"
            Case 84
                ret = "MOVC2*"
            Case 5
                ret = "MOVC3"
            Case 85
                ret = "MOVC3*"
            ' Visual Basic cases never fall through, so an empty Case like this one returns an
            ' empty string rather than the next case's text: 6 gives "", not IFMOV.
            Case 86
            Case 6
            Case 87
            Case 7
            Case 8
                ret = "IFMOV"
            Case 88
                ret = "IFMOV*"
            Case 9
                ret = "EXMOVJ"
            Case 89
            Case 10
                ret = "EXMOVL"
            Case 90
                ret = "EXMOVL*"
            Case 11
                ret = "EXMOVS"
            Case 91
                ret = "EXMOVS*"
            Case 12
                ret = "EXMOVC2"
            Case 92
                ret = "EXMOVC2*"
            Case 13
                ret = "EXMOVC3"
            Case 93
                ret = "EXMOVC3*"
            Case 14
                ret = "POSI"
            Case 15
                ret = "LABEL"
            ' Codes 16 and 18 to 22 each match their own empty Case, so only 17 reaches JOBJUMP.
            Case 16
            Case 18
            Case 19
            Case 20
            Case 21
            Case 22
            Case 17
                ret = "JOBJUMP"
            Case 23
                ret = "JOBCALL"
            Case 24
                ret = "JOBRET"
            Case 25
                ret = "SET"
            Case 26
            Case 27 '2019/05/22
                ret = "REGGET"
            Case 28
            Case 29
            Case 30
            Case 31
                ret = "SFTREAD"
            Case 32
                ret = "3DSFT"
            Case 33
                ret = "PSFT"
            Case 34
                ret = "RSFT"
            Case 35
            Case 36
                ret = "TOOLSFT"
            Case 37
                ret = "LINESFT"
            Case 38
                ret = "SFTCANCEL"
            Case 39
            Case 40
            Case 41
            Case 42
            Case 43
            Case 46 'サーチ
                ' TypeNo matters only here: 6 or 7 yields SSTCK, 8 yields SGAP, and any other
                ' type, including 0, yields SRCH.
                Select Case TypeNo
                    Case 6, 7
                        ret = "SSTCK"
                    Case 8
                        ret = "SGAP"
                    Case Else
                        ret = "SRCH"
                End Select
            Case 44
            Case 45
            Case 47
            Case 48
            Case 49
            Case 50
                ret = "WELD"
            Case 51
                ret = "WELDEND"
        End Select
        Return ret
    End Function

End Class
