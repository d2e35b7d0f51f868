namespace GalleVio.Resources {
    internal partial class CommonResString {
        
        internal static string PrgInfoKey_1_EN {
            get {
                return ResourceManager.GetString("PrgInfoKey_1_EN", resourceCulture);
            }
        }
        
        internal static string PrgInfoKey_1_JP {
            get {
                return ResourceManager.GetString("PrgInfoKey_1_JP", resourceCulture);
            }
        }
        
        internal static string ProcessingMethodType_1_EN {
            get {
                return ResourceManager.GetString("ProcessingMethodType_1_EN", resourceCulture);
            }
        }
        
        internal static string ProcessingMethodType_1_JP {
            get {
                return ResourceManager.GetString("ProcessingMethodType_1_JP", resourceCulture);
            }
        }
        
        internal static string ProcessingMethodType_10_EN {
            get {
                return ResourceManager.GetString("ProcessingMethodType_10_EN", resourceCulture);
            }
        }
        
        internal static string ProcessingMethodType_10_JP {
            get {
                return ResourceManager.GetString("ProcessingMethodType_10_JP", resourceCulture);
            }
        }
        
        internal static string ProcessingMethodType_11_EN {
            get {
                return ResourceManager.GetString("ProcessingMethodType_11_EN", resourceCulture);
            }
        }
        
        internal static string ProcessingMethodType_11_JP {
            get {
                return ResourceManager.GetString("ProcessingMethodType_11_JP", resourceCulture);
            }
        }
        
        internal static string ProcessingMethodType_2_EN {
            get {
                return ResourceManager.GetString("ProcessingMethodType_2_EN", resourceCulture);
            }
        }
        
        internal static string ProcessingMethodType_2_JP {
            get {
                return ResourceManager.GetString("ProcessingMethodType_2_JP", resourceCulture);
            }
        }
        
        internal static string ProcessingMethodType_3_EN {
            get {
                return ResourceManager.GetString("ProcessingMethodType_3_EN", resourceCulture);
            }
        }
        
        internal static string ProcessingMethodType_3_JP {
            get {
                return ResourceManager.GetString("ProcessingMethodType_3_JP", resourceCulture);
            }
        }
        
        internal static string ProcessingMethodType_4_EN {
            get {
                return ResourceManager.GetString("ProcessingMethodType_4_EN", resourceCulture);
            }
        }
        
        internal static string ProcessingMethodType_4_JP {
            get {
                return ResourceManager.GetString("ProcessingMethodType_4_JP", resourceCulture);
            }
        }
        
        internal static string ProcessingMethodType_5_EN {
            get {
                return ResourceManager.GetString("ProcessingMethodType_5_EN", resourceCulture);
            }
        }
        
        internal static string ProcessingMethodType_5_JP {
            get {
                return ResourceManager.GetString("ProcessingMethodType_5_JP", resourceCulture);
            }
        }
        
        internal static string ProcessingMethodType_6_EN {
            get {
                return ResourceManager.GetString("ProcessingMethodType_6_EN", resourceCulture);
            }
        }
        
        internal static string ProcessingMethodType_6_JP {
            get {
                return ResourceManager.GetString("ProcessingMethodType_6_JP", resourceCulture);
            }
        }
        
        internal static string ProcessingMethodType_7_EN {
            get {
                return ResourceManager.GetString("ProcessingMethodType_7_EN", resourceCulture);
            }
        }
        
        internal static string ProcessingMethodType_7_JP {
            get {
                return ResourceManager.GetString("ProcessingMethodType_7_JP", resourceCulture);
            }
        }
        
        internal static string ProcessingMethodType_8_EN {
            get {
                return ResourceManager.GetString("ProcessingMethodType_8_EN", resourceCulture);
            }
        }
        
        internal static string ProcessingMethodType_8_JP {
            get {
                return ResourceManager.GetString("ProcessingMethodType_8_JP", resourceCulture);
            }
        }
        
        internal static string ProcessingMethodType_9_EN {
            get {
                return ResourceManager.GetString("ProcessingMethodType_9_EN", resourceCulture);
            }
        }
        
        internal static string ProcessingMethodType_9_JP {
            get {
                return ResourceManager.GetString("ProcessingMethodType_9_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStop_1_EN {
            get {
                return ResourceManager.GetString("ProcessStop_1_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStop_1_JP {
            get {
                return ResourceManager.GetString("ProcessStop_1_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStop_2_EN {
            get {
                return ResourceManager.GetString("ProcessStop_2_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStop_2_JP {
            get {
                return ResourceManager.GetString("ProcessStop_2_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStop_3_EN {
            get {
                return ResourceManager.GetString("ProcessStop_3_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStop_3_JP {
            get {
                return ResourceManager.GetString("ProcessStop_3_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopSearchCondition_1_EN {
            get {
                return ResourceManager.GetString("ProcessStopSearchCondition_1_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopSearchCondition_1_JP {
            get {
                return ResourceManager.GetString("ProcessStopSearchCondition_1_JP", resourceCulture);
            }
        }
        
        internal static string ProductionAccumulationType_1_EN {
            get {
                return ResourceManager.GetString("ProductionAccumulationType_1_EN", resourceCulture);
            }
        }
        
        internal static string ProductionAccumulationType_1_JP {
            get {
                return ResourceManager.GetString("ProductionAccumulationType_1_JP", resourceCulture);
            }
        }
        
        internal static string ProductionAccumulationType_2_EN {
            get {
                return ResourceManager.GetString("ProductionAccumulationType_2_EN", resourceCulture);
            }
        }
        
        internal static string ProductionAccumulationType_2_JP {
            get {
                return ResourceManager.GetString("ProductionAccumulationType_2_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_1_EN {
            get {
                return ResourceManager.GetString("ProductionPlan_1_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_1_JP {
            get {
                return ResourceManager.GetString("ProductionPlan_1_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_2_EN {
            get {
                return ResourceManager.GetString("ProductionPlan_2_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_2_JP {
            get {
                return ResourceManager.GetString("ProductionPlan_2_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_3_EN {
            get {
                return ResourceManager.GetString("ProductionPlan_3_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_3_JP {
            get {
                return ResourceManager.GetString("ProductionPlan_3_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_4_EN {
            get {
                return ResourceManager.GetString("ProductionPlan_4_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_4_JP {
            get {
                return ResourceManager.GetString("ProductionPlan_4_JP", resourceCulture);
            }
        }
        
        internal static string ProductionScheduleCsvInfo_1_EN {
            get {
                return ResourceManager.GetString("ProductionScheduleCsvInfo_1_EN", resourceCulture);
            }
        }
        
        internal static string ProductionScheduleCsvInfo_1_JP {
            get {
                return ResourceManager.GetString("ProductionScheduleCsvInfo_1_JP", resourceCulture);
            }
        }
        
        internal static string ProductionVolumeSearchCondition_1_EN {
            get {
                return ResourceManager.GetString("ProductionVolumeSearchCondition_1_EN", resourceCulture);
            }
        }
        
        internal static string ProductionVolumeSearchCondition_1_JP {
            get {
                return ResourceManager.GetString("ProductionVolumeSearchCondition_1_JP", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationCategory_1_EN {
            get {
                return ResourceManager.GetString("ProgramEvaluationCategory_1_EN", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationCategory_1_JP {
            get {
                return ResourceManager.GetString("ProgramEvaluationCategory_1_JP", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationCategory_2_EN {
            get {
                return ResourceManager.GetString("ProgramEvaluationCategory_2_EN", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationCategory_2_JP {
            get {
                return ResourceManager.GetString("ProgramEvaluationCategory_2_JP", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationCategory_3_EN {
            get {
                return ResourceManager.GetString("ProgramEvaluationCategory_3_EN", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationCategory_3_JP {
            get {
                return ResourceManager.GetString("ProgramEvaluationCategory_3_JP", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationCategory_4_EN {
            get {
                return ResourceManager.GetString("ProgramEvaluationCategory_4_EN", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationCategory_4_JP {
            get {
                return ResourceManager.GetString("ProgramEvaluationCategory_4_JP", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationFeature_1_EN {
            get {
                return ResourceManager.GetString("ProgramEvaluationFeature_1_EN", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationFeature_1_JP {
            get {
                return ResourceManager.GetString("ProgramEvaluationFeature_1_JP", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationFeature_10_EN {
            get {
                return ResourceManager.GetString("ProgramEvaluationFeature_10_EN", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationFeature_10_JP {
            get {
                return ResourceManager.GetString("ProgramEvaluationFeature_10_JP", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationFeature_11_EN {
            get {
                return ResourceManager.GetString("ProgramEvaluationFeature_11_EN", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationFeature_11_JP {
            get {
                return ResourceManager.GetString("ProgramEvaluationFeature_11_JP", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationFeature_12_EN {
            get {
                return ResourceManager.GetString("ProgramEvaluationFeature_12_EN", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationFeature_12_JP {
            get {
                return ResourceManager.GetString("ProgramEvaluationFeature_12_JP", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationFeature_13_EN {
            get {
                return ResourceManager.GetString("ProgramEvaluationFeature_13_EN", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationFeature_13_JP {
            get {
                return ResourceManager.GetString("ProgramEvaluationFeature_13_JP", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationFeature_14_EN {
            get {
                return ResourceManager.GetString("ProgramEvaluationFeature_14_EN", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationFeature_14_JP {
            get {
                return ResourceManager.GetString("ProgramEvaluationFeature_14_JP", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationFeature_15_EN {
            get {
                return ResourceManager.GetString("ProgramEvaluationFeature_15_EN", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationFeature_15_JP {
            get {
                return ResourceManager.GetString("ProgramEvaluationFeature_15_JP", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationFeature_16_EN {
            get {
                return ResourceManager.GetString("ProgramEvaluationFeature_16_EN", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationFeature_16_JP {
            get {
                return ResourceManager.GetString("ProgramEvaluationFeature_16_JP", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationFeature_2_EN {
            get {
                return ResourceManager.GetString("ProgramEvaluationFeature_2_EN", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationFeature_2_JP {
            get {
                return ResourceManager.GetString("ProgramEvaluationFeature_2_JP", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationFeature_3_EN {
            get {
                return ResourceManager.GetString("ProgramEvaluationFeature_3_EN", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationFeature_3_JP {
            get {
                return ResourceManager.GetString("ProgramEvaluationFeature_3_JP", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationFeature_4_EN {
            get {
                return ResourceManager.GetString("ProgramEvaluationFeature_4_EN", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationFeature_4_JP {
            get {
                return ResourceManager.GetString("ProgramEvaluationFeature_4_JP", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationFeature_5_EN {
            get {
                return ResourceManager.GetString("ProgramEvaluationFeature_5_EN", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationFeature_5_JP {
            get {
                return ResourceManager.GetString("ProgramEvaluationFeature_5_JP", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationFeature_6_EN {
            get {
                return ResourceManager.GetString("ProgramEvaluationFeature_6_EN", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationFeature_6_JP {
            get {
                return ResourceManager.GetString("ProgramEvaluationFeature_6_JP", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationFeature_7_EN {
            get {
                return ResourceManager.GetString("ProgramEvaluationFeature_7_EN", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationFeature_7_JP {
            get {
                return ResourceManager.GetString("ProgramEvaluationFeature_7_JP", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationFeature_8_EN {
            get {
                return ResourceManager.GetString("ProgramEvaluationFeature_8_EN", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationFeature_8_JP {
            get {
                return ResourceManager.GetString("ProgramEvaluationFeature_8_JP", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationFeature_9_EN {
            get {
                return ResourceManager.GetString("ProgramEvaluationFeature_9_EN", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationFeature_9_JP {
            get {
                return ResourceManager.GetString("ProgramEvaluationFeature_9_JP", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationResult_1_EN {
            get {
                return ResourceManager.GetString("ProgramEvaluationResult_1_EN", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationResult_1_JP {
            get {
                return ResourceManager.GetString("ProgramEvaluationResult_1_JP", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationResult_2_EN {
            get {
                return ResourceManager.GetString("ProgramEvaluationResult_2_EN", resourceCulture);
            }
        }
        
        internal static string ProgramEvaluationResult_2_JP {
            get {
                return ResourceManager.GetString("ProgramEvaluationResult_2_JP", resourceCulture);
            }
        }
        
        internal static string RemoteCameraConfig_1_EN {
            get {
                return ResourceManager.GetString("RemoteCameraConfig_1_EN", resourceCulture);
            }
        }
        
        internal static string RemoteCameraConfig_1_JP {
            get {
                return ResourceManager.GetString("RemoteCameraConfig_1_JP", resourceCulture);
            }
        }
        
        internal static string RemoteCameraConfig_10_EN {
            get {
                return ResourceManager.GetString("RemoteCameraConfig_10_EN", resourceCulture);
            }
        }
        
        internal static string RemoteCameraConfig_10_JP {
            get {
                return ResourceManager.GetString("RemoteCameraConfig_10_JP", resourceCulture);
            }
        }
        
        internal static string RemoteCameraConfig_11_EN {
            get {
                return ResourceManager.GetString("RemoteCameraConfig_11_EN", resourceCulture);
            }
        }
        
        internal static string RemoteCameraConfig_11_JP {
            get {
                return ResourceManager.GetString("RemoteCameraConfig_11_JP", resourceCulture);
            }
        }
        
        internal static string RemoteCameraConfig_12_EN {
            get {
                return ResourceManager.GetString("RemoteCameraConfig_12_EN", resourceCulture);
            }
        }
        
        internal static string RemoteCameraConfig_12_JP {
            get {
                return ResourceManager.GetString("RemoteCameraConfig_12_JP", resourceCulture);
            }
        }
        
        internal static string RemoteCameraConfig_13_EN {
            get {
                return ResourceManager.GetString("RemoteCameraConfig_13_EN", resourceCulture);
            }
        }
        
        internal static string RemoteCameraConfig_13_JP {
            get {
                return ResourceManager.GetString("RemoteCameraConfig_13_JP", resourceCulture);
            }
        }
        
        internal static string RemoteCameraConfig_2_EN {
            get {
                return ResourceManager.GetString("RemoteCameraConfig_2_EN", resourceCulture);
            }
        }
        
        internal static string RemoteCameraConfig_2_JP {
            get {
                return ResourceManager.GetString("RemoteCameraConfig_2_JP", resourceCulture);
            }
        }
        
        internal static string RemoteCameraConfig_3_EN {
            get {
                return ResourceManager.GetString("RemoteCameraConfig_3_EN", resourceCulture);
            }
        }
        
        internal static string RemoteCameraConfig_3_JP {
            get {
                return ResourceManager.GetString("RemoteCameraConfig_3_JP", resourceCulture);
            }
        }
        
        internal static string RemoteCameraConfig_4_EN {
            get {
                return ResourceManager.GetString("RemoteCameraConfig_4_EN", resourceCulture);
            }
        }
        
        internal static string RemoteCameraConfig_4_JP {
            get {
                return ResourceManager.GetString("RemoteCameraConfig_4_JP", resourceCulture);
            }
        }
        
        internal static string RemoteCameraConfig_5_EN {
            get {
                return ResourceManager.GetString("RemoteCameraConfig_5_EN", resourceCulture);
            }
        }
        
        internal static string RemoteCameraConfig_5_JP {
            get {
                return ResourceManager.GetString("RemoteCameraConfig_5_JP", resourceCulture);
            }
        }
        
        internal static string RemoteCameraConfig_6_EN {
            get {
                return ResourceManager.GetString("RemoteCameraConfig_6_EN", resourceCulture);
            }
        }
        
        internal static string RemoteCameraConfig_6_JP {
            get {
                return ResourceManager.GetString("RemoteCameraConfig_6_JP", resourceCulture);
            }
        }
        
        internal static string RemoteCameraConfig_7_EN {
            get {
                return ResourceManager.GetString("RemoteCameraConfig_7_EN", resourceCulture);
            }
        }
        
        internal static string RemoteCameraConfig_7_JP {
            get {
                return ResourceManager.GetString("RemoteCameraConfig_7_JP", resourceCulture);
            }
        }
        
        internal static string RemoteCameraConfig_8_EN {
            get {
                return ResourceManager.GetString("RemoteCameraConfig_8_EN", resourceCulture);
            }
        }
        
        internal static string RemoteCameraConfig_8_JP {
            get {
                return ResourceManager.GetString("RemoteCameraConfig_8_JP", resourceCulture);
            }
        }
        
        internal static string RemoteCameraConfig_9_EN {
            get {
                return ResourceManager.GetString("RemoteCameraConfig_9_EN", resourceCulture);
            }
        }
        
        internal static string RemoteCameraConfig_9_JP {
            get {
                return ResourceManager.GetString("RemoteCameraConfig_9_JP", resourceCulture);
            }
        }
        
        internal static string RemoteSwitchConfig_1_EN {
            get {
                return ResourceManager.GetString("RemoteSwitchConfig_1_EN", resourceCulture);
            }
        }
        
        internal static string RemoteSwitchConfig_1_JP {
            get {
                return ResourceManager.GetString("RemoteSwitchConfig_1_JP", resourceCulture);
            }
        }
        
        internal static string ReplicationMngActionType_1_EN {
            get {
                return ResourceManager.GetString("ReplicationMngActionType_1_EN", resourceCulture);
            }
        }
        
        internal static string ReplicationMngActionType_1_JP {
            get {
                return ResourceManager.GetString("ReplicationMngActionType_1_JP", resourceCulture);
            }
        }
        
        internal static string ReplicationMngActionType_2_EN {
            get {
                return ResourceManager.GetString("ReplicationMngActionType_2_EN", resourceCulture);
            }
        }
        
        internal static string ReplicationMngActionType_2_JP {
            get {
                return ResourceManager.GetString("ReplicationMngActionType_2_JP", resourceCulture);
            }
        }
        
        internal static string ReplicationMngActionType_3_EN {
            get {
                return ResourceManager.GetString("ReplicationMngActionType_3_EN", resourceCulture);
            }
        }
        
        internal static string ReplicationMngActionType_3_JP {
            get {
                return ResourceManager.GetString("ReplicationMngActionType_3_JP", resourceCulture);
            }
        }
        
        internal static string ReplicationMngActionType_4_EN {
            get {
                return ResourceManager.GetString("ReplicationMngActionType_4_EN", resourceCulture);
            }
        }
        
        internal static string ReplicationMngActionType_4_JP {
            get {
                return ResourceManager.GetString("ReplicationMngActionType_4_JP", resourceCulture);
            }
        }
        
        internal static string RotationType_1_EN {
            get {
                return ResourceManager.GetString("RotationType_1_EN", resourceCulture);
            }
        }
        
        internal static string RotationType_1_JP {
            get {
                return ResourceManager.GetString("RotationType_1_JP", resourceCulture);
            }
        }
        
        internal static string RotationType_2_EN {
            get {
                return ResourceManager.GetString("RotationType_2_EN", resourceCulture);
            }
        }
        
        internal static string RotationType_2_JP {
            get {
                return ResourceManager.GetString("RotationType_2_JP", resourceCulture);
            }
        }
        
        internal static string SensingToolDetail_1_EN {
            get {
                return ResourceManager.GetString("SensingToolDetail_1_EN", resourceCulture);
            }
        }
        
        internal static string SensingToolDetail_1_JP {
            get {
                return ResourceManager.GetString("SensingToolDetail_1_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_1_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_1_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_1_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_1_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_10_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_10_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_10_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_10_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_11_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_11_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_11_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_11_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_12_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_12_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_12_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_12_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_13_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_13_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_13_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_13_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_14_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_14_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_14_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_14_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_15_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_15_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_15_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_15_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_16_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_16_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_16_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_16_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_17_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_17_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_17_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_17_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_18_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_18_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_18_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_18_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_19_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_19_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_19_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_19_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_2_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_2_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_2_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_2_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_20_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_20_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_20_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_20_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_21_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_21_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_21_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_21_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_22_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_22_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_22_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_22_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_23_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_23_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_23_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_23_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_24_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_24_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_24_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_24_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_25_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_25_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_25_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_25_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_26_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_26_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_26_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_26_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_27_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_27_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_27_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_27_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_28_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_28_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_28_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_28_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_29_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_29_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_29_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_29_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_3_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_3_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_3_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_3_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_30_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_30_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_30_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_30_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_31_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_31_EN", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_31_JP {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_31_JP", resourceCulture);
            }
        }
        
        internal static string ServoAxisSamplingDataType_32_EN {
            get {
                return ResourceManager.GetString("ServoAxisSamplingDataType_32_EN", resourceCulture);
            }
        }
    }
}
