Partial Class frmAutoJobWindow
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAutoJobWindow))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
		Me.mnEdit = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubEdit_0 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubEdit_1 = New System.Windows.Forms.ToolStripSeparator()
		Me._mnSubEdit_2 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubEdit_3 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubEdit_4 = New System.Windows.Forms.ToolStripSeparator()
		Me._mnSubEdit_5 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubEdit_6 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubEdit_7 = New System.Windows.Forms.ToolStripSeparator()
		Me._mnSubEdit_8 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubEdit_9 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubEdit_10 = New System.Windows.Forms.ToolStripSeparator()
		Me._mnSubEdit_11 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubEdit_12 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubEdit_13 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubEdit_14 = New System.Windows.Forms.ToolStripSeparator()
		Me._mnSubEdit_15 = New System.Windows.Forms.ToolStripMenuItem()
		Me.ImportTrajectoryFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.SelectCoordinateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.TeachLineOnOffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnPosition = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubPosition_0 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubPosition_1 = New System.Windows.Forms.ToolStripSeparator()
		Me._mnSubPosition_2 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubPosition_3 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnMove = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubMove_0 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubMove_1 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubMove_2 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubMove_3 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubMove_4 = New System.Windows.Forms.ToolStripSeparator()
		Me._mnSubMove_5 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubMove_6 = New System.Windows.Forms.ToolStripMenuItem()
		Me._mnSubMove_7 = New System.Windows.Forms.ToolStripSeparator()
		Me._mnSubMove_8 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnDisp = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnSubDisp_0 = New System.Windows.Forms.ToolStripMenuItem()
		Me.MoveTimer = New System.Windows.Forms.Timer(Me.components)
		Me.VSFlexGrid1 = New System.Windows.Forms.DataGridView()
		Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
		Me.mnSubEdit = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
		Me.mnSubMove = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
		Me.mnSubPosition = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
		Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
		Me._Btn5 = New System.Windows.Forms.Button()
		Me._Btn4 = New System.Windows.Forms.Button()
		Me._Btn3 = New System.Windows.Forms.Button()
		Me._Btn2 = New System.Windows.Forms.Button()
		Me._Btn1 = New System.Windows.Forms.Button()
		Me._Btn6 = New System.Windows.Forms.Button()
		Me.AxMSCommArray1 = New Bridavel.AxMSCommArray(Me.components)
		Me.MainMenu1.SuspendLayout()
		CType(Me.VSFlexGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.mnSubEdit, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.mnSubMove, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.mnSubPosition, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.AxMSCommArray1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'MainMenu1
		'
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnEdit, Me.mnPosition, Me.mnMove, Me.mnDisp})
		Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
		Me.MainMenu1.Name = "MainMenu1"
		Me.MainMenu1.Size = New System.Drawing.Size(286, 24)
		Me.MainMenu1.TabIndex = 2
		'
		'mnEdit
		'
		Me.mnEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSubEdit_0, Me._mnSubEdit_1, Me._mnSubEdit_2, Me._mnSubEdit_3, Me._mnSubEdit_4, Me._mnSubEdit_5, Me._mnSubEdit_6, Me._mnSubEdit_7, Me._mnSubEdit_8, Me._mnSubEdit_9, Me._mnSubEdit_10, Me._mnSubEdit_11, Me._mnSubEdit_12, Me._mnSubEdit_13, Me._mnSubEdit_14, Me._mnSubEdit_15, Me.ImportTrajectoryFileToolStripMenuItem, Me.SelectCoordinateToolStripMenuItem, Me.TeachLineOnOffToolStripMenuItem})
		Me.mnEdit.Name = "mnEdit"
		Me.mnEdit.Size = New System.Drawing.Size(53, 20)
		Me.mnEdit.Text = "Edit(&E)"
		'
		'_mnSubEdit_0
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_0, CType(0, Short))
		Me._mnSubEdit_0.Name = "_mnSubEdit_0"
		Me._mnSubEdit_0.Size = New System.Drawing.Size(207, 22)
		Me._mnSubEdit_0.Text = "ShowDataWindow(&S)"
		'
		'_mnSubEdit_1
		'
		Me._mnSubEdit_1.Name = "_mnSubEdit_1"
		Me._mnSubEdit_1.Size = New System.Drawing.Size(204, 6)
		'
		'_mnSubEdit_2
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_2, CType(2, Short))
		Me._mnSubEdit_2.Name = "_mnSubEdit_2"
		Me._mnSubEdit_2.Size = New System.Drawing.Size(207, 22)
		Me._mnSubEdit_2.Text = "AddAbove(&A)"
		'
		'_mnSubEdit_3
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_3, CType(3, Short))
		Me._mnSubEdit_3.Name = "_mnSubEdit_3"
		Me._mnSubEdit_3.Size = New System.Drawing.Size(207, 22)
		Me._mnSubEdit_3.Text = "AddUnder(&R)"
		'
		'_mnSubEdit_4
		'
		Me._mnSubEdit_4.Name = "_mnSubEdit_4"
		Me._mnSubEdit_4.Size = New System.Drawing.Size(204, 6)
		'
		'_mnSubEdit_5
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_5, CType(5, Short))
		Me._mnSubEdit_5.Name = "_mnSubEdit_5"
		Me._mnSubEdit_5.Size = New System.Drawing.Size(207, 22)
		Me._mnSubEdit_5.Text = "MoveUp(&U)"
		'
		'_mnSubEdit_6
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_6, CType(6, Short))
		Me._mnSubEdit_6.Name = "_mnSubEdit_6"
		Me._mnSubEdit_6.Size = New System.Drawing.Size(207, 22)
		Me._mnSubEdit_6.Text = "MoveDown(&D)"
		'
		'_mnSubEdit_7
		'
		Me._mnSubEdit_7.Name = "_mnSubEdit_7"
		Me._mnSubEdit_7.Size = New System.Drawing.Size(204, 6)
		'
		'_mnSubEdit_8
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_8, CType(8, Short))
		Me._mnSubEdit_8.Name = "_mnSubEdit_8"
		Me._mnSubEdit_8.Size = New System.Drawing.Size(207, 22)
		Me._mnSubEdit_8.Text = "Delete(&Z)"
		'
		'_mnSubEdit_9
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_9, CType(9, Short))
		Me._mnSubEdit_9.Name = "_mnSubEdit_9"
		Me._mnSubEdit_9.Size = New System.Drawing.Size(207, 22)
		Me._mnSubEdit_9.Text = "CancelDelete(&X)"
		'
		'_mnSubEdit_10
		'
		Me._mnSubEdit_10.Name = "_mnSubEdit_10"
		Me._mnSubEdit_10.Size = New System.Drawing.Size(204, 6)
		'
		'_mnSubEdit_11
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_11, CType(11, Short))
		Me._mnSubEdit_11.Name = "_mnSubEdit_11"
		Me._mnSubEdit_11.Size = New System.Drawing.Size(207, 22)
		Me._mnSubEdit_11.Text = "Copy(&C)"
		'
		'_mnSubEdit_12
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_12, CType(12, Short))
		Me._mnSubEdit_12.Name = "_mnSubEdit_12"
		Me._mnSubEdit_12.Size = New System.Drawing.Size(207, 22)
		Me._mnSubEdit_12.Text = "Cut(&U)"
		'
		'_mnSubEdit_13
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_13, CType(13, Short))
		Me._mnSubEdit_13.Name = "_mnSubEdit_13"
		Me._mnSubEdit_13.Size = New System.Drawing.Size(207, 22)
		Me._mnSubEdit_13.Text = "Insert(&I)"
		'
		'_mnSubEdit_14
		'
		Me._mnSubEdit_14.Name = "_mnSubEdit_14"
		Me._mnSubEdit_14.Size = New System.Drawing.Size(204, 6)
		'
		'_mnSubEdit_15
		'
		Me.mnSubEdit.SetIndex(Me._mnSubEdit_15, CType(15, Short))
		Me._mnSubEdit_15.Name = "_mnSubEdit_15"
		Me._mnSubEdit_15.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
		Me._mnSubEdit_15.Size = New System.Drawing.Size(207, 22)
		Me._mnSubEdit_15.Text = "SelectAll(&A)"
		'
		'ImportTrajectoryFileToolStripMenuItem
		'
		Me.ImportTrajectoryFileToolStripMenuItem.Name = "ImportTrajectoryFileToolStripMenuItem"
		Me.ImportTrajectoryFileToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
		Me.ImportTrajectoryFileToolStripMenuItem.Text = "Import Trajectory File"
		'
		'SelectCoordinateToolStripMenuItem
		'
		Me.SelectCoordinateToolStripMenuItem.Name = "SelectCoordinateToolStripMenuItem"
		Me.SelectCoordinateToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
		Me.SelectCoordinateToolStripMenuItem.Text = "TeachPoint Display Mode"
		'
		'TeachLineOnOffToolStripMenuItem
		'
		Me.TeachLineOnOffToolStripMenuItem.Name = "TeachLineOnOffToolStripMenuItem"
		Me.TeachLineOnOffToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
		Me.TeachLineOnOffToolStripMenuItem.Text = "TeachLine On/Off"
		'
		'mnPosition
		'
		Me.mnPosition.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSubPosition_0, Me._mnSubPosition_1, Me._mnSubPosition_2, Me._mnSubPosition_3})
		Me.mnPosition.Name = "mnPosition"
		Me.mnPosition.Size = New System.Drawing.Size(77, 20)
		Me.mnPosition.Text = "Position(&P)"
		'
		'_mnSubPosition_0
		'
		Me.mnSubPosition.SetIndex(Me._mnSubPosition_0, CType(0, Short))
		Me._mnSubPosition_0.Name = "_mnSubPosition_0"
		Me._mnSubPosition_0.Size = New System.Drawing.Size(158, 22)
		Me._mnSubPosition_0.Text = "SavePosition(&S)"
		'
		'_mnSubPosition_1
		'
		Me._mnSubPosition_1.Name = "_mnSubPosition_1"
		Me._mnSubPosition_1.Size = New System.Drawing.Size(155, 6)
		'
		'_mnSubPosition_2
		'
		Me.mnSubPosition.SetIndex(Me._mnSubPosition_2, CType(2, Short))
		Me._mnSubPosition_2.Name = "_mnSubPosition_2"
		Me._mnSubPosition_2.Size = New System.Drawing.Size(158, 22)
		Me._mnSubPosition_2.Text = "ShiftPosition(&H)"
		'
		'_mnSubPosition_3
		'
		Me.mnSubPosition.SetIndex(Me._mnSubPosition_3, CType(3, Short))
		Me._mnSubPosition_3.Name = "_mnSubPosition_3"
		Me._mnSubPosition_3.Size = New System.Drawing.Size(158, 22)
		Me._mnSubPosition_3.Text = "MirrorShift(&M)"
		'
		'mnMove
		'
		Me.mnMove.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSubMove_0, Me._mnSubMove_1, Me._mnSubMove_2, Me._mnSubMove_3, Me._mnSubMove_4, Me._mnSubMove_5, Me._mnSubMove_6, Me._mnSubMove_7, Me._mnSubMove_8})
		Me.mnMove.Name = "mnMove"
		Me.mnMove.Size = New System.Drawing.Size(68, 20)
		Me.mnMove.Text = "Move(&M)"
		'
		'_mnSubMove_0
		'
		Me.mnSubMove.SetIndex(Me._mnSubMove_0, CType(0, Short))
		Me._mnSubMove_0.Name = "_mnSubMove_0"
		Me._mnSubMove_0.Size = New System.Drawing.Size(162, 22)
		Me._mnSubMove_0.Text = "Standard"
		'
		'_mnSubMove_1
		'
		Me.mnSubMove.SetIndex(Me._mnSubMove_1, CType(1, Short))
		Me._mnSubMove_1.Name = "_mnSubMove_1"
		Me._mnSubMove_1.Size = New System.Drawing.Size(162, 22)
		Me._mnSubMove_1.Text = "Slow"
		'
		'_mnSubMove_2
		'
		Me.mnSubMove.SetIndex(Me._mnSubMove_2, CType(2, Short))
		Me._mnSubMove_2.Name = "_mnSubMove_2"
		Me._mnSubMove_2.Size = New System.Drawing.Size(162, 22)
		Me._mnSubMove_2.Text = "High"
		'
		'_mnSubMove_3
		'
		Me.mnSubMove.SetIndex(Me._mnSubMove_3, CType(3, Short))
		Me._mnSubMove_3.Name = "_mnSubMove_3"
		Me._mnSubMove_3.Size = New System.Drawing.Size(162, 22)
		Me._mnSubMove_3.Text = "High(*10)"
		'
		'_mnSubMove_4
		'
		Me._mnSubMove_4.Name = "_mnSubMove_4"
		Me._mnSubMove_4.Size = New System.Drawing.Size(159, 6)
		'
		'_mnSubMove_5
		'
		Me.mnSubMove.SetIndex(Me._mnSubMove_5, CType(5, Short))
		Me._mnSubMove_5.Name = "_mnSubMove_5"
		Me._mnSubMove_5.Size = New System.Drawing.Size(162, 22)
		Me._mnSubMove_5.Text = "Test One Step(&O)"
		'
		'_mnSubMove_6
		'
		Me.mnSubMove.SetIndex(Me._mnSubMove_6, CType(6, Short))
		Me._mnSubMove_6.Name = "_mnSubMove_6"
		Me._mnSubMove_6.Size = New System.Drawing.Size(162, 22)
		Me._mnSubMove_6.Text = "Test Sequence(&S)"
		'
		'_mnSubMove_7
		'
		Me._mnSubMove_7.Name = "_mnSubMove_7"
		Me._mnSubMove_7.Size = New System.Drawing.Size(159, 6)
		'
		'_mnSubMove_8
		'
		Me.mnSubMove.SetIndex(Me._mnSubMove_8, CType(8, Short))
		Me._mnSubMove_8.Name = "_mnSubMove_8"
		Me._mnSubMove_8.Size = New System.Drawing.Size(162, 22)
		Me._mnSubMove_8.Text = "Stop(&T)"
		'
		'mnDisp
		'
		Me.mnDisp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnSubDisp_0})
		Me.mnDisp.Name = "mnDisp"
		Me.mnDisp.Size = New System.Drawing.Size(58, 20)
		Me.mnDisp.Text = "Disp(&D)"
		'
		'mnSubDisp_0
		'
		Me.mnSubDisp_0.Name = "mnSubDisp_0"
		Me.mnSubDisp_0.Size = New System.Drawing.Size(108, 22)
		Me.mnSubDisp_0.Text = "Fitting"
		'
		'MoveTimer
		'
		Me.MoveTimer.Interval = 1
		'
		'VSFlexGrid1
		'
		Me.VSFlexGrid1.AllowUserToAddRows = False
		Me.VSFlexGrid1.AllowUserToDeleteRows = False
		Me.VSFlexGrid1.AllowUserToResizeColumns = False
		Me.VSFlexGrid1.AllowUserToResizeRows = False
		Me.VSFlexGrid1.Location = New System.Drawing.Point(0, 56)
		Me.VSFlexGrid1.Name = "VSFlexGrid1"
		Me.VSFlexGrid1.ReadOnly = True
		Me.VSFlexGrid1.RowTemplate.Height = 21
		Me.VSFlexGrid1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.VSFlexGrid1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
		Me.VSFlexGrid1.Size = New System.Drawing.Size(200, 161)
		Me.VSFlexGrid1.TabIndex = 0
		'
		'ImageList1
		'
		FillBlankImages(Me.ImageList1, 6) ' the comctl image-list stream cannot travel in a resource here: blank images
		Me.ImageList1.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.ImageList1.Images.SetKeyName(0, "")
		Me.ImageList1.Images.SetKeyName(1, "")
		Me.ImageList1.Images.SetKeyName(2, "")
		Me.ImageList1.Images.SetKeyName(3, "")
		Me.ImageList1.Images.SetKeyName(4, "")
		Me.ImageList1.Images.SetKeyName(5, "")
		'
		'ToolStripButton1
		'
		Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
		Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton1.Name = "ToolStripButton1"
		Me.ToolStripButton1.Size = New System.Drawing.Size(23, 26)
		Me.ToolStripButton1.Text = "ToolStripButton1"
		'
		'_Btn5
		'
		Me._Btn5.Image = CType(resources.GetObject("_Btn5.Image"), System.Drawing.Image)
		Me._Btn5.Location = New System.Drawing.Point(104, 29)
		Me._Btn5.Name = "_Btn5"
		Me._Btn5.Size = New System.Drawing.Size(26, 26)
		Me._Btn5.TabIndex = 12
		Me._Btn5.TabStop = False
		Me._Btn5.UseVisualStyleBackColor = True
		'
		'_Btn4
		'
		Me._Btn4.Image = CType(resources.GetObject("_Btn4.Image"), System.Drawing.Image)
		Me._Btn4.Location = New System.Drawing.Point(78, 29)
		Me._Btn4.Name = "_Btn4"
		Me._Btn4.Size = New System.Drawing.Size(26, 26)
		Me._Btn4.TabIndex = 11
		Me._Btn4.TabStop = False
		Me._Btn4.UseVisualStyleBackColor = True
		'
		'_Btn3
		'
		Me._Btn3.Image = CType(resources.GetObject("_Btn3.Image"), System.Drawing.Image)
		Me._Btn3.Location = New System.Drawing.Point(52, 29)
		Me._Btn3.Name = "_Btn3"
		Me._Btn3.Size = New System.Drawing.Size(26, 26)
		Me._Btn3.TabIndex = 10
		Me._Btn3.TabStop = False
		Me._Btn3.UseVisualStyleBackColor = True
		'
		'_Btn2
		'
		Me._Btn2.Image = CType(resources.GetObject("_Btn2.Image"), System.Drawing.Image)
		Me._Btn2.Location = New System.Drawing.Point(26, 29)
		Me._Btn2.Name = "_Btn2"
		Me._Btn2.Size = New System.Drawing.Size(26, 26)
		Me._Btn2.TabIndex = 9
		Me._Btn2.TabStop = False
		Me._Btn2.UseVisualStyleBackColor = True
		'
		'_Btn1
		'
		Me._Btn1.Image = CType(resources.GetObject("_Btn1.Image"), System.Drawing.Image)
		Me._Btn1.Location = New System.Drawing.Point(0, 29)
		Me._Btn1.Name = "_Btn1"
		Me._Btn1.Size = New System.Drawing.Size(26, 26)
		Me._Btn1.TabIndex = 8
		Me._Btn1.TabStop = False
		Me._Btn1.UseVisualStyleBackColor = True
		'
		'_Btn6
		'
		Me._Btn6.Image = CType(resources.GetObject("_Btn6.Image"), System.Drawing.Image)
		Me._Btn6.Location = New System.Drawing.Point(130, 29)
		Me._Btn6.Name = "_Btn6"
		Me._Btn6.Size = New System.Drawing.Size(26, 26)
		Me._Btn6.TabIndex = 13
		Me._Btn6.TabStop = False
		Me._Btn6.UseVisualStyleBackColor = True
		'
		'frmAutoJobWindow
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(286, 326)
		Me.Controls.Add(Me._Btn6)
		Me.Controls.Add(Me._Btn5)
		Me.Controls.Add(Me._Btn4)
		Me.Controls.Add(Me._Btn3)
		Me.Controls.Add(Me._Btn2)
		Me.Controls.Add(Me._Btn1)
		Me.Controls.Add(Me.VSFlexGrid1)
		Me.Controls.Add(Me.MainMenu1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(11, 37)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmAutoJobWindow"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "JobWindow"
		Me.MainMenu1.ResumeLayout(False)
		Me.MainMenu1.PerformLayout()
		CType(Me.VSFlexGrid1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.mnSubEdit, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.mnSubMove, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.mnSubPosition, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.AxMSCommArray1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
	Public WithEvents mnPosition As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubMove_0 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubMove_1 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubMove_2 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubMove_3 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubMove_4 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents _mnSubMove_5 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubMove_6 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnSubMove_7 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents _mnSubMove_8 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnMove As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	Public WithEvents MoveTimer As System.Windows.Forms.Timer
	Public WithEvents VSFlexGrid1 As System.Windows.Forms.DataGridView
	Public WithEvents ImageList1 As System.Windows.Forms.ImageList
	Public WithEvents mnSubEdit As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents mnSubMove As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents mnSubPosition As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
End Class
