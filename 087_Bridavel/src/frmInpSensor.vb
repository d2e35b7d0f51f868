Option Strict Off
Option Explicit On

''' <summary>Instruction dialog. Arc sensor: tracking (with its X/Z gains and limits), memory, reverse memory or cancel.</summary>
Friend Class frmInpSensor
    Inherits frmInpBase

    Private Shared Function Def() As InpDef
        Dim d As New InpDef(g_ITbl.mc_CmdSensor)
        d.AddType(g_ITbl.m_Sensor.mc_TypeHosei)
        d.AddType(g_ITbl.m_Sensor.mc_TypeMemo)
        d.AddType(g_ITbl.m_Sensor.mc_TypeMemoRev)
        d.AddType(g_ITbl.m_Sensor.mc_TypeCancel)
        For Each n As String In New String() {"X", "Xc", "Z", "Zc"} : d.AddField(g_ITbl.m_Sensor.mc_TypeHosei, "*", n, n, "0", -999.9, 999.9) : Next
        Return d
    End Function

    Public Sub New()
        MyBase.New(Def())
    End Sub

    Public Shared Sub GetName(ByVal jobIndex As Integer, ByVal stepNo As Integer, ByRef name() As String)
        Def().GetName(jobIndex, stepNo, name)
    End Sub
End Class
