Option Explicit On

Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D
Imports Microsoft.VisualBasic

Module D3DInit
#Region "D3D的DirectX版本的实现，d3dUtil"
    '基于Nehe的教程5
    '-----------------------------------------------------------------------------
    ' Global access to common items (use at your own risk ;)
    '-----------------------------------------------------------------------------
    '=== 由GVariable.bas中移来 === 
    Public g_bDevLost As Boolean ' D3D设备丢失 
    Public g_d3dDev As Direct3D.Device = Nothing ' Our rendering device 
    Public g_d3dpp As New Direct3D.PresentParameters ' Parameters for CreateDevice/Reset 
    Public g_d3dDevType As Direct3D.DeviceType ' 渲染设备 
    Public g_hWndFocus As IntPtr
    Public g_lWindowWidth As Integer ' Width of client area 
    Public g_lWindowHeight As Integer ' Height of client area 
    Public g_WindowRect As RECT ' Used for Win95/NT4 to snap window and restore 
    ''渲染方式:窗口/全屏 要不断刷新

    Public g_isReset As Boolean

    ' GetWindowRect and GetClientRect of user32, answered from the Windows Forms control that
    ' owns the handle, so that they run on any system.
    Private Function GetWindowRect(ByVal hWnd As Integer, ByRef RECT As RECT) As Integer
        Dim c As System.Windows.Forms.Control = System.Windows.Forms.Control.FromHandle(New IntPtr(hWnd))
        If c Is Nothing Then Return 0
        Dim r As System.Drawing.Rectangle = If(c.Parent Is Nothing, c.Bounds, c.Parent.RectangleToScreen(c.Bounds))
        RECT.Left = r.Left : RECT.Top = r.Top : RECT.Right = r.Right : RECT.Bottom = r.Bottom
        Return 1
    End Function
    Private Function GetClientRect(ByVal hWnd As Integer, ByRef RECT As RECT) As Integer
        Dim c As System.Windows.Forms.Control = System.Windows.Forms.Control.FromHandle(New IntPtr(hWnd))
        If c Is Nothing Then Return 0
        RECT.Left = 0 : RECT.Top = 0 : RECT.Right = c.ClientSize.Width : RECT.Bottom = c.ClientSize.Height
        Return 1
    End Function

    Structure RECT
        Dim Left As Integer
        Dim Top As Integer
        Dim Right As Integer
        Dim Bottom As Integer
    End Structure

    ''' <summary>
    ''' Creates the rendering device for the control in windowed mode with a depth buffer.
    ''' Returns False when no device can be made.
    ''' </summary>
    Function D3DUtil_Init(ByVal target As System.Windows.Forms.Control, ByVal devType As Direct3D.DeviceType) As Boolean
        Try
            g_hWndFocus = target.Handle
            g_d3dDevType = devType
            g_lWindowWidth = target.ClientSize.Width
            g_lWindowHeight = target.ClientSize.Height
            g_d3dpp = New Direct3D.PresentParameters
            g_d3dpp.Windowed = True
            g_d3dpp.SwapEffect = SwapEffect.Discard
            g_d3dpp.EnableAutoDepthStencil = True
            g_d3dpp.AutoDepthStencilFormat = DepthFormat.D16
            g_d3dpp.DeviceWindowHandle = target.Handle
            g_d3dDev = New Direct3D.Device(0, devType, target, CreateFlags.SoftwareVertexProcessing, g_d3dpp)
            g_bDevLost = False
            Return True
        Catch ex As Exception
            g_d3dDev = Nothing
            Return False
        End Try
    End Function

    ' 释放Device
    Sub D3DUtil_Destory()

        ' With no device there is nothing to release, and g_isReset keeps its value.
        If g_d3dDev Is Nothing Then Exit Sub
        g_isReset = False

        ' Release the D3D device
        Try
            ' Managed resources are evicted before the device is disposed.
            g_d3dDev.EvictManagedResources()
            g_d3dDev.Dispose()
            g_d3dDev = Nothing

            ' Clearing the parameters and size marks that no device state remains.
            g_d3dpp = Nothing
            g_lWindowWidth = 0
            g_lWindowHeight = 0
        Catch ex As Exception
        End Try

    End Sub
    '===========

    '改变窗口时,D3Ddev也重置
    Function D3DUtil_ResizeWindowed(hWnd As IntPtr) As Boolean   '对应窗口大小变化  设定新的渲染区   实际是重置位置和大小
        Try
            Dim rect As RECT
            Dim pp As Direct3D.PresentParameters = g_d3dpp

            ' This is set before the windowed check, so it stays True even when full-screen mode
            ' returns early.
            g_isReset = True

            '// only valid in windowed mode 
            If (pp.Windowed = 0) Then
                ' In a Boolean function, Nothing returns False. The device is not reset in
                ' full-screen mode.
                Return Nothing

            End If
            g_hWndFocus = hWnd

            '// initialize window width from client rectangle 后台缓冲区大小
            GetClientRect(g_hWndFocus, rect)
            ' A client rectangle of (0, 0, 800, 600) gives 800 × 600.
            g_lWindowWidth = rect.Right - rect.Left
            g_lWindowHeight = rect.Bottom - rect.Top
            GetWindowRect(g_hWndFocus, g_WindowRect)
            '// reset the device
            pp.BackBufferWidth = 0
            pp.BackBufferHeight = 0
            pp.DeviceWindowHandle = hWnd
            pp.Windowed = True

            g_d3dDev.Reset({pp}) '// reset the device
            ' The stored parameters are replaced only after Reset returns.
            g_d3dpp = pp
            Return True

        Catch ex As Exception
            Throw ex

        End Try

    End Function

#End Region

End Module
