Option Strict Off
Option Explicit On

''' <summary>Instruction dialog. Circular move with the external axes: a taught position, a register, or a register got now.</summary>
Friend Class frmInpExArc
    Inherits frmInpBase

    Private Shared Function Def() As InpDef
        Dim d As New InpDef(g_ITbl.EX_ARC2)
        d.AddType(g_ITbl.m_EXCMOVE.mc_TypeNamePos)
        d.AddType(g_ITbl.m_EXCMOVE.mc_TypeNameAReg)
        d.AddType(g_ITbl.m_EXCMOVE.mc_TypeNamePosGet)
        d.PosType = g_ITbl.m_EXCMOVE.mc_TypeNamePos
        d.AddField(Nothing, "", "Speed", "Speed", "10", 1, 9999)
        d.AddField(Nothing, "", "Pass", "Pass", "1", 1, 3)
        d.AddField(g_ITbl.m_EXCMOVE.mc_TypeNameAReg, "*", "RegNo", "Register", "1", g_ITbl.REG_MIN, g_ITbl.REG_MAX)
        d.AddField(g_ITbl.m_EXCMOVE.mc_TypeNamePosGet, "*", "RegNo", "Register", "1", g_ITbl.REG_MIN, g_ITbl.REG_MAX)
        Return d
    End Function

    Public Sub New()
        MyBase.New(Def())
    End Sub

    Public Shared Sub GetName(ByVal jobIndex As Integer, ByVal stepNo As Integer, ByRef name() As String)
        Def().GetName(jobIndex, stepNo, name)
    End Sub
End Class
