Option Strict Off
Option Explicit On

Partial Friend Class frmView
    ' The Windows calls of the view (user32 cursor and key state, imm32 input method, winmm
    ' timer, kernel32 power state) as managed functions with the same names and results, so that
    ' the view runs on any system.

    ''' <summary>Screen position of the mouse pointer.</summary>
    Private Function GetCursorPos(ByRef lpPoint As POINTAPI) As Integer
        Dim p As System.Drawing.Point = System.Windows.Forms.Cursor.Position
        lpPoint.X = p.X
        lpPoint.Y = p.Y
        Return 1
    End Function

    Private Function SetCursorPos(ByVal X As Integer, ByVal Y As Integer) As Integer
        System.Windows.Forms.Cursor.Position = New System.Drawing.Point(X, Y)
        Return 1
    End Function

    ''' <summary>Turns a screen point into one relative to the control that owns hWnd.</summary>
    Private Function ScreenToClient(ByVal hWnd As Integer, ByRef lpPoint As POINTAPI) As Integer
        Dim c As System.Windows.Forms.Control = System.Windows.Forms.Control.FromHandle(New IntPtr(hWnd))
        If c Is Nothing Then Return 0
        Dim p As System.Drawing.Point = c.PointToClient(New System.Drawing.Point(lpPoint.X, lpPoint.Y))
        lpPoint.X = p.X
        lpPoint.Y = p.Y
        Return 1
    End Function

    ''' <summary>No input-method context exists here: 0, which the callers take as "none".</summary>
    Private Function ImmGetContext(ByVal hWnd As Integer) As Integer
        Return 0
    End Function

    Private Function ImmReleaseContext(ByVal hWnd As Integer, ByVal hIMC As Integer) As Integer
        Return 1
    End Function

    Private Function ImmSetOpenStatus(ByVal hIMC As Integer, ByVal fOpen As Integer) As Integer
        Return 0
    End Function

    ''' <summary>The managed clock needs no timer period: 0 (TIMERR_NOERROR).</summary>
    Private Function timeBeginPeriod(ByVal uPeriod As Integer) As Integer
        Return 0
    End Function

    Private Function timeEndPeriod(ByVal uPeriod As Integer) As Integer
        Return 0
    End Function

    ''' <summary>Milliseconds since the system started, wrapping as timeGetTime does.</summary>
    Private Function timeGetTime() As Integer
        Return Environment.TickCount
    End Function

    ''' <summary>
    ''' The high bit (a negative Short) when the key is down: Shift, Ctrl and Alt from the
    ''' modifier keys, the mouse buttons from the button state; other keys read as up.
    ''' </summary>
    Private Function GetKeyState(ByVal nVirtKey As Integer) As Short
        Dim down As Boolean
        Dim m As System.Windows.Forms.Keys = System.Windows.Forms.Control.ModifierKeys
        Dim b As System.Windows.Forms.MouseButtons = System.Windows.Forms.Control.MouseButtons
        Select Case nVirtKey
            Case &H10 : down = (m And System.Windows.Forms.Keys.Shift) <> 0
            Case &H11 : down = (m And System.Windows.Forms.Keys.Control) <> 0
            Case &H12 : down = (m And System.Windows.Forms.Keys.Alt) <> 0
            Case &H1 : down = (b And System.Windows.Forms.MouseButtons.Left) <> 0
            Case &H2 : down = (b And System.Windows.Forms.MouseButtons.Right) <> 0
            Case &H4 : down = (b And System.Windows.Forms.MouseButtons.Middle) <> 0
        End Select
        Return If(down, CShort(-32768), CShort(0))
    End Function

    ''' <summary>There is no power manager to tell here; the flags are returned as accepted.</summary>
    Private Function SetThreadExecutionState(ByVal stat As UInteger) As UInteger
        Return stat
    End Function
End Class
