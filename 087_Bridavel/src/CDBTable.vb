''' <summary>
''' Holds a fixed catalogue of field descriptors for weld data records. Each descriptor is a tbl
''' that carries an index, an attribute key, a display caption, a default value and min/max limits,
''' all as strings. The constructor builds two independent sets: a main set numbered 0 through 51,
''' whose highest index is kept in mc_tblcont, and an M2 set numbered 0 through 28, whose highest
''' index is kept in mc_tblcont_M2. After the literal captions are assigned, most captions and a few
''' defaults are overwritten with strings looked up in the resource manager, so the displayed text
''' follows the application's resources. Callers walk an index range and fetch each descriptor
''' through getAttrtbl or getAttrtblM2. Each case in those functions returns the field whose idx
''' string holds that same number.
''' </summary>
Public Class CDBTable


    ''' <summary>
    ''' Main-set descriptors start here. Each field's idx must equal the Case that returns it in
    ''' getAttrtbl, or index-driven loops will pair a caption with the wrong column.
    ''' </summary>
    Public WELD_ID As tbl
    Public WELD_GROUP As tbl
    Public WELD_MARK As tbl
    Public WELD_MARK_S As tbl
    Public WELD_MARK_S_2 As tbl
    Public WELD_NOTE As tbl
    Public STEP_WELD_L As tbl
    Public STEP_WELD_N As tbl
    Public STEP_WELD_P As tbl
    Public WELD_MARK_L As tbl
    Public WELD_SEC_AREA As tbl
    Public WELD_WEIGHT As tbl
    Public WELD_GROOVE As tbl
    Public WELD_MARK_R As tbl
    Public WELD_MARK_T As tbl
    Public ROOT_RADIUS As tbl
    Public WELD_MARK_A As tbl
    Public WELD_SURF_FINISH As tbl
    Public WELD_MARK_F As tbl
    Public WELD_GC As tbl
    Public WELD_GR As tbl
    Public WELD_PENETRATION As tbl
    Public WELD_POWERFUL As tbl
    Public WELD_OUTWARD As tbl
    Public WELD_CONVEX As tbl
    Public WELD_CONCAVE As tbl
    Public SPOT_WELD_NUMBER As tbl
    Public SPOT_WELD_P As tbl
    Public SPOT_GRADE As tbl
    Public NUGGET_D As tbl
    Public USER_GAS As tbl
    Public USER_WIRE_TYP As tbl
    Public USER_WIRE_DIA As tbl
    Public USER_WIRE_EX As tbl
    Public USER_TORCHANGLE As tbl
    Public USER_MOVETYPE As tbl
    Public USER_DIVISION As tbl
    Public USER_CREATOR As tbl
    Public USER_COMMENT As tbl
    Public USER_UPDATE As tbl
    Public USER_TEMPLATE As tbl
    Public USER_PASSCONT As tbl
    Public USER_WELDMACHINE As tbl
    Public USER_DATAID As tbl
    Public USER_MAC As tbl
    Public USER_DATANAME As tbl
    Public USER_WORKNAME As tbl
    Public USER_WORKID As tbl

    ''' <summary>
    ''' Main-set indices 48 and 49. Only getAttrtbl exposes these, and there is no M2 counterpart.
    ''' </summary>
    Public USER_TEMPLATE_CAP As tbl
    Public USER_TEMPLATE_POINT As tbl

    '2015/01/08 ADD V6.7.5 START
    Public USER_TEMPLATE_HOKAN As tbl
    Public USER_TEMPLATE_REVERSE As tbl
    '2015/01/08 ADD V6.7.5 END

    Public mc_tblcont As Integer


    ''' <summary>
    ''' M2-set descriptors. Several reuse the attribute keys of main-set fields but get their own
    ''' idx numbering, so the two sets cannot be mixed by index.
    ''' </summary>
    Public WELD_MARK_M2 As tbl
    Public WELD_MARK_S_M2 As tbl
    Public WELD_MARK_S_2_M2 As tbl
    Public USER_GAS_M2 As tbl
    Public USER_WIRE_TYP_M2 As tbl
    Public USER_WIRE_DIA_M2 As tbl
    Public USER_WIRE_EX_M2 As tbl
    Public USER_TORCHANGLE_M2 As tbl
    Public USER_DIVISION_M2 As tbl
    Public USER_CREATOR_M2 As tbl
    Public USER_COMMENT_M2 As tbl
    Public USER_UPDATE_M2 As tbl
    Public USER_PASSCONT_M2 As tbl
    Public USER_WELDMACHINE_M2 As tbl
    Public USER_WORKNAME_M2 As tbl
    Public USER_WORKID_M2 As tbl
    Public USER_MOVETYPE_M2 As tbl

    ''' <summary>
    ''' These four pattern descriptors exist only in the M2 set and are reached through getAttrtblM2
    ''' indices 17 to 20.
    ''' </summary>
    Public PAT_ICHIGET As tbl  '位置ゲット/レジ
    Public PAT_REVERSE As tbl '順転/逆転
    Public PAT_TENSUU As tbl 'パス数
    Public PAT_CHK_GAP As tbl 'チェックON/OFF

    '// パターンギャップ
    Public GAP_REGATA As tbl   ''レ型/V型
    Public GAP_DEPTH As tbl     ''開先深さ
    Public GAP_GAP As tbl        ''ルート間隔
    Public GAP_ANGLE As tbl       ''開先角度
    Public GAP_TILT As tbl 'X軸方向傾き //2014/05/08 V5.7.0 ADD
    Public GAP_LEFTANGLE As tbl   ''左開先角度
    Public GAP_RIGHTANGLE As tbl ''右開先角度
    ''' <summary>
    ''' The atr key given to this field in the constructor is GAP_CHK_ToolShiftFillGap, not the
    ''' field name. Any lookup by attribute key has to use that string.
    ''' </summary>
    Public GAP_CHK_ToolShiftGap As tbl 'チェックON/OFF

    ''' <summary>
    ''' Set to 28 in the constructor. That is the highest M2 index, not the count, because 29
    ''' descriptors are numbered 0 to 28.
    ''' </summary>
    Public mc_tblcont_M2 As Integer

    ''' <summary>
    ''' tbl is a Structure, so assigning it or returning it from a getter copies all six strings.
    ''' Editing a copy returned by getAttrtbl leaves the field inside this class unchanged. Limits
    ''' and defaults are stored as text, so callers must parse them before comparing.
    ''' </summary>
    Public Structure tbl
        Public idx As String
        Public atr As String
        Public cpt As String
        Public defo As String
        Public min As String
        Public max As String
        ''' <summary>
        ''' The argument order is index, attribute key, caption, default, minimum, maximum. Every
        ''' constructor call in this class passes all six as strings.
        ''' </summary>
        Public Sub New(ByVal i As String, ByVal a As String, ByVal c As String, ByVal d As String, ByVal mn As String, ByVal mx As String)
            idx = i
            atr = a
            cpt = c
            defo = d
            min = mn
            max = mx
            ' For the attribute key USER_UPDATE, the passed default is discarded and replaced with
            ' the local time at construction, formatted year-month-day hour:minute. That value
            ' stays fixed afterwards. USER_UPDATE_M2 uses the same key, so it gets this treatment
            ' as well.
            If a = "USER_UPDATE" Then defo = (Now.ToString("yyyy-MM-dd HH:mm"))
        End Sub
    End Structure

    ''' <summary>
    ''' Steps run in two phases. First every descriptor is built with literal captions and defaults.
    ''' Then selected captions and defaults are overwritten from resources. The overwrite phase must
    ''' come after construction, because assigning a new tbl to a field would discard a caption set
    ''' earlier.
    ''' </summary>
    Sub New()
        ' Main set, indices 0 through 51. The idx strings run in declaration order and match the
        ' Case numbers in getAttrtbl one for one.
        WELD_ID = New tbl("0", "WELD_ID", "溶接番号", "", "", "")
        WELD_GROUP = New tbl("1", "WELD_GROUP", "同一ｸﾞﾙｰﾌﾟ", "", "", "")
        WELD_MARK = New tbl("2", "WELD_MARK", "溶接記号", "開先＋隅肉", "", "")
        ' A numeric field example: default "7" with limits "0" and "999". A value of 7 therefore
        ' falls inside the range with no adjustment.
        WELD_MARK_S = New tbl("3", "WELD_MARK_S", "脚長1", "7", "0", "999")
        WELD_MARK_S_2 = New tbl("4", "WELD_MARK_S_2", "脚長2", "7", "0", "999")
        WELD_NOTE = New tbl("5", "WELD_NOTE", "文字", "", "", "")
        ' These three step-weld descriptors share one literal caption, and later they share one
        ' resource key, so all three display identical text.
        STEP_WELD_L = New tbl("6", "STEP_WELD_L", "数値", "", "", "")
        STEP_WELD_N = New tbl("7", "STEP_WELD_N", "数値", "", "", "")
        STEP_WELD_P = New tbl("8", "STEP_WELD_P", "数値", "", "", "")
        WELD_MARK_L = New tbl("9", "WELD_MARK_L", "溶接線長", "", "", "")
        WELD_SEC_AREA = New tbl("10", "WELD_SEC_AREA", "溶接断面積", "", "", "")
        WELD_WEIGHT = New tbl("11", "WELD_WEIGHT", "溶接重量", "", "", "")
        WELD_GROOVE = New tbl("12", "WELD_GROOVE", "開先深さ", "10", "0", "999")
        WELD_MARK_R = New tbl("13", "WELD_MARK_R", "ﾙｰﾄ間隔", "0", "0", "999")
        WELD_MARK_T = New tbl("14", "WELD_MARK_T", "ﾙｰﾄ厚さ", "", "", "")
        ROOT_RADIUS = New tbl("15", "ROOT_RADIUS", "ﾙｰﾄ半径", "", "", "")
        ' The groove angle is limited to 0 through 90, and its default of 35 lies inside that
        ' range.
        WELD_MARK_A = New tbl("16", "WELD_MARK_A", "開先角度", "35", "0", "90")
        WELD_SURF_FINISH = New tbl("17", "WELD_SURF_FINISH", "表面形状記号", "", "", "")
        WELD_MARK_F = New tbl("18", "WELD_MARK_F", "仕上方法記号", "", "", "")
        WELD_GC = New tbl("19", "WELD_GC", "GC", "", "", "")
        WELD_GR = New tbl("20", "WELD_GR", "GR", "", "", "")
        WELD_PENETRATION = New tbl("21", "WELD_PENETRATION", "溶け込み深さ", "", "", "")
        WELD_POWERFUL = New tbl("22", "WELD_POWERFUL", "品質等級強度", "", "", "")
        WELD_OUTWARD = New tbl("23", "WELD_OUTWARD", "品質等級外観", "", "", "")
        WELD_CONVEX = New tbl("24", "WELD_CONVEX", "凸厚さ", "", "", "")
        WELD_CONCAVE = New tbl("25", "WELD_CONCAVE", "凹厚さ", "", "", "")
        SPOT_WELD_NUMBER = New tbl("26", "SPOT_WELD_NUMBER", "ｽﾎﾟｯﾄ個数", "", "", "")
        SPOT_WELD_P = New tbl("27", "SPOT_WELD_P", "ｽﾎﾟｯﾄﾋﾟｯﾁ", "", "", "")
        SPOT_GRADE = New tbl("28", "SPOT_GRADE", "ｽﾎﾟｯﾄ等級", "", "", "")
        NUGGET_D = New tbl("29", "NUGGET_D", "ﾅｹﾞｯﾄ径", "", "", "")
        USER_GAS = New tbl("30", "USER_GAS", "ｼｰﾙﾄﾞｶﾞｽ", "CO2", "", "")
        USER_WIRE_TYP = New tbl("31", "USER_WIRE_TYP", "ﾜｲﾔ銘柄", "ZO-26", "", "")
        ' Wire diameter is the one main-set field whose minimum, 0.1, is fractional. Its limits
        ' and default must be parsed as decimals, not integers.
        USER_WIRE_DIA = New tbl("32", "USER_WIRE_DIA", "ﾜｲﾔ径", "1.4", "0.1", "10")
        USER_WIRE_EX = New tbl("33", "USER_WIRE_EX", "ﾜｲﾔ突出長", "25", "1", "99")
        USER_TORCHANGLE = New tbl("34", "USER_TORCHANGLE", "ﾄｰﾁ角度", "72.5", "0", "90")
        USER_MOVETYPE = New tbl("35", "USER_MOVETYPE", "動作ﾀｲﾌﾟ", "", "", "")
        USER_DIVISION = New tbl("36", "USER_DIVISION", "作成部門", "", "", "")
        USER_CREATOR = New tbl("37", "USER_CREATOR", "作成者", "", "", "")
        USER_COMMENT = New tbl("38", "USER_COMMENT", "ｺﾒﾝﾄ", "作成中", "", "")
        USER_UPDATE = New tbl("39", "USER_UPDATE", "更新日", "", "", "")
        USER_TEMPLATE = New tbl("40", "USER_TEMPLATE", "ﾃﾝﾌﾟﾚｰﾄ", "", "", "")
        USER_PASSCONT = New tbl("41", "USER_PASSCONT", "ﾊﾟｽ数", "", "", "")
        USER_WELDMACHINE = New tbl("42", "USER_WELDMACHINE", "溶接機", "YD-600RF", "", "")
        USER_DATAID = New tbl("43", "USER_DATAID", "ﾃﾞｰﾀID", "", "", "")
        USER_MAC = New tbl("44", "USER_MAC", "ﾏｯｸｱﾄﾞﾚｽ", "", "", "")
        USER_DATANAME = New tbl("45", "USER_DATANAME", "ﾃﾞｰﾀ名称", "", "", "")
        USER_WORKNAME = New tbl("46", "USER_WORKNAME", "ﾜｰｸ名称", "", "", "")
        USER_WORKID = New tbl("47", "USER_WORKID", "ﾜｰｸ品番", "", "", "")

        USER_TEMPLATE_CAP = New tbl("48", "USER_TEMPLATE_CAP", "ﾃﾝﾌﾟﾚｰﾄｷｬﾌﾟｼｮﾝ", "", "", "")
        USER_TEMPLATE_POINT = New tbl("49", "USER_TEMPLATE_POINT", "ﾃﾝﾌﾟﾚｰﾄﾎﾟｲﾝﾄ", "", "", "")   '2014/08/14 ADD

        USER_TEMPLATE_HOKAN = New tbl("50", "USER_TEMPLATE_HOKAN", "ﾃﾝﾌﾟﾚｰﾄ補間", "", "", "")      '2015/01/08 ADD V6.7.5
        USER_TEMPLATE_REVERSE = New tbl("51", "USER_TEMPLATE_REVERSE", "ﾃﾝﾌﾟﾚｰﾄ順転ﾌﾗｸﾞ", "", "", "")  '2015/01/08 ADD V6.7.5
        ' Highest main index, with 52 descriptors numbered 0 to 51. Adding a main descriptor needs
        ' a new field, a constructor line with the next idx, a matching Case in getAttrtbl, and
        ' this value raised by one.
        mc_tblcont = 51

        ' M2 numbering restarts at 0. For example, WELD_MARK is idx 2 in the main set but idx 0
        ' here, while both keep the attribute key WELD_MARK.
        WELD_MARK_M2 = New tbl("0", "WELD_MARK", "溶接記号", "開先＋隅肉", "", "")
        WELD_MARK_S_M2 = New tbl("1", "WELD_MARK_S", "脚長1", "7", "0", "999")
        WELD_MARK_S_2_M2 = New tbl("2", "WELD_MARK_S_2", "脚長2", "7", "0", "999")
        USER_GAS_M2 = New tbl("3", "USER_GAS", "ｼｰﾙﾄﾞｶﾞｽ", "CO2", "", "")
        USER_WIRE_TYP_M2 = New tbl("4", "USER_WIRE_TYP", "ﾜｲﾔ銘柄", "ZO-26", "", "")
        USER_WIRE_DIA_M2 = New tbl("5", "USER_WIRE_DIA", "ﾜｲﾔ径", "1.4", "0.1", "10")
        USER_WIRE_EX_M2 = New tbl("6", "USER_WIRE_EX", "ﾜｲﾔ突出長", "25", "1", "99")
        USER_TORCHANGLE_M2 = New tbl("7", "USER_TORCHANGLE", "ﾄｰﾁ角度", "72.5", "0", "90")
        USER_DIVISION_M2 = New tbl("8", "USER_DIVISION", "作成部門", "", "", "")
        USER_CREATOR_M2 = New tbl("9", "USER_CREATOR", "作成者", "", "", "")
        USER_COMMENT_M2 = New tbl("10", "USER_COMMENT", "ｺﾒﾝﾄ", "作成中", "", "")
        ' This passes the key USER_UPDATE, so the structure constructor replaces the empty default
        ' with the current timestamp, just as it does for the main-set entry.
        USER_UPDATE_M2 = New tbl("11", "USER_UPDATE", "更新日", "", "", "")
        USER_PASSCONT_M2 = New tbl("12", "USER_PASSCONT", "ﾊﾟｽ数", "", "", "")
        USER_WELDMACHINE_M2 = New tbl("13", "USER_WELDMACHINE", "溶接機", "YD-600RF", "", "")
        USER_WORKNAME_M2 = New tbl("14", "USER_WORKNAME", "ﾜｰｸ名称", "", "", "")
        ' The literal caption differs from the main-set USER_WORKID caption. However, both are
        ' overwritten later from the same resource key, so they end up identical.
        USER_WORKID_M2 = New tbl("15", "USER_WORKID", "ﾜｰｸID", "", "", "")
        ' Unlike the main-set USER_MOVETYPE, this entry has a non-empty default. No resource
        ' override follows for it, so its literal caption is the one shown.
        USER_MOVETYPE_M2 = New tbl("16", "USER_MOVETYPE", "動作ﾀｲﾌﾟ", "TASOU2", "", "")


        ' Pattern flags use default "0" with range 0 to 1, so they act as two-state switches
        ' stored as text.
        PAT_ICHIGET = New tbl("17", "PAT_ICHIGET", "位置ゲット/レジ", "0", "0", "1")  '位置ゲット/レジ
        PAT_REVERSE = New tbl("18", "PAT_REVERSE", "順転/逆転", "0", "0", "1")
        PAT_TENSUU = New tbl("19", "PAT_TENSUU", "教示点数", "0", "1", "20")
        PAT_CHK_GAP = New tbl("20", "PAT_CHK_GAP", "開先設定Check", "0", "0", "1")

        ' Groove geometry descriptors. None of them, nor the pattern descriptors above, receives a
        ' resource override below, so their literal captions remain.
        GAP_REGATA = New tbl("21", "GAP_REGATA", "レ型/V型", "0", "0", "1")
        GAP_DEPTH = New tbl("22", "GAP_DEPTH", "開先深さ", "0", "0", "999")
        GAP_GAP = New tbl("23", "GAP_GAP", "ルート間隔", "0", "0", "99")
        GAP_ANGLE = New tbl("24", "GAP_ANGLE", "開先角度", "0", "0", "90")
        GAP_TILT = New tbl("25", "GAP_TILT", "水平面傾き", "0", "0", "90") 'X軸方向の傾き //2014/05/08 V5.7.0 ADD
        GAP_LEFTANGLE = New tbl("26", "GAP_LEFTANGLE", "左開先角度", "0", "0", "90")
        GAP_RIGHTANGLE = New tbl("27", "GAP_RIGHTANGLE", "右開先角度", "0", "0", "90")
        GAP_CHK_ToolShiftGap = New tbl("28", "GAP_CHK_ToolShiftFillGap", "ツールシフト補正有無", "0", "0", "1")

        ' Must match the last Case in getAttrtblM2, which is 28.
        mc_tblcont_M2 = 28

        ' Captions are replaced using ResourceManager.GetString. When a key has no resource,
        ' GetString returns Nothing, and the caption becomes Nothing instead of keeping its
        ' literal text.
        WELD_ID.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_52")
        WELD_GROUP.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_53")
        WELD_MARK.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_54")
        WELD_MARK_S.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_55")
        WELD_MARK_S_2.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_56")
        WELD_NOTE.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_57")
        STEP_WELD_L.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_58")
        ' STEP_WELD_L, STEP_WELD_N and STEP_WELD_P all read resource key CA_DBTable_58, so their
        ' captions stay identical after localization.
        STEP_WELD_N.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_58")
        STEP_WELD_P.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_58")
        WELD_MARK_L.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_59")
        WELD_SEC_AREA.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_60")
        WELD_WEIGHT.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_61")
        WELD_GROOVE.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_62")
        WELD_MARK_R.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_63")
        WELD_MARK_T.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_64")
        ROOT_RADIUS.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_65")
        WELD_MARK_A.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_66")
        ' Main-set WELD_GC and WELD_GR get no override in this sequence and keep their literal
        ' captions.
        WELD_SURF_FINISH.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_67")
        WELD_PENETRATION.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_68")
        WELD_POWERFUL.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_69")
        WELD_OUTWARD.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_70")
        WELD_CONVEX.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_71")
        WELD_CONCAVE.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_72")
        SPOT_WELD_NUMBER.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_73")
        SPOT_WELD_P.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_74")
        SPOT_GRADE.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_75")
        NUGGET_D.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_76")
        USER_GAS.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_77")
        USER_WIRE_TYP.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_78")
        USER_WIRE_DIA.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_79")
        USER_WIRE_EX.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_80")
        USER_TORCHANGLE.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_81")
        USER_MOVETYPE.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_82")
        USER_DIVISION.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_83")
        USER_CREATOR.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_84")
        USER_COMMENT.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_85")
        ' Besides its caption, the comment default is also taken from resources. The localized
        ' default replaces the literal default set during construction.
        USER_COMMENT.defo = My.Resources.ResourceManager.GetString("CA_DBTable_86")
        USER_UPDATE.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_87")
        USER_TEMPLATE.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_88")
        USER_PASSCONT.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_89")
        USER_WELDMACHINE.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_90")
        USER_DATAID.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_91")
        USER_MAC.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_92")
        USER_DATANAME.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_93")
        USER_WORKNAME.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_94")
        USER_WORKID.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_95")
        USER_TEMPLATE_CAP.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_96")
        USER_TEMPLATE_POINT.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_97")
        USER_TEMPLATE_HOKAN.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_98")
        USER_TEMPLATE_REVERSE.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_99")
        ' WELD_MARK_F is overwritten here, out of index order. Its resource key follows the last
        ' user-template key.
        WELD_MARK_F.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_100")
        ' The weld-mark default is localized too, so the default a caller sees depends on the
        ' resources, not on the literal passed to the constructor.
        WELD_MARK.defo = My.Resources.ResourceManager.GetString("CA_DBTable_101")
        ' Each M2 override reuses the resource key of its main-set counterpart, so matching fields
        ' show the same caption in both sets.
        WELD_MARK_M2.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_54")
        WELD_MARK_S_M2.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_55")
        WELD_MARK_S_2_M2.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_56")
        USER_GAS_M2.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_77")
        USER_WIRE_TYP_M2.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_78")
        USER_WIRE_DIA_M2.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_79")
        USER_WIRE_EX_M2.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_80")
        USER_TORCHANGLE_M2.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_81")
        USER_DIVISION_M2.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_83")
        USER_CREATOR_M2.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_84")
        USER_COMMENT_M2.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_85")
        ' The M2 comment default is localized from the same key as the main-set one, keeping the
        ' two defaults equal.
        USER_COMMENT_M2.defo = My.Resources.ResourceManager.GetString("CA_DBTable_86")
        USER_UPDATE_M2.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_87")
        USER_PASSCONT_M2.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_89")
        USER_WELDMACHINE_M2.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_90")
        USER_WORKNAME_M2.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_94")
        USER_WORKID_M2.cpt = My.Resources.ResourceManager.GetString("CA_DBTable_95")
        ' The M2 weld-mark default shares its resource key with the main-set default, so both sets
        ' start from the same localized text.
        WELD_MARK_M2.defo = My.Resources.ResourceManager.GetString("CA_DBTable_101")
    End Sub

    ''' <summary>
    ''' Maps a main-set index to its descriptor through a Select Case, with no arithmetic. The
    ''' result is a copy of the stored structure. Indices outside 0 to mc_tblcont match no case.
    ''' </summary>
    Public Function getAttrtbl(i As Integer) As tbl
        ' Because tbl is a Structure, Nothing here yields a default tbl whose six strings are all
        ' Nothing, not a null reference. Out-of-range callers must therefore check the fields, not
        ' test the result with Is Nothing.
        getAttrtbl = Nothing
        Select Case i
            Case 0
                getAttrtbl = WELD_ID
            Case 1
                getAttrtbl = WELD_GROUP
            Case 2
                getAttrtbl = WELD_MARK
            Case 3
                getAttrtbl = WELD_MARK_S
            Case 4
                getAttrtbl = WELD_MARK_S_2
            Case 5
                getAttrtbl = WELD_NOTE
            Case 6
                getAttrtbl = STEP_WELD_L
            Case 7
                getAttrtbl = STEP_WELD_N
            Case 8
                getAttrtbl = STEP_WELD_P
            Case 9
                getAttrtbl = WELD_MARK_L
            Case 10
                getAttrtbl = WELD_SEC_AREA
            Case 11
                getAttrtbl = WELD_WEIGHT
            Case 12
                getAttrtbl = WELD_GROOVE
            Case 13
                getAttrtbl = WELD_MARK_R
            Case 14
                getAttrtbl = WELD_MARK_T
            Case 15
                getAttrtbl = ROOT_RADIUS
            Case 16
                getAttrtbl = WELD_MARK_A
            Case 17
                getAttrtbl = WELD_SURF_FINISH
            Case 18
                getAttrtbl = WELD_MARK_F
            Case 19
                getAttrtbl = WELD_GC
            Case 20
                getAttrtbl = WELD_GR
            Case 21
                getAttrtbl = WELD_PENETRATION
            Case 22
                getAttrtbl = WELD_POWERFUL
            Case 23
                getAttrtbl = WELD_OUTWARD
            Case 24
                getAttrtbl = WELD_CONVEX
            Case 25
                getAttrtbl = WELD_CONCAVE
            Case 26
                getAttrtbl = SPOT_WELD_NUMBER
            Case 27
                getAttrtbl = SPOT_WELD_P
            Case 28
                getAttrtbl = SPOT_GRADE
            Case 29
                getAttrtbl = NUGGET_D
            Case 30
                getAttrtbl = USER_GAS
            Case 31
                getAttrtbl = USER_WIRE_TYP
            Case 32
                getAttrtbl = USER_WIRE_DIA
            Case 33
                getAttrtbl = USER_WIRE_EX
            Case 34
                getAttrtbl = USER_TORCHANGLE
            Case 35
                getAttrtbl = USER_MOVETYPE
            Case 36
                getAttrtbl = USER_DIVISION
            Case 37
                getAttrtbl = USER_CREATOR
            Case 38
                getAttrtbl = USER_COMMENT
            Case 39
                getAttrtbl = USER_UPDATE
            Case 40
                getAttrtbl = USER_TEMPLATE
            Case 41
                getAttrtbl = USER_PASSCONT
            Case 42
                getAttrtbl = USER_WELDMACHINE
            Case 43
                getAttrtbl = USER_DATAID
            Case 44
                getAttrtbl = USER_MAC
            Case 45
                getAttrtbl = USER_DATANAME
            Case 46
                getAttrtbl = USER_WORKNAME
            Case 47
                getAttrtbl = USER_WORKID

                '2014/08/10 ADD Start
            Case 48
                getAttrtbl = USER_TEMPLATE_CAP
            Case 49
                getAttrtbl = USER_TEMPLATE_POINT
                '2014/08/10 ADD End

            Case 50     '2015/01/08 ADD V6.7.5
                getAttrtbl = USER_TEMPLATE_HOKAN
            Case 51     '2015/01/08 ADD V6.7.5
                getAttrtbl = USER_TEMPLATE_REVERSE

        End Select

    End Function


    ''' <summary>
    ''' Same lookup scheme as getAttrtbl, but over the M2 numbering. An index valid in one set names
    ''' a different descriptor in the other, so each getter must be used with its own range.
    ''' Unmatched indices return a default tbl.
    ''' </summary>
    Public Function getAttrtblM2(index As Integer) As tbl
        getAttrtblM2 = Nothing
        Select Case index
            ' Indices 0 to 16 return the M2 copies of weld and user fields. Their order differs
            ' from the main set, so a main-set index cannot be reused here.
            Case 0
                getAttrtblM2 = WELD_MARK_M2
            Case 1
                getAttrtblM2 = WELD_MARK_S_M2
            Case 2
                getAttrtblM2 = WELD_MARK_S_2_M2
            Case 3
                getAttrtblM2 = USER_GAS_M2
            Case 4
                getAttrtblM2 = USER_WIRE_TYP_M2
            Case 5
                getAttrtblM2 = USER_WIRE_DIA_M2
            Case 6
                getAttrtblM2 = USER_WIRE_EX_M2
            Case 7
                getAttrtblM2 = USER_TORCHANGLE_M2
            Case 8
                getAttrtblM2 = USER_DIVISION_M2
            Case 9
                getAttrtblM2 = USER_CREATOR_M2
            Case 10
                getAttrtblM2 = USER_COMMENT_M2
            Case 11
                getAttrtblM2 = USER_UPDATE_M2
            Case 12
                getAttrtblM2 = USER_PASSCONT_M2
            Case 13
                getAttrtblM2 = USER_WELDMACHINE_M2
            Case 14
                getAttrtblM2 = USER_WORKNAME_M2
            Case 15
                getAttrtblM2 = USER_WORKID_M2
            Case 16
                getAttrtblM2 = USER_MOVETYPE_M2
            ' From index 17 onward, the descriptors are the pattern and gap entries, which exist
            ' only in this set.
            Case 17
                getAttrtblM2 = PAT_ICHIGET
            Case 18
                getAttrtblM2 = PAT_REVERSE
            Case 19
                getAttrtblM2 = PAT_TENSUU
            Case 20
                getAttrtblM2 = PAT_CHK_GAP
            Case 21
                getAttrtblM2 = GAP_REGATA
            Case 22
                getAttrtblM2 = GAP_DEPTH
            Case 23
                getAttrtblM2 = GAP_GAP
            Case 24
                getAttrtblM2 = GAP_ANGLE
            Case 25
                getAttrtblM2 = GAP_TILT
            Case 26
                getAttrtblM2 = GAP_LEFTANGLE
            Case 27
                getAttrtblM2 = GAP_RIGHTANGLE
            ' The last case, 28, equals mc_tblcont_M2. A loop from 0 to that value therefore
            ' reaches every M2 descriptor.
            Case 28
                getAttrtblM2 = GAP_CHK_ToolShiftGap
        End Select

    End Function
End Class
