' Exports one job step's welding data to an .xlsx workbook through NPOI, reads such a workbook
' back into g_XmlIO, and checks that a workbook has the layout expected for that. Two table fields
' drive everything: m_BaseInfo1 gives the rows of a key/caption/value sheet of step-level
' attributes, and m_BaseInfo2 gives the rows of a sheet with one column per weld pass. Callers set
' JobIndex and stepNo first, because every sheet routine passes those two values to g_XmlIO. Each
' public method fills m_book, runs the routine for the first sheet and then the second, stops at
' the first failure, and closes the workbook. Cell and sheet access goes through helpers that
' return False or 0 instead of throwing.
Imports NPOI.SS.UserModel
Imports NPOI.XSSF.UserModel
Imports System.IO

Public Class clsMy2Excel

    ''' <summary>
    ''' Used both to create and to look up the sheets; GetSheet finds nothing for a workbook with
    ''' other sheet names, GetRowCnt then gives 0, and the row-count checks fail.
    ''' </summary>
    Private Const SHEET_1 As String = "User Memo"
    Private Const SHEET_2 As String = "Welding Condition"

    ''' <summary>
    ''' One sheet row: key is the text in column 0 and the lookup key when reading, Resource names
    ''' the string written to column 1, and AttName is the attribute passed to g_XmlIO or one of the
    ''' markers "VERSION" and "Pass" handled specially.
    ''' </summary>
    Structure BASE_INFO
        Dim AttName As String '属性名
        Dim key As String '項目名
        Dim Resource As String 'リソース名（英語,日本語）
    End Structure

    Structure DATA_INFO
        Dim key As String
        Dim cap As String
        Dim data As String
    End Structure

    ''' <summary>
    ''' Rows of the first sheet in this order, so row i of a written sheet holds entry i; keys must
    ''' stay distinct because SearchKey returns the first match.
    ''' </summary>
    Private m_BaseInfo1() As BASE_INFO = _
        {
            New BASE_INFO With {.AttName = "VERSION", .key = "Software Version", .Resource = "CA_My2Excel_01"},
            New BASE_INFO With {.AttName = g_DbList.USER_MOVETYPE_M2.atr, .key = "Movetype Code", .Resource = "CA_My2Excel_02"},
            New BASE_INFO With {.AttName = g_DbList.USER_GAS_M2.atr, .key = "Shielding Gas Name", .Resource = "CA_My2Excel_03"},
            New BASE_INFO With {.AttName = g_DbList.USER_WIRE_TYP_M2.atr, .key = "Wire Name", .Resource = "CA_My2Excel_04"},
            New BASE_INFO With {.AttName = g_DbList.USER_WIRE_DIA_M2.atr, .key = "Wire Diameter", .Resource = "CA_My2Excel_05"},
            New BASE_INFO With {.AttName = g_DbList.USER_WIRE_EX_M2.atr, .key = "Wire Protruded Length", .Resource = "CA_My2Excel_06"},
            New BASE_INFO With {.AttName = g_DbList.USER_TORCHANGLE_M2.atr, .key = "Torch Angle", .Resource = "CA_My2Excel_07"},
            New BASE_INFO With {.AttName = g_DbList.USER_WELDMACHINE_M2.atr, .key = "Welding Machine Name", .Resource = "CA_My2Excel_08"},
            New BASE_INFO With {.AttName = g_DbList.USER_COMMENT_M2.atr, .key = "User Comment", .Resource = "CA_My2Excel_09"},
            New BASE_INFO With {.AttName = g_DbList.USER_UPDATE_M2.atr, .key = "Last Updated", .Resource = "CA_My2Excel_10"},
            New BASE_INFO With {.AttName = g_DbList.WELD_MARK_M2.atr, .key = "Welding Symbol", .Resource = "CA_My2Excel_11"},
            New BASE_INFO With {.AttName = g_DbList.WELD_MARK_S_M2.atr, .key = "Leg1", .Resource = "CA_My2Excel_12"},
            New BASE_INFO With {.AttName = g_DbList.WELD_MARK_S_2_M2.atr, .key = "Leg2", .Resource = "CA_My2Excel_13"},
            New BASE_INFO With {.AttName = g_DbList.GAP_DEPTH.atr, .key = "Groove Depth", .Resource = "CA_My2Excel_14"},
            New BASE_INFO With {.AttName = g_DbList.GAP_ANGLE.atr, .key = "Groove Angle", .Resource = "CA_My2Excel_15"},
            New BASE_INFO With {.AttName = g_DbList.GAP_GAP.atr, .key = "Root Gap", .Resource = "CA_My2Excel_16"},
            New BASE_INFO With {.AttName = g_DbList.USER_DIVISION_M2.atr, .key = "Robot Name", .Resource = "CA_My2Excel_17"},
            New BASE_INFO With {.AttName = g_DbList.USER_WORKNAME_M2.atr, .key = "Workpiece Name", .Resource = "CA_My2Excel_18"},
            New BASE_INFO With {.AttName = g_DbList.USER_WORKID_M2.atr, .key = "Workpiece Code", .Resource = "CA_My2Excel_19"},
            New BASE_INFO With {.AttName = g_DbList.USER_CREATOR_M2.atr, .key = "Author Name", .Resource = "CA_My2Excel_20"},
            New BASE_INFO With {.AttName = g_DbList.GAP_REGATA.atr, .key = "Groove Code", .Resource = "CA_My2Excel_21"},
            New BASE_INFO With {.AttName = g_DbList.GAP_TILT.atr, .key = "Workpiece Tilt Angle", .Resource = "CA_My2Excel_22"},
            New BASE_INFO With {.AttName = g_DbList.GAP_RIGHTANGLE.atr, .key = "Right Groove Angle", .Resource = "CA_My2Excel_23"},
            New BASE_INFO With {.AttName = g_DbList.GAP_LEFTANGLE.atr, .key = "Left Groove Angle", .Resource = "CA_My2Excel_24"},
            New BASE_INFO With {.AttName = g_DbList.PAT_CHK_GAP.atr, .key = "Fillgap Function Flag", .Resource = "CA_My2Excel_25"},
            New BASE_INFO With {.AttName = g_DbList.GAP_CHK_ToolShiftGap.atr, .key = "Tool Function Flag", .Resource = "CA_My2Excel_26"}
            }

    ''' <summary>
    ''' Rows of the second sheet; the "Pass" entry is filled with generated pass numbers on export
    ''' and never stored on import.
    ''' </summary>
    Private m_BaseInfo2() As BASE_INFO = _
        {
            New BASE_INFO With {.AttName = "Pass", .key = "Pass Number", .Resource = "CA_My2Excel_27"},
            New BASE_INFO With {.AttName = g_StdPrm.SFT_FW.atr, .key = "LineSft Start", .Resource = "CA_My2Excel_28"},
            New BASE_INFO With {.AttName = g_StdPrm.SFT_BW.atr, .key = "LineSft End", .Resource = "CA_My2Excel_29"},
            New BASE_INFO With {.AttName = g_StdPrm.SFT_HLZ.atr, .key = "ToolSft X", .Resource = "CA_My2Excel_30"},
            New BASE_INFO With {.AttName = g_StdPrm.SFT_YY.atr, .key = "ToolSft Y", .Resource = "CA_My2Excel_31"},
            New BASE_INFO With {.AttName = g_StdPrm.SFT_VTL.atr, .key = "ToolSft Z", .Resource = "CA_My2Excel_32"},
            New BASE_INFO With {.AttName = g_StdPrm.SFT_A.atr, .key = "ToolSft A", .Resource = "CA_My2Excel_33"},
            New BASE_INFO With {.AttName = g_StdPrm.SFT_B.atr, .key = "ToolSft B", .Resource = "CA_My2Excel_34"},
            New BASE_INFO With {.AttName = g_StdPrm.CUR.atr, .key = "Weld (A)", .Resource = "CA_My2Excel_35"},
            New BASE_INFO With {.AttName = g_StdPrm.VOL.atr, .key = "Weld (V)", .Resource = "CA_My2Excel_36"},
            New BASE_INFO With {.AttName = g_StdPrm.SPD.atr, .key = "Weld (Cpm)", .Resource = "CA_My2Excel_37"},
            New BASE_INFO With {.AttName = g_StdPrm.PWD.atr, .key = "Weld (Power Number)", .Resource = "CA_My2Excel_38"},
            New BASE_INFO With {.AttName = g_StdPrm.W_AMP.atr, .key = "Weave Amp (mm)", .Resource = "CA_My2Excel_39"},
            New BASE_INFO With {.AttName = g_StdPrm.W_FRQ.atr, .key = "Weave Fre (Hz)", .Resource = "CA_My2Excel_40"},
            New BASE_INFO With {.AttName = g_StdPrm.W_INC.atr, .key = "Weave Inc (deg)", .Resource = "CA_My2Excel_41"},
            New BASE_INFO With {.AttName = g_StdPrm.W_ROT.atr, .key = "Weave Rot (deg)", .Resource = "CA_My2Excel_42"},
            New BASE_INFO With {.AttName = g_StdPrm.A_LRT.atr, .key = "ArcSens X (A)", .Resource = "CA_My2Excel_43"},
            New BASE_INFO With {.AttName = g_StdPrm.A_LRC.atr, .key = "ArcSens X (0.01mm)", .Resource = "CA_My2Excel_44"},
            New BASE_INFO With {.AttName = g_StdPrm.A_UDT.atr, .key = "ArcSens Z (A)", .Resource = "CA_My2Excel_45"},
            New BASE_INFO With {.AttName = g_StdPrm.A_UDC.atr, .key = "ArcSens Z (0.01mm)", .Resource = "CA_My2Excel_46"},
            New BASE_INFO With {.AttName = g_StdPrm.E_CUR.atr, .key = "Weld End (A)", .Resource = "CA_My2Excel_47"},
            New BASE_INFO With {.AttName = g_StdPrm.E_VOL.atr, .key = "Weld End (V)", .Resource = "CA_My2Excel_48"},
            New BASE_INFO With {.AttName = g_StdPrm.E_TIMR.atr, .key = "Weld End (s)", .Resource = "CA_My2Excel_49"},
            New BASE_INFO With {.AttName = g_StdPrm.WAIT.atr, .key = "Timer (s)", .Resource = "CA_My2Excel_50"},
            New BASE_INFO With {.AttName = g_StdPrm.NOZL.atr, .key = "Stop Flag", .Resource = "CA_My2Excel_51"},
            New BASE_INFO With {.AttName = g_StdPrm.HEIGHT.atr, .key = "Height", .Resource = "CA_My2Excel_52"},
            New BASE_INFO With {.AttName = g_StdPrm.WIDTH.atr, .key = "Width", .Resource = "CA_My2Excel_53"},
            New BASE_INFO With {.AttName = g_StdPrm.WIREFEED.atr, .key = "Feed Rate", .Resource = "CA_My2Excel_54"}
            }

    ''' <summary>
    ''' Job and step in g_XmlIO that all sheet routines read or write; they stay 0 until the
    ''' properties are set.
    ''' </summary>
    Private m_JobIndex As Integer
    Private m_Step As Integer
    ''' <summary>
    ''' Workbook shared by the sheet routines during one public call; each public method replaces it
    ''' and closes it at the end.
    ''' </summary>
    Private m_book As IWorkbook

    ''' <summary>
    ''' Builds a fresh workbook in memory, fills both sheets and writes it to file; any failed step
    ''' makes the result False.
    ''' </summary>
    Public Function My2Save(ByVal file As String) As Boolean

        m_book = New XSSFWorkbook()

        Try
            If CrtSheet1() = False Then
                Throw New Exception("CrtSheet1異常")
            End If

            If CrtSheet2() = False Then
                Throw New Exception("CrtSheet2異常")
            End If

            ' Reached only when both sheets were built, so a failed sheet never produces a file.
            My2Save = SavedBook(m_book, file)
        Catch ex As Exception
            My2Save = False
        End Try

        m_book.Close()

    End Function

    ''' <summary>
    ''' Copies values from an existing workbook into g_XmlIO; values already applied from the first
    ''' sheet stay applied if the second sheet then fails.
    ''' </summary>
    Public Function My2Load(ByVal file As String) As Boolean

        Try
            ' WorkbookFactory detects the file format itself; a missing or unreadable file returns
            ' False before any attribute is changed.
            m_book = WorkbookFactory.Create(file)
        Catch ex As Exception
            Return False
        End Try

        Try
            If ReadSheet1() = False Then
                Throw New Exception("ReadSheet1異常")
            End If

            If ReadSheet2() = False Then
                Throw New Exception("ReadSheet2異常")
            End If

            My2Load = True
        Catch ex As Exception
            My2Load = False
        End Try

        m_book.Close()

        Return My2Load

    End Function

    ''' <summary>
    ''' Validates layout only; GetCell may add rows or cells to the in-memory workbook, but the
    ''' workbook is never written back.
    ''' </summary>
    Public Function My2FileCheck(ByVal file As String) As Boolean

        Try
            m_book = WorkbookFactory.Create(file)
        Catch ex As Exception
            Return False
        End Try

        Try
            If CheckSheet1() = False Then
                Throw New Exception("CheckSheet1異常")
            End If

            If CheckSheet2() = False Then
                Throw New Exception("CheckSheet2異常")
            End If

            My2FileCheck = True
        Catch ex As Exception
            My2FileCheck = False
        End Try

        m_book.Close()

        Return My2FileCheck

    End Function

    ''' <summary>
    ''' Writes one row per m_BaseInfo1 entry: column 0 the key, column 1 the localized caption,
    ''' column 2 the current value.
    ''' </summary>
    Private Function CrtSheet1() As Boolean

        Dim rec As Integer = m_BaseInfo1.Length
        Dim ret As Boolean
        Dim value As String = ""
        Dim sheet As ISheet

        Try
            sheet = m_book.CreateSheet(SHEET_1)
        Catch ex As Exception
            Return False
        End Try

        ' Stops at the first cell that cannot be set; otherwise ret holds the result of the last
        ' SetCell.
        For i = 0 To rec - 1

            value = m_BaseInfo1(i).key
            ret = SetCell(sheet, i, 0, value)
            If ret = False Then Return ret

            ' ResourceManager picks the resource for the current UI culture, so the caption column
            ' differs by language while column 0 stays fixed.
            value = My.Resources.ResourceManager.GetString(m_BaseInfo1(i).Resource)
            ret = SetCell(sheet, i, 1, value)
            If ret = False Then Return ret

            If m_BaseInfo1(i).AttName = "VERSION" Then
                value = My.Application.Info.Version.Major.ToString & "." & My.Application.Info.Version.Minor.ToString & "." & My.Application.Info.Version.Revision.ToString
            Else
                value = g_XmlIO.GetInstAttribute(m_JobIndex, m_Step, m_BaseInfo1(i).AttName)
            End If
            ret = SetCell(sheet, i, 2, value)
            If ret = False Then Return ret

        Next

        Return ret

    End Function

    ''' <summary>
    ''' Rows are attributes and columns are passes: column 0 the key, column 1 the caption, then one
    ''' column per pass starting at column 2; with 3 passes the pass row gets 1, 2, 3 in columns 2,
    ''' 3 and 4.
    ''' </summary>
    Private Function CrtSheet2() As Boolean

        Dim rec As Integer = m_BaseInfo2.Length
        Dim ret As Boolean
        Dim value As String = ""
        Dim sheet As ISheet
        Dim pass As Integer

        Try
            sheet = m_book.CreateSheet(SHEET_2)
        Catch ex As Exception
            Return False
        End Try

        ' With a count of 0 the inner loop is skipped and only the key and caption columns are
        ' written.
        pass = g_XmlIO.GetWeldPathCount(m_JobIndex, m_Step, True)

        For i = 0 To rec - 1

            value = m_BaseInfo2(i).key
            ret = SetCell(sheet, i, 0, value)
            If ret = False Then Return ret

            value = My.Resources.ResourceManager.GetString(m_BaseInfo2(i).Resource)
            ret = SetCell(sheet, i, 1, value)
            If ret = False Then Return ret

            For j = 0 To pass - 1
                If m_BaseInfo2(i).AttName = "Pass" Then
                    ' Pass numbers are shown 1-based, while g_XmlIO receives the zero-based j.
                    value = (j + 1).ToString
                Else
                    value = g_XmlIO.getWeldAtrbyIndx(m_JobIndex, m_Step, j, m_BaseInfo2(i).AttName, True)
                End If
                ret = SetCell(sheet, i, j + 2, value)
                If ret = False Then Return ret
            Next

        Next

        Return ret

    End Function

    ''' <summary>
    ''' FileMode.Create replaces any existing file; the Using block closes the stream even when
    ''' Write throws, and the result is True unless opening or writing throws.
    ''' </summary>
    Private Function SavedBook(ByVal book As IWorkbook, ByVal filePath As String) As Boolean
        SavedBook = True
        Try
            Using sw As FileStream = New FileStream(filePath, FileMode.Create)
                book.Write(sw)   'ワークブックの内容をストリームに書き込む 
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Matches rows by the key text in column 0, not by position, so rows may be reordered or extra
    ''' rows added; unknown keys are skipped and column 1 is ignored.
    ''' </summary>
    Private Function ReadSheet1() As Boolean

        Dim rec As Integer
        Dim ret As Boolean
        Dim key As String = ""
        Dim value As String = ""
        Dim index As Integer
        Dim sheet As ISheet

        Try
            sheet = m_book.GetSheet(SHEET_1)
        Catch ex As Exception
            Return False
        End Try

        ' LastRowNum is zero-based, so blank rows between filled ones count too; a sheet with
        ' fewer rows than table entries is rejected before anything is written.
        rec = GetRowCnt(sheet)

        If rec < m_BaseInfo1.Length Then
            Return False
        End If

        For i = 0 To rec - 1

            'key取得
            ret = GetCell(sheet, i, 0, key)
            If ret = False Then Return ret
            ' Trimming lets key cells with surrounding spaces still match the table keys.
            key = key.Trim

            'keyサーチ
            index = SearchKey(key, m_BaseInfo1)
            If index = -1 Then
                Continue For
            End If

            'バージョンは更新しない
            If m_BaseInfo1(index).AttName = "VERSION" Then
                Continue For
            End If

            'Value取得
            ret = GetCell(sheet, i, 2, value)
            If ret = False Then Return ret

            '値設定
            g_XmlIO.SetInstAttribute(m_JobIndex, m_Step, m_BaseInfo1(index).AttName, value)

        Next

        Return ret

    End Function

    ''' <summary>
    ''' Reads the pass columns back: column j (from 2) becomes pass j-2, so a first row with 5 cells
    ''' gives columns 2, 3 and 4, which are passes 0, 1 and 2.
    ''' </summary>
    Private Function ReadSheet2() As Boolean

        Dim rec As Integer
        Dim ret As Boolean
        Dim key As String = ""
        Dim value As String = ""
        Dim index As Integer
        Dim sheet As ISheet
        Dim col As Integer

        Try
            sheet = m_book.GetSheet(SHEET_2)
        Catch ex As Exception
            Return False
        End Try

        rec = GetRowCnt(sheet)

        If rec < m_BaseInfo2.Length Then
            Return False
        End If

        ' The pass count comes only from row 0; if row 0 is missing GetColCnt gives 0 and no pass
        ' values are read.
        col = GetColCnt(sheet, 0)

        For i = 0 To rec - 1

            'key取得
            ret = GetCell(sheet, i, 0, key)
            If ret = False Then Return ret
            key = key.Trim

            'keyサーチ
            index = SearchKey(key, m_BaseInfo2)
            If index = -1 Then
                Continue For
            End If

            'パス番号は更新しない
            If m_BaseInfo2(index).AttName = "Pass" Then
                Continue For
            End If

            For j = 2 To col - 1

                'Value取得
                ret = GetCell(sheet, i, j, value)
                If ret = False Then Return ret

                '値設定
                g_XmlIO.setWldAtrbyIndx(m_JobIndex, m_Step, j - 2, g_ITbl.mc_TypeNameWeld_M2, m_BaseInfo2(index).AttName, value, True)

            Next

        Next

        Return ret

    End Function

    ''' <summary>
    ''' Succeeds only when every m_BaseInfo1 key appears in column 0 at least once; duplicate and
    ''' unknown keys are accepted.
    ''' </summary>
    Private Function CheckSheet1() As Boolean

        Dim rec As Integer = m_BaseInfo1.Length
        Dim ret As Boolean
        Dim key As String = ""
        Dim value As String = ""
        Dim index As Integer
        Dim sheet As ISheet
        ' Sized while rec still holds the table length; rec is then reused for the sheet's row
        ' count.
        Dim bExist(rec - 1) As Boolean

        Try
            sheet = m_book.GetSheet(SHEET_1)
        Catch ex As Exception
            Return False
        End Try

        rec = GetRowCnt(sheet)

        If rec < m_BaseInfo1.Length Then
            Return False
        End If

        For i = 0 To rec - 1

            'key取得
            ret = GetCell(sheet, i, 0, key)
            If ret = False Then Return ret
            key = key.Trim

            'keyサーチ
            index = SearchKey(key, m_BaseInfo1)
            If index = -1 Then
                Continue For
            End If

            '存在フラグセット
            bExist(index) = True

        Next

        '存在チェック
        For i = 0 To m_BaseInfo1.Length - 1
            If bExist(i) = False Then
                Return False
            End If
        Next

        Return True

    End Function

    ''' <summary>
    ''' Besides requiring every m_BaseInfo2 key, each recognised row must end at the same column as
    ''' row 0, so ReadSheet2's column range fits all of them; if row 0 has 5 cells and a known row
    ''' has 4, the check fails.
    ''' </summary>
    Private Function CheckSheet2() As Boolean

        Dim rec As Integer = m_BaseInfo2.Length
        Dim ret As Boolean
        Dim key As String = ""
        Dim index As Integer
        Dim sheet As ISheet
        Dim bExist(rec - 1) As Boolean
        Dim col As Integer
        Dim tmp As Integer

        Try
            sheet = m_book.GetSheet(SHEET_2)
        Catch ex As Exception
            Return False
        End Try

        rec = GetRowCnt(sheet)

        If rec < m_BaseInfo2.Length Then
            Return False
        End If

        col = GetColCnt(sheet, 0)
        tmp = 0

        For i = 0 To rec - 1

            'key取得
            ret = GetCell(sheet, i, 0, key)
            If ret = False Then Return ret
            key = key.Trim

            'keyサーチ
            index = SearchKey(key, m_BaseInfo2)
            If index = -1 Then
                Continue For
            End If

            ' Only rows with a known key are compared; unknown rows may have any width.
            tmp = GetColCnt(sheet, i)
            If col <> tmp Then
                Return False
            End If

            '存在フラグセット
            bExist(index) = True

        Next

        '存在チェック
        For i = 0 To m_BaseInfo2.Length - 1
            If bExist(i) = False Then
                Return False
            End If
        Next

        Return True

    End Function

    ''' <summary>
    ''' LastCellNum is one past the last cell index; a missing row throws on access and gives 0.
    ''' </summary>
    Private Function GetColCnt(ByVal sheet As ISheet, ByVal row As Integer) As Integer

        Try
            Dim rowData As IRow = sheet.GetRow(row)
            Return rowData.LastCellNum
        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Adds 1 to the zero-based LastRowNum; a sheet that was not found throws here and gives 0,
    ''' which makes the callers' row-count checks fail.
    ''' </summary>
    Private Function GetRowCnt(ByVal sheet As ISheet) As Integer

        Try
            Return sheet.LastRowNum + 1
        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Linear search returning the index of the first entry whose key equals the text, or -1 when
    ''' none does.
    ''' </summary>
    Private Function SearchKey(ByVal key As String, ByVal BaseInfo() As BASE_INFO) As Integer

        Dim rec As Integer = BaseInfo.Length - 1

        SearchKey = -1

        For i = 0 To rec
            If key = BaseInfo(i).key Then
                Return i
            End If
        Next

    End Function

    ''' <summary>
    ''' Creates a missing row or cell before reading, so a gap in the sheet is read as a new blank
    ''' cell instead of raising an error; DataFormatter returns the text as formatted for display.
    ''' </summary>
    Private Function GetCell(ByVal sheet As ISheet, ByVal row As Integer, ByVal col As Integer, ByRef value As String) As Boolean

        GetCell = True

        Dim rowData As IRow
        Dim cell As ICell

        Try
            rowData = sheet.GetRow(row)
            If rowData Is Nothing Then rowData = sheet.CreateRow(row)

            cell = rowData.GetCell(col)
            If cell Is Nothing Then cell = rowData.CreateCell(col)

            Dim dataFormatter As New NPOI.SS.UserModel.DataFormatter()
            value = dataFormatter.FormatCellValue(cell)
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Every value is stored as a string cell, so numbers are written as text; a missing row or
    ''' cell is created first.
    ''' </summary>
    Private Function SetCell(ByVal sheet As ISheet, ByVal row As Integer, ByVal col As Integer, ByVal value As String) As Boolean

        SetCell = True

        Dim rowData As NPOI.SS.UserModel.IRow
        Dim cell As NPOI.SS.UserModel.ICell

        Try
            rowData = sheet.GetRow(row)
            If rowData Is Nothing Then rowData = sheet.CreateRow(row)

            cell = rowData.GetCell(col)
            If cell Is Nothing Then cell = rowData.CreateCell(col)

            cell.SetCellValue(value)
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Set before any public call, since every sheet routine reads it.
    ''' </summary>
    Public Property JobIndex() As Integer
        Get
            JobIndex = m_JobIndex
        End Get
        Set(ByVal value As Integer)
            m_JobIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Step number passed with JobIndex to every g_XmlIO call.
    ''' </summary>
    Public Property stepNo() As Integer
        Get
            stepNo = m_Step
        End Get
        Set(ByVal value As Integer)
            m_Step = value
        End Set
    End Property


End Class
