Option Strict Off
Option Explicit On
Imports Microsoft.DirectX

Partial Class frmRecorder
    ''' <summary>Indexes of the File menu items (the separators between them take 1, 4, 6 and 8).</summary>
    Private Enum mnSubFileClassId As Short
        mnSubFileNewId = 0
        mnSubFileOpenId = 2
        mnSubFileSaveAsId = 3
        mnSubFileExportId = 5
        mnSubFileNewWinId = 7
        mnSubFileEndId = 9
    End Enum

    ''' <summary>Indexes of the Point menu items (separators at 2, 6 and 8).</summary>
    Private Enum mnSubPointClassId As Short
        mnSubPointAppendId = 0
        mnSubPointInsertId = 1
        mnSubPointModifyId = 3
        mnSubPointRenameId = 4
        mnSubPointInputNameId = 5
        mnSubPointDeleteId = 7
        mnSubPointSendAxisId = 9
    End Enum

    ''' <summary>Indexes of the axis menu: robots 1 and 2 (0, 1), the positioner and the I/O devices.</summary>
    Private Enum mnSub2AxisClassId As Short
        mnSub2Axis_0PosiId = 2
        mnSub2Axis_0DevId = 3
    End Enum
    Private Shared Function toRow(ByVal d As PosData) As String()
        Dim r(mdlPosRecFile.PosRecItems - 1) As String
        Dim k As Integer = 0
        For n As Integer = 0 To 1
            With d.rbtpi(n)
                r(k) = CStr(.isp) : r(k + 1) = PosRecText(.ix) : r(k + 2) = PosRecText(.iy) : r(k + 3) = PosRecText(.iz)
                r(k + 4) = PosRecText(.ia) : r(k + 5) = PosRecText(.ib) : r(k + 6) = PosRecText(.ic)
            End With
            For j As Integer = 0 To 8
                r(k + 7 + j) = PosRecText(d.robot(n, j))
            Next
            For j As Integer = 0 To 5
                r(k + 16 + j) = PosRecText(d.posi(n, j))
            Next
            k += 22
        Next
        For j As Integer = 0 To 14
            r(44 + j) = PosRecText(d.dev(j))
        Next
        For n As Integer = 0 To 1
            k = 59 + 7 * n
            r(k) = If(d.jmkfname(n), "")
            r(k + 1) = PosRecText(d.jmkpos(n).X) : r(k + 2) = PosRecText(d.jmkpos(n).Y) : r(k + 3) = PosRecText(d.jmkpos(n).Z)
            r(k + 4) = PosRecText(d.jmknml(n).X) : r(k + 5) = PosRecText(d.jmknml(n).Y) : r(k + 6) = PosRecText(d.jmknml(n).Z)
            r(73 + 2 * n) = CStr(d.tdm(n)) : r(74 + 2 * n) = CStr(d.trch(n))
        Next
        r(77) = "0" : r(78) = "0"
        For n As Integer = 0 To 1
            For s As Integer = 0 To 1
                k = 79 + 6 * n + 3 * s
                r(k) = CStr(d.search(n, s).isx) : r(k + 1) = CStr(d.search(n, s).isy) : r(k + 2) = CStr(d.search(n, s).isz)
            Next
        Next
        Return r
    End Function

    Private Shared Function fromRow(ByVal name As String, ByVal r() As String) As PosData
        Dim d As New PosData
        d.Initialize()
        d.itmname = name
        Dim k As Integer = 0
        For n As Integer = 0 To 1
            d.rbtpi(n).isp = CByte(Math.Max(0, Math.Min(255, PosRecNum(r(k)))))
            d.rbtpi(n).ix = PosRecNum(r(k + 1)) : d.rbtpi(n).iy = PosRecNum(r(k + 2)) : d.rbtpi(n).iz = PosRecNum(r(k + 3))
            d.rbtpi(n).ia = PosRecNum(r(k + 4)) : d.rbtpi(n).ib = PosRecNum(r(k + 5)) : d.rbtpi(n).ic = PosRecNum(r(k + 6))
            For j As Integer = 0 To 8
                d.robot(n, j) = PosRecNum(r(k + 7 + j))
            Next
            For j As Integer = 0 To 5
                d.posi(n, j) = PosRecNum(r(k + 16 + j))
            Next
            k += 22
        Next
        For j As Integer = 0 To 14
            d.dev(j) = PosRecNum(r(44 + j))
        Next
        For n As Integer = 0 To 1
            k = 59 + 7 * n
            d.jmkfname(n) = If(r(k) = "0", "", r(k))
            d.jmkpos(n) = New Vector3(PosRecNum(r(k + 1)), PosRecNum(r(k + 2)), PosRecNum(r(k + 3)))
            d.jmknml(n) = New Vector3(PosRecNum(r(k + 4)), PosRecNum(r(k + 5)), PosRecNum(r(k + 6)))
            d.tdm(n) = CByte(PosRecNum(r(73 + 2 * n)))
            d.trch(n) = CByte(PosRecNum(r(74 + 2 * n)))
        Next
        For n As Integer = 0 To 1
            For s As Integer = 0 To 1
                k = 79 + 6 * n + 3 * s
                d.search(n, s).isx = CInt(PosRecNum(r(k))) : d.search(n, s).isy = CInt(PosRecNum(r(k + 1))) : d.search(n, s).isz = CInt(PosRecNum(r(k + 2)))
            Next
        Next
        Return d
    End Function

    ''' <summary>Saves the list into path, or into a file the user chooses when path is "".</summary>
    Private Sub saveFile(Optional ByVal path As String = "")
        If path = "" Then path = PosRecChooseFile(True, m_FilePath)
        If path = "" Then Exit Sub
        Dim names As New List(Of String)
        Dim rows As New List(Of String())
        For i As Integer = 0 To lstPos.Items.Count - 1
            names.Add(m_PosData(i).itmname)
            rows.Add(toRow(m_PosData(i)))
        Next
        SavePosRec(path, names, rows)
        m_FilePath = path
        m_bEdit = False
    End Sub

    ''' <summary>Replaces the list with the positions of a file the user chooses.</summary>
    Private Sub loadFile()
        Dim path As String = PosRecChooseFile(False, m_FilePath)
        If path = "" Then Exit Sub
        Dim names As New List(Of String)
        Dim rows As New List(Of String())
        LoadPosRec(path, names, rows)
        lstPos.Items.Clear()
        ReDim m_PosData(Math.Max(0, names.Count - 1))
        m_PosData(0).Initialize()
        For i As Integer = 0 To names.Count - 1
            m_PosData(i) = fromRow(names(i), rows(i))
            lstPos.Items.Add(names(i))
        Next
        m_FilePath = path
        m_bEdit = False
    End Sub
End Class
