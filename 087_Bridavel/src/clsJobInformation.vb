''' <summary>
''' Carries one job's settings (index, name, times, coordinate systems, robot type, axis text, file
''' path and area-check state) as settable properties; only the constructor gives some of them
''' starting values.
''' </summary>
Public Class clsJobInformation

    '作業情報
    Property JobNumber As Integer                                 ' Job(Index)
    Property JobName As String                                    ' Job(名称):"HLO_JOB####"####：0000～9999
    Property CycleTime As String                                  ' Job(時間)
    Property ArcTime As String                                    ' Job(時間)
    Property World As Integer                                     ' 作業座標系
    Property Tool As Integer                                      ' ツール座標系
    Property stepCount As Integer                                 ' (Job(時間)+アーク時間)
    Property fileFullPath As String                               ' ファイルフルパス
    Property RbtType As Integer                                   ' 0下段,1上段
    Property Axis As String                                       ' ベース、ロアーム、Ｕアーム、手首
    Property Update As String
    Property AreaCheck As Integer                                 ' 0:None.対象外 1:未実施 2:実行済

    ''' <summary>
    ''' Defaults are an empty name, World 0, Tool 1 and AreaCheck 1 (the "not done" state in its
    ''' comment). JobNumber, stepCount and RbtType stay 0, and the other strings stay Nothing.
    ''' </summary>
    Sub New()
        ' デフォルト座標
        JobName = ""                                              ' Job(名称):""
        World = 0                                                 ' 作業座標系：ベース
        Tool = 1                                                  ' ツール座標系
        AreaCheck = 1                                             ' 00:None.対象外 01:未実施 02:実行済

    End Sub
End Class
