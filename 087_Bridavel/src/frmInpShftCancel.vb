' Adds or updates an instruction step with command id g_ITbl.mc_InstShiftCancel that takes no user
' input. Load only stores the command id. setData takes the job index, step number and new-step
' flag from frmStepInp.Instance.GetInfo, inserts a node when the step is new, and writes an empty
' Name attribute.
Option Strict Off
Option Explicit On
Partial Public Class frmInpShftCancel
    Inherits System.Windows.Forms.Form

    '--- メンバー変数
    Private m_jobIndex As Integer
    Private m_stepNo As Integer
    Private m_CmdId As Integer
    Private m_newStep As Boolean

    ''' <summary>
    ''' フォームロード処理.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmInpShftCancel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_CmdId = g_ITbl.mc_InstShiftCancel
    End Sub

    ''' <summary>データ設定.</summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function setData() As Boolean

        frmStepInp.Instance.GetInfo(m_jobIndex, m_stepNo, m_newStep)
        If m_newStep = True Then
            ' Relies on Load having set m_CmdId; otherwise the node is built from 0.
            g_XmlIO.AddInstNode(m_jobIndex, m_stepNo, 0, g_XmlIO.GetNewInstNode(m_CmdId))
        End If
        g_XmlIO.SetInstAttribute(m_jobIndex, m_stepNo, "Name", "")

        ' Always True once the writes finish.
        Return True
    End Function

    ''' <summary>項目名取得.</summary>
    ''' <param name="jobIndex"></param>
    ''' <param name="stepNo"></param>
    ''' <param name="name"></param>
    ''' <remarks></remarks>
    Public Shared Sub GetName(ByVal jobIndex As Integer, ByVal stepNo As Integer, ByRef name() As String)
        ' Only two elements are filled, so name needs at least two.
        name(0) = My.Resources.ResourceManager.GetString("FA_StepInp_10")
        name(1) = My.Resources.ResourceManager.GetString("APstr11007")
    End Sub

End Class
