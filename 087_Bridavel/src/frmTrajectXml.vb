Option Strict Off
Option Explicit On

''' <summary>
''' The job window's "Import Trajectory File": the weld lines of a trajectory XML
''' (Root/Define/WeldLine/Point, read by clsVridgeRfile), lying on a part of the model shown in
''' the view, go into the job being edited (the job list's g_JobNumber, in the job file g_XmlIO
''' holds) as its first steps, through the same conversion as the weld-line import of the job
''' list (frmSelectParts.ImportWeldLines); the job window then shows them.
''' </summary>
Friend Class frmTrajectXml
    Inherits System.Windows.Forms.Form

    Friend ReadOnly txtFolder As New TextBox
    Friend ReadOnly cboParts As New ComboBox
    Friend WithEvents cmdRead As New Button
    Friend WithEvents ButOk As New Button
    Friend WithEvents ButCancel As New Button

    Public Sub New()
        Me.Text = "Import Trajectory File"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(480, 110)
        Dim l1 As New Label With {.Text = "XML"}
        Dim l2 As New Label With {.Text = "Part"}
        l1.SetBounds(8, 12, 60, 20)
        l2.SetBounds(8, 42, 60, 20)
        txtFolder.SetBounds(72, 10, 340, 22)
        cmdRead.SetBounds(418, 9, 54, 24) : cmdRead.Text = "..."
        cboParts.SetBounds(72, 40, 400, 22)
        cboParts.DropDownStyle = ComboBoxStyle.DropDownList
        ButOk.SetBounds(296, 74, 84, 28) : ButOk.Text = "OK"
        ButCancel.SetBounds(388, 74, 84, 28) : ButCancel.Text = "Cancel"
        Me.Controls.AddRange(New Control() {l1, l2, txtFolder, cmdRead, cboParts, ButOk, ButCancel})
        Me.CancelButton = ButCancel
    End Sub

    ''' <summary>Each time the dialog comes up: the parts of the view's model, the first work part chosen.</summary>
    Private Sub frmTrajectXml_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.VisibleChanged
        If Not Visible Then Exit Sub
        cboParts.Items.Clear()
        If g_PartsInfo Is Nothing Then Exit Sub
        For k As Integer = 0 To UBound(g_PartsInfo)
            cboParts.Items.Add(g_PartsInfo(k).objname)
            If cboParts.SelectedIndex < 0 And g_PartsInfo(k).kbn = 1 Then cboParts.SelectedIndex = k
        Next
        If cboParts.SelectedIndex < 0 And cboParts.Items.Count > 0 Then cboParts.SelectedIndex = 0
    End Sub

    Private Sub cmdRead_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdRead.Click
        Using dlg As New OpenFileDialog
            dlg.Filter = "XML (*.xml)|*.xml|*.*|*.*"
            If dlg.ShowDialog(Me) = DialogResult.OK Then txtFolder.Text = dlg.FileName
        End Using
    End Sub

    Private Sub ButOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButOk.Click
        If txtFolder.Text = "" Or cboParts.SelectedIndex < 0 Then Exit Sub
        ' The job's edits are kept before the import reads the job file again.
        Dim jobFile As String = g_XmlIO.GetFileName()
        g_XmlIO.SaveXML(jobFile)
        If Not frmSelectParts.ImportWeldLines(Me, txtFolder.Text, cboParts.SelectedIndex, frmAutoJobList.Instance.g_JobNumber, jobFile) Then Exit Sub
        If g_DispCtrl.m_AutoJobWindow Then frmAutoJobWindow.Instance.RenewGrid()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ButCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
