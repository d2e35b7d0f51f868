''' <summary>
''' Edits one weld-condition step of a job, stored in g_XmlIO as attributes on a child type node
''' that is either the set type or the slope type. Load fills captions and combo lists from
''' resources and sets defaults. GetXmlData then asks frmStepInp for the job index, step number and
''' new-step flag and, for an existing step, copies the stored attributes into the controls and
''' shows the matching panel. The Leave handlers range-check each box and reformat the decimal ones.
''' setData fetches the same step info again and rewrites the node from the controls, while the
''' shared GetName builds display text for a step without opening the form.
''' </summary>
Public Class frmInpWeld

    Private Const A_MIN As Integer = 0
    Private Const A_MAX As Integer = 999
    Private Const V_MIN As Double = 0.0
    Private Const V_MAX As Double = 99.9
    Private Const SPEED_MIN As Integer = 0
    Private Const SPEED_MAX As Integer = 999

    Private Const T_MIN As Double = 0.0
    Private Const T_MAX As Double = 9.9

    Private Const DIST_MIN As Double = 0.01
    Private Const DIST_MAX As Double = 9999.99

    Private Const APM_MIN As Double = 0.0
    Private Const APM_MAX As Double = 99.9

    ''' <summary>
    ''' m_jobIndex, m_stepNo and m_newStep are filled by frmStepInp.Instance.GetInfo in both
    ''' GetXmlData and setData, and every XML read and write here is keyed by them.
    ''' </summary>
    Private m_jobIndex As Integer
    Private m_stepNo As Integer
    ''' <summary>
    ''' Command id of the weld-condition instruction, used only when setData creates the node for a
    ''' new step.
    ''' </summary>
    Private m_CmdId As Integer
    Private m_newStep As Boolean

    Private Sub frmInpWeld_Load(sender As Object, e As EventArgs) Handles Me.Load

        m_CmdId = g_ITbl.mc_WeldCond

        Label1.Text = My.Resources.FAS_InpWeld_01
        Dim str(1) As String
        str(0) = My.Resources.FAS_InpWeld_02
        str(1) = My.Resources.FAS_InpWeld_03
        ComboBox1.Items.Clear()
        For i As Integer = 0 To str.Length - 1
            ComboBox1.Items.Add(str(i))
        Next

        Label2.Text = My.Resources.FAS_InpWeld_04
        Label3.Text = My.Resources.FAS_InpWeld_05
        Label4.Text = My.Resources.FAS_InpWeld_06

        Label1_1.Text = My.Resources.FAS_InpWeld_07
        Label1_2.Text = My.Resources.FAS_InpWeld_08

        Label2_1.Text = My.Resources.FAS_InpWeld_09
        Label2_2.Text = My.Resources.FAS_InpWeld_12
        Label2_3.Text = My.Resources.FAS_InpWeld_13

        str(0) = My.Resources.FAS_InpWeld_10
        str(1) = My.Resources.FAS_InpWeld_11
        ComboBox2_1.Items.Clear()
        For i As Integer = 0 To str.Length - 1
            ComboBox2_1.Items.Add(str(i))
        Next

        ' Both panels sit at the same top, so switching the type shows one in place of the other.
        Panel2.Top = Panel1.Top
        ' Defaults for a new step are the set type and the first item of each list; an existing
        ' step overwrites these in GetXmlData.
        ComboBox1.SelectedIndex = 0
        ComboBox1_1.SelectedIndex = 0
        ComboBox2_1.SelectedIndex = 0
        GetXmlData()
    End Sub

    Private Sub GetXmlData()

        frmStepInp.Instance.GetInfo(m_jobIndex, m_stepNo, m_newStep)

        ' A new step has no node yet, so the defaults from Load stay and only the set panel is
        ' shown. Setting SelectedIndex in code does not raise SelectionChangeCommitted, hence the
        ' explicit SetPanel calls in this method.
        If m_newStep Then
            SetPanel(0)
            Exit Sub
        End If

        Dim str As String
        ' The stored type name decides which panel applies; A, V and Spd exist under either type,
        ' so they are read with that name.
        str = g_XmlIO.GetInstTypeName(m_jobIndex, m_stepNo)

        TextBox1.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, str, "A")

        TextBox2.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, str, "V")

        TextBox3.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, str, "Spd")

        If str = g_ITbl.m_WELD.mc_TypeSet Then
            TextBox1_1.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, g_ITbl.m_WELD.mc_TypeSet, "T")
            ' WS is assigned as text rather than as an index.
            ComboBox1_1.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, g_ITbl.m_WELD.mc_TypeSet, "WS")
            ComboBox1.SelectedIndex = 0
            SetPanel(0)
        Else
            Dim ss As String = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, g_ITbl.m_WELD.mc_TypeSlop, "From")
            ' From holds the list index that setData wrote, so 0 selects the first start item and
            ' 1 the second.
            ComboBox2_1.SelectedIndex = CInt(ss)
            TextBox2_1.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, g_ITbl.m_WELD.mc_TypeSlop, "D")
            TextBox2_2.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, g_ITbl.m_WELD.mc_TypeSlop, "Amp")
            ComboBox1.SelectedIndex = 1
            SetPanel(1)
        End If


    End Sub

    ''' <summary>
    ''' Index 0 shows the set panel and 1 the slope panel; any other value, such as -1 when nothing
    ''' is selected, leaves visibility as it is.
    ''' </summary>
    Private Sub SetPanel(ByVal selNo As Integer)
        If selNo = 0 Then
            Panel1.Visible = True
            Panel2.Visible = False
        End If

        If selNo = 1 Then
            Panel1.Visible = False
            Panel2.Visible = True
        End If
    End Sub

    Private Sub ComboBox1_SelectChgCommit(sender As Object, e As EventArgs) Handles ComboBox1.SelectionChangeCommitted
        Dim selNo As Integer
        selNo = ComboBox1.SelectedIndex
        SetPanel(selNo)
    End Sub

    Private Sub TextBox1_Leave(sender As Object, e As EventArgs) Handles TextBox1.Leave
        Dim ret As Boolean
        ' Integer range 0 to 999; unlike the decimal boxes, the text is not reformatted afterward.
        ret = clsInpComm.ChkInputNumber(sender, A_MIN, A_MAX, False)
        If Not ret Then
            Exit Sub
        End If
    End Sub

    Private Sub TextBox2_Leave(sender As Object, e As EventArgs) Handles TextBox2.Leave
        Dim ret As Boolean
        ret = clsInpComm.ChkInputDbl(sender, V_MIN, V_MAX)
        ' A failed check leaves the text as typed; only a value that passes is rewritten through
        ' TextForm with the 0.0 pattern.
        If Not ret Then
            Exit Sub
        End If
        CType(sender, TextBox).Text = clsCommFunc.TextForm("0.0", CType(sender, TextBox).Text)
    End Sub

    Private Sub TextBox3_Leave(sender As Object, e As EventArgs) Handles TextBox3.Leave
        Dim ret As Boolean
        ret = clsInpComm.ChkInputNumber(sender, SPEED_MIN, SPEED_MAX, False)
        If Not ret Then
            Exit Sub
        End If

    End Sub

    Private Sub TextBox1_1_Leave(sender As Object, e As EventArgs) Handles TextBox1_1.Leave
        Dim ret As Boolean
        ret = clsInpComm.ChkInputDbl(sender, T_MIN, T_MAX)
        If Not ret Then
            Exit Sub
        End If
        CType(sender, TextBox).Text = clsCommFunc.TextForm("0.0", CType(sender, TextBox).Text)
    End Sub

    Private Sub TextBox2_1_Leave(sender As Object, e As EventArgs) Handles TextBox2_1.Leave
        Dim ret As Boolean
        ' The lower bound passed here is 0.01 rather than 0, and a passing value is rewritten with
        ' two decimals.
        ret = clsInpComm.ChkInputDbl(sender, DIST_MIN, DIST_MAX)
        If Not ret Then
            Exit Sub
        End If
        CType(sender, TextBox).Text = clsCommFunc.TextForm("0.00", CType(sender, TextBox).Text)
    End Sub

    Private Sub TextBox2_2_Leave(sender As Object, e As EventArgs) Handles TextBox2_2.Leave
        Dim ret As Boolean
        ret = clsInpComm.ChkInputDbl(sender, APM_MIN, APM_MAX)
        If Not ret Then
            Exit Sub
        End If
        CType(sender, TextBox).Text = clsCommFunc.TextForm("0.0", CType(sender, TextBox).Text)
    End Sub


    Public Function setData() As Boolean


        ' Step info is fetched again instead of reusing what Load saw, so the write targets the
        ' step frmStepInp reports now.
        frmStepInp.Instance.GetInfo(m_jobIndex, m_stepNo, m_newStep)

        If m_newStep Then
            ' A new step gets a fresh instruction node built from m_CmdId.
            g_XmlIO.AddInstNode(m_jobIndex, m_stepNo, 0, g_XmlIO.GetNewInstNode(m_CmdId))
        Else
            Dim typeName As String
            typeName = g_XmlIO.GetInstTypeName(m_jobIndex, m_stepNo)
            ' For an existing step the old type node is removed first, so switching from set to
            ' slope, or back, does not leave the previous type's attributes behind.
            g_XmlIO.DellNode(m_jobIndex, m_stepNo, typeName)
        End If

        '共通
        Dim str As String
        ' The type chosen in ComboBox1 decides the node name that every following attribute goes
        ' under.
        If ComboBox1.SelectedIndex = 0 Then
            str = g_ITbl.m_WELD.mc_TypeSet
        Else
            str = g_ITbl.m_WELD.mc_TypeSlop
        End If
        g_XmlIO.SetTypeAttribute(m_jobIndex, m_stepNo, str, "A", TextBox1.Text)
        g_XmlIO.SetTypeAttribute(m_jobIndex, m_stepNo, str, "V", TextBox2.Text)
        g_XmlIO.SetTypeAttribute(m_jobIndex, m_stepNo, str, "Spd", TextBox3.Text)

        If ComboBox1.SelectedIndex = 0 Then

            g_XmlIO.SetTypeAttribute(m_jobIndex, m_stepNo, str, "T", TextBox1_1.Text)
            g_XmlIO.SetTypeAttribute(m_jobIndex, m_stepNo, str, "WS", ComboBox1_1.Text)

        Else

            ' From is stored as the index in text form, such as "1", which GetXmlData and GetName
            ' read back with CInt.
            g_XmlIO.SetTypeAttribute(m_jobIndex, m_stepNo, g_ITbl.m_WELD.mc_TypeSlop, "From", ComboBox2_1.SelectedIndex.ToString)
            g_XmlIO.SetTypeAttribute(m_jobIndex, m_stepNo, g_ITbl.m_WELD.mc_TypeSlop, "D", TextBox2_1.Text)
            g_XmlIO.SetTypeAttribute(m_jobIndex, m_stepNo, g_ITbl.m_WELD.mc_TypeSlop, "Amp", TextBox2_2.Text)

        End If

        ' Always returns True.
        Return True

    End Function

    ''' <summary>
    ''' Fills name(0) to name(2) for every step and name(3) only for slope steps, so the caller's
    ''' array needs at least four slots, and a set step leaves name(3) as it was.
    ''' </summary>
    Public Shared Sub GetName(ByVal jobIndex As Integer, ByVal stepNo As Integer, ByRef name() As String)

        name(0) = My.Resources.FA_StepInp_13

        Dim typeName As String
        typeName = g_XmlIO.GetInstTypeName(jobIndex, stepNo)

        If typeName = g_ITbl.m_WELD.mc_TypeSet Then
            name(1) = My.Resources.FAS_InpWeld_02
        Else
            name(1) = My.Resources.FAS_InpWeld_03
        End If

        Dim str As String
        ' name(2) joins the common values with their units; for example A=150, V=20.5 and Spd=60
        ' give "150A 20.5V 60cpm".
        str = g_XmlIO.GetTypeAttribute(jobIndex, stepNo, typeName, "A")
        str += "A "

        str += g_XmlIO.GetTypeAttribute(jobIndex, stepNo, typeName, "V")
        str += "V "

        str += g_XmlIO.GetTypeAttribute(jobIndex, stepNo, typeName, "Spd")
        str += "cpm"
        name(2) = str

        If typeName = g_ITbl.m_WELD.mc_TypeSet Then
            Exit Sub
        End If

        typeName = g_ITbl.m_WELD.mc_TypeSlop
        Dim num As Integer
        ' 0 maps to the first start label and any other number to the second, and name(3) becomes
        ' that label, a comma and D.
        num = CInt(g_XmlIO.GetTypeAttribute(jobIndex, stepNo, typeName, "From"))
        If num = 0 Then
            str = My.Resources.FAS_InpWeld_10
        Else
            str = My.Resources.FAS_InpWeld_11
        End If
        str += ","
        str += g_XmlIO.GetTypeAttribute(jobIndex, stepNo, typeName, "D")


        name(3) = str

    End Sub
End Class
