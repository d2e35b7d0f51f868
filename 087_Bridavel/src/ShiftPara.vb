Option Strict Off
Option Explicit On

''' <summary>Shift of a weld path (getWeldPara, preShiftLine, preShiftArc).</summary>
Public Structure ShiftPara
    Dim type As Integer
    Dim w_WeldHS As Single
    Dim w_WeldYY As Single
    Dim w_WeldVS As Single
    Dim w_CasFwd As Single
    Dim w_CasBak As Single
    Dim w_TchInc As Single
    Dim w_TchAdv As Single
    Dim w_ArcHor As Single
    Dim w_ArcFwd As Single
    Dim w_ArcVer As Single

    Public Sub initial()
        type = 0
        w_WeldHS = 0 : w_WeldYY = 0 : w_WeldVS = 0
        w_CasFwd = 0 : w_CasBak = 0
        w_TchInc = 0 : w_TchAdv = 0
        w_ArcHor = 0 : w_ArcFwd = 0 : w_ArcVer = 0
    End Sub
End Structure
