' Builds the 3D scene for this form from two comma-separated geometry files, read as Shift_JIS
' text one line at a time, the robot file first and then the work file. The first field of each
' line selects a record type. A '0' record opens a new part: it creates a DirectX frame under its
' mount parent, or shares the parent's frame, and fills a PartsInfo entry. The mesh, index,
' colour, matrix, collision, job-position and weld-line records that follow add data to that
' current part. Vertices collect in form-level buffers and are flushed by createMeshOnFrame when
' the part, the colour or mode state, or a vertex limit changes. After both files the parts are
' copied to g_PartsInfo and the axis, coil, mark and layer state is set up; the function returns
' True only if at least one part was read and nothing threw.
Option Compare Text

Imports Microsoft.DirectX

Partial Friend Class frmView
    Inherits System.Windows.Forms.Form

    '-------------------------------------------------------------------------------
    '　初期値設定
    '   Returns   - True:成功, False:失敗
    '-------------------------------------------------------------------------------
    Private Function initGeometry(ByVal RobotPath As String, ByVal WorkPath As String) As Boolean
        ' Used only for timing: the elapsed load time goes to the console when the method ends, on
        ' success or failure.
        Dim sw As New Stopwatch
        sw.Start()

        ' kbn is the pass number that picks the file, 0 for RobotPath and 1 for WorkPath. sh
        ' counts torch slots inside the current control group and goes back to 0 whenever a root
        ' part (mount 0) starts.
        Dim kbn, sh As Short
        Dim ReStr As String = ""
        Dim FILE_PATH As String = ""
        ' ctrl is the zero-based control group of the part being read. It carries over from part
        ' to part, is reset to 0 at each mount-0 part and is replaced by field 12 when that field
        ' is positive. It indexes the sensor, TCP, cable and base-frame tables.
        Dim ctrl As Short

        Dim i, j, L As Integer
        Dim strData As String = ""
        Dim S As IO.StreamReader = Nothing
        Dim lineData() As String = {""}
        Dim Pos As Vector3
        Dim v As Integer
        Dim vtx() As Vector3 = Nothing
        Dim ID() As Integer = Nothing
        ' ID_S is the integer copy of the current '20' or '30' line. Element 0 holds the record
        ' code itself, which is why the block copy further down starts four bytes in.
        Dim ID_S(0) As Integer

        ' maxIndex is the upper bound of the index buffers ID and m_IDWork. Both arrays grow
        ' together when an index run goes past it, and they keep the larger size for the rest of
        ' the load.
        Dim maxIndex As Integer = 2048

        ReDim ID(maxIndex)
        ReDim m_IDWork(maxIndex)

        ' IDsize is the highest usable index of vtx, not its length. Vertex records compare their
        ' last vertex index against it before writing.
        Dim IDsize As Integer = 2048
        ReDim vtx(IDsize)

        Dim c As Integer
        Dim Lcnt As Integer
        Dim sBuff As String = ""
        ' lRGBA holds the four ARGB colours of the mesh now being collected and starts at fixed
        ' defaults. lCREO receives the colours of each '50' record; any difference between the two
        ' flushes the pending mesh before lRGBA is replaced.
        Dim lRGBA(3) As Long
        Dim lCREO(3) As Long
        Dim smplfy, cAlpha As Single
        ' mesh is the flag passed when frames are created: True in the robot pass, False in the
        ' work pass. mlclsn records whether the current part has produced any collision line. The
        ' Old/New pairs hold the mesh and collision-mode state of the pending mesh and of the
        ' latest '50' record.
        Dim mesh, mlclsn As Boolean
        Dim meshOld, mlClsnOld As Boolean
        Dim meshNew, mlclsnNew As Boolean
        Dim warnShape As Boolean
        ' k is the index of the current part in pAry and m_MyFrame. It keeps counting across both
        ' files, so work parts follow robot parts. mountFrame(d) holds the index of the latest
        ' part seen at mount depth d and supplies the parent for the next deeper part.
        Dim k As Integer
        Dim mountFrame() As Short = Nothing
        Dim pAry As mdlGlobal.PartsInfo() = Nothing
        Dim pRA As mdlGlobal.RobotAttribute
        Dim clsn As Integer
        ' mtx is applied to every coordinate of the current part. It is reset to identity at each
        ' part and each parts-head marker, and '55' records extend it. mtxv keeps the previous
        ' part's mtx when a part starts, is overwritten by '55' records, and at the end receives
        ' the inverse base-frame matrix.
        Dim mtx, mtxv As Matrix
        Dim det As Single
        Dim strHead As String
        Dim nHead As Short
        Dim markStr As String
        Dim markNo As Short
        Dim jobPos As JobPosInfo
        ' iJob numbers weld lines and starts at -1, so the first '90' line with geometry, or the
        ' first '80' row, gets job 0. iTGreen numbers the points within a part for '80'-'82' rows
        ' and restarts at 0 with every part.
        Dim iJob As Integer = -1
        Dim iTGreen As Integer = 0

        ' Meshの追加先情報を初期化する
        If g_MeshList IsNot Nothing Then
            ' Meshes from any earlier load are disposed and removed from the front of the list,
            ' one at a time, until the list is empty, so the scene is rebuilt from scratch. Null
            ' entries are simply removed.
            While g_MeshList.Count <> 0
                If g_MeshList(0) IsNot Nothing Then
                    g_MeshList(0).Dispose()
                    g_MeshList(0) = Nothing
                End If
                g_MeshList.RemoveAt(0)
            End While
        End If


        ' Both display flags are cleared here. Near the end, each is set to &HFF for a control
        ' group that owns a robot or positioner axis.
        g_DispRobotEnable(0) = 0
        g_DispRobotEnable(1) = 0        'ユーザー補助軸表示なしで初期化

        Try

            '通番初期化　g_PartsInfo(k).partsの値を入れる

            k = -1                          'g_PartsInfo(k)の添字
            ' Starts at -1 because each collision segment increments it before use, so the first
            ' segment lands in m_Collision(0).
            clsn = -1                       'g_Collision(n)の添字
            '----------color--------------
            lRGBA(0) = CLng("&HFF333333")
            lRGBA(1) = CLng("&HFFCCCCCC")
            lRGBA(2) = CLng("&HFF000000")
            lRGBA(3) = CLng("&HFF000000")

            ' mtx is not reset between the two files. The first '0' record of the work file resets
            ' it, and so does a parts-head marker.
            mtx = Matrix.Identity
            strHead = "'###PartsHead###"
            nHead = Len(strHead)
            ' The same parser runs twice: on the robot file, then on the work file. The part
            ' counter k, pAry and m_MyFrame carry over between passes, while the group counter c
            ' and the line counter Lcnt restart for each file.
            For kbn = 0 To 1
                Select Case kbn
                    Case 0  'ROBOT
                        FILE_PATH = RobotPath
                        ReStr = "ROBOT"
                        mesh = True         'メッシュの追加
                    Case 1  'WORK
                        FILE_PATH = WorkPath
                        ReStr = "WORK"
                        mesh = False        'メッシュの追加
                End Select

                ' A missing file becomes an empty path. The pass then reads nothing but still
                ' records the empty path in m_DispFilePath.
                If IO.File.Exists(FILE_PATH) = False Then
                    FILE_PATH = ""
                End If
                sh = 0

                '基点フレームを作る
                If kbn = 0 Then
                    ' Before any robot part exists, both base frames point at the scene and get
                    ' axis markers. An axis-1 part later replaces the frame of its own control
                    ' group.
                    For j = 0 To 1
                        m_RobotBaseFrame(j) = m_Scene
                        createXYZAxis(CShort(j))
                    Next j
                End If

                m_DispFilePath(kbn) = FILE_PATH

                Lcnt = 0
                c = 0
                If String.IsNullOrEmpty(FILE_PATH) = False Then

                    ' The reader stays open for the whole pass. It is closed after the loop on
                    ' success, or disposed after the Try if an exception ends the load.
                    S = New IO.StreamReader(FILE_PATH, System.Text.Encoding.GetEncoding("Shift_JIS"))

                    Do While S.Peek <> -1
                        ' Lcnt counts every physical line, comments included, so the error message
                        ' names the actual line of the file that failed.
                        Lcnt = Lcnt + 1
                        strData = S.ReadLine
                        ' The parts-head marker is compared ordinally, so that test is
                        ' case-sensitive despite Option Compare Text. Other apostrophe lines go to
                        ' the attribute and laser-sensor handlers with the current ctrl and sh. L
                        ' is set to 0 so the record Select below is skipped.
                        If Microsoft.VisualBasic.Left(strData, 1) = "'" Then        'コメントの場合
                            If strData.StartsWith(strHead, StringComparison.Ordinal) Then
                                mtx = Matrix.Identity
                            Else
                                setRobotAttribute(ctrl, sh, strData)
                                setLaserSensorTool(ctrl, strData)
                            End If
                            L = 0
                        Else
                            ' L is the upper bound of the split line. Only lines with at least
                            ' three fields (L > 1) reach the record Select.
                            lineData = Split(strData, ",")      '','で区切る
                            L = UBound(lineData)
                            ' Index records are parsed into integers here, before the Select. A
                            ' non-integer field in a '20' or '30' line therefore throws, and that
                            ' aborts the whole load.
                            If lineData(0).Equals("20") Or lineData(0).Equals("30") Then
                                ID_S = Array.ConvertAll(Of String, Integer)(lineData, AddressOf Integer.Parse)
                            End If
                        End If

                        If L > 1 Then

                            Select Case lineData(0)

                                Case "90"

                                    System.Console.WriteLine("Creoﾃﾞｰﾀ溶接線")

                                    '＊軌跡記録は読まない
                                    If warnShape = False Then

                                        ' A '90' record describes a weld line as a series of
                                        ' 12-field shape slots. Slot n has its shape letter at
                                        ' field 33 + 12n, followed by coordinate triples. This
                                        ' first pass only counts straight ('S') and arc ('C')
                                        ' slots; any other non-empty letter is logged and ignored.
                                        Dim sphereSCount As Integer = 0
                                        Dim sphereCCount As Integer = 0
                                        Dim getCreoCount As Integer = 0
                                        Dim getCreoCoCount As Integer = 0
                                        ' pointMaxNum is the number of shape slots for a line of
                                        ' this length, as returned by CCreoData.GetLineShapeMax.
                                        Dim pointMaxNum As Integer = CCreoData.GetLineShapeMax(lineData.Length)
                                        Dim creoPoints() As Vector3 = Nothing
                                        Dim creoPoints2() As Vector3 = Nothing
                                        For sNum As Integer = 0 To pointMaxNum - 1
                                            Dim aryNum As Integer = 33 + (12 * sNum)
                                            If lineData(aryNum) = "S" Then
                                                sphereSCount += 1
                                            ElseIf lineData(aryNum) = "C" Then
                                                sphereCCount += 1
                                            ElseIf lineData(aryNum) <> "" Then
                                                System.Console.WriteLine("Creoﾃﾞｰﾀ溶接線　WeldId:" & lineData(1) & " 直線、円弧以外　SHAPE_" & sNum & " (" & lineData(aryNum) & ")")
                                            End If
                                        Next

                                        '-------------------------------------------
                                        '＊直線(S)の場合はスケッチポイント作成
                                        '-------------------------------------------
                                        If sphereSCount > 0 Then
                                            ' Each straight slot contributes exactly two points,
                                            ' so creoPoints is sized to twice the number of
                                            ' straight slots.
                                            Dim sCreoMaxCnt As Integer = sphereSCount * 2
                                            ReDim Preserve creoPoints(sCreoMaxCnt - 1)
                                            For sNum As Integer = 0 To pointMaxNum - 1
                                                Dim aryNum As Integer = 33 + (12 * sNum)
                                                If lineData(aryNum) = "S" Then

                                                    System.Console.WriteLine("Creoﾃﾞｰﾀ溶接線　WeldId:" & lineData(1) & " SHAPE_" & sNum & "直線(S)")

                                                    v = 1
                                                    For i = 0 To v
                                                        ' Point ary = 2 × (straight slots already read) + i.
                                                        ' The start point comes from fields aryNum+1..+3 and
                                                        ' the end point from aryNum+4..+6. For slot 1,
                                                        ' aryNum is 45, so the points come from fields 46-48
                                                        ' and 49-51.
                                                        Dim ary As Integer = (getCreoCount * 2) + i
                                                        Dim ary2 As Integer = (aryNum + 1) + (i * 3)
                                                        'ｽｹｯﾁﾎﾟｲﾝﾄの座標測定
                                                        creoPoints(ary).X = Single.Parse(lineData(ary2))
                                                        creoPoints(ary).Y = Single.Parse(lineData(ary2 + 1))
                                                        creoPoints(ary).Z = Single.Parse(lineData(ary2 + 2))
                                                        ' As with every coordinate in this parser, the point
                                                        ' is scaled by 1/1000 and then moved by the current
                                                        ' part transform mtx.
                                                        creoPoints(ary) = Vector3.Scale(creoPoints(ary), 0.001)
                                                        creoPoints(ary) = Vector3.TransformCoordinate(creoPoints(ary), mtx)
                                                    Next i
                                                    getCreoCount += 1
                                                End If
                                            Next sNum

                                            '-------------------------------------------
                                            '＊直線頂点間隔の作成
                                            '-------------------------------------------
                                            If getCreoCount > 0 Then
                                                ' Straight points sit in pairs (0,1), (2,3) and so
                                                ' on. Arc points are appended only later, so at this
                                                ' stage the Step 2 loop sees whole pairs of straight
                                                ' points only.
                                                Dim shapeMaxCnt As Integer = 1
                                                Dim shapeCnt As Integer = 0
                                                For sNum As Integer = 0 To ((UBound(creoPoints) - 1)) Step 2
                                                    ' A failure on one pair is logged and the loop moves
                                                    ' to the next pair, so one bad segment loses only
                                                    ' its own sample points.
                                                    Try

                                                        '-- Creoのスケッチ座標　（２点）＊点１＝でｶｯｺを構成している
                                                        Dim calcVec As Vector3 = creoPoints(sNum + 1) - creoPoints(sNum)
                                                        Dim abs As Vector3
                                                        abs.X = Math.Abs(calcVec.X)
                                                        abs.Y = Math.Abs(calcVec.Y)
                                                        abs.Z = Math.Abs(calcVec.Z)

                                                        Dim pitch As Single

                                                        ' Spacing is measured along the segment's dominant
                                                        ' axis. pitch first becomes |c| (c × c / |c|), then
                                                        ' CreoSpherePitch / |c|, a fraction of the segment.
                                                        ' Example: segment (0.1, 0.03, 0) with pitch 0.02
                                                        ' gives count Fix(0.1 / 0.02) = 5 and fraction 0.2.
                                                        ' The samples then sit at 0.2, 0.4, 0.6, 0.8 and 1.0
                                                        ' of the segment; the last one is the end point, and
                                                        ' the start point is not added.
                                                        If (abs.X >= abs.Y) AndAlso (abs.X >= abs.Z) Then
                                                            shapeMaxCnt = CInt(Fix(abs.X / CWeldSetup.Instance.CreoSpherePitch))
                                                            pitch = (calcVec.X * (calcVec.X / abs.X))
                                                        ElseIf (abs.Y > abs.X) AndAlso (abs.Y >= abs.Z) Then
                                                            shapeMaxCnt = CInt(Fix(abs.Y / CWeldSetup.Instance.CreoSpherePitch))
                                                            pitch = (calcVec.Y * (calcVec.Y / abs.Y))
                                                        ElseIf (abs.Z > abs.X) AndAlso (abs.Z > abs.Y) Then
                                                            shapeMaxCnt = CInt(Fix(abs.Z / CWeldSetup.Instance.CreoSpherePitch))
                                                            pitch = (calcVec.Z * (calcVec.Z / abs.Z))
                                                        End If

                                                        pitch = CWeldSetup.Instance.CreoSpherePitch / (pitch)


                                                        ' A segment shorter than one pitch along its
                                                        ' dominant axis, including a zero-length one, yields
                                                        ' a count of 0 and adds no sample points.
                                                        If shapeMaxCnt > 0 Then

                                                            '-- Nullなら配列を作成
                                                            If (creoPoints2 Is Nothing) Then
                                                                ' creoPoints2 grows by exactly the new sample count.
                                                                ' From Nothing it gets count elements; otherwise its
                                                                ' upper bound rises by count. shapeCnt keeps the
                                                                ' next free slot across pairs.
                                                                ReDim Preserve creoPoints2(shapeMaxCnt - 1)
                                                            Else
                                                                ReDim Preserve creoPoints2(UBound(creoPoints2) + shapeMaxCnt)
                                                            End If

                                                            For shapeNum As Integer = 1 To shapeMaxCnt
                                                                ' Sample n lies at start + calcVec × (fraction × n),
                                                                ' so samples are one pitch apart along the dominant
                                                                ' axis.
                                                                Dim shapePos As Vector3 = creoPoints(sNum) + ((calcVec * pitch) * shapeNum)


                                                                creoPoints2(shapeCnt) = shapePos
                                                                shapeCnt += 1
                                                            Next
                                                        End If
                                                    Catch ex As Exception
                                                        System.Console.WriteLine(ex.Message + vbCrLf + ex.StackTrace)
                                                    End Try
                                                Next
                                            End If
                                        End If

                                        '-------------------------------------------
                                        '＊円弧(C)の場合
                                        '-------------------------------------------
                                        If sphereCCount > 0 Then

                                            ' Each arc slot appends three points to creoPoints,
                                            ' after any straight points. Fields aryNum+1..+3 and
                                            ' +4..+6 fill the first two new slots, and fields
                                            ' +9..+11 fill the third.
                                            Dim creoArc As New CCreoArcLocus

                                            For sNum As Integer = 0 To pointMaxNum - 1
                                                Dim aryNum As Integer = 33 + (12 * sNum)

                                                If lineData(aryNum) = "C" Then

                                                    Dim creoArcOldNum As Integer = 0
                                                    If (creoPoints Is Nothing = False) Then
                                                        creoArcOldNum = creoPoints.Length
                                                    End If

                                                    System.Console.WriteLine("Creoﾃﾞｰﾀ溶接線　WeldId:" & lineData(1) & " SHAPE_" & sNum & " 円弧(C)")
                                                    ReDim Preserve creoPoints(creoArcOldNum + 2)

                                                    '円弧は始点１、終点２、中点３の３点
                                                    v = creoArcOldNum + 1
                                                    For i = creoArcOldNum To v
                                                        Dim ary As Integer = ((aryNum + 1) + ((i - creoArcOldNum) * 3))
                                                        'ｽｹｯﾁﾎﾟｲﾝﾄの座標測定
                                                        creoPoints(i).X = Single.Parse(lineData(ary))
                                                        creoPoints(i).Y = Single.Parse(lineData(ary + 1))
                                                        creoPoints(i).Z = Single.Parse(lineData(ary + 2))
                                                        creoPoints(i) = Vector3.Scale(creoPoints(i), 0.001)
                                                        creoPoints(i) = Vector3.TransformCoordinate(creoPoints(i), mtx)
                                                    Next i

                                                    creoPoints(creoArcOldNum + 2).X = Single.Parse(lineData(aryNum + 9))
                                                    creoPoints(creoArcOldNum + 2).Y = Single.Parse(lineData(aryNum + 10))
                                                    creoPoints(creoArcOldNum + 2).Z = Single.Parse(lineData(aryNum + 11))
                                                    creoPoints(creoArcOldNum + 2) = Vector3.Scale(creoPoints(creoArcOldNum + 2), 0.001)
                                                    creoPoints(creoArcOldNum + 2) = Vector3.TransformCoordinate(creoPoints(creoArcOldNum + 2), mtx)

                                                    ' CCreoArcLocus.CoordinateCalculation receives the
                                                    ' first, third and second stored points, in that
                                                    ' order, plus the sphere pitch. Any points it
                                                    ' returns are appended after the current end of
                                                    ' creoPoints2.
                                                    Dim jCreoVec As List(Of Vector3) = creoArc.CoordinateCalculation(creoPoints(creoArcOldNum), creoPoints(creoArcOldNum + 2), creoPoints(creoArcOldNum + 1), CWeldSetup.Instance.CreoSpherePitch)
                                                    If (jCreoVec.Count > 0) Then
                                                        creoArcOldNum = 0
                                                        If (creoPoints2 Is Nothing = False) Then
                                                            creoArcOldNum = creoPoints2.Length
                                                        End If

                                                        ReDim Preserve creoPoints2(creoArcOldNum + jCreoVec.Count - 1)
                                                        For Each crVec As Vector3 In jCreoVec
                                                            creoPoints2(creoArcOldNum) = crVec
                                                            creoArcOldNum += 1
                                                        Next
                                                    End If

                                                    getCreoCoCount += 1
                                                End If
                                            Next
                                        End If

                                        ' A line becomes a weld job only if at least one straight
                                        ' or arc slot was read. iJob then advances, the part
                                        ' colour is packed, and spheres are built on the current
                                        ' part's frame. The slot points go first, passed with the
                                        ' raw line; the sampled points follow when there are any.
                                        If (getCreoCount > 0) Or (getCreoCoCount > 0) Then
                                            iJob += 1
                                            Dim cA As Single
                                            If (pAry(k).alpha = 0) Then
                                                cA = 255
                                            Else
                                                cA = pAry(k).alpha
                                            End If
                                            ' The colour is packed as ARGB text: two hex digits of
                                            ' alpha (255 when the part alpha is 0), then the last
                                            ' six hex digits of the part colour. Example: alpha
                                            ' 128 and colour &H00FF00 give "80" & "00FF00", which
                                            ' is &H8000FF00.
                                            Dim lCR As Long = (CLng("&H" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Hex(cA), 2) & Microsoft.VisualBasic.Right("000000" & Microsoft.VisualBasic.Hex(pAry(k).color), 6)))

                                            createCreoWeldSphereMeshOnFrame(m_MyFrame(k), iJob, creoPoints, lCR, sBuff, True, lineData)

                                            If creoPoints2 IsNot Nothing = True Then
                                                createCreoWeldSphereMeshOnFrame(m_MyFrame(k), iJob, creoPoints2, lCR, sBuff, False, Nothing)
                                            End If
                                        End If
                                    End If

                                Case "80", "81", "82"

                                    '＊軌跡記録は読まない
                                    If warnShape = False Then
                                        ' Each '80' row starts a new job number, while '81' and
                                        ' '82' rows continue the current one. Every row adds one
                                        ' sphere from fields 1-3, numbered by iTGreen within the
                                        ' part, in the same ARGB colour as weld lines.
                                        If lineData(0) = "80" Then
                                            iJob += 1
                                            System.Console.WriteLine("ﾀﾝｸﾞﾘﾝﾃﾞｰﾀ溶接線　(JOB:" + lineData(6) +
                                                    " STEP:" + lineData(7) +
                                                    " LogNo:" + lineData(43) + ")")
                                        End If
                                        Dim vec As Vector3
                                        vec.X = Single.Parse(lineData(1))
                                        vec.Y = Single.Parse(lineData(2))
                                        vec.Z = Single.Parse(lineData(3))
                                        vec = Vector3.Scale(vec, 0.001)
                                        vec = Vector3.TransformCoordinate(vec, mtx)

                                        Dim cA As Single
                                        If (pAry(k).alpha = 0) Then
                                            cA = 255
                                        Else
                                            cA = pAry(k).alpha
                                        End If
                                        Dim lCR As Long = (CLng("&H" & Microsoft.VisualBasic.Right("00" & Microsoft.VisualBasic.Hex(cA), 2) & Microsoft.VisualBasic.Right("000000" & Microsoft.VisualBasic.Hex(pAry(k).color), 6)))
                                        createTurnGreenWeldSphereMeshOnFrame(m_MyFrame(k), iJob, iTGreen, vec, lCR, sBuff, lineData)
                                        iTGreen += 1
                                    End If

                                Case "0"
                                    'そのパーツおよびその下にくっつくすべてのパーツ情報
                                    If k >= 0 Then
                                        ' A '0' record first closes the previous part. It stores
                                        ' that part's final transform, and shows a warning if the
                                        ' part was flagged for collision but no collision line was
                                        ' created for it.
                                        pAry(k).mtx = mtx
                                        If (pAry(k).clsn) And (mlclsn = False) Then
                                            frmMsgBox.Instance.Disp(My.Resources.str9025 & vbCrLf & ReStr & "#" & c, MsgBoxStyle.Exclamation, "")
                                        End If
                                    End If

                                    ' Geometry still pending for the previous part is flushed to a
                                    ' mesh before the counters and transform are reset, so no
                                    ' vertices carry over into the new part.
                                    If m_bMeshAdded Then
                                        createMeshOnFrame(kbn, sBuff, k, mlClsnOld, meshOld, lRGBA, smplfy)
                                    End If

                                    ' mtxv keeps the transform of the part just closed. An axis-1
                                    ' part below uses it as the matrix of its base frame.
                                    mtxv = mtx      '前のpartsのmtx
                                    mtx = Matrix.Identity
                                    m_VCount = 0
                                    m_IDCount = 0
                                    ' c numbers parts within the current file, starting at 1, and
                                    ' goes into the part name. k indexes parts across both files,
                                    ' starting at 0.
                                    c = c + 1               '次のｸﾞﾙｰﾌﾟのｽﾀｰﾄ
                                    k = k + 1
                                    iTGreen = 0
                                    ' Field 2 is the mount depth. Example: depths 0, 1, 2, 1 give
                                    ' mountFrame = {0, 1, 2} after the third part. The fourth part
                                    ' then hangs from mountFrame(0), which is part 0, and replaces
                                    ' mountFrame(1) with 3. A depth of 0 shrinks the table back to
                                    ' one entry.
                                    Dim mount As Short = Short.Parse(lineData(2))
                                    If mount = 0 Then
                                        ReDim mountFrame(0)
                                    Else
                                        If UBound(mountFrame) < mount Then
                                            ReDim Preserve mountFrame(mount)
                                        End If
                                    End If
                                    mountFrame(mount) = k
                                    ReDim Preserve m_MyFrame(k)
                                    ReDim Preserve pAry(k)
                                    pAry(k).parts = c
                                    pAry(k).kbn = kbn
                                    If mount = 0 Then
                                        ctrl = 0
                                        sh = 0
                                    End If
                                    ' A positive field 12 gives the control group as a 1-based
                                    ' number, stored in ctrl as 0-based. Otherwise the group is
                                    ' inherited from the previous part, or is 0 right after a root
                                    ' part.
                                    If Short.Parse(lineData(12)) > 0 Then
                                        ctrl = Short.Parse(lineData(12)) - 1
                                    End If
                                    pAry(k).ctrlgrp = ctrl + 1      'base axisもpositionerも0ベースにして、軸情報はctrlgrp-1でとれば良いが、box,SV等あるのでなにかとまぎらわしいので1ベースに変更。
                                    pAry(k).atr = Short.Parse(lineData(3))
                                    pAry(k).ID = lineData(1)
                                    pAry(k).mount = mount
                                    'TYPE毎に最初のJOB行のJOB IDを保持（後でMARK表示する時に使用)
                                    If (InStr(pAry(k).ID, "JOB", CompareMethod.Text) = 1) And (IsNumeric(Mid(pAry(k).ID, 4))) Then
                                        pAry(k).jobID = pAry(k).ID
                                    ElseIf (InStr(pAry(k).ID, "imp2JOB", CompareMethod.Text) = 1) And (IsNumeric(Mid(pAry(k).ID, 8))) Then
                                        pAry(k).jobID = pAry(k).ID
                                    Else
                                        pAry(k).jobID = ""
                                    End If
                                    sBuff = ReStr & "#" & c & ":" & lineData(1)
                                    pAry(k).objname = sBuff
                                    If mount = 0 Then
                                        ' Root parts get their own frame under the scene. A
                                        ' mounted part gets a child frame of its parent only if it
                                        ' moves (non-zero attribute) or carries a job ID.
                                        ' Otherwise it shares the parent's frame object and parent
                                        ' frame number, so its mesh is drawn with the parent.
                                        m_MyFrame(k) = D3DUtil_CreateFrame(m_Scene, mesh)
                                        m_MyFrame(k).ObjectName = sBuff
                                        pAry(k).pframeNo = k
                                    Else
                                        If (pAry(k).atr <> 0) Or (Not String.IsNullOrEmpty(pAry(k).jobID)) Then
                                            m_MyFrame(k) = D3DUtil_CreateFrame(m_MyFrame(mountFrame(mount - 1)), mesh)        'ジョイント追加
                                            m_MyFrame(k).ObjectName = sBuff
                                            pAry(k).pframeNo = k
                                        Else
                                            m_MyFrame(k) = m_MyFrame(mountFrame(mount - 1))
                                            pAry(k).pframeNo = pAry(mountFrame(mount - 1)).pframeNo
                                        End If
                                    End If
                                    ' Any field 8 other than "0" marks the part for collision
                                    ' checks. mlclsn is cleared so that the warning check, when
                                    ' this part closes, sees only this part's '19' records.
                                    If lineData(8).Equals("0") = False Then
                                        pAry(k).clsn = True
                                    Else
                                        pAry(k).clsn = False
                                    End If
                                    mlclsn = False
                                    pAry(k).face = Short.Parse(lineData(7))
                                    ' Face 7 turns warnShape on for this part only; the next '0'
                                    ' record recomputes it. While it is on, weld-line, mesh,
                                    ' vertex, index and cable data are skipped.
                                    If pAry(k).face = 7 Then
                                        warnShape = True
                                    Else
                                        warnShape = False
                                    End If
                                    pAry(k).shade = Short.Parse(lineData(9))
                                    pAry(k).color = CLng("&H" & lineData(5))

                                    'Mesh existence
                                    'Mesh partts have transparent value
                                    pAry(k).alpha = CLng(Single.Parse(lineData(6)) * 255)
                                    pAry(k).smplfy = Single.Parse(lineData(10))
                                    ' The simplify value is also kept in smplfy for the
                                    ' createMeshOnFrame calls that flush this part's geometry.
                                    smplfy = pAry(k).smplfy

                                    '移動行 Attributeで場合分けしてtmに読み込む
                                    If pAry(k).atr <> 0 Then

                                        '位置 POINT
                                        pAry(k).pos.X = Single.Parse(lineData(13)) / 1000
                                        ' Parts with a non-zero attribute carry a position in
                                        ' fields 13-15, divided by 1000, and an axis vector in
                                        ' fields 16-18.
                                        pAry(k).pos.Y = Single.Parse(lineData(14)) / 1000
                                        pAry(k).pos.Z = Single.Parse(lineData(15)) / 1000

                                        '座標軸ベクトル AXIS
                                        pAry(k).vec.X = Single.Parse(lineData(16))
                                        pAry(k).vec.Y = Single.Parse(lineData(17))
                                        pAry(k).vec.Z = Single.Parse(lineData(18))

                                        ' Attributes 2 and 11 get a unit vector. Attribute 9 is
                                        ' relabelled 2 and its vector is left unscaled. Every
                                        ' other non-zero attribute has its vector scaled by
                                        ' 1/1000.
                                        If (pAry(k).atr = 2) Or (pAry(k).atr = 11) Then
                                            '移動量ベクトル
                                            Dim vec As Vector3 = pAry(k).vec
                                            vec = Vector3.Normalize(vec)
                                            pAry(k).vec = vec
                                        ElseIf pAry(k).atr = 9 Then
                                            '疑似直動機構(座標軸ベクトルを合成)
                                            pAry(k).atr = 2                 'slide 005->006 DirectXまま（変更できるか？）　'slide,rotation(1,2,10,11)
                                        Else
                                            'slide
                                            '動作１単位ベクトル
                                            pAry(k).vec = Vector3.Scale(pAry(k).vec, 0.001)
                                        End If
                                        ' The part's current joint value starts at 0 for every
                                        ' moving part.
                                        pAry(k).now_Renamed = 0

                                        '軸構造
                                        If (pAry(k).atr = 1) Or (pAry(k).atr = 2) Then
                                            ' For attributes 1 and 2, field 4 is the axis number.
                                            ' Axis 1 also creates the robot base frame of the
                                            ' control group, under the scene for a root part or
                                            ' under the parent part, and places it with mtxv. In
                                            ' the robot pass it also gets axis markers.
                                            pAry(k).axis = Integer.Parse(lineData(4))
                                            If pAry(k).axis = 1 Then

                                                'base手先座標座標系　 軸の原点である下の軸の座標
                                                If mount = 0 Then
                                                    m_RobotBaseFrame(ctrl) = D3DUtil_CreateFrame(m_Scene, mesh) ''m_MyFrameをｼｰﾝにつなぐ
                                                Else
                                                    'm_Baseなし
                                                    m_RobotBaseFrame(ctrl) = D3DUtil_CreateFrame(m_MyFrame(mountFrame(mount - 1)), mesh) ''ﾍﾞｰｽ軸1をｼｰﾝにつなぐ
                                                End If
                                                m_RobotBaseFrame(ctrl).SetMatrix(mtxv)                        'ロボット基点座標を定義
                                                If kbn = 0 Then
                                                    createXYZAxis(ctrl)
                                                End If
                                            End If
                                            ' The axis number picks the attribute table: 1-9 use
                                            ' g_RobotAttribute(ctrl, axis-1), 10-15 use
                                            ' g_PositionerAttribute(ctrl, axis-10), and 16 or more
                                            ' use g_DeviceAttribute(axis-16). Example: axis 12
                                            ' uses positioner slot 2 of the group. The entry is
                                            ' read, updated and written back to the same slot.
                                            If pAry(k).axis <= 9 Then
                                                pRA = g_RobotAttribute(ctrl, pAry(k).axis - 1)
                                            ElseIf pAry(k).axis <= 15 Then
                                                pRA = g_PositionerAttribute(ctrl, pAry(k).axis - 10)
                                            Else
                                                pRA = g_DeviceAttribute(pAry(k).axis - 16)
                                            End If
                                            pRA.existAxis = True
                                            pRA.existAxisDisp = True
                                            If pAry(k).atr = 2 Then
                                                pRA.slide = True
                                            Else
                                                pRA.slide = False
                                            End If
                                            pRA.vec = pAry(k).vec
                                            ' Axis vectors from the work file are negated before
                                            ' they are stored; robot-file axes keep the file
                                            ' direction.
                                            If pAry(k).kbn = 1 Then     'workの場合
                                                pRA.vec = Vector3.Scale(pRA.vec, -1)     '回転方向を逆にする
                                            End If
                                            If pAry(k).axis <= 9 Then
                                                g_RobotAttribute(ctrl, pAry(k).axis - 1) = pRA
                                            ElseIf pAry(k).axis <= 15 Then
                                                g_PositionerAttribute(ctrl, pAry(k).axis - 10) = pRA
                                            Else
                                                g_DeviceAttribute(pAry(k).axis - 16) = pRA
                                            End If
                                        End If
                                    End If

                                    ' Frame numbers are filed per control group and torch slot sh.
                                    ' Attribute 3 records the sensor frame. Attributes 4 and 6
                                    ' record the TCP frame and store its length; g_WireExt gets
                                    ' that length × 1000 (0.3 gives 300) before m_TCPLength is
                                    ' reduced by 0.0005. Only attribute 4 advances sh, so a 3 or 6
                                    ' part shares its slot with the next attribute-4 part.
                                    If pAry(k).atr = 3 Then         'TCP
                                        m_SensFrameNo(ctrl, sh) = k     'センサーフレーム
                                        pAry(k).trch = sh
                                    ElseIf pAry(k).atr = 4 Or pAry(k).atr = 6 Then  'TCP,Sens Point
                                        m_TCPFrameNo(ctrl, sh) = k    'TCPトーチフレーム
                                        createWire(ctrl, sh, pAry(k).atr, pAry(k).pos, pAry(k).vec)
                                        m_TCPLength(ctrl, sh) = pAry(k).vec.Length
                                        g_WireExt(ctrl, sh, 0) = CInt(m_TCPLength(ctrl, sh) * 1000)
                                        g_WireExt(ctrl, sh, 1) = g_WireExt(ctrl, sh, 0)
                                        m_TCPLength(ctrl, sh) -= 0.0005         '-0.5mm
                                        'センサーも地続き
                                        createTorchProj(ctrl, sh, pAry(k).atr)       '溶接箇所のマーク
                                        pAry(k).trch = sh
                                        If pAry(k).atr = 4 Then
                                            sh = sh + 1                 'Torch frame
                                        End If
                                    ElseIf pAry(k).atr = 5 Then 'Cable
                                        ' A cable part gets a coil frame under its own frame
                                        ' unless the part has face 7.
                                        If warnShape = False Then
                                            m_CableFrame(ctrl, 0) = D3DUtil_CreateFrame(m_MyFrame(k), mesh)  'coil形状あり
                                            createCoilFrame(ctrl, pAry(k).pos, pAry(k).vec)
                                        End If
                                    ElseIf pAry(k).atr = 8 Then
                                        createLaserSensorSplit(ctrl, sBuff, k, pAry(k).pos, pAry(k).vec)
                                    End If

                                Case "1", "2", "3"  'Mesh              datanmeは前のを引き継ぐ

                                    ' Mesh records fill vtx from index 0: a box gives 8 vertices
                                    ' (v = 7) and a triangle gives 3 (v = 2). A lines record gives
                                    ' one vertex per triple of fields: 12 coordinate fields mean
                                    ' UBound 12 and v = 12/3 - 1 = 3, so four points.
                                    If warnShape = False Then
                                        Select Case lineData(0)
                                            Case "1"            'BOX
                                                v = 7
                                            Case "2"            'Triangle
                                                v = 2
                                            Case "3"            'Lines
                                                v = (UBound(lineData) - 1 + 1) / 3 - 1
                                            Case Else
                                                v = 0
                                        End Select
                                        '例） Lines: 4点の場合 : 0,1,2,3,0=max=4  数値はFirstPos1回目
                                        If v > IDsize Then
                                            ' vtx is reallocated here without Preserve, because
                                            ' these records overwrite it from index 0. IDsize
                                            ' follows the new upper bound.
                                            System.Console.WriteLine("04:頂点ﾃﾞｰﾀ ReDim v size : {0}", v)
                                            ReDim vtx(v)                              'vsize 前Meshのｺﾋﾟｰ 最大
                                            IDsize = v
                                        End If
                                        For i = 0 To v
                                            vtx(i).X = Single.Parse(lineData(1 + i * 3))                              'ｻｲｽﾞ設定
                                            vtx(i).Y = Single.Parse(lineData(1 + i * 3 + 1))
                                            vtx(i).Z = Single.Parse(lineData(1 + i * 3 + 2))
                                            vtx(i) = Vector3.Scale(vtx(i), 0.001)
                                            vtx(i) = Vector3.TransformCoordinate(vtx(i), mtx)
                                        Next


                                        ' The projected vertex count is the new vertices (from
                                        ' getVertexNum, when meshes are enabled) plus those
                                        ' already pending in m_MeshVertex. And binds tighter than
                                        ' Or, so the pending mesh is flushed first when the total
                                        ' exceeds 25000 with meshOld True, or 32700 with meshOld
                                        ' False. The new shape then starts a fresh buffer.
                                        If m_bMeshAdded Then
                                            v = getVertexNum(vtx, ID)
                                        Else
                                            v = 0
                                        End If
                                        v += UBound(m_MeshVertex) + 1
                                        If meshOld And (v > 25000) Or Not meshOld And (v > 32700) Then
                                            createMeshOnFrame(kbn, sBuff, k, mlClsnOld, meshOld, lRGBA, smplfy)
                                        End If
                                        ' A lines record is added through the triangle routine,
                                        ' the same as a triangle.
                                        Select Case lineData(0)
                                            Case "1"            'BOX
                                                addBoxVertex(vtx)
                                            Case "2"            'Triangle
                                                addTriangleVertex(vtx)
                                            Case "3"            'Lines
                                                addTriangleVertex(vtx)

                                        End Select
                                    End If

                                Case "21"
                                    'ｲﾝﾃﾞｯｸｽ指定頂点 Only "1" , "-61"の後、先頭に続く
                                    '例） 3 67.62 232.86 104.00 147.62 232.86 -10.00 67.62 247.86 -10.00 : 頂点なし
                                    If warnShape = False Then
                                        ' A '21' record appends vertices to vtx for later
                                        ' '20'/'30' index records. m_VCount holds the last written
                                        ' index: a first line of 3 points writes indices 0-2 and
                                        ' sets it to 2, and a following line of 2 points starts at
                                        ' 3 and sets it to 4. Preserve is used because the earlier
                                        ' vertices must survive.
                                        v = (UBound(lineData) - 1 + 1) / 3 - 1
                                        i = m_VCount    '前に書かれた頂点数
                                        If i = 0 Then
                                            m_VCount = v
                                            '前の頂点数よりＭＡＸならReDim
                                            If v > IDsize Then
                                                System.Console.WriteLine("05_01:ｲﾝﾃﾞｯｸｽ指定頂点 ReDim Preserve v size : {0} ", v)
                                                ReDim Preserve vtx(v)                                         'vsize 前Meshのｺﾋﾟｰ 最大 - added
                                                IDsize = v
                                            End If
                                        Else
                                            i = i + 1
                                            m_VCount = i + v
                                            '前の頂点数よりＭＡＸならReDim
                                            If m_VCount > IDsize Then
                                                System.Console.WriteLine("05_02:ｲﾝﾃﾞｯｸｽ指定頂点 ReDim Preserve v size : {0} ", m_VCount)
                                                ReDim Preserve vtx(m_VCount)                                         'vsize 前Meshのｺﾋﾟｰ 最大 - added
                                                IDsize = m_VCount
                                            End If
                                        End If
                                        For j = 0 To v                                              '前の点に追加
                                            vtx(i + j).X = Single.Parse(lineData(1 + j * 3))
                                            vtx(i + j).Y = Single.Parse(lineData(1 + j * 3 + 1))
                                            vtx(i + j).Z = Single.Parse(lineData(1 + j * 3 + 2))
                                            vtx(i + j) = Vector3.Scale(vtx(i + j), 0.001)
                                            vtx(i + j) = Vector3.TransformCoordinate(vtx(i + j), mtx)
                                        Next
                                    End If

                                Case "20", "30"          'ID  前のMESHの後に続く 頂点のあるMESHの後に続く
                                    '例）frame作成([partsnum], , , False, mesh, colr0, %H12345678
                                    '   mowMESH 3 87.56 99.26 38.67: 87.56 99.26 -91.33 : 147.62 99.26 -91.33
                                    '   partsNode name = n  m_MeshID(n) = -1のとき、最後のColorで最後に1回だけ表示
                                    '   m_MeshID(n) = 1のとき、Colorが変わるまでは頂点データをためる
                                    '       Colorが変わるときに1回表示する。
                                    If warnShape = False Then
                                        ' v is the last index position: the number of index fields
                                        ' minus one, since field 0 is the record code. m_IDCount
                                        ' tracks indices the way m_VCount tracks vertices, and ID
                                        ' and m_IDWork grow together once maxIndex is passed.
                                        v = (UBound(lineData) - 1)
                                        i = m_IDCount
                                        If i = 0 Then
                                            m_IDCount = v
                                            If m_IDCount > maxIndex Then
                                                System.Console.WriteLine("06_01:ｲﾝﾃﾞｯｸｽ ReDim Preserve ID size : {0}", m_IDCount)      'm_IDCount ReDimは過去最大
                                                ReDim Preserve ID(m_IDCount)
                                                ReDim Preserve m_IDWork(m_IDCount)
                                                maxIndex = m_IDCount
                                            End If
                                        Else
                                            i = i + 1
                                            m_IDCount = i + v
                                            If m_IDCount > maxIndex Then
                                                System.Console.WriteLine("06_02:ｲﾝﾃﾞｯｸｽ ReDim Preserve ID size : {0}", m_IDCount)     'm_IDCount ReDimは過去最大
                                                ReDim Preserve ID(m_IDCount)
                                                ReDim Preserve m_IDWork(m_IDCount)
                                                maxIndex = m_IDCount
                                            End If
                                        End If
                                        ' ID_S is copied from byte offset 4, which skips its
                                        ' record-code element, for (v + 1) integers' worth of
                                        ' bytes.
                                        System.Buffer.BlockCopy(ID_S, 1 * 4, ID, i, ((v + 1) * 4))  'm_MeshDIの入力
                                        If m_bMeshAdded Then
                                            v = getVertexNum(vtx, ID)
                                        Else
                                            v = 0
                                        End If
                                        v += UBound(m_MeshVertex) + 1
                                        ' A '20' line completes an indexed shape: the pending mesh
                                        ' is flushed if the vertex limit would be passed, the
                                        ' shape is added, and both counters restart. A '30' line
                                        ' adds its indices the same way, but keeps the vertices
                                        ' for following index lines unless its last index is -1.
                                        If lineData(0).Equals("20") Then
                                            If meshOld And (v > 25000) Or Not meshOld And (v > 32700) Then
                                                createMeshOnFrame(kbn, sBuff, k, mlClsnOld, meshOld, lRGBA, smplfy)
                                            End If
                                            addIndexedVertex(vtx, ID)
                                            m_VCount = 0
                                            m_IDCount = 0
                                        Else
                                            If meshOld And (v > 25000) Or Not meshOld And (v > 32700) Then
                                                createMeshOnFrame(kbn, sBuff, k, mlClsnOld, meshOld, lRGBA, smplfy)
                                            End If
                                            If ID(m_IDCount) = -1 Then
                                                addIndexedVertex(vtx, ID)
                                                m_VCount = 0
                                                m_IDCount = 0
                                            Else
                                                addIndexedVertex(vtx, ID)
                                                m_IDCount = 0
                                            End If
                                        End If
                                    End If
                                Case "19"
                                    ' Collision records are used only for parts flagged in field
                                    ' 8. Each segment takes six fields, start point then end
                                    ' point, and v is the last segment index: 12 coordinate fields
                                    ' give v = 1, so two segments. Both points are scaled and
                                    ' transformed before the end point is turned into a vector
                                    ' from the start.
                                    If pAry(k).clsn Then
                                        v = ((UBound(lineData) - 1 + 1) / 6) - 1    'CNT=5
                                        If v >= 0 Then
                                            For i = 0 To v                                  'i=0,1,2,3,4
                                                clsn = clsn + 1
                                                ReDim Preserve m_Collision(clsn)
                                                With m_Collision(clsn)
                                                    .enable = True
                                                    .frameNo = k
                                                    .pos.X = Single.Parse(lineData(1 + i * 6))
                                                    .pos.Y = Single.Parse(lineData(1 + i * 6 + 1))
                                                    .pos.Z = Single.Parse(lineData(1 + i * 6 + 2))
                                                    .vec.X = Single.Parse(lineData(1 + i * 6 + 3))
                                                    .vec.Y = Single.Parse(lineData(1 + i * 6 + 4))
                                                    .vec.Z = Single.Parse(lineData(1 + i * 6 + 5))
                                                    .pos = Vector3.Scale(.pos, 0.001)              '始点●
                                                    .pos = Vector3.TransformCoordinate(.pos, mtx)
                                                    .vec = Vector3.Scale(.vec, 0.001)              '終点★
                                                    .vec = Vector3.TransformCoordinate(.vec, mtx)
                                                    .vec = Vector3.Subtract(.vec, .pos)  'ベクトルを求める
                                                    createCollisionLine(clsn, k, .pos, .vec)
                                                    mlclsn = True
                                                End With
                                            Next

                                        End If
                                    End If
                                Case "40"
                                    ' Job positions are kept only for parts with a job ID. Each
                                    ' entry takes six fields: arc, attribute, step, then x, y, z.
                                    ' v is the number of entries, so 12 fields after the record
                                    ' code give 2 entries.
                                    If (String.IsNullOrEmpty(pAry(k).jobID) = False) Then
                                        i = UBound(m_JobPosInfo)
                                        v = (UBound(lineData)) / 6    '(READ/JUMP/MARK/REAL_POINT/Tx/Ty/Tz) * n
                                        If v >= 0 Then
                                            ' Frames are updated first so that TransformCoord
                                            ' below works with the current frame matrices.
                                            m_Scene.UpdateFrames()
                                            For j = 0 To v - 1
                                                ' An existing entry with the same frame, job ID,
                                                ' attribute and step is overwritten. If none
                                                ' matches, the loop leaves L one past the upper
                                                ' bound and the array grows by one. The search
                                                ' starts at index 1, so index 0 is never matched or
                                                ' written here.
                                                For L = 1 To UBound(m_JobPosInfo)
                                                    If (m_JobPosInfo(L).frameNo = k) And
                                                            (m_JobPosInfo(L).jobID = pAry(k).jobID) And
                                                            (m_JobPosInfo(L).att = Short.Parse(lineData(2 + j * 6))) And
                                                            (m_JobPosInfo(L).stppnt = Short.Parse(lineData(3 + j * 6))) Then
                                                        Exit For
                                                    End If
                                                Next
                                                If L > UBound(m_JobPosInfo) Then
                                                    ReDim Preserve m_JobPosInfo(L)
                                                End If
                                                With m_JobPosInfo(L)
                                                    .frameNo = k
                                                    .arc = Short.Parse(lineData(1 + j * 6))
                                                    .att = Short.Parse(lineData(2 + j * 6))
                                                    .jobID = pAry(k).jobID
                                                    .stppnt = Short.Parse(lineData(3 + j * 6))
                                                    .pos.X = Single.Parse(lineData(4 + j * 6))
                                                    .pos.Y = Single.Parse(lineData(4 + j * 6 + 1))
                                                    .pos.Z = Single.Parse(lineData(4 + j * 6 + 2))
                                                    .pos = Vector3.Scale(.pos, 0.001)
                                                    .pos = Vector3.TransformCoordinate(.pos, mtx)
                                                    ' A mark is drawn for an arc entry (arc > 0) when
                                                    ' the part is not face 7. The point goes from part
                                                    ' frame to world, then into the scene's local space.
                                                    ' The label is the job ID, "P" for attribute 10
                                                    ' (after Abs) or "STEP" otherwise, then the step
                                                    ' padded to four digits: JOB1, attribute -10, step
                                                    ' 12 gives "JOB1 : P0012". The mark number is 9 +
                                                    ' arc.
                                                    If (warnShape = False) And (.arc > 0) Then
                                                        .att = Math.Abs(.att)    'ARC MonitorとARC END MonitorはKUKAの場合はATTRIBUTEが変わらない！（CYEXTの違いのみ)
                                                        Pos = m_MyFrame(k).TransformCoord(.pos)
                                                        Pos = m_Scene.InverseTransformCoord(Pos)
                                                        If .att = 10 Then
                                                            markStr = "P"
                                                        Else
                                                            markStr = "STEP"
                                                        End If
                                                        markStr = (pAry(k).jobID + " : " + markStr + Microsoft.VisualBasic.Right("0000" & .stppnt, 4))
                                                        markNo = CShort(9 + .arc)
                                                        createMark(m_MyFrame(k), Pos, markNo, markStr)
                                                    End If
                                                End With
                                            Next j
                                        End If
                                    End If
                                Case "41"   '遠隔操作の場合
                                    ' A '41' record holds one position: arc, attribute and step in
                                    ' fields 1-3, and x, y, z in fields 6-8. It is not stored in
                                    ' m_JobPosInfo. It may draw a mark under the same rules as
                                    ' '40', except for attributes 30, 31 and 32, and the whole
                                    ' line is passed to m_clsJob2.AddList.
                                    If (String.IsNullOrEmpty(pAry(k).jobID) = False) Then
                                        m_Scene.UpdateFrames()
                                        With jobPos
                                            .frameNo = k
                                            .arc = Short.Parse(lineData(1))
                                            .att = Short.Parse(lineData(2))
                                            .jobID = pAry(k).jobID
                                            .stppnt = Short.Parse(lineData(3))
                                            .pos.X = Single.Parse(lineData(6))
                                            .pos.Y = Single.Parse(lineData(7))
                                            .pos.Z = Single.Parse(lineData(8))
                                            .pos = Vector3.Scale(.pos, 0.001)
                                            .pos = Vector3.TransformCoordinate(.pos, mtx)
                                            If (.att <> 30) And (.att <> 31) And (.att <> 32) Then
                                                'ARC_STARTかEND
                                                If (warnShape = False) And (.arc > 0) Then
                                                    .att = Math.Abs(.att)    'ARC MonitorとARC END MonitorはKUKAの場合はATTRIBUTEが変わらない！（CYEXTの違いのみ)
                                                    Pos = m_MyFrame(k).TransformCoord(.pos)
                                                    Pos = m_Scene.InverseTransformCoord(Pos)
                                                    If .att = 10 Then
                                                        markStr = "P"
                                                    Else
                                                        markStr = "STEP"
                                                    End If
                                                    markStr = (pAry(k).jobID + " : " + markStr + Microsoft.VisualBasic.Right("0000" & .stppnt, 4))
                                                    markNo = CShort(9 + .arc)
                                                    createMark(m_MyFrame(k), Pos, markNo, markStr)
                                                End If
                                            End If
                                        End With
                                        m_clsJob2.AddList(k, pAry(k).jobID, lineData)
                                    End If
                                Case "50"
                                    'COLOR <RGB color="4">
                                    If pAry(k).color = 0 Then
                                        ' With no part colour, the four colours come from fields
                                        ' 2-5 with an FF prefix. With a part colour, slots 1 and 2
                                        ' take that colour and slots 0 and 3 are zero. All four
                                        ' then get the part alpha as their top byte. Example:
                                        ' colour &H336699 with alpha 0 gives FF000000, FF336699,
                                        ' FF336699, FF000000.
                                        lCREO(0) = CLng("&HFF" & lineData(2))
                                        lCREO(1) = CLng("&HFF" & lineData(3))
                                        lCREO(2) = CLng("&HFF" & lineData(4))
                                        lCREO(3) = CLng("&HFF" & lineData(5))
                                    Else
                                        For j = 1 To 2
                                            lCREO(j) = pAry(k).color
                                        Next
                                        lCREO(0) = 0                                            '0x00000000(透明)                 白under Table
                                        lCREO(3) = 0                                            '0x00000000(透明)                 白under Robot
                                    End If
                                    '<alpha> </alpha>
                                    If pAry(k).alpha = 0 Then
                                        cAlpha = 255
                                    Else
                                        cAlpha = pAry(k).alpha
                                    End If
                                    For j = 0 To 3
                                        lCREO(j) = CLng("&H" & Microsoft.VisualBasic.Right("00" & Hex(cAlpha), 2) & Microsoft.VisualBasic.Right("000000" & Hex(lCREO(j)), 6))
                                    Next

                                    ' extants dataで描く/AxisColor(透明表示）dataで描くかを選択項目フラグを書込み
                                    If lineData(1).Equals("1") Then
                                        ' Field 1 equal to "1" sets the new collision-mode flag;
                                        ' any other value clears it.
                                        mlclsnNew = True
                                    Else
                                        mlclsnNew = False
                                    End If

                                    ' The mesh flag depends on shade. Shade 0 lets field 6 decide,
                                    ' and defaults to True when the line has no field 6. Shade 1
                                    ' forces True, and any other shade forces False.
                                    If pAry(k).shade = 0 Then
                                        If UBound(lineData) < 6 Then
                                            meshNew = True                 'shade 7の場合はFは含まない
                                        Else
                                            If lineData(6).Equals("1") Then
                                                meshNew = True
                                            Else
                                                meshNew = False
                                            End If
                                        End If
                                    Else
                                        If pAry(k).shade = 1 Then
                                            meshNew = True
                                        Else
                                            meshNew = False
                                        End If
                                    End If

                                    ' If any colour or either flag differs from the pending mesh
                                    ' state, the pending mesh is flushed with its old colours and
                                    ' flags, so vertices are drawn in the style they were read
                                    ' under. Either way, the new state then becomes the pending
                                    ' state.
                                    If (lRGBA(0) <> lCREO(0)) Or (lRGBA(1) <> lCREO(1)) Or (lRGBA(2) <> lCREO(2)) Or (lRGBA(3) <> lCREO(3)) Or (mlClsnOld <> mlclsnNew) Or (meshOld <> meshNew) Then
                                        If m_bMeshAdded Then
                                            createMeshOnFrame(kbn, sBuff, k, mlClsnOld, meshOld, lRGBA, smplfy)
                                        End If
                                    End If
                                    For j = 0 To 3
                                        lRGBA(j) = lCREO(j)
                                    Next
                                    mlClsnOld = mlclsnNew
                                    meshOld = meshNew

                                Case "55"   '
                                    'BeforeSVから書込まれる
                                    'ALIGNおよびTOOLの変換行列を入れてからROBOTに書込む
                                    '※ 55行を発見したときにmtxを1ステップ前に退避しておく？
                                    '   or ALIGN TOOL をROBOTに書き込む前に退避する？
                                    'ジョイントフレームはcreateする
                                    With mtxv
                                        ' A '55' record gives a full 4x4 matrix, row by row, in
                                        ' fields 1-16; only the translation row is divided by
                                        ' 1000. The product is mtxv × mtx, so under DirectX's
                                        ' row-vector convention points get the new matrix first,
                                        ' then the transform built up so far. It overwrites mtxv,
                                        ' the previous part's transform.
                                        .M11 = Single.Parse(lineData(1))
                                        .M12 = Single.Parse(lineData(2))
                                        .M13 = Single.Parse(lineData(3))
                                        .M14 = Single.Parse(lineData(4))
                                        .M21 = Single.Parse(lineData(5))
                                        .M22 = Single.Parse(lineData(6))
                                        .M23 = Single.Parse(lineData(7))
                                        .M24 = Single.Parse(lineData(8))
                                        .M31 = Single.Parse(lineData(9))
                                        .M32 = Single.Parse(lineData(10))
                                        .M33 = Single.Parse(lineData(11))
                                        .M34 = Single.Parse(lineData(12))
                                        .M41 = Single.Parse(lineData(13))
                                        .M42 = Single.Parse(lineData(14))
                                        .M43 = Single.Parse(lineData(15))
                                        .M44 = Single.Parse(lineData(16))
                                        .M41 = .M41 / 1000
                                        .M42 = .M42 / 1000
                                        .M43 = .M43 / 1000
                                        mtx = Matrix.Multiply(mtxv, mtx)
                                    End With
                            End Select
                        End If

                    Loop                                'Geometoryデータを変換

                    ' End of file closes the last part just as a '0' record would: the transform
                    ' is stored, a collision part without collision lines gets a warning, and the
                    ' pending mesh is flushed.
                    If k >= 0 Then
                        pAry(k).mtx = mtx
                        If pAry(k).clsn And mlclsn = False Then
                            frmMsgBox.Instance.Disp(My.Resources.str9025 & vbCrLf & ReStr & "#" & c, MsgBoxStyle.Exclamation, "")
                        End If
                    End If

                    If m_bMeshAdded Then
                        createMeshOnFrame(kbn, sBuff, k, mlClsnOld, meshOld, lRGBA, smplfy)
                    End If

                    ' 基点シーンを作成する
                    If kbn = 0 Then
                        ' For the robot file, all four sensor slots (groups 0-1, slots 0-1) are
                        ' checked. A slot with a TCP frame but a negative sensor frame number uses
                        ' the TCP part as its sensor. Each slot with a sensor frame then gets its
                        ' sensor built from that part's position and vector, with the length
                        ' shortened by 0.0005 like the TCP length.
                        ctrl = 0
                        Do
                            sh = 0
                            Do
                                '' Sensor/TorchPointのうち、Sensorが存在せず、TCP(Torch)が存在する場合
                                '' TCPと同じパーツをSensorとする
                                If (m_SensFrameNo(ctrl, sh) < 0) And (m_TCPFrameNo(ctrl, sh) >= 0) Then
                                    m_SensFrameNo(ctrl, sh) = m_TCPFrameNo(ctrl, sh)
                                End If

                                ' Sensor/TorchPointのうち、Sensorが存在し、TorchPointが不明な場合
                                If m_SensFrameNo(ctrl, sh) >= 0 Then
                                    With pAry(m_SensFrameNo(ctrl, sh))
                                        createSens(ctrl, sh, .pos, .vec)
                                        m_SensLength(ctrl, sh) = .vec.Length - 0.0005
                                    End With
                                End If
                                sh = sh + 1
                            Loop Until sh > 1
                            ctrl = ctrl + 1
                        Loop Until ctrl > 1
                    End If

                    ' The reader is closed here when the pass succeeds; after a failure it is
                    ' disposed after the Try instead.
                    S.Close()
                    S.Dispose()

                End If

            Next kbn
            ' The teach-point frame is created once, after both files have been read.
            createTeachPointFrame(m_Scene)

            ' If no part was read, nothing below runs and the function returns its default of
            ' False. Otherwise the local parts array is copied entry by entry into g_PartsInfo,
            ' sized k + 1.
            If k >= 0 Then  '一つ以上のパーツが存在するならば
                ReDim g_PartsInfo(k)
                For L = 0 To k
                    g_PartsInfo(L) = pAry(L)
                Next L

                ' Display is enabled for control groups 1 and 2 when any of their parts has a
                ' robot or positioner axis (1-15); device axes do not count. Example: an axis-3
                ' part with ctrlgrp 2 sets g_DispRobotEnable(1) to &HFF.
                For L = 0 To k
                    With g_PartsInfo(L)
                        If .axis > 0 Then
                            If .axis <= 15 Then
                                If .ctrlgrp > 0 And .ctrlgrp < 3 Then
                                    g_DispRobotEnable(.ctrlgrp - 1) = &HFF
                                End If
                            End If
                        End If
                    End With
                Next L
                ' For each robot, axes 7-9 that exist have their stored vector re-expressed in the
                ' base frame through the inverse of the base frame matrix, and then its Y and Z
                ' components swapped. det receives the determinant and is not used.
                For L = 0 To 1
                    For i = 6 To 8
                        If g_RobotAttribute(L, i).existAxis = True Then
                            mtxv = Matrix.Invert(det, m_RobotBaseFrame(L).GetMatrix)
                            Pos = Vector3.TransformNormal(g_RobotAttribute(L, i).vec, mtxv)
                            g_RobotAttribute(L, i).vec = New Vector3(Pos.X, Pos.Z, Pos.Y)
                        End If
                    Next i
                Next L
                ' Coils are built for both control groups, then marks are shown and the layer
                ' state is refreshed before True is returned.
                For ctrl = 0 To 1
                    createCoil(ctrl)
                Next ctrl
                dispMark(1)
                changeLayer(True)
                initGeometry = True
            End If

        Catch ex As Exception
            ' An exception in either pass ends the whole load. It is logged, the message shows the
            ' number and text of the line being parsed, and the function returns False without
            ' copying any parts to g_PartsInfo.
            System.Console.WriteLine(ex.Message & ex.StackTrace)
            frmMsgBox.Instance.Disp(My.Resources.str9008 & vbCrLf & "Line #" & Lcnt & ": " & strData, MsgBoxStyle.Critical, "")
        End Try

        ' This runs after both success and failure, so an exception cannot leave the file open.
        ' Disposing a reader that was already closed above has no further effect.
        If S IsNot Nothing Then
            S.Dispose()
        End If
        S = Nothing
        sw.Stop()
        System.Console.WriteLine("initGeometry()完了 : {0}", sw.Elapsed)

    End Function

End Class
