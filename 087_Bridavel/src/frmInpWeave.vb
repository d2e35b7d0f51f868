Option Strict Off
Option Explicit On

''' <summary>Instruction dialog. Weaving (sine, other or gap fill): frequency and amplitude.</summary>
Friend Class frmInpWeave
    Inherits frmInpBase

    Private Shared Function Def() As InpDef
        Dim d As New InpDef(g_ITbl.mc_CmdWeave)
        d.AddType(g_ITbl.mc_TypeSinge)
        d.AddType(g_ITbl.mc_TypeOther)
        d.AddType(g_ITbl.mc_TypeGap)
        For Each n As String In New String() {"inc", "rot", "amp", "freq"}
            d.AddField(Nothing, "*", n, n, "0", -999.9, 999.9)
        Next
        d.AddField(g_ITbl.mc_TypeSinge, "*", "urto", "urto", "0", -999.9, 999.9)
        For Each n As String In New String() {"BaseGap", "StartGap", "EndGap", "D"}
            d.AddField(g_ITbl.mc_TypeGap, "*", n, n, "0", -999.9, 999.9)
        Next
        Return d
    End Function

    Public Sub New()
        MyBase.New(Def())
    End Sub

    Public Shared Sub GetName(ByVal jobIndex As Integer, ByVal stepNo As Integer, ByRef name() As String)
        Def().GetName(jobIndex, stepNo, name)
    End Sub
End Class
