namespace EvlaTix.McIndicatorMakePlugin.Resources {
    /// <summary>
    ///   ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    /// </summary>
    // このクラスは StronglyTypedResourceBuilder クラスが ResGen
    // または Visual Studio のようなツールを使用して自動生成されました。
    // メンバーを追加または削除するには、.ResX ファイルを編集して、/str オプションと共に
    // ResGen を実行し直すか、または VS プロジェクトをビルドし直します。
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedR" +
        "esourceBuilder", "17.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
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
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("EvlaTix.McIndicatorMakePlugin.Resources.CommonResString", typeof(CommonResString).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   厳密に型指定されたこのリソース クラスを使用して、
        ///   すべての検索リソースの現在のスレッドの CurrentUICulture プロパティをオーバーライドします。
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
        
        internal static string CurrentConditionViewCtrl_1_EN {
            get {
                return ResourceManager.GetString("CurrentConditionViewCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string CurrentConditionViewCtrl_1_JP {
            get {
                return ResourceManager.GetString("CurrentConditionViewCtrl_1_JP", resourceCulture);
            }
        }
        
        internal static string CurrentConditionViewCtrl_2_EN {
            get {
                return ResourceManager.GetString("CurrentConditionViewCtrl_2_EN", resourceCulture);
            }
        }
        
        internal static string CurrentConditionViewCtrl_2_JP {
            get {
                return ResourceManager.GetString("CurrentConditionViewCtrl_2_JP", resourceCulture);
            }
        }
        
        internal static string CurrentConditionViewCtrl_3_EN {
            get {
                return ResourceManager.GetString("CurrentConditionViewCtrl_3_EN", resourceCulture);
            }
        }
        
        internal static string CurrentConditionViewCtrl_3_JP {
            get {
                return ResourceManager.GetString("CurrentConditionViewCtrl_3_JP", resourceCulture);
            }
        }
        
        internal static string CurrentConditionViewCtrl_4_EN {
            get {
                return ResourceManager.GetString("CurrentConditionViewCtrl_4_EN", resourceCulture);
            }
        }
        
        internal static string CurrentConditionViewCtrl_4_JP {
            get {
                return ResourceManager.GetString("CurrentConditionViewCtrl_4_JP", resourceCulture);
            }
        }
        
        internal static string CurrentConditionViewCtrl_5_EN {
            get {
                return ResourceManager.GetString("CurrentConditionViewCtrl_5_EN", resourceCulture);
            }
        }
        
        internal static string CurrentConditionViewCtrl_5_JP {
            get {
                return ResourceManager.GetString("CurrentConditionViewCtrl_5_JP", resourceCulture);
            }
        }
        
        internal static string CurrentConditionViewCtrl_6_EN {
            get {
                return ResourceManager.GetString("CurrentConditionViewCtrl_6_EN", resourceCulture);
            }
        }
        
        internal static string CurrentConditionViewCtrl_6_JP {
            get {
                return ResourceManager.GetString("CurrentConditionViewCtrl_6_JP", resourceCulture);
            }
        }
        
        internal static string CurrentConditionViewCtrl_7_EN {
            get {
                return ResourceManager.GetString("CurrentConditionViewCtrl_7_EN", resourceCulture);
            }
        }
        
        internal static string CurrentConditionViewCtrl_7_JP {
            get {
                return ResourceManager.GetString("CurrentConditionViewCtrl_7_JP", resourceCulture);
            }
        }
        
        internal static string CurrentConditionViewCtrl_8_EN {
            get {
                return ResourceManager.GetString("CurrentConditionViewCtrl_8_EN", resourceCulture);
            }
        }
        
        internal static string CurrentConditionViewCtrl_8_JP {
            get {
                return ResourceManager.GetString("CurrentConditionViewCtrl_8_JP", resourceCulture);
            }
        }
        
        internal static string CurrentConditionViewCtrl_9_EN {
            get {
                return ResourceManager.GetString("CurrentConditionViewCtrl_9_EN", resourceCulture);
            }
        }
        
        internal static string CurrentConditionViewCtrl_9_JP {
            get {
                return ResourceManager.GetString("CurrentConditionViewCtrl_9_JP", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_1_EN {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_1_JP {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_1_JP", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_10_EN {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_10_EN", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_10_JP {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_10_JP", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_11_EN {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_11_EN", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_11_JP {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_11_JP", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_12_EN {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_12_EN", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_12_JP {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_12_JP", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_13_EN {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_13_EN", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_13_JP {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_13_JP", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_14_EN {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_14_EN", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_14_JP {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_14_JP", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_15_EN {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_15_EN", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_15_JP {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_15_JP", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_16_EN {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_16_EN", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_16_JP {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_16_JP", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_17_EN {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_17_EN", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_17_JP {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_17_JP", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_18_EN {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_18_EN", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_18_JP {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_18_JP", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_19_EN {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_19_EN", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_19_JP {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_19_JP", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_2_EN {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_2_EN", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_2_JP {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_2_JP", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_20_EN {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_20_EN", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_20_JP {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_20_JP", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_21_EN {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_21_EN", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_21_JP {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_21_JP", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_22_EN {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_22_EN", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_22_JP {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_22_JP", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_23_EN {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_23_EN", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_23_JP {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_23_JP", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_24_EN {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_24_EN", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_24_JP {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_24_JP", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_25_EN {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_25_EN", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_25_JP {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_25_JP", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_26_EN {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_26_EN", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_26_JP {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_26_JP", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_3_EN {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_3_EN", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_3_JP {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_3_JP", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_4_EN {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_4_EN", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_4_JP {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_4_JP", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_5_EN {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_5_EN", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_5_JP {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_5_JP", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_6_EN {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_6_EN", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_6_JP {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_6_JP", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_7_EN {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_7_EN", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_7_JP {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_7_JP", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_8_EN {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_8_EN", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_8_JP {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_8_JP", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_9_EN {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_9_EN", resourceCulture);
            }
        }
        
        internal static string DetailConfigViewCtrl_9_JP {
            get {
                return ResourceManager.GetString("DetailConfigViewCtrl_9_JP", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_1_EN {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_1_JP {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_1_JP", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_10_EN {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_10_EN", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_10_JP {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_10_JP", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_11_EN {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_11_EN", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_11_JP {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_11_JP", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_12_EN {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_12_EN", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_12_JP {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_12_JP", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_13_EN {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_13_EN", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_13_JP {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_13_JP", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_14_EN {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_14_EN", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_14_JP {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_14_JP", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_15_EN {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_15_EN", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_15_JP {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_15_JP", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_16_EN {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_16_EN", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_16_JP {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_16_JP", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_17_EN {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_17_EN", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_17_JP {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_17_JP", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_18_EN {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_18_EN", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_18_JP {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_18_JP", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_19_EN {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_19_EN", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_19_JP {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_19_JP", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_2_EN {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_2_EN", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_2_JP {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_2_JP", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_20_EN {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_20_EN", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_20_JP {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_20_JP", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_21_EN {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_21_EN", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_21_JP {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_21_JP", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_22_EN {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_22_EN", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_22_JP {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_22_JP", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_23_EN {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_23_EN", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_23_JP {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_23_JP", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_24_EN {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_24_EN", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_24_JP {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_24_JP", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_25_EN {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_25_EN", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_25_JP {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_25_JP", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_26_EN {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_26_EN", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_26_JP {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_26_JP", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_27_EN {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_27_EN", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_27_JP {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_27_JP", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_28_EN {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_28_EN", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_28_JP {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_28_JP", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_3_EN {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_3_EN", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_3_JP {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_3_JP", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_4_EN {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_4_EN", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_4_JP {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_4_JP", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_5_EN {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_5_EN", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_5_JP {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_5_JP", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_6_EN {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_6_EN", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_6_JP {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_6_JP", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_7_EN {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_7_EN", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_7_JP {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_7_JP", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_8_EN {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_8_EN", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_8_JP {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_8_JP", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_9_EN {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_9_EN", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigCtrl_9_JP {
            get {
                return ResourceManager.GetString("EditCommonConfigCtrl_9_JP", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigStepCtrl_1_EN {
            get {
                return ResourceManager.GetString("EditCommonConfigStepCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigStepCtrl_1_JP {
            get {
                return ResourceManager.GetString("EditCommonConfigStepCtrl_1_JP", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigStepCtrl_2_EN {
            get {
                return ResourceManager.GetString("EditCommonConfigStepCtrl_2_EN", resourceCulture);
            }
        }
        
        internal static string EditCommonConfigStepCtrl_2_JP {
            get {
                return ResourceManager.GetString("EditCommonConfigStepCtrl_2_JP", resourceCulture);
            }
        }
        
        internal static string EditProcessDataConfigStepCtrl_1_EN {
            get {
                return ResourceManager.GetString("EditProcessDataConfigStepCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string EditProcessDataConfigStepCtrl_1_JP {
            get {
                return ResourceManager.GetString("EditProcessDataConfigStepCtrl_1_JP", resourceCulture);
            }
        }
        
        internal static string EditProcessDataConfigStepCtrl_2_EN {
            get {
                return ResourceManager.GetString("EditProcessDataConfigStepCtrl_2_EN", resourceCulture);
            }
        }
        
        internal static string EditProcessDataConfigStepCtrl_2_JP {
            get {
                return ResourceManager.GetString("EditProcessDataConfigStepCtrl_2_JP", resourceCulture);
            }
        }
        
        internal static string EditSensorDataConfigStepCtrl_1_EN {
            get {
                return ResourceManager.GetString("EditSensorDataConfigStepCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string EditSensorDataConfigStepCtrl_1_JP {
            get {
                return ResourceManager.GetString("EditSensorDataConfigStepCtrl_1_JP", resourceCulture);
            }
        }
        
        internal static string EditSensorDataConfigStepCtrl_2_EN {
            get {
                return ResourceManager.GetString("EditSensorDataConfigStepCtrl_2_EN", resourceCulture);
            }
        }
        
        internal static string EditSensorDataConfigStepCtrl_2_JP {
            get {
                return ResourceManager.GetString("EditSensorDataConfigStepCtrl_2_JP", resourceCulture);
            }
        }
        
        internal static string EditSensorDataConfigStepCtrl_3_EN {
            get {
                return ResourceManager.GetString("EditSensorDataConfigStepCtrl_3_EN", resourceCulture);
            }
        }
        
        internal static string EditSensorDataConfigStepCtrl_3_JP {
            get {
                return ResourceManager.GetString("EditSensorDataConfigStepCtrl_3_JP", resourceCulture);
            }
        }
        
        internal static string EditSensorDataConfigStepCtrl_4_EN {
            get {
                return ResourceManager.GetString("EditSensorDataConfigStepCtrl_4_EN", resourceCulture);
            }
        }
        
        internal static string EditSensorDataConfigStepCtrl_4_JP {
            get {
                return ResourceManager.GetString("EditSensorDataConfigStepCtrl_4_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_1_EN {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_1_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_1_JP {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_1_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_10_EN {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_10_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_10_JP {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_10_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_11_EN {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_11_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_11_JP {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_11_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_12_EN {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_12_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_12_JP {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_12_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_13_EN {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_13_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_13_JP {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_13_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_14_EN {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_14_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_14_JP {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_14_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_15_EN {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_15_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_15_JP {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_15_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_16_EN {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_16_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_16_JP {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_16_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_17_EN {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_17_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_17_JP {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_17_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_2_EN {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_2_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_2_JP {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_2_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_3_EN {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_3_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_3_JP {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_3_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_4_EN {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_4_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_4_JP {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_4_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_5_EN {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_5_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_5_JP {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_5_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_6_EN {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_6_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_6_JP {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_6_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_7_EN {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_7_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_7_JP {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_7_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_8_EN {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_8_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_8_JP {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_8_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_9_EN {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_9_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorInfoColumns_9_JP {
            get {
                return ResourceManager.GetString("McIndicatorInfoColumns_9_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeForm_1_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeForm_1_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeForm_1_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeForm_1_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeForm_10_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeForm_10_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeForm_10_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeForm_10_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeForm_11_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeForm_11_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeForm_11_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeForm_11_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeForm_12_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeForm_12_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeForm_12_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeForm_12_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeForm_13_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeForm_13_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeForm_13_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeForm_13_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeForm_14_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeForm_14_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeForm_14_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeForm_14_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeForm_2_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeForm_2_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeForm_2_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeForm_2_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeForm_3_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeForm_3_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeForm_3_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeForm_3_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeForm_4_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeForm_4_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeForm_4_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeForm_4_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeForm_5_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeForm_5_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeForm_5_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeForm_5_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeForm_6_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeForm_6_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeForm_6_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeForm_6_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeForm_7_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeForm_7_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeForm_7_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeForm_7_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeForm_8_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeForm_8_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeForm_8_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeForm_8_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeForm_9_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeForm_9_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeForm_9_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeForm_9_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_1_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_1_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_10_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_10_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_10_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_10_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_11_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_11_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_11_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_11_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_12_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_12_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_12_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_12_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_13_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_13_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_13_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_13_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_14_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_14_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_14_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_14_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_15_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_15_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_15_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_15_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_16_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_16_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_16_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_16_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_17_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_17_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_17_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_17_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_18_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_18_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_18_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_18_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_19_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_19_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_19_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_19_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_2_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_2_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_20_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_20_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_20_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_20_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_21_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_21_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_21_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_21_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_22_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_22_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_22_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_22_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_23_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_23_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_23_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_23_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_24_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_24_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_24_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_24_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_25_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_25_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_25_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_25_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_26_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_26_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_26_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_26_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_27_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_27_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_27_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_27_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_28_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_28_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_28_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_28_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_29_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_29_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_29_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_29_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_3_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_3_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_3_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_3_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_30_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_30_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_30_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_30_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_31_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_31_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_31_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_31_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_32_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_32_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_32_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_32_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_33_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_33_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_33_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_33_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_34_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_34_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_34_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_34_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_35_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_35_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_35_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_35_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_36_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_36_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_36_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_36_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_37_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_37_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_37_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_37_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_38_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_38_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_38_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_38_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_39_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_39_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_39_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_39_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_4_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_4_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_4_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_4_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_40_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_40_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_40_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_40_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_41_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_41_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_41_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_41_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_42_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_42_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_42_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_42_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_43_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_43_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_43_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_43_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_44_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_44_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_44_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_44_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_45_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_45_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_45_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_45_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_46_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_46_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_46_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_46_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_47_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_47_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_47_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_47_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_48_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_48_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_48_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_48_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_49_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_49_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_49_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_49_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_5_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_5_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_5_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_5_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_50_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_50_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_50_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_50_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_51_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_51_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_51_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_51_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_52_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_52_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_52_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_52_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_53_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_53_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_53_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_53_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_54_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_54_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_54_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_54_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_6_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_6_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_6_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_6_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_7_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_7_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_7_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_7_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_8_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_8_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_8_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_8_JP", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_9_EN {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_9_EN", resourceCulture);
            }
        }
        
        internal static string McIndicatorMakeSeq_9_JP {
            get {
                return ResourceManager.GetString("McIndicatorMakeSeq_9_JP", resourceCulture);
            }
        }
        
        internal static string ProcessSelectForm_1_EN {
            get {
                return ResourceManager.GetString("ProcessSelectForm_1_EN", resourceCulture);
            }
        }
        
        internal static string ProcessSelectForm_1_JP {
            get {
                return ResourceManager.GetString("ProcessSelectForm_1_JP", resourceCulture);
            }
        }
        
        internal static string ProcessSelectForm_2_EN {
            get {
                return ResourceManager.GetString("ProcessSelectForm_2_EN", resourceCulture);
            }
        }
        
        internal static string ProcessSelectForm_2_JP {
            get {
                return ResourceManager.GetString("ProcessSelectForm_2_JP", resourceCulture);
            }
        }
        
        internal static string ProcessSelectForm_3_EN {
            get {
                return ResourceManager.GetString("ProcessSelectForm_3_EN", resourceCulture);
            }
        }
        
        internal static string ProcessSelectForm_3_JP {
            get {
                return ResourceManager.GetString("ProcessSelectForm_3_JP", resourceCulture);
            }
        }
        
        internal static string ProcessSelectForm_4_EN {
            get {
                return ResourceManager.GetString("ProcessSelectForm_4_EN", resourceCulture);
            }
        }
        
        internal static string ProcessSelectForm_4_JP {
            get {
                return ResourceManager.GetString("ProcessSelectForm_4_JP", resourceCulture);
            }
        }
        
        internal static string ProcessSelectForm_5_EN {
            get {
                return ResourceManager.GetString("ProcessSelectForm_5_EN", resourceCulture);
            }
        }
        
        internal static string ProcessSelectForm_5_JP {
            get {
                return ResourceManager.GetString("ProcessSelectForm_5_JP", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_1_EN {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_1_JP {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_1_JP", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_10_EN {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_10_EN", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_10_JP {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_10_JP", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_11_EN {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_11_EN", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_11_JP {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_11_JP", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_12_EN {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_12_EN", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_12_JP {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_12_JP", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_13_EN {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_13_EN", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_13_JP {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_13_JP", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_14_EN {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_14_EN", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_14_JP {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_14_JP", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_15_EN {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_15_EN", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_15_JP {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_15_JP", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_16_EN {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_16_EN", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_16_JP {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_16_JP", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_17_EN {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_17_EN", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_17_JP {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_17_JP", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_18_EN {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_18_EN", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_18_JP {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_18_JP", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_19_EN {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_19_EN", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_19_JP {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_19_JP", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_2_EN {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_2_EN", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_2_JP {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_2_JP", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_20_EN {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_20_EN", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_20_JP {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_20_JP", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_21_EN {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_21_EN", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_21_JP {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_21_JP", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_22_EN {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_22_EN", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_22_JP {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_22_JP", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_23_EN {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_23_EN", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_23_JP {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_23_JP", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_3_EN {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_3_EN", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_3_JP {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_3_JP", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_4_EN {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_4_EN", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_4_JP {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_4_JP", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_5_EN {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_5_EN", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_5_JP {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_5_JP", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_6_EN {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_6_EN", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_6_JP {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_6_JP", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_7_EN {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_7_EN", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_7_JP {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_7_JP", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_8_EN {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_8_EN", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_8_JP {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_8_JP", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_9_EN {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_9_EN", resourceCulture);
            }
        }
        
        internal static string SelectConditionStepCtrl_9_JP {
            get {
                return ResourceManager.GetString("SelectConditionStepCtrl_9_JP", resourceCulture);
            }
        }
        
        internal static string SelectProcessDataCtrl_1_EN {
            get {
                return ResourceManager.GetString("SelectProcessDataCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string SelectProcessDataCtrl_1_JP {
            get {
                return ResourceManager.GetString("SelectProcessDataCtrl_1_JP", resourceCulture);
            }
        }
        
        internal static string SelectProcessDataCtrl_2_EN {
            get {
                return ResourceManager.GetString("SelectProcessDataCtrl_2_EN", resourceCulture);
            }
        }
        
        internal static string SelectProcessDataCtrl_2_JP {
            get {
                return ResourceManager.GetString("SelectProcessDataCtrl_2_JP", resourceCulture);
            }
        }
        
        internal static string SelectProcessDataCtrl_3_EN {
            get {
                return ResourceManager.GetString("SelectProcessDataCtrl_3_EN", resourceCulture);
            }
        }
        
        internal static string SelectProcessDataCtrl_3_JP {
            get {
                return ResourceManager.GetString("SelectProcessDataCtrl_3_JP", resourceCulture);
            }
        }
        
        internal static string SelectProcessDataCtrl_4_EN {
            get {
                return ResourceManager.GetString("SelectProcessDataCtrl_4_EN", resourceCulture);
            }
        }
        
        internal static string SelectProcessDataCtrl_4_JP {
            get {
                return ResourceManager.GetString("SelectProcessDataCtrl_4_JP", resourceCulture);
            }
        }
        
        internal static string SelectProcessDataCtrl_5_EN {
            get {
                return ResourceManager.GetString("SelectProcessDataCtrl_5_EN", resourceCulture);
            }
        }
        
        internal static string SelectProcessDataCtrl_5_JP {
            get {
                return ResourceManager.GetString("SelectProcessDataCtrl_5_JP", resourceCulture);
            }
        }
        
        internal static string SelectProcessDataCtrl_6_EN {
            get {
                return ResourceManager.GetString("SelectProcessDataCtrl_6_EN", resourceCulture);
            }
        }
        
        internal static string SelectProcessDataCtrl_6_JP {
            get {
                return ResourceManager.GetString("SelectProcessDataCtrl_6_JP", resourceCulture);
            }
        }
        
        internal static string SelectProcessDataForAll_1_EN {
            get {
                return ResourceManager.GetString("SelectProcessDataForAll_1_EN", resourceCulture);
            }
        }
        
        internal static string SelectProcessDataForAll_1_JP {
            get {
                return ResourceManager.GetString("SelectProcessDataForAll_1_JP", resourceCulture);
            }
        }
        
        internal static string SelectProcessDataForAll_2_EN {
            get {
                return ResourceManager.GetString("SelectProcessDataForAll_2_EN", resourceCulture);
            }
        }
        
        internal static string SelectProcessDataForAll_2_JP {
            get {
                return ResourceManager.GetString("SelectProcessDataForAll_2_JP", resourceCulture);
            }
        }
        
        internal static string SelectProcessDataForAll_3_EN {
            get {
                return ResourceManager.GetString("SelectProcessDataForAll_3_EN", resourceCulture);
            }
        }
        
        internal static string SelectProcessDataForAll_3_JP {
            get {
                return ResourceManager.GetString("SelectProcessDataForAll_3_JP", resourceCulture);
            }
        }
        
        internal static string SelectProcessDataForAll_4_EN {
            get {
                return ResourceManager.GetString("SelectProcessDataForAll_4_EN", resourceCulture);
            }
        }
        
        internal static string SelectProcessDataForAll_4_JP {
            get {
                return ResourceManager.GetString("SelectProcessDataForAll_4_JP", resourceCulture);
            }
        }
        
        internal static string SelectProcessDataForAll_5_EN {
            get {
                return ResourceManager.GetString("SelectProcessDataForAll_5_EN", resourceCulture);
            }
        }
        
        internal static string SelectProcessDataForAll_5_JP {
            get {
                return ResourceManager.GetString("SelectProcessDataForAll_5_JP", resourceCulture);
            }
        }
        
        internal static string SelectProcessDataForAll_6_EN {
            get {
                return ResourceManager.GetString("SelectProcessDataForAll_6_EN", resourceCulture);
            }
        }
        
        internal static string SelectProcessDataForAll_6_JP {
            get {
                return ResourceManager.GetString("SelectProcessDataForAll_6_JP", resourceCulture);
            }
        }
        
        internal static string SelectProcessDataForAll_7_EN {
            get {
                return ResourceManager.GetString("SelectProcessDataForAll_7_EN", resourceCulture);
            }
        }
        
        internal static string SelectProcessDataForAll_7_JP {
            get {
                return ResourceManager.GetString("SelectProcessDataForAll_7_JP", resourceCulture);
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
