Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports Microsoft.DirectX

Partial Friend Class frmTorch
    Inherits System.Windows.Forms.Form

    '''<summary>Accessor of singleton instance.</summary>
    Public Shared ReadOnly Property Instance() As frmTorch
        Get
            'Instantiate if not instantiated yet
            If ((_instance Is Nothing) OrElse _instance.IsDisposed) Then
                ' A form that was disposed is replaced with a new one, so the returned form is
                ' never a disposed one.
                _instance = New frmTorch()
            End If
            Return _instance
        End Get
    End Property

    ''' <summary>
    ''' Robot type code; ReadTorch resets it to 0 and sets it from a file's robot header, and the
    ''' handlers compare it with 11 and 13.
    ''' </summary>
    Public Property RbtType() As Integer

        Get
            RbtType = m_rbtType
        End Get

        Set(ByVal Value As Integer)
            m_rbtType = Value
        End Set
    End Property
    ''' <summary>
    ''' Empty after Cancel or a failed OK; holds the temp model path only after cmdOK_Click has
    ''' written the file.
    ''' </summary>
    Public ReadOnly Property ModelPath() As String
        Get
            ModelPath = m_ModelPath
        End Get
    End Property
    ''' <summary>
    ''' True only when ReadTorch found a run of "55," lines in the chosen part before that part's
    ''' robot header.
    ''' </summary>
    Public ReadOnly Property bAlign() As Boolean
        Get
            bAlign = m_bAlign
        End Get
    End Property
    Public ReadOnly Property AlignMatrix() As Matrix
        Get
            AlignMatrix = m_AlignMatrix
        End Get
    End Property

    ''' <summary>
    ''' Returns True only when a torch header was found and either pNo is 0 or a robot header was
    ''' found in part pNo; a missing file returns False without touching the form.
    ''' </summary>
    Public Function ReadTorch(ByRef fPath As String, ByRef pNo As Integer) As Boolean
        ReadTorch = False

        Dim fReader As StreamReader
        Dim nCount As Integer
        Dim sHead1 As String
        Dim sHead2 As String
        Dim sHead3 As String
        Dim sTmp As String
        Dim bFlag1 As Boolean
        Dim bFlag2 As Boolean
        Dim bFlag3 As Boolean
        Dim aData As Object
        Dim mF As Matrix
        Dim mT As Matrix

        m_rbtType = 0
        fReader = Nothing

        ' Fills the combo boxes first so setRobotInfo and setTorchInfo can select their items;
        ' does nothing after the first successful load.
        Call initData()

        If File.Exists(fPath) = False Then Exit Function

        fReader = New StreamReader(fPath)
        Try
        sHead1 = "'###TorchInfo###"
        sHead2 = "'###RobotInfo###"
        sHead3 = "'###PartsHead###"
        Do While fReader.Peek <> -1
            sTmp = fReader.ReadLine
            ' A "0," line starts the next part, so parts are counted from 1 and pNo picks the
            ' pNo-th one; it also ends any matrix run.
            If VB.Left(sTmp, 2) = "0," Then
                nCount = nCount + 1
                bFlag3 = False
            ElseIf InStr(1, sTmp, sHead3, vbTextCompare) = 1 Then
                bFlag3 = False
            ElseIf (nCount = pNo) Or (pNo = 0) Then
                If VB.Left(sTmp, 3) = "55," Then
                    ' The first "55," line of a run starts from identity; later lines in the same
                    ' run are composed onto it.
                    If (bFlag3 = False) Then
                        bFlag3 = True
                        mT = Matrix.Identity()
                    End If
                    ' Fields are converted implicitly from text to Single, so a non-numeric field
                    ' throws out of ReadTorch after Finally closes the reader.
                    aData = Split(sTmp, ",")
                    mF.M11 = aData(enMf.m11)
                    mF.M12 = aData(enMf.m12)
                    mF.M13 = aData(enMf.m13)
                    mF.M14 = aData(enMf.m14)
                    mF.M21 = aData(enMf.m21)
                    mF.M22 = aData(enMf.m22)
                    mF.M23 = aData(enMf.m23)
                    mF.M24 = aData(enMf.m24)
                    mF.M31 = aData(enMf.m31)
                    mF.M32 = aData(enMf.m32)
                    mF.M33 = aData(enMf.m33)
                    mF.M34 = aData(enMf.m34)
                    mF.M41 = aData(enMf.m41)
                    mF.M42 = aData(enMf.m42)
                    mF.M43 = aData(enMf.m43)
                    mF.M44 = aData(enMf.m44)
                    ' The new matrix is the left operand: for lines A then B, mT becomes A·I = A,
                    ' then B·A.
                    mT = Matrix.Multiply(mF, mT)
                End If
                ' With pNo 0 no robot header is needed, so the robot type, robot fields and
                ' alignment are left untouched.
                If pNo = 0 Then
                    bFlag2 = True
                Else
                    If InStr(1, sTmp, sHead2, vbTextCompare) = 1 Then
                        ' The matrix is copied only when a run is active; otherwise the old
                        ' m_AlignMatrix stays but bAlign reports False.
                        m_bAlign = bFlag3
                        If m_bAlign = True Then m_AlignMatrix = mT
                        sTmp = Mid(sTmp, Len(sHead2) + 1)
                        ' The type is set before setRobotInfo so the type-13 check in
                        ' cboRobot_SelectedIndexChanged sees the file's type.
                        m_rbtType = clsRobotfile.Instance.GetRbtType(Split(sTmp, ",")(0))
                        Call setRobotInfo(sTmp)
                        bFlag2 = True
                    End If
                End If
                ' InStr = 1 means the line starts with the header, matched case-insensitively.
                If InStr(1, sTmp, sHead1, vbTextCompare) = 1 Then
                    sTmp = Mid(sTmp, Len(sHead1) + 1)
                    Call setTorchInfo(sTmp)
                    chkTorch(0).CheckState = System.Windows.Forms.CheckState.Unchecked
                    Call setTorchEnabled(False)
                    bFlag1 = True
                End If
            End If
            ' Scanning stops as soon as both sections are found, so later parts are never read.
            If bFlag2 And bFlag1 Then Exit Do
        Loop
        Finally
            fReader.Close()
        End Try

        ' The robot section is locked after any read; controls are disabled directly because
        ' CheckStateChanged fires only when the state actually changes.
        Me.chkRobot.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me.cboRobot.Enabled = False
        Dim nRobot As Integer
        For nRobot = 0 To 6
            Me.txtRobot(nRobot).Enabled = False
            Me.lblRobot(nRobot + 1).Enabled = False
        Next

        If (bFlag1 = True And bFlag2 = True) Then ReadTorch = True

        fReader = Nothing

    End Function

    ''' <summary>
    ''' Only the flag is cleared; m_AlignMatrix keeps its last value.
    ''' </summary>
    Public Sub ClearAlign()
        m_bAlign = False
    End Sub

    Private Sub frmTorch_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Call m_TorchShape.Initialize()

        ' Captions come from resources; the arrays below build keys from a base number plus the
        ' index, e.g. optMain(1) gets "str4542".
        Me.Text = My.Resources.str4500
        Me.fraTorch.Text = My.Resources.str4530
        Me.lblTorch.Text = My.Resources.str4531
        chkTorch(0).Text = My.Resources.str4532
        chkTorch(1).Text = My.Resources.str4533
        Me.fraMain.Text = My.Resources.str4540
        Dim nIdx As Short
        For nIdx = 0 To 1
            optMain(nIdx).Text = My.Resources.ResourceManager.GetString("str" & CStr(4541 + nIdx))
        Next
        For nIdx = 0 To 3
            lblMain(nIdx).Text = My.Resources.ResourceManager.GetString("str" & CStr(4543 + nIdx))
        Next
        Me.fraBody.Text = My.Resources.str4550
        For nIdx = 0 To 1
            optBody(nIdx).Text = My.Resources.ResourceManager.GetString("str" & CStr(4551 + nIdx))
        Next
        For nIdx = 0 To 3
            lblBody(nIdx).Text = My.Resources.ResourceManager.GetString("str" & CStr(4553 + nIdx))
        Next
        Me.fraNozzle.Text = My.Resources.str4560
        For nIdx = 0 To 1
            optNozzle(nIdx).Text = My.Resources.ResourceManager.GetString("str" & CStr(4561 + nIdx))
        Next
        For nIdx = 0 To 4
            lblNozzle(nIdx).Text = My.Resources.ResourceManager.GetString("str" & CStr(4563 + nIdx))
        Next
        Me.fraBracket.Text = My.Resources.str4570
        For nIdx = 0 To 1
            ' Bracket options use str4574 to str4575 while bracket labels use str4571 to str4573.
            optBracket(nIdx).Text = My.Resources.ResourceManager.GetString("str" & CStr(4574 + nIdx))
        Next
        For nIdx = 0 To 2
            lblBracket(nIdx).Text = My.Resources.ResourceManager.GetString("str" & CStr(4571 + nIdx))
        Next
        Me.fraRobot.Text = My.Resources.str4590
        For nIdx = 0 To 7
            Me.lblRobot(nIdx).Text = My.Resources.ResourceManager.GetString("str" & CStr(4591 + nIdx))
        Next
        Me.chkRobot.Text = My.Resources.str4599
        For nIdx = 0 To 3
            Me.lblColor(nIdx).Text = My.Resources.str4580
        Next
        Me.mnFile.Text = My.Resources.str4501
        ' The first menu strip item is the File menu; its three drop-down items get str4502 to
        ' str4504 in order.
        With DirectCast(_MainMenu.Items(0), System.Windows.Forms.ToolStripMenuItem)
            For nIdx = 0 To 2
                .DropDownItems(nIdx).Text = My.Resources.ResourceManager.GetString("str" & CStr(4502 + nIdx))
            Next nIdx
        End With
        cmdOK.Text = My.Resources.str4600
        cmdCancel.Text = My.Resources.str4601

        ' Only before the first load is the robot box checked, which enables the robot controls
        ' through chkRobot_CheckStateChanged.
        If m_bInit = False Then Me.chkRobot.CheckState = System.Windows.Forms.CheckState.Checked

        Call initData()

    End Sub

    Private Sub initData()

        Dim fReader As StreamReader
        Dim fReader2 As StreamReader
        Dim sData As String
        Dim aData As Object

        ' m_bInit is set only at the end, so if a CSV is missing the lists are loaded again on the
        ' next call.
        If m_bInit = True Then Exit Sub

        fReader = Nothing
        fReader2 = Nothing

        If File.Exists(My.Application.Info.DirectoryPath & "\" & "torchlist.csv") = False Then
            Call frmMsgBox.Instance.Disp(My.Resources.str9030, MsgBoxStyle.Critical, "")
            Exit Sub
        End If

        fReader = New StreamReader(My.Application.Info.DirectoryPath & "\" & "torchlist.csv")
        ' Only the torch list is cleared before refilling.
        cboTorch.Items.Clear()
        Do While fReader.Peek <> -1
            sData = Trim(fReader.ReadLine)
            ' A blank line ends the list; rows after it are ignored.
            If sData = "" Then Exit Do
            aData = Split(sData, ",")
            ' Rows starting with "#" are skipped and a row needs at least three fields: "A,B" is
            ' skipped, "A,B,C" is added.
            If VB.Left(sData, 1) <> "#" And UBound(aData) > 1 Then
                cboTorch.Items.Add(aData(0))
            End If
        Loop
        fReader.Close()
        ' Selecting index 0 raises cboTorch_SelectedIndexChanged, which loads the first torch's
        ' data.
        cboTorch.SelectedIndex = 0

        If File.Exists(My.Application.Info.DirectoryPath & "\" & "robot.csv") = False Then
            Call frmMsgBox.Instance.Disp(My.Resources.str9029, MsgBoxStyle.Critical, "")
            Exit Sub
        End If

        fReader2 = New StreamReader(My.Application.Info.DirectoryPath & "\" & "robot.csv")
        Do While fReader2.Peek <> -1
            sData = Trim(fReader2.ReadLine)
            If sData = "" Then Exit Do
            aData = Split(sData, ",")
            If VB.Left(sData, 1) <> "#" And UBound(aData) > 1 Then
                cboRobot.Items.Add(aData(0))
            End If
        Loop
        fReader2.Close()
        ' Likewise raises cboRobot_SelectedIndexChanged for the first robot.
        cboRobot.SelectedIndex = 0

        fReader = Nothing
        fReader2 = Nothing

        m_bInit = True

    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        Dim sPath As String
        Dim sMsg As String

        m_ModelPath = ""

        ' On a validation failure the dialog stays open with ModelPath empty.
        If getData() = False Then Exit Sub

        ' Element arrays of 19 and 41 entries are used by createTorch and createTorchFile, then
        ' shrunk once the file is written.
        ReDim m_TorchElm(18)
        ReDim m_ColElm(40)

        ' Only informs the user; the build continues.
        If (m_rbtType <> 13) And (clsRobotfile.Instance.GetRbtType(cboRobot.Text) = 13) Then
            sMsg = My.Resources.ResourceManager.GetString("FF_Torch_01")
            MessageBox.Show(sMsg, "", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        If createTorch() = False Then Exit Sub

        ' The temp file name comes from mdlFunc.GetDate inside g_TempFolder.
        sPath = g_TempFolder & "\" & mdlFunc.GetDate & ".tmp"
        If createTorchFile(sPath) = False Then Exit Sub

        ReDim m_TorchElm(0)
        ReDim m_ColElm(0)

        ' Set only after the file was written, so any earlier exit leaves ModelPath empty.
        m_ModelPath = sPath

        ' ###########################################################################
        frmMake.Instance.Editing = True
        ' ###########################################################################

        Me.Close()

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        m_ModelPath = ""
        Me.Close()
    End Sub

    Sub mnSubFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnSubFile.Click
        ' The menu items form a control array; the index picks the action and index 1 does
        ' nothing.
        Dim Index As Short = mnSubFile.GetIndex(eventSender)
        Select Case Index
            Case 0 ' ロボットティーチファイル読込
                ReadRobotFile()
            Case 1

            Case 2 ' 終了
                Me.Close()
        End Select
    End Sub

    Private Sub ReadRobotFile()

        Dim sPath As String = ""

        On Error GoTo ErrorHandler

        Dim sExtension As String '// 拡張子
        Dim intResult As Short

        With cdgTorchOpen
            .CheckFileExists = True
            .CheckPathExists = True

            sPath = g_ModelPath.defRobotPath

            sExtension = "ROBO"
            ' The default robot path's folder is used as the start folder only when that file
            ' exists.
            If System.IO.File.Exists(sPath) Then
                .InitialDirectory = System.IO.Path.GetDirectoryName(sPath)
            End If

            .Filter = "(*." & sExtension & ")|*." & sExtension

            intResult = .ShowDialog()
            If intResult = System.Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            '// 取得ファイルディレクトリセット
            sPath = .FileName
        End With

        ' pNo 0 takes torch data from any part and skips the robot fields and alignment; the
        ' return value is not checked.
        Call ReadTorch(sPath, 0)

        Exit Sub

' Any error is shown to the user.
ErrorHandler:
        Call frmMsgBox.Instance.Disp(Err.Description, MsgBoxStyle.Critical, "")

    End Sub

    ''' <summary>
    ''' Finds the selected robot's row in robot.csv, copies its values into the robot fields and
    ''' builds m_RobotMatrix from its mount position.
    ''' </summary>
    Private Sub cboRobot_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboRobot.SelectedIndexChanged

        Dim fReader As StreamReader
        Dim sData As String
        Dim aData() As String
        Dim bFlag As Boolean
        Dim nRobot As Short
        Dim vPos As Vector3
        Dim mR As Matrix

        On Error GoTo ErrorHandler

        fReader = Nothing
        aData = Nothing

        If File.Exists(My.Application.Info.DirectoryPath & "\robot.csv") = False Then
            Call frmMsgBox.Instance.Disp(My.Resources.str9029, MsgBoxStyle.Critical, "")
            Exit Sub
        End If

        fReader = New StreamReader(My.Application.Info.DirectoryPath & "\robot.csv")
        Do While fReader.Peek <> -1
            sData = Trim(fReader.ReadLine)
            If sData = "" Then Exit Do
            aData = Split(sData, ",")
            If VB.Left(sData, 1) <> "#" And UBound(aData) > 1 Then
                If cboRobot.Text = aData(0) Then
                    bFlag = True
                    Exit Do
                End If
            End If
        Loop

        ' Type 13 may be chosen only when the loaded type is 11 or 13; otherwise the previous
        ' selection is restored.
        If m_rbtType <> 11 And m_rbtType <> 13 Then
            If clsRobotfile.Instance.GetRbtType(cboRobot.Text) = 13 Then
                MessageBox.Show("壁掛けタイプは指定出来ません", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Dim sMsg As String = My.Resources.ResourceManager.GetString("FH_SetPosi_02")
                MessageBox.Show(sMsg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

                ' The handler is detached so restoring the selection does not run it again;
                ' m_BeSel is left unchanged on this path.
                RemoveHandler cboRobot.SelectedIndexChanged, AddressOf cboRobot_SelectedIndexChanged

                ' eventSender is late-bound here because Option Strict is Off.
                eventSender.SelectedIndex = m_BeSel

                AddHandler cboRobot.SelectedIndexChanged, AddressOf cboRobot_SelectedIndexChanged

                fReader.Close()
                Exit Sub
            End If
        End If

        ' Columns 6 to 11 fill txtRobot(0) to txtRobot(5), and txtRobot(6) is always reset to 20.
        If bFlag Then
            Me.txtRobot(0).Text = aData(6)
            Me.txtRobot(1).Text = aData(7)
            Me.txtRobot(2).Text = aData(8)
            Me.txtRobot(3).Text = aData(9)
            Me.txtRobot(4).Text = aData(10)
            Me.txtRobot(5).Text = aData(11)
            Me.txtRobot(6).Text = "20"
            For nRobot = 0 To 6
                Call formatTextVal(CShort(1), Me.txtRobot(nRobot))
            Next

            With m_RobotInfo
                ' Columns 2, 3 and 4 map to X, Z and Y: a row with 100,200,300 there gives a mount
                ' position of (100,300,200).
                .mntpos = New Vector3(CSng(aData(2)), CSng(aData(4)), CSng(aData(3)))
                .mntoff = CSng(aData(5))
                ' The robot matrix is a Z rotation by pi, then a Y rotation by -pi/2, then a
                ' translation to the mount position, composed left to right.
                m_RobotMatrix = Matrix.RotationZ(Math.PI)
                mR = Matrix.RotationY(-Math.PI / 2.0)
                m_RobotMatrix = Matrix.Multiply(m_RobotMatrix, mR)
                mR = Matrix.Translation(.mntpos.X, .mntpos.Y, .mntpos.Z)
                m_RobotMatrix = Matrix.Multiply(m_RobotMatrix, mR)
            End With
        End If

        If Err.Number Then
            Call frmMsgBox.Instance.Disp(Err.Description, MsgBoxStyle.Critical, "")
            Call Err.Clear()
        End If

        If (Not fReader Is Nothing) Then
            fReader.Close()
        End If
        ' Stores the accepted selection so the type-13 check can restore it later.
        m_BeSel = eventSender.SelectedIndex
        fReader = Nothing

        Exit Sub

' The error path repeats the normal cleanup and also stores the current selection.
ErrorHandler:
        If Err.Number Then
            Call frmMsgBox.Instance.Disp(Err.Description, MsgBoxStyle.Critical, "")
            Call Err.Clear()
        End If
        If (Not fReader Is Nothing) Then
            fReader.Close()
        End If
        m_BeSel = eventSender.SelectedIndex
        fReader = Nothing

        Exit Sub

    End Sub

    ''' <summary>
    ''' Reads a string in the order getRobotInfo writes it: name, then values for txtRobot 0, 1, 2,
    ''' 4, 6, 3 and 5.
    ''' </summary>
    Private Sub setRobotInfo(ByRef sData As String)

        Dim nIdx As Short
        Dim Indx As Short
        Dim aStr As Object

        aStr = Split(sData, ",")
        ' Padding to 21 entries means a short string leaves missing text boxes empty instead of
        ' failing on the index.
        ReDim Preserve aStr(20)
        nIdx = 0
        ' Changing the selection raises cboRobot_SelectedIndexChanged, which fills the text boxes
        ' from robot.csv; the saved values below then overwrite them, so this order must stay. If
        ' no name matches, the selection is unchanged.
        For Indx = 0 To cboRobot.Items.Count - 1
            If (Compatibility.VB6.Support.GetItemString(cboRobot, Indx) = aStr(nIdx)) Then
                cboRobot.SelectedIndex = Indx
                Exit For
            End If
        Next
        nIdx = nIdx + 1
        txtRobot(0).Text = aStr(nIdx)
        nIdx = nIdx + 1
        txtRobot(1).Text = aStr(nIdx)
        nIdx = nIdx + 1
        txtRobot(2).Text = aStr(nIdx)
        nIdx = nIdx + 1
        txtRobot(4).Text = aStr(nIdx)
        nIdx = nIdx + 1
        txtRobot(6).Text = aStr(nIdx)
        nIdx = nIdx + 1
        txtRobot(3).Text = aStr(nIdx)
        nIdx = nIdx + 1
        txtRobot(5).Text = aStr(nIdx)
        nIdx = nIdx + 1

        For Indx = 0 To 6
            Call formatTextVal(CShort(1), Me.txtRobot(Indx))
        Next

    End Sub

    ''' <summary>
    ''' Writes the name and text box values in the same order setRobotInfo reads them; the two must
    ''' change together.
    ''' </summary>
    Private Function getRobotInfo() As String

        getRobotInfo = cboRobot.Text
        getRobotInfo = getRobotInfo & "," & txtRobot(0).Text ' enRbt.xpos
        getRobotInfo = getRobotInfo & "," & txtRobot(1).Text ' enRbt.ypos
        getRobotInfo = getRobotInfo & "," & txtRobot(2).Text ' enRbt.zpos
        getRobotInfo = getRobotInfo & "," & txtRobot(4).Text ' enRbt.argZ
        getRobotInfo = getRobotInfo & "," & txtRobot(6).Text ' enRbt.spd
        getRobotInfo = getRobotInfo & "," & txtRobot(3).Text ' enRbt.zoff
        getRobotInfo = getRobotInfo & "," & txtRobot(5).Text ' enRbt.argY

    End Function

    Private Sub chkRobot_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRobot.CheckStateChanged
        Dim bFlag As Boolean
        If chkRobot.CheckState = System.Windows.Forms.CheckState.Checked Then
            bFlag = True
        Else
            bFlag = False
        End If
        cboRobot.Enabled = bFlag
        Dim nRobot As Short
        For nRobot = 0 To 6
            txtRobot(nRobot).Enabled = bFlag
            ' Labels are offset by one, so lblRobot(0) is never toggled here.
            lblRobot(nRobot + 1).Enabled = bFlag
        Next
    End Sub

    ''' <summary>
    ''' Finds the selected torch's row in torchlist.csv with the same row rules as initData and
    ''' loads it into the torch fields.
    ''' </summary>
    Private Sub cboTorch_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboTorch.SelectedIndexChanged

        Dim fReader As StreamReader
        Dim sData As String
        Dim aData As Object
        Dim bFlag As Boolean

        On Error GoTo ErrorHandler

        fReader = Nothing

        If File.Exists(My.Application.Info.DirectoryPath & "\" & "torchlist.csv") = False Then
            Call frmMsgBox.Instance.Disp(My.Resources.str9030, MsgBoxStyle.Critical, "")
            Exit Sub
        End If

        fReader = New StreamReader(My.Application.Info.DirectoryPath & "\" & "torchlist.csv")
        Do While fReader.Peek <> -1
            sData = Trim(fReader.ReadLine)
            If sData = "" Then Exit Do
            aData = Split(sData, ",")
            If VB.Left(sData, 1) <> "#" And UBound(aData) > 1 Then
                If cboTorch.Text = aData(0) Then
                    bFlag = True
                    Exit Do
                End If
            End If
        Loop

        If bFlag = True Then
            ' The whole CSV line, including the name in field 0, is passed to setTorchInfo, and
            ' torch editing is then switched off.
            setTorchInfo(sData)
            Me.chkTorch(0).CheckState = System.Windows.Forms.CheckState.Unchecked
            Call setTorchEnabled(False)
        End If

        If Err.Number Then
            Call frmMsgBox.Instance.Disp(Err.Description, MsgBoxStyle.Critical, "")
            Call Err.Clear()
        End If

        If Not fReader Is Nothing Then fReader.Close()
        fReader = Nothing
        Exit Sub

ErrorHandler:
        If Err.Number Then
            Call frmMsgBox.Instance.Disp(Err.Description, MsgBoxStyle.Critical, "")
            Call Err.Clear()
        End If
        If Not fReader Is Nothing Then fReader.Close()
        fReader = Nothing
        Exit Sub

    End Sub

End Class
