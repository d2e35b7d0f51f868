' Part of a Windows Forms form class: it declares the form's designer-created controls (file
' dialogs, a data grid, five background workers, two menu items), a shared field for one form
' instance, GDI and user32 imports for drawing text and frames, and editing state with constants.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmMake
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public cdgLayoutOpen As System.Windows.Forms.OpenFileDialog
    Public cdgLayoutSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents _HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents dg As System.Windows.Forms.DataGridView
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents BackgroundWorker3 As System.ComponentModel.BackgroundWorker
    Friend WithEvents BackgroundWorker4 As System.ComponentModel.BackgroundWorker
    Friend WithEvents BackgroundWorker5 As System.ComponentModel.BackgroundWorker
    Friend WithEvents _mnSubFile_12_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _mnSubFile_12_1 As System.Windows.Forms.ToolStripMenuItem
#Region "Windows フォーム デザイナで必要です。"
    ''' <summary>
    ''' Shared, so every frmMake reference sees the same stored instance.
    ''' </summary>
    Private Shared _instance As frmMake
#End Region

    '-- 使用関数群
    Private Declare Function SetBkColor Lib "gdi32" (ByVal hdc As Integer, ByVal crColor As Integer) As Integer
    ''' <summary>
    ''' With ETO_OPAQUE, lpRect is filled with the colour set by SetBkColor before the text is
    ''' drawn; the ANSI alias marshals lpString as ANSI, and nCount is its character count.
    ''' </summary>
    Private Declare Function ExtTextOut Lib "gdi32" Alias "ExtTextOutA" (ByVal hdc As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal wOptions As Integer, ByRef lpRect As RECT, ByVal lpString As String, ByVal nCount As Integer, ByRef lpDx As Integer) As Integer
    Private Declare Function GetStockObject Lib "gdi32" (ByVal nIndex As Integer) As Integer
    ''' <summary>
    ''' FrameRect draws a one-unit border inside lpRect; a stock brush from
    ''' GetStockObject(BLACK_BRUSH) needs no DeleteObject afterwards.
    ''' </summary>
    Private Declare Function FrameRect Lib "USER32" (ByVal hdc As Integer, ByRef lpRect As RECT, ByVal hBrush As Integer) As Integer
    Private Const ETO_OPAQUE As Short = &H2S
    Private Const BLACK_BRUSH As Short = &H4S
    ''' <summary>
    ''' These values are strings, so they are matched against text rather than numbers.
    ''' </summary>
    Const HEADER_WELD_CREO As String = "1"
    Const HEADER_WELD_TURNGREEN As String = "2"
    Private m_Editing As Boolean
    Private m_PreData As String
    Const ALCLM_NUM As Short = 23

    Const FIX_NUM As Short = 6


End Class
