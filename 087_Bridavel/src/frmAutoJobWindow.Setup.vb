' Hosts the single shared auto-job teaching window and its setup. Load rebuilds the move
' parameters, localizes the menus, works out the move ratio, builds the position grid and restores
' the saved window position. It also disables the job list's operations, and FormClosed turns them
' back on. FormClosed closes the helper windows, stops motion and stores the window geometry. The
' properties expose module fields and the global register table to other code. setTool copies
' torch offsets into the kinematic tool for the current robot group.
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.Compatibility.VB6.Support

Partial Friend Class frmAutoJobWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the same form until it is disposed. After the window is closed, the next access
    ''' creates a fresh form, which runs Load again.
    ''' </summary>
    Public Shared ReadOnly Property Instance() As frmAutoJobWindow
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New frmAutoJobWindow
            End If

            Return _instance
        End Get
    End Property


    Public Property UnVisibleTeachLine() As Boolean


    ''' <summary>
    ''' Load assigns a new MoveParameter to the backing field, so a value set here before the form
    ''' loads is replaced.
    ''' </summary>
    Public Property p_MovePara() As MoveParameter
        Get
            Return m_MovPara
        End Get
        Set(ByVal value As MoveParameter)
            m_MovPara = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the field's list itself rather than a copy, so changes made by callers change the
    ''' form's list.
    ''' </summary>
    Public ReadOnly Property p_StdMove() As List(Of clsWeldMovSeq_M2.MovFlow)
        Get
            Return m_StdMov
        End Get
    End Property

    Public ReadOnly Property p_RevMove() As List(Of clsWeldMovSeq_M2.MovFlow)
        Get
            Return m_RevMov
        End Get
    End Property

    ''' <summary>
    ''' The value is the ratio found by the search loop in Load.
    ''' </summary>
    Public ReadOnly Property p_MovRate() As Integer
        Get
            Return m_MoveRatio
        End Get
    End Property

    ''' <summary>
    ''' As the default property, form(index) reads or writes the preset angle array directly. An
    ''' index outside the array's bounds throws.
    ''' </summary>
    Default Public Property p_PreAngl(ByVal index As Integer) As Double
        Get
            Return m_sngPreAng(index)
        End Get
        Set(ByVal value As Double)
            m_sngPreAng(index) = value
        End Set
    End Property

    Public Property p_Pause() As Boolean
        Get
            Return m_bPause
        End Get
        Set(ByVal value As Boolean)
            m_bPause = value
        End Set
    End Property

    ''' <summary>
    ''' Indexes the position array without a bounds check.
    ''' </summary>
    Public ReadOnly Property p_GetclsPos(ByVal index As Integer) As clsWeldPos_M2
        Get
            Return m_cPosInfo_M2(index)
        End Get
    End Property

    ''' <summary>
    ''' Reads and writes the shared global register table, not state held by this form.
    ''' </summary>
    Public Property p_Ireg(ByVal index As Integer) As Boolean
        Get
            Return GobalRegister.g_RegPX(index).Ireg
        End Get
        Set(ByVal value As Boolean)
            GobalRegister.g_RegPX(index).Ireg = value
        End Set
    End Property

    Public Property p_shiftPara() As ShiftPara
        Get
            Return m_shiftPara
        End Get
        Set(ByVal value As ShiftPara)
            m_shiftPara = value
        End Set
    End Property

    ''' <summary>
    ''' Resets entries 0 through 239, so g_RegPX must hold at least 240 elements.
    ''' </summary>
    Public Sub ClearRegister()
        Dim i As Integer
        For i = 0 To 239
            g_RegPX(i).Initialize()
        Next i
    End Sub

    Private Sub frmAutoJobWindow_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Each load starts from a freshly initialized parameter set, so moveRatio is tested below
        ' on its initialized value.
        m_MovPara = New MoveParameter
        m_MovPara.Initialize()

        m_cReplayM2 = clsReplay_M2.Instance
        m_cReplayM2.PosiFrame = -1
        m_shiftPara.initial()


        m_MovPara.bContinue = False
        ' Marks the window as open. FormClosed clears this flag.
        g_DispCtrl.m_AutoJobWindow = True
        setFront

        m_OpeEnable = True
        Me.Font = FontChangeGdiCharSet(Me.Font, 128)
        Me.VSFlexGrid1.Font = FontChangeGdiCharSet(VSFlexGrid1.Font, 128)
        Me.Text = GetResStr("APstr02000")
        Me.mnEdit.Text = GetResStr("APstr02001")
        Me.mnSubEdit(0).Text = GetResStr("APstr02002")
        Me.mnSubEdit(2).Text = GetResStr("APstr02003")
        Me.mnSubEdit(3).Text = GetResStr("APstr02004")
        Me.mnSubEdit(5).Text = GetResStr("APstr02005")
        Me.mnSubEdit(6).Text = GetResStr("APstr02006")
        Me.mnSubEdit(8).Text = GetResStr("APstr02007")
        Me.mnSubEdit(9).Text = GetResStr("APstr02008")
        Me.mnSubEdit(11).Text = GetResStr("APstr02009")
        Me.mnSubEdit(12).Text = GetResStr("APstr02010")
        Me.mnSubEdit(13).Text = GetResStr("APstr02011")
        Me.mnSubEdit(15).Text = GetResStr("APstr02012")
        Me.mnPosition.Text = GetResStr("APstr02013")
        Me.mnSubPosition(0).Text = GetResStr("APstr02014")
        Me.mnSubPosition(2).Text = GetResStr("APstr02015")
        Me.mnSubPosition(3).Text = GetResStr("APstr02016")
        Me.mnMove.Text = GetResStr("APstr02017")
        Me.mnSubMove(0).Text = GetResStr("APstr02018")
        Me.mnSubMove(1).Text = GetResStr("APstr02019")
        ' Both speed items reuse one resource string and append their multiplier, giving labels
        ' ending "(x5)" and "(x10)".
        Me.mnSubMove(2).Text = GetResStr("APstr02020") & "(x" & 5 & ")"
        Me.mnSubMove(3).Text = GetResStr("APstr02020") & "(x" & 10 & ")"
        Me.mnSubMove(5).Text = GetResStr("APstr02021")
        Me.mnSubMove(6).Text = GetResStr("APstr02022")
        Me.mnSubMove(8).Text = GetResStr("APstr02023")

        'Lanmevel 教导
        If My.Application.Culture.Name = "ja-JP" Then
            ' The Lanmevel menu items exist only for ja-JP and robot types other than 13. Load runs
            ' once per instance, so they are not added twice.
            If (g_RobotAttribute(g_RobotGroup, 0).m_RobotType) <> 13 Then
                Me.mnPosition.DropDownItems.Add(New ToolStripSeparator)

                Dim itmOutput As ToolStripMenuItem
                itmOutput = New ToolStripMenuItem
                itmOutput.Text = "Mujinへ出力"
                AddHandler itmOutput.Click, AddressOf LanmevelOut_Click
                Me.mnPosition.DropDownItems.Add(itmOutput)
                Dim itmInput As ToolStripMenuItem
                itmInput = New ToolStripMenuItem
                itmInput.Text = "Mujinから入力"
                AddHandler itmInput.Click, AddressOf LanmevelIn_Click
                Me.mnPosition.DropDownItems.Add(itmInput)
            End If
        End If

        Me.mnDisp.Text = My.Resources.FA_AutoJobWindow_50
        Me.mnSubDisp_0.Text = My.Resources.FA_AutoJobWindow_51


        ' A nonzero ratio reapplies the stored size. Otherwise the ratio becomes 1 and the size is
        ' left alone.
        If m_MovPara.moveRatio <> 0 Then
            Me.Width = m_FormSizeX
            Me.Height = m_FormSizeY
        Else
            m_MovPara.moveRatio = 1
        End If

        ' m_SpeedIndex must be a valid index into mnSubMove, or this line throws.
        Me.mnSubMove(m_SpeedIndex).Checked = True

        Dim i As Integer

        ' Forces the width to 320 and stores it as the remembered size, overriding any width
        ' applied just above. The height is kept.
        Me.Width = 320

        m_FormSizeX = Me.Width
        m_FormSizeY = Me.Height
        '初期化
        Dim Temp As Integer
        Dim Temp1 As Single

        ' Searches the multiples of 5 for the first value v where CInt(v * 0.5 * 100000) Mod
        ' mc_Long is zero. For i = 1, v = 5 and Temp = 250000, so the ratio is 5 if mc_Long
        ' divides 250000. The largest product tried, 5005 * 50000 = 250250000, fits in Integer.
        i = 0
        Do
            i = i + 1
            Temp1 = 5 * i
            Temp = CInt(Temp1 * 0.5F * 100000.0F)
            Temp = Temp Mod mc_Long
            If Temp = 0 Then
                m_MoveRatio = CInt(Temp1)
                Exit Do
            End If

            ' After 1000 failed multiples the ratio falls back to 10.
            If i > 1000 Then
                m_MoveRatio = 10
                Exit Do
            End If
        Loop

        '表示リフレッシュ
        flexGridInit()
        ' The grid's columns must exist, which flexGridInit ensures, before RenewGrid fills rows
        ' and the teach-position marks are refreshed.
        RenewGrid()
        RenewMarkTeachPosition(0)
        RenewSelectTeachPosition()
        If m_FormSizeX = 0 Then m_FormSizeX = Me.Width
        If m_FormSizeY = 0 Then m_FormSizeY = Me.Height
        ' Reapplying the stored width is bounded by the minimum and maximum sizes flexGridInit
        ' set. With the current columns both widths are 374, so the form ends up 374 wide.
        Me.Width = m_FormSizeX
        Me.Height = m_FormSizeY

        '''位置は前と同じように指定する
        m_FormPosX = g_RegData.WindowPosLeft("frmAutoJobWindow")
        ' The saved Left and Top come back from the registry data. A coordinate below zero or
        ' beyond the primary screen puts the form at the centre of the main view on that axis.
        m_FormPosY = g_RegData.WindowPosTop("frmAutoJobWindow")
        Dim YMax As Integer = Screen.PrimaryScreen.Bounds.Height
        Dim XMax As Integer = Screen.PrimaryScreen.Bounds.Width
        If m_FormPosX < 0 Or m_FormPosX > XMax Then
            ''メインフォームを参照する
            m_FormPosX = frmView.Instance.Left + frmView.Instance.Width / 2 - Me.Width / 2
        End If
        If m_FormPosY < 0 Or m_FormPosY > YMax Then
            ''メインフォームを参照する
            m_FormPosY = frmView.Instance.Top + frmView.Instance.Height / 2 - Me.Height / 2
        End If
        ' Places the form with its height plus 10 pixels.
        SetWindowPos(Me.Handle.ToInt32, 0, m_FormPosX, m_FormPosY, Me.Width, Me.Height + 10, 64)
        ' The move timer fires every 50 ms.
        MoveTimer.Interval = 50

        If frmAutoWeldData.Instance.Enabled Then Call frmAutoWeldData.Instance.Close()
        '
        RenewSelectTeachPosition()
        '
        frmAutoJobList.Instance.SetOpeEnable(False)
    End Sub

    Private Sub frmAutoJobWindow_FormClosed(ByVal eventSender As Object, ByVal eventArgs As FormClosedEventArgs) Handles Me.FormClosed

        ' Each helper window is closed only when its display flag or visibility shows it is open.
        If g_DispCtrl.m_AutoWeldData Then
            Call frmAutoWeldData.Instance.Close()
        End If
        If g_DispCtrl.m_AutoInputStep Then
            Call frmStepInp.Instance.Close()
        End If
        If g_DispCtrl.m_TeachAlign Then
            Call frmAutoJobAlign.Close()
        End If
        If frmAutoFitting.Instance.Visible Then
            Call frmAutoFitting.Instance.Close()
        End If

        ' Clears the pause flag before stopping motion.
        m_bPause = False

        StopMove()

        ' The geometry is kept in the fields and in the registry data. Load reads back Left and
        ' Top.
        m_FormPosX = Me.Left
        m_FormPosY = Me.Top
        m_FormSizeX = Me.Width
        m_FormSizeY = Me.Height
        g_RegData.WindowPosWidth("frmAutoJobWindow") = CStr(Me.Width)
        g_RegData.WindowPosHeigth("frmAutoJobWindow") = CStr(Me.Height)
        g_RegData.WindowPosLeft("frmAutoJobWindow") = CStr(Me.Left)
        g_RegData.WindowPosTop("frmAutoJobWindow") = CStr(Me.Top)

        CancelSelectTeachPosition()
        g_DispCtrl.m_AutoJobWindow = False

        ' Restores the job list's operations, window state and rows, undoing the lock set in Load.
        frmAutoJobList.Instance.SetOpeEnable(True)
        frmAutoJobList.Instance.WindowState = FormWindowState.Normal
        frmAutoJobList.Instance.RenewGrid()
    End Sub

    Public Sub SetJobNumber(ByVal JobNo As Integer)
        m_JobNumber = JobNo
    End Sub

    Private Sub frmAutoJobWindow_Activated(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Me.Activated
        ' The flag is cleared every time the window is activated.
        m_bCtrl = False
    End Sub

    ''' <summary>
    ''' Clears the rows and adds five unsortable text columns. The grid's total width then fixes the
    ''' form's allowed width.
    ''' </summary>
    Private Sub flexGridInit()
        Me.VSFlexGrid1.Rows.Clear()
        Me.VSFlexGrid1.RowHeadersVisible = False
        Me.VSFlexGrid1.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.VSFlexGrid1.MultiSelect = True
        Me.VSFlexGrid1.AllowUserToResizeColumns = True
        Me.VSFlexGrid1.AllowUserToResizeRows = False
        Me.VSFlexGrid1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.VSFlexGrid1.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.VSFlexGrid1.Width = Me.ClientRectangle.Width
        Me.VSFlexGrid1.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.VSFlexGrid1.Font = FontChangeGdiCharSet(VSFlexGrid1.Font, 128)

        Me.VSFlexGrid1.RowTemplate.Height = 18


        Dim column1 As New DataGridViewTextBoxColumn
        Dim column2 As New DataGridViewTextBoxColumn
        Dim column3 As New DataGridViewTextBoxColumn
        Dim column4 As New DataGridViewTextBoxColumn
        Dim column5 As New DataGridViewTextBoxColumn
        column1.HeaderText = "#"
        column2.HeaderText = GetResStr("APstr02024")
        column3.HeaderText = GetResStr("APstr02038")
        column4.HeaderText = My.Resources.FA_AutoJobWindow_01
        column5.HeaderText = My.Resources.FA_AutoJobWindow_02

        Dim fs As Font = VSFlexGrid1.ColumnHeadersDefaultCellStyle.Font
        Dim newFS As System.Drawing.Font = New System.Drawing.Font(fs.FontFamily, 9, fs.Style)
        VSFlexGrid1.ColumnHeadersDefaultCellStyle.Font = newFS

        Me.VSFlexGrid1.Columns.Add(column1)
        Me.VSFlexGrid1.Columns.Add(column2)
        Me.VSFlexGrid1.Columns.Add(column3)
        Me.VSFlexGrid1.Columns.Add(column4)
        Me.VSFlexGrid1.Columns.Add(column5)

        Me.VSFlexGrid1.RowHeadersWidth = 4
        Me.VSFlexGrid1.Columns(0).Width = 30
        Me.VSFlexGrid1.Columns(1).Width = 80
        Me.VSFlexGrid1.Columns(2).Width = 80
        Me.VSFlexGrid1.Columns(3).Width = 70
        Me.VSFlexGrid1.Columns(4).Width = 70

        For Each col As DataGridViewColumn In Me.VSFlexGrid1.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' The height is the client height minus the button height, converted through twips and
        ' back to pixels.
        Me.VSFlexGrid1.Height = TwipsToPixelsY(PixelsToTwipsY(Me.ClientRectangle.Height) - PixelsToTwipsY(_Btn1.Height))
        Dim i As Integer
        For Each col As DataGridViewColumn In Me.VSFlexGrid1.Columns
            i = i + col.Width
        Next
        ' The columns sum to 30+80+80+70+70 = 330, so the grid is 352 wide and the form's width is
        ' pinned to 374, with height between 200 and 1000.
        Me.VSFlexGrid1.Width = i + 22
        Me.MaximumSize = New System.Drawing.Size(Me.VSFlexGrid1.Width + 22, 1000)
        Me.MinimumSize = New System.Drawing.Size(Me.VSFlexGrid1.Width + 22, 200)
    End Sub

    ''' <summary>
    ''' Fills the kinematic tool of the current robot group from torch entry trch in row 0. The
    ''' ByRef arguments are read but never assigned.
    ''' </summary>
    Public Function setTool(ByRef swch As Short, ByRef trch As Short, ByRef tdm As Short) As Boolean
        Try
            With g_TorchInfo(g_RobotGroup, trch, 0)
                g_RobotKinematic(g_RobotGroup, 0).toolx = .toolx
                g_RobotKinematic(g_RobotGroup, 0).tooly = .tooly
                g_RobotKinematic(g_RobotGroup, 0).toolz = .toolz
                g_RobotKinematic(g_RobotGroup, 0).toola = .toola
                g_RobotKinematic(g_RobotGroup, 0).toolb = .toolb
                g_RobotKinematic(g_RobotGroup, 0).toolc = .toolc
            End With
            ' When tdm is 1, the orientation comes from torch 0 in row 1. When swch is also 0,
            ' each position axis becomes the mean of torches 0 and 1 in row 1; for example, toolx
            ' values 10 and 20 give 15.
            If tdm = 1 Then
                With g_TorchInfo(g_RobotGroup, 0, 1)
                    If swch = 0 Then
                        g_RobotKinematic(g_RobotGroup, 0).toolx =
                            (g_TorchInfo(g_RobotGroup, 1, 1).toolx + .toolx) / 2
                        g_RobotKinematic(g_RobotGroup, 0).tooly =
                            (g_TorchInfo(g_RobotGroup, 1, 1).tooly + .tooly) / 2
                        g_RobotKinematic(g_RobotGroup, 0).toolz =
                            (g_TorchInfo(g_RobotGroup, 1, 1).toolz + .toolz) / 2
                    End If
                    g_RobotKinematic(g_RobotGroup, 0).toola = .toola
                    g_RobotKinematic(g_RobotGroup, 0).toolb = .toolb
                    g_RobotKinematic(g_RobotGroup, 0).toolc = .toolc
                End With
            End If
            setTool = True
        Catch ex As Exception
            Dim sWrn As String = My.Resources.FA_AutoJobWindow_03
            Dim sttl As String = My.Resources.FA_AutoJobWindow_04
            MessageBox.Show(sWrn, sttl, MessageBoxButtons.OK,
                            MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1,
                            MessageBoxOptions.DefaultDesktopOnly)
            setTool = False
        End Try
    End Function

End Class
