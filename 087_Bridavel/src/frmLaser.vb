' Singleton dialog that collects a laser sensor's robot mounting and tool-centre-point values and
' writes them as a small tool file. The robot types come from robot.csv in the application folder:
' initData fills the combo box, and each change of selection rereads the file to load that type's
' mount position and offset and to reset the six inputs. ReadTool restores an earlier entry by
' finding a numbered element in an existing tool file and replaying its '###LSensInfo### row
' through setRobotInfo. It then sets m_bInit, so the Load that follows keeps that state instead of
' reloading. OK runs getData and then createToolFile, which writes a temporary file whose path is
' exposed through ModelPath; Cancel, or OK with bad input or a failed write, leaves ModelPath
' empty. Option Compare Text makes the string equality tests here, such as the robot-type match,
' case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports Microsoft.DirectX

Friend Class frmLaser
    Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Values for the chosen robot. mntoff and mntpos come from the matching robot.csv row. tcppos
	''' and tcpang are filled from the six text boxes by getData, with tcpang held in radians and
	''' tcppos.Z already reduced by mntoff.
	''' </summary>
	Private Structure RobotInfo
		Dim typenaeme As String
		Dim mntoff As Single
        Dim mntpos As Vector3
        Dim tcppos As Vector3
        Dim tcpang As Vector3
	End Structure
	'--- レーザーセンサ入力フォーム(Singleton) ---
	Private Shared _instance As frmLaser
	
	''' <summary>
	''' Set once ReadTool has read a file. While it is set, initData returns at once and Load leaves
	''' the check box as ReadTool set it, so the restored values survive the form being shown; OK
	''' and Cancel clear it.
	''' </summary>
	Private m_bInit As Boolean
	Private m_RobotInfo As RobotInfo
    ''' <summary>
    ''' Sensor-to-robot transform, rebuilt each time a robot type row is matched in
    ''' cboRobot_SelectedIndexChanged.
    ''' </summary>
    Private m_RobotMatrix As Matrix
    Private m_bAlign As Boolean
    ''' <summary>
    ''' Written into the tool file as a "55," row only while m_bAlign is set; ClearAlign drops the
    ''' flag but leaves the matrix as it was.
    ''' </summary>
    Private m_AlignMatrix As Matrix

    ''' <summary>
    ''' Path of the tool file written by OK. It is emptied at the start of OK and by Cancel, so an
    ''' empty value tells the caller that no file was produced.
    ''' </summary>
    Private m_ModelPath As String

    '=========================================================================
    '機　能： インスタンスプロパティ（Singleton）
    '返　値： 無し
    '機能説明： 
    '   フォームのインスタンス生成を一元化するためのインスタンスプロパティです。
    '   一度インスタンスプロパティにより生成されたインスタンスは、プロパティ
    '   から参照され続けます。
    'パラメータ説明：
    '   無し
    '備　考：
    '   
    '=========================================================================
    Public Shared ReadOnly Property Instance() As frmLaser
        Get
            'まだフォームのインスタンスが生成されていない場合、または、すでに
            'フォームがアンロードされている場合、フォームのインスタンスを生成
            'する。フォームがアンロードされていない場合、すでに作成されている
            '（前に作成した）インスタンスを返す。
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                ' A disposed form cannot be shown again, so a closed dialog is replaced by a fresh
                ' instance whose fields start at their defaults, including m_bInit False.
                _instance = New frmLaser
            End If
            Instance = _instance
        End Get
    End Property

    Public ReadOnly Property ModelPath() As String
        Get
            ModelPath = m_ModelPath
        End Get
    End Property

    Public ReadOnly Property bAlign() As Boolean
        Get
            bAlign = m_bAlign
        End Get
    End Property

    Public ReadOnly Property AlignMatrix() As Matrix
        Get
            AlignMatrix = m_AlignMatrix
        End Get
    End Property

    '=========================================================================
    '機　能： 選択された工具情報を戻します。
    '返　値： ロボット情報が読み込まれた場合 True
    '機能説明： 
    '   指定された工具ファイルより情報を獲得する。
    '
    'パラメータ説明：
    '   fPath(i) -       ファイル名称
    '   pNo(i)   -       工具番号
    '備　考：
    '=========================================================================
    Public Function ReadTool(ByRef fPath As String, ByRef pNo As Integer) As Boolean
        ' Elements in the file are separated by rows starting with "0,", and idxF counts those
        ' rows. Only the rows after the pNo-th such row, up to the next one, are examined; with
        ' pNo = 2, for example, reading starts after the second "0," row and stops at the third.
        ' Within that element, "55," rows are chained into toolMat, and the first '###LSensInfo###
        ' row supplies the robot values and ends the scan.
        Dim fp As System.IO.StreamReader = Nothing
        Dim idxF As Integer
        Dim toolMat As Matrix, modelMat As Matrix
        Dim sTag As String, sr As String
        Dim Val As Object, bAttr As Boolean, bTp As Boolean
        ReadTool = False '読込失敗

        '工具初期化
        initData()

        ' A missing file returns False before m_bInit is set, so a later Load still fills the
        ' dialog from robot.csv as usual.
        If Not System.IO.File.Exists(fPath) Then
            'ファイルが存在しない場合はなにもしない
            Exit Function
        End If

        fp = New System.IO.StreamReader(fPath)
        sTag = "'###LSensInfo###"
        '### ファイルの最後までループ ###
        Do While fp.Peek <> -1
            sr = fp.ReadLine()
            ' The counter starts at 0 and is raised by the "0," row itself, so that header row is
            ' never examined as part of element pNo.
            If "0," = VB.Left(sr, 2) Then
                '要素追加インデックス設定
                idxF = idxF + 1
            ElseIf idxF = pNo Then
                '登録済ファイルに該当する工具が存在する場合
                ' -> 修正図形(重複)として扱う
                If "55," = VB.Left(sr, 3) Then
                    ' toolMat starts as the identity at the element's first "55," row, so one row
                    ' yields exactly that matrix and several rows are multiplied together in file
                    ' order.
                    If Not bAttr Then
                        bAttr = True
                        toolMat = Matrix.Identity
                    End If

                    ' Each matrix cell is taken from the column that mdlGlobal.enMf names, and
                    ' Option Strict Off converts the text fields to Single on assignment.
                    Val = Split(sr, ",")
                    'DirectX.Matrix用値設定
                    modelMat.M11 = Val(mdlGlobal.enMf.m11)
                    modelMat.M12 = Val(mdlGlobal.enMf.m12)
                    modelMat.M13 = Val(mdlGlobal.enMf.m13)
                    modelMat.M14 = Val(mdlGlobal.enMf.m14)
                    modelMat.M21 = Val(mdlGlobal.enMf.m21)
                    modelMat.M22 = Val(mdlGlobal.enMf.m22)
                    modelMat.M23 = Val(mdlGlobal.enMf.m23)
                    modelMat.M24 = Val(mdlGlobal.enMf.m24)
                    modelMat.M31 = Val(mdlGlobal.enMf.m31)
                    modelMat.M32 = Val(mdlGlobal.enMf.m32)
                    modelMat.M33 = Val(mdlGlobal.enMf.m33)
                    modelMat.M34 = Val(mdlGlobal.enMf.m34)
                    modelMat.M41 = Val(mdlGlobal.enMf.m41)
                    modelMat.M42 = Val(mdlGlobal.enMf.m42)
                    modelMat.M43 = Val(mdlGlobal.enMf.m43)
                    modelMat.M44 = Val(mdlGlobal.enMf.m44)

                    'PivotMatrix取得
                    toolMat = Matrix.Multiply(modelMat, toolMat)
                ElseIf InStr(1, sr, sTag, CompareMethod.Text) = 1 Then
                    '工具コメント判定
                    sr = Mid(sr, Len(sTag) + 1)
                    'ロボット情報更新
                    setRobotInfo(sr)
                    'ロボット情報が読み込まれた
                    bTp = True
                    ' Only the first info row of the element is used; nothing after it, including
                    ' later "55," rows, is read.
                    Exit Do '工具情報取得完了
                End If
            End If
        Loop
        fp.Close()
        ' After a load the robot fields are locked and the check box cleared, so the restored
        ' values stay read-only until the user ticks the box, which enables them again through
        ' chkRobot_CheckStateChanged.
        chkRobot.CheckState = System.Windows.Forms.CheckState.Unchecked
        cboRobot.Enabled = False
        For idxF = 0 To 5
            txtRobot(idxF).Enabled = False
            lblRobot(idxF + 1).Enabled = False
        Next
        '###返却値(工具選択成功時　True)###
        ReadTool = bTp
        fp = Nothing

        ' Set even when no info row was found, so Load keeps whatever combo state ReadTool
        ' produced.
        m_bInit = True
    End Function

    '=========================================================================
    '機　能： アライン情報を消去します。
    '返　値： 無し
    '機能説明： 
    '   なし
    '
    'パラメータ説明：
    '   なし
    '
    '備　考：
    '=========================================================================
    Public Sub ClearAlign()
        m_bAlign = False
    End Sub

    Private Sub frmLaser_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim idx As Int16
        '文字列設定
        With Me
            .Text = My.Resources.str4460
            fraRobot.Text = My.Resources.str4461
            For idx = 0 To 6
                ' Labels 0 to 6 take consecutive resource strings, str4463 for label 0 up to
                ' str4469 for label 6.
                lblRobot(idx).Text = My.Resources.ResourceManager.GetString("str" & CStr(4463 + idx))
            Next
            chkRobot.Text = My.Resources.str4462
            cmdOK.Text = My.Resources.str4470
            cmdCancel.Text = My.Resources.str4471
        End With

        'ロボット情報を現在設定値に設定
        If Not m_bInit Then
            ' On a fresh open the robot fields start editable; after ReadTool the check box stays
            ' as ReadTool left it.
            chkRobot.CheckState = System.Windows.Forms.CheckState.Checked
        End If

        ' Does nothing after ReadTool, because initData returns while m_bInit is set.
        initData()
    End Sub

    '=========================================================================
    '機　能： ロボットタイプを初期化します。
    '返　値： 無し
    '機能説明： 
    '   robot.csvに登録されたロボットタイプをコンボボックスにて参照可能とする。
    '   尚、ファイルが存在しない場合はエラーメッセージを表示する。
    '
    '   前提：m_bInitによる前回の状態保持
    '
    'パラメータ説明：
    '   なし
    '
    '備　考：
    '   先頭が"#"の行は読み飛ばす。空行でファイル終端とする。
    '=========================================================================
    Private Sub initData()
        ' Returning here keeps the combo items and selection chosen by ReadTool. Reloading would
        ' reset the selection and, through SelectedIndexChanged, set the six inputs back to zero.
        If m_bInit Then
            Exit Sub '前回の状態を復元
        End If

        Dim fp As System.IO.StreamReader = Nothing
        Dim sr As String, sWk As Object
        '=== 前処理 ===
        If Not System.IO.File.Exists(My.Application.Info.DirectoryPath & "\robot.csv") Then
            Call frmMsgBox.Instance.Disp(My.Resources.str9029, MsgBoxStyle.Critical, "") 'エラーメッセージ
            Exit Sub
        End If
        'ロボット座標情報初期化
        cboRobot.Items.Clear()
        'ロボット座標情報ファイル読込
        fp = New System.IO.StreamReader(My.Application.Info.DirectoryPath & "\robot.csv")
        '### ファイルの最後までループ ###
        Do While fp.Peek <> -1
            ' Lines are trimmed first, so a line of only spaces also ends the read, and rows after
            ' the first blank line are ignored.
            sr = Trim(fp.ReadLine())
            'ファイル終端
            If sr = "" Then Exit Do
            sWk = Split(sr, ",")

            ' A row becomes a combo entry only if it does not start with '#' and has at least
            ' three comma-separated fields (UBound of 2 or more); "R1,a,b" is listed, for example,
            ' but "R1,a" is not.
            If Not ("#" = VB.Left(sr, 1)) And UBound(sWk) > 1 Then
                'ロボットタイプ
                cboRobot.Items.Add(sWk(0))
            End If
        Loop

        fp.Close()
        ' Selecting the first entry raises cboRobot_SelectedIndexChanged, which loads that type's
        ' mount data and resets the inputs.
        cboRobot.SelectedIndex = 0
        fp = Nothing
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim vModelPath As String
        m_ModelPath = ""

        ' On a validation failure the dialog stays open, with focus on the bad box and ModelPath
        ' still empty.
        If Not getData() Then Exit Sub
        ' The file name comes from mdlFunc.GetDate under mdlGlobal.g_TempFolder; createToolFile
        ' removes any file already at that path.
        vModelPath = mdlGlobal.g_TempFolder & "\" & mdlFunc.GetDate() & ".tmp"
        If Not createToolFile(vModelPath) Then Exit Sub
        m_ModelPath = vModelPath

        ' frmMake is marked as editing only after the file was written.
        frmMake.Instance.Editing = True
        ' Clearing m_bInit makes the next Load start from robot.csv again.
        m_bInit = False
        '処理を終了する

        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        m_ModelPath = ""
        m_bInit = False
        '入力フォームを閉じる
        Me.Close()
    End Sub

    '=========================================================================
    '機　能： 選択されたロボット情報の値を取得します。
    '返　値： 無し
    '機能説明： 
    '   選択されたロボットタイプをrobot.csvより検索し、取付位置とオフセット
    '   を取得してロボット変換行列を設定します。
    '   ※該当するロボットタイプが存在する場合、入力値には０が代入される
    '
    'パラメータ説明：
    '   なし
    '
    '備　考：
    '   
    '=========================================================================
    Private Sub cboRobot_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboRobot.SelectedIndexChanged
        ' Rescans robot.csv for the row whose first field equals the combo text, a
        ' case-insensitive match under Option Compare Text. Any error, including a matched row too
        ' short for sWk(5), jumps to the error label, which shows the message and closes the
        ' reader.
        Dim fp As System.IO.StreamReader = Nothing
        Dim sr As String
        Dim sWk() As String
        Dim i As Integer, bchk As Boolean
        On Error GoTo cboRobot_p_GotFocus_Error

        '想定ファイルが存在しない
        If Dir(My.Application.Info.DirectoryPath & "\robot.csv") = "" Then
            Call frmMsgBox.Instance.Disp(My.Resources.str9029, MsgBoxStyle.Critical, "") 'エラーメッセージ
            Exit Sub
        End If

        fp = New System.IO.StreamReader(My.Application.Info.DirectoryPath & "\robot.csv")
        '### ファイルの最後までループ ###
        Do While fp.Peek <> -1
            sr = Trim(fp.ReadLine())
            ' Like initData, the scan stops at the first blank line.
            If sr = "" Then Exit Do
            sWk = Split(sr, ",")

            If Not ("#" = VB.Left(sr, 1)) And UBound(sWk) > 1 Then
                If cboRobot.Text = sWk(0) Then
                    bchk = True
                    Exit Do
                End If
            End If
        Loop

        ' When no row matches, the inputs and mount data keep their previous values.
        If bchk Then
            '座標設定
            For i = 0 To 5
                txtRobot(i).Text = "0"
            Next
            ' Each box is set to "0" and then formatted to one decimal, giving "0.0". setRobotInfo
            ' depends on this reset happening before it writes the file values.
            For i = 0 To 5
                formatTextVal(1, txtRobot(i))
            Next

            'ロボット情報(cboRobot)取得
            With m_RobotInfo
                ' Fields 2, 4 and 3 go to X, Y and Z in that order, so a row "R1,x,100,200,300,50"
                ' gives mntpos (100, 300, 200) and mntoff 50. The strings are converted to Single
                ' implicitly.
                .mntpos = New Vector3(sWk(2), sWk(4), sWk(3))
                .mntoff = sWk(5)

                'ロボット変換行列設定
                '(センサ座標系(X-前, Y-左, Z-上)　⇒　ロボット座標系)
                m_RobotMatrix = Matrix.RotationZ(Math.PI)
                ' Matrix.Multiply(a, b) applies a first under the DirectX row-vector convention,
                ' so points are turned half a turn about Z, then a quarter turn about Y, then
                ' moved by the mount position.
                Dim mat As Matrix = Matrix.RotationY(-Math.PI / 2)
                m_RobotMatrix = Matrix.Multiply(m_RobotMatrix, mat)
                mat = Matrix.Translation(.mntpos.X, .mntpos.Y, .mntpos.Z)
                m_RobotMatrix = Matrix.Multiply(m_RobotMatrix, mat)
            End With
        End If

' Normal completion arrives here with Err.Number 0, so only the reader is closed.
cboRobot_p_GotFocus_Resume:
        '処理結果チェック
        If Err.Number Then
            Call frmMsgBox.Instance.Disp(Err.Description, MsgBoxStyle.Critical, "")
            Err.Clear()
        End If
        '==========================
        '後処理
        '==========================
        If Not fp Is Nothing Then
            fp.Close()
        End If
        fp = Nothing
        Exit Sub
' Runs the same message and cleanup as the resume label, then falls out of the Sub.
cboRobot_p_GotFocus_Error:
        'エラー処理
        '処理結果チェック
        If Err.Number Then
            Call frmMsgBox.Instance.Disp(Err.Description, MsgBoxStyle.Critical, "")
            Err.Clear()
        End If
        '==========================
        '後処理
        '==========================
        If Not fp Is Nothing Then
            fp.Close()
        End If
        fp = Nothing
    End Sub

    '=========================================================================
    '機　能： データ入力フォームを初期化します。
    '返　値： 無し
    '機能説明： 
    '   取得した情報に基づきロボットタイプと入力値を設定します。
    '
    'パラメータ説明：
    '   sData(i) - カンマ区切りのロボット情報
    '
    '備　考：
    '   
    '=========================================================================
    Private Sub setRobotInfo(ByRef sData As String)
        ' sData is the text after the tag, as written by getRobotInfo: the type name followed by
        ' the six input values.
        Dim val As Object
        Dim i As Int16
        val = Split(sData, ",")
        ' Padding to 21 elements lets a short line still be indexed up to val(6). Padded entries
        ' are empty, so their boxes format to "0.0", and any fields past the 21st are cut off.
        ReDim Preserve val(20)

        '対象工具検索
        For i = 0 To cboRobot.Items.Count - 1
            ' Selecting the type fires cboRobot_SelectedIndexChanged, which resets the boxes, so
            ' the values are written only after this loop. If the type is not in the combo, the
            ' current selection stays.
            If VB6.GetItemString(cboRobot, i) = val(0) Then
                cboRobot.SelectedIndex = i
                Exit For
            End If
        Next

        '値格納
        For i = 0 To 5
            ' Fields 1 to 6 fill boxes 0 to 5, each shown with one decimal.
            txtRobot(i).Text = val(i + 1)
            formatTextVal(1, txtRobot(i))
        Next
    End Sub
    '=========================================================================
    '機　能： 画面コントロールの状態を設定値分格納し文字列で返します。
    '返　値： 画面コントロールの状態
    '機能説明： 
    '   ロボットタイプと各入力値をカンマにて区分けし、続けて空の項目を
    '   ６つ付加する。
    '
    'パラメータ説明：
    '   なし
    '
    '備　考：
    '   
    '=========================================================================
    Private Function getRobotInfo() As String
        ' Builds the type, the six box values and then six empty fields, for example
        ' "R1,1.0,2.0,3.0,0.0,0.0,0.0,,,,,,". These 13 fields are read back by position in
        ' setRobotInfo.
        Dim i As Int16
        getRobotInfo = cboRobot.Text

        For i = 0 To 5
            getRobotInfo = getRobotInfo & "," & txtRobot(i).Text
        Next
        For i = 1 To 6
            getRobotInfo = getRobotInfo & ","
        Next
    End Function

    '=========================================================================
    '機　能： 入力フォームで"寸法修正チェックボックス"が選択された場合の処理になります。
    '返　値： 無し
    '機能説明： 
    '   フォームコントロールのベースとなる項目"寸法修正チェックボックス"の状態
    '   より他の項目の有効/無効を設定します
    '
    'パラメータ説明：
    '   なし
    '
    '備　考：
    '   寸法修正チェックボックスがチェックされた場合
    '                変更可とする
    '   寸法修正チェックボックスの選択が解除された場合
    '                変更不可とする
    '=========================================================================
    Private Sub chkRobot_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRobot.CheckStateChanged
        Dim i As Int16
        '対象項目＝寸法を修正する場合は操作可
        Dim bchk As Boolean
        If (chkRobot.CheckState = System.Windows.Forms.CheckState.Checked) Then
            bchk = True
        Else
            bchk = False
        End If

        ' lblRobot(0) is not toggled; only labels 1 to 6, which pair with boxes 0 to 5, follow the
        ' check box.
        cboRobot.Enabled = bchk
        For i = 0 To 5
            txtRobot(i).Enabled = bchk
            lblRobot(i + 1).Enabled = bchk
        Next
    End Sub

    '=========================================================================
    '機　能： テキストボックスの数値書式を整えます。
    '返　値： 無し
    '機能説明： 
    '   テキストボックスの値を指定された小数点以下桁数でフォーマットします。
    '   また、入力値が数値ではない場合は０を格納します。
    '
    'パラメータ説明：
    '   pCount(i)      - 小数点以下桁数
    '   txtVal(i/o)    - 処理対象となるテキストボックス
    '
    '備　考：
    '
    '=========================================================================
    Private Sub formatTextVal(ByRef pCount As Short, ByRef txtVal As System.Windows.Forms.TextBox)
        Dim fCount As String
        Dim dData As Double
        Dim i As Int16

        '変数初期化
        If pCount <= 0 Then
            fCount = "0"
        Else
            ' pCount 1 builds "0.0" and 3 builds "0.000"; zero or less gives "0", which shows
            ' whole numbers.
            fCount = "0."
            For i = 1 To pCount
                fCount = fCount & "0"
            Next i
        End If

        dData = 0
        ' Text that IsNumeric rejects, such as an empty box, becomes 0, so "abc" with pCount 1
        ' ends as "0.0", while "2.46" ends as "2.5".
        If IsNumeric(txtVal.Text) Then
            dData = Double.Parse(txtVal.Text)
        End If
        txtVal.Text = dData.ToString(fCount)
    End Sub

    '=========================================================================
    '機　能： データ入力フォームに入力された値の再取得を行います。
    '返　値： 成功：True　失敗：False
    '機能説明： 
    '   入力された座標と角度をロボット情報に設定する。
    '
    'パラメータ説明：
    '   なし
    '
    '備　考：
    '   
    '=========================================================================
    Private Function getData() As Boolean
        ' Reads the six boxes in order and stops at the first that fails, returning False with the
        ' earlier fields already overwritten.
        With m_RobotInfo
            Dim bChk As Boolean

            .tcppos = New Vector3(0, 0, 0)
            bChk = getInputValue(False, txtRobot(0), .tcppos.X)
            If Not bChk Then
                GoTo getData_End
            End If

            bChk = getInputValue(False, txtRobot(1), .tcppos.Y)
            If Not bChk Then
                GoTo getData_End
            End If
            bChk = getInputValue(False, txtRobot(2), .tcppos.Z)
            If Not bChk Then
                GoTo getData_End
            End If
            bChk = getInputValue(False, txtRobot(3), .tcpang.X)
            If Not bChk Then
                GoTo getData_End
            End If
            bChk = getInputValue(False, txtRobot(4), .tcpang.Y)
            If Not bChk Then
                GoTo getData_End
            End If
            bChk = getInputValue(False, txtRobot(5), .tcpang.Z)
            If Not bChk Then
                GoTo getData_End
            End If

            ' mntoff from the last matched robot row is taken off the entered height, so a Z of
            ' 500 with mntoff 100 is stored as 400. The angles then go from degrees to radians, so
            ' 90 becomes about 1.5708.
            .tcppos.Z = .tcppos.Z - .mntoff
            '角度をラジアンに変換
            .tcpang = Vector3.Scale(.tcpang, (Math.PI / 180))

            getData = True
        End With

getData_End:
    End Function

    Private Function getInputValue(ByVal check As Boolean, ByVal txtVal As System.Windows.Forms.TextBox, ByRef sngVal As Single) As Boolean
        Dim bRet As Boolean

        If IsNumeric(txtVal.Text) Then
            ' Option Strict Off converts the text to Single on assignment.
            sngVal = txtVal.Text
            ' The negative check applies only when check is True; every call in getData passes
            ' False, so negative values are accepted.
            If check And sngVal < 0 Then
                Call frmMsgBox.Instance.Disp(My.Resources.str9003, MsgBoxStyle.Critical, "") 'エラーメッセージ
                bRet = False
            Else
                '成功
                bRet = True
            End If
        Else
            Call frmMsgBox.Instance.Disp(My.Resources.str9003, MsgBoxStyle.Critical, "") 'エラーメッセージ
            bRet = False
        End If

        If Not bRet Then
            '失敗時はフォーカス設定
            txtVal.Focus()
        End If

        getInputValue = bRet
    End Function

    '=========================================================================
    '機　能： レーザーセンサファイルを出力します。
    '返　値： 成功：True　失敗：False
    '機能説明： 
    '   入力されたロボット情報よりレーザーセンサの工具ファイルを出力する
    '
    'パラメータ説明：
    '   fname(i) -        出力ファイル名称
    '
    '備　考：
    '   
    '=========================================================================
    Private Function createToolFile(ByRef fname As String) As Boolean
        '*** ローカル変数定義 ***
        Dim fp As System.IO.StreamWriter = Nothing
        Dim sAlign As String
        Dim tVec(1) As Vector3, tMat As Matrix
        ' Any exception jumps to createToolFile_Error, which sets False and goes back to the
        ' resume label to show the message and close the writer; the normal path reaches that
        ' label with Err.Number 0.
        On Error GoTo createToolFile_Error

        '=== 前処理 ===
        If Dir(fname) <> "" Then
            ' Any earlier file at this path is removed before writing.
            Kill(fname)
        End If
        fp = New System.IO.StreamWriter(fname)

        '工具ヘッダ出力
        fp.WriteLine("LaserSensor")

        '原点ベクトル算出
        With m_RobotInfo
            '原点座標，Z軸上方向
            '  ※　スレーブ座標の原点 = ロボット床面座標系における　X:前後、Y:左右、Z:高さ位置
            tVec(0) = New Vector3(.tcppos.Z, -.tcppos.X, .tcppos.Y)
            ' The sensor's Z, X and Y become X, negated Y and Z before the mount position is
            ' added. For example, tcppos (10, 20, 30) with mntpos (1000, 0, 500) gives (1030, -10,
            ' 520).
            tVec(0) = Vector3.Add(tVec(0), .mntpos)
            'X軸前方向
            ' ※　スレーブ座標系の前後方向は、床面座標での前後/上下方向に変換される
            tVec(1) = New Vector3(-1, 0, 0)
            ' The forward direction starts as -X, is turned about Z by minus tcpang.Y and then
            ' about X by tcpang.X; only those two angles affect it. With tcpang.Y at 90 degrees
            ' and X at 0, (-1, 0, 0) becomes about (0, 1, 0).
            tMat = Matrix.RotationZ(-.tcpang.Y)
            tVec(1) = Vector3.TransformNormal(tVec(1), tMat)
            tMat = Matrix.RotationX(.tcpang.X)
            ' The row written next begins with "0,", which ReadTool counts as the start of an
            ' element. Its 13 fixed fields are followed by origin X, Y, Z and direction X, Y, Z.
            tVec(1) = Vector3.TransformNormal(tVec(1), tMat)
            '工具情報出力
            fp.WriteLine("0,0,1,8,0,0,0,0,0,0,0,0,0," & _
                         tVec(0).X & "," & tVec(0).Y & "," & tVec(0).Z & "," & _
                         tVec(1).X & "," & tVec(1).Y & "," & tVec(1).Z)
        End With

        'アライン行列情報を出力
        If m_bAlign Then
            With m_AlignMatrix
                sAlign = .M11 & "," & .M12 & "," & .M13 & "," & .M14 & "," & _
                            .M21 & "," & .M22 & "," & .M23 & "," & .M24 & "," & _
                            .M31 & "," & .M32 & "," & .M33 & "," & .M34 & "," & _
                            .M41 & "," & .M42 & "," & .M43 & "," & .M44
                ' The "55," prefix is the one ReadTool parses as a matrix row. The info row that
                ' follows carries the tag ReadTool searches for, which lets ReadTool restore these
                ' inputs from this file.
                fp.WriteLine("55," & sAlign)
            End With
        End If

        'コメントを合わせて出力
        fp.WriteLine("'###LSensInfo###" & getRobotInfo())

        '成功
        createToolFile = True
createToolFile_Resume:
        '処理結果チェック
        If Err.Number Then
            Call frmMsgBox.Instance.Disp(Err.Description, MsgBoxStyle.Critical, "")
            Err.Clear()
        End If
        '後処理
        If Not fp Is Nothing Then
            fp.Close()
        End If
        fp = Nothing
        Exit Function
createToolFile_Error:
        '失敗
        createToolFile = False
        GoTo createToolFile_Resume
    End Function

    ''' <summary>
    ''' Swallows every key press other than digits, backspace, '.' and '-'. It does not limit where
    ''' or how often '.' and '-' appear, so getInputValue's IsNumeric test still decides whether a
    ''' value is valid.
    ''' </summary>
    Private Sub Key_Control(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRobot.KeyPress
        If ((e.KeyChar < "0"c Or e.KeyChar > "9"c) And e.KeyChar <> vbBack And e.KeyChar <> "."c And e.KeyChar <> "-"c) Then
            e.Handled = True
        End If
    End Sub

End Class
