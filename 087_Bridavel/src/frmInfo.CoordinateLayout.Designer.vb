Partial Class frmInfo
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
		Me._txtCrdntBtnR_4.Name = "_txtCrdntBtnR_4"
		Me._txtCrdntBtnR_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdntBtnR_4.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnR_4.TabIndex = 253
		Me._txtCrdntBtnR_4.TabStop = False
		Me._txtCrdntBtnR_4.UseVisualStyleBackColor = True
		Me._txtCrdnt_7.AcceptsReturn = True
		Me._txtCrdnt_7.BackColor = System.Drawing.SystemColors.Window
		Me._txtCrdnt_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCrdnt_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCrdnt.SetIndex(Me._txtCrdnt_7, CType(7, Short))
		Me._txtCrdnt_7.Location = New System.Drawing.Point(40, 182)
		Me._txtCrdnt_7.MaxLength = 0
		Me._txtCrdnt_7.Name = "_txtCrdnt_7"
		Me._txtCrdnt_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdnt_7.Size = New System.Drawing.Size(81, 20)
		Me._txtCrdnt_7.TabIndex = 232
		Me._txtCrdnt_7.TabStop = False
		Me._txtCrdnt_7.Text = "0"
		Me._txtCrdnt_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtCrdntBtnL_4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnL_4.ImageIndex = 0
		Me._txtCrdntBtnL_4.ImageList = Me.ImageList
		Me._txtCrdntBtnL_4.Location = New System.Drawing.Point(121, 117)
		Me._txtCrdntBtnL_4.Name = "_txtCrdntBtnL_4"
		Me._txtCrdntBtnL_4.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnL_4.TabIndex = 252
		Me._txtCrdntBtnL_4.TabStop = False
		Me._txtCrdntBtnL_4.UseVisualStyleBackColor = True
		Me._txtCrdntBtnR_3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnR_3.ImageIndex = 1
		Me._txtCrdntBtnR_3.ImageList = Me.ImageList
		Me._txtCrdntBtnR_3.Location = New System.Drawing.Point(140, 97)
		Me._txtCrdntBtnR_3.Name = "_txtCrdntBtnR_3"
		Me._txtCrdntBtnR_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdntBtnR_3.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnR_3.TabIndex = 250
		Me._txtCrdntBtnR_3.TabStop = False
		Me._txtCrdntBtnR_3.UseVisualStyleBackColor = True
		Me._txtCrdntBtnL_3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnL_3.ImageIndex = 0
		Me._txtCrdntBtnL_3.ImageList = Me.ImageList
		Me._txtCrdntBtnL_3.Location = New System.Drawing.Point(121, 97)
		Me._txtCrdntBtnL_3.Name = "_txtCrdntBtnL_3"
		Me._txtCrdntBtnL_3.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnL_3.TabIndex = 249
		Me._txtCrdntBtnL_3.TabStop = False
		Me._txtCrdntBtnL_3.UseVisualStyleBackColor = True
		Me._txtCrdntBtnR_2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnR_2.ImageIndex = 1
		Me._txtCrdntBtnR_2.ImageList = Me.ImageList
		Me._txtCrdntBtnR_2.Location = New System.Drawing.Point(140, 77)
		Me._txtCrdntBtnR_2.Name = "_txtCrdntBtnR_2"
		Me._txtCrdntBtnR_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdntBtnR_2.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnR_2.TabIndex = 247
		Me._txtCrdntBtnR_2.TabStop = False
		Me._txtCrdntBtnR_2.UseVisualStyleBackColor = True
		Me._txtCrdntBtnL_2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnL_2.ImageIndex = 0
		Me._txtCrdntBtnL_2.ImageList = Me.ImageList
		Me._txtCrdntBtnL_2.Location = New System.Drawing.Point(121, 77)
		Me._txtCrdntBtnL_2.Name = "_txtCrdntBtnL_2"
		Me._txtCrdntBtnL_2.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnL_2.TabIndex = 246
		Me._txtCrdntBtnL_2.TabStop = False
		Me._txtCrdntBtnL_2.UseVisualStyleBackColor = True
		Me._txtCrdntBtnR_1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnR_1.ImageIndex = 1
		Me._txtCrdntBtnR_1.ImageList = Me.ImageList
		Me._txtCrdntBtnR_1.Location = New System.Drawing.Point(140, 57)
		Me._txtCrdntBtnR_1.Name = "_txtCrdntBtnR_1"
		Me._txtCrdntBtnR_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdntBtnR_1.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnR_1.TabIndex = 244
		Me._txtCrdntBtnR_1.TabStop = False
		Me._txtCrdntBtnR_1.UseVisualStyleBackColor = True
		Me._txtCrdntBtnL_1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnL_1.ImageIndex = 0
		Me._txtCrdntBtnL_1.ImageList = Me.ImageList
		Me._txtCrdntBtnL_1.Location = New System.Drawing.Point(121, 57)
		Me._txtCrdntBtnL_1.Name = "_txtCrdntBtnL_1"
		Me._txtCrdntBtnL_1.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnL_1.TabIndex = 243
		Me._txtCrdntBtnL_1.TabStop = False
		Me._txtCrdntBtnL_1.UseVisualStyleBackColor = True
		Me._txtCrdntBtnR_0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnR_0.ImageIndex = 1
		Me._txtCrdntBtnR_0.ImageList = Me.ImageList
		Me._txtCrdntBtnR_0.Location = New System.Drawing.Point(140, 37)
		Me._txtCrdntBtnR_0.Name = "_txtCrdntBtnR_0"
		Me._txtCrdntBtnR_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdntBtnR_0.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnR_0.TabIndex = 241
		Me._txtCrdntBtnR_0.TabStop = False
		Me._txtCrdntBtnR_0.UseVisualStyleBackColor = True
		Me._txtCrdntBtnL_0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnL_0.ImageIndex = 0
		Me._txtCrdntBtnL_0.ImageList = Me.ImageList
		Me._txtCrdntBtnL_0.Location = New System.Drawing.Point(121, 37)
		Me._txtCrdntBtnL_0.Name = "_txtCrdntBtnL_0"
		Me._txtCrdntBtnL_0.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnL_0.TabIndex = 240
		Me._txtCrdntBtnL_0.TabStop = False
		Me._txtCrdntBtnL_0.UseVisualStyleBackColor = True
		Me._txtCrdnt_6.AcceptsReturn = True
		Me._txtCrdnt_6.BackColor = System.Drawing.SystemColors.Window
		Me._txtCrdnt_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCrdnt_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCrdnt.SetIndex(Me._txtCrdnt_6, CType(6, Short))
		Me._txtCrdnt_6.Location = New System.Drawing.Point(40, 162)
		Me._txtCrdnt_6.MaxLength = 0
		Me._txtCrdnt_6.Name = "_txtCrdnt_6"
		Me._txtCrdnt_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdnt_6.Size = New System.Drawing.Size(81, 20)
		Me._txtCrdnt_6.TabIndex = 233
		Me._txtCrdnt_6.TabStop = False
		Me._txtCrdnt_6.Text = "0"
		Me._txtCrdnt_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtCrdnt_8.AcceptsReturn = True
		Me._txtCrdnt_8.BackColor = System.Drawing.SystemColors.Window
		Me._txtCrdnt_8.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCrdnt_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCrdnt.SetIndex(Me._txtCrdnt_8, CType(8, Short))
		Me._txtCrdnt_8.Location = New System.Drawing.Point(40, 202)
		Me._txtCrdnt_8.MaxLength = 0
		Me._txtCrdnt_8.Name = "_txtCrdnt_8"
		Me._txtCrdnt_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdnt_8.Size = New System.Drawing.Size(81, 20)
		Me._txtCrdnt_8.TabIndex = 231
		Me._txtCrdnt_8.TabStop = False
		Me._txtCrdnt_8.Text = "0"
		Me._txtCrdnt_8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._optRCrdnt_1.AutoSize = True
		Me._optRCrdnt_1.BackColor = System.Drawing.SystemColors.Control
		Me._optRCrdnt_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optRCrdnt_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optRCrdnt.SetIndex(Me._optRCrdnt_1, CType(1, Short))
		Me._optRCrdnt_1.Location = New System.Drawing.Point(96, 16)
		Me._optRCrdnt_1.Name = "_optRCrdnt_1"
		Me._optRCrdnt_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optRCrdnt_1.Size = New System.Drawing.Size(48, 17)
		Me._optRCrdnt_1.TabIndex = 230
		Me._optRCrdnt_1.Text = "RB2"
		Me._optRCrdnt_1.UseVisualStyleBackColor = False
		Me._optRCrdnt_0.AutoSize = True
		Me._optRCrdnt_0.BackColor = System.Drawing.SystemColors.Control
		Me._optRCrdnt_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optRCrdnt_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optRCrdnt.SetIndex(Me._optRCrdnt_0, CType(0, Short))
		Me._optRCrdnt_0.Location = New System.Drawing.Point(40, 16)
		Me._optRCrdnt_0.Name = "_optRCrdnt_0"
		Me._optRCrdnt_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optRCrdnt_0.Size = New System.Drawing.Size(48, 17)
		Me._optRCrdnt_0.TabIndex = 229
		Me._optRCrdnt_0.Text = "RB1"
		Me._optRCrdnt_0.UseVisualStyleBackColor = False
		Me._txtCrdnt_4.AcceptsReturn = True
		Me._txtCrdnt_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtCrdnt_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCrdnt_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCrdnt.SetIndex(Me._txtCrdnt_4, CType(4, Short))
		Me._txtCrdnt_4.Location = New System.Drawing.Point(40, 117)
		Me._txtCrdnt_4.MaxLength = 0
		Me._txtCrdnt_4.Name = "_txtCrdnt_4"
		Me._txtCrdnt_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdnt_4.Size = New System.Drawing.Size(81, 20)
		Me._txtCrdnt_4.TabIndex = 39
		Me._txtCrdnt_4.TabStop = False
		Me._txtCrdnt_4.Text = "0"
		Me._txtCrdnt_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtCrdnt_0.AcceptsReturn = True
		Me._txtCrdnt_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtCrdnt_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCrdnt_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCrdnt.SetIndex(Me._txtCrdnt_0, CType(0, Short))
		Me._txtCrdnt_0.Location = New System.Drawing.Point(40, 37)
		Me._txtCrdnt_0.MaxLength = 0
		Me._txtCrdnt_0.Name = "_txtCrdnt_0"
		Me._txtCrdnt_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdnt_0.Size = New System.Drawing.Size(81, 20)
		Me._txtCrdnt_0.TabIndex = 35
		Me._txtCrdnt_0.TabStop = False
		Me._txtCrdnt_0.Text = "0"
		Me._txtCrdnt_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtCrdnt_1.AcceptsReturn = True
		Me._txtCrdnt_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtCrdnt_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCrdnt_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCrdnt.SetIndex(Me._txtCrdnt_1, CType(1, Short))
		Me._txtCrdnt_1.Location = New System.Drawing.Point(40, 57)
		Me._txtCrdnt_1.MaxLength = 0
		Me._txtCrdnt_1.Name = "_txtCrdnt_1"
		Me._txtCrdnt_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdnt_1.Size = New System.Drawing.Size(81, 20)
		Me._txtCrdnt_1.TabIndex = 36
		Me._txtCrdnt_1.TabStop = False
		Me._txtCrdnt_1.Text = "0"
		Me._txtCrdnt_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtCrdnt_2.AcceptsReturn = True
		Me._txtCrdnt_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtCrdnt_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCrdnt_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCrdnt.SetIndex(Me._txtCrdnt_2, CType(2, Short))
		Me._txtCrdnt_2.Location = New System.Drawing.Point(40, 77)
		Me._txtCrdnt_2.MaxLength = 0
		Me._txtCrdnt_2.Name = "_txtCrdnt_2"
		Me._txtCrdnt_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdnt_2.Size = New System.Drawing.Size(81, 20)
		Me._txtCrdnt_2.TabIndex = 37
		Me._txtCrdnt_2.TabStop = False
		Me._txtCrdnt_2.Text = "0"
		Me._txtCrdnt_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtCrdnt_3.AcceptsReturn = True
		Me._txtCrdnt_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtCrdnt_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCrdnt_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCrdnt.SetIndex(Me._txtCrdnt_3, CType(3, Short))
		Me._txtCrdnt_3.Location = New System.Drawing.Point(40, 97)
		Me._txtCrdnt_3.MaxLength = 0
		Me._txtCrdnt_3.Name = "_txtCrdnt_3"
		Me._txtCrdnt_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdnt_3.Size = New System.Drawing.Size(81, 20)
		Me._txtCrdnt_3.TabIndex = 38
		Me._txtCrdnt_3.TabStop = False
		Me._txtCrdnt_3.Text = "0"
		Me._txtCrdnt_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtCrdnt_5.AcceptsReturn = True
		Me._txtCrdnt_5.BackColor = System.Drawing.SystemColors.Window
		Me._txtCrdnt_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCrdnt_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCrdnt.SetIndex(Me._txtCrdnt_5, CType(5, Short))
		Me._txtCrdnt_5.Location = New System.Drawing.Point(40, 137)
		Me._txtCrdnt_5.MaxLength = 0
		Me._txtCrdnt_5.Name = "_txtCrdnt_5"
		Me._txtCrdnt_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdnt_5.Size = New System.Drawing.Size(81, 20)
		Me._txtCrdnt_5.TabIndex = 40
		Me._txtCrdnt_5.TabStop = False
		Me._txtCrdnt_5.Text = "0"
		Me._txtCrdnt_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._lblCrdnt_6.AutoSize = True
		Me._lblCrdnt_6.BackColor = System.Drawing.SystemColors.Control
		Me._lblCrdnt_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCrdnt_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCrdnt.SetIndex(Me._lblCrdnt_6, CType(6, Short))
		Me._lblCrdnt_6.Location = New System.Drawing.Point(16, 166)
		Me._lblCrdnt_6.Name = "_lblCrdnt_6"
		Me._lblCrdnt_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCrdnt_6.Size = New System.Drawing.Size(15, 13)
		Me._lblCrdnt_6.TabIndex = 239
		Me._lblCrdnt_6.Text = "R"
		Me._lblCrdnt_6.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblCrdnt_7.AutoSize = True
		Me._lblCrdnt_7.BackColor = System.Drawing.SystemColors.Control
		Me._lblCrdnt_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCrdnt_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCrdnt.SetIndex(Me._lblCrdnt_7, CType(7, Short))
		Me._lblCrdnt_7.Location = New System.Drawing.Point(16, 185)
		Me._lblCrdnt_7.Name = "_lblCrdnt_7"
		Me._lblCrdnt_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCrdnt_7.Size = New System.Drawing.Size(15, 13)
		Me._lblCrdnt_7.TabIndex = 238
		Me._lblCrdnt_7.Text = "S"
		Me._lblCrdnt_7.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblCrdnt_8.AutoSize = True
		Me._lblCrdnt_8.BackColor = System.Drawing.SystemColors.Control
		Me._lblCrdnt_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCrdnt_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCrdnt.SetIndex(Me._lblCrdnt_8, CType(8, Short))
		Me._lblCrdnt_8.Location = New System.Drawing.Point(16, 204)
		Me._lblCrdnt_8.Name = "_lblCrdnt_8"
		Me._lblCrdnt_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCrdnt_8.Size = New System.Drawing.Size(15, 13)
		Me._lblCrdnt_8.TabIndex = 237
		Me._lblCrdnt_8.Text = "T"
		Me._lblCrdnt_8.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblCrdnt_0.AutoSize = True
		Me._lblCrdnt_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblCrdnt_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCrdnt_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCrdnt.SetIndex(Me._lblCrdnt_0, CType(0, Short))
		Me._lblCrdnt_0.Location = New System.Drawing.Point(16, 40)
		Me._lblCrdnt_0.Name = "_lblCrdnt_0"
		Me._lblCrdnt_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCrdnt_0.Size = New System.Drawing.Size(15, 13)
		Me._lblCrdnt_0.TabIndex = 106
		Me._lblCrdnt_0.Text = "X"
		Me._lblCrdnt_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblCrdnt_1.AutoSize = True
		Me._lblCrdnt_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblCrdnt_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCrdnt_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCrdnt.SetIndex(Me._lblCrdnt_1, CType(1, Short))
		Me._lblCrdnt_1.Location = New System.Drawing.Point(16, 60)
		Me._lblCrdnt_1.Name = "_lblCrdnt_1"
		Me._lblCrdnt_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCrdnt_1.Size = New System.Drawing.Size(15, 13)
		Me._lblCrdnt_1.TabIndex = 105
		Me._lblCrdnt_1.Text = "Y"
		Me._lblCrdnt_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblCrdnt_2.AutoSize = True
		Me._lblCrdnt_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblCrdnt_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCrdnt_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCrdnt.SetIndex(Me._lblCrdnt_2, CType(2, Short))
		Me._lblCrdnt_2.Location = New System.Drawing.Point(16, 80)
		Me._lblCrdnt_2.Name = "_lblCrdnt_2"
		Me._lblCrdnt_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCrdnt_2.Size = New System.Drawing.Size(14, 13)
		Me._lblCrdnt_2.TabIndex = 104
		Me._lblCrdnt_2.Text = "Z"
		Me._lblCrdnt_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblCrdnt_3.AutoSize = True
		Me._lblCrdnt_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblCrdnt_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCrdnt_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCrdnt.SetIndex(Me._lblCrdnt_3, CType(3, Short))
		Me._lblCrdnt_3.Location = New System.Drawing.Point(16, 100)
		Me._lblCrdnt_3.Name = "_lblCrdnt_3"
		Me._lblCrdnt_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCrdnt_3.Size = New System.Drawing.Size(15, 13)
		Me._lblCrdnt_3.TabIndex = 103
		Me._lblCrdnt_3.Text = "A"
		Me._lblCrdnt_3.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblCrdnt_4.AutoSize = True
		Me._lblCrdnt_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblCrdnt_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCrdnt_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCrdnt.SetIndex(Me._lblCrdnt_4, CType(4, Short))
		Me._lblCrdnt_4.Location = New System.Drawing.Point(16, 120)
		Me._lblCrdnt_4.Name = "_lblCrdnt_4"
		Me._lblCrdnt_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCrdnt_4.Size = New System.Drawing.Size(15, 13)
		Me._lblCrdnt_4.TabIndex = 102
		Me._lblCrdnt_4.Text = "B"
		Me._lblCrdnt_4.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblCrdnt_5.AutoSize = True
		Me._lblCrdnt_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblCrdnt_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCrdnt_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCrdnt.SetIndex(Me._lblCrdnt_5, CType(5, Short))
		Me._lblCrdnt_5.Location = New System.Drawing.Point(16, 140)
		Me._lblCrdnt_5.Name = "_lblCrdnt_5"
		Me._lblCrdnt_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCrdnt_5.Size = New System.Drawing.Size(16, 13)
		Me._lblCrdnt_5.TabIndex = 101
		Me._lblCrdnt_5.Text = "C"
		Me._lblCrdnt_5.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.dummy30.AutoSize = True
		Me.dummy30.Location = New System.Drawing.Point(41, 37)
		Me.dummy30.Name = "dummy30"
		Me.dummy30.Size = New System.Drawing.Size(15, 14)
		Me.dummy30.TabIndex = 266
		Me.dummy30.UseVisualStyleBackColor = True
		Me._fraTab_0.BackColor = System.Drawing.SystemColors.Control
		Me._fraTab_0.Controls.Add(Me._fraInfo_11)
		Me._fraTab_0.Controls.Add(Me.fraSpeed4)
		Me._fraTab_0.Controls.Add(Me._fraInfo_9)
		Me._fraTab_0.Controls.Add(Me._fraInfo_7)
		Me._fraTab_0.Controls.Add(Me._fraInfo_6)
		Me._fraTab_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraTab.SetIndex(Me._fraTab_0, CType(0, Short))
		Me._fraTab_0.Location = New System.Drawing.Point(3, 8)
		Me._fraTab_0.Name = "_fraTab_0"
		Me._fraTab_0.Padding = New System.Windows.Forms.Padding(0)
		Me._fraTab_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraTab_0.Size = New System.Drawing.Size(161, 749)
		Me._fraTab_0.TabIndex = 45
		Me._fraTab_0.TabStop = False
		Me._fraInfo_11.BackColor = System.Drawing.SystemColors.Control
		Me._fraInfo_11.Controls.Add(Me._optRobot_1)
		Me._fraInfo_11.Controls.Add(Me._optRobot_0)
		Me._fraInfo_11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraInfo.SetIndex(Me._fraInfo_11, CType(11, Short))
		Me._fraInfo_11.Location = New System.Drawing.Point(0, 224)
		Me._fraInfo_11.Name = "_fraInfo_11"
		Me._fraInfo_11.Padding = New System.Windows.Forms.Padding(0)
		Me._fraInfo_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraInfo_11.Size = New System.Drawing.Size(161, 41)
		Me._fraInfo_11.TabIndex = 226
		Me._fraInfo_11.TabStop = False
		Me._fraInfo_11.Text = "ﾛﾎﾞｯﾄ"
		Me._optRobot_1.AutoSize = True
		Me._optRobot_1.BackColor = System.Drawing.SystemColors.Control
		Me._optRobot_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optRobot_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optRobot.SetIndex(Me._optRobot_1, CType(1, Short))
		Me._optRobot_1.Location = New System.Drawing.Point(96, 16)
		Me._optRobot_1.Name = "_optRobot_1"
		Me._optRobot_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optRobot_1.Size = New System.Drawing.Size(48, 17)
		Me._optRobot_1.TabIndex = 228
		Me._optRobot_1.Text = "RB2"
		Me._optRobot_1.UseVisualStyleBackColor = False
		Me._optRobot_0.AutoSize = True
		Me._optRobot_0.BackColor = System.Drawing.SystemColors.Control
		Me._optRobot_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optRobot_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optRobot.SetIndex(Me._optRobot_0, CType(0, Short))
		Me._optRobot_0.Location = New System.Drawing.Point(40, 16)
		Me._optRobot_0.Name = "_optRobot_0"
		Me._optRobot_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optRobot_0.Size = New System.Drawing.Size(48, 17)
		Me._optRobot_0.TabIndex = 227
		Me._optRobot_0.Text = "RB1"
		Me._optRobot_0.UseVisualStyleBackColor = False
		Me.fraSpeed4.BackColor = System.Drawing.SystemColors.Control
		Me.fraSpeed4.Controls.Add(Me._optSpeed4_0)
		Me.fraSpeed4.Controls.Add(Me._optSpeed4_1)
		Me.fraSpeed4.Controls.Add(Me._optSpeed4_2)
		Me.fraSpeed4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraSpeed4.Location = New System.Drawing.Point(0, 708)
		Me.fraSpeed4.Name = "fraSpeed4"
		Me.fraSpeed4.Padding = New System.Windows.Forms.Padding(0)
		Me.fraSpeed4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraSpeed4.Size = New System.Drawing.Size(161, 41)
		Me.fraSpeed4.TabIndex = 176
		Me.fraSpeed4.TabStop = False
		Me.fraSpeed4.Text = "操作量"
		Me._optSpeed4_0.AutoSize = True
		Me._optSpeed4_0.BackColor = System.Drawing.SystemColors.Control
		Me._optSpeed4_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optSpeed4_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSpeed4.SetIndex(Me._optSpeed4_0, CType(0, Short))
		Me._optSpeed4_0.Location = New System.Drawing.Point(16, 16)
		Me._optSpeed4_0.Name = "_optSpeed4_0"
		Me._optSpeed4_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optSpeed4_0.Size = New System.Drawing.Size(32, 17)
		Me._optSpeed4_0.TabIndex = 179
		Me._optSpeed4_0.Text = "1"
		Me._optSpeed4_0.UseVisualStyleBackColor = False
		Me._optSpeed4_1.AutoSize = True
		Me._optSpeed4_1.BackColor = System.Drawing.SystemColors.Control
		Me._optSpeed4_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optSpeed4_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSpeed4.SetIndex(Me._optSpeed4_1, CType(1, Short))
		Me._optSpeed4_1.Location = New System.Drawing.Point(64, 16)
		Me._optSpeed4_1.Name = "_optSpeed4_1"
		Me._optSpeed4_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optSpeed4_1.Size = New System.Drawing.Size(32, 17)
		Me._optSpeed4_1.TabIndex = 178
		Me._optSpeed4_1.Text = "5"
		Me._optSpeed4_1.UseVisualStyleBackColor = False
		Me._optSpeed4_2.AutoSize = True
		Me._optSpeed4_2.BackColor = System.Drawing.SystemColors.Control
		Me._optSpeed4_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._optSpeed4_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSpeed4.SetIndex(Me._optSpeed4_2, CType(2, Short))
		Me._optSpeed4_2.Location = New System.Drawing.Point(112, 16)
		Me._optSpeed4_2.Name = "_optSpeed4_2"
		Me._optSpeed4_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optSpeed4_2.Size = New System.Drawing.Size(39, 17)
		Me._optSpeed4_2.TabIndex = 177
		Me._optSpeed4_2.Text = "10"
		Me._optSpeed4_2.UseVisualStyleBackColor = False
		Me._fraInfo_9.BackColor = System.Drawing.SystemColors.Control
		Me._fraInfo_9.Controls.Add(Me._txtCrdntBtnR_20)
		Me._fraInfo_9.Controls.Add(Me._txtCrdntBtnL_20)
		Me._fraInfo_9.Controls.Add(Me._txtCrdntBtnR_19)
		Me._fraInfo_9.Controls.Add(Me._txtCrdntBtnL_19)
		Me._fraInfo_9.Controls.Add(Me._txtCrdntBtnR_18)
		Me._fraInfo_9.Controls.Add(Me._txtCrdntBtnL_18)
		Me._fraInfo_9.Controls.Add(Me._txtCrdntBtnR_17)
		Me._fraInfo_9.Controls.Add(Me._txtCrdntBtnL_17)
		Me._fraInfo_9.Controls.Add(Me._txtCrdntBtnR_16)
		Me._fraInfo_9.Controls.Add(Me._txtCrdnt_15)
		Me._fraInfo_9.Controls.Add(Me._txtCrdntBtnL_16)
		Me._fraInfo_9.Controls.Add(Me._txtCrdnt_14)
		Me._fraInfo_9.Controls.Add(Me._txtCrdntBtnR_15)
		Me._fraInfo_9.Controls.Add(Me._txtCrdnt_13)
		Me._fraInfo_9.Controls.Add(Me._txtCrdntBtnL_15)
		Me._fraInfo_9.Controls.Add(Me._txtCrdnt_12)
		Me._fraInfo_9.Controls.Add(Me._txtCrdnt_11)
		Me._fraInfo_9.Controls.Add(Me._txtCrdntBtnR_14)
		Me._fraInfo_9.Controls.Add(Me._txtCrdnt_10)
		Me._fraInfo_9.Controls.Add(Me._txtCrdntBtnL_14)
		Me._fraInfo_9.Controls.Add(Me._txtCrdnt_9)
		Me._fraInfo_9.Controls.Add(Me._txtCrdntBtnR_13)
		Me._fraInfo_9.Controls.Add(Me._txtCrdnt_16)
		Me._fraInfo_9.Controls.Add(Me._txtCrdntBtnL_13)
		Me._fraInfo_9.Controls.Add(Me._txtCrdnt_20)
		Me._fraInfo_9.Controls.Add(Me._txtCrdntBtnR_12)
		Me._fraInfo_9.Controls.Add(Me._txtCrdnt_17)
		Me._fraInfo_9.Controls.Add(Me._txtCrdntBtnL_12)
		Me._fraInfo_9.Controls.Add(Me._txtCrdnt_18)
		Me._fraInfo_9.Controls.Add(Me._txtCrdntBtnR_11)
		Me._fraInfo_9.Controls.Add(Me._txtCrdnt_19)
		Me._fraInfo_9.Controls.Add(Me._txtCrdntBtnL_11)
		Me._fraInfo_9.Controls.Add(Me._txtCrdntBtnR_10)
		Me._fraInfo_9.Controls.Add(Me._txtCrdntBtnL_10)
		Me._fraInfo_9.Controls.Add(Me._txtCrdntBtnR_9)
		Me._fraInfo_9.Controls.Add(Me._txtCrdntBtnL_9)
		Me._fraInfo_9.Controls.Add(Me._lblCrdnt_20)
		Me._fraInfo_9.Controls.Add(Me._lblCrdnt_19)
		Me._fraInfo_9.Controls.Add(Me._lblCrdnt_18)
		Me._fraInfo_9.Controls.Add(Me._lblCrdnt_17)
		Me._fraInfo_9.Controls.Add(Me._lblCrdnt_16)
		Me._fraInfo_9.Controls.Add(Me._lblCrdnt_15)
		Me._fraInfo_9.Controls.Add(Me._lblCrdnt_14)
		Me._fraInfo_9.Controls.Add(Me._lblCrdnt_13)
		Me._fraInfo_9.Controls.Add(Me._lblCrdnt_12)
		Me._fraInfo_9.Controls.Add(Me._lblCrdnt_11)
		Me._fraInfo_9.Controls.Add(Me._lblCrdnt_10)
		Me._fraInfo_9.Controls.Add(Me._lblCrdnt_9)
		Me._fraInfo_9.Controls.Add(Me.dummy00)
		Me._fraInfo_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraInfo.SetIndex(Me._fraInfo_9, CType(9, Short))
		Me._fraInfo_9.Location = New System.Drawing.Point(0, 432)
		Me._fraInfo_9.Name = "_fraInfo_9"
		Me._fraInfo_9.Padding = New System.Windows.Forms.Padding(0)
		Me._fraInfo_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraInfo_9.Size = New System.Drawing.Size(161, 270)
		Me._fraInfo_9.TabIndex = 163
		Me._fraInfo_9.TabStop = False
		Me._fraInfo_9.Text = "ﾄｰﾁ角度"
		Me._txtCrdntBtnR_20.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnR_20.ImageIndex = 1
		Me._txtCrdntBtnR_20.ImageList = Me.ImageList
		Me._txtCrdntBtnR_20.Location = New System.Drawing.Point(140, 243)
		Me._txtCrdntBtnR_20.Name = "_txtCrdntBtnR_20"
		Me._txtCrdntBtnR_20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdntBtnR_20.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnR_20.TabIndex = 301
		Me._txtCrdntBtnR_20.TabStop = False
		Me._txtCrdntBtnR_20.UseVisualStyleBackColor = True
		Me._txtCrdntBtnL_20.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnL_20.ImageIndex = 0
		Me._txtCrdntBtnL_20.ImageList = Me.ImageList
		Me._txtCrdntBtnL_20.Location = New System.Drawing.Point(121, 243)
		Me._txtCrdntBtnL_20.Name = "_txtCrdntBtnL_20"
		Me._txtCrdntBtnL_20.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnL_20.TabIndex = 300
		Me._txtCrdntBtnL_20.TabStop = False
		Me._txtCrdntBtnL_20.UseVisualStyleBackColor = True
		Me._txtCrdntBtnR_19.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnR_19.ImageIndex = 1
		Me._txtCrdntBtnR_19.ImageList = Me.ImageList
		Me._txtCrdntBtnR_19.Location = New System.Drawing.Point(140, 223)
		Me._txtCrdntBtnR_19.Name = "_txtCrdntBtnR_19"
		Me._txtCrdntBtnR_19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdntBtnR_19.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnR_19.TabIndex = 298
		Me._txtCrdntBtnR_19.TabStop = False
		Me._txtCrdntBtnR_19.UseVisualStyleBackColor = True
		Me._txtCrdntBtnL_19.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnL_19.ImageIndex = 0
		Me._txtCrdntBtnL_19.ImageList = Me.ImageList
		Me._txtCrdntBtnL_19.Location = New System.Drawing.Point(121, 223)
		Me._txtCrdntBtnL_19.Name = "_txtCrdntBtnL_19"
		Me._txtCrdntBtnL_19.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnL_19.TabIndex = 297
		Me._txtCrdntBtnL_19.TabStop = False
		Me._txtCrdntBtnL_19.UseVisualStyleBackColor = True
		Me._txtCrdntBtnR_18.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnR_18.ImageIndex = 1
		Me._txtCrdntBtnR_18.ImageList = Me.ImageList
		Me._txtCrdntBtnR_18.Location = New System.Drawing.Point(140, 203)
		Me._txtCrdntBtnR_18.Name = "_txtCrdntBtnR_18"
		Me._txtCrdntBtnR_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdntBtnR_18.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnR_18.TabIndex = 295
		Me._txtCrdntBtnR_18.TabStop = False
		Me._txtCrdntBtnR_18.UseVisualStyleBackColor = True
		Me._txtCrdntBtnL_18.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnL_18.ImageIndex = 0
		Me._txtCrdntBtnL_18.ImageList = Me.ImageList
		Me._txtCrdntBtnL_18.Location = New System.Drawing.Point(121, 203)
		Me._txtCrdntBtnL_18.Name = "_txtCrdntBtnL_18"
		Me._txtCrdntBtnL_18.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnL_18.TabIndex = 294
		Me._txtCrdntBtnL_18.TabStop = False
		Me._txtCrdntBtnL_18.UseVisualStyleBackColor = True
		Me._txtCrdntBtnR_17.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnR_17.ImageIndex = 1
		Me._txtCrdntBtnR_17.ImageList = Me.ImageList
		Me._txtCrdntBtnR_17.Location = New System.Drawing.Point(140, 183)
		Me._txtCrdntBtnR_17.Name = "_txtCrdntBtnR_17"
		Me._txtCrdntBtnR_17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdntBtnR_17.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnR_17.TabIndex = 292
		Me._txtCrdntBtnR_17.TabStop = False
		Me._txtCrdntBtnR_17.UseVisualStyleBackColor = True
		Me._txtCrdntBtnL_17.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnL_17.ImageIndex = 0
		Me._txtCrdntBtnL_17.ImageList = Me.ImageList
		Me._txtCrdntBtnL_17.Location = New System.Drawing.Point(121, 183)
		Me._txtCrdntBtnL_17.Name = "_txtCrdntBtnL_17"
		Me._txtCrdntBtnL_17.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnL_17.TabIndex = 291
		Me._txtCrdntBtnL_17.TabStop = False
		Me._txtCrdntBtnL_17.UseVisualStyleBackColor = True
		Me._txtCrdntBtnR_16.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnR_16.ImageIndex = 1
		Me._txtCrdntBtnR_16.ImageList = Me.ImageList
		Me._txtCrdntBtnR_16.Location = New System.Drawing.Point(140, 163)
		Me._txtCrdntBtnR_16.Name = "_txtCrdntBtnR_16"
		Me._txtCrdntBtnR_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdntBtnR_16.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnR_16.TabIndex = 289
		Me._txtCrdntBtnR_16.TabStop = False
		Me._txtCrdntBtnR_16.UseVisualStyleBackColor = True
		Me._txtCrdnt_15.AcceptsReturn = True
		Me._txtCrdnt_15.BackColor = System.Drawing.SystemColors.Window
		Me._txtCrdnt_15.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCrdnt_15.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCrdnt.SetIndex(Me._txtCrdnt_15, CType(15, Short))
		Me._txtCrdnt_15.Location = New System.Drawing.Point(40, 143)
		Me._txtCrdnt_15.MaxLength = 0
		Me._txtCrdnt_15.Name = "_txtCrdnt_15"
		Me._txtCrdnt_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdnt_15.Size = New System.Drawing.Size(81, 20)
		Me._txtCrdnt_15.TabIndex = 190
		Me._txtCrdnt_15.TabStop = False
		Me._txtCrdnt_15.Text = "0"
		Me._txtCrdnt_15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtCrdntBtnL_16.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnL_16.ImageIndex = 0
		Me._txtCrdntBtnL_16.ImageList = Me.ImageList
		Me._txtCrdntBtnL_16.Location = New System.Drawing.Point(121, 163)
		Me._txtCrdntBtnL_16.Name = "_txtCrdntBtnL_16"
		Me._txtCrdntBtnL_16.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnL_16.TabIndex = 288
		Me._txtCrdntBtnL_16.TabStop = False
		Me._txtCrdntBtnL_16.UseVisualStyleBackColor = True
		Me._txtCrdnt_14.AcceptsReturn = True
		Me._txtCrdnt_14.BackColor = System.Drawing.SystemColors.Window
		Me._txtCrdnt_14.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCrdnt_14.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCrdnt.SetIndex(Me._txtCrdnt_14, CType(14, Short))
		Me._txtCrdnt_14.Location = New System.Drawing.Point(40, 118)
		Me._txtCrdnt_14.MaxLength = 0
		Me._txtCrdnt_14.Name = "_txtCrdnt_14"
		Me._txtCrdnt_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdnt_14.Size = New System.Drawing.Size(81, 20)
		Me._txtCrdnt_14.TabIndex = 187
		Me._txtCrdnt_14.TabStop = False
		Me._txtCrdnt_14.Text = "0"
		Me._txtCrdnt_14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtCrdntBtnR_15.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnR_15.ImageIndex = 1
		Me._txtCrdntBtnR_15.ImageList = Me.ImageList
		Me._txtCrdntBtnR_15.Location = New System.Drawing.Point(140, 143)
		Me._txtCrdntBtnR_15.Name = "_txtCrdntBtnR_15"
		Me._txtCrdntBtnR_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdntBtnR_15.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnR_15.TabIndex = 286
		Me._txtCrdntBtnR_15.TabStop = False
		Me._txtCrdntBtnR_15.UseVisualStyleBackColor = True
		Me._txtCrdnt_13.AcceptsReturn = True
		Me._txtCrdnt_13.BackColor = System.Drawing.SystemColors.Window
		Me._txtCrdnt_13.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCrdnt_13.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCrdnt.SetIndex(Me._txtCrdnt_13, CType(13, Short))
		Me._txtCrdnt_13.Location = New System.Drawing.Point(40, 98)
		Me._txtCrdnt_13.MaxLength = 0
		Me._txtCrdnt_13.Name = "_txtCrdnt_13"
		Me._txtCrdnt_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdnt_13.Size = New System.Drawing.Size(81, 20)
		Me._txtCrdnt_13.TabIndex = 184
		Me._txtCrdnt_13.TabStop = False
		Me._txtCrdnt_13.Text = "0"
		Me._txtCrdnt_13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtCrdntBtnL_15.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnL_15.ImageIndex = 0
		Me._txtCrdntBtnL_15.ImageList = Me.ImageList
		Me._txtCrdntBtnL_15.Location = New System.Drawing.Point(121, 143)
		Me._txtCrdntBtnL_15.Name = "_txtCrdntBtnL_15"
		Me._txtCrdntBtnL_15.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnL_15.TabIndex = 285
		Me._txtCrdntBtnL_15.TabStop = False
		Me._txtCrdntBtnL_15.UseVisualStyleBackColor = True
		Me._txtCrdnt_12.AcceptsReturn = True
		Me._txtCrdnt_12.BackColor = System.Drawing.SystemColors.Window
		Me._txtCrdnt_12.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCrdnt_12.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCrdnt.SetIndex(Me._txtCrdnt_12, CType(12, Short))
		Me._txtCrdnt_12.Location = New System.Drawing.Point(40, 78)
		Me._txtCrdnt_12.MaxLength = 0
		Me._txtCrdnt_12.Name = "_txtCrdnt_12"
		Me._txtCrdnt_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdnt_12.Size = New System.Drawing.Size(81, 20)
		Me._txtCrdnt_12.TabIndex = 167
		Me._txtCrdnt_12.TabStop = False
		Me._txtCrdnt_12.Text = "0"
		Me._txtCrdnt_12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtCrdnt_11.AcceptsReturn = True
		Me._txtCrdnt_11.BackColor = System.Drawing.SystemColors.Window
		Me._txtCrdnt_11.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCrdnt_11.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCrdnt.SetIndex(Me._txtCrdnt_11, CType(11, Short))
		Me._txtCrdnt_11.Location = New System.Drawing.Point(40, 53)
		Me._txtCrdnt_11.MaxLength = 0
		Me._txtCrdnt_11.Name = "_txtCrdnt_11"
		Me._txtCrdnt_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdnt_11.Size = New System.Drawing.Size(81, 20)
		Me._txtCrdnt_11.TabIndex = 166
		Me._txtCrdnt_11.TabStop = False
		Me._txtCrdnt_11.Text = "0"
		Me._txtCrdnt_11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtCrdntBtnR_14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnR_14.ImageIndex = 1
		Me._txtCrdntBtnR_14.ImageList = Me.ImageList
		Me._txtCrdntBtnR_14.Location = New System.Drawing.Point(140, 118)
		Me._txtCrdntBtnR_14.Name = "_txtCrdntBtnR_14"
		Me._txtCrdntBtnR_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdntBtnR_14.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnR_14.TabIndex = 283
		Me._txtCrdntBtnR_14.TabStop = False
		Me._txtCrdntBtnR_14.UseVisualStyleBackColor = True
		Me._txtCrdnt_10.AcceptsReturn = True
		Me._txtCrdnt_10.BackColor = System.Drawing.SystemColors.Window
		Me._txtCrdnt_10.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCrdnt_10.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCrdnt.SetIndex(Me._txtCrdnt_10, CType(10, Short))
		Me._txtCrdnt_10.Location = New System.Drawing.Point(40, 33)
		Me._txtCrdnt_10.MaxLength = 0
		Me._txtCrdnt_10.Name = "_txtCrdnt_10"
		Me._txtCrdnt_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdnt_10.Size = New System.Drawing.Size(81, 20)
		Me._txtCrdnt_10.TabIndex = 165
		Me._txtCrdnt_10.TabStop = False
		Me._txtCrdnt_10.Text = "0"
		Me._txtCrdnt_10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtCrdntBtnL_14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnL_14.ImageIndex = 0
		Me._txtCrdntBtnL_14.ImageList = Me.ImageList
		Me._txtCrdntBtnL_14.Location = New System.Drawing.Point(121, 118)
		Me._txtCrdntBtnL_14.Name = "_txtCrdntBtnL_14"
		Me._txtCrdntBtnL_14.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnL_14.TabIndex = 282
		Me._txtCrdntBtnL_14.TabStop = False
		Me._txtCrdntBtnL_14.UseVisualStyleBackColor = True
		Me._txtCrdnt_9.AcceptsReturn = True
		Me._txtCrdnt_9.BackColor = System.Drawing.SystemColors.Window
		Me._txtCrdnt_9.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCrdnt_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCrdnt.SetIndex(Me._txtCrdnt_9, CType(9, Short))
		Me._txtCrdnt_9.Location = New System.Drawing.Point(40, 13)
		Me._txtCrdnt_9.MaxLength = 0
		Me._txtCrdnt_9.Name = "_txtCrdnt_9"
		Me._txtCrdnt_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdnt_9.Size = New System.Drawing.Size(81, 20)
		Me._txtCrdnt_9.TabIndex = 164
		Me._txtCrdnt_9.TabStop = False
		Me._txtCrdnt_9.Text = "0"
		Me._txtCrdnt_9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtCrdntBtnR_13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnR_13.ImageIndex = 1
		Me._txtCrdntBtnR_13.ImageList = Me.ImageList
		Me._txtCrdntBtnR_13.Location = New System.Drawing.Point(140, 98)
		Me._txtCrdntBtnR_13.Name = "_txtCrdntBtnR_13"
		Me._txtCrdntBtnR_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdntBtnR_13.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnR_13.TabIndex = 280
		Me._txtCrdntBtnR_13.TabStop = False
		Me._txtCrdntBtnR_13.UseVisualStyleBackColor = True
		Me._txtCrdnt_16.AcceptsReturn = True
		Me._txtCrdnt_16.BackColor = System.Drawing.SystemColors.Window
		Me._txtCrdnt_16.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCrdnt_16.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCrdnt.SetIndex(Me._txtCrdnt_16, CType(16, Short))
		Me._txtCrdnt_16.Location = New System.Drawing.Point(40, 163)
		Me._txtCrdnt_16.MaxLength = 0
		Me._txtCrdnt_16.Name = "_txtCrdnt_16"
		Me._txtCrdnt_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdnt_16.Size = New System.Drawing.Size(81, 20)
		Me._txtCrdnt_16.TabIndex = 193
		Me._txtCrdnt_16.TabStop = False
		Me._txtCrdnt_16.Text = "0"
		Me._txtCrdnt_16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtCrdntBtnL_13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnL_13.ImageIndex = 0
		Me._txtCrdntBtnL_13.ImageList = Me.ImageList
		Me._txtCrdntBtnL_13.Location = New System.Drawing.Point(121, 98)
		Me._txtCrdntBtnL_13.Name = "_txtCrdntBtnL_13"
		Me._txtCrdntBtnL_13.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnL_13.TabIndex = 279
		Me._txtCrdntBtnL_13.TabStop = False
		Me._txtCrdntBtnL_13.UseVisualStyleBackColor = True
		Me._txtCrdnt_20.AcceptsReturn = True
		Me._txtCrdnt_20.BackColor = System.Drawing.SystemColors.Window
		Me._txtCrdnt_20.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCrdnt_20.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCrdnt.SetIndex(Me._txtCrdnt_20, CType(20, Short))
		Me._txtCrdnt_20.Location = New System.Drawing.Point(40, 243)
		Me._txtCrdnt_20.MaxLength = 0
		Me._txtCrdnt_20.Name = "_txtCrdnt_20"
		Me._txtCrdnt_20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdnt_20.Size = New System.Drawing.Size(81, 20)
		Me._txtCrdnt_20.TabIndex = 223
		Me._txtCrdnt_20.TabStop = False
		Me._txtCrdnt_20.Text = "0"
		Me._txtCrdnt_20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtCrdntBtnR_12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnR_12.ImageIndex = 1
		Me._txtCrdntBtnR_12.ImageList = Me.ImageList
		Me._txtCrdntBtnR_12.Location = New System.Drawing.Point(140, 78)
		Me._txtCrdntBtnR_12.Name = "_txtCrdntBtnR_12"
		Me._txtCrdntBtnR_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdntBtnR_12.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnR_12.TabIndex = 277
		Me._txtCrdntBtnR_12.TabStop = False
		Me._txtCrdntBtnR_12.UseVisualStyleBackColor = True
		Me._txtCrdnt_17.AcceptsReturn = True
		Me._txtCrdnt_17.BackColor = System.Drawing.SystemColors.Window
		Me._txtCrdnt_17.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCrdnt_17.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCrdnt.SetIndex(Me._txtCrdnt_17, CType(17, Short))
		Me._txtCrdnt_17.Location = New System.Drawing.Point(40, 183)
		Me._txtCrdnt_17.MaxLength = 0
		Me._txtCrdnt_17.Name = "_txtCrdnt_17"
		Me._txtCrdnt_17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdnt_17.Size = New System.Drawing.Size(81, 20)
		Me._txtCrdnt_17.TabIndex = 196
		Me._txtCrdnt_17.TabStop = False
		Me._txtCrdnt_17.Text = "0"
		Me._txtCrdnt_17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtCrdntBtnL_12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnL_12.ImageIndex = 0
		Me._txtCrdntBtnL_12.ImageList = Me.ImageList
		Me._txtCrdntBtnL_12.Location = New System.Drawing.Point(121, 78)
		Me._txtCrdntBtnL_12.Name = "_txtCrdntBtnL_12"
		Me._txtCrdntBtnL_12.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnL_12.TabIndex = 276
		Me._txtCrdntBtnL_12.TabStop = False
		Me._txtCrdntBtnL_12.UseVisualStyleBackColor = True
		Me._txtCrdnt_18.AcceptsReturn = True
		Me._txtCrdnt_18.BackColor = System.Drawing.SystemColors.Window
		Me._txtCrdnt_18.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCrdnt_18.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCrdnt.SetIndex(Me._txtCrdnt_18, CType(18, Short))
		Me._txtCrdnt_18.Location = New System.Drawing.Point(40, 203)
		Me._txtCrdnt_18.MaxLength = 0
		Me._txtCrdnt_18.Name = "_txtCrdnt_18"
		Me._txtCrdnt_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdnt_18.Size = New System.Drawing.Size(81, 20)
		Me._txtCrdnt_18.TabIndex = 199
		Me._txtCrdnt_18.TabStop = False
		Me._txtCrdnt_18.Text = "0"
		Me._txtCrdnt_18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtCrdntBtnR_11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnR_11.ImageIndex = 1
		Me._txtCrdntBtnR_11.ImageList = Me.ImageList
		Me._txtCrdntBtnR_11.Location = New System.Drawing.Point(140, 53)
		Me._txtCrdntBtnR_11.Name = "_txtCrdntBtnR_11"
		Me._txtCrdntBtnR_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdntBtnR_11.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnR_11.TabIndex = 274
		Me._txtCrdntBtnR_11.TabStop = False
		Me._txtCrdntBtnR_11.UseVisualStyleBackColor = True
		Me._txtCrdnt_19.AcceptsReturn = True
		Me._txtCrdnt_19.BackColor = System.Drawing.SystemColors.Window
		Me._txtCrdnt_19.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCrdnt_19.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCrdnt.SetIndex(Me._txtCrdnt_19, CType(19, Short))
		Me._txtCrdnt_19.Location = New System.Drawing.Point(40, 223)
		Me._txtCrdnt_19.MaxLength = 0
		Me._txtCrdnt_19.Name = "_txtCrdnt_19"
		Me._txtCrdnt_19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdnt_19.Size = New System.Drawing.Size(81, 20)
		Me._txtCrdnt_19.TabIndex = 220
		Me._txtCrdnt_19.TabStop = False
		Me._txtCrdnt_19.Text = "0"
		Me._txtCrdnt_19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtCrdntBtnL_11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnL_11.ImageIndex = 0
		Me._txtCrdntBtnL_11.ImageList = Me.ImageList
		Me._txtCrdntBtnL_11.Location = New System.Drawing.Point(121, 53)
		Me._txtCrdntBtnL_11.Name = "_txtCrdntBtnL_11"
		Me._txtCrdntBtnL_11.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnL_11.TabIndex = 273
		Me._txtCrdntBtnL_11.TabStop = False
		Me._txtCrdntBtnL_11.UseVisualStyleBackColor = True
		Me._txtCrdntBtnR_10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnR_10.ImageIndex = 1
		Me._txtCrdntBtnR_10.ImageList = Me.ImageList
		Me._txtCrdntBtnR_10.Location = New System.Drawing.Point(140, 33)
		Me._txtCrdntBtnR_10.Name = "_txtCrdntBtnR_10"
		Me._txtCrdntBtnR_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdntBtnR_10.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnR_10.TabIndex = 271
		Me._txtCrdntBtnR_10.TabStop = False
		Me._txtCrdntBtnR_10.UseVisualStyleBackColor = True
		Me._txtCrdntBtnL_10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnL_10.ImageIndex = 0
		Me._txtCrdntBtnL_10.ImageList = Me.ImageList
		Me._txtCrdntBtnL_10.Location = New System.Drawing.Point(121, 33)
		Me._txtCrdntBtnL_10.Name = "_txtCrdntBtnL_10"
		Me._txtCrdntBtnL_10.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnL_10.TabIndex = 270
		Me._txtCrdntBtnL_10.TabStop = False
		Me._txtCrdntBtnL_10.UseVisualStyleBackColor = True
		Me._txtCrdntBtnR_9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnR_9.ImageIndex = 1
		Me._txtCrdntBtnR_9.ImageList = Me.ImageList
		Me._txtCrdntBtnR_9.Location = New System.Drawing.Point(140, 13)
		Me._txtCrdntBtnR_9.Name = "_txtCrdntBtnR_9"
		Me._txtCrdntBtnR_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdntBtnR_9.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnR_9.TabIndex = 268
		Me._txtCrdntBtnR_9.TabStop = False
		Me._txtCrdntBtnR_9.UseVisualStyleBackColor = True
		Me._txtCrdntBtnL_9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnL_9.ImageIndex = 0
		Me._txtCrdntBtnL_9.ImageList = Me.ImageList
		Me._txtCrdntBtnL_9.Location = New System.Drawing.Point(121, 13)
		Me._txtCrdntBtnL_9.Name = "_txtCrdntBtnL_9"
		Me._txtCrdntBtnL_9.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnL_9.TabIndex = 267
		Me._txtCrdntBtnL_9.TabStop = False
		Me._txtCrdntBtnL_9.UseVisualStyleBackColor = True
		Me._lblCrdnt_20.AutoSize = True
		Me._lblCrdnt_20.BackColor = System.Drawing.SystemColors.Control
		Me._lblCrdnt_20.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCrdnt_20.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCrdnt.SetIndex(Me._lblCrdnt_20, CType(20, Short))
		Me._lblCrdnt_20.Location = New System.Drawing.Point(17, 246)
		Me._lblCrdnt_20.Name = "_lblCrdnt_20"
		Me._lblCrdnt_20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCrdnt_20.Size = New System.Drawing.Size(14, 13)
		Me._lblCrdnt_20.TabIndex = 225
		Me._lblCrdnt_20.Text = "L"
		Me._lblCrdnt_20.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblCrdnt_19.AutoSize = True
		Me._lblCrdnt_19.BackColor = System.Drawing.SystemColors.Control
		Me._lblCrdnt_19.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCrdnt_19.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCrdnt.SetIndex(Me._lblCrdnt_19, CType(19, Short))
		Me._lblCrdnt_19.Location = New System.Drawing.Point(16, 226)
		Me._lblCrdnt_19.Name = "_lblCrdnt_19"
		Me._lblCrdnt_19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCrdnt_19.Size = New System.Drawing.Size(15, 13)
		Me._lblCrdnt_19.TabIndex = 222
		Me._lblCrdnt_19.Text = "K"
		Me._lblCrdnt_19.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblCrdnt_18.AutoSize = True
	End Sub
#End Region 
End Class
