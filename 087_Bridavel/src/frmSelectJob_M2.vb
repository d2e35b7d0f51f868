Partial Public Class frmSelectJob_M2
#Disable Warning BC42105 ' Function unter sich selbst auszuwerten, führt zu einer NullReferenceException
#Disable Warning BC42105 ' Function unter sich selbst auszuwerten, führt zu einer NullReferenceException
#Disable Warning BC42105 ' Function unter sich selbst auszuwerten, führt zu einer NullReferenceException
#Disable Warning BC42105 ' Function unter sich selbst auszuwerten, führt zu einer NullReferenceException
	'*******************************************************************************
	'		M-DRGv30 BSP
	'		Klasse:  Rückgabe der result_no.
	'	Durch das Lesen der Datei wird die result_no ermittelt.
	'*******************************************************************************
	' Änderung	'Verfahrens-Daten-Liste'
	' 2005.06.27 - 1. Release
	' ***** WIN 2000 Ver.
	Const COLUM As Integer = 6 ' number of GridView colum
	Const MAX_ROWS As Integer = 10 ' maximum rows

	Private Const IDXFILE As String = "\rc30.idx" ' FileName
	
	''' <summary>
	''' Must hold exactly COLUM entries, one width per column in display order.
	''' </summary>
	Private m_wd() As Integer = {50, 160, 80, 60, 60, 110}
	Private m_JobNo As Integer

	Public ReadOnly Property GetJobNo() As Integer
		Get
			GetJobNo = m_JobNo
		End Get
	End Property
	Private Sub frmSelectJob_M2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' Stays 0 unless OK is pressed with a row selected.
		m_JobNo = 0 ' we are initializing
		Me.Text = My.Resources.FA_SelectJob_M2_01
		initDgv()

		CrtJobList()

	End Sub
	'*************************************************
	'   initialization of GridView
	'*************************************************
	Private Sub initDgv()
		' Must hold exactly COLUM headers, matching m_wd in order.
		Dim header() As String = {My.Resources.FA_SelectJob_M2_02, My.Resources.FA_SelectJob_M2_03, My.Resources.FA_SelectJob_M2_04,
		My.Resources.FA_SelectJob_M2_05, My.Resources.FA_SelectJob_M2_06, My.Resources.FA_SelectJob_M2_07}
		Dim i As Integer
		GridView.RowHeadersVisible = False

		For i = 0 To COLUM - 1
			GridView.Columns.Add(header(i), header(i))
			GridView.Columns(i).Width = CInt(m_wd(i))
		Next i
		GridView.AllowUserToAddRows = False
		GridView.AllowUserToDeleteRows = False

		For i = 0 To COLUM - 1
			GridView.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable 'NOT-soring
			GridView.Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
		Next i

		GridView.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
		GridView.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
		GridView.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
		GridView.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
		GridView.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
		GridView.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

		GridView.AllowUserToResizeColumns = False 'not change size the colums
		GridView.AllowUserToResizeRows = False ' NOT change size the rows
		'set the GridView density
		DgvSize()

		'	Set Textbox
		txtFolder.Text = g_RegData.JobsPath(9)
		If Not String.IsNullOrEmpty(txtFolder.Text) Then
			' Puts the caret at the end so the tail of a long path is visible.
			txtFolder.Select(txtFolder.Text.Length, 0)
		End If

	End Sub
	'-------------------------------------------------------------------------------
	' Detail   : Change density of GridView
	' Code Area:
	' Date     : 21.07.2013
	'-------------------------------------------------------------------------------
	Private Sub DgvSize()

		Dim i, wh, wv As Integer
		wh = 0
		wv = 0

		For i = 0 To COLUM - 1
			' Width sums the column widths: 50+160+80+60+60+110 = 520, and 540 after the extra 20
			' below.
			wh = wh + m_wd(i)
		Next i

		' Fits MAX_ROWS data rows plus the header row: 21 * (10 + 1) = 231, plus 2 = 233 pixels.
		wv = GridView.RowTemplate.Height * (MAX_ROWS + 1)

		GridView.Width = wh + 20
		GridView.Height = wv + 2
	End Sub
	'*************************************************
	' Select Folder
	'*************************************************
	Private Sub ButRead_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButRead.Click

		Dim i As Integer
		Dim temp As String
		temp = SelectFolder(txtFolder.Text)
		' An empty result means the folder dialog was cancelled, so the current list is kept.
		If String.IsNullOrEmpty(temp) Then
			Exit Sub
		End If
		txtFolder.Text = temp
		If Not String.IsNullOrEmpty(temp) Then
			txtFolder.Select(txtFolder.Text.Length, 0)
		End If

		' select folder OK
		For i = 0 To GridView.Rows.Count - 1
			' Count is read once when the loop starts, and each removal shifts the rows up, so
			' always removing index 0 clears every row. Removing at i would skip rows.
			GridView.Rows.RemoveAt(0)
		Next i

		CrtJobList()
	End Sub
	Private Sub txtFolder_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtFolder.KeyDown
		Dim i As Integer
		If eventArgs.KeyCode <> Keys.Enter Then
			Exit Sub
		End If
		For i = 0 To GridView.Rows.Count - 1
			GridView.Rows.RemoveAt(0)
		Next i

		CrtJobList()
	End Sub
	'*************************************************
	'   Select Folder
	'*************************************************
	Private Function SelectFolder(ByVal folder As String) As String
		SelectFolder = ""
		'ダイアログボックスの説明を設定する
		Dim fbd As New FolderBrowserDialog
		fbd.Description = My.Resources.FA_SelectJob_M2_08
		'デフォルトのフォルダを設定する
		fbd.SelectedPath = folder
		'[新しいフォルダーの作成]ボタンを表示しない
		fbd.ShowNewFolderButton = False
		'ダイアログを表示する
		If fbd.ShowDialog(Me) = DialogResult.OK Then
			SelectFolder = fbd.SelectedPath
		End If

		fbd.Dispose()
	End Function
	'*************************************************
	'   Button OK of this form
	'*************************************************
	Private Sub ButOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButOK.Click
		Dim row As Integer

		' selected ? 
		If GridView.SelectedCells.Count < 1 Then
			' With no row selected, OK does nothing and the dialog stays open.
			Exit Sub ' not selected
		End If
		' With MultiSelect off and full-row selection, the first selected cell gives the one
		' selected row.
		row = GridView.SelectedCells(0).RowIndex

		' The job number is taken from column 0 of the selected row.
		m_JobNo = CInt(GridView.Rows(row).Cells(0).Value) ' result_no= cell(0)

		' The folder is saved only on OK, so Cancel keeps the previously remembered folder.
		g_RegData.JobsPath(9) = txtFolder.Text
		' Save: Folder
		DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub

	'*************************************************
	' Button Cancel of this form
	'*************************************************
	Private Sub ButCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButCancel.Click

		DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()

	End Sub

	Private Sub frmSelectJob_M2_Move(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Move

		frmView.Instance.rendering()
	End Sub
End Class
