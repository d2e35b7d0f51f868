<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAlign
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        AddHandler Load, AddressOf frmAlign_Load
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAlign))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._cmdAlign_3 = New System.Windows.Forms.Button()
        Me._fraAlign_0 = New System.Windows.Forms.GroupBox()
        Me._txtTrans_0 = New System.Windows.Forms.TextBox()
        Me._txtTrans_1 = New System.Windows.Forms.TextBox()
        Me._txtTrans_2 = New System.Windows.Forms.TextBox()
        Me._lblTrans_0 = New System.Windows.Forms.Label()
        Me._lblTrans_1 = New System.Windows.Forms.Label()
        Me._lblTrans_2 = New System.Windows.Forms.Label()
        Me._fraAlign_2 = New System.Windows.Forms.GroupBox()
        Me._cmdMrk_1 = New System.Windows.Forms.Button()
        Me._txtScale_2 = New System.Windows.Forms.TextBox()
        Me._txtScale_1 = New System.Windows.Forms.TextBox()
        Me._txtScale_0 = New System.Windows.Forms.TextBox()
        Me._txtScale_5 = New System.Windows.Forms.TextBox()
        Me._txtScale_4 = New System.Windows.Forms.TextBox()
        Me._txtScale_3 = New System.Windows.Forms.TextBox()
        Me._lblScale_0 = New System.Windows.Forms.Label()
        Me._lblScale_3 = New System.Windows.Forms.Label()
        Me._lblScale_2 = New System.Windows.Forms.Label()
        Me._lblScale_1 = New System.Windows.Forms.Label()
        Me._lblScale_4 = New System.Windows.Forms.Label()
        Me._lblScale_7 = New System.Windows.Forms.Label()
        Me._lblScale_6 = New System.Windows.Forms.Label()
        Me._lblScale_5 = New System.Windows.Forms.Label()
        Me._fraAlign_1 = New System.Windows.Forms.GroupBox()
        Me._cmdMrk_0 = New System.Windows.Forms.Button()
        Me._txtRot_5 = New System.Windows.Forms.TextBox()
        Me._txtRot_4 = New System.Windows.Forms.TextBox()
        Me._txtRot_3 = New System.Windows.Forms.TextBox()
        Me._txtRot_0 = New System.Windows.Forms.TextBox()
        Me._txtRot_1 = New System.Windows.Forms.TextBox()
        Me._txtRot_2 = New System.Windows.Forms.TextBox()
        Me._lblRot_7 = New System.Windows.Forms.Label()
        Me._lblRot_6 = New System.Windows.Forms.Label()
        Me._lblRot_5 = New System.Windows.Forms.Label()
        Me._lblRot_1 = New System.Windows.Forms.Label()
        Me._lblRot_2 = New System.Windows.Forms.Label()
        Me._lblRot_3 = New System.Windows.Forms.Label()
        Me._lblRot_0 = New System.Windows.Forms.Label()
        Me._lblRot_4 = New System.Windows.Forms.Label()
        Me._cmdAlign_2 = New System.Windows.Forms.Button()
        Me._cmdAlign_1 = New System.Windows.Forms.Button()
        Me._cmdAlign_0 = New System.Windows.Forms.Button()
        Me.cmdAlign = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.cmdMrk = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.fraAlign = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblRot = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblScale = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblTrans = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.txtRot = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtScale = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtTrans = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.tabAlign = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me._fraAlign_0.SuspendLayout()
        Me._fraAlign_2.SuspendLayout()
        Me._fraAlign_1.SuspendLayout()
        CType(Me.cmdAlign, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdMrk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fraAlign, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblScale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTrans, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtScale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTrans, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabAlign.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        '_cmdAlign_3
        '
        Me._cmdAlign_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._cmdAlign_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdAlign_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAlign.SetIndex(Me._cmdAlign_3, CType(3, Short))
        Me._cmdAlign_3.Location = New System.Drawing.Point(264, 200)
        Me._cmdAlign_3.Name = "_cmdAlign_3"
        Me._cmdAlign_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdAlign_3.Size = New System.Drawing.Size(81, 25)
        Me._cmdAlign_3.TabIndex = 37
        Me._cmdAlign_3.Text = "閉じる"
        Me._cmdAlign_3.UseVisualStyleBackColor = False
        '
        '_fraAlign_0
        '
        Me._fraAlign_0.BackColor = System.Drawing.SystemColors.Control
        Me._fraAlign_0.Controls.Add(Me._txtTrans_0)
        Me._fraAlign_0.Controls.Add(Me._txtTrans_1)
        Me._fraAlign_0.Controls.Add(Me._txtTrans_2)
        Me._fraAlign_0.Controls.Add(Me._lblTrans_0)
        Me._fraAlign_0.Controls.Add(Me._lblTrans_1)
        Me._fraAlign_0.Controls.Add(Me._lblTrans_2)
        Me._fraAlign_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraAlign.SetIndex(Me._fraAlign_0, CType(0, Short))
        Me._fraAlign_0.Location = New System.Drawing.Point(11, 8)
        Me._fraAlign_0.Name = "_fraAlign_0"
        Me._fraAlign_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fraAlign_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraAlign_0.Size = New System.Drawing.Size(377, 65)
        Me._fraAlign_0.TabIndex = 12
        Me._fraAlign_0.TabStop = False
        Me._fraAlign_0.Text = "移動"
        '
        '_txtTrans_0
        '
        Me._txtTrans_0.AcceptsReturn = True
        Me._txtTrans_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtTrans_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtTrans_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTrans.SetIndex(Me._txtTrans_0, CType(0, Short))
        Me._txtTrans_0.Location = New System.Drawing.Point(24, 32)
        Me._txtTrans_0.MaxLength = 0
        Me._txtTrans_0.Name = "_txtTrans_0"
        Me._txtTrans_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTrans_0.Size = New System.Drawing.Size(81, 20)
        Me._txtTrans_0.TabIndex = 0
        Me._txtTrans_0.Text = "Text1"
        Me._txtTrans_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtTrans_1
        '
        Me._txtTrans_1.AcceptsReturn = True
        Me._txtTrans_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtTrans_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtTrans_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTrans.SetIndex(Me._txtTrans_1, CType(1, Short))
        Me._txtTrans_1.Location = New System.Drawing.Point(128, 32)
        Me._txtTrans_1.MaxLength = 0
        Me._txtTrans_1.Name = "_txtTrans_1"
        Me._txtTrans_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTrans_1.Size = New System.Drawing.Size(81, 20)
        Me._txtTrans_1.TabIndex = 1
        Me._txtTrans_1.Text = "Text1"
        Me._txtTrans_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtTrans_2
        '
        Me._txtTrans_2.AcceptsReturn = True
        Me._txtTrans_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtTrans_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtTrans_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTrans.SetIndex(Me._txtTrans_2, CType(2, Short))
        Me._txtTrans_2.Location = New System.Drawing.Point(232, 32)
        Me._txtTrans_2.MaxLength = 0
        Me._txtTrans_2.Name = "_txtTrans_2"
        Me._txtTrans_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtTrans_2.Size = New System.Drawing.Size(81, 20)
        Me._txtTrans_2.TabIndex = 2
        Me._txtTrans_2.Text = "Text1"
        Me._txtTrans_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblTrans_0
        '
        Me._lblTrans_0.AutoSize = True
        Me._lblTrans_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblTrans_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTrans_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTrans.SetIndex(Me._lblTrans_0, CType(0, Short))
        Me._lblTrans_0.Location = New System.Drawing.Point(8, 34)
        Me._lblTrans_0.Name = "_lblTrans_0"
        Me._lblTrans_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTrans_0.Size = New System.Drawing.Size(15, 13)
        Me._lblTrans_0.TabIndex = 18
        Me._lblTrans_0.Text = "X"
        '
        '_lblTrans_1
        '
        Me._lblTrans_1.AutoSize = True
        Me._lblTrans_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblTrans_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTrans_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTrans.SetIndex(Me._lblTrans_1, CType(1, Short))
        Me._lblTrans_1.Location = New System.Drawing.Point(112, 34)
        Me._lblTrans_1.Name = "_lblTrans_1"
        Me._lblTrans_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTrans_1.Size = New System.Drawing.Size(15, 13)
        Me._lblTrans_1.TabIndex = 17
        Me._lblTrans_1.Text = "Y"
        '
        '_lblTrans_2
        '
        Me._lblTrans_2.AutoSize = True
        Me._lblTrans_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblTrans_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTrans_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTrans.SetIndex(Me._lblTrans_2, CType(2, Short))
        Me._lblTrans_2.Location = New System.Drawing.Point(216, 34)
        Me._lblTrans_2.Name = "_lblTrans_2"
        Me._lblTrans_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTrans_2.Size = New System.Drawing.Size(14, 13)
        Me._lblTrans_2.TabIndex = 16
        Me._lblTrans_2.Text = "Z"
        '
        '_fraAlign_2
        '
        Me._fraAlign_2.BackColor = System.Drawing.SystemColors.Control
        Me._fraAlign_2.Controls.Add(Me._cmdMrk_1)
        Me._fraAlign_2.Controls.Add(Me._txtScale_2)
        Me._fraAlign_2.Controls.Add(Me._txtScale_1)
        Me._fraAlign_2.Controls.Add(Me._txtScale_0)
        Me._fraAlign_2.Controls.Add(Me._txtScale_5)
        Me._fraAlign_2.Controls.Add(Me._txtScale_4)
        Me._fraAlign_2.Controls.Add(Me._txtScale_3)
        Me._fraAlign_2.Controls.Add(Me._lblScale_0)
        Me._fraAlign_2.Controls.Add(Me._lblScale_3)
        Me._fraAlign_2.Controls.Add(Me._lblScale_2)
        Me._fraAlign_2.Controls.Add(Me._lblScale_1)
        Me._fraAlign_2.Controls.Add(Me._lblScale_4)
        Me._fraAlign_2.Controls.Add(Me._lblScale_7)
        Me._fraAlign_2.Controls.Add(Me._lblScale_6)
        Me._fraAlign_2.Controls.Add(Me._lblScale_5)
        Me._fraAlign_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraAlign.SetIndex(Me._fraAlign_2, CType(2, Short))
        Me._fraAlign_2.Location = New System.Drawing.Point(11, 8)
        Me._fraAlign_2.Name = "_fraAlign_2"
        Me._fraAlign_2.Padding = New System.Windows.Forms.Padding(0)
        Me._fraAlign_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraAlign_2.Size = New System.Drawing.Size(377, 145)
        Me._fraAlign_2.TabIndex = 25
        Me._fraAlign_2.TabStop = False
        Me._fraAlign_2.Text = "拡大縮小"
        '
        '_cmdMrk_1
        '
        Me._cmdMrk_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me._cmdMrk_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdMrk_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMrk.SetIndex(Me._cmdMrk_1, CType(1, Short))
        Me._cmdMrk_1.Location = New System.Drawing.Point(320, 48)
        Me._cmdMrk_1.Name = "_cmdMrk_1"
        Me._cmdMrk_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdMrk_1.Size = New System.Drawing.Size(49, 20)
        Me._cmdMrk_1.TabIndex = 43
        Me._cmdMrk_1.Text = "*"
        Me._cmdMrk_1.UseVisualStyleBackColor = False
        '
        '_txtScale_2
        '
        Me._txtScale_2.AcceptsReturn = True
        Me._txtScale_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtScale_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtScale_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtScale.SetIndex(Me._txtScale_2, CType(2, Short))
        Me._txtScale_2.Location = New System.Drawing.Point(232, 48)
        Me._txtScale_2.MaxLength = 0
        Me._txtScale_2.Name = "_txtScale_2"
        Me._txtScale_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtScale_2.Size = New System.Drawing.Size(81, 20)
        Me._txtScale_2.TabIndex = 8
        Me._txtScale_2.Text = "Text1"
        Me._txtScale_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtScale_1
        '
        Me._txtScale_1.AcceptsReturn = True
        Me._txtScale_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtScale_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtScale_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtScale.SetIndex(Me._txtScale_1, CType(1, Short))
        Me._txtScale_1.Location = New System.Drawing.Point(128, 48)
        Me._txtScale_1.MaxLength = 0
        Me._txtScale_1.Name = "_txtScale_1"
        Me._txtScale_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtScale_1.Size = New System.Drawing.Size(81, 20)
        Me._txtScale_1.TabIndex = 7
        Me._txtScale_1.Text = "Text1"
        Me._txtScale_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtScale_0
        '
        Me._txtScale_0.AcceptsReturn = True
        Me._txtScale_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtScale_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtScale_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtScale.SetIndex(Me._txtScale_0, CType(0, Short))
        Me._txtScale_0.Location = New System.Drawing.Point(24, 48)
        Me._txtScale_0.MaxLength = 0
        Me._txtScale_0.Name = "_txtScale_0"
        Me._txtScale_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtScale_0.Size = New System.Drawing.Size(81, 20)
        Me._txtScale_0.TabIndex = 6
        Me._txtScale_0.Text = "Text1"
        Me._txtScale_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtScale_5
        '
        Me._txtScale_5.AcceptsReturn = True
        Me._txtScale_5.BackColor = System.Drawing.SystemColors.Window
        Me._txtScale_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtScale_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtScale.SetIndex(Me._txtScale_5, CType(5, Short))
        Me._txtScale_5.Location = New System.Drawing.Point(232, 112)
        Me._txtScale_5.MaxLength = 0
        Me._txtScale_5.Name = "_txtScale_5"
        Me._txtScale_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtScale_5.Size = New System.Drawing.Size(81, 20)
        Me._txtScale_5.TabIndex = 11
        Me._txtScale_5.Text = "Text1"
        Me._txtScale_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtScale_4
        '
        Me._txtScale_4.AcceptsReturn = True
        Me._txtScale_4.BackColor = System.Drawing.SystemColors.Window
        Me._txtScale_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtScale_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtScale.SetIndex(Me._txtScale_4, CType(4, Short))
        Me._txtScale_4.Location = New System.Drawing.Point(128, 112)
        Me._txtScale_4.MaxLength = 0
        Me._txtScale_4.Name = "_txtScale_4"
        Me._txtScale_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtScale_4.Size = New System.Drawing.Size(81, 20)
        Me._txtScale_4.TabIndex = 10
        Me._txtScale_4.Text = "Text1"
        Me._txtScale_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtScale_3
        '
        Me._txtScale_3.AcceptsReturn = True
        Me._txtScale_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtScale_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtScale_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtScale.SetIndex(Me._txtScale_3, CType(3, Short))
        Me._txtScale_3.Location = New System.Drawing.Point(24, 112)
        Me._txtScale_3.MaxLength = 0
        Me._txtScale_3.Name = "_txtScale_3"
        Me._txtScale_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtScale_3.Size = New System.Drawing.Size(81, 20)
        Me._txtScale_3.TabIndex = 9
        Me._txtScale_3.Text = "Text1"
        Me._txtScale_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblScale_0
        '
        Me._lblScale_0.AutoSize = True
        Me._lblScale_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblScale_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblScale_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScale.SetIndex(Me._lblScale_0, CType(0, Short))
        Me._lblScale_0.Location = New System.Drawing.Point(8, 24)
        Me._lblScale_0.Name = "_lblScale_0"
        Me._lblScale_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblScale_0.Size = New System.Drawing.Size(59, 13)
        Me._lblScale_0.TabIndex = 33
        Me._lblScale_0.Text = "基準位置"
        '
        '_lblScale_3
        '
        Me._lblScale_3.AutoSize = True
        Me._lblScale_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblScale_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblScale_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScale.SetIndex(Me._lblScale_3, CType(3, Short))
        Me._lblScale_3.Location = New System.Drawing.Point(216, 51)
        Me._lblScale_3.Name = "_lblScale_3"
        Me._lblScale_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblScale_3.Size = New System.Drawing.Size(14, 13)
        Me._lblScale_3.TabIndex = 32
        Me._lblScale_3.Text = "Z"
        '
        '_lblScale_2
        '
        Me._lblScale_2.AutoSize = True
        Me._lblScale_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblScale_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblScale_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScale.SetIndex(Me._lblScale_2, CType(2, Short))
        Me._lblScale_2.Location = New System.Drawing.Point(112, 51)
        Me._lblScale_2.Name = "_lblScale_2"
        Me._lblScale_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblScale_2.Size = New System.Drawing.Size(15, 13)
        Me._lblScale_2.TabIndex = 31
        Me._lblScale_2.Text = "Y"
        '
        '_lblScale_1
        '
        Me._lblScale_1.AutoSize = True
        Me._lblScale_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblScale_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblScale_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScale.SetIndex(Me._lblScale_1, CType(1, Short))
        Me._lblScale_1.Location = New System.Drawing.Point(8, 51)
        Me._lblScale_1.Name = "_lblScale_1"
        Me._lblScale_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblScale_1.Size = New System.Drawing.Size(15, 13)
        Me._lblScale_1.TabIndex = 30
        Me._lblScale_1.Text = "X"
        '
        '_lblScale_4
        '
        Me._lblScale_4.AutoSize = True
        Me._lblScale_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblScale_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblScale_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScale.SetIndex(Me._lblScale_4, CType(4, Short))
        Me._lblScale_4.Location = New System.Drawing.Point(8, 88)
        Me._lblScale_4.Name = "_lblScale_4"
        Me._lblScale_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblScale_4.Size = New System.Drawing.Size(33, 13)
        Me._lblScale_4.TabIndex = 29
        Me._lblScale_4.Text = "倍率"
        '
        '_lblScale_7
        '
        Me._lblScale_7.AutoSize = True
        Me._lblScale_7.BackColor = System.Drawing.SystemColors.Control
        Me._lblScale_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblScale_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScale.SetIndex(Me._lblScale_7, CType(7, Short))
        Me._lblScale_7.Location = New System.Drawing.Point(216, 115)
        Me._lblScale_7.Name = "_lblScale_7"
        Me._lblScale_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblScale_7.Size = New System.Drawing.Size(14, 13)
        Me._lblScale_7.TabIndex = 28
        Me._lblScale_7.Text = "Z"
        '
        '_lblScale_6
        '
        Me._lblScale_6.AutoSize = True
        Me._lblScale_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblScale_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblScale_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScale.SetIndex(Me._lblScale_6, CType(6, Short))
        Me._lblScale_6.Location = New System.Drawing.Point(112, 115)
        Me._lblScale_6.Name = "_lblScale_6"
        Me._lblScale_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblScale_6.Size = New System.Drawing.Size(15, 13)
        Me._lblScale_6.TabIndex = 27
        Me._lblScale_6.Text = "Y"
        '
        '_lblScale_5
        '
        Me._lblScale_5.AutoSize = True
        Me._lblScale_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblScale_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblScale_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScale.SetIndex(Me._lblScale_5, CType(5, Short))
        Me._lblScale_5.Location = New System.Drawing.Point(8, 115)
        Me._lblScale_5.Name = "_lblScale_5"
        Me._lblScale_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblScale_5.Size = New System.Drawing.Size(15, 13)
        Me._lblScale_5.TabIndex = 26
        Me._lblScale_5.Text = "X"
        '
        '_fraAlign_1
        '
        Me._fraAlign_1.BackColor = System.Drawing.SystemColors.Control
        Me._fraAlign_1.Controls.Add(Me._cmdMrk_0)
        Me._fraAlign_1.Controls.Add(Me._txtRot_5)
        Me._fraAlign_1.Controls.Add(Me._txtRot_4)
        Me._fraAlign_1.Controls.Add(Me._txtRot_3)
        Me._fraAlign_1.Controls.Add(Me._txtRot_0)
        Me._fraAlign_1.Controls.Add(Me._txtRot_1)
        Me._fraAlign_1.Controls.Add(Me._txtRot_2)
        Me._fraAlign_1.Controls.Add(Me._lblRot_7)
        Me._fraAlign_1.Controls.Add(Me._lblRot_6)
        Me._fraAlign_1.Controls.Add(Me._lblRot_5)
        Me._fraAlign_1.Controls.Add(Me._lblRot_1)
        Me._fraAlign_1.Controls.Add(Me._lblRot_2)
        Me._fraAlign_1.Controls.Add(Me._lblRot_3)
        Me._fraAlign_1.Controls.Add(Me._lblRot_0)
        Me._fraAlign_1.Controls.Add(Me._lblRot_4)
        Me._fraAlign_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraAlign.SetIndex(Me._fraAlign_1, CType(1, Short))
        Me._fraAlign_1.Location = New System.Drawing.Point(11, 8)
        Me._fraAlign_1.Name = "_fraAlign_1"
        Me._fraAlign_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fraAlign_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraAlign_1.Size = New System.Drawing.Size(377, 145)
        Me._fraAlign_1.TabIndex = 19
        Me._fraAlign_1.TabStop = False
        Me._fraAlign_1.Text = "回転"
        '
        '_cmdMrk_0
        '
        Me._cmdMrk_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me._cmdMrk_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdMrk_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMrk.SetIndex(Me._cmdMrk_0, CType(0, Short))
        Me._cmdMrk_0.Location = New System.Drawing.Point(320, 112)
        Me._cmdMrk_0.Name = "_cmdMrk_0"
        Me._cmdMrk_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdMrk_0.Size = New System.Drawing.Size(49, 20)
        Me._cmdMrk_0.TabIndex = 42
        Me._cmdMrk_0.Text = "*"
        Me._cmdMrk_0.UseVisualStyleBackColor = False
        '
        '_txtRot_5
        '
        Me._txtRot_5.AcceptsReturn = True
        Me._txtRot_5.BackColor = System.Drawing.SystemColors.Window
        Me._txtRot_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtRot_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRot.SetIndex(Me._txtRot_5, CType(5, Short))
        Me._txtRot_5.Location = New System.Drawing.Point(232, 112)
        Me._txtRot_5.MaxLength = 0
        Me._txtRot_5.Name = "_txtRot_5"
        Me._txtRot_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtRot_5.Size = New System.Drawing.Size(81, 20)
        Me._txtRot_5.TabIndex = 40
        Me._txtRot_5.Text = "Text1"
        Me._txtRot_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtRot_4
        '
        Me._txtRot_4.AcceptsReturn = True
        Me._txtRot_4.BackColor = System.Drawing.SystemColors.Window
        Me._txtRot_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtRot_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRot.SetIndex(Me._txtRot_4, CType(4, Short))
        Me._txtRot_4.Location = New System.Drawing.Point(128, 112)
        Me._txtRot_4.MaxLength = 0
        Me._txtRot_4.Name = "_txtRot_4"
        Me._txtRot_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtRot_4.Size = New System.Drawing.Size(81, 20)
        Me._txtRot_4.TabIndex = 39
        Me._txtRot_4.Text = "Text1"
        Me._txtRot_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtRot_3
        '
        Me._txtRot_3.AcceptsReturn = True
        Me._txtRot_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtRot_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtRot_3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._txtRot_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRot.SetIndex(Me._txtRot_3, CType(3, Short))
        Me._txtRot_3.Location = New System.Drawing.Point(24, 112)
        Me._txtRot_3.MaxLength = 0
        Me._txtRot_3.Name = "_txtRot_3"
        Me._txtRot_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtRot_3.Size = New System.Drawing.Size(81, 20)
        Me._txtRot_3.TabIndex = 38
        Me._txtRot_3.Text = "Text1"
        Me._txtRot_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtRot_0
        '
        Me._txtRot_0.AcceptsReturn = True
        Me._txtRot_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtRot_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtRot_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRot.SetIndex(Me._txtRot_0, CType(0, Short))
        Me._txtRot_0.Location = New System.Drawing.Point(24, 48)
        Me._txtRot_0.MaxLength = 0
        Me._txtRot_0.Name = "_txtRot_0"
        Me._txtRot_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtRot_0.Size = New System.Drawing.Size(81, 20)
        Me._txtRot_0.TabIndex = 3
        Me._txtRot_0.Text = "Text1"
        Me._txtRot_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtRot_1
        '
        Me._txtRot_1.AcceptsReturn = True
        Me._txtRot_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtRot_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtRot_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRot.SetIndex(Me._txtRot_1, CType(1, Short))
        Me._txtRot_1.Location = New System.Drawing.Point(128, 48)
        Me._txtRot_1.MaxLength = 0
        Me._txtRot_1.Name = "_txtRot_1"
        Me._txtRot_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtRot_1.Size = New System.Drawing.Size(81, 20)
        Me._txtRot_1.TabIndex = 4
        Me._txtRot_1.Text = "Text1"
        Me._txtRot_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtRot_2
        '
        Me._txtRot_2.AcceptsReturn = True
        Me._txtRot_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtRot_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtRot_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRot.SetIndex(Me._txtRot_2, CType(2, Short))
        Me._txtRot_2.Location = New System.Drawing.Point(232, 48)
        Me._txtRot_2.MaxLength = 0
        Me._txtRot_2.Name = "_txtRot_2"
        Me._txtRot_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtRot_2.Size = New System.Drawing.Size(81, 20)
        Me._txtRot_2.TabIndex = 5
        Me._txtRot_2.Text = "Text1"
        Me._txtRot_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblRot_7
        '
        Me._lblRot_7.AutoSize = True
        Me._lblRot_7.BackColor = System.Drawing.SystemColors.Control
        Me._lblRot_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblRot_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRot.SetIndex(Me._lblRot_7, CType(7, Short))
        Me._lblRot_7.Location = New System.Drawing.Point(216, 115)
        Me._lblRot_7.Name = "_lblRot_7"
        Me._lblRot_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblRot_7.Size = New System.Drawing.Size(14, 13)
        Me._lblRot_7.TabIndex = 13
        Me._lblRot_7.Text = "Z"
        '
        '_lblRot_6
        '
        Me._lblRot_6.AutoSize = True
        Me._lblRot_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblRot_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblRot_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRot.SetIndex(Me._lblRot_6, CType(6, Short))
        Me._lblRot_6.Location = New System.Drawing.Point(112, 115)
        Me._lblRot_6.Name = "_lblRot_6"
        Me._lblRot_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblRot_6.Size = New System.Drawing.Size(15, 13)
        Me._lblRot_6.TabIndex = 14
        Me._lblRot_6.Text = "Y"
        '
        '_lblRot_5
        '
        Me._lblRot_5.AutoSize = True
        Me._lblRot_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblRot_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblRot_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRot.SetIndex(Me._lblRot_5, CType(5, Short))
        Me._lblRot_5.Location = New System.Drawing.Point(8, 115)
        Me._lblRot_5.Name = "_lblRot_5"
        Me._lblRot_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblRot_5.Size = New System.Drawing.Size(15, 13)
        Me._lblRot_5.TabIndex = 15
        Me._lblRot_5.Text = "X"
        '
        '_lblRot_1
        '
        Me._lblRot_1.AutoSize = True
        Me._lblRot_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblRot_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblRot_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRot.SetIndex(Me._lblRot_1, CType(1, Short))
        Me._lblRot_1.Location = New System.Drawing.Point(8, 51)
        Me._lblRot_1.Name = "_lblRot_1"
        Me._lblRot_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblRot_1.Size = New System.Drawing.Size(15, 13)
        Me._lblRot_1.TabIndex = 24
        Me._lblRot_1.Text = "X"
        '
        '_lblRot_2
        '
        Me._lblRot_2.AutoSize = True
        Me._lblRot_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblRot_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblRot_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRot.SetIndex(Me._lblRot_2, CType(2, Short))
        Me._lblRot_2.Location = New System.Drawing.Point(112, 51)
        Me._lblRot_2.Name = "_lblRot_2"
        Me._lblRot_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblRot_2.Size = New System.Drawing.Size(15, 13)
        Me._lblRot_2.TabIndex = 23
        Me._lblRot_2.Text = "Y"
        '
        '_lblRot_3
        '
        Me._lblRot_3.AutoSize = True
        Me._lblRot_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblRot_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblRot_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRot.SetIndex(Me._lblRot_3, CType(3, Short))
        Me._lblRot_3.Location = New System.Drawing.Point(216, 51)
        Me._lblRot_3.Name = "_lblRot_3"
        Me._lblRot_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblRot_3.Size = New System.Drawing.Size(14, 13)
        Me._lblRot_3.TabIndex = 22
        Me._lblRot_3.Text = "Z"
        '
        '_lblRot_0
        '
        Me._lblRot_0.AutoSize = True
        Me._lblRot_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblRot_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblRot_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRot.SetIndex(Me._lblRot_0, CType(0, Short))
        Me._lblRot_0.Location = New System.Drawing.Point(8, 24)
        Me._lblRot_0.Name = "_lblRot_0"
        Me._lblRot_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblRot_0.Size = New System.Drawing.Size(59, 13)
        Me._lblRot_0.TabIndex = 21
        Me._lblRot_0.Text = "回転角度"
        '
        '_lblRot_4
        '
        Me._lblRot_4.AutoSize = True
        Me._lblRot_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblRot_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblRot_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRot.SetIndex(Me._lblRot_4, CType(4, Short))
        Me._lblRot_4.Location = New System.Drawing.Point(8, 88)
        Me._lblRot_4.Name = "_lblRot_4"
        Me._lblRot_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblRot_4.Size = New System.Drawing.Size(59, 13)
        Me._lblRot_4.TabIndex = 20
        Me._lblRot_4.Text = "回転中心"
        '
        '_cmdAlign_2
        '
        Me._cmdAlign_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._cmdAlign_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdAlign_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAlign.SetIndex(Me._cmdAlign_2, CType(2, Short))
        Me._cmdAlign_2.Location = New System.Drawing.Point(184, 200)
        Me._cmdAlign_2.Name = "_cmdAlign_2"
        Me._cmdAlign_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdAlign_2.Size = New System.Drawing.Size(81, 25)
        Me._cmdAlign_2.TabIndex = 36
        Me._cmdAlign_2.Text = "更新"
        Me._cmdAlign_2.UseVisualStyleBackColor = False
        '
        '_cmdAlign_1
        '
        Me._cmdAlign_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._cmdAlign_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdAlign_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAlign.SetIndex(Me._cmdAlign_1, CType(1, Short))
        Me._cmdAlign_1.Location = New System.Drawing.Point(96, 200)
        Me._cmdAlign_1.Name = "_cmdAlign_1"
        Me._cmdAlign_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdAlign_1.Size = New System.Drawing.Size(89, 25)
        Me._cmdAlign_1.TabIndex = 35
        Me._cmdAlign_1.Text = "ﾘｾｯﾄ"
        Me._cmdAlign_1.UseVisualStyleBackColor = False
        '
        '_cmdAlign_0
        '
        Me._cmdAlign_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._cmdAlign_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdAlign_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAlign.SetIndex(Me._cmdAlign_0, CType(0, Short))
        Me._cmdAlign_0.Location = New System.Drawing.Point(16, 200)
        Me._cmdAlign_0.Name = "_cmdAlign_0"
        Me._cmdAlign_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdAlign_0.Size = New System.Drawing.Size(81, 25)
        Me._cmdAlign_0.TabIndex = 34
        Me._cmdAlign_0.Text = "ﾌﾟﾚﾋﾞｭｰ"
        Me._cmdAlign_0.UseVisualStyleBackColor = False
        '
        'tabAlign
        '
        Me.tabAlign.Controls.Add(Me.TabPage1)
        Me.tabAlign.Controls.Add(Me.TabPage2)
        Me.tabAlign.Controls.Add(Me.TabPage3)
        Me.tabAlign.Location = New System.Drawing.Point(8, 8)
        Me.tabAlign.Name = "tabAlign"
        Me.tabAlign.SelectedIndex = 0
        Me.tabAlign.Size = New System.Drawing.Size(409, 185)
        Me.tabAlign.TabIndex = 42
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me._fraAlign_0)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(401, 159)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "移動"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me._fraAlign_1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(401, 159)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "回転"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me._fraAlign_2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(401, 159)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "拡大縮小"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'frmAlign
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(425, 236)
        Me.Controls.Add(Me.tabAlign)
        Me.Controls.Add(Me._cmdAlign_3)
        Me.Controls.Add(Me._cmdAlign_2)
        Me.Controls.Add(Me._cmdAlign_1)
        Me.Controls.Add(Me._cmdAlign_0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAlign"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Form1"
        Me._fraAlign_0.ResumeLayout(False)
        Me._fraAlign_0.PerformLayout()
        Me._fraAlign_2.ResumeLayout(False)
        Me._fraAlign_2.PerformLayout()
        Me._fraAlign_1.ResumeLayout(False)
        Me._fraAlign_1.PerformLayout()
        CType(Me.cmdAlign, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdMrk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fraAlign, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblScale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTrans, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtScale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTrans, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabAlign.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents _cmdAlign_3 As System.Windows.Forms.Button
    Public WithEvents _txtTrans_0 As System.Windows.Forms.TextBox
    Public WithEvents _txtTrans_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtTrans_2 As System.Windows.Forms.TextBox
    Public WithEvents _lblTrans_0 As System.Windows.Forms.Label
    Public WithEvents _lblTrans_1 As System.Windows.Forms.Label
    Public WithEvents _lblTrans_2 As System.Windows.Forms.Label
    Public WithEvents _fraAlign_0 As System.Windows.Forms.GroupBox
    Public WithEvents _cmdMrk_1 As System.Windows.Forms.Button
    Public WithEvents _txtScale_2 As System.Windows.Forms.TextBox
    Public WithEvents _txtScale_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtScale_0 As System.Windows.Forms.TextBox
    Public WithEvents _txtScale_5 As System.Windows.Forms.TextBox
    Public WithEvents _txtScale_4 As System.Windows.Forms.TextBox
    Public WithEvents _txtScale_3 As System.Windows.Forms.TextBox
    Public WithEvents _lblScale_0 As System.Windows.Forms.Label
    Public WithEvents _lblScale_3 As System.Windows.Forms.Label
    Public WithEvents _lblScale_2 As System.Windows.Forms.Label
    Public WithEvents _lblScale_1 As System.Windows.Forms.Label
    Public WithEvents _lblScale_4 As System.Windows.Forms.Label
    Public WithEvents _lblScale_7 As System.Windows.Forms.Label
    Public WithEvents _lblScale_6 As System.Windows.Forms.Label
    Public WithEvents _lblScale_5 As System.Windows.Forms.Label
    Public WithEvents _fraAlign_2 As System.Windows.Forms.GroupBox
    Public WithEvents _cmdMrk_0 As System.Windows.Forms.Button
    Public WithEvents _txtRot_5 As System.Windows.Forms.TextBox
    Public WithEvents _txtRot_4 As System.Windows.Forms.TextBox
    Public WithEvents _txtRot_3 As System.Windows.Forms.TextBox
    Public WithEvents _txtRot_0 As System.Windows.Forms.TextBox
    Public WithEvents _txtRot_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtRot_2 As System.Windows.Forms.TextBox
    Public WithEvents _lblRot_7 As System.Windows.Forms.Label
    Public WithEvents _lblRot_6 As System.Windows.Forms.Label
    Public WithEvents _lblRot_5 As System.Windows.Forms.Label
    Public WithEvents _lblRot_1 As System.Windows.Forms.Label
    Public WithEvents _lblRot_2 As System.Windows.Forms.Label
    Public WithEvents _lblRot_3 As System.Windows.Forms.Label
    Public WithEvents _lblRot_0 As System.Windows.Forms.Label
    Public WithEvents _lblRot_4 As System.Windows.Forms.Label
    Public WithEvents _fraAlign_1 As System.Windows.Forms.GroupBox
    Public WithEvents _cmdAlign_2 As System.Windows.Forms.Button
    Public WithEvents _cmdAlign_1 As System.Windows.Forms.Button
    Public WithEvents _cmdAlign_0 As System.Windows.Forms.Button
    Public WithEvents cmdAlign As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents cmdMrk As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents fraAlign As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents lblRot As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblScale As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblTrans As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents txtRot As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtScale As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtTrans As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Friend WithEvents tabAlign As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
End Class
