' Lets the user edit alignment corrections on three tabs (translation, rotation with its center,
' and scale with its reference position) and then preview, reset or save them. The corrections are
' held in the txtTrans, txtRot and txtScale text box arrays, and the actions run through the
' cmdAlign button array. Typing into any box while m_bShow is True enables the action buttons, and
' the tab handler keeps each tab's button states separately. Preview, reset and save all call
' makeDataFile and redraw through frmView.Instance.ShowParts. Saving also runs updateAlign, which
' writes CAlign matrices into the selected rows of frmMake's grid.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmAlign
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set True by every Paint and False by FormClosing. The TextChanged handlers do nothing while
    ''' it is False, so filling the boxes before the first paint leaves the buttons alone.
    ''' </summary>
    Public m_bShow As Boolean

#Region "インスタンス管理"
    '========================================================================================
    ' インスタンス管理
    '========================================================================================
    Private Shared _instance As frmAlign

    ''' <summary>
    ''' クラスの唯一のインスタンスにアクセスします
    ''' </summary>
    Public Shared ReadOnly Property Instance() As frmAlign
        Get
            ' Once the form has been disposed, for example by Close on a modeless form, the next
            ' access builds a new form instead of returning the dead one.
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New frmAlign()
            End If
            Return _instance
        End Get
    End Property
#End Region


#Region "閉じるボタンが押された時に実行"
    '========================================================================================
    ' 閉じるボタンが押された時に実行
    '========================================================================================
    Private Sub frmAlign_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' 表示フラグをFALSEにする
        m_bShow = False
    End Sub
#End Region

#Region "タブ選択時に実行"
    '========================================================================================
    ' タブ選択時に実行
    '========================================================================================
    Private Sub tabAlign_Selected(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles tabAlign.Selected
        ' Static locals keep their values between calls. sPreTabIndex remembers the tab being
        ' left, and sBtnEnbl holds one row of three button states per tab (indexes 0..2 by 0..2).
        Static sPreTabIndex As Short
        ' Every entry starts False, so the first visit to a tab disables all three buttons. For
        ' example, going from tab 0 to tab 2 for the first time saves tab 0's states in row 0 and
        ' then applies row 2, which is still all False.
        Static sBtnEnbl(2, 2) As Boolean
        Dim nTabIndex As Short
        Dim nBtnIndex As Short

        nTabIndex = tabAlign.SelectedIndex
        For nBtnIndex = 0 To 2
            ' The states are saved under the previous tab index before it is overwritten, so
            ' returning to that tab restores exactly what it had.
            sBtnEnbl(sPreTabIndex, nBtnIndex) = cmdAlign(nBtnIndex).Enabled
        Next nBtnIndex
        ' 交換
        sPreTabIndex = nTabIndex

        ' Restores the states last saved for the newly selected tab.
        For nBtnIndex = 0 To 2
            cmdAlign(nBtnIndex).Enabled = sBtnEnbl(nTabIndex, nBtnIndex)
        Next nBtnIndex

    End Sub
#End Region

#Region "計測ﾎﾞﾀﾝクリック時に実行"
    '========================================================================================
    ' 計測ﾎﾞﾀﾝクリック時に実行
    '========================================================================================
    Private Sub cmdMrk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMrk.Click
        Dim nIndex As Short = cmdMrk.GetIndex(eventSender)

        ' Case 0 fills the rotation-center boxes 3..5, and case 1 fills the scale
        ' reference-position boxes 0..2. In both cases the first box gets X, the second gets Z and
        ' the third gets Y.
        Select Case nIndex
            Case 0      ' 傾き用
                ' Each coordinate is multiplied by 1000 before display. For example, X = 0.0125
                ' becomes "12.5", and formatTextVal then turns it into "12.500".
                Me.txtRot(3).Text = CStr(g_InputMrkPosition.X * 1000)
                Me.txtRot(4).Text = CStr(g_InputMrkPosition.Z * 1000)
                Me.txtRot(5).Text = CStr(g_InputMrkPosition.Y * 1000)
                ' ミリ表示
                For nCount As Short = 3 To 5
                    ' The boxes are reformatted to three decimals, just as they are when a box
                    ' loses focus.
                    formatTextVal(3, txtRot(nCount))
                Next
            Case 1      ' 倍率
                Me.txtScale(0).Text = CStr(g_InputMrkPosition.X * 1000)
                Me.txtScale(1).Text = CStr(g_InputMrkPosition.Z * 1000)
                Me.txtScale(2).Text = CStr(g_InputMrkPosition.Y * 1000)
                ' ミリ表示
                For nCount As Short = 0 To 2
                    formatTextVal(3, txtScale(nCount))
                Next
        End Select
    End Sub
#End Region


#Region "移動量変更時に実行"
    '========================================================================================
    ' 移動量変更時に実行
    '========================================================================================
    Private Sub txtTrans_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTrans.TextChanged
        ' フォームがが表示されていないときは、処理を抜ける
        If Not m_bShow Then Exit Sub
        Dim Index As Short = txtTrans.GetIndex(eventSender)

        ' Any edit enables preview, reset and update. The txtRot and txtScale handlers below do
        ' the same.
        cmdAlign(0).Enabled = True
        cmdAlign(1).Enabled = True
        cmdAlign(2).Enabled = True


    End Sub
#End Region

#Region "回転角度／回転中心変更時に実行"
    '========================================================================================
    ' 回転角度／回転中心変更時に実行
    '========================================================================================
    Private Sub txtRot_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRot.TextChanged
        ' フォームがが表示されていないときは、処理を抜ける
        If Not m_bShow Then Exit Sub
        Dim Index As Short = txtRot.GetIndex(eventSender)

        cmdAlign(0).Enabled = True
        cmdAlign(1).Enabled = True
        cmdAlign(2).Enabled = True

    End Sub
#End Region

#Region "倍率／基準位置変更時に実行"
    '========================================================================================
    ' 倍率／基準位置変更時に実行
    '========================================================================================
    Private Sub txtScale_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtScale.TextChanged
        ' フォームがが表示されていないときは、処理を抜ける
        If Not m_bShow Then Exit Sub
        Dim Index As Short = txtScale.GetIndex(eventSender)

        cmdAlign(0).Enabled = True
        cmdAlign(1).Enabled = True
        cmdAlign(2).Enabled = True


    End Sub
#End Region

    ''' <summary>
    ''' There is one flag per text box: 3 for translation and 6 each for rotation and scale. A flag
    ''' is set on the first mouse-down in a box and cleared when the box loses focus, so only the
    ''' first click after entering selects all the text and later clicks place the caret normally.
    ''' </summary>
    Private m_EditTrans(2) As Boolean
    Private m_EditRot(5) As Boolean
    Private m_EditScale(5) As Boolean
#Region "移動量テキストボックスが選択された時に実行"
    '========================================================================================
    ' 移動量テキストボックスが選択された時に実行
    '========================================================================================
    Private Sub txtTrans_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTrans.MouseDown
        Dim Index As Short = txtTrans.GetIndex(eventSender)

        ' Despite its name, this handler runs on MouseDown. The select-all and the default-button
        ' setup happen only once per visit to the box.
        If Not (m_EditTrans(Index)) Then
            m_EditTrans(Index) = True
            txtTrans(Index).SelectionStart = 0
            txtTrans(Index).SelectionLength = Len(txtTrans(Index).Text)

            ' Enterキーの押下によるボタンのクリックイベントを可能にする。
            SetDefault(cmdAlign(0), True)
        End If

    End Sub
#End Region

#Region "回転角度／回転中心テキストボックスが選択された時に実行"
    '========================================================================================
    ' 回転量テキストボックスが選択された時に実行
    '========================================================================================
    Private Sub txtRot_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtRot.MouseDown
        Dim Index As Short = txtRot.GetIndex(eventSender)

        If Not (m_EditRot(Index)) Then
            m_EditRot(Index) = True
            txtRot(Index).SelectionStart = 0
            txtRot(Index).SelectionLength = Len(txtRot(Index).Text)

            ' Enterキーの押下によるボタンのクリックイベントを可能にする。
            SetDefault(cmdAlign(0), True)
        End If
    End Sub
#End Region

#Region "倍率／基準位置テキストボックスが選択された時に実行"
    '========================================================================================
    ' 倍率／基準位置テキストボックスが選択された時に実行
    '========================================================================================
    Private Sub txtScale_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtScale.MouseDown
        Dim Index As Short = txtScale.GetIndex(eventSender)

        If Not (m_EditScale(Index)) Then
            m_EditScale(Index) = True
            txtScale(Index).SelectionStart = 0
            txtScale(Index).SelectionLength = Len(txtScale(Index).Text)

            ' Enterキーの押下によるボタンのクリックイベントを可能にする。
            SetDefault(cmdAlign(0), True)
        End If

    End Sub
#End Region

#Region "移動量テキストフィールドからフォーカスが外れた時に実行"
    '========================================================================================
    ' 移動量テキストフィールドからフォーカスが外れた時に実行
    '========================================================================================
    Private Sub txtTrans_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTrans.Leave
        Dim Index As Short = txtTrans.GetIndex(eventSender)

        ' Clearing the flag makes the next click in this box select all its text again.
        m_EditTrans(Index) = False
        ' Normalizes whatever was typed to three decimals. Text that is not numeric becomes
        ' "0.000".
        formatTextVal(3, txtTrans(Index))
    End Sub
#End Region

#Region "回転量テキストフィールドからフォーカスが外れた時に実行"
    '========================================================================================
    ' 回転量テキストフィールドからフォーカスが外れた時に実行
    '========================================================================================
    Private Sub txtRot_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtRot.Leave
        Dim Index As Short = txtRot.GetIndex(eventSender)

        m_EditRot(Index) = False
        formatTextVal(3, txtRot(Index))
    End Sub
#End Region

#Region "倍率／基準位置テキストフィールドからフォーカスが外れた時に実行"
    '========================================================================================
    ' 倍率／基準位置テキストフィールドからフォーカスが外れた時に実行
    '========================================================================================
    Private Sub txtScale_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtScale.Leave
        Dim Index As Short = txtScale.GetIndex(eventSender)
        m_EditScale(Index) = False
        formatTextVal(3, txtScale(Index))

    End Sub
#End Region

#Region "テキストフィールドにセットする値を数字表示に変換する"
    '========================================================================================
    ' テキストフィールドにセットする値を数字表示に変換する
    ' 引数   pCount　　：　少数点以下の桁数
    '       txtVal  :　変換するテキストボックス 
    '========================================================================================
    Private Sub formatTextVal(ByRef pCount As Short, ByRef txtVal As System.Windows.Forms.TextBox)
        ' Builds a format string of "0." followed by pCount zeros, so 3 gives "0.000"; zero or a
        ' negative count gives "0", an integer format. For example, "12.34567" with a count of 3
        ' shows as "12.346".
        Dim sFormatString As String
        Dim nCount As Short
        Dim varVal As Double

        If pCount <= 0 Then
            sFormatString = "0"
        Else
            sFormatString = "0."
            For nCount = 1 To pCount
                sFormatString = sFormatString & "0"
            Next nCount
        End If

        varVal = 0
        ' Text that fails IsNumeric, such as "1.2.3" or an empty box, is replaced by 0 rather than
        ' raising an error.
        If IsNumeric(txtVal.Text) Then
            varVal = Double.Parse(txtVal.Text)
        End If
        txtVal.Text = varVal.ToString(sFormatString)
    End Sub
#End Region

#Region "アライメント補正ボタンが押された時に実行"
    '========================================================================================
    ' アライメント補正ボタンが押された時に実行
    '========================================================================================
    Private Sub cmdAlign_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAlign.Click
        ' Button 0 previews, button 1 resets the current tab, button 2 saves, and button 3 closes
        ' the form.
        Dim Index As Short = cmdAlign.GetIndex(eventSender)
        Dim strRobotPath As String = ""         ' ロボットモデルパス
        Dim strWorkPath As String = ""          ' ワークモデルパス
        Select Case Index
            Case 0
                ' *****************************************************************************************
                '   アライメント情報設定　　ﾌﾟﾚﾋﾞｭｰ　　・値設定
                '                                         ・シュミレーション
                '                                         ・更新ボタンを有効
                ' *****************************************************************************************
                Cursor.Current = Cursors.WaitCursor
                ' DoEvents lets the wait cursor and pending repaints show before the long work
                ' starts.
                Application.DoEvents()
                ' The model is drawn only when makeDataFile returns True. Preview and save pass 1
                ' as the second argument, while reset passes 0.
                If makeDataFile(False, 1, True) Then
                    ' A path is left empty when its display flag is off, and the empty string is
                    ' what ShowParts receives.
                    If g_ModelPath.dispRobot Then strRobotPath = g_ModelPath.dispRobotPath
                    If g_ModelPath.dispWork Then strWorkPath = g_ModelPath.dispWorkPath

                    ' The form is disabled while the view redraws so that its buttons cannot be
                    ' clicked again during ShowParts.
                    Me.Enabled = False
                    frmView.Instance.ShowParts(True, strRobotPath, strWorkPath)
                    Me.Enabled = True
                End If
                Cursor.Current = Cursors.Default

                ' The update button is enabled after a preview even when makeDataFile returned
                ' False.
                cmdAlign(2).Enabled = True
            Case 1
                ' *****************************************************************************************
                '   アライメント情報設定　　　　　　　　・値初期化
                '                                        ・選択行のデータをシュミレーション
                ' *****************************************************************************************
                Call initAlign(tabAlign.SelectedIndex)
                ' initAlign's text changes already fired TextChanged with m_bShow True, which
                ' enabled all three buttons. Disabling the reset button must therefore come after
                ' initAlign, and the update button stays enabled.
                cmdAlign(1).Enabled = False
                Cursor.Current = Cursors.WaitCursor
                Application.DoEvents()
                If makeDataFile(False, 0, True) Then
                    ' 画面に描画する
                    If g_ModelPath.dispRobot Then strRobotPath = g_ModelPath.dispRobotPath
                    If g_ModelPath.dispWork Then strWorkPath = g_ModelPath.dispWorkPath

                    Me.Enabled = False
                    frmView.Instance.ShowParts(True, strRobotPath, strWorkPath)
                    Me.Enabled = True
                End If
                Cursor.Current = Cursors.Default

            Case 2
                ' *****************************************************************************************
                '   アライメント情報設定　　更新　　・値を保存
                '                                  ・シュミレーション
                ' *****************************************************************************************
                Cursor.Current = Cursors.WaitCursor
                Application.DoEvents()
                ' updateAlign below runs whether or not makeDataFile succeeded.
                If makeDataFile(False, 1, True) Then
                    If g_ModelPath.dispRobot Then strRobotPath = g_ModelPath.dispRobotPath
                    If g_ModelPath.dispWork Then strWorkPath = g_ModelPath.dispWorkPath

                    Me.Enabled = False
                    frmView.Instance.ShowParts(True, strRobotPath, strWorkPath)
                    Me.Enabled = True

                End If

                updateAlign()
                Cursor.Current = Cursors.Default

                ' Saving disables the update button until the next edit or preview turns it back
                ' on.
                cmdAlign(2).Enabled = False
            Case 3
                ' Exit Sub skips the Activate at the end, which would otherwise run on a form that
                ' is closing.
                Me.Close()
                Exit Sub
        End Select
        ' Brings focus back to this form after the view work.
        Me.Activate()
    End Sub
#End Region

#Region "アライメント処理"
    '========================================================================================
    ' アライメント処理
    ' 　idx:0-移動、1-回転、2-拡大
    '========================================================================================
    Private Sub initAlign(ByVal idx As Short)
        ' idx is the tab index. Translation resets three boxes to 0 and rotation resets six. Scale
        ' resets the reference position (0..2) to 0 and the factors (3..5) to 1, so the reset is
        ' neutral. Any other idx changes nothing.
        Dim Index As Short

        Select Case idx
            Case 0
                For Index = 0 To 2
                    txtTrans(Index).Text = CStr(0)
                    formatTextVal(3, txtTrans(Index))
                Next Index
            Case 1
                For Index = 0 To 5
                    txtRot(Index).Text = CStr(0)
                    formatTextVal(3, txtRot(Index))
                Next Index
            Case 2
                For Index = 0 To 2
                    txtScale(Index).Text = CStr(0)
                    formatTextVal(3, txtScale(Index))
                Next Index
                For Index = 3 To 5
                    txtScale(Index).Text = CStr(1)
                    formatTextVal(3, txtScale(Index))
                Next
        End Select
    End Sub
#End Region

#Region "アライメント値更新処理"
    '========================================================================================
    ' アライメント値更新処理
    ' 選択中の移行を基準位置として処理を行う
    '========================================================================================
    Private Sub updateAlign()
        Dim nSelected As Integer
        Dim pAlign As New CAlign
        Dim frm As frmMake = frmMake.Instance

        ' 処理中の行を取得
        nSelected = frm.GetDataGridViewRowSelected()
        ' When frmMake reports 0 for the selected rows, nothing is written and the Editing flag is
        ' left unchanged.
        If nSelected = 0 Then Exit Sub
        ' The matrix is built once from the current alignment values and then applied to every
        ' selected row.
        pAlign.MakeMatrix()
        Dim dgvr As DataGridViewRow
        For Each dgvr In frm.dg.SelectedRows
            ' nSelected is reused here as the grid row index of each selected row.
            nSelected = dgvr.Index
            ' *****************************************************************************************
            '   アライメント補正機能
            '        マトリックス設定
            '        アライメント補正機能
            '        書き戻し
            ' *****************************************************************************************
            Call pAlign.ReadMatrix(True, nSelected)
            Call pAlign.WriteMatrix(nSelected)
            ' Marks the row as changed in the update column.
            frm.dg(MakeCols.update, nSelected).Value = "*"
        Next
        frm = Nothing
        pAlign = Nothing
        ' Tells frmMake that its data has unsaved edits.
        frmMake.Instance.Editing = True
    End Sub
#End Region

#Region "フォームの項目は数字と＄Ｂのみ"
    '========================================================================================
    '　フォームの項目は数字と＄Ｂのみ
    '========================================================================================
    Private Sub Key_Control(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
    txtTrans.KeyPress, txtRot.KeyPress, txtScale.KeyPress
        ' Only digits, backspace, '.' and '-' are accepted; any other key is discarded. The
        ' position of '.' and '-' and how many are typed are not checked, and pasted text does not
        ' go through KeyPress, so such input becomes 0 when the box loses focus.
        If (e.KeyChar < "0"c Or e.KeyChar > "9"c) And e.KeyChar <> vbBack And e.KeyChar <> "."c And e.KeyChar <> "-"c Then e.Handled = True
    End Sub
#End Region

    ''' <summary>
    ''' This runs on every repaint, so m_bShow is True again as soon as the form draws after being
    ''' reshown.
    ''' </summary>
    Private Sub frmAlign_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        m_bShow = True
    End Sub
End Class
