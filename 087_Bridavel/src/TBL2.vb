''' <summary>
''' Defines the schema and seed rows of an SQLite lookup table of joint types, each with default leg
''' lengths, groove depth and angle, root gap and torch angle. It also formats one row's properties
''' as SQL fragments. CreateTable follows the same path as its gas-and-wire counterpart: it checks
''' for the table, creates it from mc_define with a primary key on ID_Joint, then inserts each
''' mc_recordT row using KeyComma. Its work sits in a Try/Finally so the shared connection is closed
''' even if creating or seeding throws. ValueComma and KeyValueCommaSet escape text through
''' EscapeText and write the Double angles with the invariant culture.
''' </summary>
Public Class TBL2
    'ID_Joint  Japanese  English  Chinese  DefaultLeg1  DefaultLeg2  DefaultGrooveDepth  DefaultGrooveAngle  DefaultRootGap  DefaultTorchAngle
    ' INTEGER    TEXT      TEXT      TEXT      INTEGER     INTEGER          INTEGER                REAL            INTEGER          REAL

    Private mc_define(,) As String = {{"ID_Joint", "INTEGER"},
                                    {"Japanese", "TEXT"},
                                    {"English", "TEXT"},
                                    {"Chinese", "TEXT"},
                                    {"DefaultLeg1", "INTEGER"},
                                    {"DefaultLeg2", "INTEGER"},
                                    {"DefaultGrooveDepth", "INTEGER"},
                                    {"DefaultGrooveAngle", "REAL"},
                                    {"DefaultRootGap", "INTEGER"},
                                    {"DefaultTorchAngle", "REAL"}
                                    }
    ''' <summary>
    ''' Cells follow mc_define order, with text pre-quoted and numbers bare. For example, row 4 is
    ''' Bevel with legs 0, groove depth 9, angle 35, root gap 6 and torch angle -72.5.
    ''' </summary>
    Private mc_recordT(,) As String = {{"1", "'水平'", "'Fillet_Horizontal'", "'Fillet_Horizontal'", "7", "7", "0", "0", "0", "-45"},
                                        {"2", "'下向'", "'Fillet_Vertical'", "'Fillet_Vertical'", "7", "7", "0", "0", "0", "-89.9"},
                                        {"3", "'重ね'", "'Lap'", "'Lap'", "3", "3", "0", "0", "0", "-45"},
                                        {"4", "'レ型'", "'Bevel'", "'Bevel'", "0", "0", "9", "35", "6", "-72.5"},
                                        {"5", "'レ型＋隅肉'", "'Bevel+Fillet'", "'Bevel+Fillet'", "10", "10", "9", "35", "6", "-72.5"},
                                        {"6", "'横向レ型'", "'Bevel_Horizontal'", "'Bevel_Horizontal'", "0", "0", "9", "35", "6", "-17.5"},
                                        {"7", "'Ｖ型'", "'V'", "'V'", "0", "0", "9", "45", "6", "-89.9"},
                                        {"8", "'Ｖ型＋隅肉'", "'V+Fillet'", "'V+Fillet'", "10", "10", "9", "45", "6", "-89.9"},
                                        {"9", "'Ｊ型'", "'J'", "'J'", "0", "0", "9", "35", "6", "-72.5"},
                                        {"10", "'Ｉ型'", "'I'", "'I'", "0", "0", "9", "0", "6", "-89.9"}
                                        }
    Public Shared TABLENAME As String = "TBL2"

    Public Sub New()
    End Sub

    Public Property ID_Joint As Integer
    Public Property Japanese As String
    Public Property English As String
    Public Property Chinese As String
    Public Property DefaultLeg1 As Integer
    Public Property DefaultLeg2 As Integer
    Public Property DefaultGrooveDepth As Integer
    ''' <summary>
    ''' The Double angle properties are formatted with the invariant culture wherever they enter SQL
    ''' text.
    ''' </summary>
    Public Property DefaultGrooveAngle As Double
    Public Property DefaultRootGap As Integer
    Public Property DefaultTorchAngle As Double

    Public Sub CreateTable()
        Dim ii As Integer
        Dim jj As Integer
        Dim arr_Df() As String = Nothing

        ' The connection is opened outside the Try, so a failed open never reaches the Finally.
        ' Once it is open, the Finally closes it on every path.
        g_Sqlite.ConnectionOpen()
        Try

        ' Seeding happens only when the table is absent, so existing rows are never overwritten.
        If Not g_Sqlite.CheckTableExist(TABLENAME) Then

            arr_Df = Nothing
            For ii = 0 To mc_define.GetLength(0) - 1
                ReDim Preserve arr_Df(ii)
                arr_Df(ii) = mc_define(ii, 0) & " " & mc_define(ii, 1) & " "
            Next
            Dim key_item As String = String.Join(",", arr_Df)
            ' The result ends with "DefaultTorchAngle REAL  ,PRIMARY KEY (ID_Joint)".
            key_item = key_item & " ," & "PRIMARY KEY (ID_Joint)"

            g_Sqlite.CreateTable(TABLENAME, key_item)


            arr_Df = Nothing
            ' As in the column loop, the inner bound comes from mc_define, so each seed row must
            ' have exactly ten cells. The reused array is fully overwritten for each row.
            For ii = 0 To mc_recordT.GetLength(0) - 1
                For jj = 0 To mc_define.GetLength(0) - 1
                    ReDim Preserve arr_Df(jj)
                    arr_Df(jj) = mc_recordT(ii, jj)
                Next

                Dim val_item As String = String.Join(",", arr_Df)
                ' KeyComma lists the columns in the same order as the joined seed cells.
                g_Sqlite.InsertRecord(TABLENAME, KeyComma(), val_item)

            Next

        End If
        Finally
        g_Sqlite.ConnectionClose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the VALUES list for the current property values, in the order KeyComma gives.
    ''' </summary>
    Public Function ValueComma() As String

        ' The Double values are turned into text with the invariant culture, so -72.5 stays
        ' "-72.5" on every system. Every value is quoted, numbers included.
        Return "'" & ID_Joint & "'" & "," & "'" & EscapeText(Japanese) & "'" & "," & "'" & EscapeText(English) & "'" & "," & "'" & EscapeText(Chinese) & "'" & "," & "'" & DefaultLeg1 & "'" & "," & "'" & DefaultLeg2 & "'" & "," & "'" & DefaultGrooveDepth & "'" & "," & "'" & DefaultGrooveAngle.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" & "," & "'" & DefaultRootGap & "'" & "," & "'" & DefaultTorchAngle.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'"

    End Function

    ''' <summary>
    ''' This order must match mc_define, the seed rows and both formatting functions.
    ''' </summary>
    Public Function KeyComma() As String

        Return " ID_Joint , Japanese , English , Chinese , DefaultLeg1 , DefaultLeg2 , DefaultGrooveDepth , DefaultGrooveAngle , DefaultRootGap , DefaultTorchAngle "

    End Function

    Public Function KeyValueCommaSet() As String

        ' For example, ID_Joint 4 with DefaultTorchAngle -72.5 gives "ID_Joint = '4', ...,
        ' DefaultTorchAngle = '-72.5'".
        Return "ID_Joint = '" & ID_Joint & "'" & ", " & "Japanese = '" & EscapeText(Japanese) & "'" & ", " & "English = '" & EscapeText(English) & "'" & ", " & "Chinese = '" & EscapeText(Chinese) & "'" & ", " & "DefaultLeg1 = '" & DefaultLeg1 & "'" & ", " & "DefaultLeg2 = '" & DefaultLeg2 & "'" & ", " & "DefaultGrooveDepth = '" & DefaultGrooveDepth & "'" & ", " & "DefaultGrooveAngle = '" & DefaultGrooveAngle.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" & ", " & "DefaultRootGap = '" & DefaultRootGap & "'" & ", " & "DefaultTorchAngle = '" & DefaultTorchAngle.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'"

    End Function

    ''' <summary>
    ''' Doubles each single quote, so a'b becomes a''b and stays inside one quoted literal. Nothing
    ''' is returned unchanged, and VB concatenation then turns it into an empty string, giving ''.
    ''' </summary>
    Private Shared Function EscapeText(value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("'", "''")
    End Function

End Class
