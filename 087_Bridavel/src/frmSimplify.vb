' Lets the user simplify the figures in the rows selected in frmMake's grid, preview the result in
' frmView, and commit the simplified files back into the grid. Loading the form sets the shared
' flag g_DispCtrl.m_Simplify, keeps the window on top and loads localized captions; closing the
' form clears the flag. Preview builds data with makeDataFile and disables the dialog while a
' timer polls frmView until its loading finishes. Update runs updateSimplify, which rewrites the
' grid rows and the vertex total, then shows the parts again and closes. Option Compare Text makes
' string "=" tests, such as the resource-text checks, case-insensitive.
Option Compare Text

Imports Microsoft.DirectX
Imports System.Runtime.InteropServices
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmSimplify
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Single shared instance returned by Instance; it is replaced whenever the previous form has
    ''' been disposed.
    ''' </summary>
    Private Shared _instance As frmSimplify

    Public Shared ReadOnly Property Instance As frmSimplify
        Get
            ' A closed form is disposed, so reopening the dialog after Close builds a fresh form
            ' instead of reusing a dead one.
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New frmSimplify()
            End If
            Return _instance
        End Get
    End Property


    Private Sub frmSimplify_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Short
        Dim strMsg As String


        ' Stays True while the dialog is open; FormClosing resets it to False.
        g_DispCtrl.m_Simplify = True    '短縮ダイアログオープン中

        ' With -1 (HWND_TOPMOST) and flags 65 (SWP_NOSIZE 1 plus SWP_SHOWWINDOW 64), the window
        ' stays on top at x 0 and y 400 twips, converted to pixels (about 26 at 15 twips per
        ' pixel).
        Call SetWindowPos(Me.Handle.ToInt32, -1, 0 / VB6.TwipsPerPixelX(), 400 / VB6.TwipsPerPixelY(), 0, 0, 65)

        '---言語切替（フォーム上のすべてのオブジェクトが対象）
        Text = My.Resources.str3500


        ' コマンドボタンテキスト設定 
        For i = 0 To 2
            ' Button i takes resource "str" & (3502 + i), so the captions come from str3502
            ' through str3504.
            strMsg = "str" & CStr(i + 3502)
            cmdSimplify(i).Text = My.Resources.ResourceManager.GetString(strMsg)
        Next

        ' ラベルテキスト設定 
        For i = 0 To 1
            ' The two labels take str3510 and str3511 in the same way.
            strMsg = "str" & CStr(i + 3510)
            lblSimplify(i).Text = My.Resources.ResourceManager.GetString(strMsg)
        Next

        sldSimplify.Value = 50

    End Sub

    Private Sub frmSimplify_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        g_DispCtrl.m_Simplify = False   '短縮ダイアログクローズ

    End Sub

    '=========================================================
    '   処理名  : コントロールアレー OnClick イベント
    '             cmdSimplify(Index As Integer)
    '  機能     :
    '  引数     :
    '  戻り値   :
    '  備考     :
    '
    '  履歴     : 新規作成 2008/05/26　Ver 5.4.2.5　クリックイベント名　Button1_Click()を変更
    '=========================================================
    Private Sub cmdSimplify_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSimplify.Click
        ' Maps the clicked button to its control-array index: 0 preview, 1 update, 2 close.
        Dim Index As Short = cmdSimplify.GetIndex(eventSender)

        Dim dispRobotPath As String
        Dim dispWorkPath As String

        dispRobotPath = ""
        dispWorkPath = ""

        Select Case Index

            '---------------------------------------------------------
            '   プレビュー
            '---------------------------------------------------------
            Case 0
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor '砂時計カーソル
                System.Windows.Forms.Application.DoEvents()

                ' Preview passes 3 as the second argument, where update passes 0; the robot and
                ' work paths go to frmView only when their display flags are set, otherwise as
                ' empty strings.
                If makeDataFile(False, 3, True) = True Then

                    If g_ModelPath.dispRobot = True Then dispRobotPath = g_ModelPath.dispRobotPath
                    If g_ModelPath.dispWork = True Then dispWorkPath = g_ModelPath.dispWorkPath
                    ' The dialog stays disabled until TimerCheckLoading sees that frmView has
                    ' finished loading.
                    Me.Enabled = False
                    frmView.Instance.ShowParts(True, dispRobotPath, dispWorkPath)
                    TimerCheckLoading.Enabled = True

                End If

                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default '元に戻す

                ' The update button is enabled after any preview, even when makeDataFile fails.
                cmdSimplify(1).Enabled = True

                '---------------------------------------------------------
                '   更新
                '---------------------------------------------------------
            Case 1
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor '砂時計カーソル
                System.Windows.Forms.Application.DoEvents()

                ' updateSimplify runs only when this first makeDataFile call succeeds; the view is
                ' then refreshed from a second call.
                If makeDataFile(False, 0, True) <> False Then Call updateSimplify()

                If makeDataFile(False, 0, True) = True Then

                    If g_ModelPath.dispRobot = True Then dispRobotPath = g_ModelPath.dispRobotPath
                    If g_ModelPath.dispWork = True Then dispWorkPath = g_ModelPath.dispWorkPath
                    Me.Enabled = False
                    frmView.Instance.ShowParts(True, dispRobotPath, dispWorkPath)
                    ' Here the dialog is re-enabled straight away instead of by the timer, because
                    ' it closes next.
                    Me.Enabled = True

                End If

                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default '元に戻す

                Call Close()

                '---------------------------------------------------------
                '   閉じる
                '---------------------------------------------------------
            Case 2
                Call Close()

        End Select

    End Sub


    '=========================================================
    '   処理名  : Sliderコントロール　OnClick イベント
    '
    '  機能     : 更新ボタンを使用可能にする
    '  引数     :
    '  戻り値   :
    '  備考     :
    '
    '  履歴     : 新規作成 2008/11/05　Ver 5.4.2.16
    '=========================================================
    Private Sub sldSimplify_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles sldSimplify.ClickEvent
        ' Any click on the slider enables the update button, just as a preview does.
        cmdSimplify(1).Enabled = True '更新ボタンを使用可能にする
    End Sub

    '*****************************************************************************************
    '   図形簡略処理
    '
    '*****************************************************************************************
    Private Sub updateSimplify()

        Dim fName As String
        Dim i, j As Integer
        Dim newFigureKind As Integer
        Dim newFile As String
        Dim figKind As Integer

        Dim L As Long
        Dim A As Short
        Dim strS As String
        Dim Ang As String

        With frmMake.Instance

            ' Only selected rows are processed; a row is skipped when column 6 is "-" or column 20
            ' equals str1372.
            For Each r As DataGridViewRow In .dg.SelectedRows

                i = r.Index

                strS = .dg.Item(6, i).Value
                Ang = .dg.Item(20, i).Value
                If (strS <> "-") And (Ang <> My.Resources.str1372) Then
                    fName = .dg.Item(1, i).Value
                    figKind = .dg.Item(2, i).Value
                    ' The temp name joins the date text and the row index, so row 3 gives
                    ' "<date>_3.tmp" in g_TempFolder.
                    newFile = g_TempFolder & "\" & GetDate() & "_" & CStr(i) & ".tmp"
                    Ang = .dg.Item(18, i).Value

                    ' Column 18 is read as hexadecimal, e.g. "1A" gives L = 26; the str1365 text
                    ' or any non-hex text gives 0.
                    If Ang = My.Resources.str1365 Then
                        L = 0    '0度
                    Else
                        Ang = Trim(Ang)
                        If IsNumeric("&H" & Ang) = False Then           '文字列の確認
                            L = 0        '0度
                        Else
                            L = CLng("&H" & Ang)
                        End If
                    End If

                    Ang = .dg.Item(21, i).Value
                    ' Otherwise A is the index of the matching resource among str1480 to str1482;
                    ' if none match, the loop ends with j = 3, so A becomes 3.
                    If Ang = "-" Then               '曲面パラメータ
                        A = 0
                    Else
                        For j = 0 To 2      'ﾌﾞﾗｼ
                            If Ang = My.Resources.ResourceManager.GetString("str" & CStr(1480 + j)) Then
                                Exit For
                            End If
                        Next j

                        A = CShort(CStr(j))
                    End If


                    ' On success the row is repointed at the temp file, its figure type is set to
                    ' 1, column 4 is cleared and newFigureKind is stored in column 5 as the
                    ' simplified vertex count.
                    If makeSimplifyedFile(fName, figKind, newFile, L, A, newFigureKind) = True Then

                        .dg.Item(1, i).Value = newFile      'データベース名
                        .dg.Item(4, i).Value = ""           '図形ファイル名
                        .dg.Item(2, i).Value = 1          '図形種類
                        .dg.Item(5, i).Value = newFigureKind          '簡略化した頂点数

                    Else
                        ' The failure message gets "#" plus the row's column 0 value so the user
                        ' can tell which row failed.
                        Call frmMsgBox.Instance.Disp(My.Resources.str9015 & "#" & .dg.Item(0, i).Value, MsgBoxStyle.Exclamation, "") 'データが複雑すぎるため作製できませんでした'
                    End If

                End If
            Next


            '---短縮後の頂点数表示
            newFigureKind = 0
            ' Every row is counted; cells that are not numeric are skipped.
            For i = 0 To .dg.Rows.Count - 1
                If IsNumeric(.dg.Item(5, i).Value) = True Then
                    ' For example, rows holding 120, 80 and "-" in column 5 give a total of 200
                    ' for the status bar.
                    newFigureKind = newFigureKind + CInt(.dg.Item(5, i).Value)
                End If

            Next

            ' ステータスバーに表示
            frmMake.Instance.stbLayout.Items.Item(1).Text = My.Resources.str1196 & " " & newFigureKind


        End With

        '---編集ステータスオン
        frmMake.Instance.Editing = True

    End Sub


    '*****************************************************************************************
    '   Vertexの数を求める
    '*****************************************************************************************
    Private Function getVertexNum(ByRef v() As Vector3, ByRef ID() As Short) As Integer

        Dim i, vNum As Integer
        Dim ub As Integer
        Dim dID() As Short
        Dim dV() As Vector3

        ' The marker array is sized like v, so every index in ID other than -1 must lie between 0
        ' and UBound(v).
        ub = UBound(v)
        ReDim dID(ub)
        ReDim dV(ub)

        For i = 0 To ub
            dID(i) = -1
        Next

        ' Each index that is used is marked once, so duplicate references count only once.
        For i = 0 To UBound(ID)
            If ID(i) <> -1 Then dID(ID(i)) = 0
        Next

        ' For v with 5 entries and ID = {0, 2, 2, -1, 4}, the marked indices are 0, 2 and 4, so
        ' the result is 3.
        vNum = 0
        For i = 0 To ub
            If dID(i) = 0 Then vNum = vNum + 1
        Next

        getVertexNum = vNum

    End Function

    Private Sub TimerCheckLoading_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerCheckLoading.Tick
        ' Each tick polls frmView; once loading is done the timer stops and the dialog enabled by
        ' the preview is usable again.
        If frmView.Instance.CheckLoading() Then
            TimerCheckLoading.Enabled = False
            Me.Enabled = True
        End If
    End Sub


End Class
