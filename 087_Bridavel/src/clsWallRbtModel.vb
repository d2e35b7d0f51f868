' Rewrites a comma-separated, Shift_JIS robot model file for each part whose robot type is 13,
' folding that part's 55 rows into its 21 rows. The transforms on rows beginning with 55 are
' applied to the coordinates of rows beginning with 21. CrtWallRobo drives the sequence: ReadRobo
' loads every line into m_List and records up to four part line ranges and robot types. DataChg
' then edits the list in memory with MatCmp and CrtNewMatr, and WriteRobo overwrites the file only
' if some part changed. The range arrays and the type array share slot numbers, so the nth robot
' header is paired with the nth part.
Imports Microsoft.DirectX

Public Class clsWallRbtModel
    ''' <summary>
    ''' Every line of the file, in order. DataChg edits it in place and WriteRobo writes it out
    ''' again.
    ''' </summary>
    Private m_List As New List(Of String)
    ''' <summary>
    ''' First and last m_List index of each of four parts, with -1 meaning unset. DataChg skips
    ''' parts whose end is still -1 when it shifts bounds.
    ''' </summary>
    Private m_BaseSt() As Integer = {-1, -1, -1, -1}
    Private m_BaseEd() As Integer = {-1, -1, -1, -1}
    ''' <summary>
    ''' Robot type for each header slot, as returned by clsRobotfile. Only the value 13 makes
    ''' CrtWallRobo call DataChg for that slot.
    ''' </summary>
    Private m_RbtType() As Integer = {-1, -1, -1, -1}

    Public Function CrtWallRobo(ByVal file As String) As Boolean
        Dim ret As Boolean
        ret = ReadRobo(file)
        If Not ret Then
            Dim mes As String = My.Resources.CC_WallRbtModel_01
            MessageBox.Show(mes & vbCrLf & file, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ret
        End If
        ' Becomes True if at least one part was rewritten. When none was, the file is left
        ' untouched and the call still reports success.
        Dim bl As Boolean = False
        For ii As Integer = 0 To 3
            If m_RbtType(ii) = 13 Then
                ret = DataChg(ii)
                If ret Then
                    bl = ret
                End If
            End If
        Next
        If bl = False Then Return True
        ret = WriteRobo(file)
        If Not ret Then
            MessageBox.Show("ファイル作成異常です。" & vbCrLf & file, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Dim mes As String = My.Resources.CC_WallRbtModel_02
            MessageBox.Show(mes & vbCrLf & file, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Returns False if the file cannot be opened or any line fails during the loop. This includes
    ''' a fifth part or robot header, which indexes past the four-slot arrays, and a row starting
    ''' with 0 that has fewer than five fields.
    ''' </summary>
    Private Function ReadRobo(ByVal file As String) As Boolean
        Dim sr As System.IO.StreamReader = Nothing
        Try
            sr = New System.IO.StreamReader(file, System.Text.Encoding.GetEncoding("Shift_JIS"))
        Catch ex As Exception
            Return False
        End Try

        Const PartsHd As String = "'###PartsHead###"
        Const RobotHd As String = "'###RobotInfo###"

        m_List.Clear()

        Dim idx As Integer = 0
        Dim PartsNo As Integer = 0
        Dim RobotNo As Integer = 0

        Dim ret As Boolean = True
        Try
            While sr.Peek() >= 0
                Dim strBuf As String = sr.ReadLine()
                Dim Tkn() As String = Split(strBuf, ",")

                Dim ival As Integer
                If Integer.TryParse(Tkn(0), ival) = False Then
                    ival = -1
                End If
                ' A row starting with 0 whose fifth field is 1 closes the current part at the
                ' previous line and moves on to the next slot. Trace: such a row at index 5 sets
                ' m_BaseEd(0) = 4 and PartsNo = 1, and because m_BaseEd(1) is -1 it then sets
                ' m_BaseSt(1) = 5. Other rows starting with 0 keep moving the open part's start to
                ' themselves.
                If ival = 0 Then
                    Dim ieof As Integer
                    If Integer.TryParse(Tkn(4), ieof) = False Then
                        ieof = 0
                    End If
                    If ieof = 1 Then
                        m_BaseEd(PartsNo) = idx - 1
                        PartsNo += 1
                    End If
                    If m_BaseEd(PartsNo) = -1 Then
                        m_BaseSt(PartsNo) = idx
                    End If
                End If
                ' A parts header line also moves the open part's start to itself, but only while
                ' that part's end is still unset.
                If Tkn(0).IndexOf(PartsHd) >= 0 Then
                    If m_BaseEd(PartsNo) = -1 Then
                        m_BaseSt(PartsNo) = idx
                    End If
                End If

                idx += 1
                m_List.Add(strBuf)

                ' Only lines whose first field begins with the robot header marker carry a type.
                ' The marker is stripped, the rest is passed to clsRobotfile, and each header
                ' fills the next slot.
                If Tkn(0).IndexOf(RobotHd) <> 0 Then
                    Continue While
                End If
                Tkn(0) = Tkn(0).Replace(RobotHd, "")
                m_RbtType(RobotNo) = clsRobotfile.Instance.GetRbtType(Tkn(0))
                RobotNo = RobotNo + 1
            End While
        Catch ex As Exception
            ret = False
        Finally
            sr.Close()

        End Try

        Return ret
    End Function

    ''' <summary>
    ''' Returns False and changes nothing when the part has no 55 rows. Otherwise it combines all of
    ''' them into one matrix and rewrites the part's 21 rows with that product. It then replaces the
    ''' 55 rows with a single row and keeps later parts' ranges in line with the changed list.
    ''' </summary>
    Private Function DataChg(ByVal pos As Integer) As Boolean
        Dim Mx As Matrix
        Dim MulMatr As Matrix
        Dim aryPos As New List(Of Integer)
        Dim strBuf As String()
        Dim i As Integer

        aryPos.Clear()

        MulMatr = Matrix.Identity
        For i = m_BaseSt(pos) To m_BaseEd(pos)
            strBuf = Split(m_List(i), ",")
            Dim ival As Integer
            If Integer.TryParse(strBuf(0), ival) = False Then
                ival = 0
            End If
            If ival <> 55 Then Continue For

            Mx.M11 = Single.Parse(strBuf(1))
            Mx.M12 = Single.Parse(strBuf(2))
            Mx.M13 = Single.Parse(strBuf(3))
            Mx.M14 = Single.Parse(strBuf(4))
            Mx.M21 = Single.Parse(strBuf(5))
            Mx.M22 = Single.Parse(strBuf(6))
            Mx.M23 = Single.Parse(strBuf(7))
            Mx.M24 = Single.Parse(strBuf(8))
            Mx.M31 = Single.Parse(strBuf(9))
            Mx.M32 = Single.Parse(strBuf(10))
            Mx.M33 = Single.Parse(strBuf(11))
            Mx.M34 = Single.Parse(strBuf(12))
            Mx.M41 = Single.Parse(strBuf(13))
            Mx.M42 = Single.Parse(strBuf(14))
            Mx.M43 = Single.Parse(strBuf(15))
            Mx.M44 = Single.Parse(strBuf(16))

            ' The translation is divided by 1000 to match MatCmp, which scales coordinates by
            ' 0.001 before the transform and by 1000 after it. CrtNewMatr multiplies the
            ' translation back by 1000.
            Mx.M41 = Mx.M41 / 1000
            Mx.M42 = Mx.M42 / 1000
            Mx.M43 = Mx.M43 / 1000

            ' Each new matrix is multiplied on the left: for 55 rows A then B the product is B ×
            ' A. With DirectX row vectors, this applies B to a point before A.
            MulMatr = Matrix.Multiply(Mx, MulMatr)
            aryPos.Add(i)
        Next
        If aryPos.Count <= 0 Then Return False

        ' Second pass over the same range. Each 21 row is transformed and joined back with commas,
        ' so its fields keep their order but its numbers are re-formatted by Single.ToString.
        For i = m_BaseSt(pos) To m_BaseEd(pos)
            strBuf = Split(m_List(i), ",")
            Dim ival As Integer
            If Integer.TryParse(strBuf(0), ival) = False Then
                ival = 0
            End If
            If ival <> 21 Then Continue For
            MatCmp(strBuf, MulMatr)
            m_List(i) = Join(strBuf, ",")
        Next

        ' aryPos is ascending, so each earlier removal moves the next target down by one: 55 rows
        ' at 10, 12 and 15 are removed at 10, 11 and 13. Each removal also moves the bounds of
        ' every later closed part down by one.
        Dim dltCnt As Integer = 0
        For i = 0 To aryPos.Count - 1
            m_List.RemoveAt(aryPos(i) - dltCnt)
            dltCnt += 1
            ' マイナス
            For n = pos + 1 To 3
                If m_BaseEd(n) = -1 Then Continue For
                m_BaseSt(n) -= 1
                m_BaseEd(n) -= 1
            Next
        Next

        ' The single replacement row goes where the first 55 row was, and later parts move up by
        ' one to make room. The net shift is one less than the number of rows removed.
        Dim newmatr As String = CrtNewMatr(MulMatr)
        m_List.Insert(aryPos(0), newmatr)

        For n = pos + 1 To 3
            If m_BaseEd(n) = -1 Then Continue For
            m_BaseSt(n) += 1
            m_BaseEd(n) += 1
        Next
        Return True
    End Function

    ''' <summary>
    ''' Treats the fields after the first as X,Y,Z triples. The count uses floating division and
    ''' then Integer conversion: 10 fields give (10 - 1) / 3 = 3 triples, at indexes 1–3, 4–6 and
    ''' 7–9. Each point is scaled by 0.001, passed through TransformCoordinate (which divides by w),
    ''' scaled by 1000 and written back into the same array.
    ''' </summary>
    Private Sub MatCmp(ByRef sp As String(), ByVal vtxMx As Matrix)
        Dim JntCnt As Integer = sp.Length
        Dim v3 As Vector3
        v3 = New Vector3
        JntCnt = (JntCnt - 1) / 3

        For i As Integer = 0 To JntCnt - 1
            v3.X = Single.Parse(sp(1 + i * 3))
            v3.Y = Single.Parse(sp(1 + i * 3 + 1))
            v3.Z = Single.Parse(sp(1 + i * 3 + 2))
            v3 = Vector3.Scale(v3, 0.001)
            v3 = Vector3.TransformCoordinate(v3, vtxMx)
            sp(1 + i * 3) = (v3.X * 1000).ToString
            sp(1 + i * 3 + 1) = (v3.Y * 1000).ToString
            sp(1 + i * 3 + 2) = (v3.Z * 1000).ToString
        Next
    End Sub

    ''' <summary>
    ''' Builds a 55 row from only the translation and M44 of the product, with identity values in
    ''' place of the other entries. The translation is multiplied by 1000 to undo DataChg's
    ''' division, so M41 = 0.25 is written as 250.
    ''' </summary>
    Private Function CrtNewMatr(ByVal vtxMx As Matrix) As String
        Dim sp(15) As Single
        sp(0) = 1
        sp(1) = 0
        sp(2) = 0
        sp(3) = 0
        sp(4) = 0
        sp(5) = 1
        sp(6) = 0
        sp(7) = 0
        sp(8) = 0
        sp(9) = 0
        sp(10) = 1
        sp(11) = 0
        sp(12) = vtxMx.M41 * 1000
        sp(13) = vtxMx.M42 * 1000
        sp(14) = vtxMx.M43 * 1000
        sp(15) = vtxMx.M44

        Dim strBuf As String = "55"
        For i As Integer = 0 To 15
            strBuf = strBuf & "," & sp(i).ToString
        Next
        Return strBuf

    End Function

    ''' <summary>
    ''' Overwrites the file in Shift_JIS with m_List's lines, since append is False. Returns False
    ''' if the file cannot be opened for writing or a write fails. Once the writer is open, it is
    ''' closed whether the writes succeed or fail.
    ''' </summary>
    Private Function WriteRobo(ByVal file As String) As Boolean
        Dim sw As System.IO.StreamWriter = Nothing
        Dim ret As Boolean = True
        Try
            sw = New System.IO.StreamWriter(file, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
        Catch ex As Exception
            Return False
        End Try

        Try
            For i As Integer = 0 To m_List.Count - 1
                sw.WriteLine(m_List(i))
            Next
        Catch ex As Exception
            ret = False
        Finally
            sw.Close()
        End Try

        Return ret
    End Function

End Class
