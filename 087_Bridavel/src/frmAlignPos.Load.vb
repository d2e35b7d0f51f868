Option Strict Off
Option Explicit On

Partial Friend Class frmAlignPos
    ''' <summary>Starts from zero and lists the axis data of the row selected in the make window.</summary>
    Private Sub frmAlignPos_Load(ByVal sender As Object, ByVal e As EventArgs)
        initAlign()
        ShowAlignList()
    End Sub
End Class
