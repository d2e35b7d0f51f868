''' <summary>
''' Edits one register-set step of a job, held as an XML instruction node reached through g_XmlIO,
''' in one of two modes picked by ComboBox1. Index 0 (Panel1) holds two register numbers, and index
''' 1 (Panel2) holds X, Y and Z offsets, A, B and C angles and a register number. On load,
''' GetXmlData asks the frmStepInp singleton which job and step are being edited and fills the
''' boxes, either with defaults or from the stored node. Leave handlers range-check each box.
''' setData writes only the selected mode back, and the shared GetName builds the text that lists
''' the step.
''' </summary>
Public Class frmInpSetReg

    ''' <summary>
    ''' Range for the X, Y and Z offset boxes. ANGL_MIN and ANGL_MAX below bound the A, B and C
    ''' boxes.
    ''' </summary>
    Private Const DIST_MIN As Double = -9999.99
    Private Const DIST_MAX As Double = 9999.99
    Private Const ANGL_MIN As Double = -180
    Private Const ANGL_MAX As Double = 180
    ''' <summary>
    ''' m_jobIndex, m_stepNo and m_newStep are filled by frmStepInp.GetInfo. m_newStep decides
    ''' whether setData only adds a node or replaces the existing one.
    ''' </summary>
    Dim m_jobIndex As Integer
    ''' <summary>
    ''' Used only for its None member when a node is inserted.
    ''' </summary>
    Private m_StepInp As frmStepInp = frmStepInp.Instance
    Dim m_stepNo As Integer
    Dim m_CmdId As Integer
    Dim m_newStep As Boolean


    Private Sub frmInpSetReg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Command id that setData passes to GetNewInstNode to build a fresh node.
        m_CmdId = g_ITbl.mc_InstRegSet

        Label1.Text = My.Resources.FAS_InpSetReg_01

        Dim tmpStr As String = My.Resources.FAS_InpSetReg_02

        ComboBox1.Items.Clear()
        ComboBox1.Items.Add(tmpStr)

        tmpStr = My.Resources.FAS_InpSetReg_03
        ComboBox1.Items.Add(tmpStr)
        Label1_1.Text = My.Resources.FAS_InpSetReg_04
        Label1_2.Text = My.Resources.FAS_InpSetReg_04
        Label2_8.Text = My.Resources.FAS_InpSetReg_04

        ' Setting the index in code does not raise SelectionChangeCommitted, so the panels are
        ' shown through the explicit SetPanel calls in GetXmlData.
        ComboBox1.SelectedIndex = 0
        '初期値セット
        GetXmlData()

    End Sub

    Private Sub GetXmlData()

        frmStepInp.Instance.GetInfo(m_jobIndex, m_stepNo, m_newStep)

        If m_newStep = True Then

            ' A new step starts in register mode with REG_MIN in every register box and zero
            ' offsets and angles.
            TextBox1_1.Text = g_ITbl.REG_MIN.ToString
            TextBox1_2.Text = g_ITbl.REG_MIN.ToString

            TextBox2_1.Text = "0.00"
            TextBox2_2.Text = "0.00"
            TextBox2_3.Text = "0.00"
            TextBox2_4.Text = "0.00"
            TextBox2_5.Text = "0.00"
            TextBox2_6.Text = "0.00"
            TextBox2_7.Text = g_ITbl.REG_MIN.ToString

            SetPanel(0)

        Else

            Dim selNo As Integer = 0

            Dim instkey As String = g_XmlIO.GetInstTypeName(m_jobIndex, m_stepNo)

            ' Any stored type name other than "Reg", including an empty one, is loaded as offset
            ' mode.
            If instkey <> "Reg" Then
                selNo = 1
            End If

            ComboBox1.SelectedIndex = selNo

            SetPanel(selNo)

            If selNo = 0 Then

                TextBox1_1.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, "Reg", "Reg")
                TextBox1_2.Text = g_XmlIO.GetInstAttribute(m_jobIndex, m_stepNo, "AReg")


            Else

                TextBox2_1.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, "Offset", "X")
                TextBox2_2.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, "Offset", "Y")
                TextBox2_3.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, "Offset", "Z")
                TextBox2_4.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, "Offset", "A")
                TextBox2_5.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, "Offset", "B")
                TextBox2_6.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, "Offset", "C")

                TextBox2_7.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, "Offset", "RegNo")

            End If

        End If

    End Sub

    ''' <summary>
    ''' Index 1 moves Panel2 to Panel1's top so both modes fill the same spot. Any index other than
    ''' 0 or 1 changes nothing.
    ''' </summary>
    Private Sub SetPanel(ByVal selNo As Integer)

        If selNo = 1 Then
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

    ''' <summary>
    ''' Raised only by a user choice, so switching modes keeps the values typed in the hidden panel.
    ''' </summary>
    Private Sub ComboBox1_SelectChgCommit(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectionChangeCommitted
        Dim selNo As Integer = ComboBox1.SelectedIndex
        SetPanel(selNo)
    End Sub
    '数字入力チェック
    Private Sub TextBoxG1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1_1.Leave, TextBox2_7.Leave, TextBox1_2.Leave
        Dim ret As Boolean

        ' Register boxes are limited to REG_MIN through REG_MAX.
        ret = clsInpComm.ChkInputNumber(sender, g_ITbl.REG_MIN, g_ITbl.REG_MAX, False)

    End Sub

    Private Sub TextBoxG2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2_1.Leave, TextBox2_2.Leave, TextBox2_3.Leave
        Dim ret As Boolean
        ret = clsInpComm.ChkInputDbl(sender, DIST_MIN, DIST_MAX)
        Dim tmpBox As TextBox = CType(sender, TextBox)
        If ret = True Then
            ' A valid entry is rewritten with the pattern "0.00", keeping offsets in the same
            ' two-decimal form as the defaults.
            tmpBox.Text = clsCommFunc.TextForm("0.00", tmpBox.Text)
        End If
    End Sub
    Private Sub TextBoxG2Ang_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2_4.Leave, TextBox2_5.Leave, TextBox2_6.Leave
        Dim ret As Boolean
        ret = clsInpComm.ChkInputDbl(sender, ANGL_MIN, ANGL_MAX)
        Dim tmpBox As TextBox = CType(sender, TextBox)
        If ret = True Then
            tmpBox.Text = clsCommFunc.TextForm("0.00", tmpBox.Text)
        End If
    End Sub

    ''' <summary>
    ''' Re-reads the job, step and new-step flag instead of trusting the values captured at load. It
    ''' always returns True.
    ''' </summary>
    Public Function setData() As Boolean

        frmStepInp.Instance.GetInfo(m_jobIndex, m_stepNo, m_newStep)

        If m_newStep = True Then
            '行追加
            g_XmlIO.AddInstNode(m_jobIndex, m_stepNo, m_StepInp.None, g_XmlIO.GetNewInstNode(m_CmdId))

        Else

            ' An existing step is deleted and a fresh node is inserted at the same number, so
            ' attributes from the previous mode do not survive a mode change.
            Dim DeleteStep(0) As Integer
            DeleteStep(0) = m_stepNo
            g_XmlIO.DeleteStep(m_jobIndex, DeleteStep)

            '行追加
            g_XmlIO.AddInstNode(m_jobIndex, m_stepNo, m_StepInp.None, g_XmlIO.GetNewInstNode(m_CmdId))

        End If

        ' Only the selected mode's boxes are saved, and values left in the other panel are
        ' discarded.
        If ComboBox1.SelectedIndex = 0 Then
            g_XmlIO.SetTypeAttribute(m_jobIndex, m_stepNo, "Reg", "Name", "")
            g_XmlIO.SetTypeAttribute(m_jobIndex, m_stepNo, "Reg", "Reg", TextBox1_1.Text)
            g_XmlIO.SetInstAttribute(m_jobIndex, m_stepNo, "AReg", TextBox1_2.Text)
        Else
            g_XmlIO.SetTypeAttribute(m_jobIndex, m_stepNo, "Offset", "X", TextBox2_1.Text)
            g_XmlIO.SetTypeAttribute(m_jobIndex, m_stepNo, "Offset", "Y", TextBox2_2.Text)
            g_XmlIO.SetTypeAttribute(m_jobIndex, m_stepNo, "Offset", "Z", TextBox2_3.Text)
            g_XmlIO.SetTypeAttribute(m_jobIndex, m_stepNo, "Offset", "A", TextBox2_4.Text)
            g_XmlIO.SetTypeAttribute(m_jobIndex, m_stepNo, "Offset", "B", TextBox2_5.Text)
            g_XmlIO.SetTypeAttribute(m_jobIndex, m_stepNo, "Offset", "C", TextBox2_6.Text)

            g_XmlIO.SetTypeAttribute(m_jobIndex, m_stepNo, "Offset", "RegNo", TextBox2_7.Text)

        End If

        Return True

    End Function

    ''' <summary>
    ''' name must have at least three elements. Index 0 gets the step title, and indexes 1 and 2 get
    ''' the display lines.
    ''' </summary>
    Public Shared Sub GetName(ByVal jobIndex As Integer, ByVal stepNo As Integer, ByRef name() As String)

        name(0) = My.Resources.FA_StepInp_27
        Dim instkey As String = g_XmlIO.GetInstTypeName(jobIndex, stepNo)

        If instkey = "Reg" Then
            name(1) = My.Resources.FA_AutoJobWindow_06
            name(1) = name(1) & g_XmlIO.GetTypeAttribute(jobIndex, stepNo, "Reg", "Reg") & " >>>"
            name(2) = My.Resources.FA_AutoJobWindow_06
            name(2) = name(2) & g_XmlIO.GetInstAttribute(jobIndex, stepNo, "AReg")
        Else
            ' Offset steps show the mode caption and then only the register number, not the offset
            ' values.
            name(1) = My.Resources.FAS_InpSetReg_03
            name(2) = My.Resources.FA_AutoJobWindow_06
            name(2) = name(2) & g_XmlIO.GetTypeAttribute(jobIndex, stepNo, "Offset", "RegNo")
        End If

    End Sub

End Class
