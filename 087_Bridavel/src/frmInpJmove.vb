Option Strict Off
Option Explicit On

''' <summary>Instruction dialog. Joint move: absolute or relative joint values (the robot's joints now for a new step).</summary>
Friend Class frmInpJmove
    Inherits frmInpBase

    Private Shared Function Def() As InpDef
        Dim d As New InpDef(g_ITbl.mc_InstJMOVE)
        d.AddType(g_ITbl.m_JMove.mc_TypeNameAbs)
        d.AddType(g_ITbl.m_JMove.mc_TypeNameRel)
        d.JointValues = True
        d.AddField(Nothing, "", "Speed", "Speed", "10", 1, 100)
        Return d
    End Function

    Public Sub New()
        MyBase.New(Def())
    End Sub

    Public Shared Sub GetName(ByVal jobIndex As Integer, ByVal stepNo As Integer, ByRef name() As String)
        Def().GetName(jobIndex, stepNo, name)
    End Sub
End Class
