Option Strict Off
Option Explicit On
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D

Partial Friend Class frmView
    ' Readouts of the status bar: cursor, robot, mark, base and picked point.
    Private g_mcur As PICK_DATA
    Private g_mrbt As PICK_DATA
    Private g_mmrk As PICK_DATA
    Private g_mbase As PICK_DATA
    Private g_mpick As PICK_DATA
    ' dispInformation: pass counter (0 to 7, one readout per pass), the picked weld line's job
    ' text and name, whether the torch readout is shown and whether the picked part is a robot.
    Private i_cnt As Integer
    Private p_pickJobInfo As String = ""
    Private pick_TurnGreen As String = ""
    Private tcpposvec As Boolean
    Private isRobot As Boolean

    ''' <summary>
    ''' Makes torch trch of robot rbt the working torch (tdm 1: both torches in tandem) and sets
    ''' the robot's tool from its torch data, as the job list's setTool does: the torch's own
    ''' offsets, and in tandem the mean position of the two torches with torch 0's angles.
    ''' </summary>
    Private Sub changeTorch(ByVal rbt As Short, ByVal trch As Short, ByVal tdm As Short)
        g_TorchNo(rbt) = trch
        g_bTandem(rbt) = (tdm = 1)
        If g_RobotKinematic(rbt, 0) Is Nothing Then Exit Sub
        With g_TorchInfo(rbt, trch, 0)
            g_RobotKinematic(rbt, 0).toolx = .toolx
            g_RobotKinematic(rbt, 0).tooly = .tooly
            g_RobotKinematic(rbt, 0).toolz = .toolz
            g_RobotKinematic(rbt, 0).toola = .toola
            g_RobotKinematic(rbt, 0).toolb = .toolb
            g_RobotKinematic(rbt, 0).toolc = .toolc
        End With
        If tdm = 1 Then
            With g_TorchInfo(rbt, 0, 1)
                g_RobotKinematic(rbt, 0).toolx = (g_TorchInfo(rbt, 1, 1).toolx + .toolx) / 2.0!
                g_RobotKinematic(rbt, 0).tooly = (g_TorchInfo(rbt, 1, 1).tooly + .tooly) / 2.0!
                g_RobotKinematic(rbt, 0).toolz = (g_TorchInfo(rbt, 1, 1).toolz + .toolz) / 2.0!
                g_RobotKinematic(rbt, 0).toola = .toola
                g_RobotKinematic(rbt, 0).toolb = .toolb
                g_RobotKinematic(rbt, 0).toolc = .toolc
            End With
        End If
    End Sub

    ''' <summary>
    ''' Frame under the part frame frameNo with its Z axis along vct and its origin at pos (the
    ''' same turn as createCollisionLine).
    ''' </summary>
    Private Function createAlongFrame(ByVal frameNo As Integer, ByVal pos As Vector3, ByVal vct As Vector3) As CD3DFrame
        Dim v As Vector3 = Vector3.Normalize(vct)
        Dim l As Single = Vector2.Length(New Vector2(v.X, v.Z))
        Dim fr As CD3DFrame = D3DUtil.D3DUtil_CreateFrame(m_MyFrame(frameNo), False)
        fr.AddRotation(CD3DFrame.CombineTypeEnum.COMBINE_AFTER, 1.0!, 0.0!, 0.0!, -Atn2(v.Y, l))
        fr.AddRotation(CD3DFrame.CombineTypeEnum.COMBINE_AFTER, 0.0!, 1.0!, 0.0!, Atn2(v.X, v.Z))
        fr.AddTranslation(CD3DFrame.CombineTypeEnum.COMBINE_AFTER, pos.X, pos.Y, pos.Z)
        Return fr
    End Function

    ''' <summary>
    ''' Builds the welding wire of torch sh of robot ctrl from pos along vec: frame 0 holds the
    ''' wire (its Z axis along the wire, the tip at m_TCPLength), frame 1 the touch mark and
    ''' frame 2 the arc light at the tip.
    ''' </summary>
    Private Sub createWire(ByVal ctrl As Short, ByVal sh As Short, ByVal atr As Short, ByVal pos As Vector3, ByVal vec As Vector3)
        Dim k As Short
        Dim L As Single = Vector3.Length(vec)
        Dim wire, light As Microsoft.DirectX.Direct3D.Mesh
        If m_TCPFrameNo(ctrl, sh) < 0 OrElse L <= 0 Then Exit Sub
        For k = 0 To 2
            If m_TCPFrame(ctrl, sh, k) IsNot Nothing Then m_TCPFrame(ctrl, sh, k).Destroy()
            m_TCPFrame(ctrl, sh, k) = Nothing
        Next k
        m_TCPFrame(ctrl, sh, 0) = createAlongFrame(m_TCPFrameNo(ctrl, sh), pos, vec)
        wire = Mesh.Cylinder(D3DInit.g_d3dDev, 0.0006!, 0.0006!, L, 8, 1, Nothing)
        TranslateMesh(wire, 0, 0, L / 2)
        m_TCPFrame(ctrl, sh, 0).AddD3DXMesh(wire, False).ObjectName = "Wire"
        createTouchMark(m_TCPFrame(ctrl, sh, 0), m_TCPFrame(ctrl, sh, 1))
        m_TCPFrame(ctrl, sh, 2) = D3DUtil.D3DUtil_CreateFrame(m_TCPFrame(ctrl, sh, 0), False)
        For k = 0 To 1
            light = Mesh.Sphere(D3DInit.g_d3dDev, 0.002! * (k + 1), 12, 8, Nothing)
            TranslateMesh(light, 0, 0, L)
            m_TCPFrame(ctrl, sh, 2).AddD3DXMesh(light, False).ObjectName = "ArcLight"
        Next k
        setWireColor(ctrl, sh)
    End Sub

    ''' <summary>
    ''' The search sensor of torch sh of robot ctrl: frame 0 with its Z axis along vec from pos
    ''' (the sensing point at m_SensLength), frame 1 its touch mark.
    ''' </summary>
    Private Sub createSens(ByVal ctrl As Short, ByVal sh As Short, ByVal pos As Vector3, ByVal vec As Vector3)
        If m_SensFrameNo(ctrl, sh) < 0 OrElse Vector3.Length(vec) <= 0 Then Exit Sub
        If m_SensFrame(ctrl, sh, 0) IsNot Nothing Then m_SensFrame(ctrl, sh, 0).Destroy()
        m_SensFrame(ctrl, sh, 0) = createAlongFrame(m_SensFrameNo(ctrl, sh), pos, vec)
        createTouchMark(m_SensFrame(ctrl, sh, 0), m_SensFrame(ctrl, sh, 1))
    End Sub

    ''' <summary>The marks file: beside the work model (.MARK), or the edit file while a new work is edited.</summary>
    Private Function markFilePath() As String
        If m_MrkKeeper.edt Then Return g_TempFolder & gc_EditMark
        If String.IsNullOrEmpty(m_MrkKeeper.wPath) Then Return ""
        Return System.IO.Path.ChangeExtension(m_MrkKeeper.wPath, gc_FileExtMark)
    End Function

    ''' <summary>
    ''' Writes the user's marks (style below 10): style, frame name, position in that frame and
    ''' label, one a line. With bDialog the file is chosen by the user.
    ''' </summary>
    Private Sub saveMark(ByVal bDialog As Boolean)
        Dim path As String = markFilePath()
        Dim i As Integer
        If bDialog Then
            Using dlg As New SaveFileDialog
                dlg.Filter = "Mark (*." & gc_FileExtMark & ")|*." & gc_FileExtMark
                If path <> "" Then dlg.FileName = System.IO.Path.GetFileName(path)
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                path = dlg.FileName
            End Using
        End If
        If path = "" OrElse m_MrkInfo Is Nothing Then Exit Sub
        Dim inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
        Dim lines As New List(Of String)
        For i = 1 To UBound(m_MrkInfo)
            With m_MrkInfo(i)
                If .style < 10 AndAlso .mesh IsNot Nothing AndAlso .rframe IsNot Nothing Then
                    Dim k As Integer = InStr(1, .mesh.ObjectName, mc_MrkName, CompareMethod.Text)
                    Dim label As String = If(k > 1, .mesh.ObjectName.Substring(0, k - 1), "")
                    lines.Add(String.Join(vbTab, .style.ToString(inv), .rframe.ObjectName, .pos.X.ToString("R", inv), .pos.Y.ToString("R", inv), .pos.Z.ToString("R", inv), label))
                End If
            End With
        Next i
        If lines.Count = 0 AndAlso Not System.IO.File.Exists(path) Then Exit Sub
        Try
            System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(path)))
            System.IO.File.WriteAllLines(path, lines.ToArray())
        Catch ex As Exception
            frmMsgBox.Instance.Disp(ex.Message, MsgBoxStyle.Exclamation, "")
        End Try
    End Sub

    ''' <summary>Replaces the user's marks by those of the marks file (see saveMark).</summary>
    Private Sub loadMark(ByVal bDialog As Boolean)
        Dim path As String = markFilePath()
        If bDialog Then
            Using dlg As New OpenFileDialog
                dlg.Filter = "Mark (*." & gc_FileExtMark & ")|*." & gc_FileExtMark
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                path = dlg.FileName
            End Using
        End If
        If path = "" OrElse Not System.IO.File.Exists(path) OrElse m_Scene Is Nothing Then Exit Sub
        If m_MrkInfo Is Nothing Then ReDim m_MrkInfo(0)
        deleteMark(0)
        Dim inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
        m_Scene.UpdateFrames()
        For Each line As String In System.IO.File.ReadAllLines(path)
            Dim f() As String = line.Split(CChar(vbTab))
            If f.Length < 6 Then Continue For
            Dim frame As CD3DFrame = m_Scene.FindChildParent(f(1), 0)
            If frame Is Nothing Then Continue For
            Dim p As New Vector3(Single.Parse(f(2), inv), Single.Parse(f(3), inv), Single.Parse(f(4), inv))
            ' createMark takes scene coordinates and stores them in the frame's own.
            p = m_Scene.InverseTransformCoord(frame.TransformCoord(p))
            createMark(frame, p, Short.Parse(f(0), inv), f(5))
        Next
        dispMark(0)
    End Sub

    Private m_SettingSnapshot As String = ""

    ''' <summary>
    ''' While the settings window is open, applies the changes it makes to what the view built
    ''' from them: the light directions, the grid and the wire colours.
    ''' </summary>
    Private Sub refreshSetting()
        If Not g_DispCtrl.m_Setting AndAlso m_SettingSnapshot = "" Then Exit Sub
        Dim snap As String = String.Join("|", g_RegData.LightDirection(0), g_RegData.LightDirection(1), g_RegData.GridInterval, g_RegData.WireColor, g_RegData.DisplayArcLight)
        If Not g_DispCtrl.m_Setting Then snap = ""
        If snap = m_SettingSnapshot Then Exit Sub
        If m_SettingSnapshot <> "" OrElse snap = "" Then
            Set_LightDirection(0)
            createGrid()
            Dim rbt, trch As Short
            For rbt = 0 To 1
                For trch = 0 To 1
                    If m_TCPFrame(rbt, trch, 0) IsNot Nothing AndAlso m_TCPFrame(rbt, trch, 2) IsNot Nothing Then
                        m_TCPFrame(rbt, trch, 2).Enabled = True
                        setWireColor(rbt, trch)
                    End If
                Next trch
            Next rbt
        End If
        m_SettingSnapshot = snap
    End Sub
End Class
