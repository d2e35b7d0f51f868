<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectKOMMICS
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
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdRead = New System.Windows.Forms.Button()
        Me.txtFolder = New System.Windows.Forms.TextBox()
        Me.ButCancel = New System.Windows.Forms.Button()
        Me.ButOk = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextPitch = New System.Windows.Forms.TextBox()
        Me.RadioPitch = New System.Windows.Forms.RadioButton()
        Me.RadioAll = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'cmdRead
        '
        Me.cmdRead.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdRead.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRead.Location = New System.Drawing.Point(562, 8)
        Me.cmdRead.Name = "cmdRead"
        Me.cmdRead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRead.Size = New System.Drawing.Size(38, 25)
        Me.cmdRead.TabIndex = 21
        Me.cmdRead.Text = "…"
        Me.cmdRead.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdRead.UseVisualStyleBackColor = False
        '
        'txtFolder
        '
        Me.txtFolder.AcceptsReturn = True
        Me.txtFolder.BackColor = System.Drawing.SystemColors.Window
        Me.txtFolder.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFolder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFolder.Location = New System.Drawing.Point(12, 12)
        Me.txtFolder.MaxLength = 0
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFolder.Size = New System.Drawing.Size(544, 19)
        Me.txtFolder.TabIndex = 20
        Me.txtFolder.Text = "C:\"
        '
        'ButCancel
        '
        Me.ButCancel.Location = New System.Drawing.Point(520, 152)
        Me.ButCancel.Name = "ButCancel"
        Me.ButCancel.Size = New System.Drawing.Size(71, 30)
        Me.ButCancel.TabIndex = 19
        Me.ButCancel.Text = "Cancel"
        Me.ButCancel.UseVisualStyleBackColor = True
        '
        'ButOk
        '
        Me.ButOk.Location = New System.Drawing.Point(443, 152)
        Me.ButOk.Name = "ButOk"
        Me.ButOk.Size = New System.Drawing.Size(71, 30)
        Me.ButOk.TabIndex = 18
        Me.ButOk.Text = "OK"
        Me.ButOk.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(562, 76)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(23, 12)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "mm"
        '
        'TextPitch
        '
        Me.TextPitch.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextPitch.Location = New System.Drawing.Point(482, 70)
        Me.TextPitch.MaxLength = 7
        Me.TextPitch.Name = "TextPitch"
        Me.TextPitch.Size = New System.Drawing.Size(74, 22)
        Me.TextPitch.TabIndex = 16
        Me.TextPitch.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RadioPitch
        '
        Me.RadioPitch.AutoSize = True
        Me.RadioPitch.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioPitch.Location = New System.Drawing.Point(336, 72)
        Me.RadioPitch.Name = "RadioPitch"
        Me.RadioPitch.Size = New System.Drawing.Size(130, 19)
        Me.RadioPitch.TabIndex = 15
        Me.RadioPitch.TabStop = True
        Me.RadioPitch.Text = "読込みピッチ指定"
        Me.RadioPitch.UseVisualStyleBackColor = True
        '
        'RadioAll
        '
        Me.RadioAll.AutoSize = True
        Me.RadioAll.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioAll.Location = New System.Drawing.Point(336, 46)
        Me.RadioAll.Name = "RadioAll"
        Me.RadioAll.Size = New System.Drawing.Size(98, 19)
        Me.RadioAll.TabIndex = 14
        Me.RadioAll.TabStop = True
        Me.RadioAll.Text = "全点読込み"
        Me.RadioAll.UseVisualStyleBackColor = True
        '
        'frmSelectKOMMICS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(615, 197)
        Me.Controls.Add(Me.cmdRead)
        Me.Controls.Add(Me.txtFolder)
        Me.Controls.Add(Me.ButCancel)
        Me.Controls.Add(Me.ButOk)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextPitch)
        Me.Controls.Add(Me.RadioPitch)
        Me.Controls.Add(Me.RadioAll)
        Me.Name = "frmSelectKOMMICS"
        Me.Text = "frmSelectKOMMICS"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmdRead As System.Windows.Forms.Button
    Public WithEvents txtFolder As System.Windows.Forms.TextBox
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents ButOk As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextPitch As System.Windows.Forms.TextBox
    Friend WithEvents RadioPitch As System.Windows.Forms.RadioButton
    Friend WithEvents RadioAll As System.Windows.Forms.RadioButton
End Class
