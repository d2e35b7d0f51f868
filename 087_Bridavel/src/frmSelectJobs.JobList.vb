Option Strict Off
Option Explicit On

Partial Friend Class frmSelectJobs
    ''' <summary>Lists the jobs of the folder's job index, in fListCol order.</summary>
    Private Sub showJobList()
        Try
            For Each h As OrgJobsList.RBTFileHead In ReadJobIndex(txtFolder.Text)
                dg.Rows.Add(JobIndexRow(h))
            Next
        Catch ex As Exception
            frmMsgBox.Instance.Disp(ex.Message, MsgBoxStyle.Exclamation, "")
        End Try
    End Sub
End Class
