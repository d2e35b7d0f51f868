Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Bridavel.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend ReadOnly Property str1() As String
            Get
                Return ResourceManager.GetString("str1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1000() As String
            Get
                Return ResourceManager.GetString("str1000", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1001() As String
            Get
                Return ResourceManager.GetString("str1001", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1100() As String
            Get
                Return ResourceManager.GetString("str1100", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1101() As String
            Get
                Return ResourceManager.GetString("str1101", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1102() As String
            Get
                Return ResourceManager.GetString("str1102", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1103() As String
            Get
                Return ResourceManager.GetString("str1103", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1104() As String
            Get
                Return ResourceManager.GetString("str1104", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1105() As String
            Get
                Return ResourceManager.GetString("str1105", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1106() As String
            Get
                Return ResourceManager.GetString("str1106", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1107() As String
            Get
                Return ResourceManager.GetString("str1107", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1108() As String
            Get
                Return ResourceManager.GetString("str1108", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1109() As String
            Get
                Return ResourceManager.GetString("str1109", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1110() As String
            Get
                Return ResourceManager.GetString("str1110", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1111() As String
            Get
                Return ResourceManager.GetString("str1111", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1111_1() As String
            Get
                Return ResourceManager.GetString("str1111_1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1111_2() As String
            Get
                Return ResourceManager.GetString("str1111_2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1112() As String
            Get
                Return ResourceManager.GetString("str1112", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1113() As String
            Get
                Return ResourceManager.GetString("str1113", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1114() As String
            Get
                Return ResourceManager.GetString("str1114", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1115() As String
            Get
                Return ResourceManager.GetString("str1115", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1116() As String
            Get
                Return ResourceManager.GetString("str1116", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1117() As String
            Get
                Return ResourceManager.GetString("str1117", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1118() As String
            Get
                Return ResourceManager.GetString("str1118", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1119() As String
            Get
                Return ResourceManager.GetString("str1119", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1120() As String
            Get
                Return ResourceManager.GetString("str1120", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1121() As String
            Get
                Return ResourceManager.GetString("str1121", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1122() As String
            Get
                Return ResourceManager.GetString("str1122", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1123() As String
            Get
                Return ResourceManager.GetString("str1123", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1124() As String
            Get
                Return ResourceManager.GetString("str1124", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1125() As String
            Get
                Return ResourceManager.GetString("str1125", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1126() As String
            Get
                Return ResourceManager.GetString("str1126", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1127() As String
            Get
                Return ResourceManager.GetString("str1127", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1128() As String
            Get
                Return ResourceManager.GetString("str1128", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1129() As String
            Get
                Return ResourceManager.GetString("str1129", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1130() As String
            Get
                Return ResourceManager.GetString("str1130", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1131() As String
            Get
                Return ResourceManager.GetString("str1131", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1132() As String
            Get
                Return ResourceManager.GetString("str1132", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1133() As String
            Get
                Return ResourceManager.GetString("str1133", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1134() As String
            Get
                Return ResourceManager.GetString("str1134", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1135() As String
            Get
                Return ResourceManager.GetString("str1135", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1136() As String
            Get
                Return ResourceManager.GetString("str1136", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1137() As String
            Get
                Return ResourceManager.GetString("str1137", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1138() As String
            Get
                Return ResourceManager.GetString("str1138", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1139() As String
            Get
                Return ResourceManager.GetString("str1139", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1140() As String
            Get
                Return ResourceManager.GetString("str1140", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1141() As String
            Get
                Return ResourceManager.GetString("str1141", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1142() As String
            Get
                Return ResourceManager.GetString("str1142", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1143() As String
            Get
                Return ResourceManager.GetString("str1143", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1144() As String
            Get
                Return ResourceManager.GetString("str1144", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1145() As String
            Get
                Return ResourceManager.GetString("str1145", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1146() As String
            Get
                Return ResourceManager.GetString("str1146", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1147() As String
            Get
                Return ResourceManager.GetString("str1147", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1150() As String
            Get
                Return ResourceManager.GetString("str1150", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1151() As String
            Get
                Return ResourceManager.GetString("str1151", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1152() As String
            Get
                Return ResourceManager.GetString("str1152", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1153() As String
            Get
                Return ResourceManager.GetString("str1153", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1154() As String
            Get
                Return ResourceManager.GetString("str1154", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1155() As String
            Get
                Return ResourceManager.GetString("str1155", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1156() As String
            Get
                Return ResourceManager.GetString("str1156", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1157() As String
            Get
                Return ResourceManager.GetString("str1157", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1160() As String
            Get
                Return ResourceManager.GetString("str1160", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1161() As String
            Get
                Return ResourceManager.GetString("str1161", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1162() As String
            Get
                Return ResourceManager.GetString("str1162", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1163() As String
            Get
                Return ResourceManager.GetString("str1163", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1164() As String
            Get
                Return ResourceManager.GetString("str1164", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1170() As String
            Get
                Return ResourceManager.GetString("str1170", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1171() As String
            Get
                Return ResourceManager.GetString("str1171", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1172() As String
            Get
                Return ResourceManager.GetString("str1172", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1180() As String
            Get
                Return ResourceManager.GetString("str1180", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1181() As String
            Get
                Return ResourceManager.GetString("str1181", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1182() As String
            Get
                Return ResourceManager.GetString("str1182", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1183() As String
            Get
                Return ResourceManager.GetString("str1183", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1190() As String
            Get
                Return ResourceManager.GetString("str1190", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1195() As String
            Get
                Return ResourceManager.GetString("str1195", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1196() As String
            Get
                Return ResourceManager.GetString("str1196", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1197() As String
            Get
                Return ResourceManager.GetString("str1197", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1201() As String
            Get
                Return ResourceManager.GetString("str1201", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1202() As String
            Get
                Return ResourceManager.GetString("str1202", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1203() As String
            Get
                Return ResourceManager.GetString("str1203", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1204() As String
            Get
                Return ResourceManager.GetString("str1204", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1205() As String
            Get
                Return ResourceManager.GetString("str1205", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1206() As String
            Get
                Return ResourceManager.GetString("str1206", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1207() As String
            Get
                Return ResourceManager.GetString("str1207", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1208() As String
            Get
                Return ResourceManager.GetString("str1208", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1209() As String
            Get
                Return ResourceManager.GetString("str1209", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1210() As String
            Get
                Return ResourceManager.GetString("str1210", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1211() As String
            Get
                Return ResourceManager.GetString("str1211", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1212() As String
            Get
                Return ResourceManager.GetString("str1212", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1213() As String
            Get
                Return ResourceManager.GetString("str1213", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1214() As String
            Get
                Return ResourceManager.GetString("str1214", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1215() As String
            Get
                Return ResourceManager.GetString("str1215", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1216() As String
            Get
                Return ResourceManager.GetString("str1216", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1217() As String
            Get
                Return ResourceManager.GetString("str1217", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1218() As String
            Get
                Return ResourceManager.GetString("str1218", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1219() As String
            Get
                Return ResourceManager.GetString("str1219", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1220() As String
            Get
                Return ResourceManager.GetString("str1220", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1221() As String
            Get
                Return ResourceManager.GetString("str1221", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1222() As String
            Get
                Return ResourceManager.GetString("str1222", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1223() As String
            Get
                Return ResourceManager.GetString("str1223", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1224() As String
            Get
                Return ResourceManager.GetString("str1224", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1225() As String
            Get
                Return ResourceManager.GetString("str1225", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1226() As String
            Get
                Return ResourceManager.GetString("str1226", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1227() As String
            Get
                Return ResourceManager.GetString("str1227", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1228() As String
            Get
                Return ResourceManager.GetString("str1228", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1300() As String
            Get
                Return ResourceManager.GetString("str1300", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1301() As String
            Get
                Return ResourceManager.GetString("str1301", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1302() As String
            Get
                Return ResourceManager.GetString("str1302", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1303() As String
            Get
                Return ResourceManager.GetString("str1303", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1304() As String
            Get
                Return ResourceManager.GetString("str1304", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1305() As String
            Get
                Return ResourceManager.GetString("str1305", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1306() As String
            Get
                Return ResourceManager.GetString("str1306", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1307() As String
            Get
                Return ResourceManager.GetString("str1307", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1308() As String
            Get
                Return ResourceManager.GetString("str1308", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1309() As String
            Get
                Return ResourceManager.GetString("str1309", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1310() As String
            Get
                Return ResourceManager.GetString("str1310", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1311() As String
            Get
                Return ResourceManager.GetString("str1311", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1312() As String
            Get
                Return ResourceManager.GetString("str1312", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1313() As String
            Get
                Return ResourceManager.GetString("str1313", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1314() As String
            Get
                Return ResourceManager.GetString("str1314", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1315() As String
            Get
                Return ResourceManager.GetString("str1315", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1316() As String
            Get
                Return ResourceManager.GetString("str1316", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1317() As String
            Get
                Return ResourceManager.GetString("str1317", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1318() As String
            Get
                Return ResourceManager.GetString("str1318", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1319() As String
            Get
                Return ResourceManager.GetString("str1319", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1320() As String
            Get
                Return ResourceManager.GetString("str1320", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1321() As String
            Get
                Return ResourceManager.GetString("str1321", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1322() As String
            Get
                Return ResourceManager.GetString("str1322", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1350() As String
            Get
                Return ResourceManager.GetString("str1350", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1351() As String
            Get
                Return ResourceManager.GetString("str1351", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1352() As String
            Get
                Return ResourceManager.GetString("str1352", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1353() As String
            Get
                Return ResourceManager.GetString("str1353", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1354() As String
            Get
                Return ResourceManager.GetString("str1354", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1355() As String
            Get
                Return ResourceManager.GetString("str1355", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1356() As String
            Get
                Return ResourceManager.GetString("str1356", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1357() As String
            Get
                Return ResourceManager.GetString("str1357", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1358() As String
            Get
                Return ResourceManager.GetString("str1358", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1359() As String
            Get
                Return ResourceManager.GetString("str1359", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1360() As String
            Get
                Return ResourceManager.GetString("str1360", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1361() As String
            Get
                Return ResourceManager.GetString("str1361", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1365() As String
            Get
                Return ResourceManager.GetString("str1365", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1366() As String
            Get
                Return ResourceManager.GetString("str1366", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1367() As String
            Get
                Return ResourceManager.GetString("str1367", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1370() As String
            Get
                Return ResourceManager.GetString("str1370", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1371() As String
            Get
                Return ResourceManager.GetString("str1371", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1372() As String
            Get
                Return ResourceManager.GetString("str1372", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1373() As String
            Get
                Return ResourceManager.GetString("str1373", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1374() As String
            Get
                Return ResourceManager.GetString("str1374", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1375() As String
            Get
                Return ResourceManager.GetString("str1375", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1376() As String
            Get
                Return ResourceManager.GetString("str1376", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1377() As String
            Get
                Return ResourceManager.GetString("str1377", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1400() As String
            Get
                Return ResourceManager.GetString("str1400", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1401() As String
            Get
                Return ResourceManager.GetString("str1401", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1402() As String
            Get
                Return ResourceManager.GetString("str1402", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1430() As String
            Get
                Return ResourceManager.GetString("str1430", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1431() As String
            Get
                Return ResourceManager.GetString("str1431", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1432() As String
            Get
                Return ResourceManager.GetString("str1432", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1433() As String
            Get
                Return ResourceManager.GetString("str1433", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1434() As String
            Get
                Return ResourceManager.GetString("str1434", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1435() As String
            Get
                Return ResourceManager.GetString("str1435", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1436() As String
            Get
                Return ResourceManager.GetString("str1436", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1437() As String
            Get
                Return ResourceManager.GetString("str1437", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1438() As String
            Get
                Return ResourceManager.GetString("str1438", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1439() As String
            Get
                Return ResourceManager.GetString("str1439", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1440() As String
            Get
                Return ResourceManager.GetString("str1440", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1441() As String
            Get
                Return ResourceManager.GetString("str1441", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1442() As String
            Get
                Return ResourceManager.GetString("str1442", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1443() As String
            Get
                Return ResourceManager.GetString("str1443", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1444() As String
            Get
                Return ResourceManager.GetString("str1444", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1445() As String
            Get
                Return ResourceManager.GetString("str1445", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1446() As String
            Get
                Return ResourceManager.GetString("str1446", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1447() As String
            Get
                Return ResourceManager.GetString("str1447", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1448() As String
            Get
                Return ResourceManager.GetString("str1448", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1449() As String
            Get
                Return ResourceManager.GetString("str1449", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1450() As String
            Get
                Return ResourceManager.GetString("str1450", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1451() As String
            Get
                Return ResourceManager.GetString("str1451", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1452() As String
            Get
                Return ResourceManager.GetString("str1452", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1453() As String
            Get
                Return ResourceManager.GetString("str1453", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1454() As String
            Get
                Return ResourceManager.GetString("str1454", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1455() As String
            Get
                Return ResourceManager.GetString("str1455", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1456() As String
            Get
                Return ResourceManager.GetString("str1456", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1457() As String
            Get
                Return ResourceManager.GetString("str1457", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1458() As String
            Get
                Return ResourceManager.GetString("str1458", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1459() As String
            Get
                Return ResourceManager.GetString("str1459", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1480() As String
            Get
                Return ResourceManager.GetString("str1480", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1481() As String
            Get
                Return ResourceManager.GetString("str1481", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1482() As String
            Get
                Return ResourceManager.GetString("str1482", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1500() As String
            Get
                Return ResourceManager.GetString("str1500", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1501() As String
            Get
                Return ResourceManager.GetString("str1501", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1502() As String
            Get
                Return ResourceManager.GetString("str1502", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1503() As String
            Get
                Return ResourceManager.GetString("str1503", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1504() As String
            Get
                Return ResourceManager.GetString("str1504", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1505() As String
            Get
                Return ResourceManager.GetString("str1505", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1506() As String
            Get
                Return ResourceManager.GetString("str1506", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1507() As String
            Get
                Return ResourceManager.GetString("str1507", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1508() As String
            Get
                Return ResourceManager.GetString("str1508", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1509() As String
            Get
                Return ResourceManager.GetString("str1509", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1510() As String
            Get
                Return ResourceManager.GetString("str1510", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1511() As String
            Get
                Return ResourceManager.GetString("str1511", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1512() As String
            Get
                Return ResourceManager.GetString("str1512", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1516() As String
            Get
                Return ResourceManager.GetString("str1516", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1517() As String
            Get
                Return ResourceManager.GetString("str1517", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1518() As String
            Get
                Return ResourceManager.GetString("str1518", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1520() As String
            Get
                Return ResourceManager.GetString("str1520", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1521() As String
            Get
                Return ResourceManager.GetString("str1521", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1522() As String
            Get
                Return ResourceManager.GetString("str1522", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1523() As String
            Get
                Return ResourceManager.GetString("str1523", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1524() As String
            Get
                Return ResourceManager.GetString("str1524", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1600() As String
            Get
                Return ResourceManager.GetString("str1600", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1601() As String
            Get
                Return ResourceManager.GetString("str1601", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1602() As String
            Get
                Return ResourceManager.GetString("str1602", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1603() As String
            Get
                Return ResourceManager.GetString("str1603", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1604() As String
            Get
                Return ResourceManager.GetString("str1604", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1605() As String
            Get
                Return ResourceManager.GetString("str1605", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1606() As String
            Get
                Return ResourceManager.GetString("str1606", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1611() As String
            Get
                Return ResourceManager.GetString("str1611", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1620() As String
            Get
                Return ResourceManager.GetString("str1620", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1621() As String
            Get
                Return ResourceManager.GetString("str1621", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1622() As String
            Get
                Return ResourceManager.GetString("str1622", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1630() As String
            Get
                Return ResourceManager.GetString("str1630", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1631() As String
            Get
                Return ResourceManager.GetString("str1631", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1640() As String
            Get
                Return ResourceManager.GetString("str1640", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1650() As String
            Get
                Return ResourceManager.GetString("str1650", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1651() As String
            Get
                Return ResourceManager.GetString("str1651", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1652() As String
            Get
                Return ResourceManager.GetString("str1652", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str1653() As String
            Get
                Return ResourceManager.GetString("str1653", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str190() As String
            Get
                Return ResourceManager.GetString("str190", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2000() As String
            Get
                Return ResourceManager.GetString("str2000", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2001() As String
            Get
                Return ResourceManager.GetString("str2001", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2002() As String
            Get
                Return ResourceManager.GetString("str2002", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2003() As String
            Get
                Return ResourceManager.GetString("str2003", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2004() As String
            Get
                Return ResourceManager.GetString("str2004", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2005() As String
            Get
                Return ResourceManager.GetString("str2005", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2006() As String
            Get
                Return ResourceManager.GetString("str2006", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2007() As String
            Get
                Return ResourceManager.GetString("str2007", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2008() As String
            Get
                Return ResourceManager.GetString("str2008", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2009() As String
            Get
                Return ResourceManager.GetString("str2009", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2010() As String
            Get
                Return ResourceManager.GetString("str2010", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2011() As String
            Get
                Return ResourceManager.GetString("str2011", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2012() As String
            Get
                Return ResourceManager.GetString("str2012", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2013() As String
            Get
                Return ResourceManager.GetString("str2013", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2014() As String
            Get
                Return ResourceManager.GetString("str2014", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2015() As String
            Get
                Return ResourceManager.GetString("str2015", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2016() As String
            Get
                Return ResourceManager.GetString("str2016", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2017() As String
            Get
                Return ResourceManager.GetString("str2017", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2018() As String
            Get
                Return ResourceManager.GetString("str2018", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2019() As String
            Get
                Return ResourceManager.GetString("str2019", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2022() As String
            Get
                Return ResourceManager.GetString("str2022", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2023() As String
            Get
                Return ResourceManager.GetString("str2023", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2024() As String
            Get
                Return ResourceManager.GetString("str2024", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2025() As String
            Get
                Return ResourceManager.GetString("str2025", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2026() As String
            Get
                Return ResourceManager.GetString("str2026", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2027() As String
            Get
                Return ResourceManager.GetString("str2027", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2028() As String
            Get
                Return ResourceManager.GetString("str2028", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2029() As String
            Get
                Return ResourceManager.GetString("str2029", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2030() As String
            Get
                Return ResourceManager.GetString("str2030", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2035() As String
            Get
                Return ResourceManager.GetString("str2035", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2037() As String
            Get
                Return ResourceManager.GetString("str2037", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2038() As String
            Get
                Return ResourceManager.GetString("str2038", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2039() As String
            Get
                Return ResourceManager.GetString("str2039", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2040() As String
            Get
                Return ResourceManager.GetString("str2040", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2041() As String
            Get
                Return ResourceManager.GetString("str2041", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2042() As String
            Get
                Return ResourceManager.GetString("str2042", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2043() As String
            Get
                Return ResourceManager.GetString("str2043", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2046() As String
            Get
                Return ResourceManager.GetString("str2046", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2047() As String
            Get
                Return ResourceManager.GetString("str2047", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2048() As String
            Get
                Return ResourceManager.GetString("str2048", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2049() As String
            Get
                Return ResourceManager.GetString("str2049", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2050() As String
            Get
                Return ResourceManager.GetString("str2050", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2051() As String
            Get
                Return ResourceManager.GetString("str2051", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2052() As String
            Get
                Return ResourceManager.GetString("str2052", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2055() As String
            Get
                Return ResourceManager.GetString("str2055", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2056() As String
            Get
                Return ResourceManager.GetString("str2056", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2057() As String
            Get
                Return ResourceManager.GetString("str2057", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2058() As String
            Get
                Return ResourceManager.GetString("str2058", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2059() As String
            Get
                Return ResourceManager.GetString("str2059", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2061() As String
            Get
                Return ResourceManager.GetString("str2061", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2062() As String
            Get
                Return ResourceManager.GetString("str2062", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2063() As String
            Get
                Return ResourceManager.GetString("str2063", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2065() As String
            Get
                Return ResourceManager.GetString("str2065", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2066() As String
            Get
                Return ResourceManager.GetString("str2066", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2067() As String
            Get
                Return ResourceManager.GetString("str2067", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2070() As String
            Get
                Return ResourceManager.GetString("str2070", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2071() As String
            Get
                Return ResourceManager.GetString("str2071", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2080() As String
            Get
                Return ResourceManager.GetString("str2080", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2081() As String
            Get
                Return ResourceManager.GetString("str2081", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2082() As String
            Get
                Return ResourceManager.GetString("str2082", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2083() As String
            Get
                Return ResourceManager.GetString("str2083", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2084() As String
            Get
                Return ResourceManager.GetString("str2084", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2085() As String
            Get
                Return ResourceManager.GetString("str2085", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2090() As String
            Get
                Return ResourceManager.GetString("str2090", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2091() As String
            Get
                Return ResourceManager.GetString("str2091", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2092() As String
            Get
                Return ResourceManager.GetString("str2092", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2093() As String
            Get
                Return ResourceManager.GetString("str2093", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2094() As String
            Get
                Return ResourceManager.GetString("str2094", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2095() As String
            Get
                Return ResourceManager.GetString("str2095", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2096() As String
            Get
                Return ResourceManager.GetString("str2096", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2097() As String
            Get
                Return ResourceManager.GetString("str2097", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2100() As String
            Get
                Return ResourceManager.GetString("str2100", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2102() As String
            Get
                Return ResourceManager.GetString("str2102", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2109() As String
            Get
                Return ResourceManager.GetString("str2109", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2120() As String
            Get
                Return ResourceManager.GetString("str2120", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2121() As String
            Get
                Return ResourceManager.GetString("str2121", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2122() As String
            Get
                Return ResourceManager.GetString("str2122", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2123() As String
            Get
                Return ResourceManager.GetString("str2123", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2130() As String
            Get
                Return ResourceManager.GetString("str2130", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2131() As String
            Get
                Return ResourceManager.GetString("str2131", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2132() As String
            Get
                Return ResourceManager.GetString("str2132", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2133() As String
            Get
                Return ResourceManager.GetString("str2133", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2150() As String
            Get
                Return ResourceManager.GetString("str2150", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2151() As String
            Get
                Return ResourceManager.GetString("str2151", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2160() As String
            Get
                Return ResourceManager.GetString("str2160", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2170() As String
            Get
                Return ResourceManager.GetString("str2170", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2171() As String
            Get
                Return ResourceManager.GetString("str2171", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2172() As String
            Get
                Return ResourceManager.GetString("str2172", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2173() As String
            Get
                Return ResourceManager.GetString("str2173", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2180() As String
            Get
                Return ResourceManager.GetString("str2180", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2181() As String
            Get
                Return ResourceManager.GetString("str2181", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2182() As String
            Get
                Return ResourceManager.GetString("str2182", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2183() As String
            Get
                Return ResourceManager.GetString("str2183", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2184() As String
            Get
                Return ResourceManager.GetString("str2184", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2185() As String
            Get
                Return ResourceManager.GetString("str2185", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2190() As String
            Get
                Return ResourceManager.GetString("str2190", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2191() As String
            Get
                Return ResourceManager.GetString("str2191", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2192() As String
            Get
                Return ResourceManager.GetString("str2192", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2193() As String
            Get
                Return ResourceManager.GetString("str2193", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2194() As String
            Get
                Return ResourceManager.GetString("str2194", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2195() As String
            Get
                Return ResourceManager.GetString("str2195", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2196() As String
            Get
                Return ResourceManager.GetString("str2196", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2197() As String
            Get
                Return ResourceManager.GetString("str2197", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2300() As String
            Get
                Return ResourceManager.GetString("str2300", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2301() As String
            Get
                Return ResourceManager.GetString("str2301", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2302() As String
            Get
                Return ResourceManager.GetString("str2302", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2304() As String
            Get
                Return ResourceManager.GetString("str2304", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2305() As String
            Get
                Return ResourceManager.GetString("str2305", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2306() As String
            Get
                Return ResourceManager.GetString("str2306", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2307() As String
            Get
                Return ResourceManager.GetString("str2307", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2308() As String
            Get
                Return ResourceManager.GetString("str2308", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2309() As String
            Get
                Return ResourceManager.GetString("str2309", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2320() As String
            Get
                Return ResourceManager.GetString("str2320", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2321() As String
            Get
                Return ResourceManager.GetString("str2321", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2322() As String
            Get
                Return ResourceManager.GetString("str2322", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2323() As String
            Get
                Return ResourceManager.GetString("str2323", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2800() As String
            Get
                Return ResourceManager.GetString("str2800", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2801() As String
            Get
                Return ResourceManager.GetString("str2801", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2802() As String
            Get
                Return ResourceManager.GetString("str2802", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2803() As String
            Get
                Return ResourceManager.GetString("str2803", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2804() As String
            Get
                Return ResourceManager.GetString("str2804", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2805() As String
            Get
                Return ResourceManager.GetString("str2805", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2806() As String
            Get
                Return ResourceManager.GetString("str2806", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2807() As String
            Get
                Return ResourceManager.GetString("str2807", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2808() As String
            Get
                Return ResourceManager.GetString("str2808", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2900() As String
            Get
                Return ResourceManager.GetString("str2900", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2901() As String
            Get
                Return ResourceManager.GetString("str2901", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2902() As String
            Get
                Return ResourceManager.GetString("str2902", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2903() As String
            Get
                Return ResourceManager.GetString("str2903", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2950() As String
            Get
                Return ResourceManager.GetString("str2950", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2951() As String
            Get
                Return ResourceManager.GetString("str2951", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2952() As String
            Get
                Return ResourceManager.GetString("str2952", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2953() As String
            Get
                Return ResourceManager.GetString("str2953", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2954() As String
            Get
                Return ResourceManager.GetString("str2954", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str2955() As String
            Get
                Return ResourceManager.GetString("str2955", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str3000() As String
            Get
                Return ResourceManager.GetString("str3000", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str3001() As String
            Get
                Return ResourceManager.GetString("str3001", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str3002() As String
            Get
                Return ResourceManager.GetString("str3002", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str3003() As String
            Get
                Return ResourceManager.GetString("str3003", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str3004() As String
            Get
                Return ResourceManager.GetString("str3004", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str3005() As String
            Get
                Return ResourceManager.GetString("str3005", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str3006() As String
            Get
                Return ResourceManager.GetString("str3006", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str3007() As String
            Get
                Return ResourceManager.GetString("str3007", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str3010() As String
            Get
                Return ResourceManager.GetString("str3010", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str3011() As String
            Get
                Return ResourceManager.GetString("str3011", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str3050() As String
            Get
                Return ResourceManager.GetString("str3050", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str3051() As String
            Get
                Return ResourceManager.GetString("str3051", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str3052() As String
            Get
                Return ResourceManager.GetString("str3052", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str3053() As String
            Get
                Return ResourceManager.GetString("str3053", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str31() As String
            Get
                Return ResourceManager.GetString("str31", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str3300() As String
            Get
                Return ResourceManager.GetString("str3300", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str3301() As String
            Get
                Return ResourceManager.GetString("str3301", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str3302() As String
            Get
                Return ResourceManager.GetString("str3302", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str3303() As String
            Get
                Return ResourceManager.GetString("str3303", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str3350() As String
            Get
                Return ResourceManager.GetString("str3350", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str3351() As String
            Get
                Return ResourceManager.GetString("str3351", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str3352() As String
            Get
                Return ResourceManager.GetString("str3352", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str3353() As String
            Get
                Return ResourceManager.GetString("str3353", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str3354() As String
            Get
                Return ResourceManager.GetString("str3354", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str3355() As String
            Get
                Return ResourceManager.GetString("str3355", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str3400() As String
            Get
                Return ResourceManager.GetString("str3400", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str3401() As String
            Get
                Return ResourceManager.GetString("str3401", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str3500() As String
            Get
                Return ResourceManager.GetString("str3500", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str3502() As String
            Get
                Return ResourceManager.GetString("str3502", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str3503() As String
            Get
                Return ResourceManager.GetString("str3503", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str3504() As String
            Get
                Return ResourceManager.GetString("str3504", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str3510() As String
            Get
                Return ResourceManager.GetString("str3510", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str3511() As String
            Get
                Return ResourceManager.GetString("str3511", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4() As String
            Get
                Return ResourceManager.GetString("str4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str400() As String
            Get
                Return ResourceManager.GetString("str400", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4000() As String
            Get
                Return ResourceManager.GetString("str4000", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4001() As String
            Get
                Return ResourceManager.GetString("str4001", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4002() As String
            Get
                Return ResourceManager.GetString("str4002", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str401() As String
            Get
                Return ResourceManager.GetString("str401", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str402() As String
            Get
                Return ResourceManager.GetString("str402", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str403() As String
            Get
                Return ResourceManager.GetString("str403", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str404() As String
            Get
                Return ResourceManager.GetString("str404", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str405() As String
            Get
                Return ResourceManager.GetString("str405", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str406() As String
            Get
                Return ResourceManager.GetString("str406", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str410() As String
            Get
                Return ResourceManager.GetString("str410", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4100() As String
            Get
                Return ResourceManager.GetString("str4100", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4101() As String
            Get
                Return ResourceManager.GetString("str4101", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4102() As String
            Get
                Return ResourceManager.GetString("str4102", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4103() As String
            Get
                Return ResourceManager.GetString("str4103", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str411() As String
            Get
                Return ResourceManager.GetString("str411", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4110() As String
            Get
                Return ResourceManager.GetString("str4110", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4111() As String
            Get
                Return ResourceManager.GetString("str4111", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4112() As String
            Get
                Return ResourceManager.GetString("str4112", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4113() As String
            Get
                Return ResourceManager.GetString("str4113", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4114() As String
            Get
                Return ResourceManager.GetString("str4114", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str412() As String
            Get
                Return ResourceManager.GetString("str412", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4120() As String
            Get
                Return ResourceManager.GetString("str4120", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4121() As String
            Get
                Return ResourceManager.GetString("str4121", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4122() As String
            Get
                Return ResourceManager.GetString("str4122", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str413() As String
            Get
                Return ResourceManager.GetString("str413", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str414() As String
            Get
                Return ResourceManager.GetString("str414", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str415() As String
            Get
                Return ResourceManager.GetString("str415", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str416() As String
            Get
                Return ResourceManager.GetString("str416", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str417() As String
            Get
                Return ResourceManager.GetString("str417", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str418() As String
            Get
                Return ResourceManager.GetString("str418", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str419() As String
            Get
                Return ResourceManager.GetString("str419", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str420() As String
            Get
                Return ResourceManager.GetString("str420", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4200() As String
            Get
                Return ResourceManager.GetString("str4200", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4201() As String
            Get
                Return ResourceManager.GetString("str4201", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4202() As String
            Get
                Return ResourceManager.GetString("str4202", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str421() As String
            Get
                Return ResourceManager.GetString("str421", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str422() As String
            Get
                Return ResourceManager.GetString("str422", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str423() As String
            Get
                Return ResourceManager.GetString("str423", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str424() As String
            Get
                Return ResourceManager.GetString("str424", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str430() As String
            Get
                Return ResourceManager.GetString("str430", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4300() As String
            Get
                Return ResourceManager.GetString("str4300", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4301() As String
            Get
                Return ResourceManager.GetString("str4301", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str431() As String
            Get
                Return ResourceManager.GetString("str431", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str432() As String
            Get
                Return ResourceManager.GetString("str432", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str433() As String
            Get
                Return ResourceManager.GetString("str433", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str434() As String
            Get
                Return ResourceManager.GetString("str434", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str435() As String
            Get
                Return ResourceManager.GetString("str435", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str436() As String
            Get
                Return ResourceManager.GetString("str436", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4400() As String
            Get
                Return ResourceManager.GetString("str4400", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4401() As String
            Get
                Return ResourceManager.GetString("str4401", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4402() As String
            Get
                Return ResourceManager.GetString("str4402", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4403() As String
            Get
                Return ResourceManager.GetString("str4403", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4404() As String
            Get
                Return ResourceManager.GetString("str4404", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4405() As String
            Get
                Return ResourceManager.GetString("str4405", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4406() As String
            Get
                Return ResourceManager.GetString("str4406", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4407() As String
            Get
                Return ResourceManager.GetString("str4407", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4408() As String
            Get
                Return ResourceManager.GetString("str4408", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4409() As String
            Get
                Return ResourceManager.GetString("str4409", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4410() As String
            Get
                Return ResourceManager.GetString("str4410", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4450() As String
            Get
                Return ResourceManager.GetString("str4450", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4451() As String
            Get
                Return ResourceManager.GetString("str4451", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4460() As String
            Get
                Return ResourceManager.GetString("str4460", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4461() As String
            Get
                Return ResourceManager.GetString("str4461", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4462() As String
            Get
                Return ResourceManager.GetString("str4462", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4463() As String
            Get
                Return ResourceManager.GetString("str4463", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4464() As String
            Get
                Return ResourceManager.GetString("str4464", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4465() As String
            Get
                Return ResourceManager.GetString("str4465", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4466() As String
            Get
                Return ResourceManager.GetString("str4466", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4467() As String
            Get
                Return ResourceManager.GetString("str4467", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4468() As String
            Get
                Return ResourceManager.GetString("str4468", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4469() As String
            Get
                Return ResourceManager.GetString("str4469", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4470() As String
            Get
                Return ResourceManager.GetString("str4470", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4471() As String
            Get
                Return ResourceManager.GetString("str4471", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4500() As String
            Get
                Return ResourceManager.GetString("str4500", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4501() As String
            Get
                Return ResourceManager.GetString("str4501", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4502() As String
            Get
                Return ResourceManager.GetString("str4502", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4503() As String
            Get
                Return ResourceManager.GetString("str4503", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4504() As String
            Get
                Return ResourceManager.GetString("str4504", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4530() As String
            Get
                Return ResourceManager.GetString("str4530", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4531() As String
            Get
                Return ResourceManager.GetString("str4531", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4532() As String
            Get
                Return ResourceManager.GetString("str4532", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4533() As String
            Get
                Return ResourceManager.GetString("str4533", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4540() As String
            Get
                Return ResourceManager.GetString("str4540", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4541() As String
            Get
                Return ResourceManager.GetString("str4541", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4542() As String
            Get
                Return ResourceManager.GetString("str4542", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4543() As String
            Get
                Return ResourceManager.GetString("str4543", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4544() As String
            Get
                Return ResourceManager.GetString("str4544", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4545() As String
            Get
                Return ResourceManager.GetString("str4545", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4546() As String
            Get
                Return ResourceManager.GetString("str4546", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4550() As String
            Get
                Return ResourceManager.GetString("str4550", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4551() As String
            Get
                Return ResourceManager.GetString("str4551", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4552() As String
            Get
                Return ResourceManager.GetString("str4552", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4553() As String
            Get
                Return ResourceManager.GetString("str4553", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4554() As String
            Get
                Return ResourceManager.GetString("str4554", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4555() As String
            Get
                Return ResourceManager.GetString("str4555", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4556() As String
            Get
                Return ResourceManager.GetString("str4556", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4560() As String
            Get
                Return ResourceManager.GetString("str4560", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4561() As String
            Get
                Return ResourceManager.GetString("str4561", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4562() As String
            Get
                Return ResourceManager.GetString("str4562", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4563() As String
            Get
                Return ResourceManager.GetString("str4563", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4564() As String
            Get
                Return ResourceManager.GetString("str4564", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4565() As String
            Get
                Return ResourceManager.GetString("str4565", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4566() As String
            Get
                Return ResourceManager.GetString("str4566", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4567() As String
            Get
                Return ResourceManager.GetString("str4567", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4570() As String
            Get
                Return ResourceManager.GetString("str4570", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4571() As String
            Get
                Return ResourceManager.GetString("str4571", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4572() As String
            Get
                Return ResourceManager.GetString("str4572", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4573() As String
            Get
                Return ResourceManager.GetString("str4573", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4574() As String
            Get
                Return ResourceManager.GetString("str4574", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4575() As String
            Get
                Return ResourceManager.GetString("str4575", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4580() As String
            Get
                Return ResourceManager.GetString("str4580", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4590() As String
            Get
                Return ResourceManager.GetString("str4590", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4591() As String
            Get
                Return ResourceManager.GetString("str4591", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4592() As String
            Get
                Return ResourceManager.GetString("str4592", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4593() As String
            Get
                Return ResourceManager.GetString("str4593", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4594() As String
            Get
                Return ResourceManager.GetString("str4594", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4595() As String
            Get
                Return ResourceManager.GetString("str4595", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4596() As String
            Get
                Return ResourceManager.GetString("str4596", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4597() As String
            Get
                Return ResourceManager.GetString("str4597", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4598() As String
            Get
                Return ResourceManager.GetString("str4598", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4599() As String
            Get
                Return ResourceManager.GetString("str4599", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4600() As String
            Get
                Return ResourceManager.GetString("str4600", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4601() As String
            Get
                Return ResourceManager.GetString("str4601", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4800() As String
            Get
                Return ResourceManager.GetString("str4800", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4801() As String
            Get
                Return ResourceManager.GetString("str4801", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4900() As String
            Get
                Return ResourceManager.GetString("str4900", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4901() As String
            Get
                Return ResourceManager.GetString("str4901", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4902() As String
            Get
                Return ResourceManager.GetString("str4902", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4903() As String
            Get
                Return ResourceManager.GetString("str4903", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4910() As String
            Get
                Return ResourceManager.GetString("str4910", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4911() As String
            Get
                Return ResourceManager.GetString("str4911", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4950() As String
            Get
                Return ResourceManager.GetString("str4950", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4951() As String
            Get
                Return ResourceManager.GetString("str4951", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4952() As String
            Get
                Return ResourceManager.GetString("str4952", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4953() As String
            Get
                Return ResourceManager.GetString("str4953", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4960() As String
            Get
                Return ResourceManager.GetString("str4960", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str4961() As String
            Get
                Return ResourceManager.GetString("str4961", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5() As String
            Get
                Return ResourceManager.GetString("str5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str50() As String
            Get
                Return ResourceManager.GetString("str50", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str500() As String
            Get
                Return ResourceManager.GetString("str500", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5000() As String
            Get
                Return ResourceManager.GetString("str5000", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5001() As String
            Get
                Return ResourceManager.GetString("str5001", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5002() As String
            Get
                Return ResourceManager.GetString("str5002", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5003() As String
            Get
                Return ResourceManager.GetString("str5003", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5004() As String
            Get
                Return ResourceManager.GetString("str5004", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5006() As String
            Get
                Return ResourceManager.GetString("str5006", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5007() As String
            Get
                Return ResourceManager.GetString("str5007", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str501() As String
            Get
                Return ResourceManager.GetString("str501", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5010() As String
            Get
                Return ResourceManager.GetString("str5010", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5011() As String
            Get
                Return ResourceManager.GetString("str5011", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5012() As String
            Get
                Return ResourceManager.GetString("str5012", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5013() As String
            Get
                Return ResourceManager.GetString("str5013", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5014() As String
            Get
                Return ResourceManager.GetString("str5014", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5015() As String
            Get
                Return ResourceManager.GetString("str5015", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5016() As String
            Get
                Return ResourceManager.GetString("str5016", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str502() As String
            Get
                Return ResourceManager.GetString("str502", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5020() As String
            Get
                Return ResourceManager.GetString("str5020", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5021() As String
            Get
                Return ResourceManager.GetString("str5021", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5022() As String
            Get
                Return ResourceManager.GetString("str5022", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5023() As String
            Get
                Return ResourceManager.GetString("str5023", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5024() As String
            Get
                Return ResourceManager.GetString("str5024", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str503() As String
            Get
                Return ResourceManager.GetString("str503", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str504() As String
            Get
                Return ResourceManager.GetString("str504", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str505() As String
            Get
                Return ResourceManager.GetString("str505", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str506() As String
            Get
                Return ResourceManager.GetString("str506", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str507() As String
            Get
                Return ResourceManager.GetString("str507", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str508() As String
            Get
                Return ResourceManager.GetString("str508", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str509() As String
            Get
                Return ResourceManager.GetString("str509", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str51() As String
            Get
                Return ResourceManager.GetString("str51", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str510() As String
            Get
                Return ResourceManager.GetString("str510", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5100() As String
            Get
                Return ResourceManager.GetString("str5100", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5101() As String
            Get
                Return ResourceManager.GetString("str5101", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5102() As String
            Get
                Return ResourceManager.GetString("str5102", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5103() As String
            Get
                Return ResourceManager.GetString("str5103", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str511() As String
            Get
                Return ResourceManager.GetString("str511", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str512() As String
            Get
                Return ResourceManager.GetString("str512", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str513() As String
            Get
                Return ResourceManager.GetString("str513", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str514() As String
            Get
                Return ResourceManager.GetString("str514", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str515() As String
            Get
                Return ResourceManager.GetString("str515", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str516() As String
            Get
                Return ResourceManager.GetString("str516", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str517() As String
            Get
                Return ResourceManager.GetString("str517", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str518() As String
            Get
                Return ResourceManager.GetString("str518", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str519() As String
            Get
                Return ResourceManager.GetString("str519", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str52() As String
            Get
                Return ResourceManager.GetString("str52", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str53() As String
            Get
                Return ResourceManager.GetString("str53", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str530() As String
            Get
                Return ResourceManager.GetString("str530", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5300() As String
            Get
                Return ResourceManager.GetString("str5300", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5301() As String
            Get
                Return ResourceManager.GetString("str5301", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5302() As String
            Get
                Return ResourceManager.GetString("str5302", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str531() As String
            Get
                Return ResourceManager.GetString("str531", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5310() As String
            Get
                Return ResourceManager.GetString("str5310", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5311() As String
            Get
                Return ResourceManager.GetString("str5311", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5312() As String
            Get
                Return ResourceManager.GetString("str5312", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5313() As String
            Get
                Return ResourceManager.GetString("str5313", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5314() As String
            Get
                Return ResourceManager.GetString("str5314", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5315() As String
            Get
                Return ResourceManager.GetString("str5315", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5316() As String
            Get
                Return ResourceManager.GetString("str5316", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5320() As String
            Get
                Return ResourceManager.GetString("str5320", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5330() As String
            Get
                Return ResourceManager.GetString("str5330", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5331() As String
            Get
                Return ResourceManager.GetString("str5331", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5332() As String
            Get
                Return ResourceManager.GetString("str5332", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5333() As String
            Get
                Return ResourceManager.GetString("str5333", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5334() As String
            Get
                Return ResourceManager.GetString("str5334", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str54() As String
            Get
                Return ResourceManager.GetString("str54", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str540() As String
            Get
                Return ResourceManager.GetString("str540", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5400() As String
            Get
                Return ResourceManager.GetString("str5400", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5401() As String
            Get
                Return ResourceManager.GetString("str5401", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str5402() As String
            Get
                Return ResourceManager.GetString("str5402", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str541() As String
            Get
                Return ResourceManager.GetString("str541", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str542() As String
            Get
                Return ResourceManager.GetString("str542", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str543() As String
            Get
                Return ResourceManager.GetString("str543", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str544() As String
            Get
                Return ResourceManager.GetString("str544", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str545() As String
            Get
                Return ResourceManager.GetString("str545", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str546() As String
            Get
                Return ResourceManager.GetString("str546", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str547() As String
            Get
                Return ResourceManager.GetString("str547", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str548() As String
            Get
                Return ResourceManager.GetString("str548", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str549() As String
            Get
                Return ResourceManager.GetString("str549", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str55() As String
            Get
                Return ResourceManager.GetString("str55", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str550() As String
            Get
                Return ResourceManager.GetString("str550", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str551() As String
            Get
                Return ResourceManager.GetString("str551", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str552() As String
            Get
                Return ResourceManager.GetString("str552", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str56() As String
            Get
                Return ResourceManager.GetString("str56", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str600() As String
            Get
                Return ResourceManager.GetString("str600", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6000() As String
            Get
                Return ResourceManager.GetString("str6000", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6001() As String
            Get
                Return ResourceManager.GetString("str6001", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6002() As String
            Get
                Return ResourceManager.GetString("str6002", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6003() As String
            Get
                Return ResourceManager.GetString("str6003", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6004() As String
            Get
                Return ResourceManager.GetString("str6004", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6005() As String
            Get
                Return ResourceManager.GetString("str6005", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6010() As String
            Get
                Return ResourceManager.GetString("str6010", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6015() As String
            Get
                Return ResourceManager.GetString("str6015", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6016() As String
            Get
                Return ResourceManager.GetString("str6016", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6017() As String
            Get
                Return ResourceManager.GetString("str6017", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6030() As String
            Get
                Return ResourceManager.GetString("str6030", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6031() As String
            Get
                Return ResourceManager.GetString("str6031", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6032() As String
            Get
                Return ResourceManager.GetString("str6032", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6033() As String
            Get
                Return ResourceManager.GetString("str6033", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6034() As String
            Get
                Return ResourceManager.GetString("str6034", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6035() As String
            Get
                Return ResourceManager.GetString("str6035", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6036() As String
            Get
                Return ResourceManager.GetString("str6036", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6037() As String
            Get
                Return ResourceManager.GetString("str6037", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6038() As String
            Get
                Return ResourceManager.GetString("str6038", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6039() As String
            Get
                Return ResourceManager.GetString("str6039", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6040() As String
            Get
                Return ResourceManager.GetString("str6040", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6041() As String
            Get
                Return ResourceManager.GetString("str6041", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6050() As String
            Get
                Return ResourceManager.GetString("str6050", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6051() As String
            Get
                Return ResourceManager.GetString("str6051", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6053() As String
            Get
                Return ResourceManager.GetString("str6053", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6054() As String
            Get
                Return ResourceManager.GetString("str6054", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6055() As String
            Get
                Return ResourceManager.GetString("str6055", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6059() As String
            Get
                Return ResourceManager.GetString("str6059", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6060() As String
            Get
                Return ResourceManager.GetString("str6060", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6061() As String
            Get
                Return ResourceManager.GetString("str6061", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6062() As String
            Get
                Return ResourceManager.GetString("str6062", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6063() As String
            Get
                Return ResourceManager.GetString("str6063", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6070() As String
            Get
                Return ResourceManager.GetString("str6070", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6071() As String
            Get
                Return ResourceManager.GetString("str6071", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6072() As String
            Get
                Return ResourceManager.GetString("str6072", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6073() As String
            Get
                Return ResourceManager.GetString("str6073", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6200() As String
            Get
                Return ResourceManager.GetString("str6200", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6201() As String
            Get
                Return ResourceManager.GetString("str6201", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6202() As String
            Get
                Return ResourceManager.GetString("str6202", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6210() As String
            Get
                Return ResourceManager.GetString("str6210", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6211() As String
            Get
                Return ResourceManager.GetString("str6211", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6400() As String
            Get
                Return ResourceManager.GetString("str6400", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6401() As String
            Get
                Return ResourceManager.GetString("str6401", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6402() As String
            Get
                Return ResourceManager.GetString("str6402", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6403() As String
            Get
                Return ResourceManager.GetString("str6403", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6404() As String
            Get
                Return ResourceManager.GetString("str6404", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6405() As String
            Get
                Return ResourceManager.GetString("str6405", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6406() As String
            Get
                Return ResourceManager.GetString("str6406", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6407() As String
            Get
                Return ResourceManager.GetString("str6407", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6408() As String
            Get
                Return ResourceManager.GetString("str6408", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6409() As String
            Get
                Return ResourceManager.GetString("str6409", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6410() As String
            Get
                Return ResourceManager.GetString("str6410", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6411() As String
            Get
                Return ResourceManager.GetString("str6411", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6420() As String
            Get
                Return ResourceManager.GetString("str6420", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6421() As String
            Get
                Return ResourceManager.GetString("str6421", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6422() As String
            Get
                Return ResourceManager.GetString("str6422", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6423() As String
            Get
                Return ResourceManager.GetString("str6423", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6424() As String
            Get
                Return ResourceManager.GetString("str6424", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6425() As String
            Get
                Return ResourceManager.GetString("str6425", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6426() As String
            Get
                Return ResourceManager.GetString("str6426", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6427() As String
            Get
                Return ResourceManager.GetString("str6427", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6428() As String
            Get
                Return ResourceManager.GetString("str6428", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6429() As String
            Get
                Return ResourceManager.GetString("str6429", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6430() As String
            Get
                Return ResourceManager.GetString("str6430", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6435() As String
            Get
                Return ResourceManager.GetString("str6435", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6436() As String
            Get
                Return ResourceManager.GetString("str6436", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6437() As String
            Get
                Return ResourceManager.GetString("str6437", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6438() As String
            Get
                Return ResourceManager.GetString("str6438", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6460() As String
            Get
                Return ResourceManager.GetString("str6460", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6500() As String
            Get
                Return ResourceManager.GetString("str6500", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6501() As String
            Get
                Return ResourceManager.GetString("str6501", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6502() As String
            Get
                Return ResourceManager.GetString("str6502", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6510() As String
            Get
                Return ResourceManager.GetString("str6510", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6511() As String
            Get
                Return ResourceManager.GetString("str6511", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6512() As String
            Get
                Return ResourceManager.GetString("str6512", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6513() As String
            Get
                Return ResourceManager.GetString("str6513", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6514() As String
            Get
                Return ResourceManager.GetString("str6514", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6515() As String
            Get
                Return ResourceManager.GetString("str6515", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6516() As String
            Get
                Return ResourceManager.GetString("str6516", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6520() As String
            Get
                Return ResourceManager.GetString("str6520", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6521() As String
            Get
                Return ResourceManager.GetString("str6521", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6522() As String
            Get
                Return ResourceManager.GetString("str6522", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6523() As String
            Get
                Return ResourceManager.GetString("str6523", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6524() As String
            Get
                Return ResourceManager.GetString("str6524", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6525() As String
            Get
                Return ResourceManager.GetString("str6525", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6526() As String
            Get
                Return ResourceManager.GetString("str6526", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6527() As String
            Get
                Return ResourceManager.GetString("str6527", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6528() As String
            Get
                Return ResourceManager.GetString("str6528", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6529() As String
            Get
                Return ResourceManager.GetString("str6529", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6530() As String
            Get
                Return ResourceManager.GetString("str6530", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6540() As String
            Get
                Return ResourceManager.GetString("str6540", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6541() As String
            Get
                Return ResourceManager.GetString("str6541", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6550() As String
            Get
                Return ResourceManager.GetString("str6550", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6551() As String
            Get
                Return ResourceManager.GetString("str6551", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6600() As String
            Get
                Return ResourceManager.GetString("str6600", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6601() As String
            Get
                Return ResourceManager.GetString("str6601", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6602() As String
            Get
                Return ResourceManager.GetString("str6602", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6603() As String
            Get
                Return ResourceManager.GetString("str6603", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6604() As String
            Get
                Return ResourceManager.GetString("str6604", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6605() As String
            Get
                Return ResourceManager.GetString("str6605", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6606() As String
            Get
                Return ResourceManager.GetString("str6606", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6700() As String
            Get
                Return ResourceManager.GetString("str6700", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6701() As String
            Get
                Return ResourceManager.GetString("str6701", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6702() As String
            Get
                Return ResourceManager.GetString("str6702", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6703() As String
            Get
                Return ResourceManager.GetString("str6703", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6704() As String
            Get
                Return ResourceManager.GetString("str6704", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6705() As String
            Get
                Return ResourceManager.GetString("str6705", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6706() As String
            Get
                Return ResourceManager.GetString("str6706", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6707() As String
            Get
                Return ResourceManager.GetString("str6707", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6708() As String
            Get
                Return ResourceManager.GetString("str6708", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6800() As String
            Get
                Return ResourceManager.GetString("str6800", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6801() As String
            Get
                Return ResourceManager.GetString("str6801", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6802() As String
            Get
                Return ResourceManager.GetString("str6802", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6803() As String
            Get
                Return ResourceManager.GetString("str6803", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6810() As String
            Get
                Return ResourceManager.GetString("str6810", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6900() As String
            Get
                Return ResourceManager.GetString("str6900", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6901() As String
            Get
                Return ResourceManager.GetString("str6901", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6902() As String
            Get
                Return ResourceManager.GetString("str6902", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6908() As String
            Get
                Return ResourceManager.GetString("str6908", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6909() As String
            Get
                Return ResourceManager.GetString("str6909", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6910() As String
            Get
                Return ResourceManager.GetString("str6910", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6911() As String
            Get
                Return ResourceManager.GetString("str6911", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6912() As String
            Get
                Return ResourceManager.GetString("str6912", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6913() As String
            Get
                Return ResourceManager.GetString("str6913", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6914() As String
            Get
                Return ResourceManager.GetString("str6914", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6915() As String
            Get
                Return ResourceManager.GetString("str6915", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6916() As String
            Get
                Return ResourceManager.GetString("str6916", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6917() As String
            Get
                Return ResourceManager.GetString("str6917", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6918() As String
            Get
                Return ResourceManager.GetString("str6918", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6919() As String
            Get
                Return ResourceManager.GetString("str6919", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6920() As String
            Get
                Return ResourceManager.GetString("str6920", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6921() As String
            Get
                Return ResourceManager.GetString("str6921", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6922() As String
            Get
                Return ResourceManager.GetString("str6922", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6923() As String
            Get
                Return ResourceManager.GetString("str6923", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6924() As String
            Get
                Return ResourceManager.GetString("str6924", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6925() As String
            Get
                Return ResourceManager.GetString("str6925", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6926() As String
            Get
                Return ResourceManager.GetString("str6926", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6929() As String
            Get
                Return ResourceManager.GetString("str6929", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6930() As String
            Get
                Return ResourceManager.GetString("str6930", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6931() As String
            Get
                Return ResourceManager.GetString("str6931", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6932() As String
            Get
                Return ResourceManager.GetString("str6932", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6933() As String
            Get
                Return ResourceManager.GetString("str6933", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6934() As String
            Get
                Return ResourceManager.GetString("str6934", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6935() As String
            Get
                Return ResourceManager.GetString("str6935", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6936() As String
            Get
                Return ResourceManager.GetString("str6936", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6937() As String
            Get
                Return ResourceManager.GetString("str6937", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6938() As String
            Get
                Return ResourceManager.GetString("str6938", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6939() As String
            Get
                Return ResourceManager.GetString("str6939", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6940() As String
            Get
                Return ResourceManager.GetString("str6940", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6941() As String
            Get
                Return ResourceManager.GetString("str6941", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6942() As String
            Get
                Return ResourceManager.GetString("str6942", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6943() As String
            Get
                Return ResourceManager.GetString("str6943", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6944() As String
            Get
                Return ResourceManager.GetString("str6944", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6945() As String
            Get
                Return ResourceManager.GetString("str6945", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6946() As String
            Get
                Return ResourceManager.GetString("str6946", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6947() As String
            Get
                Return ResourceManager.GetString("str6947", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6948() As String
            Get
                Return ResourceManager.GetString("str6948", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6949() As String
            Get
                Return ResourceManager.GetString("str6949", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6950() As String
            Get
                Return ResourceManager.GetString("str6950", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6951() As String
            Get
                Return ResourceManager.GetString("str6951", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6952() As String
            Get
                Return ResourceManager.GetString("str6952", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6953() As String
            Get
                Return ResourceManager.GetString("str6953", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6954() As String
            Get
                Return ResourceManager.GetString("str6954", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6955() As String
            Get
                Return ResourceManager.GetString("str6955", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6956() As String
            Get
                Return ResourceManager.GetString("str6956", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6970() As String
            Get
                Return ResourceManager.GetString("str6970", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6971() As String
            Get
                Return ResourceManager.GetString("str6971", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6972() As String
            Get
                Return ResourceManager.GetString("str6972", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6973() As String
            Get
                Return ResourceManager.GetString("str6973", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6974() As String
            Get
                Return ResourceManager.GetString("str6974", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6975() As String
            Get
                Return ResourceManager.GetString("str6975", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6976() As String
            Get
                Return ResourceManager.GetString("str6976", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6977() As String
            Get
                Return ResourceManager.GetString("str6977", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6980() As String
            Get
                Return ResourceManager.GetString("str6980", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6981() As String
            Get
                Return ResourceManager.GetString("str6981", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6982() As String
            Get
                Return ResourceManager.GetString("str6982", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6983() As String
            Get
                Return ResourceManager.GetString("str6983", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6984() As String
            Get
                Return ResourceManager.GetString("str6984", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6985() As String
            Get
                Return ResourceManager.GetString("str6985", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6986() As String
            Get
                Return ResourceManager.GetString("str6986", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6987() As String
            Get
                Return ResourceManager.GetString("str6987", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6988() As String
            Get
                Return ResourceManager.GetString("str6988", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6989() As String
            Get
                Return ResourceManager.GetString("str6989", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str6990() As String
            Get
                Return ResourceManager.GetString("str6990", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str70() As String
            Get
                Return ResourceManager.GetString("str70", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str7000() As String
            Get
                Return ResourceManager.GetString("str7000", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str7001() As String
            Get
                Return ResourceManager.GetString("str7001", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str7002() As String
            Get
                Return ResourceManager.GetString("str7002", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str7005() As String
            Get
                Return ResourceManager.GetString("str7005", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str7010() As String
            Get
                Return ResourceManager.GetString("str7010", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str7011() As String
            Get
                Return ResourceManager.GetString("str7011", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str7012() As String
            Get
                Return ResourceManager.GetString("str7012", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str7013() As String
            Get
                Return ResourceManager.GetString("str7013", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str7014() As String
            Get
                Return ResourceManager.GetString("str7014", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str7015() As String
            Get
                Return ResourceManager.GetString("str7015", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str7020() As String
            Get
                Return ResourceManager.GetString("str7020", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str7030() As String
            Get
                Return ResourceManager.GetString("str7030", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str7031() As String
            Get
                Return ResourceManager.GetString("str7031", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str7032() As String
            Get
                Return ResourceManager.GetString("str7032", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str7033() As String
            Get
                Return ResourceManager.GetString("str7033", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str7034() As String
            Get
                Return ResourceManager.GetString("str7034", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str7035() As String
            Get
                Return ResourceManager.GetString("str7035", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str7040() As String
            Get
                Return ResourceManager.GetString("str7040", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str7042() As String
            Get
                Return ResourceManager.GetString("str7042", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str7045() As String
            Get
                Return ResourceManager.GetString("str7045", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str7046() As String
            Get
                Return ResourceManager.GetString("str7046", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str7050() As String
            Get
                Return ResourceManager.GetString("str7050", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str7051() As String
            Get
                Return ResourceManager.GetString("str7051", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str7052() As String
            Get
                Return ResourceManager.GetString("str7052", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str7060() As String
            Get
                Return ResourceManager.GetString("str7060", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str7065() As String
            Get
                Return ResourceManager.GetString("str7065", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str71() As String
            Get
                Return ResourceManager.GetString("str71", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str72() As String
            Get
                Return ResourceManager.GetString("str72", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str73() As String
            Get
                Return ResourceManager.GetString("str73", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str7500() As String
            Get
                Return ResourceManager.GetString("str7500", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8000() As String
            Get
                Return ResourceManager.GetString("str8000", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8001() As String
            Get
                Return ResourceManager.GetString("str8001", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8005() As String
            Get
                Return ResourceManager.GetString("str8005", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8006() As String
            Get
                Return ResourceManager.GetString("str8006", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8110() As String
            Get
                Return ResourceManager.GetString("str8110", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8111() As String
            Get
                Return ResourceManager.GetString("str8111", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8112() As String
            Get
                Return ResourceManager.GetString("str8112", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8120() As String
            Get
                Return ResourceManager.GetString("str8120", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8130() As String
            Get
                Return ResourceManager.GetString("str8130", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8131() As String
            Get
                Return ResourceManager.GetString("str8131", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8200() As String
            Get
                Return ResourceManager.GetString("str8200", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8300() As String
            Get
                Return ResourceManager.GetString("str8300", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8400() As String
            Get
                Return ResourceManager.GetString("str8400", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8450() As String
            Get
                Return ResourceManager.GetString("str8450", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8451() As String
            Get
                Return ResourceManager.GetString("str8451", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8452() As String
            Get
                Return ResourceManager.GetString("str8452", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8453() As String
            Get
                Return ResourceManager.GetString("str8453", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8454() As String
            Get
                Return ResourceManager.GetString("str8454", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8500() As String
            Get
                Return ResourceManager.GetString("str8500", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8501() As String
            Get
                Return ResourceManager.GetString("str8501", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8502() As String
            Get
                Return ResourceManager.GetString("str8502", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8503() As String
            Get
                Return ResourceManager.GetString("str8503", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8504() As String
            Get
                Return ResourceManager.GetString("str8504", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8550() As String
            Get
                Return ResourceManager.GetString("str8550", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8600() As String
            Get
                Return ResourceManager.GetString("str8600", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8603() As String
            Get
                Return ResourceManager.GetString("str8603", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8605() As String
            Get
                Return ResourceManager.GetString("str8605", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8610() As String
            Get
                Return ResourceManager.GetString("str8610", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8611() As String
            Get
                Return ResourceManager.GetString("str8611", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8612() As String
            Get
                Return ResourceManager.GetString("str8612", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8615() As String
            Get
                Return ResourceManager.GetString("str8615", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8700() As String
            Get
                Return ResourceManager.GetString("str8700", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8701() As String
            Get
                Return ResourceManager.GetString("str8701", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8705() As String
            Get
                Return ResourceManager.GetString("str8705", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8706() As String
            Get
                Return ResourceManager.GetString("str8706", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8710() As String
            Get
                Return ResourceManager.GetString("str8710", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str8800() As String
            Get
                Return ResourceManager.GetString("str8800", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9000() As String
            Get
                Return ResourceManager.GetString("str9000", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9001() As String
            Get
                Return ResourceManager.GetString("str9001", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9002() As String
            Get
                Return ResourceManager.GetString("str9002", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9003() As String
            Get
                Return ResourceManager.GetString("str9003", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9004() As String
            Get
                Return ResourceManager.GetString("str9004", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9005() As String
            Get
                Return ResourceManager.GetString("str9005", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9006() As String
            Get
                Return ResourceManager.GetString("str9006", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9007() As String
            Get
                Return ResourceManager.GetString("str9007", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9008() As String
            Get
                Return ResourceManager.GetString("str9008", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9009() As String
            Get
                Return ResourceManager.GetString("str9009", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9010() As String
            Get
                Return ResourceManager.GetString("str9010", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9011() As String
            Get
                Return ResourceManager.GetString("str9011", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9012() As String
            Get
                Return ResourceManager.GetString("str9012", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9015() As String
            Get
                Return ResourceManager.GetString("str9015", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9019() As String
            Get
                Return ResourceManager.GetString("str9019", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9020() As String
            Get
                Return ResourceManager.GetString("str9020", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9021() As String
            Get
                Return ResourceManager.GetString("str9021", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9022() As String
            Get
                Return ResourceManager.GetString("str9022", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9023() As String
            Get
                Return ResourceManager.GetString("str9023", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9025() As String
            Get
                Return ResourceManager.GetString("str9025", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9029() As String
            Get
                Return ResourceManager.GetString("str9029", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9030() As String
            Get
                Return ResourceManager.GetString("str9030", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9031() As String
            Get
                Return ResourceManager.GetString("str9031", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9032() As String
            Get
                Return ResourceManager.GetString("str9032", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9050() As String
            Get
                Return ResourceManager.GetString("str9050", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9051() As String
            Get
                Return ResourceManager.GetString("str9051", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9052() As String
            Get
                Return ResourceManager.GetString("str9052", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9053() As String
            Get
                Return ResourceManager.GetString("str9053", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9055() As String
            Get
                Return ResourceManager.GetString("str9055", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9056() As String
            Get
                Return ResourceManager.GetString("str9056", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9057() As String
            Get
                Return ResourceManager.GetString("str9057", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9060() As String
            Get
                Return ResourceManager.GetString("str9060", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9100() As String
            Get
                Return ResourceManager.GetString("str9100", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9101() As String
            Get
                Return ResourceManager.GetString("str9101", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9102() As String
            Get
                Return ResourceManager.GetString("str9102", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9103() As String
            Get
                Return ResourceManager.GetString("str9103", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9104() As String
            Get
                Return ResourceManager.GetString("str9104", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9105() As String
            Get
                Return ResourceManager.GetString("str9105", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9106() As String
            Get
                Return ResourceManager.GetString("str9106", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9107() As String
            Get
                Return ResourceManager.GetString("str9107", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9150() As String
            Get
                Return ResourceManager.GetString("str9150", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9200() As String
            Get
                Return ResourceManager.GetString("str9200", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9300() As String
            Get
                Return ResourceManager.GetString("str9300", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9400() As String
            Get
                Return ResourceManager.GetString("str9400", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9401() As String
            Get
                Return ResourceManager.GetString("str9401", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9402() As String
            Get
                Return ResourceManager.GetString("str9402", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9403() As String
            Get
                Return ResourceManager.GetString("str9403", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9404() As String
            Get
                Return ResourceManager.GetString("str9404", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9405() As String
            Get
                Return ResourceManager.GetString("str9405", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9406() As String
            Get
                Return ResourceManager.GetString("str9406", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9410() As String
            Get
                Return ResourceManager.GetString("str9410", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9411() As String
            Get
                Return ResourceManager.GetString("str9411", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9412() As String
            Get
                Return ResourceManager.GetString("str9412", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9413() As String
            Get
                Return ResourceManager.GetString("str9413", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9414() As String
            Get
                Return ResourceManager.GetString("str9414", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9415() As String
            Get
                Return ResourceManager.GetString("str9415", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9416() As String
            Get
                Return ResourceManager.GetString("str9416", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9417() As String
            Get
                Return ResourceManager.GetString("str9417", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9418() As String
            Get
                Return ResourceManager.GetString("str9418", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9419() As String
            Get
                Return ResourceManager.GetString("str9419", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9430() As String
            Get
                Return ResourceManager.GetString("str9430", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9431() As String
            Get
                Return ResourceManager.GetString("str9431", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9432() As String
            Get
                Return ResourceManager.GetString("str9432", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9450() As String
            Get
                Return ResourceManager.GetString("str9450", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9500() As String
            Get
                Return ResourceManager.GetString("str9500", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property str9600() As String
            Get
                Return ResourceManager.GetString("str9600", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CA_AutoJob_01() As String
            Get
                Return ResourceManager.GetString("CA_AutoJob_01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CA_AutoJob_02() As String
            Get
                Return ResourceManager.GetString("CA_AutoJob_02", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CA_AutoJob_03() As String
            Get
                Return ResourceManager.GetString("CA_AutoJob_03", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CA_AutoJob_04() As String
            Get
                Return ResourceManager.GetString("CA_AutoJob_04", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CA_AutoJob_05() As String
            Get
                Return ResourceManager.GetString("CA_AutoJob_05", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CA_AutoJob_06() As String
            Get
                Return ResourceManager.GetString("CA_AutoJob_06", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CA_AutoJob_07() As String
            Get
                Return ResourceManager.GetString("CA_AutoJob_07", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CA_AutoJob_08() As String
            Get
                Return ResourceManager.GetString("CA_AutoJob_08", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CA_AutoJob_09() As String
            Get
                Return ResourceManager.GetString("CA_AutoJob_09", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CA_InstTable_01() As String
            Get
                Return ResourceManager.GetString("CA_InstTable_01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CA_InstTable_02() As String
            Get
                Return ResourceManager.GetString("CA_InstTable_02", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CA_InstTable_03() As String
            Get
                Return ResourceManager.GetString("CA_InstTable_03", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CA_InstTable_04() As String
            Get
                Return ResourceManager.GetString("CA_InstTable_04", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CA_InstTable_05() As String
            Get
                Return ResourceManager.GetString("CA_InstTable_05", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CA_InstTable_06() As String
            Get
                Return ResourceManager.GetString("CA_InstTable_06", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CA_InstTable_07() As String
            Get
                Return ResourceManager.GetString("CA_InstTable_07", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CA_InstTable_08() As String
            Get
                Return ResourceManager.GetString("CA_InstTable_08", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CA_InstTable_09() As String
            Get
                Return ResourceManager.GetString("CA_InstTable_09", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CA_InstTable_10() As String
            Get
                Return ResourceManager.GetString("CA_InstTable_10", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CA_InstTable_11() As String
            Get
                Return ResourceManager.GetString("CA_InstTable_11", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CA_InstTable_12() As String
            Get
                Return ResourceManager.GetString("CA_InstTable_12", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CA_InstTable_13() As String
            Get
                Return ResourceManager.GetString("CA_InstTable_13", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CA_InstTable_14() As String
            Get
                Return ResourceManager.GetString("CA_InstTable_14", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CA_VridgeRfile_01() As String
            Get
                Return ResourceManager.GetString("CA_VridgeRfile_01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CA_VridgeRxml_01() As String
            Get
                Return ResourceManager.GetString("CA_VridgeRxml_01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CC_WallRbtModel_01() As String
            Get
                Return ResourceManager.GetString("CC_WallRbtModel_01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CC_WallRbtModel_02() As String
            Get
                Return ResourceManager.GetString("CC_WallRbtModel_02", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FAS_InpSetCounter_01() As String
            Get
                Return ResourceManager.GetString("FAS_InpSetCounter_01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FAS_InpSetCounter_02() As String
            Get
                Return ResourceManager.GetString("FAS_InpSetCounter_02", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FAS_InpSetCounter_03() As String
            Get
                Return ResourceManager.GetString("FAS_InpSetCounter_03", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FAS_InpSetCounter_04() As String
            Get
                Return ResourceManager.GetString("FAS_InpSetCounter_04", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FAS_InpSetReg_01() As String
            Get
                Return ResourceManager.GetString("FAS_InpSetReg_01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FAS_InpSetReg_02() As String
            Get
                Return ResourceManager.GetString("FAS_InpSetReg_02", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FAS_InpSetReg_03() As String
            Get
                Return ResourceManager.GetString("FAS_InpSetReg_03", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FAS_InpSetReg_04() As String
            Get
                Return ResourceManager.GetString("FAS_InpSetReg_04", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FAS_InpSetReg_05() As String
            Get
                Return ResourceManager.GetString("FAS_InpSetReg_05", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FAS_InpWeld_01() As String
            Get
                Return ResourceManager.GetString("FAS_InpWeld_01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FAS_InpWeld_02() As String
            Get
                Return ResourceManager.GetString("FAS_InpWeld_02", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FAS_InpWeld_03() As String
            Get
                Return ResourceManager.GetString("FAS_InpWeld_03", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FAS_InpWeld_04() As String
            Get
                Return ResourceManager.GetString("FAS_InpWeld_04", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FAS_InpWeld_05() As String
            Get
                Return ResourceManager.GetString("FAS_InpWeld_05", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FAS_InpWeld_06() As String
            Get
                Return ResourceManager.GetString("FAS_InpWeld_06", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FAS_InpWeld_07() As String
            Get
                Return ResourceManager.GetString("FAS_InpWeld_07", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FAS_InpWeld_08() As String
            Get
                Return ResourceManager.GetString("FAS_InpWeld_08", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FAS_InpWeld_09() As String
            Get
                Return ResourceManager.GetString("FAS_InpWeld_09", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FAS_InpWeld_10() As String
            Get
                Return ResourceManager.GetString("FAS_InpWeld_10", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FAS_InpWeld_11() As String
            Get
                Return ResourceManager.GetString("FAS_InpWeld_11", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FAS_InpWeld_12() As String
            Get
                Return ResourceManager.GetString("FAS_InpWeld_12", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FAS_InpWeld_13() As String
            Get
                Return ResourceManager.GetString("FAS_InpWeld_13", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoComLog_01() As String
            Get
                Return ResourceManager.GetString("FA_AutoComLog_01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoComLog_02() As String
            Get
                Return ResourceManager.GetString("FA_AutoComLog_02", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoFitting_01() As String
            Get
                Return ResourceManager.GetString("FA_AutoFitting_01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoFitting_02() As String
            Get
                Return ResourceManager.GetString("FA_AutoFitting_02", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoFitting_03() As String
            Get
                Return ResourceManager.GetString("FA_AutoFitting_03", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoFitting_04() As String
            Get
                Return ResourceManager.GetString("FA_AutoFitting_04", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoFitting_05() As String
            Get
                Return ResourceManager.GetString("FA_AutoFitting_05", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoFitting_06() As String
            Get
                Return ResourceManager.GetString("FA_AutoFitting_06", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoFitting_07() As String
            Get
                Return ResourceManager.GetString("FA_AutoFitting_07", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoJobWindow_01() As String
            Get
                Return ResourceManager.GetString("FA_AutoJobWindow_01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoJobWindow_02() As String
            Get
                Return ResourceManager.GetString("FA_AutoJobWindow_02", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoJobWindow_03() As String
            Get
                Return ResourceManager.GetString("FA_AutoJobWindow_03", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoJobWindow_04() As String
            Get
                Return ResourceManager.GetString("FA_AutoJobWindow_04", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoJobWindow_05() As String
            Get
                Return ResourceManager.GetString("FA_AutoJobWindow_05", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoJobWindow_06() As String
            Get
                Return ResourceManager.GetString("FA_AutoJobWindow_06", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoJobWindow_14() As String
            Get
                Return ResourceManager.GetString("FA_AutoJobWindow_14", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoJobWindow_15() As String
            Get
                Return ResourceManager.GetString("FA_AutoJobWindow_15", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoJobWindow_16() As String
            Get
                Return ResourceManager.GetString("FA_AutoJobWindow_16", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoJobWindow_17() As String
            Get
                Return ResourceManager.GetString("FA_AutoJobWindow_17", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoJobWindow_19() As String
            Get
                Return ResourceManager.GetString("FA_AutoJobWindow_19", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoJobWindow_20() As String
            Get
                Return ResourceManager.GetString("FA_AutoJobWindow_20", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoJobWindow_21() As String
            Get
                Return ResourceManager.GetString("FA_AutoJobWindow_21", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoJobWindow_22() As String
            Get
                Return ResourceManager.GetString("FA_AutoJobWindow_22", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoJobWindow_23() As String
            Get
                Return ResourceManager.GetString("FA_AutoJobWindow_23", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoJobWindow_24() As String
            Get
                Return ResourceManager.GetString("FA_AutoJobWindow_24", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoJobWindow_50() As String
            Get
                Return ResourceManager.GetString("FA_AutoJobWindow_50", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoJobWindow_51() As String
            Get
                Return ResourceManager.GetString("FA_AutoJobWindow_51", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoWeldData_01() As String
            Get
                Return ResourceManager.GetString("FA_AutoWeldData_01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoWeldData_13() As String
            Get
                Return ResourceManager.GetString("FA_AutoWeldData_13", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoWeldData_20() As String
            Get
                Return ResourceManager.GetString("FA_AutoWeldData_20", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoWeldData_36() As String
            Get
                Return ResourceManager.GetString("FA_AutoWeldData_36", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoWeldData_37() As String
            Get
                Return ResourceManager.GetString("FA_AutoWeldData_37", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoWeldData_38() As String
            Get
                Return ResourceManager.GetString("FA_AutoWeldData_38", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoWeldData_43() As String
            Get
                Return ResourceManager.GetString("FA_AutoWeldData_43", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoWeldData_44() As String
            Get
                Return ResourceManager.GetString("FA_AutoWeldData_44", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_SelectJob_M2_01() As String
            Get
                Return ResourceManager.GetString("FA_SelectJob_M2_01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_SelectJob_M2_02() As String
            Get
                Return ResourceManager.GetString("FA_SelectJob_M2_02", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_SelectJob_M2_03() As String
            Get
                Return ResourceManager.GetString("FA_SelectJob_M2_03", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_SelectJob_M2_04() As String
            Get
                Return ResourceManager.GetString("FA_SelectJob_M2_04", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_SelectJob_M2_05() As String
            Get
                Return ResourceManager.GetString("FA_SelectJob_M2_05", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_SelectJob_M2_06() As String
            Get
                Return ResourceManager.GetString("FA_SelectJob_M2_06", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_SelectJob_M2_07() As String
            Get
                Return ResourceManager.GetString("FA_SelectJob_M2_07", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_SelectJob_M2_08() As String
            Get
                Return ResourceManager.GetString("FA_SelectJob_M2_08", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_Select_01() As String
            Get
                Return ResourceManager.GetString("FA_Select_01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_Select_02() As String
            Get
                Return ResourceManager.GetString("FA_Select_02", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_Select_03() As String
            Get
                Return ResourceManager.GetString("FA_Select_03", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_Select_04() As String
            Get
                Return ResourceManager.GetString("FA_Select_04", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_Select_05() As String
            Get
                Return ResourceManager.GetString("FA_Select_05", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_Select_06() As String
            Get
                Return ResourceManager.GetString("FA_Select_06", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_Select_07() As String
            Get
                Return ResourceManager.GetString("FA_Select_07", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_Select_08() As String
            Get
                Return ResourceManager.GetString("FA_Select_08", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_Select_09() As String
            Get
                Return ResourceManager.GetString("FA_Select_09", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_Select_10() As String
            Get
                Return ResourceManager.GetString("FA_Select_10", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_Select_11() As String
            Get
                Return ResourceManager.GetString("FA_Select_11", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_Select_12() As String
            Get
                Return ResourceManager.GetString("FA_Select_12", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_Select_13() As String
            Get
                Return ResourceManager.GetString("FA_Select_13", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_Select_14() As String
            Get
                Return ResourceManager.GetString("FA_Select_14", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_Select_15() As String
            Get
                Return ResourceManager.GetString("FA_Select_15", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_Select_16() As String
            Get
                Return ResourceManager.GetString("FA_Select_16", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_Select_17() As String
            Get
                Return ResourceManager.GetString("FA_Select_17", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_Select_18() As String
            Get
                Return ResourceManager.GetString("FA_Select_18", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_Select_19() As String
            Get
                Return ResourceManager.GetString("FA_Select_19", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_Select_20() As String
            Get
                Return ResourceManager.GetString("FA_Select_20", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_Select_21() As String
            Get
                Return ResourceManager.GetString("FA_Select_21", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_Select_22() As String
            Get
                Return ResourceManager.GetString("FA_Select_22", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_Select_23() As String
            Get
                Return ResourceManager.GetString("FA_Select_23", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_StepInp_13() As String
            Get
                Return ResourceManager.GetString("FA_StepInp_13", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_StepInp_27() As String
            Get
                Return ResourceManager.GetString("FA_StepInp_27", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_StepInp_29() As String
            Get
                Return ResourceManager.GetString("FA_StepInp_29", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoJobWindow_27() As String
            Get
                Return ResourceManager.GetString("FA_AutoJobWindow_27", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoJobWindow_28() As String
            Get
                Return ResourceManager.GetString("FA_AutoJobWindow_28", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoJobWindow_29() As String
            Get
                Return ResourceManager.GetString("FA_AutoJobWindow_29", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoJobWindow_30() As String
            Get
                Return ResourceManager.GetString("FA_AutoJobWindow_30", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoJobWindow_31() As String
            Get
                Return ResourceManager.GetString("FA_AutoJobWindow_31", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoJobWindow_32() As String
            Get
                Return ResourceManager.GetString("FA_AutoJobWindow_32", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoJobWindow_33() As String
            Get
                Return ResourceManager.GetString("FA_AutoJobWindow_33", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FAS_InpSearch_01() As String
            Get
                Return ResourceManager.GetString("FAS_InpSearch_01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FAS_InpSearch_02() As String
            Get
                Return ResourceManager.GetString("FAS_InpSearch_02", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FAS_InpSearch_03() As String
            Get
                Return ResourceManager.GetString("FAS_InpSearch_03", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FAS_InpSearch_04() As String
            Get
                Return ResourceManager.GetString("FAS_InpSearch_04", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FAS_InpSearch_05() As String
            Get
                Return ResourceManager.GetString("FAS_InpSearch_05", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FAS_InpSearch_06() As String
            Get
                Return ResourceManager.GetString("FAS_InpSearch_06", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FAS_InpSearch_07() As String
            Get
                Return ResourceManager.GetString("FAS_InpSearch_07", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FAS_InpSearch_08() As String
            Get
                Return ResourceManager.GetString("FAS_InpSearch_08", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoJobWindow_12() As String
            Get
                Return ResourceManager.GetString("FA_AutoJobWindow_12", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_AutoJobWindow_13() As String
            Get
                Return ResourceManager.GetString("FA_AutoJobWindow_13", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FA_StepInp_08() As String
            Get
                Return ResourceManager.GetString("FA_StepInp_08", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
