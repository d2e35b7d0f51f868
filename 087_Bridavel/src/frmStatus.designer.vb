Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmStatus
#Region "Windows フォーム デザイナによって生成されたコード "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'この呼び出しは，Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub
    'Form は Dispose をオーバーライドしてコンポーネント一覧をクリーンアップします。
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer
    Public WithEvents timAxis As System.Windows.Forms.Timer
    Public WithEvents timLamp As System.Windows.Forms.Timer

    Public WithEvents imlStatus As System.Windows.Forms.ImageList
    Public WithEvents _imgStatus_5 As System.Windows.Forms.PictureBox
    Public WithEvents _lblStatus_5 As System.Windows.Forms.Label
    Public WithEvents _imgStatus_4 As System.Windows.Forms.PictureBox
    Public WithEvents _lblStatus_4 As System.Windows.Forms.Label
    Public WithEvents _imgStatus_0 As System.Windows.Forms.PictureBox
    Public WithEvents _lblStatus_0 As System.Windows.Forms.Label
    Public WithEvents _lblStatus_1 As System.Windows.Forms.Label
    Public WithEvents _lblStatus_2 As System.Windows.Forms.Label
    Public WithEvents _imgStatus_1 As System.Windows.Forms.PictureBox
    Public WithEvents _imgStatus_2 As System.Windows.Forms.PictureBox
    Public WithEvents _lblStatus_3 As System.Windows.Forms.Label
    Public WithEvents _imgStatus_3 As System.Windows.Forms.PictureBox
    Public WithEvents imgStatus As Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray
    Public WithEvents lblStatus As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStatus))
    Me.timAxis = New System.Windows.Forms.Timer(Me.components)
    Me.timLamp = New System.Windows.Forms.Timer(Me.components)
    Me.imlStatus = New System.Windows.Forms.ImageList(Me.components)
    Me._imgStatus_5 = New System.Windows.Forms.PictureBox()
    Me._lblStatus_5 = New System.Windows.Forms.Label()
    Me._imgStatus_4 = New System.Windows.Forms.PictureBox()
    Me._lblStatus_4 = New System.Windows.Forms.Label()
    Me._imgStatus_0 = New System.Windows.Forms.PictureBox()
    Me._lblStatus_0 = New System.Windows.Forms.Label()
    Me._lblStatus_1 = New System.Windows.Forms.Label()
    Me._lblStatus_2 = New System.Windows.Forms.Label()
    Me._imgStatus_1 = New System.Windows.Forms.PictureBox()
    Me._imgStatus_2 = New System.Windows.Forms.PictureBox()
    Me._lblStatus_3 = New System.Windows.Forms.Label()
    Me._imgStatus_3 = New System.Windows.Forms.PictureBox()
    Me.imgStatus = New Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray(Me.components)
    Me.lblStatus = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
    Me.timFocus = New System.Windows.Forms.Timer(Me.components)
    CType(Me._imgStatus_5, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me._imgStatus_4, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me._imgStatus_0, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me._imgStatus_1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me._imgStatus_2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me._imgStatus_3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.imgStatus, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblStatus, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'timAxis
    '
    Me.timAxis.Enabled = True
    '
    'timLamp
    '
    Me.timLamp.Enabled = True
    '
    'imlStatus
    '
    FillBlankImages(Me.imlStatus, 7, System.Drawing.Color.Gray, System.Drawing.Color.Yellow, System.Drawing.Color.Purple, System.Drawing.Color.Orange, System.Drawing.Color.Green, System.Drawing.Color.Blue, System.Drawing.Color.Red) ' the comctl image-list stream cannot travel in a resource here: the squares its keys name
    Me.imlStatus.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.imlStatus.Images.SetKeyName(0, "gray_square.jpg")
    Me.imlStatus.Images.SetKeyName(1, "yellow_square.jpg")
    Me.imlStatus.Images.SetKeyName(2, "purple_square.jpg")
    Me.imlStatus.Images.SetKeyName(3, "orange_square.jpg")
    Me.imlStatus.Images.SetKeyName(4, "green_square.jpg")
    Me.imlStatus.Images.SetKeyName(5, "blue_square.jpg")
    Me.imlStatus.Images.SetKeyName(6, "red_square.jpg")
    '
    '_imgStatus_5
    '
    Me._imgStatus_5.Cursor = System.Windows.Forms.Cursors.Default
    Me._imgStatus_5.Image = CType(resources.GetObject("_imgStatus_5.Image"), System.Drawing.Image)
    Me.imgStatus.SetIndex(Me._imgStatus_5, CType(5, Short))
    Me._imgStatus_5.Location = New System.Drawing.Point(112, 97)
    Me._imgStatus_5.Name = "_imgStatus_5"
    Me._imgStatus_5.Size = New System.Drawing.Size(35, 10)
    Me._imgStatus_5.TabIndex = 0
    Me._imgStatus_5.TabStop = False
    '
    '_lblStatus_5
    '
    Me._lblStatus_5.BackColor = System.Drawing.SystemColors.Control
    Me._lblStatus_5.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblStatus_5.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblStatus.SetIndex(Me._lblStatus_5, CType(5, Short))
    Me._lblStatus_5.Location = New System.Drawing.Point(152, 96)
    Me._lblStatus_5.Name = "_lblStatus_5"
    Me._lblStatus_5.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblStatus_5.Size = New System.Drawing.Size(49, 17)
    Me._lblStatus_5.TabIndex = 5
    Me._lblStatus_5.Text = "特異点"
    '
    '_imgStatus_4
    '
    Me._imgStatus_4.Cursor = System.Windows.Forms.Cursors.Default
    Me._imgStatus_4.Image = CType(resources.GetObject("_imgStatus_4.Image"), System.Drawing.Image)
    Me.imgStatus.SetIndex(Me._imgStatus_4, CType(4, Short))
    Me._imgStatus_4.Location = New System.Drawing.Point(112, 58)
    Me._imgStatus_4.Name = "_imgStatus_4"
    Me._imgStatus_4.Size = New System.Drawing.Size(35, 10)
    Me._imgStatus_4.TabIndex = 6
    Me._imgStatus_4.TabStop = False
    '
    '_lblStatus_4
    '
    Me._lblStatus_4.BackColor = System.Drawing.SystemColors.Control
    Me._lblStatus_4.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblStatus_4.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblStatus.SetIndex(Me._lblStatus_4, CType(4, Short))
    Me._lblStatus_4.Location = New System.Drawing.Point(152, 56)
    Me._lblStatus_4.Name = "_lblStatus_4"
    Me._lblStatus_4.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblStatus_4.Size = New System.Drawing.Size(49, 17)
    Me._lblStatus_4.TabIndex = 4
    Me._lblStatus_4.Text = "ﾀﾝﾃﾞﾑ"
    '
    '_imgStatus_0
    '
    Me._imgStatus_0.Cursor = System.Windows.Forms.Cursors.Default
    Me._imgStatus_0.Image = CType(resources.GetObject("_imgStatus_0.Image"), System.Drawing.Image)
    Me.imgStatus.SetIndex(Me._imgStatus_0, CType(0, Short))
    Me._imgStatus_0.Location = New System.Drawing.Point(112, 25)
    Me._imgStatus_0.Name = "_imgStatus_0"
    Me._imgStatus_0.Size = New System.Drawing.Size(35, 10)
    Me._imgStatus_0.TabIndex = 7
    Me._imgStatus_0.TabStop = False
    '
    '_lblStatus_0
    '
    Me._lblStatus_0.BackColor = System.Drawing.SystemColors.Control
    Me._lblStatus_0.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblStatus_0.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblStatus.SetIndex(Me._lblStatus_0, CType(0, Short))
    Me._lblStatus_0.Location = New System.Drawing.Point(152, 24)
    Me._lblStatus_0.Name = "_lblStatus_0"
    Me._lblStatus_0.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblStatus_0.Size = New System.Drawing.Size(49, 17)
    Me._lblStatus_0.TabIndex = 3
    Me._lblStatus_0.Text = "ｻｰﾁ"
    '
    '_lblStatus_1
    '
    Me._lblStatus_1.BackColor = System.Drawing.SystemColors.Control
    Me._lblStatus_1.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblStatus_1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblStatus.SetIndex(Me._lblStatus_1, CType(1, Short))
    Me._lblStatus_1.Location = New System.Drawing.Point(152, 40)
    Me._lblStatus_1.Name = "_lblStatus_1"
    Me._lblStatus_1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblStatus_1.Size = New System.Drawing.Size(49, 17)
    Me._lblStatus_1.TabIndex = 2
    Me._lblStatus_1.Text = "溶接"
    '
    '_lblStatus_2
    '
    Me._lblStatus_2.BackColor = System.Drawing.SystemColors.Control
    Me._lblStatus_2.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblStatus_2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblStatus.SetIndex(Me._lblStatus_2, CType(2, Short))
    Me._lblStatus_2.Location = New System.Drawing.Point(152, 80)
    Me._lblStatus_2.Name = "_lblStatus_2"
    Me._lblStatus_2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblStatus_2.Size = New System.Drawing.Size(49, 17)
    Me._lblStatus_2.TabIndex = 1
    Me._lblStatus_2.Text = "干渉"
    '
    '_imgStatus_1
    '
    Me._imgStatus_1.Cursor = System.Windows.Forms.Cursors.Default
    Me._imgStatus_1.Image = CType(resources.GetObject("_imgStatus_1.Image"), System.Drawing.Image)
    Me.imgStatus.SetIndex(Me._imgStatus_1, CType(1, Short))
    Me._imgStatus_1.Location = New System.Drawing.Point(112, 42)
    Me._imgStatus_1.Name = "_imgStatus_1"
    Me._imgStatus_1.Size = New System.Drawing.Size(35, 10)
    Me._imgStatus_1.TabIndex = 8
    Me._imgStatus_1.TabStop = False
    '
    '_imgStatus_2
    '
    Me._imgStatus_2.Cursor = System.Windows.Forms.Cursors.Default
    Me._imgStatus_2.Image = CType(resources.GetObject("_imgStatus_2.Image"), System.Drawing.Image)
    Me.imgStatus.SetIndex(Me._imgStatus_2, CType(2, Short))
    Me._imgStatus_2.Location = New System.Drawing.Point(112, 81)
    Me._imgStatus_2.Name = "_imgStatus_2"
    Me._imgStatus_2.Size = New System.Drawing.Size(35, 10)
    Me._imgStatus_2.TabIndex = 9
    Me._imgStatus_2.TabStop = False
    '
    '_lblStatus_3
    '
    Me._lblStatus_3.BackColor = System.Drawing.SystemColors.Control
    Me._lblStatus_3.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblStatus_3.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblStatus.SetIndex(Me._lblStatus_3, CType(3, Short))
    Me._lblStatus_3.Location = New System.Drawing.Point(152, 8)
    Me._lblStatus_3.Name = "_lblStatus_3"
    Me._lblStatus_3.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblStatus_3.Size = New System.Drawing.Size(49, 17)
    Me._lblStatus_3.TabIndex = 0
    Me._lblStatus_3.Text = "運転中"
    '
    '_imgStatus_3
    '
    Me._imgStatus_3.Cursor = System.Windows.Forms.Cursors.Default
    Me._imgStatus_3.Image = CType(resources.GetObject("_imgStatus_3.Image"), System.Drawing.Image)
    Me.imgStatus.SetIndex(Me._imgStatus_3, CType(3, Short))
    Me._imgStatus_3.Location = New System.Drawing.Point(112, 8)
    Me._imgStatus_3.Name = "_imgStatus_3"
    Me._imgStatus_3.Size = New System.Drawing.Size(35, 10)
    Me._imgStatus_3.TabIndex = 10
    Me._imgStatus_3.TabStop = False
    '
    'frmStatus
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.ClientSize = New System.Drawing.Size(209, 115)
    Me.Controls.Add(Me._imgStatus_5)
    Me.Controls.Add(Me._lblStatus_5)
    Me.Controls.Add(Me._imgStatus_4)
    Me.Controls.Add(Me._lblStatus_4)
    Me.Controls.Add(Me._imgStatus_0)
    Me.Controls.Add(Me._lblStatus_0)
    Me.Controls.Add(Me._lblStatus_1)
    Me.Controls.Add(Me._lblStatus_2)
    Me.Controls.Add(Me._imgStatus_1)
    Me.Controls.Add(Me._imgStatus_2)
    Me.Controls.Add(Me._lblStatus_3)
    Me.Controls.Add(Me._imgStatus_3)
    Me.Cursor = System.Windows.Forms.Cursors.Default
    Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Location = New System.Drawing.Point(3, 22)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmStatus"
    Me.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.ShowInTaskbar = False
    CType(Me._imgStatus_5, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me._imgStatus_4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me._imgStatus_0, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me._imgStatus_1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me._imgStatus_2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me._imgStatus_3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.imgStatus, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblStatus, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

    End Sub
    Friend WithEvents timFocus As System.Windows.Forms.Timer
#End Region 
End Class
