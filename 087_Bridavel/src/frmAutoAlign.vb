' A form that captures up to four marked points, each an x, y and z shown in twelve text boxes
' with three decimals. Mark buttons 0 and 1 read the current joint angles into kinematic slot 1
' and run Cptob. Higher mark buttons fetch a base position from the remote controller, set the
' tool from torch data, run Cbtop and write the resulting angles back into g_RobotPosition. Each
' successful mark sets its m_bSetPos flag and turns its button green. Align button 0 clears
' everything, button 1 calls g_AutoJob.SetAlign and button 2 closes the form.
Option Strict Off
Option Explicit On
Imports Microsoft.DirectX
Friend Class frmAutoAlign
	Inherits System.Windows.Forms.Form

    Private m_bSetPos(5) As Boolean


    Private Sub txtAlign_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAlign.Enter
		Dim Index As Short = txtAlign.GetIndex(eventSender)
		
		With txtAlign(Index)
			' Selects the whole text on focus, so typing replaces the value.
			.SelectionStart = 0 : .SelectionLength = Len(.Text)
		End With
	End Sub
	
	Private Sub txtAlign_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAlign.Leave
		Dim Index As Short = txtAlign.GetIndex(eventSender)
		' Normalises the box to three decimals whenever focus leaves it.
		formatTextVal(3, txtAlign(Index))
	End Sub
	
	Private Sub formatTextVal(ByRef pCount As Short, ByRef txtVal As System.Windows.Forms.TextBox)
		Dim strForm As String
		Dim lp As Short
		Dim dblVal As Double
		
		' pCount 3 builds the pattern "0.000", so "12.3456" becomes "12.346". Zero or less gives
		' "0", with no decimals.
		If pCount <= 0 Then
			strForm = "0"
		Else
			strForm = "0."
			For lp = 1 To pCount
				strForm = strForm & "0"
			Next lp
		End If
		
		dblVal = 0#
		' Non-numeric text, including an empty box, is shown as 0.000.
		If IsNumeric(txtVal.Text) = True Then
			dblVal = Double.Parse(txtVal.Text)
		End If
		
		txtVal.Text = dblVal.ToString(strForm)
	End Sub


    Private Sub cmdAlign_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAlign.Click
        Dim Index As Short = cmdAlign.GetIndex(eventSender)

        Select Case Index
            Case 0
                initAlign()

            Case 1
                g_AutoJob.SetAlign()

            Case 2
                Me.Close()

        End Select
    End Sub
	
	Private Sub cmdMrk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMrk.Click
		Dim Index As Short = cmdMrk.GetIndex(eventSender)
		Dim lp As Short
		Dim idx As Short
		Dim pos As Vector3
        Dim robotNo As Short
        Dim spindleNo As Byte
        Dim tmpPos(5) As Single

        Dim axisIdx(2) As Single

        If (Index < 2) Then
            ' Without a kinematic object in slot 1 the click does nothing, and the mark stays
            ' unset.
            If (g_RobotKinematic(g_RobotGroup, 1) Is Nothing) Then
                Exit Sub
            End If
            With g_RobotKinematic(g_RobotGroup, 1)
                For lp = 0 To 5
                    .angle((lp)) = g_RobotPosition(g_RobotGroup, lp)
                Next
                .Cptob()
                ' The x, y and z that Cptob leaves are multiplied by 1000 for display.
                pos.x = .x * 1000 : If (g_BaseAttribute(g_RobotGroup, 0).existAxisDisp) Then pos.x = pos.x
                pos.y = .y * 1000 : If (g_BaseAttribute(g_RobotGroup, 1).existAxisDisp) Then pos.y = pos.y
                pos.z = .z * 1000 : If (g_BaseAttribute(g_RobotGroup, 2).existAxisDisp) Then pos.z = pos.z
            End With
        Else
            ' On failure nothing is changed. On success the call fills robotNo, spindleNo, the
            ' six-value pose and the external axis values.
            If (g_CommRemote(g_ControllerNo).GetRobotBase(robotNo, spindleNo, tmpPos, axisIdx) = False) Then
                Exit Sub
            End If
            ' When an axis display exists, its external axis value is added to the shown
            ' coordinate.
            pos.x = tmpPos(0) : If (g_BaseAttribute(g_RobotGroup, 0).existAxisDisp) Then pos.x = pos.x + axisIdx(0)
            pos.y = tmpPos(1) : If (g_BaseAttribute(g_RobotGroup, 1).existAxisDisp) Then pos.y = pos.y + axisIdx(1)
            pos.z = tmpPos(2) : If (g_BaseAttribute(g_RobotGroup, 2).existAxisDisp) Then pos.z = pos.z + axisIdx(2)

            ' ﾄｰﾁ座標系設定
            If (robotNo = 2) Then
                ' For robotNo 2 the tool offset is the mean of both torches' entry-1 offsets. For
                ' example, toolx values 10 and 20 give 15. The orientation comes from torch 0
                ' only.
                With g_TorchInfo(g_RobotGroup, 0, 1)
                    g_RobotKinematic(g_RobotGroup, 0).toolx = (g_TorchInfo(g_RobotGroup, 1, 1).toolx + .toolx) / 2
                    g_RobotKinematic(g_RobotGroup, 0).tooly = (g_TorchInfo(g_RobotGroup, 1, 1).tooly + .tooly) / 2
                    g_RobotKinematic(g_RobotGroup, 0).toolz = (g_TorchInfo(g_RobotGroup, 1, 1).toolz + .toolz) / 2

                    g_RobotKinematic(g_RobotGroup, 0).toola = .toola
                    g_RobotKinematic(g_RobotGroup, 0).toolb = .toolb
                    g_RobotKinematic(g_RobotGroup, 0).toolc = .toolc
                End With
            Else
                ' robotNo 1 uses torch 0 and any other number uses torch 1, both from entry 0.
                If (robotNo = 1) Then
                    idx = 0
                Else
                    idx = 1
                End If
                With g_TorchInfo(g_RobotGroup, idx, 0)
                    g_RobotKinematic(g_RobotGroup, 0).toolx = .toolx
                    g_RobotKinematic(g_RobotGroup, 0).tooly = .tooly
                    g_RobotKinematic(g_RobotGroup, 0).toolz = .toolz

                    g_RobotKinematic(g_RobotGroup, 0).toola = .toola
                    g_RobotKinematic(g_RobotGroup, 0).toolb = .toolb
                    g_RobotKinematic(g_RobotGroup, 0).toolc = .toolc
                End With
            End If

            With g_RobotKinematic(g_RobotGroup, 0)
                .sp = spindleNo
                ' Dividing by 1000 brings the pose back to the units the kinematics uses.
                .x = tmpPos(0) / 1000
                .y = tmpPos(1) / 1000
                .z = tmpPos(2) / 1000
                .a = tmpPos(3)
                .b = tmpPos(4)
                .c = tmpPos(5)
                ' If Cbtop fails, the text boxes and flag stay untouched, but the tool and pose
                ' already written to slot 0 remain.
                If Not .Cbtop() Then
                    Exit Sub
                End If
                For lp = 0 To 5
                    g_RobotPosition(g_RobotGroup, lp) = .angle(lp)
                Next lp
                ' 外部軸の表示をそのままコピーする 1999.12.06
                For lp = 6 To 8
                    ' External axes 6 to 8 take the controller's values directly, but only where
                    ' those axes exist.
                    If (g_RobotAttribute(g_RobotGroup, lp).existAxis) Then g_RobotPosition(g_RobotGroup, lp) = axisIdx(lp - 6)
                Next lp
            End With
        End If


        ' Each mark owns three consecutive boxes, so mark 2 writes boxes 6, 7 and 8.
        idx = Index * 3
        txtAlign(idx).Text = CStr(pos.x)
        txtAlign(idx + 1).Text = CStr(pos.y)
        txtAlign(idx + 2).Text = CStr(pos.z)

		For lp = 0 To 2
			formatTextVal(3, txtAlign(idx + lp))
		Next lp
		
		m_bSetPos(Index) = True
        cmdMrk(Index).BackColor = ColorTranslator.FromOle(&H80FF80)
    End Sub
	
	Private Sub initAlign()
		Dim lp As Short
		
		For lp = 0 To 11
			txtAlign(lp).Text = CStr(0)
			formatTextVal(3, txtAlign(lp))
		Next lp
		
		' Only flags and buttons 0 to 3 are reset.
		For lp = 0 To 3
			m_bSetPos(lp) = False
			cmdMrk(lp).BackColor = System.Drawing.SystemColors.Control
		Next lp
	End Sub
End Class
