Option Strict Off
Option Explicit On

Partial Friend Class frmAutoWeldData

    ''' <summary>Locks (flg False) or frees the weld data editing; freeing it renews the menus and buttons.</summary>
    Public Sub SetOpeEnable(ByVal flg As Boolean)
        m_OpeEnable = flg
        mnFile.Enabled = flg
        mnEdit.Enabled = flg
        Grid1.Enabled = flg
        _Btn1.Enabled = flg
        _Btn2.Enabled = flg
        _Btn3.Enabled = flg
        _Btn4.Enabled = flg
        If flg Then renewMenu()
    End Sub
End Class
