' Starts and runs the application, and supplies the angle, Direct3D mesh and job-file header
' helpers used around it. Main sets the thread culture, registry section names and single-instance
' rule, loads robot.csv, creates the global communication objects, logs in through g_Hasp, then
' shows the splash and control forms and pumps messages until g_DispCtrl.m_Control turns False.
' The culture Main picks also decides which text encoding the header helpers use for the name and
' date fields. FileGetFHead and FilePutFHead map a FileHead to a 90-byte record whose multi-byte
' fields are little-endian, going through hex strings and ConvertStringEndian.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.Globalization
Imports System.Threading
Imports System.Text
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D
Imports Microsoft.VisualBasic.Compatibility

Module mdlFunc

    'Ｗｉｎ32API
    Private Declare Function GetPrivateProfileInt Lib "kernel32" Alias "GetPrivateProfileIntA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal nDefault As Integer, ByVal lpFileName As String) As Integer
    ' timeGetTime (winmm), Sleep (kernel32) and SetWindowPos (user32) as managed functions, so
    ' that the main loop and the windows that place themselves run on any system.
    Private Function timeGetTime() As Integer
        ' Environment.TickCount counts milliseconds since system start and, being an Int32, turns
        ' negative after about 24.9 days of uptime.
        Return Environment.TickCount
    End Function
    Sub Sleep(ByVal dwMilliseconds As Integer)
        ' Blocks the calling thread, so in Main's loop the UI is pumped at most about ten times a
        ' second.
        System.Threading.Thread.Sleep(dwMilliseconds)
    End Sub
    ''' <summary>
    ''' Places the form that owns hWnd: -1 (HWND_TOPMOST) makes it topmost and -2 (HWND_NOTOPMOST)
    ''' ends that; flag 1 (SWP_NOSIZE) keeps the size, 2 (SWP_NOMOVE) the place, &amp;H40
    ''' (SWP_SHOWWINDOW) shows it.
    ''' </summary>
    Function SetWindowPos(ByVal hWnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
        ' FromHandle finds only controls made in this process, so a foreign handle such as the
        ' desktop window's returns 0 and changes nothing.
        Dim c As System.Windows.Forms.Control = System.Windows.Forms.Control.FromHandle(New IntPtr(hWnd))
        If c Is Nothing Then Return 0
        Dim f As System.Windows.Forms.Form = TryCast(c, System.Windows.Forms.Form)
        If f IsNot Nothing Then
            ' Only a Form has TopMost, so for other controls the insert-after value is ignored
            ' while place, size and show still apply.
            If hWndInsertAfter = -1 Then f.TopMost = True
            If hWndInsertAfter = -2 Then f.TopMost = False
        End If
        ' Each flag is tested alone, e.g. wFlags &H43 (NOMOVE, NOSIZE and SHOWWINDOW together)
        ' only shows the control.
        If (wFlags And 2) = 0 Then c.Location = New System.Drawing.Point(x, y)
        If (wFlags And 1) = 0 Then c.Size = New System.Drawing.Size(cx, cy)
        If (wFlags And &H40) <> 0 Then c.Show()
        Return 1
    End Function
    Declare Function GetDesktopWindow Lib "USER32" () As Integer
    ''' <summary>
    ''' ANSI entry of the HTML Help control, meant to be called with the HH_HELP_CONTEXT or
    ''' HH_CLOSE_ALL commands below.
    ''' </summary>
    Declare Function HtmlHelp Lib "hhctrl.ocx" Alias "HtmlHelpA" (ByVal hwndCaller As Integer, ByVal pszFile As String, ByVal uCommand As Integer, ByVal dwData As Integer) As Integer
    Public Const HWND_TOP As Short = 0
    Public Const HWND_BOTTOM As Short = 1
    Public Const HWND_TOPMOST As Short = -1
    Public Const HWND_NOTOPMOST As Short = -2
    Public Const SWP_SHOWWINDOW = &H40
    Public Const SWP_NOSIZE = &H1
    Public Const SWP_NOMOVE = &H2
    Public Const HH_HELP_CONTEXT As Int32 = &HF
    Public Const HH_CLOSE_ALL As Int32 = &H12
    ''' <summary>
    ''' Atn2 treats any x whose absolute value is below this as zero and returns plus or minus pi/2.
    ''' </summary>
    Public Const MAI As Double = 8.73E-05

    ''' <summary>
    ''' Fields of a 64-byte job block stored at byte offsets 8 to 71 of the 90-byte header; the
    ''' offsets are set by FileGetFHead and FilePutFHead, not by marshalling.
    ''' </summary>
    Structure JobCont

        Public JobNo As Short
        Public Steps As Short
        Public StatNo As Byte
        Public ToolNo As Byte
        Public IntfNo As Byte
        Public JobType As Byte                         ' JOB区分
        <VBFixedArray(7)> Public Temp() As Byte              ' 空き
        ''' <summary>
        ''' 20 bytes in the file, decoded with the encoding chosen from the thread culture, so the
        ''' char count can be below 20 for double-byte text.
        ''' </summary>
        <VBFixedString(20), MarshalAs(UnmanagedType.ByValArray, SizeConst:=20)> Public JobName() As Char
        <VBFixedString(12), MarshalAs(UnmanagedType.ByValArray, SizeConst:=12)> Public CrDate() As Char
        Public JobAdr As Integer
        Public PointSt As Integer
        Public PointEn As Integer
        Public axes As Short
        Public PosSize As Byte
        Public CheckSum As Byte

        ''' <summary>
        ''' Must run before FilePutFHead, which copies Temp(0) to Temp(7); a default structure has
        ''' Temp set to Nothing.
        ''' </summary>
        Public Sub Initialize()
            ReDim Temp(7)
        End Sub

    End Structure

    ''' <summary>
    ''' 90-byte header: SysId at 0, Attr 2, Blocks 4, Bytes 6, JobCont 8 to 71, ErrCode 72, stNo 74,
    ''' EnNo 76, CrDate 78 to 89.
    ''' </summary>
    Structure FileHead
        Public SysId As Short
        Public Attr As Short
        Public Blocks As Short
        Public Bytes As Short
        Public JobCont As JobCont
        Public ErrCode As Short
        Public stNo As Short
        Public EnNo As Short
        <VBFixedString(12), MarshalAs(UnmanagedType.ByValArray, SizeConst:=12)> Public CrDate() As Char

        Public Sub Initialize()
            Me.JobCont.Initialize()
        End Sub

    End Structure


    ''' <summary>
    ''' Each early Exit Sub or End returns before the main loop starts, so the control form is never
    ''' shown; the order is culture, instance check, robot file, objects, licence login, splash,
    ''' control form, loop.
    ''' </summary>
    Sub Main(ByVal args() As String)

        ' The global structures and mesh list are set up first, since the forms and loop below
        ' read them.
        g_CaptureInfo.Initialize()
        g_DispCtrl.Initialize()
        g_MeshList = New System.Collections.Generic.List(Of Mesh)

        Dim i As Short
        Dim F As String
        Dim FS As String
        Dim F2 As String
        Dim myCultureInfo As CultureInfo
        Dim sysCul As CultureInfo
        Dim jpCul As CultureInfo
        Dim chCul As CultureInfo


        Dim nErr As Integer
        Dim bRet As Boolean

        Dim bIsHasp As Boolean = False


        FS = My.Application.Info.DirectoryPath
        If Right(My.Application.Info.DirectoryPath, 1) <> "\" Then
            FS = FS & "\"
        End If


        F = "Bridavel.resources.dll"
        sysCul = Thread.CurrentThread.CurrentCulture
        jpCul = New CultureInfo("ja-JP")
        chCul = New CultureInfo("zh-CN")
        ' Only an exact ja-JP or zh-CN system culture is kept; anything else, such as zh-TW, falls
        ' back to en-US for formatting, resources and the header text encoding.
        If Equals(sysCul, jpCul) Then
            Thread.CurrentThread.CurrentCulture = New CultureInfo("ja-JP")
        ElseIf Equals(sysCul, chCul) Then
            Thread.CurrentThread.CurrentCulture = New CultureInfo("zh-CN")
        Else
            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        End If

        Thread.CurrentThread.CurrentUICulture = Thread.CurrentThread.CurrentCulture


        g_RegData = New RegData
        g_RegData.RobotSection = "ROBOT"
        g_RegData.CommonSection = "COMMON"
        g_RegData.WorkSection = "WORK"
        g_RegData.WindowPosSection = "WINDOW"

        ' Called with no argument, it returns the static flag, which only a call with True sets;
        ' the flag skips the licence-manager check and clears HaspEnable.
        bRet = checkDebug()

        ' VIWWER かロガーの起動確認
        Dim p1() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessesByName("KOM-MICS Viewer")
        Dim p2() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessesByName("KOM-MICS Logger")
        ' A running copy of either named process counts the same as debug mode for the licence
        ' steps below.
        If p1.Length > 0 Or p2.Length > 0 Then
            bIsHasp = True
        End If

        If bRet = False And bIsHasp = False Then
            'HASPライセンスマネージャーのインストール確認
            checkHASPLicenceManager()
        End If


        ' The list includes this process itself, so a Length above 1 means another instance is
        ' already running.
        Dim ps() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessesByName("Bridavel")

        If args.Length = 0 Then
            If ps.Length > 1 Then
                Dim msgstr As String = My.Resources.ResourceManager.GetString("CC_Func_01")
                MessageBox.Show(msgstr, "Error", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Exclamation, _
                MessageBoxDefaultButton.Button1, _
                MessageBoxOptions.DefaultDesktopOnly)

                Exit Sub
            End If
        Else
            ' String.Contains compares case by case despite Option Compare Text, so only the exact
            ' text "Multiple" in the first argument lets a second instance start.
            If args(0).Contains("Multiple") = False Then
                If ps.Length > 1 Then
                    Dim msgstr As String = My.Resources.ResourceManager.GetString("CC_Func_01")
                    MessageBox.Show(msgstr, "Error", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation, _
                    MessageBoxDefaultButton.Button1, _
                    MessageBoxOptions.DefaultDesktopOnly)

                    Exit Sub
                End If
            End If
        End If

        'ロボットファイル
        F = My.Application.Info.DirectoryPath & "\robot.csv"
        ' robot.csv must sit beside the executable; without it nothing else is created and Main
        ' returns.
        If System.IO.File.Exists(F) = False Then
            frmMsgBox.Instance.Disp(My.Resources.str9029, MsgBoxStyle.Critical, "")
            Exit Sub
        End If

        Dim rbt As clsRobotfile = clsRobotfile.Instance()
        ' A False result from RobotFile means the robot data could not be loaded, and startup
        ' stops.
        If rbt.RobotFile(F) = False Then
            Dim msgstr As String = My.Resources.ResourceManager.GetString("CC_Func_02")
            MessageBox.Show(msgstr, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Indexes 0 and 1 of the remote, position and weld-remote arrays each get their own
        ' object.
        For i = 0 To 1
            g_CommRemote(i) = New CCommRemote()
        Next i
        For i = 0 To 1
            g_CommPosition(i) = New CCommPosition()
        Next i
        g_KOMMICSPosition = New CKOMMICSPosition()

        For i = 0 To 1
            g_CommRemoteWeld(i) = New CCommRemote()
        Next i

        g_File = New CFile()

        g_TempFolder = Environ("TEMP") & "\BridavelC3"

        ' Being set False here, only debug mode or a running named process can turn off HaspEnable
        ' below.
        g_CheckCollision = False
        g_Hasp = New CHasp()
        g_Hasp.HaspEnable = True
        If bRet = True Or g_CheckCollision = True Or bIsHasp = True Then
            g_Hasp.HaspEnable = False
        End If

        Try
            For i = 0 To 2
                ' Up to three tries: 0 leaves the loop; 7 (cancel pressed on the login window)
                ' ends the process at once; any other code reruns the install check before the
                ' next try.
                nErr = g_Hasp.Login()

                If nErr = 0 Then
                    Exit For
                Else
                    If nErr = 7 Then
                        'ユーザーキャンセル(ログインウインドウのキャンセルボタン押下)
                        End
                    End If
                    If bRet = False And bIsHasp = False Then
                        'HASPライセンスマネージャーのインストール確認
                        checkHASPLicenceManager()
                    End If
                End If
            Next i
            ' A loop that finishes without Exit For leaves i at 3, so this means all three logins
            ' failed.
            If i > 2 Then
                '認証できなかった
                End
            End If
        Catch ex As Exception
            frmMsgBox.Instance.Disp(My.Resources.str9500, MsgBoxStyle.Critical, "")
            End
        End Try

        ' Model paths are taken only when at least three arguments are given; argument 0 is the
        ' slot tested for "Multiple".
        If args.Length > 2 Then
            g_RegData.ModelPath(0) = args(1)
            g_RegData.ModelPath(1) = args(2)
        End If

        g_ExpLog = New clsExpLog

        'Logフォルダ作成
        F2 = Application.StartupPath & "\Log"
        ' The Log folder is made before DelExpLog runs on it.
        clsCommFunc.CreatDir(F2)
        g_ExpLog.DelExpLog()

        ' ShowDialog blocks until the splash form closes.
        frmSplash.Instance.ShowDialog()

        'コントロール表示
        frmControl.Instance.Show()

        'メインループ
        While g_DispCtrl.m_Control
            ' Exceptions raised by event handlers during DoEvents are cleared so the loop keeps
            ' running; the program ends only when m_Control becomes False and Main returns.
            Try
                System.Windows.Forms.Application.DoEvents()
            Catch ex As Exception
                Err.Clear()
            End Try
            Sleep(100)
        End While

    End Sub


    Private Function checkDebug(Optional ByVal bEnable As Boolean = False) As Boolean
        ' Static keeps the value between calls, so one call with True turns debug mode on for the
        ' rest of the run.
        Static bDebug As Boolean
        If bEnable = True Then
            bDebug = True
        End If
        Return bDebug

    End Function

    ''' <summary>
    ''' Splits Command() into the texts inside double quotes; each opening quote starts a new slot
    ''' from index 1, index 0 stays Nothing, and text outside quotes is dropped.
    ''' </summary>
    Private Function GetCommandLine() As Object

        Dim VarC As String
        Dim VarV As Short
        Dim VarL As Short
        Dim VarX As Short
        Dim VarQ As Boolean
        Dim VarB As String

        Dim SAryCom(7) As Object

        VarV = 0
        VarQ = False
        VarB = Command()
        VarL = Len(VarB)
        For VarX = 1 To VarL
            VarC = Mid(VarB, VarX, 1)
            If VarC = Chr(34) Then
                If VarQ Then
                    VarQ = False
                Else
                    VarQ = True
                    VarV = VarV + 1
                    ' At most seven quoted texts are kept; the eighth opening quote stops the
                    ' scan.
                    If VarV > 7 Then
                        Exit For
                    End If
                End If
            Else
                If VarQ Then
                    SAryCom(VarV) = SAryCom(VarV) & VarC
                End If
            End If
        Next VarX

        ' Shrinks the array to the last slot used, e.g. "a" "bc" gives Nothing, "a", "bc"; an
        ' empty command line gives one Nothing. A doubled quote closes and reopens, so "a""b"
        ' yields two slots.
        ReDim Preserve SAryCom(VarV)
        GetCommandLine = VB6.CopyArray(SAryCom)
    End Function

    Function GetDate() As String
        ' The result is the tick count in milliseconds as text, not a calendar date.
        GetDate = CStr(timeGetTime)
    End Function

    ''' <summary>
    ''' Last non-zero class given to Set_LightDirection, used to skip repeated colour changes; it
    ''' starts at 0.
    ''' </summary>
    Public precls As Short
    Public Sub Set_LightDirection(Optional ByRef cls As Short = 0)
        Dim d As Short
        Dim Deg As Single
        Dim DevTanA(1) As Single
        '追加
        If (cls = 0) Then

            For d = 0 To 1
                ' Degrees to radians; the tangent becomes a slope, e.g. 30 and 45 degrees give
                ' light 0 (-1, -0.577, -1) and light 1 (-1, -0.577, 1), mirror images in Z.
                Deg = CSng(g_RegData.LightDirection(d)) * 0.017453292522222223
                DevTanA(d) = Math.Tan(Deg)
            Next d

            g_d3dDev.Lights(0).Direction = New Microsoft.DirectX.Vector3(-1, -DevTanA(0), -DevTanA(1))
            g_d3dDev.Lights(1).Direction = New Microsoft.DirectX.Vector3(-1, -DevTanA(0), DevTanA(1))

        Else
            ' A class equal to the last one returns before the Enabled lines, leaving the lights
            ' as they were.
            If (cls = precls) Then
                Exit Sub
            End If
            ' -1 gives both lights one colour set and every other non-zero class the other, so
            ' switching between them only rewrites colours.
            If (cls = -1) Then
                g_d3dDev.Lights(0).DiffuseColor = ColorValue4(1.0!, 0.7!, 0.7!, 0.7!)
                g_d3dDev.Lights(1).DiffuseColor = ColorValue4(1.0!, 0.7!, 0.7!, 0.7!)
            Else
                g_d3dDev.Lights(0).DiffuseColor = ColorValue4(1.0!, 0.8!, 0.8!, 0.2!)
                g_d3dDev.Lights(1).DiffuseColor = ColorValue4(1.0!, 0.8!, 0.8!, 0.2!)
            End If
            precls = cls
        End If
        g_d3dDev.Lights(0).Enabled = True
        g_d3dDev.Lights(1).Enabled = True
    End Sub


    ' Description: ベクトルとオイラー角を結ぶ
    Public Sub GetEuler(ByRef vOld() As Vector3, ByRef vNew As Vector3, ByRef vCal() As Vector3, ByRef eul() As Single)
        Dim i As Short
        Dim v_old(2) As Vector3
        Dim v_new(2) As Vector3
        Dim R, th As Single
        Dim Axis, N As Vector3
        Dim r12 As Matrix
        Dim e(2) As Single

        'v0による回転
        For i = 0 To 2
            v_old(i) = vOld(i)
        Next

        v_new(2) = vNew

        Axis = Vector3.Cross(v_old(2), v_new(2))
        R = Vector3.Dot(v_old(2), v_new(2))
        ' At or beyond plus or minus 1 the angle is set to 0 or pi directly, so Sqrt(1 - R^2)
        ' never gets a negative argument from rounding.
        If Math.Abs(R) >= 1 Then
            If R > 0 Then
                th = 0
            Else
                th = Math.PI
            End If
        Else
            th = Atn2(Math.Sqrt(1 - R ^ 2), R)
        End If

        '######################
        '###############偶に58行目のエラーになる #################### 29/08/2017 %%%%%%%%%%%%%%%%%%%%%
        '######################
        '回転行列
        r12 = Matrix.RotationAxis(Axis, th)

        '回転後のベクトル
        For i = 0 To 2
            ' TransformNormal applies only the rotation part of r12, so the axes are turned and
            ' not moved.
            v_new(i) = Vector3.TransformNormal(v_old(i), r12)
            vCal(i) = v_new(i)
        Next

        'ベクトルからオイラー角へ
        If Math.Abs(v_new(2).X) <= 0.001! And Math.Abs(v_new(2).Z) <= 0.001! Then
            e(0) = 0 'オイラー角-> 逆行列を考える
            e(2) = Atn2(-v_new(0).Z, v_new(1).Z)
        Else
            ' e(0) is the heading of axis 2 in the XZ plane and e(1) its elevation, e.g. axis 2 at
            ' (1, 0, 0) gives e(0) = 0 and e(1) = 0.
            e(0) = Atn2(v_new(2).Z, v_new(2).X)
            e(2) = Atn2(-v_new(1).Y, -v_new(0).Y)
        End If
        e(1) = Atn2(v_new(2).Y, Math.Sqrt(v_new(2).X ^ 2 + v_new(2).Z ^ 2))
        For i = 0 To 2
            eul(i) = e(i) * 180 / 3.1415926535897
        Next
    End Sub
    ' Description: ベクトルとオイラー角を結ぶ
    Public Sub GetRotateAEuler(ByRef vOld() As Vector3, ByRef vNew As Vector3, ByRef vCal() As Vector3, ByRef eul() As Single)
        Dim i As Short
        Dim v_old(2) As Vector3
        Dim v_new(2) As Vector3
        Dim R, th As Single
        Dim Axis, N As Vector3
        Dim r12 As Matrix
        Dim e(2) As Single


        'v0による回転
        For i = 0 To 2
            v_old(i) = vOld(i)
        Next

        'もとめる
        Axis = Vector3.Cross(v_old(2), vNew) '機器座標z軸に直交なベクトル
        Axis = Vector3.Normalize(Axis)
        R = Vector3.Dot(v_old(0), Axis) '' リボ座標X軸と規格座標X軸の内積
        ' Flipping Axis when the dot product is negative keeps R at 0 or more, so th stays within
        ' 0 to pi/2.
        If R < 0 Then
            R = -R
            Axis = Vector3.Scale(Axis, -1)

        End If
        If Math.Abs(R) >= 1 Then
            If R > 0 Then
                th = 0
            Else
                th = Math.PI
            End If
        Else
            th = Atn2(Math.Sqrt(1 - R ^ 2), R)
        End If

        N = Vector3.Cross(v_old(0), Axis)
        r12 = Matrix.RotationAxis(N, th)

        '回転後のベクトル
        For i = 0 To 2
            v_new(i) = Vector3.TransformNormal(v_old(i), r12)
            vCal(i) = v_new(i)
        Next


        If Math.Abs(v_new(2).X) <= 0.001! And Math.Abs(v_new(2).Z) <= 0.001! Then
            e(0) = 0 'オイラー角-> 逆行列を考える
            e(2) = Atn2(-v_new(0).Z, v_new(1).Z)
        Else
            e(0) = Atn2(v_new(2).Z, v_new(2).X)
            e(2) = Atn2(-v_new(1).Y, -v_new(0).Y)
        End If
        e(1) = Atn2(v_new(2).Y, Math.Sqrt(v_new(2).X ^ 2 + v_new(2).Z ^ 2))
        For i = 0 To 2
            eul(i) = e(i) * 180 / 3.1415926535897
        Next
    End Sub
    ''' <summary>
    ''' Four-quadrant arctangent giving results from -pi up to just under pi; the ByRef arguments
    ''' are not changed.
    ''' </summary>
    Public Function Atn2(ByRef y As Single, ByRef x As Single) As Single
        Dim A As Single
        ' With x near zero the sign of y decides, and y = 0 also gives -pi/2.
        If Math.Abs(x) < MAI Then
            If y > 0 Then
                A = Math.PI / 2
            Else
                A = -Math.PI / 2
            End If
        Else
            A = Math.Atan(y / x)
            ' For negative x, Atan's half-plane result is shifted by pi, e.g. Atn2(1, -1) = -pi/4
            ' + pi = 3pi/4, Atn2(-1, -1) = -3pi/4, and Atn2(0, -1) = -pi.
            If x < 0 Then
                If A < 0 Then
                    A = A + 3.1415926535897
                Else
                    A = A - 3.1415926535897
                End If
            End If
        End If
        Atn2 = A
    End Function

    Function Sec(ByVal x As Double) As Double
        '     セカント x の値を求める
        'パラメータ（入力） x : 実数
        Sec = 1 / Math.Cos(x)
    End Function
    Function Cosec(ByVal x As Double) As Double
        '     コセカント x の値を求める
        'パラメータ（入力） x : 実数
        Cosec = 1 / Math.Sin(x)
    End Function
    Function Cotan(ByVal x As Double) As Double
        '     コタンジェント x の値を求める
        'パラメータ（入力） x : 実数
        Cotan = 1 / Math.Tan(x)
    End Function
    ''' <summary>
    ''' Built from Atan because x / Sqrt(1 - x^2) is the tangent of the angle; 2 * Atan(1) is pi/2.
    ''' </summary>
    Function Arcsin(ByVal x As Double) As Double
        '     アークサイン x の値を求める
        '   返り値・・・－pi/2 ～ pi/2
        'パラメータ（入力） x : 実数

        If Math.Abs(x) >= 1 Then
            '   Abs(x) = 1 のとき、Tan(pi/2) が定義されていないので例外処理
            If x > 0 Then Return 2 * Math.Atan(1)
            Return -2 * Math.Atan(1)
        End If
        Arcsin = Math.Atan(x / Math.Sqrt(-x * x + 1))
    End Function
    ''' <summary>
    ''' Uses pi/2 minus the arcsine built from Atan, e.g. Arccos(0) = 0 + pi/2.
    ''' </summary>
    Function Arccos(ByVal x As Double) As Double
        '     アークコサイン x の値を求める
        '   返り値・・・0 ～ pi
        'パラメータ（入力） x : 実数
        If Math.Abs(x) >= 1 Then
            ' Abs(x) = 1 のときは、Sqr(0) == 0 なので x = 1 なら 0、x = -1 なら pi を返す
            If x < 0 Then Return Math.PI
            Return 0
        End If
        Arccos = Math.Atan(-x / Math.Sqrt(-x * x + 1)) + 2 * Math.Atan(1)
    End Function
    Function Arcsec(ByVal x As Double) As Double
        '     アークセカント x の値を求める
        '   返り値・・・[0, pi/2) (pi/2, pi]
        'パラメータ（入力） x : 実数
        Arcsec = Math.Atan(x / Math.Sqrt(x * x - 1)) + Math.Sign(x - 1) * (2 * Math.Atan(1))
    End Function
    Function Arccosec(ByVal x As Double) As Double
        '     アークコセカント x の値を求める
        '   返り値・・・[-pi/2, 0) (0, pi/2]
        'パラメータ（入力） x : 実数
        Arccosec = Math.Atan(x / Math.Sqrt(x * x - 1)) + _
                    (Math.Sign(x) - 1) * (2 * Math.Atan(1))
    End Function
    ''' <summary>
    ''' pi/2 minus Atan(x), e.g. Arccotan(1) = pi/4 and Arccotan(0) = pi/2.
    ''' </summary>
    Function Arccotan(ByVal x As Double) As Double
        '     アークコタンジェント x の値を求める
        '   返り値・・・(0, pi)
        'パラメータ（入力） x : 実数
        Arccotan = -Math.Atan(x) + 2 * Math.Atan(1)
    End Function
    Function HSin(ByVal x As Double) As Double
        '     ハイパボリックサイン x の値を求める
        'パラメータ（入力） x : 実数
        HSin = (Math.Exp(x) - Math.Exp(-x)) / 2
    End Function
    Function HCos(ByVal x As Double) As Double
        '     ハイパボリックコサイン x の値を求める
        'パラメータ（入力） x : 実数
        HCos = (Math.Exp(x) + Math.Exp(-x)) / 2
    End Function
    Function HTan(ByVal x As Double) As Double
        '     ハイパボリックタンジェント x の値を求める
        'パラメータ（入力） x : 実数
        HTan = (Math.Exp(x) - Math.Exp(-x)) / (Math.Exp(x) + Math.Exp(-x))
    End Function
    Function HSec(ByVal x As Double) As Double
        '     ハイパボリックセカント x の値を求める
        'パラメータ（入力） x : 実数
        HSec = 2 / (Math.Exp(x) + Math.Exp(-x))
    End Function
    Function HCosec(ByVal x As Double) As Double
        '     ハイパボリックコセカント x の値を求める
        'パラメータ（入力） x : 実数
        HCosec = 2 / (Math.Exp(x) - Math.Exp(-x))
    End Function
    Function HCotan(ByVal x As Double) As Double
        '     ハイパボリックコタンジェント x の値を求める
        'パラメータ（入力） x : 実数
        HCotan = (Math.Exp(x) + Math.Exp(-x)) / (Math.Exp(x) - Math.Exp(-x))
    End Function
    Function HArcsin(ByVal x As Double) As Double
        '     逆ハイパボリックサイン x の値を求める
        'パラメータ（入力） x : 実数
        HArcsin = Math.Log(x + Math.Sqrt(x * x + 1))
    End Function
    ''' <summary>
    ''' Defined only for x of 1 or more; below that the square root gets a negative argument.
    ''' </summary>
    Function HArccos(ByVal x As Double) As Double
        '     逆ハイパボリックコサイン x の値を求める
        'パラメータ（入力） x : 実数
        HArccos = Math.Log(x + Math.Sqrt(x * x - 1))
    End Function
    ''' <summary>
    ''' Defined for x strictly between -1 and 1, e.g. HArctan(0) = Log(1) / 2 = 0.
    ''' </summary>
    Function HArctan(ByVal x As Double) As Double
        '     逆ハイパボリックタンジェント x の値を求める
        'パラメータ（入力） x : 実数
        HArctan = Math.Log((1 + x) / (1 - x)) / 2
    End Function
    Function HArcsec(ByVal x As Double) As Double
        '     逆ハイパボリックセカント x の値を求める
        'パラメータ（入力） x : 実数
        HArcsec = Math.Log((Math.Sqrt(-x * x + 1) + 1) / x)
    End Function
    Function HArccosec(ByVal x As Double) As Double
        '     逆ハイパボリックコセカント x の値を求める
        'パラメータ（入力） x : 実数
        HArccosec = Math.Log((Math.Sign(x) * Math.Sqrt(x * x + 1) + 1) / x)
    End Function
    Function HArccotan(ByVal x As Double) As Double
        '     逆ハイパボリックコタンジェント x の値を求める
        'パラメータ（入力） x : 実数
        HArccotan = Math.Log((x + 1) / (x - 1)) / 2
    End Function

    ''' <summary>
    ''' Change of base, e.g. LogN(8, 2) = 3; n = 1 makes the divisor zero.
    ''' </summary>
    Function LogN(ByVal x As Double, ByVal n As Double) As Double
        '     ｎを底とするｘの対数を求める
        'パラメータ（入力） x : 真数
        'パラメータ（入力） n : 底
        LogN = Math.Log(x) / Math.Log(n)
    End Function


    ''' <summary>
    ''' Adds (X, Y, Z) to every vertex in place; the position must be the first three floats of each
    ''' vertex, since it is read at stride times index.
    ''' </summary>
    Public Sub TranslateMesh(ByRef TargetMesh As Mesh, ByVal X As Single, ByVal Y As Single, ByVal Z As Single)
        Dim VertexCount As Integer
        Dim Index As Integer
        Dim i As Integer
        Dim GraphicsVertexBuffer As Microsoft.DirectX.GraphicsStream
        Dim TempVector As Vector3
        Dim DstVector As Vector3
        Dim SrcVector As New Vector3
        VertexCount = TargetMesh.NumberVertices
        Index = TargetMesh.NumberBytesPerVertex
        GraphicsVertexBuffer = TargetMesh.LockVertexBuffer(0)
        TempVector.X = X : TempVector.Y = Y : TempVector.Z = Z
        For i = 0 To VertexCount - 1
            ' Seeking to Index * i each time keeps other vertex data untouched, e.g. with a
            ' 24-byte stride vertex 3 is read and rewritten at byte 72.
            GraphicsVertexBuffer.Seek(Index * i, IO.SeekOrigin.Begin)
            SrcVector = GraphicsVertexBuffer.Read(GetType(Vector3))
            DstVector = SrcVector + TempVector
            GraphicsVertexBuffer.Seek(Index * i, IO.SeekOrigin.Begin)
            GraphicsVertexBuffer.Write(DstVector)
        Next i
        ' The buffer must be unlocked before the mesh is drawn again.
        TargetMesh.UnlockVertexBuffer()
    End Sub
    '分割Meshに属性を設定させるプロシージャ
    Public Sub SetAttributeID(ByRef TargetMesh As Mesh, ByVal AttributeID As Integer)
        Dim Index As Integer
        Dim i As Integer
        Dim Du As Integer
        Dim SrcAttributeBuffer() As Integer
        SrcAttributeBuffer = TargetMesh.LockAttributeBufferArray(0)
        Du = UBound(SrcAttributeBuffer)
        For i = 0 To Du Step 1
            SrcAttributeBuffer(i) = AttributeID
        Next i
        TargetMesh.UnlockAttributeBuffer(SrcAttributeBuffer)
    End Sub
    ''' <summary>
    ''' Returns Nothing when the vertex formats differ; otherwise a new mesh holding mesh 1's
    ''' vertices, indices and face attributes followed by mesh 2's.
    ''' </summary>
    Public Function CombineMesh(ByVal SrcMesh1 As Mesh, ByVal SrcMesh2 As Mesh) As Mesh
        If (SrcMesh1.VertexFormat <> SrcMesh2.VertexFormat) Then
            CombineMesh = Nothing
            Exit Function
        End If

        Dim Count1 As Integer = SrcMesh1.NumberFaces
        Dim Count2 As Integer = SrcMesh1.NumberVertices
        Dim Count3 As Integer = SrcMesh2.NumberFaces
        Dim Count4 As Integer = SrcMesh2.NumberVertices

        ' Options 0 gives 16-bit indices, which is why the index copy below reads and writes Int16
        ' values.
        CombineMesh = New Microsoft.DirectX.Direct3D.Mesh(Count1 + Count3, Count2 + Count4, 0, SrcMesh1.VertexFormat, g_d3dDev)

        '頂点データの書込
        Dim gsBuf As Microsoft.DirectX.GraphicsStream
        gsBuf = CombineMesh.LockVertexBuffer(0)
        Dim gsSrc1 As Microsoft.DirectX.GraphicsStream
        gsSrc1 = SrcMesh1.LockVertexBuffer(0)
        Dim gsSrc2 As Microsoft.DirectX.GraphicsStream
        gsSrc2 = SrcMesh2.LockVertexBuffer(0)

        Dim ArrByteDst1 As Byte()
        ' The whole vertex buffers are copied as raw bytes, mesh 1 first, which is valid only
        ' because both share one vertex format.
        ArrByteDst1 = gsSrc1.Read(GetType(Byte), gsSrc1.Length)
        Dim ArrByteDst2 As Byte()
        ArrByteDst2 = gsSrc2.Read(GetType(Byte), gsSrc2.Length)

        gsBuf.Write(ArrByteDst1)
        gsBuf.Write(ArrByteDst2)

        CombineMesh.UnlockVertexBuffer()

        SrcMesh1.UnlockVertexBuffer()
        SrcMesh2.UnlockVertexBuffer()

        gsBuf = CombineMesh.LockIndexBuffer(0)
        gsSrc1 = SrcMesh1.LockIndexBuffer(0)
        gsSrc2 = SrcMesh2.LockIndexBuffer(0)


        Dim i As Integer
        Dim VarS As Short

        'インデックスデータの書込
        Dim MaxI1 As Integer
        ' Each 16-bit index takes two bytes, so the index count is the stream length halved.
        MaxI1 = CInt(gsSrc1.Length / 2)
        For i = 1 To MaxI1
            VarS = gsSrc1.Read(GetType(Int16))
            gsBuf.Write(VarS)
        Next
        Dim MaxI2 As Integer
        MaxI2 = CInt(gsSrc2.Length / 2)
        For i = 1 To MaxI2
            VarS = gsSrc2.Read(GetType(Int16))
            ' Mesh 2's vertices now follow mesh 1's, so its indices are shifted by mesh 1's vertex
            ' count, e.g. with 8 vertices in mesh 1 index 0 becomes 8; the sum must fit in a
            ' Short.
            VarS = VarS + Count2
            gsBuf.Write(VarS)
        Next

        CombineMesh.UnlockIndexBuffer()
        SrcMesh1.UnlockIndexBuffer()
        SrcMesh2.UnlockIndexBuffer()

        Dim AttrBuf() As Integer
        Dim AttrBuf1() As Integer
        Dim AttrBuf2() As Integer

        AttrBuf = CombineMesh.LockAttributeBufferArray(0)
        AttrBuf1 = SrcMesh1.LockAttributeBufferArray(0)
        AttrBuf2 = SrcMesh2.LockAttributeBufferArray(0)
        ' Attributes are copied face for face, mesh 2's starting right after mesh 1's last face.
        Array.Copy(AttrBuf1, AttrBuf, AttrBuf1.Length)
        Array.Copy(AttrBuf2, 0, AttrBuf, AttrBuf1.Length, AttrBuf2.Length)
        CombineMesh.UnlockAttributeBuffer(AttrBuf)
        SrcMesh1.UnlockAttributeBuffer(AttrBuf1)
        SrcMesh2.UnlockAttributeBuffer(AttrBuf2)

    End Function

    ''' <summary>
    ''' Gives a relative path: the high byte of JobNo and bit 7 of the low byte name the folder, the
    ''' low byte the file, e.g. 300 gives BD010\J-2C.RBT and 200 gives BD001\J-C8.RBT.
    ''' </summary>
    Public Function GetJobFilePath(ByRef JobNo As Short) As String
        Dim File As String
        File = "BD" & Right("0" & Hex(JobNo \ 256), 2) & Hex((JobNo Mod 256) \ 128) & "\"
        File = File & "J-" & Right("0" & Hex(JobNo Mod 256), 2) & ".RBT"
        Return File
    End Function

    '**************************************************************************
    ' 
    ' ＮＡＭＥ：file_get_fhead          「ファイルより ﾌｧｲﾙ ﾍｯﾀﾞｰを読込む」
    '
    ' 機能    ：ファイルより ﾌｧｲﾙ ﾍｯﾀﾞｰを読込む
    '
    ' 引数    ：nFineNumber   .. 番号
    '           FHead       .. ﾌｧ ﾙﾍｯﾀﾞｰへのﾎﾟｲﾝﾀ
    '
    '**************************************************************************/
    Public Sub FileGetFHead(ByVal nFineNumber As Integer, ByRef fHead As FileHead, ByVal nPos As Integer)

        Dim FileByte(89) As Byte
        Dim wkString As String = ""
        Dim wkChar As String = ""
        Dim ii As Long
        Dim JobName(7) As Char

        ' Reads 90 bytes at position nPos of the open file nFineNumber.
        FileGet(nFineNumber, FileByte, nPos)

        wkString = ""
        ' Every byte becomes two hex digits, so byte offset k sits at string index 2k for
        ' GetDataFromString.
        For ii = 0 To FileByte.Length - 1
            'バイト配列を16進数の文字列にする
            wkString = wkString & FileByte(ii).ToString("X2")
        Next

        ' Fields are little-endian: bytes 34 12 give "3412", reversed to "1234", i.e. 4660;
        ' Convert.ToInt16 with base 16 reads "FFFF" as -1.
        fHead.SysId = Convert.ToInt16(GetDataFromString(0, 2, wkString), 16)
        fHead.Attr = Convert.ToInt16(GetDataFromString(2, 2, wkString), 16)
        fHead.Blocks = Convert.ToInt16(GetDataFromString(4, 2, wkString), 16)
        fHead.Bytes = Convert.ToInt16(GetDataFromString(6, 2, wkString), 16)
        fHead.JobCont.JobNo = Convert.ToInt16(GetDataFromString(8, 2, wkString), 16)
        fHead.JobCont.Steps = Convert.ToInt16(GetDataFromString(10, 2, wkString), 16)
        fHead.JobCont.StatNo = Convert.ToByte(GetDataFromString(12, 1, wkString), 16)
        fHead.JobCont.ToolNo = Convert.ToByte(GetDataFromString(13, 1, wkString), 16)
        fHead.JobCont.IntfNo = Convert.ToByte(GetDataFromString(14, 1, wkString), 16)
        fHead.JobCont.JobType = Convert.ToByte(GetDataFromString(15, 1, wkString), 16)
        ' The spare bytes are copied raw, while the name and date fields are decoded as text.
        fHead.JobCont.Temp = GetByteFromByte(16, 8, FileByte)
        fHead.JobCont.JobName = GetCharFromByte(24, 20, FileByte)
        fHead.JobCont.CrDate = GetCharFromByte(44, 12, FileByte)
        fHead.JobCont.JobAdr = Convert.ToInt32(GetDataFromString(56, 4, wkString), 16)
        fHead.JobCont.PointSt = Convert.ToInt32(GetDataFromString(60, 4, wkString), 16)
        fHead.JobCont.PointEn = Convert.ToInt32(GetDataFromString(64, 4, wkString), 16)
        fHead.JobCont.axes = Convert.ToInt16(GetDataFromString(68, 2, wkString), 16)
        fHead.JobCont.PosSize = Convert.ToByte(GetDataFromString(70, 1, wkString), 16)
        fHead.JobCont.CheckSum = Convert.ToByte(GetDataFromString(71, 1, wkString), 16)

        fHead.ErrCode = Convert.ToInt16(GetDataFromString(72, 2, wkString), 16)
        fHead.stNo = Convert.ToInt16(GetDataFromString(74, 2, wkString), 16)
        fHead.EnNo = Convert.ToInt16(GetDataFromString(76, 2, wkString), 16)
        fHead.CrDate = GetCharFromByte(78, 12, FileByte)

    End Sub

    '**************************************************************************
    ' 
    ' ＮＡＭＥ：file_put_fhead          「ファイルよりファイルヘッダーを書込む」
    '
    ' 機能    ：ファイルよりファイルヘッダーを書込む
    '
    ' 引数    ：nFineNumber   .. 番号
    '           FHead       .. ﾌｧ ﾙﾍｯﾀﾞｰへのﾎﾟｲﾝﾀ
    '
    '**************************************************************************/
    Public Sub FilePutFHead(ByVal nFineNumber As Integer, ByVal fHead As FileHead, ByVal nPos As Integer)

        Dim FileByte(89) As Byte
        Dim wkString As String = ""
        Dim wkChar As String = ""
        Dim ii As Long
        Dim JobName(7) As Char

        SetByteFromData(0, 2, FileByte, fHead.SysId)
        SetByteFromData(2, 2, FileByte, fHead.Attr)
        SetByteFromData(4, 2, FileByte, fHead.Blocks)
        SetByteFromData(6, 2, FileByte, fHead.Bytes)
        SetByteFromData(8, 2, FileByte, fHead.JobCont.JobNo)
        SetByteFromData(10, 2, FileByte, fHead.JobCont.Steps)
        SetByteFromData(12, 1, FileByte, fHead.JobCont.StatNo)
        SetByteFromData(13, 1, FileByte, fHead.JobCont.ToolNo)
        SetByteFromData(14, 1, FileByte, fHead.JobCont.IntfNo)
        SetByteFromData(15, 1, FileByte, fHead.JobCont.JobType)
        For ii = 0 To 7
            ' Temp must hold at least 8 bytes, which JobCont.Initialize provides.
            FileByte(16 + ii) = fHead.JobCont.Temp(ii)
        Next
        SetByteFromChar(24, 20, FileByte, fHead.JobCont.JobName)
        SetByteFromChar(44, 12, FileByte, fHead.JobCont.CrDate)
        SetByteFromData(56, 4, FileByte, fHead.JobCont.JobAdr)
        SetByteFromData(60, 4, FileByte, fHead.JobCont.PointSt)
        SetByteFromData(64, 4, FileByte, fHead.JobCont.PointEn)
        SetByteFromData(68, 2, FileByte, fHead.JobCont.axes)
        SetByteFromData(70, 1, FileByte, fHead.JobCont.PosSize)
        SetByteFromData(71, 1, FileByte, fHead.JobCont.CheckSum)

        SetByteFromData(72, 2, FileByte, fHead.ErrCode)
        SetByteFromData(74, 2, FileByte, fHead.stNo)
        SetByteFromData(76, 2, FileByte, fHead.EnNo)
        SetByteFromChar(78, 12, FileByte, fHead.CrDate)

        FilePut(nFineNumber, FileByte, nPos)

    End Sub

    ''' <summary>
    ''' Writes val little-endian from nPos; only as many bytes as its hex digits need are set, e.g.
    ''' 5 with size 2 writes 05 only, so the higher byte relies on the buffer being zeroed.
    ''' </summary>
    Private Sub SetByteFromData(ByVal nPos As Integer, ByVal nSize As Integer, ByRef toByte As Byte(), ByVal val As Integer)
        Dim wkString As String = ""
        Dim wkString2 As String = ""

        ' A negative value keeps only its nSize low bytes, so -1 in a Short field is FF FF.
        If nSize < 4 Then
            val = val And ((1 << (8 * nSize)) - 1)
        End If
        wkString = Convert.ToString(val, 16)
        ' ConvertStringEndian pads to an even length and reverses the byte pairs, e.g. 0x1234
        ' becomes "3412" and is stored as 34 then 12.
        wkString = ConvertStringEndian(wkString)

        Dim nLen As Integer
        Dim ii As Integer
        nLen = wkString.Length()
        For ii = 0 To nLen - 1 Step 2
            wkString2 = wkString.Substring(ii, 2)
            toByte(nPos + ii / 2) = Convert.ToByte(wkString2, 16)
        Next

    End Sub

    ''' <summary>
    ''' Encodes the chars with the culture-chosen encoding and copies exactly nSize bytes; the
    ''' encoded text must be at least nSize bytes long, and longer text is cut at nSize bytes.
    ''' </summary>
    Private Sub SetByteFromChar(ByVal nPos As Integer, ByVal nSize As Integer, ByRef toByte As Byte(), ByVal valChar As Char())
        Dim wkChar As Byte() = New Byte(nSize - 1) {}
        Dim nLen As Integer
        Dim ii As Integer
        Dim jj As Integer
        Dim shiftJIS As Encoding

        If Thread.CurrentThread.CurrentCulture.IetfLanguageTag = "ja-JP" Then
            ' Encoding.Default is the system ANSI code page, so the bytes depend on the machine's
            ' settings, not only on the culture.
            wkChar = Encoding.Default.GetBytes(valChar)
        ElseIf Thread.CurrentThread.CurrentCulture.IetfLanguageTag = "zh-CN" Then
            wkChar = Encoding.GetEncoding("gb2312").GetBytes(valChar)
        Else
            wkChar = Encoding.Default.GetBytes(valChar)
        End If

        For ii = 0 To nSize - 1
            toByte(nPos + ii) = wkChar(ii)
        Next

    End Sub

    Private Function GetByteFromByte(ByVal nPos As Integer, ByVal nSize As Integer, ByVal arrByte As Byte()) As Byte()
        Dim wkByte As Byte() = New Byte(nSize - 1) {}
        Dim ii As Integer
        For ii = 0 To nSize - 1
            wkByte(ii) = arrByte(nPos + ii)
        Next
        Return wkByte
    End Function

    ''' <summary>
    ''' Decodes nSize bytes with the same culture rule as SetByteFromChar, so a header is read back
    ''' as written only under the same culture.
    ''' </summary>
    Private Function GetCharFromByte(ByVal nPos As Integer, ByVal nSize As Integer, ByVal arrByte As Byte()) As Char()

        Dim wkByte As Byte() = New Byte(nSize - 1) {}
        Dim ii As Integer
        Dim shiftJIS As Encoding

        For ii = 0 To nSize - 1
            wkByte(ii) = arrByte(nPos + ii)
        Next

        If Thread.CurrentThread.CurrentCulture.IetfLanguageTag = "ja-JP" Then
            Return Encoding.Default.GetString(wkByte).ToCharArray()
        ElseIf Thread.CurrentThread.CurrentCulture.IetfLanguageTag = "zh-CN" Then
            Return Encoding.GetEncoding("gb2312").GetString(wkByte).ToCharArray()
        Else
            Return Encoding.Default.GetString(wkByte).ToCharArray()
        End If
    End Function

    Private Function GetDataFromString(ByVal nPos As Integer, ByVal nSize As Integer, ByVal str As String) As String
        Dim wkString As String = ""
        ' nPos and nSize are in bytes and are doubled because each byte is two hex digits.
        wkString = str.Substring(nPos * 2, nSize * 2)
        wkString = ConvertStringEndian(wkString)
        Return wkString
    End Function

    ''' <summary>
    ''' Reverses the order of two-digit pairs, e.g. "ABC" is padded to "0ABC" and returns "BC0A";
    ''' the same call turns file order into value order and back.
    ''' </summary>
    Private Function ConvertStringEndian(ByVal str As String) As String
        Dim nLen As Integer
        Dim ii As Integer

        Dim wkString As String = ""
        nLen = str.Length()
        If nLen Mod 2 = 1 Then
            str = "0" & str
            nLen = nLen + 1
        End If

        For ii = nLen - 1 To 1 Step -2
            wkString = wkString & str.Substring(ii - 1, 2)
        Next
        Return wkString
    End Function


End Module
