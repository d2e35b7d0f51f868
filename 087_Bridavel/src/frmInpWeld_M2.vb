' Form for a weld group-2 step whose only input is a choice between two radio buttons, labelled
' from resources. Load sets the command id, defaults to RadioPos and reads the step info from
' frmStepInp. setData acts only for a new step. It adds the instruction node, reloads the XML,
' writes the default of every M2 table attribute, then stores the radio choice as "0" or "1".
' GetName turns the stored choice and reverse attributes into display text.
Option Strict Off
Option Explicit On

Public Class frmInpWeld_M2

    Dim m_jobIndex As Integer
    Dim m_stepNo As Integer
    Dim m_CmdId As Integer '成分値
    Dim m_newStep As Boolean

    Private Sub frmInpWeld_M2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_CmdId = g_ITbl.mc_InstWeldGroup2
        RadioPos.Text = My.Resources.ResourceManager.GetString("FA_Traject_M2_04")
        RadioReg.Text = My.Resources.ResourceManager.GetString("FA_Traject_M2_05")
        RadioPos.Checked = True

        Call frmStepInp.Instance.GetInfo(m_jobIndex, m_stepNo, m_newStep)
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：入力データ取得
    '-------------------------------------------------------------------------------
    Public Function setData() As Boolean
        Dim buff As String

        'ステップ情報取得
        Call frmStepInp.Instance.GetInfo(m_jobIndex, m_stepNo, m_newStep)

        ' An existing step is left unchanged. The radio choice is written only when the step is
        ' created.
        If m_newStep = True Then
            'インストラクション追加
            Call g_XmlIO.AddInstNode(m_jobIndex, m_stepNo, 0, g_XmlIO.GetNewInstNode(m_CmdId))
            g_XmlIO.reLoadXML()

            Dim i As Integer
            ' The bound is inclusive, so indexes 0 through mc_tblcont_M2 are all written.
            For i = 0 To g_DbList.mc_tblcont_M2
                g_XmlIO.SetInstAttribute(m_jobIndex, m_stepNo, g_DbList.getAttrtblM2(i).atr, g_DbList.getAttrtblM2(i).defo)
            Next i

            '位置ゲット／レジスタ
            buff = "0"
            ' RadioPos gives "0" and RadioReg gives "1". This runs after the defaults loop, so it
            ' overrides any default the table gives PAT_ICHIGET.
            If RadioReg.Checked Then
                buff = "1"
            End If
            g_XmlIO.SetInstAttribute(m_jobIndex, m_stepNo, g_DbList.PAT_ICHIGET.atr, buff)

        End If

        Return True
    End Function
    '------------------------------------------------------------------------------
    '概要：ステップ名称作成
    '------------------------------------------------------------------------------
    Public Shared Sub GetName(ByVal jobIndex As Integer, ByVal stepNo As Integer, ByRef name() As String)
        Dim buff As String
        Dim nmbr As Integer

        '1行目名称
        name(0) = My.Resources.ResourceManager.GetString("FA_StepInp_15")

        '2行目名称 位置ゲット／レジスタ
        buff = g_XmlIO.GetInstAttribute(jobIndex, stepNo, g_DbList.PAT_ICHIGET.atr)
        ' A stored 0 selects text 39 and any other number selects text 40. Text that CInt can't
        ' convert throws.
        nmbr = CInt(buff)
        If nmbr = 0 Then
            name(1) = My.Resources.ResourceManager.GetString("FA_AutoJobWindow_39")
        Else
            name(1) = My.Resources.ResourceManager.GetString("FA_AutoJobWindow_40")
        End If

        '回転
        buff = g_XmlIO.GetInstAttribute(jobIndex, stepNo, g_DbList.PAT_REVERSE.atr)
        ' Same mapping for the reverse attribute: 0 selects text 41 and any other number selects
        ' text 42.
        nmbr = CInt(buff)
        If nmbr = 0 Then
            name(2) = My.Resources.ResourceManager.GetString("FA_AutoJobWindow_41")
        Else
            name(2) = My.Resources.ResourceManager.GetString("FA_AutoJobWindow_42")
        End If

    End Sub

End Class
