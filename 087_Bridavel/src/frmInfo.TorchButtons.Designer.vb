Partial Class frmInfo
    Inherits System.Windows.Forms.Form

    Friend WithEvents _txtTorchBtnR_0 As System.Windows.Forms.Button
    Friend WithEvents _txtTorchBtnL_0 As System.Windows.Forms.Button
    Friend WithEvents _txtTorchBtnR_1 As System.Windows.Forms.Button
    Friend WithEvents _txtTorchBtnL_1 As System.Windows.Forms.Button
    Friend WithEvents ImageList As ImageList
    Friend WithEvents _txtCrdntBtnR_7 As Button
    Friend WithEvents _txtCrdntBtnL_7 As Button
    Friend WithEvents _txtCrdntBtnR_6 As Button
    Friend WithEvents _txtCrdntBtnL_6 As Button
    Friend WithEvents _txtCrdntBtnR_5 As Button
    Friend WithEvents _txtCrdntBtnL_5 As Button
    Friend WithEvents _txtCrdntBtnR_4 As Button
    Friend WithEvents _txtCrdntBtnL_4 As Button
    Friend WithEvents _txtCrdntBtnR_3 As Button
    Friend WithEvents _txtCrdntBtnL_3 As Button
    Friend WithEvents _txtCrdntBtnR_2 As Button
    Friend WithEvents _txtCrdntBtnL_2 As Button
    Friend WithEvents _txtCrdntBtnR_1 As Button
    Friend WithEvents _txtCrdntBtnL_1 As Button
    Friend WithEvents _txtCrdntBtnR_0 As Button
    Friend WithEvents _txtCrdntBtnL_0 As Button
    Friend WithEvents _txtCrdntBtnR_8 As Button
    Friend WithEvents _txtCrdntBtnL_8 As Button
    Friend WithEvents _txtCrdntBtnR_9 As Button
    Friend WithEvents _txtCrdntBtnL_9 As Button
    Friend WithEvents _txtCrdntBtnR_20 As Button
    Friend WithEvents _txtCrdntBtnL_20 As Button
    Friend WithEvents _txtCrdntBtnR_19 As Button
    Friend WithEvents _txtCrdntBtnL_19 As Button
    Friend WithEvents _txtCrdntBtnR_18 As Button
    Friend WithEvents _txtCrdntBtnL_18 As Button
    Friend WithEvents _txtCrdntBtnR_17 As Button
    Friend WithEvents _txtCrdntBtnL_17 As Button
    Friend WithEvents _txtCrdntBtnR_16 As Button
    Friend WithEvents _txtCrdntBtnL_16 As Button
    Friend WithEvents _txtCrdntBtnR_15 As Button
    Friend WithEvents _txtCrdntBtnL_15 As Button
    Friend WithEvents _txtCrdntBtnR_14 As Button
    Friend WithEvents _txtCrdntBtnL_14 As Button
    Friend WithEvents _txtCrdntBtnR_13 As Button
    Friend WithEvents _txtCrdntBtnL_13 As Button
End Class
