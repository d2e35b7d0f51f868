namespace EvlaTix.KMV.Resources {
    /// <summary>
    ///   A strongly-typed resource class, for looking up localized strings, etc.
    /// </summary>
    internal partial class CommonResString {
        
        internal static string OperationRateReportForm_27_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_27_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_27_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_27_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_28_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_28_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_28_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_28_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_29_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_29_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_29_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_29_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_3_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_3_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_3_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_3_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_30_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_30_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_30_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_30_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_31_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_31_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_31_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_31_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_32_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_32_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_32_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_32_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_33_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_33_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_33_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_33_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_34_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_34_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_34_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_34_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_35_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_35_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_35_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_35_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_36_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_36_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_36_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_36_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_37_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_37_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_37_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_37_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_38_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_38_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_38_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_38_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_39_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_39_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_39_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_39_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_4_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_4_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_4_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_4_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_40_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_40_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_40_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_40_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_41_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_41_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_41_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_41_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_42_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_42_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_42_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_42_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_5_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_5_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_5_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_5_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_6_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_6_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_6_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_6_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_7_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_7_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_7_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_7_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_8_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_8_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_8_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_8_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_9_EN {
            get {
                return ResourceManager.GetString("OperationRateReportForm_9_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateReportForm_9_JP {
            get {
                return ResourceManager.GetString("OperationRateReportForm_9_JP", resourceCulture);
            }
        }
        
        internal static string OperationRateSettingForm_1_EN {
            get {
                return ResourceManager.GetString("OperationRateSettingForm_1_EN", resourceCulture);
            }
        }
        
        internal static string OperationRateSettingForm_1_JP {
            get {
                return ResourceManager.GetString("OperationRateSettingForm_1_JP", resourceCulture);
            }
        }
        
        internal static string OperationView_1_EN {
            get {
                return ResourceManager.GetString("OperationView_1_EN", resourceCulture);
            }
        }
        
        internal static string OperationView_1_JP {
            get {
                return ResourceManager.GetString("OperationView_1_JP", resourceCulture);
            }
        }
        
        internal static string OperationView_2_EN {
            get {
                return ResourceManager.GetString("OperationView_2_EN", resourceCulture);
            }
        }
        
        internal static string OperationView_2_JP {
            get {
                return ResourceManager.GetString("OperationView_2_JP", resourceCulture);
            }
        }
        
        internal static string OperationView_3_EN {
            get {
                return ResourceManager.GetString("OperationView_3_EN", resourceCulture);
            }
        }
        
        internal static string OperationView_3_JP {
            get {
                return ResourceManager.GetString("OperationView_3_JP", resourceCulture);
            }
        }
        
        internal static string OperationView_4_EN {
            get {
                return ResourceManager.GetString("OperationView_4_EN", resourceCulture);
            }
        }
        
        internal static string OperationView_4_JP {
            get {
                return ResourceManager.GetString("OperationView_4_JP", resourceCulture);
            }
        }
        
        internal static string OperationView_5_EN {
            get {
                return ResourceManager.GetString("OperationView_5_EN", resourceCulture);
            }
        }
        
        internal static string OperationView_5_JP {
            get {
                return ResourceManager.GetString("OperationView_5_JP", resourceCulture);
            }
        }
        
        internal static string OperationView_6_EN {
            get {
                return ResourceManager.GetString("OperationView_6_EN", resourceCulture);
            }
        }
        
        internal static string OperationView_6_JP {
            get {
                return ResourceManager.GetString("OperationView_6_JP", resourceCulture);
            }
        }
        
        internal static string OperationView_7_EN {
            get {
                return ResourceManager.GetString("OperationView_7_EN", resourceCulture);
            }
        }
        
        internal static string OperationView_7_JP {
            get {
                return ResourceManager.GetString("OperationView_7_JP", resourceCulture);
            }
        }
        
        internal static string OperationView_8_EN {
            get {
                return ResourceManager.GetString("OperationView_8_EN", resourceCulture);
            }
        }
        
        internal static string OperationView_8_JP {
            get {
                return ResourceManager.GetString("OperationView_8_JP", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_1_EN {
            get {
                return ResourceManager.GetString("OutputCutResultForm_1_EN", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_1_JP {
            get {
                return ResourceManager.GetString("OutputCutResultForm_1_JP", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_10_EN {
            get {
                return ResourceManager.GetString("OutputCutResultForm_10_EN", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_10_JP {
            get {
                return ResourceManager.GetString("OutputCutResultForm_10_JP", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_11_EN {
            get {
                return ResourceManager.GetString("OutputCutResultForm_11_EN", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_11_JP {
            get {
                return ResourceManager.GetString("OutputCutResultForm_11_JP", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_12_EN {
            get {
                return ResourceManager.GetString("OutputCutResultForm_12_EN", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_12_JP {
            get {
                return ResourceManager.GetString("OutputCutResultForm_12_JP", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_13_EN {
            get {
                return ResourceManager.GetString("OutputCutResultForm_13_EN", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_13_JP {
            get {
                return ResourceManager.GetString("OutputCutResultForm_13_JP", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_14_EN {
            get {
                return ResourceManager.GetString("OutputCutResultForm_14_EN", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_14_JP {
            get {
                return ResourceManager.GetString("OutputCutResultForm_14_JP", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_15_EN {
            get {
                return ResourceManager.GetString("OutputCutResultForm_15_EN", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_15_JP {
            get {
                return ResourceManager.GetString("OutputCutResultForm_15_JP", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_16_EN {
            get {
                return ResourceManager.GetString("OutputCutResultForm_16_EN", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_16_JP {
            get {
                return ResourceManager.GetString("OutputCutResultForm_16_JP", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_17_EN {
            get {
                return ResourceManager.GetString("OutputCutResultForm_17_EN", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_17_JP {
            get {
                return ResourceManager.GetString("OutputCutResultForm_17_JP", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_2_EN {
            get {
                return ResourceManager.GetString("OutputCutResultForm_2_EN", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_2_JP {
            get {
                return ResourceManager.GetString("OutputCutResultForm_2_JP", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_3_EN {
            get {
                return ResourceManager.GetString("OutputCutResultForm_3_EN", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_3_JP {
            get {
                return ResourceManager.GetString("OutputCutResultForm_3_JP", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_4_EN {
            get {
                return ResourceManager.GetString("OutputCutResultForm_4_EN", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_4_JP {
            get {
                return ResourceManager.GetString("OutputCutResultForm_4_JP", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_5_EN {
            get {
                return ResourceManager.GetString("OutputCutResultForm_5_EN", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_5_JP {
            get {
                return ResourceManager.GetString("OutputCutResultForm_5_JP", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_6_EN {
            get {
                return ResourceManager.GetString("OutputCutResultForm_6_EN", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_6_JP {
            get {
                return ResourceManager.GetString("OutputCutResultForm_6_JP", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_7_EN {
            get {
                return ResourceManager.GetString("OutputCutResultForm_7_EN", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_7_JP {
            get {
                return ResourceManager.GetString("OutputCutResultForm_7_JP", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_8_EN {
            get {
                return ResourceManager.GetString("OutputCutResultForm_8_EN", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_8_JP {
            get {
                return ResourceManager.GetString("OutputCutResultForm_8_JP", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_9_EN {
            get {
                return ResourceManager.GetString("OutputCutResultForm_9_EN", resourceCulture);
            }
        }
        
        internal static string OutputCutResultForm_9_JP {
            get {
                return ResourceManager.GetString("OutputCutResultForm_9_JP", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_1_EN {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_1_EN", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_1_JP {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_1_JP", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_10_EN {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_10_EN", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_10_JP {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_10_JP", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_11_EN {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_11_EN", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_11_JP {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_11_JP", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_12_EN {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_12_EN", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_12_JP {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_12_JP", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_13_EN {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_13_EN", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_13_JP {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_13_JP", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_14_EN {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_14_EN", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_14_JP {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_14_JP", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_15_EN {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_15_EN", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_15_JP {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_15_JP", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_16_EN {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_16_EN", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_16_JP {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_16_JP", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_17_EN {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_17_EN", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_17_JP {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_17_JP", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_18_EN {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_18_EN", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_18_JP {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_18_JP", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_19_EN {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_19_EN", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_19_JP {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_19_JP", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_2_EN {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_2_EN", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_2_JP {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_2_JP", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_3_EN {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_3_EN", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_3_JP {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_3_JP", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_4_EN {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_4_EN", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_4_JP {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_4_JP", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_5_EN {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_5_EN", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_5_JP {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_5_JP", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_6_EN {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_6_EN", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_6_JP {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_6_JP", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_7_EN {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_7_EN", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_7_JP {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_7_JP", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_8_EN {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_8_EN", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_8_JP {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_8_JP", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_9_EN {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_9_EN", resourceCulture);
            }
        }
        
        internal static string PcAuthenticationsEditForm_9_JP {
            get {
                return ResourceManager.GetString("PcAuthenticationsEditForm_9_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_1_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_1_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_1_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_1_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_10_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_10_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_10_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_10_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_11_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_11_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_11_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_11_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_12_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_12_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_12_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_12_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_13_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_13_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_13_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_13_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_14_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_14_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_14_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_14_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_15_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_15_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_15_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_15_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_16_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_16_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_16_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_16_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_17_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_17_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_17_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_17_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_18_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_18_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_18_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_18_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_19_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_19_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_19_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_19_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_2_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_2_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_2_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_2_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_20_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_20_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_20_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_20_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_21_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_21_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_21_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_21_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_22_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_22_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_22_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_22_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_23_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_23_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_23_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_23_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_24_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_24_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_24_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_24_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_25_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_25_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_25_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_25_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_26_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_26_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_26_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_26_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_27_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_27_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_27_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_27_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_28_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_28_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_28_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_28_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_29_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_29_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_29_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_29_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_3_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_3_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_3_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_3_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_30_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_30_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_30_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_30_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_31_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_31_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_31_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_31_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_32_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_32_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_32_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_32_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_33_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_33_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_33_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_33_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_34_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_34_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_34_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_34_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_35_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_35_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_35_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_35_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_36_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_36_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_36_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_36_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_37_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_37_EN", resourceCulture);
            }
        }
    }
}
