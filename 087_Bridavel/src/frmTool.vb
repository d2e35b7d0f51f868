' Shows a dialog where the user picks a robot type from robot.csv in the application folder and
' edits the tool point offset, tilt and protrusion, then writes them as a temporary tool file.
' ReadTool can preload the form from an existing file: it fills the robot list through initData,
' collects any alignment matrix, and restores the saved robot line through setRobotInfo. Whenever
' the combo selection changes, its handler reloads defaults and mounting data from robot.csv.
' m_bInit is set by ReadTool and cleared by OK and Cancel. It decides whether Load re-reads the
' list and whether the fields start editable. On OK, getData validates and converts the inputs,
' createToolFile writes them, and the caller reads the result from ModelPath.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.IO
Imports Microsoft.DirectX

Friend Class frmTool
	Inherits System.Windows.Forms.Form

	'''==============================================================================
	''' <summary>ロボット情報</summary>
	'''==============================================================================
	Private Structure RobotInfo
		Public typenaeme As String  'ロボットタイプ
		Public mntoff As Single     '面基準位置／工具取り付け面ｵﾌｾｯﾄ
        ''' <summary>
        ''' Filled from robot.csv with that file's Y and Z columns swapped. createToolFile adds it
        ''' to the first point as is.
        ''' </summary>
        Public mntpos As Vector3   '面基準位置
		Public tcppos As Vector3   'ﾂｰﾙ座標原点オフセット
		Public tcpang As Vector3   'ﾂｰﾙ座標傾き
		Public ext As Single        '突き出し
	End Structure

	''シングルトン
    Private Shared _instance As frmTool

	''初期化済みか？
	Private m_bInit As Boolean

	'ロボット情報
	Private m_RobotInfo As RobotInfo

	'ロボット姿勢
    Private m_RobotMatrix As Matrix

	'Alignファイル使用するか？
	Private m_bAlign As Boolean

	'Alignファイル姿勢
    Private m_AlignMatrix As Matrix

    ''工具ファイル
    Private m_ModelPath As String

    ''' <summary>シングルトン</summary>
    Public Shared ReadOnly Property Instance() As frmTool
        Get
            ' A form that has been closed and disposed cannot be shown again, so a new instance
            ' replaces it. Any state set on the old instance by ReadTool is lost.
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New frmTool()
            End If
            Return _instance
        End Get
    End Property

    ''' <summary>工具ファイルパス</summary>
    Public ReadOnly Property ModelPath() As String
        Get
            ' Empty unless the last OK wrote a tool file successfully. Cancel and a failed OK both
            ' leave it empty, which is how a caller can tell the outcome apart.
            Return m_ModelPath
        End Get
    End Property
    ''' <summary>Alignファイル使用するか？</summary>
    Public ReadOnly Property bAlign() As Boolean
        Get
            Return m_bAlign
        End Get
    End Property
    ''' <summary>Alignファイル姿勢</summary>
    Public ReadOnly Property AlignMatrix() As Matrix
        Get
            Return m_AlignMatrix
        End Get
    End Property

	''' <summary>
	''' Each line starting with "0," opens a new block. Only lines after the pNo-th such line are
	''' examined, or lines before the first one when pNo is 0. Within the block, every "55," row is
	''' folded into one matrix. The RobotInfo line restores the UI and ends the scan. Returns True
	''' only when that RobotInfo line was found.
	''' </summary>
	Public Function ReadTool(ByRef fPath As String, ByRef pNo As Integer) As Boolean
		Dim cl, robotNo As Integer
        Dim sr As StreamReader = Nothing
        Dim sTmp As String
        Dim s_wk As String
        Dim s As Object
        Dim bFind, bRobot As Boolean
		Dim matWk, matCnv As Matrix

		initData()

		ReadTool = False

		If File.Exists(fPath) = False Then Exit Function

		sr = New StreamReader(fPath)

		bFind = False
		bRobot = False
        sTmp = "'###RobotInfo###"
		robotNo = 0

		Do Until sr.Peek = -1
			s_wk = sr.ReadLine

			' The "0," line itself is only counted and never parsed. The ElseIf below therefore
			' sees just the lines that follow it.
			If VB.Left(s_wk, 2) = "0," Then
				robotNo = robotNo + 1

			ElseIf robotNo = pNo Then
                ' Lines after the pNo-th "0," line are examined until the RobotInfo line, where
                ' the Exit Do below ends the loop.
                If VB.Left(s_wk, 3) = "55," Then
					If bFind = False Then
						bFind = True
                        matCnv = Matrix.Identity
					End If

					' Split gives strings that are converted implicitly into the matrix cells
					' under Option Strict Off. A short row or a non-numeric cell raises an error
					' here.
					s = Split(s_wk, ",", -1, VB.CompareMethod.Text)
					matWk.M11 = s(enMf.m11) : matWk.M12 = s(enMf.m12) : matWk.M13 = s(enMf.m13) : matWk.M14 = s(enMf.m14)
					matWk.M21 = s(enMf.m21) : matWk.M22 = s(enMf.m22) : matWk.M23 = s(enMf.m23) : matWk.M24 = s(enMf.m24)
					matWk.M31 = s(enMf.m31) : matWk.M32 = s(enMf.m32) : matWk.M33 = s(enMf.m33) : matWk.M34 = s(enMf.m34)
					matWk.M41 = s(enMf.m41) : matWk.M42 = s(enMf.m42) : matWk.M43 = s(enMf.m43) : matWk.M44 = s(enMf.m44)

                    ' Each new row is multiplied on the left. After rows A then B, the result is
                    ' B×A.
                    matCnv = Matrix.Multiply(matWk, matCnv)
                    '
                    'ロボット情報
                    '
                ElseIf InStr(1, s_wk, sTmp, vbTextCompare) = 1 Then

                    ' Keeps only the comma-separated fields after the marker. That is the same
                    ' string getRobotInfo produced when the file was written.
                    s_wk = Mid(s_wk, Len(sTmp) + 1)
                    setRobotInfo(s_wk)
                    bRobot = True
                    Exit Do

                End If
            End If
        Loop

        sr.Close()

        If bFind Then
            m_AlignMatrix = matCnv
        End If
        ' When no "55," row was read, the stored matrix keeps its previous value, but alignment is
        ' switched off.
        m_bAlign = bFind

		'ロボット情報は未選択状態とする
		chkRobot.CheckState = System.Windows.Forms.CheckState.Unchecked
		cboRobot.Enabled = False
		' Controls 0 to 6 pair with labels 1 to 7, because label 0 is not tied to a value box.
		For cl = 0 To 6
			txtRobot(cl).Enabled = False
			lblRobot(cl + 1).Enabled = False
		Next

		ReadTool = bRobot

		sr = Nothing

		' Set last, so that Load skips initData and leaves the loaded values and the unchecked
		' state in place.
		m_bInit = True
	End Function

	''' <summary>
	''' Only the flag is cleared. The next createToolFile omits the "55," row, while AlignMatrix
	''' still returns the old matrix.
	''' </summary>
	Public Sub ClearAlign()

		m_bAlign = False

	End Sub

	'UPGRADE_WARNING: Form イベント frmTool.Load には、新しい動作が含まれています。 詳細は、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"' をクリックしてください。
	Private Sub frmTool_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
		Dim cl As Short

        '文言設定
		Me.Text = My.Resources.str4400
		fraRobot.Text = My.Resources.str4401
		For cl = 0 To 1 + 6
            ' Labels 0 to 7 take resource strings str4403 to str4410 in order.
            lblRobot(cl).Text = My.Resources.ResourceManager.GetString("str" & CStr(4403 + cl))
		Next
		chkRobot.Text = My.Resources.str4402
		cmdOK.Text = My.Resources.str4450
		cmdCancel.Text = My.Resources.str4451

        If Not m_bInit Then 　'dllより呼び出した場合2度目は変更をチェックから外す。
            chkRobot.CheckState = System.Windows.Forms.CheckState.Checked
        End If
        ''データ設定
        initData()
	End Sub

	''' <summary>
	''' Fills the robot list only while m_bInit is False. This prevents Load from replacing values
	''' that ReadTool already restored.
	''' </summary>
	Private Sub initData()
        Dim sr As StreamReader = Nothing
		Dim s_line As String
		Dim s As Object

		If m_bInit Then Exit Sub

		If File.Exists(My.Application.Info.DirectoryPath & "\robot.csv") = False Then
			frmMsgBox.Instance.Disp(My.Resources.str9029, MsgBoxStyle.Critical, "")
			Exit Sub
		End If

		'ロボットリスト
		cboRobot.Items.Clear()
		sr = New StreamReader(My.Application.Info.DirectoryPath & "\robot.csv")
		Do Until sr.Peek = -1

			s_line = Trim(sr.ReadLine)

			' A blank line ends the list, so entries after it are never read.
			If s_line = "" Then
				Exit Do
			End If

			s = Split(s_line, ",", -1, VB.CompareMethod.Text)
			' Skips comment lines starting with "#" and lines with fewer than three fields. The
			' selection handler uses the same test, so both see the same entries.
			If (VB.Left(s_line, 1) <> "#" And UBound(s) > 1) Then
				cboRobot.Items.Add(s(0))
			End If
		Loop

		sr.Close()
		' Selecting index 0 fires cboRobot_SelectedIndexChanged, which fills the value boxes with
		' that robot's defaults.
		cboRobot.SelectedIndex = 0
		sr = Nothing
	End Sub

	'UPGRADE_WARNING: フォームプロパティ frmTool.DefButton の設定を無視しました。
	'UPGRADE_WARNING: Form イベント cmdOK.Click には、新しい動作が含まれています。 詳細は、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"' をクリックしてください。
	Private Sub cmdOK_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdOK.Click
        Dim fPath As String

        ' Cleared first, so any early exit leaves the caller with an empty path.
        m_ModelPath = ""

		If getData() = False Then Exit Sub

		' The file name comes from GetDate inside the shared temp folder. An existing file with
		' that name is deleted by createToolFile.
		fPath = g_TempFolder & "\" & GetDate() & ".tmp"

		If createToolFile(fPath) = False Then
			Exit Sub
		End If
        m_ModelPath = fPath
        frmMake.Instance.Editing = True
        ' Reset so that the next Load treats the form as fresh and rebuilds the list.
        m_bInit = False
        Close()
    End Sub

	'UPGRADE_WARNING: フォームプロパティ frmTool.CancelButton の設定を無視しました。
	'UPGRADE_WARNING: Form イベント cmdCancel.Click には、新しい動作が含まれています。 詳細は、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"' をクリックしてください。
	Private Sub cmdCancel_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdCancel.Click

        m_ModelPath = ""
		m_bInit = False

		Close()
    End Sub

    'UPGRADE_WARNING: Combo イベント cboRobot.SelectedIndexChanged には、新しい動作が含まれています。 詳細は、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"' をクリックしてください。
	Private Sub cboRobot_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cboRobot.SelectedIndexChanged
        Dim cl As Integer
        Dim sr As StreamReader = Nothing
        Dim sTmp As String
        Dim s As Object = Nothing
        Dim bFind As Boolean
        Dim matWk As Matrix

        On Error GoTo ErrExe

        ' Dir returns an empty string when the file is absent. In that case the boxes keep their
        ' current values.
        If Dir(My.Application.Info.DirectoryPath & "\robot.csv") = "" Then
            frmMsgBox.Instance.Disp(My.Resources.str9029, MsgBoxStyle.Critical, "")
            Exit Sub
        End If

        sr = New StreamReader(My.Application.Info.DirectoryPath & "\robot.csv")
        bFind = False
        Do Until sr.Peek = -1

            sTmp = Trim(sr.ReadLine)

            ' Mirrors initData: a blank line ends the search, so types listed after it cannot
            ' match.
            If sTmp = "" Then Exit Do

            s = Split(sTmp, ",", -1, VB.CompareMethod.Text)
            If (VB.Left(sTmp, 1) <> "#" And UBound(s) > 1) Then
                'タイプ一致
                If cboRobot.Text = s(0) Then
                    bFind = True
                    Exit Do
                End If
            End If
        Loop

        ' Columns 6 to 8 give the offset and columns 9 to 11 the tilt, and protrusion is reset to
        ' 10. Column 5 becomes mntoff, and columns 2, 4 and 3 become mntpos.X, Y and Z. When no
        ' row matches, none of these values change.
        If bFind Then
            'ローカル座標の原点オフセット
            txtRobot(0).Text = s(6)
            txtRobot(1).Text = s(7)
            txtRobot(2).Text = s(8)
            'ローカル座標傾き
            txtRobot(3).Text = s(9)
            txtRobot(4).Text = s(10)
            txtRobot(5).Text = s(11)
            '突き出し
            txtRobot(6).Text = "10"
            'format
            For cl = 0 To 6
                formatTextVal(1, txtRobot(cl))
            Next

            With m_RobotInfo
                'ワールド座標位置
                .mntpos = New Vector3(s(2), s(4), s(3))    '入力はＺアップなのでYとZの入れ替え
                '工具取り付け面ｵﾌｾｯﾄ
                .mntoff = s(5)
            End With

            ' Composed as RotationZ(π) × RotationY(−π/2) × Translation(mntpos). Under row-vector
            ' convention, the rotations apply first and the translation last.
            m_RobotMatrix = Matrix.RotationZ(Math.PI)
            matWk = Matrix.RotationY(-Math.PI * 0.5)
            m_RobotMatrix = Matrix.Multiply(m_RobotMatrix, matWk)
            matWk = Matrix.Translation(m_RobotInfo.mntpos.X, m_RobotInfo.mntpos.Y, m_RobotInfo.mntpos.Z)
            m_RobotMatrix = Matrix.Multiply(m_RobotMatrix, matWk)

        End If

' Reached both after an error and by falling through. Err.Number is zero on the normal path, so
' the reader is closed either way.
ErrExe:
        If Err.Number Then
            frmMsgBox.Instance.Disp(Err.Description, MsgBoxStyle.Critical, "")
            Err.Clear()
        End If

        If Not sr Is Nothing Then
            sr.Close()
        End If
        sr = Nothing
        Exit Sub
    End Sub
	''' <summary>
	''' Field order is type, box 0, box 1, box 2, box 4, box 6, box 3, box 5, matching getRobotInfo.
	''' The combo is set first because its change handler overwrites the boxes. The saved values
	''' written afterwards therefore win.
	''' </summary>
	Private Sub setRobotInfo(ByRef sData As String)
        Dim s As Object
        Dim cl, cln As Short
		
		s = Split(sData, ",", -1, VB.CompareMethod.Text)

        ' Pads the array to 21 entries, so a short line leaves boxes empty instead of raising an
        ' index error. formatTextVal then shows those empty boxes as 0.0.
        ReDim Preserve s(20)
		
		cl = 0
        For cln = 0 To cboRobot.Items.Count - 1
			' With Option Compare Text this match ignores case. If no item matches, the selection
			' and the defaults stay unchanged.
			If VB6.GetItemString(cboRobot, cln) = s(cl) Then
                cboRobot.SelectedIndex = cln
                Exit For
            End If
        Next
        cl = cl + 1
        'ローカル座標の原点オフセット
		txtRobot(0).Text = s(cl)
		cl = cl + 1
        txtRobot(1).Text = s(cl)
        cl = cl + 1
        txtRobot(2).Text = s(cl)
        cl = cl + 1
		txtRobot(4).Text = s(cl)
        cl = cl + 1
		'突き出し
		txtRobot(6).Text = s(cl)
        cl = cl + 1
        'ローカル座標傾き
        txtRobot(3).Text = s(cl)
        cl = cl + 1
		txtRobot(5).Text = s(cl)
        cl = cl + 1

		'format
		For cln = 0 To 6
			formatTextVal(1, txtRobot(cln))
		Next
	End Sub 
	
	''' <summary>
	''' Builds the string that setRobotInfo parses back. The two must keep the same field order.
	''' </summary>
	Private Function getRobotInfo() As String
		getRobotInfo = cboRobot.Text
		getRobotInfo = getRobotInfo & "," & txtRobot(0).Text & "," & txtRobot(1).Text & "," & txtRobot(2).Text
		getRobotInfo = getRobotInfo & "," & txtRobot(4).Text & "," & txtRobot(6).Text & "," & txtRobot(3).Text & "," & txtRobot(5).Text
	End Function
	
	'UPGRADE_WARNING: Check イベント chkRobot.CheckStateChanged には、新しい動作が含まれています。 詳細は、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"' をクリックしてください。
	Private Sub chkRobot_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkRobot.CheckStateChanged
        Dim cl As Short
        Dim bEdit As Boolean

        If chkRobot.CheckState = System.Windows.Forms.CheckState.Checked Then
            bEdit = True
        Else
            bEdit = False
        End If
        cboRobot.Enabled = bEdit
        For cl = 0 To 6
            txtRobot(cl).Enabled = bEdit
            lblRobot(cl + 1).Enabled = bEdit
        Next cl
    End Sub
	
	''' <summary>
	''' Rounds the box to pCount decimals. For example, pCount 1 turns "12.345" into "12.3", and
	''' non-numeric text into "0.0".
	''' </summary>
	Private Sub formatTextVal(ByRef pCount As Short, ByRef txtVal As System.Windows.Forms.TextBox)
		Dim cl As Short
		Dim sFormat As String
		Dim dVal As Double
		
		If pCount > 0 Then
			sFormat = "0."
			For cl = 1 To pCount
				sFormat = sFormat & "0"
			Next 
		Else
			sFormat = "0"
		End If
		
		dVal = 0.0#
		If IsNumeric(txtVal.Text) = True Then
			dVal = Double.Parse(txtVal.Text)
		End If
		
		txtVal.Text = dVal.ToString(sFormat)
	End Sub
	
	''' <summary>
	''' Box values are copied into m_RobotInfo, stopping at the first invalid box. Z is reduced by
	''' the mounting offset, so 50 with mntoff 10 stores 40. Angles are converted to radians, so 90°
	''' becomes about 1.5708.
	''' </summary>
	Private Function getData() As Boolean

		getData = False

		With m_RobotInfo

			.tcppos = New Vector3(0, 0, 0)
			' check is False throughout, so negative values are accepted.
			If getInputValue(False, txtRobot(0), .tcppos.X) = False Then Exit Function
			If getInputValue(False, txtRobot(1), .tcppos.Y) = False Then Exit Function
			If getInputValue(False, txtRobot(2), .tcppos.Z) = False Then Exit Function
			If getInputValue(False, txtRobot(3), .tcpang.X) = False Then Exit Function
			If getInputValue(False, txtRobot(4), .tcpang.Y) = False Then Exit Function
			If getInputValue(False, txtRobot(5), .tcpang.Z) = False Then Exit Function

			'工具取り付け面ｵﾌｾｯﾄ
			.tcppos.Z = .tcppos.Z - .mntoff
			'度からラジアンへ
            .tcpang = Vector3.Scale(.tcpang, Math.PI / 180.0)

			If getInputValue(False, txtRobot(6), .ext) = False Then Exit Function
		End With

		getData = True
	End Function
	
	''' <summary>
	''' When validation fails, a message is shown and focus moves to the offending box, so the user
	''' can correct it in place.
	''' </summary>
	Private Function getInputValue(ByVal check As Boolean, ByVal txtVal As System.Windows.Forms.TextBox, ByRef sngVal As Single) As Boolean
		
		getInputValue = False
		If IsNumeric(txtVal.Text) = True Then
			sngVal = CSng(txtVal.Text)
			If (check And sngVal < 0) Then
				frmMsgBox.Instance.Disp(My.Resources.str9003, MsgBoxStyle.Critical, "")
			Else
				getInputValue = True
			End If
		Else
			frmMsgBox.Instance.Disp(My.Resources.str9003, MsgBoxStyle.Critical, "")
		End If
		If getInputValue = False Then
			txtVal.Focus()
		End If
	End Function
    ''' <summary>
    ''' Writes a "TCP" header, one "0," record, an optional "55," alignment row and the RobotInfo
    ''' line. This is the layout ReadTool scans when given pNo 1. It returns True only when every
    ''' write completed.
    ''' </summary>
    Private Function createToolFile(ByRef fname As String) As Boolean
        Dim cln, i, ic, j As Integer
        Dim sw As StreamWriter = Nothing
        Dim sFile, s, s_wk As String
        Dim cp(1), offset As Vector3
        Dim matWk As Matrix
        Dim sngWk As Single

		createToolFile = False

		On Error GoTo ErrExe
		
		If File.Exists(fname) Then
			File.Delete(fname)
		End If
		
		sw = New StreamWriter(fname)
		'ヘッダー
		sw.WriteLine("TCP")

        'ロボット形状

        With m_RobotInfo
            ' Reorders the offset into (Z, −X, Y) before adding the mounting position. An offset
            ' of (1,2,3) added to a zero mntpos gives (3,−1,2).
            cp(0) = New Vector3(.tcppos.Z, -.tcppos.X, .tcppos.Y)
            cp(0) = Vector3.Add(cp(0), .mntpos)

            ' Starts from (−ext, 0, 0) and rotates it about Z by −tcpang.Y, then about X by
            ' tcpang.X. TransformNormal ignores translation, so with zero angles and ext 10 the
            ' result is (−10, 0, 0).
            cp(1) = Vector3.Scale(New Vector3(-1, 0, 0), .ext)
            matWk = Matrix.RotationZ(-.tcpang.Y)
            cp(1) = Vector3.TransformNormal(cp(1), matWk)
            matWk = Matrix.RotationX(.tcpang.X)
            cp(1) = Vector3.TransformNormal(cp(1), matWk)

            ' The record carries cp(0) and then cp(1) as its last six fields.
            Call sw.WriteLine("0,0,1,6,0,0,0,0,0,0,0,0,0," & cp(0).X & "," & cp(0).Y & "," & cp(0).Z & "," & cp(1).X & "," & cp(1).Y & "," & cp(1).Z)

            '（メモ）ALIGNはエクセル出力より流用

            If m_bAlign Then
                With m_AlignMatrix
                    ' The matrix is written row by row, M11 through M44, after the "55," prefix.
                    s_wk = .M11 & "," & .M12 & "," & .M13 & "," & .M14
                    s_wk = s_wk & "," & .M21 & "," & .M22 & "," & .M23 & "," & .M24
                    s_wk = s_wk & "," & .M31 & "," & .M32 & "," & .M33 & "," & .M34
                    s_wk = s_wk & "," & .M41 & "," & .M42 & "," & .M43 & "," & .M44

                    Call sw.WriteLine("55," & s_wk)
                End With
            End If

            '
            'ロボット情報
            '
            s_wk = "'###RobotInfo###" & getRobotInfo()
            Call sw.WriteLine(s_wk)
        End With

        createToolFile = True

' Also reached on success, so the writer is always closed. On error the function stays False, and
' cmdOK then leaves ModelPath empty.
ErrExe:
		If Err.Number Then
			Call frmMsgBox.Instance.Disp(Err.Description, MsgBoxStyle.Critical, "")
			Err.Clear()
		End If

		If Not sw Is Nothing Then
			sw.Close()
		End If
		sw = Nothing
    End Function
	
	'UPGRADE_WARNING: KeyPress イベント txtRobot.KeyPress には、新しい動作が含まれています。 詳細は、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"' をクリックしてください。
	Private Sub Key_Control(ByVal eventSender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRobot.KeyPress
		'数字以外は無視する backspace通す
		If ((e.KeyChar < VB.ChrW(48) Or e.KeyChar > VB.ChrW(57)) And e.KeyChar <> vbBack And e.KeyChar <> VB.ChrW(46) And e.KeyChar <> VB.ChrW(45)) Then
			' Only the digits 0 to 9, backspace, "." and "-" reach the box. Every other key is
			' swallowed.
			e.Handled = True
		End If
	End Sub

End Class
