' Defines the private value types that CJobs uses for station entries, self-check values, tool
' shift settings, taught points, instruction headers, job elements and position records. Positions
' come in two forms: Positi with integer fields and Positf with double fields. Structures that
' contain fixed arrays must have Initialize called before use, because each array stays Nothing
' until its ReDim runs. Posit and Point pass that call on to their Shift member.
Option Strict Off
Option Explicit On
Partial Friend Class CJobs
    Private Partial Structure Stat
        ''' <summary>
        ''' Station flag, 0 when the entry is unused (readStat clears it when there is no second
        ''' robot).
        ''' </summary>
        Dim stflg As Short
        ''' <summary>
        ''' VBFixedArray(2) gives bounds 0 to 2, so there are three Positi entries, and Initialize
        ''' allocates all three. Positi contains no arrays, so its elements need no setup of their
        ''' own.
        ''' </summary>
        <VBFixedArray(2)> Dim sttch() As Positi
        Public Sub Initialize()
            ReDim sttch(2)
        End Sub
    End Structure
    Private Structure SelfCheck
        <VBFixedArray(1)> Dim fr() As Single
        ''' <summary>
        ''' fr has two elements and fz is a 2-by-2 grid, giving four values. Reading either array
        ''' before Initialize fails because it is still Nothing.
        ''' </summary>
        <VBFixedArray(1, 1)> Dim fz(,) As Single
        Public Sub Initialize()
            ReDim fr(1), fz(1, 1)
        End Sub
    End Structure
    Private Structure Shift
        Dim bxyz, btoool As Boolean 'シフトＸＹＺ　ツールオフセットフラグ
        <VBFixedArray(1)> Dim tangb() As Single '工具玉半径／二クラ
        Public Sub Initialize()
            ReDim tangb(1)
        End Sub
    End Structure
    Private Structure Posit
        Dim pos As Positi
        Dim shft As Shift
        ''' <summary>
        ''' Only shft needs setup here, because Positi holds no arrays. If this call is skipped,
        ''' shft.tangb stays Nothing.
        ''' </summary>
        Public Sub Initialize()
            shft.Initialize()
        End Sub
    End Structure
    Private Structure Point
        Dim sv As Boolean
        Dim pNo As Short
        Dim pos As Positi
        Dim shft As Shift
        Public Sub Initialize()
            shft.Initialize()
        End Sub
    End Structure
    Private Structure AReg ''### 1999 04 26
        Dim set_Renamed As Boolean
        Dim pos As Positi
    End Structure
    Private Structure InstHead
        Dim PreSize As Byte
        Dim CurSize As Byte
        Dim InstNo As Byte
        Dim TypeNo As Byte
        Dim Mcrbit As Byte
    End Structure
    Private Structure JobElm
        Dim ex As Boolean
        Dim arc As Short
        Dim att As Short
        Dim stppnt As Short
        Dim vf As Vectrf
    End Structure
    Private Structure JobElm2
        Dim ex As Boolean
        Dim arc As Short
        Dim att As Short
        Dim stppnt As Short
        Dim FuncNo As Byte
        Dim TypeNo As Byte
        Dim xyz As Vectrf  'XYZ
        Dim abc As Vectrf  'ABC
        Dim u As Double
        Dim v As Double
        Dim w As Double
        Dim j As Double
        Dim k As Double
        Dim l As Double
        Dim search As Vectrf
    End Structure
    Private Structure Linf
        Dim stNo As Short
        Dim sttra As Vectrf
        Dim strot As matrix
        Dim hozon As Positi ''98 06 08###
    End Structure
    Private Structure Positf
        Dim fcn As Short
        Dim fsp As Short
        Dim fx, fy, fz As Double
        Dim fnx, fny, fnz As Double
        Dim fox, foy, foz As Double
        Dim fax, fay, faz As Double
        Dim fr, fs, ft As Double
        Dim fu, fv_Renamed, fw As Double
        Dim fj, fk, fl As Double
    End Structure
    Private Structure Positi
        Dim icn As Short '10^-4
        Dim isp As Byte
        Dim ix, iy, iz As Integer
        Dim ia, ib, ic As Short '10^-4
        Dim ir, is_Renamed, it As Integer
        Dim iu, iv, iw As Integer '10^-4
        Dim ij, ik, il As Integer
        Dim is1x, is1y, is1z As Integer
        Dim is2x, is2y, is2z As Integer
    End Structure
    ''' <summary>
    ''' Unlike the other arrays in this file, data has no fixed size and no Initialize, so whoever
    ''' fills it must size it first.
    ''' </summary>
    Public Structure RbtData
        Dim data() As Byte
    End Structure
    Private Structure Vectrf
        Dim xd, yd, zd As Double
    End Structure
    Private Structure Vectri
        Dim ix, iy, iz As Integer
    End Structure
    ''' <summary>
    ''' Holds three Vectrf axis vectors, which is nine doubles in all.
    ''' </summary>
    Private Structure matrix
        Dim xx As Vectrf
        Dim yy As Vectrf
        Dim zz As Vectrf
    End Structure


End Class
