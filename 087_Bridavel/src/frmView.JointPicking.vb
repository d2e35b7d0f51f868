' Computes weld-joint and torch angles from surface normals, picks mesh objects in the 3D scene,
' and handles connect and error events for two Winsock control arrays. pickObject turns a screen
' point into a frame, mesh name, scene-local hit point and normal. rayPickDistance does the same
' for an arbitrary ray and returns a world-space normal facing back along the ray. detectJoint
' casts two such rays from a point in front of the current tool centre point to find two surfaces
' and the line where they meet. getJointAngle turns normals of that kind into elevation angles and
' torch tilt values. All of them read the shared scene frame m_Scene and the current robot
' selected by g_CommRobot and g_TorchNo, and the Winsock handlers share per-connection error flags
' that stop repeated error dialogs.
Option Compare Text
#Region "Option and Import"
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D
Imports Microsoft.DirectX.DirectInput
Imports System.Math
Imports System.Windows.Forms

Imports System.Threading


#End Region

Partial Friend Class frmView
    Inherits System.Windows.Forms.Form

#Region "Global Variable"

#Region "3D"
    ''---------------------------------------------------------------------------------
    ''  メッシュオブジェクトのアクセス
    ''  角度変更、ツール表示、重複メッシュオブジェクト拡大表現
    ''  ポインターでメッシュオブジェクトを示す
    ''---------------------------------------------------------------------------------

    ' マーク情報

    ''ロボットベースフレーム

    'TouchingLength
#End Region

#Region "Sercos"
#End Region

    '溶接ライン移動用
    ''溶接ライン情報

#End Region

#Region "3Dデバイス関連"

    ''' <summary>
    ''' Normals 0 and 1 are the two surfaces and normal 2 is the seam line. Crossing the seam with
    ''' each surface normal gives a vector lying in each surface, across the seam. Their normalized
    ''' sum is the bisector. Angles are reported as elevations above the scene-local XZ plane, in
    ''' degrees. p_Joint is ByRef and is changed here, so the caller sees the updated detection
    ''' flags.
    ''' </summary>
    Private Sub getJointAngle(ByRef p_Joint() As Boolean, ByRef p_JointNormal() As Vector3, ByRef p_JointAngle() As Single, _
                              ByRef p_Torch As Boolean, ByRef p_TorchAngle() As Single, ByRef p_TorchVec() As Vector3)
        '---------------------------------------------------------------------------------
        '   ジョイント角度算出
        '   入力：
        '       p_Joint()       ：オフセット関数の結果.ジョイント全検出(0),1軸目検出(1),2軸目検出(2),トーチ角度検出(3)
        '       p_JointNormal() ：オフセット関数の結果.ジョイントの方向を示すベクター(3成分)
        '       p_Torch         ：現ロボットタイプがトーチタイプか？
        '   出力：
        '       p_JointAngle()  ：ジョイント角度 1軸目，2軸目，バイセクター角度,2軸間の角度
        '       p_TorchAngle()  ：トーチ角度 トーチ振れ角，トーチ上下角，トーチ突き出し量(0 - 100)
        '       p_TorchVec()    ：1軸目ベクター(0)，バイセクタベクター(1)，ジョイントのバイセクタベクター(2)
        '---------------------------------------------------------------------------------

        Dim Dist As Single
        Dim i As Short                  ' Counter
        Dim JointNormalWork(3) As Vector3   ' ジョイントのフレーム座標に対する法線ベクター
        Dim TorchVec(3) As Vector3      ' ジョイントのベクター
        Dim TorchUdlrVec(2) As Vector3  ' トーチ上下角及び左右ベクター
        Dim TorchWork(2) As Single      ' トーチ上下左右及び振れ角ワーク
        Dim JointAngleWork(3) As Single ' ジョイント角度ワーク
        Dim TorchAngleWork(2) As Single ' トーチ角度ワーク
        Dim varAngle As Single

        ' Only the three input normals are copied; slot 3 is filled below with the vector
        ' perpendicular to both the seam and the bisector.
        For i = 0 To 2
            JointNormalWork(i) = p_JointNormal(i)
        Next

        '-----------------------------------------------------------------------------
        '   ジョイント角度算出
        '-----------------------------------------------------------------------------

        If p_Joint(0) And p_Joint(1) Then
            Dist = Vector3.Dot(JointNormalWork(0), JointNormalWork(1))
            ' A dot product above 0.99 in magnitude means the two surfaces are within about 8
            ' degrees of parallel, so no bisector is defined. The second axis is dropped, and the
            ' single-axis branch further down is used.
            If Abs(Dist) > 0.99F Then
                p_Joint(1) = False
            Else
                ' Flags 2 and 3 are set for the caller; flag 2 also gates the torch calculation
                ' just below.
                p_Joint(2) = True
                p_Joint(3) = True
                TorchVec(0) = Vector3.Cross(JointNormalWork(2), JointNormalWork(0))
                TorchVec(0) = Vector3.Normalize(TorchVec(0))
                TorchVec(1) = Vector3.Cross(JointNormalWork(1), JointNormalWork(2))
                TorchVec(1) = Vector3.Normalize(TorchVec(1))
                ' With both in-surface vectors of unit length, their sum points halfway between
                ' them, which is the bisector of the joint.
                TorchVec(2) = Vector3.Add(TorchVec(0), TorchVec(1))
                TorchVec(2) = Vector3.Normalize(TorchVec(2))
                JointNormalWork(3) = Vector3.Cross(JointNormalWork(2), TorchVec(2))
                JointNormalWork(3) = Vector3.Normalize(JointNormalWork(3))
            End If
        End If

        ' Torch angles are only computed when the current robot has a kinematic entry at index 1
        ' and the joint flag 2 is set, either above or already on input.
        If g_RobotKinematic(g_CommRobot, 1) IsNot Nothing And p_Joint(2) = True Then
            p_Torch = True
        Else
            p_Torch = False
        End If

        '-----------------------------------------------------------------------------
        '   トーチ角度算出
        '-----------------------------------------------------------------------------

        If p_Torch Then
            With g_RobotKinematic(g_CommRobot, 1)
                For i = 0 To 5
                    ' All six joint positions of the current robot are loaded before Cptob, whose
                    ' fax, faz and fay results are read next.
                    .angle(i) = g_RobotPosition(g_CommRobot, i)
                Next
                '   トーチ座標算出
                .Cptob()
                ' The components are negated and Y and Z are swapped before the scene transform,
                ' following the existing comment on the coordinate change.
                TorchUdlrVec(0) = New Vector3(-.fax, -.faz, -.fay)     '直行座標の座標変換→DirectXの左手座法
                TorchUdlrVec(0) = m_Scene.TransformNormal(TorchUdlrVec(0))  '先ず， DirectXのワールド座標変換
            End With

            '   ジョイントに対するトーチベクターを算出
            TorchWork(0) = Vector3.Dot(JointNormalWork(2), TorchUdlrVec(0))
            ' TorchWork(0) is the cosine between the torch direction and the seam line. Above 0.99
            ' the torch lies almost along the seam, so its projection across the seam would be
            ' close to zero and torch output is suppressed.
            If TorchWork(0) > 0.99F Then ' TorchWork(0)=Cos(Theta)
                p_Torch = False
            Else    'トーチ振れ角計算：
                ' These steps remove the component of the torch direction along the seam, leaving
                ' its direction in the plane perpendicular to the seam.
                TorchUdlrVec(1) = Vector3.Scale(JointNormalWork(2), TorchWork(0))
                TorchUdlrVec(1) = Vector3.Subtract(TorchUdlrVec(0), TorchUdlrVec(1))
                TorchUdlrVec(1) = Vector3.Normalize(TorchUdlrVec(1))
                ' This is the cosine between the projected torch direction and the joint bisector.
                TorchWork(1) = Vector3.Dot(TorchVec(2), TorchUdlrVec(1))    'トーチ振れ角 = Cos(Theta)
                TorchVec(3) = Vector3.Cross(TorchUdlrVec(1), TorchVec(2))
                ' The sign of this seam-direction component tells which side of the bisector the
                ' torch is on. It later sets the sign of angle index 1.
                varAngle = Vector3.Dot(TorchVec(3), JointNormalWork(2))     '3軸目方向の成分抽出
                ' The TCP frame's local Y axis in world space, dotted with the seam, gives the
                ' cosine that becomes the 0–100 value below.
                TorchUdlrVec(2) = m_TCPFrame(g_CommRobot, g_TorchNo(g_CommRobot), 0).TransformNormal(New Vector3(0.0F, 1.0F, 0.0F))
                TorchWork(2) = Vector3.Dot(TorchUdlrVec(2), JointNormalWork(2))
            End If
        End If

        ' The seam vector is flipped so its X is not positive, giving one fixed orientation.
        ' TorchWork(0) is negated so that it stays consistent with the flipped vector.
        If JointNormalWork(2).X > 0 Then
            JointNormalWork(2) = Vector3.Scale(JointNormalWork(2), -1)
            TorchWork(0) = -TorchWork(0)
        End If
        m_Scene.UpdateFrames()

        If p_Joint(0) And p_Joint(1) Then
            TorchVec(0) = m_Scene.InverseTransformNormal(TorchVec(0))
            '-----------------------------------------------------------------------------
            '   1軸目算出
            '-----------------------------------------------------------------------------
            With TorchVec(0)
                Dist = Vector2.Length(New Vector2(.X, .Z))
                ' atan2(Y, horizontal length) gives the elevation in the range -90 to 90. For
                ' example, (0.6, 0.8, 0) gives atan2(0.8, 0.6) = 53.13 degrees.
                JointAngleWork(0) = CSng(Atn2(.Y, Dist) * 180 / 3.1415926535897)
                ' When surface 1's in-surface vector points downward, the elevation is mirrored
                ' past vertical. For example, 53.13 becomes 126.87 and -30 becomes -150.
                If TorchVec(1).Y < 0 Then
                    If JointAngleWork(0) > 0 Then
                        JointAngleWork(0) = 180 - JointAngleWork(0)
                    Else
                        JointAngleWork(0) = -180 - JointAngleWork(0)
                    End If
                End If
            End With

            JointNormalWork(3) = m_Scene.InverseTransformNormal(JointNormalWork(3))
            '-----------------------------------------------------------------------------
            '   2軸目算出
            '-----------------------------------------------------------------------------
            With JointNormalWork(3)
                Dist = Vector2.Length(New Vector2(.X, .Z))
                JointAngleWork(1) = CSng(Atn2(.Y, Dist) * 180 / 3.1415926535897)
                ' The same mirroring is applied to the second axis, this time keyed on the
                ' bisector's Y sign.
                If TorchVec(2).Y < 0 Then
                    If JointAngleWork(1) > 0 Then
                        JointAngleWork(1) = 180 - JointAngleWork(1)
                    Else
                        JointAngleWork(1) = -180 - JointAngleWork(1)
                    End If
                End If
            End With

            JointNormalWork(2) = m_Scene.InverseTransformNormal(JointNormalWork(2))
            '-----------------------------------------------------------------------------
            '   バイセクタ角度算出
            '-----------------------------------------------------------------------------
            With JointNormalWork(2)
                Dist = Vector2.Length(New Vector2(.X, .Z))
                ' The bisector elevation is reported without mirroring.
                JointAngleWork(2) = CSng(Atn2(.Y, Dist) * 180 / 3.1415926535897)
            End With

            TorchVec(1) = m_Scene.InverseTransformNormal(TorchVec(1))
            Dist = Vector3.Dot(TorchVec(0), TorchVec(1))
            ' The angle between the two in-surface vectors comes from atan2(sqrt(1-d²), d), which
            ' gives 0 to 180 degrees. For example, d = 0.5 gives 60. Values with |d| ≥ 1 are
            ' handled separately because sqrt(1-d²) would be of a negative number.
            If Abs(Dist) >= 1 Then
                If Dist > 0 Then
                    JointAngleWork(3) = 0 '0 - 180
                Else
                    JointAngleWork(3) = 180
                End If
            Else
                JointAngleWork(3) = CSng(Atn2(Sqrt(1 - Dist ^ 2), Dist) * 180 / 3.1415926535897)
            End If
        ElseIf p_Joint(0) Then ' p_Joint(1) =False: 第2軸の検出なし
            JointNormalWork(0) = m_Scene.InverseTransformNormal(JointNormalWork(0))
            '-----------------------------------------------------------------------------
            '   1軸目算出 軸が平行の場合
            '-----------------------------------------------------------------------------
            With JointNormalWork(0)
                Dist = Vector2.Length(New Vector2(.X, .Z))
                ' With the arguments swapped, this measures the angle of the surface normal from
                ' the vertical axis: (0,1,0) gives 0 and a horizontal normal gives 90. In this
                ' branch, angles 1 to 3 and TorchVec(0) stay zero.
                JointAngleWork(0) = CSng(Atn2(Dist, .Y) * 180 / 3.1415926535897)
            End With

        End If

        If p_Joint(0) Then
            p_JointAngle(0) = JointAngleWork(0)
            p_JointAngle(1) = JointAngleWork(1)
            p_JointAngle(2) = JointAngleWork(2)
            p_JointAngle(3) = JointAngleWork(3)
            p_TorchVec(0) = TorchVec(0)
            p_TorchVec(1) = JointNormalWork(2)
            ' Vectors 0 and 1 are scene-local after the two-axis branch, so they go back through
            ' the scene transform before being expressed in the robot base frame. The bisector in
            ' slot 2 only needs the base-frame step.
            For i = 0 To 1
                p_TorchVec(i) = m_Scene.TransformNormal(p_TorchVec(i))
                p_TorchVec(i) = m_RobotBaseFrame(g_CommRobot).InverseTransformNormal(p_TorchVec(i))
            Next
            p_TorchVec(2) = m_RobotBaseFrame(g_CommRobot).InverseTransformNormal(TorchVec(2))
        End If

        If p_Torch Then ' トーチ振れ角，トーチ上下角の計算
            For i = 0 To 1
                ' Cosines at or beyond ±1 are clamped to 0 or 180 degrees. Otherwise atan2 with a
                ' non-negative first argument returns a value from 0 to 180.
                If Abs(TorchWork(i)) >= 1 Then
                    If TorchWork(i) > 0 Then
                        TorchAngleWork(i) = 0.0F
                    Else    'Cos(180)
                        TorchAngleWork(i) = 180.0F
                    End If
                Else
                    Dist = CSng(Sqrt(1 - TorchWork(i) ^ 2))
                    TorchAngleWork(i) = CSng(Atn2(Dist, TorchWork(i)) * 180 / 3.1415926535897)
                End If
                '-----------------------------------------------------------------------------
                '   (0):トーチ振れ角
                '   (1):トーチ上下角
                '-----------------------------------------------------------------------------
                If i = 0 Then
                    If TorchAngleWork(i) > 0 Then
                        ' This turns the angle from the seam into a tilt from the perpendicular.
                        ' For example, a cosine of 0 gives 90 then 0, and a cosine of -0.5 gives
                        ' 120 then 30.
                        TorchAngleWork(i) = TorchAngleWork(i) - 90
                    Else
                        TorchAngleWork(i) = TorchAngleWork(i) + 90
                    End If
                Else
                    If TorchAngleWork(i) < 0 Then TorchAngleWork(i) = TorchAngleWork(i) + 180
                    ' A negative varAngle means the torch is on the other side of the bisector, so
                    ' the angle is negated.
                    If varAngle < 0 Then TorchAngleWork(i) = -TorchAngleWork(i)
                End If
            Next
            '-----------------------------------------------------------------------------
            '   突き出し量算出(0 - 100)
            '-----------------------------------------------------------------------------
            If Abs(TorchWork(2)) >= 1 Then
                TorchAngleWork(2) = 100
            Else
                ' The value is 100·(1 - sqrt(1 - c²)). For example, c = 0.6 gives 100·(1 - 0.8) =
                ' 20, c = 0 gives 0, and |c| ≥ 1 gives 100.
                TorchAngleWork(2) = CSng(100 * (1 - Sqrt(1 - TorchWork(2) ^ 2)))
            End If

            p_TorchAngle(0) = TorchAngleWork(0)
            p_TorchAngle(1) = TorchAngleWork(1)
            p_TorchAngle(2) = TorchAngleWork(2)
        End If

    End Sub

#Region "Robot Detect"
    ''' <summary>
    ''' Finds two surfaces near the tool by casting two rays that lean from -v1 toward either side
    ''' of the plane normal of v1 and v2. jv1 and jv2 are the hit normals and jv3 is their
    ''' normalized cross product. Every early Return passes back the unassigned function value,
    ''' which is False.
    ''' </summary>
    Private Function detectJoint(ByRef pickName As String, _
                                 ByRef v1 As Vector3, ByRef v2 As Vector3, _
                                 ByRef jv1 As Vector3, ByRef jv2 As Vector3, ByRef jv3 As Vector3) As Boolean
        Dim vw As Vector3
        Dim vn(1) As Vector3
        Dim vp(1) As Vector3
        Dim len As Single
        Dim i As Short
        Dim h As Single
        Dim tag As String = ""
        Dim vl As Vector3
        Dim s As Single

        ' When v1 and v2 are nearly parallel their cross product has no usable direction, so there
        ' is no plane normal to aim along.
        If Math.Abs(Vector3.Dot(v1, v2)) > 0.99F Then
            Return detectJoint
        End If

        ' The registry offset is in millimetres and is converted to metres. For example, 10
        ' becomes 0.01.
        h = CDbl(g_RegData.JointDetectOffset) / 1000.0# ' mm→m

        'v1, v2の法線を算出
        vn(0) = Vector3.Cross(v1, v2)
        vn(0) = Vector3.Normalize(vn(0))
        vn(1) = Vector3.Scale(vn(0), -1)
        For i = 0 To 1
            ' For a unit v1, which is perpendicular to ±n, the normalized (±n - v1) points 45
            ' degrees between -v1 and each side of the plane normal. vp keeps a scene-local copy
            ' for the height test.
            vn(i) = Vector3.Subtract(vn(i), v1)
            vn(i) = Vector3.Normalize(vn(i))
            vp(i) = m_Scene.InverseTransformNormal(vn(i))
            ' The rays are scaled to 1.5 times the offset. For example, h = 0.01 gives a length of
            ' 0.015.
            len = 3 * h / 2
            vn(i) = Vector3.Scale(vn(i), len) ' 1.5*オフセット
        Next

        ' When the two directions differ in scene-local height by less than 0.1, neither counts as
        ' lower and detection is abandoned.
        If Math.Abs(vp(0).Y - vp(1).Y) < 0.1F Then Return detectJoint
        ' After this swap vn(0) is the direction with the lower scene-local Y, so jv1 always comes
        ' from the lower ray.
        If vp(0).Y > vp(1).Y Then
            vl = vn(0)
            vn(0) = vn(1)
            vn(1) = vl
        End If

        len = m_TouchLength(g_CommRobot, g_TorchNo(g_CommRobot))
        ' Values below -0.03 are treated as an undetectable touch length and replaced by 0, and
        ' half the offset is then added. For example, 0.005 plus 0.01/2 gives 0.01 along the TCP's
        ' local Z.
        If len < -0.03 Then len = 0 '-30mmはタッチセンサー検出不能値
        len = len + h / 2
        vw = m_TCPFrame(g_CommRobot, g_TorchNo(g_CommRobot), 0).TransformCoord(New Vector3(0, 0, len))
        ' Both rays start from the same point. vp(0) and s only receive scratch output, and only
        ' the name from the second hit is returned in pickName.
        If rayPickDistance(vw, vn(0), s, True, tag, vp(0), jv1) = False Then '法線ベクトルの成分を取り出す
            Return detectJoint
        End If
        If rayPickDistance(vw, vn(1), s, True, tag, vp(0), jv2) = False Then Return detectJoint
        pickName = tag
        jv3 = Vector3.Cross(jv1, jv2)
        jv3 = Vector3.Normalize(jv3)

        Return True

    End Function

#End Region

    ''' <summary>
    ''' Picks the mesh under screen point mps. On a normal surface it returns a scene-local hit
    ''' point and a normal turned to X ≥ 0. With bMark, mark objects and weld endpoint spheres
    ''' instead return their centre, and mps is moved to that centre's screen position.
    ''' </summary>
    Private Function pickObject(ByRef pickFrame As CD3DFrame, _
         ByRef pickName As String, _
         ByRef pickPos As Vector3, ByRef pickNml As Vector3, ByRef mps As Vector2, _
         Optional ByRef bAllPick As Boolean = False, _
         Optional ByRef bMark As Boolean = False, _
         Optional ByRef markNo As Short = 0, _
         Optional ByRef bSnap As Boolean = False) As Boolean

        ' Static keeps the last name across calls, so the console line is only written when the
        ' picked name changes.
        Static lastPickName As String
        Dim i As Integer, j As Integer
        Dim Pick As CD3DPick
        Dim pp As Integer
        Dim tp As CD3DFrame
        Dim vt As String
        Dim vm As Mesh
        Dim rc As D3D_PICK_RECORD
        Dim cp As Vector3, pp3 As Vector3
        Dim m As Matrix, v As Matrix
        Dim vp As Viewport
        Dim NmaxNumVertsType As Integer
        Dim verts() As CustomVertex.PositionNormal
        Dim indices() As Short
        Dim vp3(2) As Vector3, vn(2) As Vector3, vn1(2) As Vector3
        Dim dist(2) As Single

        pickObject = False

        'スクリーン座標系からレイとの衝突点を検出する
        Pick = New CD3DPick

        cp = New Vector3(mps.X, mps.Y, 0)
        Pick.ViewportPick(m_Scene, cp.X, cp.Y, bAllPick)

        '''' ピックしたフレームの最近傍のメッシュオブジェクトを取り出す
        pp = Pick.FindNearest()
        If pp < 0 Then
            Pick = Nothing
            Exit Function
        End If

        '''' ピック位置を演算で取り出す
        tp = Pick.GetFrame(pp)
        pickFrame = tp

        '''' 名称をキーに目的のメッシュオブジェクトを検出する
        vt = Pick.GetMesh(pp).ObjectName
        pickName = vt

        ' デバッグ用
        If pickName <> lastPickName Then
            Console.WriteLine(pickName)
            lastPickName = pickName
        End If

        ' Mark objects are treated as a miss unless marks were requested, so ordinary picking
        ' passes over them and returns False.
        If bMark = False And InStr(1, vt, mc_MrkName, CompareMethod.Text) > 0 Then '' マークオブジェクトの検出
            Pick = Nothing
            Exit Function
        ElseIf bMark = True And InStr(1, vt, mc_MrkName, CompareMethod.Text) > 0 Then
            i = InStr(1, vt, mc_MrkName, CompareMethod.Text)
            ' The mark number is the text after the mark name. For example, if the mark name were
            ' four characters long and found at position 1, the digits start at position 5. CShort
            ' throws if that text is not numeric.
            i = CShort(Mid(vt, Len(mc_MrkName) + i))
            markNo = CShort(i)

            ' For mark numbers of 10000 or more the outputs are left as passed in, yet the
            ' function still returns True.
            If i < 10000 Then
                '' マークのピック座標をスクリーン座標系に変換し、mpsとする
                cp = m_MrkInfo(i).rframe.TransformCoord(m_MrkInfo(i).pos)
                vp = D3DInit.g_d3dDev.Viewport
                v = D3DInit.g_d3dDev.GetTransform(TransformType.View)
                m = D3DInit.g_d3dDev.GetTransform(TransformType.Projection)
                ' cp is already in world space, so the identity world matrix is passed and only
                ' view and projection apply. Writing mps snaps the caller's cursor point onto the
                ' mark.
                pp3 = Vector3.Project(cp, vp, m, v, D3DUtil.g_identityMatrix)
                mps.X = pp3.X
                mps.Y = pp3.Y
                pickPos = m_Scene.InverseTransformCoord(cp)
                pickNml = New Vector3(0, 0, 0)
            End If
        ElseIf bMark = True And InStr(1, vt, "WeldCreoNo", CompareMethod.Text) > 0 Then '' 溶接線端点のオブジェクトの検出
            Dim strID As String = ""
            i = GetMeshWeldNo(pickName, strID, WELD_CREO_ID_NAME)
            ' An endpoint sphere only produces a position when a sphere index has been picked.
            ' Otherwise pickPos is left unchanged.
            If m_WeldLineInfo(i).PickBigSphereIdx >= 0 Then
                cp = m_WeldLineInfo(i).targetFrame.TransformCoord(m_WeldLineInfo(i).BigSpherePos(m_WeldLineInfo(i).PickBigSphereIdx))
                vp = D3DInit.g_d3dDev.Viewport
                v = D3DInit.g_d3dDev.GetTransform(TransformType.View)
                m = D3DInit.g_d3dDev.GetTransform(TransformType.Projection)
                pp3 = Vector3.Project(cp, vp, m, v, D3DUtil.g_identityMatrix)
                mps.X = pp3.X
                mps.Y = pp3.Y
                pickPos = m_Scene.InverseTransformCoord(cp)
                pickNml = New Vector3(0, 0, 0)
            End If
        Else
            '''' ピック面のインデックスからメッシュオブジェクトの定点列を取り出す
            Pick.GetRecord(pp, rc.a, rc.b, rc.dist, rc.triFaceid)
            vm = Pick.GetMesh(pp).mesh
            NmaxNumVertsType = vm.NumberVertices
            ReDim verts(NmaxNumVertsType - 1)
            With vm.VertexBuffer
                ' The whole vertex buffer is read in PositionNormal layout and the buffer is
                ' unlocked right after, so the triangle lookup below works on a copy.
                Dim vs As GraphicsStream = .Lock(0, 0, LockFlags.None)
                verts = CType(vs.Read(GetType(CustomVertex.PositionNormal), NmaxNumVertsType), CustomVertex.PositionNormal())
                .Unlock()
            End With


            ' インデックス
            ReDim indices(0)
            NmaxNumVertsType = vm.NumberFaces * 3
            ReDim indices(NmaxNumVertsType - 1)
            With vm.IndexBuffer
                Dim vs As GraphicsStream = .Lock(0, 0, LockFlags.None)
                indices = CType(vs.Read(GetType(Short), NmaxNumVertsType), Short())
                .Unlock()
            End With

            'ここで三角形の面(triangle face)を特定する そのfaceの法線が重要
            i = rc.triFaceid * 3
            For j = 0 To 2
                With verts(indices(i + j))
                    vp3(j).X = .X
                    vp3(j).Y = .Y
                    vp3(j).Z = .Z
                    vn(j).X = .Nx
                    vn(j).Y = .Ny
                    vn(j).Z = .Nz
                End With
            Next j
            ReDim verts(0)
            ReDim indices(0)

            '''' 法線を求める
            vn1(0) = Vector3.Subtract(vp3(1), vp3(0))
            vn1(0) = Vector3.Scale(vn1(0), rc.a)
            vn1(1) = Vector3.Subtract(vp3(2), vp3(0))
            vn1(1) = Vector3.Scale(vn1(1), rc.b)

            vn1(0) = Vector3.Add(vn1(0), vn1(1))
            ' The hit point is p0 + a(p1-p0) + b(p2-p0). For example, a = b = 0.25 weights the
            ' vertices 0.5, 0.25 and 0.25.
            vn1(2) = Vector3.Add(vp3(0), vn1(0))
            For i = 0 To 2
                vn1(0) = Vector3.Subtract(vn1(2), vp3(i))
                dist(i) = Vector3.Length(vn1(0))
            Next i
            'Snap
            '   ピック点に近い頂点を返す
            If bSnap = True Then
                If dist(0) > dist(1) Then
                    If dist(1) > dist(2) Then
                        vp3(0) = vp3(2)
                    Else
                        vp3(0) = vp3(1)
                    End If
                ElseIf dist(0) > dist(2) Then
                    vp3(0) = vp3(2)
                End If
            Else
                vp3(0) = vn1(2)
            End If

            ' Within 1e-3 of a vertex, that vertex's normal is used as is, which avoids dividing
            ' by a near-zero distance. Otherwise the normals are weighted by inverse distance:
            ' distances 1, 2 and 4 give weights 1, 0.5 and 0.25.
            If dist(0) < 1.0E-03F Then
                vn1(0) = vn(0)
            ElseIf dist(1) < 1.0E-03F Then
                vn1(0) = vn(1)
            ElseIf dist(2) < 1.0E-03F Then
                vn1(0) = vn(2)
            Else
                For i = 0 To 2
                    vn(i) = Vector3.Scale(vn(i), 1 / dist(i))
                Next i
                vn1(0) = Vector3.Add(vn(0), vn(1))
                vn1(0) = Vector3.Add(vn1(0), vn(2))
                vn1(0) = Vector3.Normalize(vn1(0))
            End If

            vn(0) = vn1(0)

            '''' ピックフレームローカル座標をワールド座標に変換
            tp = Pick.GetFrame(pp)
            vp3(0) = tp.TransformCoord(vp3(0))
            vn(0) = tp.TransformNormal(vn(0))

            '''' ワーク座標系(world)基本座標に変換
            If vn(0).X < 0 Then vn(0) = Vector3.Scale(vn(0), -1)
            vp3(0) = m_Scene.InverseTransformCoord(vp3(0))
            vn(0) = m_Scene.InverseTransformNormal(vn(0))

            '''' 法線を正規化
            vn(0) = Vector3.Normalize(vn(0))

            pickPos = vp3(0)
            pickNml = vn(0)
        End If

        ' True is also returned from the mark branches when they left pickPos untouched.
        pickObject = True
        Pick = Nothing
        tp = Nothing
        vm = Nothing

    End Function

    ''' <summary>
    ''' Casts a ray and returns True when the nearest hit has a distance from 0 to 1 as reported by
    ''' CD3DPick. With bpos set it also returns the hit's mesh name, world-space point and
    ''' interpolated normal, turned to face against the ray. Any exception is swallowed and the
    ''' current return value is kept.
    ''' </summary>
    Private Function rayPickDistance(ByRef vOrig As Vector3, ByRef vDir As Vector3, _
        ByRef dist As Single, ByRef bpos As Boolean, ByRef pickName As String, _
        ByRef pickPos As Vector3, ByRef pickNml As Vector3, _
        Optional ByVal bIncRobo As Boolean = True) As Boolean

        Dim i As Integer, j As Integer, pp As Integer
        Dim vt As CD3DPick
        Dim vm As Mesh
        Dim tp As CD3DFrame
        Dim rc As D3D_PICK_RECORD
        Dim NmaxNumVertsType As Integer
        Dim verts() As CustomVertex.PositionNormal
        Dim indices() As Short
        Dim vp3(2) As Vector3, vn(2) As Vector3, vn1(2) As Vector3
        Dim dist3(2) As Single

        Try

            ' 始点からのレイに当たるメッシュオブジェクトを取り出す
            vt = New CD3DPick
            vt.RayPick(m_Scene, vOrig, vDir, bIncRobo)
            '''' ピックしたフレームの最近傍のメッシュオブジェクトを取り出す
            pp = vt.FindNearest
            If pp >= 0 Then
                vt.GetRecord(pp, rc.a, rc.b, rc.dist, rc.triFaceid)
                ' dist is only written when something is hit, so on a miss the caller's value
                ' stays as it was.
                dist = rc.dist
                If dist >= 0 And dist <= 1 Then
                    rayPickDistance = True
                End If
                ' Position and normal are filled whenever bpos is set, even for hits outside the 0
                ' to 1 range that return False.
                If bpos = True Then

                    pickName = vt.GetMesh(pp).ObjectName

                    ' メッシュオブジェクトの定点列を取り出す
                    vm = vt.GetMesh(pp).mesh
                    NmaxNumVertsType = vm.NumberVertices
                    ReDim verts(NmaxNumVertsType - 1)
                    With vm.VertexBuffer
                        Dim vs As GraphicsStream = .Lock(0, 0, LockFlags.None)
                        verts = CType(vs.Read(GetType(CustomVertex.PositionNormal), NmaxNumVertsType), CustomVertex.PositionNormal())
                        .Unlock()
                    End With


                    ' インデックス
                    ReDim indices(0)
                    NmaxNumVertsType = vm.NumberFaces * 3
                    ReDim indices(NmaxNumVertsType - 1)
                    With vm.IndexBuffer
                        Dim vs As GraphicsStream = .Lock(0, 0, LockFlags.None)
                        indices = CType(vs.Read(GetType(Short), NmaxNumVertsType), Short())
                        .Unlock()
                    End With

                    'ここで三角形の面(triangle face)を特定する そのfaceの法線が重要
                    i = rc.triFaceid * 3
                    For j = 0 To 2
                        With verts(indices(i + j))
                            vp3(j).X = .X
                            vp3(j).Y = .Y
                            vp3(j).Z = .Z
                            vn(j).X = .Nx
                            vn(j).Y = .Ny
                            vn(j).Z = .Nz
                        End With
                    Next j
                    ReDim verts(0)
                    ReDim indices(0)

                    ' 法線を求める
                    vn1(0) = Vector3.Subtract(vp3(1), vp3(0))
                    vn1(0) = Vector3.Scale(vn1(0), rc.a)
                    vn1(1) = Vector3.Subtract(vp3(2), vp3(0))
                    vn1(1) = Vector3.Scale(vn1(1), rc.b)

                    vn1(0) = Vector3.Add(vn1(0), vn1(1))
                    vn1(2) = Vector3.Add(vp3(0), vn1(0))
                    For i = 0 To 2
                        vn1(0) = Vector3.Subtract(vn1(2), vp3(i))
                        dist3(i) = Vector3.Length(vn1(0))
                    Next i
                    ' Unlike pickObject there is no snapping: the interpolated hit point is always
                    ' used.
                    vp3(0) = vn1(2)

                    If dist3(0) < 1.0E-03F Then
                        vn1(0) = vn(0)
                    ElseIf dist3(1) < 1.0E-03F Then
                        vn1(0) = vn(1)
                    ElseIf dist3(2) < 1.0E-03F Then
                        vn1(0) = vn(2)
                    Else
                        For i = 0 To 2
                            vn(i) = Vector3.Scale(vn(i), 1 / dist3(i))
                        Next i
                        vn1(0) = Vector3.Add(vn(0), vn(1))
                        vn1(0) = Vector3.Add(vn1(0), vn(2))
                        vn1(0) = Vector3.Normalize(vn1(0))
                    End If
                    vn(0) = vn1(0)

                    ' ピックフレームローカル座標をワールド座標に変換
                    tp = vt.GetFrame(pp)
                    vp3(0) = tp.TransformCoord(vp3(0))
                    vn(0) = tp.TransformNormal(vn(0))

                    ''法線がレイと同じ方向を向いている場合は反転
                    If Vector3.Dot(vn(0), vDir) > 0 Then
                        vn(0) = Vector3.Scale(vn(0), -1)
                    End If

                    ' 法線を正規化
                    vn(0) = Vector3.Normalize(vn(0))

                    pickPos = vp3(0)
                    pickNml = vn(0)

                End If
            End If
            vm = Nothing
            vt = Nothing
        Catch ex As Exception
        End Try
    End Function

#End Region

#Region "Winsock Event"

    'Winsockからのイベント受信
    Private Sub WinsockWeld_ConnectEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles WinsockWeld.ConnectEvent
        ' The control-array index selects both the connection object and its error flag.
        Dim Index As Short = WinsockWeld.GetIndex(sender)

        '''' カーソルを戻す
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Clearing the flag on connect lets the next error on this connection show its dialog
        ' again.
        m_bWinsockWeldErr(Index) = False
        g_CommRemoteWeld(Index).SetCheckType(1)
    End Sub

    Private Sub WinsockWeld_Error(ByVal sender As Object, ByVal e As AxMSWinsockLib.DMSWinsockControlEvents_ErrorEvent) Handles WinsockWeld.Error
        Dim Index As Short = WinsockWeld.GetIndex(sender)

        ' For a connection marked as deliberately disconnected, the whole error handling is
        ' skipped: the cursor, the dialog and the status caption are left as they are.
        If g_CommRemoteWeld(Index).bDisconnect = True Then Exit Sub

        '''' カーソルを戻す
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' The flag limits the dialog to one per run of errors, until a connect or a reset clears
        ' it. The number shown is Index + 1.
        If m_bWinsockWeldErr(Index) = False Then
            m_bWinsockWeldErr(Index) = True

            frmMsgBox.Instance.Disp(My.Resources.str4 & CStr(Index + 1) & " : " & e.description, MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxSetForeground, My.Resources.str9432)
        End If


        '接続状態コントロールのキャプションを更新
        g_CommRemoteWeld(Index).SetCheckType(0)
    End Sub

    ''' <summary>
    ''' Clears the dialog-suppression flags for both weld connections, indices 0 and 1.
    ''' </summary>
    Public Sub ResetWinsockWeldErr()

        Dim Index As Byte
        For Index = 0 To 1
            m_bWinsockWeldErr(Index) = False
        Next
    End Sub

    ''' <summary>
    ''' Setting True suppresses the next error dialog for that weld connection, and False allows it
    ''' again.
    ''' </summary>
    Public Sub SetWinsockWeldErr(ByVal iRbt As Short, ByVal bValue As Boolean)
        m_bWinsockWeldErr(iRbt) = bValue
    End Sub

    Private Sub Winsock_ConnectEvent(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Winsock.ConnectEvent
        Dim Index As Short = Winsock.GetIndex(eventSender)

        '''' カーソルを戻す
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' Mirrors the weld connect handler for the second Winsock array, with its own flags and
        ' connection objects.
        m_bWinsockErr(Index) = False
        g_CommRemote(Index).SetCheckType(1)
    End Sub

    '' 接続されたWinsockでエラーが発生した場合
    Private Sub Winsock_Error(ByVal eventSender As Object, ByVal eventArgs As AxMSWinsockLib.DMSWinsockControlEvents_ErrorEvent) Handles Winsock.Error

        Dim Index As Short = Winsock.GetIndex(eventSender)

        If g_CommRemote(Index).bDisconnect = True Then Exit Sub

        '''' カーソルを戻す
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' As with the weld connections, the dialog appears once until the flag is cleared, while
        ' the caption update below runs on every error.
        If m_bWinsockErr(Index) = False Then
            m_bWinsockErr(Index) = True

            frmMsgBox.Instance.Disp(My.Resources.str4 & CStr(Index + 1) & " : " & eventArgs.description, MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxSetForeground, My.Resources.str9432)

        End If

        '接続状態コントロールのキャプションを更新
        g_CommRemote(Index).SetCheckType(0)

    End Sub

    ''' <summary>
    ''' Clears the dialog-suppression flags for both connections of this array, indices 0 and 1.
    ''' </summary>
    Public Sub ResetWinsockErr()
        Dim Index As Byte
        For Index = 0 To 1
            m_bWinsockErr(Index) = False
        Next
    End Sub

    ''' <summary>
    ''' iRbt indexes the flag array directly. True hides the next error dialog for that connection
    ''' and False re-enables it.
    ''' </summary>
    Public Sub SetWinsockErr(ByVal iRbt As Short, ByVal bValue As Boolean)
        m_bWinsockErr(iRbt) = bValue
    End Sub

#End Region


End Class 'frmView
