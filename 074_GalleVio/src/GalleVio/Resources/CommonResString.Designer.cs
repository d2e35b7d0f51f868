namespace GalleVio.Resources {
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    internal partial class CommonResString {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        internal CommonResString() {
        }

        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("GalleVio.Resources.CommonResString", typeof(CommonResString).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }

        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }

        internal static string _Complete_EN => ResourceManager.GetString("_Complete_EN", resourceCulture);
        internal static string _Complete_JP => ResourceManager.GetString("_Complete_JP", resourceCulture);
        internal static string _Contents_EN => ResourceManager.GetString("_Contents_EN", resourceCulture);
        internal static string _Contents_JP => ResourceManager.GetString("_Contents_JP", resourceCulture);
        internal static string _Day_EN => ResourceManager.GetString("_Day_EN", resourceCulture);
        internal static string _Day_JP => ResourceManager.GetString("_Day_JP", resourceCulture);
        internal static string _Machinery_EN => ResourceManager.GetString("_Machinery_EN", resourceCulture);
        internal static string _Machinery_JP => ResourceManager.GetString("_Machinery_JP", resourceCulture);
        internal static string _Manual_EN => ResourceManager.GetString("_Manual_EN", resourceCulture);
        internal static string _Manual_JP => ResourceManager.GetString("_Manual_JP", resourceCulture);
        internal static string _Month_EN => ResourceManager.GetString("_Month_EN", resourceCulture);
        internal static string _Month_JP => ResourceManager.GetString("_Month_JP", resourceCulture);
        internal static string _None_EN => ResourceManager.GetString("_None_EN", resourceCulture);
        internal static string _None_JP => ResourceManager.GetString("_None_JP", resourceCulture);
        internal static string _NoPhotoHistorySelected_EN => ResourceManager.GetString("_NoPhotoHistorySelected_EN", resourceCulture);
        internal static string _NoPhotoHistorySelected_JP => ResourceManager.GetString("_NoPhotoHistorySelected_JP", resourceCulture);
        internal static string AbnormalChipFragPrgInfo_1_EN => ResourceManager.GetString("AbnormalChipFragPrgInfo_1_EN", resourceCulture);
        internal static string AbnormalChipFragPrgInfo_1_JP => ResourceManager.GetString("AbnormalChipFragPrgInfo_1_JP", resourceCulture);
        internal static string AccountAttributeType_1_EN => ResourceManager.GetString("AccountAttributeType_1_EN", resourceCulture);
        internal static string AccountAttributeType_1_JP => ResourceManager.GetString("AccountAttributeType_1_JP", resourceCulture);
        internal static string AccountAttributeType_2_EN => ResourceManager.GetString("AccountAttributeType_2_EN", resourceCulture);
        internal static string AccountAttributeType_2_JP => ResourceManager.GetString("AccountAttributeType_2_JP", resourceCulture);
        internal static string AccountAttributeType_3_EN => ResourceManager.GetString("AccountAttributeType_3_EN", resourceCulture);
        internal static string AccountAttributeType_3_JP => ResourceManager.GetString("AccountAttributeType_3_JP", resourceCulture);
        internal static string AccountAttributeType_4_EN => ResourceManager.GetString("AccountAttributeType_4_EN", resourceCulture);
        internal static string AccountAttributeType_4_JP => ResourceManager.GetString("AccountAttributeType_4_JP", resourceCulture);
        internal static string AccountAttributeType_5_EN => ResourceManager.GetString("AccountAttributeType_5_EN", resourceCulture);
        internal static string AccountAttributeType_5_JP => ResourceManager.GetString("AccountAttributeType_5_JP", resourceCulture);
        internal static string AdminInfo_1_EN => ResourceManager.GetString("AdminInfo_1_EN", resourceCulture);
        internal static string AdminInfo_1_JP => ResourceManager.GetString("AdminInfo_1_JP", resourceCulture);
        internal static string AdminInfo_2_EN => ResourceManager.GetString("AdminInfo_2_EN", resourceCulture);
        internal static string AdminInfo_2_JP => ResourceManager.GetString("AdminInfo_2_JP", resourceCulture);
        internal static string AdminInfo_3_EN => ResourceManager.GetString("AdminInfo_3_EN", resourceCulture);
        internal static string AdminInfo_3_JP => ResourceManager.GetString("AdminInfo_3_JP", resourceCulture);
        internal static string AdminInfo_4_EN => ResourceManager.GetString("AdminInfo_4_EN", resourceCulture);
        internal static string AdminInfo_4_JP => ResourceManager.GetString("AdminInfo_4_JP", resourceCulture);
        internal static string AdminInfo_5_EN => ResourceManager.GetString("AdminInfo_5_EN", resourceCulture);
        internal static string AdminInfo_5_JP => ResourceManager.GetString("AdminInfo_5_JP", resourceCulture);
        internal static string AdminInfo_6_EN => ResourceManager.GetString("AdminInfo_6_EN", resourceCulture);
        internal static string AdminInfo_6_JP => ResourceManager.GetString("AdminInfo_6_JP", resourceCulture);
        internal static string AggregateType_1_EN => ResourceManager.GetString("AggregateType_1_EN", resourceCulture);
        internal static string AggregateType_1_JP => ResourceManager.GetString("AggregateType_1_JP", resourceCulture);
        internal static string AggregateType_2_EN => ResourceManager.GetString("AggregateType_2_EN", resourceCulture);
        internal static string AggregateType_2_JP => ResourceManager.GetString("AggregateType_2_JP", resourceCulture);
        internal static string AggregateType_3_EN => ResourceManager.GetString("AggregateType_3_EN", resourceCulture);
        internal static string AggregateType_3_JP => ResourceManager.GetString("AggregateType_3_JP", resourceCulture);
        internal static string AggregateType_4_EN => ResourceManager.GetString("AggregateType_4_EN", resourceCulture);
        internal static string AggregateType_4_JP => ResourceManager.GetString("AggregateType_4_JP", resourceCulture);
        internal static string AiAlarmResultType_1_EN => ResourceManager.GetString("AiAlarmResultType_1_EN", resourceCulture);
        internal static string AiAlarmResultType_1_JP => ResourceManager.GetString("AiAlarmResultType_1_JP", resourceCulture);
        internal static string AiAlarmResultType_2_EN => ResourceManager.GetString("AiAlarmResultType_2_EN", resourceCulture);
        internal static string AiAlarmResultType_2_JP => ResourceManager.GetString("AiAlarmResultType_2_JP", resourceCulture);
        internal static string AiAutoRecreateConfig_1_EN => ResourceManager.GetString("AiAutoRecreateConfig_1_EN", resourceCulture);
        internal static string AiAutoRecreateConfig_1_JP => ResourceManager.GetString("AiAutoRecreateConfig_1_JP", resourceCulture);
        internal static string AiAutoRecreateConfig_2_EN => ResourceManager.GetString("AiAutoRecreateConfig_2_EN", resourceCulture);
        internal static string AiAutoRecreateConfig_2_JP => ResourceManager.GetString("AiAutoRecreateConfig_2_JP", resourceCulture);
        internal static string AiAutoRecreateConfig_3_EN => ResourceManager.GetString("AiAutoRecreateConfig_3_EN", resourceCulture);
        internal static string AiAutoRecreateConfig_3_JP => ResourceManager.GetString("AiAutoRecreateConfig_3_JP", resourceCulture);
        internal static string AiAutoRecreateConfig_4_EN => ResourceManager.GetString("AiAutoRecreateConfig_4_EN", resourceCulture);
        internal static string AiAutoRecreateConfig_4_JP => ResourceManager.GetString("AiAutoRecreateConfig_4_JP", resourceCulture);
        internal static string AiAutoRecreateConfig_5_EN => ResourceManager.GetString("AiAutoRecreateConfig_5_EN", resourceCulture);
        internal static string AiAutoRecreateConfig_5_JP => ResourceManager.GetString("AiAutoRecreateConfig_5_JP", resourceCulture);
        internal static string AiAutoRecreateConfig_6_EN => ResourceManager.GetString("AiAutoRecreateConfig_6_EN", resourceCulture);
        internal static string AiAutoRecreateConfig_6_JP => ResourceManager.GetString("AiAutoRecreateConfig_6_JP", resourceCulture);
        internal static string AutoLearningInfo_1_EN => ResourceManager.GetString("AutoLearningInfo_1_EN", resourceCulture);
        internal static string AutoLearningInfo_1_JP => ResourceManager.GetString("AutoLearningInfo_1_JP", resourceCulture);
        internal static string AutoLearningInfo_2_EN => ResourceManager.GetString("AutoLearningInfo_2_EN", resourceCulture);
        internal static string AutoLearningInfo_2_JP => ResourceManager.GetString("AutoLearningInfo_2_JP", resourceCulture);
        internal static string AutoLearningInfo_3_EN => ResourceManager.GetString("AutoLearningInfo_3_EN", resourceCulture);
        internal static string AutoLearningInfo_3_JP => ResourceManager.GetString("AutoLearningInfo_3_JP", resourceCulture);
        internal static string AutoLearningInfo_4_EN => ResourceManager.GetString("AutoLearningInfo_4_EN", resourceCulture);
        internal static string AutoLearningInfo_4_JP => ResourceManager.GetString("AutoLearningInfo_4_JP", resourceCulture);
        internal static string AxisType_1_EN => ResourceManager.GetString("AxisType_1_EN", resourceCulture);
        internal static string AxisType_1_JP => ResourceManager.GetString("AxisType_1_JP", resourceCulture);
        internal static string AxisType_2_EN => ResourceManager.GetString("AxisType_2_EN", resourceCulture);
        internal static string AxisType_2_JP => ResourceManager.GetString("AxisType_2_JP", resourceCulture);
        internal static string AxisType_3_EN => ResourceManager.GetString("AxisType_3_EN", resourceCulture);
        internal static string AxisType_3_JP => ResourceManager.GetString("AxisType_3_JP", resourceCulture);
        internal static string AxisType_4_EN => ResourceManager.GetString("AxisType_4_EN", resourceCulture);
        internal static string AxisType_4_JP => ResourceManager.GetString("AxisType_4_JP", resourceCulture);
        internal static string AxisType_5_EN => ResourceManager.GetString("AxisType_5_EN", resourceCulture);
        internal static string AxisType_5_JP => ResourceManager.GetString("AxisType_5_JP", resourceCulture);
        internal static string AxisType_6_EN => ResourceManager.GetString("AxisType_6_EN", resourceCulture);
        internal static string AxisType_6_JP => ResourceManager.GetString("AxisType_6_JP", resourceCulture);
        internal static string AxisType_7_EN => ResourceManager.GetString("AxisType_7_EN", resourceCulture);
        internal static string AxisType_7_JP => ResourceManager.GetString("AxisType_7_JP", resourceCulture);
        internal static string CauseClassification_1_EN => ResourceManager.GetString("CauseClassification_1_EN", resourceCulture);
        internal static string CauseClassification_1_JP => ResourceManager.GetString("CauseClassification_1_JP", resourceCulture);
        internal static string CauseClassification_2_EN => ResourceManager.GetString("CauseClassification_2_EN", resourceCulture);
        internal static string CauseClassification_2_JP => ResourceManager.GetString("CauseClassification_2_JP", resourceCulture);
        internal static string CauseClassification_3_EN => ResourceManager.GetString("CauseClassification_3_EN", resourceCulture);
        internal static string CauseClassification_3_JP => ResourceManager.GetString("CauseClassification_3_JP", resourceCulture);
        internal static string ChatThread_1_EN => ResourceManager.GetString("ChatThread_1_EN", resourceCulture);
        internal static string ChatThread_1_JP => ResourceManager.GetString("ChatThread_1_JP", resourceCulture);
        internal static string ChipDetectionConfig_1_EN => ResourceManager.GetString("ChipDetectionConfig_1_EN", resourceCulture);
        internal static string ChipDetectionConfig_1_JP => ResourceManager.GetString("ChipDetectionConfig_1_JP", resourceCulture);
        internal static string ChipDetectionConfig_2_EN => ResourceManager.GetString("ChipDetectionConfig_2_EN", resourceCulture);
        internal static string ChipDetectionConfig_2_JP => ResourceManager.GetString("ChipDetectionConfig_2_JP", resourceCulture);
        internal static string ChipFragAutoTuneState_1_EN => ResourceManager.GetString("ChipFragAutoTuneState_1_EN", resourceCulture);
        internal static string ChipFragAutoTuneState_1_JP => ResourceManager.GetString("ChipFragAutoTuneState_1_JP", resourceCulture);
        internal static string ChipFragAutoTuneState_10_EN => ResourceManager.GetString("ChipFragAutoTuneState_10_EN", resourceCulture);
        internal static string ChipFragAutoTuneState_10_JP => ResourceManager.GetString("ChipFragAutoTuneState_10_JP", resourceCulture);
        internal static string ChipFragAutoTuneState_11_EN => ResourceManager.GetString("ChipFragAutoTuneState_11_EN", resourceCulture);
        internal static string ChipFragAutoTuneState_11_JP => ResourceManager.GetString("ChipFragAutoTuneState_11_JP", resourceCulture);
        internal static string ChipFragAutoTuneState_12_EN => ResourceManager.GetString("ChipFragAutoTuneState_12_EN", resourceCulture);
        internal static string ChipFragAutoTuneState_12_JP => ResourceManager.GetString("ChipFragAutoTuneState_12_JP", resourceCulture);
        internal static string ChipFragAutoTuneState_13_EN => ResourceManager.GetString("ChipFragAutoTuneState_13_EN", resourceCulture);
        internal static string ChipFragAutoTuneState_13_JP => ResourceManager.GetString("ChipFragAutoTuneState_13_JP", resourceCulture);
        internal static string ChipFragAutoTuneState_14_EN => ResourceManager.GetString("ChipFragAutoTuneState_14_EN", resourceCulture);
        internal static string ChipFragAutoTuneState_14_JP => ResourceManager.GetString("ChipFragAutoTuneState_14_JP", resourceCulture);
        internal static string ChipFragAutoTuneState_15_EN => ResourceManager.GetString("ChipFragAutoTuneState_15_EN", resourceCulture);
        internal static string ChipFragAutoTuneState_15_JP => ResourceManager.GetString("ChipFragAutoTuneState_15_JP", resourceCulture);
        internal static string ChipFragAutoTuneState_16_EN => ResourceManager.GetString("ChipFragAutoTuneState_16_EN", resourceCulture);
        internal static string ChipFragAutoTuneState_16_JP => ResourceManager.GetString("ChipFragAutoTuneState_16_JP", resourceCulture);
        internal static string ChipFragAutoTuneState_2_EN => ResourceManager.GetString("ChipFragAutoTuneState_2_EN", resourceCulture);
        internal static string ChipFragAutoTuneState_2_JP => ResourceManager.GetString("ChipFragAutoTuneState_2_JP", resourceCulture);
        internal static string ChipFragAutoTuneState_3_EN => ResourceManager.GetString("ChipFragAutoTuneState_3_EN", resourceCulture);
        internal static string ChipFragAutoTuneState_3_JP => ResourceManager.GetString("ChipFragAutoTuneState_3_JP", resourceCulture);
        internal static string ChipFragAutoTuneState_4_EN => ResourceManager.GetString("ChipFragAutoTuneState_4_EN", resourceCulture);
        internal static string ChipFragAutoTuneState_4_JP => ResourceManager.GetString("ChipFragAutoTuneState_4_JP", resourceCulture);
        internal static string ChipFragAutoTuneState_5_EN => ResourceManager.GetString("ChipFragAutoTuneState_5_EN", resourceCulture);
        internal static string ChipFragAutoTuneState_5_JP => ResourceManager.GetString("ChipFragAutoTuneState_5_JP", resourceCulture);
        internal static string ChipFragAutoTuneState_6_EN => ResourceManager.GetString("ChipFragAutoTuneState_6_EN", resourceCulture);
        internal static string ChipFragAutoTuneState_6_JP => ResourceManager.GetString("ChipFragAutoTuneState_6_JP", resourceCulture);
        internal static string ChipFragAutoTuneState_7_EN => ResourceManager.GetString("ChipFragAutoTuneState_7_EN", resourceCulture);
        internal static string ChipFragAutoTuneState_7_JP => ResourceManager.GetString("ChipFragAutoTuneState_7_JP", resourceCulture);
        internal static string ChipFragAutoTuneState_8_EN => ResourceManager.GetString("ChipFragAutoTuneState_8_EN", resourceCulture);
        internal static string ChipFragAutoTuneState_8_JP => ResourceManager.GetString("ChipFragAutoTuneState_8_JP", resourceCulture);
        internal static string ChipFragAutoTuneState_9_EN => ResourceManager.GetString("ChipFragAutoTuneState_9_EN", resourceCulture);
        internal static string ChipFragAutoTuneState_9_JP => ResourceManager.GetString("ChipFragAutoTuneState_9_JP", resourceCulture);
        internal static string ChipFragPrgType_1_EN => ResourceManager.GetString("ChipFragPrgType_1_EN", resourceCulture);
        internal static string ChipFragPrgType_1_JP => ResourceManager.GetString("ChipFragPrgType_1_JP", resourceCulture);
        internal static string ChipFragPrgType_2_EN => ResourceManager.GetString("ChipFragPrgType_2_EN", resourceCulture);
        internal static string ChipFragPrgType_2_JP => ResourceManager.GetString("ChipFragPrgType_2_JP", resourceCulture);
        internal static string ConfirmItemInputType_1_EN => ResourceManager.GetString("ConfirmItemInputType_1_EN", resourceCulture);
        internal static string ConfirmItemInputType_1_JP => ResourceManager.GetString("ConfirmItemInputType_1_JP", resourceCulture);
        internal static string ConfirmItemInputType_2_EN => ResourceManager.GetString("ConfirmItemInputType_2_EN", resourceCulture);
        internal static string ConfirmItemInputType_2_JP => ResourceManager.GetString("ConfirmItemInputType_2_JP", resourceCulture);
        internal static string ConsiderResultType_1_EN => ResourceManager.GetString("ConsiderResultType_1_EN", resourceCulture);
        internal static string ConsiderResultType_1_JP => ResourceManager.GetString("ConsiderResultType_1_JP", resourceCulture);
        internal static string ConsiderResultType_2_EN => ResourceManager.GetString("ConsiderResultType_2_EN", resourceCulture);
        internal static string ConsiderResultType_2_JP => ResourceManager.GetString("ConsiderResultType_2_JP", resourceCulture);
        internal static string ConsiderResultType_3_EN => ResourceManager.GetString("ConsiderResultType_3_EN", resourceCulture);
        internal static string ConsiderResultType_3_JP => ResourceManager.GetString("ConsiderResultType_3_JP", resourceCulture);
        internal static string CraneInspectionJudge_1_EN => ResourceManager.GetString("CraneInspectionJudge_1_EN", resourceCulture);
        internal static string CraneInspectionJudge_1_JP => ResourceManager.GetString("CraneInspectionJudge_1_JP", resourceCulture);
        internal static string CraneInspectionJudge_2_EN => ResourceManager.GetString("CraneInspectionJudge_2_EN", resourceCulture);
        internal static string CraneInspectionJudge_2_JP => ResourceManager.GetString("CraneInspectionJudge_2_JP", resourceCulture);
        internal static string CraneInspectionJudge_3_EN => ResourceManager.GetString("CraneInspectionJudge_3_EN", resourceCulture);
        internal static string CraneInspectionJudge_3_JP => ResourceManager.GetString("CraneInspectionJudge_3_JP", resourceCulture);
        internal static string CraneInspectionJudge_4_EN => ResourceManager.GetString("CraneInspectionJudge_4_EN", resourceCulture);
        internal static string CraneInspectionJudge_4_JP => ResourceManager.GetString("CraneInspectionJudge_4_JP", resourceCulture);
        internal static string CraneInspectionJudge_5_EN => ResourceManager.GetString("CraneInspectionJudge_5_EN", resourceCulture);
        internal static string CraneInspectionJudge_5_JP => ResourceManager.GetString("CraneInspectionJudge_5_JP", resourceCulture);
        internal static string CraneInspectionJudge_6_EN => ResourceManager.GetString("CraneInspectionJudge_6_EN", resourceCulture);
        internal static string CraneInspectionJudge_6_JP => ResourceManager.GetString("CraneInspectionJudge_6_JP", resourceCulture);
        internal static string CraneTypes_1_EN => ResourceManager.GetString("CraneTypes_1_EN", resourceCulture);
        internal static string CraneTypes_1_JP => ResourceManager.GetString("CraneTypes_1_JP", resourceCulture);
        internal static string CraneTypes_2_EN => ResourceManager.GetString("CraneTypes_2_EN", resourceCulture);
        internal static string CraneTypes_2_JP => ResourceManager.GetString("CraneTypes_2_JP", resourceCulture);
        internal static string CraneTypes_3_EN => ResourceManager.GetString("CraneTypes_3_EN", resourceCulture);
        internal static string CraneTypes_3_JP => ResourceManager.GetString("CraneTypes_3_JP", resourceCulture);
        internal static string CraneTypes_4_EN => ResourceManager.GetString("CraneTypes_4_EN", resourceCulture);
        internal static string CraneTypes_4_JP => ResourceManager.GetString("CraneTypes_4_JP", resourceCulture);
        internal static string CraneTypes_5_EN => ResourceManager.GetString("CraneTypes_5_EN", resourceCulture);
        internal static string CraneTypes_5_JP => ResourceManager.GetString("CraneTypes_5_JP", resourceCulture);
        internal static string CraneTypes_6_EN => ResourceManager.GetString("CraneTypes_6_EN", resourceCulture);
        internal static string CraneTypes_6_JP => ResourceManager.GetString("CraneTypes_6_JP", resourceCulture);
        internal static string CutEndType_1_EN => ResourceManager.GetString("CutEndType_1_EN", resourceCulture);
        internal static string CutEndType_1_JP => ResourceManager.GetString("CutEndType_1_JP", resourceCulture);
        internal static string CutResultTrendStrType_1_EN => ResourceManager.GetString("CutResultTrendStrType_1_EN", resourceCulture);
        internal static string CutResultTrendStrType_1_JP => ResourceManager.GetString("CutResultTrendStrType_1_JP", resourceCulture);
        internal static string CutResultTrendStrType_2_EN => ResourceManager.GetString("CutResultTrendStrType_2_EN", resourceCulture);
        internal static string CutResultTrendStrType_2_JP => ResourceManager.GetString("CutResultTrendStrType_2_JP", resourceCulture);
        internal static string CuttingChipsChange_1_EN => ResourceManager.GetString("CuttingChipsChange_1_EN", resourceCulture);
        internal static string CuttingChipsChange_1_JP => ResourceManager.GetString("CuttingChipsChange_1_JP", resourceCulture);
        internal static string CuttingChipsChange_2_EN => ResourceManager.GetString("CuttingChipsChange_2_EN", resourceCulture);
        internal static string CuttingChipsChange_2_JP => ResourceManager.GetString("CuttingChipsChange_2_JP", resourceCulture);
        internal static string CuttingChipsChange_3_EN => ResourceManager.GetString("CuttingChipsChange_3_EN", resourceCulture);
        internal static string CuttingChipsChange_3_JP => ResourceManager.GetString("CuttingChipsChange_3_JP", resourceCulture);
        internal static string CycleUnit_1_EN => ResourceManager.GetString("CycleUnit_1_EN", resourceCulture);
        internal static string CycleUnit_1_JP => ResourceManager.GetString("CycleUnit_1_JP", resourceCulture);
        internal static string CycleUnit_2_EN => ResourceManager.GetString("CycleUnit_2_EN", resourceCulture);
        internal static string CycleUnit_2_JP => ResourceManager.GetString("CycleUnit_2_JP", resourceCulture);
        internal static string DataAttributeInfo_1_EN => ResourceManager.GetString("DataAttributeInfo_1_EN", resourceCulture);
        internal static string DataAttributeInfo_1_JP => ResourceManager.GetString("DataAttributeInfo_1_JP", resourceCulture);
        internal static string DataAttributeInfo_2_EN => ResourceManager.GetString("DataAttributeInfo_2_EN", resourceCulture);
        internal static string DataAttributeInfo_2_JP => ResourceManager.GetString("DataAttributeInfo_2_JP", resourceCulture);
        internal static string DataAttributeMatchingType_1_EN => ResourceManager.GetString("DataAttributeMatchingType_1_EN", resourceCulture);
        internal static string DataAttributeMatchingType_1_JP => ResourceManager.GetString("DataAttributeMatchingType_1_JP", resourceCulture);
        internal static string DataAttributeMatchingType_2_EN => ResourceManager.GetString("DataAttributeMatchingType_2_EN", resourceCulture);
        internal static string DataAttributeMatchingType_2_JP => ResourceManager.GetString("DataAttributeMatchingType_2_JP", resourceCulture);
        internal static string DataSharingOperationInfo_1_EN => ResourceManager.GetString("DataSharingOperationInfo_1_EN", resourceCulture);
        internal static string DataSharingOperationInfo_1_JP => ResourceManager.GetString("DataSharingOperationInfo_1_JP", resourceCulture);
        internal static string DataSharingOperationInfo_2_EN => ResourceManager.GetString("DataSharingOperationInfo_2_EN", resourceCulture);
    }
}
