Option Strict Off
Option Explicit On

''' <summary>
''' Edits one weld condition: its TBL3 record (joint, groove, wire, ...) and TBL4 record
''' (welding parameters), a row per field with the field's caption. OK writes the changed
''' fields and the update date.
''' </summary>
Friend Class frmCondition
    Inherits System.Windows.Forms.Form

    Private Shared _instance As frmCondition
    Private ReadOnly tab As New TabControl
    Private ReadOnly dgv3 As New DataGridView
    Private ReadOnly dgv4 As New DataGridView
    Private WithEvents cmdOK As New Button
    Private WithEvents cmdCancel As New Button
    Private m_ID As String = ""
    Private m_Rec3 As DataTable
    Private m_Rec4 As DataTable

    Public Shared ReadOnly Property Instance() As frmCondition
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then _instance = New frmCondition()
            Return _instance
        End Get
    End Property

    Public Sub New()
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(520, 560)
        tab.SetBounds(8, 8, 504, 508)
        tab.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        For Each g As DataGridView In New DataGridView() {dgv3, dgv4}
            g.Dock = DockStyle.Fill
            g.AllowUserToAddRows = False
            g.AllowUserToDeleteRows = False
            g.RowHeadersVisible = False
            g.Columns.Add("Field", "Field")
            g.Columns.Add("Caption", "")
            g.Columns.Add("Value", "")
            g.Columns(0).Visible = False
            g.Columns(1).ReadOnly = True
            g.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            g.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Next
        tab.TabPages.Add(TBL3.TABLENAME, TBL3.TABLENAME)
        tab.TabPages.Add(TBL4.TABLENAME, TBL4.TABLENAME)
        tab.TabPages(0).Controls.Add(dgv3)
        tab.TabPages(1).Controls.Add(dgv4)
        cmdOK.SetBounds(336, 524, 84, 28) : cmdOK.Text = "OK"
        cmdCancel.SetBounds(428, 524, 84, 28) : cmdCancel.Text = "Cancel"
        cmdOK.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        cmdCancel.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Me.Controls.AddRange(New Control() {tab, cmdOK, cmdCancel})
        Me.CancelButton = cmdCancel
    End Sub

    ''' <summary>The condition (ID_Condition) that the dialog edits.</summary>
    Public Sub SetIDCondition(ByVal id As String)
        m_ID = Replace(id, "'", "")
    End Sub

    Private Sub frmCondition_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Text = m_ID
        g_Sqlite.ConnectionOpen()
        m_Rec3 = g_Sqlite.GetRecord(TBL3.TABLENAME, "ID_Condition", m_ID)
        m_Rec4 = g_Sqlite.GetRecord(TBL4.TABLENAME, "ID_Condition", m_ID)
        g_Sqlite.ConnectionClose()
        Dim t3 As New TBL3
        Dim t4 As New TBL4
        fill(dgv3, m_Rec3, AddressOf t3.GetCaption)
        fill(dgv4, m_Rec4, AddressOf t4.GetCaption)
    End Sub

    Private Sub fill(ByVal g As DataGridView, ByVal rec As DataTable, ByVal caption As Func(Of String, String))
        g.Rows.Clear()
        If rec Is Nothing OrElse rec.Rows.Count = 0 Then Exit Sub
        For Each col As DataColumn In rec.Columns
            Dim i As Integer = g.Rows.Add(col.ColumnName, caption(col.ColumnName), rec.Rows(0)(col))
            ' The key stays as it is.
            If col.ColumnName = "ID_Condition" Then g.Rows(i).ReadOnly = True
        Next
    End Sub

    Private Function save(ByVal g As DataGridView, ByVal rec As DataTable, ByVal table As String) As Boolean
        If rec Is Nothing OrElse rec.Rows.Count = 0 Then Return False
        Dim changed As Boolean = False
        For Each r As DataGridViewRow In g.Rows
            Dim field As String = CStr(r.Cells(0).Value)
            Dim oldValue As String = CStr(If(IsDBNull(rec.Rows(0)(field)), "", rec.Rows(0)(field)))
            Dim newValue As String = CStr(If(r.Cells(2).Value Is Nothing, "", r.Cells(2).Value))
            If oldValue <> newValue Then
                g_Sqlite.UpdateField(table, field, newValue, "ID_Condition", m_ID)
                changed = True
            End If
        Next
        Return changed
    End Function

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        dgv3.EndEdit()
        dgv4.EndEdit()
        g_Sqlite.ConnectionOpen()
        Try
            Dim c3 As Boolean = save(dgv3, m_Rec3, TBL3.TABLENAME)
            Dim c4 As Boolean = save(dgv4, m_Rec4, TBL4.TABLENAME)
            If c3 Or c4 Then g_Sqlite.UpdateField(TBL3.TABLENAME, "LastUpdated", Now.ToString, "ID_Condition", m_ID)
        Catch ex As Exception
            frmMsgBox.Instance.Disp(ex.Message, MsgBoxStyle.Exclamation, "")
            Exit Sub
        Finally
            g_Sqlite.ConnectionClose()
        End Try
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
