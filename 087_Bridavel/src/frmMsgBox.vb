Option Strict Off
Option Explicit On

''' <summary>
''' The program's message box: Disp shows the text with the buttons and icon that the
''' MsgBoxStyle asks for and returns the MsgBoxResult of the button pressed.
''' </summary>
Friend Class frmMsgBox
    Inherits System.Windows.Forms.Form

    Private Shared _instance As frmMsgBox

    Private ReadOnly lblText As New Label
    Private ReadOnly picIcon As New PictureBox
    Private ReadOnly pnlButtons As New FlowLayoutPanel
    Private m_Result As MsgBoxResult

    Public Shared ReadOnly Property Instance() As frmMsgBox
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New frmMsgBox()
            End If
            Return _instance
        End Get
    End Property

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.AutoSize = True
        Me.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.Padding = New Padding(12)
        picIcon.Location = New Point(12, 12)
        picIcon.Size = New Size(32, 32)
        lblText.Location = New Point(56, 12)
        pnlButtons.AutoSize = True
        pnlButtons.FlowDirection = FlowDirection.LeftToRight
        Me.Controls.Add(picIcon)
        Me.Controls.Add(lblText)
        Me.Controls.Add(pnlButtons)
    End Sub

    ''' <summary>Shows text modally; an empty title shows the program's name.</summary>
    Public Function Disp(ByVal text As String, ByVal style As MsgBoxStyle, ByVal title As String) As Short
        lblText.Text = text
        ' Mono's AutoSize label does not wrap at a MaximumSize: the label takes the size of the text wrapped at 480.
        lblText.Size = TextRenderer.MeasureText(text, lblText.Font, New Size(480, 0), TextFormatFlags.WordBreak)
        Me.Text = If(String.IsNullOrEmpty(title), My.Application.Info.Title, title)
        Select Case style And &H70
            Case MsgBoxStyle.Critical : picIcon.Image = SystemIcons.Error.ToBitmap()
            Case MsgBoxStyle.Question : picIcon.Image = SystemIcons.Question.ToBitmap()
            Case MsgBoxStyle.Exclamation : picIcon.Image = SystemIcons.Exclamation.ToBitmap()
            Case MsgBoxStyle.Information : picIcon.Image = SystemIcons.Information.ToBitmap()
            Case Else : picIcon.Image = Nothing
        End Select
        pnlButtons.Controls.Clear()
        Select Case style And &H7
            Case MsgBoxStyle.OkCancel : AddButtons(MsgBoxResult.Ok, MsgBoxResult.Cancel)
            Case MsgBoxStyle.AbortRetryIgnore : AddButtons(MsgBoxResult.Abort, MsgBoxResult.Retry, MsgBoxResult.Ignore)
            Case MsgBoxStyle.YesNoCancel : AddButtons(MsgBoxResult.Yes, MsgBoxResult.No, MsgBoxResult.Cancel)
            Case MsgBoxStyle.YesNo : AddButtons(MsgBoxResult.Yes, MsgBoxResult.No)
            Case MsgBoxStyle.RetryCancel : AddButtons(MsgBoxResult.Retry, MsgBoxResult.Cancel)
            Case Else : AddButtons(MsgBoxResult.Ok)
        End Select
        ' The default button is the first, or the one DefaultButton2/3 names.
        Dim def As Integer = (style And &H300) \ &H100
        If def < pnlButtons.Controls.Count Then Me.AcceptButton = CType(pnlButtons.Controls(def), Button)
        pnlButtons.Location = New Point(56, Math.Max(lblText.Bottom, picIcon.Bottom) + 16)
        ' Closing with the window's X answers Cancel, or the last button (No, OK) without one.
        m_Result = CType(pnlButtons.Controls(pnlButtons.Controls.Count - 1).Tag, MsgBoxResult)
        For Each b As Button In pnlButtons.Controls
            If CType(b.Tag, MsgBoxResult) = MsgBoxResult.Cancel Then m_Result = MsgBoxResult.Cancel
        Next
        Me.ShowDialog()
        Return CShort(m_Result)
    End Function

    Private Sub AddButtons(ByVal ParamArray results() As MsgBoxResult)
        For Each r As MsgBoxResult In results
            Dim b As New Button With {.Text = r.ToString(), .Tag = r, .Width = 88}
            AddHandler b.Click, AddressOf Button_Click
            pnlButtons.Controls.Add(b)
        Next
    End Sub

    Private Sub Button_Click(ByVal sender As Object, ByVal e As EventArgs)
        m_Result = CType(CType(sender, Button).Tag, MsgBoxResult)
        Me.Close()
    End Sub
End Class
