' Places marker meshes for weld robot points on a 3D frame and records each point in the shared
' m_WeldLineInfo array. The TurnGreen routine adds one point per call, taking its size and
' attributes from a text record split into columns. The Creo routine adds a whole array of points
' per call, big or small by a flag. Both routines name each mesh with a composite key, colour it
' from the weld colour in two setColorMaterial calls, and convert the given position into the
' frame's local coordinates before moving the mesh there.
Option Compare Text

Imports Microsoft.DirectX.Direct3D
Imports Microsoft.DirectX
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports EltaVex

Partial Friend Class frmView
    Inherits Form

#Region "定数及び変数"


#End Region
#Region "Sphere(CreateTurnGreen)"

    ''' <summary>
    ''' TurnGreenロボットポイント
    ''' </summary>
    ''' <param name="frame">配置するフレーム</param>
    ''' <param name="weldArrayNum">溶接線位置</param>
    ''' <param name="weldArraySeqNum">溶接線位置シーケンスNo</param>
    ''' <param name="pos">配置する位置</param>
    ''' <param name="weldColor">色</param>
    ''' <param name="objname">オブジェクト名</param>
    ''' <param name="vline">溶接線</param>
    ''' <remarks></remarks>
    Private Sub createTurnGreenWeldSphereMeshOnFrame(ByRef frame As CD3DFrame, _
                                                ByRef weldArrayNum As Integer, _
                                                ByRef weldArraySeqNum As Integer, _
                                                ByRef pos As Vector3, _
                                                ByVal weldColor As Int64, _
                                                ByVal objname As String, _
                                                ByRef vLine() As String)

        Dim material(3) As Int64
        Dim pPos As Vector3
        Dim workStr As String

        ' Small-sphere slots are zero-based by sequence number, so sequence 1 maps to index 0; the
        ' big-sphere branch replaces this value.
        Dim posnum As Integer = weldArraySeqNum - 1

        Dim meshRadius As Single

        Dim arrSphere As Mesh
        Dim targetSphere As CD3DMesh
        ' The key objname:WeldTurnGreenNo:#n is stored on the weld entry; the mesh name adds a
        ' size suffix and the sequence number, e.g. A:WeldTurnGreenNo:#4:SmallSphere:2.
        workStr = objname + ":WeldTurnGreenNo:#" + CType(weldArrayNum, String)

        ' An entry is initialised only when its number is 0 or lies past the current upper bound.
        ' Later calls for the same number reuse it and only add positions. ReDim Preserve sets the
        ' upper bound to exactly weldArrayNum.
        If (weldArrayNum = 0) OrElse (weldArrayNum > UBound(m_WeldLineInfo)) Then
            ReDim Preserve m_WeldLineInfo(weldArrayNum)
            m_WeldLineInfo(weldArrayNum).WeldType = WeldType.TurnGreen
            m_WeldLineInfo(weldArrayNum).IsSel = False
            m_WeldLineInfo(weldArrayNum).PickBigSphereIdx = -1
            m_WeldLineInfo(weldArrayNum).WeldId = weldArrayNum
            m_WeldLineInfo(weldArrayNum).WeldColor = weldColor
            m_WeldLineInfo(weldArrayNum).ObjectName = workStr
            m_WeldLineInfo(weldArrayNum).targetFrame = frame

        End If


        ' Record code 80 or 82 in column 0 marks a big-sphere point; any other code is a
        ' small-sphere point.
        If vLine(0) = "80" Or vLine(0) = "82" Then
            meshRadius = CWeldSetup.Instance.TurnGreenBigSphereRadius
            workStr = workStr + ":BigSphere"
            ' BigSpherePos holds two slots and is grown to upper bound 1 when it is absent or
            ' shorter, keeping any first position already stored.
            If m_WeldLineInfo(weldArrayNum).BigSpherePos Is Nothing OrElse (1 > UBound(m_WeldLineInfo(weldArrayNum).BigSpherePos)) Then

                ReDim Preserve m_WeldLineInfo(weldArrayNum).BigSpherePos(1)
            End If

            ' A sequence number of 0 or less goes to slot 0 and any positive number goes to slot
            ' 1, so a further big point overwrites slot 1.
            posnum = 0
            If weldArraySeqNum > 0 Then


                posnum = 1
            End If
            m_WeldLineInfo(weldArrayNum).BigSpherePos(posnum) = pos
        Else
            meshRadius = CWeldSetup.Instance.TurnGreenSmallSphereRadius
            workStr = workStr + ":SmallSphere"
            ' The array grows only as far as needed. For example, sequence 3 gives posnum 2 and an
            ' upper bound of 2, and an array that is already larger keeps its size.
            If m_WeldLineInfo(weldArrayNum).SmallSpherePos Is Nothing OrElse (posnum > UBound(m_WeldLineInfo(weldArrayNum).SmallSpherePos)) Then
                ReDim Preserve m_WeldLineInfo(weldArrayNum).SmallSpherePos(posnum)
            End If
            m_WeldLineInfo(weldArrayNum).SmallSpherePos(posnum) = pos
        End If

        ' 溶接線情報に設定する
        m_WeldLineInfo(weldArrayNum).TurnGreen.JobNo = vLine(6)

        ' log No.の設定
        Dim logno As String
        logno = vLine(43)
        ' An empty or missing log number column is stored as "0".
        If String.IsNullOrEmpty(vLine(43)) Then
            logno = "0"
        End If
        m_WeldLineInfo(weldArrayNum).TurnGreen.LogNo = logno

        m_WeldLineInfo(weldArrayNum).TurnGreen.StepNo = vLine(7)

        ' Sphere style uses TURNGREEN_FONT_HEIGHT as the slice count and 10 stacks; any other
        ' style draws a box whose three sides all equal the radius.
        Select Case CWeldSetup.Instance.MarkStyle
            Case CWeldSetup.MarkStyleType.Sphere
                arrSphere = Mesh.Sphere(D3DInit.g_d3dDev, meshRadius, TURNGREEN_FONT_HEIGHT, 10, Nothing)
            Case Else
                arrSphere = Mesh.Box(D3DInit.g_d3dDev, meshRadius, meshRadius, meshRadius, Nothing)
        End Select

        targetSphere = frame.AddD3DXMesh(arrSphere, True)
        targetSphere.ObjectName = workStr & ":" & CType(weldArraySeqNum, String)

        frame.Enabled = True

        ' setColorMaterial is called twice, first with False and then with True. Between the calls
        ' only element 0 changes, becoming the weld colour masked with &H53FFFFFF.
        material(0) = &H0&
        material(1) = weldColor
        material(2) = weldColor
        material(3) = &H0&

        setColorMaterial(targetSphere, False, material, 0)


        material(0) = &H53FFFFFF And weldColor
        setColorMaterial(targetSphere, True, material, 0)

        pPos = pos
        ' Frames are updated before the conversion so that both transforms reflect the current
        ' layout. The point then passes through the scene transform and the inverse of the frame's
        ' transform, giving coordinates local to frame.
        m_Scene.UpdateFrames()

        pPos = m_Scene.TransformCoord(pPos)
        pPos = frame.InverseTransformCoord(pPos)

        targetSphere.Translate(pPos.X, pPos.Y, pPos.Z)


        ' Clearing these locals does not detach the mesh that was added to frame.
        arrSphere = Nothing
        targetSphere = Nothing

    End Sub
#End Region
#Region "Creo Arc Sensor Create an arc start point."

    ''' <summary>
    ''' Creo Arc Sensorロボットポイント生成
    ''' </summary>
    ''' <param name="frame">配置するフレーム</param>
    ''' <param name="weldArrayNum">溶接線位置</param>
    ''' <param name="pos">配置する位置</param>
    ''' <param name="weldColor">色</param>
    ''' <param name="objname">オブジェクト名</param>
    ''' <remarks></remarks>
    Private Sub createCreoWeldSphereMeshOnFrame(ByRef frame As CD3DFrame, _
                                                ByVal weldArrayNum As Integer, _
                                                ByRef pos() As Vector3, _
                                                ByVal weldColor As Int64, _
                                                ByVal objname As String, _
                                                ByVal isBigSphere As Boolean, _
                                                Optional ByRef vLine() As String = Nothing)

        Dim material(3) As Int64
        Dim pPos As Vector3
        Dim workJointData As String

        Dim meshRadius As Single

        Dim arrSphere As Mesh
        Dim targetSphere As CD3DMesh

        ' The key has the form objname:WeldCreoNo:#n; the mesh names add the size suffix and the
        ' array index.
        workJointData = objname + ":WeldCreoNo:#" + CType(weldArrayNum, String)

        ' When weldArrayNum already equals the upper bound, this ReDim leaves the size unchanged.
        If (weldArrayNum >= UBound(m_WeldLineInfo)) Then
            ReDim Preserve m_WeldLineInfo(weldArrayNum)
        End If

        ' Only the big-sphere call fills the entry's header and joint fields, while the
        ' small-sphere call sets positions only. vLine is needed here because WeldId is parsed
        ' from column 1 with CInt, which throws on non-numeric text.
        If isBigSphere Then

            m_WeldLineInfo(weldArrayNum).WeldType = WeldType.Creo
            m_WeldLineInfo(weldArrayNum).IsSel = False
            m_WeldLineInfo(weldArrayNum).PickBigSphereIdx = -1
            m_WeldLineInfo(weldArrayNum).WeldId = CInt(vLine(1))
            m_WeldLineInfo(weldArrayNum).WeldColor = weldColor
            m_WeldLineInfo(weldArrayNum).ObjectName = workJointData
            m_WeldLineInfo(weldArrayNum).targetFrame = frame

            meshRadius = CWeldSetup.Instance.CreoBigSphereRadius
            workJointData = workJointData + ":BigSphere"
            ' The entry keeps the caller's array itself rather than a copy, so later changes to
            ' pos show through BigSpherePos.
            m_WeldLineInfo(weldArrayNum).BigSpherePos = pos
            m_WeldLineInfo(weldArrayNum).CreoJoint.Gas = ""
            m_WeldLineInfo(weldArrayNum).CreoJoint.WireDiameter = ""
            ' Joint data comes from columns 2, 3, 4, 13 and 16; gas and wire diameter are cleared,
            ' and the joint is marked as not a lap joint.
            Dim shapeNo As String = vLine(2)
            m_WeldLineInfo(weldArrayNum).CreoJoint.Shape = shapeNo
            m_WeldLineInfo(weldArrayNum).CreoJoint.LegLength1 = vLine(3)
            m_WeldLineInfo(weldArrayNum).CreoJoint.LegLength2 = vLine(4)
            m_WeldLineInfo(weldArrayNum).CreoJoint.RouteGap = vLine(13)
            m_WeldLineInfo(weldArrayNum).CreoJoint.GrooveAngle = vLine(16)
            m_WeldLineInfo(weldArrayNum).CreoJoint.IsLapJoint = False


        Else
            meshRadius = CWeldSetup.Instance.CreoSmallSphereRadius
            workJointData = workJointData + ":SmallSphere"
            m_WeldLineInfo(weldArrayNum).SmallSpherePos = pos
        End If


        ' One mesh is added per element of pos and named with its index, so three positions yield
        ' :BigSphere:0 to :BigSphere:2. An empty array adds nothing.
        For i As Integer = 0 To UBound(pos)

            ' ロボットポイント生成する
            Select Case CWeldSetup.Instance.MarkStyle
                Case CWeldSetup.MarkStyleType.Sphere
                    arrSphere = Mesh.Sphere(D3DInit.g_d3dDev, meshRadius, TURNGREEN_FONT_HEIGHT, 10, Nothing)
                Case Else
                    arrSphere = Mesh.Box(D3DInit.g_d3dDev, meshRadius, meshRadius, meshRadius, Nothing)
            End Select
            targetSphere = frame.AddD3DXMesh(arrSphere, True)
            targetSphere.ObjectName = workJointData & ":" & CType(i, String)

            frame.Enabled = True

            ' アンビエント設定
            material(0) = &H0&
            material(1) = weldColor
            material(2) = weldColor
            material(3) = &H0&

            setColorMaterial(targetSphere, False, material, 0)


            ' ディヒューズ設定
            material(0) = &H53FFFFFF And weldColor
            setColorMaterial(targetSphere, True, material, 0)

            ' Coordinate調整
            pPos = pos(i)
            ' Frames are updated before each conversion, as in the TurnGreen routine, so every
            ' point is moved into the frame's current local space.
            m_Scene.UpdateFrames()

            pPos = m_Scene.TransformCoord(pPos)
            pPos = frame.InverseTransformCoord(pPos)

            targetSphere.Translate(pPos.X, pPos.Y, pPos.Z)
        Next

        arrSphere = Nothing
        targetSphere = Nothing
    End Sub

#End Region

End Class
