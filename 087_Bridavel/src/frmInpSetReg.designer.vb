<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInpSetReg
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label2_1 = New System.Windows.Forms.Label()
        Me.Label2_2 = New System.Windows.Forms.Label()
        Me.Label2_3 = New System.Windows.Forms.Label()
        Me.Label2_6 = New System.Windows.Forms.Label()
        Me.Label2_5 = New System.Windows.Forms.Label()
        Me.Label2_4 = New System.Windows.Forms.Label()
        Me.TextBox2_1 = New System.Windows.Forms.TextBox()
        Me.TextBox2_2 = New System.Windows.Forms.TextBox()
        Me.TextBox2_3 = New System.Windows.Forms.TextBox()
        Me.TextBox2_6 = New System.Windows.Forms.TextBox()
        Me.TextBox2_5 = New System.Windows.Forms.TextBox()
        Me.TextBox2_4 = New System.Windows.Forms.TextBox()
        Me.Label2_8 = New System.Windows.Forms.Label()
        Me.Label2_7 = New System.Windows.Forms.Label()
        Me.TextBox2_7 = New System.Windows.Forms.TextBox()
        Me.TextBox1_2 = New System.Windows.Forms.TextBox()
        Me.TextBox1_1 = New System.Windows.Forms.TextBox()
        Me.Label1_1 = New System.Windows.Forms.Label()
        Me.Label1_3 = New System.Windows.Forms.Label()
        Me.Label1_2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(26, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(48, 20)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "タイプ"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"1", "2"})
        Me.ComboBox1.Location = New System.Drawing.Point(80, 12)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(97, 20)
        Me.ComboBox1.TabIndex = 11
        '
        'Label2_1
        '
        Me.Label2_1.AutoSize = True
        Me.Label2_1.Location = New System.Drawing.Point(9, 5)
        Me.Label2_1.Name = "Label2_1"
        Me.Label2_1.Size = New System.Drawing.Size(12, 12)
        Me.Label2_1.TabIndex = 0
        Me.Label2_1.Text = "X"
        Me.Label2_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2_2
        '
        Me.Label2_2.AutoSize = True
        Me.Label2_2.Location = New System.Drawing.Point(66, 5)
        Me.Label2_2.Name = "Label2_2"
        Me.Label2_2.Size = New System.Drawing.Size(12, 12)
        Me.Label2_2.TabIndex = 1
        Me.Label2_2.Text = "Y"
        Me.Label2_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2_3
        '
        Me.Label2_3.AutoSize = True
        Me.Label2_3.Location = New System.Drawing.Point(130, 5)
        Me.Label2_3.Name = "Label2_3"
        Me.Label2_3.Size = New System.Drawing.Size(12, 12)
        Me.Label2_3.TabIndex = 2
        Me.Label2_3.Text = "Z"
        Me.Label2_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2_6
        '
        Me.Label2_6.AutoSize = True
        Me.Label2_6.Location = New System.Drawing.Point(129, 54)
        Me.Label2_6.Name = "Label2_6"
        Me.Label2_6.Size = New System.Drawing.Size(13, 12)
        Me.Label2_6.TabIndex = 5
        Me.Label2_6.Text = "C"
        Me.Label2_6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2_5
        '
        Me.Label2_5.AutoSize = True
        Me.Label2_5.Location = New System.Drawing.Point(65, 54)
        Me.Label2_5.Name = "Label2_5"
        Me.Label2_5.Size = New System.Drawing.Size(13, 12)
        Me.Label2_5.TabIndex = 4
        Me.Label2_5.Text = "B"
        Me.Label2_5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2_4
        '
        Me.Label2_4.AutoSize = True
        Me.Label2_4.Location = New System.Drawing.Point(8, 54)
        Me.Label2_4.Name = "Label2_4"
        Me.Label2_4.Size = New System.Drawing.Size(13, 12)
        Me.Label2_4.TabIndex = 3
        Me.Label2_4.Text = "A"
        Me.Label2_4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox2_1
        '
        Me.TextBox2_1.AcceptsReturn = True
        Me.TextBox2_1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox2_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox2_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox2_1.Location = New System.Drawing.Point(11, 22)
        Me.TextBox2_1.MaxLength = 8
        Me.TextBox2_1.Name = "TextBox2_1"
        Me.TextBox2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox2_1.Size = New System.Drawing.Size(53, 19)
        Me.TextBox2_1.TabIndex = 13
        Me.TextBox2_1.Text = "0.00"
        Me.TextBox2_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox2_2
        '
        Me.TextBox2_2.AcceptsReturn = True
        Me.TextBox2_2.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox2_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox2_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox2_2.Location = New System.Drawing.Point(68, 22)
        Me.TextBox2_2.MaxLength = 8
        Me.TextBox2_2.Name = "TextBox2_2"
        Me.TextBox2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox2_2.Size = New System.Drawing.Size(53, 19)
        Me.TextBox2_2.TabIndex = 14
        Me.TextBox2_2.Text = "0.00"
        Me.TextBox2_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox2_3
        '
        Me.TextBox2_3.AcceptsReturn = True
        Me.TextBox2_3.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox2_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox2_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox2_3.Location = New System.Drawing.Point(127, 22)
        Me.TextBox2_3.MaxLength = 8
        Me.TextBox2_3.Name = "TextBox2_3"
        Me.TextBox2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox2_3.Size = New System.Drawing.Size(53, 19)
        Me.TextBox2_3.TabIndex = 15
        Me.TextBox2_3.Text = "0.00"
        Me.TextBox2_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox2_6
        '
        Me.TextBox2_6.AcceptsReturn = True
        Me.TextBox2_6.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox2_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox2_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox2_6.Location = New System.Drawing.Point(127, 71)
        Me.TextBox2_6.MaxLength = 8
        Me.TextBox2_6.Name = "TextBox2_6"
        Me.TextBox2_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox2_6.Size = New System.Drawing.Size(53, 19)
        Me.TextBox2_6.TabIndex = 18
        Me.TextBox2_6.Text = "0.0"
        Me.TextBox2_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox2_5
        '
        Me.TextBox2_5.AcceptsReturn = True
        Me.TextBox2_5.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox2_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox2_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox2_5.Location = New System.Drawing.Point(68, 71)
        Me.TextBox2_5.MaxLength = 8
        Me.TextBox2_5.Name = "TextBox2_5"
        Me.TextBox2_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox2_5.Size = New System.Drawing.Size(53, 19)
        Me.TextBox2_5.TabIndex = 17
        Me.TextBox2_5.Text = "0.0"
        Me.TextBox2_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox2_4
        '
        Me.TextBox2_4.AcceptsReturn = True
        Me.TextBox2_4.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox2_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox2_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox2_4.Location = New System.Drawing.Point(11, 71)
        Me.TextBox2_4.MaxLength = 8
        Me.TextBox2_4.Name = "TextBox2_4"
        Me.TextBox2_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox2_4.Size = New System.Drawing.Size(53, 19)
        Me.TextBox2_4.TabIndex = 16
        Me.TextBox2_4.Text = "0.0"
        Me.TextBox2_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2_8
        '
        Me.Label2_8.BackColor = System.Drawing.SystemColors.Control
        Me.Label2_8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2_8.Location = New System.Drawing.Point(95, 106)
        Me.Label2_8.Name = "Label2_8"
        Me.Label2_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2_8.Size = New System.Drawing.Size(39, 17)
        Me.Label2_8.TabIndex = 19
        Me.Label2_8.Text = "ﾚｼﾞｽﾀ"
        Me.Label2_8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2_7
        '
        Me.Label2_7.BackColor = System.Drawing.SystemColors.Control
        Me.Label2_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2_7.Location = New System.Drawing.Point(75, 107)
        Me.Label2_7.Name = "Label2_7"
        Me.Label2_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2_7.Size = New System.Drawing.Size(21, 14)
        Me.Label2_7.TabIndex = 20
        Me.Label2_7.Text = "->"
        Me.Label2_7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox2_7
        '
        Me.TextBox2_7.AcceptsReturn = True
        Me.TextBox2_7.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox2_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox2_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox2_7.Location = New System.Drawing.Point(135, 104)
        Me.TextBox2_7.MaxLength = 3
        Me.TextBox2_7.Name = "TextBox2_7"
        Me.TextBox2_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox2_7.Size = New System.Drawing.Size(40, 19)
        Me.TextBox2_7.TabIndex = 21
        Me.TextBox2_7.Text = "1"
        Me.TextBox2_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox1_2
        '
        Me.TextBox1_2.AcceptsReturn = True
        Me.TextBox1_2.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox1_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox1_2.Location = New System.Drawing.Point(102, 36)
        Me.TextBox1_2.MaxLength = 3
        Me.TextBox1_2.Name = "TextBox1_2"
        Me.TextBox1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox1_2.Size = New System.Drawing.Size(40, 19)
        Me.TextBox1_2.TabIndex = 9
        Me.TextBox1_2.Text = "1"
        Me.TextBox1_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox1_1
        '
        Me.TextBox1_1.AcceptsReturn = True
        Me.TextBox1_1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox1_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox1_1.Location = New System.Drawing.Point(18, 36)
        Me.TextBox1_1.MaxLength = 3
        Me.TextBox1_1.Name = "TextBox1_1"
        Me.TextBox1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox1_1.Size = New System.Drawing.Size(40, 19)
        Me.TextBox1_1.TabIndex = 6
        Me.TextBox1_1.Text = "1"
        Me.TextBox1_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1_1
        '
        Me.Label1_1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_1.Location = New System.Drawing.Point(16, 15)
        Me.Label1_1.Name = "Label1_1"
        Me.Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_1.Size = New System.Drawing.Size(48, 15)
        Me.Label1_1.TabIndex = 8
        Me.Label1_1.Text = "ﾚｼﾞｽﾀ"
        Me.Label1_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1_3
        '
        Me.Label1_3.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_3.Location = New System.Drawing.Point(72, 40)
        Me.Label1_3.Name = "Label1_3"
        Me.Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_3.Size = New System.Drawing.Size(21, 14)
        Me.Label1_3.TabIndex = 7
        Me.Label1_3.Text = "->"
        '
        'Label1_2
        '
        Me.Label1_2.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_2.Location = New System.Drawing.Point(100, 15)
        Me.Label1_2.Name = "Label1_2"
        Me.Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_2.Size = New System.Drawing.Size(48, 15)
        Me.Label1_2.TabIndex = 10
        Me.Label1_2.Text = "ﾚｼﾞｽﾀ"
        Me.Label1_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1_3)
        Me.Panel1.Controls.Add(Me.TextBox1_1)
        Me.Panel1.Controls.Add(Me.Label1_2)
        Me.Panel1.Controls.Add(Me.TextBox1_2)
        Me.Panel1.Controls.Add(Me.Label1_1)
        Me.Panel1.ForeColor = System.Drawing.SystemColors.Control
        Me.Panel1.Location = New System.Drawing.Point(12, 54)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(168, 78)
        Me.Panel1.TabIndex = 13
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.TextBox2_7)
        Me.Panel2.Controls.Add(Me.TextBox2_5)
        Me.Panel2.Controls.Add(Me.Label2_7)
        Me.Panel2.Controls.Add(Me.Label2_1)
        Me.Panel2.Controls.Add(Me.Label2_8)
        Me.Panel2.Controls.Add(Me.Label2_2)
        Me.Panel2.Controls.Add(Me.TextBox2_6)
        Me.Panel2.Controls.Add(Me.Label2_3)
        Me.Panel2.Controls.Add(Me.TextBox2_3)
        Me.Panel2.Controls.Add(Me.Label2_4)
        Me.Panel2.Controls.Add(Me.Label2_5)
        Me.Panel2.Controls.Add(Me.TextBox2_4)
        Me.Panel2.Controls.Add(Me.Label2_6)
        Me.Panel2.Controls.Add(Me.TextBox2_2)
        Me.Panel2.Controls.Add(Me.TextBox2_1)
        Me.Panel2.Location = New System.Drawing.Point(3, 138)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(192, 153)
        Me.Panel2.TabIndex = 14
        '
        'frmInpSetReg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(185, 328)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmInpSetReg"
        Me.Text = "frmInpSetReg"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Public WithEvents TextBox2_7 As System.Windows.Forms.TextBox
    Public WithEvents Label2_7 As System.Windows.Forms.Label
    Public WithEvents Label2_8 As System.Windows.Forms.Label
    Public WithEvents TextBox2_6 As System.Windows.Forms.TextBox
    Public WithEvents TextBox2_3 As System.Windows.Forms.TextBox
    Public WithEvents TextBox2_5 As System.Windows.Forms.TextBox
    Public WithEvents TextBox2_4 As System.Windows.Forms.TextBox
    Public WithEvents TextBox2_2 As System.Windows.Forms.TextBox
    Public WithEvents TextBox2_1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2_6 As System.Windows.Forms.Label
    Friend WithEvents Label2_5 As System.Windows.Forms.Label
    Friend WithEvents Label2_4 As System.Windows.Forms.Label
    Friend WithEvents Label2_3 As System.Windows.Forms.Label
    Friend WithEvents Label2_2 As System.Windows.Forms.Label
    Friend WithEvents Label2_1 As System.Windows.Forms.Label
    Public WithEvents TextBox1_2 As System.Windows.Forms.TextBox
    Public WithEvents TextBox1_1 As System.Windows.Forms.TextBox
    Public WithEvents Label1_1 As System.Windows.Forms.Label
    Public WithEvents Label1_3 As System.Windows.Forms.Label
    Public WithEvents Label1_2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel

End Class
