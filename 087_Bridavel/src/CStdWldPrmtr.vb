''' <summary>
''' Holds a fixed set of numbered parameter rows. Each row is a tbl value with an index, an
''' attribute key, a caption, an empty value string, the text form of a number, and min, max and
''' default values. The field initializers build the rows, and the constructor then replaces the
''' captions of rows 0 to 23 with resource strings. Callers read the rows by index through
''' getStdtbl, using TBLCNT or TBLCNT_M2 as the last index. CCrclWldPrmtr below follows the same
''' pattern with a shorter row list.
''' </summary>
Public Class CStdWldPrmtr
    ''' <summary>
    ''' The arguments are row index, attribute key, caption, value, the number stored as text in
    ''' sma, min, max and default. For this row, min 0 and max 9999.99 keep it non-negative, while
    ''' SFT_BW's range mirrors it down to -9999.99 and up to 0.
    ''' </summary>
    Public SFT_FW As tbl = New tbl(0, "CSSFTY", "開始[mm]", "", 2.0, 0, 9999.99, 0)
    Public SFT_BW As tbl = New tbl(1, "CESFTY", "終了[mm]", "", 2.0, -9999.99, 0, 0)
    Public SFT_HLZ As tbl = New tbl(2, "SFTX", "左右[mm]", "", 2.0, -9999.99, 9999.99, 0)
    Public SFT_YY As tbl = New tbl(3, "SFTY", "投影[mm]", "", 2.0, -9999.99, 9999.99, 0)
    Public SFT_VTL As tbl = New tbl(4, "SFTZ", "上下[mm]", "", 2.0, -9999.99, 9999.99, 0)
    Public SFT_A As tbl = New tbl(5, "SFTA", "A角[度]", "", 2.0, -180, 180, 0)
    Public SFT_B As tbl = New tbl(6, "SFTB", "B角[度]", "", 2.0, -180, 180, 0)
    ''' <summary>
    ''' Rows whose fifth argument is 0 get sma "0", rows with 1.0 get "1", and rows with 2.0 get
    ''' "2", because CStr drops the fractional zero of a whole Double.
    ''' </summary>
    Public CUR As tbl = New tbl(7, "CUR", "電流[A]", "", 0, 0, 999, 350)
    Public VOL As tbl = New tbl(8, "VOL", "電圧[V]", "", 1.0, 0, 99.9, 30)
    Public SPD As tbl = New tbl(9, "SPD", "速度[cpm]", "", 0, 0, 999, 45)
    ''' <summary>
    ''' This is the only row whose minimum is above 0: the range is 1 to 2 with default 1.
    ''' </summary>
    Public PWD As tbl = New tbl(10, "PWD", "電源", "", 0, 1, 2, 1)
    Public W_AMP As tbl = New tbl(11, "WAMP", "振幅[mm]", "", 1.0, -99.9, 99.9, 2)
    Public W_FRQ As tbl = New tbl(12, "WFRQ", "周波数[Hz]", "", 1.0, 0, 99.9, 2)
    Public W_INC As tbl = New tbl(13, "WINC", "傾き[度]", "", 1.0, -90, 90, 0)
    Public W_ROT As tbl = New tbl(14, "WROT", "回転[度]", "", 1.0, -90, 90, 0)
    Public A_LRT As tbl = New tbl(15, "ALRT", "X狙い[A]", "", 0, -99, 99, 0)
    Public A_LRC As tbl = New tbl(16, "ALRC", "X補正[0.01mm]", "", 0, 0, 99, 15)
    Public A_UDT As tbl = New tbl(17, "AUDT", "Z狙い[A]", "", 0, -99, 99, 0)
    Public A_UDC As tbl = New tbl(18, "AUDC", "Z補正[0.01mm]", "", 0, 0, 99, 15)
    Public E_CUR As tbl = New tbl(19, "CCUR", "ｸﾚｰﾀ電流[A]", "", 0, 0, 999, 250)
    Public E_VOL As tbl = New tbl(20, "CVOL", "ｸﾚｰﾀ電圧[V]", "", 1.0, 0, 99.9, 25)
    Public E_TIMR As tbl = New tbl(21, "CTIM", "ｸﾚｰﾀ時間[s]", "", 1.0, 0, 9.9, 2)
    Public WAIT As tbl = New tbl(22, "WAIT", "時間待ち[s]", "", 1.0, 0, 999.9, 2)
    Public NOZL As tbl = New tbl(23, "NOZL", "ﾉｽﾞﾙ清掃停止", "", 0, 0, 1, 0)
    ''' <summary>
    ''' This is the last index of rows 0 to 23, the rows the constructor localizes: 24 - 1 = 23, so
    ''' For i = 0 To TBLCNT stops at NOZL.
    ''' </summary>
    Public TBLCNT As Integer = 24 - 1
    ''' <summary>
    ''' Rows 24 to 26 sit past TBLCNT and keep their literal captions, because the constructor
    ''' assigns no resource string to them.
    ''' </summary>
    Public HEIGHT As tbl = New tbl(24, "HEIGHT", "底からの高さ", "", 1.0, 0, 999.99, 2)
    Public WIDTH As tbl = New tbl(25, "WIDTH", "幅", "", 0, 0, 999.99, 0)
    Public WIREFEED As tbl = New tbl(26, "WIREFEED", "ﾜｲﾔ送り速度", "", 0, 0, 99.9, 0)
    ''' <summary>
    ''' This is the last index once the three extra rows are included: 27 - 1 = 26, which is
    ''' WIREFEED.
    ''' </summary>
    Public TBLCNT_M2 As Integer = 27 - 1
    ''' <summary>
    ''' Field initializers run before this body, so each cpt assignment overwrites the caption
    ''' passed to the tbl constructor. The keys run from CA_DBTable_01 to CA_DBTable_24 in row
    ''' order. ResourceManager.GetString returns Nothing for a missing key, which would leave that
    ''' caption empty.
    ''' </summary>
    Sub New()
        SFT_FW.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_01")
        SFT_BW.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_02")
        SFT_HLZ.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_03")
        SFT_YY.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_04")
        SFT_VTL.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_05")
        SFT_A.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_06")
        SFT_B.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_07")
        CUR.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_08")
        VOL.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_09")
        SPD.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_10")
        PWD.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_11")
        W_AMP.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_12")
        W_FRQ.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_13")
        W_INC.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_14")
        W_ROT.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_15")
        A_LRT.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_16")
        A_LRC.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_17")
        A_UDT.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_18")
        A_UDC.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_19")
        E_CUR.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_20")
        E_VOL.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_21")
        E_TIMR.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_22")
        WAIT.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_23")
        NOZL.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_24")
    End Sub

    ''' <summary>
    ''' Maps an index from 0 to 26 to the matching row field. Because tbl is a Structure, the caller
    ''' receives a copy, so changing value or cpt on the result does not change the field held here.
    ''' </summary>
    Public Function getStdtbl(ByVal i As Integer) As tbl
        ' This is the result for any index outside 0 to 26: a blank tbl with iRow 0, Nothing
        ' strings and all numbers 0. So getStdtbl(27) or getStdtbl(-1) returns that blank row
        ' rather than throwing.
        getStdtbl = New tbl
        ' Each Case value equals the iRow given to that field, so getStdtbl(i).iRow equals i for
        ' every index from 0 to 26.
        Select Case i
            Case 0 : getStdtbl = SFT_FW
            Case 1 : getStdtbl = SFT_BW
            Case 2 : getStdtbl = SFT_HLZ
            Case 3 : getStdtbl = SFT_YY
            Case 4 : getStdtbl = SFT_VTL
            Case 5 : getStdtbl = SFT_A
            Case 6 : getStdtbl = SFT_B
            Case 7 : getStdtbl = CUR
            Case 8 : getStdtbl = VOL
            Case 9 : getStdtbl = SPD
            Case 10 : getStdtbl = PWD
            Case 11 : getStdtbl = W_AMP
            Case 12 : getStdtbl = W_FRQ
            Case 13 : getStdtbl = W_INC
            Case 14 : getStdtbl = W_ROT
            Case 15 : getStdtbl = A_LRT
            Case 16 : getStdtbl = A_LRC
            Case 17 : getStdtbl = A_UDT
            Case 18 : getStdtbl = A_UDC
            Case 19 : getStdtbl = E_CUR
            Case 20 : getStdtbl = E_VOL
            Case 21 : getStdtbl = E_TIMR
            Case 22 : getStdtbl = WAIT
            Case 23 : getStdtbl = NOZL
            Case 24 : getStdtbl = HEIGHT
            Case 25 : getStdtbl = WIDTH
            Case 26 : getStdtbl = WIREFEED

        End Select
    End Function
    ''' <summary>
    ''' This row record belongs to this class only. CCrclWldPrmtr declares its own tbl, so the two
    ''' are distinct types and cannot be assigned to each other.
    ''' </summary>
    Structure tbl
        Dim iRow As Integer
        Dim atr As String
        Dim cpt As String
        Dim value As String
        Dim sma As String
        Dim min As Double
        Dim max As Double
        Dim defo As Double
        ''' <summary>
        ''' Copies each argument into its field unchanged, except s, which is stored as text; for
        ''' example, 2.0 becomes "2".
        ''' </summary>
        Sub New(ByVal i As Integer, ByVal a As String, ByVal c As String, ByVal v As String, ByVal s As Double, ByVal mn As Double, ByVal mx As Double, ByVal df As Double)
            iRow = i
            atr = a
            cpt = c
            value = v
            sma = CStr(s)
            min = mn
            max = mx
            defo = df
        End Sub
    End Structure
End Class

''' <summary>
''' Same row layout as CStdWldPrmtr but without SFT_FW and SFT_BW, so every shared row sits two
''' indexes lower here: CUR is row 5 instead of 7. The atr keys, ranges and defaults match.
''' </summary>
Public Class CCrclWldPrmtr
    Public SFT_HLZ As tbl = New tbl(0, "SFTX", "左右[mm]", "", 2.0, -9999.99, 9999.99, 0)
    Public SFT_YY As tbl = New tbl(1, "SFTY", "投影[mm]", "", 2.0, -9999.99, 9999.99, 0)
    Public SFT_VTL As tbl = New tbl(2, "SFTZ", "上下[mm]", "", 2.0, -9999.99, 9999.99, 0)
    Public SFT_A As tbl = New tbl(3, "SFTA", "A角[度]", "", 2.0, -180, 180, 0)
    Public SFT_B As tbl = New tbl(4, "SFTB", "B角[度]", "", 2.0, -180, 180, 0)
    Public CUR As tbl = New tbl(5, "CUR", "電流[A]", "", 0, 0, 999, 350)
    Public VOL As tbl = New tbl(6, "VOL", "電圧[V]", "", 1.0, 0, 99.9, 30)
    Public SPD As tbl = New tbl(7, "SPD", "速度[cpm]", "", 0, 0, 999, 45)
    Public PWD As tbl = New tbl(8, "PWD", "電源", "", 0, 1, 2, 1)
    Public W_AMP As tbl = New tbl(9, "WAMP", "振幅[mm]", "", 1.0, -99.9, 99.9, 2)
    Public W_FRQ As tbl = New tbl(10, "WFRQ", "周波数[Hz]", "", 1.0, 0, 99.9, 2)
    Public W_INC As tbl = New tbl(11, "WINC", "傾き[度]", "", 1.0, -90, 90, 0)
    Public W_ROT As tbl = New tbl(12, "WROT", "回転[度]", "", 1.0, -90, 90, 0)
    Public A_LRT As tbl = New tbl(13, "ALRT", "X狙い[A]", "", 0, -99, 99, 0)
    Public A_LRC As tbl = New tbl(14, "ALRC", "X補正[0.01mm]", "", 0, 0, 99, 15)
    Public A_UDT As tbl = New tbl(15, "AUDT", "Z狙い[A]", "", 0, -99, 99, 0)
    Public A_UDC As tbl = New tbl(16, "AUDC", "Z補正[0.01mm]", "", 0, 0, 99, 15)
    Public E_CUR As tbl = New tbl(17, "CCUR", "ｸﾚｰﾀ電流[A]", "", 0, 0, 999, 250)
    Public E_VOL As tbl = New tbl(18, "CVOL", "ｸﾚｰﾀ電圧[V]", "", 1.0, 0, 99.9, 25)
    Public E_TIMR As tbl = New tbl(19, "CTIM", "ｸﾚｰﾀ時間[s]", "", 1.0, 0, 9.9, 2)
    Public WAIT As tbl = New tbl(20, "WAIT", "時間待ち[s]", "", 1.0, 0, 999.9, 2)
    Public NOZL As tbl = New tbl(21, "NOZL", "ﾉｽﾞﾙ清掃停止", "", 0, 0, 1, 0)
    ''' <summary>
    ''' This is the last valid index, 22 - 1 = 21 for NOZL; this class has no extra rows beyond it.
    ''' </summary>
    Public TBLCNT As Integer = 22 - 1
    ''' <summary>
    ''' Overwrites the captions after the field initializers run. The keys start at CA_DBTable_03,
    ''' so each row shares its resource string with the same row in CStdWldPrmtr even though its
    ''' index is shifted.
    ''' </summary>
    Sub New()
        SFT_HLZ.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_03")
        SFT_YY.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_04")
        SFT_VTL.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_05")
        SFT_A.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_06")
        SFT_B.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_07")
        CUR.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_08")
        VOL.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_09")
        SPD.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_10")
        PWD.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_11")
        W_AMP.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_12")
        W_FRQ.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_13")
        W_INC.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_14")
        W_ROT.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_15")
        A_LRT.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_16")
        A_LRC.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_17")
        A_UDT.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_18")
        A_UDC.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_19")
        E_CUR.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_20")
        E_VOL.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_21")
        E_TIMR.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_22")
        WAIT.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_23")
        NOZL.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_24")
    End Sub

    ''' <summary>
    ''' Index lookup over rows 0 to 21 that, like getStdtbl, returns a copy of the Structure. The
    ''' same index names a different row than in getStdtbl; for example, getCrcltbl(5) returns CUR
    ''' while getStdtbl(5) returns SFT_A.
    ''' </summary>
    Public Function getCrcltbl(ByVal i As Integer) As tbl
        ' Any index outside 0 to 21 falls through the Select and returns this blank tbl with iRow
        ' 0 and Nothing strings.
        getCrcltbl = New tbl
        ' Each Case value equals the iRow given to that field, so getCrcltbl(i).iRow equals i for
        ' every index from 0 to 21.
        Select Case i
            Case 0 : getCrcltbl = SFT_HLZ
            Case 1 : getCrcltbl = SFT_YY
            Case 2 : getCrcltbl = SFT_VTL
            Case 3 : getCrcltbl = SFT_A
            Case 4 : getCrcltbl = SFT_B
            Case 5 : getCrcltbl = CUR
            Case 6 : getCrcltbl = VOL
            Case 7 : getCrcltbl = SPD
            Case 8 : getCrcltbl = PWD
            Case 9 : getCrcltbl = W_AMP
            Case 10 : getCrcltbl = W_FRQ
            Case 11 : getCrcltbl = W_INC
            Case 12 : getCrcltbl = W_ROT
            Case 13 : getCrcltbl = A_LRT
            Case 14 : getCrcltbl = A_LRC
            Case 15 : getCrcltbl = A_UDT
            Case 16 : getCrcltbl = A_UDC
            Case 17 : getCrcltbl = E_CUR
            Case 18 : getCrcltbl = E_VOL
            Case 19 : getCrcltbl = E_TIMR
            Case 20 : getCrcltbl = WAIT
            Case 21 : getCrcltbl = NOZL
        End Select
    End Function
    ''' <summary>
    ''' This is a separate copy of the row record whose fields and constructor match
    ''' CStdWldPrmtr.tbl exactly, so a change made to one must be repeated in the other.
    ''' </summary>
    Structure tbl
        Dim iRow As Integer
        Dim atr As String
        Dim cpt As String
        Dim value As String
        Dim sma As String
        Dim min As Double
        Dim max As Double
        Dim defo As Double
        Sub New(ByVal i As Integer, ByVal a As String, ByVal c As String, ByVal v As String, ByVal s As Double, ByVal mn As Double, ByVal mx As Double, ByVal df As Double)
            iRow = i
            atr = a
            cpt = c
            value = v
            ' CStr of the Double gives "2" for 2.0, "1" for 1.0 and "0" for 0, the only fifth
            ' arguments this class passes.
            sma = CStr(s)
            min = mn
            max = mx
            defo = df
        End Sub
    End Structure
End Class
