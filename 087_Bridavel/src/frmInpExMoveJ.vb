Option Strict Off
Option Explicit On

''' <summary>Instruction dialog. Joint move with the external axes: a taught position or a register.</summary>
Friend Class frmInpExMoveJ
    Inherits frmInpBase

    Private Shared Function Def() As InpDef
        Dim d As New InpDef(g_ITbl.mc_InstEXMOVJ)
        d.AddType(g_ITbl.m_EXMOVEJ.mc_TypeNamePos)
        d.AddType(g_ITbl.m_EXMOVEJ.mc_TypeNameAReg)
        d.PosType = g_ITbl.m_EXMOVEJ.mc_TypeNamePos
        d.AddField(Nothing, "", "Speed", "Speed", "10", 1, 100)
        d.AddField(Nothing, "", "Pass", "Pass", "1", 1, 3)
        d.AddField(g_ITbl.m_EXMOVEJ.mc_TypeNameAReg, "*", "RegNo", "Register", "1", g_ITbl.REG_MIN, g_ITbl.REG_MAX)
        Return d
    End Function

    Public Sub New()
        MyBase.New(Def())
    End Sub

    Public Shared Sub GetName(ByVal jobIndex As Integer, ByVal stepNo As Integer, ByRef name() As String)
        Def().GetName(jobIndex, stepNo, name)
    End Sub
End Class
