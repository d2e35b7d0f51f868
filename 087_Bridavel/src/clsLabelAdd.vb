''' <summary>
''' Transfers per-weld values into the label lines of job text files. WriteWeldInf appends, for one
''' job step, one line per clsWeldGrp.m_SetPos entry to a Shift-JIS .inf file named after the XML
''' job. LabelAdd later walks the Job*.txt files of a folder. For each one with a matching .inf,
''' ReadWeldInf splits the .inf into per-weld groups, CreateFile copies the job through SetInfo into
''' temp.txt, and the temp file replaces the job while the .inf is deleted. The counter, group list
''' and flag fields are reset per file, and m_SetPos must have the same length when writing and
''' reading.
''' </summary>
Public Class clsLabelAdd
    '*********************************************************************
    'インスペクタンプラグイン
    ' Job情報の内容をラベルに追加するクラス
    '*********************************************************************
    '00-06-06 作成
    '*********************************************************************
    Private Const TEMP_FILE As String = "temp.txt"
    Private Const XML_EXT As String = ".xml"
    Private Const INF_EXT As String = ".inf"
    Private Const JOB_FILE As String = "Job*.txt"
    ''' <summary>
    ''' SetInfo treats a line as a label only when this text appears at index 5 or later.
    ''' </summary>
    Private Const LABEL_TEXT As String = "ラベル     0"
    ''' <summary>
    ''' Width passed to clsCommFunc.SetStrDig for every rewritten label line.
    ''' </summary>
    Private Const LINE_DIG As Integer = 79

    ''' <summary>
    ''' Counts the #SWeld# labels seen so far in the current file; m_WeldCnt - 1 selects the
    ''' matching group in m_ItemList.
    ''' </summary>
    Private m_WeldCnt As Integer                                  '溶接文をカウント
    ''' <summary>
    ''' Holds one array per weld, each with m_SetPos-length lines read in order from the .inf file.
    ''' </summary>
    Private m_ItemList As List(Of String()) = New List(Of String())
    ''' <summary>
    ''' Path of the .inf found for the current job; it is deleted only after that job has been
    ''' replaced successfully.
    ''' </summary>
    Private m_InfFile As String
    Private FILE_ERR As String = My.Resources.ResourceManager.GetString("CA_LabelAdd_01")

    ''' <summary>
    ''' True between a #SWeld2# label and the next #EWeld2# label; labels in that span are copied
    ''' unchanged.
    ''' </summary>
    Private m_Weld_M2 As Boolean                                '溶接コモン

    '*********************************************************************
    'ジョブテキストファイルに追加
    '入力  inFolder:XMLジョブフォルダー
    '戻り　なし
    '*********************************************************************
    Public Function LabelAdd(ByVal inFolder As String) As Boolean
        Dim Files() As String
        Dim Idx As Integer
        Dim Result As Boolean = True
        m_InfFile = ""
        Dim FilePath As String = ""
        Dim FileName As String = ""
        Dim EachFlg As Boolean = True                           '溶接情報ファイルが１ファイルごと

        ' Only the top folder is searched, and only names matching Job*.txt.
        Files = System.IO.Directory.GetFiles(inFolder, JOB_FILE, IO.SearchOption.TopDirectoryOnly)
        For Idx = 0 To Files.GetLength(0) - 1
            FilePath = System.IO.Path.GetDirectoryName(Files(Idx))
            FileName = System.IO.Path.GetFileName(Files(Idx))
            ' The same temp.txt in the job's folder is reused for each file in turn.
            Dim outFile As String = FilePath & "\" & TEMP_FILE

            ' Resetting here keeps weld counts and groups from one job out of the next.
            m_WeldCnt = 0
            m_ItemList.Clear()
            Result = ReadWeldInf(Files(Idx), EachFlg)               '溶接情報読み込み(溶接情報ファイルがないときにEachFlgがFALSE)
            If Result = False Then Exit For
            ' A job without a matching .inf file is left untouched.
            If EachFlg = False Then Continue For
            Result = CreateFile(Files(Idx), outFile)                'テンプレートファイル作成
            Try
                If Result = True Then
                    ' File.Move fails if the target exists, so the original must be removed before
                    ' the temp file takes its name.
                    System.IO.File.Delete(Files(Idx))
                    System.IO.File.Move(outFile, Files(Idx))
                    System.IO.File.Delete(m_InfFile)               '溶接ファイル消去
                Else
                    ' On a failed rewrite, only the temp file is discarded; the job and its .inf
                    ' stay as they were.
                    System.IO.File.Delete(outFile)
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "AppError", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Result = False
                Exit For
            End Try
        Next

        Return Result
    End Function

    '*********************************************************************
    '入力  file:XMLファイルパス
    '戻り　なし
    '*********************************************************************
    Public Function WriteWeldInf(ByVal file As String, _
                                 ByVal JobIndex As Integer, _
                                 ByVal StepCnt As Integer) As Boolean
        ' Opening in append mode lets repeated calls for successive steps build consecutive
        ' blocks. Each call writes exactly m_SetPos.Length lines, with -1 entries as empty lines,
        ' so block boundaries stay aligned for ReadWeldInf. For example, a length of 4 and two
        ' calls give 8 lines, which are read back as two groups.
        Dim File2 As String = file.Replace(XML_EXT, INF_EXT)
        Dim SW As System.IO.StreamWriter
        Dim idx As Integer
        Dim outStr As String
        Dim tb As CDBTable.tbl
        Dim Result As Boolean = True

        Try
            SW = New System.IO.StreamWriter(File2, True, System.Text.Encoding.GetEncoding("shift_jis"))
        Catch ex As Exception
            Dim Msg As String = FILE_ERR & vbCrLf & File2
            MessageBox.Show(Msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

        Try
            For idx = 0 To clsWeldGrp.m_SetPos.GetLength(0) - 1
                If clsWeldGrp.m_SetPos(idx) = -1 Then
                    outStr = ""
                Else
                    ' The attribute name comes from g_DbList's table for that position; the value
                    ' is read from g_XmlIO for this job and step.
                    tb = g_DbList.getAttrtbl(clsWeldGrp.m_SetPos(idx))
                    outStr = g_XmlIO.GetInstAttribute(JobIndex, StepCnt, tb.atr)
                End If
                SW.WriteLine(outStr)
            Next idx
        Catch ex As Exception
            MessageBox.Show(ex.Message, "AppError", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Result = False
        Finally
            SW.Close()
        End Try

        WriteWeldInf = Result

    End Function

    '*********************************************************************
    '溶接情報をリストに設定
    ' (溶接情報ファイルが1ロボットに１つのとき)
    '入力  inFile:XMLファイルパス
    '       flg:(TRUE)溶接情報ファイルあり / (FALSE)溶接情報ファイルなし
    '戻り　なし
    '*********************************************************************
    Private Function ReadWeldInf(ByVal inFile As String, _
                                 ByRef flg As Boolean) As Boolean
        ' Returns True with flg False when no .inf exists. Otherwise the lines fill buffers of
        ' NumberPoint entries, and each full buffer becomes one weld group. A trailing partial
        ' group is dropped: with NumberPoint 3, seven lines give two groups and the last line is
        ' ignored.
        Dim Result As Boolean = True
        Dim InfFile As String = inFile.Replace(".txt", INF_EXT)
        Dim SR As System.IO.StreamReader
        Dim inStr As String
        Dim NumberPoint As Integer = clsWeldGrp.m_SetPos.GetLength(0)
        Dim ListBuffer(NumberPoint - 1) As String
        Dim Cnt As Integer = 0
        flg = True

        If System.IO.File.Exists(InfFile) = False Then flg = False : Return True
        m_InfFile = InfFile
        Try
            SR = New System.IO.StreamReader(InfFile, System.Text.Encoding.GetEncoding("shift_jis"))
        Catch ex As Exception
            Dim Msg As String = FILE_ERR & vbCrLf & InfFile
            MessageBox.Show(Msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

        Try
            While SR.Peek() >= 0
                inStr = SR.ReadLine
                ListBuffer(Cnt) = inStr
                If Cnt = NumberPoint - 1 Then
                    m_ItemList.Add(ListBuffer)

                    ' A fresh array is needed because the list stores the buffer itself; refilling
                    ' the old one would overwrite the group just added.
                    ListBuffer = New String(NumberPoint - 1) {}
                    Cnt = 0
                Else
                    Cnt = Cnt + 1
                End If
            End While
        Catch ex As Exception
            MessageBox.Show(ex.Message, "AppError", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Result = False
        Finally
            SR.Close()
        End Try

        ReadWeldInf = Result

    End Function

    '*********************************************************************
    '入力  stream:作成するテンプレートファイル
    '戻り　なし
    '*********************************************************************
    Private Function CreateFile(ByVal inFile As String, ByVal outFile As String) As Boolean
        Dim SR As System.IO.StreamReader
        Dim SW As System.IO.StreamWriter
        Dim InStr, outstr As String
        Dim Result As Boolean = True
        ' The common-block flag is reset per file so an unclosed #SWeld2# cannot carry into the
        ' next job.
        m_Weld_M2 = False               '溶接コモン

        Try
            SR = New System.IO.StreamReader(inFile, System.Text.Encoding.GetEncoding("shift_jis"))
        Catch ex As Exception
            Dim Msg As String = FILE_ERR & vbCrLf & inFile
            MessageBox.Show(Msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        Try
            SW = New System.IO.StreamWriter(outFile, False, System.Text.Encoding.GetEncoding("shift_jis"))
        Catch ex As Exception
            ' The reader is closed here because the Finally below is never reached when the writer
            ' cannot open.
            SR.Close()
            Dim Msg As String = FILE_ERR & vbCrLf & outFile
            MessageBox.Show(Msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

        Try
            ' Every line is passed through SetInfo and written back, so non-label lines are copied
            ' unchanged.
            While SR.Peek() >= 0
                InStr = SR.ReadLine
                outstr = SetInfo(InStr)
                SW.WriteLine(outstr)
            End While
        Catch ex As Exception
            MessageBox.Show(ex.Message, "AppError", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Result = False
        Finally
            SR.Close()
            SW.Close()
        End Try

        CreateFile = Result

    End Function
    '*********************************************************************
    '指定した情報をラベルにセット
    '入力  str:ラベル
    '戻り　information:出力するラベル
    '*********************************************************************
    Private Function SetInfo(ByVal str As String) As String
        Dim Information As String = str
        Dim DigPos As Integer = str.IndexOf(LABEL_TEXT)
        Dim LineStr As String
        Dim NewStr As String = ""
        Dim ItemInt As Integer

        ' Lines without the label text, or with it before index 5, are returned unchanged.
        If DigPos < 5 Then Return Information

        LineStr = clsCommFunc.GetLabelStr(str)
        '溶接コモン
        '----------------------------------------------------------------------------------
        ItemInt = LineStr.IndexOf("#SWeld2#")
        ' Marker tests require the label text returned by GetLabelStr to start with the marker
        ' (IndexOf = 0).
        If ItemInt = 0 Then
            m_Weld_M2 = True
        End If
        ItemInt = LineStr.IndexOf("#EWeld2#")
        If ItemInt = 0 Then
            m_Weld_M2 = False
            Return Information
        End If
        ' While inside a common block, #SWeld# labels do not advance the counter.
        If m_Weld_M2 = True Then Return Information

        '## データがある時はセットする ##
        '----------------------------------------------------------------------------------
        ItemInt = LineStr.IndexOf("#SWeld#")
        ' This check runs before GetLabelData, so a #SWeld# label can itself receive data for the
        ' weld it starts.
        If ItemInt = 0 Then
            m_WeldCnt += 1
        End If

        'ラベルからデータを取得する
        Dim Result As Boolean = clsCommFunc.GetLabelData(LineStr, "$", ItemInt, NewStr)
        If Result = False Then Return Information
        '項目数を求める
        Dim itmCnt As Integer = clsWeldGrp.m_SetPos.GetLength(0)
        '項目範囲がおかしい時は処理を行わない
        If ItemInt <= 0 Or ItemInt > itmCnt Then Return Information

        '取得データをラベルの先頭にセット
        NewStr = "$" & ItemInt.ToString & "$" & m_ItemList(m_WeldCnt - 1)(ItemInt - 1)
        NewStr = clsCommFunc.SetStrDig(NewStr, 20)

        'ラベルにデータをセットする
        Information = CreateLabel(str, NewStr)
        ' An empty result means the label had no "[", so the original line is kept.
        If String.IsNullOrEmpty(Information) = True Then Return str

        Return Information

    End Function

    '*********************************************************************
    '指定した情報をラベルにセット
    '入力  str:分割したラベル
    '       new:追加した情報
    '戻り　information:出力するラベル
    '*********************************************************************
    Private Function CreateLabel(ByVal str As String, ByVal newStr As String) As String
        Dim Information As String = ""
        Dim DigPos As Integer
        Dim StartStr As String
        Dim EndStr As String

        ' Text up to and including the first "[" is kept, and everything after it is replaced by
        ' newStr and a closing "]". For example, "...[old]" with "$2$X" becomes "...[$2$X]" before
        ' width adjustment.
        DigPos = str.IndexOf("[")
        If DigPos < 0 Then Return Information
        StartStr = str.Substring(0, DigPos + 1)
        EndStr = "]"
        Information = StartStr & newStr & EndStr
        Information = clsCommFunc.SetStrDig(Information, LINE_DIG)

        Return Information

    End Function

End Class
