Option Strict Off
Option Explicit On

Imports System.IO
Imports VB = Microsoft.VisualBasic
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D

Partial Friend Class frmTorch
    ' The torch's dimensions as the dialog shows them, and the torch model file built from them.
    ' A torch row (a row of torchlist.csv, and the '###TorchInfo### line of a torch file) is:
    ' name, curved (1/0), torch diameter, torch length, offset length, offset angle (degrees),
    ' box body (1/0), body length, width, height, elbow length, tapered nozzle (1/0), tip diameter,
    ' taper length, straight diameter, straight length, tip protrusion, side bracket (1/0),
    ' bracket position, distance to torch, shock sensor length, torch only (1/0), and the four
    ' part colours (hex RGB). Lengths in mm.

    Private Const mc_TorchFields As Short = 26

    ''' <summary>Fills the torch boxes from a torch row (missing colour fields keep the buttons' colours).</summary>
    Private Sub setTorchInfo(ByVal sData As String)
        Dim aStr() As String = Split(sData, ",")
        Dim Indx As Short
        ReDim Preserve aStr(mc_TorchFields - 1)
        For Indx = 0 To cboTorch.Items.Count - 1
            If cboTorch.Items(Indx).ToString() = aStr(0) And cboTorch.SelectedIndex <> Indx Then
                ' Selecting reads the list's row; this row's values are set after it.
                cboTorch.SelectedIndex = Indx
                Exit For
            End If
        Next
        optMain(If(aStr(1) = "1", 0, 1)).Checked = True
        For Indx = 0 To 3
            txtMain(Indx).Text = aStr(2 + Indx)
        Next
        optBody(If(aStr(6) = "1", 1, 0)).Checked = True
        For Indx = 0 To 3
            txtBody(Indx).Text = aStr(7 + Indx)
        Next
        optNozzle(If(aStr(11) = "1", 0, 1)).Checked = True
        For Indx = 0 To 4
            txtNozzle(Indx).Text = aStr(12 + Indx)
        Next
        optBracket(If(aStr(17) = "1", 1, 0)).Checked = True
        For Indx = 0 To 2
            txtBracket(Indx).Text = aStr(18 + Indx)
        Next
        chkTorch(1).CheckState = If(aStr(21) = "1", CheckState.Checked, CheckState.Unchecked)
        For Indx = 0 To 3
            If Not String.IsNullOrEmpty(aStr(22 + Indx)) Then
                cmdColor(Indx).BackColor = Drawing.ColorTranslator.FromOle(CInt("&H" & aStr(22 + Indx)))
            End If
        Next
        For Each t As TextBox In torchBoxes()
            Call formatTextVal(CShort(1), t)
        Next
    End Sub

    ''' <summary>The torch row of the dialog's values, in the order setTorchInfo reads.</summary>
    Private Function getTorchInfo() As String
        Dim s As String = cboTorch.Text & "," & If(optMain(0).Checked, "1", "0")
        Dim Indx As Short
        For Indx = 0 To 3 : s = s & "," & txtMain(Indx).Text : Next
        s = s & "," & If(optBody(1).Checked, "1", "0")
        For Indx = 0 To 3 : s = s & "," & txtBody(Indx).Text : Next
        s = s & "," & If(optNozzle(0).Checked, "1", "0")
        For Indx = 0 To 4 : s = s & "," & txtNozzle(Indx).Text : Next
        s = s & "," & If(optBracket(1).Checked, "1", "0")
        For Indx = 0 To 2 : s = s & "," & txtBracket(Indx).Text : Next
        s = s & "," & If(chkTorch(1).CheckState = CheckState.Checked, "1", "0")
        For Indx = 0 To 3
            s = s & "," & Hex(Drawing.ColorTranslator.ToOle(cmdColor(Indx).BackColor))
        Next
        Return s
    End Function

    Private Function torchBoxes() As TextBox()
        Return {txtMain(0), txtMain(1), txtMain(2), txtMain(3), txtBody(0), txtBody(1), txtBody(2), txtBody(3),
                txtNozzle(0), txtNozzle(1), txtNozzle(2), txtNozzle(3), txtNozzle(4), txtBracket(0), txtBracket(1), txtBracket(2)}
    End Function

    ''' <summary>
    ''' Lets the torch dimensions be edited ("寸法を修正する"); the boxes a shape does not use
    ''' (offset of a straight torch, height of a round body, taper of a straight nozzle, bracket
    ''' of a T-axis sensor) stay off.
    ''' </summary>
    Private Sub setTorchEnabled(ByVal bFlag As Boolean)
        Dim Indx As Short
        For Indx = 0 To 1
            optMain(Indx).Enabled = bFlag
            optBody(Indx).Enabled = bFlag
            optNozzle(Indx).Enabled = bFlag
            optBracket(Indx).Enabled = bFlag
        Next
        For Each t As TextBox In torchBoxes()
            t.Enabled = bFlag
        Next
        txtMain(2).Enabled = bFlag And optMain(0).Checked
        txtMain(3).Enabled = bFlag And optMain(0).Checked
        txtBody(2).Enabled = bFlag And optBody(1).Checked
        txtNozzle(0).Enabled = bFlag And optNozzle(0).Checked
        txtNozzle(1).Enabled = bFlag And optNozzle(0).Checked
        txtBracket(0).Enabled = bFlag And optBracket(1).Checked
        txtBracket(1).Enabled = bFlag And optBracket(1).Checked
    End Sub

    ''' <summary>One number box: False (with the message and the box focused) when it holds no number.</summary>
    Private Function getInputValue(ByVal txtVal As TextBox, ByRef sngVal As Single) As Boolean
        If IsNumeric(txtVal.Text) Then
            sngVal = CSng(txtVal.Text)
            Return True
        End If
        frmMsgBox.Instance.Disp(My.Resources.str9003, MsgBoxStyle.Critical, "")
        txtVal.Focus()
        Return False
    End Function

    ''' <summary>Reads the dialog into the torch shape and the robot's tool data; False on a box that is no number.</summary>
    Private Function getData() As Boolean
        Dim v(15) As Single
        Dim boxes() As TextBox = torchBoxes()
        Dim i As Integer
        getData = False
        For i = 0 To 15
            If getInputValue(boxes(i), v(i)) = False Then Exit Function
        Next
        With m_TorchShape
            .tcurve = optMain(0).Checked
            .trds = v(0) / 2 : .tlen = v(1) : .toff = v(2) : .tang = v(3) * Math.PI / 180.0
            If Not .tcurve Then .toff = 0 : .tang = 0
            .bbox = optBody(1).Checked
            .blen = v(4) : .bwd = v(5) : .bht = If(.bbox, v(6), v(5)) : .clen = v(7)
            .ntaper = optNozzle(0).Checked
            .ntrds = v(8) / 2 : .ntlen = v(9) : .nsrds = v(10) / 2 : .nslen = v(11) : .ntip = v(12)
            If Not .ntaper Then .ntrds = .nsrds : .ntlen = 0
            .salng = optBracket(1).Checked
            .spos = v(13) : .sint = v(14) : .slen = v(15)
            .bTch = (chkTorch(1).CheckState = CheckState.Checked)
        End With
        With m_RobotInfo
            ' As frmTool reads them: tool offset and angles (degrees to radians), then the wire.
            .tcppos = New Vector3(0, 0, 0)
            If getInputValue(txtRobot(0), .tcppos.X) = False Then Exit Function
            If getInputValue(txtRobot(1), .tcppos.Y) = False Then Exit Function
            If getInputValue(txtRobot(2), .tcppos.Z) = False Then Exit Function
            If getInputValue(txtRobot(3), .tcpang.X) = False Then Exit Function
            If getInputValue(txtRobot(4), .tcpang.Y) = False Then Exit Function
            If getInputValue(txtRobot(5), .tcpang.Z) = False Then Exit Function
            .tcppos.Z = .tcppos.Z - .mntoff
            .tcpang = Vector3.Scale(.tcpang, Math.PI / 180.0)
            If getInputValue(txtRobot(6), .ext) = False Then Exit Function
        End With
        getData = True
    End Function

    ''' <summary>
    ''' Writes the torch model that createTorch built: the torch part with its torch and robot rows
    ''' (what ReadTorch reads back), each shown element as a part under it with its colour row and
    ''' its faces as triangle rows (mm), placed on the robot's mounting face.
    ''' </summary>
    Private Function createTorchFile(ByVal sPath As String) As Boolean
        Dim sw As StreamWriter = Nothing
        Dim i, f As Integer
        createTorchFile = False
        Try
            If File.Exists(sPath) Then File.Delete(sPath)
            sw = New StreamWriter(sPath)
            sw.WriteLine("TORCH")
            sw.WriteLine("0,TORCH,0,0,0,0,1,0,0,0,0,0,0,0,0,0,0,0,0,0")
            If m_bAlign Then
                With m_AlignMatrix
                    sw.WriteLine("55," & .M11 & "," & .M12 & "," & .M13 & "," & .M14 & "," & .M21 & "," & .M22 & "," & .M23 & "," & .M24 & "," &
                                 .M31 & "," & .M32 & "," & .M33 & "," & .M34 & "," & .M41 & "," & .M42 & "," & .M43 & "," & .M44)
                End With
            End If
            sw.WriteLine("'###TorchInfo###" & getTorchInfo())
            sw.WriteLine("'###RobotInfo###" & getRobotInfo())
            For i = 0 To UBound(m_TorchElm)
                With m_TorchElm(i)
                    If .disp And .dxmesh IsNot Nothing Then
                        Dim mtx As Matrix = Matrix.Multiply(.dmatrix, m_RobotMatrix)
                        ' The element's colour is a BGR value (OLE); the part head takes it as AARRGGBB.
                        Dim col As Drawing.Color = Drawing.ColorTranslator.FromOle(.color)
                        sw.WriteLine("0,TORCH" & i & ",1,0,0," & String.Format("FF{0:X2}{1:X2}{2:X2}", col.R, col.G, col.B) & ",1,0,1,0,0,0,0,0,0,0,0,0,0,0")
                        Dim ib As IndexBuffer = .dxmesh.IndexBuffer
                        Dim idx() As Short = ib.Lock(0, 0, 0).Read(GetType(Short), .dxmesh.NumberFaces * 3)
                        ib.Unlock()
                        Dim vb As VertexBuffer = .dxmesh.VertexBuffer
                        Dim vtx() As CustomVertex.PositionNormal = vb.Lock(0, 0, 0).Read(GetType(CustomVertex.PositionNormal), .dxmesh.NumberVertices)
                        vb.Unlock()
                        For f = 0 To .dxmesh.NumberFaces - 1
                            Dim s As String = "2"
                            For c As Integer = 0 To 2
                                Dim q As CustomVertex.PositionNormal = vtx(idx(f * 3 + c))
                                Dim p As Vector3 = Vector3.TransformCoordinate(New Vector3(q.X, q.Y, q.Z), mtx)
                                s = s & "," & p.X.ToString("0.###") & "," & p.Y.ToString("0.###") & "," & p.Z.ToString("0.###")
                            Next
                            sw.WriteLine(s)
                        Next
                    End If
                End With
            Next
            createTorchFile = True
        Catch ex As Exception
            frmMsgBox.Instance.Disp(ex.Message, MsgBoxStyle.Critical, "")
        Finally
            If sw IsNot Nothing Then sw.Close()
        End Try
    End Function

    ' ---- The dialog's controls -----------------------------------------------------------------

    Private Sub chkTorch_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTorch.CheckStateChanged
        If chkTorch.GetIndex(eventSender) = 0 Then
            Call setTorchEnabled(chkTorch(0).CheckState = CheckState.Checked)
        End If
    End Sub

    Private Sub optShape_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optMain.CheckedChanged, optBody.CheckedChanged, optNozzle.CheckedChanged, optBracket.CheckedChanged
        Call setTorchEnabled(chkTorch(0).CheckState = CheckState.Checked)
    End Sub

    ''' <summary>The colour of a part group (torch, body, nozzle, bracket) from the colour dialog.</summary>
    Private Sub cmdColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdColor.Click
        Dim Index As Short = cmdColor.GetIndex(eventSender)
        cdgTorchColor.Color = cmdColor(Index).BackColor
        If cdgTorchColor.ShowDialog() = DialogResult.OK Then cmdColor(Index).BackColor = cdgTorchColor.Color
    End Sub

    ''' <summary>Number boxes take digits, backspace, "." and "-" only, as frmTool's do.</summary>
    Private Sub txtNumber_KeyPress(ByVal eventSender As System.Object, ByVal e As KeyPressEventArgs) Handles txtBody.KeyPress, txtBracket.KeyPress, txtMain.KeyPress, txtNozzle.KeyPress, txtRobot.KeyPress
        If ((e.KeyChar < VB.ChrW(48) Or e.KeyChar > VB.ChrW(57)) And e.KeyChar <> vbBack And e.KeyChar <> VB.ChrW(46) And e.KeyChar <> VB.ChrW(45)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtNumber_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBody.Leave, txtBracket.Leave, txtMain.Leave, txtNozzle.Leave, txtRobot.Leave
        Call formatTextVal(CShort(1), DirectCast(eventSender, TextBox))
    End Sub
End Class
