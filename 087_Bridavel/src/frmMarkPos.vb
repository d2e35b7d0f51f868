Option Strict Off
Option Explicit On
Imports Microsoft.DirectX

''' <summary>
''' Asks for the position of a new mark in mm (X, Y, Z as the status bar shows them):
''' absolute (optPos 0) or relative to the current mark (optPos 1); chkPos takes the current
''' mark's frame and style. pos is in the scene's units (m, Y and Z swapped as in the view).
''' </summary>
Friend Class frmMarkPos
    Inherits System.Windows.Forms.Form

    Private Shared _instance As frmMarkPos
    Public optPos(1) As RadioButton
    Public chkPos As New CheckBox
    Private ReadOnly txtPos(2) As TextBox
    Private WithEvents cmdOK As New Button
    Private WithEvents cmdCancel As New Button

    Public bSet As Boolean
    Public bAbs As Boolean
    Public bSetAtt As Boolean
    Public pos As Vector3

    Public Shared ReadOnly Property Instance() As frmMarkPos
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then _instance = New frmMarkPos()
            Return _instance
        End Get
    End Property

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(300, 190)
        Dim names() As String = {"X", "Y", "Z"}
        For i As Integer = 0 To 2
            Dim l As New Label With {.Text = names(i)}
            l.SetBounds(12, 14 + i * 28, 30, 20)
            txtPos(i) = New TextBox With {.Text = "0"}
            txtPos(i).SetBounds(48, 12 + i * 28, 120, 22)
            Me.Controls.Add(l)
            Me.Controls.Add(txtPos(i))
        Next
        optPos(0) = New RadioButton With {.Text = "Absolute", .Checked = True}
        optPos(1) = New RadioButton With {.Text = "Relative"}
        optPos(0).SetBounds(180, 12, 110, 22)
        optPos(1).SetBounds(180, 40, 110, 22)
        chkPos.SetBounds(12, 100, 276, 22)
        chkPos.Text = "Current mark's frame"
        cmdOK.SetBounds(112, 152, 84, 28) : cmdOK.Text = "OK"
        cmdCancel.SetBounds(204, 152, 84, 28) : cmdCancel.Text = "Cancel"
        Me.Controls.AddRange(New Control() {optPos(0), optPos(1), chkPos, cmdOK, cmdCancel})
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdCancel
    End Sub

    Private Sub frmMarkPos_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        bSet = False
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        Dim v(2) As Double
        For i As Integer = 0 To 2
            If Not Double.TryParse(txtPos(i).Text, v(i)) Then
                txtPos(i).Focus()
                Exit Sub
            End If
        Next
        pos = New Vector3(CSng(v(0) / 1000), CSng(v(2) / 1000), CSng(v(1) / 1000))
        bAbs = optPos(0).Checked
        bSetAtt = chkPos.Enabled AndAlso chkPos.Checked
        bSet = True
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        bSet = False
        Me.Close()
    End Sub
End Class
