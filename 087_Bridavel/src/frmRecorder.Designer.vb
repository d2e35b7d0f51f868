<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmRecorder
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents _mnSubFile_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubFile_1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubFile_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubFile_3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubFile_4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubFile_5 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubFile_6 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubFile_7 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubFile_8 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubFile_9 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPoint_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPoint_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPoint_2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubPoint_3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPoint_4 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPoint_5 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPoint_6 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubPoint_7 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPoint_8 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSub2Axis_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSub2Axis_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSub2Axis_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSub2Axis_3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubPoint_9 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnPoint As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _MainMenu As System.Windows.Forms.MenuStrip
    Public WithEvents lstPos As System.Windows.Forms.ListBox
    Public cdgPosOpen As System.Windows.Forms.OpenFileDialog
    Public cdgPosSave As System.Windows.Forms.SaveFileDialog
    Public WithEvents imgPos As System.Windows.Forms.ImageList
    Public WithEvents mnSub2Axis As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents mnSubFile As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents mnSubPoint As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Friend WithEvents _tlbPos_Btn1 As System.Windows.Forms.Button
    Friend WithEvents _tlbPos_Btn2 As System.Windows.Forms.Button
    Friend WithEvents _tlbPos_Btn3 As System.Windows.Forms.Button
    Friend WithEvents _tlbPos_Btn4 As System.Windows.Forms.Button
    Friend WithEvents _tlbPos_Btn5 As System.Windows.Forms.Button
    Friend WithEvents _tlbPos_Btn6 As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRecorder))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._MainMenu = New System.Windows.Forms.MenuStrip()
        Me.mnFile = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubFile_0 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubFile_1 = New System.Windows.Forms.ToolStripSeparator()
        Me._mnSubFile_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubFile_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubFile_4 = New System.Windows.Forms.ToolStripSeparator()
        Me._mnSubFile_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubFile_6 = New System.Windows.Forms.ToolStripSeparator()
        Me._mnSubFile_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubFile_8 = New System.Windows.Forms.ToolStripSeparator()
        Me._mnSubFile_9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnPoint = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubPoint_0 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubPoint_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubPoint_2 = New System.Windows.Forms.ToolStripSeparator()
        Me._mnSubPoint_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubPoint_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubPoint_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubPoint_6 = New System.Windows.Forms.ToolStripSeparator()
        Me._mnSubPoint_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSubPoint_8 = New System.Windows.Forms.ToolStripSeparator()
        Me._mnSubPoint_9 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSub2Axis_0 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSub2Axis_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSub2Axis_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me._mnSub2Axis_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.lstPos = New System.Windows.Forms.ListBox()
        Me.cdgPosOpen = New System.Windows.Forms.OpenFileDialog()
        Me.cdgPosSave = New System.Windows.Forms.SaveFileDialog()
        Me.imgPos = New System.Windows.Forms.ImageList(Me.components)
        Me.mnSub2Axis = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me.mnSubFile = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me.mnSubPoint = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me._tlbPos_Btn1 = New System.Windows.Forms.Button()
        Me._tlbPos_Btn2 = New System.Windows.Forms.Button()
        Me._tlbPos_Btn3 = New System.Windows.Forms.Button()
        Me._tlbPos_Btn4 = New System.Windows.Forms.Button()
        Me._tlbPos_Btn5 = New System.Windows.Forms.Button()
        Me._tlbPos_Btn6 = New System.Windows.Forms.Button()
        Me._MainMenu.SuspendLayout()
        CType(Me.mnSub2Axis, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mnSubFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mnSubPoint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_MainMenu
        '
        Me._MainMenu.BackColor = System.Drawing.SystemColors.ControlLight
        Me._MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnFile, Me.mnPoint})
        Me._MainMenu.Location = New System.Drawing.Point(0, 0)
        Me._MainMenu.Name = "_MainMenu"
        Me._MainMenu.Size = New System.Drawing.Size(162, 24)
        Me._MainMenu.TabIndex = 2
        '
        'mnFile
        '
        Me.mnFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSubFile_0, Me._mnSubFile_1, Me._mnSubFile_2, Me._mnSubFile_3, Me._mnSubFile_4, Me._mnSubFile_5, Me._mnSubFile_6, Me._mnSubFile_7, Me._mnSubFile_8, Me._mnSubFile_9})
        Me.mnFile.Name = "mnFile"
        Me.mnFile.Size = New System.Drawing.Size(37, 20)
        Me.mnFile.Text = "File"
        '
        '_mnSubFile_0
        '
        Me.mnSubFile.SetIndex(Me._mnSubFile_0, CType(0, Short))
        Me._mnSubFile_0.Name = "_mnSubFile_0"
        Me._mnSubFile_0.Size = New System.Drawing.Size(148, 22)
        Me._mnSubFile_0.Text = "New"
        '
        '_mnSubFile_1
        '
        Me._mnSubFile_1.Name = "_mnSubFile_1"
        Me._mnSubFile_1.Size = New System.Drawing.Size(145, 6)
        '
        '_mnSubFile_2
        '
        Me.mnSubFile.SetIndex(Me._mnSubFile_2, CType(2, Short))
        Me._mnSubFile_2.Name = "_mnSubFile_2"
        Me._mnSubFile_2.Size = New System.Drawing.Size(148, 22)
        Me._mnSubFile_2.Text = "Open"
        '
        '_mnSubFile_3
        '
        Me.mnSubFile.SetIndex(Me._mnSubFile_3, CType(3, Short))
        Me._mnSubFile_3.Name = "_mnSubFile_3"
        Me._mnSubFile_3.Size = New System.Drawing.Size(148, 22)
        Me._mnSubFile_3.Text = "SaveAs"
        '
        '_mnSubFile_4
        '
        Me._mnSubFile_4.Name = "_mnSubFile_4"
        Me._mnSubFile_4.Size = New System.Drawing.Size(145, 6)
        '
        '_mnSubFile_5
        '
        Me.mnSubFile.SetIndex(Me._mnSubFile_5, CType(5, Short))
        Me._mnSubFile_5.Name = "_mnSubFile_5"
        Me._mnSubFile_5.Size = New System.Drawing.Size(148, 22)
        Me._mnSubFile_5.Text = "Write Position"
        '
        '_mnSubFile_6
        '
        Me._mnSubFile_6.Name = "_mnSubFile_6"
        Me._mnSubFile_6.Size = New System.Drawing.Size(145, 6)
        '
        '_mnSubFile_7
        '
        Me.mnSubFile.SetIndex(Me._mnSubFile_7, CType(7, Short))
        Me._mnSubFile_7.Name = "_mnSubFile_7"
        Me._mnSubFile_7.Size = New System.Drawing.Size(148, 22)
        Me._mnSubFile_7.Text = "New Window"
        '
        '_mnSubFile_8
        '
        Me._mnSubFile_8.Name = "_mnSubFile_8"
        Me._mnSubFile_8.Size = New System.Drawing.Size(145, 6)
        '
        '_mnSubFile_9
        '
        Me.mnSubFile.SetIndex(Me._mnSubFile_9, CType(9, Short))
        Me._mnSubFile_9.Name = "_mnSubFile_9"
        Me._mnSubFile_9.Size = New System.Drawing.Size(148, 22)
        Me._mnSubFile_9.Text = "Close"
        '
        'mnPoint
        '
        Me.mnPoint.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSubPoint_0, Me._mnSubPoint_1, Me._mnSubPoint_2, Me._mnSubPoint_3, Me._mnSubPoint_4, Me._mnSubPoint_5, Me._mnSubPoint_6, Me._mnSubPoint_7, Me._mnSubPoint_8, Me._mnSubPoint_9})
        Me.mnPoint.Name = "mnPoint"
        Me.mnPoint.Size = New System.Drawing.Size(47, 20)
        Me.mnPoint.Text = "Point"
        '
        '_mnSubPoint_0
        '
        Me.mnSubPoint.SetIndex(Me._mnSubPoint_0, CType(0, Short))
        Me._mnSubPoint_0.Name = "_mnSubPoint_0"
        Me._mnSubPoint_0.Size = New System.Drawing.Size(136, 22)
        Me._mnSubPoint_0.Text = "Append"
        '
        '_mnSubPoint_1
        '
        Me.mnSubPoint.SetIndex(Me._mnSubPoint_1, CType(1, Short))
        Me._mnSubPoint_1.Name = "_mnSubPoint_1"
        Me._mnSubPoint_1.Size = New System.Drawing.Size(136, 22)
        Me._mnSubPoint_1.Text = "Insert"
        '
        '_mnSubPoint_2
        '
        Me._mnSubPoint_2.Name = "_mnSubPoint_2"
        Me._mnSubPoint_2.Size = New System.Drawing.Size(133, 6)
        '
        '_mnSubPoint_3
        '
        Me.mnSubPoint.SetIndex(Me._mnSubPoint_3, CType(3, Short))
        Me._mnSubPoint_3.Name = "_mnSubPoint_3"
        Me._mnSubPoint_3.Size = New System.Drawing.Size(136, 22)
        Me._mnSubPoint_3.Text = "Modify"
        '
        '_mnSubPoint_4
        '
        Me.mnSubPoint.SetIndex(Me._mnSubPoint_4, CType(4, Short))
        Me._mnSubPoint_4.Name = "_mnSubPoint_4"
        Me._mnSubPoint_4.Size = New System.Drawing.Size(136, 22)
        Me._mnSubPoint_4.Text = "Rename"
        '
        '_mnSubPoint_5
        '
        Me.mnSubPoint.SetIndex(Me._mnSubPoint_5, CType(5, Short))
        Me._mnSubPoint_5.Name = "_mnSubPoint_5"
        Me._mnSubPoint_5.Size = New System.Drawing.Size(136, 22)
        Me._mnSubPoint_5.Text = "Input Name"
        '
        '_mnSubPoint_6
        '
        Me._mnSubPoint_6.Name = "_mnSubPoint_6"
        Me._mnSubPoint_6.Size = New System.Drawing.Size(133, 6)
        '
        '_mnSubPoint_7
        '
        Me.mnSubPoint.SetIndex(Me._mnSubPoint_7, CType(7, Short))
        Me._mnSubPoint_7.Name = "_mnSubPoint_7"
        Me._mnSubPoint_7.Size = New System.Drawing.Size(136, 22)
        Me._mnSubPoint_7.Text = "Delete"
        '
        '_mnSubPoint_8
        '
        Me._mnSubPoint_8.Name = "_mnSubPoint_8"
        Me._mnSubPoint_8.Size = New System.Drawing.Size(133, 6)
        '
        '_mnSubPoint_9
        '
        Me._mnSubPoint_9.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnSub2Axis_0, Me._mnSub2Axis_1, Me._mnSub2Axis_2, Me._mnSub2Axis_3})
        Me.mnSubPoint.SetIndex(Me._mnSubPoint_9, CType(9, Short))
        Me._mnSubPoint_9.Name = "_mnSubPoint_9"
        Me._mnSubPoint_9.Size = New System.Drawing.Size(136, 22)
        Me._mnSubPoint_9.Text = "Send Axis"
        '
        '_mnSub2Axis_0
        '
        Me._mnSub2Axis_0.Checked = True
        Me._mnSub2Axis_0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnSub2Axis.SetIndex(Me._mnSub2Axis_0, CType(0, Short))
        Me._mnSub2Axis_0.Name = "_mnSub2Axis_0"
        Me._mnSub2Axis_0.Size = New System.Drawing.Size(127, 22)
        Me._mnSub2Axis_0.Text = "R1"
        '
        '_mnSub2Axis_1
        '
        Me._mnSub2Axis_1.Checked = True
        Me._mnSub2Axis_1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnSub2Axis.SetIndex(Me._mnSub2Axis_1, CType(1, Short))
        Me._mnSub2Axis_1.Name = "_mnSub2Axis_1"
        Me._mnSub2Axis_1.Size = New System.Drawing.Size(127, 22)
        Me._mnSub2Axis_1.Text = "R2"
        '
        '_mnSub2Axis_2
        '
        Me._mnSub2Axis_2.Checked = True
        Me._mnSub2Axis_2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnSub2Axis.SetIndex(Me._mnSub2Axis_2, CType(2, Short))
        Me._mnSub2Axis_2.Name = "_mnSub2Axis_2"
        Me._mnSub2Axis_2.Size = New System.Drawing.Size(127, 22)
        Me._mnSub2Axis_2.Text = "Positioner"
        '
        '_mnSub2Axis_3
        '
        Me._mnSub2Axis_3.Checked = True
        Me._mnSub2Axis_3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnSub2Axis.SetIndex(Me._mnSub2Axis_3, CType(3, Short))
        Me._mnSub2Axis_3.Name = "_mnSub2Axis_3"
        Me._mnSub2Axis_3.Size = New System.Drawing.Size(127, 22)
        Me._mnSub2Axis_3.Text = "D1-15"
        '
        'lstPos
        '
        Me.lstPos.BackColor = System.Drawing.SystemColors.Window
        Me.lstPos.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstPos.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstPos.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstPos.Location = New System.Drawing.Point(0, 55)
        Me.lstPos.Name = "lstPos"
        Me.lstPos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstPos.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstPos.Size = New System.Drawing.Size(153, 290)
        Me.lstPos.TabIndex = 0
        '
        'imgPos
        '
        FillBlankImages(Me.imgPos, 6) ' the comctl image-list stream cannot travel in a resource here: blank images
        Me.imgPos.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.imgPos.Images.SetKeyName(0, "")
        Me.imgPos.Images.SetKeyName(1, "")
        Me.imgPos.Images.SetKeyName(2, "")
        Me.imgPos.Images.SetKeyName(3, "")
        Me.imgPos.Images.SetKeyName(4, "")
        Me.imgPos.Images.SetKeyName(5, "")
        '
        '_tlbPos_Btn1
        '
        Me._tlbPos_Btn1.ImageIndex = 0
        Me._tlbPos_Btn1.ImageList = Me.imgPos
        Me._tlbPos_Btn1.Location = New System.Drawing.Point(1, 26)
        Me._tlbPos_Btn1.Name = "_tlbPos_Btn1"
        Me._tlbPos_Btn1.Size = New System.Drawing.Size(26, 26)
        Me._tlbPos_Btn1.TabIndex = 3
        Me._tlbPos_Btn1.TabStop = False
        Me._tlbPos_Btn1.UseVisualStyleBackColor = True
        '
        '_tlbPos_Btn2
        '
        Me._tlbPos_Btn2.ImageIndex = 2
        Me._tlbPos_Btn2.ImageList = Me.imgPos
        Me._tlbPos_Btn2.Location = New System.Drawing.Point(27, 26)
        Me._tlbPos_Btn2.Name = "_tlbPos_Btn2"
        Me._tlbPos_Btn2.Size = New System.Drawing.Size(26, 26)
        Me._tlbPos_Btn2.TabIndex = 4
        Me._tlbPos_Btn2.TabStop = False
        Me._tlbPos_Btn2.UseVisualStyleBackColor = True
        '
        '_tlbPos_Btn3
        '
        Me._tlbPos_Btn3.ImageIndex = 3
        Me._tlbPos_Btn3.ImageList = Me.imgPos
        Me._tlbPos_Btn3.Location = New System.Drawing.Point(53, 26)
        Me._tlbPos_Btn3.Name = "_tlbPos_Btn3"
        Me._tlbPos_Btn3.Size = New System.Drawing.Size(26, 26)
        Me._tlbPos_Btn3.TabIndex = 5
        Me._tlbPos_Btn3.TabStop = False
        Me._tlbPos_Btn3.UseVisualStyleBackColor = True
        '
        '_tlbPos_Btn4
        '
        Me._tlbPos_Btn4.ImageIndex = 4
        Me._tlbPos_Btn4.ImageList = Me.imgPos
        Me._tlbPos_Btn4.Location = New System.Drawing.Point(79, 26)
        Me._tlbPos_Btn4.Name = "_tlbPos_Btn4"
        Me._tlbPos_Btn4.Size = New System.Drawing.Size(26, 26)
        Me._tlbPos_Btn4.TabIndex = 6
        Me._tlbPos_Btn4.TabStop = False
        Me._tlbPos_Btn4.UseVisualStyleBackColor = True
        '
        '_tlbPos_Btn5
        '
        Me._tlbPos_Btn5.ImageIndex = 5
        Me._tlbPos_Btn5.ImageList = Me.imgPos
        Me._tlbPos_Btn5.Location = New System.Drawing.Point(105, 26)
        Me._tlbPos_Btn5.Name = "_tlbPos_Btn5"
        Me._tlbPos_Btn5.Size = New System.Drawing.Size(26, 26)
        Me._tlbPos_Btn5.TabIndex = 7
        Me._tlbPos_Btn5.TabStop = False
        Me._tlbPos_Btn5.UseVisualStyleBackColor = True
        '
        '_tlbPos_Btn6
        '
        Me._tlbPos_Btn6.Image = CType(resources.GetObject("_tlbPos_Btn6.Image"), System.Drawing.Image)
        Me._tlbPos_Btn6.Location = New System.Drawing.Point(131, 26)
        Me._tlbPos_Btn6.Name = "_tlbPos_Btn6"
        Me._tlbPos_Btn6.Size = New System.Drawing.Size(26, 26)
        Me._tlbPos_Btn6.TabIndex = 11
        Me._tlbPos_Btn6.TabStop = False
        Me._tlbPos_Btn6.UseVisualStyleBackColor = True
        '
        'frmRecorder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(162, 375)
        Me.Controls.Add(Me._tlbPos_Btn6)
        Me.Controls.Add(Me._tlbPos_Btn5)
        Me.Controls.Add(Me._tlbPos_Btn4)
        Me.Controls.Add(Me._tlbPos_Btn3)
        Me.Controls.Add(Me._tlbPos_Btn2)
        Me.Controls.Add(Me._tlbPos_Btn1)
        Me.Controls.Add(Me.lstPos)
        Me.Controls.Add(Me._MainMenu)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(185, 270)
        Me.MaximizeBox = False
        Me.Name = "frmRecorder"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "ﾀﾞｲｱﾛｸﾞ ｷｬﾌﾟｼｮﾝ"
        Me._MainMenu.ResumeLayout(False)
        Me._MainMenu.PerformLayout()
        CType(Me.mnSub2Axis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnSubFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnSubPoint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
