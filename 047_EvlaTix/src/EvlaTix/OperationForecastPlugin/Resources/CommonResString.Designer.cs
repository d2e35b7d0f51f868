namespace EvlaTix.OperationForecastPlugin.Resources {
    /// <summary>
    ///   指定された型の強く型付けされたリソース クラスです。
    /// </summary>
    // このクラスは StronglyTypedResourceBuilder クラスが
    // ResGen または Visual Studio のようなツールを使用して自動生成されました。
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
        ///   このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("EvlaTix.OperationForecastPlugin.Resources.CommonResString", typeof(CommonResString).Assembly);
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
        
        internal static string DisplaySettingForm_1_EN {
            get {
                return ResourceManager.GetString("DisplaySettingForm_1_EN", resourceCulture);
            }
        }
        
        internal static string DisplaySettingForm_1_JP {
            get {
                return ResourceManager.GetString("DisplaySettingForm_1_JP", resourceCulture);
            }
        }
        
        internal static string DisplaySettingForm_10_EN {
            get {
                return ResourceManager.GetString("DisplaySettingForm_10_EN", resourceCulture);
            }
        }
        
        internal static string DisplaySettingForm_10_JP {
            get {
                return ResourceManager.GetString("DisplaySettingForm_10_JP", resourceCulture);
            }
        }
        
        internal static string DisplaySettingForm_2_EN {
            get {
                return ResourceManager.GetString("DisplaySettingForm_2_EN", resourceCulture);
            }
        }
        
        internal static string DisplaySettingForm_2_JP {
            get {
                return ResourceManager.GetString("DisplaySettingForm_2_JP", resourceCulture);
            }
        }
        
        internal static string DisplaySettingForm_3_EN {
            get {
                return ResourceManager.GetString("DisplaySettingForm_3_EN", resourceCulture);
            }
        }
        
        internal static string DisplaySettingForm_3_JP {
            get {
                return ResourceManager.GetString("DisplaySettingForm_3_JP", resourceCulture);
            }
        }
        
        internal static string DisplaySettingForm_4_EN {
            get {
                return ResourceManager.GetString("DisplaySettingForm_4_EN", resourceCulture);
            }
        }
        
        internal static string DisplaySettingForm_4_JP {
            get {
                return ResourceManager.GetString("DisplaySettingForm_4_JP", resourceCulture);
            }
        }
        
        internal static string DisplaySettingForm_5_EN {
            get {
                return ResourceManager.GetString("DisplaySettingForm_5_EN", resourceCulture);
            }
        }
        
        internal static string DisplaySettingForm_5_JP {
            get {
                return ResourceManager.GetString("DisplaySettingForm_5_JP", resourceCulture);
            }
        }
        
        internal static string DisplaySettingForm_6_EN {
            get {
                return ResourceManager.GetString("DisplaySettingForm_6_EN", resourceCulture);
            }
        }
        
        internal static string DisplaySettingForm_6_JP {
            get {
                return ResourceManager.GetString("DisplaySettingForm_6_JP", resourceCulture);
            }
        }
        
        internal static string DisplaySettingForm_7_EN {
            get {
                return ResourceManager.GetString("DisplaySettingForm_7_EN", resourceCulture);
            }
        }
        
        internal static string DisplaySettingForm_7_JP {
            get {
                return ResourceManager.GetString("DisplaySettingForm_7_JP", resourceCulture);
            }
        }
        
        internal static string DisplaySettingForm_8_EN {
            get {
                return ResourceManager.GetString("DisplaySettingForm_8_EN", resourceCulture);
            }
        }
        
        internal static string DisplaySettingForm_8_JP {
            get {
                return ResourceManager.GetString("DisplaySettingForm_8_JP", resourceCulture);
            }
        }
        
        internal static string DisplaySettingForm_9_EN {
            get {
                return ResourceManager.GetString("DisplaySettingForm_9_EN", resourceCulture);
            }
        }

        internal static string DisplaySettingForm_9_JP {
            get {
                return ResourceManager.GetString("DisplaySettingForm_9_JP", resourceCulture);
            }
        }
        
        internal static string IMcStateCtrl_1_EN {
            get {
                return ResourceManager.GetString("IMcStateCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string IMcStateCtrl_1_JP {
            get {
                return ResourceManager.GetString("IMcStateCtrl_1_JP", resourceCulture);
            }
        }
        
        internal static string IMcStateCtrl_2_EN {
            get {
                return ResourceManager.GetString("IMcStateCtrl_2_EN", resourceCulture);
            }
        }
        
        internal static string IMcStateCtrl_2_JP {
            get {
                return ResourceManager.GetString("IMcStateCtrl_2_JP", resourceCulture);
            }
        }
        
        internal static string IMcStateCtrl_3_EN {
            get {
                return ResourceManager.GetString("IMcStateCtrl_3_EN", resourceCulture);
            }
        }
        
        internal static string IMcStateCtrl_3_JP {
            get {
                return ResourceManager.GetString("IMcStateCtrl_3_JP", resourceCulture);
            }
        }

        internal static string IMcStateCtrl_4_EN {
            get {
                return ResourceManager.GetString("IMcStateCtrl_4_EN", resourceCulture);
            }
        }

        internal static string IMcStateCtrl_4_JP {
            get {
                return ResourceManager.GetString("IMcStateCtrl_4_JP", resourceCulture);
            }
        }

        internal static string IMcStateCtrl_5_EN {
            get {
                return ResourceManager.GetString("IMcStateCtrl_5_EN", resourceCulture);
            }
        }

        internal static string IMcStateCtrl_5_JP {
            get {
                return ResourceManager.GetString("IMcStateCtrl_5_JP", resourceCulture);
            }
        }
        
        internal static string IMcStateCtrl_6_EN {
            get {
                return ResourceManager.GetString("IMcStateCtrl_6_EN", resourceCulture);
            }
        }
        
        internal static string IMcStateCtrl_6_JP {
            get {
                return ResourceManager.GetString("IMcStateCtrl_6_JP", resourceCulture);
            }
        }
        
        internal static string IMcStateCtrl_7_EN {
            get {
                return ResourceManager.GetString("IMcStateCtrl_7_EN", resourceCulture);
            }
        }
        
        internal static string IMcStateCtrl_7_JP {
            get {
                return ResourceManager.GetString("IMcStateCtrl_7_JP", resourceCulture);
            }
        }
        
        internal static string McStateCompactCtl_1_EN {
            get {
                return ResourceManager.GetString("McStateCompactCtl_1_EN", resourceCulture);
            }
        }
        
        internal static string McStateCompactCtl_1_JP {
            get {
                return ResourceManager.GetString("McStateCompactCtl_1_JP", resourceCulture);
            }
        }
        
        internal static string McStateCompactCtl_2_EN {
            get {
                return ResourceManager.GetString("McStateCompactCtl_2_EN", resourceCulture);
            }
        }
        
        internal static string McStateCompactCtl_2_JP {
            get {
                return ResourceManager.GetString("McStateCompactCtl_2_JP", resourceCulture);
            }
        }
        
        internal static string McStateCompactCtl_3_EN {
            get {
                return ResourceManager.GetString("McStateCompactCtl_3_EN", resourceCulture);
            }
        }
        
        internal static string McStateCompactCtl_3_JP {
            get {
                return ResourceManager.GetString("McStateCompactCtl_3_JP", resourceCulture);
            }
        }
        
        internal static string McStateCompactCtl_4_EN {
            get {
                return ResourceManager.GetString("McStateCompactCtl_4_EN", resourceCulture);
            }
        }
        
        internal static string McStateCompactCtl_4_JP {
            get {
                return ResourceManager.GetString("McStateCompactCtl_4_JP", resourceCulture);
            }
        }
        
        internal static string McStateCompactCtl_5_EN {
            get {
                return ResourceManager.GetString("McStateCompactCtl_5_EN", resourceCulture);
            }
        }
        
        internal static string McStateCompactCtl_5_JP {
            get {
                return ResourceManager.GetString("McStateCompactCtl_5_JP", resourceCulture);
            }
        }
        
        internal static string McStateCompactCtl_6_EN {
            get {
                return ResourceManager.GetString("McStateCompactCtl_6_EN", resourceCulture);
            }
        }
        
        internal static string McStateCompactCtl_6_JP {
            get {
                return ResourceManager.GetString("McStateCompactCtl_6_JP", resourceCulture);
            }
        }
        
        internal static string McStateCompactCtl_7_EN {
            get {
                return ResourceManager.GetString("McStateCompactCtl_7_EN", resourceCulture);
            }
        }
        
        internal static string McStateCompactCtl_7_JP {
            get {
                return ResourceManager.GetString("McStateCompactCtl_7_JP", resourceCulture);
            }
        }
        
        internal static string McStateCompactCtl_8_EN {
            get {
                return ResourceManager.GetString("McStateCompactCtl_8_EN", resourceCulture);
            }
        }
        
        internal static string McStateCompactCtl_8_JP {
            get {
                return ResourceManager.GetString("McStateCompactCtl_8_JP", resourceCulture);
            }
        }
        
        internal static string McStateCtl_1_EN {
            get {
                return ResourceManager.GetString("McStateCtl_1_EN", resourceCulture);
            }
        }
        
        internal static string McStateCtl_1_JP {
            get {
                return ResourceManager.GetString("McStateCtl_1_JP", resourceCulture);
            }
        }
        
        internal static string McStateCtl_10_EN {
            get {
                return ResourceManager.GetString("McStateCtl_10_EN", resourceCulture);
            }
        }
        
        internal static string McStateCtl_10_JP {
            get {
                return ResourceManager.GetString("McStateCtl_10_JP", resourceCulture);
            }
        }
        
        internal static string McStateCtl_11_EN {
            get {
                return ResourceManager.GetString("McStateCtl_11_EN", resourceCulture);
            }
        }
        
        internal static string McStateCtl_11_JP {
            get {
                return ResourceManager.GetString("McStateCtl_11_JP", resourceCulture);
            }
        }
        
        internal static string McStateCtl_12_EN {
            get {
                return ResourceManager.GetString("McStateCtl_12_EN", resourceCulture);
            }
        }
        
        internal static string McStateCtl_12_JP {
            get {
                return ResourceManager.GetString("McStateCtl_12_JP", resourceCulture);
            }
        }
        
        internal static string McStateCtl_13_EN {
            get {
                return ResourceManager.GetString("McStateCtl_13_EN", resourceCulture);
            }
        }
        
        internal static string McStateCtl_13_JP {
            get {
                return ResourceManager.GetString("McStateCtl_13_JP", resourceCulture);
            }
        }
        
        internal static string McStateCtl_14_EN {
            get {
                return ResourceManager.GetString("McStateCtl_14_EN", resourceCulture);
            }
        }
        
        internal static string McStateCtl_14_JP {
            get {
                return ResourceManager.GetString("McStateCtl_14_JP", resourceCulture);
            }
        }
        
        internal static string McStateCtl_15_EN {
            get {
                return ResourceManager.GetString("McStateCtl_15_EN", resourceCulture);
            }
        }
        
        internal static string McStateCtl_15_JP {
            get {
                return ResourceManager.GetString("McStateCtl_15_JP", resourceCulture);
            }
        }
        
        internal static string McStateCtl_16_EN {
            get {
                return ResourceManager.GetString("McStateCtl_16_EN", resourceCulture);
            }
        }
        
        internal static string McStateCtl_16_JP {
            get {
                return ResourceManager.GetString("McStateCtl_16_JP", resourceCulture);
            }
        }
        
        internal static string McStateCtl_2_EN {
            get {
                return ResourceManager.GetString("McStateCtl_2_EN", resourceCulture);
            }
        }
        
        internal static string McStateCtl_2_JP {
            get {
                return ResourceManager.GetString("McStateCtl_2_JP", resourceCulture);
            }
        }
        
        internal static string McStateCtl_3_EN {
            get {
                return ResourceManager.GetString("McStateCtl_3_EN", resourceCulture);
            }
        }
        
        internal static string McStateCtl_3_JP {
            get {
                return ResourceManager.GetString("McStateCtl_3_JP", resourceCulture);
            }
        }
        
        internal static string McStateCtl_4_EN {
            get {
                return ResourceManager.GetString("McStateCtl_4_EN", resourceCulture);
            }
        }
        
        internal static string McStateCtl_4_JP {
            get {
                return ResourceManager.GetString("McStateCtl_4_JP", resourceCulture);
            }
        }
        
        internal static string McStateCtl_5_EN {
            get {
                return ResourceManager.GetString("McStateCtl_5_EN", resourceCulture);
            }
        }
        
        internal static string McStateCtl_5_JP {
            get {
                return ResourceManager.GetString("McStateCtl_5_JP", resourceCulture);
            }
        }
        
        internal static string McStateCtl_6_EN {
            get {
                return ResourceManager.GetString("McStateCtl_6_EN", resourceCulture);
            }
        }
        
        internal static string McStateCtl_6_JP {
            get {
                return ResourceManager.GetString("McStateCtl_6_JP", resourceCulture);
            }
        }
        
        internal static string McStateCtl_7_EN {
            get {
                return ResourceManager.GetString("McStateCtl_7_EN", resourceCulture);
            }
        }
        
        internal static string McStateCtl_7_JP {
            get {
                return ResourceManager.GetString("McStateCtl_7_JP", resourceCulture);
            }
        }
        
        internal static string McStateCtl_8_EN {
            get {
                return ResourceManager.GetString("McStateCtl_8_EN", resourceCulture);
            }
        }
        
        internal static string McStateCtl_8_JP {
            get {
                return ResourceManager.GetString("McStateCtl_8_JP", resourceCulture);
            }
        }
        
        internal static string McStateCtl_9_EN {
            get {
                return ResourceManager.GetString("McStateCtl_9_EN", resourceCulture);
            }
        }
        
        internal static string McStateCtl_9_JP {
            get {
                return ResourceManager.GetString("McStateCtl_9_JP", resourceCulture);
            }
        }
        
        internal static string McStateItemType_1_EN {
            get {
                return ResourceManager.GetString("McStateItemType_1_EN", resourceCulture);
            }
        }
        
        internal static string McStateItemType_1_JP {
            get {
                return ResourceManager.GetString("McStateItemType_1_JP", resourceCulture);
            }
        }
        
        internal static string McStateItemType_2_EN {
            get {
                return ResourceManager.GetString("McStateItemType_2_EN", resourceCulture);
            }
        }
        
        internal static string McStateItemType_2_JP {
            get {
                return ResourceManager.GetString("McStateItemType_2_JP", resourceCulture);
            }
        }
        
        internal static string McStateItemType_3_EN {
            get {
                return ResourceManager.GetString("McStateItemType_3_EN", resourceCulture);
            }
        }
        
        internal static string McStateItemType_3_JP {
            get {
                return ResourceManager.GetString("McStateItemType_3_JP", resourceCulture);
            }
        }
        
        internal static string McStateItemType_4_EN {
            get {
                return ResourceManager.GetString("McStateItemType_4_EN", resourceCulture);
            }
        }
        
        internal static string McStateItemType_4_JP {
            get {
                return ResourceManager.GetString("McStateItemType_4_JP", resourceCulture);
            }
        }
        
        internal static string McStateItemType_5_EN {
            get {
                return ResourceManager.GetString("McStateItemType_5_EN", resourceCulture);
            }
        }
        
        internal static string McStateItemType_5_JP {
            get {
                return ResourceManager.GetString("McStateItemType_5_JP", resourceCulture);
            }
        }
        
        internal static string McStateItemType_6_EN {
            get {
                return ResourceManager.GetString("McStateItemType_6_EN", resourceCulture);
            }
        }
        
        internal static string McStateItemType_6_JP {
            get {
                return ResourceManager.GetString("McStateItemType_6_JP", resourceCulture);
            }
        }
        
        internal static string McStateItemType_7_EN {
            get {
                return ResourceManager.GetString("McStateItemType_7_EN", resourceCulture);
            }
        }
        
        internal static string McStateItemType_7_JP {
            get {
                return ResourceManager.GetString("McStateItemType_7_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_1_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_1_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_1_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_1_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_10_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_10_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_10_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_10_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_11_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_11_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_11_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_11_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_12_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_12_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_12_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_12_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_13_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_13_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_13_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_13_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_14_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_14_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_14_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_14_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_15_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_15_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_15_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_15_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_16_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_16_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_16_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_16_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_17_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_17_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_17_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_17_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_18_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_18_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_18_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_18_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_19_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_19_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_19_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_19_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_2_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_2_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_2_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_2_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_20_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_20_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_20_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_20_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_21_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_21_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_21_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_21_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_22_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_22_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_22_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_22_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_23_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_23_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_23_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_23_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_24_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_24_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_24_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_24_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_25_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_25_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_25_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_25_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_26_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_26_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_26_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_26_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_27_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_27_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_27_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_27_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_28_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_28_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_28_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_28_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_29_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_29_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_29_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_29_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_3_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_3_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_3_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_3_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_30_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_30_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_30_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_30_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_31_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_31_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_31_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_31_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_32_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_32_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_32_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_32_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_33_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_33_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_33_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_33_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_34_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_34_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_34_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_34_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_35_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_35_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_35_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_35_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_36_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_36_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_36_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_36_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_37_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_37_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_37_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_37_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_38_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_38_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_38_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_38_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_39_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_39_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_39_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_39_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_4_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_4_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_4_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_4_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_40_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_40_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_40_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_40_JP", resourceCulture);
            }
        }

        internal static string ModelEditForm_41_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_41_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_41_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_41_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_42_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_42_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_42_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_42_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_43_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_43_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_43_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_43_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_44_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_44_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_44_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_44_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_45_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_45_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_45_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_45_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_46_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_46_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_46_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_46_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_47_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_47_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_47_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_47_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_5_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_5_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_5_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_5_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_6_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_6_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_6_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_6_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_7_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_7_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_7_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_7_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_8_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_8_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditForm_8_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_8_JP", resourceCulture);
            }
        }

        internal static string ModelEditForm_9_EN {
            get {
                return ResourceManager.GetString("ModelEditForm_9_EN", resourceCulture);
            }
        }

        internal static string ModelEditForm_9_JP {
            get {
                return ResourceManager.GetString("ModelEditForm_9_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditFormVM_1_EN {
            get {
                return ResourceManager.GetString("ModelEditFormVM_1_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditFormVM_1_JP {
            get {
                return ResourceManager.GetString("ModelEditFormVM_1_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditFormVM_2_EN {
            get {
                return ResourceManager.GetString("ModelEditFormVM_2_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditFormVM_2_JP {
            get {
                return ResourceManager.GetString("ModelEditFormVM_2_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditFormVM_3_EN {
            get {
                return ResourceManager.GetString("ModelEditFormVM_3_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditFormVM_3_JP {
            get {
                return ResourceManager.GetString("ModelEditFormVM_3_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditFormVM_4_EN {
            get {
                return ResourceManager.GetString("ModelEditFormVM_4_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditFormVM_4_JP {
            get {
                return ResourceManager.GetString("ModelEditFormVM_4_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditSeq_1_EN {
            get {
                return ResourceManager.GetString("ModelEditSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditSeq_1_JP {
            get {
                return ResourceManager.GetString("ModelEditSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditSeq_10_EN {
            get {
                return ResourceManager.GetString("ModelEditSeq_10_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditSeq_10_JP {
            get {
                return ResourceManager.GetString("ModelEditSeq_10_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditSeq_11_EN {
            get {
                return ResourceManager.GetString("ModelEditSeq_11_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditSeq_11_JP {
            get {
                return ResourceManager.GetString("ModelEditSeq_11_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditSeq_12_EN {
            get {
                return ResourceManager.GetString("ModelEditSeq_12_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditSeq_12_JP {
            get {
                return ResourceManager.GetString("ModelEditSeq_12_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditSeq_13_EN {
            get {
                return ResourceManager.GetString("ModelEditSeq_13_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditSeq_13_JP {
            get {
                return ResourceManager.GetString("ModelEditSeq_13_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditSeq_14_EN {
            get {
                return ResourceManager.GetString("ModelEditSeq_14_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditSeq_14_JP {
            get {
                return ResourceManager.GetString("ModelEditSeq_14_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditSeq_15_EN {
            get {
                return ResourceManager.GetString("ModelEditSeq_15_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditSeq_15_JP {
            get {
                return ResourceManager.GetString("ModelEditSeq_15_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditSeq_16_EN {
            get {
                return ResourceManager.GetString("ModelEditSeq_16_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditSeq_16_JP {
            get {
                return ResourceManager.GetString("ModelEditSeq_16_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditSeq_2_EN {
            get {
                return ResourceManager.GetString("ModelEditSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditSeq_2_JP {
            get {
                return ResourceManager.GetString("ModelEditSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditSeq_3_EN {
            get {
                return ResourceManager.GetString("ModelEditSeq_3_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditSeq_3_JP {
            get {
                return ResourceManager.GetString("ModelEditSeq_3_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditSeq_4_EN {
            get {
                return ResourceManager.GetString("ModelEditSeq_4_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditSeq_4_JP {
            get {
                return ResourceManager.GetString("ModelEditSeq_4_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditSeq_5_EN {
            get {
                return ResourceManager.GetString("ModelEditSeq_5_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditSeq_5_JP {
            get {
                return ResourceManager.GetString("ModelEditSeq_5_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditSeq_6_EN {
            get {
                return ResourceManager.GetString("ModelEditSeq_6_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditSeq_6_JP {
            get {
                return ResourceManager.GetString("ModelEditSeq_6_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditSeq_7_EN {
            get {
                return ResourceManager.GetString("ModelEditSeq_7_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditSeq_7_JP {
            get {
                return ResourceManager.GetString("ModelEditSeq_7_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditSeq_8_EN {
            get {
                return ResourceManager.GetString("ModelEditSeq_8_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditSeq_8_JP {
            get {
                return ResourceManager.GetString("ModelEditSeq_8_JP", resourceCulture);
            }
        }
        
        internal static string ModelEditSeq_9_EN {
            get {
                return ResourceManager.GetString("ModelEditSeq_9_EN", resourceCulture);
            }
        }
        
        internal static string ModelEditSeq_9_JP {
            get {
                return ResourceManager.GetString("ModelEditSeq_9_JP", resourceCulture);
            }
        }
        
        internal static string NextOperationCtl_1_EN {
            get {
                return ResourceManager.GetString("NextOperationCtl_1_EN", resourceCulture);
            }
        }
        
        internal static string NextOperationCtl_1_JP {
            get {
                return ResourceManager.GetString("NextOperationCtl_1_JP", resourceCulture);
            }
        }
        
        internal static string NextOperationCtl_2_EN {
            get {
                return ResourceManager.GetString("NextOperationCtl_2_EN", resourceCulture);
            }
        }
        
        internal static string NextOperationCtl_2_JP {
            get {
                return ResourceManager.GetString("NextOperationCtl_2_JP", resourceCulture);
            }
        }
        
        internal static string NextOperationCtl_3_EN {
            get {
                return ResourceManager.GetString("NextOperationCtl_3_EN", resourceCulture);
            }
        }
        
        internal static string NextOperationCtl_3_JP {
            get {
                return ResourceManager.GetString("NextOperationCtl_3_JP", resourceCulture);
            }
        }
        
        internal static string NextOperationCtl_4_EN {
            get {
                return ResourceManager.GetString("NextOperationCtl_4_EN", resourceCulture);
            }
        }
        
        internal static string NextOperationCtl_4_JP {
            get {
                return ResourceManager.GetString("NextOperationCtl_4_JP", resourceCulture);
            }
        }
        
        internal static string NextOperationCtl_5_EN {
            get {
                return ResourceManager.GetString("NextOperationCtl_5_EN", resourceCulture);
            }
        }
        
        internal static string NextOperationCtl_5_JP {
            get {
                return ResourceManager.GetString("NextOperationCtl_5_JP", resourceCulture);
            }
        }
        
        internal static string NextOperationCtl_6_EN {
            get {
                return ResourceManager.GetString("NextOperationCtl_6_EN", resourceCulture);
            }
        }
        
        internal static string NextOperationCtl_6_JP {
            get {
                return ResourceManager.GetString("NextOperationCtl_6_JP", resourceCulture);
            }
        }
        
        internal static string NextOperationCtl_7_EN {
            get {
                return ResourceManager.GetString("NextOperationCtl_7_EN", resourceCulture);
            }
        }
        
        internal static string NextOperationCtl_7_JP {
            get {
                return ResourceManager.GetString("NextOperationCtl_7_JP", resourceCulture);
            }
        }
        
        internal static string OperationForecastForm_1_EN {
            get {
                return ResourceManager.GetString("OperationForecastForm_1_EN", resourceCulture);
            }
        }
        
        internal static string OperationForecastForm_1_JP {
            get {
                return ResourceManager.GetString("OperationForecastForm_1_JP", resourceCulture);
            }
        }
        
        internal static string OperationForecastForm_10_EN {
            get {
                return ResourceManager.GetString("OperationForecastForm_10_EN", resourceCulture);
            }
        }
        
        internal static string OperationForecastForm_10_JP {
            get {
                return ResourceManager.GetString("OperationForecastForm_10_JP", resourceCulture);
            }
        }
        
        internal static string OperationForecastForm_11_EN {
            get {
                return ResourceManager.GetString("OperationForecastForm_11_EN", resourceCulture);
            }
        }
        
        internal static string OperationForecastForm_11_JP {
            get {
                return ResourceManager.GetString("OperationForecastForm_11_JP", resourceCulture);
            }
        }
        
        internal static string OperationForecastForm_12_EN {
            get {
                return ResourceManager.GetString("OperationForecastForm_12_EN", resourceCulture);
            }
        }
        
        internal static string OperationForecastForm_12_JP {
            get {
                return ResourceManager.GetString("OperationForecastForm_12_JP", resourceCulture);
            }
        }
        
        internal static string OperationForecastForm_13_EN {
            get {
                return ResourceManager.GetString("OperationForecastForm_13_EN", resourceCulture);
            }
        }
        
        internal static string OperationForecastForm_13_JP {
            get {
                return ResourceManager.GetString("OperationForecastForm_13_JP", resourceCulture);
            }
        }

        internal static string OperationForecastForm_14_EN {
            get {
                return ResourceManager.GetString("OperationForecastForm_14_EN", resourceCulture);
            }
        }

        internal static string OperationForecastForm_14_JP {
            get {
                return ResourceManager.GetString("OperationForecastForm_14_JP", resourceCulture);
            }
        }

        internal static string OperationForecastForm_15_EN {
            get {
                return ResourceManager.GetString("OperationForecastForm_15_EN", resourceCulture);
            }
        }

        internal static string OperationForecastForm_15_JP {
            get {
                return ResourceManager.GetString("OperationForecastForm_15_JP", resourceCulture);
            }
        }

        internal static string OperationForecastForm_16_EN {
            get {
                return ResourceManager.GetString("OperationForecastForm_16_EN", resourceCulture);
            }
        }

        internal static string OperationForecastForm_16_JP {
            get {
                return ResourceManager.GetString("OperationForecastForm_16_JP", resourceCulture);
            }
        }

        internal static string OperationForecastForm_17_EN {
            get {
                return ResourceManager.GetString("OperationForecastForm_17_EN", resourceCulture);
            }
        }

        internal static string OperationForecastForm_17_JP {
            get {
                return ResourceManager.GetString("OperationForecastForm_17_JP", resourceCulture);
            }
        }
        
        internal static string OperationForecastForm_18_EN {
            get {
                return ResourceManager.GetString("OperationForecastForm_18_EN", resourceCulture);
            }
        }
        
        internal static string OperationForecastForm_18_JP {
            get {
                return ResourceManager.GetString("OperationForecastForm_18_JP", resourceCulture);
            }
        }
        
        internal static string OperationForecastForm_19_EN {
            get {
                return ResourceManager.GetString("OperationForecastForm_19_EN", resourceCulture);
            }
        }
        
        internal static string OperationForecastForm_19_JP {
            get {
                return ResourceManager.GetString("OperationForecastForm_19_JP", resourceCulture);
            }
        }
        
        internal static string OperationForecastForm_2_EN {
            get {
                return ResourceManager.GetString("OperationForecastForm_2_EN", resourceCulture);
            }
        }
        
        internal static string OperationForecastForm_2_JP {
            get {
                return ResourceManager.GetString("OperationForecastForm_2_JP", resourceCulture);
            }
        }

        internal static string OperationForecastForm_20_EN {
            get {
                return ResourceManager.GetString("OperationForecastForm_20_EN", resourceCulture);
            }
        }

        internal static string OperationForecastForm_20_JP {
            get {
                return ResourceManager.GetString("OperationForecastForm_20_JP", resourceCulture);
            }
        }

        internal static string OperationForecastForm_21_EN {
            get {
                return ResourceManager.GetString("OperationForecastForm_21_EN", resourceCulture);
            }
        }

        internal static string OperationForecastForm_21_JP {
            get {
                return ResourceManager.GetString("OperationForecastForm_21_JP", resourceCulture);
            }
        }

        internal static string OperationForecastForm_22_EN {
            get {
                return ResourceManager.GetString("OperationForecastForm_22_EN", resourceCulture);
            }
        }

        internal static string OperationForecastForm_22_JP {
            get {
                return ResourceManager.GetString("OperationForecastForm_22_JP", resourceCulture);
            }
        }

        internal static string OperationForecastForm_23_EN {
            get {
                return ResourceManager.GetString("OperationForecastForm_23_EN", resourceCulture);
            }
        }

        internal static string OperationForecastForm_23_JP {
            get {
                return ResourceManager.GetString("OperationForecastForm_23_JP", resourceCulture);
            }
        }

        internal static string OperationForecastForm_24_EN {
            get {
                return ResourceManager.GetString("OperationForecastForm_24_EN", resourceCulture);
            }
        }

        internal static string OperationForecastForm_24_JP {
            get {
                return ResourceManager.GetString("OperationForecastForm_24_JP", resourceCulture);
            }
        }

        internal static string OperationForecastForm_3_EN {
            get {
                return ResourceManager.GetString("OperationForecastForm_3_EN", resourceCulture);
            }
        }
        
        internal static string OperationForecastForm_3_JP {
            get {
                return ResourceManager.GetString("OperationForecastForm_3_JP", resourceCulture);
            }
        }
        
        internal static string OperationForecastForm_4_EN {
            get {
                return ResourceManager.GetString("OperationForecastForm_4_EN", resourceCulture);
            }
        }
        
        internal static string OperationForecastForm_4_JP {
            get {
                return ResourceManager.GetString("OperationForecastForm_4_JP", resourceCulture);
            }
        }
        
        internal static string OperationForecastForm_5_EN {
            get {
                return ResourceManager.GetString("OperationForecastForm_5_EN", resourceCulture);
            }
        }
        
        internal static string OperationForecastForm_5_JP {
            get {
                return ResourceManager.GetString("OperationForecastForm_5_JP", resourceCulture);
            }
        }
        
        internal static string OperationForecastForm_6_EN {
            get {
                return ResourceManager.GetString("OperationForecastForm_6_EN", resourceCulture);
            }
        }
        
        internal static string OperationForecastForm_6_JP {
            get {
                return ResourceManager.GetString("OperationForecastForm_6_JP", resourceCulture);
            }
        }
        
        internal static string OperationForecastForm_7_EN {
            get {
                return ResourceManager.GetString("OperationForecastForm_7_EN", resourceCulture);
            }
        }
        
        internal static string OperationForecastForm_7_JP {
            get {
                return ResourceManager.GetString("OperationForecastForm_7_JP", resourceCulture);
            }
        }
        
        internal static string OperationForecastForm_8_EN {
            get {
                return ResourceManager.GetString("OperationForecastForm_8_EN", resourceCulture);
            }
        }
        
        internal static string OperationForecastForm_8_JP {
            get {
                return ResourceManager.GetString("OperationForecastForm_8_JP", resourceCulture);
            }
        }
        
        internal static string OperationForecastForm_9_EN {
            get {
                return ResourceManager.GetString("OperationForecastForm_9_EN", resourceCulture);
            }
        }
        
        internal static string OperationForecastForm_9_JP {
            get {
                return ResourceManager.GetString("OperationForecastForm_9_JP", resourceCulture);
            }
        }
        
        internal static string OperationForecastSeq_1_EN {
            get {
                return ResourceManager.GetString("OperationForecastSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string OperationForecastSeq_1_JP {
            get {
                return ResourceManager.GetString("OperationForecastSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string OperationForecastSeq_2_EN {
            get {
                return ResourceManager.GetString("OperationForecastSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string OperationForecastSeq_2_JP {
            get {
                return ResourceManager.GetString("OperationForecastSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string ScheduleChartCtrl_1_EN {
            get {
                return ResourceManager.GetString("ScheduleChartCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string ScheduleChartCtrl_1_JP {
            get {
                return ResourceManager.GetString("ScheduleChartCtrl_1_JP", resourceCulture);
            }
        }
        
        internal static string ScheduleChartCtrl_2_EN {
            get {
                return ResourceManager.GetString("ScheduleChartCtrl_2_EN", resourceCulture);
            }
        }
        
        internal static string ScheduleChartCtrl_2_JP {
            get {
                return ResourceManager.GetString("ScheduleChartCtrl_2_JP", resourceCulture);
            }
        }
        
        internal static string ScheduleChartCtrl_3_EN {
            get {
                return ResourceManager.GetString("ScheduleChartCtrl_3_EN", resourceCulture);
            }
        }
        
        internal static string ScheduleChartCtrl_3_JP {
            get {
                return ResourceManager.GetString("ScheduleChartCtrl_3_JP", resourceCulture);
            }
        }

        internal static string ScheduleChartCtrl_4_EN {
            get {
                return ResourceManager.GetString("ScheduleChartCtrl_4_EN", resourceCulture);
            }
        }

        internal static string ScheduleChartCtrl_4_JP {
            get {
                return ResourceManager.GetString("ScheduleChartCtrl_4_JP", resourceCulture);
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
        
        internal static string ViewerPlugin_3_EN {
            get {
                return ResourceManager.GetString("ViewerPlugin_3_EN", resourceCulture);
            }
        }
        
        internal static string ViewerPlugin_3_JP {
            get {
                return ResourceManager.GetString("ViewerPlugin_3_JP", resourceCulture);
            }
        }
        
        internal static string ViewerPlugin_4_EN {
            get {
                return ResourceManager.GetString("ViewerPlugin_4_EN", resourceCulture);
            }
        }
        
        internal static string ViewerPlugin_4_JP {
            get {
                return ResourceManager.GetString("ViewerPlugin_4_JP", resourceCulture);
            }
        }
        
        internal static string WorkScheduleCtrl_1_EN {
            get {
                return ResourceManager.GetString("WorkScheduleCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string WorkScheduleCtrl_1_JP {
            get {
                return ResourceManager.GetString("WorkScheduleCtrl_1_JP", resourceCulture);
            }
        }
        
        internal static string WorkScheduleCtrl_2_EN {
            get {
                return ResourceManager.GetString("WorkScheduleCtrl_2_EN", resourceCulture);
            }
        }
        
        internal static string WorkScheduleCtrl_2_JP {
            get {
                return ResourceManager.GetString("WorkScheduleCtrl_2_JP", resourceCulture);
            }
        }
        
        internal static string WorkScheduleCtrl_3_EN {
            get {
                return ResourceManager.GetString("WorkScheduleCtrl_3_EN", resourceCulture);
            }
        }
        
        internal static string WorkScheduleCtrl_3_JP {
            get {
                return ResourceManager.GetString("WorkScheduleCtrl_3_JP", resourceCulture);
            }
        }
        
        internal static string WorkScheduleCtrl_4_EN {
            get {
                return ResourceManager.GetString("WorkScheduleCtrl_4_EN", resourceCulture);
            }
        }
        
        internal static string WorkScheduleCtrl_4_JP {
            get {
                return ResourceManager.GetString("WorkScheduleCtrl_4_JP", resourceCulture);
            }
        }
        
        internal static string WorkScheduleCtrl_5_EN {
            get {
                return ResourceManager.GetString("WorkScheduleCtrl_5_EN", resourceCulture);
            }
        }
        
        internal static string WorkScheduleCtrl_5_JP {
            get {
                return ResourceManager.GetString("WorkScheduleCtrl_5_JP", resourceCulture);
            }
        }
        
        internal static string WorkScheduleCtrl_6_EN {
            get {
                return ResourceManager.GetString("WorkScheduleCtrl_6_EN", resourceCulture);
            }
        }
        
        internal static string WorkScheduleCtrl_6_JP {
            get {
                return ResourceManager.GetString("WorkScheduleCtrl_6_JP", resourceCulture);
            }
        }
        
        internal static string WorkScheduleCtrl_7_EN {
            get {
                return ResourceManager.GetString("WorkScheduleCtrl_7_EN", resourceCulture);
            }
        }
        
        internal static string WorkScheduleCtrl_7_JP {
            get {
                return ResourceManager.GetString("WorkScheduleCtrl_7_JP", resourceCulture);
            }
        }
        
        internal static string WorkScheduleCtrl_8_EN {
            get {
                return ResourceManager.GetString("WorkScheduleCtrl_8_EN", resourceCulture);
            }
        }
        
        internal static string WorkScheduleCtrl_8_JP {
            get {
                return ResourceManager.GetString("WorkScheduleCtrl_8_JP", resourceCulture);
            }
        }
        
        internal static string WorkType_1_EN {
            get {
                return ResourceManager.GetString("WorkType_1_EN", resourceCulture);
            }
        }
        
        internal static string WorkType_1_JP {
            get {
                return ResourceManager.GetString("WorkType_1_JP", resourceCulture);
            }
        }
        
        internal static string WorkType_2_EN {
            get {
                return ResourceManager.GetString("WorkType_2_EN", resourceCulture);
            }
        }
        
        internal static string WorkType_2_JP {
            get {
                return ResourceManager.GetString("WorkType_2_JP", resourceCulture);
            }
        }
    }
}
