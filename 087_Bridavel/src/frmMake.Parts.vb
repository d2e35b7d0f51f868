' Shows one shared parts-editing form in one of four modes: a new file of kind 0 or 1, or a given
' path of kind 0 or 1 that falls back to a new file of the same kind if it won't open. After
' loading, the form clears the grid selection and refreshes the status bar and menu.
Imports System.ComponentModel

Partial Friend Class frmMake
    Inherits System.Windows.Forms.Form

    Public WithEvents INP2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents EXP2 As System.Windows.Forms.ToolStripMenuItem

    Public Shared ReadOnly Property Instance As frmMake
        Get
            ' A closed form is disposed and can't be shown again, so a fresh one is built.
            If _instance Is Nothing OrElse _instance.IsDisposed Then _instance = New frmMake()
            Return _instance
        End Get
    End Property

    Public WriteOnly Property Editing As Boolean
        Set(value As Boolean)
            m_Editing = value
        End Set
    End Property

    Public Sub ShowParts(iType As Short, Optional FilePath As String = "")
        MyBase.Show()
        Select Case iType
            Case 1
                If Not createFile(0) Then
                    Close()
                    Exit Sub
                End If
            Case 2
                If Not createFile(1) Then
                    Close()
                    Exit Sub
                End If
            Case 3
                If Not openFile2(0, FilePath) Then
                    If Not createFile(0) Then
                        Close()
                        Exit Sub
                    End If
                End If
            Case 4
                If Not openFile2(1, FilePath) Then
                    If Not createFile(1) Then
                        Close()
                        Exit Sub
                    End If
                End If
            ' Unlike the other failure paths, this path doesn't exit, so the grid and menu refresh
            ' still runs.
            Case Else
                Close()
        End Select
        dg.ClearSelection()
        dispStatusbar()
        setMenu()
    End Sub

    Public Sub SelectParts(pNo As Integer)
        ' pNo is 1-based and accepted from 1 to Rows.Count minus 1; with 5 rows, pNo 3 selects row
        ' index 2, and pNo 5 clears the selection.
        If pNo > 0 And pNo < dg.Rows.Count Then
            dg(0, pNo - 1).Selected = True
            dg.FirstDisplayedScrollingRowIndex = pNo - 1
        Else
            If dg.Rows.Count > 0 Then dg.ClearSelection()
        End If
        setMenu()
    End Sub
End Class
