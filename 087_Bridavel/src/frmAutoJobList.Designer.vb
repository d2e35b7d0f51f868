<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAutoJobList
#Region "Windows フォーム デザイナーで生成されたコード "
	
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
    Public WithEvents _mnSubFile_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubFile_2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubFile_5 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubFile_6 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubFile_7 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubFile_8 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubFile_9 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubFile_10 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubFile_11 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubEdit_9 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_10 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_11 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubEdit_12 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_13 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_14 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnEdit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents AddOtherFile As System.Windows.Forms.ToolStripButton
    Public WithEvents AddUnder As System.Windows.Forms.ToolStripButton
    Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Public CommonDialog2Open As System.Windows.Forms.OpenFileDialog
    Public CommonDialog1Open As System.Windows.Forms.OpenFileDialog
    Public CommonDialog1Save As System.Windows.Forms.SaveFileDialog
    Public WithEvents ImageList1 As System.Windows.Forms.ImageList
    Public WithEvents VSFlexGrid1 As System.Windows.Forms.DataGridView
    Public WithEvents mnSubEdit As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents mnSubFile As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAutoJobList))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mnFile = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubFile_0 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubFile_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubFile_2 = New System.Windows.Forms.ToolStripSeparator()
        Me._mnSubFile_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubFile_6 = New System.Windows.Forms.ToolStripSeparator()
        Me._mnSubFile_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubFile_8 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubFile_9 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubFile_12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuWeld = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubFile_10 = New System.Windows.Forms.ToolStripSeparator()
        Me._mnSubFile_11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubEdit_0 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubEdit_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubEdit_2 = New System.Windows.Forms.ToolStripSeparator()
        Me._mnSubEdit_9 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubEdit_10 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubEdit_11 = New System.Windows.Forms.ToolStripSeparator()
        Me._mnSubEdit_12 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubEdit_13 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubEdit_14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.AddOtherFile = New System.Windows.Forms.ToolStripButton()
        Me.AddUnder = New System.Windows.Forms.ToolStripButton()
        Me.CommonDialog2Open = New System.Windows.Forms.OpenFileDialog()
        Me.CommonDialog1Open = New System.Windows.Forms.OpenFileDialog()
        Me.CommonDialog1Save = New System.Windows.Forms.SaveFileDialog()
        Me.VSFlexGrid1 = New System.Windows.Forms.DataGridView()
        Me.mnSubEdit = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me.mnSubFile = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me.txtFolder = New System.Windows.Forms.TextBox()
        Me.cmdRead = New System.Windows.Forms.Button()
        Me.MainMenu1.SuspendLayout()
        Me.Toolbar1.SuspendLayout()
        CType(Me.VSFlexGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mnSubEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mnSubFile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnFile, Me.mnEdit})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(463, 26)
        Me.MainMenu1.TabIndex = 6
        '
        'mnFile
        '
        Me.mnFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSubFile_0, Me._mnSubFile_1, Me._mnSubFile_2, Me._mnSubFile_5, Me._mnSubFile_6, Me._mnSubFile_7, Me._mnSubFile_8, Me._mnSubFile_9, Me._mnSubFile_12, Me.menuWeld, Me._mnSubFile_10, Me._mnSubFile_11})
        Me.mnFile.Name = "mnFile"
        Me.mnFile.Size = New System.Drawing.Size(57, 22)
        Me.mnFile.Text = "File(&F)"
        '
        '_mnSubFile_0
        '
        Me.mnSubFile.SetIndex(Me._mnSubFile_0, CType(0, Short))
        Me._mnSubFile_0.Name = "_mnSubFile_0"
        Me._mnSubFile_0.Size = New System.Drawing.Size(200, 22)
        Me._mnSubFile_0.Text = "NewFile(&N)"
        '
        '_mnSubFile_1
        '
        Me.mnSubFile.SetIndex(Me._mnSubFile_1, CType(1, Short))
        Me._mnSubFile_1.Name = "_mnSubFile_1"
        Me._mnSubFile_1.Size = New System.Drawing.Size(200, 22)
        Me._mnSubFile_1.Text = "OpenTeachFile(&O)"
        '
        '_mnSubFile_2
        '
        Me._mnSubFile_2.Name = "_mnSubFile_2"
        Me._mnSubFile_2.Size = New System.Drawing.Size(197, 6)
        '
        '_mnSubFile_5
        '
        Me.mnSubFile.SetIndex(Me._mnSubFile_5, CType(5, Short))
        Me._mnSubFile_5.Name = "_mnSubFile_5"
        Me._mnSubFile_5.Size = New System.Drawing.Size(200, 22)
        Me._mnSubFile_5.Text = "Insert Another File(&I)"
        '
        '_mnSubFile_6
        '
        Me._mnSubFile_6.Name = "_mnSubFile_6"
        Me._mnSubFile_6.Size = New System.Drawing.Size(197, 6)
        '
        '_mnSubFile_7
        '
        Me.mnSubFile.SetIndex(Me._mnSubFile_7, CType(7, Short))
        Me._mnSubFile_7.Name = "_mnSubFile_7"
        Me._mnSubFile_7.Size = New System.Drawing.Size(200, 22)
        Me._mnSubFile_7.Text = "AlignJob(&L)"
        '
        '_mnSubFile_8
        '
        Me.mnSubFile.SetIndex(Me._mnSubFile_8, CType(8, Short))
        Me._mnSubFile_8.Name = "_mnSubFile_8"
        Me._mnSubFile_8.Size = New System.Drawing.Size(200, 22)
        Me._mnSubFile_8.Text = "MakeJob(&M)"
        '
        '_mnSubFile_9
        '
        Me.mnSubFile.SetIndex(Me._mnSubFile_9, CType(9, Short))
        Me._mnSubFile_9.Name = "_mnSubFile_9"
        Me._mnSubFile_9.Size = New System.Drawing.Size(200, 22)
        Me._mnSubFile_9.Text = "SendJob(&E)"
        '
        '_mnSubFile_12
        '
        Me.mnSubFile.SetIndex(Me._mnSubFile_12, CType(12, Short))
        Me._mnSubFile_12.Name = "_mnSubFile_12"
        Me._mnSubFile_12.Size = New System.Drawing.Size(200, 22)
        Me._mnSubFile_12.Text = "JobAutoPro"
        '
        'menuWeld
        '
        Me.menuWeld.Name = "menuWeld"
        Me.menuWeld.Size = New System.Drawing.Size(200, 22)
        Me.menuWeld.Text = "WeldLineImport"
        '
        '_mnSubFile_10
        '
        Me._mnSubFile_10.Name = "_mnSubFile_10"
        Me._mnSubFile_10.Size = New System.Drawing.Size(197, 6)
        '
        '_mnSubFile_11
        '
        Me.mnSubFile.SetIndex(Me._mnSubFile_11, CType(11, Short))
        Me._mnSubFile_11.Name = "_mnSubFile_11"
        Me._mnSubFile_11.Size = New System.Drawing.Size(200, 22)
        Me._mnSubFile_11.Text = "Close(&C)"
        '
        'mnEdit
        '
        Me.mnEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSubEdit_0, Me._mnSubEdit_1, Me._mnSubEdit_2, Me._mnSubEdit_9, Me._mnSubEdit_10, Me._mnSubEdit_11, Me._mnSubEdit_12, Me._mnSubEdit_13, Me._mnSubEdit_14})
        Me.mnEdit.Name = "mnEdit"
        Me.mnEdit.Size = New System.Drawing.Size(59, 22)
        Me.mnEdit.Text = "Edit(&E)"
        '
        '_mnSubEdit_0
        '
        Me.mnSubEdit.SetIndex(Me._mnSubEdit_0, CType(0, Short))
        Me._mnSubEdit_0.Name = "_mnSubEdit_0"
        Me._mnSubEdit_0.Size = New System.Drawing.Size(191, 22)
        Me._mnSubEdit_0.Text = "ShowJobWindow(&S)"
        '
        '_mnSubEdit_1
        '
        Me.mnSubEdit.SetIndex(Me._mnSubEdit_1, CType(1, Short))
        Me._mnSubEdit_1.Name = "_mnSubEdit_1"
        Me._mnSubEdit_1.Size = New System.Drawing.Size(191, 22)
        Me._mnSubEdit_1.Text = "EditJobName(&E)"
        '
        '_mnSubEdit_2
        '
        Me._mnSubEdit_2.Name = "_mnSubEdit_2"
        Me._mnSubEdit_2.Size = New System.Drawing.Size(188, 6)
        '
        '_mnSubEdit_9
        '
        Me.mnSubEdit.SetIndex(Me._mnSubEdit_9, CType(9, Short))
        Me._mnSubEdit_9.Name = "_mnSubEdit_9"
        Me._mnSubEdit_9.Size = New System.Drawing.Size(191, 22)
        Me._mnSubEdit_9.Text = "Delete(&Z)"
        '
        '_mnSubEdit_10
        '
        Me.mnSubEdit.SetIndex(Me._mnSubEdit_10, CType(10, Short))
        Me._mnSubEdit_10.Name = "_mnSubEdit_10"
        Me._mnSubEdit_10.Size = New System.Drawing.Size(191, 22)
        Me._mnSubEdit_10.Text = "CancelDelete(&X)"
        '
        '_mnSubEdit_11
        '
        Me._mnSubEdit_11.Name = "_mnSubEdit_11"
        Me._mnSubEdit_11.Size = New System.Drawing.Size(188, 6)
        '
        '_mnSubEdit_12
        '
        Me.mnSubEdit.SetIndex(Me._mnSubEdit_12, CType(12, Short))
        Me._mnSubEdit_12.Name = "_mnSubEdit_12"
        Me._mnSubEdit_12.Size = New System.Drawing.Size(191, 22)
        Me._mnSubEdit_12.Text = "Copy(&C)"
        '
        '_mnSubEdit_13
        '
        Me.mnSubEdit.SetIndex(Me._mnSubEdit_13, CType(13, Short))
        Me._mnSubEdit_13.Name = "_mnSubEdit_13"
        Me._mnSubEdit_13.Size = New System.Drawing.Size(191, 22)
        Me._mnSubEdit_13.Text = "Cut(&U)"
        '
        '_mnSubEdit_14
        '
        Me.mnSubEdit.SetIndex(Me._mnSubEdit_14, CType(14, Short))
        Me._mnSubEdit_14.Name = "_mnSubEdit_14"
        Me._mnSubEdit_14.Size = New System.Drawing.Size(191, 22)
        Me._mnSubEdit_14.Text = "Insert(&I)"
        '
        'Toolbar1
        '
        Me.Toolbar1.ImageList = Me.ImageList1
        Me.Toolbar1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddOtherFile, Me.AddUnder})
        Me.Toolbar1.Location = New System.Drawing.Point(0, 26)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(463, 29)
        Me.Toolbar1.TabIndex = 0
        '
        'ImageList1
        '
        FillBlankImages(Me.ImageList1, 2) ' the comctl image-list stream cannot travel in a resource here: blank images
        Me.ImageList1.TransparentColor = System.Drawing.Color.FromArgb(192, 192, 192)
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'AddOtherFile
        '
        Me.AddOtherFile.AutoSize = False
        Me.AddOtherFile.ImageIndex = 0
        Me.AddOtherFile.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AddOtherFile.Name = "AddOtherFile"
        Me.AddOtherFile.Size = New System.Drawing.Size(27, 26)
        Me.AddOtherFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'AddUnder
        '
        Me.AddUnder.AutoSize = False
        Me.AddUnder.ImageIndex = 1
        Me.AddUnder.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AddUnder.Name = "AddUnder"
        Me.AddUnder.Size = New System.Drawing.Size(27, 26)
        Me.AddUnder.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'VSFlexGrid1
        '
        Me.VSFlexGrid1.AllowUserToAddRows = False
        Me.VSFlexGrid1.AllowUserToDeleteRows = False
        Me.VSFlexGrid1.AllowUserToResizeColumns = False
        Me.VSFlexGrid1.AllowUserToResizeRows = False
        Me.VSFlexGrid1.Location = New System.Drawing.Point(0, 85)
        Me.VSFlexGrid1.Name = "VSFlexGrid1"
        Me.VSFlexGrid1.ReadOnly = True
        Me.VSFlexGrid1.RowTemplate.Height = 21
        Me.VSFlexGrid1.Size = New System.Drawing.Size(407, 49)
        Me.VSFlexGrid1.TabIndex = 3
        '
        'txtFolder
        '
        Me.txtFolder.AcceptsReturn = True
        Me.txtFolder.BackColor = System.Drawing.SystemColors.Window
        Me.txtFolder.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFolder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFolder.Location = New System.Drawing.Point(0, 58)
        Me.txtFolder.MaxLength = 0
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFolder.Size = New System.Drawing.Size(368, 19)
        Me.txtFolder.TabIndex = 7
        Me.txtFolder.Text = "Text1"
        '
        'cmdRead
        '
        Me.cmdRead.BackColor = System.Drawing.Color.FromArgb(255, 192, 192)
        Me.cmdRead.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRead.Location = New System.Drawing.Point(374, 54)
        Me.cmdRead.Name = "cmdRead"
        Me.cmdRead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRead.Size = New System.Drawing.Size(33, 25)
        Me.cmdRead.TabIndex = 8
        Me.cmdRead.Text = "…"
        Me.cmdRead.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdRead.UseVisualStyleBackColor = False
        '
        'frmAutoJobList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(463, 334)
        Me.Controls.Add(Me.cmdRead)
        Me.Controls.Add(Me.txtFolder)
        Me.Controls.Add(Me.VSFlexGrid1)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(431, 396)
        Me.MaximizeBox = False
        Me.Name = "frmAutoJobList"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "JobListWindow"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.Toolbar1.ResumeLayout(False)
        Me.Toolbar1.PerformLayout()
        CType(Me.VSFlexGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnSubEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnSubFile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region
	Public WithEvents txtFolder As System.Windows.Forms.TextBox
    Public WithEvents cmdRead As System.Windows.Forms.Button
    Public WithEvents _mnSubFile_12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuWeld As System.Windows.Forms.ToolStripMenuItem
End Class
