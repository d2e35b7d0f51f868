''' <summary>
''' Lets the user choose an .xlsx cut-result file and a read pitch, then passes the caller-set
''' Mount, selRowIndex and partsId, with that pitch, to CKOMMICSFile.ImportKOMMICSCutResult. The
''' caller must set those three properties before the dialog opens. The dialog reports OK only when
''' the import returns without an exception.
''' </summary>
Public Class frmSelectKOMMICS
    Public Property Mount As String
    Public Property selRowIndex As Integer
    Public Property partsId As String
    Public Property pitch As Integer

    Private Sub cmdRead_Click(sender As Object, e As EventArgs) Handles cmdRead.Click

        Dim ofDialog As New OpenFileDialog
        ofDialog.Filter = "CutResultファイル(*.xlsx)|*.xlsx|" & _
"すべてのファイル(*.*)|*.*"
        If ofDialog.ShowDialog() = vbOK Then
            'ファイル名をテキストボックスに表示
            txtFolder.Text = ofDialog.FileName
        End If
    End Sub

    Private Sub ButOk_Click(sender As Object, e As EventArgs) Handles ButOk.Click
        ' isAll is False until RadioAll fires, so a numeric pitch is required unless the user
        ' picked the all option.
        If Not isAll Then
            If Not IsNumeric(TextPitch.Text) Then
                MessageBox.Show("読み込みピッチを指定してください", "警告", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                TextPitch.Select()
                Exit Sub
            End If
        Else
            ' Reading every row is expressed as a pitch of 1.
            TextPitch.Text = "1"
        End If

        Cursor.Current = Cursors.WaitCursor
        Dim KommicsFile As New CKOMMICSFile
        KommicsFile.Mount = Mount
        KommicsFile.selRowIndex = selRowIndex
        KommicsFile.partsId = partsId
        KommicsFile.pitch = TextPitch.Text
        Try
            KommicsFile.ImportKOMMICSCutResult(txtFolder.Text)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "警告", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            ' The form is not closed here, so the user can change the file or pitch and try again.
            Me.DialogResult = DialogResult.Cancel
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub ButCancel_Click(sender As Object, e As EventArgs) Handles ButCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Set only by the two radio-button handlers below.
    ''' </summary>
    Dim isAll As Boolean

    Private Sub RadioAll_CheckedChanged(sender As Object, e As EventArgs) Handles RadioAll.CheckedChanged
        isAll = True
    End Sub

    Private Sub RadioPitch_CheckedChanged(sender As Object, e As EventArgs) Handles RadioPitch.CheckedChanged
        isAll = False
    End Sub

    Private Sub frmTrajectXml_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Making the minimum and maximum sizes equal to this size keeps the form from being
        ' resized.
        Me.Size = New Size(623, 233)
        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size

    End Sub
End Class
