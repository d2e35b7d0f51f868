' Collects two leg lengths and turns them, together with three joint normals, into a signed joint
' angle in degrees. On load the text boxes are filled from g_RegData.LegLength and shown with one
' decimal. The caller is expected to set all three normals through the default JointNormal indexer
' before the user presses OK. OK checks the lengths, writes them back to g_RegData, computes the
' angle and sets bInput, so a caller reads JointAngle only when bInput is True after the form
' closes.
Option Compare Text
Option Strict Off
Option Explicit On
Friend Class frmLeg
    Inherits System.Windows.Forms.Form

    Private Shared _instance As frmLeg

    ''' <summary>
    ''' Returns the shared form, creating a new one when none exists yet or the previous one has
    ''' been disposed.
    ''' </summary>
    Public Shared ReadOnly Property Instance() As frmLeg
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New frmLeg
            End If

            Return _instance
        End Get
    End Property

    Public ReadOnly Property bInput() As Boolean
        Get
            bInput = m_bInput
        End Get
    End Property
    Public ReadOnly Property JointAngle() As Single
        Get
            JointAngle = m_JointAngle
        End Get
    End Property
    ''' <summary>
    ''' Index 0 and 1 are the normals of the two leg sides, and index 2 is the joint axis that both
    ''' side directions are taken perpendicular to.
    ''' </summary>
    Default Public WriteOnly Property JointNormal(ByVal Index As Short) As Microsoft.DirectX.Vector3
        Set(ByVal Value As Microsoft.DirectX.Vector3)
            m_JointNormal(Index) = Value
        End Set
    End Property

    Dim m_JointNormal(2) As Microsoft.DirectX.Vector3
    Dim m_bInput As Boolean
    Dim m_JointAngle As Single
    ''' <summary>
    ''' One flag per leg box, so that only the first click after entering a box selects its text.
    ''' </summary>
    Dim m_EditLeg(1) As Boolean

    Private Sub frmLeg_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim I As Short

        Text = My.Resources.str6200
        For I = 0 To 1
            lblLeg(I).Text = My.Resources.ResourceManager.GetString("str" & CStr(6201 + I))
        Next
        For I = 0 To 1
            If IsNumeric(g_RegData.LegLength(I)) Then
                txtLeg(I).Text = g_RegData.LegLength(I)
            End If
            formatTextVal(1, txtLeg(I))
        Next

        cmdOK.Text = My.Resources.str4960
        cmdCancel.Text = My.Resources.str4961

        ' Reset on every load, so a Cancel or a closed window leaves bInput False.
        m_bInput = False
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim I As Short
        Dim jtlen(1) As Single
        Dim SidePlane(1), LegVct(1), JointPlane(2) As Microsoft.DirectX.Vector3

        For I = 0 To 1
            ' A zero or negative length keeps the form open with bInput unchanged.
            If CSng(txtLeg(I).Text) <= 0.0# Then
                txtLeg(I).Focus()
                Exit Sub
            End If
            jtlen(I) = CSng(txtLeg(I).Text)
        Next

        For I = 0 To 1
            g_RegData.LegLength(I) = txtLeg(I).Text
        Next

        ' Both side directions come from a cross product with normal 2, so they lie in the plane
        ' perpendicular to it; their normalized sum is the bisector.
        SidePlane(0) = Microsoft.DirectX.Vector3.Cross(m_JointNormal(2), m_JointNormal(0))
        SidePlane(0) = Microsoft.DirectX.Vector3.Normalize(SidePlane(0))
        SidePlane(1) = Microsoft.DirectX.Vector3.Cross(m_JointNormal(1), m_JointNormal(2))
        SidePlane(1) = Microsoft.DirectX.Vector3.Normalize(SidePlane(1))

        JointPlane(0) = Microsoft.DirectX.Vector3.Add(SidePlane(0), SidePlane(1))
        JointPlane(0) = Microsoft.DirectX.Vector3.Normalize(JointPlane(0))

        For I = 0 To 1
            LegVct(I) = Microsoft.DirectX.Vector3.Scale(SidePlane(I), jtlen(I))
        Next

        ' Example: sides (1,0,0) and (0,1,0) with normal 2 as (0,0,1) and both lengths 2 give
        ' (2,-2,0) crossed with (0,0,1), which is (-2,-2,0). Its dot with the bisector is -1, so
        ' the angle is 180.
        JointPlane(1) = Microsoft.DirectX.Vector3.Subtract(LegVct(0), LegVct(1))
        JointPlane(1) = Microsoft.DirectX.Vector3.Cross(JointPlane(1), m_JointNormal(2))
        JointPlane(1) = Microsoft.DirectX.Vector3.Normalize(JointPlane(1))

        Dim w, angl As Single
        Dim s As Single
        w = Microsoft.DirectX.Vector3.Dot(JointPlane(0), JointPlane(1))
        ' Rounding can push |w| just past 1, which would make the square root's argument negative,
        ' so the ends are set directly.
        If System.Math.Abs(w) >= 1.0 Then
            If w > 0.0# Then
                angl = 0.0#
            Else
                angl = 180.0#
            End If
        Else
            s = System.Math.Sqrt(1.0# - w ^ 2)
            ' Gives 0 to 180 degrees; the sign is decided below.
            angl = CSng(Atn2(s, w) * 180.0! / 3.1415926535897)
        End If

        JointPlane(2) = Microsoft.DirectX.Vector3.Cross(JointPlane(0), JointPlane(1))
        w = Microsoft.DirectX.Vector3.Dot(JointPlane(2), m_JointNormal(2))
        ' A negative result means JointPlane(1) turned clockwise from the bisector when viewed
        ' along normal 2.
        If w < 0.0# Then angl = -angl

        m_JointAngle = angl
        m_bInput = True
        Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Wired to MouseDown, not Enter: only the first click selects all the text, and later clicks
    ''' place the caret until Leave clears the flag.
    ''' </summary>
    Private Sub txtLeg_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLeg.MouseDown
        Dim Index As Short = txtLeg.GetIndex(eventSender)
        If m_EditLeg(Index) = False Then
            m_EditLeg(Index) = True
            txtLeg(Index).SelectionStart = 0
            txtLeg(Index).SelectionLength = Len(txtLeg(Index).Text)
        End If
    End Sub

    Private Sub txtLeg_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLeg.Leave
        Dim Index As Short = txtLeg.GetIndex(eventSender)
        m_EditLeg(Index) = False
        formatTextVal(1, txtLeg(Index))
    End Sub

    ''' <summary>
    ''' pCount 1 builds the pattern "0.0", so "12.37" becomes "12.4" and non-numeric text becomes
    ''' "0.0".
    ''' </summary>
    Private Sub formatTextVal(ByRef pCount As Short, ByRef txtVal As System.Windows.Forms.TextBox)
        Dim Form As String
        Dim Dig As Short

        If pCount <= 0 Then
            Form = "0"
        Else
            Form = "0."
            For Dig = 1 To pCount
                Form = Form & "0"
            Next
        End If

        Dim val As Double
        val = 0.0#
        If IsNumeric(txtVal.Text) Then
            val = Double.Parse(txtVal.Text)
        End If
        txtVal.Text = val.ToString(Form)
    End Sub

    Private Sub Key_Control(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLeg.KeyPress
        ' Only digits, backspace, '.' and '-' get through, and their order is not checked, so text
        ' such as "1-." can still reach cmdOK_Click.
        If (eventArgs.KeyChar < Chr(48) Or eventArgs.KeyChar > Chr(57)) And eventArgs.KeyChar <> vbBack And eventArgs.KeyChar <> "."c And eventArgs.KeyChar <> "-"c Then
            eventArgs.Handled = True
            Exit Sub
        End If
    End Sub

End Class
