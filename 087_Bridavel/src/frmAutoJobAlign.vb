Option Strict Off
Option Explicit On
Imports Microsoft.DirectX

''' <summary>
''' Aligns the teach points of a job to a moved or mirrored work: tab 0 shifts them (move X, Y,
''' Z and a turn about Z around a centre), tab 1 mirrors them in the plane X = value or Y =
''' value. While it is open (g_DispCtrl.m_TeachAlign) the job window marks and moves to the
''' corrected points through GetCorrectPosition; Apply writes the corrected positions of the
''' selected steps into the job.
''' </summary>
Friend Class frmAutoJobAlign
    Inherits System.Windows.Forms.Form

    Public g_JobNumber As Integer
    Public g_TabNum As Integer

    Private ReadOnly tabAlign As New TabControl
    Private ReadOnly txtShift(5) As TextBox       ' X, Y, Z, Rz, centre X, centre Y
    Private ReadOnly optMirror(1) As RadioButton  ' plane X = value, Y = value
    Private ReadOnly txtMirror As New TextBox With {.Text = "0"}
    Private WithEvents cmdApply As New Button
    Private WithEvents cmdClose As New Button

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(320, 250)
        tabAlign.SetBounds(8, 8, 304, 196)
        tabAlign.TabPages.Add("Shift")
        tabAlign.TabPages.Add("Mirror")
        Dim names() As String = {"X (mm)", "Y (mm)", "Z (mm)", "Rz (deg)", "Centre X (mm)", "Centre Y (mm)"}
        For i As Integer = 0 To 5
            Dim l As New Label With {.Text = names(i)}
            l.SetBounds(8, 10 + i * 28, 110, 20)
            txtShift(i) = New TextBox With {.Text = "0"}
            txtShift(i).SetBounds(124, 8 + i * 28, 160, 22)
            AddHandler txtShift(i).TextChanged, AddressOf param_Changed
            tabAlign.TabPages(0).Controls.Add(l)
            tabAlign.TabPages(0).Controls.Add(txtShift(i))
        Next
        optMirror(0) = New RadioButton With {.Text = "X =", .Checked = True}
        optMirror(1) = New RadioButton With {.Text = "Y ="}
        optMirror(0).SetBounds(8, 10, 60, 22)
        optMirror(1).SetBounds(8, 38, 60, 22)
        txtMirror.SetBounds(124, 24, 160, 22)
        AddHandler optMirror(0).CheckedChanged, AddressOf param_Changed
        AddHandler txtMirror.TextChanged, AddressOf param_Changed
        tabAlign.TabPages(1).Controls.AddRange(New Control() {optMirror(0), optMirror(1), txtMirror})
        AddHandler tabAlign.SelectedIndexChanged, AddressOf param_Changed
        cmdApply.SetBounds(136, 212, 84, 28) : cmdApply.Text = "Apply"
        cmdClose.SetBounds(228, 212, 84, 28) : cmdClose.Text = "Close"
        Me.Controls.AddRange(New Control() {tabAlign, cmdApply, cmdClose})
    End Sub

    Public Sub ChangeTab(ByVal tabNum As Integer)
        g_TabNum = tabNum
        tabAlign.SelectedIndex = tabNum
    End Sub

    Private Sub frmAutoJobAlign_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        tabAlign.SelectedIndex = g_TabNum
        g_DispCtrl.m_TeachAlign = True
        refreshTeachMark()
    End Sub

    Private Sub frmAutoJobAlign_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        g_DispCtrl.m_TeachAlign = False
        If g_DispCtrl.m_AutoJobWindow Then frmAutoJobWindow.Instance.RenewSelectTeachPosition()
    End Sub

    Private Sub param_Changed(ByVal sender As Object, ByVal e As EventArgs)
        If Me.Visible Then refreshTeachMark()
    End Sub

    ''' <summary>Marks the selected steps at their corrected points.</summary>
    Public Sub refreshTeachMark()
        If g_DispCtrl.m_AutoJobWindow Then frmAutoJobWindow.Instance.RenewSelectTeachPosition()
    End Sub

    Private Function num(ByVal t As TextBox) As Double
        Dim v As Double
        Double.TryParse(t.Text, v)
        Return v
    End Function

    ''' <summary>
    ''' Corrects one teach point: pos (m) and the angles abc (deg) of configuration hand in robot
    ''' coordinates, a search direction along with them; base (the traverse axes) stays. False
    ''' when the robot cannot reach the corrected point.
    ''' </summary>
    Public Function GetCorrectPosition(ByRef hand As Byte, ByRef pos As Vector3, ByRef abc As Vector3, ByRef base As Vector3, ByRef searchVec As Vector3, ByVal reserved As Object) As Boolean
        Dim kin As Object = g_RobotKinematic(g_RobotGroup, 0)
        If kin Is Nothing Then Return False
        ' The orientation as n, o and a vectors.
        kin.a = abc.X : kin.b = abc.Y : kin.c = abc.Z
        kin.cetov()
        Dim n As New Vector3(kin.fnx, kin.fny, kin.fnz)
        Dim o As New Vector3(kin.fox, kin.foy, kin.foz)
        Dim a As New Vector3(kin.fax, kin.fay, kin.faz)
        If tabAlign.SelectedIndex = 0 Then
            Dim rz As Single = CSng(num(txtShift(3)) * Math.PI / 180)
            Dim rot As Matrix = Matrix.RotationZ(rz)
            Dim c As New Vector3(CSng(num(txtShift(4)) / 1000), CSng(num(txtShift(5)) / 1000), 0)
            pos = Vector3.Add(Vector3.Add(Vector3.TransformCoordinate(Vector3.Subtract(pos, c), rot), c), New Vector3(CSng(num(txtShift(0)) / 1000), CSng(num(txtShift(1)) / 1000), CSng(num(txtShift(2)) / 1000)))
            n = Vector3.TransformNormal(n, rot)
            o = Vector3.TransformNormal(o, rot)
            a = Vector3.TransformNormal(a, rot)
            searchVec = Vector3.TransformNormal(searchVec, rot)
        Else
            ' Mirroring M keeps a proper rotation as M R M: the mirrored axis' column changes sign.
            Dim v As Single = CSng(num(txtMirror) / 1000)
            If optMirror(0).Checked Then
                pos.X = 2 * v - pos.X
                n = New Vector3(n.X, -n.Y, -n.Z)
                o = New Vector3(-o.X, o.Y, o.Z)
                a = New Vector3(-a.X, a.Y, a.Z)
                searchVec.X = -searchVec.X
            Else
                pos.Y = 2 * v - pos.Y
                n = New Vector3(n.X, -n.Y, n.Z)
                o = New Vector3(-o.X, o.Y, -o.Z)
                a = New Vector3(a.X, -a.Y, a.Z)
                searchVec.Y = -searchVec.Y
            End If
        End If
        kin.fnx = n.X : kin.fny = n.Y : kin.fnz = n.Z
        kin.fox = o.X : kin.foy = o.Y : kin.foz = o.Z
        kin.fax = a.X : kin.fay = a.Y : kin.faz = a.Z
        kin.cvtoe()
        abc = New Vector3(kin.a, kin.b, kin.c)
        kin.sp = hand
        kin.x = pos.X : kin.y = pos.Y : kin.z = pos.Z
        Return CBool(kin.cbtop(True))
    End Function

    ''' <summary>Writes the corrected positions of the selected position steps into the job.</summary>
    Private Sub cmdApply_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdApply.Click
        Dim job As Integer = g_XmlIO.GetJobIndexByNumber(g_JobNumber)
        If job < 0 OrElse Not g_DispCtrl.m_AutoJobWindow Then Exit Sub
        Dim failed As String = ""
        For Each stp As Integer In frmAutoJobWindow.Instance.GetSelectedNumbers()
            Dim typ As String = g_XmlIO.GetInstTypeName(job, stp)
            If typ <> g_ITbl.m_MOVEL.mc_TypeNamePos Then Continue For
            Dim d() As Single = g_XmlIO.getPosData(job, stp, typ)
            Dim hand As Byte = CByte(d(0))
            Dim pos As New Vector3(d(1) / 1000.0F, d(2) / 1000.0F, d(3) / 1000.0F)
            Dim abc As New Vector3(d(4), d(5), d(6))
            Dim base As New Vector3(d(7) / 1000.0F, d(8) / 1000.0F, d(9) / 1000.0F)
            Dim sv As Vector3
            If Not GetCorrectPosition(hand, pos, abc, base, sv, Nothing) Then
                failed &= "  step: " & (stp + 1) & vbCrLf
                Continue For
            End If
            Dim s(15) As String
            For i As Integer = 0 To 15
                s(i) = CStr(d(i))
            Next
            s(1) = (pos.X * 1000).ToString("0.000") : s(2) = (pos.Y * 1000).ToString("0.000") : s(3) = (pos.Z * 1000).ToString("0.000")
            s(4) = abc.X.ToString("0.000") : s(5) = abc.Y.ToString("0.000") : s(6) = abc.Z.ToString("0.000")
            g_XmlIO.SetPositionData(job, stp, typ, s)
        Next
        frmAutoJobList.Instance.g_bEditJob = True
        If failed <> "" Then MessageBox.Show(My.Resources.ResourceManager.GetString("FA_AutoJobWindow_37") & vbCrLf & failed, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ' The job now holds the corrected points: the correction starts again from nothing.
        For Each t As TextBox In txtShift
            t.Text = "0"
        Next
        frmAutoJobWindow.Instance.RenewGrid()
        refreshTeachMark()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
