Partial Class frmSetting
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblMrkValNum As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblJobMrkValNum As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblTCPValNum_1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblTCPValNum_0 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblJMrkValNum_1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblCoilValNum_0 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblTouchValNum_1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblTouchValNum_0 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblTCPValNum_2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblCoilValNum_4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblCoilValNum_3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblCoilValNum_2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblCoilValNum_1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblSingValNum_1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblSingValNum_0 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblAxisValNum_1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblAxisValNum_0 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblIntValNum As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblSrchValNum As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblClsValNum As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblTdmValNum_11 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblTdmValNum_10 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblTdmValNum_9 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblTdmValNum_8 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblTdmValNum_7 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblTdmValNum_6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblTdmValNum_5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblTdmValNum_4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblTdmValNum_3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblTdmValNum_2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblTdmValNum_1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblTdmValNum_0 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblCollideValNum_5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblCollideValNum_4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblCollideValNum_3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblCollideValNum_2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblCollideValNum_1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblCollideValNum_0 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblImageValNum As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblLightValNum_1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblLightValNum_0 As System.Windows.Forms.NumericUpDown
    Friend WithEvents _lblJMrkValNum_0 As System.Windows.Forms.NumericUpDown
    Friend WithEvents tabSetting As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
End Class
