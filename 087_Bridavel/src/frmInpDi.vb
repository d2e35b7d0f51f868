''' <summary>
''' Edits an output instruction step, where the text box holds the output number and the two option
''' buttons choose ON or OFF. On load the form asks frmStepInp for the job index, step number and
''' new-step flag, and shows defaults of 1 and ON. For an existing step it reads the stored IO
''' attributes instead of the defaults. setData asks for the step info again, adds a fresh
''' instruction node when the step is new, then writes the attributes back. The shared GetName
''' builds the step's display text from the stored attributes.
''' </summary>
Public Class frmInpDi
#Region "変数の宣言"
    ''' <summary>
    ''' These bounds are passed to ChkInputNumber when the output number box loses focus.
    ''' </summary>
    Private Const DI_MIN As Integer = 1
    Private Const DI_MAX As Integer = 120
    Private m_jobIndex As Integer
    Private m_stepNo As Integer
    Private m_CmdId As Integer
    Private m_newStep As Boolean
#End Region

#Region "フォームの操作"
    Private Sub frmInpDi_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        '言語対応
        m_CmdId = g_ITbl.mc_InstOut
        Label1.Text = My.Resources.ResourceManager.GetString("APstr03650")   '出力番号
        OptionBtn1.Text = My.Resources.ResourceManager.GetString("APstr03651")
        OptionBtn2.Text = My.Resources.ResourceManager.GetString("APstr03652")
        TextBox1.Text = "1"
        OptionBtn1.Checked = True 'オン
        OptionBtn2.Checked = False 'オフ
        frmStepInp.Instance.GetInfo(m_jobIndex, m_stepNo, m_newStep)
        '追加レコードでなければレコードから値をセットする
        If m_newStep = False Then
            TextBox1.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, "IO", "Number")
            Dim Onoff As String = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, "IO", "OnOff")
            ' Any stored value other than exactly "ON", including an empty one, selects the Off
            ' button.
            If Onoff <> "ON" Then
                OptionBtn1.Checked = False
                OptionBtn2.Checked = True
            End If
        End If

    End Sub

#End Region

#Region "機能実行時の操作"
    Private Sub TextBox1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.Leave
        Dim ret As Boolean = clsInpComm.ChkInputNumber(sender, DI_MIN, DI_MAX, False)
    End Sub

    Public Function setData() As Boolean
        ' The step info is fetched again here rather than reusing the values read at load.
        frmStepInp.Instance.GetInfo(m_jobIndex, m_stepNo, m_newStep)
        '追加レーコドならノードを追加する
        If m_newStep = True Then
            ' The node is inserted before any attribute is set, so the Set calls below have a node
            ' to write to.
            g_XmlIO.AddInstNode(m_jobIndex, m_stepNo, 0, g_XmlIO.GetNewInstNode(m_CmdId))
        End If
        '==============================================================================
        '命令の属性を指定します
        '==============================================================================
        g_XmlIO.SetInstAttribute(m_jobIndex, m_stepNo, "Name", "") 'Attr:Name Inst:""
        '==============================================================================
        '機能(IO)の属性を指定します。
        '==============================================================================
        g_XmlIO.SetTypeAttribute(m_jobIndex, m_stepNo, g_ITbl.m_Out.mc_TypeNameIO, "Name", "") 'Attr:Name None:""
        g_XmlIO.SetTypeAttribute(m_jobIndex, m_stepNo, "IO", "Number", TextBox1.Text) 'Attr:Number
        If OptionBtn1.Checked = True Then
            g_XmlIO.SetTypeAttribute(m_jobIndex, m_stepNo, g_ITbl.m_Out.mc_TypeNameIO, "OnOff", "ON")
        Else
            g_XmlIO.SetTypeAttribute(m_jobIndex, m_stepNo, g_ITbl.m_Out.mc_TypeNameIO, "OnOff", "OFF")
        End If

        Return True
    End Function

    ''' <summary>
    ''' The caller's array needs at least two slots; for example, Number "5" and OnOff "ON" give
    ''' name(1) = "5 ON".
    ''' </summary>
    Public Shared Sub GetName(ByVal jobIndex As Integer, ByVal stepNo As Integer, ByRef name() As String)
        'まず命令名称を入れる
        name(0) = My.Resources.ResourceManager.GetString("FA_StepInp_23")   '出力
        name(1) = g_XmlIO.GetTypeAttribute(jobIndex, stepNo, g_ITbl.m_Out.mc_TypeNameIO, "Number") '出力番号
        name(1) = name(1) & " " & g_XmlIO.GetTypeAttribute(jobIndex, stepNo, g_ITbl.m_Out.mc_TypeNameIO, "OnOff") 'オン/オフ
    End Sub

#End Region

End Class
