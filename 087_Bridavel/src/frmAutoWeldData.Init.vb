' Lays out the automatic weld data form and fills it from the shared parameter tables and the XML
' job data. flexGridInit builds a one-column grid with one row per entry of the parameter table
' that m_Type selects. Each row header is the entry caption, and some rows also get a localized
' group heading in front; the grid and form are then sized from the row and column counts.
' grpbox1Init and grpbox2Init each manage one group box of label and text box pairs. With bNew
' True they position the controls and set the label captions; with bNew False they load the values
' for job m_JobNo and step m_StepNo into the text boxes, so a caller needs both calls to get
' captions and values.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Class frmAutoWeldData
    Inherits System.Windows.Forms.Form

#Region "フィールド"

#End Region

#Region "基本条件テーブル設定"
    ''' <summary>
    ''' Rebuilds the basic condition grid from scratch and resizes both the grid and the form to fit
    ''' it.
    ''' </summary>
    Private Sub flexGridInit()
        Dim ix As Short
        Dim JOB_NO As Integer
        JOB_NO = g_XmlIO.GetJobIndexByNumber(m_JobNo)
        ' Rows added later are built from RowTemplate, so every row gets this header cell type and
        ' a height of 16. That height also drives the total grid height at the end of this method.
        Grid1.RowTemplate.HeaderCell = New myGridViewRowHeaderM2()
        Grid1.RowTemplate.Height = 16

        ' Replaces the grid font with a copy whose GDI character set is 128, made by the VB6
        ' compatibility helper.
        Grid1.Font = VB6.FontChangeGdiCharSet(Grid1.Font, 128)
        Grid1.Location = New Point(350, 75)
        ' The caption label sits 10 pixels above the grid. The grid's Left edge is used again when
        ' the form width is computed.
        _lbl_0.Location = New Point(350, 65)

        ' Clearing rows and columns lets a repeated call rebuild the grid instead of appending to
        ' it. This keeps each new row's index equal to the loop counter used with Rows(ix) below.
        Grid1.Rows.Clear()
        Grid1.Columns.Clear()

        ' Stores the grid background as an OLE color integer in the form field m_BackColor.
        m_BackColor = ColorTranslator.ToOle(Grid1.BackgroundColor) 'PVステップバックカラー

        Grid1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Grid1.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Grid1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Grid1.SelectionMode = DataGridViewSelectionMode.CellSelect
        Grid1.AllowUserToAddRows = False
        Grid1.AllowUserToResizeColumns = True
        Grid1.AllowUserToResizeRows = False
        ' The en-US header column is 30 pixels wider. The header width is part of the grid width
        ' formula below.
        If My.Application.Culture.Name = "en-US" Then
            Grid1.RowHeadersWidth = 180
        Else
            Grid1.RowHeadersWidth = 150
        End If

        ' The single value column is 36 wide, the same width used per column when the grid width
        ' is computed. Sorting is disabled so rows keep their table order.
        Grid1.Columns.Add("1", "1")
        Grid1.Columns(0).Width = 36
        Grid1.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable


        '共通設定テーブル呼出
        Select Case m_Type
            Case "L", g_ITbl.mc_TYPE_M2
                With g_StdPrm
                    ' The loop bound is inclusive, so TBLCNT is the last index and not the count.
                    ' For example, TBLCNT = 24 produces 25 rows.
                    For ix = 0 To .TBLCNT
                        ' Rows with no group heading get 16 spaces in front of the caption.
                        ' Heading rows replace this with the heading text plus a padding that
                        ' differs by heading and culture.
                        Dim spc As String = Space(16)
                        Dim rc As CStdWldPrmtr.tbl
                        rc = New CStdWldPrmtr.tbl

                        ' The row is added before it is indexed at Rows(ix), because the cleared
                        ' grid makes the new row's index equal to ix.
                        Grid1.Rows.Add()

                        rc = g_StdPrm.getStdtbl(ix)
                        ' Only the rows listed here start a group (0, 2, 7, 11, 15, 19 and 22);
                        ' every other row keeps the default spaces.
                        Select Case ix
                            Case 0
                                spc = My.Resources.ResourceManager.GetString("FA_AutoWeldData_21") '"ﾌﾟﾛｾｽ"
                            Case 2
                                spc = My.Resources.ResourceManager.GetString("FA_AutoWeldData_22") '"母材"
                                spc += Space(4)
                            Case 7
                                spc = My.Resources.ResourceManager.GetString("FA_AutoWeldData_23") '"極間"
                                ' The padding length after the same heading depends on the
                                ' culture: 8 spaces for en-US and 9 otherwise.
                                If My.Application.Culture.Name = "en-US" Then
                                    spc += Space(8)
                                Else
                                    spc += Space(9)
                                End If
                            Case 11
                                spc = My.Resources.ResourceManager.GetString("FA_AutoWeldData_24") '"脚長"
                                If My.Application.Culture.Name = "en-US" Then
                                    spc += Space(4)
                                Else
                                    spc += Space(3)
                                End If
                            Case 15
                                spc = My.Resources.ResourceManager.GetString("FA_AutoWeldData_25") '"層数"
                                spc += Space(3)
                            Case 19
                                spc = My.Resources.ResourceManager.GetString("FA_AutoWeldData_26") '"溶接長"
                                If My.Application.Culture.Name = "en-US" Then
                                    spc += Space(7)
                                Else
                                    spc += Space(6)
                                End If
                            Case 22
                                spc = My.Resources.ResourceManager.GetString("FA_AutoWeldData_27") '"分割間隔"
                                spc += Space(10)
                        End Select
                        ' The header is the prefix followed by the table caption. For example, row
                        ' 3 shows 16 spaces and then its caption, while row 2 shows the base
                        ' material heading, 4 spaces and then its caption.
                        Grid1.Rows(ix).HeaderCell.Value = spc & rc.cpt

                        ' Sets iRow on the fetched entry to the grid row it is shown on.
                        rc.iRow = ix
                    Next
                End With

            ' The circular table follows the same pattern, but it has no process heading, and its
            ' group headings fall on rows 0, 5, 9, 13, 17 and 20.
            Case "C"
                With g_CrclPrm
                    For ix = 0 To .TBLCNT
                        Dim spc As String = Space(16)

                        Dim rc As CCrclWldPrmtr.tbl
                        rc = New CCrclWldPrmtr.tbl


                        Grid1.Rows.Add()
                        rc = g_CrclPrm.getCrcltbl(ix)
                        Select Case ix
                            Case 0
                                spc = My.Resources.ResourceManager.GetString("FA_AutoWeldData_22") '"母材"
                                spc += Space(4)
                            Case 5
                                spc = My.Resources.ResourceManager.GetString("FA_AutoWeldData_23") '"極間"
                                If My.Application.Culture.Name = "en-US" Then
                                    spc += Space(8)
                                Else
                                    spc += Space(9)
                                End If
                            Case 9
                                spc = My.Resources.ResourceManager.GetString("FA_AutoWeldData_24") '"脚長"
                                If My.Application.Culture.Name = "en-US" Then
                                    spc += Space(4)
                                Else
                                    spc += Space(3)
                                End If
                            Case 13
                                spc = My.Resources.ResourceManager.GetString("FA_AutoWeldData_25")
                                spc += Space(3)              '"層数"
                            Case 17
                                spc = My.Resources.ResourceManager.GetString("FA_AutoWeldData_26") '"溶接長"
                                If My.Application.Culture.Name = "en-US" Then
                                    spc += Space(7)
                                Else
                                    spc += Space(6)
                                End If
                            Case 20
                                spc = My.Resources.ResourceManager.GetString("FA_AutoWeldData_27") '"分割間隔"
                                spc += Space(10)
                        End Select
                        Grid1.Rows(ix).HeaderCell.Value = spc & rc.cpt
                        rc.iRow = ix
                    Next
                End With

            ' The "U" table rows show only the caption, with no heading or padding in front.
            Case "U"
                With g_UpwardPrm
                    For ix = 0 To .TBLCNT
                        Dim rc As CUpwardWldPrmtr.tbl
                        rc = New CUpwardWldPrmtr.tbl

                        Grid1.Rows.Add()
                        rc = g_UpwardPrm.gettbl(ix)
                        Grid1.Rows(ix).HeaderCell.Value = rc.cpt
                        rc.iRow = ix
                    Next
                End With

        End Select

        ' Cells can be edited, and new rows cannot be added by the user because AllowUserToAddRows
        ' is False.
        Grid1.ReadOnly = False
        ' Width is 36 per column plus the header width. Outside en-US this gives 1 * 36 + 150 =
        ' 186.
        Grid1.Width = (Grid1.ColumnCount * 36) + Grid1.RowHeadersWidth
        ' Height is the row count times the template height of 16. For example, 23 rows give 368.
        Grid1.Height = Grid1.RowCount * Grid1.RowTemplate.Height
        ' The form width is the grid's left edge plus twice the grid width, and its height is twice
        ' the grid height, so 216 x 400 at x = 350 gives 782 x 800.
        Me.Width = Grid1.Left + Grid1.Width * 2
        Me.Height = Grid1.Height * 2
    End Sub
#End Region

#Region "Group1"
    ''' <summary>
    ''' Sets up group box 1 with 11 label and text box pairs, _lbl1_0 to _lbl1_10 and _txt1_0 to
    ''' _txt1_10. It returns True when the whole pass succeeds. If a control lookup or data read
    ''' throws, it shows the message and returns the default False.
    ''' </summary>
    Private Function grpbox1Init(ByVal bNew As Boolean) As Boolean
        Dim ctrl As GroupBox = _grpbx_1

        ' row is the last pair index, not a count. col and Ll are the text box and label widths, H
        ' is the control height, (x, y) is the first pair's position and d is the vertical pitch.
        Dim row As Integer = 10
        Dim col As Integer = 180
        Dim Ll As Integer = 75
        Dim H As Integer = 10

        Dim x As Integer = 20
        Dim y As Integer = 20
        Dim d As Integer = 20

        Dim text As String = ""
        Dim PrmtrGroup As Integer = 1 'Group-1
        Dim i, j As Integer
        ' The group box size comes from one label plus one text box wide and all rows tall: 75 +
        ' 180 = 255 by 10 + 20 * 10 = 210.
        Dim grpW As Integer = Ll + col
        Dim grpH As Integer = H + (d * row)

        Dim JOB_NO As Integer
        ' The job index is resolved from m_JobNo once here and used for every attribute read in
        ' the bNew False pass.
        JOB_NO = g_XmlIO.GetJobIndexByNumber(m_JobNo)

        Try
            With ctrl
                If bNew = True Then
                    .Location = New Point(15, 65)
                    ' Scaled by 1.2, the box becomes CInt(306) x CInt(252), which leaves margin
                    ' around the 20-pixel inset.
                    .Size = New Size(CInt(grpW * 1.2), CInt(grpH * 1.2))
                    For i = 0 To row
                        ' Controls are looked up by name. A missing name yields Nothing, so the
                        ' property set throws, and the Catch below turns that into a message and a
                        ' False result.
                        CType(.Controls("_lbl1_" & i), Label).Size = New Size(Ll, H)
                        ' Pair i is placed at y = 20 + 20 * i, so row 10 lands at y = 220. Each
                        ' text box starts at x = 95, right after its 75-wide label.
                        CType(.Controls("_lbl1_" & i), Label).Location = New Point(x, y + (d * i))

                        CType(.Controls("_txt1_" & i), TextBox).Size = New Size(col, H)
                        CType(.Controls("_txt1_" & i), TextBox).Location = New Point(x + Ll, y + (d * i))
                        ' TabIndex follows the row number, so Tab moves down the column in order.
                        CType(.Controls("_txt1_" & i), TextBox).TabIndex = i
                    Next
                End If

                If bNew = True Then
                    For i = 0 To row Step 1
                        Select Case i
                            Case 0
                                ' Most captions come from the cpt field of the matching g_DbList
                                ' entry. Row 1 is the exception and takes its caption from a
                                ' resource string.
                                CType(.Controls("_lbl1_" & i), Label).Text = g_DbList.USER_TEMPLATE.cpt    'テンプレート
                            Case 1
                                Dim strpos As String = My.Resources.ResourceManager.GetString("FA_AutoWeldData_28") '層
                                CType(.Controls("_lbl1_" & i), Label).Text = strpos
                            Case 2
                                CType(.Controls("_lbl1_" & i), Label).Text = g_DbList.USER_GAS.cpt          'ガス
                            Case 3
                                CType(.Controls("_lbl1_" & i), Label).Text = g_DbList.USER_WIRE_TYP.cpt
                            Case 4
                                CType(.Controls("_lbl1_" & i), Label).Text = g_DbList.USER_WIRE_DIA.cpt
                            Case 5
                                CType(.Controls("_lbl1_" & i), Label).Text = g_DbList.USER_WIRE_EX.cpt
                            Case 6
                                CType(.Controls("_lbl1_" & i), Label).Text = g_DbList.USER_TORCHANGLE.cpt
                            Case 7
                                CType(.Controls("_lbl1_" & i), Label).Text = g_DbList.USER_WELDMACHINE.cpt
                            Case 8
                                CType(.Controls("_lbl1_" & i), Label).Text = g_DbList.USER_CREATOR.cpt
                            Case 9
                                CType(.Controls("_lbl1_" & i), Label).Text = g_DbList.USER_COMMENT.cpt
                            Case 10
                                CType(.Controls("_lbl1_" & i), Label).Text = g_DbList.USER_UPDATE.cpt
                        End Select
                    Next
                End If

                If bNew = False Then
                    For i = 0 To row Step 1
                        Select Case i
                            Case 0
                                ' Shows the template value and the template caption joined by two
                                ' spaces. The box is made read-only.
                                CType(.Controls("_txt1_" & i), TextBox).Text = _
                                                                    g_XmlIO.GetInstAttribute(JOB_NO, m_StepNo, g_DbList.USER_TEMPLATE.atr) _
                                                                    & "  " & g_XmlIO.GetInstAttribute(JOB_NO, m_StepNo, g_DbList.USER_TEMPLATE_CAP.atr)
                                CType(.Controls("_txt1_" & i), TextBox).ReadOnly = True
                            Case 1
                                Dim pos() As String
                                Dim str_pos As String = ""
                                ' The positions returned for this step are joined with a resource
                                ' separator between them. For example, {"a", "b", "c"} becomes "a"
                                ' & k & "b" & k & "c", and an empty array leaves the box blank. If
                                ' the call returns Nothing, reading Length throws, and the error
                                ' is reported by the Catch.
                                pos = g_XmlIO.GetWeldDataPXByIndex(JOB_NO, m_StepNo)
                                For j = 0 To (pos.Length - 1)
                                    ' The last element is added without the separator, so the text
                                    ' never ends with one.
                                    If j = pos.Length - 1 Then
                                        str_pos += pos(j)
                                    Else
                                        Dim k As String = My.Resources.ResourceManager.GetString("FA_AutoWeldData_29")
                                        str_pos += pos(j) + k
                                    End If
                                Next

                                CType(.Controls("_txt1_" & i), TextBox).Text = str_pos '層
                                CType(.Controls("_txt1_" & i), TextBox).ReadOnly = True
                            Case 2
                                ' Rows 2 to 9 each copy one attribute of the current step straight
                                ' into the box and stay editable. Only rows 0, 1 and 10 are
                                ' locked.
                                text = g_XmlIO.GetInstAttribute(JOB_NO, m_StepNo, g_DbList.USER_GAS.atr)
                                CType(.Controls("_txt1_" & i), TextBox).Text = text       'ガス
                            Case 3
                                text = g_XmlIO.GetInstAttribute(JOB_NO, m_StepNo, g_DbList.USER_WIRE_TYP.atr)
                                CType(.Controls("_txt1_" & i), TextBox).Text = text
                            Case 4
                                text = g_XmlIO.GetInstAttribute(JOB_NO, m_StepNo, g_DbList.USER_WIRE_DIA.atr)
                                CType(.Controls("_txt1_" & i), TextBox).Text = text
                            Case 5
                                text = g_XmlIO.GetInstAttribute(JOB_NO, m_StepNo, g_DbList.USER_WIRE_EX.atr)
                                CType(.Controls("_txt1_" & i), TextBox).Text = text
                            Case 6
                                text = g_XmlIO.GetInstAttribute(JOB_NO, m_StepNo, g_DbList.USER_TORCHANGLE.atr)
                                CType(.Controls("_txt1_" & i), TextBox).Text = text
                            Case 7
                                text = g_XmlIO.GetInstAttribute(JOB_NO, m_StepNo, g_DbList.USER_WELDMACHINE.atr)
                                CType(.Controls("_txt1_" & i), TextBox).Text = text
                            Case 8
                                text = g_XmlIO.GetInstAttribute(JOB_NO, m_StepNo, g_DbList.USER_CREATOR.atr)
                                CType(.Controls("_txt1_" & i), TextBox).Text = text
                            Case 9
                                text = g_XmlIO.GetInstAttribute(JOB_NO, m_StepNo, g_DbList.USER_COMMENT.atr)
                                CType(.Controls("_txt1_" & i), TextBox).Text = text
                            Case 10
                                text = g_XmlIO.GetInstAttribute(JOB_NO, m_StepNo, g_DbList.USER_UPDATE.atr)
                                CType(.Controls("_txt1_" & i), TextBox).Text = text
                                ' The update field is shown but locked like the template and
                                ' position rows.
                                CType(.Controls("_txt1_" & i), TextBox).ReadOnly = True
                        End Select
                    Next
                End If
            End With

            ' Reached only when every control lookup and attribute read succeeded.
            grpbox1Init = True
        Catch ex As System.Exception
            ' The error is only shown, not rethrown, so the caller sees it only through the False
            ' result.
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        End Try
    End Function
#End Region

#Region "Group2"
    ''' <summary>
    ''' Works like grpbox1Init, but for group box 2 with six weld symbol pairs, _lbl2_0 to _lbl2_5
    ''' and _txt2_0 to _txt2_5, and all of its text boxes stay editable.
    ''' </summary>
    Private Function grpbox2Init(ByVal bNew As Boolean) As Boolean
        Dim ctrl As GroupBox = _grpbx_2

        ' With row = 5, the box is 255 wide and 10 + 20 * 5 = 110 tall before scaling.
        Dim row As Integer = 5
        Dim col As Integer = 180
        Dim Ll As Integer = 75
        Dim H As Integer = 10

        Dim x As Integer = 20
        Dim y As Integer = 20
        Dim d As Integer = 20

        Dim text As String = ""
        Dim PrmtrGroup As Integer = 2 'Group-2
        Dim i As Integer
        Dim grpW As Integer = Ll + col
        Dim grpH As Integer = H + (d * row)
        Dim JOB_NO As Integer

        JOB_NO = g_XmlIO.GetJobIndexByNumber(m_JobNo)

        Try
            With ctrl
                If bNew = True Then
                    ' Group box 1 starts at y = 65 and is 252 tall, so it ends at 317. Placing
                    ' this box at y = 320 leaves a 3-pixel gap; changing either size or position
                    ' can make them overlap.
                    .Location = New Point(15, 320)
                    ' The height is scaled by 1.4 instead of 1.2, giving 306 x 154.
                    .Size = New Size(CInt(grpW * 1.2), CInt(grpH * 1.4))
                    For i = 0 To row
                        CType(.Controls("_lbl2_" & i), Label).Size = New Size(Ll, H)
                        CType(.Controls("_lbl2_" & i), Label).Location = New Point(x, y + (d * i))

                        CType(.Controls("_txt2_" & i), TextBox).Size = New Size(col, H)
                        CType(.Controls("_txt2_" & i), TextBox).Location = New Point(x + Ll, y + (d * i))
                        CType(.Controls("_txt2_" & i), TextBox).TabIndex = i
                    Next
                End If

                If bNew = True Then
                    For i = 0 To row
                        Select Case i
                            Case 0
                                ' The captions use the cpt fields of the weld mark, upper marks,
                                ' groove, all-around and site entries in g_DbList, in that row
                                ' order.
                                CType(.Controls("_lbl2_" & i), Label).Text = g_DbList.WELD_MARK.cpt        '溶接記号
                            Case 1
                                CType(.Controls("_lbl2_" & i), Label).Text = g_DbList.WELD_MARK_S.cpt      '溶接記号（上）
                            Case 2
                                CType(.Controls("_lbl2_" & i), Label).Text = g_DbList.WELD_MARK_S_2.cpt    '溶接記号（上）2
                            Case 3
                                CType(.Controls("_lbl2_" & i), Label).Text = g_DbList.WELD_GROOVE.cpt      '開先形状
                            Case 4
                                CType(.Controls("_lbl2_" & i), Label).Text = g_DbList.WELD_MARK_A.cpt      '溶接記号（全周）
                            Case 5
                                CType(.Controls("_lbl2_" & i), Label).Text = g_DbList.WELD_MARK_R.cpt      '現場
                        End Select
                    Next
                End If

                If bNew = False Then
                    For i = 0 To row
                        Select Case i
                            Case 0
                                ' Each row reads the atr attribute of the same g_DbList entry
                                ' whose caption was set in the bNew True pass, so captions and
                                ' values stay aligned by row.
                                text = g_XmlIO.GetInstAttribute(JOB_NO, m_StepNo, g_DbList.WELD_MARK.atr)         '溶接記号
                                CType(.Controls("_txt2_" & i), TextBox).Text = text
                            Case 1
                                text = g_XmlIO.GetInstAttribute(JOB_NO, m_StepNo, g_DbList.WELD_MARK_S.atr)       '溶接記号(上)
                                CType(.Controls("_txt2_" & i), TextBox).Text = text
                            Case 2
                                text = g_XmlIO.GetInstAttribute(JOB_NO, m_StepNo, g_DbList.WELD_MARK_S_2.atr)     '溶接記号(上)2
                                CType(.Controls("_txt2_" & i), TextBox).Text = text
                            Case 3
                                text = g_XmlIO.GetInstAttribute(JOB_NO, m_StepNo, g_DbList.WELD_GROOVE.atr)       '開先形状
                                CType(.Controls("_txt2_" & i), TextBox).Text = text
                            Case 4
                                text = g_XmlIO.GetInstAttribute(JOB_NO, m_StepNo, g_DbList.WELD_MARK_A.atr)       '溶接記号(全周)
                                CType(.Controls("_txt2_" & i), TextBox).Text = text
                            Case 5
                                text = g_XmlIO.GetInstAttribute(JOB_NO, m_StepNo, g_DbList.WELD_MARK_R.atr)       '現場
                                CType(.Controls("_txt2_" & i), TextBox).Text = text
                        End Select
                    Next
                End If
            End With

            ' Reached only when every lookup and read succeeded.
            grpbox2Init = True
        Catch ex As System.Exception
            ' Same handling as group 1: the message is shown and the function returns its default
            ' False.
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        End Try
    End Function
#End Region

End Class
