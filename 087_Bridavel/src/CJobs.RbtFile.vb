' Inserts new motion records into a binary robot job file and keeps its header sizes consistent,
' along with the 3x3 vector and matrix helpers and pose conversions used for those positions.
' InsStep drives the flow: it takes insert indices, positions and commands from frmRecorder and
' converts each position through getRobotWorld2. RbtRead then loads the file into m_Header, m_rbt
' and m_pData, and RbtWrite rebuilds it, encoding each new record with SetData. The file is then
' reopened under m_JobFileNo so renewChecksum runs between openIdxFile and closeIdxFile. cetov and
' cvtoe convert between the integer pose Positi, whose angles are in hundredths of a degree, and
' the float Positf with n/o/a orientation vectors; cstob maps a pose through a link's rotation,
' translation and stored offsets.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class CJobs
	
	''' <summary>
	''' π to 13 decimals; cetov divides by 18000 with it to turn hundredths of a degree into
	''' radians.
	''' </summary>
	Private Const PAI As Double = 3.1415926535897
	

	''' <summary>
	''' Treats xx, yy and zz as matrix columns, so the result is xx·i.xd + yy·i.yd + zz·i.zd. The
	''' sum is built in a local first so p3_o may be the same variable as p2_i. The status p4 is
	''' always 0.
	''' </summary>
	Private Sub zmulmv(ByRef p1_mtx As matrix, ByRef p2_i As Vectrf, ByRef p3_o As Vectrf, ByRef p4 As Integer)
		Dim wk As Vectrf
		wk.xd = p1_mtx.xx.xd * p2_i.xd + p1_mtx.yy.xd * p2_i.yd + p1_mtx.zz.xd * p2_i.zd
		wk.yd = p1_mtx.xx.yd * p2_i.xd + p1_mtx.yy.yd * p2_i.yd + p1_mtx.zz.yd * p2_i.zd
		wk.zd = p1_mtx.xx.zd * p2_i.xd + p1_mtx.yy.zd * p2_i.yd + p1_mtx.zz.zd * p2_i.zd
		p3_o.xd = wk.xd
		p3_o.yd = wk.yd
		p3_o.zd = wk.zd
		p4 = 0
	End Sub

	''' <summary>
	''' Each result column is p1_mtx applied to the matching column of p2_mtx, as zmulvm would do
	''' with columns. For example, wk.xx is p1's columns weighted by p2.xx, giving p1·p2. The
	''' product is buffered in wk so the output may alias either input.
	''' </summary>
	Private Sub zmulmm(ByRef p1_mtx As matrix, ByRef p2_mtx As matrix, ByRef p3_mtx As matrix, ByRef p4 As Integer)
		Dim wk As matrix
		wk.xx.xd = p2_mtx.xx.xd * p1_mtx.xx.xd
		wk.xx.xd = wk.xx.xd + p2_mtx.xx.yd * p1_mtx.yy.xd
		wk.xx.xd = wk.xx.xd + p2_mtx.xx.zd * p1_mtx.zz.xd
		wk.xx.yd = p2_mtx.xx.xd * p1_mtx.xx.yd
		wk.xx.yd = wk.xx.yd + p2_mtx.xx.yd * p1_mtx.yy.yd
		wk.xx.yd = wk.xx.yd + p2_mtx.xx.zd * p1_mtx.zz.yd
		wk.xx.zd = p2_mtx.xx.xd * p1_mtx.xx.zd
		wk.xx.zd = wk.xx.zd + p2_mtx.xx.yd * p1_mtx.yy.zd
		wk.xx.zd = wk.xx.zd + p2_mtx.xx.zd * p1_mtx.zz.zd
		wk.yy.xd = p2_mtx.yy.xd * p1_mtx.xx.xd
		wk.yy.xd = wk.yy.xd + p2_mtx.yy.yd * p1_mtx.yy.xd
		wk.yy.xd = wk.yy.xd + p2_mtx.yy.zd * p1_mtx.zz.xd
		wk.yy.yd = p2_mtx.yy.xd * p1_mtx.xx.yd
		wk.yy.yd = wk.yy.yd + p2_mtx.yy.yd * p1_mtx.yy.yd
		wk.yy.yd = wk.yy.yd + p2_mtx.yy.zd * p1_mtx.zz.yd
		wk.yy.zd = p2_mtx.yy.xd * p1_mtx.xx.zd
		wk.yy.zd = wk.yy.zd + p2_mtx.yy.yd * p1_mtx.yy.zd
		wk.yy.zd = wk.yy.zd + p2_mtx.yy.zd * p1_mtx.zz.zd
		wk.zz.xd = p2_mtx.zz.xd * p1_mtx.xx.xd
		wk.zz.xd = wk.zz.xd + p2_mtx.zz.yd * p1_mtx.yy.xd
		wk.zz.xd = wk.zz.xd + p2_mtx.zz.zd * p1_mtx.zz.xd
		wk.zz.yd = p2_mtx.zz.xd * p1_mtx.xx.yd
		wk.zz.yd = wk.zz.yd + p2_mtx.zz.yd * p1_mtx.yy.yd
		wk.zz.yd = wk.zz.yd + p2_mtx.zz.zd * p1_mtx.zz.yd
		wk.zz.zd = p2_mtx.zz.xd * p1_mtx.xx.zd
		wk.zz.zd = wk.zz.zd + p2_mtx.zz.yd * p1_mtx.yy.zd
		wk.zz.zd = wk.zz.zd + p2_mtx.zz.zd * p1_mtx.zz.zd
		p3_mtx.xx.xd = wk.xx.xd
		p3_mtx.xx.yd = wk.xx.yd
		p3_mtx.xx.zd = wk.xx.zd
		p3_mtx.yy.xd = wk.yy.xd
		p3_mtx.yy.yd = wk.yy.yd
		p3_mtx.yy.zd = wk.yy.zd
		p3_mtx.zz.xd = wk.zz.xd
		p3_mtx.zz.yd = wk.zz.yd
		p3_mtx.zz.zd = wk.zz.zd
		p4 = 0
	End Sub

	''' <summary>
	''' Copies the integer pose into float form and builds n, o and a from the angles ia, ib and ic,
	''' which are in hundredths of a degree (ia = 9000 gives π/2). Any sine or cosine within MAI of
	''' zero is forced to 0, so exact right angles yield exact zeros. With A = B = C = 0 the result
	''' is n = (0,0,-1), o = (0,1,0) and a = (1,0,0).
	''' </summary>
	Private Sub cetov(ByRef p1 As Positi, ByRef p2 As Positf, ByRef p3 As Integer)
		p2.fcn = p1.icn
		p2.fsp = p1.isp
		p2.fx = p1.ix
		p2.fy = p1.iy
		p2.fz = p1.iz
		p2.fr = p1.ir
		p2.fs = p1.is_Renamed
		p2.ft = p1.it
		p2.fu = p1.iu
		p2.fv_Renamed = p1.iv
		p2.fw = p1.iw
		p2.fj = p1.ij
		p2.fk = p1.ik
		p2.fl = p1.il
		Dim cosA, sinA As Double
		Dim angA As Double = p1.ia * PAI / 18000
		Dim cosB, sinB As Double
		Dim angB As Double = p1.ib * PAI / 18000
		Dim cosC, sinC As Double
		Dim angC As Double = p1.ic * PAI / 18000
		cosA = System.Math.Cos(angA)
		If System.Math.Abs(cosA) <= MAI Then cosA = 0
		sinA = System.Math.Sin(angA)
		If System.Math.Abs(sinA) <= MAI Then sinA = 0
		cosB = System.Math.Cos(angB)
		If System.Math.Abs(cosB) <= MAI Then cosB = 0
		sinB = System.Math.Sin(angB)
		If System.Math.Abs(sinB) <= MAI Then sinB = 0
		cosC = System.Math.Cos(angC)
		If System.Math.Abs(cosC) <= MAI Then cosC = 0
		sinC = System.Math.Sin(angC)
		If System.Math.Abs(sinC) <= MAI Then sinC = 0
		p2.fnx = cosA * sinB * cosC + sinA * sinC
		p2.fny = sinA * sinB * cosC - cosA * sinC
		p2.fnz = -cosB * cosC
		p2.fox = cosA * sinB * sinC - sinA * cosC
		p2.foy = sinA * sinB * sinC + cosA * cosC
		p2.foz = -cosB * sinC
		' The vector a depends on A and B only; cvtoe later recovers A from fay and fax, and B
		' from faz.
		p2.fax = cosA * cosB
		p2.fay = sinA * cosB
		p2.faz = sinB
		p3 = 0
	End Sub

	''' <summary>
	''' Maps the pose p3_stat through the link frame into p2_base. The position used is xyz plus the
	''' pose's r, s, t, rotated with zmulvm by strot and shifted by sttra; the n/o/a columns are
	''' rotated the same way by zmultm. The caller's r, s, t in p2_base are kept unless the matching
	''' fcn bit (256, CBITS or CBITT) selects the pose's r, s, t plus hozon's instead. The r, s, t
	''' that remain are then subtracted from the transformed position, and u through l get hozon's
	''' values added.
	''' </summary>
	Private Sub cstob(ByRef p1_link As Linf, ByRef p2_base As Positf, ByRef p3_stat As Positi, ByRef p4 As Integer)
		Dim wkPos As Positf
		Dim ret As Integer = 0
		Dim rot As matrix = p1_link.strot
		Dim tra As Vectrf = p1_link.sttra
		Call cetov(p3_stat, wkPos, ret)
		Dim keepRst As Vectrf
		keepRst.xd = p2_base.fr
		keepRst.yd = p2_base.fs
		keepRst.zd = p2_base.ft
		' Overwrites every field, but r, s and t were saved just above and are put back next.
		p2_base = wkPos
		p2_base.fr = keepRst.xd
		p2_base.fs = keepRst.yd
		p2_base.ft = keepRst.zd
		Dim posV As Vectrf
		posV.xd = wkPos.fx
		posV.yd = wkPos.fy
		posV.zd = wkPos.fz
		Dim rstV As Vectrf
		rstV.xd = wkPos.fr
		rstV.yd = wkPos.fs
		rstV.zd = wkPos.ft
		Dim sumV As Vectrf
		Call zaddvv(posV, rstV, sumV, ret)
		wkPos.fx = sumV.xd
		wkPos.fy = sumV.yd
		wkPos.fz = sumV.zd
		' sumV holds xyz plus rst of the converted pose; rstV is reused here as the output of the
		' transform.
		Call zcnv02(rot, tra, sumV, rstV, ret)
		p2_base.fx = rstV.xd
		p2_base.fy = rstV.yd
		p2_base.fz = rstV.zd
		Dim srcMtx, dstMtx As matrix
		Dim baseV, ofsV, subV As Vectrf
		With srcMtx.xx
			.xd = wkPos.fnx
			.yd = wkPos.fny
			.zd = wkPos.fnz
		End With
		With srcMtx.yy
			.xd = wkPos.fox
			.yd = wkPos.foy
			.zd = wkPos.foz
		End With
		With srcMtx.zz
			.xd = wkPos.fax
			.yd = wkPos.fay
			.zd = wkPos.faz
		End With
		Call zmultm(rot, srcMtx, dstMtx, ret)
		p2_base.fnx = dstMtx.xx.xd
		p2_base.fny = dstMtx.xx.yd
		p2_base.fnz = dstMtx.xx.zd
		p2_base.fox = dstMtx.yy.xd
		p2_base.foy = dstMtx.yy.yd
		p2_base.foz = dstMtx.yy.zd
		p2_base.fax = dstMtx.zz.xd
		p2_base.fay = dstMtx.zz.yd
		p2_base.faz = dstMtx.zz.zd
		' These sums reach p2_base only through the fcn bit tests below; otherwise the caller's r,
		' s, t stay.
		wkPos.fr = wkPos.fr + p1_link.hozon.ir
		wkPos.fs = wkPos.fs + p1_link.hozon.is_Renamed
		wkPos.ft = wkPos.ft + p1_link.hozon.it
		If (p2_base.fcn And 256) <> 0 Then p2_base.fr = wkPos.fr
		If (p2_base.fcn And CBITS) <> 0 Then p2_base.fs = wkPos.fs
		If (p2_base.fcn And CBITT) <> 0 Then p2_base.ft = wkPos.ft
		baseV.xd = p2_base.fx
		baseV.yd = p2_base.fy
		baseV.zd = p2_base.fz
		ofsV.xd = p2_base.fr
		ofsV.yd = p2_base.fs
		ofsV.zd = p2_base.ft
		' Subtracts the kept or chosen r, s, t from the transformed position; for example, a
		' transformed x of 1000 with fr 50 gives fx 950.
		Call zsubvv(baseV, ofsV, subV, ret)
		p2_base.fx = subV.xd
		p2_base.fy = subV.yd
		p2_base.fz = subV.zd
		p2_base.fu = p2_base.fu + p1_link.hozon.iu
		p2_base.fv_Renamed = p2_base.fv_Renamed + p1_link.hozon.iv
		p2_base.fw = p2_base.fw + p1_link.hozon.iw
		p2_base.fj = p2_base.fj + p1_link.hozon.ij
		p2_base.fk = p2_base.fk + p1_link.hozon.ik
		p2_base.fl = p2_base.fl + p1_link.hozon.il
		p4 = 0
	End Sub

	''' <summary>
	''' Adds p1 and p2 component by component through a local, so p3 may alias an input; the status
	''' is always 0.
	''' </summary>
	Private Sub zaddvv(ByRef p1 As Vectrf, ByRef p2 As Vectrf, ByRef p3 As Vectrf, ByRef p4 As Integer)
		Dim wk As Vectrf
		wk.xd = p1.xd + p2.xd
		wk.yd = p1.yd + p2.yd
		wk.zd = p1.zd + p2.zd
		p3.xd = wk.xd
		p3.yd = wk.yd
		p3.zd = wk.zd
		p4 = 0
	End Sub

	''' <summary>
	''' Computes p1 minus p2 component by component through a local, so p3 may alias an input; the
	''' status is always 0.
	''' </summary>
	Private Sub zsubvv(ByRef p1 As Vectrf, ByRef p2 As Vectrf, ByRef p3 As Vectrf, ByRef p4 As Integer)
		Dim wk As Vectrf
		wk.xd = p1.xd - p2.xd
		wk.yd = p1.yd - p2.yd
		wk.zd = p1.zd - p2.zd
		p3.xd = wk.xd
		p3.yd = wk.yd
		p3.zd = wk.zd
		p4 = 0
	End Sub

	''' <summary>
	''' Computes p4_b = zmulvm(p1_mtx, p3_s) + p2_v, which is a rotation with the matrix members
	''' used as rows, followed by a translation.
	''' </summary>
	Private Sub zcnv02(ByRef p1_mtx As matrix, ByRef p2_v As Vectrf, ByRef p3_s As Vectrf, ByRef p4_b As Vectrf, ByRef p5 As Integer)
		Dim wk As Vectrf
		Dim ret As Integer
		Call zmulvm(p1_mtx, p3_s, wk, ret)
		Call zaddvv(wk, p2_v, p4_b, ret)
		p5 = 0
	End Sub

	''' <summary>
	''' Unlike zmulmv, each output component is the dot product of one member (xx, yy or zz) with
	''' the input, so the members act as rows. For an orthonormal matrix this applies the inverse of
	''' zmulmv's rotation.
	''' </summary>
	Private Sub zmulvm(ByRef p1_mtx As matrix, ByRef p2_i As Vectrf, ByRef p3_o As Vectrf, ByRef p4 As Integer)
		Dim wk As Vectrf
		wk.xd = p1_mtx.xx.xd * p2_i.xd + p1_mtx.xx.yd * p2_i.yd + p1_mtx.xx.zd * p2_i.zd
		wk.yd = p1_mtx.yy.xd * p2_i.xd + p1_mtx.yy.yd * p2_i.yd + p1_mtx.yy.zd * p2_i.zd
		wk.zd = p1_mtx.zz.xd * p2_i.xd + p1_mtx.zz.yd * p2_i.yd + p1_mtx.zz.zd * p2_i.zd
		p3_o.xd = wk.xd
		p3_o.yd = wk.yd
		p3_o.zd = wk.zd
		p4 = 0
	End Sub

	''' <summary>
	''' Each result column is zmulvm(p1_mtx, the matching p2_mtx column), so wk.xx holds p2.xx
	''' dotted with p1.xx, p1.yy and p1.zz. cstob uses this so that orientation follows the same
	''' convention as the position.
	''' </summary>
	Private Sub zmultm(ByRef p1_mtx As matrix, ByRef p2_mtx As matrix, ByRef p3_mtx As matrix, ByRef p4 As Integer)
		Dim wk As matrix
		wk.xx.xd = p2_mtx.xx.xd * p1_mtx.xx.xd
		wk.xx.xd = wk.xx.xd + p2_mtx.xx.yd * p1_mtx.xx.yd
		wk.xx.xd = wk.xx.xd + p2_mtx.xx.zd * p1_mtx.xx.zd
		wk.xx.yd = p2_mtx.xx.xd * p1_mtx.yy.xd
		wk.xx.yd = wk.xx.yd + p2_mtx.xx.yd * p1_mtx.yy.yd
		wk.xx.yd = wk.xx.yd + p2_mtx.xx.zd * p1_mtx.yy.zd
		wk.xx.zd = p2_mtx.xx.xd * p1_mtx.zz.xd
		wk.xx.zd = wk.xx.zd + p2_mtx.xx.yd * p1_mtx.zz.yd
		wk.xx.zd = wk.xx.zd + p2_mtx.xx.zd * p1_mtx.zz.zd
		wk.yy.xd = p2_mtx.yy.xd * p1_mtx.xx.xd
		wk.yy.xd = wk.yy.xd + p2_mtx.yy.yd * p1_mtx.xx.yd
		wk.yy.xd = wk.yy.xd + p2_mtx.yy.zd * p1_mtx.xx.zd
		wk.yy.yd = p2_mtx.yy.xd * p1_mtx.yy.xd
		wk.yy.yd = wk.yy.yd + p2_mtx.yy.yd * p1_mtx.yy.yd
		wk.yy.yd = wk.yy.yd + p2_mtx.yy.zd * p1_mtx.yy.zd
		wk.yy.zd = p2_mtx.yy.xd * p1_mtx.zz.xd
		wk.yy.zd = wk.yy.zd + p2_mtx.yy.yd * p1_mtx.zz.yd
		wk.yy.zd = wk.yy.zd + p2_mtx.yy.zd * p1_mtx.zz.zd
		wk.zz.xd = p2_mtx.zz.xd * p1_mtx.xx.xd
		wk.zz.xd = wk.zz.xd + p2_mtx.zz.yd * p1_mtx.xx.yd
		wk.zz.xd = wk.zz.xd + p2_mtx.zz.zd * p1_mtx.xx.zd
		wk.zz.yd = p2_mtx.zz.xd * p1_mtx.yy.xd
		wk.zz.yd = wk.zz.yd + p2_mtx.zz.yd * p1_mtx.yy.yd
		wk.zz.yd = wk.zz.yd + p2_mtx.zz.zd * p1_mtx.yy.zd
		wk.zz.zd = p2_mtx.zz.xd * p1_mtx.zz.xd
		wk.zz.zd = wk.zz.zd + p2_mtx.zz.yd * p1_mtx.zz.yd
		wk.zz.zd = wk.zz.zd + p2_mtx.zz.zd * p1_mtx.zz.zd
		p3_mtx.xx.xd = wk.xx.xd
		p3_mtx.xx.yd = wk.xx.yd
		p3_mtx.xx.zd = wk.xx.zd
		p3_mtx.yy.xd = wk.yy.xd
		p3_mtx.yy.yd = wk.yy.yd
		p3_mtx.yy.zd = wk.yy.zd
		p3_mtx.zz.xd = wk.zz.xd
		p3_mtx.zz.yd = wk.zz.yd
		p3_mtx.zz.zd = wk.zz.zd
		p4 = 0
	End Sub

	''' <summary>
	''' Reverses cetov's construction. There fax = cosA·cosB and fay = sinA·cosB, and -foz =
	''' cosB·sinC and -fnz = cosB·cosC, so these pairs give A and C, while faz = sinB gives B. All
	''' fields are then rounded back to integers.
	''' </summary>
	Private Sub cvtoe(ByRef p1 As Positi, ByRef p2 As Positf, ByRef p3 As Integer)
		Dim sinVal, angA, angB, angC, degA, degB, degC As Double
		Dim k, l As Single
		' When fax and fay are both within MAI of zero, cosB is near 0 and A cannot be separated
		' from C. A is therefore fixed at 0, and C is taken from fny and foy, which reduce to
		' -sinC and cosC when A = 0.
		If System.Math.Abs(p2.fax) <= MAI And System.Math.Abs(p2.fay) <= MAI Then
			angA = 0
			k = CSng(-p2.fny)
			l = CSng(p2.foy)
			angC = mdlFunc.Atn2(k, l)
		Else
			l = CSng(p2.fay)
			k = CSng(p2.fax)
			angA = mdlFunc.Atn2(l, k)
			k = CSng(-p2.foz)
			l = CSng(-p2.fnz)
			angC = mdlFunc.Atn2(k, l)
		End If
		' Clamps faz when rounding pushes it slightly past ±1, so that Arcsin gets a valid
		' argument; for example, 1.00005 becomes 1. Values beyond ±1.0000873 pass through
		' unchanged.
		If 1 < p2.faz And p2.faz < 1.0000873 Then
			sinVal = 1
		ElseIf -1 > p2.faz And p2.faz > -1.0000873 Then
			sinVal = -1
		Else
			sinVal = p2.faz
		End If
		angB = mdlFunc.Arcsin(sinVal)
		degB = angB * W_DEG
		degC = angC * W_DEG
		degA = angA * W_DEG
		' CInt rounds to the nearest value with halves to even; CShort throws OverflowException
		' for a scaled angle outside the Short range.
		p1.ix = CInt(p2.fx)
		p1.iy = CInt(p2.fy)
		p1.iz = CInt(p2.fz)
		p1.ia = CShort(degA)
		p1.ib = CShort(degB)
		p1.ic = CShort(degC)
		p1.ir = CInt(p2.fr)
		p1.is_Renamed = CInt(p2.fs)
		p1.it = CInt(p2.ft)
		p1.iu = CInt(p2.fu)
		p1.iv = CInt(p2.fv_Renamed)
		p1.iw = CInt(p2.fw)
		p1.ij = CInt(p2.fj)
		p1.ik = CInt(p2.fk)
		p1.il = CInt(p2.fl)
		p1.icn = p2.fcn
		p1.isp = CByte(p2.fsp)
		p3 = 0
	End Sub

	'最初の1ステップを追加
	Private Function InsStep(ByVal rbtFile As String, ByVal idxFile As String) As Boolean
		' indata values are fed to SetPosition, outdata holds the record indices where new records
		' go, and cmdList holds their command text. RbtWrite pairs outdata(i) with outpos(i) and
		' cmdList(i), so the lists must line up index by index.
		Dim indata As New List(Of Integer)
		Dim outdata As New List(Of Integer)
		Dim cmdList As New List(Of String)
		Dim ret As Boolean
		Dim cnt As Integer
		Dim Positi As Positi
		Dim Positi0 As Positi
		Dim outpos As New List(Of Positi)

		Dim Inc As Boolean() = {False, False}
		Dim Exc As Boolean() = {False, False}
		Dim Euler(2) As Single

		ret = frmRecorder.Instance.GetInsLanmevel(indata, outdata, cmdList)
		' Returns True without touching any file when GetInsLanmevel reports False.
		If ret = False Then Return True

		' Positi0, built from m_SrcPosit(0), is the reference passed to every getRobotWorld2 call
		' below.
		Call setRobotPosition(m_SrcPosit(0).pos, Euler, Positi0, True)

		' All positions are computed before the file is read, so a failing getRobotWorld2 returns
		' False with the file untouched.
		For cnt = 0 To indata.Count - 1
			Call frmRecorder.Instance.SetPosition(indata(cnt), Inc, Exc)
			If getRobotWorld2(Positi0, Inc, Exc, Positi) Then
				outpos.Add(Positi)
			Else
				Return False
			End If
		Next

		' RbtRead fills m_Header, m_rbt and m_pData, which RbtWrite consumes to recreate the same
		' path.
		ret = RbtRead(rbtFile)
		If ret = False Then
			Dim massage = My.Resources.ResourceManager.GetString("CJ_Jobs_01")
			MessageBox.Show(massage & vbCrLf & rbtFile, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
			Return ret
		End If


		ret = RbtWrite(rbtFile, outdata, outpos, cmdList)
		If ret = False Then
			Dim massage = My.Resources.ResourceManager.GetString("CJ_Jobs_01")
			MessageBox.Show("ファイル異常です。" & vbCrLf & rbtFile, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
			Return ret
		End If
		' The checksum is recomputed only after RbtWrite has closed its stream. The Finally closes
		' the job file even when renewChecksum or closeIdxFile fails.
		If openIdxFile(idxFile) = False Then Return False
		m_JobFileNo = FreeFile
		FileOpen(m_JobFileNo, rbtFile, OpenMode.Binary, OpenAccess.ReadWrite)
		Try
			renewChecksum()
			If closeIdxFile() = False Then Return False
		Finally
			FileClose(m_JobFileNo)
		End Try
		Return True
	End Function

	''' <summary>
	''' Loads the first 256 bytes into m_Header, then one 256-byte array per record into m_rbt, then
	''' the trailing bytes into m_pData. Each record starts with 5 bytes: byte 1 is its full length
	''' including those 5, and byte 2 is its command code. Reading stops after the first record
	''' whose code is 57. Returns False if the file cannot be opened or any read throws.
	''' </summary>
	Private Function RbtRead(ByVal rbtFile As String) As Boolean
		Dim ret As Boolean
		Dim size As Integer
		Dim temp, i As Integer
		Dim buf(255) As Byte
		Dim lines As Integer
		lines = 0

		ret = True

		' Resets m_rbt to one empty record so that nothing from an earlier call remains.
		ReDim m_rbt(0)
		ReDim m_rbt(0).data(255)
		Dim fFrom As System.IO.FileStream
		Try
			fFrom = New System.IO.FileStream(rbtFile, System.IO.FileMode.Open, System.IO.FileAccess.Read)
		Catch exp As Exception
			Return False
		End Try
		Try
			fFrom.Read(m_Header, 0, 256)
			' The data block length is the Int32 at offset CBITT minus the Int32 at offset 60,
			' plus one.
			temp = BitConverter.ToInt32(m_Header, CBITT) - BitConverter.ToInt32(m_Header, 60) + 1
			ReDim m_pData(temp - 1)
			Do 'Change v1.0 kbtA.PRG 'ポ`スデ`とソ`スは互v性のため削除
				fFrom.Read(buf, 0, 5) 'ノ`マルブロック
				i = 0
				Do While i <= 4
					m_rbt(lines).data(i) = buf(i)
					i = i + 1
				Loop
				size = buf(1) 'データ`サイズ

				' Reads the rest of the record; a length byte under 5 gives a negative count,
				' which throws and makes the function return False.
				fFrom.Read(buf, 0, size - 5) 'ノ`マルブロック
				i = 5
				Do While i <= size - 1
					m_rbt(lines).data(i) = buf(i - 5)
					i = i + 1
				Loop
				' The end record is kept in m_rbt; a new empty slot is added only when reading
				' continues.
				If m_rbt(lines).data(2) = 57 Then Exit Do 'RET?
				lines = lines + 1
				ReDim Preserve m_rbt(lines)
				ReDim m_rbt(lines).data(255)
			Loop

			' Reads the temp bytes that follow the last record as the data block.
			fFrom.Read(m_pData, 0, temp) 'データブロック
		Catch exp As Exception
			ret = False
		Finally
			fFrom.Close()
		End Try
		Return ret
	End Function

	'"追加パスコ`ド%,"追加対象コマンド"
	'"%,","MOVL"
	'"%,","DOUT","OT#(80)"
	'"%,","MOVS"

	Private Function RbtWrite(ByVal rbtFile As String, ByVal inpos As List(Of Integer), ByVal listPosit As List(Of Positi), ByVal cmdList As List(Of String)) As Boolean
		Dim ret As Boolean
		ret = True
		Dim cnt1, size, keta As Integer
		Dim i As Integer
		Dim fTo As System.IO.FileStream

		Try
			fTo = New System.IO.FileStream(rbtFile, System.IO.FileMode.Create, System.IO.FileAccess.Write)
		Catch exp As Exception
			Return False
		End Try
		Dim buf(1) As Byte
		Dim nori(255) As Byte
		Dim temp As UInt16
		' The 16-bit count at header offset 10 is raised by the number of inserted records.
		temp = Convert.ToUInt16(BitConverter.ToInt16(m_Header, 10))
		temp = CType(temp + inpos.Count, UInt16)
		buf = BitConverter.GetBytes(temp)
		Call setbyte(buf, m_Header, 10, 2)
		Dim DataSize As Integer = 0
		Dim addCmdCnt As Integer = 0
		Dim lastCnb As Byte = 0
		Try
			' The header is written first as a placeholder so that records start at offset 256; it
			' is rewritten at the end with the final sizes.
			fTo.Write(m_Header, 0, 256)

			For cnt1 = 0 To m_rbt.Length - 1
				For i = addCmdCnt To inpos.Count - 1
					If cnt1 <> inpos(i) Then Exit For
					Call SetData(nori, _
						 listPosit(i), _
						 cmdList(i))

					' Byte 0 of each record holds the previous record's length, or 0 for the first
					' record, so the back-link chain is rebuilt as records are inserted.
					nori(0) = lastCnb
					size = nori(1)
					fTo.Write(nori, 0, size) 'ノ`マルブロック
					DataSize += size
					lastCnb = nori(1)
					addCmdCnt += 1
				Next
				' Existing records also get byte 0 rewritten, because an insertion changes which
				' record precedes them.
				m_rbt(cnt1).data(0) = lastCnb
				size = m_rbt(cnt1).data(1)
				fTo.Write(m_rbt(cnt1).data, 0, size) 'ノ`マルブロック
				lastCnb = m_rbt(cnt1).data(1)
				DataSize += size
			Next

			size = m_pData.GetLength(0)
			fTo.Write(m_pData, 0, size) 'ポ`スデ`タブロック?
			DataSize += size

			Dim zero1 As Byte = 0
			' Pads to the next 256-byte boundary; when DataSize is already a multiple of 256, a
			' full 256 zero bytes are added. For example, a DataSize of 300 gives 212 bytes of
			' padding.
			keta = 256 - DataSize Mod 256
			For cnt1 = 0 To keta - 1
				fTo.WriteByte(zero1) '予?域
			Next cnt1

			'cp数再演算
			fTo.Seek(0, IO.SeekOrigin.Begin)
			Dim ByteData(3) As Byte
			' DataSize already includes m_pData at this point. The value stored at &H40 is size -
			' 1 above the one at &H3C, and RbtRead takes a header difference plus one as the data
			' block length.
			ByteData = BitConverter.GetBytes(DataSize)
			Call setbyte(ByteData, m_Header, &H3C, 4) 'rbt.cmsz 'コマンドサイズ
			ByteData = BitConverter.GetBytes(DataSize + size - 1)
			Call setbyte(ByteData, m_Header, &H40, 4) 'rbt.cpe 'CPE
			' Splits dat into 256-byte blocks: banti counts the blocks rounded up, and amari holds
			' the bytes in the last block, or 256 when dat divides exactly. For example, dat = 600
			' gives 3 and 88, and dat = 512 gives 2 and 256. Only the low two bytes of each value
			' are stored, at offsets 4 and 6.
			Dim dat As Integer = DataSize + size
			Dim banti As Integer = dat \ 256
			Dim amari As Integer = dat Mod 256
			If amari <> 0 Then
				banti = banti + 1
			Else
				amari = 256
			End If
			buf = BitConverter.GetBytes(banti)
			Call setbyte(buf, m_Header, 4, 2)
			buf = BitConverter.GetBytes(amari)
			Call setbyte(buf, m_Header, 6, 2)
			' The stream was moved back to 0, so this write replaces the placeholder header.
			fTo.Write(m_Header, 0, 256) 'ポインタをキャンセル
		Catch exp As Exception
			ret = False
		Finally
			fTo.Close()
		End Try
		Return ret
	End Function

	''' <summary>
	''' Copies the first size bytes of setdata into data starting at start; taking 2 bytes of a
	''' little-endian Integer keeps its low half. Throws IndexOutOfRangeException if either array is
	''' too short.
	''' </summary>
	Private Sub setbyte(ByVal setdata() As Byte, ByRef data() As Byte, ByVal start As Integer, ByVal size As Integer)
		Dim i As Integer
		For i = 0 To size - 1
			data(start + i) = CType(setdata(i), Byte)
		Next
	End Sub

	''' <summary>
	''' Encodes one motion record as a 29-byte fixed part followed by one Int32 for each extra axis
	''' selected in m_AxExist, with byte 1 holding the total length. The fixed part holds the header
	''' bytes, the axis mask, the speed, x, y, z as Int32 and a, b, c as Int16. Byte 0 stays 0 for
	''' RbtWrite to fill.
	''' </summary>
	Private Sub SetData(ByRef indata() As Byte, ByVal Positi As Positi, ByVal cmd As String)
		Dim buf(2) As Byte
		Dim buf4(3) As Byte
		Dim j As Integer
		Dim k As Integer
		Dim AxExist As Short

		AxExist = -4
		indata(0) = 0
		indata(1) = 29
		' The command code is 9 when cmd contains EXMOVJ, and 10 otherwise.
		If cmd.IndexOf("EXMOVJ") >= 0 Then
			indata(2) = 9
		Else
			indata(2) = 10
		End If
		indata(3) = 1
		indata(4) = 0
		buf = BitConverter.GetBytes(AxExist)
		Call setbyte(buf, indata, 5, 2)
		indata(7) = 2

		Dim AxExist2 As UInt16
		AxExist2 = CType(m_AxExist Or BITTCH, UInt16)
		buf = BitConverter.GetBytes(AxExist2)
		Call setbyte(buf, indata, 8, 2)
		indata(10) = Positi.isp
		' The position starts at offset 11; after x, y, z and a, b, c, k reaches 29, matching the
		' initial length set in indata(1).
		k = 11
		buf4 = BitConverter.GetBytes(Positi.ix)
		Call setbyte(buf4, indata, k, 4)
		k = k + 4
		buf4 = BitConverter.GetBytes(Positi.iy)
		Call setbyte(buf4, indata, k, 4)
		k = k + 4
		buf4 = BitConverter.GetBytes(Positi.iz)
		Call setbyte(buf4, indata, k, 4)
		k = k + 4
		buf = BitConverter.GetBytes(Positi.ia)
		Call setbyte(buf, indata, k, 2)
		k = k + 2
		buf = BitConverter.GetBytes(Positi.ib)
		Call setbyte(buf, indata, k, 2)
		k = k + 2
		buf = BitConverter.GetBytes(Positi.ic)
		Call setbyte(buf, indata, k, 2)
		k = k + 2

		'を与えた軸
		Dim junjotmp As Integer
		Dim axisdata As Integer

		' Tests bit &H100 >> j, so j = 0 checks &H100 for r and j = 8 checks &H1 for l, and axes
		' are appended in order from r to l. For example, m_AxExist with &H100 and &H80 set adds r
		' and s, giving a length of 37.
		junjotmp = &H100
		For j = 0 To 8
			If (((junjotmp >> j) And m_AxExist)) Then
				Select Case j
					Case 0
						axisdata = Positi.ir
					Case 1
						axisdata = Positi.is_Renamed
					Case 2
						axisdata = Positi.it
					Case 3
						axisdata = Positi.iu
					Case 4
						axisdata = Positi.iv
					Case 5
						axisdata = Positi.iw
					Case 6
						axisdata = Positi.ij
					Case 7
						axisdata = Positi.ik
					Case 8
						axisdata = Positi.il
				End Select
				buf4 = BitConverter.GetBytes(axisdata)
				Call setbyte(buf4, indata, k, 4)
				k = k + 4
				indata(1) = CType(indata(1) + 4, Byte)
			End If
		Next
	End Sub

	'相xデ`タの取得
	Private Function readRelat(ByVal Euler As Boolean) As Boolean
		' Reads from the job file open as m_JobFileNo, starting at m_InstPt, and only when bit
		' &H200 of m_AxExist is set. Three Int32 values then go to m_DirData(0..2), and if Euler,
		' three Int16 values go to m_DirData(3..5). Otherwise nothing is read and the result is
		' False.
		Dim temp As Integer
		Dim tempS As Short
		Dim i As Integer
		Dim ret As Boolean = False

		Seek(m_JobFileNo, m_InstPt)
		If ((m_AxExist And &H200) <> 0) Then 'AXST_ROT1
			For i = 1 To 3
				FileGet(m_JobFileNo, temp)
				m_DirData(i - 1) = temp
			Next i
			If Euler Then
				'データ
				For i = 1 To 3
					FileGet(m_JobFileNo, tempS)
					m_DirData(2 + i) = CType(tempS, Integer)
				Next i
			End If
			ret = True
		End If

		Return ret
	End Function

	'平行移eデ`タの取得
	Private Function readToolShft(ByVal type2 As Boolean) As Boolean
		' Starts like readRelat, then reads one Int16 into m_DirData(3), or three into
		' m_DirData(3..5) when type2 is set. It then reads an Int16 that is discarded and a Byte
		' that must equal 2 for True. With bit &H200 clear, nothing is read and tempB stays 0, so
		' the result is False.
		Dim temp As Integer
		Dim tempS As Short
		Dim tempB As Byte
		Dim data(5) As Integer
		Dim i As Integer
		Seek(m_JobFileNo, m_InstPt)
		If ((m_AxExist And &H200) <> 0) Then 'AXST_ROT1
			For i = 1 To 3
				FileGet(m_JobFileNo, temp)
				m_DirData(i - 1) = temp
			Next i
			If type2 = False Then
				FileGet(m_JobFileNo, tempS)
				m_DirData(3) = CType(tempS, Integer)
			Else
				For i = 1 To 3
					FileGet(m_JobFileNo, tempS)
					m_DirData(2 + i) = CType(tempS, Integer)
				Next i
			End If
			'データ
			FileGet(m_JobFileNo, tempS)
			FileGet(m_JobFileNo, tempB)
		End If
		If tempB <> 2 Then Return False
		Return True

	End Function

	''' <summary>
	''' Returns every field of m_JobElm2 to False or 0, including the xyz, abc and search vectors.
	''' </summary>
	Private Sub InitJobElm()
		With m_JobElm2
			.ex = False
			.arc = 0 'プロセスコ`ド
			.att = 0 '姿B(RIGHT,LEFT,FLIP,NOFLIP)
			.stppnt = 0
			.FuncNo = 0
			.TypeNo = 0
			.xyz.xd = 0
			.xyz.yd = 0
			.xyz.zd = 0
			.abc.xd = 0
			.abc.yd = 0
			.abc.zd = 0
			.u = 0
			.v = 0
			.w = 0
			.j = 0
			.k = 0
			.l = 0

			'サ`チ用
			.search.xd = 0
			.search.yd = 0
			.search.zd = 0
		End With
	End Sub

End Class
