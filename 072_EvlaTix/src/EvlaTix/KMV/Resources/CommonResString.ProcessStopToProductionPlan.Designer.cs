namespace EvlaTix.KMV.Resources {
    /// <summary>
    ///   A strongly-typed resource class, for looking up localized strings, etc.
    /// </summary>
    internal partial class CommonResString {
        
        internal static string ProcessStopColumns_15_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_15_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_16_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_16_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_16_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_16_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_17_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_17_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_17_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_17_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_18_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_18_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_18_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_18_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_19_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_19_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_19_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_19_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_2_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_2_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_2_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_2_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_20_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_20_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_20_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_20_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_21_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_21_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_21_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_21_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_22_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_22_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_22_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_22_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_23_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_23_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_23_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_23_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_24_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_24_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_24_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_24_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_25_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_25_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_25_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_25_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_26_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_26_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_26_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_26_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_27_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_27_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_27_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_27_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_28_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_28_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_28_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_28_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_29_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_29_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_29_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_29_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_3_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_3_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_3_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_3_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_30_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_30_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_30_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_30_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_31_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_31_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_31_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_31_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_32_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_32_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_32_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_32_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_33_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_33_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_33_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_33_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_34_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_34_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_34_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_34_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_35_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_35_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_35_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_35_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_36_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_36_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_36_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_36_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_37_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_37_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_37_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_37_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_38_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_38_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_38_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_38_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_39_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_39_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_39_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_39_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_4_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_4_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_4_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_4_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_40_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_40_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_40_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_40_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_41_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_41_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_41_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_41_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_42_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_42_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_42_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_42_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_43_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_43_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_43_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_43_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_44_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_44_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_44_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_44_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_45_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_45_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_45_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_45_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_46_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_46_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_46_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_46_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_47_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_47_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_47_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_47_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_48_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_48_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_48_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_48_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_49_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_49_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_49_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_49_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_5_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_5_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_5_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_5_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_6_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_6_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_6_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_6_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_7_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_7_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_7_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_7_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_8_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_8_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_8_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_8_JP", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_9_EN {
            get {
                return ResourceManager.GetString("ProcessStopColumns_9_EN", resourceCulture);
            }
        }
        
        internal static string ProcessStopColumns_9_JP {
            get {
                return ResourceManager.GetString("ProcessStopColumns_9_JP", resourceCulture);
            }
        }
        
        internal static string ProcessSupplement_1_EN {
            get {
                return ResourceManager.GetString("ProcessSupplement_1_EN", resourceCulture);
            }
        }
        
        internal static string ProcessSupplement_1_JP {
            get {
                return ResourceManager.GetString("ProcessSupplement_1_JP", resourceCulture);
            }
        }
        
        internal static string ProcessSupplement_10_EN {
            get {
                return ResourceManager.GetString("ProcessSupplement_10_EN", resourceCulture);
            }
        }
        
        internal static string ProcessSupplement_10_JP {
            get {
                return ResourceManager.GetString("ProcessSupplement_10_JP", resourceCulture);
            }
        }
        
        internal static string ProcessSupplement_11_EN {
            get {
                return ResourceManager.GetString("ProcessSupplement_11_EN", resourceCulture);
            }
        }
        
        internal static string ProcessSupplement_11_JP {
            get {
                return ResourceManager.GetString("ProcessSupplement_11_JP", resourceCulture);
            }
        }
        
        internal static string ProcessSupplement_2_EN {
            get {
                return ResourceManager.GetString("ProcessSupplement_2_EN", resourceCulture);
            }
        }
        
        internal static string ProcessSupplement_2_JP {
            get {
                return ResourceManager.GetString("ProcessSupplement_2_JP", resourceCulture);
            }
        }
        
        internal static string ProcessSupplement_3_EN {
            get {
                return ResourceManager.GetString("ProcessSupplement_3_EN", resourceCulture);
            }
        }
        
        internal static string ProcessSupplement_3_JP {
            get {
                return ResourceManager.GetString("ProcessSupplement_3_JP", resourceCulture);
            }
        }
        
        internal static string ProcessSupplement_4_EN {
            get {
                return ResourceManager.GetString("ProcessSupplement_4_EN", resourceCulture);
            }
        }
        
        internal static string ProcessSupplement_4_JP {
            get {
                return ResourceManager.GetString("ProcessSupplement_4_JP", resourceCulture);
            }
        }
        
        internal static string ProcessSupplement_5_EN {
            get {
                return ResourceManager.GetString("ProcessSupplement_5_EN", resourceCulture);
            }
        }
        
        internal static string ProcessSupplement_5_JP {
            get {
                return ResourceManager.GetString("ProcessSupplement_5_JP", resourceCulture);
            }
        }
        
        internal static string ProcessSupplement_6_EN {
            get {
                return ResourceManager.GetString("ProcessSupplement_6_EN", resourceCulture);
            }
        }
        
        internal static string ProcessSupplement_6_JP {
            get {
                return ResourceManager.GetString("ProcessSupplement_6_JP", resourceCulture);
            }
        }
        
        internal static string ProcessSupplement_7_EN {
            get {
                return ResourceManager.GetString("ProcessSupplement_7_EN", resourceCulture);
            }
        }
        
        internal static string ProcessSupplement_7_JP {
            get {
                return ResourceManager.GetString("ProcessSupplement_7_JP", resourceCulture);
            }
        }
        
        internal static string ProcessSupplement_8_EN {
            get {
                return ResourceManager.GetString("ProcessSupplement_8_EN", resourceCulture);
            }
        }
        
        internal static string ProcessSupplement_8_JP {
            get {
                return ResourceManager.GetString("ProcessSupplement_8_JP", resourceCulture);
            }
        }
        
        internal static string ProcessSupplement_9_EN {
            get {
                return ResourceManager.GetString("ProcessSupplement_9_EN", resourceCulture);
            }
        }
        
        internal static string ProcessSupplement_9_JP {
            get {
                return ResourceManager.GetString("ProcessSupplement_9_JP", resourceCulture);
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
        
        internal static string ProductionPlan_10_EN {
            get {
                return ResourceManager.GetString("ProductionPlan_10_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_10_JP {
            get {
                return ResourceManager.GetString("ProductionPlan_10_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_11_EN {
            get {
                return ResourceManager.GetString("ProductionPlan_11_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_11_JP {
            get {
                return ResourceManager.GetString("ProductionPlan_11_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_12_EN {
            get {
                return ResourceManager.GetString("ProductionPlan_12_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_12_JP {
            get {
                return ResourceManager.GetString("ProductionPlan_12_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_13_EN {
            get {
                return ResourceManager.GetString("ProductionPlan_13_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_13_JP {
            get {
                return ResourceManager.GetString("ProductionPlan_13_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_14_EN {
            get {
                return ResourceManager.GetString("ProductionPlan_14_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_14_JP {
            get {
                return ResourceManager.GetString("ProductionPlan_14_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_15_EN {
            get {
                return ResourceManager.GetString("ProductionPlan_15_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_15_JP {
            get {
                return ResourceManager.GetString("ProductionPlan_15_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_16_EN {
            get {
                return ResourceManager.GetString("ProductionPlan_16_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_16_JP {
            get {
                return ResourceManager.GetString("ProductionPlan_16_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_17_EN {
            get {
                return ResourceManager.GetString("ProductionPlan_17_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_17_JP {
            get {
                return ResourceManager.GetString("ProductionPlan_17_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_18_EN {
            get {
                return ResourceManager.GetString("ProductionPlan_18_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_18_JP {
            get {
                return ResourceManager.GetString("ProductionPlan_18_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_19_EN {
            get {
                return ResourceManager.GetString("ProductionPlan_19_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_19_JP {
            get {
                return ResourceManager.GetString("ProductionPlan_19_JP", resourceCulture);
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
        
        internal static string ProductionPlan_20_EN {
            get {
                return ResourceManager.GetString("ProductionPlan_20_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_20_JP {
            get {
                return ResourceManager.GetString("ProductionPlan_20_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_21_EN {
            get {
                return ResourceManager.GetString("ProductionPlan_21_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_21_JP {
            get {
                return ResourceManager.GetString("ProductionPlan_21_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_22_EN {
            get {
                return ResourceManager.GetString("ProductionPlan_22_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_22_JP {
            get {
                return ResourceManager.GetString("ProductionPlan_22_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_23_EN {
            get {
                return ResourceManager.GetString("ProductionPlan_23_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_23_JP {
            get {
                return ResourceManager.GetString("ProductionPlan_23_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_24_EN {
            get {
                return ResourceManager.GetString("ProductionPlan_24_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_24_JP {
            get {
                return ResourceManager.GetString("ProductionPlan_24_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_25_EN {
            get {
                return ResourceManager.GetString("ProductionPlan_25_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_25_JP {
            get {
                return ResourceManager.GetString("ProductionPlan_25_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_26_EN {
            get {
                return ResourceManager.GetString("ProductionPlan_26_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_26_JP {
            get {
                return ResourceManager.GetString("ProductionPlan_26_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_27_EN {
            get {
                return ResourceManager.GetString("ProductionPlan_27_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_27_JP {
            get {
                return ResourceManager.GetString("ProductionPlan_27_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_28_EN {
            get {
                return ResourceManager.GetString("ProductionPlan_28_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_28_JP {
            get {
                return ResourceManager.GetString("ProductionPlan_28_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_29_EN {
            get {
                return ResourceManager.GetString("ProductionPlan_29_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_29_JP {
            get {
                return ResourceManager.GetString("ProductionPlan_29_JP", resourceCulture);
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
        
        internal static string ProductionPlan_5_EN {
            get {
                return ResourceManager.GetString("ProductionPlan_5_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_5_JP {
            get {
                return ResourceManager.GetString("ProductionPlan_5_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_6_EN {
            get {
                return ResourceManager.GetString("ProductionPlan_6_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_6_JP {
            get {
                return ResourceManager.GetString("ProductionPlan_6_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_7_EN {
            get {
                return ResourceManager.GetString("ProductionPlan_7_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_7_JP {
            get {
                return ResourceManager.GetString("ProductionPlan_7_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_8_EN {
            get {
                return ResourceManager.GetString("ProductionPlan_8_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_8_JP {
            get {
                return ResourceManager.GetString("ProductionPlan_8_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_9_EN {
            get {
                return ResourceManager.GetString("ProductionPlan_9_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlan_9_JP {
            get {
                return ResourceManager.GetString("ProductionPlan_9_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_1_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_1_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_1_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_1_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_10_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_10_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_10_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_10_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_11_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_11_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_11_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_11_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_12_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_12_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_12_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_12_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_13_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_13_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_13_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_13_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_14_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_14_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_14_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_14_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_15_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_15_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_15_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_15_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_16_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_16_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_16_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_16_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_17_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_17_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_17_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_17_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_18_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_18_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_18_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_18_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_19_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_19_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_19_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_19_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_2_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_2_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_2_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_2_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_20_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_20_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_20_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_20_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_21_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_21_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_21_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_21_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_22_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_22_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_22_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_22_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_23_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_23_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_23_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_23_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_24_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_24_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_24_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_24_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_25_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_25_EN", resourceCulture);
            }
        }
    }
}
