Option Strict Off
Option Explicit On
Imports Microsoft.DirectX

Partial Friend Class frmAutoJobWindow

    ''' <summary>
    ''' Orientation matrix with n, o and a as its columns (zmulmv, calMatWeave, the weave and arc
    ''' frames).
    ''' </summary>
    Public Structure Positf
        Dim nx, ny, nz As Single
        Dim ox, oy, oz As Single
        Dim ax, ay, az As Single
    End Structure

    ''' <summary>A position register (PX): robot pose, base, stations and torch.</summary>
    Public Structure PXDATA
        Dim IsSetData As Boolean
        Dim Ireg As Boolean
        Dim RobotSP As Integer
        Dim RobotX As Single
        Dim RobotY As Single
        Dim RobotZ As Single
        Dim RobotA As Single
        Dim RobotB As Single
        Dim RobotC As Single
        Dim BaseX As Single
        Dim BaseY As Single
        Dim BaseZ As Single
        Dim Station1 As Single
        Dim Station2 As Single
        Dim Station3 As Single
        Dim Station4 As Single
        Dim Station5 As Single
        Dim Station6 As Single
        Dim TorchType As Byte
        Dim Torch As Byte

        Public Sub Initialize()
            IsSetData = False : Ireg = False : RobotSP = 0
            RobotX = 0 : RobotY = 0 : RobotZ = 0 : RobotA = 0 : RobotB = 0 : RobotC = 0
            BaseX = 0 : BaseY = 0 : BaseZ = 0
            Station1 = 0 : Station2 = 0 : Station3 = 0 : Station4 = 0 : Station5 = 0 : Station6 = 0
            TorchType = 0 : Torch = 0
        End Sub
    End Structure

    ''' <summary>Search instruction in progress (actMoveSearch, actMoveSearchStick).</summary>
    Public Structure SearchPara
        Dim TypeName As String
        Dim TypeID As Integer
        Dim DirVec As Vector3
        Dim DisSrch As Vector3
        Dim Speed As Single
        Dim Back As Single
        Dim Max As Single
        Dim MaxDownDir As String
        Dim Dtct As String
        Dim Feed As String
        Dim MaxCrossDir As String
        Dim Check As String
    End Structure

    ''' <summary>Weaving of the current weld line.</summary>
    Public Structure WeavePara
        Dim addAng As Single
        Dim addVecToBase() As Single
        Dim ampElement As Vector3
        Dim bAlterTorchVec As Boolean
        Dim mat As Positf
    End Structure

    ''' <summary>Circular weld path.</summary>
    Public Structure ArcPara
        Dim addAng() As Single
        Dim centerPos As Vector3
        Dim firstPos As Vector3
        Dim mat As Positf
        Dim radius As Single
        Dim settingAng() As Single
    End Structure

    ''' <summary>Per-lap increments of a weld move.</summary>
    Public Structure MovuPara
        Dim Timer_Renamed() As Integer
        Dim addAng() As Integer
        Dim addPos() As Integer
        Dim addNOA As Positf
        Dim bStart As Boolean
        Dim lEndCount As Integer
    End Structure

    ''' <summary>Weld instruction in progress.</summary>
    Public Structure WeldPara
        Dim HokanIndex As Integer
        Dim HokanTotal As Integer
        Dim PX() As String
        Dim InvPX() As String
        Dim PXMovTyp() As String
        Dim InvPXMovTyp() As String
        Dim PathTotal As Integer
        Dim pathNum As Integer
        Dim lap As Integer
        Dim StrType As String
        Dim arc As ArcPara
        Dim bDoWeav As Boolean
        Dim bMoveToBegin As Boolean
        Dim bPathStart As Boolean
        Dim bUseArcStart As Boolean
        Dim movu As MovuPara
        Dim strArcStartPos() As String
        Dim strShiftABC() As Vector3
        Dim strShiftArc As Vector3
        Dim strShiftCas() As Vector3
        Dim strShiftPos() As Vector3
    End Structure

    ''' <summary>
    ''' State of the replayed move: counts in 5 ms ticks, positions and angles as integers
    ''' (row 0 the current move, the further rows the laps).
    ''' </summary>
    Public Structure MoveParameter
        Const mc_Rows As Integer = 9
        Const mc_Cols As Integer = 29

        Dim InstTypeID As Integer
        Dim stepNum As Integer
        Dim speed As Single
        Dim moveRatio As Single
        Dim delayCorrectRatio As Single
        Dim bContinue As Boolean
        Dim bIsStart As Boolean
        Dim lNowCount As Integer
        Dim lEndCount As Integer
        Dim deltaAddCount As Integer
        Dim lMidCount() As Integer
        Dim lPos(,) As Integer
        Dim lAng(,) As Integer
        Dim lEndAng() As Integer
        Dim addPos(,) As Integer
        Dim addAng(,) As Integer
        Dim SyncXyz(,) As Integer
        Dim SyncaddXyz(,) As Integer
        Dim noa() As Positf
        Dim addNOA() As Positf
        Dim Search As SearchPara
        Dim weav As WeavePara
        Dim weld As WeldPara

        Public Sub Initialize()
            ReDim lMidCount(mc_Rows)
            ReDim lPos(mc_Rows, mc_Cols)
            ReDim lAng(mc_Rows, mc_Cols)
            ReDim lEndAng(mc_Cols)
            ReDim addPos(mc_Rows, mc_Cols)
            ReDim addAng(mc_Rows, mc_Cols)
            ReDim SyncXyz(mc_Rows, mc_Cols)
            ReDim SyncaddXyz(mc_Rows, mc_Cols)
            ReDim noa(mc_Rows)
            ReDim addNOA(mc_Rows)
            ReDim weav.addVecToBase(2)
            ReDim weld.arc.addAng(2)
            ReDim weld.arc.settingAng(2)
            ReDim weld.movu.Timer_Renamed(mc_Rows)
            ReDim weld.movu.addAng(mc_Cols)
            ReDim weld.movu.addPos(mc_Cols)
            ReDim weld.strArcStartPos(mc_Cols)
            ReDim weld.strShiftABC(mc_Cols)
            ReDim weld.strShiftCas(mc_Cols)
            ReDim weld.strShiftPos(mc_Cols)
            delayCorrectRatio = 1
            moveRatio = 1
        End Sub
    End Structure
End Class
