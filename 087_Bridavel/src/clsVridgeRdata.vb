''' <summary>
''' Keeps one shared store of weld records, point records and robot position records, plus two
''' counters, all reached through a single instance that is created on first use. Callers fill the
''' lists with the Add methods and read entries back by index into a ByRef argument. init empties
''' all three lists and zeroes both counters. Each counter has its own mutex, so one thread can set
''' a count while another reads it.
''' </summary>
Public Class clsVridgeRdata
    '*****************************************************************************
    'シングルトン対応
    Private Shared _instance As clsVridgeRdata

    Public Shared ReadOnly Property Instance As clsVridgeRdata
        Get
            ' The first access creates the object and later accesses return the same one, so every
            ' caller shares the same lists and counters.
            If _instance Is Nothing Then
                _instance = New clsVridgeRdata
            End If
            Return _instance
        End Get
    End Property

    '*****************************************************************************

    Public Structure ST_WELD
        Dim id As String
        Dim type As String
        Dim leg_1 As String
        Dim leg_2 As String
        Dim gap As String
        Dim angle As String
        Dim weight As Double
        Dim s_point As Integer
        Dim pointCnt As Integer
        Dim Result As Boolean
        Dim etcAtt As String()
    End Structure

    Public Structure ST_POINT
        Dim name As String
        Dim start As String
        Dim VecX As Microsoft.DirectX.Vector3
        Dim VecY As Microsoft.DirectX.Vector3
        Dim VecZ As Microsoft.DirectX.Vector3
        Dim Tool_x As Double
        Dim Tool_y As Double
        Dim Tool_z As Double
    End Structure

    Public Structure ST_POSITION
        Dim sp As Integer
        Dim pos As Double()
    End Structure
    ''' <summary>
    ''' Public array of 24 attribute-name strings, kept as a fixed table for callers.
    ''' </summary>
    Public m_VridgeRAtt As String() = {"NUGGET_D", "ROOT_RADIUS", "SPOT_GRADE", "SPOT_WELD_NUMBER", _
                            "SPOT_WELD_P", "STEP_WELD_L", "STEP_WELD_N", "STEP_WELD_P", "WELD_CONCAVE", _
                            "WELD_CONVEX", "WELD_GC", "WELD_GR", "WELD_GROOVE", "WELD_GROUP", _
                            "WELD_MARK_F", "WELD_MARK_L", "WELD_MARK_T", "WELD_MATERIAL", "WELD_NOTE", _
                            "WELD_OUTWARD", "WELD_PENETRATION", "WELD_POWERFUL", "WELD_SEC_AREA", "WELD_SURF_FINISH"}


    Private m_WeldList As List(Of ST_WELD)
    Private m_PointList As List(Of ST_POINT)
    Private m_RbtPosiList As List(Of ST_POSITION)

    Private m_CnvCnt As Integer
    Private m_OutCnt As Integer

    Private m_CnvMut As Threading.Mutex = New Threading.Mutex
    Private m_OutMut As Threading.Mutex = New Threading.Mutex

    Public ReadOnly Property GetWeldCnt As Integer
        Get
            Return m_WeldList.Count
        End Get
    End Property
    Public ReadOnly Property GetPointCnt As Integer
        Get
            Return m_PointList.Count
        End Get
    End Property


    ''' <summary>
    ''' The constructor is private, so instances come only from Instance. The lists are created
    ''' here, so the count properties work even before init is called.
    ''' </summary>
    Private Sub New()
        m_WeldList = New List(Of ST_WELD)
        m_PointList = New List(Of ST_POINT)
        m_RbtPosiList = New List(Of ST_POSITION)
    End Sub

    Public Sub init()
        m_WeldList.Clear()
        m_PointList.Clear()
        m_RbtPosiList.Clear()

        m_CnvCnt = 0
        m_OutCnt = 0
    End Sub

    Public Sub AddWeldList(ByVal weld As ST_WELD)
        m_WeldList.Add(weld)
    End Sub

    Public Sub SetWeldList(ByVal index As Integer, ByVal weld As ST_WELD)
        ' An out-of-range index is ignored without error. For example, index 3 with 3 entries
        ' leaves the list unchanged.
        If index < 0 Or index >= m_WeldList.Count Then Exit Sub
        m_WeldList(index) = weld
    End Sub

    ''' <summary>
    ''' ST_WELD is a structure, so the caller gets a copy. Editing it changes nothing stored until
    ''' it is written back with SetWeldList. If the index is out of range, weld keeps whatever value
    ''' it had.
    ''' </summary>
    Public Sub GetWeldList(ByVal index As Integer, ByRef weld As ST_WELD)
        If index < 0 Or index >= m_WeldList.Count Then Exit Sub
        weld = m_WeldList(index)
    End Sub

    Public Sub AddPointList(ByVal point As ST_POINT)
        m_PointList.Add(point)
    End Sub

    Public Sub GetPointList(ByVal index As Integer, ByRef point As ST_POINT)
        If index < 0 Or index >= m_PointList.Count Then Exit Sub
        point = m_PointList(index)
    End Sub

    Public Sub AddPosition(ByVal posi As ST_POSITION)
        m_RbtPosiList.Add(posi)
    End Sub

    Public Sub GetPosition(ByVal index As Integer, ByRef posi As ST_POSITION)
        If index < 0 Or index >= m_RbtPosiList.Count Then Exit Sub
        posi = m_RbtPosiList(index)
    End Sub

    Public Sub SetCnvCnt(ByVal Cnt As Integer)
        ' WaitOne and ReleaseMutex must run on the same thread, and the mutex is released right
        ' after the single assignment.
        m_CnvMut.WaitOne()
        m_CnvCnt = Cnt
        m_CnvMut.ReleaseMutex()
    End Sub

    Public Function GetCnvCnt() As Integer
        ' The value is read under the lock and returned only after the mutex is released.
        Dim res As Integer = 0
        m_CnvMut.WaitOne()
        res = m_CnvCnt
        m_CnvMut.ReleaseMutex()

        Return res
    End Function

    Public Sub SetOutCnt(ByVal Cnt As Integer)
        m_OutMut.WaitOne()
        m_OutCnt = Cnt
        m_OutMut.ReleaseMutex()
    End Sub

    Public Function GetOutCnt() As Integer
        Dim res As Integer = 0
        m_OutMut.WaitOne()
        res = m_OutCnt
        m_OutMut.ReleaseMutex()

        Return res
    End Function

End Class
