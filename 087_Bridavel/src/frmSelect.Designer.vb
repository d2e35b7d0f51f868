<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelect
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me._cmb_ID_Joint = New System.Windows.Forms.ComboBox()
        Me._cmb_ID_GasWire = New System.Windows.Forms.ComboBox()
        Me._lblJoint = New System.Windows.Forms.Label()
        Me._lblGasWire = New System.Windows.Forms.Label()
        Me._pic1 = New System.Windows.Forms.PictureBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me._tsmFile = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmFile_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmFile_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmEdit_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmEdit_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmEdit_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me._tsmEdit_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me._lblPicture = New System.Windows.Forms.Label()
        Me._tab = New System.Windows.Forms.TabControl()
        Me._tabP1 = New System.Windows.Forms.TabPage()
        Me._tabP2 = New System.Windows.Forms.TabPage()
        Me._pic2 = New System.Windows.Forms.PictureBox()
        Me._tabP3 = New System.Windows.Forms.TabPage()
        Me._pic3 = New System.Windows.Forms.PictureBox()
        Me._tabP4 = New System.Windows.Forms.TabPage()
        Me._pic4 = New System.Windows.Forms.PictureBox()
        Me._DGV = New Bridavel.DataGridViewEx()
        Me.AxMSCommArray1 = New Bridavel.AxMSCommArray(Me.components)
        CType(Me._pic1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me._tab.SuspendLayout()
        Me._tabP1.SuspendLayout()
        Me._tabP2.SuspendLayout()
        CType(Me._pic2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._tabP3.SuspendLayout()
        CType(Me._pic3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._tabP4.SuspendLayout()
        CType(Me._pic4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMSCommArray1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_cmb_ID_Joint
        '
        Me._cmb_ID_Joint.FormattingEnabled = True
        Me._cmb_ID_Joint.Location = New System.Drawing.Point(98, 65)
        Me._cmb_ID_Joint.Name = "_cmb_ID_Joint"
        Me._cmb_ID_Joint.Size = New System.Drawing.Size(206, 20)
        Me._cmb_ID_Joint.TabIndex = 6
        '
        '_cmb_ID_GasWire
        '
        Me._cmb_ID_GasWire.FormattingEnabled = True
        Me._cmb_ID_GasWire.Location = New System.Drawing.Point(98, 41)
        Me._cmb_ID_GasWire.Name = "_cmb_ID_GasWire"
        Me._cmb_ID_GasWire.Size = New System.Drawing.Size(206, 20)
        Me._cmb_ID_GasWire.TabIndex = 7
        '
        '_lblJoint
        '
        Me._lblJoint.AutoSize = True
        Me._lblJoint.Location = New System.Drawing.Point(23, 68)
        Me._lblJoint.Name = "_lblJoint"
        Me._lblJoint.Size = New System.Drawing.Size(40, 12)
        Me._lblJoint.TabIndex = 4
        Me._lblJoint.Text = "継手ID"
        '
        '_lblGasWire
        '
        Me._lblGasWire.AutoSize = True
        Me._lblGasWire.Location = New System.Drawing.Point(23, 46)
        Me._lblGasWire.Name = "_lblGasWire"
        Me._lblGasWire.Size = New System.Drawing.Size(63, 12)
        Me._lblGasWire.TabIndex = 5
        Me._lblGasWire.Text = "ガスワイヤID"
        '
        '_pic1
        '
        Me._pic1.BackColor = System.Drawing.SystemColors.ControlLight
        Me._pic1.Dock = System.Windows.Forms.DockStyle.Fill
        Me._pic1.Location = New System.Drawing.Point(3, 3)
        Me._pic1.Name = "_pic1"
        Me._pic1.Size = New System.Drawing.Size(282, 257)
        Me._pic1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me._pic1.TabIndex = 12
        Me._pic1.TabStop = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._tsmFile, Me._tsmEdit})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1516, 24)
        Me.MenuStrip1.TabIndex = 14
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        '_tsmFile
        '
        Me._tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._tsmFile_1, Me._tsmFile_2})
        Me._tsmFile.Name = "_tsmFile"
        Me._tsmFile.Size = New System.Drawing.Size(67, 20)
        Me._tsmFile.Text = "ファイル(&F)"
        '
        '_tsmFile_1
        '
        Me._tsmFile_1.Name = "_tsmFile_1"
        Me._tsmFile_1.Size = New System.Drawing.Size(135, 22)
        Me._tsmFile_1.Text = "管理者モード"
        '
        '_tsmFile_2
        '
        Me._tsmFile_2.Name = "_tsmFile_2"
        Me._tsmFile_2.Size = New System.Drawing.Size(135, 22)
        Me._tsmFile_2.Text = "新規作成"
        '
        '_tsmEdit
        '
        Me._tsmEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._tsmEdit_1, Me._tsmEdit_2, Me._tsmEdit_3, Me._tsmEdit_4})
        Me._tsmEdit.Name = "_tsmEdit"
        Me._tsmEdit.Size = New System.Drawing.Size(57, 20)
        Me._tsmEdit.Text = "編集(&E)"
        '
        '_tsmEdit_1
        '
        Me._tsmEdit_1.Name = "_tsmEdit_1"
        Me._tsmEdit_1.Size = New System.Drawing.Size(146, 22)
        Me._tsmEdit_1.Text = "削除"
        '
        '_tsmEdit_2
        '
        Me._tsmEdit_2.Name = "_tsmEdit_2"
        Me._tsmEdit_2.Size = New System.Drawing.Size(146, 22)
        Me._tsmEdit_2.Text = "ガスワイヤ"
        '
        '_tsmEdit_3
        '
        Me._tsmEdit_3.Name = "_tsmEdit_3"
        Me._tsmEdit_3.Size = New System.Drawing.Size(146, 22)
        Me._tsmEdit_3.Text = "継手ID"
        '
        '_tsmEdit_4
        '
        Me._tsmEdit_4.Name = "_tsmEdit_4"
        Me._tsmEdit_4.Size = New System.Drawing.Size(146, 22)
        Me._tsmEdit_4.Text = "不要写真削除"
        '
        '_lblPicture
        '
        Me._lblPicture.AutoSize = True
        Me._lblPicture.Location = New System.Drawing.Point(149, 392)
        Me._lblPicture.Name = "_lblPicture"
        Me._lblPicture.Size = New System.Drawing.Size(23, 12)
        Me._lblPicture.TabIndex = 15
        Me._lblPicture.Text = "1/4"
        '
        '_tab
        '
        Me._tab.Controls.Add(Me._tabP1)
        Me._tab.Controls.Add(Me._tabP2)
        Me._tab.Controls.Add(Me._tabP3)
        Me._tab.Controls.Add(Me._tabP4)
        Me._tab.Location = New System.Drawing.Point(25, 100)
        Me._tab.Name = "_tab"
        Me._tab.SelectedIndex = 0
        Me._tab.Size = New System.Drawing.Size(296, 289)
        Me._tab.TabIndex = 16
        '
        '_tabP1
        '
        Me._tabP1.Controls.Add(Me._pic1)
        Me._tabP1.Location = New System.Drawing.Point(4, 22)
        Me._tabP1.Name = "_tabP1"
        Me._tabP1.Padding = New System.Windows.Forms.Padding(3)
        Me._tabP1.Size = New System.Drawing.Size(288, 263)
        Me._tabP1.TabIndex = 0
        Me._tabP1.Text = "1"
        Me._tabP1.UseVisualStyleBackColor = True
        '
        '_tabP2
        '
        Me._tabP2.Controls.Add(Me._pic2)
        Me._tabP2.Location = New System.Drawing.Point(4, 22)
        Me._tabP2.Name = "_tabP2"
        Me._tabP2.Padding = New System.Windows.Forms.Padding(3)
        Me._tabP2.Size = New System.Drawing.Size(288, 263)
        Me._tabP2.TabIndex = 1
        Me._tabP2.Text = "2"
        Me._tabP2.UseVisualStyleBackColor = True
        '
        '_pic2
        '
        Me._pic2.BackColor = System.Drawing.SystemColors.ControlLight
        Me._pic2.Dock = System.Windows.Forms.DockStyle.Fill
        Me._pic2.Location = New System.Drawing.Point(3, 3)
        Me._pic2.Name = "_pic2"
        Me._pic2.Size = New System.Drawing.Size(282, 257)
        Me._pic2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me._pic2.TabIndex = 13
        Me._pic2.TabStop = False
        '
        '_tabP3
        '
        Me._tabP3.Controls.Add(Me._pic3)
        Me._tabP3.Location = New System.Drawing.Point(4, 22)
        Me._tabP3.Name = "_tabP3"
        Me._tabP3.Size = New System.Drawing.Size(288, 263)
        Me._tabP3.TabIndex = 2
        Me._tabP3.Text = "3"
        Me._tabP3.UseVisualStyleBackColor = True
        '
        '_pic3
        '
        Me._pic3.BackColor = System.Drawing.SystemColors.ControlLight
        Me._pic3.Dock = System.Windows.Forms.DockStyle.Fill
        Me._pic3.Location = New System.Drawing.Point(0, 0)
        Me._pic3.Name = "_pic3"
        Me._pic3.Size = New System.Drawing.Size(288, 263)
        Me._pic3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me._pic3.TabIndex = 14
        Me._pic3.TabStop = False
        '
        '_tabP4
        '
        Me._tabP4.Controls.Add(Me._pic4)
        Me._tabP4.Location = New System.Drawing.Point(4, 22)
        Me._tabP4.Name = "_tabP4"
        Me._tabP4.Size = New System.Drawing.Size(288, 263)
        Me._tabP4.TabIndex = 3
        Me._tabP4.Text = "4"
        Me._tabP4.UseVisualStyleBackColor = True
        '
        '_pic4
        '
        Me._pic4.BackColor = System.Drawing.SystemColors.ControlLight
        Me._pic4.Dock = System.Windows.Forms.DockStyle.Fill
        Me._pic4.Location = New System.Drawing.Point(0, 0)
        Me._pic4.Name = "_pic4"
        Me._pic4.Size = New System.Drawing.Size(288, 263)
        Me._pic4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me._pic4.TabIndex = 14
        Me._pic4.TabStop = False
        '
        '_DGV
        '
        Me._DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me._DGV.Location = New System.Drawing.Point(327, 41)
        Me._DGV.Name = "_DGV"
        Me._DGV.RowTemplate.Height = 21
        Me._DGV.Size = New System.Drawing.Size(1177, 348)
        Me._DGV.TabIndex = 17
        '
        'AxMSCommArray1
        '
        '
        'frmSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1516, 411)
        Me.Controls.Add(Me._tab)
        Me.Controls.Add(Me._lblPicture)
        Me.Controls.Add(Me._cmb_ID_Joint)
        Me.Controls.Add(Me._cmb_ID_GasWire)
        Me.Controls.Add(Me._lblJoint)
        Me.Controls.Add(Me._lblGasWire)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me._DGV)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmSelect"
        Me.Text = "frmSelect"
        CType(Me._pic1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me._tab.ResumeLayout(False)
        Me._tabP1.ResumeLayout(False)
        Me._tabP2.ResumeLayout(False)
        CType(Me._pic2, System.ComponentModel.ISupportInitialize).EndInit()
        Me._tabP3.ResumeLayout(False)
        CType(Me._pic3, System.ComponentModel.ISupportInitialize).EndInit()
        Me._tabP4.ResumeLayout(False)
        CType(Me._pic4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._DGV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMSCommArray1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents _cmb_ID_Joint As System.Windows.Forms.ComboBox
    Friend WithEvents _cmb_ID_GasWire As System.Windows.Forms.ComboBox
    Friend WithEvents _lblJoint As System.Windows.Forms.Label
    Friend WithEvents _lblGasWire As System.Windows.Forms.Label
    Friend WithEvents _pic1 As System.Windows.Forms.PictureBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents _tsmFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsmFile_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsmFile_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsmEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsmEdit_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsmEdit_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tsmEdit_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _lblPicture As System.Windows.Forms.Label
    Friend WithEvents _tab As System.Windows.Forms.TabControl
    Friend WithEvents _tabP1 As System.Windows.Forms.TabPage
    Friend WithEvents _tabP2 As System.Windows.Forms.TabPage
    Friend WithEvents _pic2 As System.Windows.Forms.PictureBox
    Friend WithEvents _tabP3 As System.Windows.Forms.TabPage
    Friend WithEvents _pic3 As System.Windows.Forms.PictureBox
    Friend WithEvents _tabP4 As System.Windows.Forms.TabPage
    Friend WithEvents _pic4 As System.Windows.Forms.PictureBox
    Friend WithEvents _tsmEdit_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _DGV As DataGridViewEx
    Friend WithEvents AxMSCommArray1 As AxMSCommArray
End Class
