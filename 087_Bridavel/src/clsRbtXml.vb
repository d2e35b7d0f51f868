' Builds an XML description of a robot job in memory and saves it to a file. The constructor
' creates the XML declaration and a root element stamped with the application version, plus a
' detached Job element that SetJobAtt fills with job attributes and attaches to the root.
' SetCmdAtt is called once per command: it looks up the command and sub-type in m_Cmd, creates an
' element named after the command, and writes the caller's string values as attributes on that
' element and on at most one child, with the attribute-name arrays fixing which value lands where.
' Weld groups are written through SetWeldGroup or the three-argument SetWeldGrp_M2, and SaveXml
' writes the whole document. Every helper writes into the shared m_CmdElement, so one command must
' be finished before the next is started.
Imports System.Xml

Public Class clsRbtXml

    Private Const ROOT_TAG As String = "Root"
    Private Const VER_TAG As String = "Version"

    Private Const JOB_TAG As String = "Job"

    Private Const POS_TAG As String = "Pos"
    Private Const GET_REG_TAG As String = "PosGet"
    Private Const ABS_TAG As String = "Abs"
    Private Const REG_TAG As String = "Reg"
    Private Const ALW_TAG As String = "Always"
    Private Const IO_TAG As String = "IO"
    Private Const LAB_TAG As String = "Label"
    Private Const INTER_TAG As String = "ONOFF"
    Private Const TOOLSFT_TAG = "Offset"

    Private Const SYSPOS_TREE As String = "...."

    ''' <summary>
    ''' Codes stored in CMDINFO.xmltype that choose the branch of SetCmdAtt. Some values are also
    ''' used as plain numbers: T_STICK (13) and T_KOMMIC (14) are passed to SetTypeParam as start
    ''' offsets, and T_MAREG (15) is the inclusive upper bound of the position loop in SetWeldTeach.
    ''' </summary>
    Private Const T_POS As Integer = 1
    Private Const T_EXTPOS As Integer = 2
    Private Const T_EXTPOS_REG As Integer = 3
    Private Const T_JMOVE As Integer = 4
    Private Const T_GETREG As Integer = 5
    Private Const T_SETREG As Integer = 6
    Private Const T_JUMP As Integer = 7
    Private Const T_LABEL As Integer = 8
    Private Const T_OUT As Integer = 9
    Private Const T_JOBCALL As Integer = 10
    Private Const T_CALL As Integer = 11
    Private Const T_SEARCH As Integer = 12
    Private Const T_STICK As Integer = 13
    Private Const T_KOMMIC As Integer = 14
    Private Const T_NON As Integer = 99

    Private Const STR_ON As String = "ON"
    Private Const STR_OFF As String = "OFF"

    ''' <summary>
    ''' Attribute that receives the last value of each weld row in SetWeldStd and SetWeldCrc.
    ''' </summary>
    Private Const PASS_NO As String = "PassNumber"
    Private Const T_MAREG = 15

    Private Const T_EXARC2_POS As Integer = 16          ' XMLタグ展開コマンド定数(pos)
    Private Const T_EXARC3_POS As Integer = 17          ' XMLタグ展開コマンド定数(pos)
    Private Const T_EXARC2_POSGET As Integer = 18       ' XMLタグ展開コマンド定数(posGet)
    Private Const T_EXARC3_POSGET As Integer = 19       ' XMLタグ展開コマンド定数(posGet)
    Private Const T_EXARC2_REG As Integer = 20          ' XMLタグ展開コマンド定数(Reg)
    Private Const T_EXARC3_REG As Integer = 21          ' XMLタグ展開コマンド定数(Reg)
    Private Const T_SEARCHWITDH As Integer = 22
    Private Const T_STICK2 As Integer = 23
    Private Const T_SETREG_RE As Integer = 24
    Private Const T_SETCOUNT As Integer = 25
    Private Const T_REGCAL As Integer = 26
    Private Const T_COUNTCAL As Integer = 27
    Private Const T_INTERPATERN As Integer = 28
    Private Const T_SYNCPOS As Integer = 29

    Private Const T_TOOLSHFT As Integer = 30            ' ツール座標
    Private Const T_WELD As Integer = 31
    Private Const T_WELDEND As Integer = 32
    Private Const T_WEAVE As Integer = 33
    Private Const T_SENSOR As Integer = 34

    Private Const M_REG_TAG As String = "AReg"

    ''' <summary>
    ''' One lookup row: func is compared with the caller's cmdNo, type with typeNo (-1 matches any
    ''' typeNo), xmltype picks the SetCmdAtt branch, and cmdName becomes the element name.
    ''' </summary>
    Public Structure CMDINFO
        Dim func As Integer
        Dim type As Integer
        Dim xmltype As Integer
        Dim cmdName As String
    End Structure

    ''' <summary>
    ''' SearchCmd returns the first row whose func matches and whose type is -1 or equal to typeNo,
    ''' so row order matters. For example, RegSet with typeNo 3 hits the T_SETREG row and typeNo 5
    ''' hits T_SETREG_RE; SrchSft with typeNo 6 gives T_STICK.
    ''' </summary>
    Private m_Cmd() As CMDINFO = {
        New CMDINFO With {.func = g_ITbl.mc_InstEXMOVJ, .type = T_POS, .xmltype = T_EXTPOS, .cmdName = g_ITbl.mc_NameEXMOVJ},
        New CMDINFO With {.func = g_ITbl.mc_InstEXMOVL, .type = T_POS, .xmltype = T_EXTPOS, .cmdName = g_ITbl.mc_NameEXMOVL},
        New CMDINFO With {.func = g_ITbl.mc_InstEXMOVL, .type = 7, .xmltype = T_EXTPOS_REG, .cmdName = g_ITbl.mc_NameEXMOVL},
        New CMDINFO With {.func = g_ITbl.mc_InstMOVL, .type = -1, .xmltype = T_POS, .cmdName = g_ITbl.mc_NameMOVL},
        New CMDINFO With {.func = g_ITbl.mc_InstJMOVE, .type = -1, .xmltype = T_JMOVE, .cmdName = g_ITbl.mc_NameJMOVE},
        New CMDINFO With {.func = g_ITbl.mc_InstRegGet, .type = -1, .xmltype = T_GETREG, .cmdName = g_ITbl.mc_NameRegGet},
        New CMDINFO With {.func = g_ITbl.mc_InstRegSet, .type = T_EXTPOS_REG, .xmltype = T_SETREG, .cmdName = g_ITbl.mc_NameRegSet},
        New CMDINFO With {.func = g_ITbl.mc_InstJump, .type = -1, .xmltype = T_JUMP, .cmdName = g_ITbl.mc_NameJump},
        New CMDINFO With {.func = g_ITbl.mc_InstLabel, .type = -1, .xmltype = T_LABEL, .cmdName = g_ITbl.mc_NameLabel},
        New CMDINFO With {.func = g_ITbl.mc_InstOut, .type = -1, .xmltype = T_OUT, .cmdName = g_ITbl.mc_NameOut},
        New CMDINFO With {.func = g_ITbl.mc_InstJobCall, .type = -1, .xmltype = T_JOBCALL, .cmdName = g_ITbl.mc_NameJobCall},
        New CMDINFO With {.func = g_ITbl.mc_InstShiftCancel, .type = -1, .xmltype = T_NON, .cmdName = g_ITbl.mc_NameShiftCancel},
        New CMDINFO With {.func = g_ITbl.mc_InstShiftSave, .type = -1, .xmltype = T_GETREG, .cmdName = g_ITbl.mc_NameShiftSave},
        New CMDINFO With {.func = g_ITbl.mc_InstShiftLoad, .type = -1, .xmltype = T_GETREG, .cmdName = g_ITbl.mc_NameShiftLoad},
        New CMDINFO With {.func = g_ITbl.mc_InstLabelCall, .type = -1, .xmltype = T_CALL, .cmdName = g_ITbl.mc_NameLabelCall},
        New CMDINFO With {.func = g_ITbl.mc_InstSrchSft, .type = 1, .xmltype = T_SEARCH, .cmdName = g_ITbl.mc_NameSrchSft},
        New CMDINFO With {.func = g_ITbl.mc_InstSrchSft, .type = 2, .xmltype = T_SEARCH, .cmdName = g_ITbl.mc_NameSrchSft},
        New CMDINFO With {.func = g_ITbl.mc_InstSrchSft, .type = 3, .xmltype = T_SEARCH, .cmdName = g_ITbl.mc_NameSrchSft},
        New CMDINFO With {.func = g_ITbl.mc_InstSrchSft, .type = 4, .xmltype = T_SEARCH, .cmdName = g_ITbl.mc_NameSrchSft},
        New CMDINFO With {.func = g_ITbl.mc_InstSrchSft, .type = 5, .xmltype = T_SEARCH, .cmdName = g_ITbl.mc_NameSrchSft},
        New CMDINFO With {.func = g_ITbl.mc_InstSrchSft, .type = 6, .xmltype = T_STICK, .cmdName = g_ITbl.mc_NameSrchSft},
        New CMDINFO With {.func = g_ITbl.mc_InstSrchSft, .type = 7, .xmltype = T_STICK, .cmdName = g_ITbl.mc_NameSrchSft},
        New CMDINFO With {.func = g_ITbl.mc_InstStop, .type = -1, .xmltype = T_NON, .cmdName = g_ITbl.mc_NameStop},
        New CMDINFO With {.func = g_ITbl.mc_InstKomMics, .type = 1, .xmltype = T_KOMMIC, .cmdName = g_ITbl.mc_NameKomMics},
        New CMDINFO With {.func = g_ITbl.mc_InstKomMics, .type = 2, .xmltype = T_KOMMIC, .cmdName = g_ITbl.mc_NameKomMics},
        New CMDINFO With {.func = g_ITbl.mc_InstKomMics, .type = 3, .xmltype = T_KOMMIC, .cmdName = g_ITbl.mc_NameKomMics},
        New CMDINFO With {.func = g_ITbl.mc_InstKomMics, .type = 4, .xmltype = T_KOMMIC, .cmdName = g_ITbl.mc_NameKomMics},
        New CMDINFO With {.func = g_ITbl.mc_InstEXMOVJ, .type = 3, .xmltype = T_MAREG, .cmdName = g_ITbl.mc_NameEXMOVJ},
        New CMDINFO With {.func = g_ITbl.mc_InstEXMOVL, .type = 3, .xmltype = T_MAREG, .cmdName = g_ITbl.mc_NameEXMOVL},
        New CMDINFO With {.func = g_ITbl.EX_ARC2, .type = 1, .xmltype = T_EXARC2_POS, .cmdName = g_ITbl.mc_NameExArc2},
        New CMDINFO With {.func = g_ITbl.EX_ARC3, .type = 1, .xmltype = T_EXARC3_POS, .cmdName = g_ITbl.mc_NameExArc3},
        New CMDINFO With {.func = g_ITbl.EX_ARC2, .type = 7, .xmltype = T_EXARC2_POSGET, .cmdName = g_ITbl.mc_NameExArc2},
        New CMDINFO With {.func = g_ITbl.EX_ARC3, .type = 7, .xmltype = T_EXARC3_POSGET, .cmdName = g_ITbl.mc_NameExArc3},
        New CMDINFO With {.func = g_ITbl.EX_ARC2, .type = 3, .xmltype = T_EXARC2_REG, .cmdName = g_ITbl.mc_NameExArc2},
        New CMDINFO With {.func = g_ITbl.EX_ARC3, .type = 3, .xmltype = T_EXARC3_REG, .cmdName = g_ITbl.mc_NameExArc3},
        New CMDINFO With {.func = g_ITbl.mc_InstSrchSft, .type = 8, .xmltype = T_SEARCHWITDH, .cmdName = g_ITbl.mc_NameSrchSft},
        New CMDINFO With {.func = g_ITbl.mc_InstSrchSft, .type = 9, .xmltype = T_STICK2, .cmdName = g_ITbl.mc_NameSrchSft},
        New CMDINFO With {.func = g_ITbl.mc_InstSrchSft, .type = 11, .xmltype = T_STICK2, .cmdName = g_ITbl.mc_NameSrchSft},
        New CMDINFO With {.func = g_ITbl.mc_InstRegSet, .type = 5, .xmltype = T_SETREG_RE, .cmdName = g_ITbl.mc_NameRegSet},
        New CMDINFO With {.func = g_ITbl.mc_InstSetCount, .type = -1, .xmltype = T_SETCOUNT, .cmdName = g_ITbl.mc_NameSetCount},
        New CMDINFO With {.func = g_ITbl.mc_InstRegCal, .type = -1, .xmltype = T_REGCAL, .cmdName = g_ITbl.mc_NameRegCal},
        New CMDINFO With {.func = g_ITbl.mc_InstCountCal, .type = -1, .xmltype = T_COUNTCAL, .cmdName = g_ITbl.mc_NameCountCal},
        New CMDINFO With {.func = g_ITbl.mc_InstInter, .type = 1, .xmltype = T_INTERPATERN, .cmdName = g_ITbl.mc_TypeNameInter},
        New CMDINFO With {.func = g_ITbl.mc_InstSyncPosi, .type = -1, .xmltype = T_SYNCPOS, .cmdName = g_ITbl.mc_NameSyncPosi},
        New CMDINFO With {.func = g_ITbl.mc_InstToolShift, .type = 1, .xmltype = T_TOOLSHFT, .cmdName = g_ITbl.mc_NameToolShift},
        New CMDINFO With {.func = g_ITbl.mc_WeldCond, .type = -1, .xmltype = T_WELD, .cmdName = g_ITbl.mc_TypeNameWeld},
        New CMDINFO With {.func = g_ITbl.mc_WeldEnd, .type = -1, .xmltype = T_WELDEND, .cmdName = g_ITbl.mc_NameWeldEnd},
        New CMDINFO With {.func = g_ITbl.mc_CmdWeave, .type = -1, .xmltype = T_WEAVE, .cmdName = g_ITbl.mc_TypeNameWeave},
        New CMDINFO With {.func = g_ITbl.mc_CmdSensor, .type = -1, .xmltype = T_SENSOR, .cmdName = g_ITbl.mc_TypeNameSensor}
        }

    ''' <summary>
    ''' Job attribute names, filled by position from the array given to SetJobAtt.
    ''' </summary>
    Private m_JobItem() As String = {"JobName", "JobNumber", "World", "Tool", "AreaCheck", "CycleTime", "ArcTime", "Update", "Axis", "RbtType"}
    Private m_SpeedItem() As String = {"Name", "Speed", "Pass"}
    ''' <summary>
    ''' In these name lists, index 0 is always written with an empty value, and each later entry
    ''' takes the next data value in turn.
    ''' </summary>
    Private m_PosExtItem() As String = {"Name", "SP", "X", "Y", "Z", "A", "B", "C",
                      "R", "S", "T", "U", "V", "W", "J", "K", "L"}
    Private m_GetRegPosItem() As String = {"Name", "SP", "X", "Y", "Z", "A", "B", "C",
                                           "R", "S", "T", "U", "V", "W", "J", "K", "L", M_REG_TAG}
    Private m_PosItem() As String = {"Name", "SP", "X", "Y", "Z", "A", "B", "C"}
    Private m_JmoveItem() As String = {"Name", "Speed", "Pass", "Axis1", "Axis2", "Axis3", "Axis4", "Axis5", "Axis6"}
    Private m_RegItem() As String = {"Name", M_REG_TAG}
    Private m_SetRegItem() As String = {"Name", REG_TAG}
    Private m_JumpItem() As String = {"Name", "LabelNumber"}
    Private m_LabelItem() As String = {"Name", "LabelNumber", "LabelComment"}
    Private m_OutType() As String = {"Name", "Number", "OnOff"}
    Private m_jobCallItem() As String = {"Name", JOB_TAG}
    Private m_CallType() As String = {"LabelNumber"}
    Private m_SearchItem() As String = {"Name", "Method", "DirBaseX", "DirBaseY", "DirBaseZ", "DisSrchX", "DisSrchY", "DisSrchZ",
                        "SP", "X", "Y", "Z", "A", "B", "C"}
    ''' <summary>
    ''' Child attributes for searches and sticks; SetCmdAtt starts them at strData(14) because it
    ''' passes T_KOMMIC as the offset.
    ''' </summary>
    Private m_SearchType() As String = {"Name", "Speed", "Back", "Max"}
    Private m_StickType() As String = {"Name", "Speed", "MaxDownDir", "Back", "Dtct", "Feed", "MaxCrossDir", "Check"}

    ''' <summary>
    ''' Child tag for SrchSft sub-types, indexed by typeNo - 1, so typeNo 1 to 7 map to entries 0 to
    ''' 6.
    ''' </summary>
    Private m_SearchTag() As String = {g_ITbl.m_SrchSft.mc_TypeNameOneDir,
                                       g_ITbl.m_SrchSft.mc_TypeNameDown1,
                                       g_ITbl.m_SrchSft.mc_TypeNameDown2,
                                       g_ITbl.m_SrchSft.mc_TypeNameHorizontal1,
                                       g_ITbl.m_SrchSft.mc_TypeNameHorizontal2,
                                       g_ITbl.m_SrchSft.mc_TypeNameStick1,
                                       g_ITbl.m_SrchSft.mc_TypeNameStick2}

    Private m_MovAreg() As String = {"Name", M_REG_TAG}
    Private m_GetRegPosItem2() As String = {"Name", "SP", "X", "Y", "Z", "A", "B", "C",
                                                       "R", "S", "T", "U", "V", "W", "J", "K", "L", "RegNo"}
    Private m_MovAreg2() As String = {"Name", "RegNo"}
    Private m_nonItem() As String = {"Name"}
    ''' <summary>
    ''' Single document owned by this instance; SaveXml writes it out.
    ''' </summary>
    Private m_document As New XmlDocument
    Private m_rootElement As XmlElement
    Private m_JobElement As XmlElement
    ''' <summary>
    ''' Command element currently being filled; SetCmdParam, SetTypeParam, SetTypeParam2 and the
    ''' weld helpers all write into it.
    ''' </summary>
    Private m_CmdElement As XmlElement

    ''' <summary>
    ''' Child tags for KomMics, indexed by typeNo - 1 for sub-types 1 to 4.
    ''' </summary>
    Private m_KomType() As String = {
        g_ITbl.m_KomMics.mc_TypeName1,
        g_ITbl.m_KomMics.mc_TypeName2,
        g_ITbl.m_KomMics.mc_TypeName3,
        g_ITbl.m_KomMics.mc_TypeName4
        }

    ''' <summary>
    ''' Copy of the ARC2 values, held from the ARC2 call of SetCmdAtt until the following ARC3 call
    ''' writes both elements.
    ''' </summary>
    Private m_Arc2() As String
    Private m_SearchItemWidth() As String = {"Name", "DirBaseX", "DirBaseY", "DirBaseZ", "DisSrchX", "DisSrchY", "DisSrchZ",
                        "SP", "X", "Y", "Z", "A", "B", "C"}
    Private m_SearchTypeWidth() As String = {"Name", "Speed", "Back", "Max", "BaseGap", "Gap"}

    Private m_StickType2() As String = {"Name", "Speed", "MaxDownDir", "MaxCrossDir", "Dtct"}

    Private m_SetRegRel() As String = {"Name", "X", "Y", "Z", "A", "B", "C", "RegNo"}     ' SetRegの拡張コマンド定義

    Private m_SetCountType() As String = {"Data", "Count"}
    Private m_SetCount() As String = {"Name", "Left", "Right"}

    Private m_CalItem() As String = {"Name", "Left", "Right1", "Right2"}            ' 計算コマンド共通定義

    Private m_InterItem() As String = {"Name", "Pattern"}

    Private m_SyncPosTag() As String = {"Group", "Cancel"}
    Private m_SyncPosItem() As String = {"Name", "SysNum", "AxisTree"}

    Private m_ToolSftItem() As String = {"Name", "Kind", "X", "Y", "Z", "B"}
    Private m_WeldType() As String = {"Set", "Slope"}
    Private m_WeldCondItem() As String = {"Name", "A", "V", "Spd", "WS", "T"}
    Private m_WeldSlpItem() As String = {"Name", "A", "V", "Spd", "From", "D", "Amp"}

    Private m_WeldEndItem() As String = {"Name", "A", "V", "T", "SensSft", "WS"}
    ''' <summary>
    ''' Weave child tags indexed by typeNo - 1; the slot for typeNo 2 is blank and SetWeaveData has
    ''' no branch for it.
    ''' </summary>
    Private m_WeaveType() As String = {g_ITbl.mc_TypeSinge, "", g_ITbl.mc_TypeOther, g_ITbl.mc_TypeGap}
    Private m_WeaveSinItem() As String = {"Name", "amp", "freq", "inc", "rot", "Kind", "urto"}
    Private m_WeaveOthItem() As String = {"Name", "Kind", "inc", "rot", "Zigzag", "amp", "freq", "pause1", "pause2", "pause3"}
    Private m_WeaveGapItem() As String = {"Name", "D", "BaseGap", "StartGap", "EndGap"}

    ''' <summary>
    ''' Sensor child tags indexed by typeNo - 1 for sub-types 1 to 4.
    ''' </summary>
    Private m_SensorType() As String = {g_ITbl.m_Sensor.mc_TypeHosei, g_ITbl.m_Sensor.mc_TypeMemo, g_ITbl.m_Sensor.mc_TypeMemoRev, g_ITbl.m_Sensor.mc_TypeCancel}
    Private m_SensorItem() As String = {"Name", "X", "Xc", "Z", "Zc"}
    Private m_SensMemoItem() As String = {"Name", "Kiroku", "Saisei", "Hoji", "Bairitsu", "Skip"}

    ''' <summary>
    ''' Prepares the document skeleton. Commands are later appended under m_JobElement, which only
    ''' reaches the root once SetJobAtt has run.
    ''' </summary>
    Sub New()

        ' XmlDocumentの宣言タグを追加する
        Dim xmlDec As XmlDeclaration = m_document.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
        m_document.AppendChild(xmlDec)

        ' ルート要素を追加する
        m_rootElement = m_document.CreateElement(ROOT_TAG, ROOT_TAG, "")
        ' The version written is the running application's assembly version, not a value supplied
        ' by the caller.
        m_rootElement.SetAttribute(VER_TAG, My.Application.Info.Version.ToString)
        m_document.AppendChild(m_rootElement)


        ' Job要素を追加する
        m_JobElement = m_document.CreateElement(JOB_TAG, JOB_TAG, "")

    End Sub

    Public Sub SaveXml(file As String)
        ' XmlDocumentを書き込む
        m_document.Save(file)

    End Sub
    ''' <summary>
    ''' Writes all ten m_JobItem attributes from strData by position. Missing trailing values become
    ''' empty strings, and values beyond the ten names are ignored.
    ''' </summary>
    Public Sub SetJobAtt(ByVal strData() As String)

        Dim len As Integer = m_JobItem.GetLength(0)

        For i As Integer = 0 To len - 1
            Dim data As String

            If i < strData.GetLength(0) Then
                data = strData(i)
            Else
                data = ""
            End If

            m_JobElement.SetAttribute(m_JobItem(i), data)

        Next

        ' AppendChild moves a node that is already in the tree, so calling SetJobAtt again
        ' rewrites the attributes and leaves a single Job element.
        m_rootElement.AppendChild(m_JobElement)


    End Sub
    ''' <summary>
    ''' Writes one command. The (cmdNo, typeNo) pair picks a row in m_Cmd, and its xmltype decides
    ''' which name lists are used and from which offset strData is read. Some branches rewrite
    ''' entries of strData in place, and the caller sees those changes because the array is shared.
    ''' The ARC2 and ARC3 commands are written as a pair: see the T_EXARC branches.
    ''' </summary>
    Public Sub SetCmdAtt(ByVal cmdNo As Integer, ByVal typeNo As Integer, ByVal strData() As String)

        ' SearchCmd returns -1 when no row matches, and the result is used directly as an index
        ' into m_Cmd.
        Dim idx As Integer = SearchCmd(cmdNo, typeNo)
        ' ARC2 creates no element here, and ARC3 creates both of its elements in SetExArcData, so
        ' the element is only built for the other commands.
        If (cmdNo <> g_ITbl.EX_ARC2) And (cmdNo <> g_ITbl.EX_ARC3) Then m_CmdElement = m_document.CreateElement(m_Cmd(idx).cmdName, m_Cmd(idx).cmdName, "")
        Select Case m_Cmd(idx).xmltype
            Case T_EXTPOS
                SetCmdParam(strData, m_SpeedItem)
                ' Example: Speed = strData(0) and Pass = strData(1) go on the command element; the
                ' Pos child then takes SP = strData(2), X = strData(3) and so on through L =
                ' strData(17), so 18 values are needed.
                SetTypeParam(strData, POS_TAG, m_PosExtItem, 2)

            Case T_EXTPOS_REG
                SetCmdParam(strData, m_SpeedItem)
                SetTypeParam(strData, GET_REG_TAG, m_GetRegPosItem, 2)

            Case T_POS
                SetCmdParam(strData, m_SpeedItem)
                SetTypeParam(strData, POS_TAG, m_PosItem, 2)

            Case T_JMOVE
                SetCmdParam(strData, m_JmoveItem)
                ' With start -1 and the one-entry m_nonItem, the child gets only an empty Name,
                ' and strData is not read for it.
                SetTypeParam(strData, ABS_TAG, m_nonItem, -1)

            Case T_GETREG
                SetCmdParam(strData, m_RegItem)

            Case T_SETREG
                SetCmdParam(strData, m_RegItem)
                SetTypeParam(strData, REG_TAG, m_SetRegItem, 1)

            Case T_JUMP
                SetCmdParam(strData, m_JumpItem)
                SetTypeParam(strData, ALW_TAG, m_nonItem, -1)

            Case T_LABEL
                SetCmdParam(strData, m_LabelItem)

            Case T_OUT
                ' Rewrites the second value in the caller's array: "1" becomes ON and anything
                ' else becomes OFF. The IO child then gets Number = strData(0) and OnOff =
                ' strData(1).
                If strData(1) = "1" Then
                    strData(1) = STR_ON
                Else
                    strData(1) = STR_OFF
                End If
                SetCmdParam(strData, m_nonItem)

                SetTypeParam(strData, IO_TAG, m_OutType, 0)

            Case T_JOBCALL
                SetCmdParam(strData, m_jobCallItem)
                SetTypeParam(strData, JOB_TAG, m_nonItem, -1)

            Case T_CALL
                SetCmdParam(strData, m_nonItem)
                SetTypeParam(strData, LAB_TAG, m_CallType, 0)

            Case T_NON
                SetCmdParam(strData, m_nonItem)

            Case T_SEARCH
                SetCmdParam(strData, m_SearchItem)
                ' The command element takes Method through C from strData(0..13). The child,
                ' chosen by typeNo, starts at offset 14 (the value of T_KOMMIC): Speed = 14, Back
                ' = 15, Max = 16.
                SetTypeParam(strData, m_SearchTag(typeNo - 1), m_SearchType, T_KOMMIC)

            Case T_STICK
                SetCmdParam(strData, m_SearchItem)
                ' Same layout as a search, but the stick child takes seven values, from
                ' strData(14) to strData(20).
                SetTypeParam(strData, m_SearchTag(typeNo - 1), m_StickType, T_KOMMIC)

            Case T_KOMMIC
                ' The command element gets only an empty Name, so a dummy one-element array is
                ' passed instead of strData.
                Dim tmp() As String = {""}
                Dim sData() As String = {""}

                SetCmdParam(tmp, m_nonItem)

                ' Sub-types 1 to 3 write one attribute, named by mc_Para, holding strData(0).
                ' Sub-type 4 writes an empty child.
                If typeNo < 4 Then

                    sData(0) = g_ITbl.m_KomMics.mc_Para

                    SetTypeParam2(strData, m_KomType(typeNo - 1), sData, 0)


                Else
                    sData(0) = ""

                    SetTypeParam2(strData, m_KomType(typeNo - 1), sData, -1)

                End If

            Case T_MAREG
                SetCmdParam(strData, m_SpeedItem)
                ' The AReg child takes its register value from strData(2), after Speed and Pass.
                SetTypeParam(strData, M_REG_TAG, m_MovAreg, 2)

            Case T_EXARC2_POS, T_EXARC2_POSGET, T_EXARC2_REG
                ' Only stores the values; nothing is written until the matching ARC3 call.
                ReDim m_Arc2(strData.Length - 1)
                Array.Copy(strData, m_Arc2, strData.Length)

            Case T_EXARC3_POS, T_EXARC3_POSGET, T_EXARC3_REG
                ' Writes the stored ARC2 element and then this ARC3 element. It relies on an ARC2
                ' call having filled m_Arc2 earlier.
                SetExArcData(cmdNo, typeNo, strData)


            Case T_SEARCHWITDH
                SetCmdParam(strData, m_SearchItemWidth)
                ' Offset 13 here is the value of T_STICK. The command element takes DirBaseX
                ' through C from strData(0..12), and the width child takes Speed = 13, Back = 14,
                ' Max = 15, BaseGap = 16, Gap = 17.
                SetTypeParam(strData, g_ITbl.m_SrchSft.mc_TypeNameWidth, m_SearchTypeWidth, T_STICK)

            Case T_STICK2
                SetCmdParam(strData, m_SearchItem)
                Dim stickName As String = ""
                ' Only the Stick3 index gets the Stick3 tag; any other typeNo reaching this branch
                ' (rows 9 and 11) is written as Stick4.
                If typeNo = g_ITbl.m_SrchSft.mc_TypeIndexStick3 Then
                    stickName = g_ITbl.m_SrchSft.mc_TypeNameStick3
                Else
                    stickName = g_ITbl.m_SrchSft.mc_TypeNameStick4

                End If
                SetTypeParam(strData, stickName, m_StickType2, T_KOMMIC)

            Case T_SETREG_RE
                Dim tmpNULL() As String = {""}
                SetCmdParam(tmpNULL, m_nonItem)
                ' The Offset child takes X to C from strData(0..5) and RegNo from strData(6).
                SetTypeParam(strData, TOOLSFT_TAG, m_SetRegRel, 0)

            Case T_SETCOUNT
                Dim tmpNULL() As String = {""}
                SetCmdParam(tmpNULL, m_nonItem)
                ' typeNo 1 writes a Data child and typeNo 2 a Count child, each with Left =
                ' strData(0) and Right = strData(1).
                SetTypeParam(strData, m_SetCountType(typeNo - 1), m_SetCount, 0)

            Case T_REGCAL
                Dim tmpNULL() As String = {""}
                SetCmdParam(tmpNULL, m_nonItem)
                ' Three slots, filled from chosen positions of strData, for Left, Right1 and
                ' Right2.
                Dim data(2) As String
                SetRegCalData(typeNo, strData, data)
                Dim tag As String = g_ITbl.m_Calcu.getTypeAttr(typeNo - 1)
                SetTypeParam(data, tag, m_CalItem, 0)

            Case T_COUNTCAL
                Dim tmpNULL() As String = {""}
                SetCmdParam(tmpNULL, m_nonItem)
                Dim data(2) As String
                SetCountCalData(typeNo, strData, data)
                Dim tag As String = g_ITbl.m_Calcu.getTypeAttr(typeNo - 1)
                SetTypeParam(data, tag, m_CalItem, 0)

            Case T_INTERPATERN
                Dim tmp() As String = {""}
                SetCmdParam(tmp, m_nonItem)
                ' Folds the pattern value strData(0) and the mask strData(1) into one 16-character
                ' string that becomes the Pattern attribute.
                Dim pattern As String = CrtInterPatan(strData(0), strData(1))
                Dim data(0) As String
                data(0) = pattern
                SetTypeParam(data, INTER_TAG, m_InterItem, 0)

            Case T_SYNCPOS
                Dim tmp() As String = {""}
                SetCmdParam(tmp, m_nonItem)
                ' typeNo 1 writes a Group child with SysNum = strData(0) and AxisTree set to the
                ' fixed SYSPOS_TREE literal. typeNo 2 writes an empty Cancel child. Any other
                ' typeNo leaves only the command element.
                If typeNo = 1 Then
                    Dim data(1) As String
                    data(0) = strData(0)
                    data(1) = SYSPOS_TREE
                    SetTypeParam(data, m_SyncPosTag(typeNo - 1), m_SyncPosItem, 0)
                ElseIf typeNo = 2 Then
                    Dim sData() As String = {""}
                    SetTypeParam2(strData, m_SyncPosTag(typeNo - 1), sData, -1)
                End If

            Case T_TOOLSHFT
                Dim tmp() As String = {""}
                SetCmdParam(tmp, m_nonItem)
                ' The tool number is stored one lower than given. For example, "3" is written back
                ' as "2" and becomes the Kind attribute; X, Y, Z and B follow from strData(1..4).
                ' CInt throws on non-numeric text.
                Dim toolNo As Integer = CInt(strData(0))
                toolNo -= 1                                                     ' ツール番号 -1
                strData(0) = toolNo.ToString
                SetTypeParam(strData, TOOLSFT_TAG, m_ToolSftItem, 0)

            Case T_WELD
                Dim tmp() As String = {""}
                SetCmdParam(tmp, m_nonItem)
                If typeNo = 1 Then
                    ' 溶接設定
                    SetTypeParam(strData, m_WeldType(0), m_WeldCondItem, 0)
                Else
                    ' スロープ設定
                    Dim nWS As Integer = CInt(strData(3))
                    ' For slopes the fourth value (the From attribute) is decremented the same
                    ' way, for example "2" becomes "1". Set mode writes A, V, Spd, WS and T
                    ' unchanged from strData(0..4).
                    strData(3) = (nWS - 1).ToString
                    SetTypeParam(strData, m_WeldType(1), m_WeldSlpItem, 0)

                End If

            Case T_WELDEND
                ' Writes A, V, T, SensSft and WS from strData(0..4) on the command element itself,
                ' with no child.
                SetCmdParam(strData, m_WeldEndItem)

            Case T_WEAVE
                SetWeaveData(cmdNo, typeNo, strData)

            Case T_SENSOR
                SetSensorData(cmdNo, typeNo, strData)

        End Select

    End Sub
    ''' <summary>
    ''' Builds one weld-group element: group attributes and teach points first, then one child per
    ''' row of cmd. Always returns True; failures surface as exceptions.
    ''' </summary>
    Public Function SetWeldGroup(ByVal weldGrp() As String, ByVal point As List(Of String), ByVal cmd As List(Of String())) As Boolean

        m_CmdElement = m_document.CreateElement(g_ITbl.mc_NameWeldGrop, g_ITbl.mc_NameWeldGrop, "")

        ' 溶接グループ設定
        SetWeldGrp(weldGrp, point)

        For Idx As Integer = 0 To cmd.Count - 1
            ' 標準 or クレセント溶接
            If weldGrp(35) = "L" Then
                ' 標準溶接
                SetWeldStd(cmd(Idx))
            Else
                ' クレセント溶接
                SetWeldCrc(cmd(Idx))
            End If
        Next

        ' Appended once, after all children are in place; SetWeldGrp and the row helpers only
        ' write into m_CmdElement.
        m_JobElement.AppendChild(m_CmdElement)

        Return True

    End Function


    ''' <summary>
    ''' Same pattern for the second weld-group format: group attributes, then a teach-point
    ''' container, then a weld-condition container, all under one new element. Always returns True.
    ''' </summary>
    Public Function SetWeldGrp_M2(ByVal weldGrp() As String, ByVal cmd As List(Of String()), ByVal TeachData As List(Of clsWeldGrp.TEACH_DATA)) As Boolean

        m_CmdElement = m_document.CreateElement(g_ITbl.mc_NameWeldGrop2, g_ITbl.mc_NameWeldGrop2, "")

        ' 溶接グループ設定
        SetWeldGrp_M2(weldGrp)

        ' 溶接教示設定
        SetWeldTeach(TeachData)

        ' 溶接パス設定
        SetWeldPath_M2(cmd)

        m_JobElement.AppendChild(m_CmdElement)

        Return True

    End Function

    ''' <summary>
    ''' Linear scan of m_Cmd. The first row with a matching func wins if its type is -1 or equals
    ''' typeNo; otherwise the scan continues. Returns -1 if nothing matches.
    ''' </summary>
    Private Function SearchCmd(ByVal cmdNo As Integer, ByVal typeNo As Integer) As Integer

        Dim cmdLen As Integer = m_Cmd.GetLength(0)
        Dim rtnIdx As Integer = -1
        For Idx = 0 To cmdLen - 1
            If m_Cmd(Idx).func = cmdNo Then
                If m_Cmd(Idx).type = -1 Then Return Idx
                If m_Cmd(Idx).type = typeNo Then Return Idx
            End If
        Next

        Return rtnIdx

    End Function

    ''' <summary>
    ''' Writes an empty attribute for param(0), then param(i) = strData(i - 1), so strData needs at
    ''' least param.Length - 1 values. It then appends m_CmdElement to the Job element, which is why
    ''' each command element must be newly created before this is called.
    ''' </summary>
    Private Sub SetCmdParam(ByVal strData() As String, ByVal param() As String)

        m_CmdElement.SetAttribute(param(0), "")

        Dim len As Integer = param.GetLength(0)


        For Idx = 1 To len - 1
            m_CmdElement.SetAttribute(param(Idx), strData(Idx - 1))
        Next

        m_JobElement.AppendChild(m_CmdElement)

    End Sub

    ''' <summary>
    ''' Creates a child named tag with an empty param(0) attribute, then reads strData from index
    ''' start for param(1) onward. Example: start 2 with m_PosItem gives SP = strData(2) through C =
    ''' strData(8). A start value is never read when param has only one entry.
    ''' </summary>
    Private Sub SetTypeParam(ByVal strData() As String, ByVal tag As String, ByVal param() As String, ByVal start As Integer)
        Dim element As XmlElement = m_document.CreateElement(tag, tag, "")

        element.SetAttribute(param(0), "")

        Dim len As Integer = param.GetLength(0)
        Dim idx As Integer = start
        For Cnt = 1 To len - 1
            element.SetAttribute(param(Cnt), strData(idx))
            idx += 1
        Next
        m_CmdElement.AppendChild(element)

    End Sub
    ''' <summary>
    ''' 溶接グループ
    ''' </summary>
    ''' <param name="weldGrp"></param>
    ''' <param name="point"></param>
    Public Sub SetWeldGrp(ByVal weldGrp() As String, ByVal point As List(Of String))

        ' Writes onto the existing m_CmdElement, so the caller must create it first, as
        ' SetWeldGroup does.
        m_CmdElement.SetAttribute(m_nonItem(0), "")

        ' 溶接グループ名
        Dim Idx As Integer
        Dim tbl As CDBTable.tbl
        ' Every group value is written; attribute names come from the database attribute table at
        ' the same index.
        Dim len As Integer = weldGrp.GetLength(0) - 1
        Idx = 0
        While Idx <= len
            tbl = g_DbList.getAttrtbl(Idx)
            m_CmdElement.SetAttribute(tbl.atr, weldGrp(Idx))

            Idx += 1
        End While

        ' 教示点情報
        len = point.Count - 1
        Idx = 0
        Dim p As String
        While Idx <= len
            ' Point attribute names are 1-based: point(0) becomes Px1, point(1) becomes Px2.
            p = "Px" & (Idx + 1).ToString
            m_CmdElement.SetAttribute(p, point(Idx))
            Idx += 1
        End While

    End Sub

    ''' <summary>
    ''' Maps all but the last value of a standard weld row to attributes named by the standard
    ''' parameter table; the last value becomes PassNumber.
    ''' </summary>
    Private Sub SetWeldStd(ByVal cmd() As String)

        Dim element As XmlElement = m_document.CreateElement(g_ITbl.m_WeldGroup.mc_TypeNameStdWeld, g_ITbl.m_WeldGroup.mc_TypeNameStdWeld, "")
        Dim Idx As Integer
        Dim tbl As CStdWldPrmtr.tbl
        ' Example: a row of 5 values writes cmd(0..3) through table entries 0..3, and Idx ends at
        ' 4, so cmd(4) is written as PassNumber.
        Dim len As Integer = cmd.GetLength(0) - 2
        Idx = 0
        While Idx <= len
            tbl = g_StdPrm.getStdtbl(Idx)
            ' Empty or missing values are replaced with "0" in the caller's row before being
            ' written.
            If String.IsNullOrEmpty(cmd(Idx)) Then cmd(Idx) = "0"
            element.SetAttribute(tbl.atr, cmd(Idx))

            Idx += 1
        End While

        element.SetAttribute(PASS_NO, cmd(Idx))
        m_CmdElement.AppendChild(element)

    End Sub

    ''' <summary>
    ''' Crescent rows skip their first two values. Table entry i takes cmd(i + 2), and the last
    ''' value becomes PassNumber. The element uses the same tag as a standard weld row.
    ''' </summary>
    Private Sub SetWeldCrc(ByVal cmd() As String)

        Dim element As XmlElement = m_document.CreateElement(g_ITbl.m_WeldGroup.mc_TypeNameStdWeld, g_ITbl.m_WeldGroup.mc_TypeNameStdWeld, "")
        Dim Idx As Integer
        Dim tbl As CCrclWldPrmtr.tbl
        ' Example: a row of 6 values writes cmd(2..4) through table entries 0..2; Idx ends at 3,
        ' so cmd(5) is PassNumber.
        Dim len As Integer = cmd.GetLength(0) - 4
        Idx = 0
        While Idx <= len
            tbl = g_CrclPrm.getCrcltbl(Idx)
            If String.IsNullOrEmpty(cmd(Idx + 2)) Then cmd(Idx + 2) = "0"
            element.SetAttribute(tbl.atr, cmd(Idx + 2))

            Idx += 1
        End While

        element.SetAttribute(PASS_NO, cmd(Idx + 2))
        m_CmdElement.AppendChild(element)

    End Sub

    ''' <summary>
    ''' Unlike SetTypeParam, it writes no empty Name attribute and maps param from index 0. A
    ''' negative start produces a child with no attributes.
    ''' </summary>
    Private Sub SetTypeParam2(ByVal strData() As String, ByVal tag As String, ByVal param() As String, ByVal start As Integer)
        Dim element As XmlElement = m_document.CreateElement(tag, tag, "")

        Dim len As Integer = param.GetLength(0)
        Dim idx As Integer = start
        If idx >= 0 Then
            For Cnt = 0 To len - 1

                element.SetAttribute(param(Cnt), strData(idx))
                idx += 1
            Next
        End If
        m_CmdElement.AppendChild(element)

    End Sub
    ''' <summary>
    ''' Writes group attributes for indices 0 through mc_tblcont_M2 inclusive, so weldGrp needs
    ''' mc_tblcont_M2 + 1 values.
    ''' </summary>
    Private Sub SetWeldGrp_M2(ByVal weldGrp() As String)

        m_CmdElement.SetAttribute(m_nonItem(0), "")

        ' 溶接グループ名
        Dim Idx As Integer
        Dim tbl As CDBTable.tbl

        For Idx = 0 To g_DbList.mc_tblcont_M2
            tbl = g_DbList.getAttrtblM2(Idx)
            m_CmdElement.SetAttribute(tbl.atr, weldGrp(Idx))
        Next

    End Sub

    ''' <summary>
    ''' Creates one container element with a child per teach point. Each child records the converted
    ''' command code, the register number and a 0/1 weld flag, plus the position values for GET_POS
    ''' points.
    ''' </summary>
    Private Sub SetWeldTeach(ByVal TeachData As List(Of clsWeldGrp.TEACH_DATA))
        Dim iIdx As Integer
        Dim Idx As Integer
        Dim cmdNo As Integer
        Dim StmElm As XmlElement = m_document.CreateElement(g_ITbl.mc_WELD_POS, g_ITbl.mc_WELD_POS, "")
        ' The container is attached before it is filled. The second AppendChild at the end moves
        ' it within the same parent, so it still appears once.
        m_CmdElement.AppendChild(StmElm)
        Dim CHelm As XmlElement

        For iIdx = 0 To TeachData.Count - 1
            CHelm = m_document.CreateElement(g_ITbl.mc_TypNameWeldPos, g_ITbl.mc_TypNameWeldPos, "")
            cmdNo = CmdNoToxmlNo(TeachData(iIdx).cmdNo)           ' XML上の保管用番号に変換
            CHelm.SetAttribute(g_ITbl.HOKAN_M2, cmdNo.ToString)
            CHelm.SetAttribute(g_ITbl.REGST_M2, TeachData(iIdx).regNo.ToString)
            ' Reuses cmdNo as the weld flag: 1 when the point is a weld point, otherwise 0.
            cmdNo = 0                           ' 溶接点であるかコマンド番号より設定する
            If TeachData(iIdx).weld = True Then cmdNo = 1
            CHelm.SetAttribute(g_ITbl.WELD_M2, cmdNo.ToString)

            If TeachData(iIdx).type = g_ITbl.GET_POS Then
                ' T_MAREG is 15, so 16 position values (indices 0 to 15) are written, named by
                ' mc_PosName.
                For Idx = 0 To T_MAREG
                    CHelm.SetAttribute(g_ITbl.mc_PosName(Idx), TeachData(iIdx).pos(Idx))
                Next
            End If

            StmElm.AppendChild(CHelm)
        Next

        m_CmdElement.AppendChild(StmElm)

    End Sub

    ''' <summary>
    ''' Converts a command number into the code stored in the XML: EXMOVL gives 1, EX_ARC2 gives 2,
    ''' EX_ARC3 gives 3, and every other command gives 0.
    ''' </summary>
    Private Function CmdNoToxmlNo(ByVal cmdNo As Integer) As Integer
        Dim ret As Integer = 0
        Select Case cmdNo
            Case g_ITbl.mc_InstEXMOVL
                ret = 1
            Case g_ITbl.EX_ARC2
                ret = 2
            Case g_ITbl.EX_ARC3
                ret = 3
        End Select
        Return ret
    End Function

    ''' <summary>
    ''' Writes one child per weld-condition row, taking indices 0 through TBLCNT_M2 inclusive and
    ''' writing empty values as "0".
    ''' </summary>
    Private Sub SetWeldPath_M2(ByVal cmd As List(Of String()))
        Dim iIdx As Integer
        Dim Idx As Integer
        Dim outStr As String
        Dim StmElm As XmlElement = m_document.CreateElement(g_ITbl.mc_WELD_CND, g_ITbl.mc_WELD_CND, "")

        m_CmdElement.AppendChild(StmElm)
        Dim CHelm As XmlElement

        For iIdx = 0 To cmd.Count - 1
            CHelm = m_document.CreateElement(g_ITbl.mc_TypeNameWeld_M2, g_ITbl.mc_TypeNameWeld_M2, "")

            For Idx = 0 To g_StdPrm.TBLCNT_M2
                outStr = CStr(cmd(iIdx).GetValue(Idx))
                If String.IsNullOrEmpty(outStr) Then outStr = "0"
                CHelm.SetAttribute(g_StdPrm.getStdtbl(Idx).atr, outStr)
            Next
            StmElm.AppendChild(CHelm)
        Next

        m_CmdElement.AppendChild(StmElm)

    End Sub

    ''' <summary>
    ''' Emits the ARC2/ARC3 pair. typeNo picks the child tag and name list (position, register
    ''' position or AReg). The stored m_Arc2 values feed the ARC2 element and strData feeds the ARC3
    ''' element.
    ''' </summary>
    Private Sub SetExArcData(cmdNo As Integer, typeNo As Integer, strData() As String)
        Dim idx As Integer
        Dim posTag As String = ""
        Dim tagName() As String
        Select Case typeNo
            Case g_ITbl.m_EXCMOVE.mc_TypeIndexPos
                posTag = POS_TAG
                ReDim tagName(m_PosExtItem.Length - 1)
                tagName = m_PosExtItem

            Case g_ITbl.m_EXCMOVE.mc_TypeIndexPosGet
                posTag = GET_REG_TAG
                ReDim tagName(m_GetRegPosItem2.Length - 1)
                tagName = m_GetRegPosItem2

            Case g_ITbl.m_EXCMOVE.mc_TypeIndexAReg
                posTag = M_REG_TAG
                ReDim tagName(m_MovAreg2.Length - 1)
                tagName = m_MovAreg2

            Case Else
                ' For an unknown typeNo nothing is written, and the stored ARC2 values are left
                ' unused.
                Exit Sub

        End Select

        ' Both command elements get the same Speed and Pass: Speed comes from the first ARC2 value
        ' and Pass from the first ARC3 value.
        Dim tmp(1) As String
        tmp(0) = m_Arc2(0)
        tmp(1) = strData(0)
        ' ARC2の格納
        idx = SearchCmd(g_ITbl.EX_ARC2, typeNo)
        m_CmdElement = m_document.CreateElement(m_Cmd(idx).cmdName, m_Cmd(idx).cmdName, "")
        SetCmdParam(tmp, m_SpeedItem)
        ' Start 1 skips the first value (already used above), so SP = m_Arc2(1), X = m_Arc2(2) and
        ' so on.
        SetTypeParam(m_Arc2, posTag, tagName, 1)

        ' ARC3の格納
        idx = SearchCmd(g_ITbl.EX_ARC3, typeNo)
        m_CmdElement = m_document.CreateElement(m_Cmd(idx).cmdName, m_Cmd(idx).cmdName, "")
        SetCmdParam(tmp, m_SpeedItem)
        SetTypeParam(strData, posTag, tagName, 1)


    End Sub

    ''' <summary>
    ''' Picks three of the source values for Left, Right1 and Right2. Example: typeNo 1 with
    ''' {"a","b","c","d","e"} gives Left a, Right1 c, Right2 e.
    ''' </summary>
    Private Sub SetRegCalData(typeNo As Integer, ByVal srcData() As String, ByRef data() As String)
        Select Case typeNo
            Case 1, 2
                data(0) = srcData(0)
                data(1) = srcData(2)
                data(2) = srcData(4)
                Return
            Case 3, 4
            ' Case 3, 4 has no body, so those types fall through to the assignment below
            ' (positions 0, 1, 3). Any other typeNo returns with data untouched.
            Case Else

                Return
        End Select

        data(0) = srcData(0)
        data(1) = srcData(1)
        data(2) = srcData(3)

    End Sub

    ''' <summary>
    ''' Always takes source positions 0, 1 and 3, whatever typeNo is.
    ''' </summary>
    Private Sub SetCountCalData(typeNo As Integer, ByVal srcData() As String, ByRef data() As String)

        data(0) = srcData(0)
        data(1) = srcData(1)
        data(2) = srcData(3)

    End Sub

    ''' <summary>
    ''' Combines two numbers into a 16-character mask string, most significant bit first: a '.'
    ''' where the mask bit is 0, otherwise the pattern bit. Example: pattern 5 (…0101) and mask 6
    ''' (…0110) give 13 dots followed by "10.".
    ''' </summary>
    Private Function CrtInterPatan(ByVal pattern As String, ByVal mask As String) As String
        ' Only the low 16 bits are kept, so -1 becomes 65535 (all ones). CInt throws on
        ' non-numeric text.
        Dim ptn As Integer = CInt(pattern) And &HFFFF
        Dim msk As Integer = CInt(mask) And &HFFFF
        Dim str As String = Convert.ToString(ptn, 2).PadLeft(16, "0"c)
        Dim mskStr As String = Convert.ToString(msk, 2).PadLeft(16, "0"c)
        Dim respStr As String = ""
        For i As Integer = 0 To 15
            If mskStr.Substring(i, 1) = "0" Then
                respStr &= "."
            Else
                respStr &= str.Substring(i, 1)
            End If
        Next
        Return respStr

    End Function


    ''' <summary>
    ''' Writes an empty command element, then a child for typeNo 1, 3 or 4 with values from
    ''' strData(0). typeNo 2 leaves the command element without a child.
    ''' </summary>
    Private Sub SetWeaveData(cmdNo As Integer, typeNo As Integer, ByVal strData() As String)

        Dim dat() As String = {""}

        SetCmdParam(dat, m_nonItem)

        Select Case typeNo
            Case 1
                SetTypeParam(strData, m_WeaveType(typeNo - 1), m_WeaveSinItem, 0)

            Case 3
                SetTypeParam(strData, m_WeaveType(typeNo - 1), m_WeaveOthItem, 0)

            Case 4
                SetTypeParam(strData, m_WeaveType(typeNo - 1), m_WeaveGapItem, 0)

        End Select

    End Sub

    ''' <summary>
    ''' Writes an empty command element and then one child per sensor sub-type: 1 for correction, 2
    ''' and 3 for the memo types, 4 for cancel.
    ''' </summary>
    Private Sub SetSensorData(cmdNo As Integer, typeNo As Integer, ByVal strData() As String)
        Dim dat() As String = {""}


        SetCmdParam(dat, m_nonItem)

        Select Case typeNo
            Case 1
                SetTypeParam(strData, m_SensorType(typeNo - 1), m_SensorItem, 0)

            Case 2, 3
                Dim sKiroku As Integer
                ' The third value, written as the Hoji attribute, is normalized in the caller's
                ' array: an integer 1 becomes "1" and any other number becomes "0".
                sKiroku = CInt(strData(2))

                If sKiroku = 1 Then
                    strData(2) = "1"
                Else
                    strData(2) = "0"
                End If

                SetTypeParam(strData, m_SensorType(typeNo - 1), m_SensMemoItem, 0)

            Case 4
                ' The cancel sub-type writes an empty child; the negative start means strData is
                ' not read.
                SetTypeParam2(strData, m_SensorType(typeNo - 1), dat, -1)

        End Select

    End Sub

End Class
