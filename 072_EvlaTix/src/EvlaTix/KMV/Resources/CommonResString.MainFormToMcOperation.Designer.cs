namespace EvlaTix.KMV.Resources {
    internal partial class CommonResString {
        
        internal static string MainForm_8_JP {
            get {
                return ResourceManager.GetString("MainForm_8_JP", resourceCulture);
            }
        }
        
        internal static string MainForm_9_EN {
            get {
                return ResourceManager.GetString("MainForm_9_EN", resourceCulture);
            }
        }
        
        internal static string MainForm_9_JP {
            get {
                return ResourceManager.GetString("MainForm_9_JP", resourceCulture);
            }
        }
        
        internal static string Manual_1_EN {
            get {
                return ResourceManager.GetString("Manual_1_EN", resourceCulture);
            }
        }
        
        internal static string Manual_1_JP {
            get {
                return ResourceManager.GetString("Manual_1_JP", resourceCulture);
            }
        }
        
        internal static string Manual_2_EN {
            get {
                return ResourceManager.GetString("Manual_2_EN", resourceCulture);
            }
        }
        
        internal static string Manual_2_JP {
            get {
                return ResourceManager.GetString("Manual_2_JP", resourceCulture);
            }
        }
        
        internal static string Manual_3_EN {
            get {
                return ResourceManager.GetString("Manual_3_EN", resourceCulture);
            }
        }
        
        internal static string Manual_3_JP {
            get {
                return ResourceManager.GetString("Manual_3_JP", resourceCulture);
            }
        }
        
        internal static string Material_1_EN {
            get {
                return ResourceManager.GetString("Material_1_EN", resourceCulture);
            }
        }
        
        internal static string Material_1_JP {
            get {
                return ResourceManager.GetString("Material_1_JP", resourceCulture);
            }
        }
        
        internal static string Material_10_EN {
            get {
                return ResourceManager.GetString("Material_10_EN", resourceCulture);
            }
        }
        
        internal static string Material_10_JP {
            get {
                return ResourceManager.GetString("Material_10_JP", resourceCulture);
            }
        }
        
        internal static string Material_11_EN {
            get {
                return ResourceManager.GetString("Material_11_EN", resourceCulture);
            }
        }
        
        internal static string Material_11_JP {
            get {
                return ResourceManager.GetString("Material_11_JP", resourceCulture);
            }
        }
        
        internal static string Material_12_EN {
            get {
                return ResourceManager.GetString("Material_12_EN", resourceCulture);
            }
        }
        
        internal static string Material_12_JP {
            get {
                return ResourceManager.GetString("Material_12_JP", resourceCulture);
            }
        }
        
        internal static string Material_13_EN {
            get {
                return ResourceManager.GetString("Material_13_EN", resourceCulture);
            }
        }
        
        internal static string Material_13_JP {
            get {
                return ResourceManager.GetString("Material_13_JP", resourceCulture);
            }
        }
        
        internal static string Material_14_EN {
            get {
                return ResourceManager.GetString("Material_14_EN", resourceCulture);
            }
        }
        
        internal static string Material_14_JP {
            get {
                return ResourceManager.GetString("Material_14_JP", resourceCulture);
            }
        }
        
        internal static string Material_15_EN {
            get {
                return ResourceManager.GetString("Material_15_EN", resourceCulture);
            }
        }
        
        internal static string Material_15_JP {
            get {
                return ResourceManager.GetString("Material_15_JP", resourceCulture);
            }
        }
        
        internal static string Material_16_EN {
            get {
                return ResourceManager.GetString("Material_16_EN", resourceCulture);
            }
        }
        
        internal static string Material_16_JP {
            get {
                return ResourceManager.GetString("Material_16_JP", resourceCulture);
            }
        }
        
        internal static string Material_17_EN {
            get {
                return ResourceManager.GetString("Material_17_EN", resourceCulture);
            }
        }
        
        internal static string Material_17_JP {
            get {
                return ResourceManager.GetString("Material_17_JP", resourceCulture);
            }
        }
        
        internal static string Material_18_EN {
            get {
                return ResourceManager.GetString("Material_18_EN", resourceCulture);
            }
        }
        
        internal static string Material_18_JP {
            get {
                return ResourceManager.GetString("Material_18_JP", resourceCulture);
            }
        }
        
        internal static string Material_19_EN {
            get {
                return ResourceManager.GetString("Material_19_EN", resourceCulture);
            }
        }
        
        internal static string Material_19_JP {
            get {
                return ResourceManager.GetString("Material_19_JP", resourceCulture);
            }
        }
        
        internal static string Material_2_EN {
            get {
                return ResourceManager.GetString("Material_2_EN", resourceCulture);
            }
        }
        
        internal static string Material_2_JP {
            get {
                return ResourceManager.GetString("Material_2_JP", resourceCulture);
            }
        }
        
        internal static string Material_20_EN {
            get {
                return ResourceManager.GetString("Material_20_EN", resourceCulture);
            }
        }
        
        internal static string Material_20_JP {
            get {
                return ResourceManager.GetString("Material_20_JP", resourceCulture);
            }
        }
        
        internal static string Material_21_EN {
            get {
                return ResourceManager.GetString("Material_21_EN", resourceCulture);
            }
        }
        
        internal static string Material_21_JP {
            get {
                return ResourceManager.GetString("Material_21_JP", resourceCulture);
            }
        }
        
        internal static string Material_22_EN {
            get {
                return ResourceManager.GetString("Material_22_EN", resourceCulture);
            }
        }
        
        internal static string Material_22_JP {
            get {
                return ResourceManager.GetString("Material_22_JP", resourceCulture);
            }
        }
        
        internal static string Material_3_EN {
            get {
                return ResourceManager.GetString("Material_3_EN", resourceCulture);
            }
        }
        
        internal static string Material_3_JP {
            get {
                return ResourceManager.GetString("Material_3_JP", resourceCulture);
            }
        }
        
        internal static string Material_4_EN {
            get {
                return ResourceManager.GetString("Material_4_EN", resourceCulture);
            }
        }
        
        internal static string Material_4_JP {
            get {
                return ResourceManager.GetString("Material_4_JP", resourceCulture);
            }
        }
        
        internal static string Material_5_EN {
            get {
                return ResourceManager.GetString("Material_5_EN", resourceCulture);
            }
        }
        
        internal static string Material_5_JP {
            get {
                return ResourceManager.GetString("Material_5_JP", resourceCulture);
            }
        }
        
        internal static string Material_6_EN {
            get {
                return ResourceManager.GetString("Material_6_EN", resourceCulture);
            }
        }
        
        internal static string Material_6_JP {
            get {
                return ResourceManager.GetString("Material_6_JP", resourceCulture);
            }
        }
        
        internal static string Material_7_EN {
            get {
                return ResourceManager.GetString("Material_7_EN", resourceCulture);
            }
        }
        
        internal static string Material_7_JP {
            get {
                return ResourceManager.GetString("Material_7_JP", resourceCulture);
            }
        }
        
        internal static string Material_8_EN {
            get {
                return ResourceManager.GetString("Material_8_EN", resourceCulture);
            }
        }
        
        internal static string Material_8_JP {
            get {
                return ResourceManager.GetString("Material_8_JP", resourceCulture);
            }
        }
        
        internal static string Material_9_EN {
            get {
                return ResourceManager.GetString("Material_9_EN", resourceCulture);
            }
        }
        
        internal static string Material_9_JP {
            get {
                return ResourceManager.GetString("Material_9_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_1_EN {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_1_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_1_JP {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_1_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_10_EN {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_10_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_10_JP {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_10_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_11_EN {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_11_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_11_JP {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_11_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_12_EN {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_12_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_12_JP {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_12_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_13_EN {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_13_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_13_JP {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_13_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_14_EN {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_14_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_14_JP {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_14_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_15_EN {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_15_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_15_JP {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_15_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_16_EN {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_16_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_16_JP {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_16_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_17_EN {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_17_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_17_JP {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_17_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_18_EN {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_18_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_18_JP {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_18_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_19_EN {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_19_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_19_JP {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_19_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_2_EN {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_2_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_2_JP {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_2_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_20_EN {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_20_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_20_JP {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_20_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_21_EN {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_21_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_21_JP {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_21_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_22_EN {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_22_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_22_JP {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_22_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_23_EN {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_23_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_23_JP {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_23_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_3_EN {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_3_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_3_JP {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_3_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_4_EN {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_4_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_4_JP {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_4_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_5_EN {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_5_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_5_JP {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_5_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_6_EN {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_6_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_6_JP {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_6_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_7_EN {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_7_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_7_JP {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_7_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_8_EN {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_8_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_8_JP {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_8_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_9_EN {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_9_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorDataColumns_9_JP {
            get {
                return ResourceManager.GetString("McIndicatorDataColumns_9_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphConfigForm_1_EN {
            get {
                return ResourceManager.GetString("McIndicatorGraphConfigForm_1_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphConfigForm_1_JP {
            get {
                return ResourceManager.GetString("McIndicatorGraphConfigForm_1_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphConfigForm_10_EN {
            get {
                return ResourceManager.GetString("McIndicatorGraphConfigForm_10_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphConfigForm_10_JP {
            get {
                return ResourceManager.GetString("McIndicatorGraphConfigForm_10_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphConfigForm_11_EN {
            get {
                return ResourceManager.GetString("McIndicatorGraphConfigForm_11_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphConfigForm_11_JP {
            get {
                return ResourceManager.GetString("McIndicatorGraphConfigForm_11_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphConfigForm_12_EN {
            get {
                return ResourceManager.GetString("McIndicatorGraphConfigForm_12_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphConfigForm_12_JP {
            get {
                return ResourceManager.GetString("McIndicatorGraphConfigForm_12_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphConfigForm_2_EN {
            get {
                return ResourceManager.GetString("McIndicatorGraphConfigForm_2_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphConfigForm_2_JP {
            get {
                return ResourceManager.GetString("McIndicatorGraphConfigForm_2_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphConfigForm_3_EN {
            get {
                return ResourceManager.GetString("McIndicatorGraphConfigForm_3_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphConfigForm_3_JP {
            get {
                return ResourceManager.GetString("McIndicatorGraphConfigForm_3_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphConfigForm_4_EN {
            get {
                return ResourceManager.GetString("McIndicatorGraphConfigForm_4_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphConfigForm_4_JP {
            get {
                return ResourceManager.GetString("McIndicatorGraphConfigForm_4_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphConfigForm_5_EN {
            get {
                return ResourceManager.GetString("McIndicatorGraphConfigForm_5_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphConfigForm_5_JP {
            get {
                return ResourceManager.GetString("McIndicatorGraphConfigForm_5_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphConfigForm_6_EN {
            get {
                return ResourceManager.GetString("McIndicatorGraphConfigForm_6_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphConfigForm_6_JP {
            get {
                return ResourceManager.GetString("McIndicatorGraphConfigForm_6_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphConfigForm_7_EN {
            get {
                return ResourceManager.GetString("McIndicatorGraphConfigForm_7_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphConfigForm_7_JP {
            get {
                return ResourceManager.GetString("McIndicatorGraphConfigForm_7_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphConfigForm_8_EN {
            get {
                return ResourceManager.GetString("McIndicatorGraphConfigForm_8_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphConfigForm_8_JP {
            get {
                return ResourceManager.GetString("McIndicatorGraphConfigForm_8_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphConfigForm_9_EN {
            get {
                return ResourceManager.GetString("McIndicatorGraphConfigForm_9_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphConfigForm_9_JP {
            get {
                return ResourceManager.GetString("McIndicatorGraphConfigForm_9_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphCtrl_1_EN {
            get {
                return ResourceManager.GetString("McIndicatorGraphCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphCtrl_1_JP {
            get {
                return ResourceManager.GetString("McIndicatorGraphCtrl_1_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphCtrl_2_EN {
            get {
                return ResourceManager.GetString("McIndicatorGraphCtrl_2_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphCtrl_2_JP {
            get {
                return ResourceManager.GetString("McIndicatorGraphCtrl_2_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphValueType_1_EN {
            get {
                return ResourceManager.GetString("McIndicatorGraphValueType_1_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphValueType_1_JP {
            get {
                return ResourceManager.GetString("McIndicatorGraphValueType_1_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphValueType_2_EN {
            get {
                return ResourceManager.GetString("McIndicatorGraphValueType_2_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphValueType_2_JP {
            get {
                return ResourceManager.GetString("McIndicatorGraphValueType_2_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphValueType_3_EN {
            get {
                return ResourceManager.GetString("McIndicatorGraphValueType_3_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorGraphValueType_3_JP {
            get {
                return ResourceManager.GetString("McIndicatorGraphValueType_3_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorListForm_1_EN {
            get {
                return ResourceManager.GetString("McIndicatorListForm_1_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorListForm_1_JP {
            get {
                return ResourceManager.GetString("McIndicatorListForm_1_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorListForm_10_EN {
            get {
                return ResourceManager.GetString("McIndicatorListForm_10_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorListForm_10_JP {
            get {
                return ResourceManager.GetString("McIndicatorListForm_10_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorListForm_11_EN {
            get {
                return ResourceManager.GetString("McIndicatorListForm_11_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorListForm_11_JP {
            get {
                return ResourceManager.GetString("McIndicatorListForm_11_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorListForm_2_EN {
            get {
                return ResourceManager.GetString("McIndicatorListForm_2_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorListForm_2_JP {
            get {
                return ResourceManager.GetString("McIndicatorListForm_2_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorListForm_3_EN {
            get {
                return ResourceManager.GetString("McIndicatorListForm_3_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorListForm_3_JP {
            get {
                return ResourceManager.GetString("McIndicatorListForm_3_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorListForm_4_EN {
            get {
                return ResourceManager.GetString("McIndicatorListForm_4_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorListForm_4_JP {
            get {
                return ResourceManager.GetString("McIndicatorListForm_4_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorListForm_5_EN {
            get {
                return ResourceManager.GetString("McIndicatorListForm_5_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorListForm_5_JP {
            get {
                return ResourceManager.GetString("McIndicatorListForm_5_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorListForm_6_EN {
            get {
                return ResourceManager.GetString("McIndicatorListForm_6_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorListForm_6_JP {
            get {
                return ResourceManager.GetString("McIndicatorListForm_6_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorListForm_7_EN {
            get {
                return ResourceManager.GetString("McIndicatorListForm_7_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorListForm_7_JP {
            get {
                return ResourceManager.GetString("McIndicatorListForm_7_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorListForm_8_EN {
            get {
                return ResourceManager.GetString("McIndicatorListForm_8_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorListForm_8_JP {
            get {
                return ResourceManager.GetString("McIndicatorListForm_8_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorListForm_9_EN {
            get {
                return ResourceManager.GetString("McIndicatorListForm_9_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorListForm_9_JP {
            get {
                return ResourceManager.GetString("McIndicatorListForm_9_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorStrInputForm_1_EN {
            get {
                return ResourceManager.GetString("McIndicatorStrInputForm_1_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorStrInputForm_1_JP {
            get {
                return ResourceManager.GetString("McIndicatorStrInputForm_1_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorStrInputForm_2_EN {
            get {
                return ResourceManager.GetString("McIndicatorStrInputForm_2_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorStrInputForm_2_JP {
            get {
                return ResourceManager.GetString("McIndicatorStrInputForm_2_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorStrInputForm_3_EN {
            get {
                return ResourceManager.GetString("McIndicatorStrInputForm_3_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorStrInputForm_3_JP {
            get {
                return ResourceManager.GetString("McIndicatorStrInputForm_3_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorStrInputForm_4_EN {
            get {
                return ResourceManager.GetString("McIndicatorStrInputForm_4_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorStrInputForm_4_JP {
            get {
                return ResourceManager.GetString("McIndicatorStrInputForm_4_JP", resourceCulture);
            }
        }
        
        internal static string McInfoConfig_1_EN {
            get {
                return ResourceManager.GetString("McInfoConfig_1_EN", resourceCulture);
            }
        }
        
        internal static string McInfoConfig_1_JP {
            get {
                return ResourceManager.GetString("McInfoConfig_1_JP", resourceCulture);
            }
        }
        
        internal static string McInfoConfigEditor_1_EN {
            get {
                return ResourceManager.GetString("McInfoConfigEditor_1_EN", resourceCulture);
            }
        }
        
        internal static string McInfoConfigEditor_1_JP {
            get {
                return ResourceManager.GetString("McInfoConfigEditor_1_JP", resourceCulture);
            }
        }
        
        internal static string McOperationMenus_1_EN {
            get {
                return ResourceManager.GetString("McOperationMenus_1_EN", resourceCulture);
            }
        }
        
        internal static string McOperationMenus_1_JP {
            get {
                return ResourceManager.GetString("McOperationMenus_1_JP", resourceCulture);
            }
        }
        
        internal static string McOperationMenus_2_EN {
            get {
                return ResourceManager.GetString("McOperationMenus_2_EN", resourceCulture);
            }
        }
        
        internal static string McOperationMenus_2_JP {
            get {
                return ResourceManager.GetString("McOperationMenus_2_JP", resourceCulture);
            }
        }
        
        internal static string McOperationMenus_3_EN {
            get {
                return ResourceManager.GetString("McOperationMenus_3_EN", resourceCulture);
            }
        }
        
        internal static string McOperationMenus_3_JP {
            get {
                return ResourceManager.GetString("McOperationMenus_3_JP", resourceCulture);
            }
        }
        
        internal static string McOperationMenus_4_EN {
            get {
                return ResourceManager.GetString("McOperationMenus_4_EN", resourceCulture);
            }
        }
        
        internal static string McOperationMenus_4_JP {
            get {
                return ResourceManager.GetString("McOperationMenus_4_JP", resourceCulture);
            }
        }
        
        internal static string McOperationMenus_5_EN {
            get {
                return ResourceManager.GetString("McOperationMenus_5_EN", resourceCulture);
            }
        }
        
        internal static string McOperationMenus_5_JP {
            get {
                return ResourceManager.GetString("McOperationMenus_5_JP", resourceCulture);
            }
        }
        
        internal static string McOperationMenus_6_EN {
            get {
                return ResourceManager.GetString("McOperationMenus_6_EN", resourceCulture);
            }
        }
        
        internal static string McOperationMenus_6_JP {
            get {
                return ResourceManager.GetString("McOperationMenus_6_JP", resourceCulture);
            }
        }
        
        internal static string McOperationMenus_7_EN {
            get {
                return ResourceManager.GetString("McOperationMenus_7_EN", resourceCulture);
            }
        }
        
        internal static string McOperationMenus_7_JP {
            get {
                return ResourceManager.GetString("McOperationMenus_7_JP", resourceCulture);
            }
        }
        
        internal static string McOperationMenus_8_EN {
            get {
                return ResourceManager.GetString("McOperationMenus_8_EN", resourceCulture);
            }
        }
        
        internal static string McOperationMenus_8_JP {
            get {
                return ResourceManager.GetString("McOperationMenus_8_JP", resourceCulture);
            }
        }
        
        internal static string McOperationMenus_9_EN {
            get {
                return ResourceManager.GetString("McOperationMenus_9_EN", resourceCulture);
            }
        }
        
        internal static string McOperationMenus_9_JP {
            get {
                return ResourceManager.GetString("McOperationMenus_9_JP", resourceCulture);
            }
        }
        
        internal static string McOperationViewForm_1_EN {
            get {
                return ResourceManager.GetString("McOperationViewForm_1_EN", resourceCulture);
            }
        }
        
        internal static string McOperationViewForm_1_JP {
            get {
                return ResourceManager.GetString("McOperationViewForm_1_JP", resourceCulture);
            }
        }
        
        internal static string McOperationViewForm_10_EN {
            get {
                return ResourceManager.GetString("McOperationViewForm_10_EN", resourceCulture);
            }
        }
        
        internal static string McOperationViewForm_10_JP {
            get {
                return ResourceManager.GetString("McOperationViewForm_10_JP", resourceCulture);
            }
        }
        
        internal static string McOperationViewForm_11_EN {
            get {
                return ResourceManager.GetString("McOperationViewForm_11_EN", resourceCulture);
            }
        }
        
        internal static string McOperationViewForm_11_JP {
            get {
                return ResourceManager.GetString("McOperationViewForm_11_JP", resourceCulture);
            }
        }
        
        internal static string McOperationViewForm_12_EN {
            get {
                return ResourceManager.GetString("McOperationViewForm_12_EN", resourceCulture);
            }
        }
        
        internal static string McOperationViewForm_12_JP {
            get {
                return ResourceManager.GetString("McOperationViewForm_12_JP", resourceCulture);
            }
        }
        
        internal static string McOperationViewForm_13_EN {
            get {
                return ResourceManager.GetString("McOperationViewForm_13_EN", resourceCulture);
            }
        }
        
        internal static string McOperationViewForm_13_JP {
            get {
                return ResourceManager.GetString("McOperationViewForm_13_JP", resourceCulture);
            }
        }
        
        internal static string McOperationViewForm_14_EN {
            get {
                return ResourceManager.GetString("McOperationViewForm_14_EN", resourceCulture);
            }
        }
        
        internal static string McOperationViewForm_14_JP {
            get {
                return ResourceManager.GetString("McOperationViewForm_14_JP", resourceCulture);
            }
        }
        
        internal static string McOperationViewForm_15_EN {
            get {
                return ResourceManager.GetString("McOperationViewForm_15_EN", resourceCulture);
            }
        }
        
        internal static string McOperationViewForm_15_JP {
            get {
                return ResourceManager.GetString("McOperationViewForm_15_JP", resourceCulture);
            }
        }
        
        internal static string McOperationViewForm_16_EN {
            get {
                return ResourceManager.GetString("McOperationViewForm_16_EN", resourceCulture);
            }
        }
    }
}
