' Main screen for browsing welding condition records: it lists TBL3 rows in a read-only grid,
' filters them by a gas/wire list and a joint list, and shows up to four photos per record in
' tabs. Load creates the tables, builds a joint-name dictionary from TBL2, fills the lists and
' grid columns, then reads TBL3 into m_DataTable and redraws the grid from it. m_DataTable is the
' shared state: each query replaces it, and RefreshDGVFromDTBL must run afterwards for the grid to
' show it. Photo files live in g_PhotoPath as "<ID_Condition>-<n>.jpeg" (n = 1..4), and a joint's
' default picture is "<ID_Joint>.jpeg". Adding, deleting and photo cleanup run from menu items
' that SetAdminMode enables.
Imports System.IO
Imports System.Globalization
Imports System.Threading

Public Class frmSelect

#Region " メンバー宣言 "

    ''' <summary>
    ''' Highest photo number n in "&lt;ID_Condition&gt;-&lt;n&gt;.jpeg". It matches the four picture
    ''' boxes _pic1.._pic4 that ShowPicture finds by name. FindPictures, IsPhotoFileOf and
    ''' GetPictureCnt all loop from 1 to this value.
    ''' </summary>
    Const MAX_REGISTER_PICTURE As Int32 = 4

    ''' <summary>
    ''' The rows the grid is drawn from. LoadDB, GetCmbMatchRecord and AddNewDBRecord replace it,
    ''' and InitialComboBox also overwrites it while reading TBL1 and TBL2. RefreshDGVFromDTBL maps
    ''' grid row i to row i of this table.
    ''' </summary>
    Dim m_DataTable As DataTable

    ''' <summary>辞書型 IDでレコードを引っ張ってくる
    ''' ID_Jointは継手名，Keyは継手名．つまり辞書型はID_Joint,継手名[Value]となる
    ''' </summary>
    Dim m_JointDictionary As New Dictionary(Of Int32, String)

    ''' <summary>
    ''' The next four fields are handed to frmCreateID.SetFormID before the add dialog opens and
    ''' passed to GetFormID after OK. AddNewDBRecord then uses them as the key and values for the
    ''' new TBL3 row.
    ''' </summary>
    Dim m_ID_Condition As String
    Dim m_ID_Joint As Int32
    Dim m_ID_GasWire As Int32
    Dim m_HighCurrent As Int32
#End Region

#Region " フォームシリアルアクセス "
    ''' <summary>インスタンスが無ければ生成，あればそれを返す</summary>
    ''' <remarks>Singletonパターン</remarks>
    Public Shared ReadOnly Property Instance() As frmSelect
        Get
            ' A disposed form is also replaced, because frmSelect_FormClosed disposes the
            ' instance. Reopening the screen after it closes therefore builds a new form.
            If (_instance Is Nothing) OrElse (_instance.IsDisposed = True) Then
                _instance = New frmSelect 'インスタンスが無い時
            End If
            Return _instance 'インスタンスがある時
        End Get
    End Property
    ' 唯一のインスタンスをshared変数として保持
    Shared _instance As frmSelect

    ''' <summary>フォームロード時の処理</summary>
    ''' <remarks>フォームロード時の処理</remarks>
    Private Sub frmSelect_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        'テーブル未生成時は生成
        Dim tbl1 As New TBL1
        ' Creates the four tables before anything reads them: InitialFormView counts TBL3,
        ' CreateJointDictionary and InitialComboBox read TBL1/TBL2, and LoadDB reads TBL3.
        tbl1.CreateTable()
        Dim tbl2 As New TBL2
        tbl2.CreateTable()
        Dim tbl3 As New TBL3
        tbl3.CreateTable()
        Dim tbl4 As New TBL4
        tbl4.CreateTable()

        ' Order matters. The dictionary must exist before RefreshDGVFromDTBL looks up joint names,
        ' and InitialDGV must add the named columns the refresh writes into. InitialComboBox
        ' leaves TBL2 rows in m_DataTable, so LoadDB has to come after it to put TBL3 rows back
        ' before the grid is drawn.
        InitialFormView()
        CreateJointDictionary()
        SetAdminMode()
        InitialComboBox()
        InitialDGV()
        SetTabIndex()

        LoadDB()
        RefreshDGVFromDTBL()
    End Sub
#End Region

#Region " フォーム初期化 "

    ''' <summary>辞書型を作成．継手ID,継手名で作成する．表示できるのは継手名で作成する</summary>
    ''' <remarks>多言語対応可</remarks>
    Private Sub CreateJointDictionary()
        ' Picks which TBL2 column holds the display name: culture index 1 gives "Japanese", 3
        ' gives "Chinese", and 2 or anything else gives "English".
        Dim Lang As String = "English"

        'カルチャーに応じた列を選択
        Select Case GetCultureIndex()
            Case 1
                Lang = "Japanese"
            Case 2
                Lang = "English"
            Case 3
                Lang = "Chinese"
            Case Else
                Lang = "English"
        End Select

        Dim i As Int32
        Dim tbl2 As DataTable

        'DBを読み込み
        g_Sqlite.ConnectionOpen()
        tbl2 = g_Sqlite.ReadAllData("TBL2")
        g_Sqlite.ConnectionClose()

        ' Cleared first so the rebuild after editing TBL2 does not hit existing keys.
        ' Dictionary.Add still throws if TBL2 itself has two rows with the same ID_Joint.
        m_JointDictionary.Clear()
        'Key----ID_Joint，value---継手名----
        For i = 0 To tbl2.Rows.Count - 1
            ' Key is the row's ID_Joint and value is the name from the chosen language column,
            ' e.g. ID 4 maps to that joint's English name under en-US.
            m_JointDictionary.Add(key:=tbl2.Rows(i)("ID_Joint"), value:=tbl2.Rows(i)(Lang))
        Next
    End Sub

    Private Sub InitialFormView()
        'フォームサイズの設定
        Me.MaximumSize = Me.Size 'Maxサイズ設定
        Me.MinimumSize = Me.Size 'Minサイズ設定

        Dim numStaff As Int32
        g_Sqlite.ConnectionOpen()
        ' The TBL3 row count goes into the window title after FA_Select_02 and the full-width
        ' colon; with 37 records the title ends in "：37".
        numStaff = g_Sqlite.GetInt("SELECT COUNT(*) FROM TBL3")
        g_Sqlite.ConnectionClose()

        Dim vinfo As System.Diagnostics.FileVersionInfo
        ' 自分自身のファイルバージョン情報を取得する
        vinfo = System.Diagnostics.FileVersionInfo.GetVersionInfo( _
                System.Reflection.Assembly.GetExecutingAssembly.Location)

        ' The file version comes from the running assembly file, so the title follows whatever
        ' version is stamped on the executable.
        Text = My.Resources.FA_Select_01 & "V" & vinfo.FileVersion & "    " _
        & My.Resources.FA_Select_02 & "：" & numStaff

        _tsmFile.Text = My.Resources.FA_Select_03
        _tsmFile_1.Text = My.Resources.FA_Select_04
        _tsmFile_2.Text = My.Resources.FA_Select_05
        _tsmEdit.Text = My.Resources.FA_Select_06
        _tsmEdit_1.Text = My.Resources.FA_Select_07
        _tsmEdit_2.Text = My.Resources.FA_Select_08
        _tsmEdit_3.Text = My.Resources.FA_Select_09
        _tsmEdit_4.Text = My.Resources.FA_Select_10
        _tabP1.Text = My.Resources.FA_Select_11
        _tabP2.Text = My.Resources.FA_Select_12
        _tabP3.Text = My.Resources.FA_Select_13
        _tabP4.Text = My.Resources.FA_Select_14
        _lblGasWire.Text = My.Resources.FA_Select_20
        _lblJoint.Text = My.Resources.FA_Select_21

        ' Zoom scales each photo to fit its box while keeping its aspect ratio.
        _pic1.SizeMode = PictureBoxSizeMode.Zoom
        _pic2.SizeMode = PictureBoxSizeMode.Zoom
        _pic3.SizeMode = PictureBoxSizeMode.Zoom
        _pic4.SizeMode = PictureBoxSizeMode.Zoom
    End Sub

    Private Sub SetTabIndex()
        ' Keyboard order goes gas/wire list, then joint list, then grid.
        _cmb_ID_GasWire.TabIndex = 0
        _cmb_ID_Joint.TabIndex = 1
        _DGV.TabIndex = 2
    End Sub

    ''' <summary>デフォルトモードの時編集メニューを選択不可へ</summary>
    ''' <remarks></remarks>
    Private Sub SetAdminMode()
        ' Reads the global flag each time it runs. ChangeAdminMode calls this again after the
        ' password dialog returns OK, so the menu items follow the flag's current value.
        If g_AdministratorMode Then
            '編集項目を有効化，写真削除は有効
            _tsmFile_2.Enabled = True 'レコード追加
            _tsmEdit_1.Enabled = True 'レコード削除
            _tsmEdit_2.Enabled = True 'ガスワイヤ編集
            _tsmEdit_3.Enabled = True '継手ID編集
            ' Enables photo cleanup (_tsmEdit_4_Click) together with the record add and edit
            ' items.
            _tsmEdit_4.Enabled = True
        Else
            '編集項目を無効化
            _tsmFile_2.Enabled = False
            _tsmEdit_1.Enabled = False
            _tsmEdit_2.Enabled = False
            _tsmEdit_3.Enabled = False
            _tsmEdit_4.Enabled = False
        End If
    End Sub

    ''' <summary>現在CURRENT CULTUREのLCIDを取得する</summary>
    ''' <returns>カルチャー配列に相対するインデックスを返す</returns>
    ''' <remarks>カルチャー選択には下記を使用する．日本ja-JP，アメリカen-US，中国zh-CN</remarks>
    Private Function GetCultureIndex() As Integer
        'カルチャーの取得
        Dim ci As CultureInfo = Thread.CurrentThread.CurrentCulture
        ' Cultures are matched by equality with these three specific cultures. For example,
        ' "ja-JP" gives 1 and "zh-CN" gives 3, but a neutral "ja" or "zh-TW" is not equal to
        ' either and falls through to 2.
        Dim japan As New CultureInfo("ja-JP")
        Dim usa As New CultureInfo("en-US")
        Dim china As New CultureInfo("zh-CN")

        '現在のカルチャーが何かの、数字を対応づける     
        If Object.Equals(ci, japan) Then
            Return 1
        ElseIf Object.Equals(ci, china) Then
            Return 3
        Else
            Return 2
        End If
    End Function

    ''' <summary>入力項目をカルチャーに応じた文字列にする</summary>
    ''' <remarks></remarks>
    Private Sub InitialComboBox()
        ' The culture index is used as a column position, not a column name. The shown text comes
        ' from column 1, 2 or 3 of each TBL1/TBL2 row, counting column 0 as the first.
        Dim Index As Int32 = GetCultureIndex()

        'コンボボックスをクリア
        _cmb_ID_GasWire.Items.Clear()
        _cmb_ID_Joint.Items.Clear()

        'テーブルからレコードを取得
        g_Sqlite.ConnectionOpen()
        Dim StrSql As String

        'ガスワイヤ昇順のデータ取得
        StrSql = "SELECT * FROM TBL1 ORDER BY ID_GasWire ASC"
        m_DataTable = g_Sqlite.ExecuteSQL(StrSql)
        ' Declared as Object, so Add and ToArray are resolved late-bound at run time on the
        ' List(Of String).
        Dim cmb_GasWire_Name As Object = New List(Of String)
        For i As Int32 = 0 To m_DataTable.Rows.Count - 1
            cmb_GasWire_Name.Add(m_DataTable.Rows(i)(Index))
        Next

        '継手ID昇順のデータ取得
        StrSql = "SELECT * FROM TBL2 ORDER BY ID_Joint ASC"
        ' Reuses m_DataTable as scratch. After this the field holds TBL2 rows until something
        ' reloads TBL3.
        m_DataTable = g_Sqlite.ExecuteSQL(StrSql)
        Dim cmb_Joint_Name As Object = New List(Of String)
        For i As Int32 = 0 To m_DataTable.Rows.Count - 1
            cmb_Joint_Name.Add(m_DataTable.Rows(i)(Index))
        Next
        g_Sqlite.ConnectionClose()

        '空白データをいれる
        _cmb_ID_GasWire.Items.Add("")
        _cmb_ID_Joint.Items.Add("")

        'コンボボックスをの品番と品名を作成する
        _cmb_ID_GasWire.Items.AddRange(cmb_GasWire_Name.ToArray)
        _cmb_ID_Joint.Items.AddRange(cmb_Joint_Name.ToArray)

        '入力不可（選択のみ）
        _cmb_ID_GasWire.DropDownStyle = ComboBoxStyle.DropDownList
        _cmb_ID_Joint.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub

#End Region

#Region " DB読書き関数 "

    ''' <summary>DBを読み込む関数</summary>
    ''' <remarks></remarks>
    Private Sub LoadDB()
        g_Sqlite.ConnectionOpen()
        ' Loads every TBL3 row, unfiltered and sorted by ID_Joint, which is the same order
        ' GetCmbMatchRecord uses when a filter is applied.
        m_DataTable = g_Sqlite.ReadAllDataASC(TBL3.TABLENAME, "ID_Joint")
        g_Sqlite.ConnectionClose()
    End Sub
#End Region

#Region " DGV制御 "

    Private Sub RefreshDGVFromDTBL()
        ' Auto-sizing is switched off while rows are rebuilt and back on at the end, so columns
        ' are measured once after all cells are filled.
        _DGV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

        'OK時のみ，再度作りなおし
        Cursor.Current = Cursors.WaitCursor
        '表示中の画像を解除する
        _pic1.ImageLocation = Nothing
        '空行の追加
        '初めに全部消してしまう
        _DGV.Rows.Clear()

        'データテーブルの表示個数が一致するまで行を追加
        While _DGV.Rows.Count <> m_DataTable.Rows.Count
            _DGV.Rows.Add()
        End While

        'DGVをデータベースの値に書き換え
        For i As Int32 = 0 To m_DataTable.Rows.Count - 1
            '全てのデータを記録，不必要のデータは隠すことで対応する
            Dim id_Joint As Int32 = CInt(m_DataTable.Rows(i)("ID_Joint"))
            Dim Leg1 As Int32 = CInt(m_DataTable.Rows(i)("Leg1"))
            Dim Leg2 As Int32 = CInt(m_DataTable.Rows(i)("Leg2"))
            Dim GrooveDepth As Double = CDbl(m_DataTable.Rows(i)("GrooveDepth"))
            Dim GrooveAngle As Double = CDbl(m_DataTable.Rows(i)("GrooveAngle"))
            ' CInt rounds to even, so a RootGap of 1.5 appears as "Gap2mm" in the header text
            ' while the RootGap column keeps the stored 1.5.
            Dim RootGap As Int32 = CInt(m_DataTable.Rows(i)("RootGap"))
            Dim PlateThickness As Double = CDbl(m_DataTable.Rows(i)("PlateThickness"))

            '継手ID関連
            Dim JointName As String = m_JointDictionary(id_Joint)
            '継手NO作成-----------------------------------------------------------
            Select Case id_Joint
                Case 1  ' {占拠幅 W×G},
                    JointName &= " " & Leg1 & "*" & Leg2
                Case 2 ' {占拠幅 W×G},
                    JointName &= " " & Leg1 & "*" & Leg2
                Case 3 ' {板厚 mm},
                    JointName &= " " & PlateThickness & "t"
                Case 4 ' {開先形 mm°Gap mm},
                    JointName &= " " & GrooveDepth & "mm " & GrooveAngle & "deg Gap" & RootGap & "mm"
                Case 5 ' {開先形 mm°Gap mm,占拠幅 W×G},
                    JointName &= " " & GrooveDepth & "mm " & GrooveAngle & "deg Gap" & RootGap & "mm " & Leg1 & "*" & Leg2
                Case 6 ' {開先形 mm°Gap mm},
                    JointName &= " " & GrooveDepth & "mm " & GrooveAngle & "deg Gap" & RootGap & "mm"
                Case 7 ' {開先形 mm°Gap mm}
                    JointName &= " " & GrooveDepth & "mm " & GrooveAngle & "deg Gap" & RootGap & "mm"
                Case 8 ' {開先形 mm°Gap mm,占拠幅 W×G},
                    JointName &= " " & GrooveDepth & "mm " & GrooveAngle & "deg Gap" & RootGap & "mm " & Leg1 & "*" & Leg2
                Case 9 ' {開先形 mm°Gap mm},
                    JointName &= " " & GrooveDepth & "mm " & GrooveAngle & "deg Gap" & RootGap & "mm"
                Case 10 ' {開先形 mmGap mm}
                    JointName &= " " & GrooveDepth & "mm Gap" & RootGap & "mm"
            End Select

            ' Cell names match the column names created in InitialDGV; a missing column name makes
            ' the Cells lookup throw.
            _DGV.Rows(i).Cells("HeadderName").Value = JointName
            _DGV.Rows(i).Cells("Leg1").Value = m_DataTable.Rows(i)("Leg1")
            _DGV.Rows(i).Cells("Leg2").Value = m_DataTable.Rows(i)("Leg2")
            _DGV.Rows(i).Cells("GrooveDepth").Value = m_DataTable.Rows(i)("GrooveDepth")
            _DGV.Rows(i).Cells("GrooveAngle").Value = m_DataTable.Rows(i)("GrooveAngle")
            _DGV.Rows(i).Cells("RootGap").Value = m_DataTable.Rows(i)("RootGap")
            _DGV.Rows(i).Cells("PlateThickness").Value = m_DataTable.Rows(i)("PlateThickness")
            _DGV.Rows(i).Cells("ShieldingGasName").Value = m_DataTable.Rows(i)("ShieldingGasName")
            _DGV.Rows(i).Cells("WireName").Value = m_DataTable.Rows(i)("WireName")
            _DGV.Rows(i).Cells("WireDiameter").Value = m_DataTable.Rows(i)("WireDiameter")
            _DGV.Rows(i).Cells("WireProtrudedLength").Value = m_DataTable.Rows(i)("WireProtrudedLength")
            _DGV.Rows(i).Cells("TorchAngle").Value = m_DataTable.Rows(i)("TorchAngle")
            ' A HighCurrent value of 0 shows as "-" and any other value shows the FA_Select_15
            ' text.
            If m_DataTable.Rows(i)("HighCurrent") = 0 Then
                _DGV.Rows(i).Cells("HighCurrent").Value = "-"
            Else
                _DGV.Rows(i).Cells("HighCurrent").Value = My.Resources.FA_Select_15
            End If
            _DGV.Rows(i).Cells("UserComment").Value = m_DataTable.Rows(i)("UserComment")
            _DGV.Rows(i).Cells("LastUpdated").Value = m_DataTable.Rows(i)("LastUpdated")
            ' The hidden key column (see InitialDGV) is what the photo, edit and delete code reads
            ' back from the selected row.
            _DGV.Rows(i).Cells("ID_Condition").Value = m_DataTable.Rows(i)("ID_Condition")
        Next

        ' After the rebuild, whichever row the grid has selected gets its photos shown the same
        ' way SelectedRowsChange does, except that the picture label is not refreshed here.
        If _DGV.SelectedRows.Count >= 1 Then
            Dim ID_Condition As String = _DGV.SelectedRows(0).Cells("ID_Condition").Value
            '選択行が画像がある行か確認する．
            Dim ImageNum As Int32 = FindPictures(ID_Condition)
            '画像存在チェック
            If (ImageNum = -1) Then
                '画像が存在しないとき
                '画像を表示するTabを選択する(１）
                _tab.SelectedIndex = 0

                'デフォルト画像を表示する
                SetDefaultPicture(ID_Condition)

                'DGVを選択状態にする
                _DGV.Select()
            Else  '最初見つかったTab番号が返る
                '画像が存在する場合一度現在選択している画像を消して表示する
                ShowPicture(ID_Condition, ImageNum)

                '画像が表示されるTabを選択する
                _tab.SelectedIndex = ImageNum - 1

                'DGVを選択状態にする
                _DGV.Select()
            End If
        End If
        Cursor.Current = Cursors.Default
        _DGV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
    End Sub

    ''' <summary>引数のIdに相当する行を選択状態にする</summary>
    ''' <param name="ID_Condition"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function FocusRow(ByVal ID_Condition As String) As Boolean
        Dim i As Int32
        ' Removes single quotes so either a raw ID or a quoted SQL literal such as "'A12'" matches
        ' the raw "A12" stored in the hidden cell.
        ID_Condition = Replace(ID_Condition, "'", "") 'Commandtexに,を入れたため，逆変換を行う
        '' ID_Conditionが一致する行を探している
        For i = 0 To _DGV.Rows.Count - 1
            If _DGV.Rows(i).Cells("ID_Condition").Value = ID_Condition Then
                'ID_Conditionが一致する行が見つかったとき
                _DGV.CurrentCell = _DGV(0, i)
                Return True
            End If
        Next
        ''後処理
        _DGV.CurrentCell = Nothing
        Return False
    End Function

    ''' <summary>DGVの初期化</summary>
    ''' <remarks></remarks>
    Private Sub InitialDGV()
        ' Copying rows to the clipboard includes the header text.
        _DGV.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithAutoHeaderText
        _DGV.EnableHeadersVisualStyles = False 'カスタムすることは許可しない．
        _DGV.ColumnHeadersDefaultCellStyle.ForeColor = Color.Black '文字色を黒に設定する
        _DGV.ColumnHeadersDefaultCellStyle.BackColor = Color.LightGray '背景色を変更
        _DGV.AlternatingRowsDefaultCellStyle.BackColor = Color.Azure 'セルの背景色を変更  
        _DGV.RowHeadersVisible = False 'ヘッダを非表示に設定
        _DGV.AllowUserToDeleteRows = False '行削除は禁止
        _DGV.AllowUserToAddRows = False

        'ソートはしないことになった．'22日追加の項目は　AlternatingRowsDefaultCellStyle.BackColor  ColumnHeadersDefaultCellStyle.BackColor
        '列サイズは，表示していず動作に影響ないので行う．
        _DGV.AllowUserToResizeRows = False
        _DGV.AllowUserToOrderColumns = False
        _DGV.AllowUserToResizeColumns = False

        '1行の選択
        _DGV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        ' Cells cannot be edited here; records are changed through frmCondition on double-click.
        _DGV.ReadOnly = True '読み取り専用にする

        'カラムのヘッダ名,名前は下記
        'ShieldingGasName,WireName,WireDiameter,WireProtrudedLength,TorchAngle,HighCurrent,UserComment
        Dim tbl3 As New TBL3
        ' Each column is added only if it is not already there, so columns already present under
        ' these names are reused rather than duplicated. Captions come from TBL3.GetCaption,
        ' except the combined header column, which uses FA_Select_16.
        If _DGV.Columns.Contains("HeadderName") = False Then
            _DGV.Columns.Add("HeadderName", My.Resources.FA_Select_16) '継手 開先断面 高電流
        End If
        If _DGV.Columns.Contains("HighCurrent") = False Then
            _DGV.Columns.Add("HighCurrent", tbl3.GetCaption("HighCurrent")) '高電流
        End If
        If _DGV.Columns.Contains("ShieldingGasName") = False Then
            _DGV.Columns.Add("ShieldingGasName", tbl3.GetCaption("ShieldingGasName")) 'シールドガス
        End If
        If _DGV.Columns.Contains("WireName") = False Then
            _DGV.Columns.Add("WireName", tbl3.GetCaption("WireName")) 'ワイヤ
        End If
        If _DGV.Columns.Contains("WireDiameter") = False Then
            _DGV.Columns.Add("WireDiameter", tbl3.GetCaption("WireDiameter")) 'ワイヤ径
        End If
        If _DGV.Columns.Contains("WireProtrudedLength") = False Then
            _DGV.Columns.Add("WireProtrudedLength", tbl3.GetCaption("WireProtrudedLength")) '突出し量
        End If
        If _DGV.Columns.Contains("TorchAngle") = False Then
            _DGV.Columns.Add("TorchAngle", tbl3.GetCaption("TorchAngle")) '溶接姿勢
        End If
        If _DGV.Columns.Contains("UserComment") = False Then
            _DGV.Columns.Add("UserComment", tbl3.GetCaption("UserComment")) '設定コメント
        End If
        If _DGV.Columns.Contains("Leg1") = False Then
            _DGV.Columns.Add("Leg1", tbl3.GetCaption("Leg1")) '脚長1
        End If
        If _DGV.Columns.Contains("Leg2") = False Then
            _DGV.Columns.Add("Leg2", tbl3.GetCaption("Leg2")) '脚長2
        End If
        If _DGV.Columns.Contains("GrooveDepth") = False Then
            _DGV.Columns.Add("GrooveDepth", tbl3.GetCaption("GrooveDepth")) '開先深さ
        End If
        If _DGV.Columns.Contains("GrooveAngle") = False Then
            _DGV.Columns.Add("GrooveAngle", tbl3.GetCaption("GrooveAngle")) '開先角度
        End If
        If _DGV.Columns.Contains("RootGap") = False Then
            _DGV.Columns.Add("RootGap", tbl3.GetCaption("RootGap")) 'ルートギャップ
        End If
        If _DGV.Columns.Contains("PlateThickness") = False Then
            _DGV.Columns.Add("PlateThickness", tbl3.GetCaption("PlateThickness")) '板厚
        End If
        If _DGV.Columns.Contains("LastUpdated") = False Then
            _DGV.Columns.Add("LastUpdated", tbl3.GetCaption("LastUpdated")) '最終更新日時
        End If
        If _DGV.Columns.Contains("ID_Condition") = False Then
            _DGV.Columns.Add("ID_Condition", tbl3.GetCaption("ID_Condition"))
            _DGV.Columns("ID_Condition").SortMode = DataGridViewColumnSortMode.NotSortable
        End If
        ' Hidden from view, but its value is still read through Cells("ID_Condition") to identify
        ' the selected record.
        _DGV.Columns("ID_Condition").Visible = False
    End Sub


    Private Sub _DGV_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles _DGV.CellDoubleClick
        ' RowIndex is -1 for the column header row, so double-clicking a header does not open the
        ' editor.
        If e.RowIndex >= 0 Then
            OpenFrmCondition()
        End If
    End Sub

    Private Sub OpenFrmCondition()
        ' The clicked row is already selected because of FullRowSelect, so SelectedRows(0) is the
        ' record under the cursor.
        Dim id As String = _DGV.SelectedRows(0).Cells("ID_Condition").Value
        frmCondition.Instance.SetIDCondition(id)
        frmCondition.Instance.StartPosition = FormStartPosition.CenterParent
        frmCondition.Instance.ShowDialog()
        ' ShowDialog blocks until the editor closes. The current list filter is then re-run, the
        ' grid redrawn, and the edited row selected again so the user stays on it.
        GetCmbMatchRecord()
        RefreshDGVFromDTBL()
        FocusRow(id)
    End Sub
#End Region

#Region " コンボボックス"
    'コンボボックスを変えた時の動作
    Private Sub _cmb_ID_GasWire_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles _cmb_ID_GasWire.SelectedIndexChanged
        ' Both lists run the same requery-then-redraw pair, so the grid always reflects the two
        ' current selections together.
        GetCmbMatchRecord()
        RefreshDGVFromDTBL()
    End Sub

    'コンボボックスを変えた時の動作
    Private Sub _cmb_ID_Joint_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles _cmb_ID_Joint.SelectedIndexChanged
        GetCmbMatchRecord()
        RefreshDGVFromDTBL()
    End Sub

    ''' <summary>コンボボックスで選択した値に応じたデータレコード群をDataTableとしてm_DataTableに格納する</summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetCmbMatchRecord() As Boolean
        Dim SelGasWire As Boolean = False
        Dim SelJoint As Boolean = False
        Dim StrSql As String
        Dim StrWhere As String = ""

        'ガスワイヤコンボボックスの値を取得
        Dim tbla1 As New TBL1
        Dim GasWire As Int32

        ' The selected position is put straight into the SQL as the ID. Picking item 3 gives
        ' "ID_GasWire =3", which relies on the list being filled in ascending ID order after the
        ' blank entry.
        GasWire = _cmb_ID_GasWire.SelectedIndex

        If GasWire <= 0 Then
            'コンボボックスが未選択または隠れている
            StrWhere = ""
            SelGasWire = False
        Else
            'コンボボックスIndex=1のときIDは-1したデータ(表無もカウントされている為)
            StrWhere = "ID_GasWire =" & GasWire
            SelGasWire = True
        End If

        '継手コンボボックスの値を取得
        Dim tbla2 As New TBL2
        Dim Joint As Int32
        Joint = _cmb_ID_Joint.SelectedIndex

        If Joint <= 0 Then
            'コンボボックスが未選択または隠れている
            StrWhere = StrWhere & ""
            SelJoint = False
        Else
            'コンボボックスIndex=1のときIDは-1したデータ(表無もカウントされている為)

            'Where条件を作成
            If StrWhere <> "" Then
                StrWhere = StrWhere & " AND ID_Joint =" & Joint
            Else
                StrWhere = "ID_Joint =" & Joint
            End If

            SelJoint = True
        End If

        If StrWhere = "" Then
            StrSql = "SELECT * FROM TBL3"
        Else
            StrSql = "SELECT * FROM TBL3 WHERE " & StrWhere
        End If
        StrSql = StrSql & " ORDER BY ID_Joint ASC"

        g_Sqlite.ConnectionOpen()
        ' Replaces the grid's source table; callers follow this with RefreshDGVFromDTBL so the
        ' grid shows it.
        m_DataTable = g_Sqlite.ExecuteSQL(StrSql)
        g_Sqlite.ConnectionClose()
    End Function

    ''' <summary>選択行をDGVで変えた時の動作</summary>
    ''' <remarks></remarks>
    Private Sub SelectedRowsChange()
        ' Exits when the grid is empty so the row lookups below have a selected row to read.
        If _DGV.SelectedRows.Count = 0 Then Exit Sub
        Dim ID_Condition As String = _DGV.SelectedRows(0).Cells("ID_Condition").Value
        ' If the record has any of its four photos, the first existing one is shown in its tab.
        ' Otherwise tab 0 shows the joint's default picture.
        Dim PictureNumber As Int32 = FindPictures(ID_Condition)

        If PictureNumber = -1 Then
            _tab.SelectedIndex = 0
            SetDefaultPicture(ID_Condition)
            _DGV.Select()
        Else
            ShowPicture(ID_Condition, PictureNumber)
            _tab.SelectedIndex = PictureNumber - 1
            _DGV.Select()
        End If
        'パネルラベル
        RefleshPictureLabel()
    End Sub
#End Region

#Region " レコード追加削除 機能 "
    ''' <summary>レコード削除ダイアログ，レコードの削除を行う</summary>
    ''' <remarks></remarks>
    Private Sub DeleteRecordDialog()
        '選択行がない場合
        If _DGV.SelectedRows.Count = 0 Then
            ' Shows FA_Select_17 when no row is selected. Otherwise it asks for confirmation, and
            ' on Yes deletes every selected record and then re-queries and redraws.
            MessageBox.Show(My.Resources.FA_Select_17, "Caution", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Else
            Dim ans As DialogResult = MessageBox.Show(My.Resources.FA_Select_18, "Caution", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

            If ans = Windows.Forms.DialogResult.Yes Then
                'はいが押された時，レコードの削除を行う
                DeleteDBRecord()
                ' This re-runs the current combo filter on TBL3.
                GetCmbMatchRecord()
                RefreshDGVFromDTBL()
            ElseIf ans = Windows.Forms.DialogResult.No Then

            End If
        End If
    End Sub

    ''' <summary>選択している行からIDを取得する関数</summary>
    ''' <returns>選択している行のIDを配列で返す</returns>
    ''' <remarks></remarks>
    Private Function GetSelectIDs() As String()
        ' Returns Nothing when no row is selected. DeleteRecordDialog checks the selection count
        ' first, so DeleteDBRecord receives an array.
        GetSelectIDs = Nothing

        '未選択の場合何もせず終了
        If _DGV.SelectedRows.Count = 0 Then
            Return Nothing
        Else
            '選択中の行のIDを取得
            Dim IDs(_DGV.SelectedRows.Count - 1) As String
            For i As Int32 = 0 To _DGV.SelectedRows.Count - 1
                IDs(i) = _DGV.SelectedRows(i).Cells("ID_Condition").Value
            Next
            Return IDs
        End If

    End Function

    ''' <summary>ConditionIDに相当する記録を削除する関数,対象のレコードが無くても実行する．対象のレコードが選択された状態で実行すると
    ''' 選択された行のレコードを削除する</summary>
    ''' <remarks></remarks>
    Private Sub DeleteDBRecord()
        'グリッドで選択しているセルのIDを取得
        Dim ID_Condition As String() = GetSelectIDs()
        ' For each selected ID, the loop removes the TBL3 row, the TBL4 row and then the matching
        ' photo files, all under one open connection. DeletePhoto itself touches only the file
        ' system.
        Dim i As Int32

        'DBのオープン
        g_Sqlite.ConnectionOpen()

        '選択中のレコードを削除
        For i = 0 To ID_Condition.Length - 1

            'DBより該当レコードを削除
            g_Sqlite.DeleteRecord("TBL3", "ID_Condition", ToSqlText(ID_Condition(i)))
            g_Sqlite.DeleteRecord("TBL4", "ID_Condition", ToSqlText(ID_Condition(i)))

            ' Photo files are matched by the exact "<ID>-<n>.jpeg" pattern.
            DeletePhoto(ID_Condition(i))
        Next

        'DBのクローズ
        g_Sqlite.ConnectionClose()

    End Sub

    ''' <summary>値を引用符で囲んだSQL文字列リテラルにする</summary>
    Private Function ToSqlText(ByVal value As Object) As String
        ' Nothing and DBNull both become "''". Embedded quotes are doubled, so AB'C becomes
        ' 'AB''C' and the integer 5 becomes '5'.
        Dim text As String = ""
        If value IsNot Nothing AndAlso Not IsDBNull(value) Then
            text = CStr(value)
        End If
        Return "'" & text.Replace("'", "''") & "'"
    End Function

    ''' <summary>レコードの追加作業はダイアログ上で行われるのでそれに関する記録を追加する
    ''' 絶対作る必要のある，創る意味のある処理，TBL3,TBL4に新しく登録する ID_Conditionのみ追加すればよい．
    ''' 残りの情報は全てTBL3,TBL4の情報で補完できる．
    ''' </summary>
    Private Sub AddNewDBRecord()
        'ダイアログでIDを再取得する．
        Dim ans As Boolean = True 'OK押されたか

        ' The dialog is filled from the four fields, and after OK they are refreshed from it.
        ' Cancel leaves the database untouched.
        frmCreateID.Instance.SetFormID(ans, m_ID_Condition, m_ID_Joint, m_ID_GasWire, m_HighCurrent)

        frmCreateID.Instance.StartPosition = FormStartPosition.CenterParent
        If (frmCreateID.Instance.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            frmCreateID.Instance.GetFormID(m_ID_Condition, m_ID_Joint, m_ID_GasWire, m_HighCurrent)

            'TBL3へ初期登録情報を書く(10-5-203)
            Dim t As New TBL3
            'HighCurrentを変更しない
            t.InsertDefault(m_ID_Condition)

            g_Sqlite.ConnectionOpen()
            'TBL3へ選択した情報を書く(10-5-203)
            'ガスワイヤID 
            g_Sqlite.UpdateField("TBL3", "ID_GasWire", ToSqlText(m_ID_GasWire), "ID_Condition", ToSqlText(m_ID_Condition))
            '継手ID
            g_Sqlite.UpdateField("TBL3", "ID_Joint", ToSqlText(m_ID_Joint), "ID_Condition", ToSqlText(m_ID_Condition))
            '高電流
            g_Sqlite.UpdateField("TBL3", "HighCurrent", ToSqlText(m_HighCurrent), "ID_Condition", ToSqlText(m_ID_Condition))
            '最終更新日時
            g_Sqlite.UpdateField("TBL3", "LastUpdated", ToSqlText(Now.ToString), "ID_Condition", ToSqlText(m_ID_Condition))

            Dim JoinDB As DataTable
            ' Rows(0) assumes a TBL1 row exists for the chosen gas/wire ID. An empty result throws
            ' IndexOutOfRangeException before the remaining fields are written.
            JoinDB = g_Sqlite.GetRecord("TBL1", "ID_GasWire", m_ID_GasWire)

            '下記３個をここで書かないと，TBL3に登録されたデータが欠如するものとして認識されエラー
            'シールドガス名，ワイヤ径，ワイヤ名を初期値で書く
            g_Sqlite.UpdateField("TBL3", "ShieldingGasName", ToSqlText(JoinDB.Rows(0)("ShieldingGasName")), "ID_Condition", ToSqlText(m_ID_Condition))
            g_Sqlite.UpdateField("TBL3", "WireDiameter", ToSqlText(JoinDB.Rows(0)("WireDiameter")), "ID_Condition", ToSqlText(m_ID_Condition))
            g_Sqlite.UpdateField("TBL3", "WireName", ToSqlText(JoinDB.Rows(0)("WireName")), "ID_Condition", ToSqlText(m_ID_Condition))

            'TBL2から該当する情報を持ってくる．
            JoinDB = g_Sqlite.GetRecord("TBL2", "ID_Joint", m_ID_Joint)

            '1646-1-11開先設定値の変更に伴い追加
            g_Sqlite.UpdateField("TBL3", "Leg1", ToSqlText(JoinDB.Rows(0)("DefaultLeg1")), "ID_Condition", ToSqlText(m_ID_Condition))
            g_Sqlite.UpdateField("TBL3", "Leg2", ToSqlText(JoinDB.Rows(0)("DefaultLeg2")), "ID_Condition", ToSqlText(m_ID_Condition))
            g_Sqlite.UpdateField("TBL3", "GrooveDepth", ToSqlText(JoinDB.Rows(0)("DefaultGrooveDepth")), "ID_Condition", ToSqlText(m_ID_Condition))
            g_Sqlite.UpdateField("TBL3", "GrooveAngle", ToSqlText(JoinDB.Rows(0)("DefaultGrooveAngle")), "ID_Condition", ToSqlText(m_ID_Condition))
            g_Sqlite.UpdateField("TBL3", "RootGap", ToSqlText(JoinDB.Rows(0)("DefaultRootGap")), "ID_Condition", ToSqlText(m_ID_Condition))
            g_Sqlite.UpdateField("TBL3", "TorchAngle", ToSqlText(JoinDB.Rows(0)("DefaultTorchAngle")), "ID_Condition", ToSqlText(m_ID_Condition))

            g_Sqlite.ConnectionClose()

            'TBL4へ初期登録情報を書く(10-5-102)
            Dim ts As New TBL4
            ' Creates the matching TBL4 row under the same ID_Condition, so the delete path finds
            ' a row in both tables.
            ts.InsertDefault(m_ID_Condition)

            '追加したデータを読み込み
            g_Sqlite.ConnectionOpen()
            ' Reloads all of TBL3 without the list filter so the new row is in the grid for
            ' FocusRow. OpenFrmCondition re-applies the filter afterwards.
            m_DataTable = g_Sqlite.ReadAllData("TBL3")
            g_Sqlite.ConnectionClose()

            RefreshDGVFromDTBL()
            ' The new row must be selected before OpenFrmCondition runs, because that method reads
            ' the ID from SelectedRows(0).
            FocusRow(m_ID_Condition)
            MessageBox.Show(My.Resources.FA_Select_19, "Complete", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

            '選択(追加)したidのレコードがTBL3に追加されたので追加したidのレコードの設定ダイアログを表示する
            OpenFrmCondition()
        End If
    End Sub
#End Region

#Region " 写真表示 関数 "

    ''' <summary>画像があるか調べる
    ''' 画像はk.jpeg(k=1,2,3,4)
    ''' 画像が存在した時何枚目で存在したか数字を返す．画像がない時-1と返す</summary>
    ''' <param name="ID_Condition">条件ID</param>
    ''' <returns>画像が存在すればその番号，画像がない時-1</returns>
    ''' <remarks></remarks>
    Private Function FindPictures(ByVal ID_Condition As String) As Int32
        ' Returns the first photo number found, scanning 1 to 4. If files "-2" and "-4" exist, it
        ' returns 2; with none it returns -1.
        For i As Integer = 1 To MAX_REGISTER_PICTURE
            If FindPicture(ID_Condition, i) Then
                '写真が見つかった時
                Return i
            End If
        Next
        Return -1 '見つからなかった物として
    End Function

    ''' <summary>ImageNumberに相当する画像を対応するPictureBoxに貼り付ける方式へ
    ''' 画像を探し対応するPictureBoxに貼り付ける
    ''' (画像が存在すればTrueを、しなければFalseを返す)</summary>
    ''' <param name="ID_Condition">IDコンディション</param>
    ''' <param name="picNumber">ピクチャーボックスナンバー</param>
    ''' <returns>画像が見つかったとき，TrueピクチャーボックスにImageLocationを行い，写真を張る．それ以外はFalse</returns>
    ''' <remarks></remarks>
    Private Function ShowPicture(ByVal ID_Condition As String, ByVal picNumber As Int32) As Boolean
        ShowPicture = Nothing

        ' The picture box is found by the name "_pic1".."_pic4". The search is recursive because
        ' the boxes sit inside tab pages rather than directly on the form.
        Dim findName As String = "_pic" & picNumber
        Dim findControl() As Control
        findControl = Me.Controls.Find(findName, True)

        If FindPicture(ID_Condition, picNumber) Then
            '見つかった時
            If findControl.Length > 0 Then
                Dim btn As PictureBox = CType(findControl(0), PictureBox)
                ' Builds the same path that FindPicture checked:
                ' g_PhotoPath\<ID_Condition>-<n>.jpeg.
                btn.ImageLocation = g_PhotoPath & "\" & ID_Condition & "-" & picNumber & ".jpeg"
                Return True
            End If
        Else
            '見つからなかった時
            Dim btn As PictureBox = CType(findControl(0), PictureBox)
            ' A missing file clears that tab's box, so a photo from an earlier record does not
            ' remain.
            btn.ImageLocation = Nothing
            Return False
        End If
    End Function

    ''' <summary>デフォルトのピクチャー追加,接続している条件IDに対するデフォルト写真を表示する</summary>
    ''' <param name="ID_Condition">条件ID</param>
    ''' <remarks></remarks>
    Private Function SetDefaultPicture(ByVal ID_Condition As String)
        ' Shows the joint's default picture "<ID_Joint>.jpeg" in the first box. A record with
        ' ID_Joint 4 shows "4.jpeg". Rows(0) assumes the TBL3 record exists.
        SetDefaultPicture = Nothing

        Dim tbl3 As DataTable
        g_Sqlite.ConnectionOpen()
        tbl3 = g_Sqlite.GetRecord("TBL3", "ID_Condition", ToSqlText(ID_Condition))
        g_Sqlite.ConnectionClose()
        Dim ID_Joint As Int32 = tbl3.Rows(0)("ID_Joint")
        Me._pic1.ImageLocation = g_PhotoPath & "\" & ID_Joint & ".jpeg"
    End Function
#End Region

#Region " メニュークリック "

    ''' <summary>管理者モードへの変換を行う</summary>
    ''' <remarks></remarks>
    Private Sub ChangeAdminMode()
        ' OK raises the menu permissions through SetAdminMode; Cancel leaves the current mode as
        ' it is.
        frmPassword.Instance.StartPosition = FormStartPosition.CenterParent
        If frmPassword.Instance.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'OkボタンでフラグをデフォルトからAdminへ変更した
            SetAdminMode()
        Else
            'キャンセルボタンで閉じた
            'なにもしない
        End If
    End Sub

    '----------ファイル機能---------------
    Private Sub _tsmFile_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tsmFile_1.Click
        '管理者モードへの変換
        ChangeAdminMode()
    End Sub

    ''' <summary>
    ''' Reachable only when SetAdminMode has enabled the item.
    ''' </summary>
    Private Sub _tsmFile_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tsmFile_2.Click
        'レコード追加
        Call AddNewDBRecord()
    End Sub

    '----------編集機能-----------------
    Private Sub _tsmEdit_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tsmEdit_1.Click
        'レコード削除
        Call DeleteRecordDialog()
    End Sub

    'ガスワイヤ，ガス流量を個々に設定するルート，TBL1へ簡潔なアクセス方法を提供
    Private Sub _tsmEdit_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tsmEdit_2.Click
        'TBL1(10-1-302)
        frmEditTBL1.Instance.StartPosition = FormStartPosition.CenterParent
        frmEditTBL1.Instance.ShowDialog()

        'TBL1のガスワイヤマスタ，ガス流量が変更されるので，コンボボックスの再度更新が必要
        Call InitialComboBox()
    End Sub

    '継手を個々に設定するルート，TBL2へ簡潔なアクセス方法を提供
    Private Sub _tsmEdit_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tsmEdit_3.Click
        'TBL2
        frmEditTBL2.Instance.StartPosition = FormStartPosition.CenterParent
        frmEditTBL2.Instance.ShowDialog()

        'TBL2の継手マスタが変更されるので，コンボボックスの再度更新が必要
        CreateJointDictionary()
        Call InitialComboBox()
    End Sub
#End Region

#Region " 写真制御 関数 "

    ''' <summary>DGVのセルをクリックしたときは来る動作→写真を探し，無い場合デフォルト写真をセットする</summary>
    ''' <param name="sender">送信元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub _DGV_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _DGV.CurrentCellChanged
        ' Raised by mouse clicks, keyboard moves and the programmatic CurrentCell change in
        ' FocusRow, so each of these updates the photos.
        SelectedRowsChange()
    End Sub

    ''' <summary>ID_ConditionとphotoNumberに相当するファイルが存在するか関数</summary>
    ''' <param name="ID_Condition">ID_Condition</param>
    ''' <param name="picNumber">ピクチャーボックスの番号</param>
    ''' <returns>ファイルが存在すればTrue存在しなければFalse</returns>
    ''' <remarks></remarks>
    Private Function FindPicture(ByVal ID_Condition As String, ByVal picNumber As Int32) As Boolean
        'ファイルの存在確認，ファイル番号とID番号ののついたファイルを検索する
        '見つかったらTrue見つかるものがなかったらFalseを返す
        Dim Exist As Boolean 'ファイルが存在するか

        'ファイルの存在有無を格納
        Exist = File.Exists(g_PhotoPath & "\" & ID_Condition & "-" & picNumber & ".jpeg")

        Return Exist
    End Function

#End Region

#Region " 不必要写真削除機能 "

    ''' <summary>ID_Condition(キー)を含む写真を除去する</summary>
    ''' <param name="Key">ID_Condition</param>
    ''' <remarks></remarks>
    Private Sub DeletePhoto(ByVal Key As String)
        '全画像を作成
        Dim fileNames As List(Of String) = CreatePhotoFileList()
        '包含チェック
        For Each picFilaName As String In fileNames
            '対象のキーを含む場合.jpegファイルが存在する
            If IsPhotoFileOf(picFilaName, Key.ToString) Then
                '対象ファイルを削除
                File.Delete(g_PhotoPath & "\" & picFilaName)
            End If
        Next
    End Sub

    ''' <summary>ファイル名が条件IDの写真(ID-n.jpeg)か判定する</summary>
    Private Function IsPhotoFileOf(ByVal fileName As String, ByVal ID_Condition As String) As Boolean
        ' Builds each of the four candidate names and compares the whole name ordinally, ignoring
        ' case, so partial matches never count.
        For picNumber As Int32 = 1 To MAX_REGISTER_PICTURE
            If String.Equals(fileName, ID_Condition & "-" & picNumber & ".jpeg", StringComparison.OrdinalIgnoreCase) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>パネルラベルを変えるラベル</summary>
    ''' <remarks></remarks>
    Private Sub RefleshPictureLabel()
        ' Reads the selected row, so callers check that a row is selected first; both
        ' SelectedRowsChange and the tab handler do. With photos 1 and 2 and tab 2 shown, the
        ' label is "2 / 2"; with no photos it is "0 / 0".
        Dim pictureCnt As Int32 = GetPictureCnt(_DGV.SelectedRows(0).Cells("ID_Condition").Value)
        Dim Idx As Int32 = _tab.SelectedIndex + 1

        If pictureCnt = 0 Then
            Idx = 0
        End If
        _lblPicture.Text = Idx & " / " & pictureCnt
    End Sub

    ''' <summary>引数より選択されたレコードの写真枚数を返す</summary>
    ''' <param name="ID_Condition">ID_Condition</param>
    ''' <returns>写真枚数</returns>
    ''' <remarks></remarks>
    Private Function GetPictureCnt(ByVal ID_Condition As String) As Int32
        Dim pictureCnt As Int32
        ' Counts how many of the four numbered files exist, independent of which numbers they are.
        Dim cnt As Int32 = 0
        For picNumber As Int32 = 1 To MAX_REGISTER_PICTURE
            If File.Exists(g_PhotoPath & "\" & ID_Condition & "-" & picNumber & ".jpeg") Then
                cnt = cnt + 1
            End If
        Next
        Return cnt
    End Function

    Private Sub _tab_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tab.SelectedIndexChanged
        If _DGV.SelectedRows.Count = 0 Then Exit Sub
        Dim ID_Condition As String = _DGV.SelectedRows(0).Cells("ID_Condition").Value
        ' Shows photo n = tab index + 1 in that tab's box, or clears the box if that file is
        ' missing. This also runs when SelectedRowsChange changes the tab.
        ShowPicture(ID_Condition, _tab.SelectedIndex + 1)
        RefleshPictureLabel()
    End Sub

    Private Sub _pic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _pic1.Click, _pic2.Click, _pic3.Click, _pic4.Click
        ' Clicking any photo moves to the next tab and wraps from the last to the first. The tab
        ' change handler then loads that photo.
        If _tab.SelectedIndex < _tab.TabCount - 1 Then
            _tab.SelectedIndex = _tab.SelectedIndex + 1
        Else
            _tab.SelectedIndex = 0
        End If
    End Sub

    Private Sub _tsmEdit_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tsmEdit_4.Click

        ' Asks before cleanup; on Yes it deletes the unreferenced files and then reports
        ' FA_Select_23.
        Dim ans As DialogResult = MessageBox.Show(My.Resources.FA_Select_22, "Caution", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        If ans = Windows.Forms.DialogResult.Yes Then
            DeleteUnnecessaryPhoto()
            MessageBox.Show(My.Resources.FA_Select_23, My.Resources.FA_Select_23, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        ElseIf ans = Windows.Forms.DialogResult.No Then
        End If

    End Sub

    ''' <summary>不必要写真の削除関数</summary>
    ''' <remarks></remarks>
    Private Sub DeleteUnnecessaryPhoto()
        '全画像データを作成保存
        Dim IDList As List(Of String) = CreateIDConditionList()
        Dim PhotoFileList As List(Of String) = CreatePhotoFileList()
        Dim IDFind As Boolean 'データがあればTrue
        '包含チェック
        For Each fileName As String In PhotoFileList
            '対象のキーを含む場合.jpegファイルが存在する
            IDFind = False

            '同じID_Conditionがあれば削除を行わない
            For Each Id As String In IDList
                ' A file is kept when its name contains any ID_Condition as a substring, or when it
                ' is a joint's default image. Every other file in the folder, whatever its
                ' extension, is deleted.
                If fileName.Contains(Id.ToString) Then
                    IDFind = True
                    Exit For
                End If
            Next
            For Each jointId As Int32 In m_JointDictionary.Keys
                ' Default joint pictures are kept only for IDs in m_JointDictionary as it was last
                ' built by CreateJointDictionary.
                If String.Equals(fileName, jointId & ".jpeg", StringComparison.OrdinalIgnoreCase) Then IDFind = True
            Next
            If IDFind = False Then
                '対象ファイルを削除
                File.Delete(g_PhotoPath & "\" & fileName)
            End If
        Next

    End Sub

    ''' <summary>全データのID_Conditionを含んだリストを返す</summary>
    ''' <returns>ID_Conditionを含んだリスト</returns>
    ''' <remarks></remarks>
    Private Function CreateIDConditionList() As List(Of String)
        'リストの作成
        CreateIDConditionList = New List(Of String)()
        'テーブルの作成
        Dim TBL As New DataTable
        'DBの読み込み
        g_Sqlite.ConnectionOpen()
        ' Reads every TBL3 row. A DBNull ID_Condition cannot convert to String, so Add would throw
        ' for that row.
        TBL = g_Sqlite.ReadAllData("TBL3")
        g_Sqlite.ConnectionClose()

        For i As Int32 = 0 To TBL.Rows.Count - 1
            CreateIDConditionList.Add(TBL.Rows(i)("ID_Condition"))
        Next
    End Function

    ''' <summary>写真のリストを作成する
    ''' 画像が500枚あるときlistの数は500である</summary>
    ''' <returns>写真リスト(ファイル名), はListデータ型で返される</returns>
    ''' <remarks></remarks>
    Private Function CreatePhotoFileList() As List(Of String)
        'リストの作成
        CreatePhotoFileList = New List(Of String)()
        '写真フォルダ
        Dim fi As DirectoryInfo = New DirectoryInfo(g_PhotoPath)

        '全画像を作成
        Dim fileInfos As FileInfo()

        'ファイル一覧を取得
        fileInfos = fi.GetFiles()

        'ファイル名をリストに追加
        For Each fileInfo As FileInfo In fileInfos
            CreatePhotoFileList.Add(fileInfo.Name)
        Next
    End Function

#End Region

    Private Sub frmSelect_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposes the shared instance when it closes, so the next Instance call builds a fresh
        ' form instead of reusing this one.
        Instance.Dispose()
    End Sub

End Class
