<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSimplify
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents sldSimplify As AxMSComctlLib.AxSlider
    Public WithEvents _cmdSimplify_0 As System.Windows.Forms.Button
    Public WithEvents _cmdSimplify_1 As System.Windows.Forms.Button
    Public WithEvents _cmdSimplify_2 As System.Windows.Forms.Button
    Public WithEvents _lblSimplify_1 As System.Windows.Forms.Label
    Public WithEvents _lblSimplify_0 As System.Windows.Forms.Label
    Public WithEvents cmdSimplify As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents lblSimplify As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です
	'Windows フォーム デザイナを使用して変更できます。
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSimplify))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.sldSimplify = New AxMSComctlLib.AxSlider()
        Me._cmdSimplify_0 = New System.Windows.Forms.Button()
        Me._cmdSimplify_1 = New System.Windows.Forms.Button()
        Me._cmdSimplify_2 = New System.Windows.Forms.Button()
        Me._lblSimplify_1 = New System.Windows.Forms.Label()
        Me._lblSimplify_0 = New System.Windows.Forms.Label()
        Me.cmdSimplify = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.lblSimplify = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.TimerCheckLoading = New System.Windows.Forms.Timer(Me.components)
        CType(Me.sldSimplify, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSimplify, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSimplify, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sldSimplify
        '
        Me.sldSimplify.Location = New System.Drawing.Point(16, 48)
        Me.sldSimplify.Name = "sldSimplify"
        Me.sldSimplify.OcxState = CType(resources.GetObject("sldSimplify.OcxState"), System.Windows.Forms.AxHost.State)
        Me.sldSimplify.Size = New System.Drawing.Size(249, 25)
        Me.sldSimplify.TabIndex = 4
        '
        '_cmdSimplify_0
        '
        Me._cmdSimplify_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._cmdSimplify_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdSimplify_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSimplify.SetIndex(Me._cmdSimplify_0, CType(0, Short))
        Me._cmdSimplify_0.Location = New System.Drawing.Point(8, 104)
        Me._cmdSimplify_0.Name = "_cmdSimplify_0"
        Me._cmdSimplify_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdSimplify_0.Size = New System.Drawing.Size(81, 25)
        Me._cmdSimplify_0.TabIndex = 2
        Me._cmdSimplify_0.Text = "ﾌﾟﾚﾋﾞｭｰ"
        Me._cmdSimplify_0.UseVisualStyleBackColor = False
        '
        '_cmdSimplify_1
        '
        Me._cmdSimplify_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._cmdSimplify_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdSimplify_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSimplify.SetIndex(Me._cmdSimplify_1, CType(1, Short))
        Me._cmdSimplify_1.Location = New System.Drawing.Point(88, 104)
        Me._cmdSimplify_1.Name = "_cmdSimplify_1"
        Me._cmdSimplify_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdSimplify_1.Size = New System.Drawing.Size(81, 25)
        Me._cmdSimplify_1.TabIndex = 1
        Me._cmdSimplify_1.Text = "更新"
        Me._cmdSimplify_1.UseVisualStyleBackColor = False
        '
        '_cmdSimplify_2
        '
        Me._cmdSimplify_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._cmdSimplify_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdSimplify_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSimplify.SetIndex(Me._cmdSimplify_2, CType(2, Short))
        Me._cmdSimplify_2.Location = New System.Drawing.Point(200, 104)
        Me._cmdSimplify_2.Name = "_cmdSimplify_2"
        Me._cmdSimplify_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdSimplify_2.Size = New System.Drawing.Size(81, 25)
        Me._cmdSimplify_2.TabIndex = 0
        Me._cmdSimplify_2.Text = "閉じる"
        Me._cmdSimplify_2.UseVisualStyleBackColor = False
        '
        '_lblSimplify_1
        '
        Me._lblSimplify_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblSimplify_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblSimplify_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSimplify.SetIndex(Me._lblSimplify_1, CType(1, Short))
        Me._lblSimplify_1.Location = New System.Drawing.Point(168, 24)
        Me._lblSimplify_1.Name = "_lblSimplify_1"
        Me._lblSimplify_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblSimplify_1.Size = New System.Drawing.Size(97, 17)
        Me._lblSimplify_1.TabIndex = 5
        Me._lblSimplify_1.Text = "強く"
        Me._lblSimplify_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblSimplify_0
        '
        Me._lblSimplify_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblSimplify_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblSimplify_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSimplify.SetIndex(Me._lblSimplify_0, CType(0, Short))
        Me._lblSimplify_0.Location = New System.Drawing.Point(16, 24)
        Me._lblSimplify_0.Name = "_lblSimplify_0"
        Me._lblSimplify_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblSimplify_0.Size = New System.Drawing.Size(97, 17)
        Me._lblSimplify_0.TabIndex = 3
        Me._lblSimplify_0.Text = "弱く"
        '
        'frmSimplify
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(294, 140)
        Me.Controls.Add(Me.sldSimplify)
        Me.Controls.Add(Me._cmdSimplify_0)
        Me.Controls.Add(Me._cmdSimplify_1)
        Me.Controls.Add(Me._cmdSimplify_2)
        Me.Controls.Add(Me._lblSimplify_1)
        Me.Controls.Add(Me._lblSimplify_0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(184, 250)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSimplify"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "ﾀﾞｲｱﾛｸﾞ ｷｬﾌﾟｼｮﾝ"
        CType(Me.sldSimplify, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSimplify, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSimplify, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents TimerCheckLoading As System.Windows.Forms.Timer
#End Region 
End Class
