Option Strict Off
Option Explicit On

''' <summary>
''' Edits recorded positions picked in the position recorder: per position the robot's X, Y, Z,
''' A, B, C and the external axes R, S, T and U to L. The positions share their arrays with the
''' recorder's list, so an edited cell changes the recorded position itself.
''' </summary>
Friend Class frmRecorderEdit
    Inherits System.Windows.Forms.Form

    Private Shared _instance As frmRecorderEdit
    Private ReadOnly dgv As New DataGridView
    Private m_Data() As frmRecorder.PosData
    Private Shared ReadOnly Cols() As String = {"X", "Y", "Z", "A", "B", "C", "R", "S", "T", "U", "V", "W", "J", "K", "L"}

    Public Shared ReadOnly Property Instance() As frmRecorderEdit
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then _instance = New frmRecorderEdit()
            Return _instance
        End Get
    End Property

    Public Sub New()
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(760, 260)
        dgv.Dock = DockStyle.Fill
        dgv.AllowUserToAddRows = False
        dgv.AllowUserToDeleteRows = False
        dgv.Columns.Add("Name", "")
        dgv.Columns(0).ReadOnly = True
        For Each c As String In Cols
            dgv.Columns.Add(c, c)
            dgv.Columns(c).Width = 46
        Next
        Me.Controls.Add(dgv)
        AddHandler dgv.CellEndEdit, AddressOf dgv_CellEndEdit
    End Sub

    Public Sub setPosData(ByVal data() As frmRecorder.PosData)
        m_Data = data
    End Sub

    ''' <summary>Shows the positions handed in.</summary>
    Public Sub initialize()
        g_DispCtrl.m_RecorderEdit = True
        dgv.Rows.Clear()
        If m_Data Is Nothing Then Exit Sub
        For Each d As frmRecorder.PosData In m_Data
            Dim v As New List(Of Object) From {d.itmname}
            v.Add(d.rbtpi(0).ix) : v.Add(d.rbtpi(0).iy) : v.Add(d.rbtpi(0).iz)
            v.Add(d.rbtpi(0).ia) : v.Add(d.rbtpi(0).ib) : v.Add(d.rbtpi(0).ic)
            For j As Integer = 6 To 8
                v.Add(d.robot(0, j))
            Next
            For j As Integer = 0 To 5
                v.Add(d.posi(0, j))
            Next
            dgv.Rows.Add(v.ToArray())
        Next
    End Sub

    Private Sub dgv_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        Dim v As Single
        Dim cell As DataGridViewCell = dgv.Rows(e.RowIndex).Cells(e.ColumnIndex)
        If Not Single.TryParse(CStr(cell.Value), v) Then
            cell.Value = 0
            v = 0
        End If
        Dim d As frmRecorder.PosData = m_Data(e.RowIndex)
        Dim c As Integer = e.ColumnIndex - 1
        ' The positions of the robot are an element of rbtpi; the arrays are the recorder's own.
        Select Case c
            Case 0 : d.rbtpi(0).ix = v
            Case 1 : d.rbtpi(0).iy = v
            Case 2 : d.rbtpi(0).iz = v
            Case 3 : d.rbtpi(0).ia = v
            Case 4 : d.rbtpi(0).ib = v
            Case 5 : d.rbtpi(0).ic = v
            Case 6 To 8 : d.robot(0, c) = v
            Case 9 To 14 : d.posi(0, c - 9) = v
        End Select
    End Sub

    Private Sub frmRecorderEdit_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        g_DispCtrl.m_RecorderEdit = False
    End Sub
End Class
