' Lets the user choose a folder, a date range and a header value, lists what
' CTurnGreenData.GetTurnGreenList returns for them in a grid, and imports the selected entry. The
' caller sets Mount, NowRowNo and PartsId before showing the form, and OK passes them unchanged to
' CTurnGreenData.Import. Redisplay saves the inputs to g_RegData and then fills the grid, whose
' hidden path and line-number columns are read back by OK. After the form closes, FilePath holds
' the imported file's path, or an empty string after cancel or a failed import.
Option Compare Text
Option Strict Off
Option Explicit On

Friend Class frmSelectTurnGreen
    Inherits System.Windows.Forms.Form


	''' <summary>
	''' Holds whatever the caller assigned through Mount; it is only forwarded to Import.
	''' </summary>
	Private m_Mount As String
	''' <summary>
	''' Set through NowRowNo and forwarded to Import.
	''' </summary>
	Private m_MakeDgRowNo As Integer
	Private m_PartsId As String

	''' <summary>
	''' Result read by the caller through FilePath; cleared on cancel and before each import
	''' attempt.
	''' </summary>
	Private m_TurnGreenFilePath As String


	''' <summary>
	''' Values are column indexes into dg, so their order must match the order in which the load
	''' loop adds columns.
	''' </summary>
	Private Enum TurnGreenList
		No
		Counter
		StatTime
		EndTime
		FilePath
		StartLineNo
		EndLineNo
	End Enum

	Private Shared _instance As frmSelectTurnGreen
	Public Shared ReadOnly Property Instance() As frmSelectTurnGreen
		Get
			' A closed form is disposed, so a fresh instance is built whenever the previous one
			' has been disposed.
			If _instance Is Nothing OrElse _instance.IsDisposed Then _instance = New frmSelectTurnGreen()
			Return _instance
		End Get
	End Property

	''' <summary>
	''' The property is typed Object while the field is a String, so assignments rely on the
	''' implicit conversion allowed by Option Strict Off.
	''' </summary>
	Public Property Mount As Object
		Get
			Mount = m_Mount
		End Get
		Set(value As Object)
			m_Mount = value
		End Set
	End Property

	Public Property NowRowNo As Object
		Get
			NowRowNo = m_MakeDgRowNo
		End Get
		Set(value As Object)
			' The Object value is converted to Integer here; a value that cannot be converted
			' throws at assignment.
			m_MakeDgRowNo = value
		End Set
	End Property

	Public Property PartsId As Object
		Get
			PartsId = m_PartsId
		End Get
		Set(value As Object)
			m_PartsId = value
		End Set
	End Property

	Public ReadOnly Property FilePath As Object
		Get
			FilePath = m_TurnGreenFilePath
		End Get
	End Property

	Private Sub frmSelectTurnGreen_Load(eventSender As System.Object, eventArgs As System.EventArgs) Handles MyBase.Load
		Dim i As Integer
		fraDate.Text = My.Resources.str6930
		lblStartDate.Text = My.Resources.str6931
		lblEndDate.Text = My.Resources.str6932
		lblHeaderR.Text = My.Resources.str6929
		txtHeaderR.Text = g_RegData.TurnGreenHeaderR
		btnRedisplay.Text = My.Resources.str6937

		dtpStartDate.Text = g_RegData.TurnGreenStartDate
		dtpEndDate.Text = g_RegData.TurnGreenEndDate
		txtFolder.Text = g_RegData.TurnGreenFolder
		lblReadPich.Text = My.Resources.str6933
		txtReadPitch.Text = g_RegData.TurnGreenReadPitch
		chkRecord.Text = My.Resources.str6934
		chkRecord.Checked = CBool(g_RegData.TurnGreenRecord)

		cmdOK.Text = My.Resources.str6938
		cmdCancel.Text = My.Resources.str6939

		Me.Text = My.Resources.str6935


		' Seven columns are added with the resource strings str6920 to str6926 as both name and
		' header text, giving indexes 0 to 6 that line up with TurnGreenList.
		dg.Columns.Clear()
		dg.Rows.Clear()
		For i = 0 To 6
			dg.Columns.Add(My.Resources.ResourceManager.GetString("str" & CStr(6920 + i)), My.Resources.ResourceManager.GetString("str" & CStr(6920 + i)))
		Next
		dg.Columns(TurnGreenList.No).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
		dg.Columns(TurnGreenList.Counter).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
		dg.Columns(TurnGreenList.StatTime).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
		dg.Columns(TurnGreenList.EndTime).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
		' The file path and both line-number columns are hidden but still carry the data that
		' cmdOK_Click copies into the import request.
		dg.Columns(TurnGreenList.FilePath).Visible = False
		dg.Columns(TurnGreenList.FilePath).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

		dg.Columns(TurnGreenList.StartLineNo).Visible = False
		dg.Columns(TurnGreenList.StartLineNo).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

		dg.Columns(TurnGreenList.EndLineNo).Visible = False
		dg.Columns(TurnGreenList.EndLineNo).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight


		dg.Columns(TurnGreenList.No).Width = 60
		dg.Columns(TurnGreenList.No).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
		dg.Columns(TurnGreenList.Counter).Width = 130
		dg.Columns(TurnGreenList.Counter).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
		dg.Columns(TurnGreenList.StatTime).Width = 170
		dg.Columns(TurnGreenList.StatTime).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
		dg.Columns(TurnGreenList.EndTime).Width = 170
		dg.Columns(TurnGreenList.EndTime).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
		dg.Columns(TurnGreenList.FilePath).Width = 100
		dg.Columns(TurnGreenList.FilePath).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

		dg.Columns(TurnGreenList.StartLineNo).Width = 100
		dg.Columns(TurnGreenList.StartLineNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

		dg.Columns(TurnGreenList.EndLineNo).Width = 100
		dg.Columns(TurnGreenList.EndLineNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

		dg.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
		' Sorting and resizing are disabled for every column.
		For Each col As DataGridViewColumn In dg.Columns
			col.SortMode = DataGridViewColumnSortMode.NotSortable
			col.Resizable = DataGridViewTriState.False
		Next

		dg.RowTemplate.Resizable = DataGridViewTriState.False
		For Each row As DataGridViewRow In dg.Rows
			row.Resizable = DataGridViewTriState.False
		Next

		dg.Width = 553
	End Sub



	Private Sub frmSelectTurnGreen_Shown(sender As Object, e As EventArgs) Handles Me.Shown
		Return

	End Sub

	''' <summary>
	''' Removes a single trailing separator, so "C:\data\" becomes "C:\data" and "C:\data\\" becomes
	''' "C:\data\"; a null or empty path is returned unchanged.
	''' </summary>
	Private Function PathCheck(ByRef path As String) As String
		If String.IsNullOrEmpty(path) Then Return path
		Dim Cha As String = path.Substring(path.Length - 1, 1)
		If Cha = "\" Or Cha = "/" Then
			Return path.Substring(0, path.Length - 1)
		End If
		Return path
	End Function
	Private Sub cmdRead_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles cmdRead.Click
		Dim InitDir As String
		Dim selPath As String
		InitDir = PathCheck(txtFolder.Text)
		selPath = mdlSelDir.SelectFolder(My.Resources.str6936, Me.Handle.ToInt32, InitDir)

		' An empty result from the folder dialog leaves the current folder text as it was.
		If selPath = "" Then
			Exit Sub
		End If

		selPath = PathCheck(selPath)

		txtFolder.Text = selPath
		txtFolder.Update()

	End Sub

	Private Sub btnRedisplay_Click(sender As Object, e As EventArgs) Handles btnRedisplay.Click
		showTurnGreenList()
	End Sub


	Private Sub cmdOK_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles cmdOK.Click
		Dim turnGreenData As CTurnGreenData
		Dim dispLine As CTurnGreenData.TurnGreenDispLine
		Dim startRowNo As Integer
		Dim ReadPitch As Integer

		If (dg.SelectedRows.Count = 0) Then
			Exit Sub
		End If

		dispLine = New CTurnGreenData.TurnGreenDispLine
		' Each selected row overwrites the same object, so with several rows selected dispLine
		' holds the values of the last row visited.
		For Each dr As DataGridViewRow In dg.SelectedRows
			dispLine.Number = dr.Cells(TurnGreenList.No).Value
			dispLine.Count = dr.Cells(TurnGreenList.Counter).Value
			dispLine.StartDate = dr.Cells(TurnGreenList.StatTime).Value
			dispLine.EndDate = dr.Cells(TurnGreenList.EndTime).Value
			dispLine.FilePath = dr.Cells(TurnGreenList.FilePath).Value
			dispLine.StartLineNo = dr.Cells(TurnGreenList.StartLineNo).Value
			dispLine.EndLineNo = dr.Cells(TurnGreenList.EndLineNo).Value


		Next

		turnGreenData = New CTurnGreenData


		startRowNo = 0
		' If the text is not an integer, TryParse leaves ReadPitch at 0, and "0" is the value
		' saved to the settings.
		Integer.TryParse(txtReadPitch.Text, ReadPitch)
		g_RegData.TurnGreenReadPitch = CStr(ReadPitch)
		' The saved value is in the units the user typed, and Import receives it scaled by 100, so
		' an entry of 5 is passed as 500.
		ReadPitch = ReadPitch * 100
		g_RegData.TurnGreenRecord = CStr(chkRecord.Checked)


		m_TurnGreenFilePath = ""


		' FilePath is set only when Import returns True; otherwise it stays empty.
		If turnGreenData.Import(dispLine, ReadPitch, m_MakeDgRowNo, m_PartsId, m_Mount, chkRecord.Checked) Then
			m_TurnGreenFilePath = CStr(turnGreenData.FilePath)
		End If


		Me.Close()
	End Sub


	Private Sub cmdCancel_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles cmdCancel.Click
		m_TurnGreenFilePath = ""

		Me.Close()
	End Sub

	Private Sub showTurnGreenList()
        Dim turnGreenData As CTurnGreenData
        Dim ldispLine As List(Of CTurnGreenData.TurnGreenDispLine)

        ' The comparison is made on the pickers' display text as strings under Option Compare
        ' Text, so it follows the textual order of the displayed format.
        If (dtpStartDate.Text > dtpEndDate.Text) Then
            Call Bridavel.frmMsgBox.Instance.Disp(My.Resources.str6980, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "")
            dtpStartDate.Focus()
            Exit Sub
        End If

        ' With no folder, nothing is saved and the grid keeps its current rows.
        If String.IsNullOrEmpty(txtFolder.Text) Then
            Exit Sub
        End If

        Try
            ' The inputs are saved before the list is loaded, so they persist even if loading
            ' fails.
            g_RegData.TurnGreenStartDate = dtpStartDate.Text
            g_RegData.TurnGreenEndDate = dtpEndDate.Text
            g_RegData.TurnGreenFolder = txtFolder.Text
            g_RegData.TurnGreenHeaderR = txtHeaderR.Text
            g_RegData.TurnGreenReadPitch = txtReadPitch.Text
            g_RegData.TurnGreenRecord = CStr(chkRecord.Checked)

            ' Disabling the form and calling DoEvents lets the window repaint with the wait cursor
            ' before the load runs, and the Finally block restores both on success or error.
            Me.Enabled = False
            Cursor.Current = Cursors.WaitCursor
            Application.DoEvents()

            turnGreenData = New CTurnGreenData
            ldispLine = turnGreenData.GetTurnGreenList(txtFolder.Text, txtHeaderR.Text, dtpStartDate.Text, dtpEndDate.Text)
            dg.Rows.Clear()
            Application.DoEvents()
            If ldispLine.Count > 0 Then
                For Each dispLine As CTurnGreenData.TurnGreenDispLine In ldispLine
                    dg.Rows.Add(dispLine.Number, dispLine.Count, dispLine.StartDate, dispLine.EndDate,
                                 dispLine.FilePath, dispLine.StartLineNo, dispLine.EndLineNo)
                Next
                dg.PerformLayout()

            End If
        Catch ex As Exception
            ' On any failure, the grid is emptied so it never shows a mix of old rows and a
            ' partial new list.
            Console.WriteLine(ex.Message & vbCrLf & ex.StackTrace)
            dg.Rows.Clear()
            Call Bridavel.frmMsgBox.Instance.Disp(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "")
        Finally
            Me.Enabled = True
            Cursor.Current = Cursors.Default
        End Try

	End Sub

	Private Sub formatTextVal(ByRef pCount As Short, ByRef txtVal As System.Windows.Forms.TextBox)
		Dim i As Integer
		Dim format As String
		Dim ValD As Integer

		If pCount <= 0 Then
			format = "{0}"
		Else
			format = "{0:0."
			For i = 1 To pCount
				format = format & "0"
			Next i
			format = format & "}"
		End If
		' CInt rounds a numeric entry to a whole number, so "12.6" becomes "13", and any
		' non-numeric entry clears the box.
		If (IsNumeric(txtVal.Text)) Then
			ValD = CInt(txtVal.Text)
			txtVal.Text = CStr(ValD)
		Else
			txtVal.Text = ""
		End If
	End Sub

	Private Sub txtReadPitch_Leave(sender As Object, e As EventArgs) Handles txtReadPitch.Leave
		' A count of 0 is passed because the read pitch is kept as a whole number.
		formatTextVal((0), txtReadPitch)

	End Sub
End Class
