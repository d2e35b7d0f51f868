''' <summary>
''' Describes one row of a per-pass welding-condition table and turns it into SQLite text through
''' calls on g_Sqlite. The string matrix mc_define holds each column's name, SQL type, captions,
''' default and range. CreateTable and InsertDefault walk the matrix to build their SQL fragments,
''' and GetCaption and GetDefault look up single entries in it. The properties hold one row's
''' values, which KeyComma, ValueComma and KeyValueCommaSet turn into a column list, a value list
''' and an assignment list. The matrix and these three lists all keep the same 29 columns in the
''' same order, so adding or moving a column means editing every one of them.
''' </summary>
Public Class TBL4
    ''' <summary>
    ''' Table name used by every database call in this class; it is a shared field rather than a
    ''' constant, so assigning it changes the target table for all instances.
    ''' </summary>
    Public Shared TABLENAME As String = "TBL4"
    ' TBL項目 START
    Dim mc_define(,) As String = {
        {"PassNumber" _
                   , "INTEGER" _
                   , "パス番号" _
                   , "Pass Number" _
                   , "Pass Number" _
                   , "1" _
                   , "1" _
                   , "999"},
        {"LineSftStart" _
                   , "REAL" _
                   , "ラインシフト開始(mm)" _
                   , "LineSft Start(mm)" _
                   , "LineSft Start(mm)" _
                   , "0" _
                   , "-999" _
                   , "999"},
        {"LineSftEnd" _
                   , "REAL" _
                   , "ラインシフト終了(mm)" _
                   , "LineSft End(mm)" _
                   , "LineSft End(mm)" _
                   , "0" _
                   , "-999" _
                   , "999"},
        {"ToolSftX" _
                   , "REAL" _
                   , "ツールシフトＸ(mm)" _
                   , "ToolSft X(mm)" _
                   , "ToolSft X(mm)" _
                   , "0" _
                   , "-999" _
                   , "999"},
        {"ToolSftY" _
                   , "REAL" _
                   , "ツールシフトＹ(mm)" _
                   , "ToolSft Y(mm)" _
                   , "ToolSft Y(mm)" _
                   , "0" _
                   , "-999" _
                   , "999"},
        {"ToolSftZ" _
                   , "REAL" _
                   , "ツールシフトＺ(mm)" _
                   , "ToolSft Z(mm)" _
                   , "ToolSft Z(mm)" _
                   , "0" _
                   , "-999" _
                   , "999"},
        {"ToolSftA" _
                   , "REAL" _
                   , "ツールシフトＡ(mm)" _
                   , "ToolSft A(mm)" _
                   , "ToolSft A(mm)" _
                   , "0" _
                   , "-180" _
                   , "180"},
        {"ToolSftB" _
                   , "REAL" _
                   , "ツールシフトＢ(mm)" _
                   , "ToolSft B(mm)" _
                   , "ToolSft B(mm)" _
                   , "0" _
                   , "-180" _
                   , "180"},
        {"WeldA" _
                   , "INTEGER" _
                   , "溶接電流(A)" _
                   , "Weld(A)" _
                   , "Weld(A)" _
                   , "350" _
                   , "0" _
                   , "999"},
        {"WeldV" _
                   , "REAL" _
                   , "溶接電圧(V)" _
                   , "Weld(V)" _
                   , "Weld(V)" _
                   , "35.0" _
                   , "0.0" _
                   , "99.9"},
        {"WeldCpm" _
                   , "INTEGER" _
                   , "溶接速度(Cpm)" _
                   , "Weld(Cpm)" _
                   , "Weld(Cpm)" _
                   , "45" _
                   , "1" _
                   , "999"},
        {"WeldPowerNumber" _
                   , "INTEGER" _
                   , "溶接電源Ｎｏ(-)" _
                   , "Weld(PowerNumber)" _
                   , "Weld(PowerNumber)" _
                   , "1" _
                   , "1" _
                   , "2"},
        {"WeaveAmp" _
                   , "REAL" _
                   , "ウィーブ振幅(mm)" _
                   , "Weave Amp(mm)" _
                   , "Weave Amp(mm)" _
                   , "0" _
                   , "0.0" _
                   , "99.9"},
        {"WeaveFre" _
                   , "REAL" _
                   , "ウィーブ周波数(Hz)" _
                   , "Weave Fre(Hz)" _
                   , "Weave Fre(Hz)" _
                   , "0" _
                   , "0.0" _
                   , "99.9"},
        {"WeaveInc" _
                   , "REAL" _
                   , "ウィーブ傾き(deg)" _
                   , "Weave Inc(deg)" _
                   , "Weave Inc(deg)" _
                   , "0" _
                   , "0.0" _
                   , "90.0"},
        {"WeaveRot" _
                   , "REAL" _
                   , "ウィーブ回転(deg)" _
                   , "Weave Rot(deg)" _
                   , "Weave Rot(deg)" _
                   , "0" _
                   , "0.0" _
                   , "90.0"},
        {"ArcSensX" _
                   , "INTEGER" _
                   , "センサＸ(A)" _
                   , "ArcSens X(A)" _
                   , "ArcSens X(A)" _
                   , "0" _
                   , "0" _
                   , "99"},
        {"ArcSensXT" _
                   , "INTEGER" _
                   , "センサＸ(0.01mm)" _
                   , "ArcSens X(0.01mm)" _
                   , "ArcSens X(0.01mm)" _
                   , "0" _
                   , "0" _
                   , "99"},
        {"ArcSensZ" _
                   , "INTEGER" _
                   , "センサＺ(A)" _
                   , "ArcSens Z(A)" _
                   , "ArcSens Z(A)" _
                   , "0" _
                   , "0" _
                   , "99"},
        {"ArcSensZT" _
                   , "INTEGER" _
                   , "センサＺ(0.01mm)" _
                   , "ArcSens Z(0.01mm)" _
                   , "ArcSens Z(0.01mm)" _
                   , "0" _
                   , "0" _
                   , "99"},
        {"WeldEndA" _
                   , "REAL" _
                   , "クレータ電流(A)" _
                   , "Weld End(A)" _
                   , "Weld End(A)" _
                   , "250" _
                   , "0" _
                   , "999"},
        {"WeldEndV" _
                   , "REAL" _
                   , "クレータ電圧(V)" _
                   , "Weld End(V)" _
                   , "Weld End(V)" _
                   , "25.0" _
                   , "0.0" _
                   , "99.9"},
        {"WeldEnds" _
                   , "REAL" _
                   , "クレータ時間(s)" _
                   , "Weld End(s)" _
                   , "Weld End(s)" _
                   , "2.0" _
                   , "0.0" _
                   , "9.9"},
        {"Timer" _
                   , "REAL" _
                   , "時間待ち(s)" _
                   , "Timer(s)" _
                   , "Timer(s)" _
                   , "0.0" _
                   , "0.0" _
                   , "999.9"},
        {"StopFlag" _
                   , "INTEGER" _
                   , "停止フラグ(-)" _
                   , "Stop Flag" _
                   , "Stop Flag" _
                   , "0" _
                   , "0" _
                   , "1"},
        {"Height" _
                   , "REAL" _
                   , "ルート底からの高さ(mm)" _
                   , "Height from Root(mm)" _
                   , "Height from Root(mm)" _
                   , "0" _
                   , "0" _
                   , "999"},
        {"Width" _
                   , "REAL" _
                   , "開先幅(mm)" _
                   , "Gap Width(mm)" _
                   , "Gap Width(mm)" _
                   , "0" _
                   , "0" _
                   , "999"},
        {"FeedRate" _
                   , "REAL" _
                   , "ワイヤ送給量(m/min)" _
                   , "Feed Rate(m/min)" _
                   , "Feed Rate(m/min)" _
                   , "0.0" _
                   , "0.0" _
                   , "99.9"},
        {"ID_Condition" _
                   , "TEXT" _
                   , "条件ＩＤ" _
                   , "ID_Condition" _
                   , "ID_Condition" _
                   , "'Default'" _
                   , "" _
                   , ""}
    }
    ' TBL項目 END
    ' 定数
    Const C1_KEY As Integer = 0
    ''' <summary>
    ''' Together with C1_KEY (column 0), these index the eight columns of each mc_define row in
    ''' order: SQL type, Japanese, English and Chinese captions, default literal, minimum and
    ''' maximum.
    ''' </summary>
    Const C2_KATA As Integer = 1
    Const C3_JAPANESE As Integer = 2
    Const C4_ENGLISH As Integer = 3
    Const C5_CHINESE As Integer = 4
    Const C6_DEFAULT As Integer = 5
    Const C7_MIN As Integer = 6
    Const C8_MAX As Integer = 7
    ' インスタンス変数
    Public Property PassNumber As Integer 'パス番号
    ''' <summary>
    ''' Like PassNumber above, each property mirrors the mc_define row of the same name and holds
    ''' one row's values; setting a property does not touch the database, only the three text
    ''' builders at the end of the class read them.
    ''' </summary>
    Public Property LineSftStart As Double 'ラインシフト開始
    Public Property LineSftEnd As Double 'ラインシフト終了
    Public Property ToolSftX As Double 'ツールシフト変位量Ｘ
    Public Property ToolSftY As Double 'ツールシフト変位量Ｙ
    Public Property ToolSftZ As Double 'ツールシフト変位量Ｚ
    Public Property ToolSftA As Double 'ツールシフト変位量Ａ
    Public Property ToolSftB As Double 'ツールシフト変位量Ｂ
    Public Property WeldA As Integer '溶接電流
    Public Property WeldV As Double '溶接電圧
    Public Property WeldCpm As Integer '溶接速度
    Public Property WeldPowerNumber As Integer '溶接電源No
    Public Property WeaveAmp As Double 'ウィーブ振幅
    Public Property WeaveFre As Double 'ウィーブ周波数
    Public Property WeaveInc As Double 'ウィーブ傾き
    Public Property WeaveRot As Double 'ウィーブ回転
    Public Property ArcSensX As Integer 'センサＸ
    Public Property ArcSensXT As Integer 'センサＸ最低値
    Public Property ArcSensZ As Integer 'センサＺ
    Public Property ArcSensZT As Integer 'センサＺ最低値
    Public Property WeldEndA As Integer 'クレータ処理電流
    Public Property WeldEndV As Double 'クレータ処理電圧
    Public Property WeldEnds As Double 'クレータ処理時間
    Public Property Timer As Double '時間待ち
    ''' <summary>
    ''' Written to the table through CInt, which in Visual Basic turns True into -1 and False into
    ''' 0.
    ''' </summary>
    Public Property StopFlag As Boolean '停止フラグ
    Public Property Height As Double 'ルート底からの高さ
    Public Property Width As Double '開先幅
    Public Property FeedRate As Double 'ワイヤ送給量
    ''' <summary>
    ''' Forms the table's primary key together with PassNumber; every builder doubles single quotes
    ''' in it before quoting.
    ''' </summary>
    Public Property ID_Condition As String 'ID_Condition
    ''' <summary>
    ''' Opens the connection, and only when TABLENAME is not already present builds one column
    ''' definition per mc_define row and hands them to g_Sqlite.CreateTable. The connection is
    ''' closed on both paths, so a second call leaves an existing table untouched and does not
    ''' rebuild it when the matrix changes.
    ''' </summary>
    Public Sub CreateTable()
        Dim idx As Integer
        Dim fld As String() = Nothing
        Dim para As String
        g_Sqlite.ConnectionOpen()
        If g_Sqlite.CheckTableExist(TABLENAME) = False Then
            fld = Nothing
            For idx = 0 To mc_define.GetLength(0) - 1
                ' fld grows by one slot per row, so after the loop it holds exactly one "name TYPE
                ' " entry per matrix row, in matrix order.
                ReDim Preserve fld(0 To idx)
                fld(idx) = mc_define(idx, C1_KEY) & " " & mc_define(idx, C2_KATA) & " "
            Next
            ' Joining with commas after each entry's trailing space gives text such as "PassNumber
            ' INTEGER ,LineSftStart REAL ,...,ID_Condition TEXT ".
            para = String.Join(",", fld)
            ' Pairing ID_Condition with PassNumber as the key lets one condition id hold many
            ' passes, but each pass number only once within that id.
            para = para & " ,PRIMARY KEY (ID_Condition,PassNumber)"
            g_Sqlite.CreateTable(TABLENAME, para)
        End If
        g_Sqlite.ConnectionClose()
    End Sub
    ''' <summary>
    ''' Inserts one row built from the default column of mc_define, except that ID_Condition takes
    ''' the argument. Defaults are copied as raw SQL literals with no quoting added, so "350" and
    ''' "35.0" go in as numbers. The values follow matrix order and are matched by position to
    ''' KeyComma(), which lists the same columns in the same order. CreateTable is not called here,
    ''' so the table must already exist. Because the default PassNumber is 1, two calls with the
    ''' same id would produce the same key (that id, pass 1).
    ''' </summary>
    Public Sub InsertDefault(ID_Condition As String)
        Dim idx As Integer
        Dim fld As String() = Nothing
        Dim para As String
        fld = Nothing
        For idx = 0 To mc_define.GetLength(0) - 1
            ReDim Preserve fld(0 To idx)
            If mc_define(idx, C1_KEY) = "ID_Condition" Then
                ' Doubling single quotes keeps the id a single SQL literal, so an id of A'1
                ' becomes 'A''1'. The matrix default 'Default' is never used on this path.
                fld(idx) = "'" & Replace(ID_Condition, "'", "''") & "'"
            Else
                ' Taken verbatim, so a default must already be valid SQL literal text, as the
                ' quoted 'Default' entry is for the TEXT column.
                fld(idx) = mc_define(idx, C6_DEFAULT)
            End If
        Next
        para = String.Join(",", fld)
        ' The connection is opened only after the value text is ready and stays open just around
        ' the insert.
        g_Sqlite.ConnectionOpen()
        g_Sqlite.InsertRecord(TABLENAME, KeyComma(), para)
        g_Sqlite.ConnectionClose()
    End Sub
    ''' <summary>
    ''' Returns the caption for the column named key in the language of the current thread's
    ''' culture. Results 1, 2 and 3 from getCultureIndex map to the Japanese, English and Chinese
    ''' caption columns. getCultureIndex returns nothing else, so idx_culture is always set. Under
    ''' ja-JP, GetCaption("WeldV") yields the Japanese caption; under any other culture except zh-CN
    ''' it yields "Weld(V)". The Chinese column repeats the English text in every row. An unknown
    ''' key yields an empty string.
    ''' </summary>
    Public Function GetCaption(key As String) As String
        Dim idx_culture As Integer
        Select Case getCultureIndex()
            Case 1
                idx_culture = C3_JAPANESE
            Case 2
                idx_culture = C4_ENGLISH
            Case 3
                idx_culture = C5_CHINESE
        End Select
        Dim idx As Integer
        ' Linear search over the matrix rows; the first row whose key matches wins.
        For idx = 0 To mc_define.GetLength(0) - 1
            If mc_define(idx, C1_KEY) = key Then
                Return mc_define(idx, idx_culture)
            End If
        Next
        Return ""
    End Function
    ''' <summary>
    ''' Compares the current thread's culture with newly built culture objects. CultureInfo equality
    ''' compares the culture name, so only exactly ja-JP gives 1 and only exactly zh-CN gives 3.
    ''' Neutral or other regional cultures such as ja or zh-TW give 2, the English captions, as
    ''' every other culture does.
    ''' </summary>
    Private Function getCultureIndex() As Integer
        Dim ci As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        Dim jpCI As New System.Globalization.CultureInfo("ja-JP")
        Dim enUSCI As New System.Globalization.CultureInfo("en-US")
        Dim zhCI As New System.Globalization.CultureInfo("zh-CN")

        ' Select Case True runs the first Case whose expression is True, testing Japanese before
        ' Chinese; Case Else takes all remaining cultures.
        Select Case True
            Case Object.Equals(ci, jpCI)
                getCultureIndex = 1
            Case Object.Equals(ci, zhCI)
                getCultureIndex = 3
            Case Else
                getCultureIndex = 2
        End Select
    End Function
    ''' <summary>
    ''' Returns the default text exactly as stored in the matrix, so GetDefault("WeldV") gives
    ''' "35.0" and GetDefault("ID_Condition") gives 'Default' with its single quotes included.
    ''' Callers that parse or display the value must allow for this. An unknown key gives an empty
    ''' string.
    ''' </summary>
    Public Function GetDefault(key As String) As String
        Dim idx As Integer
        For idx = 0 To mc_define.GetLength(0) - 1
            If mc_define(idx, C1_KEY) = key Then
                Return mc_define(idx, C6_DEFAULT)
            End If
        Next
        Return ""
    End Function
    ''' <summary>
    ''' Builds comma-separated column = 'value' pairs from the current property values, such as "
    ''' PassNumber = '1', LineSftStart = '0', ...". Every value is quoted, and SQLite's column
    ''' affinity stores numeric text back as INTEGER or REAL in those columns. Doubles are formatted
    ''' with the invariant culture so the decimal separator is always a point. Under a culture such
    ''' as de-DE, 35.5 would otherwise render as 35,5 and put an extra comma into the list. Integers
    ''' are concatenated directly, and ID_Condition gets the same quote doubling as in
    ''' InsertDefault.
    ''' </summary>
    Public Function KeyValueCommaSet() As String
        Return " " _
               & "PassNumber = '" & PassNumber & "'" _
               & ", " _
               & "LineSftStart = '" & LineSftStart.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
               & ", " _
               & "LineSftEnd = '" & LineSftEnd.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
               & ", " _
               & "ToolSftX = '" & ToolSftX.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
               & ", " _
               & "ToolSftY = '" & ToolSftY.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
               & ", " _
               & "ToolSftZ = '" & ToolSftZ.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
               & ", " _
               & "ToolSftA = '" & ToolSftA.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
               & ", " _
               & "ToolSftB = '" & ToolSftB.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
               & ", " _
               & "WeldA = '" & WeldA & "'" _
               & ", " _
               & "WeldV = '" & WeldV.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
               & ", " _
               & "WeldCpm = '" & WeldCpm & "'" _
               & ", " _
               & "WeldPowerNumber = '" & WeldPowerNumber & "'" _
               & ", " _
               & "WeaveAmp = '" & WeaveAmp.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
               & ", " _
               & "WeaveFre = '" & WeaveFre.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
               & ", " _
               & "WeaveInc = '" & WeaveInc.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
               & ", " _
               & "WeaveRot = '" & WeaveRot.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
               & ", " _
               & "ArcSensX = '" & ArcSensX & "'" _
               & ", " _
               & "ArcSensXT = '" & ArcSensXT & "'" _
               & ", " _
               & "ArcSensZ = '" & ArcSensZ & "'" _
               & ", " _
               & "ArcSensZT = '" & ArcSensZT & "'" _
               & ", " _
               & "WeldEndA = '" & WeldEndA & "'" _
               & ", " _
               & "WeldEndV = '" & WeldEndV.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
               & ", " _
               & "WeldEnds = '" & WeldEnds.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
               & ", " _
               & "Timer = '" & Timer.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
               & ", " _
               & "StopFlag = '" & CInt(StopFlag) & "'" _
               & ", " _
               & "Height = '" & Height.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
               & ", " _
               & "Width = '" & Width.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
               & ", " _
               & "FeedRate = '" & FeedRate.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
               & ", " _
               & "ID_Condition = '" & Replace(ID_Condition, "'", "''") & "'"
    End Function
    ''' <summary>
    ''' Returns the 29 column names in mc_define order; this is the column list that InsertDefault
    ''' passes to InsertRecord. Both InsertDefault's defaults and ValueComma's values are matched to
    ''' it purely by position. The spaces after each name are harmless inside SQL.
    ''' </summary>
    Public Function KeyComma() As String
        Return " " _
               & "PassNumber" _
               & ", " _
               & "LineSftStart " _
               & ", " _
               & "LineSftEnd " _
               & ", " _
               & "ToolSftX " _
               & ", " _
               & "ToolSftY " _
               & ", " _
               & "ToolSftZ " _
               & ", " _
               & "ToolSftA " _
               & ", " _
               & "ToolSftB " _
               & ", " _
               & "WeldA " _
               & ", " _
               & "WeldV " _
               & ", " _
               & "WeldCpm " _
               & ", " _
               & "WeldPowerNumber " _
               & ", " _
               & "WeaveAmp " _
               & ", " _
               & "WeaveFre " _
               & ", " _
               & "WeaveInc " _
               & ", " _
               & "WeaveRot " _
               & ", " _
               & "ArcSensX " _
               & ", " _
               & "ArcSensXT " _
               & ", " _
               & "ArcSensZ " _
               & ", " _
               & "ArcSensZT " _
               & ", " _
               & "WeldEndA " _
               & ", " _
               & "WeldEndV " _
               & ", " _
               & "WeldEnds " _
               & ", " _
               & "Timer " _
               & ", " _
               & "StopFlag " _
               & ", " _
               & "Height " _
               & ", " _
               & "Width " _
               & ", " _
               & "FeedRate " _
               & ", " _
               & "ID_Condition "
    End Function
    ''' <summary>
    ''' Produces the current property values as quoted literals in KeyComma order, formatted the
    ''' same way as KeyValueCommaSet: invariant-culture doubles, StopFlag as -1 or 0, and doubled
    ''' quotes in ID_Condition. For example, PassNumber 2 with WeldV 35.5 yields text starting
    ''' '2',... and containing '35.5' at the tenth position. Unlike the other two builders, it has
    ''' no leading space.
    ''' </summary>
    Public Function ValueComma() As String
        Return "'" & PassNumber & "'" _
                            & "," _
                            & "'" & LineSftStart.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
                            & "," _
                            & "'" & LineSftEnd.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
                            & "," _
                            & "'" & ToolSftX.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
                            & "," _
                            & "'" & ToolSftY.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
                            & "," _
                            & "'" & ToolSftZ.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
                            & "," _
                            & "'" & ToolSftA.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
                            & "," _
                            & "'" & ToolSftB.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
                            & "," _
                            & "'" & WeldA & "'" _
                            & "," _
                            & "'" & WeldV.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
                            & "," _
                            & "'" & WeldCpm & "'" _
                            & "," _
                            & "'" & WeldPowerNumber & "'" _
                            & "," _
                            & "'" & WeaveAmp.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
                            & "," _
                            & "'" & WeaveFre.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
                            & "," _
                            & "'" & WeaveInc.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
                            & "," _
                            & "'" & WeaveRot.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
                            & "," _
                            & "'" & ArcSensX & "'" _
                            & "," _
                            & "'" & ArcSensXT & "'" _
                            & "," _
                            & "'" & ArcSensZ & "'" _
                            & "," _
                            & "'" & ArcSensZT & "'" _
                            & "," _
                            & "'" & WeldEndA & "'" _
                            & "," _
                            & "'" & WeldEndV.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
                            & "," _
                            & "'" & WeldEnds.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
                            & "," _
                            & "'" & Timer.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
                            & "," _
                            & "'" & CInt(StopFlag) & "'" _
                            & "," _
                            & "'" & Height.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
                            & "," _
                            & "'" & Width.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
                            & "," _
                            & "'" & FeedRate.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'" _
                            & "," _
                            & "'" & Replace(ID_Condition, "'", "''") & "'"
    End Function
End Class
