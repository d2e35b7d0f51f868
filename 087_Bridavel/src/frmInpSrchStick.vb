' A dialog edits one job step of a search instruction that has four search types and two search
' methods. On load it fills both combo boxes and writes default values, then GetXmlData reads the
' stored step and overwrites those defaults unless the step is new. SetPanel shows either the
' seven-value panel (types 0 and 1) or the four-value panel (types 2 and 3), and it moves the
' controls below it up or down. Each text box is range-checked when it loses focus. setData is
' called from outside the form: SetSearch works out the search arrays first, then the step's node
' is rebuilt and written.
Imports Microsoft.DirectX

Public Class frmInpSrchStick

	''' <summary>
	''' Each quantity has a _STD value, which is the default written on load, and a _MIN/_MAX pair,
	''' which is the range passed to ChkInputNumber on Leave. BACK and DTCT may be 0, and CHECK and
	''' DIR may be negative (-99 to 99).
	''' </summary>
	Private Const SPEED_STD As Integer = 20
	Private Const SPEED_MIN As Integer = 1
	Private Const SPEED_MAX As Integer = 999
	Private Const DOWN_STD As Integer = 50
	Private Const DOWN_MIN As Integer = 1
	Private Const DOWN_MAX As Integer = 999
	Private Const BACK_STD As Integer = 5
	Private Const BACK_MIN As Integer = 0
	Private Const BACK_MAX As Integer = 999
	Private Const DTCT_STD As Integer = 1
	Private Const DTCT_MIN As Integer = 0
	Private Const DTCT_MAX As Integer = 999
	Private Const FEED_STD As Integer = 5
	Private Const FEED_MIN As Integer = 1
	Private Const FEED_MAX As Integer = 999
	Private Const CROSS_STD As Integer = 50
	Private Const CROSS_MIN As Integer = 1
	Private Const CROSS_MAX As Integer = 999
	Private Const CHECK_STD As Integer = 0
	Private Const CHECK_MIN As Integer = -99
	Private Const CHECK_MAX As Integer = 99
	Private Const DIR_STD As Integer = 1
	Private Const DIR_MIN As Integer = -99
	Private Const DIR_MAX As Integer = 99

	''' <summary>
	''' The job and step that address the XML node. GetInfo refreshes them in both GetXmlData and
	''' setData, so they are not only the values seen at load time.
	''' </summary>
	Dim m_jobIndex As Integer
	Dim m_stepNo As Integer
	Dim m_CmdId As Integer
	Dim m_newStep As Boolean

	''' <summary>
	''' The layout is recorded once, before any SetPanel call, so these hold the designer positions.
	''' m_DiffTop is how much shorter Panel3 is than Panel1. For example, heights of 200 and 120
	''' give 80, so a Panel2 top of 250 becomes 170 when Panel3 is shown.
	''' </summary>
	Dim m_DirTop As Integer
	Dim m_DiffTop As Integer
	Dim m_ButTop As Integer

	'*********************************************************************************
	'	機能：フォームロード
	'	戻値：なし
	'*********************************************************************************
	Private Sub frmInpSrchStick_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim str As String

		' This command id is used only by setData, to create a fresh instruction node for a new
		' step.
		m_CmdId = g_ITbl.mc_InstSrchSft

		' The item order 0 to 3 is the type index that GetXmlData, SetPanel, setData and SetSearch
		' all use, so reordering the items breaks each of those mappings.
		ComboBox1.Items.Add(g_ITbl.m_SrchSft.mc_TypeUIStick1)
		ComboBox1.Items.Add(g_ITbl.m_SrchSft.mc_TypeUIStick2)
		ComboBox1.Items.Add(g_ITbl.m_SrchSft.mc_TypeUIStick3)
		ComboBox1.Items.Add(g_ITbl.m_SrchSft.mc_TypeUIStick4)
		ComboBox1.SelectedIndex = 0

		' Item 0 maps to the stored method "Para" and item 1 maps to "Rot", both when reading and
		' when writing.
		str = My.Resources.ResourceManager.GetString("FA_AutoJobWindow_12")
		ComboBox2.Items.Add(str)

		str = My.Resources.ResourceManager.GetString("FA_AutoJobWindow_13")
		ComboBox2.Items.Add(str)

		ComboBox2.SelectedIndex = 0

		' Defaults are filled for both panels, so a new step, or the panel that is hidden for an
		' existing step, still holds usable numbers.
		TextBox1_1.Text = SPEED_STD
		TextBox1_2.Text = DOWN_STD
		TextBox1_3.Text = BACK_STD
		TextBox1_4.Text = DTCT_STD
		TextBox1_5.Text = FEED_STD
		TextBox1_6.Text = CROSS_STD
		TextBox1_7.Text = CHECK_STD

		TextBox2_4.Text = DIR_STD
		TextBox2_5.Text = DIR_STD
		TextBox2_6.Text = DIR_STD

		TextBox3_1.Text = SPEED_STD
		TextBox3_2.Text = DOWN_STD
		TextBox3_3.Text = CROSS_STD
		TextBox3_4.Text = DIR_STD

		SetLabel()
		Button1.Text = My.Resources.ResourceManager.GetString("FAS_InpSrchStick_10")

		m_DirTop = Panel2.Top
		m_ButTop = Button1.Top
		m_DiffTop = Panel1.Height - Panel3.Height

		GetXmlData()
	End Sub

	Private Sub SetLabel()
		Label1.Text = My.Resources.ResourceManager.GetString("FAS_InpSrchStick_01")
		Label2.Text = My.Resources.ResourceManager.GetString("FAS_InpSrchStick_02")
		Label1_1.Text = My.Resources.ResourceManager.GetString("FAS_InpSrchStick_03")
		Label1_2.Text = My.Resources.ResourceManager.GetString("FAS_InpSrchStick_04")
		Label1_3.Text = My.Resources.ResourceManager.GetString("FAS_InpSrchStick_05")
		Label1_4.Text = My.Resources.ResourceManager.GetString("FAS_InpSrchStick_06")
		Label1_5.Text = My.Resources.ResourceManager.GetString("FAS_InpSrchStick_07")
		Label1_6.Text = My.Resources.ResourceManager.GetString("FAS_InpSrchStick_08")
		Label1_7.Text = My.Resources.ResourceManager.GetString("FAS_InpSrchStick_09")

		Label3_1.Text = My.Resources.ResourceManager.GetString("FAS_InpSrchStick_03")
		Label3_2.Text = My.Resources.ResourceManager.GetString("FAS_InpSrchStick_04")
		Label3_3.Text = My.Resources.ResourceManager.GetString("FAS_InpSrchStick_08")
		Label3_4.Text = My.Resources.ResourceManager.GetString("FAS_InpSrchStick_06")
	End Sub

	Private Sub GetXmlData()
		Dim typeName As String
		Dim methodType As String
		Dim selNo As Integer
		Dim instTypeName As String
		Dim wrStr As String = ""

		'単一ステップの情報の取得
		frmStepInp.Instance.GetInfo(m_jobIndex, m_stepNo, m_newStep)
		' For a new step only the panel layout is set, and the defaults from Load remain.
		If m_newStep = True Then
			'新規の場合は、標準のXmlデータの設定をする
			SetPanel(0)
		Else
			'ファンクション名の取得
			wrStr = g_XmlIO.GetInstTypeName(m_jobIndex, m_stepNo)
			'フォームに設定するコンボボックスの選択番号を得る
			selNo = g_ITbl.m_SrchSft.getIndx(wrStr)
			instTypeName = wrStr

			' A type index that matches none of the four cases leaves ComboBox1 at index 0 from
			' Load.
			Select Case selNo
				Case g_ITbl.m_SrchSft.mc_TypeIndexStick1
					ComboBox1.SelectedIndex = 0
				Case g_ITbl.m_SrchSft.mc_TypeIndexStick2
					ComboBox1.SelectedIndex = 1
				Case g_ITbl.m_SrchSft.mc_TypeIndexStick3
					ComboBox1.SelectedIndex = 2
				Case g_ITbl.m_SrchSft.mc_TypeIndexStick4
					ComboBox1.SelectedIndex = 3
			End Select

			'サーチ方法のｺﾝﾎﾞの選択番号取得
			wrStr = g_XmlIO.GetInstAttribute(m_jobIndex, m_stepNo, g_ITbl.mc_NameSrchSftMethod)
			' A method value other than "Para" or "Rot" leaves ComboBox2 at its loaded index 0.
			Select Case wrStr
				Case "Para"
					wrStr = My.Resources.ResourceManager.GetString("FA_AutoJobWindow_12")
					ComboBox2.SelectedIndex = 0
				Case "Rot"
					wrStr = My.Resources.ResourceManager.GetString("FA_AutoJobWindow_13")
					ComboBox2.SelectedIndex = 1
			End Select

			' Types 0 and 1 load seven type attributes into Panel1. Other types load four into
			' Panel3, where "Dtct" goes to the fourth box. The boxes of the hidden panel keep
			' their defaults.
			If ComboBox1.SelectedIndex = 0 Or ComboBox1.SelectedIndex = 1 Then
				TextBox1_1.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, instTypeName, "Speed") 'レコード内容の情報
				TextBox1_2.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, instTypeName, "MaxDownDir")   'レコード内容の情報
				TextBox1_3.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, instTypeName, "Back")    'レコード内容の情報
				TextBox1_4.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, instTypeName, "Dtct")   'レコード内容の情報
				TextBox1_5.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, instTypeName, "Feed")   'レコード内容の情報
				TextBox1_6.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, instTypeName, "MaxCrossDir")   'レコード内容の情報
				TextBox1_7.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, instTypeName, "Check")   'レコード内容の情報
			Else
				TextBox3_1.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, instTypeName, "Speed") 'レコード内容の情報
				TextBox3_2.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, instTypeName, "MaxDownDir")   'レコード内容の情報
				TextBox3_3.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, instTypeName, "MaxCrossDir")   'レコード内容の情報
				TextBox3_4.Text = g_XmlIO.GetTypeAttribute(m_jobIndex, m_stepNo, instTypeName, "Dtct")   'レコード内容の情報

			End If

			' The direction components are attributes of the instruction itself, not of the type
			' node, so they are read whichever type is selected.
			TextBox2_4.Text = g_XmlIO.GetInstAttribute(m_jobIndex, m_stepNo, "DirBaseX") 'レコード内容の情報
			TextBox2_5.Text = g_XmlIO.GetInstAttribute(m_jobIndex, m_stepNo, "DirBaseY")  'レコード内容の情報
			TextBox2_6.Text = g_XmlIO.GetInstAttribute(m_jobIndex, m_stepNo, "DirBaseZ")   'レコード内容の情報

			SetPanel(ComboBox1.SelectedIndex)

		End If

	End Sub

	Private Sub ComboBox1_SelectChgCommit(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectionChangeCommitted
		Dim selNo As Integer
		selNo = ComboBox1.SelectedIndex
		SetPanel(selNo)
	End Sub

	Private Sub SetPanel(ByVal selNo As Integer)
		' For index 2 or 3, Panel3 takes Panel1's slot and Panel2 and Button1 move up by
		' m_DiffTop. For index 0 or 1 they go back to the recorded positions. Any other value
		' changes nothing.
		If selNo = 0 Or selNo = 1 Then
			Panel1.Visible = True
			Panel3.Visible = False
			Panel2.Top = m_DirTop
			Button1.Top = m_ButTop
		End If
		If selNo = 2 Or selNo = 3 Then
			Panel1.Visible = False
			Panel3.Visible = True

			Panel3.Top = Panel1.Top
			Panel2.Top = m_DirTop - m_DiffTop
			Button1.Top = m_ButTop - m_DiffTop
		End If
	End Sub

	''' <summary>
	''' Each Leave handler checks its box against the range in the constants. Where a handler is
	''' shared, the same range applies to the matching box on both panels.
	''' </summary>
	Private Sub TextBoxSpeed_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1_1.Leave, TextBox3_1.Leave
		'スティック速度チェック
		Dim ret As Boolean
		ret = clsInpComm.ChkInputNumber(sender, SPEED_MIN, SPEED_MAX, False)
	End Sub

	Private Sub TextBoxDown_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1_2.Leave, TextBox3_2.Leave
		'サーチ下降速度チェック
		Dim ret As Boolean
		ret = clsInpComm.ChkInputNumber(sender, DOWN_MIN, DOWN_MAX, False)
	End Sub

	Private Sub TextBoxBack_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1_3.Leave
		'接触戻速度チェック
		Dim ret As Boolean
		ret = clsInpComm.ChkInputNumber(sender, BACK_MIN, BACK_MAX, False)
	End Sub

	Private Sub TextBoxDtct_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1_4.Leave, TextBox3_4.Leave
		'接触検出幅チェック
		Dim ret As Boolean
		ret = clsInpComm.ChkInputNumber(sender, DTCT_MIN, DTCT_MAX, False)
	End Sub

	Private Sub TextBoxFeed_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1_5.Leave
		'接触毎送りチェック
		Dim ret As Boolean
		ret = clsInpComm.ChkInputNumber(sender, FEED_MIN, FEED_MAX, False)
	End Sub

	Private Sub TextBoxCross_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1_6.Leave, TextBox3_3.Leave
		'サーチ移動速度チェック
		Dim ret As Boolean
		ret = clsInpComm.ChkInputNumber(sender, CROSS_MIN, CROSS_MAX, False)
	End Sub

	''' <summary>
	''' The check value is allowed to be negative, from -99 to 99.
	''' </summary>
	Private Sub TextBoxCheck_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1_7.Leave
		'戻り前チェック重送距離
		Dim ret As Boolean
		ret = clsInpComm.ChkInputNumber(sender, CHECK_MIN, CHECK_MAX, False)
	End Sub

	Private Sub TextBoxDir_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2_4.Leave, TextBox2_5.Leave, TextBox2_6.Leave
		'方向成分チェック
		Dim ret As Boolean
		ret = clsInpComm.ChkInputNumber(sender, DIR_MIN, DIR_MAX, False)
	End Sub

	'coment	:データをXmlに渡す
	'param	:none
	'return	:none
	Public Function setData() As Boolean
		' pos has 13 elements and para has 7. SetSearch fills them through the actMoveSearchStick
		' routines, and they are then handed to setSearchParam.
		Dim pos(12) As Single
		Dim para(6) As Single
		Dim ret As Boolean
		Dim typeName As String
		Dim methodType As String

		ret = SetSearch(pos, para)
		If ret = False Then Return ret

		frmStepInp.Instance.GetInfo(m_jobIndex, m_stepNo, m_newStep)
		If m_newStep = True Then
			'新規の場合は、基本データを設定する
			g_XmlIO.AddInstNode(m_jobIndex, m_stepNo, 0, g_XmlIO.GetNewInstNode(m_CmdId))
		Else
			'一旦、ノードの情報をすべて消去する
			Dim wTypeName As String = g_XmlIO.GetInstTypeName(m_jobIndex, m_stepNo)
			g_XmlIO.DellNode(m_jobIndex, m_stepNo, wTypeName)
		End If

		typeName = ""
		' The combo index selects the type name to write. With no selection, typeName stays as an
		' empty string.
		Select Case ComboBox1.SelectedIndex
			Case 0
				typeName = g_ITbl.m_SrchSft.mc_TypeNameStick1
			Case 1
				typeName = g_ITbl.m_SrchSft.mc_TypeNameStick2
			Case 2
				typeName = g_ITbl.m_SrchSft.mc_TypeNameStick3
			Case 3
				typeName = g_ITbl.m_SrchSft.mc_TypeNameStick4
		End Select

		methodType = ""
		' Any index other than 0 is written as "Rot".
		If ComboBox2.SelectedIndex = 0 Then
			methodType = "Para"
		Else
			methodType = "Rot"
		End If
		g_XmlIO.SetInstAttribute(m_jobIndex, m_stepNo, "Method", methodType)

		'サーチ動作の設定
		g_XmlIO.setSearchParam(m_jobIndex, m_stepNo, typeName, pos, para)

		Return True
	End Function

	'*********************************************************************************
	'	機能：サーチ情報の設定を行う
	'	引数：pos() As Single			: I   座標、方向成分
	'	戻値：para() As Single		: O   サーチパラメータ
	'*********************************************************************************
	Private Function SetSearch(ByRef pos() As Single, ByRef para() As Single) As Boolean
		Dim i As Integer
		Dim ax() As String
		Dim maxLine As Integer
		Dim dir As Vector3
		Dim typeNo As Integer
		Dim ret As Boolean
		Dim paraStr() As String

		'サーチ方向軸の取得
		ReDim ax(2)
		ax(0) = TextBox2_4.Text
		ax(1) = TextBox2_5.Text
		ax(2) = TextBox2_6.Text
		dir = New Vector3(ax(0), ax(1), ax(2))

		maxLine = 0

		'サーチパラメータの取得
		ReDim paraStr(6)
		Select Case ComboBox1.SelectedIndex
			Case 0 'Ｚサーチ
				typeNo = g_ITbl.m_SrchSft.mc_TypeIndexStick1
				For i = 1 To 7
					' The lookup is by control Name, so for example i = 3 finds "TextBox1_3". The
					' boxes must be direct children of Panel1, because a missing name yields
					' Nothing and the cast then fails.
					paraStr(i - 1) = CType(Panel1.Controls("TextBox1_" + i.ToString), TextBox).Text
				Next
			Case 1 'Ｒサーチ
				typeNo = g_ITbl.m_SrchSft.mc_TypeIndexStick2
				For i = 1 To 7
					paraStr(i - 1) = CType(Panel1.Controls("TextBox1_" + i.ToString), TextBox).Text
				Next
			Case 2 'スティック１
				typeNo = g_ITbl.m_SrchSft.mc_TypeIndexStick3
				paraStr(0) = TextBox3_1.Text
				paraStr(1) = TextBox3_2.Text
				paraStr(5) = TextBox3_3.Text
				paraStr(3) = TextBox3_4.Text
				maxLine = 1
			Case 3 'スティック2
				typeNo = g_ITbl.m_SrchSft.mc_TypeIndexStick4
				paraStr(0) = TextBox3_1.Text
				paraStr(1) = TextBox3_2.Text
				paraStr(5) = TextBox3_3.Text
				paraStr(3) = TextBox3_4.Text
				maxLine = 1
		End Select

		' maxLine picks the routine: 0 means the seven-parameter search and 1 means the
		' four-parameter stick search.
		If maxLine = 0 Then
			ret = clsInpComm.actMoveSearchStick(True, typeNo, dir, _
				CType(paraStr(0), Single), CType(paraStr(1), Single), CType(paraStr(2), Single), CType(paraStr(3), Single), _
				CType(paraStr(4), Single), CType(paraStr(5), Single), CType(paraStr(6), Single), _
				pos, para)
		Else
			ret = clsInpComm.actMoveSearchStick2(True, typeNo, dir, _
				CType(paraStr(0), Single), CType(paraStr(1), Single), _
				CType(paraStr(3), Single), CType(paraStr(5), Single), _
				pos, para)
		End If
		SetSearch = ret
		Exit Function

	End Function

	''' <summary>
	''' Copies TextBox2_1 to 2_3 into the direction boxes. The assignment does not fire their Leave
	''' events, so the copied values are not range-checked here.
	''' </summary>
	Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
		TextBox2_4.Text = TextBox2_1.Text
		TextBox2_5.Text = TextBox2_2.Text
		TextBox2_6.Text = TextBox2_3.Text
	End Sub

	''' <summary>
	''' Fills a caller-supplied array, which needs at least three elements, with a step summary.
	''' name(0) is a resource caption, name(1) is the type's UI label found through its index, and
	''' name(2) is the stored "Speed" with " mm/s" appended.
	''' </summary>
	Public Shared Sub GetName(ByVal jobIndex As Integer, ByVal stepNo As Integer, ByRef name() As String)
		Dim selIndex As Integer
		Dim wrStr As String

		name(0) = My.Resources.ResourceManager.GetString("FA_StepInp_09")

		wrStr = g_XmlIO.GetInstTypeName(jobIndex, stepNo)
		selIndex = g_ITbl.m_SrchSft.getIndx(wrStr)
		name(1) = g_ITbl.m_SrchSft.getUI(CStr(selIndex))

		name(2) = g_XmlIO.GetTypeAttribute(jobIndex, stepNo, g_XmlIO.GetInstTypeName(jobIndex, stepNo), "Speed") + " mm/s"
	End Sub

	Private Sub Panel2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint

	End Sub

End Class
