Option Strict Off
Option Explicit On

Partial Public Class frmSelectJob_M2
    ''' <summary>Lists the jobs of the folder's job index.</summary>
    Private Sub CrtJobList()
        GridView.Rows.Clear()
        Try
            For Each h As OrgJobsList.RBTFileHead In ReadJobIndex(txtFolder.Text)
                Dim r() As Object = JobIndexRow(h)
                ' Number, name, steps, tool, station, date.
                GridView.Rows.Add(r(0), r(1), r(4), r(3), r(2), r(5))
            Next
        Catch ex As Exception
            frmMsgBox.Instance.Disp(ex.Message, MsgBoxStyle.Exclamation, "")
        End Try
    End Sub
End Class
