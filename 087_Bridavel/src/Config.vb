''' <summary>
''' Holds program settings as public fields with empty or zero defaults, and nests Axis, Axis2 and
''' LimData so that each axis carries its own limit, speed and acceleration values.
''' </summary>
Public Class Config

    Public RobotFile As String = ""
    Public WorkFile As String = ""
    Public TeachingFile As String = ""
    Public MachineDataFile As String = ""
    Public ITLSetting As String = ""
    Public OutputFolder As String = ""
    Public LANMEVEL_URL As String = ""
    Public LANMEVEL_User As String = ""
    Public LANMEVEL_Password As String = ""
    Public UVChangeThreshold As Double = 0#
    Public RobotType As String = ""

    ''' <summary>
    ''' These lists are created along with the object, so callers can add entries without first
    ''' checking for Nothing.
    ''' </summary>
    Public RobotLayers As New List(Of String)
    Public WorkLayers As New List(Of String)
    Public WorkPartName As String = ""

    ''' <summary>
    ''' Each field gets its own new instance, so changing one axis's limits never changes another's.
    ''' </summary>
    Public R1TravelingAxis As New Axis
    Public R2TravelingAxis As New Axis
    Public UVAxis As New Axis2
End Class

Public Class Axis
    Public R As New LimData
    Public S As New LimData
    Public T As New LimData
End Class

Public Class Axis2
    Public U As New LimData
    Public V As New LimData
End Class

''' <summary>
''' All four values start at zero, so an axis that is never assigned reads as a zero-width range
''' with zero speed.
''' </summary>
Public Class LimData
    Public Min As Double = 0#
    Public Max As Double = 0#
    Public Speed As Double = 0#
    Public Acceleration As Double = 0#
End Class
