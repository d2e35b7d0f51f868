' Moves parts data between Shift_JIS text files and the grid on frmMake. ReadDataFile turns each
' line starting with "0," into one grid row of display strings, and adds the motion, shape, rotate
' and text lines that follow into that row's count column; getFileValue maps a displayed cell back
' to its file code. CheckData walks every grid row, calls CheckEachData for each cell, then
' applies rules that span rows, and stops at the first failure after selecting that row and
' showing a message. DivideDataFile copies one numbered parts block out of a data file, and
' GetMatrixOfTargetParts reads "55," lines back from a temporary file written by CreateDataFile.
' Option Compare Text makes every string comparison here ignore case, including the Select Case
' ranges.
Option Compare Text

Partial Class CFile
    ''' <summary>
    ''' Returns True only when every row passes. With iType 1, kinds from resources 1353, 1354,
    ''' 1355, 1356 and 1358 in column 8 are rejected. With iType 0, kinds 1360 and 1361 are
    ''' rejected. The per-kind limits are counted separately for each head kind taken from column
    ''' 10.
    ''' </summary>
    Function CheckData(ByRef iType As Short) As Boolean
        'total data check :
        '    type 0 : data file    type 1 : chamfer data file
        Dim nHeadNum(4) As Short
        ' These counters are indexed by nHeadKind (0 to 4). Index 0 is used until some row's
        ' column 10 matches resource 1400 to 1403. After that, a row whose column 10 matches none
        ' of them keeps the previous row's head kind.
        Dim nBallEndNum(4) As Short
        Dim nLineNum(4) As Short
        Dim nDrillNum(4) As Short
        ' Unlike the arrays, these two counters span the whole grid, so each of kinds 1360 and
        ' 1361 may appear on at most one row in total.
        Dim nPartsHeadNum As Short
        Dim nPartsSubNum As Short
        Dim nHeadKind As Short
        ' Holds the previous row's column 7 value. Starting at -1 forces the first row's value to
        ' be 0.
        Dim nSameContCode As Short
        Dim bRetValue As Boolean
        Dim sData As String
        Dim i, j As Integer
        Dim nTemp As Short

        'init
        For i = 0 To 4
            nHeadNum(i) = 0
            nBallEndNum(i) = 0
            nLineNum(i) = 0
            nDrillNum(i) = 0
        Next
        bRetValue = False
        nSameContCode = -1

        With frmMake.Instance
            '***************************************************
            ' for 1 row
            '***************************************************
            For i = 0 To .dg.Rows.Count - 1
                '***************************************************
                ' for 1 cell
                '***************************************************
                For j = 0 To .dg.Columns.Count - 1

                    sData = .dg.Item(j, i).Value
                    ' A "-" cell skips the per-cell check, since it marks a field that does not
                    ' apply to this row.
                    If sData = "-" Then
                    Else
                        '    check data type(other columns & error check)
                        If CheckEachData(j, .dg.Item(j, i).Value) = False Then
                            .dg.ClearSelection()
                            .dg.Rows.Item(i).Selected = True
                            ' The message title is resource 1300 plus the failing column index, so
                            ' a bad column 9 cell shows str1309 followed by the generic error
                            ' text.
                            frmMsgBox.Instance.Disp(My.Resources.ResourceManager.GetString("str" & CStr(1300 + j)) & " : " & My.Resources.str9003, MsgBoxStyle.Critical, "")
                            GoTo EndFunc
                        End If
                    End If
                Next
                ' Column 7 is checked again here because the cell loop skipped it when it held
                ' "-"; this makes a "-" in column 7 an error.
                If Not IsNumeric(.dg.Item(7, i).Value) Then
                    .dg.ClearSelection()
                    .dg.Rows.Item(i).Selected = True
                    frmMsgBox.Instance.Disp(My.Resources.ResourceManager.GetString("str" & CStr(1307)) & " : " & My.Resources.str9003, MsgBoxStyle.Critical, "")
                    GoTo EndFunc
                End If
                nTemp = .dg.Item(7, i).Value
                ' A value may be 0, or at most one more than the previous row's value. For
                ' example, after a row with 2, the next row accepts 0, 1, 2 or 3 but rejects 4.
                ' Negative values always fail.
                If nTemp < 0 Or (nTemp > 0 And nTemp > nSameContCode + 1) Then
                    .dg.ClearSelection()
                    .dg.Rows.Item(i).Selected = True
                    frmMsgBox.Instance.Disp(My.Resources.ResourceManager.GetString("str" & CStr(1307)) & " : " & My.Resources.str9004, MsgBoxStyle.Critical, "")
                    GoTo EndFunc
                End If
                ' Remembered only after the row passes, so the next row is compared against the
                ' last accepted value.
                nSameContCode = nTemp

                '    data head check
                Select Case .dg.Item(10, i).Value
                    ' Column 10 selects head kind 1 to 4 from resources 1400 to 1403, which index
                    ' the per-kind counters below.
                    Case My.Resources.ResourceManager.GetString("str" & CStr(1400))
                        nHeadKind = 1
                    Case My.Resources.ResourceManager.GetString("str" & CStr(1401))
                        nHeadKind = 2
                    Case My.Resources.ResourceManager.GetString("str" & CStr(1402))
                        nHeadKind = 3
                    Case My.Resources.ResourceManager.GetString("str" & CStr(1403))
                        nHeadKind = 4
                End Select
                Select Case .dg.Item(8, i).Value
                    ' Kind 1350 has no limit here and is not in the zero-vector list at EndCase1,
                    ' so it is never checked further.
                    Case My.Resources.ResourceManager.GetString("str" & CStr(1350))    ' none
                    Case My.Resources.ResourceManager.GetString("str" & CStr(1351))    ' BALL
                        ' Jumping to EndCase1 has the same effect as leaving the Select; these
                        ' kinds carry no count limit.
                        GoTo EndCase1
                    Case My.Resources.ResourceManager.GetString("str" & CStr(1352))    ' square
                        GoTo EndCase1
                    Case My.Resources.ResourceManager.GetString("str" & CStr(1353))    ' punched circle
                        If iType = 1 Then
                            .dg.ClearSelection()
                            .dg.Rows.Item(i).Selected = True
                            frmMsgBox.Instance.Disp(My.Resources.ResourceManager.GetString("str" & CStr(1308)) & " : " & My.Resources.str9010, MsgBoxStyle.Critical, "")
                            GoTo EndFunc
                        End If
                        ' At most one row of kind 1353 is allowed per head kind; a second one is
                        ' rejected.
                        If nBallEndNum(nHeadKind) > 0 Then
                            .dg.ClearSelection()
                            .dg.Rows.Item(i).Selected = True
                            frmMsgBox.Instance.Disp(My.Resources.ResourceManager.GetString("str" & CStr(1308)) & " : " & My.Resources.str9007, MsgBoxStyle.Critical, "")
                            GoTo EndFunc
                        End If
                        nBallEndNum(nHeadKind) = nBallEndNum(nHeadKind) + 1
                    Case My.Resources.ResourceManager.GetString("str" & CStr(1354))    ' line
                        If iType = 1 Then
                            .dg.ClearSelection()
                            .dg.Rows.Item(i).Selected = True
                            frmMsgBox.Instance.Disp(My.Resources.ResourceManager.GetString("str" & CStr(1308)) & " : " & My.Resources.str9010, MsgBoxStyle.Critical, "")
                            GoTo EndFunc
                        End If
                        ' The test is "> 1", so two rows of kind 1354 per head kind pass and only
                        ' a third is rejected.
                        If nHeadNum(nHeadKind) > 1 Then
                            .dg.ClearSelection()
                            .dg.Rows.Item(i).Selected = True
                            frmMsgBox.Instance.Disp(My.Resources.ResourceManager.GetString("str" & CStr(1308)) & " : " & My.Resources.str9006, MsgBoxStyle.Critical, "")
                            GoTo EndFunc
                        End If
                        nHeadNum(nHeadKind) = nHeadNum(nHeadKind) + 1
                    ' Kind 1355 has no count limit; only the iType 1 restriction applies.
                    Case My.Resources.ResourceManager.GetString("str" & CStr(1355))    ' arc
                        If iType = 1 Then
                            .dg.ClearSelection()
                            .dg.Rows.Item(i).Selected = True
                            frmMsgBox.Instance.Disp(My.Resources.ResourceManager.GetString("str" & CStr(1308)) & " : " & My.Resources.str9011, MsgBoxStyle.Critical, "")
                            GoTo EndFunc
                        End If
                    Case My.Resources.ResourceManager.GetString("str" & CStr(1356))    ' circle
                        If iType = 1 Then
                            .dg.ClearSelection()
                            .dg.Rows.Item(i).Selected = True
                            frmMsgBox.Instance.Disp(My.Resources.ResourceManager.GetString("str" & CStr(1308)) & " : " & My.Resources.str9010, MsgBoxStyle.Critical, "")
                            GoTo EndFunc
                        End If
                        ' Kind 1356 is counted in nLineNum, allowing one such row per head kind.
                        If nLineNum(nHeadKind) > 0 Then
                            .dg.ClearSelection()
                            .dg.Rows.Item(i).Selected = True
                            frmMsgBox.Instance.Disp(My.Resources.ResourceManager.GetString("str" & CStr(1308)) & " : " & My.Resources.str9007, MsgBoxStyle.Critical, "")
                            GoTo EndFunc
                        End If
                        nLineNum(nHeadKind) = nLineNum(nHeadKind) + 1
                    Case My.Resources.ResourceManager.GetString("str" & CStr(1358))    ' triangle
                        If iType = 1 Then
                            .dg.ClearSelection()
                            .dg.Rows.Item(i).Selected = True
                            frmMsgBox.Instance.Disp(My.Resources.ResourceManager.GetString("str" & CStr(1308)) & " : " & My.Resources.str9010, MsgBoxStyle.Critical, "")
                            GoTo EndFunc
                        End If
                        ' Kind 1358 allows one row per head kind.
                        If nDrillNum(nHeadKind) > 0 Then
                            .dg.ClearSelection()
                            .dg.Rows.Item(i).Selected = True
                            frmMsgBox.Instance.Disp(My.Resources.ResourceManager.GetString("str" & CStr(1308)) & " : " & My.Resources.str9007, MsgBoxStyle.Critical, "")
                            GoTo EndFunc
                        End If
                        nDrillNum(nHeadKind) = nDrillNum(nHeadKind) + 1
                    Case My.Resources.ResourceManager.GetString("str" & CStr(1359))    ' arrow
                        GoTo EndCase1
                    Case My.Resources.ResourceManager.GetString("str" & CStr(1360))    ' shape parts
                        ' Kinds 1360 and 1361 are accepted only for iType 1, and only once each
                        ' across all rows.
                        If iType = 0 Then
                            .dg.ClearSelection()
                            .dg.Rows.Item(i).Selected = True
                            frmMsgBox.Instance.Disp(My.Resources.ResourceManager.GetString("str" & CStr(1308)) & " : " & My.Resources.str9012, MsgBoxStyle.Critical, "")
                            GoTo EndFunc
                        End If
                        If nPartsHeadNum > 0 Then
                            .dg.ClearSelection()
                            .dg.Rows.Item(i).Selected = True
                            frmMsgBox.Instance.Disp(My.Resources.ResourceManager.GetString("str" & CStr(1308)) & " : " & My.Resources.str9007, MsgBoxStyle.Critical, "")
                            GoTo EndFunc
                        End If
                        nPartsHeadNum = nPartsHeadNum + 1
                    Case My.Resources.ResourceManager.GetString("str" & CStr(1361))
                        If iType = 0 Then
                            .dg.ClearSelection()
                            .dg.Rows.Item(i).Selected = True
                            frmMsgBox.Instance.Disp(My.Resources.ResourceManager.GetString("str" & CStr(1308)) & " : " & My.Resources.str9012, MsgBoxStyle.Critical, "")
                            GoTo EndFunc
                        End If
                        If nPartsSubNum > 0 Then
                            .dg.ClearSelection()
                            .dg.Rows.Item(i).Selected = True
                            frmMsgBox.Instance.Disp(My.Resources.ResourceManager.GetString("str" & CStr(1308)) & " : " & My.Resources.str9007, MsgBoxStyle.Critical, "")
                            GoTo EndFunc
                        End If
                        nPartsSubNum = nPartsSubNum + 1
                End Select
EndCase1:
                ' The condition is true when column 8 equals any of resources 1351, 1352, 1354,
                ' 1355, 1358, 1359, 1360 or 1361. Kinds 1350, 1353 and 1356 skip the vector test.
                If Not (.dg.Item(8, i).Value <> My.Resources.ResourceManager.GetString("str" & CStr(1351)) _
                AndAlso .dg.Item(8, i).Value <> My.Resources.ResourceManager.GetString("str" & CStr(1352)) _
                AndAlso .dg.Item(8, i).Value <> My.Resources.ResourceManager.GetString("str" & CStr(1354)) _
                AndAlso .dg.Item(8, i).Value <> My.Resources.ResourceManager.GetString("str" & CStr(1355)) _
                AndAlso .dg.Item(8, i).Value <> My.Resources.ResourceManager.GetString("str" & CStr(1358)) _
                AndAlso .dg.Item(8, i).Value <> My.Resources.ResourceManager.GetString("str" & CStr(1359)) _
                AndAlso .dg.Item(8, i).Value <> My.Resources.ResourceManager.GetString("str" & CStr(1360))) _
                    OrElse .dg.Item(8, i).Value = My.Resources.ResourceManager.GetString("str" & CStr(1361)) _
Then
                    ' For these kinds, a direction vector with columns 14, 15 and 16 all zero is
                    ' rejected.
                    If CDbl(.dg.Item(14, i).Value) = 0 And CDbl(.dg.Item(16, i).Value) = 0 And CDbl(.dg.Item(15, i).Value) = 0 Then
                        .dg.ClearSelection()
                        .dg.Rows.Item(i).Selected = True
                        frmMsgBox.Instance.Disp(My.Resources.ResourceManager.GetString("str" & CStr(1314)) & " : " & My.Resources.str9005, MsgBoxStyle.Critical, "")
                        GoTo EndFunc
                    End If
                End If
            Next
        End With
        ' Reached only after the last row passes every check; every failure jumps past this line
        ' and leaves False.
        bRetValue = True
EndFunc:
        CheckData = bRetValue
    End Function
    ''' <summary>
    ''' Checks the text of one cell against the rule for its column. Columns without a Case, and
    ''' column 6, always pass. List columns pass only when the text equals one resource string in
    ''' their range. Each list is searched linearly, and on no match the loop index ends one past
    ''' the upper bound, which marks the failure.
    ''' </summary>
    Function CheckEachData(ByVal col As Integer, ByVal sData As String) As Boolean
        Dim bRet As Boolean, i As Short
        Dim axis(29) As String, ctrl(7) As String, shade(2) As String, dTemp As Double

        bRet = True
        Select Case col
            Case 6  'ID No.
            Case 8
                If sData <> My.Resources.ResourceManager.GetString("str" & CStr(1350)) _
                    And sData <> My.Resources.ResourceManager.GetString("str" & CStr(1351)) _
                    And sData <> My.Resources.ResourceManager.GetString("str" & CStr(1352)) _
                    And sData <> My.Resources.ResourceManager.GetString("str" & CStr(1353)) _
                    And sData <> My.Resources.ResourceManager.GetString("str" & CStr(1354)) _
                    And sData <> My.Resources.ResourceManager.GetString("str" & CStr(1355)) _
                    And sData <> My.Resources.ResourceManager.GetString("str" & CStr(1356)) _
                    And sData <> My.Resources.ResourceManager.GetString("str" & CStr(1358)) _
                    And sData <> My.Resources.ResourceManager.GetString("str" & CStr(1359)) _
                    And sData <> My.Resources.ResourceManager.GetString("str" & CStr(1360)) _
                    And sData <> My.Resources.ResourceManager.GetString("str" & CStr(1361)) _
                Then
                    bRet = False
                End If
            Case 10
                ' If none of resources 1400 to 1403 match, the loop finishes with i = 4, so i > 3
                ' means the value is invalid.
                For i = 0 To 3
                    If sData = My.Resources.ResourceManager.GetString("str" & CStr(1400 + i)) Then Exit For
                Next
                If i > 3 Then bRet = False
            Case 9
                ' Builds the 30 allowed axis names from resources 1430 to 1459, the same range
                ' ReadDataFile uses for column 9.
                For i = 0 To 29
                    axis(i) = My.Resources.ResourceManager.GetString("str" & CStr(1430 + i))
                Next
                For i = 0 To UBound(axis)
                    If axis(i) = sData Then Exit For
                Next
                If i > UBound(axis) Then
                    bRet = False
                End If
            Case 20
                ' Column 20 accepts resources 1370 to 1377, the names ReadDataFile writes for face
                ' codes 0 to 7.
                For i = 0 To 7
                    ctrl(i) = My.Resources.ResourceManager.GetString("str" & CStr(1370 + i))
                Next
                For i = 0 To UBound(ctrl)
                    If ctrl(i) = sData Then Exit For
                Next
                If i > UBound(ctrl) Then
                    bRet = False
                End If
            Case 21
                ' Column 21 accepts resources 1480 to 1482, matching shade codes 0 to 2.
                For i = 0 To 2
                    shade(i) = My.Resources.ResourceManager.GetString("str" & CStr(1480 + i))
                Next
                For i = 0 To UBound(shade)
                    If shade(i) = sData Then Exit For
                Next
                If i > UBound(shade) Then
                    bRet = False
                End If
            Case 7  '连续对象
                ' Only numeric form is checked here; the sequence rule for column 7 is applied in
                ' CheckData.
                If Not IsNumeric(sData) Then
                    bRet = False
                End If
            Case 11, 12, 13, 14, 15, 16         ' position, vector
                If Not IsNumeric(sData) Then
                    bRet = False
                End If
            Case 18 'color
                ' Resource 1365 is accepted as the default value. Otherwise the "&H" prefix makes
                ' IsNumeric test the text as hexadecimal, so "FF00" passes and "G1" fails. Trim
                ' removes the 20 trailing spaces that ReadDataFile appends.
                If sData <> My.Resources.ResourceManager.GetString("str" & CStr(1365)) Then
                    If Not IsNumeric("&H" & Trim(sData)) Then
                        bRet = False
                    End If
                End If
            Case 19 'alpha
                If sData <> My.Resources.ResourceManager.GetString("str" & CStr(1365)) Then
                    If Not IsNumeric(sData) Then
                        bRet = False
                    Else
                        dTemp = CDbl(sData)
                        ' Alpha must lie in the closed range 0 to 1, so "0.5" and "1" pass while
                        ' "1.2" and "-0.1" fail.
                        If dTemp < 0 Or dTemp > 1 Then
                            bRet = False
                        End If
                    End If
                End If
        End Select
        CheckEachData = bRet
    End Function
    ''' <summary>
    ''' Parses a data file into grid rows and returns True on success. On any runtime error it shows
    ''' a message with the number of the line being read, closes the reader and returns False. Row
    ''' -1 also takes txtName from the first non-blank line, Row 0 appends after the existing rows,
    ''' and a positive Row inserts the new rows starting at grid index Row-1.
    ''' </summary>
    Function ReadDataFile(ByVal Row As Integer, ByVal ReadFile As String) As Boolean
        'data file read
        '      ReadFile : complete path for file
        Dim sb As System.IO.StreamReader = Nothing
        Dim nLineCount As Integer
        Dim buf As String
        Dim StObjectLine As String
        Dim RecNum As Integer
        Dim i As Integer
        Dim vCtl As Object
        Dim loopn As Integer
        Dim nCtrl As Integer
        Dim nPage As Integer
        Dim bIns As Boolean = False
        Dim nCreoCount As Integer
        Dim bFlag As Boolean
        Dim bWeld As Boolean
        Dim nWk As Short
        Dim sRow(39) As String

        ReadDataFile = False
        On Error GoTo readerr_Renamed
        ' From here on, any error jumps to readerr_Renamed, which reports nLineCount, so that
        ' counter must be incremented before each read.
        sb = New System.IO.StreamReader(ReadFile, System.Text.Encoding.GetEncoding("Shift_JIS"))
        ' A line starting with this marker sets the weld mark of the current parts row.
        StObjectLine = "'###PartsHead###"
        nWk = Len(StObjectLine)
        With frmMake.Instance
            'read data file
            If Row = -1 Then
                ' When Row is -1, rows are added with nPage starting at 0, and nPage-1 is later
                ' used as the index of the row just added. These match only if the grid is empty
                ' when the read starts.
                bIns = False
                nPage = 0
            ElseIf Row = 0 Then
                bIns = False
                nPage = .dg.Rows.Count
            Else
                bIns = True
                ' For example, Row = 3 gives nPage = 2, so the first parts head is inserted at
                ' index 2, the next at 3, and so on, keeping the file order.
                nPage = Row - 1
            End If
            'name
            Do
                ' Skips leading blank lines to find the name line. The loop also stops at end of
                ' stream, so a file of blank lines leaves buf blank.
                nLineCount = nLineCount + 1
                buf = CStr(sb.ReadLine)
                If Trim(buf) <> "" Or sb.Peek = -1 Then
                    Exit Do
                End If
            Loop
            If Row = -1 Then
                frmMake.Instance.txtName.Text = buf
            End If
            '-------------------------------------
            Do While sb.Peek <> -1
                nLineCount = nLineCount + 1
                buf = CStr(sb.ReadLine())

                ' The lines that follow a head feed the weld flag and count of that head's row.
                ' Those values are therefore written into the previous row only when the next
                ' head, or the end of file, is reached.
                If Left(buf, 2) = "0," Then             ' parts head

                    If bFlag Then
                        If bWeld Then .dg.Item(4, nPage - 1).Value = "+"
                        If nCreoCount > 0 Then
                            .dg.Item(5, nPage - 1).Value = CStr(nCreoCount)
                        End If
                    End If
                    bWeld = False
                    nCreoCount = 0

                    nPage = nPage + 1
                    RecNum = RecNum + 1
                    vCtl = Split(buf, ",")
                    ' Extends the field array to 21 elements so that short lines can still be
                    ' indexed by every enPf member. The added elements are Nothing, which compares
                    ' equal to "" in the tests below.
                    ReDim Preserve vCtl(20)
                    ' (0)id
                    sRow(0) = CStr(nPage)
                    ' Source file and record number are filled only for the kinds listed. Because
                    ' the range compares strings, any kind text that sorts between "0" and "9"
                    ' also matches.
                    Select Case vCtl(enPf.kind)
                        Case "0" To "9", "10", "11"
                            sRow(1) = ReadFile
                            sRow(2) = CStr(RecNum)
                        Case Else
                            sRow(1) = "-"
                            sRow(2) = "-"
                    End Select

                    ' Marks fields that do not apply to kinds 0, 2 and 9 as "-", so that CheckData
                    ' skips them.
                    Select Case vCtl(enPf.kind)
                        Case "0"
                            For i = 13 To 18
                                vCtl(i) = "-"
                            Next
                        Case "2", "9"
                            For i = 13 To 15
                                vCtl(i) = "-"
                            Next
                    End Select
                    ' Empty optional fields default to "0" before they are mapped to display
                    ' strings.
                    If vCtl(enPf.color) = "" Then vCtl(enPf.color) = "0"
                    If vCtl(enPf.alpha) = "" Then vCtl(enPf.alpha) = "0"
                    If vCtl(enPf.clsn) = "" Then vCtl(enPf.clsn) = "0"
                    If vCtl(enPf.face) = "" Then vCtl(enPf.face) = "0"
                    If vCtl(enPf.shade) = "" Then vCtl(enPf.shade) = "0"
                    ' (3)div
                    If vCtl(enPf.div) = "" Or vCtl(enPf.div) = "0" Then
                        ' A divider of "0" or empty is shown as a blank cell.
                        sRow(3) = ""
                    Else
                        sRow(3) = vCtl(enPf.div)
                    End If
                    ' (4)weld mark  (5)count
                    sRow(4) = ""
                    sRow(5) = "-"
                    ' (6)ID No.
                    If vCtl(enPf.ID) = "" Or vCtl(enPf.ID) = "0" Then
                        ' A missing or zero ID is shown as "-", which also hides color and alpha
                        ' further down.
                        sRow(6) = "-"
                    Else
                        sRow(6) = vCtl(enPf.ID)
                    End If
                    ' (7)mount
                    sRow(7) = vCtl(enPf.mount)
                    ' (8)kind
                    sRow(8) = My.Resources.ResourceManager.GetString("str" & CStr(1350 + CShort(vCtl(enPf.kind))))
                    ' (9)axis
                    If vCtl(enPf.axis) > 0 Then
                        ' The file axis is 1-based. For example, axis 3 gives loopn 2 and resource
                        ' 1432, and axis 0 shows "-" in both columns 9 and 10.
                        loopn = vCtl(enPf.axis) - 1
                        sRow(9) = My.Resources.ResourceManager.GetString("str" & CStr(1430 + loopn))

                        ' (10)control group
                        nCtrl = vCtl(enPf.ctrlgrp) - 1
                        ' A control group of 0 or empty would give -1, so it is clamped to the
                        ' first group, resource 1400.
                        If nCtrl < 0 Then nCtrl = 0
                        ' Only axes 1 to 15 (loopn 0 to 14) carry a control group; higher axes
                        ' show "-".
                        If loopn <= 14 Then
                            sRow(10) = My.Resources.ResourceManager.GetString("str" & CStr(1400 + nCtrl))
                        Else
                            sRow(10) = "-"
                        End If
                    Else
                        sRow(9) = "-"
                        sRow(10) = "-"
                    End If

                    ' (11)pos-x  (12)pos-z  (13)pos-y
                    sRow(11) = vCtl(enPf.posX)
                    ' The grid stores positions in x, z, y order, and the vectors below follow the
                    ' same order.
                    sRow(12) = vCtl(enPf.posZ)
                    sRow(13) = vCtl(enPf.posY)
                    ' (14)vec-x  (15)vec-z  (16)vec-y
                    sRow(14) = vCtl(enPf.vecX)
                    sRow(15) = vCtl(enPf.vecZ)
                    sRow(16) = vCtl(enPf.vecY)
                    ' (17)arc...clockwise/counterclockwise
                    If vCtl(enPf.clsn) = "0" Then
                        ' clsn "0" shows resource 1366 and any other value shows 1367;
                        ' getFileValue maps 1367 back to "1" and everything else to "0".
                        sRow(17) = My.Resources.ResourceManager.GetString("str" & CStr(1366))
                    Else
                        sRow(17) = My.Resources.ResourceManager.GetString("str" & CStr(1367))
                    End If
                    ' (18)color
                    If vCtl(enPf.ID) = "" Or vCtl(enPf.ID) = "0" Then
                        ' Color and alpha are shown only for rows that have an ID.
                        sRow(18) = "-"
                        sRow(19) = "-"
                    Else
                        If vCtl(enPf.color) = "0" Then
                            sRow(18) = My.Resources.ResourceManager.GetString("str" & CStr(1365))
                        Else
                            ' Non-default colors are padded with 20 spaces; CheckEachData and
                            ' getFileValue trim them before the hexadecimal check.
                            sRow(18) = vCtl(enPf.color) & Space(20)
                        End If
                        ' (19)alpha
                        If vCtl(enPf.alpha) = "0" Then
                            sRow(19) = My.Resources.ResourceManager.GetString("str" & CStr(1365))
                        Else
                            sRow(19) = vCtl(enPf.alpha)
                        End If
                    End If
                    ' (20)face
                    Select Case vCtl(enPf.face)
                        ' Face codes "0" to "7" map to resources 1370 to 1377. Any other code
                        ' falls back to 1370.
                        Case "0" To "7"
                            sRow(20) = My.Resources.ResourceManager.GetString("str" & CStr(1370 + CShort(vCtl(enPf.face))))
                        Case Else
                            sRow(20) = My.Resources.ResourceManager.GetString("str" & CStr(1370))
                    End Select
                    ' (21)shade
                    sRow(21) = My.Resources.ResourceManager.GetString("str" & CStr(1480 + CShort(vCtl(enPf.shade))))

                    ' (22)old surface processing
                    sRow(22) = ""

                    ' (39)weld
                    If vCtl(enPf.isWeld) <> "0" Then
                        ' Column 39 keeps the raw weld field, or "0" when the field is "0".
                        sRow(39) = vCtl(enPf.isWeld)
                    Else
                        sRow(39) = "0"
                    End If
                    If bIns = True Then
                        ' Inserting at nPage-1 places each new row right after the one inserted
                        ' before it.
                        .dg.Rows.Insert(nPage - 1, sRow)
                    Else
                        .dg.Rows.Add(sRow)
                    End If
                    ' Tells the next parts head that there is a finished row whose weld mark and
                    ' count must be written.
                    bFlag = True
                ElseIf Left(buf, 2) = "1," Or Left(buf, 2) = "2," Or Left(buf, 2) = "3," _
                   Or Left(buf, 3) = "21," Then    ' move
                    If Trim(buf) = "" Then
                        GoTo SkipCreoCode_1
                    End If
                    vCtl = Split(buf, ",")
                    ' Each group of three fields after the code counts as one item. For example,
                    ' "1,a,b,c" has UBound 3 and adds 1. The Double quotient is rounded when it is
                    ' assigned to the Integer.
                    nCreoCount = nCreoCount + UBound(vCtl) / 3
SkipCreoCode_1:
                ElseIf Left(buf, 3) = "40," Then       ' shape
                    If Trim(buf) = "" Then
                        GoTo SkipCreoCode_2
                    End If
                    vCtl = Split(buf, ",")
                    ' Shape lines count one item per six fields, so UBound 12 adds 2.
                    nCreoCount = nCreoCount + UBound(vCtl) / 6
SkipCreoCode_2:
                ElseIf Left(buf, 3) = "41," Then       ' rotate
                    nCreoCount = nCreoCount + 1
                ElseIf Left(buf, 3) = "90," Then       ' shape definition
                    ' The item count of a shape definition line comes from
                    ' CCreoData.GetShapeDefinitionNum.
                    nCreoCount = nCreoCount + CCreoData.GetShapeDefinitionNum(buf)
                ElseIf Left(buf, 3) = "80," Or Left(buf, 3) = "81," Or Left(buf, 3) = "82," Then       ' text
                    If Trim(buf) = "" Then
                        GoTo SkipCreoCode_3
                    End If
                    nCreoCount = nCreoCount + 1
SkipCreoCode_3:
                ElseIf Left(buf, nWk) = StObjectLine Then
                    ' The weld flag is turned into "+" in column 4 of the current row when that
                    ' row is finished.
                    bWeld = True
                End If


            Loop
            'Total rec of end write
            If bWeld Then
                ' The last parts row has no following head, so its weld mark and count are written
                ' here after the loop.
                frmMake.Instance.dg.Item(4, nPage - 1).Value = "+"
            End If
            If nCreoCount > 0 Then
                frmMake.Instance.dg.Item(5, nPage - 1).Value = CStr(nCreoCount)
            End If
        End With

        sb.Close()

        ' Set before the Err check; normal completion leaves Err.Number at 0, since errors jump to
        ' readerr_Renamed.
        ReadDataFile = True
        If Err.Number <> 0 Then
            frmMsgBox.Instance.Disp(My.Resources.str9008 & vbCrLf & "Line# " & CStr(nLineCount), MsgBoxStyle.Critical, "")
            Err.Clear()
        End If
        sb = Nothing
        Exit Function

readerr_Renamed:
        ' Error exit: the function result stays False from the start, and the reader is closed if
        ' it was opened.
        If Err.Number <> 0 Then
            frmMsgBox.Instance.Disp(My.Resources.str9008 & vbCrLf & "Line# " & CStr(nLineCount), MsgBoxStyle.Critical, "")
            Err.Clear()
        End If
        If sb IsNot Nothing Then sb.Close()
        sb = Nothing

    End Function
    ''' <summary>
    ''' Copies the ReadPartsNo-th parts block (1-based) of ReadPartsPath into WritePartsPath. The
    ''' first line written is "DividedFile", followed by the head line and every line up to the next
    ''' head. It returns True only if the copied block contained the marker line. A missing source
    ''' file returns False with no message.
    ''' </summary>
    Function DivideDataFile(ByVal ReadPartsPath As String, ByVal ReadPartsNo As Integer, _
                            ByVal WritePartsPath As String) As Boolean

        Dim sb As System.IO.StreamWriter = Nothing
        Dim rb As System.IO.StreamReader = Nothing
        Dim i As Integer
        Dim nStatus As Short
        Dim sReadData, StObjectLine As String
        Dim nObjectLineLen As Short
        Dim bHeadFind As Boolean

        DivideDataFile = False
        On Error GoTo devideerr
        '
        If System.IO.File.Exists(ReadPartsPath) = False Then
        Else
            ' open source
            rb = New System.IO.StreamReader(ReadPartsPath, System.Text.Encoding.GetEncoding("Shift_JIS"))
            ' open target
            sb = New System.IO.StreamWriter(WritePartsPath, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
            ' head
            sb.WriteLine("DividedFile")

            StObjectLine = "'###PartsHead###"
            nObjectLineLen = Len(StObjectLine)

            i = 0
            ' nStatus values: 0 means before the wanted head, 1 means copying, and 2 means the
            ' next head was reached.
            nStatus = 0

            Do
                sReadData = rb.ReadLine
                'read data file
                If Left(sReadData, 2) = "0," Then
                    i = i + 1
                    ' Heads are counted as they are met. With ReadPartsNo = 2, the second "0,"
                    ' line starts the copy.
                    If i = ReadPartsNo Then
                        nStatus = 1
                        sb.WriteLine(sReadData)
                    Else
                        If nStatus = 1 Then
                            ' The following head ends the copy and is not written.
                            nStatus = 2     ' next parts head
                        End If
                    End If
                Else
                    If nStatus = 1 Then
                        If Left(sReadData, nObjectLineLen) = StObjectLine Then
                            ' The marker prefix is stripped and the rest is written. For example,
                            ' "'###PartsHead###x" becomes "x".
                            sReadData = Mid(sReadData, nObjectLineLen + 1)
                            bHeadFind = True
                        End If
                        '   file write (begin - end)
                        sb.WriteLine(sReadData)
                    End If
                End If
                ' Peek is tested after the current line is handled, so the last line of the file
                ' is still copied.
                If nStatus = 2 Or rb.Peek = -1 Then
                    Exit Do
                End If
            Loop

            rb.Close()
            sb.Close()
            'This is end of code - parts not find but deveded code is written 2002.3.15

            If bHeadFind = True Then
                DivideDataFile = True
            End If
        End If
devPartsExit:
        ' Normal exit. Files are already closed; any error raised earlier would have gone to
        ' devideerr instead.
        If Err.Number <> 0 Then
            frmMsgBox.Instance.Disp(My.Resources.str9009, MsgBoxStyle.Critical, "")
            Err.Clear()
        End If
        rb = Nothing
        sb = Nothing
        Exit Function
devideerr:
        If Err.Number <> 0 Then
            frmMsgBox.Instance.Disp(My.Resources.str9009, MsgBoxStyle.Critical, "")
            Err.Clear()
        End If
        If rb IsNot Nothing Then rb.Close()
        If sb IsNot Nothing Then sb.Close()
        rb = Nothing
        sb = Nothing
    End Function
    ''' <summary>
    ''' Converts one displayed cell back to the text stored in a data file, reversing the mappings
    ''' ReadDataFile applies. Columns not listed are returned unchanged. List columns return the
    ''' position of the matching resource; on no match the loop index ends past the list.
    ''' </summary>
    Private Function getFileValue(ByVal col As Integer, ByVal sData As String) As String
        ' input format -----> output main format
        Dim i As Integer

        getFileValue = sData
        Select Case col
            Case 6
                If sData = "-" Then
                    ' An empty ID is written for "-", the reverse of ReadDataFile showing a
                    ' missing or zero ID as "-".
                    getFileValue = ""
                End If
            Case 8
                ' The kind code is the resource offset. For example, resource 1354 gives "4", and
                ' a value matching none of 1350 to 1361 gives "12".
                For i = 0 To 11
                    If sData = My.Resources.ResourceManager.GetString("str" & CStr(1350 + i)) Then Exit For
                Next
                getFileValue = CStr(i)
            Case 9
                If sData = "-" Then
                    getFileValue = "0"
                Else
                    For i = 0 To 29
                        If sData = My.Resources.ResourceManager.GetString("str" & CStr(1430 + i)) Then Exit For
                    Next
                    ' Adds 1 to restore the file's 1-based axis. For example, resource 1432 gives
                    ' "3", and no match gives "31".
                    getFileValue = CStr(i + 1)
                End If
            Case 10
                If sData = "-" Then
                    getFileValue = "0"
                Else
                    For i = 0 To 3
                        If sData = My.Resources.ResourceManager.GetString("str" & CStr(1400 + i)) Then Exit For
                    Next
                    ' An unmatched control group is written as the first group, "1".
                    If i > 3 Then
                        i = 0
                    End If
                    getFileValue = CStr(i + 1)
                End If
            Case 17 'arc clock flg
                If sData = My.Resources.ResourceManager.GetString("str" & CStr(1367)) Then getFileValue = "1" Else getFileValue = "0"
            Case 18 'color
                If sData = My.Resources.ResourceManager.GetString("str" & CStr(1365)) Then
                    getFileValue = "0"
                Else
                    ' Trimming removes the padding that ReadDataFile adds. Invalid hexadecimal
                    ' text is stored as "0", the same code used for the default color.
                    sData = Trim(sData)
                    Try
                        If Not IsNumeric("&H" & sData) Then
                            getFileValue = "0"
                        Else
                            getFileValue = sData
                        End If
                    Catch ex As Exception
                        ' Any conversion error also falls back to the default color "0".
                        Err.Clear()
                        getFileValue = "0"
                    End Try
                End If
            Case 19 'alpha
                If sData = My.Resources.ResourceManager.GetString("str" & CStr(1365)) Then
                    getFileValue = "0"
                Else
                    sData = Trim(sData)
                    If Not IsNumeric(sData) Then
                        getFileValue = "0"
                    Else
                        getFileValue = sData
                    End If
                End If
            Case 20
                If sData = "-" Then
                    getFileValue = "0"
                Else
                    For i = 0 To 7
                        If sData = My.Resources.ResourceManager.GetString("str" & CStr(1370 + i)) Then Exit For
                    Next
                    ' No match among resources 1370 to 1377 gives "8".
                    getFileValue = CStr(i)
                End If
            Case 21
                If sData = "-" Then
                    getFileValue = "0"
                Else
                    For i = 0 To 2
                        If sData = My.Resources.ResourceManager.GetString("str" & CStr(1480 + i)) Then Exit For
                    Next
                    ' No match among resources 1480 to 1482 gives "3".
                    getFileValue = CStr(i)
                End If
            Case 3, 7
                ' Columns 3 and 7 must be numeric in the file, so any other text becomes "0".
                If Not IsNumeric(sData) Then
                    getFileValue = "0"
                End If
            Case 11, 12, 13, 14, 15, 16         ' position, vector
                If Not IsNumeric(sData) Then
                    getFileValue = "0"
                End If
        End Select
    End Function
    ''' <summary>
    ''' Returns the "55," lines that follow the parts head in the file produced by CreateDataFile.
    ''' If there are none, it returns one 4x4 identity matrix line. On an exception it shows a
    ''' message and returns Nothing, so callers must test for Nothing.
    ''' </summary>
    Public Function GetMatrixOfTargetParts() As List(Of String)
        Dim ret As New List(Of String)
        Dim sTmpData As String

        ' A fixed temporary path in g_TempFolder; it is deleted before use so that CreateDataFile
        ' starts a fresh file.
        sTmpData = g_TempFolder & "\WeldImportTargetFile.tmp"
        Try
            If System.IO.File.Exists(sTmpData) Then
                System.IO.File.Delete(sTmpData)
            End If
            Call Me.CreateDataFile(True, 0, False, sTmpData)
            Dim nCount As Integer = 0
            Using sb As New System.IO.StreamReader(sTmpData, System.Text.Encoding.GetEncoding("Shift_JIS"))
                Do While sb.Peek <> -1
                    Dim buf As String = CStr(sb.ReadLine())
                    nCount += 1
                    If nCount = 2 And Left(buf, 2) <> "0," Then
                        frmMsgBox.Instance.Disp(My.Resources.str9008 & vbCrLf & sTmpData, MsgBoxStyle.Critical, "")
                        Exit Do
                    ElseIf nCount >= 3 And Left(buf, 3) = "55," Then
                        ret.Add(buf)
                    ElseIf nCount >= 3 Then
                        Exit Do
                    End If
                Loop
            End Using
            ' The temporary file is removed once it has been read, on the normal path.
            System.IO.File.Delete(sTmpData)
            '++początkowo biała macierz
            If ret.Count = 0 Then ret.Add("55,1,0,0,0,0,1,0,0,0,0,1,0,0,0,0,1")
        Catch ex As Exception
            frmMsgBox.Instance.Disp(My.Resources.str9008 & vbCrLf & sTmpData, MsgBoxStyle.Critical, "")
            ' Any exception, including a failure of CreateDataFile or of the deletes, shows the
            ' message and returns Nothing instead of a list.
            Return Nothing
        End Try
        Return ret
    End Function
End Class
