' Keeps a list of named position snapshots, each held in a PosData record in m_PosData at the same
' index as its text in lstPos. setPosData copies the current robot, positioner, device,
' joint-mark, tandem and search globals into a record, and getPosData writes a record back into
' those globals and can push it to the view and the remote channels. Menu and toolbar clicks reach
' the insert, append, modify, rename, delete and move helpers through mnSubFile_Click and
' mnSubPoint_Click. Nearly every path ends in enableMenu, which recomputes which commands apply to
' the current selection. m_MoveAxis decides which robots, positioners and devices a restore
' touches. The Lanmevel routines export selected records as a tab-separated file and bring
' converted points back in.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports Microsoft.DirectX

''' <summary>
''' One form per process through Instance. Index i of m_PosData describes list item i, so every
''' routine that adds, removes or reorders list items changes m_PosData in the same step.
''' </summary>
Public Class frmRecorder
    ''' <summary>
    ''' Set by renamePos and MoveUpDown while they run. enableMenu returns at once while it is True,
    ''' so the selection changes those edits cause do not recompute menus halfway through.
    ''' </summary>
    Dim m_bEdit As Boolean  'In edit flag
    ' 旧データタイプ定義
    Private Structure OldPosData
        ''' <summary>
        ''' Fixed at 24 characters for marshalling, so a name in this layout holds at most 24
        ''' characters.
        ''' </summary>
        <VBFixedString(24), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=24)> Public itmname() As Char
        <VBFixedArray(1, 8)> Public robot(,) As Integer
        <VBFixedArray(1, 5)> Public posi(,) As Integer
        <VBFixedArray(14)> Public dev() As Integer

        ''' <summary>
        ''' Structure fields cannot declare array sizes, so this ReDim must run before any element
        ''' is used; the bounds give 2x9, 2x6 and 15 elements.
        ''' </summary>
        Public Sub Initialize()
            ReDim robot(1, 8)
            ReDim posi(1, 5)
            ReDim dev(14)
        End Sub
    End Structure
    ' Positioner position data
    Private Structure MoveAxis
        <VBFixedArray(1)> Public robot() As Boolean
        <VBFixedArray(1)> Public posi() As Boolean
        Public dev As Boolean
        ''' <summary>
        ''' Must run before robot or posi is indexed; frmRecorder_Load calls it before anything
        ''' reads the flags.
        ''' </summary>
        Public Sub Initialize()
            ReDim robot(1)
            ReDim posi(1)
        End Sub
    End Structure
    ''' <summary>
    ''' Slot 0 and 1 of each array belong to robot 1 and robot 2. robot(i,0..5) are joint angles and
    ''' robot(i,6..8) are compensation values. rbtpi(i) is the Cartesian pose the solver gave for
    ''' those joints.
    ''' </summary>
    Public Structure PosData
        Public itmname As String         ' Item name
        ''' <summary>
        ''' Filled by setPosData from the solver after Cptob; X, Y and Z are stored multiplied by
        ''' mc_CapUnit, while A, B and C are stored as the solver gives them.
        ''' </summary>
        <VBFixedArray(1)> Public rbtpi() As Positi
        <VBFixedArray(1, 8)> Public robot(,) As Single  ' Robot position
        <VBFixedArray(1, 5)> Public posi(,) As Single   ' Positioner position
        <VBFixedArray(14)> Public dev() As Single       ' Device position
        <VBFixedArray(1)> Public jmkfname() As String   ' Josint mark file name
        <VBFixedArray(1)> Public jmkpos() As Vector3    ' Josint mark position
        <VBFixedArray(1)> Public jmknml() As Vector3    ' Josint mark normal vector
        <VBFixedArray(1)> Public tdm() As Byte          ' Tandem mode (0(None), 1(Enable))
        <VBFixedArray(1)> Public trch() As Byte         ' Tandem torch number
        <VBFixedArray(1, 1)> Public search(,) As SearchInfo    ' Search information

        ''' <summary>
        ''' Arrays inside a structure start as Nothing, so every record needs this before setPosData
        ''' or DeepCopyFrom writes into it; AppendList, insertPos and appendPos call it on each new
        ''' slot.
        ''' </summary>
        Public Sub Initialize()
            ReDim rbtpi(1)
            ReDim robot(1, 8)
            ReDim posi(1, 5)
            ReDim dev(14)
            ReDim jmkfname(1)
            ReDim jmkpos(1)
            ReDim jmknml(1)
            ReDim tdm(1)
            ReDim trch(1)
            ReDim search(1, 1)
        End Sub

        ''' <summary>
        ''' Copies element by element into this record's own arrays instead of taking the source's
        ''' array references. Without that, two list slots would share arrays and recapturing one
        ''' would change the other. The target must already be initialized.
        ''' </summary>
        Public Sub DeepCopyFrom(ByVal source As PosData)
            itmname = source.itmname
            For i As Integer = 0 To 1
                rbtpi(i) = source.rbtpi(i)
                For j As Integer = 0 To 8
                    robot(i, j) = source.robot(i, j)
                Next
                For j As Integer = 0 To 5
                    posi(i, j) = source.posi(i, j)
                Next
                For j As Integer = 0 To 14
                    dev(j) = source.dev(j)
                Next
                jmkfname(i) = source.jmkfname(i)
                jmkpos(i) = source.jmkpos(i)
                jmknml(i) = source.jmknml(i)
                tdm(i) = source.tdm(i)
                trch(i) = source.trch(i)
                For j As Integer = 0 To 1
                    search(i, j) = source.search(i, j)
                Next
            Next
        End Sub
    End Structure
    ''' <summary>
    ''' Cartesian pose plus speed for one robot. Example: a solver X of 1.25 is stored as ix = 1250,
    ''' and getPosData divides it back to 1.25.
    ''' </summary>
    Public Structure Positi
        Public isp As Byte ' speed (1% - 100%)
        Public ix As Single
        Public iy As Single
        Public iz As Single
        Public ia As Single
        Public ib As Single
        Public ic As Single
    End Structure
    ''' <summary>
    ''' One set of X/Y/Z enable flags; PosData holds a 2x2 grid of these, copied to and from
    ''' g_Search unchanged.
    ''' </summary>
    Public Structure SearchInfo
        Public isx As Integer       ' 1(Enable), 0(Disable)
        Public isy As Integer       ' 1(Enable), 0(Disable)
        Public isz As Integer       ' 1(Enable), 0(Disable)
    End Structure
    ''' <summary>
    ''' Scale between the solver's Cartesian X/Y/Z and the stored values: setPosData multiplies by
    ''' it, getPosData and CheckRange divide by it.
    ''' </summary>
    Const mc_CapUnit As Short = 1000            'Capacity unit

    ''' <summary>
    ''' After the New menu this holds one blank, initialized element while the list is empty.
    ''' AppendList and appendPos then reuse that element, because ReDim Preserve to index 0 keeps
    ''' the length at 1.
    ''' </summary>
    Private m_PosData() As PosData
    Private m_MoveAxis As MoveAxis
    ''' <summary>
    ''' Cleared by the New menu. LanmevelOut_Click and LanmevelIn_Click refuse to run while it is
    ''' empty.
    ''' </summary>
    Private m_FilePath As String
    ''' <summary>
    ''' Width in twips captured at load; frmRecorder_Resize never lets the form get narrower than
    ''' this.
    ''' </summary>
    Private m_WinWidth As Integer       'Min window width
    ''' <summary>
    ''' Set by lstPos_KeyDown for a plain Up or Down key and consumed once by
    ''' lstPos_SelectedIndexChanged, so only keyboard steps move the model there.
    ''' </summary>
    Private m_bKeyUpDown As Boolean
    ''' <summary>
    ''' Toggled by ignoreLbl_Click; when True, getPosData skips the first record and any record
    ''' whose name fails its checks.
    ''' </summary>
    Private m_isIgnoreLbl As Boolean = False
    Private Shared _instance As frmRecorder
    Public Shared ReadOnly Property Instance() As frmRecorder
        Get
            ' Creates the form again after it has been disposed, so a closed recorder comes back
            ' with an empty list and default flags rather than throwing.
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New frmRecorder()
            End If
            Return _instance
        End Get
    End Property
    Public ReadOnly Property GetPtxtFile() As String
        Get
            ' 位置レコーダファイル名
            Return m_FilePath
        End Get
    End Property

    ''' <summary>
    ''' Set by LanmevelIn_Click to the chosen JSON file name without folder or extension.
    ''' </summary>
    Public Property JsonFileName As String

    <System.Security.Permissions.UIPermission(System.Security.Permissions.SecurityAction.Demand, Window:=System.Security.Permissions.UIPermissionWindow.AllWindows)> _
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim bUp As Boolean

        If (keyData And System.Windows.Forms.Keys.KeyCode) = Keys.Up Then
            bUp = True
            MoveListIndex(bUp)
            Return True
        ElseIf (keyData And System.Windows.Forms.Keys.KeyCode) = Keys.Down Then
            bUp = False
            MoveListIndex(bUp)
            Return True
        Else
            Return MyBase.ProcessDialogKey(keyData)
        End If
    End Function

    'サブファイル関係
    Public Sub InitList()
        Dim rtn As Short

        ' 位置レコーダファイル非表示
        With m_MoveAxis
            If g_CommRobot = COMM_ROBOT.INTERNAL Then
                .robot(0) = True
                .robot(1) = False
                .posi(0) = True
                .posi(1) = False
                .dev = True
            Else
                .robot(0) = False
                .robot(1) = True
                .posi(0) = False
                .posi(1) = False
                .dev = False
            End If
        End With

        If lstPos.Items.Count > 0 Then
            ' Answering No discards the list without saving; the reset below runs either way.
            rtn = frmMsgBox.Instance.Disp(My.Resources.str8700, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "")
            If rtn = MsgBoxResult.Yes Then saveFile("")
        End If
        ' Passes menu item 0 as the sender so the handler resolves its index from it; going
        ' through the handler also runs enableMenu and reactivates the view.
        mnSubFile_Click(mnSubFile.Item(0), New System.EventArgs())  'New
    End Sub

    '----- レコーダファイルへ行を追加 -----
    Public Sub AppendList(ByRef sName As String, Optional ByVal bOrgFlg As Boolean = False)
        Dim Cnt As Short

        Cnt = lstPos.Items.Count

        ' Example: with 3 items Cnt is 3, so the array grows to indices 0..3 and the new record
        ' goes in slot 3. With an empty list Cnt is 0 and the spare element is reused.
        ReDim Preserve m_PosData(Cnt)
        Call m_PosData(Cnt).Initialize()
        setPosData(Cnt, bOrgFlg)    'Get positions data
        ' The name is assigned after setPosData, so the caller's name is kept even if it would
        ' pass setPosData's date test.
        m_PosData(Cnt).itmname = sName

        lstPos.Items.Add(m_PosData(Cnt).itmname)
    End Sub

    '----- Find name in the list -----
    Public Function FindListPosition(ByRef sName As String, ByRef rEx() As Boolean, ByRef pEx() As Boolean) As Boolean
        Dim lp1 As Short, lp2 As Short

        For lp1 = 0 To lstPos.Items.Count - 1
            If lstPos.GetSelected(lp1) And sName = m_PosData(lp1).itmname Then
                getPosData(lp1, False)
                For lp2 = 0 To 1
                    rEx(lp2) = m_MoveAxis.robot(lp2)
                    pEx(lp2) = m_MoveAxis.posi(lp2)
                Next lp2
                FindListPosition = True
                Exit For
            End If
        Next lp1
    End Function

    '----- ステップキーで行を変更 -----
    Public Sub MoveListIndex(ByRef bUp As Boolean)
        Dim sel As Boolean      ' Select flag
        Dim index As Integer

        index = lstPos.SelectedIndex
        If lstPos.Enabled = False Then Exit Sub
        If bUp Then
            ' Up
            If lstPos.SelectedIndex - 1 >= 0 Then
                ' Clears any multi-selection first so exactly one item is selected after the step.
                lstPos.ClearSelected()
                index = index - 1
                lstPos.SelectedIndex = index
                sel = True
            End If
        Else
            ' Down
            If lstPos.SelectedIndex + 1 <= lstPos.Items.Count - 1 Then
                lstPos.ClearSelected()
                index = index + 1
                lstPos.SelectedIndex = index
                sel = True
            End If
        End If

        If sel = True Then
            selectIndex()
            ' A step sends the new position (bSend True), unlike a mouse click in
            ' lstPos_SelectedIndexChanged, which only refreshes menus.
            getPosData(lstPos.SelectedIndex, True)
        End If
    End Sub

    'フォーム関係
    Private Sub frmRecorder_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        ' Drops any arrow-key flag left from before the form lost focus, so a later selection
        ' change does not restore a record by mistake.
        m_bKeyUpDown = False
        enableMenu()
    End Sub

    Private Sub frmRecorder_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim lp1 As Short
        ' Offsets are given in twips and converted to pixels. At 15 twips per pixel, 400 / 15 =
        ' 26.67, which rounds to 27 when assigned to Integer.
        Dim changeX As Integer = 0 / VB6.TwipsPerPixelX()            'X coordinate
        Dim changeY As Integer = 400 / VB6.TwipsPerPixelY()          'Y coordinate

        m_MoveAxis.Initialize()

        ' SWP_NOSIZE keeps the designer size and only moves the window to those pixel coordinates
        ' on top of the z-order.
        Call SetWindowPos(Me.Handle.ToInt32, HWND_TOP, changeX, changeY, 0, 0, SWP_NOSIZE Or SWP_SHOWWINDOW)

        Me.Text = My.Resources.str6400 & "1"

        mnFile.Text = My.Resources.str6401                 '&File
        With CType(_MainMenu.Items(0), System.Windows.Forms.ToolStripMenuItem)
            ' The resource key is built from a number: + binds tighter than &, so lp1 = 3 gives
            ' "str" & 6405. The menu must have at least 10 drop-down items.
            For lp1 = 0 To 9                               'New, -, Open..., Save, ...
                .DropDownItems(lp1).Text = My.Resources.ResourceManager.GetString("str" & 6402 + lp1)
            Next lp1

            mnPoint.Text = My.Resources.str6420
            With CType(_MainMenu.Items(1), System.Windows.Forms.ToolStripMenuItem)
                For lp1 = 0 To 9
                    .DropDownItems(lp1).Text = My.Resources.ResourceManager.GetString("str" & 6421 + lp1)
                Next lp1
                ' Item 9 of the point menu is itself a submenu, whose first four entries take
                ' str6435 to str6438.
                With CType(.DropDownItems(9), System.Windows.Forms.ToolStripMenuItem)
                    For lp1 = 0 To 3
                        .DropDownItems(lp1).Text = My.Resources.ResourceManager.GetString("str" & 6435 + lp1)
                    Next lp1
                End With
            End With
        End With

        ' Taken after the menus are laid out and before the first Resize call below uses it as the
        ' minimum width.
        m_WinWidth = VB6.PixelsToTwipsX(Me.Width)
        Call frmRecorder_Resize(Me, New System.EventArgs())

        ' Initialize axis flags
        For lp1 = 0 To 1
            m_MoveAxis.robot(lp1) = True
        Next lp1
        m_MoveAxis.posi(0) = True
        m_MoveAxis.posi(1) = False
        m_MoveAxis.dev = True
        enableMenu()
        'ラベル命令入力新ボタン
        Dim ignoreLbl As New ToolStripMenuItem
        ignoreLbl.Text = "ラベル命令は移動しない"
        ' The Name is how ignoreLbl_Click finds this item again to recolour it.
        ignoreLbl.Name = "ignoreLbl"
        AddHandler ignoreLbl.Click, AddressOf ignoreLbl_Click
        mnPoint.DropDownItems.Add(ignoreLbl)
        ' The export and import items are added only under the ja-JP culture and only when the
        ' current robot group's type is not 13. Exit Sub just skips them, because nothing else
        ' follows in Load.
        If My.Application.Culture.Name = "ja-JP" Then
            If g_RobotAttribute(g_RobotGroup, 0).m_RobotType = 13 Then Exit Sub
            mnPoint.DropDownItems.Add(New ToolStripSeparator)
            Dim LanmevelOut As New ToolStripMenuItem
            LanmevelOut.Text = "Mujinへ出力"
            AddHandler LanmevelOut.Click, AddressOf LanmevelOut_Click
            mnPoint.DropDownItems.Add(LanmevelOut)
            Dim LanmevelIn As New ToolStripMenuItem
            LanmevelIn.Text = "Mujinから入力"
            AddHandler LanmevelIn.Click, AddressOf LanmevelIn_Click
            mnPoint.DropDownItems.Add(LanmevelIn)
        End If
    End Sub

    Private Sub frmRecorder_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Offers to save only while the form has been painted as the active recorder; InitList
        ' also clears the list.
        If lstPos.Items.Count > 0 And g_DispCtrl.m_Recorder Then InitList()
        g_DispCtrl.m_Recorder = False
        ' Closing the recorder also closes the second recorder window and the edit form, and
        ' refreshes the view's menu so its recorder entry shows as closed.
        frmRecorder2.Instance.Close()
        Call frmView.Instance.refreshMenu()
        If g_DispCtrl.m_RecorderEdit Then frmRecorderEdit.Instance.Close()
    End Sub

    Private Sub frmRecorder_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        ' Maximizing is turned back into Normal. Layout is skipped while minimized, because the
        ' client size is meaningless then.
        If Me.WindowState = System.Windows.Forms.FormWindowState.Maximized Then
            Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        End If
        If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then Return
        If VB6.PixelsToTwipsX(Me.Width) < m_WinWidth Then Me.Width = VB6.TwipsToPixelsX(m_WinWidth)

        lstPos.Left = VB6.TwipsToPixelsX(50)
        ' Fills the client width with a 50-twip margin on each side. Example: a 4000-twip client
        ' gives Left 50 and Width 4000 - 50 - 50 = 3900 twips.
        lstPos.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.ClientRectangle.Width) - VB6.PixelsToTwipsX(lstPos.Left) - 50)

        ' Keeps the form at least 2000 twips tall; the list fills the height below its top.
        If VB6.PixelsToTwipsY(Me.Height) < 2000 Then Me.Height = VB6.TwipsToPixelsY(2000)
        lstPos.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.ClientRectangle.Height) - VB6.PixelsToTwipsY(lstPos.Top))
    End Sub

    Private Sub lstPos_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstPos.SelectedIndexChanged
        ' Only a selection change caused by a plain arrow key restores and sends a record; mouse
        ' selection just refreshes menus, and a double-click is needed to restore.
        If m_bKeyUpDown = True Then
            If lstPos.SelectedIndex >= 0 Then
                getPosData(lstPos.SelectedIndex, True)
            End If
            m_bKeyUpDown = False
        End If
        enableMenu()
    End Sub
    Private Sub lstPos_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstPos.DoubleClick
        If lstPos.SelectedIndex >= 0 Then
            getPosData(lstPos.SelectedIndex, True)
        End If
    End Sub
    Private Sub lstPos_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles lstPos.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        ' KeyData \ &H10000 keeps only the modifier bits: Shift gives 1, Control 2 and Alt 4. A
        ' value of 0 means an arrow key with no modifiers.
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        If Shift = 0 And (KeyCode = System.Windows.Forms.Keys.Up Or KeyCode = System.Windows.Forms.Keys.Down) Then
            m_bKeyUpDown = True
        ElseIf eventArgs.KeyCode = Keys.A AndAlso eventArgs.Control Then
            For lp As Integer = 0 To lstPos.Items.Count - 1
                lstPos.SetSelected(lp, True)
            Next
        End If
    End Sub

    '----- サブファイルメニューのクリックイベント -----
    Public Sub mnSubFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnSubFile.Click
        Dim Index As Short = mnSubFile.GetIndex(eventSender)

        Select Case Index
            Case mnSubFileClassId.mnSubFileNewId   'New
                ' New leaves one blank, initialized record so the next append has a slot to fill.
                lstPos.Items.Clear()
                ReDim m_PosData(0)
                m_PosData(0).Initialize()
                m_FilePath = ""
            Case mnSubFileClassId.mnSubFileOpenId  'Open
                loadFile()
            Case mnSubFileClassId.mnSubFileSaveAsId 'SaveAs
                saveFile("")
            Case mnSubFileClassId.mnSubFileExportId 'Export
                exportJob()
            Case mnSubFileClassId.mnSubFileNewWinId 'New window
                frmRecorder2.Instance.Show()
            Case mnSubFileClassId.mnSubFileEndId    'End
                ' Exits before enableMenu and the view activation, because the form is closing.
                Me.Close()
                Exit Sub
        End Select

        enableMenu()
        If g_DispCtrl.m_View Then frmView.Instance.Activate()
    End Sub

    ''' <summary>
    ''' Returns True only when it reaches the end, and the default False after any early exit. The
    ''' first selected "JOB…-…" name preselects its job number in the dialog. The job positions are
    ''' written only if the user confirms a selection.
    ''' </summary>
    Private Function exportJob() As Boolean
        Dim i As Short
        Dim jInd As Short
        Dim pInd As Short
        Dim temp As String = Nothing
        Dim jobNo As Short


        ' 位置レコーダファイルをプロセス名で指定出力しますか？
            i = MessageBox.Show(My.Resources.str8605, _
    "Check", MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
    MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        ' i holds the DialogResult as Short; DialogResult.Yes and MsgBoxResult.Yes share the value
        ' 6, so this comparison works.
        If i <> MsgBoxResult.Yes Then Exit Function

        If g_CommRobot = COMM_ROBOT.LESS2 Then
            ' 全てのプロセスの位置レコーダファイルが消去されます。よろしいですか？
            i = frmMsgBox.Instance.Disp(My.Resources.str8706, MsgBoxStyle.Question Or MsgBoxStyle.OkCancel, "")
            ' In LESS2 mode a second OK/Cancel confirmation is needed before going on.
            If i <> MsgBoxResult.Ok Then Exit Function
        End If

        For pInd = 0 To lstPos.Items.Count - 1
            If lstPos.GetSelected(pInd) = True And Strings.Left(m_PosData(pInd).itmname, 3) = "JOB" Then
                ' Example: "JOB12-3" has "-" at position 6, so Mid(name, 4, 2) = "12" and jobNo is
                ' 12. A name such as "JOB-1" gives jInd = 4 and is skipped.
                jInd = InStr(m_PosData(pInd).itmname, "-")
                If jInd > 4 Then
                    temp = Trim(Mid(m_PosData(pInd).itmname, 4, jInd - 4))
                    If IsNumeric(temp) Then
                        jobNo = CShort(temp)
                        Exit For
                    End If
                End If
            End If
        Next pInd

        'Set up dialog
        frmSelectJobs.Instance.DispMode = 2
        ' jobNo stays 0 when no selected item has a numeric job part, so the dialog starts with 0
        ' preselected.
        frmSelectJobs.Instance.SelectJobs = New Object() {jobNo}

        frmSelectJobs.Instance.ShowDialog()

        If frmSelectJobs.Instance.bSelected Then
            If g_DispCtrl.m_View Then frmView.Instance.Activate()
            With (New CJobs())
                .SelectJobs = frmSelectJobs.Instance.SelectJobs
                .bDispMotion = frmSelectJobs.Instance.bDispMotion

                'Show the hourglass cursor
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor '砂時計表示

                ' Push other events
                Application.DoEvents()

                'ＣＴＯＰ
                .CtopFlg = True
                'Write job position information in the position recorder file without confirmation dialogs.
                'Return value:(True(Success), False(Failure))
                .WriteJobPosition2()


                'Show the arrow cursor
                Cursor.Current = System.Windows.Forms.Cursors.Default '矢印表示
            End With
        End If
        ' SelectJobsフォーム終了
        Call frmSelectJobs.ClsDispose()

        Return True
    End Function


    '----- ポイントメニューのクリックイベント -----
    Public Sub mnSubPoint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnSubPoint.Click
        Dim Index As Short = mnSubPoint.GetIndex(eventSender)
        Dim bNew As Boolean

        Select Case Index
            Case mnSubPointClassId.mnSubPointInsertId  'Insert
                insertPos()
                'Rename if Input Name menu is checked
                If mnSubPoint.Item(mnSubPointClassId.mnSubPointInputNameId).Checked Then
                    bNew = True
                    renamePos(bNew)
                End If
            Case mnSubPointClassId.mnSubPointAppendId  'Append
                appendPos()
                'Rename if Input Name menu is checked
                If mnSubPoint.Item(mnSubPointClassId.mnSubPointInputNameId).Checked Then
                    bNew = True
                    renamePos(bNew)
                End If
            Case mnSubPointClassId.mnSubPointModifyId 'Modify
                modifyPos()
            Case mnSubPointClassId.mnSubPointRenameId  'Rename
                bNew = False
                renamePos(bNew)
            Case mnSubPointClassId.mnSubPointInputNameId  'Input Name
                ' Toggles the check mark; only the Insert and Append branches read it.
                mnSubPoint(Index).Checked = (mnSubPoint(Index).Checked = False)
            Case mnSubPointClassId.mnSubPointDeleteId 'Delete
                deletePos()
            Case mnSubPointClassId.mnSubPointSendAxisId  'Send Axis
                Exit Sub
        End Select

        enableMenu()
        If g_DispCtrl.m_View Then frmView.Instance.Activate()
    End Sub

    '----- ツールバークリックイベント -----
    Private Sub tlbPos_BtnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _tlbPos_Btn5.Click, _tlbPos_Btn4.Click, _tlbPos_Btn3.Click, _tlbPos_Btn2.Click, _tlbPos_Btn1.Click

        ' Buttons 1 to 3 reuse the point-menu handler, so they follow the same rules. Buttons 4
        ' and 5 call MoveUpDown directly and skip the view activation.
        If eventSender Is _tlbPos_Btn1 Then
            'append
            mnSubPoint_Click(mnSubPoint.Item(mnSubPointClassId.mnSubPointAppendId), New System.EventArgs())
        ElseIf eventSender Is _tlbPos_Btn2 Then
            'modify
            mnSubPoint_Click(mnSubPoint.Item(mnSubPointClassId.mnSubPointModifyId), New System.EventArgs())
        ElseIf eventSender Is _tlbPos_Btn3 Then
            'delete
            mnSubPoint_Click(mnSubPoint.Item(mnSubPointClassId.mnSubPointDeleteId), New System.EventArgs())
        ElseIf eventSender Is _tlbPos_Btn4 Then
            'up
            MoveUpDown(True)        ' Up
        ElseIf eventSender Is _tlbPos_Btn5 Then
            'down
            MoveUpDown(False)       ' Down
        End If
    End Sub


    '----- メニュー使用可能制御 -----
    Private Sub enableMenu()
        Dim bEnable As Boolean  'Enable flag
        Dim lp1 As Short

        If m_bEdit Then Exit Sub

        ' Item count is 0 or more
        If lstPos.Items.Count > 0 Then
            bEnable = True
        Else
            bEnable = False
        End If

        mnSubFile.Item(mnSubFileClassId.mnSubFileNewId).Enabled = bEnable      'New menu
        mnSubFile.Item(mnSubFileClassId.mnSubFileSaveAsId).Enabled = bEnable   'Save As menu
        _tlbPos_Btn2.Enabled = bEnable

        bEnable = False
        'The current lines contain motion commands?
        For lp1 = 0 To lstPos.Items.Count - 1
            ' A motion line is one whose first four characters are numeric, for example "0012
            ' MOVL…".
            If lstPos.GetSelected(lp1) = True _
             And IsNumeric(Strings.Left(m_PosData(lp1).itmname, 4)) Then
                bEnable = True
                Exit For
            End If
        Next lp1
        ' 入出力命令が含まれているかチェック
        If Not (bEnable) Then
            For lp1 = 0 To lstPos.Items.Count - 1
                If lstPos.GetSelected(lp1) = True _
                 And m_PosData(lp1).itmname.IndexOf("$IN$") = 0 Then
                    bEnable = True
                    Exit For
                End If
            Next lp1
        End If

        mnSubFile.Item(mnSubFileClassId.mnSubFileExportId).Enabled = bEnable       'Job Output menu

        ' Only one second recorder window may be open.
        mnSubFile.Item(mnSubFileClassId.mnSubFileNewWinId).Enabled = Not g_DispCtrl.m_Recorder2  'New window menu

        ' 選択項目が１つ以下の場合
        If lstPos.SelectedItems.Count <= 1 And lstPos.SelectedIndex >= -1 Then
            bEnable = True
        Else
            bEnable = False
        End If
        mnSubPoint.Item(mnSubPointClassId.mnSubPointAppendId).Enabled = bEnable   'Append menu
        _tlbPos_Btn1.Enabled = bEnable   'Append  button

        'The number of the selected items is one, and there is a selected item
        If lstPos.SelectedItems.Count = 1 And lstPos.SelectedIndex >= 0 Then
            bEnable = True
        Else
            bEnable = False
        End If
        mnSubPoint.Item(mnSubPointClassId.mnSubPointInsertId).Enabled = bEnable       'Insert menu
        mnSubPoint.Item(mnSubPointClassId.mnSubPointModifyId).Enabled = bEnable       'Modify menu
        mnSubPoint.Item(mnSubPointClassId.mnSubPointRenameId).Enabled = bEnable       'Rename menu
        mnSubPoint.Item(mnSubPointClassId.mnSubPointDeleteId).Enabled = bEnable       'Delete menu
        mnSubPoint.Item(mnSubPointClassId.mnSubPointSendAxisId).Enabled = bEnable     'Send axis menu
        _tlbPos_Btn2.Enabled = bEnable  'Modify  button
        _tlbPos_Btn3.Enabled = bEnable  'Delete  button

        'The selected item is one and not the beginning
        If lstPos.SelectedItems.Count = 1 And lstPos.SelectedIndex > 0 Then
            bEnable = True
        Else
            bEnable = False
        End If
        _tlbPos_Btn4.Enabled = bEnable

        'The selected items is one and not the end
        If lstPos.SelectedItems.Count = 1 And lstPos.SelectedIndex >= 0 _
         And lstPos.SelectedIndex < lstPos.Items.Count - 1 Then
            bEnable = True
        Else
            bEnable = False
        End If
        _tlbPos_Btn5.Enabled = bEnable

        ' Send axis menu of sub
        For lp1 = 0 To 1
            ' Items 0 and 1 of the axis submenu mirror the two robot flags; only positioner 0 and
            ' the device flag have their own items.
            mnSub2Axis.Item(lp1).Checked = m_MoveAxis.robot(lp1)
        Next lp1
        mnSub2Axis.Item(mnSub2AxisClassId.mnSub2Axis_0PosiId).Checked = m_MoveAxis.posi(0)
        mnSub2Axis.Item(mnSub2AxisClassId.mnSub2Axis_0DevId).Checked = m_MoveAxis.dev
    End Sub

    '----- 挿入動作 -----
    Private Sub insertPos()
        Dim Cnt As Short

        Cnt = lstPos.Items.Count
        'レコードを一つ追加
        ReDim Preserve m_PosData(Cnt)
        Call m_PosData(Cnt).Initialize()

        Dim idx As Short
        For idx = Cnt - 1 To lstPos.SelectedIndex Step -1 'データをコピー
            ' Deep copy, not assignment: assignment would leave slots 1 and 2 sharing arrays, so
            ' the capture into slot 1 would overwrite slot 2.
            m_PosData(idx + 1).DeepCopyFrom(m_PosData(idx))
        Next

        Cnt = lstPos.SelectedIndex
        ' Default name is month/day hour:minute:second of the current time.
        m_PosData(Cnt).itmname = Format(Now, "MM/dd HH:mm:ss")
        setPosData(Cnt)     'Get positions data
        lstPos.Items.Insert(Cnt, m_PosData(Cnt).itmname)

        lstPos.ClearSelected()
        lstPos.SelectedIndex = Cnt

        selectIndex()
    End Sub

    '----- 追加動作 -----
    Private Sub appendPos()
        Dim Cnt As Short

        Cnt = lstPos.Items.Count
        'レコードを一つ追加
        ReDim Preserve m_PosData(Cnt)
        Call m_PosData(Cnt).Initialize()
        Dim idx As Short '制御用インデックス
        For idx = Cnt - 1 To lstPos.SelectedIndex + 1 Step -1 'データをコピー
            m_PosData(idx + 1).DeepCopyFrom(m_PosData(idx))
        Next
        If Cnt = 0 Then Cnt = 0 Else Cnt = lstPos.SelectedIndex + 1
        m_PosData(Cnt).itmname = Format(Now, "MM/dd HH:mm:ss")
        setPosData(Cnt)     'Get positions data
        lstPos.Items.Insert(Cnt, m_PosData(Cnt).itmname)

        lstPos.ClearSelected()
        lstPos.SelectedIndex = Cnt

        selectIndex()
    End Sub

    '----- 修正動作 -----
    Private Sub modifyPos()
        Dim Cnt As Short

        Cnt = lstPos.SelectedIndex
        Call setPosData(Cnt)     'Get positions data

        Call VB6.SetItemString(lstPos, Cnt, m_PosData(Cnt).itmname)
    End Sub

    '----- 名前変更動作 -----
    Private Sub renamePos(ByRef bNew As Boolean)
        Dim dlg As frmName
        Dim Cnt As Short
        Dim InpName As String   ' Change name
        Dim Buffer() As Byte

        ' Blocks enableMenu while the modal dialog runs; it is recomputed at the end.
        m_bEdit = True
        Cnt = lstPos.SelectedIndex

        dlg = New frmName
        If bNew Then
            dlg.InpName = ""
        Else
            ' Renaming starts from the current text, while a new item starts blank.
            dlg.InpName = VB6.GetItemString(lstPos, Cnt)
        End If
        dlg.Text = My.Resources.str6460                                          'Change name
        dlg.ShowDialog()
        InpName = dlg.InpName

        '変更された？
        If InpName <> "" Then
            ' The byte length is measured in the encoding used for the current culture: gb2312 for
            ' zh-CN, the system default code page otherwise.
            If System.Threading.Thread.CurrentThread.CurrentCulture.IetfLanguageTag = "ja-JP" Then
                Buffer = System.Text.Encoding.Default.GetBytes(InpName)
            ElseIf System.Threading.Thread.CurrentThread.CurrentCulture.IetfLanguageTag = "zh-CN" Then
                Buffer = System.Text.Encoding.GetEncoding("gb2312").GetBytes(InpName)
            Else
                Buffer = System.Text.Encoding.Default.GetBytes(InpName)
            End If

            ' Only names under 25 bytes are stored. Under a double-byte code page, 12 full-width
            ' characters (24 bytes) are accepted and 13 are dropped without a message, leaving the
            ' old name.
            If UBound(Buffer) + 1 < 25 Then
                Call VB6.SetItemString(lstPos, Cnt, InpName)
                m_PosData(Cnt).itmname = InpName
            End If
        End If
        dlg.Dispose()
        dlg = Nothing
        m_bEdit = False
        enableMenu()                'Display control
    End Sub

    '----- 削除動作 -----
    Private Sub deletePos()
        Dim Cnt As Short
        Dim idx As Short

        Cnt = lstPos.SelectedIndex
        If lstPos.Items.Count > 1 Then
            For idx = Cnt + 1 To lstPos.Items.Count - 1
                m_PosData(idx - 1) = m_PosData(idx)
            Next idx
            'レコードを一つ減らす
            ReDim Preserve m_PosData(lstPos.Items.Count - 2)
        End If

        Call lstPos.Items.RemoveAt(Cnt)

        ' Example: deleting index 2 of 3 leaves 2 items, so Cnt is clamped to 1. Deleting the only
        ' item makes Cnt -1, and no selection is set.
        If Cnt > lstPos.Items.Count - 1 Then Cnt = lstPos.Items.Count - 1
        If Cnt >= 0 Then
            lstPos.ClearSelected()
            lstPos.SelectedIndex = Cnt
        End If

        selectIndex()
    End Sub

    '----- セレクト再設定 -----
    Private Sub selectIndex()
        Dim lp As Short
        Dim Sel As Boolean  'Select flag

        For lp = 0 To lstPos.Items.Count - 1
            If lp = lstPos.SelectedIndex Then
                Sel = True
                Exit For
            End If
            Sel = False
        Next lp

        If lp < lstPos.Items.Count Then
            Call lstPos.SetSelected(lp, Sel) 'Reflect in listbox
        End If
    End Sub

    '---------------------------------------------------
    '   現在位置データ設定
    '---------------------------------------------------
    Private Sub setPosData(ByRef idx As Short, Optional ByVal bOrgFlg As Boolean = False)
        Dim lp1 As Short, lp2 As Short ' Loop counter

        With m_PosData(idx)
            ' Change date
            If IsDate(.itmname) Then .itmname = Format(Now, "MM/dd HH:mm:ss")

            For lp1 = 0 To 1    ' Robot counter
                For lp2 = 0 To 8    ' Robot axis counter
                    .robot(lp1, lp2) = g_RobotPosition(lp1, lp2)
                Next lp2
                ' Get robot position
                If g_RobotKinematic(lp1, 0) IsNot Nothing Then
                    ' Loads the six joint angles into the solver so Cptob can produce the
                    ' Cartesian pose stored in rbtpi.
                    For lp2 = 0 To 5
                        g_RobotKinematic(lp1, 0).angle(lp2) = g_RobotPosition(lp1, lp2)
                    Next
                    ' When bOrgFlg is True, Cptob is skipped, so the stored pose is whatever the
                    ' solver already held rather than one computed from these joints.
                    If bOrgFlg = False Then     'オリジナル位置レコーダより起動された場合はCptob処理を実行しても位置を変更しない
                        g_RobotKinematic(lp1, 0).Cptob()
                    End If
                    .rbtpi(lp1).isp = g_RobotKinematic(lp1, 0).sp
                    ' Scaled by mc_CapUnit: a solver X of 1.25 is stored as 1250. A, B and C are
                    ' not scaled.
                    .rbtpi(lp1).ix = g_RobotKinematic(lp1, 0).X * mc_CapUnit
                    .rbtpi(lp1).iy = g_RobotKinematic(lp1, 0).Y * mc_CapUnit
                    .rbtpi(lp1).iz = g_RobotKinematic(lp1, 0).z * mc_CapUnit

                    .rbtpi(lp1).ia = g_RobotKinematic(lp1, 0).a
                    .rbtpi(lp1).ib = g_RobotKinematic(lp1, 0).b
                    .rbtpi(lp1).ic = g_RobotKinematic(lp1, 0).c
                Else
                    ' Robots without a solver instance get an all-zero pose; getPosData then
                    ' restores them from the nine stored joint values instead.
                    .rbtpi(lp1).isp = 0
                    .rbtpi(lp1).ix = 0
                    .rbtpi(lp1).iy = 0
                    .rbtpi(lp1).iz = 0
                    .rbtpi(lp1).ia = 0
                    .rbtpi(lp1).ib = 0
                    .rbtpi(lp1).ic = 0
                End If
            Next lp1

            ' Get positioner position
            For lp1 = 0 To 1        ' Positioner counter
                For lp2 = 0 To 5    ' Positioner axis counter
                    .posi(lp1, lp2) = g_PositionerPosition(lp1, lp2)
                Next lp2
            Next lp1

            ' Get device position
            For lp1 = 0 To 14
                .dev(lp1) = g_DevicePosition(lp1)
            Next lp1

            ' Get joint mark information
            For lp1 = 0 To 1        ' Robot counter
                ' Get joint mark position data
                Call frmView.Instance.GetJointMark(lp1, .jmkfname(lp1), .jmkpos(lp1), .jmknml(lp1))
            Next lp1

            ' Get tandem mode and torch number
            For lp1 = 0 To 1 ' Robot loop
                If g_bTandem(lp1) Then
                    ' The Boolean tandem flag is stored as 1 or 0, the form that getPosData and
                    ' CrtPtxtText expect.
                    .tdm(lp1) = 1
                Else
                    .tdm(lp1) = 0
                End If
                .trch(lp1) = g_TorchNo(lp1)
            Next

            ' Get search position
            For lp1 = 0 To 1
                For lp2 = 0 To 1
                    .search(lp1, lp2).isx = g_Search(lp1, lp2).isx
                    .search(lp1, lp2).isy = g_Search(lp1, lp2).isy
                    .search(lp1, lp2).isz = g_Search(lp1, lp2).isz
                Next lp2
            Next lp1
        End With
    End Sub

    ''' <summary>
    ''' Writes record idx back into the globals for the axes selected in m_MoveAxis, and updates the
    ''' view. When bSend is True it also shows the last motion and pushes the position through both
    ''' remote channels. The result is never assigned, so it returns False.
    ''' </summary>
    Private Function getPosData(ByRef idx As Short, ByRef bSend As Boolean) As Boolean
        Dim lp1 As Short, lp2 As Short

        '日時、経路ラベル移動
        If m_isIgnoreLbl Then
            ' In ignore-label mode record 0 never moves. Other records move only if PtxtCmdChk
            ' accepts the name, or the name contains digits/digits, as the timestamp defaults do.
            If idx = 0 Then
                GoTo no_move
            End If
            Dim Checker As New clsPtxtChk
            If Checker.PtxtCmdChk(m_PosData(idx).itmname) = False AndAlso _
            System.Text.RegularExpressions.Regex.IsMatch(m_PosData(idx).itmname, "\d{1,2}/\d{1,2}") = False Then
                GoTo no_move
            End If
        End If

        ' Lock control
        lstPos.Enabled = False

        With m_PosData(idx)
            ' 移動中の軸の条件
            For lp1 = 0 To 1    ' Robot counter
                If m_MoveAxis.robot(lp1) Then
                    If Not (g_RobotKinematic(lp1, 0) Is Nothing) Then
                        ' Robot position set
                        g_RobotKinematic(lp1, 0).sp = .rbtpi(lp1).isp
                        ' Undoes the mc_CapUnit scaling from setPosData: ix = 1250 becomes X =
                        ' 1.25.
                        g_RobotKinematic(lp1, 0).X = .rbtpi(lp1).ix / mc_CapUnit
                        g_RobotKinematic(lp1, 0).Y = .rbtpi(lp1).iy / mc_CapUnit
                        g_RobotKinematic(lp1, 0).z = .rbtpi(lp1).iz / mc_CapUnit
                        g_RobotKinematic(lp1, 0).a = .rbtpi(lp1).ia
                        g_RobotKinematic(lp1, 0).b = .rbtpi(lp1).ib
                        g_RobotKinematic(lp1, 0).c = .rbtpi(lp1).ic
                        ' Get rect data
                        If g_RobotKinematic(lp1, 0).cbtop(True) Then
                            For lp2 = 0 To 5
                                g_RobotPosition(lp1, lp2) = g_RobotKinematic(lp1, 0).angle(lp2)
                            Next
                            For lp2 = 6 To 8
                                g_RobotPosition(lp1, lp2) = .robot(lp1, lp2)
                            Next lp2
                        Else
                            ' The message names the robot (R1 or R2). The stored joints are used
                            ' instead, and Cptob recomputes the pose they give.
                            System.Windows.Forms.MessageBox.Show(My.Resources.str9450 & ":R" & (lp1 + 1), "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                            For lp2 = 0 To 5
                                g_RobotPosition(lp1, lp2) = .robot(lp1, lp2)
                            Next lp2
                            For lp2 = 0 To 5
                                g_RobotKinematic(lp1, 0).angle(lp2) = .robot(lp1, lp2)
                            Next
                            g_RobotKinematic(lp1, 0).Cptob()
                            'compensation value recalculate
                            g_RobotPosition(lp1, 6) = (.robot(lp1, 6) + .rbtpi(lp1).ix) - (g_RobotKinematic(lp1, 0).X * mc_CapUnit)
                            g_RobotPosition(lp1, 7) = (.robot(lp1, 7) + .rbtpi(lp1).iy) - (g_RobotKinematic(lp1, 0).Y * mc_CapUnit)
                            g_RobotPosition(lp1, 8) = (.robot(lp1, 8) + .rbtpi(lp1).iz) - (g_RobotKinematic(lp1, 0).z * mc_CapUnit)
                        End If
                    Else
                        ' Without a solver all nine stored values are copied directly.
                        For lp2 = 0 To 8
                            g_RobotPosition(lp1, lp2) = .robot(lp1, lp2)
                        Next lp2
                    End If
                End If
            Next lp1

            For lp1 = 0 To 1    ' Positioner counter
                If m_MoveAxis.posi(lp1) Then
                    For lp2 = 0 To 5   ' Positioner axis counter
                        g_PositionerPosition(lp1, lp2) = .posi(lp1, lp2)
                    Next lp2
                End If
            Next lp1

            For lp1 = 0 To 14   ' Input/Output counter
                ' The device flag is all-or-nothing: all 15 device values are restored, or none.
                If m_MoveAxis.dev Then
                    g_DevicePosition(lp1) = .dev(lp1)
                End If
            Next lp1

            ' Disp joint information
            For lp1 = 0 To 1        ' Robot counter
                ' Empty joint-mark names leave the view's current marks unchanged.
                If .jmkfname(lp1) <> "" Then
                    Call frmView.Instance.SetJointMark(lp1, .jmkfname(lp1), .jmkpos(lp1), .jmknml(lp1))
                End If
            Next lp1

            For lp1 = 0 To 1 ' Tandem mode and torch number settings
                ' Any value other than 1 is treated as 0 and written back into the record as 0.
                ' Example: a torch number of 2 becomes 0 in both g_TorchNo and the record.
                If .tdm(lp1) = 1 Then
                    g_bTandem(lp1) = True
                Else
                    g_bTandem(lp1) = False
                    .tdm(lp1) = 0
                End If
                If .trch(lp1) = 1 Then
                    g_TorchNo(lp1) = 1
                Else
                    g_TorchNo(lp1) = 0
                    .trch(lp1) = 0
                End If

                ' The view's torch and tandem display changes only while the view is open.
                If g_DispCtrl.m_View Then frmView.Instance.ChangeRobotTorch(lp1, .trch(lp1), .tdm(lp1))
            Next

            ' Get search position
            For lp1 = 0 To 1
                For lp2 = 0 To 1
                    g_Search(lp1, lp2).isx = .search(lp1, lp2).isx
                    g_Search(lp1, lp2).isy = .search(lp1, lp2).isy
                    g_Search(lp1, lp2).isz = .search(lp1, lp2).isz
                Next lp2
            Next lp1

            ' Send my position positive
            If bSend Then
                Call frmView.Instance.DisplayLastMotion(True, False)

                For lp1 = 0 To 1    ' Open Communication
                    Call g_CommRemote(lp1).SendMyPosition()
                    Call g_CommRemote(lp1).GetRobotPosition(True)
                Next lp1
            End If

        End With
        ' Lock release
        lstPos.Enabled = True
' Target of the ignore-label skips. Those jumps happen before the list is disabled, so nothing
' needs releasing here.
no_move:
    End Function

    '----- 上へ移動 -----
    Private Sub MoveUpDown(ByRef bUp As Boolean)
        Dim Cnt As Short
        Dim Buf As PosData

        m_bEdit = True
        Buf = New PosData  'レコード退避用
        Buf.Initialize()
        Cnt = lstPos.SelectedIndex
        ' Buf keeps the moving record's references while its slot is overwritten by the neighbour.
        Buf = m_PosData(Cnt) 'レコード退避

        If bUp Then '上へ
            If Cnt = 0 Then Exit Sub
            m_PosData(Cnt) = m_PosData(Cnt - 1) 'レコード入れ替え①
            Call VB6.SetItemString(lstPos, Cnt, VB6.GetItemString(lstPos, Cnt - 1))
            m_PosData(Cnt - 1) = Buf 'レコード入れ替え②
            Call VB6.SetItemString(lstPos, Cnt - 1, Buf.itmname)
            lstPos.ClearSelected()
            lstPos.SelectedIndex = Cnt - 1
        Else '下へ
            If Cnt = lstPos.Items.Count - 1 Then Exit Sub
            m_PosData(Cnt) = m_PosData(Cnt + 1) 'レコード入れ替え①
            Call VB6.SetItemString(lstPos, Cnt, VB6.GetItemString(lstPos, Cnt + 1))
            m_PosData(Cnt + 1) = Buf 'レコード入れ替え②
            Call VB6.SetItemString(lstPos, Cnt + 1, Buf.itmname)
            lstPos.ClearSelected()
            lstPos.SelectedIndex = Cnt + 1
        End If

        m_bEdit = False
        enableMenu()
    End Sub


    '位置項目の送る軸サブメニュークリックイベント
    Public Sub mnSub2Axis_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnSub2Axis.Click
        Dim Index As Short = mnSub2Axis.GetIndex(eventSender)

        ' Reverse the status of the menu item isChecked
        mnSub2Axis.Item(Index).Checked = (mnSub2Axis.Item(Index).Checked = False)

        Select Case Index
            Case 0 To 1
                m_MoveAxis.robot(Index) = mnSub2Axis.Item(Index).Checked
            Case mnSub2AxisClassId.mnSub2Axis_0PosiId  'Positioner
                m_MoveAxis.posi(0) = mnSub2Axis.Item(Index).Checked
            Case mnSub2AxisClassId.mnSub2Axis_0DevId   'I/O
                m_MoveAxis.dev = mnSub2Axis.Item(Index).Checked
        End Select

        enableMenu()

        If g_DispCtrl.m_View Then frmView.Instance.Activate()
    End Sub

    Private Sub frmRecorder_Paint(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Every paint marks the recorder as shown; FormClosing checks this flag before offering to
        ' save and then clears it.
        g_DispCtrl.m_Recorder = True
    End Sub

    ''' <summary>
    ''' Checks the conditions before opening the limit dialog. A file must be open and at least one
    ''' selected point must pass PtxtCmdChk. The last selected line must have EXMOVJ as its second
    ''' space-separated token. At most 500 points may be selected, and the solver's tooly, toola and
    ''' toolc must all be 0. ChkRobot must pass. The form is minimized while the modal dialog is
    ''' shown.
    ''' </summary>
    Public Sub LanmevelOut_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Checker As New clsRobotChk
        Dim dlg As New frmRobotLimit
        If String.IsNullOrEmpty(m_FilePath) Then
            MessageBox.Show("位置レコーダファイルを開いて下さい。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If lstPos.SelectedIndices.Count < 1 Then
            MessageBox.Show("教示点を選択して下さい。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim zz As Integer

        Dim Checker2 As New clsPtxtChk
        Dim PtxtCount As Integer = 0
        Dim Cnt As Integer
        For zz = 0 To lstPos.SelectedIndices.Count - 1
            Cnt = lstPos.SelectedIndices(zz)
            If Checker2.PtxtCmdChk(m_PosData(Cnt).itmname) = True Then
                PtxtCount += 1
            End If
        Next

        If PtxtCount = 0 Then
            MessageBox.Show("教示点が有りません。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Mujin連続出力機能追加
        Cnt = lstPos.SelectedIndices(lstPos.SelectedIndices.Count - 1)
        Dim chkJump As Boolean = False
        ' Example: "0005 EXMOVJ P1" splits on single spaces into "0005", "EXMOVJ", "P1", so
        ' chkJump becomes True.
        Dim mySplit As String() = Split(m_PosData(Cnt).itmname.Trim, " ")
        If mySplit.Length >= 2 Then
            If mySplit(1) = "EXMOVJ" Then
                chkJump = True
            End If
        End If

        If lstPos.SelectedIndices.Count > 500 Then
            MessageBox.Show("入力できる教示点数は最大５００点です", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf Not (g_RobotKinematic(g_RobotGroup, 0).tooly = 0 And g_RobotKinematic(g_RobotGroup, 0).toola = 0 And g_RobotKinematic(g_RobotGroup, 0).toolc = 0) Then
            MessageBox.Show("ツールパラメータＴｙ、Ｔａ、Ｔｃは０にして下さい。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf chkJump = False Then
            MessageBox.Show("命令の最後はEXMOVJにして下さい。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            If Checker.ChkRobot = False Then Exit Sub
            Me.WindowState = FormWindowState.Minimized
            dlg.ShowDialog()
            dlg.Dispose()
            Me.WindowState = FormWindowState.Normal

        End If
    End Sub


    ''' <summary>
    ''' Writes a Shift_JIS tab-separated file with an axis-flag line, a header line, record 0, then
    ''' each selected record after 0 that PtxtCmdChk accepts. Returns False if the file cannot be
    ''' opened or writing fails. It also returns False, and deletes the file, when a positioner
    ''' value is outside the limits or the user declines to continue past points that may be out of
    ''' range.
    ''' </summary>
    Public Function LanmevelPtxtWrite(ByVal file As String, ByVal limit(,) As Double) As Boolean
        LanmevelPtxtWrite = True
        Dim Checker2 As New clsPtxtChk
        Dim CheckOK As Boolean = True
        Dim stw As System.IO.StreamWriter
        Try
            stw = New System.IO.StreamWriter(file, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
        Catch ex As Exception
            MessageBox.Show("MUJIN用位置レコーダファイル作成異常です。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

        Dim i As Integer
        Dim strData As String        'Buffer for wirting text file
        ' Five flags in this order: robot 1, robot 2, positioner 1, positioner 2, devices. With
        ' Load's defaults the line is #Axis 1 1 1 0 1.
        strData = "#Axis" & vbTab
        Dim sTurn As String
        For i = 0 To 1
            If m_MoveAxis.robot(i) Then
                sTurn = "1"
            Else
                sTurn = "0"
            End If
            strData = strData & sTurn & vbTab
        Next i
        'Positioner axis counter
        For i = 0 To 1
            If m_MoveAxis.posi(i) Then
                sTurn = "1"
            Else
                sTurn = "0"
            End If
            strData = strData & sTurn & vbTab
        Next i
        If m_MoveAxis.dev Then
            sTurn = "1"
        Else
            sTurn = "0"
        End If
        strData = strData & sTurn

        stw.WriteLine(strData)

        strData = "#Name" & vbTab & "RB1 SP" & vbTab & "RB1 X" & vbTab & "RB1 Y" & vbTab & "RB1 Z" & vbTab _
        & "RB1 A" & vbTab & "RB1 B" & vbTab & "RB1 C" & vbTab & "RB1 1" & vbTab & "RB1 2" & vbTab _
        & "RB1 3" & vbTab & "RB1 4" & vbTab & "RB1 5" & vbTab & "RB1 6" & vbTab _
        & "RB1 R" & vbTab & "RB1 S" & vbTab & "RB1 T" & vbTab & "RB1 U" & vbTab & "RB1 V" & vbTab & "RB1 W" & vbTab _
        & "RB1 J" & vbTab & "RB1 K" & vbTab & "RB1 L" & vbTab _
        & "RB2 SP" & vbTab & "RB2 X" & vbTab & "RB2 Y" & vbTab & "RB2 Z" & vbTab _
        & "RB2 A" & vbTab & "RB2 B" & vbTab & "RB2 C" & vbTab & "RB2 1" & vbTab & "RB2 2" & vbTab _
        & "RB2 3" & vbTab & "RB2 4" & vbTab & "RB2 5" & vbTab & "RB2 6" & vbTab _
        & "RB2 R" & vbTab & "RB2 S" & vbTab & "RB2 T" & vbTab & "RB2 U" & vbTab & "RB2 V" & vbTab & "RB1 W" & vbTab _
         & "RB2 J" & vbTab & "RB2 K" & vbTab & "RB1 L"
        strData = strData & vbTab & "DEV1" & vbTab & "DEV2" & vbTab & "DEV3" & vbTab & "DEV4" & vbTab & "DEV5" & vbTab & "DEV6" & vbTab & "DEV7" _
        & vbTab & "DEV8" & vbTab & "DEV9" & vbTab & "DEV10" & vbTab & "DEV11" & vbTab & "DEV12" & vbTab & "DEV13" & vbTab & "DEV14" & vbTab & "DEV15" _
        & vbTab & "J1 FRAME" & vbTab & "J1 PX" & vbTab & "J1 PY" & vbTab & "J1 PZ" _
        & vbTab & "J1 NX" & vbTab & "J1 NY" & vbTab & "J1 NZ" _
        & vbTab & "J2 FRAME" & vbTab & "J2 PX" & vbTab & "J2 PY" & vbTab & "J2 PZ" _
        & vbTab & "J2 NX" & vbTab & "J2 NY" & vbTab & "J2 NZ" & vbTab & "RB1 Tdm" & vbTab & "RB1 Trch" & vbTab & "RB2 Tdm" _
        & vbTab & "RB2 Trch" & vbTab & "RB3 Tdm" & vbTab & "RB3 Trch"

        strData = strData & vbTab & "RB1 S1X" & vbTab & "RB1 S1Y" & vbTab & "RB1 S1Z" & vbTab & "RB1 S2X" & vbTab & "RB1 S2Y" & vbTab & "RB1 S2Z" _
        & vbTab & "RB2 S1X" & vbTab & "RB2 S1Y" & vbTab & "RB2 S1Z" & vbTab & "RB2 S2X" & vbTab & "RB2 S2Y" & vbTab & "RB2 S2Z"

        stw.WriteLine(strData)
        Dim TextOk As Boolean = True
        Dim OutOk As Boolean = True
        Dim NgBuf As New List(Of String)
        Dim sBuf As String
        Dim n As Integer
        Try
            ' Record 0 is always written first, whether or not it is selected.
            strData = CrtPtxtText(0)
            stw.WriteLine(strData)
            For i = 0 To lstPos.SelectedIndices.Count - 1
                n = lstPos.SelectedIndices(i)
                ' Index 0 was already written above.
                If n = 0 Then Continue For
                If Checker2.PtxtCmdChk(m_PosData(n).itmname) = True Then
                    ' The first positioner failure stops the loop, and the file is deleted after
                    ' the Try block.
                    TextOk = CheckUV(n, limit)
                    If TextOk = False Then
                        MessageBox.Show("選択した教示点のポジショナUV値がソフトリミットの範囲外です。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                    ' CheckRange returns "1" when the point is reachable and the record name
                    ' otherwise; those names are collected for one warning.
                    sBuf = CheckRange(n, limit)
                    If sBuf <> "1" Then
                        NgBuf.Add(sBuf)
                    End If
                    strData = CrtPtxtText(n)
                    stw.WriteLine(strData)
                End If
            Next i
            stw.Close()
        Catch ex As Exception
            MessageBox.Show("MUJIN用位置レコーダファイル作成異常です。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            CheckOK = False
        Finally
            stw.Close()
        End Try
        If NgBuf.Count >= 1 Then
            Dim YNBuf As String = ""
            ' The names are listed one per line in the continue-or-stop prompt.
            For Each str As String In NgBuf
                YNBuf = YNBuf & str & vbCrLf
            Next
            Dim result As DialogResult
            result = MessageBox.Show("以下の教示点は動作範囲外の可能性があります。" & vbCrLf _
                                    & "解析を続けますか？" & vbCrLf & YNBuf _
         , "Error", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            If result = Windows.Forms.DialogResult.No Then OutOk = False
        End If
        If TextOk = False Or OutOk = False Then
            System.IO.File.Delete(file)
            CheckOK = False
        End If
        Return CheckOK
    End Function

    ''' <summary>
    ''' Gathers the selected records after index 0 that PtxtCmdChk accepts and hands them to the
    ''' edit form. Assignment copies each structure, but its arrays are shared with m_PosData. If
    ''' nothing matches, selData stays Nothing.
    ''' </summary>
    Private Sub _tlbPos_Btn6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tlbPos_Btn6.Click

        If lstPos.SelectedIndices.Count = 0 Then Return
        Dim selData() As PosData
        Dim zz As Integer
        Dim Cnt As Integer
        Dim Checker2 As New clsPtxtChk
        Dim PtxtCount As Integer = 0
        For zz = 0 To lstPos.SelectedIndices.Count - 1
            Cnt = lstPos.SelectedIndices(zz)
            If Cnt = 0 Then Continue For
            If Checker2.PtxtCmdChk(m_PosData(Cnt).itmname) = True Then
                ReDim Preserve selData(PtxtCount)
                selData(PtxtCount) = m_PosData(Cnt)
                PtxtCount += 1
            End If
        Next

        With frmRecorderEdit.Instance
            .setPosData(selData)
            .Show()
            .initialize()
        End With
    End Sub

    ''' <summary>
    ''' Copies each edited record into every record with the same name. Option Compare Text makes
    ''' the match ignore case, and duplicates are all updated. Records with no match stay unchanged.
    ''' </summary>
    Public Function reflectRecorderPos(ByVal editPos() As PosData)
        For i As Integer = 0 To editPos.Length - 1
            For ii As Integer = 0 To m_PosData.Length - 1
                If m_PosData(ii).itmname = editPos(i).itmname Then
                    m_PosData(ii).DeepCopyFrom(editPos(i))
                End If
            Next
        Next
    End Function

    ''' <summary>
    ''' Checks positioner 1 axes 0 and 1 against limit rows 9 and 10, column 0 being the minimum and
    ''' column 1 the maximum. Example: a value of 95 with a maximum of 90 returns False.
    ''' </summary>
    Private Function CheckUV(ByVal pos As Integer, ByVal limit(,) As Double) As Boolean
        CheckUV = True
        With m_PosData(pos)
            For i As Integer = 0 To 1
                If .posi(0, i) < limit(i + 9, 0) Then
                    CheckUV = False
                End If
                If .posi(0, i) > limit(i + 9, 1) Then
                    CheckUV = False
                End If
            Next
        End With
    End Function

    ''' <summary>
    ''' Tests whether robot 1's point can be reached once the positioner takes the part that fits
    ''' within limit rows 6 to 8. Returns the record name if not, "1" otherwise. It leaves the
    ''' g_RobotGroup solver holding the test values.
    ''' </summary>
    Private Function CheckRange(ByVal pos As Integer, ByVal limit(,) As Double) As String

        Dim tcx(2) As Double
        ' Total target per axis: the stored scaled pose plus the compensation values 6 to 8.
        tcx(0) = m_PosData(pos).rbtpi(0).ix + m_PosData(pos).robot(0, 6)
        tcx(1) = m_PosData(pos).rbtpi(0).iy + m_PosData(pos).robot(0, 7)
        tcx(2) = m_PosData(pos).rbtpi(0).iz + m_PosData(pos).robot(0, 8)
        With g_RobotKinematic(g_RobotGroup, 0)
            .angle(0) = 0
            .angle(1) = 0
            .angle(2) = 0
            .angle(3) = 0
            ' Reference posture: all joints 0 except axis 4, which is -90 for SF200 and FS120 and
            ' +90 for other types; Cptob gives its Cartesian point.
            Select Case g_RobotAttribute(g_RobotGroup, 0).m_RobotType
                Case ROBOT_TYPE.SF200, ROBOT_TYPE.FS120
                    .angle(4) = -90
                Case Else
                    .angle(4) = 90
            End Select
            .angle(5) = 0
            .cptob()
        End With

        Dim mon(2) As Double
        mon(0) = tcx(0) - (g_RobotKinematic(g_RobotGroup, 0).x * mc_CapUnit)
        mon(1) = tcx(1) - (g_RobotKinematic(g_RobotGroup, 0).y * mc_CapUnit)
        mon(2) = tcx(2) - (g_RobotKinematic(g_RobotGroup, 0).z * mc_CapUnit)
        ' mon is the offset from the reference point, clamped to the limits. Example: target X
        ' 1500 and reference 800 give 700; with a maximum of 500, mon is 500.
        If mon(0) < limit(6, 0) Then mon(0) = limit(6, 0)
        If mon(1) < limit(7, 0) Then mon(1) = limit(7, 0)
        If mon(2) < limit(8, 0) Then mon(2) = limit(8, 0)

        If mon(0) > limit(6, 1) Then mon(0) = limit(6, 1)
        If mon(1) > limit(7, 1) Then mon(1) = limit(7, 1)
        If mon(2) > limit(8, 1) Then mon(2) = limit(8, 1)

        Dim pls(2) As Double
        ' The remainder the robot must cover: 1500 - 500 = 1000, set as x = 1.0 before cbtop tries
        ' to solve it.
        pls(0) = tcx(0) - mon(0)
        pls(1) = tcx(1) - mon(1)
        pls(2) = tcx(2) - mon(2)
        With g_RobotKinematic(g_RobotGroup, 0)
            .x = pls(0) / 1000
            .y = pls(1) / 1000
            .z = pls(2) / 1000
        End With
        If g_RobotKinematic(g_RobotGroup, 0).cbtop(True) = False Then
            Return m_PosData(pos).itmname
        Else
            Return "1"
        End If


    End Function

    ''' <summary>
    ''' One line per record, in the column order of the header in LanmevelPtxtWrite.
    ''' </summary>
    Private Function CrtPtxtText(ByVal pos As Integer) As String
        ' Per robot: speed and pose (7), then 9 joint values and 6 positioner values, matching the
        ' 22 header columns per robot. Numbers are joined as text in the current culture's format.
        Dim i As Integer
        Dim ii As Integer
        Dim strData As String
        With m_PosData(pos)
            strData = .itmname
            For i = 0 To 1 'Robot axis counter
                strData = strData & vbTab & .rbtpi(i).isp & vbTab & .rbtpi(i).ix & vbTab & .rbtpi(i).iy & vbTab & .rbtpi(i).iz & vbTab _
                & .rbtpi(i).ia & vbTab & .rbtpi(i).ib & vbTab & .rbtpi(i).ic

                For ii = 0 To 8 'Robot axis counter
                    strData = strData & vbTab & .robot(i, ii)
                Next ii
                For ii = 0 To 5 'Positioner axis counter
                    strData = strData & vbTab & .posi(i, ii)
                Next ii
            Next i

            'Input/Output counter
            For i = 0 To 14
                strData = strData & vbTab & .dev(i)
            Next i

            ' Joint mark
            For i = 0 To 1 ' Robot loop
                strData = strData & vbTab & .jmkfname(i) _
                & vbTab & .jmkpos(i).X _
                & vbTab & .jmkpos(i).Y _
                & vbTab & .jmkpos(i).Z _
                & vbTab & .jmknml(i).X _
                & vbTab & .jmknml(i).Y _
                & vbTab & .jmknml(i).Z
            Next

            'Tandem, torch number
            For i = 0 To 1
                strData = strData & vbTab & .tdm(i) & vbTab & .trch(i)
            Next

            ' The two empty fields fill the RB3 Tdm and RB3 Trch header columns.
            strData = strData & vbTab & vbTab
            ' Search position
            For i = 0 To 1 ' Robot loop
                strData = strData & vbTab & .search(i, 0).isx _
                                & vbTab & .search(i, 0).isy _
                                & vbTab & .search(i, 0).isz
                strData = strData & vbTab & .search(i, 1).isx _
                                & vbTab & .search(i, 1).isy _
                                & vbTab & .search(i, 1).isz
            Next
        End With

        Return strData
    End Function

    ''' <summary>
    ''' Order matters here. The current list is first saved to Lanmevel_Work.PTXT in the program
    ''' folder, then the JSON file and pitch are chosen, then the converter runs. Every early exit
    ''' restores the minimized window.
    ''' </summary>
    Public Sub LanmevelIn_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Refuses while the automatic job list is open, or when no file is loaded or the list is
        ' empty. The current list is saved to the work file before anything else.
        If g_DispCtrl.m_AutoJobList Then
            MessageBox.Show("自動プロ操作を終了して下さい。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        ElseIf String.IsNullOrEmpty(m_FilePath) Then
            MessageBox.Show("位置レコーダファイルを開いて下さい。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        ElseIf lstPos.Items.Count < 1 Then
            MessageBox.Show("位置レコーダファイルを開いて下さい。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim FilePath As String = My.Application.Info.DirectoryPath & "\" & "Lanmevel_Work.PTXT"
        Try
            saveFile(FilePath)
        Catch ex As Exception
            MessageBox.Show("ファイル作成異常です。" & vbCrLf & FilePath, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' The form stays minimized while the dialogs run; every early return below restores it.
        Me.WindowState = FormWindowState.Minimized

        Dim file As String = ""
        Dim dlgOk As Boolean = JsonFileDlg(file)
        If dlgOk = False Then
            Me.WindowState = FormWindowState.Normal
            Exit Sub
        End If


        JsonFileName = System.IO.Path.GetFileNameWithoutExtension(file)


        Dim f As New frmSetPitch
        If f.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            f.Dispose()
            Me.WindowState = FormWindowState.Normal
            Exit Sub
        End If
        f.Dispose()

        Dim m_LanmevelCnv As New EltaVex.LanmevelCnv
        ' The converter takes the robot and work model paths plus the chosen JSON file; any
        ' non-zero result is treated as failure.
        Dim ErrNo As Integer = m_LanmevelCnv.Convert(g_ModelPath.defRobotPath, g_ModelPath.defWorkPath, file)
        If ErrNo <> 0 Then
            MessageBox.Show("JSONファイル位置レコーダ変換が異常です。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.WindowState = FormWindowState.Normal
            Exit Sub
        End If

        ' The form stays disabled until frmSelPoint closes, when SelPoint_FormClosed re-enables
        ' and restores it.
        Me.Enabled = False
        With frmSelPoint.Instance
            .SetAutoPro = False
            .Left = 50
            .Top = 100
            .StartPosition = System.Windows.Forms.FormStartPosition.Manual
            .Show()
            AddHandler .FormClosed, AddressOf SelPoint_FormClosed
        End With
    End Sub

    ''' <summary>
    ''' Starts in the folder stored by clsLanmevelReg and stores the folder of the chosen file back.
    ''' </summary>
    Private Function JsonFileDlg(ByRef file As String) As Boolean
        ' Returns True only when a file is chosen; otherwise file is left untouched.
        ' RestoreDirectory puts the process's current folder back after the dialog.
        Dim StDlg As OpenFileDialog = New OpenFileDialog()
        Dim Ret As Boolean = False
        Dim lanmevelReg As clsLanmevelReg = New clsLanmevelReg()
        StDlg.InitialDirectory = lanmevelReg.JsonPath
        StDlg.Filter = "*.JSON|*.JSON"
        StDlg.Title = "ファイルを選択して下さい"
        StDlg.RestoreDirectory = True
        If StDlg.ShowDialog() = DialogResult.OK Then
            Ret = True
            file = StDlg.FileName
            lanmevelReg.JsonPath = System.IO.Path.GetDirectoryName(file)
        End If
        StDlg.Dispose()
        Return Ret
    End Function

    ''' <summary>
    ''' Undoes what LanmevelIn_Click did before showing frmSelPoint.
    ''' </summary>
    Private Sub SelPoint_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        Me.Enabled = True
        Me.WindowState = FormWindowState.Normal
    End Sub

    ''' <summary>
    ''' For each selected line starting with "$IN$", records its list index, the teaching point
    ''' found by GetTeachPos, and the text from character 5 on. Example: "$IN$ WAIT" adds "WAIT".
    ''' pos and inpos are cleared first but cmd is only appended to. Returns True if any line
    ''' matched.
    ''' </summary>
    Public Function GetInsLanmevel(ByRef pos As List(Of Integer), ByRef inpos As List(Of Integer), ByRef cmd As List(Of String)) As Boolean
        Dim zz As Integer
        Dim buf As Integer = 0
        GetInsLanmevel = False
        pos.Clear()
        inpos.Clear()
        Dim ind As Integer = -1
        For zz = 0 To lstPos.Items.Count - 1
            ind = m_PosData(zz).itmname.IndexOf("$IN$")
            If lstPos.GetSelected(zz) And ind = 0 Then
                buf = GetTeachPos(zz)
                pos.Add(zz)
                inpos.Add(buf)
                cmd.Add(m_PosData(zz).itmname.Substring(5))
                GetInsLanmevel = True
            End If
        Next
    End Function

    ''' <summary>
    ''' Looks forward from start for the first name whose first token is an integer and returns it
    ''' minus 1. Example: from "$IN$ X" followed by "0012 MOVL", it returns 11. If none is found, it
    ''' scans back from the end and returns the number as is. A name with fewer than two tokens
    ''' stops either scan.
    ''' </summary>
    Private Function GetTeachPos(ByVal start As Integer) As Integer
        Dim i As Integer
        Dim retVal As Integer = -1
        Dim tempStr(2) As String
        For i = start To lstPos.Items.Count - 1
            tempStr = Split(m_PosData(i).itmname.Trim, " ")
            If tempStr.Length < 2 Then
                Return retVal
            End If
            If Integer.TryParse(tempStr(0), retVal) Then
                Return retVal - 1
            End If
        Next
        For i = lstPos.Items.Count - 1 To 0 Step -1
            tempStr = Split(m_PosData(i).itmname.Trim, " ")
            If tempStr.Length < 2 Then
                Return retVal
            End If
            If Integer.TryParse(tempStr(0), retVal) Then
                Return retVal
            End If
        Next
        Return retVal
    End Function

    ''' <summary>
    ''' Restores a record without sending it and reports the robot and positioner flags; rEx and pEx
    ''' need at least two elements.
    ''' </summary>
    Public Sub SetPosition(ByVal pos As Integer, ByRef rEx() As Boolean, ByRef pEx() As Boolean)
        Dim i As Integer
        getPosData(pos, False)
        For i = 0 To 1
            rEx(i) = m_MoveAxis.robot(i)
            pEx(i) = m_MoveAxis.posi(i)
        Next
    End Sub
    Public Sub ignoreLbl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The item text turns blue while labels are skipped and black when they are restored
        ' again.
        If m_isIgnoreLbl = False Then
            mnPoint.DropDownItems("ignoreLbl").ForeColor = Color.Blue
            m_isIgnoreLbl = True
        Else
            mnPoint.DropDownItems("ignoreLbl").ForeColor = Color.Black
            m_isIgnoreLbl = False
        End If
    End Sub
End Class
