namespace EvlaTix.AbnormalDetectionAiPlugin.Resources {
    internal partial class CommonResString {
        
        internal static string ResultForm_43_EN {
            get {
                return ResourceManager.GetString("ResultForm_43_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_43_JP {
            get {
                return ResourceManager.GetString("ResultForm_43_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_44_EN {
            get {
                return ResourceManager.GetString("ResultForm_44_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_44_JP {
            get {
                return ResourceManager.GetString("ResultForm_44_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_45_EN {
            get {
                return ResourceManager.GetString("ResultForm_45_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_45_JP {
            get {
                return ResourceManager.GetString("ResultForm_45_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_46_EN {
            get {
                return ResourceManager.GetString("ResultForm_46_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_46_JP {
            get {
                return ResourceManager.GetString("ResultForm_46_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_47_EN {
            get {
                return ResourceManager.GetString("ResultForm_47_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_47_JP {
            get {
                return ResourceManager.GetString("ResultForm_47_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_48_EN {
            get {
                return ResourceManager.GetString("ResultForm_48_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_48_JP {
            get {
                return ResourceManager.GetString("ResultForm_48_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_49_EN {
            get {
                return ResourceManager.GetString("ResultForm_49_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_49_JP {
            get {
                return ResourceManager.GetString("ResultForm_49_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_5_EN {
            get {
                return ResourceManager.GetString("ResultForm_5_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_5_JP {
            get {
                return ResourceManager.GetString("ResultForm_5_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_50_EN {
            get {
                return ResourceManager.GetString("ResultForm_50_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_50_JP {
            get {
                return ResourceManager.GetString("ResultForm_50_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_51_EN {
            get {
                return ResourceManager.GetString("ResultForm_51_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_51_JP {
            get {
                return ResourceManager.GetString("ResultForm_51_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_52_EN {
            get {
                return ResourceManager.GetString("ResultForm_52_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_52_JP {
            get {
                return ResourceManager.GetString("ResultForm_52_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_53_EN {
            get {
                return ResourceManager.GetString("ResultForm_53_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_53_JP {
            get {
                return ResourceManager.GetString("ResultForm_53_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_54_EN {
            get {
                return ResourceManager.GetString("ResultForm_54_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_54_JP {
            get {
                return ResourceManager.GetString("ResultForm_54_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_55_EN {
            get {
                return ResourceManager.GetString("ResultForm_55_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_55_JP {
            get {
                return ResourceManager.GetString("ResultForm_55_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_56_EN {
            get {
                return ResourceManager.GetString("ResultForm_56_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_56_JP {
            get {
                return ResourceManager.GetString("ResultForm_56_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_57_EN {
            get {
                return ResourceManager.GetString("ResultForm_57_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_57_JP {
            get {
                return ResourceManager.GetString("ResultForm_57_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_58_EN {
            get {
                return ResourceManager.GetString("ResultForm_58_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_58_JP {
            get {
                return ResourceManager.GetString("ResultForm_58_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_59_EN {
            get {
                return ResourceManager.GetString("ResultForm_59_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_59_JP {
            get {
                return ResourceManager.GetString("ResultForm_59_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_6_EN {
            get {
                return ResourceManager.GetString("ResultForm_6_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_6_JP {
            get {
                return ResourceManager.GetString("ResultForm_6_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_60_EN {
            get {
                return ResourceManager.GetString("ResultForm_60_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_60_JP {
            get {
                return ResourceManager.GetString("ResultForm_60_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_61_EN {
            get {
                return ResourceManager.GetString("ResultForm_61_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_61_JP {
            get {
                return ResourceManager.GetString("ResultForm_61_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_62_EN {
            get {
                return ResourceManager.GetString("ResultForm_62_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_62_JP {
            get {
                return ResourceManager.GetString("ResultForm_62_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_63_EN {
            get {
                return ResourceManager.GetString("ResultForm_63_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_63_JP {
            get {
                return ResourceManager.GetString("ResultForm_63_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_64_EN {
            get {
                return ResourceManager.GetString("ResultForm_64_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_64_JP {
            get {
                return ResourceManager.GetString("ResultForm_64_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_65_EN {
            get {
                return ResourceManager.GetString("ResultForm_65_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_65_JP {
            get {
                return ResourceManager.GetString("ResultForm_65_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_66_EN {
            get {
                return ResourceManager.GetString("ResultForm_66_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_66_JP {
            get {
                return ResourceManager.GetString("ResultForm_66_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_67_EN {
            get {
                return ResourceManager.GetString("ResultForm_67_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_67_JP {
            get {
                return ResourceManager.GetString("ResultForm_67_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_7_EN {
            get {
                return ResourceManager.GetString("ResultForm_7_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_7_JP {
            get {
                return ResourceManager.GetString("ResultForm_7_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_8_EN {
            get {
                return ResourceManager.GetString("ResultForm_8_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_8_JP {
            get {
                return ResourceManager.GetString("ResultForm_8_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_9_EN {
            get {
                return ResourceManager.GetString("ResultForm_9_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_9_JP {
            get {
                return ResourceManager.GetString("ResultForm_9_JP", resourceCulture);
            }
        }
        
        internal static string ResultSeq_1_EN {
            get {
                return ResourceManager.GetString("ResultSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string ResultSeq_1_JP {
            get {
                return ResourceManager.GetString("ResultSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string ResultSeq_2_EN {
            get {
                return ResourceManager.GetString("ResultSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string ResultSeq_2_JP {
            get {
                return ResourceManager.GetString("ResultSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string ResultSeq_3_EN {
            get {
                return ResourceManager.GetString("ResultSeq_3_EN", resourceCulture);
            }
        }
        
        internal static string ResultSeq_3_JP {
            get {
                return ResourceManager.GetString("ResultSeq_3_JP", resourceCulture);
            }
        }
        
        internal static string ResultSeq_4_EN {
            get {
                return ResourceManager.GetString("ResultSeq_4_EN", resourceCulture);
            }
        }
        
        internal static string ResultSeq_4_JP {
            get {
                return ResourceManager.GetString("ResultSeq_4_JP", resourceCulture);
            }
        }
        
        internal static string ResultSeq_5_EN {
            get {
                return ResourceManager.GetString("ResultSeq_5_EN", resourceCulture);
            }
        }
        
        internal static string ResultSeq_5_JP {
            get {
                return ResourceManager.GetString("ResultSeq_5_JP", resourceCulture);
            }
        }
        
        internal static string ResultShareConfig_1_EN {
            get {
                return ResourceManager.GetString("ResultShareConfig_1_EN", resourceCulture);
            }
        }
        
        internal static string ResultShareConfig_1_JP {
            get {
                return ResourceManager.GetString("ResultShareConfig_1_JP", resourceCulture);
            }
        }
        
        internal static string RowPage_1_EN {
            get {
                return ResourceManager.GetString("RowPage_1_EN", resourceCulture);
            }
        }
        
        internal static string RowPage_1_JP {
            get {
                return ResourceManager.GetString("RowPage_1_JP", resourceCulture);
            }
        }
        
        internal static string RowPage_2_EN {
            get {
                return ResourceManager.GetString("RowPage_2_EN", resourceCulture);
            }
        }
        
        internal static string RowPage_2_JP {
            get {
                return ResourceManager.GetString("RowPage_2_JP", resourceCulture);
            }
        }
        
        internal static string RowPage_3_EN {
            get {
                return ResourceManager.GetString("RowPage_3_EN", resourceCulture);
            }
        }
        
        internal static string RowPage_3_JP {
            get {
                return ResourceManager.GetString("RowPage_3_JP", resourceCulture);
            }
        }
        
        internal static string RowPage_4_EN {
            get {
                return ResourceManager.GetString("RowPage_4_EN", resourceCulture);
            }
        }
        
        internal static string RowPage_4_JP {
            get {
                return ResourceManager.GetString("RowPage_4_JP", resourceCulture);
            }
        }
        
        internal static string RowPage_5_EN {
            get {
                return ResourceManager.GetString("RowPage_5_EN", resourceCulture);
            }
        }
        
        internal static string RowPage_5_JP {
            get {
                return ResourceManager.GetString("RowPage_5_JP", resourceCulture);
            }
        }
        
        internal static string RowPage_6_EN {
            get {
                return ResourceManager.GetString("RowPage_6_EN", resourceCulture);
            }
        }
        
        internal static string RowPage_6_JP {
            get {
                return ResourceManager.GetString("RowPage_6_JP", resourceCulture);
            }
        }
        
        internal static string SearchConfig_1_EN {
            get {
                return ResourceManager.GetString("SearchConfig_1_EN", resourceCulture);
            }
        }
        
        internal static string SearchConfig_1_JP {
            get {
                return ResourceManager.GetString("SearchConfig_1_JP", resourceCulture);
            }
        }
        
        internal static string SearchConfig_10_EN {
            get {
                return ResourceManager.GetString("SearchConfig_10_EN", resourceCulture);
            }
        }
        
        internal static string SearchConfig_10_JP {
            get {
                return ResourceManager.GetString("SearchConfig_10_JP", resourceCulture);
            }
        }
        
        internal static string SearchConfig_11_EN {
            get {
                return ResourceManager.GetString("SearchConfig_11_EN", resourceCulture);
            }
        }
        
        internal static string SearchConfig_11_JP {
            get {
                return ResourceManager.GetString("SearchConfig_11_JP", resourceCulture);
            }
        }
        
        internal static string SearchConfig_12_EN {
            get {
                return ResourceManager.GetString("SearchConfig_12_EN", resourceCulture);
            }
        }
        
        internal static string SearchConfig_12_JP {
            get {
                return ResourceManager.GetString("SearchConfig_12_JP", resourceCulture);
            }
        }
        
        internal static string SearchConfig_2_EN {
            get {
                return ResourceManager.GetString("SearchConfig_2_EN", resourceCulture);
            }
        }
        
        internal static string SearchConfig_2_JP {
            get {
                return ResourceManager.GetString("SearchConfig_2_JP", resourceCulture);
            }
        }
        
        internal static string SearchConfig_3_EN {
            get {
                return ResourceManager.GetString("SearchConfig_3_EN", resourceCulture);
            }
        }
        
        internal static string SearchConfig_3_JP {
            get {
                return ResourceManager.GetString("SearchConfig_3_JP", resourceCulture);
            }
        }
        
        internal static string SearchConfig_4_EN {
            get {
                return ResourceManager.GetString("SearchConfig_4_EN", resourceCulture);
            }
        }
        
        internal static string SearchConfig_4_JP {
            get {
                return ResourceManager.GetString("SearchConfig_4_JP", resourceCulture);
            }
        }
        
        internal static string SearchConfig_5_EN {
            get {
                return ResourceManager.GetString("SearchConfig_5_EN", resourceCulture);
            }
        }
        
        internal static string SearchConfig_5_JP {
            get {
                return ResourceManager.GetString("SearchConfig_5_JP", resourceCulture);
            }
        }
        
        internal static string SearchConfig_6_EN {
            get {
                return ResourceManager.GetString("SearchConfig_6_EN", resourceCulture);
            }
        }
        
        internal static string SearchConfig_6_JP {
            get {
                return ResourceManager.GetString("SearchConfig_6_JP", resourceCulture);
            }
        }
        
        internal static string SearchConfig_7_EN {
            get {
                return ResourceManager.GetString("SearchConfig_7_EN", resourceCulture);
            }
        }
        
        internal static string SearchConfig_7_JP {
            get {
                return ResourceManager.GetString("SearchConfig_7_JP", resourceCulture);
            }
        }
        
        internal static string SearchConfig_8_EN {
            get {
                return ResourceManager.GetString("SearchConfig_8_EN", resourceCulture);
            }
        }
        
        internal static string SearchConfig_8_JP {
            get {
                return ResourceManager.GetString("SearchConfig_8_JP", resourceCulture);
            }
        }
        
        internal static string SearchConfig_9_EN {
            get {
                return ResourceManager.GetString("SearchConfig_9_EN", resourceCulture);
            }
        }
        
        internal static string SearchConfig_9_JP {
            get {
                return ResourceManager.GetString("SearchConfig_9_JP", resourceCulture);
            }
        }
        
        internal static string SearchConfigEditor_1_EN {
            get {
                return ResourceManager.GetString("SearchConfigEditor_1_EN", resourceCulture);
            }
        }
        
        internal static string SearchConfigEditor_1_JP {
            get {
                return ResourceManager.GetString("SearchConfigEditor_1_JP", resourceCulture);
            }
        }
        
        internal static string SearchConfigEditor_10_EN {
            get {
                return ResourceManager.GetString("SearchConfigEditor_10_EN", resourceCulture);
            }
        }
        
        internal static string SearchConfigEditor_10_JP {
            get {
                return ResourceManager.GetString("SearchConfigEditor_10_JP", resourceCulture);
            }
        }
        
        internal static string SearchConfigEditor_11_EN {
            get {
                return ResourceManager.GetString("SearchConfigEditor_11_EN", resourceCulture);
            }
        }
        
        internal static string SearchConfigEditor_11_JP {
            get {
                return ResourceManager.GetString("SearchConfigEditor_11_JP", resourceCulture);
            }
        }
        
        internal static string SearchConfigEditor_12_EN {
            get {
                return ResourceManager.GetString("SearchConfigEditor_12_EN", resourceCulture);
            }
        }
        
        internal static string SearchConfigEditor_12_JP {
            get {
                return ResourceManager.GetString("SearchConfigEditor_12_JP", resourceCulture);
            }
        }
        
        internal static string SearchConfigEditor_2_EN {
            get {
                return ResourceManager.GetString("SearchConfigEditor_2_EN", resourceCulture);
            }
        }
        
        internal static string SearchConfigEditor_2_JP {
            get {
                return ResourceManager.GetString("SearchConfigEditor_2_JP", resourceCulture);
            }
        }
        
        internal static string SearchConfigEditor_3_EN {
            get {
                return ResourceManager.GetString("SearchConfigEditor_3_EN", resourceCulture);
            }
        }
        
        internal static string SearchConfigEditor_3_JP {
            get {
                return ResourceManager.GetString("SearchConfigEditor_3_JP", resourceCulture);
            }
        }
        
        internal static string SearchConfigEditor_4_EN {
            get {
                return ResourceManager.GetString("SearchConfigEditor_4_EN", resourceCulture);
            }
        }
        
        internal static string SearchConfigEditor_4_JP {
            get {
                return ResourceManager.GetString("SearchConfigEditor_4_JP", resourceCulture);
            }
        }
        
        internal static string SearchConfigEditor_5_EN {
            get {
                return ResourceManager.GetString("SearchConfigEditor_5_EN", resourceCulture);
            }
        }
        
        internal static string SearchConfigEditor_5_JP {
            get {
                return ResourceManager.GetString("SearchConfigEditor_5_JP", resourceCulture);
            }
        }
        
        internal static string SearchConfigEditor_6_EN {
            get {
                return ResourceManager.GetString("SearchConfigEditor_6_EN", resourceCulture);
            }
        }
        
        internal static string SearchConfigEditor_6_JP {
            get {
                return ResourceManager.GetString("SearchConfigEditor_6_JP", resourceCulture);
            }
        }
        
        internal static string SearchConfigEditor_7_EN {
            get {
                return ResourceManager.GetString("SearchConfigEditor_7_EN", resourceCulture);
            }
        }
        
        internal static string SearchConfigEditor_7_JP {
            get {
                return ResourceManager.GetString("SearchConfigEditor_7_JP", resourceCulture);
            }
        }
        
        internal static string SearchConfigEditor_8_EN {
            get {
                return ResourceManager.GetString("SearchConfigEditor_8_EN", resourceCulture);
            }
        }
        
        internal static string SearchConfigEditor_8_JP {
            get {
                return ResourceManager.GetString("SearchConfigEditor_8_JP", resourceCulture);
            }
        }
        
        internal static string SearchConfigEditor_9_EN {
            get {
                return ResourceManager.GetString("SearchConfigEditor_9_EN", resourceCulture);
            }
        }
        
        internal static string SearchConfigEditor_9_JP {
            get {
                return ResourceManager.GetString("SearchConfigEditor_9_JP", resourceCulture);
            }
        }
        
        internal static string SearchResult_1_EN {
            get {
                return ResourceManager.GetString("SearchResult_1_EN", resourceCulture);
            }
        }
        
        internal static string SearchResult_1_JP {
            get {
                return ResourceManager.GetString("SearchResult_1_JP", resourceCulture);
            }
        }
        
        internal static string SearchResult_2_EN {
            get {
                return ResourceManager.GetString("SearchResult_2_EN", resourceCulture);
            }
        }
        
        internal static string SearchResult_2_JP {
            get {
                return ResourceManager.GetString("SearchResult_2_JP", resourceCulture);
            }
        }
        
        internal static string SearchResult_3_EN {
            get {
                return ResourceManager.GetString("SearchResult_3_EN", resourceCulture);
            }
        }
        
        internal static string SearchResult_3_JP {
            get {
                return ResourceManager.GetString("SearchResult_3_JP", resourceCulture);
            }
        }
        
        internal static string SearchResult_4_EN {
            get {
                return ResourceManager.GetString("SearchResult_4_EN", resourceCulture);
            }
        }
        
        internal static string SearchResult_4_JP {
            get {
                return ResourceManager.GetString("SearchResult_4_JP", resourceCulture);
            }
        }
        
        internal static string SearchResult_5_EN {
            get {
                return ResourceManager.GetString("SearchResult_5_EN", resourceCulture);
            }
        }
        
        internal static string SearchResult_5_JP {
            get {
                return ResourceManager.GetString("SearchResult_5_JP", resourceCulture);
            }
        }
        
        internal static string SearchResult_6_EN {
            get {
                return ResourceManager.GetString("SearchResult_6_EN", resourceCulture);
            }
        }
        
        internal static string SearchResult_6_JP {
            get {
                return ResourceManager.GetString("SearchResult_6_JP", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_1_EN {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_1_EN", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_1_JP {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_1_JP", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_10_EN {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_10_EN", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_10_JP {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_10_JP", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_11_EN {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_11_EN", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_11_JP {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_11_JP", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_17_EN {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_17_EN", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_17_JP {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_17_JP", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_18_EN {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_18_EN", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_18_JP {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_18_JP", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_19_EN {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_19_EN", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_19_JP {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_19_JP", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_2_EN {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_2_EN", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_2_JP {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_2_JP", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_20_EN {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_20_EN", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_20_JP {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_20_JP", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_21_EN {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_21_EN", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_21_JP {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_21_JP", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_22_EN {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_22_EN", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_22_JP {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_22_JP", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_3_EN {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_3_EN", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_3_JP {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_3_JP", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_4_EN {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_4_EN", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_4_JP {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_4_JP", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_5_EN {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_5_EN", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_5_JP {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_5_JP", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_6_EN {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_6_EN", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_6_JP {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_6_JP", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_7_EN {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_7_EN", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_7_JP {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_7_JP", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_8_EN {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_8_EN", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_8_JP {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_8_JP", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_9_EN {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_9_EN", resourceCulture);
            }
        }
        
        internal static string SearchResultItemGrid_9_JP {
            get {
                return ResourceManager.GetString("SearchResultItemGrid_9_JP", resourceCulture);
            }
        }
        
        internal static string SettingEndPage_1_EN {
            get {
                return ResourceManager.GetString("SettingEndPage_1_EN", resourceCulture);
            }
        }
        
        internal static string SettingEndPage_1_JP {
            get {
                return ResourceManager.GetString("SettingEndPage_1_JP", resourceCulture);
            }
        }
        
        internal static string SettingEndPage_2_EN {
            get {
                return ResourceManager.GetString("SettingEndPage_2_EN", resourceCulture);
            }
        }
        
        internal static string SettingEndPage_2_JP {
            get {
                return ResourceManager.GetString("SettingEndPage_2_JP", resourceCulture);
            }
        }
        
        internal static string SettingEndPage_3_EN {
            get {
                return ResourceManager.GetString("SettingEndPage_3_EN", resourceCulture);
            }
        }
        
        internal static string SettingEndPage_3_JP {
            get {
                return ResourceManager.GetString("SettingEndPage_3_JP", resourceCulture);
            }
        }
        
        internal static string SettingEndPage_4_EN {
            get {
                return ResourceManager.GetString("SettingEndPage_4_EN", resourceCulture);
            }
        }
        
        internal static string SettingEndPage_4_JP {
            get {
                return ResourceManager.GetString("SettingEndPage_4_JP", resourceCulture);
            }
        }
        
        internal static string SimulatedNgDataPage_1_EN {
            get {
                return ResourceManager.GetString("SimulatedNgDataPage_1_EN", resourceCulture);
            }
        }
        
        internal static string SimulatedNgDataPage_1_JP {
            get {
                return ResourceManager.GetString("SimulatedNgDataPage_1_JP", resourceCulture);
            }
        }
        
        internal static string SimulatedNgDataPage_2_EN {
            get {
                return ResourceManager.GetString("SimulatedNgDataPage_2_EN", resourceCulture);
            }
        }
        
        internal static string SimulatedNgDataPage_2_JP {
            get {
                return ResourceManager.GetString("SimulatedNgDataPage_2_JP", resourceCulture);
            }
        }
        
        internal static string SimulatedNgDataPage_3_EN {
            get {
                return ResourceManager.GetString("SimulatedNgDataPage_3_EN", resourceCulture);
            }
        }
        
        internal static string SimulatedNgDataPage_3_JP {
            get {
                return ResourceManager.GetString("SimulatedNgDataPage_3_JP", resourceCulture);
            }
        }
        
        internal static string SimulatedNgDataPage_4_EN {
            get {
                return ResourceManager.GetString("SimulatedNgDataPage_4_EN", resourceCulture);
            }
        }
        
        internal static string SimulatedNgDataPage_4_JP {
            get {
                return ResourceManager.GetString("SimulatedNgDataPage_4_JP", resourceCulture);
            }
        }
        
        internal static string SimulatedNgDataPage_5_EN {
            get {
                return ResourceManager.GetString("SimulatedNgDataPage_5_EN", resourceCulture);
            }
        }
        
        internal static string SimulatedNgDataPage_5_JP {
            get {
                return ResourceManager.GetString("SimulatedNgDataPage_5_JP", resourceCulture);
            }
        }
        
        internal static string StartPage_1_EN {
            get {
                return ResourceManager.GetString("StartPage_1_EN", resourceCulture);
            }
        }
        
        internal static string StartPage_1_JP {
            get {
                return ResourceManager.GetString("StartPage_1_JP", resourceCulture);
            }
        }
        
        internal static string StartPage_2_EN {
            get {
                return ResourceManager.GetString("StartPage_2_EN", resourceCulture);
            }
        }
        
        internal static string StartPage_2_JP {
            get {
                return ResourceManager.GetString("StartPage_2_JP", resourceCulture);
            }
        }
        
        internal static string StartPage_3_EN {
            get {
                return ResourceManager.GetString("StartPage_3_EN", resourceCulture);
            }
        }
        
        internal static string StartPage_3_JP {
            get {
                return ResourceManager.GetString("StartPage_3_JP", resourceCulture);
            }
        }
        
        internal static string StartPage_4_EN {
            get {
                return ResourceManager.GetString("StartPage_4_EN", resourceCulture);
            }
        }
        
        internal static string StartPage_4_JP {
            get {
                return ResourceManager.GetString("StartPage_4_JP", resourceCulture);
            }
        }
        
        internal static string StartPage_5_EN {
            get {
                return ResourceManager.GetString("StartPage_5_EN", resourceCulture);
            }
        }
        
        internal static string StartPage_5_JP {
            get {
                return ResourceManager.GetString("StartPage_5_JP", resourceCulture);
            }
        }
        
        internal static string StartPage_6_EN {
            get {
                return ResourceManager.GetString("StartPage_6_EN", resourceCulture);
            }
        }
        
        internal static string StartPage_6_JP {
            get {
                return ResourceManager.GetString("StartPage_6_JP", resourceCulture);
            }
        }
        
        internal static string StartPage_7_EN {
            get {
                return ResourceManager.GetString("StartPage_7_EN", resourceCulture);
            }
        }
        
        internal static string StartPage_7_JP {
            get {
                return ResourceManager.GetString("StartPage_7_JP", resourceCulture);
            }
        }
    }
}
