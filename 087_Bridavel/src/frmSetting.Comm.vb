' Handles edits on the communication page of the settings form: robot COM ports, two robot IP
' address and port pairs, a search option, the view mode, the robot I/O bit map and the KOMMICS
' connection. Many handlers return early until g_DispCtrl.m_Setting is true. After that they store
' the control's value in g_RegData, usually as text, and enable cmdOK. The form's first Paint sets
' that flag and calls DisplayReg. IP and port boxes are checked when they lose focus and pull
' focus back to a bad entry. m_EditIP and m_EditPort make the first click after leaving a box
' select its whole text.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmSetting
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード "
#End Region

    ''' <summary>
    ''' Unlike most handlers here, this one has no g_DispCtrl.m_Setting check, so it updates
    ''' g_KOMMICSflg and g_RegData even before the first paint. Checking an entry clears all four
    ''' chkRbt boxes and disables both fraRbt frames. Unchecking only re-enables the frames and
    ''' leaves the robot boxes cleared.
    ''' </summary>
    Private Sub chkComm_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkComm.CheckStateChanged
        Dim Index = chkComm.GetIndex(eventSender)
        Dim i As Short
        Dim bChecked As String

        If chkComm(Index).Checked = True Then
            For i = 0 To 3
                chkRbt(i).Checked = False
            Next
            For i = 0 To 1
                fraRbt(i).Enabled = False
            Next

            g_KOMMICSflg = True
            bChecked = "True"
        Else
            For i = 0 To 1
                fraRbt(i).Enabled = True
            Next

            g_KOMMICSflg = False
            bChecked = "False"
        End If

        cmdOK.Enabled = True
        ' The flag is kept as the text "True" or "False", one entry per chkComm index.
        g_RegData.KOMMICSConnect(Index) = bChecked
    End Sub

    ''' <summary>
    ''' Stores the selected COM port text for robot Index. Changes are ignored until the form has
    ''' been filled on first paint.
    ''' </summary>
    Private Sub cboRbt_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboRbt.SelectedIndexChanged
        Dim Index = cboRbt.GetIndex(eventSender)
        If g_DispCtrl.m_Setting = False Then Exit Sub

        g_RegData.RobotComPort(Index) = cboRbt(Index).Text
        cmdOK.Enabled = True
    End Sub

    Private Sub chkSrch_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSrch.CheckStateChanged
        Dim strTmp As String

        If g_DispCtrl.m_Setting = False Then Exit Sub

        ' Only Checked maps to "True"; an Indeterminate state is stored as "False".
        If chkSrch.CheckState = CheckState.Checked Then
            strTmp = "True"
        Else
            strTmp = "False"
        End If
        g_RegData.DummySearch = strTmp
        cmdOK.Enabled = True
    End Sub

    Private Sub lblSrchVal_Change() Handles lblSrchValNum.ValueChanged
        If g_DispCtrl.m_Setting = False Then Exit Sub
        ' Writes the numeric control's current Value with no range check of its own.
        g_RegData.DummySearchDistance = lblSrchValNum.Value
        cmdOK.Enabled = True
    End Sub

    Private Sub optView_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optView.CheckedChanged
        Dim Index = optView.GetIndex(eventSender)

        If g_DispCtrl.m_Setting = False Then Exit Sub

        ' CheckedChanged fires both for the option being cleared and for the one being set. Only
        ' the newly checked one writes, so each switch stores a single value: option 0 stores "1"
        ' and any other index stores "2". eventSender is late bound, which Option Strict Off
        ' allows.
        If eventSender.Checked Then
            If Index = 0 Then
                g_RegData.MultiViewMode = "1"
            Else
                g_RegData.MultiViewMode = "2"
            End If

            cmdOK.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Turns a numeric colour string into a VB RGB value and returns 0 when sColor is not numeric.
    ''' </summary>
    Private Function GetColor(ByVal sColor As String) As Long
        Dim dColor As Integer

        GetColor = 0

        If VB.IsNumeric(sColor) = False Then
            Exit Function
        End If

        Dim cv As Microsoft.DirectX.Direct3D.ColorValue

        cv = D3DUtil.LONGtoD3DCOLORVALUE(CLng(sColor))

        ' Channels are scaled by &HFF, so 1.0 becomes 255. For example, red 1, green 0 and blue 0
        ' give RGB(255, 0, 0), which is &HFF because RGB puts red in the low byte.
        dColor = RGB((cv.Red * &HFF), (cv.Green * &HFF), (cv.Blue * &HFF)) ' For CBox_Font.Tag - BGR
        GetColor = dColor
    End Function

    ''' <summary>
    ''' Builds the reverse text "&amp;HAARRGGBB" from a VB RGB value with red in the low byte and an
    ''' alpha value trp. For example, color &amp;HFF and trp 128 pad to "0000FF" and "80", and the
    ''' byte swap gives "&amp;H80FF0000". Right keeps only the low six hex digits of color and the
    ''' low two of trp.
    ''' </summary>
    Private Function GetD3DColor(ByVal color As Long, ByVal trp As Integer) As String
        Dim col, clr As String

        col = VB.Right("00" & Hex(trp), 2)
        clr = VB.Right("000000" & Hex(color), 6)
        GetD3DColor = "&H" & col & Mid(clr, 5, 2) & Mid(clr, 3, 2) & Mid(clr, 1, 2)

    End Function

    ''' <summary>
    ''' Checks all eight IP boxes, not only the group being left. A bad octet in either address
    ''' therefore moves focus to the first bad box, and nothing is saved. When every box passes, the
    ''' four boxes of the left box's group are joined with dots and stored.
    ''' </summary>
    Private Sub txtRbtIp_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRbtIp.Leave
        Dim Index = txtRbtIp.GetIndex(eventSender)

        Dim Cnt As Short
        Dim Base As Short
        Dim sTmp(3) As String

        Cnt = Chk_IPAddr()
        If Cnt <> -1 Then
            txtRbtIp(Cnt).Focus()
            txtRbtIp(Cnt).SelectionStart = 0
            txtRbtIp(Cnt).SelectionLength = Len(txtRbtIp(Cnt).Text)
        Else
            ' Boxes 0 to 3 form address 0 and boxes 4 to 7 form address 1. For example, leaving
            ' box 5 gives Base 1, joins boxes 4 to 7 and writes RobotIPAddr(1).
            If Index < 4 Then
                Base = 0
            Else
                Base = 1
            End If
            For Cnt = 0 To 3
                sTmp(Cnt) = txtRbtIp(Cnt + (Base * 4)).Text
            Next
            g_RegData.RobotIPAddr(Base) = Join(sTmp, ".")
            ' Clearing the flag makes the next mouse down in this box select its whole text again.
            m_EditIP(Index) = False

        End If
    End Sub

    Private Sub txtRbtIp_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRbtIp.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim Index = txtRbtIp.GetIndex(eventSender)
        Dim Base As Short

        ' Enter steps through the octets 0, 1, 2, 3 and 4, 5, 6, 7. From the last octet of a group
        ' (3 or 7) it moves to that group's port box.
        If KeyAscii = 13 Then

            Select Case Index

                Case 0, 1, 2, 4, 5, 6
                    txtRbtIp(Index + 1).Focus()
                    txtRbtIp(Index + 1).SelectionStart = 0
                    txtRbtIp(Index + 1).SelectionLength = Len(txtRbtIp(Index + 1).Text)

                Case 3, 7

                    If Index = 3 Then
                        Base = 0
                    Else
                        Base = 1
                    End If

                    txtRbtPort(Base).Focus()
                    txtRbtPort(Base).SelectionStart = 0
                    txtRbtPort(Base).SelectionLength = Len(txtRbtPort(Base).Text)

            End Select
        End If

        ' KeyAscii is not changed above, so the key is passed on as typed; Handled is set only for
        ' character 0.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this runs on MouseDown. The first click after the box was left selects the
    ''' whole text and sets m_EditIP, so later clicks place the caret normally until Leave clears
    ''' the flag.
    ''' </summary>
    Private Sub txtRbtIp_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRbtIp.MouseDown
        Dim Index = txtRbtIp.GetIndex(eventSender)

        If m_EditIP(Index) = False Then
            m_EditIP(Index) = True
            txtRbtIp(Index).SelectionStart = 0
            txtRbtIp(Index).SelectionLength = Len(txtRbtIp(Index).Text)
        End If

    End Sub

    ''' <summary>
    ''' Once the form is filled, any text change enables OK, even before the value is checked and
    ''' stored on Leave.
    ''' </summary>
    Private Sub txtRbtIp_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRbtIp.TextChanged
        Dim Index = txtRbtIp.GetIndex(eventSender)

        If g_DispCtrl.m_Setting = False Then Exit Sub
        cmdOK.Enabled = True
    End Sub

    ''' <summary>
    ''' Returns the index (0 to 7) of the first box whose text is not numeric or lies outside 0 to
    ''' 255, or -1 when all eight pass. For example, "256" in box 2 returns 2.
    ''' </summary>
    Private Function Chk_IPAddr() As Short
        Dim Cnt As Short

        Chk_IPAddr = -1

        For Cnt = 0 To 7
            With txtRbtIp(Cnt)
                If VB.IsNumeric(.Text) = False Then
                    Chk_IPAddr = Cnt
                    Exit For
                ElseIf (CDbl(.Text) < 0) Or (CDbl(.Text) > 255) Then
                    Chk_IPAddr = Cnt
                    Exit For
                End If
            End With
        Next

    End Function

    ''' <summary>
    ''' An invalid port keeps focus in the box with its text selected. A valid one is stored as text
    ''' for robot Index, and m_EditPort is cleared so the next click selects all.
    ''' </summary>
    Private Sub txtRbtPort_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRbtPort.Leave
        Dim Index = txtRbtPort.GetIndex(eventSender)

        If Chk_Port(Index) = False Then
            txtRbtPort(Index).Focus()
            txtRbtPort(Index).SelectionStart = 0
            txtRbtPort(Index).SelectionLength = Len(txtRbtPort(Index).Text)
        Else
            g_RegData.RobotPort(Index) = txtRbtPort(Index).Text
            m_EditPort(Index) = False
        End If
    End Sub

    ''' <summary>
    ''' Accepts numeric text from &amp;H401 to &amp;HFFFF, that is 1025 to 65535: "1024" fails and
    ''' "8080" passes. Index is ByRef but is not changed.
    ''' </summary>
    Public Function Chk_Port(ByRef Index As Short) As Boolean
        Dim bResult As Boolean

        bResult = True

        If VB.IsNumeric(txtRbtPort(Index).Text) = False Then
            bResult = False

        ElseIf (CLng(txtRbtPort(Index).Text) < &H401) Or (CLng(txtRbtPort(Index).Text) > &HFFFF) Then
            bResult = False
        End If

        Chk_Port = bResult


    End Function

    Private Sub txtRbtPort_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRbtPort.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim Index = txtRbtPort.GetIndex(eventSender)

        If g_DispCtrl.m_Setting = False Then Exit Sub

        ' Enter validates the port. On success it enables OK if needed and moves focus to it; on
        ' failure it keeps focus here with the text selected.
        If KeyAscii = 13 Then

            If Chk_Port(Index) = False Then
                txtRbtPort(Index).Focus()
                txtRbtPort(Index).SelectionStart = 0
                txtRbtPort(Index).SelectionLength = Len(txtRbtPort(Index).Text)
            Else
                If cmdOK.Enabled = False Then
                    cmdOK.Enabled = True
                End If

                cmdOK.Focus()
            End If
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtRbtPort_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRbtPort.TextChanged
        Dim Index = txtRbtPort.GetIndex(eventSender)

        If g_DispCtrl.m_Setting = False Then Exit Sub
        cmdOK.Enabled = True
    End Sub

    ''' <summary>
    ''' Same first-click whole-text selection as the IP boxes, tracked by m_EditPort.
    ''' </summary>
    Private Sub txtRbtPort_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRbtPort.MouseDown
        Dim Index = txtRbtPort.GetIndex(eventSender)

        If m_EditPort(Index) = False Then
            m_EditPort(Index) = True
            txtRbtPort(Index).SelectionStart = 0
            txtRbtPort(Index).SelectionLength = Len(txtRbtPort(Index).Text)
        End If
    End Sub

    ''' <summary>
    ''' Stores the I/O connection flag as "True" or "False" and enables or disables the whole bit
    ''' map with it. That map is two ID labels, 30 bit labels and 30 bit combo boxes, numbered _0 to
    ''' _29.
    ''' </summary>
    Private Sub chkBit_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBit.CheckStateChanged
        Dim bChecked As Boolean

        If g_DispCtrl.m_Setting = False Then Exit Sub

        If (chkBit.CheckState = CheckState.Checked) Then
            bChecked = True
            g_RegData.RobotIOConnect = "True"
        Else
            bChecked = False
            g_RegData.RobotIOConnect = "False"
        End If

        _lblBitId_0.Enabled = bChecked
        _lblBitId_1.Enabled = bChecked

        _lblBit_0.Enabled = bChecked
        _lblBit_1.Enabled = bChecked
        _lblBit_2.Enabled = bChecked
        _lblBit_3.Enabled = bChecked
        _lblBit_4.Enabled = bChecked
        _lblBit_5.Enabled = bChecked
        _lblBit_6.Enabled = bChecked
        _lblBit_7.Enabled = bChecked
        _lblBit_8.Enabled = bChecked
        _lblBit_9.Enabled = bChecked
        _lblBit_10.Enabled = bChecked
        _lblBit_11.Enabled = bChecked
        _lblBit_12.Enabled = bChecked
        _lblBit_13.Enabled = bChecked
        _lblBit_14.Enabled = bChecked
        _lblBit_15.Enabled = bChecked
        _lblBit_16.Enabled = bChecked
        _lblBit_17.Enabled = bChecked
        _lblBit_18.Enabled = bChecked
        _lblBit_19.Enabled = bChecked
        _lblBit_20.Enabled = bChecked
        _lblBit_21.Enabled = bChecked
        _lblBit_22.Enabled = bChecked
        _lblBit_23.Enabled = bChecked
        _lblBit_24.Enabled = bChecked
        _lblBit_25.Enabled = bChecked
        _lblBit_26.Enabled = bChecked
        _lblBit_27.Enabled = bChecked
        _lblBit_28.Enabled = bChecked
        _lblBit_29.Enabled = bChecked

        _cboBit_0.Enabled = bChecked
        _cboBit_1.Enabled = bChecked
        _cboBit_2.Enabled = bChecked
        _cboBit_3.Enabled = bChecked
        _cboBit_4.Enabled = bChecked
        _cboBit_5.Enabled = bChecked
        _cboBit_6.Enabled = bChecked
        _cboBit_7.Enabled = bChecked
        _cboBit_8.Enabled = bChecked
        _cboBit_9.Enabled = bChecked
        _cboBit_10.Enabled = bChecked
        _cboBit_11.Enabled = bChecked
        _cboBit_12.Enabled = bChecked
        _cboBit_13.Enabled = bChecked
        _cboBit_14.Enabled = bChecked
        _cboBit_15.Enabled = bChecked
        _cboBit_16.Enabled = bChecked
        _cboBit_17.Enabled = bChecked
        _cboBit_18.Enabled = bChecked
        _cboBit_19.Enabled = bChecked
        _cboBit_20.Enabled = bChecked
        _cboBit_21.Enabled = bChecked
        _cboBit_22.Enabled = bChecked
        _cboBit_23.Enabled = bChecked
        _cboBit_24.Enabled = bChecked
        _cboBit_25.Enabled = bChecked
        _cboBit_26.Enabled = bChecked
        _cboBit_27.Enabled = bChecked
        _cboBit_28.Enabled = bChecked
        _cboBit_29.Enabled = bChecked

        cmdOK.Enabled = True
    End Sub

    ''' <summary>
    ''' Each bit combo's text goes into RobotIOConnectPort at the same index.
    ''' </summary>
    Private Sub cboBit_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBit.SelectedIndexChanged
        Dim Index = cboBit.GetIndex(eventSender)
        If g_DispCtrl.m_Setting = False Then Exit Sub

        g_RegData.RobotIOConnectPort(Index) = cboBit(Index).Text
        cmdOK.Enabled = True
    End Sub

    ''' <summary>
    ''' Set on the first Paint so that DisplayReg runs once per form instance.
    ''' </summary>
    Private m_bRegDisplayed As Boolean

    Private Sub frmSetting_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' This runs on every repaint, but DisplayReg is called only on the first paint of this
        ' form instance, so later redraws keep what the user has typed.
        If m_bRegDisplayed Then Exit Sub
        m_bRegDisplayed = True
        ' Set before DisplayReg, so handlers that check m_Setting are live from here on. They will
        ' write to g_RegData if control changes made by DisplayReg raise their events.
        g_DispCtrl.m_Setting = True
        DisplayReg()

    End Sub
    ''' <summary>
    ''' Draws a flat 3D border around the client area of each of the six _fraTab frames on every
    ''' repaint.
    ''' </summary>
    Private Sub GroupBox_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles _fraTab_5.Paint, _fraTab_4.Paint, _fraTab_3.Paint, _fraTab_2.Paint, _fraTab_1.Paint, _fraTab_0.Paint
        Dim rct As Rectangle
        rct = sender.ClientRectangle
        ControlPaint.DrawBorder3D(e.Graphics, rct, Border3DStyle.Flat, Border3DSide.Middle)
        rct = Nothing
    End Sub

    ''' <summary>
    ''' m_bSliderShowValue is shared by the three slider handlers. MouseDown sets it and shows the
    ''' value, MouseMove refreshes the tooltip while it is set, and MouseUp clears it and blanks the
    ''' tooltip.
    ''' </summary>
    Private Sub sldCapture_MouseMoveEvent(ByVal sender As Object, ByVal e As AxMSComctlLib.ISliderEvents_MouseMoveEvent) Handles sldOpe.MouseMoveEvent
        Dim Index = sldOpe.GetIndex(sender)

        If m_bSliderShowValue = True Then
            ToolTip1.SetToolTip(sldOpe(Index), sldOpe(Index).Value.ToString)
        End If
    End Sub

    Private Sub sldCapture_MouseDownEvent(ByVal sender As Object, ByVal e As AxMSComctlLib.ISliderEvents_MouseDownEvent) Handles sldOpe.MouseDownEvent
        Dim Index = sldOpe.GetIndex(sender)

        m_bSliderShowValue = True
        ToolTip1.SetToolTip(sldOpe(Index), sldOpe(Index).Value.ToString)
    End Sub

    Private Sub sldCapture_MouseUpEvent(ByVal sender As Object, ByVal e As AxMSComctlLib.ISliderEvents_MouseUpEvent) Handles sldOpe.MouseUpEvent
        Dim Index = sldOpe.GetIndex(sender)

        m_bSliderShowValue = False
        ToolTip1.SetToolTip(sldOpe(Index), "")
    End Sub


End Class
