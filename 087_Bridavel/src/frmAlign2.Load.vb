Option Strict Off
Option Explicit On
Imports Microsoft.DirectX

Partial Friend Class frmAlign2
    ''' <summary>The boxes start at 0 and no matrix is set; the first paint enables the current tab's rows.</summary>
    Private Sub frmAlign2_Load(ByVal sender As Object, ByVal e As EventArgs)
        initAlign()
    End Sub
End Class

Partial Friend Class frmAlign2
    ''' <summary>
    ''' Reads a shift file (.SHFT) as saveFile writes it: 8 lines of three box texts, the saved
    ''' position, 4 lines of 16 matrix values, 4 matrix flags and the tab (1-based).
    ''' </summary>
    Private Function openFile() As Boolean
        With cdgAlign2Open
            .CheckFileExists = True
            .Filter = "(*.SHFT)|*.SHFT"
            If .ShowDialog() <> DialogResult.OK Then Return False
        End With
        Try
            Dim lines As New List(Of String)
            For Each l As String In IO.File.ReadAllLines(cdgAlign2Open.FileName)
                If Trim(l) <> "" Then lines.Add(l)
            Next
            If lines.Count < 18 Then Return False
            For Index As Integer = 0 To 7
                Dim f() As String = Split(lines(Index), ",")
                For Side As Integer = 0 To Math.Min(2, UBound(f))
                    txtAlign(3 * Index + Side).Text = f(Side)
                    formatTextVal(3, txtAlign(3 * Index + Side))
                Next
            Next
            Dim p() As String = Split(lines(8), ",")
            m_SavePosition = New Vector3(CSng(p(0)), CSng(p(1)), CSng(p(2)))
            For Index As Integer = 0 To 3
                Dim m() As String = Split(lines(9 + Index), ",")
                Dim v(15) As Single
                For k As Integer = 0 To 15
                    v(k) = CSng(m(k))
                Next
                m_LocalMatrix(Index) = New Matrix With {.M11 = v(0), .M12 = v(1), .M13 = v(2), .M14 = v(3), .M21 = v(4), .M22 = v(5), .M23 = v(6), .M24 = v(7), .M31 = v(8), .M32 = v(9), .M33 = v(10), .M34 = v(11), .M41 = v(12), .M42 = v(13), .M43 = v(14), .M44 = v(15)}
                m_bSetMatrix(Index) = (Trim(lines(13 + Index)) = "1")
            Next
            tabAlign.SelectedIndex = Math.Max(0, Math.Min(tabAlign.TabCount - 1, CInt(lines(17)) - 1))
            Return True
        Catch ex As Exception
            MsgBox("Faild:<Read Parameter File>!!" & ex.Message)
            Return False
        End Try
    End Function
End Class
