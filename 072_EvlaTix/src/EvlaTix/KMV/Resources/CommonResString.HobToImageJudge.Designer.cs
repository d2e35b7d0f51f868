namespace EvlaTix.KMV.Resources {
    internal partial class CommonResString {
        
        internal static string HistoryExportType_10_JP {
            get {
                return ResourceManager.GetString("HistoryExportType_10_JP", resourceCulture);
            }
        }
        
        internal static string HistoryExportType_11_EN {
            get {
                return ResourceManager.GetString("HistoryExportType_11_EN", resourceCulture);
            }
        }
        
        internal static string HistoryExportType_11_JP {
            get {
                return ResourceManager.GetString("HistoryExportType_11_JP", resourceCulture);
            }
        }
        
        internal static string HistoryExportType_12_EN {
            get {
                return ResourceManager.GetString("HistoryExportType_12_EN", resourceCulture);
            }
        }
        
        internal static string HistoryExportType_12_JP {
            get {
                return ResourceManager.GetString("HistoryExportType_12_JP", resourceCulture);
            }
        }
        
        internal static string HistoryExportType_13_EN {
            get {
                return ResourceManager.GetString("HistoryExportType_13_EN", resourceCulture);
            }
        }
        
        internal static string HistoryExportType_13_JP {
            get {
                return ResourceManager.GetString("HistoryExportType_13_JP", resourceCulture);
            }
        }
        
        internal static string HistoryExportType_14_EN {
            get {
                return ResourceManager.GetString("HistoryExportType_14_EN", resourceCulture);
            }
        }
        
        internal static string HistoryExportType_14_JP {
            get {
                return ResourceManager.GetString("HistoryExportType_14_JP", resourceCulture);
            }
        }
        
        internal static string HistoryExportType_15_EN {
            get {
                return ResourceManager.GetString("HistoryExportType_15_EN", resourceCulture);
            }
        }
        
        internal static string HistoryExportType_15_JP {
            get {
                return ResourceManager.GetString("HistoryExportType_15_JP", resourceCulture);
            }
        }
        
        internal static string HistoryExportType_16_EN {
            get {
                return ResourceManager.GetString("HistoryExportType_16_EN", resourceCulture);
            }
        }
        
        internal static string HistoryExportType_16_JP {
            get {
                return ResourceManager.GetString("HistoryExportType_16_JP", resourceCulture);
            }
        }
        
        internal static string HistoryExportType_17_EN {
            get {
                return ResourceManager.GetString("HistoryExportType_17_EN", resourceCulture);
            }
        }
        
        internal static string HistoryExportType_17_JP {
            get {
                return ResourceManager.GetString("HistoryExportType_17_JP", resourceCulture);
            }
        }
        
        internal static string HistoryExportType_2_EN {
            get {
                return ResourceManager.GetString("HistoryExportType_2_EN", resourceCulture);
            }
        }
        
        internal static string HistoryExportType_2_JP {
            get {
                return ResourceManager.GetString("HistoryExportType_2_JP", resourceCulture);
            }
        }
        
        internal static string HistoryExportType_3_EN {
            get {
                return ResourceManager.GetString("HistoryExportType_3_EN", resourceCulture);
            }
        }
        
        internal static string HistoryExportType_3_JP {
            get {
                return ResourceManager.GetString("HistoryExportType_3_JP", resourceCulture);
            }
        }
        
        internal static string HistoryExportType_4_EN {
            get {
                return ResourceManager.GetString("HistoryExportType_4_EN", resourceCulture);
            }
        }
        
        internal static string HistoryExportType_4_JP {
            get {
                return ResourceManager.GetString("HistoryExportType_4_JP", resourceCulture);
            }
        }
        
        internal static string HistoryExportType_5_EN {
            get {
                return ResourceManager.GetString("HistoryExportType_5_EN", resourceCulture);
            }
        }
        
        internal static string HistoryExportType_5_JP {
            get {
                return ResourceManager.GetString("HistoryExportType_5_JP", resourceCulture);
            }
        }
        
        internal static string HistoryExportType_6_EN {
            get {
                return ResourceManager.GetString("HistoryExportType_6_EN", resourceCulture);
            }
        }
        
        internal static string HistoryExportType_6_JP {
            get {
                return ResourceManager.GetString("HistoryExportType_6_JP", resourceCulture);
            }
        }
        
        internal static string HistoryExportType_7_EN {
            get {
                return ResourceManager.GetString("HistoryExportType_7_EN", resourceCulture);
            }
        }
        
        internal static string HistoryExportType_7_JP {
            get {
                return ResourceManager.GetString("HistoryExportType_7_JP", resourceCulture);
            }
        }
        
        internal static string HistoryExportType_8_EN {
            get {
                return ResourceManager.GetString("HistoryExportType_8_EN", resourceCulture);
            }
        }
        
        internal static string HistoryExportType_8_JP {
            get {
                return ResourceManager.GetString("HistoryExportType_8_JP", resourceCulture);
            }
        }
        
        internal static string HistoryExportType_9_EN {
            get {
                return ResourceManager.GetString("HistoryExportType_9_EN", resourceCulture);
            }
        }
        
        internal static string HistoryExportType_9_JP {
            get {
                return ResourceManager.GetString("HistoryExportType_9_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_1_EN {
            get {
                return ResourceManager.GetString("HobColumns_1_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_1_JP {
            get {
                return ResourceManager.GetString("HobColumns_1_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_10_EN {
            get {
                return ResourceManager.GetString("HobColumns_10_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_10_JP {
            get {
                return ResourceManager.GetString("HobColumns_10_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_11_EN {
            get {
                return ResourceManager.GetString("HobColumns_11_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_11_JP {
            get {
                return ResourceManager.GetString("HobColumns_11_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_12_EN {
            get {
                return ResourceManager.GetString("HobColumns_12_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_12_JP {
            get {
                return ResourceManager.GetString("HobColumns_12_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_13_EN {
            get {
                return ResourceManager.GetString("HobColumns_13_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_13_JP {
            get {
                return ResourceManager.GetString("HobColumns_13_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_14_EN {
            get {
                return ResourceManager.GetString("HobColumns_14_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_14_JP {
            get {
                return ResourceManager.GetString("HobColumns_14_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_15_EN {
            get {
                return ResourceManager.GetString("HobColumns_15_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_15_JP {
            get {
                return ResourceManager.GetString("HobColumns_15_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_16_EN {
            get {
                return ResourceManager.GetString("HobColumns_16_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_16_JP {
            get {
                return ResourceManager.GetString("HobColumns_16_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_17_EN {
            get {
                return ResourceManager.GetString("HobColumns_17_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_17_JP {
            get {
                return ResourceManager.GetString("HobColumns_17_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_18_EN {
            get {
                return ResourceManager.GetString("HobColumns_18_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_18_JP {
            get {
                return ResourceManager.GetString("HobColumns_18_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_19_EN {
            get {
                return ResourceManager.GetString("HobColumns_19_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_19_JP {
            get {
                return ResourceManager.GetString("HobColumns_19_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_2_EN {
            get {
                return ResourceManager.GetString("HobColumns_2_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_2_JP {
            get {
                return ResourceManager.GetString("HobColumns_2_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_20_EN {
            get {
                return ResourceManager.GetString("HobColumns_20_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_20_JP {
            get {
                return ResourceManager.GetString("HobColumns_20_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_21_EN {
            get {
                return ResourceManager.GetString("HobColumns_21_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_21_JP {
            get {
                return ResourceManager.GetString("HobColumns_21_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_22_EN {
            get {
                return ResourceManager.GetString("HobColumns_22_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_22_JP {
            get {
                return ResourceManager.GetString("HobColumns_22_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_23_EN {
            get {
                return ResourceManager.GetString("HobColumns_23_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_23_JP {
            get {
                return ResourceManager.GetString("HobColumns_23_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_24_EN {
            get {
                return ResourceManager.GetString("HobColumns_24_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_24_JP {
            get {
                return ResourceManager.GetString("HobColumns_24_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_25_EN {
            get {
                return ResourceManager.GetString("HobColumns_25_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_25_JP {
            get {
                return ResourceManager.GetString("HobColumns_25_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_26_EN {
            get {
                return ResourceManager.GetString("HobColumns_26_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_26_JP {
            get {
                return ResourceManager.GetString("HobColumns_26_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_27_EN {
            get {
                return ResourceManager.GetString("HobColumns_27_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_27_JP {
            get {
                return ResourceManager.GetString("HobColumns_27_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_28_EN {
            get {
                return ResourceManager.GetString("HobColumns_28_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_28_JP {
            get {
                return ResourceManager.GetString("HobColumns_28_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_29_EN {
            get {
                return ResourceManager.GetString("HobColumns_29_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_29_JP {
            get {
                return ResourceManager.GetString("HobColumns_29_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_3_EN {
            get {
                return ResourceManager.GetString("HobColumns_3_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_3_JP {
            get {
                return ResourceManager.GetString("HobColumns_3_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_30_EN {
            get {
                return ResourceManager.GetString("HobColumns_30_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_30_JP {
            get {
                return ResourceManager.GetString("HobColumns_30_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_31_EN {
            get {
                return ResourceManager.GetString("HobColumns_31_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_31_JP {
            get {
                return ResourceManager.GetString("HobColumns_31_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_32_EN {
            get {
                return ResourceManager.GetString("HobColumns_32_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_32_JP {
            get {
                return ResourceManager.GetString("HobColumns_32_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_33_EN {
            get {
                return ResourceManager.GetString("HobColumns_33_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_33_JP {
            get {
                return ResourceManager.GetString("HobColumns_33_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_34_EN {
            get {
                return ResourceManager.GetString("HobColumns_34_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_34_JP {
            get {
                return ResourceManager.GetString("HobColumns_34_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_35_EN {
            get {
                return ResourceManager.GetString("HobColumns_35_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_35_JP {
            get {
                return ResourceManager.GetString("HobColumns_35_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_4_EN {
            get {
                return ResourceManager.GetString("HobColumns_4_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_4_JP {
            get {
                return ResourceManager.GetString("HobColumns_4_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_5_EN {
            get {
                return ResourceManager.GetString("HobColumns_5_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_5_JP {
            get {
                return ResourceManager.GetString("HobColumns_5_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_6_EN {
            get {
                return ResourceManager.GetString("HobColumns_6_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_6_JP {
            get {
                return ResourceManager.GetString("HobColumns_6_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_7_EN {
            get {
                return ResourceManager.GetString("HobColumns_7_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_7_JP {
            get {
                return ResourceManager.GetString("HobColumns_7_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_8_EN {
            get {
                return ResourceManager.GetString("HobColumns_8_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_8_JP {
            get {
                return ResourceManager.GetString("HobColumns_8_JP", resourceCulture);
            }
        }
        
        internal static string HobColumns_9_EN {
            get {
                return ResourceManager.GetString("HobColumns_9_EN", resourceCulture);
            }
        }
        
        internal static string HobColumns_9_JP {
            get {
                return ResourceManager.GetString("HobColumns_9_JP", resourceCulture);
            }
        }
        
        internal static string IMachineInfoCreatable_1_EN {
            get {
                return ResourceManager.GetString("IMachineInfoCreatable_1_EN", resourceCulture);
            }
        }
        
        internal static string IMachineInfoCreatable_1_JP {
            get {
                return ResourceManager.GetString("IMachineInfoCreatable_1_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_1_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_1_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_1_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_1_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_10_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_10_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_10_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_10_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_11_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_11_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_11_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_11_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_12_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_12_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_12_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_12_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_13_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_13_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_13_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_13_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_14_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_14_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_14_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_14_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_15_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_15_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_15_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_15_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_16_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_16_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_16_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_16_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_17_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_17_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_17_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_17_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_18_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_18_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_18_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_18_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_19_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_19_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_19_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_19_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_2_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_2_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_2_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_2_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_20_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_20_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_20_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_20_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_21_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_21_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_21_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_21_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_22_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_22_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_22_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_22_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_23_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_23_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_23_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_23_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_24_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_24_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_24_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_24_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_25_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_25_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_25_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_25_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_26_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_26_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_26_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_26_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_27_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_27_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_27_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_27_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_28_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_28_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_28_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_28_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_29_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_29_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_29_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_29_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_3_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_3_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_3_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_3_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_30_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_30_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_30_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_30_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_31_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_31_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_31_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_31_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_32_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_32_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_32_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_32_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_33_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_33_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_33_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_33_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_34_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_34_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_34_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_34_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_35_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_35_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_35_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_35_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_36_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_36_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_36_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_36_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_37_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_37_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_37_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_37_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_38_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_38_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_38_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_38_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_39_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_39_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_39_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_39_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_4_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_4_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_4_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_4_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_40_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_40_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_40_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_40_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_41_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_41_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_41_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_41_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_42_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_42_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_42_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_42_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_43_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_43_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_43_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_43_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_44_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_44_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_44_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_44_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_45_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_45_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_45_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_45_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_46_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_46_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_46_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_46_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_47_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_47_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_47_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_47_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_48_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_48_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_48_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_48_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_49_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_49_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_49_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_49_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_5_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_5_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_5_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_5_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_50_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_50_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_50_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_50_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_51_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_51_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_51_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_51_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_52_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_52_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_52_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_52_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_53_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_53_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_53_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_53_JP", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_54_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_54_EN", resourceCulture);
            }
        }
        
        internal static string ImageJudgeColumns_54_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_54_JP", resourceCulture);
            }
        }
    }
}
