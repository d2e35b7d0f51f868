''' <summary>
''' Dialog for choosing between reading all points, stored as -1, and a fixed pitch. Load reads the
''' current value through clsLanmevelReg, and OK writes it back. SelectChg keeps the two radio
''' buttons and the pitch box consistent, and the Load handler and both radio Click handlers call
''' it. KeyPress limits typing to digits and Backspace. ButOk still parses the text before saving,
''' and both buttons set DialogResult so the caller can tell whether the setting was saved.
''' </summary>
Public Class frmSetPitch

    Private Sub frmSetPitch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Const PITCH_ALL As Integer = -1
        Dim reg As New clsLanmevelReg
        Dim pitch As Integer = reg.PtxtPitch
        ' Any other stored value, including 0 from an unparsable setting, is shown as a pitch with
        ' the text box enabled.
        If pitch = PITCH_ALL Then
            SelectChg(True)
            TextPitch.Text = ""
        Else
            SelectChg(False)
            TextPitch.Text = pitch.ToString
        End If
    End Sub
    Private Sub RadioAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioAll.Click
        '全選択。
        SelectChg(True)
    End Sub
    ''' <summary>選択変更時に、画面表示を設定する。</summary>
    ''' <param name="all" >[in] 全選択 true : 全選択</param>
    Private Sub SelectChg(ByVal all As Boolean)
        Const is_NOT As Boolean = True
        RadioAll.Checked = all
        ' Xor with True negates all, so the pitch radio and text box are active exactly when all
        ' is False.
        RadioPitch.Checked = (all Xor is_NOT)
        TextPitch.Enabled = (all Xor is_NOT)
    End Sub
    ''' <summary>ピッチ選択時の処理</summary>
    Private Sub RadioPitch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioPitch.Click
        'ピッチ入力選択
        SelectChg(False)
    End Sub

    Private Sub ButOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOk.Click

        Dim reg As New clsLanmevelReg
        Dim pitchStr As String = TextPitch.Text
        Dim pitch As Integer
        If RadioAll.Checked Then
            '全選択
            pitch = -1
        Else
            ' An empty box or text TryParse rejects returns here, which leaves the dialog open and
            ' nothing saved.
            If Integer.TryParse(pitchStr, pitch) = False Then
                Return
            End If
        End If
        reg.PtxtPitch = pitch
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>ピッチに数値以外の文字が入力されていたら、無効として扱う。</summary>
    Private Sub TextPitch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextPitch.KeyPress
        ' Backspace must pass so the user can still delete digits.
        If e.KeyChar <> ControlChars.Back AndAlso (e.KeyChar < "0"c OrElse e.KeyChar > "9"c) Then
            '0～9とBackspace以外の時は、イベントをキャンセルする。
            e.Handled = True
        End If
    End Sub
End Class
