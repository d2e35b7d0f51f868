Option Strict Off
Option Explicit On

''' <summary>
''' Asks how to mark a pitch weld: the bead length and either the interval between beads
''' (bInt) or the number of beads, in mm; WeldLen and WeldInt are handed on in the scene's
''' units (m).
''' </summary>
Friend Class frmMarkPitch
    Inherits System.Windows.Forms.Form

    Private Shared _instance As frmMarkPitch
    Private ReadOnly txtLen As New TextBox With {.Text = "50"}
    Private ReadOnly txtInt As New TextBox With {.Text = "100"}
    Private ReadOnly txtNum As New TextBox With {.Text = "2"}
    Private ReadOnly optInt As New RadioButton With {.Text = "Interval", .Checked = True}
    Private ReadOnly optNum As New RadioButton With {.Text = "Number"}
    Private WithEvents cmdOK As New Button
    Private WithEvents cmdCancel As New Button

    Public bSet As Boolean
    Public bInt As Boolean
    Public WeldLen As Single
    Public WeldInt As Single
    Public WeldNum As Short

    Public Shared ReadOnly Property Instance() As frmMarkPitch
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then _instance = New frmMarkPitch()
            Return _instance
        End Get
    End Property

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(280, 150)
        Dim l As New Label With {.Text = "Length"}
        l.SetBounds(12, 14, 100, 20)
        txtLen.SetBounds(120, 12, 148, 22)
        optInt.SetBounds(12, 42, 100, 22)
        txtInt.SetBounds(120, 42, 148, 22)
        optNum.SetBounds(12, 72, 100, 22)
        txtNum.SetBounds(120, 72, 148, 22)
        cmdOK.SetBounds(92, 112, 84, 28) : cmdOK.Text = "OK"
        cmdCancel.SetBounds(184, 112, 84, 28) : cmdCancel.Text = "Cancel"
        Me.Controls.AddRange(New Control() {l, txtLen, optInt, txtInt, optNum, txtNum, cmdOK, cmdCancel})
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdCancel
    End Sub

    Private Sub frmMarkPitch_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        bSet = False
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        Dim len, intv As Double
        Dim num As Short
        If Not Double.TryParse(txtLen.Text, len) OrElse len <= 0 Then txtLen.Focus() : Exit Sub
        bInt = optInt.Checked
        If bInt Then
            If Not Double.TryParse(txtInt.Text, intv) OrElse intv < 0 Then txtInt.Focus() : Exit Sub
        Else
            If Not Short.TryParse(txtNum.Text, num) OrElse num < 1 Then txtNum.Focus() : Exit Sub
        End If
        WeldLen = CSng(len / 1000)
        WeldInt = CSng(intv / 1000)
        WeldNum = num
        bSet = True
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        bSet = False
        Me.Close()
    End Sub
End Class
