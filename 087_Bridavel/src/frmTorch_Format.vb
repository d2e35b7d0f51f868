Option Strict Off
Option Explicit On

Partial Friend Class frmTorch
    ''' <summary>
    ''' Rewrites a number box with pCount decimals, as the other dialogs do: pCount = 1 turns
    ''' "12.345" into "12.3"; text that is not a number becomes 0.
    ''' </summary>
    Private Sub formatTextVal(ByRef pCount As Short, ByRef txtVal As System.Windows.Forms.TextBox)
        Dim sFormat As String
        Dim dVal As Double
        If pCount > 0 Then
            sFormat = "0." & New String("0"c, pCount)
        Else
            sFormat = "0"
        End If
        dVal = 0.0#
        If IsNumeric(txtVal.Text) Then dVal = Double.Parse(txtVal.Text)
        txtVal.Text = dVal.ToString(sFormat)
    End Sub
End Class
