' Keeps a fixed-length table of weld positions, where each slot holds a set flag, an sp value and
' 15 axis values, and filled slots may leave gaps. Slots are filled from a job step's XML data,
' from the robot's current pose or directly. SetPosData sends a stored slot back to the kinematic
' object and the global robot and positioner arrays. A list index is a slot's position, while a
' registration number counts only set slots in order, and several methods convert between the two.
' The list length set by the constructor stays fixed, since a deleted slot is replaced by a blank
' one at the end.
Option Strict Off

Imports System.Math

Public Class clsWeldPos_M2
        ''' <summary>
        ''' As SetWeld2RbtPos fills it, pos holds x, y, z scaled by 1000 in 0-2, orientation a, b, c
        ''' in 3-5, further robot axes in 6-8 and positioner axes in 9-14. setFlg False marks an
        ''' empty slot.
        ''' </summary>
        Public Structure Weld2Pos
            Dim setFlg As Boolean
            Dim sp As Integer
            Dim pos() As Double
        End Structure

        Public Const POS_CNT As Integer = 15
        Private m_List As List(Of Weld2Pos)
        '実際の登録数に対して歯抜けになっているインデックスも含めた数
        Private m_setCnt As Integer

        Private m_TeachInd As Integer
    Public ReadOnly Property SelPos As Integer
            Get
                Return m_TeachInd
            End Get
        End Property

    ''' <summary>
    ''' The maxListCnt empty slots created here give the list its length, which every later index
    ''' check uses as its bound.
    ''' </summary>
    Public Sub New(ByVal maxListCnt As Integer)
            Dim r As Weld2Pos

            r.setFlg = False
            r.sp = 0
            ReDim r.pos(POS_CNT - 1)
            m_List = New List(Of Weld2Pos)
            m_setCnt = 0
            For i As Integer = 0 To maxListCnt - 1
                m_List.Add(r)
            Next
        End Sub

    Public Sub SetWeld2XmlPos(ByVal jobIndex As Integer, ByVal stepNo As Integer)

            Dim i As Integer
            Dim j As Integer
            Dim str As String

            ' When the attribute is 1, nothing is loaded; CType raises an exception if the text is
            ' not numeric.
            str = g_XmlIO.GetInstAttribute(jobIndex, stepNo, g_DbList.PAT_ICHIGET.atr)
            Dim idx As Integer = CType(str, Integer)
            If idx = 1 Then
                Exit Sub
            End If

            Dim posCnt As Integer = g_XmlIO.GetWeldPathCount2(jobIndex, stepNo, g_ITbl.mc_WELD_POS)

            If posCnt = 0 Then
                Exit Sub

            End If

        'インデックスとデータも取り込む
            For i = 0 To posCnt - 1

                ' Records go to slots 0 to posCnt - 1, so posCnt must not exceed the list length.
                ' Name 0 gives sp, and names 1 to 15 give pos(0) to pos(14).
                Dim r As Weld2Pos

                ReDim r.pos(POS_CNT - 1)

        'インデックス
            str = g_XmlIO.getWeldPosIndx(jobIndex, stepNo, i, g_ITbl.mc_PosName(0))
            r.sp = CType(str, Integer)

                For j = 1 To POS_CNT
            str = g_XmlIO.getWeldPosIndx(jobIndex, stepNo, i, g_ITbl.mc_PosName(j))
            r.pos(j - 1) = CType(str, Double)
                Next

                r.setFlg = True
                m_List(i) = r
                m_setCnt += 1

            Next

        End Sub
    '打点データの教示

    Public Function SetWeld2RbtPos(ByVal index As Integer) As Boolean
            ' Returns False when index is not below the list length or when no kinematic object
            ' exists; a negative index is not rejected here.
            Dim i As Integer

            Dim r As Weld2Pos
            Dim listCnt As Integer

            ReDim r.pos(POS_CNT - 1)
            listCnt = m_List.Count

            If index >= listCnt Then
                Return False
            End If

            If g_RobotKinematic(g_RobotGroup, 0) Is Nothing Then
                Return False
            End If

            ' The joint angles are loaded before Cptob is called, and the Cartesian values and sp
            ' are then read back from the same object.
            With g_RobotKinematic(g_RobotGroup, 0)
                For i = 0 To 5
                    .angle(i) = g_RobotPosition(g_CommRobot, i)
                Next
                .Cptob()
        'RobotPosist、PositionerPosistはインデックスchange前にコピーされているが
        '直交座標値に関しては千倍しないとだめらしい

                r.sp = .sp
                ' Stored values are 1000 times the kinematic values, e.g. x = 0.25 becomes 250;
                ' SetPosData divides by 1000.
                r.pos(0) = .x * 1000
                r.pos(1) = .y * 1000
                r.pos(2) = .z * 1000
                r.pos(3) = .a
                r.pos(4) = .b
                r.pos(5) = .c

                For i = 6 To 8
                    r.pos(i) = g_RobotPosition(g_RobotGroup, i)
                Next
                For i = 9 To 14
                    r.pos(i) = g_PositionerPosition(g_RobotGroup, i - 9)
                Next

            End With

            r.setFlg = True
            m_List(index) = r
            ' m_setCnt stays at the highest filled index plus one: from 3, teaching index 7 makes
            ' it 8, but index 1 leaves it 3.
            If index + 1 > m_setCnt Then
                m_setCnt = index + 1
            End If
            Return True
        End Function
    ''' <summary>
    ''' インデックスの位置のデータを返す
    ''' </summary>
    ''' <param name="index">位置</param>
    ''' <param name="w2Pos">データのコピー先</param>
    ''' <returns>True:成功 False:失敗</returns>
    ''' <remarks></remarks>
    Public Function GetPos(ByVal index As Integer, ByRef w2Pos As Weld2Pos) As Boolean
            Dim listCnt As Integer

            listCnt = m_List.Count

            If index >= listCnt Then
                Return False
            End If

            ' The slot is returned whether or not it is set. The structure is copied, but pos
            ' still refers to the stored array.
            w2Pos = m_List(index)
            Return True

        End Function
    ''' <summary>
    ''' インデックスの位置に登録されているデータを返す
    ''' </summary>
    ''' <param name="no">インデックス</param>
    ''' <param name="w2Pos">データのコピー</param>
    ''' <returns>True:成功 False=失敗</returns>
    ''' <remarks></remarks>
    Public Function GetSetNoPos(ByVal no As Integer, ByRef w2Pos As Weld2Pos) As Boolean
            Dim listCnt As Integer
            Dim setCnt As Integer


            listCnt = m_List.Count

            If no >= listCnt Then
                Return False
            End If
            ' Gaps are skipped: with flags T,F,T,T and no = 1, slot 2 is returned. False means
            ' fewer than no + 1 slots are set.
            setCnt = 0
            For i As Integer = 0 To listCnt - 1
                If m_List(i).setFlg Then
                    If no = setCnt Then
                        w2Pos = m_List(i)
                        Return True
                    Else
                        setCnt += 1
                    End If

                End If

            Next

            Return False

        End Function
    '指定された番号がリストのどの位置にあるかを返す

    Public Function GetNoToListInd(ByVal no As Integer) As Integer
            Dim listCnt As Integer
            Dim setCnt As Integer
            Dim wk As Integer

            listCnt = m_List.Count
            wk = -1
            If no >= listCnt Then
                Return -1
            End If
            ' Walks the slots like GetSetNoPos but returns the slot index, so T,F,T,T with no = 1
            ' gives 2, and -1 means there is no such number.
            setCnt = 0
            For i As Integer = 0 To listCnt - 1
                If m_List(i).setFlg Then
                    If no = setCnt Then
                        wk = i
                        Return wk
                    Else
                        setCnt += 1
                    End If

                End If

            Next

            Return wk

        End Function
    '指定されたリストの位置が何番目の登録番号かを返す

    Public Function GetListIndToNo(ByVal index As Integer) As Integer
            Dim listCnt As Integer
            Dim setCnt As Integer
            Dim wk As Integer

            listCnt = m_List.Count
            wk = -1
            If wk >= listCnt Then
                Return -1
            End If
            ' Counts the set slots before index, but only when index itself is set: with T,F,T,T,
            ' index 3 gives 2, while index 1 gives -1.
            setCnt = 0
            For i As Integer = 0 To listCnt - 1
                If m_List(i).setFlg Then
                    If index = i Then
                        wk = setCnt
                        Return wk
                    Else
                        setCnt += 1
                    End If

                End If

            Next

            Return wk

        End Function
    ''' <summary>
    ''' インデックスの位置のデータを削除
    ''' </summary>
    ''' <param name="index">インデックス</param>
    ''' <remarks></remarks>
    Public Sub DeletPos(ByVal index As Integer)
            Dim listCnt As Integer

            listCnt = m_List.Count

            If index >= listCnt Then
                Exit Sub
            End If
            Dim w1 As Weld2Pos

            ' Every later slot moves down one place, and its registration number drops by one if
            ' the removed slot was set. The blank appended at the end keeps the length.
            m_List.RemoveAt(index)
            ReDim w1.pos(15)
            w1.setFlg = False
            w1.sp = 0
            m_List.Add(w1)
            m_setCnt = 0
            ' Rebuilt as the highest set index plus one: deleting index 0 from T,F,T leaves F,T,F
            ' and gives 2.
            For i As Integer = 0 To listCnt - 1
                If m_List(i).setFlg Then
                    m_setCnt = i + 1
                End If
            Next

        End Sub
    ''' <summary>
    ''' インデックスの位置が登録データ有りかチェック
    ''' </summary>
    ''' <param name="index">インデックス</param>
    ''' <returns>True:あり False:なし</returns>
    ''' <remarks></remarks>
    Public Function setPosCheck(ByVal index As Integer) As Boolean

            Dim listCnt As Integer
            Dim rtnCode As Boolean

            ' An index past the end gives False, the same as an empty slot.
            rtnCode = False

            listCnt = m_List.Count

            If index >= listCnt Then
                Return rtnCode
            End If

            rtnCode = m_List(index).setFlg

            Return rtnCode

        End Function
    ''' <summary>
    ''' 有効なデータ数を返す
    ''' </summary>
    ''' <returns>データ数</returns>
    ''' <remarks></remarks>
    Public Function GetPosCnt() As Integer
            Dim listCnt As Integer
            Dim cnt As Integer


            cnt = 0
            listCnt = m_List.Count

            ' Gaps make this smaller than m_setCnt: flags T,F,T give 2, while m_setCnt is 3.
            For i As Integer = 0 To listCnt - 1
                If m_List(i).setFlg Then
                    cnt += 1
                End If

            Next

            Return cnt

        End Function
    ''' <summary>
    ''' インデックスの位置からデータを取り出し教示変数に転送
    ''' </summary>
    ''' <param name="index">インデックス</param>
    ''' <remarks></remarks>
    Public Function SetPosData(ByVal index As Integer) As Boolean
            Dim listCnt As Integer

            Dim i, j As Short
            Dim r As Weld2Pos

            listCnt = m_List.Count

            If index >= listCnt Then
                Return False
            End If

            ' Robot group 0 is always used here, whatever g_RobotGroup holds.
            i = 0
            If g_RobotKinematic(i, 0) Is Nothing Then
                Return False
            End If

            r = m_List(index)
            '教示演算誤差を回避するため強制転送。その後逆にRobotPosi...に
            '直交座標系座標をセットする

            With g_RobotKinematic(i, 0)

                .sp = r.sp

                '位置決めの指令値は直交座標値単位が異なるらしい
                .x = r.pos(0) / 1000
                .y = r.pos(1) / 1000
                .z = r.pos(2) / 1000

                .a = r.pos(3)
                .b = r.pos(4)
                .c = r.pos(5)

                ' On True, the angles that cbtop gives go to axes 0-5, and stored values 6-8 go to
                ' axes 6-8. On False, the kinematic object keeps the values written above, but the
                ' global arrays are left unchanged.
                If .cbtop(True) Then
                    For j = 0 To 5
                        g_RobotPosition(i, j) = .angle(j)
                    Next
                    For j = 6 To 8
                        g_RobotPosition(i, j) = r.pos(j)
                    Next
                Else
                    Dim msg As String

                    ' The robot is named as R plus its group number counted from 1, which is R1
                    ' here.
                    msg = My.Resources.str9450 + ":R" + CStr(i + 1)
                    MessageBox.Show(msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End With

            ' Both positioner rows 0 and 1 receive the same six values.
            For i = 0 To 1
                For j = 0 To 5
                    g_PositionerPosition(i, j) = r.pos(9 + j)
                Next
            Next

            r = Nothing

            Return True
        End Function
    ''' <summary>
    ''' PAT wizard用の選択マーキング
    ''' </summary>
    ''' <param name="startIndx">PATのステップ先頭インデックス</param>
    ''' <param name="no">選択データインデックス</param>
    ''' <param name="sel">マーキング用ブーリアン配列</param>
    ''' <remarks></remarks>
    Public Sub SetSelectMark(ByVal startIndx As Integer, ByVal no As Integer, ByRef sel() As Boolean)
            Dim setCnt As Integer

            ' Only the set slot at list index no marks anything: with startIndx 10, flags T,F,T
            ' and no = 2, sel(11) becomes True. Other elements are left as they were.
            setCnt = 0
            For i As Integer = 0 To m_List.Count - 1
                If m_List(i).setFlg = False Then
                    Continue For
                End If

                If i = no Then
                    sel(startIndx + setCnt) = True
                End If
                setCnt += 1
            Next


        End Sub

        ''' <summary>
        ''' Stores the record as given, including its setFlg, and leaves m_setCnt as it is; an index
        ''' past the end is ignored.
        ''' </summary>
        Public Sub SetPosList(ByVal index As Integer, ByVal w2Pos As Weld2Pos)
            Dim listCnt As Integer

            listCnt = m_List.Count

            If index >= listCnt Then
                Exit Sub
            End If

            m_List(index) = w2Pos

        End Sub
End Class
