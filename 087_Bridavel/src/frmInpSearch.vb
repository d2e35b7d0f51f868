' Implements a settings form for a search-shift step: it picks a search type and method, speed,
' return, max distance, direction and, for the width type, two gap values. On load it fills
' defaults and then, for an existing step, reads the step's XML through g_XmlIO. It shows one of
' two overlapping panels depending on the type. setData validates the inputs through
' clsInpComm.actMoveSearch and, only if that succeeds, replaces the step's type node and writes
' the computed parameters back. GetName is a shared helper that builds summary strings for a
' stored step without opening the form.
Imports Microsoft.DirectX

Public Class frmInpSearch

#Region "定数"
    '------------------------------------------------------------------------
    '   値範囲関連定数
    '------------------------------------------------------------------------
    Private Const BACK_STD As Integer = 5                             'デフォルト値 → config
    ''' <summary>
    ''' Together with BACK_STD, these bound the return boxes TextBox1_2 and TextBox2_2 when they
    ''' lose focus; 0 is allowed here, while speed and max start at 1.
    ''' </summary>
    Private Const BACK_MIN As Integer = 0                             'デフォルト値 → config
    Private Const BACK_MAX As Integer = 999                           'デフォルト値 → config

    ''' <summary>
    ''' SPEED_MIN and SPEED_MAX bound TextBox1_1 and TextBox2_1; SPEED_STD is also the value those
    ''' boxes get on load.
    ''' </summary>
    Private Const SPEED_STD As Integer = 20                           'デフォルト値 → config
    Private Const SPEED_MIN As Integer = 1                            'デフォルト値 → config
    Private Const SPEED_MAX As Integer = 999                          'デフォルト値 → config

    ''' <summary>
    ''' Bounds for the max-distance boxes TextBox1_3 and TextBox2_3; DIST_STD is their starting
    ''' value.
    ''' </summary>
    Private Const DIST_STD As Integer = 50                            'デフォルト値 → config
    Private Const DIST_MIN As Integer = 1                             'デフォルト値 → config
    Private Const DIST_MAX As Integer = 999                           'デフォルト値 → config

    ''' <summary>
    ''' DIR_MIN and DIR_MAX bound all six direction component boxes, so each component lies in -99
    ''' to 99.
    ''' </summary>
    Private Const DIR_STD As Integer = 1                              'デフォルト値 → config
    Private Const DIR_MIN As Integer = -99                            'デフォルト値 → config
    Private Const DIR_MAX As Integer = 99                             'デフォルト値 → config

#End Region

    ''' <summary>
    ''' Job index, step number and new-step flag are refilled by frmStepInp.Instance.GetInfo both in
    ''' GetXmlData and again in setData, so setData always writes to the step current at save time.
    ''' </summary>
    Dim m_jobIndex As Integer
    Dim m_stepNo As Integer
    Dim m_CmdId As Integer
    Dim m_newStep As Boolean


    Private Sub frmInpSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Msg As String

        ' The search-shift command id; setData uses it to build the instruction node when the step
        ' is new.
        m_CmdId = g_ITbl.mc_InstSrchSft

        'コンボボックスタイプリスト設定
        ComboBox1.Items.Add(g_ITbl.m_SrchSft.mc_TypeUIOneDir)
        ComboBox1.Items.Add(g_ITbl.m_SrchSft.mc_TypeUIDown1)
        ComboBox1.Items.Add(g_ITbl.m_SrchSft.mc_TypeUIDown2)
        ComboBox1.Items.Add(g_ITbl.m_SrchSft.mc_TypeUIHorizontal1)
        ComboBox1.Items.Add(g_ITbl.m_SrchSft.mc_TypeUIHorizontal2)
        ComboBox1.Items.Add(g_ITbl.m_SrchSft.mc_TypeUIWidth)

        ' Item order matters: positions 0 to 4 map to search type indices 1 to 5 and position 5 to
        ' the width type, an order that GetXmlData, SetPanel, SetSearch and setData all rely on.
        ComboBox1.SelectedIndex = 0


        Msg = My.Resources.Resources.FA_AutoJobWindow_12
        ComboBox2.Items.Add(Msg)

        Msg = My.Resources.Resources.FA_AutoJobWindow_13
        ComboBox2.Items.Add(Msg)


        ' In setData, position 0 is written as Method "Para" and any other position as "Rot".
        ComboBox2.SelectedIndex = 0

        '値入力範囲設定　未実装
        TextBox1_1.Text = SPEED_STD
        ' Both panels get the same defaults; for an existing step GetXmlData overwrites them
        ' afterwards.
        TextBox1_2.Text = BACK_STD
        TextBox1_3.Text = DIST_STD

        TextBox2_1.Text = SPEED_STD
        TextBox2_2.Text = BACK_STD
        TextBox2_3.Text = DIST_STD

        TextBox2_4.Text = "1" 'COUNTER_STD
        TextBox2_5.Text = "1" 'COUNTER_STD

        TextBox1_7.Text = 1 'COUNTER_STD
        TextBox1_8.Text = 1 'COUNTER_STD
        TextBox1_9.Text = 1 'COUNTER_STD

        TextBox2_9.Text = 1 'COUNTER_STD
        TextBox2_10.Text = 1 'COUNTER_STD
        TextBox2_11.Text = 1 'COUNTER_STD


        Label1.Text = My.Resources.Resources.FAS_InpSearch_01   'sftType
        Label1_1.Text = My.Resources.Resources.FAS_InpSearch_02 'Para/Rot
        Label1_2.Text = My.Resources.Resources.FAS_InpSearch_03 'Speed
        Label1_3.Text = My.Resources.Resources.FAS_InpSearch_04 'back
        Label1_4.Text = My.Resources.Resources.FAS_InpSearch_05 'max

        Label2_1.Text = My.Resources.Resources.FAS_InpSearch_03  'Speed
        Label2_2.Text = My.Resources.Resources.FAS_InpSearch_04  'back
        Label2_3.Text = My.Resources.Resources.FAS_InpSearch_05  'max
        Label2_4.Text = My.Resources.Resources.FAS_InpSearch_06  'base width
        Label2_5.Text = My.Resources.Resources.FAS_InpSearch_07  'width

        Button1.Text = My.Resources.Resources.FAS_InpSearch_08  'サーチ方向取得

        ' Panel2 is placed over Panel1 so SetPanel can swap them in the same spot.
        Panel2.Left = Panel1.Left

        ' These boxes are only a source for Button1_Click, which copies their values into the
        ' editable direction boxes.
        TextBox1_4.Enabled = False
        TextBox1_5.Enabled = False
        TextBox1_6.Enabled = False

        TextBox2_6.Enabled = False
        TextBox2_7.Enabled = False
        TextBox2_8.Enabled = False

        ' Called last so stored values replace the defaults set above.
        GetXmlData()

    End Sub


    Private Sub GetXmlData()
        frmStepInp.Instance.GetInfo(m_jobIndex, m_stepNo, m_newStep)

        'node / 新規のばあい
        If m_newStep Then
            ' A new step keeps the defaults and the first search type, so Panel1 is shown.
            SetPanel(0)
            Exit Sub
        End If

        '既存データ
        Dim SftName As String
        Dim sInd As Integer
        Dim attributeName As String

        SftName = g_XmlIO.GetInstTypeName(m_jobIndex, m_stepNo)
        ' getIndx turns the stored type name into a type index; for example index 3 selects combo
        ' position 2 below.
        sInd = g_ITbl.m_SrchSft.getIndx(SftName)
        If sInd <= 5 Then
            ComboBox1.SelectedIndex = sInd - 1
            attributeName = g_XmlIO.GetInstAttribute(m_jobIndex, m_stepNo, g_ITbl.mc_NameSrchSftMethod)
            ' A Method value other than "Para" or "Rot" leaves ComboBox2 at its default position
            ' 0.
            Select Case attributeName
                Case "Para"
                    SftName = My.Resources.Resources.FA_AutoJobWindow_12
                    ComboBox2.SelectedIndex = 0
                Case "Rot"
                    SftName = My.Resources.Resources.FA_AutoJobWindow_13
                    ComboBox2.SelectedIndex = 1
            End Select

        End If

        ' Index 8 is the width type, shown at combo position 5; other indices above 5 leave the
        ' selection at position 0.
        If sInd = 8 Then
            ComboBox1.SelectedIndex = 5
        End If

        ' Called directly because setting SelectedIndex in code does not raise
        ' SelectionChangeCommitted.
        SetPanel(ComboBox1.SelectedIndex)

        ' Speed, Back and Max live on the type node, while the direction components below are
        ' attributes of the instruction node.
        TextBox1_1.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, g_XmlIO.GetInstTypeName(m_jobIndex, m_stepNo), "Speed")
        TextBox1_2.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, g_XmlIO.GetInstTypeName(m_jobIndex, m_stepNo), "Back")
        TextBox1_3.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, g_XmlIO.GetInstTypeName(m_jobIndex, m_stepNo), "Max")

        TextBox1_7.Text = g_XmlIO.GetInstAttribute(m_jobIndex, m_stepNo, "DirBaseX")
        TextBox1_8.Text = g_XmlIO.GetInstAttribute(m_jobIndex, m_stepNo, "DirBaseY")
        TextBox1_9.Text = g_XmlIO.GetInstAttribute(m_jobIndex, m_stepNo, "DirBaseZ")


        ' Both panels hold the same values, so the user can switch type without losing them.
        TextBox2_1.Text = TextBox1_1.Text
        TextBox2_2.Text = TextBox1_2.Text
        TextBox2_3.Text = TextBox1_3.Text

        ' The gaps are read for any type, but only the width panel shows them.
        TextBox2_4.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, g_XmlIO.GetInstTypeName(m_jobIndex, m_stepNo), "BaseGap")
        TextBox2_5.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, g_XmlIO.GetInstTypeName(m_jobIndex, m_stepNo), "Gap")

        TextBox2_9.Text = TextBox1_7.Text
        TextBox2_10.Text = TextBox1_8.Text
        TextBox2_11.Text = TextBox1_9.Text

    End Sub

    ''' <summary>
    ''' Index 5 (width) shows Panel2 with the gap fields; every other index shows Panel1.
    ''' </summary>
    Private Sub SetPanel(ByVal selNo As Integer)
        '選択サーチタイプにより制御パネル表示
        If selNo <> 5 Then
            Panel1.Visible = True
            Panel2.Visible = False
        End If

        If selNo = 5 Then
            Panel1.Visible = False
            Panel2.Visible = True
        End If

    End Sub


    ''' <summary>
    ''' Raised only for user changes, so loading the form does not pass through here.
    ''' </summary>
    Private Sub ComboBox1_SelectChgCommit(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectionChangeCommitted
        Dim selNo As Integer
        selNo = ComboBox1.SelectedIndex
        SetPanel(selNo)
    End Sub

    '速度入力チェック
    Private Sub TextBoxSpeed_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1_1.Leave, TextBox2_1.Leave
        Dim ret As Boolean

        ' The result is not checked, so leaving a box does not block focus or saving.
        ret = clsInpComm.ChkInputNumber(sender, SPEED_MIN, SPEED_MAX, False)


    End Sub

    '戻り入力チェック
    Private Sub TextBoxBack_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1_2.Leave, TextBox2_2.Leave
        Dim ret As Boolean

        ret = clsInpComm.ChkInputNumber(sender, BACK_MIN, BACK_MAX, False)

    End Sub


    '幅入力チェック
    Private Sub TextBoxMax_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1_3.Leave, TextBox2_3.Leave
        Dim ret As Boolean

        ret = clsInpComm.ChkInputNumber(sender, DIST_MIN, DIST_MAX, False)

    End Sub

    '繰り返し回数入力チェック
    Private Sub TextBoxCnt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2_4.Leave, TextBox2_5.Leave
        Dim ret As Boolean


        ' Counter limits come from g_ITbl rather than this form's constants.
        ret = clsInpComm.ChkInputNumber(sender, g_ITbl.COUNTER_MIN, g_ITbl.COUNTER_MAX, False)


    End Sub

    '方向入力チェック
    Private Sub TextBoxDir_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2_9.Leave, TextBox2_10.Leave, TextBox2_11.Leave, TextBox1_7.Leave, TextBox1_8.Leave, TextBox1_9.Leave
        Dim ret As Boolean

        ret = clsInpComm.ChkInputNumber(sender, DIR_MIN, DIR_MAX, False)


    End Sub

    ''' <summary>
    ''' Returns False and leaves the XML untouched when SetSearch fails; otherwise it replaces the
    ''' step's search type node and returns True.
    ''' </summary>
    Public Function setData() As Boolean
        Dim pos(12) As Single
        Dim para(6) As Single
        Dim ret As Boolean
        Dim attributeName As String


        ret = SetSearch(pos, para)
        If ret = False Then
            setData = ret
            Exit Function
        End If

        ' The width gaps are read before the existing type node is removed.
        Dim gap(1) As Single
        If ComboBox1.SelectedIndex >= 5 Then
            gap(0) = CSng(TextBox2_4.Text)
            gap(1) = CSng(TextBox2_5.Text)
        End If

        ' Refreshes the step identity before any XML change.
        frmStepInp.Instance.GetInfo(m_jobIndex, m_stepNo, m_newStep)


        '新規ステップの場合
        If m_newStep Then
            ' A new step first gets a fresh instruction node for m_CmdId; an existing one loses
            ' its current type node, so changing the type replaces the node instead of adding a
            ' second.
            g_XmlIO.AddInstNode(m_jobIndex, m_stepNo, 0, g_XmlIO.GetNewInstNode(m_CmdId))

        Else
            attributeName = g_XmlIO.GetInstTypeName(m_jobIndex, m_stepNo)
            g_XmlIO.DellNode(m_jobIndex, m_stepNo, attributeName)
        End If

        Dim method As String

        If ComboBox1.SelectedIndex < 5 Then

            ' getname uses the same 1-based index as SetSearch, for example combo position 2 is
            ' written as type 3.
            attributeName = g_ITbl.m_SrchSft.getname(ComboBox1.SelectedIndex + 1)
            method = ""
            If ComboBox2.SelectedIndex = 0 Then
                method = "Para"
            Else
                method = "Rot"
            End If
            g_XmlIO.SetInstAttribute(m_jobIndex, m_stepNo, "Method", method)


            g_XmlIO.setSearchParam(m_jobIndex, m_stepNo, attributeName, pos, para)
        Else

            attributeName = g_ITbl.m_SrchSft.getname(g_ITbl.m_SrchSft.mc_TypeIndexWidth)

            ' For the width type, para slots 3 and 4 are overwritten with BaseGap and Gap after
            ' actMoveSearch filled the array.
            para(3) = gap(0)
            para(4) = gap(1)

            g_XmlIO.setSearchParam(m_jobIndex, m_stepNo, attributeName, pos, para)

        End If

        setData = True
    End Function

    ''' <summary>
    ''' Fills pos and para through clsInpComm.actMoveSearch from the visible panel's boxes and
    ''' returns its success flag.
    ''' </summary>
    Private Function SetSearch(ByRef pos() As Single, ByRef para() As Single) As Boolean
        Dim vec As Vector3
        Dim dType As Integer
        Dim str(2) As String
        Dim dir(2) As String
        Dim ret As Boolean

        If ComboBox1.SelectedIndex < 5 Then
            ' Positions 0 to 4 become type indices 1 to 5; the width type uses mc_TypeIndexWidth.
            dType = ComboBox1.SelectedIndex + 1
            str(0) = TextBox1_1.Text
            str(1) = TextBox1_2.Text
            str(2) = TextBox1_3.Text
            dir(0) = TextBox1_7.Text
            dir(1) = TextBox1_8.Text
            dir(2) = TextBox1_9.Text
        Else
            dType = g_ITbl.m_SrchSft.mc_TypeIndexWidth
            str(0) = TextBox2_1.Text
            str(1) = TextBox2_2.Text
            str(2) = TextBox2_3.Text
            dir(0) = TextBox2_9.Text
            dir(1) = TextBox2_10.Text
            dir(2) = TextBox2_11.Text
        End If


        ' CSng raises an InvalidCastException if a box holds text that is not a number, since the
        ' Leave checks do not stop saving.
        vec = New Vector3(CSng(dir(0)), CSng(dir(1)), CSng(dir(2)))

        ret = clsInpComm.actMoveSearch(True, dType, vec, CSng(str(0)), CSng(str(1)), CSng(str(2)), pos, para)
        SetSearch = ret

    End Function

    ''' <summary>
    ''' Copies the values in the disabled boxes into the editable direction boxes of the active
    ''' panel.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        If ComboBox1.SelectedIndex < 5 Then
            TextBox1_7.Text = TextBox1_4.Text
            TextBox1_8.Text = TextBox1_5.Text
            TextBox1_9.Text = TextBox1_6.Text
        Else
            TextBox2_9.Text = TextBox2_6.Text
            TextBox2_10.Text = TextBox2_7.Text
            TextBox2_11.Text = TextBox2_8.Text
        End If

    End Sub


    ''' <summary>
    ''' name must have at least three elements, and four when the step is the width type (index 8),
    ''' since name(3) is written only then.
    ''' </summary>
    Public Shared Sub GetName(ByVal jobIndex As Integer, ByVal stepNo As Integer, ByRef name() As String)
        'ｻｰﾁ　UI
        'ｻｰﾁ方向　UI
        '移動量
        Dim searchType As String
        Dim sInd As Integer

        name(0) = My.Resources.Resources.FA_StepInp_08 'サーチ設定

        searchType = g_XmlIO.GetInstTypeName(jobIndex, stepNo)
        sInd = g_ITbl.m_SrchSft.getIndx(searchType)
        ' getUI takes the type index as a string, for example "8" for the width type.
        name(1) = g_ITbl.m_SrchSft.getUI(CStr(sInd))
        name(2) = g_XmlIO.GetTypeAttribute(jobIndex, stepNo, g_XmlIO.GetInstTypeName(jobIndex, stepNo), "Speed") & " mm/s"

        If sInd = 8 Then
            ' Gives a string such as "2,3" from BaseGap 2 and Gap 3.
            name(3) = g_XmlIO.GetTypeAttribute(jobIndex, stepNo, searchType, "BaseGap")
            name(3) = name(3) & "," & g_XmlIO.GetTypeAttribute(jobIndex, stepNo, searchType, "Gap")
        End If


    End Sub

End Class
