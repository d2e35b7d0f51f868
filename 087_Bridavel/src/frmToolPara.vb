Option Strict Off
Option Explicit On

''' <summary>
''' Shows the tool data of the attached torches (robot, torch, single/tandem): TCP offset
''' X, Y, Z in mm and the angles A, B, C in degrees, refreshed every second.
''' </summary>
Friend Class frmToolPara
    Inherits System.Windows.Forms.Form

    Private Shared _instance As frmToolPara
    Private ReadOnly dgv As New DataGridView
    Private WithEvents tmrRefresh As New Timer With {.Interval = 1000}

    Public Shared ReadOnly Property Instance() As frmToolPara
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then _instance = New frmToolPara()
            Return _instance
        End Get
    End Property

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.SizableToolWindow
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(520, 160)
        dgv.Dock = DockStyle.Fill
        dgv.ReadOnly = True
        dgv.AllowUserToAddRows = False
        dgv.RowHeadersVisible = False
        For Each c As String In New String() {"Robot", "Torch", "Tandem", "X", "Y", "Z", "A", "B", "C"}
            dgv.Columns.Add(c, c)
        Next
        Me.Controls.Add(dgv)
    End Sub

    Private Sub frmToolPara_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        refreshData()
        tmrRefresh.Start()
    End Sub

    Private Sub frmToolPara_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        tmrRefresh.Stop()
    End Sub

    Private Sub tmrRefresh_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrRefresh.Tick
        refreshData()
    End Sub

    Private Sub refreshData()
        dgv.Rows.Clear()
        For rbt As Integer = 0 To 1
            For trch As Integer = 0 To 1
                For tdm As Integer = 0 To 1
                    With g_TorchInfo(rbt, trch, tdm)
                        If .attach Then
                            dgv.Rows.Add(rbt + 1, trch + 1, If(tdm = 1, "*", ""), .toolx.ToString("0.00"), .tooly.ToString("0.00"), .toolz.ToString("0.00"), .toola.ToString("0.00"), .toolb.ToString("0.00"), .toolc.ToString("0.00"))
                        End If
                    End With
                Next tdm
            Next trch
        Next rbt
    End Sub
End Class
