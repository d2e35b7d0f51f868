<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInpDi
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "

	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub

	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
    Public WithEvents TextBox1 As System.Windows.Forms.TextBox
    ' メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    ' Windows フォーム デザイナを使用して変更できます。  
    ' コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.OptionBtn2 = New System.Windows.Forms.RadioButton()
        Me.OptionBtn1 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.AcceptsReturn = True
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox1.Location = New System.Drawing.Point(109, 24)
        Me.TextBox1.MaxLength = 3
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox1.Size = New System.Drawing.Size(49, 19)
        Me.TextBox1.TabIndex = 4
        Me.TextBox1.Text = "1"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'OptionBtn2
        '
        Me.OptionBtn2.BackColor = System.Drawing.SystemColors.Control
        Me.OptionBtn2.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptionBtn2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionBtn2.Location = New System.Drawing.Point(108, 56)
        Me.OptionBtn2.Name = "OptionBtn2"
        Me.OptionBtn2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptionBtn2.Size = New System.Drawing.Size(49, 17)
        Me.OptionBtn2.TabIndex = 5
        Me.OptionBtn2.TabStop = True
        Me.OptionBtn2.Text = "オフ"
        Me.OptionBtn2.UseVisualStyleBackColor = False
        '
        'OptionBtn1
        '
        Me.OptionBtn1.BackColor = System.Drawing.SystemColors.Control
        Me.OptionBtn1.Checked = True
        Me.OptionBtn1.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptionBtn1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionBtn1.Location = New System.Drawing.Point(44, 56)
        Me.OptionBtn1.Name = "OptionBtn1"
        Me.OptionBtn1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptionBtn1.Size = New System.Drawing.Size(49, 17)
        Me.OptionBtn1.TabIndex = 7
        Me.OptionBtn1.TabStop = True
        Me.OptionBtn1.Text = "オン"
        Me.OptionBtn1.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(34, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(69, 16)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "出力番号"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmInpDi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(193, 328)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.OptionBtn2)
        Me.Controls.Add(Me.OptionBtn1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmInpDi"
        Me.Text = "frmInpDi"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Public WithEvents OptionBtn2 As System.Windows.Forms.RadioButton
	Public WithEvents OptionBtn1 As System.Windows.Forms.RadioButton
	Public WithEvents Label1 As System.Windows.Forms.Label
#End Region 
End Class
