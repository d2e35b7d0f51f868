namespace EvlaTix.CutResultOverlayPlugin.Resources {
    /// <summary>
    ///   検索対象の文字列を、厳密に型指定されたリソース クラスなどを使用して検索します。
    /// </summary>
    // このクラスは StronglyTypedResourceBuilder クラスが ResGen または Visual Studio のようなツールを使用して
    // 生成されました。
    // メンバーを追加または削除するには、.ResX ファイルを編集して、/str オプションと共に
    // ResGen を実行し直すか、または VS プロジェクトをビルドし直します。
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal class CommonResString {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal CommonResString() {
        }
        
        /// <summary>
        ///   このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("EvlaTix.CutResultOverlayPlugin.Resources.CommonResString", typeof(CommonResString).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   厳密に型指定されたこのリソース クラスを使用して、すべての検索リソースの現在のスレッドの CurrentUICulture
        ///   プロパティをオーバーライドします。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }
        
        internal static string _AggregateUnit_EN {
            get {
                return ResourceManager.GetString("_AggregateUnit_EN", resourceCulture);
            }
        }
        
        internal static string _AggregateUnit_JP {
            get {
                return ResourceManager.GetString("_AggregateUnit_JP", resourceCulture);
            }
        }
        
        internal static string _AirCutF4Rate_EN {
            get {
                return ResourceManager.GetString("_AirCutF4Rate_EN", resourceCulture);
            }
        }
        
        internal static string _AirCutF4Rate_JP {
            get {
                return ResourceManager.GetString("_AirCutF4Rate_JP", resourceCulture);
            }
        }
        
        internal static string _AlarmContent_EN {
            get {
                return ResourceManager.GetString("_AlarmContent_EN", resourceCulture);
            }
        }
        
        internal static string _AlarmContent_JP {
            get {
                return ResourceManager.GetString("_AlarmContent_JP", resourceCulture);
            }
        }
        
        internal static string _AlarmFrequency_EN {
            get {
                return ResourceManager.GetString("_AlarmFrequency_EN", resourceCulture);
            }
        }
        
        internal static string _AlarmFrequency_JP {
            get {
                return ResourceManager.GetString("_AlarmFrequency_JP", resourceCulture);
            }
        }
        
        internal static string _AlarmNum_EN {
            get {
                return ResourceManager.GetString("_AlarmNum_EN", resourceCulture);
            }
        }
        
        internal static string _AlarmNum_JP {
            get {
                return ResourceManager.GetString("_AlarmNum_JP", resourceCulture);
            }
        }
        
        internal static string _All_EN {
            get {
                return ResourceManager.GetString("_All_EN", resourceCulture);
            }
        }
        
        internal static string _All_JP {
            get {
                return ResourceManager.GetString("_All_JP", resourceCulture);
            }
        }
        
        internal static string _ArcTimeRate_EN {
            get {
                return ResourceManager.GetString("_ArcTimeRate_EN", resourceCulture);
            }
        }
        
        internal static string _ArcTimeRate_JP {
            get {
                return ResourceManager.GetString("_ArcTimeRate_JP", resourceCulture);
            }
        }
        
        internal static string _AttentionChangeProductionPlan_EN {
            get {
                return ResourceManager.GetString("_AttentionChangeProductionPlan_EN", resourceCulture);
            }
        }
        
        internal static string _AttentionChangeProductionPlan_JP {
            get {
                return ResourceManager.GetString("_AttentionChangeProductionPlan_JP", resourceCulture);
            }
        }
        
        internal static string _AttentionMachineChoosing_EN {
            get {
                return ResourceManager.GetString("_AttentionMachineChoosing_EN", resourceCulture);
            }
        }
        
        internal static string _AttentionMachineChoosing_JP {
            get {
                return ResourceManager.GetString("_AttentionMachineChoosing_JP", resourceCulture);
            }
        }
        
        internal static string _AverageStopInterval_EN {
            get {
                return ResourceManager.GetString("_AverageStopInterval_EN", resourceCulture);
            }
        }
        
        internal static string _AverageStopInterval_JP {
            get {
                return ResourceManager.GetString("_AverageStopInterval_JP", resourceCulture);
            }
        }
        
        internal static string _Building_EN {
            get {
                return ResourceManager.GetString("_Building_EN", resourceCulture);
            }
        }
        
        internal static string _Building_JP {
            get {
                return ResourceManager.GetString("_Building_JP", resourceCulture);
            }
        }
        
        internal static string _Cancel_EN {
            get {
                return ResourceManager.GetString("_Cancel_EN", resourceCulture);
            }
        }
        
        internal static string _Cancel_JP {
            get {
                return ResourceManager.GetString("_Cancel_JP", resourceCulture);
            }
        }
        
        internal static string _CantOpenMachine_EN {
            get {
                return ResourceManager.GetString("_CantOpenMachine_EN", resourceCulture);
            }
        }
        
        internal static string _CantOpenMachine_JP {
            get {
                return ResourceManager.GetString("_CantOpenMachine_JP", resourceCulture);
            }
        }
        
        internal static string _CircleMark_EN {
            get {
                return ResourceManager.GetString("_CircleMark_EN", resourceCulture);
            }
        }
        
        internal static string _CircleMark_JP {
            get {
                return ResourceManager.GetString("_CircleMark_JP", resourceCulture);
            }
        }
        
        internal static string _Close_EN {
            get {
                return ResourceManager.GetString("_Close_EN", resourceCulture);
            }
        }
        
        internal static string _Close_JP {
            get {
                return ResourceManager.GetString("_Close_JP", resourceCulture);
            }
        }
        
        internal static string _ColonMark_EN {
            get {
                return ResourceManager.GetString("_ColonMark_EN", resourceCulture);
            }
        }
        
        internal static string _ColonMark_JP {
            get {
                return ResourceManager.GetString("_ColonMark_JP", resourceCulture);
            }
        }
        
        internal static string _Company_EN {
            get {
                return ResourceManager.GetString("_Company_EN", resourceCulture);
            }
        }
        
        internal static string _Company_JP {
            get {
                return ResourceManager.GetString("_Company_JP", resourceCulture);
            }
        }
        
        internal static string _Condition_EN {
            get {
                return ResourceManager.GetString("_Condition_EN", resourceCulture);
            }
        }
        
        internal static string _Condition_JP {
            get {
                return ResourceManager.GetString("_Condition_JP", resourceCulture);
            }
        }
        
        internal static string _Confirm_EN {
            get {
                return ResourceManager.GetString("_Confirm_EN", resourceCulture);
            }
        }
        
        internal static string _Confirm_JP {
            get {
                return ResourceManager.GetString("_Confirm_JP", resourceCulture);
            }
        }
        
        internal static string _Country_EN {
            get {
                return ResourceManager.GetString("_Country_EN", resourceCulture);
            }
        }
        
        internal static string _Country_JP {
            get {
                return ResourceManager.GetString("_Country_JP", resourceCulture);
            }
        }
        
        internal static string _CRLF_EN {
            get {
                return ResourceManager.GetString("_CRLF_EN", resourceCulture);
            }
        }
        
        internal static string _CRLF_JP {
            get {
                return ResourceManager.GetString("_CRLF_JP", resourceCulture);
            }
        }
        
        internal static string _CrossMark_EN {
            get {
                return ResourceManager.GetString("_CrossMark_EN", resourceCulture);
            }
        }
        
        internal static string _CrossMark_JP {
            get {
                return ResourceManager.GetString("_CrossMark_JP", resourceCulture);
            }
        }
        
        internal static string _CutterCount_EN {
            get {
                return ResourceManager.GetString("_CutterCount_EN", resourceCulture);
            }
        }
        
        internal static string _CutterCount_JP {
            get {
                return ResourceManager.GetString("_CutterCount_JP", resourceCulture);
            }
        }
        
        internal static string _CuttingConditionDB_EN {
            get {
                return ResourceManager.GetString("_CuttingConditionDB_EN", resourceCulture);
            }
        }
        
        internal static string _CuttingConditionDB_JP {
            get {
                return ResourceManager.GetString("_CuttingConditionDB_JP", resourceCulture);
            }
        }
        
        internal static string _CuttingForce_EN {
            get {
                return ResourceManager.GetString("_CuttingForce_EN", resourceCulture);
            }
        }
        
        internal static string _CuttingForce_JP {
            get {
                return ResourceManager.GetString("_CuttingForce_JP", resourceCulture);
            }
        }
        
        internal static string _CuttingTimeMinute_EN {
            get {
                return ResourceManager.GetString("_CuttingTimeMinute_EN", resourceCulture);
            }
        }
        
        internal static string _CuttingTimeMinute_JP {
            get {
                return ResourceManager.GetString("_CuttingTimeMinute_JP", resourceCulture);
            }
        }
        
        internal static string _CycleTimeOver_EN {
            get {
                return ResourceManager.GetString("_CycleTimeOver_EN", resourceCulture);
            }
        }
        
        internal static string _CycleTimeOver_JP {
            get {
                return ResourceManager.GetString("_CycleTimeOver_JP", resourceCulture);
            }
        }
        
        internal static string _Date_EN {
            get {
                return ResourceManager.GetString("_Date_EN", resourceCulture);
            }
        }
        
        internal static string _Date_JP {
            get {
                return ResourceManager.GetString("_Date_JP", resourceCulture);
            }
        }
        
        internal static string _Delete_EN {
            get {
                return ResourceManager.GetString("_Delete_EN", resourceCulture);
            }
        }
        
        internal static string _Delete_JP {
            get {
                return ResourceManager.GetString("_Delete_JP", resourceCulture);
            }
        }
        
        internal static string _Display_EN {
            get {
                return ResourceManager.GetString("_Display_EN", resourceCulture);
            }
        }
        
        internal static string _Display_JP {
            get {
                return ResourceManager.GetString("_Display_JP", resourceCulture);
            }
        }
        
        internal static string _DisplayGraph_EN {
            get {
                return ResourceManager.GetString("_DisplayGraph_EN", resourceCulture);
            }
        }
        
        internal static string _DisplayGraph_JP {
            get {
                return ResourceManager.GetString("_DisplayGraph_JP", resourceCulture);
            }
        }
        
        internal static string _DisplayingGraph_EN {
            get {
                return ResourceManager.GetString("_DisplayingGraph_EN", resourceCulture);
            }
        }
        
        internal static string _DisplayingGraph_JP {
            get {
                return ResourceManager.GetString("_DisplayingGraph_JP", resourceCulture);
            }
        }
        
        internal static string _Division_EN {
            get {
                return ResourceManager.GetString("_Division_EN", resourceCulture);
            }
        }
        
        internal static string _Division_JP {
            get {
                return ResourceManager.GetString("_Division_JP", resourceCulture);
            }
        }
        
        internal static string _EndDate_EN {
            get {
                return ResourceManager.GetString("_EndDate_EN", resourceCulture);
            }
        }
        
        internal static string _EndDate_JP {
            get {
                return ResourceManager.GetString("_EndDate_JP", resourceCulture);
            }
        }
        
        internal static string _EValue_EN {
            get {
                return ResourceManager.GetString("_EValue_EN", resourceCulture);
            }
        }
        
        internal static string _EValue_JP {
            get {
                return ResourceManager.GetString("_EValue_JP", resourceCulture);
            }
        }
        
        internal static string _ExcelOutputCompleted_EN {
            get {
                return ResourceManager.GetString("_ExcelOutputCompleted_EN", resourceCulture);
            }
        }
        
        internal static string _ExcelOutputCompleted_JP {
            get {
                return ResourceManager.GetString("_ExcelOutputCompleted_JP", resourceCulture);
            }
        }
        
        internal static string _ExcelOutputFailed_EN {
            get {
                return ResourceManager.GetString("_ExcelOutputFailed_EN", resourceCulture);
            }
        }
        
        internal static string _ExcelOutputFailed_JP {
            get {
                return ResourceManager.GetString("_ExcelOutputFailed_JP", resourceCulture);
            }
        }
        
        internal static string _Factory_EN {
            get {
                return ResourceManager.GetString("_Factory_EN", resourceCulture);
            }
        }
        
        internal static string _Factory_JP {
            get {
                return ResourceManager.GetString("_Factory_JP", resourceCulture);
            }
        }
        
        internal static string _Gas_EN {
            get {
                return ResourceManager.GetString("_Gas_EN", resourceCulture);
            }
        }
        
        internal static string _Gas_JP {
            get {
                return ResourceManager.GetString("_Gas_JP", resourceCulture);
            }
        }
        
        internal static string _GettingMachineList_EN {
            get {
                return ResourceManager.GetString("_GettingMachineList_EN", resourceCulture);
            }
        }
        
        internal static string _GettingMachineList_JP {
            get {
                return ResourceManager.GetString("_GettingMachineList_JP", resourceCulture);
            }
        }
        
        internal static string _GettingPartsNums_EN {
            get {
                return ResourceManager.GetString("_GettingPartsNums_EN", resourceCulture);
            }
        }
        
        internal static string _GettingPartsNums_JP {
            get {
                return ResourceManager.GetString("_GettingPartsNums_JP", resourceCulture);
            }
        }
        
        internal static string _GettingProcessInformation_EN {
            get {
                return ResourceManager.GetString("_GettingProcessInformation_EN", resourceCulture);
            }
        }
        
        internal static string _GettingProcessInformation_JP {
            get {
                return ResourceManager.GetString("_GettingProcessInformation_JP", resourceCulture);
            }
        }
        
        internal static string _Group_EN {
            get {
                return ResourceManager.GetString("_Group_EN", resourceCulture);
            }
        }
        
        internal static string _Group_JP {
            get {
                return ResourceManager.GetString("_Group_JP", resourceCulture);
            }
        }
        
        internal static string _HeatTreatmentSymbol_EN {
            get {
                return ResourceManager.GetString("_HeatTreatmentSymbol_EN", resourceCulture);
            }
        }
        
        internal static string _HeatTreatmentSymbol_JP {
            get {
                return ResourceManager.GetString("_HeatTreatmentSymbol_JP", resourceCulture);
            }
        }
        
        internal static string _Hypen_EN {
            get {
                return ResourceManager.GetString("_Hypen_EN", resourceCulture);
            }
        }
        
        internal static string _Hypen_JP {
            get {
                return ResourceManager.GetString("_Hypen_JP", resourceCulture);
            }
        }
        
        internal static string _IpAddressTablet_EN {
            get {
                return ResourceManager.GetString("_IpAddressTablet_EN", resourceCulture);
            }
        }
        
        internal static string _IpAddressTablet_JP {
            get {
                return ResourceManager.GetString("_IpAddressTablet_JP", resourceCulture);
            }
        }
        
        internal static string _Line_EN {
            get {
                return ResourceManager.GetString("_Line_EN", resourceCulture);
            }
        }
        
        internal static string _Line_JP {
            get {
                return ResourceManager.GetString("_Line_JP", resourceCulture);
            }
        }
        
        internal static string _LineName_EN {
            get {
                return ResourceManager.GetString("_LineName_EN", resourceCulture);
            }
        }
        
        internal static string _LineName_JP {
            get {
                return ResourceManager.GetString("_LineName_JP", resourceCulture);
            }
        }
        
        internal static string _Location_EN {
            get {
                return ResourceManager.GetString("_Location_EN", resourceCulture);
            }
        }
        
        internal static string _Location_JP {
            get {
                return ResourceManager.GetString("_Location_JP", resourceCulture);
            }
        }
        
        internal static string _LoggerVersion_EN {
            get {
                return ResourceManager.GetString("_LoggerVersion_EN", resourceCulture);
            }
        }
        
        internal static string _LoggerVersion_JP {
            get {
                return ResourceManager.GetString("_LoggerVersion_JP", resourceCulture);
            }
        }
        
        internal static string _LubricationPresence_EN {
            get {
                return ResourceManager.GetString("_LubricationPresence_EN", resourceCulture);
            }
        }
        
        internal static string _LubricationPresence_JP {
            get {
                return ResourceManager.GetString("_LubricationPresence_JP", resourceCulture);
            }
        }
        
        internal static string _Machine_EN {
            get {
                return ResourceManager.GetString("_Machine_EN", resourceCulture);
            }
        }
        
        internal static string _Machine_JP {
            get {
                return ResourceManager.GetString("_Machine_JP", resourceCulture);
            }
        }
        
        internal static string _MachineId_EN {
            get {
                return ResourceManager.GetString("_MachineId_EN", resourceCulture);
            }
        }
        
        internal static string _MachineId_JP {
            get {
                return ResourceManager.GetString("_MachineId_JP", resourceCulture);
            }
        }
        
        internal static string _MachineIdGUID_EN {
            get {
                return ResourceManager.GetString("_MachineIdGUID_EN", resourceCulture);
            }
        }
        
        internal static string _MachineIdGUID_JP {
            get {
                return ResourceManager.GetString("_MachineIdGUID_JP", resourceCulture);
            }
        }
        
        internal static string _MachineInfoNotFound_EN {
            get {
                return ResourceManager.GetString("_MachineInfoNotFound_EN", resourceCulture);
            }
        }
        
        internal static string _MachineInfoNotFound_JP {
            get {
                return ResourceManager.GetString("_MachineInfoNotFound_JP", resourceCulture);
            }
        }
        
        internal static string _MachineListGettingFailed_EN {
            get {
                return ResourceManager.GetString("_MachineListGettingFailed_EN", resourceCulture);
            }
        }
        
        internal static string _MachineListGettingFailed_JP {
            get {
                return ResourceManager.GetString("_MachineListGettingFailed_JP", resourceCulture);
            }
        }
        
        internal static string _MachineMinorType_EN {
            get {
                return ResourceManager.GetString("_MachineMinorType_EN", resourceCulture);
            }
        }
        
        internal static string _MachineMinorType_JP {
            get {
                return ResourceManager.GetString("_MachineMinorType_JP", resourceCulture);
            }
        }
        
        internal static string _MachineName_EN {
            get {
                return ResourceManager.GetString("_MachineName_EN", resourceCulture);
            }
        }
        
        internal static string _MachineName_JP {
            get {
                return ResourceManager.GetString("_MachineName_JP", resourceCulture);
            }
        }
        
        internal static string _MachineType_EN {
            get {
                return ResourceManager.GetString("_MachineType_EN", resourceCulture);
            }
        }
        
        internal static string _MachineType_JP {
            get {
                return ResourceManager.GetString("_MachineType_JP", resourceCulture);
            }
        }
        
        internal static string _MainPrgName_EN {
            get {
                return ResourceManager.GetString("_MainPrgName_EN", resourceCulture);
            }
        }
        
        internal static string _MainPrgName_JP {
            get {
                return ResourceManager.GetString("_MainPrgName_JP", resourceCulture);
            }
        }
        
        internal static string _MainPrgNum_EN {
            get {
                return ResourceManager.GetString("_MainPrgNum_EN", resourceCulture);
            }
        }
        
        internal static string _MainPrgNum_JP {
            get {
                return ResourceManager.GetString("_MainPrgNum_JP", resourceCulture);
            }
        }
        
        internal static string _MainProgram_EN {
            get {
                return ResourceManager.GetString("_MainProgram_EN", resourceCulture);
            }
        }
        
        internal static string _MainProgram_JP {
            get {
                return ResourceManager.GetString("_MainProgram_JP", resourceCulture);
            }
        }
        
        internal static string _Material_EN {
            get {
                return ResourceManager.GetString("_Material_EN", resourceCulture);
            }
        }
        
        internal static string _Material_JP {
            get {
                return ResourceManager.GetString("_Material_JP", resourceCulture);
            }
        }
        
        internal static string _Meiryo_EN {
            get {
                return ResourceManager.GetString("_Meiryo_EN", resourceCulture);
            }
        }
        
        internal static string _Meiryo_JP {
            get {
                return ResourceManager.GetString("_Meiryo_JP", resourceCulture);
            }
        }
        
        internal static string _Name_EN {
            get {
                return ResourceManager.GetString("_Name_EN", resourceCulture);
            }
        }
        
        internal static string _Name_JP {
            get {
                return ResourceManager.GetString("_Name_JP", resourceCulture);
            }
        }
        
        internal static string _Operation_EN {
            get {
                return ResourceManager.GetString("_Operation_EN", resourceCulture);
            }
        }
        
        internal static string _Operation_JP {
            get {
                return ResourceManager.GetString("_Operation_JP", resourceCulture);
            }
        }
        
        internal static string _OperationRate_EN {
            get {
                return ResourceManager.GetString("_OperationRate_EN", resourceCulture);
            }
        }
        
        internal static string _OperationRate_JP {
            get {
                return ResourceManager.GetString("_OperationRate_JP", resourceCulture);
            }
        }
        
        internal static string _OperationStatus_EN {
            get {
                return ResourceManager.GetString("_OperationStatus_EN", resourceCulture);
            }
        }
        
        internal static string _OperationStatus_JP {
            get {
                return ResourceManager.GetString("_OperationStatus_JP", resourceCulture);
            }
        }
        
        internal static string _Output_EN {
            get {
                return ResourceManager.GetString("_Output_EN", resourceCulture);
            }
        }
        
        internal static string _Output_JP {
            get {
                return ResourceManager.GetString("_Output_JP", resourceCulture);
            }
        }
        
        internal static string _OutputExcel_EN {
            get {
                return ResourceManager.GetString("_OutputExcel_EN", resourceCulture);
            }
        }
        
        internal static string _OutputExcel_JP {
            get {
                return ResourceManager.GetString("_OutputExcel_JP", resourceCulture);
            }
        }
        
        internal static string _OutputShortcutFile_EN {
            get {
                return ResourceManager.GetString("_OutputShortcutFile_EN", resourceCulture);
            }
        }
        
        internal static string _OutputShortcutFile_JP {
            get {
                return ResourceManager.GetString("_OutputShortcutFile_JP", resourceCulture);
            }
        }
        
        internal static string _PartsNum_EN {
            get {
                return ResourceManager.GetString("_PartsNum_EN", resourceCulture);
            }
        }
        
        internal static string _PartsNum_JP {
            get {
                return ResourceManager.GetString("_PartsNum_JP", resourceCulture);
            }
        }
        
        internal static string _PcName_EN {
            get {
                return ResourceManager.GetString("_PcName_EN", resourceCulture);
            }
        }
        
        internal static string _PcName_JP {
            get {
                return ResourceManager.GetString("_PcName_JP", resourceCulture);
            }
        }
        
        internal static string _PcTabletName_EN {
            get {
                return ResourceManager.GetString("_PcTabletName_EN", resourceCulture);
            }
        }
        
        internal static string _PcTabletName_JP {
            get {
                return ResourceManager.GetString("_PcTabletName_JP", resourceCulture);
            }
        }
        
        internal static string _Period_EN {
            get {
                return ResourceManager.GetString("_Period_EN", resourceCulture);
            }
        }
        
        internal static string _Period_JP {
            get {
                return ResourceManager.GetString("_Period_JP", resourceCulture);
            }
        }
        
        internal static string _PeriodTarget_EN {
            get {
                return ResourceManager.GetString("_PeriodTarget_EN", resourceCulture);
            }
        }
        
        internal static string _PeriodTarget_JP {
            get {
                return ResourceManager.GetString("_PeriodTarget_JP", resourceCulture);
            }
        }
        
        internal static string _Plan_EN {
            get {
                return ResourceManager.GetString("_Plan_EN", resourceCulture);
            }
        }
        
        internal static string _Plan_JP {
            get {
                return ResourceManager.GetString("_Plan_JP", resourceCulture);
            }
        }
        
        internal static string _PlanNum_EN {
            get {
                return ResourceManager.GetString("_PlanNum_EN", resourceCulture);
            }
        }
        
        internal static string _PlanNum_JP {
            get {
                return ResourceManager.GetString("_PlanNum_JP", resourceCulture);
            }
        }
        
        internal static string _Power_EN {
            get {
                return ResourceManager.GetString("_Power_EN", resourceCulture);
            }
        }
        
        internal static string _Power_JP {
            get {
                return ResourceManager.GetString("_Power_JP", resourceCulture);
            }
        }
        
        internal static string _PowerIntegral_EN {
            get {
                return ResourceManager.GetString("_PowerIntegral_EN", resourceCulture);
            }
        }
        
        internal static string _PowerIntegral_JP {
            get {
                return ResourceManager.GetString("_PowerIntegral_JP", resourceCulture);
            }
        }
        
        internal static string _PowerIntegralMS22_EN {
            get {
                return ResourceManager.GetString("_PowerIntegralMS22_EN", resourceCulture);
            }
        }
        
        internal static string _PowerIntegralMS22_JP {
            get {
                return ResourceManager.GetString("_PowerIntegralMS22_JP", resourceCulture);
            }
        }
        
        internal static string _PowerMS22_EN {
            get {
                return ResourceManager.GetString("_PowerMS22_EN", resourceCulture);
            }
        }
        
        internal static string _PowerMS22_JP {
            get {
                return ResourceManager.GetString("_PowerMS22_JP", resourceCulture);
            }
        }
        
        internal static string _Process_EN {
            get {
                return ResourceManager.GetString("_Process_EN", resourceCulture);
            }
        }
        
        internal static string _Process_JP {
            get {
                return ResourceManager.GetString("_Process_JP", resourceCulture);
            }
        }
        
        internal static string _ProcessEndType_EN {
            get {
                return ResourceManager.GetString("_ProcessEndType_EN", resourceCulture);
            }
        }
        
        internal static string _ProcessEndType_JP {
            get {
                return ResourceManager.GetString("_ProcessEndType_JP", resourceCulture);
            }
        }
        
        internal static string _ProcessIsNotSelected_EN {
            get {
                return ResourceManager.GetString("_ProcessIsNotSelected_EN", resourceCulture);
            }
        }
        
        internal static string _ProcessIsNotSelected_JP {
            get {
                return ResourceManager.GetString("_ProcessIsNotSelected_JP", resourceCulture);
            }
        }
        
        internal static string _ProcessName_EN {
            get {
                return ResourceManager.GetString("_ProcessName_EN", resourceCulture);
            }
        }
        
        internal static string _ProcessName_JP {
            get {
                return ResourceManager.GetString("_ProcessName_JP", resourceCulture);
            }
        }
        
        internal static string _ProductionEfficiency_EN {
            get {
                return ResourceManager.GetString("_ProductionEfficiency_EN", resourceCulture);
            }
        }
        
        internal static string _ProductionEfficiency_JP {
            get {
                return ResourceManager.GetString("_ProductionEfficiency_JP", resourceCulture);
            }
        }
        
        internal static string _RedrawingGraph_EN {
            get {
                return ResourceManager.GetString("_RedrawingGraph_EN", resourceCulture);
            }
        }
        
        internal static string _RedrawingGraph_JP {
            get {
                return ResourceManager.GetString("_RedrawingGraph_JP", resourceCulture);
            }
        }
        
        internal static string _Reset_EN {
            get {
                return ResourceManager.GetString("_Reset_EN", resourceCulture);
            }
        }
        
        internal static string _Reset_JP {
            get {
                return ResourceManager.GetString("_Reset_JP", resourceCulture);
            }
        }
        
        internal static string _Search40Rate_EN {
            get {
                return ResourceManager.GetString("_Search40Rate_EN", resourceCulture);
            }
        }
        
        internal static string _Search40Rate_JP {
            get {
                return ResourceManager.GetString("_Search40Rate_JP", resourceCulture);
            }
        }
        
        internal static string _SearchCondition_EN {
            get {
                return ResourceManager.GetString("_SearchCondition_EN", resourceCulture);
            }
        }
        
        internal static string _SearchCondition_JP {
            get {
                return ResourceManager.GetString("_SearchCondition_JP", resourceCulture);
            }
        }
        
        internal static string _Select_EN {
            get {
                return ResourceManager.GetString("_Select_EN", resourceCulture);
            }
        }
        
        internal static string _Select_JP {
            get {
                return ResourceManager.GetString("_Select_JP", resourceCulture);
            }
        }
        
        internal static string _SelectedMachines_EN {
            get {
                return ResourceManager.GetString("_SelectedMachines_EN", resourceCulture);
            }
        }
        
        internal static string _SelectedMachines_JP {
            get {
                return ResourceManager.GetString("_SelectedMachines_JP", resourceCulture);
            }
        }
        
        internal static string _SelectMachine_EN {
            get {
                return ResourceManager.GetString("_SelectMachine_EN", resourceCulture);
            }
        }
        
        internal static string _SelectMachine_JP {
            get {
                return ResourceManager.GetString("_SelectMachine_JP", resourceCulture);
            }
        }
        
        internal static string _SelectMachineList_EN {
            get {
                return ResourceManager.GetString("_SelectMachineList_EN", resourceCulture);
            }
        }
        
        internal static string _SelectMachineList_JP {
            get {
                return ResourceManager.GetString("_SelectMachineList_JP", resourceCulture);
            }
        }
        
        internal static string _StartDate_EN {
            get {
                return ResourceManager.GetString("_StartDate_EN", resourceCulture);
            }
        }
        
        internal static string _StartDate_JP {
            get {
                return ResourceManager.GetString("_StartDate_JP", resourceCulture);
            }
        }
        
        internal static string _StopReason_EN {
            get {
                return ResourceManager.GetString("_StopReason_EN", resourceCulture);
            }
        }
        
        internal static string _StopReason_JP {
            get {
                return ResourceManager.GetString("_StopReason_JP", resourceCulture);
            }
        }
        
        internal static string _Straight_EN {
            get {
                return ResourceManager.GetString("_Straight_EN", resourceCulture);
            }
        }
        
        internal static string _Straight_JP {
            get {
                return ResourceManager.GetString("_Straight_JP", resourceCulture);
            }
        }
        
        internal static string _Substrate_EN {
            get {
                return ResourceManager.GetString("_Substrate_EN", resourceCulture);
            }
        }
        
        internal static string _Substrate_JP {
            get {
                return ResourceManager.GetString("_Substrate_JP", resourceCulture);
            }
        }
        
        internal static string _System_EN {
            get {
                return ResourceManager.GetString("_System_EN", resourceCulture);
            }
        }
        
        internal static string _System_JP {
            get {
                return ResourceManager.GetString("_System_JP", resourceCulture);
            }
        }
        
        internal static string _SystemNo_EN {
            get {
                return ResourceManager.GetString("_SystemNo_EN", resourceCulture);
            }
        }
        
        internal static string _SystemNo_JP {
            get {
                return ResourceManager.GetString("_SystemNo_JP", resourceCulture);
            }
        }
        
        internal static string _SystemNum_EN {
            get {
                return ResourceManager.GetString("_SystemNum_EN", resourceCulture);
            }
        }
        
        internal static string _SystemNum_JP {
            get {
                return ResourceManager.GetString("_SystemNum_JP", resourceCulture);
            }
        }
        
        internal static string _TermsCancel_EN {
            get {
                return ResourceManager.GetString("_TermsCancel_EN", resourceCulture);
            }
        }
        
        internal static string _TermsCancel_JP {
            get {
                return ResourceManager.GetString("_TermsCancel_JP", resourceCulture);
            }
        }
        
        internal static string _Time_EN {
            get {
                return ResourceManager.GetString("_Time_EN", resourceCulture);
            }
        }
        
        internal static string _Time_JP {
            get {
                return ResourceManager.GetString("_Time_JP", resourceCulture);
            }
        }
        
        internal static string _TimeMinute_EN {
            get {
                return ResourceManager.GetString("_TimeMinute_EN", resourceCulture);
            }
        }
        
        internal static string _TimeMinute_JP {
            get {
                return ResourceManager.GetString("_TimeMinute_JP", resourceCulture);
            }
        }
        
        internal static string _TimePer_EN {
            get {
                return ResourceManager.GetString("_TimePer_EN", resourceCulture);
            }
        }
        
        internal static string _TimePer_JP {
            get {
                return ResourceManager.GetString("_TimePer_JP", resourceCulture);
            }
        }
        
        internal static string _Tool_EN {
            get {
                return ResourceManager.GetString("_Tool_EN", resourceCulture);
            }
        }
        
        internal static string _Tool_JP {
            get {
                return ResourceManager.GetString("_Tool_JP", resourceCulture);
            }
        }
        
        internal static string _ToolDiameter_EN {
            get {
                return ResourceManager.GetString("_ToolDiameter_EN", resourceCulture);
            }
        }
        
        internal static string _ToolDiameter_JP {
            get {
                return ResourceManager.GetString("_ToolDiameter_JP", resourceCulture);
            }
        }
        
        internal static string _ToolId_EN {
            get {
                return ResourceManager.GetString("_ToolId_EN", resourceCulture);
            }
        }
        
        internal static string _ToolId_JP {
            get {
                return ResourceManager.GetString("_ToolId_JP", resourceCulture);
            }
        }
        
        internal static string _ToolMajorCategory_EN {
            get {
                return ResourceManager.GetString("_ToolMajorCategory_EN", resourceCulture);
            }
        }
        
        internal static string _ToolMajorCategory_JP {
            get {
                return ResourceManager.GetString("_ToolMajorCategory_JP", resourceCulture);
            }
        }
        
        internal static string _ToolMinorCategory_EN {
            get {
                return ResourceManager.GetString("_ToolMinorCategory_EN", resourceCulture);
            }
        }
        
        internal static string _ToolMinorCategory_JP {
            get {
                return ResourceManager.GetString("_ToolMinorCategory_JP", resourceCulture);
            }
        }
        
        internal static string _ToolName_EN {
            get {
                return ResourceManager.GetString("_ToolName_EN", resourceCulture);
            }
        }
        
        internal static string _ToolName_JP {
            get {
                return ResourceManager.GetString("_ToolName_JP", resourceCulture);
            }
        }
        
        internal static string _ToolNum_EN {
            get {
                return ResourceManager.GetString("_ToolNum_EN", resourceCulture);
            }
        }
        
        internal static string _ToolNum_JP {
            get {
                return ResourceManager.GetString("_ToolNum_JP", resourceCulture);
            }
        }
        
        internal static string _ToolType_EN {
            get {
                return ResourceManager.GetString("_ToolType_EN", resourceCulture);
            }
        }
        
        internal static string _ToolType_JP {
            get {
                return ResourceManager.GetString("_ToolType_JP", resourceCulture);
            }
        }
        
        internal static string _TorquePresence_EN {
            get {
                return ResourceManager.GetString("_TorquePresence_EN", resourceCulture);
            }
        }
        
        internal static string _TorquePresence_JP {
            get {
                return ResourceManager.GetString("_TorquePresence_JP", resourceCulture);
            }
        }
        
        internal static string _Update_EN {
            get {
                return ResourceManager.GetString("_Update_EN", resourceCulture);
            }
        }
        
        internal static string _Update_JP {
            get {
                return ResourceManager.GetString("_Update_JP", resourceCulture);
            }
        }
        
        internal static string _Warning_EN {
            get {
                return ResourceManager.GetString("_Warning_EN", resourceCulture);
            }
        }
        
        internal static string _Warning_JP {
            get {
                return ResourceManager.GetString("_Warning_JP", resourceCulture);
            }
        }
        
        internal static string _WaveDash_EN {
            get {
                return ResourceManager.GetString("_WaveDash_EN", resourceCulture);
            }
        }
        
        internal static string _WaveDash_JP {
            get {
                return ResourceManager.GetString("_WaveDash_JP", resourceCulture);
            }
        }
        
        internal static string _WeldingAmount_EN {
            get {
                return ResourceManager.GetString("_WeldingAmount_EN", resourceCulture);
            }
        }
        
        internal static string _WeldingAmount_JP {
            get {
                return ResourceManager.GetString("_WeldingAmount_JP", resourceCulture);
            }
        }
        
        internal static string _WirelessIpAddress_EN {
            get {
                return ResourceManager.GetString("_WirelessIpAddress_EN", resourceCulture);
            }
        }
        
        internal static string _WirelessIpAddress_JP {
            get {
                return ResourceManager.GetString("_WirelessIpAddress_JP", resourceCulture);
            }
        }
        
        internal static string _WorkerId_EN {
            get {
                return ResourceManager.GetString("_WorkerId_EN", resourceCulture);
            }
        }
        
        internal static string _WorkerId_JP {
            get {
                return ResourceManager.GetString("_WorkerId_JP", resourceCulture);
            }
        }
        
        internal static string _WorkId_EN {
            get {
                return ResourceManager.GetString("_WorkId_EN", resourceCulture);
            }
        }
        
        internal static string _WorkId_JP {
            get {
                return ResourceManager.GetString("_WorkId_JP", resourceCulture);
            }
        }
        
        internal static string _WorkName_EN {
            get {
                return ResourceManager.GetString("_WorkName_EN", resourceCulture);
            }
        }
        
        internal static string _WorkName_JP {
            get {
                return ResourceManager.GetString("_WorkName_JP", resourceCulture);
            }
        }
        
        internal static string _WorkPartNumber_EN {
            get {
                return ResourceManager.GetString("_WorkPartNumber_EN", resourceCulture);
            }
        }
        
        internal static string _WorkPartNumber_JP {
            get {
                return ResourceManager.GetString("_WorkPartNumber_JP", resourceCulture);
            }
        }
        
        internal static string CutPathGraphOverlayForm_1_EN {
            get {
                return ResourceManager.GetString("CutPathGraphOverlayForm_1_EN", resourceCulture);
            }
        }
        
        internal static string CutPathGraphOverlayForm_1_JP {
            get {
                return ResourceManager.GetString("CutPathGraphOverlayForm_1_JP", resourceCulture);
            }
        }
        
        internal static string CutPathGraphOverlayForm_2_EN {
            get {
                return ResourceManager.GetString("CutPathGraphOverlayForm_2_EN", resourceCulture);
            }
        }
        
        internal static string CutPathGraphOverlayForm_2_JP {
            get {
                return ResourceManager.GetString("CutPathGraphOverlayForm_2_JP", resourceCulture);
            }
        }
        
        internal static string CutPathGraphOverlayForm_3_EN {
            get {
                return ResourceManager.GetString("CutPathGraphOverlayForm_3_EN", resourceCulture);
            }
        }
        
        internal static string CutPathGraphOverlayForm_3_JP {
            get {
                return ResourceManager.GetString("CutPathGraphOverlayForm_3_JP", resourceCulture);
            }
        }
        
        internal static string CutPathGraphOverlayForm_4_EN {
            get {
                return ResourceManager.GetString("CutPathGraphOverlayForm_4_EN", resourceCulture);
            }
        }
        
        internal static string CutPathGraphOverlayForm_4_JP {
            get {
                return ResourceManager.GetString("CutPathGraphOverlayForm_4_JP", resourceCulture);
            }
        }
        
        internal static string CutPathGraphOverlayForm_5_EN {
            get {
                return ResourceManager.GetString("CutPathGraphOverlayForm_5_EN", resourceCulture);
            }
        }
        
        internal static string CutPathGraphOverlayForm_5_JP {
            get {
                return ResourceManager.GetString("CutPathGraphOverlayForm_5_JP", resourceCulture);
            }
        }
        
        internal static string CutPathGraphOverlayForm_6_EN {
            get {
                return ResourceManager.GetString("CutPathGraphOverlayForm_6_EN", resourceCulture);
            }
        }
        
        internal static string CutPathGraphOverlayForm_6_JP {
            get {
                return ResourceManager.GetString("CutPathGraphOverlayForm_6_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_1_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_1_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_1_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_1_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_10_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_10_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_10_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_10_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_11_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_11_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_11_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_11_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_12_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_12_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_12_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_12_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_13_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_13_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_13_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_13_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_14_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_14_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_14_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_14_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_15_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_15_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_15_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_15_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_16_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_16_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_16_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_16_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_17_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_17_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_17_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_17_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_18_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_18_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_18_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_18_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_19_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_19_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_19_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_19_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_2_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_2_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_2_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_2_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_20_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_20_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_20_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_20_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_21_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_21_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_21_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_21_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_22_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_22_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_22_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_22_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_23_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_23_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_23_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_23_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_24_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_24_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_24_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_24_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_25_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_25_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_25_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_25_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_26_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_26_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_26_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_26_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_27_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_27_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_27_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_27_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_28_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_28_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_28_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_28_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_29_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_29_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_29_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_29_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_3_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_3_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_3_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_3_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_30_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_30_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_30_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_30_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_31_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_31_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_31_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_31_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_32_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_32_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_32_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_32_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_33_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_33_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_33_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_33_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_34_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_34_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_34_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_34_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_35_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_35_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_35_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_35_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_36_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_36_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_36_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_36_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_37_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_37_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_37_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_37_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_38_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_38_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_38_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_38_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_39_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_39_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_39_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_39_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_4_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_4_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_4_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_4_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_40_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_40_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_40_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_40_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_41_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_41_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_41_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_41_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_42_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_42_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_42_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_42_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_43_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_43_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_43_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_43_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_44_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_44_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_44_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_44_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_45_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_45_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_45_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_45_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_46_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_46_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_46_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_46_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_47_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_47_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_47_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_47_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_48_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_48_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_48_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_48_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_49_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_49_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_49_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_49_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_5_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_5_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_5_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_5_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_50_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_50_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_50_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_50_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_51_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_51_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_51_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_51_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_52_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_52_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_52_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_52_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_53_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_53_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_53_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_53_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_54_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_54_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_54_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_54_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_55_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_55_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_55_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_55_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_56_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_56_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_56_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_56_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_57_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_57_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_57_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_57_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_58_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_58_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_58_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_58_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_59_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_59_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_59_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_59_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_6_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_6_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_6_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_6_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_60_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_60_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_60_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_60_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_61_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_61_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_61_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_61_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_62_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_62_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_62_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_62_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_63_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_63_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_63_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_63_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_64_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_64_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_64_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_64_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_65_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_65_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_65_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_65_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_66_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_66_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_66_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_66_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_67_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_67_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_67_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_67_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_68_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_68_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_68_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_68_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_69_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_69_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_69_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_69_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_7_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_7_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_7_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_7_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_70_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_70_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_70_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_70_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_71_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_71_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_71_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_71_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_72_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_72_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_72_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_72_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_73_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_73_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_73_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_73_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_74_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_74_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_74_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_74_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_75_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_75_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_75_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_75_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_8_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_8_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_8_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_8_JP", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_9_EN {
            get {
                return ResourceManager.GetString("CutResultOverlay_9_EN", resourceCulture);
            }
        }
        
        internal static string CutResultOverlay_9_JP {
            get {
                return ResourceManager.GetString("CutResultOverlay_9_JP", resourceCulture);
            }
        }
        
        internal static string GraphConfigForm_1_EN {
            get {
                return ResourceManager.GetString("GraphConfigForm_1_EN", resourceCulture);
            }
        }
        
        internal static string GraphConfigForm_1_JP {
            get {
                return ResourceManager.GetString("GraphConfigForm_1_JP", resourceCulture);
            }
        }
        
        internal static string GraphConfigForm_2_EN {
            get {
                return ResourceManager.GetString("GraphConfigForm_2_EN", resourceCulture);
            }
        }
        
        internal static string GraphConfigForm_2_JP {
            get {
                return ResourceManager.GetString("GraphConfigForm_2_JP", resourceCulture);
            }
        }
        
        internal static string GraphConfigForm_3_EN {
            get {
                return ResourceManager.GetString("GraphConfigForm_3_EN", resourceCulture);
            }
        }
        
        internal static string GraphConfigForm_3_JP {
            get {
                return ResourceManager.GetString("GraphConfigForm_3_JP", resourceCulture);
            }
        }
        
        internal static string GraphConfigForm_4_EN {
            get {
                return ResourceManager.GetString("GraphConfigForm_4_EN", resourceCulture);
            }
        }
        
        internal static string GraphConfigForm_4_JP {
            get {
                return ResourceManager.GetString("GraphConfigForm_4_JP", resourceCulture);
            }
        }
        
        internal static string GraphConfigForm_5_EN {
            get {
                return ResourceManager.GetString("GraphConfigForm_5_EN", resourceCulture);
            }
        }
        
        internal static string GraphConfigForm_5_JP {
            get {
                return ResourceManager.GetString("GraphConfigForm_5_JP", resourceCulture);
            }
        }
        
        internal static string GraphConfigForm_6_EN {
            get {
                return ResourceManager.GetString("GraphConfigForm_6_EN", resourceCulture);
            }
        }
        
        internal static string GraphConfigForm_6_JP {
            get {
                return ResourceManager.GetString("GraphConfigForm_6_JP", resourceCulture);
            }
        }
        
        internal static string HighSamplingFuncs_1_EN {
            get {
                return ResourceManager.GetString("HighSamplingFuncs_1_EN", resourceCulture);
            }
        }
        
        internal static string HighSamplingFuncs_1_JP {
            get {
                return ResourceManager.GetString("HighSamplingFuncs_1_JP", resourceCulture);
            }
        }
        
        internal static string HighSamplingFuncs_2_EN {
            get {
                return ResourceManager.GetString("HighSamplingFuncs_2_EN", resourceCulture);
            }
        }
        
        internal static string HighSamplingFuncs_2_JP {
            get {
                return ResourceManager.GetString("HighSamplingFuncs_2_JP", resourceCulture);
            }
        }
        
        internal static string HighSamplingFuncs_3_EN {
            get {
                return ResourceManager.GetString("HighSamplingFuncs_3_EN", resourceCulture);
            }
        }
        
        internal static string HighSamplingFuncs_3_JP {
            get {
                return ResourceManager.GetString("HighSamplingFuncs_3_JP", resourceCulture);
            }
        }
        
        internal static string HighSamplingFuncs_4_EN {
            get {
                return ResourceManager.GetString("HighSamplingFuncs_4_EN", resourceCulture);
            }
        }
        
        internal static string HighSamplingFuncs_4_JP {
            get {
                return ResourceManager.GetString("HighSamplingFuncs_4_JP", resourceCulture);
            }
        }
        
        internal static string ViewerPlugin_1_EN {
            get {
                return ResourceManager.GetString("ViewerPlugin_1_EN", resourceCulture);
            }
        }
        
        internal static string ViewerPlugin_1_JP {
            get {
                return ResourceManager.GetString("ViewerPlugin_1_JP", resourceCulture);
            }
        }
        
        internal static string ViewerPlugin_2_EN {
            get {
                return ResourceManager.GetString("ViewerPlugin_2_EN", resourceCulture);
            }
        }
        
        internal static string ViewerPlugin_2_JP {
            get {
                return ResourceManager.GetString("ViewerPlugin_2_JP", resourceCulture);
            }
        }
    }
}
