namespace EvlaTix.KMV.Resources {
    internal partial class CommonResString {
        
        internal static string LoadEqualizeResultCtrl_10_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeResultCtrl_10_EN", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeResultCtrl_10_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeResultCtrl_10_JP", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeResultCtrl_11_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeResultCtrl_11_EN", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeResultCtrl_11_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeResultCtrl_11_JP", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeResultCtrl_12_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeResultCtrl_12_EN", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeResultCtrl_12_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeResultCtrl_12_JP", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeResultCtrl_13_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeResultCtrl_13_EN", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeResultCtrl_13_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeResultCtrl_13_JP", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeResultCtrl_14_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeResultCtrl_14_EN", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeResultCtrl_14_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeResultCtrl_14_JP", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeResultCtrl_15_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeResultCtrl_15_EN", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeResultCtrl_15_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeResultCtrl_15_JP", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeResultCtrl_16_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeResultCtrl_16_EN", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeResultCtrl_16_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeResultCtrl_16_JP", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeResultCtrl_2_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeResultCtrl_2_EN", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeResultCtrl_2_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeResultCtrl_2_JP", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeResultCtrl_3_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeResultCtrl_3_EN", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeResultCtrl_3_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeResultCtrl_3_JP", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeResultCtrl_4_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeResultCtrl_4_EN", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeResultCtrl_4_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeResultCtrl_4_JP", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeResultCtrl_5_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeResultCtrl_5_EN", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeResultCtrl_5_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeResultCtrl_5_JP", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeResultCtrl_6_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeResultCtrl_6_EN", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeResultCtrl_6_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeResultCtrl_6_JP", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeResultCtrl_7_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeResultCtrl_7_EN", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeResultCtrl_7_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeResultCtrl_7_JP", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeResultCtrl_8_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeResultCtrl_8_EN", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeResultCtrl_8_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeResultCtrl_8_JP", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeResultCtrl_9_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeResultCtrl_9_EN", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeResultCtrl_9_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeResultCtrl_9_JP", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeSeq_1_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeSeq_1_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeSeq_2_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeSeq_2_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeSeq_3_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeSeq_3_EN", resourceCulture);
            }
        }
        
        internal static string LoadEqualizeSeq_3_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeSeq_3_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_1_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_1_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_1_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_1_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_10_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_10_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_10_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_10_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_11_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_11_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_11_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_11_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_12_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_12_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_12_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_12_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_13_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_13_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_13_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_13_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_14_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_14_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_14_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_14_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_15_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_15_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_15_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_15_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_16_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_16_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_16_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_16_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_17_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_17_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_17_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_17_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_18_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_18_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_18_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_18_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_19_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_19_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_19_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_19_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_2_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_2_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_2_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_2_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_20_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_20_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_20_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_20_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_21_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_21_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_21_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_21_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_22_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_22_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_22_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_22_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_23_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_23_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_23_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_23_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_24_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_24_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_24_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_24_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_25_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_25_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_25_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_25_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_26_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_26_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_26_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_26_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_27_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_27_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_27_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_27_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_28_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_28_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_28_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_28_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_29_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_29_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_29_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_29_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_3_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_3_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_3_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_3_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_30_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_30_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_30_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_30_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_31_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_31_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_31_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_31_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_32_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_32_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_32_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_32_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_33_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_33_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_33_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_33_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_34_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_34_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_34_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_34_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_35_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_35_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_35_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_35_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_36_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_36_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_36_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_36_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_37_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_37_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_37_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_37_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_38_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_38_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_38_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_38_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_39_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_39_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_39_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_39_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_4_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_4_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_4_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_4_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_40_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_40_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_40_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_40_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_41_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_41_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_41_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_41_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_42_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_42_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_42_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_42_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_43_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_43_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_43_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_43_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_44_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_44_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_44_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_44_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_45_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_45_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_45_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_45_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_46_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_46_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_46_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_46_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_47_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_47_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_47_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_47_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_48_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_48_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_48_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_48_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_49_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_49_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_49_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_49_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_5_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_5_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_5_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_5_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_50_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_50_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_50_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_50_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_51_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_51_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_51_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_51_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_52_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_52_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_52_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_52_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_53_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_53_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_53_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_53_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_54_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_54_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_54_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_54_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_55_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_55_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_55_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_55_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_56_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_56_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_56_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_56_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_57_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_57_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_57_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_57_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_6_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_6_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_6_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_6_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_7_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_7_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_7_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_7_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_8_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_8_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_8_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_8_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_9_EN {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_9_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultConfigEditor_9_JP {
            get {
                return ResourceManager.GetString("LoadResultConfigEditor_9_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultDataSearchSeq_1_EN {
            get {
                return ResourceManager.GetString("LoadResultDataSearchSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultDataSearchSeq_1_JP {
            get {
                return ResourceManager.GetString("LoadResultDataSearchSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultDataSearchSeq_2_EN {
            get {
                return ResourceManager.GetString("LoadResultDataSearchSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultDataSearchSeq_2_JP {
            get {
                return ResourceManager.GetString("LoadResultDataSearchSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultForm_1_EN {
            get {
                return ResourceManager.GetString("LoadResultForm_1_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultForm_1_JP {
            get {
                return ResourceManager.GetString("LoadResultForm_1_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultForm_2_EN {
            get {
                return ResourceManager.GetString("LoadResultForm_2_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultForm_2_JP {
            get {
                return ResourceManager.GetString("LoadResultForm_2_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultForm_3_EN {
            get {
                return ResourceManager.GetString("LoadResultForm_3_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultForm_3_JP {
            get {
                return ResourceManager.GetString("LoadResultForm_3_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultForm_4_EN {
            get {
                return ResourceManager.GetString("LoadResultForm_4_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultForm_4_JP {
            get {
                return ResourceManager.GetString("LoadResultForm_4_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultForm_5_EN {
            get {
                return ResourceManager.GetString("LoadResultForm_5_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultForm_5_JP {
            get {
                return ResourceManager.GetString("LoadResultForm_5_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultForm_6_EN {
            get {
                return ResourceManager.GetString("LoadResultForm_6_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultForm_6_JP {
            get {
                return ResourceManager.GetString("LoadResultForm_6_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultForm_7_EN {
            get {
                return ResourceManager.GetString("LoadResultForm_7_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultForm_7_JP {
            get {
                return ResourceManager.GetString("LoadResultForm_7_JP", resourceCulture);
            }
        }
        
        internal static string LoadResultForm_8_EN {
            get {
                return ResourceManager.GetString("LoadResultForm_8_EN", resourceCulture);
            }
        }
        
        internal static string LoadResultForm_8_JP {
            get {
                return ResourceManager.GetString("LoadResultForm_8_JP", resourceCulture);
            }
        }
        
        internal static string LoadView_1_EN {
            get {
                return ResourceManager.GetString("LoadView_1_EN", resourceCulture);
            }
        }
        
        internal static string LoadView_1_JP {
            get {
                return ResourceManager.GetString("LoadView_1_JP", resourceCulture);
            }
        }
        
        internal static string LoadView_10_EN {
            get {
                return ResourceManager.GetString("LoadView_10_EN", resourceCulture);
            }
        }
        
        internal static string LoadView_10_JP {
            get {
                return ResourceManager.GetString("LoadView_10_JP", resourceCulture);
            }
        }
        
        internal static string LoadView_11_EN {
            get {
                return ResourceManager.GetString("LoadView_11_EN", resourceCulture);
            }
        }
        
        internal static string LoadView_11_JP {
            get {
                return ResourceManager.GetString("LoadView_11_JP", resourceCulture);
            }
        }
        
        internal static string LoadView_12_EN {
            get {
                return ResourceManager.GetString("LoadView_12_EN", resourceCulture);
            }
        }
        
        internal static string LoadView_12_JP {
            get {
                return ResourceManager.GetString("LoadView_12_JP", resourceCulture);
            }
        }
        
        internal static string LoadView_2_EN {
            get {
                return ResourceManager.GetString("LoadView_2_EN", resourceCulture);
            }
        }
        
        internal static string LoadView_2_JP {
            get {
                return ResourceManager.GetString("LoadView_2_JP", resourceCulture);
            }
        }
        
        internal static string LoadView_3_EN {
            get {
                return ResourceManager.GetString("LoadView_3_EN", resourceCulture);
            }
        }
        
        internal static string LoadView_3_JP {
            get {
                return ResourceManager.GetString("LoadView_3_JP", resourceCulture);
            }
        }
        
        internal static string LoadView_4_EN {
            get {
                return ResourceManager.GetString("LoadView_4_EN", resourceCulture);
            }
        }
        
        internal static string LoadView_4_JP {
            get {
                return ResourceManager.GetString("LoadView_4_JP", resourceCulture);
            }
        }
        
        internal static string LoadView_5_EN {
            get {
                return ResourceManager.GetString("LoadView_5_EN", resourceCulture);
            }
        }
        
        internal static string LoadView_5_JP {
            get {
                return ResourceManager.GetString("LoadView_5_JP", resourceCulture);
            }
        }
        
        internal static string LoadView_6_EN {
            get {
                return ResourceManager.GetString("LoadView_6_EN", resourceCulture);
            }
        }
    }
}
