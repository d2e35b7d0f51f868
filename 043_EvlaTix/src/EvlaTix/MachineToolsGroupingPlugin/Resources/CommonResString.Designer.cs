namespace EvlaTix.MachineToolsGroupingPlugin.Resources {
    /// <summary>
    ///   文字列などをローカライズするための、厳密に型指定されたリソース クラスです。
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
        
        internal CommonResString() {
        }
        
        /// <summary>
        ///   このクラスで使用しています、キャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("EvlaTix.MachineToolsGroupingPlugin.Resources.CommonResString", typeof(CommonResString).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   このリソース型を使用して、すべての検索リソースの現在のスレッドの CurrentUICulture プロパティをオーバーライドします。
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
        
        internal static string _Confirm_EN {
            get {
                return ResourceManager.GetString("_Confirm_EN", resourceCulture);
            }
        }
        
        internal static string _Confirm_JP {
            get {
                return ResourceManager.GetString("_Confirm_JP", resourceCulture);
            }
        }
        
        internal static string _Lathe_EN {
            get {
                return ResourceManager.GetString("_Lathe_EN", resourceCulture);
            }
        }
        
        internal static string _Lathe_JP {
            get {
                return ResourceManager.GetString("_Lathe_JP", resourceCulture);
            }
        }
        
        internal static string _Machining_EN {
            get {
                return ResourceManager.GetString("_Machining_EN", resourceCulture);
            }
        }
        
        internal static string _Machining_JP {
            get {
                return ResourceManager.GetString("_Machining_JP", resourceCulture);
            }
        }
        
        internal static string GroupingPartsNumData_1_EN {
            get {
                return ResourceManager.GetString("GroupingPartsNumData_1_EN", resourceCulture);
            }
        }
        
        internal static string GroupingPartsNumData_1_JP {
            get {
                return ResourceManager.GetString("GroupingPartsNumData_1_JP", resourceCulture);
            }
        }
        
        internal static string GroupingPartsNumData_2_EN {
            get {
                return ResourceManager.GetString("GroupingPartsNumData_2_EN", resourceCulture);
            }
        }
        
        internal static string GroupingPartsNumData_2_JP {
            get {
                return ResourceManager.GetString("GroupingPartsNumData_2_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_1_EN {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_1_JP {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_1_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_10_EN {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_10_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_10_JP {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_10_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_11_EN {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_11_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_11_JP {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_11_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_12_EN {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_12_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_12_JP {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_12_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_13_EN {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_13_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_13_JP {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_13_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_14_EN {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_14_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_14_JP {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_14_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_15_EN {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_15_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_15_JP {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_15_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_16_EN {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_16_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_16_JP {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_16_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_17_EN {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_17_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_17_JP {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_17_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_18_EN {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_18_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_18_JP {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_18_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_19_EN {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_19_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_19_JP {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_19_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_2_EN {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_2_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_2_JP {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_2_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_20_EN {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_20_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_20_JP {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_20_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_21_EN {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_21_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_21_JP {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_21_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_22_EN {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_22_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_22_JP {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_22_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_23_EN {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_23_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_23_JP {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_23_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_3_EN {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_3_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_3_JP {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_3_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_4_EN {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_4_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_4_JP {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_4_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_5_EN {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_5_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_5_JP {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_5_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_6_EN {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_6_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_6_JP {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_6_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_7_EN {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_7_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_7_JP {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_7_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_8_EN {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_8_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_8_JP {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_8_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_9_EN {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_9_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolGroupingCtrl_9_JP {
            get {
                return ResourceManager.GetString("MachineToolGroupingCtrl_9_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingForm_1_EN {
            get {
                return ResourceManager.GetString("MachineToolsGroupingForm_1_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingForm_1_JP {
            get {
                return ResourceManager.GetString("MachineToolsGroupingForm_1_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingForm_2_EN {
            get {
                return ResourceManager.GetString("MachineToolsGroupingForm_2_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingForm_2_JP {
            get {
                return ResourceManager.GetString("MachineToolsGroupingForm_2_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingForm_3_EN {
            get {
                return ResourceManager.GetString("MachineToolsGroupingForm_3_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingForm_3_JP {
            get {
                return ResourceManager.GetString("MachineToolsGroupingForm_3_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingForm_4_EN {
            get {
                return ResourceManager.GetString("MachineToolsGroupingForm_4_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingForm_4_JP {
            get {
                return ResourceManager.GetString("MachineToolsGroupingForm_4_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingForm_5_EN {
            get {
                return ResourceManager.GetString("MachineToolsGroupingForm_5_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingForm_5_JP {
            get {
                return ResourceManager.GetString("MachineToolsGroupingForm_5_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingForm_6_EN {
            get {
                return ResourceManager.GetString("MachineToolsGroupingForm_6_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingForm_6_JP {
            get {
                return ResourceManager.GetString("MachineToolsGroupingForm_6_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingForm_7_EN {
            get {
                return ResourceManager.GetString("MachineToolsGroupingForm_7_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingForm_7_JP {
            get {
                return ResourceManager.GetString("MachineToolsGroupingForm_7_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingForm_8_EN {
            get {
                return ResourceManager.GetString("MachineToolsGroupingForm_8_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingForm_8_JP {
            get {
                return ResourceManager.GetString("MachineToolsGroupingForm_8_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingSeq_1_EN {
            get {
                return ResourceManager.GetString("MachineToolsGroupingSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingSeq_1_JP {
            get {
                return ResourceManager.GetString("MachineToolsGroupingSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingSeq_10_EN {
            get {
                return ResourceManager.GetString("MachineToolsGroupingSeq_10_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingSeq_10_JP {
            get {
                return ResourceManager.GetString("MachineToolsGroupingSeq_10_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingSeq_11_EN {
            get {
                return ResourceManager.GetString("MachineToolsGroupingSeq_11_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingSeq_11_JP {
            get {
                return ResourceManager.GetString("MachineToolsGroupingSeq_11_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingSeq_12_EN {
            get {
                return ResourceManager.GetString("MachineToolsGroupingSeq_12_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingSeq_12_JP {
            get {
                return ResourceManager.GetString("MachineToolsGroupingSeq_12_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingSeq_13_EN {
            get {
                return ResourceManager.GetString("MachineToolsGroupingSeq_13_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingSeq_13_JP {
            get {
                return ResourceManager.GetString("MachineToolsGroupingSeq_13_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingSeq_14_EN {
            get {
                return ResourceManager.GetString("MachineToolsGroupingSeq_14_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingSeq_14_JP {
            get {
                return ResourceManager.GetString("MachineToolsGroupingSeq_14_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingSeq_2_EN {
            get {
                return ResourceManager.GetString("MachineToolsGroupingSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingSeq_2_JP {
            get {
                return ResourceManager.GetString("MachineToolsGroupingSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingSeq_3_EN {
            get {
                return ResourceManager.GetString("MachineToolsGroupingSeq_3_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingSeq_3_JP {
            get {
                return ResourceManager.GetString("MachineToolsGroupingSeq_3_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingSeq_4_EN {
            get {
                return ResourceManager.GetString("MachineToolsGroupingSeq_4_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingSeq_4_JP {
            get {
                return ResourceManager.GetString("MachineToolsGroupingSeq_4_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingSeq_5_EN {
            get {
                return ResourceManager.GetString("MachineToolsGroupingSeq_5_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingSeq_5_JP {
            get {
                return ResourceManager.GetString("MachineToolsGroupingSeq_5_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingSeq_6_EN {
            get {
                return ResourceManager.GetString("MachineToolsGroupingSeq_6_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingSeq_6_JP {
            get {
                return ResourceManager.GetString("MachineToolsGroupingSeq_6_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingSeq_7_EN {
            get {
                return ResourceManager.GetString("MachineToolsGroupingSeq_7_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingSeq_7_JP {
            get {
                return ResourceManager.GetString("MachineToolsGroupingSeq_7_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingSeq_8_EN {
            get {
                return ResourceManager.GetString("MachineToolsGroupingSeq_8_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingSeq_8_JP {
            get {
                return ResourceManager.GetString("MachineToolsGroupingSeq_8_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingSeq_9_EN {
            get {
                return ResourceManager.GetString("MachineToolsGroupingSeq_9_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolsGroupingSeq_9_JP {
            get {
                return ResourceManager.GetString("MachineToolsGroupingSeq_9_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolType_1_EN {
            get {
                return ResourceManager.GetString("MachineToolType_1_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolType_1_JP {
            get {
                return ResourceManager.GetString("MachineToolType_1_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolType_2_EN {
            get {
                return ResourceManager.GetString("MachineToolType_2_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolType_2_JP {
            get {
                return ResourceManager.GetString("MachineToolType_2_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolType_3_EN {
            get {
                return ResourceManager.GetString("MachineToolType_3_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolType_3_JP {
            get {
                return ResourceManager.GetString("MachineToolType_3_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolType_4_EN {
            get {
                return ResourceManager.GetString("MachineToolType_4_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolType_4_JP {
            get {
                return ResourceManager.GetString("MachineToolType_4_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolType_5_EN {
            get {
                return ResourceManager.GetString("MachineToolType_5_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolType_5_JP {
            get {
                return ResourceManager.GetString("MachineToolType_5_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolType_6_EN {
            get {
                return ResourceManager.GetString("MachineToolType_6_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolType_6_JP {
            get {
                return ResourceManager.GetString("MachineToolType_6_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolTypeSelectCtrl_1_EN {
            get {
                return ResourceManager.GetString("MachineToolTypeSelectCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolTypeSelectCtrl_1_JP {
            get {
                return ResourceManager.GetString("MachineToolTypeSelectCtrl_1_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolTypeSelectCtrl_2_EN {
            get {
                return ResourceManager.GetString("MachineToolTypeSelectCtrl_2_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolTypeSelectCtrl_2_JP {
            get {
                return ResourceManager.GetString("MachineToolTypeSelectCtrl_2_JP", resourceCulture);
            }
        }
        
        internal static string MachineToolTypeSelectCtrl_3_EN {
            get {
                return ResourceManager.GetString("MachineToolTypeSelectCtrl_3_EN", resourceCulture);
            }
        }
        
        internal static string MachineToolTypeSelectCtrl_3_JP {
            get {
                return ResourceManager.GetString("MachineToolTypeSelectCtrl_3_JP", resourceCulture);
            }
        }
        
        internal static string ProductionLoadGraphCtrl_1_EN {
            get {
                return ResourceManager.GetString("ProductionLoadGraphCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string ProductionLoadGraphCtrl_1_JP {
            get {
                return ResourceManager.GetString("ProductionLoadGraphCtrl_1_JP", resourceCulture);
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
