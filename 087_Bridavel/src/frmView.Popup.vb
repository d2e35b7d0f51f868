Option Strict Off
Option Explicit On

Partial Friend Class frmView
    ' The 3D view's popup menu (frmView_MouseDown sets which items are enabled for the point
    ' under the cursor, m_CursorPos): zoom, the remote robot moves through remoteMove (the same
    ' mode codes MouseDown checks them with), undo of the last move, and the mark commands.

    ' ﾏｳｽﾒﾆｭｰ「拡大」
    Private Sub mnSubPopup_0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mnSubPopup_0.Click
        Call Zooming()
    End Sub

    ' ﾏｳｽﾒﾆｭｰ「ﾛﾎﾞｯﾄ移動」: item 2 moves the robot, item 3 with its external axis, 4 by the
    ' laser sensor, 5 and 6 in two dimensions, 7 slices, 8 approaches, 9 and 10 move the E/O axis.
    Private Sub mnSubPopupMove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mnSubPopup_2.Click, _mnSubPopup_3.Click, _mnSubPopup_4.Click, _mnSubPopup_5.Click, _mnSubPopup_6.Click, _mnSubPopup_7.Click, _mnSubPopup_8.Click, _mnSubPopup_9.Click, _mnSubPopup_10.Click
        Dim items() As Object = {_mnSubPopup_2, _mnSubPopup_3, _mnSubPopup_4, _mnSubPopup_5, _mnSubPopup_6, _mnSubPopup_7, _mnSubPopup_8, _mnSubPopup_9, _mnSubPopup_10}
        Dim modes() As Short = {0, 0, 31, 12, 13, 15, 1, 21, 22}
        Dim i As Integer = Array.IndexOf(items, eventSender)
        If i < 0 Then Exit Sub
        Call remoteMove(False, eventSender Is _mnSubPopup_3, modes(i))
    End Sub

    ' ﾏｳｽﾒﾆｭｰ「元に戻す」: the robot goes back to the position saved before the last move, and
    ' that position is sent on as remoteMove sends a new one.
    Private Sub mnSubPopup_11_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mnSubPopup_11.Click
        If g_CommRemote(g_CommRobot).UndoPosition() Then g_CommRemote(g_CommRobot).SendMyPosition()
    End Sub

    ' ﾏｳｽﾒﾆｭｰ「ｶﾚﾝﾄﾏｰｸ」: the mark under the cursor becomes the current mark.
    Private Sub mnSubPopup_13_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mnSubPopup_13.Click
        Call setCurrentMark(m_CursorMrk)
    End Sub

    ' ﾏｳｽﾒﾆｭｰ「名前を付ける」: the mark under the cursor becomes current and the render loop asks
    ' for its name.
    Private Sub mnSubPopup_15_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mnSubPopup_15.Click
        Call setCurrentMark(m_CursorMrk)
        If m_MrkIndex = m_CursorMrk Then m_MarkText.inquiry = True
    End Sub
End Class
