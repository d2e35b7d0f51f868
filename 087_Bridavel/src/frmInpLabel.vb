' Edits a step that defines a numbered label with a comment. On load, the form gets the job index,
' step number and new-step flag from frmStepInp.Instance. It then fills the two boxes with
' defaults, or with the step's stored LabelNumber and LabelComment attributes when the step
' already exists. Leaving a box runs a range or length check through clsInpComm. setData reads the
' step info again, adds an instruction node if the step is new, and writes both texts back. The
' shared GetName builds the grid text from the same two attributes without needing a form
' instance.
Option Strict Off
Option Explicit On

Public Class frmInpLabel
    ''' <summary>
    ''' The label number may run from 0 to 9999, and the "0" default set at load sits at the lower
    ''' bound.
    ''' </summary>
    Private Const LABEL_MIN As Integer = 0              'ラベル最小設定
    Private Const LABEL_MAX As Integer = 9999           'ラベル最大設定
    ''' <summary>
    ''' This is the maximum length that TextBox2_Leave passes on for the label comment.
    ''' </summary>
    Private Const LENGHT As Integer = 20                '名前の長さ

    Private m_jobIndex As Integer                           'Jobインデックス
    Private m_stepNo As Integer                             'ステップ番号
    Private m_CmdId As Integer                              'コマンドID
    ''' <summary>
    ''' GetInfo sets this flag, and True means the XML has no node for this step yet, so load skips
    ''' reading it and setData creates it.
    ''' </summary>
    Private m_newStep As Boolean                            '新しくステップを追加中フラグ

    '************************************************************************************************
    '*  機能      : LOADイベント
    '*  返り値    : 
    '*  機能説明  : 
    '*  備考      : 
    '************************************************************************************************
    Private Sub frmInpLabel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The command ID is only used by setData when it builds a node for a new step.
        m_CmdId = g_ITbl.mc_InstLabel                       'コマンドIDセット

        '文言セット
        Label1.Text = My.Resources.ResourceManager.GetString("APstr03601")
        Label2.Text = My.Resources.ResourceManager.GetString("APstr03600")

        '初期値
        TextBox1.Text = "0"
        TextBox2.Text = ""

        'ステップ情報を取得
        Call frmStepInp.Instance.GetInfo(m_jobIndex, m_stepNo, m_newStep)

        If m_newStep = False Then
            ' For an existing step, the stored values replace the "0" and "" defaults, so the
            ' boxes show what was last saved.
            TextBox1.Text = g_XmlIO.GetInstAttribute(m_jobIndex, m_stepNo, "LabelNumber")
            TextBox2.Text = g_XmlIO.GetInstAttribute(m_jobIndex, m_stepNo, "LabelComment")
        End If
    End Sub

    '************************************************************************************************
    '*  機能      : Text1(ラベル番号)のチェック処理
    '*  返り値    : 
    '*  機能説明  : 
    '*  備考      : 
    '************************************************************************************************
    Private Sub TextBox1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Leave
        ' The box itself is passed as sender, with the label range and a False flag passed
        ' unchanged.
        Call clsInpComm.ChkInputNumber(sender, LABEL_MIN, LABEL_MAX, False)
    End Sub

    '************************************************************************************************
    '*  機能      : Text2(ラベル名)のチェック処理
    '*  返り値    : 
    '*  機能説明  : 
    '*  備考      : 
    '************************************************************************************************
    Private Sub TextBox2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.Leave
        Call clsInpComm.ChkInpTextLength(sender, LENGHT)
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
            ' The node must exist before the SetInstAttribute calls below so they have somewhere
            ' to write; it is built from the command ID set at load and added with 0 as the third
            ' argument.
            g_XmlIO.AddInstNode(m_jobIndex, m_stepNo, 0, g_XmlIO.GetNewInstNode(m_CmdId))
        End If

        '設定内容を反映
        g_XmlIO.SetInstAttribute(m_jobIndex, m_stepNo, "LabelNumber", TextBox1.Text)
        ' Both texts are stored as typed, without conversion, and the function has no path that
        ' returns False.
        g_XmlIO.SetInstAttribute(m_jobIndex, m_stepNo, "LabelComment", TextBox2.Text)

        Return True
    End Function

    '************************************************************************************************
    '*  機能      : コマンドの名称を取得
    '*  返り値    : 
    '*  機能説明  : グリッド表示される名称を取得する
    '*            : name(0)   コマンド名
    '*            : name(1)   コマンド説明
    '*            : name(2)    :
    '*  備考      : 
    '************************************************************************************************
    Public Shared Sub GetName(ByVal jobIndex As Integer, ByVal stepNo As Integer, ByRef name() As String)
        Dim cmd() As String                                             'コマンド文字取得用

        'コマンド名
        name(0) = My.Resources.ResourceManager.GetString("FA_StepInp_19")

        'コマンド説明
        ReDim cmd(1)
        'ラベル情報取得
        cmd(0) = g_XmlIO.GetInstAttribute(jobIndex, stepNo, "LabelNumber")
        cmd(1) = g_XmlIO.GetInstAttribute(jobIndex, stepNo, "LabelComment")
        ' For example, LabelNumber "5" and comment "Start" give "5 [ Start ]", and an empty
        ' comment gives "5 [  ]"; the caller's array needs at least two elements.
        name(1) = cmd(0) + " [ " + cmd(1) + " ]"

    End Sub
End Class
