' Lists the automatic-welding job files (job*.xml) of one working folder in a grid and carries out
' the actions on them: adding, editing, deleting with one-step undo, copying and pasting, opening
' one in the step editor, and generating controller jobs. getJobInformation reads the files into
' m_JobInformation keyed by job number, RenewGrid rebuilds the grid from it, and renewMenu sets
' menu states from the selection and the undo and paste flags. File actions stage files under
' AutoProg in the working folder, and closing deletes that tree. Generation writes krots.ini
' records and calls the native krotsdll converter. Several methods reload the shared global
' g_XmlIO.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
''' <summary>
''' Single window reached through Instance. Its public members let other code reload the grid, step
''' to the next job, read the selection and lock or unlock the window.
''' </summary>
Friend Class frmAutoJobList
	Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード "
    ''' <summary>
    ''' Backing field for Instance; it is replaced once the form has been disposed, for example
    ''' after the user closes it.
    ''' </summary>
    Private Shared _instance As frmAutoJobList
    Public Shared ReadOnly Property Instance As frmAutoJobList
        Get
            ' A fresh form is made on first use and after the previous one was disposed. At that
            ' moment the shared globals g_XmlIO, g_ITbl, g_AutoJob, g_DbList and the three
            ' weld-parameter objects are also replaced by new ones, so anything loaded into them
            ' earlier is dropped. While the form is alive, Instance returns the same object and
            ' leaves the globals alone.
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New frmAutoJobList
                g_XmlIO = New CXMLIO
                g_ITbl = New CInstTable
                g_AutoJob = New CAutoJob
                g_DbList = New CDBTable
                g_StdPrm = New CStdWldPrmtr
                g_CrclPrm = New CCrclWldPrmtr
                g_UpwardPrm = New CUpwardWldPrmtr
            End If
            Return _instance
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Job number (grid column 1) of the job being worked on. showJobWindow, NextJob and
    ''' menuWeld_Click set it, and RenewStepInTheGrid uses it to find its row.
    ''' </summary>
    Public g_JobNumber As Integer
    ''' <summary>
    ''' Reset to 0 on load and whenever the job-name dialog is cancelled.
    ''' </summary>
    Public g_iFixJobNameFlag As Short
    ''' <summary>
    ''' While True, RenewWindowTitle appends " *" to the title. It is cleared when the window
    ''' closes.
    ''' </summary>
    Public g_bEditJob As Boolean
    ''' <summary>
    ''' Output file that exeMacro looks for in the staging folder after each converter call; it is
    ''' renamed to mcr&lt;job text&gt; or Err&lt;job text&gt;.
    ''' </summary>
    Public Const gcMacroFile As String = "macrojob.txt"

    ''' <summary>
    ''' Window bounds read from the registry in Load. A stored width or height of 0 is replaced by a
    ''' default, and an off-screen position by one centred on frmView.
    ''' </summary>
    Private m_FormPosX As Integer
    Private m_FormPosY As Integer
    Private m_FormSizeX As Integer
    Private m_FormSizeY As Integer
    Private m_FormTitle As String
    ''' <summary>
    ''' Set by moveSelFile after a delete ("Move") and cleared by menuDeleteJobCancel. renewMenu
    ''' enables the undo item (mnSubEdit 10) only while it is True.
    ''' </summary>
    Private m_bUndoFile As Boolean                      'ファイル操作－削除－取り消し
    ''' <summary>
    ''' Set by moveSelFile after Copy or Cut and cleared by menuAddCopiedJob; renewMenu enables
    ''' paste (mnSubEdit 14) from it. menuMakeJob saves and restores it around its own staging copy,
    ''' so generating does not enable paste.
    ''' </summary>
    Private m_bCopyFile As Boolean                      'ファイル操作－複写-貼り付け
    ''' <summary>
    ''' Matches the index of the tool column built in flexGridInit.
    ''' </summary>
    Private Const COLNUM_TOOL As Integer = 6

    '---ジョブ情報リスト項目用---
    Public m_JobInformation As New Dictionary(Of Integer, clsJobInformation)
    '----------------------------

    ' argv goes as a pointer to its ANSI characters (ByVal): Mono does not marshal a ByRef String of a
    ' Declare (VBByRefStr, "string marshalling conversion 35 not implemented"); the converter only reads it.
    Private Declare Function krotsdll Lib "krotsdll" (ByVal hParent As Integer, ByVal argc As Integer, _
             ByVal argv As String, _
             ByRef cnt As Integer) As Integer
    ''' <summary>
    ''' Record written as a whole to krots.ini with FilePut before each krotsdll call. The MarshalAs
    ''' and VBFixedString attributes fix FddName at 100 characters and ProcCmd at 2, and
    ''' VBFixedArray(499) gives DataJob and DataTxt 500 entries each, so the record keeps its fixed
    ''' size whatever strings are put in. DataCnt tells how many leading entries are in use.
    ''' </summary>
    Public Structure StructKrotsConv
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, sizeconst:=100)> _
        <Microsoft.VisualBasic.VBFixedString(100)> Public FddName As String
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, sizeconst:=2)> _
        <Microsoft.VisualBasic.VBFixedString(2)> Public ProcCmd As String
        ''' <summary>
        ''' Count of filled entries and also the index of the next free slot: callers write
        ''' DataTxt(DataCnt) and then increment it.
        ''' </summary>
        Public DataCnt As Short
        <VBFixedArray(499)> Public DataJob() As Short
        <VBFixedArray(499)> Public DataTxt() As String
        ''' <summary>
        ''' Must run before the arrays are touched, because a new structure holds Nothing in DataJob
        ''' and DataTxt. It sizes both to 500 entries and fills every text with 50 spaces, so unused
        ''' slots are written as blanks rather than as empty strings.
        ''' </summary>
        Public Sub Initialize()
            ReDim DataJob(499)
            ReDim DataTxt(499)
            For i As Integer = 0 To 499
                DataJob(i) = 0
                DataTxt(i) = New String(" "c, 50)
            Next i
        End Sub
    End Structure
    ''' <summary>
    ''' False while SetOpeEnable has locked the window. renewMenu then stops before syncing the
    ''' AddOtherFile button, so that button stays disabled.
    ''' </summary>
    Private m_OpeEnable As Boolean
    ''' <summary>
    ''' Shared buffer, rebuilt by ClearKrotsIni before every krots.ini write in exeMacro and
    ''' ConvertAllTextFile1.
    ''' </summary>
    Public KrotsConvParam As StructKrotsConv

    ''' <summary>
    ''' Empties the command and folder, zeroes the count and reallocates the 500 blank entries, so
    ''' nothing from the previous krots.ini carries over.
    ''' </summary>
    Public Sub ClearKrotsIni()
        With KrotsConvParam
            .ProcCmd = ""
            .FddName = ""
            .DataCnt = 0
            .Initialize()
        End With
    End Sub

    ''' <summary>
    ''' Sets up the menus, reads the stored window bounds and working folder, builds and fills the
    ''' grid, then places the window. The grid must be built (flexGridInit) before RenewGrid adds
    ''' rows, because rows are filled by fixed column indexes.
    ''' </summary>
    Private Sub frmAutoJobList_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Marks this list as open for the rest of the program; FormClosed sets it back to False.
        g_DispCtrl.m_AutoJobList = True

        ' Starts unlocked, so the first renewMenu call also syncs the AddOtherFile button.
        m_OpeEnable = True

        ' The form and grid fonts are both switched to GDI character set 128; flexGridInit repeats
        ' this for the grid.
        Me.Font = VB6.FontChangeGdiCharSet(Me.Font, 128)
        VSFlexGrid1.Font = VB6.FontChangeGdiCharSet(VSFlexGrid1.Font, 128)

        m_FormTitle = GetResStr("APstr00100")

        mnFile.Text = GetResStr("APstr00110")
        mnSubFile(0).Text = GetResStr("APstr00111")
        mnSubFile(1).Text = GetResStr("APstr00112")
        mnSubFile(5).Text = GetResStr("APstr00115")
        mnSubFile(7).Text = GetResStr("APstr00116")
        ' Items 7 and 9 start disabled here, and both branches of renewMenu keep them disabled.
        mnSubFile(7).Enabled = False
        mnSubFile(8).Text = GetResStr("APstr00117")
        mnSubFile(9).Text = GetResStr("APstr00118")
        mnSubFile(9).Enabled = False
        mnSubFile(11).Text = GetResStr("APstr00119")
        mnSubFile(12).Text = GetResStr("APstr00120")

        mnEdit.Text = GetResStr("APstr00130")
        mnSubEdit(0).Text = GetResStr("APstr00131")
        mnSubEdit(1).Text = My.Resources.ResourceManager.GetString("FA_AutoJobList_01")
        menuWeld.Text = My.Resources.ResourceManager.GetString("FA_AutoJobList_32")
        mnSubEdit(9).Text = GetResStr("APstr00137")
        mnSubEdit(10).Text = GetResStr("APstr00138")
        mnSubEdit(12).Text = GetResStr("APstr00139")
        mnSubEdit(13).Text = GetResStr("APstr00140")
        mnSubEdit(14).Text = GetResStr("APstr00141")

        g_iFixJobNameFlag = 0
        g_JobNumber = 0

        ' Stored values come back as strings keyed by the form name. A stored 0 is replaced by the
        ' checks below.
        m_FormSizeX = CInt(g_RegData.WindowPosWidth("frmAutoJobList"))
        m_FormSizeY = CInt(g_RegData.WindowPosHeigth("frmAutoJobList"))
        m_FormPosX = CInt(g_RegData.WindowPosLeft("frmAutoJobList"))
        m_FormPosY = CInt(g_RegData.WindowPosTop("frmAutoJobList"))

        ' Slot 5 of JobsPath holds the working folder; FormClosing writes it back.
        txtFolder.Text = g_RegData.JobsPath(5)

        ' A width of 0 falls back to 290. The final width is only applied after flexGridInit has
        ' pinned MinimumSize and MaximumSize to the grid width, so the form clamps it (see
        ' flexGridInit).
        If m_FormSizeX = 0 Then
            m_FormSizeX = 290
        End If
        If m_FormSizeY = 0 Then
            m_FormSizeY = Me.Height
        End If

        ' Provisional sizes; flexGridInit recomputes both from the client area and the column
        ' widths.
        VSFlexGrid1.Width = m_FormSizeX - 8
        VSFlexGrid1.Height = Me.Height - Toolbar1.Height - 55

        flexGridInit()

        VSFlexGrid1.ScrollBars = ScrollBars.Both

        RenewGrid()                                                             'データグリッドビューのデータの更新
        renewMenu()                                                             '状態により、メニュ・・と押せる・押せないを状態を更新

        Dim top, left As Integer

        ' Only the primary screen's bounds are used. A position saved beyond them, for example on
        ' a second monitor, counts as off-screen and is re-centred.
        top = CInt(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height)
        left = CInt(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width)

        ' Example: frmView at Left 100 with Width 1000, and this form 300 wide, gives 100 + 500 -
        ' 150 = 450. The / divisions produce Doubles, which are converted back to Integer on
        ' assignment.
        If m_FormPosX < 0 Or m_FormPosX > left Then
            m_FormPosX = frmView.Instance.Left + frmView.Instance.Width / 2 - Me.Width / 2
        End If
        If m_FormPosY < 0 Or m_FormPosY > top Then
            m_FormPosY = frmView.Instance.Top + frmView.Instance.Height / 2 - Me.Height / 2
        End If

        ' The handle is passed as a 32-bit Integer and the size arguments are 0; the width is
        ' applied separately afterwards.
        SetWindowPos(Me.Handle.ToInt32, -1, m_FormPosX, m_FormPosY, 0, 0, &H40 Or &H1)

        Me.Width = m_FormSizeX
        ' The job window's undo data and the counter start from a clean state each time the list
        ' opens.
        Call frmAutoJobWindow.Instance.ClearRegister()                                          'アンドゥデータのクリア
        Call clsCounter.Instance.countClr()
    End Sub

    ''' <summary>
    ''' Closing is refused while g_DispCtrl.m_Traject_M2 is set. Otherwise the AutoProg staging tree
    ''' is removed, which also discards the delete-undo and paste buffers, and the window bounds and
    ''' working folder are saved.
    ''' </summary>
    Private Sub frmAutoJobList_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If g_DispCtrl.m_Traject_M2 Then
            e.Cancel = True
        Else
            ' If the folder box names a folder that does not exist, the application directory is
            ' saved as the working folder instead.
            Dim JobsFolder As String = txtFolder.Text

            If IO.Directory.Exists(txtFolder.Text) Then
                JobsFolder = txtFolder.Text
                ' Only the AutoProg subfolder is deleted, and recursively. Any exception from the
                ' delete is ignored, so closing still goes ahead.
                Dim cleanDIr = New IO.DirectoryInfo(txtFolder.Text)
                cleanDIr = New IO.DirectoryInfo(txtFolder.Text & "\AutoProg")
                If cleanDIr.Exists = True Then
                    Try
                        cleanDIr.Delete(True)
                    Catch ex As Exception
                    End Try
                End If
            Else
                JobsFolder = My.Application.Info.DirectoryPath
            End If

            Dim strMColor As String
            Dim dMArrow As Double
            ' Reads each of the three teach-mark colours and arrow values and stores the same
            ' values back, then does the same for line colour 0.
            For i As Integer = 0 To 2
                strMColor = g_RegData.TeachMarkColor(CShort(i))
                dMArrow = g_RegData.TeachMarkArrow(CShort(i))

                g_RegData.TeachMarkColor(CShort(i)) = strMColor
                g_RegData.TeachMarkArrow(CShort(i)) = dMArrow
            Next

            Dim strMClr As String
            strMClr = g_RegData.TeachMarkLineColor(0)
            g_RegData.TeachMarkLineColor(0) = strMClr


            ' Bounds are stored as strings; Load reads them back with CInt.
            g_RegData.WindowPosWidth("frmAutoJobList") = CStr(Me.Width)
            g_RegData.WindowPosHeigth("frmAutoJobList") = CStr(Me.Height)
            g_RegData.WindowPosLeft("frmAutoJobList") = CStr(Me.Left)
            g_RegData.WindowPosTop("frmAutoJobList") = CStr(Me.Top)
            g_RegData.IsEnableJTrachPos = g_RegData.IsEnableJTrachPos
            g_RegData.IsEnableJMove = g_RegData.IsEnableJMove
            g_RegData.JobsPath(5) = JobsFolder
        End If

    End Sub

    ''' <summary>
    ''' Runs once FormClosing has allowed the close. It removes every teach position from the 3-D
    ''' view (-1), then closes and disposes the editing windows opened from the list.
    ''' </summary>
    Private Sub frmAutoJobList_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call frmView.Instance.DeleteTeachPosition(-1)

        m_FormPosX = VB6.PixelsToTwipsX(Me.Left) / VB6.TwipsPerPixelX
        m_FormPosY = VB6.PixelsToTwipsY(Me.Top) / VB6.TwipsPerPixelY

        g_DispCtrl.m_AutoJobList = False

        frmAutoWeldData.Instance.Close()
        frmStepInp.Instance.Close()

        ' The job window is closed only when it is flagged as shown, but it is disposed in either
        ' case.
        If g_DispCtrl.m_AutoJobWindow = True Then
            frmAutoJobWindow.Instance.Close()
        End If
        ' frmAutoAlign is used as a default instance, not through an Instance property.
        frmAutoAlign.Close()

        g_bEditJob = False

        frmAutoWeldData.Instance.Dispose()
        frmStepInp.Instance.Dispose()
        frmAutoJobWindow.Instance.Dispose()

        If frmSelectParts.Instance.Visible Then
            frmSelectParts.Instance.Close()
        End If
    End Sub

    ''' <summary>
    ''' Builds the ten fixed columns. Every other method addresses cells by index: 0 hidden row
    ''' number, 1 job number, 2 job name, 3 cycle time, 4 arc time, 5 world number, 6 tool number, 7
    ''' step count, 8 robot type and axis text, 9 last update. Adding or reordering columns means
    ''' updating all of those indexes.
    ''' </summary>
    Private Sub flexGridInit()
        ' Rows are cleared but columns are added without clearing, so this relies on being called
        ' once per form instance, as Load does.
        VSFlexGrid1.Rows.Clear()                                                '初期化のため、全行削除

        VSFlexGrid1.RowHeadersVisible = False
        VSFlexGrid1.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        ' Multi-select is what GetSelectedNumbers, GetDiscontinuitySelected and the copy, cut and
        ' delete actions work on.
        VSFlexGrid1.MultiSelect = True
        VSFlexGrid1.AllowUserToResizeColumns = False                            'カラムサイズをユーザが変更不可
        VSFlexGrid1.AllowUserToResizeRows = False                               '行サイズをユーザが変更不可
        VSFlexGrid1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing                              'カラム数を固定とする

        VSFlexGrid1.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

        VSFlexGrid1.Font = VB6.FontChangeGdiCharSet(VSFlexGrid1.Font, 128)
        VSFlexGrid1.RowTemplate.Height = 18

        Dim colSharpVisible As New DataGridViewTextBoxColumn
        Dim colJobNumber As New DataGridViewTextBoxColumn
        Dim colJobName As New DataGridViewTextBoxColumn
        Dim colCycleTime As New DataGridViewTextBoxColumn
        Dim colArcTime As New DataGridViewTextBoxColumn
        Dim colWorldNo As New DataGridViewTextBoxColumn
        Dim colToolNo As New DataGridViewTextBoxColumn
        Dim colStepCount As New DataGridViewTextBoxColumn
        Dim colGroup As New DataGridViewTextBoxColumn
        Dim colLastDate As New DataGridViewTextBoxColumn

        colSharpVisible.Visible = False
        colSharpVisible.HeaderText = "#"
        colJobNumber.HeaderText = GetResStr("APstr00001")
        colJobName.HeaderText = GetResStr("APstr00002")
        colCycleTime.HeaderText = GetResStr("APstr00003")
        colArcTime.HeaderText = GetResStr("APstr00004")
        colWorldNo.HeaderText = GetResStr("APstr00005")
        colToolNo.HeaderText = GetResStr("APstr00006")
        colStepCount.HeaderText = GetResStr("APstr00007")
        colGroup.HeaderText = My.Resources.ResourceManager.GetString("FA_AutoJobList_02")
        colLastDate.HeaderText = My.Resources.ResourceManager.GetString("FA_AutoJobList_03")

        colSharpVisible.Width = 33
        colJobNumber.Width = 60
        colJobName.Width = 130
        colCycleTime.Width = 65
        colArcTime.Width = 65
        colWorldNo.Width = 44
        colToolNo.Width = 44
        colStepCount.Width = 60
        colGroup.Width = 140
        colLastDate.Width = 100

        VSFlexGrid1.RowHeadersWidth = 4
        VSFlexGrid1.Columns.Add(colSharpVisible)
        VSFlexGrid1.Columns.Add(colJobNumber)
        VSFlexGrid1.Columns.Add(colJobName)
        VSFlexGrid1.Columns.Add(colCycleTime)
        VSFlexGrid1.Columns.Add(colArcTime)
        VSFlexGrid1.Columns.Add(colWorldNo)
        VSFlexGrid1.Columns.Add(colToolNo)
        VSFlexGrid1.Columns.Add(colStepCount)
        VSFlexGrid1.Columns.Add(colGroup)
        VSFlexGrid1.Columns.Add(colLastDate)

        Dim ft As Font = VSFlexGrid1.ColumnHeadersDefaultCellStyle.Font
        Dim fontStyle As New Font(ft.FontFamily, 9, ft.Style)
        VSFlexGrid1.ColumnHeadersDefaultCellStyle.Font = fontStyle

        ' Clicking a header never reorders rows, so the row order stays as RenewGrid added it.
        For Each col As DataGridViewColumn In VSFlexGrid1.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' Converts pixels to twips and back, so the grid height is the client height minus the
        ' toolbar height.
        VSFlexGrid1.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.ClientRectangle.Height) - VB6.PixelsToTwipsY(Toolbar1.Height))
        ' Sum of all ten widths, the hidden # column included: 33+60+130+65+65+44+44+60+140+100 =
        ' 741, so the grid becomes 751 pixels wide.
        Dim sumWidth As Integer
        For Each col As DataGridViewColumn In VSFlexGrid1.Columns
            sumWidth += col.Width
        Next

        '通常、Widthをグリッドのセッティングで行うものをプログラムに書くときは、
        'グリッドの横幅としては末尾の余白として、１０ドットを追加とする
        VSFlexGrid1.Width = sumWidth + 10

        ' Minimum and maximum width are both the grid width (751 with the widths above), so the
        ' width read from the registry in Load cannot change it; only the height can vary, between
        ' 100 and 800.
        Me.MaximumSize = New Size(VSFlexGrid1.Width, 800)
        Me.MinimumSize = New Size(VSFlexGrid1.Width, 100)
    End Sub

    ''' <summary>
    ''' Does the same as the File menu's folder choice: pick a folder and reload the grid.
    ''' </summary>
    Private Sub cmdRead_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRead.Click

        '保存先フォルダを選択する
        menuSelWorkDir()

    End Sub

    '-------------------------------------------
    'グリッドデータのクリア
    '-------------------------------------------
    Private Sub ClearGridData()
        VSFlexGrid1.Rows.Clear()
    End Sub

    '-------------------------------------------
    'グリッドデータのUpdate
    '-------------------------------------------
    Public Sub GridDataUpdate()
        ' Public alias of RenewGrid.
        RenewGrid()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the working folder. It remembers which row indexes were selected,
    ''' empties the grid, reloads m_JobInformation from disk and adds one row per job. Selection is
    ''' restored by index, not by job number, so after a delete or paste shifts the rows the
    ''' highlight can land on a different job. If the folder cannot be read, the grid is left empty
    ''' and the title is not updated.
    ''' </summary>
    Public Sub RenewGrid()

        Dim stJbn As Integer
        Dim stRow As Integer
        Dim i As Integer
        Dim bakSelArray() As Integer


        ' With nothing selected this is ReDim (-1): an empty array whose UBound is -1, which skips
        ' the restore loop below.
        ReDim bakSelArray(VSFlexGrid1.SelectedRows.Count - 1)

        If VSFlexGrid1.SelectedRows.Count Then
            For i = 0 To VSFlexGrid1.SelectedRows.Count - 1
                bakSelArray(i) = VSFlexGrid1.SelectedRows(i).Index
            Next
        End If

        ClearGridData()
        If Not getJobInformation() Then
            Exit Sub
        End If


        ' Rows follow the enumeration order of m_JobInformation, which getJobInformation fills
        ' from the sorted file list.
        For Each stJbn In m_JobInformation.Keys
            stRow = VSFlexGrid1.Rows.Add()
            ' Column 0 gets the 1-based row number; for example, the third row shows 3.
            VSFlexGrid1.Rows.Item(stRow).Cells(0).Value = stRow + 1
            VSFlexGrid1.Rows.Item(stRow).Cells(1).Value = m_JobInformation(stJbn).JobNumber
            VSFlexGrid1.Rows.Item(stRow).Cells(2).Value = m_JobInformation(stJbn).JobName
            VSFlexGrid1.Rows.Item(stRow).Cells(3).Value = m_JobInformation(stJbn).CycleTime
            VSFlexGrid1.Rows.Item(stRow).Cells(4).Value = m_JobInformation(stJbn).ArcTime
            VSFlexGrid1.Rows.Item(stRow).Cells(5).Value = m_JobInformation(stJbn).World
            VSFlexGrid1.Rows.Item(stRow).Cells(6).Value = m_JobInformation(stJbn).Tool
            VSFlexGrid1.Rows.Item(stRow).Cells(7).Value = m_JobInformation(stJbn).stepCount

            Dim sType As String = ""
            ' Robot type codes 11, 12, 13, 21, 22, 31 and 32 each map to a resource label. Any
            ' other code leaves the label empty, and the cell then shows only two spaces and the
            ' axis letters.
            Select Case m_JobInformation(stJbn).RbtType
                Case 11
                    sType = My.Resources.ResourceManager.GetString("FA_AutoJobList_04")
                Case 12
                    sType = My.Resources.ResourceManager.GetString("FA_AutoJobList_05")
                Case 21
                    sType = My.Resources.ResourceManager.GetString("FA_AutoJobList_06")
                Case 22
                    sType = My.Resources.ResourceManager.GetString("FA_AutoJobList_07")
                Case 31
                    sType = My.Resources.ResourceManager.GetString("FA_AutoJobList_08")
                Case 32
                    sType = My.Resources.ResourceManager.GetString("FA_AutoJobList_09")
                Case 13
                    sType = My.Resources.ResourceManager.GetString("FA_AutoJobList_10")
            End Select

            VSFlexGrid1.Rows.Item(stRow).Cells(8).Value = sType + "  " + m_JobInformation(stJbn).Axis
            VSFlexGrid1.Rows.Item(stRow).Cells(9).Value = m_JobInformation(stJbn).Update
            ' The selection restore, renewMenu and the teach-position refreshes all run inside the
            ' loop, once per added row. A saved index only takes effect once that many rows exist,
            ' and the last pass sees the full grid.
            VSFlexGrid1.ClearSelection()
            If UBound(bakSelArray) >= 0 Then
                For i = 0 To UBound(bakSelArray)
                    If (VSFlexGrid1.Rows.Count - 1) >= bakSelArray(i) Then
                        VSFlexGrid1.Rows.Item(bakSelArray(i)).Selected = True
                    End If
                Next
            End If
            renewMenu()
            If g_DispCtrl.m_AutoJobWindow = True Then               '作業シート画面の表示中
                Call frmAutoJobWindow.Instance.RenewSelectTeachPosition()           'ティーチング点の再表示
            End If
            If g_DispCtrl.m_View Then
                Call frmView.Instance.UpdateTeachPosition()                         '３Ｄ画面のティーチング点の更新
            End If
        Next stJbn
        ' The title is refreshed once, after all rows are in.
        RenewWindowTitle()
    End Sub

    '-------------------------------------------
    'ステップがあるときの時間を更新
    '-------------------------------------------
    Public Function RenewTime(ByVal iRow As Integer) As Boolean
        Dim iPos As Short
        Dim sM As String
        Dim vH As Object = 0
        Dim iM As Integer = 0
        Dim vS As Object = 0
        Dim [iS] As Integer = 0
        Dim vH_tmp As Object = 0
        Dim iM_tmp As Integer = 0

        ' Writes the cycle time and arc time of job index 0 in the shared g_XmlIO into the given
        ' row, so the wanted job must already be loaded there. The function returns True in every
        ' case.
        VSFlexGrid1.Rows(iRow).Cells(3).Value = g_XmlIO.GetCycleTimeByIndex(0)    '-- サイクルタイム更新
        VSFlexGrid1.Rows(iRow).Cells(4).Value = g_XmlIO.GetArcTimeByIndex(0)      '-- アークタイム更新

        ' Each time string must contain a colon. "12:34" gives hours "12" and minutes 34. For
        ' "1:02:03" the rest, "02:03", is not numeric, so minutes are read up to the second colon
        ' as 2. A minute total over 59 carries one hour.
        iPos = InStr(CStr(VSFlexGrid1.Rows(iRow).Cells(3).Value), ":")
        vH_tmp = Mid(CStr(VSFlexGrid1.Rows(iRow).Cells(3).Value), 1, iPos - 1)
        If IsNumeric(Mid(VSFlexGrid1.Rows(iRow).Cells(3).Value, iPos + 1)) = True Then
            iM_tmp = CInt(Mid(CStr(VSFlexGrid1.Rows(iRow).Cells(3).Value), iPos + 1))
        Else
            sM = Mid(CStr(VSFlexGrid1.Rows(iRow).Cells(3).Value), iPos + 1)
            iPos = InStr(sM, ":")
            iM_tmp = CInt(Mid(sM, 1, iPos - 1))
        End If
        vH = vH + vH_tmp
        iM = iM + iM_tmp
        If (iM > 59) Then
            vH = vH + 1I     'CTYPEは「たしかにそのままで足してもOK　[Object]に[Integer]を足す場合もOK」
            iM = iM - 60
        End If

        ' Arc time is parsed the same way into its own totals.
        iPos = InStr(CStr(VSFlexGrid1.Rows(iRow).Cells(4).Value), ":")
        vH_tmp = Mid(CStr(VSFlexGrid1.Rows(iRow).Cells(4).Value), 1, iPos - 1)
        If IsNumeric(Mid(VSFlexGrid1.Rows(iRow).Cells(4).Value, iPos + 1)) = True Then
            iM_tmp = CInt(Mid(CStr(VSFlexGrid1.Rows(iRow).Cells(4).Value), iPos + 1))
        Else
            sM = Mid(CStr(VSFlexGrid1.Rows(iRow).Cells(4).Value), iPos + 1)
            iPos = InStr(sM, ":")
            iM_tmp = CInt(Mid(sM, 1, iPos - 1))
        End If
        vS = vS + vH_tmp
        [iS] = [iS] + iM_tmp
        If ([iS] > 59) Then
            vS = vS + 1I
            [iS] = [iS] - 60
        End If

        Return True
    End Function

    '-------------------------------------------
    'ジョブのステップ番号の更新
    '----------------
    Public Sub RenewStepInTheGrid()
        ' Refreshes the step count and update date in the row of g_JobNumber, reading both through
        ' g_XmlIO. g_JobNumber must be present in column 1, because the scan below has no end
        ' check; with Option Strict off, the cell values are compared late-bound.
        Dim stRow As Integer

        stRow = 0

        Dim iBD As Integer
        ' Index of the job inside the shared g_XmlIO document, used for both reads below.
        iBD = g_XmlIO.GetJobIndexByNumber(g_JobNumber)

        Do While VSFlexGrid1.Rows(stRow).Cells(1).Value <> g_JobNumber
            stRow = stRow + 1
        Loop

        VSFlexGrid1.Rows(stRow).Cells(7).Value = g_XmlIO.GetTotalNumStepByIndex(iBD)
        VSFlexGrid1.Rows(stRow).Cells(9).Value = g_XmlIO.getJobAttr(iBD, "Update")

    End Sub

    ''' <summary>
    ''' Shows the working folder as the title when a current file name is known (nowFileTitleName
    ''' not empty), and the base title otherwise; " *" marks g_bEditJob.
    ''' </summary>
    Public Sub RenewWindowTitle()
        Dim fileTitle As String = nowFileTitleName()

        If fileTitle = "" Then
            Me.Text = m_FormTitle
        Else
            Me.Text = txtFolder.Text
        End If

        If g_bEditJob Then Me.Text = Me.Text & " *"
    End Sub

    '-------------------------------------------
    'Description：選択しているジョブ数の返却
    'Parameters：なし
    'Returns：StepNo(ジョブ数)
    '-------------------------------------------
    Public Function GetSelectCount() As Integer
        Return VSFlexGrid1.SelectedRows.Count
    End Function

    '--------------------------------------------
    'Desctiption：選択したジョブ番号の返却
    'Parameters：なし
    'Returns：ジョブ番号一覧(int[])
    '--------------------------------------------
    Public Function GetSelectedNumbers() As Integer()
        ' The values returned are grid row indexes in ascending order; callers read column 1 of
        ' those rows to get job numbers. With no selection the result is a one-element array
        ' holding 0, the same as when only the first row is selected.
        Dim iFirst As Integer       '開始行
        Dim iCount As Integer       'カウント用変数
        Dim iTmpCnt As Integer
        Dim JobNumrs() As Integer
        Dim selCount As Integer

        If VSFlexGrid1.SelectedRows.Count = 0 Then                '未選択の場合
            ReDim JobNumrs(0)
            Return CType(VB6.CopyArray(JobNumrs), Integer())
        End If
        selCount = GetSelectCount()
        If selCount = 0 Then
            selCount = 1
        End If

        ReDim JobNumrs(0)
        ' One flag per row plus one spare slot, because the loop below runs to Rows.Count
        ' inclusive. Flagging and then scanning yields indexes sorted ascending, whatever order
        ' SelectedRows lists them in: selecting rows 4, 1 and 2 returns {1, 2, 4}.
        Dim selNum(VSFlexGrid1.Rows.Count) As Integer
        For iTmpCnt = 0 To VSFlexGrid1.SelectedRows.Count - 1
            selNum(VSFlexGrid1.SelectedRows(iTmpCnt).Index) = 1
        Next

        iCount = 0
        For iFirst = 0 To VSFlexGrid1.Rows.Count
            If selNum(iFirst) = 1 Then
                ReDim Preserve JobNumrs(iCount)
                JobNumrs(iCount) = iFirst
                iCount = iCount + 1
            End If
        Next

        Return CType(VB6.CopyArray(JobNumrs), Integer())
    End Function

    '-----------------------------------------
    'Desctiption：選択範囲が不連続かどうかのチェック
    'Parameters：なし
    'Returns：不連続であればTrue,連続であればFalse(BOOL)
    '-----------------------------------------
    Public Function GetDiscontinuitySelected() As Boolean
        Dim count As Integer = GetSelectCount()
        Dim SelArray() As Integer
        Dim bDiscont As Boolean         '戻り値用

        ' Zero or one selected row counts as contiguous.
        If count < 2 Then Return False
        SelArray = GetSelectedNumbers()                         'バッファ確保
        ' Sorted indexes form one block exactly when their count equals last minus first plus one.
        ' Rows 2, 3 and 4 give 3 = 4-2+1 (contiguous); rows 1 and 3 give 2 against 3 (a gap).
        If count = SelArray(count - 1) - SelArray(0) + 1 Then
            bDiscont = False
        Else
            bDiscont = True
        End If
        Return bDiscont

    End Function

    ''' <summary>
    ''' Derives the enabled state of each File and Edit item from the grid: the row count, whether
    ''' anything is selected, how many rows are selected and whether they are contiguous, plus the
    ''' undo and paste flags. It runs after every selection change and rebuild, so a state set here
    ''' lasts only until the next call.
    ''' </summary>
    Private Sub renewMenu()
        Dim isNoSelected As Boolean                 'グリッドの選択が一つもない時、True
        Dim isDiscontin As Boolean                  '不連続の項目選択があったとき、True

        If VSFlexGrid1.SelectedRows.Count = 0 Then
            isNoSelected = True
        Else
            isNoSelected = False
        End If
        isDiscontin = GetDiscontinuitySelected()

        ' The two branches differ only in item 8 (generate), which needs at least one job. Items 7
        ' and 9 stay disabled, and the weld item is decided below.
        If VSFlexGrid1.Rows.Count = 0 Then                                  '一行目にデータなし（ジョブが全くない状態）
            mnSubFile(0).Enabled = True                                    'ジョブ　作成
            mnSubFile(1).Enabled = True                                     'ジョブ　オープン
            mnSubFile(5).Enabled = True                                     'ジョブ  追加
            mnSubFile(7).Enabled = False                                    'ジョブ　位置合わせ
            mnSubFile(8).Enabled = False                                    'ジョブ  生成
            mnSubFile(9).Enabled = False                                    'ジョブ  転送
            menuWeld.Enabled = False
        Else
            mnSubFile(0).Enabled = True                                    'ジョブ　作成
            mnSubFile(1).Enabled = True                                     'ジョブ　オープン
            mnSubFile(5).Enabled = True                                     'ジョブ　追加
            mnSubFile(7).Enabled = False                                    'ジョブ　位置合わせ
            mnSubFile(8).Enabled = True                                     'ジョブ  生成
            mnSubFile(9).Enabled = False                                    'ジョブ　転送
            menuWeld.Enabled = False
        End If
        If VSFlexGrid1.Rows.Count = 0 Or isNoSelected Then                  '一行目にデータなし or 選択なし
            mnSubEdit(0).Enabled = False                                   '名前変更
            mnSubEdit(1).Enabled = False                                    'ジョブ名を指定して変更
            mnSubEdit(9).Enabled = False                                    'ジョブ　削除
            mnSubEdit(12).Enabled = False                                   'ジョブ　コピー
            mnSubEdit(13).Enabled = False                                   'ジョブ　切り取り
            menuWeld.Enabled = False
        Else                                                                '一行目以降にデータあり & 選択あり
            mnSubEdit(0).Enabled = True                                    '名前変更
            mnSubEdit(1).Enabled = True                                     'ジョブ名を指定して変更
            mnSubEdit(9).Enabled = True                                     'ジョブ　削除
            mnSubEdit(12).Enabled = True                                    'ジョブ  コピー
            mnSubEdit(13).Enabled = True                                    'ジョブ　切り取り

            ' Weld set-up needs exactly one row. With several rows, renaming and editing are
            ' disabled, and copy and cut are also disabled when the selection has gaps, for
            ' example rows 1 and 3.
            If VSFlexGrid1.SelectedRows.Count = 1 Then
                menuWeld.Enabled = True
            Else
                mnSubEdit(0).Enabled = False                                   '名前変更
                mnSubEdit(1).Enabled = False                                    'ジョブ名を指定して変更
                menuWeld.Enabled = False
                If isDiscontin Then                                             '選択行が不連続の時
                    mnSubEdit(12).Enabled = False
                    mnSubEdit(13).Enabled = False
                End If
            End If
        End If

        If Not m_bUndoFile Then                                                 '削除した履歴があるとき、True
            mnSubEdit(10).Enabled = False                                       'Undo
        Else
            mnSubEdit(10).Enabled = True
        End If

        If Not m_bCopyFile Then                                                 'コピーした履歴があるとき、True
            mnSubEdit(14).Enabled = False
        Else
            mnSubEdit(14).Enabled = True
        End If

        ' While SetOpeEnable(False) has locked the window, the toolbar button keeps its disabled
        ' state.
        If Not m_OpeEnable Then Exit Sub

        AddOtherFile.Enabled = mnSubFile(5).Enabled
    End Sub

    Private Sub frmAutoJobList_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        ' Skipped while minimized; the layout is redone when the window is restored and Resize
        ' fires again.
        If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then Exit Sub

        '高さ変更
        If Me.Height < 156 Then         'デザインモードで高さの最小値は130 プログラムでは156に設定
            Me.Height = 156
        End If
        ' The grid fills the client height less the toolbar and a 55-pixel margin, and the window
        ' width less 20.
        VSFlexGrid1.Height = Me.ClientSize.Height - Toolbar1.Height - 55
        VSFlexGrid1.Width = Me.Width - 20
    End Sub

    '-------------------------------------------
    'ファイル
    '-------------------------------------------
	Public Sub mnSubFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnSubFile.Click
        Dim Index As Short = mnSubFile.GetIndex(eventSender)           'メニューのインデックスを得る
        Dim dlg As frmRbtXml

        ' Index 12 opens its dialog, and 1 (folder choice) and 11 (close) run, without a working folder;
        ' every other item requires an existing one. Indexes come from SetIndex, not from menu position.
        If (Index = 12) Then
            dlg = New frmRbtXml()
            dlg.ShowDialog(Me)
            dlg.Dispose()
            Exit Sub
        End If

        If Index <> 1 AndAlso Index <> 11 AndAlso Not checkWorkingDir() Then
            Exit Sub
        End If


        ' Indexes with no case here fall through without any action.
        Select Case Index
            Case 0
                menuFileNew()
            Case 1
                menuSelWorkDir()
            Case 5
                menuAddOtherFile()
            Case 7
                menuAlignJob()
            Case 8
                menuMakeJob()
            Case 9
                menuSendJob()
            Case 11
                Close()
        End Select
    End Sub

    '-------------------------------------------
    '編集
    '-------------------------------------------
    Public Sub mnSubEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnSubEdit.Click
        ' Every edit item needs an existing working folder. renewMenu runs afterwards, so undo and
        ' paste reflect the flags the action changed.
        Dim Index As Short = mnSubEdit.GetIndex(eventSender)        'メニューのインデックスを得る

        If Not checkWorkingDir() Then
            Exit Sub
        End If

        Select Case Index
            Case 0
                Call showJobWindow()
            Case 1
                Call menuChangeJob()
            Case 9
                Call menuDeleteJob()
            Case 10
                Call menuDeleteJobCancel()
            Case 12
                Call menuCopyJob()
            Case 13
                Call menuCutJob()
            Case 14
                Call menuAddCopiedJob()
            ' Index 11 does nothing.
            Case 11
                Exit Select
        End Select

        renewMenu()
    End Sub

    '-------------------------------------------
    '「ジョブ追加」、「ジョブ作成」ボタンが押されたときの処理
    '-------------------------------------------
    Private Sub Toolbar1_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AddOtherFile.Click, AddUnder.Click
        ' Toolbar items are told apart by their Name, and both need an existing working folder.
        Dim ButtonKey As System.Windows.Forms.ToolStripItem = eventSender

        If Not checkWorkingDir() Then
            Exit Sub
        End If

        Select Case ButtonKey.Name
            Case "AddOtherFile"
                menuAddOtherFile()
            Case "AddUnder"
                menuAddNewJob()
        End Select
    End Sub

    '-------------------------------------------
    'DataGridのマウスクリック
    '-------------------------------------------
    Private Sub VSFlexGrid1_ClickEvent(ByVal eventSender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles VSFlexGrid1.Click
        ' Clicks with no selected row do nothing. A right click opens the edit dialog
        ' (menuChangeJob) for the first selected row; the other buttons only refresh the menus and
        ' repaint.
        If VSFlexGrid1.SelectedRows.Count = 0 Then
            Exit Sub

        End If
        renewMenu()
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Right
                menuChangeJob()
            Case Windows.Forms.MouseButtons.Left
            Case Windows.Forms.MouseButtons.Middle
            Case Windows.Forms.MouseButtons.XButton1
            Case Windows.Forms.MouseButtons.XButton2
            Case Windows.Forms.MouseButtons.None
        End Select
        VSFlexGrid1.Invalidate()
    End Sub

    '-------------------------------------------
    '自動作業　画面表示
    '-------------------------------------------
    Private Sub VSFlexGrid1_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles VSFlexGrid1.DoubleClick
        Dim iEdit As Integer
        If VSFlexGrid1.SelectedCells.Count = 0 Then
            Exit Sub
        End If

        ' Column 6 is the tool number. Any value other than 1 only produces an information message
        ' showing that number; the job window opens afterwards regardless.
        iEdit = VSFlexGrid1.SelectedRows(0).Cells(6).Value
        If iEdit <> 1 Then
            Dim MsgBoxParam1 As String
            Dim MsgBoxParam2 As String
            Dim MsgBoxParam3 As String
            MsgBoxParam1 = My.Resources.ResourceManager.GetString("FA_AutoJobList_11")
            MsgBoxParam2 = My.Resources.ResourceManager.GetString("FA_AutoJobList_12")
            MsgBoxParam3 = My.Resources.ResourceManager.GetString("FA_AutoJobList_13")
            System.Windows.Forms.MessageBox.Show(MsgBoxParam1 + CStr(iEdit) + vbCrLf + MsgBoxParam2, MsgBoxParam3, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information, System.Windows.Forms.MessageBoxDefaultButton.Button1, System.Windows.Forms.MessageBoxOptions.DefaultDesktopOnly)
        End If

        showJobWindow()
    End Sub

    '-------------------------------------------
    '自動作業　画面表示
    '-------------------------------------------
    Private Sub showJobWindow()
        ' Opens the step editor for the row of the first selected cell. First, robot axes 6, 7 and
        ' 8 of the current group, where they exist, must have limitCheck set. The job is then
        ' loaded into the shared g_XmlIO and checked against the robot; on a Yes answer, the job's
        ' axis info and robot type are rewritten with 0 and saved. Finally frmAutoJobWindow is
        ' shown and the list is minimized.
        Dim errAxis As Integer = 0

        ' Checks attribute slots 6, 7 and 8 (errAxis 0 to 2). An absent axis passes; an existing
        ' one without limitCheck stops the method.
        Do
            If g_RobotAttribute(g_RobotGroup, errAxis + 6).existAxis And Not g_RobotAttribute(g_RobotGroup, errAxis + 6).limitCheck Then
                Dim MsgBoxParam1 As String
                MsgBoxParam1 = My.Resources.ResourceManager.GetString("FA_AutoJobList_14")
                System.Windows.Forms.MessageBox.Show(MsgBoxParam1, "Warning", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1, System.Windows.Forms.MessageBoxOptions.DefaultDesktopOnly)
                Exit Sub
            End If
            errAxis += 1
        Loop While errAxis <= 2

        Dim rNo As Integer
        Dim file As String

        ' Uses the row of the first selected cell, so with several rows selected the job opened is
        ' the one that cell belongs to.
        rNo = VSFlexGrid1.SelectedCells(0).RowIndex
        g_JobNumber = VSFlexGrid1.Rows.Item(rNo).Cells(1).Value

        file = m_JobInformation(g_JobNumber).fileFullPath

        If g_DispCtrl.m_AutoJobWindow = True Then               '作業シート画面の表示中はいったんクローズする
            frmAutoJobWindow.Instance.Close()
        End If

        'モデル名、自動ジョブ名により、表示するか
        g_XmlIO.LoadXML(file)
        ' Loading into the shared g_XmlIO replaces whatever job it held before.
        If Not isSameModelAndJob() Then
            Dim MsgBoxParam1 As String
            Dim MsgBoxParam2 As String
            Dim dlgResult As Integer
            MsgBoxParam1 = My.Resources.ResourceManager.GetString("FA_AutoJobList_15")
            MsgBoxParam2 = My.Resources.ResourceManager.GetString("FA_AutoJobList_16")
            ' dlgResult is an Integer; DialogResult.No and MsgBoxResult.No share the value 7, so
            ' the comparison below holds.
            dlgResult = MessageBox.Show(MsgBoxParam1 + vbCrLf + MsgBoxParam2, "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            If dlgResult = MsgBoxResult.No Then
                Exit Sub
            End If
            ' Accepting the mismatch stores 0 as the job's axis info and robot type, writes the
            ' file and reloads it, so later checks see the rewritten values.
            g_XmlIO.setRobotAxisInfo(0)
            g_XmlIO.setRobotType(0)
            g_XmlIO.SaveXML(file)
            g_XmlIO.LoadXML(file)
        End If

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' The job window is owned by frmView, and the list minimizes itself once the editor is up.
        Call frmAutoJobWindow.Instance.SetJobNumber(g_JobNumber)
        Call frmAutoJobWindow.Instance.Show(frmView.Instance)
        Me.Cursor = System.Windows.Forms.Cursors.Default

        Me.WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Starting at the selected row, this skips jobs with no steps and returns False when it runs
    ''' past the last row. Each row's job number (column 1) and step count (column 7) come from the row.
    ''' </summary>
    Public Function NextJob() As Boolean
        Dim jobNo As Integer

        ' Throws if nothing is selected, because SelectedRows(0) is read first. The selection is
        ' cleared before scanning, so a False return leaves no row selected.
        jobNo = VSFlexGrid1.SelectedRows(0).Index
        VSFlexGrid1.ClearSelection()
        ' Example: starting at row 2, where rows 2 and 3 have 0 steps and row 4 has 5, the loop
        ' stops at row 4. A starting row that has steps is kept as it is.
        Do While (VSFlexGrid1.Rows(jobNo).Cells(7).Value = 0)
            jobNo = jobNo + 1
            If jobNo > VSFlexGrid1.Rows.Count - 1 Then
                Return False
            End If
        Loop

        ' The job window is then refreshed in this order: clear its highlighted teach point,
        ' rebuild its step grid, redraw the marks, re-highlight, and activate it.
        g_JobNumber = VSFlexGrid1.Rows(jobNo).Cells(1).Value
        frmAutoJobWindow.Instance.VSFlexGrid1.ClearSelection()
        VSFlexGrid1.Rows(jobNo).Selected = True
        VSFlexGrid1.CurrentCell = VSFlexGrid1.Rows(jobNo).Cells(0)

        frmAutoJobWindow.Instance.CancelSelectTeachPosition()                           '選択されているためティーチ点の表示色更新
        frmAutoJobWindow.Instance.RenewGrid()                                           'ステップエディットのグリット表示更新
        frmAutoJobWindow.Instance.RenewMarkTeachPosition(0)                             'ティーチ点の更新
        frmAutoJobWindow.Instance.RenewSelectTeachPosition()                            '選択されているためティーチ点の表示色更新
        frmAutoJobWindow.Instance.Activate()

        Return True
    End Function

    '*********************************************************************************
    'ListBox1に表示されているjobのパスを返す                                          *
    '*********************************************************************************
    Private Function nowFilePathName() As String
        ' Prefers the open dialog's file name. If that is empty, it falls back to g_XmlIO's file
        ' title and copies it into both dialogs, so the next call takes the first branch. The
        ' result is empty when neither has a name.
        Dim nowFileName As String

        nowFileName = ""
        If CommonDialog1Open.FileName = "" Then
            If g_XmlIO.GetFileName = "" Then
                nowFileName = ""
            Else
                nowFileName = g_XmlIO.GetFileTitle
                CommonDialog1Open.FileName = nowFileName
                CommonDialog1Save.FileName = nowFileName
            End If
        Else
            nowFileName = CommonDialog1Open.FileName
        End If

        Return (nowFileName)
    End Function

    '*********************************************************************************
    'ListBox1に表示されているjobの名称のみ返す                                        *
    '*********************************************************************************
    Public Function nowFileTitleName() As String
        Dim nowFileName As String
        Dim result As Short = 0
        Dim cnt As Integer = 0

        nowFileName = nowFilePathName()
        ' Each pass strips everything up to the first / (or, if there is none, the first \) until
        ' no separator remains: C:\a\job00001.xml becomes a\job00001.xml, then job00001.xml. More
        ' than 50 passes yields an empty string.
        Do
            result = InStr(nowFileName, "/")
            If result = 0 Then
                result = InStr(nowFileName, "\")
            End If

            nowFileName = Mid(nowFileName, result + 1)
            cnt += 1
            If cnt > 50 Then
                nowFileName = ""
                Exit Do
            End If
        Loop While result <> 0

        Return (nowFileName)
    End Function

    '-------------------------------------------
    '新規
    '-------------------------------------------
    Private Sub menuFileNew()
        ' Both the New item and the add-under toolbar button end in menuAddNewJob.
        menuAddNewJob()
    End Sub

    ''' <summary>
    ''' True only when the folder box names an existing folder. Empty and missing folders show the
    ''' same warning and move focus to the box, and callers then abandon the action.
    ''' </summary>
    Private Function checkWorkingDir() As Boolean
        If txtFolder.Text = "" Then
            Dim MsgBoxParam1 As String
            MsgBoxParam1 = My.Resources.ResourceManager.GetString("FA_AutoJobList_17")
            System.Windows.Forms.MessageBox.Show(MsgBoxParam1, "Warning", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning, System.Windows.Forms.MessageBoxDefaultButton.Button1, System.Windows.Forms.MessageBoxOptions.DefaultDesktopOnly)
            txtFolder.Focus()
            Return False
        Else
            Dim curDir As New System.IO.DirectoryInfo(txtFolder.Text)
            If Not curDir.Exists Then
                Dim MsgBoxParam2 As String
                MsgBoxParam2 = My.Resources.ResourceManager.GetString("FA_AutoJobList_17")
                System.Windows.Forms.MessageBox.Show(MsgBoxParam2, "Warning", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning, System.Windows.Forms.MessageBoxDefaultButton.Button1, System.Windows.Forms.MessageBoxOptions.DefaultDesktopOnly)
                txtFolder.Focus()
                Return False
            Else
                Return True
            End If
        End If
    End Function
    '-------------------------------------------
    'フォルダ選択して自動作業用ジョブデータ読込
    '-------------------------------------------
    Private Sub menuSelWorkDir()
        Dim strFile As String

        strFile = txtFolder.Text
        strFile = SelectFolder(My.Resources.str7005, CInt(Me.Handle.ToInt32), strFile)               '共通関数より　'フォルダを選択してください'
        ' An empty result leaves both the folder and the grid unchanged.
        If strFile = "" Then
            Exit Sub
        End If

        ' A trailing backslash is removed, so D:\Jobs\ becomes D:\Jobs, because other methods
        ' append \AutoProg or \job00012.xml themselves.
        If Strings.Right(strFile, 1) = "\" Then strFile = Strings.Left(strFile, Len(strFile) - 1)
        txtFolder.Text = strFile
        RenewGrid()
    End Sub

    '-------------------------------------------
    'フォルダ選択して自動作業用ジョブデータ読込
    '-------------------------------------------
    Private Sub menuAddOtherFile()
        ' Any error in this sequence ends the method with a warning.
        On Error GoTo menuAddOtherFile_Err
        Dim strFile As String
        strFile = SelectFolder(My.Resources.ResourceManager.GetString("FA_AutoJobList_18"), Me.Handle.ToInt32, txtFolder.Text)
        If strFile = "" Then GoTo menuAddOtherFile_Exit
        ' The chosen folder is passed to frmAutoSelectJob. The form is hidden first because
        ' ShowDialog cannot be called on a form that is already visible.
        frmAutoSelectJob.SelFolder = strFile
        frmAutoSelectJob.Hide()
        frmAutoSelectJob.ShowDialog()
        ' On confirmation the import goes through menuAddOtherJob, which takes the *.xml files in
        ' AutoProg\Copy of the working folder through the same numbering dialog as paste.
        If frmAutoSelectJob.g_SelectOK Then
            Call menuAddOtherJob()
        End If
        frmAutoSelectJob.Close()
menuAddOtherFile_Exit:
        Exit Sub
menuAddOtherFile_Err:
        MessageBox.Show(Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        frmAutoSelectJob.Close()
    End Sub

    Private Sub menuAddOtherJob()
        menuAddCopiedJob()
    End Sub

    '-------------------------------------------
    ' JOBを変更
    '-------------------------------------------
    Private Sub menuChangeJob()
        Dim currRow As Integer
        Dim file As String = ""

        If g_DispCtrl.m_AutoJobWindow = True Then               '作業シート画面の表示中はいったんクローズする
            frmAutoJobWindow.Instance.Close()
        End If
        Call frmView.Instance.DeleteTeachPosition(-1)

        ' currRow holds the job number from column 1 of the first selected row, and that number is
        ' the dictionary key.
        currRow = VSFlexGrid1.SelectedRows(0).Cells(1).Value

        file = m_JobInformation(currRow).fileFullPath

        ' A private CXMLIO is used, so the shared g_XmlIO is left as it was.
        Dim xmll As CXMLIO
        xmll = New CXMLIO
        Dim data As New clsJobInformation
        Dim newData As clsJobInformation

        Call xmll.LoadXML(file)
        data.JobNumber = xmll.GetJobNumberByIndex(0)
        data.JobName = xmll.GetJobNameByIndex(0)
        data.Tool = xmll.GetToolNumByIndex(0)

        ' With False, the dialog is put in its no-number-change mode. Whatever it returns for
        ' number, name and tool is written back into the same file, which is not renamed.
        newData = userEditJobInfo(data, False)
        If Not newData Is Nothing Then
            xmll.SetJobNumber(0, newData.JobNumber)
            xmll.SetJobName(0, newData.JobName)
            xmll.SetJobTool(0, newData.Tool)
            xmll.SaveXML(file)
        End If

        ' The grid is rebuilt whether or not the dialog was cancelled.
        RenewGrid()

    End Sub

    '-------------------------------------------
    'ジョブを追加
    '-------------------------------------------
    Private Sub menuAddNewJob()
        Dim file As String = ""

        If g_DispCtrl.m_AutoJobWindow = True Then               '作業シート画面の表示中はいったんクローズする
            frmAutoJobWindow.Instance.Close()
        End If
        Call frmView.Instance.DeleteTeachPosition(-1)

        Dim xmll As CXMLIO
        Dim tmp As clsJobInformation
        xmll = New CXMLIO
        tmp = New clsJobInformation

        ' A cancelled dialog returns Nothing, and then nothing is written.
        tmp = userEditJobInfo(tmp, True)
        If Not tmp Is Nothing Then
            ' A number already present in m_JobInformation is refused with a warning.
            If checkDipJob(tmp.JobNumber) = True Then
                xmll.FileNew()
                ' The new file starts from FileNew plus the job-node template that g_XmlIO
                ' supplies.
                xmll.AddJob(0, 1, g_XmlIO.GetJobNewNode(), True)
                ' The file name carries the number zero-padded to five digits, so 42 gives
                ' job00042.xml, which matches the job*.xml pattern that getJobInformation reads.
                file = txtFolder.Text & "\job" & tmp.JobNumber.ToString("D5") & ".xml"
                xmll.SetJobInitialData(0, CInt(tmp.JobNumber), tmp.JobName, CInt(tmp.Tool))
                xmll.SaveXML(file)
                RenewGrid()
            End If
        End If

    End Sub

    '****************************************************************************

    Private Function checkDipJob(ByVal stJbn As Integer) As Boolean
        ' Checks against the dictionary as RenewGrid last loaded it, not against the folder
        ' itself. An empty dictionary accepts any number; a number already present shows the
        ' warning with that number and returns False.
        If m_JobInformation.Count = 0 Then
            Return True
        End If

        If m_JobInformation.ContainsKey(stJbn) Then
            Dim str1, str2 As String
            str1 = My.Resources.ResourceManager.GetString("FA_AutoJobList_19")
            str2 = My.Resources.ResourceManager.GetString("FA_AutoJobList_20")
            MessageBox.Show(str1 + vbCrLf + str2 + CStr(stJbn), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Returns a new object filled from the dialog on OK, and Nothing on cancel; inpJInfo only
    ''' seeds the form and is not changed. canJobNoChange reaches setMode before the values are set.
    ''' </summary>
    Public Function userEditJobInfo(ByVal inpJInfo As clsJobInformation, ByVal canJobNoChange As Boolean) As clsJobInformation
        Dim rtnJInfo As New clsJobInformation
        '>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
        '入力フォームに初期情報を設定
        '>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
        Call frmAutoInputJobName.setMode(canJobNoChange)
        Call frmAutoInputJobName.setForm(CStr(inpJInfo.JobNumber), inpJInfo.JobName, inpJInfo.Tool)
        ' Hidden before ShowDialog, because ShowDialog throws on a form that is already visible.
        frmAutoInputJobName.Hide()
        '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<
        '入力フォームを表示して入力を受け付ける
        '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<
        frmAutoInputJobName.ShowDialog()
        '>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
        '入力結果を受け取る
        '>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
        If Not frmAutoInputJobName.g_SelectOK Then
            'キャンセルマーク
            Beep()
            Beep()

            g_iFixJobNameFlag = 0

            frmAutoInputJobName.Close()
            Return (Nothing)
        Else
            ' Values come straight from the two text boxes and the tool combo, converted on
            ' assignment to the types clsJobInformation declares.
            rtnJInfo.JobNumber = frmAutoInputJobName.Text1.Text
            rtnJInfo.JobName = frmAutoInputJobName.Text2.Text
            rtnJInfo.Tool = frmAutoInputJobName._cmbTool.SelectedItem
            frmAutoInputJobName.Close()
            Return rtnJInfo
        End If
    End Function

    ''' <summary>
    ''' Pumps pending window messages and swallows any exception raised during the pump.
    ''' </summary>
    Private Sub DoEvent()

        Try
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            Err.Clear()
        End Try
    End Sub

    '-------------------------------------------
    'グリッドから削除
    '-------------------------------------------
    Private Sub menuDeleteJob()
        If g_DispCtrl.m_AutoJobWindow = True Then               '作業シート画面の表示中はいったんクローズする
            frmAutoJobWindow.Instance.Close()
        End If
        Call frmView.Instance.DeleteTeachPosition(-1)

        ' Deleting moves the selected files into AutoProg\Delete. moveSelFile empties that folder
        ' first, so undo can only bring back the most recent delete, which may cover several jobs.
        moveSelFile("Move", txtFolder.Text & "\AutoProg\Delete")

    End Sub

    '-------------------------------------------
    'グリッドから削除のキャンセル
    '(とりあえず一件分のみの取り消しとする)
    '-------------------------------------------
    Private Sub menuDeleteJobCancel()
        Dim afile As IO.FileInfo
        Dim adir = New IO.DirectoryInfo(txtFolder.Text & "\AutoProg\Delete")

        ' Every *.xml in the delete folder moves back under its own name. Clearing the flag
        ' disables undo until the next delete.
        For Each afile In adir.GetFiles("*.xml")
            afile.MoveTo(txtFolder.Text & "\" & afile.Name)
        Next

        m_bUndoFile = False
        RenewGrid()
        renewMenu()
    End Sub

    Private Sub menuCopyJob()
        If g_DispCtrl.m_AutoJobWindow = True Then               '作業シート画面の表示中はいったんクローズする
            frmAutoJobWindow.Instance.Close()
        End If
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Call frmView.Instance.DeleteTeachPosition(-1)
        ' Copies into AutoProg\Copy, replacing anything staged by an earlier copy or cut; the
        ' originals stay in place.
        moveSelFile("Copy", txtFolder.Text & "\AutoProg\Copy")
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    '-----------------------------------------
    'Description：選択したジョブを指定したフォルダへコピーする
    'Parameters：strNewfolder(コピー先パス)(string)
    'Returns：True or False(Bool)
    '-----------------------------------------
    Private Function moveSelFile(ByVal type As String, ByVal strNewFolder As String) As Boolean
        ' Stages the selected jobs in strNewFolder. The folder is deleted with its contents and
        ' recreated, then each selected job's file is copied (Copy) or moved (Cut, Move). Copy and
        ' Cut set the paste flag, and Move sets the undo flag. Any exception stops the loop, makes
        ' a non-recursive attempt to remove the folder (so only an empty folder goes) and shows
        ' the message; files handled before the failure stay where they were put.
        Dim i As Integer
        Dim jobNumArray() As Integer
        Dim SelCount As Integer                         '選択されているジョブの個数
        Dim SelectJob() As Integer = Nothing
        Dim AfilePath As String = ""
        Dim afile As IO.FileInfo
        Dim adir As IO.DirectoryInfo = Nothing

        Try
            adir = New IO.DirectoryInfo(strNewFolder)

            If adir.Exists Then
                adir.Delete(True)
                adir = New IO.DirectoryInfo(strNewFolder)
            End If
            adir.Create()


            SelCount = GetSelectCount()                                     '選択しているジョブ数の取得
            jobNumArray = GetSelectedNumbers()                              '選択しているジョブ番号の取得

            ' Turns the ascending row indexes into job numbers from column 1, the keys of
            ' m_JobInformation.
            For i = 0 To SelCount - 1
                ReDim Preserve SelectJob(i)
                SelectJob(i) = VSFlexGrid1.Rows(jobNumArray(i)).Cells(1).Value
            Next i

            For i = 0 To SelCount - 1
                AfilePath = m_JobInformation(SelectJob(i)).fileFullPath
                afile = New IO.FileInfo(AfilePath)

                Select Case type
                    Case "Copy"
                        afile.CopyTo(strNewFolder & "\" & afile.Name)
                        m_bCopyFile = True
                    Case "Cut"
                        afile.MoveTo(strNewFolder & "\" & afile.Name)
                        m_bCopyFile = True
                    Case "Move"
                        afile.MoveTo(strNewFolder & "\" & afile.Name)
                        m_bUndoFile = True
                End Select
            Next

            ' The grid is rebuilt after moving, so cut or deleted jobs leave the list.
            RenewGrid()
            renewMenu()

        Catch ex As Exception
            Try
                adir.Delete()
            Catch
            End Try
            adir = Nothing
            MessageBox.Show(ex.Message, "moveSelFile", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Warning, _
                MessageBoxDefaultButton.Button1, _
                MessageBoxOptions.DefaultDesktopOnly)
        End Try

        adir = Nothing
        Return moveSelFile
    End Function

    Private Sub menuCutJob()
        If g_DispCtrl.m_AutoJobWindow = True Then               '作業シート画面の表示中はいったんクローズする
            frmAutoJobWindow.Instance.Close()
        End If
        Call frmView.Instance.DeleteTeachPosition(-1)
        ' Cut shares the copy staging folder, so a cut replaces a pending copy and vice versa, and
        ' the cut files leave the working folder at once.
        moveSelFile("Cut", txtFolder.Text & "\AutoProg\Copy")
    End Sub

    '-----------------------------------------
    'Description：切り取ったジョブを追加する	
    'Parameters：なし
    'Returns：なし
    '-----------------------------------------
    Private Sub menuAddCopiedJob()
        ' Pastes every *.xml staged in AutoProg\Copy, with one numbering dialog per file and the
        ' number editable. An accepted, unused number gives a new job#####.xml in the working
        ' folder, copied from the staged file and then rewritten with the new number, name and
        ' tool; a cancel or duplicate skips just that file. The staged files remain, but the paste
        ' flag is cleared after the loop either way.
        Dim afile As IO.FileInfo
        Dim adir As New IO.DirectoryInfo(txtFolder.Text & "\AutoProg\Copy")
        Dim file As String = ""
        Dim tmpXml As New CXMLIO
        Dim data As New clsJobInformation
        Dim newData As clsJobInformation

        For Each afile In adir.GetFiles("*.xml")
            tmpXml.LoadXML(afile.FullName.ToString)
            data.JobNumber = tmpXml.GetJobNumberByIndex(0)
            data.JobName = tmpXml.GetJobNameByIndex(0)
            data.Tool = tmpXml.GetToolNumByIndex(0)

            newData = userEditJobInfo(data, True)
            If Not newData Is Nothing Then
                If checkDipJob(newData.JobNumber) = True Then
                    file = txtFolder.Text & "\job" & newData.JobNumber.ToString("D5") & ".xml"
                    afile.CopyTo(file)
                    tmpXml.LoadXML(file)
                    tmpXml.SetJobNumber(0, newData.JobNumber)
                    tmpXml.SetJobName(0, newData.JobName)
                    tmpXml.SetJobTool(0, newData.Tool)
                    tmpXml.SaveXML(file)
                    RenewGrid()
                End If
            End If
        Next afile

        m_bCopyFile = False
        renewMenu()
    End Sub

    '-----------------------------------------
    'Description：位置あわせ（メインメニューから呼ばれる）	
    'Parameters：なし
    'Returns：なし
    '-----------------------------------------
    Private Sub menuAlignJob()
        ' Opened modeless as a default instance; FormClosed closes it.
        frmAutoAlign.Show()
    End Sub

    '-----------------------------------------
    'Description：登録されているモデルと自動ジョブに対しロボットの状態が異なるかどうかのチェック
    'Parameters：なし
    'Returns：正しければTrue, False(Bool)
    '-----------------------------------------
    Public Function isSameModelAndJob() As Boolean
        ' Compares job index 0 of the shared g_XmlIO with the current robot group. Each axis
        ' letter in the job's Axis attribute requires that axis to exist: R, S and T are robot
        ' slots 6, 7 and 8; U, V and W are positioner slots 0, 1 and 2; J, K and L are positioner
        ' slots 3, 4 and 5. Axes the robot has but the job does not name are not checked; for
        ' example, Axis "RU" needs only robot slot 6 and positioner slot 0.
        Dim model As String
        Dim strAxis As String

        model = g_XmlIO.getJobAttr(0, "RbtType")
        strAxis = g_XmlIO.getJobAttr(0, "Axis")

        If strAxis.Contains("R") And Not g_RobotAttribute(g_RobotGroup, 6).existAxis Then Return False
        If strAxis.Contains("S") And Not g_RobotAttribute(g_RobotGroup, 7).existAxis Then Return False
        If strAxis.Contains("T") And Not g_RobotAttribute(g_RobotGroup, 8).existAxis Then Return False
        If strAxis.Contains("U") And Not g_PositionerAttribute(g_RobotGroup, 0).existAxis Then Return False
        If strAxis.Contains("V") And Not g_PositionerAttribute(g_RobotGroup, 1).existAxis Then Return False
        If strAxis.Contains("W") And Not g_PositionerAttribute(g_RobotGroup, 2).existAxis Then Return False

        If strAxis.Contains("J") And Not g_PositionerAttribute(g_RobotGroup, 3).existAxis Then Return False
        If strAxis.Contains("K") And Not g_PositionerAttribute(g_RobotGroup, 4).existAxis Then Return False
        If strAxis.Contains("L") And Not g_PositionerAttribute(g_RobotGroup, 5).existAxis Then Return False

        ' Finally, the job's RbtType must equal the robot type in slot 0 of the group.
        If CInt(model) <> g_RobotAttribute(g_RobotGroup, 0).m_RobotType Then Return False

        Return True
    End Function

    '-----------------------------------------
    'Description：自動JOBを作成する
    'Parameters：なし
    'Returns：なし
    '-----------------------------------------
    Private Sub menuMakeJob()
        ' Generates controller jobs from the selected rows, in this order: check the first
        ' selected job against the robot; pick an output folder and add a 14-digit yyyyMMddHHmmss
        ' subfolder; copy the selection into AutoProg\Macro; per staged job, check registers and
        ' write weld information and weld jobs; run the macro conversion; create each job; add
        ' labels; convert the output texts with krotsdll; open one result. A step returning False
        ' stops the run, leaving what was written so far on disk.
        Dim i As Integer
        Dim strMake As String = ""
        Dim newFolder As String
        Dim source As String
        Dim adir As System.IO.DirectoryInfo
        Dim afile As IO.FileInfo = Nothing
        Dim jobsArray() As Integer = Nothing
        Dim autoJob As New CAutoJob


        Try
            If VSFlexGrid1.SelectedRows.Count = 0 Then
                Dim MsgBoxParam1 As String
                Dim MsgBoxParam2 As String
                MsgBoxParam1 = My.Resources.ResourceManager.GetString("FA_AutoJobList_21")
                MsgBoxParam2 = My.Resources.ResourceManager.GetString("FA_AutoJobList_22")
                MessageBox.Show(MsgBoxParam1, MsgBoxParam2, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                Exit Sub
            End If

            ' Only the first selected job is compared with the robot; the others are checked only
            ' for registers, below.
            g_XmlIO.LoadXML(m_JobInformation(VSFlexGrid1.SelectedRows(0).Cells(1).Value).fileFullPath)

            'モデル名、自動ジョブ名により、表示するか
            If Not isSameModelAndJob() Then
                Dim MsgBoxParam3 As String
                Dim dlgResult As Integer
                MsgBoxParam3 = My.Resources.ResourceManager.GetString("FA_AutoJobList_23")
                dlgResult = MessageBox.Show(MsgBoxParam3, "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                If dlgResult = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            source = txtFolder.Text & "\AutoProg\Macro"

            ' Cancelling the folder dialog stops here, before anything is written.
            If Not selectSaveFolder(txtFolder.Text, strMake) Then                   '自動JOBの出力フォルダ選択OK/NG
                Exit Sub
            End If

            newFolder = Date.Now.ToString("yyyyMMddHHmmss")
            strMake = strMake + "\" & newFolder
            ' Remembered in JobsPath slot 6, the folder that menuSendJob offers by default.
            g_RegData.JobsPath(6) = strMake                                         'ジョブ出力フォルダの保存

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            adir = New IO.DirectoryInfo(strMake)
            If adir.Exists Then
                adir.Delete(True)
                adir = New IO.DirectoryInfo(strMake)
            End If
            adir.Create()
            ' moveSelFile("Copy") sets the paste flag, and saving and restoring it keeps
            ' generation from enabling paste. The copy also deletes and recreates AutoProg\Macro,
            ' so each run starts from the current selection only.
            Dim bCopyFile As Boolean = m_bCopyFile
            moveSelFile("Copy", source)
            m_bCopyFile = bCopyFile
            renewMenu()

            Dim labelAdd As New clsLabelAdd

            adir = New IO.DirectoryInfo(source)
            For Each afile In adir.GetFiles("*.xml")
                ' g_XmlIO is replaced with a fresh document for each staged file, so after this
                ' method it holds the last file processed.
                g_XmlIO = New CXMLIO
                g_XmlIO.LoadXML(afile.FullName)

                ' A job that uses any reserved register (checkRegisterDuplication) is reported
                ' with the list, and the user may go on. The answer is kept in the form's
                ' DialogResult property, and anything but Yes ends the run.
                If Not checkRegisterDuplication() Then
                    Dim str1, str2 As String
                    str1 = My.Resources.ResourceManager.GetString("FA_AutoJobList_24")
                    str2 = My.Resources.ResourceManager.GetString("FA_AutoJobList_25")
                    MessageBox.Show(str1 + vbCrLf + "11, 12, 13, 14, 21, 22, 23, 24, 25, 31, 32, 33, 34, 35, 101, 102" + vbCrLf + str2, _
                                    "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, _
                                    MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                    str1 = My.Resources.ResourceManager.GetString("FA_AutoJobList_26")
                    DialogResult = MessageBox.Show(str1, "Warning", MessageBoxButtons.YesNo, _
                                 MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, _
                                 MessageBoxOptions.DefaultDesktopOnly)

                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    If DialogResult <> Windows.Forms.DialogResult.Yes Then
                        Exit Sub
                    End If
                End If

                If g_XmlIO.getWeldGroupStep(0, jobsArray) Then
                    For i = 0 To jobsArray.Length - 1
                        Dim str As String = strMake + "\" + afile.Name
                        If Not labelAdd.WriteWeldInf(str, 0, jobsArray(i)) Then
                            Me.Cursor = System.Windows.Forms.Cursors.Default
                            adir = Nothing
                            Exit Sub
                        End If

                        If Not autoJob.createWeldJob(0, jobsArray(i), source) Then
                            Me.Cursor = System.Windows.Forms.Cursors.Default
                            adir = Nothing
                            Exit Sub
                        End If
                    Next
                End If
            Next afile

            'マクロ実行
            If Not exeMacro(source) Then
                Me.Cursor = System.Windows.Forms.Cursors.Default
                afile = Nothing
                adir = Nothing
                Exit Sub
            End If

            ' adir still points to AutoProg\Macro here, so CreateJob runs once per staged xml,
            ' each time with that file loaded in g_XmlIO.
            For Each afile In adir.GetFiles("*.xml")
                g_XmlIO = New CXMLIO
                g_XmlIO.LoadXML(afile.FullName)
                If Not autoJob.CreateJob(0, strMake, source) Then
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    adir = Nothing
                    Exit Sub
                End If
            Next afile

            If Not labelAdd.LabelAdd(strMake) Then
                Me.Cursor = System.Windows.Forms.Cursors.Default
                afile = Nothing
                adir = Nothing
                Exit Sub
            End If

            Call ConvertAllTextFile1(strMake, strMake)              'クロトスファイル作成処理

            Me.Cursor = System.Windows.Forms.Cursors.Default
            ' afile is the last file of the loop above. Its name, with xml replaced by txt, is
            ' opened from the output folder in its default program.
            System.Diagnostics.Process.Start(strMake + "\" & Replace(afile.Name, "xml", "txt"))
        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            adir = Nothing
            Dim MsgBoxParam1 As String
            MsgBoxParam1 = My.Resources.ResourceManager.GetString("FA_AutoJobList_22")
            MessageBox.Show(ex.Message, MsgBoxParam1, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        End Try
    End Sub

    '-----------------------------------------
    'Description：ジョブの保存場所のパスを取得する
    'Parameters：srcFolder(ジョブ格納フォルダのパス)(string), jNoJOB番号(int)
    'Returns：ジョブのパス(string)
    '-----------------------------------------
    Public Function GetJobPath(ByRef srcFolder As String, ByRef jNo As Integer) As String
        ' Builds a path from the job number in four hex digits. The first two form the BD folder,
        ' the value of the last two divided by 128 adds one more hex digit, and the last two name
        ' the file. Example: 200 is 00C8, and C8 = 200, 200 \ 128 = 1, giving
        ' srcFolder\BD001\J-C8.RBT; 300 is 012C, and 2C = 44 gives 0, so srcFolder\BD010\J-2C.RBT.
        ' Numbers above FFFF give more digits, and only the first four are used.
        Dim strFolder As String
        Dim strJob As String
        Dim tmp As String

        'ジョブ番号の16進数化
        strJob = jNo.ToString("X4")

        'BXX部分解析後
        strFolder = Mid(strJob, 1, 2)

        'XX部分の解析
        tmp = Mid(strJob, 3, 2)
        Return srcFolder & "\BD" & strFolder & _
            Hex(CInt("&h" & tmp) \ 128) & "\J-" & tmp + ".RBT"

    End Function

    '-----------------------------------------
    'Description：ジョブの保存場所のフォルダ名を取得する
    'Parameters：srcFolder(ジョブ格納フォルダのパス)(string), jNoJOB番号(int)
    'Returns：ジョブのパス(string)
    '-----------------------------------------
    Public Function GetJobFolder(ByRef srcFolder As String, ByRef jNo As Integer) As String
        ' Same folder as GetJobPath without the file part, so 200 gives srcFolder\BD001.
        ' ConvertAllTextFile1 creates these folders before the conversion.
        Dim strFolder As String
        Dim strJob As String
        Dim tmp As String

        'ジョブ番号の16進数化
        strJob = jNo.ToString("X4")

        'BXX部分解析後
        strFolder = Mid(strJob, 1, 2)

        'XX部分の解析
        tmp = Mid(strJob, 3, 2)
        Return srcFolder & "\BD" & strFolder & _
            Hex(CInt("&h" & tmp) \ 128)

    End Function

    '-----------------------------------------
    'Description：マクロ、QPソフト変換後ファイル作成
    'Parameters：string(srcフォルダ名)
    'Returns：True or False(bool)
    '-----------------------------------------
    Private Function exeMacro(ByVal macroWaitFolder As String) As Boolean

        ' Runs the native converter once per *.txt in the staging folder. Each pass rebuilds
        ' krots.ini there with command RJ and that one file name, makes the staging folder
        ' current, removes any old macrojob.txt and calls krotsdll. A negative return renames the
        ' output to Err<name>, warns and offers to open it; otherwise any output left is renamed
        ' to mcr<name>. On an exception, the directory is reset to the program folder, the error
        ' is shown and False is returned.
        Dim sProcCmd As String
        Dim int1 As Short
        Dim cPath As String
        Dim lRtn As Long
        Dim iCnt As Integer = 0

        exeMacro = True
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Dim adir As New System.IO.DirectoryInfo(macroWaitFolder)
        Try
            For Each afile As IO.FileInfo In adir.GetFiles("*.txt")
                ClearKrotsIni()
                sProcCmd = afile.Name
                KrotsConvParam.ProcCmd = "RJ"
                ' The file name is padded with 50 spaces and then cut to a fixed length by LeftB,
                ' so every entry has the same width.
                KrotsConvParam.DataTxt(KrotsConvParam.DataCnt) = LeftB(sProcCmd + Space(50), 50)
                KrotsConvParam.DataCnt = CShort(KrotsConvParam.DataCnt + 1)

                int1 = FreeFile()
                ' FilePut in Binary mode writes the structure in its fixed layout, and krots.ini
                ' is overwritten on each pass.
                FileOpen(int1, macroWaitFolder & "\krots.ini", OpenMode.Binary, OpenAccess.Write)
                FilePut(int1, KrotsConvParam)
                FileClose(int1)

                cPath = IO.Directory.GetCurrentDirectory()
                ' The staging folder becomes the current directory: krots.ini was just written
                ' there, and macrojob.txt is looked for there afterwards.
                ChDrive(Application.StartupPath)
                ChDir(macroWaitFolder)

                Dim argv As String = "krotsdll /REMOTE"

                ' Removing a leftover macrojob.txt keeps an earlier pass's output from being
                ' renamed after this file.
                If System.IO.File.Exists(macroWaitFolder & "\" & gcMacroFile) Then
                    System.IO.File.Delete(macroWaitFolder & "\" & gcMacroFile)
                End If

                ' argc is 2, and argv carries the program name and /REMOTE in one string.
                lRtn = krotsdll(0, 2, argv, iCnt)

                '---------------------------------------
                ' ファイルの存在確認をしておく
                '
                If lRtn < 0 Then
                    cPath = Application.StartupPath
                    ChDrive(Application.StartupPath)
                    ChDir(cPath)
                    If System.IO.File.Exists(macroWaitFolder & "\" & gcMacroFile) Then
                        System.IO.File.Move(macroWaitFolder & "\" & gcMacroFile, macroWaitFolder & "\Err" & sProcCmd)
                    End If
                    Dim strMsg As String = GetResStr("APstr00013")
                    MessageBox.Show(strMsg, "", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                    If MessageBox.Show(GetResStr("APstr00015"), "", MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly) = DialogResult.OK Then
                        System.Diagnostics.Process.Start(macroWaitFolder & "\Err" & sProcCmd)
                    End If
                End If

                If System.IO.File.Exists(macroWaitFolder & "\" & gcMacroFile) Then
                    System.IO.File.Move(macroWaitFolder & "\" & gcMacroFile, macroWaitFolder & "\mcr" & sProcCmd)
                End If

            Next
            '---------------------------------------

        Catch ex As Exception

            ' Err.Number is set by the caught exception, so this branch runs for any failure in
            ' the loop.
            If Err.Number Then
                adir = Nothing
                ' フォルダを元に戻す
                '
                cPath = Application.StartupPath
                ChDrive(Application.StartupPath)
                ChDir(cPath)

                '-----------------------------------------------------
                ' 終了
                exeMacro = False
                MsgBox(Err.Description, MsgBoxStyle.Critical + MsgBoxStyle.OKOnly)

                Err.Clear()
            End If

        End Try

    End Function

    ''' <summary>
    ''' VB's ChDrive where the path has a drive letter; Mono's paths have none (ChDir alone moves there),
    ''' and VB's ChDrive refuses them ("Argument 'Drive' is not a valid value").
    ''' </summary>
    Private Shared Sub ChDrive(ByVal drive As String)
        ' The Like pattern accepts paths that start with a letter and a colon, such as C:\Tools;
        ' any other path is left to ChDir alone.
        If drive Like "[A-Za-z]:*" Then FileSystem.ChDrive(drive)
    End Sub

    '-----------------------------------------
    'Description：クロトスファイル作成（srcFolder のジョブテキスト job*.txt を dstFolder のジョブフォルダへ変換）
    'Parameters：srcFolder(ジョブテキストのフォルダ)(string), dstFolder(出力フォルダ)(string)
    'Returns：なし
    '-----------------------------------------
    Private Sub ConvertAllTextFile1(ByVal srcFolder As String, ByVal dstFolder As String)
        ' As exeMacro does, krots.ini is written into srcFolder and krotsdll runs there; here one
        ' krots.ini lists every job text ("WJ"), with its job number from its name (job00012.txt: 12)
        ' and the job folders under FddName made first (GetJobFolder).
        Dim int1 As Short
        Dim jNo As Integer
        Dim iCnt As Integer = 0

        ClearKrotsIni()
        KrotsConvParam.ProcCmd = "WJ"
        KrotsConvParam.FddName = dstFolder
        ' Each job*.txt in the source folder gets one entry: its number goes to DataJob and its
        ' padded name to DataTxt at index DataCnt. The arrays hold 500 entries, which is the most
        ' one call can list.
        For Each afile As IO.FileInfo In New IO.DirectoryInfo(srcFolder).GetFiles("job*.txt")
            ' Example: job00345.txt gives Mid(name, 4, 5) = 00345, that is 345, hex 0159, so its
            ' folder is dstFolder\BD010 (59 = 89, 89 \ 128 = 0).
            jNo = CInt(Mid(afile.Name, 4, 5))
            IO.Directory.CreateDirectory(GetJobFolder(dstFolder, jNo))
            KrotsConvParam.DataJob(KrotsConvParam.DataCnt) = CShort(jNo)
            KrotsConvParam.DataTxt(KrotsConvParam.DataCnt) = LeftB(afile.Name + Space(50), 50)
            KrotsConvParam.DataCnt = CShort(KrotsConvParam.DataCnt + 1)
        Next

        int1 = FreeFile()
        FileOpen(int1, srcFolder & "\krots.ini", OpenMode.Binary, OpenAccess.Write)
        FilePut(int1, KrotsConvParam)
        FileClose(int1)

        ChDrive(Application.StartupPath)
        ChDir(srcFolder)
        Dim argv As String = "krotsdll /REMOTE"
        Dim lRtn As Integer = krotsdll(0, 2, argv, iCnt)
        ' Afterwards the current directory is set back to the program folder.
        ChDir(Application.StartupPath)

        ' A negative return is reported as exeMacro reports it.
        If lRtn < 0 Then
            MessageBox.Show(GetResStr("APstr00013"), "", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        End If
    End Sub

    ''' <summary>
    ''' Returns exactly cnt + 1 characters: the first cnt + 1 of str, padded with spaces when str is
    ''' shorter. Example: LeftB("job00012.txt" + Space(50), 50) gives 51 characters, the
    ''' 12-character name followed by 39 spaces. Length is counted in .NET characters, not bytes.
    ''' </summary>
    Public Function LeftB(ByVal str As String, ByVal cnt As Integer) As String
        Dim n As Integer
        Dim str1(cnt) As Char
        Dim strLen As Integer

        strLen = str.Length

        For n = 0 To cnt
            If n < strLen Then
                str1(n) = str.Chars(n)
            Else
                str1(n) = Space(1)
            End If
        Next n

        Return New String(str1)
    End Function

    ''' <summary>
    ''' Rewrites rc30.idx in dstFolder with its job records sorted, and writes a matching rc30.srt.
    ''' Records are 128 bytes. The first four are copied unchanged, and each later record with a
    ''' nonzero value in bytes 2-3 is kept, using that value as its key. If dstFolder has no rc.id,
    ''' one is copied from the program folder first.
    ''' </summary>
    Public Sub MaintIdx(ByRef dstFolder As String)
        Dim file1 As Short
        Dim file2 As Short
        Dim rec As Short
        Dim rec_top As Short
        Dim id(127) As Byte
        ' Holds at most 501 records of the index file (0 to 500); srt row 0 holds the key and row
        ' 1 the record number.
        Dim buff(127, 500) As Byte
        Dim srt(2, 500) As Integer
        Dim i, j As Short
        Dim temp As Integer
        Dim temp2 As Integer

        If Dir(dstFolder + "\rc.id") = "" Then
            FileCopy(VB6.GetPath + "\RC_ID", dstFolder + "\rc.id")
        End If

        file1 = FreeFile()
        FileOpen(file1, dstFolder + "\rc30.idx", OpenMode.Binary, OpenAccess.Read)

        rec = 0
        rec_top = 0
        Do Until EOF(file1)
            FileGet(file1, id)

            For i = 0 To 127
                buff(i, rec) = id(i)
            Next i

            If ((id(2) <> 0 Or id(3) <> 0) And rec > 3) Then
                ' Bytes 2 and 3 are read little-endian: 44 and 1 give 44 + 256 = 300.
                srt(0, rec_top) = CInt(id(2)) + CInt(id(3)) * 256
                srt(1, rec_top) = rec
                rec_top = rec_top + 1
            End If

            rec = rec + 1
        Loop
        FileClose(file1)

        ' Exchange sort, ascending by key, that swaps key and record number together.
        For i = 0 To rec_top - 1
            For j = i + 1 To rec_top - 1
                If (srt(0, i) > srt(0, j)) Then
                    temp = srt(0, i)
                    temp2 = srt(1, i)
                    srt(0, i) = srt(0, j)
                    srt(1, i) = srt(1, j)
                    srt(0, j) = temp
                    srt(1, j) = temp2
                End If
            Next j
        Next i

        ' FileClose with no argument closes every file opened with FileOpen, before the old index
        ' is deleted.
        FileClose()
        Kill(dstFolder + "\rc30.idx")

        file1 = FreeFile()
        FileOpen(file1, dstFolder + "\rc30.idx", OpenMode.Binary, OpenAccess.Write)
        For rec = 0 To 3
            For i = 0 To 127
                id(i) = buff(i, rec)
            Next

            ' Record 2 gets bytes 4 to 7 from the count n of kept records. An even n stores n/2
            ' with byte 7 = 1; an odd n stores (n+1)/2 with byte 6 = 128. For 5 records that gives
            ' 3, 0, 128, 0.
            If rec = 2 Then
                If rec_top Mod 2 = 0 Then
                    id(4) = CByte(rec_top / 2)
                    id(5) = 0
                    id(6) = 0
                    id(7) = 1
                Else
                    id(4) = CByte((rec_top + 1) / 2)
                    id(5) = 0
                    id(6) = 128
                    id(7) = 0
                End If
            End If

            FilePut(file1, id)
        Next rec

        For rec = 0 To rec_top - 1
            For i = 0 To 127
                id(i) = buff(i, srt(1, rec))
            Next i

            FilePut(file1, id)
        Next rec

        ' An odd number of kept records is followed by one all-zero record, so the file always
        ' holds an even number of records after the four copied ones.
        If rec_top Mod 2 <> 0 Then
            For i = 0 To 127
                id(i) = 0
            Next i

            FilePut(file1, id)
        End If

        FileClose(file1)

        If Dir(dstFolder + "\rc30.srt") <> "" Then
            Kill(dstFolder + "\rc30.srt")
        End If
        ' rc30.srt starts with two records of &H20 bytes, then the keys as 2-byte little-endian
        ' pairs packed 64 per record, then 512 bytes of &HFF, and finally a zero-filled last
        ' record if the bytes do not end on a 128-byte boundary.
        file2 = FreeFile()
        FileOpen(file2, dstFolder + "\rc30.srt", OpenMode.Binary, OpenAccess.Write)
        For rec = 0 To 1
            For i = 0 To 127
                id(i) = &H20
            Next
            FilePut(file2, id)
        Next rec

        rec = 0
        For i = 0 To rec_top - 1
            ' Example: key 300 is written as bytes 44 and 1.
            id(rec) = CByte(srt(0, i) Mod 256)
            id(rec + 1) = CByte(srt(0, i) \ 256)

            rec = rec + 2

            If rec = 128 Then
                FilePut(file2, id)
                rec = 0
            End If
        Next i

        For i = 0 To 512 - 1
            id(rec) = &HFF
            rec = rec + 1

            If rec = 128 Then
                FilePut(file2, id)
                rec = 0
            End If
        Next i

        If rec <> 0 Then
            For i = rec To 128 - 1
                id(i) = 0
            Next i
            FilePut(file2, id)
        End If

        FileClose(file2)
    End Sub

    '-----------------------------------------
    'Description：ジョブをロボットコントローラへ転送する
    'Parameters：なし
    'Returns：なし
    '-----------------------------------------
    Private Sub menuSendJob()
        ' The folder dialog starts at the last output folder (JobsPath slot 6), the choice is
        ' remembered there and passed to g_AutoJob.SendAllJob; an empty result does nothing.
        Dim strFile As String

        strFile = SelectFolder(GetResStr("APstr00009"), CInt(Me.Handle.ToInt32), g_RegData.JobsPath(6))
        If strFile = "" Then
            Exit Sub
        End If
        g_RegData.JobsPath(6) = strFile
        Call g_AutoJob.SendAllJob(strFile)
    End Sub

    '-----------------------------------------
    'Description：デュアル処理に関しての設定を行う
    'Parameters：swch(比較用のフラグ(0…モード0へ移行, 1…モード1へ移行)), trch(トーチ番号)(short)
    '          ,tdm(現在のモード(使われていない)(short))
    'Returns：なし
    '-----------------------------------------
    Private Sub setTool(ByRef swch As Short, ByRef trch As Short, ByRef tdm As Short)
        ' Copies the tool offsets of torch trch (third index 0) into the group's kinematic tool.
        ' When tdm is 1, the orientation is replaced by torch 0's values at third index 1. When
        ' swch is also 0, the position becomes the midpoint of torches 0 and 1 at that index:
        ' toolx 10 and 30 give 20.
        With g_TorchInfo(g_RobotGroup, trch, 0)
            g_RobotKinematic(g_RobotGroup, 0).toolx = .toolx
            g_RobotKinematic(g_RobotGroup, 0).tooly = .tooly
            g_RobotKinematic(g_RobotGroup, 0).toolz = .toolz
            g_RobotKinematic(g_RobotGroup, 0).toola = .toola
            g_RobotKinematic(g_RobotGroup, 0).toolb = .toolb
            g_RobotKinematic(g_RobotGroup, 0).toolc = .toolc
        End With

        If tdm = 1 Then
            With g_TorchInfo(g_RobotGroup, 0, 1)
                If swch = 0 Then
                    g_RobotKinematic(g_RobotGroup, 0).toolx = (g_TorchInfo(g_RobotGroup, 1, 1).toolx + .toolx) / 2.0!
                    g_RobotKinematic(g_RobotGroup, 0).tooly = (g_TorchInfo(g_RobotGroup, 1, 1).tooly + .tooly) / 2.0!
                    g_RobotKinematic(g_RobotGroup, 0).toolz = (g_TorchInfo(g_RobotGroup, 1, 1).toolz + .toolz) / 2.0!
                End If
                g_RobotKinematic(g_RobotGroup, 0).toola = .toola
                g_RobotKinematic(g_RobotGroup, 0).toolb = .toolb
                g_RobotKinematic(g_RobotGroup, 0).toolc = .toolc
            End With
        End If
    End Sub

    ''' <summary>
    ''' Alt+Up and Alt+Down are marked handled, so the grid does not act on them. Escape clears the
    ''' selection, which raises SelectionChanged and so refreshes the menus.
    ''' </summary>
    Private Sub VSFlexGrid1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles VSFlexGrid1.KeyDown
        If e.Alt Then
            If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up Then
                e.Handled = True
            End If
        End If

        If e.KeyCode = Keys.Escape Then
            VSFlexGrid1.ClearSelection()
        End If
    End Sub

    ''' <summary>
    ''' Keeps the menu state in step with every selection change, including changes made in code by
    ''' RenewGrid and NextJob.
    ''' </summary>
    Private Sub VSFlexGrid1_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VSFlexGrid1.SelectionChanged
        renewMenu()
    End Sub

    ''' <summary>
    ''' Returns True and sets rtnFolder only when the user presses OK; on cancel, rtnFolder keeps
    ''' its value. The dialog is rooted at the desktop and opens at iniFolder.
    ''' </summary>
    Public Function selectSaveFolder(ByVal iniFolder As String, ByRef rtnFolder As String) As Boolean
        Dim dld As New System.Windows.Forms.FolderBrowserDialog
        Dim dlgResult As DialogResult
        Dim selectFolder As String

        dld.Description = My.Resources.ResourceManager.GetString("FA_AutoJobList_28")
        dld.RootFolder = System.Environment.SpecialFolder.Desktop
        dld.SelectedPath = iniFolder
        dld.ShowNewFolderButton = True
        dlgResult = dld.ShowDialog(Me)

        If dlgResult = Windows.Forms.DialogResult.OK Then
            selectFolder = dld.SelectedPath
            rtnFolder = selectFolder
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Reloads m_JobInformation from every job*.xml in the working folder, keyed by the job number
    ''' stored inside each file rather than by its name. If anything fails, it returns False after a
    ''' warning. The dictionary is cleared before loading, so after a failure it holds only the
    ''' files read before the error.
    ''' </summary>
    Public Function getJobInformation() As Boolean
        Dim fileName As String
        Dim fileList() As String
        Dim sortedList As List(Of String)
        Dim xmlIo As CXMLIO
        Try
            fileList = System.IO.Directory.GetFiles(txtFolder.Text, "job*.xml")

            sortedList = New List(Of String)
            For Each fileName In fileList
                sortedList.Add(fileName)
            Next

            ' Zero-padded names make text order match number order: job00002.xml sorts before
            ' job00010.xml.
            sortedList.Sort()

            xmlIo = New CXMLIO
            m_JobInformation.Clear()

            For Each fileName In sortedList
                Call xmlIo.LoadXML(fileName)
                ' Add throws ArgumentException when two files carry the same job number. That
                ' lands in the first handler below, as does an empty or malformed folder path
                ' passed to GetFiles.
                m_JobInformation.Add( _
                    xmlIo.GetJobNumberByIndex(0), _
                    New clsJobInformation With { _
                        .ArcTime = xmlIo.GetArcTimeByIndex(0), _
                        .World = xmlIo.GetWorldNumByIndex(0), _
                        .CycleTime = xmlIo.GetCycleTimeByIndex(0), _
                        .fileFullPath = fileName, _
                        .JobName = xmlIo.GetJobNameByIndex(0), _
                        .JobNumber = xmlIo.GetJobNumberByIndex(0), _
                        .stepCount = xmlIo.GetTotalNumStepByIndex(0), _
                        .Tool = xmlIo.GetToolNumByIndex(0), _
                        .Update = xmlIo.getJobAttr(0, "Update"), _
                        .Axis = xmlIo.getJobAttr(0, "Axis"), _
                        .RbtType = CInt(xmlIo.getJobAttr(0, "RbtType")) _
                    })
            Next
        Catch ex As ArgumentException
            MessageBox.Show(My.Resources.ResourceManager.GetString("FA_AutoJobList_29"), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Return False
        Catch ex As IO.DirectoryNotFoundException
            MessageBox.Show(My.Resources.ResourceManager.GetString("FA_AutoJobList_30"), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Return False
        Catch ex As Exception
            MessageBox.Show(My.Resources.ResourceManager.GetString("FA_AutoJobList_31"), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' False when job index 0 of g_XmlIO uses a reserved register. Register numbers are gathered
    ''' from register get and set, shift save and load, and the position-get form of EXMOVL; a
    ''' register set contributes both its AReg and its Reg. Example: a register set with Reg 12
    ''' makes the result False.
    ''' </summary>
    Private Function checkRegisterDuplication() As Boolean
        Dim regList As New List(Of Integer)
        Dim i As Integer
        Dim closedCheckList() As Integer

        ' Runs from 0 to the total step count, inclusive.
        For i = 0 To g_XmlIO.GetTotalNumStepByIndex(0)
            Dim iID As Integer
            Dim strName As String
            iID = g_XmlIO.GetInstID(0, i)
            strName = g_XmlIO.GetInstTypeName(0, i)

            Select Case iID
                Case g_ITbl.mc_InstRegGet
                    regList.Add(CInt(g_XmlIO.GetInstAttribute(0, i, "AReg")))
                Case g_ITbl.mc_InstRegSet
                    regList.Add(CInt(g_XmlIO.GetInstAttribute(0, i, "AReg")))
                    regList.Add(CInt(g_XmlIO.GetTypeAttribute(0, i, "Reg", "Reg")))
                Case g_ITbl.mc_InstShiftSave
                    regList.Add(CInt(g_XmlIO.GetInstAttribute(0, i, "AReg")))
                Case g_ITbl.mc_InstShiftLoad
                    regList.Add(CInt(g_XmlIO.GetInstAttribute(0, i, "AReg")))
                Case g_ITbl.mc_InstEXMOVL
                    If strName = g_ITbl.m_EXMOVEL.mc_TypeNamePosGet Then
                        regList.Add(CInt(g_XmlIO.GetTypeAttribute(0, i, "PosGet", "AReg")))
                    End If
            End Select
        Next i

        ' The same numbers are typed into the warning in menuMakeJob, so both places must change
        ' together.
        closedCheckList = {11, 12, 13, 14, 21, 22, 23, 24, 25, 31, 32, 33, 34, 35, 101, 102}
        For Each val As Integer In closedCheckList
            If regList.Contains(val) Then
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Locks or unlocks the whole window: menus, both toolbar buttons, the folder controls and the
    ''' grid. Unlocking re-runs renewMenu so each item gets its proper state back. Locking stores
    ''' False first, so later renewMenu calls leave the AddOtherFile button off.
    ''' </summary>
    Public Sub SetOpeEnable(ByVal flg As Boolean)
        m_OpeEnable = flg

        'For All menu on
        mnFile.Enabled = flg
        mnEdit.Enabled = flg

        AddOtherFile.Enabled = flg
        AddUnder.Enabled = flg

        cmdRead.Enabled = flg
        txtFolder.Enabled = flg

        If flg Then
            renewMenu()
        End If

        VSFlexGrid1.Enabled = flg
    End Sub

    ''' <summary>
    ''' Only a job with no steps can be set up this way; a job with steps gets a warning. The list
    ''' is locked and minimized, frmSelectParts receives the job number and file path, and its
    ''' FormClosed is routed to frmSelectParts_FormClosed, which unlocks the list.
    ''' </summary>
    Private Sub menuWeld_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuWeld.Click
        Dim rNo As Integer

        ' Throws if nothing is selected; renewMenu enables this item only when exactly one row is
        ' selected.
        rNo = Me.VSFlexGrid1.SelectedRows(0).Index
        If (rNo < 0) Then Exit Sub
        g_JobNumber = VSFlexGrid1.Rows.Item(rNo).Cells(1).Value
        If m_JobInformation(g_JobNumber).stepCount <> 0 Then
            Dim MsgBoxParam As String
            MsgBoxParam = My.Resources.ResourceManager.GetString("FA_AutoJobList_33")
            System.Windows.Forms.MessageBox.Show(MsgBoxParam, "Warning", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
            Exit Sub
        End If

        SetOpeEnable(False)
        Me.WindowState = FormWindowState.Minimized

        frmSelectParts.Instance.SetJobNo = g_JobNumber
        frmSelectParts.Instance.SetJobName = m_JobInformation(g_JobNumber).fileFullPath
        frmSelectParts.Instance.Show()
        AddHandler frmSelectParts.Instance.FormClosed, AddressOf Me.frmSelectParts_FormClosed
    End Sub

    ''' <summary>
    ''' Unlocks and restores the list in both cases. When the parts window reports success, the
    ''' job's step count and date are refreshed in its row (g_JobNumber was set by menuWeld_Click)
    ''' and the step editor is opened on it.
    ''' </summary>
    Private Sub frmSelectParts_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        If Not frmSelectParts.Instance.GetResult Then
            SetOpeEnable(True)
            Me.WindowState = FormWindowState.Normal
            Exit Sub
        End If

        SetOpeEnable(True)

        Call RenewStepInTheGrid()

        Me.WindowState = FormWindowState.Normal
        showJobWindow()
    End Sub
End Class
