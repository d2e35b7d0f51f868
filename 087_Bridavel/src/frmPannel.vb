' A control panel form with eight mode keys for each of two robots, where key index is 8 times the
' robot number plus the key type. CheckGetMode disables each robot's keys. It re-enables them and
' highlights the current mode only when the robot is registered as connected, is display-enabled
' and answers a mode query. Clicking a key sends that mode over the robot's remote link and
' highlights the matching key through SetKeyColor. Paint sets and FormClosing clears a shared flag
' that records whether the panel is showing.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmPannel

    Private Shared _instance As frmPannel

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf frmPannel_Load
    End Sub

    ''' <summary>
    ''' Returns one shared form, creating a new one when none exists or the previous one was
    ''' disposed after closing.
    ''' </summary>
    Public Shared ReadOnly Property Instance As frmPannel
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New frmPannel
            End If
            Return _instance
        End Get
    End Property

    Public Sub CheckGetMode()
        Dim iRobot As Short
        Dim iIndex As Integer
        Dim Mode As Short
        For iRobot = 0 To 1
            For iIndex = 0 To 7
                cmdKey(8 * iRobot + iIndex).Enabled = False
            Next
            ' Connection flags sit in odd slots, so robot 0 reads slot 1 and robot 1 reads slot 3,
            ' and the value is compared as text.
            If g_RegData.RobotConnect(iRobot * 2 + 1) = "True" Then
                If g_DispRobotEnable(iRobot) Then
                    If g_CommRemote(iRobot).GetMode(Mode) Then
                        SetKeyColor(iRobot, Mode)
                        For iIndex = 0 To 7
                            cmdKey(8 * iRobot + iIndex).Enabled = True
                        Next
                    Else
                        frmMsgBox.Instance.Disp(My.Resources.str4 & iRobot + 1 & " : " & My.Resources.str9100, vbCritical + vbMsgBoxSetForeground, My.Resources.str6700)
                    End If
                End If
            End If
        Next
    End Sub

    Private Sub frmPannel_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        g_DispCtrl.m_Pannel = False
    End Sub

    Private Sub setFront()
        Call SetWindowPos(Me.Handle.ToInt32, HWND_TOP, CInt(0.0! / VB6.TwipsPerPixelX), CInt(400.0! / VB6.TwipsPerPixelY), 0, 0, 65)
    End Sub

    Private Sub cmdKey_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKey.Click
        Dim index As Short = cmdKey.GetIndex(eventSender)
        Dim iRobot, iType As Short
        Dim Mode As Short

        ' Disabling the form during the exchange stops further clicks from sending commands before
        ' this one finishes.
        Me.Enabled = False

        ' Keys 0 to 7 belong to robot 0 and keys 8 to 15 to robot 1, so key 13 gives robot 1 and
        ' type 5.
        If index < 8 Then
            iRobot = 0
        Else
            iRobot = 1
        End If
        iType = index Mod 8

        Select Case iType
            Case 0
                If g_CommRemote(iRobot).SendMode(iType) Then
                    ' Passing -1 matches no type, which clears every highlight for this robot.
                    SetKeyColor(iRobot, -1)
                End If
            Case 1
                If g_CommRemote(iRobot).GetMode(Mode) Then
                    ' Type 1 is sent only while the robot reports mode -1, and key 2 is then
                    ' highlighted.
                    If Mode = -1 Then
                        If g_CommRemote(iRobot).SendMode(iType) Then
                            SetKeyColor(iRobot, 2)
                        End If
                    End If
                End If
            Case 2, 3, 4, 5
                If g_CommRemote(iRobot).SendMode(iType) Then
                    SetKeyColor(iRobot, iType)
                End If
            Case Else
                g_CommRemote(iRobot).SendMode(iType)
        End Select

        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' Only keys 2 to 5 are recoloured: the key equal to Index gets the highlight colour and the
    ''' others are reset to the plain colour.
    ''' </summary>
    Public Sub SetKeyColor(ByVal iRobot As Short, ByVal Index As Short)
        Dim iType, base As Short
        base = iRobot * 8
        For iType = 2 To 5
            If iType = Index Then
                cmdKey(base + iType).BackColor = System.Drawing.ColorTranslator.FromOle(&H40FFFF)
            Else
                cmdKey(base + iType).BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
            End If
        Next
    End Sub

    Private Sub frmPannel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        g_DispCtrl.m_Pannel = True
    End Sub
End Class
