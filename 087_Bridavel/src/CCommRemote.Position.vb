Option Strict Off
Option Explicit On

Partial Friend Class CCommRemote
    ''' <summary>
    ''' Brings the shown robot up to date: reads the joint angles from the controller when the
    ''' link is open (otherwise keeps g_RobotPosition) and recomputes the source pose from them,
    ''' which is what GetRobotPosition(True) does.
    ''' </summary>
    Public Function RefreshPosition() As Boolean
        Return GetRobotPosition(True)
    End Function
End Class
