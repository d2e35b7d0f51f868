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

    ''' <summary>The edit, align and tool menus act on selected parts: they are enabled only with a selection.</summary>
    Private Sub setMenu()
        Dim sel As Boolean = dg.SelectedRows.Count > 0
        For Each arr As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray In New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray() {mnSubEdit, mnSubAlign, mnSubTool}
            ' The menu's items are the first item's siblings.
            Dim first As ToolStripMenuItem = Nothing
            Try
                first = arr(0)
            Catch ex As Exception
            End Try
            If first Is Nothing OrElse first.Owner Is Nothing Then Continue For
            For Each it As ToolStripItem In first.Owner.Items
                If TypeOf it Is ToolStripMenuItem Then it.Enabled = sel
            Next
        Next
    End Sub
End Class
