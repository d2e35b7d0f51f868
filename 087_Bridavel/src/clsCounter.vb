''' <summary>
''' Keeps a fixed table of integer counters, numbered from 1 and shared through a single lazily
''' created instance. XML-driven steps read attributes through g_XmlIO and pass them to SetVal,
''' SetNo or CalucNo. The calculation methods read operands through GetNo, compute in caluc and
''' store the result through SetVal. Each slot pairs a value with a flag that GetNo returns as its
''' result, so countClr must run before counters are read. In the counter methods, an out-of-range
''' number yields False instead of an exception.
''' </summary>
Public Class clsCounter
    Public COUNT_MAX As Integer = 255
    Public Structure Work
        Dim nValue As Integer
        Dim setFlg As Boolean
    End Structure
    ''' <summary>
    ''' COUNT_MAX is initialized first because it is declared first, so this holds 255 slots,
    ''' indices 0 to 254, for counters 1 to 255. Changing COUNT_MAX later does not resize the array.
    ''' </summary>
    Private m_CountVal(COUNT_MAX - 1) As Work
    Private Shared _instance As clsCounter '自クラスの唯一のインスタンス

    Public Shared ReadOnly Property Instance() As clsCounter
        Get
            If _instance Is Nothing Then '初めてインスタンスを生成
                _instance = New clsCounter()
            End If
            Return _instance
        End Get
    End Property

    Public Sub countClr()
        Dim i As Integer
        For i = 0 To COUNT_MAX - 1
            m_CountVal(i).nValue = 0
            m_CountVal(i).setFlg = True
        Next
    End Sub

    Public Function SetCounterXml(jobIndex As Integer, stepNo As Integer) As Boolean
        Dim strTmp As String
        Dim tgtNo As Integer
        Dim srcNo As Integer
        Dim strType As String
        Dim retFlg As Boolean
        strType = g_XmlIO.GetInstTypeName(jobIndex, stepNo)
        strTmp = g_XmlIO.GetTypeAttribute(jobIndex, stepNo, strType, "Left")
        ' Both calls to SetCounterXml's helpers below write into the counter named by Right. For
        ' "Data", Left is a literal value; otherwise the Left counter is copied into it.
        tgtNo = clsCommFunc.Str2Int(strTmp)
        strTmp = g_XmlIO.GetTypeAttribute(jobIndex, stepNo, strType, "Right")
        srcNo = clsCommFunc.Str2Int(strTmp)
        If strType = "Data" Then
            retFlg = SetVal(srcNo, tgtNo)
        Else
            retFlg = SetNo(tgtNo, srcNo)
        End If
        SetCounterXml = retFlg
    End Function
    Public Function CountCalXml(jobIndex As Integer, stepNo As Integer) As Boolean
        Dim strType As String
        Dim itemTypeId As Integer
        Dim itemVal(2) As String
        Dim itemNo(2) As Integer
        Dim i As Integer
        Dim retFlg As Boolean

        strType = g_XmlIO.GetInstTypeName(jobIndex, stepNo)
        ' The type index selects the operation in caluc. The three parameter attributes become the
        ' destination counter and the two source counters, in that order.
        itemTypeId = g_ITbl.m_Calcu.getAttrIndex(strType)
        itemVal(0) = g_XmlIO.GetTypeAttribute(jobIndex, stepNo, strType, g_ITbl.m_Calcu.getParaAttr(0))
        itemVal(1) = g_XmlIO.GetTypeAttribute(jobIndex, stepNo, strType, g_ITbl.m_Calcu.getParaAttr(1))
        itemVal(2) = g_XmlIO.GetTypeAttribute(jobIndex, stepNo, strType, g_ITbl.m_Calcu.getParaAttr(2))

        For i = 0 To 2
            itemNo(i) = clsCommFunc.Str2Int(itemVal(i))
        Next
        retFlg = CalucNo(itemTypeId, itemNo(0), itemNo(1), itemNo(2))
        CountCalXml = retFlg
    End Function

    Public Function GetNo(no As Integer, ByRef value As Integer) As Boolean
        Dim retFlg As Boolean = True
        Try
            ' Numbers 0 or above 255 throw here and return False, and value may stay unchanged.
            value = m_CountVal(no - 1).nValue
            retFlg = m_CountVal(no - 1).setFlg
        Catch ex As Exception
            retFlg = False
        End Try
        Return retFlg
    End Function
    Public Function SetNo(orgNo As Integer, newNo As Integer) As Boolean
        Dim val As Integer
        Dim retFlg As Boolean = True
        Try
            ' Fails when the source counter is out of range or its flag is False.
            If (Not GetNo(orgNo, val)) Then
                Return False
            End If
            m_CountVal(newNo - 1).nValue = val
            m_CountVal(newNo - 1).setFlg = True
        Catch ex As Exception
            retFlg = False
        End Try
        Return retFlg
    End Function
    Public Function SetVal(setNo As Integer, Value As Integer) As Boolean
        Dim retFlg As Boolean = True
        Try
            m_CountVal(setNo - 1).nValue = Value
            m_CountVal(setNo - 1).setFlg = True
        Catch ex As Exception
            retFlg = False
        End Try
        Return retFlg
    End Function
    Public Function CalucNo(type As Integer, setNo As Integer, no1 As Integer, no2 As Integer) As Boolean
        Dim nVal(2) As Integer
        Dim retFlg As Boolean
        ' Both operands are read even if the first read fails. nVal(0) receives the result.
        retFlg = GetNo(no1, nVal(1))
        retFlg = retFlg And GetNo(no2, nVal(2))
        If (retFlg = False) Then
            Return False
        End If
        retFlg = caluc(type, nVal)
        If (retFlg = False) Then
            Return retFlg
        End If
        retFlg = SetVal(setNo, nVal(0))
        Return retFlg
    End Function
    Public Function CalucVal(type As Integer, setNo As Integer, value As Integer, no As Integer) As Boolean
        Dim nVal(2) As Integer
        Dim retFlg As Boolean
        ' The literal value is the first operand. For example, type 1 with value 10 and counter no
        ' holding 3 stores 7 in setNo.
        nVal(1) = value
        retFlg = GetNo(no, nVal(2))
        If (retFlg = False) Then
            Return False
        End If
        retFlg = caluc(type, nVal)
        If (retFlg = False) Then
            Return retFlg
        End If
        retFlg = SetVal(setNo, nVal(0))
        Return retFlg
    End Function

    Private Function caluc(type As Integer, ByRef val() As Integer) As Boolean
        Try
            Select Case type
                Case 0
                    val(0) = val(1) + val(2)
                Case 1
                    val(0) = val(1) - val(2)
                Case 2
                    val(0) = val(1) * val(2)
                Case 3
                    If (val(2) = 0) Then
                        Return False
                    Else
                        ' "/" divides as floating point and CInt rounds to even, so 7/2 gives 4
                        ' and 5/2 gives 2.
                        val(0) = CInt(val(1) / val(2))
                    End If
                Case 4
                    ' Mod by zero throws and returns False. Overflow in +, - or * also throws and
                    ' returns False, so the counter is left unchanged.
                    val(0) = val(1) Mod val(2)
                Case Else
                    Return False
            End Select
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
End Class
