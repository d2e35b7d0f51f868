' Declares part of a Windows Forms form: a tooltip, open, save and colour dialogs, five tab pages
' and a checkbox, plus a shared slot for one form instance. It also holds Win32 declarations for
' changing edit-control styles and text limits, file path fields, and two Boolean flags that start
' False.
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports System.IO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSetting
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム設定プログラムで使用します "
    Public ToolTip1 As System.Windows.Forms.ToolTip
    'Windows フォーム設定プログラムで必要です。
    Private components As System.ComponentModel.IContainer
    Public cdlSettingOpen As System.Windows.Forms.OpenFileDialog
    Public cdlSettingSave As System.Windows.Forms.SaveFileDialog
    Public cdlSettingColor As System.Windows.Forms.ColorDialog
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents _chkComm_0 As System.Windows.Forms.CheckBox
#End Region

	''' <summary>
	''' Being Shared, this one reference is the same for every caller, so it holds at most one
	''' frmSetting at a time.
	''' </summary>
	Private Shared _instance As frmSetting

	'---------------------------------------------------------------------------
	'   機能：スピンボタン付テキストボックスのプロパティ定義用定数
	'   備考：
	'---------------------------------------------------------------------------
	Private Declare Function GetWindowLong Lib "USER32" Alias "GetWindowLongA" (ByVal hWnd As Integer, ByVal nIndex As Integer) As Integer
	''' <summary>
	''' Reading a style with GetWindowLong and writing it back here keeps the other style bits when
	''' one flag is added.
	''' </summary>
	Private Declare Function SetWindowLong Lib "USER32" Alias "SetWindowLongA" (ByVal hWnd As Integer, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer
	''' <summary>
	''' Because lParam is ByRef, the callee gets a pointer to the value; for EM_LIMITTEXT, wParam
	''' carries the maximum character count.
	''' </summary>
	Private Declare Function SendMessage Lib "USER32" Alias "SendMessageA" (ByVal hWnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As IntPtr) As Integer
	''' <summary>
	''' The Short value is widened to Integer when passed as nIndex.
	''' </summary>
	Private Const GWL_STYLE As Short = -16
	''' <summary>
	''' With this edit-control style set, the text box accepts only digits.
	''' </summary>
	Private Const ES_NUMBER As Integer = &H2000
	Private Const EM_LIMITTEXT As Integer = &HC5

	'''''File
	Private			m_FilePath As String
	Private			m_IniPath As String
	Private			m_IniFileName As String

	Private Const m_IPAdde3 As Short = 1
	Private			m_bSliderShowValue As Boolean         '''スライダーの数値表示変更中?
	Private			m_bIsChangeComm As Boolean            '''連動ON/OFF変更中? 20130406miya
End Class
