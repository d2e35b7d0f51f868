' A form for finding where a rotary axis turns, written against the grid row selected in frmMake.
' The user records three marker positions at different rotary values (six with the second set
' checked). The arc through them gives a centre and an axis direction, and these are written into
' the block of grid rows around the selected one. ShowAlignList must run first: it fixes the row,
' axis index, station group and the per-axis state table that cmdMrk_Click, updateAlign and
' checkPosition read. m_bShow makes text changes ignored until the form has painted. The inputs
' and captured axis values can be saved to and loaded from a comma-separated .POSI file.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.DirectX
Friend Class frmAlignPos

    ''' <summary>
    ''' Backing field for Instance, which builds a new form whenever the old one is missing or
    ''' disposed.
    ''' </summary>
    Private Shared _instance As frmAlignPos

    ''' <summary>
    ''' Set by every Paint and cleared on closing, so text set before the form first draws does not
    ''' enable the align buttons.
    ''' </summary>
    Public m_bShow As Boolean

    ''' <summary>
    ''' Grid row captured by ShowAlignList; updateAlign writes here only if the row still exists and
    ''' still names the same axis.
    ''' </summary>
    Private m_RowNo As Integer
    Private m_AxisName As String
    ''' <summary>
    ''' Position of the axis name in the resource name list, minus 6. For example, a match on entry
    ''' 7 gives 1. It is the column used in m_ExtAxisPosition and the entry in m_CheckExtAxis.
    ''' </summary>
    Private m_AxisNo As Short
    ''' <summary>
    ''' Text of grid column 10 on the selected row; rows elsewhere in the pattern are compared
    ''' against it to find axes of the same station.
    ''' </summary>
    Private m_StatGroupName As String
    Private m_StatGroupNo As Short
    ''' <summary>
    ''' For each of the three linear-axis slots, the group found in the first three str1400
    ''' resources; it is the first index into g_RobotPosition.
    ''' </summary>
    Private m_RSTGroup(2) As Short
    ''' <summary>
    ''' Unit travel direction of each linear axis. updateAlign scales it by the recorded axis value
    ''' and removes that travel from each marker point.
    ''' </summary>
    Private m_RSTMove(2) As Vector3
    ''' <summary>
    ''' Entry k belongs to resource axis entry k + 6. ShowAlignList fills it; cmdMrk_Click records
    ''' only entries that are non-zero or the measured axis.
    ''' </summary>
    Private m_CheckExtAxis(8) As Short      ' 各外部軸別の状態 1:補間, 2:ドライブ, 3:軸無, 0:エラー
    ''' <summary>
    ''' Row is the measurement slot (0-2 for the first set, 3-5 for the second); column is the
    ''' m_CheckExtAxis entry.
    ''' </summary>
    Private m_ExtAxisPosition(5, 8) As Single      ' 測定位置別の外部軸位置
    ''' <summary>
    ''' One flag per text box, so the select-all on mouse down happens only on the first click after
    ''' the box was left.
    ''' </summary>
    Private m_EditAlign(23) As Boolean

    Public Shared ReadOnly Property Instance() As frmAlignPos
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New frmAlignPos
            End If
            Return _instance
        End Get
    End Property


    ''' <summary>
    ''' Reads the selected frmMake row and fills the axis fields. It then scans the neighbouring
    ''' rows of the same pattern, classifying linear axes above and station axes above or below the
    ''' row.
    ''' </summary>
    Public Sub ShowAlignList()
        Dim i, j, wFlag As Short
        Dim dStr As String
        Dim AX_Name(29) As String
        Dim nRowNo As Integer
        Dim resman As System.Resources.ResourceManager = My.Resources.ResourceManager

        ' 軸名リスト
        For i = 0 To 29
            AX_Name(i) = resman.GetString("str" & CStr(1430 + i))
        Next i

        With frmMake.Instance
            nRowNo = .GetDataGridViewNowRow
            m_RowNo = nRowNo
            ' 軸名取得
            For i = 0 To UBound(AX_Name)
                If .dg(9, nRowNo).Value = AX_Name(i) Then Exit For
            Next i
            ' Entries 6-8 map to 0-2 and entries 9-14 map to 3-8, matching the m_CheckExtAxis and
            ' m_ExtAxisPosition columns.
            m_AxisNo = i - 6
            m_AxisName = CStr(.dg(9, nRowNo).Value)
            ' 測定軸の空間名を取得
            m_StatGroupName = CStr(.dg(10, nRowNo).Value)
            For i = 0 To 5
                If m_StatGroupName = resman.GetString("str" & CStr(1400 + i)) Then
                    Exit For
                End If
            Next i
            ' Left at the first index whose resource text matches column 10; it selects the
            ' station in g_PositionerPosition.
            m_StatGroupNo = i
            ' 同一パターンの外部軸の状態を調べる
            ' 行1
            wFlag = CShort(.dg(7, .GetDataGridViewNowRow).Value)
            ' Walks upward while column 7 keeps getting smaller. For example, with the current row
            ' at 3 and rows above at 2, 1, 5, the rows with 2 and 1 are processed and the walk
            ' stops at 5 without processing it. Row 0 is never visited.
            For nRowNo = .GetDataGridViewNowRow - 1 To 1 Step -1
                j = CShort(.dg(7, nRowNo).Value)
                If wFlag > j Then
                    wFlag = j
                Else
                    Exit For
                End If
                For i = 0 To UBound(AX_Name)
                    If .dg(9, nRowNo).Value = AX_Name(i) Then Exit For
                Next i
                ' A linear axis above the row: its direction comes from columns 14, 16, 15, so the
                ' Y and Z cells are swapped into the vector.
                If i >= 6 And i <= 8 Then
                    dStr = CStr(.dg(10, nRowNo).Value)
                    For j = 0 To 2
                        If dStr = resman.GetString("str" & CStr(1400 + j)) Then Exit For
                    Next j
                    m_RSTGroup(i - 6) = j
                    m_RSTMove(i - 6) = New Vector3(CSng(.dg(14, nRowNo).Value), CSng(.dg(16, nRowNo).Value), CSng(.dg(15, nRowNo).Value))
                    m_RSTMove(i - 6) = Vector3.Normalize(m_RSTMove(i - 6))
                    m_CheckExtAxis(i - 6) = 1
                End If
                ' A station axis above the row in the same station space is marked 3;
                ' checkPosition then requires its recorded values to be near zero.
                If i >= 9 And i <= 14 Then
                    If m_StatGroupName = .dg(10, nRowNo).Value Then
                        m_CheckExtAxis(i - 6) = 3
                    End If
                End If
            Next nRowNo
            ' 行2
            wFlag = CShort(.dg(7, .GetDataGridViewNowRow).Value)
            ' Walks downward while column 7 stays positive and does not decrease, so 3, 3, 4
            ' continue and a 0 or a drop ends the walk.
            For nRowNo = .GetDataGridViewNowRow + 1 To .dg.Rows.Count - 1
                j = CShort(.dg(7, nRowNo).Value)
                If j > 0 And wFlag <= j Then
                    wFlag = j
                Else
                    Exit For
                End If
                For i = 0 To UBound(AX_Name)
                    If .dg(9, nRowNo).Value = AX_Name(i) Then Exit For
                Next i
                ' The downward scan runs second, so a station axis found both above and below ends
                ' as 2; checkPosition then requires it to hold one value across the three marks.
                If i >= 9 And i <= 14 Then
                    If m_StatGroupName = .dg(10, nRowNo).Value Then
                        m_CheckExtAxis(i - 6) = 2
                    End If
                End If
            Next nRowNo
        End With
        ' 位置合わせボタン制御
        cmdAlign(0).Enabled = False
        cmdAlign(1).Enabled = False
        ' 位置合わせ初期化
        initAlign()
        ' 位置合わせボタン制御
        cmdAlign(0).Enabled = False
        ' Disabled again after initAlign because its text writes fire TextChanged, which
        ' re-enables the buttons once the form has been shown.
        cmdAlign(1).Enabled = False
        Text = My.Resources.str5300 & "  " & m_AxisName
    End Sub

    Private Sub frmAlignPos_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Resets the gate so a later reopening ignores text writes until the next paint.
        m_bShow = False
    End Sub
    Public Sub mnSubFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnSubFile.Click
        Dim Index As Short = mnSubFile.GetIndex(eventSender)
        ' Menu items: 0 saves, 1 loads, 2 does nothing, 3 closes.
        Select Case Index
            Case 0
                saveFile()
            Case 1
                openFile()
            Case 2
            Case 3
                Close()
        End Select
    End Sub

    ''' <summary>
    ''' Returns True only when the whole file was written and copied; a cancelled dialog or any
    ''' error returns False. The file has six lines of four marker values, one line with 1 or 0 for
    ''' the second-set check box, then six lines of nine axis values.
    ''' </summary>
    Private Function saveFile() As Boolean
        Dim fileNo As Object
        Dim strLine As String = ""
        Dim a, DataFile As String
        Dim OutFileTmp As String
        Dim Ext As String
        Dim i, j As Short
        Dim sw As System.IO.StreamWriter
        Dim rc As DialogResult

        On Error GoTo saveFile_Err

        With cdgAlignPosSave
            ' デフォルトのファイル名をセットする
            .FileName = m_AxisName & ".POSI"
            .OverwritePrompt = True
            Ext = "POSI"
            .Filter = "(*." & Ext & ")|*." & Ext
            rc = .ShowDialog
            If rc = DialogResult.Cancel Then
                Exit Function
            Else
                OutFileTmp = .FileName
            End If
        End With
        ' カーソルを砂時計にセット
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' ビジー状態とする
        System.Windows.Forms.Application.DoEvents()

        ' The data goes first to a file in the temp folder named by GetDate; the chosen file is
        ' overwritten only by the final copy after the write succeeds.
        DataFile = g_TempFolder & "\" & GetDate() & ".POSI"
        ' ファイルオープン
        sw = New IO.StreamWriter(DataFile)
        ' ライン作成
        For j = 0 To 5
            For i = 0 To 3
                If i = 0 Then
                    strLine = ""
                Else
                    strLine = strLine & ","
                End If
                strLine = strLine & txtAlign(4 * j + i).Text
            Next i
            ' ライン書き出し
            sw.WriteLine(strLine)
        Next j

        ' CheckState 1 is Checked.
        If chkAlign.CheckState = 1 Then
            strLine = "1"
        Else
            strLine = "0"
        End If
        ' ライン書き出し
        sw.WriteLine(strLine)
        For j = 0 To 5
            For i = 0 To 8
                If i = 0 Then
                    strLine = ""
                Else
                    strLine = strLine & ","
                End If
                strLine = strLine & (CStr(m_ExtAxisPosition(j, i)))
            Next i
            ' ライン書き出し
            sw.WriteLine(strLine)
        Next j
        ' ファイルクローズ
        sw.Close()
        ' ファイルコピー
        System.IO.File.Copy(DataFile, OutFileTmp, True)
        ' ビジー状態とする
        Cursor.Current = System.Windows.Forms.Cursors.Default
        ' 関数値セット(保存完了)
        saveFile = True
        Exit Function

saveFile_Err:
        Cursor.Current = System.Windows.Forms.Cursors.Default
        ' ファイルクローズ
        sw = Nothing
        Exit Function
    End Function

    ''' <summary>
    ''' Loads a .POSI file into the text boxes, the check box and m_ExtAxisPosition, then enables
    ''' the align buttons. Returns True on success; it returns False on cancel or error, with the
    ''' reader closed on the error path.
    ''' </summary>
    Private Function openFile() As Boolean
        Dim a As String
        Dim fileNo As Object
        Dim i As Short
        Dim FileName As String
        Dim arry As Object
        Dim fs As Object
        Dim Ext As String
        Dim rc As DialogResult
        Dim lc, n As Short
        Dim LineBuffer As String
        Dim sr As System.IO.StreamReader

        On Error GoTo openFile_Err
        With cdgAlignPosOpen
            .CheckFileExists = True
            .CheckPathExists = True
            Ext = "POSI"
            .Filter = "(*." & Ext & ")|*." & Ext
            rc = .ShowDialog
            If rc = System.Windows.Forms.DialogResult.Cancel Then
                Exit Function
            End If
            FileName = .FileName
        End With
        ' ファイルオープン
        sr = New IO.StreamReader(FileName)
        ' lc counts only non-blank lines, so blank lines do not shift the mapping; lines after the
        ' thirteenth are ignored.
        lc = 0
        Do
            LineBuffer = sr.ReadLine()
            If Trim(LineBuffer) <> "" Then
                arry = Split(LineBuffer, ",")
                lc = lc + 1
                Select Case lc
                    Case 1, 2, 3, 4, 5, 6
                        For n = 0 To UBound(arry)
                            txtAlign(4 * (lc - 1) + n).Text = CStr(arry(n))
                            formatTextVal(3, txtAlign(4 * (lc - 1) + n))
                        Next n
                    Case 7
                        ' Setting the check box raises its CheckStateChanged handler, so the
                        ' second-set controls are enabled or disabled to match the file.
                        If Trim(LineBuffer) <> "1" Then
                            chkAlign.CheckState = System.Windows.Forms.CheckState.Unchecked
                        Else
                            chkAlign.CheckState = System.Windows.Forms.CheckState.Checked
                        End If
                    Case 8, 9, 10, 11, 12, 13
                        For n = 0 To UBound(arry)
                            m_ExtAxisPosition(lc - 8, n) = CSng(arry(n))
                        Next n
                End Select
            End If
            ' Peek is checked after each read, so the last line is handled before the loop exits,
            ' and an empty file ends after one pass.
            If sr.Peek = -1 Then
                Exit Do
            End If
        Loop
        ' ファイルクローズ
        sr.Close()
        cmdAlign(0).Enabled = True
        cmdAlign(1).Enabled = True
        ' 関数値セット(読み出し完了)
        openFile = True
        Exit Function

openFile_Err:
        ' ファイルクローズ
        If sr IsNot Nothing Then sr.Close()
        sr = Nothing
        Exit Function
    End Function

    Private Sub txtAlign_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAlign.TextChanged
        ' Ignores writes made by ShowAlignList and initAlign before the form is painted; user
        ' edits afterwards make the buttons available.
        If m_bShow = False Then Exit Sub
        Dim Index As Short = txtAlign.GetIndex(eventSender)
        ' 位置合わせボタン制御
        cmdAlign(0).Enabled = True
        cmdAlign(1).Enabled = True
    End Sub
    ''' <summary>
    ''' Wired to MouseDown, not Enter. On the first click after the box was left it selects the
    ''' whole value, so typing replaces it; later clicks leave the caret alone.
    ''' </summary>
    Private Sub txtAlign_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAlign.MouseDown
        Dim Index As Short = txtAlign.GetIndex(eventSender)
        If m_EditAlign(Index) = False Then
            m_EditAlign(Index) = True
            txtAlign(Index).SelectionStart = 0
            txtAlign(Index).SelectionLength = VB.Len(txtAlign(Index).Text)
        End If
    End Sub
    Private Sub txtAlign_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAlign.Leave
        Dim Index As Short = txtAlign.GetIndex(eventSender)
        ' Re-arms select-all for the next click and normalises the typed text.
        m_EditAlign(Index) = False
        formatTextVal(3, txtAlign(Index))
    End Sub
    ''' <summary>
    ''' Rewrites the box as a number with pCount decimals. With 3, "12.3456" becomes "12.346". Text
    ''' that IsNumeric rejects, such as "-" alone, becomes "0.000".
    ''' </summary>
    Private Sub formatTextVal(ByRef pCount As Short, ByRef txtVal As System.Windows.Forms.TextBox)
        Dim FormatStr As String
        Dim i As Short
        Dim VAL_Renamed As Double
        If pCount <= 0 Then
            FormatStr = "0"
        Else
            FormatStr = "0."
            For i = 1 To pCount
                FormatStr = FormatStr & "0"
            Next i
        End If
        VAL_Renamed = 0

        If IsNumeric(txtVal.Text) Then
            VAL_Renamed = Double.Parse(txtVal.Text)
        End If
        txtVal.Text = VAL_Renamed.ToString(FormatStr)
    End Sub
    Private Sub cmdAlign_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAlign.Click
        Dim Index As Short = cmdAlign.GetIndex(eventSender)
        Dim dataPath As String = ""
        Dim subPath As String = ""

        ' 0 clears the marks, 1 computes and applies, and 2 closes and returns before the view is
        ' activated.
        Select Case Index
            Case 0
                initAlign()
                ' 位置合わせボタン制御
                cmdAlign(0).Enabled = False
                cmdAlign(1).Enabled = False

            Case 1

                updateAlign()

                ' ビジー状態とする
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                System.Windows.Forms.Application.DoEvents()

                ' Runs whether or not updateAlign applied anything. The form is disabled while
                ' frmView redraws, so it takes no clicks meanwhile.
                If makeDataFile(False, 0, True) Then
                    If g_ModelPath.dispRobot Then dataPath = g_ModelPath.dispRobotPath
                    If g_ModelPath.dispWork Then subPath = g_ModelPath.dispWorkPath
                    Enabled = False
                    frmView.Instance.ShowParts(True, dataPath, subPath)
                    Enabled = True
                End If

                ' ビジー解除
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            Case 2
                Close()

                Exit Sub
        End Select
        If g_DispCtrl.m_View = True Then
            frmView.Instance.Activate()
        End If
    End Sub
    ''' <summary>
    ''' Enables the second measurement set (slots 3-5) only while the box is checked, and greys its
    ''' boxes with the control colour otherwise.
    ''' </summary>
    Private Sub chkAlign_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAlign.CheckStateChanged
        Dim i As Short
        Dim EnableFlag As Boolean
        Dim oColor As Long

        If chkAlign.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            EnableFlag = False
            oColor = System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)
        Else
            EnableFlag = True
            oColor = System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window)
        End If

        fraAlign(1).Enabled = EnableFlag
        For i = 3 To 5
            cmdMrk(i).Enabled = EnableFlag
        Next i
        For i = 12 To 23
            ' Boxes 15, 19 and 23 hold the rotary value of slots 3-5; their enabled state is left
            ' unchanged here and only their colour follows the check box.
            If i Mod 4 <> 3 Then
                txtAlign(i).Enabled = EnableFlag
            End If
            txtAlign(i).BackColor = System.Drawing.ColorTranslator.FromOle(oColor)
        Next i
        For i = 15 To 29
            lblAlign(i).Enabled = EnableFlag
        Next i
    End Sub
    ''' <summary>
    ''' Button index is the measurement slot 0-5. It stores the current axis values and the marker
    ''' point into that slot's row and its four boxes.
    ''' </summary>
    Private Sub cmdMrk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMrk.Click
        Dim Index As Short = cmdMrk.GetIndex(eventSender)
        Dim i, j As Short

        j = CShort(Index)
        For i = 0 To 8
            If i = m_AxisNo Or m_CheckExtAxis(i) <> 0 Then
                If i < 3 Then
                    ' Slots 0-2 are linear axes, read from column 6 + i of their group in
                    ' g_RobotPosition; the rest come from the station in g_PositionerPosition.
                    m_ExtAxisPosition(j, i) = g_RobotPosition(m_RSTGroup(i), 6 + i)
                Else
                    m_ExtAxisPosition(j, i) = g_PositionerPosition(m_StatGroupNo, i - 3)
                End If
            End If
        Next i
        ' Slot j owns boxes 4j to 4j+3; for example, slot 2 owns 8-11.
        i = CShort(j * 4)
        ' The marker is stored in X, Z, Y order and scaled by 1000; updateAlign swaps it back when
        ' it rebuilds the vector.
        txtAlign(i).Text = CStr(g_InputMrkPosition.X * 1000)
        txtAlign(i + 1).Text = CStr(g_InputMrkPosition.Z * 1000)
        txtAlign(i + 2).Text = CStr(g_InputMrkPosition.Y * 1000)
        txtAlign(i + 3).Text = CStr(m_ExtAxisPosition(j, m_AxisNo))
        For n As Short = 0 To 3
            formatTextVal(3, txtAlign(i + n))
        Next
        ' 位置合わせボタン制御
        cmdAlign(0).Enabled = True
        cmdAlign(1).Enabled = True
    End Sub
    ''' <summary>
    ''' Zeros all 24 boxes and every recorded axis value; the check box is left as it is.
    ''' </summary>
    Private Sub initAlign()
        Dim i, j As Short
        ' マーキング座標クリア
        For i = 0 To 23
            txtAlign(i).Text = CStr(0)
            formatTextVal(3, txtAlign(i))
        Next i
        For i = 0 To 5
            For j = 0 To 8
                m_ExtAxisPosition(i, j) = 0
            Next
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds each marker point, removes the travel of the linear axes marked 1, validates the
    ''' marks and fits the arc. With the second set, the fit is combined across both arcs. After a
    ''' Yes it writes the result to the pattern's rows. Returns True only when the result was
    ''' applied.
    ''' </summary>
    Private Function updateAlign() As Boolean
        Dim multFlag As Boolean

        Dim i, j, k, M1 As Short
        Dim s5 As Vector3
        Dim s6 As Vector3

        Dim s3(2) As Vector3
        Dim s7(2) As Single

        Dim dst(1) As Vector3
        Dim dir(1) As Vector3
        Dim rot(1) As Single

        If chkAlign.CheckState = 1 Then
            multFlag = True
        Else
            multFlag = False
        End If
        ' 測定位置1の座標変換
        For i = 0 To 2
            M1 = CShort(i * 4)
            ' Boxes M1, M1+2, M1+1 hold X, Y, Z, undoing the X, Z, Y order used for display.
            s3(i) = New Vector3(CSng(txtAlign(M1).Text), CSng(txtAlign(M1 + 2).Text), CSng(txtAlign(M1 + 1).Text))
            s6 = New Vector3(0, 0, 0)
            For k = 0 To 2
                If m_CheckExtAxis(k) = 1 Then
                    s5 = Vector3.Scale(m_RSTMove(k), m_ExtAxisPosition(i, k))
                    s6 = Vector3.Add(s6, s5)
                End If
            Next k
            ' For example, with direction (1,0,0) and a recorded value of 100, (100,0,0) is
            ' subtracted. Every point then refers to the linear axes at zero.
            s3(i) = Vector3.Subtract(s3(i), s6)
            s7(i) = m_ExtAxisPosition(i, m_AxisNo)
        Next i
        ' 位置合わせデータのチェック
        If checkPosition(1, s3, s7) = False Then
            Exit Function
        End If
        ' 円弧軌跡の中心及びAX軸を求める
        If getPosAxis(s3, s7, dst(0), dir(0), rot(0)) = False Then
            Exit Function
        End If
        ' 測定位置2の座標変換
        If multFlag = True Then
            For i = 0 To 2
                M1 = CShort((i + 3) * 4)
                s3(i) = New Vector3(CSng(txtAlign(M1).Text), CSng(txtAlign(M1 + 2).Text), CSng(txtAlign(M1 + 1).Text))
                s6 = New Vector3(0, 0, 0)
                For k = 0 To 2
                    If m_CheckExtAxis(k) = 1 Then
                        s5 = Vector3.Scale(m_RSTMove(k), m_ExtAxisPosition(i + 3, k))
                        s6 = Vector3.Add(s6, s5)
                    End If
                Next k
                s3(i) = Vector3.Subtract(s3(i), s6)
                s7(i) = m_ExtAxisPosition(i + 3, m_AxisNo)
            Next i
            ' 位置合わせデータのチェック
            If checkPosition(2, s3, s7) = False Then
                Exit Function
            End If
            ' 円弧軌跡の中心及びAX軸を求める
            If getPosAxis(s3, s7, dst(1), dir(1), rot(1)) = False Then
                Exit Function
            End If
            ' 2つのAX軸の向きを調べる
            dir(0) = Vector3.Subtract(dst(1), dst(0))
            If Vector3.Length(dir(0)) < 10 Then
                Call frmMsgBox.Instance.Disp(My.Resources.str9419, MsgBoxStyle.Critical, "")    '(9409)直線移動区間が短すぎます.
                Exit Function
            End If
            dir(0) = Vector3.Normalize(dir(0))
            If Vector3.Dot(dir(0), dir(1)) < 0 Then
                dir(0) = Vector3.Scale(dir(0), -1)
            End If
            dst(0) = Vector3.Add(dst(0), dst(1))
            dst(0) = Vector3.Scale(dst(0), 0.5)
        End If
        ' 位置合わせ実行確認
        Dim pMsg(19) As String
        pMsg(0) = My.Resources.str8500                     '(8500)マーキング座標に付加する円周座標
        pMsg(1) = vbCrLf & "[ "
        ' Values are shown in X, Z, Y order like the input boxes; rot holds the largest spread of
        ' the centre estimates reported by getPosAxis.
        pMsg(2) = formatMsgVal(dst(0).X)
        pMsg(3) = ", "
        pMsg(4) = formatMsgVal(dst(0).Z)
        pMsg(5) = ", "
        pMsg(6) = formatMsgVal(dst(0).Y)
        pMsg(7) = " ]" & vbCrLf & vbCrLf
        pMsg(8) = My.Resources.str8501                    '(8501)円弧軌跡の中心の方向 
        pMsg(9) = vbCrLf & "[ "
        pMsg(10) = formatMsgVal(dir(0).X)
        pMsg(11) = ", "
        pMsg(12) = formatMsgVal(dir(0).Z)
        pMsg(13) = ", "
        pMsg(14) = formatMsgVal(dir(0).Y)
        pMsg(15) = " ]" & vbCrLf & vbCrLf
        pMsg(16) = My.Resources.str8502                    '(8502)測定位置1側の誤差(mm)
        pMsg(17) = vbCrLf
        pMsg(18) = formatMsgVal(rot(0))
        pMsg(19) = vbCrLf
        Dim ansStr As String = String.Concat(pMsg)
        If multFlag = True Then
            ansStr = ansStr & vbCrLf & My.Resources.str8503 & vbCrLf & formatMsgVal(rot(1)) & vbCrLf    '(8503)測定位置2側の誤差(mm)
        End If
        ansStr = ansStr & vbCrLf & My.Resources.str8504                '(8504)上記の設定値を現在のデータへ展開してもよろしいですか？
        ' メッセージカスタム
        Dim ans As Short = frmMsgBox.Instance.Disp(ansStr, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "")
        If ans <> MsgBoxResult.Yes Then Exit Function
        With frmMake.Instance
            ' The grid may have been edited while the form was open, so the row must still exist
            ' and still name the same axis.
            If m_RowNo < .dg.Rows.Count Then
                If .dg(9, m_RowNo).Value = m_AxisName Then
                    Dim CalcAlign As New CAlign
                    ' The matrix is built on the selected row first, then ReadMatrix and
                    ' WriteMatrix are repeated on every other row of the block.
                    CalcAlign.MakePosMatrix(m_RowNo, dst(0).X, dst(0).Y, dst(0).Z, dir(0).X, dir(0).Y, dir(0).Z)
                    CalcAlign.ReadMatrix(True, m_RowNo)
                    CalcAlign.WriteMatrix(m_RowNo)
                    .dg(22, m_RowNo).Value = "*"
                    ' Walks up to the nearest row whose column 7 is 0, keeping that row, and
                    ' clamps to 1. For example, if rows 4 to 8 hold 0, 1, 2, 3, 0 and the selected
                    ' row is 6, the block is rows 4 to 7.
                    For i = m_RowNo To 1 Step -1
                        If CShort(.dg(7, i).Value) = 0 Then Exit For
                    Next i
                    If i < 1 Then i = 1
                    For j = m_RowNo + 1 To .dg.Rows.Count - 1
                        If CShort(.dg(7, j).Value) = 0 Then
                            j = j - 1
                            Exit For
                        End If
                    Next j
                    ' If no later row has 0 in column 7, j ends one past the last row and is
                    ' clamped back to the last row.
                    If j > .dg.Rows.Count - 1 Then j = .dg.Rows.Count - 1
                    For n = i To j
                        If n <> m_RowNo Then
                            CalcAlign.ReadMatrix(True, n)   ' マトリックスデータ読み込み
                            CalcAlign.WriteMatrix(n)        ' マトリックスデータ書き込み
                            ' Other rows on the same axis take columns 11 to 16 from the selected
                            ' row.
                            If .dg(9, n).Value = m_AxisName Then
                                For k = 11 To 16
                                    .dg(k, n).Value = .dg(k, m_RowNo).Value
                                Next
                            End If
                            .dg(22, n).Value = "*"
                        End If
                    Next n

                    CalcAlign = Nothing
                End If
            End If
        End With
        frmMake.Instance.Editing = True

        Return True
    End Function
    Private Function formatMsgVal(ByRef d As Single) As String
        Return d.ToString("0.00")
    End Function
    ''' <summary>
    ''' Estimates the arc centre and plane normal from three points and their rotary angles in
    ''' degrees. For each pair it offsets the chord midpoint toward the centre and averages the
    ''' three estimates. err is the largest distance of an estimate from that average. It always
    ''' returns True.
    ''' </summary>
    Private Function getPosAxis(ByRef pos() As Vector3, ByRef ext() As Single, ByRef cen As Vector3, ByRef axd As Vector3, ByRef err_Renamed As Single) As Boolean

        Dim ax As Short

        Dim s1(2) As Vector3
        Dim s2(2) As Single

        Dim s3(2) As Vector3
        Dim s4 As Vector3

        Dim t3(3) As Vector3
        Dim d1 As Single

        Dim n As Short
        Dim M1(2) As Short

        '移動軸の順番で並び替え
        If ext(0) < ext(1) Then
            If ext(1) < ext(2) Then
                M1(0) = 0 : M1(1) = 1 : M1(2) = 2
            Else
                If ext(0) < ext(2) Then
                    M1(0) = 0 : M1(1) = 2 : M1(2) = 1
                Else
                    M1(0) = 2 : M1(1) = 0 : M1(2) = 1
                End If
            End If
        Else
            If ext(1) > ext(2) Then
                M1(0) = 2 : M1(1) = 1 : M1(2) = 0
            Else
                If ext(0) > ext(2) Then
                    M1(0) = 1 : M1(1) = 2 : M1(2) = 0
                Else
                    M1(0) = 1 : M1(1) = 0 : M1(2) = 2
                End If
            End If
        End If

        For ax = 0 To 2
            n = M1(ax)
            s1(ax) = pos(n)
            s2(ax) = ext(n)
        Next ax
        ' 差異ベクトルの作成
        s3(0) = Vector3.Subtract(s1(1), s1(0))
        s3(1) = Vector3.Subtract(s1(2), s1(1))
        s3(2) = Vector3.Subtract(s1(0), s1(2))
        '３点を含む面の法線ベクトルを作成
        s4 = Vector3.Cross(s3(1), s3(0))
        s4 = Vector3.Normalize(s4)
        ' AX軸中心と半径の作成
        For ax = 0 To 2
            t3(ax) = s1(ax)
            t3(ax) = Vector3.Add(t3(ax), s1((ax + 1) Mod 3))
            t3(ax) = Vector3.Scale(t3(ax), 0.5)
            t3(3) = Vector3.Cross(s3(ax), s4)
            t3(3) = Vector3.Normalize(t3(3))

            ' The chord midpoint lies (L/2)/tan(angle/2) from the centre. On a unit circle, marks
            ' at 0 and 90 degrees give L = 1.414 and an offset of 0.707. The closing chord uses
            ' minus the full span, whose tangent equals that of 360 minus the span.
            d1 = CSng(Vector3.Length(s3(ax)) / 2 / System.Math.Tan((s2((ax + 1) Mod 3) - s2(ax)) / 2 * 0.017453292522222223))
            t3(3) = Vector3.Scale(t3(3), d1)
            t3(ax) = Vector3.Add(t3(ax), t3(3))
        Next ax
        t3(3).X = (t3(0).X + t3(1).X + t3(2).X) / 3
        t3(3).Y = (t3(0).Y + t3(1).Y + t3(2).Y) / 3
        t3(3).Z = (t3(0).Z + t3(1).Z + t3(2).Z) / 3
        d1 = 0
        ' 最大誤差
        For ax = 0 To 2
            s3(0) = Vector3.Subtract(t3(ax), t3(3))
            s2(0) = Vector3.Length(s3(0))
            If d1 < s2(0) Then
                d1 = s2(0)
            End If
        Next ax

        cen = t3(3)
        axd = s4
        err_Renamed = d1

        Return True

    End Function
    ''' <summary>
    ''' Validates one measurement set (pNo 1 uses slots 0-2, 2 uses slots 3-5) and shows an error
    ''' message on failure. Axes marked 2 must hold one value across the marks, and axes marked 3
    ''' must stay within 0.001 of zero. Every pair of marks must differ by at least 0.1 in rotary
    ''' value and in position.
    ''' </summary>
    Private Function checkPosition(ByRef pNo As Short, ByRef pos() As Vector3, ByRef ext() As Single) As Boolean
        Dim i As Short
        Dim v3 As Vector3
        Dim d1 As Single

        Dim n As Short
        If pNo = 1 Then
            n = 0
        Else
            n = 3
        End If
        Dim ResMsgTyp As Short
        For i = 3 To 8
            If m_CheckExtAxis(i) = 2 Then
                If m_ExtAxisPosition(n, i) <> m_ExtAxisPosition(n + 1, i) Or m_ExtAxisPosition(n + 1, i) <> m_ExtAxisPosition(n + 2, i) Then
                    ResMsgTyp = 1
                    Exit For
                End If
            ElseIf m_CheckExtAxis(i) = 3 Then
                If i >= 3 Then
                    If System.Math.Abs(m_ExtAxisPosition(n, i)) > 0.001 Or System.Math.Abs(m_ExtAxisPosition(n + 1, i)) _
                        > 0.001 Or System.Math.Abs(m_ExtAxisPosition(n + 2, i)) > 0.001 Then
                        ResMsgTyp = 2
                        Exit For
                    End If
                End If
            End If
        Next i
        If ResMsgTyp = 0 Then
            For i = 0 To 2
                d1 = System.Math.Abs(ext(i) - ext((i + 1) Mod 3))
                If d1 < 0.1F Then
                    ResMsgTyp = 3
                    Exit For
                End If
                v3 = Vector3.Subtract(pos(i), pos((i + 1) Mod 3))
                d1 = Vector3.Length(v3)
                If d1 < 0.1F Then
                    ResMsgTyp = 4
                    Exit For
                End If
            Next i
        End If
        If ResMsgTyp <> 0 Then
            Dim resman As System.Resources.ResourceManager = My.Resources.ResourceManager
            If ResMsgTyp <= 2 Then
                ' Exit For leaves i at the failing axis, so its name is entry i + 6 of the axis
                ' name list.
                Dim _Axis As String = resman.GetString("str" & CStr(1430 + i + 6))
                ' The message index is 9411 + 2*(type-1) + pNo - 1; for example, type 3 on set 2
                ' gives 9416.
                frmMsgBox.Instance.Disp(resman.GetString("str" & CStr(9411 + 2 * (ResMsgTyp - 1) + pNo - 1)) & vbCrLf & _Axis, MsgBoxStyle.Critical, "")
            Else
                frmMsgBox.Instance.Disp(resman.GetString("str" & CStr(9411 + 2 * (ResMsgTyp - 1) + pNo - 1)), MsgBoxStyle.Critical, "")
            End If
            Return False
        Else
            Return True
        End If
    End Function
    Private Sub Key_Control(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAlign.KeyPress
        ' Allows digits, backspace, '.' and '-' at any position; a malformed result is turned into
        ' 0 by formatTextVal when the box is left.
        If (eventArgs.KeyChar < "0" Or "9" < eventArgs.KeyChar) And eventArgs.KeyChar <> "" & System.Convert.ToChar(System.Windows.Forms.Keys.Back) And eventArgs.KeyChar <> "." And eventArgs.KeyChar <> "-" Then
            ' テキストボックスへの入力をキャンセルする
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub frmAlignPos_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        ' Runs on every repaint, so the gate opens at the first paint after the form is shown.
        m_bShow = True
    End Sub
End Class
