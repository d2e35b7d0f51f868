Option Strict Off
Option Explicit On

''' <summary>
''' What one instruction stores: its command, the sub-types it may take (child nodes of the
''' step; "" when it has none) and, per sub-type, its fields: an attribute of the step itself
''' (Node "") or of the sub-type's node, with a caption, a default and a numeric range.
''' PosType names the sub-type that holds the robot's position, taken when the step is made.
''' </summary>
Friend Class InpDef
    Public Class Field
        Public Node As String
        Public Attr As String
        Public Caption As String
        Public Def As String
        Public Min As Double
        Public Max As Double
        Public Numeric As Boolean
    End Class

    Public CmdId As Integer
    Public Types As New List(Of String)
    Public TypeCaptions As New List(Of String)
    Public Fields As New Dictionary(Of String, List(Of Field))
    Public PosType As String = ""
    Public JointValues As Boolean

    Public Sub New(ByVal cmdId As Integer)
        Me.CmdId = cmdId
    End Sub

    Public Sub AddType(ByVal name As String, Optional ByVal caption As String = Nothing)
        Types.Add(name)
        TypeCaptions.Add(If(caption, name))
        If Not Fields.ContainsKey(name) Then Fields(name) = New List(Of Field)
    End Sub

    ''' <summary>A field of type typeName (every type when typeName is Nothing).</summary>
    Public Sub AddField(ByVal typeName As String, ByVal node As String, ByVal attr As String, ByVal caption As String, ByVal def As String, Optional ByVal min As Double = 0, Optional ByVal max As Double = 0)
        If Types.Count = 0 Then AddType("")
        For Each t As String In Types
            If typeName Is Nothing OrElse t = typeName Then
                Fields(t).Add(New Field With {.Node = If(node = "*", t, node), .Attr = attr, .Caption = caption, .Def = def, .Min = min, .Max = max, .Numeric = (min <> 0 Or max <> 0)})
            End If
        Next
    End Sub

    ''' <summary>The grid's texts of a step: the instruction, its sub-type and its values.</summary>
    Public Sub GetName(ByVal jobIndex As Integer, ByVal stepNo As Integer, ByRef name() As String)
        name(0) = g_ITbl.GetInstName(CmdId)
        Dim typ As String = If(Types.Count > 1 OrElse (Types.Count = 1 AndAlso Types(0) <> ""), g_XmlIO.GetInstTypeName(jobIndex, stepNo), "")
        Dim idx As Integer = Types.IndexOf(typ)
        If UBound(name) >= 1 Then name(1) = If(idx >= 0, TypeCaptions(idx), typ)
        Dim vals As New List(Of String)
        If Fields.ContainsKey(If(idx >= 0, typ, "")) Then
            For Each f As Field In Fields(If(idx >= 0, typ, ""))
                vals.Add(f.Caption & " " & ReadValue(jobIndex, stepNo, f))
            Next
        End If
        If UBound(name) >= 2 Then name(2) = String.Join("  ", vals.ToArray())
    End Sub

    Public Shared Function ReadValue(ByVal jobIndex As Integer, ByVal stepNo As Integer, ByVal f As Field) As String
        If f.Node = "" Then Return g_XmlIO.GetInstAttribute(jobIndex, stepNo, f.Attr)
        Return g_XmlIO.GetTypeAttribute(jobIndex, stepNo, f.Node, f.Attr)
    End Function
End Class

''' <summary>
''' An instruction dialog hosted by frmStepInp: a sub-type choice and a row per field. Load
''' shows the step's values (or the defaults for a new step), setData adds the step when it is
''' new and writes the values.
''' </summary>
Friend Class frmInpBase
    Inherits System.Windows.Forms.Form

    Protected m_Def As InpDef
    Protected m_jobIndex As Integer
    Protected m_stepNo As Integer
    Protected m_newStep As Boolean
    Private ReadOnly cboType As New ComboBox
    Private ReadOnly pnlFields As New Panel
    Private ReadOnly m_Boxes As New List(Of TextBox)

    Public Sub New()
        MyClass.New(New InpDef(0))
    End Sub

    Protected Sub New(ByVal def As InpDef)
        m_Def = def
        Me.FormBorderStyle = FormBorderStyle.None
        Me.ClientSize = New Size(193, 328)
        cboType.SetBounds(8, 8, 177, 22)
        cboType.DropDownStyle = ComboBoxStyle.DropDownList
        pnlFields.SetBounds(0, 38, 193, 290)
        pnlFields.AutoScroll = True
        Me.Controls.Add(cboType)
        Me.Controls.Add(pnlFields)
        AddHandler cboType.SelectedIndexChanged, AddressOf cboType_SelectedIndexChanged
        AddHandler Me.Load, AddressOf frmInpBase_Load
    End Sub

    Private ReadOnly Property CurrentType As String
        Get
            If cboType.SelectedIndex < 0 Then Return If(m_Def.Types.Count > 0, m_Def.Types(0), "")
            Return m_Def.Types(cboType.SelectedIndex)
        End Get
    End Property

    Private Sub frmInpBase_Load(ByVal sender As Object, ByVal e As EventArgs)
        frmStepInp.Instance.GetInfo(m_jobIndex, m_stepNo, m_newStep)
        If m_Def.Types.Count = 0 Then m_Def.AddType("")
        cboType.Items.Clear()
        For Each c As String In m_Def.TypeCaptions
            cboType.Items.Add(c)
        Next
        cboType.Visible = m_Def.Types.Count > 1
        Dim idx As Integer = 0
        If Not m_newStep Then
            idx = Math.Max(0, m_Def.Types.IndexOf(g_XmlIO.GetInstTypeName(m_jobIndex, m_stepNo)))
        End If
        cboType.SelectedIndex = idx
        showFields()
    End Sub

    Private Sub cboType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        showFields()
    End Sub

    Private Sub showFields()
        pnlFields.Controls.Clear()
        m_Boxes.Clear()
        Dim y As Integer = 4
        Dim sameType As Boolean = Not m_newStep AndAlso g_XmlIO.GetInstTypeName(m_jobIndex, m_stepNo) = CurrentType
        For Each f As InpDef.Field In m_Def.Fields(CurrentType)
            Dim l As New Label With {.Text = f.Caption}
            l.SetBounds(8, y + 2, 80, 20)
            Dim t As New TextBox With {.Tag = f}
            t.SetBounds(92, y, 93, 22)
            t.Text = If(sameType OrElse (Not m_newStep AndAlso f.Node = ""), InpDef.ReadValue(m_jobIndex, m_stepNo, f), f.Def)
            If f.Numeric Then AddHandler t.Leave, AddressOf numeric_Leave
            pnlFields.Controls.Add(l)
            pnlFields.Controls.Add(t)
            m_Boxes.Add(t)
            y += 28
        Next
    End Sub

    Private Sub numeric_Leave(ByVal sender As Object, ByVal e As EventArgs)
        Dim f As InpDef.Field = CType(CType(sender, TextBox).Tag, InpDef.Field)
        If f.Min = Math.Floor(f.Min) AndAlso f.Max = Math.Floor(f.Max) Then
            clsInpComm.ChkInputNumber(sender, CInt(f.Min), CInt(f.Max), False)
        Else
            clsInpComm.ChkInputDbl(sender, f.Min, f.Max)
        End If
    End Sub

    ''' <summary>Adds the step when it is new and writes the shown values into it.</summary>
    Public Function setData() As Boolean
        frmStepInp.Instance.GetInfo(m_jobIndex, m_stepNo, m_newStep)
        Dim typ As String = CurrentType
        If m_newStep Then
            g_XmlIO.AddInstNode(m_jobIndex, m_stepNo, 0, g_XmlIO.GetNewInstNode(m_Def.CmdId))
            g_XmlIO.SetInstAttribute(m_jobIndex, m_stepNo, "Name", "")
        ElseIf typ <> "" AndAlso g_XmlIO.GetInstTypeName(m_jobIndex, m_stepNo) <> typ Then
            ' Another sub-type: the step is made again with it.
            g_XmlIO.DeleteStep(m_jobIndex, {m_stepNo})
            g_XmlIO.AddInstNode(m_jobIndex, m_stepNo, 0, g_XmlIO.GetNewInstNode(m_Def.CmdId))
            g_XmlIO.SetInstAttribute(m_jobIndex, m_stepNo, "Name", "")
        End If
        If typ <> "" Then g_XmlIO.SetTypeAttribute(m_jobIndex, m_stepNo, typ, "", "")
        For Each t As TextBox In m_Boxes
            Dim f As InpDef.Field = CType(t.Tag, InpDef.Field)
            If f.Node = "" Then
                g_XmlIO.SetInstAttribute(m_jobIndex, m_stepNo, f.Attr, t.Text)
            Else
                g_XmlIO.SetTypeAttribute(m_jobIndex, m_stepNo, f.Node, f.Attr, t.Text)
            End If
        Next
        If m_newStep AndAlso typ <> "" AndAlso typ = m_Def.PosType Then
            ' A new move step starts at the robot's position now.
            g_XmlIO.SetPositionData(m_jobIndex, m_stepNo, typ, frmAutoJobWindow.Instance.getStringCurrentPosition(), True)
        End If
        If m_newStep AndAlso m_Def.JointValues Then
            Dim j(5) As Single
            For i As Integer = 0 To 5
                j(i) = g_RobotPosition(g_RobotGroup, i)
            Next
            g_XmlIO.SetJValByIndex(m_jobIndex, m_stepNo, j)
        End If
        Return True
    End Function
End Class
