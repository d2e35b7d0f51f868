<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLeg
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
	Public WithEvents _txtLeg_0 As System.Windows.Forms.TextBox
	Public WithEvents _txtLeg_1 As System.Windows.Forms.TextBox
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents _lblLeg_1 As System.Windows.Forms.Label
	Public WithEvents _lblLeg_0 As System.Windows.Forms.Label
	Public WithEvents lblLeg As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents txtLeg As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLeg))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._txtLeg_0 = New System.Windows.Forms.TextBox()
        Me._txtLeg_1 = New System.Windows.Forms.TextBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me._lblLeg_1 = New System.Windows.Forms.Label()
        Me._lblLeg_0 = New System.Windows.Forms.Label()
        Me.lblLeg = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.txtLeg = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        CType(Me.lblLeg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLeg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_txtLeg_0
        '
        Me._txtLeg_0.AcceptsReturn = True
        Me._txtLeg_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtLeg_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtLeg_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLeg.SetIndex(Me._txtLeg_0, CType(0, Short))
        Me._txtLeg_0.Location = New System.Drawing.Point(192, 8)
        Me._txtLeg_0.MaxLength = 0
        Me._txtLeg_0.Name = "_txtLeg_0"
        Me._txtLeg_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtLeg_0.Size = New System.Drawing.Size(57, 18)
        Me._txtLeg_0.TabIndex = 0
        Me._txtLeg_0.Text = "0"
        Me._txtLeg_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtLeg_1
        '
        Me._txtLeg_1.AcceptsReturn = True
        Me._txtLeg_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtLeg_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtLeg_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLeg.SetIndex(Me._txtLeg_1, CType(1, Short))
        Me._txtLeg_1.Location = New System.Drawing.Point(192, 32)
        Me._txtLeg_1.MaxLength = 0
        Me._txtLeg_1.Name = "_txtLeg_1"
        Me._txtLeg_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtLeg_1.Size = New System.Drawing.Size(57, 18)
        Me._txtLeg_1.TabIndex = 1
        Me._txtLeg_1.Text = "0"
        Me._txtLeg_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(160, 64)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(89, 25)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "ｷｬﾝｾﾙ"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(64, 64)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(89, 25)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        '_lblLeg_1
        '
        Me._lblLeg_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblLeg_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLeg_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLeg.SetIndex(Me._lblLeg_1, CType(1, Short))
        Me._lblLeg_1.Location = New System.Drawing.Point(8, 32)
        Me._lblLeg_1.Name = "_lblLeg_1"
        Me._lblLeg_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLeg_1.Size = New System.Drawing.Size(177, 17)
        Me._lblLeg_1.TabIndex = 5
        Me._lblLeg_1.Text = "JointAngle"
        Me._lblLeg_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblLeg_0
        '
        Me._lblLeg_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblLeg_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLeg_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLeg.SetIndex(Me._lblLeg_0, CType(0, Short))
        Me._lblLeg_0.Location = New System.Drawing.Point(8, 8)
        Me._lblLeg_0.Name = "_lblLeg_0"
        Me._lblLeg_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLeg_0.Size = New System.Drawing.Size(177, 17)
        Me._lblLeg_0.TabIndex = 4
        Me._lblLeg_0.Text = "Leg Length on Base Wall"
        Me._lblLeg_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmLeg
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(259, 96)
        Me.Controls.Add(Me._txtLeg_0)
        Me.Controls.Add(Me._txtLeg_1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me._lblLeg_1)
        Me.Controls.Add(Me._lblLeg_0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(184, 251)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLeg"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ﾀﾞｲｱﾛｸﾞ ｷｬﾌﾟｼｮﾝ"
        CType(Me.lblLeg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLeg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
