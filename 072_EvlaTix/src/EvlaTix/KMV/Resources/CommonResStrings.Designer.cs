namespace EvlaTix.KMV.Resources {
    internal partial class CommonResString {
    
        internal static string Welder3DView_9_EN {
            get {
                return ResourceManager.GetString("Welder3DView_9_EN", resourceCulture);
            }
        }

        internal static string Welder3DView_9_JP {
            get {
                return ResourceManager.GetString("Welder3DView_9_JP", resourceCulture);
            }
        }
        
        internal static string WelderInfoEditForm_1_EN {
            get {
                return ResourceManager.GetString("WelderInfoEditForm_1_EN", resourceCulture);
            }
        }
        
        internal static string WelderInfoEditForm_1_JP {
            get {
                return ResourceManager.GetString("WelderInfoEditForm_1_JP", resourceCulture);
            }
        }
        
        internal static string WelderInfoEditForm_10_EN {
            get {
                return ResourceManager.GetString("WelderInfoEditForm_10_EN", resourceCulture);
            }
        }
        
        internal static string WelderInfoEditForm_10_JP {
            get {
                return ResourceManager.GetString("WelderInfoEditForm_10_JP", resourceCulture);
            }
        }
        
        internal static string WelderInfoEditForm_2_EN {
            get {
                return ResourceManager.GetString("WelderInfoEditForm_2_EN", resourceCulture);
            }
        }
        
        internal static string WelderInfoEditForm_2_JP {
            get {
                return ResourceManager.GetString("WelderInfoEditForm_2_JP", resourceCulture);
            }
        }
        
        internal static string WelderInfoEditForm_3_EN {
            get {
                return ResourceManager.GetString("WelderInfoEditForm_3_EN", resourceCulture);
            }
        }
        
        internal static string WelderInfoEditForm_3_JP {
            get {
                return ResourceManager.GetString("WelderInfoEditForm_3_JP", resourceCulture);
            }
        }
        
        internal static string WelderInfoEditForm_4_EN {
            get {
                return ResourceManager.GetString("WelderInfoEditForm_4_EN", resourceCulture);
            }
        }
        
        internal static string WelderInfoEditForm_4_JP {
            get {
                return ResourceManager.GetString("WelderInfoEditForm_4_JP", resourceCulture);
            }
        }
        
        internal static string WelderInfoEditForm_5_EN {
            get {
                return ResourceManager.GetString("WelderInfoEditForm_5_EN", resourceCulture);
            }
        }
        
        internal static string WelderInfoEditForm_5_JP {
            get {
                return ResourceManager.GetString("WelderInfoEditForm_5_JP", resourceCulture);
            }
        }
        
        internal static string WelderInfoEditForm_6_EN {
            get {
                return ResourceManager.GetString("WelderInfoEditForm_6_EN", resourceCulture);
            }
        }
        
        internal static string WelderInfoEditForm_6_JP {
            get {
                return ResourceManager.GetString("WelderInfoEditForm_6_JP", resourceCulture);
            }
        }
        
        internal static string WelderInfoEditForm_7_EN {
            get {
                return ResourceManager.GetString("WelderInfoEditForm_7_EN", resourceCulture);
            }
        }
        
        internal static string WelderInfoEditForm_7_JP {
            get {
                return ResourceManager.GetString("WelderInfoEditForm_7_JP", resourceCulture);
            }
        }
        
        internal static string WelderInfoEditForm_8_EN {
            get {
                return ResourceManager.GetString("WelderInfoEditForm_8_EN", resourceCulture);
            }
        }
        
        internal static string WelderInfoEditForm_8_JP {
            get {
                return ResourceManager.GetString("WelderInfoEditForm_8_JP", resourceCulture);
            }
        }
        
        internal static string WelderInfoEditForm_9_EN {
            get {
                return ResourceManager.GetString("WelderInfoEditForm_9_EN", resourceCulture);
            }
        }
        
        internal static string WelderInfoEditForm_9_JP {
            get {
                return ResourceManager.GetString("WelderInfoEditForm_9_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_1_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_1_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_1_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_1_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_10_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_10_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_10_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_10_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_11_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_11_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_11_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_11_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_12_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_12_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_12_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_12_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_13_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_13_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_13_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_13_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_14_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_14_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_14_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_14_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_15_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_15_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_15_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_15_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_16_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_16_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_16_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_16_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_17_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_17_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_17_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_17_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_18_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_18_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_18_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_18_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_19_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_19_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_19_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_19_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_2_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_2_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_2_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_2_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_20_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_20_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_20_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_20_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_21_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_21_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_21_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_21_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_22_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_22_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_22_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_22_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_23_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_23_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_23_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_23_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_24_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_24_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_24_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_24_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_25_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_25_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_25_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_25_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_26_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_26_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_26_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_26_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_27_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_27_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_27_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_27_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_28_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_28_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_28_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_28_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_29_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_29_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_29_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_29_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_3_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_3_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_3_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_3_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_30_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_30_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_30_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_30_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_31_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_31_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_31_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_31_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_32_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_32_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_32_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_32_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_33_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_33_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_33_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_33_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_34_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_34_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_34_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_34_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_35_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_35_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_35_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_35_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_36_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_36_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_36_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_36_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_37_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_37_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_37_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_37_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_38_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_38_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_38_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_38_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_39_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_39_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_39_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_39_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_4_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_4_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_4_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_4_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_40_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_40_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_40_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_40_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_41_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_41_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_41_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_41_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_42_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_42_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_42_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_42_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_43_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_43_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_43_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_43_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_44_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_44_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_44_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_44_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_45_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_45_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_45_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_45_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_46_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_46_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_46_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_46_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_47_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_47_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_47_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_47_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_48_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_48_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_48_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_48_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_49_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_49_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_49_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_49_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_5_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_5_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_5_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_5_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_50_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_50_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_50_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_50_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_51_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_51_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_51_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_51_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_52_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_52_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_52_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_52_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_53_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_53_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_53_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_53_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_54_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_54_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_54_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_54_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_55_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_55_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_55_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_55_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_6_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_6_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_6_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_6_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_7_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_7_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_7_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_7_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_8_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_8_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_8_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_8_JP", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_9_EN {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_9_EN", resourceCulture);
            }
        }
        
        internal static string WeldingConditionColumns_9_JP {
            get {
                return ResourceManager.GetString("WeldingConditionColumns_9_JP", resourceCulture);
            }
        }
    }
}
