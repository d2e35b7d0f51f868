<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSelectTurnGreen
#Region "Windows フォーム デザイナによって生成されたコード "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'この呼び出しは Windows フォーム デザイナで必要です。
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
    Public WithEvents fraDate As System.Windows.Forms.GroupBox
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdRead As System.Windows.Forms.Button
    Public WithEvents txtFolder As System.Windows.Forms.TextBox
    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    '修正するには、Windows フォーム デザイナを使用してください。  
    '他のメソッドをコード内帯で使用してください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectTurnGreen))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fraDate = New System.Windows.Forms.GroupBox()
        Me.txtHeaderR = New System.Windows.Forms.TextBox()
        Me.lblHeaderR = New System.Windows.Forms.Label()
        Me.btnRedisplay = New System.Windows.Forms.Button()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.lblEndDate = New System.Windows.Forms.Label()
        Me.dtpEndDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpStartDate = New System.Windows.Forms.DateTimePicker()
        Me.cmdRead = New System.Windows.Forms.Button()
        Me.txtFolder = New System.Windows.Forms.TextBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.dg = New System.Windows.Forms.DataGridView()
        Me.chkRecord = New System.Windows.Forms.CheckBox()
        Me.txtReadPitch = New System.Windows.Forms.TextBox()
        Me.lblReadPich = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.fraDate.SuspendLayout()
        CType(Me.dg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fraDate
        '
        Me.fraDate.BackColor = System.Drawing.SystemColors.Control
        Me.fraDate.Controls.Add(Me.txtHeaderR)
        Me.fraDate.Controls.Add(Me.lblHeaderR)
        Me.fraDate.Controls.Add(Me.btnRedisplay)
        Me.fraDate.Controls.Add(Me.lblStartDate)
        Me.fraDate.Controls.Add(Me.lblEndDate)
        Me.fraDate.Controls.Add(Me.dtpEndDate)
        Me.fraDate.Controls.Add(Me.dtpStartDate)
        Me.fraDate.Controls.Add(Me.cmdRead)
        Me.fraDate.Controls.Add(Me.txtFolder)
        Me.fraDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraDate.Location = New System.Drawing.Point(12, 12)
        Me.fraDate.Name = "fraDate"
        Me.fraDate.Padding = New System.Windows.Forms.Padding(0)
        Me.fraDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraDate.Size = New System.Drawing.Size(553, 79)
        Me.fraDate.TabIndex = 0
        Me.fraDate.TabStop = False
        Me.fraDate.Text = "一覧表示条件"
        '
        'txtHeaderR
        '
        Me.txtHeaderR.Location = New System.Drawing.Point(410, 50)
        Me.txtHeaderR.Name = "txtHeaderR"
        Me.txtHeaderR.Size = New System.Drawing.Size(47, 20)
        Me.txtHeaderR.TabIndex = 34
        '
        'lblHeaderR
        '
        Me.lblHeaderR.BackColor = System.Drawing.SystemColors.Control
        Me.lblHeaderR.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeaderR.Location = New System.Drawing.Point(342, 53)
        Me.lblHeaderR.Name = "lblHeaderR"
        Me.lblHeaderR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderR.Size = New System.Drawing.Size(62, 13)
        Me.lblHeaderR.TabIndex = 33
        Me.lblHeaderR.Text = "ﾍｯﾀﾞｰ R"
        Me.lblHeaderR.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnRedisplay
        '
        Me.btnRedisplay.Location = New System.Drawing.Point(477, 48)
        Me.btnRedisplay.Name = "btnRedisplay"
        Me.btnRedisplay.Size = New System.Drawing.Size(68, 23)
        Me.btnRedisplay.TabIndex = 4
        Me.btnRedisplay.Text = "表示"
        Me.btnRedisplay.UseVisualStyleBackColor = True
        '
        'lblStartDate
        '
        Me.lblStartDate.AutoSize = True
        Me.lblStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblStartDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStartDate.Location = New System.Drawing.Point(7, 53)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStartDate.Size = New System.Drawing.Size(59, 13)
        Me.lblStartDate.TabIndex = 32
        Me.lblStartDate.Text = "開始日付"
        '
        'lblEndDate
        '
        Me.lblEndDate.AutoSize = True
        Me.lblEndDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblEndDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEndDate.Location = New System.Drawing.Point(176, 53)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEndDate.Size = New System.Drawing.Size(59, 13)
        Me.lblEndDate.TabIndex = 31
        Me.lblEndDate.Text = "終了日付"
        '
        'dtpEndDate
        '
        Me.dtpEndDate.CustomFormat = "yyyy/MM/dd"
        Me.dtpEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEndDate.Location = New System.Drawing.Point(241, 50)
        Me.dtpEndDate.Name = "dtpEndDate"
        Me.dtpEndDate.Size = New System.Drawing.Size(95, 20)
        Me.dtpEndDate.TabIndex = 3
        '
        'dtpStartDate
        '
        Me.dtpStartDate.CustomFormat = "yyyy/MM/dd"
        Me.dtpStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStartDate.Location = New System.Drawing.Point(71, 50)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.Size = New System.Drawing.Size(95, 20)
        Me.dtpStartDate.TabIndex = 2
        '
        'cmdRead
        '
        Me.cmdRead.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdRead.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRead.Location = New System.Drawing.Point(512, 16)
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
        Me.txtFolder.Location = New System.Drawing.Point(10, 19)
        Me.txtFolder.MaxLength = 0
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFolder.Size = New System.Drawing.Size(503, 20)
        Me.txtFolder.TabIndex = 0
        Me.txtFolder.Text = "Text1"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(476, 380)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(89, 25)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "ｷｬﾝｾﾙ"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(380, 380)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(89, 25)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'dg
        '
        Me.dg.AllowUserToAddRows = False
        Me.dg.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dg.Location = New System.Drawing.Point(12, 101)
        Me.dg.MultiSelect = False
        Me.dg.Name = "dg"
        Me.dg.ReadOnly = True
        Me.dg.RowHeadersVisible = False
        Me.dg.RowTemplate.Height = 21
        Me.dg.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dg.Size = New System.Drawing.Size(553, 237)
        Me.dg.TabIndex = 5
        '
        'chkRecord
        '
        Me.chkRecord.AutoSize = True
        Me.chkRecord.BackColor = System.Drawing.SystemColors.Control
        Me.chkRecord.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRecord.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRecord.Location = New System.Drawing.Point(12, 385)
        Me.chkRecord.Name = "chkRecord"
        Me.chkRecord.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRecord.Size = New System.Drawing.Size(120, 17)
        Me.chkRecord.TabIndex = 2
        Me.chkRecord.Text = "位置ﾚｺｰﾀﾞに記録"
        Me.chkRecord.UseVisualStyleBackColor = False
        '
        'txtReadPitch
        '
        Me.txtReadPitch.AcceptsReturn = True
        Me.txtReadPitch.BackColor = System.Drawing.SystemColors.Window
        Me.txtReadPitch.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtReadPitch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtReadPitch.Location = New System.Drawing.Point(83, 350)
        Me.txtReadPitch.MaxLength = 0
        Me.txtReadPitch.Name = "txtReadPitch"
        Me.txtReadPitch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReadPitch.Size = New System.Drawing.Size(69, 20)
        Me.txtReadPitch.TabIndex = 1
        Me.txtReadPitch.Text = "Text1"
        Me.txtReadPitch.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblReadPich
        '
        Me.lblReadPich.AutoSize = True
        Me.lblReadPich.BackColor = System.Drawing.SystemColors.Control
        Me.lblReadPich.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblReadPich.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReadPich.Location = New System.Drawing.Point(9, 353)
        Me.lblReadPich.Name = "lblReadPich"
        Me.lblReadPich.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblReadPich.Size = New System.Drawing.Size(58, 13)
        Me.lblReadPich.TabIndex = 26
        Me.lblReadPich.Text = "読込ﾋﾟｯﾁ"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(158, 353)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(27, 13)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "mm"
        '
        'frmSelectTurnGreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(582, 421)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtReadPitch)
        Me.Controls.Add(Me.lblReadPich)
        Me.Controls.Add(Me.dg)
        Me.Controls.Add(Me.chkRecord)
        Me.Controls.Add(Me.fraDate)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectTurnGreen"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ﾀﾝｸﾞﾘﾝﾃﾞｰﾀの読み込み"
        Me.fraDate.ResumeLayout(False)
        Me.fraDate.PerformLayout()
        CType(Me.dg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dg As System.Windows.Forms.DataGridView
    Public WithEvents chkRecord As System.Windows.Forms.CheckBox
    Friend WithEvents dtpStartDate As System.Windows.Forms.DateTimePicker
    Public WithEvents txtReadPitch As System.Windows.Forms.TextBox
    Public WithEvents lblReadPich As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents lblStartDate As System.Windows.Forms.Label
    Public WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents dtpEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnRedisplay As System.Windows.Forms.Button
    Friend WithEvents txtHeaderR As System.Windows.Forms.TextBox
    Public WithEvents lblHeaderR As System.Windows.Forms.Label
#End Region
End Class
