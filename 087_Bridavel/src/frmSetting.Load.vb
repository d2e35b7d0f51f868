Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class frmSetting
    ' Opening the settings window shows the current settings (DisplayReg) with OK off until
    ' something changes; the colour buttons and the file menu change and keep them.

    Private Sub frmSetting_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        DisplayReg()
        cmdOK.Enabled = False
        ' The value handlers act only while the window is open (FormClosing clears it).
        g_DispCtrl.m_Setting = True
    End Sub

    ''' <summary>
    ''' A colour button takes a colour from the colour dialog into the setting DisplayReg shows on
    ''' it (same index), keeping the setting's alpha.
    ''' </summary>
    Private Sub cmdColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdColor.Click
        Dim Index As Short = cmdColor.GetIndex(eventSender)
        cdlSettingColor.Color = cmdColor(Index).BackColor
        If cdlSettingColor.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        cmdColor(Index).BackColor = cdlSettingColor.Color
        Dim ole As Long = System.Drawing.ColorTranslator.ToOle(cdlSettingColor.Color)
        With g_RegData
            Select Case Index
                Case 0 : .BackColor = GetD3DColor(ole, alphaOf(.BackColor))
                Case 1 : .AxisColor = GetD3DColor(ole, alphaOf(.AxisColor))
                Case 2 : .GridColor = GetD3DColor(ole, alphaOf(.GridColor))
                Case 3 : .CollisionColor = GetD3DColor(ole, alphaOf(.CollisionColor))
                Case 4 : .WireColor = GetD3DColor(ole, alphaOf(.WireColor))
                Case 5 : .TorchProjectionColor = GetD3DColor(ole, alphaOf(.TorchProjectionColor))
                Case 6, 7 : .MarkColor(Index - 6) = GetD3DColor(ole, alphaOf(.MarkColor(Index - 6)))
                Case 8 : .BoxCylinderColor = GetD3DColor(ole, alphaOf(.BoxCylinderColor))
                Case 9, 10 : .TouchMarkColor(Index - 9) = GetD3DColor(ole, alphaOf(.TouchMarkColor(Index - 9)))
                Case 11, 12 : .CableCoilColor(Index - 11) = GetD3DColor(ole, alphaOf(.CableCoilColor(Index - 11)))
                Case 13 : .WireWhileSearch = GetD3DColor(ole, alphaOf(.WireWhileSearch))
                Case 14 : .WireWhileWelding = GetD3DColor(ole, alphaOf(.WireWhileWelding))
                Case 15, 16 : .JointMarkColor(Index - 15) = GetD3DColor(ole, alphaOf(.JointMarkColor(Index - 15)))
                Case 17 : .JobMarkColor = GetD3DColor(ole, alphaOf(.JobMarkColor))
            End Select
        End With
        cmdOK.Enabled = True
    End Sub

    ''' <summary>The alpha byte of a stored "&amp;HAARRGGBB" colour (255 when it holds none).</summary>
    Private Function alphaOf(ByVal sColor As String) As Integer
        If Not VB.IsNumeric(sColor) Then Return 255
        Return CInt((CLng(sColor) >> 24) And &HFF)
    End Function

    ''' <summary>
    ''' The settings file menu: 0 reads a settings file into the settings, 2 saves them into the
    ''' model's settings file, 3 into a file chosen, 7 closes.
    ''' </summary>
    Private Sub mnSubFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnSubFile.Click
        Select Case mnSubFile.GetIndex(eventSender)
            Case 0
                cdlSettingOpen.Filter = "(*.INI)|*.INI"
                If cdlSettingOpen.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
                g_RegData.ReadRobotReg(cdlSettingOpen.FileName)
                DisplayReg()
                cmdOK.Enabled = True
            Case 2
                If m_IniPath = "" Then Exit Sub
                saveFile("")
                cmdOK.Enabled = False
            Case 3
                cdlSettingSave.Filter = "(*.INI)|*.INI"
                If cdlSettingSave.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
                saveFile(cdlSettingSave.FileName)
            Case 7
                Me.Close()
        End Select
    End Sub
End Class
