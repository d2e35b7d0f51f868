<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInpLabel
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
    Me.TextBox2 = New System.Windows.Forms.TextBox()
    Me.Label2 = New System.Windows.Forms.Label()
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
    Me.TextBox1.Size = New System.Drawing.Size(106, 19)
    Me.TextBox1.TabIndex = 4
    Me.TextBox1.Text = "0"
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
    Me.Label1.TabIndex = 6
    Me.Label1.Text = "ラベル番号"
    Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'TextBox2
    '
    Me.TextBox2.AcceptsReturn = True
    Me.TextBox2.BackColor = System.Drawing.SystemColors.Window
    Me.TextBox2.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.TextBox2.ForeColor = System.Drawing.SystemColors.WindowText
    Me.TextBox2.Location = New System.Drawing.Point(78, 56)
    Me.TextBox2.MaxLength = 20
    Me.TextBox2.Name = "TextBox2"
    Me.TextBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.TextBox2.Size = New System.Drawing.Size(106, 19)
    Me.TextBox2.TabIndex = 5
    '
    'Label2
    '
    Me.Label2.BackColor = System.Drawing.SystemColors.Control
    Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label2.Location = New System.Drawing.Point(9, 56)
    Me.Label2.Name = "Label2"
    Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label2.Size = New System.Drawing.Size(63, 19)
    Me.Label2.TabIndex = 7
    Me.Label2.Text = "ラベル名"
    Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'frmInpLabel
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(193, 328)
    Me.Controls.Add(Me.TextBox1)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.TextBox2)
    Me.Controls.Add(Me.Label2)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
    Me.Name = "frmInpLabel"
    Me.Text = "frmInpLabel"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Public WithEvents TextBox1 As System.Windows.Forms.TextBox
  Public WithEvents Label1 As System.Windows.Forms.Label
  Public WithEvents TextBox2 As System.Windows.Forms.TextBox
  Public WithEvents Label2 As System.Windows.Forms.Label
#End Region
End Class
