' Form for entering a weld-end step's current, voltage, timer and two combo settings, stored as
' attributes of that step's instruction in g_XmlIO. On load it reads the job index, step number
' and new-step flag from frmStepInp.Instance. For an existing step it fills the controls from the
' stored attributes A, V, T, SensSft and WS. Leave handlers range-check the text boxes, and
' setData writes every control back, adding the instruction node first when the step is new. The
' shared GetName builds display lines from stored attributes without a form instance.
Option Strict Off
Option Explicit On

Public Class frmInpWeldEnd

    '変数宣言
    Const A_MIN As Integer = 0
    ''' <summary>
    ''' Current is a whole number from 0 to 999. Voltage (0 to 99.9) and timer (0 to 9.9) are
    ''' decimal ranges passed to ChkInputDbl.
    ''' </summary>
    Const A_MAX As Integer = 999
    Const V_MIN As Double = 0
    Const V_MAX As Double = 99.9
    Const T_MIN As Double = 0
    Const T_MAX As Double = 9.9

    ''' <summary>
    ''' Filled by frmStepInp.Instance.GetInfo on load and again in setData. m_CmdId is set only in
    ''' Load, so Load must run before setData creates a new node.
    ''' </summary>
    Dim m_jobIndex As Integer
    Dim m_stepNo As Integer
    Dim m_CmdId As Integer '成分値
    Dim m_newStep As Boolean

    'ロード時処理
    Private Sub frmInpWeldEnd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        m_CmdId = g_ITbl.mc_WeldEnd

        Label1.Text = My.Resources.ResourceManager.GetString("FAS_InpWeldEnd_01")
        Label2.Text = My.Resources.ResourceManager.GetString("FAS_InpWeldEnd_02")
        Label3.Text = My.Resources.ResourceManager.GetString("FAS_InpWeldEnd_03")
        Label4.Text = My.Resources.ResourceManager.GetString("FAS_InpWeldEnd_04")
        Label5.Text = My.Resources.ResourceManager.GetString("FAS_InpWeldEnd_05")

        ' Preselects the first item so a new step always has a value. For an existing step the
        ' stored text replaces it below.
        ComboBox1.SelectedIndex = 0
        ComboBox2.SelectedIndex = 0
        '-------------------------------------------------------------------------------
        'ステップ情報取得
        Call frmStepInp.Instance.GetInfo(m_jobIndex, m_stepNo, m_newStep)

        '既存ステップデータを表示
        If m_newStep = False Then

            '溶接電流
            TextBox1.Text = g_XmlIO.GetInstAttribute(m_jobIndex, m_stepNo, "A")
            '溶接電圧
            TextBox2.Text = g_XmlIO.GetInstAttribute(m_jobIndex, m_stepNo, "V")
            'タイマー
            TextBox3.Text = g_XmlIO.GetInstAttribute(m_jobIndex, m_stepNo, "T")
            '補正クリア
            ComboBox1.Text = g_XmlIO.GetInstAttribute(m_jobIndex, m_stepNo, "SensSft")
            '電源
            ComboBox2.Text = g_XmlIO.GetInstAttribute(m_jobIndex, m_stepNo, "WS")
            '-------------------------------------------------------------------------------
        End If

    End Sub

    '入力値チェック
    Private Sub TextBox1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Leave
        ' Current only gets the range check; unlike voltage and timer, no "0.0" reformat follows.
        Dim ret As Boolean

        '電流
        ret = clsInpComm.ChkInputNumber(sender, A_MIN, A_MAX, False)

    End Sub
    Private Sub TextBox2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.Leave
        Dim ret As Boolean

        '電圧
        ret = clsInpComm.ChkInputDbl(sender, V_MIN, V_MAX)
        If ret = False Then Exit Sub

        ' Runs only after the check passes, so a rejected entry is left as typed.
        CType(sender, TextBox).Text = clsCommFunc.TextForm("0.0", CType(sender, TextBox).Text)

    End Sub
    Private Sub TextBox3_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.Leave
        Dim ret As Boolean

        'タイマ
        ret = clsInpComm.ChkInputDbl(sender, T_MIN, T_MAX)
        If ret = False Then Exit Sub

        CType(sender, TextBox).Text = clsCommFunc.TextForm("0.0", CType(sender, TextBox).Text)
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：入力データ取得
    '-------------------------------------------------------------------------------
    Public Function setData() As Boolean

        'ステップ情報取得
        Call frmStepInp.Instance.GetInfo(m_jobIndex, m_stepNo, m_newStep)

        '新規ステップノードの場合
        If m_newStep = True Then

            'インストラクション追加
            Call g_XmlIO.AddInstNode(m_jobIndex, m_stepNo, 0, g_XmlIO.GetNewInstNode(m_CmdId))
        End If

        ' Written for both new and existing steps. For a new step, the node added at position 0
        ' just above gives these calls their target.
        g_XmlIO.SetInstAttribute(m_jobIndex, m_stepNo, "A", TextBox1.Text) '電流
        g_XmlIO.SetInstAttribute(m_jobIndex, m_stepNo, "V", TextBox2.Text) '電圧
        g_XmlIO.SetInstAttribute(m_jobIndex, m_stepNo, "T", TextBox3.Text) 'タイマー
        g_XmlIO.SetInstAttribute(m_jobIndex, m_stepNo, "SensSft", ComboBox1.Text) '補正クリア
        g_XmlIO.SetInstAttribute(m_jobIndex, m_stepNo, "WS", ComboBox2.Text) '電源

        ' Always returns True. Values are not re-checked here, so their range depends on the Leave
        ' handlers having run.
        Return True
    End Function
    '------------------------------------------------------------------------------
    '概要：ステップ名称作成
    '------------------------------------------------------------------------------
    Public Shared Sub GetName(ByVal jobIndex As Integer, ByVal stepNo As Integer, ByRef name() As String)

        ' Only name(0) and name(2) are set, so the caller's array needs at least three entries.
        ' name(1) keeps whatever it held.
        Dim buff As String

        '1行目名称
        name(0) = My.Resources.ResourceManager.GetString("FA_StepInp_18")

        '2行目名称
        buff = g_XmlIO.GetInstAttribute(jobIndex, stepNo, "A")
        ' With stored A=150, V=20.5 and T=1.0, this builds "150A 20.5V 1.0Sec".
        buff = buff & "A" & " "
        buff = buff & g_XmlIO.GetInstAttribute(jobIndex, stepNo, "V")
        buff = buff & "V" & " "
        buff = buff & g_XmlIO.GetInstAttribute(jobIndex, stepNo, "T")
        buff = buff & "Sec"
        name(2) = buff

    End Sub

End Class
