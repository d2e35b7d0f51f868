' Converts robot job files into XML: JobFile finds job folders below the input folder, creates a
' timestamped output folder and passes each job file to RbtRead. RbtRead turns the 256-byte header
' into job attributes through MgrProc. CmdProc then walks the variable-length instruction records,
' sending ordinary ones straight to the XML builder and collecting those between multi-layer weld
' labels in a clsWeldGrp that is validated and written when the closing label arrives.
' RbtWeldSel_M2 repeats the walk to extract one chosen second-kind section. The helper objects are
' rebuilt for each file, and m_Step and m_file feed every error message.
Option Explicit On
Imports System.IO


Public Class clsRbtFile

    '==================================
    'Constant
    '==================================
    Public Const READ_LENG As Integer = 256 'ジョブの一部ﾃﾞｰﾀﾞ読込サイズ

    ''' <summary>
    ''' Compared against byte 2 of each record; when it matches, the record walk stops and the rest
    ''' of the file is not read.
    ''' </summary>
    Public Const JOB_END As Integer = &H39 '命令終了コード

    Private Const XML_FILE As String = "job" 'Xmlファイル
    Private Const XML_EXT As String = ".xml" '拡張子

    ''' <summary>
    ''' Wildcard patterns for the directory searches: only folders matching BD* at any depth below
    ''' the input folder, and files matching j*.rbt directly inside them, are considered.
    ''' </summary>
    Private Const RBT_FILE As String = "j*.rbt"  'Myベストのジョブファイル名
    Private Const RBT_FOLDER As String = "BD*" 'Myベストのジョブフォルダ名

    ''' <summary>
    ''' Inclusive upper bound for the two hex digits ChkJobFolder reads from a folder name.
    ''' </summary>
    Private Const RBT_JNO As Integer = 39 'Myベストのジョブ番号

    ''' <summary>
    ''' Indexes into the weld group string array that ChkLayer reads through GetWeldVal: the layer
    ''' count at 41 and the register count at 49.
    ''' </summary>
    Private Const LAYER_POS As Integer = 41 '生産支援の盛り層数変数位置
    Private Const REG_POS As Integer = 49 '生産支援のレジスタ変数位置

    '==================================
    'private valiable
    '==================================
    Private m_robotData As clsRbtData 'Myベスト用変換ｸﾗｽ
    ''' <summary>
    ''' Created per file only in RbtRead; RbtWeldSel_M2 leaves it unset, and CmdWeldSel_M2 never
    ''' uses it.
    ''' </summary>
    Private m_xml As clsRbtXml 'Xml関連ｸﾗｽ
    Private m_mWeld As clsWeldGrp '多層盛り用処理クラス
    ''' <summary>
    ''' Set by JobFile before any file is read; RbtRead combines it with the job number to name each
    ''' XML.
    ''' </summary>
    Private m_outFolder As String 'Xml出力フォルダ名
    ''' <summary>
    ''' Count of non-end records handled in the current file; JobFile resets it per file, and
    ''' ShowMsg shows it so that errors point at the failing step.
    ''' </summary>
    Private m_Step As Integer = 0 'ステップ番号
    ''' <summary>
    ''' Path of the file being converted, appended to every ShowMsg message.
    ''' </summary>
    Private m_file As String 'ファイル名

    '----------------------------------------------------------------------
    '   Message&Title
    '----------------------------------------------------------------------

    Private m_errJob() As String = {"ジョブファイルが存在しません。", "Warning"}
    ''' <summary>
    ''' Each pair holds the message text at index 0, which the constructor replaces, and a title at
    ''' index 1; ShowMsg picks the warning icon only when the title is exactly Warning.
    ''' </summary>
    Private m_errFolder() As String = {"フォルダ作成で異常が発生しました。", "Error"}
    Private m_errFile() As String = {"ジョブファイル操作で異常が発生しました。", "Error"}
    Private m_errTeach() As String = {"未教示の命令が有ります。", "Error"}
    Private m_errCmd() As String = {"処理対象外の命令・タイプが含まれています。", "Error"}
    Private m_errLabel() As String = {"多層盛り溶接のラベル内容が異常です。", "Error"}
    Private m_errMove() As String = {"多層盛り溶接の動作タイプが処理対象外です。", "Error"}
    Private m_errPass() As String = {"多層盛り溶接の層並びが異常です。", "Error"}
    Private m_errPassCnt() As String = {"多層盛り溶接の層数が異常です。", "Error"}
    Private m_errReg() As String = {"多層盛り溶接のレジスタ並びが異常です。", "Error"}
    Private m_errRegCnt() As String = {"多層盛り溶接のレジスタ数が異常です。", "Error"}
    Private m_errMult() As String = {"多層盛りの構成が異常です。", "Error"}
    Private m_errMultiCmd() As String = {"多層盛りの命令が不足しています。", "Error"}
    Private m_errWeldInf() As String = {"多層盛りの情報が不足しています。", "Error"}
    Private m_errKomMics() As String = {"KOM-MICSパラメータ異常です。", "Error"}
    Private m_errTeachPoint() As String = {"教示点数が異常です。", "Error"}

    ''----------------------------------------------------------------------
    ''   Constructor [clsRbtFile]
    ''----------------------------------------------------------------------
    Public Sub New()
        ' Only index 0 of each pair is localized from the resources, and the titles stay fixed
        ' because the message boxes depend on them. ResourceManager.GetString returns Nothing for
        ' a missing key.
        m_errJob(0) = My.Resources.ResourceManager.GetString("CA_RbtFile_01")
        m_errFolder(0) = My.Resources.ResourceManager.GetString("CA_RbtFile_02")
        m_errFile(0) = My.Resources.ResourceManager.GetString("CA_RbtFile_03")
        m_errTeach(0) = My.Resources.ResourceManager.GetString("CA_RbtFile_04")
        m_errCmd(0) = My.Resources.ResourceManager.GetString("CA_RbtFile_05")
        m_errLabel(0) = My.Resources.ResourceManager.GetString("CA_RbtFile_06")
        m_errMove(0) = My.Resources.ResourceManager.GetString("CA_RbtFile_07")
        m_errPass(0) = My.Resources.ResourceManager.GetString("CA_RbtFile_08")
        m_errPassCnt(0) = My.Resources.ResourceManager.GetString("CA_RbtFile_09")
        m_errReg(0) = My.Resources.ResourceManager.GetString("CA_RbtFile_10")
        m_errRegCnt(0) = My.Resources.ResourceManager.GetString("CA_RbtFile_11")
        m_errMult(0) = My.Resources.ResourceManager.GetString("CA_RbtFile_12")
        m_errMultiCmd(0) = My.Resources.ResourceManager.GetString("CA_RbtFile_13")
        m_errWeldInf(0) = My.Resources.ResourceManager.GetString("CA_RbtFile_14")
        m_errKomMics(0) = My.Resources.ResourceManager.GetString("CA_RbtFile_15")
        m_errTeachPoint(0) = My.Resources.ResourceManager.GetString("CA_RbtFile_16")

    End Sub
    ''----------------------------------------------------------------------
    ''   Method  [Copy&Encode]
    ''----------------------------------------------------------------------
    Public Function JobFile(inFolder As String, outFolder As String) As Boolean
        ' Returns False only when no BD* folder exists or the output folder cannot be created;
        ' RbtRead reports per-file failures itself, and they do not change this result.
        Dim rtn As Boolean = True
        Dim fldCnt As Integer
        ' AllDirectories finds matching folders at any depth; ChkJobFolder checks each name later.
        Dim folder() As String = Directory.GetDirectories(inFolder, RBT_FOLDER, SearchOption.AllDirectories)

        fldCnt = folder.GetLength(0)
        If fldCnt = 0 Then
            MessageBox.Show(m_errJob(0), m_errJob(1), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            JobFile = False
            Exit Function
        End If

        ' Set output folder
        Dim currtime As String = DateTime.Now.ToString("yyyyMMddHHmmss")
        ' A 14-digit local timestamp subfolder keeps each run's output apart; runs started within
        ' the same second would share one folder.
        m_outFolder = outFolder & "\" & currtime

        ' Create output foulder
        Try
            ' CreateDirectory does not fail when the folder already exists.
            Directory.CreateDirectory(m_outFolder)
        Catch ex As Exception
            MessageBox.Show(m_errFolder(0) & vbCrLf & m_outFolder, m_errFolder(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
            JobFile = False
            Exit Function
        End Try

        Dim cnt As Integer = 0

        For i As Integer = 0 To fldCnt - 1
            ' Folders whose names fail the hex job-number check are skipped without a message.
            rtn = ChkJobFolder(folder(i)) ' 有効なフォルダか確認
            If rtn = False Then Continue For

            Dim file() As String = Directory.GetFiles(folder(i), RBT_FILE, SearchOption.TopDirectoryOnly)
            Dim fileCnt As Integer = file.GetLength(0)
            If fileCnt = 0 Then Continue For

            For k As Integer = 0 To fileCnt - 1
                ' Step count and current file are reset before each file, so error messages name
                ' the right file and step.
                m_Step = 0
                m_file = file(k)
                ' cnt counts files attempted, not files converted, so the warning below appears
                ' only when no j*.rbt file was found in any accepted folder.
                cnt = cnt + 1
                rtn = RbtRead(file(k))
                If rtn = False Then Continue For
            Next
        Next

        If cnt = 0 Then MessageBox.Show(m_errJob(0), m_errJob(1), MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Dim tmpFile() As String

        ' 出力フォルダにXMLファイルが存在するか？
        tmpFile = Directory.GetFiles(m_outFolder, "*.xml", SearchOption.TopDirectoryOnly)
        If tmpFile.GetLength(0) = 0 Then
            Try
                Directory.Delete(m_outFolder, True)
            Catch ex As Exception

            End Try
        End If

        ' Reached even when every file failed; the caller learns of per-file problems only through
        ' the message boxes.
        JobFile = True

    End Function
    ''----------------------------------------------------------------------
    '''   Method  [Read Myベスト用データ]
    ''----------------------------------------------------------------------
    Public Function RbtWeldSel_M2(file As String, Weld2No As Integer, ByRef grpData() As String, ByRef pathData As List(Of String())) As Boolean
        ' Parses one job file for the Weld2No-th second-kind multi-layer section, counting from 1.
        ' On success it copies that section's group constants into grpData and one string array
        ' per weld list entry into pathData. pathData must already be a list, because entries are
        ' added to it.
        Dim rtn As Boolean = True
        'Myベストファイル読込処理
        Try
            m_robotData = New clsRbtData
            m_mWeld = New clsWeldGrp
        Catch ex As Exception
            MessageBox.Show(ex.Message(), "AppError", MessageBoxButtons.OK, MessageBoxIcon.Error)
            RbtWeldSel_M2 = False
            Exit Function
        End Try
        ' The header is read only to skip it; unlike RbtRead, this method does not call MgrProc.
        Dim buf() As Byte = New Byte(READ_LENG - 1) {}
        Dim fs As New System.IO.FileStream(file, IO.FileMode.Open, IO.FileAccess.Read)
        Try
            fs.Read(buf, 0, READ_LENG) 'ヘッダを読み込む

            'データ部の解析
            rtn = CmdWeldSel_M2(fs, Weld2No)
        Catch ex As Exception
            MessageBox.Show(m_errFile(0) & vbCrLf & file, m_errFile(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
            rtn = False
        Finally
            fs.Close()
        End Try

        If rtn = True Then
            'パスデータ作成
            ReDim grpData(g_DbList.mc_tblcont_M2)
            For k As Integer = 0 To g_DbList.mc_tblcont_M2
                grpData(k) = m_mWeld.GetWeldGrp.GetValue(k)
            Next

            ' Each weld list entry is copied element by element into a new array of TBLCNT_M2 + 1
            ' strings before it is added to pathData.
            Dim grpNum As Integer = m_mWeld.GetWeldList.Count - 1
            For k As Integer = 0 To grpNum
                Dim pathItem() As String
                ReDim pathItem(g_StdPrm.TBLCNT_M2)
                For i As Integer = 0 To g_StdPrm.TBLCNT_M2
                    pathItem(i) = m_mWeld.GetWeldList(k).GetValue(i)
                Next
                pathData.Add(pathItem)
            Next
        End If

        'カレントクラスのクリア
        m_robotData = Nothing
        m_mWeld = Nothing
        RbtWeldSel_M2 = rtn
    End Function

    '''   Method  [Read Myベスト用データ]
    ''----------------------------------------------------------------------
    Private Function RbtRead(file As String) As Boolean
        ' Converts one file: MgrProc turns the header into job attributes, CmdProc handles the
        ' records, and the XML is written only if every record passed. Every exit path clears the
        ' three per-file helpers.
        Dim rtn As Boolean = True

        'Myベストファイル読込処理
        Try
            m_robotData = New clsRbtData
            m_mWeld = New clsWeldGrp
            m_xml = New clsRbtXml
        Catch ex As Exception
            MessageBox.Show(ex.Message(), "AppError", MessageBoxButtons.OK, MessageBoxIcon.Error)
            RbtRead = False
            Exit Function
        End Try


        Dim buf() As Byte = New Byte(READ_LENG - 1) {}

        Dim fs As System.IO.FileStream
        Try
            ' Opening is guarded on its own, so an unreadable file is reported and skipped before
            ' any stream exists to close.
            fs = New System.IO.FileStream(file, IO.FileMode.Open, IO.FileAccess.Read)
        Catch ex As Exception
            MessageBox.Show(m_errFile(0) & vbCrLf & file, m_errFile(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
            m_robotData = Nothing
            m_mWeld = Nothing
            m_xml = Nothing
            RbtRead = False
            Exit Function
        End Try
        Try
            ' The first 256 bytes are the header; CmdProc continues reading from the stream
            ' position after them.
            fs.Read(buf, 0, READ_LENG) 'ヘッダを読み込む
            MgrProc(buf) 'マネジメントデータ設定
            rtn = CmdProc(fs) 'データ部の解析
        Catch ex As Exception
            MessageBox.Show(m_errFile(0) & vbCrLf & file, m_errFile(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
            rtn = False
        Finally
            fs.Close()
        End Try

        If rtn = True Then
            ' xmlファイル作成
            Dim fileName As String = XML_FILE & clsRbtData.GetJobNo.ToString("00000") & XML_EXT
            Dim xmlPath As String = Path.Combine(m_outFolder, fileName)
            Try
                m_xml.SaveXml(xmlPath)
            Catch ex As Exception
                MessageBox.Show(ex.Message(), "AppError", MessageBoxButtons.OK, MessageBoxIcon.Error)
                rtn = False
            End Try
        End If

        'カレントクラスのクリア
        m_robotData = Nothing
        m_mWeld = Nothing
        m_xml = Nothing
        RbtRead = rtn
    End Function
    ''----------------------------------------------------------------------
    '''   Method  [マネジメントデータの解析]
    ''----------------------------------------------------------------------
    Private Sub MgrProc(data As Byte())
        'ヘッダーのデータをセット
        m_robotData.SetHeader(data)

        'xmlファイル作成用に出力
        Dim jobAttr(9) As String
        ' SetHeader runs first and the attributes are then read from the shared clsRbtData
        ' getters; the ten entries go to SetJobAtt by position, with entries 5 and 6 fixed at
        ' 00:00.
        jobAttr(0) = clsRbtData.GetJobName
        jobAttr(1) = clsRbtData.GetJobNo.ToString
        jobAttr(2) = clsRbtData.GetSagyoNo.ToString
        jobAttr(3) = clsRbtData.GetToolNo.ToString
        jobAttr(4) = clsRbtData.GetKansho.ToString
        jobAttr(5) = "00:00"
        jobAttr(6) = "00:00"
        jobAttr(7) = clsRbtData.CreateUpDate()
        jobAttr(8) = clsRbtData.CreateAxis(clsRbtData.GetAxis)
        jobAttr(9) = clsRbtData.GetRobotType.ToString
        m_xml.SetJobAtt(jobAttr)
    End Sub
    ''----------------------------------------------------------------------
    '''   Method  [コマンドの解析]
    ''----------------------------------------------------------------------
    Private Function CmdProc(fs As System.IO.FileStream) As Boolean
        ' Walks the records after the header, counting steps, checking each record and routing it.
        ' At the first failing record it shows a message with that step and returns False. Each
        ' record is a 5-byte head followed by data bytes: byte 1 is the whole record length, byte
        ' 2 the instruction code and byte 3 its type.
        Dim buf() As Byte = New Byte(READ_LENG - 1) {}
        Dim cmd() As Byte = New Byte(READ_LENG - 1) {}
        Dim fptr As Integer
        Dim rtn As Boolean
        Dim funcId As Integer
        Dim weldFlg As Boolean
        Dim funcFlg As Boolean
        Dim bufLen As Integer

        fptr = 0
        ' Records are read through a 256-byte window: fptr is the position inside it and bufLen
        ' the number of bytes actually filled, so a short final read is honoured.
        bufLen = fs.Read(buf, 0, READ_LENG)

        Do
            clsRbtData.SetData(cmd, 0) ' 命令バッファクリア

            'ヘッダ読込
            For k As Integer = 0 To 4
                'バッファ読込
                If fptr >= bufLen Then
                    bufLen = fs.Read(buf, 0, READ_LENG)
                    If bufLen = 0 Then Throw New EndOfStreamException()
                    fptr = 0
                End If
                cmd(k) = buf(fptr)
                fptr = fptr + 1
            Next k

            ' A length of 5 or less reads no data bytes, and the rest of cmd stays zero from the
            ' clear above.
            Dim itemMax As Integer = cmd(1) '命令サイズ
            Dim dataCnt As Integer
            Dim values() As String
            'データ部取得
            For k As Integer = 5 To itemMax - 1
                'バッファ読込
                If fptr >= bufLen Then
                    bufLen = fs.Read(buf, 0, READ_LENG)
                    If bufLen = 0 Then Throw New EndOfStreamException()
                    fptr = 0
                End If
                cmd(k) = buf(fptr)
                fptr = fptr + 1
            Next k

            ' 命令実行終了ならば
            If cmd(2) = JOB_END Then Exit Do

            ' Every record except the end code counts as a step, labels included.
            m_Step += 1 'ステップ数加算

            '多層盛り溶接がない動作命令か
            rtn = clsRbtData.ChkFuncType(cmd(2), cmd(3), funcId)
            weldFlg = clsRbtData.ChkMultWeld(cmd(2), cmd(3))
            ' Inside a multi-layer section an unsupported instruction is tolerated here; outside
            ' one it ends the conversion.
            If rtn = False And funcFlg = False Then
                ShowMsg(m_errCmd(0), m_errCmd(1))
                Return False
            End If

            '   教示済の動作命令か           
            Dim cmdStp As Integer = clsRbtData.GetCntlData(cmd)
            ' A positive control value without bit &H8000 counts as untaught: &H0005 fails, while
            ' &H8005 and zero pass.
            If cmdStp > 0 And (cmdStp And &H8000) = 0 Then
                ShowMsg(m_errTeach(0), m_errTeach(1))
                Return False
            End If

            ' 動作命令のデータ項目数、のデータをセットする。
            dataCnt = clsRbtData.GetDataCnt(funcId)
            ' values is sized from funcId's item count before CreatCmdData fills it; the checks
            ' below index into it by position.
            ReDim values(dataCnt - 1)
            clsRbtData.CreatCmdData(funcId, cmd, values)

            ' KOM-MICSパラメータの検査
            If cmd(2) = g_ITbl.mc_InstKomMics Then
                ' Only the first data item is checked, according to the record's type.
                Dim ret As Boolean = ChkKomMicsPara(cmd(3), values(0))
                If Not ret Then
                    ShowMsg(m_errKomMics(0), m_errKomMics(1))
                    Return ret
                End If
            End If


            ' 動作命令のデータ範囲を検査する
            rtn = ChkData(cmd(2), cmd(3), values)
            If Not rtn Then
                ShowMsg(m_errCmd(0), m_errCmd(1))
                Return False
            End If

            ' ラベル命令ならば
            If cmd(2) = g_ITbl.mc_InstLabel Then

                ' ChkLabel classifies the label text: 1 opens a section, 2 closes it and 0 drops
                ' the label. Any other result falls through, so the label is handled like an
                ' ordinary record.
                Dim rc As Integer = m_mWeld.ChkLabel(values(1)) ' ラベル判定


                ' === 多層盛り中ならエラー検査 ===
                If funcFlg = True Then
                    ' Errors that m_mWeld recorded while judging the label are reported only when
                    ' a section is already open.
                    If ChkError() = False Then Return False
                End If

                Select Case rc
                    Case 1 ' 多層盛り開始？
                        ' A second opening label before a close is a structure error, so sections
                        ' cannot nest.
                        If funcFlg = True Then ' 開始済なら（エラーである。）
                            ShowMsg(m_errMult(0), m_errMult(1))
                            Return False
                        End If

                        funcFlg = True
                        Continue Do ' 開始なら -> do...loop 先頭に戻る。
                    Case 2
                        ' 多層盛り終了？
                        If m_mWeld.GetWeld2 Then
                            If Not xmlOutWeld_M2() Then Return False
                        Else
                            If Not xmlOutWeld() Then Return False 'XMLデータ処理
                        End If
                        funcFlg = False
                        Continue Do ' 終了なら -> do...loop 先頭に戻る。
                    Case 0
                        ' 何もしない
                        Continue Do
                    Case Else
                End Select
            End If

            ' 多層盛り中なら
            If funcFlg = True Then

                ' mWeld.SetTeachData_M2 で使用するバッファへ代入する。
                If weldFlg = True Then
                    ' Records flagged as multi-layer weld instructions also go to SetCmdData, and
                    ' its errors are checked at once. Every record inside a section, flagged or
                    ' not, is kept as teach data.
                    m_mWeld.SetCmdData(cmd(2), values)
                    If ChkError() = False Then Return False
                End If

                m_mWeld.SetTeachData_M2(cmd(2), cmd(3), values)
            Else

                ' １ステップ分の動作命令の項目数分のデータをXmlへ保存する。
                If rtn = False Then
                    ShowMsg(m_errCmd(0), m_errCmd(1))
                    Return False
                Else
                    ' Outside any section, each record's converted values become one command entry
                    ' in the XML.
                    m_xml.SetCmdAtt(cmd(2), cmd(3), values)
                End If
            End If

        Loop

        ' 多層盛りが終了していないのにジョブエンドならば。
        If funcFlg Then
            ' Reaching the end code with a section still open fails the whole file.
            ShowMsg(m_errMult(0), m_errMult(1))
            Return False
        Else
            Return True
        End If

    End Function

    ''----------------------------------------------------------------------
    '''   Method  [ラベル処理のエラー時に使用]
    ''----------------------------------------------------------------------
    Private Function ChkError() As Boolean
        ' Maps the error number left in m_mWeld to its message: -1 to -4 fail, and any other
        ' value, including zero, counts as no error.
        Dim rtn As Integer = m_mWeld.GetErrNo

        Select Case rtn
            Case -1
                ShowMsg(m_errLabel(0), m_errLabel(1))
                Return False
            Case -2
                ShowMsg(m_errReg(0), m_errReg(1))
                Return False
            Case -3
                ShowMsg(m_errPass(0), m_errPass(1))
                Return False
            Case -4
                ShowMsg(m_errMultiCmd(0), m_errMultiCmd(1))
                Return False
        End Select
        Return True
    End Function

    ''----------------------------------------------------------------------
    '''   Method  [MessageBox処理]
    ''----------------------------------------------------------------------
    Private Sub ShowMsg(ByVal msg As String, ByVal title As String)

        ' ステップと共にメッセージを表示
        Dim header As String = "StepNo:" + m_Step.ToString("    0") + vbCrLf
        msg = msg + vbCrLf + m_file

        ' Only the exact title Warning selects the warning icon; every other title is shown as an
        ' error.
        If title = "Warning" Then
            MessageBox.Show(header + msg, title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        MessageBox.Show(header + msg, title, MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub

    ''----------------------------------------------------------------------
    '''   Method  [多層盛り溶接層数の検査をする]
    ''----------------------------------------------------------------------
    Private Function ChkLayer() As Boolean
        ' Cross-checks a closed first-kind section in three ways. The layer count constant must
        ' equal the weld list size, and the register count constant must equal the point list
        ' size. Every table position named in clsWeldGrp.m_SetPos must have its input flag set.
        Dim rtn As Integer
        Dim errTitle As String = ""

        ' 生産支援CMD_MULTのレジスタレイヤ数を取得
        rtn = GetWeldVal(LAYER_POS)

        ' 層数と、溶接リストの数を比較する。
        If rtn <> m_mWeld.GetWeldList.Count Then
            ' GetWeldVal returns -1 for a missing or non-numeric constant, and -1 can never equal
            ' a list count, so such a constant always fails this check.
            ShowMsg(m_errPassCnt(0), m_errPassCnt(1))
            Return False
        End If

        ' 生産支援CMD_MULTのテーブル数を取得
        rtn = GetWeldVal(REG_POS)

        ' 生産支援の定数変数と、動作命令の入力データを比較する。
        If rtn <> m_mWeld.GetPointList.Count Then
            ShowMsg(m_errRegCnt(0), m_errRegCnt(1))
            Return False
        End If

        ' 生産支援CMD_MULTのフラグをチェックする
        Dim flag() As Boolean = m_mWeld.GetWeldGrpFlg

        ' レジスタと、入力データを比較する。
        For i As Integer = 0 To clsWeldGrp.m_SetPos.GetLength(0) - 1

            ' 生産支援の定数変数が-1ならば。
            If clsWeldGrp.m_SetPos(i) = -1 Then Continue For

            ' モードテーブル番号と、入力データフラグ比較を行う。
            If flag(clsWeldGrp.m_SetPos(i)) = False Then
                ShowMsg(m_errWeldInf(0), m_errWeldInf(1))
                Return False
            End If
        Next

        Return True
    End Function

    ''----------------------------------------------------------------------
    '''   Method  [溶接定数の取得]
    ''----------------------------------------------------------------------
    Private Function GetWeldVal(ByVal index As Integer) As Integer
        ' Returns the integer at index in the weld group strings, or -1 when the index is past the
        ' end or the text does not parse; for example, "3" gives 3 and "3a" gives -1.
        Dim cnt As Integer = m_mWeld.GetWeldGrp.GetLength(0)
        Dim rtn As Integer = -1

        ' 溶接定数の数を超えていないか？
        If Not index < cnt Then Return rtn

        ' 溶接定数を変換する。変換できたか？
        Dim val As String = m_mWeld.GetWeldGrp(index)
        If Integer.TryParse(val, rtn) = False Then Return -1

        Return rtn

    End Function


    ''----------------------------------------------------------------------
    '''   Method  [job????Folderかを確認]
    ''----------------------------------------------------------------------
    Private Function ChkJobFolder(ByVal folder As String) As Boolean
        ' Accepts a folder when its last path segment has at least four characters and its third
        ' and fourth characters read as hex no greater than RBT_JNO: BD1F gives 31 and passes,
        ' BD28 gives 40 and fails, and BDXY does not parse and fails.
        Dim sp() As String = folder.Split("\")
        Dim cnt As Integer = sp.GetLength(0)

        If cnt = 0 Then Return False

        If sp(cnt - 1).Length < 4 Then Return False
        Dim jobNoHex As String = sp(cnt - 1).Substring(2, 2)

        Dim val As Integer
        Try
            val = Convert.ToInt32(jobNoHex, 16)
        Catch ex As Exception
            Return False
        End Try

        If val > RBT_JNO Then Return False

        Return True
    End Function

    ''----------------------------------------------------------------------
    '''   Method  [KomMicsパラメータの範囲を検査する]
    ''----------------------------------------------------------------------
    Public Function ChkKomMicsPara(typeNo As Integer, para As String) As Boolean

        ' Checks the first data item of a KomMics record by its type. Two types skip checking. The
        ' code type needs text that passes ChkTextLength with 20 and, with hyphens removed, has
        ' exactly 10 or 12 characters that pass ChkAlphaNum. The function type must equal one of
        ' two fixed parameters, and any other type fails.
        Dim rtn As Boolean = False

        '場所理由終了の場合範囲検査をしない。
        If typeNo = g_ITbl.m_KomMics.mc_TypeIdxOther Or _
            typeNo = g_ITbl.m_KomMics.mc_TypeIdxEnd Then Return True

        If typeNo = g_ITbl.m_KomMics.mc_TypeIdxCode Then
            ' コメントコード番号
            rtn = clsCommFunc.ChkTextLength(para, 20)
            If rtn = False Then Return rtn

            Dim p As String = para
            p = p.Replace("-", "")
            ' Hyphens do not count: AB-123-4567 shrinks to nine characters and fails, while
            ' ABCD-123456 gives ten and goes on to the alphanumeric check.
            If p.Length <> 10 And p.Length <> 12 Then Return False

            rtn = clsCommFunc.ChkAlphaNum(p)
        End If

        If typeNo = g_ITbl.m_KomMics.mc_TypeIdxFunc Then
            ' コメントコード機能
            If para = g_ITbl.m_KomMics.mc_ParamWCut Or _
                para = g_ITbl.m_KomMics.mc_ParamCl Then
                rtn = True
            End If
        End If

        Return rtn
    End Function

    ''----------------------------------------------------------------------
    '''   Method [多層盛り溶接情報をxmlファイルに出力する]
    ''----------------------------------------------------------------------
    Private Function xmlOutWeld() As Boolean

        '動作タイプの検査をする。
        If Not m_mWeld.ChkMoveType Then
            ShowMsg(m_errMove(0), m_errMove(1))
            Return False
        End If

        ' 多層盛り溶接情報をxmlファイルに出力する。
        Dim grp() As String = m_mWeld.GetWeldGrp
        Dim pntLst = m_mWeld.GetPointList
        Dim weldLst = m_mWeld.GetWeldList

        '層数の検査をする
        If Not ChkLayer() Then Return False

        m_xml.SetWeldGroup(grp, pntLst, weldLst)

        Return True
    End Function

    ''----------------------------------------------------------------------
    '''   Method [多層盛り溶接情報をxmlファイルに出力する 2個目]
    ''----------------------------------------------------------------------
    Private Function xmlOutWeld_M2() As Boolean
        ' 多層盛り溶接情報をxmlファイルに出力する 2個目

        If Not ChkLayer_M2() Then Return False
        ' A second-kind section is validated by ChkLayer_M2 alone and written together with the
        ' collected teach data.
        Dim grp() As String = m_mWeld.GetWeldGrp
        Dim weldLst As List(Of String()) = m_mWeld.GetWeldList
        Dim tchData As List(Of clsWeldGrp.TEACH_DATA) = m_mWeld.GetTeachData

        m_xml.SetWeldGrp_M2(grp, weldLst, tchData)
        Return True

    End Function

    ''----------------------------------------------------------------------
    '''   Method [多層盛り溶接層数の検査をする]
    ''----------------------------------------------------------------------
    Private Function ChkLayer_M2() As Boolean
        ' Validates a closed second-kind section. The pass count constant must match the weld list
        ' size, and the point count constant must match the teach data size. Every flag from 0 to
        ' mc_tblcont_M2 must be set, so the flag array must hold at least mc_tblcont_M2 + 1
        ' entries.
        Dim rtn As Integer
        Dim errTitle As String = ""

        ' 生産支援CMD_MULTのレジスタレイヤ数を取得
        rtn = GetWeldVal(g_DbList.USER_PASSCONT_M2.idx)

        ' 生産支援の定数変数と、動作命令の入力データを比較する。
        If rtn <> m_mWeld.GetWeldList.Count Then
            ShowMsg(m_errPassCnt(0), m_errPassCnt(1))
            Return False
        End If

        ' A point count that is missing or non-numeric yields -1 and therefore always fails.
        rtn = GetWeldVal(g_DbList.PAT_TENSUU.idx)
        If rtn <> m_mWeld.GetTeachData.Count Then
            ShowMsg(m_errTeachPoint(0), m_errTeachPoint(1))
            Return False
        End If


        ' 生産支援CMD_MULTのフラグをチェックする
        Dim flag() As Boolean = m_mWeld.GetWeldGrpFlg

        ' テーブル番号ごとに入力データフラグを検査する。
        For i As Integer = 0 To g_DbList.mc_tblcont_M2

            If flag(i) = False Then
                ShowMsg(m_errWeldInf(0), m_errWeldInf(1))
                Return False
            End If
        Next
        ChkLayer_M2 = True
    End Function

    ''----------------------------------------------------------------------
    '''   Method  [Read Myベスト用データ] 2カ所目溶接
    ''----------------------------------------------------------------------
    Private Function CmdWeldSel_M2(fs As System.IO.FileStream, Weld2No As Integer) As Boolean
        ' Follows the same record walk as CmdProc but only collects data: unsupported instructions
        ' and records outside second-kind sections are skipped, and nothing goes to XML. weld2
        ' counts opened sections from 1 and the walk stops at the close of section Weld2No. For
        ' Weld2No = 2, the first section opens and closes, then the second opens and its close
        ' ends the walk.
        Dim buf() As Byte = New Byte(READ_LENG - 1) {}
        Dim cmd() As Byte = New Byte(READ_LENG - 1) {}
        Dim fptr As Integer
        Dim rtn As Boolean
        Dim funcId As Integer
        Dim weldFlg As Boolean
        Dim funcFlg As Boolean
        Dim itemMax As Integer
        Dim dataCnt As Integer
        Dim values() As String

        Dim weld2 As Integer = 0

        fptr = 0
        fs.Read(buf, 0, READ_LENG)

        Do
            clsRbtData.SetData(cmd, 0) ' 命令バッファクリア

            ' ヘッダ読込
            For k As Integer = 0 To 4
                ' The window is refilled whenever fptr passes its last position, so records that
                ' straddle 256-byte chunks are put back together as in CmdProc.
                If fptr >= READ_LENG Then
                    fs.Read(buf, 0, READ_LENG)
                    fptr = 0
                End If
                cmd(k) = buf(fptr)
                fptr = fptr + 1
            Next k

            ' 命令サイズ
            itemMax = cmd(1)

            'データ部取得
            For k As Integer = 5 To itemMax - 1
                If fptr >= READ_LENG Then
                    fs.Read(buf, 0, READ_LENG)
                    fptr = 0
                End If
                cmd(k) = buf(fptr)
                fptr = fptr + 1
            Next k


            If cmd(2) = JOB_END Then Exit Do    ' 命令実行終了

            m_Step += 1 'ステップ数加算


            '多層盛り溶接がない動作命令か
            rtn = clsRbtData.ChkFuncType(cmd(2), cmd(3), funcId)
            weldFlg = clsRbtData.ChkMultWeld(cmd(2), cmd(3))

            If rtn = False And funcFlg = False Then
                Continue Do
            End If

            dataCnt = clsRbtData.GetDataCnt(funcId)
            ReDim values(dataCnt - 1)
            clsRbtData.CreatCmdData(funcId, cmd, values)

            ' ラベル命令ならば
            If cmd(2) = g_ITbl.mc_InstLabel Then
                ' ChkLabel runs before GetWeld2 is consulted; while GetWeld2 is False the label is
                ' dropped without changing funcFlg or weld2.
                Dim rc As Integer = m_mWeld.ChkLabel(values(1)) ' 多層盛り開始？...

                If m_mWeld.GetWeld2 = False Then Continue Do

                If funcFlg Then
                    If Not ChkError() Then Return False
                End If

                Select Case rc
                    Case 1 ' 多層盛り開始かつ
                        If funcFlg = True Then ' 開始済（エラー）
                            ShowMsg(m_errMult(0), m_errMult(1))
                            Return False
                        End If
                        funcFlg = True
                        ' weld2 is incremented only for opening labels met while GetWeld2 is set.
                        weld2 += 1
                        Continue Do
                    Case 2
                        ' 多層盛り終了で
                        funcFlg = False

                        ' If weld2 never reaches Weld2No, the walk runs on to the end code.
                        If Weld2No = weld2 Then Exit Do '2カ所目終了
                        Continue Do
                    Case 0
                        ' 何もしない
                        Continue Do
                    Case Else
                End Select
            End If

            ' Only records met while GetWeld2 is set reach the collector, and of those only
            ' multi-layer weld instructions are stored.
            If m_mWeld.GetWeld2 = False Then Continue Do    ' 2カ所目でないならCONTINUE

            ' SetCmdDataで使用するバッファへ代入する。
            If weldFlg = True Then
                m_mWeld.SetCmdData(cmd(2), values)
                If Not ChkError() Then Return False
            End If

        Loop

        ' 多層盛りが終了していないのにジョブエンドならば。
        If funcFlg Then
            ShowMsg(m_errMult(0), m_errMult(1))
            Return False
        Else
            Return True
        End If

    End Function

    ''----------------------------------------------------------------------
    '''   Method [動作命令のデータ有効範囲を検査する]
    ''----------------------------------------------------------------------
    Private Function ChkData(ByVal cmd As Integer, ByVal type As Integer, ByVal val() As String) As Boolean
        ' Rejects certain data values for tool shift and weaving records by position; for example,
        ' a weaving type 3 record with item 0 at 0 and item 3 at 1 fails. A CInt failure or a
        ' values array that is too short is caught and also counts as a rejection, and records
        ' that pass go on to ChkCalData.
        Dim rtn As Boolean = True

        Try
            ' ツールシフト命令ならば 
            If cmd = g_ITbl.mc_InstToolShift And type = 1 Then
                Dim num As Integer = CInt(val(0))
                If num = 3 Then Return False
            End If

            ' ウィービング命令ならば
            If cmd = g_ITbl.mc_CmdWeave Then

                ' タイプ1ならば
                If type = 1 Then
                    Dim num As Integer = CInt(val(4))
                    If num <> 0 Then Return False
                End If

                If type = 3 Then ' モード選択
                    Dim num As Integer = CInt(val(0))
                    If num <> 0 Then Return False

                    num = CInt(val(3))
                    If num <> 2 Then Return False
                End If
            End If
        Catch ex As Exception
            rtn = False
        End Try

        If rtn = False Then
            Return False
        End If

        ' 範囲内なら
        Return ChkCalData(cmd, type, val)

    End Function

    Private Function ChkCalData(ByVal cmd As Integer, ByVal type As Integer, ByVal val() As String) As Boolean

        ' Register calculation types 1 and 2 need items 1 and 3 both equal to 1, types 3 and 4
        ' need item 2 equal to 1, and other types pass; counter calculation needs item 2 equal to
        ' 1. A type 1 record with items 1 and 3 at 1 and 0 fails, and conversion errors fail too.
        Dim rtn As Boolean = True
        Dim calData(1) As Integer

        Try
            ' レジスタ演算命令ならば          
            If cmd = g_ITbl.mc_InstRegCal Then
                Select Case type
                    Case 1, 2 ' レジスタ演算 加算・減算
                        calData(0) = CInt(val(1))
                        calData(1) = CInt(val(3))
                        If calData(0) <> 1 Or calData(1) <> 1 Then
                            rtn = False
                        End If
                    Case 3, 4 ' レジスタ演算 乗算・除算
                        calData(0) = CInt(val(2))
                        If calData(0) <> 1 Then
                            rtn = False
                        End If
                End Select
            End If

            ' カウンタ演算命令ならば
            If cmd = g_ITbl.mc_InstCountCal Then
                calData(0) = CInt(val(2))
                If calData(0) <> 1 Then
                    rtn = False
                End If
            End If
        Catch ex As Exception
            rtn = False
        End Try

        Return rtn

    End Function


End Class
