Partial Class frmInfo
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
		Me._lblCrdnt_18.BackColor = System.Drawing.SystemColors.Control
		Me._lblCrdnt_18.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCrdnt_18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCrdnt.SetIndex(Me._lblCrdnt_18, CType(18, Short))
		Me._lblCrdnt_18.Location = New System.Drawing.Point(16, 206)
		Me._lblCrdnt_18.Name = "_lblCrdnt_18"
		Me._lblCrdnt_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCrdnt_18.Size = New System.Drawing.Size(14, 13)
		Me._lblCrdnt_18.TabIndex = 201
		Me._lblCrdnt_18.Text = "J"
		Me._lblCrdnt_18.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblCrdnt_17.AutoSize = True
		Me._lblCrdnt_17.BackColor = System.Drawing.SystemColors.Control
		Me._lblCrdnt_17.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCrdnt_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCrdnt.SetIndex(Me._lblCrdnt_17, CType(17, Short))
		Me._lblCrdnt_17.Location = New System.Drawing.Point(15, 187)
		Me._lblCrdnt_17.Name = "_lblCrdnt_17"
		Me._lblCrdnt_17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCrdnt_17.Size = New System.Drawing.Size(17, 13)
		Me._lblCrdnt_17.TabIndex = 198
		Me._lblCrdnt_17.Text = "W"
		Me._lblCrdnt_17.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblCrdnt_16.AutoSize = True
		Me._lblCrdnt_16.BackColor = System.Drawing.SystemColors.Control
		Me._lblCrdnt_16.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCrdnt_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCrdnt.SetIndex(Me._lblCrdnt_16, CType(16, Short))
		Me._lblCrdnt_16.Location = New System.Drawing.Point(16, 167)
		Me._lblCrdnt_16.Name = "_lblCrdnt_16"
		Me._lblCrdnt_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCrdnt_16.Size = New System.Drawing.Size(15, 13)
		Me._lblCrdnt_16.TabIndex = 195
		Me._lblCrdnt_16.Text = "V"
		Me._lblCrdnt_16.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblCrdnt_15.AutoSize = True
		Me._lblCrdnt_15.BackColor = System.Drawing.SystemColors.Control
		Me._lblCrdnt_15.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCrdnt_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCrdnt.SetIndex(Me._lblCrdnt_15, CType(15, Short))
		Me._lblCrdnt_15.Location = New System.Drawing.Point(16, 147)
		Me._lblCrdnt_15.Name = "_lblCrdnt_15"
		Me._lblCrdnt_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCrdnt_15.Size = New System.Drawing.Size(15, 13)
		Me._lblCrdnt_15.TabIndex = 192
		Me._lblCrdnt_15.Text = "U"
		Me._lblCrdnt_15.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblCrdnt_14.AutoSize = True
		Me._lblCrdnt_14.BackColor = System.Drawing.SystemColors.Control
		Me._lblCrdnt_14.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCrdnt_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCrdnt.SetIndex(Me._lblCrdnt_14, CType(14, Short))
		Me._lblCrdnt_14.Location = New System.Drawing.Point(16, 121)
		Me._lblCrdnt_14.Name = "_lblCrdnt_14"
		Me._lblCrdnt_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCrdnt_14.Size = New System.Drawing.Size(15, 13)
		Me._lblCrdnt_14.TabIndex = 189
		Me._lblCrdnt_14.Text = "T"
		Me._lblCrdnt_14.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblCrdnt_13.AutoSize = True
		Me._lblCrdnt_13.BackColor = System.Drawing.SystemColors.Control
		Me._lblCrdnt_13.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCrdnt_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCrdnt.SetIndex(Me._lblCrdnt_13, CType(13, Short))
		Me._lblCrdnt_13.Location = New System.Drawing.Point(16, 101)
		Me._lblCrdnt_13.Name = "_lblCrdnt_13"
		Me._lblCrdnt_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCrdnt_13.Size = New System.Drawing.Size(15, 13)
		Me._lblCrdnt_13.TabIndex = 186
		Me._lblCrdnt_13.Text = "S"
		Me._lblCrdnt_13.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblCrdnt_12.AutoSize = True
		Me._lblCrdnt_12.BackColor = System.Drawing.SystemColors.Control
		Me._lblCrdnt_12.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCrdnt_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCrdnt.SetIndex(Me._lblCrdnt_12, CType(12, Short))
		Me._lblCrdnt_12.Location = New System.Drawing.Point(16, 81)
		Me._lblCrdnt_12.Name = "_lblCrdnt_12"
		Me._lblCrdnt_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCrdnt_12.Size = New System.Drawing.Size(15, 13)
		Me._lblCrdnt_12.TabIndex = 175
		Me._lblCrdnt_12.Text = "R"
		Me._lblCrdnt_12.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblCrdnt_11.AutoSize = True
		Me._lblCrdnt_11.BackColor = System.Drawing.SystemColors.Control
		Me._lblCrdnt_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCrdnt_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCrdnt.SetIndex(Me._lblCrdnt_11, CType(11, Short))
		Me._lblCrdnt_11.Location = New System.Drawing.Point(16, 56)
		Me._lblCrdnt_11.Name = "_lblCrdnt_11"
		Me._lblCrdnt_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCrdnt_11.Size = New System.Drawing.Size(16, 13)
		Me._lblCrdnt_11.TabIndex = 174
		Me._lblCrdnt_11.Text = "C"
		Me._lblCrdnt_11.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblCrdnt_10.AutoSize = True
		Me._lblCrdnt_10.BackColor = System.Drawing.SystemColors.Control
		Me._lblCrdnt_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCrdnt_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCrdnt.SetIndex(Me._lblCrdnt_10, CType(10, Short))
		Me._lblCrdnt_10.Location = New System.Drawing.Point(16, 36)
		Me._lblCrdnt_10.Name = "_lblCrdnt_10"
		Me._lblCrdnt_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCrdnt_10.Size = New System.Drawing.Size(15, 13)
		Me._lblCrdnt_10.TabIndex = 173
		Me._lblCrdnt_10.Text = "B"
		Me._lblCrdnt_10.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblCrdnt_9.AutoSize = True
		Me._lblCrdnt_9.BackColor = System.Drawing.SystemColors.Control
		Me._lblCrdnt_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCrdnt_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCrdnt.SetIndex(Me._lblCrdnt_9, CType(9, Short))
		Me._lblCrdnt_9.Location = New System.Drawing.Point(16, 16)
		Me._lblCrdnt_9.Name = "_lblCrdnt_9"
		Me._lblCrdnt_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCrdnt_9.Size = New System.Drawing.Size(15, 13)
		Me._lblCrdnt_9.TabIndex = 172
		Me._lblCrdnt_9.Text = "A"
		Me._lblCrdnt_9.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.dummy00.AutoSize = True
		Me.dummy00.Location = New System.Drawing.Point(41, 13)
		Me.dummy00.Name = "dummy00"
		Me.dummy00.Size = New System.Drawing.Size(15, 14)
		Me.dummy00.TabIndex = 302
		Me.dummy00.UseVisualStyleBackColor = True
        Me._fraInfo_7.BackColor = System.Drawing.SystemColors.Control
        Me._fraInfo_7.Controls.Add(Me._lblTorch_2)
        Me._fraInfo_7.Controls.Add(Me._lblTorch_1)
        Me._fraInfo_7.Controls.Add(Me._txtTorchBtnR_1)
        Me._fraInfo_7.Controls.Add(Me._txtTorchBtnL_1)
        Me._fraInfo_7.Controls.Add(Me._txtTorchBtnR_0)
        Me._fraInfo_7.Controls.Add(Me._txtTorchBtnL_0)
        Me._fraInfo_7.Controls.Add(Me.chkTorch)
        Me._fraInfo_7.Controls.Add(Me._txtTorch_0)
        Me._fraInfo_7.Controls.Add(Me._txtTorch_1)
        Me._fraInfo_7.Controls.Add(Me.cmdTorch)
        Me._fraInfo_7.Controls.Add(Me._txtTorchVal_1)
        Me._fraInfo_7.Controls.Add(Me._txtTorchVal_0)
        Me._fraInfo_7.Controls.Add(Me._txtTorchVal_2)
        Me._fraInfo_7.Controls.Add(Me._lblTorch_4)
        Me._fraInfo_7.Controls.Add(Me._lblTorch_3)
        Me._fraInfo_7.Controls.Add(Me._lblTorch_0)
        Me._fraInfo_7.Controls.Add(Me.ShapeContainer1)
        Me._fraInfo_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraInfo.SetIndex(Me._fraInfo_7, CType(7, Short))
        Me._fraInfo_7.Location = New System.Drawing.Point(0, 272)
        Me._fraInfo_7.Name = "_fraInfo_7"
        Me._fraInfo_7.Padding = New System.Windows.Forms.Padding(0)
        Me._fraInfo_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraInfo_7.Size = New System.Drawing.Size(161, 153)
        Me._fraInfo_7.TabIndex = 86
        Me._fraInfo_7.TabStop = False
        Me._fraInfo_7.Text = "ﾄｰﾁ角度"
		Me._lblTorch_2.AutoSize = True
		Me._lblTorch_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblTorch_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTorch_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTorch.SetIndex(Me._lblTorch_2, CType(2, Short))
		Me._lblTorch_2.Location = New System.Drawing.Point(8, 48)
		Me._lblTorch_2.Name = "_lblTorch_2"
		Me._lblTorch_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTorch_2.Size = New System.Drawing.Size(39, 13)
		Me._lblTorch_2.TabIndex = 87
		Me._lblTorch_2.Text = "ｳｨｰﾌﾞ"
		Me._lblTorch_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._lblTorch_1.AutoSize = True
		Me._lblTorch_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblTorch_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTorch_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTorch.SetIndex(Me._lblTorch_1, CType(1, Short))
		Me._lblTorch_1.Location = New System.Drawing.Point(8, 32)
		Me._lblTorch_1.Name = "_lblTorch_1"
		Me._lblTorch_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTorch_1.Size = New System.Drawing.Size(31, 13)
		Me._lblTorch_1.TabIndex = 89
		Me._lblTorch_1.Text = "狙い"
		Me._lblTorch_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._txtTorchBtnR_1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtTorchBtnR_1.ImageIndex = 1
		Me._txtTorchBtnR_1.ImageList = Me.ImageList
		Me._txtTorchBtnR_1.Location = New System.Drawing.Point(140, 89)
		Me._txtTorchBtnR_1.Name = "_txtTorchBtnR_1"
		Me._txtTorchBtnR_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtTorchBtnR_1.Size = New System.Drawing.Size(20, 20)
		Me._txtTorchBtnR_1.TabIndex = 220
		Me._txtTorchBtnR_1.TabStop = False
		Me._txtTorchBtnR_1.UseVisualStyleBackColor = True
		Me._txtTorchBtnL_1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtTorchBtnL_1.ImageIndex = 0
		Me._txtTorchBtnL_1.ImageList = Me.ImageList
		Me._txtTorchBtnL_1.Location = New System.Drawing.Point(121, 89)
		Me._txtTorchBtnL_1.Name = "_txtTorchBtnL_1"
		Me._txtTorchBtnL_1.Size = New System.Drawing.Size(20, 20)
		Me._txtTorchBtnL_1.TabIndex = 219
		Me._txtTorchBtnL_1.TabStop = False
		Me._txtTorchBtnL_1.UseVisualStyleBackColor = True
		Me._txtTorchBtnR_0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtTorchBtnR_0.ImageIndex = 1
		Me._txtTorchBtnR_0.ImageList = Me.ImageList
		Me._txtTorchBtnR_0.Location = New System.Drawing.Point(140, 68)
		Me._txtTorchBtnR_0.Name = "_txtTorchBtnR_0"
		Me._txtTorchBtnR_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtTorchBtnR_0.Size = New System.Drawing.Size(20, 20)
		Me._txtTorchBtnR_0.TabIndex = 217
		Me._txtTorchBtnR_0.TabStop = False
		Me._txtTorchBtnR_0.UseVisualStyleBackColor = True
		Me._txtTorchBtnL_0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtTorchBtnL_0.ImageIndex = 0
		Me._txtTorchBtnL_0.ImageList = Me.ImageList
		Me._txtTorchBtnL_0.Location = New System.Drawing.Point(121, 68)
		Me._txtTorchBtnL_0.Name = "_txtTorchBtnL_0"
		Me._txtTorchBtnL_0.Size = New System.Drawing.Size(20, 20)
		Me._txtTorchBtnL_0.TabIndex = 216
		Me._txtTorchBtnL_0.TabStop = False
		Me._txtTorchBtnL_0.UseVisualStyleBackColor = True
		Me.chkTorch.AutoSize = True
		Me.chkTorch.BackColor = System.Drawing.SystemColors.Control
		Me.chkTorch.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkTorch.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkTorch.Location = New System.Drawing.Point(32, 112)
		Me.chkTorch.Name = "chkTorch"
		Me.chkTorch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkTorch.Size = New System.Drawing.Size(101, 17)
		Me.chkTorch.TabIndex = 214
		Me.chkTorch.TabStop = False
		Me.chkTorch.Text = "走行軸を移動"
		Me.chkTorch.UseVisualStyleBackColor = False
		Me._txtTorch_0.AcceptsReturn = True
		Me._txtTorch_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtTorch_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtTorch_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTorch.SetIndex(Me._txtTorch_0, CType(0, Short))
		Me._txtTorch_0.Location = New System.Drawing.Point(64, 69)
		Me._txtTorch_0.MaxLength = 0
		Me._txtTorch_0.Name = "_txtTorch_0"
		Me._txtTorch_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtTorch_0.Size = New System.Drawing.Size(57, 20)
		Me._txtTorch_0.TabIndex = 181
		Me._txtTorch_0.TabStop = False
		Me._txtTorch_0.Text = "0"
		Me._txtTorch_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtTorch_1.AcceptsReturn = True
		Me._txtTorch_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtTorch_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtTorch_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTorch.SetIndex(Me._txtTorch_1, CType(1, Short))
		Me._txtTorch_1.Location = New System.Drawing.Point(64, 89)
		Me._txtTorch_1.MaxLength = 0
		Me._txtTorch_1.Name = "_txtTorch_1"
		Me._txtTorch_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtTorch_1.Size = New System.Drawing.Size(57, 20)
		Me._txtTorch_1.TabIndex = 180
		Me._txtTorch_1.TabStop = False
		Me._txtTorch_1.Text = "0"
		Me._txtTorch_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.cmdTorch.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdTorch.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTorch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTorch.Location = New System.Drawing.Point(31, 128)
        Me.cmdTorch.Name = "cmdTorch"
        Me.cmdTorch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTorch.Size = New System.Drawing.Size(100, 22)
        Me.cmdTorch.TabIndex = 90
        Me.cmdTorch.TabStop = False
        Me.cmdTorch.Text = "姿勢変更"
        Me.cmdTorch.UseVisualStyleBackColor = False
        Me._txtTorchVal_1.AcceptsReturn = True
        Me._txtTorchVal_1.BackColor = System.Drawing.SystemColors.Control
        Me._txtTorchVal_1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._txtTorchVal_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtTorchVal_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTorchVal.SetIndex(Me._txtTorchVal_1, CType(1, Short))
        Me._txtTorchVal_1.Location = New System.Drawing.Point(64, 32)
        Me._txtTorchVal_1.MaxLength = 0
        Me._txtTorchVal_1.Name = "_txtTorchVal_1"
        Me._txtTorchVal_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTorchVal_1.Size = New System.Drawing.Size(57, 13)
        Me._txtTorchVal_1.TabIndex = 6
        Me._txtTorchVal_1.TabStop = False
        Me._txtTorchVal_1.Text = "0"
        Me._txtTorchVal_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._txtTorchVal_0.AcceptsReturn = True
        Me._txtTorchVal_0.BackColor = System.Drawing.SystemColors.Control
        Me._txtTorchVal_0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._txtTorchVal_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtTorchVal_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTorchVal.SetIndex(Me._txtTorchVal_0, CType(0, Short))
        Me._txtTorchVal_0.Location = New System.Drawing.Point(64, 16)
        Me._txtTorchVal_0.MaxLength = 0
        Me._txtTorchVal_0.Name = "_txtTorchVal_0"
        Me._txtTorchVal_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTorchVal_0.Size = New System.Drawing.Size(57, 13)
        Me._txtTorchVal_0.TabIndex = 5
        Me._txtTorchVal_0.TabStop = False
        Me._txtTorchVal_0.Text = "0"
        Me._txtTorchVal_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._txtTorchVal_2.AcceptsReturn = True
        Me._txtTorchVal_2.BackColor = System.Drawing.SystemColors.Control
        Me._txtTorchVal_2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._txtTorchVal_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtTorchVal_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTorchVal.SetIndex(Me._txtTorchVal_2, CType(2, Short))
        Me._txtTorchVal_2.Location = New System.Drawing.Point(64, 48)
        Me._txtTorchVal_2.MaxLength = 0
        Me._txtTorchVal_2.Name = "_txtTorchVal_2"
        Me._txtTorchVal_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTorchVal_2.Size = New System.Drawing.Size(57, 13)
        Me._txtTorchVal_2.TabIndex = 7
        Me._txtTorchVal_2.TabStop = False
        Me._txtTorchVal_2.Text = "0"
        Me._txtTorchVal_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._lblTorch_4.AutoSize = True
		Me._lblTorch_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblTorch_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTorch_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTorch.SetIndex(Me._lblTorch_4, CType(4, Short))
		Me._lblTorch_4.Location = New System.Drawing.Point(8, 92)
		Me._lblTorch_4.Name = "_lblTorch_4"
		Me._lblTorch_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTorch_4.Size = New System.Drawing.Size(39, 13)
		Me._lblTorch_4.TabIndex = 183
		Me._lblTorch_4.Text = "ｳｨｰﾌﾞ"
		Me._lblTorch_4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._lblTorch_3.AutoSize = True
		Me._lblTorch_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblTorch_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTorch_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTorch.SetIndex(Me._lblTorch_3, CType(3, Short))
		Me._lblTorch_3.Location = New System.Drawing.Point(8, 73)
		Me._lblTorch_3.Name = "_lblTorch_3"
		Me._lblTorch_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTorch_3.Size = New System.Drawing.Size(39, 13)
		Me._lblTorch_3.TabIndex = 182
		Me._lblTorch_3.Text = "ｳｨｰﾌﾞ"
		Me._lblTorch_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._lblTorch_0.AutoSize = True
		Me._lblTorch_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblTorch_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTorch_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTorch.SetIndex(Me._lblTorch_0, CType(0, Short))
		Me._lblTorch_0.Location = New System.Drawing.Point(8, 16)
		Me._lblTorch_0.Name = "_lblTorch_0"
		Me._lblTorch_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTorch_0.Size = New System.Drawing.Size(42, 13)
		Me._lblTorch_0.TabIndex = 88
		Me._lblTorch_0.Text = "Travel"
		Me._lblTorch_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._fraInfo_6.BackColor = System.Drawing.SystemColors.Control
        Me._fraInfo_6.Controls.Add(Me.pos_reverse)
        Me._fraInfo_6.Controls.Add(Me.cmdAngle)
        Me._fraInfo_6.Controls.Add(Me._chkPosture_0)
        Me._fraInfo_6.Controls.Add(Me._txtPosture_2)
        Me._fraInfo_6.Controls.Add(Me._chkPosture_2)
        Me._fraInfo_6.Controls.Add(Me._chkPosture_1)
        Me._fraInfo_6.Controls.Add(Me.cmdPosture)
        Me._fraInfo_6.Controls.Add(Me._txtPosture_1)
        Me._fraInfo_6.Controls.Add(Me._txtPosture_0)
        Me._fraInfo_6.Controls.Add(Me.cmdDelJMark)
        Me._fraInfo_6.Controls.Add(Me._txtPostureVal_3)
        Me._fraInfo_6.Controls.Add(Me._txtPostureVal_2)
        Me._fraInfo_6.Controls.Add(Me._txtPostureVal_1)
        Me._fraInfo_6.Controls.Add(Me._txtPostureVal_0)
        Me._fraInfo_6.Controls.Add(Me._lblPosture_4)
        Me._fraInfo_6.Controls.Add(Me._lblPosture_5)
        Me._fraInfo_6.Controls.Add(Me._lblPosture_3)
        Me._fraInfo_6.Controls.Add(Me._lblPosture_2)
        Me._fraInfo_6.Controls.Add(Me._lblPosture_1)
        Me._fraInfo_6.Controls.Add(Me._lblPosture_0)
        Me._fraInfo_6.Controls.Add(Me._lblPosture_6)
        Me._fraInfo_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraInfo.SetIndex(Me._fraInfo_6, CType(6, Short))
        Me._fraInfo_6.Location = New System.Drawing.Point(0, 0)
        Me._fraInfo_6.Name = "_fraInfo_6"
        Me._fraInfo_6.Padding = New System.Windows.Forms.Padding(0)
        Me._fraInfo_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraInfo_6.Size = New System.Drawing.Size(161, 217)
        Me._fraInfo_6.TabIndex = 67
        Me._fraInfo_6.TabStop = False
        Me._fraInfo_6.Text = "継手角度"
        Me.pos_reverse.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pos_reverse.Cursor = System.Windows.Forms.Cursors.Default
        Me.pos_reverse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pos_reverse.Location = New System.Drawing.Point(137, 192)
        Me.pos_reverse.Name = "pos_reverse"
        Me.pos_reverse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pos_reverse.Size = New System.Drawing.Size(25, 22)
        Me.pos_reverse.TabIndex = 213
        Me.pos_reverse.TabStop = False
        Me.pos_reverse.Text = "!UV"
        Me.pos_reverse.UseVisualStyleBackColor = False
        Me.pos_reverse.Visible = False
        Me.cmdAngle.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAngle.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAngle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAngle.Location = New System.Drawing.Point(31, 144)
        Me.cmdAngle.Name = "cmdAngle"
        Me.cmdAngle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAngle.Size = New System.Drawing.Size(100, 22)
        Me.cmdAngle.TabIndex = 212
        Me.cmdAngle.TabStop = False
        Me.cmdAngle.Text = "Command1"
        Me.cmdAngle.UseVisualStyleBackColor = False
		Me._chkPosture_0.BackColor = System.Drawing.SystemColors.Control
		Me._chkPosture_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkPosture_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPosture.SetIndex(Me._chkPosture_0, CType(0, Short))
		Me._chkPosture_0.Location = New System.Drawing.Point(142, 106)
		Me._chkPosture_0.Name = "_chkPosture_0"
		Me._chkPosture_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkPosture_0.Size = New System.Drawing.Size(17, 17)
		Me._chkPosture_0.TabIndex = 211
		Me._chkPosture_0.TabStop = False
		Me._chkPosture_0.Text = "Check1"
		Me._chkPosture_0.UseVisualStyleBackColor = False
		Me._chkPosture_0.Visible = False
		Me._txtPosture_2.AcceptsReturn = True
		Me._txtPosture_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtPosture_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtPosture_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPosture.SetIndex(Me._txtPosture_2, CType(2, Short))
		Me._txtPosture_2.Location = New System.Drawing.Point(78, 168)
		Me._txtPosture_2.MaxLength = 0
		Me._txtPosture_2.Name = "_txtPosture_2"
		Me._txtPosture_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPosture_2.Size = New System.Drawing.Size(57, 20)
		Me._txtPosture_2.TabIndex = 209
		Me._txtPosture_2.TabStop = False
		Me._txtPosture_2.Text = "0"
		Me._txtPosture_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._chkPosture_2.BackColor = System.Drawing.SystemColors.Control
		Me._chkPosture_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkPosture_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPosture.SetIndex(Me._chkPosture_2, CType(2, Short))
		Me._chkPosture_2.Location = New System.Drawing.Point(142, 170)
		Me._chkPosture_2.Name = "_chkPosture_2"
		Me._chkPosture_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkPosture_2.Size = New System.Drawing.Size(17, 17)
		Me._chkPosture_2.TabIndex = 208
		Me._chkPosture_2.TabStop = False
		Me._chkPosture_2.Text = "Check1"
		Me._chkPosture_2.UseVisualStyleBackColor = False
		Me._chkPosture_1.BackColor = System.Drawing.SystemColors.Control
		Me._chkPosture_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkPosture_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPosture.SetIndex(Me._chkPosture_1, CType(1, Short))
		Me._chkPosture_1.Location = New System.Drawing.Point(142, 126)
		Me._chkPosture_1.Name = "_chkPosture_1"
		Me._chkPosture_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkPosture_1.Size = New System.Drawing.Size(17, 17)
		Me._chkPosture_1.TabIndex = 207
		Me._chkPosture_1.TabStop = False
		Me._chkPosture_1.Text = "Check1"
		Me._chkPosture_1.UseVisualStyleBackColor = False
		Me.cmdPosture.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.cmdPosture.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPosture.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPosture.Location = New System.Drawing.Point(31, 192)
		Me.cmdPosture.Name = "cmdPosture"
		Me.cmdPosture.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPosture.Size = New System.Drawing.Size(100, 22)
		Me.cmdPosture.TabIndex = 204
		Me.cmdPosture.TabStop = False
		Me.cmdPosture.Text = "姿勢変更"
		Me.cmdPosture.UseVisualStyleBackColor = False
		Me._txtPosture_1.AcceptsReturn = True
		Me._txtPosture_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtPosture_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtPosture_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPosture.SetIndex(Me._txtPosture_1, CType(1, Short))
		Me._txtPosture_1.Location = New System.Drawing.Point(78, 124)
		Me._txtPosture_1.MaxLength = 0
		Me._txtPosture_1.Name = "_txtPosture_1"
		Me._txtPosture_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPosture_1.Size = New System.Drawing.Size(57, 20)
		Me._txtPosture_1.TabIndex = 203
		Me._txtPosture_1.TabStop = False
		Me._txtPosture_1.Text = "0"
		Me._txtPosture_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtPosture_0.AcceptsReturn = True
		Me._txtPosture_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtPosture_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtPosture_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPosture.SetIndex(Me._txtPosture_0, CType(0, Short))
		Me._txtPosture_0.Location = New System.Drawing.Point(78, 104)
		Me._txtPosture_0.MaxLength = 0
		Me._txtPosture_0.Name = "_txtPosture_0"
		Me._txtPosture_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPosture_0.Size = New System.Drawing.Size(57, 20)
		Me._txtPosture_0.TabIndex = 202
		Me._txtPosture_0.TabStop = False
		Me._txtPosture_0.Text = "0"
		Me._txtPosture_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.cmdDelJMark.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdDelJMark.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelJMark.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelJMark.Location = New System.Drawing.Point(31, 80)
        Me.cmdDelJMark.Name = "cmdDelJMark"
        Me.cmdDelJMark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelJMark.Size = New System.Drawing.Size(100, 22)
        Me.cmdDelJMark.TabIndex = 107
        Me.cmdDelJMark.TabStop = False
        Me.cmdDelJMark.Text = "DelJointMark"
        Me.cmdDelJMark.UseVisualStyleBackColor = False
        Me._txtPostureVal_3.AcceptsReturn = True
        Me._txtPostureVal_3.BackColor = System.Drawing.SystemColors.Control
        Me._txtPostureVal_3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._txtPostureVal_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtPostureVal_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPostureVal.SetIndex(Me._txtPostureVal_3, CType(3, Short))
        Me._txtPostureVal_3.Location = New System.Drawing.Point(64, 64)
        Me._txtPostureVal_3.MaxLength = 0
        Me._txtPostureVal_3.Name = "_txtPostureVal_3"
        Me._txtPostureVal_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPostureVal_3.Size = New System.Drawing.Size(57, 13)
        Me._txtPostureVal_3.TabIndex = 4
        Me._txtPostureVal_3.TabStop = False
        Me._txtPostureVal_3.Text = "0"
        Me._txtPostureVal_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._txtPostureVal_2.AcceptsReturn = True
        Me._txtPostureVal_2.BackColor = System.Drawing.SystemColors.Control
        Me._txtPostureVal_2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._txtPostureVal_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtPostureVal_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPostureVal.SetIndex(Me._txtPostureVal_2, CType(2, Short))
        Me._txtPostureVal_2.Location = New System.Drawing.Point(64, 48)
        Me._txtPostureVal_2.MaxLength = 0
        Me._txtPostureVal_2.Name = "_txtPostureVal_2"
        Me._txtPostureVal_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPostureVal_2.Size = New System.Drawing.Size(57, 13)
        Me._txtPostureVal_2.TabIndex = 3
        Me._txtPostureVal_2.TabStop = False
        Me._txtPostureVal_2.Text = "0"
        Me._txtPostureVal_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._txtPostureVal_1.AcceptsReturn = True
        Me._txtPostureVal_1.BackColor = System.Drawing.SystemColors.Control
        Me._txtPostureVal_1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._txtPostureVal_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtPostureVal_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPostureVal.SetIndex(Me._txtPostureVal_1, CType(1, Short))
        Me._txtPostureVal_1.Location = New System.Drawing.Point(64, 32)
        Me._txtPostureVal_1.MaxLength = 0
        Me._txtPostureVal_1.Name = "_txtPostureVal_1"
        Me._txtPostureVal_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPostureVal_1.Size = New System.Drawing.Size(57, 13)
        Me._txtPostureVal_1.TabIndex = 2
        Me._txtPostureVal_1.TabStop = False
        Me._txtPostureVal_1.Text = "0"
        Me._txtPostureVal_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._txtPostureVal_0.AcceptsReturn = True
        Me._txtPostureVal_0.BackColor = System.Drawing.SystemColors.Control
        Me._txtPostureVal_0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._txtPostureVal_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtPostureVal_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPostureVal.SetIndex(Me._txtPostureVal_0, CType(0, Short))
        Me._txtPostureVal_0.Location = New System.Drawing.Point(64, 16)
        Me._txtPostureVal_0.MaxLength = 0
        Me._txtPostureVal_0.Name = "_txtPostureVal_0"
        Me._txtPostureVal_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPostureVal_0.Size = New System.Drawing.Size(57, 13)
        Me._txtPostureVal_0.TabIndex = 1
        Me._txtPostureVal_0.TabStop = False
        Me._txtPostureVal_0.Text = "-9999.99"
        Me._txtPostureVal_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._lblPosture_4.AutoSize = True
		Me._lblPosture_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblPosture_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblPosture_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPosture.SetIndex(Me._lblPosture_4, CType(4, Short))
		Me._lblPosture_4.Location = New System.Drawing.Point(4, 104)
		Me._lblPosture_4.Name = "_lblPosture_4"
		Me._lblPosture_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblPosture_4.Size = New System.Drawing.Size(56, 13)
		Me._lblPosture_4.TabIndex = 206
		Me._lblPosture_4.Text = "BaseWall"
		Me._lblPosture_4.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblPosture_5.AutoSize = True
		Me._lblPosture_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblPosture_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblPosture_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPosture.SetIndex(Me._lblPosture_5, CType(5, Short))
		Me._lblPosture_5.Location = New System.Drawing.Point(4, 127)
		Me._lblPosture_5.Name = "_lblPosture_5"
		Me._lblPosture_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblPosture_5.Size = New System.Drawing.Size(67, 13)
		Me._lblPosture_5.TabIndex = 205
		Me._lblPosture_5.Text = "JointAngle"
		Me._lblPosture_5.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblPosture_3.AutoSize = True
		Me._lblPosture_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblPosture_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblPosture_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPosture.SetIndex(Me._lblPosture_3, CType(3, Short))
		Me._lblPosture_3.Location = New System.Drawing.Point(4, 64)
		Me._lblPosture_3.Name = "_lblPosture_3"
		Me._lblPosture_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblPosture_3.Size = New System.Drawing.Size(33, 13)
		Me._lblPosture_3.TabIndex = 71
		Me._lblPosture_3.Text = "開先"
		Me._lblPosture_3.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblPosture_2.AutoSize = True
		Me._lblPosture_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblPosture_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblPosture_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPosture.SetIndex(Me._lblPosture_2, CType(2, Short))
		Me._lblPosture_2.Location = New System.Drawing.Point(4, 48)
		Me._lblPosture_2.Name = "_lblPosture_2"
		Me._lblPosture_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblPosture_2.Size = New System.Drawing.Size(46, 13)
		Me._lblPosture_2.TabIndex = 70
		Me._lblPosture_2.Text = "溶接線"
		Me._lblPosture_2.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblPosture_1.AutoSize = True
		Me._lblPosture_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblPosture_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblPosture_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPosture.SetIndex(Me._lblPosture_1, CType(1, Short))
		Me._lblPosture_1.Location = New System.Drawing.Point(4, 32)
		Me._lblPosture_1.Name = "_lblPosture_1"
		Me._lblPosture_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblPosture_1.Size = New System.Drawing.Size(30, 13)
		Me._lblPosture_1.TabIndex = 69
		Me._lblPosture_1.Text = "傾き"
		Me._lblPosture_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblPosture_0.AutoSize = True
		Me._lblPosture_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblPosture_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblPosture_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPosture.SetIndex(Me._lblPosture_0, CType(0, Short))
		Me._lblPosture_0.Location = New System.Drawing.Point(4, 16)
		Me._lblPosture_0.Name = "_lblPosture_0"
		Me._lblPosture_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblPosture_0.Size = New System.Drawing.Size(56, 13)
		Me._lblPosture_0.TabIndex = 68
		Me._lblPosture_0.Text = "BaseWall"
		Me._lblPosture_0.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblPosture_6.AutoSize = True
		Me._lblPosture_6.BackColor = System.Drawing.SystemColors.Control
		Me._lblPosture_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblPosture_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPosture.SetIndex(Me._lblPosture_6, CType(6, Short))
		Me._lblPosture_6.Location = New System.Drawing.Point(3, 168)
		Me._lblPosture_6.Name = "_lblPosture_6"
		Me._lblPosture_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblPosture_6.Size = New System.Drawing.Size(39, 13)
		Me._lblPosture_6.TabIndex = 210
		Me._lblPosture_6.Text = "ｳｨｰﾌﾞ"
		Me._lblPosture_6.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._fraTab_1.BackColor = System.Drawing.SystemColors.Control
        Me._fraTab_1.Controls.Add(Me._fraInfo_4)
        Me._fraTab_1.Controls.Add(Me._fraInfo_3)
        Me._fraTab_1.Controls.Add(Me._fraInfo_1)
        Me._fraTab_1.Controls.Add(Me._fraInfo_2)
        Me._fraTab_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraTab.SetIndex(Me._fraTab_1, CType(1, Short))
        Me._fraTab_1.Location = New System.Drawing.Point(3, 8)
        Me._fraTab_1.Name = "_fraTab_1"
        Me._fraTab_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fraTab_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraTab_1.Size = New System.Drawing.Size(161, 409)
        Me._fraTab_1.TabIndex = 44
        Me._fraTab_1.TabStop = False
        Me._fraInfo_4.BackColor = System.Drawing.SystemColors.Control
        Me._fraInfo_4.Controls.Add(Me._txtCursor_11)
        Me._fraInfo_4.Controls.Add(Me._txtCursor_8)
        Me._fraInfo_4.Controls.Add(Me._txtCursor_7)
        Me._fraInfo_4.Controls.Add(Me._txtCursor_6)
        Me._fraInfo_4.Controls.Add(Me._txtCursor_9)
        Me._fraInfo_4.Controls.Add(Me._txtCursor_10)
        Me._fraInfo_4.Controls.Add(Me._lblCursor_11)
        Me._fraInfo_4.Controls.Add(Me._lblCursor_8)
        Me._fraInfo_4.Controls.Add(Me._lblCursor_7)
        Me._fraInfo_4.Controls.Add(Me._lblCursor_6)
        Me._fraInfo_4.Controls.Add(Me._lblCursor_9)
        Me._fraInfo_4.Controls.Add(Me._lblCursor_10)
        Me._fraInfo_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraInfo.SetIndex(Me._fraInfo_4, CType(4, Short))
        Me._fraInfo_4.Location = New System.Drawing.Point(0, 288)
        Me._fraInfo_4.Name = "_fraInfo_4"
        Me._fraInfo_4.Padding = New System.Windows.Forms.Padding(0)
        Me._fraInfo_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraInfo_4.Size = New System.Drawing.Size(161, 121)
        Me._fraInfo_4.TabIndex = 79
        Me._fraInfo_4.TabStop = False
        Me._fraInfo_4.Text = "ﾏｰｸとの距離"
		Me._txtCursor_11.AcceptsReturn = True
		Me._txtCursor_11.BackColor = System.Drawing.SystemColors.Control
		Me._txtCursor_11.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._txtCursor_11.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCursor_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCursor.SetIndex(Me._txtCursor_11, CType(11, Short))
		Me._txtCursor_11.Location = New System.Drawing.Point(64, 96)
		Me._txtCursor_11.MaxLength = 0
		Me._txtCursor_11.Name = "_txtCursor_11"
		Me._txtCursor_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCursor_11.Size = New System.Drawing.Size(65, 13)
		Me._txtCursor_11.TabIndex = 25
		Me._txtCursor_11.TabStop = False
		Me._txtCursor_11.Text = "0"
		Me._txtCursor_11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtCursor_8.AcceptsReturn = True
		Me._txtCursor_8.BackColor = System.Drawing.SystemColors.Control
		Me._txtCursor_8.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._txtCursor_8.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCursor_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCursor.SetIndex(Me._txtCursor_8, CType(8, Short))
		Me._txtCursor_8.Location = New System.Drawing.Point(64, 48)
		Me._txtCursor_8.MaxLength = 0
		Me._txtCursor_8.Name = "_txtCursor_8"
		Me._txtCursor_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCursor_8.Size = New System.Drawing.Size(65, 13)
		Me._txtCursor_8.TabIndex = 22
		Me._txtCursor_8.TabStop = False
		Me._txtCursor_8.Text = "0"
		Me._txtCursor_8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtCursor_7.AcceptsReturn = True
		Me._txtCursor_7.BackColor = System.Drawing.SystemColors.Control
		Me._txtCursor_7.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._txtCursor_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCursor_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCursor.SetIndex(Me._txtCursor_7, CType(7, Short))
		Me._txtCursor_7.Location = New System.Drawing.Point(64, 32)
		Me._txtCursor_7.MaxLength = 0
		Me._txtCursor_7.Name = "_txtCursor_7"
		Me._txtCursor_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCursor_7.Size = New System.Drawing.Size(65, 13)
		Me._txtCursor_7.TabIndex = 21
		Me._txtCursor_7.TabStop = False
		Me._txtCursor_7.Text = "0"
		Me._txtCursor_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtCursor_6.AcceptsReturn = True
		Me._txtCursor_6.BackColor = System.Drawing.SystemColors.Control
		Me._txtCursor_6.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._txtCursor_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCursor_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCursor.SetIndex(Me._txtCursor_6, CType(6, Short))
		Me._txtCursor_6.Location = New System.Drawing.Point(64, 16)
		Me._txtCursor_6.MaxLength = 0
		Me._txtCursor_6.Name = "_txtCursor_6"
		Me._txtCursor_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCursor_6.Size = New System.Drawing.Size(65, 13)
		Me._txtCursor_6.TabIndex = 20
		Me._txtCursor_6.TabStop = False
		Me._txtCursor_6.Text = "0"
		Me._txtCursor_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtCursor_9.AcceptsReturn = True
		Me._txtCursor_9.BackColor = System.Drawing.SystemColors.Control
		Me._txtCursor_9.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._txtCursor_9.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCursor_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCursor.SetIndex(Me._txtCursor_9, CType(9, Short))
		Me._txtCursor_9.Location = New System.Drawing.Point(64, 64)
		Me._txtCursor_9.MaxLength = 0
		Me._txtCursor_9.Name = "_txtCursor_9"
		Me._txtCursor_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCursor_9.Size = New System.Drawing.Size(65, 13)
		Me._txtCursor_9.TabIndex = 23
		Me._txtCursor_9.TabStop = False
		Me._txtCursor_9.Text = "0"
		Me._txtCursor_9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtCursor_10.AcceptsReturn = True
		Me._txtCursor_10.BackColor = System.Drawing.SystemColors.Control
		Me._txtCursor_10.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._txtCursor_10.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCursor_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCursor.SetIndex(Me._txtCursor_10, CType(10, Short))
		Me._txtCursor_10.Location = New System.Drawing.Point(64, 80)
		Me._txtCursor_10.MaxLength = 0
		Me._txtCursor_10.Name = "_txtCursor_10"
		Me._txtCursor_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCursor_10.Size = New System.Drawing.Size(65, 13)
		Me._txtCursor_10.TabIndex = 24
		Me._txtCursor_10.TabStop = False
		Me._txtCursor_10.Text = "0"
		Me._txtCursor_10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._lblCursor_11.AutoSize = True
		Me._lblCursor_11.BackColor = System.Drawing.SystemColors.Control
		Me._lblCursor_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCursor_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCursor.SetIndex(Me._lblCursor_11, CType(11, Short))
		Me._lblCursor_11.Location = New System.Drawing.Point(16, 48)
		Me._lblCursor_11.Name = "_lblCursor_11"
		Me._lblCursor_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCursor_11.Size = New System.Drawing.Size(38, 13)
		Me._lblCursor_11.TabIndex = 85
		Me._lblCursor_11.Text = "Angle"
		Me._lblCursor_11.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblCursor_8.AutoSize = True
		Me._lblCursor_8.BackColor = System.Drawing.SystemColors.Control
		Me._lblCursor_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCursor_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCursor.SetIndex(Me._lblCursor_8, CType(8, Short))
		Me._lblCursor_8.Location = New System.Drawing.Point(32, 96)
		Me._lblCursor_8.Name = "_lblCursor_8"
		Me._lblCursor_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCursor_8.Size = New System.Drawing.Size(14, 13)
		Me._lblCursor_8.TabIndex = 84
		Me._lblCursor_8.Text = "Z"
		Me._lblCursor_8.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblCursor_7.AutoSize = True
		Me._lblCursor_7.BackColor = System.Drawing.SystemColors.Control
		Me._lblCursor_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCursor_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCursor.SetIndex(Me._lblCursor_7, CType(7, Short))
		Me._lblCursor_7.Location = New System.Drawing.Point(32, 80)
		Me._lblCursor_7.Name = "_lblCursor_7"
		Me._lblCursor_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCursor_7.Size = New System.Drawing.Size(15, 13)
		Me._lblCursor_7.TabIndex = 83
		Me._lblCursor_7.Text = "Y"
		Me._lblCursor_7.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblCursor_6.AutoSize = True
		Me._lblCursor_6.BackColor = System.Drawing.SystemColors.Control
		Me._lblCursor_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCursor_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCursor.SetIndex(Me._lblCursor_6, CType(6, Short))
		Me._lblCursor_6.Location = New System.Drawing.Point(32, 64)
		Me._lblCursor_6.Name = "_lblCursor_6"
		Me._lblCursor_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCursor_6.Size = New System.Drawing.Size(15, 13)
		Me._lblCursor_6.TabIndex = 82
		Me._lblCursor_6.Text = "X"
		Me._lblCursor_6.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblCursor_9.AutoSize = True
		Me._lblCursor_9.BackColor = System.Drawing.SystemColors.Control
		Me._lblCursor_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCursor_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCursor.SetIndex(Me._lblCursor_9, CType(9, Short))
		Me._lblCursor_9.Location = New System.Drawing.Point(32, 16)
		Me._lblCursor_9.Name = "_lblCursor_9"
		Me._lblCursor_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCursor_9.Size = New System.Drawing.Size(14, 13)
		Me._lblCursor_9.TabIndex = 81
		Me._lblCursor_9.Text = "L"
		Me._lblCursor_9.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblCursor_10.AutoSize = True
		Me._lblCursor_10.BackColor = System.Drawing.SystemColors.Control
		Me._lblCursor_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCursor_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCursor.SetIndex(Me._lblCursor_10, CType(10, Short))
		Me._lblCursor_10.Location = New System.Drawing.Point(32, 32)
		Me._lblCursor_10.Name = "_lblCursor_10"
		Me._lblCursor_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCursor_10.Size = New System.Drawing.Size(26, 13)
		Me._lblCursor_10.TabIndex = 80
		Me._lblCursor_10.Text = "Lxy"
		Me._lblCursor_10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._fraInfo_3.BackColor = System.Drawing.SystemColors.Control
        Me._fraInfo_3.Controls.Add(Me._txtCursor_5)
        Me._fraInfo_3.Controls.Add(Me._txtCursor_3)
        Me._fraInfo_3.Controls.Add(Me._txtCursor_0)
        Me._fraInfo_3.Controls.Add(Me._txtCursor_1)
        Me._fraInfo_3.Controls.Add(Me._txtCursor_2)
        Me._fraInfo_3.Controls.Add(Me._txtCursor_4)
        Me._fraInfo_3.Controls.Add(Me._lblCursor_3)
        Me._fraInfo_3.Controls.Add(Me._lblCursor_0)
        Me._fraInfo_3.Controls.Add(Me._lblCursor_1)
        Me._fraInfo_3.Controls.Add(Me._lblCursor_2)
        Me._fraInfo_3.Controls.Add(Me._lblCursor_5)
        Me._fraInfo_3.Controls.Add(Me._lblCursor_4)
        Me._fraInfo_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraInfo.SetIndex(Me._fraInfo_3, CType(3, Short))
        Me._fraInfo_3.Location = New System.Drawing.Point(0, 160)
        Me._fraInfo_3.Name = "_fraInfo_3"
        Me._fraInfo_3.Padding = New System.Windows.Forms.Padding(0)
        Me._fraInfo_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraInfo_3.Size = New System.Drawing.Size(161, 121)
        Me._fraInfo_3.TabIndex = 72
        Me._fraInfo_3.TabStop = False
        Me._fraInfo_3.Text = "ﾜｲﾔ先端との距離"
		Me._txtCursor_5.AcceptsReturn = True
		Me._txtCursor_5.BackColor = System.Drawing.SystemColors.Control
		Me._txtCursor_5.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._txtCursor_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCursor_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCursor.SetIndex(Me._txtCursor_5, CType(5, Short))
		Me._txtCursor_5.Location = New System.Drawing.Point(64, 96)
		Me._txtCursor_5.MaxLength = 0
		Me._txtCursor_5.Name = "_txtCursor_5"
		Me._txtCursor_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCursor_5.Size = New System.Drawing.Size(65, 13)
		Me._txtCursor_5.TabIndex = 19
		Me._txtCursor_5.TabStop = False
		Me._txtCursor_5.Text = "0"
		Me._txtCursor_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtCursor_3.AcceptsReturn = True
		Me._txtCursor_3.BackColor = System.Drawing.SystemColors.Control
		Me._txtCursor_3.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._txtCursor_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCursor_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCursor.SetIndex(Me._txtCursor_3, CType(3, Short))
		Me._txtCursor_3.Location = New System.Drawing.Point(64, 64)
		Me._txtCursor_3.MaxLength = 0
		Me._txtCursor_3.Name = "_txtCursor_3"
		Me._txtCursor_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCursor_3.Size = New System.Drawing.Size(65, 13)
		Me._txtCursor_3.TabIndex = 17
		Me._txtCursor_3.TabStop = False
		Me._txtCursor_3.Text = "0"
		Me._txtCursor_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtCursor_0.AcceptsReturn = True
		Me._txtCursor_0.BackColor = System.Drawing.SystemColors.Control
		Me._txtCursor_0.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._txtCursor_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCursor_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCursor.SetIndex(Me._txtCursor_0, CType(0, Short))
		Me._txtCursor_0.Location = New System.Drawing.Point(64, 16)
		Me._txtCursor_0.MaxLength = 0
		Me._txtCursor_0.Name = "_txtCursor_0"
		Me._txtCursor_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCursor_0.Size = New System.Drawing.Size(65, 13)
		Me._txtCursor_0.TabIndex = 14
		Me._txtCursor_0.TabStop = False
		Me._txtCursor_0.Text = "0"
		Me._txtCursor_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtCursor_1.AcceptsReturn = True
		Me._txtCursor_1.BackColor = System.Drawing.SystemColors.Control
		Me._txtCursor_1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._txtCursor_1.Cursor = System.Windows.Forms.Cursors.IBeam
	End Sub
#End Region 
End Class
