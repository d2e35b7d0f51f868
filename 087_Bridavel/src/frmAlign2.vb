' Holds eight groups of three coordinate values, typed in or captured from a global mark position,
' plus four captured local matrices with their set-flags, and lets the user preview, reset, apply
' and save them. The selected tab page decides how many groups in each half of the eight are
' enabled. m_bShow is set on the first Paint and cleared on closing, and it gates the TextChanged
' handler. Command buttons build data through makeDataFile, show it in frmView, and updateAlign
' pushes matrices into the selected rows of frmMake's grid. saveFile writes all of this state to a
' temp file, then copies it to the chosen path.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.DirectX
Friend Class frmAlign2
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared instance behind Instance.
    ''' </summary>
    Private Shared _instance As frmAlign2

    Public Shared ReadOnly Property Instance() As frmAlign2
        Get
            ' A new form is created when none exists or the previous one was disposed, so field
            ' values of a disposed instance are not carried over.
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New frmAlign2()
            End If

            Return _instance
        End Get
    End Property

    '=================================================================================
    '   機能    : 　マトリックスパラメータ格納用
    '             B100  データ格納メソッド
    '             B101  データ読み出しメソッド
    '================================================================================= 
    Public m_bShow As Boolean
    ''' <summary>
    ''' One flag per captured matrix, indices 0 to 3. cmdMrk sets it for groups 0 to 3, and
    ''' initAlign clears it.
    ''' </summary>
    Private m_bSetMatrix(3) As Boolean
    ''' <summary>
    ''' Filled by cmdMrk for groups 0 to 3 and reset to identity by initAlign. saveFile writes each
    ''' one as 16 values.
    ''' </summary>
    Private m_LocalMatrix(3) As Matrix
    Private m_SavePosition As Vector3
    ''' <summary>
    ''' One flag per text box (24 in all). It records whether the current edit has already done its
    ''' select-all on mouse down, and it is cleared on Leave.
    ''' </summary>
    Private m_EditAlign(23) As Boolean

    '=================================================================================
    '   機能    : プロパティ取得
    '             B130 ～ B131
    '================================================================================= 
    '   名称    : bSetMatrix(Index)
    Default Public ReadOnly Property bSetMatrix(ByVal Index As Short) As Boolean
        Get
            ' Index must be 0 to 3, because any other value is outside the array and throws.
            Return m_bSetMatrix(Index)
        End Get
    End Property

    '   名称    : LocalMatrix(Index) 
    Public ReadOnly Property LocalMatrix(ByVal Index As Short) As Matrix
        Get
            Return m_LocalMatrix(Index)
        End Get
    End Property

    '=================================================================================
    '   機能    : フォームを閉じる時の処理
    '             B102  保存ときの処理
    '================================================================================= 
	Private Sub frmAlign2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		' Clearing it makes the next first Paint re-run TabSelected, and it stops TextChanged from
		' enabling buttons until then.
		m_bShow = False
	End Sub
	
    '=================================================================================
    '   機能    : メニューの選択処理
    '             B103  「保存」のサブルーチン
    '             B104  「読み込み」のサブルーチン
    '             B105  「閉じる」のサブルーチン
    '================================================================================= 
	Public Sub mnSubFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnSubFile.Click
        Dim Index As Short = mnSubFile.GetIndex(eventSender)

        Select Case Index
            Case 0 '保存
                saveFile()

            Case 1 '読み込み
                openFile()

            ' Index 2 is the separator entry and does nothing.
            Case 2 'ｾﾊﾟﾚｰﾀ

            Case 3 '閉じる
                Me.Close()

        End Select

    End Sub

    '=================================================================================
    '   機能    : ⑧　保存メソッド
    '             〔戻値〕保存結果
    '             B106  保存ファイル選択ダイアログのサブルーチン
    '             B107  データセーブモジュール呼び出し
    '================================================================================= 
    Private Function saveFile() As Boolean
        Dim Index As Short
        Dim Fname As String
        Dim FnameTemp As String
        Dim pExt As String
        Dim ErrMsg As String
        Dim pDocument As String
        Dim result As Short

        ErrMsg = ""
        ' result is a Short, so True stores -1 here. The dialog result replaces it before it is
        ' tested.
        result = True

        On Error GoTo SaveModelFile_Err

        '保存ファイル選択ダイアログを開く（ファイル名のみ）
        With cdgAlign2Save
            .FileName = "Shift.SHFT"
            .OverwritePrompt = True
            pExt = "SHFT"
            .Filter = "(*." & pExt & ")|*." & pExt
            result = .ShowDialog
            ' On Cancel the function returns False before any file is written or the cursor is
            ' changed.
            If (result = System.Windows.Forms.DialogResult.Cancel) Then
                Exit Function
            End If
            Fname = .FileName
        End With

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()

        ' Writing to a temp file named by GetDate means the chosen file is only overwritten, by
        ' File.Copy, after every line has been written.
        FnameTemp = g_TempFolder & "\" & GetDate() & ".SHFT"
        Dim swf As New System.IO.StreamWriter(FnameTemp)

        ' Writes eight lines, one per group, joining boxes 3*Index to 3*Index+2 with commas (group
        ' 2 uses boxes 6, 7 and 8). The text is written as it stands after Leave formatting.
        For Index = 0 To 7
            For Side As Short = 0 To 2
                If (Side = 0) Then
                    pDocument = ""
                Else
                    pDocument = pDocument & ","
                End If
                pDocument = pDocument & CStr(txtAlign(3 * Index + Side).Text)
            Next
            swf.WriteLine(pDocument)
        Next

        With m_SavePosition
            pDocument = CStr(.X) & "," & CStr(.Y) & "," & CStr(.Z)
            swf.WriteLine(pDocument)
        End With

        For Index = 0 To 3
            With m_LocalMatrix(Index)
                ' Writes the 16 elements in row order, M11 through M44, giving one line per matrix
                ' and four lines in all.
                pDocument = CStr(.M11) & "," & CStr(.M12) & "," & CStr(.M13) & "," & CStr(.M14) & "," _
                & CStr(.M21) & "," & CStr(.M22) & "," & CStr(.M23) & "," & CStr(.M24) & "," _
                & CStr(.M31) & "," & CStr(.M32) & "," & CStr(.M33) & "," & CStr(.M34) & "," _
                & CStr(.M41) & "," & CStr(.M42) & "," & CStr(.M43) & "," & CStr(.M44)
                swf.WriteLine(pDocument)
            End With
        Next

        ' Writes four lines holding "1" or "0", one for each set-flag.
        For Index = 0 To 3
            If (m_bSetMatrix(Index) = True) Then
                pDocument = "1"
            Else
                pDocument = "0"
            End If
            swf.WriteLine(pDocument)
        Next

        '移動方法（ページ）-000
        pDocument = CStr(tabAlign.SelectedIndex + 1)
        ' The tab page is stored 1-based, so the second page writes "2". The file ends here after
        ' 18 lines: 8 + 1 + 4 + 4 + 1.
        swf.WriteLine(pDocument)

        swf.Close()

        ' Overwrite is allowed because OverwritePrompt already asked the user.
        System.IO.File.Copy(FnameTemp, Fname, True)

        'B170：保存結果
        saveFile = True
        GoTo SaveModelFile_Exit
		
		' Errors from the dialog, the writing or the copy land here. The function returns False
		' because saveFile was never set to True.
		SaveModelFile_Err: 
		MsgBox("Faild:<Make Parameter File>!!" & ErrMsg)
		
		SaveModelFile_Exit: 
		Cursor.Current = Cursors.Default
        ' GoTo -1 clears the active error, so the Resume Next cleanup can close swf again even
        ' after the normal close.
        On Error GoTo -1
        On Error Resume Next
        If swf IsNot Nothing Then swf.Close()
        swf = Nothing
        Exit Function
    End Function

	Private Sub tabAlign_Selected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles tabAlign.Selected
        ' Re-applies the group enabling each time the user changes the tab page.
        TabSelected()
    End Sub
	
    '=================================================================================
    '   機能    : txtAlign変更時の処理
    '             B108  「合わせ方法」Changeのサブルーチン
    '================================================================================= 
    Private Sub txtAlign_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAlign.TextChanged
        Dim Index As Short = txtAlign.GetIndex(eventSender)

        ' Text changes made while the form is not yet shown are ignored.
        If m_bShow = False Then Exit Sub

        ' Any edit re-enables the first three command buttons.
        cmdAlign(0).Enabled = True
        cmdAlign(1).Enabled = True
        cmdAlign(2).Enabled = True

    End Sub

    '=================================================================================
    '   機能    : txtAlign GotFocus処理
    '             B109  「合わせ方法」GotFocusのサブルーチン
    '================================================================================= 
	Private Sub txtAlign_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAlign.MouseDown
		' This handler is wired to MouseDown, not Enter.
		Dim Index As Short = txtAlign.GetIndex(eventSender)

		' Only the first click in an edit selects all text; later clicks place the caret normally
		' until Leave clears the flag.
		If m_EditAlign(Index) = False Then
			m_EditAlign(Index) = True
			txtAlign(Index).SelectionStart = 0
			txtAlign(Index).SelectionLength = Len(txtAlign(Index).Text)
			' Makes cmdAlign(0) the default button, so pressing Enter in a box runs case 0 of
			' cmdAlign_Click.
			Microsoft.VisualBasic.Compatibility.VB6.Support.SetDefault(cmdAlign(0), True)
		End If
	End Sub

    '=================================================================================
    '   機能    : txtAlign LostFocus処理
    '             B110  「合わせ方法」LostFocusのサブルーチン
    '================================================================================= 
	Private Sub txtAlign_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAlign.Leave
		Dim Index As Short = txtAlign.GetIndex(eventSender)

        m_EditAlign(Index) = False
        Call formatTextVal(3, txtAlign(Index))
	End Sub

    '=================================================================================
    '   機能    : フォーマット書式変換
    '   書式    : フォーマット変換(引数)
    '   戻り値  : Void
    '   備考    : 
    '     〔引数〕pcountから桁数をセットする
    '     〔引数〕(In/Out)txtVal：フォーマットする値 
    '================================================================================= 
    Private Sub formatTextVal(ByRef pCount As Short, ByRef txtVal As TextBox)
        Dim fmt As String
        Dim i As Short
        Dim value As Double

        ' Zero or a negative pCount gives the integer format "0"; 3 gives "0.000".
        If Not pCount > 0 Then
            fmt = "0"
        Else
            fmt = "0."
            For i = 1 To pCount
                fmt = fmt & "0"
            Next
        End If
        value = 0.0#
        ' Text that IsNumeric rejects becomes 0, so "abc" turns into "0.000", while "12.5" becomes
        ' "12.500".
        If IsNumeric(txtVal.Text) Then
            value = Double.Parse(txtVal.Text)
        End If
        txtVal.Text = value.ToString(fmt)

    End Sub

    '=================================================================================
    '   機能    : cmdAlign 処理
    '             B111  「ﾌﾟﾚﾋﾞｭｰ、更新、リセット、閉じるボタン」クリック処理Click
    '================================================================================= 
	Private Sub cmdAlign_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAlign.Click
		' Buttons map as follows: 0 builds and shows, 1 resets and then builds, 2 builds and then
		' updates frmMake, and 3 closes.
		Dim Index As Short = cmdAlign.GetIndex(eventSender)
		Dim ModelPath As String
		Dim StagePath As String
		
		ModelPath = ""
		StagePath = ""
		Select Case Index
			Case 0
				Cursor.Current = Cursors.WaitCursor
				System.Windows.Forms.Application.DoEvents()
				
				' The view is only refreshed when makeDataFile returns True. The robot and work
				' paths are passed only when their display flags are set, and are empty strings
				' otherwise.
				If makeDataFile(False, 2, True) = True Then
					If g_ModelPath.dispRobot Then ModelPath = g_ModelPath.dispRobotPath
					If g_ModelPath.dispWork Then StagePath = g_ModelPath.dispWorkPath
					' The form is disabled while ShowParts runs, so this form can't be used during
					' the view update.
					Me.Enabled = False
					frmView.Instance.ShowParts(True, ModelPath, StagePath)
					Me.Enabled = True
				End If
				
				Cursor.Current = Cursors.Default
				cmdAlign(2).Enabled = True
			Case 1
				' initAlign's text assignments fire TextChanged, which re-enables cmdAlign(1).
				' That is why the button is disabled after the call, not before.
				Call initAlign()
				cmdAlign(1).Enabled = False
				Cursor.Current = Cursors.WaitCursor
				System.Windows.Forms.Application.DoEvents()
				
				If makeDataFile(False, 0, True) = True Then
					If g_ModelPath.dispRobot Then ModelPath = g_ModelPath.dispRobotPath
					If g_ModelPath.dispWork Then StagePath = g_ModelPath.dispWorkPath
					Me.Enabled = False
					frmView.Instance.ShowParts(True, ModelPath, StagePath)
					Me.Enabled = True
				End If
				Cursor.Current = Cursors.Default
			Case 2
				Cursor.Current = Cursors.WaitCursor
				System.Windows.Forms.Application.DoEvents()
				
				If makeDataFile(False, 2, True) = True Then
					If g_ModelPath.dispRobot Then ModelPath = g_ModelPath.dispRobotPath
					If g_ModelPath.dispWork Then StagePath = g_ModelPath.dispWorkPath
					Me.Enabled = False
					frmView.Instance.ShowParts(True, ModelPath, StagePath)
					Me.Enabled = True
				End If
				
				' The update button is disabled only if updateAlign succeeds. It stays enabled
				' when no grid rows are selected or the matrix build fails.
				If updateAlign() = True Then cmdAlign(2).Enabled = False
				Cursor.Current = Cursors.Default
			Case 3
				Me.Close()
				' Exit Sub skips Activate on the closed form.
				Exit Sub
		End Select
		' Returns focus to this form after frmView has been shown.
		Me.Activate()
	End Sub

    '=================================================================================
    '   機能    : マークの取得(ｲﾒｰｼﾞ認識)
    '             B112  「取得」ボタンクリック処理Click
    '================================================================================= 
    Private Sub cmdMrk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMrk.Click
        Dim Index As Short = cmdMrk.GetIndex(eventSender)
        ' Button i fills boxes 3i to 3i+2, so button 5 fills boxes 15, 16 and 17.
        Dim DataIndex As Short = Index * 3

        If txtAlign(DataIndex).Enabled = True Then
            ' Values go in the order X, Z, Y, each multiplied by 1000. An X of 0.0125 becomes
            ' "12.5", and the loop below formats it to "12.500". Disabled boxes keep their old
            ' value.
            txtAlign(DataIndex).Text = CStr(g_InputMrkPosition.X * 1000)
        End If
        If txtAlign(DataIndex + 1).Enabled = True Then
            txtAlign(DataIndex + 1).Text = CStr(g_InputMrkPosition.Z * 1000)
        End If
        If txtAlign(DataIndex + 2).Enabled = True Then
            txtAlign(DataIndex + 2).Text = CStr(g_InputMrkPosition.Y * 1000)
        End If
        ' Only buttons 0 to 3 store a matrix, because the arrays hold four. The matrix is stored
        ' even when that group's boxes are disabled.
        If Index <= 3 Then
            m_bSetMatrix(Index) = True
            m_LocalMatrix(Index) = g_InputMrkLocMatrix
        End If
        For i As Short = 0 To 2
            Call formatTextVal(3, txtAlign(DataIndex + i))
        Next
    End Sub

    '=================================================================================
    '   機能    : 初期化
    '             B114  「初期化」ルーチン
    '================================================================================= 
    Private Sub initAlign()
        Dim i, j As Short

        For i = 0 To 23
            ' With Option Strict Off the integer 0 converts to "0", and formatting then shows
            ' "0.000".
            txtAlign(i).Text = 0
            Call formatTextVal(3, txtAlign(i))
        Next
        For i = 0 To 3
            m_bSetMatrix(i) = False
            m_LocalMatrix(i) = Matrix.Identity
        Next
    End Sub

    '=================================================================================
    '   機能    : 系の更新メソッド(不要?)
    '             〔戻値〕実行結果
    '             B115  更新破損率計算
    '             B169  更新破損率計算
    '             B116  結果の更新
    '================================================================================= 
    '   名称    : updateAlign() 
    Private Function updateAlign() As Boolean
        Dim ca As New CAlign
        Dim fm As frmMake
        Dim iRow As DataGridViewRow
        Dim Index As Integer

        updateAlign = False

        fm = frmMake.Instance
        ' With no grid rows selected, the function returns False and builds nothing.
        If fm.GetDataGridViewRowSelected() = 0 Then
            Exit Function
        End If

        With ca
            ' If the matrix build fails, the function returns before any row is changed.
            If .MakeMatrix2(True) = False Then Exit Function

            ' Each selected row goes through ReadMatrix and WriteMatrix with its own index, and is
            ' then marked with "*" in column 22.
            For Each iRow In fm.dg.SelectedRows
                Index = iRow.Index
                .ReadMatrix(True, Index)
                .WriteMatrix(Index)
                fm.dg(22, Index).Value = "*"
            Next
        End With

        fm = Nothing
        ca = Nothing

        ' frmMake is flagged as edited only after the rows have been processed.
        frmMake.Instance.Editing = True 'Modify 2007.08.20
        updateAlign = True
    End Function

    '=================================================================================
    '   機能    : テキスト入力時の処理
    '             B117	「入力キー範囲」処理KeyPress
    '================================================================================= 
	Private Sub Key_Control(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlign.KeyPress
		' Allows digits (Chr 48 to 57), backspace, "." and "-" (Chr 45), and swallows every other
		' key. Where "." or "-" falls is not checked here; non-numeric results become 0 on Leave.
		If (e.KeyChar < Chr(48) Or e.KeyChar > Chr(57)) And e.KeyChar <> vbBack And e.KeyChar <> "."c And e.KeyChar <> Chr(45) Then
			e.Handled = True
		End If
    End Sub

    '================================================================================= 
    '   機能    : タブの選択
    '             c101  タブ選択による制御
    '================================================================================= 
    Private Sub TabSelected()
        Dim iObj, iSub, iopt As Short
        Dim sw As Boolean

        ' Groups 0 to 3 and 4 to 7 are treated alike through Mod 4. With page index 1, groups 0,
        ' 1, 4 and 5 are enabled, and groups 2, 3, 6 and 7 are disabled.
        For iopt = 0 To 7
            iObj = iopt Mod 4
            If iObj < tabAlign.SelectedIndex + 1 Then
                sw = True
            Else
                sw = False
            End If
            For iSub = 0 To 3
                ' Each group owns four labels (4*iopt to 4*iopt+3), one capture button and three
                ' text boxes.
                lblAlign(4 * iopt + iSub).Enabled = sw
            Next
            cmdMrk(iopt).Enabled = sw
            For iSub = 0 To 2
                txtAlign(3 * iopt + iSub).Enabled = sw
                If sw Then
                    ' Enabled boxes get the window colour and disabled ones the control colour, so
                    ' locked groups look greyed out.
                    txtAlign(3 * iopt + iSub).BackColor = System.Drawing.SystemColors.Window
                Else
                    txtAlign(3 * iopt + iSub).BackColor = System.Drawing.SystemColors.Control
                End If
            Next
        Next
    End Sub

    Private Sub frmAlign2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Only the first Paint after opening marks the form shown and applies the tab state; later
        ' Paint events skip this.
        If m_bShow = False Then
            m_bShow = True
            Call TabSelected()
        End If
    End Sub
End Class
