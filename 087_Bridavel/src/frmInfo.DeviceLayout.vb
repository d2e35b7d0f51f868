Option Strict Off
Option Explicit On

Partial Friend Class frmInfo
	Inherits System.Windows.Forms.Form
	
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart2()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInfo))
		Me._txtDevBtnR_14.Name = "_txtDevBtnR_14"
		Me._txtDevBtnR_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDevBtnR_14.Size = New System.Drawing.Size(20, 20)
		Me._txtDevBtnR_14.TabIndex = 357
		Me._txtDevBtnR_14.TabStop = False
		Me._txtDevBtnR_14.UseVisualStyleBackColor = True
		FillBlankImages(Me.ImageList, 2) ' the comctl image-list stream cannot travel in a resource here: blank images
		Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
		Me.ImageList.Images.SetKeyName(0, "TriangleLeft.png")
		Me.ImageList.Images.SetKeyName(1, "TriangleRight.png")
		Me._txtDevBtnL_14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtDevBtnL_14.ImageIndex = 0
		Me._txtDevBtnL_14.ImageList = Me.ImageList
		Me._txtDevBtnL_14.Location = New System.Drawing.Point(121, 293)
		Me._txtDevBtnL_14.Name = "_txtDevBtnL_14"
		Me._txtDevBtnL_14.Size = New System.Drawing.Size(20, 20)
		Me._txtDevBtnL_14.TabIndex = 356
		Me._txtDevBtnL_14.TabStop = False
		Me._txtDevBtnL_14.UseVisualStyleBackColor = True
		Me._txtDevBtnR_13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtDevBtnR_13.ImageIndex = 1
		Me._txtDevBtnR_13.ImageList = Me.ImageList
		Me._txtDevBtnR_13.Location = New System.Drawing.Point(140, 273)
		Me._txtDevBtnR_13.Name = "_txtDevBtnR_13"
		Me._txtDevBtnR_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDevBtnR_13.Size = New System.Drawing.Size(20, 20)
		Me._txtDevBtnR_13.TabIndex = 354
		Me._txtDevBtnR_13.TabStop = False
		Me._txtDevBtnR_13.UseVisualStyleBackColor = True
		Me._txtDev_0.AcceptsReturn = True
		Me._txtDev_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtDev_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtDev_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDev.SetIndex(Me._txtDev_0, CType(0, Short))
		Me._txtDev_0.Location = New System.Drawing.Point(40, 13)
		Me._txtDev_0.MaxLength = 0
		Me._txtDev_0.Name = "_txtDev_0"
		Me._txtDev_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDev_0.Size = New System.Drawing.Size(81, 20)
		Me._txtDev_0.TabIndex = 116
		Me._txtDev_0.TabStop = False
		Me._txtDev_0.Text = "0"
		Me._txtDev_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtDevBtnL_13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtDevBtnL_13.ImageIndex = 0
		Me._txtDevBtnL_13.ImageList = Me.ImageList
		Me._txtDevBtnL_13.Location = New System.Drawing.Point(121, 273)
		Me._txtDevBtnL_13.Name = "_txtDevBtnL_13"
		Me._txtDevBtnL_13.Size = New System.Drawing.Size(20, 20)
		Me._txtDevBtnL_13.TabIndex = 353
		Me._txtDevBtnL_13.TabStop = False
		Me._txtDevBtnL_13.UseVisualStyleBackColor = True
		Me._txtDevBtnR_12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtDevBtnR_12.ImageIndex = 1
		Me._txtDevBtnR_12.ImageList = Me.ImageList
		Me._txtDevBtnR_12.Location = New System.Drawing.Point(140, 253)
		Me._txtDevBtnR_12.Name = "_txtDevBtnR_12"
		Me._txtDevBtnR_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDevBtnR_12.Size = New System.Drawing.Size(20, 20)
		Me._txtDevBtnR_12.TabIndex = 351
		Me._txtDevBtnR_12.TabStop = False
		Me._txtDevBtnR_12.UseVisualStyleBackColor = True
		Me._txtDevBtnL_12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtDevBtnL_12.ImageIndex = 0
		Me._txtDevBtnL_12.ImageList = Me.ImageList
		Me._txtDevBtnL_12.Location = New System.Drawing.Point(121, 253)
		Me._txtDevBtnL_12.Name = "_txtDevBtnL_12"
		Me._txtDevBtnL_12.Size = New System.Drawing.Size(20, 20)
		Me._txtDevBtnL_12.TabIndex = 350
		Me._txtDevBtnL_12.TabStop = False
		Me._txtDevBtnL_12.UseVisualStyleBackColor = True
		Me._txtDevBtnR_11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtDevBtnR_11.ImageIndex = 1
		Me._txtDevBtnR_11.ImageList = Me.ImageList
		Me._txtDevBtnR_11.Location = New System.Drawing.Point(140, 233)
		Me._txtDevBtnR_11.Name = "_txtDevBtnR_11"
		Me._txtDevBtnR_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDevBtnR_11.Size = New System.Drawing.Size(20, 20)
		Me._txtDevBtnR_11.TabIndex = 348
		Me._txtDevBtnR_11.TabStop = False
		Me._txtDevBtnR_11.UseVisualStyleBackColor = True
		Me._txtDevBtnL_11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtDevBtnL_11.ImageIndex = 0
		Me._txtDevBtnL_11.ImageList = Me.ImageList
		Me._txtDevBtnL_11.Location = New System.Drawing.Point(121, 233)
		Me._txtDevBtnL_11.Name = "_txtDevBtnL_11"
		Me._txtDevBtnL_11.Size = New System.Drawing.Size(20, 20)
		Me._txtDevBtnL_11.TabIndex = 347
		Me._txtDevBtnL_11.TabStop = False
		Me._txtDevBtnL_11.UseVisualStyleBackColor = True
		Me._txtDevBtnR_10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtDevBtnR_10.ImageIndex = 1
		Me._txtDevBtnR_10.ImageList = Me.ImageList
		Me._txtDevBtnR_10.Location = New System.Drawing.Point(140, 213)
		Me._txtDevBtnR_10.Name = "_txtDevBtnR_10"
		Me._txtDevBtnR_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDevBtnR_10.Size = New System.Drawing.Size(20, 20)
		Me._txtDevBtnR_10.TabIndex = 345
		Me._txtDevBtnR_10.TabStop = False
		Me._txtDevBtnR_10.UseVisualStyleBackColor = True
		Me._txtDev_14.AcceptsReturn = True
		Me._txtDev_14.BackColor = System.Drawing.SystemColors.Window
		Me._txtDev_14.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtDev_14.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDev.SetIndex(Me._txtDev_14, CType(14, Short))
		Me._txtDev_14.Location = New System.Drawing.Point(40, 293)
		Me._txtDev_14.MaxLength = 0
		Me._txtDev_14.Name = "_txtDev_14"
		Me._txtDev_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDev_14.Size = New System.Drawing.Size(81, 20)
		Me._txtDev_14.TabIndex = 155
		Me._txtDev_14.TabStop = False
		Me._txtDev_14.Text = "0"
		Me._txtDev_14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtDevBtnL_10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtDevBtnL_10.ImageIndex = 0
		Me._txtDevBtnL_10.ImageList = Me.ImageList
		Me._txtDevBtnL_10.Location = New System.Drawing.Point(121, 213)
		Me._txtDevBtnL_10.Name = "_txtDevBtnL_10"
		Me._txtDevBtnL_10.Size = New System.Drawing.Size(20, 20)
		Me._txtDevBtnL_10.TabIndex = 344
		Me._txtDevBtnL_10.TabStop = False
		Me._txtDevBtnL_10.UseVisualStyleBackColor = True
		Me._txtDev_13.AcceptsReturn = True
		Me._txtDev_13.BackColor = System.Drawing.SystemColors.Window
		Me._txtDev_13.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtDev_13.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDev.SetIndex(Me._txtDev_13, CType(13, Short))
		Me._txtDev_13.Location = New System.Drawing.Point(40, 273)
		Me._txtDev_13.MaxLength = 0
		Me._txtDev_13.Name = "_txtDev_13"
		Me._txtDev_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDev_13.Size = New System.Drawing.Size(81, 20)
		Me._txtDev_13.TabIndex = 152
		Me._txtDev_13.TabStop = False
		Me._txtDev_13.Text = "0"
		Me._txtDev_13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtDevBtnR_9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtDevBtnR_9.ImageIndex = 1
		Me._txtDevBtnR_9.ImageList = Me.ImageList
		Me._txtDevBtnR_9.Location = New System.Drawing.Point(140, 193)
		Me._txtDevBtnR_9.Name = "_txtDevBtnR_9"
		Me._txtDevBtnR_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDevBtnR_9.Size = New System.Drawing.Size(20, 20)
		Me._txtDevBtnR_9.TabIndex = 342
		Me._txtDevBtnR_9.TabStop = False
		Me._txtDevBtnR_9.UseVisualStyleBackColor = True
		Me._txtDev_12.AcceptsReturn = True
		Me._txtDev_12.BackColor = System.Drawing.SystemColors.Window
		Me._txtDev_12.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtDev_12.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDev.SetIndex(Me._txtDev_12, CType(12, Short))
		Me._txtDev_12.Location = New System.Drawing.Point(40, 253)
		Me._txtDev_12.MaxLength = 0
		Me._txtDev_12.Name = "_txtDev_12"
		Me._txtDev_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDev_12.Size = New System.Drawing.Size(81, 20)
		Me._txtDev_12.TabIndex = 149
		Me._txtDev_12.TabStop = False
		Me._txtDev_12.Text = "0"
		Me._txtDev_12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtDevBtnL_9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtDevBtnL_9.ImageIndex = 0
		Me._txtDevBtnL_9.ImageList = Me.ImageList
		Me._txtDevBtnL_9.Location = New System.Drawing.Point(121, 193)
		Me._txtDevBtnL_9.Name = "_txtDevBtnL_9"
		Me._txtDevBtnL_9.Size = New System.Drawing.Size(20, 20)
		Me._txtDevBtnL_9.TabIndex = 341
		Me._txtDevBtnL_9.TabStop = False
		Me._txtDevBtnL_9.UseVisualStyleBackColor = True
		Me._txtDev_11.AcceptsReturn = True
		Me._txtDev_11.BackColor = System.Drawing.SystemColors.Window
		Me._txtDev_11.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtDev_11.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDev.SetIndex(Me._txtDev_11, CType(11, Short))
		Me._txtDev_11.Location = New System.Drawing.Point(40, 233)
		Me._txtDev_11.MaxLength = 0
		Me._txtDev_11.Name = "_txtDev_11"
		Me._txtDev_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDev_11.Size = New System.Drawing.Size(81, 20)
		Me._txtDev_11.TabIndex = 146
		Me._txtDev_11.TabStop = False
		Me._txtDev_11.Text = "0"
		Me._txtDev_11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtDevBtnR_8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtDevBtnR_8.ImageIndex = 1
		Me._txtDevBtnR_8.ImageList = Me.ImageList
		Me._txtDevBtnR_8.Location = New System.Drawing.Point(140, 173)
		Me._txtDevBtnR_8.Name = "_txtDevBtnR_8"
		Me._txtDevBtnR_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDevBtnR_8.Size = New System.Drawing.Size(20, 20)
		Me._txtDevBtnR_8.TabIndex = 339
		Me._txtDevBtnR_8.TabStop = False
		Me._txtDevBtnR_8.UseVisualStyleBackColor = True
		Me._txtDev_10.AcceptsReturn = True
		Me._txtDev_10.BackColor = System.Drawing.SystemColors.Window
		Me._txtDev_10.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtDev_10.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDev.SetIndex(Me._txtDev_10, CType(10, Short))
		Me._txtDev_10.Location = New System.Drawing.Point(40, 213)
		Me._txtDev_10.MaxLength = 0
		Me._txtDev_10.Name = "_txtDev_10"
		Me._txtDev_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDev_10.Size = New System.Drawing.Size(81, 20)
		Me._txtDev_10.TabIndex = 143
		Me._txtDev_10.TabStop = False
		Me._txtDev_10.Text = "0"
		Me._txtDev_10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtDevBtnL_8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtDevBtnL_8.ImageIndex = 0
		Me._txtDevBtnL_8.ImageList = Me.ImageList
		Me._txtDevBtnL_8.Location = New System.Drawing.Point(121, 173)
		Me._txtDevBtnL_8.Name = "_txtDevBtnL_8"
		Me._txtDevBtnL_8.Size = New System.Drawing.Size(20, 20)
		Me._txtDevBtnL_8.TabIndex = 338
		Me._txtDevBtnL_8.TabStop = False
		Me._txtDevBtnL_8.UseVisualStyleBackColor = True
		Me._txtDev_9.AcceptsReturn = True
		Me._txtDev_9.BackColor = System.Drawing.SystemColors.Window
		Me._txtDev_9.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtDev_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDev.SetIndex(Me._txtDev_9, CType(9, Short))
		Me._txtDev_9.Location = New System.Drawing.Point(40, 193)
		Me._txtDev_9.MaxLength = 0
		Me._txtDev_9.Name = "_txtDev_9"
		Me._txtDev_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDev_9.Size = New System.Drawing.Size(81, 20)
		Me._txtDev_9.TabIndex = 140
		Me._txtDev_9.TabStop = False
		Me._txtDev_9.Text = "0"
		Me._txtDev_9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtDevBtnR_7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtDevBtnR_7.ImageIndex = 1
		Me._txtDevBtnR_7.ImageList = Me.ImageList
		Me._txtDevBtnR_7.Location = New System.Drawing.Point(140, 153)
		Me._txtDevBtnR_7.Name = "_txtDevBtnR_7"
		Me._txtDevBtnR_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDevBtnR_7.Size = New System.Drawing.Size(20, 20)
		Me._txtDevBtnR_7.TabIndex = 336
		Me._txtDevBtnR_7.TabStop = False
		Me._txtDevBtnR_7.UseVisualStyleBackColor = True
		Me._txtDev_8.AcceptsReturn = True
		Me._txtDev_8.BackColor = System.Drawing.SystemColors.Window
		Me._txtDev_8.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtDev_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDev.SetIndex(Me._txtDev_8, CType(8, Short))
		Me._txtDev_8.Location = New System.Drawing.Point(40, 173)
		Me._txtDev_8.MaxLength = 0
		Me._txtDev_8.Name = "_txtDev_8"
		Me._txtDev_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDev_8.Size = New System.Drawing.Size(81, 20)
		Me._txtDev_8.TabIndex = 137
		Me._txtDev_8.TabStop = False
		Me._txtDev_8.Text = "0"
		Me._txtDev_8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtDevBtnL_7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtDevBtnL_7.ImageIndex = 0
		Me._txtDevBtnL_7.ImageList = Me.ImageList
		Me._txtDevBtnL_7.Location = New System.Drawing.Point(121, 153)
		Me._txtDevBtnL_7.Name = "_txtDevBtnL_7"
		Me._txtDevBtnL_7.Size = New System.Drawing.Size(20, 20)
		Me._txtDevBtnL_7.TabIndex = 335
		Me._txtDevBtnL_7.TabStop = False
		Me._txtDevBtnL_7.UseVisualStyleBackColor = True
		Me._txtDev_7.AcceptsReturn = True
		Me._txtDev_7.BackColor = System.Drawing.SystemColors.Window
		Me._txtDev_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtDev_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDev.SetIndex(Me._txtDev_7, CType(7, Short))
		Me._txtDev_7.Location = New System.Drawing.Point(40, 153)
		Me._txtDev_7.MaxLength = 0
		Me._txtDev_7.Name = "_txtDev_7"
		Me._txtDev_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDev_7.Size = New System.Drawing.Size(81, 20)
		Me._txtDev_7.TabIndex = 134
		Me._txtDev_7.TabStop = False
		Me._txtDev_7.Text = "0"
		Me._txtDev_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtDevBtnR_6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtDevBtnR_6.ImageIndex = 1
		Me._txtDevBtnR_6.ImageList = Me.ImageList
		Me._txtDevBtnR_6.Location = New System.Drawing.Point(140, 133)
		Me._txtDevBtnR_6.Name = "_txtDevBtnR_6"
		Me._txtDevBtnR_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDevBtnR_6.Size = New System.Drawing.Size(20, 20)
		Me._txtDevBtnR_6.TabIndex = 333
		Me._txtDevBtnR_6.TabStop = False
		Me._txtDevBtnR_6.UseVisualStyleBackColor = True
		Me._txtDev_6.AcceptsReturn = True
		Me._txtDev_6.BackColor = System.Drawing.SystemColors.Window
		Me._txtDev_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtDev_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDev.SetIndex(Me._txtDev_6, CType(6, Short))
		Me._txtDev_6.Location = New System.Drawing.Point(40, 133)
		Me._txtDev_6.MaxLength = 0
		Me._txtDev_6.Name = "_txtDev_6"
		Me._txtDev_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDev_6.Size = New System.Drawing.Size(81, 20)
		Me._txtDev_6.TabIndex = 131
		Me._txtDev_6.TabStop = False
		Me._txtDev_6.Text = "0"
		Me._txtDev_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtDevBtnL_6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtDevBtnL_6.ImageIndex = 0
		Me._txtDevBtnL_6.ImageList = Me.ImageList
		Me._txtDevBtnL_6.Location = New System.Drawing.Point(121, 133)
		Me._txtDevBtnL_6.Name = "_txtDevBtnL_6"
		Me._txtDevBtnL_6.Size = New System.Drawing.Size(20, 20)
		Me._txtDevBtnL_6.TabIndex = 332
		Me._txtDevBtnL_6.TabStop = False
		Me._txtDevBtnL_6.UseVisualStyleBackColor = True
		Me._txtDev_5.AcceptsReturn = True
		Me._txtDev_5.BackColor = System.Drawing.SystemColors.Window
		Me._txtDev_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtDev_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDev.SetIndex(Me._txtDev_5, CType(5, Short))
		Me._txtDev_5.Location = New System.Drawing.Point(40, 113)
		Me._txtDev_5.MaxLength = 0
		Me._txtDev_5.Name = "_txtDev_5"
		Me._txtDev_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDev_5.Size = New System.Drawing.Size(81, 20)
		Me._txtDev_5.TabIndex = 128
		Me._txtDev_5.TabStop = False
		Me._txtDev_5.Text = "0"
		Me._txtDev_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtDevBtnR_5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtDevBtnR_5.ImageIndex = 1
		Me._txtDevBtnR_5.ImageList = Me.ImageList
		Me._txtDevBtnR_5.Location = New System.Drawing.Point(140, 113)
		Me._txtDevBtnR_5.Name = "_txtDevBtnR_5"
		Me._txtDevBtnR_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDevBtnR_5.Size = New System.Drawing.Size(20, 20)
		Me._txtDevBtnR_5.TabIndex = 330
		Me._txtDevBtnR_5.TabStop = False
		Me._txtDevBtnR_5.UseVisualStyleBackColor = True
		Me._txtDev_1.AcceptsReturn = True
		Me._txtDev_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtDev_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtDev_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDev.SetIndex(Me._txtDev_1, CType(1, Short))
		Me._txtDev_1.Location = New System.Drawing.Point(40, 33)
		Me._txtDev_1.MaxLength = 0
		Me._txtDev_1.Name = "_txtDev_1"
		Me._txtDev_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDev_1.Size = New System.Drawing.Size(81, 20)
		Me._txtDev_1.TabIndex = 115
		Me._txtDev_1.TabStop = False
		Me._txtDev_1.Text = "0"
		Me._txtDev_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtDev_2.AcceptsReturn = True
		Me._txtDev_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtDev_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtDev_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDev.SetIndex(Me._txtDev_2, CType(2, Short))
		Me._txtDev_2.Location = New System.Drawing.Point(40, 53)
		Me._txtDev_2.MaxLength = 0
		Me._txtDev_2.Name = "_txtDev_2"
		Me._txtDev_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDev_2.Size = New System.Drawing.Size(81, 20)
		Me._txtDev_2.TabIndex = 114
		Me._txtDev_2.TabStop = False
		Me._txtDev_2.Text = "0"
		Me._txtDev_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtDevBtnL_5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtDevBtnL_5.ImageIndex = 0
		Me._txtDevBtnL_5.ImageList = Me.ImageList
		Me._txtDevBtnL_5.Location = New System.Drawing.Point(121, 113)
		Me._txtDevBtnL_5.Name = "_txtDevBtnL_5"
		Me._txtDevBtnL_5.Size = New System.Drawing.Size(20, 20)
		Me._txtDevBtnL_5.TabIndex = 329
		Me._txtDevBtnL_5.TabStop = False
		Me._txtDevBtnL_5.UseVisualStyleBackColor = True
		Me._txtDev_4.AcceptsReturn = True
		Me._txtDev_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtDev_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtDev_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDev.SetIndex(Me._txtDev_4, CType(4, Short))
		Me._txtDev_4.Location = New System.Drawing.Point(40, 93)
		Me._txtDev_4.MaxLength = 0
		Me._txtDev_4.Name = "_txtDev_4"
		Me._txtDev_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDev_4.Size = New System.Drawing.Size(81, 20)
		Me._txtDev_4.TabIndex = 112
		Me._txtDev_4.TabStop = False
		Me._txtDev_4.Text = "0"
		Me._txtDev_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtDevBtnR_4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtDevBtnR_4.ImageIndex = 1
		Me._txtDevBtnR_4.ImageList = Me.ImageList
		Me._txtDevBtnR_4.Location = New System.Drawing.Point(140, 93)
		Me._txtDevBtnR_4.Name = "_txtDevBtnR_4"
		Me._txtDevBtnR_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDevBtnR_4.Size = New System.Drawing.Size(20, 20)
		Me._txtDevBtnR_4.TabIndex = 327
		Me._txtDevBtnR_4.TabStop = False
		Me._txtDevBtnR_4.UseVisualStyleBackColor = True
		Me._txtDev_3.AcceptsReturn = True
		Me._txtDev_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtDev_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtDev_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDev.SetIndex(Me._txtDev_3, CType(3, Short))
		Me._txtDev_3.Location = New System.Drawing.Point(40, 73)
		Me._txtDev_3.MaxLength = 0
		Me._txtDev_3.Name = "_txtDev_3"
		Me._txtDev_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDev_3.Size = New System.Drawing.Size(81, 20)
		Me._txtDev_3.TabIndex = 113
		Me._txtDev_3.TabStop = False
		Me._txtDev_3.Text = "0"
		Me._txtDev_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtDevBtnL_4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtDevBtnL_4.ImageIndex = 0
		Me._txtDevBtnL_4.ImageList = Me.ImageList
		Me._txtDevBtnL_4.Location = New System.Drawing.Point(121, 93)
		Me._txtDevBtnL_4.Name = "_txtDevBtnL_4"
		Me._txtDevBtnL_4.Size = New System.Drawing.Size(20, 20)
		Me._txtDevBtnL_4.TabIndex = 326
		Me._txtDevBtnL_4.TabStop = False
		Me._txtDevBtnL_4.UseVisualStyleBackColor = True
		Me._txtDevBtnR_3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtDevBtnR_3.ImageIndex = 1
		Me._txtDevBtnR_3.ImageList = Me.ImageList
		Me._txtDevBtnR_3.Location = New System.Drawing.Point(140, 73)
		Me._txtDevBtnR_3.Name = "_txtDevBtnR_3"
		Me._txtDevBtnR_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDevBtnR_3.Size = New System.Drawing.Size(20, 20)
		Me._txtDevBtnR_3.TabIndex = 324
		Me._txtDevBtnR_3.TabStop = False
		Me._txtDevBtnR_3.UseVisualStyleBackColor = True
		Me._txtDevBtnL_3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtDevBtnL_3.ImageIndex = 0
		Me._txtDevBtnL_3.ImageList = Me.ImageList
		Me._txtDevBtnL_3.Location = New System.Drawing.Point(121, 73)
		Me._txtDevBtnL_3.Name = "_txtDevBtnL_3"
		Me._txtDevBtnL_3.Size = New System.Drawing.Size(20, 20)
		Me._txtDevBtnL_3.TabIndex = 323
		Me._txtDevBtnL_3.TabStop = False
		Me._txtDevBtnL_3.UseVisualStyleBackColor = True
		Me._txtDevBtnR_2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtDevBtnR_2.ImageIndex = 1
		Me._txtDevBtnR_2.ImageList = Me.ImageList
		Me._txtDevBtnR_2.Location = New System.Drawing.Point(140, 53)
		Me._txtDevBtnR_2.Name = "_txtDevBtnR_2"
		Me._txtDevBtnR_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDevBtnR_2.Size = New System.Drawing.Size(20, 20)
		Me._txtDevBtnR_2.TabIndex = 321
		Me._txtDevBtnR_2.TabStop = False
		Me._txtDevBtnR_2.UseVisualStyleBackColor = True
		Me._txtDevBtnL_2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtDevBtnL_2.ImageIndex = 0
		Me._txtDevBtnL_2.ImageList = Me.ImageList
		Me._txtDevBtnL_2.Location = New System.Drawing.Point(121, 53)
		Me._txtDevBtnL_2.Name = "_txtDevBtnL_2"
		Me._txtDevBtnL_2.Size = New System.Drawing.Size(20, 20)
		Me._txtDevBtnL_2.TabIndex = 320
		Me._txtDevBtnL_2.TabStop = False
		Me._txtDevBtnL_2.UseVisualStyleBackColor = True
		Me._txtDevBtnR_1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtDevBtnR_1.ImageIndex = 1
		Me._txtDevBtnR_1.ImageList = Me.ImageList
		Me._txtDevBtnR_1.Location = New System.Drawing.Point(140, 33)
		Me._txtDevBtnR_1.Name = "_txtDevBtnR_1"
		Me._txtDevBtnR_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDevBtnR_1.Size = New System.Drawing.Size(20, 20)
		Me._txtDevBtnR_1.TabIndex = 318
		Me._txtDevBtnR_1.TabStop = False
		Me._txtDevBtnR_1.UseVisualStyleBackColor = True
		Me._txtDevBtnL_1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtDevBtnL_1.ImageIndex = 0
		Me._txtDevBtnL_1.ImageList = Me.ImageList
		Me._txtDevBtnL_1.Location = New System.Drawing.Point(121, 33)
		Me._txtDevBtnL_1.Name = "_txtDevBtnL_1"
		Me._txtDevBtnL_1.Size = New System.Drawing.Size(20, 20)
		Me._txtDevBtnL_1.TabIndex = 317
		Me._txtDevBtnL_1.TabStop = False
		Me._txtDevBtnL_1.UseVisualStyleBackColor = True
		Me._txtDevBtnR_0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtDevBtnR_0.ImageIndex = 1
		Me._txtDevBtnR_0.ImageList = Me.ImageList
		Me._txtDevBtnR_0.Location = New System.Drawing.Point(140, 13)
		Me._txtDevBtnR_0.Name = "_txtDevBtnR_0"
		Me._txtDevBtnR_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtDevBtnR_0.Size = New System.Drawing.Size(20, 20)
		Me._txtDevBtnR_0.TabIndex = 315
		Me._txtDevBtnR_0.TabStop = False
		Me._txtDevBtnR_0.UseVisualStyleBackColor = True
		Me._txtDevBtnL_0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtDevBtnL_0.ImageIndex = 0
		Me._txtDevBtnL_0.ImageList = Me.ImageList
		Me._txtDevBtnL_0.Location = New System.Drawing.Point(121, 13)
		Me._txtDevBtnL_0.Name = "_txtDevBtnL_0"
		Me._txtDevBtnL_0.Size = New System.Drawing.Size(20, 20)
		Me._txtDevBtnL_0.TabIndex = 314
		Me._txtDevBtnL_0.TabStop = False
		Me._txtDevBtnL_0.UseVisualStyleBackColor = True
		Me._cmdInit_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
		Me._cmdInit_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdInit_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdInit.SetIndex(Me._cmdInit_1, CType(1, Short))
		Me._cmdInit_1.Location = New System.Drawing.Point(31, 340)
		Me._cmdInit_1.Name = "_cmdInit_1"
		Me._cmdInit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdInit_1.Size = New System.Drawing.Size(100, 22)
		Me._cmdInit_1.TabIndex = 158
		Me._cmdInit_1.TabStop = False
		Me._cmdInit_1.Text = "位置保存"
		Me._cmdInit_1.UseVisualStyleBackColor = False
		Me._cmdInit_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
		Me._cmdInit_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdInit_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdInit.SetIndex(Me._cmdInit_0, CType(0, Short))
		Me._cmdInit_0.Location = New System.Drawing.Point(31, 316)
		Me._cmdInit_0.Name = "_cmdInit_0"
		Me._cmdInit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdInit_0.Size = New System.Drawing.Size(100, 22)
		Me._cmdInit_0.TabIndex = 117
		Me._cmdInit_0.TabStop = False
		Me._cmdInit_0.Text = "初期位置"
		Me._cmdInit_0.UseVisualStyleBackColor = False
		Me._lblDev_14.AutoSize = True
		Me._lblDev_14.BackColor = System.Drawing.SystemColors.Control
		Me._lblDev_14.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDev_14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDev.SetIndex(Me._lblDev_14, CType(14, Short))
		Me._lblDev_14.Location = New System.Drawing.Point(12, 296)
		Me._lblDev_14.Name = "_lblDev_14"
		Me._lblDev_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDev_14.Size = New System.Drawing.Size(21, 13)
		Me._lblDev_14.TabIndex = 157
		Me._lblDev_14.Text = "15"
		Me._lblDev_14.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDev_13.AutoSize = True
		Me._lblDev_13.BackColor = System.Drawing.SystemColors.Control
		Me._lblDev_13.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDev_13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDev.SetIndex(Me._lblDev_13, CType(13, Short))
		Me._lblDev_13.Location = New System.Drawing.Point(12, 276)
		Me._lblDev_13.Name = "_lblDev_13"
		Me._lblDev_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDev_13.Size = New System.Drawing.Size(21, 13)
		Me._lblDev_13.TabIndex = 154
		Me._lblDev_13.Text = "14"
		Me._lblDev_13.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDev_12.AutoSize = True
		Me._lblDev_12.BackColor = System.Drawing.SystemColors.Control
		Me._lblDev_12.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDev_12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDev.SetIndex(Me._lblDev_12, CType(12, Short))
		Me._lblDev_12.Location = New System.Drawing.Point(12, 256)
		Me._lblDev_12.Name = "_lblDev_12"
		Me._lblDev_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDev_12.Size = New System.Drawing.Size(21, 13)
		Me._lblDev_12.TabIndex = 151
		Me._lblDev_12.Text = "13"
		Me._lblDev_12.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDev_11.AutoSize = True
		Me._lblDev_11.BackColor = System.Drawing.SystemColors.Control
		Me._lblDev_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDev_11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDev.SetIndex(Me._lblDev_11, CType(11, Short))
		Me._lblDev_11.Location = New System.Drawing.Point(12, 236)
		Me._lblDev_11.Name = "_lblDev_11"
		Me._lblDev_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDev_11.Size = New System.Drawing.Size(21, 13)
		Me._lblDev_11.TabIndex = 148
		Me._lblDev_11.Text = "12"
		Me._lblDev_11.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDev_10.AutoSize = True
		Me._lblDev_10.BackColor = System.Drawing.SystemColors.Control
		Me._lblDev_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDev_10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDev.SetIndex(Me._lblDev_10, CType(10, Short))
		Me._lblDev_10.Location = New System.Drawing.Point(12, 216)
		Me._lblDev_10.Name = "_lblDev_10"
		Me._lblDev_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDev_10.Size = New System.Drawing.Size(21, 13)
		Me._lblDev_10.TabIndex = 145
		Me._lblDev_10.Text = "11"
		Me._lblDev_10.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDev_9.AutoSize = True
		Me._lblDev_9.BackColor = System.Drawing.SystemColors.Control
		Me._lblDev_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDev_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDev.SetIndex(Me._lblDev_9, CType(9, Short))
		Me._lblDev_9.Location = New System.Drawing.Point(12, 196)
		Me._lblDev_9.Name = "_lblDev_9"
		Me._lblDev_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDev_9.Size = New System.Drawing.Size(21, 13)
		Me._lblDev_9.TabIndex = 142
		Me._lblDev_9.Text = "10"
		Me._lblDev_9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me._lblDev_8.AutoSize = True
		Me._lblDev_8.BackColor = System.Drawing.SystemColors.Control
		Me._lblDev_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDev_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDev.SetIndex(Me._lblDev_8, CType(8, Short))
		Me._lblDev_8.Location = New System.Drawing.Point(16, 176)
		Me._lblDev_8.Name = "_lblDev_8"
		Me._lblDev_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDev_8.Size = New System.Drawing.Size(14, 13)
		Me._lblDev_8.TabIndex = 139
		Me._lblDev_8.Text = "9"
		Me._lblDev_8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me._lblDev_7.AutoSize = True
		Me._lblDev_7.BackColor = System.Drawing.SystemColors.Control
		Me._lblDev_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDev_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDev.SetIndex(Me._lblDev_7, CType(7, Short))
		Me._lblDev_7.Location = New System.Drawing.Point(16, 156)
		Me._lblDev_7.Name = "_lblDev_7"
		Me._lblDev_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDev_7.Size = New System.Drawing.Size(14, 13)
		Me._lblDev_7.TabIndex = 136
		Me._lblDev_7.Text = "8"
		Me._lblDev_7.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDev_6.AutoSize = True
		Me._lblDev_6.BackColor = System.Drawing.SystemColors.Control
		Me._lblDev_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDev_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDev.SetIndex(Me._lblDev_6, CType(6, Short))
		Me._lblDev_6.Location = New System.Drawing.Point(16, 136)
		Me._lblDev_6.Name = "_lblDev_6"
		Me._lblDev_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDev_6.Size = New System.Drawing.Size(14, 13)
		Me._lblDev_6.TabIndex = 133
		Me._lblDev_6.Text = "7"
		Me._lblDev_6.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDev_5.AutoSize = True
		Me._lblDev_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblDev_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDev_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDev.SetIndex(Me._lblDev_5, CType(5, Short))
		Me._lblDev_5.Location = New System.Drawing.Point(16, 116)
		Me._lblDev_5.Name = "_lblDev_5"
		Me._lblDev_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDev_5.Size = New System.Drawing.Size(14, 13)
		Me._lblDev_5.TabIndex = 130
		Me._lblDev_5.Text = "6"
		Me._lblDev_5.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDev_0.AutoSize = True
		Me._lblDev_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblDev_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDev_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDev.SetIndex(Me._lblDev_0, CType(0, Short))
		Me._lblDev_0.Location = New System.Drawing.Point(16, 16)
		Me._lblDev_0.Name = "_lblDev_0"
		Me._lblDev_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDev_0.Size = New System.Drawing.Size(14, 13)
		Me._lblDev_0.TabIndex = 127
		Me._lblDev_0.Text = "1"
		Me._lblDev_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDev_1.AutoSize = True
		Me._lblDev_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblDev_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDev_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDev.SetIndex(Me._lblDev_1, CType(1, Short))
		Me._lblDev_1.Location = New System.Drawing.Point(16, 36)
		Me._lblDev_1.Name = "_lblDev_1"
		Me._lblDev_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDev_1.Size = New System.Drawing.Size(14, 13)
		Me._lblDev_1.TabIndex = 126
		Me._lblDev_1.Text = "2"
		Me._lblDev_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDev_2.AutoSize = True
		Me._lblDev_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblDev_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDev_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDev.SetIndex(Me._lblDev_2, CType(2, Short))
		Me._lblDev_2.Location = New System.Drawing.Point(16, 56)
		Me._lblDev_2.Name = "_lblDev_2"
		Me._lblDev_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDev_2.Size = New System.Drawing.Size(14, 13)
		Me._lblDev_2.TabIndex = 125
		Me._lblDev_2.Text = "3"
		Me._lblDev_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDev_3.AutoSize = True
		Me._lblDev_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblDev_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDev_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDev.SetIndex(Me._lblDev_3, CType(3, Short))
		Me._lblDev_3.Location = New System.Drawing.Point(16, 76)
		Me._lblDev_3.Name = "_lblDev_3"
		Me._lblDev_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDev_3.Size = New System.Drawing.Size(14, 13)
		Me._lblDev_3.TabIndex = 124
		Me._lblDev_3.Text = "4"
		Me._lblDev_3.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblDev_4.AutoSize = True
		Me._lblDev_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblDev_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDev_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDev.SetIndex(Me._lblDev_4, CType(4, Short))
		Me._lblDev_4.Location = New System.Drawing.Point(16, 96)
		Me._lblDev_4.Name = "_lblDev_4"
		Me._lblDev_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDev_4.Size = New System.Drawing.Size(14, 13)
		Me._lblDev_4.TabIndex = 123
		Me._lblDev_4.Text = "5"
		Me._lblDev_4.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.dummy50.AutoSize = True
		Me.dummy50.Location = New System.Drawing.Point(41, 13)
		Me.dummy50.Name = "dummy50"
		Me.dummy50.Size = New System.Drawing.Size(15, 14)
		Me.dummy50.TabIndex = 358
		Me.dummy50.UseVisualStyleBackColor = True
		Me._fraTab_2.BackColor = System.Drawing.SystemColors.Control
		Me._fraTab_2.Controls.Add(Me._fraInfo_10)
		Me._fraTab_2.Controls.Add(Me.fraSpeed2)
		Me._fraTab_2.Controls.Add(Me._fraInfo_8)
		Me._fraTab_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraTab.SetIndex(Me._fraTab_2, CType(2, Short))
		Me._fraTab_2.Location = New System.Drawing.Point(3, 8)
		Me._fraTab_2.Name = "_fraTab_2"
		Me._fraTab_2.Padding = New System.Windows.Forms.Padding(0)
		Me._fraTab_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraTab_2.Size = New System.Drawing.Size(161, 339)
		Me._fraTab_2.TabIndex = 93
		Me._fraTab_2.TabStop = False
		Me._fraInfo_10.BackColor = System.Drawing.SystemColors.Control
		Me._fraInfo_10.Controls.Add(Me._txtSngl_1)
		Me._fraInfo_10.Controls.Add(Me._txtSngl_0)
		Me._fraInfo_10.Controls.Add(Me._lblSngl_0)
		Me._fraInfo_10.Controls.Add(Me._lblSngl_1)
		Me._fraInfo_10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraInfo.SetIndex(Me._fraInfo_10, CType(10, Short))
		Me._fraInfo_10.Location = New System.Drawing.Point(0, 234)
		Me._fraInfo_10.Name = "_fraInfo_10"
		Me._fraInfo_10.Padding = New System.Windows.Forms.Padding(0)
		Me._fraInfo_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraInfo_10.Size = New System.Drawing.Size(161, 57)
		Me._fraInfo_10.TabIndex = 215
		Me._fraInfo_10.TabStop = False
		Me._fraInfo_10.Text = "Singular"
		Me._txtSngl_1.AcceptsReturn = True
		Me._txtSngl_1.BackColor = System.Drawing.SystemColors.Control
		Me._txtSngl_1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._txtSngl_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSngl_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSngl.SetIndex(Me._txtSngl_1, CType(1, Short))
		Me._txtSngl_1.Location = New System.Drawing.Point(64, 32)
		Me._txtSngl_1.MaxLength = 0
		Me._txtSngl_1.Name = "_txtSngl_1"
		Me._txtSngl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSngl_1.Size = New System.Drawing.Size(65, 13)
		Me._txtSngl_1.TabIndex = 217
		Me._txtSngl_1.TabStop = False
		Me._txtSngl_1.Text = "0"
		Me._txtSngl_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtSngl_0.AcceptsReturn = True
		Me._txtSngl_0.BackColor = System.Drawing.SystemColors.Control
		Me._txtSngl_0.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._txtSngl_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSngl_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSngl.SetIndex(Me._txtSngl_0, CType(0, Short))
		Me._txtSngl_0.Location = New System.Drawing.Point(64, 16)
		Me._txtSngl_0.MaxLength = 0
		Me._txtSngl_0.Name = "_txtSngl_0"
		Me._txtSngl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSngl_0.Size = New System.Drawing.Size(65, 13)
		Me._txtSngl_0.TabIndex = 216
		Me._txtSngl_0.TabStop = False
		Me._txtSngl_0.Text = "0"
		Me._txtSngl_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._lblSngl_0.AutoSize = True
		Me._lblSngl_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblSngl_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblSngl_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSngl.SetIndex(Me._lblSngl_0, CType(0, Short))
		Me._lblSngl_0.Location = New System.Drawing.Point(32, 16)
		Me._lblSngl_0.Name = "_lblSngl_0"
		Me._lblSngl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblSngl_0.Size = New System.Drawing.Size(12, 13)
		Me._lblSngl_0.TabIndex = 219
		Me._lblSngl_0.Text = "r"
		Me._lblSngl_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblSngl_1.AutoSize = True
		Me._lblSngl_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblSngl_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblSngl_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSngl.SetIndex(Me._lblSngl_1, CType(1, Short))
		Me._lblSngl_1.Location = New System.Drawing.Point(31, 32)
		Me._lblSngl_1.Name = "_lblSngl_1"
		Me._lblSngl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblSngl_1.Size = New System.Drawing.Size(14, 13)
		Me._lblSngl_1.TabIndex = 218
		Me._lblSngl_1.Text = "5"
		Me._lblSngl_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.fraSpeed2.BackColor = System.Drawing.SystemColors.Control
		Me.fraSpeed2.Controls.Add(Me._optSpeed2_0)
		Me.fraSpeed2.Controls.Add(Me._optSpeed2_1)
		Me.fraSpeed2.Controls.Add(Me._optSpeed2_2)
		Me.fraSpeed2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraSpeed2.Location = New System.Drawing.Point(0, 298)
		Me.fraSpeed2.Name = "fraSpeed2"
		Me.fraSpeed2.Padding = New System.Windows.Forms.Padding(0)
		Me.fraSpeed2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraSpeed2.Size = New System.Drawing.Size(161, 41)
		Me.fraSpeed2.TabIndex = 109
		Me.fraSpeed2.TabStop = False
		Me.fraSpeed2.Text = "操作量"
		Me._optSpeed2_0.AutoSize = True
		Me._optSpeed2_0.BackColor = System.Drawing.SystemColors.Control
		Me._optSpeed2_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optSpeed2_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSpeed2.SetIndex(Me._optSpeed2_0, CType(0, Short))
		Me._optSpeed2_0.Location = New System.Drawing.Point(16, 16)
		Me._optSpeed2_0.Name = "_optSpeed2_0"
		Me._optSpeed2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optSpeed2_0.Size = New System.Drawing.Size(32, 17)
		Me._optSpeed2_0.TabIndex = 41
		Me._optSpeed2_0.Text = "1"
		Me._optSpeed2_0.UseVisualStyleBackColor = False
		Me._optSpeed2_1.AutoSize = True
		Me._optSpeed2_1.BackColor = System.Drawing.SystemColors.Control
		Me._optSpeed2_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optSpeed2_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSpeed2.SetIndex(Me._optSpeed2_1, CType(1, Short))
		Me._optSpeed2_1.Location = New System.Drawing.Point(64, 16)
		Me._optSpeed2_1.Name = "_optSpeed2_1"
		Me._optSpeed2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optSpeed2_1.Size = New System.Drawing.Size(32, 17)
		Me._optSpeed2_1.TabIndex = 42
		Me._optSpeed2_1.Text = "5"
		Me._optSpeed2_1.UseVisualStyleBackColor = False
		Me._optSpeed2_2.AutoSize = True
		Me._optSpeed2_2.BackColor = System.Drawing.SystemColors.Control
		Me._optSpeed2_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._optSpeed2_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSpeed2.SetIndex(Me._optSpeed2_2, CType(2, Short))
		Me._optSpeed2_2.Location = New System.Drawing.Point(112, 16)
		Me._optSpeed2_2.Name = "_optSpeed2_2"
		Me._optSpeed2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optSpeed2_2.Size = New System.Drawing.Size(39, 17)
		Me._optSpeed2_2.TabIndex = 43
		Me._optSpeed2_2.Text = "10"
		Me._optSpeed2_2.UseVisualStyleBackColor = False
		Me._fraInfo_8.BackColor = System.Drawing.SystemColors.Control
		Me._fraInfo_8.Controls.Add(Me._txtCrdntBtnR_8)
		Me._fraInfo_8.Controls.Add(Me._txtCrdntBtnL_8)
		Me._fraInfo_8.Controls.Add(Me._txtCrdntBtnR_7)
		Me._fraInfo_8.Controls.Add(Me._txtCrdntBtnL_7)
		Me._fraInfo_8.Controls.Add(Me._txtCrdntBtnR_6)
		Me._fraInfo_8.Controls.Add(Me._txtCrdntBtnL_6)
		Me._fraInfo_8.Controls.Add(Me._txtCrdntBtnR_5)
		Me._fraInfo_8.Controls.Add(Me._txtCrdntBtnL_5)
		Me._fraInfo_8.Controls.Add(Me._txtCrdntBtnR_4)
		Me._fraInfo_8.Controls.Add(Me._txtCrdnt_7)
		Me._fraInfo_8.Controls.Add(Me._txtCrdntBtnL_4)
		Me._fraInfo_8.Controls.Add(Me._txtCrdntBtnR_3)
		Me._fraInfo_8.Controls.Add(Me._txtCrdntBtnL_3)
		Me._fraInfo_8.Controls.Add(Me._txtCrdntBtnR_2)
		Me._fraInfo_8.Controls.Add(Me._txtCrdntBtnL_2)
		Me._fraInfo_8.Controls.Add(Me._txtCrdntBtnR_1)
		Me._fraInfo_8.Controls.Add(Me._txtCrdntBtnL_1)
		Me._fraInfo_8.Controls.Add(Me._txtCrdntBtnR_0)
		Me._fraInfo_8.Controls.Add(Me._txtCrdntBtnL_0)
		Me._fraInfo_8.Controls.Add(Me._txtCrdnt_6)
		Me._fraInfo_8.Controls.Add(Me._txtCrdnt_8)
		Me._fraInfo_8.Controls.Add(Me._optRCrdnt_1)
		Me._fraInfo_8.Controls.Add(Me._optRCrdnt_0)
		Me._fraInfo_8.Controls.Add(Me._txtCrdnt_4)
		Me._fraInfo_8.Controls.Add(Me._txtCrdnt_0)
		Me._fraInfo_8.Controls.Add(Me._txtCrdnt_1)
		Me._fraInfo_8.Controls.Add(Me._txtCrdnt_2)
		Me._fraInfo_8.Controls.Add(Me._txtCrdnt_3)
		Me._fraInfo_8.Controls.Add(Me._txtCrdnt_5)
		Me._fraInfo_8.Controls.Add(Me._lblCrdnt_6)
		Me._fraInfo_8.Controls.Add(Me._lblCrdnt_7)
		Me._fraInfo_8.Controls.Add(Me._lblCrdnt_8)
		Me._fraInfo_8.Controls.Add(Me._lblCrdnt_0)
		Me._fraInfo_8.Controls.Add(Me._lblCrdnt_1)
		Me._fraInfo_8.Controls.Add(Me._lblCrdnt_2)
		Me._fraInfo_8.Controls.Add(Me._lblCrdnt_3)
		Me._fraInfo_8.Controls.Add(Me._lblCrdnt_4)
		Me._fraInfo_8.Controls.Add(Me._lblCrdnt_5)
		Me._fraInfo_8.Controls.Add(Me.dummy30)
		Me._fraInfo_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraInfo.SetIndex(Me._fraInfo_8, CType(8, Short))
		Me._fraInfo_8.Location = New System.Drawing.Point(0, 0)
		Me._fraInfo_8.Name = "_fraInfo_8"
		Me._fraInfo_8.Padding = New System.Windows.Forms.Padding(0)
		Me._fraInfo_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraInfo_8.Size = New System.Drawing.Size(161, 227)
		Me._fraInfo_8.TabIndex = 94
		Me._fraInfo_8.TabStop = False
		Me._fraInfo_8.Text = "ﾛﾎﾞｯﾄ"
		Me._txtCrdntBtnR_8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnR_8.ImageIndex = 1
		Me._txtCrdntBtnR_8.ImageList = Me.ImageList
		Me._txtCrdntBtnR_8.Location = New System.Drawing.Point(140, 202)
		Me._txtCrdntBtnR_8.Name = "_txtCrdntBtnR_8"
		Me._txtCrdntBtnR_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdntBtnR_8.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnR_8.TabIndex = 265
		Me._txtCrdntBtnR_8.TabStop = False
		Me._txtCrdntBtnR_8.UseVisualStyleBackColor = True
		Me._txtCrdntBtnL_8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnL_8.ImageIndex = 0
		Me._txtCrdntBtnL_8.ImageList = Me.ImageList
		Me._txtCrdntBtnL_8.Location = New System.Drawing.Point(121, 202)
		Me._txtCrdntBtnL_8.Name = "_txtCrdntBtnL_8"
		Me._txtCrdntBtnL_8.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnL_8.TabIndex = 264
		Me._txtCrdntBtnL_8.TabStop = False
		Me._txtCrdntBtnL_8.UseVisualStyleBackColor = True
		Me._txtCrdntBtnR_7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnR_7.ImageIndex = 1
		Me._txtCrdntBtnR_7.ImageList = Me.ImageList
		Me._txtCrdntBtnR_7.Location = New System.Drawing.Point(140, 182)
		Me._txtCrdntBtnR_7.Name = "_txtCrdntBtnR_7"
		Me._txtCrdntBtnR_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdntBtnR_7.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnR_7.TabIndex = 262
		Me._txtCrdntBtnR_7.TabStop = False
		Me._txtCrdntBtnR_7.UseVisualStyleBackColor = True
		Me._txtCrdntBtnL_7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnL_7.ImageIndex = 0
		Me._txtCrdntBtnL_7.ImageList = Me.ImageList
		Me._txtCrdntBtnL_7.Location = New System.Drawing.Point(121, 182)
		Me._txtCrdntBtnL_7.Name = "_txtCrdntBtnL_7"
		Me._txtCrdntBtnL_7.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnL_7.TabIndex = 261
		Me._txtCrdntBtnL_7.TabStop = False
		Me._txtCrdntBtnL_7.UseVisualStyleBackColor = True
		Me._txtCrdntBtnR_6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnR_6.ImageIndex = 1
		Me._txtCrdntBtnR_6.ImageList = Me.ImageList
		Me._txtCrdntBtnR_6.Location = New System.Drawing.Point(140, 162)
		Me._txtCrdntBtnR_6.Name = "_txtCrdntBtnR_6"
		Me._txtCrdntBtnR_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdntBtnR_6.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnR_6.TabIndex = 259
		Me._txtCrdntBtnR_6.TabStop = False
		Me._txtCrdntBtnR_6.UseVisualStyleBackColor = True
		Me._txtCrdntBtnL_6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnL_6.ImageIndex = 0
		Me._txtCrdntBtnL_6.ImageList = Me.ImageList
		Me._txtCrdntBtnL_6.Location = New System.Drawing.Point(121, 162)
		Me._txtCrdntBtnL_6.Name = "_txtCrdntBtnL_6"
		Me._txtCrdntBtnL_6.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnL_6.TabIndex = 258
		Me._txtCrdntBtnL_6.TabStop = False
		Me._txtCrdntBtnL_6.UseVisualStyleBackColor = True
		Me._txtCrdntBtnR_5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnR_5.ImageIndex = 1
		Me._txtCrdntBtnR_5.ImageList = Me.ImageList
		Me._txtCrdntBtnR_5.Location = New System.Drawing.Point(140, 137)
		Me._txtCrdntBtnR_5.Name = "_txtCrdntBtnR_5"
		Me._txtCrdntBtnR_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCrdntBtnR_5.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnR_5.TabIndex = 256
		Me._txtCrdntBtnR_5.TabStop = False
		Me._txtCrdntBtnR_5.UseVisualStyleBackColor = True
		Me._txtCrdntBtnL_5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnL_5.ImageIndex = 0
		Me._txtCrdntBtnL_5.ImageList = Me.ImageList
		Me._txtCrdntBtnL_5.Location = New System.Drawing.Point(121, 137)
		Me._txtCrdntBtnL_5.Name = "_txtCrdntBtnL_5"
		Me._txtCrdntBtnL_5.Size = New System.Drawing.Size(20, 20)
		Me._txtCrdntBtnL_5.TabIndex = 255
		Me._txtCrdntBtnL_5.TabStop = False
		Me._txtCrdntBtnL_5.UseVisualStyleBackColor = True
		Me._txtCrdntBtnR_4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtCrdntBtnR_4.ImageIndex = 1
		Me._txtCrdntBtnR_4.ImageList = Me.ImageList
		Me._txtCrdntBtnR_4.Location = New System.Drawing.Point(140, 117)
	End Sub
End Class
