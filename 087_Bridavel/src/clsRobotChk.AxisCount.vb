Option Strict Off
Option Explicit On

Partial Public Class clsRobotChk
    ''' <summary>
    ''' Counts one part of control group ctrlgrp (1-based; 0 for parts of no group): axes 7 to 11
    ''' are the external axes R, S, T, U and V, 12 to 15 are W, J, K and L, and from 16 on the
    ''' devices 1 to 15.
    ''' </summary>
    Private Sub SetData(ByVal ctrlgrp As Integer, ByVal axis As Integer)
        Dim grp As Integer = ctrlgrp - 1
        If grp < 0 OrElse grp > UBound(AxisCnt, 1) Then Exit Sub
        Select Case axis
            Case 7 To 11
                AxisCnt(grp, axis - 7) += 1
            Case 12 To 15
                If grp = 0 Then wjkl = True
            Case 16 To 30
                AppFlg(grp, axis - 16) = True
        End Select
    End Sub
End Class
