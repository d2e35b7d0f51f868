' Finds marked passes in "R*.csv" log files and turns a chosen pass into a work-coordinate temp
' file. GetTurnGreenList picks files by name prefix and the eight-character date key that follows
' it, then scans rows for a pass that opens and closes. A pass opens when WorkCode becomes
' non-empty or Count leaves 0, and closes on the reverse change. Each pass is returned as a
' TurnGreenDispLine holding its file and 1-based line range, which is what Import later takes.
' Import re-reads that range and writes converted rows to a fixed temp path, which FilePath then
' returns.
Imports System.Text
Imports Microsoft.DirectX


Friend Class CTurnGreenData
    ''' <summary>
    ''' ターンインポート一覧１行
    ''' </summary>
    Friend Structure TurnGreenDispLine

        Public Number As Integer
        ''' <summary>
        ''' Holds the work code or count text returned by checkStart for the row that opened the
        ''' pass.
        ''' </summary>
        Public Count As String
        Public StartDate As String
        Public EndDate As String
        Public FilePath As String
        Public StartLineNo As Integer
        Public EndLineNo As Integer
    End Structure

    ''' <summary>
    ''' An instance field rather than a local, so Number keeps counting up across calls to
    ''' GetTurnGreenList on the same object.
    ''' </summary>
    Private turnGreenDisp As TurnGreenDispLine
    ''' <summary>
    ''' Set by Import to the temp output file and exposed through FilePath.
    ''' </summary>
    Private turnGreenFilePath As String

    ''' <summary>
    ''' ターンリストファイルパス
    ''' </summary>
    Public ReadOnly Property FilePath()
        Get
            Return turnGreenFilePath
        End Get
    End Property

    ''' <summary>
    ''' ターンのリストを返す
    ''' </summary>
    ''' <param name="dir"></param>
    ''' <param name="headerR">Rファイル名のヘッダー(登録A1)</param>
    ''' <param name="startDate"></param>
    ''' <param name="endDate"></param>
    ''' <returns></returns>
    Public Function GetTurnGreenList(ByVal dir As String, ByVal headerR As String, ByVal startDate As String, ByVal endDate As String) As List(Of TurnGreenDispLine)

        ' Sorting by full path puts same-prefix files in ascending date-key order, so passes come
        ' out in file order.
        Dim files As String()
        files = System.IO.Directory.GetFiles(dir, "R*.csv")
        Dim fileList As List(Of String) = New List(Of String)()
        Dim sortedFileList As List(Of String) = New List(Of String)()
        fileList.AddRange(files)
        fileList.Sort()

        ' Keeps the first ten characters, assumed to be "yyyy/MM/dd", and drops the slashes,
        ' giving an eight-digit "yyyyMMdd" key for comparison.
        Dim startYYMMDD = startDate.Substring(0, 10).Replace("/", "")
        Dim endYYMMDD = endDate.Substring(0, 10).Replace("/", "")
        Dim headerOfFileName = "R" + headerR

        For Each file In fileList
            Dim fileName As String = System.IO.Path.GetFileName(file)
            ' Only names that begin with "R" followed by headerR are considered. The eight
            ' characters right after that prefix are the file's date key.
            If fileName.Substring(0, headerOfFileName.Length) = headerOfFileName Then
                Dim yymmdd = fileName.Substring(headerOfFileName.Length, 8)
                Console.WriteLine(yymmdd)
                ' Both sides are eight-digit strings, so string order matches date order and the
                ' range includes both ends.
                If (yymmdd >= startYYMMDD) And (yymmdd <= endYYMMDD) Then
                    sortedFileList.Add(file)
                End If
            End If
        Next

        ' preLine is set before the file loop and is not reset per file. The first data row of a
        ' later file is therefore compared with the last row of the file before it.
        Dim lineNo As Integer = 0
        Dim line As String = ""
        Dim preLine As String = ""
        Dim dataField As String()
        Dim preDataField As String()
        Dim dispDateTime As DateTime

        Dim TurnGreenList As List(Of TurnGreenDispLine) = New List(Of TurnGreenDispLine)
        Dim isInWeld As Boolean = False

        For Each file In sortedFileList

            'ファイルを開く
            Using sr As New System.IO.StreamReader(file, System.Text.Encoding.GetEncoding("Shift_JIS"))
                lineNo = 0

                'ヘッダ部と、実データが有る部分を読み込む 
                While sr.Peek() > -1
                    line = sr.ReadLine()

                    lineNo = lineNo + 1
                    If lineNo = 1 Then
                        Continue While
                    End If

                    'データ行を読み込む
                    dataField = Split(line, ",")
                    preDataField = Split(line, ",")
                    If preLine <> "" Then
                        preDataField = Split(preLine, ",")
                    End If

                    '＜＜ターンする区間の開始と、終了をチェックする＞＞
                    Dim startCode As String = checkStart(preDataField(TurnGreenInportLine.WorkCode), dataField(TurnGreenInportLine.WorkCode), preDataField(TurnGreenInportLine.Count), dataField(TurnGreenInportLine.Count))
                    ' A start is only accepted while no pass is open. A second start signal inside
                    ' an open pass is ignored until a close is seen.
                    If Not isInWeld AndAlso (startCode <> "") Then
                        '開始
                        turnGreenDisp.Number += 1
                        turnGreenDisp.Count = startCode
                        ' An unreadable clock time still opens the pass, but its start shows the
                        ' placeholder "0001/01/01".
                        If DateTime.TryParse(dataField(TurnGreenInportLine.ClockTime), dispDateTime) Then
                            turnGreenDisp.StartDate = DateTime.Parse(dataField(TurnGreenInportLine.ClockTime)).ToString("yyyy/MM/dd HH:mm")
                        Else
                            turnGreenDisp.StartDate = "0001/01/01"
                        End If
                        turnGreenDisp.FilePath = file
                        turnGreenDisp.StartLineNo = lineNo
                        ' -1 marks the pass as open. The end-of-file check below uses this to
                        ' close passes that run to the last row.
                        turnGreenDisp.EndLineNo = -1
                        isInWeld = True

                    ElseIf isInWeld AndAlso checkEnd(preDataField(TurnGreenInportLine.WorkCode), dataField(TurnGreenInportLine.WorkCode), preDataField(TurnGreenInportLine.Count), dataField(TurnGreenInportLine.Count)) Then
                        '終了
                        dataField = Split(preLine, ",")
                        If DateTime.TryParse(dataField(TurnGreenInportLine.ClockTime), dispDateTime) Then
                            turnGreenDisp.EndDate = DateTime.Parse(dataField(TurnGreenInportLine.ClockTime)).ToString("yyyy/MM/dd HH:mm")
                        Else
                            turnGreenDisp.EndDate = "0001/01/01"
                        End If
                        turnGreenDisp.EndLineNo = lineNo - 1
                        isInWeld = False
                        ' TurnGreenDispLine is a Structure, so Add stores a copy. The resets below
                        ' do not touch the stored entry, and Number is left as is so the next pass
                        ' continues the count.
                        TurnGreenList.Add(turnGreenDisp)

                        turnGreenDisp.Count = 0
                        turnGreenDisp.StartDate = String.Empty
                        ' StartLineNo -1 tells the end-of-file check that no pass is open.
                        turnGreenDisp.StartLineNo = -1
                        turnGreenDisp.EndDate = String.Empty
                        turnGreenDisp.EndLineNo = -1
                    End If

                    preLine = line
                End While
            End Using

            ' A pass still open at the end of a file is closed there. Here the time uses Parse
            ' without TryParse, so an unreadable time throws.
            If (turnGreenDisp.EndLineNo = -1) And (turnGreenDisp.StartLineNo <> -1) Then
                '終了
                dataField = Split(preLine, ",")
                turnGreenDisp.EndDate = DateTime.Parse(dataField(TurnGreenInportLine.ClockTime)).ToString("yyyy/MM/dd HH:mm")
                ' The pass ends on the file's last row, whose number is still in lineNo.
                turnGreenDisp.EndLineNo = lineNo
                isInWeld = False
                TurnGreenList.Add(turnGreenDisp)
            End If

            ' Shows the wait cursor and pumps UI messages between files so the window stays
            ' responsive during long scans.
            Cursor.Current = Cursors.WaitCursor
            Application.DoEvents()
        Next

        Return TurnGreenList

    End Function

    '前の行から、ターンが始まったか、チェックする
    Private Function checkStart(preWorkCode As String, nowWorkCode As String, preCount As String, nowCount As String) As String
        If preWorkCode = "" And nowWorkCode <> "" Then
            Return nowWorkCode
        ElseIf preCount = 0 And nowCount <> 0 Then
            Return nowCount
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Mirrors checkStart: True when WorkCode goes from non-empty to empty, or Count goes from
    ''' non-zero to 0.
    ''' </summary>
    Private Function checkEnd(preWorkCode As String, nowWorkCode As String, preCount As String, nowCount As String) As Boolean
        If preWorkCode <> "" And nowWorkCode = "" Then
            Return True
        ElseIf preCount <> 0 And nowCount = 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Field order of a log row that has leading Control and WeldX/Y/Z columns. Shared names sit
    ''' four positions higher than in TurnGreenInportLine.
    ''' </summary>
    Friend Enum TurnGreenLine
        Control
        WeldX
        WeldY
        WeldZ
        ClockTime
        TransitTime
        Job
        StepNo
        StartEnd
        MainJob
        Status
        StartJob
        tartStep
        OCurrent
        SensX
        SensY
        SensZ
        ShiftX
        ShiftY
        ShiftZ
        ErrorNo
        Comment
        ErrorJob
        ErrorStep
        Mode
        Count
        EulerA
        EulerB
        EulerC
        SearchSftX
        SearchSftY
        SearchSftZ
        SearchGap
        RobotSP
        RobotX
        RobotY
        RobotZ
        ShiftA
        ShiftB
        ShiftC
        ShiftR
        ShiftS
        ShiftT
        LogNo
        ACurrent
        Cur_StdDev
        OVolt
        AVolt
        Vol_StdDev
        Speed
        WvAmp
        WvFreq
        SensAimX
        SensAimZ
        CH3
        CH3_StdDev
        CH4
        CH4_StdDev
        Arc_Failed
        GasCheck
        SlideR
        SlideS
        SlideT
        PosU
        PosV
        PosW
        PosJ
        PosK
        PosL
        Im
        WorkID
        WorkCode
        TgSub
        Label
        TurnGreenMax
    End Enum
    ''' <summary>
    ''' Column indices used for the CSV rows read here, from ClockTime at 0 to Label at 69.
    ''' TurnGreenMax is 70, the field count that Import pads rows up to.
    ''' </summary>
    Friend Enum TurnGreenInportLine
        ClockTime
        TransitTime
        Job
        StepNo
        StartEnd
        MainJob
        Status
        StartJob
        tartStep
        OCurrent
        SensX
        SensY
        SensZ
        ShiftX
        ShiftY
        ShiftZ
        ErrorNo
        Comment
        ErrorJob
        ErrorStep
        Mode
        Count
        EulerA
        EulerB
        EulerC
        SearchSftX      '25
        SearchSftY
        SearchSftZ
        SearchGap
        RobotSP     '29
        RobotX      '30
        RobotY      '31
        RobotZ      '32
        ShiftA      '33
        ShiftB      '34
        ShiftC      '35
        ShiftR      '36
        ShiftS      '37
        ShiftT      '38
        LogNo       '39
        ACurrent    '40
        Cur_StdDev  '41
        OVolt       '42
        AVolt       '43
        Vol_StdDev  '44
        Speed       '45
        WvAmp       '46
        WvFreq      '47
        SensAimX    '48
        SensAimZ    '49
        CH3     '50
        CH3_StdDev     '51
        CH4     '52
        CH4_StdDev    '53
        Arc_Failed   '54
        GasCheck    '55
        SlideR  '56
        SlideS  '57
        SlideT  '58
        PosU    '59
        PosV    '60
        PosW    '61
        PosJ    '62
        PosK    '63
        PosL    '64
        Im      '65
        WorkID  '66
        WorkCode    '67
        TgSub   '68
        Label
        TurnGreenMax
    End Enum

    ''' <summary>
    ''' Converts the rows of one pass into a temp file and returns False if a check or conversion
    ''' fails. Within the pass range, each run of rows with Status "1" becomes a group. The group
    ''' has a header row "Weld-TGn", then an "80," row for its first position, then "81," rows for
    ''' later positions. Groups are buffered in weldLineList and written when Status leaves "1" or
    ''' EndLineNo is reached. ConvertAndSetData updates RobotPositon to the last emitted position,
    ''' which later rows are measured against.
    ''' </summary>
    Public Function Import(ByRef turnGreenDisp As TurnGreenDispLine, ByVal readPitch As Integer, ByVal rowNo As Integer, ByRef partsId As String, ByVal mount As String, ByVal recorder As Boolean) As Boolean
        Dim lineNumber As Integer = 0

        Try
            Cursor.Current = Cursors.WaitCursor
            ' Formats the colour as eight hex digits and drops the two highest-order digits,
            ' leaving six.
            Dim color As String = CWeldSetup.Instance.TurnGreenSphereColor.ToString("X8").Substring(2)
            Me.turnGreenFilePath = g_TempFolder + "\\" + "ClipFile.tmp"

            'ファイルを開く
            Using sw As New System.IO.StreamWriter(Me.turnGreenFilePath, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
                Using sr As New System.IO.StreamReader(turnGreenDisp.FilePath, System.Text.Encoding.GetEncoding("Shift_JIS"))
                    Dim dataField As String()
                    Dim newDataField As String()
                    Dim RobotPositon(14) As Integer
                    Dim preRobotPositon(14) As Integer
                    Dim beforeSpherePos(14) As Integer
                    Dim count As Integer = 1
                    Dim isInTurn As Boolean = False
                    Dim isStarted As Boolean = False
                    Dim logNo As Integer = -1
                    Dim line As String
                    Dim cachedWeldingLine As String = ""
                    Dim xyPitch As Integer = 0

                    Dim weldLineList As List(Of String) = New List(Of String)
                    If recorder Then
                        If Not g_DispCtrl.m_Recorder Then
                            frmRecorder.Instance.Show()
                        End If
                        frmRecorder.Instance.InitList()
                    End If

                    sw.WriteLine("80,(No comment)")
                    While sr.Peek() > -1
                        line = sr.ReadLine()
                        ' NUL characters are removed before splitting, so they cannot end up
                        ' inside fields.
                        line = line.Replace(Chr(&H0), "")
                        dataField = Split(line, ",")

                        '行ごとチェックとマシンチェック
                        'データ行を読み込む
                        If lineNumber = 0 Then
                            ' Only the file's first line is checked. With fewer than 68 fields it
                            ' shows a message and the import stops.
                            If dataField.Length < TurnGreenInportLine.TgSub Then
                                frmMsgBox.Instance.Disp(My.Resources.str6983 & vbCr & vbLf & "Line# " & lineNumber, MsgBoxStyle.Critical, "")
                                Return False
                            End If
                        End If
                        ' lineNumber becomes 1-based here, matching the StartLineNo and EndLineNo
                        ' counted by GetTurnGreenList.
                        lineNumber = lineNumber + 1

                        '最初の溶接開始行をスキップ
                        If lineNumber < turnGreenDisp.StartLineNo Then
                            Continue While
                        End If

                        ' Rows at and after EndLineNo are not converted. The buffered group is
                        ' closed and written, and reading stops.
                        If lineNumber >= turnGreenDisp.EndLineNo Then
                            ' Closing a group: if the entry before last is an "81," row, it is
                            ' relabelled "82,", and the last entry is dropped. With a buffer of
                            ' header, "80," row, "81," row, the "80," row is not relabelled
                            ' because it does not start with "81,".
                            If weldLineList.Count > 2 AndAlso weldLineList(weldLineList.Count - 2).StartsWith("81,") Then
                                weldLineList(weldLineList.Count - 2) = "82," & weldLineList(weldLineList.Count - 2).Substring(3)
                            End If

                            If weldLineList.Count > 1 Then
                                weldLineList.RemoveAt(weldLineList.Count - 1)
                            Else
                                Console.WriteLine("データ１個")
                            End If
                            For Each weldLine As String In weldLineList
                                sw.WriteLine(weldLine)
                            Next
                            weldLineList.Clear()
                            Exit While
                        End If

                        If Not isInTurn AndAlso dataField(TurnGreenInportLine.Status) = "1" Then
                            isInTurn = True
                        End If

                        ' The turn has just ended. A row still cached because it fell under the
                        ' pitch limit is emitted first as "81,", and then the group is closed and
                        ' flushed the same way as at EndLineNo.
                        If isInTurn AndAlso dataField(TurnGreenInportLine.Status) <> "1" Then
                            'ステータスが1でなくなったら終了
                            If cachedWeldingLine <> "" Then
                                If Not ConvertAndSetData(cachedWeldingLine, rowNo, partsId, recorder, "81,", weldLineList, RobotPositon) Then
                                    Return False
                                End If
                            End If
                            isInTurn = False
                            isStarted = False

                            If weldLineList.Count > 2 AndAlso weldLineList(weldLineList.Count - 2).StartsWith("81,") Then
                                weldLineList(weldLineList.Count - 2) = "82," & weldLineList(weldLineList.Count - 2).Substring(3)
                            End If

                            If weldLineList.Count > 1 Then
                                weldLineList.RemoveAt(weldLineList.Count - 1)
                            Else
                                Console.WriteLine("データ１個")
                            End If


                            For Each weldLine As String In weldLineList
                                sw.WriteLine(weldLine)
                            Next
                            weldLineList.Clear()
                            Continue While
                        End If

                        ' Rows outside a Status "1" run are skipped.
                        If (Not isInTurn) Then
                            Continue While
                        End If

                        ' logNo is only updated when recorder is set. Without recorder, this block
                        ' has no effect. With it, the recorder gets a "JOB" heading each time the
                        ' Job column changes.
                        If isInTurn AndAlso logNo <> dataField(TurnGreenInportLine.Job) Then
                            If recorder Then
                                logNo = dataField(TurnGreenInportLine.Job)
                                frmRecorder.Instance.AppendList("JOB" & logNo, False)
                                frmRecorder.Instance.AppendList("  Step" + " " + "LogNo", False)
                            End If
                        End If

                        ' Pads the raw line with commas up to 70 fields. A 60-field line gets 10
                        ' commas. Only line is padded, not dataField.
                        If dataField.Length < 70 Then
                            For i As Integer = 1 To 70 - dataField.Length
                                line = line + ","
                            Next
                        End If

                        If Not isStarted Then
                            '出力する行を作成
                            newDataField = New String(20) {}
                            For i As Integer = 0 To 19
                                newDataField(i) = "0"
                            Next

                            newDataField(1) = "Weld-TG" & count
                            ' count numbers the groups from 1 within a single Import call.
                            count = count + 1
                            newDataField(2) = mount
                            newDataField(5) = color
                            newDataField(19) = "2"
                            Dim cachedtGreenConvertedLine As String = ""
                            For i As Integer = 0 To 19
                                cachedtGreenConvertedLine = cachedtGreenConvertedLine + newDataField(i)
                                If i < 19 Then
                                    cachedtGreenConvertedLine = cachedtGreenConvertedLine + ","
                                End If
                            Next
                            weldLineList.Add(cachedtGreenConvertedLine)

                            ' The first row of a group is emitted as "80,". This also sets
                            ' RobotPositon to that row's position, so the next rows are measured
                            ' from it.
                            If Not ConvertAndSetData(line, rowNo, partsId, recorder, "80,", weldLineList, RobotPositon) Then
                                Return False
                            End If
                            isStarted = True
                            Continue While
                        End If

                        'ここまで来たら溶接中
                        cachedWeldingLine = line

                        '30~32のロボット座標を配列へ
                        SetPosition(dataField, preRobotPositon)

                        'XYZ座標を比較して変わっていないときは次の行へ
                        If PositionCompare(RobotPositon, preRobotPositon) Then
                            Continue While
                        End If

                        If readPitch <> 0 Then
                            Dim sum1 As Integer = RobotPositon(0) + RobotPositon(1) + RobotPositon(2)
                            Dim sum2 As Integer = preRobotPositon(0) + preRobotPositon(1) + preRobotPositon(2)
                            Dim v1 As Vector3 = New Vector3(RobotPositon(0), RobotPositon(1), RobotPositon(2))
                            Dim v2 As Vector3 = New Vector3(preRobotPositon(0), preRobotPositon(1), preRobotPositon(2))
                            Dim v3 As Vector3 = Vector3.Subtract(v2, v1)
                            Dim pitch As Integer
                            ' pitch is the straight-line distance between the two points, rounded
                            ' to an Integer.
                            pitch = CInt(v3.Length())

                            ' The distance is measured from the last emitted point. With
                            ' readPitch 10, rows closer than 10 to that point are skipped.
                            Dim keisan As Integer = Math.Abs(sum2 - sum1)
                            If pitch < readPitch Then
                                xyPitch = pitch
                                Continue While
                            End If
                            xyPitch = 0

                        End If

                        ' ConvertAndSetData clears line by reference and moves RobotPositon to
                        ' this row.
                        If Not ConvertAndSetData(line, rowNo, partsId, recorder, "81,", weldLineList, RobotPositon) Then
                            Return False
                        End If

                        cachedWeldingLine = ""
                        Continue While
                    End While

                    ' A row still cached when reading stops is converted into weldLineList with
                    ' code "82,".
                    If cachedWeldingLine <> "" Then
                        If Not ConvertAndSetData(cachedWeldingLine, rowNo, partsId, recorder, "82,", weldLineList, RobotPositon) Then
                            Return False
                        End If
                    End If

                End Using
            End Using

        Catch ex As Exception
            Console.WriteLine(ex.Message + vbCrLf + ex.StackTrace)
            frmMsgBox.Instance.Disp(My.Resources.str9008 & vbCr & vbLf & "Line# " & lineNumber, MsgBoxStyle.Critical, "")
            Err.Clear()
            Return False
        Finally
            Cursor.Current = Cursors.Default
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Converts one raw row and appends controlCode plus the converted text to weldLineList.
    ''' beforeSpherePos is then set from the unconverted fields. The caller's string is cleared by
    ''' reference, which is how cachedWeldingLine and line are emptied after use.
    ''' </summary>
    Private Function ConvertAndSetData(ByRef turnGreenLineData As String, ByVal rowNo As Integer, ByRef partsId As String, ByVal recorder As Boolean, ByRef controlCode As String, ByRef weldLineList As List(Of String), ByRef beforeSpherePos As Integer()) As Boolean
        Dim convertedLine As String
        ' The conversion edits this copy, so turnGreenLineData still holds the raw fields when the
        ' position is read below.
        convertedLine = turnGreenLineData
        If Not ConvertTurnGreenToWorkData(convertedLine, rowNo, partsId, recorder) Then
            Return False
        End If

        weldLineList.Add(controlCode + convertedLine)

        Dim newDataField As String() = Split(turnGreenLineData, ",")
        SetPosition(newDataField, beforeSpherePos)
        turnGreenLineData = ""

        Return True
    End Function

    ''' <summary>
    ''' Converts the row's robot position through CJobs.ConvertRobotToWorkPosition. On success, the
    ''' work X, Y and Z are placed in front of the original fields, giving "X,Y,Z,raw fields". It
    ''' returns False when the conversion fails, and exceptions are logged and rethrown to Import.
    ''' </summary>
    Private Function ConvertTurnGreenToWorkData(ByRef turnGreenLineData As String, ByVal makeDgRowNo As Integer, ByRef partsId As String, ByVal recorder As Boolean) As Boolean
        Dim ret As Boolean = False
        Try

            Dim newDataField As String() = Split(turnGreenLineData, ",")
            Dim modelName As String = ""

            Dim RobotPositon(14) As Integer
            SetPosition(newDataField, RobotPositon)

            Dim job As New CJobs
            job.SelectJobs = False
            job.bDispMotion = False
            job.bSetRecorder = recorder
            job.ParentPartNo = CType(makeDgRowNo, Short)
            job.ParentPartID = partsId
            Dim retpos As Vector3
            Cursor.Current = Cursors.WaitCursor
            Application.DoEvents()
            If job.ConvertRobotToWorkPosition(RobotPositon, retpos) Then
                If job.ModelPath <> "" Then
                    modelName = job.ModelPath
                End If

                'ロボット座標をワーク座標へコンバートし、lineDataに追加
                If recorder Then
                    ' The recorder line shows the step right-aligned in 6 characters and the log
                    ' number in 4.
                    Dim str As String = String.Format("{0,6}", newDataField(TurnGreenInportLine.StepNo)) + " " + String.Format("{0,4}", newDataField(TurnGreenInportLine.LogNo))
                    frmRecorder.Instance.AppendList(str, False)
                End If
                turnGreenLineData = retpos.X & "," & retpos.Y & "," & retpos.Z & "," & turnGreenLineData

                ret = True
            Else
                ret = False
            End If
            job = Nothing
        Catch ex As Exception
            Console.WriteLine(ex.Message + vbCrLf + ex.StackTrace)
            Throw
        End Try

        Return ret
    End Function

    ''' <summary>
    ''' True when both arrays match at indices 0 to 2 and 6 to the end. Indices 3 to 5 are ignored.
    ''' </summary>
    Private Function PositionCompare(ByVal befPos As Integer(), ByVal nowPos As Integer()) As Boolean
        Dim i As Integer

        For i = 0 To UBound(befPos)
            If (i < 3) Or (i > 5) Then
                If (befPos(i) <> nowPos(i)) Then
                    Return False
                End If
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Fills 15 slots: 0 to 2 robot XYZ, 3 to 5 Euler angles, 6 to 8 slides R/S/T, and 9 to 14 axes
    ''' U/V/W/J/K/L. Each field string is converted to Integer on assignment.
    ''' </summary>
    Private Sub SetPosition(ByRef lineDataArray As String(), ByRef position As Integer())
        position(0) = lineDataArray(TurnGreenInportLine.RobotX)
        position(1) = lineDataArray(TurnGreenInportLine.RobotY)
        position(2) = lineDataArray(TurnGreenInportLine.RobotZ)
        position(3) = lineDataArray(TurnGreenInportLine.EulerA)
        position(4) = lineDataArray(TurnGreenInportLine.EulerB)
        position(5) = lineDataArray(TurnGreenInportLine.EulerC)
        position(6) = lineDataArray(TurnGreenInportLine.SlideR)
        position(7) = lineDataArray(TurnGreenInportLine.SlideS)
        position(8) = lineDataArray(TurnGreenInportLine.SlideT)
        position(9) = lineDataArray(TurnGreenInportLine.PosU)
        position(10) = lineDataArray(TurnGreenInportLine.PosV)
        position(11) = lineDataArray(TurnGreenInportLine.PosW)
        position(12) = lineDataArray(TurnGreenInportLine.PosJ)
        position(13) = lineDataArray(TurnGreenInportLine.PosK)
        position(14) = lineDataArray(TurnGreenInportLine.PosL)
    End Sub
End Class
