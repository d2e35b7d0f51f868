Option Strict Off
Option Explicit On

''' <summary>The model being edited in the make window, written for the view or into its own file.</summary>
Friend Module mdlMakeData

    ''' <summary>
    ''' Writes the make window's model: with bSave into the edited file itself, otherwise into the
    ''' temporary robot or work file, which the view then shows (g_ModelPath.disp...). mode is
    ''' CFile.CreateDataFile's preview of a pending alignment.
    ''' </summary>
    Public Function makeDataFile(ByVal bSave As Boolean, ByVal mode As Short, ByVal bMessage As Boolean) As Boolean
        Dim robot As Boolean = (g_ModelPath.edtType = 0)
        Dim path As String
        If bSave Then
            path = g_ModelPath.edtPath
        Else
            path = g_TempFolder & If(robot, gc_RobotFile, gc_WorkFile)
        End If
        If String.IsNullOrEmpty(path) Then Return False
        If Not g_File.CreateDataFile(False, mode, bMessage, path) Then Return False
        If Not bSave Then
            If robot Then
                g_ModelPath.dispRobot = True
                g_ModelPath.dispRobotPath = path
            Else
                g_ModelPath.dispWork = True
                g_ModelPath.dispWorkPath = path
            End If
        End If
        Return True
    End Function
End Module
