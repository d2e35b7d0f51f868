namespace GalleVio.Resources {
    internal partial class CommonResString {
        
        internal static string McMaintenanceItem_6_EN {
            get {
                return ResourceManager.GetString("McMaintenanceItem_6_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceItem_6_JP {
            get {
                return ResourceManager.GetString("McMaintenanceItem_6_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceItem_7_EN {
            get {
                return ResourceManager.GetString("McMaintenanceItem_7_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceItem_7_JP {
            get {
                return ResourceManager.GetString("McMaintenanceItem_7_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceItem_8_EN {
            get {
                return ResourceManager.GetString("McMaintenanceItem_8_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceItem_8_JP {
            get {
                return ResourceManager.GetString("McMaintenanceItem_8_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceItem_9_EN {
            get {
                return ResourceManager.GetString("McMaintenanceItem_9_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceItem_9_JP {
            get {
                return ResourceManager.GetString("McMaintenanceItem_9_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceType_1_EN {
            get {
                return ResourceManager.GetString("McMaintenanceType_1_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceType_1_JP {
            get {
                return ResourceManager.GetString("McMaintenanceType_1_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceType_2_EN {
            get {
                return ResourceManager.GetString("McMaintenanceType_2_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceType_2_JP {
            get {
                return ResourceManager.GetString("McMaintenanceType_2_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceType_3_EN {
            get {
                return ResourceManager.GetString("McMaintenanceType_3_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceType_3_JP {
            get {
                return ResourceManager.GetString("McMaintenanceType_3_JP", resourceCulture);
            }
        }
        
        internal static string McStroke_1_EN {
            get {
                return ResourceManager.GetString("McStroke_1_EN", resourceCulture);
            }
        }
        
        internal static string McStroke_1_JP {
            get {
                return ResourceManager.GetString("McStroke_1_JP", resourceCulture);
            }
        }
        
        internal static string MessageType_1_EN {
            get {
                return ResourceManager.GetString("MessageType_1_EN", resourceCulture);
            }
        }
        
        internal static string MessageType_1_JP {
            get {
                return ResourceManager.GetString("MessageType_1_JP", resourceCulture);
            }
        }
        
        internal static string MessageType_10_EN {
            get {
                return ResourceManager.GetString("MessageType_10_EN", resourceCulture);
            }
        }
        
        internal static string MessageType_10_JP {
            get {
                return ResourceManager.GetString("MessageType_10_JP", resourceCulture);
            }
        }
        
        internal static string MessageType_11_EN {
            get {
                return ResourceManager.GetString("MessageType_11_EN", resourceCulture);
            }
        }
        
        internal static string MessageType_11_JP {
            get {
                return ResourceManager.GetString("MessageType_11_JP", resourceCulture);
            }
        }
        
        internal static string MessageType_12_EN {
            get {
                return ResourceManager.GetString("MessageType_12_EN", resourceCulture);
            }
        }
        
        internal static string MessageType_12_JP {
            get {
                return ResourceManager.GetString("MessageType_12_JP", resourceCulture);
            }
        }
        
        internal static string MessageType_13_EN {
            get {
                return ResourceManager.GetString("MessageType_13_EN", resourceCulture);
            }
        }
        
        internal static string MessageType_13_JP {
            get {
                return ResourceManager.GetString("MessageType_13_JP", resourceCulture);
            }
        }
        
        internal static string MessageType_14_EN {
            get {
                return ResourceManager.GetString("MessageType_14_EN", resourceCulture);
            }
        }
        
        internal static string MessageType_14_JP {
            get {
                return ResourceManager.GetString("MessageType_14_JP", resourceCulture);
            }
        }
        
        internal static string MessageType_15_EN {
            get {
                return ResourceManager.GetString("MessageType_15_EN", resourceCulture);
            }
        }
        
        internal static string MessageType_15_JP {
            get {
                return ResourceManager.GetString("MessageType_15_JP", resourceCulture);
            }
        }
        
        internal static string MessageType_16_EN {
            get {
                return ResourceManager.GetString("MessageType_16_EN", resourceCulture);
            }
        }
        
        internal static string MessageType_16_JP {
            get {
                return ResourceManager.GetString("MessageType_16_JP", resourceCulture);
            }
        }
        
        internal static string MessageType_17_EN {
            get {
                return ResourceManager.GetString("MessageType_17_EN", resourceCulture);
            }
        }
        
        internal static string MessageType_17_JP {
            get {
                return ResourceManager.GetString("MessageType_17_JP", resourceCulture);
            }
        }
        
        internal static string MessageType_18_EN {
            get {
                return ResourceManager.GetString("MessageType_18_EN", resourceCulture);
            }
        }
        
        internal static string MessageType_18_JP {
            get {
                return ResourceManager.GetString("MessageType_18_JP", resourceCulture);
            }
        }
        
        internal static string MessageType_19_EN {
            get {
                return ResourceManager.GetString("MessageType_19_EN", resourceCulture);
            }
        }
        
        internal static string MessageType_19_JP {
            get {
                return ResourceManager.GetString("MessageType_19_JP", resourceCulture);
            }
        }
        
        internal static string MessageType_2_EN {
            get {
                return ResourceManager.GetString("MessageType_2_EN", resourceCulture);
            }
        }
        
        internal static string MessageType_2_JP {
            get {
                return ResourceManager.GetString("MessageType_2_JP", resourceCulture);
            }
        }
        
        internal static string MessageType_20_EN {
            get {
                return ResourceManager.GetString("MessageType_20_EN", resourceCulture);
            }
        }
        
        internal static string MessageType_20_JP {
            get {
                return ResourceManager.GetString("MessageType_20_JP", resourceCulture);
            }
        }
        
        internal static string MessageType_21_EN {
            get {
                return ResourceManager.GetString("MessageType_21_EN", resourceCulture);
            }
        }
        
        internal static string MessageType_21_JP {
            get {
                return ResourceManager.GetString("MessageType_21_JP", resourceCulture);
            }
        }
        
        internal static string MessageType_22_EN {
            get {
                return ResourceManager.GetString("MessageType_22_EN", resourceCulture);
            }
        }
        
        internal static string MessageType_22_JP {
            get {
                return ResourceManager.GetString("MessageType_22_JP", resourceCulture);
            }
        }
        
        internal static string MessageType_23_EN {
            get {
                return ResourceManager.GetString("MessageType_23_EN", resourceCulture);
            }
        }
        
        internal static string MessageType_23_JP {
            get {
                return ResourceManager.GetString("MessageType_23_JP", resourceCulture);
            }
        }
        
        internal static string MessageType_24_EN {
            get {
                return ResourceManager.GetString("MessageType_24_EN", resourceCulture);
            }
        }
        
        internal static string MessageType_24_JP {
            get {
                return ResourceManager.GetString("MessageType_24_JP", resourceCulture);
            }
        }
        
        internal static string MessageType_25_EN {
            get {
                return ResourceManager.GetString("MessageType_25_EN", resourceCulture);
            }
        }
        
        internal static string MessageType_25_JP {
            get {
                return ResourceManager.GetString("MessageType_25_JP", resourceCulture);
            }
        }
        
        internal static string MessageType_26_EN {
            get {
                return ResourceManager.GetString("MessageType_26_EN", resourceCulture);
            }
        }
        
        internal static string MessageType_26_JP {
            get {
                return ResourceManager.GetString("MessageType_26_JP", resourceCulture);
            }
        }
        
        internal static string MessageType_27_EN {
            get {
                return ResourceManager.GetString("MessageType_27_EN", resourceCulture);
            }
        }
        
        internal static string MessageType_27_JP {
            get {
                return ResourceManager.GetString("MessageType_27_JP", resourceCulture);
            }
        }
        
        internal static string MessageType_3_EN {
            get {
                return ResourceManager.GetString("MessageType_3_EN", resourceCulture);
            }
        }
        
        internal static string MessageType_3_JP {
            get {
                return ResourceManager.GetString("MessageType_3_JP", resourceCulture);
            }
        }
        
        internal static string MessageType_4_EN {
            get {
                return ResourceManager.GetString("MessageType_4_EN", resourceCulture);
            }
        }
        
        internal static string MessageType_4_JP {
            get {
                return ResourceManager.GetString("MessageType_4_JP", resourceCulture);
            }
        }
        
        internal static string MessageType_5_EN {
            get {
                return ResourceManager.GetString("MessageType_5_EN", resourceCulture);
            }
        }
        
        internal static string MessageType_5_JP {
            get {
                return ResourceManager.GetString("MessageType_5_JP", resourceCulture);
            }
        }
        
        internal static string MessageType_6_EN {
            get {
                return ResourceManager.GetString("MessageType_6_EN", resourceCulture);
            }
        }
        
        internal static string MessageType_6_JP {
            get {
                return ResourceManager.GetString("MessageType_6_JP", resourceCulture);
            }
        }
        
        internal static string MessageType_7_EN {
            get {
                return ResourceManager.GetString("MessageType_7_EN", resourceCulture);
            }
        }
        
        internal static string MessageType_7_JP {
            get {
                return ResourceManager.GetString("MessageType_7_JP", resourceCulture);
            }
        }
        
        internal static string MessageType_8_EN {
            get {
                return ResourceManager.GetString("MessageType_8_EN", resourceCulture);
            }
        }
        
        internal static string MessageType_8_JP {
            get {
                return ResourceManager.GetString("MessageType_8_JP", resourceCulture);
            }
        }
        
        internal static string MessageType_9_EN {
            get {
                return ResourceManager.GetString("MessageType_9_EN", resourceCulture);
            }
        }
        
        internal static string MessageType_9_JP {
            get {
                return ResourceManager.GetString("MessageType_9_JP", resourceCulture);
            }
        }
        
        internal static string MultiAutoLearningConfig_1_EN {
            get {
                return ResourceManager.GetString("MultiAutoLearningConfig_1_EN", resourceCulture);
            }
        }
        
        internal static string MultiAutoLearningConfig_1_JP {
            get {
                return ResourceManager.GetString("MultiAutoLearningConfig_1_JP", resourceCulture);
            }
        }
        
        internal static string MultiAutoLearningConfig_2_EN {
            get {
                return ResourceManager.GetString("MultiAutoLearningConfig_2_EN", resourceCulture);
            }
        }
        
        internal static string MultiAutoLearningConfig_2_JP {
            get {
                return ResourceManager.GetString("MultiAutoLearningConfig_2_JP", resourceCulture);
            }
        }
        
        internal static string MultiAutoLearningConfig_3_EN {
            get {
                return ResourceManager.GetString("MultiAutoLearningConfig_3_EN", resourceCulture);
            }
        }
        
        internal static string MultiAutoLearningConfig_3_JP {
            get {
                return ResourceManager.GetString("MultiAutoLearningConfig_3_JP", resourceCulture);
            }
        }
        
        internal static string MultiAutoLearningConfig_4_EN {
            get {
                return ResourceManager.GetString("MultiAutoLearningConfig_4_EN", resourceCulture);
            }
        }
        
        internal static string MultiAutoLearningConfig_4_JP {
            get {
                return ResourceManager.GetString("MultiAutoLearningConfig_4_JP", resourceCulture);
            }
        }
        
        internal static string NameValidation_1_EN {
            get {
                return ResourceManager.GetString("NameValidation_1_EN", resourceCulture);
            }
        }
        
        internal static string NameValidation_1_JP {
            get {
                return ResourceManager.GetString("NameValidation_1_JP", resourceCulture);
            }
        }
        
        internal static string NameValidation_2_EN {
            get {
                return ResourceManager.GetString("NameValidation_2_EN", resourceCulture);
            }
        }
        
        internal static string NameValidation_2_JP {
            get {
                return ResourceManager.GetString("NameValidation_2_JP", resourceCulture);
            }
        }
        
        internal static string NcCategorizationInfo_1_EN {
            get {
                return ResourceManager.GetString("NcCategorizationInfo_1_EN", resourceCulture);
            }
        }
        
        internal static string NcCategorizationInfo_1_JP {
            get {
                return ResourceManager.GetString("NcCategorizationInfo_1_JP", resourceCulture);
            }
        }
        
        internal static string NoiseFilterType_1_EN {
            get {
                return ResourceManager.GetString("NoiseFilterType_1_EN", resourceCulture);
            }
        }
        
        internal static string NoiseFilterType_1_JP {
            get {
                return ResourceManager.GetString("NoiseFilterType_1_JP", resourceCulture);
            }
        }
        
        internal static string NoiseFilterType_2_EN {
            get {
                return ResourceManager.GetString("NoiseFilterType_2_EN", resourceCulture);
            }
        }
        
        internal static string NoiseFilterType_2_JP {
            get {
                return ResourceManager.GetString("NoiseFilterType_2_JP", resourceCulture);
            }
        }
        
        internal static string NoiseFilterType_3_EN {
            get {
                return ResourceManager.GetString("NoiseFilterType_3_EN", resourceCulture);
            }
        }
        
        internal static string NoiseFilterType_3_JP {
            get {
                return ResourceManager.GetString("NoiseFilterType_3_JP", resourceCulture);
            }
        }
        
        internal static string NotifyAppRestartArgs_1_EN {
            get {
                return ResourceManager.GetString("NotifyAppRestartArgs_1_EN", resourceCulture);
            }
        }
        
        internal static string NotifyAppRestartArgs_1_JP {
            get {
                return ResourceManager.GetString("NotifyAppRestartArgs_1_JP", resourceCulture);
            }
        }
        
        internal static string NotifyAppRestartArgs_2_EN {
            get {
                return ResourceManager.GetString("NotifyAppRestartArgs_2_EN", resourceCulture);
            }
        }
        
        internal static string NotifyAppRestartArgs_2_JP {
            get {
                return ResourceManager.GetString("NotifyAppRestartArgs_2_JP", resourceCulture);
            }
        }
        
        internal static string NotifyAppRestartArgs_3_EN {
            get {
                return ResourceManager.GetString("NotifyAppRestartArgs_3_EN", resourceCulture);
            }
        }
        
        internal static string NotifyAppRestartArgs_3_JP {
            get {
                return ResourceManager.GetString("NotifyAppRestartArgs_3_JP", resourceCulture);
            }
        }
        
        internal static string NotifyAppRestartArgs_4_EN {
            get {
                return ResourceManager.GetString("NotifyAppRestartArgs_4_EN", resourceCulture);
            }
        }
        
        internal static string NotifyAppRestartArgs_4_JP {
            get {
                return ResourceManager.GetString("NotifyAppRestartArgs_4_JP", resourceCulture);
            }
        }
        
        internal static string NotifyAppRestartArgs_5_EN {
            get {
                return ResourceManager.GetString("NotifyAppRestartArgs_5_EN", resourceCulture);
            }
        }
        
        internal static string NotifyAppRestartArgs_5_JP {
            get {
                return ResourceManager.GetString("NotifyAppRestartArgs_5_JP", resourceCulture);
            }
        }
        
        internal static string NotifyAppRestartArgs_6_EN {
            get {
                return ResourceManager.GetString("NotifyAppRestartArgs_6_EN", resourceCulture);
            }
        }
        
        internal static string NotifyAppRestartArgs_6_JP {
            get {
                return ResourceManager.GetString("NotifyAppRestartArgs_6_JP", resourceCulture);
            }
        }
        
        internal static string NotifyAppRestartArgs_7_EN {
            get {
                return ResourceManager.GetString("NotifyAppRestartArgs_7_EN", resourceCulture);
            }
        }
        
        internal static string NotifyAppRestartArgs_7_JP {
            get {
                return ResourceManager.GetString("NotifyAppRestartArgs_7_JP", resourceCulture);
            }
        }
        
        internal static string NotifyAppRestartArgs_8_EN {
            get {
                return ResourceManager.GetString("NotifyAppRestartArgs_8_EN", resourceCulture);
            }
        }
        
        internal static string NotifyAppRestartArgs_8_JP {
            get {
                return ResourceManager.GetString("NotifyAppRestartArgs_8_JP", resourceCulture);
            }
        }
        
        internal static string NotifyAppRestartArgs_9_EN {
            get {
                return ResourceManager.GetString("NotifyAppRestartArgs_9_EN", resourceCulture);
            }
        }
        
        internal static string NotifyAppRestartArgs_9_JP {
            get {
                return ResourceManager.GetString("NotifyAppRestartArgs_9_JP", resourceCulture);
            }
        }
        
        internal static string ObjectAiLearnProjectConfig_1_EN {
            get {
                return ResourceManager.GetString("ObjectAiLearnProjectConfig_1_EN", resourceCulture);
            }
        }
        
        internal static string ObjectAiLearnProjectConfig_1_JP {
            get {
                return ResourceManager.GetString("ObjectAiLearnProjectConfig_1_JP", resourceCulture);
            }
        }
        
        internal static string ObjectAiLearnProjectConfig_2_EN {
            get {
                return ResourceManager.GetString("ObjectAiLearnProjectConfig_2_EN", resourceCulture);
            }
        }
        
        internal static string ObjectAiLearnProjectConfig_2_JP {
            get {
                return ResourceManager.GetString("ObjectAiLearnProjectConfig_2_JP", resourceCulture);
            }
        }
        
        internal static string ObjectAiLearnResult_1_EN {
            get {
                return ResourceManager.GetString("ObjectAiLearnResult_1_EN", resourceCulture);
            }
        }
        
        internal static string ObjectAiLearnResult_1_JP {
            get {
                return ResourceManager.GetString("ObjectAiLearnResult_1_JP", resourceCulture);
            }
        }
        
        internal static string ObjectAiLearnResult_2_EN {
            get {
                return ResourceManager.GetString("ObjectAiLearnResult_2_EN", resourceCulture);
            }
        }
        
        internal static string ObjectAiLearnResult_2_JP {
            get {
                return ResourceManager.GetString("ObjectAiLearnResult_2_JP", resourceCulture);
            }
        }
        
        internal static string ObjectAiLearnResult_3_EN {
            get {
                return ResourceManager.GetString("ObjectAiLearnResult_3_EN", resourceCulture);
            }
        }
        
        internal static string ObjectAiLearnResult_3_JP {
            get {
                return ResourceManager.GetString("ObjectAiLearnResult_3_JP", resourceCulture);
            }
        }
        
        internal static string ObjectAiLearnResult_4_EN {
            get {
                return ResourceManager.GetString("ObjectAiLearnResult_4_EN", resourceCulture);
            }
        }
        
        internal static string ObjectAiLearnResult_4_JP {
            get {
                return ResourceManager.GetString("ObjectAiLearnResult_4_JP", resourceCulture);
            }
        }
        
        internal static string ObjectAiLearnResult_5_EN {
            get {
                return ResourceManager.GetString("ObjectAiLearnResult_5_EN", resourceCulture);
            }
        }
        
        internal static string ObjectAiLearnResult_5_JP {
            get {
                return ResourceManager.GetString("ObjectAiLearnResult_5_JP", resourceCulture);
            }
        }
        
        internal static string ObjectAiLearnResult_6_EN {
            get {
                return ResourceManager.GetString("ObjectAiLearnResult_6_EN", resourceCulture);
            }
        }
        
        internal static string ObjectAiLearnResult_6_JP {
            get {
                return ResourceManager.GetString("ObjectAiLearnResult_6_JP", resourceCulture);
            }
        }
        
        internal static string OkAndSimulatedThresholdCalcConfig_1_EN {
            get {
                return ResourceManager.GetString("OkAndSimulatedThresholdCalcConfig_1_EN", resourceCulture);
            }
        }
        
        internal static string OkAndSimulatedThresholdCalcConfig_1_JP {
            get {
                return ResourceManager.GetString("OkAndSimulatedThresholdCalcConfig_1_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateValueType_1_EN {
            get {
                return ResourceManager.GetString("OperationRateValueType_1_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateValueType_1_JP {
            get {
                return ResourceManager.GetString("OperationRateValueType_1_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateValueType_10_EN {
            get {
                return ResourceManager.GetString("OperationRateValueType_10_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateValueType_10_JP {
            get {
                return ResourceManager.GetString("OperationRateValueType_10_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateValueType_11_EN {
            get {
                return ResourceManager.GetString("OperationRateValueType_11_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateValueType_11_JP {
            get {
                return ResourceManager.GetString("OperationRateValueType_11_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateValueType_2_EN {
            get {
                return ResourceManager.GetString("OperationRateValueType_2_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateValueType_2_JP {
            get {
                return ResourceManager.GetString("OperationRateValueType_2_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateValueType_3_EN {
            get {
                return ResourceManager.GetString("OperationRateValueType_3_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateValueType_3_JP {
            get {
                return ResourceManager.GetString("OperationRateValueType_3_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateValueType_4_EN {
            get {
                return ResourceManager.GetString("OperationRateValueType_4_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateValueType_4_JP {
            get {
                return ResourceManager.GetString("OperationRateValueType_4_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateValueType_5_EN {
            get {
                return ResourceManager.GetString("OperationRateValueType_5_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateValueType_5_JP {
            get {
                return ResourceManager.GetString("OperationRateValueType_5_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateValueType_6_EN {
            get {
                return ResourceManager.GetString("OperationRateValueType_6_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateValueType_6_JP {
            get {
                return ResourceManager.GetString("OperationRateValueType_6_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateValueType_7_EN {
            get {
                return ResourceManager.GetString("OperationRateValueType_7_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateValueType_7_JP {
            get {
                return ResourceManager.GetString("OperationRateValueType_7_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateValueType_8_EN {
            get {
                return ResourceManager.GetString("OperationRateValueType_8_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateValueType_8_JP {
            get {
                return ResourceManager.GetString("OperationRateValueType_8_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateValueType_9_EN {
            get {
                return ResourceManager.GetString("OperationRateValueType_9_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateValueType_9_JP {
            get {
                return ResourceManager.GetString("OperationRateValueType_9_JP", resourceCulture);
            }
        }
        
        internal static string OperationType_1_EN {
            get {
                return ResourceManager.GetString("OperationType_1_EN", resourceCulture);
            }
        }
        
        internal static string OperationType_1_JP {
            get {
                return ResourceManager.GetString("OperationType_1_JP", resourceCulture);
            }
        }
        
        internal static string OperationType_10_EN {
            get {
                return ResourceManager.GetString("OperationType_10_EN", resourceCulture);
            }
        }
        
        internal static string OperationType_10_JP {
            get {
                return ResourceManager.GetString("OperationType_10_JP", resourceCulture);
            }
        }
        
        internal static string OperationType_11_EN {
            get {
                return ResourceManager.GetString("OperationType_11_EN", resourceCulture);
            }
        }
        
        internal static string OperationType_11_JP {
            get {
                return ResourceManager.GetString("OperationType_11_JP", resourceCulture);
            }
        }
        
        internal static string OperationType_12_EN {
            get {
                return ResourceManager.GetString("OperationType_12_EN", resourceCulture);
            }
        }
        
        internal static string OperationType_12_JP {
            get {
                return ResourceManager.GetString("OperationType_12_JP", resourceCulture);
            }
        }
        
        internal static string OperationType_13_EN {
            get {
                return ResourceManager.GetString("OperationType_13_EN", resourceCulture);
            }
        }
        
        internal static string OperationType_13_JP {
            get {
                return ResourceManager.GetString("OperationType_13_JP", resourceCulture);
            }
        }
        
        internal static string OperationType_14_EN {
            get {
                return ResourceManager.GetString("OperationType_14_EN", resourceCulture);
            }
        }
        
        internal static string OperationType_14_JP {
            get {
                return ResourceManager.GetString("OperationType_14_JP", resourceCulture);
            }
        }
        
        internal static string OperationType_15_EN {
            get {
                return ResourceManager.GetString("OperationType_15_EN", resourceCulture);
            }
        }
        
        internal static string OperationType_15_JP {
            get {
                return ResourceManager.GetString("OperationType_15_JP", resourceCulture);
            }
        }
        
        internal static string OperationType_16_EN {
            get {
                return ResourceManager.GetString("OperationType_16_EN", resourceCulture);
            }
        }
        
        internal static string OperationType_16_JP {
            get {
                return ResourceManager.GetString("OperationType_16_JP", resourceCulture);
            }
        }
        
        internal static string OperationType_17_EN {
            get {
                return ResourceManager.GetString("OperationType_17_EN", resourceCulture);
            }
        }
        
        internal static string OperationType_17_JP {
            get {
                return ResourceManager.GetString("OperationType_17_JP", resourceCulture);
            }
        }
        
        internal static string OperationType_18_EN {
            get {
                return ResourceManager.GetString("OperationType_18_EN", resourceCulture);
            }
        }
        
        internal static string OperationType_18_JP {
            get {
                return ResourceManager.GetString("OperationType_18_JP", resourceCulture);
            }
        }
        
        internal static string OperationType_19_EN {
            get {
                return ResourceManager.GetString("OperationType_19_EN", resourceCulture);
            }
        }
        
        internal static string OperationType_19_JP {
            get {
                return ResourceManager.GetString("OperationType_19_JP", resourceCulture);
            }
        }
        
        internal static string OperationType_2_EN {
            get {
                return ResourceManager.GetString("OperationType_2_EN", resourceCulture);
            }
        }
        
        internal static string OperationType_2_JP {
            get {
                return ResourceManager.GetString("OperationType_2_JP", resourceCulture);
            }
        }
        
        internal static string OperationType_20_EN {
            get {
                return ResourceManager.GetString("OperationType_20_EN", resourceCulture);
            }
        }
        
        internal static string OperationType_20_JP {
            get {
                return ResourceManager.GetString("OperationType_20_JP", resourceCulture);
            }
        }
        
        internal static string OperationType_3_EN {
            get {
                return ResourceManager.GetString("OperationType_3_EN", resourceCulture);
            }
        }
        
        internal static string OperationType_3_JP {
            get {
                return ResourceManager.GetString("OperationType_3_JP", resourceCulture);
            }
        }
        
        internal static string OperationType_4_EN {
            get {
                return ResourceManager.GetString("OperationType_4_EN", resourceCulture);
            }
        }
        
        internal static string OperationType_4_JP {
            get {
                return ResourceManager.GetString("OperationType_4_JP", resourceCulture);
            }
        }
        
        internal static string OperationType_5_EN {
            get {
                return ResourceManager.GetString("OperationType_5_EN", resourceCulture);
            }
        }
        
        internal static string OperationType_5_JP {
            get {
                return ResourceManager.GetString("OperationType_5_JP", resourceCulture);
            }
        }
        
        internal static string OperationType_6_EN {
            get {
                return ResourceManager.GetString("OperationType_6_EN", resourceCulture);
            }
        }
        
        internal static string OperationType_6_JP {
            get {
                return ResourceManager.GetString("OperationType_6_JP", resourceCulture);
            }
        }
        
        internal static string OperationType_7_EN {
            get {
                return ResourceManager.GetString("OperationType_7_EN", resourceCulture);
            }
        }
        
        internal static string OperationType_7_JP {
            get {
                return ResourceManager.GetString("OperationType_7_JP", resourceCulture);
            }
        }
        
        internal static string OperationType_8_EN {
            get {
                return ResourceManager.GetString("OperationType_8_EN", resourceCulture);
            }
        }
        
        internal static string OperationType_8_JP {
            get {
                return ResourceManager.GetString("OperationType_8_JP", resourceCulture);
            }
        }
        
        internal static string OperationType_9_EN {
            get {
                return ResourceManager.GetString("OperationType_9_EN", resourceCulture);
            }
        }
        
        internal static string OperationType_9_JP {
            get {
                return ResourceManager.GetString("OperationType_9_JP", resourceCulture);
            }
        }
        
        internal static string PersonalInfo_1_EN {
            get {
                return ResourceManager.GetString("PersonalInfo_1_EN", resourceCulture);
            }
        }
        
        internal static string PersonalInfo_1_JP {
            get {
                return ResourceManager.GetString("PersonalInfo_1_JP", resourceCulture);
            }
        }
        
        internal static string PersonalInfo_10_EN {
            get {
                return ResourceManager.GetString("PersonalInfo_10_EN", resourceCulture);
            }
        }
        
        internal static string PersonalInfo_10_JP {
            get {
                return ResourceManager.GetString("PersonalInfo_10_JP", resourceCulture);
            }
        }
        
        internal static string PersonalInfo_2_EN {
            get {
                return ResourceManager.GetString("PersonalInfo_2_EN", resourceCulture);
            }
        }
        
        internal static string PersonalInfo_2_JP {
            get {
                return ResourceManager.GetString("PersonalInfo_2_JP", resourceCulture);
            }
        }
        
        internal static string PersonalInfo_3_EN {
            get {
                return ResourceManager.GetString("PersonalInfo_3_EN", resourceCulture);
            }
        }
        
        internal static string PersonalInfo_3_JP {
            get {
                return ResourceManager.GetString("PersonalInfo_3_JP", resourceCulture);
            }
        }
        
        internal static string PersonalInfo_4_EN {
            get {
                return ResourceManager.GetString("PersonalInfo_4_EN", resourceCulture);
            }
        }
        
        internal static string PersonalInfo_4_JP {
            get {
                return ResourceManager.GetString("PersonalInfo_4_JP", resourceCulture);
            }
        }
        
        internal static string PersonalInfo_5_EN {
            get {
                return ResourceManager.GetString("PersonalInfo_5_EN", resourceCulture);
            }
        }
        
        internal static string PersonalInfo_5_JP {
            get {
                return ResourceManager.GetString("PersonalInfo_5_JP", resourceCulture);
            }
        }
        
        internal static string PersonalInfo_6_EN {
            get {
                return ResourceManager.GetString("PersonalInfo_6_EN", resourceCulture);
            }
        }
        
        internal static string PersonalInfo_6_JP {
            get {
                return ResourceManager.GetString("PersonalInfo_6_JP", resourceCulture);
            }
        }
        
        internal static string PersonalInfo_7_EN {
            get {
                return ResourceManager.GetString("PersonalInfo_7_EN", resourceCulture);
            }
        }
        
        internal static string PersonalInfo_7_JP {
            get {
                return ResourceManager.GetString("PersonalInfo_7_JP", resourceCulture);
            }
        }
        
        internal static string PersonalInfo_8_EN {
            get {
                return ResourceManager.GetString("PersonalInfo_8_EN", resourceCulture);
            }
        }
        
        internal static string PersonalInfo_8_JP {
            get {
                return ResourceManager.GetString("PersonalInfo_8_JP", resourceCulture);
            }
        }
        
        internal static string PersonalInfo_9_EN {
            get {
                return ResourceManager.GetString("PersonalInfo_9_EN", resourceCulture);
            }
        }
        
        internal static string PersonalInfo_9_JP {
            get {
                return ResourceManager.GetString("PersonalInfo_9_JP", resourceCulture);
            }
        }
    }
}
