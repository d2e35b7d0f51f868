Option Strict Off
Option Explicit On

Partial Friend Class frmAlign
    ''' <summary>Every tab starts from no move, no turn and scale 1.</summary>
    Private Sub frmAlign_Load(ByVal sender As Object, ByVal e As EventArgs)
        For idx As Short = 0 To 2
            initAlign(idx)
        Next
    End Sub
End Class
