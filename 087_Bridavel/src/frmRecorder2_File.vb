Option Strict Off
Option Explicit On
Imports Microsoft.DirectX

Partial Friend Class frmRecorder2

    ''' <summary>Saves the list into path, or into a file the user chooses when path is "".</summary>
    Private Sub saveFile(Optional ByVal path As String = "")
        SavePosRecList(path, m_PosData, lstPos.Items.Count, m_FilePath, m_bEdit)
    End Sub

    ''' <summary>Replaces the list with the positions of a file the user chooses.</summary>
    Private Sub loadFile()
        LoadPosRecList(m_PosData, lstPos, m_FilePath, m_bEdit)
    End Sub
End Class
