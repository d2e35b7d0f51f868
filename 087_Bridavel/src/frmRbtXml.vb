Option Strict Off
Option Explicit On

''' <summary>
''' Converts the robot's job files (j*.rbt in the BD* folders of a robot backup) into job XML
''' files through clsRbtFile.JobFile: the input folder is the backup, the output goes into a
''' new time-stamped folder under the output folder (the job list's folder to begin with).
''' </summary>
Friend Class frmRbtXml
    Inherits System.Windows.Forms.Form

    Private ReadOnly txtIn As New TextBox
    Private ReadOnly txtOut As New TextBox
    Private WithEvents cmdIn As New Button
    Private WithEvents cmdOut As New Button
    Private WithEvents cmdConvert As New Button
    Private WithEvents cmdClose As New Button

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(480, 110)
        Dim l1 As New Label With {.Text = "Robot"}
        Dim l2 As New Label With {.Text = "XML"}
        l1.SetBounds(8, 12, 60, 20)
        l2.SetBounds(8, 42, 60, 20)
        txtIn.SetBounds(72, 10, 340, 22)
        txtOut.SetBounds(72, 40, 340, 22)
        cmdIn.SetBounds(418, 9, 54, 24) : cmdIn.Text = "..."
        cmdOut.SetBounds(418, 39, 54, 24) : cmdOut.Text = "..."
        cmdConvert.SetBounds(296, 74, 84, 28) : cmdConvert.Text = "OK"
        cmdClose.SetBounds(388, 74, 84, 28) : cmdClose.Text = "Cancel"
        Me.Controls.AddRange(New Control() {l1, l2, txtIn, txtOut, cmdIn, cmdOut, cmdConvert, cmdClose})
        Me.CancelButton = cmdClose
    End Sub

    Private Sub frmRbtXml_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        txtOut.Text = frmAutoJobList.Instance.txtFolder.Text
    End Sub

    Private Sub pick(ByVal t As TextBox)
        Using dlg As New FolderBrowserDialog
            dlg.SelectedPath = t.Text
            If dlg.ShowDialog(Me) = DialogResult.OK Then t.Text = dlg.SelectedPath
        End Using
    End Sub

    Private Sub cmdIn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdIn.Click
        pick(txtIn)
    End Sub

    Private Sub cmdOut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOut.Click
        pick(txtOut)
    End Sub

    Private Sub cmdConvert_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdConvert.Click
        If Not IO.Directory.Exists(txtIn.Text) OrElse Not IO.Directory.Exists(txtOut.Text) Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        Try
            If New clsRbtFile().JobFile(txtIn.Text, txtOut.Text) Then Me.Close()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
