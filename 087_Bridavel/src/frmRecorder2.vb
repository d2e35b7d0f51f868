' Keeps a list of recorded points, where each point is a snapshot of the global robot joint
' values, Cartesian poses, positioner and device axes, joint marks, torch and tandem flags and
' search values. m_PosData entry i belongs to lstPos item i, and every list edit changes both
' together. setPosData captures the global state into an entry. getPosData writes a chosen entry
' back to the globals, only for the axis groups enabled in m_MoveAxis, and can then push the
' result to the view and the remote links. The menu and toolbar handlers call enableMenu after
' each action to refresh which commands are allowed.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports Microsoft.DirectX

Partial Friend Class frmRecorder2
    ''' <summary>
    ''' Fixed-layout record: a 24-character name, 2x9 integer robot values, 2x6 positioner values
    ''' and 15 device values. VBFixedArray bounds are upper bounds, so (1, 8) means indexes 0..1 by
    ''' 0..8.
    ''' </summary>
    Private Structure OldPosData
        <VBFixedString(24), Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=24)> Dim itmname() As Char
        <VBFixedArray(1, 8)> Dim robot(,) As Integer
        <VBFixedArray(1, 5)> Dim posi(,) As Integer
        <VBFixedArray(14)> Dim dev() As Integer
        ''' <summary>
        ''' Array fields of a Structure start as Nothing, so Initialize must run before any element
        ''' is touched; the ReDim bounds match the attributes.
        ''' </summary>
        Public Sub Initialize()
            ReDim robot(1, 8)
            ReDim posi(1, 5)
            ReDim dev(14)
        End Sub
    End Structure
    ''' <summary>
    ''' One recorded point. Index 0 and 1 are the two robots or positioners: Cartesian pose, 9 robot
    ''' values, 6 positioner values, 15 shared device values, joint mark file, position and normal,
    ''' tandem flag, torch number, and a 2x2 grid of search values.
    ''' </summary>
    Private Structure PosData
        Dim itmname As String
        <VBFixedArray(1)> Dim rbtpi() As Positi
        <VBFixedArray(1, 8)> Dim robot(,) As Single
        <VBFixedArray(1, 5)> Dim posi(,) As Single
        <VBFixedArray(14)> Dim dev() As Single
        <VBFixedArray(1)> Dim jmkfname() As String
        <VBFixedArray(1)> Dim jmkpos() As Vector3
        <VBFixedArray(1)> Dim jmknml() As Vector3
        <VBFixedArray(1)> Dim tdm() As Byte
        <VBFixedArray(1)> Dim trch() As Byte
        <VBFixedArray(1, 1)> Dim search(,) As SearchInfo
        ''' <summary>
        ''' Must be called before field access or DeepCopyFrom, because the arrays are Nothing until
        ''' this ReDim runs.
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
        ''' Copies element by element into this record's own arrays. Plain structure assignment
        ''' would copy only the array references, leaving two records sharing and mutating the same
        ''' arrays. Both records must already be initialized with the same bounds.
        ''' </summary>
        Public Sub DeepCopyFrom(source As PosData)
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
    ''' Selects which axis groups getPosData writes back to the globals: one flag per robot, one per
    ''' positioner and one for all 15 device values.
    ''' </summary>
    Private Structure MoveAxis
        <VBFixedArray(1)> Dim robot() As Boolean
        <VBFixedArray(1)> Dim posi() As Boolean
        Dim dev As Boolean
        Public Sub Initialize()
            ReDim robot(1)
            ReDim posi(1)
        End Sub
    End Structure
    ''' <summary>
    ''' Cartesian robot pose: isp comes from the kinematic sp, ix/iy/iz are positions scaled by
    ''' mc_CapUnit, and ia/ib/ic are orientation values stored unscaled.
    ''' </summary>
    Private Structure Positi
        Dim isp As Byte
        Dim ix As Single
        Dim iy As Single
        Dim iz As Single
        Dim ia As Single
        Dim ib As Single
        Dim ic As Single
    End Structure
    Public Structure SearchInfo
        Dim isx As Integer
        Dim isy As Integer
        Dim isz As Integer
    End Structure
    ''' <summary>
    ''' Scale between the kinematic X/Y/Z and the stored ix/iy/iz. Example: X = 0.25 is stored as
    ''' 250 and read back as 250 / 1000 = 0.25.
    ''' </summary>
    Const mc_CapUnit As Short = 1000
    ''' <summary>
    ''' While True, enableMenu returns at once. It is set around the rename dialog and the
    ''' MoveUpDown swap.
    ''' </summary>
    Dim m_bEdit As Boolean
    ''' <summary>
    ''' Parallel to lstPos items. After a clear it holds one initialized slot while the list is
    ''' empty, so its upper bound can equal the item count rather than count - 1.
    ''' </summary>
    Dim m_PosData() As frmRecorder.PosData
    Dim m_MoveAxis As MoveAxis
    Dim m_FilePath As String
    ''' <summary>
    ''' Form width in twips captured at load; Resize never lets the form become narrower than this.
    ''' </summary>
    Dim m_WinWidth As Integer
    ''' <summary>
    ''' Set by an unmodified Up/Down key press so that the next selection change recalls the point.
    ''' Mouse single clicks only select; a double click recalls.
    ''' </summary>
    Dim m_bKeyUpDown As Boolean
    Private Shared _instance As frmRecorder2
    ''' <summary>
    ''' Lazily creates the form and replaces it once it has been disposed, so a closed form is never
    ''' reused.
    ''' </summary>
    Public Shared ReadOnly Property Instance As frmRecorder2
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New frmRecorder2()
            End If
            Return _instance
        End Get
    End Property
    ''' <summary>
    ''' With entries present, asks (str8701) whether to save first and saves on Yes. In both cases
    ''' it then clears the list through the New handler.
    ''' </summary>
    Public Sub InitList()
        Dim nOut As Short
        If lstPos.Items.Count > 0 Then
            nOut = frmMsgBox.Instance.Disp(My.Resources.str8701, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "")
            If nOut = vbYes Then
                saveFile()
            End If
        End If
        ' Passing menu item 0 runs Case 0 of the handler, which empties lstPos, resets m_PosData
        ' to one slot and forgets the file path.
        mnSubFile_Click(mnSubFile.Item(0), New System.EventArgs())
    End Sub
    Private Sub frmRecorder2_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated

        ' Drops a pending arrow-key flag so that activating the form cannot trigger a recall.
        m_bKeyUpDown = False
        enableMenu()
    End Sub
    ''' <summary>
    ''' Places the form topmost at 0, 400 twips, converted to pixels, without resizing it. Menu
    ''' captions come from consecutive resource IDs: File items str6402..6411, Point items
    ''' str6421..6430, and the sub-items of Point item 9 str6435..6438.
    ''' </summary>
    Private Sub frmRecorder2_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        Dim i As Short
        m_MoveAxis.Initialize()
        SetWindowPos(Me.Handle.ToInt32, HWND_TOPMOST, 0 / VB6.TwipsPerPixelX(), 400 / VB6.TwipsPerPixelY(), 0, 0, SWP_NOSIZE Or SWP_SHOWWINDOW)
        Me.Text = My.Resources.str6400 + "2"
        mnFile.Text = My.Resources.str6401
        With CType(Me._MainMenu.Items(0), ToolStripMenuItem)
            For i = 0 To 9
                .DropDownItems(i).Text = My.Resources.ResourceManager.GetString("str" & CStr(6402 + i))
            Next
        End With

        mnPoint.Text = My.Resources.str6420
        With CType(Me._MainMenu.Items(1), ToolStripMenuItem)
            For i = 0 To 9
                .DropDownItems(i).Text = My.Resources.ResourceManager.GetString("str" & CStr(6421 + i))
            Next
            With CType(.DropDownItems(9), ToolStripMenuItem)
                For i = 0 To 3
                    .DropDownItems(i).Text = My.Resources.ResourceManager.GetString("str" & CStr(6435 + i))
                Next
            End With
        End With

        ' Must be recorded before the Resize call below, which uses it as the minimum width.
        m_WinWidth = VB6.PixelsToTwipsX(Me.Width)
        frmRecorder2_Resize(Me, New System.EventArgs())

        ' Default recall: both robots, positioner 0 and the devices move. Positioner 1 has no menu
        ' entry in mnSub2Axis, so it stays off.
        For i = 0 To 1
            m_MoveAxis.robot(i) = True
        Next i
        m_MoveAxis.posi(0) = True
        m_MoveAxis.posi(1) = False
        m_MoveAxis.dev = True
        enableMenu()

    End Sub
    Private Sub frmRecorder2_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' m_Recorder2 is set on Paint, so the save prompt only appears for a form that was shown
        ' and still has entries. The flag is cleared afterwards.
        If lstPos.Items.Count > 0 And g_DispCtrl.m_Recorder2 Then InitList()
        g_DispCtrl.m_Recorder2 = False
    End Sub
    ''' <summary>
    ''' Cancels maximize and ignores minimized state. Enforces the minimum width and a 2000-twip
    ''' minimum height, then stretches lstPos to fill the client area with 50-twip margins, keeping
    ''' its top.
    ''' </summary>
    Private Sub frmRecorder2_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        If Me.WindowState = System.Windows.Forms.FormWindowState.Maximized Then Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then Exit Sub
        If VB6.PixelsToTwipsX(Me.Width) < m_WinWidth Then Me.Width = VB6.TwipsToPixelsX(m_WinWidth)
        lstPos.Left = VB6.TwipsToPixelsX(50)
        lstPos.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.ClientRectangle.Width) - VB6.PixelsToTwipsX(lstPos.Left) - 50)
        If VB6.PixelsToTwipsY(Me.Height) < 2000 Then Me.Height = VB6.TwipsToPixelsY(2000)
        lstPos.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.ClientRectangle.Height) - VB6.PixelsToTwipsY(lstPos.Top))
    End Sub
    Private Sub lstPos_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstPos.SelectedIndexChanged
        ' The flag is consumed after one use, so only the selection change caused by the key press
        ' triggers getPosData.
        If m_bKeyUpDown Then
            If lstPos.SelectedIndex >= 0 Then getPosData(lstPos.SelectedIndex, True)
            m_bKeyUpDown = False
        End If
        enableMenu()
    End Sub
    Private Sub lstPos_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstPos.DoubleClick
        If lstPos.SelectedIndex >= 0 Then getPosData(lstPos.SelectedIndex, True)
    End Sub
    Private Sub lstPos_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles lstPos.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        ' KeyData carries the modifier bits above the low 16 bits; integer division by &H10000
        ' gives 0 when no Shift, Ctrl or Alt is held. Key codes 38 and 40 are Up and Down.
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        If Shift = 0 And (KeyCode = 38 Or KeyCode = 40) Then m_bKeyUpDown = True
    End Sub
    Sub mnSubFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnSubFile.Click
        ' Index within the menu control array: 0 new, 2 load, 3 save, 9 close. Close exits before
        ' enableMenu because the form is closing; the empty cases only refresh the menus.
        Dim nIdx As Short = mnSubFile.GetIndex(eventSender)
        Select Case nIdx
            Case 0
                lstPos.Items.Clear()
                ReDim m_PosData(0)
                m_PosData(0).Initialize()
                m_FilePath = ""
            Case 1
            Case 2
                loadFile()
            Case 3
                saveFile()
            Case 4
            Case 9
                Me.Close()
                Exit Sub
        End Select
        enableMenu()
        If g_DispCtrl.m_View Then frmView.Instance.Activate()
    End Sub
    Sub mnSubPoint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnSubPoint.Click
        ' 0 inserts before the selection, 1 inserts after it, 3 overwrites the selected point with
        ' the current state, 4 renames, 5 toggles the auto-rename option used after 0 and 1, and 7
        ' deletes.
        Dim nIdx As Short = mnSubPoint.GetIndex(eventSender)
        Select Case nIdx
            Case 0
                insertPos()
                If (mnSubPoint.Item(5).Checked) Then renamePos(True)
            Case 1
                appendPos()
                If (mnSubPoint.Item(5).Checked) Then renamePos(True)
            Case 2
            Case 3
                modifyPos()
            Case 4
                renamePos(False)
            Case 5
                mnSubPoint(nIdx).Checked = Not mnSubPoint(nIdx).Checked
            Case 6
            Case 7
                deletePos()
            Case 8
            Case 9
                Exit Sub
        End Select
        enableMenu()
        If g_DispCtrl.m_View Then frmView.Instance.Activate()
    End Sub
    ''' <summary>
    ''' Buttons 1-3 go through the menu handler, so auto-rename, menu refresh and view activation
    ''' behave as they do from the menu. Buttons 4 and 5 reorder.
    ''' </summary>
    Private Sub tlbPos_BtnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _tlbPos_Btn1.Click, _tlbPos_Btn2.Click, _tlbPos_Btn3.Click, _tlbPos_Btn4.Click, _tlbPos_Btn5.Click
        If eventSender Is _tlbPos_Btn1 Then
            mnSubPoint_Click(mnSubPoint.Item(1), New System.EventArgs())
        ElseIf eventSender Is _tlbPos_Btn2 Then
            mnSubPoint_Click(mnSubPoint.Item(3), New System.EventArgs())
        ElseIf eventSender Is _tlbPos_Btn3 Then
            mnSubPoint_Click(mnSubPoint.Item(7), New System.EventArgs())
        ElseIf eventSender Is _tlbPos_Btn4 Then
            MoveUpDown(True)
        ElseIf eventSender Is _tlbPos_Btn5 Then
            MoveUpDown(False)
        End If
    End Sub
    ''' <summary>
    ''' File New and Save need at least one item. Append needs at most one selected item, which
    ''' allows an empty list. Insert, Modify, Rename, the auto-rename toggle and Delete need exactly
    ''' one selection; Up needs it not first and Down not last. The axis check marks are also
    ''' synced.
    ''' </summary>
    Private Sub enableMenu()
        Dim bEnable As Boolean, i, j As Short
        If m_bEdit Then Exit Sub
        If lstPos.Items.Count > 0 Then bEnable = True Else bEnable = False
        mnSubFile.Item(0).Enabled = bEnable
        mnSubFile.Item(3).Enabled = bEnable
        _tlbPos_Btn2.Enabled = bEnable

        bEnable = False
        For i = 0 To lstPos.Items.Count - 1
            If lstPos.GetSelected(i) And IsNumeric(Strings.Left(m_PosData(i).itmname, 4)) Then
                bEnable = True
                Exit For
            End If
        Next
        If lstPos.SelectedItems.Count <= 1 And lstPos.SelectedIndex >= -1 Then
            bEnable = True
        Else
            bEnable = False
        End If
        mnSubPoint.Item(1).Enabled = bEnable
        _tlbPos_Btn1.Enabled = bEnable

        If lstPos.SelectedItems.Count = 1 And lstPos.SelectedIndex >= 0 Then
            bEnable = True
        Else
            bEnable = False
        End If
        mnSubPoint.Item(0).Enabled = bEnable
        mnSubPoint.Item(3).Enabled = bEnable
        mnSubPoint.Item(4).Enabled = bEnable
        mnSubPoint.Item(5).Enabled = bEnable
        mnSubPoint.Item(7).Enabled = bEnable
        _tlbPos_Btn2.Enabled = bEnable
        _tlbPos_Btn3.Enabled = bEnable
        If lstPos.SelectedItems.Count = 1 And lstPos.SelectedIndex > 0 Then
            bEnable = True
        Else
            bEnable = False
        End If
        _tlbPos_Btn4.Enabled = bEnable
        If lstPos.SelectedItems.Count = 1 And lstPos.SelectedIndex >= 0 And lstPos.SelectedIndex < lstPos.Items.Count - 1 Then
            bEnable = True
        Else
            bEnable = False
        End If
        _tlbPos_Btn5.Enabled = bEnable
        For j = 0 To 1
            mnSub2Axis.Item(j).Checked = m_MoveAxis.robot(j)
        Next
        mnSub2Axis.Item(2).Checked = m_MoveAxis.posi(0)
        mnSub2Axis.Item(3).Checked = m_MoveAxis.dev

    End Sub
    ''' <summary>
    ''' Grows the array by one and shifts entries from the selection to the end up one slot, working
    ''' from the end so nothing is overwritten before it is copied. Example: 3 items with 1 selected
    ''' gives bounds 0..3, copies 2→3 and then 1→2, and the new point goes into slot 1.
    ''' </summary>
    Private Sub insertPos()
        Dim nIdx As Short = lstPos.Items.Count
        Dim i As Short
        ReDim Preserve m_PosData(nIdx)
        m_PosData(nIdx).Initialize()
        For i = nIdx - 1 To lstPos.SelectedIndex Step -1
            m_PosData(i + 1).DeepCopyFrom(m_PosData(i))
        Next
        nIdx = lstPos.SelectedIndex
        m_PosData(nIdx).itmname = Format(Now(), "MM/dd HH:mm:ss")
        setPosData(nIdx)
        lstPos.Items.Insert(nIdx, m_PosData(nIdx).itmname)
        lstPos.ClearSelected()
        lstPos.SelectedIndex = nIdx
        selectIndex()
    End Sub
    ''' <summary>
    ''' Like insertPos, but the new point goes after the selection. Example: 3 items with nothing
    ''' selected (SelectedIndex -1) shifts all three up and puts the new point at 0. An empty list
    ''' always puts it at 0.
    ''' </summary>
    Private Sub appendPos()
        Dim nIdx As Short = lstPos.Items.Count
        Dim i As Short
        ReDim Preserve m_PosData(nIdx)
        m_PosData(nIdx).Initialize()
        For i = nIdx - 1 To lstPos.SelectedIndex + 1 Step -1
            m_PosData(i + 1).DeepCopyFrom(m_PosData(i))
        Next
        If nIdx = 0 Then
            nIdx = 0
        Else
            nIdx = lstPos.SelectedIndex + 1
        End If
        m_PosData(nIdx).itmname = Format(Now(), "MM/dd HH:mm:ss")
        setPosData(nIdx)
        lstPos.Items.Insert(nIdx, m_PosData(nIdx).itmname)
        lstPos.ClearSelected()
        lstPos.SelectedIndex = nIdx
        selectIndex()
    End Sub
    Private Sub modifyPos()
        Dim nIdx As Short = lstPos.SelectedIndex
        ' The list text is refreshed because setPosData may restamp a date-like name.
        setPosData(nIdx)
        VB6.SetItemString(lstPos, nIdx, m_PosData(nIdx).itmname)
    End Sub
    ''' <summary>
    ''' m_bEdit suppresses menu refreshes while the dialog is open. bNew starts with an empty input
    ''' and is used right after insert or append.
    ''' </summary>
    Private Sub renamePos(ByRef bNew As Boolean)
        Dim nIdx As Short = lstPos.SelectedIndex
        Dim frmp As frmName = New frmName(), b() As Byte
        m_bEdit = True
        If bNew Then
            frmp.InpName = ""
        Else
            frmp.InpName = VB6.GetItemString(lstPos, nIdx)
        End If
        frmp.Text = My.Resources.str6460
        frmp.ShowDialog()
        ' An empty result leaves the name unchanged.
        Select Case frmp.InpName
            Case Is <> ""
                ' The name is measured in bytes under the culture's encoding (gb2312 for zh-CN,
                ' the system default otherwise).
                If System.Threading.Thread.CurrentThread.CurrentCulture.IetfLanguageTag = "ja-JP" Then
                    b = System.Text.Encoding.Default.GetBytes(frmp.InpName)
                ElseIf System.Threading.Thread.CurrentThread.CurrentCulture.IetfLanguageTag = "zh-CN" Then
                    b = System.Text.Encoding.GetEncoding("gb2312").GetBytes(frmp.InpName)
                Else
                    b = System.Text.Encoding.Default.GetBytes(frmp.InpName)
                End If
                ' UBound + 1 is the byte count, so at most 24 bytes are accepted, matching the
                ' 24-character fixed name. A 25-byte name is dropped without a message.
                If UBound(b) + 1 < 25 Then
                    VB6.SetItemString(lstPos, nIdx, frmp.InpName)
                    m_PosData(nIdx).itmname = frmp.InpName
                End If
        End Select
        frmp.Dispose()
        frmp = Nothing
        m_bEdit = False
        enableMenu()
    End Sub
    ''' <summary>
    ''' Shifts later entries down one slot and trims the last. With a single item the array keeps
    ''' one slot, as after a clear. The selection stays on the same index, or moves to the new last
    ''' item: deleting index 2 of 3 selects 1. An emptied list has no selection.
    ''' </summary>
    Private Sub deletePos()
        Dim nIdx As Short = lstPos.SelectedIndex, i As Short
        If lstPos.Items.Count > 1 Then
            For i = nIdx + 1 To lstPos.Items.Count - 1
                m_PosData(i - 1) = m_PosData(i)
            Next i
            ReDim Preserve m_PosData(lstPos.Items.Count - 2)
        End If
        lstPos.Items.RemoveAt(nIdx)
        If nIdx > lstPos.Items.Count - 1 Then nIdx = lstPos.Items.Count - 1
        If nIdx >= 0 Then
            lstPos.ClearSelected()
            lstPos.SelectedIndex = nIdx
        End If
        selectIndex()
    End Sub
    ''' <summary>
    ''' In the multi-select list, leaves SelectedIndex as the only selected item.
    ''' </summary>
    Private Sub selectIndex()
        Dim i As Short, bSel As Boolean
        For i = 0 To lstPos.Items.Count - 1
            If i = lstPos.SelectedIndex Then bSel = True Else bSel = False
            lstPos.SetSelected(i, bSel)
        Next i
    End Sub
    ''' <summary>
    ''' Snapshot of the global state into entry idx. A name that parses as a date is restamped with
    ''' the current time, while user-given names are kept.
    ''' </summary>
    Private Sub setPosData(ByRef idx As Short)
        Dim i, j As Short
        With m_PosData(idx)
            If IsDate(.itmname) Then .itmname = Format(Now(), "MM/dd HH:mm:ss")
            For i = 0 To 1
                For j = 0 To 8
                    .robot(i, j) = g_RobotPosition(i, j)
                Next
                ' Feeds the first 6 joint values to the kinematic object and converts with Cptob
                ' to get the Cartesian pose. Without a kinematic object the pose is zeroed.
                If g_RobotKinematic(i, 0) IsNot Nothing Then
                    For j = 0 To 5
                        g_RobotKinematic(i, 0).angle(j) = g_RobotPosition(i, j)
                    Next
                    g_RobotKinematic(i, 0).Cptob()
                    .rbtpi(i).isp = g_RobotKinematic(i, 0).sp
                    .rbtpi(i).ix = g_RobotKinematic(i, 0).X * mc_CapUnit
                    .rbtpi(i).iy = g_RobotKinematic(i, 0).Y * mc_CapUnit
                    .rbtpi(i).iz = g_RobotKinematic(i, 0).z * mc_CapUnit
                    .rbtpi(i).ia = g_RobotKinematic(i, 0).a
                    .rbtpi(i).ib = g_RobotKinematic(i, 0).b
                    .rbtpi(i).ic = g_RobotKinematic(i, 0).c
                Else
                    .rbtpi(i).isp = 0
                    .rbtpi(i).ix = 0
                    .rbtpi(i).iy = 0
                    .rbtpi(i).iz = 0
                    .rbtpi(i).ia = 0
                    .rbtpi(i).ib = 0
                    .rbtpi(i).ic = 0
                End If
            Next
            For i = 0 To 1
                For j = 0 To 5
                    .posi(i, j) = g_PositionerPosition(i, j)
                Next
            Next
            For j = 0 To 14
                .dev(j) = g_DevicePosition(j)
            Next
            For j = 0 To 1
                frmView.Instance.GetJointMark(j, .jmkfname(j), .jmkpos(j), .jmknml(j))
            Next
            For j = 0 To 1
                If g_bTandem(j) = True Then .tdm(j) = 1 Else .tdm(j) = 0
                .trch(j) = g_TorchNo(j)
            Next
            For i = 0 To 1
                For j = 0 To 1
                    .search(i, j).isx = g_Search(i, j).isx
                    .search(i, j).isy = g_Search(i, j).isy
                    .search(i, j).isz = g_Search(i, j).isz
                Next
            Next
        End With
    End Sub
    ''' <summary>
    ''' Inverse of setPosData; the list is disabled while the globals are written. For each enabled
    ''' robot with a kinematic object, the stored Cartesian pose is preferred and solved back to
    ''' joints with Cbtop(True). Values 6..8 are taken from the stored record.
    ''' </summary>
    Private Function getPosData(ByRef idx As Short, ByRef bSend As Boolean) As Boolean
        Dim i, j As Short
        lstPos.Enabled = False
        With m_PosData(idx)
            For i = 0 To 1
                If m_MoveAxis.robot(i) Then
                    If g_RobotKinematic(i, 0) IsNot Nothing Then
                        g_RobotKinematic(i, 0).sp = .rbtpi(i).isp
                        g_RobotKinematic(i, 0).X = .rbtpi(i).ix / mc_CapUnit
                        g_RobotKinematic(i, 0).Y = .rbtpi(i).iy / mc_CapUnit
                        g_RobotKinematic(i, 0).z = .rbtpi(i).iz / mc_CapUnit
                        g_RobotKinematic(i, 0).a = .rbtpi(i).ia
                        g_RobotKinematic(i, 0).b = .rbtpi(i).ib
                        g_RobotKinematic(i, 0).c = .rbtpi(i).ic
                        If g_RobotKinematic(i, 0).Cbtop(True) Then
                            For j = 0 To 5
                                g_RobotPosition(i, j) = g_RobotKinematic(i, 0).angle(j)
                            Next
                            For j = 6 To 8
                                g_RobotPosition(i, j) = .robot(i, j)
                            Next
                        Else
                            ' Fallback after a failed Cbtop: shows the message with R1 or R2 and
                            ' uses the stored joints. It then recomputes the Cartesian pose and
                            ' shifts values 6..8 by the difference. Example: robot(i,6) = 100, ix
                            ' = 500 and a new X*1000 of 480 give 120.
                            frmMsgBox.Instance.Disp(My.Resources.str9450 + ":R" + CStr(i + 1), MsgBoxStyle.Exclamation, "")
                            For j = 0 To 5
                                g_RobotPosition(i, j) = .robot(i, j)
                            Next
                            For j = 0 To 5
                                g_RobotKinematic(i, 0).angle(j) = .robot(i, j)
                            Next
                            g_RobotKinematic(i, 0).Cptob()
                            g_RobotPosition(i, 6) = (.robot(i, 6) + .rbtpi(i).ix) - g_RobotKinematic(i, 0).X * mc_CapUnit
                            g_RobotPosition(i, 7) = (.robot(i, 7) + .rbtpi(i).iy) - g_RobotKinematic(i, 0).Y * mc_CapUnit
                            g_RobotPosition(i, 8) = (.robot(i, 8) + .rbtpi(i).iz) - g_RobotKinematic(i, 0).z * mc_CapUnit
                        End If
                    Else
                        For j = 0 To 8
                            g_RobotPosition(i, j) = .robot(i, j)
                        Next
                    End If
                End If
            Next
            For i = 0 To 1
                ' Positioners are restored per flag, while the 15 device values are restored all
                ' or none.
                If m_MoveAxis.posi(i) Then
                    For j = 0 To 5
                        g_PositionerPosition(i, j) = .posi(i, j)
                    Next
                End If
            Next
            For i = 0 To 14
                If m_MoveAxis.dev Then g_DevicePosition(i) = .dev(i)
            Next
            For i = 0 To 1
                ' Joint marks are only restored when a file name was recorded.
                If .jmkfname(i) <> "" Then frmView.Instance.SetJointMark(i, .jmkfname(i), .jmkpos(i), .jmknml(i))
            Next
            For i = 0 To 1
                ' In a single-line If, everything after Else belongs to the Else branch. Any value
                ' other than 1 is therefore treated as 0 and also written back into the record as
                ' 0.
                If .tdm(i) = 1 Then g_bTandem(i) = True Else g_bTandem(i) = False : .tdm(i) = 0
                If .trch(i) = 1 Then g_TorchNo(i) = 1 Else g_TorchNo(i) = 0 : .trch(i) = 0
                If g_DispCtrl.m_View Then frmView.Instance.ChangeRobotTorch(i, .trch(i), .tdm(i))
            Next
            For i = 0 To 1
                For j = 0 To 1
                    g_Search(i, j).isx = .search(i, j).isx
                    g_Search(i, j).isy = .search(i, j).isy
                    g_Search(i, j).isz = .search(i, j).isz
                Next
            Next
            ' Refreshes the last-motion display, then sends this position on both remote links and
            ' requests each robot's position.
            If bSend Then
                frmView.Instance.DisplayLastMotion(True, False)
                For i = 0 To 1
                    g_CommRemote(i).SendMyPosition()
                    g_CommRemote(i).GetRobotPosition(True)
                Next
            End If
        End With
        lstPos.Enabled = True
    End Function
    ''' <summary>
    ''' Swaps the selected entry with its neighbour in both the array and the list text, then moves
    ''' the selection with it. positmp holds the original entry during the swap. enableMenu already
    ''' disables the buttons at the list edges.
    ''' </summary>
    Private Sub MoveUpDown(ByRef bUp As Boolean)
        Dim nIdx As Short
        Dim positmp As frmRecorder.PosData = New frmRecorder.PosData()
        m_bEdit = True
        positmp.Initialize()
        nIdx = lstPos.SelectedIndex
        positmp = m_PosData(nIdx)
        If bUp Then
            If nIdx = 0 Then Exit Sub
            m_PosData(nIdx) = m_PosData(nIdx - 1)
            VB6.SetItemString(lstPos, nIdx, VB6.GetItemString(lstPos, nIdx - 1))
            m_PosData(nIdx - 1) = positmp
            VB6.SetItemString(lstPos, nIdx - 1, positmp.itmname)
            lstPos.ClearSelected()
            lstPos.SelectedIndex = nIdx - 1
        Else
            If nIdx = lstPos.Items.Count - 1 Then Exit Sub
            m_PosData(nIdx) = m_PosData(nIdx + 1)
            VB6.SetItemString(lstPos, nIdx, VB6.GetItemString(lstPos, nIdx + 1))
            m_PosData(nIdx + 1) = positmp
            VB6.SetItemString(lstPos, nIdx + 1, positmp.itmname)
            lstPos.ClearSelected()
            lstPos.SelectedIndex = nIdx + 1
        End If
        m_bEdit = False
        enableMenu()
    End Sub
    ''' <summary>
    ''' Toggles the clicked check mark and copies it into m_MoveAxis: 0 and 1 map to the robots, 2
    ''' to positioner 0 and 3 to the devices.
    ''' </summary>
    Sub mnSub2Axis_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnSub2Axis.Click
        Dim nIdx As Short = mnSub2Axis.GetIndex(eventSender)
        mnSub2Axis(nIdx).Checked = Not mnSub2Axis(nIdx).Checked
        Select Case nIdx
            Case 0, 1
                m_MoveAxis.robot(nIdx) = mnSub2Axis(nIdx).Checked
            Case 2
                m_MoveAxis.posi(0) = mnSub2Axis(nIdx).Checked
            Case 3
                m_MoveAxis.dev = mnSub2Axis(nIdx).Checked
        End Select
        enableMenu()
        If g_DispCtrl.m_View Then frmView.Instance.Activate()
    End Sub


    Private Sub frmRecorder2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        ' Marks the form as shown; FormClosing reads this flag to decide whether to offer saving.
        g_DispCtrl.m_Recorder2 = True
    End Sub
End Class
