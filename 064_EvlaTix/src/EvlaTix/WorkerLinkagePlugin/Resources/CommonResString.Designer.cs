namespace EvlaTix.WorkerLinkagePlugin.Resources {
    /// <summary>
    ///   強く型付けされたリソース クラスなどを検索するためのメソッドを備えています。
    /// </summary>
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
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("EvlaTix.WorkerLinkagePlugin.Resources.CommonResString", typeof(CommonResString).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   強く型付けされたこのリソース クラスを使用して、すべての検索リソースの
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
        
        internal static string DataSeq_1_EN {
            get {
                return ResourceManager.GetString("DataSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string DataSeq_1_JP {
            get {
                return ResourceManager.GetString("DataSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string DataSeq_2_EN {
            get {
                return ResourceManager.GetString("DataSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string DataSeq_2_JP {
            get {
                return ResourceManager.GetString("DataSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string DataViewerForm_1_EN {
            get {
                return ResourceManager.GetString("DataViewerForm_1_EN", resourceCulture);
            }
        }
        
        internal static string DataViewerForm_1_JP {
            get {
                return ResourceManager.GetString("DataViewerForm_1_JP", resourceCulture);
            }
        }
        
        internal static string DataViewerForm_10_EN {
            get {
                return ResourceManager.GetString("DataViewerForm_10_EN", resourceCulture);
            }
        }
        
        internal static string DataViewerForm_10_JP {
            get {
                return ResourceManager.GetString("DataViewerForm_10_JP", resourceCulture);
            }
        }
        
        internal static string DataViewerForm_11_EN {
            get {
                return ResourceManager.GetString("DataViewerForm_11_EN", resourceCulture);
            }
        }
        
        internal static string DataViewerForm_11_JP {
            get {
                return ResourceManager.GetString("DataViewerForm_11_JP", resourceCulture);
            }
        }
        
        internal static string DataViewerForm_12_EN {
            get {
                return ResourceManager.GetString("DataViewerForm_12_EN", resourceCulture);
            }
        }
        
        internal static string DataViewerForm_12_JP {
            get {
                return ResourceManager.GetString("DataViewerForm_12_JP", resourceCulture);
            }
        }
        
        internal static string DataViewerForm_13_EN {
            get {
                return ResourceManager.GetString("DataViewerForm_13_EN", resourceCulture);
            }
        }
        
        internal static string DataViewerForm_13_JP {
            get {
                return ResourceManager.GetString("DataViewerForm_13_JP", resourceCulture);
            }
        }
        
        internal static string DataViewerForm_14_EN {
            get {
                return ResourceManager.GetString("DataViewerForm_14_EN", resourceCulture);
            }
        }
        
        internal static string DataViewerForm_14_JP {
            get {
                return ResourceManager.GetString("DataViewerForm_14_JP", resourceCulture);
            }
        }
        
        internal static string DataViewerForm_15_EN {
            get {
                return ResourceManager.GetString("DataViewerForm_15_EN", resourceCulture);
            }
        }
        
        internal static string DataViewerForm_15_JP {
            get {
                return ResourceManager.GetString("DataViewerForm_15_JP", resourceCulture);
            }
        }
        
        internal static string DataViewerForm_16_EN {
            get {
                return ResourceManager.GetString("DataViewerForm_16_EN", resourceCulture);
            }
        }
        
        internal static string DataViewerForm_16_JP {
            get {
                return ResourceManager.GetString("DataViewerForm_16_JP", resourceCulture);
            }
        }
        
        internal static string DataViewerForm_2_EN {
            get {
                return ResourceManager.GetString("DataViewerForm_2_EN", resourceCulture);
            }
        }
        
        internal static string DataViewerForm_2_JP {
            get {
                return ResourceManager.GetString("DataViewerForm_2_JP", resourceCulture);
            }
        }
        
        internal static string DataViewerForm_3_EN {
            get {
                return ResourceManager.GetString("DataViewerForm_3_EN", resourceCulture);
            }
        }
        
        internal static string DataViewerForm_3_JP {
            get {
                return ResourceManager.GetString("DataViewerForm_3_JP", resourceCulture);
            }
        }
        
        internal static string DataViewerForm_4_EN {
            get {
                return ResourceManager.GetString("DataViewerForm_4_EN", resourceCulture);
            }
        }
        
        internal static string DataViewerForm_4_JP {
            get {
                return ResourceManager.GetString("DataViewerForm_4_JP", resourceCulture);
            }
        }
        
        internal static string DataViewerForm_5_EN {
            get {
                return ResourceManager.GetString("DataViewerForm_5_EN", resourceCulture);
            }
        }
        
        internal static string DataViewerForm_5_JP {
            get {
                return ResourceManager.GetString("DataViewerForm_5_JP", resourceCulture);
            }
        }
        
        internal static string DataViewerForm_6_EN {
            get {
                return ResourceManager.GetString("DataViewerForm_6_EN", resourceCulture);
            }
        }
        
        internal static string DataViewerForm_6_JP {
            get {
                return ResourceManager.GetString("DataViewerForm_6_JP", resourceCulture);
            }
        }
        
        internal static string DataViewerForm_7_EN {
            get {
                return ResourceManager.GetString("DataViewerForm_7_EN", resourceCulture);
            }
        }
        
        internal static string DataViewerForm_7_JP {
            get {
                return ResourceManager.GetString("DataViewerForm_7_JP", resourceCulture);
            }
        }
        
        internal static string DataViewerForm_8_EN {
            get {
                return ResourceManager.GetString("DataViewerForm_8_EN", resourceCulture);
            }
        }
        
        internal static string DataViewerForm_8_JP {
            get {
                return ResourceManager.GetString("DataViewerForm_8_JP", resourceCulture);
            }
        }
        
        internal static string DataViewerForm_9_EN {
            get {
                return ResourceManager.GetString("DataViewerForm_9_EN", resourceCulture);
            }
        }
        
        internal static string DataViewerForm_9_JP {
            get {
                return ResourceManager.GetString("DataViewerForm_9_JP", resourceCulture);
            }
        }
        
        internal static string GraphCtrl_1_EN {
            get {
                return ResourceManager.GetString("GraphCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string GraphCtrl_1_JP {
            get {
                return ResourceManager.GetString("GraphCtrl_1_JP", resourceCulture);
            }
        }
        
        internal static string GraphCtrl_2_EN {
            get {
                return ResourceManager.GetString("GraphCtrl_2_EN", resourceCulture);
            }
        }
        
        internal static string GraphCtrl_2_JP {
            get {
                return ResourceManager.GetString("GraphCtrl_2_JP", resourceCulture);
            }
        }
        
        internal static string GraphCtrl_3_EN {
            get {
                return ResourceManager.GetString("GraphCtrl_3_EN", resourceCulture);
            }
        }
        
        internal static string GraphCtrl_3_JP {
            get {
                return ResourceManager.GetString("GraphCtrl_3_JP", resourceCulture);
            }
        }
        
        internal static string GraphCtrl_4_EN {
            get {
                return ResourceManager.GetString("GraphCtrl_4_EN", resourceCulture);
            }
        }
        
        internal static string GraphCtrl_4_JP {
            get {
                return ResourceManager.GetString("GraphCtrl_4_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineChartPage_1_EN {
            get {
                return ResourceManager.GetString("ManMachineChartPage_1_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineChartPage_1_JP {
            get {
                return ResourceManager.GetString("ManMachineChartPage_1_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineChartPage_2_EN {
            get {
                return ResourceManager.GetString("ManMachineChartPage_2_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineChartPage_2_JP {
            get {
                return ResourceManager.GetString("ManMachineChartPage_2_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineChartPage_3_EN {
            get {
                return ResourceManager.GetString("ManMachineChartPage_3_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineChartPage_3_JP {
            get {
                return ResourceManager.GetString("ManMachineChartPage_3_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineChartPage_4_EN {
            get {
                return ResourceManager.GetString("ManMachineChartPage_4_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineChartPage_4_JP {
            get {
                return ResourceManager.GetString("ManMachineChartPage_4_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineChartPage_5_EN {
            get {
                return ResourceManager.GetString("ManMachineChartPage_5_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineChartPage_5_JP {
            get {
                return ResourceManager.GetString("ManMachineChartPage_5_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineChartPage_6_EN {
            get {
                return ResourceManager.GetString("ManMachineChartPage_6_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineChartPage_6_JP {
            get {
                return ResourceManager.GetString("ManMachineChartPage_6_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineChartPage_7_EN {
            get {
                return ResourceManager.GetString("ManMachineChartPage_7_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineChartPage_7_JP {
            get {
                return ResourceManager.GetString("ManMachineChartPage_7_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineChartPage_8_EN {
            get {
                return ResourceManager.GetString("ManMachineChartPage_8_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineChartPage_8_JP {
            get {
                return ResourceManager.GetString("ManMachineChartPage_8_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineChartPage_9_EN {
            get {
                return ResourceManager.GetString("ManMachineChartPage_9_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineChartPage_9_JP {
            get {
                return ResourceManager.GetString("ManMachineChartPage_9_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineElement_1_EN {
            get {
                return ResourceManager.GetString("ManMachineElement_1_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineElement_1_JP {
            get {
                return ResourceManager.GetString("ManMachineElement_1_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineElement_2_EN {
            get {
                return ResourceManager.GetString("ManMachineElement_2_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineElement_2_JP {
            get {
                return ResourceManager.GetString("ManMachineElement_2_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineExcelSeq_1_EN {
            get {
                return ResourceManager.GetString("ManMachineExcelSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineExcelSeq_1_JP {
            get {
                return ResourceManager.GetString("ManMachineExcelSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineExcelSeq_10_EN {
            get {
                return ResourceManager.GetString("ManMachineExcelSeq_10_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineExcelSeq_10_JP {
            get {
                return ResourceManager.GetString("ManMachineExcelSeq_10_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineExcelSeq_11_EN {
            get {
                return ResourceManager.GetString("ManMachineExcelSeq_11_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineExcelSeq_11_JP {
            get {
                return ResourceManager.GetString("ManMachineExcelSeq_11_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineExcelSeq_12_EN {
            get {
                return ResourceManager.GetString("ManMachineExcelSeq_12_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineExcelSeq_12_JP {
            get {
                return ResourceManager.GetString("ManMachineExcelSeq_12_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineExcelSeq_2_EN {
            get {
                return ResourceManager.GetString("ManMachineExcelSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineExcelSeq_2_JP {
            get {
                return ResourceManager.GetString("ManMachineExcelSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineExcelSeq_3_EN {
            get {
                return ResourceManager.GetString("ManMachineExcelSeq_3_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineExcelSeq_3_JP {
            get {
                return ResourceManager.GetString("ManMachineExcelSeq_3_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineExcelSeq_4_EN {
            get {
                return ResourceManager.GetString("ManMachineExcelSeq_4_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineExcelSeq_4_JP {
            get {
                return ResourceManager.GetString("ManMachineExcelSeq_4_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineExcelSeq_5_EN {
            get {
                return ResourceManager.GetString("ManMachineExcelSeq_5_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineExcelSeq_5_JP {
            get {
                return ResourceManager.GetString("ManMachineExcelSeq_5_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineExcelSeq_6_EN {
            get {
                return ResourceManager.GetString("ManMachineExcelSeq_6_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineExcelSeq_6_JP {
            get {
                return ResourceManager.GetString("ManMachineExcelSeq_6_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineExcelSeq_7_EN {
            get {
                return ResourceManager.GetString("ManMachineExcelSeq_7_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineExcelSeq_7_JP {
            get {
                return ResourceManager.GetString("ManMachineExcelSeq_7_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineExcelSeq_8_EN {
            get {
                return ResourceManager.GetString("ManMachineExcelSeq_8_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineExcelSeq_8_JP {
            get {
                return ResourceManager.GetString("ManMachineExcelSeq_8_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineExcelSeq_9_EN {
            get {
                return ResourceManager.GetString("ManMachineExcelSeq_9_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineExcelSeq_9_JP {
            get {
                return ResourceManager.GetString("ManMachineExcelSeq_9_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineForm_1_EN {
            get {
                return ResourceManager.GetString("ManMachineForm_1_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineForm_1_JP {
            get {
                return ResourceManager.GetString("ManMachineForm_1_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineForm_2_EN {
            get {
                return ResourceManager.GetString("ManMachineForm_2_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineForm_2_JP {
            get {
                return ResourceManager.GetString("ManMachineForm_2_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineForm_3_EN {
            get {
                return ResourceManager.GetString("ManMachineForm_3_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineForm_3_JP {
            get {
                return ResourceManager.GetString("ManMachineForm_3_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineForm_4_EN {
            get {
                return ResourceManager.GetString("ManMachineForm_4_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineForm_4_JP {
            get {
                return ResourceManager.GetString("ManMachineForm_4_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineForm_5_EN {
            get {
                return ResourceManager.GetString("ManMachineForm_5_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineForm_5_JP {
            get {
                return ResourceManager.GetString("ManMachineForm_5_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineForm_6_EN {
            get {
                return ResourceManager.GetString("ManMachineForm_6_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineForm_6_JP {
            get {
                return ResourceManager.GetString("ManMachineForm_6_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineForm_7_EN {
            get {
                return ResourceManager.GetString("ManMachineForm_7_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineForm_7_JP {
            get {
                return ResourceManager.GetString("ManMachineForm_7_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineForm_8_EN {
            get {
                return ResourceManager.GetString("ManMachineForm_8_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineForm_8_JP {
            get {
                return ResourceManager.GetString("ManMachineForm_8_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineForm_9_EN {
            get {
                return ResourceManager.GetString("ManMachineForm_9_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineForm_9_JP {
            get {
                return ResourceManager.GetString("ManMachineForm_9_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineGraphSeq_1_EN {
            get {
                return ResourceManager.GetString("ManMachineGraphSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineGraphSeq_1_JP {
            get {
                return ResourceManager.GetString("ManMachineGraphSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineSeq_1_EN {
            get {
                return ResourceManager.GetString("ManMachineSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineSeq_1_JP {
            get {
                return ResourceManager.GetString("ManMachineSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineSeq_2_EN {
            get {
                return ResourceManager.GetString("ManMachineSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineSeq_2_JP {
            get {
                return ResourceManager.GetString("ManMachineSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineSeq_3_EN {
            get {
                return ResourceManager.GetString("ManMachineSeq_3_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineSeq_3_JP {
            get {
                return ResourceManager.GetString("ManMachineSeq_3_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineSeq_4_EN {
            get {
                return ResourceManager.GetString("ManMachineSeq_4_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineSeq_4_JP {
            get {
                return ResourceManager.GetString("ManMachineSeq_4_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineSeq_5_EN {
            get {
                return ResourceManager.GetString("ManMachineSeq_5_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineSeq_5_JP {
            get {
                return ResourceManager.GetString("ManMachineSeq_5_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineSeq_6_EN {
            get {
                return ResourceManager.GetString("ManMachineSeq_6_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineSeq_6_JP {
            get {
                return ResourceManager.GetString("ManMachineSeq_6_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineSeq_7_EN {
            get {
                return ResourceManager.GetString("ManMachineSeq_7_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineSeq_7_JP {
            get {
                return ResourceManager.GetString("ManMachineSeq_7_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineSeq_8_EN {
            get {
                return ResourceManager.GetString("ManMachineSeq_8_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineSeq_8_JP {
            get {
                return ResourceManager.GetString("ManMachineSeq_8_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineSettingPage_1_EN {
            get {
                return ResourceManager.GetString("ManMachineSettingPage_1_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineSettingPage_1_JP {
            get {
                return ResourceManager.GetString("ManMachineSettingPage_1_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineSettingPage_10_EN {
            get {
                return ResourceManager.GetString("ManMachineSettingPage_10_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineSettingPage_10_JP {
            get {
                return ResourceManager.GetString("ManMachineSettingPage_10_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineSettingPage_11_EN {
            get {
                return ResourceManager.GetString("ManMachineSettingPage_11_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineSettingPage_11_JP {
            get {
                return ResourceManager.GetString("ManMachineSettingPage_11_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineSettingPage_12_EN {
            get {
                return ResourceManager.GetString("ManMachineSettingPage_12_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineSettingPage_12_JP {
            get {
                return ResourceManager.GetString("ManMachineSettingPage_12_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineSettingPage_2_EN {
            get {
                return ResourceManager.GetString("ManMachineSettingPage_2_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineSettingPage_2_JP {
            get {
                return ResourceManager.GetString("ManMachineSettingPage_2_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineSettingPage_3_EN {
            get {
                return ResourceManager.GetString("ManMachineSettingPage_3_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineSettingPage_3_JP {
            get {
                return ResourceManager.GetString("ManMachineSettingPage_3_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineSettingPage_4_EN {
            get {
                return ResourceManager.GetString("ManMachineSettingPage_4_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineSettingPage_4_JP {
            get {
                return ResourceManager.GetString("ManMachineSettingPage_4_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineSettingPage_5_EN {
            get {
                return ResourceManager.GetString("ManMachineSettingPage_5_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineSettingPage_5_JP {
            get {
                return ResourceManager.GetString("ManMachineSettingPage_5_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineSettingPage_6_EN {
            get {
                return ResourceManager.GetString("ManMachineSettingPage_6_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineSettingPage_6_JP {
            get {
                return ResourceManager.GetString("ManMachineSettingPage_6_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineSettingPage_7_EN {
            get {
                return ResourceManager.GetString("ManMachineSettingPage_7_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineSettingPage_7_JP {
            get {
                return ResourceManager.GetString("ManMachineSettingPage_7_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineSettingPage_8_EN {
            get {
                return ResourceManager.GetString("ManMachineSettingPage_8_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineSettingPage_8_JP {
            get {
                return ResourceManager.GetString("ManMachineSettingPage_8_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineSettingPage_9_EN {
            get {
                return ResourceManager.GetString("ManMachineSettingPage_9_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineSettingPage_9_JP {
            get {
                return ResourceManager.GetString("ManMachineSettingPage_9_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineType_1_EN {
            get {
                return ResourceManager.GetString("ManMachineType_1_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineType_1_JP {
            get {
                return ResourceManager.GetString("ManMachineType_1_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineType_10_EN {
            get {
                return ResourceManager.GetString("ManMachineType_10_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineType_10_JP {
            get {
                return ResourceManager.GetString("ManMachineType_10_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineType_11_EN {
            get {
                return ResourceManager.GetString("ManMachineType_11_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineType_11_JP {
            get {
                return ResourceManager.GetString("ManMachineType_11_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineType_12_EN {
            get {
                return ResourceManager.GetString("ManMachineType_12_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineType_12_JP {
            get {
                return ResourceManager.GetString("ManMachineType_12_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineType_13_EN {
            get {
                return ResourceManager.GetString("ManMachineType_13_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineType_13_JP {
            get {
                return ResourceManager.GetString("ManMachineType_13_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineType_14_EN {
            get {
                return ResourceManager.GetString("ManMachineType_14_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineType_14_JP {
            get {
                return ResourceManager.GetString("ManMachineType_14_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineType_15_EN {
            get {
                return ResourceManager.GetString("ManMachineType_15_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineType_15_JP {
            get {
                return ResourceManager.GetString("ManMachineType_15_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineType_16_EN {
            get {
                return ResourceManager.GetString("ManMachineType_16_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineType_16_JP {
            get {
                return ResourceManager.GetString("ManMachineType_16_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineType_17_EN {
            get {
                return ResourceManager.GetString("ManMachineType_17_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineType_17_JP {
            get {
                return ResourceManager.GetString("ManMachineType_17_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineType_18_EN {
            get {
                return ResourceManager.GetString("ManMachineType_18_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineType_18_JP {
            get {
                return ResourceManager.GetString("ManMachineType_18_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineType_19_EN {
            get {
                return ResourceManager.GetString("ManMachineType_19_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineType_19_JP {
            get {
                return ResourceManager.GetString("ManMachineType_19_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineType_2_EN {
            get {
                return ResourceManager.GetString("ManMachineType_2_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineType_2_JP {
            get {
                return ResourceManager.GetString("ManMachineType_2_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineType_20_EN {
            get {
                return ResourceManager.GetString("ManMachineType_20_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineType_20_JP {
            get {
                return ResourceManager.GetString("ManMachineType_20_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineType_3_EN {
            get {
                return ResourceManager.GetString("ManMachineType_3_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineType_3_JP {
            get {
                return ResourceManager.GetString("ManMachineType_3_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineType_4_EN {
            get {
                return ResourceManager.GetString("ManMachineType_4_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineType_4_JP {
            get {
                return ResourceManager.GetString("ManMachineType_4_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineType_5_EN {
            get {
                return ResourceManager.GetString("ManMachineType_5_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineType_5_JP {
            get {
                return ResourceManager.GetString("ManMachineType_5_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineType_6_EN {
            get {
                return ResourceManager.GetString("ManMachineType_6_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineType_6_JP {
            get {
                return ResourceManager.GetString("ManMachineType_6_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineType_7_EN {
            get {
                return ResourceManager.GetString("ManMachineType_7_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineType_7_JP {
            get {
                return ResourceManager.GetString("ManMachineType_7_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineType_8_EN {
            get {
                return ResourceManager.GetString("ManMachineType_8_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineType_8_JP {
            get {
                return ResourceManager.GetString("ManMachineType_8_JP", resourceCulture);
            }
        }
        
        internal static string ManMachineType_9_EN {
            get {
                return ResourceManager.GetString("ManMachineType_9_EN", resourceCulture);
            }
        }
        
        internal static string ManMachineType_9_JP {
            get {
                return ResourceManager.GetString("ManMachineType_9_JP", resourceCulture);
            }
        }
        
        internal static string MovieDownloader_1_EN {
            get {
                return ResourceManager.GetString("MovieDownloader_1_EN", resourceCulture);
            }
        }
        
        internal static string MovieDownloader_1_JP {
            get {
                return ResourceManager.GetString("MovieDownloader_1_JP", resourceCulture);
            }
        }
        
        internal static string MovieDownloader_2_EN {
            get {
                return ResourceManager.GetString("MovieDownloader_2_EN", resourceCulture);
            }
        }
        
        internal static string MovieDownloader_2_JP {
            get {
                return ResourceManager.GetString("MovieDownloader_2_JP", resourceCulture);
            }
        }
        
        internal static string MovieDownloader_3_EN {
            get {
                return ResourceManager.GetString("MovieDownloader_3_EN", resourceCulture);
            }
        }
        
        internal static string MovieDownloader_3_JP {
            get {
                return ResourceManager.GetString("MovieDownloader_3_JP", resourceCulture);
            }
        }
    }
}
