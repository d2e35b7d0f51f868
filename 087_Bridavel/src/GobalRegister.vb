Option Strict Off
Option Explicit On

''' <summary>The position registers PX0 to PX239 shared by the job replay and the register instructions.</summary>
Friend Module GobalRegister
    Public g_RegPX(239) As frmAutoJobWindow.PXDATA
End Module
