Option Strict Off
Option Explicit On

Imports Microsoft.DirectX.DirectInput

Partial Friend Class frmInfo
    ' Opening the information window: what FormClosing undoes (the DirectInput mouse that
    ' GetMouseStatus reads, the UDP socket ClearData binds, g_DispCtrl.m_Info), then the menus'
    ' checks and the selected tab's size, in front of the view.
    Private Sub frmInfo_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            m_diDev = New Device(SystemGuid.Mouse)
            m_diDev.SetCooperativeLevel(Me, CooperativeLevelFlags.NonExclusive Or CooperativeLevelFlags.Background)
            m_diDev.Acquire()
        Catch ex As Exception
            ' Without a mouse device the window works with the mouse fix off.
            Err.Clear()
        End Try
        ClearData()
        SetMenuCheck()
        TabSelected()
        setFront()
        g_DispCtrl.m_Info = True
    End Sub
End Class
