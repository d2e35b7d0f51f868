<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFitting
#Region "Windows フォーム デザイナによって生成されたコード "
	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdSendController As System.Windows.Forms.Button
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFitting))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdSendController = New System.Windows.Forms.Button
        Me.gbConstruction = New System.Windows.Forms.GroupBox
        Me.cboWireDiameter = New System.Windows.Forms.ComboBox
        Me.lblWireDiameterTitle = New System.Windows.Forms.Label
        Me.cboGas = New System.Windows.Forms.ComboBox
        Me.lblGasTitle = New System.Windows.Forms.Label
        Me.gbFitting = New System.Windows.Forms.GroupBox
        Me.lblGrooveAngle = New System.Windows.Forms.Label
        Me.lblGrooveAngleTitle = New System.Windows.Forms.Label
        Me.lblRouteGap = New System.Windows.Forms.Label
        Me.lblRouteGapTitle = New System.Windows.Forms.Label
        Me.lblLegLength2 = New System.Windows.Forms.Label
        Me.lblLegLength2Title = New System.Windows.Forms.Label
        Me.lblLegLength1 = New System.Windows.Forms.Label
        Me.lblLegLength1Title = New System.Windows.Forms.Label
        Me.lblShape = New System.Windows.Forms.Label
        Me.lblShapeTitle = New System.Windows.Forms.Label
        Me.lblWeldLineId = New System.Windows.Forms.Label
        Me.txtPlateThickness = New System.Windows.Forms.TextBox
        Me.chkLapJoint = New System.Windows.Forms.CheckBox
        Me.lblPlateThicknessTitle = New System.Windows.Forms.Label
        Me.lblWeldLineIdTitle = New System.Windows.Forms.Label
        Me.gbConstruction.SuspendLayout()
        Me.gbFitting.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSendController
        '
        Me.cmdSendController.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdSendController.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSendController.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSendController.Location = New System.Drawing.Point(91, 314)
        Me.cmdSendController.Name = "cmdSendController"
        Me.cmdSendController.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSendController.Size = New System.Drawing.Size(104, 23)
        Me.cmdSendController.TabIndex = 2
        Me.cmdSendController.Text = "ｺﾝﾄﾛｰﾗへ送信"
        Me.cmdSendController.UseVisualStyleBackColor = False
        '
        'gbConstruction
        '
        Me.gbConstruction.BackColor = System.Drawing.SystemColors.Control
        Me.gbConstruction.Controls.Add(Me.cboWireDiameter)
        Me.gbConstruction.Controls.Add(Me.lblWireDiameterTitle)
        Me.gbConstruction.Controls.Add(Me.cboGas)
        Me.gbConstruction.Controls.Add(Me.lblGasTitle)
        Me.gbConstruction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbConstruction.Location = New System.Drawing.Point(12, 12)
        Me.gbConstruction.Name = "gbConstruction"
        Me.gbConstruction.Padding = New System.Windows.Forms.Padding(0)
        Me.gbConstruction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gbConstruction.Size = New System.Drawing.Size(183, 83)
        Me.gbConstruction.TabIndex = 0
        Me.gbConstruction.TabStop = False
        Me.gbConstruction.Text = "施工属性"
        '
        'cboWireDiameter
        '
        Me.cboWireDiameter.BackColor = System.Drawing.SystemColors.Window
        Me.cboWireDiameter.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboWireDiameter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWireDiameter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboWireDiameter.Location = New System.Drawing.Point(79, 48)
        Me.cboWireDiameter.Name = "cboWireDiameter"
        Me.cboWireDiameter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboWireDiameter.Size = New System.Drawing.Size(95, 20)
        Me.cboWireDiameter.TabIndex = 1
        '
        'lblWireDiameterTitle
        '
        Me.lblWireDiameterTitle.AutoSize = True
        Me.lblWireDiameterTitle.BackColor = System.Drawing.SystemColors.Control
        Me.lblWireDiameterTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWireDiameterTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWireDiameterTitle.Location = New System.Drawing.Point(8, 52)
        Me.lblWireDiameterTitle.Name = "lblWireDiameterTitle"
        Me.lblWireDiameterTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWireDiameterTitle.Size = New System.Drawing.Size(39, 12)
        Me.lblWireDiameterTitle.TabIndex = 215
        Me.lblWireDiameterTitle.Text = "ﾜｲﾔ径"
        '
        'cboGas
        '
        Me.cboGas.BackColor = System.Drawing.SystemColors.Window
        Me.cboGas.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboGas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGas.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGas.Location = New System.Drawing.Point(79, 18)
        Me.cboGas.Name = "cboGas"
        Me.cboGas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboGas.Size = New System.Drawing.Size(94, 20)
        Me.cboGas.TabIndex = 0
        '
        'lblGasTitle
        '
        Me.lblGasTitle.AutoSize = True
        Me.lblGasTitle.BackColor = System.Drawing.SystemColors.Control
        Me.lblGasTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGasTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGasTitle.Location = New System.Drawing.Point(7, 22)
        Me.lblGasTitle.Name = "lblGasTitle"
        Me.lblGasTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGasTitle.Size = New System.Drawing.Size(23, 12)
        Me.lblGasTitle.TabIndex = 213
        Me.lblGasTitle.Text = "ｶﾞｽ"
        '
        'gbFitting
        '
        Me.gbFitting.BackColor = System.Drawing.SystemColors.Control
        Me.gbFitting.Controls.Add(Me.lblGrooveAngle)
        Me.gbFitting.Controls.Add(Me.lblGrooveAngleTitle)
        Me.gbFitting.Controls.Add(Me.lblRouteGap)
        Me.gbFitting.Controls.Add(Me.lblRouteGapTitle)
        Me.gbFitting.Controls.Add(Me.lblLegLength2)
        Me.gbFitting.Controls.Add(Me.lblLegLength2Title)
        Me.gbFitting.Controls.Add(Me.lblLegLength1)
        Me.gbFitting.Controls.Add(Me.lblLegLength1Title)
        Me.gbFitting.Controls.Add(Me.lblShape)
        Me.gbFitting.Controls.Add(Me.lblShapeTitle)
        Me.gbFitting.Controls.Add(Me.lblWeldLineId)
        Me.gbFitting.Controls.Add(Me.txtPlateThickness)
        Me.gbFitting.Controls.Add(Me.chkLapJoint)
        Me.gbFitting.Controls.Add(Me.lblPlateThicknessTitle)
        Me.gbFitting.Controls.Add(Me.lblWeldLineIdTitle)
        Me.gbFitting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbFitting.Location = New System.Drawing.Point(12, 101)
        Me.gbFitting.Name = "gbFitting"
        Me.gbFitting.Padding = New System.Windows.Forms.Padding(0)
        Me.gbFitting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gbFitting.Size = New System.Drawing.Size(183, 207)
        Me.gbFitting.TabIndex = 1
        Me.gbFitting.TabStop = False
        Me.gbFitting.Text = "継手ﾃﾞｰﾀ"
        '
        'lblGrooveAngle
        '
        Me.lblGrooveAngle.BackColor = System.Drawing.SystemColors.Control
        Me.lblGrooveAngle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGrooveAngle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGrooveAngle.Location = New System.Drawing.Point(112, 133)
        Me.lblGrooveAngle.Name = "lblGrooveAngle"
        Me.lblGrooveAngle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGrooveAngle.Size = New System.Drawing.Size(52, 12)
        Me.lblGrooveAngle.TabIndex = 5
        Me.lblGrooveAngle.Text = "12"
        Me.lblGrooveAngle.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblGrooveAngleTitle
        '
        Me.lblGrooveAngleTitle.AutoSize = True
        Me.lblGrooveAngleTitle.BackColor = System.Drawing.SystemColors.Control
        Me.lblGrooveAngleTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGrooveAngleTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGrooveAngleTitle.Location = New System.Drawing.Point(7, 133)
        Me.lblGrooveAngleTitle.Name = "lblGrooveAngleTitle"
        Me.lblGrooveAngleTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGrooveAngleTitle.Size = New System.Drawing.Size(53, 12)
        Me.lblGrooveAngleTitle.TabIndex = 267
        Me.lblGrooveAngleTitle.Text = "開先角度"
        '
        'lblRouteGap
        '
        Me.lblRouteGap.BackColor = System.Drawing.SystemColors.Control
        Me.lblRouteGap.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRouteGap.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRouteGap.Location = New System.Drawing.Point(112, 112)
        Me.lblRouteGap.Name = "lblRouteGap"
        Me.lblRouteGap.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRouteGap.Size = New System.Drawing.Size(52, 12)
        Me.lblRouteGap.TabIndex = 4
        Me.lblRouteGap.Text = "12"
        Me.lblRouteGap.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblRouteGapTitle
        '
        Me.lblRouteGapTitle.AutoSize = True
        Me.lblRouteGapTitle.BackColor = System.Drawing.SystemColors.Control
        Me.lblRouteGapTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRouteGapTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRouteGapTitle.Location = New System.Drawing.Point(7, 112)
        Me.lblRouteGapTitle.Name = "lblRouteGapTitle"
        Me.lblRouteGapTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRouteGapTitle.Size = New System.Drawing.Size(60, 12)
        Me.lblRouteGapTitle.TabIndex = 265
        Me.lblRouteGapTitle.Text = "ﾙｰﾄｷﾞｬｯﾌﾟ"
        '
        'lblLegLength2
        '
        Me.lblLegLength2.BackColor = System.Drawing.SystemColors.Control
        Me.lblLegLength2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLegLength2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLegLength2.Location = New System.Drawing.Point(112, 89)
        Me.lblLegLength2.Name = "lblLegLength2"
        Me.lblLegLength2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLegLength2.Size = New System.Drawing.Size(52, 12)
        Me.lblLegLength2.TabIndex = 3
        Me.lblLegLength2.Text = "12"
        Me.lblLegLength2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLegLength2Title
        '
        Me.lblLegLength2Title.AutoSize = True
        Me.lblLegLength2Title.BackColor = System.Drawing.SystemColors.Control
        Me.lblLegLength2Title.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLegLength2Title.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLegLength2Title.Location = New System.Drawing.Point(7, 89)
        Me.lblLegLength2Title.Name = "lblLegLength2Title"
        Me.lblLegLength2Title.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLegLength2Title.Size = New System.Drawing.Size(35, 12)
        Me.lblLegLength2Title.TabIndex = 263
        Me.lblLegLength2Title.Text = "脚長2"
        '
        'lblLegLength1
        '
        Me.lblLegLength1.BackColor = System.Drawing.SystemColors.Control
        Me.lblLegLength1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLegLength1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLegLength1.Location = New System.Drawing.Point(112, 68)
        Me.lblLegLength1.Name = "lblLegLength1"
        Me.lblLegLength1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLegLength1.Size = New System.Drawing.Size(52, 12)
        Me.lblLegLength1.TabIndex = 2
        Me.lblLegLength1.Text = "12"
        Me.lblLegLength1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLegLength1Title
        '
        Me.lblLegLength1Title.AutoSize = True
        Me.lblLegLength1Title.BackColor = System.Drawing.SystemColors.Control
        Me.lblLegLength1Title.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLegLength1Title.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLegLength1Title.Location = New System.Drawing.Point(7, 68)
        Me.lblLegLength1Title.Name = "lblLegLength1Title"
        Me.lblLegLength1Title.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLegLength1Title.Size = New System.Drawing.Size(35, 12)
        Me.lblLegLength1Title.TabIndex = 261
        Me.lblLegLength1Title.Text = "脚長1"
        '
        'lblShape
        '
        Me.lblShape.BackColor = System.Drawing.SystemColors.Control
        Me.lblShape.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShape.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShape.Location = New System.Drawing.Point(110, 46)
        Me.lblShape.Name = "lblShape"
        Me.lblShape.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblShape.Size = New System.Drawing.Size(54, 12)
        Me.lblShape.TabIndex = 1
        Me.lblShape.Text = "下向隅肉"
        '
        'lblShapeTitle
        '
        Me.lblShapeTitle.AutoSize = True
        Me.lblShapeTitle.BackColor = System.Drawing.SystemColors.Control
        Me.lblShapeTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShapeTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShapeTitle.Location = New System.Drawing.Point(7, 46)
        Me.lblShapeTitle.Name = "lblShapeTitle"
        Me.lblShapeTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblShapeTitle.Size = New System.Drawing.Size(29, 12)
        Me.lblShapeTitle.TabIndex = 259
        Me.lblShapeTitle.Text = "形状"
        '
        'lblWeldLineId
        '
        Me.lblWeldLineId.BackColor = System.Drawing.SystemColors.Control
        Me.lblWeldLineId.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWeldLineId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWeldLineId.Location = New System.Drawing.Point(112, 25)
        Me.lblWeldLineId.Name = "lblWeldLineId"
        Me.lblWeldLineId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWeldLineId.Size = New System.Drawing.Size(52, 12)
        Me.lblWeldLineId.TabIndex = 0
        Me.lblWeldLineId.Text = "1"
        Me.lblWeldLineId.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPlateThickness
        '
        Me.txtPlateThickness.AcceptsReturn = True
        Me.txtPlateThickness.BackColor = System.Drawing.SystemColors.Window
        Me.txtPlateThickness.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPlateThickness.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPlateThickness.Location = New System.Drawing.Point(91, 151)
        Me.txtPlateThickness.MaxLength = 0
        Me.txtPlateThickness.Name = "txtPlateThickness"
        Me.txtPlateThickness.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPlateThickness.Size = New System.Drawing.Size(73, 19)
        Me.txtPlateThickness.TabIndex = 6
        Me.txtPlateThickness.Text = "0"
        Me.txtPlateThickness.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkLapJoint
        '
        Me.chkLapJoint.AutoSize = True
        Me.chkLapJoint.BackColor = System.Drawing.SystemColors.Control
        Me.chkLapJoint.Checked = True
        Me.chkLapJoint.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLapJoint.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLapJoint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLapJoint.Location = New System.Drawing.Point(9, 178)
        Me.chkLapJoint.Name = "chkLapJoint"
        Me.chkLapJoint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLapJoint.Size = New System.Drawing.Size(71, 16)
        Me.chkLapJoint.TabIndex = 7
        Me.chkLapJoint.Text = "重ね継手"
        Me.chkLapJoint.UseVisualStyleBackColor = False
        '
        'lblPlateThicknessTitle
        '
        Me.lblPlateThicknessTitle.AutoSize = True
        Me.lblPlateThicknessTitle.BackColor = System.Drawing.SystemColors.Control
        Me.lblPlateThicknessTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPlateThicknessTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlateThicknessTitle.Location = New System.Drawing.Point(7, 154)
        Me.lblPlateThicknessTitle.Name = "lblPlateThicknessTitle"
        Me.lblPlateThicknessTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPlateThicknessTitle.Size = New System.Drawing.Size(29, 12)
        Me.lblPlateThicknessTitle.TabIndex = 257
        Me.lblPlateThicknessTitle.Text = "板厚"
        '
        'lblWeldLineIdTitle
        '
        Me.lblWeldLineIdTitle.AutoSize = True
        Me.lblWeldLineIdTitle.BackColor = System.Drawing.SystemColors.Control
        Me.lblWeldLineIdTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWeldLineIdTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWeldLineIdTitle.Location = New System.Drawing.Point(7, 25)
        Me.lblWeldLineIdTitle.Name = "lblWeldLineIdTitle"
        Me.lblWeldLineIdTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWeldLineIdTitle.Size = New System.Drawing.Size(52, 12)
        Me.lblWeldLineIdTitle.TabIndex = 256
        Me.lblWeldLineIdTitle.Text = "溶接線ID"
        '
        'frmFitting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(207, 350)
        Me.Controls.Add(Me.gbFitting)
        Me.Controls.Add(Me.gbConstruction)
        Me.Controls.Add(Me.cmdSendController)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(10, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFitting"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "継手ﾃﾞｰﾀ"
        Me.gbConstruction.ResumeLayout(False)
        Me.gbConstruction.PerformLayout()
        Me.gbFitting.ResumeLayout(False)
        Me.gbFitting.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
	Public WithEvents gbConstruction As System.Windows.Forms.GroupBox
    Public WithEvents cboWireDiameter As System.Windows.Forms.ComboBox
    Public WithEvents lblWireDiameterTitle As System.Windows.Forms.Label
	Public WithEvents cboGas As System.Windows.Forms.ComboBox
    Public WithEvents lblGasTitle As System.Windows.Forms.Label
    Public WithEvents gbFitting As System.Windows.Forms.GroupBox
    Public WithEvents txtPlateThickness As System.Windows.Forms.TextBox
	Public WithEvents chkLapJoint As System.Windows.Forms.CheckBox
    Public WithEvents lblPlateThicknessTitle As System.Windows.Forms.Label
    Public WithEvents lblWeldLineIdTitle As System.Windows.Forms.Label
    Public WithEvents lblShape As System.Windows.Forms.Label
    Public WithEvents lblShapeTitle As System.Windows.Forms.Label
    Public WithEvents lblWeldLineId As System.Windows.Forms.Label
    Public WithEvents lblGrooveAngle As System.Windows.Forms.Label
    Public WithEvents lblGrooveAngleTitle As System.Windows.Forms.Label
    Public WithEvents lblRouteGap As System.Windows.Forms.Label
    Public WithEvents lblRouteGapTitle As System.Windows.Forms.Label
    Public WithEvents lblLegLength2 As System.Windows.Forms.Label
    Public WithEvents lblLegLength2Title As System.Windows.Forms.Label
    Public WithEvents lblLegLength1 As System.Windows.Forms.Label
    Public WithEvents lblLegLength1Title As System.Windows.Forms.Label
#End Region
End Class
