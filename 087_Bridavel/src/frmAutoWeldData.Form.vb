' Shows and edits the weld data of one job step in a grid, through a single shared form instance.
' Load reads the step's motion type, sizes the copy buffer to that type's table, builds the grid
' and group boxes, and turns off input on the step-input form or the job window. Activated reads
' the type again and moves the form to its stored position. Deactivate and FormClosed save the
' position and size. FormClosed also turns the other forms back on and, unless ReplayEnd is set,
' tells the job window to run its next action.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmAutoWeldData
    Inherits System.Windows.Forms.Form

#Region "コントロール"
#End Region

#Region "プロパティ"
    ''' <summary>
    ''' A new form is created when none exists or the previous one was disposed, so a caller after a
    ''' close gets a fresh form and its Load runs again.
    ''' </summary>
    Public Shared ReadOnly Property Instance() As frmAutoWeldData 'CHG 2015.02.26 生成方法を変更
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New frmAutoWeldData
            End If
            Return _instance
        End Get
    End Property
    ''' <summary>
    ''' FormClosed reads this flag: when it is True, closing the form does not call nextAction on
    ''' the job window.
    ''' </summary>
    Public Property ReplayEnd() As Boolean
        Get
            ReplayEnd = m_ReplayEnd
        End Get
        Set(ByVal Value As Boolean)
            m_ReplayEnd = Value
        End Set
    End Property
    Public Property OpeEnable() As Boolean
        Get
            OpeEnable = m_OpeEnable
        End Get
        Set(ByVal Value As Boolean)
            m_OpeEnable = Value
        End Set
    End Property
    Private Sub SetFixedText()
        mnFile.Text = My.Resources.FA_AutoWeldData_36
        _mnSubFile_0.Text = My.Resources.FA_AutoWeldData_37
        _mnSubFile_1.Text = My.Resources.FA_AutoWeldData_38

        ' The separator and extra menu item are added only when the step's type equals mc_TYPE_M2,
        ' so SetFixedText must run after m_Type has been read.
        If (m_Type = g_ITbl.mc_TYPE_M2) Then
            Dim sp As New ToolStripSeparator
            mnFile.DropDownItems.Add(sp)

            Dim mitem As New ToolStripMenuItem
            mitem.Text = My.Resources.FA_AutoWeldData_43
            AddHandler mitem.Click, AddressOf Weldcond_M2_Click
            mnFile.DropDownItems.Add(mitem)
        End If
        _grpbx_1.Text = My.Resources.FA_AutoWeldData_01
        _grpbx_2.Text = My.Resources.FA_AutoWeldData_13
        _lbl_0.Text = My.Resources.FA_AutoWeldData_20
        ButBevel.Text = My.Resources.FA_AutoWeldData_44 'FA_AutoWeldData_Designer
    End Sub

#End Region

    ''' <summary>
    ''' The order matters here: job and step numbers, then the motion type, then the copy buffer,
    ''' then the grid and group boxes, then the position and texts, and the selection last.
    ''' </summary>
    Private Sub frmAutoWeldData_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        m_bRenewGriding = False

        Me.Font = VB6.FontChangeGdiCharSet(Me.Font, g_LANG.CHARSET)
        Me.Text = GetResStr("APstr04000") '全溶接データ
        mnEdit.Text = GetResStr("APstr04001") '編集(&E)
        mnSubEdit(0).Text = GetResStr("APstr04002") 'セル/行のクリア(&E)
        mnSubEdit(1).Text = GetResStr("APstr04003") 'セル/行の切り取り(&X)
        mnSubEdit(3).Text = GetResStr("APstr04004") 'セル/行の上書き貼り付け(&P)
        mnSubEdit(4).Text = GetResStr("APstr04005") 'セル/行の挿入貼り付け(&T)
        mnSubEdit(6).Text = GetResStr("APstr04006") 'ｾﾙの数式表示変更（値表示変更）
        mnSubEdit(7).Text = GetResStr("APstr04007") '行追加
        mnSubEdit(8).Text = GetResStr("APstr04008") '行挿入
        mnSubEdit(9).Text = GetResStr("APstr04009") '行削除

        m_bCtrl = False
        m_bMouse = False

        '2008.01.23
        m_ReplayEnd = False

        'データベース画面表示既存の自動溶接管理一覧表画面を無効
        If (g_DispCtrl.m_AutoInputStep And frmStepInp.Instance.newStep) = True Then
            ' When step input is active, that form is disabled and minimized; otherwise the job
            ' window is disabled. FormClosed undoes whichever branch ran here.
            frmStepInp.Instance.SetOpeEnable(False)
            frmStepInp.Instance.WindowState = FormWindowState.Minimized
        Else
            '同時実行の制御
            frmAutoJobWindow.Instance.SetOpeEnable(False)
        End If

        m_OpeEnable = True

        ' When m_Traject_M2 is set, the job and step come from an earlier SetJobNumberStep call
        ' instead of the job list and job window.
        If Not g_DispCtrl.m_Traject_M2 Then
            m_JobNo = frmAutoJobList.Instance.g_JobNumber
            m_StepNo = frmAutoJobWindow.Instance.GetStepNo
        End If
        ' The motion type is read after the job and step numbers have been picked up.
        m_Type = g_XmlIO.GetInstAttribute(g_XmlIO.GetJobIndexByNumber(m_JobNo), m_StepNo, g_DbList.USER_MOVETYPE.atr)
        ' The copy buffer gets one empty string per table entry for the current type, for example
        ' TBLCNT = 10 gives indices 0 to 10. A type that matches no branch leaves m_strCopyData as
        ' it was.
        If m_Type = "L" Then
            ReDim m_strCopyData(g_StdPrm.TBLCNT)
            For i As Short = 0 To g_StdPrm.TBLCNT
                m_strCopyData(i) = ""
            Next i
        ElseIf m_Type = g_ITbl.mc_TYPE_M2 Then
            ReDim m_strCopyData(g_StdPrm.TBLCNT_M2)
            For i As Short = 0 To g_StdPrm.TBLCNT_M2
                m_strCopyData(i) = ""
            Next i
        ElseIf m_Type = "C" Then
            ReDim m_strCopyData(g_CrclPrm.TBLCNT)
            For i As Short = 0 To g_CrclPrm.TBLCNT
                m_strCopyData(i) = ""
            Next i

        ElseIf m_Type = "U" Then
            ReDim m_strCopyData(g_UpwardPrm.TBLCNT)
            For i As Short = 0 To g_UpwardPrm.TBLCNT
                m_strCopyData(i) = ""
            Next i
        End If

        m_MinFormSizeX = 250
        m_MaxFormSizeY = 700
        m_MaxFormSizeUY = 700

        Dim Sz As New Point

        ' m_bRenewing stays True while the grid and group boxes are built and filled, and is set
        ' back to False once RenewGrid returns.
        m_bRenewing = True

        Call flexGridInit()
        If m_Type = g_ITbl.mc_TYPE_M2 Then
            Call grpbox1Init_M2(True)
            Call grpbox2Init_M2(True)
        Else
            '入力形式の初期設定(移動、補正、入力)
            Call grpbox1Init(True)
            Call grpbox2Init(True)
        End If
        Call RenewGrid()

        m_bRenewing = False

        If Sz.X = 0 Then Sz.X = Me.Width
        If Sz.Y = 0 Then Sz.Y = Me.Height

        ' Stored coordinates are read by form name. A value off the primary screen is replaced by
        ' one that centres this form on frmView: with Left 100, Width 800 and this form's width
        ' 300, X becomes 100 + 400 - 150 = 350.
        m_FormPosX = g_RegData.WindowPosLeft("frmAutoWeldData")
        m_FormPosY = g_RegData.WindowPosTop("frmAutoWeldData")

        '2004.02.17
        Dim mon As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height
        Dim wid As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
        'グラフウインドウが正常な画面内に無い時は
        If m_FormPosX < 0 Or m_FormPosX > wid Then
            m_FormPosX = frmView.Instance.Left + (frmView.Instance.Width / 2) - (Me.Width / 2)
        End If
        If m_FormPosY < 0 Or m_FormPosY > mon Then
            m_FormPosY = frmView.Instance.Top + (frmView.Instance.Height / 2) - (Me.Height / 2)
        End If

        SetFixedText()  'FA_AutoWeldData_Designer

        ' The selection is cleared and the current cell is set to the first cell before
        ' RenewSelect runs.
        Grid1.ClearSelection()
        Grid1.Rows(1).Cells(0).Selected = True
        Grid1.CurrentCell = Grid1.Rows(0).Cells(0)


        Call RenewSelect()
        ' Setting this flag marks the form as open for other code that checks g_DispCtrl.
        g_DispCtrl.m_AutoWeldData = True
    End Sub


    '終了時の初期位置記録
    Private Sub frmAutoWeldData_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Sizes for types L, C and M2 go to one pair of fields, and any other type goes to the U
        ' pair.
        m_FormPosX = Me.Left
        m_FormPosY = Me.Top
        If m_Type = "L" Or m_Type = "C" Or m_Type = g_ITbl.mc_TYPE_M2 Then
            m_FormSizeX = Me.Width
            m_FormSizeY = Me.Height
        Else
            m_FormSizeUX = Me.Width
            m_FormSizeUY = Me.Height
        End If

        If g_DispCtrl.m_AutoDataBase Then
        End If

        ' Only outside M2 trajectory mode is the job window activated and, unless ReplayEnd is
        ' set, told to run its next action.
        If Not g_DispCtrl.m_Traject_M2 Then

            If (g_DispCtrl.m_AutoJobWindow = True) Then
                frmAutoJobWindow.Instance.Activate()
            End If
            If Not m_ReplayEnd Then
                '次動作実行
                frmAutoJobWindow.Instance.nextAction(False)
            End If

        End If
        'データベース画面表示既存の自動溶接管理一覧表画面を有効
        If g_DispCtrl.m_AutoInputStep = True Then
            '２重起動対策
            'データベース画面の入力操作有効
            frmStepInp.Instance.SetOpeEnable(True)
            ' Step input is enabled and restored, and the job window stays locked. Otherwise the
            ' job window is unlocked.
            frmStepInp.Instance.WindowState = FormWindowState.Normal
            '一覧リスト画面の入力操作無効
            frmAutoJobWindow.Instance.SetOpeEnable(False, 2)
        Else
            '一覧リスト画面の入力操作可
            '２重起動対策
            frmAutoJobWindow.Instance.SetOpeEnable(True, 1)
        End If

    End Sub

    ''' <summary>
    ''' This must be called before the form loads or activates, because Load and Activated use these
    ''' numbers to look up the motion type.
    ''' </summary>
    Public Sub SetJobNumberStep(ByVal JobNumber As Integer, ByVal StepNo As Integer)

        m_JobNo = JobNumber
        m_StepNo = StepNo

    End Sub

    ''' <summary>
    ''' The motion type is read again on every activation, so a change made to the step elsewhere is
    ''' picked up before renewMenu runs.
    ''' </summary>
    Private Sub frmAutoWeldData_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated

        m_bCtrl = False
        m_bMouse = False

        m_Type = g_XmlIO.GetInstAttribute(g_XmlIO.GetJobIndexByNumber(m_JobNo), m_StepNo, g_DbList.USER_MOVETYPE.atr)
        m_bRenewing = True
        renewMenu()

        Me.Show()
        ' The stored position is reapplied on each activation. The stored values are updated in
        ' Load, on deactivation and on close, so a move made while the form is open is kept.
        Me.Top = m_FormPosY '2003.12.20
        Me.Left = m_FormPosX
        m_bRenewing = False
        Exit Sub

    End Sub

    Private Sub frmAutoWeldData_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Deactivate

        ' The position is stored only in the Normal state, so the coordinates of a minimized or
        ' maximized window are not kept.
        If Me.WindowState = FormWindowState.Normal Then
            m_FormPosX = Me.Left
            m_FormPosY = Me.Top
        End If
        If m_Type = "L" Or m_Type = "C" Or m_Type = g_ITbl.mc_TYPE_M2 Then
            m_FormSizeX = Me.Width
            m_FormSizeY = Me.Height
        Else
            m_FormSizeUX = Me.Width
            m_FormSizeUY = Me.Height
        End If

    End Sub

End Class
