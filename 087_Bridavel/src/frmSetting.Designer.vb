Partial Class frmSetting
    Inherits System.Windows.Forms.Form

    Private m_EditLmt(11) As Boolean
    Private m_EditIP(7) As Boolean
    Private m_EditPort(1) As Boolean

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()

    End Sub
    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Public WithEvents _mnSubFile_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubFile_1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubFile_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubFile_3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubFile_4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubFile_5 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnSubFile_6 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnSubFile_7 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _MainMenu As System.Windows.Forms.MenuStrip
    Public WithEvents chkBit As System.Windows.Forms.CheckBox
    Public WithEvents _cboBit_29 As System.Windows.Forms.ComboBox
    Public WithEvents _cboBit_28 As System.Windows.Forms.ComboBox
    Public WithEvents _cboBit_27 As System.Windows.Forms.ComboBox
    Public WithEvents _cboBit_26 As System.Windows.Forms.ComboBox
    Public WithEvents _cboBit_25 As System.Windows.Forms.ComboBox
    Public WithEvents _cboBit_24 As System.Windows.Forms.ComboBox
    Public WithEvents _cboBit_23 As System.Windows.Forms.ComboBox
    Public WithEvents _cboBit_22 As System.Windows.Forms.ComboBox
    Public WithEvents _cboBit_21 As System.Windows.Forms.ComboBox
    Public WithEvents _cboBit_20 As System.Windows.Forms.ComboBox
    Public WithEvents _cboBit_19 As System.Windows.Forms.ComboBox
    Public WithEvents _cboBit_18 As System.Windows.Forms.ComboBox
    Public WithEvents _cboBit_15 As System.Windows.Forms.ComboBox
    Public WithEvents _cboBit_16 As System.Windows.Forms.ComboBox
    Public WithEvents _cboBit_17 As System.Windows.Forms.ComboBox
    Public WithEvents _cboBit_14 As System.Windows.Forms.ComboBox
    Public WithEvents _cboBit_13 As System.Windows.Forms.ComboBox
    Public WithEvents _cboBit_12 As System.Windows.Forms.ComboBox
    Public WithEvents _cboBit_11 As System.Windows.Forms.ComboBox
    Public WithEvents _cboBit_10 As System.Windows.Forms.ComboBox
    Public WithEvents _cboBit_9 As System.Windows.Forms.ComboBox
    Public WithEvents _cboBit_8 As System.Windows.Forms.ComboBox
    Public WithEvents _cboBit_7 As System.Windows.Forms.ComboBox
    Public WithEvents _cboBit_6 As System.Windows.Forms.ComboBox
    Public WithEvents _cboBit_5 As System.Windows.Forms.ComboBox
    Public WithEvents _cboBit_4 As System.Windows.Forms.ComboBox
    Public WithEvents _cboBit_3 As System.Windows.Forms.ComboBox
    Public WithEvents _cboBit_2 As System.Windows.Forms.ComboBox
    Public WithEvents _cboBit_1 As System.Windows.Forms.ComboBox
    Public WithEvents _cboBit_0 As System.Windows.Forms.ComboBox
    Public WithEvents _lblBitId_1 As System.Windows.Forms.Label
    Public WithEvents _lblBit_29 As System.Windows.Forms.Label
    Public WithEvents _lblBit_28 As System.Windows.Forms.Label
    Public WithEvents _lblBit_27 As System.Windows.Forms.Label
    Public WithEvents _lblBit_26 As System.Windows.Forms.Label
    Public WithEvents _lblBit_25 As System.Windows.Forms.Label
    Public WithEvents _lblBit_24 As System.Windows.Forms.Label
    Public WithEvents _lblBit_23 As System.Windows.Forms.Label
    Public WithEvents _lblBit_22 As System.Windows.Forms.Label
    Public WithEvents _lblBit_21 As System.Windows.Forms.Label
    Public WithEvents _lblBit_20 As System.Windows.Forms.Label
    Public WithEvents _lblBit_19 As System.Windows.Forms.Label
    Public WithEvents _lblBit_18 As System.Windows.Forms.Label
    Public WithEvents _lblBit_17 As System.Windows.Forms.Label
    Public WithEvents _lblBit_16 As System.Windows.Forms.Label
    Public WithEvents _lblBit_15 As System.Windows.Forms.Label
    Public WithEvents _lblBitId_0 As System.Windows.Forms.Label
    Public WithEvents _lblBit_0 As System.Windows.Forms.Label
    Public WithEvents _lblBit_1 As System.Windows.Forms.Label
    Public WithEvents _lblBit_2 As System.Windows.Forms.Label
    Public WithEvents _lblBit_3 As System.Windows.Forms.Label
    Public WithEvents _lblBit_4 As System.Windows.Forms.Label
    Public WithEvents _lblBit_5 As System.Windows.Forms.Label
    Public WithEvents _lblBit_6 As System.Windows.Forms.Label
    Public WithEvents _lblBit_7 As System.Windows.Forms.Label
    Public WithEvents _lblBit_8 As System.Windows.Forms.Label
    Public WithEvents _lblBit_9 As System.Windows.Forms.Label
    Public WithEvents _lblBit_10 As System.Windows.Forms.Label
    Public WithEvents _lblBit_11 As System.Windows.Forms.Label
    Public WithEvents _lblBit_12 As System.Windows.Forms.Label
    Public WithEvents _lblBit_13 As System.Windows.Forms.Label
    Public WithEvents _lblBit_14 As System.Windows.Forms.Label
    Public WithEvents fraBit As System.Windows.Forms.GroupBox
    Public WithEvents _txtRbtPort_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtRbtIp_4 As System.Windows.Forms.TextBox
    Public WithEvents _txtRbtIp_5 As System.Windows.Forms.TextBox
End Class
