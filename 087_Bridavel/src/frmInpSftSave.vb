' Edits an instruction step with command id g_ITbl.mc_InstShiftSave that carries a single AReg
' register value. On load it keeps the command id and, unless the step is new, shows the saved
' AReg in TextBox1. On leave it checks the typed number against the register range. setData
' re-reads the job index, step number and new-step flag from frmStepInp.Instance.GetInfo, adds a
' node for a new step, and stores the box text as AReg.
Option Strict On
Option Explicit On
Partial Public Class frmInpSftSave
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
    Private Sub frmInpSftSave_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Read later by setData when a new node is created, so setData must not run before this.
        m_CmdId = g_ITbl.mc_InstShiftSave

        Label1.Text = My.Resources.ResourceManager.GetString("FAS_InpSftSave_01")
        '>>>V1.7A 2012/01/30 ADD
        frmStepInp.Instance.GetInfo(m_jobIndex, m_stepNo, m_newStep)
        If m_newStep = False Then
            TextBox1.Text = g_XmlIO.GetInstAttribute(m_jobIndex, m_stepNo, "AReg")
        End If
        '<<<V1.7A 2012/01/30 ADD
    End Sub

    ''' <summary>ﾚｼﾞｽﾀTEXTのLEAVE処理.</summary>
    ''' <remarks></remarks>
    Private Sub TextBox1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Leave
        Dim Ret As Boolean

        ' The entry is checked between g_ITbl.REG_MIN and REG_MAX by clsInpComm.ChkInputNumber.
        Ret = clsInpComm.ChkInputNumber(sender, g_ITbl.REG_MIN, g_ITbl.REG_MAX, False)
    End Sub

    ''' <summary>データ設定.</summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function setData() As Boolean

        frmStepInp.Instance.GetInfo(m_jobIndex, m_stepNo, m_newStep)
        If m_newStep = True Then
            ' The new node is inserted at the given step with no XML reload before the attribute
            ' write below.
            g_XmlIO.AddInstNode(m_jobIndex, m_stepNo, 0, g_XmlIO.GetNewInstNode(m_CmdId))
        End If
        g_XmlIO.SetInstAttribute(m_jobIndex, m_stepNo, "AReg", TextBox1.Text)

        ' No other exit exists, so a completed call always reports True.
        Return True
    End Function

    ''' <summary>項目名取得.</summary>
    ''' <param name="jobIndex"></param>
    ''' <param name="stepNo"></param>
    ''' <param name="name"></param>
    ''' <remarks></remarks>
    Public Shared Sub GetName(ByVal jobIndex As Integer, ByVal stepNo As Integer, ByRef name() As String)
        name(0) = My.Resources.ResourceManager.GetString("FA_StepInp_11")
        name(1) = My.Resources.ResourceManager.GetString("APstr11006")
        ' Callers must pass an array of three or more elements; the third gets the AReg text.
        name(2) = g_XmlIO.GetInstAttribute(jobIndex, stepNo, "AReg")
    End Sub
End Class
