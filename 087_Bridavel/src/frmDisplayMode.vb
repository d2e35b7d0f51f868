Option Strict Off
Option Explicit On

''' <summary>
''' Chooses how the view marks the job's teach points: in robot coordinates (0), in the
''' coordinates of a part picked in the view (1, SelPartsName) or not at all (2). OK sets
''' frmView's TeachPointDispMode and curPartsIndex.
''' </summary>
Friend Class frmDisplayMode
    Inherits System.Windows.Forms.Form

    Private Shared _instance As frmDisplayMode
    Private ReadOnly optMode(2) As RadioButton
    Private ReadOnly lblParts As New Label
    Private WithEvents cmdOK As New Button
    Private WithEvents cmdCancel As New Button
    Private m_PartsName As String = ""

    Public Shared ReadOnly Property Instance() As frmDisplayMode
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then _instance = New frmDisplayMode()
            Return _instance
        End Get
    End Property

    ''' <summary>The part picked in the view.</summary>
    Public Property SelPartsName As String
        Get
            Return m_PartsName
        End Get
        Set(ByVal value As String)
            m_PartsName = value
            lblParts.Text = value
        End Set
    End Property

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.ClientSize = New Size(280, 150)
        Dim names() As String = {"Robot", "Parts", "None"}
        For i As Integer = 0 To 2
            optMode(i) = New RadioButton With {.Text = names(i)}
            optMode(i).SetBounds(12, 12 + i * 26, 100, 22)
            Me.Controls.Add(optMode(i))
        Next
        lblParts.SetBounds(116, 40, 152, 22)
        lblParts.BorderStyle = BorderStyle.Fixed3D
        cmdOK.SetBounds(92, 112, 84, 28) : cmdOK.Text = "OK"
        cmdCancel.SetBounds(184, 112, 84, 28) : cmdCancel.Text = "Cancel"
        Me.Controls.AddRange(New Control() {lblParts, cmdOK, cmdCancel})
        Me.CancelButton = cmdCancel
    End Sub

    Private Sub frmDisplayMode_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim m As Integer = frmView.Instance.TeachPointDispMode
        optMode(If(m >= 0 AndAlso m <= 2, m, 0)).Checked = True
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        Dim mode As Integer = If(optMode(1).Checked, 1, If(optMode(2).Checked, 2, 0))
        If mode = 1 Then
            Dim idx As Integer = -1
            If g_PartsInfo IsNot Nothing Then
                For i As Integer = 0 To UBound(g_PartsInfo)
                    If g_PartsInfo(i).objname = m_PartsName Then idx = i : Exit For
                Next
            End If
            ' A part must be picked in the view first.
            If idx < 0 Then
                frmMsgBox.Instance.Disp(optMode(1).Text, MsgBoxStyle.Exclamation, "")
                Exit Sub
            End If
            frmView.Instance.curPartsIndex = idx
        End If
        frmView.Instance.TeachPointDispMode = mode
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
