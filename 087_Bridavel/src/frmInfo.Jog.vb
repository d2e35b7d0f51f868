' Drives the info form's jog panel, where press-and-hold buttons step axis, device and coordinate
' boxes that also accept typed values. Each mouse-down handler maps its sender to a box index and
' a direction of -1 or +1, adds a speed-scaled step, and a refresh routine commits the value.
' While GetMouseStatus returns True and the pointer stays on the button, the handler stashes its
' event and starts TimerForButton. m_nSaveX and m_nSaveY track the pointer across passes and reset
' to -1 when the hold ends. Axis and coordinate values then go out through sendAxis, while device
' values are only stored.
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmInfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Mouse-down on any axis jog button. Every button listed in Handles is matched below, so Index
    ''' ends in 0..14, with speed -1 for an L button and +1 for an R button. Only the first pass of
    ''' a hold seeds the tracked pointer, and later passes add the m_diBuff movement to it.
    ''' </summary>
    Private Sub udAxis_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles _txtAxisBtnR_0.MouseDown, _txtAxisBtnL_0.MouseDown, _txtAxisBtnR_2.MouseDown, _txtAxisBtnL_2.MouseDown, _txtAxisBtnR_1.MouseDown, _txtAxisBtnL_1.MouseDown, _txtAxisBtnR_14.MouseDown, _txtAxisBtnL_14.MouseDown, _txtAxisBtnR_13.MouseDown, _txtAxisBtnL_13.MouseDown, _txtAxisBtnR_12.MouseDown, _txtAxisBtnL_12.MouseDown, _txtAxisBtnR_11.MouseDown, _txtAxisBtnL_11.MouseDown, _txtAxisBtnR_10.MouseDown, _txtAxisBtnL_10.MouseDown, _txtAxisBtnR_9.MouseDown, _txtAxisBtnL_9.MouseDown, _txtAxisBtnR_8.MouseDown, _txtAxisBtnL_8.MouseDown, _txtAxisBtnR_7.MouseDown, _txtAxisBtnL_7.MouseDown, _txtAxisBtnR_6.MouseDown, _txtAxisBtnL_6.MouseDown, _txtAxisBtnR_5.MouseDown, _txtAxisBtnL_5.MouseDown, _txtAxisBtnR_4.MouseDown, _txtAxisBtnL_4.MouseDown, _txtAxisBtnR_3.MouseDown, _txtAxisBtnL_3.MouseDown
        Dim BtnVal As Short
        Dim Index As Short
        Dim speed As Single

        ' MouseButtons.Left is &H100000, so dividing by it gives 1 for the left button, 2 for
        ' right and 4 for middle. Bit 1 decides, when the hold ends, whether the value is
        ' committed and sent.
        BtnVal = eventArgs.Button \ &H100000
        Index = -1
        ' Presses are ignored while m_bInit is set, before any shared state is touched.
        If (m_bInit) Then Exit Sub

        If eventSender Is _txtAxisBtnL_0 Then
            Index = 0
            speed = -1
        ElseIf eventSender Is _txtAxisBtnR_0 Then
            Index = 0
            speed = 1
        ElseIf eventSender Is _txtAxisBtnL_1 Then
            Index = 1
            speed = -1
        ElseIf eventSender Is _txtAxisBtnR_1 Then
            Index = 1
            speed = 1
        ElseIf eventSender Is _txtAxisBtnL_2 Then
            Index = 2
            speed = -1
        ElseIf eventSender Is _txtAxisBtnR_2 Then
            Index = 2
            speed = 1
        ElseIf eventSender Is _txtAxisBtnL_3 Then
            Index = 3
            speed = -1
        ElseIf eventSender Is _txtAxisBtnR_3 Then
            Index = 3
            speed = 1
        ElseIf eventSender Is _txtAxisBtnL_4 Then
            Index = 4
            speed = -1
        ElseIf eventSender Is _txtAxisBtnR_4 Then
            Index = 4
            speed = 1
        ElseIf eventSender Is _txtAxisBtnL_5 Then
            Index = 5
            speed = -1
        ElseIf eventSender Is _txtAxisBtnR_5 Then
            Index = 5
            speed = 1
        ElseIf eventSender Is _txtAxisBtnL_6 Then
            Index = 6
            speed = -1
        ElseIf eventSender Is _txtAxisBtnR_6 Then
            Index = 6
            speed = 1
        ElseIf eventSender Is _txtAxisBtnL_7 Then
            Index = 7
            speed = -1
        ElseIf eventSender Is _txtAxisBtnR_7 Then
            Index = 7
            speed = 1
        ElseIf eventSender Is _txtAxisBtnL_8 Then
            Index = 8
            speed = -1
        ElseIf eventSender Is _txtAxisBtnR_8 Then
            Index = 8
            speed = 1
        ElseIf eventSender Is _txtAxisBtnL_9 Then
            Index = 9
            speed = -1
        ElseIf eventSender Is _txtAxisBtnR_9 Then
            Index = 9
            speed = 1
        ElseIf eventSender Is _txtAxisBtnL_10 Then
            Index = 10
            speed = -1
        ElseIf eventSender Is _txtAxisBtnR_10 Then
            Index = 10
            speed = 1
        ElseIf eventSender Is _txtAxisBtnL_11 Then
            Index = 11
            speed = -1
        ElseIf eventSender Is _txtAxisBtnR_11 Then
            Index = 11
            speed = 1
        ElseIf eventSender Is _txtAxisBtnL_12 Then
            Index = 12
            speed = -1
        ElseIf eventSender Is _txtAxisBtnR_12 Then
            Index = 12
            speed = 1
        ElseIf eventSender Is _txtAxisBtnL_13 Then
            Index = 13
            speed = -1
        ElseIf eventSender Is _txtAxisBtnR_13 Then
            Index = 13
            speed = 1
        ElseIf eventSender Is _txtAxisBtnL_14 Then
            Index = 14
            speed = -1
        ElseIf eventSender Is _txtAxisBtnR_14 Then
            Index = 14
            speed = 1
        End If

        ' Both fields are -1 only at the start of a hold, so the press position inside the button
        ' seeds them once. Repeated passes keep the accumulated value instead.
        If ((m_nSaveX = -1) And (m_nSaveY = -1)) Then
            m_nSaveX = eventArgs.X
            m_nSaveY = eventArgs.Y
        End If
        Dim Status As Boolean
        Status = GetMouseStatus
        ' When GetMouseStatus returns False the hold ends: the step below is skipped and control
        ' goes straight to the reset and send.
        If (Not Status) Then
            GoTo MOUSE_CHANGE
        End If
        ' Adds the movement held in m_diBuff so the tracked point follows the pointer relative to
        ' the button. m_diBuff is read only after GetMouseStatus has run in this pass.
        m_nSaveX = m_nSaveX + m_diBuff.X
        m_nSaveY = m_nSaveY + m_diBuff.Y

        ' Sliding off the button ends the hold. Example: on a button 20 wide pressed at X 15, an
        ' m_diBuff.X of +8 gives 23 > 20, which jumps to MOUSE_CHANGE without another step.
        If ((m_nSaveX < 0) Or (m_nSaveY < 0) Or m_nSaveX > eventSender.Width Or m_nSaveY > eventSender.Height) Then GoTo MOUSE_CHANGE

        ' A disabled box or non-numeric text gets no step, but the hold still continues. Example:
        ' text 10, the R button and an m_AxisSpeed(3) of 0.5 give 10.5, which refreshAxis then
        ' clamps and stores.
        If (txtAxis(Index).Enabled And IsNumeric(txtAxis(Index).Text)) Then
            Dim val As Single

            val = speed * m_AxisSpeed(Index)
            txtAxis(Index).Text = CStr(CSng(txtAxis(Index).Text) + val)

            refreshAxis(Index)
        End If

        ' Status is True on this path. The event is kept in form fields and TimerForButton is
        ' enabled. The tracked position stays set, so the next pass continues from it, and nothing
        ' is sent yet.
        If (Status) Then
            m_eventKind = pmEvent_frmInfo.AxisMove
            m_eventSender = eventSender
            m_eventArgs = eventArgs
            TimerForButton.Enabled = True
            Exit Sub
        End If
' Reached when the hold ends. Resetting both fields to -1 makes the next press reseed them from
' its own coordinates.
MOUSE_CHANGE:
        m_nSaveX = -1
        m_nSaveY = -1

        ' Only a hold that involved the left button commits and sends. The pressed button is
        ' disabled around sendAxis because sendAxis calls DoEvents, which could otherwise deliver
        ' another press on that button mid-send.
        If (BtnVal And 1) Then
            refreshAxis(Index)
            eventSender.Enabled = False
            sendAxis()
            eventSender.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' Runs on MouseDown despite its name. Only the first click after the box left edit mode
    ''' highlights it and selects all its text, so later clicks can place the caret normally.
    ''' </summary>
    Private Sub txtAxis_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAxis.MouseDown
        Dim Index As Short

        Index = txtAxis.GetIndex(eventSender)
        If (Not m_EditAxis(Index)) Then
            m_EditAxis(Index) = True
            txtAxis(Index).BackColor = System.Drawing.ColorTranslator.FromOle(mc_BackColorEdit)
            txtAxis(Index).SelectionStart = 0
            txtAxis(Index).SelectionLength = VB.Len(txtAxis(Index).Text)
        End If
    End Sub


    Private Sub txtAxis_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtAxis.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim Index As Short = txtAxis.GetIndex(eventSender)
        Dim cmdMinus As System.Windows.Forms.Button = Nothing
        Dim cmdPlus As System.Windows.Forms.Button = Nothing

        ' Picks the L and R jog buttons with the same index as the box, matching the pairing that
        ' udAxis_Change uses for senders.
        If (Index = 0) Then
            cmdMinus = _txtAxisBtnL_0
            cmdPlus = _txtAxisBtnR_0
        ElseIf (Index = 1) Then
            cmdMinus = _txtAxisBtnL_1
            cmdPlus = _txtAxisBtnR_1
        ElseIf (Index = 2) Then
            cmdMinus = _txtAxisBtnL_2
            cmdPlus = _txtAxisBtnR_2
        ElseIf (Index = 3) Then
            cmdMinus = _txtAxisBtnL_3
            cmdPlus = _txtAxisBtnR_3
        ElseIf (Index = 4) Then
            cmdMinus = _txtAxisBtnL_4
            cmdPlus = _txtAxisBtnR_4
        ElseIf (Index = 5) Then
            cmdMinus = _txtAxisBtnL_5
            cmdPlus = _txtAxisBtnR_5
        ElseIf (Index = 6) Then
            cmdMinus = _txtAxisBtnL_6
            cmdPlus = _txtAxisBtnR_6
        ElseIf (Index = 7) Then
            cmdMinus = _txtAxisBtnL_7
            cmdPlus = _txtAxisBtnR_7
        ElseIf (Index = 8) Then
            cmdMinus = _txtAxisBtnL_8
            cmdPlus = _txtAxisBtnR_8
        ElseIf (Index = 9) Then
            cmdMinus = _txtAxisBtnL_9
            cmdPlus = _txtAxisBtnR_9
        ElseIf (Index = 10) Then
            cmdMinus = _txtAxisBtnL_10
            cmdPlus = _txtAxisBtnR_10
        ElseIf (Index = 11) Then
            cmdMinus = _txtAxisBtnL_11
            cmdPlus = _txtAxisBtnR_11
        ElseIf (Index = 12) Then
            cmdMinus = _txtAxisBtnL_12
            cmdPlus = _txtAxisBtnR_12
        ElseIf (Index = 13) Then
            cmdMinus = _txtAxisBtnL_13
            cmdPlus = _txtAxisBtnR_13
        ElseIf (Index = 14) Then
            cmdMinus = _txtAxisBtnL_14
            cmdPlus = _txtAxisBtnR_14
        End If
        ' Enter (13) commits the typed value and sends it. The axis jog buttons with the
        ' same index are disabled for the duration of sendAxis, because it pumps messages.
        If (KeyCode = 13) Then
            refreshAxis(Index)
            cmdMinus.Enabled = False
            cmdPlus.Enabled = False
            sendAxis()
            cmdMinus.Enabled = True
            cmdPlus.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Leaving the box drops edit mode and restores the normal colour without committing. The typed
    ''' text stays in the box but is not clamped or copied to g_RobotPosition or
    ''' g_PositionerPosition until Enter or a jog commits it.
    ''' </summary>
    Private Sub txtAxis_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAxis.Leave
        Dim Index As Short

        Index = txtAxis.GetIndex(eventSender)
        m_EditAxis(Index) = False
        txtAxis(Index).BackColor = System.Drawing.SystemColors.Window    ' vbWindowBackground
    End Sub
    ''' <summary>
    ''' Commits one axis box. Non-numeric text is left untouched and nothing is stored, but edit
    ''' mode is cleared either way. Boxes 0..8 are robot axes and boxes 9..14 are positioner axes
    ''' 0..5, so one index split chooses both the attribute table and the position array.
    ''' </summary>
    Private Sub refreshAxis(ByRef Index As Short)
        Dim val As Single
        If (IsNumeric(txtAxis(Index).Text) = True) Then
            Dim att As RobotAttribute
            If (Index <= 8) Then
                att = g_RobotAttribute(g_CommRobot, Index)
            Else
                att = g_PositionerAttribute(g_CommRobot, Index - 9)
            End If
            val = CSng(txtAxis(Index).Text)
            ' Clamps only when the axis has limitCheck set. Example: with min -170 and max 170, a
            ' typed 200 becomes 170, which is stored and written back.
            If (att.limitCheck = True) Then
                If (val < att.min) Then
                    val = att.min
                ElseIf (val > att.max) Then
                    val = att.max
                End If
            End If
            If (Index <= 8) Then
                g_RobotPosition(g_CommRobot, Index) = val
            Else
                g_PositionerPosition(g_CommRobot, Index - 9) = val
            End If
            ' Writes the clamped value back before formatting, so the box shows the value that was
            ' stored.
            txtAxis(Index).Text = CStr(val)
            formatTextVal(2, txtAxis(Index))
        End If
        m_EditAxis(Index) = False
        txtAxis(Index).BackColor = System.Drawing.SystemColors.Window    ' vbWindowBackground
    End Sub
    ''' <summary>
    ''' Pumps pending messages first, so queued input and redraws are handled before the view is
    ''' updated and the position goes out.
    ''' </summary>
    Private Sub sendAxis()
        System.Windows.Forms.Application.DoEvents()
        ' When the view is shown, it is activated and redrawn before the move check, so the
        ' display reflects the new values even when no position is sent.
        If (g_DispCtrl.m_View) Then frmView.Instance.Activate()
        If (g_DispCtrl.m_View) Then frmView.Instance.DisplayLastMotion(False, False)
        ' While g_RobotMove is True for the current robot, nothing is sent over the remote link.
        If (g_RobotMove(g_CommRobot) = True) Then Exit Sub
        ' Sends the stored position and then requests the robot position back, in that order.
        g_CommRemote(g_CommRobot).SendMyPosition()
        g_CommRemote(g_CommRobot).GetRobotPosition(True)

    End Sub


    ''' <summary>
    ''' CheckedChanged also fires for the option losing its check, and only the newly checked one
    ''' acts. It sets m_DevSpeed, the device jog step, to 1, 5 or 20 for options 0, 1 and 2.
    ''' </summary>
    Private Sub optSpeed3_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSpeed3.CheckedChanged
        Dim Value As Single
        Dim Index As Short

        If (eventSender.Checked) Then
            Select Case optSpeed3.GetIndex(eventSender)
                Case 0
                    Value = 1
                Case 1
                    Value = 5
                Case 2
                    Value = 20
            End Select
            For Index = 0 To 14
                m_DevSpeed = Value
            Next
            ' Returns focus to the view window when it is displayed.
            If (g_DispCtrl.m_View) Then frmView.Instance.Activate()
        End If

    End Sub

    ''' <summary>
    ''' Device counterpart of udAxis_Change, with the same hold tracking and TimerForButton
    ''' hand-off. Here the step is m_DevSpeed for every box, there is no left-button check, and
    ''' nothing is sent when the hold ends.
    ''' </summary>
    Private Sub udDev_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles _txtDevBtnR_0.MouseDown, _txtDevBtnL_0.MouseDown, _txtDevBtnR_14.MouseDown, _txtDevBtnL_14.MouseDown, _txtDevBtnR_13.MouseDown, _txtDevBtnL_13.MouseDown, _txtDevBtnR_12.MouseDown, _txtDevBtnL_12.MouseDown, _txtDevBtnR_11.MouseDown, _txtDevBtnL_11.MouseDown, _txtDevBtnR_10.MouseDown, _txtDevBtnL_10.MouseDown, _txtDevBtnR_9.MouseDown, _txtDevBtnL_9.MouseDown, _txtDevBtnR_8.MouseDown, _txtDevBtnL_8.MouseDown, _txtDevBtnR_7.MouseDown, _txtDevBtnL_7.MouseDown, _txtDevBtnR_6.MouseDown, _txtDevBtnL_6.MouseDown, _txtDevBtnR_5.MouseDown, _txtDevBtnL_5.MouseDown, _txtDevBtnR_4.MouseDown, _txtDevBtnL_4.MouseDown, _txtDevBtnR_3.MouseDown, _txtDevBtnL_3.MouseDown, _txtDevBtnR_2.MouseDown, _txtDevBtnL_2.MouseDown, _txtDevBtnR_1.MouseDown, _txtDevBtnL_1.MouseDown
        Dim Index As Short
        Dim speed As Single

        Index = -1
        If (m_bInit) Then Exit Sub

        If eventSender Is _txtDevBtnL_0 Then
            Index = 0
            speed = -1
        ElseIf eventSender Is _txtDevBtnR_0 Then
            Index = 0
            speed = 1
        ElseIf eventSender Is _txtDevBtnL_1 Then
            Index = 1
            speed = -1
        ElseIf eventSender Is _txtDevBtnR_1 Then
            Index = 1
            speed = 1
        ElseIf eventSender Is _txtDevBtnL_2 Then
            Index = 2
            speed = -1
        ElseIf eventSender Is _txtDevBtnR_2 Then
            Index = 2
            speed = 1
        ElseIf eventSender Is _txtDevBtnL_3 Then
            Index = 3
            speed = -1
        ElseIf eventSender Is _txtDevBtnR_3 Then
            Index = 3
            speed = 1
        ElseIf eventSender Is _txtDevBtnL_4 Then
            Index = 4
            speed = -1
        ElseIf eventSender Is _txtDevBtnR_4 Then
            Index = 4
            speed = 1
        ElseIf eventSender Is _txtDevBtnL_5 Then
            Index = 5
            speed = -1
        ElseIf eventSender Is _txtDevBtnR_5 Then
            Index = 5
            speed = 1
        ElseIf eventSender Is _txtDevBtnL_6 Then
            Index = 6
            speed = -1
        ElseIf eventSender Is _txtDevBtnR_6 Then
            Index = 6
            speed = 1
        ElseIf eventSender Is _txtDevBtnL_7 Then
            Index = 7
            speed = -1
        ElseIf eventSender Is _txtDevBtnR_7 Then
            Index = 7
            speed = 1
        ElseIf eventSender Is _txtDevBtnL_8 Then
            Index = 8
            speed = -1
        ElseIf eventSender Is _txtDevBtnR_8 Then
            Index = 8
            speed = 1
        ElseIf eventSender Is _txtDevBtnL_9 Then
            Index = 9
            speed = -1
        ElseIf eventSender Is _txtDevBtnR_9 Then
            Index = 9
            speed = 1
        ElseIf eventSender Is _txtDevBtnL_10 Then
            Index = 10
            speed = -1
        ElseIf eventSender Is _txtDevBtnR_10 Then
            Index = 10
            speed = 1
        ElseIf eventSender Is _txtDevBtnL_11 Then
            Index = 11
            speed = -1
        ElseIf eventSender Is _txtDevBtnR_11 Then
            Index = 11
            speed = 1
        ElseIf eventSender Is _txtDevBtnL_12 Then
            Index = 12
            speed = -1
        ElseIf eventSender Is _txtDevBtnR_12 Then
            Index = 12
            speed = 1
        ElseIf eventSender Is _txtDevBtnL_13 Then
            Index = 13
            speed = -1
        ElseIf eventSender Is _txtDevBtnR_13 Then
            Index = 13
            speed = 1
        ElseIf eventSender Is _txtDevBtnL_14 Then
            Index = 14
            speed = -1
        ElseIf eventSender Is _txtDevBtnR_14 Then
            Index = 14
            speed = 1
        End If

        If ((m_nSaveX = -1) And (m_nSaveY = -1)) Then
            m_nSaveX = eventArgs.X
            m_nSaveY = eventArgs.Y
        End If
        Dim Status As Boolean
        Status = GetMouseStatus()
        If (Not Status) Then
            GoTo MOUSE_CHANGE
        End If
        m_nSaveX = m_nSaveX + m_diBuff.X
        m_nSaveY = m_nSaveY + m_diBuff.Y

        If ((m_nSaveX < 0) Or (m_nSaveY < 0) Or m_nSaveX > eventSender.Width Or m_nSaveY > eventSender.Height) Then GoTo MOUSE_CHANGE

        If (txtDev(Index).Enabled And IsNumeric(txtDev(Index).Text)) Then
            Dim val As Single
            Dim tmp As Single
            ' Steps the value and clamps it to plus or minus 10,000,000 before refreshDev stores
            ' it. Example: text 5, the L button and m_DevSpeed 20 give -15.
            val = speed * m_DevSpeed
            tmp = CSng(txtDev(Index).Text) + val
            If (tmp < -10000000.0F) Then tmp = -10000000.0F
            If (tmp > 10000000.0F) Then tmp = 10000000.0F
            txtDev(Index).Text = CStr(tmp)

            refreshDev(Index)
        End If

        ' Same hand-off to TimerForButton as for axes, tagged DeviceMove.
        If (Status) Then
            m_eventKind = pmEvent_frmInfo.DeviceMove
            m_eventSender = eventSender
            m_eventArgs = eventArgs
            TimerForButton.Enabled = True
            Exit Sub
        End If
' Ending the hold only resets the tracked pointer and reactivates the view, because each step
' already stored its value.
MOUSE_CHANGE:
        m_nSaveX = -1
        m_nSaveY = -1
        If (g_DispCtrl.m_View) Then frmView.Instance.Activate()
    End Sub


    ''' <summary>
    ''' MouseDown handler. Unlike the axis boxes, a disabled device box never enters edit mode.
    ''' </summary>
    Private Sub txtDev_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDev.MouseDown
        Dim Index As Short

        Index = txtDev.GetIndex(eventSender)
        If (txtDev(Index).Enabled) Then
            If (Not m_EditDev(Index)) Then
                m_EditDev(Index) = True
                txtDev(Index).BackColor = System.Drawing.ColorTranslator.FromOle(mc_BackColorEdit)
                txtDev(Index).SelectionStart = 0
                txtDev(Index).SelectionLength = VB.Len(txtDev(Index).Text)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Enter commits the text into g_DevicePosition and returns focus to the view. Device values
    ''' are not sent.
    ''' </summary>
    Private Sub txtDev_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtDev.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim Index As Short = txtDev.GetIndex(eventSender)
        If (KeyCode = 13) Then
            refreshDev(Index)
            If (g_DispCtrl.m_View) Then frmView.Instance.Activate()
        End If
    End Sub


    ''' <summary>
    ''' Drops edit mode without storing the typed text.
    ''' </summary>
    Private Sub txtDev_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDev.Leave
        Dim Index As Short

        Index = txtDev.GetIndex(eventSender)
        m_EditDev(Index) = False
        txtDev(Index).BackColor = System.Drawing.SystemColors.Window
    End Sub
    ''' <summary>
    ''' Stores the device value without any limit check. Non-numeric text is ignored, but edit mode
    ''' still ends.
    ''' </summary>
    Private Sub refreshDev(ByRef Index As Short)
        If (IsNumeric(txtDev(Index).Text) = True) Then
            g_DevicePosition(Index) = CSng(txtDev(Index).Text)
            formatTextVal(2, txtDev(Index))
        End If
        m_EditDev(Index) = False
        txtDev(Index).BackColor = System.Drawing.SystemColors.Window
    End Sub


    ''' <summary>
    ''' Sets m_XYZSpeed, the step for coordinate boxes 0..8, to 1, 5 or 10 for options 0, 1 and 2.
    ''' It acts only for the option being checked.
    ''' </summary>
    Private Sub optSpeed2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSpeed2.CheckedChanged
        Dim Value As Single

        If (eventSender.Checked) Then
            Select Case optSpeed2.GetIndex(eventSender)
                Case 0
                    Value = 1
                Case 1
                    Value = 5
                Case 2
                    Value = 10
            End Select
            m_XYZSpeed = Value
            If (g_DispCtrl.m_View) Then frmView.Instance.Activate()
        End If

    End Sub


    ''' <summary>
    ''' Sets m_FixSpeed, the step for coordinate boxes 9..20, with the same choices of 1, 5 or 10.
    ''' </summary>
    Private Sub optSpeed4_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSpeed4.CheckedChanged
        Dim Value As Single

        If (eventSender.Checked) Then
            Select Case optSpeed4.GetIndex(eventSender)
                Case 0
                    Value = 1
                Case 1
                    Value = 5
                Case 2
                    Value = 10
            End Select
            m_FixSpeed = Value
            If (g_DispCtrl.m_View) Then frmView.Instance.Activate()
        End If

    End Sub

    ''' <summary>
    ''' Checking an option here also checks optRobot and optRAxis at the same index, which keeps the
    ''' three groups in step.
    ''' </summary>
    Private Sub optRCrdnt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRCrdnt.CheckedChanged
        Dim Index As Short

        If (eventSender.Checked) Then
            Index = optRCrdnt.GetIndex(eventSender)
            optRobot(Index).Checked = True
            optRAxis(Index).Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Coordinate counterpart of udAxis_Change for boxes 0..20. It uses the same hold tracking,
    ''' TimerForButton hand-off, left-button commit and sendAxis.
    ''' </summary>
    Private Sub udCrdnt_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles _txtCrdntBtnR_7.MouseDown, _txtCrdntBtnL_7.MouseDown, _txtCrdntBtnR_6.MouseDown, _txtCrdntBtnL_6.MouseDown, _txtCrdntBtnR_5.MouseDown, _txtCrdntBtnL_5.MouseDown, _txtCrdntBtnR_4.MouseDown, _txtCrdntBtnL_4.MouseDown, _txtCrdntBtnR_3.MouseDown, _txtCrdntBtnL_3.MouseDown, _txtCrdntBtnR_2.MouseDown, _txtCrdntBtnL_2.MouseDown, _txtCrdntBtnR_1.MouseDown, _txtCrdntBtnL_1.MouseDown, _txtCrdntBtnR_0.MouseDown, _txtCrdntBtnL_0.MouseDown, _txtCrdntBtnR_8.MouseDown, _txtCrdntBtnL_8.MouseDown, _txtCrdntBtnR_9.MouseDown, _txtCrdntBtnL_9.MouseDown, _txtCrdntBtnR_20.MouseDown, _txtCrdntBtnL_20.MouseDown, _txtCrdntBtnR_19.MouseDown, _txtCrdntBtnL_19.MouseDown, _txtCrdntBtnR_18.MouseDown, _txtCrdntBtnL_18.MouseDown, _txtCrdntBtnR_17.MouseDown, _txtCrdntBtnL_17.MouseDown, _txtCrdntBtnR_16.MouseDown, _txtCrdntBtnL_16.MouseDown, _txtCrdntBtnR_15.MouseDown, _txtCrdntBtnL_15.MouseDown, _txtCrdntBtnR_14.MouseDown, _txtCrdntBtnL_14.MouseDown, _txtCrdntBtnR_13.MouseDown, _txtCrdntBtnL_13.MouseDown, _txtCrdntBtnR_12.MouseDown, _txtCrdntBtnL_12.MouseDown, _txtCrdntBtnR_11.MouseDown, _txtCrdntBtnL_11.MouseDown, _txtCrdntBtnR_10.MouseDown, _txtCrdntBtnL_10.MouseDown
        Dim BtnVal As Short
        Dim crdnt As Short
        Dim Index As Short
        Dim speed As Single
        ' inLmt is Static, so the latches for the low and high end of coordinate 4 survive across
        ' calls and timer passes. Boxes 4 and 10 both map to coordinate 4 and share these latches.
        Static inLmt(1) As Boolean
        Dim val As Single
        Dim vt As Single
        Dim OldValue As String
        Dim Status As Boolean

        BtnVal = eventArgs.Button \ &H100000
        Index = -1
        If (m_bInit) Then Exit Sub

        If eventSender Is _txtCrdntBtnL_0 Then
            Index = 0
            speed = -1
        ElseIf eventSender Is _txtCrdntBtnR_0 Then
            Index = 0
            speed = 1
        ElseIf eventSender Is _txtCrdntBtnL_1 Then
            Index = 1
            speed = -1
        ElseIf eventSender Is _txtCrdntBtnR_1 Then
            Index = 1
            speed = 1
        ElseIf eventSender Is _txtCrdntBtnL_2 Then
            Index = 2
            speed = -1
        ElseIf eventSender Is _txtCrdntBtnR_2 Then
            Index = 2
            speed = 1
        ElseIf eventSender Is _txtCrdntBtnL_3 Then
            Index = 3
            speed = -1
        ElseIf eventSender Is _txtCrdntBtnR_3 Then
            Index = 3
            speed = 1
        ElseIf eventSender Is _txtCrdntBtnL_4 Then
            Index = 4
            speed = -1
        ElseIf eventSender Is _txtCrdntBtnR_4 Then
            Index = 4
            speed = 1
        ElseIf eventSender Is _txtCrdntBtnL_5 Then
            Index = 5
            speed = -1
        ElseIf eventSender Is _txtCrdntBtnR_5 Then
            Index = 5
            speed = 1
        ElseIf eventSender Is _txtCrdntBtnL_6 Then
            Index = 6
            speed = -1
        ElseIf eventSender Is _txtCrdntBtnR_6 Then
            Index = 6
            speed = 1
        ElseIf eventSender Is _txtCrdntBtnL_7 Then
            Index = 7
            speed = -1
        ElseIf eventSender Is _txtCrdntBtnR_7 Then
            Index = 7
            speed = 1
        ElseIf eventSender Is _txtCrdntBtnL_8 Then
            Index = 8
            speed = -1
        ElseIf eventSender Is _txtCrdntBtnR_8 Then
            Index = 8
            speed = 1
        ElseIf eventSender Is _txtCrdntBtnL_9 Then
            Index = 9
            speed = -1
        ElseIf eventSender Is _txtCrdntBtnR_9 Then
            Index = 9
            speed = 1
        ElseIf eventSender Is _txtCrdntBtnL_10 Then
            Index = 10
            speed = -1
        ElseIf eventSender Is _txtCrdntBtnR_10 Then
            Index = 10
            speed = 1
        ElseIf eventSender Is _txtCrdntBtnL_11 Then
            Index = 11
            speed = -1
        ElseIf eventSender Is _txtCrdntBtnR_11 Then
            Index = 11
            speed = 1
        ElseIf eventSender Is _txtCrdntBtnL_12 Then
            Index = 12
            speed = -1
        ElseIf eventSender Is _txtCrdntBtnR_12 Then
            Index = 12
            speed = 1
        ElseIf eventSender Is _txtCrdntBtnL_13 Then
            Index = 13
            speed = -1
        ElseIf eventSender Is _txtCrdntBtnR_13 Then
            Index = 13
            speed = 1
        ElseIf eventSender Is _txtCrdntBtnL_14 Then
            Index = 14
            speed = -1
        ElseIf eventSender Is _txtCrdntBtnR_14 Then
            Index = 14
            speed = 1
        ElseIf eventSender Is _txtCrdntBtnL_15 Then
            Index = 15
            speed = -1
        ElseIf eventSender Is _txtCrdntBtnR_15 Then
            Index = 15
            speed = 1
        ElseIf eventSender Is _txtCrdntBtnL_16 Then
            Index = 16
            speed = -1
        ElseIf eventSender Is _txtCrdntBtnR_16 Then
            Index = 16
            speed = 1
        ElseIf eventSender Is _txtCrdntBtnL_17 Then
            Index = 17
            speed = -1
        ElseIf eventSender Is _txtCrdntBtnR_17 Then
            Index = 17
            speed = 1
        ElseIf eventSender Is _txtCrdntBtnL_18 Then
            Index = 18
            speed = -1
        ElseIf eventSender Is _txtCrdntBtnR_18 Then
            Index = 18
            speed = 1
        ElseIf eventSender Is _txtCrdntBtnL_19 Then
            Index = 19
            speed = -1
        ElseIf eventSender Is _txtCrdntBtnR_19 Then
            Index = 19
            speed = 1
        ElseIf eventSender Is _txtCrdntBtnL_20 Then
            Index = 20
            speed = -1
        ElseIf eventSender Is _txtCrdntBtnR_20 Then
            Index = 20
            speed = 1
        End If

        If ((m_nSaveX = -1) And (m_nSaveY = -1)) Then
            m_nSaveX = eventArgs.X
            m_nSaveY = eventArgs.Y
        End If
        Status = GetMouseStatus()
        If (Not Status) Then
            GoTo MOUSE_CHANGE
        End If
        m_nSaveX = m_nSaveX + m_diBuff.X
        m_nSaveY = m_nSaveY + m_diBuff.Y

        If ((m_nSaveX < 0) Or (m_nSaveY < 0) Or m_nSaveX > eventSender.Width Or m_nSaveY > eventSender.Height) Then GoTo MOUSE_CHANGE

        ' As for axes, a disabled box or non-numeric text is skipped without ending the hold.
        If (txtCrdnt(Index).Enabled And IsNumeric(txtCrdnt(Index).Text)) Then
            crdnt = 0
            ' Maps the box to a coordinate number and a step. Boxes 0..8 keep their index and use
            ' m_XYZSpeed, while boxes 9..20 map to 3..14 and use m_FixSpeed. Example: box 15
            ' becomes coordinate 9, which is positioner axis 0 below.
            Select Case Index
                Case 0 To 8
                    crdnt = Index
                    vt = speed * m_XYZSpeed
                Case 9 To 20
                    crdnt = Index - 6
                    vt = speed * m_FixSpeed
            End Select

            val = CSng(txtCrdnt(Index).Text) + vt
            ' Coordinate 4 stops at plus or minus 90 with a latch. Example: 88 plus 5 gives 93, so
            ' the value becomes 91 and inLmt(1) latches. A further + step jumps to MOUSE_CHANGE,
            ' which ends the hold, while a - step gives 86 and clears both latches.
            Select Case crdnt
                Case 4
                    If (((inLmt(0) = True) And (speed = -1)) Or ((inLmt(1) = True) And (speed = 1))) Then GoTo MOUSE_CHANGE
                    If ((speed = -1) And (val <= -90#)) Then
                        val = CDbl(-91)
                        inLmt(0) = True
                    ElseIf ((speed = 1) And (val >= 90#)) Then
                        val = CDbl(91)
                        inLmt(1) = True
                    Else
                        inLmt(0) = False
                        inLmt(1) = False
                    End If
                ' Coordinates 6..8 clamp against the robot attribute with the same number, and
                ' 9..14 against positioner attributes 0..5. Each clamps only when the axis exists
                ' and has limitCheck set. Other coordinates get no clamp here.
                Case 6 To 8
                    With g_RobotAttribute(g_CommRobot, crdnt)
                        If (.existAxis And .limitCheck) Then
                            If (val < .min) Then val = .min
                            If (val > .max) Then val = .max
                        End If
                    End With
                Case 9 To 14
                    With g_PositionerAttribute(g_CommRobot, crdnt - 9)
                        If (.existAxis And .limitCheck) Then
                            If (val < .min) Then val = .min
                            If (val > .max) Then val = .max
                        End If
                    End With
            End Select

            ' The previous text is kept, so a False result from refreshCrdnt puts it back in the
            ' box.
            OldValue = txtCrdnt(Index).Text

            txtCrdnt(Index).Text = CStr(val)

            If (refreshCrdnt(Index) = False) Then
                txtCrdnt(Index).Text = OldValue
            End If
        End If

        ' As for axes, an ongoing hold hands off to TimerForButton, tagged CoordinateMove.
        If (Status) Then
            m_eventKind = pmEvent_frmInfo.CoordinateMove
            m_eventSender = eventSender
            m_eventArgs = eventArgs
            TimerForButton.Enabled = True
            Exit Sub
        End If
MOUSE_CHANGE:
        m_nSaveX = -1
        m_nSaveY = -1

        ' Commits through refreshCrdnt without checking its result, then sends with the pressed
        ' button disabled, as in udAxis_Change.
        If (BtnVal And 1) Then
            refreshCrdnt(Index)
            eventSender.Enabled = False
            sendAxis()
            eventSender.Enabled = True
        End If
    End Sub
End Class
