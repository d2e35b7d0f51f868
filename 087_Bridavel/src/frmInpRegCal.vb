Option Strict Off
Option Explicit On

''' <summary>Instruction dialog. Register calculation: Left = Right1 (op) Right2.</summary>
Friend Class frmInpRegCal
    Inherits frmInpBase

    Private Shared Function Def() As InpDef
        Dim d As New InpDef(g_ITbl.mc_InstRegCal)
        For i As Integer = 0 To 3 : d.AddType(g_ITbl.m_Calcu.getTypeAttr(i)) : Next
        d.AddField(Nothing, "*", g_ITbl.m_Calcu.getParaAttr(0), "Register", "1", g_ITbl.REG_MIN, g_ITbl.REG_MAX)
        d.AddField(Nothing, "*", g_ITbl.m_Calcu.getParaAttr(1), "Register", "1", g_ITbl.REG_MIN, g_ITbl.REG_MAX)
        d.AddField(Nothing, "*", g_ITbl.m_Calcu.getParaAttr(2), "Register", "1", g_ITbl.REG_MIN, g_ITbl.REG_MAX)
        Return d
    End Function

    Public Sub New()
        MyBase.New(Def())
    End Sub

    Public Shared Sub GetName(ByVal jobIndex As Integer, ByVal stepNo As Integer, ByRef name() As String)
        Def().GetName(jobIndex, stepNo, name)
    End Sub
End Class
