''' <summary>
''' Wraps a HASP hardware key reached through the native hasp routine in haspvb32.dll, covering
''' session login, key verification, licence count query and logout. Each public method makes one
''' service call and then a NET_LAST_STATUS call, whose first output lands in RetStatus. The four
''' outputs p1 to p4 are shared fields that every service call overwrites. HaspEnable must be set
''' True first, or every method reports success without calling the key. Logout only reaches the key
''' after a successful Login.
''' </summary>
Class CHasp
    '''///////////////////////////////////////////////////////////////////////////////
    'HASP通信用変数宣言
    Private Const NET_LAST_STATUS As Short = 40          'memory size for query last status
    Private Const NET_GET_HASP_CODE As Short = 41        'Verify key code
    Private Const NET_LOGIN As Short = 42                'Begin session
    Private Const NET_LOGOUT As Short = 43               'End session
    Private Const NET_GET_HASP_LICENSE As Short = 104    'Login and Number of Licensed Users
    'Code zur Pr-fung eines HASP Schlssels
    Const PRM_SEEDCODE As Integer = 44061
    Const PRM_RETCODE1 As Integer = 36537
    Const PRM_RETCODE2 As Integer = 37147
    Const PRM_RETCODE3 As Short = 13021
    Const PRM_RETCODE4 As Integer = 61319
    'Passwort f- Schreiben & Lesen
    Const PRM_PASSWORD1 As Short = 16831
    Const PRM_PASSWORD2 As Short = 15422
    'programm Ident. Nummer
    Const PRM_PROGNUM As Short = 101
    ''' <summary>
    ''' These Object fields hold the constants set in the constructor and are converted with CInt on
    ''' every native call.
    ''' </summary>
    Private Service, SeedCode, LptNum, Passw1, Passw2 As Object
    ''' <summary>
    ''' p1 to p4 receive the four outputs of the most recent service call and are overwritten by the
    ''' next one.
    ''' </summary>
    Private p3 As Int32
    Private p1 As Int32
    Private p2 As Int32
    Private p4 As Int32
    Private ID As Int32
    Private PrgNum As Object
    Private IdleTime As Short
    ''' <summary>
    ''' The first argument selects the operation, and the last four ByRef arguments receive its
    ''' results.
    ''' </summary>
    Private Declare Sub hasp Lib "haspvb32.dll" (ByVal Service As Integer, _
       ByVal seed As Integer, ByVal lpt As Integer, ByVal pass1 As Integer, _
       ByVal pass2 As Integer, ByRef RETCODE1 As Int64, ByRef RETCODE2 As Int64, _
       ByRef RETCODE3 As Int64, ByRef RETCODE4 As Int64)
    ''' <summary>
    ''' RetStatus is filled by the status query that follows each service call, and 0 means success.
    ''' </summary>
    Private RetStatus As Integer
    Private dummy As Integer
    Private m_HaspEnable As Boolean
    ''' <summary>
    ''' m_HaspLogin is set only by a Login whose status is 0, and Logout skips the native call while
    ''' it is False.
    ''' </summary>
    Private m_HaspLogin As Boolean

    Private Sub Class_Initialize_Renamed()    'クラスが生成される時に初期化
        '//////////////////////////////////////// HASP初期化
        SeedCode = PRM_SEEDCODE
        PrgNum = PRM_PROGNUM
        Passw1 = PRM_PASSWORD1
        Passw2 = PRM_PASSWORD2
    End Sub

    Public Sub New()
        Class_Initialize_Renamed()
    End Sub

    ''' <summary>
    ''' m_HaspEnable defaults to False, so until this is set every public method returns its success
    ''' value immediately.
    ''' </summary>
    Public WriteOnly Property HaspEnable() As Boolean
        Set(ByVal Value As Boolean)
            m_HaspEnable = Value
        End Set
    End Property

    Public Function Login() As Int32
        ' Login returns 0 on success or when disabled, and otherwise the button chosen in ErrMsg's
        ' dialog.
        If m_HaspEnable = False Then Return 0
        'BEGIN SESSION
        Service = NET_LOGIN
        hasp(CInt(Service), CInt(SeedCode), CInt(PrgNum), CInt(Passw1), CInt(Passw2), p1, p2, p3, p4)

        '' HASPセッション終了ポーリング用変数セット
        hasp(NET_LAST_STATUS, CInt(SeedCode), CInt(PrgNum), CInt(Passw1), CInt(Passw2), RetStatus, dummy, dummy, dummy)
        If RetStatus = 0 Then
            m_HaspLogin = True
            Return 0
        End If

        Return ErrMsg(RetStatus)
    End Function

    Public Function HaspCode() As Boolean
        If m_HaspEnable = False Then Return True
WAIT_HASP_CODE:
        'verify hasp
        Service = NET_GET_HASP_CODE
        hasp(CInt(Service), CInt(SeedCode), CInt(PrgNum), CInt(Passw1), CInt(Passw2), p1, p2, p3, p4)

        '' HASP Login状態を得る
        hasp(NET_LAST_STATUS, CInt(SeedCode), CInt(PrgNum), CInt(Passw1), CInt(Passw2), RetStatus, dummy, dummy, dummy)
        If RetStatus = 0 Then
            ' All four outputs must equal their expected constants. If any one differs, a message
            ' is shown and End terminates the process.
            If (p1 <> PRM_RETCODE1) Or (p2 <> PRM_RETCODE2) Or (p3 <> PRM_RETCODE3) Or (p4 <> PRM_RETCODE4) Then
                frmMsgBox.Instance.Disp("HASP ERROR!! ReturnCode", vbOKOnly, "")
                End
            End If
            '' Hasp OK
            Return True
        End If

        ' Answering Yes jumps back and repeats the verify call, and any other answer ends the
        ' application.
        If ErrMsg(RetStatus) = vbYes Then
            GoTo WAIT_HASP_CODE
        End If
        End
    End Function

    Public Function HaspLicense(ByRef LoginNo As Integer, ByRef LoginAll As Integer) As Boolean
        Dim i As Short

        If m_HaspEnable = False Then Return True

        '' Hasp Login
        Service = NET_GET_HASP_LICENSE
        hasp(CInt(Service), CInt(SeedCode), CInt(PrgNum), CInt(Passw1), CInt(Passw2), p1, p2, p3, p4)

        '' wait for Command
        hasp(NET_LAST_STATUS, CInt(SeedCode), CInt(PrgNum), CInt(Passw1), CInt(Passw2), RetStatus, dummy, dummy, dummy)

        If RetStatus = 0 Then
            ' On success, p1 is copied into LoginNo and p2 into LoginAll. On failure, both ByRef
            ' arguments keep their values.
            If IsNumeric(p1) Then LoginNo = p1
            If IsNumeric(p2) Then LoginAll = p2
            Return True
        Else
            ' The dialog answer is not acted on, so the function falls through and returns the
            ' Boolean default False.
            i = ErrMsg(RetStatus)
        End If
    End Function

    Public Function Logout() As Boolean
        If (m_HaspEnable = False) Or (m_HaspLogin = False) Then Return True
        'End the session
        Service = NET_LOGOUT
        hasp(CInt(Service), CInt(SeedCode), CInt(PrgNum), CInt(Passw1), CInt(Passw2), p1, p2, p3, p4)

        '' wait for Command
        hasp(NET_LAST_STATUS, CInt(SeedCode), CInt(PrgNum), CInt(Passw1), CInt(Passw2), RetStatus, dummy, dummy, dummy)

        If RetStatus = 0 Then
            Return True
        Else
            ' After the dialog, Logout falls through and returns False, and m_HaspLogin stays
            ' True.
            ErrMsg(RetStatus)
        End If
    End Function

    ''' <summary>
    ''' ErrMsg shows the status code with a Yes/No retry question and returns the button pressed.
    ''' Only HaspCode uses that answer to retry.
    ''' </summary>
    Private Function ErrMsg(ByVal sts As Object) As Short
        Dim s As Short
        s = frmMsgBox.Instance.Disp("HASP ERROR!!  Code " & sts & vbCrLf & "Retry to read HASP?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "")
        Return s
    End Function

End Class
