namespace EvlaTix.AlarmAnalyzerPlugin.Resources {
    /// <summary>
    ///  多言語対応
    /// </summary>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal class CommonResString {
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal CommonResString() {
        }
        
        /// <summary>
        ///   このクラスで使用されるキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("EvlaTix.AlarmAnalyzerPlugin.Resources.CommonResString", typeof(CommonResString).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   厳密に型指定されたこのリソース クラスを使用して、すべての検索リソースに対する
        ///   CurrentUICulture リソース ルックアップをオーバーライドします。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }
        
        internal static string AggregateInterval_1_EN {
            get {
                return ResourceManager.GetString("AggregateInterval_1_EN", resourceCulture);
            }
        }
        
        internal static string AggregateInterval_1_JP {
            get {
                return ResourceManager.GetString("AggregateInterval_1_JP", resourceCulture);
            }
        }
        
        internal static string AggregateInterval_2_EN {
            get {
                return ResourceManager.GetString("AggregateInterval_2_EN", resourceCulture);
            }
        }
        
        internal static string AggregateInterval_2_JP {
            get {
                return ResourceManager.GetString("AggregateInterval_2_JP", resourceCulture);
            }
        }
        
        internal static string AggregateInterval_3_EN {
            get {
                return ResourceManager.GetString("AggregateInterval_3_EN", resourceCulture);
            }
        }
        
        internal static string AggregateInterval_3_JP {
            get {
                return ResourceManager.GetString("AggregateInterval_3_JP", resourceCulture);
            }
        }
        
        internal static string AlarmAggregateType_1_EN {
            get {
                return ResourceManager.GetString("AlarmAggregateType_1_EN", resourceCulture);
            }
        }
        
        internal static string AlarmAggregateType_1_JP {
            get {
                return ResourceManager.GetString("AlarmAggregateType_1_JP", resourceCulture);
            }
        }
        
        internal static string AlarmAggregateType_2_EN {
            get {
                return ResourceManager.GetString("AlarmAggregateType_2_EN", resourceCulture);
            }
        }
        
        internal static string AlarmAggregateType_2_JP {
            get {
                return ResourceManager.GetString("AlarmAggregateType_2_JP", resourceCulture);
            }
        }
        
        internal static string AlarmAggregateType_3_EN {
            get {
                return ResourceManager.GetString("AlarmAggregateType_3_EN", resourceCulture);
            }
        }
        
        internal static string AlarmAggregateType_3_JP {
            get {
                return ResourceManager.GetString("AlarmAggregateType_3_JP", resourceCulture);
            }
        }
        
        internal static string AlarmAnalyzeSeq_1_EN {
            get {
                return ResourceManager.GetString("AlarmAnalyzeSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string AlarmAnalyzeSeq_1_JP {
            get {
                return ResourceManager.GetString("AlarmAnalyzeSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string AlarmAnalyzeSeq_2_EN {
            get {
                return ResourceManager.GetString("AlarmAnalyzeSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string AlarmAnalyzeSeq_2_JP {
            get {
                return ResourceManager.GetString("AlarmAnalyzeSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string ClmVisibleForm_1_EN {
            get {
                return ResourceManager.GetString("ClmVisibleForm_1_EN", resourceCulture);
            }
        }
        
        internal static string ClmVisibleForm_1_JP {
            get {
                return ResourceManager.GetString("ClmVisibleForm_1_JP", resourceCulture);
            }
        }
        
        internal static string ClmVisibleForm_2_EN {
            get {
                return ResourceManager.GetString("ClmVisibleForm_2_EN", resourceCulture);
            }
        }
        
        internal static string ClmVisibleForm_2_JP {
            get {
                return ResourceManager.GetString("ClmVisibleForm_2_JP", resourceCulture);
            }
        }
        
        internal static string ClmVisibleForm_3_EN {
            get {
                return ResourceManager.GetString("ClmVisibleForm_3_EN", resourceCulture);
            }
        }
        
        internal static string ClmVisibleForm_3_JP {
            get {
                return ResourceManager.GetString("ClmVisibleForm_3_JP", resourceCulture);
            }
        }
        
        internal static string ClmVisibleForm_4_EN {
            get {
                return ResourceManager.GetString("ClmVisibleForm_4_EN", resourceCulture);
            }
        }
        
        internal static string ClmVisibleForm_4_JP {
            get {
                return ResourceManager.GetString("ClmVisibleForm_4_JP", resourceCulture);
            }
        }
        
        internal static string DgvClmAggChildType_1_EN {
            get {
                return ResourceManager.GetString("DgvClmAggChildType_1_EN", resourceCulture);
            }
        }
        
        internal static string DgvClmAggChildType_1_JP {
            get {
                return ResourceManager.GetString("DgvClmAggChildType_1_JP", resourceCulture);
            }
        }
        
        internal static string DgvClmAggChildType_2_EN {
            get {
                return ResourceManager.GetString("DgvClmAggChildType_2_EN", resourceCulture);
            }
        }
        
        internal static string DgvClmAggChildType_2_JP {
            get {
                return ResourceManager.GetString("DgvClmAggChildType_2_JP", resourceCulture);
            }
        }
        
        internal static string DgvClmAggChildType_3_EN {
            get {
                return ResourceManager.GetString("DgvClmAggChildType_3_EN", resourceCulture);
            }
        }
        
        internal static string DgvClmAggChildType_3_JP {
            get {
                return ResourceManager.GetString("DgvClmAggChildType_3_JP", resourceCulture);
            }
        }
        
        internal static string DgvClmAggChildType_4_EN {
            get {
                return ResourceManager.GetString("DgvClmAggChildType_4_EN", resourceCulture);
            }
        }
        
        internal static string DgvClmAggChildType_4_JP {
            get {
                return ResourceManager.GetString("DgvClmAggChildType_4_JP", resourceCulture);
            }
        }
        
        internal static string DgvClmAggChildType_5_EN {
            get {
                return ResourceManager.GetString("DgvClmAggChildType_5_EN", resourceCulture);
            }
        }
        
        internal static string DgvClmAggChildType_5_JP {
            get {
                return ResourceManager.GetString("DgvClmAggChildType_5_JP", resourceCulture);
            }
        }
        
        internal static string DgvSeq_1_EN {
            get {
                return ResourceManager.GetString("DgvSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string DgvSeq_1_JP {
            get {
                return ResourceManager.GetString("DgvSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string DgvSeq_10_EN {
            get {
                return ResourceManager.GetString("DgvSeq_10_EN", resourceCulture);
            }
        }
        
        internal static string DgvSeq_10_JP {
            get {
                return ResourceManager.GetString("DgvSeq_10_JP", resourceCulture);
            }
        }
        
        internal static string DgvSeq_11_EN {
            get {
                return ResourceManager.GetString("DgvSeq_11_EN", resourceCulture);
            }
        }
        
        internal static string DgvSeq_11_JP {
            get {
                return ResourceManager.GetString("DgvSeq_11_JP", resourceCulture);
            }
        }
        
        internal static string DgvSeq_2_EN {
            get {
                return ResourceManager.GetString("DgvSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string DgvSeq_2_JP {
            get {
                return ResourceManager.GetString("DgvSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string DgvSeq_3_EN {
            get {
                return ResourceManager.GetString("DgvSeq_3_EN", resourceCulture);
            }
        }
        
        internal static string DgvSeq_3_JP {
            get {
                return ResourceManager.GetString("DgvSeq_3_JP", resourceCulture);
            }
        }
        
        internal static string DgvSeq_4_EN {
            get {
                return ResourceManager.GetString("DgvSeq_4_EN", resourceCulture);
            }
        }
        
        internal static string DgvSeq_4_JP {
            get {
                return ResourceManager.GetString("DgvSeq_4_JP", resourceCulture);
            }
        }
        
        internal static string DgvSeq_5_EN {
            get {
                return ResourceManager.GetString("DgvSeq_5_EN", resourceCulture);
            }
        }
        
        internal static string DgvSeq_5_JP {
            get {
                return ResourceManager.GetString("DgvSeq_5_JP", resourceCulture);
            }
        }
        
        internal static string DgvSeq_6_EN {
            get {
                return ResourceManager.GetString("DgvSeq_6_EN", resourceCulture);
            }
        }
        
        internal static string DgvSeq_6_JP {
            get {
                return ResourceManager.GetString("DgvSeq_6_JP", resourceCulture);
            }
        }
        
        internal static string DgvSeq_7_EN {
            get {
                return ResourceManager.GetString("DgvSeq_7_EN", resourceCulture);
            }
        }
        
        internal static string DgvSeq_7_JP {
            get {
                return ResourceManager.GetString("DgvSeq_7_JP", resourceCulture);
            }
        }
        
        internal static string DgvSeq_8_EN {
            get {
                return ResourceManager.GetString("DgvSeq_8_EN", resourceCulture);
            }
        }
        
        internal static string DgvSeq_8_JP {
            get {
                return ResourceManager.GetString("DgvSeq_8_JP", resourceCulture);
            }
        }
        
        internal static string DgvSeq_9_EN {
            get {
                return ResourceManager.GetString("DgvSeq_9_EN", resourceCulture);
            }
        }
        
        internal static string DgvSeq_9_JP {
            get {
                return ResourceManager.GetString("DgvSeq_9_JP", resourceCulture);
            }
        }
        
        internal static string ExcelSeq_1_EN {
            get {
                return ResourceManager.GetString("ExcelSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string ExcelSeq_1_JP {
            get {
                return ResourceManager.GetString("ExcelSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string ExcelSeq_2_EN {
            get {
                return ResourceManager.GetString("ExcelSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string ExcelSeq_2_JP {
            get {
                return ResourceManager.GetString("ExcelSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_1_EN {
            get {
                return ResourceManager.GetString("SearchForm_1_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_1_JP {
            get {
                return ResourceManager.GetString("SearchForm_1_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_10_EN {
            get {
                return ResourceManager.GetString("SearchForm_10_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_10_JP {
            get {
                return ResourceManager.GetString("SearchForm_10_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_11_EN {
            get {
                return ResourceManager.GetString("SearchForm_11_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_11_JP {
            get {
                return ResourceManager.GetString("SearchForm_11_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_12_EN {
            get {
                return ResourceManager.GetString("SearchForm_12_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_12_JP {
            get {
                return ResourceManager.GetString("SearchForm_12_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_13_EN {
            get {
                return ResourceManager.GetString("SearchForm_13_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_13_JP {
            get {
                return ResourceManager.GetString("SearchForm_13_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_14_EN {
            get {
                return ResourceManager.GetString("SearchForm_14_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_14_JP {
            get {
                return ResourceManager.GetString("SearchForm_14_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_15_EN {
            get {
                return ResourceManager.GetString("SearchForm_15_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_15_JP {
            get {
                return ResourceManager.GetString("SearchForm_15_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_16_EN {
            get {
                return ResourceManager.GetString("SearchForm_16_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_16_JP {
            get {
                return ResourceManager.GetString("SearchForm_16_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_17_EN {
            get {
                return ResourceManager.GetString("SearchForm_17_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_17_JP {
            get {
                return ResourceManager.GetString("SearchForm_17_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_18_EN {
            get {
                return ResourceManager.GetString("SearchForm_18_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_18_JP {
            get {
                return ResourceManager.GetString("SearchForm_18_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_19_EN {
            get {
                return ResourceManager.GetString("SearchForm_19_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_19_JP {
            get {
                return ResourceManager.GetString("SearchForm_19_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_2_EN {
            get {
                return ResourceManager.GetString("SearchForm_2_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_2_JP {
            get {
                return ResourceManager.GetString("SearchForm_2_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_20_EN {
            get {
                return ResourceManager.GetString("SearchForm_20_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_20_JP {
            get {
                return ResourceManager.GetString("SearchForm_20_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_21_EN {
            get {
                return ResourceManager.GetString("SearchForm_21_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_21_JP {
            get {
                return ResourceManager.GetString("SearchForm_21_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_22_EN {
            get {
                return ResourceManager.GetString("SearchForm_22_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_22_JP {
            get {
                return ResourceManager.GetString("SearchForm_22_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_23_EN {
            get {
                return ResourceManager.GetString("SearchForm_23_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_23_JP {
            get {
                return ResourceManager.GetString("SearchForm_23_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_24_EN {
            get {
                return ResourceManager.GetString("SearchForm_24_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_24_JP {
            get {
                return ResourceManager.GetString("SearchForm_24_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_25_EN {
            get {
                return ResourceManager.GetString("SearchForm_25_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_25_JP {
            get {
                return ResourceManager.GetString("SearchForm_25_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_26_EN {
            get {
                return ResourceManager.GetString("SearchForm_26_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_26_JP {
            get {
                return ResourceManager.GetString("SearchForm_26_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_27_EN {
            get {
                return ResourceManager.GetString("SearchForm_27_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_27_JP {
            get {
                return ResourceManager.GetString("SearchForm_27_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_28_EN {
            get {
                return ResourceManager.GetString("SearchForm_28_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_28_JP {
            get {
                return ResourceManager.GetString("SearchForm_28_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_29_EN {
            get {
                return ResourceManager.GetString("SearchForm_29_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_29_JP {
            get {
                return ResourceManager.GetString("SearchForm_29_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_3_EN {
            get {
                return ResourceManager.GetString("SearchForm_3_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_3_JP {
            get {
                return ResourceManager.GetString("SearchForm_3_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_30_EN {
            get {
                return ResourceManager.GetString("SearchForm_30_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_30_JP {
            get {
                return ResourceManager.GetString("SearchForm_30_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_31_EN {
            get {
                return ResourceManager.GetString("SearchForm_31_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_31_JP {
            get {
                return ResourceManager.GetString("SearchForm_31_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_32_EN {
            get {
                return ResourceManager.GetString("SearchForm_32_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_32_JP {
            get {
                return ResourceManager.GetString("SearchForm_32_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_33_EN {
            get {
                return ResourceManager.GetString("SearchForm_33_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_33_JP {
            get {
                return ResourceManager.GetString("SearchForm_33_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_34_EN {
            get {
                return ResourceManager.GetString("SearchForm_34_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_34_JP {
            get {
                return ResourceManager.GetString("SearchForm_34_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_35_EN {
            get {
                return ResourceManager.GetString("SearchForm_35_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_35_JP {
            get {
                return ResourceManager.GetString("SearchForm_35_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_36_EN {
            get {
                return ResourceManager.GetString("SearchForm_36_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_36_JP {
            get {
                return ResourceManager.GetString("SearchForm_36_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_37_EN {
            get {
                return ResourceManager.GetString("SearchForm_37_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_37_JP {
            get {
                return ResourceManager.GetString("SearchForm_37_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_38_EN {
            get {
                return ResourceManager.GetString("SearchForm_38_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_38_JP {
            get {
                return ResourceManager.GetString("SearchForm_38_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_39_EN {
            get {
                return ResourceManager.GetString("SearchForm_39_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_39_JP {
            get {
                return ResourceManager.GetString("SearchForm_39_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_4_EN {
            get {
                return ResourceManager.GetString("SearchForm_4_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_4_JP {
            get {
                return ResourceManager.GetString("SearchForm_4_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_40_EN {
            get {
                return ResourceManager.GetString("SearchForm_40_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_40_JP {
            get {
                return ResourceManager.GetString("SearchForm_40_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_5_EN {
            get {
                return ResourceManager.GetString("SearchForm_5_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_5_JP {
            get {
                return ResourceManager.GetString("SearchForm_5_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_6_EN {
            get {
                return ResourceManager.GetString("SearchForm_6_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_6_JP {
            get {
                return ResourceManager.GetString("SearchForm_6_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_7_EN {
            get {
                return ResourceManager.GetString("SearchForm_7_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_7_JP {
            get {
                return ResourceManager.GetString("SearchForm_7_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_8_EN {
            get {
                return ResourceManager.GetString("SearchForm_8_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_8_JP {
            get {
                return ResourceManager.GetString("SearchForm_8_JP", resourceCulture);
            }
        }
        
        internal static string SearchForm_9_EN {
            get {
                return ResourceManager.GetString("SearchForm_9_EN", resourceCulture);
            }
        }
        
        internal static string SearchForm_9_JP {
            get {
                return ResourceManager.GetString("SearchForm_9_JP", resourceCulture);
            }
        }
        
        internal static string ViewerPlugin_1_EN {
            get {
                return ResourceManager.GetString("ViewerPlugin_1_EN", resourceCulture);
            }
        }
        
        internal static string ViewerPlugin_1_JP {
            get {
                return ResourceManager.GetString("ViewerPlugin_1_JP", resourceCulture);
            }
        }
        
        internal static string ViewerPlugin_2_EN {
            get {
                return ResourceManager.GetString("ViewerPlugin_2_EN", resourceCulture);
            }
        }
        
        internal static string ViewerPlugin_2_JP {
            get {
                return ResourceManager.GetString("ViewerPlugin_2_JP", resourceCulture);
            }
        }
    }
}
