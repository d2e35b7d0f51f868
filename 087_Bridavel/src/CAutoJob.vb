' Converts the steps of a job held in g_XmlIO into a line-numbered job text file, builds separate
' weld parameter files, computes a two-baseline alignment transform, and uploads finished .jbi
' files to the controller. CreateJob opens the output file and writes the header. It then hands
' each step, chosen by instruction ID, to a Create method that formats one or more 78-column lines
' through PrintJobFile, and it ends with a numbered closing line. Every numbered line draws from
' the shared counter m_JobLineNo through GetLineNoString, so generators must run in step order
' while m_OutFileNo is open. Weld-group helpers read the step through m_JobIndex and m_StepNo, and
' the matrix stored by SetAlign only affects AddAllPosition.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Microsoft.DirectX

''' <summary>
''' Keeps per-job output state between calls (open file numbers, line counter, current weld step,
''' reserved labels), so one instance writes one job file at a time and its methods must not be
''' interleaved across jobs.
''' </summary>
Friend Class CAutoJob
    '******************************************************************************************
    '   自動ジョブ作成クラス
    '******************************************************************************************
    Private Const STR_START_KEY As String = "$STRSTART="
    ''' <summary>
    ''' Key names written at the top of each weld parameter file by AddWeldInfo, each followed by
    ''' its value, e.g. $STRSTART=1 and $STRCNT=22. STR_U_W_CNT also serves in Weld2Wait as the
    ''' index of the standard table entry that holds the wait time.
    ''' </summary>
    Private Const STR_U_W_KEY As String = "$STRCNT="
    Private Const STR_U_W_CNT As Integer = 22
    ''' <summary>
    ''' AddWeldInfo writes $REGSTART= followed by REG_START_CNT, giving $REGSTART=101. BevelInfo
    ''' uses the same 101 as the first of the three register numbers it fills for each pass (101,
    ''' 102 and 103).
    ''' </summary>
    Private Const REG_START_KEY As String = "$REGSTART="
    Private Const REG_CNT_KEY As String = "$REGCNT="
    Private Const REG_START_CNT As Integer = 101
    ''' <summary>
    ''' Followed by a 1-based pass number, '=' and that pass's Px value, e.g. $REGISTER2=7 for a
    ''' second pass whose Px2 is 7.
    ''' </summary>
    Private Const REG_KEY As String = "$REGISTER"

    ''' <summary>
    ''' Bracketed label comments that CreateWeldGrp2 writes through CrtLabel0 as the first and last
    ''' lines of one weld group's block.
    ''' </summary>
    Private Const S_WELD2_START As String = "#SWeld2#"
    Private Const S_WELD2_END As String = "#EWeld2#"

    '   プロパティコード
    Private m_bAlign As Boolean
    ''' <summary>
    ''' True only after SetAlign has run a confirmed alignment. alignPosition checks this flag
    ''' before it changes any base-axis value.
    ''' </summary>
    Public ReadOnly Property bAlign() As Boolean
        Get
            bAlign = m_bAlign
        End Get
    End Property

    ''' <summary>
    ''' Keeps the previous alignment state when updateAlign returns False. That happens on a
    ''' baseline shorter than 10 units or when the user answers No. updateAlign has no error
    ''' handler, so non-numeric text in the alignment form raises straight to the caller.
    ''' </summary>
    Public Sub SetAlign()
        If updateAlign() Then
            m_bAlign = True
        End If
    End Sub

    ''' <summary>
    ''' Resets to no alignment. The identity matrix together with the cleared flag means
    ''' AddAllPosition writes base values unchanged.
    ''' </summary>
    Public Sub ClearAign()
        m_AlignMatrix = Matrix.Identity
        m_bAlign = False
    End Sub

    Private m_InFileNo As Short       '読み込みファイル番号
    Private m_OutFileNo As Short      '出力ファイル番号
    Private m_WeldFileNo As Short     '出力ファイル番号
    ''' <summary>
    ''' Count of numbered lines written so far. GetLineNoString and AddInst increment it before use,
    ''' and CreateJob resets it after the header. It is a Short, so numbering past 32767 raises an
    ''' overflow.
    ''' </summary>
    Private m_JobLineNo As Short      '出力行データ数
    ''' <summary>
    ''' Incremented once per createWeldJob call and never reset in this class, so each weld file of
    ''' one instance gets the next number, starting at job00001.txt. writeWeldHeader also prints
    ''' this number in the job-number field.
    ''' </summary>
    Private m_WeldTmpryNo As Short    '一時ファイル番号(溶接)

    ''' <summary>
    ''' Transform from the first measured frame to the second, built by updateAlign and applied in
    ''' alignPosition. The identity matrix leaves points unchanged.
    ''' </summary>
    Private m_AlignMatrix As Matrix   'アライメント変換行列

    ''' <summary>
    ''' Label numbers already in use, kept for the life of the instance so that CreateUpwardWeldJob
    ''' never hands out the same generated label twice across weld steps.
    ''' </summary>
    Private m_labelList As List(Of String)

    ''' <summary>
    ''' Job index and step of the weld group that CreateWeldGrp2 is writing. The private weld
    ''' helpers read these fields in place of parameters, so they only hold meaningful values during
    ''' that call.
    ''' </summary>
    Private m_JobIndex As Integer
    Private m_StepNo As Integer

    ''' <summary>
    ''' Puts the alignment matrix into its no-alignment state. New calls it before any other member
    ''' can run.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()

        m_AlignMatrix = Matrix.Identity          'アライメント変換行列の初期化

    End Sub

    ''' <summary>
    ''' A new instance starts with identity alignment, m_bAlign False and an empty label list.
    ''' </summary>
    Public Sub New()

        Class_Initialize_Renamed()

        m_labelList = New List(Of String)()

        m_labelList.Clear()

    End Sub

    '------------------------------------------------------------------------------------------
    '   ジョブ作成関数（先頭）
    '   機能：JobIndex（ジョブのインデックス)のジョブを OutputFolder に出力する
    '   返値：成功/失敗
    '------------------------------------------------------------------------------------------
    Public Function CreateJob(ByRef JobIndex As Integer, ByVal OutputFolder As String, ByVal MacroFolder As String) As Boolean
' Any runtime error lands in ERR_PROC, including one raised inside a generator that has no handler
' of its own. The handler closes the output and shows the message, and the function returns False.
On Error GoTo ERR_PROC
        Dim JobNum As Integer '結果を書き込むファイル
        Dim StepCnt As Integer '結果を書き込むファイル

        Dim JobFile As String '行残作成ファイル
        Dim bRes As Boolean
        Dim sLine As String

        Dim strout As String        '出力文字列バッファ

        '*** ジョブファイル番号を得る ***
        JobNum = g_XmlIO.GetJobNumberByIndex(JobIndex)
        ' -1 marks an index with no job, so no file is opened and the result is False.
        If JobNum = -1 Then
            CreateJob = False
            Exit Function
        End If

        ' The file name carries the job number zero-padded to five digits, e.g. job 42 gives
        ' OutputFolder\job00042.txt. Output mode replaces an existing file of that name.
        JobFile = OutputFolder & "\job" & JobNum.ToString("D5") & ".txt"

        ' FreeFile gives the next unused file number. It is kept in a field because every print
        ' helper writes through m_OutFileNo.
        m_OutFileNo = FreeFile

        FileOpen(m_OutFileNo, JobFile, OpenMode.Output, OpenAccess.[Default], OpenShare.Default) '出力ファイルのオープン

        '*** ヘッダー部の出力 ***
        If Not writeHeader(JobIndex) Then
            ' writeHeader's own handler may already have closed every open file. Either way the
            ' function returns False here.
            FileClose(m_OutFileNo)
            Exit Function
        End If

        ' Header lines carry no number, so numbering of instruction lines starts at 1 after this
        ' reset.
        m_JobLineNo = 0

        '*** ファイル内容の作成 ***
        Dim stepNum As Integer = g_XmlIO.GetTotalNumStepByIndex(JobIndex)

        ' An empty job still gets a complete file: CloseJob writes the closing line numbered 1 and
        ' closes it, with no blank separator line.
        If stepNum = 0 Then
            ' ジョブステップ数が0の場合
            CloseJob()
            CreateJob = True
            FileClose(m_OutFileNo)
            Exit Function
        End If

        '   一行目（セパレータ）書込み
        PrintJobFile("")

        ' StepCnt is zero-based. Generators receive it unchanged, while the failure message below
        ' shows StepCnt + 1.
        For StepCnt = 0 To stepNum - 1

            ' インストラクションIDを調べてそれぞれのインストラクションに応じた作成関数をコールする
            Dim instID As Integer = g_XmlIO.GetInstID(JobIndex, StepCnt)
            ' Each generator writes its own lines and returns success. Most use On Error or Try,
            ' so failures come back as False rather than as exceptions. The IDs come from g_ITbl
            ' and are compared one after another, so the first match wins.
            If instID = g_ITbl.mc_InstEXMOVJ Then
                bRes = CreateEXMOVJ(JobIndex, StepCnt)
            ElseIf instID = g_ITbl.mc_InstEXMOVL Then
                bRes = CreateEXMOVL(JobIndex, StepCnt)
            ElseIf instID = g_ITbl.mc_InstMOVL Then
                bRes = CreateMOVL(JobIndex, StepCnt)
            ElseIf instID = g_ITbl.mc_InstRegGet Then
                bRes = CreateGET(JobIndex, StepCnt)
            ElseIf instID = g_ITbl.mc_InstRegSet Then
                bRes = CreateSET(JobIndex, StepCnt)
            ElseIf instID = g_ITbl.mc_InstJMOVE Then
                bRes = CreateMOVJVAL(JobIndex, StepCnt)
            ElseIf instID = g_ITbl.mc_InstWeldGroup Then
                bRes = CreateWELD(JobIndex, StepCnt, MacroFolder)
            ElseIf instID = g_ITbl.mc_InstSrchSft Then
                'サーチ系の作成
                With g_ITbl.m_SrchSft
                    Dim typnam As String
                    typnam = g_XmlIO.GetInstTypeName(JobIndex, StepCnt)

                    ' Search and shift steps are split again by type name. The one-direction,
                    ' descent and horizontal types share CreateSEARCH, the four stick types use
                    ' CreateSRSTICK, and the width type uses CreateSrcWidth.
                    If typnam = .mc_TypeNameOneDir _
                    Or typnam = .mc_TypeNameDown1 _
                    Or typnam = .mc_TypeNameDown2 _
                    Or typnam = .mc_TypeNameHorizontal1 _
                    Or typnam = .mc_TypeNameHorizontal2 Then
                        bRes = CreateSEARCH(JobIndex, StepCnt)

                    ElseIf typnam = .mc_TypeNameStick1 _
                    Or typnam = .mc_TypeNameStick2 _
                    Or typnam = .mc_TypeNameStick3 _
                    Or typnam = .mc_TypeNameStick4 Then
                        bRes = CreateSRSTICK(JobIndex, StepCnt)

                    ElseIf typnam = .mc_TypeNameWidth Then
                        bRes = CreateSrcWidth(JobIndex, StepCnt)

                    End If
                End With
            ElseIf instID = g_ITbl.mc_InstJobCall Then
                bRes = CreateCALL(JobIndex, StepCnt)
            ElseIf instID = g_ITbl.mc_InstJump Then
                bRes = CreateJUMP(JobIndex, StepCnt)
            ElseIf instID = g_ITbl.mc_InstLabel Then
                bRes = CreateLABEL(JobIndex, StepCnt)
            ElseIf instID = g_ITbl.mc_InstOut Then
                bRes = CreateDOUT(JobIndex, StepCnt)
            ElseIf instID = g_ITbl.mc_InstShiftCancel Then
                bRes = CreateShiftCancel(JobIndex, StepCnt)
            ElseIf instID = g_ITbl.mc_InstShiftSave Then
                bRes = CreateShiftSave(JobIndex, StepCnt)
            ElseIf instID = g_ITbl.mc_InstShiftLoad Then
                bRes = CreateShiftLoad(JobIndex, StepCnt)
            ElseIf instID = g_ITbl.mc_InstLabelCall Then
                bRes = CreateLabelCall(JobIndex, StepCnt)
            ElseIf instID = g_ITbl.mc_InstStop Then
                bRes = CreateStop()
            ElseIf instID = g_ITbl.mc_InstKomMics Then
                bRes = CreateKomMics(JobIndex, StepCnt)
            ElseIf instID = g_ITbl.mc_InstWeldGroup2 Then
                bRes = CreateWeldGrp2(JobIndex, StepCnt)
            ElseIf instID = g_ITbl.EX_ARC2 _
            Or instID = g_ITbl.EX_ARC3 Then
                bRes = CreateExArc(JobIndex, StepCnt)

                ' ツールシフト
            ElseIf instID = g_ITbl.mc_ToolShift Then
                bRes = CreateToolShft(JobIndex, StepCnt)

                ' 溶接コマンドCMDコマンド作成
            ElseIf instID = g_ITbl.mc_WeldCond Then
                bRes = CreateCmdWeld(JobIndex, StepCnt)
                ' 溶接終了コマンド作成
            ElseIf instID = g_ITbl.mc_WeldEnd Then
                bRes = CreateWeldEnd(JobIndex, StepCnt)
                ' センサコマンド作成
            ElseIf instID = g_ITbl.mc_CmdSensor Then
                bRes = CreateSensor(JobIndex, StepCnt)
                ' ウィーブコマンド作成
            ElseIf instID = g_ITbl.mc_CmdWeave Then
                bRes = CreateWeave(JobIndex, StepCnt)
            ElseIf instID = g_ITbl.mc_InstSetCount Then
                bRes = CreateSetCount(JobIndex, StepCnt)
            ElseIf instID = g_ITbl.mc_InstCountCal Then
                bRes = CreateCountCal(JobIndex, StepCnt)
            ElseIf instID = g_ITbl.mc_InstRegCal Then
                bRes = CreateRegCal(JobIndex, StepCnt)
            ElseIf instID = g_ITbl.mc_InstSyncPosi Then
                bRes = CreateSyncPosi(JobIndex, StepCnt)
            ElseIf instID = g_ITbl.mc_InstInter Then
                bRes = CreateInter(JobIndex, StepCnt)
            Else                 '不正なインストラクションコードがあった場合,
                bRes = False
            End If

            ' A failed step stops the whole job. The file is closed with the lines written so far,
            ' and the message names the job number and the 1-based step, then the function returns
            ' False.
            If bRes = False Then '０．１％の確立で起こりうる不正な指令群を作成するとこういう
                FileClose(m_OutFileNo)  ' | 場合が生じる。その時は単純にファイルを閉じて削除
                '   ファイルなし。エラーとみなす
                strout = String.Format("Job[{0}] Step[{1}] {2}", _
                g_XmlIO.GetJobNumberByIndex(JobIndex), StepCnt + 1, Utility.GetResStr("APstr20058"))
                MsgBox(strout, vbCritical)
                Exit Function
            End If
        Next

        ' 最終行の作成 "END"
        strout = String.Format("{0,4} {1}", m_JobLineNo + 1, Utility.GetResStr("APstr20009"))
        PrintJobFile(strout)

        FileClose(m_OutFileNo)


        CreateJob = True

        Exit Function

' Reached only on runtime errors. CreateJob stays False because it was never set to True on this
' path.
ERR_PROC:
        FileClose(m_OutFileNo)
        If (Err.Number <> 0) Then
            MsgBox(Err.Description, MsgBoxStyle.Critical)
            Call Err.Clear()
        End If
        Exit Function
    End Function

    '------------------------------------------------------------------------------------------
    '   行番号の作成（ジョブ内で重複がない用に自動的に付加される）
    '   機能：
    '   前提条件：ジョブのファイルがオープンされていなくてはならない
    '   返値：行番号文字列（_▲▲▲▲）
    '------------------------------------------------------------------------------------------
    Public Function GetLineNoString() As String
        ' Each call uses up one line number and returns it right-aligned in four columns plus a
        ' space, e.g. the 7th call gives '   7 '. Call it exactly once per instruction line;
        ' continuation lines start with spaces instead. Numbers above 9999 widen the field.
        Dim strStep As String
        m_JobLineNo = m_JobLineNo + 1
        strStep = String.Format("{0,4} ", m_JobLineNo)
        GetLineNoString = strStep
    End Function

    '------------------------------------------------------------------------------------------
    '   行番号の出力（ジョブ内で重複がない用に自動的に付加される）
    '   機能：
    '   前提条件：ジョブのファイルがオープンされていなくてはならない
    '   返値：なし
    '------------------------------------------------------------------------------------------
    Public Sub PrintLineNo()
        ' Writes only the next number, with no line ending, so the caller must finish the line on
        ' the same file.
        Dim LineBuf As String
        LineBuf = GetLineNoString()

        '   ファイルに行データを書込む
        Print(m_OutFileNo, LineBuf)

    End Sub

    '   ジョブファイルに文字列を出力する
    '　　文字数は正規な行の長さに整形
    '
    Public Sub PrintJobFile(ByVal LineBuf As String)
        '   行データを整形する
        Dim lenstr As Integer
        ' Every job line is made 78 units long as Utility.LenB measures it. A shorter line is
        ' padded with spaces, e.g. a 40-unit line gets 38 spaces. A longer one is cut with Left to
        ' 78 characters.
        lenstr = Utility.LenB(LineBuf)

        If (lenstr < 78) Then
            LineBuf = LineBuf & Space(78 - lenstr)
        Else        '行データが長いとき切り捨てる
            LineBuf = Left(LineBuf, 78)
        End If
        ' PrintLine adds the line ending after the padded text.
        PrintLine(m_OutFileNo, LineBuf)

    End Sub


    '------------------------------------------------------------------------------------------
    '   一行文字列を出力する（ジョブ内で重複がない用に自動的に付加される）
    '   機能：
    '   前提条件：ジョブのファイルがオープンされていなくてはならない
    '   返値：成功/失敗
    '------------------------------------------------------------------------------------------
    Public Sub PrintWeldFile(ByVal LineBuf As String)
        '   行データを整形する
        Dim lenstr As Integer
        ' Uses the same 78-column padding as PrintJobFile, but writes to the weld file that
        ' createWeldJob opened through m_WeldFileNo.
        lenstr = Utility.LenB(LineBuf)


        If (lenstr < 78) Then
            LineBuf = LineBuf & Space(78 - lenstr)
        Else        '行データが長いとき切り捨てる
            LineBuf = Left(LineBuf, 78)
        End If
        '   ファイルに行データを書込む
        PrintLine(m_WeldFileNo, LineBuf)
    End Sub


    '------------------------------------------------------------------------------------------
    '   位置データを出力する機能
    '   機能：
    '  　　さわりなくP、LVAL、BV、SV　データをジョブ出力するルーチン
    '   前提条件：ジョブのファイルがオープンされていなくてはならない
    ' いままでの位置のみをコピーする場合は mode = 0 とする
    ' EXMOVL 等のアライメントにより修正される場合は mode = 1 とする
    '   返値：成功/失敗
    '------------------------------------------------------------------------------------------
    Public Function OutputPosition(ByVal JobIndex As Integer, ByVal StepCnt As Integer, ByVal mode As Integer) As Boolean
        ' strTemp holds the six robot coordinates X, Y, Z, A, B and C, each formatted by SetDecDig
        ' with width 11 and 2 decimals.
        Dim strTemp(5) As String                                    'テンポラリ
        Dim strBuf As String                                        '出力バッファ
        Dim Space39 As String
        Dim BaseVal As String 'BV をコピー
        Dim SliderVal As String 'SV をコピー
        Const DigBase As Integer = 11
        Const DigBase2 As Integer = 3

        On Error GoTo ERR_PROC

        ' The result starts as success and only the handler turns it to False. Any mode other than
        ' 1 behaves like mode 0.
        OutputPosition = True

        ' All position lines start at column 40 after 39 spaces, the same column the other
        ' multi-line instructions use.
        Space39 = Space(39)

        strTemp(0) = clsCommFunc.SetDecDig(g_XmlIO.getPositionData(JobIndex, StepCnt, "X"), DigBase, 2)
        strTemp(1) = clsCommFunc.SetDecDig(g_XmlIO.getPositionData(JobIndex, StepCnt, "Y"), DigBase, 2)
        strTemp(2) = clsCommFunc.SetDecDig(g_XmlIO.getPositionData(JobIndex, StepCnt, "Z"), DigBase, 2)
        strTemp(3) = clsCommFunc.SetDecDig(g_XmlIO.getPositionData(JobIndex, StepCnt, "A"), DigBase, 2)
        strTemp(4) = clsCommFunc.SetDecDig(g_XmlIO.getPositionData(JobIndex, StepCnt, "B"), DigBase, 2)
        strTemp(5) = clsCommFunc.SetDecDig(g_XmlIO.getPositionData(JobIndex, StepCnt, "C"), DigBase, 2)

        ' The first line holds X Y Z and the second A B C, each as a letter followed directly by
        ' its formatted value.
        strBuf = Space39

        strBuf = strBuf + "X" + strTemp(0)
        strBuf = strBuf + "Y" + strTemp(1)
        strBuf = strBuf + "Z" + strTemp(2)

        PrintJobFile(strBuf)

        strBuf = Space39

        strBuf = strBuf + "A" + strTemp(3)
        strBuf = strBuf + "B" + strTemp(4)
        strBuf = strBuf + "C" + strTemp(5)

        PrintJobFile(strBuf)

        ' Mode 1 adds three lines for external axes. R S T follow robot attributes 6 to 8, and U V
        ' W and J K L follow positioner attributes 0 to 5 of the current robot group. An absent
        ' axis prints a dash placeholder in its place, so later fields stay in their columns.
        If mode = 1 Then
            strBuf = Space39
            If g_RobotAttribute(g_RobotGroup, 6).existAxis Then
                strBuf = strBuf + "R" & clsCommFunc.SetDecDig(g_XmlIO.getPositionData(JobIndex, StepCnt, "R"), DigBase, 2)
            Else
                strBuf = strBuf + "R(----------)"
            End If
            If g_RobotAttribute(g_RobotGroup, 7).existAxis Then
                strBuf = strBuf + "S" & clsCommFunc.SetDecDig(g_XmlIO.getPositionData(JobIndex, StepCnt, "S"), DigBase, 2)
            Else
                strBuf = strBuf + "S(----------)"
            End If
            If g_RobotAttribute(g_RobotGroup, 8).existAxis Then
                strBuf = strBuf + "T" & clsCommFunc.SetDecDig(g_XmlIO.getPositionData(JobIndex, StepCnt, "T"), DigBase, 2)
            Else
                strBuf = strBuf + "T(----------)"
            End If
            'BV の書き込み
            PrintJobFile(strBuf)
            strBuf = Space39
            If g_PositionerAttribute(g_RobotGroup, 0).existAxis Then
                strBuf = strBuf + "U" & clsCommFunc.SetDecDig(g_XmlIO.getPositionData(JobIndex, StepCnt, "U"), DigBase, 2)
            Else
                strBuf = strBuf + "U(----------)"
            End If
            If g_PositionerAttribute(g_RobotGroup, 1).existAxis Then
                strBuf = strBuf + "V" & clsCommFunc.SetDecDig(g_XmlIO.getPositionData(JobIndex, StepCnt, "V"), DigBase, 2)
            Else
                strBuf = strBuf + "V(----------)"
            End If
            If g_PositionerAttribute(g_RobotGroup, 2).existAxis Then
                strBuf = strBuf + "W" & clsCommFunc.SetDecDig(g_XmlIO.getPositionData(JobIndex, StepCnt, "W"), DigBase, 2)
            Else
                strBuf = strBuf + "W(----------)"
            End If
            PrintJobFile(strBuf)
            strBuf = Space39
            If g_PositionerAttribute(g_RobotGroup, 3).existAxis Then
                strBuf = strBuf + "J" & clsCommFunc.SetDecDig(g_XmlIO.getPositionData(JobIndex, StepCnt, "J"), DigBase, 2)
            Else
                strBuf = strBuf + "J(----------)"
            End If
            If g_PositionerAttribute(g_RobotGroup, 4).existAxis Then
                strBuf = strBuf + "K" & clsCommFunc.SetDecDig(g_XmlIO.getPositionData(JobIndex, StepCnt, "K"), DigBase, 2)
            Else
                strBuf = strBuf + "K(----------)"
            End If
            If g_PositionerAttribute(g_RobotGroup, 5).existAxis Then
                strBuf = strBuf + "L" & clsCommFunc.SetDecDig(g_XmlIO.getPositionData(JobIndex, StepCnt, "L"), DigBase, 2)
            Else
                strBuf = strBuf + "L(----------)"
            End If
            PrintJobFile(strBuf)
        End If

        Exit Function

        '   エラー処理
ERR_PROC:
        ' Any error while reading or writing makes the result False. Lines already written stay in
        ' the file.
        OutputPosition = False
    End Function


    '------------------------------------------------------------------------------------------
    '   位置教示インストラクション(EXMOVJ,EXMOVL,MOVL)の作成
    '   機能：位置教示をXMLから取得してワーカーファイルに書込み
    '   前提条件：ジョブのファイルがオープンされていなくてはならない
    '   返値：成功/失敗
    '------------------------------------------------------------------------------------------
    Public Function CreateMOV(ByVal JobIndex As Integer, ByVal StepCnt As Integer, ByVal InstType As Integer) As Boolean
        On Error GoTo ERR_PROC

        Dim strOut As String '出力用

        ' Register-addressed moves ('AReg') have a one-line form with no coordinates. CrtMovAreg
        ' writes that line and works out the command from the step's own ID.
        Dim instName As String = g_XmlIO.GetInstTypeName(JobIndex, StepCnt)

        If instName = "AReg" Then
            CrtMovAreg(JobIndex, StepCnt)
            CreateMOV = True
            Exit Function
        End If

        ' The number is taken only after the AReg branch, because CrtMovAreg draws its own.
        strOut = GetLineNoString()

        ' EXMOVJ(0):またはMOVL(1)の書込み
        Select Case InstType
            ' Each move keyword is followed by enough spaces to put the next field in a fixed
            ' column: 3 after the linear and joint forms, 7 after MOVL.
            Case g_ITbl.mc_InstEXMOVL 'EXMOVL 
                strOut = strOut + Utility.GetResStr("APstr20015")
                strOut = strOut + Space(3)
            Case g_ITbl.mc_InstEXMOVJ 'EXMOVJ
                strOut = strOut + Utility.GetResStr("APstr20010")
                strOut = strOut + Space(3)
            Case g_ITbl.mc_InstMOVL 'MOVL
                strOut = strOut + Utility.GetResStr("APstr20027")
                strOut = strOut + Space(7)
        End Select

        'レジスタ記録値の場合の書込み
        strOut = strOut + String.Format("{0}", Utility.GetResStr("APstr20011"))
        ' For 'PosGet' steps the register number follows, right-aligned in three columns. Other
        ' steps get 8 spaces instead.
        If g_XmlIO.GetInstTypeName(JobIndex, StepCnt) = "PosGet" Then
            strOut = strOut + Utility.GetResStr("APstr20057")
            strOut = strOut + String.Format("{0,3}", g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, "PosGet", "AReg"))
        Else
            strOut = strOut + Space(8)
        End If
        strOut = strOut + String.Format("{0}", Utility.GetResStr("APstr20012"))

        ' 速度
        Select Case InstType
            ' Speed is right-aligned in three columns for EXMOVL. For the other two moves it is
            ' written as raw text after one space.
            Case g_ITbl.mc_InstEXMOVL
                strOut = strOut + String.Format("{0,3}", g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "Speed"))
            Case g_ITbl.mc_InstEXMOVJ
                strOut = strOut + Space(1)
                strOut = strOut + String.Format("{0}", g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "Speed"))
            Case g_ITbl.mc_InstMOVL
                strOut = strOut + Space(1)
                strOut = strOut + String.Format("{0}", g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "Speed"))
        End Select

        ' 処理パスの書込み
        strOut = strOut + Space(1)
        ' The pass number goes through SetDecDig2 with width 1 and no decimals before the 'ﾊﾟｽ'
        ' prefix is added.
        If InstType = g_ITbl.mc_InstSrchSft Then
            strOut = strOut + Utility.GetResStr("APstr20014")
        Else
            Dim tmpbuf As String
            Dim drctval As String
            tmpbuf = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "Pass")
            drctval = clsCommFunc.SetDecDig2(tmpbuf, 1, 0)
            strOut = strOut + "ﾊﾟｽ" & drctval
        End If

        ' Pads out to the column where the SP field begins.
        strOut = strOut + Space(30) '注）インポート時他ノードから取り込んだ場合、内部座標でセーブされるため
        strOut = strOut + "SP " 'P にX空白を追加する必要がある。
        ' SP is converted to an integer and written in binary, left-padded to four digits: 5
        ' becomes 0101 and 12 becomes 1100. Values of 16 or more give more than four digits.
        strOut = strOut + System.Convert.ToString(CInt(g_XmlIO.getPositionData(JobIndex, StepCnt, "SP")), 2).PadLeft(4, "0"c)

        PrintJobFile(strOut)

        ' MOVL writes only the X-Y-Z and A-B-C lines (mode 0). The two EX moves also write the
        ' external-axis lines (mode 1).
        If InstType = g_ITbl.mc_InstSrchSft Or InstType = g_ITbl.mc_InstMOVL Then
            ' サーチ用(座標系非表示)
            If Not OutputPosition(JobIndex, StepCnt, 0) Then GoTo ERR_PROC
        Else
            If Not OutputPosition(JobIndex, StepCnt, 1) Then GoTo ERR_PROC
        End If
        CreateMOV = True
        Exit Function

        'エラー処理
ERR_PROC:
        CreateMOV = False
    End Function

    ''' <summary>
    ''' Fixes the instruction type for CreateMOV. The two wrappers below do the same for EXMOVL and
    ''' MOVL and return CreateMOV's result unchanged.
    ''' </summary>
    Public Function CreateEXMOVJ(ByVal JobIndex As Integer, ByVal StepCnt As Integer) As Boolean
        CreateEXMOVJ = CreateMOV(JobIndex, StepCnt, g_ITbl.mc_InstEXMOVJ) '戻り値はそのまま返す
    End Function
    Public Function CreateEXMOVL(ByVal JobIndex As Integer, ByVal StepCnt As Integer) As Boolean
        CreateEXMOVL = CreateMOV(JobIndex, StepCnt, g_ITbl.mc_InstEXMOVL) '戻り値はそのまま返す
    End Function
    Public Function CreateMOVL(ByVal JobIndex As Integer, ByVal StepCnt As Integer) As Boolean
        CreateMOVL = CreateMOV(JobIndex, StepCnt, g_ITbl.mc_InstMOVL) '戻り値はそのまま返す
    End Function

    '------------------------------------------------------------------------------------------
    '   レジスタ記録インストラクション(GET)の作成
    '   機能：位置教示をXMLから取得してワーカーファイルに書込み
    '   前提条件：ジョブのファイルがオープンされていなくてはならない
    '   返値：成功/失敗
    '------------------------------------------------------------------------------------------
    Public Function CreateGET(ByVal JobIndex As Integer, ByVal StepCnt As Integer) As Boolean
        On Error GoTo ERR_PROC

        Dim strOut As String '出力用

        ' One line: the register-record keyword, then the AReg number right-aligned in three
        ' columns, e.g. 5 gives '  5'.
        strOut = GetLineNoString()
        strOut = strOut + Utility.GetResStr("APstr20020") '"GET ﾚｼﾞｽﾀ記録  　"
        strOut = strOut + Space(1)
        strOut = strOut + Utility.GetResStr("APstr20021")

        strOut = strOut + String.Format("{0,3}", g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "AReg"))

        PrintJobFile(strOut)

        CreateGET = True
        Exit Function

        'エラー処理
ERR_PROC:
        CreateGET = False
    End Function


    Public Function CreateClearShift(ByVal JobIndex As Integer, ByVal StepCnt As Integer) As Boolean
        On Error GoTo ERR_PROC

        Dim strOut As String '出力用

        ' One line built only from resource text. The job and step arguments are not read.
        strOut = GetLineNoString()
        strOut = strOut + Utility.GetResStr("APstr20018") 'LVALﾚｼﾞｽﾀ記録
        strOut = strOut + Space(1)
        strOut = strOut + Utility.GetResStr("APstr20019") '解除　　　

        PrintJobFile(strOut)

        CreateClearShift = True
        Exit Function

        'エラー処理
ERR_PROC:
        CreateClearShift = False
    End Function

    ' ============================================================
    '   インストラクションNo.19 V1.0.2以降 レジスタ記録
    ' ============================================================
    Public Function CreateSET(ByVal JobIndex As Integer, ByVal StepCnt As Integer) As Boolean
        On Error GoTo ERR_PROC

        Dim strOut As String '出力用
        Dim valstr As String
        Dim valInt As Integer

        ' The number is drawn before the type is checked, so an unknown type still advances the
        ' counter. CreateJob stops the job on that False anyway.
        strOut = GetLineNoString()

        Select Case g_XmlIO.GetInstTypeName(JobIndex, StepCnt)
            ' 'Reg' copies one register into another. The first number printed is the type
            ' attribute Reg and the second is the instruction's AReg, each right-aligned in three
            ' columns.
            Case "Reg" ' レジスタ保存
                ' 1行目
                strOut = strOut + Utility.GetResStr("APstr20022")
                strOut = strOut + Space(1)  '"ｾｯﾄﾚｼﾞｽﾀ       ﾚｼﾞs[　]→"
                valstr = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "AReg")
                strOut = strOut + Utility.GetResStr("APstr20023")
                valInt = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, "Reg", "Reg")
                strOut = strOut + String.Format("{0,3}", valInt)
                strOut = strOut + Space(1)  '""
                strOut = strOut + Utility.GetResStr("APstr20024")
                strOut = strOut + Space(1)
                strOut = strOut + Utility.GetResStr("APstr20023")
                valInt = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "AReg")
                strOut = strOut + String.Format("{0,3}", valInt)
                PrintJobFile(strOut)
                CreateSET = True
            ' 'Offset' stores a relative amount. It writes a header line ending with the RegNo
            ' target, then X Y Z and A B C lines at column 40, each value formatted to width 11
            ' with 2 decimals.
            Case "Offset" ' 相対量保存
                strOut = strOut + "セットレジスタ 相対量   →Iﾚｼﾞｽﾀ"
                '''''''''''''''''''''''''''''''''''''''''''''' X Y Z
                Dim valx As String
                Dim valy As String
                Dim valz As String
                Dim vala As String
                Dim valb As String
                Dim valc As String
                Dim vali As String
                valx = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, "Offset", "X")
                valy = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, "Offset", "Y")
                valz = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, "Offset", "Z")
                vala = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, "Offset", "A")
                valb = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, "Offset", "B")
                valc = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, "Offset", "C")
                vali = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, "Offset", "RegNo")
                strOut = strOut + String.Format("{0,3}", vali)
                PrintJobFile(strOut) ' 1行目

                strOut = Space(39)
                strOut = strOut & "X" & clsCommFunc.SetDecDig(valx, 11, 2)
                strOut = strOut & "Y" & clsCommFunc.SetDecDig(valy, 11, 2)
                strOut = strOut & "Z" & clsCommFunc.SetDecDig(valz, 11, 2)
                PrintJobFile(strOut)

                strOut = Space(39)
                strOut = strOut & "A" & clsCommFunc.SetDecDig(vala, 11, 2)
                strOut = strOut & "B" & clsCommFunc.SetDecDig(valb, 11, 2)
                strOut = strOut & "C" & clsCommFunc.SetDecDig(valc, 11, 2)
                PrintJobFile(strOut)

                CreateSET = True
            ' Any other type name fails the step.
            Case Else
                CreateSET = False
        End Select

        Exit Function

        'エラー処理
ERR_PROC:
        CreateSET = False
    End Function

    '---------------------------------------------------
    '   インストラクションNo.23 MOVJVAL の変換
    ' 内部で行うJ座標計算を回避するため出力時修正
    '---------------------------------------------------
    Public Function CreateMOVJVAL(ByVal JobIndex As Integer, ByVal StepCnt As Integer) As Boolean
        Dim outstr As String
        Dim paddstr As String
        Dim vals() As Single

        On Error GoTo ERR_PROC

        CreateMOVJVAL = True

        ' GetJValByIndex supplies the joint values, and indexes 0 to 5 are read below. A shorter
        ' array raises an error that the handler turns into False.
        vals = g_XmlIO.GetJValByIndex(JobIndex, StepCnt)                    ' Jオンリーを得る
        paddstr = Space(39)
        outstr = GetLineNoString()         '1行目
        outstr = outstr + Utility.GetResStr("APstr20016")  'JVALﾚｼﾞスs[]→　　　　
        outstr = outstr + Space(5)
        outstr = outstr + String.Format("{0}", Utility.GetResStr("APstr20017"))
        outstr = outstr + Space(6)
        outstr = outstr + String.Format("{0}", Utility.GetResStr("APstr20012"))
        outstr = outstr + Space(1)
        outstr = outstr + String.Format("{0}", g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "Speed"))
        ' The pass text after this space depends on the next step. When that step is a register
        ' GET, the first resource text is used; otherwise the alignment-move text is used.
        outstr = outstr + Space(1) '

        '   ***** 処理パスとコメントの書込み *****
        If IsNextGetRegister(JobIndex, StepCnt) = True Then 'レジスタ記録処理の中だった場合
            outstr = outstr + Utility.GetResStr("APstr20013") ' "ﾊﾟｽ1"  J
        Else 'アライメント移動の場合
            outstr = outstr & Utility.GetResStr("APstr20014")
        End If

        PrintJobFile(outstr)

        outstr = paddstr
        ' Joint values go on two lines of three, each as 'n:' and the value right-aligned in 10
        ' columns with two decimals, e.g. 12.3 in slot 1 becomes '1:     12.30 '.
        outstr = outstr + String.Format("1:{0, 10:F2} ", vals(0))
        outstr = outstr + String.Format("2:{0, 10:F2} ", vals(1))
        outstr = outstr + String.Format("3:{0, 10:F2}", vals(2))
        PrintJobFile(outstr)

        outstr = paddstr
        outstr = outstr + String.Format("4:{0, 10:F2} ", vals(3))
        outstr = outstr + String.Format("5:{0, 10:F2} ", vals(4))
        outstr = outstr + String.Format("6:{0, 10:F2}", vals(5))
        PrintJobFile(outstr)

        Exit Function

        'エラー処理
ERR_PROC:
        CreateMOVJVAL = False
    End Function

    Public Function CreateWELD(ByVal JobIndex As Integer, ByVal StepCnt As Integer, ByVal MacrFolder As String) As Boolean
        Dim sLine As String '行データの一行を読み込む（Shift_Jisなのでバイナリだと日本語がつぶれる）
        Dim infile As String '入力ファイルパス名
        Dim fnc As Integer
        Dim directoryInfoObject As New System.IO.DirectoryInfo(MacrFolder)
        Dim fileObject As System.IO.FileInfo
        Dim wJno As String
        Dim wSno As String
        Dim intSno As Integer
        Dim Pos_J As Integer
        Dim Pos_S As Integer


        On Error GoTo ERR_PROC

        wJno = 0
        wSno = 0
        infile = Nothing
        ' Scans the macro folder for a .txt file whose name contains 'mcr' (case-insensitive under
        ' Option Compare Text) and whose first line names this job and step. The job number is the
        ' five characters after the first J (either case) in that line, and the step the five
        ' after the first S. E.g. a line holding J00012 and S00003 matches job 12 at zero-based
        ' StepCnt 3.
        For Each fileObject In directoryInfoObject.GetFiles("*.txt") '' mcrで始まる 中間ファイル .txt にて検索
            If InStr(fileObject.Name, "mcr") <> 0 Then
                Using f = New System.IO.StreamReader(fileObject.FullName, System.Text.Encoding.GetEncoding("Shift_JIS"))
                    sLine = f.ReadLine()            'ignore Line1
                    Pos_J = InStr(sLine, "J") 'special search パラメータJnnnn
                    wJno = Mid(sLine, Pos_J + 1, 5) 'Job番号取得
                    Pos_S = InStr(sLine, "S") 'special search パラメータSnnnn
                    wSno = Mid(sLine, Pos_S + 1, 5) 'Step番号取得
                End Using
            End If
            ' CInt raises on non-numeric text, which sends control to ERR_PROC and fails the step.
            If CInt(wJno) = g_XmlIO.GetJobNumberByIndex(JobIndex) And CInt(wSno) = StepCnt Then
                infile = fileObject.FullName
                Exit For
            End If
        Next

        ' If no file matched, infile is Nothing and creating the reader raises, so the step fails
        ' through ERR_PROC.
        Using f = New System.IO.StreamReader(infile, System.Text.Encoding.GetEncoding("Shift_JIS"))
            ' The first two lines of the macro file are skipped. Every later line is copied unless
            ' it contains '終わり' or '*'. Each copy passes through PrintJobFile's 78-column padding
            ' and takes no new line number.
            sLine = f.ReadLine()            'ignore Line1
            sLine = f.ReadLine()            'ignore Line2
            Do While Not f.EndOfStream
                sLine = f.ReadLine() 'Line3から作業ジョブ
                If (InStr(sLine, "終わり") = 0 And InStr(sLine, "*") = 0) Then PrintJobFile(sLine)  'Not end and comment
            Loop
        End Using
        CreateWELD = True

        Exit Function

        'エラー処理
ERR_PROC:
        CreateWELD = False

    End Function

    Public Function CreateSEARCH(ByVal JobIndex As Integer, ByVal StepCnt As Integer) As Boolean
        Dim outTypeName As String
        Dim outstr As String
        Dim valstr As String
        Dim strCalc As String
        Dim pararr As Single() = New Single(2) {}
        Dim dparr As Single() = New Single(2) {}
        '   パライメージ
        ' 新規に作成するサーチ命令（サーチ/メニスカス/X座標　、Y座標　、Z座標）
        ' 　RCONFはStep1（Jobインデックス）からコピーする
        ' 　位置データはEXCMOVEと同じ座標号機（TOOL0、基本座標）、 位置レジスタ、SP、RCONF、U型のみ)
        ' 　u ss,m;[e1 e2 c],rf ufr=aaa
        '     
        '       　TOOL0  基本座標                       RCONF
        '      -123456.789,-123456.789,-123456.789,-123456.999
        '                　　　　 -123456.789,-123456.789,-123456.789,-123456.999
        '                　SP ss 
        Dim instName As String

        On Error GoTo ERR_PROC

        ' The type name selects both the display text for the search type and the attribute group
        ' that is read below.
        instName = g_XmlIO.GetInstTypeName(JobIndex, StepCnt)

        outstr = GetLineNoString()

        outstr = outstr + Utility.GetResStr("APstr20028")  '"MOVE SENSE           [　　　　]　"　
        outstr = outstr + Space(1) '[]は書き込む
        ' 正式名称に変換する
        With g_ITbl.m_SrchSft
            ' Maps the stored type name to its display text. A name outside these five cases adds
            ' nothing here.
            Select Case instName
                Case .mc_TypeNameOneDir
                    outstr = outstr & .mc_TypeOneDir
                Case .mc_TypeNameDown1
                    outstr = outstr & .mc_TypeDown1
                Case .mc_TypeNameDown2
                    outstr = outstr & .mc_TypeDown2
                Case .mc_TypeNameHorizontal1
                    outstr = outstr & .mc_TypeHorizontal1
                Case .mc_TypeNameHorizontal2
                    outstr = outstr & .mc_TypeHorizontal2
            End Select
        End With

        outstr = outstr & Space(2)
        valstr = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, g_ITbl.mc_NameSrchSftMethod)
        ' Method codes become display words. 'なし' becomes '無' plus an ideographic space (U+3000),
        ' so it is as wide as the two-character words. 'Para' becomes 平行, 'Rot' becomes 回転, and
        ' any other value is written unchanged.
        Select Case valstr
            Case "なし"
                valstr = "無" & ChrW(&H3000)
            Case "Para"
                valstr = "平行"
            Case "Rot"
                valstr = "回転"
        End Select

        outstr = outstr + valstr

        outstr = outstr + Space(3)
        outstr = outstr + Utility.GetResStr("APstr20011") 'ﾚｼﾞｽﾀ記録値
        outstr = outstr + Space(1)
        outstr = outstr + Utility.GetResStr("APstr20031") '"→　　 "

        ' 2行目
        PrintJobFile(outstr)
        ' The second line starts at column 14 and holds the Speed, Back and Max attributes. Each
        ' goes through CInt and is right-aligned in three columns. A non-numeric value raises, and
        ' the handler returns False.
        outstr = Space(13)
        outstr = outstr + Utility.GetResStr("APstr20032") '"速度　　　　　　"
        valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, instName, "Speed")
        outstr = outstr + String.Format("{0,3}", CInt(valstr))
        outstr = outstr + Space(1)
        outstr = outstr + Utility.GetResStr("APstr20033") '"後退　　　　"
        valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, instName, "Back")
        outstr = outstr + String.Format("{0,3}", CInt(valstr))
        outstr = outstr + Space(1)
        outstr = outstr + Utility.GetResStr("APstr20034") '"許容量　　 "
        valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, instName, "Max")
        outstr = outstr + String.Format("{0,3}", CInt(valstr))
        PrintJobFile(outstr)


        ' ３行目
        pararr(0) = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "DirBaseX")
        ' DirBase values fill the third line and DisSrch values the fourth. Storing into Single
        ' arrays converts the attribute text, so a non-numeric value fails the step.
        dparr(0) = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "DisSrchX")
        pararr(1) = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "DirBaseY")
        dparr(1) = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "DisSrchY")
        pararr(2) = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "DirBaseZ")
        dparr(2) = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "DisSrchZ")

        outstr = Space(39)
        ' Each coordinate is a letter, a space, then the value right-aligned in ten columns with
        ' two decimals, e.g. X = -5 gives 'X' and a space followed by '     -5.00'.
        strCalc = String.Format("X {0, 10:F2} ", pararr(0))
        outstr = outstr + strCalc
        strCalc = String.Format("Y {0, 10:F2} ", pararr(1))
        outstr = outstr + strCalc
        strCalc = String.Format("Z {0, 10:F2}", pararr(2))
        outstr = outstr + strCalc
        PrintJobFile(outstr)

        ' 4行目
        outstr = Space(39)
        '   サーチ基準　あたっても止まらないポイント
        strCalc = String.Format("X {0, 10:F2} ", dparr(0))
        outstr = outstr + strCalc
        strCalc = String.Format("Y {0, 10:F2} ", dparr(1))
        outstr = outstr + strCalc
        strCalc = String.Format("Z {0, 10:F2}", dparr(2))
        outstr = outstr + strCalc
        PrintJobFile(outstr)
        ' The SP line starts at column 71 and shows SP in four-digit binary, as in CreateMOV.
        outstr = Space(70)
        outstr = outstr + "SP "
        outstr = outstr + System.Convert.ToString(CInt(g_XmlIO.getPositionData(JobIndex, StepCnt, "SP")), 2).PadLeft(4, "0"c)
        PrintJobFile(outstr)

        ' The target position follows as the two-line mode 0 block.
        If Not OutputPosition(JobIndex, StepCnt, 0) Then GoTo ERR_PROC
        CreateSEARCH = True
        Exit Function
        'エラー処理
ERR_PROC:
        CreateSEARCH = False
    End Function

    Public Function CreateCALL(ByVal JobIndex As Integer, ByVal StepCnt As Integer) As Boolean
        Dim strCalc As String
        Dim outstr As String
        Dim valInt As Integer
        '   パライメージ
        '   JOB-CALL123　
        On Error GoTo ERR_PROC

        ' One line ending with the called job number right-aligned in four columns, e.g. 12 gives
        ' '  12'.
        outstr = GetLineNoString()
        outstr = outstr + Utility.GetResStr("APstr20025") 'ｺｰﾙ
        outstr = outstr + Space(1)
        outstr = outstr + Utility.GetResStr("APstr20026") '"JOB    "
        valInt = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "Job")
        strCalc = String.Format("{0,4}", valInt)
        outstr = outstr + strCalc
        PrintJobFile(outstr)
        CreateCALL = True
        Exit Function
        'エラー処理
ERR_PROC:
        CreateCALL = False
    End Function

    Public Function CreateSRSTICK(ByVal JobIndex As Integer, ByVal StepCnt As Integer) As Boolean
        Dim outstr As String
        Dim valstr As String
        Dim strCalc As String
        Dim pararr As Single() = New Single(2) {}
        Dim dparr As Single() = New Single(2) {}
        Dim instName As String
        '   パライメージ
        ' 新規に作成するスティックインストラクション（位置、スティック、スティック、回転、X座標　、Y座標　、Z座標）
        ' 　RCONFはStep1（Jobインデックス）からコピーする
        ' 　位置データはEXCMOVEと同じ座標号機（TOOL0、基本座標）、 位置レジスタ、SP、RCONF、U型のみ)
        ' 　ｽﾃｯｷ1 ss,m;[e1 e2 c],rf ufr=aaa
        ' ★フォーマット変更のため下記は参考
        '       　TOOL0  基本座標                       RCONF
        '      -123456.789,-123456.789,-123456.789,-123456.999
        '                　　　　 -123456.789,-123456.789,-123456.789,-123456.999
        '                　SP ss 

        On Error GoTo ERR_PROC

        ' The type name selects both the stick label and how many parameter lines follow.
        instName = g_XmlIO.GetInstTypeName(JobIndex, StepCnt)

        outstr = GetLineNoString()
        outstr = outstr + Utility.GetResStr("APstr20038") '"MOVT SENSE-STICK     "
        outstr = outstr + Space(1)
        ' Stick types 3 and 4 use fixed text rather than resources. Any other type name fails the
        ' step after its line number has been drawn.
        If instName = g_ITbl.m_SrchSft.mc_TypeNameStick1 Then
            outstr = outstr + Utility.GetResStr("APstr20039") 'ｽﾃｯｷ1
        ElseIf instName = g_ITbl.m_SrchSft.mc_TypeNameStick2 Then
            outstr = outstr + Utility.GetResStr("APstr20040")  'ｽﾃｯｷ2
        ElseIf instName = g_ITbl.m_SrchSft.mc_TypeNameStick3 Then
            outstr = outstr + "ｽﾃｯｷ3" 'ｽﾃｯｷ3
        ElseIf instName = g_ITbl.m_SrchSft.mc_TypeNameStick4 Then
            outstr = outstr + "ｽﾃｯｷ4" 'ｽﾃｯｷ4
        Else
            CreateSRSTICK = False
            Exit Function
        End If
        outstr = outstr + Space(3)
        '※無の表記は "無　" と全角混じり（半角の場合 "ﾑÃ" となる）

        valstr = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, g_ITbl.mc_NameSrchSftMethod)
        ' Same method-word mapping as in CreateSEARCH, including the ideographic space after '無'.
        Select Case valstr
            Case "なし"
                valstr = "無" & ChrW(&H3000)
            Case "Para"
                valstr = "平行"
            Case "Rot"
                valstr = "回転"
        End Select
        outstr = outstr + valstr '"無　　"
        outstr = outstr + Space(1)
        outstr = outstr + Utility.GetResStr("APstr20042") '"ω"
        outstr = outstr + Space(1)
        outstr = outstr + Utility.GetResStr("APstr20043") '　　　　"
        PrintJobFile(outstr)

        ' 2行目
        outstr = Space(7)
        ' Types 1 and 2 write two parameter lines: Speed, MaxDownDir, Back and Dtct, then Feed,
        ' MaxCrossDir and Check. Types 3 and 4 write one line with Speed, MaxDownDir, MaxCrossDir
        ' and Dtct. Every value goes through CInt and is right-aligned in three columns.
        If instName = g_ITbl.m_SrchSft.mc_TypeNameStick1 _
        Or instName = g_ITbl.m_SrchSft.mc_TypeNameStick2 Then
            outstr = outstr + Utility.GetResStr("APstr20044") '速度
            valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, instName, "Speed")
            outstr = outstr + String.Format("{0,3}", CInt(valstr))
            outstr = outstr + Space(1)
            outstr = outstr + Utility.GetResStr("APstr20045") '"降下方向    "
            valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, instName, "MaxDownDir")
            outstr = outstr + String.Format("{0,3}", CInt(valstr))
            outstr = outstr + Space(1)
            outstr = outstr + Utility.GetResStr("APstr20046") '"後退　　　　"
            valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, instName, "Back")
            outstr = outstr + String.Format("{0,3}", CInt(valstr))
            outstr = outstr + Space(1)
            outstr = outstr + Utility.GetResStr("APstr20047") '"検出時間　　　　　"
            valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, instName, "Dtct")
            outstr = outstr + String.Format("{0,3}", CInt(valstr))
            PrintJobFile(outstr)
            outstr = Space(7)
            outstr = outstr + Utility.GetResStr("APstr20048") '"送り"
            valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, instName, "Feed")
            outstr = outstr + String.Format("{0,3}", CInt(valstr))
            outstr = outstr + Space(1)
            outstr = outstr + Utility.GetResStr("APstr20049") '"許容量　　 "
            valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, instName, "MaxCrossDir")
            outstr = outstr + String.Format("{0,3}", CInt(valstr))
            outstr = outstr + Space(1)
            outstr = outstr + Utility.GetResStr("APstr20050") ' "ﾁｪｯｸ"
            valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, instName, "Check")
            outstr = outstr + String.Format("{0,3}", CInt(valstr))
            PrintJobFile(outstr)
        Else
            outstr = outstr + Utility.GetResStr("APstr20044") '速度
            valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, instName, "Speed")
            outstr = outstr + String.Format("{0,3}", CInt(valstr))
            outstr = outstr + Space(1)
            outstr = outstr + Utility.GetResStr("APstr20045") '"降下方向    "
            valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, instName, "MaxDownDir")
            outstr = outstr + String.Format("{0,3}", CInt(valstr))
            outstr = outstr + Space(1)
            outstr = outstr + Utility.GetResStr("APstr20049") '"横移動　　 "
            valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, instName, "MaxCrossDir")
            outstr = outstr + String.Format("{0,3}", CInt(valstr))
            outstr = outstr + Space(1)
            outstr = outstr + Utility.GetResStr("APstr20047") '"検出"
            valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, instName, "Dtct")
            outstr = outstr + String.Format("{0,3}", CInt(valstr))
            PrintJobFile(outstr)

        End If

        ' 3行目
        pararr(0) = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "DirBaseX")
        ' The remaining lines match CreateSEARCH: DirBase and DisSrch coordinate lines, the SP
        ' line at column 71, then the mode 0 position block.
        dparr(0) = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "DisSrchX")
        pararr(1) = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "DirBaseY")
        dparr(1) = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "DisSrchY")
        pararr(2) = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "DirBaseZ")
        dparr(2) = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "DisSrchZ")

        outstr = Space(39)
        strCalc = String.Format("X {0, 10:F2} ", pararr(0))
        outstr = outstr + strCalc
        strCalc = String.Format("Y {0, 10:F2} ", pararr(1))
        outstr = outstr + strCalc
        strCalc = String.Format("Z {0, 10:F2}", pararr(2))
        outstr = outstr + strCalc
        PrintJobFile(outstr)

        ' ４行目
        outstr = Space(39)
        '   サーチ基準　あたっても止まらないポイント
        strCalc = String.Format("X {0, 10:F2} ", dparr(0))
        outstr = outstr + strCalc
        strCalc = String.Format("Y {0, 10:F2} ", dparr(1))
        outstr = outstr + strCalc
        strCalc = String.Format("Z {0, 10:F2}", dparr(2))
        outstr = outstr + strCalc
        PrintJobFile(outstr)

        ' ５行目
        outstr = Space(70)
        outstr = outstr + "SP "
        outstr = outstr + System.Convert.ToString(CInt(g_XmlIO.getPositionData(JobIndex, StepCnt, "SP")), 2).PadLeft(4, "0"c)
        PrintJobFile(outstr)

        If Not OutputPosition(JobIndex, StepCnt, 0) Then GoTo ERR_PROC
        CreateSRSTICK = True
        Exit Function
        'エラー処理
ERR_PROC:
        CreateSRSTICK = False
    End Function

    Public Function CreateJUMP(ByVal JobIndex As Integer, ByVal StepCnt As Integer) As Boolean
        Dim strCalc As String
        Dim outstr As String
        Dim valInt As Integer
        '   パライメージ
        '   JUMPLBL=1234  

        On Error GoTo ERR_PROC

        ' One line made of the jump keyword, the label keyword and the target LabelNumber
        ' right-aligned in four columns. The Space counts fix the column of each field.
        outstr = GetLineNoString()
        outstr = outstr + Utility.GetResStr("APstr20035") 'ｼﾞｬﾝﾌﾟ
        outstr = outstr + Space(7)
        outstr = outstr + Utility.GetResStr("APstr20036") ' ﾗﾍﾞﾙ"
        outstr = outstr + Space(10)
        outstr = outstr + Utility.GetResStr("APstr20037")
        valInt = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "LabelNumber")
        strCalc = String.Format("{0,4}", valInt)
        outstr = outstr + strCalc
        PrintJobFile(outstr)

        CreateJUMP = True
        Exit Function
        'エラー処理
ERR_PROC:
        CreateJUMP = False
    End Function

    Public Function CreateLABEL(ByVal JobIndex As Integer, ByVal StepCnt As Integer) As Boolean
        Dim valInt As Integer
        Dim strLabComm As String
        Dim outstr As String
        '   パライメージ
        '   LABEL=1234[コメントコメント]  

        On Error GoTo ERR_PROC

        ' The comment is bracketed and padded with spaces to 20 units as Utility.LenA measures. A
        ' longer comment gives Space a negative count, which raises and fails the step.
        strLabComm = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "LabelComment")

        outstr = GetLineNoString()
        outstr = outstr + "ラベル"
        outstr = outstr + Space(2)
        ' LabelNumber is right-aligned in four columns, e.g. 7 gives '   7'.
        valInt = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "LabelNumber")
        outstr = outstr + String.Format("{0,4}", valInt)
        outstr = outstr + Space(1)
        outstr = outstr + "[" + strLabComm + Space(20 - Utility.LenA(strLabComm)) + "]"
        PrintJobFile(outstr)

        CreateLABEL = True
        Exit Function
        'エラー処理
ERR_PROC:
        CreateLABEL = False
    End Function


    Public Function CreateDOUT(ByVal JobIndex As Integer, ByVal StepCnt As Integer) As Boolean
        Dim valInt As Integer
        Dim strLabComm As String
        Dim outstr As String
        '   パライメージ
        '   D-OUTペ=123   ON　　
        '　         OFF
        On Error GoTo ERR_PROC

        strLabComm = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "LabelComment")

        outstr = GetLineNoString()
        outstr = outstr + Utility.GetResStr("APstr20053") 'D-OUTペ=
        outstr = outstr + Space(7) '
        outstr = outstr + Utility.GetResStr("APstr20054") ' D-OUTﾍﾟ=
        ' The output number comes from the IO type's Number attribute, right-aligned in three
        ' columns.
        valInt = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, "IO", "Number")
        outstr = outstr + String.Format("{0,3}", valInt)
        outstr = outstr + Space(1)
        outstr = outstr + ":"
        ' Only 'ON' selects the on text, compared in any case under Option Compare Text. Every
        ' other value, including an empty one, writes the off text.
        If g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, "IO", "OnOff") = "ON" Then
            outstr = outstr + Utility.GetResStr("APstr20055")  ' ON
        Else
            outstr = outstr + Utility.GetResStr("APstr20056")  ' OFF
        End If
        PrintJobFile(outstr)

        CreateDOUT = True
        Exit Function

        'エラー処理
ERR_PROC:
        CreateDOUT = False
    End Function

    Public Function CreateShiftCancel(ByVal JobIndex As Integer, ByVal StepCnt As Integer) As Boolean

        Dim outstr As String
        '   パライメージ
        '   シフト解除 全部（1文字あき）
        On Error GoTo ERR_PROC

        ' A single fixed line from two resource strings; no step data is read.
        outstr = GetLineNoString()
        outstr = outstr + Utility.GetResStr("APstr20051") '"シフト解除"　　　
        outstr = outstr + Space(1)
        outstr = outstr + Utility.GetResStr("APstr20052") ' "全部"'     
        PrintJobFile(outstr)

        CreateShiftCancel = True
        Exit Function

        'エラー処理
ERR_PROC:
        CreateShiftCancel = False
    End Function

    '------------------------------------------------------------------------------------------
    '   　インストラクションNo.10　シフト記録の作成
    '   前提条件：ジョブのファイルがオープンされていなくてはならない
    '   戻り値：成功/失敗
    '------------------------------------------------------------------------------------------
    Public Function CreateShiftSave(ByVal JobIndex As Integer, ByVal StepCnt As Integer) As Boolean
        Dim valInt As Integer
        Dim strCalc As String
        Dim outstr As String
        '   パライメージ
        ' （シフト保存　AReg 10）
        On Error GoTo ERR_PROC

        ' The save keyword, the register word, then the AReg number right-aligned in three
        ' columns.
        outstr = GetLineNoString()
        outstr = outstr + "シフト保存" 'ｼﾌﾄ保存"　　　
        outstr = outstr + Space(1)
        outstr = outstr + "ﾚｼﾞｽﾀ"
        valInt = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "AReg")
        strCalc = String.Format("{0,3}", valInt)
        outstr = outstr + strCalc
        PrintJobFile(outstr)

        CreateShiftSave = True
        Exit Function

        'エラー処理
ERR_PROC:
        CreateShiftSave = False
    End Function


    '------------------------------------------------------------------------------------------
    '   　インストラクションNo.11　シフト復帰の作成
    '   前提条件：ジョブのファイルがオープンされていなくてはならない
    '   戻り値：成功/失敗
    '------------------------------------------------------------------------------------------
    Public Function CreateShiftLoad(ByVal JobIndex As Integer, ByVal StepCnt As Integer) As Boolean

        Dim valInt As Integer
        Dim strCalc As String
        Dim outstr As String
        '   パライメージ
        ' （シフト復帰　AReg 11）
        On Error GoTo ERR_PROC

        ' Same layout as CreateShiftSave, with the restore keyword.
        outstr = GetLineNoString()
        outstr = outstr + "シフト復帰" 'ｼﾌﾄ復帰"　　　
        outstr = outstr + Space(1)
        outstr = outstr + "ﾚｼﾞｽﾀ"
        valInt = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "AReg")
        strCalc = String.Format("{0,3}", valInt)
        outstr = outstr + strCalc
        PrintJobFile(outstr)
        CreateShiftLoad = True
        Exit Function

        'エラー処理
ERR_PROC:
        CreateShiftLoad = False
    End Function

    '------------------------------------------------------------------------------------------
    '   　インストラクションNo.12　ラベルコール（LabelCall）インストラクションの作成
    '   前提条件：ジョブのファイルがオープンされていなくてはならない
    '   戻り値：成功/失敗
    Public Function CreateLabelCall(ByVal JobIndex As Integer, ByVal StepCnt As Integer) As Boolean
        Dim valInt As Integer
        Dim strCalc As String
        Dim outstr As String
        '   パライメージ
        ' ラベルコールの追加

        On Error GoTo ERR_PROC

        ' The target number comes from the Label type attribute, not the instruction attribute
        ' that CreateJUMP reads. It is right-aligned in four columns.
        outstr = GetLineNoString()
        outstr = outstr + "コール"
        outstr = outstr + Space(5)
        outstr = outstr + "ﾗﾍﾞﾙ"
        outstr = outstr + Space(5)
        ' 番号作成
        valInt = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, "Label", "LabelNumber")
        strCalc = String.Format("{0,4}", valInt)
        outstr = outstr + strCalc
        PrintJobFile(outstr)
        CreateLabelCall = True
        Exit Function

        'エラー処理
ERR_PROC:
        CreateLabelCall = False
    End Function


    '------------------------------------------------------------------------------------------
    '   　次のステップがレジスタ記録かどうか
    Public Function IsNextGetRegister(ByVal JobIndex As Integer, ByVal StepCnt As Integer) As Boolean
        Dim nStepNum As Integer 'ジョブステップ数
        'ジョブステップ数の取得
        nStepNum = g_XmlIO.GetTotalNumStepByIndex(JobIndex)
        ' The last step has no successor, so the result is False. E.g. with 5 steps, StepCnt 4
        ' returns False and StepCnt 3 checks step 4.
        If Not StepCnt < nStepNum - 1 Then
            IsNextGetRegister = False
            Exit Function
        End If

        If g_XmlIO.GetInstID(JobIndex, StepCnt + 1) = g_ITbl.mc_InstRegGet Then
            IsNextGetRegister = True
        Else
            IsNextGetRegister = False
        End If
    End Function

    '------------------------------------------------------------------------------------------
    '   　インストラクションの追加
    '   前提条件：ジョブのファイルがオープンされていなくてはならない
    '   戻り値：成功/失敗
    '------------------------------------------------------------------------------------------
    Public Function AddInst(ByRef sLine As String) As Boolean
        On Error GoTo ERR_PROC

        Dim LineBuf As String 'ファイルに書き込むライン１

        ' Numbers the line as GetLineNoString does but builds the field with Right: four spaces
        ' plus the number, keeping the last four characters. So 7 gives '   7', and 12345 keeps
        ' only '2345'. The line is written without PrintJobFile's padding.
        m_JobLineNo = m_JobLineNo + 1
        LineBuf = Space(4) + CStr(m_JobLineNo) '先頭に空白をおいて全部で４文字のラインナンバー
        LineBuf = Right(LineBuf, 4) + " " + sLine

        PrintLine(m_OutFileNo, LineBuf)
        AddInst = True
        Exit Function

' FileClose with no arguments closes every file the program has open, not only the job file.
ERR_PROC:
        FileClose()
        If (Err.Number <> 0) Then
            MsgBox(Err.Description, MsgBoxStyle.Critical)
            Call Err.Clear()
        End If
        Exit Function
    End Function

    '------------------------------------------------------------------------------------------
    '   位置データの追加（すべて）
    '   前提条件：ジョブのファイルがオープンされていなくてはならない
    '   戻り値：成功/失敗
    '------------------------------------------------------------------------------------------
    Public Function AddAllPosition(ByRef toolno As Short, ByRef Rconf As Byte, ByRef rPos() As Single, ByRef bpos() As Single, ByRef spos() As Single) As Boolean
        ' Alignment changes the base values in bpos before writing, so the caller's array holds
        ' the aligned values afterwards.
        alignPosition(rPos, bpos)
        Return writePosition(True, toolno, Rconf, rPos, bpos, spos)
    End Function

    '------------------------------------------------------------------------------------------
    '   位置データの追加（ロボットのみ）
    '   機能
    '   前提条件：ジョブのファイルがオープンされていなくてはならない
    '   戻り値：成功/失敗
    '------------------------------------------------------------------------------------------
    Public Function AddRobotPosition(ByRef toolno As Short, ByRef Rconf As Byte, ByRef rPos() As Single) As Boolean
        ' The zero-filled arrays only satisfy writePosition's parameters. With bExAxis False they
        ' are never printed.
        Dim temp3() As Single = New Single(2) {}
        Dim temp6() As Single = New Single(5) {}
        Return writePosition(False, toolno, Rconf, rPos, temp3, temp6)
    End Function

    '------------------------------------------------------------------------------------------
    '  ジョブを閉じる作成機能
    '   機能：ジョブのクローズ
    '   前提条件：ジョブのファイルがクローズされてない場合有効
    '   戻り値：成功/失敗
    '------------------------------------------------------------------------------------------
    Public Function CloseJob() As Boolean

        On Error GoTo ERR_PROC

        Dim strout As String '出力文字列バッファ

        ' 最終行の作成 "END"
        strout = String.Format("{0,4} {1}", m_JobLineNo + 1, Utility.GetResStr("APstr20009"))
        PrintJobFile(strout)
        FileClose(m_OutFileNo)

        CloseJob = True '
        Exit Function

' On error every open file is closed and the message shown, and the result stays False.
ERR_PROC:
        FileClose()
        If (Err.Number <> 0) Then
            MsgBox(Err.Description, MsgBoxStyle.Critical)
            Call Err.Clear()
        End If
        Exit Function
    End Function

    '------------------------------------------------------------------------------------------
    '   WeldJob作成関数（先頭）
    '   機能：JobIndex（ジョブのインデックス)のワークファイルにインストラクションを
    '      ：追加する(STEP単位）（行番号つけて)　
    '　　：〈　〉溶接は最終的には変換時にMcrファイルを削除する必要がある
    '   返値：成功/失敗
    '------------------------------------------------------------------------------------------
    Public Function createWeldJob(ByVal JobIndex As Integer, ByVal StepCnt As Integer, ByVal OutputFolder As String) As Boolean
        Dim JobFile As String  '行残作成ファイル
        Dim uwAngleA As String '上進角での進角情報取得
        Dim fncRes As Boolean '関数実行結果
        Dim stout As String   '出力文字列
        Dim ctlLine As String '制御変数
        Dim ind As Integer   '
        Dim cont As String   '
        Dim templist As Integer '

        'アライメントするかどうかの判断・指令値を取得
        uwAngleA = ""
        ' For upward moves ('U') the Aangle attribute is read here and later passed to
        ' CreateUpwardWeldJob. For other moves it stays empty and is not used.
        If g_XmlIO.GetInstAttribute(JobIndex, StepCnt, g_DbList.USER_MOVETYPE.atr) = "U" Then '上向の場合
            uwAngleA = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "Aangle") '角度を得る
        End If
        ' Each call takes the next temporary number and writes OutputFolder\jobNNNNN.txt with it,
        ' e.g. the third call of one instance writes job00003.txt.
        m_WeldTmpryNo = m_WeldTmpryNo + 1
        JobFile = OutputFolder & "\job" & m_WeldTmpryNo.ToString("D5") & ".txt"
        m_WeldFileNo = FreeFile
        FileOpen(m_WeldFileNo, JobFile, OpenMode.Output, OpenAccess.[Default], OpenShare.Default) '出力ファイルのオープン
        ' The handler is armed only after FileOpen, so an error while opening the file is raised
        ' to the caller rather than returned as False.
        On Error GoTo ERR_PROC

        '*** ヘッダー部の出力 ***
        If Not writeWeldHeader(JobIndex, StepCnt) Then
            ' A failed header returns False. writeWeldHeader's handler has already closed all open
            ' files.
            Exit Function
        End If

        '追加するデータを求める
        AddWeldInfo(JobIndex, StepCnt)
        '溶接作成において条件部分・移動部分を作成する。
        '条件部分はテンプレートから作成する。移動部分は溶接パス分の移動命令を作成することにより終了
        If g_XmlIO.GetInstAttribute(JobIndex, StepCnt, g_DbList.USER_MOVETYPE.atr) = "U" Then  '上進角溶接かどうか
            'アライメントかけて作成する。
            fncRes = CreateUpwardWeldJob(JobIndex, StepCnt, m_WeldFileNo, uwAngleA)
        Else '上進角以外
            ' Move type 'U' takes the upward path with the angle. Every other type goes through
            ' CreateStdWeldJob, which writes pass data only for 'L' and 'C'.
            fncRes = CreateStdWeldJob(JobIndex, StepCnt, m_WeldFileNo) '標準溶線の作成
        End If
        If Not fncRes Then
            GoTo ERR_PROC
        End If
        ' The template named by the step's template attribute is looked up by key, and its body
        ' text is appended unpadded as the last block of the file.
        Dim tempclass As CTemplateFileIO
        tempclass = New CTemplateFileIO
        cont = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, g_DbList.USER_TEMPLATE.atr)
        tempclass.getIndexFromKey(cont, templist)
        stout = tempclass.fList(templist).honbun
        PrintLine(m_WeldFileNo, stout)
        createWeldJob = True
        FileClose(m_WeldFileNo)
        Exit Function
' The result is False on every path through here, including a generator that returned False
' without raising an error.
ERR_PROC:
        FileClose(m_WeldFileNo)
        If (Err.Number <> 0) Then
            MsgBox(Err.Description, MsgBoxStyle.Critical)
            Call Err.Clear()
            createWeldJob = False
        End If
    End Function
    Private Sub AddWeldInfo(ByVal JobIndex As Integer, ByVal StepCnt As Integer)
        Dim jobcnt() As Integer = New Integer(9) {}
        Dim stout As String
        Dim ctlLine As String
        Dim ind As Integer
        Dim passNum As Integer = 0 'パス数
        'ヘッダー部は変換ソフト内で行う
        stout = STR_START_KEY & "1" 'この値は必ず　1
        PrintWeldFile(stout)
        stout = STR_U_W_KEY & STR_U_W_CNT.ToString
        PrintWeldFile(stout)
        Dim stepTbl As CDBTable.tbl
        ' The pass count comes from attribute table entry 49. A missing or non-numeric value falls
        ' back to 0, which writes $REGCNT=0 and no $REGISTER lines.
        stepTbl = g_DbList.getAttrtbl(49)
        Try
            passNum = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, stepTbl.atr)
        Catch ex As Exception
            passNum = 0
        End Try
        ' jobcnt has ten slots, so more than ten passes raises an index error that createWeldJob's
        ' handler reports. E.g. two passes with P1=5 and P2=7 give $REGISTER1=5 and $REGISTER2=7.
        For ind = 0 To passNum - 1
            jobcnt(ind) = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "Px" & (ind + 1))
        Next
        stout = REG_START_KEY & REG_START_CNT.ToString
        PrintWeldFile(stout)
        stout = REG_CNT_KEY & passNum.ToString
        PrintWeldFile(stout)
        For ind = 0 To passNum - 1
            stout = REG_KEY & (ind + 1).ToString & "=" & jobcnt(ind)
            PrintWeldFile(stout)
        Next

    End Sub
    '------------------------------------------------------------------------------------------
    '   標準の溶接JOB作成
    '   機能：　
    '   前提条件：２０度・上下溶接以外の場合
    '   返値：
    ''　　　：〈　〉旧ソースにて標準溶線で作成されたファイルと同じものを作成する
    '------------------------------------------------------------------------------------------
    Public Function CreateStdWeldJob(ByVal JobIndex As Integer, ByVal StepCnt As Integer, ByVal OutFileNo As Short) As Boolean
        Dim pno As Integer 'パス数
        Dim jobcnt() As Integer = New Integer(9) {}
        Dim stout As String
        Dim ctlLine As String
        Dim ind As Integer
        Dim ind0 As Integer
        Dim atrname As String
        ' The pass count comes from GetWeldPathCount and is written first as $PASS=n.
        pno = g_XmlIO.GetWeldPathCount(JobIndex, StepCnt, False) 'パス数の取得
        ctlLine = "$PASS=" & pno
        PrintWeldFile(ctlLine) 'パス数の書込み
        ' Register lines always cover all ten slots, $REG1 to $REG10, whatever the pass count.
        For ind = 0 To 9
            jobcnt(ind) = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "Px" & (ind + 1))
            ctlLine = "$REG" & (ind + 1) & "=" & jobcnt(ind)
            PrintWeldFile(ctlLine) 'レジスタ部は常に処理要に10パスのデータ必要）
        Next
        '上進角の場合処理が異なる
        PrintWeldFile(ctlLine) 'ダミーパス書込み（10ﾊﾟｽ）
        ' After the register loop ctlLine still holds the $REG10 line, so the statement just
        ' before this loop writes that tenth line a second time. For each pass, linear ('L') and
        ' arc ('C') moves write every table entry from 0 to TBLCNT inclusive as '$', the
        ' attribute, the 1-based pass, '=' and the value, e.g. $FR1=120. Type 'U' and any other
        ' type add nothing.
        For ind = 0 To pno - 1
            If (g_XmlIO.GetInstAttribute(JobIndex, StepCnt, g_DbList.USER_MOVETYPE.atr) = "L") Then    '直線ならば
                For ind0 = 0 To g_StdPrm.TBLCNT
                    ctlLine = "$" & g_StdPrm.getStdtbl(ind0).atr & (ind + 1) & "=" & g_XmlIO.getWeldAtrbyIndx(JobIndex, StepCnt, ind, g_StdPrm.getStdtbl(ind0).atr)
                    PrintWeldFile(ctlLine) 'イメージ　$FR1=120 
                Next
            ElseIf g_XmlIO.GetInstAttribute(JobIndex, StepCnt, g_DbList.USER_MOVETYPE.atr) = "C" Then '円弧ならば 
                For ind0 = 0 To g_CrclPrm.TBLCNT 'ウィーブ
                    ctlLine = "$" & g_CrclPrm.getCrcltbl(ind0).atr & (ind + 1) & "=" & g_XmlIO.getWeldAtrbyIndx(JobIndex, StepCnt, ind, g_CrclPrm.getCrcltbl(ind0).atr)
                    PrintWeldFile(ctlLine) 'イメージ　$FR1=120 
                Next
            ElseIf (g_XmlIO.GetInstAttribute(JobIndex, StepCnt, g_DbList.USER_MOVETYPE.atr) = "U") Then  '上進角ならは
            End If
        Next
        ' Always True. Errors raised while reading attributes propagate to createWeldJob's
        ' handler.
        CreateStdWeldJob = True
    End Function
    '------------------------------------------------------------------------------------------
    '   上進角溶接の作成
    '   機能：　
    '   前提条件：
    ' 　返値：
    ''　　　：〈　〉
    '------------------------------------------------------------------------------------------
    Public Function CreateUpwardWeldJob(ByVal JobIndex As Integer, ByVal StepCnt As Integer, ByVal OutFileNo As Short, ByVal AngleA As Single) As Boolean
        Dim pno As Integer 'パス数
        Dim jobcnt() As String = New String(9) {} 'パス数
        Dim stout As String
        Dim ctlLine As String
        Dim ind As Integer
        Dim ind0 As Integer
        Dim templist As Integer '

        Dim rotInd As Integer
        Dim CalcData As Single
        Dim atrname As String
        Dim lbllist As String
        Dim lblcnt As Integer
        Dim lblid As String

        'アライメントされるため、アライメントする事が条件にありえる
        '！ ただし、拡張アームの初期値は角度として設定する(小数点）
        'アライメントの形は、いままでの形と変わらない
        '上溶接用のテンプレート固定
        'テンプレート読込んで作成（パス数があるし処理という手順で各パス毎に作成する
        'xmlでは指令ラベル（3001～3100のいずれか（ダブらないものを自動的に作成する)
        Dim stepNum As Integer = g_XmlIO.GetTotalNumStepByIndex(JobIndex)
        ' Collects every label number already used in this job into m_labelList. The list persists
        ' across calls, so labels generated for earlier weld steps stay reserved.
        For ind0 = 0 To stepNum - 1
            If g_XmlIO.GetInstID(JobIndex, ind0) = g_ITbl.mc_InstLabel Then
                lblid = g_XmlIO.GetInstAttribute(JobIndex, ind0, "LabelNumber")
                If Not m_labelList.Contains(lblid) Then m_labelList.Add(lblid)
            End If
        Next

        ' Picks the lowest number from 3001 to 3100 that is not in the list, records it and writes
        ' $LABEL=n. E.g. with 3001 used by a label step, the first call writes $LABEL=3002 and the
        ' next writes 3003. When all 100 numbers are taken, no $LABEL line is written.
        For ind0 = 3001 To 3100
            If m_labelList.Contains(ind0.ToString) Then
                Continue For
            End If
            m_labelList.Add(ind0.ToString)
            stout = "$LABEL=" & ind0.ToString
            PrintWeldFile(stout)
            Exit For
        Next
        'LテーブルのパラメータをCreateしたLabelに書込み
        pno = g_XmlIO.GetWeldPathCount(JobIndex, StepCnt, False) 'パス数の取得
        ' As in CreateStdWeldJob, all ten $REG lines are written regardless of the pass count.
        For ind = 0 To 9
            jobcnt(ind) = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "Px" & (ind + 1))
            ctlLine = "$REG" & (ind + 1) & "=" & jobcnt(ind)
            PrintWeldFile(ctlLine) 'レジスタ部は常に処理要に10パスのデータ必要）
        Next
        ' Brings the angle into -180 up to, but not including, 180. For example, 200 becomes -160
        ' and -190 becomes 170.
        While AngleA < -180
            AngleA = AngleA + 360
        End While
        While AngleA >= 180
            AngleA = AngleA - 360
        End While
        ' The angle is split into eight 45-degree sectors: 0..45 is 0, 45..90 is 1, up to -45..0
        ' which is 7. For example, 100 gives 2, -30 gives 7, and -160 gives 4. Exactly 180 becomes
        ' -180 above and so gives 4.
        If AngleA < -135 Then
            rotInd = 4
        ElseIf AngleA < -90 Then
            rotInd = 5
        ElseIf AngleA < -45 Then
            rotInd = 6
        ElseIf AngleA < 0 Then
            rotInd = 7
        ElseIf AngleA < 45 Then
            rotInd = 0
        ElseIf AngleA < 90 Then
            rotInd = 1
        ElseIf AngleA < 135 Then
            rotInd = 2
        ElseIf AngleA < 180 Then
            rotInd = 3
        End If

        ' For each pass, every upward table entry from 0 to TBLCNT inclusive becomes one line:
        ' '$', the attribute, '_', the 1-based pass, '=' and the value. Values changed by the
        ' sector use format '0.00 ', which gives two decimals and a trailing space, e.g. -2.00
        ' followed by a space.
        ctlLine = "$PASS=" & pno
        PrintWeldFile(ctlLine) 'パス数の書込み
        For ind0 = 0 To pno - 1
            ' Entries 4 to 28 form five groups of five, ordered TRI, RIF, LEN, ANG, DWL by (ind -
            ' 4) Mod 5. E.g. ind 9 is the TRI of the second group and ind 10 its RIF. Only TRI,
            ' RIF and ANG depend on the sector; all other entries are written raw.
            For ind = 0 To g_UpwardPrm.TBLCNT
                'ヘッダー部は書き込まれているので以降で作る
                If 4 <= ind And ind <= 28 Then  '前進角関連
                    Select Case (ind - 4) Mod 5
                        Case 0 'TRI
                            ' TRI by sector: 0 and 7 negate its own value, 3 and 4 keep it, 1 and
                            ' 6 take the group's RIF negated, and 2 and 5 take RIF unchanged. E.g.
                            ' at -30 degrees (sector 7) a TRI of 2 is written as -2.00.
                            Select Case rotInd
                                Case 0, 7
                                    CalcData = g_XmlIO.getWeldAtrbyIndx(JobIndex, StepCnt, ind0, g_UpwardPrm.gettbl(ind).atr) * -1
                                Case 3, 4
                                    CalcData = g_XmlIO.getWeldAtrbyIndx(JobIndex, StepCnt, ind0, g_UpwardPrm.gettbl(ind).atr)
                                Case 1, 6
                                    CalcData = g_XmlIO.getWeldAtrbyIndx(JobIndex, StepCnt, ind0, g_UpwardPrm.gettbl(ind + 1).atr) * -1
                                Case 2, 5
                                    CalcData = g_XmlIO.getWeldAtrbyIndx(JobIndex, StepCnt, ind0, g_UpwardPrm.gettbl(ind + 1).atr)
                            End Select
                            ctlLine = "$" & g_UpwardPrm.gettbl(ind).atr & "_" & (ind0 + 1) & "=" & CalcData.ToString("0.00 ")
                        Case 1 'RIF
                            ' RIF by sector: 0 and 3 negate its own value, 4 and 7 keep it, 1 and
                            ' 2 take the group's TRI negated, and 5 and 6 take TRI unchanged.
                            ' Sectors 1, 2, 5 and 6 therefore swap the two values: at 100 degrees
                            ' (sector 2), TRI 2 and RIF 3 are written as TRI 3.00 and RIF -2.00.
                            Select Case rotInd
                                Case 0, 3
                                    CalcData = g_XmlIO.getWeldAtrbyIndx(JobIndex, StepCnt, ind0, g_UpwardPrm.gettbl(ind).atr) * -1
                                Case 4, 7
                                    CalcData = g_XmlIO.getWeldAtrbyIndx(JobIndex, StepCnt, ind0, g_UpwardPrm.gettbl(ind).atr)
                                Case 1, 2
                                    CalcData = g_XmlIO.getWeldAtrbyIndx(JobIndex, StepCnt, ind0, g_UpwardPrm.gettbl(ind - 1).atr) * -1
                                Case 5, 6
                                    CalcData = g_XmlIO.getWeldAtrbyIndx(JobIndex, StepCnt, ind0, g_UpwardPrm.gettbl(ind - 1).atr)
                            End Select
                            ctlLine = "$" & g_UpwardPrm.gettbl(ind).atr & "_" & (ind0 + 1) & "=" & CalcData.ToString("0.00 ")
                        Case 2 'LEN
                            ctlLine = "$" & g_UpwardPrm.gettbl(ind).atr & "_" & (ind0 + 1) & "=" & g_XmlIO.getWeldAtrbyIndx(JobIndex, StepCnt, ind0, g_UpwardPrm.gettbl(ind).atr)
                        Case 3 'ANG
                            ' ANG is negated in the odd sectors 1, 3, 5 and 7 and written raw in
                            ' the even ones. LEN and DWL are always raw.
                            If rotInd Mod 2 = 0 Then
                                ctlLine = "$" & g_UpwardPrm.gettbl(ind).atr & "_" & (ind0 + 1) & "=" & g_XmlIO.getWeldAtrbyIndx(JobIndex, StepCnt, ind0, g_UpwardPrm.gettbl(ind).atr)
                            Else
                                CalcData = g_XmlIO.getWeldAtrbyIndx(JobIndex, StepCnt, ind0, g_UpwardPrm.gettbl(ind).atr) * -1
                                ctlLine = "$" & g_UpwardPrm.gettbl(ind).atr & "_" & (ind0 + 1) & "=" & CalcData.ToString("0.00 ")
                            End If
                        Case 4 'DWL
                            ctlLine = "$" & g_UpwardPrm.gettbl(ind).atr & "_" & (ind0 + 1) & "=" & g_XmlIO.getWeldAtrbyIndx(JobIndex, StepCnt, ind0, g_UpwardPrm.gettbl(ind).atr)
                    End Select
                Else
                    ctlLine = "$" & g_UpwardPrm.gettbl(ind).atr & "_" & (ind0 + 1) & "=" & g_XmlIO.getWeldAtrbyIndx(JobIndex, StepCnt, ind0, g_UpwardPrm.gettbl(ind).atr)
                End If
                PrintWeldFile(ctlLine) 'イメージ　$FR1=120 
            Next
        Next
        ' Always True. Attribute errors propagate to createWeldJob's handler.
        CreateUpwardWeldJob = True
    End Function

    ' ============================================================
    '   ジョブの一括送信
    ' ============================================================
    Public Function SendAllJob(ByRef sFolder As String) As Boolean
        ' Uploads every .jbi file in sFolder, first deleting any job of the same name on the
        ' controller. The first communication failure shows a message and returns False, and jobs
        ' already sent stay on the controller. The log form is enabled again on every exit.
        ' The folder is listed with System.IO in place of the Scripting.FileSystemObject COM
        ' object, which only Windows has.
        Dim objFiles As String()
        Dim objFile As String
        Dim sFullPath As String
        Dim sExt As String
        Dim sFileName As String
        ' ListJob fills uValue with the controller's job names. The IsNothing check below covers a
        ' list that was never filled.
        Dim uValue As Object = 0
        Dim uIdx As Short
        Dim nResult As Boolean

        frmAutoComLog.Show()

        frmAutoComLog.AddLog(My.Resources.CA_AutoJob_04)

        '   JOBのリストを取り出し
        If Not g_CommRemote(g_CommRobot).ListJob(uValue) Then
            MsgBox(My.Resources.CA_AutoJob_03, MsgBoxStyle.Exclamation)
            GoTo EXIT_PROC
        End If

        '   フォルダーのファイルリストを取り出し
        If Not System.IO.Directory.Exists(sFolder) Then GoTo EXIT_PROC
        ' Reached only when the folder exists. A missing folder has already left through
        ' EXIT_PROC, returning False with no message.
        objFiles = System.IO.Directory.GetFiles(sFolder)

        '   フォルダにあるファイルがコントローラ側にある？
        For Each objFile In objFiles
            'ジョブか確認
            sExt = System.IO.Path.GetExtension(objFile).TrimStart("."c)
            ' The extension test ignores case, so .JBI and .jbi both count. Other files are
            ' skipped.
            If StrComp(sExt, "jbi", vbTextCompare) = 0 Then

                'コントローラ上に既にあったら消す
                sFileName = System.IO.Path.GetFileNameWithoutExtension(objFile)
                sExt = System.IO.Path.GetFileName(objFile)
                If Not IsNothing(uValue) Then
                    ' Name matching here is case-sensitive. The loop leaves uIdx at the matching
                    ' entry, or one past the upper bound when nothing matches. So uIdx <= UBound
                    ' afterwards means the job exists on the controller.
                    For uIdx = 0 To UBound(uValue)
                        If StrComp(sFileName, CStr(uValue(uIdx)), CompareMethod.Binary) = 0 Then Exit For
                    Next uIdx
                    If uIdx <= UBound(uValue) Then
                        frmAutoComLog.AddLog(My.Resources.CA_AutoJob_05 & " : " & sFileName)
                        If Not g_CommRemote(g_CommRobot).DeleteJob(sFileName, nResult) Then
                            MsgBox(My.Resources.CA_AutoJob_03, MsgBoxStyle.Exclamation)
                            GoTo EXIT_PROC
                        End If
                    End If
                End If

                'ジョブを送る
                frmAutoComLog.AddLog(My.Resources.CA_AutoJob_06 & " : " & sFileName)
                ' The job is sent under its file name without extension, read from the full local
                ' path.
                If Not g_CommRemote(g_CommRobot).LoadJob(sFileName, objFile) Then
                    MsgBox(My.Resources.CA_AutoJob_03, MsgBoxStyle.Exclamation)
                    GoTo EXIT_PROC
                End If
            End If
        Next objFile

        ' Reached only when every .jbi file was sent.
        SendAllJob = True

EXIT_PROC:
        frmAutoComLog.SetEnabled()
    End Function

    '------------------------------------------------------------------------------------------
    '   ヘッダーの作成
    '   機能：JobIndex（ジョブのインデックス)のワークファイルにヘッダーを書く
    '   前提条件：ジョブのファイルがオープンされていなくてはならない
    '   返値：成功/失敗
    '------------------------------------------------------------------------------------------
    Private Function writeHeader(ByRef JobIndex As String) As Boolean
        On Error GoTo ERR_PROC

        Dim linestr As String
        Dim antNum As Short '逆三角指定用
        Dim JobNum As Integer		     'ジョブ数
        Dim JobName As String
        Dim mVnames As Boolean() = New Boolean(2) {}

        ' ヘッダー部の改行出力
        JobNum = g_XmlIO.GetJobNumberByIndex(JobIndex)
        JobName = g_XmlIO.GetJobNameByIndex(JobIndex)
        ' The first header line holds the job keyword left-aligned in six columns and the job
        ' number right-aligned in four, e.g. 42 gives '  42'. The job name follows in brackets,
        ' padded to 20 units as LenA measures.
        linestr = String.Format("{0,-6}{1,4}", Utility.GetResStr("APstr20000"), JobNum)
        '追加    (JOB名)
        linestr = linestr + Space(1)
        linestr = linestr & "[" & JobName & Space(20 - Utility.LenA(JobName)) & "]"

        linestr = linestr + My.Resources.CA_AutoJob_01 'ﾜｰﾙﾄﾞ　
        ' World, tool and area numbers are looked up by job number, not by index.
        linestr = linestr + String.Format("{0}", g_XmlIO.GetJobWorldNum(JobNum))
        linestr = linestr + Space(2)
        linestr = linestr + My.Resources.CA_AutoJob_02 'ﾂｰﾙ
        linestr = linestr + String.Format("{0}", g_XmlIO.GetJobToolNum(JobNum))
        linestr = linestr + Space(1)
        linestr = linestr + Utility.GetResStr("APstr20001")
        linestr = linestr + String.Format("{0}", g_XmlIO.GetJobAreaNum(JobNum))
        linestr = linestr + Space(1)
        linestr = linestr + Utility.GetResStr("APstr20002")
        linestr = linestr + Space(1)
        ' The printed step count is GetTotalOutputStep plus one, right-aligned in four columns,
        ' followed by the current local time as yyyy-MM-dd HH:mm.
        linestr = linestr + String.Format("{0,4}", g_XmlIO.GetTotalOutputStep(JobIndex) + 1)
        linestr = linestr + Space(1)
        linestr = linestr + Now.ToString("yyyy-MM-dd HH:mm") 

        PrintJobFile(linestr)


        ' The second header line starts after 33 spaces and carries an axis mask. It is M, then R
        ' S T for robot attributes 6 to 8, U V W for positioner attributes 0 to 2 and J K L for 3
        ' to 5, with '-' for each absent axis. E.g. only R and U present gives 'MR--U-----'.
        linestr = "                                 " 'ヘッダー部空白初期　

        linestr = linestr & Utility.GetResStr("APstr20003")
        linestr = linestr & " M"
        For ind As Short = 6 To 8
            If g_RobotAttribute(g_RobotGroup, ind).existAxis Then
                ' Chr(Asc("R") + ind - 6) steps through R, S and T as ind goes from 6 to 8; the
                ' two loops below do the same from U and from J.
                linestr = linestr & Chr(Asc("R") + ind - 6) 'RST UVWJKL
            Else
                linestr = linestr & "-"
            End If
        Next ind
        For ind As Short = 0 To 2
            If g_PositionerAttribute(g_RobotGroup, ind).existAxis Then
                linestr = linestr & Chr(Asc("U") + ind) 'RST UVWJKL
            Else
                linestr = linestr & "-"
            End If
        Next ind
        For ind As Short = 3 To 5
            If g_PositionerAttribute(g_RobotGroup, ind).existAxis Then
                linestr = linestr & Chr(Asc("J") + ind - 3) 'RST UVWJKL
            Else
                linestr = linestr & "-"
            End If
        Next ind


        linestr = linestr + "  "
        linestr = linestr + Utility.GetResStr("APstr20004") 'M+ '外部軸あり'

        ' The robot type code selects one more resource text. A code not listed adds nothing.
        Select Case g_RobotAttribute(g_RobotGroup, 0).m_RobotType
            Case 11 'XR05I
                linestr = linestr + Utility.GetResStr("APstr20005")

            Case 12 'XR05II
                linestr = linestr + Utility.GetResStr("APstr20006")

            Case 21 'XR10I
                linestr = linestr + Utility.GetResStr("APstr20007")

            Case 22 'XR10II
                linestr = linestr + Utility.GetResStr("APstr20008")

            Case 31 'XL05I
                linestr = linestr + Utility.GetResStr("APstr20060")

            Case 32 'XL05II
                linestr = linestr + Utility.GetResStr("APstr20061")

            Case 13 'XL07 
                linestr = linestr + Utility.GetResStr("APstr20062")

        End Select
        PrintJobFile(linestr)

        writeHeader = True

        Exit Function
        'エラー処理
ERR_PROC:
        ' On error every open file is closed, including the job file, and the result stays False.
        FileClose()
        If (Err.Number <> 0) Then
            MsgBox(Err.Description, MsgBoxStyle.Critical)
            Call Err.Clear()
        End If
    End Function

    '------------------------------------------------------------------------------------------
    '   溶接用ヘッダーの作成
    '   機能：JobIndex（ジョブのインデックス)のワークファイルにヘッダーを書く
    '   前提条件：ジョブのファイルがオープンされていなくてはならない
    '   返値：成功/失敗
    '------------------------------------------------------------------------------------------
    Private Function writeWeldHeader(ByVal JobIndex As String, ByVal StepNo As Integer) As Boolean
        On Error GoTo ERR_PROC

        Dim linestr As String
        Dim antNum As Short '逆三角指定用
        Dim JobNum As Integer		     'ジョブ数
        Dim mVnames As Boolean() = New Boolean(2) {}
        Dim JobName As String
        Dim ind As Integer

        ' ヘッダー部の改行出力
        JobNum = m_WeldTmpryNo
        ' The bracketed name encodes job and step, each zero-padded to five digits, e.g. job 12
        ' step 3 gives J00012-S00003. StepNo is the zero-based step as passed in. The number field
        ' shows m_WeldTmpryNo, not the job number.
        JobName = "J" & g_XmlIO.GetJobNumberByIndex(JobIndex).ToString("D5") & "-S" & StepNo.ToString("D5")
        ' World, tool and area below are still taken from the real job number.
        JobNum = g_XmlIO.GetJobNumberByIndex(JobIndex)
        linestr = String.Format("{0,-6}{1,4}", Utility.GetResStr("APstr20000"), m_WeldTmpryNo)
        '追加    (JOB名)
        linestr = linestr + Space(1)
        linestr = linestr & "[" & JobName & Space(20 - Utility.LenA(JobName)) & "]"

        linestr = linestr + My.Resources.CA_AutoJob_01 'ﾜｰﾙﾄﾞ　
        linestr = linestr + String.Format("{0}", g_XmlIO.GetJobWorldNum(JobNum))
        linestr = linestr + Space(2)
        linestr = linestr + My.Resources.CA_AutoJob_02 'ﾂｰﾙ
        linestr = linestr + String.Format("{0}", g_XmlIO.GetJobToolNum(JobNum))
        linestr = linestr + Space(1)
        linestr = linestr + Utility.GetResStr("APstr20001")
        linestr = linestr + String.Format("{0}", g_XmlIO.GetJobAreaNum(JobNum))
        linestr = linestr + Space(1)
        linestr = linestr + Utility.GetResStr("APstr20002")
        linestr = linestr + Space(1)
        linestr = linestr + String.Format("{0,4}", g_XmlIO.GetTotalOutputStep(JobIndex) + 1)
        linestr = linestr + Space(1)
        linestr = linestr + Now.ToString("yyyy-MM-dd HH:mm") '

        PrintWeldFile(linestr)

        ' The axis-mask line is built exactly as in writeHeader.
        linestr = "                                 " 'ヘッダー部空白初期　

        linestr = linestr & Utility.GetResStr("APstr20003")
        linestr = linestr & " M"
        For ind = 6 To 8
            If g_RobotAttribute(g_RobotGroup, ind).existAxis Then
                linestr = linestr & Chr(Asc("R") + ind - 6) 'RST UVWJKL
            Else
                linestr = linestr & "-"
            End If
        Next
        For ind = 0 To 2
            If g_PositionerAttribute(g_RobotGroup, ind).existAxis Then
                linestr = linestr & Chr(Asc("U") + ind) 'RST UVWJKL
            Else
                linestr = linestr & "-"
            End If
        Next
        For ind = 3 To 5
            If g_PositionerAttribute(g_RobotGroup, ind).existAxis Then
                linestr = linestr & Chr(Asc("J") + ind - 3) 'RST UVWJKL
            Else
                linestr = linestr & "-"
            End If
        Next


        linestr = linestr + "  "
        linestr = linestr + Utility.GetResStr("APstr20004") 'M+ '外部軸あり'

        Select Case g_RobotAttribute(g_RobotGroup, 0).m_RobotType
            Case 11 'XR05I
                linestr = linestr + Utility.GetResStr("APstr20005")

            Case 12 'XR05II
                linestr = linestr + Utility.GetResStr("APstr20006")

            Case 21 'XR10I
                linestr = linestr + Utility.GetResStr("APstr20007")

            Case 22 'XR10II
                linestr = linestr + Utility.GetResStr("APstr20008")

            Case 31 'XL05I
                linestr = linestr + Utility.GetResStr("APstr20060")

            Case 32 'XL05II
                linestr = linestr + Utility.GetResStr("APstr20061")

            Case 13 'XL07 
                linestr = linestr + Utility.GetResStr("APstr20062")

        End Select
        PrintWeldFile(linestr)

        writeWeldHeader = True

        Exit Function
        'エラー処理
ERR_PROC:
        ' Closes all open files, which includes the weld file and any open job file, and the
        ' result stays False.
        FileClose()
        If (Err.Number <> 0) Then
            MsgBox(Err.Description, MsgBoxStyle.Critical)
            Call Err.Clear()
        End If
    End Function



    '------------------------------------------------------------------------------------------
    '   位置データを作成する
    '   機能：
    '   前提条件：ジョブのファイルがオープンされていなくてはならない
    '   返値：成功/失敗
    '------------------------------------------------------------------------------------------
    Private Function writePosition(ByRef bExAxis As Boolean, _
                                    ByRef toolno As Short, _
                                    ByRef Rconf As Byte, _
                                    ByRef rPos() As Single, _
                                    ByRef bpos() As Single, _
                                    ByRef spos() As Single) As Boolean
        On Error GoTo ERR_PROC

        Dim strtmp As String
        Dim ipos As Short '位置ループ
        Dim rval As String
        Dim strRes As String

        'TOOL番号　　
        strtmp = "                                     " & "TOOL" & Right(Space(2) & CStr(toolno), 2)
        strtmp = strtmp + "                      " & "RCONF " '変更後
        ' RCONF prints the eight bits of Rconf lowest first, e.g. 5 (binary 00000101) prints
        ' 10100000.
        For ipos = 0 To 7
            If (Rconf And 2 ^ ipos) = 0 Then  '指示子の作成
                rval = "0"
            Else
                rval = "1"
            End If
            strtmp = strtmp + rval
        Next
        ' These lines use PrintLine directly, so they get no 78-column padding and take no line
        ' number.
        PrintLine(m_OutFileNo, strtmp)

        'XYZ座標データの書込み
        strtmp = "                                     " & "X " & Right(Space(11) & rPos(0).ToString("0.000"), 11)
        ' Coordinates use three decimals and are right-aligned by keeping the last 11 characters,
        ' so any text beyond 11 characters is lost from the left. The angle line below uses '0.00
        ' ', which leaves a trailing space.
        strtmp = strtmp & " Y " & Right(Space(11) & rPos(1).ToString("0.000"), 11)
        strtmp = strtmp & " Z " & Right(Space(11) & rPos(2).ToString("0.000"), 11)
        PrintLine(m_OutFileNo, strtmp)

        'ABC座標データの書込み
        strtmp = "                                     " & "A " & Right(Space(11) & rPos(3).ToString("0.00 "), 11)
        strtmp = strtmp & " B " & Right(Space(11) & rPos(4).ToString("0.00 "), 11)
        strtmp = strtmp & " C " & Right(Space(11) & rPos(5).ToString("0.00 "), 11)
        PrintLine(m_OutFileNo, strtmp)

        ' External-axis lines. Base R S T are shown only where existAxisDisp is set for the robot
        ' group. Station U V W and J K L are shown the same way for g_StatGroup. Hidden axes print
        ' eleven dashes.
        If bExAxis Then   '外部軸データがある場合
            'BVの書込み
            strRes = "-----------"
            If g_BaseAttribute(g_RobotGroup, 0).existAxisDisp Then strRes = Right(Space(11) & bpos(0).ToString("0.000"), 11)
            strtmp = "                                     " & "R " & strRes
            strRes = "-----------"
            If g_BaseAttribute(g_RobotGroup, 1).existAxisDisp Then strRes = Right(Space(11) & bpos(1).ToString("0.000"), 11)
            strtmp = strtmp & " S " & strRes
            strRes = "-----------"
            If g_BaseAttribute(g_RobotGroup, 2).existAxisDisp Then strRes = Right(Space(11) & bpos(2).ToString("0.000"), 11)
            strtmp = strtmp & " T " & strRes
            PrintLine(m_OutFileNo, strtmp)

            'SV　座標の書込み
            strRes = "-----------"
            If g_StatAttribute(g_StatGroup, 0).existAxisDisp Then strRes = Right(Space(11) & spos(0).ToString("0.00 "), 11)
            strtmp = "                                     " & "U " & strRes
            strRes = "-----------"
            If g_StatAttribute(g_StatGroup, 1).existAxisDisp Then strRes = Right(Space(11) & spos(1).ToString("0.00 "), 11)
            strtmp = strtmp & " V " & strRes
            strRes = "-----------"
            If g_StatAttribute(g_StatGroup, 2).existAxisDisp Then strRes = Right(Space(11) & spos(2).ToString("0.00 "), 11)
            strtmp = strtmp & " W " & strRes
            PrintLine(m_OutFileNo, strtmp)
            strRes = "-----------"
            If g_StatAttribute(g_StatGroup, 3).existAxisDisp Then strRes = Right(Space(11) & spos(3).ToString("0.00 "), 11)
            strtmp = "                                     " & "J " & strRes
            strRes = "-----------"
            If g_StatAttribute(g_StatGroup, 4).existAxisDisp Then strRes = Right(Space(11) & spos(4).ToString("0.00 "), 11)
            strtmp = strtmp & " K " & strRes
            strRes = "-----------"
            If g_StatAttribute(g_StatGroup, 5).existAxisDisp Then strRes = Right(Space(11) & spos(5).ToString("0.00 "), 11)
            strtmp = strtmp & " L " & strRes
            PrintLine(m_OutFileNo, strtmp)
        End If

        writePosition = True
        Exit Function
        'エラー処理
ERR_PROC:
        ' On error all open files are closed, the message is shown, and the result stays False.
        FileClose()
        If (Err.Number <> 0) Then
            MsgBox(Err.Description, MsgBoxStyle.Critical)
            Call Err.Clear()
        End If
    End Function

    '------------------------------------------------------------------------------------------
    '   アライメントマトリクスの作成
    '   機能：３点、３座標による３次元アライメント
    '   返値：成功/失敗
    '------------------------------------------------------------------------------------------
    Private Function updateAlign() As Boolean
        Dim rPosAligns As Vector3(,) = New Vector3(1, 2) {}  'アライメントデータ
        Dim AlignLength As Single() = New Single(1) {}  '測定長さ
        Dim sv(2) As Vector3
        Dim tmpv As Vector3    ' 2点間ベクトル
        Dim mxt() As Matrix = New Matrix(1) {}    ' 平行移動変換行列
        Dim ang1 As Matrix 'Z軸回転変換行列
        Dim sinTheta As Single  ' 回転角 Sin
        Dim cosTheta As Single  ' 回転角 Cos
        Dim msg As String      ' 表示メッセージ
        Dim msgx As String     ' 表示メッセージ(x軸周り回転)
        Dim msgy As String     ' 表示メッセージ(y軸周り回転)
        Dim msgz As String     ' 表示メッセージ(z軸周り回転)
        Dim buff As String      ' 表示メッセージテンポラリ
        Dim cancelflag As Short     ' メッセージボックス キャンセルフラグ
        Dim nLoop As Short
        Dim acc As Short

        ' Reads two point pairs from the alignment form. Text boxes 0-5 give the two points of the
        ' first frame and 6-11 those of the second. CSng raises on non-numeric text, and this
        ' function has no handler.
        With frmAutoAlign
            For nLoop = 0 To 3 Step 3  '数値データの取り出し
                rPosAligns(0, nLoop \ 3) = New Vector3(CSng(.txtAlign(nLoop).Text), CSng(.txtAlign(nLoop + 1).Text), CSng(.txtAlign(nLoop + 2).Text))
            Next
            For nLoop = 6 To 9 Step 3
                rPosAligns(1, (nLoop - 6) \ 3) = New Vector3(CSng(.txtAlign(nLoop).Text), CSng(.txtAlign(nLoop + 1).Text), CSng(.txtAlign(nLoop + 2).Text))
            Next
        End With
        '長さの見直し
        acc = 0
        ' Each baseline is the XY difference of its two points; Z is dropped. A baseline shorter
        ' than 10 stops with a message naming which one failed, because nLoop still holds 0 or 1
        ' after Exit For. E.g. points (0,0) and (6,8) give length 10 and pass.
        For nLoop = 0 To 1
            sv(nLoop) = Vector3.Subtract(New Vector3(rPosAligns(nLoop, 1).X, rPosAligns(nLoop, 1).Y, 0), New Vector3(rPosAligns(nLoop, 0).X, rPosAligns(nLoop, 0).Y, 0))
            AlignLength(nLoop) = Vector3.Length(sv(nLoop))
            If AlignLength(nLoop) < 10 Then
                acc = 1
                Exit For
            End If
        Next

        If acc <> 0 Then
            If nLoop = 0 Then
                MsgBox(My.Resources.str9400, MsgBoxStyle.Critical, Nothing)
            Else
                MsgBox(My.Resources.str9401, MsgBoxStyle.Critical, Nothing)
            End If
            Exit Function
        End If

        ' アライメントデータ（中点）
        For nLoop = 0 To 1
            ' The midpoint of each pair, (p0 + p1) * 0.5, serves as the pivot for that frame.
            rPosAligns(nLoop, 2) = Vector3.Add(rPosAligns(nLoop, 0), rPosAligns(nLoop, 1))
            rPosAligns(nLoop, 2) = Vector3.Scale(rPosAligns(nLoop, 2), 0.5F)
        Next

        '原点を基準点に
        mxt(0) = Matrix.Translation(-rPosAligns(0, 2).X, -rPosAligns(0, 2).Y, -rPosAligns(0, 2).Z)

        ' The rotation axis is the cross product of the two XY baselines, so it lies along Z. The
        ' normalized dot product of the baselines, held in sinTheta, measures how far their
        ' directions differ.
        sv(2) = Vector3.Cross(sv(0), sv(1))
        sinTheta = Vector3.Dot(sv(0), sv(1)) / AlignLength(0) / AlignLength(1)
        ' Ratios at or beyond ±1 from rounding are clamped: parallel baselines give angle 0 and
        ' opposite ones π. Otherwise the angle comes from Atn2 of sqrt(1 - d²) and d, where d is
        ' the ratio.
        If System.Math.Abs(sinTheta) >= 1 Then
            If sinTheta > 0 Then
                sinTheta = 0
            Else
                ' Floating point error check
                sinTheta = Math.PI
            End If
        Else
            cosTheta = CSng(System.Math.Sqrt(1 - System.Math.Pow(sinTheta, 2)))
            sinTheta = Atn2(cosTheta, sinTheta)
        End If

        ' With DirectX row vectors, Matrix.Multiply applies the left matrix first. The result
        ' moves the first midpoint to the origin, rotates about the axis, then moves to the second
        ' midpoint.
        mxt(1) = Matrix.RotationAxis(sv(2), sinTheta)  'z軸回転の行列作成
        mxt(0) = Matrix.Multiply(mxt(0), mxt(1))

        '自車座標の基準点を戻す
        mxt(1) = Matrix.Translation(rPosAligns(1, 2))
        mxt(0) = Matrix.Multiply(mxt(0), mxt(1))

        '平行移動量差
        rPosAligns(0, 2) = Vector3.Subtract(rPosAligns(1, 2), rPosAligns(0, 2))

        ' The confirmation shows the midpoint shift (second minus first) and the rotation
        ' converted to degrees, each with one decimal through formatMsgVal.
        msgx = My.Resources.CA_AutoJob_07
        msgy = My.Resources.CA_AutoJob_08
        msgz = My.Resources.CA_AutoJob_09
        msg = msgx _
        + vbNewLine + "[" + formatMsgVal(rPosAligns(0, 2).X) + ", " + formatMsgVal(rPosAligns(0, 2).Y) + ", " + formatMsgVal(rPosAligns(0, 2).Z) + "] " & vbNewLine _
        + vbNewLine + msgy _
        + vbNewLine + formatMsgVal(sinTheta * 180 / 3.1415926535897) _
        + vbNewLine & vbNewLine + msgz

        ' Only a Yes answer stores the matrix and returns True. No leaves the previous alignment
        ' untouched.
        cancelflag = MsgBox(msg, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Nothing)

        If cancelflag = MsgBoxResult.No Then
            Exit Function
        End If

        m_AlignMatrix = mxt(0)

        updateAlign = True
    End Function

    ''' <summary>
    ''' One decimal place, e.g. 12.345 gives '12.3'.
    ''' </summary>
    Private Function formatMsgVal(ByRef d As Single) As String
        Return d.ToString("0.0")
    End Function

    Private Sub alignPosition(ByRef rPos() As Single, ByRef bpos() As Single)
        ' Without a confirmed alignment, positions pass through unchanged.
        If (Not m_bAlign) Then
            Exit Sub
        End If

        Dim cvb As Vector3
        Dim cva As Vector3
        Dim cvr As Vector3
        ' The tool point is robot position plus base position. That point is transformed, and the
        ' whole shift is added to the base values while rPos stays as it is. E.g. base (100,0,0),
        ' robot (0,50,0) and a pure shift of (5,0,0) move the point from (100,50,0) to (105,50,0),
        ' so the base becomes (105,0,0).
        cvb = New Vector3(bpos(0), bpos(1), bpos(2))
        cva = Vector3.Add(New Vector3(rPos(0), rPos(1), rPos(2)), cvb)
        cvr = Vector3.TransformCoordinate(cva, m_AlignMatrix)
        cvb = Vector3.Subtract(cvr, cva)
        cvb.X = cvb.X + bpos(0)
        cvb.Y = cvb.Y + bpos(1)
        cvb.Z = cvb.Z + bpos(2)

        bpos(0) = cvb.X
        bpos(1) = cvb.Y
        bpos(2) = cvb.Z


    End Sub

    '------------------------------------------------------------------------------------------
    '   　インストラクションNo.01　ストップの作成
    '   前提条件：ジョブのファイルがオープンされていなくてはならない
    '   戻り値：成功/失敗
    '------------------------------------------------------------------------------------------
    Private Function CreateStop() As Boolean
        Dim strOut As String

        CreateStop = True

        Try
            ' One numbered line holding the stop keyword. A write failure returns False.
            strOut = GetLineNoString()
            strOut += "停止"
            PrintJobFile(strOut)

        Catch ex As Exception
            CreateStop = False
        End Try
    End Function

    '------------------------------------------------------------------------------------------
    '   　インストラクションNo.14　コメント記録命令の作成
    '   前提条件：ジョブのファイルがオープンされていなくてはならない
    '   戻り値：成功/失敗
    '------------------------------------------------------------------------------------------
    Private Function CreateKomMics(ByVal JobIndex As Integer, ByVal StepCnt As Integer) As Boolean
        Dim strOut As String
        Dim paramName As String
        Dim typNameStr As String
        Dim jobid As Integer
        Dim str As String

        CreateKomMics = True

        paramName = ""
        typNameStr = g_XmlIO.GetInstTypeName(JobIndex, StepCnt)
        ' Unknown type names map to -1 and fail the step before any line number is used.
        jobid = g_ITbl.m_KomMics.getTypeId(typNameStr)
        If jobid = -1 Then
            Return False
        End If
        ' Type ID 4 carries no parameter. Every other type reads its parameter text and shows it
        ' in brackets, padded to 20 units.
        If jobid <> 4 Then
            paramName = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, typNameStr, g_ITbl.m_KomMics.mc_Para)
        End If
        Dim kom As New clsRbtFile
        ' The parameter is checked before the line number is drawn, so a rejected parameter leaves
        ' the numbering untouched.
        CreateKomMics = kom.ChkKomMicsPara(jobid, paramName)
        If CreateKomMics = False Then
            Return CreateKomMics
        End If
        strOut = GetLineNoString()
        strOut += g_ITbl.mc_NameKomMics
        strOut += Space(1)
        strOut += g_ITbl.m_KomMics.getJobTypeName(jobid)
        If jobid <> 4 Then
            strOut += "[" & paramName & Space(20 - Utility.LenA(paramName)) & "]" 'PARAMタイプはオプションのため
        End If
        Try
            PrintJobFile(strOut)
        Catch ex As Exception
            CreateKomMics = False
            Return CreateKomMics
        End Try
        Return CreateKomMics
    End Function
    ' ============================================================
    '   インストラクション作成 インストラクションNo.03 MOVL WeldGroup2
    '   拡張アームの位置情報追加
    ' ============================================================
    Private Function CreateWeldGrp2(ByVal JobIndex As Integer, ByVal StepCnt As Integer) As Boolean
        Dim bRes As Boolean
        Dim i As Integer
        Dim ret As Integer
        Dim valstr As String
        Dim strTmp1 As String
        Dim strTmp2 As String
        bRes = True
        ' Stores job and step in fields so that OutWeld2 and its helpers, BevelInfo and
        ' ShiftCancel can read attributes without parameters.
        m_JobIndex = JobIndex
        m_StepNo = StepCnt
        valstr = ""
        strTmp1 = ""
        ' Block layout: a start label, one '$n$value' label per M2 attribute, then for each pass a
        ' '%n%' label, three bevel registers and the movement flow lines, then the end label.
        strTmp1 = CrtLabel0(S_WELD2_START)
        ' 溶接開始
        PrintJobFile(strTmp1)
        'V1.00 溶接フォーマットXML全置換

        For i = 0 To g_DbList.mc_tblcont_M2
            ' Attribute i goes into label n = i + 1, covering entries 0 to mc_tblcont_M2
            ' inclusive.
            valstr = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, g_DbList.getAttrtblM2(i).atr)
            strTmp1 = CrtLabel0No(i + 1, valstr, "$")
            PrintJobFile(strTmp1)
        Next i

        ' Attribute 18 set to 0 turns on cros2skip. Odd passes then ask GetFlowInd for the
        ' reversed flow, and OutWeld2 passes the flag on to WeldEnd and SetCount. CInt raises on
        ' non-numeric text, and with no handler here CreateJob's handler takes it.
        valstr = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, g_DbList.getAttrtblM2(18).atr)
        ret = CInt(valstr)
        Dim cros2skip As Boolean =
            False 'xmlにおいて2層が1層に久名称されるタイミングのクロス除去用
        If ret = 0 Then
            cros2skip = True
        End If
        Dim cls As New clsWeldMovSeq_M2
        cls.JobIndex = JobIndex
        cls.stepNo = StepCnt
        Try 'クラス内部で動作
            ' CrtWeldSeq(2) builds the movement sequence that GetCnt and GetFlowInd read below.
            ' Any exception fails the step.
            cls.CrtWeldSeq(2)   ' これで処理部分の構造が変わった

        Catch ex As Exception
            Return False
        End Try

        Dim cnt As Integer
        Dim layerind As Integer
        cnt = cls.GetCnt '本体の溶着数とは関係ない
        Dim mvflow As New clsWeldMovSeq_M2.MovFlow
        Dim passNum As Integer
        Dim shift0passcnt As Integer
        ' The pass count comes from GetWeldPathCount2 for the weld condition group.
        passNum = g_XmlIO.GetWeldPathCount2(JobIndex, StepCnt, g_ITbl.mc_WELD_CND)
        'パス数の取得
        For i = 0 To passNum - 1
            strTmp1 = CrtLabel0No(i + 1, "", "%")
            PrintJobFile(strTmp1)
            BevelInfo(i)
            ' Up to GetCnt flow entries per pass. A False lookup ends that pass early and moves on
            ' to the next pass.
            For layerind = 0 To cnt - 1
                If cros2skip And (i Mod 2 = 1) Then
                    bRes = cls.GetFlowInd(layerind, True, mvflow) '奇数個存在指定(WeldMovSeg_M2 があるはず
                Else
                    bRes = cls.GetFlowInd(layerind, False, mvflow) '偶数個存在指定(WeldMovSeg_M2 があるはず)
                End If
                If bRes = False Then
                    Exit For           '条件区分がないかもしれない
                End If
                OutWeld2(i, mvflow, cros2skip)
            Next
            ' Only after pass 0 is the shift-cancel line considered, and ShiftCancel itself may
            ' still skip it.
            If i = 0 Then ' 0パス 目の処理としてシフト解除する
                ShiftCancel()
            End If
        Next
        strTmp1 = CrtLabel0(S_WELD2_END)
        ' 溶接終了
        PrintJobFile(strTmp1)
        ' The result is the outcome of the last GetFlowInd call, or True when no lookup ran.
        CreateWeldGrp2 = bRes
    End Function
    Private Function CrtLabel0(ByVal cont As String) As String
        Dim firstln As String
        ' A label-0 line carrying cont as its bracketed comment, padded to 20 units, used for
        ' marker lines such as '#SWeld2#'.
        firstln = GetLineNoString()
        firstln = firstln & "ラベル     0" & Space(1)
        firstln = firstln & "[" & cont & Space(20 - Utility.LenA(cont)) & "]"
        CrtLabel0 = firstln
    End Function

    Private Function CrtLabel0No(ByVal no As Integer, ByVal cont As String, ByVal revStr As String) As String
        Dim firstln As String
        Dim c As String
        Dim l As Integer
        ' The comment text is marker, number, marker, value, e.g. no 3, value '12.5' and '$' give
        ' '$3$12.5'. Anything over 20 units is cut with MidB before padding.
        c = revStr & no.ToString & revStr & cont
        l = Utility.LenA(c)
        If l > 20 Then c = Utility.MidB(c, 1, 20)
        firstln = GetLineNoString()
        firstln = firstln & "ラベル     0" & Space(1)
        firstln = firstln & "[" & c & Space(20 - Utility.LenA(c)) & "]"
        CrtLabel0No = firstln
    End Function

    '２番目最新の溶接部分の作成
    Private Sub OutWeld2(ByVal lay As Integer, ByVal condInfo As clsWeldMovSeq_M2.MovFlow, ByVal Revers As Boolean)
        ' lay is the pass index from CreateWeldGrp2. Commands with no case here write nothing.
        Select Case condInfo.cmd
            Case g_ITbl.mc_InstEXMOVL, g_ITbl.EX_ARC2, g_ITbl.EX_ARC3
                ' Only pass 0 with a GET_POS flow writes an explicit position. All other moves
                ' refer to a register.
                If lay = 0 And condInfo.type = g_ITbl.GET_POS Then
                    MovExCmdPos(condInfo)
                Else
                    MovCmdReg(condInfo)
                End If
            Case g_ITbl.mc_ToolShift
                ' Tool-shift type 7 is the width correction. Any other type writes the five-value
                ' relative shift.
                If condInfo.type <> 7 Then
                    ToolShift(lay, condInfo) 'ツールシフト
                Else
                    ToolShiftWidth(condInfo) 'ツールシフト幅補正
                End If
            Case g_ITbl.mc_LineShift
                LineShift(lay, condInfo) 'ラインシフト
            Case g_ITbl.mc_WeldCond '溶接
                WeldCond(lay, condInfo)
            Case g_ITbl.mc_CmdWeave
                ' Only weave types 1 and 4 are handled; other types write nothing.
                If condInfo.type = 1 Then WeaveSin(lay, condInfo) 'ウイービングA 
                If condInfo.type = 4 Then WeaveGap(lay, condInfo) '先行機能
            Case g_ITbl.mc_CmdSensor 'センサ　補正
                SensorCon(lay, condInfo)
            Case g_ITbl.mc_WeldEnd
                WeldEnd(lay, condInfo, Revers)
            Case g_ITbl.mc_CmdWait 'time wait
                Weld2Wait(lay, condInfo)
            Case g_ITbl.mc_CmdStop
                Weld2Stop(lay, condInfo)
            Case g_ITbl.mc_InstSetCount
                SetCount(lay, condInfo, Revers)
            Case g_ITbl.mc_InstCountCal
                CountCal(lay, condInfo)
            Case g_ITbl.mc_InstRegSet
                SetReg(lay, condInfo)
        End Select
    End Sub
    Private Sub BevelInfo(ByVal lay As Integer)
        '' レジスタに開先情報を出力する
        Dim cnt As String
        Dim ctlult As String
        ' Writes the height, width and wire feed of pass lay as the labels for registers 101, 102
        ' and 103, e.g. a height value h gives '$101$h'.
        cnt = g_XmlIO.getWeldAtrbyIndx(m_JobIndex, m_StepNo, lay, g_StdPrm.HEIGHT.atr, True)
        ctlult = CrtLabel0No(REG_START_CNT, cnt, "$")
        PrintJobFile(ctlult)
        cnt = g_XmlIO.getWeldAtrbyIndx(m_JobIndex, m_StepNo, lay, g_StdPrm.WIDTH.atr, True)
        ctlult = CrtLabel0No(REG_START_CNT + 1, cnt, "$")
        PrintJobFile(ctlult)
        cnt = g_XmlIO.getWeldAtrbyIndx(m_JobIndex, m_StepNo, lay, g_StdPrm.WIREFEED.atr, True)
        ctlult = CrtLabel0No(REG_START_CNT + 2, cnt, "$")
        PrintJobFile(ctlult)
    End Sub
    Private Sub MovExCmdPos(ByVal condInfo As clsWeldMovSeq_M2.MovFlow)
        Dim firstln As String
        Dim calcstr As String
        Dim cndindex As String
        Dim cndpos As Integer
        firstln = ""
        calcstr = GetLineNoString()
        Select Case condInfo.cmd
            Case g_ITbl.mc_InstEXMOVL
                ' Each command name has trailing spaces so that the '位置ｹﾞｯﾄ' field starts in the
                ' same column.
                firstln = "ＥＸ直線" & Space(3)
            Case g_ITbl.EX_ARC2
                firstln = "ＥＸ円弧２" & Space(1)
            Case g_ITbl.EX_ARC3
                firstln = "ＥＸ円弧３" & Space(1)
        End Select
        calcstr = calcstr + firstln + "位置ｹﾞｯﾄ"
        ' The register number is right-aligned in three columns.
        calcstr = calcstr & String.Format("{0,3}", condInfo.regNo) & Space(1)
        ' Speed is fixed at 100 in this form. EXMOVL writes speed and pass 2, the two-point arc
        ' writes speed only, and the three-point arc writes pass 2 only after 8 spaces, each
        ' padded before SP.
        Select Case condInfo.cmd
            Case g_ITbl.mc_InstEXMOVL
                firstln = "速度" & String.Format("{0,3}", 100) & Space(1)
                calcstr += firstln
                firstln = "ﾊﾟｽ2" & Space(30)
            Case g_ITbl.EX_ARC2
                firstln = "速度" & String.Format("{0,3}", 100) & Space(35)
            Case g_ITbl.EX_ARC3
                firstln = Space(8) & "ﾊﾟｽ2" & Space(30)
        End Select
        calcstr += firstln

        calcstr = calcstr & "SP "
        ' SP comes from the weld position's first name, mc_PosName(0), and is written in
        ' four-digit binary.
        cndindex = g_XmlIO.getWeldPosIndx(m_JobIndex, m_StepNo, condInfo.pos, g_ITbl.mc_PosName(0))
        cndpos = CInt(cndindex)
        calcstr = calcstr & System.Convert.ToString(cndpos, 2).PadLeft(4, "0"c)

        PrintJobFile(calcstr)
        ' The five coordinate lines follow.
        OutPosition(condInfo.pos)
    End Sub
    Private Sub OutPosition(ByVal index As Integer)
        Dim i As Integer
        Dim j As Integer
        Dim ind As Integer
        Dim cont(14) As String
        Dim vals() As String = New String() {"X", "Y", "Z", "A", "B", "C", "R", "S", "T", "U", "V", "W", "J", "K", "L"}
        Dim line As String
        Dim val As String
        line = ""
        val = ""
        ' Values are fetched through mc_PosName(1) to (15) into cont(0) to (14) and printed with
        ' the letters X through L in that same order.
        For i = 1 To 15
            cont(i - 1) = g_XmlIO.getWeldPosIndx(m_JobIndex, m_StepNo, index, g_ITbl.mc_PosName(i))
        Next
        ind = 0
        ' X Y Z and A B C are always printed. R S T depend on robot attributes 6-8, and U V W and
        ' J K L on positioner attributes 0-5 (index ind - 9). An absent axis gets a dash
        ' placeholder.
        For i = 0 To 1
            line = Space(39)
            For j = 0 To 2
                val = vals(ind)
                val = val & clsCommFunc.SetDecDig(cont(ind), 11, 2)
                line = line + val
                ind = ind + 1
            Next
            PrintJobFile(line)
        Next
        line = Space(39)
        For i = 6 To 8
            val = vals(i)
            If (g_RobotAttribute(g_RobotGroup, i).existAxis) Then
                val = val & clsCommFunc.SetDecDig(cont(i), 11, 2)
            Else
                val = val & "(----------)"
            End If
            line = line + val
        Next
        PrintJobFile(line)
        ind = 9
        For i = 0 To 1
            line = Space(39)
            For j = 0 To 2
                val = vals(ind)
                If (g_PositionerAttribute(g_RobotGroup, ind - 9).existAxis) Then
                    val = val + clsCommFunc.SetDecDig(cont(ind), 11, 2)
                Else
                    val = val + "(----------)"
                End If
                line = line + val
                ind = ind + 1
            Next
            PrintJobFile(line)
        Next
    End Sub

    Private Sub MovCmdReg(ByVal condInfo As clsWeldMovSeq_M2.MovFlow)
        Dim firstln As String
        Dim calcstr As String

        firstln = ""
        ' Register form of the move: no SP and no coordinate lines, and speed is fixed at 100.
        calcstr = GetLineNoString()
        Select Case condInfo.cmd
            Case g_ITbl.mc_InstEXMOVL
                firstln = "ＥＸ直線"
            Case g_ITbl.EX_ARC2
                firstln = "ＥＸ円弧２"
            Case g_ITbl.EX_ARC3
                firstln = "ＥＸ円弧３"
        End Select
        calcstr = calcstr + firstln + Space(3)
        calcstr = calcstr + "Aﾚｼﾞｽﾀ"
        calcstr = calcstr + String.Format("{0,3}", condInfo.regNo) & Space(1)
        Select Case condInfo.cmd
            Case g_ITbl.mc_InstEXMOVL
                firstln = "速度" & String.Format("{0,3}", 100)
                calcstr += firstln
                firstln = "ﾊﾟｽ2" & Space(30)
            Case g_ITbl.EX_ARC2
                firstln = "速度" & String.Format("{0,3}", 100)
            Case g_ITbl.EX_ARC3
                firstln = Space(8) & "ﾊﾟｽ2"
        End Select
        calcstr += firstln
        PrintJobFile(calcstr)

    End Sub
    '移動のみの部分
    Private Sub ToolShift(ByVal lay As Integer, ByVal condInfo As clsWeldMovSeq_M2.MovFlow)
        Dim i As Integer
        Dim j As Integer
        Dim ind As Integer
        Dim val As String
        Dim line As String
        Dim cont(5) As String
        Dim vals() As String = New String() {"X", "Y", "Z", "A", "B", "C"}
        Dim shtpln As Integer

        val = ""
        line = ""
        ' Standard table entries 2 to 6 give X Y Z A B, and C is always 0. The values print as two
        ' lines of three at column 40.
        For shtpln = 2 To 6
            cont(shtpln - 2) = g_XmlIO.getWeldAtrbyIndx(m_JobIndex, m_StepNo, lay, g_StdPrm.getStdtbl(shtpln).atr, True)
        Next shtpln
        cont(5) = "0"
        '作成コード変更（適用がV1.50より）
        '転移整形は0+投影
        '重心平行+手先座標はコードが違うものを作るようにする
        line = GetLineNoString()
        line = line + "ツールシフト 相対量2    投影"
        PrintJobFile(line)
        ind = 0
        For i = 0 To 1
            line = Space(39)
            For j = 0 To 2
                val = vals(ind) & clsCommFunc.SetDecDig(cont(ind), 11, 2)
                line = line + val
                ind = ind + 1
            Next
            PrintJobFile(line)
        Next
    End Sub
    '幅補正
    Private Sub ToolShiftWidth(ByVal condInfo As clsWeldMovSeq_M2.MovFlow)
        Dim colStr As String
        Dim line As String
        ' Two lines. The first holds the register number right-aligned in three columns. The
        ' second holds the base width from Left1 and the measurement from Left2.
        line = GetLineNoString()
        colStr = "ツールシフト 幅補正 Iﾚｼﾞｽﾀ"
        line += "ツールシフト 幅補正 Iﾚｼﾞｽﾀ "
        line += String.Format("{0,3}", condInfo.regNo)
        PrintJobFile(line)
        line = "                   基準幅 "
        line = line + String.Format("{0,3}", condInfo.Left1) + Space(1)
        line = line + "幅測定" + Space(1)
        line = line + String.Format("{0,3}", condInfo.Left2)
        PrintJobFile(line)
    End Sub
    Private Sub LineShift(ByVal lay As Integer, ByVal condInfo As clsWeldMovSeq_M2.MovFlow)
        Dim colStr As String
        Dim vals As String
        Dim val As String
        Dim val2 As String
        vals = ""
        colStr = ""
        vals = GetLineNoString()
        vals = vals & "ラインシフト" & Space(1)
        ' The first-pass type uses standard table entry 0 and the later-pass type uses entry 1.
        ' The end type writes the cancel word. An unknown type leaves only the keyword.
        Select Case condInfo.type
            Case g_ITbl.LSFT_FIRST
                colStr = "ｽｷｯﾌﾟ　Y"  '1層目
                val = g_XmlIO.getWeldAtrbyIndx(m_JobIndex, m_StepNo, lay, g_StdPrm.getStdtbl(0).atr, True)
                colStr = colStr & clsCommFunc.SetDecDig(val, 11, 2)
            Case g_ITbl.LSFT_SECND
                colStr = "ｽｷｯﾌﾟ　Y" '2層以降(ラインシフト) 
                val2 = g_XmlIO.getWeldAtrbyIndx(m_JobIndex, m_StepNo, lay, g_StdPrm.getStdtbl(1).atr, True)
                colStr = colStr & clsCommFunc.SetDecDig(val2, 11, 2)
            Case g_ITbl.LSFT_END
                colStr = "解除"
        End Select
        vals = vals + colStr
        PrintJobFile(vals)
    End Sub
    Private Sub WeldCond(ByVal lay As Integer, ByVal condInfo As clsWeldMovSeq_M2.MovFlow)
        Dim colStr As String
        Dim vals As String
        Dim cont(4) As String
        Dim val As String
        Dim val2 As String
        Dim ind As Integer
        vals = ""
        colStr = ""
        vals = GetLineNoString()
        vals = vals & "溶接       条件" & Space(2)
        ' Entries 7 to 10 are read. The fourth then moves to the power-source slot and the time is
        ' forced to 0. E.g. entries 200, 24.5, 60 and 2 print as current 200, voltage 24.5, speed
        ' 60, time 0 and source 2.
        For ind = 7 To 10
            cont(ind - 7) = g_XmlIO.getWeldAtrbyIndx(m_JobIndex, m_StepNo, lay, g_StdPrm.getStdtbl(ind).atr, True)
        Next
        cont(4) = cont(3)
        cont(3) = "0"
        val = clsCommFunc.SetDecDig2(cont(0), 3, 0)
        vals = vals + val & "A"
        val = clsCommFunc.SetDecDig2(cont(1), 5, 1)
        vals = vals + val & "V" & Space(1)
        val = clsCommFunc.SetDecDig2(cont(2), 3, 0)
        vals = vals + "速度" & val
        PrintJobFile(vals)
        vals = Space(29)
        val = clsCommFunc.SetDecDig2(cont(3), 3, 1)
        vals = vals + val & "秒" & Space(1)
        val = clsCommFunc.SetDecDig2(cont(4), 1, 0)
        vals = vals + "電源" & val
        PrintJobFile(vals)
    End Sub
    Private Sub WeaveSin(ByVal lay As Integer, ByVal condInfo As clsWeldMovSeq_M2.MovFlow)
        Dim valstr As String
        Dim ln As String
        Dim ctstr As String
        ln = ""
        ctstr = ""
        ln = GetLineNoString()
        ln = ln & "ウィーブ   ｻｲﾝ" & Space(2)
        ' Standard entries 13 and 14 give incline and rotation, and 11 and 12 give amplitude and
        ' frequency. The curve field is fixed at 0.00.
        ctstr = g_XmlIO.getWeldAtrbyIndx(m_JobIndex, m_StepNo, lay, g_StdPrm.getStdtbl(13).atr, True)
        valstr = clsCommFunc.SetDecDig2(ctstr, 5, 1)
        ln = ln & "傾き" & valstr & Space(1)
        ctstr = g_XmlIO.getWeldAtrbyIndx(m_JobIndex, m_StepNo, lay, g_StdPrm.getStdtbl(14).atr, True)
        valstr = clsCommFunc.SetDecDig2(ctstr, 5, 1)
        ln = ln & "回転" & valstr
        PrintJobFile(ln)
        ln = Space(9) & "連動 振幅"
        ctstr = g_XmlIO.getWeldAtrbyIndx(m_JobIndex, m_StepNo, lay, g_StdPrm.getStdtbl(11).atr, True)
        valstr = clsCommFunc.SetDecDig2(ctstr, 5, 1)
        ln = ln & valstr
        ctstr = g_XmlIO.getWeldAtrbyIndx(m_JobIndex, m_StepNo, lay, g_StdPrm.getStdtbl(12).atr, True)
        valstr = clsCommFunc.SetDecDig2(ctstr, 5, 1)
        ln = ln & valstr & "Hz" & Space(1)
        ln = ln & "ｶｰﾌﾞ0.00"
        PrintJobFile(ln)
    End Sub
    Private Sub WeaveGap(ByVal lay As Integer, ByVal condInfo As clsWeldMovSeq_M2.MovFlow)
        Dim valstr As String
        Dim ln As String
        Dim ctstr As String
        ln = ""
        ctstr = ""
        ln = GetLineNoString()
        ln = ln & "ウィーブ   開先補正" & Space(2)
        ' The distance comes from the flow, not the table. regNo, Left1 and Left2 fill the base
        ' width, measured width and end value.
        valstr = clsCommFunc.SetDecDig(condInfo.dist, 9, 2)
        ln = ln & "距離" & valstr & Space(1)
        PrintJobFile(ln)
        ln = Space(16)
        valstr = clsCommFunc.SetDecDig2(condInfo.regNo, 3, 0)
        ln = ln & "基準幅" & valstr & Space(1)
        valstr = clsCommFunc.SetDecDig2(condInfo.Left1, 3, 0)
        ln = ln & "幅測定" & valstr
        valstr = clsCommFunc.SetDecDig2(condInfo.Left2, 3, 0)
        ln = ln & "→" & valstr
        PrintJobFile(ln)
    End Sub
    Private Sub SensorCon(ByVal lay As Integer, ByVal condInfo As clsWeldMovSeq_M2.MovFlow)
        Dim vals As String
        Dim cont(3) As String
        Dim val As String
        Dim ind As Integer
        vals = ""
        val = ""
        vals = GetLineNoString()
        vals = vals & "センサ     補正" & Space(2)

        ' Standard entries 15 to 18 fill the X value, its count, the Z value and its count, in
        ' that order.
        For ind = 15 To 18
            cont(ind - 15) = g_XmlIO.getWeldAtrbyIndx(m_JobIndex, m_StepNo, lay, g_StdPrm.getStdtbl(ind).atr, True)
        Next
        val = clsCommFunc.SetDecDig2(cont(0), 3, 0)
        vals = vals & "X" & val & "A:"
        val = clsCommFunc.SetDecDig2(cont(1), 2, 0)
        vals = vals & val & Space(2)
        val = clsCommFunc.SetDecDig2(cont(2), 3, 0)
        vals = vals & "Z" & val & "A:"
        val = clsCommFunc.SetDecDig2(cont(3), 2, 0)
        vals = vals & val & Space(2)
        PrintJobFile(vals)
    End Sub

    Private Sub WeldEnd(ByVal lay As Integer, ByVal condInfo As clsWeldMovSeq_M2.MovFlow, ByVal Revers As Boolean)
        Dim vals As String
        Dim cont(3) As String
        Dim val As String
        Dim ind As Integer
        vals = ""
        val = ""
        vals = GetLineNoString()
        vals = vals + "溶接終了" & Space(7)

        ' Entries 19 to 21 give current, voltage and time.
        For ind = 19 To 21
            cont(ind - 19) = g_XmlIO.getWeldAtrbyIndx(m_JobIndex, m_StepNo, lay, g_StdPrm.getStdtbl(ind).atr, True)
        Next

        val = clsCommFunc.SetDecDig2(cont(0), 3, 0)
        vals = vals + val & "A"
        val = clsCommFunc.SetDecDig2(cont(1), 5, 1)
        vals = vals + val & "V" & Space(1)
        val = clsCommFunc.SetDecDig2(cont(2), 5, 1)
        vals = vals + val & " 秒"
        PrintJobFile(vals)
        ' Revers writes clear flag 0, otherwise 1. The power source comes from entry 10, as in
        ' WeldCond.
        If Revers Then
            vals = Space(24) + "補正ｸﾘｱ 0" + Space(1)
        Else
            vals = Space(24) + "補正ｸﾘｱ 1" + Space(1)
        End If
        val = g_XmlIO.getWeldAtrbyIndx(m_JobIndex, m_StepNo, lay, g_StdPrm.getStdtbl(10).atr, True)
        val = clsCommFunc.SetDecDig2(val, 2, 0)
        vals = vals + "電源" & val
        PrintJobFile(vals)
    End Sub

    Private Sub Weld2Wait(ByVal lay As Integer, ByVal condInfo As clsWeldMovSeq_M2.MovFlow)
        Dim vals As String
        Dim val As String
        vals = ""
        val = ""
        vals = GetLineNoString()
        vals = vals & "時間待ち" & Space(5)
        ' The wait time is standard table entry 22, the value of STR_U_W_CNT.
        val = g_XmlIO.getWeldAtrbyIndx(m_JobIndex, m_StepNo, lay, g_StdPrm.getStdtbl(STR_U_W_CNT).atr, True)
        val = clsCommFunc.SetDecDig2(val, 5, 1)
        vals = vals & val & "秒"
        PrintJobFile(vals)
    End Sub

    Private Sub Weld2Stop(ByVal lay As Integer, ByVal condInfo As clsWeldMovSeq_M2.MovFlow)
        Dim vals As String
        Dim val As String
        Dim st As Integer
        vals = ""
        val = ""
        ' Entry 23 equal to 0 writes nothing and uses no line number. Any other number writes a
        ' stop line, and non-numeric text raises.
        val = g_XmlIO.getWeldAtrbyIndx(m_JobIndex, m_StepNo, lay, g_StdPrm.getStdtbl(23).atr, True)
        st = CInt(val)
        If st = 0 Then Exit Sub
        vals = GetLineNoString()
        vals = vals + "停止"
        PrintJobFile(vals)
    End Sub

    Private Sub ShiftCancel()
        Dim vals As String
        Dim val As String
        Dim st As Integer
        vals = ""
        val = ""
        ' PAT_ICHIGET equal to 1 suppresses the line. Other numeric values write it, and
        ' non-numeric text raises.
        val = g_XmlIO.GetInstAttribute(m_JobIndex, m_StepNo, g_DbList.PAT_ICHIGET.atr)
        st = CInt(val)
        If st = 1 Then Exit Sub
        vals = GetLineNoString()
        vals = vals + "シフト解除 全部"
        PrintJobFile(vals)
    End Sub
    Private Sub SetCount(ByVal lay As Integer, ByVal condInfo As clsWeldMovSeq_M2.MovFlow, ByVal Revers As Boolean)
        Dim vals As String
        Dim d As Double
        Dim cnt As Integer
        vals = ""
        vals = GetLineNoString()
        vals = vals + "セットカウンタ" & Space(1)
        ' With the width flag set the count is the pass width from GetToolshtW; otherwise it is
        ' the flow's value. CInt rounds halves to even, so 12.5 gives 12 and 13.5 gives 14.
        If condInfo.width Then '作業パラより
            d = GetToolshtW(lay, Revers)
        Else
            d = condInfo.value '数値
        End If
        cnt = CInt(d)
        ' The value is right-aligned in six columns and the counter number in three.
        vals = vals + "数値 " & String.Format("{0,6}", cnt)
        vals = vals + "→ ｶｳﾝﾀ" & String.Format("{0,3}", condInfo.regNo)
        PrintJobFile(vals)
    End Sub
    Private Function GetToolshtW(ByVal lay As Integer, ByVal Revers As Boolean) As Double
        Dim toolshtcnt As Integer
        Dim rval As String
        Dim valstr As String
        'zigzagは溶接命令パス命令に完全に従う
        toolshtcnt = lay 'ツールシフトパケット数
        Dim passcount As Integer
        passcount = g_XmlIO.GetWeldPathCount2(m_JobIndex, m_StepNo, g_ITbl.mc_WELD_CND)
        ' With Revers, odd passes read the width of the mirrored pass. With 4 passes, pass 1 reads
        ' pass 2 and pass 3 reads pass 0; even passes read their own.
        If Revers And (lay Mod 2 = 1) Then
            toolshtcnt = passcount - lay - 1
        End If
        rval = g_XmlIO.getWeldAtrbyIndx(m_JobIndex, m_StepNo, toolshtcnt, g_StdPrm.WIDTH.atr, True)
        valstr = rval
        GetToolshtW = clsCommFunc.Str2double(valstr)
    End Function
    Private Sub CountCal(ByVal lay As Integer, ByVal condInfo As clsWeldMovSeq_M2.MovFlow)
        Dim numind As String
        Dim calcstr As String
        ' The operator index is condInfo.type: 0 +, 1 −, 2 ×, 3 ÷, 4 %. Any other index raises.
        Dim plusMnsArr() As String = New String() {"＋", "－", "×", "÷", "％"}
        numind = ""
        calcstr = ""
        calcstr = GetLineNoString()
        calcstr = calcstr & "カウンタ"
        calcstr = calcstr & String.Format("{0,3}", condInfo.regNo) & " ＝"
        calcstr = calcstr & " ｶｳﾝﾀ" & String.Format("{0,5}", condInfo.Left1)
        calcstr = calcstr & " " & plusMnsArr(condInfo.type) & "  ｶｳﾝﾀ"
        calcstr = calcstr & String.Format("{0,4}", condInfo.Left2)
        PrintJobFile(calcstr)
    End Sub
    Private Sub SetReg(ByVal lay As Integer, ByVal condInfo As clsWeldMovSeq_M2.MovFlow)
        Dim vals As String
        Dim val As String
        vals = ""
        val = ""
        vals = GetLineNoString()
        ' val is empty, so each axis letter is followed directly by its direction component, width
        ' 11 with 2 decimals.
        vals = vals + "セットレジスタ 方向     →Iﾚｼﾞｽﾀ"
        vals = vals + String.Format("{0,3}", condInfo.regNo)
        PrintJobFile(vals)
        vals = Space(39)
        vals = vals + "X" & val & clsCommFunc.SetDecDig(condInfo.dir.X, 11, 2)
        vals = vals + "Y" & val & clsCommFunc.SetDecDig(condInfo.dir.Y, 11, 2)
        vals = vals + "Z" & val & clsCommFunc.SetDecDig(condInfo.dir.Z, 11, 2)
        PrintJobFile(vals)
    End Sub

    Private Sub CrtMovAreg(ByVal JobIndex As Integer, ByVal StepNo As Integer)
        Dim linestr As String
        Dim cmdstr As String
        Dim typnam As String
        Dim typvalue0 As String
        Dim typvalue1 As String
        Dim typvalueSped As String
        Dim typvaluePass As String

        cmdstr = ""
        linestr = GetLineNoString()
        typnam = ""
        typvalue0 = ""
        ' The register number is the AReg type attribute for EXMOVJ and EXMOVL, and RegNo for the
        ' two arcs. An unknown ID leaves both name and register empty.
        Select Case g_XmlIO.GetInstID(JobIndex, StepNo)
            Case g_ITbl.mc_InstEXMOVJ
                cmdstr = "ＥＸ各軸"
                typnam = g_ITbl.m_EXMOVEJ.mc_TypeNameAReg
                typvalue0 = g_XmlIO.GetTypeAttribute(JobIndex, StepNo, typnam, "AReg")
            Case g_ITbl.mc_InstEXMOVL
                cmdstr = "ＥＸ直線"
                typnam = g_ITbl.m_EXMOVEL.mc_TypeNameAReg
                typvalue0 = g_XmlIO.GetTypeAttribute(JobIndex, StepNo, typnam, "AReg")
            Case g_ITbl.EX_ARC2
                cmdstr = "ＥＸ円弧２"
                typnam = g_ITbl.m_EXCMOVE.mc_TypeNameAReg
                typvalue0 = g_XmlIO.GetTypeAttribute(JobIndex, StepNo, typnam, "RegNo")
            Case g_ITbl.EX_ARC3
                cmdstr = "ＥＸ円弧３"
                typnam = g_ITbl.m_EXCMOVE.mc_TypeNameAReg
                typvalue0 = g_XmlIO.GetTypeAttribute(JobIndex, StepNo, typnam, "RegNo")
        End Select
        typvalueSped = g_XmlIO.GetInstAttribute(JobIndex, StepNo, "Speed")
        typvaluePass = g_XmlIO.GetInstAttribute(JobIndex, StepNo, "Pass")

        linestr = linestr + cmdstr + Space(3)
        linestr = linestr + "Aﾚｼﾞｽﾀ"
        linestr = linestr + clsCommFunc.SetDecDig2(typvalue0, 3, 0) & Space(1)
        ' The joint and linear forms write speed right-aligned in three columns, then the pass.
        ' The two-point arc writes speed only, and the three-point arc writes the pass only, after
        ' 8 spaces.
        Select Case g_XmlIO.GetInstID(JobIndex, StepNo)
            Case g_ITbl.mc_InstEXMOVL, g_ITbl.mc_InstEXMOVJ
                linestr = linestr + "速度 " & String.Format("{0,3}", typvalueSped)
                linestr = linestr + "ﾊﾟｽ" & clsCommFunc.SetDecDig2(typvaluePass, 1, 0) & Space(30)
            Case g_ITbl.EX_ARC2
                linestr = linestr + "速度" & String.Format("{0,3}", typvalueSped)
            Case g_ITbl.EX_ARC3
                linestr = linestr + Space(8) & "ﾊﾟｽ" & clsCommFunc.SetDecDig2(typvaluePass, 1, 0)
        End Select

        PrintJobFile(linestr)
    End Sub

    '------------------------------------------------------------------------------------------
    '   セットカウンタの作成
    '------------------------------------------------------------------------------------------
    Private Function CreateSetCount(ByVal JobIndex As Integer, ByVal StepNo As Integer) As Boolean
        Dim linestr As String
        Dim valstr As String = ""
        linestr = GetLineNoString()
        linestr = linestr + "セットカウンタ" & Space(1)
        Dim typnam As String = g_XmlIO.GetInstTypeName(JobIndex, StepNo)
        Dim leftval As String = g_XmlIO.GetTypeAttribute(JobIndex, StepNo, typnam, "Left")
        Dim rightval As String = g_XmlIO.GetTypeAttribute(JobIndex, StepNo, typnam, "Right")
        ' 'Data' writes a literal value six wide. 'Count' writes a source counter three wide plus
        ' three spaces. Other types fail after the line number is drawn. The target counter
        ' follows, three wide.
        If typnam = "Data" Then
            linestr = linestr + "数値 " & clsCommFunc.SetDecDig2(leftval, 6, 0)
        ElseIf typnam = "Count" Then
            linestr = linestr + "ｶｳﾝﾀ " & clsCommFunc.SetDecDig2(leftval, 3, 0) & Space(3)
        Else
            Return False
        End If
        linestr = linestr + "→ ｶｳﾝﾀ" & clsCommFunc.SetDecDig2(rightval, 3, 0)
        PrintJobFile(linestr)
        Return True
    End Function

    '------------------------------------------------------------------------------------------
    '   カウンタ演算の作成
    '------------------------------------------------------------------------------------------
    Private Function CreateCountCal(ByVal JobIndex As Integer, ByVal StepNo As Integer) As Boolean
        Dim linestr As String
        Dim valstr As String = ""
        Dim plusMnsArr() As String = New String() {"＋", "－", "×", "÷", "％"}
        linestr = GetLineNoString()
        linestr += "カウンタ"
        Dim typnam As String = g_XmlIO.GetInstTypeName(JobIndex, StepNo)
        Dim dstval As String = g_XmlIO.GetTypeAttribute(JobIndex, StepNo, typnam, g_ITbl.m_Calcu.getParaAttr(0))
        Dim leftval As String = g_XmlIO.GetTypeAttribute(JobIndex, StepNo, typnam, g_ITbl.m_Calcu.getParaAttr(1))
        Dim rightval As String = g_XmlIO.GetTypeAttribute(JobIndex, StepNo, typnam, g_ITbl.m_Calcu.getParaAttr(2))
        ' The operator comes from the type name's index in m_Calcu, and -1 fails the step.
        ' Formatting errors are caught and also return False.
        Dim calcInd As Integer = g_ITbl.m_Calcu.getAttrIndex(typnam)
        If calcInd = -1 Then
            Return False
        End If
        linestr = linestr + clsCommFunc.SetDecDig2(dstval, 3, 0) & " ＝"
        Try
            linestr = linestr + " ｶｳﾝﾀ" & clsCommFunc.SetDecDig2(leftval, 5, 0)
            linestr = linestr + " " & plusMnsArr(calcInd) & "  ｶｳﾝﾀ"
            linestr += clsCommFunc.SetDecDig2(rightval, 4, 0)
        Catch ex As Exception
            Return False
        End Try
        PrintJobFile(linestr)
        Return True
    End Function

    '------------------------------------------------------------------------------------------
    '   レジスタ演算の作成
    '------------------------------------------------------------------------------------------
    Private Function CreateRegCal(ByVal JobIndex As Integer, ByVal StepNo As Integer) As Boolean
        Dim linestr As String
        Dim valstr As String = ""
        ' Only four operators exist here. Indexes 0 and 1 label the right operand as a register
        ' and 2 and 3 as a counter. Index 4 or higher raises inside the Try and returns False.
        Dim plusMnsArr() As String = New String() {"＋", "－", "×", "÷"}
        linestr = GetLineNoString()
        linestr += "レジスタ"
        Dim typnam As String = g_XmlIO.GetInstTypeName(JobIndex, StepNo)
        Dim dstval As String = g_XmlIO.GetTypeAttribute(JobIndex, StepNo, typnam, g_ITbl.m_Calcu.getParaAttr(0))
        Dim leftval As String = g_XmlIO.GetTypeAttribute(JobIndex, StepNo, typnam, g_ITbl.m_Calcu.getParaAttr(1))
        Dim rightval As String = g_XmlIO.GetTypeAttribute(JobIndex, StepNo, typnam, g_ITbl.m_Calcu.getParaAttr(2))
        Dim calcInd As Integer = g_ITbl.m_Calcu.getAttrIndex(typnam)
        If calcInd = -1 Then
            Return False
        End If
        linestr = linestr + clsCommFunc.SetDecDig2(dstval, 3, 0) & " ＝"
        Try
            linestr = linestr + " ﾚｼﾞｽﾀ" & clsCommFunc.SetDecDig2(leftval, 4, 0)
            If calcInd < 2 Then
                linestr = linestr + " " & plusMnsArr(calcInd) & " ﾚｼﾞｽﾀ"
            Else
                linestr = linestr + " " & plusMnsArr(calcInd) & "  ｶｳﾝﾀ"
            End If
            linestr += clsCommFunc.SetDecDig2(rightval, 4, 0)
        Catch ex As Exception
            Return False
        End Try
        PrintJobFile(linestr)
        Return True
    End Function

    '------------------------------------------------------------------------------------------
    '   ポジショナ同期の作成
    '------------------------------------------------------------------------------------------
    Private Function CreateSyncPosi(ByVal JobIndex As Integer, ByVal StepNo As Integer) As Boolean
        Dim linestr As String
        Dim valstr As String = ""
        linestr = GetLineNoString()
        linestr += "ポジショナ同期"
        Dim typnam As String = g_XmlIO.GetInstTypeName(JobIndex, StepNo)
        ' Start writes the system number three wide, and cancel writes the cancel word. Any other
        ' type fails the step.
        If typnam = g_ITbl.m_SyncPosi.mc_TypeNameStart Then
            linestr += " 開始  ｼｽﾃﾑ"
            valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepNo, typnam, "SysNum")
            linestr += clsCommFunc.SetDecDig2(valstr, 3, 0)
        ElseIf typnam = g_ITbl.m_SyncPosi.mc_TypeNameCancel Then
            linestr += " 解除"
        Else
            Return False
        End If
        PrintJobFile(linestr)
        Return True
    End Function

    '------------------------------------------------------------------------------------------
    '   割込設定の作成
    '------------------------------------------------------------------------------------------
    Public Function CreateInter(ByVal JobIndex As Integer, ByVal StepNo As Integer) As Boolean
        Dim linestr As String
        Dim valstr As String = ""
        linestr = GetLineNoString()
        linestr = linestr + "割込設定" & Space(3)
        linestr += "ﾊﾟﾀｰﾝ "
        ' The Pattern attribute is copied unformatted. The function always returns True, and
        ' errors propagate to CreateJob's handler.
        linestr += g_XmlIO.GetTypeAttribute(JobIndex, StepNo, "ONOFF", "Pattern")
        PrintJobFile(linestr)
        Return True
    End Function

    '------------------------------------------------------------------------------------------
    '   インストラクションNo.21、22　サーチ/スティック　幅測定の変換
    '   機能
    '
    '------------------------------------------------------------------------------------------
    Public Function CreateSrcWidth(ByVal JobIndex As Integer, ByVal StepCnt As Integer) As Boolean

        ' Same layout as CreateSEARCH, with a fixed width-measure label and an extra line holding
        ' BaseGap and Gap, each right-aligned in three columns. Any exception returns False.
        Try

            Dim instName As String
            Dim outstr As String
            Dim valstr As String
            Dim tmpval As String
            Dim strCalc As String
            Dim pararr(2) As Single
            Dim dparr(2) As Single

            instName = g_XmlIO.GetInstTypeName(JobIndex, StepCnt)

            outstr = GetLineNoString()

            outstr = outstr + Utility.GetResStr("APstr20028")  '"MOVE SENSE           [　　　　]　"　
            outstr = outstr + Space(1)
            outstr = outstr + "幅測定" & Space(7)

            outstr = outstr + Utility.GetResStr("APstr20011")
            outstr = outstr + Space(1)
            outstr = outstr + Utility.GetResStr("APstr20031")

            ' 2行目
            PrintJobFile(outstr)
            outstr = Space(13)
            outstr = outstr + Utility.GetResStr("APstr20032") '"速度　　　　　　"
            valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, instName, "Speed")
            outstr = outstr + String.Format("{0,3}", CInt(valstr))
            outstr = outstr + Space(1)
            outstr = outstr + Utility.GetResStr("APstr20033") '"後退　　　　"
            valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, instName, "Back")
            outstr = outstr + String.Format("{0,3}", CInt(valstr))
            outstr = outstr + Space(1)
            outstr = outstr + Utility.GetResStr("APstr20034") '"許容量　　 "
            valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, instName, "Max")
            outstr = outstr + String.Format("{0,3}", CInt(valstr))
            PrintJobFile(outstr)

            ' The base/measure line starts at column 25.
            outstr = Space(24)
            outstr = outstr + "基準"
            tmpval = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, instName, "BaseGap")
            outstr = outstr + String.Format("{0,3}", tmpval)

            outstr = outstr + " 測定"
            tmpval = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, instName, "Gap")
            outstr = outstr + String.Format("{0,3}", tmpval)
            PrintJobFile(outstr)
            ' ３行目
            pararr(0) = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "DirBaseX")
            dparr(0) = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "DisSrchX")
            pararr(1) = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "DirBaseY")
            dparr(1) = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "DisSrchY")
            pararr(2) = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "DirBaseZ")
            dparr(2) = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "DisSrchZ")
            outstr = Space(39)
            strCalc = String.Format("X {0, 10:F2} ", pararr(0))
            outstr = outstr + strCalc
            strCalc = String.Format("Y {0, 10:F2} ", pararr(1))
            outstr = outstr + strCalc
            strCalc = String.Format("Z {0, 10:F2}", pararr(2))
            outstr = outstr + strCalc
            PrintJobFile(outstr)

            ' ４行目
            outstr = Space(39)
            '   サーチ基準　あたっても止まらないポイント
            strCalc = String.Format("X {0, 10:F2} ", dparr(0))
            outstr = outstr + strCalc
            strCalc = String.Format("Y {0, 10:F2} ", dparr(1))
            outstr = outstr + strCalc
            strCalc = String.Format("Z {0, 10:F2}", dparr(2))
            outstr = outstr + strCalc
            PrintJobFile(outstr)

            ' ５行目
            outstr = Space(70)
            outstr = outstr + "SP "
            outstr = outstr + System.Convert.ToString(CInt(g_XmlIO.getPositionData(JobIndex, StepCnt, "SP")), 2).PadLeft(4, "0"c)
            PrintJobFile(outstr)

            ' The mode 0 position block ends the instruction.
            If Not OutputPosition(JobIndex, StepCnt, 0) Then Return False

        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function


    ' ============================================================
    '   インストラクションNo.33 ツールシフト
    '   重心相対量に対する変換を２通りとする
    ' ============================================================
    Private Function CreateToolShft(ByVal JobIndex As Integer, ByVal StepCnt As Integer) As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim outstr As String
        Dim valstr As String
        Dim puttern As String
        Dim shftval(3) As String
        Dim names(3) As String
        names(0) = "X"
        names(1) = "Y"
        names(2) = "Z"
        names(3) = "B"
        puttern = ""
        valstr = ""
        ' Kind selects the frame: 0 for projection, 1 for work. Non-numeric or other values fail
        ' the step after the line number is drawn.
        puttern = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, "Offset", "Kind")
        shftval(0) = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, "Offset", names(0))
        shftval(1) = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, "Offset", names(1))
        shftval(2) = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, "Offset", names(2))
        shftval(3) = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, "Offset", names(3))
        outstr = GetLineNoString()

        Try
            i = CInt(puttern)
        Catch ex As Exception
            Return False
        End Try
        If i = 0 Then
            outstr = outstr + "ツールシフト 相対量　   投影"
        ElseIf i = 1 Then
            outstr = outstr + "ツールシフト 相対量　   作業"
        Else
            Return False
        End If

        PrintJobFile(outstr)

        j = 0
        ' This line starts at column 39, one column earlier than the other position lines.
        outstr = Space(38)
        For i = 0 To 2
            valstr = names(i)
            valstr = valstr & clsCommFunc.SetDecDig(shftval(i), 11, 2)
            outstr = outstr + valstr
        Next i
        PrintJobFile(outstr)

        ' ２行目
        outstr = Space(39)
        ' After the loop i is 3, so shftval(i) is the B value.
        outstr = outstr & names(3) & clsCommFunc.SetDecDig(shftval(i), 11, 2)
        PrintJobFile(outstr)

        CreateToolShft = True

    End Function


    ' 溶接条件コマンドの作成
    Private Function CreateCmdWeld(ByVal JobIndex As Integer, ByVal StepCnt As Integer) As Boolean
        Dim ul As Integer
        Dim strCalc As String
        Dim outstr As String
        Dim valstr As String
        Dim paraVal(2) As String
        Dim typNameStr As String

        valstr = ""
        outstr = GetLineNoString()
        typNameStr = g_XmlIO.GetInstTypeName(JobIndex, StepCnt)

        ' A, V and Spd are read under the step's own type name. Only the Set and slope types are
        ' accepted.
        paraVal(0) = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, typNameStr, "A")
        paraVal(1) = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, typNameStr, "V")
        paraVal(2) = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, typNameStr, "Spd")
        If typNameStr = g_ITbl.m_WELD.mc_TypeSet Then ' Setなら
            outstr = outstr & "溶接       条件" & Space(2)
        ElseIf typNameStr = g_ITbl.m_WELD.mc_TypeSlop Then '　スロープなら 
            outstr = outstr & "溶接       ｽﾛｰﾌﾟ" & Space(1)
        Else
            Return False
        End If

        valstr = clsCommFunc.SetDecDig2(paraVal(0), 3, 0)
        outstr = outstr + valstr & "A"
        valstr = clsCommFunc.SetDecDig2(paraVal(1), 5, 1)
        outstr = outstr + valstr & "V" & Space(1)
        valstr = clsCommFunc.SetDecDig2(paraVal(2), 3, 0)
        outstr = outstr + "速度" & valstr
        PrintJobFile(outstr)

        ' Set adds time and power source on a line starting at column 29. Slope adds first or
        ' second half, distance and amplitude on a line starting at column 16; From 0 means the
        ' first half and any other number the second.
        If typNameStr = g_ITbl.m_WELD.mc_TypeSet Then ' Setなら
            outstr = Space(28)
            paraVal(0) = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, g_ITbl.m_WELD.mc_TypeSet, "T")
            valstr = clsCommFunc.SetDecDig2(paraVal(0), 3, 1)
            outstr = outstr + valstr & "秒" & Space(1)
            paraVal(0) = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, g_ITbl.m_WELD.mc_TypeSet, "WS")
            valstr = clsCommFunc.SetDecDig2(paraVal(0), 1, 0)
            outstr = outstr + "電源" & valstr
        Else '　スロープなら 
            outstr = Space(15)
            valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, g_ITbl.m_WELD.mc_TypeSlop, "From")
            Try
                ' A non-numeric From value fails the step.
                ul = CInt(valstr)
            Catch ex As Exception
                Return False
            End Try
            If ul = 0 Then '前半
                outstr = outstr & "前半 距離"
            Else '後半
                outstr = outstr & "後半 距離"
            End If
            paraVal(0) = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, g_ITbl.m_WELD.mc_TypeSlop, "D")
            valstr = clsCommFunc.SetDecDig2(paraVal(0), 7, 2)
            outstr = outstr & valstr & Space(1)
            paraVal(0) = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, g_ITbl.m_WELD.mc_TypeSlop, "Amp")
            valstr = clsCommFunc.SetDecDig2(paraVal(0), 4, 1)
            outstr = outstr & "振幅" & valstr
        End If

        PrintJobFile(outstr)

        CreateCmdWeld = True
    End Function

    ' センサコマンドの作成
    Private Function CreateSensor(ByVal JobIndex As Integer, ByVal StepCnt As Integer) As Boolean
        Dim strCalc As String
        Dim outstr As String
        Dim valstr As String
        Dim typNameStr As String
        Dim bRes As Boolean

        valstr = ""
        outstr = ""
        typNameStr = g_XmlIO.GetInstTypeName(JobIndex, StepCnt)

        ' Correction writes the X and Z values with their counts, both memo types go to MemoOut,
        ' and cancel writes one fixed line. Unknown types fail before any line number is drawn.
        Select Case typNameStr
            Case g_ITbl.m_Sensor.mc_TypeHosei
                outstr = GetLineNoString()
                outstr = outstr & "センサ     補正" & Space(2)
                valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, typNameStr, "X")
                outstr = outstr + "X" & clsCommFunc.SetDecDig2(valstr, 3, 0) & "A:"
                valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, typNameStr, "Xc")
                outstr = outstr + clsCommFunc.SetDecDig2(valstr, 2, 0) & Space(2)
                valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, typNameStr, "Z")
                outstr = outstr + "Z" & clsCommFunc.SetDecDig2(valstr, 3, 0) & "A:"
                valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, typNameStr, "Zc")
                outstr = outstr + clsCommFunc.SetDecDig2(valstr, 2, 0) & Space(2)
                PrintJobFile(outstr)
            Case g_ITbl.m_Sensor.mc_TypeMemo, g_ITbl.m_Sensor.mc_TypeMemoRev
                bRes = MemoOut(JobIndex, StepCnt, typNameStr)
                If Not bRes Then
                    Return False
                End If
            Case g_ITbl.m_Sensor.mc_TypeCancel
                outstr = GetLineNoString()
                outstr = outstr + "センサ     解除"
                PrintJobFile(outstr)
            Case Else
                Return False
        End Select
        Return True

    End Function

    Private Function MemoOut(ByVal JobIndex As Integer, ByVal StepCnt As Integer, ByVal type As String) As Boolean
        Dim strCalc As String
        Dim outstr As String
        Dim valstr As String

        valstr = ""
        outstr = GetLineNoString()

        If type = g_ITbl.m_Sensor.mc_TypeMemo Then
            outstr = outstr & "センサ     ﾒﾓ正 記録" & Space(2)
        ElseIf type = g_ITbl.m_Sensor.mc_TypeMemoRev Then
            outstr = outstr & "センサ     ﾒﾓ逆 記録" & Space(2)
        Else
            Return False
        End If
        ' 1列目
        valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, type, "Kiroku")
        ' The first line holds the record and playback numbers, three wide each, then 'hold' when
        ' Hoji is 1 and 'clear' otherwise. A non-numeric Hoji fails the step.
        outstr = outstr & clsCommFunc.SetDecDig2(valstr, 3, 0) & Space(1)
        valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, type, "Saisei")
        outstr = outstr & "再生" & clsCommFunc.SetDecDig2(valstr, 3, 0)
        Try
            valstr = CInt(g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, type, "Hoji"))
        Catch ex As Exception
            Return False
        End Try
        If valstr = 1 Then
            outstr = outstr & "保持"
        Else
            outstr = outstr & "ｸﾘｱ"
        End If
        PrintJobFile(outstr)

        ' 2列目
        outstr = Space(16)
        ' The second line, at column 17, holds the magnification and the skip value.
        valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, type, "Bairitsu")
        outstr = outstr & "倍率" & clsCommFunc.SetDecDig2(valstr, 4, 2) & Space(2)
        valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, type, "Skip")
        outstr = outstr & "ｽｷｯﾌﾟ" & clsCommFunc.SetDecDig2(valstr, 8, 2)
        PrintJobFile(outstr)

        Return True

    End Function


    ' ウィーブコマンドの作成
    Private Function CreateWeave(ByVal JobIndex As Integer, ByVal StepCnt As Integer) As Boolean
        Dim outstr As String
        Dim valstr As String
        Dim bRes As Boolean
        Dim typNameStr As String

        valstr = ""
        outstr = ""
        bRes = False
        typNameStr = g_XmlIO.GetInstTypeName(JobIndex, StepCnt)

        ' Dispatches by type name to the three-argument overloads. An unknown type returns False.
        Select Case typNameStr
            Case g_ITbl.mc_TypeSinge
                bRes = WeaveSin(JobIndex, StepCnt, typNameStr)
            Case g_ITbl.mc_TypeOther
                bRes = WeaveOther(JobIndex, StepCnt, typNameStr)
            Case g_ITbl.mc_TypeGap
                bRes = WeaveGap(JobIndex, StepCnt, typNameStr)
        End Select

        Return bRes

    End Function


    Private Function WeaveSin(ByVal JobIndex As Integer, ByVal StepCnt As Integer, ByVal type As String) As Boolean
        Dim strCalc As String
        Dim outstr As String
        Dim valstr As String
        outstr = GetLineNoString()
        outstr = outstr & "ウィーブ   ｻｲﾝ" & Space(2)
        ' Sine weave: incline and rotation on the first line, then amplitude, frequency and curve
        ' (urto) on the second.
        valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, type, "inc")
        strCalc = clsCommFunc.SetDecDig2(valstr, 5, 1)
        outstr = outstr & "傾き" & strCalc & Space(1)
        valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, type, "rot")
        strCalc = clsCommFunc.SetDecDig2(valstr, 5, 1)
        outstr = outstr & "回転" & strCalc
        PrintJobFile(outstr)

        outstr = Space(9) & "連動 振幅"
        valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, type, "amp")
        strCalc = clsCommFunc.SetDecDig2(valstr, 5, 1)
        outstr = outstr & strCalc
        valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, type, "freq")
        strCalc = clsCommFunc.SetDecDig2(valstr, 5, 1)
        outstr = outstr & strCalc & "Hz" & Space(1)
        valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, type, "urto")
        strCalc = clsCommFunc.SetDecDig2(valstr, 4, 2)
        outstr = outstr & "ｶｰﾌﾞ" & strCalc
        PrintJobFile(outstr)

        Return True

    End Function


    Private Function WeaveOther(ByVal JobIndex As Integer, ByVal StepCnt As Integer, ByVal type As String) As Boolean
        Dim strCalc As String
        Dim outstr As String
        Dim valstr As String
        outstr = GetLineNoString()
        outstr = outstr & "ウィーブ   特殊 "
        ' Three lines: incline and rotation, then amplitude and frequency, then the three pause
        ' timers formatted by SetDecDig with width 4 and 2 decimals.
        valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, type, "inc")
        strCalc = clsCommFunc.SetDecDig2(valstr, 5, 1)
        outstr = outstr & "傾き" & strCalc & Space(1)
        valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, type, "rot")
        strCalc = clsCommFunc.SetDecDig2(valstr, 5, 1)
        outstr = outstr & "回転" & strCalc
        PrintJobFile(outstr)

        outstr = Space(9) & "連動 波形ﾉｺｷﾞﾘ 振幅"
        valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, type, "amp")
        strCalc = clsCommFunc.SetDecDig2(valstr, 5, 1)
        outstr = outstr & strCalc
        valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, type, "freq")
        strCalc = clsCommFunc.SetDecDig2(valstr, 5, 1)
        outstr = outstr & strCalc & "Hz" & Space(1)
        PrintJobFile(outstr)

        outstr = Space(16)
        valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, type, "pause1")
        strCalc = clsCommFunc.SetDecDig(valstr, 4, 2)
        outstr = outstr & "ﾀｲﾏ1:" & strCalc
        valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, type, "pause2")
        strCalc = clsCommFunc.SetDecDig(valstr, 4, 2)
        outstr = outstr & "2:" & strCalc
        valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, type, "pause3")
        strCalc = clsCommFunc.SetDecDig(valstr, 4, 2)
        outstr = outstr & "3:" & strCalc
        PrintJobFile(outstr)

        Return True

    End Function


    Private Function WeaveGap(ByVal JobIndex As Integer, ByVal StepCnt As Integer, ByVal type As String) As Boolean
        Dim strCalc As String
        Dim outstr As String
        Dim valstr As String
        outstr = GetLineNoString()
        outstr = outstr & "ウィーブ   開先補正" & Space(2)
        ' Distance D on the first line, then the base, start and end widths, each three wide.
        valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, type, "D")
        strCalc = clsCommFunc.SetDecDig(valstr, 9, 2)
        outstr = outstr & "距離" & strCalc & Space(1)
        PrintJobFile(outstr)

        outstr = Space(16)
        valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, type, "BaseGap")
        strCalc = clsCommFunc.SetDecDig2(valstr, 3, 0)
        outstr = outstr & "基準幅" & strCalc & Space(1)
        valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, type, "StartGap")
        strCalc = clsCommFunc.SetDecDig2(valstr, 3, 0)
        outstr = outstr & "幅測定" & strCalc
        valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, type, "EndGap")
        strCalc = clsCommFunc.SetDecDig2(valstr, 3, 0)
        outstr = outstr & "→" & strCalc
        PrintJobFile(outstr)

        Return True

    End Function

    ' 溶接終了コマンドの作成
    Private Function CreateWeldEnd(ByVal JobIndex As Integer, ByVal StepCnt As Integer) As Boolean
        Dim strCalc As String
        Dim outstr As String
        Dim valstr As String

        valstr = ""
        outstr = GetLineNoString()
        outstr = outstr + "溶接終了" & Space(7)
        ' Current, voltage and time come from instruction attributes. The second line, at column
        ' 25, adds the SensSft value after the clear label, then the power source.
        valstr = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "A")
        strCalc = clsCommFunc.SetDecDig2(valstr, 3, 0)
        outstr = outstr + strCalc & "A" & Space(1)
        valstr = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "V")
        strCalc = clsCommFunc.SetDecDig2(valstr, 5, 1)
        outstr = outstr + strCalc & "V" & Space(1)
        valstr = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "T")
        strCalc = clsCommFunc.SetDecDig2(valstr, 5, 1)
        outstr = outstr + strCalc & " 秒"
        PrintJobFile(outstr)

        outstr = Space(24)
        outstr = outstr + "補正ｸﾘｱ"
        valstr = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "SensSft")
        strCalc = clsCommFunc.SetDecDig2(valstr, 2, 0)
        outstr = outstr + strCalc & Space(1)
        valstr = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "WS")
        strCalc = clsCommFunc.SetDecDig2(valstr, 2, 0)
        outstr = outstr + "電源" & strCalc
        PrintJobFile(outstr)

        Return True

    End Function


    '------------------------------------------------------------------------------------------
    '   　インストラクションNo.02　ＥＸ円弧２/３の変換
    '   前提条件：ジョブのファイルがオープンされていなくてはならない
    '   返値：成功/失敗
    '------------------------------------------------------------------------------------------
    Private Function CreateExArc(ByVal JobIndex As Integer, ByVal StepCnt As Integer) As Boolean
        Dim typnam As String
        Dim outstr As String
        Dim typId As Integer
        Dim valstr As String
        Dim spval As Integer
        Dim strCalc As String

        typnam = g_XmlIO.GetInstTypeName(JobIndex, StepCnt)
        'レジスタ指定の場合の命令
        If typnam = g_ITbl.m_EXCMOVE.mc_TypeNameAReg Then
            ' The register form goes to CrtMovAreg, which writes its own numbered line.
            CrtMovAreg(JobIndex, StepCnt)
            Return True
        End If

        'Aレジスタ以外の場合
        outstr = GetLineNoString()
        strCalc = ""
        valstr = ""

        typId = g_XmlIO.GetInstID(JobIndex, StepCnt)
        Select Case typId
            Case g_ITbl.EX_ARC2
                strCalc = "ＥＸ円弧２"
            Case g_ITbl.EX_ARC3
                strCalc = "ＥＸ円弧３"
        End Select

        ' 位置指定？
        If typnam = g_ITbl.m_EXCMOVE.mc_TypeNamePos Then
            ' 'Pos' writes the position keyword. 'PosGet' writes the register-get keyword and
            ' RegNo three wide. Any other type fails after the line number is drawn.
            outstr = outstr & strCalc & Space(3)
            outstr = outstr & "位置" & Space(6)
        ElseIf typnam = g_ITbl.m_EXCMOVE.mc_TypeNamePosGet Then 'レジスタ記録値？
            ' PosGetならPosGetと速度，パス
            outstr = outstr & strCalc & Space(1)
            outstr = outstr & "位置ｹﾞｯﾄ"
            valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, g_ITbl.m_EXCMOVE.mc_TypeNamePosGet, "RegNo")
            strCalc = clsCommFunc.SetDecDig(valstr, 3, 0)
            outstr = outstr + strCalc
        Else
            Return False
        End If

        ' Two-point arcs show the speed and three-point arcs the pass, each padded so that the SP
        ' field follows.
        Select Case typId
            Case g_ITbl.EX_ARC2
                valstr = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "Speed")
                strCalc = clsCommFunc.SetDecDig2(valstr, 3, 0)
                outstr = outstr + "速度" & strCalc & Space(35)
            Case g_ITbl.EX_ARC3
                valstr = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, "Pass")
                strCalc = clsCommFunc.SetDecDig2(valstr, 1, 0)
                outstr = outstr & Space(8) & "ﾊﾟｽ" & strCalc & Space(30)
        End Select

        ' SP is read from the type attribute named by mc_PosName(0), converted with Str2Int and
        ' written in four-digit binary.
        valstr = g_XmlIO.GetTypeAttribute(JobIndex, StepCnt, typnam, g_ITbl.mc_PosName(0))
        spval = clsCommFunc.Str2Int(valstr)
        strCalc = System.Convert.ToString(spval, 2).PadLeft(4, "0"c)

        outstr = outstr + "SP " & strCalc
        ' The mode 1 position block, with external axes, follows, and its result is returned.
        PrintJobFile(outstr)

        ' 位置データの格納
        Return OutputPosition(JobIndex, StepCnt, 1)

    End Function

End Class
