Option Strict Off
Option Explicit On
Imports Microsoft.DirectX

Partial Class frmRecorder
    ''' <summary>Indexes of the File menu items (the separators between them take 1, 4, 6 and 8).</summary>
    Private Enum mnSubFileClassId As Short
        mnSubFileNewId = 0
        mnSubFileOpenId = 2
        mnSubFileSaveAsId = 3
        mnSubFileExportId = 5
        mnSubFileNewWinId = 7
        mnSubFileEndId = 9
    End Enum

    ''' <summary>Indexes of the Point menu items (separators at 2, 6 and 8).</summary>
    Private Enum mnSubPointClassId As Short
        mnSubPointAppendId = 0
        mnSubPointInsertId = 1
        mnSubPointModifyId = 3
        mnSubPointRenameId = 4
        mnSubPointInputNameId = 5
        mnSubPointDeleteId = 7
        mnSubPointSendAxisId = 9
    End Enum

    ''' <summary>Indexes of the axis menu: robots 1 and 2 (0, 1), the positioner and the I/O devices.</summary>
    Private Enum mnSub2AxisClassId As Short
        mnSub2Axis_0PosiId = 2
        mnSub2Axis_0DevId = 3
    End Enum
    ''' <summary>Saves the list into path, or into a file the user chooses when path is "".</summary>
    Private Sub saveFile(Optional ByVal path As String = "")
        SavePosRecList(path, m_PosData, lstPos.Items.Count, m_FilePath, m_bEdit)
    End Sub

    ''' <summary>Replaces the list with the positions of a file the user chooses.</summary>
    Private Sub loadFile()
        LoadPosRecList(m_PosData, lstPos, m_FilePath, m_bEdit)
    End Sub
End Class
