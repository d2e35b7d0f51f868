Option Strict Off
Option Explicit On

''' <summary>Instruction dialog. KOM-MICS record: code, other, function (with a parameter) or end.</summary>
Friend Class frmInpKommics
    Inherits frmInpBase

    Private Shared Function Def() As InpDef
        Dim d As New InpDef(g_ITbl.mc_InstKomMics)
        For i As Integer = 1 To 4 : d.AddType(g_ITbl.m_KomMics.getTypeName(i), g_ITbl.m_KomMics.getUITypeName(i)) : Next
        For i As Integer = 1 To 3 : d.AddField(g_ITbl.m_KomMics.getTypeName(i), "*", g_ITbl.m_KomMics.mc_Para, "Param", "") : Next
        Return d
    End Function

    Public Sub New()
        MyBase.New(Def())
    End Sub

    Public Shared Sub GetName(ByVal jobIndex As Integer, ByVal stepNo As Integer, ByRef name() As String)
        Def().GetName(jobIndex, stepNo, name)
    End Sub
End Class
