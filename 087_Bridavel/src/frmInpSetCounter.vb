''' <summary>
''' Edits a counter step whose type is chosen in a combo box: index 0 is stored in the XML as "Data"
''' and index 1 as "Count", and each type has its own panel with Left and Right text boxes. Load
''' fills the captions and the combo, then GetXmlData reads the step and shows either defaults or
''' the saved values. Changing the combo swaps the panels through SetPanel. setData writes the
''' chosen type's two values back to the XML. The shared GetName builds display strings for a step
''' without an instance of the form.
''' </summary>
Public Class frmInpSetCounter
    '-------------------------------------------------------------------------------
    'クラス モジュール名: frmInpSetCounter.frm 
    '
    '機能：
    '   ステップ設定 - カウンタ設定ダイアログ
    '
    '-------------------------------------------------------------------------------

    '内部変数
    Private m_jobIndex As Integer
    ''' <summary>
    ''' Job index and step number locate the step in the XML. GetXmlData and setData both ask
    ''' frmStepInp for them again before use.
    ''' </summary>
    Private m_stepNo As Integer
    ''' <summary>
    ''' Set only in Load, and setData needs it to create a new node, so Load must run before
    ''' setData.
    ''' </summary>
    Private m_CmdId As Integer
    ''' <summary>
    ''' True when the step does not yet exist in the XML.
    ''' </summary>
    Private m_newStep As Boolean

    Private Sub frmInpSetCounter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '漢字コードに直接記述するとWindows95では化ける場合があるため
        'リソースファイルを使用する

        m_CmdId = g_ITbl.mc_InstSetCount

        Label1.Text = My.Resources.FAS_InpSetCounter_01

        ComboBox1.Items.Clear()
        ' The upper bound of 1 gives two entries, and their order must match the 0 = "Data", 1 =
        ' "Count" mapping used in GetXmlData and setData.
        Dim typeLst(1) As String
        typeLst(0) = My.Resources.FAS_InpSetCounter_02
        typeLst(1) = My.Resources.FAS_InpSetCounter_03
        'タイプのコンボボックスに設定項目を追加
        For i As Integer = 0 To typeLst.Length - 1
            ComboBox1.Items.Add(typeLst(i))
        Next

        Label1_1.Text = My.Resources.FAS_InpSetCounter_02
        Label1_2.Text = My.Resources.FAS_InpSetCounter_04

        Label2_1.Text = My.Resources.FAS_InpSetReg_05
        Label2_2.Text = My.Resources.FAS_InpSetReg_05
        GetXmlData()
    End Sub

    Private Sub GetXmlData()
        'ステップ情報を取得
        frmStepInp.Instance.GetInfo(m_jobIndex, m_stepNo, m_newStep)

        '編集ならXmlからデータを設定
        If m_newStep Then
            ComboBox1.SelectedIndex = 0
            SetPanel(0)
        Else
            Dim selIndex = 0
            Dim type As String = g_XmlIO.GetInstTypeName(m_jobIndex, m_stepNo)
            ' Every type name other than "Count", including "Data", selects index 0 and its panel.
            If type = "Count" Then selIndex = 1
            ComboBox1.SelectedIndex = selIndex
            SetPanel(selIndex)

            If selIndex = 0 Then
                TextBox1_1.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, type, "Left")
                TextBox1_2.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, type, "Right")
            Else
                TextBox2_1.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, type, "Left")
                TextBox2_2.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, type, "Right")
            End If
        End If
    End Sub

    Private Sub SetPanel(ByVal selNo As Integer)
        If selNo = 1 Then
            ' Panel2 is moved to Panel1's position so that both types appear in the same spot. An
            ' index other than 0 or 1, such as -1, leaves visibility unchanged.
            Panel2.Top = Panel1.Top
        End If
        If selNo = 0 Then
            Panel1.Visible = True
            Panel2.Visible = False
        End If
        If selNo = 1 Then
            Panel1.Visible = False
            Panel2.Visible = True
        End If
    End Sub

    Private Sub ComboBox1_SelectChgCommit(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectionChangeCommitted
        Dim selNo = ComboBox1.SelectedIndex
        SetPanel(selNo)
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '機能：入力パラメータのチェック
    '
    '引数：
    '   sender                  コントロール
    '
    '戻り値：
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub TextBoxNum_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1_1.Leave

        Dim value As Boolean

        ' Only the Data Left box uses the signed 16-bit range -32768..32767.
        value = clsInpComm.ChkInputNumber(sender, -32768, 32767, False)
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '機能：入力パラメータのチェック
    '
    '引数：
    '   sender                  コントロール
    '
    '戻り値：
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Private Sub TextBoxCn_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2_1.Leave, TextBox2_2.Leave, TextBox1_2.Leave

        Dim value As Boolean

        ' The Data Right box and both Count boxes are checked against the counter limits from
        ' g_ITbl.
        value = clsInpComm.ChkInputNumber(sender, g_ITbl.COUNTER_MIN, g_ITbl.COUNTER_MAX, False)
    End Sub

    Public Function setData() As Boolean
        'ステップ情報を取得
        frmStepInp.Instance.GetInfo(m_jobIndex, m_stepNo, m_newStep)

        '編集ならXmlからデータを削除
        If m_newStep Then
            ' A new step first gets a fresh instruction node for m_CmdId. The XML is reloaded
            ' after inserting it and before the attributes below are written.
            g_XmlIO.AddInstNode(m_jobIndex, m_stepNo, 0, g_XmlIO.GetNewInstNode(m_CmdId))
            g_XmlIO.reLoadXML()
        Else
            Dim type As String = g_XmlIO.GetInstTypeName(m_jobIndex, m_stepNo)
            ' The stored type is removed before writing, so switching from Data to Count does not
            ' write on top of the old type's node.
            g_XmlIO.DellNode(m_jobIndex, m_stepNo, type)
        End If

        'Xmlにデータを書き込む
        If Me.ComboBox1.SelectedIndex = 0 Then
            g_XmlIO.SetTypeAttribute(m_jobIndex, m_stepNo, "Data", "Left", TextBox1_1.Text)
            g_XmlIO.SetTypeAttribute(m_jobIndex, m_stepNo, "Data", "Right", TextBox1_2.Text)
        Else
            g_XmlIO.SetTypeAttribute(m_jobIndex, m_stepNo, "Count", "Left", TextBox2_1.Text)
            g_XmlIO.SetTypeAttribute(m_jobIndex, m_stepNo, "Count", "Right", TextBox2_2.Text)
        End If
        ' Always returns True, because the values are checked only when each text box loses focus.
        Return True
    End Function

    ''' <summary>
    ''' name needs at least four elements: 0 gets the step caption, 1 the type caption, 2 Left and 3
    ''' Right.
    ''' </summary>
    Public Shared Sub GetName(ByVal jobIndex As Integer, ByVal stepNo As Integer, ByRef name() As String)
        name(0) = My.Resources.FA_StepInp_29

        Dim type As String = g_XmlIO.GetInstTypeName(jobIndex, stepNo)

        ' Only "Data" gets the first caption, and any other type name gets the Count caption.
        If type = "Data" Then
            name(1) = My.Resources.FAS_InpSetCounter_02
        Else
            name(1) = My.Resources.FAS_InpSetCounter_03
        End If

        name(2) = g_XmlIO.GetTypeAttribute(jobIndex, stepNo, type, "Left")
        name(3) = g_XmlIO.GetTypeAttribute(jobIndex, stepNo, type, "Right")
    End Sub

End Class
