Partial Class frmInfo
    Inherits System.Windows.Forms.Form

    Friend WithEvents _txtCrdntBtnR_12 As System.Windows.Forms.Button
    Friend WithEvents _txtCrdntBtnL_12 As System.Windows.Forms.Button
    Friend WithEvents _txtCrdntBtnR_11 As System.Windows.Forms.Button
    Friend WithEvents _txtCrdntBtnL_11 As System.Windows.Forms.Button
    Friend WithEvents _txtCrdntBtnR_10 As System.Windows.Forms.Button
    Friend WithEvents _txtCrdntBtnL_10 As System.Windows.Forms.Button
    Friend WithEvents _txtAxisBtnR_0 As System.Windows.Forms.Button
    Friend WithEvents _txtAxisBtnL_0 As System.Windows.Forms.Button
    Friend WithEvents _txtAxisBtnR_2 As System.Windows.Forms.Button
    Friend WithEvents _txtAxisBtnL_2 As System.Windows.Forms.Button
    Friend WithEvents _txtAxisBtnR_1 As System.Windows.Forms.Button
    Friend WithEvents _txtAxisBtnL_1 As System.Windows.Forms.Button
    Friend WithEvents _txtAxisBtnR_14 As System.Windows.Forms.Button
    Friend WithEvents _txtAxisBtnL_14 As System.Windows.Forms.Button
    Friend WithEvents _txtAxisBtnR_13 As System.Windows.Forms.Button
    Friend WithEvents _txtAxisBtnL_13 As System.Windows.Forms.Button
    Friend WithEvents _txtAxisBtnR_12 As System.Windows.Forms.Button
    Friend WithEvents _txtAxisBtnL_12 As System.Windows.Forms.Button
    Friend WithEvents _txtAxisBtnR_11 As System.Windows.Forms.Button
    Friend WithEvents _txtAxisBtnL_11 As System.Windows.Forms.Button
    Friend WithEvents _txtAxisBtnR_10 As System.Windows.Forms.Button
    Friend WithEvents _txtAxisBtnL_10 As System.Windows.Forms.Button
    Friend WithEvents _txtAxisBtnR_9 As System.Windows.Forms.Button
    Friend WithEvents _txtAxisBtnL_9 As System.Windows.Forms.Button
    Friend WithEvents _txtAxisBtnR_8 As System.Windows.Forms.Button
    Friend WithEvents _txtAxisBtnL_8 As System.Windows.Forms.Button
    Friend WithEvents _txtAxisBtnR_7 As System.Windows.Forms.Button
    Friend WithEvents _txtAxisBtnL_7 As System.Windows.Forms.Button
    Friend WithEvents _txtAxisBtnR_6 As System.Windows.Forms.Button
    Friend WithEvents _txtAxisBtnL_6 As System.Windows.Forms.Button
    Friend WithEvents _txtAxisBtnR_5 As System.Windows.Forms.Button
    Friend WithEvents _txtAxisBtnL_5 As System.Windows.Forms.Button
    Friend WithEvents _txtAxisBtnR_4 As System.Windows.Forms.Button
    Friend WithEvents _txtAxisBtnL_4 As System.Windows.Forms.Button
    Friend WithEvents _txtAxisBtnR_3 As System.Windows.Forms.Button
    Friend WithEvents _txtAxisBtnL_3 As System.Windows.Forms.Button
    Friend WithEvents _txtDevBtnR_0 As System.Windows.Forms.Button
    Friend WithEvents _txtDevBtnL_0 As System.Windows.Forms.Button
    Friend WithEvents _txtDevBtnR_14 As System.Windows.Forms.Button
    Friend WithEvents _txtDevBtnL_14 As System.Windows.Forms.Button
    Friend WithEvents _txtDevBtnR_13 As System.Windows.Forms.Button
End Class
