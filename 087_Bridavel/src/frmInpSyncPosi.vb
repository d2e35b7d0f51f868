Option Strict Off
Option Explicit On

''' <summary>Instruction dialog. Positioner synchronisation: start (system) or cancel.</summary>
Friend Class frmInpSyncPosi
    Inherits frmInpBase

    Private Shared Function Def() As InpDef
        Dim d As New InpDef(g_ITbl.mc_InstSyncPosi)
        d.AddType(g_ITbl.m_SyncPosi.mc_TypeNameStart)
        d.AddType(g_ITbl.m_SyncPosi.mc_TypeNameCancel)
        d.AddField(g_ITbl.m_SyncPosi.mc_TypeNameStart, "*", "SysNum", "System", "1", 1, 999)
        d.AddField(g_ITbl.m_SyncPosi.mc_TypeNameStart, "*", "AxisTree", "Axis", "")
        Return d
    End Function

    Public Sub New()
        MyBase.New(Def())
    End Sub

    Public Shared Sub GetName(ByVal jobIndex As Integer, ByVal stepNo As Integer, ByRef name() As String)
        Def().GetName(jobIndex, stepNo, name)
    End Sub
End Class
