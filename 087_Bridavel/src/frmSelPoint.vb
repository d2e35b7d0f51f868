' Dialog that loads two PTXT point files from the application folder, lets the user check which
' recorder points to merge into the work list, and writes the merged list to a chosen file. Shown
' reads Lanmevel_cnv.PTXT (recorder points) and Lanmevel_Work.PTXT (work lines), filters the
' recorder lines, and fills m_ResList, m_ResStep, m_PosData and PointList as parallel lists with
' the same index. ButOK merges the checked entries into m_OrgList: a teach point replaces the work
' line with the same step, and an interpolation point is inserted before a teach line chosen by
' SearchPoint. SetCmd then rewrites the commands of the inserted lines, and PtxtWrite saves the
' result. SearchNext and cmdSearch share m_searchFlg, m_TarFlg and m_SrcPos during Shown's filter
' loop, so Shown resets all three before that loop starts.
Imports System.Windows.Forms
Imports Bridavel.frmRecorder

Public Class frmSelPoint

#Region "Static frmSelPoint Instance"
    Private Shared _instance As frmSelPoint
    ''' <summary>
    ''' Returns the single form, creating a new one when none exists or the old one is disposed (for
    ''' example after Close), so each reopening starts with empty fields.
    ''' </summary>
    Public Shared ReadOnly Property Instance As frmSelPoint
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New frmSelPoint
            End If
            Return _instance
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Recorder lines kept by Shown's filter. Item i here matches PointList item i, m_ResStep(i)
    ''' and m_PosData(i), and ButOK relies on that alignment.
    ''' </summary>
    Private m_ResList As New List(Of String)

    ''' <summary>
    ''' Filled in Shown from the first space-separated token of each line's first column: 0 or more
    ''' marks a teach point and a negative value an interpolation point. A line whose token does not
    ''' parse keeps 0.
    ''' </summary>
    Private m_ResStep() As Integer  'レコーダファイルのポイントステップ
    Private m_PosData() As PosData
    ''' <summary>
    ''' ButOK edits this list in place, replacing and inserting lines, before it is written out.
    ''' </summary>
    Private m_OrgList As List(Of String)            'Tmor2.Datファイル変換情報
    ''' <summary>
    ''' m_searchFlg tells SearchNext that m_TarFlg already holds the keep/drop answer for the
    ''' current run of interpolation points. Shown clears it at each teach point, so the next run
    ''' gets a new answer.
    ''' </summary>
    Private m_searchFlg As Boolean
    Private m_TarFlg As Boolean
    ''' <summary>
    ''' Forward-only cursor into m_OrgList for cmdSearch; it starts at -1 and never moves back
    ''' during one Shown pass.
    ''' </summary>
    Private m_SrcPos As Integer
    ''' <summary>
    ''' When True, ButOK writes to Auto_Lanmevel.PTXT without showing the save dialog.
    ''' </summary>
    Private m_AutoPro As Boolean = False


    Public WriteOnly Property SetAutoPro As Boolean
        Set(ByVal value As Boolean)
            m_AutoPro = value
        End Set
    End Property

    '------------------------------------------------------------
    '   frmSelPoint   Shown        初期表示処理
    '   frmSelPoint   Shown        Initializing process
    '------------------------------------------------------------

    Private Sub frmSelPoint_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        Dim bRtn As Boolean
        Dim PtxtFile As String
        Dim pitch As Integer

        ' Removes markers left by an earlier use of the dialog before new ones are placed below.
        frmView.Instance.DeleteTeachPosition(-1)
        TopMost = True

        Dim cLanmevelResFile As New clsLanmevelResFile
        Dim cLanmevelReg As New clsLanmevelReg

        'レジストリ情報からMUJIN用位置レコーダファイルのペールを読み込む
        pitch = cLanmevelReg.PtxtPitch
        'MUJIN用位置レコーダファイルの元情報を読み込む
        cLanmevelResFile.Pitch = pitch
        PtxtFile = My.Application.Info.DirectoryPath + "\Lanmevel_cnv.PTXT"
        bRtn = cLanmevelResFile.ResRead(PtxtFile)
        ' If either file fails to load, the dialog is cancelled before any list or marker is
        ' built. The work file below is handled the same way.
        If Not bRtn Then
            MessageBox.Show("MUJIN用位置レコーダファイル異常です。" + vbCrLf + PtxtFile, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If

        Dim ResList As New List(Of String)
        'MUJIN用位置レコーダの情報を取得する
        ResList = cLanmevelResFile.GetList

        'Tmor2.Datファイル変換情報を読み込む
        PtxtFile = My.Application.Info.DirectoryPath + "\Lanmevel_Work.PTXT"
        Dim cPtxtFile As New clsLanmevelResFile    'Tmor2.Datファイル変換情報クラス
        bRtn = cPtxtFile.PtxtRead(PtxtFile)
        If Not bRtn Then
            MessageBox.Show("ファイル異常です。" + vbCrLf + PtxtFile, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If

        'Tmor2.Datファイル変換情報を取り出す
        m_OrgList = New List(Of String)
        m_OrgList = cPtxtFile.GetList

        ' Resetting these makes SearchNext start with no cached answer and cmdSearch start from
        ' the first work line.
        m_searchFlg = False
        m_TarFlg = False
        m_SrcPos = -1

        'MUJIN用位置レコーダファイルから
        'Tmor2.Datファイル変換情報に存在するものだけ取り出す
        Dim clsSearch As New clsSearch      '検索クラス
        Dim i As Integer = 0
        Dim j As Integer
        Dim buff1() As String
        Dim nStep As Integer

        m_ResList.Clear() 'MUJIN用位置レコーダ

        Me.Cursor = Cursors.WaitCursor
        ' A step of -1 means a read error, and the line is dropped. A teach point is kept and
        ' clears the cached answer. An interpolation point is kept only if SearchNext allows it.
        ' Example: steps 5, -2, -3, 6: at -2 SearchNext looks ahead to step 6 and asks cmdSearch;
        ' -3 reuses that answer, and 6 is kept and resets the cache.
        For j = 0 To ResList.Count - 1

            buff1 = Split(ResList(j), vbTab)
            nStep = clsSearch.GetStep(buff1(0))
            If nStep = -1 Then Continue For

            If nStep >= 0 Then
                m_searchFlg = False
            Else
                bRtn = SearchNext(j, ResList, m_OrgList)
                If Not bRtn Then Continue For
            End If
            m_ResList.Add(ResList(j))

        Next
        Dim cCreatePoint As New clsCreatePoint
        bRtn = cCreatePoint.CreatePoint(m_OrgList, m_ResList)

        Me.Cursor = System.Windows.Forms.Cursors.Default

        '新規リスト作成
        ReDim m_ResStep(m_ResList.Count - 1)
        ReDim m_PosData(m_ResList.Count - 1)
        PointList.Items.Clear()
        For i = 0 To m_ResList.Count - 1
            buff1 = Split(m_ResList(i), vbTab)
            'MUJIN用位置レコーダファイルのポイントデータを取り出す
            cLanmevelResFile.SetPtxtPos(m_ResList(i), m_PosData(i))
            PointList.Items.Add(buff1(0))

            'ポイントステップNo.を書き出し
            buff1 = Split(Trim(buff1(0)), " ")
            If Integer.TryParse(buff1(0), nStep) Then
                If nStep >= 0 Then
                    PointList.SetItemChecked(i, True)
                End If
                m_ResStep(i) = nStep
            End If

        Next

        Dim cSetView As New clsSetView
        ' Marks every loaded position in the view. m_LanmevelPos stays True until FormClosing
        ' clears it.
        cSetView.MarkTeachPos(m_PosData)

        g_DispCtrl.m_LanmevelPos = True
        ' Radio1 makes SetCmd write EXMOVL, so linear motion is the default choice.
        Radio1.Checked = True

    End Sub

    '------------------------------------------------------------
    '   frmSelPoint   FormClosing  終了処理
    '   frmSelPoint   FormClosing  Closing process
    '------------------------------------------------------------

    Private Sub frmSelPoint_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' This mirrors the setup in Shown: the markers are cleared and m_LanmevelPos goes back to
        ' False whichever way the dialog closes.
        frmView.Instance.DeleteTeachPosition(-1)
        ' Also clears LanmevelAndRecorderFlag, which Shown does not set.
        frmView.Instance.LanmevelAndRecorderFlag = False
        g_DispCtrl.m_LanmevelPos = False

    End Sub

    '------------------------------------------------------------
    '   frmSelPoint   ButOK_Click 正常処理
    '   frmSelPoint   ButOK_Click Normal termination process
    '------------------------------------------------------------

    Private Sub ButOK_Click(sender As Object, e As EventArgs) Handles ButOK.Click

        Dim cPtxtFile As New clsLanmevelResFile     'Tmor2.Datファイル変換情報クラス
        'Tmor2.Datファイル変換情報にMUJINのポイント情報を反映する
        Dim i, targetTeach As Integer


        Dim PtxtFile As String = My.Application.Info.DirectoryPath + "\Lanmevel_Work.PTXT"
        ' The default save name comes from the recorder form. It is replaced by the dialog's
        ' result or by the automatic path below.
        Dim Wfile As String = frmRecorder.Instance.JsonFileName

        ' With nothing checked the dialog stays open and nothing is changed.
        If PointList.CheckedItems.Count < 1 Then
            MessageBox.Show("教示点を選択して下さい。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' In automatic mode, the output always goes to Auto_Lanmevel.PTXT with no dialog.
        If m_AutoPro Then
            Wfile = My.Application.Info.DirectoryPath + "\Auto_Lanmevel.PTXT"
        Else
            ' Cancelling the save dialog returns to the form with m_OrgList unchanged.
            If Not WriteFileDlg(Wfile) Then
                Exit Sub
            End If
        End If

        Dim buff() As String
        Dim TargetPos As Integer = -1
        ' StepList is built parallel to m_OrgList. Integer.MinValue marks lines whose first token
        ' is not an integer, so they never match a teach step and SetCmd skips them.
        Dim StepList As New List(Of Integer)
        StepList.Clear()

        'エラートラップ
        Dim StepNo As Integer
        ' Any exception in this block cancels and closes without writing. This includes a missing
        ' teach step and the ApplicationException thrown by SearchPoint or ChgCmd. m_OrgList may
        ' already be partly changed at that point.
        Try
            'Tmor2.Datより教示ポイントのステップNo.取り出し
            For i = 0 To m_OrgList.Count - 1
                buff = Split(m_OrgList(i), vbTab)
                buff = Split(Trim(buff(0)), " ")
                If Integer.TryParse(buff(0), StepNo) Then
                    StepList.Add(StepNo)
                Else
                    StepList.Add(Integer.MinValue)
                End If
            Next

            'Tmor2.Datにポイント埋め込み
            For i = 0 To m_ResList.Count - 1

                ' Only checked items are merged. Index i is the PointList item index.
                If Not PointList.GetItemChecked(i) Then Continue For

                ' For a teach point, the last work line with the same step is the target. If there
                ' is none, the merge stops through the Catch below.
                If m_ResStep(i) >= 0 Then
                    'Tmor2.Datより教示点を探す
                    targetTeach = StepList.FindLastIndex(Function(n As Integer) n = m_ResStep(i))

                    If targetTeach <> -1 Then    '同じステップがある場合
                        TargetPos = targetTeach
                    Else
                        'アラームを上げる
                        Throw New ApplicationException
                    End If
                End If

                ' ChgCmd first copies the work line's command column onto the recorder line, and
                ' SetSearchData copies fields 80-91 from the work line. The recorder line then
                ' replaces the work line, keeping those work-line fields and taking its other
                ' fields from the recorder.
                If m_ResStep(i) >= 0 Then   '同じステップがある場合
                    buff = Split(m_OrgList(TargetPos), vbTab)
                    ChgCmd(buff(0), m_ResList(i))               'コマンドを押し込む
                    SetSearchData(m_OrgList(TargetPos), m_ResList(i))
                    m_OrgList(TargetPos) = m_ResList(i)
                Else
                    ' For an interpolation point, -1 is inserted into StepList at the same index.
                    ' This keeps both lists aligned, so later lookups see the shifted positions.
                    TargetPos = SearchPoint(i, StepList)
                    m_OrgList.Insert(TargetPos, m_ResList(i))
                    StepList.Insert(TargetPos, -1)
                End If

            Next
            ' After all inserts, every line with a negative step other than MinValue gets the
            ' command chosen by the radio buttons; each inserted line qualifies.
            SetCmd(StepList, m_OrgList)

        Catch ex As Exception
            MessageBox.Show("ファイル異常です。" + vbCrLf + PtxtFile, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End Try

        'MUJIN用位置レコーダファイル書き込み
        Dim bRtn As Boolean
        ' The outcome of the write decides whether the dialog returns OK or Cancel.
        bRtn = cPtxtFile.PtxtWrite(PtxtFile, Wfile, m_OrgList)
        If Not bRtn Then
            MessageBox.Show("ファイル作成異常です。" + vbCrLf + Wfile, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If

        Me.Close()

    End Sub

    '------------------------------------------------------------
    '   frmSelPoint   ButCancel_Click キャンセル処理
    '   frmSelPoint   ButCancel_Click Cancel process
    '------------------------------------------------------------

    Private Sub ButCancel_Click(sender As Object, e As EventArgs) Handles ButCancel.Click

        DialogResult = DialogResult.Cancel
        Close()

    End Sub

    '------------------------------------------------------------
    '   frmSelPoint   PointList_IndexChanged  リスト選択処理
    '   frmSelPoint   PointList_IndexChanged  List selection process
    '------------------------------------------------------------

    Private Sub PointList_IndexChanged(sender As Object, e As EventArgs) Handles PointList.SelectedIndexChanged

        ' SelectedIndex is used directly as the m_PosData index, which holds because both come
        ' from m_ResList in the same order.
        Dim posIdx As Integer = PointList.SelectedIndex

        If posIdx < 0 Then Exit Sub

        ' The form is disabled while the view updates. Any exception from SetPosData is ignored so
        ' that the form is always enabled again.
        Me.Enabled = False

        Dim cSetView As New clsSetView
        Try
            cSetView.SetPosData(m_PosData(posIdx))
        Catch ex As Exception

        End Try

        Me.Enabled = True

    End Sub

    '------------------------------------------------------------
    '   frmSelPoint   WriteFileDlg  別名保存処理
    '   frmSelPoint   WriteFileDlg  Saving with a different name
    '------------------------------------------------------------

    Private Function WriteFileDlg(ByRef file As String) As Boolean

        ' Returns True and replaces file only when the user confirms; otherwise file keeps the
        ' caller's value.
        Dim cmd_SaveFile As New System.Windows.Forms.SaveFileDialog()

        Dim RtnFlg As Boolean = False           'リターンコード

        '現在のレコーダーファイル名を取得
        Dim Rec As frmRecorder = frmRecorder.Instance
        Dim ptxtFile As String = Rec.GetPtxtFile
        ' The dialog opens in the folder of the recorder's current PTXT file, with the caller's
        ' value as the default name.
        ptxtFile = System.IO.Path.GetDirectoryName(ptxtFile)
        'レジストリクラス
        Dim myReg As New clsLanmevelReg

        '上書きするときに警告メッセージを表示する
        cmd_SaveFile.OverwritePrompt = True
        '初期表示するファイルのフルパスを指定
        cmd_SaveFile.InitialDirectory = ptxtFile
        'デフォルトのファイル名
        cmd_SaveFile.FileName = file
        '[ファイルの種類]に表示される選択肢を指定
        Dim strPtxt As String = "PTXT"
        cmd_SaveFile.Filter = "(*." + strPtxt + ")|*." + strPtxt
        'タイトルを設定
        cmd_SaveFile.Title = "ファイル名を指定して下さい"
        'ダイアログボックスを閉じる前に現在のディレクトリを復元する
        cmd_SaveFile.RestoreDirectory = True


        If cmd_SaveFile.ShowDialog() = DialogResult.OK Then
            RtnFlg = True
            file = cmd_SaveFile.FileName
        End If

        ' The dialog is disposed on both the OK and the cancel path.
        cmd_SaveFile.Dispose()

        Return RtnFlg

    End Function

    '------------------------------------------------------------
    '   frmSelPoint   SearchPoint  検索処理
    '   frmSelPoint   SearchPoint  Search process
    '------------------------------------------------------------

    Private Function SearchPoint(index As Integer, StepList As List(Of Integer)) As Integer

        ' UBound gives the last index of m_ResStep, which is m_ResList.Count - 1.
        Dim ListCount As Integer = UBound(m_ResStep)
        Dim TeachPos As Integer = -1
        Dim i As Integer

        ' Looks forward from the interpolation point for the first teach point at or after it; the
        ' point's own negative step never matches.
        For i = index To ListCount
            If m_ResStep(i) >= 0 Then
                TeachPos = m_ResStep(i)
                Exit For
            End If
        Next

        ' Inserting at the last work line with that step places the point just before it. Example:
        ' m_ResStep {4, -2, -3, 7} with step 7 at index 5: -2 goes in at 5, 7 moves to 6, and -3
        ' then goes in at 6, so the order is kept.
        If TeachPos <> -1 Then
            TeachPos = StepList.FindLastIndex(Function(n As Integer) n = TeachPos)
            Return TeachPos
        End If

        ' With no teach point ahead, the insert goes after the last teach point before this one.
        TeachPos = -1
        For i = ListCount - 1 To 0 Step -1
            If m_ResStep(i) >= 0 Then
                TeachPos = m_ResStep(i)
                Exit For
            End If
        Next

        '同一データなし
        If TeachPos = -1 Then
            ' With no teach point anywhere, an ApplicationException is raised, and ButOK catches
            ' it.
            Throw New ApplicationException
        End If

        TeachPos = StepList.FindLastIndex(Function(n As Integer) n = TeachPos)
        ' If that teach line is the last work line, returning Count makes Insert append.
        If TeachPos = StepList.Count - 1 Then
            TeachPos += 1
            Return TeachPos
        End If

        ' Skips lines with negative steps (inserted -1 or MinValue) and returns the next teach
        ' line. Example: StepList {MinValue, 3, -1, MinValue, 8} with last teach step 3 gives
        ' index 4.
        For i = TeachPos + 1 To StepList.Count - 1
            If StepList(i) < 0 Then Continue For
            Return i
        Next

        ' When the loop ends without returning, i equals StepList.Count, so the point is appended.
        TeachPos = i
        Return TeachPos

    End Function

    '------------------------------------------------------------
    '   frmSelPoint   SetCmd コマンド設定処理
    '   frmSelPoint   SetCmd Command setting process
    '------------------------------------------------------------

    Private Sub SetCmd(stepList As List(Of Integer), ByRef list As List(Of String))

        Dim i As Integer
        Dim sCmd As String = ""

        ' Both choices use the "$IN$" prefix, the same one CreateCmd writes.
        If Radio1.Checked Then
            sCmd = "$IN$ EXMOVL"
        Else
            sCmd = "$IN$ EXMOVJ"
        End If

        ' stepList must be at least as long as list; ButOK keeps them equal by inserting into both
        ' together.
        For i = 0 To list.Count - 1
            ' Teach lines and lines without a step number keep their commands.
            If stepList(i) >= 0 OrElse stepList(i) = Integer.MinValue Then Continue For
            ChgCmd(sCmd, list(i))
        Next

    End Sub

    '------------------------------------------------------------
    '   frmSelPoint   NextPoint  次のポイントデータ取得処理
    '   frmSelPoint   NextPoint  Get next point data process 
    '------------------------------------------------------------

    Private Function NextPoint(setplist As List(Of Integer), ByRef list As List(Of String), pos As Integer) As Integer

        ' Returns the index of the first line after pos whose step is 0 or more and whose command
        ' column passes PtxtCmdChk, or -1 if there is none.
        Dim i As Integer
        Dim buff() As String
        Dim cPtxtChk As New clsPtxtChk      'Tmor2.Datファイル変換情報クラス

        '教示点のステップNo.を持つ補間点の位置を探す
        For i = pos + 1 To setplist.Count - 1
            If setplist(i) < 0 Then Continue For

            'コマンドを取り出す
            buff = Split(list(i), vbTab)
            If Not cPtxtChk.PtxtCmdChk(buff(0)) Then Continue For

            Return i
        Next

        Return -1

    End Function

    '------------------------------------------------------------
    '   frmSelPoint   CreateCmd  コマンド作成処理
    '   frmSelPoint   CreateCmd  Command creation process
    '------------------------------------------------------------

    Private Function CreateCmd(line As String) As String

        ' Keeps the first tab column, swaps its first space token for "$IN$" and joins the tokens
        ' with spaces. Example: "12 MOVJ VJ=50" followed by a tab gives "$IN$ MOVJ VJ=50". Any
        ' failure, including a line with no tab, becomes a new ApplicationException.
        Dim result As String = ""
        Dim buff() As String
        Try
            buff = Split(line, vbTab)
            If buff.Length < 2 Then
                Throw New ApplicationException
            End If
            buff = Split(Trim(buff(0)))
            buff(0) = "$IN$"
            result = Join(buff)
        Catch ex As Exception
            Throw New ApplicationException
        End Try

        Return result

    End Function

    '------------------------------------------------------------
    '   frmSelPoint   ChgCmd  コマンド書き換え処理
    '   frmSelPoint   ChgCmd  Command rewrite process
    '------------------------------------------------------------

    Private Sub ChgCmd(cmd As String, ByRef line As String)

        ' Replaces only the first tab field and writes the result back through line. A line
        ' without a tab raises ApplicationException.
        Dim buff() As String = Split(line, vbTab)

        Try
            If buff.Length < 2 Then
                Throw New ApplicationException
            End If
            buff(0) = cmd
            line = Join(buff, vbTab)
        Catch ex As Exception
            Throw New ApplicationException
        End Try

    End Sub

    '------------------------------------------------------------
    '   frmSelPoint   SetTeachExt  教示点拡張引数書き込み処理
    '   frmSelPoint   SetTeachExt  Teaching point extended argument write process 
    '------------------------------------------------------------

    Private Sub SetTeachExt(stepList As List(Of Integer), ByRef list As List(Of String))

        ' Copies fields 14-22 of each line with a step above 0 into ext, then writes those values
        ' into the following lines that have no such step.
        Dim i As Integer
        Dim j As Integer
        Dim buff() As String
        Dim limit As Boolean = False
        ' Nine slots, one each for fields 14 through 22.
        Dim ext(8) As String

        Try
            'Tmor2.Datより教示ポイントのステップNo.取り出し
            For i = 0 To list.Count - 1
                ' Until the first copy, lines with negative steps are skipped; after it, every
                ' line is processed.
                If Not limit Then
                    If stepList(i) < 0 Then Continue For
                End If

                j = 0
                ' Only a step above 0 refreshes ext. Every other line that reaches this point,
                ' including step 0, is overwritten with the last copied values.
                If stepList(i) > 0 Then
                    buff = Split(list(i), vbTab)
                    For cnt As Integer = 14 To 22
                        ext(j) = buff(cnt)
                        j += 1
                    Next
                    limit = True
                Else
                    buff = Split(list(i), vbTab)
                    j = 0
                    For cnt As Integer = 14 To 22
                        buff(cnt) = ext(j)
                        j += 1
                    Next
                    list(i) = Join(buff, vbTab)
                End If

            Next

        Catch ex As Exception
            ' Any failure, such as a line with fewer than 23 fields, is rethrown as
            ' ApplicationException.
            Throw New ApplicationException

        End Try

    End Sub

    '------------------------------------------------------------
    '   frmSelPoint   ButAllSet_Click  一括選択処理
    '   frmSelPoint   ButAllSet_Click  Bulk selection process
    '------------------------------------------------------------

    Private Sub ButAllSet_Click(sender As Object, e As EventArgs) Handles ButAllSet.Click

        Dim i As Integer

        ' Checks every item whatever its step.
        For i = 0 To PointList.Items.Count - 1
            PointList.SetItemChecked(i, True)
        Next

    End Sub

    '------------------------------------------------------------
    '   frmSelPoint   ButAllCancel_Click  一括解除処理
    '   frmSelPoint   ButAllCancel_Click  Bulk release process
    '------------------------------------------------------------

    Private Sub ButAllCancel_Click(sender As Object, e As EventArgs) Handles ButAllCancel.Click

        Dim i As Integer

        ' Unchecks every item whatever its step.
        For i = 0 To PointList.Items.Count - 1
            PointList.SetItemChecked(i, False)
        Next

    End Sub

    '------------------------------------------------------------
    '   frmSelPoint   ButTeachSet_Click  教示点一括選択処理
    '   frmSelPoint   ButTeachSet_Click  Teaching point bulk selection process
    '------------------------------------------------------------

    Private Sub ButTeachSet_Click(sender As Object, e As EventArgs) Handles ButTeachSet.Click

        Dim i As Integer
        Dim str1 As String = ""
        Dim val As Integer

        For i = 0 To PointList.Items.Count - 1
            str1 = Split(Trim(CStr(PointList.Items(i))), " ")(0)
            ' The first space-separated token must parse as an integer; items that do not are left
            ' as they are. Teach points are values of 0 or more, and interpolation points are negative.
            If Integer.TryParse(str1, val) Then
                If val >= 0 Then
                    PointList.SetItemChecked(i, True)
                End If
            End If
        Next

    End Sub

    '------------------------------------------------------------
    '   frmSelPoint   ButTeachCan_Click  教示点一括解除
    '   frmSelPoint   ButTeachCan_Click  Bulk release teaching points
    '------------------------------------------------------------

    Private Sub ButTeachCan_Click(sender As Object, e As EventArgs) Handles ButTeachCan.Click

        Dim i As Integer
        Dim str1 As String = ""
        Dim val As Integer

        ' Uses the same token parsing as ButTeachSet but unchecks items whose step is 0 or more.
        For i = 0 To PointList.Items.Count - 1
            str1 = Split(Trim(CStr(PointList.Items(i))), " ")(0)
            If Integer.TryParse(str1, val) Then
                If val >= 0 Then
                    PointList.SetItemChecked(i, False)
                End If
            End If
        Next

    End Sub

    '------------------------------------------------------------
    '   frmSelPoint   ButPointSet_Click  補間点一括選択処理
    '   frmSelPoint   ButPointSet_Click  Interpolation point batch selection process
    '------------------------------------------------------------

    Private Sub ButPointSet_Click(sender As Object, e As EventArgs) Handles ButPointSet.Click

        Dim i As Integer
        Dim str1 As String = ""
        Dim val As Integer

        ' Checks items whose first token parses to a negative number, which marks an interpolation
        ' point; items that do not parse are left as they are.
        For i = 0 To PointList.Items.Count - 1
            str1 = Split(Trim(CStr(PointList.Items(i))), " ")(0)
            If Integer.TryParse(str1, val) Then
                If val < 0 Then
                    PointList.SetItemChecked(i, True)
                End If
            End If
        Next

    End Sub

    '------------------------------------------------------------
    '   frmSelPoint   ButPointCan_Click  補間点一括解除
    '   frmSelPoint   ButPointCan_Click  Interpolation point batch release
    '------------------------------------------------------------

    Private Sub ButPointCan_Click(sender As Object, e As EventArgs) Handles ButPointCan.Click

        Dim i As Integer
        Dim str1 As String = ""
        Dim val As Integer

        ' Unchecks items whose first token parses to a negative number.
        For i = 0 To PointList.Items.Count - 1
            str1 = Split(Trim(CStr(PointList.Items(i))), " ")(0)
            If Integer.TryParse(str1, val) Then
                If val < 0 Then
                    PointList.SetItemChecked(i, False)
                End If
            End If
        Next

    End Sub

    '------------------------------------------------------------
    '   frmSelPoint   SearchNext 次のコマンドの有無を調べる
    '   frmSelPoint   SearchNext Check if next command exists
    '------------------------------------------------------------

    Private Function SearchNext(start As Integer, ResList As List(Of String), OrgList As List(Of String)) As Boolean

        Dim i As Integer
        Dim buf2() As String
        Dim stepNo As Integer
        Dim ret As Integer = 0
        Dim clsSearch As New clsSearch

        ' Returns the cached answer for later interpolation points of the same run.
        If m_searchFlg Then
            Return m_TarFlg
        End If

        ' Looks ahead from the current line for the next teach point whose work line gives a
        ' decision.
        For i = start To ResList.Count - 1

            stepNo = clsSearch.GetLineStep(ResList(i))
            ' GetLineStep reads the whole line; -1 is a read error and other negative values are
            ' interpolation points.
            If stepNo = -1 Then Continue For '読み込みエラー

            If stepNo < 0 Then Continue For '補間点

            ret = cmdSearch(stepNo, OrgList)
            ' A result of 0 moves on to the following teach point. cmdSearch's cursor has already
            ' advanced by then.
            If ret = 0 Then Continue For '変換対象行が存在しない

            m_searchFlg = True
            Select Case ret
                Case 0
                    Continue For
                Case 1
                    m_TarFlg = True     '変換 SF,MOVLをエクスを入れる
                Case -1
                    m_TarFlg = False     '変換 エクス有りは除外
            End Select
            Exit For
        Next

        ' If no teach point gives a decision, m_searchFlg stays False and the previous m_TarFlg is
        ' returned; right after Shown's reset that is False.
        Return m_TarFlg

    End Function

    '------------------------------------------------------------
    '   frmSelPoint   cmdSearch OrgListから次教示点のコマンドを取得する
    '   frmSelPoint   cmdSearch Get next teaching point command from OrgList
    '------------------------------------------------------------

    Private Function cmdSearch(stepNo As Integer, OrgList As List(Of String)) As Integer

        Dim i As Integer
        Dim buf2() As String
        Dim cPtxtChk As New clsPtxtChk
        Dim clsSearch As New clsSearch

        Dim stepNo1 As Integer
        Dim teachCmd As String = ""

        ' Resumes after m_SrcPos, so work lines are matched in order and never rescanned. Once the
        ' cursor reaches the end, later calls skip the loop and return 1.
        For i = m_SrcPos + 1 To OrgList.Count - 1
            m_SrcPos = i

            stepNo1 = clsSearch.GetLineStep(OrgList(i))
            If stepNo1 = -1 Then Continue For '読み込みエラー

            If stepNo <> stepNo1 Then Continue For

            'コマンドを取り出す
            buf2 = OrgList(i).Split(vbTab)
            ' A command that fails PtxtCmdChk gives 0, so SearchNext tries the next teach point.
            If Not cPtxtChk.PtxtCmdChk(buf2(0)) Then Return 0

            teachCmd = cPtxtChk.GetCmd
            ' MOVJ or EXMOVJ returns 1 and keeps the interpolation points; any other command that
            ' passes the check returns -1 and drops them.
            If teachCmd = "MOVJ" Or teachCmd = "EXMOVJ" Then
                Return 1
            End If
            Return -1

        Next

        ' When no work line has that step, the answer is 1, so the points are kept.
        Return 1

    End Function

    '------------------------------------------------------------
    '   frmSelPoint   ResetMarkPos 位置データのマーキング
    '   frmSelPoint   ResetMarkPos Marking position data
    '------------------------------------------------------------

    Public Sub ResetMarkPos()

        ' Redraws the markers from m_PosData, which only Shown fills.
        Dim cSetView As New clsSetView
        cSetView.MarkTeachPos(m_PosData)

    End Sub

    '------------------------------------------------------------
    '   frmSelPoint   SetSearchData 検索用データ書き込み処理
    '   frmSelPoint   SetSearchData Search data writing process
    '------------------------------------------------------------

    Private Sub SetSearchData(srcLine As String, ByRef newLine As String)

        ' Copies the twelve fields 80-91 from srcLine into newLine. If either line is shorter, the
        ' exception is ignored, copying stops at the first missing field, and the fields copied so
        ' far are kept.
        Dim cont1() As String = srcLine.Split(vbTab)
        Dim cont2() As String = newLine.Split(vbTab)

        Try
            For cnt As Integer = 80 To 91
                cont2(cnt) = cont1(cnt)
            Next
        Catch ex As Exception

        End Try

        ' newLine is rejoined even after a partial copy.
        newLine = Join(cont2, vbTab)

    End Sub

End Class
