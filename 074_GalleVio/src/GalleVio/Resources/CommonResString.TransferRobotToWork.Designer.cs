namespace GalleVio.Resources {
    internal partial class CommonResString {

        internal static string TransferRobotArmStateInfo_10_EN {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_10_EN", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_10_JP {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_10_JP", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_11_EN {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_11_EN", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_11_JP {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_11_JP", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_12_EN {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_12_EN", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_12_JP {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_12_JP", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_13_EN {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_13_EN", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_13_JP {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_13_JP", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_14_EN {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_14_EN", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_14_JP {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_14_JP", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_15_EN {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_15_EN", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_15_JP {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_15_JP", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_16_EN {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_16_EN", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_16_JP {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_16_JP", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_17_EN {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_17_EN", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_17_JP {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_17_JP", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_2_EN {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_2_EN", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_2_JP {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_2_JP", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_3_EN {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_3_EN", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_3_JP {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_3_JP", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_4_EN {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_4_EN", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_4_JP {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_4_JP", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_5_EN {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_5_EN", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_5_JP {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_5_JP", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_6_EN {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_6_EN", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_6_JP {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_6_JP", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_7_EN {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_7_EN", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_7_JP {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_7_JP", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_8_EN {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_8_EN", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_8_JP {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_8_JP", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_9_EN {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_9_EN", resourceCulture);
            }
        }
        
        internal static string TransferRobotArmStateInfo_9_JP {
            get {
                return ResourceManager.GetString("TransferRobotArmStateInfo_9_JP", resourceCulture);
            }
        }
        
        internal static string TransferRobotOperationType_1_EN {
            get {
                return ResourceManager.GetString("TransferRobotOperationType_1_EN", resourceCulture);
            }
        }
        
        internal static string TransferRobotOperationType_1_JP {
            get {
                return ResourceManager.GetString("TransferRobotOperationType_1_JP", resourceCulture);
            }
        }
        
        internal static string TransferRobotOperationType_2_EN {
            get {
                return ResourceManager.GetString("TransferRobotOperationType_2_EN", resourceCulture);
            }
        }
        
        internal static string TransferRobotOperationType_2_JP {
            get {
                return ResourceManager.GetString("TransferRobotOperationType_2_JP", resourceCulture);
            }
        }
        
        internal static string TransferRobotOperationType_3_EN {
            get {
                return ResourceManager.GetString("TransferRobotOperationType_3_EN", resourceCulture);
            }
        }
        
        internal static string TransferRobotOperationType_3_JP {
            get {
                return ResourceManager.GetString("TransferRobotOperationType_3_JP", resourceCulture);
            }
        }
        
        internal static string TransferRobotOperationType_4_EN {
            get {
                return ResourceManager.GetString("TransferRobotOperationType_4_EN", resourceCulture);
            }
        }
        
        internal static string TransferRobotOperationType_4_JP {
            get {
                return ResourceManager.GetString("TransferRobotOperationType_4_JP", resourceCulture);
            }
        }
        
        internal static string TransferRobotOperationType_5_EN {
            get {
                return ResourceManager.GetString("TransferRobotOperationType_5_EN", resourceCulture);
            }
        }
        
        internal static string TransferRobotOperationType_5_JP {
            get {
                return ResourceManager.GetString("TransferRobotOperationType_5_JP", resourceCulture);
            }
        }
        
        internal static string TransferRobotOperationType_6_EN {
            get {
                return ResourceManager.GetString("TransferRobotOperationType_6_EN", resourceCulture);
            }
        }
        
        internal static string TransferRobotOperationType_6_JP {
            get {
                return ResourceManager.GetString("TransferRobotOperationType_6_JP", resourceCulture);
            }
        }
        
        internal static string TransferRobotOperationType_7_EN {
            get {
                return ResourceManager.GetString("TransferRobotOperationType_7_EN", resourceCulture);
            }
        }
        
        internal static string TransferRobotOperationType_7_JP {
            get {
                return ResourceManager.GetString("TransferRobotOperationType_7_JP", resourceCulture);
            }
        }
        
        internal static string UserOperation_1_EN {
            get {
                return ResourceManager.GetString("UserOperation_1_EN", resourceCulture);
            }
        }
        
        internal static string UserOperation_1_JP {
            get {
                return ResourceManager.GetString("UserOperation_1_JP", resourceCulture);
            }
        }
        
        internal static string UsingMacroFeatureType_1_EN {
            get {
                return ResourceManager.GetString("UsingMacroFeatureType_1_EN", resourceCulture);
            }
        }
        
        internal static string UsingMacroFeatureType_1_JP {
            get {
                return ResourceManager.GetString("UsingMacroFeatureType_1_JP", resourceCulture);
            }
        }
        
        internal static string UsingMacroFeatureType_10_EN {
            get {
                return ResourceManager.GetString("UsingMacroFeatureType_10_EN", resourceCulture);
            }
        }
        
        internal static string UsingMacroFeatureType_10_JP {
            get {
                return ResourceManager.GetString("UsingMacroFeatureType_10_JP", resourceCulture);
            }
        }
        
        internal static string UsingMacroFeatureType_11_EN {
            get {
                return ResourceManager.GetString("UsingMacroFeatureType_11_EN", resourceCulture);
            }
        }
        
        internal static string UsingMacroFeatureType_11_JP {
            get {
                return ResourceManager.GetString("UsingMacroFeatureType_11_JP", resourceCulture);
            }
        }
        
        internal static string UsingMacroFeatureType_12_EN {
            get {
                return ResourceManager.GetString("UsingMacroFeatureType_12_EN", resourceCulture);
            }
        }
        
        internal static string UsingMacroFeatureType_12_JP {
            get {
                return ResourceManager.GetString("UsingMacroFeatureType_12_JP", resourceCulture);
            }
        }
        
        internal static string UsingMacroFeatureType_13_EN {
            get {
                return ResourceManager.GetString("UsingMacroFeatureType_13_EN", resourceCulture);
            }
        }
        
        internal static string UsingMacroFeatureType_13_JP {
            get {
                return ResourceManager.GetString("UsingMacroFeatureType_13_JP", resourceCulture);
            }
        }
        
        internal static string UsingMacroFeatureType_14_EN {
            get {
                return ResourceManager.GetString("UsingMacroFeatureType_14_EN", resourceCulture);
            }
        }
        
        internal static string UsingMacroFeatureType_14_JP {
            get {
                return ResourceManager.GetString("UsingMacroFeatureType_14_JP", resourceCulture);
            }
        }
        
        internal static string UsingMacroFeatureType_2_EN {
            get {
                return ResourceManager.GetString("UsingMacroFeatureType_2_EN", resourceCulture);
            }
        }
        
        internal static string UsingMacroFeatureType_2_JP {
            get {
                return ResourceManager.GetString("UsingMacroFeatureType_2_JP", resourceCulture);
            }
        }
        
        internal static string UsingMacroFeatureType_3_EN {
            get {
                return ResourceManager.GetString("UsingMacroFeatureType_3_EN", resourceCulture);
            }
        }
        
        internal static string UsingMacroFeatureType_3_JP {
            get {
                return ResourceManager.GetString("UsingMacroFeatureType_3_JP", resourceCulture);
            }
        }
        
        internal static string UsingMacroFeatureType_4_EN {
            get {
                return ResourceManager.GetString("UsingMacroFeatureType_4_EN", resourceCulture);
            }
        }
        
        internal static string UsingMacroFeatureType_4_JP {
            get {
                return ResourceManager.GetString("UsingMacroFeatureType_4_JP", resourceCulture);
            }
        }
        
        internal static string UsingMacroFeatureType_5_EN {
            get {
                return ResourceManager.GetString("UsingMacroFeatureType_5_EN", resourceCulture);
            }
        }
        
        internal static string UsingMacroFeatureType_5_JP {
            get {
                return ResourceManager.GetString("UsingMacroFeatureType_5_JP", resourceCulture);
            }
        }
        
        internal static string UsingMacroFeatureType_6_EN {
            get {
                return ResourceManager.GetString("UsingMacroFeatureType_6_EN", resourceCulture);
            }
        }
        
        internal static string UsingMacroFeatureType_6_JP {
            get {
                return ResourceManager.GetString("UsingMacroFeatureType_6_JP", resourceCulture);
            }
        }
        
        internal static string UsingMacroFeatureType_7_EN {
            get {
                return ResourceManager.GetString("UsingMacroFeatureType_7_EN", resourceCulture);
            }
        }
        
        internal static string UsingMacroFeatureType_7_JP {
            get {
                return ResourceManager.GetString("UsingMacroFeatureType_7_JP", resourceCulture);
            }
        }
        
        internal static string UsingMacroFeatureType_8_EN {
            get {
                return ResourceManager.GetString("UsingMacroFeatureType_8_EN", resourceCulture);
            }
        }
        
        internal static string UsingMacroFeatureType_8_JP {
            get {
                return ResourceManager.GetString("UsingMacroFeatureType_8_JP", resourceCulture);
            }
        }
        
        internal static string UsingMacroFeatureType_9_EN {
            get {
                return ResourceManager.GetString("UsingMacroFeatureType_9_EN", resourceCulture);
            }
        }
        
        internal static string UsingMacroFeatureType_9_JP {
            get {
                return ResourceManager.GetString("UsingMacroFeatureType_9_JP", resourceCulture);
            }
        }
        
        internal static string ViewerUsageHistoryItem_1_EN {
            get {
                return ResourceManager.GetString("ViewerUsageHistoryItem_1_EN", resourceCulture);
            }
        }
        
        internal static string ViewerUsageHistoryItem_1_JP {
            get {
                return ResourceManager.GetString("ViewerUsageHistoryItem_1_JP", resourceCulture);
            }
        }
        
        internal static string ViewerUsageHistoryItem_2_EN {
            get {
                return ResourceManager.GetString("ViewerUsageHistoryItem_2_EN", resourceCulture);
            }
        }
        
        internal static string ViewerUsageHistoryItem_2_JP {
            get {
                return ResourceManager.GetString("ViewerUsageHistoryItem_2_JP", resourceCulture);
            }
        }
        
        internal static string WelderAbnormalLvType_1_EN {
            get {
                return ResourceManager.GetString("WelderAbnormalLvType_1_EN", resourceCulture);
            }
        }
        
        internal static string WelderAbnormalLvType_1_JP {
            get {
                return ResourceManager.GetString("WelderAbnormalLvType_1_JP", resourceCulture);
            }
        }
        
        internal static string WelderAbnormalLvType_2_EN {
            get {
                return ResourceManager.GetString("WelderAbnormalLvType_2_EN", resourceCulture);
            }
        }
        
        internal static string WelderAbnormalLvType_2_JP {
            get {
                return ResourceManager.GetString("WelderAbnormalLvType_2_JP", resourceCulture);
            }
        }
        
        internal static string WelderAbnormalLvType_3_EN {
            get {
                return ResourceManager.GetString("WelderAbnormalLvType_3_EN", resourceCulture);
            }
        }
        
        internal static string WelderAbnormalLvType_3_JP {
            get {
                return ResourceManager.GetString("WelderAbnormalLvType_3_JP", resourceCulture);
            }
        }
        
        internal static string WelderAbnormalLvType_4_EN {
            get {
                return ResourceManager.GetString("WelderAbnormalLvType_4_EN", resourceCulture);
            }
        }
        
        internal static string WelderAbnormalLvType_4_JP {
            get {
                return ResourceManager.GetString("WelderAbnormalLvType_4_JP", resourceCulture);
            }
        }
        
        internal static string WelderAbnormalLvType_5_EN {
            get {
                return ResourceManager.GetString("WelderAbnormalLvType_5_EN", resourceCulture);
            }
        }
        
        internal static string WelderAbnormalLvType_5_JP {
            get {
                return ResourceManager.GetString("WelderAbnormalLvType_5_JP", resourceCulture);
            }
        }
        
        internal static string WelderAbnormalLvType_6_EN {
            get {
                return ResourceManager.GetString("WelderAbnormalLvType_6_EN", resourceCulture);
            }
        }
        
        internal static string WelderAbnormalLvType_6_JP {
            get {
                return ResourceManager.GetString("WelderAbnormalLvType_6_JP", resourceCulture);
            }
        }
        
        internal static string WelderAbnormalLvType_7_EN {
            get {
                return ResourceManager.GetString("WelderAbnormalLvType_7_EN", resourceCulture);
            }
        }
        
        internal static string WelderAbnormalLvType_7_JP {
            get {
                return ResourceManager.GetString("WelderAbnormalLvType_7_JP", resourceCulture);
            }
        }
        
        internal static string WelderAbnormalPreDetConfig_1_EN {
            get {
                return ResourceManager.GetString("WelderAbnormalPreDetConfig_1_EN", resourceCulture);
            }
        }
        
        internal static string WelderAbnormalPreDetConfig_1_JP {
            get {
                return ResourceManager.GetString("WelderAbnormalPreDetConfig_1_JP", resourceCulture);
            }
        }
        
        internal static string WelderAbnormalPreDetConfig_2_EN {
            get {
                return ResourceManager.GetString("WelderAbnormalPreDetConfig_2_EN", resourceCulture);
            }
        }
        
        internal static string WelderAbnormalPreDetConfig_2_JP {
            get {
                return ResourceManager.GetString("WelderAbnormalPreDetConfig_2_JP", resourceCulture);
            }
        }
        
        internal static string WelderAbnormalWarningType_1_EN {
            get {
                return ResourceManager.GetString("WelderAbnormalWarningType_1_EN", resourceCulture);
            }
        }
        
        internal static string WelderAbnormalWarningType_1_JP {
            get {
                return ResourceManager.GetString("WelderAbnormalWarningType_1_JP", resourceCulture);
            }
        }
        
        internal static string WelderAbnormalWarningType_2_EN {
            get {
                return ResourceManager.GetString("WelderAbnormalWarningType_2_EN", resourceCulture);
            }
        }
        
        internal static string WelderAbnormalWarningType_2_JP {
            get {
                return ResourceManager.GetString("WelderAbnormalWarningType_2_JP", resourceCulture);
            }
        }
        
        internal static string WelderAbnormalWarningType_3_EN {
            get {
                return ResourceManager.GetString("WelderAbnormalWarningType_3_EN", resourceCulture);
            }
        }
        
        internal static string WelderAbnormalWarningType_3_JP {
            get {
                return ResourceManager.GetString("WelderAbnormalWarningType_3_JP", resourceCulture);
            }
        }
        
        internal static string WelderAbnormalWarningType_4_EN {
            get {
                return ResourceManager.GetString("WelderAbnormalWarningType_4_EN", resourceCulture);
            }
        }
        
        internal static string WelderAbnormalWarningType_4_JP {
            get {
                return ResourceManager.GetString("WelderAbnormalWarningType_4_JP", resourceCulture);
            }
        }
        
        internal static string WelderOperatingMode_1_EN {
            get {
                return ResourceManager.GetString("WelderOperatingMode_1_EN", resourceCulture);
            }
        }
        
        internal static string WelderOperatingMode_1_JP {
            get {
                return ResourceManager.GetString("WelderOperatingMode_1_JP", resourceCulture);
            }
        }
        
        internal static string WelderOperatingMode_2_EN {
            get {
                return ResourceManager.GetString("WelderOperatingMode_2_EN", resourceCulture);
            }
        }
        
        internal static string WelderOperatingMode_2_JP {
            get {
                return ResourceManager.GetString("WelderOperatingMode_2_JP", resourceCulture);
            }
        }
        
        internal static string WelderOperatingMode_3_EN {
            get {
                return ResourceManager.GetString("WelderOperatingMode_3_EN", resourceCulture);
            }
        }
        
        internal static string WelderOperatingMode_3_JP {
            get {
                return ResourceManager.GetString("WelderOperatingMode_3_JP", resourceCulture);
            }
        }
        
        internal static string WelderOperatingMode_4_EN {
            get {
                return ResourceManager.GetString("WelderOperatingMode_4_EN", resourceCulture);
            }
        }
        
        internal static string WelderOperatingMode_4_JP {
            get {
                return ResourceManager.GetString("WelderOperatingMode_4_JP", resourceCulture);
            }
        }
        
        internal static string WelderOperatingMode_5_EN {
            get {
                return ResourceManager.GetString("WelderOperatingMode_5_EN", resourceCulture);
            }
        }
        
        internal static string WelderOperatingMode_5_JP {
            get {
                return ResourceManager.GetString("WelderOperatingMode_5_JP", resourceCulture);
            }
        }
        
        internal static string WelderOperatingMode_6_EN {
            get {
                return ResourceManager.GetString("WelderOperatingMode_6_EN", resourceCulture);
            }
        }
        
        internal static string WelderOperatingMode_6_JP {
            get {
                return ResourceManager.GetString("WelderOperatingMode_6_JP", resourceCulture);
            }
        }
        
        internal static string WelderOperatingMode_7_EN {
            get {
                return ResourceManager.GetString("WelderOperatingMode_7_EN", resourceCulture);
            }
        }
        
        internal static string WelderOperatingMode_7_JP {
            get {
                return ResourceManager.GetString("WelderOperatingMode_7_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionSearchCondition_1_EN {
            get {
                return ResourceManager.GetString("WeldingConditionSearchCondition_1_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionSearchCondition_1_JP {
            get {
                return ResourceManager.GetString("WeldingConditionSearchCondition_1_JP", resourceCulture);
            }
        }
        
        internal static string WorkClassification_1_EN {
            get {
                return ResourceManager.GetString("WorkClassification_1_EN", resourceCulture);
            }
        }
        
        internal static string WorkClassification_1_JP {
            get {
                return ResourceManager.GetString("WorkClassification_1_JP", resourceCulture);
            }
        }
        
        internal static string WorkClassification_2_EN {
            get {
                return ResourceManager.GetString("WorkClassification_2_EN", resourceCulture);
            }
        }
        
        internal static string WorkClassification_2_JP {
            get {
                return ResourceManager.GetString("WorkClassification_2_JP", resourceCulture);
            }
        }
        
        internal static string WorkClassification_3_EN {
            get {
                return ResourceManager.GetString("WorkClassification_3_EN", resourceCulture);
            }
        }
        
        internal static string WorkClassification_3_JP {
            get {
                return ResourceManager.GetString("WorkClassification_3_JP", resourceCulture);
            }
        }
        
        internal static string WorkClassification_4_EN {
            get {
                return ResourceManager.GetString("WorkClassification_4_EN", resourceCulture);
            }
        }
        
        internal static string WorkClassification_4_JP {
            get {
                return ResourceManager.GetString("WorkClassification_4_JP", resourceCulture);
            }
        }
        
        internal static string WorkClassification_5_EN {
            get {
                return ResourceManager.GetString("WorkClassification_5_EN", resourceCulture);
            }
        }
        
        internal static string WorkClassification_5_JP {
            get {
                return ResourceManager.GetString("WorkClassification_5_JP", resourceCulture);
            }
        }
        
        internal static string WorkClassification_6_EN {
            get {
                return ResourceManager.GetString("WorkClassification_6_EN", resourceCulture);
            }
        }
        
        internal static string WorkClassification_6_JP {
            get {
                return ResourceManager.GetString("WorkClassification_6_JP", resourceCulture);
            }
        }
        
        internal static string WorkClassification_7_EN {
            get {
                return ResourceManager.GetString("WorkClassification_7_EN", resourceCulture);
            }
        }
        
        internal static string WorkClassification_7_JP {
            get {
                return ResourceManager.GetString("WorkClassification_7_JP", resourceCulture);
            }
        }
    }
}
