' Edits a step that calls a label by its number. Load defaults the box to "1" and, for an existing
' step, reads LabelNumber from the step's "Label" type attribute rather than from a plain
' instruction attribute. setData adds a node for a new step, clears Name and stores the number
' under "Label". The shared GetName fills name(0) and name(1) from fixed resource texts and
' name(2) from that same stored number, so the caller's array needs three elements.
Option Strict Off
Option Explicit On

Public Class frmInpLabelCall
    ''' <summary>
    ''' The lowest number that can be called is 1, unlike the label definition, which allows 0; the
    ''' "1" default at load matches this bound.
    ''' </summary>
    Private Const LABELCALL_MIN As Integer = 1                     '入力可能数値最小設定
    Private Const LABELCALL_MAX As Integer = 9999                  '入力可能数値最大設定

    Private m_jobIndex As Integer                           'Jobインデックス
    Private m_stepNo As Integer                             'ステップ番号
    Private m_CmdId As Integer                              'コマンドID
    Private m_newStep As Boolean                            '新しくステップを追加中フラグ

    '************************************************************************************************
    '*  機能      : LOADイベント
    '*  返り値    : 
    '*  機能説明  : 
    '*  備考      : 
    '************************************************************************************************
    Private Sub frmInpLabelCall_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only setData uses this ID, to build the node for a new step, so load has to run before
        ' setData.
        m_CmdId = g_ITbl.mc_InstLabelCall                   'コマンドIDセット

        '文言セット
        Label1.Text = My.Resources.ResourceManager.GetString("FAS_InpLabelCall_01")

        '初期値
        TextBox1.Text = "1"

        'ステップ情報を取得
        Call frmStepInp.Instance.GetInfo(m_jobIndex, m_stepNo, m_newStep)

        If m_newStep = False Then
            ' The number is read through the same "Label" and "LabelNumber" pair that setData
            ' writes.
            TextBox1.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, "Label", "LabelNumber")
        End If
    End Sub

    '************************************************************************************************
    '*  機能      : Text1のチェック処理
    '*  返り値    : 
    '*  機能説明  : 
    '*  備考      : 
    '************************************************************************************************
    Private Sub TextBox1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Leave
        ' The number is checked against 1 to 9999 when focus leaves the box, with False passed
        ' unchanged.
        Call clsInpComm.ChkInputNumber(sender, LABELCALL_MIN, LABELCALL_MAX, False)
    End Sub

    '************************************************************************************************
    '*  機能      : 設定内容をXMLに反映させる
    '*  返り値    : True → 設定完了   False → 設定失敗
    '*  機能説明  : 
    '*  備考      : 
    '************************************************************************************************
    Public Function setData() As Boolean

        'ステップ情報を取得
        Call frmStepInp.Instance.GetInfo(m_jobIndex, m_stepNo, m_newStep)

        '追加の場合は、コマンド(Node)を追加する
        If m_newStep = True Then
            ' The node is added first so the attribute writes below find it.
            g_XmlIO.AddInstNode(m_jobIndex, m_stepNo, 0, g_XmlIO.GetNewInstNode(m_CmdId))
        End If

        '設定内容を反映
        g_XmlIO.SetInstAttribute(m_jobIndex, m_stepNo, "Name", "")
        ' Name is cleared to an empty string on every save, before the number is stored under the
        ' "Label" type, and the function then always returns True.
        g_XmlIO.SetTypeAttribute(m_jobIndex, m_stepNo, "Label", "LabelNumber", TextBox1.Text)

        Return True
    End Function

    '************************************************************************************************
    '*  機能      : コマンドの名称を取得
    '*  返り値    : 
    '*  機能説明  : グリッド表示される名称を取得する
    '*            : name(0)   コマンド名
    '*            : name(1)   コマンド説明
    '*            : name(2)   コマンドパラメータ
    '*  備考      : 
    '************************************************************************************************
    Public Shared Sub GetName(ByVal jobIndex As Integer, ByVal stepNo As Integer, ByRef name() As String)

        'コマンド名
        name(0) = My.Resources.ResourceManager.GetString("FA_StepInp_21")

        'コマンド説明
        name(1) = My.Resources.ResourceManager.GetString("APstr10010")

        'コマンドパラメータ
        name(2) = g_XmlIO.GetTypeAttribute(jobIndex, stepNo, "Label", "LabelNumber")

    End Sub
End Class
