Option Strict Off
Option Explicit On

''' <summary>Instruction dialog. Records the position into a register (AReg).</summary>
Friend Class frmInpGetReg
    Inherits frmInpBase

    Private Shared Function Def() As InpDef
        Dim d As New InpDef(g_ITbl.mc_InstRegGet)
        d.AddField(Nothing, "", "AReg", "Register", "1", g_ITbl.REG_MIN, g_ITbl.REG_MAX)
        Return d
    End Function

    Public Sub New()
        MyBase.New(Def())
    End Sub

    Public Shared Sub GetName(ByVal jobIndex As Integer, ByVal stepNo As Integer, ByRef name() As String)
        Def().GetName(jobIndex, stepNo, name)
    End Sub
End Class
