Option Strict Off
Option Explicit On

' Weld-condition files of a step (the counterpart of loadFromWeldFile) and the weld-condition
' database menu.
Partial Friend Class frmAutoWeldData

    ''' <summary>Asks for the weld-condition file to load, starting in initPath.</summary>
    Private Function selectLoadFile(ByVal initPath As String, ByRef loadPath As String) As Boolean
        Using dlg As New OpenFileDialog
            dlg.InitialDirectory = initPath
            dlg.Filter = "CSV (*.csv)|*.csv|All (*.*)|*.*"
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return False
            loadPath = dlg.FileName
        End Using
        Return True
    End Function

    ''' <summary>
    ''' Saves the step's weld conditions in the format loadFromWeldFile reads (version 5.3.15):
    ''' "#Version", the &lt;ATTRIBUTE&gt; lines "#attribute,caption,value", then the
    ''' &lt;CONDITION&gt; lines "#attribute,caption,pass 1,pass 2,…" of the step's move type.
    ''' </summary>
    Private Sub saveToWeldFile()
        Dim path As String
        Using dlg As New SaveFileDialog
            dlg.InitialDirectory = g_RegData.JobsPath(5)
            dlg.Filter = "CSV (*.csv)|*.csv"
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            path = dlg.FileName
        End Using
        Try
            WriteWeldFile(path)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    ''' <summary>Writes step m_StepNo's weld conditions to path (see saveToWeldFile).</summary>
    Friend Sub WriteWeldFile(ByVal path As String)
        Dim moveType As String = g_XmlIO.GetInstAttribute(g_XmlIO.GetJobIndexByNumber(m_JobNo), m_StepNo, g_DbList.USER_MOVETYPE.atr)
        Dim passes As Integer = g_XmlIO.GetWeldPathCount(g_XmlIO.GetJobIndexByNumber(m_JobNo), m_StepNo, False)
        Dim heads As CDBTable.tbl() = {g_DbList.USER_MOVETYPE, g_DbList.USER_GAS, g_DbList.USER_WIRE_TYP, g_DbList.USER_WIRE_DIA,
            g_DbList.USER_WIRE_EX, g_DbList.USER_TORCHANGLE, g_DbList.USER_WELDMACHINE, g_DbList.USER_CREATOR, g_DbList.USER_COMMENT,
            g_DbList.USER_UPDATE, g_DbList.WELD_MARK, g_DbList.WELD_MARK_S, g_DbList.WELD_MARK_S_2, g_DbList.WELD_GROOVE,
            g_DbList.WELD_MARK_A, g_DbList.WELD_MARK_R}
        Dim rows As New List(Of String())
        Select Case moveType
            Case "L"
                For i As Integer = 0 To g_StdPrm.TBLCNT
                    rows.Add(New String() {g_StdPrm.getStdtbl(i).atr, g_StdPrm.getStdtbl(i).cpt})
                Next
            Case "C"
                For i As Integer = 0 To g_CrclPrm.TBLCNT
                    rows.Add(New String() {g_CrclPrm.getCrcltbl(i).atr, g_CrclPrm.getCrcltbl(i).cpt})
                Next
            Case "U"
                For i As Integer = 0 To g_UpwardPrm.TBLCNT
                    rows.Add(New String() {g_UpwardPrm.gettbl(i).atr, g_UpwardPrm.gettbl(i).cpt})
                Next
        End Select
        Using w As New System.IO.StreamWriter(path, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
            w.WriteLine("#Version,Version,5.3.15")
            w.WriteLine("<ATTRIBUTE>")
            For Each h In heads
                w.WriteLine("#" & h.atr & "," & h.cpt & "," & g_XmlIO.GetInstAttribute(g_XmlIO.GetJobIndexByNumber(m_JobNo), m_StepNo, h.atr))
            Next
            w.WriteLine("<CONDITION>")
            For Each r In rows
                Dim line As String = "#" & r(0) & "," & r(1)
                For p As Integer = 0 To passes - 1
                    line &= "," & g_XmlIO.getWeldAtrbyIndx(g_XmlIO.GetJobIndexByNumber(m_JobNo), m_StepNo, p, r(0), False)
                Next
                w.WriteLine(line)
            Next
        End Using
    End Sub

    ''' <summary>File menu, item 2: the weld-condition database.</summary>
    Private Sub _mnSubFile_2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _mnSubFile_2.Click
        frmSelect.Instance.StartPosition = FormStartPosition.CenterParent
        frmSelect.Instance.ShowDialog(Me)
    End Sub
End Class

' The TASOU2 (M2) steps keep their conditions in a two-sheet workbook (clsMy2Excel).
Partial Friend Class frmAutoWeldData

    ''' <summary>Loads the step's M2 weld conditions from a workbook clsMy2Excel wrote.</summary>
    Private Sub loadFromWeld_M2()
        Dim path As String = ""
        Dim xl As New clsMy2Excel
        Using dlg As New OpenFileDialog
            dlg.InitialDirectory = g_RegData.JobsPath(5)
            dlg.Filter = "Excel (*.xlsx)|*.xlsx"
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            path = dlg.FileName
        End Using
        xl.JobIndex = g_XmlIO.GetJobIndexByNumber(m_JobNo)
        xl.stepNo = m_StepNo
        If Not xl.My2FileCheck(path) OrElse Not xl.My2Load(path) Then
            MessageBox.Show(My.Resources.ResourceManager.GetString("FA_AutoWeldData_31") & vbCrLf & path, "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        RenewGrid()
    End Sub

    ''' <summary>Saves the step's M2 weld conditions as a workbook.</summary>
    Private Sub saveToWeld_M2()
        Dim xl As New clsMy2Excel
        Using dlg As New SaveFileDialog
            dlg.InitialDirectory = g_RegData.JobsPath(5)
            dlg.Filter = "Excel (*.xlsx)|*.xlsx"
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            xl.JobIndex = g_XmlIO.GetJobIndexByNumber(m_JobNo)
            xl.stepNo = m_StepNo
            If Not xl.My2Save(dlg.FileName) Then
                MessageBox.Show(My.Resources.str9051 & vbCrLf & dlg.FileName, "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End Using
    End Sub

    ''' <summary>The M2 File menu's weld-condition item: the weld-condition database.</summary>
    Private Sub Weldcond_M2_Click(ByVal sender As Object, ByVal e As EventArgs)
        _mnSubFile_2_Click(sender, e)
    End Sub
End Class
