namespace EvlaTix.ManageSpareParts.Resources {
    /// <summary>
    ///   厳密に型指定されたリソース クラスです。文字列を検索したりするメソッドを提供します。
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
        ///   このクラスが使用するキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("EvlaTix.ManageSpareParts.Resources.CommonResString", typeof(CommonResString).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   厳密に型指定されたこのリソース クラスを使用して、すべての検索リソースの現在のスレッドの CurrentUICulture
        ///   プロパティをオーバーライドします。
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
        
        internal static string _Cancel_EN {
            get {
                return ResourceManager.GetString("_Cancel_EN", resourceCulture);
            }
        }
        
        internal static string _Cancel_JP {
            get {
                return ResourceManager.GetString("_Cancel_JP", resourceCulture);
            }
        }
        
        internal static string EditablePartsSpecPdfSeq_1_EN {
            get {
                return ResourceManager.GetString("EditablePartsSpecPdfSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string EditablePartsSpecPdfSeq_1_JP {
            get {
                return ResourceManager.GetString("EditablePartsSpecPdfSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string EditablePartsSpecPdfSeq_2_EN {
            get {
                return ResourceManager.GetString("EditablePartsSpecPdfSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string EditablePartsSpecPdfSeq_2_JP {
            get {
                return ResourceManager.GetString("EditablePartsSpecPdfSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string EditablePartsSpecPdfSeq_3_EN {
            get {
                return ResourceManager.GetString("EditablePartsSpecPdfSeq_3_EN", resourceCulture);
            }
        }
        
        internal static string EditablePartsSpecPdfSeq_3_JP {
            get {
                return ResourceManager.GetString("EditablePartsSpecPdfSeq_3_JP", resourceCulture);
            }
        }
        
        internal static string EditablePartsSpecPdfSeq_4_EN {
            get {
                return ResourceManager.GetString("EditablePartsSpecPdfSeq_4_EN", resourceCulture);
            }
        }
        
        internal static string EditablePartsSpecPdfSeq_4_JP {
            get {
                return ResourceManager.GetString("EditablePartsSpecPdfSeq_4_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_1_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_1_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_1_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_10_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_10_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_10_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_10_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_11_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_11_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_11_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_11_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_12_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_12_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_12_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_12_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_13_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_13_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_13_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_13_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_14_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_14_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_14_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_14_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_15_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_15_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_15_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_15_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_16_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_16_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_16_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_16_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_17_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_17_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_17_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_17_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_18_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_18_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_18_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_18_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_19_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_19_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_19_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_19_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_2_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_2_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_2_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_2_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_20_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_20_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_20_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_20_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_21_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_21_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_21_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_21_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_22_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_22_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_22_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_22_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_23_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_23_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_23_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_23_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_24_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_24_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_24_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_24_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_25_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_25_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_25_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_25_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_26_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_26_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_26_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_26_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_27_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_27_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_27_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_27_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_28_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_28_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_28_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_28_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_29_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_29_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_29_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_29_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_3_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_3_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_3_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_3_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_30_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_30_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_30_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_30_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_31_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_31_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_31_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_31_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_32_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_32_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_32_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_32_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_33_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_33_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_33_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_33_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_34_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_34_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_34_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_34_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_35_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_35_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_35_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_35_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_36_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_36_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_36_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_36_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_37_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_37_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_37_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_37_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_38_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_38_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_38_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_38_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_39_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_39_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_39_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_39_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_4_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_4_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_4_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_4_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_40_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_40_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_40_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_40_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_41_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_41_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_41_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_41_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_42_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_42_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_42_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_42_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_43_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_43_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_43_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_43_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_5_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_5_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_5_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_5_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_6_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_6_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_6_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_6_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_7_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_7_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_7_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_7_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_8_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_8_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_8_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_8_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_9_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_9_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoCtrl_9_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoCtrl_9_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_1_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_1_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_1_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_1_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_10_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_10_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_10_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_10_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_11_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_11_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_11_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_11_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_12_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_12_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_12_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_12_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_13_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_13_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_13_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_13_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_14_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_14_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_14_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_14_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_15_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_15_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_15_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_15_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_16_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_16_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_16_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_16_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_17_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_17_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_17_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_17_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_18_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_18_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_18_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_18_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_19_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_19_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_19_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_19_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_2_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_2_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_2_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_2_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_20_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_20_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_20_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_20_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_21_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_21_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_21_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_21_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_3_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_3_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_3_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_3_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_4_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_4_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_4_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_4_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_5_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_5_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_5_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_5_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_6_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_6_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_6_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_6_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_7_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_7_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_7_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_7_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_8_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_8_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_8_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_8_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_9_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_9_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableColumns_9_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableColumns_9_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableCtrl_1_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableCtrl_1_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableCtrl_1_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableCtrl_2_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableCtrl_2_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableCtrl_2_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableCtrl_2_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableCtrl_3_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableCtrl_3_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableCtrl_3_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableCtrl_3_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableCtrl_4_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableCtrl_4_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableCtrl_4_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableCtrl_4_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableCtrl_5_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableCtrl_5_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableCtrl_5_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableCtrl_5_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableCtrl_6_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableCtrl_6_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableCtrl_6_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableCtrl_6_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableCtrl_7_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableCtrl_7_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoTableCtrl_7_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoTableCtrl_7_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoVariableForm_1_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoVariableForm_1_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoVariableForm_1_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoVariableForm_1_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoVariableForm_10_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoVariableForm_10_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoVariableForm_10_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoVariableForm_10_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoVariableForm_2_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoVariableForm_2_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoVariableForm_2_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoVariableForm_2_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoVariableForm_3_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoVariableForm_3_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoVariableForm_3_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoVariableForm_3_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoVariableForm_4_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoVariableForm_4_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoVariableForm_4_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoVariableForm_4_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoVariableForm_5_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoVariableForm_5_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoVariableForm_5_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoVariableForm_5_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoVariableForm_6_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoVariableForm_6_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoVariableForm_6_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoVariableForm_6_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoVariableForm_7_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoVariableForm_7_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoVariableForm_7_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoVariableForm_7_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoVariableForm_8_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoVariableForm_8_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoVariableForm_8_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoVariableForm_8_JP", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoVariableForm_9_EN {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoVariableForm_9_EN", resourceCulture);
            }
        }
        
        internal static string ExpendablePartsInfoVariableForm_9_JP {
            get {
                return ResourceManager.GetString("ExpendablePartsInfoVariableForm_9_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsForm_1_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsForm_1_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsForm_1_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsForm_1_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsForm_2_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsForm_2_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsForm_2_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsForm_2_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsForm_3_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsForm_3_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsForm_3_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsForm_3_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsForm_4_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsForm_4_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsForm_4_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsForm_4_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsForm_5_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsForm_5_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsForm_5_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsForm_5_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsForm_6_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsForm_6_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsForm_6_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsForm_6_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsForm_7_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsForm_7_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsForm_7_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsForm_7_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsForm_8_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsForm_8_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsForm_8_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsForm_8_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_1_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_1_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_10_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_10_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_10_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_10_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_11_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_11_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_11_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_11_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_12_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_12_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_12_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_12_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_13_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_13_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_13_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_13_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_14_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_14_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_14_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_14_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_15_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_15_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_15_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_15_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_16_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_16_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_16_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_16_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_17_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_17_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_17_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_17_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_18_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_18_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_18_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_18_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_19_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_19_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_19_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_19_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_2_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_2_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_20_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_20_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_20_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_20_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_21_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_21_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_21_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_21_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_22_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_22_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_22_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_22_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_23_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_23_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_23_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_23_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_24_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_24_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_24_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_24_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_25_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_25_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_25_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_25_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_26_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_26_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_26_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_26_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_27_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_27_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_27_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_27_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_28_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_28_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_28_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_28_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_29_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_29_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_29_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_29_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_3_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_3_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_3_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_3_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_30_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_30_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_30_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_30_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_31_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_31_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_31_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_31_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_4_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_4_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_4_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_4_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_5_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_5_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_5_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_5_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_6_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_6_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_6_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_6_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_7_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_7_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_7_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_7_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_8_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_8_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_8_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_8_JP", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_9_EN {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_9_EN", resourceCulture);
            }
        }
        
        internal static string ManageSparePartsSeq_9_JP {
            get {
                return ResourceManager.GetString("ManageSparePartsSeq_9_JP", resourceCulture);
            }
        }
        
        internal static string StoringOrRetrievingForm_1_EN {
            get {
                return ResourceManager.GetString("StoringOrRetrievingForm_1_EN", resourceCulture);
            }
        }
        
        internal static string StoringOrRetrievingForm_1_JP {
            get {
                return ResourceManager.GetString("StoringOrRetrievingForm_1_JP", resourceCulture);
            }
        }
        
        internal static string StoringOrRetrievingForm_10_EN {
            get {
                return ResourceManager.GetString("StoringOrRetrievingForm_10_EN", resourceCulture);
            }
        }
        
        internal static string StoringOrRetrievingForm_10_JP {
            get {
                return ResourceManager.GetString("StoringOrRetrievingForm_10_JP", resourceCulture);
            }
        }
        
        internal static string StoringOrRetrievingForm_11_EN {
            get {
                return ResourceManager.GetString("StoringOrRetrievingForm_11_EN", resourceCulture);
            }
        }
        
        internal static string StoringOrRetrievingForm_11_JP {
            get {
                return ResourceManager.GetString("StoringOrRetrievingForm_11_JP", resourceCulture);
            }
        }
        
        internal static string StoringOrRetrievingForm_2_EN {
            get {
                return ResourceManager.GetString("StoringOrRetrievingForm_2_EN", resourceCulture);
            }
        }
        
        internal static string StoringOrRetrievingForm_2_JP {
            get {
                return ResourceManager.GetString("StoringOrRetrievingForm_2_JP", resourceCulture);
            }
        }
        
        internal static string StoringOrRetrievingForm_3_EN {
            get {
                return ResourceManager.GetString("StoringOrRetrievingForm_3_EN", resourceCulture);
            }
        }
        
        internal static string StoringOrRetrievingForm_3_JP {
            get {
                return ResourceManager.GetString("StoringOrRetrievingForm_3_JP", resourceCulture);
            }
        }
        
        internal static string StoringOrRetrievingForm_4_EN {
            get {
                return ResourceManager.GetString("StoringOrRetrievingForm_4_EN", resourceCulture);
            }
        }
        
        internal static string StoringOrRetrievingForm_4_JP {
            get {
                return ResourceManager.GetString("StoringOrRetrievingForm_4_JP", resourceCulture);
            }
        }
        
        internal static string StoringOrRetrievingForm_5_EN {
            get {
                return ResourceManager.GetString("StoringOrRetrievingForm_5_EN", resourceCulture);
            }
        }
        
        internal static string StoringOrRetrievingForm_5_JP {
            get {
                return ResourceManager.GetString("StoringOrRetrievingForm_5_JP", resourceCulture);
            }
        }
        
        internal static string StoringOrRetrievingForm_6_EN {
            get {
                return ResourceManager.GetString("StoringOrRetrievingForm_6_EN", resourceCulture);
            }
        }
        
        internal static string StoringOrRetrievingForm_6_JP {
            get {
                return ResourceManager.GetString("StoringOrRetrievingForm_6_JP", resourceCulture);
            }
        }
        
        internal static string StoringOrRetrievingForm_7_EN {
            get {
                return ResourceManager.GetString("StoringOrRetrievingForm_7_EN", resourceCulture);
            }
        }
        
        internal static string StoringOrRetrievingForm_7_JP {
            get {
                return ResourceManager.GetString("StoringOrRetrievingForm_7_JP", resourceCulture);
            }
        }
        
        internal static string StoringOrRetrievingForm_8_EN {
            get {
                return ResourceManager.GetString("StoringOrRetrievingForm_8_EN", resourceCulture);
            }
        }
        
        internal static string StoringOrRetrievingForm_8_JP {
            get {
                return ResourceManager.GetString("StoringOrRetrievingForm_8_JP", resourceCulture);
            }
        }
        
        internal static string StoringOrRetrievingForm_9_EN {
            get {
                return ResourceManager.GetString("StoringOrRetrievingForm_9_EN", resourceCulture);
            }
        }
        
        internal static string StoringOrRetrievingForm_9_JP {
            get {
                return ResourceManager.GetString("StoringOrRetrievingForm_9_JP", resourceCulture);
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
