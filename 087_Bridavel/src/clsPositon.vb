''' <summary>
''' Stores positions by point number in two index-aligned lists, with the numbers in m_PnoList and
''' the data at the same index in m_PointList. SetPointPos adds or replaces an entry, and
''' GetPointPos reads it back through ByRef arguments. Both find the entry through the private index
''' lookup.
''' </summary>
Public Class clsPositon
    Private Structure PointData
        Dim orgAxis As Integer
        Dim sp As Byte
        Dim rbtPsi() As Double
        Dim posit() As Double
    End Structure
    Private m_PointList As List(Of PointData) = New List(Of PointData)
    Private m_PnoList As List(Of Integer) = New List(Of Integer)

    Public Sub New()

    End Sub

    Public Sub SetPointPos(pNo As Integer, OrgAxis As Integer, sp As Byte, ByVal rbtPsi() As Double, ByVal posit() As Double)
        Dim pData As PointData
        ReDim pData.rbtPsi(8)
        ReDim pData.posit(5)
        Dim index = GetPointPos(pNo)
        pData.orgAxis = OrgAxis
        pData.sp = sp
        ' Copies exactly nine robot values and six position values, so shorter input arrays throw
        ' IndexOutOfRangeException.
        For i = 0 To 8
            pData.rbtPsi(i) = rbtPsi(i)
        Next
        For i = 0 To 5
            pData.posit(i) = posit(i)
        Next

        ' Unknown numbers are appended to both lists together, which keeps their indexes matched.
        If index = -1 Then
            m_PointList.Add(pData)
            m_PnoList.Add(pNo)
        Else
            m_PointList(index) = pData
        End If
    End Sub

    Public Function GetPointPos(pNo As Integer, ByRef OrgAxis As Integer, ByRef sp As Byte, ByRef rbtPsi() As Double, ByRef posit() As Double) As Boolean
        Dim pData As PointData
        ReDim pData.rbtPsi(8)
        ReDim pData.posit(5)
        Dim index = GetPointPos(pNo)
        ' On a miss, the ByRef arguments keep the values the caller passed in.
        If index = -1 Then Return False
        pData = m_PointList(index)
        OrgAxis = pData.orgAxis
        sp = pData.sp
        ' These return the stored array objects themselves, so a caller that changes their
        ' elements changes the kept point.
        rbtPsi = pData.rbtPsi
        posit = pData.posit
        Return True
    End Function

    Private Function GetPointPos(pNo As Integer) As Integer
        Dim index = -1
        If m_PnoList.Count <= 0 Then Return index
        index = m_PnoList.IndexOf(pNo)
        Return index
    End Function

End Class
