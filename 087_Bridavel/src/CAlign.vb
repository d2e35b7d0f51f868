' Builds and applies 4x4 transforms for rows of the frmMake grid, whose columns 23–38 hold a
' row-major part matrix and whose columns 11–16 hold a position and a direction. An alignment
' matrix comes from one of three sources: frmAlign (translate, rotate or scale about a centre),
' frmAlign2 (fitting one to four picked point pairs), or MakePosMatrix (a target centre and axis).
' ReadMatrix combines the row's part matrix with that alignment into two working matrices.
' WriteMatrix then rewrites the row's position, direction and matrix from them, and
' VertexMatrixLine returns the same combined matrix as text. Matrices follow the DirectX
' row-vector order, so Multiply(A, B) applies A first.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Microsoft.DirectX

Friend Class CAlign
    ''' <summary>
    ''' Set by ReadMatrix when the row carries its own part matrix; together with m_bAlign it
    ''' decides whether VertexMatrixLine returns any text.
    ''' </summary>
    Private m_bParts As Boolean
    ''' <summary>
    ''' Set by MakeMatrix and MakeMatrix2, even when MakeMatrix2 fails, and not cleared by any code
    ''' in this class.
    ''' </summary>
    Private m_bAlign As Boolean

    ''' <summary>
    ''' Part matrix of the current grid row; identity when the row has no "*" marker in column 22.
    ''' </summary>
    Private m_PartsMatrix As Matrix
    ''' <summary>
    ''' Alignment to apply, built by MakeMatrix, MakeMatrix2 or MakePosMatrix; starts as identity.
    ''' </summary>
    Private m_AlignMatrix As Matrix

    ''' <summary>
    ''' Transform for the row's position and direction in setPosVec; TransformVector mode 1 zeroes
    ''' its translation row in place.
    ''' </summary>
    Private m_MulMatrix1 As Matrix
    ''' <summary>
    ''' Resulting part matrix, written back by WriteMatrix and formatted by VertexMatrixLine.
    ''' </summary>
    Private m_MulMatrix2 As Matrix

    Public Property AlignMatrix() As Matrix
        Get
            Return m_AlignMatrix
        End Get
        Set(ByVal Value As Matrix)
            m_AlignMatrix = Value
        End Set
    End Property

    Public Property PartsMatrix() As Matrix
        Get
            Return m_PartsMatrix
        End Get
        Set(ByVal Value As Matrix)
            m_PartsMatrix = Value
        End Set
    End Property

    ''' <summary>
    ''' Every working matrix except m_PartsMatrix starts as identity, so a fresh object aligns
    ''' nothing; m_PartsMatrix stays a zeroed structure until ReadMatrix or the property sets it.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        m_AlignMatrix = Matrix.Identity
        m_MulMatrix1 = Matrix.Identity
        m_MulMatrix2 = Matrix.Identity

        m_bAlign = False
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    ''' <summary>
    ''' Loads the row's part matrix and prepares both working matrices. With bNew, positions move by
    ''' the alignment alone while the part matrix becomes parts then alignment; a part translation
    ''' (10,0,0) and an alignment translation (5,0,0) give a combined translation of (15,0,0).
    ''' Without bNew nothing moves: positions pass through identity and the part matrix is kept.
    ''' </summary>
    Public Sub ReadMatrix(ByVal bNew As Boolean, ByVal Row As Integer)
        ' Only a "*" in column 22 marks the row as having a stored matrix; any other value resets
        ' it to identity.
        If CStr(frmMake.Instance.dg.Item(22, Row).Value) <> "*" Then
            m_PartsMatrix = Matrix.Identity
            m_bParts = False
        Else
            With frmMake.Instance
                ' Option Strict Off lets each cell value convert implicitly to Single; columns
                ' 23–38 are read row by row, M11 through M44.
                m_PartsMatrix.M11 = .dg.Item(23, Row).Value
                m_PartsMatrix.M12 = .dg.Item(24, Row).Value
                m_PartsMatrix.M13 = .dg.Item(25, Row).Value
                m_PartsMatrix.M14 = .dg.Item(26, Row).Value
                m_PartsMatrix.M21 = .dg.Item(27, Row).Value
                m_PartsMatrix.M22 = .dg.Item(28, Row).Value
                m_PartsMatrix.M23 = .dg.Item(29, Row).Value
                m_PartsMatrix.M24 = .dg.Item(30, Row).Value
                m_PartsMatrix.M31 = .dg.Item(31, Row).Value
                m_PartsMatrix.M32 = .dg.Item(32, Row).Value
                m_PartsMatrix.M33 = .dg.Item(33, Row).Value
                m_PartsMatrix.M34 = .dg.Item(34, Row).Value
                m_PartsMatrix.M41 = .dg.Item(35, Row).Value
                m_PartsMatrix.M42 = .dg.Item(36, Row).Value
                m_PartsMatrix.M43 = .dg.Item(37, Row).Value
                m_PartsMatrix.M44 = .dg.Item(38, Row).Value

            End With
            m_bParts = True
        End If

        If bNew Then
            m_MulMatrix1 = m_AlignMatrix
            m_MulMatrix2 = Matrix.Multiply(m_PartsMatrix, m_AlignMatrix)
        Else
            m_MulMatrix1 = Matrix.Identity
            m_MulMatrix2 = m_PartsMatrix
        End If

    End Sub

    ''' <summary>
    ''' Undoes the current part matrix: positions later pass through its inverse and WriteMatrix
    ''' writes identity into the matrix columns. Needs m_PartsMatrix from an earlier ReadMatrix.
    ''' </summary>
    Public Sub InverseMatrix(ByVal Row As Integer)
        Dim Det As Single
        m_MulMatrix1 = Matrix.Invert(Det, m_PartsMatrix)

        m_MulMatrix2 = Matrix.Identity
    End Sub

    ''' <summary>
    ''' setPosVec must run first, while m_MulMatrix1 still has its translation; the matrix cells are
    ''' then overwritten with m_MulMatrix2 in the same column order ReadMatrix reads.
    ''' </summary>
    Public Sub WriteMatrix(ByVal Row As Integer)

        With frmMake.Instance

            Call setPosVec(Row)

            .dg.Item(23, Row).Value = m_MulMatrix2.M11
            .dg.Item(24, Row).Value = m_MulMatrix2.M12
            .dg.Item(25, Row).Value = m_MulMatrix2.M13
            .dg.Item(26, Row).Value = m_MulMatrix2.M14

            .dg.Item(27, Row).Value = m_MulMatrix2.M21
            .dg.Item(28, Row).Value = m_MulMatrix2.M22
            .dg.Item(29, Row).Value = m_MulMatrix2.M23
            .dg.Item(30, Row).Value = m_MulMatrix2.M24

            .dg.Item(31, Row).Value = m_MulMatrix2.M31
            .dg.Item(32, Row).Value = m_MulMatrix2.M32
            .dg.Item(33, Row).Value = m_MulMatrix2.M33
            .dg.Item(34, Row).Value = m_MulMatrix2.M34

            .dg.Item(35, Row).Value = m_MulMatrix2.M41
            .dg.Item(36, Row).Value = m_MulMatrix2.M42
            .dg.Item(37, Row).Value = m_MulMatrix2.M43
            .dg.Item(38, Row).Value = m_MulMatrix2.M44

        End With

    End Sub
    ''' <summary>
    ''' Transforms the row's position (columns 11, 13, 12 as X, Y, Z) and direction (columns 14, 16,
    ''' 15) in place. The position goes first because the direction step clears the translation of
    ''' m_MulMatrix1, so a second call on the same setup would not translate the position again.
    ''' Each triple is skipped unless all three cells are numeric.
    ''' </summary>
    Public Sub setPosVec(ByVal Row As Integer)

        Dim vPos() As Object
        Dim vVec As Vector3
        ReDim vPos(2)

        With frmMake.Instance

            vPos(0) = .dg.Item(11, Row).Value
            vPos(1) = .dg.Item(13, Row).Value
            vPos(2) = .dg.Item(12, Row).Value
            If IsNumeric(vPos(0)) And IsNumeric(vPos(1)) And IsNumeric(vPos(2)) Then
                vVec = TransformVector(0, vPos)

                .dg.Item(11, Row).Value = vVec.X
                .dg.Item(13, Row).Value = vVec.Y
                .dg.Item(12, Row).Value = vVec.Z
            End If

            ' The direction uses mode 1, so only rotation and scale apply; a direction (0,0,1)
            ' under a pure translation stays (0,0,1).
            vPos(0) = .dg.Item(14, Row).Value
            vPos(1) = .dg.Item(16, Row).Value
            vPos(2) = .dg.Item(15, Row).Value
            If IsNumeric(vPos(0)) And IsNumeric(vPos(1)) And IsNumeric(vPos(2)) Then
                vVec = TransformVector(1, vPos)

                .dg.Item(14, Row).Value = vVec.X
                .dg.Item(16, Row).Value = vVec.Y
                .dg.Item(15, Row).Value = vVec.Z
            End If

        End With

    End Sub

    ''' <summary>
    ''' Builds a Vector3 from the first three elements of vVec and transforms it as a point. Mode 0
    ''' uses m_MulMatrix1 as it is, mode 1 uses it without translation, and mode 2 uses
    ''' m_MulMatrix2; any other mode returns the vector unchanged.
    ''' </summary>
    Public Function TransformVector(ByVal iMode As Short, ByVal vVec As Object) As Vector3

        Dim vRet As Vector3
        vRet = New Vector3(vVec(0), vVec(1), vVec(2))
        Select Case iMode
            Case 0
                vRet = Vector3.TransformCoordinate(vRet, m_MulMatrix1)

            Case 1

                ' This writes to the field, not a copy, so the translation stays cleared for later
                ' calls until ReadMatrix or InverseMatrix assigns m_MulMatrix1 again.
                m_MulMatrix1.M41 = 0
                m_MulMatrix1.M42 = 0
                m_MulMatrix1.M43 = 0

                vRet = Vector3.TransformCoordinate(vRet, m_MulMatrix1)

            Case 2

                vRet = Vector3.TransformCoordinate(vRet, m_MulMatrix2)

        End Select
        TransformVector = vRet
    End Function

    ''' <summary>
    ''' Returns the 16 elements of m_MulMatrix2 in row order, comma separated, or an empty string
    ''' when neither a part matrix nor an alignment has been set.
    ''' </summary>
    Public Function VertexMatrixLine() As String
        Dim s As String
        If m_bParts = False And m_bAlign = False Then
            s = ""
        Else
            With m_MulMatrix2
                s = .M11 & "," & .M12 & "," & .M13 & "," & .M14 & "," &
                    .M21 & "," & .M22 & "," & .M23 & "," & .M24 & "," &
                    .M31 & "," & .M32 & "," & .M33 & "," & .M34 & "," &
                    .M41 & "," & .M42 & "," & .M43 & "," & .M44
            End With
        End If
        VertexMatrixLine = s
    End Function

    ''' <summary>
    ''' Builds the alignment from the selected frmAlign tab: 0 gives translation, 1 rotation, 2
    ''' scaling. Any other index keeps the previous alignment but still marks it as set.
    ''' </summary>
    Public Sub MakeMatrix()

        Select Case frmAlign.Instance.tabAlign.SelectedIndex
            Case 0
                m_AlignMatrix = getTranslationMatrix()

            Case 1
                m_AlignMatrix = getRotationMatrix()

            Case 2
                m_AlignMatrix = getScalingMatrix()

        End Select

        m_bAlign = True

    End Sub

    Private Function getTranslationMatrix() As Matrix

        With frmAlign.Instance

            ' Text boxes 0, 2 and 1 feed X, Y and Z, the same Y/Z swap as the grid columns; Option
            ' Strict Off converts the text to Single.
            Dim vCenter As New Vector3( .txtTrans(0).Text,  .txtTrans(2).Text,  .txtTrans(1).Text)

            Dim mRet As Matrix

            mRet = Matrix.Translation(vCenter.X, vCenter.Y, vCenter.Z)

            Return mRet

        End With

    End Function

    ''' <summary>
    ''' Rotates about the pivot in txtRot(3), (5), (4) by the angles in txtRot(0), (2), (1), given
    ''' in degrees. The chain moves the pivot to the origin, rotates about X, then Y, then Z, and
    ''' moves back. Each angle is negated and converted to radians, so 90 becomes -π/2.
    ''' </summary>
    Private Function getRotationMatrix() As Matrix

        With frmAlign.Instance

            Dim m1 As Matrix = Matrix.Translation(-CSng( .txtRot(3).Text), -CSng( .txtRot(5).Text), -CSng( .txtRot(4).Text))
            Dim m2 As Matrix
            Dim m3 As Matrix

            ' A nonzero angle converts to True; a zero Y or Z angle skips its rotation, and a zero
            ' X angle uses identity.
            If CType( .txtRot(0).Text, Single) Then
                m2 = Matrix.RotationX(-CType( .txtRot(0).Text, Single) / 180.0F * 3.1415926535897)
            Else
                m2 = Matrix.Identity
            End If
            m2 = Matrix.Multiply(m1, m2)

            If CType( .txtRot(2).Text, Single) Then
                m3 = Matrix.RotationY(-CType( .txtRot(2).Text, Single) / 180.0F * 3.1415926535897)
                m2 = Matrix.Multiply(m2, m3)
            End If
            If CType( .txtRot(1).Text, Single) Then
                m3 = Matrix.RotationZ(-CType( .txtRot(1).Text, Single) / 180.0F * 3.1415926535897)
                m2 = Matrix.Multiply(m2, m3)
            End If

            ' Moving back by the positive pivot keeps the pivot point itself fixed.
            m1 = Matrix.Translation( .txtRot(3).Text,  .txtRot(5).Text,  .txtRot(4).Text)
            m2 = Matrix.Multiply(m2, m1)

            Return m2

        End With
    End Function

    ''' <summary>
    ''' Scales about the centre in txtScale(0), (2), (1) by the factors in txtScale(3), (5), (4) for
    ''' X, Y, Z. When all three factors are exactly 1 the result is identity. Otherwise a factor of
    ''' 2 with centre (100,0,0) sends (150,0,0) to (200,0,0).
    ''' </summary>
    Private Function getScalingMatrix() As Matrix

        Dim mRet As Matrix

        With frmAlign.Instance
            If CType( .txtScale(3).Text, Single) = 1.0F And CType( .txtScale(4).Text, Single) = 1.0F And CType( .txtScale(5).Text, Single) = 1.0F Then
                mRet = Matrix.Identity
            Else
                Dim mTrn As Matrix

                mRet = Matrix.Translation(-CSng( .txtScale(0).Text), -CSng( .txtScale(2).Text), -CSng( .txtScale(1).Text))
                mTrn = Matrix.Scaling( .txtScale(3).Text,  .txtScale(5).Text,  .txtScale(4).Text)
                mRet = Matrix.Multiply(mRet, mTrn)
                mTrn = Matrix.Translation( .txtScale(0).Text,  .txtScale(2).Text,  .txtScale(1).Text)
                mRet = Matrix.Multiply(mRet, mTrn)
            End If
        End With
        Return mRet

    End Function

    ''' <summary>
    ''' Fits the alignment to point pairs from the selected frmAlign2 tab, using one to four pairs.
    ''' The alignment is reset to identity first, so a failed or declined fit leaves identity in
    ''' place. Returns True only when a fit was stored; bQ makes the two- to four-point fits show
    ''' their residuals for confirmation.
    ''' </summary>
    Public Function MakeMatrix2(ByRef bQ As Boolean) As Boolean

        m_AlignMatrix = Matrix.Identity

        Select Case frmAlign2.Instance.tabAlign.SelectedIndex
            Case 0
                MakeMatrix2 = getAlignPoint1()

            Case 1
                MakeMatrix2 = getAlignPoint2(bQ)

            Case 2
                MakeMatrix2 = getAlignPoint3(bQ)

            Case 3
                MakeMatrix2 = getAlignPoint4(bQ)

        End Select

        m_bAlign = True

    End Function

    ''' <summary>
    ''' Translation that moves the first source point (txtAlign 0–2) onto the first target point
    ''' (txtAlign 12–14), both mapped first through local matrix 0. Source (0,0,0) and target
    ''' (100,50,0) give a translation of (100,50,0).
    ''' </summary>
    Private Function getAlignPoint1() As Boolean

        Dim vPos1, vPos2 As Vector3
        Dim vDif As Vector3
        Dim mTrn As Matrix
        Dim i As Short

        With frmAlign2.Instance

            ' Each point index needs its local matrix set on frmAlign2; otherwise an error is
            ' shown and False is returned.
            If .bSetMatrix(0) = False Then
                frmMsgBox.Instance.Disp(My.Resources.str9406, MsgBoxStyle.Critical, "")
                Exit Function
            End If

            vPos1 = New Vector3( .txtAlign(0).Text,  .txtAlign(2).Text,  .txtAlign(1).Text)
            vPos2 = New Vector3( .txtAlign(12).Text,  .txtAlign(14).Text,  .txtAlign(13).Text)
        End With

            i = 0 : vPos1 = GetLocalCoord(i, vPos1)
            i = 0 : vPos2 = GetLocalCoord(i, vPos2)

            vDif = Vector3.Subtract(vPos2, vPos1)
            mTrn = Matrix.Translation(vDif.X, vDif.Y, vDif.Z)

            m_AlignMatrix = mTrn

            getAlignPoint1 = True


    End Function

    ''' <summary>
    ''' Two-pair fit: rotates the source segment onto the target segment's direction about the
    ''' source midpoint, then moves that midpoint onto the target midpoint. Length differences are
    ''' not scaled away; they appear in the residuals.
    ''' </summary>
    Private Function getAlignPoint2(ByRef bQ As Boolean) As Boolean

        Dim vPos1(2), vPos2(2) As Vector3
        Dim vAxis, v1, v2 As Vector3
        Dim fLen1, fLen2, fRdn As Single
        Dim m1, m2 As Matrix
        Dim i As Short
        Dim fCorrect(1) As Single
        Dim s As String
        Dim Ans As Short

        With frmAlign2.Instance

            If .bSetMatrix(0) = False Or .bSetMatrix(1) = False Then
                frmMsgBox.Instance.Disp(My.Resources.str9406, MsgBoxStyle.Critical, "")
                Exit Function
            End If

            vPos1(0) = New Vector3( .txtAlign(0).Text,  .txtAlign(2).Text,  .txtAlign(1).Text)
            vPos1(1) = New Vector3( .txtAlign(3).Text,  .txtAlign(5).Text,  .txtAlign(4).Text)
            vPos2(0) = New Vector3( .txtAlign(12).Text,  .txtAlign(14).Text,  .txtAlign(13).Text)
            vPos2(1) = New Vector3( .txtAlign(15).Text,  .txtAlign(17).Text,  .txtAlign(16).Text)
        End With
            ' Pair i is mapped through local matrix i, so the source and target points of the same
            ' index share a frame.
            For i = 0 To 1
                vPos1(i) = GetLocalCoord(i, vPos1(i))
                vPos2(i) = GetLocalCoord(i, vPos2(i))
            Next

            v1 = Vector3.Subtract(vPos1(1), vPos1(0))
            v2 = Vector3.Subtract(vPos2(1), vPos2(0))

            fLen1 = Vector3.Length(v1)
            fLen2 = Vector3.Length(v2)

            ' A segment shorter than 10 units gives no usable direction; the source is checked
            ' first, so only one message shows.
            If fLen1 < 10 Then
                frmMsgBox.Instance.Disp(My.Resources.str9400, MsgBoxStyle.Critical, "")
                Exit Function
            ElseIf fLen2 < 10 Then
                frmMsgBox.Instance.Disp(My.Resources.str9401, MsgBoxStyle.Critical, "")
                Exit Function
            End If

            vAxis = Vector3.Cross(v1, v2)
            ' A cosine at or beyond ±1 becomes angle 0 or π, which avoids the square root of a
            ' negative number; otherwise the sine and cosine go to Atn2. For v1 = (100,0,0) and v2
            ' = (0,100,0) the cosine is 0, the angle is π/2 and the axis is (0,0,10000).
            fRdn = Vector3.Dot(v1, v2) / fLen1 / fLen2
            If Math.Abs(fRdn) >= 1 Then
                If fRdn > 0 Then
                    fRdn = 0
                Else
                    fRdn = Math.PI
                End If
            Else
                fRdn = Atn2(Math.Sqrt(1 - fRdn ^ 2), fRdn)
            End If

            ' The midpoints serve as pivot and destination, so any length mismatch splits evenly
            ' between the two ends.
            vPos1(2) = Vector3.Add(vPos1(0), vPos1(1))
            vPos1(2) = Vector3.Scale(vPos1(2), 0.5)

            vPos2(2) = Vector3.Add(vPos2(0), vPos2(1))
            vPos2(2) = Vector3.Scale(vPos2(2), 0.5)

            m1 = Matrix.Translation(-vPos1(2).X, -vPos1(2).Y, -vPos1(2).Z)
            m2 = Matrix.RotationAxis(vAxis, fRdn)
            m1 = Matrix.Multiply(m1, m2)

            m2 = Matrix.Translation(vPos2(2).X, vPos2(2).Y, vPos2(2).Z)
            m1 = Matrix.Multiply(m1, m2)

            ' Residual i is the distance from transformed source point i to target point i.
            For i = 0 To 1
                vPos1(i) = Vector3.TransformCoordinate(vPos1(i), m1)

                v1 = Vector3.Subtract(vPos2(i), vPos1(i))
                fCorrect(i) = Vector3.Length(v1)

            Next

            ' With bQ the residuals are shown to two decimals, and a No answer returns False
            ' without storing the fit.
            If bQ = True Then
                s = My.Resources.str8450 & vbCrLf & _
                    formatMsgVal(fCorrect(0)) & vbCrLf & _
                    My.Resources.str8451 & vbCrLf & _
                    formatMsgVal(fCorrect(1)) & vbCrLf & vbCrLf & _
                    My.Resources.str8454
                Ans = frmMsgBox.Instance.Disp(s, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "")

                If Ans = MsgBoxResult.No Then Exit Function
            End If

            m_AlignMatrix = m1
            getAlignPoint2 = True

    End Function

    ''' <summary>
    ''' Three-pair fit: builds an orthonormal frame for each point set and maps the source frame
    ''' onto the target frame, a rigid move with no scaling.
    ''' </summary>
    Private Function getAlignPoint3(ByRef bQ As Boolean) As Boolean

        Dim vPos(1, 3), v(2) As Vector3
        Dim vAxis(1, 2) As Vector3
        Dim mat(1) As Matrix
        Dim i, j As Short
        Dim det As Single
        Dim phase As Short
        Dim fCorrect(2) As Single
        Dim s As String
        Dim Ans As Short

        With frmAlign2.Instance
            If .bSetMatrix(0) = False Or .bSetMatrix(1) = False Or .bSetMatrix(2) = False Then
                frmMsgBox.Instance.Disp(My.Resources.str9406, MsgBoxStyle.Critical, "")
                Exit Function
            End If

            ' Source points come from txtAlign 0–8 and target points from 12–20; boxes i, i+1 and
            ' i+2 feed X, Z and Y.
            For i = 0 To 6 Step 3
                vPos(0, i \ 3) = New Vector3( .txtAlign(i).Text, _
                                               .txtAlign(i + 2).Text, _
                                               .txtAlign(i + 1).Text)
            Next
            For i = 12 To 18 Step 3
                vPos(1, (i - 12) \ 3) = New Vector3( .txtAlign(i).Text, _
                                                      .txtAlign(i + 2).Text, _
                                                      .txtAlign(i + 1).Text)
            Next
        End With

        ' Point j of either set is mapped by local matrix j.
        For i = 0 To 1
            For j = 0 To 2
                vPos(i, j) = GetLocalCoord(j, vPos(i, j))
            Next
        Next

        ' phase records the first failure. Phase 1 means an edge from point 0 is shorter than 10.
        ' Phase 2 means the unit cross product of the two edges is shorter than 0.1, so the points
        ' are nearly in a line. After Exit For, i keeps the set index, which picks the source or
        ' the target message.
        phase = 0
        For i = 0 To 1
            vAxis(i, 0) = Vector3.Subtract(vPos(i, 1), vPos(i, 0))
            If Vector3.Length(vAxis(i, 0)) < 10.0F Then
                phase = 1
                Exit For
            End If
            v(0) = Vector3.Normalize(vAxis(i, 0))

            vAxis(i, 1) = Vector3.Subtract(vPos(i, 2), vPos(i, 0))
            If Vector3.Length(vAxis(i, 1)) < 10.0F Then
                phase = 1
                Exit For
            End If
            v(1) = Vector3.Normalize(vAxis(i, 1))


            vAxis(i, 2) = Vector3.Cross(v(0), v(1))
            If Vector3.Length(vAxis(i, 2)) < 0.1F Then
                phase = 2 : Exit For
            End If

        Next
        If phase = 1 Then
            If i = 0 Then
                frmMsgBox.Instance.Disp(My.Resources.str9400, MsgBoxStyle.Critical, "")
            Else
                frmMsgBox.Instance.Disp(My.Resources.str9401, MsgBoxStyle.Critical, "")
            End If
            Exit Function
        ElseIf phase = 2 Then
            If i = 0 Then
                frmMsgBox.Instance.Disp(My.Resources.str9402, MsgBoxStyle.Critical, "")
            Else
                frmMsgBox.Instance.Disp(My.Resources.str9403, MsgBoxStyle.Critical, "")
            End If
            Exit Function
        End If

        ' The centroid of the three points is the frame origin, so the two centroids are matched
        ' exactly.
        For i = 0 To 1
            vPos(i, 3) = Vector3.Add(vPos(i, 0), vPos(i, 1))
            vPos(i, 3) = Vector3.Add(vPos(i, 3), vPos(i, 2))
            vPos(i, 3) = Vector3.Scale(vPos(i, 3), 1.0F / 3.0F)
        Next

        ' Row 1 is the first edge direction, row 2 the plane normal, row 3 their cross product;
        ' with the origin in row 4, this matrix maps frame-local coordinates to world coordinates.
        For i = 0 To 1
            v(0) = Vector3.Normalize(vAxis(i, 0))
            v(1) = Vector3.Normalize(vAxis(i, 2))
            v(2) = Vector3.Cross(v(0), v(1))

            mat(i) = Matrix.Identity
            With mat(i)
                .M11 = v(0).X
                .M12 = v(0).Y
                .M13 = v(0).Z

                .M21 = v(1).X
                .M22 = v(1).Y
                .M23 = v(1).Z

                .M31 = v(2).X
                .M32 = v(2).Y
                .M33 = v(2).Z

                .M41 = vPos(i, 3).X
                .M42 = vPos(i, 3).Y
                .M43 = vPos(i, 3).Z
            End With
        Next
        ' Source frame inverse followed by target frame: a source point goes into source-local
        ' coordinates and comes out at the same local place in the target frame.
        mat(0) = Matrix.Invert(det, mat(0))
        mat(1) = Matrix.Multiply(mat(0), mat(1))

        ' Residual i compares transformed source point i with target point i; the source entries
        ' of vPos are overwritten here, after which they are no longer needed.
        For i = 0 To 2
            vPos(0, i) = Vector3.TransformCoordinate(vPos(0, i), mat(1))
            vPos(0, i) = Vector3.Subtract(vPos(1, i), vPos(0, i))
            fCorrect(i) = Vector3.Length(vPos(0, i))
        Next

        If bQ = True Then
            s = My.Resources.str8450 & vbCrLf & _
                formatMsgVal(fCorrect(0)) & vbCrLf & _
                My.Resources.str8451 & vbCrLf & _
                formatMsgVal(fCorrect(1)) & vbCrLf & _
                My.Resources.str8452 & vbCrLf & _
                formatMsgVal(fCorrect(2)) & vbCrLf & vbCrLf & _
                My.Resources.str8454
            Ans = frmMsgBox.Instance.Disp(s, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "")

            If Ans = MsgBoxResult.No Then Exit Function
        End If

        m_AlignMatrix = mat(1)
        getAlignPoint3 = True

    End Function


    ''' <summary>
    ''' Four-pair fit: like the three-pair fit, but it also estimates a separate scale factor per
    ''' frame axis, so the result is source frame inverse, then scaling, then target frame.
    ''' </summary>
    Private Function getAlignPoint4(ByRef bQ As Boolean) As Boolean

        Dim vPos(1, 4), v(3) As Vector3
        Dim fLen As Single
        Dim vAxis(1, 3) As Vector3
        Dim fFacY, fFacX, fFacZ As Single
        Dim mat(2), m As Matrix
        Dim i, j As Short
        Dim det As Single
        Dim phase As Short
        Dim fCorrect(3) As Single
        Dim s As String
        Dim Ans As Short

        With frmAlign2.Instance

            If .bSetMatrix(0) = False Or .bSetMatrix(1) = False Or .bSetMatrix(2) = False Or .bSetMatrix(3) = False Then
                frmMsgBox.Instance.Disp(My.Resources.str9406, MsgBoxStyle.Critical, "")
                Exit Function
            End If

            ' Source points come from txtAlign 0–11 and target points from 12–23, in the same box
            ' order as the three-pair fit.
            For i = 0 To 9 Step 3
                vPos(0, i \ 3) = New Vector3( .txtAlign(i).Text, _
                                               .txtAlign(i + 2).Text, _
                                               .txtAlign(i + 1).Text)
            Next
            For i = 12 To 21 Step 3
                vPos(1, (i - 12) \ 3) = New Vector3( .txtAlign(i).Text, _
                                                      .txtAlign(i + 2).Text, _
                                                      .txtAlign(i + 1).Text)
            Next
        End With

        For i = 0 To 1
            For j = 0 To 3
                vPos(i, j) = GetLocalCoord(j, vPos(i, j))
            Next
        Next

        ' Besides the edge-length and collinearity checks, phase 3 rejects the set when the unit
        ' direction from point 0 to point 3 has a dot product below 0.1 in size with the plane
        ' normal of the first three points.
        phase = 0
        For i = 0 To 1
            vAxis(i, 0) = Vector3.Subtract(vPos(i, 1), vPos(i, 0))
            If Vector3.Length(vAxis(i, 0)) < 10.0F Then
                phase = 1
                Exit For
            End If
            v(0) = Vector3.Normalize(vAxis(i, 0))

            vAxis(i, 1) = Vector3.Subtract(vPos(i, 2), vPos(i, 0))
            If Vector3.Length(vAxis(i, 1)) < 10.0F Then
                phase = 1
                Exit For
            End If
            v(1) = Vector3.Normalize(vAxis(i, 1))

            vAxis(i, 2) = Vector3.Subtract(vPos(i, 3), vPos(i, 0))
            If Vector3.Length(vAxis(i, 2)) < 10.0F Then
                phase = 1
                Exit For
            End If
            v(2) = Vector3.Normalize(vAxis(i, 2))

            vAxis(i, 3) = Vector3.Cross(v(0), v(1))
            If Vector3.Length(vAxis(i, 3)) < 0.1F Then
                phase = 2 : Exit For
            End If
            v(3) = Vector3.Normalize(vAxis(i, 3))

            If Math.Abs(Vector3.Dot(v(2), v(3))) < 0.1F Then
                phase = 3 : Exit For
            End If

        Next
        If phase = 1 Then
            If i = 0 Then
                frmMsgBox.Instance.Disp(My.Resources.str9400, MsgBoxStyle.Critical, "")
            Else
                frmMsgBox.Instance.Disp(My.Resources.str9401, MsgBoxStyle.Critical, "")
            End If
            Exit Function
        ElseIf phase = 2 Then
            If i = 0 Then
                frmMsgBox.Instance.Disp(My.Resources.str9402, MsgBoxStyle.Critical, "")
            Else
                frmMsgBox.Instance.Disp(My.Resources.str9403, MsgBoxStyle.Critical, "")
            End If
            Exit Function
        ElseIf phase = 3 Then
            If i = 0 Then
                frmMsgBox.Instance.Disp(My.Resources.str9404, MsgBoxStyle.Critical, "")
            Else
                frmMsgBox.Instance.Disp(My.Resources.str9405, MsgBoxStyle.Critical, "")
            End If
            Exit Function
        End If

        ' The frame origin here is the centroid of all four points, while the axes come only from
        ' points 0, 1 and 2.
        For i = 0 To 1
            vPos(i, 4) = Vector3.Add(vPos(i, 0), vPos(i, 1))
            vPos(i, 4) = Vector3.Add(vPos(i, 4), vPos(i, 2))
            vPos(i, 4) = Vector3.Add(vPos(i, 4), vPos(i, 3))
            vPos(i, 4) = Vector3.Scale(vPos(i, 4), 0.25)
        Next

        For i = 0 To 1
            v(0) = Vector3.Normalize(vAxis(i, 0))
            v(1) = Vector3.Normalize(vAxis(i, 3))
            v(2) = Vector3.Cross(v(0), v(1))

            mat(i) = Matrix.Identity
            With mat(i)
                .M11 = v(0).X
                .M12 = v(0).Y
                .M13 = v(0).Z

                .M21 = v(1).X
                .M22 = v(1).Y
                .M23 = v(1).Z

                .M31 = v(2).X
                .M32 = v(2).Y
                .M33 = v(2).Z

                .M41 = vPos(i, 4).X
                .M42 = vPos(i, 4).Y
                .M43 = vPos(i, 4).Z
            End With
        Next
        ' Both sets are moved into their own local frames, so points with the same index can be
        ' compared axis by axis.
        For i = 0 To 1
            m = Matrix.Invert(det, mat(i))
            For j = 0 To 3
                vPos(i, j) = Vector3.TransformCoordinate(vPos(i, j), m)
            Next
        Next
        v(0) = New Vector3(0.0F, 0.0F, 0.0F)
        v(1) = New Vector3(0.0F, 0.0F, 0.0F)
        ' Per axis, each point adds |a + b| to a denominator and (b / a)·|a + b| to a numerator,
        ' where a is its source and b its target local coordinate; when a is 0 it adds 1 to the
        ' numerator instead. The factor is numerator over denominator, a weighted mean of b / a: a
        ' = 10 and b = 12 add 22 and 26.4, giving 1.2 if alone. det is only scratch here.
        For i = 0 To 3
            fLen = Math.Abs(vPos(0, i).X + vPos(1, i).X)
            If vPos(0, i).X = 0.0F Then
                det = 1.0F
            Else
                det = vPos(1, i).X / vPos(0, i).X * fLen
            End If
            v(0).X = v(0).X + fLen
            v(1).X = v(1).X + det

            fLen = Math.Abs(vPos(0, i).Y + vPos(1, i).Y)
            If vPos(0, i).Y = 0.0F Then
                det = 1.0F
            Else
                det = vPos(1, i).Y / vPos(0, i).Y * fLen
            End If
            v(0).Y = v(0).Y + fLen
            v(1).Y = v(1).Y + det

            fLen = Math.Abs(vPos(0, i).Z + vPos(1, i).Z)
            If vPos(0, i).Z = 0.0F Then
                det = 1.0F
            Else
                det = vPos(1, i).Z / vPos(0, i).Z * fLen
            End If
            v(0).Z = v(0).Z + fLen
            v(1).Z = v(1).Z + det
        Next
        ' An axis whose weights sum to 0 keeps a factor of 1.
        If v(0).X > 0 Then
            fFacX = v(1).X / v(0).X
        Else
            fFacX = 1.0
        End If
        If v(0).Y > 0 Then
            fFacY = v(1).Y / v(0).Y
        Else
            fFacY = 1.0
        End If
        If v(0).Z > 0 Then
            fFacZ = v(1).Z / v(0).Z
        Else
            fFacZ = 1.0
        End If

        mat(2) = Matrix.Scaling(fFacX, fFacY, fFacZ)

        ' Residuals are measured in the target's local frame; the frames are orthonormal, so these
        ' equal world distances.
        For i = 0 To 3
            vPos(0, i) = Vector3.TransformCoordinate(vPos(0, i), mat(2))
            vPos(0, i) = Vector3.Subtract(vPos(1, i), vPos(0, i))
            fCorrect(i) = Vector3.Length(vPos(0, i))
        Next

        ' Composed as source frame inverse, then scaling, then target frame, so the scale acts
        ' along the source frame's axes.
        mat(0) = Matrix.Invert(det, mat(0))
        mat(2) = Matrix.Multiply(mat(0), mat(2))
        mat(1) = Matrix.Multiply(mat(2), mat(1))

        ' Same confirmation as the other fits, with four residuals.
        If bQ = True Then
            s = My.Resources.str8450 & vbCrLf & _
                formatMsgVal(fCorrect(0)) & vbCrLf & _
                My.Resources.str8451 & vbCrLf & _
                formatMsgVal(fCorrect(1)) & vbCrLf & _
                My.Resources.str8452 & vbCrLf & _
                formatMsgVal(fCorrect(2)) & vbCrLf & _
                My.Resources.str8453 & vbCrLf & _
                formatMsgVal(fCorrect(3)) & vbCrLf & vbCrLf & _
                My.Resources.str8454
            Ans = frmMsgBox.Instance.Disp(s, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "")

            If Ans = MsgBoxResult.No Then Exit Function
        End If

        m_AlignMatrix = mat(1)
        getAlignPoint4 = True

    End Function

    ''' <summary>
    ''' Maps a typed point through frmAlign2's local matrix idx at one-thousandth scale: the point
    ''' is divided by 1000, transformed and multiplied back. Rotation and scale are unaffected, but
    ''' the matrix's translation counts 1000 times over, so a translation row of (0.5,0,0) moves the
    ''' point by 500.
    ''' </summary>
    Private Function GetLocalCoord(ByRef idx As Short, ByRef pIn As Vector3) As Vector3

        Dim pRet As Vector3

        pRet = pIn
        pRet = Vector3.Scale(pRet, 0.001)

        pRet = Vector3.TransformCoordinate(pRet, frmAlign2.Instance.LocalMatrix(idx))

        pRet = Vector3.Scale(pRet, 1000.0)

        GetLocalCoord = pRet

    End Function

    ''' <summary>
    ''' Two decimals for the residual dialog; 3.14159 shows as 3.14.
    ''' </summary>
    Private Function formatMsgVal(ByRef d As Single) As String

        Return d.ToString("0.00")

    End Function

    ''' <summary>
    ''' Builds an alignment that turns the row's axis (columns 14, 16, 15) onto the direction (vx,
    ''' vy, vz) and moves the row's axis line to pass through (cx, cy, cz). The result goes to
    ''' m_AlignMatrix only; m_bAlign is not changed here.
    ''' </summary>
    Public Sub MakePosMatrix(ByVal Row As Integer, ByVal cx As Single, ByVal cy As Single, ByRef cz As Single, ByRef vx As Single, ByRef vy As Single, ByRef vz As Single)

        Dim vCenter(2), vAxis(2) As Vector3
        Dim v, vPrj As Vector3
        Dim fLen, fRdn As Single
        Dim m1, m2 As Matrix

        vCenter(1) = New Vector3(cx, cy, cz)
        vAxis(1) = New Vector3(vx, vy, vz)

        With frmMake.Instance
            vCenter(0).X = .dg.Item(11, Row).Value
            vCenter(0).Y = .dg.Item(13, Row).Value
            vCenter(0).Z = .dg.Item(12, Row).Value
            vAxis(0).X = .dg.Item(14, Row).Value
            vAxis(0).Y = .dg.Item(16, Row).Value
            vAxis(0).Z = .dg.Item(15, Row).Value
        End With

        vAxis(0) = Vector3.Normalize(vAxis(0))
        vAxis(1) = Vector3.Normalize(vAxis(1))

        ' The pivot slides along the row's axis to the point nearest the target centre, and
        ' vCenter(2) works out equal to the target centre itself. With centre (0,0,0), axis
        ' (0,0,1) and target (5,0,8), the pivot becomes (0,0,8).
        v = Vector3.Subtract(vCenter(1), vCenter(0))
        fLen = Vector3.Dot(v, vAxis(0))
        vPrj = Vector3.Scale(vAxis(0), fLen)
        vCenter(0) = Vector3.Add(vCenter(0), vPrj)
        v = Vector3.Subtract(v, vPrj)
        vCenter(2) = Vector3.Add(vCenter(0), v)

        fRdn = Vector3.Dot(vAxis(0), vAxis(1))
        ' Opposite axes count as the same line: the row's axis is flipped and written back to the
        ' grid, which keeps the rotation within 90 degrees.
        If fRdn < 0.0 Then
            vAxis(0) = Vector3.Scale(vAxis(0), -1.0)
            fRdn = Vector3.Dot(vAxis(0), vAxis(1))
            With frmMake.Instance
                .dg.Item(14, Row).Value = vAxis(0).X
                .dg.Item(16, Row).Value = vAxis(0).Y
                .dg.Item(15, Row).Value = vAxis(0).Z
            End With
        End If
        ' The rotation turns about the cross product of the axes by the angle between them; axes
        ' (0,0,1) and (1,0,0) give a cosine of 0 and a 90-degree turn.
        v = Vector3.Cross(vAxis(0), vAxis(1))
        If Math.Abs(fRdn) >= 1 Then
            If fRdn > 0 Then
                fRdn = 0
            Else
                fRdn = Math.PI
            End If
        Else
            fRdn = Atn2(Math.Sqrt(1 - fRdn ^ 2), fRdn)
        End If

        ' Pivot to origin, rotate, then move to the target centre, so the pivot lands exactly on
        ' (cx, cy, cz).
        m1 = Matrix.Translation(-vCenter(0).X, -vCenter(0).Y, -vCenter(0).Z)
        m2 = Matrix.RotationAxis(v, fRdn)
        m1 = Matrix.Multiply(m1, m2)

        m2 = Matrix.Translation(vCenter(2).X, vCenter(2).Y, vCenter(2).Z)
        m1 = Matrix.Multiply(m1, m2)

        m_AlignMatrix = m1

    End Sub
End Class
