' Sets up and tears down the 3D view window. On load it fills the menu texts from numbered string
' resources, creates the Direct3D device, scene and fonts, shows the form and acquires DirectInput
' keyboard and mouse devices. Closing stops remote communication and clears model and scene data
' through ClearData, then either hides the form and cancels the close or, when m_bEnd is set,
' releases DirectInput, Direct3D and the timer resolution. Resizing frees device-dependent
' objects, resizes the device and rebuilds them through RestoreDeviceObjects, in that order.
' m_DispStatus gates activation and resize work, which run only while it equals 2.
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D
Imports Microsoft.DirectX.DirectInput
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Class frmView
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' The Direct3D font and m_MarkText both need g_d3dDev, so they are created only after
	''' D3DUtil_Init succeeds. initDI runs after Me.Show().
	''' </summary>
	Private Sub frmView_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim i As Integer, ret As Integer
		Dim hIme As Integer
		Dim bRet As Boolean

		m_IsNewView = True
		m_MemPos(0).Initialize()
		m_MemPos(1).Initialize()

		'IMEをオフにする(LOADタイミングによってはIMEのON状態が取得できないため）
		hIme = ImmGetContext(Handle.ToInt32)
		' A zero context handle means the window has no input context, so nothing is changed or
		' released.
		If hIme Then
			ret = ImmSetOpenStatus(hIme, 0)
			ret = ImmReleaseContext(Handle.ToInt32, hIme)
		End If

		mnFile.Text = My.Resources.str400
		With CType(_MainMenu.Items(0), ToolStripMenuItem)
			' Resource names are built by offset: item i reads "str" & (401 + i), so items 0 to 5
			' get str401 to str406. Each loop count must not exceed the menu's item count, or the
			' indexer throws.
			For i = 0 To 5
				.DropDownItems(i).Text = _
					My.Resources.ResourceManager.GetString("str" & (401 + i))
			Next i
		End With

		mnDisp.Text = My.Resources.str410
		With CType(_MainMenu.Items(1), ToolStripMenuItem)
			' The 17 Display items read str411 to str427.
			For i = 0 To 16
				.DropDownItems(i).Text = _
					My.Resources.ResourceManager.GetString("str" & (411 + i))
			Next i
		End With

		mnLayer.Text = My.Resources.str430
		With CType(_MainMenu.Items(2), ToolStripMenuItem)
			For i = 0 To 5
				.DropDownItems(i).Text = _
					My.Resources.ResourceManager.GetString("str" & (431 + i))
			Next i
		End With

		With _PopupMenu
			' The 20 top-level popup items read str500 to str519. The loops below set the texts of
			' their submenu entries.
			For i = 0 To 19
				.Items(i).Text = _
					My.Resources.ResourceManager.GetString("str" & (500 + i))
			Next i

			With CType(.Items(14), ToolStripMenuItem)
				' Item 14's submenu reads str540 to str549.
				For i = 0 To 9
					.DropDownItems(i).Text = _
						My.Resources.ResourceManager.GetString("str" & (540 + i))
				Next i
			End With
			' The submenu of the item at index VK_CONTROL reads str530 and str531.
			With CType(.Items(VK_CONTROL), ToolStripMenuItem)
				For i = 0 To 1
					.DropDownItems(i).Text = _
						My.Resources.ResourceManager.GetString("str" & (530 + i))
				Next i
			End With
			' Item 19's submenu reads str550 to str552.
			With CType(.Items(19), ToolStripMenuItem)
				For i = 0 To 2
					.DropDownItems(i).Text = _
						My.Resources.ResourceManager.GetString("str" & (550 + i))
				Next i
			End With
		End With

		' In collision-check mode the File menu is hidden, and so are display items 3, 5, 6, 7 and
		' 9 to 14. Items 0, 1, 2, 4 and 8 keep their visibility.
		If g_CheckCollision Then
			mnFile.Visible = False
			For i = 0 To 14
				Select Case i
					Case 0, 1, 2, 4, 8 : 'スタートバー,スカラーバー,読点バー,重量バー,通信ステータス
					Case Else
						mnSubDisp(i).Visible = False
				End Select
			Next
		End If

		' Item 6 is then enabled and shown in every mode, undoing the hide above.
		_mnSubDisp_6.Enabled = True
		mnSubDisp(6).Visible = True
		KeyPreview = True

		' With m_DispStatus at 0, Activated and ResizeEnd do nothing until it is set to 2.
		m_DispStatus = 0
		bRet = D3DUtil_Init(pctView, Microsoft.DirectX.Direct3D.DeviceType.Hardware)
		' End stops the application at once, so FormClosing and its cleanup do not run.
		If Not bRet Then
			End
		End If

		Call D3DUtil_SetupDefaultScene()

		Dim fd As New FontDescription
		fd.Height = TURNGREEN_FONT_HEIGHT
		fd.FaceName = TURNGREEN_FONT_NAME
		fd.Weight = FontWeight.Bold
		fd.Quality = FontQuality.ClearType
		m_WeldTurnGreenFont = New Microsoft.DirectX.Direct3D.Font(g_d3dDev, fd)

		pctView.Visible = False
		pctView.BorderStyle = BorderStyle.None
		m_bDispJobPos = True		'ジョブプログラム番号＆ステップ番号を表示する
		m_bDispMark = True

		' Layers 0 to 5 are restored from the saved registry settings.
		For i = 0 To 5
			m_Layer(i) = g_RegData.LayerIndex(i)
		Next i

		g_bCheckTool = True
		Me.Show()
		Call initDI()

		Me.m_MarkText.vbFont = Me.Font 'システムのフォントをメッシュ文字で使用する

		' Requests 1 ms timer resolution. The matching timeEndPeriod(1) runs only when FormClosing
		' sees m_bEnd, so hiding the form keeps the raised resolution.
		timeBeginPeriod(1)
	End Sub

	''' <summary>
	''' The state reads are only a probe and their results are unused. If a read throws, the device
	''' is re-acquired, and a failed re-acquire is swallowed so activation never raises.
	''' </summary>
	Private Sub frmView_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
		If m_DispStatus = 2 Then		'entering in ViewMain status ?
			Call refreshMenu()
			Try
				Dim keys As KeyboardState = m_diDevKeyboard.GetCurrentKeyboardState()
			Catch ex As Exception
				Try
					m_diDevKeyboard.Acquire()
				Catch ex1 As Exception

				End Try

				Err.Clear()
			End Try

			Try
				Dim mouse As MouseState = m_diDevMouse.CurrentMouseState
			Catch ex As Exception
				Try
					m_diDevMouse.Acquire()
				Catch ex1 As Exception

				End Try

				Err.Clear()
			End Try
		End If
	End Sub

	Private Sub frmView_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Dim i As Short
		Dim str As String
		Dim bCheck As Boolean

		' The close is refused outright while a job is being edited or an M2 trajectory is active.
		If m_bJobEdit Then
			e.Cancel = True
			Exit Sub
		End If
		If g_DispCtrl.m_Traject_M2 Then 'from M2 command
			e.Cancel = True
			Exit Sub
		End If

		If g_DispCtrl.m_AutoJobList Then
			Call frmAutoJobList.Instance.Close()
			' Closing the auto job list can be interrupted. If the flag is still set afterwards,
			' the view's close is cancelled too.
			If g_DispCtrl.m_AutoJobList Then '中断したか確認
				e.Cancel = True
				Exit Sub
			End If
		End If

		If g_DispCtrl.m_View Then
			bCheck = False
			saveMark(bCheck)
		End If

		' Each of the two remote channels is marked bDisconnect before its connect timer stops and
		' its connection closes.
		For i = 0 To 1
			g_CommRemote(i).bDisconnect = True
			timConnect(i).Enabled = False
			g_CommRemote(i).CloseComm()
		Next i

		Call ResetWinsockErr()
		Call ResetWinsockWeldErr()
		Call ClearData()

		' Window settings are saved only while the form is visible. refreshMenu first brings the
		' check marks up to date, then entries 0 to 8, except 6, are stored as "True" or "False".
		If Me.Visible Then
			Call refreshMenu()

			For i = 0 To 8
				If i <> 6 Then
					If mnSubDisp(i).Checked Then
						str = "True"
					Else
						str = "False"
					End If
					g_RegData.PreDispWindow(i) = str
				End If
			Next i
			g_RegData.PreViewCrossPos(0) = CStr(m_ViewCrossPos.X)
			g_RegData.PreViewCrossPos(1) = CStr(m_ViewCrossPos.Y)
		End If

		Call frmAlign.Instance.Close()
		Call frmAlign2.Instance.Close()
		Call frmAlignPos.Instance.Close()
		Call frmCapture.Instance.Close()
		Call frmInfo.Instance.Close()
		Call frmPannel.Instance.Close()
		Call frmRecorder.Instance.Close()
		Call frmSetting.Instance.Close()
		Call frmSimplify.Instance.Close()
		Call frmStatus.Instance.Close()
		Call frmToolPara.Instance.Close()
		Call frmFitting.Instance.Close()
		Call frmSearchCorrect.Instance.Close()
		Call frmSelPoint.Instance.Close()

		' Status 0 makes Activated and ResizeEnd return early, and m_bRender False stops
		' rendering.
		m_DispStatus = 0
		m_bRender = False

		bCheck = False
		StartStopComm(bCheck)
		Call g_KOMMICSPosition.close()

		Call ResetWinsockErr()
		Call ResetWinsockWeldErr()

		' Only the keyboard is tested for Nothing. initDI creates the mouse immediately after it,
		' so both exist together.
		If Not (m_diDevKeyboard Is Nothing) Then
			Try
				m_diDevKeyboard.Unacquire()
				m_diDevMouse.Unacquire()
			Catch su As Exception

				Err.Clear()
			End Try
		End If

		' Without m_bEnd the close is cancelled and the form hidden. DirectInput and Direct3D stay
		' alive, but ClearData has already emptied the scene.
		If m_bEnd Then
			If Not (m_diDevKeyboard Is Nothing) Then
				Try
					m_diDevKeyboard.Dispose()
					m_diDevMouse.Dispose()
					m_diDevKeyboard = Nothing
					m_diDevMouse = Nothing
				Catch su As Exception

					Err.Clear()
				End Try
			End If

			Call D3DUtil_Destory()

			timeEndPeriod(1)
		Else
			g_bCheckTool = True
			g_DispCtrl.m_View = False
			Me.Hide()
			e.Cancel = True
		End If
	End Sub
	''' <summary>
	''' Resets job and robot globals to defaults and destroys the scene frames and vertex buffers
	''' held here. Arrays are shrunk to one element. Any exception is shown in a message box tagged
	''' with the method name, not rethrown.
	''' </summary>
	Private Sub ClearData()
		Dim i, ii, iii As Integer
		Try
			'プログラムNo、ステップ、補正量
			For i = 0 To 1
				' Each of the two entries gets job number 9999 and step 1.
				g_JobNo(i) = 9999
				g_StepNo(i) = 1
			Next i
			ReDim g_PartsInfo(0)

			For i = 0 To 1
				'位置
				For ii = 0 To 8
					g_RobotAttribute(i, ii).existAxis = False
					g_RobotAttribute(i, ii).limitCheck = False
				Next ii
				For ii = 0 To 5
					g_PositionerAttribute(i, ii).existAxis = False
					g_PositionerAttribute(i, ii).limitCheck = False
				Next ii
			Next i
			For i = 0 To 14
				g_DeviceAttribute(i).existAxis = False
				g_DeviceAttribute(i).limitCheck = False
			Next i
			'運動学データ
			For i = 0 To 1
				For ii = 0 To 1
					g_RobotKinematic(i, ii) = Nothing
					For iii = 0 To 1
						g_TorchInfo(i, ii, iii).attach = False	'タッチセンサやトーチ
					Next iii
				Next ii
			Next i
			For i = 0 To 1
				g_TorchNo(i) = 0
				For ii = 0 To 1
					For iii = 0 To 1
						g_TorchInfo(i, ii, iii).attach = False	'タッチセンサやトーチ
					Next iii
				Next ii
			Next i
			For i = 0 To 1
				g_LaserSensorInfo(i).attach = False	'レーザーセンサ
			Next i
			' Sets a min corner greater than the max corner, so the box is inverted.
			m_Bound(2).minBox = New Vector3(1, 1, 1)
			m_Bound(2).maxBox = New Vector3(-1, -1, -1)
			m_TorchProject = True
			m_CRuler = False
			m_WorkTransparency = False

			m_MrkIndex = 0
			For i = 0 To 1
				For ii = 0 To 1
					' Frame numbers are reset to -1, as is the single remaining collision entry
					' below.
					m_SensFrameNo(i, ii) = -1
					m_TCPFrameNo(i, ii) = -1
				Next ii
			Next i

			ReDim m_Collision(0)	 '衝突位置
			m_Collision(0).frameNo = -1
			m_CollisionCount = 0

			For i = 0 To 1
				For ii = 0 To 14
					g_BitData(i, ii) = 0
				Next ii
			Next i
			ReDim m_WeldLineInfo(0)

			' Each object is destroyed if present and then its reference cleared, so a second
			' ClearData finds only Nothing.
			If Not (m_Scene Is Nothing) Then
				m_Scene.Destroy()
			End If
			m_Scene = Nothing
			For i = 0 To 1
				If Not (m_LaserSensorFrame(i) Is Nothing) Then
					m_LaserSensorFrame(i).Destroy()
				End If
				For ii = 0 To 1
					If Not (m_TCPProjFrame(i, ii) Is Nothing) Then
						m_TCPProjFrame(i, ii).Destroy()
					End If
					m_TCPProjFrame(i, ii) = Nothing
					For iii = 0 To 2
						If Not (m_TCPFrame(i, ii, iii) Is Nothing) Then
							m_TCPFrame(i, ii, iii).Destroy()
						End If
						If Not (m_SensFrame(i, ii, iii) Is Nothing) Then
							m_SensFrame(i, ii, iii).Destroy()
						End If
						m_TCPFrame(i, ii, iii) = Nothing
						m_SensFrame(i, ii, iii) = Nothing
					Next iii
				Next ii
			Next i
			For i = 0 To 1
				If Not (m_RobotBaseFrame(i) Is Nothing) Then
					m_RobotBaseFrame(i).Destroy()
				End If
				If Not (m_XYZAxisFrame(i) Is Nothing) Then
					m_XYZAxisFrame(i).Destroy()
				End If
				m_RobotBaseFrame(i) = Nothing
				m_XYZAxisFrame(i) = Nothing
			Next i
			For i = 0 To 1
				For ii = 0 To TURNGREEN_FONT_HEIGHT
					If Not (m_CableFrame(i, ii) Is Nothing) Then
						m_CableFrame(i, ii).Destroy()
					End If
					m_CableFrame(i, ii) = Nothing
				Next ii
			Next i
			For i = 0 To 1
				If Not (m_JntMrkInfo(i).myframe Is Nothing) Then
					m_JntMrkInfo(i).myframe.Destroy()
					m_JntMrkInfo(i).myframe = Nothing
				End If
				If Not (m_JntMrkInfo(i).mesh Is Nothing) Then
					m_JntMrkInfo(i).mesh.Destroy()
					m_JntMrkInfo(i).mesh = Nothing
				End If
			Next i

			If m_DispStatus = 2 Then
				For i = 0 To UBound(m_MyFrame)
					If Not (m_MyFrame(i) Is Nothing) Then
						m_MyFrame(i).Destroy()
					End If
				Next i
				For i = 0 To UBound(m_CLineFrame)
					If Not (m_CLineFrame(i) Is Nothing) Then
						m_CLineFrame(i).Destroy()
					End If
				Next i
			End If
			' After their frames are destroyed, m_MyFrame and m_CLineFrame are ReDim'd to one
			' empty element, so later loops see UBound 0.
			If Not m_MyFrame Is Nothing Then
				For i = 0 To UBound(m_MyFrame)
					If Not (m_MyFrame(i) Is Nothing) Then
						m_MyFrame(i).Destroy()
					End If
				Next i
			End If
			ReDim m_MyFrame(0)
			ReDim m_MrkInfo(0)
			ReDim m_JobPosInfo(0)
			If Not m_CLineFrame Is Nothing Then
				For i = 0 To UBound(m_CLineFrame)
					If Not (m_CLineFrame(i) Is Nothing) Then
						m_CLineFrame(i).Destroy()
					End If
				Next i
			End If
			ReDim m_CLineFrame(0)
			ReDim m_MeshVertex(0)
			ReDim m_MeshIndex(0)

			' These are the same buffers deleteDeviceobjects frees, apart from the mark-text font.
			If Not (m_GridVertexBuffer Is Nothing) Then m_GridVertexBuffer.Dispose()
			m_GridVertexBuffer = Nothing
			If Not (m_ZeroVertexBuffer Is Nothing) Then m_ZeroVertexBuffer.Dispose()
			m_ZeroVertexBuffer = Nothing
			For i = 0 To 2
				If Not (m_AxisVertexBuffer(i) Is Nothing) Then m_AxisVertexBuffer(i).Dispose()
				m_AxisVertexBuffer(i) = Nothing
			Next i
			If Not (m_CRulerVertexBuffer Is Nothing) Then m_CRulerVertexBuffer.Dispose()
			m_CRulerVertexBuffer = Nothing

			' Each teach mark's line buffer and frames are released, but the m_TeachMrkInfo array
			' itself is kept.
			If Not (m_TeachMrkFrm.m_TeachMrkInfo Is Nothing) Then
				For i = 0 To UBound(m_TeachMrkFrm.m_TeachMrkInfo)
					If Not (m_TeachMrkFrm.m_TeachMrkInfo(i).m_MarkLineVertexBuffer Is Nothing) Then
						m_TeachMrkFrm.m_TeachMrkInfo(i).m_MarkLineVertexBuffer.Dispose()
					End If
					If Not (m_TeachMrkFrm.m_TeachMrkInfo(i).m_MarkFrame Is Nothing) Then
						For ii = 0 To UBound(m_TeachMrkFrm.m_TeachMrkInfo(i).m_MarkFrame)
							If Not (m_TeachMrkFrm.m_TeachMrkInfo(i).m_MarkFrame(ii) Is Nothing) Then
								m_TeachMrkFrm.m_TeachMrkInfo(i).m_MarkFrame(ii).Destroy()
							End If
						Next ii
					End If
				Next i
			End If
			' The clsJobs2 singleton's own data is cleared last.
			m_clsJob2 = clsJobs2.Instance
			Call m_clsJob2.ClearData()

		Catch ex As Exception
			MsgBox(ex.Message + "frmView.ClearData")
		End Try

	End Sub

	Private Sub frmView_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
		' Forwards every resize to ResizeEnd, so maximize and restore also rebuild the view.
		Call frmView_ResizeEnd(Me, New System.EventArgs())
	End Sub

	Private Sub frmView_ResizeEnd(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.ResizeEnd
		Dim iState As Short

		If m_DispStatus <> 2 Then		'entering in ViewMain status ?
			Exit Sub
		End If
		' Setting WindowState below raises Resize again. This flag makes that nested call return
		' once and clears itself.
		If isPreventReentry Then
			isPreventReentry = False
			Exit Sub
		End If

		' The And operators do not short-circuit, so frmCapture.Instance.Rec is read even when the
		' form is not minimized.
		If Me.WindowState = FormWindowState.Minimized And _
		   g_DispCtrl.m_Capture _
		   And frmCapture.Instance.Rec Then
			'ビデオキャプチャー動作中で、ウィンドウ状態が最小化なら
			'ウィンドウ状態：標準に変更
			isPreventReentry = True
			Me.WindowState = FormWindowState.Normal
		Else
			' A repeated event while the form stays maximized is ignored.
			If (m_WinState = Me.WindowState) And (Me.WindowState = FormWindowState.Maximized) Then
				Exit Sub
			End If
			m_WinState = Me.WindowState
			' Tool windows follow minimize and restore but never maximize. A maximized view gives
			' them Normal, and a minimized view minimizes them.
			If Me.WindowState = FormWindowState.Maximized Then
				iState = FormWindowState.Normal
			Else
				iState = Me.WindowState
			End If
			If g_DispCtrl.m_Info Then
				frmInfo.Instance.WindowState = iState
			End If
			If g_DispCtrl.m_Capture Then
				frmCapture.Instance.WindowState = iState
			End If
			If g_DispCtrl.m_Recorder Then
				If Not g_DispCtrl.m_LanmevelPos Then
					frmRecorder.Instance.WindowState = iState
				End If
			End If
			If g_DispCtrl.m_Recorder2 Then
				frmRecorder2.Instance.WindowState = iState
			End If
			If g_DispCtrl.m_Status Then
				frmStatus.Instance.WindowState = iState
			End If
			If g_DispCtrl.m_Pannel Then
				frmPannel.Instance.WindowState = iState
			End If
			If g_DispCtrl.m_SearchCorrect Then
				frmSearchCorrect.Instance.WindowState = iState
			End If
			' While minimized, rendering and communication stop.
			If Me.WindowState = FormWindowState.Minimized Then
				m_bRender = False
				Call StartStopComm(False)

				'ティーチング点を出来上がったLODライン上にセットし直す
				'ただし、 テレタッチングがある場合、ボタン押された時点から、ボタン放された時点まで
				TeachPointRenewFlg = True
			Else
				If g_DispCtrl.m_Status Then
					Call frmStatus.Instance.SetLocation(VB6.PixelsToTwipsX(Me.Left), VB6.PixelsToTwipsX(Me.Width), VB6.PixelsToTwipsY(Me.Top), VB6.PixelsToTwipsY(Me.Height))
				End If

				' On restore, communication restarts. If rendering was off, timStart is armed with
				' a 1 ms interval to resume it.
				Call StartStopComm(True)

				If Not (m_bRender) Then
					m_bRender = True
					timStart.Enabled = True
					timStart.Interval = 1
				End If

				' Device-dependent objects must be freed before D3DUtil_ResizeWindowed and
				' recreated after it. On OutOfMemoryException the error is logged and this form
				' and frmControl are closed.
				Try
					Call deleteDeviceobjects()
					Call DeleteTeachPosition(-1)
					Call D3DUtil_ResizeWindowed(Me.Handle.ToInt32)
					Call RestoreDeviceObjects()
					If g_DispCtrl.m_AutoJobWindow Then
						Call frmAutoJobWindow.Instance.RenewMarkTeachPosition(0)
					End If
				Catch eOutOfM As OutOfMemoryException
					g_ExpLog.WriteExpLog(eOutOfM)
					Call Me.Close()
					Call frmControl.Instance.Close()
				End Try

				'位置合せモード
				If g_DispCtrl.m_LanmevelPos Then
					Call frmSelPoint.Instance.ResetMarkPos()
				End If

				Call setMultiView()
				m_bResize = True
			End If
		End If
	End Sub
	Private Sub frmView_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
		' A resize rebuild can be deferred to the next paint by setting m_bResizeEvent. The flag
		' is cleared first so the rebuild runs once.
		If m_bResizeEvent Then
			m_bResizeEvent = False
			Call frmView_ResizeEnd(Me, New System.EventArgs())
		End If
	End Sub

	''' <summary>
	''' Rebuilds the grid, ruler, teach point and mark font against the current g_d3dDev. Any
	''' existing font is disposed first.
	''' </summary>
	Public Sub RestoreDeviceObjects()
		Call createGrid()
		Call createCRuler()
		Call createTeachPoint()
		If Not (m_MarkText.dxFont Is Nothing) Then
			m_MarkText.dxFont.Dispose()
		End If
		m_MarkText.dxFont = New Microsoft.DirectX.Direct3D.Font(g_d3dDev, Me.Font)
		g_d3dDev.SetRenderState(RenderStates.Ambient, &HFF606060)
	End Sub

	''' <summary>
	''' Releases the buffers and font that RestoreDeviceObjects recreates. Errors are rethrown, so
	''' ResizeEnd's handler sees them.
	''' </summary>
	Public Sub deleteDeviceobjects()
		Dim i As Short
		Try
			If Not (m_GridVertexBuffer Is Nothing) Then m_GridVertexBuffer.Dispose()
			m_GridVertexBuffer = Nothing
			If Not (m_ZeroVertexBuffer Is Nothing) Then m_ZeroVertexBuffer.Dispose()
			m_ZeroVertexBuffer = Nothing
			For i = 0 To 2
				If Not m_AxisVertexBuffer(i) Is Nothing Then
					m_AxisVertexBuffer(i).Dispose()
				End If
				m_AxisVertexBuffer(i) = Nothing
			Next i
			If Not (m_CRulerVertexBuffer Is Nothing) Then m_CRulerVertexBuffer.Dispose()
			m_CRulerVertexBuffer = Nothing

			If Not (m_MarkText.dxFont Is Nothing) Then
				m_MarkText.dxFont.Dispose()
			End If
			m_MarkText.dxFont = Nothing
		Catch ex As Exception
			Throw (ex)
		End Try
	End Sub
	''' <summary>
	''' NonExclusive with Foreground lets other programs use the devices too, and input is read only
	''' while this form has focus. A failed first acquire is swallowed, and Activated retries it.
	''' </summary>
	Private Sub initDI()
		m_diDevKeyboard = New Microsoft.DirectX.DirectInput.Device(SystemGuid.Keyboard)
		Call m_diDevKeyboard.SetCooperativeLevel(CType(Me, Control), CooperativeLevelFlags.NonExclusive Or CooperativeLevelFlags.Foreground)
		m_diDevMouse = New Microsoft.DirectX.DirectInput.Device(SystemGuid.Mouse)
		Call m_diDevMouse.SetCooperativeLevel(CType(Me, Control), CooperativeLevelFlags.NonExclusive Or CooperativeLevelFlags.Foreground)

		Try
			Call m_diDevKeyboard.Acquire()
		Catch su As Exception

			Err.Clear()
		End Try

		Try
			Call m_diDevMouse.Acquire()
		Catch su As Exception

			Err.Clear()
		End Try

	End Sub
	''' <summary>
	''' Zeroes both robots' nine axis positions, then sets axis 4 of each to 90. Device positions
	''' are parsed from the saved registry strings with CSng.
	''' </summary>
	Private Sub initData()
		Dim i, ii As Short
		For i = 0 To 1
			For ii = 0 To 8
				g_RobotPosition(i, ii) = 0
			Next ii
			g_RobotPosition(i, 4) = 90
			For ii = 0 To 5
				g_PositionerPosition(i, ii) = 0

			Next ii
		Next i
		For i = 0 To 14
			g_DevicePosition(i) = CSng(g_RegData.DevicePosition(i))
		Next i
		For i = 0 To 1
			Call g_CommRemote(i).RefreshPosition()
		Next i

		' Sets Gouraud shading, solid fill and antialiased lines on the device.
		g_d3dDev.SetRenderState(RenderStates.ShadeMode, CInt(ShadeMode.Gouraud))
		g_d3dDev.SetRenderState(RenderStates.FillMode, CInt(FillMode.Solid))
		g_d3dDev.SetRenderState(RenderStates.AntiAliasedLineEnable, True)

		'マルチ表示用
		m_ObjectRotation(m_Camera, 1) = m_ObjectRotation(m_Camera, 0)
		m_ObjectEyePosition(m_Camera, 1) = m_ObjectEyePosition(m_Camera, 0)
		m_ObjectEyePosition(m_Camera, 2) = m_ObjectEyePosition(m_Camera, 0)
		m_ObjectEyeDistance(m_Camera, 1) = m_ObjectEyeDistance(m_Camera, 0)
		m_ObjectFieldOfView(m_Camera, 1) = m_ObjectFieldOfView(m_Camera, 0)
		m_ObjectWidthOfView(m_Camera, 1) = m_ObjectWidthOfView(m_Camera, 0)
		m_ObjectNearFix(m_Camera) = False
		m_ObjectNearClip(m_Camera, 1) = m_ObjectNearClip(m_Camera, 0)
		m_ObjectFarClip(m_Camera, 1) = m_ObjectFarClip(m_Camera, 0)
		' The slot 0 rotation center goes to the origin, and slot 1 takes the object's slot 0
		' position. Position slot 1 is then reset to the origin.
		m_ObjectRotationCenter(m_Camera, 0) = New Vector3(0, 0, 0)
		m_ObjectRotationCenter(m_Camera, 1) = m_ObjectPosition(m_Camera, 0)
		m_ObjectPosition(m_Camera, 1) = New Vector3(0, 0, 0)

	End Sub
End Class
