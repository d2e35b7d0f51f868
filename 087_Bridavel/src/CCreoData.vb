Option Strict Off
Option Explicit On
Imports Microsoft.DirectX

''' <summary>
''' Weld lines of a "90," row (shape definitions): from field 33 on, each shape takes 12 fields,
''' its type letter ("S" straight, "C" arc) and then its coordinates.
''' </summary>
Friend Class CCreoData
    Private Const mc_FirstShape As Integer = 33
    Private Const mc_ShapeFields As Integer = 12

    ''' <summary>How many whole shapes a row of fieldCount fields holds.</summary>
    Public Shared Function GetLineShapeMax(ByVal fieldCount As Integer) As Integer
        If fieldCount <= mc_FirstShape Then Return 0
        Return (fieldCount - mc_FirstShape) \ mc_ShapeFields
    End Function

    ''' <summary>How many shapes the "90," row buf defines (shapes with a type letter).</summary>
    Public Shared Function GetShapeDefinitionNum(ByVal buf As String) As Integer
        Dim f() As String = Split(buf, ",")
        Dim n As Integer = 0
        For s As Integer = 0 To GetLineShapeMax(f.Length) - 1
            If Trim(f(mc_FirstShape + mc_ShapeFields * s)) <> "" Then n += 1
        Next
        Return n
    End Function
End Class

''' <summary>Points along a circular arc given by three of its points.</summary>
Friend Class CCreoArcLocus

    ''' <summary>
    ''' The points of the arc from p1 through p2 to p3 at every pitch of arc length after p1
    ''' (p1 itself left out, as on straight lines). Collinear points give an empty list.
    ''' </summary>
    Public Function CoordinateCalculation(ByVal p1 As Vector3, ByVal p2 As Vector3, ByVal p3 As Vector3, ByVal pitch As Single) As List(Of Vector3)
        Dim ret As New List(Of Vector3)
        If pitch <= 0 Then Return ret
        Dim a As Vector3 = Vector3.Subtract(p2, p1)
        Dim b As Vector3 = Vector3.Subtract(p3, p1)
        Dim n As Vector3 = Vector3.Cross(a, b)
        Dim nn As Single = Vector3.Dot(n, n)
        If nn < 1.0E-20 Then Return ret
        ' Centre of the circle through p1, p2 and p3.
        Dim c As Vector3 = Vector3.Add(p1, Vector3.Scale(Vector3.Add(Vector3.Scale(Vector3.Cross(n, a), Vector3.Dot(b, b)), Vector3.Scale(Vector3.Cross(b, n), Vector3.Dot(a, a))), 1.0F / (2.0F * nn)))
        Dim u As Vector3 = Vector3.Subtract(p1, c)
        Dim r As Single = u.Length()
        If r <= 0 Then Return ret
        u = Vector3.Normalize(u)
        Dim w As Vector3 = Vector3.Normalize(Vector3.Cross(Vector3.Normalize(n), u))
        ' Angle of p3 measured from p1 in the sense that passes p2.
        Dim v3 As Vector3 = Vector3.Subtract(p3, c)
        Dim ang As Double = Math.Atan2(Vector3.Dot(v3, w), Vector3.Dot(v3, u))
        If ang <= 0 Then ang += 2 * Math.PI
        Dim cnt As Integer = CInt(Fix(r * ang / pitch))
        For k As Integer = 1 To cnt
            Dim t As Double = k * pitch / r
            ret.Add(Vector3.Add(c, Vector3.Add(Vector3.Scale(u, CSng(r * Math.Cos(t))), Vector3.Scale(w, CSng(r * Math.Sin(t))))))
        Next
        Return ret
    End Function
End Class
