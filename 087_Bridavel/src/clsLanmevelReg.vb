''' <summary>ムジナ出力設定のレジストリを管理する</summary>
Public Class clsLanmevelReg
    ''' <summary>
    ''' Registry section and value names; GetSetting and SaveSetting store them under a key named
    ''' after the application title.
    ''' </summary>
    Private COMMON As String = "COMMON"
    Private JSON_PATH As String = "JsonPath"
    Private TXTP_PITCH As String = "PtxtPitch"
    ''' <summary>ムジナ出力設定ファイルの置き場所</summary>
    Public Property JsonPath() As String
        Get
            '初期値は、本体のフォルダ下のSysaDex
            Dim initValue As String = My.Application.Info.DirectoryPath + "\" + "SysaDex"
            ' If the value was never saved, the SysaDex folder beside the executable is returned,
            ' and it is not written back.
            Return GetSetting(My.Application.Info.Title, COMMON, JSON_PATH, initValue)
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, COMMON, JSON_PATH, Value)
        End Set
    End Property
    ''' <summary><para>座標点数の単位でムジナに出力するピッチ</para>
    ''' <para><para>1:1行単位でデータを読み込み.</para>
    ''' 2-:ピッチ指定でデータを読み込み</para></summary>
    Public Property PtxtPitch() As Integer
        Get
            ' A missing value yields -1, which frmSetPitch treats as reading every row.
            Dim str As String = GetSetting(My.Application.Info.Title, COMMON, TXTP_PITCH, "-1")
            Dim pitch As Integer = 0
            ' When the stored string is not numeric, TryParse leaves pitch at 0, so the property
            ' returns 0 rather than -1.
            Integer.TryParse(str, pitch)
            Return pitch
        End Get
        Set(ByVal value As Integer)
            SaveSetting(My.Application.Info.Title, COMMON, TXTP_PITCH, value.ToString())
        End Set
    End Property
End Class
