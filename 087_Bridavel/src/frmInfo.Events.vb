' Shows robot, positioner and singularity values on an info form and handles its events: jogging
' or typing torch and posture angles, choosing search-travel and wire-extension menu values, and
' saving device positions. DispPosition and DIspSingularity copy values from the global robot and
' positioner arrays into text boxes; DispPosition skips any row the user is editing. Edits go back
' through refreshPosture or refreshTorch to frmView or g_CommRemote, usually followed by sendAxis.
' Menu check marks are cached in m_SelMenuSearch and m_SelMenuWireExt and resynced by
' SetMenuCheck. g_CommRobot picks the robot that every read and write targets, and most handlers
' end by reactivating frmView when g_DispCtrl.m_View is set.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Microsoft.DirectX
Imports Microsoft.DirectX.DirectInput
Imports System.Windows.Forms
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmInfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills one block of coordinate rows, each a text box with a left and right button, and
    ''' enables or greys out each row depending on whether its value exists. typ chooses the block:
    ''' 0 covers rows 9 to 20, and any other value covers rows 0 to 8.
    ''' </summary>
    Public Sub DispPosition(ByRef typ As Short, ByRef bDisp As Boolean, ByRef pos() As Single, ByRef fps As Single)
        Dim idx, j, nOffset As Short
        Dim txtBox As TextBox = Nothing
        Dim btnL As Button = Nothing
        Dim btnR As Button = Nothing

        ' The frame rate is kept here because optSpeed1_CheckedChanged divides the jog speed by
        ' it. A speed change made before the first call here uses whatever m_FrameRate already
        ' holds.
        m_FrameRate = fps

        ' nOffset maps a row number to an index into pos or into the robot arrays. For typ 0, row
        ' 9 reads pos(3) and row 12 reads robot axis 6. For other typ values, rows 0 to 8 map to
        ' themselves.
        If typ = 0 Then
            j = 9
            idx = 20
            nOffset = -6
        Else
            j = 0
            idx = 8
            nOffset = 0
        End If

        For i As Short = j To idx
            txtBox = Nothing
            Select Case i
                ' Every row in both ranges has a case, so txtBox, btnL and btnR are always set
                ' before they are used below.
                Case 0 : txtBox = _txtCrdnt_0 : btnL = _txtCrdntBtnL_0 : btnR = _txtCrdntBtnR_0
                Case 1 : txtBox = _txtCrdnt_1 : btnL = _txtCrdntBtnL_1 : btnR = _txtCrdntBtnR_1
                Case 2 : txtBox = _txtCrdnt_2 : btnL = _txtCrdntBtnL_2 : btnR = _txtCrdntBtnR_2
                Case 3 : txtBox = _txtCrdnt_3 : btnL = _txtCrdntBtnL_3 : btnR = _txtCrdntBtnR_3
                Case 4 : txtBox = _txtCrdnt_4 : btnL = _txtCrdntBtnL_4 : btnR = _txtCrdntBtnR_4
                Case 5 : txtBox = _txtCrdnt_5 : btnL = _txtCrdntBtnL_5 : btnR = _txtCrdntBtnR_5
                Case 6 : txtBox = _txtCrdnt_6 : btnL = _txtCrdntBtnL_6 : btnR = _txtCrdntBtnR_6
                Case 7 : txtBox = _txtCrdnt_7 : btnL = _txtCrdntBtnL_7 : btnR = _txtCrdntBtnR_7
                Case 8 : txtBox = _txtCrdnt_8 : btnL = _txtCrdntBtnL_8 : btnR = _txtCrdntBtnR_8
                Case 9 : txtBox = _txtCrdnt_9 : btnL = _txtCrdntBtnL_9 : btnR = _txtCrdntBtnR_9
                Case 10 : txtBox = _txtCrdnt_10 : btnL = _txtCrdntBtnL_10 : btnR = _txtCrdntBtnR_10
                Case 11 : txtBox = _txtCrdnt_11 : btnL = _txtCrdntBtnL_11 : btnR = _txtCrdntBtnR_11
                Case 12 : txtBox = _txtCrdnt_12 : btnL = _txtCrdntBtnL_12 : btnR = _txtCrdntBtnR_12
                Case 13 : txtBox = _txtCrdnt_13 : btnL = _txtCrdntBtnL_13 : btnR = _txtCrdntBtnR_13
                Case 14 : txtBox = _txtCrdnt_14 : btnL = _txtCrdntBtnL_14 : btnR = _txtCrdntBtnR_14
                Case 15 : txtBox = _txtCrdnt_15 : btnL = _txtCrdntBtnL_15 : btnR = _txtCrdntBtnR_15
                Case 16 : txtBox = _txtCrdnt_16 : btnL = _txtCrdntBtnL_16 : btnR = _txtCrdntBtnR_16
                Case 17 : txtBox = _txtCrdnt_17 : btnL = _txtCrdntBtnL_17 : btnR = _txtCrdntBtnR_17
                Case 18 : txtBox = _txtCrdnt_18 : btnL = _txtCrdntBtnL_18 : btnR = _txtCrdntBtnR_18
                Case 19 : txtBox = _txtCrdnt_19 : btnL = _txtCrdntBtnL_19 : btnR = _txtCrdntBtnR_19
                Case 20 : txtBox = _txtCrdnt_20 : btnL = _txtCrdntBtnL_20 : btnR = _txtCrdntBtnR_20
            End Select

            ' A row the user is editing is left alone, so a periodic refresh cannot overwrite text
            ' that is being typed.
            If m_EditCrdnt(i) <> True Then
                Dim bExist As Boolean = False
                Select Case i
                    ' Cartesian rows copy straight from pos, and only while bDisp is set.
                    Case 0, 1, 2, 3, 4, 5, 9, 10, 11
                        If bDisp = True Then
                            bExist = True
                            txtBox.Text = pos(i + nOffset)
                        End If

                    ' Robot axis rows read g_RobotPosition for axes 6 to 8, but only when
                    ' g_RobotAttribute says that axis exists.
                    Case 6, 7, 8, 12, 13, 14
                        If bDisp = True Then
                            If g_RobotAttribute(g_CommRobot, (i + nOffset)).existAxis = True Then
                                bExist = True
                                txtBox.Text = g_RobotPosition(g_CommRobot, (i + nOffset))
                            End If
                        End If

                    ' Rows 15 to 20 map to positioner axes 0 to 5. They ignore bDisp and are shown
                    ' whenever the positioner axis exists.
                    Case Else
                        If g_PositionerAttribute(g_CommRobot, i - 15).existAxis = True Then
                            bExist = True
                            txtBox.Text = g_PositionerPosition(g_CommRobot, i - 15)
                        End If
                End Select

                ' Existing values are reformatted to two decimals, so 12.3456 is shown as "12.35".
                If bExist = True Then
                    formatTextVal(2, txtBox)
                    txtBox.Enabled = True
                    btnL.Enabled = True
                    btnR.Enabled = True
                Else
                    ' A missing value is shown as "-" with the row disabled. The back colour is
                    ' reset so no edit highlight remains.
                    txtBox.Text = "-"
                    txtBox.BackColor = SystemColors.Window
                    txtBox.Enabled = False
                    btnL.Enabled = False
                    btnR.Enabled = False
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fills the two singularity boxes. Box 0 shows pos(6) multiplied by 1000, so 0.0125 becomes
    ''' 12.5. Box 1 shows robot axis 4, but only if that axis exists. Either box becomes "-" and is
    ''' disabled when it has no value.
    ''' </summary>
    Public Sub DIspSingularity(ByRef bDisp As Boolean, ByRef pos() As Single)
        For i As Short = 0 To 1
            Dim bExist As Boolean = False
            If i = 0 Then
                If bDisp = True Then
                    txtSngl(i).Text = pos(6) * 1000
                    bExist = True
                End If
            Else
                If bDisp = True Then
                    If g_RobotAttribute(g_CommRobot, 4).existAxis = True Then
                        txtSngl(i).Text = g_RobotPosition(g_CommRobot, 4)
                        bExist = True
                    End If
                End If
            End If

            If bExist = True Then
                formatTextVal(2, txtSngl(i))
                txtSngl(i).Enabled = True
            Else
                txtSngl(i).Text = "-"
                txtSngl(i).Enabled = False
            End If

        Next
    End Sub

    ''' <summary>
    ''' Updates the menu check marks only when the stored setting differs from the cached value,
    ''' which avoids clearing and re-checking the menus on every call. The cache is updated before
    ''' the check routine runs, because that routine reads the cache.
    ''' </summary>
    Public Sub SetMenuCheck()
        If m_SelMenuSearch <> g_RegData.RemoteVMove Then
            m_SelMenuSearch = g_RegData.RemoteVMove
            checkSearch()
        End If

        ' Slot 1 of g_WireExt holds the selected wire extension for the current robot and torch.
        ' Slot 0 holds the value that menu item 0 restores.
        If m_SelMenuWireExt <> g_WireExt(g_CommRobot, g_TorchNo(g_CommRobot), 1) Then
            m_SelMenuWireExt = g_WireExt(g_CommRobot, g_TorchNo(g_CommRobot), 1)
            checkWireExt()
        End If
    End Sub

    ''' <summary>
    ''' The y position is 400 twips converted to pixels, and the x position is 0.
    ''' </summary>
    Private Sub setFront()
        'ロボットコントロールを最前面に表示
        SetWindowPos(Me.Handle.ToInt32, 0, CInt(0 / VB6.TwipsPerPixelX), CInt(400 / VB6.TwipsPerPixelY), 0, 0, 65)
    End Sub

    ''' <summary>
    ''' Releases DirectInput, clears the form-shown flag and closes the UDP socket. Exceptions from
    ''' Unacquire and Dispose are swallowed so the form still closes.
    ''' </summary>
    Private Sub frmInfo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim sProto As String

        Try
            ' The device is unacquired before it is disposed.
            If m_diDev IsNot Nothing Then m_diDev.Unacquire()
        Catch ex As Exception
            Err.Clear()
        End Try
        m_MouseFix = False

        ' This tells the rest of the program that this form is no longer shown.
        g_DispCtrl.m_Info = False

        sProto = g_RegData.UDPLocalPort
        ' The socket is closed only when the configured local port is numeric and not "0".
        If sProto <> "0" And IsNumeric(sProto) Then
            wskUDP.Close()
        End If

        Try
            If m_diDev IsNot Nothing Then m_diDev.Dispose() : m_diDev = Nothing
        Catch ex As Exception
            Err.Clear()
        End Try
    End Sub

    Private Sub tabInfo_Selected(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles tabInfo.Selected
        TabSelected()
    End Sub

    ''' <summary>
    ''' Clears the edit highlights, cancels mouse fixing, and resizes the form to fit the frame of
    ''' the newly selected tab.
    ''' </summary>
    Private Sub TabSelected()
        Dim idx As Short = tabInfo.SelectedIndex

        For i As Short = 0 To 1
            txtPosture(i).BackColor = SystemColors.Window
            txtTorch(i).BackColor = SystemColors.Window
        Next

        cmdTorch.Enabled = False
        m_MouseFix = False

        ' The form height becomes the bottom edge of the selected tab's frame (Top plus Height,
        ' passed through a twips round trip), plus the main menu height, plus 70 pixels.
        Me.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(fraTab(idx).Top) + VB6.PixelsToTwipsY(fraTab(idx).Height)) + _MainMenu.Height + 70

        'tabInfoのサイズ変更
        tabInfo.Height = (VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) - 300))
        If g_DispCtrl.m_View = True Then frmView.Instance.Activate()
    End Sub

    ''' <summary>
    ''' Menu indices 0 to 3 give 1 to 4 mm, and indices 4 to 13 give steps of 5, so index 6 gives
    ''' (6-3)*5 = 15. The value is stored as a string and shown through SetMenuCheck.
    ''' </summary>
    Public Sub mnSubSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnSubSearch.Click
        Dim idx As Short = mnSubSearch.GetIndex(CType(eventSender, System.Windows.Forms.ToolStripMenuItem))
        Dim mmVal As Short

        If idx <= 3 Then mmVal = idx + 1 Else mmVal = (idx - 3) * 5
        g_RegData.RemoteVMove = CStr(mmVal)
        SetMenuCheck()
        If g_DispCtrl.m_View = True Then frmView.Instance.Activate()
    End Sub

    ''' <summary>
    ''' Index 0 restores the default extension from slot 0. Any other index parses the number in
    ''' front of "mm" in the item text, so "15mm" gives 15.
    ''' </summary>
    Public Sub mnSubWire_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnSubWire.Click
        Dim idx As Short = mnSubWire.GetIndex(CType(eventSender, System.Windows.Forms.ToolStripMenuItem))
        Dim i As Short
        Dim sMsg As String

        ' Item 1 is never cleared, checked or parsed here. Only items 0 and 2 to m_ExtNum+2 carry
        ' values.
        mnSubWire(0).Checked = False
        For i = 2 To m_ExtNum + 2
            mnSubWire(i).Checked = False
        Next

        If idx = 0 Then
            g_WireExt(g_CommRobot, g_TorchNo(g_CommRobot), 1) = g_WireExt(g_CommRobot, g_TorchNo(g_CommRobot), 0)
        Else
            sMsg = mnSubWire(idx).Text
            g_WireExt(g_CommRobot, g_TorchNo(g_CommRobot), 1) = CSng(Mid(sMsg, 1, InStr(sMsg, "mm", vbTextCompare) - 1))
        End If

        SetMenuCheck()
        ' checkWireExt is called directly as well, because SetMenuCheck skips it when the value is
        ' unchanged, and the checks were just cleared above.
        checkWireExt()
        If g_DispCtrl.m_View = True Then frmView.Instance.Activate()
    End Sub

    ''' <summary>
    ''' Reverses the mapping in mnSubSearch_Click to find the menu item for m_SelMenuSearch. A value
    ''' of 15 stops at i = 6. A value that has no item, such as 7, lets the loop finish at 14, so no
    ''' item is checked.
    ''' </summary>
    Private Sub checkSearch()
        Dim i As Short

        For i = 0 To 13
            mnSubSearch(i).Checked = False
        Next
        For i = 0 To 13
            If i <= 3 Then
                If i + 1 = m_SelMenuSearch Then Exit For
            Else
                If (i - 3) * 5 = m_SelMenuSearch Then Exit For
            End If
        Next
        If i <= 13 Then mnSubSearch(i).Checked = True
    End Sub

    ''' <summary>
    ''' Checks item 0 when the selection equals the default, and separately checks the list item
    ''' whose "mm" prefix matches. Both can end up checked when the default also appears in the
    ''' list. When nothing matches, i ends at m_ExtNum+3 and no list item is checked.
    ''' </summary>
    Private Sub checkWireExt()
        Dim i As Short
        Dim sVal As String

        mnSubWire(0).Checked = False
        For i = 2 To m_ExtNum + 2
            mnSubWire(i).Checked = False
        Next
        If m_SelMenuWireExt = g_WireExt(g_CommRobot, g_TorchNo(g_CommRobot), 0) Then
            mnSubWire(0).Checked = True
        End If
        For i = 2 To m_ExtNum + 2
            sVal = mnSubWire(i).Text
            If CLng(Mid(sVal, 1, InStr(sVal, "mm", vbTextCompare) - 1)) = m_SelMenuWireExt Then Exit For
        Next
        If i <= m_ExtNum + 2 Then mnSubWire(i).Checked = True
    End Sub

    Private Sub cmdClose_Click()
        Me.Close()
        If g_DispCtrl.m_View = True Then frmView.Instance.Activate()
    End Sub

    ''' <summary>
    ''' Button 0 reloads the 15 live device positions from the stored settings. Button 1 asks for
    ''' confirmation, then copies each numeric text box into the settings and writes them to
    ''' m_IniPath if that path is set. A non-numeric box keeps its previously stored value.
    ''' </summary>
    Private Sub cmdInit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdInit.Click
        Dim Index As Short = cmdInit.GetIndex(CType(eventSender, System.Windows.Forms.Button))
        Dim i, retn As Short

        Select Case Index
            Case 0
                For i = 0 To 14
                    g_DevicePosition(i) = g_RegData.DevicePosition(i)
                Next i

            Case 1
                retn = frmMsgBox.Instance.Disp(My.Resources.str8600, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "")
                If retn = MsgBoxResult.Yes Then
                    For i = 0 To 14
                        If IsNumeric(txtDev(i).Text) Then g_RegData.DevicePosition(i) = txtDev(i).Text
                    Next i

                    If m_IniPath <> "" Then g_RegData.WriteWorkReg(m_IniPath)
                End If
        End Select

        If g_DispCtrl.m_View = True Then frmView.Instance.Activate()
    End Sub

    ''' <summary>
    ''' Removes both joint marks (0 and 1) from the 3D view, and only when that view is shown.
    ''' </summary>
    Private Sub cmdDelJMark_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelJMark.Click
        If g_DispCtrl.m_View = True Then
            frmView.Instance.DeleteJointMark(0)
            frmView.Instance.DeleteJointMark(1)
        End If

        If g_DispCtrl.m_View = True Then frmView.Instance.Activate()
    End Sub

    ''' <summary>
    ''' Passes the three components of m_JointVec to the modal frmLeg dialog. If the user confirms,
    ''' the returned angle goes into posture box 1, and it is applied at once when that posture is
    ''' checked.
    ''' </summary>
    Private Sub cmdAngle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAngle.Click
        For i As Short = 0 To 2
            frmLeg.Instance.JointNormal(i) = m_JointVec(i)
        Next

        frmLeg.Instance.ShowDialog()

        If frmLeg.Instance.bInput = True Then
            txtPosture(1).Text = frmLeg.Instance.JointAngle
            If chkPosture(1).CheckState = CheckState.Checked Then
                cmdPosture.PerformClick()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a format with pCount decimals ("0.00" for 2, "0" for zero or less). Non-numeric text
    ''' becomes 0, so "abc" turns into "0.00". The box text is therefore always numeric after this
    ''' call.
    ''' </summary>
    Private Sub formatTextVal(ByRef pCount As Short, ByRef txtVal As TextBox)
        Dim sFmt As String
        Dim i As Short
        Dim buf As Double

        If pCount <= 0 Then
            sFmt = "0"
        Else
            sFmt = "0."
            For i = 1 To pCount
                sFmt = sFmt & "0"
            Next i
        End If
        buf = 0
        If IsNumeric(txtVal.Text) Then buf = Double.Parse(txtVal.Text)
        txtVal.Text = buf.ToString(sFmt)
    End Sub

    ''' <summary>
    ''' A posture box is editable only while its check box is checked. Box 1 also controls the
    ''' button that opens the angle dialog.
    ''' </summary>
    Private Sub chkPosture_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPosture.CheckStateChanged
        Dim Index As Short = chkPosture.GetIndex(CType(eventSender, System.Windows.Forms.CheckBox))
        Dim bEnable As Boolean

        If chkPosture(Index).CheckState = CheckState.Checked Then
            bEnable = True
        Else
            bEnable = False
        End If

        txtPosture(Index).Enabled = bEnable
        If Index = 1 Then cmdAngle.Enabled = bEnable
    End Sub

    ''' <summary>
    ''' Runs on MouseDown. Only the first click after leaving the box highlights it and selects all
    ''' its text; later clicks leave the caret where the user puts it. m_EditPosture stays set until
    ''' Leave clears it.
    ''' </summary>
    Private Sub txtPosture_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPosture.MouseDown
        Dim Index As Short = txtPosture.GetIndex(CType(eventSender, System.Windows.Forms.TextBox))

        If m_EditPosture(Index) <> True Then
            m_EditPosture(Index) = True
            txtPosture(Index).BackColor = ColorTranslator.FromOle(mc_BackColorEdit)
            txtPosture(Index).SelectionStart = 0
            txtPosture(Index).SelectionLength = Len(txtPosture(Index).Text)
        End If
    End Sub

    Private Sub txtPosture_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPosture.Leave
        Dim Index As Short = txtPosture.GetIndex(CType(eventSender, System.Windows.Forms.TextBox))
        m_EditPosture(Index) = False
        txtPosture(Index).BackColor = SystemColors.Window
    End Sub

    Private Sub txtPosture_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtPosture.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim Index As Short = txtPosture.GetIndex(CType(eventSender, System.Windows.Forms.TextBox))

        ' Enter validates and applies the postures. On success it clicks cmdPosture, whose handler
        ' calls refreshPosture again and then sends the axes.
        If KeyCode = System.Windows.Forms.Keys.Enter Then
            If refreshPosture() = True Then cmdPosture.PerformClick()
        End If
    End Sub

    Private Sub cmdPosture_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPosture.Click
        If refreshPosture() = True Then
            ' The button is disabled while sendAxis runs, so it cannot be clicked again until the
            ' send returns.
            cmdPosture.Enabled = False
            sendAxis()
            cmdPosture.Enabled = True
        End If

        If g_DispCtrl.m_View = True Then frmView.Instance.Activate()
    End Sub

    ''' <summary>
    ''' Builds a bit mask of the postures to apply, where bit i is set when box i is enabled,
    ''' numeric and checked. With boxes 0 and 2 checked the mask is 1+4 = 5. Unused angles stay 0.
    ''' The undo position is saved before frmView changes the joint angle. The function returns
    ''' False whenever the view is not shown.
    ''' </summary>
    Private Function refreshPosture() As Boolean
        Dim i, idx As Short
        Dim JointAngle(2) As Single
        Dim bRet As Boolean

        For i = 0 To 2
            If txtPosture(i).Enabled = True Then
                formatTextVal(2, txtPosture(i))
                If IsNumeric(txtPosture(i).Text) Then
                    JointAngle(i) = CSng(txtPosture(i).Text)
                    If chkPosture(i).CheckState = CheckState.Checked Then idx += 2 ^ i
                End If
            End If
            txtPosture(i).BackColor = SystemColors.Window
        Next i

        If g_DispCtrl.m_View = True Then
            g_CommRemote(g_CommRobot).SaveUndoPosition()
            bRet = frmView.Instance.SetJointAngle(idx, JointAngle)
        End If

        Return bRet
    End Function

    Private Sub udTorch_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles _txtTorchBtnR_0.MouseDown, _txtTorchBtnL_0.MouseDown, _txtTorchBtnR_1.MouseDown, _txtTorchBtnL_1.MouseDown
        ' MouseButtons.Left is &H100000 and Right is &H200000, so Index is 1 for a left press and
        ' 2 for a right press. Only odd values send the axes on release.
        Dim Index As Short = eventArgs.Button \ &H100000
        Dim i As Short = -1
        Dim org As String
        Dim moveVal As Single
        Dim bExist As Boolean

        ' Ignored while the form is initialising.
        If m_bInit = True Then Exit Sub
        If eventSender Is _txtTorchBtnL_0 Then
            i = 0 : moveVal = -1
        ElseIf eventSender Is _txtTorchBtnR_0 Then
            i = 0 : moveVal = 1
        ElseIf eventSender Is _txtTorchBtnL_1 Then
            i = 1 : moveVal = -1
        ElseIf eventSender Is _txtTorchBtnR_1 Then
            i = 1 : moveVal = 1
        End If

        ' A value of -1 in both fields marks the start of a press, so the tracked pointer position
        ' is seeded with the click point.
        If m_nSaveX = -1 And m_nSaveY = -1 Then
            m_nSaveX = eventArgs.X
            m_nSaveY = eventArgs.Y
        End If

        ' GetMouseStatus reports whether the button is still held. While it is held, m_diBuff
        ' carries the relative DirectInput motion that is added below.
        bExist = GetMouseStatus()

        If bExist = False Then 'Release time
Button_Up:
            m_nSaveX = -1
            m_nSaveY = -1
            If (Index And 1) <> 0 Then
                eventSender.Enabled = False
                sendAxis()
                eventSender.Enabled = True
            End If

        Else
            m_nSaveX = m_nSaveX + m_diBuff.X
            m_nSaveY = m_nSaveY + m_diBuff.Y

            ' Moving the tracked pointer outside the button's bounds counts as a release, so the
            ' axes are sent and tracking resets.
            If m_nSaveX < 0 Or m_nSaveY < 0 Or m_nSaveX > eventSender.Width Or m_nSaveY > eventSender.Height Then GoTo Button_Up

            ' Each step moves the angle by one degree. If refreshTorch rejects the new value, the
            ' previous text is restored.
            If txtTorch(i).Enabled And IsNumeric(txtTorch(i).Text) Then
                org = txtTorch(i).Text
                txtTorch(i).Text = CStr(CSng(txtTorch(i).Text) + moveVal)
                If refreshTorch() <> True Then txtTorch(i).Text = org
            End If

            If bExist = True Then
                ' The sender and arguments are saved and TimerForButton is started, so the timer
                ' has this press available while the button stays down.
                m_eventKind = 1 : m_eventSender = eventSender : m_eventArgs = eventArgs
                TimerForButton.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same one-time highlight and select-all behaviour as the posture boxes, tracked with
    ''' m_EditTorch.
    ''' </summary>
    Private Sub txtTorch_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTorch.MouseDown
        Dim Index As Short = txtTorch.GetIndex(CType(eventSender, System.Windows.Forms.TextBox))

        If m_EditTorch(Index) <> True Then
            m_EditTorch(Index) = True
            txtTorch(Index).BackColor = ColorTranslator.FromOle(mc_BackColorEdit)
            txtTorch(Index).SelectionStart = 0
            txtTorch(Index).SelectionLength = Len(txtTorch(Index).Text)
        End If
    End Sub

    Private Sub txtTorch_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTorch.Leave
        Dim Index As Short = txtTorch.GetIndex(CType(eventSender, System.Windows.Forms.TextBox))
        m_EditTorch(Index) = False
        txtTorch(Index).BackColor = SystemColors.Window
    End Sub

    ''' <summary>
    ''' Enter applies the angles and sends the axes. Only the arrow buttons of the row being edited
    ''' are disabled during the send.
    ''' </summary>
    Private Sub txtTorch_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles _txtTorch_0.KeyDown, _txtTorch_1.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode

        If KeyCode = System.Windows.Forms.Keys.Enter Then
            If eventSender Is _txtTorch_0 Then
                _txtTorchBtnL_0.Enabled = False
                _txtTorchBtnR_0.Enabled = False
                If refreshTorch() = True Then sendAxis()
                _txtTorchBtnL_0.Enabled = True
                _txtTorchBtnR_0.Enabled = True
            ElseIf eventSender Is _txtTorch_1 Then
                _txtTorchBtnL_1.Enabled = False
                _txtTorchBtnR_1.Enabled = False
                If refreshTorch() = True Then sendAxis()
                _txtTorchBtnL_1.Enabled = True
                _txtTorchBtnR_1.Enabled = True
            Else
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' All four torch arrow buttons are disabled while the send runs.
    ''' </summary>
    Private Sub cmdTorch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTorch.Click
        If refreshTorch() = True Then
            _txtTorchBtnL_0.Enabled = False
            _txtTorchBtnR_0.Enabled = False
            _txtTorchBtnL_1.Enabled = False
            _txtTorchBtnR_1.Enabled = False
            sendAxis()
            _txtTorchBtnL_0.Enabled = True
            _txtTorchBtnR_0.Enabled = True
            _txtTorchBtnL_1.Enabled = True
            _txtTorchBtnR_1.Enabled = True
        End If
        If g_DispCtrl.m_View = True Then frmView.Instance.Activate()
    End Sub

    ''' <summary>
    ''' Turns the two torch angles (in degrees) into a direction and Euler angles, then sends them.
    ''' The first angle rotates about cross(TorchVec1, TorchVec2) and the second about
    ''' cross(TorchVec0, TorchVec2). The matrices are combined, applied to TorchVec2, and the result
    ''' is reversed. The function returns False unless the robot position is read and SendPosition
    ''' succeeds.
    ''' </summary>
    Private Function refreshTorch() As Boolean
        Dim i, idx As Short
        Dim angle(1) As Single
        Dim rotVec As Vector3
        Dim rotMatrix(1) As Matrix
        Dim DistVector As Vector3
        Dim Angle_2(2) As Single
        Dim VecBuf(2) As Vector3
        Dim TorchVecBuf(2) As Vector3

        For i = 0 To 1
            formatTextVal(2, txtTorch(i))
            If IsNumeric(txtTorch(i).Text) Then
                angle(i) = CSng(txtTorch(i).Text)
            End If
            txtTorch(i).BackColor = SystemColors.Window
        Next i

        rotVec = Vector3.Cross(m_TorchVec(1), m_TorchVec(2))
        ' Degrees are converted to radians, so 90 becomes about 1.5708.
        rotMatrix(0) = Matrix.RotationAxis(rotVec, CSng(angle(0) * 3.1415926535897 / 180.0#)) 'Z軸回転用行列

        rotVec = Vector3.Cross(m_TorchVec(0), m_TorchVec(2))
        rotMatrix(1) = Matrix.RotationAxis(rotVec, CSng(angle(1) * 3.1415926535897 / 180.0#)) 'Y軸回転用行列

        ' DirectX uses row vectors, so this product applies the first rotation and then the
        ' second.
        rotMatrix(0) = Matrix.Multiply(rotMatrix(0), rotMatrix(1))

        ' TransformNormal rotates the direction without any translation. The scale by -1 then
        ' points it the opposite way.
        DistVector = Vector3.TransformNormal(m_TorchVec(2), rotMatrix(0))
        DistVector = Vector3.Scale(DistVector, -1)
        GetEuler(m_RobotVec, DistVector, VecBuf, Angle_2)

        'タンデム時は母材軸を基準にオイラー角を再計算
        If g_bTandem(g_CommRobot) = True Then
            GetRotateAEuler(VecBuf, m_TorchVec(1), TorchVecBuf, Angle_2)
        End If

        ' The undo position is saved only after the current robot position has been read
        ' successfully, just before the new pose is sent.
        If g_CommRemote(g_CommRobot).GetRobotPosition(False) = True Then
            g_CommRemote(g_CommRobot).SaveUndoPosition()
            refreshTorch = g_CommRemote(g_CommRobot).SendPosition(False, If(chkTorch.CheckState = CheckState.Checked, True, False), 11, DistVector, Angle_2, DistVector)
        End If
    End Function

    'UPGRADE_WARNING: Event optRobot.CheckedChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub optRobot_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRobot.CheckedChanged
        ' CheckedChanged fires for the button losing its check too, so only the newly checked one
        ' is handled. The three radio groups are kept in step, and g_CommRobot is switched.
        If eventSender.Checked = False Then Exit Sub

        Dim Index As Short = optRobot.GetIndex(CType(eventSender, System.Windows.Forms.RadioButton))

        optRAxis(Index).Checked = True
        optRCrdnt(Index).Checked = True
        g_CommRobot = Index

        If g_DispCtrl.m_View = True Then frmView.Instance.Activate()
    End Sub

    'UPGRADE_WARNING: Event optSpeed1.CheckedChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub optSpeed1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSpeed1.CheckedChanged
        Dim i As Short
        Dim Speed As Single
        Dim buf As Single
        Dim Index As Short

        ' Only the newly checked speed option is handled.
        If eventSender.Checked = False Then Exit Sub

        Index = optSpeed1.GetIndex(CType(eventSender, System.Windows.Forms.RadioButton))
        Select Case Index
            Case 0 : Speed = 0.5
            Case 1 : Speed = 1
            Case 2 : Speed = 5
        End Select
        ' Divides a per-second speed into a per-frame step. At 30 fps, option 1 gives 1/30, so
        ' axes 0 to 5 and 9 to 14 get 0.1*1000/30 ≈ 3.33 and axes 6 to 8 get about 33.3.
        Speed = Speed / m_FrameRate


        buf = 0.1 * 1000 * Speed
        ' Each step is at least 1. Option 0 at 60 fps gives 0.5/60*100 ≈ 0.83, which is raised to
        ' 1.
        If buf < 1 Then buf = 1
        For i = 0 To 5
            m_AxisSpeed(i) = buf
        Next i

        buf = 1 * 1000 * Speed
        If buf < 1 Then buf = 1
        For i = 6 To 8
            m_AxisSpeed(i) = buf
        Next i

        buf = 0.1 * 1000 * Speed
        If buf < 1 Then buf = 1
        For i = 9 To 14
            m_AxisSpeed(i) = buf
        Next i

        If g_DispCtrl.m_View = True Then frmView.Instance.Activate()
    End Sub

    'UPGRADE_WARNING: Event optRAxis.CheckedChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub optRAxis_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRAxis.CheckedChanged
        ' Setting an option that is already checked raises no CheckedChanged event, so this mutual
        ' sync with optRobot stops after one round trip.
        If eventSender.Checked = False Then Exit Sub

        Dim Index As Short = optRAxis.GetIndex(CType(eventSender, System.Windows.Forms.RadioButton))

        optRobot(Index).Checked = True
        optRCrdnt(Index).Checked = True
    End Sub

End Class
