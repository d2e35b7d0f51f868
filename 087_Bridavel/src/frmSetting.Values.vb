' Keeps the shared settings object g_RegData in step with the controls of the settings dialog, and
' resets it from a defaults file. Each handler converts a control's state to a string
' ("True"/"False", or CStr of a numeric Value), stores it in the matching g_RegData field, and
' enables cmdOK. Most value handlers and some checkbox handlers return at once while
' g_DispCtrl.m_Setting is False, so control changes made then are not stored. Other checkbox
' handlers have no such guard and always write. Checkbox handlers also enable or disable the
' controls that depend on them, and the soft-limit text boxes commit their text through setLmt
' when Return is pressed or focus leaves.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmSetting
	Inherits System.Windows.Forms.Form
	
	
	''' <summary>
	''' Copies the defaults from defbridavel.ini in the application folder into g_RegData for the
	''' group given by sel. sel 0 resets groups 1, 2, 5 and 6 plus the collision-line display. The
	''' soft limit and collision detection group (3) and the tandem group (4) are reset only when
	''' chosen on their own, never by sel 0. Any other value of sel leaves g_RegData unchanged.
	''' </summary>
	Private Sub InitizlizeReg(ByRef sel As Short)
		
		Dim index As Short
        ' A separate RegData instance holds the defaults, so fields of groups not chosen by sel
        ' keep their current values in g_RegData.
        Dim defbridavel As New RegData

        ' The three section names are assigned before ReadAllReg is called on this instance.
        With defbridavel
            .RobotSection = "defROBOT"
            .CommonSection = "defCOMMON"
            .WorkSection = "defWORK"
            .ReadAllReg(My.Application.Info.DirectoryPath & "\defbridavel.ini")
        End With

        With g_RegData
            ' DisplayCollisionLine is reset only by sel 0; no single group number reaches it.
            If (sel = 0) Then
                .DisplayCollisionLine = defbridavel.DisplayCollisionLine
            End If

            If (sel = 0 Or sel = 1) Then
                ' TorchProjLength has three entries (0 to 2), copied as stored; lblTCPVal_Change
                ' keeps them in ascending order when they are edited.
                For index = 0 To 2
                    .TorchProjLength(index) = defbridavel.TorchProjLength(index)
                Next
                .TorchProjectionColor = defbridavel.TorchProjectionColor
                .TouchMarkDiameter = defbridavel.TouchMarkDiameter
                .TouchMarkDepth = defbridavel.TouchMarkDepth
                For index = 0 To 1
                    .TouchMarkColor(index) = defbridavel.TouchMarkColor(index)
                Next
                .Marking = defbridavel.Marking
                .MarkCheck = defbridavel.MarkCheck
                .MarkColor(0) = defbridavel.MarkColor(0)
                .MarkColor(1) = defbridavel.MarkColor(1)
                .MarkDiameter = defbridavel.MarkDiameter
                .JobMarkColor = defbridavel.JobMarkColor
                .JobMarkDiameter = defbridavel.JobMarkDiameter
                .JobMarkWeldLine = defbridavel.JobMarkWeldLine
                .JointMarkColor(0) = defbridavel.JointMarkColor(0)
                .JointMarkColor(1) = defbridavel.JointMarkColor(1)
                .JointMarkDiameter = defbridavel.JointMarkDiameter
                .JointDetect = defbridavel.JointDetect
                .JointDetectOffset = defbridavel.JointDetectOffset
                For index = 0 To 2
                    .RemoteExt(index) = defbridavel.RemoteExt(index)
                Next
                .RemoteVMove = defbridavel.RemoteVMove
            End If

            ' Group 2 covers cable, collision response, singularity, colors, wire display, the six
            ' grid planes and the two axis rotation values.
            If (sel = 0 Or sel = 2) Then
                .CableDiameter = defbridavel.CableDiameter
                For index = 0 To 1
                    .CableCoilColor(index) = defbridavel.CableCoilColor(index)
                Next
                .CollisionResponse = defbridavel.CollisionResponse
                For index = 0 To 1
                    .Singularity(index) = defbridavel.Singularity(index)
                Next
                .CollisionColor = defbridavel.CollisionColor
                .BackColor = defbridavel.BackColor
                .BoxCylinderColor = defbridavel.BoxCylinderColor
                .WireColor = defbridavel.WireColor
                .WireWhileSearch = defbridavel.WireWhileSearch
                .WireWhileWelding = defbridavel.WireWhileWelding
                For index = 0 To 5
                    .GridPlane(index) = defbridavel.GridPlane(index)
                Next
                .GridInterval = defbridavel.GridInterval
                .GridColor = defbridavel.GridColor
                .AxisColor = defbridavel.AxisColor
                For index = 0 To 1
                    .XYZRotation(index) = defbridavel.XYZRotation(index)
                Next
            End If

            ' Tested with "=" and not joined with sel 0, so a full reset leaves soft limits and
            ' collision detection as they were.
            If (sel = 3) Then
                For index = 0 To 5
                    .SoftlimitCheck(index) = defbridavel.SoftlimitCheck(index)
                    .SoftlimitMin(index) = defbridavel.SoftlimitMin(index)
                    .SoftlimitMax(index) = defbridavel.SoftlimitMax(index)
                Next
                For index = 0 To 5
                    .DetectCollision(index) = defbridavel.DetectCollision(index)
                Next
            End If

            If (sel = 4) Then
                For index = 0 To 1
                    .TandemAlter(index) = defbridavel.TandemAlter(index)
                Next

                ' Each tandem array is copied for entries 0 to 3, the same four slots that chkTdm
                ' and lblTdmVal_Change write.
                For index = 0 To 3
                    .TandemInput(index) = defbridavel.TandemInput(index)
                    .SlideTandem(index) = defbridavel.SlideTandem(index)
                    .SlideTandemDevice(index) = defbridavel.SlideTandemDevice(index)
                    .SlideTandemLength(index) = defbridavel.SlideTandemLength(index)
                Next
            End If

            ' KeySpeed and MouseSpeed each have three entries here, matching the six sldOpe
            ' sliders split 3 and 3.
            If (sel = 0 Or sel = 5) Then
                .DummySearch = defbridavel.DummySearch
                .DummySearchDistance = defbridavel.DummySearchDistance
                For index = 0 To 2
                    .KeySpeed(index) = defbridavel.KeySpeed(index)
                    .MouseSpeed(index) = defbridavel.MouseSpeed(index)
                Next
                .Perspective = defbridavel.Perspective
                For index = 0 To 1
                    .LightDirection(index) = defbridavel.LightDirection(index)
                Next
                .SaveImageWidth = defbridavel.SaveImageWidth
                .MultiViewMode = defbridavel.MultiViewMode
            End If

            If (sel = 0 Or sel = 6) Then
                For index = 0 To 3
                    .RobotConnect(index) = defbridavel.RobotConnect(index)
                Next
                For index = 0 To 1
                    .RobotComPort(index) = defbridavel.RobotComPort(index)
                Next
                ' Only entry 0 of the IP address and port arrays is copied; entry 1 is not touched
                ' by this reset.
                .RobotIPAddr(0) = defbridavel.RobotIPAddr(0)
                .RobotPort(0) = defbridavel.RobotPort(0)
                .RobotIOConnect = defbridavel.RobotIOConnect

                ' RobotIOConnectPort is copied for its 30 entries, 0 to 29.
                For index = 0 To 29
                    .RobotIOConnectPort(index) = defbridavel.RobotIOConnectPort(index)
                Next
            End If
        End With

        ' Cleanup runs only after every copy into g_RegData is done; the defaults object is not
        ' used past this point.
        defbridavel.DeleteReg()
        defbridavel = Nothing
	End Sub
	
	''' <summary>
	''' This handler has no m_Setting guard, so every check-state change writes DisplayArcLight and
	''' enables OK.
	''' </summary>
	Private Sub chkDisp_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDisp.CheckStateChanged
		
		If (chkDisp.CheckState = System.Windows.Forms.CheckState.Checked) Then
			g_RegData.DisplayArcLight = "True"
		Else
			g_RegData.DisplayArcLight = "False"
		End If
		
		cmdOK.Enabled = True
		
	End Sub
	
	Private Sub chkGrid_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkGrid.CheckStateChanged
        ' The index of the control-array element maps directly to the GridPlane entry (0 to 5).
        Dim Index As Short = chkGrid.GetIndex(eventSender)

        If (chkGrid(Index).CheckState = System.Windows.Forms.CheckState.Checked) Then
            g_RegData.GridPlane(Index) = "True"
        Else
            g_RegData.GridPlane(Index) = "False"
        End If

        cmdOK.Enabled = True

    End Sub
	
	Private Sub lblIntVal_Change() Handles lblIntValNum.ValueChanged
		
		' While m_Setting is False the new value is neither stored nor counted as a change.
		If (Not g_DispCtrl.m_Setting) Then Exit Sub
		
		g_RegData.GridInterval = CStr(lblIntValNum.Value)
		cmdOK.Enabled = True
		
	End Sub
	
	''' <summary>
	''' Element 0 is the main marking switch that enables or disables the other marking controls;
	''' elements 1 to 3 each store one flag.
	''' </summary>
	Private Sub chkMrk_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkMrk.CheckStateChanged
		
		Dim Index As Short = chkMrk.GetIndex(eventSender)
		Dim bEnable As Boolean
		
		If (Index = 0) Then
			If (chkMrk(Index).CheckState = System.Windows.Forms.CheckState.Checked) Then
				bEnable = True
				g_RegData.Marking = "True"
			Else
				bEnable = False
				g_RegData.Marking = "False"
			End If
			
			' The mark color labels and buttons at positions 6 and 7, the three sub-checkboxes and
			' the diameter control follow the main switch.
			lblColor(6).Enabled = bEnable
			cmdColor(6).Enabled = bEnable
			lblColor(7).Enabled = bEnable
			cmdColor(7).Enabled = bEnable
			
			' Index is reused as the loop counter here, which is harmless because the If/ElseIf
			' chain has already chosen branch 0 and is not evaluated again.
			For Index = 1 To 3
				chkMrk(Index).Enabled = bEnable
			Next 
			
			lblMrk.Enabled = bEnable
			lblMrkValNum.Enabled = bEnable
			
		ElseIf (Index = 1) Then 
			
			If (chkMrk(Index).CheckState = System.Windows.Forms.CheckState.Checked) Then
				g_RegData.markName = "True"
			Else
				g_RegData.markName = "False"
			End If
			
		ElseIf (Index = 2) Then 
			
			If (chkMrk(Index).CheckState = System.Windows.Forms.CheckState.Checked) Then
				g_RegData.MarkCheck = "True"
			Else
				g_RegData.MarkCheck = "False"
			End If
			
		ElseIf (Index = 3) Then 
			
			If (chkMrk(Index).CheckState = System.Windows.Forms.CheckState.Checked) Then
				g_RegData.MarkSeparate = "True"
			Else
				g_RegData.MarkSeparate = "False"
			End If
			
		End If
		
		
		cmdOK.Enabled = True
		
	End Sub
	
	Private Sub lblJMrkVal_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _lblJMrkValNum_0.ValueChanged, _lblJMrkValNum_1.ValueChanged
		
		If (Not g_DispCtrl.m_Setting) Then Exit Sub
		
		' Both controls share this handler, so the sender is matched by reference; any other
		' sender leaves without enabling OK.
		If (eventSender Is _lblJMrkValNum_0) Then
			g_RegData.JointMarkDiameter = CStr(_lblJMrkValNum_0.Value)
		ElseIf (eventSender Is _lblJMrkValNum_1) Then 
			g_RegData.JointDetectOffset = CStr(_lblJMrkValNum_1.Value)
		Else
			Exit Sub
		End If
		
		cmdOK.Enabled = True
		
	End Sub
	
	''' <summary>
	''' Unlike chkMrk, this handler is guarded by m_Setting, so dependent controls are not
	''' re-enabled while the flag is False.
	''' </summary>
	Private Sub chkJMrk_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkJMrk.CheckStateChanged
		
		Dim bEnable As Boolean
		
		If (Not g_DispCtrl.m_Setting) Then Exit Sub
		
		If (chkJMrk.CheckState = System.Windows.Forms.CheckState.Checked) Then
			bEnable = True
			g_RegData.JointDetect = "True"
		Else
			bEnable = False
			g_RegData.JointDetect = "False"
		End If
		
		lblJMrk(1).Enabled = bEnable
		lblJMrk(1).Enabled = bEnable
		' The offset control feeds JointDetectOffset through lblJMrkVal_Change, so it is usable
		' only while joint detection is on.
		_lblJMrkValNum_1.Enabled = bEnable
		cmdOK.Enabled = True
		
	End Sub
	
	Private Sub lblJobMrkVal_Change() Handles lblJobMrkValNum.ValueChanged
		
		If (Not g_DispCtrl.m_Setting) Then Exit Sub
		
		g_RegData.JobMarkDiameter = CStr(lblJobMrkValNum.Value)
		cmdOK.Enabled = True
	End Sub
	
	Private Sub chkJobMrk_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkJobMrk.CheckStateChanged
		
		' Store the weld-line flag for job marks only when m_Setting is True.
		If (Not g_DispCtrl.m_Setting) Then Exit Sub
		
		If (chkJobMrk.CheckState = System.Windows.Forms.CheckState.Checked) Then
			g_RegData.JobMarkWeldLine = "True"
		Else
			g_RegData.JobMarkWeldLine = "False"
		End If
		
		cmdOK.Enabled = True
		
	End Sub
	
	''' <summary>
	''' Keeps the three projection lengths ordered as TorchProjLength(0) &lt;= (1) &lt;= (2) by
	''' clamping the edited control against its stored neighbors.
	''' </summary>
	Private Sub lblTCPVal_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _lblTCPValNum_0.ValueChanged, _lblTCPValNum_1.ValueChanged, _lblTCPValNum_2.ValueChanged
		
		If (Not g_DispCtrl.m_Setting) Then Exit Sub
		
		If (eventSender Is _lblTCPValNum_0) Then
			' Values are stored as strings, so they are compared as Single; a text comparison
			' would put "100" before "20". Example: with (1) = "20", entering 25 in control 0
			' resets it to 20 and stores "20".
			If (CSng(_lblTCPValNum_0.Value) > CSng(g_RegData.TorchProjLength(1))) Then _lblTCPValNum_0.Value = g_RegData.TorchProjLength(1)
			g_RegData.TorchProjLength(0) = CStr(_lblTCPValNum_0.Value)
		ElseIf (eventSender Is _lblTCPValNum_1) Then 
			' The middle length is bounded on both sides: with (0) = "10" and (2) = "30", entering
			' 5 gives 10 and entering 40 gives 30.
			If (CSng(_lblTCPValNum_1.Value) < CSng(g_RegData.TorchProjLength(0))) Then _lblTCPValNum_1.Value = g_RegData.TorchProjLength(0)
			If (CSng(_lblTCPValNum_1.Value) > CSng(g_RegData.TorchProjLength(2))) Then _lblTCPValNum_1.Value = g_RegData.TorchProjLength(2)
			g_RegData.TorchProjLength(1) = CStr(_lblTCPValNum_1.Value)
		ElseIf (eventSender Is _lblTCPValNum_2) Then 
			' The last length has only a lower bound, the stored middle length.
			If (CSng(_lblTCPValNum_2.Value) < CSng(g_RegData.TorchProjLength(1))) Then _lblTCPValNum_2.Value = g_RegData.TorchProjLength(1)
			g_RegData.TorchProjLength(2) = CStr(_lblTCPValNum_2.Value)
		Else
			Exit Sub
		End If
		
		
		cmdOK.Enabled = True
		
	End Sub
	
	Private Sub lblTouchVal_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _lblTouchValNum_0.ValueChanged, _lblTouchValNum_1.ValueChanged
		
		If (Not g_DispCtrl.m_Setting) Then Exit Sub
		
		' Diameter and depth of the touch mark come from two controls told apart by reference.
		If (eventSender Is _lblTouchValNum_0) Then
			g_RegData.TouchMarkDiameter = CStr(_lblTouchValNum_0.Value)
		ElseIf (eventSender Is _lblTouchValNum_1) Then 
			g_RegData.TouchMarkDepth = CStr(_lblTouchValNum_1.Value)
		Else
			Exit Sub
		End If
		
		cmdOK.Enabled = True
		
	End Sub
	
	Private Sub lblCoilVal_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _lblCoilValNum_0.ValueChanged, _lblCoilValNum_1.ValueChanged, _lblCoilValNum_2.ValueChanged, _lblCoilValNum_3.ValueChanged, _lblCoilValNum_4.ValueChanged
		
		If (Not g_DispCtrl.m_Setting) Then Exit Sub
		
		' Controls 0 to 3 set the four CableCoilAngle entries, and control 4 sets CableDiameter.
		If (eventSender Is _lblCoilValNum_0) Then
			g_RegData.CableCoilAngle(0) = CStr(_lblCoilValNum_0.Value)
		ElseIf (eventSender Is _lblCoilValNum_1) Then 
			g_RegData.CableCoilAngle(1) = CStr(_lblCoilValNum_1.Value)
		ElseIf (eventSender Is _lblCoilValNum_2) Then 
			g_RegData.CableCoilAngle(2) = CStr(_lblCoilValNum_2.Value)
		ElseIf (eventSender Is _lblCoilValNum_3) Then 
			g_RegData.CableCoilAngle(3) = CStr(_lblCoilValNum_3.Value)
		ElseIf (eventSender Is _lblCoilValNum_4) Then 
			g_RegData.CableDiameter = CStr(_lblCoilValNum_4.Value)
		Else
			Exit Sub
		End If
		
		cmdOK.Enabled = True
		
	End Sub
	
	Private Sub lblClsVal_Change() Handles lblClsValNum.ValueChanged
		
		If (Not g_DispCtrl.m_Setting) Then Exit Sub
		
		' The collision response value is stored as the CStr of the control value.
		g_RegData.CollisionResponse = CStr(lblClsValNum.Value)
		cmdOK.Enabled = True
		
	End Sub
	
	Private Sub lblSingVal_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _lblSingValNum_0.ValueChanged, _lblSingValNum_1.ValueChanged
		
		If (Not g_DispCtrl.m_Setting) Then Exit Sub
		
		' The two singularity values map to Singularity(0) and Singularity(1) by sender reference.
		If (eventSender Is _lblSingValNum_0) Then
			g_RegData.Singularity(0) = CStr(_lblSingValNum_0.Value)
		ElseIf (eventSender Is _lblSingValNum_1) Then 
			g_RegData.Singularity(1) = CStr(_lblSingValNum_1.Value)
		Else
			Exit Sub
		End If
		
		
		cmdOK.Enabled = True
		
	End Sub
	
	Private Sub lblMrkVal_Change() Handles lblMrkValNum.ValueChanged
		
		If (Not g_DispCtrl.m_Setting) Then Exit Sub
		
		' Diameter used for marks, stored as text.
		g_RegData.MarkDiameter = CStr(lblMrkValNum.Value)
		cmdOK.Enabled = True
		
	End Sub
	
	Private Sub lblAxisVal_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _lblAxisValNum_0.ValueChanged, _lblAxisValNum_1.ValueChanged
		
		If (Not g_DispCtrl.m_Setting) Then Exit Sub
		
		' The two axis controls map to XYZRotation(0) and XYZRotation(1).
		If (eventSender Is _lblAxisValNum_0) Then
			g_RegData.XYZRotation(0) = CStr(_lblAxisValNum_0.Value)
		ElseIf (eventSender Is _lblAxisValNum_1) Then 
			g_RegData.XYZRotation(1) = CStr(_lblAxisValNum_1.Value)
		Else
			Exit Sub
		End If
		
		cmdOK.Enabled = True

    End Sub

    ''' <summary>
    ''' Each checkbox is one axis: its label and text-box pair sits at Index*2 (minimum) and
    ''' Index*2+1 (maximum). Example: axis 2 switches txtLmt(4) and txtLmt(5). There is no m_Setting
    ''' guard here.
    ''' </summary>
    Private Sub chkLmt_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkLmt.CheckStateChanged
        Dim Index As Short = chkLmt.GetIndex(eventSender)
        Dim count As Short
        Dim bEnable As Boolean

        If (chkLmt(Index).CheckState = System.Windows.Forms.CheckState.Checked) Then
            bEnable = True
            g_RegData.SoftlimitCheck(Index) = "True"
        Else
            bEnable = False
            g_RegData.SoftlimitCheck(Index) = "False"
        End If
        
        For count = 0 To 1
            lblLmt(Index * 2 + count).Enabled = bEnable
            txtLmt(Index * 2 + count).Enabled = bEnable
        Next

        cmdOK.Enabled = True

    End Sub

    ''' <summary>
    ''' Wired to MouseDown: the first click after the box gains focus selects all of its text.
    ''' m_EditLmt then stops later clicks from reselecting it until txtLmt_Leave clears the flag.
    ''' </summary>
    Private Sub txtLmt_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLmt.MouseDown
        Dim Index As Short = txtLmt.GetIndex(eventSender)

        If txtLmt(Index).Enabled = True Then
            If (m_EditLmt(Index) = False) Then
                m_EditLmt(Index) = True

                txtLmt(Index).SelectionStart = 0
                txtLmt(Index).SelectionLength = VB.Len(txtLmt(Index).Text)
            End If
        End If

    End Sub

    Private Sub txtLmt_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtLmt.KeyDown
        ' KeyAscii actually holds the KeyCode, so it is compared with Keys.Return and not with a
        ' character code.
        Dim KeyAscii As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim Index As Short = txtLmt.GetIndex(eventSender)

        ' Return commits the text at once without leaving the box, and setLmt runs again when
        ' focus later leaves.
        If (KeyAscii = System.Windows.Forms.Keys.Return) Then
            Call setLmt(Index)
        End If

    End Sub

    Private Sub txtLmt_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLmt.Leave
        Dim Index As Short = txtLmt.GetIndex(eventSender)

        ' Clearing the flag lets the next click into this box select all of its text again.
        m_EditLmt(Index) = False

        Call setLmt(Index)

    End Sub
	
	''' <summary>
	''' Commits one soft-limit text box: an even Index is the minimum and an odd Index the maximum
	''' of axis Index \ 2. Example: Index 5 is SoftlimitMax(2). Numeric text is rewritten through
	''' clsCommFunc.TextForm with "0" and stored only if it differs from the stored string.
	''' Non-numeric text is replaced by the stored value, so the box always shows a valid value.
	''' </summary>
	Private Sub setLmt(ByRef Index As Short)
		
		Dim valIndex As Short
		Dim bModify As Boolean
		
		' While m_Setting is False the box text is neither formatted, stored nor restored.
		If (Not g_DispCtrl.m_Setting) Then Exit Sub
		
		valIndex = Index Mod 2
		
		If (IsNumeric(txtLmt(Index).Text)) Then
			
			' The formatted text, not the raw input, is what is compared and stored, so the box
			' and g_RegData hold the same string.
			txtLmt(Index).Text = clsCommFunc.TextForm("0", txtLmt(Index).Text)
			
			If (valIndex = 0) Then
				' Under Option Compare Text this inequality is a text comparison, not a numeric
				' one.
				If (g_RegData.SoftlimitMin(Index \ 2) <> txtLmt(Index).Text) Then
					bModify = True
					g_RegData.SoftlimitMin(Index \ 2) = txtLmt(Index).Text
				End If
			Else
				If (g_RegData.SoftlimitMax(Index \ 2) <> txtLmt(Index).Text) Then
					bModify = True
					g_RegData.SoftlimitMax(Index \ 2) = txtLmt(Index).Text
				End If
			End If
			
			If (bModify) Then cmdOK.Enabled = True
			
		Else
			
			' Reverting to the stored value leaves bModify False, so invalid input never enables
			' OK.
			If (valIndex = 0) Then
				txtLmt(Index).Text = g_RegData.SoftlimitMin(Index \ 2)
			Else
				txtLmt(Index).Text = g_RegData.SoftlimitMax(Index \ 2)
			End If
			
		End If
		
		If (bModify) Then cmdOK.Enabled = True
		
	End Sub
	
	Private Sub lblCollideVal_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _lblCollideValNum_0.ValueChanged, _lblCollideValNum_1.ValueChanged, _lblCollideValNum_2.ValueChanged, _lblCollideValNum_3.ValueChanged, _lblCollideValNum_4.ValueChanged, _lblCollideValNum_5.ValueChanged
		
		If (Not g_DispCtrl.m_Setting) Then Exit Sub
		
		' The six collision controls map one to one to DetectCollision(0 to 5), the six entries
		' InitizlizeReg copies.
		If (eventSender Is _lblCollideValNum_0) Then
			g_RegData.DetectCollision(0) = CStr(_lblCollideValNum_0.Value)
		ElseIf (eventSender Is _lblCollideValNum_1) Then 
			g_RegData.DetectCollision(1) = CStr(_lblCollideValNum_1.Value)
		ElseIf (eventSender Is _lblCollideValNum_2) Then 
			g_RegData.DetectCollision(2) = CStr(_lblCollideValNum_2.Value)
		ElseIf (eventSender Is _lblCollideValNum_3) Then 
			g_RegData.DetectCollision(3) = CStr(_lblCollideValNum_3.Value)
		ElseIf (eventSender Is _lblCollideValNum_4) Then 
			g_RegData.DetectCollision(4) = CStr(_lblCollideValNum_4.Value)
		ElseIf (eventSender Is _lblCollideValNum_5) Then 
			g_RegData.DetectCollision(5) = CStr(_lblCollideValNum_5.Value)
		Else
			Exit Sub
		End If
		
		cmdOK.Enabled = True

    End Sub

    ''' <summary>
    ''' Six checkboxes: 0 and 3 set TandemAlter(0) and (1); 1, 2, 4 and 5 set SlideTandem through
    ''' index - count, so 1 gives 0, 2 gives 1, 4 gives 2 and 5 gives 3. There is no m_Setting guard
    ''' here.
    ''' </summary>
    Private Sub chkTdm_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTdm.CheckStateChanged
        Dim index As Short
        Dim count As Short
        Dim bEnable As Boolean

        index = chkTdm.GetIndex(eventSender)

        Select Case index
            Case 0, 3
                If (index < 3) Then
                    count = 0
                Else
                    count = 1
                End If

                If (chkTdm(index).CheckState = System.Windows.Forms.CheckState.Checked) Then
                    bEnable = True
                    g_RegData.TandemAlter(count) = "True"
                Else
                    bEnable = False
                    g_RegData.TandemAlter(count) = "False"
                End If
            Case 1, 2, 4, 5
                If (index < 4) Then
                    count = 1
                Else
                    count = 2
                End If

                If (chkTdm(index).CheckState = System.Windows.Forms.CheckState.Checked) Then
                    bEnable = True
                    g_RegData.SlideTandem(index - count) = "True"
                Else
                    bEnable = False
                    g_RegData.SlideTandem(index - count) = "False"
                End If

        End Select

        ' Each checkbox owns two labels at index*2 and index*2+1. Example: checkbox 3 switches
        ' lblTdm(6) and lblTdm(7).
        For count = 0 To 1
            lblTdm(index * 2 + count).Enabled = bEnable
        Next

        ' Value controls are paired in checkbox order and match the mapping in lblTdmVal_Change:
        ' checkbox 0 gives TandemInput 0 and 1, checkbox 1 gives SlideTandemDevice and Length 0,
        ' and so on up to checkbox 5.
        Select Case index
            Case 0
                _lblTdmValNum_0.Enabled = bEnable
                _lblTdmValNum_1.Enabled = bEnable
            Case 1
                _lblTdmValNum_2.Enabled = bEnable
                _lblTdmValNum_3.Enabled = bEnable
            Case 2
                _lblTdmValNum_4.Enabled = bEnable
                _lblTdmValNum_5.Enabled = bEnable
            Case 3
                _lblTdmValNum_6.Enabled = bEnable
                _lblTdmValNum_7.Enabled = bEnable
            Case 4
                _lblTdmValNum_8.Enabled = bEnable
                _lblTdmValNum_9.Enabled = bEnable
            Case 5
                _lblTdmValNum_10.Enabled = bEnable
                _lblTdmValNum_11.Enabled = bEnable
        End Select

        cmdOK.Enabled = True

    End Sub

    ''' <summary>
    ''' Twelve controls in six pairs: pairs 0 and 3 fill TandemInput(0,1) and (2,3), and the other
    ''' pairs fill SlideTandemDevice and SlideTandemLength for slots 0 to 3.
    ''' </summary>
    Private Sub lblTdmVal_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _lblTdmValNum_0.ValueChanged, _lblTdmValNum_1.ValueChanged, _lblTdmValNum_2.ValueChanged, _lblTdmValNum_3.ValueChanged, _lblTdmValNum_4.ValueChanged, _lblTdmValNum_5.ValueChanged, _lblTdmValNum_6.ValueChanged, _lblTdmValNum_7.ValueChanged, _lblTdmValNum_8.ValueChanged, _lblTdmValNum_9.ValueChanged, _lblTdmValNum_10.ValueChanged, _lblTdmValNum_11.ValueChanged

        If (Not g_DispCtrl.m_Setting) Then Exit Sub

        If (eventSender Is _lblTdmValNum_0) Then
            g_RegData.TandemInput(0) = CStr(_lblTdmValNum_0.Value)
        ElseIf (eventSender Is _lblTdmValNum_1) Then
            g_RegData.TandemInput(1) = CStr(_lblTdmValNum_1.Value)
        ElseIf (eventSender Is _lblTdmValNum_2) Then
            g_RegData.SlideTandemDevice(0) = CStr(_lblTdmValNum_2.Value)
        ElseIf (eventSender Is _lblTdmValNum_3) Then
            g_RegData.SlideTandemLength(0) = CStr(_lblTdmValNum_3.Value)
        ElseIf (eventSender Is _lblTdmValNum_4) Then
            g_RegData.SlideTandemDevice(1) = CStr(_lblTdmValNum_4.Value)
        ElseIf (eventSender Is _lblTdmValNum_5) Then
            g_RegData.SlideTandemLength(1) = CStr(_lblTdmValNum_5.Value)
        ElseIf (eventSender Is _lblTdmValNum_6) Then
            g_RegData.TandemInput(2) = CStr(_lblTdmValNum_6.Value)
        ElseIf (eventSender Is _lblTdmValNum_7) Then
            g_RegData.TandemInput(3) = CStr(_lblTdmValNum_7.Value)
        ElseIf (eventSender Is _lblTdmValNum_8) Then
            g_RegData.SlideTandemDevice(2) = CStr(_lblTdmValNum_8.Value)
        ElseIf (eventSender Is _lblTdmValNum_9) Then
            g_RegData.SlideTandemLength(2) = CStr(_lblTdmValNum_9.Value)
        ElseIf (eventSender Is _lblTdmValNum_10) Then
            g_RegData.SlideTandemDevice(3) = CStr(_lblTdmValNum_10.Value)
        ElseIf (eventSender Is _lblTdmValNum_11) Then
            g_RegData.SlideTandemLength(3) = CStr(_lblTdmValNum_11.Value)

        Else
            Exit Sub
        End If

        cmdOK.Enabled = True
    End Sub

    Private Sub chkLight_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkLight.CheckStateChanged
        Dim str As String

        ' Guarded, so the Perspective flag changes only while m_Setting is True.
        If (Not g_DispCtrl.m_Setting) Then Exit Sub

        If (chkLight.CheckState = System.Windows.Forms.CheckState.Checked) Then
            str = "True"
        Else
            str = "False"
        End If
        g_RegData.Perspective = str

        cmdOK.Enabled = True

    End Sub

    Private Sub lblLightVal_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _lblLightValNum_0.ValueChanged, _lblLightValNum_1.ValueChanged
        If (Not g_DispCtrl.m_Setting) Then Exit Sub

        ' Two light direction values, matched by sender reference.
        If (eventSender Is _lblLightValNum_0) Then
            g_RegData.LightDirection(0) = CStr(_lblLightValNum_0.Value)
        ElseIf (eventSender Is _lblLightValNum_1) Then
            g_RegData.LightDirection(1) = CStr(_lblLightValNum_1.Value)
        Else
            Exit Sub
        End If

        cmdOK.Enabled = True

    End Sub

    Private Sub lblImageVal_Change() Handles lblImageValNum.ValueChanged
        If (Not g_DispCtrl.m_Setting) Then Exit Sub

        ' Width used when saving an image, stored as text.
        g_RegData.SaveImageWidth = CStr(lblImageValNum.Value)
        cmdOK.Enabled = True
    End Sub

    ''' <summary>
    ''' The element index maps directly to RemoteExt (0 to 2), and the handler runs without an
    ''' m_Setting guard.
    ''' </summary>
    Private Sub chkMExt_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkMExt.CheckStateChanged
        Dim Index As Short = chkMExt.GetIndex(eventSender)
        Dim strChk As String

        If (chkMExt(Index).CheckState = System.Windows.Forms.CheckState.Checked) Then
            strChk = "True"
        Else
            strChk = "False"
        End If

        g_RegData.RemoteExt(Index) = strChk

        cmdOK.Enabled = True

    End Sub

    Private Sub sldOpe_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles sldOpe.Change
        ' The guard is checked before GetIndex, so nothing is read from the control array while
        ' m_Setting is False.
        If (Not g_DispCtrl.m_Setting) Then Exit Sub

        Dim Index As Short = sldOpe.GetIndex(eventSender)

        ' Sliders 0 to 2 set KeySpeed and sliders 3 to 5 set MouseSpeed(Index - 3). Example:
        ' slider 4 sets MouseSpeed(1).
        If Index < 3 Then
            g_RegData.KeySpeed(Index) = CStr(sldOpe(Index).Value)
        Else
            g_RegData.MouseSpeed(Index - 3) = CStr(sldOpe(Index).Value)
        End If

        cmdOK.Enabled = True

    End Sub

    ''' <summary>
    ''' Checkboxes 0 and 2 switch a label and combo box (j = 0 or 1); checkboxes 1 and 3 switch an
    ''' IP address, port and their labels. The new state is written to RobotConnect(Index) in every
    ''' case.
    ''' </summary>
    Private Sub chkRbt_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRbt.CheckStateChanged
        Dim Index As Short = chkRbt.GetIndex(eventSender)
        Dim j As Short
        Dim count As Short
        Dim bEnable As Boolean
        Dim chk As String

        If (chkRbt(Index).CheckState = System.Windows.Forms.CheckState.Checked) Then
            bEnable = True
            chk = "True"
        Else
            bEnable = False
            chk = "False"
        End If

        ' And binds tighter than Or, so the test reads Index = 1 Or (Index = 3 And m_Pannel). The
        ' inner m_Pannel test then limits the flag to panel mode for both indices.
        If (Index = 1 Or Index = 3 And g_DispCtrl.m_Pannel) Then
            ' The old stored value must be compared before the assignment below overwrites it;
            ' only a real change sets m_bIsChangeComm.
            If g_RegData.RobotConnect(Index) <> chk Then
                If g_DispCtrl.m_Pannel Then
                    m_bIsChangeComm = True
                End If
            End If
        End If

        g_RegData.RobotConnect(Index) = chk

        Select Case Index
            Case 0, 2
                If (Index = 0) Then
                    j = 0
                Else
                    j = 1
                End If
                lblRbt(j).Enabled = bEnable
                cboRbt(j).Enabled = bEnable
            Case 1, 3
                If (Index = 1) Then
                    j = 0
                Else
                    j = 1
                End If
                ' Each address uses four txtRbtIp boxes: j = 0 uses boxes 0 to 3 and j = 1 uses
                ' boxes 4 to 7.
                For count = 0 To 3
                    txtRbtIp(count + (j * 4)).Enabled = bEnable
                Next
                txtRbtPort(j).Enabled = bEnable
                lblRbtIP(j).Enabled = bEnable
                lblRbtPort(j).Enabled = bEnable
        End Select

        cmdOK.Enabled = True

    End Sub
End Class
