Option Strict Off
Option Explicit On

''' <summary>
''' Input checks shared by the instruction dialogs. A value that does not pass is reported,
''' set back into range and the box gets the focus again.
''' </summary>
Friend Class clsInpComm

    ''' <summary>
    ''' The text box's text must be a whole number from min to max (empty is allowed only
    ''' with bEmpty). Text that is not a number becomes min; a number out of range is clamped.
    ''' </summary>
    Public Shared Function ChkInputNumber(ByVal sender As Object, ByVal min As Integer, ByVal max As Integer, ByVal bEmpty As Boolean) As Boolean
        Dim tbox As TextBox = CType(sender, TextBox)
        Dim txt As String = Trim(tbox.Text)
        If txt = "" AndAlso bEmpty Then Return True
        Dim v As Long
        If Long.TryParse(txt, v) AndAlso v >= min AndAlso v <= max Then Return True
        frmMsgBox.Instance.Disp(String.Format("{0} - {1}", min, max), MsgBoxStyle.Exclamation, "")
        If Not Long.TryParse(txt, v) Then v = min
        tbox.Text = CStr(Math.Min(Math.Max(v, min), max))
        tbox.Focus()
        Return False
    End Function

    ''' <summary>As ChkInputNumber, for a decimal number.</summary>
    Public Shared Function ChkInputDbl(ByVal sender As Object, ByVal min As Double, ByVal max As Double) As Boolean
        Dim tbox As TextBox = CType(sender, TextBox)
        Dim v As Double
        If Double.TryParse(Trim(tbox.Text), v) AndAlso v >= min AndAlso v <= max Then Return True
        frmMsgBox.Instance.Disp(String.Format("{0} - {1}", min, max), MsgBoxStyle.Exclamation, "")
        If Not Double.TryParse(Trim(tbox.Text), v) Then v = min
        tbox.Text = CStr(Math.Min(Math.Max(v, min), max))
        tbox.Focus()
        Return False
    End Function

    ''' <summary>The text may hold at most length bytes (ANSI, as LenB counts); longer text is cut.</summary>
    Public Shared Function ChkInpTextLength(ByVal sender As Object, ByVal length As Integer) As Boolean
        Dim tbox As TextBox = CType(sender, TextBox)
        If LenB(tbox.Text) <= length Then Return True
        frmMsgBox.Instance.Disp(String.Format("<= {0}", length), MsgBoxStyle.Exclamation, "")
        Dim s As String = tbox.Text
        Do While s.Length > 0 AndAlso LenB(s) > length
            s = s.Substring(0, s.Length - 1)
        Loop
        tbox.Text = s
        tbox.Focus()
        Return False
    End Function
    ''' <summary>
    ''' A touch search from the robot's position now along dir (robot base coordinates): the
    ''' work model is probed by a ray from the tool point (frmView.SearchWork). pos gets the start
    ''' pose (SP, X..C), the direction (7..9) and the distance found (10..12, mm); when bMove the
    ''' robot goes to the touch point backed off by back. False when nothing is touched within
    ''' max mm.
    ''' </summary>
    Private Shared Function searchAlong(ByVal bMove As Boolean, ByVal dir As Microsoft.DirectX.Vector3, ByVal back As Single, ByVal max As Single, ByRef pos() As Single) As Boolean
        Dim now() As Single = New Single(17) {}
        If Not frmAutoJobWindow.Instance.getCurrentPos(now) Then Return False
        If dir.Length() = 0 OrElse Not g_DispCtrl.m_View Then Return False
        Dim d As Microsoft.DirectX.Vector3 = Microsoft.DirectX.Vector3.Normalize(dir)
        Dim start As New Microsoft.DirectX.Vector3(now(1), now(2), now(3))
        Dim hit As Microsoft.DirectX.Vector3
        Dim found As Boolean = frmView.Instance.SearchWork(start, d, hit)
        Dim moved As Microsoft.DirectX.Vector3 = Microsoft.DirectX.Vector3.Subtract(hit, start)
        If Not found OrElse (max > 0 AndAlso moved.Length() > max) Then
            frmMsgBox.Instance.Disp(g_ITbl.GetInstName(g_ITbl.mc_InstSrchSft), MsgBoxStyle.Exclamation, "")
            Return False
        End If
        For i As Integer = 0 To 6
            pos(i) = now(i)
        Next
        pos(7) = d.X : pos(8) = d.Y : pos(9) = d.Z
        pos(10) = moved.X : pos(11) = moved.Y : pos(12) = moved.Z
        If bMove Then
            Dim target As Microsoft.DirectX.Vector3 = Microsoft.DirectX.Vector3.Subtract(hit, Microsoft.DirectX.Vector3.Scale(d, back))
            With g_RobotKinematic(g_RobotGroup, 0)
                .sp = CByte(now(0))
                .x = target.X / 1000 : .y = target.Y / 1000 : .z = target.Z / 1000
                .a = now(4) : .b = now(5) : .c = now(6)
                If .Cbtop(True) Then
                    For j As Integer = 0 To 5
                        g_RobotPosition(g_RobotGroup, j) = .angle(j)
                    Next
                End If
            End With
        End If
        Return True
    End Function

    ''' <summary>One-direction searches (and the width search): para gets speed, back and max.</summary>
    Public Shared Function actMoveSearch(ByVal bMove As Boolean, ByVal typeNo As Integer, ByVal dir As Microsoft.DirectX.Vector3, ByVal speed As Single, ByVal back As Single, ByVal max As Single, ByRef pos() As Single, ByRef para() As Single) As Boolean
        If Not searchAlong(bMove, dir, back, max, pos) Then Return False
        para(0) = speed : para(1) = back : para(2) = max
        Return True
    End Function

    ''' <summary>
    ''' Stick searches: the touch down along dir within maxDownDir; para gets speed, maxDownDir,
    ''' back, dtct, feed, maxCrossDir and check.
    ''' </summary>
    Public Shared Function actMoveSearchStick(ByVal bMove As Boolean, ByVal typeNo As Integer, ByVal dir As Microsoft.DirectX.Vector3, ByVal speed As Single, ByVal maxDownDir As Single, ByVal back As Single, ByVal dtct As Single, ByVal feed As Single, ByVal maxCrossDir As Single, ByVal check As Single, ByRef pos() As Single, ByRef para() As Single) As Boolean
        If Not searchAlong(bMove, dir, back, maxDownDir, pos) Then Return False
        para(0) = speed : para(1) = maxDownDir : para(2) = back : para(3) = dtct
        para(4) = feed : para(5) = maxCrossDir : para(6) = check
        Return True
    End Function

    ''' <summary>Stick searches without back-off: para gets speed, maxDownDir, dtct (3) and maxCrossDir (5).</summary>
    Public Shared Function actMoveSearchStick2(ByVal bMove As Boolean, ByVal typeNo As Integer, ByVal dir As Microsoft.DirectX.Vector3, ByVal speed As Single, ByVal maxDownDir As Single, ByVal dtct As Single, ByVal maxCrossDir As Single, ByRef pos() As Single, ByRef para() As Single) As Boolean
        If Not searchAlong(bMove, dir, 0, maxDownDir, pos) Then Return False
        para(0) = speed : para(1) = maxDownDir : para(3) = dtct : para(5) = maxCrossDir
        Return True
    End Function
End Class
