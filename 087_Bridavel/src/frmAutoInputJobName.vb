' A modal-style dialog collects a job number and a job name, checks them, and reports the outcome
' through g_SelectOK instead of closing. The caller sets the edit mode with setMode and the
' initial values with setForm, then shows the form. Activated applies the mode; OK and Cancel hide
' the form, so the caller can read g_SelectOK and the text boxes afterwards. FormClosed stores the
' last screen position, and Load reuses it for the next showing.
Imports System.Text
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support

Friend Class frmAutoInputJobName
    Inherits System.Windows.Forms.Form
    '************ ModuleLevel Declarations **************
    Public g_SelectOK As Boolean
    ''' <summary>
    ''' Stored window position in pixels. Load centres the form over frmView only when this value is
    ''' negative.
    ''' </summary>
    Dim m_FormPosX As Integer
    Dim m_FormPosY As Integer
    Private m_CanJobNoChange As Boolean
    Public Sub setMode(ByVal canJobNoChange As Boolean)
        m_CanJobNoChange = canJobNoChange
    End Sub
    ''' <summary>
    ''' cmbTool is a 1-based index into _cmbTool.Items, so 1 selects the first item. A value of 0,
    ''' or one above the item count, throws.
    ''' </summary>
    Public Sub setForm(ByVal txt1 As String, ByVal txt2 As String, ByVal cmbTool As Integer)
        Text1.Text = txt1
        Text2.Text = txt2
        Me._cmbTool.SelectedText = CType(Me._cmbTool.Items(cmbTool - 1), String)
        Me._cmbTool.SelectedItem = Me._cmbTool.Items(cmbTool - 1)
    End Sub
    Private Sub frmAutoInputJobName_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Font = VB6.FontChangeGdiCharSet(Me.Font, 128)
        Label1.Font = VB6.FontChangeGdiCharSet(Label1.Font, 128)
        Text1.Font = VB6.FontChangeGdiCharSet(Text1.Font, 128)
        OKButton.Font = VB6.FontChangeGdiCharSet(OKButton.Font, 128)
        CancelButton_Renamed.Font = VB6.FontChangeGdiCharSet(CancelButton_Renamed.Font, 128)
        Label3.Font = VB6.FontChangeGdiCharSet(Label3.Font, 128)
        Label2.Font = VB6.FontChangeGdiCharSet(Label2.Font, 128)
        Text2.Font = VB6.FontChangeGdiCharSet(Text2.Font, 128)
        Label2.Text = My.Resources.Resources.ResourceManager.GetString("APstr00001")
        Label3.Text = My.Resources.Resources.ResourceManager.GetString("APstr00002")
        Label4.Text = My.Resources.Resources.ResourceManager.GetString("FA_AutoInputJobName_01")
        If m_FormPosX < 0 Then
            ' Centres horizontally over frmView. For example, with Left 100, Width 800 and this
            ' form's Width 200, the result is 100 + 400 - 100 = 400 pixels. The twips conversions
            ' cancel out again after dividing by TwipsPerPixelX.
            m_FormPosX = (VB6.PixelsToTwipsX(frmView.Instance.Left) + VB6.PixelsToTwipsX(frmView.Instance.Width) / 2 - VB6.PixelsToTwipsX(Me.Width) / 2) / VB6.TwipsPerPixelX
        End If
        If m_FormPosY < 0 Then
            m_FormPosY = (VB6.PixelsToTwipsY(frmView.Instance.Top) + VB6.PixelsToTwipsY(frmView.Instance.Height) / 2 - VB6.PixelsToTwipsY(Me.Height) / 2) / VB6.TwipsPerPixelY
        End If
        SetWindowPos(Me.Handle.ToInt32, -1, m_FormPosX, m_FormPosY, 0, 0, 65)

    End Sub
    ''' <summary>
    ''' Runs on every activation, so g_SelectOK is reset to False each time the dialog comes
    ''' forward.
    ''' </summary>
    Private Sub frmAutoInputJobName_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        Const TRUE_Renamed As Integer = -1
        g_SelectOK = False
        Beep()
        Text = GetResStr("APstr01001")
        ' A Boolean True converts to -1 in VB, so this case matches when setMode(True) was called.
        ' Any other mode locks Text1 and moves focus to the name box.
        Select Case m_CanJobNoChange
            Case TRUE_Renamed
                Label1.Text = My.Resources.Resources.ResourceManager.GetString("APstr01002")
                Text1.Focus()
                Text1.SelectAll()
            Case Else
                Label1.Text = My.Resources.Resources.ResourceManager.GetString("FA_AutoInputJobName_02")
                Text1.ReadOnly = True
                Text1.BackColor = Me.BackColor
                Text2.Focus()
                Text2.SelectAll()
        End Select
    End Sub
    Private Sub frmAutoInputJobName_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        g_SelectOK = False
        ' Saves the current position so that a later Load on this same instance reopens the form
        ' in the same place instead of re-centring it.
        m_FormPosX = VB6.PixelsToTwipsX(Me.Left) / VB6.TwipsPerPixelX
        m_FormPosY = VB6.PixelsToTwipsY(Me.Top) / VB6.TwipsPerPixelY
    End Sub
    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        Dim nT1L As Short
        Dim nT2L As Short
        ' Normalises numeric input before the checks below. For example, "0012" becomes "12".
        If IsNumeric(Text1.Text) = True Then Text1.Text = CStr(CInt(Text1.Text))
        nT1L = LenB(Text1.Text)
        nT2L = LenB(Text2.Text)

        '^[â
        If Text1.Text = "" Or 4 < nT1L Or IsNumeric(Text1.Text) = False Then
            Text1.Focus()
            Text1.SelectionStart = 0
            Text1.SelectionLength = Len(Text1.Text)
            Beep()
            MsgBox(GetResStr("APstr01010"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' The comparison converts the text to a number. The job number must lie from 1 to 7999, so
        ' "8000" or "0" is rejected here.
        If Text1.Text < 1 Or 7999 < Text1.Text Then
            Text1.Focus()
            Text1.SelectAll()
            Beep()
            MsgBox(GetResStr("APstr01010"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If 20 < nT2L Then
            Text2.Focus()
            Text2.SelectionStart = 0
            Text2.SelectionLength = Len(Text2.Text)
            Beep()
            MsgBox(My.Resources.Resources.ResourceManager.GetString("APstr01011"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        'ÇiÇÑÇ∫È|[gÉpÉbÉ^nR[hÚAóp
        If My.Application.Culture.Name <> "ja-JP" Then
            Dim enc As System.Text.Encoding
            enc = System.Text.Encoding.GetEncoding("Shift_JIS")

            Dim sjisTexts As Integer = enc.GetByteCount(Text2.Text)

            If sjisTexts <> Text2.Text.Length Then
                Text2.Focus()
                Text2.SelectionStart = 0
                Text2.SelectionLength = Len(Text2.Text)
                Beep()
                MsgBox(My.Resources.Resources.ResourceManager.GetString("APstr01011"), MsgBoxStyle.Exclamation)
                Exit Sub
            End If

        End If
        ' The form is hidden rather than closed, so the caller can still read the values once
        ' g_SelectOK is True.
        g_SelectOK = True
        Me.Visible = False
    End Sub
    Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
        g_SelectOK = False
        Me.Visible = False
    End Sub
    Private Sub Text1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text1.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Pressing Enter in the job number box runs the same validation as the OK button. The key
        ' itself is passed through unchanged.
        If KeyAscii = 13 Then OKButton_Click(OKButton, New System.EventArgs())
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
End Class
