Option Strict Off
Option Explicit On

''' <summary>
''' Picks jobs from another job folder (SelFolder): the jobs (job*.xml) are listed with number
''' and name, and OK copies the checked ones into the job list's AutoProg\Copy folder, from
''' where the list pastes them; g_SelectOK tells that OK was pressed with jobs checked.
''' </summary>
Friend Class frmAutoSelectJob
    Inherits System.Windows.Forms.Form

    Public SelFolder As String = ""
    Public g_SelectOK As Boolean

    Private ReadOnly lstJobs As New CheckedListBox
    Private WithEvents cmdOK As New Button
    Private WithEvents cmdCancel As New Button
    Private ReadOnly m_Files As New List(Of String)

    Public Sub New()
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(420, 360)
        lstJobs.SetBounds(8, 8, 404, 308)
        lstJobs.CheckOnClick = True
        lstJobs.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        cmdOK.SetBounds(236, 324, 84, 28) : cmdOK.Text = "OK"
        cmdCancel.SetBounds(328, 324, 84, 28) : cmdCancel.Text = "Cancel"
        cmdOK.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        cmdCancel.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Me.Controls.AddRange(New Control() {lstJobs, cmdOK, cmdCancel})
        Me.CancelButton = cmdCancel
    End Sub

    Private Sub frmAutoSelectJob_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        g_SelectOK = False
        Me.Text = SelFolder
        lstJobs.Items.Clear()
        m_Files.Clear()
        If SelFolder = "" OrElse Not IO.Directory.Exists(SelFolder) Then Exit Sub
        Dim xml As New CXMLIO
        For Each f As String In IO.Directory.GetFiles(SelFolder, "job*.xml")
            Try
                xml.LoadXML(f)
                lstJobs.Items.Add(xml.GetJobNumberByIndex(0).ToString("D5") & "  " & xml.GetJobNameByIndex(0))
                m_Files.Add(f)
            Catch ex As Exception
                ' A file that is not a job is not listed.
            End Try
        Next
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        If lstJobs.CheckedIndices.Count = 0 Then Exit Sub
        Dim dest As String = frmAutoJobList.Instance.txtFolder.Text & "\AutoProg\Copy"
        If IO.Directory.Exists(dest) Then IO.Directory.Delete(dest, True)
        IO.Directory.CreateDirectory(dest)
        For Each i As Integer In lstJobs.CheckedIndices
            IO.File.Copy(m_Files(i), IO.Path.Combine(dest, IO.Path.GetFileName(m_Files(i))), True)
        Next
        g_SelectOK = True
        Me.Hide()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        g_SelectOK = False
        Me.Hide()
    End Sub
End Class
