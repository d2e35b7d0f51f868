Option Strict Off
Option Explicit On

''' <summary>Instruction dialog. Jump to a label.</summary>
Friend Class frmInpJump
    Inherits frmInpBase

    Private Shared Function Def() As InpDef
        Dim d As New InpDef(g_ITbl.mc_InstJump)
        d.AddField(Nothing, "", "LabelNumber", "Label", "1", 0, 9999)
        Return d
    End Function

    Public Sub New()
        MyBase.New(Def())
    End Sub

    Public Shared Sub GetName(ByVal jobIndex As Integer, ByVal stepNo As Integer, ByRef name() As String)
        Def().GetName(jobIndex, stepNo, name)
    End Sub
End Class
