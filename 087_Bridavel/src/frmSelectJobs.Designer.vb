<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectJobs
    Inherits System.Windows.Forms.Form

    'Form は、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Windows フォーム デザイナで必要です
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents chkRecord As System.Windows.Forms.CheckBox
    Public WithEvents chkAngleC As System.Windows.Forms.CheckBox
    Public WithEvents chkMove As System.Windows.Forms.CheckBox
    Public WithEvents _txtPos_5 As System.Windows.Forms.TextBox
    Public WithEvents _txtPos_4 As System.Windows.Forms.TextBox
    Public WithEvents _txtPos_3 As System.Windows.Forms.TextBox
    Public WithEvents _txtPos_2 As System.Windows.Forms.TextBox
    Public WithEvents _txtPos_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtPos_0 As System.Windows.Forms.TextBox
    Public WithEvents _lblPos_5 As System.Windows.Forms.Label
    Public WithEvents _lblPos_4 As System.Windows.Forms.Label
    Public WithEvents _lblPos_3 As System.Windows.Forms.Label
    Public WithEvents _lblPos_2 As System.Windows.Forms.Label
    Public WithEvents _lblPos_1 As System.Windows.Forms.Label
    Public WithEvents _lblPos_0 As System.Windows.Forms.Label
    Public WithEvents fraPos As System.Windows.Forms.GroupBox
    Public WithEvents chkDisp As System.Windows.Forms.CheckBox
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents _chkEx_2 As System.Windows.Forms.CheckBox
    Public WithEvents _chkEx_1 As System.Windows.Forms.CheckBox
    Public WithEvents _chkEx_0 As System.Windows.Forms.CheckBox
    Public WithEvents _optRbt_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optRbt_0 As System.Windows.Forms.RadioButton
    Public WithEvents fraAxis As System.Windows.Forms.GroupBox
    Public WithEvents cmdRead As System.Windows.Forms.Button
    Public WithEvents txtFolder As System.Windows.Forms.TextBox
    Public WithEvents chkEx As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents lblPos As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents optRbt As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents txtPos As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectJobs))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkRecord = New System.Windows.Forms.CheckBox()
        Me.chkAngleC = New System.Windows.Forms.CheckBox()
        Me.chkMove = New System.Windows.Forms.CheckBox()
        Me.fraPos = New System.Windows.Forms.GroupBox()
        Me._txtPos_5 = New System.Windows.Forms.TextBox()
        Me._txtPos_4 = New System.Windows.Forms.TextBox()
        Me._txtPos_3 = New System.Windows.Forms.TextBox()
        Me._txtPos_2 = New System.Windows.Forms.TextBox()
        Me._txtPos_1 = New System.Windows.Forms.TextBox()
        Me._txtPos_0 = New System.Windows.Forms.TextBox()
        Me._lblPos_5 = New System.Windows.Forms.Label()
        Me._lblPos_4 = New System.Windows.Forms.Label()
        Me._lblPos_3 = New System.Windows.Forms.Label()
        Me._lblPos_2 = New System.Windows.Forms.Label()
        Me._lblPos_1 = New System.Windows.Forms.Label()
        Me._lblPos_0 = New System.Windows.Forms.Label()
        Me.chkDisp = New System.Windows.Forms.CheckBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.fraAxis = New System.Windows.Forms.GroupBox()
        Me._chkEx_2 = New System.Windows.Forms.CheckBox()
        Me._chkEx_1 = New System.Windows.Forms.CheckBox()
        Me._chkEx_0 = New System.Windows.Forms.CheckBox()
        Me._optRbt_1 = New System.Windows.Forms.RadioButton()
        Me._optRbt_0 = New System.Windows.Forms.RadioButton()
        Me.cmdRead = New System.Windows.Forms.Button()
        Me.txtFolder = New System.Windows.Forms.TextBox()
        Me.chkEx = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.lblPos = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.optRbt = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.txtPos = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me._PopupMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me._mnSubPopup_0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.dg = New System.Windows.Forms.DataGridView()
        Me.fraPos.SuspendLayout()
        Me.fraAxis.SuspendLayout()
        CType(Me.chkEx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optRbt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._PopupMenu.SuspendLayout()
        CType(Me.dg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkRecord
        '
        Me.chkRecord.AutoSize = True
        Me.chkRecord.BackColor = System.Drawing.SystemColors.Control
        Me.chkRecord.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRecord.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRecord.Location = New System.Drawing.Point(16, 581)
        Me.chkRecord.Name = "chkRecord"
        Me.chkRecord.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRecord.Size = New System.Drawing.Size(120, 17)
        Me.chkRecord.TabIndex = 27
        Me.chkRecord.Text = "位置ﾚｺｰﾀﾞに表示"
        Me.chkRecord.UseVisualStyleBackColor = False
        '
        'chkAngleC
        '
        Me.chkAngleC.AutoSize = True
        Me.chkAngleC.BackColor = System.Drawing.SystemColors.Control
        Me.chkAngleC.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAngleC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAngleC.Location = New System.Drawing.Point(16, 525)
        Me.chkAngleC.Name = "chkAngleC"
        Me.chkAngleC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAngleC.Size = New System.Drawing.Size(105, 17)
        Me.chkAngleC.TabIndex = 26
        Me.chkAngleC.Text = "C角を固定する"
        Me.chkAngleC.UseVisualStyleBackColor = False
        '
        'chkMove
        '
        Me.chkMove.AutoSize = True
        Me.chkMove.BackColor = System.Drawing.SystemColors.Control
        Me.chkMove.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMove.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMove.Location = New System.Drawing.Point(16, 501)
        Me.chkMove.Name = "chkMove"
        Me.chkMove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMove.Size = New System.Drawing.Size(207, 17)
        Me.chkMove.TabIndex = 25
        Me.chkMove.Text = "±20mmのシフト可能な姿勢にする"
        Me.chkMove.UseVisualStyleBackColor = False
        '
        'fraPos
        '
        Me.fraPos.BackColor = System.Drawing.SystemColors.Control
        Me.fraPos.Controls.Add(Me._txtPos_5)
        Me.fraPos.Controls.Add(Me._txtPos_4)
        Me.fraPos.Controls.Add(Me._txtPos_3)
        Me.fraPos.Controls.Add(Me._txtPos_2)
        Me.fraPos.Controls.Add(Me._txtPos_1)
        Me.fraPos.Controls.Add(Me._txtPos_0)
        Me.fraPos.Controls.Add(Me._lblPos_5)
        Me.fraPos.Controls.Add(Me._lblPos_4)
        Me.fraPos.Controls.Add(Me._lblPos_3)
        Me.fraPos.Controls.Add(Me._lblPos_2)
        Me.fraPos.Controls.Add(Me._lblPos_1)
        Me.fraPos.Controls.Add(Me._lblPos_0)
        Me.fraPos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraPos.Location = New System.Drawing.Point(248, 413)
        Me.fraPos.Name = "fraPos"
        Me.fraPos.Padding = New System.Windows.Forms.Padding(0)
        Me.fraPos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPos.Size = New System.Drawing.Size(321, 81)
        Me.fraPos.TabIndex = 12
        Me.fraPos.TabStop = False
        Me.fraPos.Text = "ﾎﾟｼﾞｼｮﾅｵﾌｾｯﾄ"
        '
        '_txtPos_5
        '
        Me._txtPos_5.AcceptsReturn = True
        Me._txtPos_5.BackColor = System.Drawing.SystemColors.Window
        Me._txtPos_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtPos_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPos.SetIndex(Me._txtPos_5, CType(5, Short))
        Me._txtPos_5.Location = New System.Drawing.Point(232, 46)
        Me._txtPos_5.MaxLength = 0
        Me._txtPos_5.Name = "_txtPos_5"
        Me._txtPos_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPos_5.Size = New System.Drawing.Size(81, 20)
        Me._txtPos_5.TabIndex = 21
        Me._txtPos_5.Text = "Text1"
        Me._txtPos_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtPos_4
        '
        Me._txtPos_4.AcceptsReturn = True
        Me._txtPos_4.BackColor = System.Drawing.SystemColors.Window
        Me._txtPos_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtPos_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPos.SetIndex(Me._txtPos_4, CType(4, Short))
        Me._txtPos_4.Location = New System.Drawing.Point(128, 46)
        Me._txtPos_4.MaxLength = 0
        Me._txtPos_4.Name = "_txtPos_4"
        Me._txtPos_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPos_4.Size = New System.Drawing.Size(81, 20)
        Me._txtPos_4.TabIndex = 20
        Me._txtPos_4.Text = "Text1"
        Me._txtPos_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtPos_3
        '
        Me._txtPos_3.AcceptsReturn = True
        Me._txtPos_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtPos_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtPos_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPos.SetIndex(Me._txtPos_3, CType(3, Short))
        Me._txtPos_3.Location = New System.Drawing.Point(24, 46)
        Me._txtPos_3.MaxLength = 0
        Me._txtPos_3.Name = "_txtPos_3"
        Me._txtPos_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPos_3.Size = New System.Drawing.Size(81, 20)
        Me._txtPos_3.TabIndex = 19
        Me._txtPos_3.Text = "Text1"
        Me._txtPos_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtPos_2
        '
        Me._txtPos_2.AcceptsReturn = True
        Me._txtPos_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtPos_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtPos_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPos.SetIndex(Me._txtPos_2, CType(2, Short))
        Me._txtPos_2.Location = New System.Drawing.Point(232, 22)
        Me._txtPos_2.MaxLength = 0
        Me._txtPos_2.Name = "_txtPos_2"
        Me._txtPos_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPos_2.Size = New System.Drawing.Size(81, 20)
        Me._txtPos_2.TabIndex = 15
        Me._txtPos_2.Text = "Text1"
        Me._txtPos_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtPos_1
        '
        Me._txtPos_1.AcceptsReturn = True
        Me._txtPos_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtPos_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtPos_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPos.SetIndex(Me._txtPos_1, CType(1, Short))
        Me._txtPos_1.Location = New System.Drawing.Point(128, 22)
        Me._txtPos_1.MaxLength = 0
        Me._txtPos_1.Name = "_txtPos_1"
        Me._txtPos_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPos_1.Size = New System.Drawing.Size(81, 20)
        Me._txtPos_1.TabIndex = 14
        Me._txtPos_1.Text = "Text1"
        Me._txtPos_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtPos_0
        '
        Me._txtPos_0.AcceptsReturn = True
        Me._txtPos_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtPos_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtPos_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPos.SetIndex(Me._txtPos_0, CType(0, Short))
        Me._txtPos_0.Location = New System.Drawing.Point(24, 22)
        Me._txtPos_0.MaxLength = 0
        Me._txtPos_0.Name = "_txtPos_0"
        Me._txtPos_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPos_0.Size = New System.Drawing.Size(81, 20)
        Me._txtPos_0.TabIndex = 13
        Me._txtPos_0.Text = "Text1"
        Me._txtPos_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblPos_5
        '
        Me._lblPos_5.AutoSize = True
        Me._lblPos_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblPos_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPos_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPos.SetIndex(Me._lblPos_5, CType(5, Short))
        Me._lblPos_5.Location = New System.Drawing.Point(216, 48)
        Me._lblPos_5.Name = "_lblPos_5"
        Me._lblPos_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPos_5.Size = New System.Drawing.Size(14, 13)
        Me._lblPos_5.TabIndex = 24
        Me._lblPos_5.Text = "L"
        '
        '_lblPos_4
        '
        Me._lblPos_4.AutoSize = True
        Me._lblPos_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblPos_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPos_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPos.SetIndex(Me._lblPos_4, CType(4, Short))
        Me._lblPos_4.Location = New System.Drawing.Point(112, 48)
        Me._lblPos_4.Name = "_lblPos_4"
        Me._lblPos_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPos_4.Size = New System.Drawing.Size(15, 13)
        Me._lblPos_4.TabIndex = 23
        Me._lblPos_4.Text = "K"
        '
        '_lblPos_3
        '
        Me._lblPos_3.AutoSize = True
        Me._lblPos_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblPos_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPos_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPos.SetIndex(Me._lblPos_3, CType(3, Short))
        Me._lblPos_3.Location = New System.Drawing.Point(8, 48)
        Me._lblPos_3.Name = "_lblPos_3"
        Me._lblPos_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPos_3.Size = New System.Drawing.Size(14, 13)
        Me._lblPos_3.TabIndex = 22
        Me._lblPos_3.Text = "J"
        '
        '_lblPos_2
        '
        Me._lblPos_2.AutoSize = True
        Me._lblPos_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblPos_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPos_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPos.SetIndex(Me._lblPos_2, CType(2, Short))
        Me._lblPos_2.Location = New System.Drawing.Point(216, 24)
        Me._lblPos_2.Name = "_lblPos_2"
        Me._lblPos_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPos_2.Size = New System.Drawing.Size(17, 13)
        Me._lblPos_2.TabIndex = 18
        Me._lblPos_2.Text = "W"
        '
        '_lblPos_1
        '
        Me._lblPos_1.AutoSize = True
        Me._lblPos_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblPos_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPos_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPos.SetIndex(Me._lblPos_1, CType(1, Short))
        Me._lblPos_1.Location = New System.Drawing.Point(112, 24)
        Me._lblPos_1.Name = "_lblPos_1"
        Me._lblPos_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPos_1.Size = New System.Drawing.Size(15, 13)
        Me._lblPos_1.TabIndex = 17
        Me._lblPos_1.Text = "V"
        '
        '_lblPos_0
        '
        Me._lblPos_0.AutoSize = True
        Me._lblPos_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblPos_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPos_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPos.SetIndex(Me._lblPos_0, CType(0, Short))
        Me._lblPos_0.Location = New System.Drawing.Point(8, 24)
        Me._lblPos_0.Name = "_lblPos_0"
        Me._lblPos_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPos_0.Size = New System.Drawing.Size(15, 13)
        Me._lblPos_0.TabIndex = 16
        Me._lblPos_0.Text = "U"
        '
        'chkDisp
        '
        Me.chkDisp.AutoSize = True
        Me.chkDisp.BackColor = System.Drawing.SystemColors.Control
        Me.chkDisp.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDisp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDisp.Location = New System.Drawing.Point(16, 557)
        Me.chkDisp.Name = "chkDisp"
        Me.chkDisp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDisp.Size = New System.Drawing.Size(78, 17)
        Me.chkDisp.TabIndex = 11
        Me.chkDisp.Text = "動作表示"
        Me.chkDisp.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(480, 573)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(89, 25)
        Me.cmdCancel.TabIndex = 10
        Me.cmdCancel.Text = "ｷｬﾝｾﾙ"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(384, 573)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(89, 25)
        Me.cmdOK.TabIndex = 9
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'fraAxis
        '
        Me.fraAxis.BackColor = System.Drawing.SystemColors.Control
        Me.fraAxis.Controls.Add(Me._chkEx_2)
        Me.fraAxis.Controls.Add(Me._chkEx_1)
        Me.fraAxis.Controls.Add(Me._chkEx_0)
        Me.fraAxis.Controls.Add(Me._optRbt_1)
        Me.fraAxis.Controls.Add(Me._optRbt_0)
        Me.fraAxis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraAxis.Location = New System.Drawing.Point(16, 413)
        Me.fraAxis.Name = "fraAxis"
        Me.fraAxis.Padding = New System.Windows.Forms.Padding(0)
        Me.fraAxis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraAxis.Size = New System.Drawing.Size(225, 81)
        Me.fraAxis.TabIndex = 3
        Me.fraAxis.TabStop = False
        Me.fraAxis.Text = "位置変更優先軸"
        '
        '_chkEx_2
        '
        Me._chkEx_2.AutoSize = True
        Me._chkEx_2.BackColor = System.Drawing.SystemColors.Control
        Me._chkEx_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkEx_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEx.SetIndex(Me._chkEx_2, CType(2, Short))
        Me._chkEx_2.Location = New System.Drawing.Point(152, 54)
        Me._chkEx_2.Name = "_chkEx_2"
        Me._chkEx_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkEx_2.Size = New System.Drawing.Size(64, 17)
        Me._chkEx_2.TabIndex = 8
        Me._chkEx_2.Text = "R-Axis"
        Me._chkEx_2.UseVisualStyleBackColor = False
        '
        '_chkEx_1
        '
        Me._chkEx_1.AutoSize = True
        Me._chkEx_1.BackColor = System.Drawing.SystemColors.Control
        Me._chkEx_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkEx_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEx.SetIndex(Me._chkEx_1, CType(1, Short))
        Me._chkEx_1.Location = New System.Drawing.Point(80, 54)
        Me._chkEx_1.Name = "_chkEx_1"
        Me._chkEx_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkEx_1.Size = New System.Drawing.Size(64, 17)
        Me._chkEx_1.TabIndex = 7
        Me._chkEx_1.Text = "R-Axis"
        Me._chkEx_1.UseVisualStyleBackColor = False
        '
        '_chkEx_0
        '
        Me._chkEx_0.AutoSize = True
        Me._chkEx_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkEx_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkEx_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEx.SetIndex(Me._chkEx_0, CType(0, Short))
        Me._chkEx_0.Location = New System.Drawing.Point(8, 54)
        Me._chkEx_0.Name = "_chkEx_0"
        Me._chkEx_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkEx_0.Size = New System.Drawing.Size(64, 17)
        Me._chkEx_0.TabIndex = 6
        Me._chkEx_0.Text = "R-Axis"
        Me._chkEx_0.UseVisualStyleBackColor = False
        '
        '_optRbt_1
        '
        Me._optRbt_1.AutoSize = True
        Me._optRbt_1.BackColor = System.Drawing.SystemColors.Control
        Me._optRbt_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optRbt_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRbt.SetIndex(Me._optRbt_1, CType(1, Short))
        Me._optRbt_1.Location = New System.Drawing.Point(96, 22)
        Me._optRbt_1.Name = "_optRbt_1"
        Me._optRbt_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optRbt_1.Size = New System.Drawing.Size(64, 17)
        Me._optRbt_1.TabIndex = 5
        Me._optRbt_1.TabStop = True
        Me._optRbt_1.Text = "走行軸"
        Me._optRbt_1.UseVisualStyleBackColor = False
        '
        '_optRbt_0
        '
        Me._optRbt_0.AutoSize = True
        Me._optRbt_0.BackColor = System.Drawing.SystemColors.Control
        Me._optRbt_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optRbt_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRbt.SetIndex(Me._optRbt_0, CType(0, Short))
        Me._optRbt_0.Location = New System.Drawing.Point(8, 22)
        Me._optRbt_0.Name = "_optRbt_0"
        Me._optRbt_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optRbt_0.Size = New System.Drawing.Size(56, 17)
        Me._optRbt_0.TabIndex = 4
        Me._optRbt_0.TabStop = True
        Me._optRbt_0.Text = "ﾛﾎﾞｯﾄ"
        Me._optRbt_0.UseVisualStyleBackColor = False
        '
        'cmdRead
        '
        Me.cmdRead.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdRead.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRead.Location = New System.Drawing.Point(536, 11)
        Me.cmdRead.Name = "cmdRead"
        Me.cmdRead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRead.Size = New System.Drawing.Size(33, 25)
        Me.cmdRead.TabIndex = 1
        Me.cmdRead.UseVisualStyleBackColor = False
        '
        'txtFolder
        '
        Me.txtFolder.AcceptsReturn = True
        Me.txtFolder.BackColor = System.Drawing.SystemColors.Window
        Me.txtFolder.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFolder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFolder.Location = New System.Drawing.Point(16, 13)
        Me.txtFolder.MaxLength = 0
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFolder.Size = New System.Drawing.Size(521, 20)
        Me.txtFolder.TabIndex = 0
        Me.txtFolder.Text = "Text1"
        '
        '_PopupMenu
        '
        Me._PopupMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSubPopup_0})
        Me._PopupMenu.Name = "_PopupMenu"
        Me._PopupMenu.Size = New System.Drawing.Size(101, 26)
        '
        '_mnSubPopup_0
        '
        Me._mnSubPopup_0.Name = "_mnSubPopup_0"
        Me._mnSubPopup_0.Size = New System.Drawing.Size(100, 22)
        Me._mnSubPopup_0.Text = "印刷"
        '
        'dg
        '
        Me.dg.AllowUserToAddRows = False
        Me.dg.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dg.Location = New System.Drawing.Point(16, 45)
        Me.dg.MultiSelect = False
        Me.dg.Name = "dg"
        Me.dg.ReadOnly = True
        Me.dg.RowHeadersVisible = False
        Me.dg.RowTemplate.Height = 21
        Me.dg.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dg.Size = New System.Drawing.Size(170, 114)
        Me.dg.TabIndex = 28
        '
        'frmSelectJobs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(582, 608)
        Me.Controls.Add(Me.dg)
        Me.Controls.Add(Me.chkRecord)
        Me.Controls.Add(Me.chkAngleC)
        Me.Controls.Add(Me.chkMove)
        Me.Controls.Add(Me.fraPos)
        Me.Controls.Add(Me.chkDisp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.fraAxis)
        Me.Controls.Add(Me.cmdRead)
        Me.Controls.Add(Me.txtFolder)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectJobs"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        Me.fraPos.ResumeLayout(False)
        Me.fraPos.PerformLayout()
        Me.fraAxis.ResumeLayout(False)
        Me.fraAxis.PerformLayout()
        CType(Me.chkEx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optRbt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPos, System.ComponentModel.ISupportInitialize).EndInit()
        Me._PopupMenu.ResumeLayout(False)
        CType(Me.dg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents _PopupMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _mnSubPopup_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dg As System.Windows.Forms.DataGridView
End Class
