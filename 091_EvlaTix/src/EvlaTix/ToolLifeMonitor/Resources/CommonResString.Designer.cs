namespace EvlaTix.ToolLifeMonitor.Resources {
    /// <summary>
    ///   ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    /// </summary>
    // このクラスは StronglyTypedResourceBuilder クラスが ResGen
    // または Visual Studio のようなツールを使用して自動生成されました。
    // メンバーを追加または削除するには、.ResX ファイルを編集して、/str オプションと共に
    // ResGen を実行し直すか、または VS プロジェクトをビルドし直します。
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
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("EvlaTix.ToolLifeMonitor.Resources.CommonResString", typeof(CommonResString).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   厳密に型指定されたこのリソース クラスを使用して、すべての検索リソースの
        ///   現在のスレッドの CurrentUICulture プロパティをオーバーライドします。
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
        
        internal static string ChartViewChildCtrl_1_EN {
            get {
                return ResourceManager.GetString("ChartViewChildCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string ChartViewChildCtrl_1_JP {
            get {
                return ResourceManager.GetString("ChartViewChildCtrl_1_JP", resourceCulture);
            }
        }
        
        internal static string ChartViewChildCtrl_2_EN {
            get {
                return ResourceManager.GetString("ChartViewChildCtrl_2_EN", resourceCulture);
            }
        }
        
        internal static string ChartViewChildCtrl_2_JP {
            get {
                return ResourceManager.GetString("ChartViewChildCtrl_2_JP", resourceCulture);
            }
        }
        
        internal static string ChartViewChildCtrl_3_EN {
            get {
                return ResourceManager.GetString("ChartViewChildCtrl_3_EN", resourceCulture);
            }
        }
        
        internal static string ChartViewChildCtrl_3_JP {
            get {
                return ResourceManager.GetString("ChartViewChildCtrl_3_JP", resourceCulture);
            }
        }
        
        internal static string ChartViewChildCtrl_4_EN {
            get {
                return ResourceManager.GetString("ChartViewChildCtrl_4_EN", resourceCulture);
            }
        }
        
        internal static string ChartViewChildCtrl_4_JP {
            get {
                return ResourceManager.GetString("ChartViewChildCtrl_4_JP", resourceCulture);
            }
        }
        
        internal static string ChartViewCtrl_1_EN {
            get {
                return ResourceManager.GetString("ChartViewCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string ChartViewCtrl_1_JP {
            get {
                return ResourceManager.GetString("ChartViewCtrl_1_JP", resourceCulture);
            }
        }
        
        internal static string ChartViewCtrl_2_EN {
            get {
                return ResourceManager.GetString("ChartViewCtrl_2_EN", resourceCulture);
            }
        }
        
        internal static string ChartViewCtrl_2_JP {
            get {
                return ResourceManager.GetString("ChartViewCtrl_2_JP", resourceCulture);
            }
        }
        
        internal static string ChartViewCtrl_3_EN {
            get {
                return ResourceManager.GetString("ChartViewCtrl_3_EN", resourceCulture);
            }
        }
        
        internal static string ChartViewCtrl_3_JP {
            get {
                return ResourceManager.GetString("ChartViewCtrl_3_JP", resourceCulture);
            }
        }
        
        internal static string ChartViewCtrl_4_EN {
            get {
                return ResourceManager.GetString("ChartViewCtrl_4_EN", resourceCulture);
            }
        }
        
        internal static string ChartViewCtrl_4_JP {
            get {
                return ResourceManager.GetString("ChartViewCtrl_4_JP", resourceCulture);
            }
        }
        
        internal static string ChartViewCtrl_5_EN {
            get {
                return ResourceManager.GetString("ChartViewCtrl_5_EN", resourceCulture);
            }
        }
        
        internal static string ChartViewCtrl_5_JP {
            get {
                return ResourceManager.GetString("ChartViewCtrl_5_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_1_EN {
            get {
                return ResourceManager.GetString("MonitorForm_1_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_1_JP {
            get {
                return ResourceManager.GetString("MonitorForm_1_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_10_EN {
            get {
                return ResourceManager.GetString("MonitorForm_10_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_10_JP {
            get {
                return ResourceManager.GetString("MonitorForm_10_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_11_EN {
            get {
                return ResourceManager.GetString("MonitorForm_11_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_11_JP {
            get {
                return ResourceManager.GetString("MonitorForm_11_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_12_EN {
            get {
                return ResourceManager.GetString("MonitorForm_12_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_12_JP {
            get {
                return ResourceManager.GetString("MonitorForm_12_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_13_EN {
            get {
                return ResourceManager.GetString("MonitorForm_13_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_13_JP {
            get {
                return ResourceManager.GetString("MonitorForm_13_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_14_EN {
            get {
                return ResourceManager.GetString("MonitorForm_14_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_14_JP {
            get {
                return ResourceManager.GetString("MonitorForm_14_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_15_EN {
            get {
                return ResourceManager.GetString("MonitorForm_15_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_15_JP {
            get {
                return ResourceManager.GetString("MonitorForm_15_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_16_EN {
            get {
                return ResourceManager.GetString("MonitorForm_16_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_16_JP {
            get {
                return ResourceManager.GetString("MonitorForm_16_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_17_EN {
            get {
                return ResourceManager.GetString("MonitorForm_17_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_17_JP {
            get {
                return ResourceManager.GetString("MonitorForm_17_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_18_EN {
            get {
                return ResourceManager.GetString("MonitorForm_18_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_18_JP {
            get {
                return ResourceManager.GetString("MonitorForm_18_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_19_EN {
            get {
                return ResourceManager.GetString("MonitorForm_19_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_19_JP {
            get {
                return ResourceManager.GetString("MonitorForm_19_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_2_EN {
            get {
                return ResourceManager.GetString("MonitorForm_2_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_2_JP {
            get {
                return ResourceManager.GetString("MonitorForm_2_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_20_EN {
            get {
                return ResourceManager.GetString("MonitorForm_20_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_20_JP {
            get {
                return ResourceManager.GetString("MonitorForm_20_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_21_EN {
            get {
                return ResourceManager.GetString("MonitorForm_21_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_21_JP {
            get {
                return ResourceManager.GetString("MonitorForm_21_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_22_EN {
            get {
                return ResourceManager.GetString("MonitorForm_22_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_22_JP {
            get {
                return ResourceManager.GetString("MonitorForm_22_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_23_EN {
            get {
                return ResourceManager.GetString("MonitorForm_23_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_23_JP {
            get {
                return ResourceManager.GetString("MonitorForm_23_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_24_EN {
            get {
                return ResourceManager.GetString("MonitorForm_24_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_24_JP {
            get {
                return ResourceManager.GetString("MonitorForm_24_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_25_EN {
            get {
                return ResourceManager.GetString("MonitorForm_25_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_25_JP {
            get {
                return ResourceManager.GetString("MonitorForm_25_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_26_EN {
            get {
                return ResourceManager.GetString("MonitorForm_26_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_26_JP {
            get {
                return ResourceManager.GetString("MonitorForm_26_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_27_EN {
            get {
                return ResourceManager.GetString("MonitorForm_27_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_27_JP {
            get {
                return ResourceManager.GetString("MonitorForm_27_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_28_EN {
            get {
                return ResourceManager.GetString("MonitorForm_28_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_28_JP {
            get {
                return ResourceManager.GetString("MonitorForm_28_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_29_EN {
            get {
                return ResourceManager.GetString("MonitorForm_29_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_29_JP {
            get {
                return ResourceManager.GetString("MonitorForm_29_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_3_EN {
            get {
                return ResourceManager.GetString("MonitorForm_3_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_3_JP {
            get {
                return ResourceManager.GetString("MonitorForm_3_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_30_EN {
            get {
                return ResourceManager.GetString("MonitorForm_30_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_30_JP {
            get {
                return ResourceManager.GetString("MonitorForm_30_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_31_EN {
            get {
                return ResourceManager.GetString("MonitorForm_31_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_31_JP {
            get {
                return ResourceManager.GetString("MonitorForm_31_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_32_EN {
            get {
                return ResourceManager.GetString("MonitorForm_32_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_32_JP {
            get {
                return ResourceManager.GetString("MonitorForm_32_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_33_EN {
            get {
                return ResourceManager.GetString("MonitorForm_33_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_33_JP {
            get {
                return ResourceManager.GetString("MonitorForm_33_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_34_EN {
            get {
                return ResourceManager.GetString("MonitorForm_34_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_34_JP {
            get {
                return ResourceManager.GetString("MonitorForm_34_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_35_EN {
            get {
                return ResourceManager.GetString("MonitorForm_35_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_35_JP {
            get {
                return ResourceManager.GetString("MonitorForm_35_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_36_EN {
            get {
                return ResourceManager.GetString("MonitorForm_36_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_36_JP {
            get {
                return ResourceManager.GetString("MonitorForm_36_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_37_EN {
            get {
                return ResourceManager.GetString("MonitorForm_37_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_37_JP {
            get {
                return ResourceManager.GetString("MonitorForm_37_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_38_EN {
            get {
                return ResourceManager.GetString("MonitorForm_38_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_38_JP {
            get {
                return ResourceManager.GetString("MonitorForm_38_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_39_EN {
            get {
                return ResourceManager.GetString("MonitorForm_39_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_39_JP {
            get {
                return ResourceManager.GetString("MonitorForm_39_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_4_EN {
            get {
                return ResourceManager.GetString("MonitorForm_4_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_4_JP {
            get {
                return ResourceManager.GetString("MonitorForm_4_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_40_EN {
            get {
                return ResourceManager.GetString("MonitorForm_40_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_40_JP {
            get {
                return ResourceManager.GetString("MonitorForm_40_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_41_EN {
            get {
                return ResourceManager.GetString("MonitorForm_41_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_41_JP {
            get {
                return ResourceManager.GetString("MonitorForm_41_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_42_EN {
            get {
                return ResourceManager.GetString("MonitorForm_42_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_42_JP {
            get {
                return ResourceManager.GetString("MonitorForm_42_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_43_EN {
            get {
                return ResourceManager.GetString("MonitorForm_43_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_43_JP {
            get {
                return ResourceManager.GetString("MonitorForm_43_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_44_EN {
            get {
                return ResourceManager.GetString("MonitorForm_44_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_44_JP {
            get {
                return ResourceManager.GetString("MonitorForm_44_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_45_EN {
            get {
                return ResourceManager.GetString("MonitorForm_45_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_45_JP {
            get {
                return ResourceManager.GetString("MonitorForm_45_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_46_EN {
            get {
                return ResourceManager.GetString("MonitorForm_46_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_46_JP {
            get {
                return ResourceManager.GetString("MonitorForm_46_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_47_EN {
            get {
                return ResourceManager.GetString("MonitorForm_47_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_47_JP {
            get {
                return ResourceManager.GetString("MonitorForm_47_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_48_EN {
            get {
                return ResourceManager.GetString("MonitorForm_48_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_48_JP {
            get {
                return ResourceManager.GetString("MonitorForm_48_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_49_EN {
            get {
                return ResourceManager.GetString("MonitorForm_49_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_49_JP {
            get {
                return ResourceManager.GetString("MonitorForm_49_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_5_EN {
            get {
                return ResourceManager.GetString("MonitorForm_5_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_5_JP {
            get {
                return ResourceManager.GetString("MonitorForm_5_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_50_EN {
            get {
                return ResourceManager.GetString("MonitorForm_50_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_50_JP {
            get {
                return ResourceManager.GetString("MonitorForm_50_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_51_EN {
            get {
                return ResourceManager.GetString("MonitorForm_51_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_51_JP {
            get {
                return ResourceManager.GetString("MonitorForm_51_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_52_EN {
            get {
                return ResourceManager.GetString("MonitorForm_52_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_52_JP {
            get {
                return ResourceManager.GetString("MonitorForm_52_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_53_EN {
            get {
                return ResourceManager.GetString("MonitorForm_53_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_53_JP {
            get {
                return ResourceManager.GetString("MonitorForm_53_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_54_EN {
            get {
                return ResourceManager.GetString("MonitorForm_54_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_54_JP {
            get {
                return ResourceManager.GetString("MonitorForm_54_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_55_EN {
            get {
                return ResourceManager.GetString("MonitorForm_55_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_55_JP {
            get {
                return ResourceManager.GetString("MonitorForm_55_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_56_EN {
            get {
                return ResourceManager.GetString("MonitorForm_56_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_56_JP {
            get {
                return ResourceManager.GetString("MonitorForm_56_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_57_EN {
            get {
                return ResourceManager.GetString("MonitorForm_57_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_57_JP {
            get {
                return ResourceManager.GetString("MonitorForm_57_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_58_EN {
            get {
                return ResourceManager.GetString("MonitorForm_58_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_58_JP {
            get {
                return ResourceManager.GetString("MonitorForm_58_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_59_EN {
            get {
                return ResourceManager.GetString("MonitorForm_59_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_59_JP {
            get {
                return ResourceManager.GetString("MonitorForm_59_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_6_EN {
            get {
                return ResourceManager.GetString("MonitorForm_6_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_6_JP {
            get {
                return ResourceManager.GetString("MonitorForm_6_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_60_EN {
            get {
                return ResourceManager.GetString("MonitorForm_60_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_60_JP {
            get {
                return ResourceManager.GetString("MonitorForm_60_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_61_EN {
            get {
                return ResourceManager.GetString("MonitorForm_61_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_61_JP {
            get {
                return ResourceManager.GetString("MonitorForm_61_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_7_EN {
            get {
                return ResourceManager.GetString("MonitorForm_7_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_7_JP {
            get {
                return ResourceManager.GetString("MonitorForm_7_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_8_EN {
            get {
                return ResourceManager.GetString("MonitorForm_8_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_8_JP {
            get {
                return ResourceManager.GetString("MonitorForm_8_JP", resourceCulture);
            }
        }
        
        internal static string MonitorForm_9_EN {
            get {
                return ResourceManager.GetString("MonitorForm_9_EN", resourceCulture);
            }
        }
        
        internal static string MonitorForm_9_JP {
            get {
                return ResourceManager.GetString("MonitorForm_9_JP", resourceCulture);
            }
        }
        
        internal static string ToolLifeResetEnabledForm_1_EN {
            get {
                return ResourceManager.GetString("ToolLifeResetEnabledForm_1_EN", resourceCulture);
            }
        }
        
        internal static string ToolLifeResetEnabledForm_1_JP {
            get {
                return ResourceManager.GetString("ToolLifeResetEnabledForm_1_JP", resourceCulture);
            }
        }
        
        internal static string ToolLifeResetEnabledForm_2_EN {
            get {
                return ResourceManager.GetString("ToolLifeResetEnabledForm_2_EN", resourceCulture);
            }
        }
        
        internal static string ToolLifeResetEnabledForm_2_JP {
            get {
                return ResourceManager.GetString("ToolLifeResetEnabledForm_2_JP", resourceCulture);
            }
        }
        
        internal static string ToolLifeResetEnabledForm_3_EN {
            get {
                return ResourceManager.GetString("ToolLifeResetEnabledForm_3_EN", resourceCulture);
            }
        }
        
        internal static string ToolLifeResetEnabledForm_3_JP {
            get {
                return ResourceManager.GetString("ToolLifeResetEnabledForm_3_JP", resourceCulture);
            }
        }
        
        internal static string ToolLifeResetEnabledForm_4_EN {
            get {
                return ResourceManager.GetString("ToolLifeResetEnabledForm_4_EN", resourceCulture);
            }
        }
        
        internal static string ToolLifeResetEnabledForm_4_JP {
            get {
                return ResourceManager.GetString("ToolLifeResetEnabledForm_4_JP", resourceCulture);
            }
        }
        
        internal static string ToolLifeResetEnabledForm_5_EN {
            get {
                return ResourceManager.GetString("ToolLifeResetEnabledForm_5_EN", resourceCulture);
            }
        }
        
        internal static string ToolLifeResetEnabledForm_5_JP {
            get {
                return ResourceManager.GetString("ToolLifeResetEnabledForm_5_JP", resourceCulture);
            }
        }
        
        internal static string ToolLifeResetEnabledForm_6_EN {
            get {
                return ResourceManager.GetString("ToolLifeResetEnabledForm_6_EN", resourceCulture);
            }
        }
        
        internal static string ToolLifeResetEnabledForm_6_JP {
            get {
                return ResourceManager.GetString("ToolLifeResetEnabledForm_6_JP", resourceCulture);
            }
        }
        
        internal static string ToolLifeValueConfigForm_1_EN {
            get {
                return ResourceManager.GetString("ToolLifeValueConfigForm_1_EN", resourceCulture);
            }
        }
        
        internal static string ToolLifeValueConfigForm_1_JP {
            get {
                return ResourceManager.GetString("ToolLifeValueConfigForm_1_JP", resourceCulture);
            }
        }
        
        internal static string ToolLifeValueConfigForm_10_EN {
            get {
                return ResourceManager.GetString("ToolLifeValueConfigForm_10_EN", resourceCulture);
            }
        }
        
        internal static string ToolLifeValueConfigForm_10_JP {
            get {
                return ResourceManager.GetString("ToolLifeValueConfigForm_10_JP", resourceCulture);
            }
        }
        
        internal static string ToolLifeValueConfigForm_2_EN {
            get {
                return ResourceManager.GetString("ToolLifeValueConfigForm_2_EN", resourceCulture);
            }
        }
        
        internal static string ToolLifeValueConfigForm_2_JP {
            get {
                return ResourceManager.GetString("ToolLifeValueConfigForm_2_JP", resourceCulture);
            }
        }
        
        internal static string ToolLifeValueConfigForm_3_EN {
            get {
                return ResourceManager.GetString("ToolLifeValueConfigForm_3_EN", resourceCulture);
            }
        }
        
        internal static string ToolLifeValueConfigForm_3_JP {
            get {
                return ResourceManager.GetString("ToolLifeValueConfigForm_3_JP", resourceCulture);
            }
        }
        
        internal static string ToolLifeValueConfigForm_4_EN {
            get {
                return ResourceManager.GetString("ToolLifeValueConfigForm_4_EN", resourceCulture);
            }
        }
        
        internal static string ToolLifeValueConfigForm_4_JP {
            get {
                return ResourceManager.GetString("ToolLifeValueConfigForm_4_JP", resourceCulture);
            }
        }
        
        internal static string ToolLifeValueConfigForm_5_EN {
            get {
                return ResourceManager.GetString("ToolLifeValueConfigForm_5_EN", resourceCulture);
            }
        }
        
        internal static string ToolLifeValueConfigForm_5_JP {
            get {
                return ResourceManager.GetString("ToolLifeValueConfigForm_5_JP", resourceCulture);
            }
        }
        
        internal static string ToolLifeValueConfigForm_6_EN {
            get {
                return ResourceManager.GetString("ToolLifeValueConfigForm_6_EN", resourceCulture);
            }
        }
        
        internal static string ToolLifeValueConfigForm_6_JP {
            get {
                return ResourceManager.GetString("ToolLifeValueConfigForm_6_JP", resourceCulture);
            }
        }
        
        internal static string ToolLifeValueConfigForm_7_EN {
            get {
                return ResourceManager.GetString("ToolLifeValueConfigForm_7_EN", resourceCulture);
            }
        }
        
        internal static string ToolLifeValueConfigForm_7_JP {
            get {
                return ResourceManager.GetString("ToolLifeValueConfigForm_7_JP", resourceCulture);
            }
        }
        
        internal static string ToolLifeValueConfigForm_8_EN {
            get {
                return ResourceManager.GetString("ToolLifeValueConfigForm_8_EN", resourceCulture);
            }
        }
        
        internal static string ToolLifeValueConfigForm_8_JP {
            get {
                return ResourceManager.GetString("ToolLifeValueConfigForm_8_JP", resourceCulture);
            }
        }
        
        internal static string ToolLifeValueConfigForm_9_EN {
            get {
                return ResourceManager.GetString("ToolLifeValueConfigForm_9_EN", resourceCulture);
            }
        }
        
        internal static string ToolLifeValueConfigForm_9_JP {
            get {
                return ResourceManager.GetString("ToolLifeValueConfigForm_9_JP", resourceCulture);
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
