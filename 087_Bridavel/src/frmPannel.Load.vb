Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmPannel
    ''' <summary>Puts the pendant at its place (0, 400 twips) in front.</summary>
    Private Sub frmPannel_Load(ByVal sender As Object, ByVal e As EventArgs)
        Try
            setFront()
        Catch ex As DllNotFoundException
            ' No user32 (Mono on Linux): the same place through the form itself.
            Me.Location = New Point(0, CInt(400.0! / VB6.TwipsPerPixelY))
            Me.BringToFront()
        End Try
    End Sub
End Class
