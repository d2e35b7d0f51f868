<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectJob_M2
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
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

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectJob_M2))
        Me.ButRead = New System.Windows.Forms.Button()
        Me.txtFolder = New System.Windows.Forms.TextBox()
        Me.GridView = New System.Windows.Forms.DataGridView()
        Me.ButCancel = New System.Windows.Forms.Button()
        Me.ButOK = New System.Windows.Forms.Button()
        CType(Me.GridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButRead
        '
        Me.ButRead.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ButRead.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButRead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButRead.Location = New System.Drawing.Point(531, 10)
        Me.ButRead.Name = "ButRead"
        Me.ButRead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButRead.Size = New System.Drawing.Size(33, 25)
        Me.ButRead.TabIndex = 3
        Me.ButRead.Text = "..."
        Me.ButRead.UseVisualStyleBackColor = False
        '
        'txtFolder
        '
        Me.txtFolder.AcceptsReturn = True
        Me.txtFolder.BackColor = System.Drawing.SystemColors.Window
        Me.txtFolder.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFolder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFolder.Location = New System.Drawing.Point(11, 12)
        Me.txtFolder.MaxLength = 0
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFolder.Size = New System.Drawing.Size(521, 19)
        Me.txtFolder.TabIndex = 2
        Me.txtFolder.Text = "Text1"
        '
        'GridView
        '
        Me.GridView.AllowUserToAddRows = False
        Me.GridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridView.Location = New System.Drawing.Point(12, 46)
        Me.GridView.MultiSelect = False
        Me.GridView.Name = "GridView"
        Me.GridView.ReadOnly = True
        Me.GridView.RowHeadersVisible = False
        Me.GridView.RowTemplate.Height = 21
        Me.GridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridView.Size = New System.Drawing.Size(550, 235)
        Me.GridView.TabIndex = 29
        '
        'ButCancel
        '
        Me.ButCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ButCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButCancel.Location = New System.Drawing.Point(467, 316)
        Me.ButCancel.Name = "ButCancel"
        Me.ButCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButCancel.Size = New System.Drawing.Size(89, 25)
        Me.ButCancel.TabIndex = 31
        Me.ButCancel.Text = "Cancel"
        Me.ButCancel.UseVisualStyleBackColor = False
        '
        'ButOK
        '
        Me.ButOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ButOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButOK.Location = New System.Drawing.Point(371, 316)
        Me.ButOK.Name = "ButOK"
        Me.ButOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButOK.Size = New System.Drawing.Size(89, 25)
        Me.ButOK.TabIndex = 30
        Me.ButOK.Text = "OK"
        Me.ButOK.UseVisualStyleBackColor = False
        '
        'frmSelectJob_M2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(574, 349)
        Me.Controls.Add(Me.ButCancel)
        Me.Controls.Add(Me.ButOK)
        Me.Controls.Add(Me.GridView)
        Me.Controls.Add(Me.ButRead)
        Me.Controls.Add(Me.txtFolder)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectJob_M2"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Form1"
        CType(Me.GridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents ButRead As System.Windows.Forms.Button
	Public WithEvents txtFolder As System.Windows.Forms.TextBox
	Friend WithEvents GridView As System.Windows.Forms.DataGridView
	Public WithEvents ButCancel As System.Windows.Forms.Button
	Public WithEvents ButOK As System.Windows.Forms.Button
End Class
