''' <summary>
''' Holds a fixed set of 31 welding parameter rows, each a tbl value giving a row index, an
''' attribute code, a display caption, a value string, a decimal-digit count and a minimum, maximum
''' and default. The rows are created as public fields with built-in captions, and the constructor
''' then replaces every caption with a string from the application resources. Callers reach a row
''' either through its field or by index through gettbl, whose Select Case maps indices 0 to 30 onto
''' the fields in iRow order.
''' </summary>
Public Class CUpwardWldPrmtr

    '溶接用語ＤＢ要素構造体
    Structure tbl
        ''' <summary>
        ''' Index of this row; it matches the Case value under which gettbl returns the row.
        ''' </summary>
        Public iRow As Integer
        Public atr As String
        Public cpt As String
        ''' <summary>
        ''' Starts empty for every row declared below, and nothing in this class writes it.
        ''' </summary>
        Public value As String
        Public sma As String
        Public min, max, defo As Double
        ''' <summary>
        ''' Takes the digit count as a Double and stores it as text, so 2 becomes "2" in sma, while
        ''' the minimum, maximum and default stay numeric.
        ''' </summary>
        Public Sub New(ByVal i As Integer, ByVal a As String, ByVal c As String, ByVal v As String, ByVal s As Double, ByVal mn As Double, ByVal mx As Double, ByVal df As Double)
            iRow = i
            atr = a
            cpt = c        '項目名
            value = v
            sma = CStr(s)        '小数点以下桁数
            min = mn        '最小設定値
            max = mx        '最大設定値
            defo = df       '初期値
        End Sub
    End Structure

    ''' <summary>
    ''' Arguments are row index, attribute code, initial caption, empty value, decimal digits,
    ''' minimum, maximum and default; CUR, for example, allows 0 to 999 with no decimals and
    ''' defaults to 100, while VOL keeps one decimal within 0 to 99.9.
    ''' </summary>
    Public CUR As New tbl(0, "CUR", "電流[A]", "", 0, 0, 999, 100)
    Public VOL As New tbl(1, "VOL", "電圧[V]", "", 1, 0, 99.9, 10)
    Public SPD As New tbl(2, "SPD", "速度[cpm]", "", 0, 0, 999, 10)
    Public PWD As New tbl(3, "PWD", "電源", "", 0, 1, 2, 1)
    ''' <summary>
    ''' The five movement groups repeat one pattern of five rows: front-back, left-right and up-down
    ''' offsets with two decimals within ±9999.99, a torch angle with one decimal within ±90, and a
    ''' timer from 0 to 99.99.
    ''' </summary>
    Public X1 As New tbl(4, "WEVX1", "移動1前後[mm]", "", 2, -9999.99, 9999.99, 0)
    Public Y1 As New tbl(5, "WEVY1", "移動1左右[mm]", "", 2, -9999.99, 9999.99, 0)
    Public Z1 As New tbl(6, "WEVZ1", "移動1上下[mm]", "", 2, -9999.99, 9999.99, 0)
    Public A1 As New tbl(7, "WEVA1", "移動1ﾄｰﾁ角回転[度]", "", 1, -90, 90, 0)
    Public T1 As New tbl(8, "WEVT1", "移動1ﾀｲﾏ[秒]", "", 1, 0, 99.99, 0)
    Public X2 As New tbl(9, "WEVX2", "移動2前後[mm]", "", 2, -9999.99, 9999.99, 0)
    Public Y2 As New tbl(10, "WEVY2", "移動2左右[mm]", "", 2, -9999.99, 9999.99, 0)
    Public Z2 As New tbl(11, "WEVZ2", "移動2上下[mm]", "", 2, -9999.99, 9999.99, 0)
    Public A2 As New tbl(12, "WEVA2", "移動2ﾄｰﾁ角回転[度]", "", 1, -90, 90, 0)
    Public T2 As New tbl(13, "WEVT2", "移動2ﾀｲﾏ[秒]", "", 1, 0, 99.99, 0)
    Public X3 As New tbl(14, "WEVX3", "移動3前後[mm]", "", 2, -9999.99, 9999.99, 0)
    Public Y3 As New tbl(15, "WEVY3", "移動3左右[mm]", "", 2, -9999.99, 9999.99, 0)
    Public Z3 As New tbl(16, "WEVZ3", "移動3上下[mm]", "", 2, -9999.99, 9999.99, 0)
    Public A3 As New tbl(17, "WEVA3", "移動3ﾄｰﾁ角回転[度]", "", 1, -90, 90, 0)
    Public T3 As New tbl(18, "WEVT3", "移動3ﾀｲﾏ[秒]", "", 1, 0, 99.99, 0)
    Public X4 As New tbl(19, "WEVX4", "移動4前後[mm]", "", 2, -9999.99, 9999.99, 0)
    Public Y4 As New tbl(20, "WEVY4", "移動4左右[mm]", "", 2, -9999.99, 9999.99, 0)
    Public Z4 As New tbl(21, "WEVZ4", "移動4上下[mm]", "", 2, -9999.99, 9999.99, 0)
    Public A4 As New tbl(22, "WEVA4", "移動4ﾄｰﾁ角回転[度]", "", 1, -90, 90, 0)
    Public T4 As New tbl(23, "WEVT4", "移動4ﾀｲﾏ[秒]", "", 1, 0, 99.99, 0)
    Public X5 As New tbl(24, "WEVX5", "移動5前後[mm]", "", 2, -9999.99, 9999.99, 0)
    Public Y5 As New tbl(25, "WEVY5", "移動5左右[mm]", "", 2, -9999.99, 9999.99, 0)
    Public Z5 As New tbl(26, "WEVZ5", "移動5上下[mm]", "", 2, -9999.99, 9999.99, 0)
    Public A5 As New tbl(27, "WEVA5", "移動5ﾄｰﾁ角回転[度]", "", 1, -90, 90, 0)
    Public T5 As New tbl(28, "WEVT5", "移動5ﾀｲﾏ[秒]", "", 1, 0, 99.99, 0)
    ''' <summary>
    ''' Unlike the movement offsets, this row has no decimals and a range of ±9999.
    ''' </summary>
    Public UpwardValue As New tbl(29, "WEVU", "上進移動量[mm]", "", 0, -9999, 9999, 0)
    Public Return_Renamed As New tbl(30, "WERTN", "戻り[mm]", "", 2, -9999.99, 9999.99, 0)

    '溶接条件用テーブル
    Public TBLCNT As Integer = 30


    ''' <summary>
    ''' Runs after the field initializers, so each caption passed above is overwritten here, while
    ''' indices, ranges and defaults are kept; if a key is missing from the resources, GetString
    ''' returns Nothing and that caption becomes Nothing.
    ''' </summary>
    Sub New()
        CUR.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_08")
        VOL.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_09")
        SPD.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_10")
        PWD.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_11")
        ' Movement captions use consecutive keys 25 to 51 in the same order as row indices 4 to
        ' 30, so index n reads key n plus 21.
        X1.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_25")
        Y1.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_26")
        Z1.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_27")
        A1.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_28")
        T1.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_29")
        X2.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_30")
        Y2.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_31")
        Z2.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_32")
        A2.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_33")
        T2.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_34")
        X3.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_35")
        Y3.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_36")
        Z3.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_37")
        A3.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_38")
        T3.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_39")
        X4.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_40")
        Y4.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_41")
        Z4.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_42")
        A4.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_43")
        T4.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_44")
        X5.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_45")
        Y5.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_46")
        Z5.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_47")
        A5.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_48")
        T5.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_49")
        UpwardValue.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_50")
        Return_Renamed.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_51")
    End Sub
    ''' <summary>
    ''' Looks up a row by index; gettbl(9), for example, gives X2. Any i outside 0 to 30 matches no
    ''' Case and leaves the default tbl, with row 0, Nothing strings and zero limits.
    ''' </summary>
    Public Function gettbl(ByVal i As Integer) As tbl
        Dim tb As New tbl
        Select Case i
            Case 0 : tb = CUR
            Case 1 : tb = VOL
            Case 2 : tb = SPD
            Case 3 : tb = PWD
            Case 4 : tb = X1
            Case 5 : tb = Y1
            Case 6 : tb = Z1
            Case 7 : tb = A1
            Case 8 : tb = T1
            Case 9 : tb = X2
            Case 10 : tb = Y2
            Case 11 : tb = Z2
            Case 12 : tb = A2
            Case 13 : tb = T2
            Case 14 : tb = X3
            Case 15 : tb = Y3
            Case 16 : tb = Z3
            Case 17 : tb = A3
            Case 18 : tb = T3
            Case 19 : tb = X4
            Case 20 : tb = Y4
            Case 21 : tb = Z4
            Case 22 : tb = A4
            Case 23 : tb = T4
            Case 24 : tb = X5
            Case 25 : tb = Y5
            Case 26 : tb = Z5
            Case 27 : tb = A5
            Case 28 : tb = T5
            Case 29 : tb = UpwardValue
            Case 30 : tb = Return_Renamed
        End Select
        ' tbl is a structure, so this returns a copy; changing the result leaves the class field
        ' unchanged, and a change must be written to the named field to persist.
        Return tb
    End Function

End Class
