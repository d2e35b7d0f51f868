''' <summary>
''' Loads tab-separated point records from Res or ptxt files into one shared line list, and writes
''' ptxt files by copying a header from an existing file and then appending lines. ResRead can thin
''' the records so that kept points lie more than Pitch apart along the path. For this it uses
''' m_BaseP and m_Dist as running state, which ChkRecode, ChkPitch and SetPoint all update. Set
''' Pitch before calling ResRead, and read GetList after a read, because each read clears and
''' refills the same list. SetPtxtPos separately unpacks one ptxt line into a frmRecorder.PosData by
''' fixed column positions.
''' </summary>
Public Class clsLanmevelResFile
    ''' <summary>
    ''' GetList returns this same instance, so a caller holding it sees each later read clear and
    ''' refill it.
    ''' </summary>
    Private m_ResList As New List(Of String)
    ''' <summary>
    ''' Spacing threshold in the same units as the x, y, z columns; -1 turns thinning off in
    ''' ChkPitch.
    ''' </summary>
    Private m_pitch As Integer = -1
    ''' <summary>
    ''' Last reference point (x, y, z), taken by SetPoint from columns 2 to 4 of records that
    ''' ChkRecode or ChkPitch look at.
    ''' </summary>
    Private m_BaseP(2) As Double
    ''' <summary>
    ''' Path length accumulated since the last kept record; reset to 0 whenever a record is kept.
    ''' </summary>
    Private m_Dist As Double = 0
    ''' <summary>
    ''' 座標リスト
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property GetList As List(Of String)
        Get
            Return m_ResList
        End Get
    End Property
    ''' <summary>
    ''' データ間隔
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    WriteOnly Property Pitch() As Integer
        Set(ByVal value As Integer)
            m_pitch = value
        End Set
    End Property
    ''' <summary>
    ''' Resファイル読込
    ''' </summary>
    ''' <param name="file"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ResRead(file As String) As Boolean
        Dim sR As System.IO.StreamReader = Nothing
        Dim strLine As String
        Dim strAry() As String
        Dim zcnt As Integer = 0
        Dim Ret As Integer
        Dim bRe As Boolean = True
        Dim bLoopFlag As Boolean = True
        If System.IO.File.Exists(file) = False Then
            Return False
        End If
        Try
            ' Uses StreamReader's default encoding with byte order mark detection, whereas the
            ' ptxt methods read and write Shift_JIS.
            sR = New System.IO.StreamReader(file)
        Catch ex As Exception
            Return False
        End Try
        ' The list is cleared only after the file has opened, so a failed open leaves the previous
        ' contents in place.
        m_ResList.Clear()
        Try
            While sR.Peek() >= 0
                'ファイルを1行ずつ読み込む
                strLine = sR.ReadLine()
                strAry = Split(strLine, vbTab)
                ' Lines with fewer than two tab-separated fields are ignored and do not count
                ' toward the two header lines skipped below.
                If strAry.Length < 2 Then
                Else
                    zcnt = zcnt + 1
                    If zcnt < 3 Then
                    Else
                        Ret = ChkRecode(strAry)
                        ' Records whose first field does not begin with an integer are skipped
                        ' before any pitch state is touched.
                        If Ret = -1 Then
                            Continue While
                        End If
                        ' The first data record, and any record whose leading integer is zero or
                        ' more, is always kept and restarts distance measurement from its own
                        ' point; only records with a negative leading integer can be thinned.
                        If bRe Or (Ret = 1) Then
                            SetPoint(strAry(2), strAry(3), strAry(4), m_BaseP)
                            m_ResList.Add(strLine)
                            m_Dist = 0
                            bRe = False
                        Else
                            ' Example with Pitch 10 and negative-numbered points at x = 4, 8, 12
                            ' after a kept point at 0: the sums 4 and 8 drop the first two, and 12
                            ' > 10 keeps the third and resets the sum.
                            bLoopFlag = ChkPitch(strAry)
                            If bLoopFlag Then
                                m_ResList.Add(strLine)
                            End If
                        End If
                    End If
                End If
            End While
            ' The result does not depend on whether the last record was kept; only an exception or
            ' an empty list makes ResRead return False.
            bLoopFlag = True
        Catch
            bLoopFlag = False
        Finally
            sR.Close()
        End Try
        If m_ResList.Count = 0 Then
            bLoopFlag = False
        End If
        Return bLoopFlag
    End Function
    ''' <summary>
    ''' Ptxtファイル読込
    ''' </summary>
    ''' <param name="file">ファイルネーム</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PtxtRead(file As String) As Boolean
        Dim sR As System.IO.StreamReader = Nothing
        Dim strLine As String
        Dim strAry() As String
        Dim zcnt As Integer = 0
        Dim Ret As Integer
        Dim bRe As Boolean = True
        Dim bLoopFlag As Boolean = True
        If System.IO.File.Exists(file) = False Then
            Return False
        End If
        Try
            sR = New System.IO.StreamReader(file, System.Text.Encoding.GetEncoding("Shift_JIS"))
        Catch ex As Exception
            Return False
        End Try
        m_ResList.Clear()
        Try
            While sR.Peek() >= 0
                'ファイルを1行ずつ読み込む
                strLine = sR.ReadLine()
                strAry = Split(strLine, vbTab)
                If strAry.Length < 2 Then
                Else
                    zcnt = zcnt + 1
                    If zcnt < 3 Then
                    Else
                        Ret = ChkRecode(strAry)
                        If Ret = -1 Then
                            Continue While
                        End If
                        ' Unlike ResRead, every record whose first field starts with an integer is
                        ' kept regardless of Pitch; ChkRecode still moves m_BaseP for non-negative
                        ' records.
                        m_ResList.Add(strLine)
                    End If
                End If
            End While
        Catch ex As Exception
            bLoopFlag = False
        Finally
            sR.Close()
        End Try
        If m_ResList.Count = 0 Then
            bLoopFlag = False
        End If
        Return bLoopFlag
    End Function
    ''' <summary>
    ''' Ptxtファイル書込み
    ''' </summary>
    ''' <param name="Orgfile">登録前ファイル</param>
    ''' <param name="NewFile">登録ファイル</param>
    ''' <param name="list">書き込みデータ</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PtxtWrite(Orgfile As String, NewFile As String, list As List(Of String)) As Boolean
        ' HeaderOut creates or replaces NewFile with the header first, and the writer below opens
        ' in append mode, so the list lines land after the header.
        Dim ZRet As Boolean = HeaderOut(Orgfile, NewFile)
        If ZRet = False Then
            Return ZRet
        End If
        Dim sW As System.IO.StreamWriter = Nothing
        Dim i As Integer

        Try
            sW = New System.IO.StreamWriter(NewFile, True, System.Text.Encoding.GetEncoding("Shift_JIS"))
        Catch ex As Exception
            Return False
        End Try
        Try
            For i = 0 To list.Count - 1
                sW.WriteLine(list(i))
            Next
            ZRet = True
        Catch ex As Exception
            ZRet = False
        Finally
            sW.Close()
        End Try

        Return ZRet
    End Function
    ''' <summary>
    ''' ptxtファイルの各行データを構造体にセットする
    ''' </summary>
    ''' <param name="line"></param>
    ''' <param name="pos"></param>
    ''' <remarks></remarks>
    Public Sub SetPtxtPos(ByVal line As String, ByRef pos As frmRecorder.PosData)
        Dim ii, jj, ptr As Short
        ' A late-bound Object array lets each field convert implicitly to the type of the PosData
        ' member it is assigned to.
        Dim str As Object = Split(line, vbTab)
        ' Extends the array to 201 slots so short lines never index past the end; the added
        ' trailing slots hold Nothing.
        ReDim Preserve str(200)

        '***** 位置情報初期化 *****
        pos.Initialize()

        '***** ｉｆ文名 *****
        ptr = 0
        pos.itmname = str(ptr)
        ptr = ptr + 1

        '***** ｉｆ文位置 *****
        For ii = 0 To 0
            pos.rbtpi(ii).isp = str(ptr)
            pos.rbtpi(ii).ix = str(ptr + 1)
            pos.rbtpi(ii).iy = str(ptr + 2)
            pos.rbtpi(ii).iz = str(ptr + 3)
            pos.rbtpi(ii).ia = str(ptr + 4)
            pos.rbtpi(ii).ib = str(ptr + 5)
            pos.rbtpi(ii).ic = str(ptr + 6)
            ptr = ptr + 7
            '***** ロボット1ロボット =9 ＊＊＊＊＊
            For jj = 0 To 8
                pos.robot(ii, jj) = str(ptr + jj)
            Next
            ' After For jj = 0 To 8 the loop variable is 9, so ptr moves by 9. Column layout: 0
            ' name, 1–7 isp and ix to ic, 8–16 robot, 17–22 posi, 23–37 dev, 38 jig file name,
            ' 39–44 jig position and normal, 45 tdm, 46 trch.
            ptr = ptr + jj
            For jj = 0 To 5
                pos.posi(ii, jj) = str(ptr + jj)
            Next
            ptr = ptr + jj
        Next

        '***** ＤＥＶ =15 ＊＊＊＊＊
        For ii = 0 To 14
            pos.dev(ii) = str(ptr + ii)
        Next
        ptr = ptr + ii

        '***** ジグ情報 =1
        For ii = 0 To 0
            pos.jmkfname(ii) = str(ptr)
            ptr = ptr + 1
            pos.jmkpos(ii).x = str(ptr)
            pos.jmkpos(ii).y = str(ptr + 1)
            pos.jmkpos(ii).z = str(ptr + 2)
            pos.jmknml(ii).x = str(ptr + 3)
            pos.jmknml(ii).y = str(ptr + 4)
            pos.jmknml(ii).z = str(ptr + 5)
            ptr = ptr + 6
        Next

        '***** TARGETTDM =1 ＊＊＊＊＊
        For ii = 0 To 0
            ' Empty tdm and trch fields are stored as 0 instead of being converted.
            If str(ptr) = "" Then
                pos.tdm(ii) = 0
            Else
                pos.tdm(ii) = str(ptr)
            End If
            If str(ptr + 1) = "" Then
                pos.trch(ii) = 0
            Else
                pos.trch(ii) = str(ptr + 1)
            End If
            ptr = ptr + 2
        Next


        ' Columns 47 and 48 are passed over, so the search x, y, z come from columns 49 to 51.
        ptr = ptr + 2

        For ii = 0 To 0
            '***** サーチ + WPDT *****
            For jj = 0 To 0
                If str(ptr) = "" Then
                    pos.search(ii, jj).isx = 0
                Else
                    pos.search(ii, jj).isx = str(ptr)
                End If
                If str(ptr + 1) = "" Then
                    pos.search(ii, jj).isy = 0
                Else
                    pos.search(ii, jj).isy = str(ptr + 1)
                End If
                If str(ptr + 2) = "" Then
                    pos.search(ii, jj).isz = 0
                Else
                    pos.search(ii, jj).isz = str(ptr + 2)
                End If
                ptr = ptr + 3
            Next
        Next

    End Sub
    ''' <summary>
    ''' ヘッダ書き出し
    ''' </summary>
    ''' <param name="Orgfile"></param>
    ''' <param name="Newfile"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function HeaderOut(Orgfile As String, Newfile As String) As Boolean
        Dim sR As System.IO.StreamReader = Nothing
        Dim sW As System.IO.StreamWriter = Nothing
        Dim sData As String
        Dim sData1 As String
        Dim bLoopFlag As Boolean = True
        If System.IO.File.Exists(Orgfile) = False Then
            Return False
        End If
        Try
            sR = New System.IO.StreamReader(Orgfile, System.Text.Encoding.GetEncoding("Shift_JIS"))
            ' Newfile is opened with append False, so any existing file is replaced; if this open
            ' fails, the reader that is already open is closed before returning.
            sW = New System.IO.StreamWriter(Newfile, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
        Catch ex As Exception
            If sR IsNot Nothing Then
                sR.Close()
            End If
            Return False
        End Try
        Try
            While sR.Peek() >= 0
                'ファイルを1行ずつ読み込む
                sData = sR.ReadLine()
                sData1 = Trim(sData)
                If String.IsNullOrEmpty(sData1) = True Then
                    'データがない場合は次の行を読み込む
                    Continue While
                End If
                ' Every #Axis line up to the first #Name line is copied, and the #Name line itself
                ' ends the header; with no #Name line the whole file is scanned and only its #Axis
                ' lines are copied.
                If sData.IndexOf("#Axis") = 0 Then
                    sW.WriteLine(sData)
                End If
                If sData.IndexOf("#Name") = 0 Then
                    sW.WriteLine(sData)
                    Exit While
                End If
            End While
        Catch ex As Exception
            bLoopFlag = False
        Finally
            sR.Close()
            sW.Close()
        End Try

        Return bLoopFlag
    End Function
#Region "Chk"

    ''' <summary>
    ''' データ内容チェック
    ''' </summary>
    ''' <param name="val"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ChkRecode(ByVal val() As String) As Integer
        Dim dLen As Integer = val.Length
        '20180312
        Dim a() As String = Split(Trim(val(0)), " ")
        Dim res As Integer
        If (Int32.TryParse(a(0), res) = False) Then
            Return (-1)
        End If
        ' Non-negative records also become the new base point here, and ResRead sets the same
        ' point again before keeping them.
        If res >= 0 Then
            SetPoint(val(2), val(3), val(4), m_BaseP)
            Return (1)
        Else
            Return (0)
        End If
        '20180312
    End Function
    Private Function ChkPitch(ByVal val() As String) As Boolean
        Dim point2(2) As Double
        Dim dist As Double
        If m_pitch = -1 Then
            Return True
        End If
        ' Distance is measured from the previous record's point, because the base moves on every
        ' record, so m_Dist sums the path length rather than the straight gap to the last kept
        ' point.
        SetPoint(val(2), val(3), val(4), point2)
        dist = GetDist(m_BaseP, point2)
        m_Dist = m_Dist + dist
        SetPoint(val(2), val(3), val(4), m_BaseP)
        ' A record is kept only when the accumulated length is strictly greater than the pitch; a
        ' length exactly equal to it is still dropped.
        If m_Dist <= m_pitch Then
            Return False
        End If
        m_Dist = 0
        Return True
    End Function
    ''' <summary>
    ''' All three values must parse under the current culture before any is written, so a single
    ''' unparsable coordinate leaves the whole point unchanged.
    ''' </summary>
    Private Sub SetPoint(ByVal x As String, ByVal y As String, ByVal z As String, ByRef point() As Double)
        Dim s_x As Double
        If Double.TryParse(x, s_x) = False Then
            Exit Sub
        End If
        Dim s_y As Double
        If Double.TryParse(y, s_y) = False Then
            Exit Sub
        End If
        Dim s_z As Double
        If Double.TryParse(z, s_z) = False Then
            Exit Sub
        End If
        point(0) = s_x
        point(1) = s_y
        point(2) = s_z
    End Sub
    Public Function GetDist(ByVal dD1() As Double, ByVal dD2() As Double) As Double

        Dim a As Double = dD2(0) - dD1(0)
        Dim b As Double = dD2(1) - dD1(1)
        Dim c As Double = dD2(2) - dD1(2)
        Dim Dist As Double
        ' Euclidean distance; for example, (0,0,0) to (3,4,0) gives 5.
        Dist = Math.Sqrt((a ^ 2) + (b ^ 2) + (c ^ 2))

        Return Dist
    End Function
#End Region

End Class
