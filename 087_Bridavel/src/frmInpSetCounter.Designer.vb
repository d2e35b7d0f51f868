<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInpSetCounter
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
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2_3 = New System.Windows.Forms.Label()
        Me.TextBox2_1 = New System.Windows.Forms.TextBox()
        Me.Label2_2 = New System.Windows.Forms.Label()
        Me.TextBox2_2 = New System.Windows.Forms.TextBox()
        Me.Label2_1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1_1 = New System.Windows.Forms.Label()
        Me.TextBox1_1 = New System.Windows.Forms.TextBox()
        Me.Label1_2 = New System.Windows.Forms.Label()
        Me.Label1_3 = New System.Windows.Forms.Label()
        Me.TextBox1_2 = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"1", "2"})
        Me.ComboBox1.Location = New System.Drawing.Point(71, 15)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(97, 20)
        Me.ComboBox1.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(17, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(48, 20)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "タイプ"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2_3
        '
        Me.Label2_3.BackColor = System.Drawing.SystemColors.Control
        Me.Label2_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2_3.Location = New System.Drawing.Point(81, 37)
        Me.Label2_3.Name = "Label2_3"
        Me.Label2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2_3.Size = New System.Drawing.Size(21, 14)
        Me.Label2_3.TabIndex = 15
        Me.Label2_3.Text = "->"
        '
        'TextBox2_1
        '
        Me.TextBox2_1.AcceptsReturn = True
        Me.TextBox2_1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox2_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox2_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox2_1.Location = New System.Drawing.Point(35, 33)
        Me.TextBox2_1.MaxLength = 3
        Me.TextBox2_1.Name = "TextBox2_1"
        Me.TextBox2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox2_1.Size = New System.Drawing.Size(40, 19)
        Me.TextBox2_1.TabIndex = 14
        Me.TextBox2_1.Text = "1"
        Me.TextBox2_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2_2
        '
        Me.Label2_2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2_2.Location = New System.Drawing.Point(99, 12)
        Me.Label2_2.Name = "Label2_2"
        Me.Label2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2_2.Size = New System.Drawing.Size(48, 15)
        Me.Label2_2.TabIndex = 18
        Me.Label2_2.Text = "ｶｳﾝﾀ"
        Me.Label2_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox2_2
        '
        Me.TextBox2_2.AcceptsReturn = True
        Me.TextBox2_2.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox2_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox2_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox2_2.Location = New System.Drawing.Point(101, 33)
        Me.TextBox2_2.MaxLength = 3
        Me.TextBox2_2.Name = "TextBox2_2"
        Me.TextBox2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox2_2.Size = New System.Drawing.Size(40, 19)
        Me.TextBox2_2.TabIndex = 17
        Me.TextBox2_2.Text = "2"
        Me.TextBox2_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2_1
        '
        Me.Label2_1.BackColor = System.Drawing.SystemColors.Control
        Me.Label2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2_1.Location = New System.Drawing.Point(33, 12)
        Me.Label2_1.Name = "Label2_1"
        Me.Label2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2_1.Size = New System.Drawing.Size(48, 15)
        Me.Label2_1.TabIndex = 16
        Me.Label2_1.Text = "ｶｳﾝﾀ"
        Me.Label2_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1_1)
        Me.Panel1.Controls.Add(Me.TextBox1_1)
        Me.Panel1.Controls.Add(Me.Label1_2)
        Me.Panel1.Controls.Add(Me.Label1_3)
        Me.Panel1.Controls.Add(Me.TextBox1_2)
        Me.Panel1.Location = New System.Drawing.Point(12, 41)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(181, 70)
        Me.Panel1.TabIndex = 19
        '
        'Label1_1
        '
        Me.Label1_1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_1.Location = New System.Drawing.Point(34, 8)
        Me.Label1_1.Name = "Label1_1"
        Me.Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_1.Size = New System.Drawing.Size(48, 15)
        Me.Label1_1.TabIndex = 21
        Me.Label1_1.Text = "数値"
        Me.Label1_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox1_1
        '
        Me.TextBox1_1.AcceptsReturn = True
        Me.TextBox1_1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox1_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox1_1.Location = New System.Drawing.Point(35, 29)
        Me.TextBox1_1.MaxLength = 8
        Me.TextBox1_1.Name = "TextBox1_1"
        Me.TextBox1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox1_1.Size = New System.Drawing.Size(59, 19)
        Me.TextBox1_1.TabIndex = 19
        Me.TextBox1_1.Text = "0"
        Me.TextBox1_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1_2
        '
        Me.Label1_2.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_2.Location = New System.Drawing.Point(120, 8)
        Me.Label1_2.Name = "Label1_2"
        Me.Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_2.Size = New System.Drawing.Size(48, 15)
        Me.Label1_2.TabIndex = 23
        Me.Label1_2.Text = "ｶｳﾝﾀ"
        Me.Label1_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1_3
        '
        Me.Label1_3.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_3.Location = New System.Drawing.Point(103, 33)
        Me.Label1_3.Name = "Label1_3"
        Me.Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_3.Size = New System.Drawing.Size(21, 14)
        Me.Label1_3.TabIndex = 20
        Me.Label1_3.Text = "->"
        '
        'TextBox1_2
        '
        Me.TextBox1_2.AcceptsReturn = True
        Me.TextBox1_2.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox1_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox1_2.Location = New System.Drawing.Point(122, 29)
        Me.TextBox1_2.MaxLength = 3
        Me.TextBox1_2.Name = "TextBox1_2"
        Me.TextBox1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox1_2.Size = New System.Drawing.Size(40, 19)
        Me.TextBox1_2.TabIndex = 22
        Me.TextBox1_2.Text = "1"
        Me.TextBox1_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label2_1)
        Me.Panel2.Controls.Add(Me.Label2_3)
        Me.Panel2.Controls.Add(Me.Label2_2)
        Me.Panel2.Controls.Add(Me.TextBox2_2)
        Me.Panel2.Controls.Add(Me.TextBox2_1)
        Me.Panel2.Location = New System.Drawing.Point(12, 129)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(180, 99)
        Me.Panel2.TabIndex = 20
        '
        'frmInpSetCounter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(200, 328)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmInpSetCounter"
        Me.Text = "frmInpSetCounter"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2_3 As System.Windows.Forms.Label
    Public WithEvents TextBox2_1 As System.Windows.Forms.TextBox
    Public WithEvents Label2_2 As System.Windows.Forms.Label
    Public WithEvents TextBox2_2 As System.Windows.Forms.TextBox
    Public WithEvents Label2_1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Public WithEvents Label1_1 As System.Windows.Forms.Label
    Public WithEvents Label1_3 As System.Windows.Forms.Label
    Public WithEvents TextBox1_2 As System.Windows.Forms.TextBox
    Public WithEvents TextBox1_1 As System.Windows.Forms.TextBox
    Public WithEvents Label1_2 As System.Windows.Forms.Label
End Class
