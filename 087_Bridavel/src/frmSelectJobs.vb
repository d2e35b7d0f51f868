' Shows a dialog that lists jobs from a folder in a grid and lets the user pick one or more of
' them. On OK it writes the chosen folder and options back to mdlGlobal.g_RegData and leaves the
' results in SelectJobs, bSelected, bDispMotion and bSetRecorder for the caller to read after the
' form closes. DispMode and GtFlg must be set before the form loads, because the Load handler
' reads them to decide which controls to show and what to preload. A right-click menu prints the
' grid across several pages; pd_PrintPage and OutPutData share the kami, amari, rownum and m_Row
' fields to track their place between pages. Option Compare Text makes string comparisons such as
' "True" checks case-insensitive.
Option Compare Text

Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.Compatibility

Friend Class frmSelectJobs
    Inherits System.Windows.Forms.Form

    'frmSelectJobs - 仕事リスト作成

    Private Enum fListCol
        JobNo = 0
        JobName = 1
        StatNo = 2
        ToolNo = 3
        Steps = 4
        Date_Renamed = 5
    End Enum

    Private Const mc_IdxFile As String = "\rc30.idx"
    ''' <summary>
    ''' Appended to the folder in txtFolder by cmdOK_Click. If Dir finds no such file there, the
    ''' user is asked to pick another folder.
    ''' </summary>
    Private Const mc_PrefFile As String = "\bdc70\j-38.rbt"
    Private Const mc_MDataFile As String = "\bdc30\j-50.rbt"

    ''' <summary>
    ''' Index of the next grid row to print. OutPutData advances it, and it is reset to 0 after the
    ''' last page.
    ''' </summary>
    Private m_Row As Short = 0
    ''' <summary>
    ''' Holds input and output. In modes 1 and 2, element 0 is matched against column 0 to preselect
    ''' a row. OK replaces it with an array of the selected JobNo values.
    ''' </summary>
    Private m_SelectJobs As Object
    ''' <summary>
    ''' Only a completed OK sets this True. The Load handler resets it, so Cancel or closing the
    ''' window leaves it False.
    ''' </summary>
    Private m_bSelected As Boolean
    Private m_DispMode As Short
    Private m_bDispMotion As Boolean
    Private m_bSetRecorder As Boolean
    Private m_bGtFlg As Boolean

    ''' <summary>
    ''' Pages still to print. A value of 0 means the next PrintPage call starts a new job and
    ''' recalculates the page layout.
    ''' </summary>
    Private kami As Short = 0 ''印刷データ数
    Private amari As Short = 0 ''余り数
    Private rownum As Short = 0 ''１ページに表示する行数
    Private ReadOnly m_PrtFont As New System.Drawing.Font("MS UI Gothic", 9)

    Private Sub frmSelectJobs_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        m_PrtFont.Dispose()
    End Sub

    ''' <summary>
    ''' Drops the shared reference so that the next Instance call builds a new form. It does not
    ''' dispose the current form.
    ''' </summary>
    Public Shared Sub ClsDispose()
        _instance = Nothing
        GC.Collect()
    End Sub

    Private Shared _instance As frmSelectJobs
    ''' <summary>
    ''' Creates the form lazily and creates a new one once the previous form is disposed, so all
    ''' fields then start from their defaults.
    ''' </summary>
    Public Shared ReadOnly Property Instance() As frmSelectJobs
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New frmSelectJobs()
            End If
            Return _instance
        End Get
    End Property

    ''' <summary>Job選択画面の表示モード</summary>
    Public WriteOnly Property DispMode() As Short
        Set(ByVal pMode As Short)
            m_DispMode = pMode ' 0=仕事選択/1=仕事作成
        End Set
    End Property

    ''' <summary>仕事が選択されているかの戻り値</summary>
    ''' <value>True/False</value>
    ''' <returns>選択されているかのフラグ</returns>
    ''' <remarks>仕事選択が行われているかを示す</remarks>
    Public ReadOnly Property bSelected() As Boolean
        Get
            bSelected = m_bSelected
        End Get
    End Property
    Public Property SelectJobs() As Object
        Get
            SelectJobs = m_SelectJobs
        End Get
        Set(ByVal value As Object)
            m_SelectJobs = value
        End Set
    End Property
    ''' <summary>動作表示されているかの戻り値</summary>
    ''' <value>True/False</value>
    ''' <returns>選択されているかのフラグ</returns>
    ''' <remarks>動作表示が行われているかを示す</remarks>
    Public ReadOnly Property bDispMotion() As Boolean
        Get
            bDispMotion = m_bDispMotion
        End Get
    End Property
    Public ReadOnly Property bSetRecorder() As Boolean
        Get
            bSetRecorder = m_bSetRecorder
        End Get
    End Property
    '''<summary>
    '''不可視のグラフィック表示制御参照用フラグ
    '''</summary>

    Public Property GtFlg() As Boolean
        Set(value As Boolean)
            m_bGtFlg = value
        End Set
        Get
            Return m_bGtFlg
        End Get
    End Property

    Private Sub frmSelectJobs_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim nIdx As Short

        Dim row As DataGridViewRow
        Dim col As DataGridViewColumn

        _PopupMenu.Items(0).Text = My.Resources.str7060

        fraPos.Text = My.Resources.str7020
        fraAxis.Text = My.Resources.str7030

        ' Hides controls that do not apply to the mode. When the positioner frames are hidden, the
        ' grid is given 7455 twips of height. Mode 1 without GtFlg keeps the designer height.
        Select Case m_DispMode
            Case 0
                fraAxis.Visible = False
                fraPos.Visible = False
                chkAngleC.Visible = False
                chkMove.Visible = False
                dg.Height = CInt(VB6.TwipsToPixelsY(7455))
            Case 1
                chkRecord.Visible = False
                If m_bGtFlg Then 'イーシートから開くモードの項目表示変更
                    fraAxis.Visible = False
                    fraPos.Visible = False
                    chkAngleC.Visible = False
                    chkMove.Visible = False
                    chkDisp.Visible = False
                    dg.Height = CInt(VB6.TwipsToPixelsY(7455))
                End If
            Case 2
                fraAxis.Visible = False
                fraPos.Visible = False
                chkAngleC.Visible = False
                chkMove.Visible = False
                chkRecord.Visible = False
                dg.Height = CInt(VB6.TwipsToPixelsY(7455))
        End Select


        ' optRbt は 0 --> 1
        ' optRbt属性は ローカライズ可能 を False にすること

        For nIdx = 0 To 1
            ' Captions come from resource keys built from a number, giving str7031 and str7032.
            optRbt.Item(nIdx).Text = My.Resources.ResourceManager.GetString("str" & CStr(7031 + nIdx))
        Next nIdx

        ' chkEx は 0 --> 2
        ' chkEx属性は ローカライズ可能 を False にすること

        For nIdx = 0 To 2
            ' Same scheme as above, giving keys str7033 to str7035.
            chkEx.Item(nIdx).Text = My.Resources.ResourceManager.GetString("str" & CStr(7033 + nIdx))
        Next nIdx

        chkDisp.Text = My.Resources.str7040
        chkRecord.Text = My.Resources.str7042
        chkMove.Text = My.Resources.str7045
        chkAngleC.Text = My.Resources.str7046

        cmdOK.Text = My.Resources.str7050
        cmdCancel.Text = My.Resources.str7051
        cmdRead.Text = My.Resources.str7052

        'フォームの種類に応じてキャプションとデフォルトのGDB保存フォルダを設定
        '　※実際の格納先は実行時に可変とする
        Select Case m_DispMode
            ' All three modes start from the same stored folder, JobsPath(0); only the caption
            ' differs.
            Case 0 '仕事選択
                Me.Text = (My.Resources.str7000)
                txtFolder.Text = (mdlGlobal.g_RegData.JobsPath(0))
            Case 1 '仕事作成
                Me.Text = (My.Resources.str7001)
                txtFolder.Text = (mdlGlobal.g_RegData.JobsPath(0))
            Case 2 '共通プログラム
                Me.Text = (My.Resources.str7002)
                txtFolder.Text = (mdlGlobal.g_RegData.JobsPath(0))
        End Select

        '座標系コントロール
        For nIdx = 0 To dg.Rows.Count - 1
            ' The For bound is read once, so calling RemoveAt(0) that many times empties the grid.
            ' The column loop below works the same way.
            dg.Rows.RemoveAt(0)
        Next nIdx

        For nIdx = 0 To Me.dg.Columns.Count - 1
            dg.Columns.RemoveAt(0)
        Next nIdx
        For nIdx = 0 To 5
            ' The header text and the column name both come from resources str7010 to str7015.
            ' Their order must match fListCol.
            dg.Columns.Add(My.Resources.ResourceManager.GetString("str" & CStr(7010 + nIdx)), My.Resources.ResourceManager.GetString("str" & CStr(7010 + nIdx)))
        Next nIdx
        dg.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dg.Columns(1).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        dg.Columns(2).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dg.Columns(3).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dg.Columns(4).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dg.Columns(5).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        dg.Columns(0).Width = CInt(VB6.TwipsToPixelsY(1000))
        dg.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dg.Columns(1).Width = CInt(VB6.TwipsToPixelsY(2500))
        dg.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        dg.Columns(2).Width = CInt(VB6.TwipsToPixelsY(1180))
        dg.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dg.Columns(3).Width = CInt(VB6.TwipsToPixelsY(1000))
        dg.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dg.Columns(4).Width = CInt(VB6.TwipsToPixelsY(1000))
        dg.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dg.Columns(5).Width = CInt(VB6.TwipsToPixelsY(1500))
        dg.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
        dg.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing

        For Each col In dg.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            col.Resizable = DataGridViewTriState.False
        Next
        For Each row In dg.Rows
            ' 自動サイズ調整を無効 
            row.Resizable = DataGridViewTriState.False
        Next
        dg.Width = CInt(VB6.TwipsToPixelsX(8250))
        'リストボックス選択項目設定

        Call showJobList()


        If m_DispMode = 1 Or m_DispMode = 2 Then
            For nIdx = 0 To dg.Rows.Count - 1
                row = dg.Rows.Item(nIdx)
                ' Stops at the first row whose job number matches m_SelectJobs(0), then selects it
                ' and scrolls to it. Each non-matching row before the match sets MultiSelect
                ' False; a match on row 0 leaves MultiSelect unchanged.
                If m_SelectJobs(0) = row.Cells(0).Value.ToString() Then
                    dg.Rows(nIdx).Selected = True
                    dg.FirstDisplayedScrollingRowIndex = nIdx
                    Exit For
                Else
                    dg.MultiSelect = False
                End If
            Next nIdx

        End If
        ' Selection mode allows picking several jobs. It starts with nothing selected so the user
        ' must choose explicitly before OK.
        If m_DispMode = 0 Then
            dg.MultiSelect = True

            If dg.Rows.Count > 0 Then
                dg.ClearSelection()
            End If
        End If

        ' Creation mode preloads the stored positioner settings, unless GtFlg asks to skip them.
        If m_DispMode = 1 Then
            If m_bGtFlg Then
                m_bSelected = False
                Exit Sub
            End If
            ' Each of the six offsets is formatted to two decimals, so "1.5" becomes "1.50".
            ' Non-numeric text becomes "0.00".
            For nIdx = 0 To 5

                'ポジションにオフセット量を設定
                txtPos.Item(nIdx).Text = mdlGlobal.g_RegData.JobPositionerOffset(nIdx)

                'オフセットをフォーマットに合わせて整形
                Call formatTextVal(2, txtPos.Item(nIdx))
            Next nIdx

            For nIdx = 0 To 2
                ' Settings are stored as the strings "True" and "False". Entries 1 to 3 map to
                ' chkEx(0) to chkEx(2); entry 0 selects which optRbt is checked.
                If mdlGlobal.g_RegData.JobPosPriority(nIdx + 1) = "True" Then
                    chkEx.Item(nIdx).CheckState = CheckState.Checked
                End If
            Next nIdx

            If mdlGlobal.g_RegData.JobPosPriority(0) = "True" Then
                optRbt.Item(0).Checked = True
            Else
                optRbt.Item(1).Checked = True
            End If

            If mdlGlobal.g_RegData.JobPosMargin = "True" Then
                chkMove.CheckState = CheckState.Checked
            Else
                chkMove.CheckState = CheckState.Unchecked
            End If

            If mdlGlobal.g_RegData.JobFixC = "True" Then
                chkAngleC.CheckState = CheckState.Checked
            Else
                chkAngleC.CheckState = CheckState.Unchecked
            End If

        End If

        m_bSelected = False

    End Sub
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        Dim nIdx As Short, CntNo As Integer
        Dim strTip As String, strSrc As String
        Dim chkflg As Boolean

        Dim row As DataGridViewRow

        For Each row In dg.SelectedRows
            CntNo = CntNo + 1
        Next
        ' With no row selected, the dialog shows a warning and stays open.
        If CntNo < 1 Then
            frmMsgBox.Instance.Disp(My.Resources.str9050, MsgBoxStyle.Exclamation, "")
            Exit Sub
        End If
        ''フォルダパスをregファイルに保存
        Select Case m_DispMode
            Case 0 '仕事選択
                mdlGlobal.g_RegData.JobsPath(0) = txtFolder.Text
            Case 1 '仕事作成
                mdlGlobal.g_RegData.JobsPath(0) = txtFolder.Text
            Case 2 '共通プログラム
                mdlGlobal.g_RegData.JobsPath(0) = txtFolder.Text
        End Select

        '' 空ファイルのチェック
        nIdx = 0
        ' Sets chkflg if any selected row has a StatNo value other than "1". Only then is the
        ' folder checked for the file.
        For Each row In dg.SelectedRows
            strSrc = (dg.Item(fListCol.StatNo, row.Index).Value)
            If strSrc <> "1" Then
                chkflg = True
            End If

        Next
        If chkflg = True Then
            strTip = txtFolder.Text
            strSrc = strTip & mc_PrefFile

            ' Dir returns "" when the file is missing. The user is then informed and asked for a
            ' folder, starting at JobsPath(2). Cancelling returns "" and aborts OK without
            ' closing. A trailing backslash is trimmed, so "X:\Jobs\" becomes "X:\Jobs".
            If Dir(strSrc) = "" Then ''9056

                ''レポートフォルダが存在しない場合
                frmMsgBox.Instance.Disp(My.Resources.str9056, MsgBoxStyle.Information, "")

                strTip = mdlGlobal.g_RegData.JobsPath(2)
                strSrc = My.Resources.str7005
                strTip = SelectFolder(strSrc, Me.Handle.ToInt32, strTip)

                If strTip = "" Then Exit Sub
                If Strings.Right(strTip, 1) = "\" Then strTip = Strings.Left(strTip, Len(strTip) - 1)
            End If
        Else
            strTip = ""
        End If
        ' Becomes the picked folder, or the txtFolder path when the file exists. It becomes ""
        ' when every selected row has StatNo "1".
        mdlGlobal.g_RegData.JobsPath(2) = strTip
        Select Case m_DispMode
            Case 0
                ' Only selection mode reports the recorder checkbox back to the caller.
                If chkRecord.CheckState = CheckState.Checked Then
                    m_bSetRecorder = True
                Else
                    m_bSetRecorder = False
                End If
            Case 1
                strTip = txtFolder.Text & mc_MDataFile
                mdlGlobal.g_RegData.JobsPath(3) = txtFolder.Text
                For nIdx = 0 To 5
                    ' A non-numeric offset is skipped, so the previously stored value for that
                    ' axis is kept.
                    If IsNumeric(txtPos.Item(nIdx).Text) Then _
                        mdlGlobal.g_RegData.JobPositionerOffset(nIdx) = txtPos.Item(nIdx).Text
                Next nIdx

                ' Saves the flags as "True" and "False" strings, the same form the Load handler
                ' reads back.
                If optRbt.Item(0).Checked = True Then
                    mdlGlobal.g_RegData.JobPosPriority(0) = "True"
                Else
                    mdlGlobal.g_RegData.JobPosPriority(0) = "False"
                End If

                For nIdx = 0 To 2
                    If chkEx.Item(nIdx).CheckState = CheckState.Unchecked Then
                        mdlGlobal.g_RegData.JobPosPriority(nIdx + 1) = "False"
                    Else
                        mdlGlobal.g_RegData.JobPosPriority(nIdx + 1) = "True"
                    End If
                Next nIdx

                If chkMove.CheckState = CheckState.Unchecked Then
                    mdlGlobal.g_RegData.JobPosMargin = "False"
                Else
                    mdlGlobal.g_RegData.JobPosMargin = "True"
                End If

                If chkAngleC.CheckState = CheckState.Unchecked Then
                    mdlGlobal.g_RegData.JobFixC = "False"
                Else
                    mdlGlobal.g_RegData.JobFixC = "True"
                End If

            Case 2
        End Select

        '' 選択したデータファイル配列の設定
        ReDim m_SelectJobs(CntNo - 1)
        nIdx = 0
        For Each row In dg.SelectedRows
            m_SelectJobs(nIdx) = dg.Item(fListCol.JobNo, row.Index).Value
            nIdx = nIdx + 1
        Next

        ''フォーム制御
        If chkDisp.CheckState = CheckState.Checked Then
            m_bDispMotion = True
        Else
            m_bDispMotion = False
        End If
        ' Set last, after every stored setting has been written and just before closing.
        m_bSelected = True

        Me.Close()

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        ' m_bSelected keeps the False value set by the Load handler.
        Me.Close()

    End Sub

    Private Sub cmdRead_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRead.Click

        Dim i As Integer
        Dim nullVar As String

        'エクスプローラ選択に変更
        nullVar = txtFolder.Text

        ' The folder dialog starts at the current folder. Cancelling leaves the path and the list
        ' unchanged.
        nullVar = SelectFolder(My.Resources.str7005, Me.Handle.ToInt32, nullVar)

        If nullVar = "" Then Exit Sub
        If Strings.Right(nullVar, 1) = "\" Then nullVar = Strings.Left(nullVar, Len(nullVar) - 1)
        '作業領域の設定
        txtFolder.Text = nullVar

        '座標系コントロール

        For i = 0 To dg.Rows.Count - 1
            ' Empties the grid before reloading it from the new folder. Selection mode then clears
            ' the default selection again.
            dg.Rows.RemoveAt(0)
        Next i
        Call showJobList()
        If m_DispMode = 0 Then
            If dg.Rows.Count > 0 Then
                dg.ClearSelection()
            End If
        End If

    End Sub

    Private Sub dg_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles dg.MouseDown
        '右クリック時にPopUpメニューを表示
        Me.ContextMenuStrip = Nothing
        If e.Button = MouseButtons.Right Then
            '右クリックされたときはPopUpメニューを関連付ける
            Me.ContextMenuStrip = _PopupMenu
            Me.ContextMenuStrip.Show(Me, e.X + dg.Left, e.Y + dg.Top)
        End If
    End Sub

    Public Sub mnSubPopup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mnSubPopup_0.Click
        ' An empty grid is not printed, because pd_PrintPage measures rows through
        ' dg.Rows(0).Height. Print then raises PrintPage once per page until HasMorePages is
        ' False.
        If dg.Rows.Count = 0 Then Return
        Dim printDoc As New PrintDocument()
        AddHandler printDoc.PrintPage, AddressOf pd_PrintPage '印刷イベントハンドラを追加
        '印刷ダイアログの作成
        Dim pdlgPrint As New PrintDialog()
        pdlgPrint.Document = printDoc '印刷するドキュメント
        '印刷ダイアログを表示し、ユーザーが印刷をキャンセルすればここで終了
        If pdlgPrint.ShowDialog() <> DialogResult.OK Then Return
        '印刷ダイアログで選択されたプリンタで印刷する
        printDoc.Print()

    End Sub

    Private Sub pd_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)

        ' The first page of a job computes the layout. Rows per page is the margin height divided
        ' by the row height, less one for the header: 1000 / 22 = 45.45, minus 1 gives 44 after
        ' CInt. This is capped at the row count.
        If kami = 0 Then
            '印刷データ数のチェック
            rownum = CInt(e.MarginBounds.Height / dg.Rows(0).Height - 1)
            If rownum > dg.RowCount Then rownum = dg.RowCount

            If dg.Rows.Count > rownum Then '１ページに表示する行数より大きい場合
                ' For example, 100 rows at 42 per page give kami = 3 pages, and
                ' amari = 16 rows on the last page.
                kami = Int((dg.Rows.Count - 1) / rownum) + 1 ''印刷データ数
                amari = (dg.Rows.Count - 1) Mod rownum + 1 ''余数
            Else
                kami = 1
                amari = dg.Rows.Count
            End If
        End If


        With e.Graphics
            ' The folder path is drawn at 50,50, above the margin area. The table then starts at
            ' the margin bounds.
            Dim top As Integer = 50
            Dim margin As Integer = 50

            Dim i As Integer
            Dim s_HeaderText As String = ""
            Dim iColNum As Short = 0
            Dim TotalWidth As Integer = 0

            '表の大まかな解説みたいな
            ' 
            '           ↓印刷開始地点ｘ
            '　　　　　　　________________________
            '　　　　　　｜＿＿＿＿＿　＿＿＿＿｜　<--印刷開始地点ｙ
            '　　　　　　｜  　クラス名｜　学級数 ｜　　　　　　　↑
            '　　　　　　｜￣￣￣￣￣￣  ￣￣￣￣｜ ↓　　　　　　　↓
            '　　　　　　｜ 3-B         ｜　　３　｜　行の高さ　行数*（行の高さ）
            '　　　　　　｜            ｜        ｜　　  　　　(行数は印刷最大行数)
            '　　　　　　｜＿＿＿＿＿＿｜＿＿＿＿｜　　　　　　↓
            '　　　　　　　　　　　　　　　　　|   ↑---------列幅----------》
            '　　　　　　　                       -----テーブル幅---------》
            ''ファイルパスを印刷します。
            .DrawString(txtFolder.Text, m_PrtFont, Brushes.Black, margin, top)
            top = e.MarginBounds.Top
            margin = e.MarginBounds.Left

            'DataGridViewコントロールのヘッダーを印刷します。
            'ヘッダーと違って行は自動的には印刷されないので、自前で印刷します。

            '列幅を合計し、テーブル幅を求めます。
            For i = 0 To dg.ColumnCount - 1
                TotalWidth += dg.Columns(i).Width
            Next

            'ヘッダー行の背景をグレーで塗りつぶします。
            .FillRectangle(Brushes.LightGray, margin, top - 5, TotalWidth, dg.Rows(0).Height)

            ''列名の印刷
            Dim HeaderText As String
            Dim Cols, Rows, Size As Integer
            Dim sizeF As SizeF

            For Cols = 0 To dg.Columns.Count - 1
                HeaderText = dg.Columns(Cols).HeaderText
                Size = HeaderText.Length

                ' Drops the last character until the header fits the column width. Size + 1 passes
                ' are enough to empty the string.
                For Rows = 0 To Size
                    sizeF = .MeasureString(HeaderText, m_PrtFont)
                    If sizeF.Width > dg.Columns(Cols).Width Then
                        HeaderText = HeaderText.Substring(0, HeaderText.Length - 1)
                    Else
                        Exit For
                    End If
                Next
                sizeF = .MeasureString(HeaderText, m_PrtFont)
                ' Columns 0, 2, 3 and 4 are right-aligned by adding leading spaces. When a space
                ' overshoots the width, it is removed again; sizeF still holds the overshoot, so
                ' the loop ends with the last text that fit. Columns 1 and 5 stay left-aligned,
                ' matching the grid.
                While sizeF.Width < dg.Columns(Cols).Width And HeaderText <> ""
                    '1,3,4,5列の場合
                    If Cols = 0 Or Cols = 2 Or Cols = 3 Or Cols = 4 Then
                        HeaderText = " " & HeaderText
                    Else
                        Exit While
                    End If

                    sizeF = .MeasureString(HeaderText, m_PrtFont)
                    If sizeF.Width > dg.Columns(Cols).Width Then
                        HeaderText = HeaderText.Substring(1, HeaderText.Length - 1)
                    End If
                End While
                .DrawString(HeaderText, m_PrtFont, Brushes.Black, margin, top)
                margin += dg.Columns(Cols).Width

            Next
            top += dg.Rows(0).Height
            '1ページに収めることができなかった行を次ページで印刷できるようe.HasMorePagesにTrueを設定します。
            If kami = 1 Then '
                OutPutData(amari, e)
            Else
                OutPutData(rownum, e)
            End If

            ''枠線の印刷
            top = e.MarginBounds.Top
            margin = e.MarginBounds.Left
            ' With 16 rows on the page, 17 lines are drawn below the top line: one under the
            ' header and one under each row.
            If kami = 1 Then '
                iColNum = amari
            Else
                iColNum = rownum
            End If
            .DrawLine(Pens.Black, margin, top - 5, TotalWidth + margin, top - 5) '上の線
            For i = 0 To iColNum
                top += dg.Rows(0).Height
                .DrawLine(Pens.Gray, margin, top - 5, TotalWidth + margin, top - 5) '中の横線
            Next
            .DrawLine(Pens.Black, margin, top - 5, TotalWidth + margin, top - 5) '下の線

            top = e.MarginBounds.Top
            margin = e.MarginBounds.Left
            ' Covers the header plus the rows. For example, 16 rows at height 22 give 22 * 17 =
            ' 374.
            Dim LineHigh As Integer = dg.Rows(0).Height * (iColNum + 1) '線の高さ

            .DrawLine(Pens.Black, margin, top - 5, margin, LineHigh + top - 5)   '左の線
            For i = 0 To dg.ColumnCount - 1
                margin += dg.Columns(i).Width
                .DrawLine(Pens.Gray, margin, top - 5, margin, LineHigh + top - 5) '中の縦線
            Next
            .DrawLine(Pens.Black, margin, top - 5, margin, LineHigh + top - 5) '右の線
            ' On the last page, m_Row and kami are reset so that the next print job starts again
            ' from row 0. Otherwise kami counts down and PrintPage is raised again.
            If kami = 1 Then '
                e.HasMorePages = False
                m_Row = 0
                kami = 0
            Else
                e.HasMorePages = True
                kami = kami - 1
            End If

        End With
    End Sub

    ''' <summary>
    ''' Draws iNum rows starting at m_Row, one row height below the header. It uses the same trim
    ''' and right-align steps as the header, then advances m_Row for the next page.
    ''' </summary>
    Private Sub OutPutData(ByVal iNum As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim row As Short, Column As Integer
        With e.Graphics
            Dim top As Integer
            Dim margin As Integer
            Dim s_ItemText As String = ""
            Dim size As Int32
            Dim sizeF As SizeF
            ' 1ページ目を印刷している時は m_Row = 0, 2ページ目の時は1ページ目の行数 が入る
            top = e.MarginBounds.Top + dg.Rows(0).Height
            margin = e.MarginBounds.Left

            For row = m_Row To m_Row + iNum - 1
                margin = e.MarginBounds.Left
                'データ本体の印刷
                '列
                For Column = 0 To dg.Columns.Count - 1
                    '文字列セル
                    If dg.Item(Column, row).Value Is Nothing Then
                        s_ItemText = ""
                    Else
                        s_ItemText = dg.Item(Column, row).Value.ToString()
                    End If

                    size = s_ItemText.Length
                    For Rows = 0 To size
                        sizeF = .MeasureString(s_ItemText, m_PrtFont)
                        If sizeF.Width > dg.Columns(Column).Width Then
                            s_ItemText = s_ItemText.Substring(0, s_ItemText.Length - 1)
                        Else
                            Exit For
                        End If
                    Next
                    sizeF = .MeasureString(s_ItemText, m_PrtFont)
                    While sizeF.Width < dg.Columns(Column).Width And s_ItemText <> ""
                        '1,3,4,5列の場合
                        If Column = 0 Or Column = 2 Or Column = 3 Or Column = 4 Then
                            s_ItemText = " " & s_ItemText
                        Else
                            Exit While
                        End If

                        sizeF = .MeasureString(s_ItemText, m_PrtFont)
                        If sizeF.Width > dg.Columns(Column).Width Then
                            s_ItemText = s_ItemText.Substring(1, s_ItemText.Length - 1)
                        End If
                    End While

                    .DrawString(s_ItemText, m_PrtFont, Brushes.Black, margin, top)
                    margin += dg.Columns(Column).Width
                Next

                top += dg.Rows(0).Height

            Next row

            '次開始行カウントをアップ
            m_Row = m_Row + iNum
        End With

    End Sub

    Private Sub optRbt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRbt.CheckedChanged
        ' Both radio buttons raise this event; only the one becoming checked acts on it. The chkEx
        ' boxes are enabled only while optRbt(1) is selected.
        If eventSender.Checked Then
            Dim Index As Short = optRbt.GetIndex(eventSender)
            Dim nIdx As Short, bFlg As Boolean

            If optRbt.Item(0).Checked Then
                bFlg = False
            Else
                bFlg = True
            End If

            For nIdx = 0 To 2
                chkEx.Item(nIdx).Enabled = bFlg
            Next nIdx

        End If
    End Sub

    ''' <summary>
    ''' Builds "0." followed by pCount zeros, so 2 gives "0.00"; a value of 0 or less gives "0".
    ''' Non-numeric text is written back as 0 in that format.
    ''' </summary>
    Private Sub formatTextVal(ByRef pCount As Short, ByRef txtVal As System.Windows.Forms.TextBox)

        Dim cFmt As String
        Dim nIdx As Short
        Dim cond As Double

        If pCount > 0 Then
            cFmt = "0."
            For nIdx = 1 To pCount
                cFmt = cFmt & "0"
            Next nIdx
        Else
            cFmt = "0"
        End If

        '空白処理
        cond = 0
        If IsNumeric(txtVal.Text) Then cond = Double.Parse(txtVal.Text)

        'フォーマット適用
        txtVal.Text = cond.ToString(cFmt)

    End Sub

    ''' <summary>
    ''' Hiding the boxes also unchecks them, so hidden boxes cannot set m_bDispMotion or
    ''' m_bSetRecorder on OK.
    ''' </summary>
    Public Sub SetDispCntl(bFlg As Boolean)

        If bFlg Then
            chkDisp.Show()
            chkRecord.Show()
        Else
            chkDisp.Hide()
            chkRecord.Hide()
            chkDisp.Checked = False
            chkRecord.Checked = False
        End If

    End Sub

End Class
