Option Strict Off
Option Explicit On

''' <summary>Instruction dialog. Tool shift: projected (0) or work (1) offsets X, Y, Z and B.</summary>
Friend Class frmInpToolShft
    Inherits frmInpBase

    Private Shared Function Def() As InpDef
        Dim d As New InpDef(g_ITbl.mc_InstToolShift)
        d.AddType("Offset")
        d.AddField(Nothing, "*", "Kind", "Kind", "0", 0, 1)
        For Each n As String In New String() {"X", "Y", "Z", "B"} : d.AddField(Nothing, "*", n, n, "0", -9999.99, 9999.99) : Next
        Return d
    End Function

    Public Sub New()
        MyBase.New(Def())
    End Sub

    Public Shared Sub GetName(ByVal jobIndex As Integer, ByVal stepNo As Integer, ByRef name() As String)
        Def().GetName(jobIndex, stepNo, name)
    End Sub
End Class
