' Keeps one record per teach-point step and writes the records as tab-separated Shift_JIS point
' files, then reads an edited file back and pushes its values into the job XML through g_XmlIO.
' Callers fill the shared Instance with AddList, add search data with SetListSearch, and mark
' steps with SetSelSetp. They then call LanmevelPtxtWrite for the marked steps or CrtOrgPtxt for
' every record, and later call updateXml on the returned file. Records are found by stepNo in
' m_ListPtxt, and m_Ext carries external-axis values from one AddList call to the next. ClearData
' empties the record list and the selected-step list before they are refilled.
Imports Microsoft.DirectX

Public Class clsXmlProc
    ''' <summary>
    ''' Highest index of a record's data array, so each record holds 91 columns, one for each
    ''' "#Name" header column after the step/command prefix.
    ''' </summary>
    Private Const PTXT_ITEM As Integer = 90
    ''' <summary>
    ''' Column 79 is "RB1 S1X" in the header, so the three search-direction values fill the S1X, S1Y
    ''' and S1Z columns.
    ''' </summary>
    Private Const SEARCH_DIR As Integer = 79
    Private Const SEARCH_POS As Integer = 82
    ''' <summary>
    ''' A row whose first field contains this marker and no leading step number makes updateXml
    ''' insert a new instruction instead of updating one.
    ''' </summary>
    Private Const INT_ID As String = "$IN$"

    Private Const STR_SPEED As String = "F4"
    Private Const STR_PATH As String = "2"
    Private Const STR_NAME As String = "LANMEVEL"


    ''' <summary>
    ''' Column indexes of the first 16 values given to AddList. From EN_R on, the value is stored 6
    ''' columns later in data (EN_R + 6 = 13, the "RB1 R" column), because columns 7 to 12 stay "0".
    ''' </summary>
    Enum DATA_NO
        EN_SP = 0
        EN_X
        EN_Y
        EN_Z
        EN_A
        EN_B
        EN_C
        EN_R
        EN_S
        EN_T
        EN_U
        EN_V
        EN_W
        EN_J
        EN_K
        EN_L
        EN_TORCHTYPE
        EN_TORCH
    End Enum

    ''' <summary>
    ''' One output row: the step number and instruction ID used to build the row prefix, the type
    ''' name used for search commands, and the 91 column strings.
    ''' </summary>
    Structure ST_PTXT
        Dim stepNo As Integer
        Dim funcNo As Integer
        Dim typName As String
        ''' <summary>
        ''' This is an array, so a copy of the structure returned by List.Item still points to the
        ''' same strings. This lets SetListSearch change a stored record in place.
        ''' </summary>
        Dim data() As String
    End Structure

    Private m_ListPtxt As New List(Of ST_PTXT)
    ''' <summary>
    ''' Last external-axis values (R to L) seen with extFlg set. They start as "0" and are copied
    ''' into later records added without the flag.
    ''' </summary>
    Private m_Ext(8) As String
    Private m_Axis As String
    ''' <summary>
    ''' Step numbers chosen for LanmevelPtxtWrite, kept in selection order. Values are stored one
    ''' higher than the number passed to SetSelSetp.
    ''' </summary>
    Private m_SelStep As List(Of Integer)

    Private Shared _instance As clsXmlProc = Nothing

    ''' <summary>
    ''' Creates the shared object on first access, so every caller using Instance shares the same
    ''' record and selection lists.
    ''' </summary>
    Public Shared ReadOnly Property Instance() As clsXmlProc
        Get
            If _instance Is Nothing Then _instance = New clsXmlProc()
            'インスタンスを返す
            Return _instance
        End Get
    End Property

    Public Property Axis() As String
        Set(ByVal value As String)
            m_Axis = value
        End Set
        Get
            Return m_Axis
        End Get
    End Property

    ''' <summary>
    ''' Default axis string "M" makes SetAxis write the flags 1 0 0 0 0.
    ''' </summary>
    Public Sub New()
        ' クラス定義値
        m_Axis = "M"
        For i As Integer = 0 To 8
            m_Ext(i) = "0"
        Next

        m_SelStep = New List(Of Integer)
    End Sub

    ''' <summary>
    ''' Both lists only grow through AddList and SetSelSetp, so they have to be emptied before a new
    ''' set of steps is loaded.
    ''' </summary>
    Public Sub ClearData()
        m_ListPtxt.Clear()
        m_SelStep.Clear()
    End Sub

    ''' <summary>
    ''' strData needs at least 16 entries: SP, X, Y, Z, A, B, C, then R to L. Steps are not checked
    ''' for duplicates, and later lookups by stepNo find the first match.
    ''' </summary>
    Public Sub AddList(ByVal FuncNo As Integer, ByVal TypName As String, ByVal StepNo As Integer, ByVal strData() As String, ByVal extFlg As Boolean)
        Dim ptxt As New ST_PTXT

        ' All 91 columns start as "0", so columns the caller never sets are still written as 0.
        ReDim ptxt.data(PTXT_ITEM)
        For i As Integer = 0 To PTXT_ITEM
            ptxt.data(i) = "0"
        Next

        ptxt.funcNo = FuncNo
        ptxt.typName = TypName
        ptxt.stepNo = StepNo

        ' SP and the six robot values go straight into columns 0 to 6.
        For i As Integer = 0 To 6
            ptxt.data(i) = strData(i)
        Next

        ' Values 7 to 15 go to columns 13 to 21. For example, strData(7) (R) becomes data(13).
        For i As Integer = 7 To 15
            ptxt.data(i + 6) = strData(i)
        Next

        ' With extFlg set, this record's external values become the remembered ones. Without it,
        ' the remembered values overwrite what was just copied in. The order of AddList calls
        ' therefore decides which values a record gets.
        If extFlg Then
            For i As Integer = 7 To 15
                m_Ext(i - 7) = strData(i)
            Next
        Else
            For i As Integer = 7 To 15
                ptxt.data(i + 6) = m_Ext(i - 7)
            Next
        End If

        m_ListPtxt.Add(ptxt)
    End Sub

    ''' <summary>
    ''' Does nothing if no record has this step. Otherwise it puts the direction in S1X to S1Z and
    ''' the position in S2X to S2Z of the first matching record.
    ''' </summary>
    Public Sub SetListSearch(ByVal StepNo As Integer, ByVal dir As Vector3, ByVal pos As Vector3)
        Dim iIdx As Integer

        ' FindIndex returns -1 when nothing matches, which the next line treats as "no record".
        iIdx = m_ListPtxt.FindIndex(Function(n) n.stepNo = StepNo)
        If iIdx < 0 Then Return

        ' The Single parts of the vector are implicitly converted to strings. The change reaches
        ' the stored record through the shared data array.
        m_ListPtxt.Item(iIdx).data(SEARCH_DIR) = dir.X
        m_ListPtxt.Item(iIdx).data(SEARCH_DIR + 1) = dir.Y
        m_ListPtxt.Item(iIdx).data(SEARCH_DIR + 2) = dir.Z
        m_ListPtxt.Item(iIdx).data(SEARCH_POS) = pos.X
        m_ListPtxt.Item(iIdx).data(SEARCH_POS + 1) = pos.Y
        m_ListPtxt.Item(iIdx).data(SEARCH_POS + 2) = pos.Z

    End Sub

    ''' <summary>
    ''' The result depends only on funcNo. It is True for the EXMOVJ, EXMOVL, MOVL and search-shift
    ''' instruction IDs, and False for all others.
    ''' </summary>
    Public Function ChkCmd(ByVal funcNo As Integer, ByVal typeName As String) As Boolean
        Dim chkRes As Boolean = False

        Select Case funcNo
            Case g_ITbl.mc_InstEXMOVJ, g_ITbl.mc_InstEXMOVL, g_ITbl.mc_InstMOVL
                chkRes = True
            Case g_ITbl.mc_InstSrchSft
                chkRes = True
            Case Else

        End Select
        Return chkRes
    End Function


    ''' <summary>
    ''' Adding 1 means a caller passing 0 selects step 1. Selecting the same step twice writes its
    ''' row twice.
    ''' </summary>
    Public Sub SetSelSetp(ByVal stepNo As Integer)
        m_SelStep.Add(stepNo + 1)
    End Sub

    ''' <summary>
    ''' Builds the command word written after the step number in each row. An unknown instruction
    ''' gives "DUMMY".
    ''' </summary>
    Public Function GetCmdName(ByVal funcNo As Integer, ByVal typeName As String) As String
        Dim cmdName As String = ""

        Select Case funcNo
            Case g_ITbl.mc_InstEXMOVJ
                cmdName = g_ITbl.mc_NameEXMOVJ
            Case g_ITbl.mc_InstEXMOVL
                cmdName = g_ITbl.mc_NameEXMOVL
            Case g_ITbl.mc_InstMOVL
                cmdName = g_ITbl.mc_NameMOVL
            Case g_ITbl.mc_InstSrchSft
                ' For search-shift instructions the word depends on the index returned for
                ' typeName: 1-5 and 9 give SRCH, 6-7 give SSTCK, 8 gives SGAP. Any other index
                ' leaves an empty string.
                Select Case g_ITbl.m_SrchSft.getIndx(typeName)
                    Case 1, 2, 3, 4, 5, 9
                        cmdName = "SRCH"
                    Case 6, 7
                        cmdName = "SSTCK"
                    Case 8
                        cmdName = "SGAP"
                End Select
            Case Else
                cmdName = "DUMMY"
        End Select
        Return cmdName.ToUpper

    End Function

    ''' <summary>
    ''' Returns the instruction ID of the first record with this step, or -1 if there is none.
    ''' </summary>
    Public Function GetListFunc(ByVal StepNo As Integer) As Integer
        Dim iIdx As Integer
        Dim funcNo As Integer = -1

        iIdx = m_ListPtxt.FindIndex(Function(n) n.stepNo = StepNo)

        If iIdx < 0 Then Return funcNo

        funcNo = m_ListPtxt.Item(iIdx).funcNo

        Return funcNo
    End Function

    ''' <summary>
    ''' Fills the five "#Axis" flags from the letters in axis. For example, "MRS" gives 1 0 1 0 0.
    ''' </summary>
    Private Sub SetAxis(ByVal axis As String, ByRef axisFlg() As Integer)
        Dim ax() As String = {"M", "R", "S", "T", "U", "V", "W", "J", "K", "L"}
        Dim axWrt() As Integer = {0, 2, 2, 2, 2, 2, 2, 2, 2, 2}

        ' Clears flags left from an earlier call, because only matches set a flag below.
        For i As Integer = 0 To 4
            axisFlg(i) = 0
        Next
        ' The match is case-sensitive. "M" sets flag 0, and any of R through L sets flag 2. Flags
        ' 1, 3 and 4 are never set here.
        For i As Integer = 0 To ax.Length - 1
            If axis.IndexOf(ax(i)) >= 0 Then
                axisFlg(axWrt(i)) = 1
            End If
        Next

    End Sub



    ''' <summary>
    ''' Writes only the steps in m_SelStep, each checked against limit. limit rows 6 to 10 hold a
    ''' lower bound in column 0 and an upper bound in column 1. Returns False, deleting the file, if
    ''' the file cannot be written, a U/V value is out of bounds, or the user declines to continue
    ''' after a range warning.
    ''' </summary>
    Public Function LanmevelPtxtWrite(ByVal file As String, ByVal limit(,) As Double) As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim wrStr As String
        Dim stWrite As System.IO.StreamWriter
        Dim chknum As New clsPtxtChk
        Dim result As Boolean = True
        Dim axisFlg() As Integer
        Dim UVck As Boolean
        Dim LimitOvr As Boolean

        Try
            ' False as the second argument overwrites any existing file. If the file cannot be
            ' created, an error dialog is shown and nothing else runs.
            stWrite = New System.IO.StreamWriter(file, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
        Catch ex As Exception
            MessageBox.Show("MUJIN用位置レコーダファイル作成異常です。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

        ReDim axisFlg(4)

        SetAxis(m_Axis, axisFlg)

        ' Write
        wrStr = "#Axis" & vbTab
        ' Tabs go between the flags only, so the line has no trailing tab.
        For i = 0 To 4
            If i = 4 Then
                wrStr = wrStr & axisFlg(i).ToString
            Else
                wrStr = wrStr & axisFlg(i).ToString & vbTab
            End If
        Next
        stWrite.WriteLine(wrStr)

        ' Gives 91 names after "#Name", one for each column from data(0) to data(90).
        wrStr = "#Name" & vbTab
        wrStr = wrStr &
            "RB1 SP" & vbTab & "RB1 X" & vbTab & "RB1 Y" & vbTab & "RB1 Z" & vbTab & "RB1 A" & vbTab & "RB1 B" & vbTab & "RB1 C" & vbTab &
            "RB1 1" & vbTab & "RB1 2" & vbTab & "RB1 3" & vbTab & "RB1 4" & vbTab & "RB1 5" & vbTab & "RB1 6" & vbTab &
            "RB1 R" & vbTab & "RB1 S" & vbTab & "RB1 T" & vbTab & "RB1 U" & vbTab & "RB1 V" & vbTab & "RB1 W" & vbTab &
            "RB1 J" & vbTab & "RB1 K" & vbTab & "RB1 L" & vbTab &
            "RB2 SP" & vbTab & "RB2 X" & vbTab & "RB2 Y" & vbTab & "RB2 Z" & vbTab & "RB2 A" & vbTab & "RB2 B" & vbTab & "RB2 C" & vbTab &
            "RB2 1" & vbTab & "RB2 2" & vbTab & "RB2 3" & vbTab & "RB2 4" & vbTab & "RB2 5" & vbTab & "RB2 6" & vbTab &
            "RB2 R" & vbTab & "RB2 S" & vbTab & "RB2 T" & vbTab & "RB2 U" & vbTab & "RB2 V" & vbTab & "RB1 W" & vbTab &
            "RB2 J" & vbTab & "RB2 K" & vbTab & "RB1 L"
        wrStr = wrStr &
            vbTab & "DEV1" & vbTab & "DEV2" & vbTab & "DEV3" & vbTab & "DEV4" & vbTab & "DEV5" & vbTab & "DEV6" & vbTab & "DEV7" & vbTab & "DEV8" & vbTab & "DEV9" & vbTab & "DEV10" &
            vbTab & "DEV11" & vbTab & "DEV12" & vbTab & "DEV13" & vbTab & "DEV14" & vbTab & "DEV15" &
            vbTab & "J1 FRAME" & vbTab & "J1 PX" & vbTab & "J1 PY" & vbTab & "J1 PZ" & vbTab & "J1 NX" & vbTab & "J1 NY" & vbTab & "J1 NZ" &
            vbTab & "J2 FRAME" & vbTab & "J2 PX" & vbTab & "J2 PY" & vbTab & "J2 PZ" & vbTab & "J2 NX" & vbTab & "J2 NY" & vbTab & "J2 NZ" &
            vbTab & "RB1 Tdm" & vbTab & "RB1 Trch" & vbTab & "RB2 Tdm" & vbTab & "RB2 Trch" & vbTab & "RB3 Tdm" & vbTab & "RB3 Trch"
        wrStr = wrStr &
            vbTab & "RB1 S1X" & vbTab & "RB1 S1Y" & vbTab & "RB1 S1Z" & vbTab & "RB1 S2X" & vbTab & "RB1 S2Y" & vbTab & "RB1 S2Z" &
            vbTab & "RB2 S1X" & vbTab & "RB2 S1Y" & vbTab & "RB2 S1Z" & vbTab & "RB2 S2X" & vbTab & "RB2 S2Y" & vbTab & "RB2 S2Z"

        stWrite.WriteLine(wrStr)

        ' データ部
        UVck = True
        LimitOvr = True
        Dim tmpStr As String
        Dim errStr As New List(Of String)
        Dim idx As Integer

        Try
            ' Rows follow selection order, not list order. The first U/V failure stops the loop,
            ' so later steps are not written and the file is deleted below.
            For i = 0 To m_SelStep.Count - 1
                idx = m_ListPtxt.FindIndex(Function(n) n.stepNo = m_SelStep(i))
                ' A step with no record gives idx = -1. CheckUV then returns False, and the loop
                ' stops before the record is used.
                UVck = CheckUV(m_SelStep(i), limit)
                If UVck = False Then
                    MessageBox.Show("選択した教示点のポジショナUV値がソフトリミットの範囲外です。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit For
                End If

                ' The step is right-aligned in four characters and followed by a space. For
                ' example, step 12 with MOVL gives "  12 MOVL". updateXml reads the step from
                ' these four characters.
                tmpStr = String.Format("{0,4} ", m_SelStep(i))
                tmpStr = tmpStr & GetCmdName(m_ListPtxt(idx).funcNo, m_ListPtxt(idx).typName)
                ' A range failure still writes the row. The step is only collected here for the
                ' warning shown after the file is closed.
                If CheckRange(m_SelStep(i), limit) = False Then
                    errStr.Add(tmpStr)
                End If
                wrStr = tmpStr
                For j = 0 To PTXT_ITEM
                    wrStr = wrStr & vbTab & m_ListPtxt(idx).data(j)
                Next
                stWrite.WriteLine(wrStr)
            Next
            stWrite.Close()
        Catch ex As Exception
            MessageBox.Show("MUJIN用位置レコーダファイル作成異常です。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            result = False
        Finally
            stWrite.Close()
        End Try

        ' All out-of-range steps are listed in one Yes/No dialog. Answering No marks the file for
        ' deletion.
        If errStr.Count >= 1 Then
            Dim tmpErr As String = ""
            For Each msg As String In errStr
                tmpErr = tmpErr & msg & vbCrLf
            Next
            Dim rtnCd As DialogResult = MessageBox.Show("以下の教示点は動作範囲外の可能性があります。" & vbCrLf & "解析を続けますか？" & vbCrLf & tmpErr, "Error", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            If rtnCd = Windows.Forms.DialogResult.No Then
                LimitOvr = False
            End If
        End If

        ' The file is already closed at this point, so it can be deleted when the U/V check failed
        ' or the user answered No.
        If UVck = False Or LimitOvr = False Then
            System.IO.File.Delete(file)
            result = False
        End If

        Return result
    End Function

    ''' <summary>
    ''' Passes only if U and V are each within their limit row (9 for U, 10 for V), bounds included.
    ''' For example, U = 50 with row 9 = (-100, 100) passes.
    ''' </summary>
    Private Function CheckUV(ByVal stepNo As Integer, ByVal limit(,) As Double) As Boolean
        Dim chk As Boolean = True
        Dim idx As Integer
        Dim uvValue(1) As Double
        Dim result As Boolean

        idx = m_ListPtxt.FindIndex(Function(n) n.stepNo = stepNo)

        Try
            ' Columns 16 and 17 hold U and V. An index of -1 or text that is not a number raises
            ' an exception, which is caught and returns False.
            uvValue(0) = m_ListPtxt(idx).data(DATA_NO.EN_U + 6)
            uvValue(1) = m_ListPtxt(idx).data(DATA_NO.EN_V + 6)
        Catch ex As Exception
            Return False
        End Try

        ' Every bound is checked, and a single failure makes the result False.
        For i As Integer = 0 To 1
            If uvValue(i) < limit(i + 9, 0) Then
                chk = False
            End If
            If uvValue(i) > limit(i + 9, 1) Then
                chk = False
            End If
        Next

        result = chk

        Return result
    End Function

    ''' <summary>
    ''' Tests whether the robot can reach the step once the external travel in limit rows 6 to 8
    ''' absorbs as much offset as it can. It changes the shared g_RobotKinematic entry for the
    ''' current group.
    ''' </summary>
    Private Function CheckRange(ByVal stepNo As Integer, ByVal limit(,) As Double) As Boolean
        Dim pos(2) As Double
        Dim fPos(2) As Double
        Dim wPos(2) As Double
        Dim idx As Integer

        idx = m_ListPtxt.FindIndex(Function(n) n.stepNo = stepNo)

        ' The target adds the robot X/Y/Z to the external R/S/T columns (13 to 15).
        pos(0) = CDbl(m_ListPtxt(idx).data(DATA_NO.EN_X)) + CDbl(m_ListPtxt(idx).data(DATA_NO.EN_R + 6))
        pos(1) = CDbl(m_ListPtxt(idx).data(DATA_NO.EN_Y)) + CDbl(m_ListPtxt(idx).data(DATA_NO.EN_S + 6))
        pos(2) = CDbl(m_ListPtxt(idx).data(DATA_NO.EN_Z)) + CDbl(m_ListPtxt(idx).data(DATA_NO.EN_T + 6))

        ' A fixed joint pose is set, with the fifth joint at 90 degrees or -90 degrees for robot
        ' types &HC and &H16. .x, .y and .z are read after cptob runs on this pose.
        With g_RobotKinematic(g_RobotGroup, 0)
            .angle(0) = 0
            .angle(1) = 0
            .angle(2) = 0
            .angle(3) = 0
            Select Case g_RobotAttribute(g_RobotGroup, 0).m_RobotType
                Case &HC, &H16
                    .angle(4) = -90
                Case Else
                    .angle(4) = 90
            End Select
            .angle(5) = 0
            .cptob()
            ' The scale of 1000 is used here and undone before cbtop below. fPos is the offset the
            ' external travel would need to take over.
            fPos(0) = pos(0) - .x * 1000
            fPos(1) = pos(1) - .y * 1000
            fPos(2) = pos(2) - .z * 1000
            ' Clamping keeps the offset inside the limit rows. For example, pos 2500 with .x = 0.8
            ' gives 1700, which is clamped to 1500 under a limit of (0, 1500).
            If fPos(0) < limit(6, 0) Then fPos(0) = limit(6, 0)
            If fPos(1) < limit(7, 0) Then fPos(1) = limit(7, 0)
            If fPos(2) < limit(8, 0) Then fPos(2) = limit(8, 0)

            If fPos(0) > limit(6, 1) Then fPos(0) = limit(6, 1)
            If fPos(1) > limit(7, 1) Then fPos(1) = limit(7, 1)
            If fPos(2) > limit(8, 1) Then fPos(2) = limit(8, 1)

            ' What remains after the clamped offset is left for the robot. In the example above,
            ' 2500 - 1500 = 1000, so .x becomes 1.0.
            wPos(0) = pos(0) - fPos(0)
            wPos(1) = pos(1) - fPos(1)
            wPos(2) = pos(2) - fPos(2)

            .x = wPos(0) / 1000.0#
            .y = wPos(1) / 1000.0#
            .z = wPos(2) / 1000.0#

            ' A False result from cbtop for the remaining position marks the step as possibly out
            ' of range.
            If .cbtop(True) = False Then
                Return False
            End If

        End With

        Return True
    End Function

    ''' <summary>
    ''' Writes the same two header lines as LanmevelPtxtWrite, then a row for every record in list
    ''' order. It does no limit checks and ignores the selection.
    ''' </summary>
    Public Function CrtOrgPtxt(ByVal file As String) As Boolean
        Dim result As Boolean = True
        Dim i, j As Integer
        Dim wrStr As String
        Dim stWrite As System.IO.StreamWriter
        Dim chknum As New clsPtxtChk
        Dim axisFlg() As Integer
        Dim tmpStr As String

        Try
            stWrite = New System.IO.StreamWriter(file, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
        Catch ex As Exception
            MessageBox.Show("MUJIN用位置レコーダファイル作成異常です。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

        ReDim axisFlg(4)

        SetAxis(m_Axis, axisFlg)

        ' Write
        wrStr = "#Axis" & vbTab
        For i = 0 To 4
            If i = 4 Then
                wrStr = wrStr & axisFlg(i).ToString
            Else
                wrStr = wrStr & axisFlg(i).ToString & vbTab
            End If
        Next
        stWrite.WriteLine(wrStr)

        wrStr = "#Name" & vbTab
        wrStr = wrStr &
            "RB1 SP" & vbTab & "RB1 X" & vbTab & "RB1 Y" & vbTab & "RB1 Z" & vbTab & "RB1 A" & vbTab & "RB1 B" & vbTab & "RB1 C" & vbTab &
            "RB1 1" & vbTab & "RB1 2" & vbTab & "RB1 3" & vbTab & "RB1 4" & vbTab & "RB1 5" & vbTab & "RB1 6" & vbTab &
            "RB1 R" & vbTab & "RB1 S" & vbTab & "RB1 T" & vbTab & "RB1 U" & vbTab & "RB1 V" & vbTab & "RB1 W" & vbTab &
            "RB1 J" & vbTab & "RB1 K" & vbTab & "RB1 L" & vbTab &
            "RB2 SP" & vbTab & "RB2 X" & vbTab & "RB2 Y" & vbTab & "RB2 Z" & vbTab & "RB2 A" & vbTab & "RB2 B" & vbTab & "RB2 C" & vbTab &
            "RB2 1" & vbTab & "RB2 2" & vbTab & "RB2 3" & vbTab & "RB2 4" & vbTab & "RB2 5" & vbTab & "RB2 6" & vbTab &
            "RB2 R" & vbTab & "RB2 S" & vbTab & "RB2 T" & vbTab & "RB2 U" & vbTab & "RB2 V" & vbTab & "RB1 W" & vbTab &
            "RB2 J" & vbTab & "RB2 K" & vbTab & "RB1 L"
        wrStr = wrStr &
            vbTab & "DEV1" & vbTab & "DEV2" & vbTab & "DEV3" & vbTab & "DEV4" & vbTab & "DEV5" & vbTab & "DEV6" & vbTab & "DEV7" & vbTab & "DEV8" & vbTab & "DEV9" & vbTab & "DEV10" &
            vbTab & "DEV11" & vbTab & "DEV12" & vbTab & "DEV13" & vbTab & "DEV14" & vbTab & "DEV15" &
            vbTab & "J1 FRAME" & vbTab & "J1 PX" & vbTab & "J1 PY" & vbTab & "J1 PZ" & vbTab & "J1 NX" & vbTab & "J1 NY" & vbTab & "J1 NZ" &
            vbTab & "J2 FRAME" & vbTab & "J2 PX" & vbTab & "J2 PY" & vbTab & "J2 PZ" & vbTab & "J2 NX" & vbTab & "J2 NY" & vbTab & "J2 NZ" &
            vbTab & "RB1 Tdm" & vbTab & "RB1 Trch" & vbTab & "RB2 Tdm" & vbTab & "RB2 Trch" & vbTab & "RB3 Tdm" & vbTab & "RB3 Trch"
        wrStr = wrStr &
            vbTab & "RB1 S1X" & vbTab & "RB1 S1Y" & vbTab & "RB1 S1Z" & vbTab & "RB1 S2X" & vbTab & "RB1 S2Y" & vbTab & "RB1 S2Z" &
            vbTab & "RB2 S1X" & vbTab & "RB2 S1Y" & vbTab & "RB2 S1Z" & vbTab & "RB2 S2X" & vbTab & "RB2 S2Y" & vbTab & "RB2 S2Z"

        stWrite.WriteLine(wrStr)

        ' データ部
        Try
            ' The row format matches the selected-step file, so updateXml can read either one.
            For idx As Integer = 0 To m_ListPtxt.Count - 1
                tmpStr = String.Format("{0,4} ", m_ListPtxt(idx).stepNo)
                tmpStr = tmpStr & GetCmdName(m_ListPtxt(idx).funcNo, m_ListPtxt(idx).typName)
                wrStr = tmpStr
                For j = 0 To PTXT_ITEM
                    wrStr = wrStr & vbTab & m_ListPtxt(idx).data(j)
                Next
                stWrite.WriteLine(wrStr)
            Next

            stWrite.Close()
        Catch ex As Exception
            MessageBox.Show("MUJIN用位置レコーダファイル作成異常です。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            result = False
        Finally
            stWrite.Close()
        End Try

        Return result
    End Function

    ''' <summary>
    ''' A row's position among the data rows gives the instruction index in the job. Returns False
    ''' if the file cannot be opened or any row fails to parse.
    ''' </summary>
    Public Function updateXml(ByVal file As String, ByVal jobNumber As Integer) As Boolean
        Dim result As Boolean = True
        Dim line As String
        Dim spData() As String
        Dim spIData() As String
        Dim idx As Integer
        Dim stRead As System.IO.StreamReader = Nothing
        Dim chknum As New clsPtxtChk

        ' Open
        idx = 0
        Try
            stRead = New System.IO.StreamReader(file, System.Text.Encoding.GetEncoding("Shift_JIS"))
        Catch ex As Exception
            Return False
        End Try

        Try
            ' Blank lines and the two header lines are skipped without advancing idx.
            Do While stRead.Peek() <> -1
                line = stRead.ReadLine()

                If String.IsNullOrEmpty(line) Then
                    Continue Do
                End If

                ' Field 0 is the prefix written by the writers, so the value for data column k is
                ' at field k + 1.
                spData = Split(line, vbTab)
                If spData(0) = "#Axis" Or spData(0) = "#Name" Then
                    Continue Do
                End If

                ' データ部
                Dim stepno As Integer
                ' TryParse accepts leading spaces, so "  12 MOVL" gives 12. A field shorter than
                ' four characters throws, and the whole read ends with False.
                If Integer.TryParse(spData(0).Substring(0, 4), stepno) = False Then
                    ' For "$IN$ EXMOVL" the second space-separated word becomes the command, and
                    ' the new instruction is inserted at idx. Marker rows advance idx because the
                    ' insert shifts all later instructions by one.
                    If spData(0).IndexOf(INT_ID) >= 0 Then
                        spIData = Split(spData(0), " ")
                        insertXml(jobNumber, spIData(1), idx, spData)
                        idx = idx + 1
                    Else
                        Continue Do
                    End If
                Else
                    ' Every numbered row advances idx, even when PtxtCmdChk rejects its command,
                    ' so positions stay aligned with the file.
                    If chknum.PtxtCmdChk(spData(0)) Then
                        updatePosi(jobNumber, idx, spData)
                    End If
                    idx = idx + 1
                End If
            Loop
        Catch ex As Exception
            result = False
        Finally
            stRead.Close()
        End Try

        Return result
    End Function


    ''' <summary>
    ''' Only EXMOVL and EXMOVJ are inserted. Other commands return without changing the XML, but
    ''' updateXml still counts the row.
    ''' </summary>
    Private Sub insertXml(ByRef jobNumber As Integer, ByVal cmd As String, ByVal pos As Integer, ByVal data() As String)
        Dim jobIdx As Integer
        Dim instID As Integer = -1


        jobIdx = g_XmlIO.GetJobIndexByNumber(jobNumber)

        If cmd = "EXMOVL" Then
            instID = g_ITbl.mc_InstEXMOVL
        ElseIf cmd = "EXMOVJ" Then
            instID = g_ITbl.mc_InstEXMOVJ
        Else
            Return
        End If

        ' The node is added first and the XML is reloaded before its attributes are set. The Set
        ' calls below need the new node to exist at pos.
        g_XmlIO.AddInstNode(jobIdx, pos, 0, g_XmlIO.GetNewInstNode(instID))

        g_XmlIO.reLoadXML()

        g_XmlIO.SetInstAttribute(jobIdx, pos, "Speed", STR_SPEED)
        g_XmlIO.SetInstAttribute(jobIdx, pos, "Pass", STR_PATH)
        g_XmlIO.SetInstAttribute(jobIdx, pos, "Name", STR_NAME)

        ' X,Y,Z
        Dim datum(15) As String
        ' Fields 1 to 7 map to datum 0 to 6. SP is copied as it is, and the six coordinates are
        ' formatted to two decimals.
        For i As Integer = 0 To 6
            datum(i) = data(i + 1)
            If i > 0 Then
                datum(i) = valFormat(data(i + 1))
            End If
        Next
        ' R,S,T,U,V,W,J,K,L
        For i As Integer = 7 To 15
            ' Fields 14 to 22 are the R to L columns, which are shifted by one because of the
            ' prefix field.
            datum(i) = valFormat(data(i + 7))
        Next
        g_XmlIO.SetPositionData(jobIdx, pos, "Pos", datum, True)
    End Sub

    ''' <summary>
    ''' Replaces the position values of the existing instruction at pos with values from the row.
    ''' The limit check is requested only for EXMOVJ and EXMOVL.
    ''' </summary>
    Private Sub updatePosi(ByRef jobNumber As Integer, ByVal pos As Integer, ByVal data() As String)
        Dim jobIdx As Integer
        Dim instID As Integer
        Dim instName As String


        jobIdx = g_XmlIO.GetJobIndexByNumber(jobNumber)
        instID = g_XmlIO.GetInstID(jobIdx, pos)
        instName = g_XmlIO.GetInstTypeName(jobIdx, pos)
        Dim Limitcheck As Boolean = False
        Dim SrchFlg As Boolean = False
        ' For a search-shift instruction, the values go into separate attributes instead of a
        ' position node.
        Select Case instID
            Case g_ITbl.mc_InstEXMOVJ
                Limitcheck = True
            Case g_ITbl.mc_InstEXMOVL
                Limitcheck = True
            Case g_ITbl.mc_InstSrchSft
                SrchFlg = True
        End Select

        ' X,Y,Z
        Dim datum(15) As String
        For i As Integer = 0 To 6
            datum(i) = data(i + 1)
            If i > 0 Then
                datum(i) = valFormat(data(i + 1))
            End If
        Next
        ' R,S,T,U,V,W,J,K,L
        For i As Integer = 7 To 15
            datum(i) = valFormat(data(i + 7))
        Next

        ' All other instructions store the full 16 values under the element named by their type
        ' name.
        If SrchFlg = False Then
            g_XmlIO.SetPositionData(jobIdx, pos, instName, datum, Limitcheck)
        End If

        If SrchFlg Then
            For i = 0 To 6
                g_XmlIO.SetInstAttribute(jobIdx, pos, g_ITbl.mc_PosName(i), datum(i))
            Next
            ' The +1 comes from the prefix field. The six S1X to S2Z columns map in order to
            ' DirBaseX, DirBaseY, DirBaseZ, DisSrchX, DisSrchY and DisSrchZ.
            g_XmlIO.SetInstAttribute(jobIdx, pos, "DirBaseX", valFormat(data(SEARCH_DIR + 1)))
            g_XmlIO.SetInstAttribute(jobIdx, pos, "DirBaseY", valFormat(data(SEARCH_DIR + 2)))
            g_XmlIO.SetInstAttribute(jobIdx, pos, "DirBaseZ", valFormat(data(SEARCH_POS)))
            g_XmlIO.SetInstAttribute(jobIdx, pos, "DisSrchX", valFormat(data(SEARCH_POS + 1)))
            g_XmlIO.SetInstAttribute(jobIdx, pos, "DisSrchY", valFormat(data(SEARCH_POS + 2)))
            g_XmlIO.SetInstAttribute(jobIdx, pos, "DisSrchZ", valFormat(data(SEARCH_POS + 3)))
        End If


    End Sub

    ''' <summary>
    ''' Parses the text as Double and returns it with two decimals. For example, "3" gives "3.00".
    ''' Text that is not a number throws an exception, and updateXml catches it and returns False.
    ''' </summary>
    Public Function valFormat(ByVal data As String) As String
        Dim dblData As Double = CDbl(data)

        Return Format(dblData, "0.00")
    End Function

End Class
