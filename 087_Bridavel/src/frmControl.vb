' Runs the control window, where the user picks a robot model file and a work model file, turns
' the display of each on or off, and opens the viewer. Load fills the title, menus and help path
' for the current culture, empties the temp folder, then restores both check boxes and paths from
' g_RegData and loads each model's side INI through changeModelFile. Edits flow from the text
' boxes (Enter, Enter key, Leave) and the browse buttons into LoadRobotIni or LoadWorkIni.
' saveEdit and saveConfig copy the screen into g_ModelPath and g_RegData before every display or
' menu action. Closing saves, shuts the other windows, empties temp and logs out.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class frmControl
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' One shared window. Instance builds a new one when none exists or the last one was disposed,
	''' as happens after it is closed.
	''' </summary>
	Private Shared _instance As frmControl
	
    ' Window shape
	Dim m_bShow As Boolean
	''' <summary>
	''' Per model (0 robot, 1 work), the path whose INI was last loaded, or the text the box held
	''' when focus entered it. changeModelFile compares against this to skip reloads.
	''' </summary>
	Dim m_FilePath(1) As String 
	''' <summary>
	''' Set on the first Resize, when the window's starting height and width are stored as its fixed
	''' height and minimum width.
	''' </summary>
	Dim m_bWinInit As Boolean
	Dim m_WinHeight As Integer
	Dim m_WinWidth As Integer
	
	''' <summary>
	''' Per model, True while its text box has focus, so Enter records the starting text only once
	''' per visit.
	''' </summary>
	Dim m_EditText(1) As boolean
	Public m_bPrev As Boolean

    ''' <summary>
    ''' frmControlのインスタンス。
    ''' </summary>
    Public Shared ReadOnly Property Instance() As frmControl
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New frmControl
            End If
            Return _instance
        End Get
    End Property

    '----- Form Load -----
    Private Sub frmControl_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        Dim FilePath As String
	    Dim mnList As System.Windows.Forms.ToolStripMenuItem 
        Dim i As Short
	    Dim chkData As CheckBox 
	    Dim txtData As TextBox 

        ' 複数起動禁止
        g_DispCtrl.m_Control = True

        ' 表示
        Me.Text = String.Format("{0}  V{1}.{2}.{3}", My.Resources.str1, My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Revision)

        m_bPrev = False

        ' Help file パス
        If System.Threading.Thread.CurrentThread.CurrentCulture.IetfLanguageTag = "ja-JP" Then
            FilePath = "help\bridavel.chm" ' JP
        ElseIf System.Threading.Thread.CurrentThread.CurrentCulture.IetfLanguageTag = "zh-CN" Then
            FilePath = "help\BridavelChi.chm" ' 未訳 
        Else
            FilePath = "help\BridavelEng.chm" ' US
        End If
        If System.Threading.Thread.CurrentThread.CurrentCulture.IetfLanguageTag <> "zh-CN" Then
            If VB.Right(My.Application.Info.DirectoryPath, 1) = "\" Then
                _HelpProvider.HelpNamespace = My.Application.Info.DirectoryPath & FilePath 
            Else
                _HelpProvider.HelpNamespace = My.Application.Info.DirectoryPath & "\" & FilePath 
            End If
        End If

        ' Form Menu
	    mnFile.Text = My.Resources.str50  ' ファイル
	    ' Item 0 is the File menu. Its first six entries take resources str51 to str56 in order.
	    mnList = _MainMenu.Items(0)
	    For i = 0 To 5
		    mnList.DropDownItems(i).Text = My.Resources.ResourceManager.GetString("str" & (51 + i)) 
	    Next i

	    mnHelp.Text = My.Resources.str70 'ヘルプ
	    mnList = _MainMenu.Items(1)
	    For i = 0 To 2
		    mnList.DropDownItems(i).Text = My.Resources.ResourceManager.GetString("str" & (71 + i)) 
	    Next i

        mnDisp.Text = My.Resources.str410  '表示
        _mnSubDisp_1.Text = My.Resources.str412  '詳細設定

        ' At this point mnList still refers to the Help menu (Items(1)), so under zh-CN its first
        ' two entries are hidden.
        If System.Threading.Thread.CurrentThread.CurrentCulture.IetfLanguageTag = "zh-CN" Then

            For i = 0 To 1
                mnList.DropDownItems(i).Visible = False
            Next i

        End If

        ' Form
        _chkData_0.Text = My.Resources.str4 'ロボット
        _chkData_1.Text = My.Resources.str5 'ワーク
        cmdDisplay.Text = My.Resources.str31 ' 表示 
        cmdClose.Text = My.Resources.str190 ' 閉じる

        ' 環境
        Try
		    ' Removes only the files directly inside the temp folder, or creates the folder. Any
		    ' failure shows a message and ends Load early, so the model rows below are never
		    ' filled.
		    If System.IO.Directory.Exists(g_TempFolder) Then
			    For Each tmpFile As String In System.IO.Directory.GetFiles(g_TempFolder)
				    System.IO.File.Delete(tmpFile)
			    Next
		    Else
			    System.IO.Directory.CreateDirectory(g_TempFolder)
		    End If
	    Catch
		    frmMsgBox.Instance.Disp(My.Resources.str9009, VB.MsgBoxStyle.Critical, "")
		    Exit Sub
	    End Try

	    ' Dealing File
		For i = 0 To 1
	        ' Rows are found by control name inside fraDisplay, so the "_chkData_n" and
	        ' "_txtData_n" names must stay as they are.
	        chkData = fraDisplay.Controls("_chkData_" & i )
	        txtData = fraDisplay.Controls("_txtData_" & i )

	        ' DisplayModel holds the text "True" or "False", as written by saveConfig.
	        If g_RegData.DisplayModel(i) = "True" Then
				chkData.CheckState = CheckState.Checked
			Else
				chkData.CheckState = CheckState.Unchecked
			End If
						
			txtData.Text = ""
			txtData.Text = g_RegData.ModelPath(i)
            ' A placeholder path that will not match the loaded text, so changeModelFile always
            ' reads the INI for each saved path once at startup.
            m_FilePath(i) = "##########"
	        Call changeModelFile(i)
	    Next i
        chkData = Nothing
        txtData = Nothing

        '---- 衝突チェック 2019 10/20 Add ----
        If g_CheckCollision = True Then
            ' When a collision check is requested, the display runs at once with the paths just
            ' restored.
            cmdDisplay.PerformClick()

        End If

    End Sub


    '----- Form Resize -----
    Private Sub frmControl_Resize(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Resize
        Dim winnewWidth As Integer
        Dim i As Short
        Dim txtData As TextBox
        Dim cmdData As Button

        ' The first Resize stores the designed size. After that the height is forced back every
        ' time and the width cannot drop below its start.
        If m_bWinInit = False Then
			m_WinHeight = Me.Height
			m_WinWidth = Me.Width
			m_bWinInit = True
		End If
		
		' height adjust
		Me.Height = m_WinHeight
		
		' check width
		If Me.Width < m_WinWidth Then
			' Setting Width raises Resize again, and that second pass does the layout, so this
			' pass stops here.
			Me.Width = m_WinWidth
			Exit Sub
		End If
		
		' calculate adjust var
		winnewWidth = Me.Width - m_WinWidth
		
		' The constants are the designed positions plus the extra width. For example, 100 px wider
		' gives a frame width of 837, text boxes of 701, browse buttons at 788 and Close at 764.
		' The Display button moves by half the extra width.
		fraDisplay.Width = 737 + winnewWidth
		For i = 0 To 1
			txtData = fraDisplay.Controls("_txtData_" & i)
			cmdData = fraDisplay.Controls("_cmdData_" & i)
			txtData.Width = 601 + winnewWidth
			cmdData.Left = 688 + winnewWidth
		Next i

		' CInt rounds halves to even. At 101 px extra, 344 + 50.5 becomes 394.
		cmdDisplay.Left = CInt(344 + winnewWidth / 2)
		cmdClose.Left = 664 + winnewWidth
	
	End Sub

	
	'----- Form UnLoad -----
    Private Sub frmControl_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        
		' The job list gets a chance to close first. If its flag is still set afterwards, it
		' stayed open, so closing is cancelled. Enabled is restored because cmdClose_Click turned
		' it off.
		If g_DispCtrl.m_AutoJobList = True Then
			frmAutoJobList.Instance.Close()
			If g_DispCtrl.m_AutoJobList = True Then
				e.Cancel = True
				Me.Enabled = True
				Exit Sub
			End If
		End If
		
		' This must run before g_RegData is cleared at the end, because it writes the check states
		' and paths into it.
		Call saveConfig()
        frmMake.Instance.Close()
        frmView.Instance.UnloadForm()

	    Try
		    If System.IO.Directory.Exists(g_TempFolder) Then
			    For Each tmpFile As String In System.IO.Directory.GetFiles(g_TempFolder)
				    System.IO.File.Delete(tmpFile)
			    Next
		    End If
	    Catch
		    ' A temporary file still in use stays; the logout below still runs.
	    End Try

	    ' Hasp
	    g_Hasp.Logout()

		' Clearing the flag lets a later Load run as the single open control window.
		g_DispCtrl.m_Control = False
        g_RegData = Nothing

	End Sub
	
	
	'----- Click Close Command-----
	Private Sub cmdClose_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdClose.Click
		' The form stays disabled during closing. FormClosing enables it again if the close is
		' cancelled.
		Me.Enabled = False
	    Me.Close()
	End Sub
	

   	'----- Click Menu File -----
    Public Sub mnSubFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mnSubFile_0.Click, _mnSubFile_1.Click, _mnSubFile_3.Click, _mnSubFile_5.Click
		' The sender's control name picks the menu entry. With Option Strict Off, .Name is
		' resolved at run time.
		Dim Index As String 
        Dim frmName As frmName
		Dim wScript, WShortcut As Object
		Dim DeskTop, Title As String 
        Dim retFilePath As String = ""
        Dim FolderPath As String = ""
        Dim SaveFile As String = ""
        Dim SaveFolder As String = ""
        Dim FileAttr As Short

        ' Control Index
        Index = eventSender.Name
		
		' The current check boxes and paths are saved first, so the shortcut and the parts window
		' see what is on screen.
		Call saveEdit()
		Call saveConfig()
		
		Select Case Index
			Case "_mnSubFile_0"		' ロボットフォルダ
              
	            Me.Hide()
                ' The control window hides while the parts window opens with code 3 and the robot
                ' path, or code 4 and the work path for the work entry.
                Call frmMake.Instance.ShowParts(3, _txtData_0.Text)
            Case "_mnSubFile_1"		' ワークフォルダ 
	            Me.Hide()
                Call frmMake.Instance.ShowParts(4,_txtData_1.Text)
			Case "_mnSubFile_3"		' ショートカットの作成
				frmName = New frmName
                frmName.InpName = ""
                frmName.Text = My.Resources.str4800
				frmName.ShowDialog()
				' An empty name, for example when the name dialog is cancelled without typing,
				' writes no shortcut.
				If frmName.InpName <> "" Then
					DeskTop = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.DesktopDirectory), frmName.InpName & ".lnk")
					Title = Application.ExecutablePath
					
					' Desktop shortcuts (.lnk through the WshShell COM object) exist only on Windows. On this
					' system the same launcher is written as a freedesktop .desktop entry: it starts this
					' program under mono with -k and both model paths, from the program folder.
					DeskTop = System.IO.Path.ChangeExtension(DeskTop, ".desktop")
					' Each argument is quoted, so paths with spaces survive: "-k" "robot path"
					' "work path", taken from the values saveConfig just stored.
					Dim args As String = """-k"" """ & g_RegData.ModelPath(0) & """ """ & g_RegData.ModelPath(1) & """"
					Dim entry As New System.Text.StringBuilder
					entry.AppendLine("[Desktop Entry]")
					entry.AppendLine("Type=Application")
					entry.AppendLine("Name=" & frmName.InpName)
					entry.AppendLine("Comment=テストのアプリケーション")
					entry.AppendLine("Exec=mono """ & Title & """ " & args)
					entry.AppendLine("Path=" & Application.StartupPath)
					entry.AppendLine("Terminal=false")
					System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(DeskTop))
					System.IO.File.WriteAllText(DeskTop, entry.ToString())
				End If
				frmName = Nothing
				WShortcut = Nothing
				wScript = Nothing
			
			Case "_mnSubFile_5"		' 終了
                Me.Close()
		End Select
		
    End Sub

	'----- Click Menu Help -----
    Public Sub mnSubHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mnSubHelp_0.Click, _mnSubHelp_2.Click
		' The Help entry opens the help file chosen in Load, and the version entry shows the
		' splash window as a dialog.
		Dim ind As String 
		' Control Index
        ind = eventSender.Name
		
		Select Case ind
		Case "_mnSubHelp_0" ' ヘルプ 
            Help.ShowHelp(Me, _HelpProvider.HelpNamespace)
			
		Case "_mnSubHelp_2" ' バージョン情報 
            frmSplash.Instance.ShowDialog()
		End Select
	End Sub


	'----- Click File Open Command -----
    Private Sub cmdData_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles _cmdData_1.Click, _cmdData_0.Click
		Dim txtData As TextBox 
        Dim idx As Short
        Dim OpenFileName As String 
        Dim Index As Short
        Dim cmdData As Button 
        Dim chkData As CheckBox 
		Dim TempFilePath As String
		Dim FilterPath As String
        Dim path1 As String
        Dim path2 As String

        ' Control Index
        idx = eventSender.TabIndex
		FilterPath = ""

		' Any error in this handler, including an unexpected TabIndex that leaves txtData as
		' Nothing, jumps to errCommonOpen and the method ends without a message.
		On Error GoTo errCommonOpen

        With cdgDisplay
            .CheckFileExists = True
            .CheckPathExists = True
            .FileName = ""
            
            Select Case idx
                Case 1
                    FilterPath = "ROBO"
                Case 7
                    FilterPath = "WORK"
                Case Else
            End Select

            txtData = Nothing
            If idx = 1 Then
                txtData = _txtData_0
            ElseIf idx = 7 Then
                txtData = _txtData_1
            End If
            TempFilePath = txtData.Text
			
            ' File Open Dialog
            If System.IO.File.Exists(_txtData_0.Text) = True Then
                .InitialDirectory = System.IO.Path.GetDirectoryName(_txtData_0.Text)
            ElseIf System.IO.File.Exists(_txtData_1.Text) = True Then
                .InitialDirectory = System.IO.Path.GetDirectoryName(_txtData_1.Text)
            Else
                .InitialDirectory = My.Application.Info.DirectoryPath
            End If
            ' For the robot row this gives "(*.ROBO)|*.ROBO".
            .Filter = "(*." & FilterPath & ")|*." & FilterPath ' Set file filter	
            Index = .ShowDialog()
            ' 2 is DialogResult.Cancel. Cancelling leaves the path, INI data and check box
            ' unchanged.
            If Index = 2 Then   'Cancel command?

            Else
                ' Define ModelPath
                txtData.Text = .FileName

                Select Case idx
                    Case 1
						' The INI is loaded directly here, without going through changeModelFile,
						' and choosing a file also ticks that row's check box.
						Call LoadRobotIni((.FileName))
                    Case 7
						Call LoadWorkIni((.FileName))
                    Case Else
                End Select
				
				chkData = Nothing
                If idx = 1 Then
                    chkData = _chkData_0
                ElseIf idx = 7 Then
                    chkData = _chkData_1
                End If
                chkData.CheckState = System.Windows.Forms.CheckState.Checked
            End If
        End With


        Exit Sub

errCommonOpen:

    End Sub

	'----- Click Model Display Command -----
    Private Sub cmdDisplay_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdDisplay.Click
		Dim RobotFilePath As String
	    Dim WorkFilePath As String
    
        RobotFilePath = ""
        WorkFilePath = ""

        Call saveEdit()
        Call saveConfig()

        ' A ticked row whose file is missing gets a warning naming the path, and the display still
        ' runs with an empty path for that model.
        If _chkData_0.CheckState = System.Windows.Forms.CheckState.Checked Then
            If System.IO.File.Exists(_txtData_0.Text) Then
                RobotFilePath = _txtData_0.Text
            Else
                Call frmMsgBox.Instance.Disp(My.Resources.str9060 & vbCrLf & _txtData_0.Text, MsgBoxStyle.Exclamation, "")
            End If
        End If
        If _chkData_1.CheckState = System.Windows.Forms.CheckState.Checked Then
            If System.IO.File.Exists(_txtData_1.Text) Then
                WorkFilePath = _txtData_1.Text
            Else
                Call frmMsgBox.Instance.Disp(My.Resources.str9060 & vbCrLf & _txtData_1.Text, MsgBoxStyle.Exclamation, "")
            End If
        End If
		
        ' Any open viewer is closed, so ShowParts always starts a fresh one.
        If g_DispCtrl.m_View = True Then
            frmView.Instance.Close()
        End If

        ' Execute
        Me.Enabled = False
        If _chkData_0.CheckState = System.Windows.Forms.CheckState.Checked Then
            g_ModelPath.dispRobot = True
            g_ModelPath.dispRobotPath = RobotFilePath
        End If
        If _chkData_1.CheckState = System.Windows.Forms.CheckState.Checked Then
            g_ModelPath.dispWork = True
            g_ModelPath.dispWorkPath = WorkFilePath
        End If
        frmView.Instance.ShowParts(False, RobotFilePath, WorkFilePath)
        Me.Enabled = True
		Me.Activate()


    End Sub

	'---- Check File -----
    Private Sub chkData_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles _chkData_0.CheckStateChanged, _chkData_1.CheckStateChanged
		Dim Index As Short
		Dim txtData As TextBox
	
		' Ignored until the first Paint. The check states set during Load therefore do not change
		' the text boxes, and Paint calls this once per row instead.
		If m_bShow = False Then
			Exit Sub
		End If

		txtData = Nothing
        If eventSender Is _chkData_0 Then
            txtData = _txtData_0
        ElseIf eventSender Is _chkData_1 Then
            txtData = _txtData_1
        End If
		
		' 1 is Checked. Unchecked, and also Indeterminate, grey out and disable the path box.
		If eventSender.CheckState = 1 Then
			txtData.BackColor = System.Drawing.SystemColors.Window
			txtData.Enabled = True
		Else
			txtData.BackColor = System.Drawing.SystemColors.Control
			txtData.Enabled = False
		End If

    End Sub

	'----- TextBox Enter -----
    Private Sub txtData_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles _txtData_0.Enter, _txtData_1.Enter
		Dim Index As Short
		
		Index = 0
        If eventSender Is _txtData_0 Then
            Index = 0
        ElseIf eventSender Is _txtData_1 Then
            Index = 1
        End If
		
		' Records the text once when focus enters the box; Leave clears the flag for the
		' next edit.
		If m_EditText(Index) = False Then
			m_EditText(Index) = True
			m_FilePath(Index) = eventSender.Text
		End If

    End Sub

	'----- Text Enter & Tab Key -----
    Private Sub txtData_KeyDown(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs) Handles _txtData_0.KeyDown, _txtData_1.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        ' The Shift value is only computed here. Only the Enter key (13) is acted on.
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim Index As Short
		
		Index = 0
        If eventSender Is _txtData_0 Then
            Index = 0
        ElseIf eventSender Is _txtData_1 Then
            Index = 1
        End If
		
        ' check enter!
        If KeyCode = 13 Then
            ' Enter applies the typed path right away, and updates m_FilePath, so the following
            ' Leave does not load it a second time.
            Call changeModelFile(Index)
        End If

    End Sub
    Private Sub txtData_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles _txtData_0.Leave, _txtData_1.Leave
        Dim Index As Short
		
		Index = 0
        If eventSender Is _txtData_0 Then
            Index = 0
        ElseIf eventSender Is _txtData_1 Then
            Index = 1
        End If
		
        ' Reset so the next focus entry records a fresh starting text.
        m_EditText(Index) = False
        Call changeModelFile(Index)
    End Sub

    '----- Check Model File -----
    Private Sub changeModelFile(ByRef Index As Short)
        Dim txtData As TextBox
		txtData = fraDisplay.Controls("_txtData_" & Index)

        If m_FilePath(Index) <> txtData.Text Then
            Select Case Index
                Case 0
                    Call LoadRobotIni(txtData.Text)
                Case 1
                    Call LoadWorkIni(txtData.Text)
                Case Else
            End Select
            m_FilePath(Index) = txtData.Text
        End If
		
    End Sub

    '----- Save Edit -----
    Private Sub saveEdit()
        Dim bUse As Boolean

        ' 1 is Checked. Only the display flags and the default paths are stored here. Display
        ' paths are set in cmdDisplay_Click.
        If _chkData_0.CheckState = 1 Then
            bUse = True
        Else
            bUse = False
        End If
        g_ModelPath.dispRobot = bUse
        If _chkData_1.CheckState = 1 Then
            bUse = True
        Else
            bUse = False
        End If
        g_ModelPath.dispWork = bUse 

        g_ModelPath.defRobotPath = _txtData_0.Text   
        g_ModelPath.defWorkPath = _txtData_1.Text    

    End Sub

    '----- Save File -----
    Private Sub saveConfig()
        Dim Index As Short
		
		Dim txtData As TextBox
		Dim chkData As CheckBox 
		Dim Buff As String 
		
		
		' The check state is stored as the text "True" or "False", the form Load reads back.
		For Index = 0 To 1

			chkData = fraDisplay.Controls("_chkData_" & CStr(Index))
            txtData = fraDisplay.Controls("_txtData_" & CStr(Index))

            If chkData.CheckState = CheckState.Checked Then
				Buff = "True"
			Else
				Buff = "False"
			End If
			
			g_RegData.DisplayModel(Index) = Buff 
            g_RegData.ModelPath(Index) = txtData.Text

        Next Index

    End Sub

    '----- Read Robot File -----
    Private Sub LoadRobotIni(ByRef FilePath As String)
        Dim Ini As String
        Dim frmflag As Boolean
		Dim FilePath2 As String
        FilePath2 = FilePath

        ' If the settings window is already showing this same path, nothing is reloaded. Otherwise
        ' it is closed and then reopened after loading, so it shows the new data.
        If g_DispCtrl.m_Setting = True Then
            If frmSetting.Instance.FilePath = FilePath2 Then
                Exit Sub
            End If
            frmflag = True
            Call frmSetting.Instance.Close()
        End If

		' Default Data File
		Call g_RegData.ReadRobotReg((My.Application.Info.DirectoryPath & "\" & "defbridavel.ini"))

        If System.IO.File.Exists(FilePath2) Then
            Ini = System.IO.Path.GetDirectoryName(FilePath2) & "\" & System.IO.Path.GetFileNameWithoutExtension(FilePath2) & ".INI"
            If System.IO.File.Exists(Ini) Then
                Call g_RegData.ReadRobotReg((Ini))
            End If
        Else
            ' A missing model file passes an empty path to the settings window. The default INI
            ' data is still loaded.
            FilePath2 = ""
        End If

        If frmflag = True Then
            frmSetting.Instance.FilePath = FilePath2
            Call frmSetting.Instance.Show()
        End If

    End Sub

    '----- Read Work File -----
    Private Sub LoadWorkIni(ByRef FilePath As String)
        Dim Ini As String
        Dim i As Short
		Dim FilePath2 As String
        FilePath2 = FilePath

        ' Old work data is cleared first, so a missing model file or .WINI leaves no work settings
        ' behind.
        g_RegData.DeleteWorkReg()

        If System.IO.File.Exists(FilePath2) Then
            ' The work model's side file has the same base name with a .WINI extension, for
            ' example C:\m\part.WORK uses C:\m\part.WINI.
            Ini = System.IO.Path.GetDirectoryName(FilePath2) & "\" & System.IO.Path.GetFileNameWithoutExtension(FilePath2) & ".WINI"
            If System.IO.File.Exists(Ini) Then
                Call g_RegData.ReadWorkReg((Ini))
            End If
        Else
            FilePath2 = ""
        End If

        If g_DispCtrl.m_Info = True Then
			frmInfo.Instance.FilePath = FilePath2
		End If
        ' Copies device positions 0 to 14 from the loaded work data into g_DevicePosition.
        For i = 0 To 14
            g_DevicePosition(i) = g_RegData.DevicePosition(i)
        Next i

    End Sub

    '----- Form Paint -----
    Private Sub frmControl_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        ' On the first Paint, the text box enabled state and colour are brought into line with the
        ' check boxes restored in Load.
        If m_bShow = False Then
			m_bShow = True
    			
			chkData_CheckStateChanged(_chkData_0, New System.EventArgs())
			chkData_CheckStateChanged(_chkData_1, New System.EventArgs())
		End If

    End Sub

    Private Sub file_setting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frmSetting.Show()
    End Sub

    ''' <summary>
    ''' Opens the settings window through the form's default instance.
    ''' </summary>
    Private Sub _mnSubDisp_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _mnSubDisp_1.Click
        frmSetting.Show()
    End Sub
End Class
