Option Strict Off
Option Explicit On

Partial Friend Class frmCapture
    ' The window counts as open (g_DispCtrl.m_Capture, which the view's loop records and plays
    ' through) from its first display: Paint alone does not come when its controls cover the
    ' whole client area, and then nothing was recorded.
    Private Sub frmCapture_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        g_DispCtrl.m_Capture = True
        frmCapture_Resize(Me, EventArgs.Empty)
    End Sub
End Class
