''' <summary>
''' A Windows form for editing per-axis robot limits: a minimum, a maximum and a third value for
''' each of 15 axes, plus one integer in TextBox10. On load, SetInit fills InitData from the global
''' robot attributes and register soft limits, and clsRbtIni.GetLanmevel then receives InitData and
''' auto_acc before the grid of labels and text boxes is built from them. Shared handlers keep each
''' box numeric while typing and reformat it when focus leaves. Button1 writes a numbered text file,
''' saves the values through clsRbtIni, writes a PTXT file and a config, runs an external converter,
''' then deletes the PTXT file and closes the form.
''' </summary>
Public Class frmRobotLimit
    Private Const COLUM_SIZE As Integer = 3
    ''' <summary>
    ''' First record number of the min/max lines in OutFile: 15 axes times 2 values gives records
    ''' 351 to 380.
    ''' </summary>
    Private Const LIMIT_ST_NO As Integer = 351
    ''' <summary>
    ''' First record number of the third-column lines in OutFile, so records 593 to 607 for the 15
    ''' axes.
    ''' </summary>
    Private Const AUTOSP_ST_NO As Integer = 593
    Private Const AUTO_ACCELS_NO As Integer = 666

    Private AxisName As String() =
        {"1軸[度]", "2軸[度]", "3軸[度]", "4軸[度]", "5軸[度]", "6軸[度]",
         "R軸[mm]", "S軸[mm]", "T軸[mm]", "U軸[度]", "V軸[度]", "W軸[度]",
         "J軸[度]", "K軸[度]", "L軸[度]"}
    Private AxisLabels As Label()
    Private DataText As TextBox(,)
    ''' <summary>
    ''' One row per entry of AxisName, in the same order, with columns min, max and the third value.
    ''' SetInit overwrites only rows 0 to 8 in columns 0 and 1, so every other cell starts from
    ''' these literals.
    ''' </summary>
    Private InitData As Double(,) = New Double(,) _
        {{0.0, 0.0, 60.0},
        {0.0, 0.0, 70.0},
        {0.0, 0.0, 70.0},
        {0.0, 0.0, 355.0},
        {0.0, 0.0, 345.0},
        {0.0, 0.0, 525.0},
        {0.0, 0.0, 100.0},
        {0.0, 0.0, 100.0},
        {0.0, 0.0, 100.0},
        {-180.0, 180.0, 24.0},
        {-180.0, 180.0, 24.0},
        {0.0, 0.0, 24.0},
        {0.0, 0.0, 24.0},
        {0.0, 0.0, 24.0},
        {0.0, 0.0, 24.0}}

    Private auto_acc As Integer = &H8C
    ''' <summary>
    ''' When True, Button1 names the PTXT file after the g_XmlIO file and writes it through
    ''' clsXmlProc instead of through frmRecorder.
    ''' </summary>
    Private m_AutoPro As Boolean = False
    Public WriteOnly Property SetAutoPro As Boolean
        Set(value As Boolean)
            m_AutoPro = value
        End Set
    End Property
    Private Sub frmRobotLimit_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        SetInit()
        Dim ini As New clsRbtIni
        ' Controls are built only after SetInit and GetLanmevel, so the text boxes show InitData and
        ' auto_acc as both left them.
        ini.GetLanmevel(InitData, auto_acc)
        Me.SuspendLayout()
        CreateAxisCntl()
        CreateDataCntl()
        Label5.Visible = False
        Me.ResumeLayout(False)
        Button1.Focus()
    End Sub
    Private Sub frmRobotLimit_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown
        Button1.Focus()
    End Sub
    Private Sub SetInit()
        Dim i As Integer

        ' Rows 0 to 5 take the joint min/max from the first attribute set, and rows 6 to 8 take
        ' the three soft-limit pairs.
        For i = 0 To 5
            InitData(i, 0) = g_RobotAttribute(0, i).min
            InitData(i, 1) = g_RobotAttribute(0, i).max
        Next

        For i = 0 To 2
            InitData(i + 6, 0) = g_RegData.SoftlimitMin(i)
            InitData(i + 6, 1) = g_RegData.SoftlimitMax(i)
        Next
    End Sub
    Private Sub CreateAxisCntl()
        ReDim AxisLabels(0 To AxisName.Length - 1)
        Dim pnt As New Point
        pnt = Label1.Location
        Dim siz As New Size
        siz = Label1.Size

        ' Each label is half the height of Label1 plus one pixel, and the rows step down by half
        ' that height, so neighbouring borders overlap by one pixel. For example, with Label1 at
        ' Y=10 and height 40, row 0 starts at 40 and row 1 at 60.
        For i As Integer = 0 To AxisName.Length - 1
            AxisLabels(i) = New Label
            AxisLabels(i).Name = "Label_" & (CInt(100 + i)).ToString
            AxisLabels(i).Text = AxisName(i)
            AxisLabels(i).Size = New Size(CInt(siz.Width), CInt(siz.Height / 2 + 1))
            AxisLabels(i).Left = pnt.X
            AxisLabels(i).Top = CInt(pnt.Y * 2 + siz.Height / 2 * (i + 1))
            AxisLabels(i).TextAlign = ContentAlignment.MiddleLeft
            AxisLabels(i).BorderStyle = BorderStyle.FixedSingle
            AxisLabels(i).Font = Label1.Font
        Next
        Me.Controls.AddRange(AxisLabels)
    End Sub
    Private Sub CreateDataCntl()
        ReDim DataText(0 To AxisName.Length - 1, 0 To COLUM_SIZE - 1)
        Dim colum(0 To COLUM_SIZE - 1) As Label
        colum(0) = Label2
        colum(1) = Label3
        colum(2) = Label4

        Dim pnt As New Point
        Dim siz As New Size
        Dim TabIndex As Integer = 1
        ' Rows line up with the axis labels, and the columns take their X position and width from
        ' the header labels Label2 to Label4. The tab index runs row by row, so Tab moves across a
        ' row before going to the next.
        For i As Integer = 0 To AxisName.Length - 1
            For k As Integer = 0 To COLUM_SIZE - 1
                DataText(i, k) = New TextBox
                pnt = colum(k).Location
                siz = colum(k).Size
                DataText(i, k).Name = "TextBox_" & CStr(TabIndex)
                DataText(i, k).Text = CStr(InitData(i, k).ToString("0.00"))
                DataText(i, k).Multiline = True
                DataText(i, k).Size = New Size(CInt(siz.Width), CInt(siz.Height / 2 + 1))
                DataText(i, k).Left = pnt.X
                DataText(i, k).Top = CInt(pnt.Y * 2 + siz.Height / 2 * (i + 1))
                DataText(i, k).BorderStyle = BorderStyle.FixedSingle
                DataText(i, k).Font = New Font("MS UI Gothic", 14)
                DataText(i, k).TextAlign = HorizontalAlignment.Right
                DataText(i, k).MaxLength = 11
                DataText(i, k).TabIndex = TabIndex
                ' Rows 11 to 14 can be viewed but not edited. Button1 still reads them for the
                ' PTXT data, and OutFile still writes them.
                If i > 10 Then
                    DataText(i, k).ReadOnly = True
                End If
                ' Places the caret after the text so that typing appends rather than inserts.
                DataText(i, k).Select(DataText(i, k).Text.Length, 0)
                TabIndex += 1
                AddHandler DataText(i, k).KeyPress, AddressOf TextBox_KeyPress
                AddHandler DataText(i, k).TextChanged, AddressOf TextBox_TextChang
                AddHandler DataText(i, k).LostFocus, AddressOf TextBox_LostFocus
                Me.Controls.Add(DataText(i, k))
            Next
        Next
        ' After the 45 boxes, the tab order goes to the group box, then Button1, then Button2.
        GroupBox1.TabIndex = TabIndex
        TextBox10.Text = CStr(auto_acc)
        TextBox10.Select(TextBox10.Text.Length, 0)
        AddHandler TextBox10.KeyPress, AddressOf TextBox_KeyPress
        AddHandler TextBox10.TextChanged, AddressOf TextBox10_TextChang
        AddHandler TextBox10.LostFocus, AddressOf TextBox10_LostFocus

        TabIndex += 1
        Button1.TabIndex = TabIndex
        TabIndex += 1
        Button2.TabIndex = TabIndex
    End Sub
    Private Sub TextBox_KeyPress(ByVal sender As Object,
                ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim tx As TextBox
        tx = CType(sender, TextBox) '送信者を変換

        ' Because the boxes are multiline, Enter would insert a line break. Setting Handled stops
        ' that, and the simulated Tab moves focus to the next box instead.
        If e.KeyChar = vbCr Then    'Enterキーが押されたとき
            SendKeys.Send("{TAB}")  'フォーカスを移動
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox_TextChang(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim tx As TextBox
        tx = CType(sender, TextBox)
        Dim bfr As String
        Dim buf As Double
        Dim len As Integer = tx.Text.Length
        ' An empty box or a lone minus sign is left as it is, so the user can clear a box or start
        ' typing a negative number.
        If len <= 0 Then                                              ' 数値取得無し
            Return
        End If
        If (len = 1 And tx.Text = "-") Then                            ' 負号単独
            Return
        End If
        ' When a keystroke makes the text unparsable, the last character is removed, for example
        ' "12a" becomes "12". Assigning Text raises this handler again, which checks the shortened
        ' text.
        If Not Double.TryParse(tx.Text, buf) Then ' 数値判定
            bfr = tx.Text.Substring(0, len - 1)
            tx.Text = bfr
            tx.Select(bfr.Length, 0)
        End If
    End Sub
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim tx As TextBox
        tx = CType(sender, TextBox)
        Dim buf As Double
        ' An empty box becomes "0.00", and any parsable text is rewritten with two decimals, for
        ' example "3.1" becomes "3.10". Text that still will not parse, such as a lone "-", is
        ' left unchanged.
        If String.IsNullOrEmpty(tx.Text) Then                       ' ヌル文字判定
            tx.Text = "0.00"                                        ' ０表示
        End If
        If Double.TryParse(tx.Text, buf) Then                       ' 文字列を取得できた
            tx.Text = Format(buf, "0.00")
        End If
    End Sub
    Private Sub TextBox10_TextChang(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim tx As TextBox
        tx = CType(sender, TextBox)
        Dim bfr As String
        Dim buf As Integer
        Dim len As Integer = tx.Text.Length
        If len <= 0 Then                                              ' 数値取得無し
            Return
        End If
        ' Works like TextBox_TextChang but allows only integers. With no exception for a lone
        ' minus sign, a typed "-" is removed at once.
        If Not Integer.TryParse(tx.Text, buf) Then ' 数値判定
            bfr = tx.Text.Substring(0, len - 1)
            tx.Text = bfr
            tx.Select(bfr.Length, 0)
        End If
    End Sub
    Private Sub TextBox10_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim tx As TextBox
        tx = CType(sender, TextBox)
        If String.IsNullOrEmpty(tx.Text) Then                       ' ヌル文字判定
            tx.Text = "0"                                        ' ０表示
        End If
    End Sub
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim cnf As New clsCrtConfig
        Dim prc As New clsProcess
        Dim lanmevelDir = My.Application.Info.DirectoryPath & "\BRIDAVELtoLANMEVEL\"
        Dim PtxtFile = lanmevelDir & "Job50000.txt"
        Dim ret As Boolean

        ' The steps run in order, and a failure at the file, PTXT or config stage closes the form
        ' without running the later steps.
        If Not OutFile(PtxtFile) Then
            Me.Close()
            Return
        End If

        Dim ini As New clsRbtIni
        ' Only rows 0 to 10 and the three columns are filled, so the read-only rows are not passed
        ' to PutLanmevel.
        Dim Data(0 To 11, 0 To 3) As String
        For i As Integer = 0 To 10
            For k As Integer = 0 To 2
                Data(i, k) = DataText(i, k).Text
            Next
        Next
        Dim aa As String = TextBox10.Text
        ini.PutLanmevel(Data, aa)

        Dim tmpDA As Double
        Dim tmpData(0 To 14, 0 To 1) As Double
        ' Takes the min and max of all 15 rows, with 0 in place of any text that will not parse.
        ' This array goes into the PTXT file.
        For i As Integer = 0 To 14
            For k As Integer = 0 To 1
                If Not Double.TryParse(DataText(i, k).Text, tmpDA) Then
                    tmpDA = 0
                End If
                tmpData(i, k) = tmpDA
            Next
        Next

        Dim recorder As frmRecorder = frmRecorder.Instance
        Dim recFile As String
        ' By default the PTXT file keeps the recorder's file name but sits in the converter
        ' directory.
        recFile = recorder.GetPtxtFile
        recFile = IO.Path.GetFileName(recFile)
        recFile = lanmevelDir & recFile
        Dim xml As clsXmlProc = clsXmlProc.Instance
        If m_AutoPro Then
            recFile = g_XmlIO.GetFileName
            recFile = IO.Path.GetFileNameWithoutExtension(recFile)
            recFile = lanmevelDir & recFile & ".PTXT"
            ret = xml.LanmevelPtxtWrite(recFile, tmpData)
        Else
            ret = recorder.LanmevelPtxtWrite(recFile, tmpData)
        End If

        If Not ret Then
            Me.Close()
            Return
        End If

        ret = cnf.CrtConfig(DataText, TextBox10.Text, recFile)

        If Not ret Then
            Me.Close()
            Return
        End If

        Dim mujinfile = lanmevelDir & "SysaDex.exe"
        Dim mujinconf = lanmevelDir & "SysaDex.conf"
        Dim retCode As Integer = prc.ProcStart(-1, mujinfile, mujinconf)
        Dim msg As String = Nothing
        ' A return code of 2 is treated as success. Code 1 shows a message naming the missing
        ' converter.
        Select Case retCode
            Case 1
                msg = "LANMEVEL3Dモデルコンバータが有りません。" & vbCrLf & mujinfile
                Exit Select
            Case 2
                retCode = 0
                Exit Select
        End Select
        ' The PTXT file is deleted on every path that reaches this line, whether or not the
        ' process succeeded.
        IO.File.Delete(recFile)
        If (0 <> retCode) Then
            MessageBox.Show(msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Return
        End If

        Me.Close()
    End Sub
    ''' <summary>
    ''' Returns False after showing an error if the file cannot be created or a write fails. In the
    ''' second case the writer is closed first.
    ''' </summary>
    Private Function OutFile(ByVal file As String) As Boolean
        Dim sw As System.IO.StreamWriter
        Dim data As String = ""
        Try
            sw = New System.IO.StreamWriter(file, False, System.Text.Encoding.Default)
        Catch ex As System.Exception
            MessageBox.Show("ファイル作成異常です。" & vbCrLf & file, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            OutFile = False
            Return OutFile
        End Try
        Dim indx As Integer
        indx = LIMIT_ST_NO
        Dim tmpData As Double
        Try
            For idx As Integer = 0 To AxisName.Length - 1
                For k As Integer = 0 To 1
                    If Not Double.TryParse(DataText(idx, k).Text, tmpData) Then
                        tmpData = 0
                    End If
                    ' Each line is a four-digit record number and a value with two decimals, for
                    ' example "No.0351 -180.00".
                    data = String.Format("No.{0:0000} ", indx)
                    data = data & Format(tmpData, "0.00")
                    sw.WriteLine(data)
                    indx += 1
                Next
            Next
            indx = AUTOSP_ST_NO
            For idx As Integer = 0 To AxisName.Length - 1
                If Not Double.TryParse(DataText(idx, 2).Text, tmpData) Then
                    tmpData = 0
                End If
                data = String.Format("No.{0:0000} ", indx)
                data = data & Format(tmpData, "0.00")
                sw.WriteLine(data)
                indx += 1
            Next
            indx = AUTO_ACCELS_NO
            ' The integer box is written as typed, without reformatting, and this line ends with a
            ' trailing space.
            data = String.Format("No.{0:0000} {1} ", indx, TextBox10.Text)
            sw.WriteLine(data)
        Catch ex As Exception
            sw.Close()
            MessageBox.Show("ファイル作成異常です。" & vbCrLf & file, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            OutFile = False
            Return OutFile
        End Try
        sw.Close()
        OutFile = True
        Return OutFile
    End Function
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
