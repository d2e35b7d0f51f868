' Pushes edits made on the weld-data form back into the job's XML attributes, and rebuilds the
' grid where each column is one weld path and each row is one weld parameter. Text boxes are
' checked on Validated, then setWeldAtr maps the label caption to an attribute and writes it
' through g_XmlIO. RenewGrid reloads the move type, resizes the columns to the stored path count,
' fills the cells, resizes the form and finally calls renewMenu. The selection helpers reduce
' Grid1's selected cells to distinct column (path) indexes, which renewMenu and ResetSelect use to
' enable menu items and paint columns. m_bRenewing and m_bRenewGriding are shared flags that keep
' resize handling and re-entrant grid rebuilds out while a rebuild runs.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmAutoWeldData
	Inherits System.Windows.Forms.Form
    'インスタンス名＋_txt＋最下位の数字2桁をコントロール名とし、textboxにてデータ編集される場合（右クリックの"Edit"メニューOFF）の処理
    Private Sub ChangeTxtData(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _txt1_2.Validated, _txt1_3.Validated, _txt1_4.Validated, _txt1_5.Validated, _txt1_6.Validated, _txt1_7.Validated, _txt1_8.Validated, _txt1_9.Validated, _txt1_10.Validated, _txt2_0.Validated, _txt2_1.Validated, _txt2_2.Validated, _txt2_3.Validated, _txt2_4.Validated, _txt2_5.Validated

        Dim AttName As String = ""      'データベースのコメント
        Dim LaName As String = ""       'ラベル名
        Dim InstNum As Integer          '最下位の数字２桁
        Dim tbox As TextBox
        Dim wrkgrpbx As GroupBox = _grpbx_1    'デフォルト
        Dim strName As String
        Dim inst_name As Integer        'インスタンス名
        Dim bInp As Boolean

        Try
            'コントロール名を求める
            tbox = sender
            ' The control name carries the group and field numbers: for "_txt1_10", Mid(…,5,1)
            ' gives "1" and Mid(…,7,2) gives "10". For "_txt2_3", Mid(…,7,2) gives "3". Option
            ' Strict Off lets these strings convert implicitly to Integer.
            strName = tbox.Name
            inst_name = Mid(strName, 5, 1)
            InstNum = Mid(strName, 7, 2)
            '対象となるインスタンス
            Select Case inst_name
                Case 1
                    wrkgrpbx = _grpbx_1
                Case 2
                    wrkgrpbx = _grpbx_2
            End Select
            '
            With wrkgrpbx
                ' The label with the same suffix sits in the same group box, and its caption is
                ' the key that setWeldAtr matches against the attribute table's cpt values.
                LaName = CType(.Controls("_lbl" & inst_name & "_" & InstNum), System.Windows.Forms.Label).Text
                AttName = CType(.Controls("_txt" & inst_name & "_" & InstNum), System.Windows.Forms.TextBox).Text
            End With
            '入力制限===========
            With g_DbList
                ' Each field gets either a length cap of 16 or a numeric range taken from
                ' g_DbList. Any combination not listed, such as group 1 field 10, leaves bInp
                ' False, so nothing is written.
                Select Case inst_name
                    Case 1
                        Select Case InstNum
                                'Workpart thickness(mm)
                            Case 2
                                bInp = clsInpComm.ChkInpTextLength(tbox, 16)
                                'Vehicle No.
                            Case 3
                                bInp = clsInpComm.ChkInpTextLength(tbox, 16)
                                'Wire diameter(mm)
                            Case 4
                                bInp = clsInpComm.ChkInputNumber(tbox, CInt(.USER_WIRE_DIA.min), CInt(.USER_WIRE_DIA.max), False)
                                'Stick Out(mm)
                            Case 5
                                bInp = clsInpComm.ChkInputNumber(tbox, CInt(.USER_WIRE_EX.min), CInt(.USER_WIRE_EX.max), False)
                                'Torch Angle(deg)
                            Case 6
                                bInp = clsInpComm.ChkInputNumber(tbox, CInt(.USER_TORCHANGLE.min), CInt(.USER_TORCHANGLE.max), False)
                                'Joint No.
                            Case 7
                                bInp = clsInpComm.ChkInpTextLength(tbox, 16)
                                'Comment
                            Case 8
                                bInp = clsInpComm.ChkInpTextLength(tbox, 16)
                            Case 9
                                bInp = clsInpComm.ChkInpTextLength(tbox, 16)
                            Case 10
                        End Select
                    Case 2
                        Select Case InstNum
                            Case 0
                                bInp = clsInpComm.ChkInpTextLength(tbox, 16)
                            Case 1, 2
                                'Weld mark(mm)
                                bInp = clsInpComm.ChkInputNumber(tbox, CInt(.WELD_MARK_S.min), CInt(.WELD_MARK_S.max), False)
                            Case 3
                                'Weld groove(deg)
                                bInp = clsInpComm.ChkInputNumber(tbox, CInt(.WELD_GROOVE.min), CInt(.WELD_GROOVE.max), False)
                            Case 4
                                'Interval from start(mm)
                                bInp = clsInpComm.ChkInputNumber(tbox, CInt(.WELD_MARK_A.min), CInt(.WELD_MARK_A.max), False)
                            Case 5
                                'Interval(mm)
                                bInp = clsInpComm.ChkInputNumber(tbox, CInt(.WELD_MARK_R.min), CInt(.WELD_MARK_R.max), False)
                        End Select
                End Select
            End With
            '==================================================================
            If bInp Then
                ' The value is stored only when the check passes. The job is still flagged as
                ' edited on the next line either way.
                setWeldAtr(LaName, tbox.Text)
            End If
            frmAutoJobList.Instance.g_bEditJob = True
        Catch ex As Exception
            ' Any exception, including a failed name-to-number conversion or a missing label, is
            ' shown as a message box on the default desktop instead of propagating out of the
            ' Validated event.
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        End Try
    End Sub
    ''' <summary>
    ''' Writes one instance attribute of the current job and step. The attribute is chosen by
    ''' matching the label caption to the cpt field of the standard table or of the M2 table,
    ''' depending on m_Type. The result is always True.
    ''' </summary>
    Private Function setWeldAtr(ByVal lbl As String, ByVal str As String) As Boolean
        Dim n As Integer
        Dim vDmyStr(0) As String
        Dim vDummy(3) As String
        Dim nCnt As Integer
        Dim maxcnt As Integer
        Dim jobIndx As Integer

        jobIndx = g_XmlIO.GetJobIndexByNumber(m_JobNo)

        If m_Type <> g_ITbl.mc_TYPE_M2 Then
            maxcnt = g_DbList.mc_tblcont
            ' The loop runs through every entry without exiting early, so a caption that appears
            ' twice resolves to the last match. If nothing matches, n stays 0 and row 0's
            ' attribute receives the value.
            For nCnt = 0 To maxcnt
                If lbl = g_DbList.getAttrtbl(nCnt).cpt Then
                    n = nCnt
                End If
            Next nCnt
        Else
            maxcnt = g_DbList.mc_tblcont_M2
            For nCnt = 0 To maxcnt
                If lbl = g_DbList.getAttrtblM2(nCnt).cpt Then
                    n = nCnt
                End If
            Next nCnt
        End If

        If m_Type <> g_ITbl.mc_TYPE_M2 Then
            g_XmlIO.SetInstAttribute(jobIndx, m_StepNo, g_DbList.getAttrtbl(n).atr, str)
        Else
            g_XmlIO.SetInstAttribute(jobIndx, m_StepNo, g_DbList.getAttrtblM2(n).atr, str)
        End If

        Return True

    End Function
    '
    Public Sub AddNewPathData(ByVal JobIndex As Integer, ByVal lStep As Integer, ByVal MovType As String)
        Dim nCnt As Integer
        Dim i As Integer
        Dim isM2 As Boolean = False

        Select Case MovType
            Case "L"
                With g_StdPrm
                    For nCnt = 0 To .TBLCNT
                        g_XmlIO.setWldAtrbyIndx(JobIndex, lStep, 0, g_ITbl.m_WeldGroup.mc_TypeNameStdWeld, .getStdtbl(nCnt).atr, .getStdtbl(nCnt).defo, False)
                    Next nCnt
                End With
            Case g_ITbl.mc_TYPE_M2
                isM2 = True
                With g_StdPrm
                    ' M2 reuses the standard table's rows but stops at TBLCNT_M2, and it passes
                    ' isM2 so the values go to the M2 weld type name.
                    For nCnt = 0 To .TBLCNT_M2
                        g_XmlIO.setWldAtrbyIndx(JobIndex, lStep, 0, g_ITbl.mc_TypeNameWeld_M2, .getStdtbl(nCnt).atr, .getStdtbl(nCnt).defo, isM2)
                    Next nCnt
                End With
            Case "C"
                With g_CrclPrm
                    For nCnt = 0 To .TBLCNT
                        g_XmlIO.setWldAtrbyIndx(JobIndex, lStep, 0, g_ITbl.m_WeldGroup.mc_TypeNameStdWeld, .getCrcltbl(nCnt).atr, .getCrcltbl(nCnt).defo, False)
                    Next nCnt
                End With
            Case "U"
                With g_UpwardPrm
                    For i = 0 To .TBLCNT
                        g_XmlIO.setWldAtrbyIndx(JobIndex, lStep, 0, g_ITbl.m_WeldGroup.mc_TypeNameUpwardWeld, .gettbl(i).atr, .gettbl(i).defo, False)
                    Next i
                End With
        End Select
        ' Runs after the defaults are written so the pass numbering takes in the new path.
        g_XmlIO.CollectWeldPassNumber(JobIndex, lStep, isM2)

    End Sub

    ''' <summary>
    ''' Rebuilds Grid1 from the XML for m_JobNo/m_StepNo. m_bRenewGriding makes a nested call return
    ''' at once while a rebuild is running.
    ''' </summary>
    Public Sub RenewGrid()
        If m_bRenewGriding Then Return
        m_bRenewGriding = True
        Dim i As Integer
        Dim jj As Integer
        Dim PathCount As Integer
        Dim bRenewingBak As Boolean
        Dim bml As Boolean
        Dim JobIndex As Integer
        Dim isM2 As Boolean = False
        Dim nIdx As Integer

        JobIndex = g_XmlIO.GetJobIndexByNumber(m_JobNo)
        ' The move type is read from the XML each time. When it differs from m_Type, flexGridInit
        ' runs before anything is filled.
        If m_Type <> g_XmlIO.GetInstAttribute(JobIndex, m_StepNo, g_DbList.USER_MOVETYPE.atr) Then
            m_Type = g_XmlIO.GetInstAttribute(JobIndex, m_StepNo, g_DbList.USER_MOVETYPE.atr)
            flexGridInit()
        End If

        If m_Type = g_ITbl.mc_TYPE_M2 Then
            isM2 = True
        End If
        PathCount = g_XmlIO.GetWeldPathCount(g_XmlIO.GetJobIndexByNumber(m_JobNo), m_StepNo, isM2)
        UpdatePathCount(JobIndex, m_StepNo, isM2)

        ' With no stored paths, the grid is cut down to its first column and only path index 0 is
        ' shown there. This branch does not call renewMenu or resize the form.
        If PathCount = 0 Then
            For i = 1 To Grid1.Columns.Count - 1
                ' Removing at index 1 each time keeps column 0 while the later columns shift down.
                ' The count is fixed when the loop starts, so exactly Count-1 columns go.
                Grid1.Columns.RemoveAt(1)
            Next i

            Select Case m_Type
                Case "L"
                    With g_StdPrm
                        For i = 0 To .TBLCNT
                            With .getStdtbl(i)
                                Grid1.Rows(i).Cells(0).Value = strRevision(CShort(i), 0, g_XmlIO.getWeldAtrbyIndx(JobIndex, m_StepNo, 0, .atr, False), False, bml)
                            End With
                        Next i
                    End With
                Case g_ITbl.mc_TYPE_M2
                    With g_StdPrm
                        For i = 0 To .TBLCNT
                            With .getStdtbl(i)
                                Grid1.Rows(i).Cells(0).Value = strRevision(CShort(i), 0, g_XmlIO.getWeldAtrbyIndx(JobIndex, m_StepNo, 0, .atr, True), False, bml)
                            End With
                        Next i
                    End With
                Case "C"
                    With g_CrclPrm
                        For i = 0 To .TBLCNT
                            With .getCrcltbl(i)
                                Grid1.Rows(i).Cells(0).Value = strRevision(CShort(i), 0, g_XmlIO.getWeldAtrbyIndx(JobIndex, m_StepNo, 0, .atr, False), False, bml)
                            End With
                        Next i
                    End With
                Case "U"
                    With g_UpwardPrm
                        For i = 0 To .TBLCNT
                            With .gettbl(i)
                                Grid1.Rows(i).Cells(0).Value = strRevision(CShort(i), 0, g_XmlIO.getWeldAtrbyIndx(JobIndex, m_StepNo, 0, .atr, False), False, bml)
                            End With
                        Next i
                    End With

            End Select
            m_bRenewGriding = False
        Else
            ' Surplus columns are removed at index PathCount over and over. m_bRenewing is raised
            ' during this so the Resize handler does nothing, and its previous value is restored
            ' afterward.
            If PathCount < Grid1.Columns.Count Then
                bRenewingBak = m_bRenewing
                m_bRenewing = True
                For i = PathCount To Grid1.Columns.Count - 1
                    Grid1.Columns.RemoveAt(PathCount)
                Next i
                m_bRenewing = bRenewingBak
            Else
                For i = Grid1.Columns.Count To PathCount - 1
                    ' Each added column is 36 pixels wide and not sortable, which keeps the column
                    ' order the same as the path order.
                    Dim cc As New DataGridViewTextBoxColumn
                    cc.SortMode = DataGridViewColumnSortMode.NotSortable
                    cc.Width = 36
                    cc.HeaderText = CStr(i + 1)
                    nIdx = Grid1.Columns.Add(cc)
                    Grid1.Columns(nIdx).SortMode = DataGridViewColumnSortMode.NotSortable
                Next i
            End If

            ' Headers are renumbered from 1 after any removal, so column i always reads i+1.
            For i = 0 To Grid1.Columns.Count() - 1
                Grid1.Columns(i).HeaderText = CStr(i + 1)
            Next i

            m_bRenewing = True
            Select Case m_Type
                Case "L"
                    ' The cell at row jj, column i holds row jj's attribute for path i, formatted
                    ' by strRevision. The outer loop runs over paths and the inner loop over table
                    ' rows.
                    For i = 0 To PathCount - 1
                        With g_StdPrm
                            For jj = 0 To .TBLCNT
                                Dim tt As New CStdWldPrmtr.tbl
                                tt = .getStdtbl(jj)
                                ' iRow is set on the local tt only; the attribute name is then
                                ' read from tt.
                                tt.iRow = jj
                                Grid1.Rows(jj).Cells(i).Value = strRevision(CShort(jj), CShort(i), g_XmlIO.getWeldAtrbyIndx(JobIndex, m_StepNo, i, tt.atr, False), False, bml)
                            Next jj
                        End With
                    Next i
                Case g_ITbl.mc_TYPE_M2
                    For i = 0 To PathCount - 1
                        With g_StdPrm
                            For jj = 0 To .TBLCNT
                                Dim tt As New CStdWldPrmtr.tbl
                                tt = .getStdtbl(jj)
                                tt.iRow = jj
                                Grid1.Rows(jj).Cells(i).Value = strRevision(CShort(jj), CShort(i), g_XmlIO.getWeldAtrbyIndx(JobIndex, m_StepNo, i, tt.atr, True), False, bml)
                            Next jj
                        End With
                    Next i
                Case "C"
                    For i = 0 To PathCount - 1
                        With g_CrclPrm
                            For jj = 0 To .TBLCNT
                                Dim tt As New CCrclWldPrmtr.tbl
                                tt = .getCrcltbl(jj)
                                tt.iRow = jj
                                Grid1.Rows(jj).Cells(i).Value = strRevision(CShort(jj), CShort(i), g_XmlIO.getWeldAtrbyIndx(JobIndex, m_StepNo, i, tt.atr, False), False, bml)
                            Next jj
                        End With
                    Next i
                Case "U"
                    Dim nVstepNo As Integer
                    For i = 0 To PathCount - 1
                        With g_UpwardPrm
                            For jj = 0 To .TBLCNT
                                Dim tt As New CUpwardWldPrmtr.tbl
                                tt = .gettbl(jj)
                                tt.iRow = jj
                                Grid1.Rows(jj).Cells(i).Value = strRevision(CShort(jj), CShort(i), g_XmlIO.getWeldAtrbyIndx(JobIndex, m_StepNo, i, tt.atr, False), False, bml)
                            Next jj
                        End With
                    Next i
                    '非表示に-----vstep numberで分岐する----------------
                    nVstepNo = CInt(g_XmlIO.GetInstAttribute(JobIndex, m_StepNo, g_DbList.USER_TEMPLATE.atr))
                    If nVstepNo = 3002 Then
                        For i = g_UpwardPrm.X3.iRow To g_UpwardPrm.TBLCNT - 2
                            Grid1.Rows(i).Visible = False
                        Next i
                    ElseIf nVstepNo = 3003 Then
                        For i = g_UpwardPrm.X4.iRow To g_UpwardPrm.TBLCNT - 2
                            Grid1.Rows(i).Visible = False
                        Next i
                    ElseIf nVstepNo = 3004 Then
                        For i = g_UpwardPrm.X5.iRow To g_UpwardPrm.TBLCNT - 2
                            Grid1.Rows(i).Visible = False
                        Next i
                    End If
            End Select

            ' The grid is sized for ten columns of column 0's width plus the row headers, so more
            ' paths than that need the horizontal scroll bar. For example, with 20 rows of 22 px
            ' and a 23 px header, the height is CInt((440+23)*1.1) = 509.
            Grid1.MaximumSize = New Size(Grid1.Columns(0).Width * 10 + Grid1.RowHeadersWidth, CInt((Grid1.RowTemplate.Height * Grid1.RowCount + Grid1.ColumnHeadersHeight) * 1.1))
            Grid1.Size = Grid1.MaximumSize
            Grid1.ScrollBars = ScrollBars.Horizontal
            Grid1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            Grid1.AllowUserToResizeColumns = False
            Grid1.AllowUserToResizeRows = False
            Grid1.ScrollBars = ScrollBars.Horizontal
            ' The form is sized around the grid: its width adds _grpbx_1 plus 120 px and its
            ' height adds _grpbx_2. The Resize handler then clamps these against its limits.
            Me.Width = Grid1.Width + _grpbx_1.Width + 120
            Me.Height = Grid1.Height + _grpbx_2.Height
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle

            ' M2 steps use their own group box layouts and are the only ones that show ButBevel.
            If m_Type = g_ITbl.mc_TYPE_M2 Then
                Call grpbox1Init_M2(False)
                Call grpbox2Init_M2(False)
                ButBevel.Visible = True
            Else
                Call grpbox1Init(False)
                Call grpbox2Init(False)
                ButBevel.Visible = False
            End If
            ' m_bRenewing is cleared only after the resizing and group box setup are done, so
            ' resize events raised along the way are ignored.
            m_bRenewing = False
            renewMenu()
            m_bRenewGriding = False
        End If
    End Sub


    '-------------------------------------------------------------------------------
    ' 機能   : Grid1の右クリックメニュー処理
    '
    ' 返り値 : None
    '
    ' 修正 : 2005/5/31
    '
    '-------------------------------------------------------------------------------

    Private Sub renewMenu()

        ' Enable rules are applied in layers, and later blocks only switch items off. Exceptions
        ' are items 8 and 9, which the copy check below can switch on again, and item 4, which is
        ' decided only when a selection exists and otherwise keeps its earlier state.
        If getSelectPathCount() = 0 Then
            mnSubEdit(0).Enabled = True
            mnSubEdit(1).Enabled = False
            mnSubEdit(3).Enabled = False
            mnSubEdit(6).Enabled = False
            mnSubEdit(7).Enabled = False
            mnSubEdit(8).Enabled = False
            mnSubEdit(9).Enabled = False
        Else
            mnSubEdit(0).Enabled = True
            mnSubEdit(1).Enabled = True
            mnSubEdit(3).Enabled = True
            mnSubEdit(6).Enabled = True
            mnSubEdit(7).Enabled = True
            mnSubEdit(8).Enabled = True
            mnSubEdit(9).Enabled = True
        End If

        ' Fifty columns is the cap. At 50 or more, items 0 and 1 are disabled.
        If Grid1.Columns.Count > 49 Then
            mnSubEdit(0).Enabled = False
            mnSubEdit(1).Enabled = False
        End If

        ' Items 3 and 7 stay off when there is one column or when every column is selected.
        If Grid1.Columns.Count = 1 OrElse Grid1.Columns.Count = getSelectPathCount() Then
            mnSubEdit(3).Enabled = False
            mnSubEdit(7).Enabled = False
        End If

        If getSelectPathCount() > 0 Then
            'Edit-Copy メニューの制限
            If g_XmlIO.GetCopyPathEnable() = 0 Then
                mnSubEdit(8).Enabled = False
                mnSubEdit(9).Enabled = False
            Else
                ' Item 8 is allowed only if the copied count plus the current columns stays at 50
                ' or less. For example, 48 columns plus 3 copied gives 51, so it is disabled. Item
                ' 9 uses the highest selected column index instead of the column count.
                If g_XmlIO.GetCopyPathEnable() + Grid1.Columns.Count > 50 Then
                    mnSubEdit(8).Enabled = False
                Else
                    mnSubEdit(8).Enabled = True
                End If
                If g_XmlIO.GetCopyPathEnable() + GetMaxSelectedNum() > 50 Then
                    mnSubEdit(9).Enabled = False
                Else
                    mnSubEdit(9).Enabled = True
                End If

            End If
            ' Item 4 depends on deleted paths: it is off when this job and step have none.
            ' Otherwise it is on unless GetTotalNumDelPath(1) plus the current columns exceeds 50.
            If g_XmlIO.GetTotalNumDelPathThisJob(CStr(m_JobNo), CStr(m_StepNo)) = 0 Then
                mnSubEdit(4).Enabled = False
            Else
                If g_XmlIO.GetTotalNumDelPath(1) + Grid1.Columns.Count > 50 Then
                    mnSubEdit(4).Enabled = False
                Else
                    mnSubEdit(4).Enabled = True
                End If
            End If

        End If

        ' Upward-type steps always have items 0, 6, 7 and 8 switched off, whatever the earlier
        ' checks decided.
        If m_Type = "U" Then
            mnSubEdit(0).Enabled = False
            mnSubEdit(6).Enabled = False
            mnSubEdit(7).Enabled = False
            mnSubEdit(8).Enabled = False
        End If

        ' Buttons 1 to 4 mirror menu items 0, 6, 7 and 8, but only while m_OpeEnable is set.
        If m_OpeEnable Then
            _Btn1.Enabled = mnSubEdit(0).Enabled
            _Btn2.Enabled = mnSubEdit(6).Enabled
            _Btn3.Enabled = mnSubEdit(7).Enabled
            _Btn4.Enabled = mnSubEdit(8).Enabled
        End If

    End Sub
    '===============================================================================
    ' NAME : Form frmAutoWeldData Event Resize
    ' INPUT : sender :
    '           : e : 
    ' CREATE : 2005/10/5
    '===============================================================================
    Private Sub frmAutoWeldData_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize

        Dim myHeight As Integer
        Dim myTypName As String

        ' myHeight is assigned again inside the Normal case, so this value matters only if the
        ' type matches none of the cases.
        myHeight = m_MaxFormSizeY

        ' Skipped while RenewGrid is resizing the form, so its own Width/Height changes are not
        ' clamped halfway through.
        If m_bRenewing Then Exit Sub
        Select Case WindowState
            Case System.Windows.Forms.FormWindowState.Normal

                ' Zero limits are replaced with defaults: minimum width 400, maximum heights 700.
                If m_MinFormSizeX = 0 Then m_MinFormSizeX = 400
                If m_MaxFormSizeY = 0 Then m_MaxFormSizeY = 700
                If m_MaxFormSizeUY = 0 Then m_MaxFormSizeUY = 700

                myTypName = m_Type
                Select Case myTypName
                    Case "L", g_ITbl.mc_TYPE_M2
                        myHeight = m_MaxFormSizeY
                    Case "C"
                        myHeight = m_MaxFormSizeY
                    Case "U"
                        myHeight = m_MaxFormSizeUY
                End Select

                ' Height is kept between 125 and the type's maximum, with U types using
                ' m_MaxFormSizeUY. The grid then fills the client area above the button row, with
                ' a 24 px margin.
                If Me.Height > myHeight Then Me.Height = myHeight
                If Me.Height < 125 Then Me.Height = 125
                If Me.Width < m_MinFormSizeX Then Me.Width = m_MinFormSizeX
                Grid1.Height = Me.ClientRectangle.Height - _Btn1.Height - 24
                Grid1.Width = Me.ClientRectangle.Width
        End Select
    End Sub

    Private Sub frmAutoWeldData_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        ' The modifier bits of KeyData sit from &H10000 upward, so integer division gives the
        ' VB6-style shift mask: 1 for Shift, 2 for Ctrl, 4 for Alt.
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        ' Every key pressed on this form is passed to the job window's speed control.
        Call frmAutoJobWindow.Instance.SpeedCtrl(KeyCode)

    End Sub

    '--------------------------------------------------------------------------
    Public Function GetSelectCount() As Integer

        Dim i As Integer
        Dim j As Integer
        ' The array has ColumnCount+1 slots and is indexed by column, so each column is marked
        ' once however many of its cells are selected.
        Dim tmp(Grid1.ColumnCount) As Integer

        If Grid1.SelectedCells.Count = 0 Then
            GetSelectCount = 0
            Exit Function
        End If

        j = 0
        For i = 0 To Grid1.SelectedCells.Count - 1
            tmp(Grid1.SelectedCells(i).ColumnIndex) = -1
        Next

        For i = 0 To Grid1.ColumnCount - 1
            If tmp(i) = -1 Then
                j = j + 1
            End If
        Next

        Return j

    End Function


    ''' <summary>
    ''' Returns the distinct selected column indexes in ascending order, built by marking columns
    ''' and scanning upward. For example, a selection in columns 3 and 1 returns {1, 3}. With no
    ''' selection, the result is the one-element array {0}.
    ''' </summary>
    Public Function GetSelectedNumbers() As Integer()

        Dim i As Integer, j As Integer
        Dim tmp(0) As Integer
        Dim tmp1(Grid1.ColumnCount) As Integer

        If Grid1.SelectedCells.Count = 0 Then
            Return tmp
        End If
        If GetSelectCount() = 0 Then
            tmp(0) = 0
            Return tmp
        End If
        For i = 0 To Grid1.SelectedCells.Count - 1
            tmp1(Grid1.SelectedCells(i).ColumnIndex) = 1
        Next

        j = 0
        ' The scan runs up to ColumnCount inclusive, which tmp1 allows because it has
        ' ColumnCount+1 slots.
        For i = 0 To Grid1.ColumnCount
            If tmp1(i) = 1 Then
                ReDim Preserve tmp(j)
                tmp(j) = i
                j += 1
            End If
        Next

        Return tmp

    End Function

    ''' <summary>
    ''' Gives the highest selected column index, the last entry of the ascending list. With nothing
    ''' selected, it gives the last column's index instead.
    ''' </summary>
    Public Function GetMaxSelectedNum() As Integer

        If GetSelectCount() = 0 Then
            Return Grid1.ColumnCount - 1
        End If
        Dim tmp() As Integer = GetSelectedNumbers()
        Return tmp(GetSelectCount() - 1)

    End Function

    ''' <summary>
    ''' True when two or more columns are selected with a gap between them. For {1, 2, 4}, the count
    ''' is 3 but the span is 4-1+1 = 4, so True. For {1, 2, 3}, the count equals the span, so False.
    ''' </summary>
    Public Function GetDiscontinuitySelected() As Boolean

        Dim SelectCount As Integer = GetSelectCount()
        Dim SelectedNum() As Integer
        If SelectCount < 2 Then
            Return False
        End If
        SelectedNum = GetSelectedNumbers()
        If SelectCount = SelectedNum(SelectCount - 1) - SelectedNum(0) + 1 Then
            Return False
        Else
            Return True
        End If

    End Function

    '--------------------------------------------------------------------------
    Public Sub ResetSelect()
        Dim i As Integer
        Dim j As Integer
        Dim tmp() As Integer
        ' When getSelectPathCount returns 0, every column is painted white and nothing else is
        ' done.
        If getSelectPathCount() = 0 Then
            For i = 0 To Grid1.Columns.Count - 1
                Grid1.Columns(i).DefaultCellStyle.BackColor = Color.FromArgb(255, 255, 255, 255)
            Next
            Exit Sub
        End If
        ReDim tmp(Grid1.Columns.Count - 1)
        ' Any column with at least one selected cell is painted Aqua through its default cell
        ' style, and all other columns are reset to opaque white.
        For i = 0 To Grid1.SelectedCells.Count - 1                                  ' 選択されているセル数繰り返し
            tmp(Grid1.SelectedCells(i).ColumnIndex) = 1
        Next
        For i = 0 To Grid1.Columns.Count - 1
            If tmp(i) = 1 Then
                Grid1.Columns(i).DefaultCellStyle.BackColor = Color.Aqua
            Else
                Grid1.Columns(i).DefaultCellStyle.BackColor = Color.FromArgb(255, 255, 255, 255)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Repaints the column selection and then refreshes the menu and button states. It returns at
    ''' once when the grid has no columns.
    ''' </summary>
    Public Sub RenewSelect()

        If Grid1.Columns.Count = 0 Then Exit Sub
        ResetSelect()

        renewMenu()

    End Sub
End Class
