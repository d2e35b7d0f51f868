Option Strict Off
Option Explicit On

''' <summary>Constants, enums and globals that the forms and classes read.</summary>
Public Module mdlGaps

    ''' <summary>The tab key's code (the field separator of the search lists).</summary>
    Public Const vbKeyTab As Integer = 9

    ''' <summary>Title of the warning message boxes.</summary>
    Public gMsgTitleWarning As String = "Warning"

    ''' <summary>Where a new step goes: above (before) or below (after) the selected one (CXMLIO lDirection).</summary>
    Public Const conDirectionAbove As Short = -1
    Public Const conDirectionBelow As Short = 1

    ''' <summary>Language settings of the user interface.</summary>
    Public Structure LangInfo
        Dim CHARSET As Integer
    End Structure
    Public g_LANG As LangInfo

    ''' <summary>Part attribute (PartsInfo.atr) of a torch and of a hand: the TCP frames of the robot model.</summary>
    Public Enum eAtrType As Short
        TORCH_UNIT = 4
        HAND_UNIT = 6
    End Enum

    ''' <summary>Columns of the make window's parts grid (frmMake.dg) named by the code.</summary>
    Public Enum MakeCols
        ''' <summary>"*" when the row's matrix (columns 23 to 38) was changed.</summary>
        update = 22
    End Enum

    ''' <summary>Last index of g_TorchInfo.</summary>
    Public Enum eTorchInfo
        WORK = 0
    End Enum

    ''' <summary>clsReplay_M2.PosiFrame while no positioner move runs.</summary>
    Public Enum PosiFrames
        motNotExec = -1
    End Enum

    ''' <summary>g_CommRobot: the robot the program talks to.</summary>
    Public Enum COMM_ROBOT As Short
        INTERNAL = 0
        LESS2 = 1
    End Enum

    ''' <summary>RobotAttribute.m_RobotType codes named by the code.</summary>
    Public Enum ROBOT_TYPE
        SF200 = 13
        FS120 = 23
    End Enum

    ''' <summary>What moved in the information window.</summary>
    Public Enum pmEvent_frmInfo
        AxisMove
        DeviceMove
        CoordinateMove
    End Enum

    ''' <summary>Resource string number n, as "str" &amp; n.</summary>
    Public Function LoadResString(ByVal id As Integer) As String
        Return My.Resources.ResourceManager.GetString("str" & CStr(id))
    End Function

    ''' <summary>
    ''' The HASP dongle needs its licence manager: without it a message is shown and the
    ''' program ends.
    ''' </summary>
    Public Sub checkHASPLicenceManager()
        Dim sys As String = Environment.GetFolderPath(Environment.SpecialFolder.System)
        If String.IsNullOrEmpty(sys) OrElse Not System.IO.File.Exists(System.IO.Path.Combine(sys, "hasplms.exe")) Then
            frmMsgBox.Instance.Disp(My.Resources.str9500, MsgBoxStyle.Critical, "")
            End
        End If
    End Sub
End Module

Friend Module mdlImageListGaps
    ''' <summary>
    ''' Fills an image list with count blank images of its ImageSize. The designer's image lists
    ''' came as a Windows image-list stream (ImageListStreamer), which cannot be written into a
    ''' resource on this system, so the toolbar and list images are blank placeholders; their
    ''' SetKeyName calls then find an image at every index. Where the images are plain colour
    ''' squares (a status lamp's "green_square.jpg"), colors gives them their colours.
    ''' </summary>
    Public Sub FillBlankImages(ByVal list As System.Windows.Forms.ImageList, ByVal count As Integer, ParamArray colors() As System.Drawing.Color)
        For i As Integer = 0 To count - 1
            Dim img As New System.Drawing.Bitmap(list.ImageSize.Width, list.ImageSize.Height)
            If i < colors.Length Then System.Drawing.Graphics.FromImage(img).Clear(colors(i))
            list.Images.Add(img)
        Next
    End Sub
End Module
