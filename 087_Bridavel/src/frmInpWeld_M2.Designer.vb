<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInpWeld_M2
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.RadioReg = New System.Windows.Forms.RadioButton()
        Me.RadioPos = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'RadioReg
        '
        Me.RadioReg.AutoSize = True
        Me.RadioReg.Location = New System.Drawing.Point(52, 70)
        Me.RadioReg.Name = "RadioReg"
        Me.RadioReg.Size = New System.Drawing.Size(59, 16)
        Me.RadioReg.TabIndex = 5
        Me.RadioReg.Text = "レジスタ"
        Me.RadioReg.UseVisualStyleBackColor = True
        '
        'RadioPos
        '
        Me.RadioPos.AutoSize = True
        Me.RadioPos.Checked = True
        Me.RadioPos.Location = New System.Drawing.Point(52, 24)
        Me.RadioPos.Name = "RadioPos"
        Me.RadioPos.Size = New System.Drawing.Size(72, 16)
        Me.RadioPos.TabIndex = 4
        Me.RadioPos.TabStop = True
        Me.RadioPos.Text = "位置ゲット"
        Me.RadioPos.UseVisualStyleBackColor = True
        '
        'frmInpWeld_M2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(177, 290)
        Me.Controls.Add(Me.RadioReg)
        Me.Controls.Add(Me.RadioPos)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmInpWeld_M2"
        Me.Text = "frmInpWeld_M2"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RadioReg As System.Windows.Forms.RadioButton
    Friend WithEvents RadioPos As System.Windows.Forms.RadioButton
End Class
