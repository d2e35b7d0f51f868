<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInpWeld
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
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ComboBox1_1 = New System.Windows.Forms.ComboBox()
        Me.Label1_2 = New System.Windows.Forms.Label()
        Me.TextBox1_1 = New System.Windows.Forms.TextBox()
        Me.Label1_1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TextBox2_1 = New System.Windows.Forms.TextBox()
        Me.TextBox2_2 = New System.Windows.Forms.TextBox()
        Me.Label2_2 = New System.Windows.Forms.Label()
        Me.Label2_3 = New System.Windows.Forms.Label()
        Me.ComboBox2_1 = New System.Windows.Forms.ComboBox()
        Me.Label2_1 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"1", "2"})
        Me.ComboBox1.Location = New System.Drawing.Point(71, 16)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(97, 20)
        Me.ComboBox1.TabIndex = 15
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(17, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(48, 20)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "タイプ"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(27, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(69, 20)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "電流"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(27, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(69, 20)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "電圧"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(27, 114)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(69, 20)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "速度"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox1
        '
        Me.TextBox1.AcceptsReturn = True
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox1.Location = New System.Drawing.Point(104, 63)
        Me.TextBox1.MaxLength = 8
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox1.Size = New System.Drawing.Size(59, 19)
        Me.TextBox1.TabIndex = 20
        Me.TextBox1.Text = "0"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox2
        '
        Me.TextBox2.AcceptsReturn = True
        Me.TextBox2.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox2.Location = New System.Drawing.Point(104, 89)
        Me.TextBox2.MaxLength = 8
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox2.Size = New System.Drawing.Size(59, 19)
        Me.TextBox2.TabIndex = 21
        Me.TextBox2.Text = "0.0"
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox3
        '
        Me.TextBox3.AcceptsReturn = True
        Me.TextBox3.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox3.Location = New System.Drawing.Point(104, 115)
        Me.TextBox3.MaxLength = 8
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox3.Size = New System.Drawing.Size(59, 19)
        Me.TextBox3.TabIndex = 22
        Me.TextBox3.Text = "0"
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ComboBox1_1)
        Me.Panel1.Controls.Add(Me.Label1_2)
        Me.Panel1.Controls.Add(Me.TextBox1_1)
        Me.Panel1.Controls.Add(Me.Label1_1)
        Me.Panel1.Location = New System.Drawing.Point(12, 140)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(180, 69)
        Me.Panel1.TabIndex = 23
        '
        'ComboBox1_1
        '
        Me.ComboBox1_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1_1.FormattingEnabled = True
        Me.ComboBox1_1.Items.AddRange(New Object() {"1", "2"})
        Me.ComboBox1_1.Location = New System.Drawing.Point(92, 39)
        Me.ComboBox1_1.Name = "ComboBox1_1"
        Me.ComboBox1_1.Size = New System.Drawing.Size(59, 20)
        Me.ComboBox1_1.TabIndex = 24
        '
        'Label1_2
        '
        Me.Label1_2.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_2.Location = New System.Drawing.Point(15, 39)
        Me.Label1_2.Name = "Label1_2"
        Me.Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_2.Size = New System.Drawing.Size(48, 20)
        Me.Label1_2.TabIndex = 25
        Me.Label1_2.Text = "電源"
        Me.Label1_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox1_1
        '
        Me.TextBox1_1.AcceptsReturn = True
        Me.TextBox1_1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox1_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox1_1.Location = New System.Drawing.Point(92, 13)
        Me.TextBox1_1.MaxLength = 8
        Me.TextBox1_1.Name = "TextBox1_1"
        Me.TextBox1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox1_1.Size = New System.Drawing.Size(59, 19)
        Me.TextBox1_1.TabIndex = 23
        Me.TextBox1_1.Text = "0.0"
        Me.TextBox1_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1_1
        '
        Me.Label1_1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1_1.Location = New System.Drawing.Point(15, 13)
        Me.Label1_1.Name = "Label1_1"
        Me.Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_1.Size = New System.Drawing.Size(48, 20)
        Me.Label1_1.TabIndex = 24
        Me.Label1_1.Text = "タイマ(s)"
        Me.Label1_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.TextBox2_1)
        Me.Panel2.Controls.Add(Me.TextBox2_2)
        Me.Panel2.Controls.Add(Me.Label2_2)
        Me.Panel2.Controls.Add(Me.Label2_3)
        Me.Panel2.Controls.Add(Me.ComboBox2_1)
        Me.Panel2.Controls.Add(Me.Label2_1)
        Me.Panel2.Location = New System.Drawing.Point(12, 219)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(179, 97)
        Me.Panel2.TabIndex = 24
        '
        'TextBox2_1
        '
        Me.TextBox2_1.AcceptsReturn = True
        Me.TextBox2_1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox2_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox2_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox2_1.Location = New System.Drawing.Point(93, 40)
        Me.TextBox2_1.MaxLength = 8
        Me.TextBox2_1.Name = "TextBox2_1"
        Me.TextBox2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox2_1.Size = New System.Drawing.Size(59, 19)
        Me.TextBox2_1.TabIndex = 29
        Me.TextBox2_1.Text = "0.01"
        Me.TextBox2_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox2_2
        '
        Me.TextBox2_2.AcceptsReturn = True
        Me.TextBox2_2.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox2_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox2_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox2_2.Location = New System.Drawing.Point(92, 68)
        Me.TextBox2_2.MaxLength = 8
        Me.TextBox2_2.Name = "TextBox2_2"
        Me.TextBox2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox2_2.Size = New System.Drawing.Size(59, 19)
        Me.TextBox2_2.TabIndex = 31
        Me.TextBox2_2.Text = "0.0"
        Me.TextBox2_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2_2
        '
        Me.Label2_2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2_2.Location = New System.Drawing.Point(15, 40)
        Me.Label2_2.Name = "Label2_2"
        Me.Label2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2_2.Size = New System.Drawing.Size(48, 20)
        Me.Label2_2.TabIndex = 28
        Me.Label2_2.Text = "距離"
        Me.Label2_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2_3
        '
        Me.Label2_3.BackColor = System.Drawing.SystemColors.Control
        Me.Label2_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2_3.Location = New System.Drawing.Point(15, 68)
        Me.Label2_3.Name = "Label2_3"
        Me.Label2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2_3.Size = New System.Drawing.Size(48, 20)
        Me.Label2_3.TabIndex = 30
        Me.Label2_3.Text = "振幅"
        Me.Label2_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox2_1
        '
        Me.ComboBox2_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2_1.FormattingEnabled = True
        Me.ComboBox2_1.Items.AddRange(New Object() {"1", "2"})
        Me.ComboBox2_1.Location = New System.Drawing.Point(92, 14)
        Me.ComboBox2_1.Name = "ComboBox2_1"
        Me.ComboBox2_1.Size = New System.Drawing.Size(59, 20)
        Me.ComboBox2_1.TabIndex = 26
        '
        'Label2_1
        '
        Me.Label2_1.BackColor = System.Drawing.SystemColors.Control
        Me.Label2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2_1.Location = New System.Drawing.Point(15, 14)
        Me.Label2_1.Name = "Label2_1"
        Me.Label2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2_1.Size = New System.Drawing.Size(48, 20)
        Me.Label2_1.TabIndex = 27
        Me.Label2_1.Text = "区間"
        Me.Label2_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmInpWeld
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(200, 328)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmInpWeld"
        Me.Text = "frmInpWeld"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents TextBox1 As System.Windows.Forms.TextBox
    Public WithEvents TextBox2 As System.Windows.Forms.TextBox
    Public WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ComboBox1_1 As System.Windows.Forms.ComboBox
    Public WithEvents Label1_2 As System.Windows.Forms.Label
    Public WithEvents TextBox1_1 As System.Windows.Forms.TextBox
    Public WithEvents Label1_1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Public WithEvents TextBox2_2 As System.Windows.Forms.TextBox
    Public WithEvents Label2_3 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2_1 As System.Windows.Forms.ComboBox
    Public WithEvents Label2_1 As System.Windows.Forms.Label
    Public WithEvents TextBox2_1 As System.Windows.Forms.TextBox
    Public WithEvents Label2_2 As System.Windows.Forms.Label
End Class
