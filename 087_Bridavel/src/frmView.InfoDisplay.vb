' Builds the 3D view's readouts: mark label positions, cursor and robot distance text in the
' status strip, and the active page of the info window, plus joint-normal lookup for that page.
' dispInformation is the per-call driver; the shared counter i_cnt cycles 0 to 7 so each heavy
' readout is refreshed on only one call out of eight. Cursor picking fills the shared g_mcur,
' g_mrbt, g_mmrk, g_mbase and g_mpick records, which later steps read for distances and the info
' window. getJoint is called from info page 0 and fills joint flags and normals from joint marks
' or, failing that, from detectJoint.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D
Imports System.Math


Partial Friend Class frmView
	Inherits System.Windows.Forms.Form
	
	'===================================================================================
	'   filter disp	'    2010/07/01
	'===================================================================================
	Private Sub dispInformation()
		' Static arrays keep their contents between calls, so values computed on one counter slot
		' are still there when a later slot passes them to frmInfo.
		Static disp_mode(1) As Boolean
		Static disp_mode2(3) As Boolean
		Static jntpos(2) As Vector3
		Static jntang(3) As Single
		Static distance(2) As Single
		Static torchvec(2) As Vector3
		Static tcpvec(2) As Vector3
		Static TCPpos(6) As Single
		Dim i As Short
		Dim xyzvec(2) As Vector3
		Dim Object_Renamed As CD3DFrame = Nothing
		Dim p_Objname As String = ""
		Dim objname As String = ""
        Dim torchpos As Vector3, jntnml As Vector3
		Dim basdist(2) As Single
		Dim CtrlGrp As Short
        Dim wkstr As String
        Dim p As POINTAPI
        Dim wk2 As Vector2
        Dim spaceno As Integer
        Dim disp_lno As Short
        Dim wkpos As Vector3
        Dim wkstr2 As String
        Dim wid As Single
        Dim wkPos2 As Matrix, wkPos3 As Matrix
        Dim prect As Viewport
        Dim cpoint As Point

		' No readouts are refreshed while either search flag is set.
		If g_SearchOn(0) Or g_SearchOn(1) Then Exit Sub

        ' disp_lno is the info window page to feed, or -1 when the info window is off, which skips
        ' the Select Case below.
        If g_DispCtrl.m_Info Then
            disp_lno = frmInfo.Instance.infoNo
        Else
            disp_lno = -1
		End If
        'dispInfo
        i_cnt = (i_cnt + 1) Mod 8
        ' Slot 0 sends the world directions of the XYZ axis frame's unit axes to the status
        ' window, falling back to the identity axes when that frame is absent.
        If i_cnt = 0 And g_DispCtrl.m_Status Then
            If m_XYZAxisFrame(g_CommRobot) IsNot Nothing Then
                xyzvec(0) = m_XYZAxisFrame(g_CommRobot).TransformNormal(New Vector3(1, 0, 0))
                xyzvec(1) = m_XYZAxisFrame(g_CommRobot).TransformNormal(New Vector3(0, 1, 0))
                xyzvec(2) = m_XYZAxisFrame(g_CommRobot).TransformNormal(New Vector3(0, 0, 1))
            Else
                xyzvec(0) = New Vector3(1, 0, 0)
                xyzvec(1) = New Vector3(0, 1, 0)
                xyzvec(2) = New Vector3(0, 0, 1)
            End If
            frmStatus.Instance.SetXYZAxis(xyzvec)
        End If

        ' For the selected mark, its position is taken into scene coordinates, and its local
        ' matrix is the inverse of the mark frame's matrix times the scene matrix; Matrix.Invert
        ' writes the determinant into wid, which is reused later as a length.
        If m_MrkIndex > 0 Then
            m_Scene.UpdateFrames()
            wkpos = m_MrkInfo(m_MrkIndex).rframe.TransformCoord(m_MrkInfo(m_MrkIndex).pos)
            g_InputMrkPosition = m_Scene.InverseTransformCoord(wkpos)
            g_InputMrkLocMatrix = Matrix.Invert(wid, m_MrkInfo(m_MrkIndex).rframe.GetUpdatedMatrix)
            g_InputMrkLocMatrix = Matrix.Multiply(m_Scene.GetUpdatedMatrix, g_InputMrkLocMatrix)
        End If


        prect = g_d3dDev.Viewport
        ' Any setting other than "0" zeroes the viewport origin, so projected label positions are
        ' measured from the viewport's top-left instead of including its offset.
        If g_RegData.DispLabelLocation <> "0" Then
            prect.X = 0
            prect.Y = 0
        End If

        wkPos2 = g_d3dDev.GetTransform(TransformType.View)
        wkPos3 = g_d3dDev.GetTransform(TransformType.Projection)
        ' Mark slot 0 is not visited. Every label mode is reset to 0 first, so a mark that fails
        ' any check below is not labelled.
        For i = 1 To UBound(m_MrkInfo)
            With m_MrkInfo(i)
                .txtMode = 0
                If m_bDispMarkName Then
                    If .mesh IsNot Nothing Then
                        ' InStr is 1-based, so the mark name must appear after the mesh name's
                        ' first character; the label is placed 15 pixels left and 25 up from the
                        ' projected point.
                        If InStr(1, m_MrkInfo(i).mesh.ObjectName, mc_MrkName, CompareMethod.Text) > 1 Then

                            .txtMode = 1
                            wkpos = .rframe.TransformCoord(.pos)
                            wkpos = Vector3.Project(wkpos, prect, wkPos3, wkPos2, g_identityMatrix)
                            .txtRct.Left = CInt(wkpos.X - 15)
                            .txtRct.Top = CInt(wkpos.Y - 25)
                        End If
                    End If
                End If
            End With
        Next i
        ' All readout flags are cleared before the cursor is read, so an early return below leaves
        ' every readout marked as not shown.
        g_mcur.disp = False
        g_mrbt.disp = False
        g_mmrk.disp = False
        g_mbase.disp = False
        g_mpick.disp = False
        If GetCursorPos(p) = 0 Then
            Return
        End If
        ' The cursor position is converted to this form's client coordinates for picking.
        If ScreenToClient(Me.Handle.ToInt32, p) = 0 Then
            Return
        End If
        ' While jogging, readouts use the jogged part's control group (stored 1-based, hence minus
        ' 1); otherwise the communicating robot's.
        If m_JogInfo.mode > 0 Then
            CtrlGrp = g_PartsInfo(m_JogInfo.frameNo).ctrlgrp - 1
        Else
            CtrlGrp = g_CommRobot
        End If
        ' g_mpick holds the torch TCP origin expressed in the robot base frame, scaled by 1000.
        If m_TCPFrame(CtrlGrp, g_TorchNo(CtrlGrp), 0) IsNot Nothing Then
            With g_mpick
                .disp = True
                m_Scene.UpdateFrames()
                wkpos = m_TCPFrame(CtrlGrp, g_TorchNo(CtrlGrp), 0).TransformCoord(New Vector3(0, 0, 0))
                wkpos = m_RobotBaseFrame(CtrlGrp).InverseTransformCoord(wkpos)
                .pos = Vector3.Scale(wkpos, 1000)
            End With
        End If
        ' Picking runs only when not jogging; otherwise the status strip entries are hidden.
        If m_JogInfo.mode = 0 Then
            wk2 = New Vector2(p.X, p.Y)
            i = 0
            ' i is set to 0 before the call and read afterwards: 10000 or more skips the cursor
            ' readouts, and a positive value is used as an index into m_MrkInfo.
            If pickObject(Object_Renamed, p_Objname, torchpos, jntnml, wk2, False, True, i, False) Then
                ' IndexOf is 0-based, so the turn-green tag must follow at least one character of
                ' the object name.
                If p_Objname.IndexOf(WELD_TURNGREEN_ID_NAME) > 0 Then
                    ' The job, step and log text is rebuilt only when the picked turn-green object
                    ' changes; pick_TurnGreen caches the last one, but the text is drawn on every
                    ' call.
                    If p_Objname <> pick_TurnGreen Then
                        wkstr2 = ""
                        wkstr = WELD_TURNGREEN_ID_NAME
                        spaceno = GetMeshWeldNo(p_Objname, wkstr2, wkstr)
                        p_pickJobInfo = "JOB" & m_WeldLineInfo(spaceno).TurnGreen.JobNo & " : " & _
                            "STEP" & m_WeldLineInfo(spaceno).TurnGreen.StepNo & " : " & _
                            "LogNo" & m_WeldLineInfo(spaceno).TurnGreen.LogNo
                        pick_TurnGreen = p_Objname
                    End If
                    cpoint = PointToClient(Cursor.Position)
                    cpoint.X += 15
                    ' The text is drawn 15 pixels right of the cursor, with its color read as a
                    ' hex string prefixed with "0x".
                    m_WeldTurnGreenFont.DrawText(Nothing, p_pickJobInfo, cpoint, ColorTranslator.FromHtml("0x" & CWeldSetup.Instance.TurnGreenJobNameColor))
                End If
                If i < 10000 Then
                    With g_mcur
                        .disp = True
                        ' g_mcur keeps the picked point as returned, while g_mrbt maps it through
                        ' the scene into the robot base frame; both are scaled by 1000.
                        .pos = Vector3.Scale(torchpos, 1000)
                    End With

                    With g_mrbt
                        .disp = True
                        torchpos = m_Scene.TransformCoord(torchpos)
                        torchpos = m_RobotBaseFrame(CtrlGrp).InverseTransformCoord(torchpos)
                        .pos = Vector3.Scale(torchpos, 1000)
                    End With

                    If i > 0 Then

                        With m_MarkText
                            ' A picked mark gets label mode 2 when mark names are shown and 1
                            ' otherwise, with the label at the cursor minus the viewport origin.
                            If InStr(1, m_MrkInfo(i).mesh.ObjectName, mc_MrkName, CompareMethod.Text) > 1 Then
                                If m_bDispMarkName Then
                                    m_MrkInfo(i).txtMode = 2
                                Else
                                    m_MrkInfo(i).txtMode = 1
                                End If
                                m_MrkInfo(i).txtRct.Left = CInt(wk2.X - prect.X - 15)
                                m_MrkInfo(i).txtRct.Top = CInt(wk2.Y - prect.Y - 25)

                            End If
                        End With
                    End If
                End If
            End If

            If g_mcur.disp Then
                If m_MrkIndex > 0 Then
                    With g_mmrk
                        .disp = True
                        ' g_mmrk is the vector from the selected mark to the cursor in robot base
                        ' coordinates, l its length, lxy its length in the X-Z plane, and angle
                        ' the elevation of Y above that plane in degrees. Example: pos (300, 500,
                        ' 400) gives lxy 500, l about 707 and angle 45.
                        wkpos = m_Scene.TransformCoord(g_InputMrkPosition)
                        wkpos = m_RobotBaseFrame(CtrlGrp).InverseTransformCoord(wkpos)
                        wkpos = Vector3.Scale(wkpos, 1000)
                        wkpos = Vector3.Subtract(g_mrbt.pos, wkpos)
                        .pos = wkpos
                        .l = Vector3.Length(wkpos)
                        .lxy = Vector2.Length(New Vector2(.pos.X, .pos.Z))
                        .angle = Atn2(.pos.Y, .lxy) * 180 / 3.1415926535897
                        ' Status texts print the components as X, Z, Y, and each entry's text is
                        ' rewritten only on its own counter slot (1, 2 or 3); hiding happens on
                        ' any call.
                        If i_cnt = 1 Then
                            ' The status strip is only touched while no context menu is attached
                            ' to the form.
                            If Me.ContextMenuStrip Is Nothing Then
                                stbInfo.Items(0).Visible = True
                                stbInfo.Items(0).Text = "Mark<->Cursor ( " & .pos.X.ToString("0") & ", " & .pos.Z.ToString("0") & ", " & .pos.Y.ToString("0") & " )  L " & .l.ToString("0")
                            End If
                        End If
                    End With
                Else
                    If Me.ContextMenuStrip Is Nothing Then stbInfo.Items(0).Visible = False
                End If
                If g_mpick.disp Then
                    With g_mbase
                        .disp = True
                        ' g_mbase is the vector from the TCP position to the cursor point in robot
                        ' base coordinates, with the same length and angle rules as the mark
                        ' readout.
                        wkpos = Vector3.Subtract(g_mrbt.pos, g_mpick.pos)
                        .pos = wkpos
                        .l = Vector3.Length(wkpos)
                        .lxy = Vector2.Length(New Vector2(.pos.X, .pos.Z))
                        .angle = Atn2(.pos.Y, .lxy) * 180 / 3.1415926535897
                        If i_cnt = 2 Then
                            If Me.ContextMenuStrip Is Nothing Then
                                stbInfo.Items(1).Visible = True
                                stbInfo.Items(1).Text = "Robot<->Cursor ( " & .pos.X.ToString("0") & ", " & .pos.Z.ToString("0") & ", " & .pos.Y.ToString("0") & " )  L " & .l.ToString("0")
                            End If
                        End If
                    End With
                Else
                    If Me.ContextMenuStrip Is Nothing Then stbInfo.Items(1).Visible = False
                End If
            Else
                If Me.ContextMenuStrip Is Nothing Then
                    stbInfo.Items(0).Visible = False
                    stbInfo.Items(1).Visible = False
                End If
            End If
        Else
            If Me.ContextMenuStrip Is Nothing Then
                stbInfo.Items(0).Visible = False
                stbInfo.Items(1).Visible = False
            End If
        End If
		
		' Distances from the memorized position: the robot part uses the TCP readout, and the base
		' part subtracts memorized base values from robot position entries 6 to 8.
		If g_mpick.disp And m_MemPos(CtrlGrp).enable Then 
            wkpos = Vector3.Subtract(g_mpick.pos, m_MemPos(CtrlGrp).rbtpos)
            wid = Vector3.Length(wkpos)
            For i = 0 To 2
                basdist(i) = g_RobotPosition(CtrlGrp, i + 6) - m_MemPos(CtrlGrp).baspos(i)
            Next i

            If i_cnt = 3 Then
                If Me.ContextMenuStrip Is Nothing Then
                    stbInfo.Items(2).Visible = True
                    stbInfo.Items(2).Text = "Robot ( " & wkpos.X.ToString("0") & ", " & wkpos.Z.ToString("0") & ", " & wkpos.Y.ToString("0") & " ) " & "L " & wid.ToString("0") & _
                                            "  Base ( " & basdist(0).ToString("0") & ", " & basdist(1).ToString("0") & ", " & basdist(2).ToString("0") & " )"
                End If
            End If
        Else
            If Me.ContextMenuStrip Is Nothing Then stbInfo.Items(2).Visible = False
        End If

		If disp_lno >= 0 Then
			' The info window's menu check is refreshed on every call while it is shown, not only
			' on the counter slots.
			frmInfo.Instance.SetMenuCheck()
		End If
		Select Case disp_lno
			Case 0, 2
				If disp_lno = 0 Then
					' Page 0 also fills joint flags and normals and torch values; the static
					' arrays carry them to slots 4 and 5.
					getJoint(disp_mode2, disp_mode, jntpos, objname)
					getJointAngle(disp_mode2, jntpos, jntang, tcpposvec, distance, torchvec)
					
					If g_RobotKinematic(g_CommRobot, 1) IsNot Nothing Then
						With g_RobotKinematic(g_CommRobot, 1)
						' The six current joint angles go into the kinematic model; after Cptob
						' its n, o and a vectors are stored with Y and Z swapped to match the
						' view's axis order.
						For i = 0 To 5
							.angle(i) = g_RobotPosition(g_CommRobot, i)
						Next i
						.Cptob()
						
						tcpvec(0) = New Vector3(.fnx, .fnz, .fny)
						tcpvec(1) = New Vector3(.fox, .foz, .foy)
						tcpvec(2) = New Vector3(.fax, .faz, .fay)
						End With
					End If
					If i_cnt = 4 Then frmInfo.Instance.DispJoint(disp_mode, disp_mode2, jntang, jntpos)
					If i_cnt = 5 Then frmInfo.Instance.DispTorch(tcpposvec, distance, torchvec, tcpvec)
				End If

                ' Pages 0 and 2 take the TCP position scaled by 1000, the a, b, c values, and in
                ' entry 6 the length of (wx, wy). isRobot tells the info window whether a
                ' kinematic model exists.
                If g_RobotKinematic(g_CommRobot, 1) IsNot Nothing Then
                    With g_RobotKinematic(g_CommRobot, 1)
                        For i = 0 To 5
                            .angle(i) = g_RobotPosition(g_CommRobot, i)
                        Next i
                        .Cptob()
                        TCPpos(0) = .X * 1000
                        TCPpos(1) = .Y * 1000
                        TCPpos(2) = .z * 1000
                        TCPpos(3) = .a
                        TCPpos(4) = .b
                        TCPpos(5) = .c
                        TCPpos(6) = Sqrt(.wx ^ 2 + .wy ^ 2)
                        isRobot = True
                    End With
                Else
                    isRobot = False
                End If
                If i_cnt = 6 Then frmInfo.Instance.DispPosition(disp_lno, isRobot, TCPpos, m_FrameRate)
                If i_cnt = 7 Then frmInfo.Instance.DIspSingularity(isRobot, TCPpos)
            ' The mouse page spreads its four readouts over slots 4 to 7, so each is refreshed
            ' once per eight calls.
            Case 1
                If i_cnt = 4 Then
                    With g_mbase
                        frmInfo.Instance.DispMouse1(1, .disp, .pos.X, .pos.Z, .pos.Y, .l, .lxy, .angle)
                    End With
                End If
                If i_cnt = 5 Then
                    With g_mmrk
                        frmInfo.Instance.DispMouse1(2, .disp, .pos.X, .pos.Z, .pos.Y, .l, .lxy, .angle)
                    End With
                End If
                If i_cnt = 6 Then
                    With g_mcur
                        frmInfo.Instance.DispMouse2(1, .disp, .pos.X, .pos.Z, .pos.Y)
                    End With
                End If

                If i_cnt = 7 Then
                    With g_mrbt
                        frmInfo.Instance.DispMouse2(2, .disp, .pos.X, .pos.Z, .pos.Y)
                    End With
                End If
            ' Pages 3 and 4 refresh only on slot 4.
            Case 3
                If i_cnt = 4 Then
                    frmInfo.Instance.DispAxis(m_FrameRate)
                End If
            Case 4
                If i_cnt = 4 Then
                    frmInfo.Instance.DispDevice()
                End If
        End Select

    End Sub
	'=================================================================================
	' Joint check 
	'
	'=================================================================================
	Private Sub getJoint(ByRef p_Joint() As Boolean, ByRef p_JointMrk() As Boolean, ByRef p_JointNormal() As Vector3, ByRef objname As String)
		' Joint slots 0 and 1 come from joint marks when present, otherwise from detection; slots
		' 2 and 3 are always left false here.
		Dim i As Short
		Dim pnormal(2) As Vector3
        Dim pvector(1) As Vector3
        Dim wkname As String = ""
		
		
		For i = 0 To 3
			p_Joint(i) = False
		Next i
		For i = 0 To 1
			' A mark's normal is its frame's local Z axis in world space. p_JointMrk records which
			' slots came from real marks, so detected joints can be told apart.
			If m_JntMrkInfo(i).myframe Is Nothing Then
				p_JointMrk(i) = False
			Else
				p_JointMrk(i) = True
				p_Joint(i) = True
				pnormal(i) = New Vector3(0, 0, 1)
				pnormal(i) = Vector3.TransformNormal(pnormal(i), m_JntMrkInfo(i).myframe.GetUpdatedMatrix)
				p_JointNormal(i) = pnormal(i)
			End If
		Next i
		
		' The second mark counts only when the first is present.
		If p_Joint(0) = False Then
			p_Joint(1) = False
		End If
		
		If p_Joint(0) Then
			If p_Joint(1) Then
				' With both marks, normal 2 is their normalized cross product; otherwise entry 2
				' keeps its previous value, because the caller passes a static array.
				p_JointNormal(2) = Vector3.Cross(p_JointNormal(0), p_JointNormal(1))
				p_JointNormal(2) = Vector3.Normalize(p_JointNormal(2))
			End If
            objname = m_JntMrkInfo(0).myframe.ObjectName
            ' Mark on Base Metal
        ElseIf g_RegData.JointDetect = "True" Then
            If m_TCPFrameNo(g_CommRobot, g_TorchNo(g_CommRobot)) >= 0 Then
                pvector(0) = m_TCPFrame(g_CommRobot, g_TorchNo(g_CommRobot), 0).TransformNormal(New Vector3(0, 0, 1))
                pvector(1) = m_TCPProjFrame(g_CommRobot, g_TorchNo(g_CommRobot)).TransformNormal(New Vector3(0, 0, 1))
                ' The first pass uses the torch Z axis and the projection frame's Z axis. The
                ' second reuses the torch axis with normal 2 from the first pass, and both must
                ' succeed before the flags, normals and name are written back.
                If detectJoint(wkname, pvector(0), pvector(1), pnormal(0), pnormal(1), pnormal(2)) Then
                    If detectJoint(wkname, pvector(0), pnormal(2), pnormal(0), pnormal(1), pnormal(2)) Then
                        For i = 0 To 1
                            p_Joint(i) = True
                        Next i
                        For i = 0 To 2
                            p_JointNormal(i) = pnormal(i)
                        Next i
                        objname = wkname
                    End If
                End If
            End If
        End If
	End Sub
End Class
