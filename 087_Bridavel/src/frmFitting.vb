' Shows the joint data of one weld line, lets the user pick gas, wire diameter, plate thickness
' and the lap-joint flag, and sends the matching weld-condition number to up to two robot
' controllers over TCP. The private constructor reads two comma-separated Shift_JIS files: one
' gives gas and wire pairs with their leading numbers and fills the combo boxes, the other gives
' condition numbers with display text. Setting WeldInfo stores the record and runs Display, which
' fills the labels and, field by field, either adopts the record's value or writes the control's
' current value back into it. The send button checks the inputs, builds a shape key, finds the
' condition with SearchWeldCondition and hands it to SendWeldNumber. BAngle must be set before
' WeldInfo, and Option Compare Text makes every = and <> string test here case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Net.Sockets
Imports System.IO
Imports System.Text
Friend Class frmFitting
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' One usable row of the gas/wire file: the first column, plus gas and wire taken from the
    ''' space-separated third column.
    ''' </summary>
    Private Structure GasWireInfo    'ガスIDに対するデータを格納する構造体
        Public Number As String    'ファイル先頭の数字
        Public Gas As String    'ガス
        Public Wire As String    'ワイヤ径
    End Structure
    ''' <summary>
    ''' One row of the condition file: the first column is the number to send, the second the text
    ''' that SearchWeldCondition matches against.
    ''' </summary>
    Private Structure WeldCondInfo    '溶接線IDに対するデータを格納する構造体
        Public WeldNo As String    '溶接条件番号
        Public Display As String    '表示データ
    End Structure

    Private Shared _instance As frmFitting

    '=== インスタンス ===============================
    Public Shared ReadOnly Property Instance() As frmFitting
        Get

            ' Closing a shown form disposes it, so a fresh form, with its files reloaded, is built
            ' whenever the cached one is gone.
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New frmFitting
            End If

            Return _instance
        End Get
    End Property

    ''' <summary>
    ''' Both lists are filled once, in the constructor, and only read afterwards.
    ''' </summary>
    Private gasWireList As New List(Of GasWireInfo)
    Private weldCondList As New List(Of WeldCondInfo)

    Private Sub New()
        InitializeComponent()

        'ガス、ワイヤ径ファイル、溶接条件ファイルの読込
        LoadGasWire()
        ' LoadGasWire runs after InitializeComponent because it fills the combo boxes.
        LoadWeldCondition()
    End Sub

    '=== 初期化処理 ===============================
    Private m_WeldNo As Integer
    ''' <summary>
    ''' The Single value is stored in an Integer field, so under Option Strict Off it is rounded on
    ''' set: 2.7 becomes 3 and 2.5 becomes 2.
    ''' </summary>
    Public Property WeldNo() As Single
        Get
            'UPGRADE_WARNING: オブジェクト m_WeldNo をプロパティの Get に戻す場所にコピーしてください。 詳細はこちらをクリックしてください: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
            WeldNo = m_WeldNo
        End Get
        Set(ByVal Value As Single)
            m_WeldNo = Value
        End Set
    End Property


    Private m_WeldLineInfo As frmView.WeldLineInfo    '溶接線情報
    ''' <summary>
    ''' The setter redraws at once; Load later blanks the value labels, so values only stay on
    ''' screen when this is set after the form has loaded.
    ''' </summary>
    Public Property WeldInfo() As frmView.WeldLineInfo
        Get
            WeldInfo = m_WeldLineInfo
        End Get
        Set(ByVal Value As frmView.WeldLineInfo)
            m_WeldLineInfo = Value
            Display()    '表示更新
            Me.Update()    'ちらつき防止
        End Set
    End Property

    'ロボットの溶接種類の種類―クリエイトの種類の種類
    Private shapeNameDef(,) As String = {{"Fillet", My.Resources.str6940}, {"Fillet", My.Resources.str6941}, {"Fillet", My.Resources.str6942}, {"I", My.Resources.str6943}, {"V", My.Resources.str6944}, {"U", My.Resources.str6945}, {"Bevel", My.Resources.str6946}, {"J", My.Resources.str6947}, {"Fillet+Bevel", My.Resources.str6948}, {"Fillet+J", My.Resources.str6949}, {"Fillet+V", My.Resources.str6950}, {"Fillet+I", My.Resources.str6951}, {"Fillet+Flare Bevel", My.Resources.str6952}, {"Flare V", My.Resources.str6953}, {"Both Flare Bevel", My.Resources.str6954}, {"Both bevel", My.Resources.str6955}, {"Both V", My.Resources.str6956}}
    ''' <summary>
    ''' Read by Display to tell the three Fillet variants apart; it has to be set before WeldInfo,
    ''' whose setter redraws.
    ''' </summary>
    Private m_BAngle As Single
    Public Property BAngle() As Single
        Get
            BAngle = m_BAngle
        End Get
        Set(ByVal Value As Single)
            m_BAngle = Value
        End Set
    End Property

    ''' <summary>
    ''' Sets captions from resources and clears the value fields; the global flag set at the end is
    ''' reset in FormClosing.
    ''' </summary>
    Private Sub frmFittingData_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Me.gbConstruction.Text = My.Resources.str6900
        Me.lblGasTitle.Text = My.Resources.str6901
        Me.lblWireDiameterTitle.Text = My.Resources.str6902

        Me.gbFitting.Text = My.Resources.str6910
        Me.lblWeldLineIdTitle.Text = My.Resources.str6911
        Me.lblShapeTitle.Text = My.Resources.str6912
        Me.lblLegLength1Title.Text = My.Resources.str6913
        Me.lblLegLength2Title.Text = My.Resources.str6914
        Me.lblRouteGapTitle.Text = My.Resources.str6915
        Me.lblGrooveAngleTitle.Text = My.Resources.str6916
        Me.lblPlateThicknessTitle.Text = My.Resources.str6917
        Me.chkLapJoint.Text = My.Resources.str6918
        Me.cmdSendController.Text = My.Resources.str6919

        Me.lblWeldLineId.Text = ""
        Me.lblShape.Text = ""
        Me.lblLegLength1.Text = ""
        Me.lblLegLength2.Text = ""
        Me.lblRouteGap.Text = ""
        Me.lblGrooveAngle.Text = ""
        Me.txtPlateThickness.Text = ""
        Me.chkLapJoint.Checked = False

        '溶接線名を強制的に表示
        g_DispCtrl.m_Fitting = True

    End Sub

    Private Sub frmFitting_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '溶接線名の表示をもとに戻す
        g_DispCtrl.m_Fitting = False
    End Sub

    '=== 表示更新 ===============================
    Private Sub Display()
        ' Becomes True when gas, wire or thickness came from the record, and then decides which
        ' way the lap-joint flag is copied.
        Dim inputed As Boolean = False

        'コンストラクションはXMLファイルの内容を初期値に採用する
        '値の無い場合のみ設定
        If String.IsNullOrEmpty(m_WeldLineInfo.CreoJoint.Gas) = True Then
            ' An empty record field takes the combo's current text, so a new weld line inherits
            ' the previous choice.
            m_WeldLineInfo.CreoJoint.Gas = Me.cboGas.Text
        Else
            ' Setting the text can raise SelectedIndexChanged, whose handler writes the same value
            ' back.
            Me.cboGas.Text = m_WeldLineInfo.CreoJoint.Gas
            inputed = True
        End If
        If String.IsNullOrEmpty(m_WeldLineInfo.CreoJoint.WireDiameter) = True Then
            m_WeldLineInfo.CreoJoint.WireDiameter = Me.cboWireDiameter.Text
        Else
            Me.cboWireDiameter.Text = m_WeldLineInfo.CreoJoint.WireDiameter
            inputed = True
        End If

        '溶接線ＩＤ
        'UPGRADE_WARNING: オブジェクト m_WeldLineInfo.WeldId の既定のプロパティを解決できませんでした。 詳細はこちらをクリックしてください: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        Me.lblWeldLineId.Text = m_WeldLineInfo.WeldId

        '形状（データを表示形式に変換）
        Dim shape As String = m_WeldLineInfo.CreoJoint.Shape
        Console.WriteLine("■継手データ ")
        Console.WriteLine("　形状（元）：" & m_WeldLineInfo.CreoJoint.Shape)
        Console.WriteLine("　B 角　　　：" & m_BAngle)

        ' The table holds 17 rows of two strings, so Length is 34 and idx runs from 0 to 16; only
        ' the first row whose first column matches, ignoring case, is used, and with no match the
        ' raw shape is shown.
        For idx As Integer = 0 To shapeNameDef.Length / 2 - 1
            If m_WeldLineInfo.CreoJoint.Shape.ToUpper = shapeNameDef(idx, 0).ToUpper Then
                If shapeNameDef(idx, 0) = "Fillet" Then
                    ' The angle is scaled by 100 to compare whole numbers: -85 gives -8500 and
                    ' selects row 0, -45 gives -4500 and selects row 1, while -75 (-7500) or any
                    ' positive angle falls through to row 2.
                    If CInt(BAngle * 100) <= -8000 And CInt(BAngle * 100) >= -9000 Then
                        '下向垂直隅肉
                        shape = shapeNameDef(0, 1)
                    ElseIf CInt(BAngle * 100) <= 0 And CInt(BAngle * 100) >= -7000 Then
                        '下向隅肉
                        shape = shapeNameDef(1, 1)
                    Else
                        '立向隅肉
                        shape = shapeNameDef(2, 1)
                    End If
                Else
                    'Fillet以外ならケースにない形状の場合shapeNameDef(x, 1)を選択する
                    shape = shapeNameDef(idx, 1)
                End If
                Exit For
            End If
        Next idx

        Console.WriteLine("　形状（変）：" & shape)
        Me.lblShape.Text = shape

        '脚長１
        If String.IsNullOrEmpty(m_WeldLineInfo.CreoJoint.LegLength1) Then
            ' An empty value is shown as "--" and the record is left as it is.
            Me.lblLegLength1.Text = "--"
        Else
            'UPGRADE_WARNING: オブジェクト m_WeldLineInfo.CreoJoint.LegLength1 をプロパティの Get に戻す場所にコピーしてください。 詳細はこちらをクリックしてください: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
            Me.lblLegLength1.Text = m_WeldLineInfo.CreoJoint.LegLength1
        End If

        '脚長２
        If String.IsNullOrEmpty(m_WeldLineInfo.CreoJoint.LegLength2) Then
            Me.lblLegLength2.Text = "--"
        Else
            'UPGRADE_WARNING: オブジェクト m_WeldLineInfo.CreoJoint.LegLength2 をプロパティの Get に戻す場所にコピーしてください。 詳細はこちらをクリックしてください: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
            Me.lblLegLength2.Text = m_WeldLineInfo.CreoJoint.LegLength2
        End If

        'ルートギャップ
        If String.IsNullOrEmpty(m_WeldLineInfo.CreoJoint.RouteGap) Then
            Me.lblRouteGap.Text = "--"
        Else
            'UPGRADE_WARNING: オブジェクト m_WeldLineInfo.CreoJoint.RouteGap をプロパティの Get に戻す場所にコピーしてください。 詳細はこちらをクリックしてください: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
            Me.lblRouteGap.Text = m_WeldLineInfo.CreoJoint.RouteGap
        End If

        '開先角度
        If String.IsNullOrEmpty(m_WeldLineInfo.CreoJoint.GrooveAngle) Then
            Me.lblGrooveAngle.Text = "--"
        Else
            'UPGRADE_WARNING: オブジェクト m_WeldLineInfo.CreoJoint.GrooveAngle をプロパティの Get に戻す場所にコピーしてください。 詳細はこちらをクリックしてください: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
            Me.lblGrooveAngle.Text = m_WeldLineInfo.CreoJoint.GrooveAngle
        End If

        '板厚
        If String.IsNullOrEmpty(m_WeldLineInfo.CreoJoint.PlateThickness) = True Then
            ' Plate thickness follows the same rule as gas and wire: fill the record when it is
            ' empty, otherwise show its value.
            m_WeldLineInfo.CreoJoint.PlateThickness = Me.txtPlateThickness.Text
        Else
            Me.txtPlateThickness.Text = m_WeldLineInfo.CreoJoint.PlateThickness
            inputed = True
        End If

        '形状：重ね継手かを示すフラグ
        If inputed = False Then
            ' With nothing from the record, the checkbox state is kept and copied in; otherwise
            ' the record's flag is shown, which raises CheckedChanged with the same value.
            m_WeldLineInfo.CreoJoint.IsLapJoint = Me.chkLapJoint.Checked
        Else
            Me.chkLapJoint.Checked = m_WeldLineInfo.CreoJoint.IsLapJoint
        End If
    End Sub

    ''' <summary>
    ''' Builds a format with pCount decimals, e.g. 2 gives "{0:0.00}", so "3.456" becomes "3.46";
    ''' zero or less keeps the value as parsed, and non-numeric text clears the box.
    ''' </summary>
    Private Sub formatTextVal(ByRef pCount As Short, ByRef txtVal As System.Windows.Forms.TextBox)
        '表示形式に変換するフォーマットを作成
        Dim format As String
        If pCount <= 0 Then
            format = "{0}"
        Else
            format = "{0:0."
            For i As Integer = 1 To pCount
                format = format & "0"
            Next
            format = format & "}"
        End If

        '入力文字の確認
        If IsNumeric(txtVal.Text) Then
            'UPGRADE_WARNING: オブジェクト format() をプロパティの Get に戻す場所にコピーしてください。 詳細はこちらをクリックしてください: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
            txtVal.Text = String.Format(format, Single.Parse(txtVal.Text))
        Else
            txtVal.Text = ""
        End If
    End Sub

    '=== コントローラへ送信 ===============================
    Private Sub cmdSendController_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSendController.Click
        ' Gas is checked first, then wire, then weld line ID; only the first missing item is
        ' reported.
        Dim errMsg As String = ""

        'データ確認１
        If String.IsNullOrEmpty(Me.cboGas.Text) Then
            errMsg = My.Resources.str6984
        ElseIf String.IsNullOrEmpty(Me.cboWireDiameter.Text) Then
            errMsg = My.Resources.str6985
        ElseIf String.IsNullOrEmpty(Me.lblWeldLineId.Text) Then
            errMsg = My.Resources.str6986
        End If

        If errMsg = "" Then
            '溶接条件番号の頭部分を取得
            Dim topNumber As String = ""
            ' The leading digit comes from the first entry matching both gas and wire; with no
            ' such pair it stays empty.
            For Each gasWire As GasWireInfo In gasWireList
                If cboGas.Text = gasWire.Gas And cboWireDiameter.Text = gasWire.Wire Then
                    topNumber = gasWire.Number
                    Exit For
                End If
            Next

            '継ぎ手データ
            Dim shapeArray(,) As String = {{My.Resources.str6970, My.Resources.str6971}, {My.Resources.str6972, My.Resources.str6973}, {My.Resources.str6974, My.Resources.str6975}, {My.Resources.str6976, My.Resources.str6977}}
            ' shapeArray pairs a keyword found in the shape label with the prefix that starts the
            ' search key.
            Dim shape As String = Me.lblShape.Text
            If Me.chkLapJoint.Checked = True Then
                ' A lap joint needs a plate thickness; the key is then the second row's prefix
                ' plus the trimmed thickness.
                If String.IsNullOrEmpty(Me.txtPlateThickness.Text) Then
                    frmMsgBox.Instance.Disp(My.Resources.str6987, MsgBoxStyle.Exclamation, "")
                    Exit Sub
                Else
                    shape = shapeArray(1, 1) & Me.txtPlateThickness.Text.Trim
                End If
            Else
                ' UBound gives the first dimension's upper bound, 3, so every row is tried; the
                ' first keyword found in the label picks how the key is built, and with none the
                ' label text itself is the key.
                For idx As Integer = 0 To UBound(shapeArray)
                    If shape.IndexOf(shapeArray(idx, 0)) >= 0 Then
                        Select Case shapeArray(idx, 0)
                            Case My.Resources.str6970, My.Resources.str6974
                                ' Rows 0 and 2 append the first leg length and "mm", row 1 the
                                ' plate thickness, row 3 the root gap, all from the stored record.
                                shape = shapeArray(idx, 1) & m_WeldLineInfo.CreoJoint.LegLength1 & "mm"
                            Case My.Resources.str6972
                                shape = shapeArray(idx, 1) & m_WeldLineInfo.CreoJoint.PlateThickness
                            Case My.Resources.str6976
                                shape = shapeArray(idx, 1) & m_WeldLineInfo.CreoJoint.RouteGap
                        End Select
                        Exit For
                    End If
                Next idx
            End If

            '溶接条件を探す
            Dim curWeldCond As String = SearchWeldCondition(topNumber, shape)
            ' An empty result means no row matched, so nothing is sent.
            If String.IsNullOrEmpty(curWeldCond) Then
                frmMsgBox.Instance.Disp(My.Resources.str6988, MsgBoxStyle.Exclamation, "")
            Else
                '溶接用番号を送信
                If SendWeldNumber(curWeldCond) Then
                    ' The condition number is inserted into the success or failure message.
                    frmMsgBox.Instance.Disp(String.Format(My.Resources.str6989, curWeldCond), MsgBoxStyle.Exclamation, "")
                Else
                    frmMsgBox.Instance.Disp(String.Format(My.Resources.str6990, curWeldCond), MsgBoxStyle.Exclamation, "")
                End If
            End If
        Else
            frmMsgBox.Instance.Disp(errMsg, MsgBoxStyle.Exclamation, "")
        End If
    End Sub

    ''' <summary>
    ''' The second parameter receives the whole shape key from the send button, not only a
    ''' thickness; the first match in file order wins.
    ''' </summary>
    Private Function SearchWeldCondition(ByVal topNumber As String, ByVal plateThickness As String) As String
        '重ね継ぎ手ではない
        If plateThickness = My.Resources.str6977 Then
            Return String.Empty
        End If

        'ファイルを検索
        For Each weldCond As WeldCondInfo In weldCondList
            ' Only rows whose number starts with topNumber are tried; each WeldNo needs at least
            ' one character for Substring to succeed.
            If weldCond.WeldNo.Substring(0, 1) = topNumber Then
                ' A key starting with the keyword of the second row must equal the whole display
                ' text before its first lowercase "t": for "12t", pos is 2, so the key must be
                ' "12"; a "t" in first position never matches.
                If plateThickness.IndexOf(My.Resources.str6972) = 0 Then
                    Dim pos As Integer = weldCond.Display.IndexOf("t")
                    If pos > 0 Then
                        If weldCond.Display.Substring(0, pos) = plateThickness Then
                            Return weldCond.WeldNo
                        End If
                    End If
                Else
                    ' For other keys the display text only has to start with the key.
                    If weldCond.Display.IndexOf(plateThickness) = 0 Then
                        Return weldCond.WeldNo
                    End If
                End If
            End If
        Next

        Return String.Empty
    End Function

    '溶接番号をコントローラへ送信
    Private Function SendWeldNumber(ByVal weldNumber As String) As Boolean
        ' The result stays False unless at least one robot is connected and acknowledges, so with
        ' no connected robot nothing is sent and False is returned.
        SendWeldNumber = False
        Try
            'ロボット１～２とTCP通信を行いデータ送信
            For robot As Integer = 0 To 1
                'ロボット接続チェック！
                If g_RegData.RobotConnect(robot) = "True" Then
                    ' A robot is tried only when its stored connect value is the text "True"; the
                    ' port comes from the shared setup.
                    Dim clntSrvIP As String = g_RegData.RobotIPAddr(robot)
                    Dim clntSrvPrt As Integer = CType(CWeldSetup.Instance.TcpPortNo, Integer)
                    Dim clnt As New TcpClient(clntSrvIP, clntSrvPrt)
                    'ネットワークストリームを取得
                    Dim ns As NetworkStream = clnt.GetStream()
                    Try
                        Console.WriteLine("ロボット({0}:{1})と接続({2}:{3})", _
                        DirectCast(clnt.Client.RemoteEndPoint, System.Net.IPEndPoint).Address, _
                        DirectCast(clnt.Client.RemoteEndPoint, System.Net.IPEndPoint).Port, _
                        DirectCast(clnt.Client.LocalEndPoint, System.Net.IPEndPoint).Address, _
                        DirectCast(clnt.Client.LocalEndPoint, System.Net.IPEndPoint).Port)

                        'タイムアウトの設定
                        ns.ReadTimeout = 5000
                        ' Reads and writes give up after 5 seconds and throw, which the outer
                        ' Catch reports.
                        ns.WriteTimeout = 5000

                        Dim sndByte As Byte
                        'データを送信する文字列を作成
                        '文字コードを指定する
                        Dim enc As Encoding = Encoding.UTF8
                        '文字列をByte型配列に変換
                        Dim sendLine As String = Chr(2) & Chr(4)
                        sendLine = sendLine & weldNumber
                        ' Frame: bytes 2 and 4, the UTF-8 condition number, byte 3, then one
                        ' checksum byte.
                        sendLine = sendLine & Chr(3)
                        Dim sendBytes As Byte() = enc.GetBytes(sendLine)
                        'チェックサムを計算
                        sndByte = 0
                        For i As Integer = 0 To sendBytes.Length - 1
                            ' The checksum is the sum of every frame byte kept to 8 bits: for "1"
                            ' the bytes 02 04 31 03 add up to 3A.
                            sndByte = CByte((CInt(sndByte) + sendBytes(i)) And &HFF)
                        Next
                        'データを送信する
                        '終端文字を増やす
                        ReDim Preserve sendBytes(sendBytes.Length)
                        ' ReDim with the old Length as upper bound adds exactly one slot, which
                        ' receives the checksum.
                        sendBytes(sendBytes.Length - 1) = sndByte
                        'すべてのデータが送信されるまでブロックされる
                        ns.Write(sendBytes, 0, sendBytes.Length)
                        Console.WriteLine(sendBytes)

                        Dim ms As New MemoryStream()
                        Dim resBytes(255) As Byte
                        Dim resSize As Integer = 0
                        'メッセージを受信する
                        resSize = ns.Read(resBytes, 0, resBytes.Length)
                        ' Exactly one reply byte equal to 6 counts as an acknowledgement; anything
                        ' else returns False at once, the Finally block still closes the stream
                        ' and client, and the other robot is not tried.
                        If resSize = 0 Or resSize > 1 Or resBytes(0) <> &H6 Then
                            '相手が接続を閉じた
                            '相手に通知することは何もない
                            Return False
                        End If
                        ms.Close()
                    Finally
                        ns.Close()
                        clnt.Close()
                    End Try
                    ' Set after each acknowledged robot, so True means every connected robot tried
                    ' so far answered.
                    SendWeldNumber = True
                End If
            Next
        Catch ex As Exception
            Console.WriteLine(ex.Message & vbCrLf & ex.StackTrace)
            ' Any error, such as a refused connection or a timeout, is shown to the user and turns
            ' the result into False.
            frmMsgBox.Instance.Disp(ex.Message, MsgBoxStyle.Exclamation, "")
            SendWeldNumber = False
        End Try
    End Function

    Private Sub txtPlateThickness_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPlateThickness.Leave
        ' The raw text is stored without formatting, and an empty box stores an empty thickness.
        m_WeldLineInfo.CreoJoint.PlateThickness = Me.txtPlateThickness.Text
    End Sub

    ''' <summary>
    ''' Combos are cleared before the file check, so a missing file leaves them empty and
    ''' gasWireList unfilled.
    ''' </summary>
    Private Sub LoadGasWire()
        Dim fileName As String = My.Resources.str6908
        Dim gaslist As New List(Of String)
        Dim wirelist As New List(Of String)

        Me.cboGas.Items.Clear()
        Me.cboWireDiameter.Items.Clear()

        'ファイルがない場合はスキップ
        If System.IO.File.Exists(fileName) = False Then
            Exit Sub
        End If

        '読込開始(カンマ区切りのテキストファイル）
        Dim strBuf As String
        Dim strTempVal() As String
        Dim strTemp2Val() As String
        Using sr As New System.IO.StreamReader(fileName, System.Text.Encoding.GetEncoding("Shift_JIS"))
            Do While sr.Peek() <> -1
                strBuf = sr.ReadLine()
                strTempVal = Split(strBuf, ",")
                ' A row needs a third column containing a space: for 3,1,"Ar 1.2" the number is
                ' "3", gas "Ar" and wire "1.2" once the quotes are removed.
                If strTempVal.Length > 2 Then
                    strTemp2Val = Split(strTempVal(2), " ")    '名称に半角スペースがある可能性あり
                    If strTemp2Val.Length > 1 Then
                        ' The second column is converted to a number for this test, so "1" and
                        ' "1.0" both pass and non-numeric text raises a conversion error.
                        If strTempVal(1) <> 1 Then Continue Do    '未使用設定の場合は対象外
                        Dim gaswire As GasWireInfo
                        gaswire.Number = strTempVal(0)
                        gaswire.Gas = strTemp2Val(0).Replace("""", "")
                        gaswire.Wire = strTemp2Val(1).Replace("""", "")
                        gasWireList.Add(gaswire)

                        'コンボボックス用にガス、ワイヤー径の一覧を作成（重複を除く）
                        gaslist.Add(gaswire.Gas)
                        wirelist.Add(gaswire.Wire)
                    End If
                End If
            Loop
        End Using
        ' Both lists are sorted separately and have equal length, so one loop removes adjacent
        ' duplicates from each; the blank first entry allows no selection.
        gaslist.Sort()
        wirelist.Sort()

        'コンボボックスに設定
        Dim prevG As String = ""
        Dim prevW As String = ""
        Me.cboGas.Items.Add("")
        Me.cboWireDiameter.Items.Add("")
        For i As Integer = 0 To gaslist.Count - 1
            If prevG <> gaslist(i) Then
                Me.cboGas.Items.Add(gaslist(i))
                prevG = gaslist(i)
            End If
            If prevW <> wirelist(i) Then
                Me.cboWireDiameter.Items.Add(wirelist(i))
                prevW = wirelist(i)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Every line needs a comma, otherwise reading the second column fails; quotes are stripped
    ''' from both columns.
    ''' </summary>
    Private Sub LoadWeldCondition()
        Dim fileName As String = My.Resources.str6909

        'ファイルがない場合はスキップ
        If System.IO.File.Exists(fileName) = False Then
            Exit Sub
        End If

        '読込開始(カンマ区切りのテキストファイル）
        Dim strBuf As String
        Dim strTempVal() As String
        Using sr As New System.IO.StreamReader(fileName, System.Text.Encoding.GetEncoding("Shift_JIS"))
            Do While sr.Peek() <> -1
                strBuf = sr.ReadLine()
                strTempVal = Split(strBuf, ",")
                Dim weldcond As WeldCondInfo
                weldcond.WeldNo = strTempVal(0).Replace("""", "")
                weldcond.Display = strTempVal(1).Replace("""", "")
                Me.weldCondList.Add(weldcond)
            Loop
        End Using
    End Sub

    Private Sub cboGas_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboGas.SelectedIndexChanged
        ' Each change to gas, wire or the lap-joint flag is written straight back into the stored
        ' record, including changes made by Display.
        m_WeldLineInfo.CreoJoint.Gas = cboGas.Text
    End Sub

    Private Sub cboWireDiameter_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboWireDiameter.SelectedIndexChanged
        m_WeldLineInfo.CreoJoint.WireDiameter = cboWireDiameter.Text
    End Sub

    Private Sub chkLapJoint_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkLapJoint.CheckedChanged
        m_WeldLineInfo.CreoJoint.IsLapJoint = chkLapJoint.Checked
    End Sub


End Class
