''' <summary>
''' Shared trigonometry helpers built on Math.Atan: a quadrant-aware arctangent on Single and
''' clamped arcsine and arccosine on Double, plus constants for pi, a unit of 1000 and a small
''' near-zero threshold.
''' </summary>
Friend Class Utility

    Public Const g_pi As Double = 3.1415926535897  '圆周率
    Public Const gc_DXunit As Short = 1000         '单位
    Public Const MAI = 0.0000873    '一个很小的数

    '反正切值
    Public Shared Function Atn2(ByRef y As Single, ByRef x As Single) As Single
        ' When x is within MAI of zero, the result is ±pi/2 by the sign of y; y equal to zero
        ' gives -pi/2.
        If (Math.Abs(x) < MAI) Then
            If (y > 0) Then
                Atn2 = g_pi / 2
            Else
                Atn2 = -g_pi / 2
            End If
        Else
            Atn2 = Math.Atan(y / x)

            ' For negative x, shifting by pi moves the result into the left half-plane, e.g. y=1,
            ' x=-1: Atan(-1)=-pi/4, plus pi gives 3pi/4.
            If x < 0 Then
                If Atn2 < 0 Then
                    Atn2 = Atn2 + g_pi
                Else
                    Atn2 = Atn2 - g_pi
                End If
            End If

        End If
    End Function

    '反正弦值
    Public Shared Function Arcsin(ByVal x As Double) As Double
        ' Inputs at or beyond ±1 clamp to ±pi/2, since 2*Atan(1) equals pi/2.
        If (Math.Abs(x) >= 1) Then
            If x > 0 Then
                Return 2 * Math.Atan(1)
            Else
                Return -2 * Math.Atan(1)
            End If
        Else
            Return Math.Atan(x / (Math.Sqrt(-x * x + 1)))
        End If
    End Function

    '反余弦值
    Public Shared Function Arccos(ByVal x As Double) As Double
        If (Math.Abs(x) >= 1) Then
            If x > 0 Then
                Return 0
            Else
                Return 4 * Math.Atan(1)
            End If
        Else
            ' Computes pi/2 minus arcsin(x), so x=0 gives pi/2.
            Return Math.Atan((-x / (Math.Sqrt(-x * x + 1)))) + 2 * Math.Atan(1)
        End If
    End Function

End Class
