''' <summary>
''' Applies arithmetic instructions from a job step to position registers. RegCalXml reads the
''' step's instruction name and three numeric attributes, maps the name to an index from 0 to 3, and
''' dispatches to RegAdd, RegSub, RegMul or RegDiv with a destination number and two operands. Each
''' operation loads its source records through frmAutoJobWindow.GetPxData and checks the sources'
''' p_Ireg flags. It then builds a new PXDATA and writes it into GobalRegister.g_RegPX at the
''' destination index. Every False result is returned before that write, so a failed step leaves the
''' destination register as it was.
''' </summary>
Public Class clsRegCal
    ''' <summary>
    ''' Holds the single instance that is created the first time Instance is read.
    ''' </summary>
    Private Shared _instance As clsRegCal

    Sub New()

    End Sub

    ''' <summary>
    ''' Creates the instance on the first read and returns that same object on every later read.
    ''' </summary>
    Public Shared ReadOnly Property Instance() As clsRegCal
        Get
            If _instance Is Nothing Then
                _instance = New clsRegCal
            End If
            Return _instance
        End Get
    End Property


    ''' <summary>
    ''' レジスタ演算関数
    ''' </summary>
    ''' <param name="jobIndex">実行ジョブ番号</param>
    ''' <param name="stepNo">実行ステップ番号</param>
    ''' <returns>成否</returns>
    Public Function RegCalXml(ByVal jobIndex As Integer, _
                        ByVal stepNo As Integer) As Boolean

        'パラメータ取得
        Dim instName As String = g_XmlIO.GetInstTypeName(jobIndex, stepNo) '命令文取得
        ' The returned index selects the operation below: 0 adds, 1 subtracts, 2 multiplies and 3
        ' divides. Any other value makes the call fail.
        Dim setInstNo As Integer = g_ITbl.m_Calcu.getAttrIndex(instName) 'インデックス取得
        ' Element 0 is the destination register number and elements 1 and 2 are the operands, in
        ' the attribute order given by getParaAttr(0) to getParaAttr(2).
        Dim rawData() As String = New String(2) {} '生値取得
        rawData(0) = g_XmlIO.GetTypeAttribute(jobIndex, stepNo, instName, g_ITbl.m_Calcu.getParaAttr(0))
        rawData(1) = g_XmlIO.GetTypeAttribute(jobIndex, stepNo, instName, g_ITbl.m_Calcu.getParaAttr(1))
        rawData(2) = g_XmlIO.GetTypeAttribute(jobIndex, stepNo, instName, g_ITbl.m_Calcu.getParaAttr(2))

        ' clsCommFunc.Str2Int converts each attribute string to an integer before dispatch. For
        ' multiply and divide, the third value is a counter number, not a register number.
        Dim chgData() As Integer = New Integer(2) {} 'データ加工
        Dim ii As Integer
        For ii = 0 To 2
            chgData(ii) = clsCommFunc.Str2Int(rawData(ii))
        Next

        'インデックスに対応する演算
        Dim RtnStatus As Boolean = False '戻り値ステータス
        Select Case setInstNo
            Case 0
                RtnStatus = RegAdd(chgData(0), chgData(1), chgData(2)) '足し算
            Case 1
                RtnStatus = RegSub(chgData(0), chgData(1), chgData(2)) '引き算
            Case 2
                RtnStatus = RegMul(chgData(0), chgData(1), chgData(2)) '掛け算
            Case 3
                RtnStatus = RegDiv(chgData(0), chgData(1), chgData(2)) '割り算
            ' An unrecognised instruction index reports failure without touching any register.
            Case Else
                RtnStatus = False
        End Select

        ' The chosen operation's result is passed back unchanged as the step's success.
        Return RtnStatus

    End Function

    ''' <summary>
    ''' X + X'
    ''' </summary>
    ''' <param name="setNo">設定No</param>
    ''' <param name="no1">レジスタNo1</param>
    ''' <param name="no2">レジスタNo2</param>
    ''' <returns>成否</returns>
    Public Function RegAdd(ByVal setNo As Integer, ByVal no1 As Integer, ByVal no2 As Integer) As Boolean
        Dim RegX1 As frmAutoJobWindow.PXDATA
        Dim RegX2 As frmAutoJobWindow.PXDATA
        Dim RegOthers As frmAutoJobWindow.PXDATA

        '情報取得
        Dim st As Boolean

        ' If either source register fails to load, the operation ends and returns the loader's
        ' False result.
        st = frmAutoJobWindow.Instance.GetPxData(no1, RegX1)
        If st = False Then Return st
        st = frmAutoJobWindow.Instance.GetPxData(no2, RegX2)
        If st = False Then Return st

        '操作情報取得レジスタNo1、レジスタNo2
        Dim b_Ireg(1) As Boolean
        ' The p_Ireg flags of the two sources decide whether the sum is allowed and which robot
        ' number the result keeps.
        b_Ireg(0) = frmAutoJobWindow.Instance.p_Ireg(no1)
        b_Ireg(1) = frmAutoJobWindow.Instance.p_Ireg(no2)

        ' At least one source must have its p_Ireg flag set; two unflagged sources are rejected.
        If b_Ireg(0) = False And b_Ireg(1) = False Then
            Return False
        End If

        ' The robot number comes from whichever source is unflagged; when both are flagged it
        ' stays 0. For example, with no1 flagged, no2 unflagged and RegX2.RobotSP equal to 2, the
        ' result's RobotSP is 2.
        Dim idxRobot As Integer = 0
        If b_Ireg(0) = False Then
            idxRobot = RegX1.RobotSP
        End If

        If b_Ireg(1) = False Then
            idxRobot = RegX2.RobotSP
        End If

        Try
            ' Every position, base and station field is summed component by component, and this
            ' includes the angle fields RobotA to RobotC.
            RegOthers.RobotSP = idxRobot
            RegOthers.RobotX = RegX1.RobotX + RegX2.RobotX
            RegOthers.RobotY = RegX1.RobotY + RegX2.RobotY
            RegOthers.RobotZ = RegX1.RobotZ + RegX2.RobotZ
            RegOthers.RobotA = RegX1.RobotA + RegX2.RobotA
            RegOthers.RobotB = RegX1.RobotB + RegX2.RobotB
            RegOthers.RobotC = RegX1.RobotC + RegX2.RobotC

            RegOthers.BaseX = RegX1.BaseX + RegX2.BaseX
            RegOthers.BaseY = RegX1.BaseY + RegX2.BaseY
            RegOthers.BaseZ = RegX1.BaseZ + RegX2.BaseZ

            RegOthers.Station1 = RegX1.Station1 + RegX2.Station1
            RegOthers.Station2 = RegX1.Station2 + RegX2.Station2
            RegOthers.Station3 = RegX1.Station3 + RegX2.Station3
            RegOthers.Station4 = RegX1.Station4 + RegX2.Station4
            RegOthers.Station5 = RegX1.Station5 + RegX2.Station5
            RegOthers.Station6 = RegX1.Station6 + RegX2.Station6

            ' Torch data is not combined; it is taken from the first source only.
            RegOthers.TorchType = RegX1.TorchType
            RegOthers.Torch = RegX1.Torch
            RegOthers.IsSetData = True
            RegOthers.Ireg = False
            ' The result is flagged only when both sources were flagged; a single unflagged source
            ' leaves Ireg False.
            If b_Ireg(0) = True And b_Ireg(1) = True Then
                RegOthers.Ireg = True
            End If

        Catch ex As Exception
            ' Any exception while the record is being built returns False before the write, so the
            ' destination keeps its previous contents.
            Return False

        End Try

        ' The destination is overwritten only after the full record has been built.
        GobalRegister.g_RegPX(setNo) = RegOthers

        Return True
    End Function

    ''' <summary>
    ''' X - X'
    ''' </summary>
    ''' <param name="setNo">設定No</param>
    ''' <param name="no1">レジスタNo1</param>
    ''' <param name="no2">レジスタNo2</param>
    ''' <returns>成否</returns>
    Public Function RegSub(ByVal setNo As Integer, ByVal no1 As Integer, ByVal no2 As Integer) As Boolean
        Dim RegX1 As frmAutoJobWindow.PXDATA
        Dim RegX2 As frmAutoJobWindow.PXDATA
        Dim RegOthers As frmAutoJobWindow.PXDATA

        '情報取得
        Dim st As Boolean

        ' The loads work as in RegAdd: the first failed lookup ends the call.
        st = frmAutoJobWindow.Instance.GetPxData(no1, RegX1)
        If st = False Then Return st
        st = frmAutoJobWindow.Instance.GetPxData(no2, RegX2)
        If st = False Then Return st

        ' Subtraction is rejected only when the first source is flagged and the second is not;
        ' every other flag combination goes ahead.
        Dim b_Ireg(1) As Boolean
        b_Ireg(0) = frmAutoJobWindow.Instance.p_Ireg(no1)
        b_Ireg(1) = frmAutoJobWindow.Instance.p_Ireg(no2)

        '操作情報取得レジスタNo1
        If b_Ireg(0) = True Then
            '操作情報取得レジスタNo2
            If b_Ireg(1) = False Then
                Return False
            End If
        End If

        Try
            ' Unlike RegAdd, the robot number here always comes from the first source.
            RegOthers.RobotSP = RegX1.RobotSP
            RegOthers.RobotX = RegX1.RobotX - RegX2.RobotX
            RegOthers.RobotY = RegX1.RobotY - RegX2.RobotY
            RegOthers.RobotZ = RegX1.RobotZ - RegX2.RobotZ
            RegOthers.RobotA = RegX1.RobotA - RegX2.RobotA
            RegOthers.RobotB = RegX1.RobotB - RegX2.RobotB
            RegOthers.RobotC = RegX1.RobotC - RegX2.RobotC

            RegOthers.BaseX = RegX1.BaseX - RegX2.BaseX
            RegOthers.BaseY = RegX1.BaseY - RegX2.BaseY
            RegOthers.BaseZ = RegX1.BaseZ - RegX2.BaseZ

            RegOthers.Station1 = RegX1.Station1 - RegX2.Station1
            RegOthers.Station2 = RegX1.Station2 - RegX2.Station2
            RegOthers.Station3 = RegX1.Station3 - RegX2.Station3
            RegOthers.Station4 = RegX1.Station4 - RegX2.Station4
            RegOthers.Station5 = RegX1.Station5 - RegX2.Station5
            RegOthers.Station6 = RegX1.Station6 - RegX2.Station6

            RegOthers.TorchType = RegX1.TorchType
            RegOthers.Torch = RegX1.Torch
            RegOthers.IsSetData = True
            ' The result is flagged unless the first source is unflagged and the second is
            ' flagged. For example, two unflagged sources give True, while no1 unflagged with no2
            ' flagged gives False.
            RegOthers.Ireg = True
            If b_Ireg(0) = False And b_Ireg(1) = True Then
                RegOthers.Ireg = False
            End If

        Catch ex As Exception
            Return False

        End Try

        GobalRegister.g_RegPX(setNo) = RegOthers

        Return True

    End Function

    ''' <summary>
    ''' X * N
    ''' </summary>
    ''' <param name="setNo">設定No</param>
    ''' <param name="no1">レジスタNo1</param>
    ''' <param name="countNo">掛ける数</param>
    ''' <returns>成否</returns>
    Public Function RegMul(ByVal setNo As Integer, ByVal no1 As Integer, ByVal countNo As Integer) As Boolean
        ' Scales one register by an integer read from a counter, not by a literal value.
        Dim RegX1 As frmAutoJobWindow.PXDATA
        Dim RegOthers As frmAutoJobWindow.PXDATA
        Dim MulConst As Integer

        '情報取得
        Dim st As Boolean

        st = frmAutoJobWindow.Instance.GetPxData(no1, RegX1)
        If st = False Then Return st

        ' countNo is a counter number: clsCounter.GetNo places that counter's value in MulConst,
        ' and a failed lookup ends the call.
        st = clsCounter.Instance.GetNo(countNo, MulConst)
        If st = False Then Return st

        '操作情報取得レジスタNo1
        If frmAutoJobWindow.Instance.p_Ireg(no1) = False Then Return False

        ' The check just above requires the source to be flagged in p_Ireg; an unflagged source
        ' returns False before any arithmetic.
        Try
            ' The robot number is reset to 0 rather than copied from the source.
            RegOthers.RobotSP = 0
            RegOthers.RobotX = RegX1.RobotX * MulConst
            RegOthers.RobotY = RegX1.RobotY * MulConst
            RegOthers.RobotZ = RegX1.RobotZ * MulConst
            ' RobotA to RobotC are copied unscaled, while the X, Y, Z, base and station fields are
            ' multiplied. For example, RobotX 10 with counter value 3 gives 30, but RobotA 10
            ' stays 10.
            RegOthers.RobotA = RegX1.RobotA
            RegOthers.RobotB = RegX1.RobotB
            RegOthers.RobotC = RegX1.RobotC

            RegOthers.BaseX = RegX1.BaseX * MulConst
            RegOthers.BaseY = RegX1.BaseY * MulConst
            RegOthers.BaseZ = RegX1.BaseZ * MulConst

            RegOthers.Station1 = RegX1.Station1 * MulConst
            RegOthers.Station2 = RegX1.Station2 * MulConst
            RegOthers.Station3 = RegX1.Station3 * MulConst
            RegOthers.Station4 = RegX1.Station4 * MulConst
            RegOthers.Station5 = RegX1.Station5 * MulConst
            RegOthers.Station6 = RegX1.Station6 * MulConst

            RegOthers.TorchType = RegX1.TorchType
            RegOthers.Torch = RegX1.Torch
            RegOthers.IsSetData = True
            ' The result is always flagged, whatever the source's other fields hold.
            RegOthers.Ireg = True

        Catch ex As Exception
            Return False

        End Try

        ' As in RegAdd, this write is reached only after a successful build.
        GobalRegister.g_RegPX(setNo) = RegOthers

        Return True

    End Function

    ''' <summary>
    ''' X / N
    ''' </summary>
    ''' <param name="setNo">設定No</param>
    ''' <param name="no1">レジスタNo1</param>
    ''' <param name="countNo">割る数</param>
    ''' <returns>成否</returns>
    Public Function RegDiv(ByVal setNo As Integer, ByVal no1 As Integer, ByVal countNo As Integer) As Boolean
        ' Mirrors RegMul but divides, so the counter value is the divisor.
        Dim RegX1 As frmAutoJobWindow.PXDATA
        Dim RegOthers As frmAutoJobWindow.PXDATA
        Dim DivConst As Integer

        '情報取得
        Dim st As Boolean

        st = frmAutoJobWindow.Instance.GetPxData(no1, RegX1)
        If st = False Then Return st

        ' As in RegMul, countNo names a counter, and its value is read into DivConst.
        st = clsCounter.Instance.GetNo(countNo, DivConst)
        If st = False Then Return st

        '操作情報取得レジスタNo1
        If frmAutoJobWindow.Instance.p_Ireg(no1) = False Then Return False
        If DivConst = 0 Then Return False

        Try
            RegOthers.RobotSP = 0
            ' VB's / operator divides as Double before the result is stored. For example, RobotX
            ' 10 with a counter value of 4 gives 2.5. A counter value of 0 returns False before
            ' this point.
            RegOthers.RobotX = RegX1.RobotX / DivConst
            RegOthers.RobotY = RegX1.RobotY / DivConst
            RegOthers.RobotZ = RegX1.RobotZ / DivConst
            ' As in RegMul, the angle fields are copied without division.
            RegOthers.RobotA = RegX1.RobotA
            RegOthers.RobotB = RegX1.RobotB
            RegOthers.RobotC = RegX1.RobotC

            RegOthers.BaseX = RegX1.BaseX / DivConst
            RegOthers.BaseY = RegX1.BaseY / DivConst
            RegOthers.BaseZ = RegX1.BaseZ / DivConst

            RegOthers.Station1 = RegX1.Station1 / DivConst
            RegOthers.Station2 = RegX1.Station2 / DivConst
            RegOthers.Station3 = RegX1.Station3 / DivConst
            RegOthers.Station4 = RegX1.Station4 / DivConst
            RegOthers.Station5 = RegX1.Station5 / DivConst
            RegOthers.Station6 = RegX1.Station6 / DivConst

            RegOthers.TorchType = RegX1.TorchType
            RegOthers.Torch = RegX1.Torch
            RegOthers.IsSetData = True
            ' Like the product, the quotient is always flagged.
            RegOthers.Ireg = True

        Catch ex As Exception
            Return False

        End Try

        ' The destination is written only when every earlier check and the whole build have
        ' succeeded.
        GobalRegister.g_RegPX(setNo) = RegOthers

        Return True

    End Function

End Class
