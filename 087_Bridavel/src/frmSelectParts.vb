Option Strict Off
Option Explicit On

''' <summary>
''' Weld-line import from the selected part: the job list's "WeldLineImport" shows this window
''' beside the view for an empty job (SetJobNo, SetJobName); the part picked in the view comes in
''' through SetParts. OK reads the weld lines of a trajectory XML (Root/Define/WeldLine/Point, as
''' clsVridgeRfile reads them; with no file, those read last), lays them on the part and converts
''' them into the job's steps (frmVridgeRCmp), then shows the result (frmVridgeRresult).
''' GetResult tells the job list whether the job was written.
''' </summary>
Friend Class frmSelectParts
    Inherits System.Windows.Forms.Form

    Private Shared m_Instance As frmSelectParts
    Public Shared ReadOnly Property Instance As frmSelectParts
        Get
            ' A closed window is disposed, so a new one is made on the next access.
            If m_Instance Is Nothing OrElse m_Instance.IsDisposed Then m_Instance = New frmSelectParts
            Return m_Instance
        End Get
    End Property

    Private m_JobNo As Integer
    Private m_JobName As String = ""
    Private m_Result As Boolean

    Friend ReadOnly txtParts As New TextBox
    Friend ReadOnly txtFile As New TextBox
    Friend WithEvents cmdFile As New Button
    Friend WithEvents cmdOK As New Button
    Friend WithEvents cmdCancel As New Button

    Public Sub New()
        Me.Text = "Weld line import"
        Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(480, 110)
        Dim l1 As New Label With {.Text = "Part"}
        Dim l2 As New Label With {.Text = "XML"}
        l1.SetBounds(8, 12, 60, 20)
        l2.SetBounds(8, 42, 60, 20)
        txtParts.SetBounds(72, 10, 400, 22)
        txtParts.ReadOnly = True
        txtFile.SetBounds(72, 40, 340, 22)
        cmdFile.SetBounds(418, 39, 54, 24) : cmdFile.Text = "..."
        cmdOK.SetBounds(296, 74, 84, 28) : cmdOK.Text = "OK"
        cmdCancel.SetBounds(388, 74, 84, 28) : cmdCancel.Text = "Cancel"
        cmdOK.Enabled = False
        Me.Controls.AddRange(New Control() {l1, l2, txtParts, txtFile, cmdFile, cmdOK, cmdCancel})
        Me.CancelButton = cmdCancel
    End Sub

    ''' <summary>The job number the weld lines go into.</summary>
    Public WriteOnly Property SetJobNo As Integer
        Set(ByVal value As Integer)
            m_JobNo = value
        End Set
    End Property

    ''' <summary>The job file (job XML) of that job.</summary>
    Public WriteOnly Property SetJobName As String
        Set(ByVal value As String)
            m_JobName = value
        End Set
    End Property

    ''' <summary>The part picked in the view (its object name, e.g. "WORK#1:PLATE").</summary>
    Public WriteOnly Property SetParts As String
        Set(ByVal value As String)
            txtParts.Text = value
            cmdOK.Enabled = (frameOf(value) >= 0)
        End Set
    End Property

    Public ReadOnly Property GetResult As Boolean
        Get
            Return m_Result
        End Get
    End Property

    Private Sub frmSelectParts_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        m_Result = False
    End Sub

    ''' <summary>The view's part (g_PartsInfo index) of that object name; -1 when none.</summary>
    Private Shared Function frameOf(ByVal name As String) As Integer
        If g_PartsInfo Is Nothing OrElse String.IsNullOrEmpty(name) Then Return -1
        For k As Integer = 0 To UBound(g_PartsInfo)
            If g_PartsInfo(k).objname = name Then Return k
        Next
        Return -1
    End Function

    Private Sub cmdFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdFile.Click
        Using dlg As New OpenFileDialog
            dlg.Filter = "XML (*.xml)|*.xml|*.*|*.*"
            If dlg.ShowDialog(Me) = DialogResult.OK Then txtFile.Text = dlg.FileName
        End Using
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        Dim frameNo As Integer = frameOf(txtParts.Text)
        If frameNo < 0 Then Exit Sub
        m_Result = ImportWeldLines(Me, txtFile.Text, frameNo, m_JobNo, m_JobName)
        If m_Result Then Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        m_Result = False
        Close()
    End Sub

    ''' <summary>
    ''' Reads the trajectory XML (when one is given) and converts its weld lines, lying on the
    ''' view's part frameNo, into job jobNo of jobFile, with the model's positioners (the first
    ''' positioner axis is the fixed side, the next the rotating side); the conversion's and the
    ''' result's windows come up over owner. True when the job was written.
    ''' </summary>
    Friend Shared Function ImportWeldLines(ByVal owner As Form, ByVal xmlFile As String, ByVal frameNo As Integer, ByVal jobNo As Integer, ByVal jobFile As String) As Boolean
        If Not String.IsNullOrEmpty(xmlFile) AndAlso Not New clsVridgeRfile().VridgeRfile(xmlFile) Then Return False
        If clsVridgeRdata.Instance.GetWeldCnt = 0 Then
            ' No file and none read before: the same message as a file that cannot be read.
            MessageBox.Show(My.Resources.CA_VridgeRfile_01, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        Dim posi() As Integer = {-1, -1}
        For k As Integer = 0 To UBound(g_PartsInfo)
            With g_PartsInfo(k)
                If (.atr = 1 Or .atr = 2) And .axis >= 10 And .axis <= 15 Then
                    If posi(0) < 0 Then
                        posi(0) = k
                    ElseIf posi(1) < 0 Then
                        posi(1) = k
                    End If
                End If
            End With
        Next
        Dim ok As Boolean
        Using cmp As New frmVridgeRCmp
            cmp.SetFrameNo = frameNo
            cmp.SetJobNo = jobNo
            cmp.SetJobName = jobFile
            cmp.SetPosit = posi
            cmp.ShowDialog(owner)
            ok = cmp.GetResult
        End Using
        If ok Then
            Using result As New frmVridgeRresult
                result.ShowDialog(owner)
            End Using
        End If
        Return ok
    End Function
End Class
