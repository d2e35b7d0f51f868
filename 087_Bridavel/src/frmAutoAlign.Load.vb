Option Strict Off
Option Explicit On

Partial Friend Class frmAutoAlign
    ''' <summary>No point is taken yet and the boxes start at 0.</summary>
    Private Sub frmAutoAlign_Load(ByVal sender As Object, ByVal e As EventArgs)
        initAlign()
    End Sub
End Class
