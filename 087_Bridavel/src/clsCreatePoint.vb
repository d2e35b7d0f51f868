''' <summary>
''' Fills gaps in a tab-separated teach-point list by deriving a new point for each source step that
''' has none yet. CreatePoint walks the source lines and asks BaseSearch to pick a neighbouring
''' taught point as the base. PosDataStr then turns the result into a line that CreatePoint inserts
''' into JsonList. BaseSearch leaves its output in the shared fields m_InsPos, m_Diff and m_NewPos,
''' so it must run before PosDataStr for every inserted point. The new pose is the base's taught
''' pose shifted by how far the target lies from the base in the source data; BaseJude chooses
''' between two candidate bases and DiffCmp computes the shift.
''' </summary>
Public Class clsCreatePoint
    ''' <summary>
    ''' Created fresh by each CreatePoint call and shared with BaseSearch; every insert index is
    ''' passed to it through SetSrhChg.
    ''' </summary>
    Private m_clsSrh As clsSearch                           '検索クラス
    ''' <summary>
    ''' Starts as the base's line in JsonList, is shifted by m_Diff in BaseSearch, and is serialized
    ''' by PosDataStr.
    ''' </summary>
    Private m_NewPos As frmRecorder.PosData                 '挿入教示点情報
    ''' <summary>
    ''' JsonList index for the next insert, -1 until BaseSearch first sets it; it is one past the
    ''' base when the base precedes the target, and the base's own index when the base follows it.
    ''' </summary>
    Private m_InsPos As Integer = -1                        '教示点挿入位置
    ''' <summary>
    ''' Target minus base per axis, filled by DiffCmp from source-side poses and added to the base's
    ''' taught pose in BaseSearch.
    ''' </summary>
    Private m_Diff As DiffData                              '比較教示点差分

    '距離比較データ
    Structure DiffData
        Dim oA As Double        'A軸
        Dim oB As Double        'B軸
        Dim oC As Double        'C軸
        Dim x As Double         'X軸
        Dim y As Double         'Y軸
        Dim z As Double         'Z軸
        Dim u As Double         'u軸
        Dim v As Double         'v軸
    End Structure

    ''' <summary>
    ''' 教示点自動生成
    ''' </summary>
    ''' <param name="SrcList"></param>
    ''' <param name="JsonList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreatePoint(ByVal SrcList As List(Of String), _
                                ByRef JsonList As List(Of String)) As Boolean

        Dim ret As Boolean = True   '関数戻り値
        Dim strPos As String = ""   'データ文字列ラインデータ
        Dim lineNo As Integer

        m_clsSrh = New clsSearch

        '設定教示点チェック
        ret = m_clsSrh.ChkTeachJson(SrcList, JsonList)
        ' When ChkTeachJson returns True, nothing is generated and no question is asked; every
        ' exit of this function returns True, so the result never tells whether points were added.
        If ret = True Then
            Return ret
        End If

        '教示点生成処理の確認
        Dim result As DialogResult = MessageBox.Show("教示点を自動生成しますか？", _
                                                     "確認", _
                                                     MessageBoxButtons.YesNo, _
                                                     MessageBoxIcon.Question, _
                                                     MessageBoxDefaultButton.Button1)
        If result = Windows.Forms.DialogResult.No Then
            Return True
        End If

        Cursor.Current = Cursors.WaitCursor

        Dim Tpos() As String                            '座標データ
        Dim ptxtchk As clsPtxtChk                       'Ptxt行チェック
        Dim cutCmd As Boolean = False

        ptxtchk = New clsPtxtChk

        '教示点を全検索する
        For i As Integer = 0 To SrcList.Count - 1

            ' Only the first tab field decides, through PtxtCmdChk, whether a line may get a
            ' point; lines without a step number (-1) are skipped as well.
            Tpos = SrcList.Item(i).Split(vbTab)
            cutCmd = ptxtchk.PtxtCmdChk(Tpos(0))
            If (cutCmd = False) Then
                Continue For
            End If
            lineNo = m_clsSrh.GetLineStep(SrcList.Item(i))
            If lineNo = -1 Then
                Continue For
            End If

            ' A False from BaseSearch (no gap at this step, or no neighbour to copy from) skips
            ' the step before m_InsPos is touched, so nothing is inserted.
            ret = BaseSearch(lineNo, SrcList, JsonList)
            If ret = False Then
                Continue For
            End If

            'json挿入文字生成
            strPos = PosDataStr()

            ' m_InsPos and m_NewPos come from the BaseSearch call above, so this insert and
            ' PosDataStr must stay after it; the loop stops early once ChknonPoint returns True.
            JsonList.Insert(m_InsPos, strPos)
            m_clsSrh.SetSrhChg(m_InsPos)
            ret = m_clsSrh.ChknonPoint()
            If ret = True Then
                Exit For
            End If

        Next

        Return True
    End Function

    ''' <summary>
    ''' 基準座標検索
    ''' </summary>
    ''' <param name="stepNo"></param>
    ''' <param name="SrcList">変換ソースリスト</param>
    ''' <param name="JsonList">変換先リスト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function BaseSearch(ByVal stepNo As Integer, _
                                       ByVal SrcList As List(Of String), _
                                       ByRef JsonList As List(Of String)) As Boolean

        Dim ret As Integer                  '関数戻り値
        Dim pre As Integer                  '前教示点位置
        Dim nxt As Integer                  '後教示点位置
        Dim srcPos As New frmRecorder.PosData            '対象教示点座標
        Dim pos1 As New frmRecorder.PosData              '比較教示点座標１
        Dim pos2 As New frmRecorder.PosData              '比較教示点座標２
        Dim preLno As Integer = -1          '前教示点位置
        Dim nxtLno As Integer = -1          '後教示点位置
        Dim preSrc As Integer = -1
        Dim nxtSrc As Integer = -1
        Dim addFlg As Integer = -1          '0=前座標に追加 1=後座標に追加 2=比較
        Dim resFile As New clsLanmevelResFile  'mujinリソースファイル変換用
        Dim BaseCalc As Boolean             '比較実施フラグ
        Dim setPos As Integer = -1          '設定座標位置

        '前後の教示点をサーチ
        ret = m_clsSrh.nonTeach(stepNo, pre, nxt)
        ' A result below 1 from nonTeach ends the search with False; otherwise pre and nxt are
        ' JsonList indexes of the neighbouring taught points, -1 where absent.
        If ret < 1 Then
            Return False
        End If

        ' The neighbour's step number is mapped back to its line in SrcList, so that target and
        ' base are compared in the same source data.
        If pre <> -1 Then
            '前教示点あり
            preLno = m_clsSrh.GetLineStep(JsonList(pre))
            preSrc = m_clsSrh.StepSearch(preLno, SrcList)
        End If
        If nxt <> -1 Then
            '後教示点あり
            nxtLno = m_clsSrh.GetLineStep(JsonList(nxt))
            nxtSrc = m_clsSrh.StepSearch(nxtLno, SrcList)
        End If

        ' Previous only: the previous point is the base and the new line goes right after it
        ' (BaseCalc True); next only: the next point is the base and the new line takes its index,
        ' pushing it down (BaseCalc False).
        If pre <> -1 And nxt = -1 Then
            '前教示点あり、後教示点なし
            resFile.SetPtxtPos(SrcList(preSrc), pos1)
            addFlg = 0
            BaseCalc = True
            setPos = pre
        End If

        If pre = -1 And nxt <> -1 Then
            '後教示点あり、前教示点なし
            resFile.SetPtxtPos(SrcList(nxtSrc), pos1)
            addFlg = 1
            BaseCalc = False
            setPos = nxt
        End If

        If pre <> -1 And nxt <> -1 Then
            '前後教示点あり
            addFlg = 2
        End If

        ' addFlg stays -1 only when both neighbours are missing.
        If addFlg = -1 Then
            Return False
        End If

        '対象座標データ取得
        Dim srcData As Integer = m_clsSrh.StepSearch(stepNo, SrcList)
        resFile.SetPtxtPos(SrcList(srcData), srcPos)

        '処理別に座標を取得
        If addFlg = 2 Then
            resFile.SetPtxtPos(SrcList(preSrc), pos1)
            resFile.SetPtxtPos(SrcList(nxtSrc), pos2)

            ' With both neighbours, BaseJude picks the nearer one; when the next point wins, pos1
            ' is overwritten with pos2 so that DiffCmp below always measures against the chosen
            ' base.
            BaseCalc = BaseJude(srcPos, pos1, pos2)
            If BaseCalc = True Then
                setPos = pre
            Else
                pos1 = pos2
                setPos = nxt
            End If
        End If


        ' Example: with the base at JsonList index 4, a previous base gives an insert at 5 and a
        ' next base gives an insert at 4.
        If BaseCalc = True Then
            m_InsPos = setPos + 1
        Else
            m_InsPos = setPos
        End If

        '距離を比較する
        DiffCmp(srcPos, pos1)

        '座標を設定する
        resFile.SetPtxtPos(JsonList(setPos), m_NewPos)
        ' m_NewPos is read from the base's taught JSON line, not its source line, and then takes
        ' the target's step number as its name.
        m_NewPos.itmname = stepNo.ToString

        '座標計算
        m_NewPos.rbtpi(0).ia = m_NewPos.rbtpi(0).ia + m_Diff.oA
        m_NewPos.rbtpi(0).ib = m_NewPos.rbtpi(0).ib + m_Diff.oB
        m_NewPos.rbtpi(0).ic = m_NewPos.rbtpi(0).ic + m_Diff.oC
        m_NewPos.rbtpi(0).ix = m_NewPos.rbtpi(0).ix + m_Diff.x
        m_NewPos.rbtpi(0).iy = m_NewPos.rbtpi(0).iy + m_Diff.y
        m_NewPos.rbtpi(0).iz = m_NewPos.rbtpi(0).iz + m_Diff.z

        m_NewPos.posi(0, 0) = m_NewPos.posi(0, 0) + m_Diff.u
        m_NewPos.posi(0, 1) = m_NewPos.posi(0, 1) + m_Diff.v

        Return True
    End Function

    ''' <summary>
    ''' 教示点距離判定
    ''' </summary>
    ''' <param name="srcPos">デフォルト教示元</param>
    ''' <param name="pos1">判定元1</param>
    ''' <param name="pos2">判定元2</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function BaseJude(ByVal srcPos As frmRecorder.PosData, _
                              ByVal pos1 As frmRecorder.PosData, _
                              ByVal pos2 As frmRecorder.PosData) As Boolean

        Dim resFile As New clsLanmevelResFile      'ロボット情報ファイルクラス
        Dim src(2) As Double                    '対象教示点
        Dim w(2) As Double                      '教示点(work)
        Dim p1 As Double                        '比較結果1
        Dim p2 As Double                        '比較結果2

        ' A point's position is its first-robot ix, iy, iz plus robot(0,6..8); DiffCmp forms the
        ' same sums, so the choice and the offset measure alike.
        src(0) = srcPos.rbtpi(0).ix + srcPos.robot(0, 6)
        src(1) = srcPos.rbtpi(0).iy + srcPos.robot(0, 7)
        src(2) = srcPos.rbtpi(0).iz + srcPos.robot(0, 8)
        w(0) = pos1.rbtpi(0).ix + pos1.robot(0, 6)
        w(1) = pos1.rbtpi(0).iy + pos1.robot(0, 7)
        w(2) = pos1.rbtpi(0).iz + pos1.robot(0, 8)
        p1 = resFile.GetDist(src, w)

        w(0) = pos2.rbtpi(0).ix + pos2.robot(0, 6)
        w(1) = pos2.rbtpi(0).iy + pos2.robot(0, 7)
        w(2) = pos2.rbtpi(0).iz + pos2.robot(0, 8)
        p2 = resFile.GetDist(src, w)

        Dim ret As Boolean = True

        ' pos1 wins ties: only a strictly smaller value for pos2 returns False, so equal values
        ' for p1 and p2 keep the previous point.
        If p2 < p1 Then
            ret = False
        End If

        Return ret
    End Function

    '距離を比較する
    Private Sub DiffCmp(ByVal srcPos As frmRecorder.PosData, _
                        ByVal basePos As frmRecorder.PosData)

        Dim src(2) As Double            '対象教示点
        Dim sBase(2) As Double          '教示点(work)

        ' The x, y and z differences use the summed values, but BaseSearch adds them to ix, iy and
        ' iz alone, so the base's robot(0,6..8) values carry over unchanged.
        src(0) = srcPos.rbtpi(0).ix + srcPos.robot(0, 6)
        src(1) = srcPos.rbtpi(0).iy + srcPos.robot(0, 7)
        src(2) = srcPos.rbtpi(0).iz + srcPos.robot(0, 8)

        sBase(0) = basePos.rbtpi(0).ix + basePos.robot(0, 6)
        sBase(1) = basePos.rbtpi(0).iy + basePos.robot(0, 7)
        sBase(2) = basePos.rbtpi(0).iz + basePos.robot(0, 8)

        ' Angles and the two posi values are plain first-row differences, with no offsets summed
        ' in.
        m_Diff.oA = srcPos.rbtpi(0).ia - basePos.rbtpi(0).ia
        m_Diff.oB = srcPos.rbtpi(0).ib - basePos.rbtpi(0).ib
        m_Diff.oC = srcPos.rbtpi(0).ic - basePos.rbtpi(0).ic
        m_Diff.x = src(0) - sBase(0)
        m_Diff.y = src(1) - sBase(1)
        m_Diff.z = src(2) - sBase(2)

        m_Diff.u = srcPos.posi(0, 0) - basePos.posi(0, 0)
        m_Diff.v = srcPos.posi(0, 1) - basePos.posi(0, 1)
    End Sub

    '教示点更新分文字列作成
    Private Function PosDataStr() As String
        Dim i As Integer
        Dim j As Integer
        Dim strdata As String

        ' The line holds 92 tab-separated fields: itmname; two robot blocks of 22 (isp, x, y, z,
        ' a, b, c, nine robot and six posi values); 15 dev; two jig blocks of 7; two tool pairs;
        ' two empty fields; and two search blocks of 6.
        With m_NewPos

            strdata = .itmname

            '現在ロボット座標情報
            For i = 0 To 1
                strdata = strdata + vbTab
                strdata = strdata + CStr(.rbtpi(i).isp) + vbTab
                strdata = strdata + CStr(.rbtpi(i).ix) + vbTab
                strdata = strdata + CStr(.rbtpi(i).iy) + vbTab
                strdata = strdata + CStr(.rbtpi(i).iz) + vbTab
                strdata = strdata + CStr(.rbtpi(i).ia) + vbTab
                strdata = strdata + CStr(.rbtpi(i).ib) + vbTab
                strdata = strdata + CStr(.rbtpi(i).ic)
                For j = 0 To 8
                    strdata = strdata + vbTab + CStr(.robot(i, j))
                Next j
                For j = 0 To 5
                    strdata = strdata + vbTab + CStr(.posi(i, j))
                Next j
            Next i

            '現在偏差
            For i = 0 To 14
                strdata = strdata + vbTab
                strdata = strdata + CStr(.dev(i))
            Next i

            'ジグ
            For i = 0 To 1
                strdata = strdata + vbTab
                strdata = strdata + .jmkfname(i) + vbTab
                strdata = strdata + CStr(.jmkpos(i).X) + vbTab
                strdata = strdata + CStr(.jmkpos(i).Y) + vbTab
                strdata = strdata + CStr(.jmkpos(i).Z) + vbTab
                strdata = strdata + CStr(.jmknml(i).X) + vbTab
                strdata = strdata + CStr(.jmknml(i).Y) + vbTab
                strdata = strdata + CStr(.jmknml(i).Z)
            Next i

            '使用ツール番号・工具長補正
            For i = 0 To 1
                strdata = strdata + vbTab
                strdata = strdata + CStr(.tdm(i)) + vbTab
                strdata = strdata + CStr(.trch(i))
            Next i
            ' Together with the tab that the next loop adds, this leaves three tabs, and so two
            ' empty columns, between the tool data and the search data.
            strdata = strdata + vbTab + vbTab

            'タッチセンサーデータ(サーチデータ)
            For i = 0 To 1
                strdata = strdata + vbTab
                strdata = strdata + CStr(.search(i, 0).isx) + vbTab
                strdata = strdata + CStr(.search(i, 0).isy) + vbTab
                strdata = strdata + CStr(.search(i, 0).isz)
                strdata = strdata + vbTab
                strdata = strdata + CStr(.search(i, 1).isx) + vbTab
                strdata = strdata + CStr(.search(i, 1).isy) + vbTab
                strdata = strdata + CStr(.search(i, 1).isz)
            Next i

        End With

        Return strdata
    End Function

End Class
