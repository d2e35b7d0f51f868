''' <summary>
''' Holds one record of the TBL3 table and produces the SQL text to create, fill and update that
''' table. The mc_define table drives the schema and the defaults: CreateTable turns its key and
''' type columns into a column list with ID_Condition as primary key, InsertDefault inserts its
''' default literals, and GetDefault and GetCaption look rows up by key. The properties carry one
''' record's values, which KeyComma, ValueComma and KeyValueCommaSet render as column list, value
''' list and SET list, all in mc_define's column order. CreateTable and InsertDefault each open and
''' close the shared g_Sqlite connection around their own database work.
''' </summary>
Public Class TBL3
    ''For database Fundamental
    Public Shared TABLENAME As String = "TBL3"     'TABLE NAME 
    ''' <summary>
    ''' One row per table column, eight strings each, laid out as the index constants below
    ''' describe: key, SQL type, three caption texts picked by GetCaption, a default that is already
    ''' an SQL literal (text defaults carry their own quotes, e.g. 'CO2'), then min and max. Row
    ''' order is the table's column order. InsertDefault pairs these defaults with KeyComma's list
    ''' by position, so the rows must stay in the same order as KeyComma, ValueComma and
    ''' KeyValueCommaSet.
    ''' </summary>
    Private mc_define(,) As String = {
        {"Leg1", "INTEGER", "脚長1(mm)", "Leg1(mm)", "Leg1(mm)", "7", "0", "999"},
        {"Leg2", "INTEGER", "脚長2(mm)", "Leg2(mm)", "Leg2(mm)", "7", "0", "999"},
        {"GrooveDepth", "INTEGER", "開先深さ(mm)", "Groove Depth(mm)", "Groove Depth(mm)", "7", "0", "999"},
        {"GrooveAngle", "REAL", "開先角度(deg)", "Groove Angle(deg)", "Groove Angle(deg)", "35", "0", "999"},
        {"RootGap", "INTEGER", "ルートギャップ(mm)", "Root Gap(mm)", "Root Gap(mm)", "6", "0", "99"},
        {"PlateThickness", "REAL", "板厚(mm)", "Plate Thickness(mm)", "Plate Thickness(mm)", "0", "0", "999"},
        {"ShieldingGasName", "TEXT", "シールドガス", "Shielding Gas Name", "Shielding Gas Name", "'CO2'", "", ""},
        {"WireName", "TEXT", "ワイヤ銘柄", "Wire Name", "Wire Name", "'ZO-26'", "", ""},
        {"WireDiameter", "REAL", "ワイヤ径(mm)", "Wire Diameter(mm)", "Wire Diameter(mm)", "1.4", "0.1", "9.9"},
        {"WireProtrudedLength", "INTEGER", "ワイヤ突出長さ(mm)", "Wire Protruded Length(mm)", "Wire Protruded Length(mm)", "25", "1", "99"},
        {"TorchAngle", "REAL", "トーチＢ角度(deg)", "Torch B Angle(deg)", "Torch B Angle(deg)", "-72.5", "0.1", "90.0"},
        {"UserComment", "TEXT", "コメント", "User Comment", "User Comment", "'-'", "", ""},
        {"LastUpdated", "TEXT", "更新日", "Last Updated", "Last Updated", "'2019/10/25'", "", ""},
        {"ID_Condition", "TEXT", "条件ＩＤ", "ID_Condition", "ID_Condition", "'Default'", "", ""},
        {"ID_GasWire", "INTEGER", "ガスワイヤＩＤ", "ID_GasWire", "ID_GasWire", "1", "1", "999"},
        {"ID_Joint", "INTEGER", "継手ＩＤ", "ID_Joint", "ID_Joint", "1", "1", "999"},
        {"RobotName", "TEXT", "ロボット名", "Robot Name", "Robot Name", "'-'", "", ""},
        {"WorkpieceName", "TEXT", "ワーク名", "Workpiece Name", "Workpiece Name", "'-'", "", ""},
        {"WorkpieceCode", "TEXT", "ワーク品番", "Workpiece Code", "Workpiece Code", "'-'", "", ""},
        {"WorkpieceMaterial", "TEXT", "ワーク材質", "Workpiece Material", "Workpiece Material", "'-'", "", ""},
        {"AuthorName", "TEXT", "作成者", "Author Name", "Author Name", "'-'", "", ""},
        {"WeldingMachineName", "TEXT", "溶接機", "Welding Machine Name", "Welding Machine Name", "'-'", "", ""},
        {"GrooveCode", "INTEGER", "継手コード", "Groove Code", "Groove Code", "0", "", ""},
        {"HighCurrent", "INTEGER", "電流域", "Current Range", "Current Range", "0", "", ""},
        {"UpHill", "REAL", "上下進角度", "Upward Direction Angle", "Upward Direction Angle", "0", "0", "999"},
        {"WeldingSymbol", "TEXT", "溶接記号", "Welding Symbol", "Welding Symbol", "'Fillet'", "", ""},
        {"WorkpieceTiltAngle", "REAL", "水平面からの傾き", "Workpiece Tilt Angle", "Workpiece Tilt Angle", "0", "0", "999"},
        {"RightGrooveAngle", "REAL", "右開先角度(deg)", "Right Groove Angle(deg)", "Right Groove Angle(deg)", "0", "0", "999"},
        {"LeftGrooveAngle", "REAL", "左開先角度(deg)", "Left Groove Angle(deg)", "Left Groove Angle(deg)", "0", "0", "999"},
        {"FillgapFunctionFlag", "INTEGER", "開先幅補正有効無効", "Fillgap Function Flag", "Fillgap Function Flag", "0", "0", "1"},
        {"ToolFunctionFlag", "INTEGER", "ツールシフト幅補正有効無効", "Tool Function Flag", "Tool Function Flag", "0", "0", "1"},
        {"MovetypeCode", "TEXT", "動作タイプ", "Movetype Code", "Movetype Code", "'TASOU'", "", ""},
        {"SoftwareVersion", "TEXT", "ソフトバージョン", "Software Version", "Software Version", "'V5.3.92'", "", ""},
        {"PicturePath", "TEXT", "写真パス", "Picture Path", "Picture Path", "'-'", "", ""}
    }

    'column ID 
    Private Const C1_KEY = 0                    ' 0: KEY [index]
    ''' <summary>
    ''' Index 1 of each row is the SQL type that CreateTable writes after the column name.
    ''' </summary>
    Private Const C2_KATA = 1
    Private Const C3_JAPANESE = 2              ' 2: Japanese [_JPN]
    Private Const C4_ENGLISH = 3               ' 3: ENGLISH [_ENG]
    Private Const C5_CHINESE = 4               ' 4: CHINESE
    ''' <summary>
    ''' The methods below index mc_define with the literals 0, 1 and 5 rather than with these
    ''' constants, so changing a constant does not move those lookups.
    ''' </summary>
    Private Const C6_DEFAULT = 5               ' 5: Default value
    Private Const C7_MIN = 6                   ' 6: Min
    Private Const C8_MAX = 7                   ' 7: Max

    ''' <summary>
    ''' Backing fields do not all match the SQL type column: WireDiameter, ID_GasWire and ID_Joint
    ''' are strings and are escaped and quoted as text, and the two flags are Boolean although their
    ''' columns are INTEGER.
    ''' </summary>
    Private _Leg1 As Integer
    Private _Leg2 As Integer
    Private _GrooveDepth As Integer
    Private _GrooveAngle As Double
    Private _RootGap As Integer
    Private _PlateThickness As Double
    Private _ShieldingGasName As String
    Private _WireName As String
    Private _WireDiameter As String
    Private _WireProtrudedLength As Integer
    Private _TorchAngle As Double
    Private _UserComment As String
    Private _LastUpdated As String
    Private _ID_Condition As String
    Private _ID_GasWire As String
    Private _ID_Joint As String
    Private _RobotName As String
    Private _WorkpieceName As String
    Private _WorkpieceMaterial As String
    Private _WorkpieceCode As String
    Private _AuthorName As String
    Private _WeldingMachineName As String
    Private _GrooveCode As Integer
    Private _HighCurrent As Integer
    Private _UpHill As Double
    Private _WeldingSymbol As String
    Private _WorkpieceTiltAngle As Double
    Private _RightGrooveAngle As Double
    Private _LeftGrooveAngle As Double
    Private _FillgapFunctionFlag As Boolean
    Private _ToolFunctionFlag As Boolean
    Private _MovetypeCode As String
    Private _SoftwareVersion As String
    Private _PicturePath As String

    Public Property Leg1 As Integer
        Get
            Return _Leg1
        End Get
        Set(ByVal value As Integer)
            _Leg1 = value
        End Set
    End Property

    Public Property Leg2 As Integer
        Get
            Return _Leg2
        End Get
        Set(ByVal value As Integer)
            _Leg2 = value
        End Set
    End Property

    Public Property GrooveDepth As Integer
        Get
            Return _GrooveDepth
        End Get
        Set(ByVal value As Integer)
            _GrooveDepth = value
        End Set
    End Property

    Public Property GrooveAngle As Double
        Get
            Return _GrooveAngle
        End Get
        Set(ByVal value As Double)
            _GrooveAngle = value
        End Set
    End Property

    Public Property RootGap As Integer
        Get
            Return _RootGap
        End Get
        Set(ByVal value As Integer)
            _RootGap = value
        End Set
    End Property

    Public Property PlateThickness As Double
        Get
            Return _PlateThickness
        End Get
        Set(ByVal value As Double)
            _PlateThickness = value
        End Set
    End Property

    Public Property ShieldingGasName As String
        Get
            Return _ShieldingGasName
        End Get
        Set(ByVal value As String)
            _ShieldingGasName = value
        End Set
    End Property

    Public Property WireName As String
        Get
            Return _WireName
        End Get
        Set(ByVal value As String)
            _WireName = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as a string although its column is REAL, so ValueComma and KeyValueCommaSet pass it
    ''' through EscapeLiteral like any text value.
    ''' </summary>
    Public Property WireDiameter As String
        Get
            Return _WireDiameter
        End Get
        Set(ByVal value As String)
            _WireDiameter = value
        End Set
    End Property

    Public Property WireProtrudedLength As Integer
        Get
            Return _WireProtrudedLength
        End Get
        Set(ByVal value As Integer)
            _WireProtrudedLength = value
        End Set
    End Property

    Public Property TorchAngle As Double
        Get
            Return _TorchAngle
        End Get
        Set(ByVal value As Double)
            _TorchAngle = value
        End Set
    End Property

    Public Property UserComment As String
        Get
            Return _UserComment
        End Get
        Set(ByVal value As String)
            _UserComment = value
        End Set
    End Property

    Public Property LastUpdated As String
        Get
            Return _LastUpdated
        End Get
        Set(ByVal value As String)
            _LastUpdated = value
        End Set
    End Property

    Public Property ID_Condition As String
        Get
            Return _ID_Condition
        End Get
        Set(ByVal value As String)
            _ID_Condition = value
        End Set
    End Property

    ''' <summary>
    ''' A string here although its column is INTEGER; the SQL builders escape and quote it as text,
    ''' and ID_Joint below is handled the same way.
    ''' </summary>
    Public Property ID_GasWire As String
        Get
            Return _ID_GasWire
        End Get
        Set(ByVal value As String)
            _ID_GasWire = value
        End Set
    End Property

    Public Property ID_Joint As String
        Get
            Return _ID_Joint
        End Get
        Set(ByVal value As String)
            _ID_Joint = value
        End Set
    End Property

    Public Property RobotName As String
        Get
            Return _RobotName
        End Get
        Set(ByVal value As String)
            _RobotName = value
        End Set
    End Property

    Public Property WorkpieceName As String
        Get
            Return _WorkpieceName
        End Get
        Set(ByVal value As String)
            _WorkpieceName = value
        End Set
    End Property

    Public Property WorkpieceMaterial As String
        Get
            Return _WorkpieceMaterial
        End Get
        Set(ByVal value As String)
            _WorkpieceMaterial = value
        End Set
    End Property

    Public Property WorkpieceCode As String
        Get
            Return _WorkpieceCode
        End Get
        Set(ByVal value As String)
            _WorkpieceCode = value
        End Set
    End Property

    Public Property AuthorName As String
        Get
            Return _AuthorName
        End Get
        Set(ByVal value As String)
            _AuthorName = value
        End Set
    End Property

    Public Property WeldingMachineName As String
        Get
            Return _WeldingMachineName
        End Get
        Set(ByVal value As String)
            _WeldingMachineName = value
        End Set
    End Property

    Public Property GrooveCode As Integer
        Get
            Return _GrooveCode
        End Get
        Set(ByVal value As Integer)
            _GrooveCode = value
        End Set
    End Property

    Public Property HighCurrent As Integer
        Get
            Return _HighCurrent
        End Get
        Set(ByVal value As Integer)
            _HighCurrent = value
        End Set
    End Property

    Public Property UpHill As Double
        Get
            Return _UpHill
        End Get
        Set(ByVal value As Double)
            _UpHill = value
        End Set
    End Property

    Public Property WeldingSymbol As String
        Get
            Return _WeldingSymbol
        End Get
        Set(ByVal value As String)
            _WeldingSymbol = value
        End Set
    End Property

    Public Property WorkpieceTiltAngle As Double
        Get
            Return _WorkpieceTiltAngle
        End Get
        Set(ByVal value As Double)
            _WorkpieceTiltAngle = value
        End Set
    End Property

    Public Property RightGrooveAngle As Double
        Get
            Return _RightGrooveAngle
        End Get
        Set(ByVal value As Double)
            _RightGrooveAngle = value
        End Set
    End Property

    Public Property LeftGrooveAngle As Double
        Get
            Return _LeftGrooveAngle
        End Get
        Set(ByVal value As Double)
            _LeftGrooveAngle = value
        End Set
    End Property

    ''' <summary>
    ''' ValueComma and KeyValueCommaSet write this value and ToolFunctionFlag through CInt, because
    ''' their columns are INTEGER with a range of 0 to 1 in mc_define.
    ''' </summary>
    Public Property FillgapFunctionFlag As Boolean
        Get
            Return _FillgapFunctionFlag
        End Get
        Set(ByVal value As Boolean)
            _FillgapFunctionFlag = value
        End Set
    End Property

    Public Property ToolFunctionFlag As Boolean
        Get
            Return _ToolFunctionFlag
        End Get
        Set(ByVal value As Boolean)
            _ToolFunctionFlag = value
        End Set
    End Property

    Public Property MovetypeCode As String
        Get
            Return _MovetypeCode
        End Get
        Set(ByVal value As String)
            _MovetypeCode = value
        End Set
    End Property

    Public Property SoftwareVersion As String
        Get
            Return _SoftwareVersion
        End Get
        Set(ByVal value As String)
            _SoftwareVersion = value
        End Set
    End Property

    Public Property PicturePath As String
        Get
            Return _PicturePath
        End Get
        Set(ByVal value As String)
            _PicturePath = value
        End Set
    End Property

    ''' <summary>
    ''' Builds the table from mc_define, but only when CheckTableExist reports it absent, so this
    ''' method adds no column to a table that already exists. The connection is closed on both
    ''' paths.
    ''' </summary>
    Public Sub CreateTable()
        Dim i As Integer

        Dim Column() As String

        Dim SQL_Create As String
        g_Sqlite.ConnectionOpen()
        If g_Sqlite.CheckTableExist(TABLENAME) = False Then

            Column = Nothing
            ' The array grows by one slot per row through ReDim Preserve, starting from Nothing,
            ' so its final length equals the number of mc_define rows.
            For i = 0 To mc_define.GetLength(0) - 1
                ReDim Preserve Column(i)
                ' Key, a space, the type and a trailing space; row 0 gives "Leg1 INTEGER ", and
                ' the join then yields "Leg1 INTEGER ,Leg2 INTEGER ,...".
                Column(i) = mc_define(i, 0) + Chr(32) + mc_define(i, 1) + Chr(32)
            Next

            SQL_Create = String.Join(",", Column)
            ' The primary key clause follows the last column definition, which makes ID_Condition
            ' unique for every row in the table.
            SQL_Create = SQL_Create & " ,PRIMARY KEY (ID_Condition)"

            g_Sqlite.CreateTable(TABLENAME, SQL_Create)
        End If
        g_Sqlite.ConnectionClose()
    End Sub

    ''' <summary>
    ''' Inserts one row made of the default literals from mc_define, with the given ID in the
    ''' ID_Condition slot. A second call with an ID already present conflicts with the primary key
    ''' declared in CreateTable.
    ''' </summary>
    Public Sub InsertDefault(ID_Condition As String)
        Dim i As Integer

        Dim Column() As String
        Dim SQL_Insert As String

        Column = Nothing
        For i = 0 To mc_define.GetLength(0) - 1
            ReDim Preserve Column(i)
            ' Only the key column receives the caller's value. It is escaped and wrapped in quotes
            ' here because the argument is raw text, unlike the defaults, which are already
            ' literals; an ID of it's becomes 'it''s'.
            If mc_define(i, 0) = "ID_Condition" Then
                Column(i) = Chr(39) + EscapeLiteral(ID_Condition) + Chr(39)
            Else
                ' Used verbatim in the statement, so a default must be valid SQL on its own:
                ' numbers are written bare and text needs its own quotes.
                Column(i) = mc_define(i, 5)
            End If
        Next

        SQL_Insert = String.Join(",", Column)

        g_Sqlite.ConnectionOpen()
        ' KeyComma supplies the column names in mc_define's order, which is what lines them up
        ' with the defaults joined above.
        g_Sqlite.InsertRecord(TABLENAME, KeyComma(), SQL_Insert)
        g_Sqlite.ConnectionClose()
    End Sub

    ''' <summary>
    ''' Looks up the raw default literal by key, quotes included: "WireName" returns 'ZO-26' with
    ''' its single quotes, and "Leg1" returns 7.
    ''' </summary>
    Public Function GetDefault(key As String) As String
        Dim i As Integer
        For i = 0 To mc_define.GetLength(0) - 1
            If mc_define(i, 0) = key Then
                Return mc_define(i, 5)
            End If
        Next
        ' An unknown key gives an empty string rather than an error.
        Return ""
    End Function

    ''' <summary>
    ''' Returns the caption for a key in the language of the current thread's culture.
    ''' getCultureIndex returns only 1, 2 or 3, so every case sets the column number. An unknown key
    ''' returns an empty string.
    ''' </summary>
    Public Function GetCaption(key As String) As String

        Dim Column_number As Integer
        ' 1 selects column 2, 2 selects column 3 and 3 selects column 4; under a current culture
        ' of zh-CN, for example, the index is 3 and the caption comes from column 4.
        Select Case getCultureIndex()
            Case 1
                Column_number = C3_JAPANESE
            Case 2
                Column_number = C4_ENGLISH
            Case 3
                Column_number = C5_CHINESE
        End Select

        Dim i As Integer
        For i = 0 To mc_define.GetLength(0) - 1
            If mc_define(i, 0) = key Then
                Return mc_define(i, Column_number)
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Maps the current thread culture to 1, 2 or 3 by comparing it with CultureInfo objects built
    ''' for ja-JP and zh-CN. Equals compares whole cultures, so only an exact match counts.
    ''' </summary>
    Private Function getCultureIndex() As Integer
        ' カレントスレッドのカルチャを取得
        Dim originalCI As System.Globalization.CultureInfo
        originalCI = System.Threading.Thread.CurrentThread.CurrentCulture

        ' CultureInfo オブジェクト作成
        '  ※ 日本語                 ："ja-JP"
        '  ※ イギリス英語           ："en-GB"
        '  ※ アメリカ英語           ："en-US"
        '  ※ オーストラリア英語     ："en-AU"
        ' （省略）
        Dim americaCI As New System.Globalization.CultureInfo("ja-JP")
        Dim englishCI As New System.Globalization.CultureInfo("en-US")
        Dim chineseCI As New System.Globalization.CultureInfo("zh-CN")


        ' Equalsメソッドによる比較
        If Equals(originalCI, americaCI) Then
            Return 1
        ElseIf Equals(originalCI, chineseCI) Then
            Return 3
        Else
            ' Every other culture lands here, including neutral ja or zh-TW, so English is the
            ' fallback.
            Return 2
        End If

    End Function

    ''' <summary>
    ''' Builds the assignment list for an UPDATE, such as "Leg1 = '5', Leg2 = '6', ...". Every
    ''' value, numbers included, is wrapped in single quotes, and only the string values go through
    ''' EscapeLiteral. Numbers and Doubles become text through Visual Basic's string conversion,
    ''' which follows the current culture.
    ''' </summary>
    Public Function KeyValueCommaSet() As String
        Return "Leg1 = '" & Leg1 & _
                "', Leg2 = '" & Leg2 & _
                "', GrooveDepth = '" & GrooveDepth & _
                "', GrooveAngle = '" & GrooveAngle & _
                "', RootGap = '" & RootGap & _
                "', PlateThickness = '" & PlateThickness & _
                "', ShieldingGasName = '" & EscapeLiteral(ShieldingGasName) & _
                "', WireName = '" & EscapeLiteral(WireName) & _
                "', WireDiameter = '" & EscapeLiteral(WireDiameter) & _
                "', WireProtrudedLength = '" & WireProtrudedLength & _
                "', TorchAngle = '" & TorchAngle & _
                "', UserComment = '" & EscapeLiteral(UserComment) & _
                "', LastUpdated = '" & EscapeLiteral(LastUpdated) & _
                "', ID_Condition = '" & EscapeLiteral(ID_Condition) & _
                "', ID_GasWire = '" & EscapeLiteral(ID_GasWire) & _
                "', ID_Joint = '" & EscapeLiteral(ID_Joint) & _
                "', RobotName = '" & EscapeLiteral(RobotName) & _
                "', WorkpieceName = '" & EscapeLiteral(WorkpieceName) & _
                "', WorkpieceCode = '" & EscapeLiteral(WorkpieceCode) & _
                "', WorkpieceMaterial = '" & EscapeLiteral(WorkpieceMaterial) & _
                "', AuthorName = '" & EscapeLiteral(AuthorName) & _
                "', WeldingMachineName = '" & EscapeLiteral(WeldingMachineName) & _
                "', GrooveCode = '" & GrooveCode & _
                "', HighCurrent = '" & HighCurrent & _
                "', UpHill = '" & UpHill & _
                "', WeldingSymbol = '" & EscapeLiteral(WeldingSymbol) & _
                "', WorkpieceTiltAngle = '" & WorkpieceTiltAngle & _
                "', RightGrooveAngle = '" & RightGrooveAngle & _
                "', LeftGrooveAngle = '" & LeftGrooveAngle & _
                "', FillgapFunctionFlag = '" & CInt(FillgapFunctionFlag) & _
                "', ToolFunctionFlag = '" & CInt(ToolFunctionFlag) & _
                "', MovetypeCode = '" & EscapeLiteral(MovetypeCode) & _
                "', SoftwareVersion = '" & EscapeLiteral(SoftwareVersion) & _
                "', PicturePath = '" & EscapeLiteral(PicturePath) & "'"
    End Function

    ''' <summary>
    ''' Gives the record's values as a quoted, comma-separated list in exactly KeyComma's column
    ''' order, so the two can serve as the value list and column list of one insert. A Nothing
    ''' string becomes '' because concatenation treats Nothing as empty.
    ''' </summary>
    Public Function ValueComma() As String
        Return "'" & Leg1 & _
                "','" & Leg2 & _
                "','" & GrooveDepth & _
                "','" & GrooveAngle & _
                "','" & RootGap & _
                "','" & PlateThickness & _
                "','" & EscapeLiteral(ShieldingGasName) & _
                "','" & EscapeLiteral(WireName) & _
                "','" & EscapeLiteral(WireDiameter) & _
                "','" & WireProtrudedLength & _
                "','" & TorchAngle & _
                "','" & EscapeLiteral(UserComment) & _
                "','" & EscapeLiteral(LastUpdated) & _
                "','" & EscapeLiteral(ID_Condition) & _
                "','" & EscapeLiteral(ID_GasWire) & _
                "','" & EscapeLiteral(ID_Joint) & _
                "','" & EscapeLiteral(RobotName) & _
                "','" & EscapeLiteral(WorkpieceName) & _
                "','" & EscapeLiteral(WorkpieceCode) & _
                "','" & EscapeLiteral(WorkpieceMaterial) & _
                "','" & EscapeLiteral(AuthorName) & _
                "','" & EscapeLiteral(WeldingMachineName) & _
                "','" & GrooveCode & _
                "','" & HighCurrent & _
                "','" & UpHill & _
                "','" & EscapeLiteral(WeldingSymbol) & _
                "','" & WorkpieceTiltAngle & _
                "','" & RightGrooveAngle & _
                "','" & LeftGrooveAngle & _
                "','" & CInt(FillgapFunctionFlag) & _
                "','" & CInt(ToolFunctionFlag) & _
                "','" & EscapeLiteral(MovetypeCode) & _
                "','" & EscapeLiteral(SoftwareVersion) & _
                "','" & EscapeLiteral(PicturePath) & "'"
    End Function

    ''' <summary>
    ''' Doubles each single quote so that a value stays inside its quoted SQL literal: it's becomes
    ''' it''s.
    ''' </summary>
    Private Shared Function EscapeLiteral(value As String) As String
        ' Nothing is passed back unchanged instead of failing on Replace; the callers'
        ' concatenation then writes it as an empty string.
        If value Is Nothing Then Return value
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Lists the 34 column names with a leading space, " , " between names and a trailing space.
    ''' This order must match mc_define, ValueComma and KeyValueCommaSet, because InsertDefault
    ''' pairs it positionally with the mc_define defaults.
    ''' </summary>
    Public Function KeyComma() As String
        Return " " & _
                 "Leg1" & " , " & _
                  "Leg2" & " , " &
                  "GrooveDepth" & " , " &
                  "GrooveAngle" & " , " &
                  "RootGap" & " , " &
                  "PlateThickness" & " , " &
                  "ShieldingGasName" & " , " &
                  "WireName" & " , " &
                  "WireDiameter" & " , " &
                  "WireProtrudedLength" & " , " &
                  "TorchAngle" & " , " &
                  "UserComment" & " , " &
                  "LastUpdated" & " , " &
                  "ID_Condition" & " , " &
                  "ID_GasWire" & " , " &
                  "ID_Joint" & " , " &
                  "RobotName" & " , " &
                  "WorkpieceName" & " , " &
                  "WorkpieceCode" & " , " &
                  "WorkpieceMaterial" & " , " &
                  "AuthorName" & " , " &
                  "WeldingMachineName" & " , " &
                  "GrooveCode" & " , " &
                  "HighCurrent" & " , " &
                  "UpHill" & " , " &
                  "WeldingSymbol" & " , " &
                  "WorkpieceTiltAngle" & " , " &
                  "RightGrooveAngle" & " , " &
                  "LeftGrooveAngle" & " , " &
                  "FillgapFunctionFlag" & " , " &
                  "ToolFunctionFlag" & " , " &
                  "MovetypeCode" & " , " &
                  "SoftwareVersion" & " , " &
                  "PicturePath" & " "
    End Function
End Class
