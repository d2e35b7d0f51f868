Option Strict Off
Option Explicit On

''' <summary>
''' Asks for a name. InpName holds the starting text before ShowDialog and the entered name
''' after OK; Cancel leaves it empty.
''' </summary>
Friend Class frmName
    Inherits System.Windows.Forms.Form

    Private ReadOnly txtName As New TextBox
    Private WithEvents cmdOK As New Button
    Private WithEvents cmdCancel As New Button

    Public Property InpName As String = ""

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(320, 80)
        txtName.SetBounds(12, 12, 296, 22)
        cmdOK.SetBounds(132, 44, 84, 26)
        cmdOK.Text = "OK"
        cmdCancel.SetBounds(224, 44, 84, 26)
        cmdCancel.Text = "Cancel"
        Me.Controls.AddRange(New Control() {txtName, cmdOK, cmdCancel})
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdCancel
    End Sub

    Private Sub frmName_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        txtName.Text = InpName
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        InpName = Trim(txtName.Text)
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        InpName = ""
        Me.Close()
    End Sub
End Class
