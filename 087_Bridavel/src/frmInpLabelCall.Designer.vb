<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInpLabelCall
  Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナーで生成されたコード "

  <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
    MyBase.New()
    'この呼び出しは、Windows フォーム デザイナで必要です。
    InitializeComponent()
  End Sub
  'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
  <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
    Try
      If Disposing Then
        If Not components Is Nothing Then
          components.Dispose()
        End If
      End If
    Finally
      MyBase.Dispose(Disposing)
    End Try
  End Sub
  'Windows フォーム デザイナで必要です。
  Private components As System.ComponentModel.IContainer
  '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
  'Windows フォーム デザイナを使って変更できます。  
  'コード エディタを使って変更しないでください。
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.TextBox1 = New System.Windows.Forms.TextBox()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.SuspendLayout()
    '
    'TextBox1
    '
    Me.TextBox1.AcceptsReturn = True
    Me.TextBox1.BackColor = System.Drawing.SystemColors.Window
    Me.TextBox1.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.TextBox1.ForeColor = System.Drawing.SystemColors.WindowText
    Me.TextBox1.Location = New System.Drawing.Point(78, 24)
    Me.TextBox1.MaxLength = 4
    Me.TextBox1.Name = "TextBox1"
    Me.TextBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.TextBox1.Size = New System.Drawing.Size(79, 19)
    Me.TextBox1.TabIndex = 3
    Me.TextBox1.Text = "1"
    '
    'Label1
    '
    Me.Label1.BackColor = System.Drawing.SystemColors.Control
    Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label1.Location = New System.Drawing.Point(9, 24)
    Me.Label1.Name = "Label1"
    Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label1.Size = New System.Drawing.Size(63, 19)
    Me.Label1.TabIndex = 4
    Me.Label1.Text = "ラベル番号"
    Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'frmInpLabelCall
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(193, 328)
    Me.Controls.Add(Me.TextBox1)
    Me.Controls.Add(Me.Label1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
    Me.Name = "frmInpLabelCall"
    Me.Text = "frmInpCall"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Public WithEvents TextBox1 As System.Windows.Forms.TextBox
  Public WithEvents Label1 As System.Windows.Forms.Label
#End Region
End Class
