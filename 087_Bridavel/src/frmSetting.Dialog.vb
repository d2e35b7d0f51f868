' Shows and edits the settings held in the global g_RegData and writes them back to an INI file.
' DisplayReg copies each stored value into its color button, check box, numeric field, slider,
' combo box or text box. cmdInit resets stored values through InitizlizeReg and then redisplays
' them. cmdOK and the closing handler save through saveFile to the INI path that FilePath derives.
' cmdOK.Enabled serves as the pending-changes flag that FormClosing checks, and
' g_DispCtrl.m_Setting gates cmdInit until the form closes. Option Compare Text makes every =
' "True" test below case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Friend Class frmSetting
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public WithEvents _fraRbt_2 As System.Windows.Forms.GroupBox
#End Region 
	''' <summary>
	''' Returns one shared form and builds a new one when none exists or the last one was disposed,
	''' as a form shown modelessly is once closed.
	''' </summary>
	Public Shared ReadOnly Property Instance() As frmSetting
		Get
			If _instance Is Nothing OrElse _instance.IsDisposed Then
				_instance = New frmSetting()
			End If
			Return _instance
		End Get
	End Property
	Public Property FilePath() As String
		Get
			Return m_FilePath
		End Get
		Set(ByVal Value As String)
			' The getter returns whatever was stored here, even when no such file exists.
			m_FilePath = Value
            If System.IO.File.Exists(m_FilePath) Then
                ' The INI path is the given file's folder and base name with an .INI extension.
                ' For example, a folder path ending in job1.prg gives the same folder plus
                ' job1.INI, and m_IniFileName becomes job1.INI.
                m_IniPath = IO.Path.GetDirectoryName(m_FilePath) & "\" & IO.Path.GetFileNameWithoutExtension(m_FilePath) & ".INI"
				m_IniFileName = System.IO.Path.GetFileName(m_IniPath)
			Else
				m_IniPath = ""
				m_IniFileName = ""
			End If
			' With no INI path there is nowhere to save, so cmdOK is hidden. That also turns off
			' the save prompt in FormClosing, which requires cmdOK.Visible.
			If m_IniPath = "" Then
				cmdOK.Visible = False
			Else
				cmdOK.Visible = True
			End If
		End Set
	End Property
	''' <summary>
	''' Copies g_RegData into the controls in one direction only. It leaves cmdOK.Enabled unchanged,
	''' so callers decide whether the display counts as a pending change.
	''' </summary>
	Private Sub DisplayReg()
        Dim indx As Short

        ' Each value from GetColor is read as an OLE color, with red in the low byte. cmdColor
        ' indexes 0 to 17 are bound to fixed settings in the order below.
        cmdColor(0).BackColor = System.Drawing.ColorTranslator.FromOle(GetColor(g_RegData.BackColor))
        cmdColor(1).BackColor = System.Drawing.ColorTranslator.FromOle(GetColor(g_RegData.AxisColor))
        cmdColor(2).BackColor = System.Drawing.ColorTranslator.FromOle(GetColor(g_RegData.GridColor))
        cmdColor(3).BackColor = System.Drawing.ColorTranslator.FromOle(GetColor(g_RegData.CollisionColor))
        cmdColor(4).BackColor = System.Drawing.ColorTranslator.FromOle(GetColor(g_RegData.WireColor))
        cmdColor(5).BackColor = System.Drawing.ColorTranslator.FromOle(GetColor(g_RegData.TorchProjectionColor))
        cmdColor(6).BackColor = System.Drawing.ColorTranslator.FromOle(GetColor(g_RegData.MarkColor(0)))
        cmdColor(7).BackColor = System.Drawing.ColorTranslator.FromOle(GetColor(g_RegData.MarkColor(1)))
        cmdColor(8).BackColor = System.Drawing.ColorTranslator.FromOle(GetColor(g_RegData.BoxCylinderColor))
        cmdColor(9).BackColor = System.Drawing.ColorTranslator.FromOle(GetColor(g_RegData.TouchMarkColor(0)))
        cmdColor(10).BackColor = System.Drawing.ColorTranslator.FromOle(GetColor(g_RegData.TouchMarkColor(1)))
        cmdColor(11).BackColor = System.Drawing.ColorTranslator.FromOle(GetColor(g_RegData.CableCoilColor(0)))
        cmdColor(12).BackColor = System.Drawing.ColorTranslator.FromOle(GetColor(g_RegData.CableCoilColor(1)))
        cmdColor(13).BackColor = System.Drawing.ColorTranslator.FromOle(GetColor(g_RegData.WireWhileSearch))
        cmdColor(14).BackColor = System.Drawing.ColorTranslator.FromOle(GetColor(g_RegData.WireWhileWelding))
        cmdColor(15).BackColor = System.Drawing.ColorTranslator.FromOle(GetColor(g_RegData.JointMarkColor(0)))
        cmdColor(16).BackColor = System.Drawing.ColorTranslator.FromOle(GetColor(g_RegData.JointMarkColor(1)))
        cmdColor(17).BackColor = System.Drawing.ColorTranslator.FromOle(GetColor(g_RegData.JobMarkColor))

		' Boolean settings are stored as strings. Any value other than "True", including an empty
		' string, leaves the box unchecked.
		If g_RegData.DisplayArcLight = "True" Then
			chkDisp.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkDisp.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		If g_RegData.GridPlane(0) = "True" Then
			chkGrid(0).CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkGrid(0).CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		If g_RegData.GridPlane(1) = "True" Then
			chkGrid(1).CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkGrid(1).CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		If g_RegData.GridPlane(2) = "True" Then
			chkGrid(2).CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkGrid(2).CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		If g_RegData.GridPlane(3) = "True" Then
			chkGrid(3).CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkGrid(3).CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		If g_RegData.GridPlane(4) = "True" Then
			chkGrid(4).CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkGrid(4).CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		If g_RegData.GridPlane(5) = "True" Then
			chkGrid(5).CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkGrid(5).CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		' Numeric settings go straight into each control's Value property, so a stored value
		' outside that control's allowed range is handled by the control itself.
		lblIntValNum.Value = g_RegData.GridInterval
		_lblTCPValNum_0.Value = g_RegData.TorchProjLength(0)
		_lblTCPValNum_1.Value = g_RegData.TorchProjLength(1)
		_lblTCPValNum_2.Value = g_RegData.TorchProjLength(2)
		_lblTouchValNum_0.Value = g_RegData.TouchMarkDiameter
		_lblTouchValNum_1.Value = g_RegData.TouchMarkDepth
		_lblCoilValNum_0.Value = g_RegData.CableCoilAngle(0)
		_lblCoilValNum_1.Value = g_RegData.CableCoilAngle(1)
		_lblCoilValNum_2.Value = g_RegData.CableCoilAngle(2)
		_lblCoilValNum_3.Value = g_RegData.CableCoilAngle(3)
		_lblCoilValNum_4.Value = g_RegData.CableDiameter
		lblClsValNum.Value = g_RegData.CollisionResponse
		_lblSingValNum_0.Value = g_RegData.Singularity(0)
		_lblSingValNum_1.Value = g_RegData.Singularity(1)
		If g_RegData.Marking = "True" Then
			chkMrk(0).CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkMrk(0).CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		If g_RegData.MarkName = "True" Then
			chkMrk(1).CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkMrk(1).CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		If g_RegData.MarkCheck = "True" Then
			chkMrk(2).CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkMrk(2).CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		If g_RegData.MarkSeparate = "True" Then
			chkMrk(3).CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkMrk(3).CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		lblMrkValNum.Value = g_RegData.MarkDiameter
		lblJobMrkValNum.Value = g_RegData.JobMarkDiameter
		If g_RegData.JobMarkWeldLine = "True" Then
			chkJobMrk.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkJobMrk.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		_lblJMrkValNum_0.Value = g_RegData.JointMarkDiameter
		If g_RegData.JointDetect = "True" Then
			chkJMrk.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkJMrk.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		_lblJMrkValNum_1.Value = g_RegData.JointDetectOffset
		' RemoteExt entries 0 to 3 map one-to-one onto chkMExt 0 to 3.
		For indx = 0 To 3
			If g_RegData.RemoteExt(indx) = "True" Then
				chkMExt(indx).CheckState = System.Windows.Forms.CheckState.Checked
			Else
				chkMExt(indx).CheckState = System.Windows.Forms.CheckState.Unchecked
			End If
		Next indx
		_lblAxisValNum_0.Value = g_RegData.XYZRotation(0)
		_lblAxisValNum_1.Value = g_RegData.XYZRotation(1)
		For indx = 0 To 5
			If g_RegData.SoftlimitCheck(indx) = "True" Then
				chkLmt(indx).CheckState = System.Windows.Forms.CheckState.Checked
			Else
				chkLmt(indx).CheckState = System.Windows.Forms.CheckState.Unchecked
			End If
			' Each of the six axes owns a min/max pair of text boxes: min at 2*indx and max at
			' 2*indx+1. For example, axis 2 fills txtLmt(4) and txtLmt(5).
			txtLmt(2 * indx).Text = g_RegData.SoftlimitMin(indx)
			txtLmt(2 * indx + 1).Text = g_RegData.SoftlimitMax(indx)
		Next indx
		_lblCollideValNum_0.Value = g_RegData.DetectCollision(0)
		_lblCollideValNum_1.Value = g_RegData.DetectCollision(1)
		_lblCollideValNum_2.Value = g_RegData.DetectCollision(2)
		_lblCollideValNum_3.Value = g_RegData.DetectCollision(3)
		_lblCollideValNum_4.Value = g_RegData.DetectCollision(4)
		_lblCollideValNum_5.Value = g_RegData.DetectCollision(5)
		' chkTdm is laid out in two groups of three. Index 0 is TandemAlter(0) and 1–2 are
		' SlideTandem(0..1). Index 3 is TandemAlter(1) and 4–5 are SlideTandem(2..3).
		If g_RegData.TandemAlter(0) = "True" Then
			chkTdm(0).CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkTdm(0).CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		For indx = 0 To 1
			If g_RegData.SlideTandem(indx) = "True" Then
				chkTdm(indx + 1).CheckState = System.Windows.Forms.CheckState.Checked
			Else
				chkTdm(indx + 1).CheckState = System.Windows.Forms.CheckState.Unchecked
			End If
		Next indx
		If g_RegData.TandemAlter(1) = "True" Then
			chkTdm(3).CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkTdm(3).CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		For indx = 0 To 1
			' The offset of 2 picks the second pair of SlideTandem entries. For example, indx = 1
			' reads SlideTandem(3) into chkTdm(5).
			If g_RegData.SlideTandem(indx + 2) = "True" Then
				chkTdm(indx + 4).CheckState = System.Windows.Forms.CheckState.Checked
			Else
				chkTdm(indx + 4).CheckState = System.Windows.Forms.CheckState.Unchecked
			End If
		Next indx
		' The tandem fields run in two blocks of six: two TandemInput values, then device and
		' length for each of two SlideTandem entries. Fields 0–5 use indexes 0–1, and fields 6–11
		' use indexes 2–3.
		_lblTdmValNum_0.Value = g_RegData.TandemInput(0)
		_lblTdmValNum_1.Value = g_RegData.TandemInput(1)
		_lblTdmValNum_2.Value = g_RegData.SlideTandemDevice(0)
		_lblTdmValNum_3.Value = g_RegData.SlideTandemLength(0)
		_lblTdmValNum_4.Value = g_RegData.SlideTandemDevice(1)
		_lblTdmValNum_5.Value = g_RegData.SlideTandemLength(1)
		_lblTdmValNum_6.Value = g_RegData.TandemInput(2)
		_lblTdmValNum_7.Value = g_RegData.TandemInput(3)
		_lblTdmValNum_8.Value = g_RegData.SlideTandemDevice(2)
		_lblTdmValNum_9.Value = g_RegData.SlideTandemLength(2)
		_lblTdmValNum_10.Value = g_RegData.SlideTandemDevice(3)
		_lblTdmValNum_11.Value = g_RegData.SlideTandemLength(3)
		For indx = 0 To 2
			' Sliders 0–2 hold the three key speeds and sliders 3–5 the three mouse speeds.
			sldOpe(indx).Value = g_RegData.KeySpeed(indx)
			sldOpe(indx + 3).Value = g_RegData.MouseSpeed(indx)
		Next indx
		If g_RegData.RobotConnect(0) = "True" Then
			chkRbt(0).CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkRbt(0).CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		cboRbt(0).Text = g_RegData.RobotComPort(0)
		If g_RegData.RobotConnect(1) = "True" Then
			chkRbt(1).CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkRbt(1).CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		If g_RegData.RobotConnect(2) = "True" Then
			chkRbt(2).CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkRbt(2).CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		cboRbt(1).Text = g_RegData.RobotComPort(1)
		If g_RegData.RobotConnect(3) = "True" Then
			chkRbt(3).CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkRbt(3).CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		Dim s As Object
		For indx = 0 To 1
			' Each stored address is split on dots into four text boxes: robot 0 fills txtRbtIp
			' 0–3 and robot 1 fills 4–7. It needs at least four parts, because fewer makes
			' s(subIndx) go out of range. Parts after the fourth are ignored.
			s = Split(g_RegData.RobotIPAddr(indx), ".")
			Dim subIndx As Short
			For subIndx = 0 To 3
				txtRbtIp(subIndx + indx * 4).Text = s(subIndx)
			Next subIndx
			txtRbtPort(indx).Text = g_RegData.RobotPort(indx)
		Next indx
		If g_RegData.KOMMICSConnect(0) = "True" Then
			chkComm(0).CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkComm(0).CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		If g_RegData.RobotIOConnect = "True" Then
			chkBit.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkBit.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		' Thirty combo boxes, indexes 0 to 29, each take one RobotIOConnectPort entry.
		For indx = 0 To 29
			cboBit(indx).Text = g_RegData.RobotIOConnectPort(indx)
		Next indx
		If g_RegData.DummySearch = "True" Then
			chkSrch.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkSrch.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		lblSrchValNum.Value = g_RegData.DummySearchDistance
		If g_RegData.Perspective = "True" Then
			chkLight.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkLight.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		_lblLightValNum_0.Value = g_RegData.LightDirection(0)
		_lblLightValNum_1.Value = g_RegData.LightDirection(1)
		lblImageValNum.Value = g_RegData.SaveImageWidth
	End Sub
	Private Sub frmSetting_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Dim msgResult As Short
		' A visible and enabled cmdOK means unsaved changes. The user is asked once, and cmdOK is
		' then disabled whatever the answer, so the prompt does not come back.
		If cmdOK.Visible And cmdOK.Enabled Then
			msgResult = frmMsgBox.Instance.Disp(My.Resources.str8110, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "")
			If msgResult = [MsgBoxResult].Yes Then
				' An empty path makes saveFile write to m_IniPath.
				Dim strFile As String = ""
				Call saveFile(strFile)
			End If
			cmdOK.Enabled = False
		End If
		' When the communication settings changed while the panel is shown, the panel is closed,
		' shown again, and its CheckGetMode is run.
		If m_bIsChangeComm And g_DispCtrl.m_Pannel Then
			frmPannel.Instance.Close()
			frmPannel.Instance.Show()
			frmPannel.Instance.CheckGetMode()
		End If
		' Clearing this makes cmdInit ignore clicks from here on.
		g_DispCtrl.m_Setting = False
	End Sub
	''' <summary>
	''' cmdInit is a control array. Button 0 needs a Yes to a critical-style prompt before calling
	''' InitizlizeReg(0), while every other button passes its own index without asking.
	''' </summary>
	Private Sub cmdInit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdInit.Click
		If Not g_DispCtrl.m_Setting Then Exit Sub
		Dim Index As Short = cmdInit.GetIndex(eventSender)

		Dim msgResult As Short
		If Index = 0 Then
			msgResult = frmMsgBox.Instance.Disp(My.Resources.str8400, _
					MsgBoxStyle.YesNo Or _
					MsgBoxStyle.Critical Or _
					MsgBoxStyle.Question, "")
			If msgResult <> [MsgBoxResult].Yes Then Exit Sub
			InitizlizeReg(0)
		Else
			InitizlizeReg(Index)
		End If
		' The reset values are redisplayed and cmdOK is enabled, so closing the form offers to
		' save them.
		DisplayReg()
		cmdOK.Enabled = True
	End Sub
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		' Any error from the prompt or the save is shown in a message box and cleared. A failed
		' save skips the disabling step, so cmdOK stays enabled and the close prompt still
		' appears.
		On Error GoTo err_cmdOK_Click
        Dim msgResult As Short
        msgResult = frmMsgBox.Instance.Disp(My.Resources.str8111, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "")
        If msgResult = [MsgBoxResult].Yes Then
            ' Saves to the INI path derived in FilePath, then marks the changes as saved by
            ' disabling cmdOK.
            Call saveFile("")
            cmdOK.Enabled = False
        End If
		Exit Sub

err_cmdOK_Click:
		If Err.Number <> 0 Then
			frmMsgBox.Instance.Disp(Err.Description, vbCritical, "")
			Err.Clear()
		End If
	End Sub
	''' <summary>
	''' An empty dstPath selects m_IniPath, and any other value is used as the target file. dstPath
	''' itself is never changed.
	''' </summary>
	Private Sub saveFile(ByRef dstPath As String)
		If dstPath = "" Then
			Call g_RegData.WriteRobotReg(m_IniPath)
		Else
			Call g_RegData.WriteRobotReg(dstPath)
		End If
	End Sub
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		' Closing raises FormClosing, so unsaved changes still get their prompt when the user
		' cancels.
		Me.Close()
	End Sub

End Class
