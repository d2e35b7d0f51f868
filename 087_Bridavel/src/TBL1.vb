''' <summary>
''' Defines the schema and seed rows of an SQLite lookup table of shielding gas and wire
''' combinations, and formats the properties of one row as SQL fragments. CreateTable opens the
''' shared g_Sqlite connection. Only when the table is missing does it build a column list from
''' mc_define with a primary key, create the table, and insert every row of mc_recordT. Each insert
''' uses KeyComma as its column list. getIdCapJ queries by Japanese caption, and ValueComma and
''' KeyValueCommaSet turn the current property values into a value list and a "column = value" list.
''' </summary>
Public Class TBL1
    'ID_GasWire	Japanese	English	Chinese	ShieldingGasName	WireDiameter	WireName
    'INTEGER	    TEXT	    TEXT	TEXT	TEXT	            REAL	        TEXT

    Private mc_define(,) As String = {{"ID_GasWire", "INTEGER"},
                                    {"Japanese", "TEXT"},
                                    {"English", "TEXT"},
                                    {"Chinese", "TEXT"},
                                    {"ShieldingGasName", "TEXT"},
                                    {"WireDiameter", "REAL"},
                                    {"WireName", "TEXT"}
                                    }
    ''' <summary>
    ''' Seed rows hold their cells in mc_define order. The text cells already carry their single
    ''' quotes and the IDs are bare, so a row can be joined into a VALUES list unchanged.
    ''' WireDiameter is quoted even though its column is REAL.
    ''' </summary>
    Private mc_recordT(,) As String = {{"1", "'CO2_Φ1.2_ソリッド'", "'CO2_1.2_Solid'", "'CO2_1.2_Solid'", "'CO2'", "'1.2'", "'Solid'"},
                                        {"2", "'CO2_Φ1.4_ソリッド'", "'CO2_1.4_Solid'", "'CO2_1.4_Solid'", "'CO2'", "'1.4'", "'Solid'"},
                                        {"3", "'CO2_Φ1.6_ソリッド'", "'CO2_1.6_Solid'", "'CO2_1.6_Solid'", "'CO2'", "'1.6'", "'Solid'"},
                                        {"4", "'MAG80:20_Φ1.2_ソリッド'", "'MAG80:20_1.2_Solid'", "'MAG80:20_1.2_Solid'", "'MAG80:20'", "'1.2'", "'Solid'"},
                                        {"5", "'MAG80:20_Φ1.4_ソリッド'", "'MAG80:20_1.4_Solid'", "'MAG80:20_1.4_Solid'", "'MAG80:20'", "'1.4'", "'Solid'"},
                                        {"6", "'MAG80:20_Φ1.6_ソリッド'", "'MAG80:20_1.6_Solid'", "'MAG80:20_1.6_Solid'", "'MAG80:20'", "'1.6'", "'Solid'"},
                                        {"7", "'P-MAG80:20_Φ1.2_ソリッド'", "'P-MAG80:20_1.2_Solid'", "'P-MAG80:20_1.2_Solid'", "'P-MAG80:20'", "'1.2'", "'Solid'"},
                                        {"8", "'P-MAG80:20_Φ1.4_ソリッド'", "'P-MAG80:20_1.4_Solid'", "'P-MAG80:20_1.4_Solid'", "'P-MAG80:20'", "'1.4'", "'Solid'"},
                                        {"9", "'MAG80:20_Φ1.4_コアード'", "'MAG80:20_1.4_Cored'", "'MAG80:20_1.4_Cored'", "'MAG80:20'", "'1.4'", "'Cored'"},
                                        {"10", "'MAG80:20_Φ1.32_ソリッド'", "'MAG80:20_1.32_Solid'", "'MAG80:20_1.32_Solid'", "'MAG80:20'", "'1.32'", "'Solid'"}
                                       }

    ''' <summary>
    ''' getIdCapJ writes TBL1 literally into its query, so changing this field alone does not change
    ''' that query.
    ''' </summary>
    Public Shared TABLENAME As String = "TBL1"

    Public Sub New()
    End Sub

    Public Property ID_GasWire As Integer
    Public Property Japanese As String
    Public Property English As String
    Public Property Chinese As String
    Public Property ShieldingGasName As String
    ''' <summary>
    ''' Held as text although the table column is declared REAL.
    ''' </summary>
    Public Property WireDiameter As String
    Public Property WireName As String

    Public Sub CreateTable()
        Dim ii As Integer
        Dim jj As Integer
        Dim arr_Df() As String = Nothing

        ' The table is created and seeded only on a run where it does not exist yet, so existing
        ' rows are left untouched.
        g_Sqlite.ConnectionOpen()

        If Not g_Sqlite.CheckTableExist(TABLENAME) Then

            arr_Df = Nothing
            For ii = 0 To mc_define.GetLength(0) - 1
                ReDim Preserve arr_Df(ii)
                ' Each pass grows the array by one and adds a "name TYPE " fragment, e.g.
                ' "ID_GasWire INTEGER ".
                arr_Df(ii) = mc_define(ii, 0) & " " & mc_define(ii, 1) & " "
            Next
            Dim key_item As String = String.Join(",", arr_Df)
            ' Traced: the join gives "ID_GasWire INTEGER ,Japanese TEXT ,...,WireName TEXT " and
            ' this line appends " ,PRIMARY KEY (ID_GasWire)".
            key_item = key_item & " ," & "PRIMARY KEY (ID_GasWire)"

            g_Sqlite.CreateTable(TABLENAME, key_item)

            ' The array is reused for the rows. The inner loop runs over mc_define's length, so
            ' every seed row needs exactly that many cells. Each pass overwrites every cell at the
            ' same size, so no value carries over from the previous row.
            arr_Df = Nothing
            For ii = 0 To mc_recordT.GetLength(0) - 1
                For jj = 0 To mc_define.GetLength(0) - 1
                    ReDim Preserve arr_Df(jj)
                    arr_Df(jj) = mc_recordT(ii, jj)
                Next

                ' Row 1 joins to 1,'CO2_Φ1.2_ソリッド','CO2_1.2_Solid',... ready for a VALUES list.
                Dim val_item As String = String.Join(",", arr_Df)
                g_Sqlite.InsertRecord(TABLENAME, KeyComma(), val_item)

            Next

        End If
        g_Sqlite.ConnectionClose()
    End Sub

    Public Function getIdCapJ(ByVal JapaneseCaption As String) As Integer
        ' Single quotes in the caption are doubled so the caption stays one SQL string literal.
        Dim strSQL As String = "SELECT * FROM TBL1 WHERE Japanese = '" & Replace(JapaneseCaption, "'", "''") & "'"
        g_Sqlite.ConnectionOpen()
        ' The connection is opened and closed around this single GetInt call, and its result is
        ' returned as is.
        Dim i As Integer = g_Sqlite.GetInt(strSQL)
        g_Sqlite.ConnectionClose()
        Return i
    End Function

    Public Function KeyComma() As String

        ' This order must match the cells of mc_recordT and the value order of ValueComma.
        Return " ID_GasWire , Japanese , English , Chinese , ShieldingGasName , WireDiameter , WireName "

    End Function
    Public Function ValueComma() As String

        ' Every value is wrapped in single quotes, the integer ID included, in KeyComma's column
        ' order.
        Return "'" & ID_GasWire & "'" & "," & "'" & Japanese & "'" & "," & "'" & English & "'" & "," & "'" & Chinese & "'" & "," & "'" & ShieldingGasName & "'" & "," & "'" & WireDiameter & "'" & "," & "'" & WireName & "'"

    End Function

    Public Function KeyValueCommaSet() As String
        ' Produces "column = 'value'" pairs joined by ", " in the form of an SQL SET list. For
        ' example, ID_GasWire 3 starts the string with "ID_GasWire = '3', Japanese = '...'".
        Return "ID_GasWire = '" & ID_GasWire & "'" & ", " & "Japanese = '" & Japanese & "'" & ", " & "English = '" & English & "'" & ", " & "Chinese = '" & Chinese & "'" & ", " & "ShieldingGasName = '" & ShieldingGasName & "'" & ", " & "WireDiameter = '" & WireDiameter & "'" & ", " & "WireName = '" & WireName & "'"
    End Function

End Class
