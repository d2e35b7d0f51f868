' Reads and writes the fixed-layout header at the start of a robot job file, and keeps a copy of
' it in a 128-byte slot of the index file rc30.idx. GetItem fills the string fields from a header
' and picks the display text by the header's attr value. The JobName and JobComm setters then feed
' SetItem, which writes the changed header back and passes it to SetJobIndex. Job numbers travel
' as decimal strings of their low 16 bits but sit in the file as signed 16-bit values, so
' CStrJobNo and CIntJobNo convert between the two forms.
Imports Microsoft.VisualBasic.Compatibility.VB6

Class OrgJobsList
	''' <summary>
	''' Field order and sizes follow the byte offsets in the trailing comments, so FileGet and
	''' FilePut map the structure straight onto the file; reordering or resizing a field shifts
	''' every later field.
	''' </summary>
	Public Structure RBTJobCont
		Dim JobNo As Short  '1        ジョブ番号   JOBNO
		Dim Steps As Short  '2        プログラムの行数   JobSteps
		Dim StatNo As Byte  '3        開始ステーションＮｏ
		Dim ToolNo As Byte  '4        ツール番号1        ToolNo
		Dim IntfNo As Byte  '5        インターフェイス番号   IntNo 
		Dim JobType As Byte '6        ジョブタイプ JobType(B0～B2にて管理) FLG_NONE = 255 'X JOBなし, FLG_TEACH = 1 'X 教示済み, FLG_SIMU = 2 'X ミュレーション済み, FLG_OFFL = 4 'X オフラインティーチ済み
		<VBFixedArray(7)> Dim temp() As Byte '7-14    予備
		''' <summary>
		''' FilePut pads or cuts this to 20 characters, and a value read back keeps its padding.
		''' </summary>
		<VBFixedString(20), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=20)> Dim JobName As String '15-34    ジョブ名*20 
		<VBFixedString(12), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=12)> Dim CrDate As String '35-46   日付データ*12 
		Dim JobAdr As Integer '47-50   ジョブ格納先ファイルアドレス  
		Dim PointSt As Integer '51-54   スタートポイントNo
		Dim PointEn As Integer '55-58   エンドポイントNo
		Dim Axes As Short '59-60   最終的に見ていた軸
		Dim PosSize As Byte '61       ポジション登録状態＊１６桁
		Dim CheckSum As Byte '62       ポジション登録のチェックサム
		''' <summary>
		''' Must run before the structure is read or written, because temp is otherwise Nothing;
		''' ReDim temp(7) gives indices 0 to 7, the eight bytes of offsets 7-14.
		''' </summary>
		Public Sub Initialize()
			ReDim temp(7)
		End Sub
	End Structure
	''' <summary>
	''' attr is the key SetJobIndex matches slots on and the value GetItem branches on.
	''' </summary>
	Public Structure RBTFileHead
		Dim SysId As Short '0-1        システム認識記号
		Dim attr As Short  '2-3        属性
		Dim Blocks As Short '4-5        総ブロック数
		Dim Bytes As Short  '6-7        最終ブロック内バイト数
		Dim JobContM As RBTJobCont  '8-73       ジョブコントロール情報
		Dim ErrCode As Short  '74-75      ジョブがエラーステートになった原因
		Dim StNo As Short  '76-77      スタートポイントＮｏ
		Dim EnNo As Short  '78-79      付け加えたエンドポイントNo
		<VBFixedString(12), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=12)> Dim CrDate As String '80-91      最終更新日時
		Public Sub Initialize()
			Call JobContM.Initialize()
		End Sub
	End Structure
	Private mvarJobName As String
	Private mvarJobComm As String
	Private mvarJobDate As String
	Private mvarJobStat As String
	Private mvarJobTool As String
	Private mvarJobSteps As String
	Public Function CStrJobNo(ByRef jNo As Integer) As String
		' Hex gives two's-complement digits for negatives, so keeping the last four and parsing
		' them yields the low 16 bits as 0 to 65535, for example -15536 gives FFFFC350, then C350,
		' then "50000".
		CStrJobNo = CStr(CInt("&H" & Right(Hex(jNo), 4)))
	End Function
	Public Function CIntJobNo(ByRef jNo As String) As Integer
		' A non-numeric string skips the assignment, so the result is 0.
		If IsNumeric(jNo) = False Then : GoTo aa : End If
		' Folds any number into 0 to 65535, for example "70000" becomes hex 11170, then 1170, so
		' 4464.
		CIntJobNo = CInt("&H" & Right(Hex(CInt(jNo)), 4))
aa:
		
	End Function
	Public Function SetJobIndex(ByRef srcFolder As String, ByRef jfHead As RBTFileHead) As Boolean
		Dim segment As Integer
		Dim SegHead As RBTFileHead
		Dim len As Integer
		Dim fn As Short
		Dim Data(127) As Byte
		Dim i As Integer
		SegHead.Initialize()
		On Error GoTo ErrTrap
		SetJobIndex = False
		' A new index starts as four zero-filled 128-byte slots, 512 bytes in all, which the
		' search below skips.
		If Dir(srcFolder & "\rc30.idx") = "" Then 'ディレクトリ名があるか調べる
			fn = FreeFile
			FileOpen(fn, srcFolder & "\rc30.idx", OpenMode.Binary, OpenAccess.Write) '未登録ファイルセット(4セクタを無登録にする)
			len = 128
			For i = 0 To 3
				FilePut(fn, Data)
			Next
			FileClose(fn)
		End If
		fn = FreeFile
		FileOpen(fn, srcFolder & "\rc30.idx", OpenMode.Binary)
		' Positions are 1-based, so 513 is the start of the fifth slot, the first one searched.
		len = (128 * 4) + 1
		' Walks slot by slot until one has the same attr or the position passes the end of the
		' file; with no match, len points past the last slot and the header is appended.
		Do Until LOF(fn) < len
			FileGet(fn, SegHead, len)
			If SegHead.attr = jfHead.attr Then Exit Do
			len = len + 128
		Loop
		' Zeroing the whole slot first clears any bytes the header itself does not cover.
		FilePut(fn, Data, len)
		FilePut(fn, jfHead, len)
		' Also copies the header into the third slot, at position 257.
		FilePut(fn, jfHead, (128 * 2) + 1) '未登録解除
		SetJobIndex = True
ErrTrap: 
		If Err.Number <> 0 Then
			MsgBox(Err.Description, MsgBoxStyle.Critical)
			Err.Clear()
		End If
		' Runs on success too, since success falls into ErrTrap with Err.Number at 0; FileClose
		' with no argument closes every file opened with FileOpen.
		FileClose()
		SegHead = Nothing
	End Function
	Public Property JobName() As String
		Get
			JobName = mvarJobName
		End Get
		Set(ByVal Value As String)
			mvarJobName = Value
		End Set
	End Property
	Public Property JobComm() As String
		Get
			JobComm = mvarJobComm
		End Get
		Set(ByVal Value As String)
			mvarJobComm = Value
		End Set
	End Property
	Public ReadOnly Property JobDate() As String
		Get
			JobDate = mvarJobDate
		End Get
	End Property
	Public ReadOnly Property JobStat() As String
		Get
			JobStat = mvarJobStat
		End Get
	End Property
	Public ReadOnly Property JobTool() As String
		Get
			JobTool = mvarJobTool
		End Get
	End Property
	Public ReadOnly Property JobSteps() As String
		Get
			JobSteps = mvarJobSteps
		End Get
	End Property
	Public Function GetItem(ByRef sJobFile As String) As Boolean
		Dim fnum As Short
		Dim JobFile As RBTFileHead
		On Error GoTo ErrTrap
		GetItem = False
		Dim AttrNo As Short
		JobFile = Nothing
		fnum = FreeFile
		FileOpen(fnum, sJobFile, OpenMode.Binary, OpenAccess.Read)
		JobFile.Initialize()
		FileGet(fnum, JobFile)
		FileClose(fnum)
		' Clearing first means an unrecognised attr leaves every field empty as well as returning
		' False.
		mvarJobName = ""
		mvarJobComm = ""
		mvarJobDate = ""
		mvarJobStat = ""
		mvarJobTool = ""
		mvarJobSteps = ""
		AttrNo = JobFile.attr
		' attr from 1 to 9999 is an ordinary job, described by its control record; for each
		' negative value below, the name comes from attr itself, so -15536 shows as "50000", and
		' the comment is a resource string.
		If AttrNo >= 1 AndAlso AttrNo <= 9999 Then
			mvarJobName = CStrJobNo(JobFile.JobContM.JobNo)
			mvarJobComm = JobFile.JobContM.JobName
			mvarJobDate = JobFile.JobContM.CrDate
			mvarJobStat = CStr(JobFile.JobContM.StatNo)
			mvarJobTool = CStr(JobFile.JobContM.ToolNo)
			mvarJobSteps = CStr(JobFile.JobContM.Steps)
		ElseIf AttrNo = -15536 Then
			mvarJobName = CStrJobNo(JobFile.attr)
			mvarJobComm = LoadResString(5010)
			mvarJobDate = JobFile.CrDate
		ElseIf AttrNo = -14536 Then
			mvarJobName = CStrJobNo(JobFile.attr)
			mvarJobComm = LoadResString(5011)
			mvarJobDate = JobFile.CrDate
		ElseIf AttrNo = -13536 Then
			mvarJobName = CStrJobNo(JobFile.attr)
			mvarJobComm = LoadResString(5014)
			mvarJobDate = JobFile.CrDate
		ElseIf AttrNo = -10536 Then
			mvarJobName = CStrJobNo(JobFile.attr)
			mvarJobComm = LoadResString(5013)
			mvarJobDate = JobFile.CrDate
		ElseIf AttrNo = -5536 Then
			mvarJobName = CStrJobNo(JobFile.attr)
			' Only the low byte of SysId is compared.
			If (JobFile.SysId And 255) = 2 Then
				mvarJobComm = LoadResString(5016)
			Else
				mvarJobComm = LoadResString(5012)
			End If
			mvarJobDate = JobFile.CrDate
		ElseIf AttrNo = -4536 Then
			mvarJobName = CStrJobNo(JobFile.attr)
			mvarJobComm = LoadResString(5015)
			mvarJobDate = JobFile.CrDate
		ElseIf AttrNo = -12536 Then
			mvarJobName = CStrJobNo(JobFile.attr)
			mvarJobComm = LoadResString(5017)
			mvarJobDate = JobFile.CrDate
		ElseIf AttrNo = -11536 Then
			mvarJobName = CStrJobNo(JobFile.attr)
			mvarJobComm = LoadResString(5018)
			mvarJobDate = JobFile.CrDate
		Else
			' The file is already closed, so this jump only returns False.
			GoTo aa
		End If
		' Splits the 12-character stamp, so "123456789012" becomes "1234-56-78 90:12".
		mvarJobDate = Mid(mvarJobDate, 1, 4) & "-" & Mid(mvarJobDate, 5, 2) & "-" & Mid(mvarJobDate, 7, 2) & " " & Mid(mvarJobDate, 9, 2) & ":" & Mid(mvarJobDate, 11, 2)
		GetItem = True
ErrTrap: 
		If Err.Number <> 0 Then
			MsgBox(Err.Description, MsgBoxStyle.Critical)
			Err.Clear()
		End If
		FileClose(fnum)
		JobFile = Nothing
		Exit Function
aa: 
	End Function
	Public Function SetItem(ByRef dJobFile As String) As Boolean
		Dim JobFile As RBTFileHead
		Dim fnum As Short
		Dim nJobNo As Integer
		Dim srcFolderName As String
		JobFile.Initialize()
		On Error GoTo ErrTrap
		SetItem = False
		fnum = FreeFile
		FileOpen(fnum, dJobFile, OpenMode.Binary)
		FileGet(fnum, JobFile, 1)
		' A non-numeric JobName gives 0; otherwise the 0 to 65535 value becomes at most four hex
		' digits, which ToInt16 with base 16 reads as signed, so 50000 is stored as -15536, the
		' form GetItem expects.
		nJobNo = CIntJobNo(mvarJobName)
		JobFile.attr = Convert.ToInt16(Hex(nJobNo), 16)
		JobFile.JobContM.JobNo = Convert.ToInt16(Hex(nJobNo), 16)
		JobFile.JobContM.JobName = mvarJobComm
		' Uses the same 12-digit order that GetItem splits.
		JobFile.JobContM.CrDate = Now.ToString("yyyyMMddHHmm")
		FilePut(fnum, JobFile, 1)
		FileClose(fnum)
		' ''''''''' J-01.rbtの属しているフォルダー名を調べる
		srcFolderName = Left(dJobFile, Len(dJobFile) - Len("\BD000\J-01.RBT"))
		' ''''''''''''JobSet rc30.idx 索引ファイルに上記情報(JobFile型)をセットする
		If SetJobIndex(srcFolderName, JobFile) = False Then : GoTo ErrTrap : End If
		' The folder passed to SetJobIndex is the path minus its last 15 characters, the length of
		' \BD000\J-01.RBT; if SetJobIndex fails, it has already shown its message and cleared the
		' error, so the jump returns False with no second message.
		SetItem = True
ErrTrap: 
		If Err.Number <> 0 Then
			MsgBox(Err.Description, MsgBoxStyle.Critical)
			Err.Clear()
		End If
		FileClose()
		JobFile = Nothing
	End Function
End Class
