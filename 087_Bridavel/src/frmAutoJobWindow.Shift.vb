Option Strict Off
Option Explicit On

' The tool shift around search steps and register reads, and the display menu.
Partial Friend Class frmAutoJobWindow

    ''' <summary>
    ''' After a search-and-shift step: the step's own offset (Offset node: Kind, X, Y, Z, B)
    ''' becomes the tool shift of the following steps, as a tool-shift instruction sets it.
    ''' </summary>
    Private Sub setSearchToolSift()
        m_cReplayM2.SetCmdToolShft(m_JobNumber, m_StepNo)
    End Sub

    ''' <summary>
    ''' Takes the active tool shift (left/right, projection and up/down offsets in the tool's x, y
    ''' and z directions) back out of a current position (index 1-3 X/Y/Z, 4-6 A/B/C), so a
    ''' register keeps the taught point and not the shifted one.
    ''' </summary>
    Private Sub CutToolShif(ByRef strPosition() As String)
        Dim hs, yy, vs As Double
        If strPosition Is Nothing OrElse strPosition(1) Is Nothing Then Exit Sub
        If m_shiftPara.type > 1 Then Exit Sub
        hs = Val(m_shiftPara.w_WeldHS) : yy = Val(m_shiftPara.w_WeldYY) : vs = Val(m_shiftPara.w_WeldVS)
        If hs = 0 AndAlso yy = 0 AndAlso vs = 0 Then Exit Sub
        If g_RobotKinematic(g_RobotGroup, 0) Is Nothing Then Exit Sub
        With g_RobotKinematic(g_RobotGroup, 0)
            .a = CDbl(strPosition(4))
            .b = CDbl(strPosition(5))
            .c = CDbl(strPosition(6))
            .cetov()
            strPosition(1) = (CDbl(strPosition(1)) - (.fnx * hs + .fox * yy + .fax * vs)).ToString("0.00")
            strPosition(2) = (CDbl(strPosition(2)) - (.fny * hs + .foy * yy + .fay * vs)).ToString("0.00")
            strPosition(3) = (CDbl(strPosition(3)) - (.fnz * hs + .foz * yy + .faz * vs)).ToString("0.00")
        End With
    End Sub

    ''' <summary>Display menu, item 0: the fitting window for the current step.</summary>
    Private Sub mnSubDisp_0_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnSubDisp_0.Click
        frmAutoFitting.Instance.Show()
        frmAutoFitting.Instance.Disp_Fitting(m_JobNumber, m_StepNo)
    End Sub
End Class
