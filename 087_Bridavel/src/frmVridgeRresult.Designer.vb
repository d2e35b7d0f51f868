<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVridgeRresult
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVridgeRresult))
        Me.ButOk = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LabelCnt = New System.Windows.Forms.Label()
        Me.LabelPar = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ButOk
        '
        Me.ButOk.Location = New System.Drawing.Point(274, 96)
        Me.ButOk.Name = "ButOk"
        Me.ButOk.Size = New System.Drawing.Size(62, 27)
        Me.ButOk.TabIndex = 0
        Me.ButOk.Text = "OK"
        Me.ButOk.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(23, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(158, 31)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Success / Total weld lines"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(23, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(178, 31)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Weld weight / Total weld weight"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelCnt
        '
        Me.LabelCnt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelCnt.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelCnt.Location = New System.Drawing.Point(205, 20)
        Me.LabelCnt.Name = "LabelCnt"
        Me.LabelCnt.Size = New System.Drawing.Size(118, 25)
        Me.LabelCnt.TabIndex = 3
        Me.LabelCnt.Text = "9999 / 9999"
        Me.LabelCnt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelPar
        '
        Me.LabelPar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelPar.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelPar.Location = New System.Drawing.Point(205, 60)
        Me.LabelPar.Name = "LabelPar"
        Me.LabelPar.Size = New System.Drawing.Size(82, 25)
        Me.LabelPar.TabIndex = 4
        Me.LabelPar.Text = "100.0 %"
        Me.LabelPar.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmVridgeRresult
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(353, 135)
        Me.Controls.Add(Me.LabelPar)
        Me.Controls.Add(Me.LabelCnt)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ButOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVridgeRresullt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmVridgeRresullt"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButOk As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelCnt As System.Windows.Forms.Label
    Friend WithEvents LabelPar As System.Windows.Forms.Label
End Class
