' Holds state and helpers shared by the Direct3D code: the pick record that CD3DPick fills, global
' camera and clip-plane values, default scene setup, frame clear and present, frame creation, and
' colour conversions. D3DUtil_PresentAll and D3DCheckDevice share g_bDevLost: presenting sets it
' when the device is lost, and the check tests or resets the device and then clears it.
' D3DUtil_SetupDefaultScene calls g_d3dDev, so it needs the device to exist. It writes the device
' transforms and g_identityMatrix, which CD3DPick.ViewportPick reads.
Option Strict Off
Option Explicit On
Imports Direct3D = Microsoft.DirectX.Direct3D
Imports Microsoft.DirectX
Imports Bridavel.D3DInit

Module D3DUtil
    '-----------------------------------------------------------------------------
    '   ユーティリティ用マクロ
    Public Structure D3D_PICK_RECORD
        '   structure returned by pick functions
        Dim hit As Integer
        ''' <summary>
        ''' CD3DPick copies FaceIndex, U, V and Dist from IntersectInformation into triFaceid, a, b
        ''' and dist. hit is 1 for an intersection and 0 otherwise.
        ''' </summary>
        Dim triFaceid As Integer
        Dim a As Single
        Dim b As Single
        Dim dist As Single
    End Structure
    ' Constants used by timer class when functioning as static class
    Public Enum TIMER_COMMAND
        ''' <summary>
        ''' Later members count on from 1, so TIMER_start is 2 and TIMER_GETELLAPSEDTIME is 7.
        ''' </summary>
        TIMER_RESET = 1
        TIMER_start
        TIMER_STOP
        TIMER_ADVANCE
        TIMER_GETABSOLUTETIME
        TIMER_GETAPPTIME
        TIMER_GETELLAPSEDTIME
    End Enum

    '-----------------------------------------------------------------------------
    '   Common Utility functions
    '   デフォルト設定
    Public g_bDontDrawTextures As Boolean
    Public g_bClipMesh As Boolean
    Public g_fov, g_aspect, g_znear, g_zfar As Single
    Public g_identityMatrix, g_worldMatrix, g_viewMatrix, g_projMatrix As Matrix
    ''' <summary>
    ''' D3DUtil_IsSphereVisible reads the first g_numClipPlanes entries, so that count must not
    ''' exceed the array length.
    ''' </summary>
    Public g_ClipPlanes() As Plane
    Public g_numClipPlanes As Integer
    '
    '   constants
    '
    Public Const g_pi As Double = 3.1415926535897
    Public Const g_InvertRotateKey As Boolean = True            ' キーフレームが時計回り（キーフレーム読み込み時に計算 キー回転が７～８割早い時Trueにしといてください）

    Private Const kGrowSize As Short = 10


    Public Sub D3DUtil_SetupDefaultScene()
        Dim Material As Direct3D.Material

        ' 0.25 * pi is a 45 degree vertical field of view. Aspect stays 1 unless both window sizes
        ' are nonzero; 800 by 600 gives 1.333.
        g_fov = 0.25 * g_pi
        g_aspect = 1.0F
        g_znear = 1.0F
        g_zfar = 3000.0F

        If g_lWindowHeight <> 0 And g_lWindowWidth <> 0 Then
            g_aspect = g_lWindowWidth / g_lWindowHeight
        End If
        g_identityMatrix = Matrix.Identity
        g_projMatrix = Matrix.PerspectiveFovLH(g_fov, g_aspect, g_znear, g_zfar)
        g_d3dDev.SetTransform(Direct3D.TransformType.Projection, g_projMatrix)
        ' The camera sits at z = -20, looks at the origin, and has +Y up.
        g_viewMatrix = Matrix.LookAtLH(New Vector3(0, 0, -20), New Vector3(0, 0, 0), New Vector3(0, 1, 0))
        g_d3dDev.SetTransform(Direct3D.TransformType.View, g_viewMatrix)
        g_d3dDev.SetTransform(Direct3D.TransformType.World, g_identityMatrix)
        '   Setup default lighting schemes
        D3DSetDirectionalLight(ColorValue4(1, 0.3F, 0.3F, 0.3F), ColorValue4(1, 0.7F, 0.7F, 0.7F), ColorValue4(1, 1, 1, 1), New Vector3(-1, -1, -1), 10000)
        ' Slot 1 keeps this light from overwriting slot 0. ColorValue4 takes alpha first, so both
        ' lights get ambient 0.3, diffuse 0.7 and white specular.
        D3DSetDirectionalLight(ColorValue4(1, 0.3F, 0.3F, 0.3F), ColorValue4(1, 0.7F, 0.7F, 0.7F), ColorValue4(1, 1, 1, 1), New Vector3(1, -1, -1), 10000, 1)
        '   Setup Ambient Light
        Material.AmbientColor = ColorValue4(1, 0.2F, 0.2F, 0.2F)
        Material.DiffuseColor = ColorValue4(1, 0.5F, 0.5F, 0.5F)
        Material.SpecularSharpness = 10
        g_d3dDev.Material = Material
        g_d3dDev.SetRenderState(Direct3D.RenderStates.Ambient, &H10101010)

        g_d3dDev.SetRenderState(Direct3D.RenderStates.ShadeMode, Direct3D.ShadeMode.Gouraud)
        g_d3dDev.SetRenderState(Direct3D.RenderStates.Clipping, 1)
        g_d3dDev.SetRenderState(Direct3D.RenderStates.Lighting, 1)
        g_d3dDev.SetRenderState(Direct3D.RenderStates.ZEnable, 1)
        g_d3dDev.SetRenderState(Direct3D.RenderStates.SpecularEnable, 1)

    End Sub

    Public Sub D3DUtil_ClearAll(ByVal col As System.Drawing.Color) '背景色指定
        g_d3dDev.Clear(Direct3D.ClearFlags.ZBuffer Or Direct3D.ClearFlags.Target, col, 1.0F, 0)

    End Sub

    Public Sub D3DUtil_PresentAll()
        Try
            ' A lost device is only flagged here; the next D3DCheckDevice call tries to recover
            ' it.
            g_d3dDev.Present()
        Catch exc As Direct3D.DeviceLostException
            g_bDevLost = True
        End Try
    End Sub


    Public Function ColorValue4(ByVal fA As Single, ByVal fR As Single, ByVal fG As Single, ByVal fB As Single) As Direct3D.ColorValue
        With ColorValue4
            .Alpha = fA
            .Red = fR
            .Green = fG
            .Blue = fB
        End With
    End Function

    ' RotationAxis
    '---------------------------
    '
    Public Function D3DUtil_RotationAxis(ByRef X As Single, ByRef Y As Single, ByRef Z As Single, ByRef rotationInDegrees As Single) As Quaternion
        ' Degrees become radians: 90 gives 90/180*pi ≈ 1.5708.
        Return Quaternion.RotationAxis(New Vector3(X, Y, Z), CType((rotationInDegrees / 180.0F * g_pi), Single))
    End Function


    ' D3DUtil_CreateFrame
    '----------------------------
    '   Create and return a frame with specified parent
    '   Parameters:
    '   parent - Parent frame for the newly created scene frame
    Public Function D3DUtil_CreateFrame(ByVal parent As CD3DFrame, Optional ByVal IsTeachMark As Boolean = False) As CD3DFrame
        Dim frame As CD3DFrame

        frame = New CD3DFrame
        frame.bIsTeachMark = IsTeachMark


        If parent Is Nothing Then
        Else
            parent.AddChild(frame)
        End If
        D3DUtil_CreateFrame = frame
    End Function


    Public Function D3DUtil_IsSphereVisible(ByVal SphereCenterInWorldSpace As Vector3, ByVal SphereRadius As Single) As Int64
        Dim i As Int64
        Dim fDistanceToPlane As Single
        '   Test sphere against the clipping planes
        For i = 0 To g_numClipPlanes - 1
            ' Returns 0 once the centre lies more than the radius on the negative side of any
            ' plane: with radius 2, a value of -3 culls but -1.5 does not. With no planes, 1 is
            ' returned.
            fDistanceToPlane = g_ClipPlanes(CInt(i)).Dot(SphereCenterInWorldSpace)
            If (fDistanceToPlane < -1 * SphereRadius) Then
                Return 0
            End If
        Next
        Return 1 'visible
    End Function

    '  Convert a Visual Basic LONG color to Direct3D RGBA values
    Public Function LONGtoD3DCOLORVALUE(ByVal lColor As Long) As Direct3D.ColorValue
        Dim TempColor() As Byte
        Dim AlphaColor, RedColor, GreenColor, BlueColor As Long
        ' GetBytes puts the Long's bytes low first on Windows, so bytes 0 to 3 are blue, green,
        ' red and alpha. Each byte goes into the low byte of an otherwise zero array, so ToInt32
        ' gives 0 to 255. Example: &H40FF8000 gives alpha 64/255 ≈ 0.25, red 1, green ≈ 0.50 and
        ' blue 0.
        TempColor = BitConverter.GetBytes(lColor)
        Dim a As Byte() = New Byte(3) {}
        a(0) = TempColor(3)
        AlphaColor = BitConverter.ToInt32(a, 0)
        a(0) = TempColor(2)
        RedColor = BitConverter.ToInt32(a, 0)
        a(0) = TempColor(1)
        GreenColor = BitConverter.ToInt32(a, 0)
        a(0) = TempColor(0)
        BlueColor = BitConverter.ToInt32(a, 0)
        With LONGtoD3DCOLORVALUE
            .Alpha = CType(AlphaColor / 255, Single)
            .Red = CType(RedColor / 255, Single)
            .Green = CType(GreenColor / 255, Single)
            .Blue = CType(BlueColor / 255, Single)
        End With
    End Function

    '-----------------------------------------------------------------------------
    '   Convert a Direct3D RGBVA Values to Long
    Public Function D3DCOLORVALUEtoLONG(ByVal cv As Direct3D.ColorValue) As Long
        Dim lRet, lred, lgreen, lblue As Long
        lred = cv.Red * 255
        lgreen = cv.Green * 255
        lblue = cv.Blue * 255
        lRet = cv.Alpha * 255
        ' Components are scaled by 255 and rounded into Long. Alpha above 127 is stored as
        ' alpha-128 in the top byte plus &H80000000, a negative Integer literal that sign-extends.
        ' Example: alpha 1.0 gives 255, then 127, so the low 32 bits are &HFF000000 and the Long
        ' is negative.
        If lRet > 127 Then
            lRet = lRet - 128
            D3DCOLORVALUEtoLONG = lRet * &H1000000 Or &H80000000
            D3DCOLORVALUEtoLONG = D3DCOLORVALUEtoLONG Or lred * &H10000
            D3DCOLORVALUEtoLONG = D3DCOLORVALUEtoLONG Or lgreen * &H100
            D3DCOLORVALUEtoLONG = D3DCOLORVALUEtoLONG Or lblue
        Else
            D3DCOLORVALUEtoLONG = lRet * &H1000000
            D3DCOLORVALUEtoLONG = D3DCOLORVALUEtoLONG Or lred * &H10000
            D3DCOLORVALUEtoLONG = D3DCOLORVALUEtoLONG Or lgreen * &H100
            D3DCOLORVALUEtoLONG = D3DCOLORVALUEtoLONG Or lblue
        End If
    End Function
    Public Function GetSysColorValue(ByVal lColor As Long) As System.Drawing.Color
        Dim TempColor() As Byte
        Dim AlphaColor, RedColor, GreenColor, BlueColor As Integer
        ' Uses the same byte extraction as LONGtoD3DCOLORVALUE, but passes the 0 to 255 values
        ' straight to Color.FromArgb.
        TempColor = BitConverter.GetBytes(lColor)
        Dim a As Byte() = New Byte(3) {}
        a(0) = TempColor(3)
        AlphaColor = BitConverter.ToInt32(a, 0)
        a(0) = TempColor(2)
        RedColor = BitConverter.ToInt32(a, 0)
        a(0) = TempColor(1)
        GreenColor = BitConverter.ToInt32(a, 0)
        a(0) = TempColor(0)
        BlueColor = BitConverter.ToInt32(a, 0)
        Return System.Drawing.Color.FromArgb(AlphaColor, RedColor, GreenColor, BlueColor)
    End Function

    '-----------------------------------------------------------------------------
    '   Direct3D device recovery code (handle lost and non-resetting
    '   surfaces)
    Public Function D3DCheckDevice() As Boolean


        '修正デバイス周りの挙動を修正
        If Not g_bDevLost Then
            Return True
        End If

        Try
            g_d3dDev.TestCooperativeLevel()
            g_bDevLost = False
            Return True
        Catch exc As Direct3D.DeviceLostException
            '   Inacessible device
            '   provided to show graceful loss
        Catch exc As Direct3D.DeviceNotResetException
            '   Try to reset it
            Try
                ' A DeviceLostException from TestCooperativeLevel leaves the Try without a return,
                ' so the result is False and the flag stays set. On reset, the saved g_d3dpp is
                ' used and frmView's device objects are deleted and rebuilt before the flag is
                ' cleared; other exception types are not caught.
                g_d3dDev.Reset(New Direct3D.PresentParameters() {g_d3dpp})
                frmView.Instance.deleteDeviceobjects()
                frmView.Instance.RestoreDeviceObjects()
                g_bDevLost = False
                Return True
            Catch exc2 As Direct3D.DeviceLostException
                '       OK, device can't be reset
                Return False
            End Try
        End Try

    End Function


    '-----------------------------------------------------------------------------
    '   Set the colors for a light on a directional light
    Public Sub D3DSetDirectionalLight(ByVal d3dColAmbient As Direct3D.ColorValue, ByVal d3dColDiffuse As Direct3D.ColorValue, ByVal d3dColSpecular As Direct3D.ColorValue, ByVal dxVec3Direction As Vector3, ByVal sinRange As Single, Optional ByVal Index As Integer = 0)
        ' Index selects the light slot, 0 by default. Update commits the settings, and the
        ' Lighting render state is switched on as well.
        With g_d3dDev.Lights(Index)
            .AmbientColor = d3dColAmbient
            .DiffuseColor = d3dColDiffuse
            .SpecularColor = d3dColSpecular
            .Type = Direct3D.LightType.Directional
            .Range = sinRange
            .Direction = dxVec3Direction
            .Enabled = True
            .Update()
        End With
        g_d3dDev.RenderState.Lighting = True
    End Sub

End Module
