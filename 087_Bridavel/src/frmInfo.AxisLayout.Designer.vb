Partial Friend Class frmInfo
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
		Me._txtCursor_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCursor.SetIndex(_txtCursor_1, CType(1, Short))
		Me._txtCursor_1.Location = New System.Drawing.Point(64, 32)
		Me._txtCursor_1.MaxLength = 0
		Me._txtCursor_1.Name = "_txtCursor_1"
		Me._txtCursor_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCursor_1.Size = New System.Drawing.Size(65, 13)
		Me._txtCursor_1.TabIndex = 15
		Me._txtCursor_1.TabStop = False
		Me._txtCursor_1.Text = "0"
		Me._txtCursor_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtCursor_2.AcceptsReturn = True
		Me._txtCursor_2.BackColor = System.Drawing.SystemColors.Control
		Me._txtCursor_2.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._txtCursor_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCursor_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCursor.SetIndex(_txtCursor_2, CType(2, Short))
		Me._txtCursor_2.Location = New System.Drawing.Point(64, 48)
		Me._txtCursor_2.MaxLength = 0
		Me._txtCursor_2.Name = "_txtCursor_2"
		Me._txtCursor_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCursor_2.Size = New System.Drawing.Size(65, 13)
		Me._txtCursor_2.TabIndex = 16
		Me._txtCursor_2.TabStop = False
		Me._txtCursor_2.Text = "0"
		Me._txtCursor_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtCursor_4.AcceptsReturn = True
		Me._txtCursor_4.BackColor = System.Drawing.SystemColors.Control
		Me._txtCursor_4.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._txtCursor_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCursor_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCursor.SetIndex(_txtCursor_4, CType(4, Short))
		Me._txtCursor_4.Location = New System.Drawing.Point(64, 80)
		Me._txtCursor_4.MaxLength = 0
		Me._txtCursor_4.Name = "_txtCursor_4"
		Me._txtCursor_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCursor_4.Size = New System.Drawing.Size(65, 13)
		Me._txtCursor_4.TabIndex = 18
		Me._txtCursor_4.TabStop = False
		Me._txtCursor_4.Text = "0"
		Me._txtCursor_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._lblCursor_3.AutoSize = True
		Me._lblCursor_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblCursor_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCursor_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCursor.SetIndex(_lblCursor_3, CType(3, Short))
		Me._lblCursor_3.Location = New System.Drawing.Point(32, 16)
		Me._lblCursor_3.Name = "_lblCursor_3"
		Me._lblCursor_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCursor_3.Size = New System.Drawing.Size(14, 13)
		Me._lblCursor_3.TabIndex = 78
		Me._lblCursor_3.Text = "L"
		Me._lblCursor_3.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblCursor_0.AutoSize = True
		Me._lblCursor_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblCursor_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCursor_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCursor.SetIndex(_lblCursor_0, CType(0, Short))
		Me._lblCursor_0.Location = New System.Drawing.Point(32, 64)
		Me._lblCursor_0.Name = "_lblCursor_0"
		Me._lblCursor_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCursor_0.Size = New System.Drawing.Size(15, 13)
		Me._lblCursor_0.TabIndex = 77
		Me._lblCursor_0.Text = "X"
		Me._lblCursor_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblCursor_1.AutoSize = True
		Me._lblCursor_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblCursor_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCursor_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCursor.SetIndex(_lblCursor_1, CType(1, Short))
		Me._lblCursor_1.Location = New System.Drawing.Point(32, 80)
		Me._lblCursor_1.Name = "_lblCursor_1"
		Me._lblCursor_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCursor_1.Size = New System.Drawing.Size(15, 13)
		Me._lblCursor_1.TabIndex = 76
		Me._lblCursor_1.Text = "Y"
		Me._lblCursor_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblCursor_2.AutoSize = True
		Me._lblCursor_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblCursor_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCursor_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCursor.SetIndex(_lblCursor_2, CType(2, Short))
		Me._lblCursor_2.Location = New System.Drawing.Point(32, 96)
		Me._lblCursor_2.Name = "_lblCursor_2"
		Me._lblCursor_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCursor_2.Size = New System.Drawing.Size(14, 13)
		Me._lblCursor_2.TabIndex = 75
		Me._lblCursor_2.Text = "Z"
		Me._lblCursor_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblCursor_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblCursor_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCursor_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCursor.SetIndex(_lblCursor_5, CType(5, Short))
		Me._lblCursor_5.Location = New System.Drawing.Point(16, 48)
		Me._lblCursor_5.Name = "_lblCursor_5"
		Me._lblCursor_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCursor_5.Size = New System.Drawing.Size(41, 17)
		Me._lblCursor_5.TabIndex = 74
		Me._lblCursor_5.Text = "Angle"
		Me._lblCursor_5.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblCursor_4.AutoSize = True
		Me._lblCursor_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblCursor_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCursor_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCursor.SetIndex(_lblCursor_4, CType(4, Short))
		Me._lblCursor_4.Location = New System.Drawing.Point(32, 32)
		Me._lblCursor_4.Name = "_lblCursor_4"
		Me._lblCursor_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCursor_4.Size = New System.Drawing.Size(26, 13)
		Me._lblCursor_4.TabIndex = 73
		Me._lblCursor_4.Text = "Lxy"
		Me._lblCursor_4.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._fraInfo_1.BackColor = System.Drawing.SystemColors.Control
		Me._fraInfo_1.Controls.Add(_txtMouse_0)
		Me._fraInfo_1.Controls.Add(_txtMouse_1)
		Me._fraInfo_1.Controls.Add(_txtMouse_2)
		Me._fraInfo_1.Controls.Add(_lblMouse_0)
		Me._fraInfo_1.Controls.Add(_lblMouse_1)
		Me._fraInfo_1.Controls.Add(_lblMouse_2)
		Me._fraInfo_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraInfo.SetIndex(_fraInfo_1, CType(1, Short))
		Me._fraInfo_1.Location = New System.Drawing.Point(0, 0)
		Me._fraInfo_1.Name = "_fraInfo_1"
		Me._fraInfo_1.Padding = New System.Windows.Forms.Padding(0)
		Me._fraInfo_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraInfo_1.Size = New System.Drawing.Size(161, 73)
		Me._fraInfo_1.TabIndex = 63
		Me._fraInfo_1.TabStop = False
		Me._fraInfo_1.Text = "ﾏｳｽｶｰｿﾙ位置"
		Me._txtMouse_0.AcceptsReturn = True
		Me._txtMouse_0.BackColor = System.Drawing.SystemColors.Control
		Me._txtMouse_0.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._txtMouse_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtMouse_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMouse.SetIndex(_txtMouse_0, CType(0, Short))
		Me._txtMouse_0.Location = New System.Drawing.Point(64, 16)
		Me._txtMouse_0.MaxLength = 0
		Me._txtMouse_0.Name = "_txtMouse_0"
		Me._txtMouse_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtMouse_0.Size = New System.Drawing.Size(65, 13)
		Me._txtMouse_0.TabIndex = 8
		Me._txtMouse_0.TabStop = False
		Me._txtMouse_0.Text = "0"
		Me._txtMouse_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtMouse_1.AcceptsReturn = True
		Me._txtMouse_1.BackColor = System.Drawing.SystemColors.Control
		Me._txtMouse_1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._txtMouse_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtMouse_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMouse.SetIndex(_txtMouse_1, CType(1, Short))
		Me._txtMouse_1.Location = New System.Drawing.Point(64, 32)
		Me._txtMouse_1.MaxLength = 0
		Me._txtMouse_1.Name = "_txtMouse_1"
		Me._txtMouse_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtMouse_1.Size = New System.Drawing.Size(65, 13)
		Me._txtMouse_1.TabIndex = 9
		Me._txtMouse_1.TabStop = False
		Me._txtMouse_1.Text = "0"
		Me._txtMouse_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtMouse_2.AcceptsReturn = True
		Me._txtMouse_2.BackColor = System.Drawing.SystemColors.Control
		Me._txtMouse_2.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._txtMouse_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtMouse_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMouse.SetIndex(_txtMouse_2, CType(2, Short))
		Me._txtMouse_2.Location = New System.Drawing.Point(64, 48)
		Me._txtMouse_2.MaxLength = 0
		Me._txtMouse_2.Name = "_txtMouse_2"
		Me._txtMouse_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtMouse_2.Size = New System.Drawing.Size(65, 13)
		Me._txtMouse_2.TabIndex = 10
		Me._txtMouse_2.TabStop = False
		Me._txtMouse_2.Text = "0"
		Me._txtMouse_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._lblMouse_0.AutoSize = True
		Me._lblMouse_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblMouse_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMouse_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMouse.SetIndex(_lblMouse_0, CType(0, Short))
		Me._lblMouse_0.Location = New System.Drawing.Point(32, 16)
		Me._lblMouse_0.Name = "_lblMouse_0"
		Me._lblMouse_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMouse_0.Size = New System.Drawing.Size(15, 13)
		Me._lblMouse_0.TabIndex = 66
		Me._lblMouse_0.Text = "X"
		Me._lblMouse_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblMouse_1.AutoSize = True
		Me._lblMouse_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblMouse_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMouse_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMouse.SetIndex(_lblMouse_1, CType(1, Short))
		Me._lblMouse_1.Location = New System.Drawing.Point(32, 32)
		Me._lblMouse_1.Name = "_lblMouse_1"
		Me._lblMouse_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMouse_1.Size = New System.Drawing.Size(15, 13)
		Me._lblMouse_1.TabIndex = 65
		Me._lblMouse_1.Text = "Y"
		Me._lblMouse_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblMouse_2.AutoSize = True
		Me._lblMouse_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblMouse_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMouse_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMouse.SetIndex(_lblMouse_2, CType(2, Short))
		Me._lblMouse_2.Location = New System.Drawing.Point(32, 48)
		Me._lblMouse_2.Name = "_lblMouse_2"
		Me._lblMouse_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMouse_2.Size = New System.Drawing.Size(14, 13)
		Me._lblMouse_2.TabIndex = 64
		Me._lblMouse_2.Text = "Z"
		Me._lblMouse_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._fraInfo_2.BackColor = System.Drawing.SystemColors.Control
		Me._fraInfo_2.Controls.Add(_txtMouse_3)
		Me._fraInfo_2.Controls.Add(_txtMouse_4)
		Me._fraInfo_2.Controls.Add(_txtMouse_5)
		Me._fraInfo_2.Controls.Add(_lblMouse_3)
		Me._fraInfo_2.Controls.Add(_lblMouse_4)
		Me._fraInfo_2.Controls.Add(_lblMouse_5)
		Me._fraInfo_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraInfo.SetIndex(_fraInfo_2, CType(2, Short))
		Me._fraInfo_2.Location = New System.Drawing.Point(0, 80)
		Me._fraInfo_2.Name = "_fraInfo_2"
		Me._fraInfo_2.Padding = New System.Windows.Forms.Padding(0)
		Me._fraInfo_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraInfo_2.Size = New System.Drawing.Size(161, 73)
		Me._fraInfo_2.TabIndex = 59
		Me._fraInfo_2.TabStop = False
		Me._fraInfo_2.Text = "ﾛﾎﾞｯﾄ座標"
		Me._txtMouse_3.AcceptsReturn = True
		Me._txtMouse_3.BackColor = System.Drawing.SystemColors.Control
		Me._txtMouse_3.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._txtMouse_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtMouse_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMouse.SetIndex(_txtMouse_3, CType(3, Short))
		Me._txtMouse_3.Location = New System.Drawing.Point(64, 16)
		Me._txtMouse_3.MaxLength = 0
		Me._txtMouse_3.Name = "_txtMouse_3"
		Me._txtMouse_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtMouse_3.Size = New System.Drawing.Size(65, 13)
		Me._txtMouse_3.TabIndex = 11
		Me._txtMouse_3.TabStop = False
		Me._txtMouse_3.Text = "0"
		Me._txtMouse_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtMouse_4.AcceptsReturn = True
		Me._txtMouse_4.BackColor = System.Drawing.SystemColors.Control
		Me._txtMouse_4.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._txtMouse_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtMouse_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMouse.SetIndex(_txtMouse_4, CType(4, Short))
		Me._txtMouse_4.Location = New System.Drawing.Point(64, 32)
		Me._txtMouse_4.MaxLength = 0
		Me._txtMouse_4.Name = "_txtMouse_4"
		Me._txtMouse_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtMouse_4.Size = New System.Drawing.Size(65, 13)
		Me._txtMouse_4.TabIndex = 12
		Me._txtMouse_4.TabStop = False
		Me._txtMouse_4.Text = "0"
		Me._txtMouse_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtMouse_5.AcceptsReturn = True
		Me._txtMouse_5.BackColor = System.Drawing.SystemColors.Control
		Me._txtMouse_5.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._txtMouse_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtMouse_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMouse.SetIndex(_txtMouse_5, CType(5, Short))
		Me._txtMouse_5.Location = New System.Drawing.Point(64, 48)
		Me._txtMouse_5.MaxLength = 0
		Me._txtMouse_5.Name = "_txtMouse_5"
		Me._txtMouse_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtMouse_5.Size = New System.Drawing.Size(65, 13)
		Me._txtMouse_5.TabIndex = 13
		Me._txtMouse_5.TabStop = False
		Me._txtMouse_5.Text = "0"
		Me._txtMouse_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._lblMouse_3.AutoSize = True
		Me._lblMouse_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblMouse_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMouse_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMouse.SetIndex(_lblMouse_3, CType(3, Short))
		Me._lblMouse_3.Location = New System.Drawing.Point(32, 48)
		Me._lblMouse_3.Name = "_lblMouse_3"
		Me._lblMouse_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMouse_3.Size = New System.Drawing.Size(14, 13)
		Me._lblMouse_3.TabIndex = 62
		Me._lblMouse_3.Text = "Z"
		Me._lblMouse_3.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblMouse_4.AutoSize = True
		Me._lblMouse_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblMouse_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMouse_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMouse.SetIndex(_lblMouse_4, CType(4, Short))
		Me._lblMouse_4.Location = New System.Drawing.Point(32, 32)
		Me._lblMouse_4.Name = "_lblMouse_4"
		Me._lblMouse_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMouse_4.Size = New System.Drawing.Size(15, 13)
		Me._lblMouse_4.TabIndex = 61
		Me._lblMouse_4.Text = "Y"
		Me._lblMouse_4.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblMouse_5.AutoSize = True
		Me._lblMouse_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblMouse_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMouse_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMouse.SetIndex(_lblMouse_5, CType(5, Short))
		Me._lblMouse_5.Location = New System.Drawing.Point(32, 16)
		Me._lblMouse_5.Name = "_lblMouse_5"
		Me._lblMouse_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMouse_5.Size = New System.Drawing.Size(15, 13)
		Me._lblMouse_5.TabIndex = 60
		Me._lblMouse_5.Text = "X"
		Me._lblMouse_5.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._fraTab_3.BackColor = System.Drawing.SystemColors.Control
		Me._fraTab_3.Controls.Add(fraSpeed1)
		Me._fraTab_3.Controls.Add(_fraInfo_0)
		Me._fraTab_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraTab.SetIndex(_fraTab_3, CType(3, Short))
		Me._fraTab_3.Location = New System.Drawing.Point(3, 8)
		Me._fraTab_3.Name = "_fraTab_3"
		Me._fraTab_3.Padding = New System.Windows.Forms.Padding(0)
		Me._fraTab_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraTab_3.Size = New System.Drawing.Size(161, 401)
		Me._fraTab_3.TabIndex = 0
		Me._fraTab_3.TabStop = False
		Me.fraSpeed1.BackColor = System.Drawing.SystemColors.Control
		Me.fraSpeed1.Controls.Add(_optSpeed1_2)
		Me.fraSpeed1.Controls.Add(_optSpeed1_1)
		Me.fraSpeed1.Controls.Add(_optSpeed1_0)
		Me.fraSpeed1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraSpeed1.Location = New System.Drawing.Point(0, 360)
		Me.fraSpeed1.Name = "fraSpeed1"
		Me.fraSpeed1.Padding = New System.Windows.Forms.Padding(0)
		Me.fraSpeed1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraSpeed1.Size = New System.Drawing.Size(161, 41)
		Me.fraSpeed1.TabIndex = 108
		Me.fraSpeed1.TabStop = False
		Me.fraSpeed1.Text = "操作量"
		Me._optSpeed1_2.AutoSize = True
		Me._optSpeed1_2.BackColor = System.Drawing.SystemColors.Control
		Me._optSpeed1_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._optSpeed1_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSpeed1.SetIndex(_optSpeed1_2, CType(2, Short))
		Me._optSpeed1_2.Location = New System.Drawing.Point(112, 16)
		Me._optSpeed1_2.Name = "_optSpeed1_2"
		Me._optSpeed1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optSpeed1_2.Size = New System.Drawing.Size(36, 17)
		Me._optSpeed1_2.TabIndex = 34
		Me._optSpeed1_2.Text = "Hi"
		Me._optSpeed1_2.UseVisualStyleBackColor = False
		Me._optSpeed1_1.AutoSize = True
		Me._optSpeed1_1.BackColor = System.Drawing.SystemColors.Control
		Me._optSpeed1_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optSpeed1_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSpeed1.SetIndex(_optSpeed1_1, CType(1, Short))
		Me._optSpeed1_1.Location = New System.Drawing.Point(64, 16)
		Me._optSpeed1_1.Name = "_optSpeed1_1"
		Me._optSpeed1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optSpeed1_1.Size = New System.Drawing.Size(44, 17)
		Me._optSpeed1_1.TabIndex = 33
		Me._optSpeed1_1.Text = "Std"
		Me._optSpeed1_1.UseVisualStyleBackColor = False
		Me._optSpeed1_0.AutoSize = True
		Me._optSpeed1_0.BackColor = System.Drawing.SystemColors.Control
		Me._optSpeed1_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optSpeed1_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSpeed1.SetIndex(_optSpeed1_0, CType(0, Short))
		Me._optSpeed1_0.Location = New System.Drawing.Point(16, 16)
		Me._optSpeed1_0.Name = "_optSpeed1_0"
		Me._optSpeed1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optSpeed1_0.Size = New System.Drawing.Size(47, 17)
		Me._optSpeed1_0.TabIndex = 32
		Me._optSpeed1_0.Text = "Low"
		Me._optSpeed1_0.UseVisualStyleBackColor = False
		Me._fraInfo_0.BackColor = System.Drawing.SystemColors.Control
		Me._fraInfo_0.Controls.Add(_txtAxisBtnR_14)
		Me._fraInfo_0.Controls.Add(_txtAxisBtnL_14)
		Me._fraInfo_0.Controls.Add(_txtAxisBtnR_13)
		Me._fraInfo_0.Controls.Add(_txtAxisBtnL_13)
		Me._fraInfo_0.Controls.Add(_txtAxisBtnR_12)
		Me._fraInfo_0.Controls.Add(_txtAxisBtnL_12)
		Me._fraInfo_0.Controls.Add(_txtAxisBtnR_11)
		Me._fraInfo_0.Controls.Add(_txtAxisBtnL_11)
		Me._fraInfo_0.Controls.Add(_txtAxisBtnR_10)
		Me._fraInfo_0.Controls.Add(_txtAxis_6)
		Me._fraInfo_0.Controls.Add(_txtAxisBtnL_10)
		Me._fraInfo_0.Controls.Add(_txtAxis_7)
		Me._fraInfo_0.Controls.Add(_txtAxisBtnR_9)
		Me._fraInfo_0.Controls.Add(_txtAxis_8)
		Me._fraInfo_0.Controls.Add(_txtAxisBtnL_9)
		Me._fraInfo_0.Controls.Add(_txtAxis_9)
		Me._fraInfo_0.Controls.Add(_txtAxisBtnR_8)
		Me._fraInfo_0.Controls.Add(_txtAxis_10)
		Me._fraInfo_0.Controls.Add(_txtAxisBtnL_8)
		Me._fraInfo_0.Controls.Add(_txtAxis_11)
		Me._fraInfo_0.Controls.Add(_txtAxisBtnR_7)
		Me._fraInfo_0.Controls.Add(_txtAxis_12)
		Me._fraInfo_0.Controls.Add(_txtAxisBtnL_7)
		Me._fraInfo_0.Controls.Add(_txtAxis_13)
		Me._fraInfo_0.Controls.Add(_txtAxisBtnR_6)
		Me._fraInfo_0.Controls.Add(_txtAxis_14)
		Me._fraInfo_0.Controls.Add(_txtAxisBtnL_6)
		Me._fraInfo_0.Controls.Add(_txtAxis_5)
		Me._fraInfo_0.Controls.Add(_txtAxisBtnR_5)
		Me._fraInfo_0.Controls.Add(_txtAxis_3)
		Me._fraInfo_0.Controls.Add(_txtAxisBtnL_5)
		Me._fraInfo_0.Controls.Add(_txtAxis_2)
		Me._fraInfo_0.Controls.Add(_txtAxisBtnR_4)
		Me._fraInfo_0.Controls.Add(_txtAxis_4)
		Me._fraInfo_0.Controls.Add(_txtAxisBtnL_4)
		Me._fraInfo_0.Controls.Add(_txtAxis_1)
		Me._fraInfo_0.Controls.Add(_txtAxisBtnR_3)
		Me._fraInfo_0.Controls.Add(_txtAxis_0)
		Me._fraInfo_0.Controls.Add(_txtAxisBtnL_3)
		Me._fraInfo_0.Controls.Add(_txtAxisBtnR_2)
		Me._fraInfo_0.Controls.Add(_txtAxisBtnL_2)
		Me._fraInfo_0.Controls.Add(_txtAxisBtnR_1)
		Me._fraInfo_0.Controls.Add(_txtAxisBtnL_1)
		Me._fraInfo_0.Controls.Add(_txtAxisBtnR_0)
		Me._fraInfo_0.Controls.Add(_txtAxisBtnL_0)
		Me._fraInfo_0.Controls.Add(_optRAxis_1)
		Me._fraInfo_0.Controls.Add(_optRAxis_0)
		Me._fraInfo_0.Controls.Add(_lblAxis_6)
		Me._fraInfo_0.Controls.Add(_lblAxis_7)
		Me._fraInfo_0.Controls.Add(_lblAxis_8)
		Me._fraInfo_0.Controls.Add(_lblAxis_9)
		Me._fraInfo_0.Controls.Add(_lblAxis_10)
		Me._fraInfo_0.Controls.Add(_lblAxis_11)
		Me._fraInfo_0.Controls.Add(_lblAxis_12)
		Me._fraInfo_0.Controls.Add(_lblAxis_13)
		Me._fraInfo_0.Controls.Add(_lblAxis_14)
		Me._fraInfo_0.Controls.Add(_lblAxis_5)
		Me._fraInfo_0.Controls.Add(_lblAxis_4)
		Me._fraInfo_0.Controls.Add(_lblAxis_3)
		Me._fraInfo_0.Controls.Add(_lblAxis_2)
		Me._fraInfo_0.Controls.Add(_lblAxis_1)
		Me._fraInfo_0.Controls.Add(_lblAxis_0)
		Me._fraInfo_0.Controls.Add(dummy40)
		Me._fraInfo_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraInfo.SetIndex(_fraInfo_0, CType(0, Short))
		Me._fraInfo_0.Location = New System.Drawing.Point(0, 0)
		Me._fraInfo_0.Name = "_fraInfo_0"
		Me._fraInfo_0.Padding = New System.Windows.Forms.Padding(0)
		Me._fraInfo_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraInfo_0.Size = New System.Drawing.Size(161, 353)
		Me._fraInfo_0.TabIndex = 46
		Me._fraInfo_0.TabStop = False
		Me._fraInfo_0.Text = "ﾛﾎﾞｯﾄ"
		Me._txtAxisBtnR_14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtAxisBtnR_14.ImageIndex = 1
		Me._txtAxisBtnR_14.ImageList = Me.ImageList
		Me._txtAxisBtnR_14.Location = New System.Drawing.Point(140, 326)
		Me._txtAxisBtnR_14.Name = "_txtAxisBtnR_14"
		Me._txtAxisBtnR_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAxisBtnR_14.Size = New System.Drawing.Size(20, 20)
		Me._txtAxisBtnR_14.TabIndex = 312
		Me._txtAxisBtnR_14.TabStop = False
		Me._txtAxisBtnR_14.UseVisualStyleBackColor = True
		Me._txtAxisBtnL_14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtAxisBtnL_14.ImageIndex = 0
		Me._txtAxisBtnL_14.ImageList = Me.ImageList
		Me._txtAxisBtnL_14.Location = New System.Drawing.Point(121, 326)
		Me._txtAxisBtnL_14.Name = "_txtAxisBtnL_14"
		Me._txtAxisBtnL_14.Size = New System.Drawing.Size(20, 20)
		Me._txtAxisBtnL_14.TabIndex = 311
		Me._txtAxisBtnL_14.TabStop = False
		Me._txtAxisBtnL_14.UseVisualStyleBackColor = True
		Me._txtAxisBtnR_13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtAxisBtnR_13.ImageIndex = 1
		Me._txtAxisBtnR_13.ImageList = Me.ImageList
		Me._txtAxisBtnR_13.Location = New System.Drawing.Point(140, 306)
		Me._txtAxisBtnR_13.Name = "_txtAxisBtnR_13"
		Me._txtAxisBtnR_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAxisBtnR_13.Size = New System.Drawing.Size(20, 20)
		Me._txtAxisBtnR_13.TabIndex = 309
		Me._txtAxisBtnR_13.TabStop = False
		Me._txtAxisBtnR_13.UseVisualStyleBackColor = True
		Me._txtAxisBtnL_13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtAxisBtnL_13.ImageIndex = 0
		Me._txtAxisBtnL_13.ImageList = Me.ImageList
		Me._txtAxisBtnL_13.Location = New System.Drawing.Point(121, 306)
		Me._txtAxisBtnL_13.Name = "_txtAxisBtnL_13"
		Me._txtAxisBtnL_13.Size = New System.Drawing.Size(20, 20)
		Me._txtAxisBtnL_13.TabIndex = 308
		Me._txtAxisBtnL_13.TabStop = False
		Me._txtAxisBtnL_13.UseVisualStyleBackColor = True
		Me._txtAxisBtnR_12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtAxisBtnR_12.ImageIndex = 1
		Me._txtAxisBtnR_12.ImageList = Me.ImageList
		Me._txtAxisBtnR_12.Location = New System.Drawing.Point(140, 286)
		Me._txtAxisBtnR_12.Name = "_txtAxisBtnR_12"
		Me._txtAxisBtnR_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAxisBtnR_12.Size = New System.Drawing.Size(20, 20)
		Me._txtAxisBtnR_12.TabIndex = 306
		Me._txtAxisBtnR_12.TabStop = False
		Me._txtAxisBtnR_12.UseVisualStyleBackColor = True
		Me._txtAxisBtnL_12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtAxisBtnL_12.ImageIndex = 0
		Me._txtAxisBtnL_12.ImageList = Me.ImageList
		Me._txtAxisBtnL_12.Location = New System.Drawing.Point(121, 286)
		Me._txtAxisBtnL_12.Name = "_txtAxisBtnL_12"
		Me._txtAxisBtnL_12.Size = New System.Drawing.Size(20, 20)
		Me._txtAxisBtnL_12.TabIndex = 305
		Me._txtAxisBtnL_12.TabStop = False
		Me._txtAxisBtnL_12.UseVisualStyleBackColor = True
		Me._txtAxisBtnR_11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtAxisBtnR_11.ImageIndex = 1
		Me._txtAxisBtnR_11.ImageList = Me.ImageList
		Me._txtAxisBtnR_11.Location = New System.Drawing.Point(140, 266)
		Me._txtAxisBtnR_11.Name = "_txtAxisBtnR_11"
		Me._txtAxisBtnR_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAxisBtnR_11.Size = New System.Drawing.Size(20, 20)
		Me._txtAxisBtnR_11.TabIndex = 303
		Me._txtAxisBtnR_11.TabStop = False
		Me._txtAxisBtnR_11.UseVisualStyleBackColor = True
		Me._txtAxisBtnL_11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtAxisBtnL_11.ImageIndex = 0
		Me._txtAxisBtnL_11.ImageList = Me.ImageList
		Me._txtAxisBtnL_11.Location = New System.Drawing.Point(121, 266)
		Me._txtAxisBtnL_11.Name = "_txtAxisBtnL_11"
		Me._txtAxisBtnL_11.Size = New System.Drawing.Size(20, 20)
		Me._txtAxisBtnL_11.TabIndex = 302
		Me._txtAxisBtnL_11.TabStop = False
		Me._txtAxisBtnL_11.UseVisualStyleBackColor = True
		Me._txtAxisBtnR_10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtAxisBtnR_10.ImageIndex = 1
		Me._txtAxisBtnR_10.ImageList = Me.ImageList
		Me._txtAxisBtnR_10.Location = New System.Drawing.Point(140, 246)
		Me._txtAxisBtnR_10.Name = "_txtAxisBtnR_10"
		Me._txtAxisBtnR_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAxisBtnR_10.Size = New System.Drawing.Size(20, 20)
		Me._txtAxisBtnR_10.TabIndex = 300
		Me._txtAxisBtnR_10.TabStop = False
		Me._txtAxisBtnR_10.UseVisualStyleBackColor = True
		Me._txtAxis_6.AcceptsReturn = True
		Me._txtAxis_6.BackColor = System.Drawing.SystemColors.Window
		Me._txtAxis_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtAxis_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAxis.SetIndex(_txtAxis_6, CType(6, Short))
		Me._txtAxis_6.Location = New System.Drawing.Point(40, 161)
		Me._txtAxis_6.MaxLength = 0
		Me._txtAxis_6.Name = "_txtAxis_6"
		Me._txtAxis_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAxis_6.Size = New System.Drawing.Size(81, 20)
		Me._txtAxis_6.TabIndex = 248
		Me._txtAxis_6.TabStop = False
		Me._txtAxis_6.Text = "0"
		Me._txtAxis_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtAxisBtnL_10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtAxisBtnL_10.ImageIndex = 0
		Me._txtAxisBtnL_10.ImageList = Me.ImageList
		Me._txtAxisBtnL_10.Location = New System.Drawing.Point(121, 246)
		Me._txtAxisBtnL_10.Name = "_txtAxisBtnL_10"
		Me._txtAxisBtnL_10.Size = New System.Drawing.Size(20, 20)
		Me._txtAxisBtnL_10.TabIndex = 299
		Me._txtAxisBtnL_10.TabStop = False
		Me._txtAxisBtnL_10.UseVisualStyleBackColor = True
		Me._txtAxis_7.AcceptsReturn = True
		Me._txtAxis_7.BackColor = System.Drawing.SystemColors.Window
		Me._txtAxis_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtAxis_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAxis.SetIndex(_txtAxis_7, CType(7, Short))
		Me._txtAxis_7.Location = New System.Drawing.Point(40, 181)
		Me._txtAxis_7.MaxLength = 0
		Me._txtAxis_7.Name = "_txtAxis_7"
		Me._txtAxis_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAxis_7.Size = New System.Drawing.Size(81, 20)
		Me._txtAxis_7.TabIndex = 247
		Me._txtAxis_7.TabStop = False
		Me._txtAxis_7.Text = "0"
		Me._txtAxis_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtAxisBtnR_9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtAxisBtnR_9.ImageIndex = 1
		Me._txtAxisBtnR_9.ImageList = Me.ImageList
		Me._txtAxisBtnR_9.Location = New System.Drawing.Point(140, 226)
		Me._txtAxisBtnR_9.Name = "_txtAxisBtnR_9"
		Me._txtAxisBtnR_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAxisBtnR_9.Size = New System.Drawing.Size(20, 20)
		Me._txtAxisBtnR_9.TabIndex = 297
		Me._txtAxisBtnR_9.TabStop = False
		Me._txtAxisBtnR_9.UseVisualStyleBackColor = True
		Me._txtAxis_8.AcceptsReturn = True
		Me._txtAxis_8.BackColor = System.Drawing.SystemColors.Window
		Me._txtAxis_8.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtAxis_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAxis.SetIndex(_txtAxis_8, CType(8, Short))
		Me._txtAxis_8.Location = New System.Drawing.Point(40, 201)
		Me._txtAxis_8.MaxLength = 0
		Me._txtAxis_8.Name = "_txtAxis_8"
		Me._txtAxis_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAxis_8.Size = New System.Drawing.Size(81, 20)
		Me._txtAxis_8.TabIndex = 246
		Me._txtAxis_8.TabStop = False
		Me._txtAxis_8.Text = "0"
		Me._txtAxis_8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtAxisBtnL_9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtAxisBtnL_9.ImageIndex = 0
		Me._txtAxisBtnL_9.ImageList = Me.ImageList
		Me._txtAxisBtnL_9.Location = New System.Drawing.Point(121, 226)
		Me._txtAxisBtnL_9.Name = "_txtAxisBtnL_9"
		Me._txtAxisBtnL_9.Size = New System.Drawing.Size(20, 20)
		Me._txtAxisBtnL_9.TabIndex = 296
		Me._txtAxisBtnL_9.TabStop = False
		Me._txtAxisBtnL_9.UseVisualStyleBackColor = True
		Me._txtAxis_9.AcceptsReturn = True
		Me._txtAxis_9.BackColor = System.Drawing.SystemColors.Window
		Me._txtAxis_9.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtAxis_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAxis.SetIndex(_txtAxis_9, CType(9, Short))
		Me._txtAxis_9.Location = New System.Drawing.Point(40, 226)
		Me._txtAxis_9.MaxLength = 0
		Me._txtAxis_9.Name = "_txtAxis_9"
		Me._txtAxis_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAxis_9.Size = New System.Drawing.Size(81, 20)
		Me._txtAxis_9.TabIndex = 245
		Me._txtAxis_9.TabStop = False
		Me._txtAxis_9.Text = "0"
		Me._txtAxis_9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtAxisBtnR_8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtAxisBtnR_8.ImageIndex = 1
		Me._txtAxisBtnR_8.ImageList = Me.ImageList
		Me._txtAxisBtnR_8.Location = New System.Drawing.Point(140, 201)
		Me._txtAxisBtnR_8.Name = "_txtAxisBtnR_8"
		Me._txtAxisBtnR_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAxisBtnR_8.Size = New System.Drawing.Size(20, 20)
		Me._txtAxisBtnR_8.TabIndex = 294
		Me._txtAxisBtnR_8.TabStop = False
		Me._txtAxisBtnR_8.UseVisualStyleBackColor = True
		Me._txtAxis_10.AcceptsReturn = True
		Me._txtAxis_10.BackColor = System.Drawing.SystemColors.Window
		Me._txtAxis_10.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtAxis_10.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAxis.SetIndex(_txtAxis_10, CType(10, Short))
		Me._txtAxis_10.Location = New System.Drawing.Point(40, 246)
		Me._txtAxis_10.MaxLength = 0
		Me._txtAxis_10.Name = "_txtAxis_10"
		Me._txtAxis_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAxis_10.Size = New System.Drawing.Size(81, 20)
		Me._txtAxis_10.TabIndex = 244
		Me._txtAxis_10.TabStop = False
		Me._txtAxis_10.Text = "0"
		Me._txtAxis_10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtAxisBtnL_8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtAxisBtnL_8.ImageIndex = 0
		Me._txtAxisBtnL_8.ImageList = Me.ImageList
		Me._txtAxisBtnL_8.Location = New System.Drawing.Point(121, 201)
		Me._txtAxisBtnL_8.Name = "_txtAxisBtnL_8"
		Me._txtAxisBtnL_8.Size = New System.Drawing.Size(20, 20)
		Me._txtAxisBtnL_8.TabIndex = 293
		Me._txtAxisBtnL_8.TabStop = False
		Me._txtAxisBtnL_8.UseVisualStyleBackColor = True
		Me._txtAxis_11.AcceptsReturn = True
		Me._txtAxis_11.BackColor = System.Drawing.SystemColors.Window
		Me._txtAxis_11.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtAxis_11.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAxis.SetIndex(_txtAxis_11, CType(11, Short))
		Me._txtAxis_11.Location = New System.Drawing.Point(40, 266)
		Me._txtAxis_11.MaxLength = 0
		Me._txtAxis_11.Name = "_txtAxis_11"
		Me._txtAxis_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAxis_11.Size = New System.Drawing.Size(81, 20)
		Me._txtAxis_11.TabIndex = 243
		Me._txtAxis_11.TabStop = False
		Me._txtAxis_11.Text = "0"
		Me._txtAxis_11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtAxisBtnR_7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtAxisBtnR_7.ImageIndex = 1
		Me._txtAxisBtnR_7.ImageList = Me.ImageList
		Me._txtAxisBtnR_7.Location = New System.Drawing.Point(140, 181)
		Me._txtAxisBtnR_7.Name = "_txtAxisBtnR_7"
		Me._txtAxisBtnR_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAxisBtnR_7.Size = New System.Drawing.Size(20, 20)
		Me._txtAxisBtnR_7.TabIndex = 291
		Me._txtAxisBtnR_7.TabStop = False
		Me._txtAxisBtnR_7.UseVisualStyleBackColor = True
		Me._txtAxis_12.AcceptsReturn = True
		Me._txtAxis_12.BackColor = System.Drawing.SystemColors.Window
		Me._txtAxis_12.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtAxis_12.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAxis.SetIndex(_txtAxis_12, CType(12, Short))
		Me._txtAxis_12.Location = New System.Drawing.Point(40, 286)
		Me._txtAxis_12.MaxLength = 0
		Me._txtAxis_12.Name = "_txtAxis_12"
		Me._txtAxis_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAxis_12.Size = New System.Drawing.Size(81, 20)
		Me._txtAxis_12.TabIndex = 242
		Me._txtAxis_12.TabStop = False
		Me._txtAxis_12.Text = "0"
		Me._txtAxis_12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtAxisBtnL_7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtAxisBtnL_7.ImageIndex = 0
		Me._txtAxisBtnL_7.ImageList = Me.ImageList
		Me._txtAxisBtnL_7.Location = New System.Drawing.Point(121, 181)
		Me._txtAxisBtnL_7.Name = "_txtAxisBtnL_7"
		Me._txtAxisBtnL_7.Size = New System.Drawing.Size(20, 20)
		Me._txtAxisBtnL_7.TabIndex = 290
		Me._txtAxisBtnL_7.TabStop = False
		Me._txtAxisBtnL_7.UseVisualStyleBackColor = True
		Me._txtAxis_13.AcceptsReturn = True
		Me._txtAxis_13.BackColor = System.Drawing.SystemColors.Window
		Me._txtAxis_13.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtAxis_13.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAxis.SetIndex(_txtAxis_13, CType(13, Short))
		Me._txtAxis_13.Location = New System.Drawing.Point(40, 306)
		Me._txtAxis_13.MaxLength = 0
		Me._txtAxis_13.Name = "_txtAxis_13"
		Me._txtAxis_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAxis_13.Size = New System.Drawing.Size(81, 20)
		Me._txtAxis_13.TabIndex = 241
		Me._txtAxis_13.TabStop = False
		Me._txtAxis_13.Text = "0"
		Me._txtAxis_13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtAxisBtnR_6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtAxisBtnR_6.ImageIndex = 1
		Me._txtAxisBtnR_6.ImageList = Me.ImageList
		Me._txtAxisBtnR_6.Location = New System.Drawing.Point(140, 161)
		Me._txtAxisBtnR_6.Name = "_txtAxisBtnR_6"
		Me._txtAxisBtnR_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAxisBtnR_6.Size = New System.Drawing.Size(20, 20)
		Me._txtAxisBtnR_6.TabIndex = 288
		Me._txtAxisBtnR_6.TabStop = False
		Me._txtAxisBtnR_6.UseVisualStyleBackColor = True
		Me._txtAxis_14.AcceptsReturn = True
		Me._txtAxis_14.BackColor = System.Drawing.SystemColors.Window
		Me._txtAxis_14.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtAxis_14.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAxis.SetIndex(_txtAxis_14, CType(14, Short))
		Me._txtAxis_14.Location = New System.Drawing.Point(40, 326)
		Me._txtAxis_14.MaxLength = 0
		Me._txtAxis_14.Name = "_txtAxis_14"
		Me._txtAxis_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAxis_14.Size = New System.Drawing.Size(81, 20)
		Me._txtAxis_14.TabIndex = 240
		Me._txtAxis_14.TabStop = False
		Me._txtAxis_14.Text = "0"
		Me._txtAxis_14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtAxisBtnL_6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtAxisBtnL_6.ImageIndex = 0
		Me._txtAxisBtnL_6.ImageList = Me.ImageList
		Me._txtAxisBtnL_6.Location = New System.Drawing.Point(121, 161)
		Me._txtAxisBtnL_6.Name = "_txtAxisBtnL_6"
		Me._txtAxisBtnL_6.Size = New System.Drawing.Size(20, 20)
		Me._txtAxisBtnL_6.TabIndex = 287
		Me._txtAxisBtnL_6.TabStop = False
		Me._txtAxisBtnL_6.UseVisualStyleBackColor = True
		Me._txtAxis_5.AcceptsReturn = True
		Me._txtAxis_5.BackColor = System.Drawing.SystemColors.Window
		Me._txtAxis_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtAxis_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAxis.SetIndex(_txtAxis_5, CType(5, Short))
		Me._txtAxis_5.Location = New System.Drawing.Point(40, 136)
		Me._txtAxis_5.MaxLength = 0
		Me._txtAxis_5.Name = "_txtAxis_5"
		Me._txtAxis_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAxis_5.Size = New System.Drawing.Size(81, 20)
		Me._txtAxis_5.TabIndex = 31
		Me._txtAxis_5.TabStop = False
		Me._txtAxis_5.Text = "0"
		Me._txtAxis_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtAxisBtnR_5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtAxisBtnR_5.ImageIndex = 1
		Me._txtAxisBtnR_5.ImageList = Me.ImageList
		Me._txtAxisBtnR_5.Location = New System.Drawing.Point(140, 136)
		Me._txtAxisBtnR_5.Name = "_txtAxisBtnR_5"
		Me._txtAxisBtnR_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAxisBtnR_5.Size = New System.Drawing.Size(20, 20)
		Me._txtAxisBtnR_5.TabIndex = 285
		Me._txtAxisBtnR_5.TabStop = False
		Me._txtAxisBtnR_5.UseVisualStyleBackColor = True
		Me._txtAxis_3.AcceptsReturn = True
		Me._txtAxis_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtAxis_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtAxis_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAxis.SetIndex(_txtAxis_3, CType(3, Short))
		Me._txtAxis_3.Location = New System.Drawing.Point(40, 96)
		Me._txtAxis_3.MaxLength = 0
		Me._txtAxis_3.Name = "_txtAxis_3"
		Me._txtAxis_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAxis_3.Size = New System.Drawing.Size(81, 20)
		Me._txtAxis_3.TabIndex = 29
		Me._txtAxis_3.TabStop = False
		Me._txtAxis_3.Text = "0"
		Me._txtAxis_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtAxisBtnL_5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtAxisBtnL_5.ImageIndex = 0
		Me._txtAxisBtnL_5.ImageList = Me.ImageList
		Me._txtAxisBtnL_5.Location = New System.Drawing.Point(121, 136)
		Me._txtAxisBtnL_5.Name = "_txtAxisBtnL_5"
		Me._txtAxisBtnL_5.Size = New System.Drawing.Size(20, 20)
		Me._txtAxisBtnL_5.TabIndex = 284
		Me._txtAxisBtnL_5.TabStop = False
		Me._txtAxisBtnL_5.UseVisualStyleBackColor = True
		Me._txtAxis_2.AcceptsReturn = True
		Me._txtAxis_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtAxis_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtAxis_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAxis.SetIndex(_txtAxis_2, CType(2, Short))
		Me._txtAxis_2.Location = New System.Drawing.Point(40, 76)
		Me._txtAxis_2.MaxLength = 0
		Me._txtAxis_2.Name = "_txtAxis_2"
		Me._txtAxis_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAxis_2.Size = New System.Drawing.Size(81, 20)
		Me._txtAxis_2.TabIndex = 28
		Me._txtAxis_2.TabStop = False
		Me._txtAxis_2.Text = "0"
		Me._txtAxis_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtAxisBtnR_4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtAxisBtnR_4.ImageIndex = 1
		Me._txtAxisBtnR_4.ImageList = Me.ImageList
		Me._txtAxisBtnR_4.Location = New System.Drawing.Point(140, 116)
		Me._txtAxisBtnR_4.Name = "_txtAxisBtnR_4"
		Me._txtAxisBtnR_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAxisBtnR_4.Size = New System.Drawing.Size(20, 20)
		Me._txtAxisBtnR_4.TabIndex = 282
		Me._txtAxisBtnR_4.TabStop = False
		Me._txtAxisBtnR_4.UseVisualStyleBackColor = True
		Me._txtAxis_4.AcceptsReturn = True
		Me._txtAxis_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtAxis_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtAxis_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAxis.SetIndex(_txtAxis_4, CType(4, Short))
		Me._txtAxis_4.Location = New System.Drawing.Point(40, 116)
		Me._txtAxis_4.MaxLength = 0
		Me._txtAxis_4.Name = "_txtAxis_4"
		Me._txtAxis_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAxis_4.Size = New System.Drawing.Size(81, 20)
		Me._txtAxis_4.TabIndex = 30
		Me._txtAxis_4.TabStop = False
		Me._txtAxis_4.Text = "0"
		Me._txtAxis_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtAxisBtnL_4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtAxisBtnL_4.ImageIndex = 0
		Me._txtAxisBtnL_4.ImageList = Me.ImageList
		Me._txtAxisBtnL_4.Location = New System.Drawing.Point(121, 116)
		Me._txtAxisBtnL_4.Name = "_txtAxisBtnL_4"
		Me._txtAxisBtnL_4.Size = New System.Drawing.Size(20, 20)
		Me._txtAxisBtnL_4.TabIndex = 281
		Me._txtAxisBtnL_4.TabStop = False
		Me._txtAxisBtnL_4.UseVisualStyleBackColor = True
		Me._txtAxis_1.AcceptsReturn = True
		Me._txtAxis_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtAxis_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtAxis_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAxis.SetIndex(_txtAxis_1, CType(1, Short))
		Me._txtAxis_1.Location = New System.Drawing.Point(40, 56)
		Me._txtAxis_1.MaxLength = 0
		Me._txtAxis_1.Name = "_txtAxis_1"
		Me._txtAxis_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAxis_1.Size = New System.Drawing.Size(81, 20)
		Me._txtAxis_1.TabIndex = 27
		Me._txtAxis_1.TabStop = False
		Me._txtAxis_1.Text = "0"
		Me._txtAxis_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtAxisBtnR_3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtAxisBtnR_3.ImageIndex = 1
		Me._txtAxisBtnR_3.ImageList = Me.ImageList
		Me._txtAxisBtnR_3.Location = New System.Drawing.Point(140, 96)
		Me._txtAxisBtnR_3.Name = "_txtAxisBtnR_3"
		Me._txtAxisBtnR_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAxisBtnR_3.Size = New System.Drawing.Size(20, 20)
		Me._txtAxisBtnR_3.TabIndex = 279
		Me._txtAxisBtnR_3.TabStop = False
		Me._txtAxisBtnR_3.UseVisualStyleBackColor = True
		Me._txtAxis_0.AcceptsReturn = True
		Me._txtAxis_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtAxis_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtAxis_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAxis.SetIndex(_txtAxis_0, CType(0, Short))
		Me._txtAxis_0.Location = New System.Drawing.Point(40, 36)
		Me._txtAxis_0.MaxLength = 0
		Me._txtAxis_0.Name = "_txtAxis_0"
		Me._txtAxis_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAxis_0.Size = New System.Drawing.Size(81, 20)
		Me._txtAxis_0.TabIndex = 26
		Me._txtAxis_0.TabStop = False
		Me._txtAxis_0.Text = "0"
		Me._txtAxis_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtAxisBtnL_3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtAxisBtnL_3.ImageIndex = 0
		Me._txtAxisBtnL_3.ImageList = Me.ImageList
		Me._txtAxisBtnL_3.Location = New System.Drawing.Point(121, 96)
		Me._txtAxisBtnL_3.Name = "_txtAxisBtnL_3"
		Me._txtAxisBtnL_3.Size = New System.Drawing.Size(20, 20)
		Me._txtAxisBtnL_3.TabIndex = 278
		Me._txtAxisBtnL_3.TabStop = False
		Me._txtAxisBtnL_3.UseVisualStyleBackColor = True
		Me._txtAxisBtnR_2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtAxisBtnR_2.ImageIndex = 1
		Me._txtAxisBtnR_2.ImageList = Me.ImageList
		Me._txtAxisBtnR_2.Location = New System.Drawing.Point(140, 76)
		Me._txtAxisBtnR_2.Name = "_txtAxisBtnR_2"
		Me._txtAxisBtnR_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAxisBtnR_2.Size = New System.Drawing.Size(20, 20)
		Me._txtAxisBtnR_2.TabIndex = 276
		Me._txtAxisBtnR_2.TabStop = False
		Me._txtAxisBtnR_2.UseVisualStyleBackColor = True
		Me._txtAxisBtnL_2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtAxisBtnL_2.ImageIndex = 0
		Me._txtAxisBtnL_2.ImageList = Me.ImageList
		Me._txtAxisBtnL_2.Location = New System.Drawing.Point(121, 76)
		Me._txtAxisBtnL_2.Name = "_txtAxisBtnL_2"
		Me._txtAxisBtnL_2.Size = New System.Drawing.Size(20, 20)
		Me._txtAxisBtnL_2.TabIndex = 275
		Me._txtAxisBtnL_2.TabStop = False
		Me._txtAxisBtnL_2.UseVisualStyleBackColor = True
		Me._txtAxisBtnR_1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtAxisBtnR_1.ImageIndex = 1
		Me._txtAxisBtnR_1.ImageList = Me.ImageList
		Me._txtAxisBtnR_1.Location = New System.Drawing.Point(140, 56)
		Me._txtAxisBtnR_1.Name = "_txtAxisBtnR_1"
		Me._txtAxisBtnR_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAxisBtnR_1.Size = New System.Drawing.Size(20, 20)
		Me._txtAxisBtnR_1.TabIndex = 273
		Me._txtAxisBtnR_1.TabStop = False
		Me._txtAxisBtnR_1.UseVisualStyleBackColor = True
		Me._txtAxisBtnL_1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtAxisBtnL_1.ImageIndex = 0
		Me._txtAxisBtnL_1.ImageList = Me.ImageList
		Me._txtAxisBtnL_1.Location = New System.Drawing.Point(121, 56)
		Me._txtAxisBtnL_1.Name = "_txtAxisBtnL_1"
		Me._txtAxisBtnL_1.Size = New System.Drawing.Size(20, 20)
		Me._txtAxisBtnL_1.TabIndex = 272
		Me._txtAxisBtnL_1.TabStop = False
		Me._txtAxisBtnL_1.UseVisualStyleBackColor = True
		Me._txtAxisBtnR_0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtAxisBtnR_0.ImageIndex = 1
		Me._txtAxisBtnR_0.ImageList = Me.ImageList
		Me._txtAxisBtnR_0.Location = New System.Drawing.Point(140, 36)
		Me._txtAxisBtnR_0.Name = "_txtAxisBtnR_0"
		Me._txtAxisBtnR_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtAxisBtnR_0.Size = New System.Drawing.Size(20, 20)
		Me._txtAxisBtnR_0.TabIndex = 270
		Me._txtAxisBtnR_0.TabStop = False
		Me._txtAxisBtnR_0.UseVisualStyleBackColor = True
		Me._txtAxisBtnL_0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me._txtAxisBtnL_0.ImageIndex = 0
		Me._txtAxisBtnL_0.ImageList = Me.ImageList
		Me._txtAxisBtnL_0.Location = New System.Drawing.Point(121, 36)
		Me._txtAxisBtnL_0.Name = "_txtAxisBtnL_0"
		Me._txtAxisBtnL_0.Size = New System.Drawing.Size(20, 20)
		Me._txtAxisBtnL_0.TabIndex = 269
		Me._txtAxisBtnL_0.TabStop = False
		Me._txtAxisBtnL_0.UseVisualStyleBackColor = True
		Me._optRAxis_1.AutoSize = True
		Me._optRAxis_1.BackColor = System.Drawing.SystemColors.Control
	End Sub
#End Region
End Class
