' Shows the weld attributes of the nearest label instruction at or before a given job step in one
' shared form. Instance hands out a single live form and recreates it once disposed. Loading sets
' the captions from resources, blanks the value labels and places the form at the auto job
' window's position. Disp_Fitting then searches backward through the steps and fills the labels
' through SetData.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Public Class frmAutoFitting

    Private Shared _instance As frmAutoFitting

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    Public Shared ReadOnly Property Instance As frmAutoFitting
        Get
            ' A closed form is disposed, so the cached reference is replaced rather than reused.
            If _instance Is Nothing OrElse _instance.IsDisposed = True Then
                _instance = New frmAutoFitting()
            End If

            Return _instance
        End Get
    End Property

    Private Sub frmAutoFitting_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'フォームの設定
        SetForm()

        '表示位置の設定
        SetDispPos()

    End Sub

    Private Sub SetDispPos()
        Dim xPos As Integer = frmAutoJobWindow.Instance.Location.X
        Dim yPos As Integer = frmAutoJobWindow.Instance.Location.Y
        Dim std As Point = New System.Drawing.Point(xPos, yPos)
        ' The form's top-left corner matches the auto job window's top-left corner.
        Location = std
    End Sub

    Private Sub SetForm()

        'タイトルタグ設定
        Me.Text = My.Resources.FA_AutoFitting_01

        Label1.Text = My.Resources.FA_AutoFitting_02
        Label2.Text = My.Resources.FA_AutoFitting_03
        Label3.Text = My.Resources.FA_AutoFitting_04
        Label4.Text = My.Resources.FA_AutoFitting_05
        Label5.Text = My.Resources.FA_AutoFitting_06
        Label6.Text = My.Resources.FA_AutoFitting_07

        ' The value labels start blank, so nothing shows until Disp_Fitting finds a label step.
        Lab_ID.Text = ""
        Lab_TYPE.Text = ""
        Lab_LEG1.Text = ""
        Lab_LEG2.Text = ""
        Lab_GAP.Text = ""
        Lab_ANGLE.Text = ""

    End Sub

    ''' <summary>
    ''' Walks from stepNo down to step 0 and shows only the first step whose instruction ID equals
    ''' mc_InstLabel. For example, with labels at steps 1 and 3 and stepNo 5, step 3 is shown. If no
    ''' step matches, the labels keep their current text.
    ''' </summary>
    Public Sub Disp_Fitting(ByVal jobNo As Integer, ByVal stepNo As Integer)


        Dim jobIndex As Integer = g_XmlIO.GetJobIndexByNumber(jobNo)
        Dim InstID As Integer = 0

        '当該ステップにどの要素があるかチェックする。
        For i As Integer = stepNo To 0 Step -1

            InstID = g_XmlIO.GetInstID(jobIndex, i)
            If InstID = g_ITbl.mc_InstLabel Then


                '要素表示
                SetData(jobIndex, i)

                Exit For

            End If

        Next

    End Sub

    Private Sub SetData(ByVal jobIndex As Integer, ByVal stepNo As Integer)

        ' Each value label takes one attribute of that step's instruction, looked up by its
        ' attribute key.
        Lab_ID.Text = g_XmlIO.GetInstAttribute(jobIndex, stepNo, g_ITbl.mc_WELD_ID_LB)

        Lab_TYPE.Text = g_XmlIO.GetInstAttribute(jobIndex, stepNo, g_ITbl.mc_WELD_MK_LB)

        Lab_LEG1.Text = g_XmlIO.GetInstAttribute(jobIndex, stepNo, g_ITbl.mc_WELD_MK1_LB)

        Lab_LEG2.Text = g_XmlIO.GetInstAttribute(jobIndex, stepNo, g_ITbl.mc_WELD_MK2_LB)

        Lab_GAP.Text = g_XmlIO.GetInstAttribute(jobIndex, stepNo, g_ITbl.mc_WELD_RG_LB)

        Lab_ANGLE.Text = g_XmlIO.GetInstAttribute(jobIndex, stepNo, g_ITbl.mc_WELD_GA_LB)


    End Sub

End Class
