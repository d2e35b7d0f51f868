namespace EvlaTix.WelderProductivityPlugin.Resources {
    // このクラスは StronglyTypedResourceBuilder クラスが ResGen
    // または Visual Studio のようなツールを使用して自動生成されました。
    // メンバーを追加または削除するには、.ResX ファイルを編集して、/str オプションと共に
    // ResGen を実行し直すか、または VS プロジェクトをビルドし直します。
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    internal class CommonResString {
        private static global::System.Resources.ResourceManager resourceMan;
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal CommonResString() {
        }
        
        /// <summary>
        ///   このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("EvlaTix.WelderProductivityPlugin.Resources.CommonResString", typeof(CommonResString).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   厳密に型指定されたこのリソース クラスを使用して、現在のスレッドの CurrentUICulture
        ///   プロパティをすべてのリソース検索に対してオーバーライドします。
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
        
        internal static string WelderProductivityConfig_1_EN {
            get {
                return ResourceManager.GetString("WelderProductivityConfig_1_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityConfig_1_JP {
            get {
                return ResourceManager.GetString("WelderProductivityConfig_1_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityConfig_2_EN {
            get {
                return ResourceManager.GetString("WelderProductivityConfig_2_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityConfig_2_JP {
            get {
                return ResourceManager.GetString("WelderProductivityConfig_2_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityConfigEditor_1_EN {
            get {
                return ResourceManager.GetString("WelderProductivityConfigEditor_1_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityConfigEditor_1_JP {
            get {
                return ResourceManager.GetString("WelderProductivityConfigEditor_1_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityConfigEditor_2_EN {
            get {
                return ResourceManager.GetString("WelderProductivityConfigEditor_2_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityConfigEditor_2_JP {
            get {
                return ResourceManager.GetString("WelderProductivityConfigEditor_2_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityConfigEditor_3_EN {
            get {
                return ResourceManager.GetString("WelderProductivityConfigEditor_3_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityConfigEditor_3_JP {
            get {
                return ResourceManager.GetString("WelderProductivityConfigEditor_3_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_1_EN {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_1_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_1_JP {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_1_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_10_EN {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_10_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_10_JP {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_10_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_11_EN {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_11_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_11_JP {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_11_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_12_EN {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_12_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_12_JP {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_12_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_13_EN {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_13_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_13_JP {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_13_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_14_EN {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_14_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_14_JP {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_14_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_15_EN {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_15_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_15_JP {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_15_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_16_EN {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_16_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_16_JP {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_16_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_17_EN {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_17_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_17_JP {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_17_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_18_EN {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_18_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_18_JP {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_18_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_19_EN {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_19_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_19_JP {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_19_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_2_EN {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_2_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_2_JP {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_2_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_3_EN {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_3_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_3_JP {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_3_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_4_EN {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_4_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_4_JP {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_4_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_5_EN {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_5_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_5_JP {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_5_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_6_EN {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_6_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_6_JP {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_6_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_7_EN {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_7_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_7_JP {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_7_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_8_EN {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_8_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_8_JP {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_8_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_9_EN {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_9_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityExcel_9_JP {
            get {
                return ResourceManager.GetString("WelderProductivityExcel_9_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityForm_1_EN {
            get {
                return ResourceManager.GetString("WelderProductivityForm_1_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityForm_1_JP {
            get {
                return ResourceManager.GetString("WelderProductivityForm_1_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityForm_10_EN {
            get {
                return ResourceManager.GetString("WelderProductivityForm_10_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityForm_10_JP {
            get {
                return ResourceManager.GetString("WelderProductivityForm_10_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityForm_2_EN {
            get {
                return ResourceManager.GetString("WelderProductivityForm_2_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityForm_2_JP {
            get {
                return ResourceManager.GetString("WelderProductivityForm_2_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityForm_3_EN {
            get {
                return ResourceManager.GetString("WelderProductivityForm_3_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityForm_3_JP {
            get {
                return ResourceManager.GetString("WelderProductivityForm_3_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityForm_4_EN {
            get {
                return ResourceManager.GetString("WelderProductivityForm_4_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityForm_4_JP {
            get {
                return ResourceManager.GetString("WelderProductivityForm_4_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityForm_5_EN {
            get {
                return ResourceManager.GetString("WelderProductivityForm_5_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityForm_5_JP {
            get {
                return ResourceManager.GetString("WelderProductivityForm_5_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityForm_6_EN {
            get {
                return ResourceManager.GetString("WelderProductivityForm_6_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityForm_6_JP {
            get {
                return ResourceManager.GetString("WelderProductivityForm_6_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityForm_7_EN {
            get {
                return ResourceManager.GetString("WelderProductivityForm_7_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityForm_7_JP {
            get {
                return ResourceManager.GetString("WelderProductivityForm_7_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityForm_8_EN {
            get {
                return ResourceManager.GetString("WelderProductivityForm_8_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityForm_8_JP {
            get {
                return ResourceManager.GetString("WelderProductivityForm_8_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityForm_9_EN {
            get {
                return ResourceManager.GetString("WelderProductivityForm_9_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityForm_9_JP {
            get {
                return ResourceManager.GetString("WelderProductivityForm_9_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityResult_1_EN {
            get {
                return ResourceManager.GetString("WelderProductivityResult_1_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityResult_1_JP {
            get {
                return ResourceManager.GetString("WelderProductivityResult_1_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivityResult_2_EN {
            get {
                return ResourceManager.GetString("WelderProductivityResult_2_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivityResult_2_JP {
            get {
                return ResourceManager.GetString("WelderProductivityResult_2_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_1_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_1_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_1_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_1_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_10_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_10_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_10_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_10_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_11_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_11_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_11_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_11_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_12_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_12_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_12_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_12_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_13_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_13_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_13_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_13_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_14_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_14_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_14_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_14_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_15_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_15_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_15_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_15_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_16_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_16_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_16_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_16_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_17_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_17_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_17_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_17_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_18_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_18_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_18_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_18_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_19_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_19_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_19_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_19_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_2_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_2_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_2_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_2_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_20_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_20_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_20_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_20_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_21_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_21_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_21_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_21_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_22_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_22_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_22_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_22_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_23_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_23_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_23_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_23_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_24_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_24_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_24_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_24_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_25_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_25_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_25_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_25_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_26_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_26_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_26_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_26_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_27_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_27_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_27_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_27_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_28_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_28_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_28_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_28_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_29_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_29_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_29_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_29_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_3_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_3_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_3_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_3_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_30_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_30_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_30_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_30_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_31_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_31_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_31_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_31_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_32_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_32_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_32_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_32_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_33_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_33_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_33_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_33_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_34_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_34_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_34_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_34_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_35_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_35_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_35_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_35_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_36_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_36_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_36_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_36_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_37_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_37_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_37_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_37_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_38_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_38_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_38_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_38_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_39_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_39_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_39_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_39_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_4_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_4_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_4_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_4_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_40_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_40_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_40_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_40_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_41_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_41_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_41_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_41_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_42_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_42_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_42_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_42_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_43_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_43_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_43_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_43_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_44_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_44_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_44_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_44_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_45_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_45_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_45_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_45_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_46_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_46_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_46_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_46_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_47_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_47_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_47_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_47_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_48_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_48_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_48_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_48_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_49_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_49_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_49_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_49_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_5_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_5_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_5_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_5_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_50_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_50_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_50_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_50_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_51_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_51_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_51_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_51_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_52_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_52_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_52_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_52_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_53_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_53_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_53_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_53_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_54_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_54_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_54_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_54_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_55_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_55_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_55_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_55_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_56_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_56_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_56_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_56_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_57_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_57_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_57_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_57_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_58_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_58_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_58_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_58_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_59_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_59_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_59_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_59_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_6_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_6_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_6_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_6_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_60_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_60_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_60_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_60_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_61_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_61_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_61_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_61_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_62_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_62_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_62_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_62_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_7_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_7_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_7_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_7_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_8_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_8_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_8_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_8_JP", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_9_EN {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_9_EN", resourceCulture);
            }
        }
        
        internal static string WelderProductivitySeq_9_JP {
            get {
                return ResourceManager.GetString("WelderProductivitySeq_9_JP", resourceCulture);
            }
        }
    }
}
