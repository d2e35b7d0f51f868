namespace EvlaTix.KMV.Resources {
    /// <summary>
    ///   各言語リソースを取得する型
    /// </summary>
    internal partial class CommonResString {

        internal static string AutoVersionUpAppType_2_EN {
            get {
                return ResourceManager.GetString("AutoVersionUpAppType_2_EN", resourceCulture);
            }
        }
        
        internal static string AutoVersionUpAppType_2_JP {
            get {
                return ResourceManager.GetString("AutoVersionUpAppType_2_JP", resourceCulture);
            }
        }

        internal static string AxisCutGraph_1_EN {
            get {
                return ResourceManager.GetString("AxisCutGraph_1_EN", resourceCulture);
            }
        }
        
        internal static string AxisCutGraph_1_JP {
            get {
                return ResourceManager.GetString("AxisCutGraph_1_JP", resourceCulture);
            }
        }

        internal static string AxisCutGraphs_1_EN {
            get {
                return ResourceManager.GetString("AxisCutGraphs_1_EN", resourceCulture);
            }
        }
        
        internal static string AxisCutGraphs_1_JP {
            get {
                return ResourceManager.GetString("AxisCutGraphs_1_JP", resourceCulture);
            }
        }

        internal static string AxisCutGraphs_2_EN {
            get {
                return ResourceManager.GetString("AxisCutGraphs_2_EN", resourceCulture);
            }
        }
        
        internal static string AxisCutGraphs_2_JP {
            get {
                return ResourceManager.GetString("AxisCutGraphs_2_JP", resourceCulture);
            }
        }

        internal static string AxisCutGraphs_3_EN {
            get {
                return ResourceManager.GetString("AxisCutGraphs_3_EN", resourceCulture);
            }
        }
        
        internal static string AxisCutGraphs_3_JP {
            get {
                return ResourceManager.GetString("AxisCutGraphs_3_JP", resourceCulture);
            }
        }

        internal static string BatchOutputCutResultForm_1_EN {
            get {
                return ResourceManager.GetString("BatchOutputCutResultForm_1_EN", resourceCulture);
            }
        }
        
        internal static string BatchOutputCutResultForm_1_JP {
            get {
                return ResourceManager.GetString("BatchOutputCutResultForm_1_JP", resourceCulture);
            }
        }

        internal static string BatchOutputCutResultForm_2_EN {
            get {
                return ResourceManager.GetString("BatchOutputCutResultForm_2_EN", resourceCulture);
            }
        }
        
        internal static string BatchOutputCutResultForm_2_JP {
            get {
                return ResourceManager.GetString("BatchOutputCutResultForm_2_JP", resourceCulture);
            }
        }

        internal static string BatchOutputCutResultForm_3_EN {
            get {
                return ResourceManager.GetString("BatchOutputCutResultForm_3_EN", resourceCulture);
            }
        }
        
        internal static string BatchOutputCutResultForm_3_JP {
            get {
                return ResourceManager.GetString("BatchOutputCutResultForm_3_JP", resourceCulture);
            }
        }

        internal static string BatchOutputCutResultForm_4_EN {
            get {
                return ResourceManager.GetString("BatchOutputCutResultForm_4_EN", resourceCulture);
            }
        }
        
        internal static string BatchOutputCutResultForm_4_JP {
            get {
                return ResourceManager.GetString("BatchOutputCutResultForm_4_JP", resourceCulture);
            }
        }

        internal static string BatchOutputCutResultForm_5_EN {
            get {
                return ResourceManager.GetString("BatchOutputCutResultForm_5_EN", resourceCulture);
            }
        }
        
        internal static string BatchOutputCutResultForm_5_JP {
            get {
                return ResourceManager.GetString("BatchOutputCutResultForm_5_JP", resourceCulture);
            }
        }

        internal static string BatchOutputCutResultForm_6_EN {
            get {
                return ResourceManager.GetString("BatchOutputCutResultForm_6_EN", resourceCulture);
            }
        }
        
        internal static string BatchOutputCutResultForm_6_JP {
            get {
                return ResourceManager.GetString("BatchOutputCutResultForm_6_JP", resourceCulture);
            }
        }

        internal static string BatchOutputCutResultForm_7_EN {
            get {
                return ResourceManager.GetString("BatchOutputCutResultForm_7_EN", resourceCulture);
            }
        }
        
        internal static string BatchOutputCutResultForm_7_JP {
            get {
                return ResourceManager.GetString("BatchOutputCutResultForm_7_JP", resourceCulture);
            }
        }

        internal static string BatchOutputCutResultForm_8_EN {
            get {
                return ResourceManager.GetString("BatchOutputCutResultForm_8_EN", resourceCulture);
            }
        }
        
        internal static string BatchOutputCutResultForm_8_JP {
            get {
                return ResourceManager.GetString("BatchOutputCutResultForm_8_JP", resourceCulture);
            }
        }

        internal static string BatchOutputCutResultForm_9_EN {
            get {
                return ResourceManager.GetString("BatchOutputCutResultForm_9_EN", resourceCulture);
            }
        }
        
        internal static string BatchOutputCutResultForm_9_JP {
            get {
                return ResourceManager.GetString("BatchOutputCutResultForm_9_JP", resourceCulture);
            }
        }

        internal static string CacheConfig_1_EN {
            get {
                return ResourceManager.GetString("CacheConfig_1_EN", resourceCulture);
            }
        }
        
        internal static string CacheConfig_1_JP {
            get {
                return ResourceManager.GetString("CacheConfig_1_JP", resourceCulture);
            }
        }

        internal static string CacheConfig_2_EN {
            get {
                return ResourceManager.GetString("CacheConfig_2_EN", resourceCulture);
            }
        }
        
        internal static string CacheConfig_2_JP {
            get {
                return ResourceManager.GetString("CacheConfig_2_JP", resourceCulture);
            }
        }

        internal static string CacheConfig_3_EN {
            get {
                return ResourceManager.GetString("CacheConfig_3_EN", resourceCulture);
            }
        }
        
        internal static string CacheConfig_3_JP {
            get {
                return ResourceManager.GetString("CacheConfig_3_JP", resourceCulture);
            }
        }

        internal static string CacheConfig_4_EN {
            get {
                return ResourceManager.GetString("CacheConfig_4_EN", resourceCulture);
            }
        }
        
        internal static string CacheConfig_4_JP {
            get {
                return ResourceManager.GetString("CacheConfig_4_JP", resourceCulture);
            }
        }

        internal static string CacheConfig_5_EN {
            get {
                return ResourceManager.GetString("CacheConfig_5_EN", resourceCulture);
            }
        }
        
        internal static string CacheConfig_5_JP {
            get {
                return ResourceManager.GetString("CacheConfig_5_JP", resourceCulture);
            }
        }

        internal static string CacheConfig_6_EN {
            get {
                return ResourceManager.GetString("CacheConfig_6_EN", resourceCulture);
            }
        }
        
        internal static string CacheConfig_6_JP {
            get {
                return ResourceManager.GetString("CacheConfig_6_JP", resourceCulture);
            }
        }

        internal static string CacheConfig_7_EN {
            get {
                return ResourceManager.GetString("CacheConfig_7_EN", resourceCulture);
            }
        }
        
        internal static string CacheConfig_7_JP {
            get {
                return ResourceManager.GetString("CacheConfig_7_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_1_EN {
            get {
                return ResourceManager.GetString("CommonColumns_1_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_1_JP {
            get {
                return ResourceManager.GetString("CommonColumns_1_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_10_EN {
            get {
                return ResourceManager.GetString("CommonColumns_10_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_10_JP {
            get {
                return ResourceManager.GetString("CommonColumns_10_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_11_EN {
            get {
                return ResourceManager.GetString("CommonColumns_11_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_11_JP {
            get {
                return ResourceManager.GetString("CommonColumns_11_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_12_EN {
            get {
                return ResourceManager.GetString("CommonColumns_12_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_12_JP {
            get {
                return ResourceManager.GetString("CommonColumns_12_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_13_EN {
            get {
                return ResourceManager.GetString("CommonColumns_13_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_13_JP {
            get {
                return ResourceManager.GetString("CommonColumns_13_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_14_EN {
            get {
                return ResourceManager.GetString("CommonColumns_14_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_14_JP {
            get {
                return ResourceManager.GetString("CommonColumns_14_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_15_EN {
            get {
                return ResourceManager.GetString("CommonColumns_15_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_15_JP {
            get {
                return ResourceManager.GetString("CommonColumns_15_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_16_EN {
            get {
                return ResourceManager.GetString("CommonColumns_16_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_16_JP {
            get {
                return ResourceManager.GetString("CommonColumns_16_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_17_EN {
            get {
                return ResourceManager.GetString("CommonColumns_17_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_17_JP {
            get {
                return ResourceManager.GetString("CommonColumns_17_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_18_EN {
            get {
                return ResourceManager.GetString("CommonColumns_18_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_18_JP {
            get {
                return ResourceManager.GetString("CommonColumns_18_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_19_EN {
            get {
                return ResourceManager.GetString("CommonColumns_19_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_19_JP {
            get {
                return ResourceManager.GetString("CommonColumns_19_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_2_EN {
            get {
                return ResourceManager.GetString("CommonColumns_2_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_2_JP {
            get {
                return ResourceManager.GetString("CommonColumns_2_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_20_EN {
            get {
                return ResourceManager.GetString("CommonColumns_20_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_20_JP {
            get {
                return ResourceManager.GetString("CommonColumns_20_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_21_EN {
            get {
                return ResourceManager.GetString("CommonColumns_21_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_21_JP {
            get {
                return ResourceManager.GetString("CommonColumns_21_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_22_EN {
            get {
                return ResourceManager.GetString("CommonColumns_22_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_22_JP {
            get {
                return ResourceManager.GetString("CommonColumns_22_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_23_EN {
            get {
                return ResourceManager.GetString("CommonColumns_23_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_23_JP {
            get {
                return ResourceManager.GetString("CommonColumns_23_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_24_EN {
            get {
                return ResourceManager.GetString("CommonColumns_24_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_24_JP {
            get {
                return ResourceManager.GetString("CommonColumns_24_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_25_EN {
            get {
                return ResourceManager.GetString("CommonColumns_25_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_25_JP {
            get {
                return ResourceManager.GetString("CommonColumns_25_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_26_EN {
            get {
                return ResourceManager.GetString("CommonColumns_26_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_26_JP {
            get {
                return ResourceManager.GetString("CommonColumns_26_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_27_EN {
            get {
                return ResourceManager.GetString("CommonColumns_27_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_27_JP {
            get {
                return ResourceManager.GetString("CommonColumns_27_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_28_EN {
            get {
                return ResourceManager.GetString("CommonColumns_28_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_28_JP {
            get {
                return ResourceManager.GetString("CommonColumns_28_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_29_EN {
            get {
                return ResourceManager.GetString("CommonColumns_29_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_29_JP {
            get {
                return ResourceManager.GetString("CommonColumns_29_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_3_EN {
            get {
                return ResourceManager.GetString("CommonColumns_3_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_3_JP {
            get {
                return ResourceManager.GetString("CommonColumns_3_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_30_EN {
            get {
                return ResourceManager.GetString("CommonColumns_30_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_30_JP {
            get {
                return ResourceManager.GetString("CommonColumns_30_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_31_EN {
            get {
                return ResourceManager.GetString("CommonColumns_31_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_31_JP {
            get {
                return ResourceManager.GetString("CommonColumns_31_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_32_EN {
            get {
                return ResourceManager.GetString("CommonColumns_32_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_32_JP {
            get {
                return ResourceManager.GetString("CommonColumns_32_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_33_EN {
            get {
                return ResourceManager.GetString("CommonColumns_33_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_33_JP {
            get {
                return ResourceManager.GetString("CommonColumns_33_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_34_EN {
            get {
                return ResourceManager.GetString("CommonColumns_34_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_34_JP {
            get {
                return ResourceManager.GetString("CommonColumns_34_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_35_EN {
            get {
                return ResourceManager.GetString("CommonColumns_35_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_35_JP {
            get {
                return ResourceManager.GetString("CommonColumns_35_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_36_EN {
            get {
                return ResourceManager.GetString("CommonColumns_36_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_36_JP {
            get {
                return ResourceManager.GetString("CommonColumns_36_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_37_EN {
            get {
                return ResourceManager.GetString("CommonColumns_37_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_37_JP {
            get {
                return ResourceManager.GetString("CommonColumns_37_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_38_EN {
            get {
                return ResourceManager.GetString("CommonColumns_38_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_38_JP {
            get {
                return ResourceManager.GetString("CommonColumns_38_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_4_EN {
            get {
                return ResourceManager.GetString("CommonColumns_4_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_4_JP {
            get {
                return ResourceManager.GetString("CommonColumns_4_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_5_EN {
            get {
                return ResourceManager.GetString("CommonColumns_5_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_5_JP {
            get {
                return ResourceManager.GetString("CommonColumns_5_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_6_EN {
            get {
                return ResourceManager.GetString("CommonColumns_6_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_6_JP {
            get {
                return ResourceManager.GetString("CommonColumns_6_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_7_EN {
            get {
                return ResourceManager.GetString("CommonColumns_7_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_7_JP {
            get {
                return ResourceManager.GetString("CommonColumns_7_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_8_EN {
            get {
                return ResourceManager.GetString("CommonColumns_8_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_8_JP {
            get {
                return ResourceManager.GetString("CommonColumns_8_JP", resourceCulture);
            }
        }

        internal static string CommonColumns_9_EN {
            get {
                return ResourceManager.GetString("CommonColumns_9_EN", resourceCulture);
            }
        }
        
        internal static string CommonColumns_9_JP {
            get {
                return ResourceManager.GetString("CommonColumns_9_JP", resourceCulture);
            }
        }

        internal static string Config_1_EN {
            get {
                return ResourceManager.GetString("Config_1_EN", resourceCulture);
            }
        }
        
        internal static string Config_1_JP {
            get {
                return ResourceManager.GetString("Config_1_JP", resourceCulture);
            }
        }

        internal static string Config_2_EN {
            get {
                return ResourceManager.GetString("Config_2_EN", resourceCulture);
            }
        }
        
        internal static string Config_2_JP {
            get {
                return ResourceManager.GetString("Config_2_JP", resourceCulture);
            }
        }

        internal static string Config_3_EN {
            get {
                return ResourceManager.GetString("Config_3_EN", resourceCulture);
            }
        }
        
        internal static string Config_3_JP {
            get {
                return ResourceManager.GetString("Config_3_JP", resourceCulture);
            }
        }

        internal static string ConfigCtrl_1_EN {
            get {
                return ResourceManager.GetString("ConfigCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string ConfigCtrl_1_JP {
            get {
                return ResourceManager.GetString("ConfigCtrl_1_JP", resourceCulture);
            }
        }

        internal static string ConfigCtrl_2_EN {
            get {
                return ResourceManager.GetString("ConfigCtrl_2_EN", resourceCulture);
            }
        }
        
        internal static string ConfigCtrl_2_JP {
            get {
                return ResourceManager.GetString("ConfigCtrl_2_JP", resourceCulture);
            }
        }

        internal static string ConfigCtrl_3_EN {
            get {
                return ResourceManager.GetString("ConfigCtrl_3_EN", resourceCulture);
            }
        }
        
        internal static string ConfigCtrl_3_JP {
            get {
                return ResourceManager.GetString("ConfigCtrl_3_JP", resourceCulture);
            }
        }

        internal static string ConfigForm_1_EN {
            get {
                return ResourceManager.GetString("ConfigForm_1_EN", resourceCulture);
            }
        }
        
        internal static string ConfigForm_1_JP {
            get {
                return ResourceManager.GetString("ConfigForm_1_JP", resourceCulture);
            }
        }

        internal static string ConfigForm_2_EN {
            get {
                return ResourceManager.GetString("ConfigForm_2_EN", resourceCulture);
            }
        }
        
        internal static string ConfigForm_2_JP {
            get {
                return ResourceManager.GetString("ConfigForm_2_JP", resourceCulture);
            }
        }

        internal static string ConfigForm_3_EN {
            get {
                return ResourceManager.GetString("ConfigForm_3_EN", resourceCulture);
            }
        }
        
        internal static string ConfigForm_3_JP {
            get {
                return ResourceManager.GetString("ConfigForm_3_JP", resourceCulture);
            }
        }

        internal static string ConfigForm_4_EN {
            get {
                return ResourceManager.GetString("ConfigForm_4_EN", resourceCulture);
            }
        }
        
        internal static string ConfigForm_4_JP {
            get {
                return ResourceManager.GetString("ConfigForm_4_JP", resourceCulture);
            }
        }

        internal static string ConfigForm_5_EN {
            get {
                return ResourceManager.GetString("ConfigForm_5_EN", resourceCulture);
            }
        }
        
        internal static string ConfigForm_5_JP {
            get {
                return ResourceManager.GetString("ConfigForm_5_JP", resourceCulture);
            }
        }

        internal static string ConfigForm_6_EN {
            get {
                return ResourceManager.GetString("ConfigForm_6_EN", resourceCulture);
            }
        }
        
        internal static string ConfigForm_6_JP {
            get {
                return ResourceManager.GetString("ConfigForm_6_JP", resourceCulture);
            }
        }

        internal static string ConsumableChangeColumns_1_EN {
            get {
                return ResourceManager.GetString("ConsumableChangeColumns_1_EN", resourceCulture);
            }
        }
        
        internal static string ConsumableChangeColumns_1_JP {
            get {
                return ResourceManager.GetString("ConsumableChangeColumns_1_JP", resourceCulture);
            }
        }

        internal static string ConsumableChangeColumns_10_EN {
            get {
                return ResourceManager.GetString("ConsumableChangeColumns_10_EN", resourceCulture);
            }
        }
        
        internal static string ConsumableChangeColumns_10_JP {
            get {
                return ResourceManager.GetString("ConsumableChangeColumns_10_JP", resourceCulture);
            }
        }

        internal static string ConsumableChangeColumns_11_EN {
            get {
                return ResourceManager.GetString("ConsumableChangeColumns_11_EN", resourceCulture);
            }
        }
        
        internal static string ConsumableChangeColumns_11_JP {
            get {
                return ResourceManager.GetString("ConsumableChangeColumns_11_JP", resourceCulture);
            }
        }

        internal static string ConsumableChangeColumns_12_EN {
            get {
                return ResourceManager.GetString("ConsumableChangeColumns_12_EN", resourceCulture);
            }
        }
        
        internal static string ConsumableChangeColumns_12_JP {
            get {
                return ResourceManager.GetString("ConsumableChangeColumns_12_JP", resourceCulture);
            }
        }

        internal static string ConsumableChangeColumns_13_EN {
            get {
                return ResourceManager.GetString("ConsumableChangeColumns_13_EN", resourceCulture);
            }
        }
        
        internal static string ConsumableChangeColumns_13_JP {
            get {
                return ResourceManager.GetString("ConsumableChangeColumns_13_JP", resourceCulture);
            }
        }

        internal static string ConsumableChangeColumns_14_EN {
            get {
                return ResourceManager.GetString("ConsumableChangeColumns_14_EN", resourceCulture);
            }
        }
        
        internal static string ConsumableChangeColumns_14_JP {
            get {
                return ResourceManager.GetString("ConsumableChangeColumns_14_JP", resourceCulture);
            }
        }

        internal static string ConsumableChangeColumns_2_EN {
            get {
                return ResourceManager.GetString("ConsumableChangeColumns_2_EN", resourceCulture);
            }
        }
        
        internal static string ConsumableChangeColumns_2_JP {
            get {
                return ResourceManager.GetString("ConsumableChangeColumns_2_JP", resourceCulture);
            }
        }

        internal static string ConsumableChangeColumns_3_EN {
            get {
                return ResourceManager.GetString("ConsumableChangeColumns_3_EN", resourceCulture);
            }
        }
        
        internal static string ConsumableChangeColumns_3_JP {
            get {
                return ResourceManager.GetString("ConsumableChangeColumns_3_JP", resourceCulture);
            }
        }

        internal static string ConsumableChangeColumns_4_EN {
            get {
                return ResourceManager.GetString("ConsumableChangeColumns_4_EN", resourceCulture);
            }
        }
        
        internal static string ConsumableChangeColumns_4_JP {
            get {
                return ResourceManager.GetString("ConsumableChangeColumns_4_JP", resourceCulture);
            }
        }

        internal static string ConsumableChangeColumns_5_EN {
            get {
                return ResourceManager.GetString("ConsumableChangeColumns_5_EN", resourceCulture);
            }
        }
        
        internal static string ConsumableChangeColumns_5_JP {
            get {
                return ResourceManager.GetString("ConsumableChangeColumns_5_JP", resourceCulture);
            }
        }

        internal static string ConsumableChangeColumns_6_EN {
            get {
                return ResourceManager.GetString("ConsumableChangeColumns_6_EN", resourceCulture);
            }
        }
        
        internal static string ConsumableChangeColumns_6_JP {
            get {
                return ResourceManager.GetString("ConsumableChangeColumns_6_JP", resourceCulture);
            }
        }

        internal static string ConsumableChangeColumns_7_EN {
            get {
                return ResourceManager.GetString("ConsumableChangeColumns_7_EN", resourceCulture);
            }
        }
        
        internal static string ConsumableChangeColumns_7_JP {
            get {
                return ResourceManager.GetString("ConsumableChangeColumns_7_JP", resourceCulture);
            }
        }

        internal static string ConsumableChangeColumns_8_EN {
            get {
                return ResourceManager.GetString("ConsumableChangeColumns_8_EN", resourceCulture);
            }
        }
        
        internal static string ConsumableChangeColumns_8_JP {
            get {
                return ResourceManager.GetString("ConsumableChangeColumns_8_JP", resourceCulture);
            }
        }

        internal static string ConsumableChangeColumns_9_EN {
            get {
                return ResourceManager.GetString("ConsumableChangeColumns_9_EN", resourceCulture);
            }
        }
        
        internal static string ConsumableChangeColumns_9_JP {
            get {
                return ResourceManager.GetString("ConsumableChangeColumns_9_JP", resourceCulture);
            }
        }

        internal static string CraneInspactionPdfLayoutForm_1_EN {
            get {
                return ResourceManager.GetString("CraneInspactionPdfLayoutForm_1_EN", resourceCulture);
            }
        }
        
        internal static string CraneInspactionPdfLayoutForm_1_JP {
            get {
                return ResourceManager.GetString("CraneInspactionPdfLayoutForm_1_JP", resourceCulture);
            }
        }

        internal static string CraneInspactionPdfLayoutForm_10_EN {
            get {
                return ResourceManager.GetString("CraneInspactionPdfLayoutForm_10_EN", resourceCulture);
            }
        }
        
        internal static string CraneInspactionPdfLayoutForm_10_JP {
            get {
                return ResourceManager.GetString("CraneInspactionPdfLayoutForm_10_JP", resourceCulture);
            }
        }

        internal static string CraneInspactionPdfLayoutForm_11_EN {
            get {
                return ResourceManager.GetString("CraneInspactionPdfLayoutForm_11_EN", resourceCulture);
            }
        }
        
        internal static string CraneInspactionPdfLayoutForm_11_JP {
            get {
                return ResourceManager.GetString("CraneInspactionPdfLayoutForm_11_JP", resourceCulture);
            }
        }

        internal static string CraneInspactionPdfLayoutForm_12_EN {
            get {
                return ResourceManager.GetString("CraneInspactionPdfLayoutForm_12_EN", resourceCulture);
            }
        }
        
        internal static string CraneInspactionPdfLayoutForm_12_JP {
            get {
                return ResourceManager.GetString("CraneInspactionPdfLayoutForm_12_JP", resourceCulture);
            }
        }

        internal static string CraneInspactionPdfLayoutForm_13_EN {
            get {
                return ResourceManager.GetString("CraneInspactionPdfLayoutForm_13_EN", resourceCulture);
            }
        }
        
        internal static string CraneInspactionPdfLayoutForm_13_JP {
            get {
                return ResourceManager.GetString("CraneInspactionPdfLayoutForm_13_JP", resourceCulture);
            }
        }

        internal static string CraneInspactionPdfLayoutForm_14_EN {
            get {
                return ResourceManager.GetString("CraneInspactionPdfLayoutForm_14_EN", resourceCulture);
            }
        }
        
        internal static string CraneInspactionPdfLayoutForm_14_JP {
            get {
                return ResourceManager.GetString("CraneInspactionPdfLayoutForm_14_JP", resourceCulture);
            }
        }

        internal static string CraneInspactionPdfLayoutForm_15_EN {
            get {
                return ResourceManager.GetString("CraneInspactionPdfLayoutForm_15_EN", resourceCulture);
            }
        }
        
        internal static string CraneInspactionPdfLayoutForm_15_JP {
            get {
                return ResourceManager.GetString("CraneInspactionPdfLayoutForm_15_JP", resourceCulture);
            }
        }

        internal static string CraneInspactionPdfLayoutForm_16_EN {
            get {
                return ResourceManager.GetString("CraneInspactionPdfLayoutForm_16_EN", resourceCulture);
            }
        }
        
        internal static string CraneInspactionPdfLayoutForm_16_JP {
            get {
                return ResourceManager.GetString("CraneInspactionPdfLayoutForm_16_JP", resourceCulture);
            }
        }

        internal static string CraneInspactionPdfLayoutForm_17_EN {
            get {
                return ResourceManager.GetString("CraneInspactionPdfLayoutForm_17_EN", resourceCulture);
            }
        }
        
        internal static string CraneInspactionPdfLayoutForm_17_JP {
            get {
                return ResourceManager.GetString("CraneInspactionPdfLayoutForm_17_JP", resourceCulture);
            }
        }

        internal static string CraneInspactionPdfLayoutForm_18_EN {
            get {
                return ResourceManager.GetString("CraneInspactionPdfLayoutForm_18_EN", resourceCulture);
            }
        }
        
        internal static string CraneInspactionPdfLayoutForm_18_JP {
            get {
                return ResourceManager.GetString("CraneInspactionPdfLayoutForm_18_JP", resourceCulture);
            }
        }

        internal static string CraneInspactionPdfLayoutForm_19_EN {
            get {
                return ResourceManager.GetString("CraneInspactionPdfLayoutForm_19_EN", resourceCulture);
            }
        }
        
        internal static string CraneInspactionPdfLayoutForm_19_JP {
            get {
                return ResourceManager.GetString("CraneInspactionPdfLayoutForm_19_JP", resourceCulture);
            }
        }

        internal static string CraneInspactionPdfLayoutForm_2_EN {
            get {
                return ResourceManager.GetString("CraneInspactionPdfLayoutForm_2_EN", resourceCulture);
            }
        }
        
        internal static string CraneInspactionPdfLayoutForm_2_JP {
            get {
                return ResourceManager.GetString("CraneInspactionPdfLayoutForm_2_JP", resourceCulture);
            }
        }

        internal static string CraneInspactionPdfLayoutForm_20_EN {
            get {
                return ResourceManager.GetString("CraneInspactionPdfLayoutForm_20_EN", resourceCulture);
            }
        }
        
        internal static string CraneInspactionPdfLayoutForm_20_JP {
            get {
                return ResourceManager.GetString("CraneInspactionPdfLayoutForm_20_JP", resourceCulture);
            }
        }

        internal static string CraneInspactionPdfLayoutForm_21_EN {
            get {
                return ResourceManager.GetString("CraneInspactionPdfLayoutForm_21_EN", resourceCulture);
            }
        }
    }
}
