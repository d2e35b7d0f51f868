namespace EvlaTix.ChatterSuppressionPrgPlugin.Resources {
    /// <summary>
    ///   厳密に型指定されたリソース クラスです。文字列を検索したり、ローカライズされたリソースを取得したりします。
    /// </summary>
    // このクラスは StronglyTypedResourceBuilder というクラスが ResGen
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
        ///   このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("EvlaTix.ChatterSuppressionPrgPlugin.Resources.CommonResString", typeof(CommonResString).Assembly);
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
        
        internal static string CalcPrgSeq_1_EN {
            get {
                return ResourceManager.GetString("CalcPrgSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string CalcPrgSeq_1_JP {
            get {
                return ResourceManager.GetString("CalcPrgSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_1_EN {
            get {
                return ResourceManager.GetString("ConditionCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_1_JP {
            get {
                return ResourceManager.GetString("ConditionCtrl_1_JP", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_10_EN {
            get {
                return ResourceManager.GetString("ConditionCtrl_10_EN", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_10_JP {
            get {
                return ResourceManager.GetString("ConditionCtrl_10_JP", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_11_EN {
            get {
                return ResourceManager.GetString("ConditionCtrl_11_EN", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_11_JP {
            get {
                return ResourceManager.GetString("ConditionCtrl_11_JP", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_12_EN {
            get {
                return ResourceManager.GetString("ConditionCtrl_12_EN", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_12_JP {
            get {
                return ResourceManager.GetString("ConditionCtrl_12_JP", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_13_EN {
            get {
                return ResourceManager.GetString("ConditionCtrl_13_EN", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_13_JP {
            get {
                return ResourceManager.GetString("ConditionCtrl_13_JP", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_14_EN {
            get {
                return ResourceManager.GetString("ConditionCtrl_14_EN", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_14_JP {
            get {
                return ResourceManager.GetString("ConditionCtrl_14_JP", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_15_EN {
            get {
                return ResourceManager.GetString("ConditionCtrl_15_EN", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_15_JP {
            get {
                return ResourceManager.GetString("ConditionCtrl_15_JP", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_16_EN {
            get {
                return ResourceManager.GetString("ConditionCtrl_16_EN", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_16_JP {
            get {
                return ResourceManager.GetString("ConditionCtrl_16_JP", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_17_EN {
            get {
                return ResourceManager.GetString("ConditionCtrl_17_EN", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_17_JP {
            get {
                return ResourceManager.GetString("ConditionCtrl_17_JP", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_18_EN {
            get {
                return ResourceManager.GetString("ConditionCtrl_18_EN", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_18_JP {
            get {
                return ResourceManager.GetString("ConditionCtrl_18_JP", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_19_EN {
            get {
                return ResourceManager.GetString("ConditionCtrl_19_EN", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_19_JP {
            get {
                return ResourceManager.GetString("ConditionCtrl_19_JP", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_2_EN {
            get {
                return ResourceManager.GetString("ConditionCtrl_2_EN", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_2_JP {
            get {
                return ResourceManager.GetString("ConditionCtrl_2_JP", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_20_EN {
            get {
                return ResourceManager.GetString("ConditionCtrl_20_EN", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_20_JP {
            get {
                return ResourceManager.GetString("ConditionCtrl_20_JP", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_21_EN {
            get {
                return ResourceManager.GetString("ConditionCtrl_21_EN", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_21_JP {
            get {
                return ResourceManager.GetString("ConditionCtrl_21_JP", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_22_EN {
            get {
                return ResourceManager.GetString("ConditionCtrl_22_EN", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_22_JP {
            get {
                return ResourceManager.GetString("ConditionCtrl_22_JP", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_3_EN {
            get {
                return ResourceManager.GetString("ConditionCtrl_3_EN", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_3_JP {
            get {
                return ResourceManager.GetString("ConditionCtrl_3_JP", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_4_EN {
            get {
                return ResourceManager.GetString("ConditionCtrl_4_EN", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_4_JP {
            get {
                return ResourceManager.GetString("ConditionCtrl_4_JP", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_5_EN {
            get {
                return ResourceManager.GetString("ConditionCtrl_5_EN", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_5_JP {
            get {
                return ResourceManager.GetString("ConditionCtrl_5_JP", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_6_EN {
            get {
                return ResourceManager.GetString("ConditionCtrl_6_EN", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_6_JP {
            get {
                return ResourceManager.GetString("ConditionCtrl_6_JP", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_7_EN {
            get {
                return ResourceManager.GetString("ConditionCtrl_7_EN", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_7_JP {
            get {
                return ResourceManager.GetString("ConditionCtrl_7_JP", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_8_EN {
            get {
                return ResourceManager.GetString("ConditionCtrl_8_EN", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_8_JP {
            get {
                return ResourceManager.GetString("ConditionCtrl_8_JP", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_9_EN {
            get {
                return ResourceManager.GetString("ConditionCtrl_9_EN", resourceCulture);
            }
        }
        
        internal static string ConditionCtrl_9_JP {
            get {
                return ResourceManager.GetString("ConditionCtrl_9_JP", resourceCulture);
            }
        }
        
        internal static string ConditionTab_1_EN {
            get {
                return ResourceManager.GetString("ConditionTab_1_EN", resourceCulture);
            }
        }
        
        internal static string ConditionTab_1_JP {
            get {
                return ResourceManager.GetString("ConditionTab_1_JP", resourceCulture);
            }
        }
        
        internal static string ConditionViewCtrl_1_EN {
            get {
                return ResourceManager.GetString("ConditionViewCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string ConditionViewCtrl_1_JP {
            get {
                return ResourceManager.GetString("ConditionViewCtrl_1_JP", resourceCulture);
            }
        }
        
        internal static string ConditionViewCtrl_2_EN {
            get {
                return ResourceManager.GetString("ConditionViewCtrl_2_EN", resourceCulture);
            }
        }
        
        internal static string ConditionViewCtrl_2_JP {
            get {
                return ResourceManager.GetString("ConditionViewCtrl_2_JP", resourceCulture);
            }
        }
        
        internal static string ConditionViewCtrl_3_EN {
            get {
                return ResourceManager.GetString("ConditionViewCtrl_3_EN", resourceCulture);
            }
        }
        
        internal static string ConditionViewCtrl_3_JP {
            get {
                return ResourceManager.GetString("ConditionViewCtrl_3_JP", resourceCulture);
            }
        }
        
        internal static string ConditionViewCtrl_4_EN {
            get {
                return ResourceManager.GetString("ConditionViewCtrl_4_EN", resourceCulture);
            }
        }
        
        internal static string ConditionViewCtrl_4_JP {
            get {
                return ResourceManager.GetString("ConditionViewCtrl_4_JP", resourceCulture);
            }
        }
        
        internal static string ConditionViewCtrl_5_EN {
            get {
                return ResourceManager.GetString("ConditionViewCtrl_5_EN", resourceCulture);
            }
        }
        
        internal static string ConditionViewCtrl_5_JP {
            get {
                return ResourceManager.GetString("ConditionViewCtrl_5_JP", resourceCulture);
            }
        }
        
        internal static string CondParamGuideForm_1_EN {
            get {
                return ResourceManager.GetString("CondParamGuideForm_1_EN", resourceCulture);
            }
        }
        
        internal static string CondParamGuideForm_1_JP {
            get {
                return ResourceManager.GetString("CondParamGuideForm_1_JP", resourceCulture);
            }
        }
        
        internal static string CondParamGuideForm_10_EN {
            get {
                return ResourceManager.GetString("CondParamGuideForm_10_EN", resourceCulture);
            }
        }
        
        internal static string CondParamGuideForm_10_JP {
            get {
                return ResourceManager.GetString("CondParamGuideForm_10_JP", resourceCulture);
            }
        }
        
        internal static string CondParamGuideForm_11_EN {
            get {
                return ResourceManager.GetString("CondParamGuideForm_11_EN", resourceCulture);
            }
        }
        
        internal static string CondParamGuideForm_11_JP {
            get {
                return ResourceManager.GetString("CondParamGuideForm_11_JP", resourceCulture);
            }
        }
        
        internal static string CondParamGuideForm_12_EN {
            get {
                return ResourceManager.GetString("CondParamGuideForm_12_EN", resourceCulture);
            }
        }
        
        internal static string CondParamGuideForm_12_JP {
            get {
                return ResourceManager.GetString("CondParamGuideForm_12_JP", resourceCulture);
            }
        }
        
        internal static string CondParamGuideForm_13_EN {
            get {
                return ResourceManager.GetString("CondParamGuideForm_13_EN", resourceCulture);
            }
        }
        
        internal static string CondParamGuideForm_13_JP {
            get {
                return ResourceManager.GetString("CondParamGuideForm_13_JP", resourceCulture);
            }
        }
        
        internal static string CondParamGuideForm_2_EN {
            get {
                return ResourceManager.GetString("CondParamGuideForm_2_EN", resourceCulture);
            }
        }
        
        internal static string CondParamGuideForm_2_JP {
            get {
                return ResourceManager.GetString("CondParamGuideForm_2_JP", resourceCulture);
            }
        }
        
        internal static string CondParamGuideForm_3_EN {
            get {
                return ResourceManager.GetString("CondParamGuideForm_3_EN", resourceCulture);
            }
        }
        
        internal static string CondParamGuideForm_3_JP {
            get {
                return ResourceManager.GetString("CondParamGuideForm_3_JP", resourceCulture);
            }
        }
        
        internal static string CondParamGuideForm_4_EN {
            get {
                return ResourceManager.GetString("CondParamGuideForm_4_EN", resourceCulture);
            }
        }
        
        internal static string CondParamGuideForm_4_JP {
            get {
                return ResourceManager.GetString("CondParamGuideForm_4_JP", resourceCulture);
            }
        }
        
        internal static string CondParamGuideForm_5_EN {
            get {
                return ResourceManager.GetString("CondParamGuideForm_5_EN", resourceCulture);
            }
        }
        
        internal static string CondParamGuideForm_5_JP {
            get {
                return ResourceManager.GetString("CondParamGuideForm_5_JP", resourceCulture);
            }
        }
        
        internal static string CondParamGuideForm_6_EN {
            get {
                return ResourceManager.GetString("CondParamGuideForm_6_EN", resourceCulture);
            }
        }
        
        internal static string CondParamGuideForm_6_JP {
            get {
                return ResourceManager.GetString("CondParamGuideForm_6_JP", resourceCulture);
            }
        }
        
        internal static string CondParamGuideForm_7_EN {
            get {
                return ResourceManager.GetString("CondParamGuideForm_7_EN", resourceCulture);
            }
        }
        
        internal static string CondParamGuideForm_7_JP {
            get {
                return ResourceManager.GetString("CondParamGuideForm_7_JP", resourceCulture);
            }
        }
        
        internal static string CondParamGuideForm_8_EN {
            get {
                return ResourceManager.GetString("CondParamGuideForm_8_EN", resourceCulture);
            }
        }
        
        internal static string CondParamGuideForm_8_JP {
            get {
                return ResourceManager.GetString("CondParamGuideForm_8_JP", resourceCulture);
            }
        }
        
        internal static string CondParamGuideForm_9_EN {
            get {
                return ResourceManager.GetString("CondParamGuideForm_9_EN", resourceCulture);
            }
        }
        
        internal static string CondParamGuideForm_9_JP {
            get {
                return ResourceManager.GetString("CondParamGuideForm_9_JP", resourceCulture);
            }
        }
        
        internal static string ErrInfoFrm_1_EN {
            get {
                return ResourceManager.GetString("ErrInfoFrm_1_EN", resourceCulture);
            }
        }
        
        internal static string ErrInfoFrm_1_JP {
            get {
                return ResourceManager.GetString("ErrInfoFrm_1_JP", resourceCulture);
            }
        }
        
        internal static string ErrInfoFrm_10_EN {
            get {
                return ResourceManager.GetString("ErrInfoFrm_10_EN", resourceCulture);
            }
        }
        
        internal static string ErrInfoFrm_10_JP {
            get {
                return ResourceManager.GetString("ErrInfoFrm_10_JP", resourceCulture);
            }
        }
        
        internal static string ErrInfoFrm_17_EN {
            get {
                return ResourceManager.GetString("ErrInfoFrm_17_EN", resourceCulture);
            }
        }
        
        internal static string ErrInfoFrm_17_JP {
            get {
                return ResourceManager.GetString("ErrInfoFrm_17_JP", resourceCulture);
            }
        }
        
        internal static string ErrInfoFrm_18_EN {
            get {
                return ResourceManager.GetString("ErrInfoFrm_18_EN", resourceCulture);
            }
        }
        
        internal static string ErrInfoFrm_18_JP {
            get {
                return ResourceManager.GetString("ErrInfoFrm_18_JP", resourceCulture);
            }
        }
        
        internal static string ErrInfoFrm_19_EN {
            get {
                return ResourceManager.GetString("ErrInfoFrm_19_EN", resourceCulture);
            }
        }
        
        internal static string ErrInfoFrm_19_JP {
            get {
                return ResourceManager.GetString("ErrInfoFrm_19_JP", resourceCulture);
            }
        }
        
        internal static string ErrInfoFrm_2_EN {
            get {
                return ResourceManager.GetString("ErrInfoFrm_2_EN", resourceCulture);
            }
        }
        
        internal static string ErrInfoFrm_2_JP {
            get {
                return ResourceManager.GetString("ErrInfoFrm_2_JP", resourceCulture);
            }
        }
        
        internal static string ErrInfoFrm_20_EN {
            get {
                return ResourceManager.GetString("ErrInfoFrm_20_EN", resourceCulture);
            }
        }
        
        internal static string ErrInfoFrm_20_JP {
            get {
                return ResourceManager.GetString("ErrInfoFrm_20_JP", resourceCulture);
            }
        }
        
        internal static string ErrInfoFrm_3_EN {
            get {
                return ResourceManager.GetString("ErrInfoFrm_3_EN", resourceCulture);
            }
        }
        
        internal static string ErrInfoFrm_3_JP {
            get {
                return ResourceManager.GetString("ErrInfoFrm_3_JP", resourceCulture);
            }
        }
        
        internal static string ErrInfoFrm_4_EN {
            get {
                return ResourceManager.GetString("ErrInfoFrm_4_EN", resourceCulture);
            }
        }
        
        internal static string ErrInfoFrm_4_JP {
            get {
                return ResourceManager.GetString("ErrInfoFrm_4_JP", resourceCulture);
            }
        }
        
        internal static string ErrInfoFrm_5_EN {
            get {
                return ResourceManager.GetString("ErrInfoFrm_5_EN", resourceCulture);
            }
        }
        
        internal static string ErrInfoFrm_5_JP {
            get {
                return ResourceManager.GetString("ErrInfoFrm_5_JP", resourceCulture);
            }
        }
        
        internal static string ErrInfoFrm_6_EN {
            get {
                return ResourceManager.GetString("ErrInfoFrm_6_EN", resourceCulture);
            }
        }
        
        internal static string ErrInfoFrm_6_JP {
            get {
                return ResourceManager.GetString("ErrInfoFrm_6_JP", resourceCulture);
            }
        }
        
        internal static string ErrInfoFrm_7_EN {
            get {
                return ResourceManager.GetString("ErrInfoFrm_7_EN", resourceCulture);
            }
        }
        
        internal static string ErrInfoFrm_7_JP {
            get {
                return ResourceManager.GetString("ErrInfoFrm_7_JP", resourceCulture);
            }
        }
        
        internal static string ErrInfoFrm_9_EN {
            get {
                return ResourceManager.GetString("ErrInfoFrm_9_EN", resourceCulture);
            }
        }
        
        internal static string ErrInfoFrm_9_JP {
            get {
                return ResourceManager.GetString("ErrInfoFrm_9_JP", resourceCulture);
            }
        }
        
        internal static string MainForm_1_EN {
            get {
                return ResourceManager.GetString("MainForm_1_EN", resourceCulture);
            }
        }
        
        internal static string MainForm_1_JP {
            get {
                return ResourceManager.GetString("MainForm_1_JP", resourceCulture);
            }
        }
        
        internal static string MainForm_2_EN {
            get {
                return ResourceManager.GetString("MainForm_2_EN", resourceCulture);
            }
        }
        
        internal static string MainForm_2_JP {
            get {
                return ResourceManager.GetString("MainForm_2_JP", resourceCulture);
            }
        }
        
        internal static string MainForm_3_EN {
            get {
                return ResourceManager.GetString("MainForm_3_EN", resourceCulture);
            }
        }
        
        internal static string MainForm_3_JP {
            get {
                return ResourceManager.GetString("MainForm_3_JP", resourceCulture);
            }
        }
        
        internal static string MainForm_4_EN {
            get {
                return ResourceManager.GetString("MainForm_4_EN", resourceCulture);
            }
        }
        
        internal static string MainForm_4_JP {
            get {
                return ResourceManager.GetString("MainForm_4_JP", resourceCulture);
            }
        }
        
        internal static string MainForm_5_EN {
            get {
                return ResourceManager.GetString("MainForm_5_EN", resourceCulture);
            }
        }
        
        internal static string MainForm_5_JP {
            get {
                return ResourceManager.GetString("MainForm_5_JP", resourceCulture);
            }
        }
        
        internal static string MainSeq_1_EN {
            get {
                return ResourceManager.GetString("MainSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string MainSeq_1_JP {
            get {
                return ResourceManager.GetString("MainSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string MainSeq_10_EN {
            get {
                return ResourceManager.GetString("MainSeq_10_EN", resourceCulture);
            }
        }
        
        internal static string MainSeq_10_JP {
            get {
                return ResourceManager.GetString("MainSeq_10_JP", resourceCulture);
            }
        }
        
        internal static string MainSeq_11_EN {
            get {
                return ResourceManager.GetString("MainSeq_11_EN", resourceCulture);
            }
        }
        
        internal static string MainSeq_11_JP {
            get {
                return ResourceManager.GetString("MainSeq_11_JP", resourceCulture);
            }
        }
        
        internal static string MainSeq_12_EN {
            get {
                return ResourceManager.GetString("MainSeq_12_EN", resourceCulture);
            }
        }
        
        internal static string MainSeq_12_JP {
            get {
                return ResourceManager.GetString("MainSeq_12_JP", resourceCulture);
            }
        }
        
        internal static string MainSeq_13_EN {
            get {
                return ResourceManager.GetString("MainSeq_13_EN", resourceCulture);
            }
        }
        
        internal static string MainSeq_13_JP {
            get {
                return ResourceManager.GetString("MainSeq_13_JP", resourceCulture);
            }
        }
        
        internal static string MainSeq_14_EN {
            get {
                return ResourceManager.GetString("MainSeq_14_EN", resourceCulture);
            }
        }
        
        internal static string MainSeq_14_JP {
            get {
                return ResourceManager.GetString("MainSeq_14_JP", resourceCulture);
            }
        }
        
        internal static string MainSeq_15_EN {
            get {
                return ResourceManager.GetString("MainSeq_15_EN", resourceCulture);
            }
        }
        
        internal static string MainSeq_15_JP {
            get {
                return ResourceManager.GetString("MainSeq_15_JP", resourceCulture);
            }
        }
        
        internal static string MainSeq_16_EN {
            get {
                return ResourceManager.GetString("MainSeq_16_EN", resourceCulture);
            }
        }
        
        internal static string MainSeq_16_JP {
            get {
                return ResourceManager.GetString("MainSeq_16_JP", resourceCulture);
            }
        }
        
        internal static string MainSeq_17_EN {
            get {
                return ResourceManager.GetString("MainSeq_17_EN", resourceCulture);
            }
        }
        
        internal static string MainSeq_17_JP {
            get {
                return ResourceManager.GetString("MainSeq_17_JP", resourceCulture);
            }
        }
        
        internal static string MainSeq_18_EN {
            get {
                return ResourceManager.GetString("MainSeq_18_EN", resourceCulture);
            }
        }
        
        internal static string MainSeq_18_JP {
            get {
                return ResourceManager.GetString("MainSeq_18_JP", resourceCulture);
            }
        }
        
        internal static string MainSeq_2_EN {
            get {
                return ResourceManager.GetString("MainSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string MainSeq_2_JP {
            get {
                return ResourceManager.GetString("MainSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string MainSeq_3_EN {
            get {
                return ResourceManager.GetString("MainSeq_3_EN", resourceCulture);
            }
        }
        
        internal static string MainSeq_3_JP {
            get {
                return ResourceManager.GetString("MainSeq_3_JP", resourceCulture);
            }
        }
        
        internal static string MainSeq_4_EN {
            get {
                return ResourceManager.GetString("MainSeq_4_EN", resourceCulture);
            }
        }
        
        internal static string MainSeq_4_JP {
            get {
                return ResourceManager.GetString("MainSeq_4_JP", resourceCulture);
            }
        }
        
        internal static string MainSeq_5_EN {
            get {
                return ResourceManager.GetString("MainSeq_5_EN", resourceCulture);
            }
        }
        
        internal static string MainSeq_5_JP {
            get {
                return ResourceManager.GetString("MainSeq_5_JP", resourceCulture);
            }
        }
        
        internal static string MainSeq_6_EN {
            get {
                return ResourceManager.GetString("MainSeq_6_EN", resourceCulture);
            }
        }
        
        internal static string MainSeq_6_JP {
            get {
                return ResourceManager.GetString("MainSeq_6_JP", resourceCulture);
            }
        }
        
        internal static string MainSeq_7_EN {
            get {
                return ResourceManager.GetString("MainSeq_7_EN", resourceCulture);
            }
        }
        
        internal static string MainSeq_7_JP {
            get {
                return ResourceManager.GetString("MainSeq_7_JP", resourceCulture);
            }
        }
        
        internal static string MainSeq_8_EN {
            get {
                return ResourceManager.GetString("MainSeq_8_EN", resourceCulture);
            }
        }
        
        internal static string MainSeq_8_JP {
            get {
                return ResourceManager.GetString("MainSeq_8_JP", resourceCulture);
            }
        }
        
        internal static string MainSeq_9_EN {
            get {
                return ResourceManager.GetString("MainSeq_9_EN", resourceCulture);
            }
        }
        
        internal static string MainSeq_9_JP {
            get {
                return ResourceManager.GetString("MainSeq_9_JP", resourceCulture);
            }
        }
        
        internal static string McProcessSelectPage_1_EN {
            get {
                return ResourceManager.GetString("McProcessSelectPage_1_EN", resourceCulture);
            }
        }
        
        internal static string McProcessSelectPage_1_JP {
            get {
                return ResourceManager.GetString("McProcessSelectPage_1_JP", resourceCulture);
            }
        }
        
        internal static string McProcessSelectPage_2_EN {
            get {
                return ResourceManager.GetString("McProcessSelectPage_2_EN", resourceCulture);
            }
        }
        
        internal static string McProcessSelectPage_2_JP {
            get {
                return ResourceManager.GetString("McProcessSelectPage_2_JP", resourceCulture);
            }
        }
        
        internal static string OutFormatType_1_EN {
            get {
                return ResourceManager.GetString("OutFormatType_1_EN", resourceCulture);
            }
        }
        
        internal static string OutFormatType_1_JP {
            get {
                return ResourceManager.GetString("OutFormatType_1_JP", resourceCulture);
            }
        }
        
        internal static string OutFormatType_2_EN {
            get {
                return ResourceManager.GetString("OutFormatType_2_EN", resourceCulture);
            }
        }
        
        internal static string OutFormatType_2_JP {
            get {
                return ResourceManager.GetString("OutFormatType_2_JP", resourceCulture);
            }
        }
        
        internal static string PrgAxisType_1_EN {
            get {
                return ResourceManager.GetString("PrgAxisType_1_EN", resourceCulture);
            }
        }
        
        internal static string PrgAxisType_1_JP {
            get {
                return ResourceManager.GetString("PrgAxisType_1_JP", resourceCulture);
            }
        }
        
        internal static string PrgAxisType_2_EN {
            get {
                return ResourceManager.GetString("PrgAxisType_2_EN", resourceCulture);
            }
        }
        
        internal static string PrgAxisType_2_JP {
            get {
                return ResourceManager.GetString("PrgAxisType_2_JP", resourceCulture);
            }
        }
        
        internal static string PrgAxisType_3_EN {
            get {
                return ResourceManager.GetString("PrgAxisType_3_EN", resourceCulture);
            }
        }
        
        internal static string PrgAxisType_3_JP {
            get {
                return ResourceManager.GetString("PrgAxisType_3_JP", resourceCulture);
            }
        }
        
        internal static string PrgAxisType_4_EN {
            get {
                return ResourceManager.GetString("PrgAxisType_4_EN", resourceCulture);
            }
        }
        
        internal static string PrgAxisType_4_JP {
            get {
                return ResourceManager.GetString("PrgAxisType_4_JP", resourceCulture);
            }
        }
        
        internal static string PrgCondition_1_EN {
            get {
                return ResourceManager.GetString("PrgCondition_1_EN", resourceCulture);
            }
        }
        
        internal static string PrgCondition_1_JP {
            get {
                return ResourceManager.GetString("PrgCondition_1_JP", resourceCulture);
            }
        }
        
        internal static string PrgCondition_2_EN {
            get {
                return ResourceManager.GetString("PrgCondition_2_EN", resourceCulture);
            }
        }
        
        internal static string PrgCondition_2_JP {
            get {
                return ResourceManager.GetString("PrgCondition_2_JP", resourceCulture);
            }
        }
        
        internal static string PrgCondition_3_EN {
            get {
                return ResourceManager.GetString("PrgCondition_3_EN", resourceCulture);
            }
        }
        
        internal static string PrgCondition_3_JP {
            get {
                return ResourceManager.GetString("PrgCondition_3_JP", resourceCulture);
            }
        }
        
        internal static string PrgCondition_4_EN {
            get {
                return ResourceManager.GetString("PrgCondition_4_EN", resourceCulture);
            }
        }
        
        internal static string PrgCondition_4_JP {
            get {
                return ResourceManager.GetString("PrgCondition_4_JP", resourceCulture);
            }
        }
        
        internal static string PrgCondition_5_EN {
            get {
                return ResourceManager.GetString("PrgCondition_5_EN", resourceCulture);
            }
        }
        
        internal static string PrgCondition_5_JP {
            get {
                return ResourceManager.GetString("PrgCondition_5_JP", resourceCulture);
            }
        }
        
        internal static string PrgCondition_6_EN {
            get {
                return ResourceManager.GetString("PrgCondition_6_EN", resourceCulture);
            }
        }
        
        internal static string PrgCondition_6_JP {
            get {
                return ResourceManager.GetString("PrgCondition_6_JP", resourceCulture);
            }
        }
        
        internal static string PrgCondition_7_EN {
            get {
                return ResourceManager.GetString("PrgCondition_7_EN", resourceCulture);
            }
        }
        
        internal static string PrgCondition_7_JP {
            get {
                return ResourceManager.GetString("PrgCondition_7_JP", resourceCulture);
            }
        }
        
        internal static string PrgCondition_8_EN {
            get {
                return ResourceManager.GetString("PrgCondition_8_EN", resourceCulture);
            }
        }
        
        internal static string PrgCondition_8_JP {
            get {
                return ResourceManager.GetString("PrgCondition_8_JP", resourceCulture);
            }
        }
        
        internal static string PrgCondition_9_EN {
            get {
                return ResourceManager.GetString("PrgCondition_9_EN", resourceCulture);
            }
        }
        
        internal static string PrgCondition_9_JP {
            get {
                return ResourceManager.GetString("PrgCondition_9_JP", resourceCulture);
            }
        }
        
        internal static string PrgSpanCheckSeq_1_EN {
            get {
                return ResourceManager.GetString("PrgSpanCheckSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string PrgSpanCheckSeq_1_JP {
            get {
                return ResourceManager.GetString("PrgSpanCheckSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string PrgSpanCheckSeq_2_EN {
            get {
                return ResourceManager.GetString("PrgSpanCheckSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string PrgSpanCheckSeq_2_JP {
            get {
                return ResourceManager.GetString("PrgSpanCheckSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_1_EN {
            get {
                return ResourceManager.GetString("PrgSpanErrs_1_EN", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_1_JP {
            get {
                return ResourceManager.GetString("PrgSpanErrs_1_JP", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_10_EN {
            get {
                return ResourceManager.GetString("PrgSpanErrs_10_EN", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_10_JP {
            get {
                return ResourceManager.GetString("PrgSpanErrs_10_JP", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_11_EN {
            get {
                return ResourceManager.GetString("PrgSpanErrs_11_EN", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_11_JP {
            get {
                return ResourceManager.GetString("PrgSpanErrs_11_JP", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_12_EN {
            get {
                return ResourceManager.GetString("PrgSpanErrs_12_EN", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_12_JP {
            get {
                return ResourceManager.GetString("PrgSpanErrs_12_JP", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_13_EN {
            get {
                return ResourceManager.GetString("PrgSpanErrs_13_EN", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_13_JP {
            get {
                return ResourceManager.GetString("PrgSpanErrs_13_JP", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_14_EN {
            get {
                return ResourceManager.GetString("PrgSpanErrs_14_EN", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_14_JP {
            get {
                return ResourceManager.GetString("PrgSpanErrs_14_JP", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_15_EN {
            get {
                return ResourceManager.GetString("PrgSpanErrs_15_EN", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_15_JP {
            get {
                return ResourceManager.GetString("PrgSpanErrs_15_JP", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_16_EN {
            get {
                return ResourceManager.GetString("PrgSpanErrs_16_EN", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_16_JP {
            get {
                return ResourceManager.GetString("PrgSpanErrs_16_JP", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_17_EN {
            get {
                return ResourceManager.GetString("PrgSpanErrs_17_EN", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_17_JP {
            get {
                return ResourceManager.GetString("PrgSpanErrs_17_JP", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_2_EN {
            get {
                return ResourceManager.GetString("PrgSpanErrs_2_EN", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_2_JP {
            get {
                return ResourceManager.GetString("PrgSpanErrs_2_JP", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_3_EN {
            get {
                return ResourceManager.GetString("PrgSpanErrs_3_EN", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_3_JP {
            get {
                return ResourceManager.GetString("PrgSpanErrs_3_JP", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_4_EN {
            get {
                return ResourceManager.GetString("PrgSpanErrs_4_EN", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_4_JP {
            get {
                return ResourceManager.GetString("PrgSpanErrs_4_JP", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_5_EN {
            get {
                return ResourceManager.GetString("PrgSpanErrs_5_EN", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_5_JP {
            get {
                return ResourceManager.GetString("PrgSpanErrs_5_JP", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_6_EN {
            get {
                return ResourceManager.GetString("PrgSpanErrs_6_EN", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_6_JP {
            get {
                return ResourceManager.GetString("PrgSpanErrs_6_JP", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_7_EN {
            get {
                return ResourceManager.GetString("PrgSpanErrs_7_EN", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_7_JP {
            get {
                return ResourceManager.GetString("PrgSpanErrs_7_JP", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_8_EN {
            get {
                return ResourceManager.GetString("PrgSpanErrs_8_EN", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_8_JP {
            get {
                return ResourceManager.GetString("PrgSpanErrs_8_JP", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_9_EN {
            get {
                return ResourceManager.GetString("PrgSpanErrs_9_EN", resourceCulture);
            }
        }
        
        internal static string PrgSpanErrs_9_JP {
            get {
                return ResourceManager.GetString("PrgSpanErrs_9_JP", resourceCulture);
            }
        }
        
        internal static string ResultCtrl_1_EN {
            get {
                return ResourceManager.GetString("ResultCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string ResultCtrl_1_JP {
            get {
                return ResourceManager.GetString("ResultCtrl_1_JP", resourceCulture);
            }
        }
        
        internal static string ResultCtrl_10_EN {
            get {
                return ResourceManager.GetString("ResultCtrl_10_EN", resourceCulture);
            }
        }
        
        internal static string ResultCtrl_10_JP {
            get {
                return ResourceManager.GetString("ResultCtrl_10_JP", resourceCulture);
            }
        }
        
        internal static string ResultCtrl_11_EN {
            get {
                return ResourceManager.GetString("ResultCtrl_11_EN", resourceCulture);
            }
        }
        
        internal static string ResultCtrl_11_JP {
            get {
                return ResourceManager.GetString("ResultCtrl_11_JP", resourceCulture);
            }
        }
        
        internal static string ResultCtrl_12_EN {
            get {
                return ResourceManager.GetString("ResultCtrl_12_EN", resourceCulture);
            }
        }
        
        internal static string ResultCtrl_12_JP {
            get {
                return ResourceManager.GetString("ResultCtrl_12_JP", resourceCulture);
            }
        }
        
        internal static string ResultCtrl_13_EN {
            get {
                return ResourceManager.GetString("ResultCtrl_13_EN", resourceCulture);
            }
        }
        
        internal static string ResultCtrl_13_JP {
            get {
                return ResourceManager.GetString("ResultCtrl_13_JP", resourceCulture);
            }
        }
        
        internal static string ResultCtrl_14_EN {
            get {
                return ResourceManager.GetString("ResultCtrl_14_EN", resourceCulture);
            }
        }
        
        internal static string ResultCtrl_14_JP {
            get {
                return ResourceManager.GetString("ResultCtrl_14_JP", resourceCulture);
            }
        }
        
        internal static string ResultCtrl_2_EN {
            get {
                return ResourceManager.GetString("ResultCtrl_2_EN", resourceCulture);
            }
        }
        
        internal static string ResultCtrl_2_JP {
            get {
                return ResourceManager.GetString("ResultCtrl_2_JP", resourceCulture);
            }
        }
        
        internal static string ResultCtrl_3_EN {
            get {
                return ResourceManager.GetString("ResultCtrl_3_EN", resourceCulture);
            }
        }
        
        internal static string ResultCtrl_3_JP {
            get {
                return ResourceManager.GetString("ResultCtrl_3_JP", resourceCulture);
            }
        }
        
        internal static string ResultCtrl_4_EN {
            get {
                return ResourceManager.GetString("ResultCtrl_4_EN", resourceCulture);
            }
        }
        
        internal static string ResultCtrl_4_JP {
            get {
                return ResourceManager.GetString("ResultCtrl_4_JP", resourceCulture);
            }
        }
        
        internal static string ResultCtrl_5_EN {
            get {
                return ResourceManager.GetString("ResultCtrl_5_EN", resourceCulture);
            }
        }
        
        internal static string ResultCtrl_5_JP {
            get {
                return ResourceManager.GetString("ResultCtrl_5_JP", resourceCulture);
            }
        }
        
        internal static string ResultCtrl_6_EN {
            get {
                return ResourceManager.GetString("ResultCtrl_6_EN", resourceCulture);
            }
        }
        
        internal static string ResultCtrl_6_JP {
            get {
                return ResourceManager.GetString("ResultCtrl_6_JP", resourceCulture);
            }
        }
        
        internal static string ResultCtrl_7_EN {
            get {
                return ResourceManager.GetString("ResultCtrl_7_EN", resourceCulture);
            }
        }
        
        internal static string ResultCtrl_7_JP {
            get {
                return ResourceManager.GetString("ResultCtrl_7_JP", resourceCulture);
            }
        }
        
        internal static string ResultCtrl_8_EN {
            get {
                return ResourceManager.GetString("ResultCtrl_8_EN", resourceCulture);
            }
        }
        
        internal static string ResultCtrl_8_JP {
            get {
                return ResourceManager.GetString("ResultCtrl_8_JP", resourceCulture);
            }
        }
        
        internal static string ResultCtrl_9_EN {
            get {
                return ResourceManager.GetString("ResultCtrl_9_EN", resourceCulture);
            }
        }
        
        internal static string ResultCtrl_9_JP {
            get {
                return ResourceManager.GetString("ResultCtrl_9_JP", resourceCulture);
            }
        }
        
        internal static string SetConditionsPage_1_EN {
            get {
                return ResourceManager.GetString("SetConditionsPage_1_EN", resourceCulture);
            }
        }
        
        internal static string SetConditionsPage_1_JP {
            get {
                return ResourceManager.GetString("SetConditionsPage_1_JP", resourceCulture);
            }
        }
        
        internal static string SetConditionsPage_2_EN {
            get {
                return ResourceManager.GetString("SetConditionsPage_2_EN", resourceCulture);
            }
        }
        
        internal static string SetConditionsPage_2_JP {
            get {
                return ResourceManager.GetString("SetConditionsPage_2_JP", resourceCulture);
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
