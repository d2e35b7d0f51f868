' Holds the part of frmMake that constructs the form, releases its designer components, and
' declares its menu controls and private layout counters. The constructor builds every control
' through InitializeComponent. The WithEvents menu fields let event handlers attach through
' Handles clauses. The private counters start at fixed defaults of 0 or 7.
Option Strict Off
Option Explicit On

Partial Friend Class frmMake
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード "
    ''' <summary>
    ''' Runs the base Form constructor first and then InitializeComponent. Without that call, every
    ''' WithEvents menu field below would stay Nothing.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        '此呼叫是 Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub
    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオ－バ－ライドします。
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True for an explicit Dispose call and False when the finalizer runs. Only
        ' the True case releases the components container, because during finalization those
        ' managed objects may already have been collected.
        If Disposing Then
            ' The Nothing check guards against a NullReferenceException when no components
            ' container was ever created.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' Runs in both the True and False cases, so the base Form always releases its own
        ' resources.
        MyBase.Dispose(Disposing)
    End Sub
    ''' <summary>
    ''' The numeric suffixes form one index sequence shared by clickable items and
    ''' ToolStripSeparator entries. In this menu, _mnSubFile_2, _5, _8, _13, _17 and _19 are
    ''' separators, so an index alone does not show whether the entry can be clicked. WithEvents
    ''' means that reassigning a field moves its Handles-bound handlers to the new object.
    ''' </summary>
    Public WithEvents _mnSubFile_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubFile_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubFile_2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubFile_3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubFile_4 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubFile_5 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubFile_6 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubFile_7 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubFile_8 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubFile_9 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubFile_10 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubFile_13 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubFile_14 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubFile_15 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubFile_16 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubFile_17 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubFile_18 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubFile_19 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubFile_20 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' _mnSubFile_11 and _12 are declared after _20. Declaration order has no effect on where the
    ''' items appear in the menu.
    ''' </summary>
    Public WithEvents _mnSubFile_11 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubFile_12 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnFile As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The Edit entries follow the same pattern. Here indices 4, 9, 12, 16, 18, 22 and 25 are
    ''' separators.
    ''' </summary>
    Public WithEvents _mnSubEdit_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubEdit_5 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_6 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_7 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_8 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_9 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubEdit_10 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_11 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_12 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubEdit_13 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_14 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_15 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_16 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubEdit_17 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_18 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubEdit_19 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_20 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_21 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_22 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubEdit_23 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_24 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubEdit_25 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubEdit_26 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnEdit As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Separators sit at index 2 in the Disp group, at indices 3 and 5 in the Align group, and at
    ''' index 1 in the Help group.
    ''' </summary>
    Public WithEvents _mnSubDisp_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubDisp_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubDisp_2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubDisp_3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnDisp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubAlign_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubAlign_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubAlign_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubAlign_3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubAlign_4 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubAlign_5 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubAlign_6 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnAlign As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubTool_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubTool_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnTool As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubHelp_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubHelp_1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubHelp_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _MainMenu As System.Windows.Forms.MenuStrip
#End Region

    ''' <summary>
    ''' Declared with upper bound 1, so the array has two elements, index 0 and index 1. Both start
    ''' as False.
    ''' </summary>
    Private m_bLoadAlign(1) As Boolean

    ''' <summary>
    ''' These are the only Integer counters. The remaining counters are Short, so any value stored
    ''' in those must stay within -32768 to 32767.
    ''' </summary>
    Private iWidth As Integer = 0
    Private iWiFix As Integer = 0
    ''' <summary>
    ''' sHdClmNum, sClmNum and sClmLineNm each start at 7. Every other counter in this class starts
    ''' at 0.
    ''' </summary>
    Private sHdClmNum As Short = 7 '基本的なWidth幅

    ''' <summary>
    ''' 複数行印刷で、拡張領域を使わなく設定したの時、決めた行数です
    ''' </summary>
    Private sFixRowNum As Short = 0 '複数行印刷で、拡張領域を使わない時の行数
    ''' <summary>
    ''' sAmari and sKami both stay at 0 until they are assigned.
    ''' </summary>
    Private sAmari As Short = 0 '"頁"あまり
    Private sKami As Short = 0 '"頁"約数（VLUEセットに使用）

    ''' <summary>
    ''' ページ設定された行数
    ''' </summary>
    Private sRow As Short = 0 'モデル行数
    ''' <summary>
    ''' Neither field has a description of its own. Both start at 0.
    ''' </summary>
    Private sClmPrntCnt As Short = 0
    Private sClmPprNm As Short = 0
    Private sClmNum As Short = 7 'モデル行幅

    ''' <summary>
    ''' ページ設定された行数
    ''' </summary>
    Private sRowNum As Short = 0 'モデル行数

    ''' <summary>
    ''' 列総数
    ''' </summary>
    Private sClmLineNm As Short = 7
End Class
