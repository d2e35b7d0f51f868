''' <summary>
''' Holds the instruction vocabulary the rest of the program shares. Each instruction has an integer
''' ID field and a text name field, and many also have a nested class whose fields pair
''' type-attribute names with small integer indices. GetInstName and GetInstID at the end translate
''' between ID and name for the instructions they list, returning an empty string or -1 for anything
''' else. CSrchSft and KOMMICS add their own lookups, which also reach localized display text from
''' My.Resources, and Calculat maps operation and operand names to array positions. Every value is a
''' public instance field, not a constant, so each CInstTable instance carries its own copy, and
''' assigning to a field changes the lookups of that instance only.
''' </summary>
Public Class CInstTable
    ''' <summary>
    ''' Every mc_Inst ID listed in GetInstName must differ from the others, because Select Case
    ''' keeps the first matching case. Today they run from 2 to 256 with no repeats.
    ''' </summary>
    Public mc_InstEXMOVJ As Integer = 9
    Public mc_NameEXMOVJ As String = "EXMovJ" '属性 EXMovJ 追加
    ''' <summary>
    ''' Created together with the outer instance, so each CInstTable owns its own CEXMOVJ. The same
    ''' holds for every m_ table field below.
    ''' </summary>
    Public m_EXMOVEJ As New CEXMOVJ
    ''' <summary>
    ''' Type-attribute vocabulary for EXMovJ. Each name string pairs with the index field beside it:
    ''' Pos 1, Point 2, AReg 3.
    ''' </summary>
    Public Class CEXMOVJ
        Public mc_TypeNamePos As String = "Pos"
        Public mc_TypeIndexPos As Integer = 1
        Public mc_TypeNamePoint As String = "Point"
        Public mc_TypeIndexPoint As Integer = 2
        Public mc_TypeNameAReg As String = "AReg"
        Public mc_TypeIndexAReg As Integer = 3
    End Class

    Public mc_InstEXMOVL As Integer = 10
    Public mc_NameEXMOVL As String = "EXMovL" '属性 EXMovL 追加
    Public m_EXMOVEL As New CEXMOVL
    ''' <summary>
    ''' The indices here are not contiguous. WaitPoint is 4 and the next entry, PosGet, jumps to 7,
    ''' so code must read the index fields rather than count positions. WaitPoint is 4 here but 5 in
    ''' CMOVL, so an index only means something together with its instruction.
    ''' </summary>
    Public Class CEXMOVL
        '属性が増えれば追加（解釈付）
        Public mc_TypeNamePos As String = "Pos"
        Public mc_TypeIndexPos As Integer = 1
        Public mc_TypeNamePoint As String = "Point"
        Public mc_TypeIndexPoint As Integer = 2
        Public mc_TypeNameAReg As String = "AReg"
        Public mc_TypeIndexAReg As Integer = 3
        Public mc_TypeNameWaitPoint As String = "WaitPoint"
        Public mc_TypeIndexWaitPoint As Integer = 4
        Public mc_TypeNamePosGet As String = "PosGet"
        Public mc_TypeIndexPosGet As Integer = 7
        Public mc_TypeNameARegGet As String = "ARegGet"
        Public mc_TypeIndexARegGet As Integer = 8
        Public mc_TypeNameARegXYZ As String = "ARegXYZ"
        Public mc_TypeIndexARegXYZ As Integer = 9
        Public mc_TypeNameARegReg As String = "ARegReg"
        Public mc_TypeIndexARegReg As Integer = 10
    End Class

    Public mc_InstMOVL As Integer = 2
    Public mc_NameMOVL As String = "MovL"
    Public m_MOVEL As New CMOVL
    ''' <summary>
    ''' The fullest move type list, with indices 1 through 10 and no gaps. PosGet 7, ARegGet 8,
    ''' ARegXYZ 9 and ARegReg 10 share their numbers with CEXMOVL, while IReg 4, WaitPoint 5 and
    ''' Relative 6 do not line up with it.
    ''' </summary>
    Public Class CMOVL
        Public mc_TypeNamePos As String = "Pos"
        Public mc_TypeIndexPos As Integer = 1
        Public mc_TypeNamePoint As String = "Point"
        Public mc_TypeIndexPoint As Integer = 2
        Public mc_TypeNameAReg As String = "AReg"
        Public mc_TypeIndexAReg As Integer = 3
        Public mc_TypeNameIReg As String = "IReg"
        Public mc_TypeIndexIReg As Integer = 4
        Public mc_TypeNameWaitPoint As String = "WaitPoint"
        Public mc_TypeIndexWaitPoint As Integer = 5
        Public mc_TypeNameRelative As String = "Relative"
        Public mc_TypeIndexRelative As Integer = 6
        Public mc_TypeNamePosGet As String = "PosGet"
        Public mc_TypeIndexPosGet As Integer = 7
        Public mc_TypeNameARegGet As String = "ARegGet"
        Public mc_TypeIndexARegGet As Integer = 8
        Public mc_TypeNameARegXYZ As String = "ARegXYZ"
        Public mc_TypeIndexARegXYZ As Integer = 9
        Public mc_TypeNameARegReg As String = "ARegReg"
        Public mc_TypeIndexARegReg As Integer = 10

    End Class

    Public mc_InstJMOVE As Integer = 6
    Public mc_NameJMOVE As String = "JMove"
    Public m_JMove As New CJMove
    ''' <summary>
    ''' Only two types: Abs 1 and Rel 2.
    ''' </summary>
    Public Class CJMove
        Public mc_TypeNameAbs As String = "Abs"
        Public mc_TypeIndexAbs As Integer = 1
        Public mc_TypeNameRel As String = "Rel"
        Public mc_TypeIndexRel As Integer = 2
    End Class

    ''' <summary>
    ''' RegGet has an ID and a name but no type table. RegSet, ID 25, carries the table below.
    ''' </summary>
    Public mc_InstRegGet As Integer = 27
    Public mc_NameRegGet As String = "RegGet"
    Public mc_InstRegSet As Integer = 25
    Public mc_NameRegSet As String = "RegSet"
    Public m_RegSet As New CRegSet
    ''' <summary>
    ''' Indices run from 1 to 11 with no gaps. The index paired with the "Direction" text is held in
    ''' mc_TypeIndexDor, so a search by the ...Dir suffix finds only the name field.
    ''' </summary>
    Public Class CRegSet
        Public mc_TypeNamePos As String = "Pos"
        Public mc_TypeIndexPos As Integer = 1
        Public mc_TypeNameDir As String = "Direction"
        Public mc_TypeIndexDor As Integer = 2
        Public mc_TypeNameReg As String = "Reg"
        Public mc_TypeIndexReg As Integer = 3
        Public mc_TypeNamePoint As String = "Point"
        Public mc_TypeIndexPoint As Integer = 4
        Public mc_TypeNameRel As String = "Relative"
        Public mc_TypeIndexRel As Integer = 5
        Public mc_TypeNameArray1 As String = "RegArray1"
        Public mc_TypeIndexArray1 As Integer = 6 'SM3BND-265 2013/07/26
        Public mc_TypeNameArray2 As String = "RegArray2" '追加 SM3-00265 2012.10.31
        Public mc_TypeIndexArray2 As Integer = 7
        Public mc_TypeNamePointArray As String = "PointArray" '追加 SM3-00265 2012.10.31
        Public mc_TypeIndexPointArray As Integer = 8
        Public mc_TypeNameRST As String = "RST"
        Public mc_TypeIndexRST As Integer = 9
        Public mc_TypeNameUVWJKL As String = "UVWJKL"
        Public mc_TypeIndexUVWJKL As Integer = 10
        Public mc_TypeNameRegElement As String = "RegElement"
        Public mc_TypeIndexRegElement As Integer = 11
    End Class

    Public mc_InstJobCall As Integer = 23
    Public mc_NameJobCall As String = "JobCall"
    Public m_JobCall As New CJobCall
    ''' <summary>
    ''' Job 1 and Counter 2. Counter uses the same index, 2, in LabelCall.
    ''' </summary>
    Public Class CJobCall
        Public mc_TypeNameJob As String = "Job"
        Public mc_TypeIndexJob As Integer = 1
        Public mc_TypeNameCounter As String = "Counter"
        Public mc_TypeIndexCounter As Integer = 2
    End Class

    Public mc_InstSrchSft As Integer = 46
    Public mc_NameSrchSft As String = "SrchSft"
    Public mc_NameSrchSftMethod As String = "Method"
    Public m_SrchSft As New CSrchSft
    ''' <summary>
    ''' A search-shift type has up to four parallel fields: a fixed label string, a localized UI
    ''' label read from My.Resources, the stable name string and the index. The four methods below
    ''' translate between name, index and UI label. Stored names and indices do not depend on the
    ''' display language. UI labels, however, are fetched when this instance is built.
    ''' </summary>
    Public Class CSrchSft
        Public mc_TypeOneDir As String = "１方向" 'Strが消されているのは互換のため
        ''' <summary>
        ''' The resource property is read once, when the field initializer runs, so this text
        ''' follows the UI culture in effect at construction and does not change later.
        ''' </summary>
        Public mc_TypeUIOneDir As String = My.Resources.CA_InstTable_01 'UI表示用に追加 2014.2.19
        Public mc_TypeNameOneDir As String = "OneDir"
        Public mc_TypeIndexOneDir As Integer = 1
        Public mc_TypeDown1 As String = "下←→"
        Public mc_TypeUIDown1 As String = My.Resources.CA_InstTable_02
        Public mc_TypeNameDown1 As String = "Down1"
        Public mc_TypeIndexDown1 As Integer = 2
        Public mc_TypeDown2 As String = "下↓→"
        Public mc_TypeUIDown2 As String = My.Resources.CA_InstTable_03
        Public mc_TypeNameDown2 As String = "Down2"
        Public mc_TypeIndexDown2 As Integer = 3
        Public mc_TypeHorizontal1 As String = "水→↓"
        Public mc_TypeUIHorizontal1 As String = My.Resources.CA_InstTable_04
        Public mc_TypeNameHorizontal1 As String = "Horizontal1"
        Public mc_TypeIndexHorizontal1 As Integer = 4
        Public mc_TypeHorizontal2 As String = "水↓→"
        Public mc_TypeUIHorizontal2 As String = My.Resources.CA_InstTable_05
        Public mc_TypeNameHorizontal2 As String = "Horizontal2"
        Public mc_TypeIndexHorizontal2 As Integer = 5
        '2012-4-9 STICK-1追加 'UI文字列 2014.2.19
        Public mc_TypeUIStick1 As String = My.Resources.CA_InstTable_06
        Public mc_TypeNameStick1 As String = "Stick1"
        Public mc_TypeIndexStick1 As Integer = 6
        '2012-4-16 MSP-0029 'UI文字列 2014.2.19
        Public mc_TypeUIStick2 As String = My.Resources.CA_InstTable_07
        Public mc_TypeNameStick2 As String = "Stick2"
        Public mc_TypeIndexStick2 As Integer = 7
        Public mc_TypeUIWidth As String = My.Resources.CA_InstTable_08
        Public mc_TypeNameWidth As String = "Width"
        Public mc_TypeIndexWidth As Integer = 8
        Public mc_TypeUIStick3 As String = My.Resources.CA_InstTable_09
        Public mc_TypeNameStick3 As String = "Stick3"
        Public mc_TypeIndexStick3 As Integer = 9
        '出力設定用に追加。Stick4 2014.2.19
        Public mc_TypeUIStick4 As String = My.Resources.CA_InstTable_10
        ''' <summary>
        ''' Index 10 is skipped: Stick3 is 9 and Stick4 is 11. As a result, getname(10) and
        ''' getUI(10) return an empty string and no name maps to 10.
        ''' </summary>
        Public mc_TypeNameStick4 As String = "Stick4"
        Public mc_TypeIndexStick4 As Integer = 11 'SrchSftIndxがBitで解釈されるため3でなく11とした

        ''' <summary>
        ''' Maps a name to its index; for example, "Down2" gives 3. The match is exact text
        ''' comparison under the project's Option Compare setting. Any name not listed, whether
        ''' empty or Nothing, leaves the initial -1, which no real index uses.
        ''' </summary>
        Public Function getIndx(ByVal typName As String) As Integer
            getIndx = -1
            Select Case typName
                Case mc_TypeNameOneDir
                    getIndx = mc_TypeIndexOneDir
                Case mc_TypeNameDown1
                    getIndx = mc_TypeIndexDown1
                Case mc_TypeNameDown2
                    getIndx = mc_TypeIndexDown2
                Case mc_TypeNameHorizontal1
                    getIndx = mc_TypeIndexHorizontal1
                Case mc_TypeNameHorizontal2
                    getIndx = mc_TypeIndexHorizontal2
                    '2012-4-9 STICK1追加
                Case mc_TypeNameStick1
                    getIndx = mc_TypeIndexStick1
                    '2012-4-16 MSP-0029
                Case mc_TypeNameStick2
                    getIndx = mc_TypeIndexStick2
                Case mc_TypeNameWidth
                    getIndx = mc_TypeIndexWidth
                Case mc_TypeNameStick3
                    getIndx = mc_TypeIndexStick3
                Case mc_TypeNameStick4 '出力設定用に追加。Stick4 2014.2.19
                    getIndx = mc_TypeIndexStick4
            End Select
        End Function
        ''' <summary>
        ''' The inverse of getIndx. For example, 5 gives "Horizontal2" and 11 gives "Stick4", while
        ''' 0, 10 or any other unlisted index gives an empty string. getIndx(getname(i)) returns i
        ''' for every listed index.
        ''' </summary>
        Public Function getname(ByVal typIndx As Integer) As String
            getname = ""
            Select Case typIndx
                Case mc_TypeIndexOneDir
                    getname = mc_TypeNameOneDir
                Case mc_TypeIndexDown1
                    getname = mc_TypeNameDown1
                Case mc_TypeIndexDown2
                    getname = mc_TypeNameDown2
                Case mc_TypeIndexHorizontal1
                    getname = mc_TypeNameHorizontal1
                Case mc_TypeIndexHorizontal2
                    getname = mc_TypeNameHorizontal2
                    '2012-4-9 STICK1追加
                Case mc_TypeIndexStick1
                    getname = mc_TypeNameStick1
                    '2012-4-16 MSP-0029
                Case mc_TypeIndexStick2
                    getname = mc_TypeNameStick2
                Case mc_TypeIndexWidth
                    getname = mc_TypeNameWidth
                Case mc_TypeIndexStick3
                    getname = mc_TypeNameStick3
                Case mc_TypeIndexStick4 '出力設定用に追加。Stick4 2014.2.19
                    getname = mc_TypeNameStick4
            End Select
        End Function

        ''' <summary>
        ''' Maps an index to its localized display text so a stored index can be shown to the user.
        ''' An unlisted index gives an empty string. Use getIndxfrmUI to turn the chosen text back
        ''' into an index.
        ''' </summary>
        Public Function getUI(ByVal typIndx As String) As String
            getUI = ""
            Select Case typIndx
                Case mc_TypeIndexOneDir
                    getUI = mc_TypeUIOneDir
                Case mc_TypeIndexDown1
                    getUI = mc_TypeUIDown1
                Case mc_TypeIndexDown2
                    getUI = mc_TypeUIDown2
                Case mc_TypeIndexHorizontal1
                    getUI = mc_TypeUIHorizontal1
                Case mc_TypeIndexHorizontal2
                    getUI = mc_TypeUIHorizontal2
                Case mc_TypeIndexStick1
                    getUI = mc_TypeUIStick1
                Case mc_TypeIndexStick2
                    getUI = mc_TypeUIStick2
                Case mc_TypeIndexWidth
                    getUI = mc_TypeUIWidth
                Case mc_TypeIndexStick3
                    getUI = mc_TypeUIStick3
                Case mc_TypeIndexStick4 '出力設定用に追加。Stick4 2014.2.19
                    getUI = mc_TypeUIStick4
            End Select
        End Function

        ''' <summary>
        ''' The reverse of getUI. It matches the text exactly against the resource strings loaded at
        ''' construction, so text from another UI language, or from the fixed label fields, does not
        ''' match and yields -1. If two resource entries ever hold the same text, the earlier case
        ''' wins and the later index cannot be reached this way.
        ''' </summary>
        Public Function getIndxfrmUI(ByVal typUI As String) As Integer 'ValueからIndxの変換 2014.2.19
            getIndxfrmUI = -1
            Select Case typUI
                Case mc_TypeUIOneDir
                    getIndxfrmUI = mc_TypeIndexOneDir
                Case mc_TypeUIDown1
                    getIndxfrmUI = mc_TypeIndexDown1
                Case mc_TypeUIDown2
                    getIndxfrmUI = mc_TypeIndexDown2
                Case mc_TypeUIHorizontal1
                    getIndxfrmUI = mc_TypeIndexHorizontal1
                Case mc_TypeUIHorizontal2
                    getIndxfrmUI = mc_TypeIndexHorizontal2
                Case mc_TypeUIStick1
                    getIndxfrmUI = mc_TypeIndexStick1
                Case mc_TypeUIStick2
                    getIndxfrmUI = mc_TypeIndexStick2
                Case mc_TypeUIWidth
                    getIndxfrmUI = mc_TypeIndexWidth
                Case mc_TypeUIStick3
                    getIndxfrmUI = mc_TypeIndexStick3
                Case mc_TypeUIStick4 '出力設定用に追加。Stick4 2014.2.19
                    getIndxfrmUI = mc_TypeIndexStick4
            End Select
        End Function
    End Class

    ''' <summary>
    ''' Label, ID 15, has no type table. The WELD_ strings that follow are plain text fields with no
    ''' index pairing.
    ''' </summary>
    Public mc_InstLabel As Integer = 15
    Public mc_NameLabel As String = "Label"

    Public mc_WELD_ID_LB As String = "WELD_ID"
    Public mc_WELD_MK_LB As String = "WELD_MARK"
    Public mc_WELD_MK1_LB As String = "WELD_MARK_S"
    Public mc_WELD_MK2_LB As String = "WELD_MARK_S_2"
    Public mc_WELD_RG_LB As String = "WELD_MARK_R"
    Public mc_WELD_GA_LB As String = "WELD_MARK_A"
    Public mc_WELD_WEIGHT As String = "WELD_WEIGHT"
    Public mc_InstJump As Integer = 16
    Public mc_NameJump As String = "Jump"
    Public m_Jump As New CJump
    ''' <summary>
    ''' Jump condition types, with indices 1 to 7 and no gaps. The text held for the CounterCompare
    ''' entry is exactly "ConterCompare", and that text, not the field name, is what callers
    ''' receive.
    ''' </summary>
    Public Class CJump
        Public mc_TypeNameAlways As String = "Always"
        Public mc_TypeIndexAlways As Integer = 1
        Public mc_TypeNameContact As String = "Contact"
        Public mc_TypeIndexContact As Integer = 2
        Public mc_TypeNamePort As String = "Port"
        Public mc_TypeIndexPort As Integer = 3
        Public mc_TypeNameCounterNum As String = "CounterNum"
        Public mc_TypeIndexCounterNum As Integer = 4
        Public mc_TypeNameCounterCompare As String = "ConterCompare"
        Public mc_TypeIndexCounterCompare As Integer = 5
        Public mc_TypeNameTimer As String = "Timer"
        Public mc_TypeIndexTimer As Integer = 6
        Public mc_TypeNameTransmittion As String = "Transmittion" 'dIn0412
        Public mc_TypeIndexTransmittion As Integer = 7
    End Class

    ''' <summary>
    ''' This ID is decimal 38. It is not the hex &amp;H38 (56) used for Stop further down.
    ''' </summary>
    Public mc_InstShiftCancel As Integer = 38
    Public mc_NameShiftCancel As String = "ShiftCancel"
    Public m_ShiftCancel As New CShiftCancel
    ''' <summary>
    ''' Index 2 is paired with the text "Counter", not with a string matching its field name.
    ''' </summary>
    Public Class CShiftCancel
        Public mc_TypeNameAll As String = "All"
        Public mc_TypeIndexAll As Integer = 1
        Public mc_TypeNameIndividual As String = "Counter" 'dIn0419
        Public mc_TypeIndexIndividual As Integer = 2
    End Class
    ''' <summary>
    ''' The text name is "Dout", so GetInstID("Dout") gives 18, while "Out" gives -1.
    ''' </summary>
    Public mc_InstOut As Integer = 18
    Public mc_NameOut As String = "Dout"
    Public m_Out As New COut
    ''' <summary>
    ''' The timer variants repeat the first three types in the same order, three places higher: IO 1
    ''' becomes IOTimer 4, Port 2 becomes PortTimer 5, and Counter 3 becomes CounterTimer 6. Analog
    ''' is 7.
    ''' </summary>
    Public Class COut
        Public mc_TypeNameIO As String = "IO"
        Public mc_TypeIndexIO As Integer = 1
        Public mc_TypeNamePort As String = "Port"
        Public mc_TypeIndexPort As Integer = 2
        Public mc_TypeNameCounter As String = "Counter"
        Public mc_TypeIndexCounter As Integer = 3
        Public mc_TypeNameIOTimer As String = "IOTimer"
        Public mc_TypeIndexIOTimer As Integer = 4
        Public mc_TypeNamePortTimer As String = "PortTimer"
        Public mc_TypeIndexPortTimer As Integer = 5
        Public mc_TypeNameCounterTimer As String = "CounterTimer"
        Public mc_TypeIndexCounterTimer As Integer = 6
        Public mc_TypeNameAnalog As String = "Analog"
        Public mc_TypeIndexAnalog As Integer = 7
    End Class

    ''' <summary>
    ''' &amp;HFF is 255. WeldGroup2 further down uses 256, one past it.
    ''' </summary>
    Public mc_InstWeldGroup As Integer = &HFF
    Public mc_NameWeldGrop As String = "WeldGroup"
    Public m_WeldGroup As New CWeldGroup
    ''' <summary>
    ''' Two types: UpwardWeld 1 and StdWeld 2.
    ''' </summary>
    Public Class CWeldGroup
        Public mc_TypeNameUpwardWeld As String = "UpwardWeld"
        Public mc_TypeIndexUpwardWeld As Integer = 1
        Public mc_TypeNameStdWeld As String = "StdWeld"
        Public mc_TypeIndexStdWeld As Integer = 2
    End Class

    ''' <summary>
    ''' ShiftSave 30 and ShiftLoad 31 are bare ID and name pairs with no type tables.
    ''' </summary>
    Public mc_InstShiftSave As Integer = 30
    Public mc_NameShiftSave As String = "ShiftSave"

    Public mc_InstShiftLoad As Integer = 31
    Public mc_NameShiftLoad As String = "ShiftLoad"

    Public mc_InstLabelCall As Integer = 21
    Public mc_NameLabelCall As String = "LabelCall"
    Public m_LabelCall As New LabelCall
    ''' <summary>
    ''' The Inv types repeat Label and Counter two places higher: InvLabel 3 is Label 1 plus 2, and
    ''' InvCounter 4 is Counter 2 plus 2.
    ''' </summary>
    Public Class LabelCall
        Public mc_TypeNameLabel As String = "Label"
        Public mc_TypeIndexLabel As Integer = 1
        Public mc_TypeNameCounter As String = "Counter"
        Public mc_TypeIndexCounter As Integer = 2
        Public mc_TypeNameInvLabel As String = "InvLabel"
        Public mc_TypeIndexInvLabel As Integer = 3
        Public mc_TypeNameInvCounter As String = "InvCounter"
        Public mc_TypeIndexInvCounter As Integer = 4
    End Class

    ''' <summary>
    ''' Bare IDs. GetInstName does not list 37, so it returns an empty string for mc_LineShift. 36
    ''' is also held by mc_InstToolShift, which GetInstName does list.
    ''' </summary>
    Public mc_LineShift As Integer = 37
    Public mc_ToolShift As Integer = 36

    ''' <summary>
    ''' &amp;H38 is 56 and &amp;H14 is 20. Since 56 is also mc_InstStop, GetInstName(mc_CmdStop)
    ''' gives "Stop", while 20 is not listed and gives an empty string.
    ''' </summary>
    Public mc_CmdStop As Integer = &H38
    Public mc_CmdWait As Integer = &H14

    Public mc_InstStop As Integer = &H38
    Public mc_NameStop As String = "Stop"
    ''' <summary>
    ''' &amp;H79 is 121.
    ''' </summary>
    Public mc_InstKomMics As Integer = &H79
    Public mc_NameKomMics As String = "KOM-MICS"
    Public m_KomMics As New KOMMICS
    ''' <summary>
    ''' Four types, with indices 1 to 4 in the mc_TypeIdx fields. Each index has three parallel name
    ''' sets: the stable names in mc_TypeName1 to 4, the fixed labels in the mc_JOB_ fields, and
    ''' localized UI labels from resources. Only the stable names convert back to an index.
    ''' </summary>
    Public Class KOMMICS
        Public mc_TypeName1 As String = "Code"
        Public mc_TypeIdxCode As Integer = 1
        Public mc_TypeName2 As String = "CO"
        Public mc_TypeIdxOther As Integer = 2
        Public mc_TypeName3 As String = "Func"
        Public mc_TypeIdxFunc As Integer = 3
        Public mc_TypeName4 As String = "End"
        Public mc_TypeIdxEnd As Integer = 4

        Public mc_JOB_TypeName1 As String = "品番"
        Public mc_JOB_TypeName2 As String = "他社"
        Public mc_JOB_TypeName3 As String = "機能"
        Public mc_JOB_TypeName4 As String = "終了"

        ''' <summary>
        ''' Like the other resource fields, these are read once, when a KOMMICS instance is
        ''' constructed.
        ''' </summary>
        Public mc_UI_TypeName1 As String = My.Resources.CA_InstTable_11
        Public mc_UI_TypeName2 As String = My.Resources.CA_InstTable_12
        Public mc_UI_TypeName3 As String = My.Resources.CA_InstTable_13
        Public mc_UI_TypeName4 As String = My.Resources.CA_InstTable_14

        Public mc_ParamWCut As String = "WireCut"
        Public mc_ParamCl As String = "Cleaner"

        Public mc_Para As String = "Param"

        ''' <summary>
        ''' Maps an index to its stable name; for example, 3 gives "Func", and 0, 5 or any other
        ''' value gives an empty string. getUITypeName and getJobTypeName use the same switch and
        ''' differ only in which parallel field they return.
        ''' </summary>
        Public Function getTypeName(ByVal type As Integer) As String
            getTypeName = ""
            Select Case type
                Case mc_TypeIdxCode
                    getTypeName = mc_TypeName1
                Case mc_TypeIdxOther
                    getTypeName = mc_TypeName2
                Case mc_TypeIdxFunc
                    getTypeName = mc_TypeName3
                Case mc_TypeIdxEnd
                    getTypeName = mc_TypeName4
            End Select
        End Function

        ''' <summary>
        ''' Returns the localized label for a listed index, or an empty string otherwise.
        ''' </summary>
        Public Function getUITypeName(ByVal type As Integer) As String
            getUITypeName = ""
            Select Case type
                Case mc_TypeIdxCode
                    getUITypeName = mc_UI_TypeName1
                Case mc_TypeIdxOther
                    getUITypeName = mc_UI_TypeName2
                Case mc_TypeIdxFunc
                    getUITypeName = mc_UI_TypeName3
                Case mc_TypeIdxEnd
                    getUITypeName = mc_UI_TypeName4
            End Select
        End Function

        ''' <summary>
        ''' Returns the fixed label from the mc_JOB_ fields for a listed index, or an empty string
        ''' otherwise.
        ''' </summary>
        Public Function getJobTypeName(ByVal type As Integer) As String
            getJobTypeName = ""
            Select Case type
                Case mc_TypeIdxCode
                    getJobTypeName = mc_JOB_TypeName1
                Case mc_TypeIdxOther
                    getJobTypeName = mc_JOB_TypeName2
                Case mc_TypeIdxFunc
                    getJobTypeName = mc_JOB_TypeName3
                Case mc_TypeIdxEnd
                    getJobTypeName = mc_JOB_TypeName4
            End Select
        End Function

        ''' <summary>
        ''' Only the four stable names match; for example, "CO" gives 2. Text returned by
        ''' getUITypeName or getJobTypeName gives -1.
        ''' </summary>
        Public Function getTypeId(ByVal name As String) As Integer
            getTypeId = -1
            Select Case name
                Case mc_TypeName1
                    getTypeId = mc_TypeIdxCode
                Case mc_TypeName2
                    getTypeId = mc_TypeIdxOther
                Case mc_TypeName3
                    getTypeId = mc_TypeIdxFunc
                Case mc_TypeName4
                    getTypeId = mc_TypeIdxEnd
            End Select
        End Function
    End Class
    ''' <summary>
    ''' Sixteen axis labels where the array position is the index: element 0 is "SP", 3 is "Z" and
    ''' 15 is "L". Reordering the array changes which label any index gives.
    ''' </summary>
    Public mc_PosName() As String = {"SP", "X", "Y", "Z", "A", "B", "C", "R", "S", "T", "U", "V", "W", "J", "K", "L"}

    '2011/12/22 フライート追加
    Public mc_InstWeldGroup2 As Integer = 256
    ''' <summary>
    ''' 256 is the only ID above 255, one past WeldGroup's &amp;HFF.
    ''' </summary>
    Public mc_NameWeldGrop2 As String = "WeldGroup2"
    Public mc_WELD_POS As String = "POSITION"
    Public mc_WELD_CND As String = "CONDITION"

    Public mc_TypNameWeldPos As String = "Pos"
    Public mc_TypeNameWeld_M2 As String = "StdWeld2"
    Public mc_TYPE_M2 As String = "TASOU2"
    Public HOKAN_M2 As String = "PAT_HOKAN"
    Public REGST_M2 As String = "PAT_REGIST"
    Public WELD_M2 As String = "PAT_BIT"
    ''' <summary>
    ''' EX_ARC2 and EX_ARC3 also serve as instruction IDs in GetInstName and GetInstID, paired with
    ''' "ExCMove2" and "ExCMove3".
    ''' </summary>
    Public EX_ARC2 As Integer = 12
    Public EX_ARC3 As Integer = 13
    Public GET_POS As Integer = 7
    Public GET_REG As Integer = 3
    Public LSFT_FIRST As Integer = 1
    Public LSFT_SECND As Integer = 2
    Public LSFT_END As Integer = 4
    Public TSFRTV2 As Integer = 5
    Public WEAVSIG As Integer = 1
    Public SNSCOR As Integer = 1

    'レジスタ加工
    Public mc_InstSetCount As Integer = 26 'COMMANDIDが26でカウンタセットを表す
    Public mc_NameSetCount As String = "CountSet"
    ''' <summary>
    ''' RegCal, ID 28, is the last case in both lookup methods, so it is matched only after every
    ''' other listed ID.
    ''' </summary>
    Public mc_InstRegCal As Integer = 28 'レジスタ計算
    Public mc_NameRegCal As String = "RegCal"    'UI表示名称
    'カウンタ加工
    Public mc_InstCountCal As Integer = 29 'カウンタ計算
    Public mc_NameCountCal As String = "CountCal" 'UI表示名称

    ''' <summary>
    ''' Same value, 36, as mc_ToolShift above. Its name text is "ToolSht".
    ''' </summary>
    Public mc_InstToolShift As Integer = 36

    Public mc_NameToolShift As String = "ToolSht"

    'WeldEndの命令
    Public mc_WeldEnd As Integer = &H33
    ''' <summary>
    ''' mc_WeldEnd is &amp;H33, which is 51.
    ''' </summary>
    Public mc_NameWeldEnd As String = "WeldEnd"

    '同期位置の命令
    Public mc_InstSyncPosi As Integer = &H23
    ''' <summary>
    ''' mc_InstSyncPosi above is &amp;H23, which is 35.
    ''' </summary>
    Public mc_NameSyncPosi As String = "SyncPosi"
    Public m_SyncPosi As New SyncPosi
    ''' <summary>
    ''' Type texts only, Group and Cancel, with no index fields. The same pattern applies to
    ''' WeldCond and ArcSens below.
    ''' </summary>
    Public Class SyncPosi
        Public mc_TypeNameStart As String = "Group"
        Public mc_TypeNameCancel As String = "Cancel"
    End Class


    'Weave
    Public mc_CmdWeave As Integer = &H30
    ''' <summary>
    ''' GetInstName returns this type-name field as the instruction name for mc_CmdWeave (&amp;H30,
    ''' 48). Likewise, mc_WeldCond (&amp;H32, 50) yields "Weld" and mc_CmdSensor (&amp;H45, 69)
    ''' yields "ArcSens".
    ''' </summary>
    Public mc_TypeNameWeave As String = "Weave"
    Public mc_TypeSinge As String = "Sin"
    Public mc_TypeOther As String = "Other" 'dIn0302
    Public mc_TypeGap As String = "FillGap"
    Public mc_WeldCond As Integer = &H32
    Public mc_TypeNameWeld As String = "Weld"

    Public m_WELD As New WeldCond
    Public Class WeldCond
        Public mc_TypeSet As String = "Set"
        Public mc_TypeSlop As String = "Slope"
    End Class
    Public mc_CmdSensor As Integer = &H45
    Public mc_TypeNameSensor As String = "ArcSens"
    Public m_Sensor As New ArcSens
    Public Class ArcSens
        Public mc_TypeHosei As String = "Track"
        Public mc_TypeMemo As String = "Memo"
        Public mc_TypeMemoRev As String = "RMemo"
        Public mc_TypeCancel As String = "Cancel"
    End Class

    '2011/12 フライート追加
    Public mc_InstInter As Integer = 42
    ''' <summary>
    ''' ID 42 pairs with "IntEnable" in both lookup methods.
    ''' </summary>
    Public mc_TypeNameInter As String = "IntEnable"
    Public mc_NameExArc2 As String = "ExCMove2"
    Public mc_NameExArc3 As String = "ExCMove3"
    Public m_EXCMOVE As New CEXCMOVE
    ''' <summary>
    ''' Pos 1, AReg 3 and PosGet 7 use the same numbers as in CMOVL and CEXMOVL. This table has no
    ''' entries for 2 or for 4 to 6.
    ''' </summary>
    Public Class CEXCMOVE
        '属性が増えれば追加（解釈付）
        Public mc_TypeNamePos As String = "Pos"
        Public mc_TypeIndexPos As Integer = 1
        Public mc_TypeNameAReg As String = "AReg"
        Public mc_TypeIndexAReg As Integer = 3
        Public mc_TypeNamePosGet As String = "PosGet"
        Public mc_TypeIndexPosGet As Integer = 7
    End Class

    ''' <summary>
    ''' Register and counter numbers share the same limits, 1 and 255.
    ''' </summary>
    Public REG_MIN As Integer = 1
    Public REG_MAX As Integer = 255
    Public COUNTER_MIN As Integer = 1
    Public COUNTER_MAX As Integer = 255

    Public m_Calcu As New Calculat
    ''' <summary>
    ''' Maps operation and operand-slot names to zero-based positions in two private arrays. The
    ''' names themselves are the attribute text, and m_TypeAttr holds the text "Type".
    ''' </summary>
    Public Class Calculat
        Public m_TypeAttr As String = "Type"
        ''' <summary>
        ''' The order defines the index: Add 0, Sub 1, Mul 2, Div 3, Remain 4. Inserting a name
        ''' shifts the index of every name after it.
        ''' </summary>
        Private m_Type() As String = {"Add", "Sub", "Mul", "Div", "Remain"}
        ''' <summary>
        ''' Left 0, Right1 1, Right2 2.
        ''' </summary>
        Private m_Para() As String = {"Left", "Right1", "Right2"}
        ''' <summary>
        ''' A range-checked lookup: 4 gives "Remain", while -1 or 5 give an empty string instead of
        ''' raising an index exception. Both tests of the Or are always evaluated, which does no
        ''' harm here because neither one reads the array.
        ''' </summary>
        Public Function getTypeAttr(ByVal index As Integer) As String
            getTypeAttr = ""
            If index < 0 Or index >= m_Type.Length Then
                Exit Function
            End If
            getTypeAttr = m_Type(index)
        End Function
        ''' <summary>
        ''' Array.IndexOf uses exact, case-sensitive string equality and returns -1 when the name is
        ''' absent. For example, "Mul" gives 2 and "mul" gives -1.
        ''' </summary>
        Public Function getAttrIndex(ByVal type As String) As Integer
            getAttrIndex = Array.IndexOf(m_Type, type)
        End Function
        ''' <summary>
        ''' Same bounds check as getTypeAttr, applied to the operand names: 2 gives "Right2" and 3
        ''' gives an empty string.
        ''' </summary>
        Public Function getParaAttr(ByVal index As Integer) As String
            getParaAttr = ""
            If index < 0 Or index >= m_Para.Length Then
                Exit Function
            End If
            getParaAttr = m_Para(index)
        End Function
        ''' <summary>
        ''' Returns the zero-based position of an operand name, or -1 if the name is absent;
        ''' "Right1" gives 1.
        ''' </summary>
        Public Function getParaIndex(ByVal param As String) As Integer
            getParaIndex = Array.IndexOf(m_Para, param)
        End Function
    End Class

    ''' <summary>
    ''' Maps an instruction ID to its name text by checking the listed ID fields in order and
    ''' keeping the first match. An ID that is not listed, such as 20 or 37, gives an empty string.
    ''' Because the cases are fields, not constants, giving two of them the same value would make
    ''' the later one unreachable. For example, 255 gives "WeldGroup" and 256 gives "WeldGroup2".
    ''' </summary>
    Public Function GetInstName(ByVal InstID As Integer) As String
        GetInstName = ""
        Select Case InstID
            Case mc_InstEXMOVJ
                GetInstName = mc_NameEXMOVJ
            Case mc_InstEXMOVL
                GetInstName = mc_NameEXMOVL
            Case mc_InstJMOVE
                GetInstName = mc_NameJMOVE
            Case mc_InstRegGet
                GetInstName = mc_NameRegGet
            Case mc_InstRegSet
                GetInstName = mc_NameRegSet
            Case mc_InstJobCall
                GetInstName = mc_NameJobCall
            Case mc_InstSrchSft
                GetInstName = mc_NameSrchSft
            Case mc_InstLabel
                GetInstName = mc_NameLabel
            Case mc_InstJump
                GetInstName = mc_NameJump
            Case mc_InstWeldGroup
                GetInstName = mc_NameWeldGrop
            Case mc_InstOut
                GetInstName = mc_NameOut
            Case mc_InstMOVL
                GetInstName = mc_NameMOVL
            Case mc_InstShiftCancel
                GetInstName = mc_NameShiftCancel
            Case mc_InstShiftSave
                GetInstName = mc_NameShiftSave
            Case mc_InstShiftLoad
                GetInstName = mc_NameShiftLoad
            Case mc_InstLabelCall
                GetInstName = mc_NameLabelCall
            Case mc_InstStop
                GetInstName = mc_NameStop
            Case mc_InstKomMics
                GetInstName = mc_NameKomMics
            Case mc_InstWeldGroup2
                GetInstName = mc_NameWeldGrop2
            Case mc_InstSetCount
                GetInstName = mc_NameSetCount
            Case mc_InstCountCal
                GetInstName = mc_NameCountCal
            Case EX_ARC2
                GetInstName = mc_NameExArc2
            Case EX_ARC3
                GetInstName = mc_NameExArc3
            Case mc_InstSyncPosi
                GetInstName = mc_NameSyncPosi
            Case mc_InstToolShift
                GetInstName = mc_NameToolShift
            Case mc_WeldCond
                GetInstName = mc_TypeNameWeld
            Case mc_WeldEnd
                GetInstName = mc_NameWeldEnd
            Case mc_CmdWeave
                GetInstName = mc_TypeNameWeave
            Case mc_CmdSensor
                GetInstName = mc_TypeNameSensor
            Case mc_InstInter
                GetInstName = mc_TypeNameInter
            Case mc_InstRegCal
                GetInstName = mc_NameRegCal
        End Select
    End Function

    ''' <summary>
    ''' The inverse of GetInstName over the same set of instructions, so GetInstID(GetInstName(id))
    ''' returns id for every listed ID. Matching is exact text comparison under Option Compare, so
    ''' under the default binary setting "movl" does not find MovL and returns -1, as does any
    ''' unknown name.
    ''' </summary>
    Public Function GetInstID(ByVal InstName As String) As Integer
        GetInstID = -1
        Select Case InstName
            Case mc_NameEXMOVJ
                GetInstID = mc_InstEXMOVJ
            Case mc_NameEXMOVL
                GetInstID = mc_InstEXMOVL
            Case mc_NameJMOVE
                GetInstID = mc_InstJMOVE
            Case mc_NameRegGet
                GetInstID = mc_InstRegGet
            Case mc_NameRegSet
                GetInstID = mc_InstRegSet
            Case mc_NameJobCall
                GetInstID = mc_InstJobCall
            Case mc_NameSrchSft
                GetInstID = mc_InstSrchSft
            Case mc_NameLabel
                GetInstID = mc_InstLabel
            Case mc_NameJump
                GetInstID = mc_InstJump
            Case mc_NameWeldGrop
                GetInstID = mc_InstWeldGroup
            Case mc_NameOut
                GetInstID = mc_InstOut
            Case mc_NameMOVL
                GetInstID = mc_InstMOVL
            Case mc_NameShiftCancel
                GetInstID = mc_InstShiftCancel
            Case mc_NameShiftSave
                GetInstID = mc_InstShiftSave
            Case mc_NameShiftLoad
                GetInstID = mc_InstShiftLoad
            Case mc_NameLabelCall
                GetInstID = mc_InstLabelCall
            Case mc_NameStop
                GetInstID = mc_InstStop
            Case mc_NameKomMics
                GetInstID = mc_InstKomMics
            Case mc_NameWeldGrop2
                GetInstID = mc_InstWeldGroup2
            Case mc_NameSetCount
                GetInstID = mc_InstSetCount
            Case mc_NameCountCal
                GetInstID = mc_InstCountCal
            Case mc_NameExArc2
                GetInstID = EX_ARC2
            Case mc_NameExArc3
                GetInstID = EX_ARC3
            Case mc_NameSyncPosi
                GetInstID = mc_InstSyncPosi
            Case mc_NameToolShift
                GetInstID = mc_InstToolShift
            Case mc_TypeNameWeld
                GetInstID = mc_WeldCond
            Case mc_NameWeldEnd
                GetInstID = mc_WeldEnd
            Case mc_TypeNameWeave
                GetInstID = mc_CmdWeave
            Case mc_TypeNameSensor
                GetInstID = mc_CmdSensor
            Case mc_TypeNameInter
                GetInstID = mc_InstInter
            Case mc_NameRegCal
                GetInstID = mc_InstRegCal
        End Select
    End Function

End Class
