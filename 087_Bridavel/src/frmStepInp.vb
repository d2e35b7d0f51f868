Option Strict Off
Option Explicit On

''' <summary>
''' Step input: the host of the instruction dialogs (frmInp*). For a new step (newStep) the
''' instruction is chosen from the list and its dialog shown beside it; OK writes it into the job
''' at stepNo, and the window stays for the next step below it (g_DispCtrl.m_AutoInputStep while
''' it is open). For an existing step its own dialog is shown and OK closes the window.
''' </summary>
Friend Class frmStepInp
    Inherits System.Windows.Forms.Form

    Private Shared _instance As frmStepInp

    Private ReadOnly lstCmd As New ListBox
    Private ReadOnly pnlHost As New Panel
    Private WithEvents cmdOK As New Button
    Private WithEvents cmdCancel As New Button
    Private m_Dlg As Form
    Private m_Cmds As New List(Of KeyValuePair(Of Integer, Type))

    ''' <summary>Insert position of a new instruction node: at stepNo itself.</summary>
    Public Const None As Short = 0

    Public JobIndx As Integer
    Public stepNo As Integer
    Public newStep As Boolean
    ''' <summary>False: the step goes above the selected one, True: below.</summary>
    Public Direction As Boolean

    Public Shared ReadOnly Property Instance() As frmStepInp
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then _instance = New frmStepInp()
            Return _instance
        End Get
    End Property

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(600, 372)
        lstCmd.SetBounds(8, 8, 160, 328)
        pnlHost.SetBounds(176, 8, 418, 328)
        cmdOK.SetBounds(418, 340, 84, 28) : cmdOK.Text = "OK"
        cmdCancel.SetBounds(510, 340, 84, 28) : cmdCancel.Text = "Cancel"
        Me.Controls.AddRange(New Control() {lstCmd, pnlHost, cmdOK, cmdCancel})
        AddHandler lstCmd.SelectedIndexChanged, AddressOf lstCmd_SelectedIndexChanged
        With g_ITbl
            addCmd(.mc_InstMOVL, GetType(frmInpSmove))
            addCmd(.mc_InstJMOVE, GetType(frmInpJmove))
            addCmd(.mc_InstEXMOVJ, GetType(frmInpExMoveJ))
            addCmd(.mc_InstEXMOVL, GetType(frmInpExMoveL))
            addCmd(.EX_ARC2, GetType(frmInpExArc))
            addCmd(.mc_InstWeldGroup, GetType(frmInpMultiWeld))
            addCmd(.mc_InstWeldGroup2, GetType(frmInpWeld_M2))
            addCmd(.mc_WeldCond, GetType(frmInpWeld))
            addCmd(.mc_WeldEnd, GetType(frmInpWeldEnd))
            addCmd(.mc_CmdWeave, GetType(frmInpWeave))
            addCmd(.mc_CmdSensor, GetType(frmInpSensor))
            addCmd(.mc_InstSrchSft, GetType(frmInpSearch))
            addCmd(.mc_InstSrchSft, GetType(frmInpSrchStick))
            addCmd(.mc_InstShiftSave, GetType(frmInpSftSave))
            addCmd(.mc_InstShiftLoad, GetType(frmInpSftReturn))
            addCmd(.mc_InstShiftCancel, GetType(frmInpShftCancel))
            addCmd(.mc_InstToolShift, GetType(frmInpToolShft))
            addCmd(.mc_InstSyncPosi, GetType(frmInpSyncPosi))
            addCmd(.mc_InstRegGet, GetType(frmInpGetReg))
            addCmd(.mc_InstRegSet, GetType(frmInpSetReg))
            addCmd(.mc_InstRegCal, GetType(frmInpRegCal))
            addCmd(.mc_InstSetCount, GetType(frmInpSetCounter))
            addCmd(.mc_InstCountCal, GetType(frmInpCounterCal))
            addCmd(.mc_InstLabel, GetType(frmInpLabel))
            addCmd(.mc_InstJump, GetType(frmInpJump))
            addCmd(.mc_InstLabelCall, GetType(frmInpLabelCall))
            addCmd(.mc_InstJobCall, GetType(frmInpJobCall))
            addCmd(.mc_InstOut, GetType(frmInpDi))
            addCmd(.mc_InstInter, GetType(frmInpInterrupt))
            addCmd(.mc_InstKomMics, GetType(frmInpKommics))
            addCmd(.mc_InstStop, GetType(frmInpStop))
        End With
    End Sub

    Private Sub addCmd(ByVal cmdId As Integer, ByVal dlg As Type)
        m_Cmds.Add(New KeyValuePair(Of Integer, Type)(cmdId, dlg))
    End Sub

    ''' <summary>The job, step and whether the step is new, for the hosted dialog.</summary>
    Public Sub GetInfo(ByRef jobIndex As Integer, ByRef stp As Integer, ByRef bNew As Boolean)
        jobIndex = JobIndx
        stp = stepNo
        bNew = newStep
    End Sub

    ''' <summary>The instruction chosen (or edited).</summary>
    Public Function GetCmd() As Integer
        If lstCmd.SelectedIndex < 0 Then Return -1
        Return m_Cmds(lstCmd.SelectedIndex).Key
    End Function

    Public Sub SetOpeEnable(ByVal flg As Boolean)
        lstCmd.Enabled = flg AndAlso newStep
        pnlHost.Enabled = flg
        cmdOK.Enabled = flg
        cmdCancel.Enabled = flg
    End Sub

    ''' <summary>The step just added was taken away again: the next one goes where it was.</summary>
    Public Sub StepNoDell()
        If newStep AndAlso stepNo > 0 Then stepNo -= 1
    End Sub

    ''' <summary>Hands a search direction picked in the view to the hosted search dialog.</summary>
    Public Sub SetSearchDir(ByVal x As Single, ByVal y As Single, ByVal z As Single)
        Dim v() As String = {x.ToString("0.00"), y.ToString("0.00"), z.ToString("0.00")}
        Dim names()() As String
        If TypeOf m_Dlg Is frmInpSearch Then
            names = {New String() {"TextBox1_4", "TextBox1_5", "TextBox1_6"}, New String() {"TextBox2_6", "TextBox2_7", "TextBox2_8"}}
        ElseIf TypeOf m_Dlg Is frmInpSrchStick Then
            names = {New String() {"TextBox2_1", "TextBox2_2", "TextBox2_3"}}
        Else
            Exit Sub
        End If
        For Each group As String() In names
            For i As Integer = 0 To 2
                Dim c() As Control = m_Dlg.Controls.Find(group(i), True)
                If c.Length > 0 Then c(0).Text = v(i)
            Next
        Next
    End Sub

    Private Sub frmStepInp_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        g_DispCtrl.m_AutoInputStep = True
        fillList()
    End Sub

    Private Sub frmStepInp_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        g_DispCtrl.m_AutoInputStep = False
        closeDialog()
    End Sub

    Private Sub fillList()
        lstCmd.Items.Clear()
        For Each c As KeyValuePair(Of Integer, Type) In m_Cmds
            lstCmd.Items.Add(g_ITbl.GetInstName(c.Key) & If(c.Value Is GetType(frmInpSrchStick), " (Stick)", ""))
        Next
        lstCmd.Enabled = newStep
        If newStep Then
            lstCmd.SelectedIndex = 0
        Else
            ' The step's own dialog; a stick search has its own.
            Dim id As Integer = g_XmlIO.GetInstID(JobIndx, stepNo)
            Dim typ As String = g_XmlIO.GetInstTypeName(JobIndx, stepNo)
            Dim stick As Boolean = (id = g_ITbl.mc_InstSrchSft) AndAlso typ.StartsWith("Stick")
            If id = g_ITbl.EX_ARC3 Then id = g_ITbl.EX_ARC2
            For i As Integer = 0 To m_Cmds.Count - 1
                If m_Cmds(i).Key = id AndAlso (id <> g_ITbl.mc_InstSrchSft OrElse (m_Cmds(i).Value Is GetType(frmInpSrchStick)) = stick) Then
                    lstCmd.SelectedIndex = i
                    Exit For
                End If
            Next
        End If
    End Sub

    Private Sub closeDialog()
        If m_Dlg IsNot Nothing Then
            m_Dlg.Close()
            m_Dlg.Dispose()
            m_Dlg = Nothing
        End If
    End Sub

    Private Sub lstCmd_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        closeDialog()
        If lstCmd.SelectedIndex < 0 Then Exit Sub
        m_Dlg = CType(Activator.CreateInstance(m_Cmds(lstCmd.SelectedIndex).Value), Form)
        m_Dlg.TopLevel = False
        m_Dlg.FormBorderStyle = FormBorderStyle.None
        m_Dlg.Location = New Point(0, 0)
        pnlHost.Controls.Add(m_Dlg)
        m_Dlg.Show()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        If m_Dlg Is Nothing Then Exit Sub
        Dim ok As Boolean
        Try
            ok = CBool(CallByName(m_Dlg, "setData", CallType.Method))
        Catch ex As Exception
            frmMsgBox.Instance.Disp(ex.Message, MsgBoxStyle.Exclamation, "")
            Exit Sub
        End Try
        If Not ok Then Exit Sub
        Dim wasNew As Boolean = newStep
        frmAutoJobWindow.Instance.AddNewStep(stepNo)
        If wasNew Then
            ' The next step goes below the one just added.
            stepNo += 1
            If Me.Visible Then lstCmd_SelectedIndexChanged(lstCmd, EventArgs.Empty)
        Else
            Me.Close()
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
