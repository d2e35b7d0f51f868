namespace EvlaTix.KMV.Resources {
    internal partial class CommonResString {
        
        internal static string HistoryDataSearchView_78_JP => ResourceManager.GetString("HistoryDataSearchView_78_JP", resourceCulture);
        
        internal static string HistoryDataSearchView_79_EN => ResourceManager.GetString("HistoryDataSearchView_79_EN", resourceCulture);
        
        internal static string HistoryDataSearchView_79_JP => ResourceManager.GetString("HistoryDataSearchView_79_JP", resourceCulture);
        
        internal static string HistoryDataSearchView_8_EN => ResourceManager.GetString("HistoryDataSearchView_8_EN", resourceCulture);
        
        internal static string HistoryDataSearchView_8_JP => ResourceManager.GetString("HistoryDataSearchView_8_JP", resourceCulture);
        
        internal static string HistoryDataSearchView_80_EN => ResourceManager.GetString("HistoryDataSearchView_80_EN", resourceCulture);
        
        internal static string HistoryDataSearchView_80_JP => ResourceManager.GetString("HistoryDataSearchView_80_JP", resourceCulture);
        
        internal static string HistoryDataSearchView_81_EN => ResourceManager.GetString("HistoryDataSearchView_81_EN", resourceCulture);
        
        internal static string HistoryDataSearchView_81_JP => ResourceManager.GetString("HistoryDataSearchView_81_JP", resourceCulture);
        
        internal static string HistoryDataSearchView_82_EN => ResourceManager.GetString("HistoryDataSearchView_82_EN", resourceCulture);
        
        internal static string HistoryDataSearchView_82_JP => ResourceManager.GetString("HistoryDataSearchView_82_JP", resourceCulture);
        
        internal static string HistoryDataSearchView_83_EN => ResourceManager.GetString("HistoryDataSearchView_83_EN", resourceCulture);
        
        internal static string HistoryDataSearchView_83_JP => ResourceManager.GetString("HistoryDataSearchView_83_JP", resourceCulture);
        
        internal static string HistoryDataSearchView_84_EN => ResourceManager.GetString("HistoryDataSearchView_84_EN", resourceCulture);
        
        internal static string HistoryDataSearchView_84_JP => ResourceManager.GetString("HistoryDataSearchView_84_JP", resourceCulture);
        
        internal static string HistoryDataSearchView_85_EN => ResourceManager.GetString("HistoryDataSearchView_85_EN", resourceCulture);
        
        internal static string HistoryDataSearchView_85_JP => ResourceManager.GetString("HistoryDataSearchView_85_JP", resourceCulture);
        
        internal static string HistoryDataSearchView_86_EN => ResourceManager.GetString("HistoryDataSearchView_86_EN", resourceCulture);
        
        internal static string HistoryDataSearchView_86_JP => ResourceManager.GetString("HistoryDataSearchView_86_JP", resourceCulture);
        
        internal static string HistoryDataSearchView_87_EN => ResourceManager.GetString("HistoryDataSearchView_87_EN", resourceCulture);
        
        internal static string HistoryDataSearchView_87_JP => ResourceManager.GetString("HistoryDataSearchView_87_JP", resourceCulture);
        
        internal static string HistoryDataSearchView_88_EN => ResourceManager.GetString("HistoryDataSearchView_88_EN", resourceCulture);
        
        internal static string HistoryDataSearchView_88_JP => ResourceManager.GetString("HistoryDataSearchView_88_JP", resourceCulture);
        
        internal static string HistoryDataSearchView_89_EN => ResourceManager.GetString("HistoryDataSearchView_89_EN", resourceCulture);
        
        internal static string HistoryDataSearchView_89_JP => ResourceManager.GetString("HistoryDataSearchView_89_JP", resourceCulture);
        
        internal static string HistoryDataSearchView_9_EN => ResourceManager.GetString("HistoryDataSearchView_9_EN", resourceCulture);
        
        internal static string HistoryDataSearchView_9_JP => ResourceManager.GetString("HistoryDataSearchView_9_JP", resourceCulture);
        
        internal static string HistoryDataSearchView_90_EN => ResourceManager.GetString("HistoryDataSearchView_90_EN", resourceCulture);
        
        internal static string HistoryDataSearchView_90_JP => ResourceManager.GetString("HistoryDataSearchView_90_JP", resourceCulture);
        
        internal static string HistoryDataSearchView_91_EN => ResourceManager.GetString("HistoryDataSearchView_91_EN", resourceCulture);
        
        internal static string HistoryDataSearchView_91_JP => ResourceManager.GetString("HistoryDataSearchView_91_JP", resourceCulture);
        
        internal static string HistoryDataSearchView_92_EN => ResourceManager.GetString("HistoryDataSearchView_92_EN", resourceCulture);
        
        internal static string HistoryDataSearchView_92_JP => ResourceManager.GetString("HistoryDataSearchView_92_JP", resourceCulture);
        
        internal static string HistoryDataSearchView_93_EN => ResourceManager.GetString("HistoryDataSearchView_93_EN", resourceCulture);
        
        internal static string HistoryDataSearchView_93_JP => ResourceManager.GetString("HistoryDataSearchView_93_JP", resourceCulture);
        
        internal static string HistoryDataSearchView_94_EN => ResourceManager.GetString("HistoryDataSearchView_94_EN", resourceCulture);
        
        internal static string HistoryDataSearchView_94_JP => ResourceManager.GetString("HistoryDataSearchView_94_JP", resourceCulture);
        
        internal static string HistoryDataSearchView_95_EN => ResourceManager.GetString("HistoryDataSearchView_95_EN", resourceCulture);
        
        internal static string HistoryDataSearchView_95_JP => ResourceManager.GetString("HistoryDataSearchView_95_JP", resourceCulture);
        
        internal static string HistoryDataSearchView_96_EN => ResourceManager.GetString("HistoryDataSearchView_96_EN", resourceCulture);
        
        internal static string HistoryDataSearchView_96_JP => ResourceManager.GetString("HistoryDataSearchView_96_JP", resourceCulture);
        
        internal static string HistoryDataSearchView_97_EN => ResourceManager.GetString("HistoryDataSearchView_97_EN", resourceCulture);
        
        internal static string HistoryDataSearchView_97_JP => ResourceManager.GetString("HistoryDataSearchView_97_JP", resourceCulture);
        
        internal static string HistoryDataSearchView_98_EN => ResourceManager.GetString("HistoryDataSearchView_98_EN", resourceCulture);
        
        internal static string HistoryDataSearchView_98_JP => ResourceManager.GetString("HistoryDataSearchView_98_JP", resourceCulture);
        
        internal static string HistoryDataSearchView_99_EN => ResourceManager.GetString("HistoryDataSearchView_99_EN", resourceCulture);
        
        internal static string HistoryDataSearchView_99_JP => ResourceManager.GetString("HistoryDataSearchView_99_JP", resourceCulture);
        
        internal static string HistoryExportCustomConfig_1_EN => ResourceManager.GetString("HistoryExportCustomConfig_1_EN", resourceCulture);
        
        internal static string HistoryExportCustomConfig_1_JP => ResourceManager.GetString("HistoryExportCustomConfig_1_JP", resourceCulture);
        
        internal static string HistoryExportCustomConfig_2_EN => ResourceManager.GetString("HistoryExportCustomConfig_2_EN", resourceCulture);
        
        internal static string HistoryExportCustomConfig_2_JP => ResourceManager.GetString("HistoryExportCustomConfig_2_JP", resourceCulture);
        
        internal static string HistoryExportCustomConfig_3_EN => ResourceManager.GetString("HistoryExportCustomConfig_3_EN", resourceCulture);
        
        internal static string HistoryExportCustomConfig_3_JP => ResourceManager.GetString("HistoryExportCustomConfig_3_JP", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_1_EN => ResourceManager.GetString("HistoryExportCustomConfigCtrl_1_EN", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_1_JP => ResourceManager.GetString("HistoryExportCustomConfigCtrl_1_JP", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_10_EN => ResourceManager.GetString("HistoryExportCustomConfigCtrl_10_EN", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_10_JP => ResourceManager.GetString("HistoryExportCustomConfigCtrl_10_JP", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_11_EN => ResourceManager.GetString("HistoryExportCustomConfigCtrl_11_EN", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_11_JP => ResourceManager.GetString("HistoryExportCustomConfigCtrl_11_JP", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_12_EN => ResourceManager.GetString("HistoryExportCustomConfigCtrl_12_EN", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_12_JP => ResourceManager.GetString("HistoryExportCustomConfigCtrl_12_JP", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_13_EN => ResourceManager.GetString("HistoryExportCustomConfigCtrl_13_EN", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_13_JP => ResourceManager.GetString("HistoryExportCustomConfigCtrl_13_JP", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_14_EN => ResourceManager.GetString("HistoryExportCustomConfigCtrl_14_EN", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_14_JP => ResourceManager.GetString("HistoryExportCustomConfigCtrl_14_JP", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_15_EN => ResourceManager.GetString("HistoryExportCustomConfigCtrl_15_EN", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_15_JP => ResourceManager.GetString("HistoryExportCustomConfigCtrl_15_JP", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_16_EN => ResourceManager.GetString("HistoryExportCustomConfigCtrl_16_EN", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_16_JP => ResourceManager.GetString("HistoryExportCustomConfigCtrl_16_JP", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_17_EN => ResourceManager.GetString("HistoryExportCustomConfigCtrl_17_EN", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_17_JP => ResourceManager.GetString("HistoryExportCustomConfigCtrl_17_JP", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_18_EN => ResourceManager.GetString("HistoryExportCustomConfigCtrl_18_EN", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_18_JP => ResourceManager.GetString("HistoryExportCustomConfigCtrl_18_JP", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_19_EN => ResourceManager.GetString("HistoryExportCustomConfigCtrl_19_EN", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_19_JP => ResourceManager.GetString("HistoryExportCustomConfigCtrl_19_JP", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_2_EN => ResourceManager.GetString("HistoryExportCustomConfigCtrl_2_EN", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_2_JP => ResourceManager.GetString("HistoryExportCustomConfigCtrl_2_JP", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_20_EN => ResourceManager.GetString("HistoryExportCustomConfigCtrl_20_EN", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_20_JP => ResourceManager.GetString("HistoryExportCustomConfigCtrl_20_JP", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_3_EN => ResourceManager.GetString("HistoryExportCustomConfigCtrl_3_EN", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_3_JP => ResourceManager.GetString("HistoryExportCustomConfigCtrl_3_JP", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_4_EN => ResourceManager.GetString("HistoryExportCustomConfigCtrl_4_EN", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_4_JP => ResourceManager.GetString("HistoryExportCustomConfigCtrl_4_JP", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_5_EN => ResourceManager.GetString("HistoryExportCustomConfigCtrl_5_EN", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_5_JP => ResourceManager.GetString("HistoryExportCustomConfigCtrl_5_JP", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_6_EN => ResourceManager.GetString("HistoryExportCustomConfigCtrl_6_EN", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_6_JP => ResourceManager.GetString("HistoryExportCustomConfigCtrl_6_JP", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_7_EN => ResourceManager.GetString("HistoryExportCustomConfigCtrl_7_EN", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_7_JP => ResourceManager.GetString("HistoryExportCustomConfigCtrl_7_JP", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_8_EN => ResourceManager.GetString("HistoryExportCustomConfigCtrl_8_EN", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_8_JP => ResourceManager.GetString("HistoryExportCustomConfigCtrl_8_JP", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_9_EN => ResourceManager.GetString("HistoryExportCustomConfigCtrl_9_EN", resourceCulture);
        
        internal static string HistoryExportCustomConfigCtrl_9_JP => ResourceManager.GetString("HistoryExportCustomConfigCtrl_9_JP", resourceCulture);
        
        internal static string HistoryExportCustomInfoForm_1_EN => ResourceManager.GetString("HistoryExportCustomInfoForm_1_EN", resourceCulture);
        
        internal static string HistoryExportCustomInfoForm_1_JP => ResourceManager.GetString("HistoryExportCustomInfoForm_1_JP", resourceCulture);
        
        internal static string HistoryExportCustomInfoForm_10_EN => ResourceManager.GetString("HistoryExportCustomInfoForm_10_EN", resourceCulture);
        
        internal static string HistoryExportCustomInfoForm_10_JP => ResourceManager.GetString("HistoryExportCustomInfoForm_10_JP", resourceCulture);
        
        internal static string HistoryExportCustomInfoForm_11_EN => ResourceManager.GetString("HistoryExportCustomInfoForm_11_EN", resourceCulture);
        
        internal static string HistoryExportCustomInfoForm_11_JP => ResourceManager.GetString("HistoryExportCustomInfoForm_11_JP", resourceCulture);
        
        internal static string HistoryExportCustomInfoForm_2_EN => ResourceManager.GetString("HistoryExportCustomInfoForm_2_EN", resourceCulture);
        
        internal static string HistoryExportCustomInfoForm_2_JP => ResourceManager.GetString("HistoryExportCustomInfoForm_2_JP", resourceCulture);
        
        internal static string HistoryExportCustomInfoForm_3_EN => ResourceManager.GetString("HistoryExportCustomInfoForm_3_EN", resourceCulture);
        
        internal static string HistoryExportCustomInfoForm_3_JP => ResourceManager.GetString("HistoryExportCustomInfoForm_3_JP", resourceCulture);
        
        internal static string HistoryExportCustomInfoForm_4_EN => ResourceManager.GetString("HistoryExportCustomInfoForm_4_EN", resourceCulture);
        
        internal static string HistoryExportCustomInfoForm_4_JP => ResourceManager.GetString("HistoryExportCustomInfoForm_4_JP", resourceCulture);
        
        internal static string HistoryExportCustomInfoForm_5_EN => ResourceManager.GetString("HistoryExportCustomInfoForm_5_EN", resourceCulture);
        
        internal static string HistoryExportCustomInfoForm_5_JP => ResourceManager.GetString("HistoryExportCustomInfoForm_5_JP", resourceCulture);
        
        internal static string HistoryExportCustomInfoForm_6_EN => ResourceManager.GetString("HistoryExportCustomInfoForm_6_EN", resourceCulture);
        
        internal static string HistoryExportCustomInfoForm_6_JP => ResourceManager.GetString("HistoryExportCustomInfoForm_6_JP", resourceCulture);
        
        internal static string HistoryExportCustomInfoForm_7_EN => ResourceManager.GetString("HistoryExportCustomInfoForm_7_EN", resourceCulture);
        
        internal static string HistoryExportCustomInfoForm_7_JP => ResourceManager.GetString("HistoryExportCustomInfoForm_7_JP", resourceCulture);
        
        internal static string HistoryExportCustomInfoForm_8_EN => ResourceManager.GetString("HistoryExportCustomInfoForm_8_EN", resourceCulture);
        
        internal static string HistoryExportCustomInfoForm_8_JP => ResourceManager.GetString("HistoryExportCustomInfoForm_8_JP", resourceCulture);
        
        internal static string HistoryExportCustomInfoForm_9_EN => ResourceManager.GetString("HistoryExportCustomInfoForm_9_EN", resourceCulture);
        
        internal static string HistoryExportCustomInfoForm_9_JP => ResourceManager.GetString("HistoryExportCustomInfoForm_9_JP", resourceCulture);
        
        internal static string HistoryExportForm_1_EN => ResourceManager.GetString("HistoryExportForm_1_EN", resourceCulture);
        
        internal static string HistoryExportForm_1_JP => ResourceManager.GetString("HistoryExportForm_1_JP", resourceCulture);
        
        internal static string HistoryExportForm_10_EN => ResourceManager.GetString("HistoryExportForm_10_EN", resourceCulture);
        
        internal static string HistoryExportForm_10_JP => ResourceManager.GetString("HistoryExportForm_10_JP", resourceCulture);
        
        internal static string HistoryExportForm_11_EN => ResourceManager.GetString("HistoryExportForm_11_EN", resourceCulture);
        
        internal static string HistoryExportForm_11_JP => ResourceManager.GetString("HistoryExportForm_11_JP", resourceCulture);
        
        internal static string HistoryExportForm_12_EN => ResourceManager.GetString("HistoryExportForm_12_EN", resourceCulture);
        
        internal static string HistoryExportForm_12_JP => ResourceManager.GetString("HistoryExportForm_12_JP", resourceCulture);
        
        internal static string HistoryExportForm_13_EN => ResourceManager.GetString("HistoryExportForm_13_EN", resourceCulture);
        
        internal static string HistoryExportForm_13_JP => ResourceManager.GetString("HistoryExportForm_13_JP", resourceCulture);
        
        internal static string HistoryExportForm_14_EN => ResourceManager.GetString("HistoryExportForm_14_EN", resourceCulture);
        
        internal static string HistoryExportForm_14_JP => ResourceManager.GetString("HistoryExportForm_14_JP", resourceCulture);
        
        internal static string HistoryExportForm_15_EN => ResourceManager.GetString("HistoryExportForm_15_EN", resourceCulture);
        
        internal static string HistoryExportForm_15_JP => ResourceManager.GetString("HistoryExportForm_15_JP", resourceCulture);
        
        internal static string HistoryExportForm_16_EN => ResourceManager.GetString("HistoryExportForm_16_EN", resourceCulture);
        
        internal static string HistoryExportForm_16_JP => ResourceManager.GetString("HistoryExportForm_16_JP", resourceCulture);
        
        internal static string HistoryExportForm_17_EN => ResourceManager.GetString("HistoryExportForm_17_EN", resourceCulture);
        
        internal static string HistoryExportForm_17_JP => ResourceManager.GetString("HistoryExportForm_17_JP", resourceCulture);
        
        internal static string HistoryExportForm_18_EN => ResourceManager.GetString("HistoryExportForm_18_EN", resourceCulture);
        
        internal static string HistoryExportForm_18_JP => ResourceManager.GetString("HistoryExportForm_18_JP", resourceCulture);
        
        internal static string HistoryExportForm_19_EN => ResourceManager.GetString("HistoryExportForm_19_EN", resourceCulture);
        
        internal static string HistoryExportForm_19_JP => ResourceManager.GetString("HistoryExportForm_19_JP", resourceCulture);
        
        internal static string HistoryExportForm_2_EN => ResourceManager.GetString("HistoryExportForm_2_EN", resourceCulture);
        
        internal static string HistoryExportForm_2_JP => ResourceManager.GetString("HistoryExportForm_2_JP", resourceCulture);
        
        internal static string HistoryExportForm_20_EN => ResourceManager.GetString("HistoryExportForm_20_EN", resourceCulture);
        
        internal static string HistoryExportForm_20_JP => ResourceManager.GetString("HistoryExportForm_20_JP", resourceCulture);
        
        internal static string HistoryExportForm_21_EN => ResourceManager.GetString("HistoryExportForm_21_EN", resourceCulture);
        
        internal static string HistoryExportForm_21_JP => ResourceManager.GetString("HistoryExportForm_21_JP", resourceCulture);
        
        internal static string HistoryExportForm_22_EN => ResourceManager.GetString("HistoryExportForm_22_EN", resourceCulture);
        
        internal static string HistoryExportForm_22_JP => ResourceManager.GetString("HistoryExportForm_22_JP", resourceCulture);
        
        internal static string HistoryExportForm_23_EN => ResourceManager.GetString("HistoryExportForm_23_EN", resourceCulture);
        
        internal static string HistoryExportForm_23_JP => ResourceManager.GetString("HistoryExportForm_23_JP", resourceCulture);
        
        internal static string HistoryExportForm_24_EN => ResourceManager.GetString("HistoryExportForm_24_EN", resourceCulture);
        
        internal static string HistoryExportForm_24_JP => ResourceManager.GetString("HistoryExportForm_24_JP", resourceCulture);
        
        internal static string HistoryExportForm_25_EN => ResourceManager.GetString("HistoryExportForm_25_EN", resourceCulture);
        
        internal static string HistoryExportForm_25_JP => ResourceManager.GetString("HistoryExportForm_25_JP", resourceCulture);
        
        internal static string HistoryExportForm_26_EN => ResourceManager.GetString("HistoryExportForm_26_EN", resourceCulture);
        
        internal static string HistoryExportForm_26_JP => ResourceManager.GetString("HistoryExportForm_26_JP", resourceCulture);
        
        internal static string HistoryExportForm_27_EN => ResourceManager.GetString("HistoryExportForm_27_EN", resourceCulture);
        
        internal static string HistoryExportForm_27_JP => ResourceManager.GetString("HistoryExportForm_27_JP", resourceCulture);
        
        internal static string HistoryExportForm_28_EN => ResourceManager.GetString("HistoryExportForm_28_EN", resourceCulture);
        
        internal static string HistoryExportForm_28_JP => ResourceManager.GetString("HistoryExportForm_28_JP", resourceCulture);
        
        internal static string HistoryExportForm_29_EN => ResourceManager.GetString("HistoryExportForm_29_EN", resourceCulture);
        
        internal static string HistoryExportForm_29_JP => ResourceManager.GetString("HistoryExportForm_29_JP", resourceCulture);
        
        internal static string HistoryExportForm_3_EN => ResourceManager.GetString("HistoryExportForm_3_EN", resourceCulture);
        
        internal static string HistoryExportForm_3_JP => ResourceManager.GetString("HistoryExportForm_3_JP", resourceCulture);
        
        internal static string HistoryExportForm_30_EN => ResourceManager.GetString("HistoryExportForm_30_EN", resourceCulture);
        
        internal static string HistoryExportForm_30_JP => ResourceManager.GetString("HistoryExportForm_30_JP", resourceCulture);
        
        internal static string HistoryExportForm_31_EN => ResourceManager.GetString("HistoryExportForm_31_EN", resourceCulture);
        
        internal static string HistoryExportForm_31_JP => ResourceManager.GetString("HistoryExportForm_31_JP", resourceCulture);
        
        internal static string HistoryExportForm_32_EN => ResourceManager.GetString("HistoryExportForm_32_EN", resourceCulture);
        
        internal static string HistoryExportForm_32_JP => ResourceManager.GetString("HistoryExportForm_32_JP", resourceCulture);
        
        internal static string HistoryExportForm_4_EN => ResourceManager.GetString("HistoryExportForm_4_EN", resourceCulture);
        
        internal static string HistoryExportForm_4_JP => ResourceManager.GetString("HistoryExportForm_4_JP", resourceCulture);
        
        internal static string HistoryExportForm_5_EN => ResourceManager.GetString("HistoryExportForm_5_EN", resourceCulture);
        
        internal static string HistoryExportForm_5_JP => ResourceManager.GetString("HistoryExportForm_5_JP", resourceCulture);
        
        internal static string HistoryExportForm_6_EN => ResourceManager.GetString("HistoryExportForm_6_EN", resourceCulture);
        
        internal static string HistoryExportForm_6_JP => ResourceManager.GetString("HistoryExportForm_6_JP", resourceCulture);
        
        internal static string HistoryExportForm_7_EN => ResourceManager.GetString("HistoryExportForm_7_EN", resourceCulture);
        
        internal static string HistoryExportForm_7_JP => ResourceManager.GetString("HistoryExportForm_7_JP", resourceCulture);
        
        internal static string HistoryExportForm_8_EN => ResourceManager.GetString("HistoryExportForm_8_EN", resourceCulture);
        
        internal static string HistoryExportForm_8_JP => ResourceManager.GetString("HistoryExportForm_8_JP", resourceCulture);
        
        internal static string HistoryExportForm_9_EN => ResourceManager.GetString("HistoryExportForm_9_EN", resourceCulture);
        
        internal static string HistoryExportForm_9_JP => ResourceManager.GetString("HistoryExportForm_9_JP", resourceCulture);
        
        internal static string HistoryExportSeq_1_EN => ResourceManager.GetString("HistoryExportSeq_1_EN", resourceCulture);
        
        internal static string HistoryExportSeq_1_JP => ResourceManager.GetString("HistoryExportSeq_1_JP", resourceCulture);
        
        internal static string HistoryExportType_1_EN => ResourceManager.GetString("HistoryExportType_1_EN", resourceCulture);
        
        internal static string HistoryExportType_1_JP => ResourceManager.GetString("HistoryExportType_1_JP", resourceCulture);
        
        internal static string HistoryExportType_10_EN => ResourceManager.GetString("HistoryExportType_10_EN", resourceCulture);
    }
}
