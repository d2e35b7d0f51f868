' Moves the robot one tick along a circular arc, either while welding or as a plain move. Each
' call adds this tick's share to the arc angle and to the a/b/c orientation of the current
' segment, 0-1 or 1-2. It turns the angle into a point on a circle, places that point with the
' arc's matrix and first position, and makes it relative to the base. It then passes the point and
' orientation to g_RobotKinematic and writes the joint solution into g_RobotPosition. Running
' totals live in m_MovPara, and the code relies on lNowCount and deltaAddCount being advanced
' elsewhere between calls.
Imports Microsoft.DirectX
Imports Bridavel.clsCommFunc
Imports Bridavel.clsReplay_M2

Partial Friend Class frmAutoJobWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True on the final segment, on a pause catch-up or when checkSpeed passes. Returns
    ''' False when the kinematic solve fails or checkSpeed fails.
    ''' </summary>
    Private Function actMoveWeldArc() As Boolean
        Dim sngRad(6) As Single
        Dim sngTmpAngle(6) As Single
        Dim strRange As String
        Dim bCorrect As Boolean
        Dim tmpPos As Vector3
        Dim tmpVec As Vector3
        Dim lWeaveCount As Integer
        Dim i As Short

        ' While m_bPause is set, the whole computation repeats tick by tick until lNowCount
        ' reaches m_PrevCnt.
        Do
            'まずは目標の姿勢、位置を求める
            Dim DefaultRetIS As Boolean = If(m_MovPara.lNowCount >= m_MovPara.lEndCount, True, False)
            ' With lMidCount = {50, 100}, counts 0 to 50 fall in "0-1", 51 to 100 in "1-2" and
            ' anything above in "F".
            If m_MovPara.lNowCount <= m_MovPara.lMidCount(0) Then
                strRange = "0-1"
            ElseIf m_MovPara.lNowCount <= m_MovPara.lMidCount(1) Then
                strRange = "1-2"
            Else
                strRange = "F"
                ' Past both mid counts nothing is interpolated: the end joint angles are copied
                ' into row 2 of lAng and the call ends at once.
                For i = 1 To 6
                    m_MovPara.lAng(2, i) = m_MovPara.lEndAng(i)
                Next i
                Return True
            End If

            Dim Tgang As Single
            Select Case strRange
                Case "0-1"
                    ' The angle accumulates across calls. With settingAng(0)=0, addAng(0)=0.01,
                    ' deltaAddCount=2 and m_MoveRatio=1, this tick gives 0.02.
                    m_MovPara.weld.arc.settingAng(0) = _
                        m_MovPara.weld.arc.settingAng(0) + m_MovPara.weld.arc.addAng(0) * m_MovPara.deltaAddCount / m_MoveRatio
                    Tgang = m_MovPara.weld.arc.settingAng(0)
                    ' Picks which lPos row supplies a/b/c to the solver below.
                    lWeaveCount = 0
                Case "1-2"
                    m_MovPara.weld.arc.settingAng(1) = _
                        m_MovPara.weld.arc.settingAng(1) + m_MovPara.weld.arc.addAng(1) * m_MovPara.deltaAddCount / m_MoveRatio
                    Tgang = m_MovPara.weld.arc.settingAng(1)
                    lWeaveCount = 1
            End Select

            ' On the last tick the angle snaps to settingAng(2), so rounding from the increments
            ' never leaves the arc short of its end.
            If m_MovPara.lNowCount >= m_MovPara.lEndCount Then Tgang = m_MovPara.weld.arc.settingAng(2)
            With tmpVec
                ' Math.Cos and Math.Sin take radians, so settingAng is in radians. The point lies
                ' in the arc's own plane, so Z stays 0 until the matrix is applied.
                .X = Math.Cos(Tgang) * m_MovPara.weld.arc.radius + m_MovPara.weld.arc.centerPos.X
                .Y = Math.Sin(Tgang) * m_MovPara.weld.arc.radius + m_MovPara.weld.arc.centerPos.Y
                .Z = 0.0!
            End With

            With m_MovPara.weld.arc
                ' Rotates the planar point by the arc's matrix, then shifts it by firstPos into
                ' the frame the arc was defined in.
                tmpVec = zmulmv(.mat, tmpVec)
                tmpVec.X = tmpVec.X + .firstPos.X
                tmpVec.Y = tmpVec.Y + .firstPos.Y
                tmpVec.Z = tmpVec.Z + .firstPos.Z
            End With

            ' Skipped when PosiFrame is -1, and the point is then used as it stands.
            If (m_cReplayM2.PosiFrame <> -1) Then
                '回転を考慮して、補正（M2の生データを使用している為)
                Dim fOriginalPos() As Single = New Single(2) {}
                Dim fCliectPos() As Single = New Single(2) {}
                fOriginalPos(0) = tmpVec.X
                fOriginalPos(1) = tmpVec.Y
                fOriginalPos(2) = tmpVec.Z
                With m_cReplayM2
                    frmView.Instance.TransPosLocalToRobot(.PosiFrame, fOriginalPos, fCliectPos) ' Local m_origineは不要
                End With
                tmpVec.X = fCliectPos(0)
                tmpVec.Y = fCliectPos(1)
                tmpVec.Z = fCliectPos(2)
            End If

            '変更により追加
            With tmpPos
                ' Elements 6 to 8 of the group's row hold the base position, and the target is
                ' made relative to it.
                .X = g_RobotPosition(g_RobotGroup, 6)
                .Y = g_RobotPosition(g_RobotGroup, 7)
                .Z = g_RobotPosition(g_RobotGroup, 8)
            End With
            If m_MovPara.weld.bDoWeav = True Then
                ' During weaving the base carries an extra offset, so the offset is removed to
                ' keep the arc point tied to the un-weaved base.
                tmpPos.X = tmpPos.X - m_MovPara.weav.addVecToBase(0)
                tmpPos.Y = tmpPos.Y - m_MovPara.weav.addVecToBase(1)
                tmpPos.Z = tmpPos.Z - m_MovPara.weav.addVecToBase(2)
            End If

            With tmpVec
                ' Scales by 1/1000, so 1500 becomes 1.5. The failure log multiplies by 1000 to
                ' print the original scale.
                .X = (.X - tmpPos.X) / 1000.0!
                .Y = (.Y - tmpPos.Y) / 1000.0!
                .Z = (.Z - tmpPos.Z) / 1000.0!
            End With

            '位置補正
            '2014/09/12回り継ぎの最後は最終点へ必ず移動
            If Not bCorrect Then
                Select Case strRange
                    Case "0-1"
                        ' Orientation accumulates the same way as the angle, but CInt rounds the
                        ' running total to a whole number after every tick.
                        m_MovPara.lPos(0, 4) = _
                            CInt(m_MovPara.lPos(0, 4) + m_MovPara.addPos(0, 4) * m_MovPara.deltaAddCount / m_MoveRatio)
                        m_MovPara.lPos(0, 5) = _
                            CInt(m_MovPara.lPos(0, 5) + m_MovPara.addPos(0, 5) * m_MovPara.deltaAddCount / m_MoveRatio)
                        m_MovPara.lPos(0, 6) = _
                            CInt(m_MovPara.lPos(0, 6) + m_MovPara.addPos(0, 6) * m_MovPara.deltaAddCount / m_MoveRatio)
                    Case "1-2"
                        m_MovPara.lPos(1, 4) = _
                            CInt(m_MovPara.lPos(1, 4) + m_MovPara.addPos(1, 4) * m_MovPara.deltaAddCount / m_MoveRatio)
                        m_MovPara.lPos(1, 5) = _
                            CInt(m_MovPara.lPos(1, 5) + m_MovPara.addPos(1, 5) * m_MovPara.deltaAddCount / m_MoveRatio)
                        m_MovPara.lPos(1, 6) = _
                            CInt(m_MovPara.lPos(1, 6) + m_MovPara.addPos(1, 6) * m_MovPara.deltaAddCount / m_MoveRatio)
                End Select
            End If

            If m_MovPara.lNowCount >= m_MovPara.lEndCount Then
                ' On the final tick row 1 takes the end orientation from row 2. In range "1-2" the
                ' solver then receives exactly the end a/b/c.
                m_MovPara.lPos(1, 4) = m_MovPara.lPos(2, 4)
                m_MovPara.lPos(1, 5) = m_MovPara.lPos(2, 5)
                m_MovPara.lPos(1, 6) = m_MovPara.lPos(2, 6)
            End If
            With g_RobotKinematic(g_RobotGroup, 0)
                If strRange = "0-1" Then
                    ' The configuration value comes from column 0 of the segment's end point.
                    ' CByte throws if that value lies outside 0 to 255.
                    .sp = CByte(m_MovPara.lPos(1, 0))
                ElseIf strRange = "1-2" Then
                    .sp = CByte(m_MovPara.lPos(2, 0))
                End If


                ' The current joint angles seed the solver, so the solution stays near the present
                ' pose.
                For i = 0 To 5
                    '逆変換に使用するのは指定されたグループの座標
                    .angle(i) = CSng(g_RobotPosition(g_RobotGroup, i))
                Next

                '４軸座標での逆変換を計算
                .x = CDbl(tmpVec.X)
                .y = CDbl(tmpVec.Y)
                .z = CDbl(tmpVec.Z)

                ' Orientation is stored scaled by 100000: 4500000 becomes 45.
                .a = CDbl(m_MovPara.lPos(lWeaveCount, 4) / 100000)
                .b = CDbl(m_MovPara.lPos(lWeaveCount, 5) / 100000)
                .c = CDbl(m_MovPara.lPos(lWeaveCount, 6) / 100000)
                ' Only a successful solve changes g_RobotPosition. On failure the joints keep
                ' their previous values.
                If .Cbtop(DefaultRetIS) Then
                    For i = 0 To 5
                        g_RobotPosition(g_RobotGroup, i) = CSng(.angle(i))
                    Next
                Else
                    ' Prints the rejected target so a failed solve can be traced.
                    Console.WriteLine("{0},{1},{2},{3},{4},{5},{6}", .sp, .x * 1000, .y * 1000, .z * 1000, .a, .b, .c)
                    Return False
                End If
            End With

            ' Sets the return value to True during a pause. Until m_PrevCnt is reached, each pass
            ' advances the count, applies weaving and moves the base and positioner, then loops to
            ' compute the next tick.
            If m_bPause Then
                actMoveWeldArc = True
                If m_PrevCnt <= m_MovPara.lNowCount Then
                    m_bPause = False
                Else
                    addCount()
                    'アーク移動
                    actWeaving()
                    Call actMoveBaseAndPositioner()
                End If
            End If
        Loop While m_bPause

        ' Reached only after a pause catch-up. The joint angles 0 to 5 are stored as
        ' m_sngPreAng(1..6), and the speed check is skipped.
        If actMoveWeldArc Then
            For i = 1 To 6
                m_sngPreAng(i) = g_RobotPosition(g_RobotGroup, i - 1)
            Next i
            Return True
        End If

        ' A normal tick ends with the speed check deciding the result.
        If checkSpeed() Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Same arc step as actMoveWeldArc but with no pause replay. It also keeps the grid row
    ''' selected and saves a position register when the move ends.
    ''' </summary>
    Private Function actMoveArc() As Boolean
        Dim sngRad(6) As Single
        Dim sngTmpAngle(6) As Single
        Dim strRange As String
        Dim bCorrect As Boolean
        Dim tmpPos As Vector3
        Dim tmpVec As Vector3
        Dim lWeaveCount As Integer
        Dim i As Short

        'まずは目標の姿勢、位置を求める
        Dim DefaultRetIS As Boolean = If(m_MovPara.lNowCount >= m_MovPara.lEndCount, True, False)
        If m_MovPara.lNowCount <= m_MovPara.lMidCount(0) Then
            strRange = "0-1"
        ElseIf m_MovPara.lNowCount <= m_MovPara.lMidCount(1) Then
            strRange = "1-2"
            ' Once the second segment starts, the selection moves from the step's previous row to
            ' the current one. This repeats on every tick in that range.
            VSFlexGrid1.Rows(m_MovPara.stepNum - 1).Selected = False
            VSFlexGrid1.Rows(m_MovPara.stepNum).Selected = True
        Else
            strRange = "F"
            For i = 1 To 6
                m_MovPara.lAng(2, i) = m_MovPara.lEndAng(i)
            Next i
            Return True
        End If

        Dim Tgang As Single
        Select Case strRange
            Case "0-1"
                m_MovPara.weld.arc.settingAng(0) = _
                    m_MovPara.weld.arc.settingAng(0) + m_MovPara.weld.arc.addAng(0) * m_MovPara.deltaAddCount / m_MoveRatio
                Tgang = m_MovPara.weld.arc.settingAng(0)
                lWeaveCount = 0
            Case "1-2"
                m_MovPara.weld.arc.settingAng(1) = _
                    m_MovPara.weld.arc.settingAng(1) + m_MovPara.weld.arc.addAng(1) * m_MovPara.deltaAddCount / m_MoveRatio
                Tgang = m_MovPara.weld.arc.settingAng(1)
                lWeaveCount = 1
        End Select

        If m_MovPara.lNowCount >= m_MovPara.lEndCount Then Tgang = m_MovPara.weld.arc.settingAng(2)
        With tmpVec
            .X = Math.Cos(Tgang) * m_MovPara.weld.arc.radius + m_MovPara.weld.arc.centerPos.X
            .Y = Math.Sin(Tgang) * m_MovPara.weld.arc.radius + m_MovPara.weld.arc.centerPos.Y
            .Z = 0.0!
        End With

        With m_MovPara.weld.arc
            tmpVec = zmulmv(.mat, tmpVec)
            tmpVec.X = tmpVec.X + .firstPos.X
            tmpVec.Y = tmpVec.Y + .firstPos.Y
            tmpVec.Z = tmpVec.Z + .firstPos.Z
        End With

        If (m_cReplayM2.PosiFrame <> -1) Then
            '回転を考慮して、補正（M2の生データを使用している為)
            Dim fOriginalPos() As Single = New Single(2) {}
            Dim fCliectPos() As Single = New Single(2) {}
            fOriginalPos(0) = tmpVec.X
            fOriginalPos(1) = tmpVec.Y
            fOriginalPos(2) = tmpVec.Z
            With m_cReplayM2
                frmView.Instance.TransPosLocalToRobot(.PosiFrame, fOriginalPos, fCliectPos) ' Local m_origineは不要
            End With
            tmpVec.X = fCliectPos(0)
            tmpVec.Y = fCliectPos(1)
            tmpVec.Z = fCliectPos(2)
        End If

        '変更により追加
        With tmpPos
            .X = g_RobotPosition(g_RobotGroup, 6)
            .Y = g_RobotPosition(g_RobotGroup, 7)
            .Z = g_RobotPosition(g_RobotGroup, 8)
        End With
        If m_MovPara.weld.bDoWeav = True Then
            tmpPos.X = tmpPos.X - m_MovPara.weav.addVecToBase(0)
            tmpPos.Y = tmpPos.Y - m_MovPara.weav.addVecToBase(1)
            tmpPos.Z = tmpPos.Z - m_MovPara.weav.addVecToBase(2)
        End If

        With tmpVec
            .X = (.X - tmpPos.X) / 1000.0!
            .Y = (.Y - tmpPos.Y) / 1000.0!
            .Z = (.Z - tmpPos.Z) / 1000.0!
        End With

        '位置補正
        '2014/09/12回り継ぎの最後は最終点へ必ず移動
        If Not bCorrect Then
            Select Case strRange
                Case "0-1"
                    m_MovPara.lPos(0, 4) = _
                        CInt(m_MovPara.lPos(0, 4) + m_MovPara.addPos(0, 4) * m_MovPara.deltaAddCount / m_MoveRatio)
                    m_MovPara.lPos(0, 5) = _
                        CInt(m_MovPara.lPos(0, 5) + m_MovPara.addPos(0, 5) * m_MovPara.deltaAddCount / m_MoveRatio)
                    m_MovPara.lPos(0, 6) = _
                        CInt(m_MovPara.lPos(0, 6) + m_MovPara.addPos(0, 6) * m_MovPara.deltaAddCount / m_MoveRatio)
                Case "1-2"
                    m_MovPara.lPos(1, 4) = _
                        CInt(m_MovPara.lPos(1, 4) + m_MovPara.addPos(1, 4) * m_MovPara.deltaAddCount / m_MoveRatio)
                    m_MovPara.lPos(1, 5) = _
                        CInt(m_MovPara.lPos(1, 5) + m_MovPara.addPos(1, 5) * m_MovPara.deltaAddCount / m_MoveRatio)
                    m_MovPara.lPos(1, 6) = _
                        CInt(m_MovPara.lPos(1, 6) + m_MovPara.addPos(1, 6) * m_MovPara.deltaAddCount / m_MoveRatio)
            End Select
        End If

        If m_MovPara.lNowCount >= m_MovPara.lEndCount Then
            m_MovPara.lPos(1, 4) = m_MovPara.lPos(2, 4)
            m_MovPara.lPos(1, 5) = m_MovPara.lPos(2, 5)
            m_MovPara.lPos(1, 6) = m_MovPara.lPos(2, 6)
        End If
        With g_RobotKinematic(g_RobotGroup, 0)
            If strRange = "0-1" Then
                .sp = CByte(m_MovPara.lPos(1, 0))
            ElseIf strRange = "1-2" Then
                .sp = CByte(m_MovPara.lPos(2, 0))
            End If

            For i = 0 To 5
                '逆変換に使用するのは指定されたグループの座標
                .angle(i) = CSng(g_RobotPosition(g_RobotGroup, i))
            Next

            '４軸座標での逆変換を計算
            .x = CDbl(tmpVec.X)
            .y = CDbl(tmpVec.Y)
            .z = CDbl(tmpVec.Z)

            .a = CDbl(m_MovPara.lPos(lWeaveCount, 4) / 100000)
            .b = CDbl(m_MovPara.lPos(lWeaveCount, 5) / 100000)
            .c = CDbl(m_MovPara.lPos(lWeaveCount, 6) / 100000)
            If .Cbtop(DefaultRetIS) Then
                For i = 0 To 5
                    g_RobotPosition(g_RobotGroup, i) = CSng(.angle(i))
                Next
            Else
                Console.WriteLine("{0},{1},{2},{3},{4},{5},{6}", .sp, .x * 1000, .y * 1000, .z * 1000, .a, .b, .c)
                Return False
            End If
        End With

        ' On the final tick, if the step's RegNo attribute parses to a number above zero, the
        ' current position is stored into that register.
        If m_MovPara.lNowCount >= m_MovPara.lEndCount Then
            Dim nJobIndex As Integer = g_XmlIO.GetJobIndexByNumber(Me.m_JobNumber)
            Dim strRegNum As String = g_XmlIO.GetTypeAttribute(nJobIndex, m_MovPara.stepNum, g_ITbl.m_EXCMOVE.mc_TypeNamePosGet, "RegNo")
            Dim nRegNum As Integer = Str2Int(strRegNum)
            If nRegNum > 0 Then
                Dim strPos() As String = getStringCurrentPosition()
                '元々のポジレジに対する登録。
                SetRegister(strPos, nRegNum, False)
            End If

        End If

        ' The function returns True when checkSpeed passes and False otherwise.
        If checkSpeed() Then actMoveArc = True Else Return False
    End Function


End Class
