Option Strict Off
Option Explicit On

''' <summary>
''' Asks for a new weld condition: its ID (unique in TBL3), joint (TBL2), gas and wire (TBL1)
''' and current range. SetFormID gives the starting values, GetFormID hands back the chosen ones
''' after OK.
''' </summary>
Friend Class frmCreateID
    Inherits System.Windows.Forms.Form

    Private Shared _instance As frmCreateID
    Private ReadOnly txtID As New TextBox
    Private ReadOnly cmbJoint As New ComboBox
    Private ReadOnly cmbGasWire As New ComboBox
    Private ReadOnly chkHigh As New CheckBox
    Private WithEvents cmdOK As New Button
    Private WithEvents cmdCancel As New Button
    Private m_ID As String = ""
    Private m_Joint As Integer = 1
    Private m_GasWire As Integer = 1
    Private m_High As Integer = 0

    Public Shared ReadOnly Property Instance() As frmCreateID
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then _instance = New frmCreateID()
            Return _instance
        End Get
    End Property

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(400, 170)
        Dim labels() As String = {"ID_Condition", "ID_Joint", "ID_GasWire"}
        For i As Integer = 0 To 2
            Dim l As New Label With {.Text = labels(i)}
            l.SetBounds(12, 14 + i * 30, 110, 20)
            Me.Controls.Add(l)
        Next
        txtID.SetBounds(128, 12, 260, 22)
        cmbJoint.SetBounds(128, 42, 260, 22) : cmbJoint.DropDownStyle = ComboBoxStyle.DropDownList
        cmbGasWire.SetBounds(128, 72, 260, 22) : cmbGasWire.DropDownStyle = ComboBoxStyle.DropDownList
        chkHigh.SetBounds(128, 100, 260, 22) : chkHigh.Text = My.Resources.FA_Select_15
        cmdOK.SetBounds(212, 132, 84, 28) : cmdOK.Text = "OK"
        cmdCancel.SetBounds(304, 132, 84, 28) : cmdCancel.Text = "Cancel"
        Me.Controls.AddRange(New Control() {txtID, cmbJoint, cmbGasWire, chkHigh, cmdOK, cmdCancel})
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdCancel
    End Sub

    Public Sub SetFormID(ByRef ans As Boolean, ByVal id As String, ByVal joint As Integer, ByVal gasWire As Integer, ByVal highCurrent As Integer)
        m_ID = If(id, "")
        m_Joint = joint
        m_GasWire = gasWire
        m_High = highCurrent
    End Sub

    Public Sub GetFormID(ByRef id As String, ByRef joint As Integer, ByRef gasWire As Integer, ByRef highCurrent As Integer)
        id = m_ID
        joint = m_Joint
        gasWire = m_GasWire
        highCurrent = m_High
    End Sub

    ''' <summary>Fills a combo with "id: name" of each row, in the language of the culture (name columns 1 to 3).</summary>
    Private Sub fillCombo(ByVal cmb As ComboBox, ByVal table As String, ByVal key As String, ByVal current As Integer)
        Dim lang As Integer = 2
        Dim ci As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        If ci.Name = "ja-JP" Then lang = 1 Else If ci.Name = "zh-CN" Then lang = 3
        cmb.Items.Clear()
        g_Sqlite.ConnectionOpen()
        Dim t As DataTable = g_Sqlite.ReadAllDataASC(table, key)
        g_Sqlite.ConnectionClose()
        For Each r As DataRow In t.Rows
            Dim i As Integer = cmb.Items.Add(CStr(r(key)) & ": " & CStr(r(lang)))
            If CInt(r(key)) = current Then cmb.SelectedIndex = i
        Next
        If cmb.SelectedIndex < 0 AndAlso cmb.Items.Count > 0 Then cmb.SelectedIndex = 0
    End Sub

    Private Sub frmCreateID_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        txtID.Text = Replace(m_ID, "'", "")
        fillCombo(cmbJoint, TBL2.TABLENAME, "ID_Joint", m_Joint)
        fillCombo(cmbGasWire, TBL1.TABLENAME, "ID_GasWire", m_GasWire)
        chkHigh.Checked = (m_High <> 0)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        Dim id As String = Trim(txtID.Text)
        If id = "" OrElse cmbJoint.SelectedItem Is Nothing OrElse cmbGasWire.SelectedItem Is Nothing Then Exit Sub
        g_Sqlite.ConnectionOpen()
        Dim exists As Boolean = g_Sqlite.GetRecord(TBL3.TABLENAME, "ID_Condition", id).Rows.Count > 0
        g_Sqlite.ConnectionClose()
        If exists Then
            frmMsgBox.Instance.Disp(id, MsgBoxStyle.Exclamation, "")
            Exit Sub
        End If
        m_ID = id
        m_Joint = CInt(Split(CStr(cmbJoint.SelectedItem), ":")(0))
        m_GasWire = CInt(Split(CStr(cmbGasWire.SelectedItem), ":")(0))
        m_High = If(chkHigh.Checked, 1, 0)
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
