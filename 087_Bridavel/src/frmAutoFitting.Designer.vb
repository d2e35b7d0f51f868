<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAutoFitting
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナによって生成されたコード "

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAutoFitting))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Lab_ID = New System.Windows.Forms.Label()
        Me.Lab_TYPE = New System.Windows.Forms.Label()
        Me.Lab_LEG1 = New System.Windows.Forms.Label()
        Me.Lab_LEG2 = New System.Windows.Forms.Label()
        Me.Lab_GAP = New System.Windows.Forms.Label()
        Me.Lab_ANGLE = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(14, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 21)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "WeldID"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(14, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 21)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Shape"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(14, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 21)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "脚長1"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(14, 94)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 21)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "脚長2"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(14, 121)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(61, 21)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "RouteGap"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(14, 148)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(66, 21)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "BevelAngle"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lab_ID
        '
        Me.Lab_ID.Location = New System.Drawing.Point(94, 13)
        Me.Lab_ID.Name = "Lab_ID"
        Me.Lab_ID.Size = New System.Drawing.Size(118, 21)
        Me.Lab_ID.TabIndex = 6
        Me.Lab_ID.Text = "Label7"
        Me.Lab_ID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lab_TYPE
        '
        Me.Lab_TYPE.Location = New System.Drawing.Point(94, 40)
        Me.Lab_TYPE.Name = "Lab_TYPE"
        Me.Lab_TYPE.Size = New System.Drawing.Size(118, 21)
        Me.Lab_TYPE.TabIndex = 7
        Me.Lab_TYPE.Text = "Label7"
        Me.Lab_TYPE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lab_LEG1
        '
        Me.Lab_LEG1.Location = New System.Drawing.Point(94, 67)
        Me.Lab_LEG1.Name = "Lab_LEG1"
        Me.Lab_LEG1.Size = New System.Drawing.Size(118, 21)
        Me.Lab_LEG1.TabIndex = 8
        Me.Lab_LEG1.Text = "Label7"
        Me.Lab_LEG1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lab_LEG2
        '
        Me.Lab_LEG2.Location = New System.Drawing.Point(94, 94)
        Me.Lab_LEG2.Name = "Lab_LEG2"
        Me.Lab_LEG2.Size = New System.Drawing.Size(118, 21)
        Me.Lab_LEG2.TabIndex = 9
        Me.Lab_LEG2.Text = "Label7"
        Me.Lab_LEG2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lab_GAP
        '
        Me.Lab_GAP.Location = New System.Drawing.Point(94, 121)
        Me.Lab_GAP.Name = "Lab_GAP"
        Me.Lab_GAP.Size = New System.Drawing.Size(118, 21)
        Me.Lab_GAP.TabIndex = 10
        Me.Lab_GAP.Text = "Label7"
        Me.Lab_GAP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lab_ANGLE
        '
        Me.Lab_ANGLE.Location = New System.Drawing.Point(94, 148)
        Me.Lab_ANGLE.Name = "Lab_ANGLE"
        Me.Lab_ANGLE.Size = New System.Drawing.Size(118, 21)
        Me.Lab_ANGLE.TabIndex = 11
        Me.Lab_ANGLE.Text = "Label7"
        Me.Lab_ANGLE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmAutoFitting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(224, 190)
        Me.Controls.Add(Me.Lab_ANGLE)
        Me.Controls.Add(Me.Lab_GAP)
        Me.Controls.Add(Me.Lab_LEG2)
        Me.Controls.Add(Me.Lab_LEG1)
        Me.Controls.Add(Me.Lab_TYPE)
        Me.Controls.Add(Me.Lab_ID)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAutoFitting"
        Me.Text = "frmAutoFitting"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Lab_ID As System.Windows.Forms.Label
    Friend WithEvents Lab_TYPE As System.Windows.Forms.Label
    Friend WithEvents Lab_LEG1 As System.Windows.Forms.Label
    Friend WithEvents Lab_LEG2 As System.Windows.Forms.Label
    Friend WithEvents Lab_GAP As System.Windows.Forms.Label
    Friend WithEvents Lab_ANGLE As System.Windows.Forms.Label
#End Region
End Class
