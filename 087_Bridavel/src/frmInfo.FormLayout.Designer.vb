Partial Class frmInfo
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInfo))
        Me._optRAxis_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optRAxis_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRAxis.SetIndex(Me._optRAxis_1, CType(1, Short))
        Me._optRAxis_1.Location = New System.Drawing.Point(96, 16)
        Me._optRAxis_1.Name = "_optRAxis_1"
        Me._optRAxis_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optRAxis_1.Size = New System.Drawing.Size(48, 17)
        Me._optRAxis_1.TabIndex = 268
        Me._optRAxis_1.TabStop = True
        Me._optRAxis_1.Text = "RB2"
        Me._optRAxis_1.UseVisualStyleBackColor = False
        Me._optRAxis_0.AutoSize = True
        Me._optRAxis_0.BackColor = System.Drawing.SystemColors.Control
        Me._optRAxis_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optRAxis_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRAxis.SetIndex(Me._optRAxis_0, CType(0, Short))
        Me._optRAxis_0.Location = New System.Drawing.Point(40, 16)
        Me._optRAxis_0.Name = "_optRAxis_0"
        Me._optRAxis_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optRAxis_0.Size = New System.Drawing.Size(48, 17)
        Me._optRAxis_0.TabIndex = 267
        Me._optRAxis_0.TabStop = True
        Me._optRAxis_0.Text = "RB1"
        Me._optRAxis_0.UseVisualStyleBackColor = False
        Me._lblAxis_6.AutoSize = True
        Me._lblAxis_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblAxis_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAxis_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAxis.SetIndex(Me._lblAxis_6, CType(6, Short))
        Me._lblAxis_6.Location = New System.Drawing.Point(16, 164)
        Me._lblAxis_6.Name = "_lblAxis_6"
        Me._lblAxis_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAxis_6.Size = New System.Drawing.Size(15, 13)
        Me._lblAxis_6.TabIndex = 266
        Me._lblAxis_6.Text = "R"
        Me._lblAxis_6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblAxis_7.AutoSize = True
        Me._lblAxis_7.BackColor = System.Drawing.SystemColors.Control
        Me._lblAxis_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAxis_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAxis.SetIndex(Me._lblAxis_7, CType(7, Short))
        Me._lblAxis_7.Location = New System.Drawing.Point(16, 184)
        Me._lblAxis_7.Name = "_lblAxis_7"
        Me._lblAxis_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAxis_7.Size = New System.Drawing.Size(15, 13)
        Me._lblAxis_7.TabIndex = 265
        Me._lblAxis_7.Text = "S"
        Me._lblAxis_7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblAxis_8.AutoSize = True
        Me._lblAxis_8.BackColor = System.Drawing.SystemColors.Control
        Me._lblAxis_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAxis_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAxis.SetIndex(Me._lblAxis_8, CType(8, Short))
        Me._lblAxis_8.Location = New System.Drawing.Point(16, 204)
        Me._lblAxis_8.Name = "_lblAxis_8"
        Me._lblAxis_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAxis_8.Size = New System.Drawing.Size(15, 13)
        Me._lblAxis_8.TabIndex = 264
        Me._lblAxis_8.Text = "T"
        Me._lblAxis_8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblAxis_9.AutoSize = True
        Me._lblAxis_9.BackColor = System.Drawing.SystemColors.Control
        Me._lblAxis_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAxis_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAxis.SetIndex(Me._lblAxis_9, CType(9, Short))
        Me._lblAxis_9.Location = New System.Drawing.Point(16, 229)
        Me._lblAxis_9.Name = "_lblAxis_9"
        Me._lblAxis_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAxis_9.Size = New System.Drawing.Size(15, 13)
        Me._lblAxis_9.TabIndex = 263
        Me._lblAxis_9.Text = "U"
        Me._lblAxis_9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblAxis_10.AutoSize = True
        Me._lblAxis_10.BackColor = System.Drawing.SystemColors.Control
        Me._lblAxis_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAxis_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAxis.SetIndex(Me._lblAxis_10, CType(10, Short))
        Me._lblAxis_10.Location = New System.Drawing.Point(16, 250)
        Me._lblAxis_10.Name = "_lblAxis_10"
        Me._lblAxis_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAxis_10.Size = New System.Drawing.Size(15, 13)
        Me._lblAxis_10.TabIndex = 262
        Me._lblAxis_10.Text = "V"
        Me._lblAxis_10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblAxis_11.AutoSize = True
        Me._lblAxis_11.BackColor = System.Drawing.SystemColors.Control
        Me._lblAxis_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAxis_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAxis.SetIndex(Me._lblAxis_11, CType(11, Short))
        Me._lblAxis_11.Location = New System.Drawing.Point(15, 270)
        Me._lblAxis_11.Name = "_lblAxis_11"
        Me._lblAxis_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAxis_11.Size = New System.Drawing.Size(17, 13)
        Me._lblAxis_11.TabIndex = 261
        Me._lblAxis_11.Text = "W"
        Me._lblAxis_11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblAxis_12.AutoSize = True
        Me._lblAxis_12.BackColor = System.Drawing.SystemColors.Control
        Me._lblAxis_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAxis_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAxis.SetIndex(Me._lblAxis_12, CType(12, Short))
        Me._lblAxis_12.Location = New System.Drawing.Point(16, 290)
        Me._lblAxis_12.Name = "_lblAxis_12"
        Me._lblAxis_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAxis_12.Size = New System.Drawing.Size(14, 13)
        Me._lblAxis_12.TabIndex = 260
        Me._lblAxis_12.Text = "J"
        Me._lblAxis_12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblAxis_13.AutoSize = True
        Me._lblAxis_13.BackColor = System.Drawing.SystemColors.Control
        Me._lblAxis_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAxis_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAxis.SetIndex(Me._lblAxis_13, CType(13, Short))
        Me._lblAxis_13.Location = New System.Drawing.Point(16, 310)
        Me._lblAxis_13.Name = "_lblAxis_13"
        Me._lblAxis_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAxis_13.Size = New System.Drawing.Size(15, 13)
        Me._lblAxis_13.TabIndex = 259
        Me._lblAxis_13.Text = "K"
        Me._lblAxis_13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblAxis_14.AutoSize = True
        Me._lblAxis_14.BackColor = System.Drawing.SystemColors.Control
        Me._lblAxis_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAxis_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAxis.SetIndex(Me._lblAxis_14, CType(14, Short))
        Me._lblAxis_14.Location = New System.Drawing.Point(17, 330)
        Me._lblAxis_14.Name = "_lblAxis_14"
        Me._lblAxis_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAxis_14.Size = New System.Drawing.Size(14, 13)
        Me._lblAxis_14.TabIndex = 258
        Me._lblAxis_14.Text = "L"
        Me._lblAxis_14.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblAxis_5.AutoSize = True
        Me._lblAxis_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblAxis_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAxis_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAxis.SetIndex(Me._lblAxis_5, CType(5, Short))
        Me._lblAxis_5.Location = New System.Drawing.Point(16, 140)
        Me._lblAxis_5.Name = "_lblAxis_5"
        Me._lblAxis_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAxis_5.Size = New System.Drawing.Size(14, 13)
        Me._lblAxis_5.TabIndex = 58
        Me._lblAxis_5.Text = "6"
        Me._lblAxis_5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblAxis_4.AutoSize = True
        Me._lblAxis_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblAxis_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAxis_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAxis.SetIndex(Me._lblAxis_4, CType(4, Short))
        Me._lblAxis_4.Location = New System.Drawing.Point(16, 120)
        Me._lblAxis_4.Name = "_lblAxis_4"
        Me._lblAxis_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAxis_4.Size = New System.Drawing.Size(14, 13)
        Me._lblAxis_4.TabIndex = 57
        Me._lblAxis_4.Text = "5"
        Me._lblAxis_4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblAxis_3.AutoSize = True
        Me._lblAxis_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAxis_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAxis_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAxis.SetIndex(Me._lblAxis_3, CType(3, Short))
        Me._lblAxis_3.Location = New System.Drawing.Point(16, 100)
        Me._lblAxis_3.Name = "_lblAxis_3"
        Me._lblAxis_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAxis_3.Size = New System.Drawing.Size(14, 13)
        Me._lblAxis_3.TabIndex = 56
        Me._lblAxis_3.Text = "4"
        Me._lblAxis_3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblAxis_2.AutoSize = True
        Me._lblAxis_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAxis_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAxis_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAxis.SetIndex(Me._lblAxis_2, CType(2, Short))
        Me._lblAxis_2.Location = New System.Drawing.Point(16, 80)
        Me._lblAxis_2.Name = "_lblAxis_2"
        Me._lblAxis_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAxis_2.Size = New System.Drawing.Size(14, 13)
        Me._lblAxis_2.TabIndex = 55
        Me._lblAxis_2.Text = "3"
        Me._lblAxis_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblAxis_1.AutoSize = True
        Me._lblAxis_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAxis_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAxis_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAxis.SetIndex(Me._lblAxis_1, CType(1, Short))
        Me._lblAxis_1.Location = New System.Drawing.Point(16, 60)
        Me._lblAxis_1.Name = "_lblAxis_1"
        Me._lblAxis_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAxis_1.Size = New System.Drawing.Size(14, 13)
        Me._lblAxis_1.TabIndex = 54
        Me._lblAxis_1.Text = "2"
        Me._lblAxis_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblAxis_0.AutoSize = True
        Me._lblAxis_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAxis_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAxis_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAxis.SetIndex(Me._lblAxis_0, CType(0, Short))
        Me._lblAxis_0.Location = New System.Drawing.Point(16, 40)
        Me._lblAxis_0.Name = "_lblAxis_0"
        Me._lblAxis_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAxis_0.Size = New System.Drawing.Size(14, 13)
        Me._lblAxis_0.TabIndex = 53
        Me._lblAxis_0.Text = "1"
        Me._lblAxis_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.dummy40.AutoSize = True
        Me.dummy40.Location = New System.Drawing.Point(41, 36)
        Me.dummy40.Name = "dummy40"
        Me.dummy40.Size = New System.Drawing.Size(15, 14)
        Me.dummy40.TabIndex = 313
        Me.dummy40.UseVisualStyleBackColor = True
        Me.TimerForButton.Enabled = True
        Me.tabInfo.Controls.Add(Me.TabPage1)
        Me.tabInfo.Controls.Add(Me.TabPage2)
        Me.tabInfo.Controls.Add(Me.TabPage3)
        Me.tabInfo.Controls.Add(Me.TabPage4)
        Me.tabInfo.Controls.Add(Me.TabPage5)
        Me.tabInfo.ItemSize = New System.Drawing.Size(49, 20)
        Me.tabInfo.Location = New System.Drawing.Point(0, 24)
        Me.tabInfo.Name = "tabInfo"
        Me.tabInfo.Padding = New System.Drawing.Point(1, 3)
        Me.tabInfo.SelectedIndex = 0
        Me.tabInfo.Size = New System.Drawing.Size(177, 790)
        Me.tabInfo.TabIndex = 215
        Me.TabPage1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.TabPage1.Controls.Add(Me._fraTab_0)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(169, 762)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "ﾄｰﾁ"
        Me.TabPage1.UseVisualStyleBackColor = True
        Me.TabPage2.Controls.Add(Me._fraTab_1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(169, 762)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "測定"
        Me.TabPage2.UseVisualStyleBackColor = True
        Me.TabPage3.Controls.Add(Me._fraTab_2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(169, 762)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "XY"
        Me.TabPage3.UseVisualStyleBackColor = True
        Me.TabPage4.Controls.Add(Me._fraTab_3)
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(169, 762)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "軸"
        Me.TabPage4.UseVisualStyleBackColor = True
        Me.TabPage5.Controls.Add(Me._fraTab_4)
        Me.TabPage5.Location = New System.Drawing.Point(4, 24)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(169, 762)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "装置"
        Me.TabPage5.UseVisualStyleBackColor = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(177, 812)
        Me.Controls.Add(Me.tabInfo)
        Me.Controls.Add(Me.SysInfo1)
        Me.Controls.Add(Me.wskUDP)
        Me.Controls.Add(Me._MainMenu)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(10, 56)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInfo"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "Form1"
        Me._MainMenu.ResumeLayout(False)
        Me._MainMenu.PerformLayout()
        CType(Me.SysInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wskUDP, System.ComponentModel.ISupportInitialize).EndInit()
        Me._fraTab_4.ResumeLayout(False)
        Me.fraSpeed3.ResumeLayout(False)
        Me.fraSpeed3.PerformLayout()
        Me._fraInfo_5.ResumeLayout(False)
        Me._fraInfo_5.PerformLayout()
        Me._fraTab_2.ResumeLayout(False)
        Me._fraInfo_10.ResumeLayout(False)
        Me._fraInfo_10.PerformLayout()
        Me.fraSpeed2.ResumeLayout(False)
        Me.fraSpeed2.PerformLayout()
        Me._fraInfo_8.ResumeLayout(False)
        Me._fraInfo_8.PerformLayout()
        Me._fraTab_0.ResumeLayout(False)
        Me._fraInfo_11.ResumeLayout(False)
        Me._fraInfo_11.PerformLayout()
        Me.fraSpeed4.ResumeLayout(False)
        Me.fraSpeed4.PerformLayout()
        Me._fraInfo_9.ResumeLayout(False)
        Me._fraInfo_9.PerformLayout()
        Me._fraInfo_7.ResumeLayout(False)
        Me._fraInfo_7.PerformLayout()
        Me._fraInfo_6.ResumeLayout(False)
        Me._fraInfo_6.PerformLayout()
        Me._fraTab_1.ResumeLayout(False)
        Me._fraInfo_4.ResumeLayout(False)
        Me._fraInfo_4.PerformLayout()
        Me._fraInfo_3.ResumeLayout(False)
        Me._fraInfo_3.PerformLayout()
        Me._fraInfo_1.ResumeLayout(False)
        Me._fraInfo_1.PerformLayout()
        Me._fraInfo_2.ResumeLayout(False)
        Me._fraInfo_2.PerformLayout()
        Me._fraTab_3.ResumeLayout(False)
        Me.fraSpeed1.ResumeLayout(False)
        Me.fraSpeed1.PerformLayout()
        Me._fraInfo_0.ResumeLayout(False)
        Me._fraInfo_0.PerformLayout()
        CType(Me.chkPosture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdInit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fraInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fraTab, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAxis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCrdnt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCursor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDev, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMouse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPosture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSngl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTorch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnSubSearch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnSubWire, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optRAxis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optRCrdnt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optRobot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optSpeed1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optSpeed2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optSpeed3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optSpeed4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAxis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCrdnt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCursor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDev, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMouse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPosture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPostureVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSngl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTorch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTorchVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udAxis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udCrdnt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udDev, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udTorch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabInfo.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        CType(Me.AxMSCommArray1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
