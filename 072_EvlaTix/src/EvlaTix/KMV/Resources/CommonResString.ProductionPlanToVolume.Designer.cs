namespace EvlaTix.KMV.Resources {
    internal partial class CommonResString {
        

        internal static string ProductionPlanForm_25_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_25_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_26_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_26_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_26_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_26_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_27_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_27_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_27_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_27_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_28_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_28_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_28_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_28_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_29_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_29_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_29_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_29_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_3_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_3_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_3_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_3_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_30_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_30_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_30_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_30_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_31_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_31_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_31_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_31_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_32_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_32_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_32_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_32_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_33_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_33_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_33_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_33_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_34_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_34_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_34_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_34_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_35_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_35_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_35_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_35_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_36_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_36_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_36_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_36_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_37_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_37_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_37_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_37_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_38_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_38_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_38_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_38_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_39_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_39_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_39_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_39_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_4_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_4_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_4_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_4_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_40_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_40_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_40_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_40_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_41_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_41_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_41_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_41_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_42_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_42_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_42_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_42_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_43_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_43_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_43_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_43_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_44_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_44_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_44_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_44_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_45_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_45_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_45_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_45_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_46_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_46_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_46_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_46_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_47_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_47_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_47_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_47_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_48_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_48_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_48_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_48_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_49_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_49_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_49_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_49_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_5_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_5_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_5_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_5_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_50_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_50_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_50_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_50_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_51_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_51_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_51_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_51_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_52_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_52_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_52_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_52_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_53_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_53_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_53_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_53_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_54_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_54_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_54_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_54_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_55_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_55_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_55_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_55_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_56_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_56_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_56_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_56_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_57_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_57_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_57_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_57_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_58_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_58_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_58_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_58_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_59_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_59_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_59_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_59_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_6_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_6_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_6_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_6_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_60_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_60_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_60_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_60_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_61_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_61_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_61_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_61_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_62_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_62_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_62_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_62_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_63_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_63_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_63_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_63_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_64_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_64_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_64_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_64_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_65_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_65_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_65_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_65_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_66_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_66_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_66_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_66_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_67_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_67_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_67_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_67_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_68_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_68_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_68_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_68_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_69_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_69_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_69_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_69_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_7_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_7_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_7_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_7_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_70_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_70_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_70_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_70_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_71_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_71_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_71_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_71_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_72_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_72_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_72_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_72_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_73_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_73_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_73_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_73_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_74_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_74_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_74_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_74_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_75_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_75_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_75_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_75_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_76_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_76_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_76_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_76_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_77_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_77_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_77_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_77_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_78_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_78_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_78_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_78_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_8_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_8_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_8_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_8_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_9_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_9_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanForm_9_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_9_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanInputForm_1_EN {
            get {
                return ResourceManager.GetString("ProductionPlanInputForm_1_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanInputForm_1_JP {
            get {
                return ResourceManager.GetString("ProductionPlanInputForm_1_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanInputForm_10_EN {
            get {
                return ResourceManager.GetString("ProductionPlanInputForm_10_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanInputForm_10_JP {
            get {
                return ResourceManager.GetString("ProductionPlanInputForm_10_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanInputForm_11_EN {
            get {
                return ResourceManager.GetString("ProductionPlanInputForm_11_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanInputForm_11_JP {
            get {
                return ResourceManager.GetString("ProductionPlanInputForm_11_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanInputForm_12_EN {
            get {
                return ResourceManager.GetString("ProductionPlanInputForm_12_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanInputForm_12_JP {
            get {
                return ResourceManager.GetString("ProductionPlanInputForm_12_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanInputForm_13_EN {
            get {
                return ResourceManager.GetString("ProductionPlanInputForm_13_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanInputForm_13_JP {
            get {
                return ResourceManager.GetString("ProductionPlanInputForm_13_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanInputForm_14_EN {
            get {
                return ResourceManager.GetString("ProductionPlanInputForm_14_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanInputForm_14_JP {
            get {
                return ResourceManager.GetString("ProductionPlanInputForm_14_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanInputForm_15_EN {
            get {
                return ResourceManager.GetString("ProductionPlanInputForm_15_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanInputForm_15_JP {
            get {
                return ResourceManager.GetString("ProductionPlanInputForm_15_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanInputForm_16_EN {
            get {
                return ResourceManager.GetString("ProductionPlanInputForm_16_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanInputForm_16_JP {
            get {
                return ResourceManager.GetString("ProductionPlanInputForm_16_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanInputForm_2_EN {
            get {
                return ResourceManager.GetString("ProductionPlanInputForm_2_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanInputForm_2_JP {
            get {
                return ResourceManager.GetString("ProductionPlanInputForm_2_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanInputForm_3_EN {
            get {
                return ResourceManager.GetString("ProductionPlanInputForm_3_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanInputForm_3_JP {
            get {
                return ResourceManager.GetString("ProductionPlanInputForm_3_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanInputForm_4_EN {
            get {
                return ResourceManager.GetString("ProductionPlanInputForm_4_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanInputForm_4_JP {
            get {
                return ResourceManager.GetString("ProductionPlanInputForm_4_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanInputForm_5_EN {
            get {
                return ResourceManager.GetString("ProductionPlanInputForm_5_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanInputForm_5_JP {
            get {
                return ResourceManager.GetString("ProductionPlanInputForm_5_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanInputForm_6_EN {
            get {
                return ResourceManager.GetString("ProductionPlanInputForm_6_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanInputForm_6_JP {
            get {
                return ResourceManager.GetString("ProductionPlanInputForm_6_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanInputForm_7_EN {
            get {
                return ResourceManager.GetString("ProductionPlanInputForm_7_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanInputForm_7_JP {
            get {
                return ResourceManager.GetString("ProductionPlanInputForm_7_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanInputForm_8_EN {
            get {
                return ResourceManager.GetString("ProductionPlanInputForm_8_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanInputForm_8_JP {
            get {
                return ResourceManager.GetString("ProductionPlanInputForm_8_JP", resourceCulture);
            }
        }
        

        internal static string ProductionPlanInputForm_9_EN {
            get {
                return ResourceManager.GetString("ProductionPlanInputForm_9_EN", resourceCulture);
            }
        }
        

        internal static string ProductionPlanInputForm_9_JP {
            get {
                return ResourceManager.GetString("ProductionPlanInputForm_9_JP", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_1_EN {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_1_EN", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_1_JP {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_1_JP", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_10_EN {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_10_EN", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_10_JP {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_10_JP", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_11_EN {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_11_EN", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_11_JP {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_11_JP", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_12_EN {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_12_EN", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_12_JP {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_12_JP", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_13_EN {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_13_EN", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_13_JP {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_13_JP", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_14_EN {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_14_EN", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_14_JP {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_14_JP", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_15_EN {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_15_EN", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_15_JP {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_15_JP", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_16_EN {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_16_EN", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_16_JP {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_16_JP", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_17_EN {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_17_EN", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_17_JP {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_17_JP", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_18_EN {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_18_EN", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_18_JP {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_18_JP", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_19_EN {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_19_EN", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_19_JP {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_19_JP", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_2_EN {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_2_EN", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_2_JP {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_2_JP", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_20_EN {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_20_EN", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_20_JP {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_20_JP", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_21_EN {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_21_EN", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_21_JP {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_21_JP", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_22_EN {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_22_EN", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_22_JP {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_22_JP", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_3_EN {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_3_EN", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_3_JP {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_3_JP", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_4_EN {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_4_EN", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_4_JP {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_4_JP", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_5_EN {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_5_EN", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_5_JP {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_5_JP", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_6_EN {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_6_EN", resourceCulture);
            }
        }
        

        internal static string ProductionVolumeColumns_6_JP {
            get {
                return ResourceManager.GetString("ProductionVolumeColumns_6_JP", resourceCulture);
            }
        }
    }
}
