' Loads the robot scene into the 3-D view and links it to the robot controllers and the rest of
' the program. ShowParts builds the scene, reloads marks, opens the remote links and position
' communication (through StartStopComm) and sets m_DispStatus to 1, so a later call returns at
' once. The conversion functions carry points and direction vectors between the robot frame (mm,
' Z-up, right-handed), the scene and a part's local frame (m, Y-up, left-handed) through
' m_MyFrame, m_RobotBaseFrame and m_Scene. MoveRobot and SetJointAngle write the shared
' g_RobotPosition and g_PositionerPosition arrays and rebuild the frames through moveFrame. Option
' Compare Text makes string tests such as = "True" ignore case.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True once the view is shown. It returns False only when initGeometry fails, in which
    ''' case the form is closed. Scene objects, device objects, camera and menu state are set up
    ''' only when m_DispStatus is 0 (not shown yet).
    ''' </summary>
    Public Function ShowParts(ByVal bEdt As Boolean, ByVal RobotPath As String, ByVal WorkPath As String) As Boolean


        Dim sw As Stopwatch = New Stopwatch()

        sw.Start()

        ' コードの実行

        'メモリを確保
        m_RedimSizeVid = 2048
        m_RedimSizeVtx = 2048
        m_RedimSizeIdx = 2048
        ' ReDim with a bound of 2048 gives indexes 0 to 2048. These buffers serve only while
        ' loading and are set to Nothing near the end of the method.
        ReDim m_Vid(m_RedimSizeVid)
        ReDim m_Vtx(m_RedimSizeVtx)
        ReDim m_Idx(m_RedimSizeIdx)


        ' Status 1 means the view is already shown, so nothing is reloaded.
        If m_DispStatus = 1 Then
            ShowParts = True
            Exit Function
        End If
        m_bRender = False

        ' In edit state (2), the marks are saved before ClearData and the new scene discard the
        ' current ones.
        If m_DispStatus = 2 Then
            'EDIT
            saveMark(False)
        End If

        Dim idx As Short

        ' The form stays disabled while loading so it takes no input. DoEvent lets the new title
        ' and wait cursor appear before the long load starts.
        Me.Enabled = False
        Me.Show()

        Me.Text = "Loading..."

        ' マウスポインタが、
        ' 砂時計に見えるようにします
        Cursor.Current = Cursors.WaitCursor
        DoEvent()

        If m_DispStatus = 0 Then
            '	ただいまのステータス＝表示していない状態

            Me.Enabled = False
            Me.WindowState = FormWindowState.Normal
            Me.Top = VB6.TwipsToPixelsY(100)
            Me.Left = VB6.TwipsToPixelsX(100)

            ' The old font is dropped before the windowed device is resized, and a new one is
            ' built on g_d3dDev afterwards, so the font matches the device as it stands after the
            ' resize.
            m_MarkText.dxFont = Nothing
            D3DUtil_ResizeWindowed(Me.Handle.ToInt32)
            m_MarkText.dxFont = New Font(g_d3dDev, Me.Font)

            ' カメラマトリックスの設定
            m_ViewMode = 0
            m_ViewCrossPos.x = g_RegData.PreViewCrossPos(0)
            m_ViewCrossPos.Y = g_RegData.PreViewCrossPos(1)

            Dim ii As Short
            ' Each of the three views gets the camera whose number equals its index; setMultiView
            ' then lays them out.
            For ii = 0 To 2
                m_ViewInfo(ii).camera = ii
            Next
            setMultiView()
        End If

        ClearData()

        'コードの整理
        m_Scene = New CD3DFrame
        m_bMeshAdded = False

        ' When initGeometry fails, the form closes and the function returns its default False,
        ' with the cursor put back to normal.
        If initGeometry(RobotPath, WorkPath) = False Then
            '終了
            Me.Close()
            Windows.Forms.Cursor.Current = Cursors.Default
            Exit Function
        End If

        ' Device objects are created only on the first display; later calls reuse them.
        If m_DispStatus = 0 Then
            sceneInit()
            deleteDeviceobjects()
            RestoreDeviceObjects()
        End If

        'ライトの位置設定
        Set_LightDirection(0)
        Set_LightDirection(-1)
        'グリッド線の表示
        createGrid()

        With m_MrkKeeper
            .wPath = g_ModelPath.defWorkPath
            ' With MarkSeparate "True", the edit flag simply follows bEdt. Otherwise marks are
            ' kept only when editing a new work (edtType 1, path "NewWork.WORK").
            If g_RegData.MarkSeparate = "True" Then
                'マーキングの分離がONに初期設定時もされたとき
                .edt = bEdt
            Else
                '編集画面をONにして表示するときはmarkを保持
                If bEdt And g_ModelPath.edtType = 1 And g_ModelPath.edtPath = "NewWork.WORK" Then
                    '新規 ENDするときに、保持する事
                    .edt = True
                Else
                    .edt = False
                End If
            End If
        End With

        ' loadMark runs after m_MrkKeeper is filled, so it sees the work path and edit flag just
        ' set.
        loadMark(False)

        Windows.Forms.Cursor.Current = Cursors.Default
        DoEvent()

        ' Rendering is switched back on only after the scene and marks are complete.
        m_FrameRate = 50
        m_bRender = True

        Me.Activate()

        ' There are two robot slots (0 and 1). Each enabled slot gets both its remote link and its
        ' weld link started, along with their connection timers.
        For idx = 0 To 1
            If g_DispRobotEnable(idx) Then

                g_CommRemote(idx).initRemote(idx)
                g_CommRemote(idx).bDisconnect = False
                g_CommRemote(idx).ChkState()
                timConnect(idx).Enabled = True
                g_CommRemoteWeld(idx).initRemote(idx)
                g_CommRemoteWeld(idx).bDisconnect = False
                g_CommRemoteWeld(idx).ChkState()
                timConnectWeld(idx).Enabled = True

                ' The connect flag for slot idx is at odd index 1 + idx * 2 (1 for slot 0, 3 for
                ' slot 1). Both wait loops share the start time tc, so together they wait about 5
                ' seconds at most per robot.
                If g_RegData.RobotConnect(1 + idx * 2) = "True" Then
                    Dim tc As Single
                    tc = Microsoft.VisualBasic.Timer()
                    Do
                        If g_CommRemote(idx).bOpen Then
                            Exit Do
                        End If
                        ' Timer returns seconds since midnight. The wait ends on the timeout even
                        ' if the link never opens, and the method then goes on without it.
                        If Microsoft.VisualBasic.Timer() > tc + 5 Then
                            Exit Do
                        End If
                        DoEvent()
                    Loop

                    Do
                        If g_CommRemoteWeld(idx).bOpen Then
                            Exit Do
                        End If
                        If Microsoft.VisualBasic.Timer() > tc + 5 Then
                            Exit Do
                        End If
                        DoEvent()
                    Loop
                End If

            End If
        Next idx

        ' The flags are set before initKOMMICS is called.
        If g_RegData.KOMMICSConnect(0) = "True" Then
            g_KOMMICSflg = True
            g_KOMMICSreset = True
            g_KOMMICSPosition.initKOMMICS()

        End If

        setExtLimit()

        ' Calling with False first closes any open position communication. The following True then
        ' reopens it for every enabled robot, so communication always starts fresh after a load.
        StartStopComm(False)
        StartStopComm(True)

        ' A tandem robot gets mode 1 and any other gets 0, each with its current torch number.
        For idx = 0 To 1
            If g_bTandem(idx) Then
                changeTorch(idx, g_TorchNo(idx), 1)
            Else
                changeTorch(idx, g_TorchNo(idx), 0)
            End If
        Next

        refreshMenu()


        ' And binds tighter than Or, so the click handler runs only when the registry and the menu
        ' check disagree. It acts as a toggle that brings each of the nine display windows in line
        ' with the registry.
        If m_DispStatus = 0 Then

            'g_frmViewに対して Show Methodが呼ばれた時に最初に呼ばれる
            For idx = 0 To 8
                'レジストリの表示設定とメニューのチェック状態が異なる場合は切り替える

                If g_RegData.PreDispWindow(idx) = "True" And mnSubDisp(idx).Checked = False Or g_RegData.PreDispWindow(idx) = "False" And mnSubDisp(idx).Checked = True Then
                    mnSubDisp_Click(mnSubDisp(idx), New System.EventArgs)
                End If

            Next

        End If

        ' A 1 ms interval fires timStart almost as soon as control returns to the message loop.
        timStart.Interval = 1
        timStart.Enabled = True

        ' Status 1 makes any later ShowParts call return True at once.
        m_WinState = Me.WindowState
        m_DispStatus = 1
        m_bResizeEvent = True
        ShowParts = True

        pctView.Select()


        'メモリを開放
        m_IDWork = Nothing
        ' The load-time buffers allocated at the top are released here.
        m_Vid = Nothing
        m_Vtx = Nothing
        m_Idx = Nothing


        ' The elapsed load time is written to the console.
        sw.Stop()
        Console.WriteLine("ShowParts : {0}", sw.Elapsed)

    End Function

    ''' <summary>
    ''' m_Comm records whether position communication is open. Repeated calls with the same value do
    ''' nothing, and only robots enabled in g_DispRobotEnable are opened or closed.
    ''' </summary>
    Sub StartStopComm(ByRef b As Boolean)

        Dim i As Short
        If b Then
            If Not m_Comm Then
                For i = 0 To 1
                    If g_DispRobotEnable(i) Then
                        g_CommPosition(i).OpenComm(i)
                        g_CommPosition(i).StartComm()
                    End If
                Next
                m_Comm = True
            End If
        Else
            If m_Comm Then
                For i = 0 To 1
                    If g_DispRobotEnable(i) Then
                        g_CommPosition(i).ExitComm()
                        g_CommPosition(i).CloseComm()
                    End If
                Next
                m_Comm = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Converts a robot-frame point (mm, Z-up) into the local frame of part frameNo. It goes robot
    ''' frame to scene, then scene to local, and back to mm and Z-up.
    ''' </summary>
    Function GetLocalPosition(ByRef frameNo As Short, ByRef spos() As Single, ByRef dpos() As Single) As Boolean

        Dim sposD As Vector3
        Dim dposD As Vector3     'Declare
        Dim idx As Short

        For idx = 0 To 2
            ' dpos starts as a copy of spos. When frameNo is out of range, the caller gets that
            ' copy and a False result.
            dpos(idx) = spos(idx)
        Next idx

        'デフォルトとしてspos(ロボット)で初期化しておく

        If frameNo > UBound(m_MyFrame) Then
            Exit Function
        End If

        'unit mm to m(単位変換)
        'sposの座標系(Z-up、右手系) から sposD の座標系(Y-up、左手系)に変換
        sposD = New Vector3(spos(0), spos(2), spos(1))
        ' Swapping Y and Z and then scaling: spos (100, 200, 300) mm becomes (0.1, 0.3, 0.2) m.
        sposD = Vector3.Scale(sposD, 0.001)

        'ロボット座標系 から シーン座標系へ


        If m_RobotBaseFrame(g_CommRobot) Is Nothing Then
            ' When the current robot has no base frame, the scene's own transform serves as the
            ' robot frame.
            dposD = m_Scene.TransformCoord(sposD)
        Else
            dposD = m_RobotBaseFrame(g_CommRobot).TransformCoord(sposD)
        End If

        'シーン座標系 から ローカル座標系へ
        dposD = m_MyFrame(frameNo).InverseTransformCoord(dposD)

        'unit m(単位変換)
        'dposD の座標系(Y-up、左手系) から dpos の座標系(Z-up、右手系)に変換
        dposD = Vector3.Scale(dposD, 1000)
        ' The swap is undone here: scene Z goes to element 1 and scene Y to element 2.
        dpos(0) = dposD.X
        dpos(1) = dposD.Z
        dpos(2) = dposD.Y
        GetLocalPosition = True

    End Function

    ''' <summary>
    ''' Inverse of GetLocalPosition. It runs the same steps in reverse order: local frame to scene,
    ''' then scene to robot frame.
    ''' </summary>
    Function TransPosLocalToRobot(ByRef frameNo As Short, ByRef spos() As Single, ByRef dpos() As Single) As Boolean
        '	( 06 / 06 / 06 プレリリース後差し入れ)
        'ローカル座標系 から　ロボット座標系へ変換する
        'getLocalPositionの逆変換
        Dim sposD As Vector3
        Dim dposD As Vector3
        Dim idx As Short

        For idx = 0 To 2
            dpos(idx) = spos(idx)
        Next

        If frameNo > UBound(m_MyFrame) Then
            Exit Function
        End If

        'unit mm to m(単位変換)
        'sposの座標系(Z-up、右手系) から sposD の座標系(Y-up、左手系)に変換
        sposD = New Vector3(spos(0), spos(2), spos(1))
        sposD = Vector3.Scale(sposD, 0.001)

        'ローカル座標系 から シーン座標系へ
        dposD = m_MyFrame(frameNo).TransformCoord(sposD)

        'シーン座標系 から　ロボット座標系へ
        If m_RobotBaseFrame(g_CommRobot) Is Nothing Then
            dposD = m_Scene.InverseTransformCoord(dposD)
        Else
            dposD = m_RobotBaseFrame(g_CommRobot).InverseTransformCoord(dposD)
        End If

        'unit m(単位変換)
        'dposD の座標系(Y-up、左手系) から dpos の座標系(Z-up、右手系)に変換
        dposD = Vector3.Scale(dposD, 1000)
        dpos(0) = dposD.X
        dpos(1) = dposD.Z
        dpos(2) = dposD.Y
        TransPosLocalToRobot = True

    End Function

    ''' <summary>
    ''' Converts a direction such as a speed or torch vector from the robot frame to a local frame.
    ''' Translation is dropped, so only rotation (and any scale in the frames) applies.
    ''' </summary>
    Function RotVecRobotToLocal(ByRef frameNo As Short, ByRef spos() As Single, ByRef dpos() As Single) As Boolean
        '	( 06 / 06 / 06 プレリリース後差し入れ)
        'ロボット座標系 から　ローカル座標系へ回転変換する speed dir, tcpdir等 用に作った

        Dim sposD As Vector3
        Dim dposD As Vector3
        Dim idx As Short

        'デフォルトとdposにsposをコピー
        For idx = 0 To 2
            dpos(idx) = spos(idx)
        Next

        If frameNo > UBound(m_MyFrame) Then
            Exit Function
        End If

        'unit mm to m(単位変換)
        'sposの座標系(Z-up、右手系) から sposD の座標系(Y-up、左手系)に変換
        sposD = New Vector3(spos(0), spos(2), spos(1))
        sposD = Vector3.Scale(sposD, 0.001)

        'ロボット座標系 から　シーン座標系へ
        If m_RobotBaseFrame(g_CommRobot) Is Nothing Then
            dposD = m_Scene.TransformCoord(sposD)
        Else
            'ロボット座標系のベクトルなので　分離する。

            Dim MatTmp As Matrix
            MatTmp = m_RobotBaseFrame(g_CommRobot).MatConcat()
            ' In DirectX's row-vector matrices, M41 to M43 hold the translation. Zeroing them
            ' keeps a direction vector from being shifted by the base position; for example, (1,
            ' 0, 0) stays of unit length.
            MatTmp.M41 = 0
            MatTmp.M42 = 0
            MatTmp.M43 = 0
            MatTmp.M44 = 1
            dposD = Vector3.TransformCoordinate(sposD, MatTmp)

        End If

        'dposD を ローカル座標系へ

        Dim MatTmp2 As Matrix
        ' The inverse of the local frame is also stripped of translation before it rotates the
        ' vector into local axes.
        MatTmp2 = m_MyFrame(frameNo).MatConcatInv
        MatTmp2.M41 = 0
        MatTmp2.M42 = 0
        MatTmp2.M43 = 0
        MatTmp2.M44 = 1
        dposD = Vector3.TransformCoordinate(dposD, MatTmp2)

        'unit mm(単位変換)
        'dposD の座標系(Y-up、左手系) から dpos の座標系(Z-up、右手系)に変換

        dposD = Vector3.Scale(dposD, 1000)
        ' The 0.001 and 1000 factors cancel, so the vector keeps its mm length apart from any
        ' scale in the frames.
        dpos(0) = dposD.X
        dpos(1) = dposD.Z
        dpos(2) = dposD.Y

        RotVecRobotToLocal = True

    End Function

    ''' <summary>
    ''' Reverse of RotVecRobotToLocal: local rotation to scene, then the inverse base rotation to
    ''' the robot frame.
    ''' </summary>
    Function RotVecLocalToRobot(ByRef frameNo As Short, ByRef spos() As Single, ByRef dpos() As Single) As Boolean
        '	( 06 / 06 / 06 プレリリース後差し入れ)
        'ローカル座標系 から　ロボット座標系へ回転変換する speed dir, tcpdir等 用に作った

        Dim sposD As Vector3
        Dim dposD As Vector3
        Dim idx As Short

        'デフォルトとしてdposにsposをコピー
        For idx = 0 To 2
            dpos(idx) = spos(idx)
        Next

        If frameNo > UBound(m_MyFrame) Then
            Exit Function
        End If

        'unit mm to m(単位変換)
        'sposの座標系(Z-up、右手系) から sposD の座標系(Y-up、左手系)に変換
        sposD = New Vector3(spos(0), spos(2), spos(1))
        sposD = Vector3.Scale(sposD, 0.001)


        Dim MatTmp As Matrix

        'ローカル座標系 から　シーン座標系へ
        MatTmp = m_MyFrame(frameNo).MatConcat
        MatTmp.M41 = 0
        MatTmp.M42 = 0
        MatTmp.M43 = 0
        MatTmp.M44 = 1

        dposD = Vector3.TransformCoordinate(sposD, MatTmp)

        'シーン座標系 から　ロボット座標系へ
        If m_RobotBaseFrame(g_CommRobot) Is Nothing Then
            ' When there is no base frame, the full inverse scene transform is applied here,
            ' translation included.
            dposD = m_Scene.InverseTransformCoord(dposD)
        Else
            MatTmp = m_RobotBaseFrame(g_CommRobot).MatConcatInv

            MatTmp.M41 = 0
            MatTmp.M42 = 0
            MatTmp.M43 = 0
            MatTmp.M44 = 1

            dposD = Vector3.TransformCoordinate(dposD, MatTmp)
        End If


        'unit m(単位変換)
        'dposD の座標系(Y-up、左手系) から dpos の座標系(Z-up、右手系)に変換

        dposD = Vector3.Scale(dposD, 1000)
        dpos(0) = dposD.X
        dpos(1) = dposD.Z
        dpos(2) = dposD.Y
        RotVecLocalToRobot = True

    End Function

    ''' <summary>
    ''' Places a job-point mark on part frameNo with a label built from jobID, the point type and
    ''' the step number.
    ''' </summary>
    Sub MarkJobPosition(ByRef frameNo As Short, ByRef att As Short, ByRef arc As Short, ByRef stppnt As Short, ByRef jobID As String, ByRef pos() As Single)

        Dim posD As Vector3        'Declare
        Dim nm As String        'Declare
        Dim sfx As String
        Dim mrk As Short

        If frameNo > UBound(m_MyFrame) Then Exit Sub

        ' Attribute 10 labels the point "P"; every other attribute labels it "STEP".
        If att = 10 Then
            sfx = "P"
        Else
            sfx = "STEP"
        End If

        ' Right-padding to four digits: jobID "J1", att 10, stppnt 7 gives "J1 : P0007". A step
        ' above 9999 keeps only its last four digits.
        nm = jobID & " : " & sfx & Strings.Right("0000" & stppnt, 4)
        ' The mark type is offset from 9 by arc, so arc 1 gives mark 10.
        mrk = 9 + arc
        'unit mm to m(単位変換)
        posD = New Vector3(pos(0), pos(2), pos(1))
        posD = Vector3.Scale(posD, 0.001)

        'world

        posD = m_MyFrame(frameNo).TransformCoord(posD)
        ' The local point is taken to the scene, then into m_Scene's own coordinates, before
        ' createMark attaches it to the part frame.
        posD = m_Scene.InverseTransformCoord(posD)

        ' A frame is rendered before and after createMark, with g_ArcOn set for the current robot
        ' only during that span.
        Rendering()
        g_ArcOn(g_CommRobot) = True

        createMark(m_MyFrame(frameNo), posD, mrk, nm)

        Rendering()
        g_ArcOn(g_CommRobot) = False

    End Sub

    ''' <summary>
    ''' Finds the stored job point matching jobID, att and stppnt. It returns that point's
    ''' robot-frame position in mm, minus spos, in dpos.
    ''' </summary>
    Function GetRobotTranslation(ByRef jobID As String, ByRef att As Short, ByRef stppnt As Short, ByRef spos() As Single, ByRef dpos() As Single) As Boolean
        Dim dposD As Vector3
        Dim axs As Short
        Dim np As Short

        For axs = 0 To 2
            dpos(axs) = 0
        Next axs

        ' Index 0 of m_JobPosInfo is not searched, so an upper bound of 0 means no points. dpos is
        ' already zeroed for the False return.
        If UBound(m_JobPosInfo) = 0 Then Exit Function

        For np = 1 To UBound(m_JobPosInfo)
            If m_JobPosInfo(np).jobID = jobID And m_JobPosInfo(np).att = att And m_JobPosInfo(np).stppnt = stppnt Then
                Exit For
            End If
        Next np

        ' When no entry matches, np ends one past the last index; dpos stays zero and the result
        ' is False.
        If np > UBound(m_JobPosInfo) Then Exit Function

        With m_JobPosInfo(np)
            'ローカル座標系からシーン座標系に変換
            dposD = m_MyFrame(.frameNo).TransformCoord(.pos)
            'シーン座標系からロボット座標系に変換
            If m_RobotBaseFrame(g_CommRobot) Is Nothing Then
                dposD = m_Scene.InverseTransformCoord(dposD)
            Else
                dposD = m_RobotBaseFrame(g_CommRobot).InverseTransformCoord(dposD)
            End If

            ' mmに変換して、Z-upに変換

            dposD = Vector3.Scale(dposD, 1000)
            ' The stored .pos is transformed without prior scaling, then multiplied by 1000, which
            ' treats it as metres. Y and Z are swapped back to the Z-up order.
            dpos(0) = dposD.X - spos(0)
            dpos(1) = dposD.Z - spos(1)
            dpos(2) = dposD.Y - spos(2)
            GetRobotTranslation = True
        End With

    End Function

    ''' <summary>
    ''' Copies nine joint values and six positioner values into the global arrays for g_CommRobot,
    ''' then rebuilds the frames from them.
    ''' </summary>
    Function MoveRobot(ByRef sjnt() As Single, ByRef psn() As Single, Optional ByRef disp As Boolean = True) As Boolean

        'load中に　逆解 および moveframeすると、時間かかってしまう。
        '    パート間距離
        '    パート干渉
        'の影響が大きい


        '   set joint position to  structure
        Dim idx As Short      'Declare
        Dim dw As Integer

        For idx = 0 To 8
            g_RobotPosition(g_CommRobot, idx) = sjnt(idx)
        Next idx

        For idx = 0 To 5
            g_PositionerPosition(g_CommRobot, idx) = psn(idx)
        Next idx

        If disp Then
            ' With display on, frames are rendered for as long as moveFrame(True) returns True.
            ' Rendering then continues for about 500 ms more, since timeGetTime counts
            ' milliseconds.
            Do While moveFrame(True)
                Rendering()
                DoEvent()
            Loop
            dw = timeGetTime + 500
            Do While timeGetTime <= dw
                Rendering()
                DoEvent()
                If dw < timeGetTime Then Exit Do
            Loop
        Else
            '描画しない
            moveFrame(False)
            ' Without display, one moveFrame(False) call rebuilds the frames with no drawing.
            DoEvent()
        End If


    End Function

    ''' <summary>
    ''' Returns an empty name and zero vectors for a slot without a frame. Otherwise it returns the
    ''' frame name, the stored position scaled from m to mm, and the normal as stored.
    ''' </summary>
    Sub GetJointMark(ByRef idx As Short, ByRef fname As String, ByRef pos As Vector3, ByRef nml As Vector3)

        'フレーム名・マーク位置・画面奥向きベクトル(m，Z-up)をセット
        'またリターン用パラメータに入れる
        'MODIFY STT 2003.03.23


        With m_JntMrkInfo(idx)

            If .myframe Is Nothing Then
                fname = ""
                pos = New Vector3(0, 0, 0)
                nml = New Vector3(0, 0, 0)
            Else
                fname = .myframe.ObjectName
                'unit mm to m(単位変換)
                pos = Vector3.Scale(.pos, 1000)
                nml = .nml
            End If

        End With

        'MODIFY END

    End Sub

    ''' <summary>
    ''' Counterpart of GetJointMark: pos arrives in mm and is stored in m. The mark is created only
    ''' when fname names a frame found under m_Scene; an empty name or no match changes nothing.
    ''' </summary>
    Sub SetJointMark(ByRef idx As Short, ByRef fname As String, ByRef pos As Vector3, ByRef nml As Vector3)

        'フレーム名・マーク位置・画面奥向きベクトル(m，Z-up)をセット
        'MODIFY STT 2003.03.23

        Dim posD As Vector3
        Dim myframe As CD3DFrame

        'unit m(単位変換)
        posD = Vector3.Scale(pos, 0.001)

        If fname <> "" Then
            myframe = m_Scene.FindChildParent(fname, 0)

            If Not myframe Is Nothing Then
                'マークを作成する
                createJointMark(idx, myframe, posD, nml)
            End If
        End If

        myframe = Nothing
        'MODIFY END

    End Sub

    ''' <summary>
    ''' Searches over up to two positioner axes for the setting whose resulting joint angles come
    ''' closest to jnt. Bits 1, 2 and 4 of typ select which of the three angles count. It then
    ''' writes the best setting back and re-sends the torch point, so the robot keeps the same TCP
    ''' position while the positioner turns.
    ''' </summary>
    Function SetJointAngle(ByRef typ As Short, ByRef jnt() As Single) As Boolean


        '-----------------------------------------------------------------------------------
        '	ロボット　ジョイント　解決
        '	入力:照合する軸(typ)と目標ジョイント角度(jnt)
        '       出力:ポジショナ軸位置を設定 returns true  false = 解決できない
        '-----------------------------------------------------------------------------------

        Dim idx As Integer
        Dim idxGrp As Short
        Dim baseIdx(2) As Integer
        Dim mount(1) As Boolean
        Dim atr(3) As Boolean
        Dim axis(2) As Vector3
        Dim ang(3) As Single
        Dim cur(2) As Single
        Dim vec(2) As Vector3
        Dim objName As String = ""
        Dim sv(1) As Single
        Dim rv(1) As Single
        Dim dtlRv As Single
        Dim v As Single
        Dim i As Integer
        Dim u(2) As Vector3
        Dim rvbk(1) As Single
        Dim sft As Single
        Dim rng As Single
        Dim ofs0 As Single
        Dim ofs1 As Single
        Dim chk As Boolean
        Dim angChk As Boolean
        Dim valid As Boolean
        Dim r As Single
        Dim tcppos As Vector3
        Dim sendRot(2) As Single
        Dim sendVec As Vector3

        ' getJoint fills the axis attributes, mounting flags, world axes and the name of the part
        ' that carries the joint.
        Call getJoint(atr, mount, axis, objName)

        For idx = 0 To UBound(g_PartsInfo)
            If g_PartsInfo(idx).objname = objName Then Exit For
        Next idx
        ' When no part has that name, the function returns False and nothing is moved.
        If idx > UBound(g_PartsInfo) Then Exit Function

        '   set parent-child chk and base frame
        baseIdx(0) = idx
        Dim Count As Integer = 1
        baseIdx(1) = -1
        baseIdx(2) = -1

        ' The walk goes backwards from the joint's part through g_PartsInfo while parts are
        ' mounted (mount other than 0). It collects at most two positioner-axis parts, which may
        ' include the starting part itself.
        Do

            With g_PartsInfo(idx)
                ' A positioner axis is a part with attribute 1 and axis code 10 to 15. The code
                ' minus 10 gives its index 0 to 5 in g_PositionerPosition.
                If .atr = 1 And (.axis >= 10 And .axis <= 15) Then

                    baseIdx(Count) = idx
                    If Count = 1 Then
                        idxGrp = .ctrlgrp - 1
                    ElseIf idxGrp <> .ctrlgrp - 1 Then
                        ' Both axes must belong to the same control group; when they differ,
                        ' nothing is solved.
                        Exit Function
                    End If
                    Count += 1
                    If Count > 2 Then Exit Do
                End If
                If .mount = 0 Then Exit Do
                idx -= 1
            End With
        Loop While idx >= 0

        If baseIdx(1) < 0 Then Exit Function

        ' set TCP local position

        If Not m_TCPFrame(g_CommRobot, g_TorchNo(g_CommRobot), 0) Is Nothing Then
            'ローカル座標系世界
            tcppos = New Vector3(0.0, 0.0, 0.0)
            'ローカル座標系世界からシーン座標系世界に変換　（キネマティック用　床から天井を原点とした左手系）
            tcppos = m_TCPFrame(g_CommRobot, g_TorchNo(g_CommRobot), 0).TransformCoord(tcppos)
            ' And binds tighter than Or. On a ceiling mount (mount(0) True), the TCP is used only
            ' when its second frame is enabled; on a floor mount it is always used.
            If mount(0) = True And m_TCPFrame(g_CommRobot, g_TorchNo(g_CommRobot), 1).Enabled = True Or mount(0) = False Then
                '変換終了後

                'シーン座標系世界からローカル座標系世界に変換　ローカル座標系世界の原点が図面上の位置
                tcppos = m_MyFrame(baseIdx(0)).InverseTransformCoord(tcppos)
                chk = True
            End If
        End If

        ' update parent-child frame
        m_Scene.UpdateFrames()

        ' transform vector to parent-child local position
        'mount..True:天井,False:床
        'この軸は世界の軸
        'モデルローカル座標に変換
        u(0) = m_MyFrame(baseIdx(0)).InverseTransformNormal(axis(0))
        ' The world axes are stored in the base part's local frame so they can be rebuilt after
        ' each trial move.
        u(1) = m_MyFrame(baseIdx(0)).InverseTransformNormal(axis(1))
        u(2) = m_MyFrame(baseIdx(0)).InverseTransformNormal(axis(2))
        '-----------------------------------------------------------------------------------
        ' get parent-child local current value （天井、床取付の制約により現在の軸値を取得する）
        '
        For i = 0 To 1
            ' rvbk holds the best setting found so far and starts at the current positioner
            ' values.
            If baseIdx(i + 1) >= 0 Then
                With g_PartsInfo(baseIdx(i + 1))
                    rvbk(i) = g_PositionerPosition(idxGrp, .axis - 10)
                End With
            End If
        Next i

        '-----------------------------------------------------------------------------------
        ' get joint angle

        getJointAngle(atr, axis, ang, angChk, cur, vec)

        'チーチング軸再現
        If (typ And 1) Then
            ' The score is the summed absolute error of the selected angles. For example, typ 5
            ' compares angles 0 and 2: errors of 3 and 4 degrees give r = 7.
            r = Math.Abs(ang(0) - jnt(0))
        Else
            r = 0
        End If
        If (typ And 2) Then
            r = r + Math.Abs(ang(1) - jnt(1))
        End If
        If (typ And 4) Then
            r = r + Math.Abs(ang(2) - jnt(2))
        End If

        'RobotStructureを固定し　PositionerStructureを移動した時に、
        'Robot,TCPの　世界座標が移動するのを利用してアークポイントの位置にロボットを向ける。

        '	for each positionr axis
        For i = 0 To 2

            ' set parent-child relative position
            sv(0) = rvbk(0)
            sv(1) = rvbk(1)

            Select Case i
                ' The search runs from coarse to fine around the best value so far: ±90 in steps
                ' of 10 (19 trials), then ±10 in steps of 1 (21), then ±1 in steps of 0.05 (41).
                ' With a second axis, each value is paired with every value of the other axis.
                Case 0 : v = 90 : sft = 10
                Case 1 : v = 10 : sft = 1
                Case 2 : v = 1 : sft = 0.05
            End Select

            If baseIdx(1) >= 0 Then
                For ofs0 = -v To v Step sft
                    rv(0) = sv(0) + ofs0
                    valid = True
                    With g_PositionerAttribute(idxGrp, g_PartsInfo(baseIdx(1)).axis - 10)
                        If .existAxis And .limitCheck Then
                            ' Trial values are wrapped by 360 into the axis limits. With min −200
                            ' and max 200, a trial of 210 becomes −150. A value that still falls
                            ' outside the limits is rejected.
                            Do While rv(0) < .min
                                rv(0) = rv(0) + 360
                            Loop
                            Do While rv(0) > .max
                                rv(0) = rv(0) - 360
                            Loop
                            If rv(0) < .min Or rv(0) > .max Then valid = False
                        Else
                            ' An axis without limit checking is wrapped into −180 to 180, so 190
                            ' becomes −170.
                            Do While rv(0) < -180
                                rv(0) = rv(0) + 360
                            Loop
                            Do While rv(0) > 180
                                rv(0) = rv(0) - 360
                            Loop
                        End If
                    End With
                    If valid = True Then

                        g_PositionerPosition(idxGrp, g_PartsInfo(baseIdx(1)).axis - 10) = rv(0)
                        ' Without a second axis, rng is 0 and the inner loop runs once with ofs1 =
                        ' 0.
                        If baseIdx(2) >= 0 Then rng = v Else rng = 0
                        For ofs1 = -rng To rng Step sft
                            If baseIdx(2) >= 0 Then
                                rv(1) = sv(1) + ofs1
                                valid = True
                                With g_PositionerAttribute(idxGrp, g_PartsInfo(baseIdx(2)).axis - 10)
                                    If .existAxis And .limitCheck Then
                                        Do While rv(1) < .min
                                            rv(1) = rv(1) + 360
                                        Loop
                                        Do While rv(1) > .max
                                            rv(1) = rv(1) - 360
                                        Loop
                                        If rv(1) < .min Or rv(1) > .max Then valid = False
                                    Else
                                        Do While rv(1) < -180
                                            rv(1) = rv(1) + 360
                                        Loop
                                        Do While rv(1) > 180
                                            rv(1) = rv(1) - 360
                                        Loop
                                    End If
                                End With
                                If valid = True Then g_PositionerPosition(idxGrp, g_PartsInfo(baseIdx(2)).axis - 10) = rv(1)
                            End If
                            ' Each valid trial rebuilds the frames, turns the stored local axes
                            ' back into world axes and measures the joint angles again.
                            If valid = True Then


                                '   reconstructure frame matrix
                                moveFrame(False)

                                '   get current joint angle
                                axis(0) = m_MyFrame(baseIdx(0)).TransformNormal(u(0))
                                axis(1) = m_MyFrame(baseIdx(0)).TransformNormal(u(1))
                                axis(2) = m_MyFrame(baseIdx(0)).TransformNormal(u(2))

                                getJointAngle(atr, axis, ang, angChk, cur, vec)
                                'チーチング軸再現
                                If (typ And 1) Then
                                    dtlRv = Math.Abs(ang(0) - jnt(0))
                                Else
                                    dtlRv = 0
                                End If
                                If (typ And 2) Then
                                    dtlRv = dtlRv + Math.Abs(ang(1) - jnt(1))
                                End If
                                If (typ And 4) Then
                                    ' When only angle 2 is compared and angle 0 exceeds ±90, the
                                    ' score is fixed at 180. Such a trial then wins only if the
                                    ' best score so far is above 180.
                                    dtlRv = dtlRv + Math.Abs(ang(2) - jnt(2))
                                    '2019/01/28 角度解決方法変更
                                    If typ = 4 AndAlso Math.Abs(ang(0)) > 90 Then dtlRv = 180
                                End If


                                '   get nearest position
                                If dtlRv < r Then
                                    ' Only a strictly lower score replaces the best, so on a tie
                                    ' the earlier trial is kept.
                                    r = dtlRv
                                    rvbk(0) = rv(0)
                                    rvbk(1) = rv(1)
                                End If
                            End If
                        Next ofs1
                    End If
                Next ofs0
            End If
        Next i

        '   set nearest position to position value
        For i = 0 To 1
            ' The best setting is written back and the frames are rebuilt from it by the moveFrame
            ' call below.
            If baseIdx(i + 1) >= 0 Then
                With g_PartsInfo(baseIdx(i + 1))
                    g_PositionerPosition(idxGrp, .axis - 10) = rvbk(i)
                End With
            End If
        Next i

        ' reconstructure frame matrix
        '	update parent-child frame(rc3)
        moveFrame(False)

        '	reset TCP
        If chk = True Then
            'ローカル座標系世界からシーン座標系世界に変換　（キネマティック用　床から天井を原点とした左手系）
            tcppos = m_MyFrame(baseIdx(0)).TransformCoord(tcppos)
            'シーン座標系世界からロボット座標系世界に変換
            If m_RobotBaseFrame(g_CommRobot) Is Nothing Then
                ' The saved TCP point follows the moved base part into the scene and is then
                ' expressed in the robot frame.
                tcppos = m_Scene.InverseTransformCoord(tcppos)
            Else
                tcppos = m_RobotBaseFrame(g_CommRobot).InverseTransformCoord(tcppos)
            End If

            ' The point is sent only when the robot position can be read.
            With g_CommRemote(g_CommRobot)
                If .GetRobotPosition(False) = True Then
                    Call .SendPosition(False, False, 0, tcppos, sendRot, sendVec)
                End If
            End With
        End If

        ' True is returned even if no trial beat the starting score; the positioner then keeps its
        ' starting values.
        SetJointAngle = True

    End Function

    ''' <summary>
    ''' m_bEnd is set before Close, so it is already True while the form is closing.
    ''' </summary>
    Sub UnloadForm()


        'g_frmMainからの終了時に呼び出される

        m_bEnd = True

        Me.Close()

    End Sub

    ''' <summary>
    ''' Destroys the mark frame and clears its references. A slot that is already empty is left
    ''' unchanged.
    ''' </summary>
    Public Sub DeleteJointMark(ByVal Index As Short)

        'データ消去
        If m_JntMrkInfo(Index).myframe Is Nothing = False Then

            'マーク・回転軸表示のためのフレームを作成消去
            m_JntMrkInfo(Index).myframe.Destroy()
            m_JntMrkInfo(Index).myframe = Nothing
            'マーク表示フレームのクリア
            m_JntMrkInfo(Index).mesh = Nothing


        End If

    End Sub

    ''' <summary>
    ''' Public entry point that passes straight to changeTorch. ShowParts calls changeTorch with
    ''' mode 1 for tandem robots and 0 for the others.
    ''' </summary>
    Public Sub ChangeRobotTorch(ByRef grp As Short, ByRef trch As Short, ByRef tdm As Short)
        Call Me.changeTorch(grp, trch, tdm)
    End Sub

End Class
