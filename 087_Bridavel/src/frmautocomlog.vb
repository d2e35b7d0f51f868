' Shows a running log window: callers append lines through AddLog while their work runs, then call
' SetEnabled when done so the user can close it. Loading clears the log and keeps Close disabled
' until then.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Friend Class frmAutoComLog
	Inherits System.Windows.Forms.Form
	
	Public Sub AddLog(ByRef sLog As String)
        ' Checking for an empty box avoids a leading blank line before the first entry.
        If txtLog.Text = "" Then
            txtLog.Text = sLog
        Else
            txtLog.Text = txtLog.Text & vbCrLf & sLog
        End If

		' Lets the window repaint, so each new line shows during the caller's long work.
		System.Windows.Forms.Application.DoEvents()
	End Sub
	
	Public Sub SetEnabled()
		
		cmdClose.Enabled = True
		
	End Sub
	
	Private Sub frmAutoComLog_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Me.Font = VB6.FontChangeGdiCharSet(Me.Font, 128)
		txtLog.Font = VB6.FontChangeGdiCharSet(txtLog.Font, 128)
		
		' Position is given in twips and converted to pixels; at 15 twips per pixel, 400 becomes
		' about 27.
		Call SetWindowPos(Me.Handle.ToInt32, -1, CInt(0 / VB6.TwipsPerPixelX), CInt(400 / VB6.TwipsPerPixelY), 0, 0, 65)
		
		Text = My.Resources.FA_AutoComLog_01
		cmdClose.Text = My.Resources.FA_AutoComLog_02
		
		txtLog.Text = ""
		cmdClose.Enabled = False
	End Sub

	Private Sub frmAutoComLog_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
	End Sub
	
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub
End Class
