namespace EvlaTix.KMV.Resources {
    internal partial class CommonResString {
        
        internal static string ImageJudgeColumns_55_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_55_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_55_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_55_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_56_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_56_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_56_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_56_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_57_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_57_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_57_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_57_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_58_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_58_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_58_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_58_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_59_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_59_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_59_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_59_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_6_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_6_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_6_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_6_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_60_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_60_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_60_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_60_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_61_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_61_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_61_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_61_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_62_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_62_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_62_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_62_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_63_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_63_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_63_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_63_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_64_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_64_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_64_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_64_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_65_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_65_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_65_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_65_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_66_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_66_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_66_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_66_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_67_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_67_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_67_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_67_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_68_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_68_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_68_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_68_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_69_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_69_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_69_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_69_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_7_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_7_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_7_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_7_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_70_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_70_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_70_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_70_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_71_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_71_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_71_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_71_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_72_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_72_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_72_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_72_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_73_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_73_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_73_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_73_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_74_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_74_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_74_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_74_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_75_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_75_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_75_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_75_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_76_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_76_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_76_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_76_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_77_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_77_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_77_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_77_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_78_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_78_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_78_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_78_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_79_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_79_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_79_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_79_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_8_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_8_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_8_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_8_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_80_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_80_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_80_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_80_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_81_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_81_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_81_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_81_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_82_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_82_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_82_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_82_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_83_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_83_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_83_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_83_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_84_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_84_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_84_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_84_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_85_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_85_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_85_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_85_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_86_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_86_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_86_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_86_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_87_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_87_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_87_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_87_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_88_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_88_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_88_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_88_JP", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_9_EN {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_9_EN", resourceCulture);
            }
        }
        internal static string ImageJudgeColumns_9_JP {
            get {
                return ResourceManager.GetString("ImageJudgeColumns_9_JP", resourceCulture);
            }
        }
        internal static string InputDataGridViewForm_1_EN {
            get {
                return ResourceManager.GetString("InputDataGridViewForm_1_EN", resourceCulture);
            }
        }
        internal static string InputDataGridViewForm_1_JP {
            get {
                return ResourceManager.GetString("InputDataGridViewForm_1_JP", resourceCulture);
            }
        }
        internal static string InputDataGridViewForm_2_EN {
            get {
                return ResourceManager.GetString("InputDataGridViewForm_2_EN", resourceCulture);
            }
        }
        internal static string InputDataGridViewForm_2_JP {
            get {
                return ResourceManager.GetString("InputDataGridViewForm_2_JP", resourceCulture);
            }
        }
        internal static string InputDataGridViewForm_3_EN {
            get {
                return ResourceManager.GetString("InputDataGridViewForm_3_EN", resourceCulture);
            }
        }
        internal static string InputDataGridViewForm_3_JP {
            get {
                return ResourceManager.GetString("InputDataGridViewForm_3_JP", resourceCulture);
            }
        }
        internal static string InputDataGridViewForm_4_EN {
            get {
                return ResourceManager.GetString("InputDataGridViewForm_4_EN", resourceCulture);
            }
        }
        internal static string InputDataGridViewForm_4_JP {
            get {
                return ResourceManager.GetString("InputDataGridViewForm_4_JP", resourceCulture);
            }
        }
        internal static string InputDataGridViewForm_5_EN {
            get {
                return ResourceManager.GetString("InputDataGridViewForm_5_EN", resourceCulture);
            }
        }
        internal static string InputDataGridViewForm_5_JP {
            get {
                return ResourceManager.GetString("InputDataGridViewForm_5_JP", resourceCulture);
            }
        }
        internal static string InputDataGridViewForm_6_EN {
            get {
                return ResourceManager.GetString("InputDataGridViewForm_6_EN", resourceCulture);
            }
        }
        internal static string InputDataGridViewForm_6_JP {
            get {
                return ResourceManager.GetString("InputDataGridViewForm_6_JP", resourceCulture);
            }
        }
        internal static string KaizenAppExcel_1_EN {
            get {
                return ResourceManager.GetString("KaizenAppExcel_1_EN", resourceCulture);
            }
        }
        internal static string KaizenAppExcel_1_JP {
            get {
                return ResourceManager.GetString("KaizenAppExcel_1_JP", resourceCulture);
            }
        }
        internal static string LoadEqalizeToolCtrl_1_EN {
            get {
                return ResourceManager.GetString("LoadEqalizeToolCtrl_1_EN", resourceCulture);
            }
        }
        internal static string LoadEqalizeToolCtrl_1_JP {
            get {
                return ResourceManager.GetString("LoadEqalizeToolCtrl_1_JP", resourceCulture);
            }
        }
        internal static string LoadEqalizeToolCtrl_2_EN {
            get {
                return ResourceManager.GetString("LoadEqalizeToolCtrl_2_EN", resourceCulture);
            }
        }
        internal static string LoadEqalizeToolCtrl_2_JP {
            get {
                return ResourceManager.GetString("LoadEqalizeToolCtrl_2_JP", resourceCulture);
            }
        }
        internal static string LoadEqalizeToolCtrl_3_EN {
            get {
                return ResourceManager.GetString("LoadEqalizeToolCtrl_3_EN", resourceCulture);
            }
        }
        internal static string LoadEqalizeToolCtrl_3_JP {
            get {
                return ResourceManager.GetString("LoadEqalizeToolCtrl_3_JP", resourceCulture);
            }
        }
        internal static string LoadEqalizeToolCtrl_4_EN {
            get {
                return ResourceManager.GetString("LoadEqalizeToolCtrl_4_EN", resourceCulture);
            }
        }
        internal static string LoadEqalizeToolCtrl_4_JP {
            get {
                return ResourceManager.GetString("LoadEqalizeToolCtrl_4_JP", resourceCulture);
            }
        }
        internal static string LoadEqConditionFuncs_1_EN {
            get {
                return ResourceManager.GetString("LoadEqConditionFuncs_1_EN", resourceCulture);
            }
        }
        internal static string LoadEqConditionFuncs_1_JP {
            get {
                return ResourceManager.GetString("LoadEqConditionFuncs_1_JP", resourceCulture);
            }
        }
        internal static string LoadEqConditionFuncs_10_EN {
            get {
                return ResourceManager.GetString("LoadEqConditionFuncs_10_EN", resourceCulture);
            }
        }
        internal static string LoadEqConditionFuncs_10_JP {
            get {
                return ResourceManager.GetString("LoadEqConditionFuncs_10_JP", resourceCulture);
            }
        }
        internal static string LoadEqConditionFuncs_11_EN {
            get {
                return ResourceManager.GetString("LoadEqConditionFuncs_11_EN", resourceCulture);
            }
        }
        internal static string LoadEqConditionFuncs_11_JP {
            get {
                return ResourceManager.GetString("LoadEqConditionFuncs_11_JP", resourceCulture);
            }
        }
        internal static string LoadEqConditionFuncs_12_EN {
            get {
                return ResourceManager.GetString("LoadEqConditionFuncs_12_EN", resourceCulture);
            }
        }
        internal static string LoadEqConditionFuncs_12_JP {
            get {
                return ResourceManager.GetString("LoadEqConditionFuncs_12_JP", resourceCulture);
            }
        }
        internal static string LoadEqConditionFuncs_2_EN {
            get {
                return ResourceManager.GetString("LoadEqConditionFuncs_2_EN", resourceCulture);
            }
        }
        internal static string LoadEqConditionFuncs_2_JP {
            get {
                return ResourceManager.GetString("LoadEqConditionFuncs_2_JP", resourceCulture);
            }
        }
        internal static string LoadEqConditionFuncs_3_EN {
            get {
                return ResourceManager.GetString("LoadEqConditionFuncs_3_EN", resourceCulture);
            }
        }
        internal static string LoadEqConditionFuncs_3_JP {
            get {
                return ResourceManager.GetString("LoadEqConditionFuncs_3_JP", resourceCulture);
            }
        }
        internal static string LoadEqConditionFuncs_4_EN {
            get {
                return ResourceManager.GetString("LoadEqConditionFuncs_4_EN", resourceCulture);
            }
        }
        internal static string LoadEqConditionFuncs_4_JP {
            get {
                return ResourceManager.GetString("LoadEqConditionFuncs_4_JP", resourceCulture);
            }
        }
        internal static string LoadEqConditionFuncs_5_EN {
            get {
                return ResourceManager.GetString("LoadEqConditionFuncs_5_EN", resourceCulture);
            }
        }
        internal static string LoadEqConditionFuncs_5_JP {
            get {
                return ResourceManager.GetString("LoadEqConditionFuncs_5_JP", resourceCulture);
            }
        }
        internal static string LoadEqConditionFuncs_6_EN {
            get {
                return ResourceManager.GetString("LoadEqConditionFuncs_6_EN", resourceCulture);
            }
        }
        internal static string LoadEqConditionFuncs_6_JP {
            get {
                return ResourceManager.GetString("LoadEqConditionFuncs_6_JP", resourceCulture);
            }
        }
        internal static string LoadEqConditionFuncs_7_EN {
            get {
                return ResourceManager.GetString("LoadEqConditionFuncs_7_EN", resourceCulture);
            }
        }
        internal static string LoadEqConditionFuncs_7_JP {
            get {
                return ResourceManager.GetString("LoadEqConditionFuncs_7_JP", resourceCulture);
            }
        }
        internal static string LoadEqConditionFuncs_8_EN {
            get {
                return ResourceManager.GetString("LoadEqConditionFuncs_8_EN", resourceCulture);
            }
        }
        internal static string LoadEqConditionFuncs_8_JP {
            get {
                return ResourceManager.GetString("LoadEqConditionFuncs_8_JP", resourceCulture);
            }
        }
        internal static string LoadEqConditionFuncs_9_EN {
            get {
                return ResourceManager.GetString("LoadEqConditionFuncs_9_EN", resourceCulture);
            }
        }
        internal static string LoadEqConditionFuncs_9_JP {
            get {
                return ResourceManager.GetString("LoadEqConditionFuncs_9_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_1_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_1_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_1_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_1_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_10_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_10_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_10_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_10_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_11_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_11_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_11_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_11_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_12_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_12_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_12_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_12_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_13_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_13_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_13_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_13_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_14_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_14_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_14_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_14_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_15_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_15_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_15_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_15_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_16_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_16_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_16_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_16_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_17_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_17_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_17_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_17_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_18_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_18_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_18_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_18_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_19_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_19_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_19_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_19_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_2_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_2_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_2_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_2_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_20_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_20_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_20_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_20_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_21_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_21_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_21_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_21_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_22_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_22_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_22_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_22_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_23_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_23_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_23_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_23_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_24_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_24_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_24_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_24_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_25_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_25_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_25_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_25_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_26_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_26_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_26_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_26_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_27_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_27_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_27_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_27_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_28_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_28_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_28_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_28_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_29_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_29_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_29_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_29_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_3_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_3_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_3_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_3_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_30_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_30_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_30_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_30_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_31_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_31_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_31_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_31_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_32_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_32_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_32_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_32_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_33_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_33_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_33_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_33_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_34_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_34_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_34_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_34_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_35_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_35_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_35_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_35_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_36_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_36_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_36_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_36_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_37_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_37_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_37_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_37_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_38_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_38_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_38_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_38_JP", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_39_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_39_EN", resourceCulture);
            }
        }
        internal static string LoadEqualizeForm_39_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_39_JP", resourceCulture);
            }
        }
    }
}
