<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelPoint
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelPoint))
        Me.PointList = New System.Windows.Forms.CheckedListBox()
        Me.ButOK = New System.Windows.Forms.Button()
        Me.ButCancel = New System.Windows.Forms.Button()
        Me.ButAllSet = New System.Windows.Forms.Button()
        Me.ButAllCancel = New System.Windows.Forms.Button()
        Me.ButTeachSet = New System.Windows.Forms.Button()
        Me.ButTeachCan = New System.Windows.Forms.Button()
        Me.ButPointSet = New System.Windows.Forms.Button()
        Me.ButPointCan = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Radio1 = New System.Windows.Forms.RadioButton()
        Me.Radio2 = New System.Windows.Forms.RadioButton()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PointList
        '
        Me.PointList.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PointList.FormattingEnabled = True
        Me.PointList.Location = New System.Drawing.Point(27, 144)
        Me.PointList.Name = "PointList"
        Me.PointList.Size = New System.Drawing.Size(177, 382)
        Me.PointList.TabIndex = 0
        '
        'ButOK
        '
        Me.ButOK.Location = New System.Drawing.Point(31, 619)
        Me.ButOK.Name = "ButOK"
        Me.ButOK.Size = New System.Drawing.Size(70, 28)
        Me.ButOK.TabIndex = 1
        Me.ButOK.Text = "OK"
        Me.ButOK.UseVisualStyleBackColor = True
        '
        'ButCancel
        '
        Me.ButCancel.Location = New System.Drawing.Point(132, 619)
        Me.ButCancel.Name = "ButCancel"
        Me.ButCancel.Size = New System.Drawing.Size(70, 28)
        Me.ButCancel.TabIndex = 2
        Me.ButCancel.Text = "Cancel"
        Me.ButCancel.UseVisualStyleBackColor = True
        '
        'ButAllSet
        '
        Me.ButAllSet.Location = New System.Drawing.Point(28, 13)
        Me.ButAllSet.Name = "ButAllSet"
        Me.ButAllSet.Size = New System.Drawing.Size(79, 28)
        Me.ButAllSet.TabIndex = 3
        Me.ButAllSet.Text = "一括選択"
        Me.ButAllSet.UseVisualStyleBackColor = True
        '
        'ButAllCancel
        '
        Me.ButAllCancel.Location = New System.Drawing.Point(125, 13)
        Me.ButAllCancel.Name = "ButAllCancel"
        Me.ButAllCancel.Size = New System.Drawing.Size(79, 28)
        Me.ButAllCancel.TabIndex = 4
        Me.ButAllCancel.Text = "一括解除"
        Me.ButAllCancel.UseVisualStyleBackColor = True
        '
        'ButTeachSet
        '
        Me.ButTeachSet.Location = New System.Drawing.Point(28, 56)
        Me.ButTeachSet.Name = "ButTeachSet"
        Me.ButTeachSet.Size = New System.Drawing.Size(79, 28)
        Me.ButTeachSet.TabIndex = 5
        Me.ButTeachSet.Text = "教示点選択"
        Me.ButTeachSet.UseVisualStyleBackColor = True
        '
        'ButTeachCan
        '
        Me.ButTeachCan.Location = New System.Drawing.Point(125, 56)
        Me.ButTeachCan.Name = "ButTeachCan"
        Me.ButTeachCan.Size = New System.Drawing.Size(79, 28)
        Me.ButTeachCan.TabIndex = 6
        Me.ButTeachCan.Text = "教示点解除"
        Me.ButTeachCan.UseVisualStyleBackColor = True
        '
        'ButPointSet
        '
        Me.ButPointSet.Location = New System.Drawing.Point(28, 99)
        Me.ButPointSet.Name = "ButPointSet"
        Me.ButPointSet.Size = New System.Drawing.Size(79, 28)
        Me.ButPointSet.TabIndex = 7
        Me.ButPointSet.Text = "補間点選択"
        Me.ButPointSet.UseVisualStyleBackColor = True
        '
        'ButPointCan
        '
        Me.ButPointCan.Location = New System.Drawing.Point(125, 99)
        Me.ButPointCan.Name = "ButPointCan"
        Me.ButPointCan.Size = New System.Drawing.Size(79, 28)
        Me.ButPointCan.TabIndex = 8
        Me.ButPointCan.Text = "補間点解除"
        Me.ButPointCan.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Radio2)
        Me.GroupBox1.Controls.Add(Me.Radio1)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 553)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(208, 53)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "補間点命令"
        '
        'Radio1
        '
        Me.Radio1.AutoSize = True
        Me.Radio1.Location = New System.Drawing.Point(16, 25)
        Me.Radio1.Name = "Radio1"
        Me.Radio1.Size = New System.Drawing.Size(87, 20)
        Me.Radio1.TabIndex = 0
        Me.Radio1.TabStop = True
        Me.Radio1.Text = "EXMOVL"
        Me.Radio1.UseVisualStyleBackColor = True
        '
        'Radio2
        '
        Me.Radio2.AutoSize = True
        Me.Radio2.Location = New System.Drawing.Point(106, 24)
        Me.Radio2.Name = "Radio2"
        Me.Radio2.Size = New System.Drawing.Size(87, 20)
        Me.Radio2.TabIndex = 10
        Me.Radio2.TabStop = True
        Me.Radio2.Text = "EXMOVJ"
        Me.Radio2.UseVisualStyleBackColor = True
        '
        'frmSelPoint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(232, 656)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ButPointCan)
        Me.Controls.Add(Me.ButPointSet)
        Me.Controls.Add(Me.ButTeachCan)
        Me.Controls.Add(Me.ButTeachSet)
        Me.Controls.Add(Me.ButAllCancel)
        Me.Controls.Add(Me.ButAllSet)
        Me.Controls.Add(Me.ButCancel)
        Me.Controls.Add(Me.ButOK)
        Me.Controls.Add(Me.PointList)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmSelPoint"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "位置指定"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PointList As System.Windows.Forms.CheckedListBox
    Friend WithEvents ButOK As System.Windows.Forms.Button
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents ButAllSet As System.Windows.Forms.Button
    Friend WithEvents ButAllCancel As System.Windows.Forms.Button
    Friend WithEvents ButTeachSet As System.Windows.Forms.Button
    Friend WithEvents ButTeachCan As System.Windows.Forms.Button
    Friend WithEvents ButPointSet As System.Windows.Forms.Button
    Friend WithEvents ButPointCan As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Radio2 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio1 As System.Windows.Forms.RadioButton
End Class
