Option Strict Off
Option Explicit On

''' <summary>
''' Start screen and version information: the program's title, version and copyright. It
''' closes itself after a short time, or at a click or key.
''' </summary>
Friend Class frmSplash
    Inherits System.Windows.Forms.Form

    Private Shared _instance As frmSplash

    Private ReadOnly lblTitle As New Label
    Private ReadOnly lblVersion As New Label
    Private ReadOnly lblCopyright As New Label
    Private WithEvents tmrClose As New Timer

    Public Shared ReadOnly Property Instance() As frmSplash
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New frmSplash()
            End If
            Return _instance
        End Get
    End Property

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        Me.ControlBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(400, 160)
        Me.KeyPreview = True
        lblTitle.SetBounds(16, 24, 368, 40)
        lblTitle.Font = New Font(Me.Font.FontFamily, 18, FontStyle.Bold)
        lblVersion.SetBounds(16, 76, 368, 24)
        lblCopyright.SetBounds(16, 108, 368, 24)
        Me.Controls.AddRange(New Control() {lblTitle, lblVersion, lblCopyright})
        For Each c As Control In Me.Controls
            AddHandler c.Click, AddressOf frmSplash_Click
        Next
        tmrClose.Interval = 2000
    End Sub

    Private Sub frmSplash_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        With My.Application.Info
            lblTitle.Text = .Title
            lblVersion.Text = "Version " & .Version.ToString()
            lblCopyright.Text = .Copyright
        End With
        tmrClose.Start()
    End Sub

    Private Sub frmSplash_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Click
        Me.Close()
    End Sub

    Private Sub frmSplash_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        Me.Close()
    End Sub

    Private Sub tmrClose_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrClose.Tick
        tmrClose.Stop()
        Me.Close()
    End Sub
End Class
