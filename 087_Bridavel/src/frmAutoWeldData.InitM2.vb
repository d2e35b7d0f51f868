Option Strict Off
Option Explicit On

Partial Friend Class frmAutoWeldData

    ''' <summary>
    ''' Lays out (bNew) or fills the rows of a group for a weld group 2 step: the captions and
    ''' values come from the weld group 2 table, so an edited row is stored under its own
    ''' attribute (setWeldAtr finds it by caption). Rows in readOnlyRows cannot be edited.
    ''' </summary>
    Private Function grpboxInitM2(ByVal ctrl As GroupBox, ByVal grp As Integer, ByVal rows() As CDBTable.tbl, ByVal readOnlyRows() As Integer, ByVal bNew As Boolean, ByVal top As Integer, ByVal hScale As Double) As Boolean
        Const col As Integer = 180, Ll As Integer = 75, H As Integer = 10, x As Integer = 20, y As Integer = 20, d As Integer = 20
        Dim jobNo As Integer = g_XmlIO.GetJobIndexByNumber(m_JobNo)
        Try
            With ctrl
                For i As Integer = 0 To UBound(rows)
                    Dim lbl As Label = CType(.Controls("_lbl" & grp & "_" & i), Label)
                    Dim txt As TextBox = CType(.Controls("_txt" & grp & "_" & i), TextBox)
                    If bNew Then
                        lbl.SetBounds(x, y + d * i, Ll, H)
                        txt.SetBounds(x + Ll, y + d * i, col, H)
                        txt.TabIndex = i
                        lbl.Text = rows(i).cpt
                    Else
                        txt.Text = g_XmlIO.GetInstAttribute(jobNo, m_StepNo, rows(i).atr)
                        txt.ReadOnly = Array.IndexOf(readOnlyRows, i) >= 0
                    End If
                Next
                If bNew Then
                    .Location = New Point(15, top)
                    .Size = New Size(CInt((Ll + col) * 1.2), CInt((H + d * UBound(rows)) * hScale))
                End If
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Return False
        End Try
    End Function

    ''' <summary>Group 1 of a weld group 2 step: move type and teach points (shown only), then gas, wire, torch and the user's data.</summary>
    Private Function grpbox1Init_M2(ByVal bNew As Boolean) As Boolean
        With g_DbList
            Return grpboxInitM2(_grpbx_1, 1, New CDBTable.tbl() {.USER_MOVETYPE_M2, .PAT_TENSUU, .USER_GAS_M2, .USER_WIRE_TYP_M2, .USER_WIRE_DIA_M2, .USER_WIRE_EX_M2, .USER_TORCHANGLE_M2, .USER_WELDMACHINE_M2, .USER_CREATOR_M2, .USER_COMMENT_M2, .USER_UPDATE_M2}, New Integer() {0, 1, 10}, bNew, 65, 1.2)
        End With
    End Function

    ''' <summary>Group 2 of a weld group 2 step: the weld marks and the groove (angle, depth, gap).</summary>
    Private Function grpbox2Init_M2(ByVal bNew As Boolean) As Boolean
        With g_DbList
            Return grpboxInitM2(_grpbx_2, 2, New CDBTable.tbl() {.WELD_MARK_M2, .WELD_MARK_S_M2, .WELD_MARK_S_2_M2, .GAP_ANGLE, .GAP_DEPTH, .GAP_GAP}, New Integer() {}, bNew, 320, 1.4)
        End With
    End Function
End Class
