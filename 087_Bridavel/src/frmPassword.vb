Option Strict Off
Option Explicit On

''' <summary>
''' Switches the weld-condition database to administrator mode: the password entered must
''' equal the AdminPassword setting (COMMON section of the program's settings). OK with the
''' right password sets g_AdministratorMode and answers DialogResult.OK.
''' </summary>
Friend Class frmPassword
    Inherits System.Windows.Forms.Form

    Private Shared _instance As frmPassword
    Private ReadOnly txtPass As New TextBox
    Private WithEvents cmdOK As New Button
    Private WithEvents cmdCancel As New Button

    Public Shared ReadOnly Property Instance() As frmPassword
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then _instance = New frmPassword()
            Return _instance
        End Get
    End Property

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Text = "Password"
        Me.ClientSize = New Size(280, 80)
        txtPass.SetBounds(12, 12, 256, 22)
        txtPass.UseSystemPasswordChar = True
        cmdOK.SetBounds(92, 44, 84, 26) : cmdOK.Text = "OK"
        cmdCancel.SetBounds(184, 44, 84, 26) : cmdCancel.Text = "Cancel"
        Me.Controls.AddRange(New Control() {txtPass, cmdOK, cmdCancel})
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdCancel
    End Sub

    Private Sub frmPassword_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        txtPass.Text = ""
        txtPass.Focus()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        If txtPass.Text = GetSetting(My.Application.Info.Title, "COMMON", "AdminPassword", "") Then
            g_AdministratorMode = True
            Me.DialogResult = DialogResult.OK
        Else
            frmMsgBox.Instance.Disp("Password", MsgBoxStyle.Exclamation, "")
            txtPass.SelectAll()
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
