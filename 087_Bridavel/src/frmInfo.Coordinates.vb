' Handles the form's coordinate text boxes and related input. Clicking a box highlights it for
' editing, and pressing Enter passes the value through refreshCrdnt into the global robot or
' positioner position arrays, then calls sendAxis. Boxes 0 to 14 go through the kinematic object
' g_RobotKinematic(g_CommRobot, 1), while boxes 15 and up write straight to g_PositionerPosition.
' The form also keeps a DirectInput mouse device acquired, polls its left button, and replays a
' stored up/down event from a one-shot timer.
Imports Microsoft.DirectX
Imports Microsoft.DirectX.DirectInput
Partial Friend Class frmInfo
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード "
#End Region


    ''' <summary>
    ''' Selects which handler TimerForButton_Tick replays with the saved m_eventSender and
    ''' m_eventArgs; None replays nothing.
    ''' </summary>
    Private Enum EventKind
        None
        Torch
        Axis
        Dev
        Crdnt
    End Enum

    ''' <summary>
    ''' Wired to MouseDown, not Enter. The m_EditCrdnt flag makes only the first click select all
    ''' the text, so later clicks place the caret normally until Leave clears the flag.
    ''' </summary>
    Private Sub txtCrdnt_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCrdnt.MouseDown
        Dim Index As Short = txtCrdnt.GetIndex(eventSender)

        If txtCrdnt(Index).Enabled Then
            If Not m_EditCrdnt(Index) Then
                m_EditCrdnt(Index) = True
                txtCrdnt(Index).BackColor = System.Drawing.ColorTranslator.FromOle(mc_BackColorEdit)
                txtCrdnt(Index).SelectionStart = 0
                txtCrdnt(Index).SelectionLength = Len(txtCrdnt(Index).Text)
            End If
        End If
    End Sub

    Private Sub txtCrdnt_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtCrdnt.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Index As Short = txtCrdnt.GetIndex(eventSender)

        Dim btnControl As System.Windows.Forms.Button = Nothing
        Dim btnMinus As System.Windows.Forms.Button = Nothing
        ' Pairs box Index with its own L and R buttons; Index 0 to 20 are covered.
        If Index = 0 Then
            btnControl = _txtCrdntBtnL_0
            btnMinus = _txtCrdntBtnR_0
        ElseIf Index = 1 Then
            btnControl = _txtCrdntBtnL_1
            btnMinus = _txtCrdntBtnR_1
        ElseIf Index = 2 Then
            btnControl = _txtCrdntBtnL_2
            btnMinus = _txtCrdntBtnR_2
        ElseIf Index = 3 Then
            btnControl = _txtCrdntBtnL_3
            btnMinus = _txtCrdntBtnR_3
        ElseIf Index = 4 Then
            btnControl = _txtCrdntBtnL_4
            btnMinus = _txtCrdntBtnR_4
        ElseIf Index = 5 Then
            btnControl = _txtCrdntBtnL_5
            btnMinus = _txtCrdntBtnR_5
        ElseIf Index = 6 Then
            btnControl = _txtCrdntBtnL_6
            btnMinus = _txtCrdntBtnR_6
        ElseIf Index = 7 Then
            btnControl = _txtCrdntBtnL_7
            btnMinus = _txtCrdntBtnR_7
        ElseIf Index = 8 Then
            btnControl = _txtCrdntBtnL_8
            btnMinus = _txtCrdntBtnR_8
        ElseIf Index = 9 Then
            btnControl = _txtCrdntBtnL_9
            btnMinus = _txtCrdntBtnR_9
        ElseIf Index = 10 Then
            btnControl = _txtCrdntBtnL_10
            btnMinus = _txtCrdntBtnR_10
        ElseIf Index = 11 Then
            btnControl = _txtCrdntBtnL_11
            btnMinus = _txtCrdntBtnR_11
        ElseIf Index = 12 Then
            btnControl = _txtCrdntBtnL_12
            btnMinus = _txtCrdntBtnR_12
        ElseIf Index = 13 Then
            btnControl = _txtCrdntBtnL_13
            btnMinus = _txtCrdntBtnR_13
        ElseIf Index = 14 Then
            btnControl = _txtCrdntBtnL_14
            btnMinus = _txtCrdntBtnR_14
        ElseIf Index = 15 Then
            btnControl = _txtCrdntBtnL_15
            btnMinus = _txtCrdntBtnR_15
        ElseIf Index = 16 Then
            btnControl = _txtCrdntBtnL_16
            btnMinus = _txtCrdntBtnR_16
        ElseIf Index = 17 Then
            btnControl = _txtCrdntBtnL_17
            btnMinus = _txtCrdntBtnR_17
        ElseIf Index = 18 Then
            btnControl = _txtCrdntBtnL_18
            btnMinus = _txtCrdntBtnR_18
        ElseIf Index = 19 Then
            btnControl = _txtCrdntBtnL_19
            btnMinus = _txtCrdntBtnR_19
        ElseIf Index = 20 Then
            btnControl = _txtCrdntBtnL_20
            btnMinus = _txtCrdntBtnR_20
        End If

        ' The button pair is disabled for the whole sendAxis call and re-enabled afterwards.
        ' sendAxis runs even when refreshCrdnt returned False.
        If KeyCode = System.Windows.Forms.Keys.Enter Then
            refreshCrdnt(Index)
            btnControl.Enabled = False
            btnMinus.Enabled = False
            sendAxis()
            btnControl.Enabled = True
            btnMinus.Enabled = True
        End If
    End Sub

    Private Sub txtCrdnt_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCrdnt.Leave
        Dim Index As Short = txtCrdnt.GetIndex(eventSender)
        ' Ends edit mode so the next MouseDown selects all again, and drops the edit highlight.
        m_EditCrdnt(Index) = False
        txtCrdnt(Index).BackColor = System.Drawing.SystemColors.Window
    End Sub

#Region "Refresh current data"
    ''' <summary>
    ''' Returns True only when the new value was stored. On an early exit (no kinematic object, or
    ''' non-numeric text) it returns False and leaves the box in edit colour.
    ''' </summary>
    Private Function refreshCrdnt(ByRef Index As Short) As Boolean
        Dim i As Short
        Dim commit As Boolean

        If Index < 15 Then
            '制御点なし
            If g_RobotKinematic(g_CommRobot, 1) Is Nothing Then Exit Function
            'if str not numeric '数字じゃない
            If Not IsNumeric(txtCrdnt(Index).Text) Then Exit Function

            formatTextVal(2, txtCrdnt(Index))

            Dim eggo(2) As Single
            'オリジナルの部分作成→変化分のみ足すことで現在の制御点の姿+アタマの動きが演算されます。
            For i = 0 To 2
                eggo(i) = g_RobotPosition(g_CommRobot, i + 6)
            Next i
            ' Loads the six current joint angles and calls Cptob before changing one field, so
            ' every other field keeps its current value when Cbtop is called.
            Dim ggExchanged As Object = g_RobotKinematic(g_CommRobot, 1)
            For i = 0 To 5
                ggExchanged.angle(i) = g_RobotPosition(g_CommRobot, i)
            Next i
            ggExchanged.Cptob()

            Dim Idx As Short
            ' Maps two ranges onto one: 0 to 8 keep their index, and 9 to 14 drop by 6. For
            ' example, 10 becomes 4 (field b) and 12 becomes 6 (eggo slot 0). So boxes 3 to 5 and
            ' 9 to 11 share fields a, b and c, and boxes 6 to 8 and 12 to 14 share the three eggo
            ' slots.
            If Index < 9 Then
                Idx = Index
            Else
                Idx = Index - 6
            End If
            Select Case Idx
                Case 0
                    ' X, Y and z are set from the text divided by 1000, so typing 250 stores 0.25.
                    ' Fields a, b and c take the text unscaled.
                    ggExchanged.X = CSng(txtCrdnt(Index).Text) / 1000
                Case 1
                    ggExchanged.Y = CSng(txtCrdnt(Index).Text) / 1000
                Case 2
                    ggExchanged.z = CSng(txtCrdnt(Index).Text) / 1000
                Case 3
                    ggExchanged.a = CSng(txtCrdnt(Index).Text)
                Case 4
                    ggExchanged.b = CSng(txtCrdnt(Index).Text)
                Case 5
                    ggExchanged.c = CSng(txtCrdnt(Index).Text)
                Case 6, 7, 8
                    Dim cntr As Short = Idx - 6
                    eggo(cntr) = CSng(txtCrdnt(Index).Text)
                    'アタマの動きを補うための処理
                    Dim v As Vector3 = Vector3.Scale( _
                            g_RobotAttribute(g_CommRobot, Idx).vec, _
                            (eggo(cntr) - g_RobotPosition(g_CommRobot, Idx)) / 1000)
                    ggExchanged.X = ggExchanged.X - v.X
                    ggExchanged.Y = ggExchanged.Y - v.Y
                    ggExchanged.z = ggExchanged.z - v.Z
            End Select
            ' The global arrays are written only if Cbtop reports success. Otherwise the angles
            ' and eggo values are discarded and the old position stays.
            commit = ggExchanged.Cbtop()

            If commit = True Then
                For i = 0 To 5
                    g_RobotPosition(g_CommRobot, i) = ggExchanged.angle(i)
                Next i
                For i = 0 To 2
                    g_RobotPosition(g_CommRobot, 6 + i) = eggo(i)
                Next i
            End If
            ggExchanged = Nothing
        Else
            ' Boxes from 15 up map to positioner slots starting at 0, so box 16 writes
            ' g_PositionerPosition slot 1. This branch always reports success.
            Dim cntr As Short = Index - 15
            formatTextVal(2, txtCrdnt(Index))
            commit = True

            g_PositionerPosition(g_CommRobot, cntr) = txtCrdnt(Index).Text
        End If

        m_EditCrdnt(Index) = False
        txtCrdnt(Index).BackColor = System.Drawing.SystemColors.Window

        refreshCrdnt = commit
    End Function
#End Region

    Private Sub GroupBox_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles _fraTab_4.Paint, _fraTab_2.Paint, _fraTab_0.Paint, _fraTab_1.Paint, _fraTab_3.Paint
        ' Draws a flat 3D border around the client area of each of the five tab frames.
        Dim r As Rectangle = sender.ClientRectangle
        ControlPaint.DrawBorder3D(e.Graphics, r, Border3DStyle.Flat, Border3DSide.Middle)
        r = Nothing
    End Sub

    Private Sub frmInfo_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Try
            ' Re-acquires the DirectInput mouse on every repaint and ignores any failure.
            m_diDev.Acquire()
        Catch ex As Exception
            Err.Clear()
        End Try
        g_DispCtrl.m_Info = True
    End Sub

    ''' <summary>
    ''' Returns True only when button 0's state byte is 128, DirectInput's pressed value. If reading
    ''' the state fails, it tries one Acquire and a second read, and returns False if that Acquire
    ''' fails.
    ''' </summary>
    Private Function GetMouseStatus() As Boolean
        GetMouseStatus = False

        Try
            m_diBuff = m_diDev.CurrentMouseState
        Catch ex As Exception
            Try
                m_diDev.Acquire()
            Catch exIn As Exception
                Exit Function
            End Try
            m_diBuff = m_diDev.CurrentMouseState
        End Try

        Try
            m_diBtn = m_diBuff.GetMouseButtons()
            If m_diBtn(0) = 128 Then GetMouseStatus = True
        Catch ex As Exception
            m_diDev.Acquire()
            Err.Clear()
        End Try
    End Function

    Private Sub TimerForButton_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerForButton.Tick
        ' Disabled first so each start of the timer replays the stored event only once.
        TimerForButton.Enabled = False
        Select Case m_eventKind
            Case EventKind.Torch
                udTorch_Change(m_eventSender, m_eventArgs)
            Case EventKind.Axis
                udAxis_Change(m_eventSender, m_eventArgs)
            Case EventKind.Dev
                udDev_Change(m_eventSender, m_eventArgs)
            Case EventKind.Crdnt
                udCrdnt_Change(m_eventSender, m_eventArgs)
        End Select
    End Sub

    Private Sub pos_reverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pos_reverse.Click
        Dim parsed As Double
        ' Does nothing unless both box 15 and box 16 parse as numbers.
        If Not Double.TryParse(_txtCrdnt_15.Text, parsed) OrElse Not Double.TryParse(_txtCrdnt_16.Text, parsed) Then Exit Sub
        _txtCrdnt_15.Text = -Double.Parse(_txtCrdnt_15.Text)
        refreshCrdnt(15)

        ' Turns the angle by 180 degrees: 30 becomes 210 and 250 becomes 70, so inputs from 0 to
        ' 360 stay in that range.
        If Double.Parse(_txtCrdnt_16.Text) < 180 Then
            _txtCrdnt_16.Text = Double.Parse(_txtCrdnt_16.Text) + 180
        Else
            _txtCrdnt_16.Text = Double.Parse(_txtCrdnt_16.Text) - 180
        End If
        ' Both positioner values are committed before a single sendAxis call.
        refreshCrdnt(16)
        sendAxis()
    End Sub

End Class
