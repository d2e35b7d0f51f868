' Reads marker-prefixed setup lines for robots and laser sensors into the shared tables
' g_RobotAttribute, g_TorchInfo, g_RobotKinematic and g_LaserSensorInfo, and builds box meshes
' from triangles. setRobotAttribute looks up the model named in the line in robot.csv beside the
' executable and copies joint limits, link data and tool offsets from it. Called with torch 1, it
' also derives a combined tool frame from torch 0 and torch 1, so the torch 0 line must be handled
' first. addBoxVertex splits a box into quads, and addTriangleVertex appends their vertices and
' fan indices to m_MeshVertex and m_MeshIndex.
Option Compare Text

Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D

Partial Friend Class frmView
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the torch trch of robot rbt from a RobotInfo line, whose fields are model, x, y, z
    ''' (mm), b, an unread field, a and c. A row in robot.csv must carry joint min/max pairs in
    ''' columns 12–23, link lengths in 24–34, a raw value in 35 and slfchk values in 36–41. Any
    ''' conversion failure or short row jumps to LEND.
    ''' </summary>
    Private Sub setRobotAttribute(ByRef rbt As Short, ByRef trch As Short, ByRef sLine As String)

        Dim i As Short
        Dim j As Short
        Dim sTmp As Object
        Dim sReadTmp As Object
        Dim sData As String
        Dim bFileSet As Boolean
        Dim vP As Vector3
        Dim mR As Matrix
        Dim ang As Single
        Dim dDummy As Single
        Dim theta(1) As Single
        Dim pSD As System.IO.StreamReader = Nothing

        ' The handler shows str9200 and closes the reader, so a malformed line or CSV row never
        ' leaves the file open.
        On Error GoTo LEND

        sData = "'###RobotInfo###"
        ' The marker must start the line, and the fields after it are split on commas.
        If InStr(1, sLine, sData, CompareMethod.Text) <> 1 Then Exit Sub

        sTmp = Split(Mid$(sLine, Len(sData) + 1), ",")
        If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\" & "robot.csv") <> True Then
            frmMsgBox.Instance.Disp(My.Resources.str9029, MsgBoxStyle.Critical, "")
            Exit Sub
        End If
        pSD = New System.IO.StreamReader(My.Application.Info.DirectoryPath & "\" & "robot.csv")
        ' The first CSV line is a header and is skipped.
        pSD.ReadLine()
        bFileSet = True
        Do Until pSD.Peek() = -1
            sReadTmp = Split(pSD.ReadLine(), ",")
            ' Under Option Compare Text this model match ignores case.
            If sReadTmp(0) = sTmp(0) Then
                For j = 0 To 5
                    With g_RobotAttribute(rbt, j)
                        .limitCheck = True
                        .min = sReadTmp(2 * j + 12)
                        .max = sReadTmp(2 * j + 13)
                    End With
                Next j
                With g_TorchInfo(rbt, trch, 0)
                    .attach = True
                    ' Millimetres become metres, so "150" gives 0.15. Angles are kept in degrees.
                    .toolx = sTmp(1) / 1000
                    .tooly = sTmp(2) / 1000
                    .toolz = sTmp(3) / 1000
                    .toolb = sTmp(4)
                    If IsNumeric(sTmp(6)) = True Then .toola = sTmp(6) Else .toola = 0
                    If IsNumeric(sTmp(7)) = True Then .toolc = sTmp(7) Else .toolc = 0
                End With
                ' The kinematic objects of both slots are rebuilt only for torch 0, and they take
                ' torch 0's tool offsets. A type code outside the listed cases keeps whatever
                ' object the slot already held.
                If trch = 0 Then
                    For j = 0 To 1
                        Select Case sReadTmp(1)
                            Case 11 : g_RobotKinematic(rbt, j) = New CKinematicG
                            Case 12 : g_RobotKinematic(rbt, j) = New CKinematicS
                            Case 21 : g_RobotKinematic(rbt, j) = New CKinematicEG
                            Case 22 : g_RobotKinematic(rbt, j) = New CKinematicES
                            Case 13 : g_RobotKinematic(rbt, j) = New CKinematicW
                        End Select
                        g_RobotAttribute(rbt, j).m_RobotType = sReadTmp(1)

                        With g_RobotKinematic(rbt, j)
                            .toolx = g_TorchInfo(rbt, 0, 0).toolx
                            .tooly = g_TorchInfo(rbt, 0, 0).tooly
                            .toolz = g_TorchInfo(rbt, 0, 0).toolz
                            .toola = g_TorchInfo(rbt, 0, 0).toola
                            .toolb = g_TorchInfo(rbt, 0, 0).toolb
                            .toolc = g_TorchInfo(rbt, 0, 0).toolc

                            For i = 0 To 5
                                .min(i) = sReadTmp(2 * i + 12)
                                .max(i) = sReadTmp(2 * i + 13)
                            Next i
                            For i = 0 To 10
                                ' Link lengths are scaled to metres, but jiku(11) is stored
                                ' unscaled.
                                .jiku(i) = sReadTmp(i + 24) / 1000
                            Next
                            .jiku(11) = sReadTmp(35)
                            For i = 0 To 5
                                .slfchk(i) = sReadTmp(i + 36) / 1000
                            Next i
                        End With
                    Next j
                End If
                bFileSet = False
                Exit Do
            End If
        Loop

        ' The twin-torch step below runs only when a matching row was found. If no row
        ' matched, the method returns here.

        pSD.Close()
        pSD = Nothing
        If bFileSet = True Then Exit Sub

        ' Builds a shared tool frame for two torches in slot 1 of the third index. It is seeded
        ' from each torch's slot 0 values, then its angles are replaced.
        If trch = 1 Then
            For j = 0 To 1
                g_TorchInfo(rbt, j, 1) = g_TorchInfo(rbt, j, 0)
            Next j

            With g_TorchInfo(rbt, 0, 1)
                ' The a difference is wrapped into (-180, 180] before halving, so a0=170 and
                ' a1=-170 give a difference of 20 and a result a of 180, not 0.
                ang = g_TorchInfo(rbt, 1, 0).toola - g_TorchInfo(rbt, 0, 0).toola
                Do Until ang > -180 : ang = ang + 360 : Loop
                Do Until ang <= 180 : ang = ang - 360 : Loop
                .toola = g_TorchInfo(rbt, 0, 0).toola + ang / 2
                ang = ang / 2 * 3.1415926535897 / 180
                For j = 0 To 1
                    theta(j) = g_TorchInfo(rbt, j, 0).toolb * 3.1415926535897 / 180
                    ' Each torch's b tilt is passed to Atn2 after scaling its sine by the cosine
                    ' of the half a difference, and the two results are averaged into one b.
                    theta(j) = Atn2(Math.Cos(ang) * Math.Sin(theta(j)), Math.Cos(theta(j)))
                Next j
                .toolb = (theta(0) + theta(1)) / 2 * 180 / 3.1415926535897
                .toolc = 0
            End With

            With g_TorchInfo(rbt, 1, 1)
                .toola = g_TorchInfo(rbt, 0, 1).toola
                .toolb = g_TorchInfo(rbt, 0, 1).toolb
                .toolc = g_TorchInfo(rbt, 0, 1).toolc
            End With

            ' Zeroes the joints and runs Cptob once with torch 0's offset and once with torch 1's.
            ' The position difference is then expressed in the first tool frame through the
            ' inverse of the fn/fo/fa rotation.
            With g_RobotKinematic(rbt, 0)
                .toolx = g_TorchInfo(rbt, 0, 1).toolx
                .tooly = g_TorchInfo(rbt, 0, 1).tooly
                .toolz = g_TorchInfo(rbt, 0, 1).toolz
                .toola = g_TorchInfo(rbt, 0, 1).toola
                .toolb = g_TorchInfo(rbt, 0, 1).toolb
                .toolc = g_TorchInfo(rbt, 0, 1).toolc
                For j = 0 To 5
                    .angle(j) = 0
                Next
                .Cptob()
                vP = New Vector3(.X, .Y, .z)
                mR = Matrix.Identity
                mR.M11 = .fnx : mR.M12 = .fny : mR.M13 = .fnz
                mR.M21 = .fox : mR.M22 = .foy : mR.M23 = .foz
                mR.M31 = .fax : mR.M32 = .fay : mR.M33 = .faz
                .toolx = g_TorchInfo(rbt, 1, 1).toolx
                .tooly = g_TorchInfo(rbt, 1, 1).tooly
                .toolz = g_TorchInfo(rbt, 1, 1).toolz
                .Cptob()
                vP.X = .X - vP.X
                vP.Y = .Y - vP.Y
                vP.Z = .z - vP.Z
                mR = Matrix.Invert(dDummy, mR)
                vP = Vector3.TransformNormal(vP, mR)
                ' Only the in-plane direction is kept. A zero vector is replaced by +Y so that
                ' Normalize and Atn2 get a defined input.
                vP.Z = 0
                If vP.X = 0 And vP.Y = 0 Then vP.Y = 1
                vP = Vector3.Normalize(vP)
                ang = Atn2(vP.X, vP.Y) * 180 / 3.1415926535897
                ' A line between two torches has no sign, so the angle is folded into (-90, 90]:
                ' 135 becomes -45.
                Do Until ang > -90 : ang = ang + 180 : Loop
                Do Until ang <= 90 : ang = ang - 180 : Loop
                ang = g_TorchInfo(rbt, 0, 1).toolc + ang
                Do Until ang > -180 : ang = ang + 360 : Loop
                Do Until ang <= 180 : ang = ang - 360 : Loop
                ' Both torches share this c, and g_RobotKinematic(rbt, 0) keeps these angles with
                ' torch 1's position offset.
                g_TorchInfo(rbt, 0, 1).toolc = ang
                g_TorchInfo(rbt, 1, 1).toolc = ang
            End With
        End If

        Exit Sub
LEND:
        frmMsgBox.Instance.Disp(My.Resources.str9200, MsgBoxStyle.Critical, "")
        If pSD IsNot Nothing Then pSD.Close()
        pSD = Nothing
    End Sub

    ''' <summary>
    ''' Unlike setRobotAttribute, this method has no error handler, so a non-numeric or missing
    ''' field raises to the caller. The first field after the marker is not read.
    ''' </summary>
    Private Sub setLaserSensorTool(ByRef rbt As Short, ByRef sLine As String)

        Dim sTmp As Object
        Dim sData As String

        sData = "'###LSensInfo###"
        If InStr(1, sLine, sData, CompareMethod.Text) <> 1 Then Exit Sub

        'set value
        sTmp = Split(Mid$(sLine, Len(sData) + 1), ",")

        With g_LaserSensorInfo(rbt)
            .attach = True
            .toolx = sTmp(1) / 1000
            .tooly = sTmp(2) / 1000
            .toolz = sTmp(3) / 1000
            .toola = sTmp(4)
            .toolb = sTmp(5)
            .toolc = sTmp(6)
        End With
    End Sub

    ''' <summary>
    ''' Expects eight corners, with v(0)–v(3) forming one face and v(4)–v(7) the opposite face,
    ''' where v(4) sits across from v(0), v(5) from v(1), v(6) from v(2) and v(7) from v(3). Each
    ''' face is passed as a four-corner loop.
    ''' </summary>
    Private Sub addBoxVertex(ByRef v() As Vector3)

        '右手方向
        Dim vc(3) As Vector3
        vc(0) = v(0)
        vc(1) = v(1)
        vc(2) = v(2)
        vc(3) = v(3)
        addTriangleVertex(vc)

        '前方
        vc(0) = v(0)
        vc(1) = v(3)
        vc(2) = v(7)
        vc(3) = v(4)
        addTriangleVertex(vc)

        '上方
        vc(0) = v(0)
        vc(1) = v(4)
        vc(2) = v(5)
        vc(3) = v(1)
        addTriangleVertex(vc)

        '後方
        vc(0) = v(6)
        vc(1) = v(5)
        vc(2) = v(4)
        vc(3) = v(7)
        addTriangleVertex(vc)

        '下方
        vc(0) = v(6)
        vc(1) = v(2)
        vc(2) = v(1)
        vc(3) = v(5)
        addTriangleVertex(vc)

        '左方向
        vc(0) = v(6)
        vc(1) = v(7)
        vc(2) = v(3)
        vc(3) = v(2)
        addTriangleVertex(vc)
    End Sub

    ''' <summary>
    ''' Appends a polygon given in perimeter order as a triangle fan. It needs at least three
    ''' vertices, and every triangle shares the polygon's first vertex.
    ''' </summary>
    Private Sub addTriangleVertex(ByRef v() As Vector3)

        Dim lvn As Short
        Dim lin As Short
        Dim lp As Integer
        Dim k As Integer
        Dim iv As Integer
        Dim ii As Integer

        lvn = UBound(v) + 1
        lin = lvn - 2
        ' When m_bMeshAdded is False the mesh arrays are discarded and restarted, and later calls
        ' append after the current upper bounds.
        If m_bMeshAdded = False Then
            ReDim m_MeshVertex(0)
            ReDim m_MeshIndex(0)
            iv = 0 : ii = 0 : m_bMeshAdded = True
        Else
            iv = UBound(m_MeshVertex) + 1 : ii = UBound(m_MeshIndex) + 1
        End If
        ReDim Preserve m_MeshVertex(iv + lvn - 1), m_MeshIndex(ii + lin * 3 - 1)

        lp = iv
        For k = 0 To lvn - 1
            With m_MeshVertex(lp)
                .X = v(k).X : .Y = v(k).Y : .Z = v(k).Z
            End With
            lp = lp + 1
        Next k

        lp = ii
        For k = 0 To lin - 1
            ' Indices are absolute into m_MeshVertex. A quad appended at iv=8 yields (8,9,10) and
            ' (8,10,11). CShort throws once an index exceeds 32767.
            m_MeshIndex(lp) = CShort(iv)
            m_MeshIndex(lp + 1) = CShort(iv + k + 1)
            m_MeshIndex(lp + 2) = CShort(iv + k + 2)
            lp = lp + 3
        Next k
    End Sub

End Class
