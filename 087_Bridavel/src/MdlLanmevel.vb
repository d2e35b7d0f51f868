''' <summary>
''' Holds shared file-name fragments and user-facing Japanese message texts as public constants,
''' which other code reaches without qualification because the container is a Module. The path
''' constants begin with a backslash so they can be appended to a directory string.
''' </summary>
Module MdlLanmevel
    ''' <summary>
    ''' Every path constant starts with a backslash, so it must be joined to a directory string
    ''' without a trailing separator, or the result gets a doubled separator.
    ''' </summary>
    Public Const LANMEVEL_FOLDER As String = "\BRIDAVELtoLANMEVEL"               ''MUJINフォルダー
    Public Const LANMEVEL_EXE As String = "\BRIDAVELtoLANMEVEL.exe"              ''LANMEVEL
    Public Const JOB5_FILE As String = "\Job50000.txt"                    ''JOB5ファイル
    Public Const LANMEVEL_CONFIG As String = "\BRIDAVELtoLANMEVEL.conf"          ''LANMEVEL
    ''' <summary>
    ''' These four PTXT names differ, so each names a separate position-recorder file in the same
    ''' directory.
    ''' </summary>
    Public Const LANMEVEL_PTXT As String = "\Lanmevel_cnv.PTXT"                 ''MUJIN用位置レコーダファイル
    Public Const INP_LANMEVEL_PTXT As String = "\Inp_Lanmevel.PTXT"             ''MUJIN用位置レコーダファイル
    Public Const WK_PTXT As String = "\Lanmevel_Work.PTXT"                   ''MUJIN編集用位置レコーダファイル
    Public Const AUTOPRO_PTXT As String = "\Auto_Lanmevel.PTXT"              ''MUJIN編集用位置レコーダファイル

    ''' <summary>
    ''' Each axis message is two lines joined by vbCrLf, so a message box shows the problem and the
    ''' requested change on separate lines.
    ''' </summary>
    Public Const AXIS_MSG_R As String = "R軸が複数あると解析できません。" & vbCrLf & _
        "ロボットR軸は１つにして下さい。"                                               ''R軸が複数あると解析できません。
    Public Const AXIS_MSG_S As String = "S軸が複数あると解析できません。" & vbCrLf & _
        "ロボットS軸は１つにして下さい。"                                               ''S軸が複数あると解析できません。
    Public Const AXIS_MSG_T As String = "T軸が複数あると解析できません。" & vbCrLf & _
        "ロボットT軸は１つにして下さい。"                                               ''T軸が複数あると解析できません。
    Public Const AXIS_MSG_U As String = "解析できません。" & vbCrLf & _
        "ロボットU軸を１つにして下さい。"                                               ''U軸が複数あると解析できません。
    Public Const AXIS_MSG_V As String = "V軸が複数あると解析できません。" & vbCrLf & _
        "ロボットV軸は１つにして下さい。"                                               ''V軸が複数あると解析できません。
    Public Const APP_MSG As String = "装置＃は解析できません。" & vbCrLf & _
        "種類を「固定」にして下さい。"                                                  '' 装置＃は解析できません。
    ''' <summary>
    ''' Unlike the axis messages above, this text is a single line.
    ''' </summary>
    Public Const WJKL_MSG As String = "ロボットWJKL軸は解析できません。"
    Public Const FILE_CRT_ERR As String = "ファイル作成異常です。"
    Public Const LANMEVEL_PTXT_FILE_ERR As String = "MUJIN用位置レコーダファイル作成異常です。"
    Public Const LANMEVEL_READ_FILE_ERR As String = "MUJIN用位置レコーダファイル異常です。"
    Public Const FILE_ERR As String = "ファイル異常です。"
    Public Const POS_FILE_NON_OPEN As String = "位置レコーダファイルを開いて下さい。"
    Public Const TEACH_POINT_SELECT As String = "教示点を選択して下さい。"
    Public Const TEACH_POINT_NON As String = "教示点が有りません。"
    Public Const NOT_TEACH_POINT As String = "教示点以外が含まれています。"
    Public Const LANMEVEL_EXE_NON As String = "LANMEVEL3Dモデルコンバータが有りません。"
    Public Const LANMEVEL_ERR As String = "LANMEVEL3Dモデルコンバータが異常終了しました。"
    Public Const JSON_CNV_ERR As String = "JSONファイル位置レコーダ変換が異常です。"
    Public Const AUTOPRO_OPE_END As String = "自動プロ操作を終了して下さい。"
    Public Const LANMEVEL_CMD_EXMOVJ As String = "命令の最後はEXMOVJにして下さい。"
    Public Const U_V_LIMIT_OVER As String = "選択した教示点のポジショナUV値がソフトリミットの範囲外です。"
    Public Const NOT_TOOL_ZERO As String = "ツールパラメータＴｙ、Ｔａ、Ｔｃは０にして下さい。"
    ''' <summary>
    ''' The limit of 500 appears only inside the literal text here and is not defined as a separate
    ''' constant.
    ''' </summary>
    Public Const TEACH_POINT_NUM_OVER As String = "入力できる教示点数は最大５００点です"
    ''' <summary>
    ''' The text refers to points listed after it and ends by asking whether to continue the
    ''' analysis, so it reads as the opening of a yes/no prompt.
    ''' </summary>
    Public Const TEACH_POINT_OUTOFRANGE As String = "以下の教示点は動作範囲外の可能性があります。" & vbCrLf & "解析を続けますか？"
    Public Const RECORDER_OP_END As String = "位置レコーダ操作を終了して下さい。"


End Module
