<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmCapture
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents _mnSubFile_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubFile_1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubFile_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubFile_3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubFile_4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubFile_5 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPlay_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPlay_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPlay_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPlay_3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPlay_4 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPlay_5 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPlay_6 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubPlay_7 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPlay_8 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubPlay_9 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnPlay As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubDisplay_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnDisplay As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _MainMenu As System.Windows.Forms.MenuStrip
    Public cdgCaptureOpen As System.Windows.Forms.OpenFileDialog
    Public cdgCaptureSave As System.Windows.Forms.SaveFileDialog
    Public WithEvents _chkBtn_3 As System.Windows.Forms.CheckBox
	Public WithEvents _chkBtn_2 As System.Windows.Forms.CheckBox
	Public WithEvents _chkBtn_1 As System.Windows.Forms.CheckBox
	Public WithEvents _chkBtn_0 As System.Windows.Forms.CheckBox
    Public WithEvents sldCapture As AxMSComctlLib.AxSlider
    Public WithEvents fraCtrl As System.Windows.Forms.GroupBox
    Public WithEvents _lstJob_1 As System.Windows.Forms.ListBox
    Public WithEvents _lstJob_0 As System.Windows.Forms.ListBox
    Public WithEvents _lblList_1 As System.Windows.Forms.Label
	Public WithEvents _lblList_0 As System.Windows.Forms.Label
    Public WithEvents fraList As System.Windows.Forms.GroupBox
    Public WithEvents _stbCapture_Panel1 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents _stbCapture_Panel2 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents _stbCapture_Panel3 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents stbCapture As System.Windows.Forms.StatusStrip
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。
    'コード エディタを使って変更しないでください。
	Public WithEvents chkBtn As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
	Public WithEvents lblList As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lstJob As Microsoft.VisualBasic.Compatibility.VB6.ListBoxArray
    Public WithEvents mnSubDisplay As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents mnSubFile As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents mnSubPlay As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCapture))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._MainMenu = New System.Windows.Forms.MenuStrip
        Me.mnFile = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubFile_0 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubFile_1 = New System.Windows.Forms.ToolStripSeparator
        Me._mnSubFile_2 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubFile_3 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubFile_4 = New System.Windows.Forms.ToolStripSeparator
        Me._mnSubFile_5 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnPlay = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubPlay_0 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubPlay_1 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubPlay_2 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubPlay_3 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubPlay_4 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubPlay_5 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubPlay_6 = New System.Windows.Forms.ToolStripSeparator
        Me._mnSubPlay_7 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubPlay_8 = New System.Windows.Forms.ToolStripSeparator
        Me._mnSubPlay_9 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnDisplay = New System.Windows.Forms.ToolStripMenuItem
        Me._mnSubDisplay_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.cdgCaptureOpen = New System.Windows.Forms.OpenFileDialog
        Me.cdgCaptureSave = New System.Windows.Forms.SaveFileDialog
        Me.fraCtrl = New System.Windows.Forms.GroupBox
        Me._chkBtn_3 = New System.Windows.Forms.CheckBox
        Me._chkBtn_2 = New System.Windows.Forms.CheckBox
        Me._chkBtn_1 = New System.Windows.Forms.CheckBox
        Me._chkBtn_0 = New System.Windows.Forms.CheckBox
        Me.sldCapture = New AxMSComctlLib.AxSlider
        Me.fraList = New System.Windows.Forms.GroupBox
        Me._lstJob_1 = New System.Windows.Forms.ListBox
        Me._lstJob_0 = New System.Windows.Forms.ListBox
        Me._lblList_1 = New System.Windows.Forms.Label
        Me._lblList_0 = New System.Windows.Forms.Label
        Me.stbCapture = New System.Windows.Forms.StatusStrip
        Me._stbCapture_Panel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me._stbCapture_Panel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me._stbCapture_Panel3 = New System.Windows.Forms.ToolStripStatusLabel
        Me.chkBtn = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.lblList = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lstJob = New Microsoft.VisualBasic.Compatibility.VB6.ListBoxArray(Me.components)
        Me.mnSubDisplay = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me.mnSubFile = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me.mnSubPlay = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me._MainMenu.SuspendLayout()
        Me.fraCtrl.SuspendLayout()
        CType(Me.sldCapture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraList.SuspendLayout()
        Me.stbCapture.SuspendLayout()
        CType(Me.chkBtn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lstJob, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mnSubDisplay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mnSubFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mnSubPlay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_MainMenu
        '
        Me._MainMenu.BackColor = System.Drawing.SystemColors.ControlLight
        Me._MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnFile, Me.mnPlay, Me.mnDisplay})
        Me._MainMenu.Location = New System.Drawing.Point(0, 0)
        Me._MainMenu.Name = "_MainMenu"
        Me._MainMenu.Size = New System.Drawing.Size(264, 24)
        Me._MainMenu.TabIndex = 5
        '
        'mnFile
        '
        Me.mnFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSubFile_0, Me._mnSubFile_1, Me._mnSubFile_2, Me._mnSubFile_3, Me._mnSubFile_4, Me._mnSubFile_5})
        Me.mnFile.Name = "mnFile"
        Me.mnFile.Size = New System.Drawing.Size(45, 20)
        Me.mnFile.Text = "ﾌｧｲﾙ"
        '
        '_mnSubFile_0
        '
        Me.mnSubFile.SetIndex(Me._mnSubFile_0, CType(0, Short))
        Me._mnSubFile_0.Name = "_mnSubFile_0"
        Me._mnSubFile_0.Size = New System.Drawing.Size(125, 22)
        Me._mnSubFile_0.Text = "新規録画"
        '
        '_mnSubFile_1
        '
        Me._mnSubFile_1.Name = "_mnSubFile_1"
        Me._mnSubFile_1.Size = New System.Drawing.Size(122, 6)
        '
        '_mnSubFile_2
        '
        Me.mnSubFile.SetIndex(Me._mnSubFile_2, CType(2, Short))
        Me._mnSubFile_2.Name = "_mnSubFile_2"
        Me._mnSubFile_2.Size = New System.Drawing.Size(125, 22)
        Me._mnSubFile_2.Text = "ﾌｧｲﾙを開く"
        '
        '_mnSubFile_3
        '
        Me.mnSubFile.SetIndex(Me._mnSubFile_3, CType(3, Short))
        Me._mnSubFile_3.Name = "_mnSubFile_3"
        Me._mnSubFile_3.Size = New System.Drawing.Size(125, 22)
        Me._mnSubFile_3.Text = "保存"
        '
        '_mnSubFile_4
        '
        Me._mnSubFile_4.Name = "_mnSubFile_4"
        Me._mnSubFile_4.Size = New System.Drawing.Size(122, 6)
        '
        '_mnSubFile_5
        '
        Me.mnSubFile.SetIndex(Me._mnSubFile_5, CType(5, Short))
        Me._mnSubFile_5.Name = "_mnSubFile_5"
        Me._mnSubFile_5.Size = New System.Drawing.Size(125, 22)
        Me._mnSubFile_5.Text = "閉じる"
        '
        'mnPlay
        '
        Me.mnPlay.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSubPlay_0, Me._mnSubPlay_1, Me._mnSubPlay_2, Me._mnSubPlay_3, Me._mnSubPlay_4, Me._mnSubPlay_5, Me._mnSubPlay_6, Me._mnSubPlay_7, Me._mnSubPlay_8, Me._mnSubPlay_9})
        Me.mnPlay.Name = "mnPlay"
        Me.mnPlay.Size = New System.Drawing.Size(65, 20)
        Me.mnPlay.Text = "再生設定"
        '
        '_mnSubPlay_0
        '
        Me.mnSubPlay.SetIndex(Me._mnSubPlay_0, CType(0, Short))
        Me._mnSubPlay_0.Name = "_mnSubPlay_0"
        Me._mnSubPlay_0.Size = New System.Drawing.Size(135, 22)
        Me._mnSubPlay_0.Text = "標準速度"
        '
        '_mnSubPlay_1
        '
        Me.mnSubPlay.SetIndex(Me._mnSubPlay_1, CType(1, Short))
        Me._mnSubPlay_1.Name = "_mnSubPlay_1"
        Me._mnSubPlay_1.Size = New System.Drawing.Size(135, 22)
        Me._mnSubPlay_1.Text = "1.5倍"
        '
        '_mnSubPlay_2
        '
        Me.mnSubPlay.SetIndex(Me._mnSubPlay_2, CType(2, Short))
        Me._mnSubPlay_2.Name = "_mnSubPlay_2"
        Me._mnSubPlay_2.Size = New System.Drawing.Size(135, 22)
        Me._mnSubPlay_2.Text = "2倍"
        '
        '_mnSubPlay_3
        '
        Me.mnSubPlay.SetIndex(Me._mnSubPlay_3, CType(3, Short))
        Me._mnSubPlay_3.Name = "_mnSubPlay_3"
        Me._mnSubPlay_3.Size = New System.Drawing.Size(135, 22)
        Me._mnSubPlay_3.Text = "3倍"
        '
        '_mnSubPlay_4
        '
        Me.mnSubPlay.SetIndex(Me._mnSubPlay_4, CType(4, Short))
        Me._mnSubPlay_4.Name = "_mnSubPlay_4"
        Me._mnSubPlay_4.Size = New System.Drawing.Size(135, 22)
        Me._mnSubPlay_4.Text = "5倍"
        '
        '_mnSubPlay_5
        '
        Me.mnSubPlay.SetIndex(Me._mnSubPlay_5, CType(5, Short))
        Me._mnSubPlay_5.Name = "_mnSubPlay_5"
        Me._mnSubPlay_5.Size = New System.Drawing.Size(135, 22)
        Me._mnSubPlay_5.Text = "10倍"
        '
        '_mnSubPlay_6
        '
        Me._mnSubPlay_6.Name = "_mnSubPlay_6"
        Me._mnSubPlay_6.Size = New System.Drawing.Size(132, 6)
        '
        '_mnSubPlay_7
        '
        Me.mnSubPlay.SetIndex(Me._mnSubPlay_7, CType(7, Short))
        Me._mnSubPlay_7.Name = "_mnSubPlay_7"
        Me._mnSubPlay_7.Size = New System.Drawing.Size(135, 22)
        Me._mnSubPlay_7.Text = "繰り返し再生"
        '
        '_mnSubPlay_8
        '
        Me._mnSubPlay_8.Name = "_mnSubPlay_8"
        Me._mnSubPlay_8.Size = New System.Drawing.Size(132, 6)
        '
        '_mnSubPlay_9
        '
        Me.mnSubPlay.SetIndex(Me._mnSubPlay_9, CType(9, Short))
        Me._mnSubPlay_9.Name = "_mnSubPlay_9"
        Me._mnSubPlay_9.Size = New System.Drawing.Size(135, 22)
        Me._mnSubPlay_9.Text = "静止をｽｷｯﾌﾟ"
        '
        'mnDisplay
        '
        Me.mnDisplay.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSubDisplay_0})
        Me.mnDisplay.Name = "mnDisplay"
        Me.mnDisplay.Size = New System.Drawing.Size(41, 20)
        Me.mnDisplay.Text = "表示"
        '
        '_mnSubDisplay_0
        '
        Me.mnSubDisplay.SetIndex(Me._mnSubDisplay_0, CType(0, Short))
        Me._mnSubDisplay_0.Name = "_mnSubDisplay_0"
        Me._mnSubDisplay_0.Size = New System.Drawing.Size(148, 22)
        Me._mnSubDisplay_0.Text = "ｼﾞｮﾌﾞﾘｽﾄを表示"
        '
        'fraCtrl
        '
        Me.fraCtrl.BackColor = System.Drawing.SystemColors.Control
        Me.fraCtrl.Controls.Add(Me._chkBtn_3)
        Me.fraCtrl.Controls.Add(Me._chkBtn_2)
        Me.fraCtrl.Controls.Add(Me._chkBtn_1)
        Me.fraCtrl.Controls.Add(Me._chkBtn_0)
        Me.fraCtrl.Controls.Add(Me.sldCapture)
        Me.fraCtrl.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.fraCtrl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraCtrl.Location = New System.Drawing.Point(0, 184)
        Me.fraCtrl.Name = "fraCtrl"
        Me.fraCtrl.Padding = New System.Windows.Forms.Padding(0)
        Me.fraCtrl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCtrl.Size = New System.Drawing.Size(265, 65)
        Me.fraCtrl.TabIndex = 4
        Me.fraCtrl.TabStop = False
        '
        '_chkBtn_3
        '
        Me._chkBtn_3.Appearance = System.Windows.Forms.Appearance.Button
        Me._chkBtn_3.BackColor = System.Drawing.SystemColors.Control
        Me._chkBtn_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBtn_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkBtn_3.Image = CType(resources.GetObject("_chkBtn_3.Image"), System.Drawing.Image)
        Me.chkBtn.SetIndex(Me._chkBtn_3, CType(3, Short))
        Me._chkBtn_3.Location = New System.Drawing.Point(152, 32)
        Me._chkBtn_3.Name = "_chkBtn_3"
        Me._chkBtn_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBtn_3.Size = New System.Drawing.Size(25, 25)
        Me._chkBtn_3.TabIndex = 11
        Me._chkBtn_3.TabStop = False
        Me._chkBtn_3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._chkBtn_3.UseVisualStyleBackColor = False
        '
        '_chkBtn_2
        '
        Me._chkBtn_2.Appearance = System.Windows.Forms.Appearance.Button
        Me._chkBtn_2.BackColor = System.Drawing.SystemColors.Control
        Me._chkBtn_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBtn_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkBtn_2.Image = CType(resources.GetObject("_chkBtn_2.Image"), System.Drawing.Image)
        Me.chkBtn.SetIndex(Me._chkBtn_2, CType(2, Short))
        Me._chkBtn_2.Location = New System.Drawing.Point(128, 32)
        Me._chkBtn_2.Name = "_chkBtn_2"
        Me._chkBtn_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBtn_2.Size = New System.Drawing.Size(25, 25)
        Me._chkBtn_2.TabIndex = 10
        Me._chkBtn_2.TabStop = False
        Me._chkBtn_2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._chkBtn_2.UseVisualStyleBackColor = False
        '
        '_chkBtn_1
        '
        Me._chkBtn_1.Appearance = System.Windows.Forms.Appearance.Button
        Me._chkBtn_1.BackColor = System.Drawing.SystemColors.Control
        Me._chkBtn_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBtn_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkBtn_1.Image = CType(resources.GetObject("_chkBtn_1.Image"), System.Drawing.Image)
        Me.chkBtn.SetIndex(Me._chkBtn_1, CType(1, Short))
        Me._chkBtn_1.Location = New System.Drawing.Point(104, 32)
        Me._chkBtn_1.Name = "_chkBtn_1"
        Me._chkBtn_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBtn_1.Size = New System.Drawing.Size(25, 25)
        Me._chkBtn_1.TabIndex = 9
        Me._chkBtn_1.TabStop = False
        Me._chkBtn_1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._chkBtn_1.UseVisualStyleBackColor = False
        '
        '_chkBtn_0
        '
        Me._chkBtn_0.Appearance = System.Windows.Forms.Appearance.Button
        Me._chkBtn_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkBtn_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBtn_0.ForeColor = System.Drawing.Color.White
        Me._chkBtn_0.Image = CType(resources.GetObject("_chkBtn_0.Image"), System.Drawing.Image)
        Me.chkBtn.SetIndex(Me._chkBtn_0, CType(0, Short))
        Me._chkBtn_0.Location = New System.Drawing.Point(80, 32)
        Me._chkBtn_0.Name = "_chkBtn_0"
        Me._chkBtn_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBtn_0.Size = New System.Drawing.Size(25, 25)
        Me._chkBtn_0.TabIndex = 8
        Me._chkBtn_0.TabStop = False
        Me._chkBtn_0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._chkBtn_0.UseVisualStyleBackColor = False
        '
        'sldCapture
        '
        Me.sldCapture.Location = New System.Drawing.Point(8, 8)
        Me.sldCapture.Name = "sldCapture"
        Me.sldCapture.OcxState = CType(resources.GetObject("sldCapture.OcxState"), System.Windows.Forms.AxHost.State)
        Me.sldCapture.Size = New System.Drawing.Size(249, 21)
        Me.sldCapture.TabIndex = 5
        Me.sldCapture.TabStop = False
        '
        'fraList
        '
        Me.fraList.BackColor = System.Drawing.SystemColors.Control
        Me.fraList.Controls.Add(Me._lstJob_1)
        Me.fraList.Controls.Add(Me._lstJob_0)
        Me.fraList.Controls.Add(Me._lblList_1)
        Me.fraList.Controls.Add(Me._lblList_0)
        Me.fraList.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.fraList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraList.Location = New System.Drawing.Point(0, 24)
        Me.fraList.Name = "fraList"
        Me.fraList.Padding = New System.Windows.Forms.Padding(0)
        Me.fraList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraList.Size = New System.Drawing.Size(265, 161)
        Me.fraList.TabIndex = 3
        Me.fraList.TabStop = False
        '
        '_lstJob_1
        '
        Me._lstJob_1.BackColor = System.Drawing.SystemColors.Window
        Me._lstJob_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lstJob_1.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lstJob_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstJob.SetIndex(Me._lstJob_1, CType(1, Short))
        Me._lstJob_1.ItemHeight = 16
        Me._lstJob_1.Items.AddRange(New Object() {"10000 -    99", " 5000 -   222", " 2000 - 10000", "  175 -   688"})
        Me._lstJob_1.Location = New System.Drawing.Point(136, 24)
        Me._lstJob_1.Name = "_lstJob_1"
        Me._lstJob_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lstJob_1.Size = New System.Drawing.Size(121, 132)
        Me._lstJob_1.TabIndex = 2
        Me._lstJob_1.TabStop = False
        '
        '_lstJob_0
        '
        Me._lstJob_0.BackColor = System.Drawing.SystemColors.Window
        Me._lstJob_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lstJob_0.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lstJob_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstJob.SetIndex(Me._lstJob_0, CType(0, Short))
        Me._lstJob_0.ItemHeight = 16
        Me._lstJob_0.Items.AddRange(New Object() {"10000 -    99", " 5000 -   222", " 2000 - 10000", "  175 -   688"})
        Me._lstJob_0.Location = New System.Drawing.Point(8, 24)
        Me._lstJob_0.Name = "_lstJob_0"
        Me._lstJob_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lstJob_0.Size = New System.Drawing.Size(121, 132)
        Me._lstJob_0.TabIndex = 1
        Me._lstJob_0.TabStop = False
        '
        '_lblList_1
        '
        Me._lblList_1.AutoSize = True
        Me._lblList_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblList_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblList_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._lblList_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblList.SetIndex(Me._lblList_1, CType(1, Short))
        Me._lblList_1.Location = New System.Drawing.Point(136, 8)
        Me._lblList_1.Name = "_lblList_1"
        Me._lblList_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblList_1.Size = New System.Drawing.Size(25, 13)
        Me._lblList_1.TabIndex = 7
        Me._lblList_1.Text = "bbb"
        '
        '_lblList_0
        '
        Me._lblList_0.AutoSize = True
        Me._lblList_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblList_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblList_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._lblList_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblList.SetIndex(Me._lblList_0, CType(0, Short))
        Me._lblList_0.Location = New System.Drawing.Point(8, 8)
        Me._lblList_0.Name = "_lblList_0"
        Me._lblList_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblList_0.Size = New System.Drawing.Size(25, 13)
        Me._lblList_0.TabIndex = 6
        Me._lblList_0.Text = "aaa"
        '
        'stbCapture
        '
        Me.stbCapture.AutoSize = False
        Me.stbCapture.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.stbCapture.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._stbCapture_Panel1, Me._stbCapture_Panel2, Me._stbCapture_Panel3})
        Me.stbCapture.Location = New System.Drawing.Point(0, 248)
        Me.stbCapture.Name = "stbCapture"
        Me.stbCapture.Size = New System.Drawing.Size(264, 22)
        Me.stbCapture.TabIndex = 0
        '
        '_stbCapture_Panel1
        '
        Me._stbCapture_Panel1.AutoSize = False
        Me._stbCapture_Panel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me._stbCapture_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._stbCapture_Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me._stbCapture_Panel1.Name = "_stbCapture_Panel1"
        Me._stbCapture_Panel1.Size = New System.Drawing.Size(90, 22)
        Me._stbCapture_Panel1.Text = "9999 - 9999"
        Me._stbCapture_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_stbCapture_Panel2
        '
        Me._stbCapture_Panel2.AutoSize = False
        Me._stbCapture_Panel2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me._stbCapture_Panel2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._stbCapture_Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me._stbCapture_Panel2.Name = "_stbCapture_Panel2"
        Me._stbCapture_Panel2.Size = New System.Drawing.Size(70, 22)
        Me._stbCapture_Panel2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._stbCapture_Panel2.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        '_stbCapture_Panel3
        '
        Me._stbCapture_Panel3.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me._stbCapture_Panel3.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._stbCapture_Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me._stbCapture_Panel3.Name = "_stbCapture_Panel3"
        Me._stbCapture_Panel3.Size = New System.Drawing.Size(89, 22)
        Me._stbCapture_Panel3.Spring = True
        Me._stbCapture_Panel3.Text = "100:24:36"
        Me._stbCapture_Panel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmCapture
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(264, 270)
        Me.Controls.Add(Me.stbCapture)
        Me.Controls.Add(Me._MainMenu)
        Me.Controls.Add(Me.fraCtrl)
        Me.Controls.Add(Me.fraList)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(11, 57)
        Me.MaximizeBox = False
        Me.Name = "frmCapture"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._MainMenu.ResumeLayout(False)
        Me._MainMenu.PerformLayout()
        Me.fraCtrl.ResumeLayout(False)
        CType(Me.sldCapture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraList.ResumeLayout(False)
        Me.fraList.PerformLayout()
        Me.stbCapture.ResumeLayout(False)
        Me.stbCapture.PerformLayout()
        CType(Me.chkBtn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lstJob, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnSubDisplay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnSubFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnSubPlay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
