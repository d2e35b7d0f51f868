' Keeps the info form's text boxes, labels, check boxes and step buttons in line with robot,
' positioner, device, mouse, cursor, joint and torch values. ClearData puts every box into a
' placeholder, disabled state and rebinds the UDP control. The Disp methods then fill and enable
' only the boxes whose data exists. Boxes flagged in m_EditAxis or m_EditDev are skipped, and
' mouse and cursor values freeze while m_MouseFix is set. The joint and torch methods also copy
' vectors into m_JointVec, m_TorchVec and m_RobotVec, and each incoming UDP datagram is answered
' with a comma-separated snapshot of the displayed text.
Option Compare Text
Option Strict Off
Option Explicit On
Imports Microsoft.DirectX

Partial Friend Class frmInfo
	Inherits System.Windows.Forms.Form
	
	
	''' <summary>
	''' Resets the whole form to its empty state; the Disp methods below re-enable only what their
	''' data supports, so this runs before them to clear stale values.
	''' </summary>
	Public Sub ClearData()
		Dim i As Short
		Dim port As String
		
		
		' Rebinds only for a numeric port other than "0": "8000" closes and binds to 8000, while
		' "0" or "abc" leaves the socket as it is; closing first releases any earlier binding
		' before Bind.
		port = g_RegData.UDPLocalPort
		If port <> "0" And IsNumeric(port) Then
			Me.wskUDP.Close()
			Me.wskUDP.Bind(CInt(port), "")
		End If
		
		' Both menu selections go back to -1 along with the boxes.
		m_SelMenuSearch = -1
		m_SelMenuWireExt = -1
		
		'軸情報オブジェクトクリア
		For i = 0 To 14
			' "-" is the placeholder for a value that is not available; DispAxis writes the same
			' text when an axis does not exist.
			txtAxis(i).Text = "-"
			txtAxis(i).Enabled = False
		Next i
		_txtAxisBtnL_0.Enabled = False
		_txtAxisBtnR_0.Enabled = False
		_txtAxisBtnL_1.Enabled = False
		_txtAxisBtnR_1.Enabled = False
		_txtAxisBtnL_2.Enabled = False
		_txtAxisBtnR_2.Enabled = False
		_txtAxisBtnL_3.Enabled = False
		_txtAxisBtnR_3.Enabled = False
		_txtAxisBtnL_4.Enabled = False
		_txtAxisBtnR_4.Enabled = False
		_txtAxisBtnL_5.Enabled = False
		_txtAxisBtnR_5.Enabled = False
		_txtAxisBtnL_6.Enabled = False
		_txtAxisBtnR_6.Enabled = False
		_txtAxisBtnL_7.Enabled = False
		_txtAxisBtnR_7.Enabled = False
		_txtAxisBtnL_8.Enabled = False
		_txtAxisBtnR_8.Enabled = False
		_txtAxisBtnL_9.Enabled = False
		_txtAxisBtnR_9.Enabled = False
		_txtAxisBtnL_10.Enabled = False
		_txtAxisBtnR_10.Enabled = False
		_txtAxisBtnL_11.Enabled = False
		_txtAxisBtnR_11.Enabled = False
		_txtAxisBtnL_12.Enabled = False
		_txtAxisBtnR_12.Enabled = False
		_txtAxisBtnL_13.Enabled = False
		_txtAxisBtnR_13.Enabled = False
		_txtAxisBtnL_14.Enabled = False
		_txtAxisBtnR_14.Enabled = False
		
		'マウスオブジェクトクリア
		For i = 0 To 5
			txtMouse(i).Text = "-"
			txtMouse(i).Enabled = False
		Next i
		
		'カーソルオブジェクトクリア
		For i = 0 To 11
			txtCursor(i).Text = "-"
			txtCursor(i).Enabled = False
		Next i
		
		'軸情報オブジェクトクリア
		For i = 0 To 14
			txtDev(i).Text = "-"
			txtDev(i).Enabled = False
		Next i
		_txtDevBtnL_0.Enabled = False
		_txtDevBtnR_0.Enabled = False
		_txtDevBtnL_1.Enabled = False
		_txtDevBtnR_1.Enabled = False
		_txtDevBtnL_2.Enabled = False
		_txtDevBtnR_2.Enabled = False
		_txtDevBtnL_3.Enabled = False
		_txtDevBtnR_3.Enabled = False
		_txtDevBtnL_4.Enabled = False
		_txtDevBtnR_4.Enabled = False
		_txtDevBtnL_5.Enabled = False
		_txtDevBtnR_5.Enabled = False
		_txtDevBtnL_6.Enabled = False
		_txtDevBtnR_6.Enabled = False
		_txtDevBtnL_7.Enabled = False
		_txtDevBtnR_7.Enabled = False
		_txtDevBtnL_8.Enabled = False
		_txtDevBtnR_8.Enabled = False
		_txtDevBtnL_9.Enabled = False
		_txtDevBtnR_9.Enabled = False
		_txtDevBtnL_10.Enabled = False
		_txtDevBtnR_10.Enabled = False
		_txtDevBtnL_11.Enabled = False
		_txtDevBtnR_11.Enabled = False
		_txtDevBtnL_12.Enabled = False
		_txtDevBtnR_12.Enabled = False
		_txtDevBtnL_13.Enabled = False
		_txtDevBtnR_13.Enabled = False
		_txtDevBtnL_14.Enabled = False
		_txtDevBtnR_14.Enabled = False
		
		'姿勢情報オブジェクトクリア
		For i = 0 To 3
			txtPostureVal(i).Text = "-"
			txtPostureVal(i).Enabled = False
		Next i
		For i = 0 To 2
			' Posture and torch entry boxes reset to "0.00" and their check boxes to Checked,
			' unlike the read-only value boxes, which get "-".
			txtPosture(i).Text = "0.00"
			txtPosture(i).Enabled = False
			chkPosture(i).CheckState = System.Windows.Forms.CheckState.Checked
			chkPosture(i).Enabled = False
		Next i
		
		'トーチ情報オブジェクトクリア
		For i = 0 To 2
			txtTorchVal(i).Text = "-"
			txtTorchVal(i).Enabled = False
		Next i
		_txtTorch_0.Text = "0.00"
		_txtTorch_0.Enabled = False
		_txtTorchBtnL_0.Enabled = False
		_txtTorchBtnR_0.Enabled = False
		_txtTorch_1.Text = "0.00"
		_txtTorch_1.Enabled = False
		_txtTorchBtnL_1.Enabled = False
		_txtTorchBtnR_1.Enabled = False
		chkTorch.Enabled = False
		
		'座標情報オブジェクトクリア
		_txtCrdnt_0.Text = "-"
		_txtCrdnt_0.Enabled = False
		_txtCrdntBtnL_0.Enabled = False
		_txtCrdntBtnR_0.Enabled = False
		_txtCrdnt_1.Text = "-"
		_txtCrdnt_1.Enabled = False
		_txtCrdntBtnL_1.Enabled = False
		_txtCrdntBtnR_1.Enabled = False
		_txtCrdnt_2.Text = "-"
		_txtCrdnt_2.Enabled = False
		_txtCrdntBtnL_2.Enabled = False
		_txtCrdntBtnR_2.Enabled = False
		_txtCrdnt_3.Text = "-"
		_txtCrdnt_3.Enabled = False
		_txtCrdntBtnL_3.Enabled = False
		_txtCrdntBtnR_3.Enabled = False
		_txtCrdnt_4.Text = "-"
		_txtCrdnt_4.Enabled = False
		_txtCrdntBtnL_4.Enabled = False
		_txtCrdntBtnR_4.Enabled = False
		_txtCrdnt_5.Text = "-"
		_txtCrdnt_5.Enabled = False
		_txtCrdntBtnL_5.Enabled = False
		_txtCrdntBtnR_5.Enabled = False
		_txtCrdnt_6.Text = "-"
		_txtCrdnt_6.Enabled = False
		_txtCrdntBtnL_6.Enabled = False
		_txtCrdntBtnR_6.Enabled = False
		_txtCrdnt_7.Text = "-"
		_txtCrdnt_7.Enabled = False
		_txtCrdntBtnL_7.Enabled = False
		_txtCrdntBtnR_7.Enabled = False
		_txtCrdnt_8.Text = "-"
		_txtCrdnt_8.Enabled = False
		_txtCrdntBtnL_8.Enabled = False
		_txtCrdntBtnR_8.Enabled = False
		
		'単体情報オブジェクトクリア
		For i = 0 To 1
			txtSngl(i).Text = "-"
			txtSngl(i).Enabled = False
		Next i
		
		'ロボット情報オブジェクト初期確定
		For i = 0 To 1
			' Each robot's option buttons follow g_DispRobotEnable, but only indices 0 and 1 are
			' covered, so g_CommRobot must be 0 or 1 for the Checked lines below.
			Dim Enabled_Renamed As Boolean = g_DispRobotEnable(i)
			
			optRobot(i).Enabled = Enabled_Renamed
			optRAxis(i).Enabled = Enabled_Renamed
			optRCrdnt(i).Enabled = Enabled_Renamed
		Next i
		optRobot(g_CommRobot).Checked = True
		optRAxis(g_CommRobot).Checked = True
		optRCrdnt(g_CommRobot).Checked = True
		
		
		cmdAngle.Enabled = False
		cmdTorch.Enabled = False
		
		cmdDelJMark.Enabled = False
		
	End Sub
	''' <summary>
	''' Replies to any incoming datagram. The received text is read into str and dropped, so the reply
	''' holds the display values only. The reply is sent back through the same control.
	''' </summary>
	Private Sub wskUDP_DataArrival(ByVal eventSender As System.Object, ByVal eventArgs As AxMSWinsockLib.DMSWinsockControlEvents_DataArrivalEvent) Handles wskUDP.DataArrival
		Dim i As Short
		Dim str As String = ""
		
		' The datagram must still be read out of the control even though its content is not used.
		Call Me.wskUDP.GetData(str)
		str = ""
		
		' Reply layout, 33 fields with no leading comma: 6 mouse values, 12 cursor values,
		' coordinate boxes 0 to 5, then axis boxes 6 to 14; placeholders such as "-" are sent as
		' they appear.
		For i = 0 To 5
			If i > 0 Then
				str = str & ","
			End If
			str = str & txtMouse(i).Text
		Next
		For i = 0 To 11
			str = str & "," & txtCursor(i).Text
		Next
		str = str & "," & _txtCrdnt_0.Text
		str = str & "," & _txtCrdnt_1.Text
		str = str & "," & _txtCrdnt_2.Text
		str = str & "," & _txtCrdnt_3.Text
		str = str & "," & _txtCrdnt_4.Text
		str = str & "," & _txtCrdnt_5.Text
		For i = 6 To 14
			str = str & "," & txtAxis(i).Text
		Next
		
		Call Me.wskUDP.SendData(str)
		
		Exit Sub
		
	End Sub
	
	''' <summary>
	''' bDisp and ang need indices 0 to 3, nml 0 to 2 and bMark 0 to 1; the flags in bDisp decide
	''' which posture marks may be edited.
	''' </summary>
	Public Sub DispJoint(ByRef bMark() As Boolean, ByRef bDisp() As Boolean, ByRef ang() As Single, ByRef nml() As Vector3)
		Dim i As Short
		Dim bDispMark(1) As Boolean
		
		For i = 0 To 3
			If bDisp(i) Then
				lblPosture(i).Enabled = True
				txtPostureVal(i).Text = CStr(ang(i))
				Call Me.formatTextVal(2, txtPostureVal(i))
				txtPostureVal(i).Enabled = True
			Else
				lblPosture(i).Enabled = False
				txtPostureVal(i).Text = "-"
				txtPostureVal(i).Enabled = False
			End If
		Next
		
		' Normals are copied whatever bDisp says, so m_JointVec always holds the latest three
		' vectors.
		For i = 0 To 2
			m_JointVec(i) = nml(i)
		Next
		
		' Mark 0 group is usable when value 0 is shown but not both 1 and 2; for example
		' True,True,False gives mark 0 on, while True,True,True gives mark 0 off and mark 1 on.
		If bDisp(0) And (Not bDisp(1) Or Not bDisp(2)) Then
			bDispMark(0) = True
		Else
			bDispMark(0) = False
		End If
		
		lblPosture(4).Enabled = bDispMark(0)
		' An unchecked box keeps its previous Enabled state; only checked boxes follow the mark
		' flag.
		If chkPosture(0).CheckState = System.Windows.Forms.CheckState.Checked Then
			txtPosture(0).Enabled = bDispMark(0)
		End If
		' A disabled box loses any highlight colour, so no stale colour is left behind.
		If bDispMark(0) = False Then
			txtPosture(0).BackColor = System.Drawing.SystemColors.Window
		End If
		chkPosture(0).Enabled = bDispMark(0)
		
		' Mark 1 group, boxes 1 and 2 with labels 5 and 6, needs both value 1 and value 2.
		If bDisp(1) And bDisp(2) Then
			bDispMark(1) = True
		Else
			bDispMark(1) = False
		End If
		
		For i = 1 To 2
			lblPosture(i + 4).Enabled = bDispMark(1)
			If chkPosture(i).CheckState = System.Windows.Forms.CheckState.Checked Then
				txtPosture(i).Enabled = bDispMark(1)
			End If
			If bDispMark(1) = False Then
				txtPosture(i).BackColor = System.Drawing.SystemColors.Window
			End If
			chkPosture(i).Enabled = bDispMark(1)
		Next
		' cmdAngle follows mark 1 only while chkPosture(1) is checked, and otherwise keeps its
		' state.
		If chkPosture(1).CheckState = System.Windows.Forms.CheckState.Checked Then
			cmdAngle.Enabled = bDispMark(1)
		End If
		
		' bDispMark(0) is reused as the OR of both groups, so cmdPosture is enabled when either
		' group is usable.
		If bDispMark(0) Or bDispMark(1) Then
			bDispMark(0) = True
		Else
			bDispMark(0) = False
		End If
		
		cmdPosture.Enabled = bDispMark(0)
		
		' The delete button is enabled when at least one of the two joint marks exists.
		If bMark(0) Or bMark(1) Then
			cmdDelJMark.Enabled = True
		Else
			cmdDelJMark.Enabled = False
		End If
		
	End Sub
	
	''' <summary>
	''' ang, vec and noa are read only when bDisp is True, and then need three entries each; when
	''' False, m_TorchVec and m_RobotVec keep their previous values.
	''' </summary>
	Public Sub DispTorch(ByRef bDisp As Boolean, ByRef ang() As Single, ByRef vec() As Vector3, ByRef noa() As Vector3)
		Dim i As Short
		For i = 0 To 2
			If bDisp Then
				lblTorch(i).Enabled = True
				txtTorchVal(i).Text = CStr(ang(i))
				Call Me.formatTextVal(2, txtTorchVal(i))
				txtTorchVal(i).Enabled = True
				
				m_TorchVec(i) = vec(i)
				m_RobotVec(i) = noa(i)
				
			Else
				lblTorch(i).Enabled = False
				txtTorchVal(i).Text = "-"
				txtTorchVal(i).Enabled = False
			End If
		Next
		
		' Labels 3 and 4 and the torch check box follow the same flag as the entry boxes.
		For i = 0 To 1
			lblTorch(i + 3).Enabled = bDisp
			chkTorch.Enabled = bDisp
		Next
		
		_txtTorch_0.Enabled = bDisp
		_txtTorchBtnL_0.Enabled = bDisp
		_txtTorchBtnR_0.Enabled = bDisp
		_txtTorch_1.Enabled = bDisp
		_txtTorchBtnL_1.Enabled = bDisp
		_txtTorchBtnR_1.Enabled = bDisp
		
		' Clears any highlight on the entry boxes when they become unusable.
		If bDisp = False Then
			_txtTorch_0.BackColor = System.Drawing.SystemColors.Window
			_txtTorch_1.BackColor = System.Drawing.SystemColors.Window
		End If
		cmdTorch.Enabled = bDisp
		
	End Sub
	
	''' <summary>
	''' sel 1 fills cursor boxes 0 to 5, any other sel fills boxes 6 to 11, in the order l, lxy,
	''' angle, X, Y, z.
	''' </summary>
	Public Sub DispMouse1(ByVal sel As Short, ByVal bDisp As Boolean, ByVal X As Single, ByVal Y As Single, ByVal z As Single, ByRef l As Single, ByRef lxy As Single, ByRef angle As Single)
		Dim i As Short
		Dim ist As Short
		Dim bDispMouse As Boolean
		
		' Remembers the m_MouseFix value seen on the previous call of this method; it starts
		' False, so the first call only recolours if the fix is already on.
		Static c As Boolean
		Dim fcolor As Integer
		
		' When the fix state changes, the boxes turn red (fixed) or black and the call returns
		' without writing values, so the values passed in that call are dropped.
		If Me.m_MouseFix <> c Then
			If Me.m_MouseFix Then
				fcolor = RGB(255, 0, 0)
			Else
				fcolor = RGB(0, 0, 0)
			End If
			For i = 0 To 11
				Me.txtCursor(i).ForeColor = System.Drawing.ColorTranslator.FromOle(fcolor)
			Next
			c = Me.m_MouseFix
			Exit Sub
		End If
		
		' While fixed, the shown values stay frozen.
		If Me.m_MouseFix Then Exit Sub
		
		If sel = 1 Then
			ist = 0
		Else
			ist = 6
		End If
		
		If bDisp Then
			Me.txtCursor(ist).Text = CStr(l)
			Me.txtCursor(ist + 1).Text = CStr(lxy)
			Me.txtCursor(ist + 2).Text = CStr(angle)
			Me.txtCursor(ist + 3).Text = CStr(X)
			Me.txtCursor(ist + 4).Text = CStr(Y)
			Me.txtCursor(ist + 5).Text = CStr(z)
			bDispMouse = True
		Else
			For i = ist To ist + 5
				Me.txtCursor(i).Text = "-"
			Next
			bDispMouse = False
		End If
		
		' Formatting is applied only to real numbers, never to the "-" placeholder.
		For i = ist To ist + 5
			If bDispMouse Then
				Me.formatTextVal(2, Me.txtCursor(i))
			End If
			Me.txtCursor(i).Enabled = bDispMouse
		Next
		
	End Sub
	
	''' <summary>
	''' Same scheme as DispMouse1 but over the six mouse boxes: sel 1 uses boxes 0 to 2, others 3 to
	''' 5, holding X, Y, z; its own Static flag means each method recolours its boxes on its own
	''' next call.
	''' </summary>
	Public Sub DispMouse2(ByVal sel As Short, ByVal bDisp As Boolean, ByVal X As Single, ByVal Y As Single, ByRef z As Single)
		Dim i As Short
		Dim ist As Short
		Dim bDispMouse As Boolean
		
		Static c As Boolean
		Dim fcolor As Integer
		
		If Me.m_MouseFix <> c Then
			If Me.m_MouseFix Then
				fcolor = RGB(255, 0, 0)
			Else
				fcolor = RGB(0, 0, 0)
			End If
			For i = 0 To 5
				Me.txtMouse(i).ForeColor = System.Drawing.ColorTranslator.FromOle(fcolor)
			Next
			c = Me.m_MouseFix
			Exit Sub
		End If
		
		If Me.m_MouseFix Then Exit Sub
		
		If sel = 1 Then
			ist = 0
		Else
			ist = 3
		End If
		
		If bDisp Then
			Me.txtMouse(ist).Text = CStr(X)
			Me.txtMouse(ist + 1).Text = CStr(Y)
			Me.txtMouse(ist + 2).Text = CStr(z)
			bDispMouse = True
		Else
			For i = ist To ist + 2
				Me.txtMouse(i).Text = "-"
			Next
			bDispMouse = False
		End If
		
		For i = ist To ist + 2
			If bDispMouse Then
				Me.formatTextVal(2, Me.txtMouse(i))
			End If
			Me.txtMouse(i).Enabled = bDispMouse
		Next
		
	End Sub
	
	''' <summary>
	''' Stores fps in m_FrameRate as its only use here, then refreshes all 15 axis boxes for the
	''' robot in g_CommRobot.
	''' </summary>
	Public Sub DispAxis(ByVal fps As Single)
		Dim i As Short
		Dim bDisp As Boolean
		
		m_FrameRate = fps
		
		For i = 0 To 14
			bDisp = False
			' Boxes flagged in m_EditAxis are left untouched, so their text, colour and buttons
			' keep whatever state they had.
			If m_EditAxis(i) = False Then
				' Indices 0 to 8 are robot axes; 9 to 14 map to positioner axes i - 9, so box 11
				' shows positioner axis 2.
				If i <= 8 Then
					If g_RobotAttribute(g_CommRobot, i).existAxis Then
						txtAxis(i).Text = CStr(g_RobotPosition(g_CommRobot, i))
						bDisp = True
					End If
				Else
					If g_PositionerAttribute(g_CommRobot, i - 9).existAxis Then
						txtAxis(i).Text = CStr(g_PositionerPosition(g_CommRobot, i - 9))
						bDisp = True
					End If
				End If
				
				If bDisp Then
					Call Me.formatTextVal(2, txtAxis(i))
					txtAxis(i).Enabled = True
					' Each index picks its own named button pair, so adding an axis box needs a
					' matching case here and in the disabling branch.
					Select Case i
						Case 0
							_txtAxisBtnL_0.Enabled = True
							_txtAxisBtnR_0.Enabled = True
						Case 1
							_txtAxisBtnL_1.Enabled = True
							_txtAxisBtnR_1.Enabled = True
						Case 2
							_txtAxisBtnL_2.Enabled = True
							_txtAxisBtnR_2.Enabled = True
						Case 3
							_txtAxisBtnL_3.Enabled = True
							_txtAxisBtnR_3.Enabled = True
						Case 4
							_txtAxisBtnL_4.Enabled = True
							_txtAxisBtnR_4.Enabled = True
						Case 5
							_txtAxisBtnL_5.Enabled = True
							_txtAxisBtnR_5.Enabled = True
						Case 6
							_txtAxisBtnL_6.Enabled = True
							_txtAxisBtnR_6.Enabled = True
						Case 7
							_txtAxisBtnL_7.Enabled = True
							_txtAxisBtnR_7.Enabled = True
						Case 8
							_txtAxisBtnL_8.Enabled = True
							_txtAxisBtnR_8.Enabled = True
						Case 9
							_txtAxisBtnL_9.Enabled = True
							_txtAxisBtnR_9.Enabled = True
						Case 10
							_txtAxisBtnL_10.Enabled = True
							_txtAxisBtnR_10.Enabled = True
						Case 11
							_txtAxisBtnL_11.Enabled = True
							_txtAxisBtnR_11.Enabled = True
						Case 12
							_txtAxisBtnL_12.Enabled = True
							_txtAxisBtnR_12.Enabled = True
						Case 13
							_txtAxisBtnL_13.Enabled = True
							_txtAxisBtnR_13.Enabled = True
						Case 14
							_txtAxisBtnL_14.Enabled = True
							_txtAxisBtnR_14.Enabled = True
					End Select
				Else
					' A missing axis gets the default background, the placeholder and disabled
					' buttons.
					txtAxis(i).BackColor = System.Drawing.SystemColors.Window
					txtAxis(i).Text = "-"
					txtAxis(i).Enabled = False
					Select Case i
						Case 0
							_txtAxisBtnL_0.Enabled = False
							_txtAxisBtnR_0.Enabled = False
						Case 1
							_txtAxisBtnL_1.Enabled = False
							_txtAxisBtnR_1.Enabled = False
						Case 2
							_txtAxisBtnL_2.Enabled = False
							_txtAxisBtnR_2.Enabled = False
						Case 3
							_txtAxisBtnL_3.Enabled = False
							_txtAxisBtnR_3.Enabled = False
						Case 4
							_txtAxisBtnL_4.Enabled = False
							_txtAxisBtnR_4.Enabled = False
						Case 5
							_txtAxisBtnL_5.Enabled = False
							_txtAxisBtnR_5.Enabled = False
						Case 6
							_txtAxisBtnL_6.Enabled = False
							_txtAxisBtnR_6.Enabled = False
						Case 7
							_txtAxisBtnL_7.Enabled = False
							_txtAxisBtnR_7.Enabled = False
						Case 8
							_txtAxisBtnL_8.Enabled = False
							_txtAxisBtnR_8.Enabled = False
						Case 9
							_txtAxisBtnL_9.Enabled = False
							_txtAxisBtnR_9.Enabled = False
						Case 10
							_txtAxisBtnL_10.Enabled = False
							_txtAxisBtnR_10.Enabled = False
						Case 11
							_txtAxisBtnL_11.Enabled = False
							_txtAxisBtnR_11.Enabled = False
						Case 12
							_txtAxisBtnL_12.Enabled = False
							_txtAxisBtnR_12.Enabled = False
						Case 13
							_txtAxisBtnL_13.Enabled = False
							_txtAxisBtnR_13.Enabled = False
						Case 14
							_txtAxisBtnL_14.Enabled = False
							_txtAxisBtnR_14.Enabled = False
					End Select
				End If
			End If
			
		Next
		
	End Sub
	
	''' <summary>
	''' Like DispAxis but for the 15 device boxes, which depend on no robot index and store no frame
	''' rate.
	''' </summary>
	Public Sub DispDevice()
		Dim i As Short
		
		For i = 0 To 14
			' Devices being edited, flagged in m_EditDev, keep their current state.
			If m_EditDev(i) = False Then
				If g_DeviceAttribute(i).existAxis Then
					txtDev(i).Text = CStr(g_DevicePosition(i))
					Call Me.formatTextVal(2, Me.txtDev(i))
					Me.txtDev(i).Enabled = True
					Select Case i
						Case 0
							_txtDevBtnL_0.Enabled = True
							_txtDevBtnR_0.Enabled = True
						Case 1
							_txtDevBtnL_1.Enabled = True
							_txtDevBtnR_1.Enabled = True
						Case 2
							_txtDevBtnL_2.Enabled = True
							_txtDevBtnR_2.Enabled = True
						Case 3
							_txtDevBtnL_3.Enabled = True
							_txtDevBtnR_3.Enabled = True
						Case 4
							_txtDevBtnL_4.Enabled = True
							_txtDevBtnR_4.Enabled = True
						Case 5
							_txtDevBtnL_5.Enabled = True
							_txtDevBtnR_5.Enabled = True
						Case 6
							_txtDevBtnL_6.Enabled = True
							_txtDevBtnR_6.Enabled = True
						Case 7
							_txtDevBtnL_7.Enabled = True
							_txtDevBtnR_7.Enabled = True
						Case 8
							_txtDevBtnL_8.Enabled = True
							_txtDevBtnR_8.Enabled = True
						Case 9
							_txtDevBtnL_9.Enabled = True
							_txtDevBtnR_9.Enabled = True
						Case 10
							_txtDevBtnL_10.Enabled = True
							_txtDevBtnR_10.Enabled = True
						Case 11
							_txtDevBtnL_11.Enabled = True
							_txtDevBtnR_11.Enabled = True
						Case 12
							_txtDevBtnL_12.Enabled = True
							_txtDevBtnR_12.Enabled = True
						Case 13
							_txtDevBtnL_13.Enabled = True
							_txtDevBtnR_13.Enabled = True
						Case 14
							_txtDevBtnL_14.Enabled = True
							_txtDevBtnR_14.Enabled = True
					End Select
				Else
					' A missing device gets the placeholder, the default background and disabled
					' step buttons.
					txtDev(i).Text = "-"
					txtDev(i).BackColor = System.Drawing.SystemColors.Window
					txtDev(i).Enabled = False
					Select Case i
						Case 0
							_txtDevBtnL_0.Enabled = False
							_txtDevBtnR_0.Enabled = False
						Case 1
							_txtDevBtnL_1.Enabled = False
							_txtDevBtnR_1.Enabled = False
						Case 2
							_txtDevBtnL_2.Enabled = False
							_txtDevBtnR_2.Enabled = False
						Case 3
							_txtDevBtnL_3.Enabled = False
							_txtDevBtnR_3.Enabled = False
						Case 4
							_txtDevBtnL_4.Enabled = False
							_txtDevBtnR_4.Enabled = False
						Case 5
							_txtDevBtnL_5.Enabled = False
							_txtDevBtnR_5.Enabled = False
						Case 6
							_txtDevBtnL_6.Enabled = False
							_txtDevBtnR_6.Enabled = False
						Case 7
							_txtDevBtnL_7.Enabled = False
							_txtDevBtnR_7.Enabled = False
						Case 8
							_txtDevBtnL_8.Enabled = False
							_txtDevBtnR_8.Enabled = False
						Case 9
							_txtDevBtnL_9.Enabled = False
							_txtDevBtnR_9.Enabled = False
						Case 10
							_txtDevBtnL_10.Enabled = False
							_txtDevBtnR_10.Enabled = False
						Case 11
							_txtDevBtnL_11.Enabled = False
							_txtDevBtnR_11.Enabled = False
						Case 12
							_txtDevBtnL_12.Enabled = False
							_txtDevBtnR_12.Enabled = False
						Case 13
							_txtDevBtnL_13.Enabled = False
							_txtDevBtnR_13.Enabled = False
						Case 14
							_txtDevBtnL_14.Enabled = False
							_txtDevBtnR_14.Enabled = False
					End Select
				End If
			End If
		Next
		
	End Sub
	
End Class
