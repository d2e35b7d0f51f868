<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAutoComLog
#Region "Windows フォーム デザイナで生成されたコード "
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
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents txtLog As System.Windows.Forms.TextBox
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAutoComLog))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdClose = New System.Windows.Forms.Button
		Me.txtLog = New System.Windows.Forms.TextBox
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Text = "COM Log"
		Me.ClientSize = New System.Drawing.Size(281, 329)
		Me.Location = New System.Drawing.Point(189, 232)
		Me.Icon = CType(resources.GetObject("frmAutoComLog.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ControlBox = True
		Me.Enabled = True
		Me.KeyPreview = False
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpButton = False
		Me.WindowState = System.Windows.Forms.FormWindowState.Normal
		Me.Name = "frmAutoComLog"
		Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdClose.BackColor = System.Drawing.Color.FromArgb(192, 192, 255)
		Me.cmdClose.Text = "閉じる"
		Me.cmdClose.Size = New System.Drawing.Size(81, 25)
		Me.cmdClose.Location = New System.Drawing.Point(192, 296)
		Me.cmdClose.TabIndex = 1
		Me.cmdClose.CausesValidation = True
		Me.cmdClose.Enabled = True
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.TabStop = True
		Me.cmdClose.Name = "cmdClose"
		Me.txtLog.AutoSize = False
		Me.txtLog.Size = New System.Drawing.Size(265, 281)
		Me.txtLog.Location = New System.Drawing.Point(8, 8)
		Me.txtLog.Multiline = True
		Me.txtLog.TabIndex = 0
		Me.txtLog.Text = "Text1"
		Me.txtLog.AcceptsReturn = True
		Me.txtLog.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtLog.BackColor = System.Drawing.SystemColors.Window
		Me.txtLog.CausesValidation = True
		Me.txtLog.Enabled = True
		Me.txtLog.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLog.HideSelection = True
		Me.txtLog.ReadOnly = False
		Me.txtLog.MaxLength = 0
		Me.txtLog.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLog.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLog.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtLog.TabStop = True
		Me.txtLog.Visible = True
		Me.txtLog.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtLog.Name = "txtLog"
		Me.Controls.Add(cmdClose)
		Me.Controls.Add(txtLog)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
