' Option Compare Text makes every = and <> on strings in this file case-insensitive, which
' includes the job ID match in ChkJob. The partial frmView class holds the form's data structures
' and four helpers. GetWireTouch casts rays along each robot's tool axis through the scene and
' reports a short-range hit or an enclosed tool point. GetWorkCorrect and SetWorkCorrect move a
' part position and correction matrix between scene and robot axis directions. ChkJob searches the
' job position table by ID.
Option Compare Text

Imports Microsoft.DirectX

Partial Friend Class frmView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One reference-position record per job; ChkJob matches entries on jobID only.
    ''' </summary>
    Private Structure JobPosInfo
        Dim frameNo As Integer          '...Šî€ˆÊ’uÌ°Ñ
        Dim jobID As String             '...Šî€ˆÊ’u‚ğæ“¾‚·‚é‚Ó‚Ù(Block Id)
        Dim arc As Short                '...ÌßÙ°İ‚ÌğŒ
        Dim att As Short                '...ÌßÙ°İ‚ÌğŒ
        Dim stppnt As Short             '...ÌßÙ°İ‚ÌğŒ
        Dim pos As Vector3             '...Šî€ˆÊ’u
    End Structure

    ''' <summary>
    ''' Returns 0 for no contact, 1 for a hit on the short segment at a tool tip, or 2 when the
    ''' short pass finds nothing but an extended ray from a tool tip crosses scene geometry an odd
    ''' number of times. Both passes visit robots 0 and 1 and tool slots 0 and 1, and the first
    ''' match ends the search.
    ''' </summary>
    Function GetWireTouch() As Integer
        ' Indexed by robot and overwritten for each tool slot, so it only holds the length for the
        ' slot being tested.
        Dim bas(1) As Single
        Dim selObj As String = ""

        ' Surface point, normal and distance are filled by rayPickDistance but only its Boolean
        ' result is used.
        Dim st As Vector3, nm As Vector3, dist As Single
        Dim lp As Vector3, vp As Vector3
        Dim fm1 As CD3DFrame, fm2 As CD3DFrame
        GetWireTouch = 0
        Dim r As Short, k As Short

        Dim tmppic As CD3DPick
        tmppic = New CD3DPick

        ' The world transform is set to identity before any picking, and ray points come from
        ' frame transforms instead.
        g_d3dDev.SetTransform(Direct3D.TransformType.World, g_identityMatrix)

        'ŒğX(ç‚¢¯½)ÁƒˆÁ‚ñÁ‚­
        For r = 0 To 1
            ' A robot without a kinematic entry at index 1 is skipped entirely.
            If g_RobotKinematic(r, 1) Is Nothing Then
            Else
                For k = 0 To 1
                    ' A negative frame number means the slot has no tool; the jump lands just
                    ' before Next k, so only this slot is skipped and the robot's other slot is
                    ' still tested.
                    If (m_TCPFrameNo(r, k) < 0) Then GoTo NEXT_ROBOT
                    ' With search on, the sensor frame and sensor length replace the TCP frame and
                    ' TCP length.
                    If (g_SearchOn(r)) Then
                        fm1 = m_SensFrame(r, k, 0) : fm2 = m_SensFrame(r, k, 1) : bas(r) = m_SensLength(r, k)
                    Else
                        fm1 = m_TCPFrame(r, k, 0) : fm2 = m_TCPFrame(r, k, 1) : bas(r) = m_TCPLength(r, k)
                    End If

                    ' Frames are refreshed before their transforms are read so the tool position
                    ' matches the current pose.
                    m_Scene.UpdateFrames()
                    ' Start point is the tool tip on the frame's local Z axis; with a length of 20
                    ' it is local (0,0,20) mapped to scene coordinates.
                    lp = fm1.TransformCoord(New Vector3(0, 0, bas(r)))
                    ' Normal transform ignores translation, so this is a direction back along
                    ' local Z of length 20.0001 for a length of 20, just reaching past the frame
                    ' origin.
                    vp = fm1.TransformNormal(New Vector3(0, 0, -bas(r) - 0.0001))
                    ' A hit anywhere on that tip-to-origin segment counts as touch type 1.
                    If (rayPickDistance(lp, vp, dist, False, selObj, st, nm, True)) Then
                        GetWireTouch = 1
                        GoTo SEARCH_OVER
                    End If
NEXT_ROBOT:
                Next k
            End If
        Next r
        'ŒğXêŒğ(g_d3dDev.RayPicke(V°½ÄÊß½Ã‚³‚¦—L‚êA)g_d3dDev.RayPickNºÙ)
        For r = 0 To 1
            If g_RobotKinematic(r, 1) Is Nothing Then
            Else
                For k = 0 To 1
                    If (m_TCPFrameNo(r, k) < 0) Then GoTo RNEXT_ROBOT
                    If (g_SearchOn(r)) Then
                        fm1 = m_SensFrame(r, k, 0) : fm2 = m_SensFrame(r, k, 1) : bas(r) = m_SensLength(r, k)
                    Else
                        fm1 = m_TCPFrame(r, k, 0) : fm2 = m_TCPFrame(r, k, 1) : bas(r) = m_TCPLength(r, k)
                    End If

                    m_Scene.UpdateFrames()
                    lp = fm1.TransformCoord(New Vector3(0, 0, bas(r)))
                    vp = fm1.TransformNormal(New Vector3(0, 0, -bas(r) - 0.0001))
                    ' Stretches the ray so it leaves the scene; a length of 20 becomes about
                    ' 2,000,010.
                    vp = Vector3.Scale(vp, 100000)
                    tmppic.RayPick2(m_Scene, lp, vp, False)
                    ' An odd crossing count is read as the tip lying inside a closed surface,
                    ' because a ray starting outside crosses a closed surface an even number of
                    ' times.
                    If (tmppic.GetCount() Mod 2) = 1 Then
                        GetWireTouch = 2
                        GoTo SEARCH_OVER
                    End If
RNEXT_ROBOT:
                Next k
            End If
        Next r

SEARCH_OVER:
    End Function
    '*** 070424 ***
    Sub GetWorkCorrect(ByRef Pos As Vector3, ByRef CorrectMatrix As Matrix)
        ' Takes the first part whose kbn is 1 and mount is 0, using the same index into m_MyFrame
        ' and g_PartsInfo. If none matches, Pos and CorrectMatrix keep their incoming values.
        Dim i As Long
        'ï“®‚¯‚é‚à‚Ì‚Íˆê‚Â
        For i = 0 To UBound(m_MyFrame)
            ' VB's And evaluates both conditions here; it does not short-circuit.
            If g_PartsInfo(i).kbn = 1 And g_PartsInfo(i).mount = 0 Then
                Pos = m_MyFrame(i).GetPosition()
                CorrectMatrix = m_MyFrame(i).GetCorrectMatrix()
                Exit For
            End If
        Next i
        With Pos
            ' Without an axis frame for the current robot, Pos is returned in the part frame's own
            ' terms, unconverted.
            If m_XYZAxisFrame(g_CommRobot) Is Nothing Then Return
            ' Only normal transforms are used, so rotation is applied and translation is not in
            ' either step.
            Pos = m_Scene.TransformNormal(Pos)
            Pos = m_XYZAxisFrame(g_CommRobot).InverseTransformNormal(Pos)
        End With
    End Sub

    ''' <summary>
    ''' Reverses GetWorkCorrect's direction conversion, then writes Pos and the matrix to every part
    ''' with kbn 1 and mount 0, not just the first one.
    ''' </summary>
    Sub SetWorkCorrect(ByRef Pos As Vector3, ByRef CorrectMatrix As Matrix)
        With Pos
            ' Without an axis frame, Pos is applied exactly as passed in.
            If m_XYZAxisFrame(g_CommRobot) Is Nothing Then GoTo APPLY_FRAME
            Pos = m_XYZAxisFrame(g_CommRobot).TransformNormal(Pos)
            Pos = m_Scene.InverseTransformNormal(Pos)
        End With
APPLY_FRAME:
        Dim i As Long
        For i = 0 To UBound(m_MyFrame)
            If g_PartsInfo(i).kbn = 1 And g_PartsInfo(i).mount = 0 Then
                m_MyFrame(i).SetPosition(Pos)
                m_MyFrame(i).SetCorrectMatrix(CorrectMatrix)
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Element 0 of m_JobPosInfo is not searched; an upper bound of 0 means the table holds no
    ''' jobs. The loop keeps going after a match, which changes nothing in the result.
    ''' </summary>
    Function ChkJob(ByVal jobId As String) As Boolean
        Dim i As Integer

        ChkJob = False
        If (UBound(m_JobPosInfo) = 0) Then Exit Function

        For i = 1 To UBound(m_JobPosInfo)
            If (m_JobPosInfo(i).jobID = jobId) Then ChkJob = True
        Next i
    End Function

    Private Structure TextInfo                                                  'ºÙÄî•ñ’è‹`
        Dim inquiry As Boolean
        Dim vbFont As Drawing.Font                                              'VB Font
        Dim dxFont As Direct3D.Font                                             'D3D Font
    End Structure

    Private Structure ViewInfo                                                  '•\Ê‚É‰‚¶‚½ˆ—î•ñ’è‹`
        Dim disp As Boolean
        Dim camera As Short
        Dim st As POINTAPI
        Dim wh As POINTAPI
        Dim aspect As Single
    End Structure

    ''' <summary>
    ''' VB.NET Integer is 32 bits, so this matches the layout of the Win32 POINT structure.
    ''' </summary>
    Private Structure POINTAPI
        Dim X As Integer
        Dim Y As Integer
    End Structure

    Private Structure PICK_DATA
        Dim disp As Boolean
        Dim pos As Vector3
        Dim l As Single
        Dim lxy As Single
        Dim angle As Single
    End Structure

    Private Structure JogInfo
        Dim enable As Boolean
        Dim mode As Short
        Dim moto As Short
        Dim pointer As Cursor
        Dim frameNo As Integer
        Dim vec As Vector2
    End Structure

    ''' <summary>
    ''' Members are numbered from 0 in declaration order, including the Line separators, so count
    ''' ends up as 20. Inserting a member shifts every value after it.
    ''' </summary>
    Private Enum mnNo                                                           'ÒİÆÙİ½”Ô†’è‹`Á˜gÁ†
        zoom                                               'Šg‘åk¬
        Line1
        mov                                                'ˆÚ“®
        exmov                                              'Šg’£ˆÚ“®
        lmov                                               'ùˆÚ“®
        vmov1                                              '‹ïŠÔˆÚ“®EŒã
        vmov2                                              '‹ïŠÔˆÚ“®EˆÚ“®
        bMov                                               'ŒQˆÚ“®
        pmov                                               's—ñˆÚ“®
        flip                                               'ŒQ”½“]
        turn                                               '’P€ˆê®‰ñ“]
        undo                                               'ÏÌŞ¬Ìë¯¸
        Line2
        curmark                                            '‘I‘ğµŒ°½À°İ
        mark                                               'ÏÌŞ®°½À°İì¬
        nameto                                             '‰ñ“]ƒ~ƒ‰[
        Line3
        jmark                                              'ŒğÀ°İ½À°İ
        Line4
        dspmark                                            'ëËŞêŠ‚Ìè—ª
        count
    End Enum

    ''' <summary>
    ''' keyEsc is 0, keyF1 through keyF12 are 1 to 12, and count is 25. Order matters because each
    ''' value is positional.
    ''' </summary>
    Private Enum repKey
        keyEsc                                             'ESCÎß²Ä‚“X
        keyF1                                              'F1Îß²Ä
        keyF2
        keyF3
        keyF4
        keyF5
        keyF6
        keyF7
        keyF8
        keyF9
        keyF10
        keyF11
        keyF12                                             'F12Îß²Ä
        keySpace                                           'SPACEÎß²Ä‚“X
        keyTab                                             'TABÎß²Ä‚“X
        keyBackSpace                                       'DELÎß²Ä‚“X
        keyEnter                                           'ENTER(RETURN)Îß²Ä‚“X
        keyScrollLock
        keyPause
        keyInsert
        keyDelete
        keyHome
        keyEnd
        keyPageUp
        keyPageDown
        count
    End Enum


    Private Structure MrkKeeper                                                 'ÏÌŞ°½À°İì¬‰ñ”LŠÜˆÀ‹³“IÔÆî•ñ
        Dim wPath As String                                         '“ü—ÍÊß½
        Dim edt As Boolean                                          '’u‚«Š·‚¦ˆ—Õ×¸Ş
    End Structure

    Private Structure JntMrkInfo
        Dim myframe As CD3DFrame
        Dim mesh As CD3DMesh
        Dim pos As Vector3
        Dim nml As Vector3
    End Structure
    'œ¬°¯ÄÃŞ°À[#22]
    Private Structure MrkInfo
        Dim style As Short                                                          'Î°½½¨Û°Ù(•W€ü,ŒğX,„€ü...)Ìß¸¨İÄŞî•ñ
        Dim rframe As CD3DFrame                                                     '’PˆÊŒQÊ°Ñ³Õ°Ìß
        Dim mesh As CD3DMesh                                                        '°½À°İİÃŞÙÊŞ¼ª¸Ìß
        Dim pos As Vector3                                                         '’PˆÊŒQ”üÊÄÓ°İÊŞÑîÄ­¸ºÏÈ°²Ìß³İ
        Dim stidx As Short                                                  '‹N“®—v‘fÀ°İÊŞ°½
        Dim txtMode As Short                                                'Â·Û°Ù‚•`‰æëÆ°ÄŞ(1:sn,2:ss,3:ssdif...)
        Dim txtRct As D3DInit.RECT                                          'Â·Û°Ù‚•`‰æ—Ìˆæ
    End Structure


    Private Structure Collision
        Dim enable As Boolean                                       'Õ°¼½İÁª¯¸
        Dim cld As Boolean                                          'Õ°¼½İî•ñ
        Dim frameNo As Integer                                      'Õ°¼½İ”­¶Ú°Ñ”Ô†
        Dim pos As Vector3
        Dim vec As Vector3
    End Structure


    ''' <summary>
    ''' WeldLineInfo carries both a TurnGreen block and a CreoJoint block next to this tag.
    ''' </summary>
    Friend Enum WeldType
        TurnGreen
        Creo
    End Enum
    Friend Structure CreoJointInfo
        Dim Gas As String '*** 080117 ***
        Dim WireDiameter As String
        Dim Shape As String
        Dim LegLength1 As String
        Dim LegLength2 As String
        Dim RouteGap As String
        Dim GrooveAngle As String
        Dim PlateThickness As String '*** 080117 ***
        Dim IsLapJoint As Boolean
    End Structure '*** 071220 *** 

    Friend Structure TurnGreenInfo
        Dim JobNo As String '1-9999
        Dim StepNo As String '1-9999x4
        Dim LogNo As String '01-99
    End Structure '*** 071107 ***

    ''' <summary>
    ''' BigSpherePos and SmallSpherePos are dynamic arrays that stay Nothing until they are ReDim'd.
    ''' </summary>
    Friend Structure WeldLineInfo
        Dim WeldType As WeldType          '*** 071220 *** 
        Dim WeldId As Integer             '*** 071220 *** 
        Dim IsSel As Boolean              'º‘I‘ğî•ñ
        Dim PickBigSphereIdx As Integer   'ŒŸo‚µ‚½‘å‹…px²ÃÞªÄ
        Dim WeldColor As Long             'Œ°°Ã×²Ï«ñConst.vbRed, Const.vbBlue
        Dim ObjectName As String          'Ù²Ä¼Şª¸Ä–¼’èÄŞ¬İÀ°İî•ñ¾¯Ä‚à—pˆÓ
        Dim BigSpherePos() As Vector3     '™²Á‘å‹…ÊŞÁ°Ìµñ° 0,1,....
        Dim SmallSpherePos() As Vector3   'Œ°°ÊŞ×²°Ìµñ° 0,1,....
        Dim TurnGreen As TurnGreenInfo    '*** 071107 ***
        Dim CreoJoint As CreoJointInfo    '*** 071220 *** 
        Dim targetFrame As CD3DFrame
    End Structure

    Private Structure TeachMrkFrm
        Dim m_TeachMrkInfo() As TeachMrkInfo
        Dim m_BaseFrame As CD3DFrame
    End Structure

    ''' <summary>
    ''' Every per-step member is a separate dynamic array, and each needs its own ReDim before it
    ''' can be indexed. The vertex buffer is a device resource held alongside them.
    ''' </summary>
    Private Structure TeachMrkInfo
        Dim JobNumber As Integer
        Dim StepNo() As Integer
        Dim IsSel As Boolean
        Dim PosExist() As Boolean
        Dim MarkPos() As Vector3
        Dim MarkDir() As Vector3
        Dim IsSelPos() As Boolean
        Dim m_MarkFrame() As CD3DFrame
        Dim m_MarkLinePos() As Vector3
        Dim m_MarkLineVertexBuffer As Direct3D.VertexBuffer
        Dim MarkFactor() As Double
        Dim MarkColor() As Long
    End Structure

    Private Structure frvViewVertex
        Dim v As Vector3
        Dim n As Vector3
    End Structure


    ''' <summary>
    ''' Structures cannot initialise array fields, so baspos stays Nothing until Initialize is
    ''' called.
    ''' </summary>
    Private Structure MemPos
        Dim enable As Boolean
        Dim rbtpos As Vector3
        ''' <summary>
        ''' VBFixedArray only describes the size for VB file I/O; it does not allocate the array.
        ''' </summary>
        <VBFixedArray(2)> Dim baspos() As Single
        Sub Initialize()
            ' Upper bound 2 gives three elements, indices 0 to 2.
            ReDim baspos(2)
        End Sub
    End Structure
    Private Structure Bounding
        Dim minBox As Vector3         '£¸³ŒÙ¹Ì‚ÌÀ•WÀ•W(ÊŞ²½Ä½)
        Dim maxBox As Vector3         '£¸³ŒÙ¹Ì‚ÌÀ•WÀ•W(ÊŞ²½Ä½)
        Dim rds As Single             'Ù°À°Ìß(ÊŞ²½Ä½)
    End Structure
End Class
