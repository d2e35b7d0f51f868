namespace GalleVio.Resources {
    internal partial class CommonResString {
        
        internal static string ServoAxisSamplingDataType_32_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_32_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_33_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_33_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_33_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_33_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_34_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_34_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_34_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_34_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_35_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_35_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_35_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_35_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_36_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_36_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_36_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_36_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_37_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_37_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_37_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_37_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_38_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_38_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_38_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_38_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_39_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_39_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_39_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_39_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_4_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_4_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_4_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_4_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_5_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_5_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_5_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_5_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_6_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_6_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_6_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_6_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_7_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_7_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_7_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_7_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_8_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_8_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_8_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_8_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_9_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_9_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_9_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_9_JP", resourceCulture);
            }
        }
        
        internal static string SoftType_1_EN {
            get {
                return ResourceManager.GetString("SoftType_1_EN", resourceCulture);
            }
        }
        
        internal static string SoftType_1_JP {
            get {
                return ResourceManager.GetString("SoftType_1_JP", resourceCulture);
            }
        }
        
        internal static string SrcDataType_1_EN {
            get {
                return ResourceManager.GetString("SrcDataType_1_EN", resourceCulture);
            }
        }
        
        internal static string SrcDataType_1_JP {
            get {
                return ResourceManager.GetString("SrcDataType_1_JP", resourceCulture);
            }
        }
        
        internal static string SrcDataType_2_EN {
            get {
                return ResourceManager.GetString("SrcDataType_2_EN", resourceCulture);
            }
        }
        
        internal static string SrcDataType_2_JP {
            get {
                return ResourceManager.GetString("SrcDataType_2_JP", resourceCulture);
            }
        }
        
        internal static string SrcDataType_3_EN {
            get {
                return ResourceManager.GetString("SrcDataType_3_EN", resourceCulture);
            }
        }
        
        internal static string SrcDataType_3_JP {
            get {
                return ResourceManager.GetString("SrcDataType_3_JP", resourceCulture);
            }
        }
        
        internal static string SrcDataType_4_EN {
            get {
                return ResourceManager.GetString("SrcDataType_4_EN", resourceCulture);
            }
        }
        
        internal static string SrcDataType_4_JP {
            get {
                return ResourceManager.GetString("SrcDataType_4_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCApplyInfo_1_EN {
            get {
                return ResourceManager.GetString("StandardCCApplyInfo_1_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCApplyInfo_1_JP {
            get {
                return ResourceManager.GetString("StandardCCApplyInfo_1_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCApplyInfo_2_EN {
            get {
                return ResourceManager.GetString("StandardCCApplyInfo_2_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCApplyInfo_2_JP {
            get {
                return ResourceManager.GetString("StandardCCApplyInfo_2_JP", resourceCulture);
            }
        }
        
        internal static string StandardCuttingCondition_1_EN {
            get {
                return ResourceManager.GetString("StandardCuttingCondition_1_EN", resourceCulture);
            }
        }
        
        internal static string StandardCuttingCondition_1_JP {
            get {
                return ResourceManager.GetString("StandardCuttingCondition_1_JP", resourceCulture);
            }
        }
        
        internal static string StandardCuttingCondition_10_EN {
            get {
                return ResourceManager.GetString("StandardCuttingCondition_10_EN", resourceCulture);
            }
        }
        
        internal static string StandardCuttingCondition_10_JP {
            get {
                return ResourceManager.GetString("StandardCuttingCondition_10_JP", resourceCulture);
            }
        }
        
        internal static string StandardCuttingCondition_11_EN {
            get {
                return ResourceManager.GetString("StandardCuttingCondition_11_EN", resourceCulture);
            }
        }
        
        internal static string StandardCuttingCondition_11_JP {
            get {
                return ResourceManager.GetString("StandardCuttingCondition_11_JP", resourceCulture);
            }
        }
        
        internal static string StandardCuttingCondition_12_EN {
            get {
                return ResourceManager.GetString("StandardCuttingCondition_12_EN", resourceCulture);
            }
        }
        
        internal static string StandardCuttingCondition_12_JP {
            get {
                return ResourceManager.GetString("StandardCuttingCondition_12_JP", resourceCulture);
            }
        }
        
        internal static string StandardCuttingCondition_2_EN {
            get {
                return ResourceManager.GetString("StandardCuttingCondition_2_EN", resourceCulture);
            }
        }
        
        internal static string StandardCuttingCondition_2_JP {
            get {
                return ResourceManager.GetString("StandardCuttingCondition_2_JP", resourceCulture);
            }
        }
        
        internal static string StandardCuttingCondition_3_EN {
            get {
                return ResourceManager.GetString("StandardCuttingCondition_3_EN", resourceCulture);
            }
        }
        
        internal static string StandardCuttingCondition_3_JP {
            get {
                return ResourceManager.GetString("StandardCuttingCondition_3_JP", resourceCulture);
            }
        }
        
        internal static string StandardCuttingCondition_4_EN {
            get {
                return ResourceManager.GetString("StandardCuttingCondition_4_EN", resourceCulture);
            }
        }
        
        internal static string StandardCuttingCondition_4_JP {
            get {
                return ResourceManager.GetString("StandardCuttingCondition_4_JP", resourceCulture);
            }
        }
        
        internal static string StandardCuttingCondition_5_EN {
            get {
                return ResourceManager.GetString("StandardCuttingCondition_5_EN", resourceCulture);
            }
        }
        
        internal static string StandardCuttingCondition_5_JP {
            get {
                return ResourceManager.GetString("StandardCuttingCondition_5_JP", resourceCulture);
            }
        }
        
        internal static string StandardCuttingCondition_6_EN {
            get {
                return ResourceManager.GetString("StandardCuttingCondition_6_EN", resourceCulture);
            }
        }
        
        internal static string StandardCuttingCondition_6_JP {
            get {
                return ResourceManager.GetString("StandardCuttingCondition_6_JP", resourceCulture);
            }
        }
        
        internal static string StandardCuttingCondition_7_EN {
            get {
                return ResourceManager.GetString("StandardCuttingCondition_7_EN", resourceCulture);
            }
        }
        
        internal static string StandardCuttingCondition_7_JP {
            get {
                return ResourceManager.GetString("StandardCuttingCondition_7_JP", resourceCulture);
            }
        }
        
        internal static string StandardCuttingCondition_8_EN {
            get {
                return ResourceManager.GetString("StandardCuttingCondition_8_EN", resourceCulture);
            }
        }
        
        internal static string StandardCuttingCondition_8_JP {
            get {
                return ResourceManager.GetString("StandardCuttingCondition_8_JP", resourceCulture);
            }
        }
        
        internal static string StandardCuttingCondition_9_EN {
            get {
                return ResourceManager.GetString("StandardCuttingCondition_9_EN", resourceCulture);
            }
        }
        
        internal static string StandardCuttingCondition_9_JP {
            get {
                return ResourceManager.GetString("StandardCuttingCondition_9_JP", resourceCulture);
            }
        }
        
        internal static string SubProcessTimes_1_EN {
            get {
                return ResourceManager.GetString("SubProcessTimes_1_EN", resourceCulture);
            }
        }
        
        internal static string SubProcessTimes_1_JP {
            get {
                return ResourceManager.GetString("SubProcessTimes_1_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingCostInfo_1_EN {
            get {
                return ResourceManager.GetString("ToolConsultingCostInfo_1_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingCostInfo_1_JP {
            get {
                return ResourceManager.GetString("ToolConsultingCostInfo_1_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingCostInfo_2_EN {
            get {
                return ResourceManager.GetString("ToolConsultingCostInfo_2_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingCostInfo_2_JP {
            get {
                return ResourceManager.GetString("ToolConsultingCostInfo_2_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingCostInfo_3_EN {
            get {
                return ResourceManager.GetString("ToolConsultingCostInfo_3_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingCostInfo_3_JP {
            get {
                return ResourceManager.GetString("ToolConsultingCostInfo_3_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingCostInfo_4_EN {
            get {
                return ResourceManager.GetString("ToolConsultingCostInfo_4_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingCostInfo_4_JP {
            get {
                return ResourceManager.GetString("ToolConsultingCostInfo_4_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingCostInfo_5_EN {
            get {
                return ResourceManager.GetString("ToolConsultingCostInfo_5_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingCostInfo_5_JP {
            get {
                return ResourceManager.GetString("ToolConsultingCostInfo_5_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingCostInfo_6_EN {
            get {
                return ResourceManager.GetString("ToolConsultingCostInfo_6_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingCostInfo_6_JP {
            get {
                return ResourceManager.GetString("ToolConsultingCostInfo_6_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingCostInfo_7_EN {
            get {
                return ResourceManager.GetString("ToolConsultingCostInfo_7_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingCostInfo_7_JP {
            get {
                return ResourceManager.GetString("ToolConsultingCostInfo_7_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingCurrentInfo_1_EN {
            get {
                return ResourceManager.GetString("ToolConsultingCurrentInfo_1_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingCurrentInfo_1_JP {
            get {
                return ResourceManager.GetString("ToolConsultingCurrentInfo_1_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingCurrentInfo_2_EN {
            get {
                return ResourceManager.GetString("ToolConsultingCurrentInfo_2_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingCurrentInfo_2_JP {
            get {
                return ResourceManager.GetString("ToolConsultingCurrentInfo_2_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingInfo_1_EN {
            get {
                return ResourceManager.GetString("ToolConsultingInfo_1_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingInfo_1_JP {
            get {
                return ResourceManager.GetString("ToolConsultingInfo_1_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingMcInfo_1_EN {
            get {
                return ResourceManager.GetString("ToolConsultingMcInfo_1_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingMcInfo_1_JP {
            get {
                return ResourceManager.GetString("ToolConsultingMcInfo_1_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingMcInfo_2_EN {
            get {
                return ResourceManager.GetString("ToolConsultingMcInfo_2_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingMcInfo_2_JP {
            get {
                return ResourceManager.GetString("ToolConsultingMcInfo_2_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingProcessInfo_1_EN {
            get {
                return ResourceManager.GetString("ToolConsultingProcessInfo_1_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingProcessInfo_1_JP {
            get {
                return ResourceManager.GetString("ToolConsultingProcessInfo_1_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingProcessInfo_2_EN {
            get {
                return ResourceManager.GetString("ToolConsultingProcessInfo_2_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingProcessInfo_2_JP {
            get {
                return ResourceManager.GetString("ToolConsultingProcessInfo_2_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingProcessInfo_3_EN {
            get {
                return ResourceManager.GetString("ToolConsultingProcessInfo_3_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingProcessInfo_3_JP {
            get {
                return ResourceManager.GetString("ToolConsultingProcessInfo_3_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingProcessInfo_4_EN {
            get {
                return ResourceManager.GetString("ToolConsultingProcessInfo_4_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingProcessInfo_4_JP {
            get {
                return ResourceManager.GetString("ToolConsultingProcessInfo_4_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingProcessInfo_5_EN {
            get {
                return ResourceManager.GetString("ToolConsultingProcessInfo_5_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingProcessInfo_5_JP {
            get {
                return ResourceManager.GetString("ToolConsultingProcessInfo_5_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingProcessInfo_6_EN {
            get {
                return ResourceManager.GetString("ToolConsultingProcessInfo_6_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingProcessInfo_6_JP {
            get {
                return ResourceManager.GetString("ToolConsultingProcessInfo_6_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingProposalInfo_1_EN {
            get {
                return ResourceManager.GetString("ToolConsultingProposalInfo_1_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingProposalInfo_1_JP {
            get {
                return ResourceManager.GetString("ToolConsultingProposalInfo_1_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingProposalInfo_2_EN {
            get {
                return ResourceManager.GetString("ToolConsultingProposalInfo_2_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingProposalInfo_2_JP {
            get {
                return ResourceManager.GetString("ToolConsultingProposalInfo_2_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingState_1_EN {
            get {
                return ResourceManager.GetString("ToolConsultingState_1_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingState_1_JP {
            get {
                return ResourceManager.GetString("ToolConsultingState_1_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingState_2_EN {
            get {
                return ResourceManager.GetString("ToolConsultingState_2_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingState_2_JP {
            get {
                return ResourceManager.GetString("ToolConsultingState_2_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingState_3_EN {
            get {
                return ResourceManager.GetString("ToolConsultingState_3_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingState_3_JP {
            get {
                return ResourceManager.GetString("ToolConsultingState_3_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingState_4_EN {
            get {
                return ResourceManager.GetString("ToolConsultingState_4_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingState_4_JP {
            get {
                return ResourceManager.GetString("ToolConsultingState_4_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingState_5_EN {
            get {
                return ResourceManager.GetString("ToolConsultingState_5_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingState_5_JP {
            get {
                return ResourceManager.GetString("ToolConsultingState_5_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingState_6_EN {
            get {
                return ResourceManager.GetString("ToolConsultingState_6_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingState_6_JP {
            get {
                return ResourceManager.GetString("ToolConsultingState_6_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingState_7_EN {
            get {
                return ResourceManager.GetString("ToolConsultingState_7_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingState_7_JP {
            get {
                return ResourceManager.GetString("ToolConsultingState_7_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingToolInfo_1_EN {
            get {
                return ResourceManager.GetString("ToolConsultingToolInfo_1_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingToolInfo_1_JP {
            get {
                return ResourceManager.GetString("ToolConsultingToolInfo_1_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingToolInfo_10_EN {
            get {
                return ResourceManager.GetString("ToolConsultingToolInfo_10_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingToolInfo_10_JP {
            get {
                return ResourceManager.GetString("ToolConsultingToolInfo_10_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingToolInfo_11_EN {
            get {
                return ResourceManager.GetString("ToolConsultingToolInfo_11_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingToolInfo_11_JP {
            get {
                return ResourceManager.GetString("ToolConsultingToolInfo_11_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingToolInfo_12_EN {
            get {
                return ResourceManager.GetString("ToolConsultingToolInfo_12_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingToolInfo_12_JP {
            get {
                return ResourceManager.GetString("ToolConsultingToolInfo_12_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingToolInfo_13_EN {
            get {
                return ResourceManager.GetString("ToolConsultingToolInfo_13_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingToolInfo_13_JP {
            get {
                return ResourceManager.GetString("ToolConsultingToolInfo_13_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingToolInfo_2_EN {
            get {
                return ResourceManager.GetString("ToolConsultingToolInfo_2_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingToolInfo_2_JP {
            get {
                return ResourceManager.GetString("ToolConsultingToolInfo_2_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingToolInfo_3_EN {
            get {
                return ResourceManager.GetString("ToolConsultingToolInfo_3_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingToolInfo_3_JP {
            get {
                return ResourceManager.GetString("ToolConsultingToolInfo_3_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingToolInfo_4_EN {
            get {
                return ResourceManager.GetString("ToolConsultingToolInfo_4_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingToolInfo_4_JP {
            get {
                return ResourceManager.GetString("ToolConsultingToolInfo_4_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingToolInfo_5_EN {
            get {
                return ResourceManager.GetString("ToolConsultingToolInfo_5_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingToolInfo_5_JP {
            get {
                return ResourceManager.GetString("ToolConsultingToolInfo_5_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingToolInfo_6_EN {
            get {
                return ResourceManager.GetString("ToolConsultingToolInfo_6_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingToolInfo_6_JP {
            get {
                return ResourceManager.GetString("ToolConsultingToolInfo_6_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingToolInfo_7_EN {
            get {
                return ResourceManager.GetString("ToolConsultingToolInfo_7_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingToolInfo_7_JP {
            get {
                return ResourceManager.GetString("ToolConsultingToolInfo_7_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingToolInfo_8_EN {
            get {
                return ResourceManager.GetString("ToolConsultingToolInfo_8_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingToolInfo_8_JP {
            get {
                return ResourceManager.GetString("ToolConsultingToolInfo_8_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingToolInfo_9_EN {
            get {
                return ResourceManager.GetString("ToolConsultingToolInfo_9_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingToolInfo_9_JP {
            get {
                return ResourceManager.GetString("ToolConsultingToolInfo_9_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingTrialInfo_1_EN {
            get {
                return ResourceManager.GetString("ToolConsultingTrialInfo_1_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingTrialInfo_1_JP {
            get {
                return ResourceManager.GetString("ToolConsultingTrialInfo_1_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingTrialInfo_2_EN {
            get {
                return ResourceManager.GetString("ToolConsultingTrialInfo_2_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingTrialInfo_2_JP {
            get {
                return ResourceManager.GetString("ToolConsultingTrialInfo_2_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingTrialInfo_3_EN {
            get {
                return ResourceManager.GetString("ToolConsultingTrialInfo_3_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingTrialInfo_3_JP {
            get {
                return ResourceManager.GetString("ToolConsultingTrialInfo_3_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingTrialInfo_4_EN {
            get {
                return ResourceManager.GetString("ToolConsultingTrialInfo_4_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingTrialInfo_4_JP {
            get {
                return ResourceManager.GetString("ToolConsultingTrialInfo_4_JP", resourceCulture);
            }
        }
        
        internal static string ToolConsultingTrialInfo_5_EN {
            get {
                return ResourceManager.GetString("ToolConsultingTrialInfo_5_EN", resourceCulture);
            }
        }
        
        internal static string ToolConsultingTrialInfo_5_JP {
            get {
                return ResourceManager.GetString("ToolConsultingTrialInfo_5_JP", resourceCulture);
            }
        }
        
        internal static string ToolTimeFilterType_1_EN {
            get {
                return ResourceManager.GetString("ToolTimeFilterType_1_EN", resourceCulture);
            }
        }
        
        internal static string ToolTimeFilterType_1_JP {
            get {
                return ResourceManager.GetString("ToolTimeFilterType_1_JP", resourceCulture);
            }
        }
        
        internal static string ToolTimeFilterType_2_EN {
            get {
                return ResourceManager.GetString("ToolTimeFilterType_2_EN", resourceCulture);
            }
        }
        
        internal static string ToolTimeFilterType_2_JP {
            get {
                return ResourceManager.GetString("ToolTimeFilterType_2_JP", resourceCulture);
            }
        }
        
        internal static string ToolWearConfig_1_EN {
            get {
                return ResourceManager.GetString("ToolWearConfig_1_EN", resourceCulture);
            }
        }
        
        internal static string ToolWearConfig_1_JP {
            get {
                return ResourceManager.GetString("ToolWearConfig_1_JP", resourceCulture);
            }
        }
        
        internal static string TransferLinkInfo_1_EN {
            get {
                return ResourceManager.GetString("TransferLinkInfo_1_EN", resourceCulture);
            }
        }
        
        internal static string TransferLinkInfo_1_JP {
            get {
                return ResourceManager.GetString("TransferLinkInfo_1_JP", resourceCulture);
            }
        }
        
        internal static string TransferLinkInfo_10_EN {
            get {
                return ResourceManager.GetString("TransferLinkInfo_10_EN", resourceCulture);
            }
        }
        
        internal static string TransferLinkInfo_10_JP {
            get {
                return ResourceManager.GetString("TransferLinkInfo_10_JP", resourceCulture);
            }
        }
        
        internal static string TransferLinkInfo_2_EN {
            get {
                return ResourceManager.GetString("TransferLinkInfo_2_EN", resourceCulture);
            }
        }
        
        internal static string TransferLinkInfo_2_JP {
            get {
                return ResourceManager.GetString("TransferLinkInfo_2_JP", resourceCulture);
            }
        }
        
        internal static string TransferLinkInfo_3_EN {
            get {
                return ResourceManager.GetString("TransferLinkInfo_3_EN", resourceCulture);
            }
        }
        
        internal static string TransferLinkInfo_3_JP {
            get {
                return ResourceManager.GetString("TransferLinkInfo_3_JP", resourceCulture);
            }
        }
        
        internal static string TransferLinkInfo_4_EN {
            get {
                return ResourceManager.GetString("TransferLinkInfo_4_EN", resourceCulture);
            }
        }
        
        internal static string TransferLinkInfo_4_JP {
            get {
                return ResourceManager.GetString("TransferLinkInfo_4_JP", resourceCulture);
            }
        }
        
        internal static string TransferLinkInfo_5_EN {
            get {
                return ResourceManager.GetString("TransferLinkInfo_5_EN", resourceCulture);
            }
        }
        
        internal static string TransferLinkInfo_5_JP {
            get {
                return ResourceManager.GetString("TransferLinkInfo_5_JP", resourceCulture);
            }
        }
        
        internal static string TransferLinkInfo_6_EN {
            get {
                return ResourceManager.GetString("TransferLinkInfo_6_EN", resourceCulture);
            }
        }
        
        internal static string TransferLinkInfo_6_JP {
            get {
                return ResourceManager.GetString("TransferLinkInfo_6_JP", resourceCulture);
            }
        }
        
        internal static string TransferLinkInfo_7_EN {
            get {
                return ResourceManager.GetString("TransferLinkInfo_7_EN", resourceCulture);
            }
        }
        
        internal static string TransferLinkInfo_7_JP {
            get {
                return ResourceManager.GetString("TransferLinkInfo_7_JP", resourceCulture);
            }
        }
        
        internal static string TransferLinkInfo_8_EN {
            get {
                return ResourceManager.GetString("TransferLinkInfo_8_EN", resourceCulture);
            }
        }
        
        internal static string TransferLinkInfo_8_JP {
            get {
                return ResourceManager.GetString("TransferLinkInfo_8_JP", resourceCulture);
            }
        }
        
        internal static string TransferLinkInfo_9_EN {
            get {
                return ResourceManager.GetString("TransferLinkInfo_9_EN", resourceCulture);
            }
        }
        
        internal static string TransferLinkInfo_9_JP {
            get {
                return ResourceManager.GetString("TransferLinkInfo_9_JP", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_1_EN {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_1_EN", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_1_JP {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_1_JP", resourceCulture);
            }
        }
    }
}
