' Validates the configured robot parts before analysis. ChkRobot clears the counters AxisCnt, wjkl
' and AppFlg, then hands each g_PartsInfo entry's control group and axis to SetData. It then runs
' ChkAxis and ChkApp in that order. The first check that fails shows an error dialog and makes
' ChkRobot return False.
Partial Public Class clsRobotChk
    Private AxisCnt(2, 4) As Integer
    Private wjkl As Boolean = False
    Private AppFlg(2, 14) As Boolean
    Public Function ChkRobot() As Boolean

        '***** 軸数のカウントを 0 にする *****
        Dim ii, jj As Integer
        Dim RutFlg As Boolean = False
        For ii = 0 To UBound(AxisCnt, 1)
            For jj = 0 To UBound(AxisCnt, 2)
                AxisCnt(ii, jj) = 0
            Next
        Next
        wjkl = False
        For ii = 0 To UBound(AppFlg, 1)
            For jj = 0 To UBound(AppFlg, 2)
                AppFlg(ii, jj) = False
            Next
        Next

        '***** 現在設定されている機種を取得する
        For ii = 0 To UBound(g_PartsInfo)
            Call SetData(g_PartsInfo(ii).ctrlgrp, g_PartsInfo(ii).axis)
        Next

        RutFlg = ChkAxis()
        If RutFlg = False Then
            Return RutFlg
        End If
        RutFlg = ChkApp()
        If RutFlg = False Then
            Return RutFlg
        End If


        Return True
    End Function
    Private Function ChkAxis() As Boolean
        Dim jj As Integer
        For jj = 0 To UBound(AxisCnt, 2)
            ' Only row 0 is examined; a count of 2 or more in column jj reports Msg(jj), so the
            ' five Msg entries must stay in the column order R, S, T, U, V.
            If AxisCnt(0, jj) >= 2 Then
                MessageBox.Show(Msg(jj), "軸異常", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        Next

        ' Column 3, the U axis according to Msg(3), must also be present, so after the loop above
        ' its count is exactly one.
        If AxisCnt(0, 3) = 0 Then
            MessageBox.Show(Msg(3), "軸異常", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        If wjkl = True Then
            MessageBox.Show("ロボットWJKL軸は解析できません。", "軸異常", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        Return True
    End Function
    Private Function ChkApp() As Boolean
        Dim ii, jj As Integer
        Dim cnt() As Integer = {0, 0, 0}

        For ii = 0 To UBound(AppFlg, 1)
            For jj = 0 To UBound(AppFlg, 2)
                If AppFlg(ii, jj) = True Then
                    cnt(ii) += 1
                End If
            Next
        Next

        ' Fails only when all 15 flags in row 0 are set; rows 1 and 2 are counted but never
        ' checked.
        If cnt(0) >= 15 Then
            MessageBox.Show("装置＃は解析できません。" & vbNewLine & "種類を「固定」にして下さい。", "装置異常", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        Return True
    End Function
    Private Msg() As String = {"R軸が複数あると解析できません。" & vbNewLine & "ロボットR軸は１つにして下さい。",
        "S軸が複数あると解析できません。" & vbNewLine & "ロボットS軸は１つにして下さい。",
        "T軸が複数あると解析できません。" & vbNewLine & "ロボットT軸は１つにして下さい。",
        "解析できません。" & vbNewLine & "ロボットU軸を１つにして下さい。",
        "V軸が複数あると解析できません。" & vbNewLine & "ロボットV軸は１つにして下さい。"}
End Class
