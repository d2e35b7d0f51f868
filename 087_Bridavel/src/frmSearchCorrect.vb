Option Strict Off
Option Explicit On
Imports Microsoft.DirectX

''' <summary>
''' Follows a touch-sensing search of the communicating robot (frmView feeds it every frame):
''' the tool position now, where the search started, its first and second directions and where
''' it ended, and the distance found, in the robot's base coordinates (mm).
''' m_SearchPattern: bits 0-3 a search runs, 16 take the first direction, 32 the second
''' direction, 64 the stroke ended.
''' </summary>
Friend Class frmSearchCorrect
    Inherits System.Windows.Forms.Form

    Private Shared _instance As frmSearchCorrect
    Private ReadOnly lblNow As New Label
    Private ReadOnly lblStart As New Label
    Private ReadOnly lblDir As New Label
    Private ReadOnly lblEnd As New Label
    Private ReadOnly lblResult As New Label

    Public m_SearchPattern As Integer
    Public m_SearchCount As Integer

    Private m_Now As Vector3
    Private m_Start As Vector3
    Private m_Dir1 As Vector3
    Private m_Dir2 As Vector3
    Private m_Last As Vector3
    Private m_Strokes As Integer

    Public Shared ReadOnly Property Instance() As frmSearchCorrect
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then _instance = New frmSearchCorrect()
            Return _instance
        End Get
    End Property

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(360, 150)
        Dim y As Integer = 8
        For Each l As Label In New Label() {lblNow, lblStart, lblDir, lblEnd, lblResult}
            l.SetBounds(8, y, 344, 22)
            y += 28
            Me.Controls.Add(l)
        Next
    End Sub

    Private Sub frmSearchCorrect_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        g_DispCtrl.m_SearchCorrect = True
    End Sub

    Private Sub frmSearchCorrect_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        g_DispCtrl.m_SearchCorrect = False
    End Sub

    Private Shared Function fmt(ByVal v As Vector3) As String
        Return String.Format("( {0:0.0}, {1:0.0}, {2:0.0} )", v.X, v.Z, v.Y)
    End Function

    ''' <summary>The tool position now; it also sets m_SearchPattern from the robot's search state.</summary>
    Public Sub SetNowXYZPos(ByVal v As Vector3)
        Dim moved As Vector3 = Vector3.Subtract(v, m_Now)
        m_Now = v
        lblNow.Text = "Now " & fmt(v)
        If g_SearchOn(g_CommRobot) Then
            m_SearchPattern = 1
            ' The first direction is taken once the tool moves after the start, the second
            ' when the direction turns.
            If m_SearchCount > 0 AndAlso moved.Length() > 0.001F Then
                If m_Dir1.Length() = 0 Then
                    m_SearchPattern = m_SearchPattern Or 16
                ElseIf Vector3.Dot(Vector3.Normalize(moved), m_Dir1) < 0.9F AndAlso m_Dir2.Length() = 0 Then
                    m_SearchPattern = m_SearchPattern Or 32
                End If
            End If
        ElseIf m_SearchCount > 0 Then
            m_SearchPattern = 64
        Else
            m_SearchPattern = 0
        End If
    End Sub

    Public Sub SetSearchStartPos(ByVal v As Vector3)
        m_Start = v
        m_Last = v
        m_Dir1 = New Vector3(0, 0, 0)
        m_Dir2 = New Vector3(0, 0, 0)
        lblStart.Text = "Start " & fmt(v)
        lblDir.Text = ""
        lblEnd.Text = ""
    End Sub

    Public Sub SetSearchStartVec()
        Dim d As Vector3 = Vector3.Subtract(m_Now, m_Start)
        If d.Length() > 0 Then m_Dir1 = Vector3.Normalize(d)
        lblDir.Text = "Dir " & fmt(Vector3.Scale(m_Dir1, 1))
    End Sub

    Public Sub SetSearchSecondVec()
        Dim d As Vector3 = Vector3.Subtract(m_Now, m_Last)
        If d.Length() > 0 Then m_Dir2 = Vector3.Normalize(d)
        lblDir.Text = "Dir " & fmt(m_Dir1) & " " & fmt(m_Dir2)
    End Sub

    ''' <summary>The search ended at tip (the tool) with the work origin at work; the distance searched is shown.</summary>
    Public Sub SetSearchEndPos(ByVal tip As Vector3, ByVal work As Vector3)
        m_Last = tip
        lblEnd.Text = "End " & fmt(tip)
        Dim d As Vector3 = Vector3.Subtract(tip, m_Start)
        Dim along As Single = If(m_Dir1.Length() > 0, Vector3.Dot(d, m_Dir1), d.Length())
        lblResult.Text = String.Format("L {0:0.0}  ({1:0.0})", along, d.Length())
    End Sub

    ''' <summary>One stroke of the scan is done: the next one starts from where it ended.</summary>
    Public Sub UpdateSearchPara()
        m_Strokes += 1
        m_Start = m_Last
        Me.Text = "Search " & m_Strokes
    End Sub
End Class
