Option Strict Off
Option Explicit On

''' <summary>
''' Edits one weld-condition table in a grid: the rows as they stand in the database, new
''' rows added at the end. OK writes the changed cells (by the key column) and the new rows.
''' </summary>
Friend Class frmEditTable
    Inherits System.Windows.Forms.Form

    Private ReadOnly m_Table As String
    Private ReadOnly m_Key As String
    Protected ReadOnly dgv As New DataGridView
    Private WithEvents cmdOK As New Button
    Private WithEvents cmdCancel As New Button
    Private m_Data As DataTable

    Protected Sub New(ByVal table As String, ByVal key As String)
        m_Table = table
        m_Key = key
        Me.Text = table
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(720, 420)
        dgv.SetBounds(8, 8, 704, 368)
        dgv.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        cmdOK.SetBounds(536, 384, 84, 28) : cmdOK.Text = "OK"
        cmdCancel.SetBounds(628, 384, 84, 28) : cmdCancel.Text = "Cancel"
        cmdOK.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        cmdCancel.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Me.Controls.AddRange(New Control() {dgv, cmdOK, cmdCancel})
        Me.CancelButton = cmdCancel
    End Sub

    Private Sub frmEditTable_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        g_Sqlite.ConnectionOpen()
        m_Data = g_Sqlite.ReadAllDataASC(m_Table, m_Key)
        g_Sqlite.ConnectionClose()
        m_Data.AcceptChanges()
        dgv.DataSource = m_Data
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        dgv.EndEdit()
        g_Sqlite.ConnectionOpen()
        Try
            For Each row As DataRow In m_Data.Rows
                Select Case row.RowState
                    Case DataRowState.Modified
                        For Each col As DataColumn In m_Data.Columns
                            If Not Object.Equals(row(col, DataRowVersion.Original), row(col)) Then
                                g_Sqlite.UpdateField(m_Table, col.ColumnName, row(col), m_Key, row(m_Key, DataRowVersion.Original))
                            End If
                        Next
                    Case DataRowState.Added
                        Dim names As New List(Of String)
                        Dim values As New List(Of String)
                        For Each col As DataColumn In m_Data.Columns
                            names.Add(col.ColumnName)
                            values.Add("'" & CStr(If(IsDBNull(row(col)), "", row(col))).Replace("'", "''") & "'")
                        Next
                        g_Sqlite.InsertRecord(m_Table, String.Join(",", names), String.Join(",", values))
                End Select
            Next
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

''' <summary>Gas and wire master (TBL1).</summary>
Friend Class frmEditTBL1
    Inherits frmEditTable
    Private Shared _instance As frmEditTBL1
    Public Shared ReadOnly Property Instance() As frmEditTBL1
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then _instance = New frmEditTBL1()
            Return _instance
        End Get
    End Property
    Public Sub New()
        MyBase.New(TBL1.TABLENAME, "ID_GasWire")
    End Sub
End Class

''' <summary>Joint master (TBL2).</summary>
Friend Class frmEditTBL2
    Inherits frmEditTable
    Private Shared _instance As frmEditTBL2
    Public Shared ReadOnly Property Instance() As frmEditTBL2
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then _instance = New frmEditTBL2()
            Return _instance
        End Get
    End Property
    Public Sub New()
        MyBase.New(TBL2.TABLENAME, "ID_Joint")
    End Sub
End Class
