Option Strict Off
Option Explicit On

''' <summary>
''' Weld-group step: a new step gets every attribute of the weld table (g_DbList) at its
''' default, with the move type chosen here; the weld lines are then taught in the job window.
''' An existing step only changes its move type.
''' </summary>
Friend Class frmInpMultiWeld
    Inherits System.Windows.Forms.Form

    Private m_jobIndex As Integer
    Private m_stepNo As Integer
    Private m_newStep As Boolean
    Private ReadOnly cboMove As New ComboBox
    Private Shared ReadOnly MoveTypes() As String = {"L", "C", "U"}

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.None
        Me.ClientSize = New Size(193, 328)
        Dim l As New Label With {.Text = g_DbList.USER_MOVETYPE.cpt}
        l.SetBounds(8, 10, 80, 20)
        cboMove.SetBounds(92, 8, 93, 22)
        cboMove.DropDownStyle = ComboBoxStyle.DropDownList
        cboMove.Items.AddRange(MoveTypes)
        Me.Controls.Add(l)
        Me.Controls.Add(cboMove)
    End Sub

    Private Sub frmInpMultiWeld_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        frmStepInp.Instance.GetInfo(m_jobIndex, m_stepNo, m_newStep)
        Dim mv As String = If(m_newStep, g_DbList.USER_MOVETYPE.defo, g_XmlIO.GetInstAttribute(m_jobIndex, m_stepNo, g_DbList.USER_MOVETYPE.atr))
        cboMove.SelectedIndex = Math.Max(0, Array.IndexOf(MoveTypes, mv))
    End Sub

    Public Function setData() As Boolean
        frmStepInp.Instance.GetInfo(m_jobIndex, m_stepNo, m_newStep)
        If m_newStep Then
            g_XmlIO.AddInstNode(m_jobIndex, m_stepNo, 0, g_XmlIO.GetNewInstNode(g_ITbl.mc_InstWeldGroup))
            g_XmlIO.reLoadXML()
            For i As Integer = 0 To g_DbList.mc_tblcont
                g_XmlIO.SetInstAttribute(m_jobIndex, m_stepNo, g_DbList.getAttrtbl(i).atr, g_DbList.getAttrtbl(i).defo)
            Next i
        End If
        g_XmlIO.SetInstAttribute(m_jobIndex, m_stepNo, g_DbList.USER_MOVETYPE.atr, CStr(cboMove.SelectedItem))
        Return True
    End Function

    Public Shared Sub GetName(ByVal jobIndex As Integer, ByVal stepNo As Integer, ByRef name() As String)
        name(0) = g_ITbl.GetInstName(g_ITbl.mc_InstWeldGroup)
        name(1) = g_DbList.USER_MOVETYPE.cpt & " " & g_XmlIO.GetInstAttribute(jobIndex, stepNo, g_DbList.USER_MOVETYPE.atr)
        If UBound(name) >= 2 Then name(2) = g_XmlIO.GetWeldPathCount(jobIndex, stepNo) & " pass"
    End Sub
End Class
