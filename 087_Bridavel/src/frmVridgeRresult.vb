''' <summary>
''' Shows the result of the weld conversion: it reads each weld entry from the shared clsVridgeRdata
''' instance, counts those whose Result is set, and reports a success rate weighted by weld weight
''' rather than a plain count ratio.
''' </summary>
Public Class frmVridgeRresult

    Private Sub frmVridgeRresult_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim weld As New clsVridgeRdata.ST_WELD
        Dim cnt As Integer = 0
        Dim Num As Double = 0
        Dim Devide As Double = 0
        Dim str As String

        SetForm()

        For i As Integer = 0 To clsVridgeRdata.Instance.GetWeldCnt - 1
            clsVridgeRdata.Instance.GetWeldList(i, weld)
            If weld.Result Then
                cnt += 1
                Num += weld.weight
            End If
            ' Every weld's weight goes into the divisor, whether it succeeded or not; for example,
            ' weights 2 and 3 with only the first succeeding give 40.0 %.
            Devide += weld.weight
        Next

        str = ""
        ' 成功本数/溶接本数設定
        str = cnt.ToString + " / " + clsVridgeRdata.Instance.GetWeldCnt.ToString
        LabelCnt.Text = str

        '成功パーセント表示
        str = (If(Devide = 0, 0.0, Num / Devide) * 100).ToString("0.0") + " %"
        ' A zero total weight shows 0.0 % rather than dividing by zero.
        LabelPar.Text = str

    End Sub

    Private Sub SetForm()

        Me.Text = My.Resources.ResourceManager.GetString("FA_VridgeRresult_01")
        Label1.Text = My.Resources.ResourceManager.GetString("FA_VridgeRresult_02")
        Label2.Text = My.Resources.ResourceManager.GetString("FA_VridgeRresult_03")

    End Sub

    Private Sub ButOk_Click(sender As Object, e As EventArgs) Handles ButOk.Click
        Me.Close()
    End Sub
End Class
