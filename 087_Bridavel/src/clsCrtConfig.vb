' Builds a JSON configuration file from three sources: an INI file beside the robot model, the
' robot and work model files, and a grid of on-screen text boxes. CrtConfig runs ReadRobotIni,
' SetConfiData and WriteConfig in that order. The first two fill the shared fields (the connection
' settings and cCnf), and the last serializes cCnf to a fixed path. File paths are escaped by
' LanmevelPathEncd, and the serialized text is adjusted so those escapes remain JSON unicode
' escapes. Only WriteConfig's outcome reaches the Boolean result.
Imports System.IO
Imports Newtonsoft.Json

Public Class clsCrtConfig
    ''' <summary>
    ''' INI key names, compared exactly with the untrimmed text before the first '=' of a trimmed
    ''' line.
    ''' </summary>
    Const LANMEVEL_URL As String = "LanmevelUrl"
    Const LANMEVEL_USER As String = "LanmevelUser"
    Const LANMEVEL_PASS As String = "LanmevelPass"
    ''' <summary>
    ''' Multiplied with the caller's accel text in CmpAccel to form the divisor for speed.
    ''' </summary>
    Const CYCLE_TIME As Double = 5                      '制御周期

    ''' <summary>
    ''' cUrl, cUser and cPass start from built-in defaults that ReadRobotIni overwrites key by key;
    ''' cItl is never read from the INI.
    ''' </summary>
    Private cUrl As String = "http://203.0.113.10"      'mujin接続url
    Private cUser As String = "robotuser"               'mujinユーザーID
    Private cPass As String = "YOUR_PASSWORD"           'mujinユーザーパスワード
    Private cItl As String = "ITLSetting.V2_6DMoveJ"    'mujin接続情報
    Private cCnf As New Config                          'コンフィグファイル定義

    '======================================
    'コンフィグファイル作成
    'パラメーター  DataText() As TextBox
    ' 　　　　　　　     V軸加速度 as String
    'リターン:bool
    '======================================
    Public Function CrtConfig(ByVal DataText(,) As TextBox, ByVal AccData As String, ByVal pathPtxt As String) As Boolean

        Dim ret As Boolean = True

        ' ReadRobotIni must run first, because SetConfiData copies cUrl, cUser and cPass into
        ' cCnf.
        ReadRobotIni()
        SetConfiData(DataText, AccData, pathPtxt)
        ret = WriteConfig()

        Return ret

    End Function

    ''' <summary>
    ''' ロボットINIファイルconfig設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ReadRobotIni()

        Dim sr As StreamReader = Nothing
        Dim strData As String
        Dim strDt() As String
        Dim strRobot As String = g_ModelPath.defRobotPath
        Dim strIni As String

        'ファイルが存在しない場合
        strIni = Path.GetDirectoryName(strRobot) & "\" & Path.GetFileNameWithoutExtension(strRobot) & ".INI"
        If IO.File.Exists(strIni) = False Then
            Exit Sub
        End If

        'ファイルStreamReaderオブジェクトを作成
        Try
            sr = New StreamReader(strIni)
        Catch ex As Exception
            Exit Sub
        End Try

        ' A read error stops reading but keeps the values already taken; Finally closes the reader
        ' in either case.
        Try
            While sr.Peek() >= 0
                'ファイルを 1 行ずつ読み込む
                strData = sr.ReadLine()
                strData = Trim(strData)
                ' Only the first two parts of the split are used, so a value containing '=' is cut
                ' at it, and "LanmevelUser = op" is ignored because its key part keeps the
                ' trailing space; a repeated key means the last line wins.
                strDt = Split(strData, "=")
                If UBound(strDt) < 1 Then Continue While

                If strDt(0) = LANMEVEL_URL Then
                    cUrl = strDt(1).Trim
                End If
                If strDt(0) = LANMEVEL_USER Then
                    cUser = strDt(1).Trim
                End If
                If strDt(0) = LANMEVEL_PASS Then
                    cPass = strDt(1).Trim
                End If
            End While
        Catch ex As Exception
        Finally
            '閉じる
            sr.Close()
        End Try

    End Sub

    ''' <summary>
    ''' コンフィグファイルデータ設定
    ''' </summary>
    ''' <param name="DataText">画面設定データ</param>
    ''' <param name="sAcc">加速度</param>
    ''' <param name="pathPtxt">変換元パス</param>
    ''' <remarks></remarks>
    Private Sub SetConfiData(ByVal DataText(,) As TextBox, ByVal sAcc As String, ByVal pathPtxt As String)

        Dim strAcc As String = ""
        Dim pathTch As String = pathPtxt
        Dim fname As String

        'robot,作業機材ファイルパス
        cCnf.RobotFile = LanmevelPathEncd(g_ModelPath.defRobotPath)
        cCnf.WorkFile = LanmevelPathEncd(g_ModelPath.defWorkPath)

        ' Every file path goes through LanmevelPathEncd before serialization, which the replace in
        ' WriteConfig relies on.
        cCnf.MachineDataFile = LanmevelPathEncd(My.Application.Info.DirectoryPath & _
                                             "\BRIDAVELtoLANMEVEL\Job50000.txt")
        cCnf.OutputFolder = LanmevelPathEncd(My.Application.Info.DirectoryPath & "\BRIDAVELtoLANMEVEL")
        ' SysaDex's batch start takes the robot type from the robot model's RobotInfo line and the
        ' work part from the first part line ("0,ID,...") of the work model.
        cCnf.RobotType = (From l In File.ReadLines(g_ModelPath.defRobotPath) Where l.StartsWith("'###RobotInfo###") Select l.Substring(16).Split(","c)(0).Trim()).FirstOrDefault()
        ' FirstOrDefault gives Nothing when no line matches, but a missing model file, or a
        ' matching line with too few comma fields, throws out of CrtConfig.
        cCnf.WorkPartName = (From l In File.ReadLines(g_ModelPath.defWorkPath) Where l.StartsWith("0,") Select l.Split(","c)(1).Trim()).FirstOrDefault()
        ' The layers converted are those the models' part lines use (the eighth field, the layer).
        cCnf.RobotLayers = (From l In File.ReadLines(g_ModelPath.defRobotPath) Where l.StartsWith("0,") Select l.Split(","c)(7).Trim()).Distinct().ToList()
        ' Distinct keeps each layer once, in the order it first appears.
        cCnf.WorkLayers = (From l In File.ReadLines(g_ModelPath.defWorkPath) Where l.StartsWith("0,") Select l.Split(","c)(7).Trim()).Distinct().ToList()

        fname = System.IO.Path.GetFileName(pathTch)

        ' Only the file name of pathPtxt is kept; the folder is always the application's
        ' SysaDex directory.
        cCnf.TeachingFile = LanmevelPathEncd(My.Application.Info.DirectoryPath & _
                                         "\BRIDAVELtoLANMEVEL\" & fname)

        cCnf.LANMEVEL_URL = cUrl
        cCnf.LANMEVEL_User = cUser
        cCnf.LANMEVEL_Password = cPass
        cCnf.ITLSetting = cItl

        'Config Tool(R0.5-0.6)
        cCnf.R1TravelingAxis.R.Min = DataForm(DataText(6, 0).Text, 1)
        cCnf.R1TravelingAxis.R.Max = DataForm(DataText(6, 1).Text, 1)
        cCnf.R1TravelingAxis.R.Speed = DataForm(DataText(6, 2).Text, 1)
        strAcc = CmpAccel(DataText(6, 2).Text, sAcc)
        cCnf.R1TravelingAxis.R.Acceleration = DataForm(strAcc, 1)

        'Config Tool(S0.0-0.0)
        cCnf.R1TravelingAxis.S.Min = DataForm(DataText(7, 0).Text, 1)
        cCnf.R1TravelingAxis.S.Max = DataForm(DataText(7, 1).Text, 1)
        cCnf.R1TravelingAxis.S.Speed = DataForm(DataText(7, 2).Text, 1)
        strAcc = CmpAccel(DataText(7, 2).Text, sAcc)
        cCnf.R1TravelingAxis.S.Acceleration = DataForm(strAcc, 1)

        'Config Tool(T-43.3-0.0)
        cCnf.R1TravelingAxis.T.Min = DataForm(DataText(8, 0).Text, 1)
        cCnf.R1TravelingAxis.T.Max = DataForm(DataText(8, 1).Text, 1)
        cCnf.R1TravelingAxis.T.Speed = DataForm(DataText(8, 2).Text, 1)
        strAcc = CmpAccel(DataText(8, 2).Text, sAcc)
        cCnf.R1TravelingAxis.T.Acceleration = DataForm(strAcc, 1)

        'U,V軸
        cCnf.UVAxis.U.Min = DataForm(DataText(9, 0).Text, 1)
        cCnf.UVAxis.U.Max = DataForm(DataText(9, 1).Text, 1)
        cCnf.UVAxis.U.Speed = DataForm(DataText(9, 2).Text, 1)
        strAcc = CmpAccel(DataText(9, 2).Text, sAcc)
        cCnf.UVAxis.U.Acceleration = DataForm(strAcc, 1)

        cCnf.UVAxis.V.Min = DataForm(DataText(10, 0).Text, 1)
        cCnf.UVAxis.V.Max = DataForm(DataText(10, 1).Text, 1)
        cCnf.UVAxis.V.Speed = DataForm(DataText(10, 2).Text, 1)
        strAcc = CmpAccel(DataText(10, 2).Text, sAcc)
        cCnf.UVAxis.V.Acceleration = DataForm(strAcc, 1)
    End Sub

    ''' <summary>
    ''' データ編集
    ''' </summary>
    ''' <param name="val">対象データ</param>
    ''' <param name="dec">小数点以下表示桁数</param>
    ''' <returns>編集後データ</returns>
    ''' <remarks></remarks>
    Private Function DataForm(ByVal val As String, ByVal dec As Integer) As Double
        Dim rdata As Double = 0     '関数戻り値
        Dim strFom As String = "0." '文字列フォーマット
        Dim i As Integer            '数値
        Dim res As String           '文字列フォーマット後

        For i = 0 To dec - 1
            strFom += "0"
        Next

        ' Unparsable text gives 0; rounding works by formatting to dec decimals and parsing back,
        ' so "12.345" with dec 1 becomes "12.3" and then 12.3.
        Double.TryParse(val, rdata)
        res = Format(rdata, strFom)
        Double.TryParse(res, rdata)

        Return rdata
    End Function

    ''' <summary>
    ''' 加速度算出
    ''' </summary>
    ''' <param name="val">速度</param>
    ''' <param name="sAcc">対象の制御周期[ms]</param>
    ''' <returns>1プログラムJOJ加速</returns>
    ''' <remarks></remarks>
    Private Function CmpAccel(ByVal val As String, ByVal sAcc As String) As String
        Dim ret As Double
        Dim ctimer As Double
        Dim speed As Double

        Double.TryParse(val, speed)
        Double.TryParse(sAcc, ctimer)
        ' Example: speed "100" and sAcc "2" give a divisor of 2 × 5 = 10 and the result "10",
        ' which DataForm then rounds; unparsable inputs count as 0.
        ctimer = ctimer * CYCLE_TIME

        Try
            ret = speed / ctimer
        Catch ex As Exception
            ret = 0
        End Try

        Return ret.ToString

    End Function

    '======================================
    'コンフィグファイル出力
    'パラメーター　なし
    'リターン:bool
    '======================================
    Private Function WriteConfig() As Boolean

        Dim ret As Boolean = True

        Dim writer As StreamWriter
        ' The file is always overwritten (append False) and written as UTF-8 without a byte-order
        ' mark.
        Dim fileName As String = My.Application.Info.DirectoryPath & _
                                             "\BRIDAVELtoLANMEVEL\SysaDex.conf"
        Dim enc As System.Text.Encoding = New System.Text.UTF8Encoding(False)
        Dim outstr As String = ""
        outstr = JsonConvert.SerializeObject(cCnf, Formatting.Indented)
        ' The serializer doubles the backslash that LanmevelPathEncd writes; this makes it single
        ' again so the sequences read as JSON unicode escapes.
        outstr = outstr.Replace("\\u", "\u")

        ' The outer Catch covers opening the file and the inner one covers writing, where Finally
        ' closes the writer; both show the same message and return False.
        Try
            writer = New StreamWriter(fileName, False, enc)
            Try
                writer.Write(outstr)
            Catch ex As Exception
                MessageBox.Show("ファイル作成異常です。" & vbCrLf & fileName, "Error", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                ret = False
            Finally
                writer.Close()
            End Try
        Catch ex As Exception
            MessageBox.Show("ファイル作成異常です。" & vbCrLf & fileName, "Error", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            ret = False
        End Try

        Return ret

    End Function

    'htmlビットコード変換
    Private Function LanmevelPathEncd(ByVal path As String) As String
        Dim i As Integer
        Dim s As String = ""
        Dim c As Integer
        For i = 0 To path.Length - 1
            c = AscW(path.Substring(i))
            If c >= 32 And c <= 126 And c <> 92 Then
                s += path.Substring(i, 1)
            Else
                s += "\u"
                s += c.ToString("X4")
            End If
        Next i

        Return s
    End Function

End Class
