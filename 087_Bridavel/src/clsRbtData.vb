' Turns raw robot job data into display strings: a header block is decoded once into shared
' fields, and each command record is then split into fields and formatted from a table of layouts.
' The command code and type in record bytes 2 and 3 are matched against m_funcType to choose a
' layout group, to decide whether the command counts as an arc command, and to find where the
' record keeps its axis-presence word. Each group in m_dataGroup is a DATA_FORM array giving the
' offset, width, kind and decimal places of every field, and CreatCmdData walks it in array order
' to fill one string per field. An instance must be constructed before any shared lookup, because
' the constructor is what fills m_dataGroup. SetHeader should run before records are formatted,
' since GetValue and CreatExt both read the axis mask it stores.
Imports System.Text

''' <summary>
''' All header values, the group table and the per-record parsing state are Shared, so every
''' instance and every shared call see one copy; constructing a new instance rebuilds m_dataGroup
''' with that instance's own layout arrays.
''' </summary>
Public Class clsRbtData
    '*******************************************
    '**** ジョブを表示のための各種テーブル ****
    '*******************************************
    Private Const MGR_SIZE As Integer = 55
    ''' <summary>
    ''' MGR_SIZE and FORM_SIZE are used only as plain byte offsets in the ARC count layouts (55 and
    ''' 40), where they fall into the usual four-byte steps of the extra-axis fields.
    ''' </summary>
    Private Const FORM_SIZE As Integer = 40
    ''' <summary>
    ''' The D_ codes choose the formatter in CreatCmdData: D_SP plain integer, D_SPEED through
    ''' CreatSpeed, D_DEC through CreatPos, D_RBT and D_EXT both through CreatExt, D_STR decoded as
    ''' text straight from the record, D_SHIFT through CreatShift.
    ''' </summary>
    Private Const D_SP As Integer = 1                   'データタイプ SP
    Private Const D_SPEED As Integer = 2                'データタイプ S
    Private Const D_DEC As Integer = 3                  'データタイプ デシマル
    Private Const D_RBT As Integer = 4                  'データタイプ 1-6軸位置
    Private Const D_EXT As Integer = 5                  'データタイプ 7-9軸位置
    Private Const D_STR As Integer = 6                  'データタイプ 文字列
    Private Const D_SHIFT As Integer = 7                'データタイプ 移動量指令
    ''' <summary>
    ''' CreateAxis starts from this string and swaps letters for '-' where mask bits are clear,
    ''' reading only the last nine letters from the right, so bit 0 maps to L, bit 8 to R, and the
    ''' leading M is never replaced.
    ''' </summary>
    Private Const AXIS_INFO As String = "MRSTUVWJKL"    'ロボット形状

    'データ形式
    Public Structure DATA_FORM
        ''' <summary>
        ''' Byte position of the field inside one command record; fields whose axisBit is 0-8 may
        ''' instead be read from the packed extra-axis pointer (see GetValue).
        ''' </summary>
        Public offset As Integer
        ''' <summary>
        ''' Width in bytes: GetValue reads 1 as an unsigned byte and 2 and 4 as signed values
        ''' through BitConverter, and any other width yields 0; for D_STR fields it is the text
        ''' length instead.
        ''' </summary>
        Public size As Integer
        Public [type] As Integer
        ''' <summary>
        ''' Number of implied decimal places: the stored integer is divided by 10 to this power for
        ''' display, so 1234 with decp 2 shows as 12.34.
        ''' </summary>
        Public decp As Integer
        ''' <summary>
        ''' Bit number tested in the header mask m_axis and in the record's m_CntlInf word; -1 means
        ''' no axis. Values 0-8 make GetValue read from the packed extra-axis run, while 9, used by
        ''' the six basic position fields, only affects bracketing and blanking in CreatExt.
        ''' </summary>
        Public axisBit As Integer
    End Structure

    ''' <summary>
    ''' Instance layout arrays built by the constructor; the constructor then stores references to
    ''' them in the shared m_dataGroup, so the arrays of the most recently constructed instance are
    ''' the ones CreatCmdData uses.
    ''' </summary>
    Public m_type1Form() As DATA_FORM
    Public m_type1GetRForm() As DATA_FORM
    Public m_type2Form() As DATA_FORM
    Public m_typeJForm() As DATA_FORM
    Public m_type1RegRForm() As DATA_FORM
    Public m_ExArc2PosGetForm() As DATA_FORM
    Public m_ExArc3PosGetForm() As DATA_FORM
    Public m_ExArc2PosForm() As DATA_FORM
    Public m_ExArc3PosForm() As DATA_FORM
    Public m_SetRegForm2() As DATA_FORM
    Public m_SetCountForm() As DATA_FORM
    Public m_SetCountForm2() As DATA_FORM
    Public m_RegCalForm() As DATA_FORM
    Public m_RegCalForm2() As DATA_FORM
    Public m_CountCalForm() As DATA_FORM
    Public m_InterForm() As DATA_FORM

    ''' <summary>
    ''' Header fields in this block are set only by SetHeader; before it runs they hold zero or
    ''' Nothing, and the getters below return them unchanged.
    ''' </summary>
    Private Shared m_sysNo As Integer               'システムＮＯ
    Private Shared m_jobNo As Integer               'ジョブＮＯ
    Private Shared m_bwdJob As Integer              'バックワード/フォワード 0:バック 1:フォワード
    ''' <summary>
    ''' Axis bit mask from header bytes 68-69; bits 0-8 steer packed extra-axis reads in GetValue,
    ''' and bits 0-9 decide blanking in CreatExt.
    ''' </summary>
    Private Shared m_axis As Integer                'ロボット形状
    Private Shared m_model As Integer               'ロボット形状のモデル
    Private Shared m_sysType As Integer             'ロボット形状のシステムの種類
    Private Shared m_robotType As Integer           'ロボット形状のロボットの種類
    Private Shared m_jobName As String              'ジョブ名
    Private Shared m_sgyNo As Integer               '作業NO
    Private Shared m_Tool As Integer                '制御NO
    Private Shared m_kansho As Integer              '関節演算
    ''' <summary>
    ''' Axis-presence word of the record currently being formatted, loaded by GetCntlData from the
    ''' record's cnoff position; it keeps its earlier value (0 at start) when the command has no
    ''' such position.
    ''' </summary>
    Private Shared m_CntlInf As Integer             '7-9軸情報
    ''' <summary>
    ''' Read pointer for the packed extra-axis values of one record: CreatCmdData resets it to -1,
    ''' GetValue sets it to the offset of the axisBit 8 field and advances it by the width of each
    ''' present axis.
    ''' </summary>
    Private Shared m_ExtPos As Integer              '7-9軸位置ポインタ

    ''' <summary>
    ''' Holds 56 bytes (indices 0-55) copied from header bytes 8-63; the job name, work, control and
    ''' joint values and the update time are taken from fixed positions inside it.
    ''' </summary>
    Private Shared m_kannri(55) As Byte             '管理ブロック

    ''' <summary>
    ''' Shared layouts from here on are fixed when the type loads, unlike the instance layouts built
    ''' in the constructor; in every layout the array order is the display order, which is why
    ''' several tables list offsets out of byte order.
    ''' </summary>
    Private Shared m_GetRegForm() As DATA_FORM = New DATA_FORM() {
        New DATA_FORM() With {.offset = 5, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1}
        }
    ''' <summary>
    ''' Two single bytes shown in reverse byte order: the byte at 6 becomes field 0 and the byte at
    ''' 5 field 1.
    ''' </summary>
    Private Shared m_SetRegForm() As DATA_FORM = New DATA_FORM() {
        New DATA_FORM() With {.offset = 6, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 5, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1}
        }
    Private Shared m_JumpForm() As DATA_FORM = New DATA_FORM() {
        New DATA_FORM() With {.offset = 6, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1}
        }
    ''' <summary>
    ''' A 2-byte number at 5-6 followed by twenty bytes of text at 7-26, decoded by Byte2String.
    ''' </summary>
    Private Shared m_LabelForm() As DATA_FORM = New DATA_FORM() {
        New DATA_FORM() With {.offset = 5, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 7, .size = 20, .type = D_STR, .decp = 0, .axisBit = -1}
        }
    Private Shared m_JobCallForm() As DATA_FORM = New DATA_FORM() {
        New DATA_FORM() With {.offset = 5, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1}
        }
    ''' <summary>
    ''' Search-shift layout: a D_SHIFT byte at 11, six 4-byte values with two decimals at 12-35, a
    ''' D_SP byte at 38, the six position fields at 39-56, and the 2-byte values at 5, 7 and 9
    ''' placed last for display.
    ''' </summary>
    Private Shared m_SrchForm() As DATA_FORM = New DATA_FORM() {
        New DATA_FORM() With {.offset = 11, .size = 1, .type = D_SHIFT, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 12, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
        New DATA_FORM() With {.offset = 16, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
        New DATA_FORM() With {.offset = 20, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
        New DATA_FORM() With {.offset = 24, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
        New DATA_FORM() With {.offset = 28, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
        New DATA_FORM() With {.offset = 32, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
        New DATA_FORM() With {.offset = 38, .size = 1, .type = D_SP, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 39, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
        New DATA_FORM() With {.offset = 43, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
        New DATA_FORM() With {.offset = 47, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
        New DATA_FORM() With {.offset = 51, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9},
        New DATA_FORM() With {.offset = 53, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9},
        New DATA_FORM() With {.offset = 55, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9},
        New DATA_FORM() With {.offset = 5, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 7, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 9, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1}
        }
    ''' <summary>
    ''' Same first fourteen fields as m_SrchForm, then 2-byte values at 5, 9 and 7 (9 shown before
    ''' 7) and four more at 61, 57, 59 and 63, again in display order rather than byte order.
    ''' </summary>
    Private Shared m_SrchStickForm() As DATA_FORM = New DATA_FORM() {
        New DATA_FORM() With {.offset = 11, .size = 1, .type = D_SHIFT, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 12, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
        New DATA_FORM() With {.offset = 16, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
        New DATA_FORM() With {.offset = 20, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
        New DATA_FORM() With {.offset = 24, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
        New DATA_FORM() With {.offset = 28, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
        New DATA_FORM() With {.offset = 32, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
        New DATA_FORM() With {.offset = 38, .size = 1, .type = D_SP, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 39, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
        New DATA_FORM() With {.offset = 43, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
        New DATA_FORM() With {.offset = 47, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
        New DATA_FORM() With {.offset = 51, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9},
        New DATA_FORM() With {.offset = 53, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9},
        New DATA_FORM() With {.offset = 55, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9},
        New DATA_FORM() With {.offset = 5, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 9, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 7, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 61, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 57, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 59, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 63, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1}
         }
    ''' <summary>
    ''' One 2-byte value with two decimals, so a stored 250 is shown as 2.50.
    ''' </summary>
    Private Shared m_LineShiftForm() As DATA_FORM = New DATA_FORM() {
        New DATA_FORM() With {.offset = 5, .size = 2, .type = D_DEC, .decp = 2, .axisBit = -1}
        }
    ''' <summary>
    ''' Three 4-byte and two 2-byte values, all with two decimals, packed back to back from offset 5
    ''' to 20.
    ''' </summary>
    Private Shared m_ToolShiftForm() As DATA_FORM = New DATA_FORM() {
        New DATA_FORM() With {.offset = 5, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
        New DATA_FORM() With {.offset = 9, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
        New DATA_FORM() With {.offset = 13, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
        New DATA_FORM() With {.offset = 17, .size = 2, .type = D_DEC, .decp = 2, .axisBit = -1},
        New DATA_FORM() With {.offset = 19, .size = 2, .type = D_DEC, .decp = 2, .axisBit = -1}
        }
    ''' <summary>
    ''' Display order differs from byte order: the 2-byte values at 6, 8 and 11 come first and the
    ''' single bytes at 5 and 10 come last; the byte at 10 has one decimal, so 25 shows as 2.5.
    ''' </summary>
    Private Shared m_WeldCondForm() As DATA_FORM = New DATA_FORM() {
        New DATA_FORM() With {.offset = 6, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 8, .size = 2, .type = D_DEC, .decp = 1, .axisBit = -1},
        New DATA_FORM() With {.offset = 11, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 5, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 10, .size = 1, .type = D_DEC, .decp = 1, .axisBit = -1}
        }
    Private Shared m_WeaveForm() As DATA_FORM = New DATA_FORM() {
        New DATA_FORM() With {.offset = 10, .size = 2, .type = D_DEC, .decp = 1, .axisBit = -1},
        New DATA_FORM() With {.offset = 12, .size = 2, .type = D_DEC, .decp = 1, .axisBit = -1},
        New DATA_FORM() With {.offset = 6, .size = 2, .type = D_DEC, .decp = 1, .axisBit = -1},
        New DATA_FORM() With {.offset = 8, .size = 2, .type = D_DEC, .decp = 1, .axisBit = -1},
        New DATA_FORM() With {.offset = 5, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 14, .size = 2, .type = D_DEC, .decp = 2, .axisBit = -1}
        }
    Private Shared m_SensorForm() As DATA_FORM = New DATA_FORM() {
        New DATA_FORM() With {.offset = 5, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 7, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 9, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 11, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1}
        }
    ''' <summary>
    ''' One 2-byte value with one decimal, so a stored 35 is shown as 3.5.
    ''' </summary>
    Private Shared m_WaitForm() As DATA_FORM = New DATA_FORM() {
        New DATA_FORM() With {.offset = 5, .size = 2, .type = D_DEC, .decp = 1, .axisBit = -1}
        }
    Private Shared m_WeldEndForm() As DATA_FORM = New DATA_FORM() {
        New DATA_FORM() With {.offset = 6, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 8, .size = 2, .type = D_DEC, .decp = 1, .axisBit = -1},
        New DATA_FORM() With {.offset = 10, .size = 1, .type = D_DEC, .decp = 1, .axisBit = -1},
        New DATA_FORM() With {.offset = 11, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 5, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1}
        }
    ''' <summary>
    ''' Twenty bytes of text from offset 5, decoded by Byte2String rather than read as a number.
    ''' </summary>
    Private Shared m_KomMicsForm() As DATA_FORM = New DATA_FORM() {
        New DATA_FORM() With {.offset = 5, .size = 20, .type = D_STR, .decp = 0, .axisBit = -1}
        }
    Private Shared m_ExArc2RegForm() As DATA_FORM = New DATA_FORM() {
        New DATA_FORM() With {.offset = 5, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 7, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1}
        }
    Private Shared m_ExArc3RegForm() As DATA_FORM = New DATA_FORM() {
        New DATA_FORM() With {.offset = 5, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 6, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1}
        }
    ''' <summary>
    ''' Search layout shifted one byte further into the record than m_SrchForm (values at 13-36,
    ''' D_SP at 39, positions at 40-57), with no D_SHIFT field and two single bytes at 11 and 12
    ''' added at the end.
    ''' </summary>
    Private Shared m_SrchFormWidth() As DATA_FORM = New DATA_FORM() {
        New DATA_FORM() With {.offset = 13, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
         New DATA_FORM() With {.offset = 17, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
         New DATA_FORM() With {.offset = 21, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
         New DATA_FORM() With {.offset = 25, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
         New DATA_FORM() With {.offset = 29, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
         New DATA_FORM() With {.offset = 33, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
         New DATA_FORM() With {.offset = 39, .size = 1, .type = D_SP, .decp = 0, .axisBit = -1},
         New DATA_FORM() With {.offset = 40, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
         New DATA_FORM() With {.offset = 44, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
         New DATA_FORM() With {.offset = 48, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
         New DATA_FORM() With {.offset = 52, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9},
         New DATA_FORM() With {.offset = 54, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9},
         New DATA_FORM() With {.offset = 56, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9},
         New DATA_FORM() With {.offset = 5, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 7, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1},
         New DATA_FORM() With {.offset = 9, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 11, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 12, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1}
        }

    ''' <summary>
    ''' Search layout two bytes earlier than m_SrchForm: D_SHIFT at 9, values at 10-33, D_SP at 36,
    ''' positions at 37-54, then 2-byte values at 5, 7, 55 and 57.
    ''' </summary>
    Private Shared m_SrchStickForm2() As DATA_FORM = New DATA_FORM() {
        New DATA_FORM() With {.offset = 9, .size = 1, .type = D_SHIFT, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 10, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
        New DATA_FORM() With {.offset = 14, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
        New DATA_FORM() With {.offset = 18, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
        New DATA_FORM() With {.offset = 22, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
        New DATA_FORM() With {.offset = 26, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
        New DATA_FORM() With {.offset = 30, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
        New DATA_FORM() With {.offset = 36, .size = 1, .type = D_SP, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 37, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
        New DATA_FORM() With {.offset = 41, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
        New DATA_FORM() With {.offset = 45, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
        New DATA_FORM() With {.offset = 49, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9},
        New DATA_FORM() With {.offset = 51, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9},
        New DATA_FORM() With {.offset = 53, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9},
        New DATA_FORM() With {.offset = 5, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 7, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 55, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 57, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1}
         }

    Private Shared m_SyncPosiForm() As DATA_FORM = New DATA_FORM() {
        New DATA_FORM() With {.offset = 5, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1}
        }

    ''' <summary>
    ''' The byte at 21 is listed first, so it is shown ahead of the four values stored at 5-18.
    ''' </summary>
    Private Shared m_ToolShiftForm1() As DATA_FORM = New DATA_FORM() {
        New DATA_FORM() With {.offset = 21, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 5, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
        New DATA_FORM() With {.offset = 9, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
        New DATA_FORM() With {.offset = 13, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
        New DATA_FORM() With {.offset = 17, .size = 2, .type = D_DEC, .decp = 2, .axisBit = -1}
        }

    Private Shared m_WeldSlopeForm() As DATA_FORM = New DATA_FORM() {
        New DATA_FORM() With {.offset = 5, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 7, .size = 2, .type = D_DEC, .decp = 1, .axisBit = -1},
        New DATA_FORM() With {.offset = 9, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 11, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 12, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
        New DATA_FORM() With {.offset = 16, .size = 2, .type = D_DEC, .decp = 1, .axisBit = -1}
        }

    ''' <summary>
    ''' The byte at 20 sits fourth in display order, between the values stored at 8 and 10.
    ''' </summary>
    Private Shared m_WeaveOthForm() As DATA_FORM = New DATA_FORM() {
        New DATA_FORM() With {.offset = 5, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 6, .size = 2, .type = D_DEC, .decp = 1, .axisBit = -1},
        New DATA_FORM() With {.offset = 8, .size = 2, .type = D_DEC, .decp = 1, .axisBit = -1},
        New DATA_FORM() With {.offset = 20, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 10, .size = 2, .type = D_DEC, .decp = 1, .axisBit = -1},
        New DATA_FORM() With {.offset = 12, .size = 2, .type = D_DEC, .decp = 1, .axisBit = -1},
        New DATA_FORM() With {.offset = 14, .size = 2, .type = D_DEC, .decp = 2, .axisBit = -1},
        New DATA_FORM() With {.offset = 16, .size = 2, .type = D_DEC, .decp = 2, .axisBit = -1},
        New DATA_FORM() With {.offset = 18, .size = 2, .type = D_DEC, .decp = 2, .axisBit = -1}
        }

    Private Shared m_WeaveGapForm() As DATA_FORM = New DATA_FORM() {
        New DATA_FORM() With {.offset = 5, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
        New DATA_FORM() With {.offset = 9, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 10, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 11, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1}
        }

    Private Shared m_SensorForm2() As DATA_FORM = New DATA_FORM() {
        New DATA_FORM() With {.offset = 5, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 7, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 9, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1},
        New DATA_FORM() With {.offset = 10, .size = 2, .type = D_DEC, .decp = 2, .axisBit = -1},
        New DATA_FORM() With {.offset = 12, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1}
        }

    ''' <summary>
    ''' One row of the command table: the command code and type it matches, where that command keeps
    ''' its axis-presence word, whether it counts as an arc command, and which layout group formats
    ''' it.
    ''' </summary>
    Public Structure FUNCINFO
        ''' <summary>
        ''' Compared with the command code the caller passes, which GetCntlData takes from record
        ''' byte 2.
        ''' </summary>
        Public func As Integer
        ''' <summary>
        ''' Compared with the command type (record byte 3 in GetCntlData); -1 matches any type.
        ''' </summary>
        Public [type] As Integer
        ''' <summary>
        ''' Byte offset of the 2-byte axis-presence word read by GetCntlData, or -1 when the command
        ''' has none.
        ''' </summary>
        Public cnoff As Integer
        ''' <summary>
        ''' Value returned by ChkMultWeld for this row.
        ''' </summary>
        Public mWeld As Boolean
        ''' <summary>
        ''' Index into m_dataGroup, or -1 for commands that are shown as a single empty field.
        ''' </summary>
        Public grpIndex As Integer
    End Structure

    ''' <summary>
    ''' Scanned top to bottom by ChkFuncType, ChkMultWeld and GetCntlPos, which all stop at the
    ''' first row whose code matches and whose type is -1 or equal; a wildcard row therefore hides
    ''' any later row for the same code, and reordering rows changes all three results. Several rows
    ''' share one group, for example search-shift types 1-5 use group 9 and types 6-7 group 10.
    ''' </summary>
    Public Shared m_funcType() As FUNCINFO = {
        New FUNCINFO() With {.func = g_ITbl.mc_InstEXMOVJ, .type = 1, .cnoff = 8, .mWeld = False, .grpIndex = 0},
        New FUNCINFO() With {.func = g_ITbl.mc_InstEXMOVL, .type = 1, .cnoff = 8, .mWeld = False, .grpIndex = 0},
        New FUNCINFO() With {.func = g_ITbl.mc_InstEXMOVL, .type = 7, .cnoff = 9, .mWeld = False, .grpIndex = 1},
        New FUNCINFO() With {.func = g_ITbl.mc_InstMOVL, .type = 1, .cnoff = 8, .mWeld = False, .grpIndex = 2},
        New FUNCINFO() With {.func = g_ITbl.mc_InstJMOVE, .type = 1, .cnoff = -1, .mWeld = False, .grpIndex = 3},
        New FUNCINFO() With {.func = g_ITbl.mc_InstRegGet, .type = -1, .cnoff = -1, .mWeld = False, .grpIndex = 4},
        New FUNCINFO() With {.func = g_ITbl.mc_InstRegSet, .type = 3, .cnoff = -1, .mWeld = False, .grpIndex = 5},
        New FUNCINFO() With {.func = g_ITbl.mc_InstJump, .type = 1, .cnoff = -1, .mWeld = False, .grpIndex = 6},
        New FUNCINFO() With {.func = g_ITbl.mc_InstLabel, .type = -1, .cnoff = -1, .mWeld = False, .grpIndex = 7},
        New FUNCINFO() With {.func = 18, .type = 1, .cnoff = -1, .mWeld = False, .grpIndex = 5},
        New FUNCINFO() With {.func = g_ITbl.mc_InstJobCall, .type = 1, .cnoff = -1, .mWeld = False, .grpIndex = 8},
        New FUNCINFO() With {.func = g_ITbl.mc_InstShiftCancel, .type = 1, .cnoff = -1, .mWeld = False, .grpIndex = -1},
        New FUNCINFO() With {.func = g_ITbl.mc_InstShiftSave, .type = -1, .cnoff = -1, .mWeld = False, .grpIndex = 4},
        New FUNCINFO() With {.func = g_ITbl.mc_InstShiftLoad, .type = -1, .cnoff = -1, .mWeld = False, .grpIndex = 4},
        New FUNCINFO() With {.func = g_ITbl.mc_InstLabelCall, .type = 1, .cnoff = -1, .mWeld = False, .grpIndex = 8},
        New FUNCINFO() With {.func = g_ITbl.mc_InstSrchSft, .type = 1, .cnoff = 36, .mWeld = False, .grpIndex = 9},
        New FUNCINFO() With {.func = g_ITbl.mc_InstSrchSft, .type = 2, .cnoff = 36, .mWeld = False, .grpIndex = 9},
        New FUNCINFO() With {.func = g_ITbl.mc_InstSrchSft, .type = 3, .cnoff = 36, .mWeld = False, .grpIndex = 9},
        New FUNCINFO() With {.func = g_ITbl.mc_InstSrchSft, .type = 4, .cnoff = 36, .mWeld = False, .grpIndex = 9},
        New FUNCINFO() With {.func = g_ITbl.mc_InstSrchSft, .type = 5, .cnoff = 36, .mWeld = False, .grpIndex = 9},
        New FUNCINFO() With {.func = g_ITbl.mc_InstSrchSft, .type = 6, .cnoff = 36, .mWeld = False, .grpIndex = 10},
        New FUNCINFO() With {.func = g_ITbl.mc_InstSrchSft, .type = 7, .cnoff = 36, .mWeld = False, .grpIndex = 10},
        New FUNCINFO() With {.func = g_ITbl.mc_LineShift, .type = 3, .cnoff = -1, .mWeld = True, .grpIndex = 11},
        New FUNCINFO() With {.func = g_ITbl.mc_ToolShift, .type = 5, .cnoff = -1, .mWeld = True, .grpIndex = 12},
        New FUNCINFO() With {.func = g_ITbl.mc_WeldCond, .type = 1, .cnoff = -1, .mWeld = True, .grpIndex = 13},
        New FUNCINFO() With {.func = g_ITbl.mc_CmdWeave, .type = 1, .cnoff = -1, .mWeld = True, .grpIndex = 14},
        New FUNCINFO() With {.func = g_ITbl.mc_CmdSensor, .type = 1, .cnoff = -1, .mWeld = True, .grpIndex = 15},
        New FUNCINFO() With {.func = g_ITbl.mc_CmdWait, .type = -1, .cnoff = -1, .mWeld = True, .grpIndex = 16},
        New FUNCINFO() With {.func = g_ITbl.mc_CmdStop, .type = -1, .cnoff = -1, .mWeld = True, .grpIndex = -1},
        New FUNCINFO() With {.func = g_ITbl.mc_WeldEnd, .type = -1, .cnoff = -1, .mWeld = True, .grpIndex = 17},
        New FUNCINFO() With {.func = g_ITbl.mc_InstKomMics, .type = 1, .cnoff = -1, .mWeld = False, .grpIndex = 18},
        New FUNCINFO() With {.func = g_ITbl.mc_InstKomMics, .type = 2, .cnoff = -1, .mWeld = False, .grpIndex = 18},
        New FUNCINFO() With {.func = g_ITbl.mc_InstKomMics, .type = 3, .cnoff = -1, .mWeld = False, .grpIndex = 18},
         New FUNCINFO() With {.func = g_ITbl.mc_InstKomMics, .type = 4, .cnoff = -1, .mWeld = False, .grpIndex = -1},
         New FUNCINFO() With {.func = g_ITbl.mc_InstEXMOVL, .type = 3, .cnoff = -1, .mWeld = False, .grpIndex = 19},
        New FUNCINFO() With {.func = g_ITbl.EX_ARC2, .type = 7, .cnoff = 8, .mWeld = False, .grpIndex = 20},
        New FUNCINFO() With {.func = g_ITbl.EX_ARC3, .type = 7, .cnoff = 7, .mWeld = False, .grpIndex = 21},
        New FUNCINFO() With {.func = g_ITbl.EX_ARC2, .type = 3, .cnoff = -1, .mWeld = False, .grpIndex = 22},
        New FUNCINFO() With {.func = g_ITbl.EX_ARC3, .type = 3, .cnoff = -1, .mWeld = False, .grpIndex = 23},
        New FUNCINFO() With {.func = g_ITbl.mc_InstEXMOVJ, .type = 3, .cnoff = -1, .mWeld = False, .grpIndex = 19},
        New FUNCINFO() With {.func = g_ITbl.EX_ARC2, .type = 1, .cnoff = 7, .mWeld = False, .grpIndex = 24},
        New FUNCINFO() With {.func = g_ITbl.EX_ARC3, .type = 1, .cnoff = 6, .mWeld = False, .grpIndex = 25},
        New FUNCINFO() With {.func = g_ITbl.mc_InstSrchSft, .type = 8, .cnoff = 37, .mWeld = False, .grpIndex = 26},
        New FUNCINFO() With {.func = g_ITbl.mc_InstSrchSft, .type = 9, .cnoff = 34, .mWeld = False, .grpIndex = 27},
        New FUNCINFO() With {.func = g_ITbl.mc_InstSrchSft, .type = 11, .cnoff = 34, .mWeld = False, .grpIndex = 27},
        New FUNCINFO() With {.func = g_ITbl.mc_InstRegSet, .type = 5, .cnoff = -1, .mWeld = False, .grpIndex = 28},
        New FUNCINFO() With {.func = g_ITbl.mc_InstSetCount, .type = 1, .cnoff = -1, .mWeld = False, .grpIndex = 29},
        New FUNCINFO() With {.func = g_ITbl.mc_InstSetCount, .type = 2, .cnoff = -1, .mWeld = False, .grpIndex = 30},
        New FUNCINFO() With {.func = g_ITbl.mc_InstRegCal, .type = 1, .cnoff = -1, .mWeld = False, .grpIndex = 31},
        New FUNCINFO() With {.func = g_ITbl.mc_InstRegCal, .type = 2, .cnoff = -1, .mWeld = False, .grpIndex = 31},
        New FUNCINFO() With {.func = g_ITbl.mc_InstRegCal, .type = 3, .cnoff = -1, .mWeld = False, .grpIndex = 32},
        New FUNCINFO() With {.func = g_ITbl.mc_InstRegCal, .type = 4, .cnoff = -1, .mWeld = False, .grpIndex = 32},
        New FUNCINFO() With {.func = g_ITbl.mc_InstCountCal, .type = -1, .cnoff = -1, .mWeld = False, .grpIndex = 33},
        New FUNCINFO() With {.func = g_ITbl.mc_InstInter, .type = 1, .cnoff = -1, .mWeld = False, .grpIndex = 34},
        New FUNCINFO() With {.func = g_ITbl.mc_InstSyncPosi, .type = 1, .cnoff = -1, .mWeld = False, .grpIndex = 35},
        New FUNCINFO() With {.func = g_ITbl.mc_InstSyncPosi, .type = 2, .cnoff = -1, .mWeld = False, .grpIndex = -1},
        New FUNCINFO() With {.func = g_ITbl.mc_ToolShift, .type = 1, .cnoff = -1, .mWeld = False, .grpIndex = 36},
        New FUNCINFO() With {.func = g_ITbl.mc_WeldCond, .type = 2, .cnoff = -1, .mWeld = False, .grpIndex = 37},
        New FUNCINFO() With {.func = g_ITbl.mc_CmdWeave, .type = 3, .cnoff = -1, .mWeld = False, .grpIndex = 38},
        New FUNCINFO() With {.func = g_ITbl.mc_CmdWeave, .type = 4, .cnoff = -1, .mWeld = False, .grpIndex = 39},
        New FUNCINFO() With {.func = g_ITbl.mc_CmdSensor, .type = 2, .cnoff = -1, .mWeld = False, .grpIndex = 40},
        New FUNCINFO() With {.func = g_ITbl.mc_CmdSensor, .type = 3, .cnoff = -1, .mWeld = False, .grpIndex = 40},
        New FUNCINFO() With {.func = g_ITbl.mc_CmdSensor, .type = 4, .cnoff = -1, .mWeld = False, .grpIndex = -1}
        }

    'グループテーブル
    Public Structure DATA_GROUP
        ''' <summary>
        ''' Layout list for one group; CreatCmdData writes one output string for each element, in
        ''' this order.
        ''' </summary>
        Public dataForm() As DATA_FORM
    End Structure
    ''' <summary>
    ''' Has 41 slots, indices 0-40, all filled by the constructor; they stay Nothing until an
    ''' instance is created, and GetDataCnt throws when it reads such a slot.
    ''' </summary>
    Private Shared m_dataGroup(40) As DATA_GROUP
    ''' <summary>
    ''' Indexed by the D_SHIFT byte: 0, 1 and 2 give the three labels, and CreatShift returns an
    ''' empty string for any other value.
    ''' </summary>
    Private Shared m_Shift() As String = {"なし", "Para", "Rot"}


    '****************
    '処理：システムNO取得
    '引数：なし
    '戻値：システムNO
    '****************
    Public Shared ReadOnly Property GetSystemNo() As Integer
        Get
            ' Raw signed 16-bit value from header bytes 0-1; the model, system type and robot type
            ' below are carved out of it.
            Return m_sysNo
        End Get
    End Property

    '****************
    '処理：ジョブNO取得
    '引数：なし
    '戻値：ジョブNO
    '****************
    Public Shared ReadOnly Property GetJobNo() As Integer
        Get
            Return m_jobNo
        End Get
    End Property

    '****************
    '処理：バックワード/フォワード 取得
    '引数：なし
    '戻値：バックワード/フォワード 0:バック 1:フォワード
    '****************
    Public Shared ReadOnly Property GetBwdJob() As Integer
        Get
            ' Raw byte 15 of the header, returned without checking that it is 0 or 1.
            Return m_bwdJob
        End Get
    End Property

    '****************
    '処理：ロボット形状取得
    '引数：なし
    '戻値：ロボット形状
    '****************
    Public Shared ReadOnly Property GetAxis() As Integer
        Get
            ' Axis bit mask from header bytes 68-69; CreateAxis turns such a mask into a letter
            ' string.
            Return m_axis
        End Get
    End Property

    '****************
    '処理：モデルNO取得
    '引数：なし
    '戻値：モデルNO
    '****************
    Public Shared ReadOnly Property GetModel() As Integer
        Get
            ' Low four bits of the system number.
            Return m_model
        End Get
    End Property

    '****************
    '処理：システムの種類 取得
    '引数：なし
    '戻値：システムの種類
    '****************
    Public Shared ReadOnly Property GetSystemType() As Integer
        Get
            ' Low eight bits of the system number, so it also contains the model bits.
            Return m_sysType
        End Get
    End Property

    '****************
    '処理：ロボットの種類 取得
    '引数：なし
    '戻値：ロボットの種類
    '****************
    Public Shared ReadOnly Property GetRobotType() As Integer
        Get
            ' Bits 8-15 of the system number.
            Return m_robotType
        End Get
    End Property

    '****************
    '処理：ジョブ名 取得
    '引数：なし
    '戻値：ジョブ名
    '****************
    Public Shared ReadOnly Property GetJobName() As String
        Get
            ' Text from header bytes 24-43, already trimmed by SetHeader.
            Return m_jobName
        End Get
    End Property

    '****************
    '処理：作業NO 取得
    '引数：なし
    '戻値：作業NO
    '****************
    Public Shared ReadOnly Property GetSagyoNo() As Integer
        Get
            ' Header byte 12, copied through m_kannri(4).
            Return m_sgyNo
        End Get
    End Property

    '****************
    '処理：制御NO 取得
    '引数：なし
    '戻値：制御NO
    '****************
    Public Shared ReadOnly Property GetToolNo() As Integer
        Get
            ' Header byte 13, copied through m_kannri(5).
            Return m_Tool
        End Get
    End Property

    '****************
    '処理：関節演算 取得
    '引数：なし
    '戻値：関節演算(0:単発 0以外：連続)
    '****************
    Public Shared ReadOnly Property GetKansho() As Integer
        Get
            ' Header byte 14, copied through m_kannri(6).
            Return m_kansho
        End Get
    End Property


    '****************
    '処理：コンストラクタ
    '引数：なし
    '戻値：なし
    '****************
    Public Sub New()

        'Type1 オフセット データ型
        m_type1Form = New DATA_FORM() {
            New DATA_FORM() With {.offset = 5, .size = 2, .type = D_SPEED, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 7, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 10, .size = 1, .type = D_SP, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 11, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 15, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 19, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 23, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 25, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 27, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 29, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 8},
            New DATA_FORM() With {.offset = 33, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 7},
            New DATA_FORM() With {.offset = 37, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 6},
            New DATA_FORM() With {.offset = 41, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 5},
            New DATA_FORM() With {.offset = 45, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 4},
            New DATA_FORM() With {.offset = 49, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 3},
            New DATA_FORM() With {.offset = 53, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 2},
            New DATA_FORM() With {.offset = 57, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 1},
            New DATA_FORM() With {.offset = 61, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 0}}

        'Type1 オフセット データ型(レジスタ指定)
        m_type1GetRForm = New DATA_FORM() {
            New DATA_FORM() With {.offset = 5, .size = 2, .type = D_SPEED, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 7, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 11, .size = 1, .type = D_SP, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 12, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 16, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 20, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 24, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 26, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 28, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 30, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 8},
            New DATA_FORM() With {.offset = 34, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 7},
            New DATA_FORM() With {.offset = 38, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 6},
            New DATA_FORM() With {.offset = 42, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 5},
            New DATA_FORM() With {.offset = 46, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 4},
            New DATA_FORM() With {.offset = 50, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 3},
            New DATA_FORM() With {.offset = 54, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 2},
            New DATA_FORM() With {.offset = 58, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 1},
            New DATA_FORM() With {.offset = 62, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 0},
            New DATA_FORM() With {.offset = 8, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1}}

        'Type2 オフセット データ型
        m_type2Form = New DATA_FORM() {
            New DATA_FORM() With {.offset = 5, .size = 2, .type = D_SPEED, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 7, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 10, .size = 1, .type = D_SP, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 11, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 15, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 19, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 23, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 25, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 27, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9}}

        ' JOINT オフセット データ型
        m_typeJForm = New DATA_FORM() {
            New DATA_FORM() With {.offset = 5, .size = 2, .type = D_SPEED, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 7, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 8, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
            New DATA_FORM() With {.offset = 12, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
            New DATA_FORM() With {.offset = 16, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
            New DATA_FORM() With {.offset = 20, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
            New DATA_FORM() With {.offset = 24, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
            New DATA_FORM() With {.offset = 28, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1}}

        ' ARCカウント指令 Get レジスター値POS+補正 オフセット データ型
        m_type1RegRForm = New DATA_FORM() {
            New DATA_FORM() With {.offset = 5, .size = 2, .type = D_SPEED, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 7, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 8, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1}
        }

        ' ARCカウント指令 POS指定 Get データ型
        m_ExArc2PosGetForm = New DATA_FORM() {
            New DATA_FORM() With {.offset = 5, .size = 2, .type = D_SPEED, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 10, .size = 1, .type = D_SP, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 11, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 15, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 19, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 23, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 25, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 27, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 29, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 8},
            New DATA_FORM() With {.offset = 33, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 7},
            New DATA_FORM() With {.offset = 37, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 6},
            New DATA_FORM() With {.offset = 41, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 5},
            New DATA_FORM() With {.offset = 45, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 4},
            New DATA_FORM() With {.offset = 49, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 3},
            New DATA_FORM() With {.offset = 53, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 2},
            New DATA_FORM() With {.offset = 57, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 1},
            New DATA_FORM() With {.offset = 61, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 0},
            New DATA_FORM() With {.offset = 7, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1}
        }

        ' ARCカウント指令 POS指定 Get データ型
        m_ExArc3PosGetForm = New DATA_FORM() {
            New DATA_FORM() With {.offset = 5, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 9, .size = 1, .type = D_SP, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 10, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 14, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 18, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 22, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 24, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 26, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 28, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 8},
            New DATA_FORM() With {.offset = 32, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 7},
            New DATA_FORM() With {.offset = 36, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 6},
            New DATA_FORM() With {.offset = FORM_SIZE, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 5},
            New DATA_FORM() With {.offset = 44, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 4},
            New DATA_FORM() With {.offset = 48, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 3},
            New DATA_FORM() With {.offset = 52, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 2},
            New DATA_FORM() With {.offset = 56, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 1},
            New DATA_FORM() With {.offset = 60, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 0},
            New DATA_FORM() With {.offset = 6, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1}
        }

        ' ARCカウント指令2 POS指定 オフセット データ型
        m_ExArc2PosForm = New DATA_FORM() {
            New DATA_FORM() With {.offset = 5, .size = 2, .type = D_SPEED, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 9, .size = 1, .type = D_SP, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 10, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 14, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 18, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 22, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 24, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 26, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 28, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 8},
            New DATA_FORM() With {.offset = 32, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 7},
            New DATA_FORM() With {.offset = 36, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 6},
            New DATA_FORM() With {.offset = FORM_SIZE, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 5},
            New DATA_FORM() With {.offset = 44, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 4},
            New DATA_FORM() With {.offset = 48, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 3},
            New DATA_FORM() With {.offset = 52, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 2},
            New DATA_FORM() With {.offset = 56, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 1},
            New DATA_FORM() With {.offset = 60, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 0}
        }

        ' ARCカウント指令3 POS指定 オフセット データ型
        m_ExArc3PosForm = New DATA_FORM() {
            New DATA_FORM() With {.offset = 5, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 8, .size = 1, .type = D_SP, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 9, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 13, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 17, .size = 4, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 21, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 23, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 25, .size = 2, .type = D_RBT, .decp = 2, .axisBit = 9},
            New DATA_FORM() With {.offset = 27, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 8},
            New DATA_FORM() With {.offset = 31, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 7},
            New DATA_FORM() With {.offset = 35, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 6},
            New DATA_FORM() With {.offset = 39, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 5},
            New DATA_FORM() With {.offset = 43, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 4},
            New DATA_FORM() With {.offset = 47, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 3},
            New DATA_FORM() With {.offset = 51, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 2},
            New DATA_FORM() With {.offset = MGR_SIZE, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 1},
            New DATA_FORM() With {.offset = 59, .size = 4, .type = D_EXT, .decp = 2, .axisBit = 0}
        }

        ' レジスタ演算指令２ ARCカウント指令のSetReg オフセット データ型
        m_SetRegForm2 = New DATA_FORM() {
            New DATA_FORM() With {.offset = 9, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
            New DATA_FORM() With {.offset = 13, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
            New DATA_FORM() With {.offset = 17, .size = 4, .type = D_DEC, .decp = 2, .axisBit = -1},
            New DATA_FORM() With {.offset = 21, .size = 2, .type = D_DEC, .decp = 2, .axisBit = -1},
            New DATA_FORM() With {.offset = 23, .size = 2, .type = D_DEC, .decp = 2, .axisBit = -1},
            New DATA_FORM() With {.offset = 25, .size = 2, .type = D_DEC, .decp = 2, .axisBit = -1},
            New DATA_FORM() With {.offset = 5, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1}
        }

        ' カウント設定 オフセット データ型
        m_SetCountForm = New DATA_FORM() {
            New DATA_FORM() With {.offset = 5, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 7, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1}
        }

        ' カウント設定2 オフセット データ型
        m_SetCountForm2 = New DATA_FORM() {
            New DATA_FORM() With {.offset = 5, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 6, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1}
        }

        ' レジスタ加算 オフセット データ型
        m_RegCalForm = New DATA_FORM() {
            New DATA_FORM() With {.offset = 5, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 6, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 7, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 9, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 10, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1}
        }

        ' レジスタ加算2 オフセット データ型
        m_RegCalForm2 = New DATA_FORM() {
            New DATA_FORM() With {.offset = 5, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 6, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 7, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 8, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1}
        }

        ' カウント加算 オフセット データ型
        m_CountCalForm = New DATA_FORM() {
            New DATA_FORM() With {.offset = 5, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 6, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 7, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 8, .size = 1, .type = D_DEC, .decp = 0, .axisBit = -1}
        }

        ' 補間命令 オフセット データ型
        m_InterForm = New DATA_FORM() {
            New DATA_FORM() With {.offset = 5, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1},
            New DATA_FORM() With {.offset = 7, .size = 2, .type = D_DEC, .decp = 0, .axisBit = -1}
            }

        'グループにデータを入れる
        m_dataGroup(0).dataForm = m_type1Form
        ' Slot numbers are the grpIndex values in m_funcType, so moving an assignment changes
        ' which layout every command that uses that number receives.
        m_dataGroup(1).dataForm = m_type1GetRForm
        m_dataGroup(2).dataForm = m_type2Form
        m_dataGroup(3).dataForm = m_typeJForm
        ' Shared and instance layouts are mixed in one table; each slot refers to the array
        ' itself, so later changes to an instance array show up here.
        m_dataGroup(4).dataForm = m_GetRegForm
        m_dataGroup(5).dataForm = m_SetRegForm
        m_dataGroup(6).dataForm = m_JumpForm
        m_dataGroup(7).dataForm = m_LabelForm
        m_dataGroup(8).dataForm = m_JobCallForm
        m_dataGroup(9).dataForm = m_SrchForm
        m_dataGroup(10).dataForm = m_SrchStickForm
        m_dataGroup(11).dataForm = m_LineShiftForm
        m_dataGroup(12).dataForm = m_ToolShiftForm
        m_dataGroup(13).dataForm = m_WeldCondForm
        m_dataGroup(14).dataForm = m_WeaveForm
        m_dataGroup(15).dataForm = m_SensorForm
        m_dataGroup(16).dataForm = m_WaitForm
        m_dataGroup(17).dataForm = m_WeldEndForm
        m_dataGroup(18).dataForm = m_KomMicsForm
        ' Slot 19 serves both the EXMOVL and the EXMOVJ type 3 rows of m_funcType.
        m_dataGroup(19).dataForm = m_type1RegRForm
        m_dataGroup(20).dataForm = m_ExArc2PosGetForm
        m_dataGroup(21).dataForm = m_ExArc3PosGetForm
        m_dataGroup(22).dataForm = m_ExArc2RegForm
        m_dataGroup(23).dataForm = m_ExArc3RegForm
        m_dataGroup(24).dataForm = m_ExArc2PosForm
        m_dataGroup(25).dataForm = m_ExArc3PosForm
        m_dataGroup(26).dataForm = m_SrchFormWidth
        m_dataGroup(27).dataForm = m_SrchStickForm2
        m_dataGroup(28).dataForm = m_SetRegForm2
        m_dataGroup(29).dataForm = m_SetCountForm
        m_dataGroup(30).dataForm = m_SetCountForm2
        m_dataGroup(31).dataForm = m_RegCalForm
        m_dataGroup(32).dataForm = m_RegCalForm2
        m_dataGroup(33).dataForm = m_CountCalForm
        m_dataGroup(34).dataForm = m_InterForm
        m_dataGroup(35).dataForm = m_SyncPosiForm
        m_dataGroup(36).dataForm = m_ToolShiftForm1
        m_dataGroup(37).dataForm = m_WeldSlopeForm
        m_dataGroup(38).dataForm = m_WeaveOthForm
        m_dataGroup(39).dataForm = m_WeaveGapForm
        ' Last slot: m_dataGroup is declared with an upper bound of 40, so adding a group also
        ' needs that bound raised.
        m_dataGroup(40).dataForm = m_SensorForm2
    End Sub

    '****************
    '処理：グループごとのデータの数を取得
    '引数：gIndex:インデックス
    '戻値：データの数
    '****************
    Public Shared Function GetDataCnt(gIndex As Integer) As Integer
        ' Tells callers how many strings CreatCmdData will produce for a group: -1 counts as one
        ' empty field, an index outside 0-40 gives -1, otherwise the layout length, e.g. 18 for
        ' group 0 (three leading fields, six positions, nine extra axes).
        Dim arrySize As Integer

        arrySize = m_dataGroup.GetLength(0)
        ' Checked before the range test so the no-layout marker returns 1 rather than -1.
        If (gIndex = -1) Then
            Return 1
        End If

        If (gIndex < 0) Or (gIndex >= arrySize) Then
            Return -1
        End If

        ' Throws if the slot is still Nothing, which is the case until an instance has been
        ' constructed.
        arrySize = m_dataGroup(gIndex).dataForm.GetLength(0)

        Return arrySize
    End Function


    '****************
    '処理：ヘッダー情報の設定
    '引数：Data:ジョブデータ
    '戻値：なし
    '****************
    Public Sub SetHeader(ByVal Data As Byte())

        'インフォメーションを設定する
        m_sysNo = BitConverter.ToInt16(Data, 0)
        ' Header bytes 8-9 hold the job number; the same bytes become m_kannri(0) and m_kannri(1)
        ' below.
        m_jobNo = BitConverter.ToInt16(Data, 8)
        m_bwdJob = Data(15)
        ' Data must be at least 70 bytes for this read, and at least 64 bytes for the copy into
        ' m_kannri.
        m_axis = BitConverter.ToInt16(Data, 68)
        ' Worked case for a system number of 0x1234: model 4, system type 0x34, robot type 0x12;
        ' because the mask keeps only bits 8-15, a negative 16-bit value still yields a robot type
        ' of 0-255.
        m_model = m_sysNo And &HF
        m_sysType = m_sysNo And &HFF
        m_robotType = (m_sysNo And &HFF00) >> 8

        ' Copies header bytes 8-63 into m_kannri, so index k there is header byte k+8; the 56-byte
        ' buffer exactly fits this copy.
        ByteGet(Data, 8, 56, m_kannri)
        ' Job name is m_kannri 16-35, i.e. header bytes 24-43.
        m_jobName = Byte2String(m_kannri, 16, 20).Trim
        ' Each of these three is a single unsigned byte, from header bytes 12, 13 and 14.
        m_sgyNo = m_kannri(4)
        m_Tool = m_kannri(5)
        m_kansho = m_kannri(6)

    End Sub

    '****************
    '処理：コマンドタイプが処理対象かのチェック及び処理グループインデックスの取得
    '引数：func:命令コード
    '　　：type:コマンドタイプ
    '　　：index:処理グループインデックス
    '戻値：True:データ作成有(indexに処理グループインデックスを設定)、False:データ処理無(indexは-1)
    '****************
    Public Shared Function ChkFuncType(func As Byte, [type] As Byte, ByRef index As Integer) As Boolean
        ' Linear search of m_funcType with the first-match rule; it returns True as soon as a row
        ' matches, even when that row's grpIndex is -1 (the shift-cancel and stop rows, for
        ' example), so True does not guarantee a real layout. GetDataCnt and CreatCmdData both
        ' treat -1 as one empty field.
        Dim arrySize As Integer
        Dim i As Integer

        arrySize = m_funcType.GetLength(0)
        ' Reset first so that a miss leaves index at -1 for the caller.
        index = -1
        For i = 0 To arrySize - 1
            If m_funcType(i).func = func Then
                ' A wildcard row wins whatever type was passed.
                If m_funcType(i).type = -1 Then
                    index = m_funcType(i).grpIndex
                    Return True
                End If
                If m_funcType(i).type = [type] Then
                    index = m_funcType(i).grpIndex
                    Return True
                End If
            End If
        Next
        ' Reached only when no row has this code together with a matching or wildcard type.
        Return False

    End Function

    '****************
    '処理：アーク命令かのチェック
    '引数：func:命令コード
    '　　：type:コマンドタイプ
    '戻値：True:アーク命令、False:アーク命令でない
    '****************
    Public Shared Function ChkMultWeld(func As Byte, [type] As Byte) As Boolean
        ' Same scan as ChkFuncType but returns the row's mWeld, and a code with no matching row
        ' counts as not an arc command. With the current table, wait, stop and weld-end are True
        ' for any type, line shift only for type 3, tool shift only for type 5, and weld
        ' condition, weave and sensor only for type 1.
        Dim arrySize As Integer
        Dim i As Integer

        arrySize = m_funcType.GetLength(0)
        For i = 0 To arrySize - 1
            If m_funcType(i).func = func Then
                If m_funcType(i).type = -1 Then
                    Return m_funcType(i).mWeld
                End If
                If m_funcType(i).type = [type] Then
                    Return m_funcType(i).mWeld
                End If
            End If
        Next
        Return False
    End Function

    '****************
    '処理：命令に対する表示データの生成
    '引数：grpIndex:外部定義グループインデックス
    '　　：data:データ
    '　　：cmdData:作成データ
    '戻値：True:正常、False:異常
    '****************
    Public Shared Function CreatCmdData(grpIndex As Integer, ByVal data As Byte(), ByRef cmdData As String()) As Boolean
        ' Fills cmdData(i) for each field i of the group's layout, in layout order; cmdData must
        ' already hold at least GetDataCnt(grpIndex) elements, because it is only written into and
        ' never resized.
        Dim ret As Boolean = True
        Dim dcnt As Integer
        Dim value As Integer = Nothing


        ' Commands without a layout produce a single empty string and skip all record parsing.
        If grpIndex = -1 Then
            cmdData(0) = ""
            Return True
        End If

        ' An index outside 0-40 gives -1 here, so the loop below runs zero times and the method
        ' returns True with cmdData untouched.
        dcnt = GetDataCnt(grpIndex)

        ' Clears the packed extra-axis pointer so it is set afresh by this record's axisBit 8
        ' field in GetValue.
        m_ExtPos = -1

        ' Loads m_CntlInf for this record before any field is formatted, because CreatExt reads
        ' it; this call sits outside the Try, so an exception here reaches the caller instead of
        ' turning into a False result.
        GetCntlData(data)

        Try
            ' GetValue moves m_ExtPos as it goes, so all fields of one record must be read in
            ' layout order within this single call.
            For i As Integer = 0 To dcnt - 1
                With m_dataGroup(grpIndex)
                    ' Text fields are not read as numbers; value keeps the previous field's number
                    ' and is not used for them.
                    If .dataForm(i).type <> D_STR Then
                        value = GetValue(data, .dataForm(i))
                    End If

                    ' A type code outside 1-7 leaves cmdData(i) as it was.
                    Select Case .dataForm(i).type
                        Case D_SP
                            ' Shown as a plain integer, with no sign or decimal handling.
                            cmdData(i) = value.ToString
                        Case D_SPEED
                            cmdData(i) = CreatSpeed(value)
                        Case D_DEC
                            cmdData(i) = CreatPos(value, .dataForm(i).decp)
                        Case D_RBT
                            ' Both position kinds share CreatExt, so basic-axis values (axisBit 9)
                            ' follow the same bracketing and blanking rules as the extra axes.
                            cmdData(i) = CreatExt(value, .dataForm(i).decp, .dataForm(i).axisBit)
                        Case D_EXT
                            cmdData(i) = CreatExt(value, .dataForm(i).decp, .dataForm(i).axisBit)
                        Case D_STR
                            ' Decoded straight from the record bytes at the field's offset and
                            ' size.
                            cmdData(i) = Byte2String(data, .dataForm(i).offset, .dataForm(i).size)
                        Case D_SHIFT
                            cmdData(i) = CreatShift(value)
                    End Select
                End With
            Next
        Catch ex As Exception
            ' Any out-of-range read or too-short cmdData ends the loop here; strings already
            ' written stay in cmdData.
            ret = False
        End Try
        Return ret
    End Function
    '****************
    '処理：7-9軸の有無情報取得及び7-9軸の位置ポインタの初期位置を設定
    '引数：data:データ
    '戻値：7-9軸の有無情報(-1:データなし)
    '****************
    Public Shared Function GetCntlData(ByVal data As Byte()) As Integer
        ' Finds where this command keeps its axis-presence word from record bytes 2 (code) and 3
        ' (type), and stores that signed 16-bit value in m_CntlInf. For an EXMOVL type 7 record
        ' the word comes from bytes 9-10. Returns -1 when the command has no such word, leaving
        ' m_CntlInf unchanged.
        Dim cPos As Integer

        cPos = GetCntlPos(data(2), data(3))

        If cPos >= 0 Then
            ' ToInt16 sign-extends, so a word with all bits set becomes -1, which CreatExt treats
            ' as no presence information.
            m_CntlInf = BitConverter.ToInt16(data, cPos)
        Else
            Return -1
        End If

        Return m_CntlInf
    End Function

    '****************
    '処理：7-9軸の有無情報のオフセット位置取得
    '引数：func:命令コード
    '　　：type:コマンドタイプ
    '戻値：7-9軸の有無情報のオフセット位置(-1:データなし)
    '****************
    Public Shared Function GetCntlPos(func As Byte, [type] As Byte) As Integer
        ' Same first-match scan over m_funcType, returning cnoff; the result is -1 when no row
        ' matches or when the matching row has no offset, and GetCntlData checks for that before
        ' reading.
        Dim arrySize As Integer
        Dim i As Integer
        Dim pos As Integer = -1

        arrySize = m_funcType.GetLength(0)
        For i = 0 To arrySize - 1
            If m_funcType(i).func = func Then
                If m_funcType(i).type = -1 Then
                    pos = m_funcType(i).cnoff
                    Return pos
                End If
                If m_funcType(i).type = [type] Then
                    pos = m_funcType(i).cnoff
                    Return pos
                End If
            End If
        Next

        Return pos
    End Function

    '****************
    '処理：各データの生成
    '引数：data:データ
    '　　：dataForm:取得データオフセット
    '戻値：取得データ
    '****************
    Public Shared Function GetValue(ByVal data As Byte(), dataForm As DATA_FORM) As Integer
        ' Reads one numeric field from the record. Extra-axis fields (axisBit 0-8) are stored
        ' packed: only axes whose bits are set in m_axis are present, one after another, starting
        ' at the offset of the axisBit 8 field. A present axis is read from m_ExtPos, which then
        ' advances by the field's size; an absent axis is read from its own listed offset and
        ' leaves m_ExtPos where it was.
        Dim value As Integer = 0
        Dim bit As Integer = 1
        Dim offset As Integer
        Dim extDisp As Boolean = False

        offset = dataForm.offset

        ' Set even when bit 8 is absent from m_axis; the axisBit 8 field must come before the
        ' lower-bit fields in a layout, because only it fixes the start of the packed run.
        If dataForm.axisBit = 8 Then
            m_ExtPos = dataForm.offset
        End If

        'ビットに応じて取り出しポインタの指定
        If (dataForm.axisBit <= 8) And (dataForm.axisBit >= 0) Then
            ' Worked case with m_type1Form (axisBit 8 field at 29) and m_axis having bits 8 and 6
            ' set but bit 7 clear: bit 8 reads bytes 29-32 and moves the pointer to 33; bit 7
            ' reads its own offset 33 and leaves the pointer alone; bit 6 then reads 33-36 instead
            ' of its listed 37.
            If (m_axis And (bit << dataForm.axisBit)) <> 0 Then
                extDisp = True
            End If
            If extDisp Then
                offset = m_ExtPos
            End If
        End If

        ' Size 1 gives 0-255, sizes 2 and 4 give signed values, and any other size leaves value at
        ' 0.
        Select Case dataForm.size
            Case 1
                value = data(offset)
            Case 2
                value = BitConverter.ToInt16(data, offset)
            Case 4
                value = BitConverter.ToInt32(data, offset)
        End Select

        ' Advances only for present axes, so the next present axis starts right after this one.
        If extDisp Then
            m_ExtPos += dataForm.size
        End If

        Return value

    End Function

    '****************
    '処理：SPEED表示の生成
    '引数：value:値
    '戻値：生成データ
    '****************
    Public Shared Function CreatSpeed(value As Integer) As String
        ' Marks negative speeds with F instead of a minus sign: -300 becomes F300, while zero and
        ' positive values are returned unchanged.
        Dim str As String = ""

        str = value.ToString

        str = str.Replace("-", "F")

        Return str
    End Function

    '****************
    '処理：小数点データの生成
    '引数：value:値
    '　　：decpoint:小数点位置
    '戻値：生成データ
    '****************
    Public Shared Function CreatPos(value As Integer, decpoint As Integer) As String
        ' Treats value as a fixed-point number with decpoint implied decimals and always shows
        ' exactly that many: 12345 with 2 gives 123.45, 5 with 2 gives 0.05, -7 with 1 gives -0.7.
        Dim str As String
        Dim fmt As String
        Dim n As Double
        Dim m As Double

        str = value.ToString

        ' With no decimals the integer text is returned as is, skipping the division.
        If decpoint = 0 Then
            Return str
        End If

        ' Builds a pattern of '0.' followed by decpoint zeros, e.g. 0.00 for 2, which forces a
        ' leading digit and fixed trailing zeros.
        fmt = "0."
        For i As Integer = 0 To decpoint - 1
            fmt += "0"
        Next

        ' Division is done in Double; ToString with the pattern rounds to that many places and
        ' uses the current culture's decimal separator.
        n = 10 ^ decpoint
        m = value / n

        str = m.ToString(fmt)

        Return str
    End Function

    '****************
    '処理：7軸以降のデータの生成
    '引数：value:値
    '　　：decpoint:小数点位置
    '　　：axisBit:軸
    '戻値：生成データ
    '****************
    Public Shared Function CreatExt(value As Integer, decpoint As Integer, axisBit As Integer) As String
        ' Formats a position value, then marks it from two bit sets: brackets when the record's
        ' m_CntlInf lacks the axis bit, and a bracketed zero when the header mask m_axis lacks it.
        ' With decpoint 2 and value 1500: both bits set gives 15.00, only the m_CntlInf bit clear
        ' gives (15.00), and the m_axis bit clear gives (0.00) whatever the value.
        Dim ret As String = CreatPos(value, decpoint)
        Dim bit As Integer = 1

        ' An m_CntlInf of -1 means no presence information, so the value is shown plain and the
        ' m_axis test below is skipped as well.
        If m_CntlInf = -1 Then
            Return ret
        End If

        'データ解釈用7-9軸有無のビットが立ってない場合"（）"をつける
        If (m_CntlInf And (bit << axisBit)) = 0 Then
            ret = "(" & ret & ")"
        End If

        '7-9軸のビットが立ってない場合、表示しない
        If (m_axis And (bit << axisBit)) = 0 Then
            ret = CreatPos(0, decpoint)
            ret = "(" & ret & ")"
        End If

        Return ret
    End Function

    '****************
    '処理：バイトデータを文字列に変換
    '引数：data:データ
    '　　：offset:開始オフセット
    '　　：size:サイズ
    '戻値：文字列
    '****************
    Public Shared Function Byte2String(ByVal data As Byte(), offset As Integer, size As Integer) As String
        ' Copies size bytes from offset and decodes them with code page 932 (Shift-JIS), then
        ' trims surrounding whitespace. Any exception, such as the range running past the end of
        ' data, is swallowed and an empty string is returned.
        Dim tmp(size - 1) As Byte
        Dim ret As String = ""

        Try
            ByteGet(data, offset, size, tmp)

            ret = Encoding.GetEncoding(932).GetString(tmp)

            ret = ret.Trim
        Catch ex As Exception

        End Try
        Return ret
    End Function

    '****************
    '処理：個別データの取得
    '引数：data:データ
    '　　：offset:開始オフセット
    '　　：size:サイズ
    '　　：value:データ
    '戻値：なし
    '****************
    Public Shared Sub ByteGet(ByVal data As Byte(), offset As Integer, size As Integer, ByRef value As Byte())
        ' Copies data(offset) through data(offset+size-1) into value(0) onward; value must already
        ' hold at least size bytes, because the array is written into rather than reallocated, and
        ' an index out of range throws.
        Dim i As Integer
        For i = 0 To size - 1
            value(i) = data(offset + i)
        Next
    End Sub

    '****************
    '処理：移動量指令の生成
    '引数：shift:シフト種別
    '戻値：移動量指令の文字列
    '****************
    Public Shared Function CreatShift(shift As Integer) As String
        ' Turns the D_SHIFT byte into its label from m_Shift; values outside 0-2 give an empty
        ' string instead of throwing.
        Dim ret As String = ""

        If (shift < 0) Or (shift >= m_Shift.GetLength(0)) Then
            Return ret
        End If

        ret = m_Shift(shift)

        Return ret
    End Function

    '****************
    '処理：データの指定の値を設定
    '引数：data:データ
    '　　：value:設定値
    '戻値：なし
    '****************
    Public Shared Sub SetData(ByRef data As Byte(), value As Byte)
        ' Overwrites every element of data with value; an empty array is left unchanged, and a
        ' Nothing array throws on GetLength.
        Dim arrySize As Integer

        arrySize = data.GetLength(0)

        For i As Integer = 0 To arrySize - 1
            data(i) = value
        Next

    End Sub

    ''' <summary>
    ''' Builds a ten-letter axis label from a bit mask by testing bits 0-8 against letters read from
    ''' the right end of AXIS_INFO. For a mask of &amp;H1F8 (bits 3-8 set, bits 0-2 clear) the
    ''' result is MRSTUVW---; bits above 8 are ignored and the leading M always stays.
    ''' </summary>
    Public Shared Function CreateAxis(axis As Integer) As String
        Dim ret As String = AXIS_INFO
        Dim axisCh As String
        Dim bit As Integer = 1
        Dim cnt As Integer = 0

        For i = 0 To 8
            ' cnt counts up from 0, so the character index runs from 9 down to 1: bit 0 pairs with
            ' L, bit 1 with K, and so on up to bit 8 with R.
            axisCh = AXIS_INFO.Substring(AXIS_INFO.Length - cnt - 1, 1)

            If (axis And bit) = 0 Then
                ' Replace works on the whole string, and each letter of AXIS_INFO occurs once, so
                ' only that axis's position changes.
                ret = ret.Replace(axisCh, "-")
            End If

            bit = bit << 1
            cnt = cnt + 1
        Next

        Return ret
    End Function


    ''' <summary>
    ''' Builds year-month-day hour:minute text from the characters stored at m_kannri 36-47 (header
    ''' bytes 44-55), taken as text pieces of 4, 2, 2, 2 and 2 bytes; nothing is parsed or
    ''' range-checked, so the result mirrors the stored characters exactly.
    ''' </summary>
    Public Shared Function CreateUpDate() As String
        Dim ret As String = ""
        Dim year As String
        Dim month As String
        Dim day As String
        Dim hour As String
        Dim minite As String

        year = Byte2String(m_kannri, 36, 4)
        month = Byte2String(m_kannri, 40, 2)
        day = Byte2String(m_kannri, 42, 2)
        hour = Byte2String(m_kannri, 44, 2)
        minite = Byte2String(m_kannri, 46, 2)

        ret = String.Format("{0}-{1}-{2} {3}:{4}", year, month, day, hour, minite)

        Return ret
    End Function

End Class
