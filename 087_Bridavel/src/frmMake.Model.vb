Option Strict Off
Option Explicit On

Partial Friend Class frmMake
    ''' <summary>
    ''' Locks the cells that the row's kind leaves fixed: the axis (column 9), the control group
    ''' (10), the position (11 to 13) and the vector (14 to 16).
    ''' </summary>
    Private Sub dg_CellSetReadOnly(ByVal row As Integer, ByVal axis As Boolean, ByVal ctrl As Boolean, ByVal pos As Boolean, ByVal vec As Boolean)
        dg.Item(9, row).ReadOnly = axis
        dg.Item(10, row).ReadOnly = ctrl
        For c As Integer = 11 To 13
            dg.Item(c, row).ReadOnly = pos
        Next
        For c As Integer = 14 To 16
            dg.Item(c, row).ReadOnly = vec
        Next
    End Sub
End Class

Partial Friend Class frmMake
    ''' <summary>Starts a new robot (0) or work (1) model with no parts.</summary>
    Private Function createFile(ByVal kind As Short) As Boolean
        g_ModelPath.edtType = kind
        g_ModelPath.edtPath = If(kind = 0, gc_NewRobot, gc_NewWork)
        dg.Rows.Clear()
        txtName.Text = IO.Path.GetFileNameWithoutExtension(g_ModelPath.edtPath)
        m_Editing = False
        Return True
    End Function

    ''' <summary>Opens the robot (0) or work (1) model file path for editing.</summary>
    Private Function openFile2(ByVal kind As Short, ByVal path As String) As Boolean
        If String.IsNullOrEmpty(path) OrElse Not IO.File.Exists(path) Then Return False
        g_ModelPath.edtType = kind
        g_ModelPath.edtPath = path
        dg.Rows.Clear()
        If Not g_File.ReadDataFile(-1, path) Then Return False
        m_Editing = False
        Return True
    End Function

    ''' <summary>
    ''' The edit items that act on selected parts (delete, cut, copy, move, mount, layer, join,
    ''' split, box) and the align menu are enabled only with a selection; adding, pasting, undo,
    ''' the torch and select-all need none.
    ''' </summary>
    Private Sub setMenu()
        Dim sel As Boolean = dg.SelectedRows.Count > 0
        For Each i As Short In New Short() {2, 5, 6, 10, 11, 13, 14, 15, 17, 19, 20, 21, 23}
            mnSubEdit(i).Enabled = sel
        Next
        For Each i As Short In New Short() {0, 1, 2, 4, 6}
            mnSubAlign(i).Enabled = sel
        Next
        For Each kv As KeyValuePair(Of System.Windows.Forms.ToolStripItem, System.Windows.Forms.ToolStripMenuItem) In toolMenu()
            kv.Key.Enabled = kv.Value.Enabled
        Next
    End Sub
End Class
