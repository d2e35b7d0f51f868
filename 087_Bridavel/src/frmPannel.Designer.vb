<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPannel
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents _cmdKey_15 As System.Windows.Forms.Button
    Public WithEvents _cmdKey_14 As System.Windows.Forms.Button
    Public WithEvents _cmdKey_13 As System.Windows.Forms.Button
    Public WithEvents _cmdKey_12 As System.Windows.Forms.Button
    Public WithEvents _cmdKey_11 As System.Windows.Forms.Button
    Public WithEvents _cmdKey_10 As System.Windows.Forms.Button
    Public WithEvents _cmdKey_9 As System.Windows.Forms.Button
    Public WithEvents _cmdKey_8 As System.Windows.Forms.Button
    Public WithEvents _fraPannel_1 As System.Windows.Forms.GroupBox
    Public WithEvents _cmdKey_7 As System.Windows.Forms.Button
    Public WithEvents _cmdKey_6 As System.Windows.Forms.Button
    Public WithEvents _cmdKey_5 As System.Windows.Forms.Button
    Public WithEvents _cmdKey_4 As System.Windows.Forms.Button
    Public WithEvents _cmdKey_3 As System.Windows.Forms.Button
    Public WithEvents _cmdKey_2 As System.Windows.Forms.Button
    Public WithEvents _cmdKey_1 As System.Windows.Forms.Button
    Public WithEvents _cmdKey_0 As System.Windows.Forms.Button
    Public WithEvents _fraPannel_0 As System.Windows.Forms.GroupBox
    Public WithEvents cmdKey As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents fraPannel As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPannel))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._fraPannel_1 = New System.Windows.Forms.GroupBox()
        Me._cmdKey_15 = New System.Windows.Forms.Button()
        Me._cmdKey_14 = New System.Windows.Forms.Button()
        Me._cmdKey_13 = New System.Windows.Forms.Button()
        Me._cmdKey_12 = New System.Windows.Forms.Button()
        Me._cmdKey_11 = New System.Windows.Forms.Button()
        Me._cmdKey_10 = New System.Windows.Forms.Button()
        Me._cmdKey_9 = New System.Windows.Forms.Button()
        Me._cmdKey_8 = New System.Windows.Forms.Button()
        Me._fraPannel_0 = New System.Windows.Forms.GroupBox()
        Me._cmdKey_7 = New System.Windows.Forms.Button()
        Me._cmdKey_6 = New System.Windows.Forms.Button()
        Me._cmdKey_5 = New System.Windows.Forms.Button()
        Me._cmdKey_4 = New System.Windows.Forms.Button()
        Me._cmdKey_3 = New System.Windows.Forms.Button()
        Me._cmdKey_2 = New System.Windows.Forms.Button()
        Me._cmdKey_1 = New System.Windows.Forms.Button()
        Me._cmdKey_0 = New System.Windows.Forms.Button()
        Me.cmdKey = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.fraPannel = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me._fraPannel_1.SuspendLayout()
        Me._fraPannel_0.SuspendLayout()
        CType(Me.cmdKey, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fraPannel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_fraPannel_1
        '
        Me._fraPannel_1.BackColor = System.Drawing.SystemColors.Control
        Me._fraPannel_1.Controls.Add(Me._cmdKey_15)
        Me._fraPannel_1.Controls.Add(Me._cmdKey_14)
        Me._fraPannel_1.Controls.Add(Me._cmdKey_13)
        Me._fraPannel_1.Controls.Add(Me._cmdKey_12)
        Me._fraPannel_1.Controls.Add(Me._cmdKey_11)
        Me._fraPannel_1.Controls.Add(Me._cmdKey_10)
        Me._fraPannel_1.Controls.Add(Me._cmdKey_9)
        Me._fraPannel_1.Controls.Add(Me._cmdKey_8)
        Me._fraPannel_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraPannel.SetIndex(Me._fraPannel_1, CType(1, Short))
        Me._fraPannel_1.Location = New System.Drawing.Point(513, 0)
        Me._fraPannel_1.Name = "_fraPannel_1"
        Me._fraPannel_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fraPannel_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraPannel_1.Size = New System.Drawing.Size(498, 57)
        Me._fraPannel_1.TabIndex = 1
        Me._fraPannel_1.TabStop = False
        Me._fraPannel_1.Text = "ﾛﾎﾞｯﾄ2"
        '
        '_cmdKey_15
        '
        Me._cmdKey_15.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._cmdKey_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdKey_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKey.SetIndex(Me._cmdKey_15, CType(15, Short))
        Me._cmdKey_15.Location = New System.Drawing.Point(428, 16)
        Me._cmdKey_15.Name = "_cmdKey_15"
        Me._cmdKey_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdKey_15.Size = New System.Drawing.Size(63, 33)
        Me._cmdKey_15.TabIndex = 17
        Me._cmdKey_15.Text = "STOP"
        Me._cmdKey_15.UseVisualStyleBackColor = False
        '
        '_cmdKey_14
        '
        Me._cmdKey_14.BackColor = System.Drawing.Color.Green
        Me._cmdKey_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdKey_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKey.SetIndex(Me._cmdKey_14, CType(14, Short))
        Me._cmdKey_14.Location = New System.Drawing.Point(366, 16)
        Me._cmdKey_14.Name = "_cmdKey_14"
        Me._cmdKey_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdKey_14.Size = New System.Drawing.Size(63, 33)
        Me._cmdKey_14.TabIndex = 16
        Me._cmdKey_14.Text = "START"
        Me._cmdKey_14.UseVisualStyleBackColor = False
        '
        '_cmdKey_13
        '
        Me._cmdKey_13.BackColor = System.Drawing.Color.White
        Me._cmdKey_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdKey_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKey.SetIndex(Me._cmdKey_13, CType(13, Short))
        Me._cmdKey_13.Location = New System.Drawing.Point(304, 16)
        Me._cmdKey_13.Name = "_cmdKey_13"
        Me._cmdKey_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdKey_13.Size = New System.Drawing.Size(55, 33)
        Me._cmdKey_13.TabIndex = 15
        Me._cmdKey_13.Text = "TEACH"
        Me._cmdKey_13.UseVisualStyleBackColor = False
        '
        '_cmdKey_12
        '
        Me._cmdKey_12.BackColor = System.Drawing.Color.White
        Me._cmdKey_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdKey_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKey.SetIndex(Me._cmdKey_12, CType(12, Short))
        Me._cmdKey_12.Location = New System.Drawing.Point(250, 16)
        Me._cmdKey_12.Name = "_cmdKey_12"
        Me._cmdKey_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdKey_12.Size = New System.Drawing.Size(55, 33)
        Me._cmdKey_12.TabIndex = 14
        Me._cmdKey_12.Text = "TEACH"
        Me._cmdKey_12.UseVisualStyleBackColor = False
        '
        '_cmdKey_11
        '
        Me._cmdKey_11.BackColor = System.Drawing.Color.White
        Me._cmdKey_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdKey_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKey.SetIndex(Me._cmdKey_11, CType(11, Short))
        Me._cmdKey_11.Location = New System.Drawing.Point(196, 16)
        Me._cmdKey_11.Name = "_cmdKey_11"
        Me._cmdKey_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdKey_11.Size = New System.Drawing.Size(55, 33)
        Me._cmdKey_11.TabIndex = 13
        Me._cmdKey_11.Text = "TEACH"
        Me._cmdKey_11.UseVisualStyleBackColor = False
        '
        '_cmdKey_10
        '
        Me._cmdKey_10.BackColor = System.Drawing.Color.White
        Me._cmdKey_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdKey_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKey.SetIndex(Me._cmdKey_10, CType(10, Short))
        Me._cmdKey_10.Location = New System.Drawing.Point(142, 16)
        Me._cmdKey_10.Name = "_cmdKey_10"
        Me._cmdKey_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdKey_10.Size = New System.Drawing.Size(55, 33)
        Me._cmdKey_10.TabIndex = 12
        Me._cmdKey_10.Text = "TEACH"
        Me._cmdKey_10.UseVisualStyleBackColor = False
        '
        '_cmdKey_9
        '
        Me._cmdKey_9.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me._cmdKey_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdKey_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKey.SetIndex(Me._cmdKey_9, CType(9, Short))
        Me._cmdKey_9.Location = New System.Drawing.Point(71, 16)
        Me._cmdKey_9.Name = "_cmdKey_9"
        Me._cmdKey_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdKey_9.Size = New System.Drawing.Size(63, 33)
        Me._cmdKey_9.TabIndex = 11
        Me._cmdKey_9.Text = "SON"
        Me._cmdKey_9.UseVisualStyleBackColor = False
        '
        '_cmdKey_8
        '
        Me._cmdKey_8.BackColor = System.Drawing.Color.Red
        Me._cmdKey_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdKey_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKey.SetIndex(Me._cmdKey_8, CType(8, Short))
        Me._cmdKey_8.Location = New System.Drawing.Point(8, 16)
        Me._cmdKey_8.Name = "_cmdKey_8"
        Me._cmdKey_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdKey_8.Size = New System.Drawing.Size(63, 33)
        Me._cmdKey_8.TabIndex = 10
        Me._cmdKey_8.Text = "EMG"
        Me._cmdKey_8.UseVisualStyleBackColor = False
        '
        '_fraPannel_0
        '
        Me._fraPannel_0.BackColor = System.Drawing.SystemColors.Control
        Me._fraPannel_0.Controls.Add(Me._cmdKey_7)
        Me._fraPannel_0.Controls.Add(Me._cmdKey_6)
        Me._fraPannel_0.Controls.Add(Me._cmdKey_5)
        Me._fraPannel_0.Controls.Add(Me._cmdKey_4)
        Me._fraPannel_0.Controls.Add(Me._cmdKey_3)
        Me._fraPannel_0.Controls.Add(Me._cmdKey_2)
        Me._fraPannel_0.Controls.Add(Me._cmdKey_1)
        Me._fraPannel_0.Controls.Add(Me._cmdKey_0)
        Me._fraPannel_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraPannel.SetIndex(Me._fraPannel_0, CType(0, Short))
        Me._fraPannel_0.Location = New System.Drawing.Point(8, 0)
        Me._fraPannel_0.Name = "_fraPannel_0"
        Me._fraPannel_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fraPannel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraPannel_0.Size = New System.Drawing.Size(498, 57)
        Me._fraPannel_0.TabIndex = 0
        Me._fraPannel_0.TabStop = False
        Me._fraPannel_0.Text = "ﾛﾎﾞｯﾄ1"
        '
        '_cmdKey_7
        '
        Me._cmdKey_7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._cmdKey_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdKey_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKey.SetIndex(Me._cmdKey_7, CType(7, Short))
        Me._cmdKey_7.Location = New System.Drawing.Point(427, 16)
        Me._cmdKey_7.Name = "_cmdKey_7"
        Me._cmdKey_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdKey_7.Size = New System.Drawing.Size(63, 33)
        Me._cmdKey_7.TabIndex = 9
        Me._cmdKey_7.Text = "STOP"
        Me._cmdKey_7.UseVisualStyleBackColor = False
        '
        '_cmdKey_6
        '
        Me._cmdKey_6.BackColor = System.Drawing.Color.Green
        Me._cmdKey_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdKey_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKey.SetIndex(Me._cmdKey_6, CType(6, Short))
        Me._cmdKey_6.Location = New System.Drawing.Point(365, 16)
        Me._cmdKey_6.Name = "_cmdKey_6"
        Me._cmdKey_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdKey_6.Size = New System.Drawing.Size(63, 33)
        Me._cmdKey_6.TabIndex = 8
        Me._cmdKey_6.Text = "START"
        Me._cmdKey_6.UseVisualStyleBackColor = False
        '
        '_cmdKey_5
        '
        Me._cmdKey_5.BackColor = System.Drawing.Color.White
        Me._cmdKey_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdKey_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKey.SetIndex(Me._cmdKey_5, CType(5, Short))
        Me._cmdKey_5.Location = New System.Drawing.Point(302, 16)
        Me._cmdKey_5.Name = "_cmdKey_5"
        Me._cmdKey_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdKey_5.Size = New System.Drawing.Size(55, 33)
        Me._cmdKey_5.TabIndex = 7
        Me._cmdKey_5.Text = "TEACH"
        Me._cmdKey_5.UseVisualStyleBackColor = False
        '
        '_cmdKey_4
        '
        Me._cmdKey_4.BackColor = System.Drawing.Color.White
        Me._cmdKey_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdKey_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKey.SetIndex(Me._cmdKey_4, CType(4, Short))
        Me._cmdKey_4.Location = New System.Drawing.Point(248, 16)
        Me._cmdKey_4.Name = "_cmdKey_4"
        Me._cmdKey_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdKey_4.Size = New System.Drawing.Size(55, 33)
        Me._cmdKey_4.TabIndex = 6
        Me._cmdKey_4.Text = "TEACH"
        Me._cmdKey_4.UseVisualStyleBackColor = False
        '
        '_cmdKey_3
        '
        Me._cmdKey_3.BackColor = System.Drawing.Color.White
        Me._cmdKey_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdKey_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKey.SetIndex(Me._cmdKey_3, CType(3, Short))
        Me._cmdKey_3.Location = New System.Drawing.Point(194, 16)
        Me._cmdKey_3.Name = "_cmdKey_3"
        Me._cmdKey_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdKey_3.Size = New System.Drawing.Size(55, 33)
        Me._cmdKey_3.TabIndex = 5
        Me._cmdKey_3.Text = "TEACH"
        Me._cmdKey_3.UseVisualStyleBackColor = False
        '
        '_cmdKey_2
        '
        Me._cmdKey_2.BackColor = System.Drawing.Color.White
        Me._cmdKey_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdKey_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKey.SetIndex(Me._cmdKey_2, CType(2, Short))
        Me._cmdKey_2.Location = New System.Drawing.Point(140, 16)
        Me._cmdKey_2.Name = "_cmdKey_2"
        Me._cmdKey_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdKey_2.Size = New System.Drawing.Size(55, 33)
        Me._cmdKey_2.TabIndex = 4
        Me._cmdKey_2.Text = "TEACH"
        Me._cmdKey_2.UseVisualStyleBackColor = False
        '
        '_cmdKey_1
        '
        Me._cmdKey_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me._cmdKey_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdKey_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKey.SetIndex(Me._cmdKey_1, CType(1, Short))
        Me._cmdKey_1.Location = New System.Drawing.Point(70, 16)
        Me._cmdKey_1.Name = "_cmdKey_1"
        Me._cmdKey_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdKey_1.Size = New System.Drawing.Size(63, 33)
        Me._cmdKey_1.TabIndex = 3
        Me._cmdKey_1.Text = "SON"
        Me._cmdKey_1.UseVisualStyleBackColor = False
        '
        '_cmdKey_0
        '
        Me._cmdKey_0.BackColor = System.Drawing.Color.Red
        Me._cmdKey_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdKey_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKey.SetIndex(Me._cmdKey_0, CType(0, Short))
        Me._cmdKey_0.Location = New System.Drawing.Point(8, 16)
        Me._cmdKey_0.Name = "_cmdKey_0"
        Me._cmdKey_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdKey_0.Size = New System.Drawing.Size(63, 33)
        Me._cmdKey_0.TabIndex = 2
        Me._cmdKey_0.Text = "EMG"
        Me._cmdKey_0.UseVisualStyleBackColor = False
        '
        'frmPannel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1018, 59)
        Me.Controls.Add(Me._fraPannel_1)
        Me.Controls.Add(Me._fraPannel_0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = "frmPannel"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Form1"
        Me._fraPannel_1.ResumeLayout(False)
        Me._fraPannel_0.ResumeLayout(False)
        CType(Me.cmdKey, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fraPannel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
