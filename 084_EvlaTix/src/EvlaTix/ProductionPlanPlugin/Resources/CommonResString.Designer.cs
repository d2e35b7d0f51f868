namespace EvlaTix.ProductionPlanPlugin.Resources {
    /// <summary>
    ///   特定のロケール等に依存するプロパティなどを検索するための、厳密に型指定されたリソース クラスです。
    /// </summary>
    // このクラスは StronglyTypedResourceBuilder により、ResGen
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
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("EvlaTix.ProductionPlanPlugin.Resources.CommonResString", typeof(CommonResString).Assembly);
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
        
        internal static string BarcodePrintLayoutForm_1_EN {
            get {
                return ResourceManager.GetString("BarcodePrintLayoutForm_1_EN", resourceCulture);
            }
        }
        
        internal static string BarcodePrintLayoutForm_1_JP {
            get {
                return ResourceManager.GetString("BarcodePrintLayoutForm_1_JP", resourceCulture);
            }
        }
        
        internal static string BarcodePrintLayoutForm_2_EN {
            get {
                return ResourceManager.GetString("BarcodePrintLayoutForm_2_EN", resourceCulture);
            }
        }
        
        internal static string BarcodePrintLayoutForm_2_JP {
            get {
                return ResourceManager.GetString("BarcodePrintLayoutForm_2_JP", resourceCulture);
            }
        }
        
        internal static string BarcodePrintLayoutForm_3_EN {
            get {
                return ResourceManager.GetString("BarcodePrintLayoutForm_3_EN", resourceCulture);
            }
        }
        
        internal static string BarcodePrintLayoutForm_3_JP {
            get {
                return ResourceManager.GetString("BarcodePrintLayoutForm_3_JP", resourceCulture);
            }
        }
        
        internal static string DateSelectForm_1_EN {
            get {
                return ResourceManager.GetString("DateSelectForm_1_EN", resourceCulture);
            }
        }
        
        internal static string DateSelectForm_1_JP {
            get {
                return ResourceManager.GetString("DateSelectForm_1_JP", resourceCulture);
            }
        }
        
        internal static string InvoicePrintLayoutView_1_EN {
            get {
                return ResourceManager.GetString("InvoicePrintLayoutView_1_EN", resourceCulture);
            }
        }
        
        internal static string InvoicePrintLayoutView_1_JP {
            get {
                return ResourceManager.GetString("InvoicePrintLayoutView_1_JP", resourceCulture);
            }
        }
        
        internal static string InvoicePrintLayoutView_10_EN {
            get {
                return ResourceManager.GetString("InvoicePrintLayoutView_10_EN", resourceCulture);
            }
        }
        
        internal static string InvoicePrintLayoutView_10_JP {
            get {
                return ResourceManager.GetString("InvoicePrintLayoutView_10_JP", resourceCulture);
            }
        }
        
        internal static string InvoicePrintLayoutView_11_EN {
            get {
                return ResourceManager.GetString("InvoicePrintLayoutView_11_EN", resourceCulture);
            }
        }
        
        internal static string InvoicePrintLayoutView_11_JP {
            get {
                return ResourceManager.GetString("InvoicePrintLayoutView_11_JP", resourceCulture);
            }
        }
        
        internal static string InvoicePrintLayoutView_12_EN {
            get {
                return ResourceManager.GetString("InvoicePrintLayoutView_12_EN", resourceCulture);
            }
        }
        
        internal static string InvoicePrintLayoutView_12_JP {
            get {
                return ResourceManager.GetString("InvoicePrintLayoutView_12_JP", resourceCulture);
            }
        }
        
        internal static string InvoicePrintLayoutView_13_EN {
            get {
                return ResourceManager.GetString("InvoicePrintLayoutView_13_EN", resourceCulture);
            }
        }
        
        internal static string InvoicePrintLayoutView_13_JP {
            get {
                return ResourceManager.GetString("InvoicePrintLayoutView_13_JP", resourceCulture);
            }
        }
        
        internal static string InvoicePrintLayoutView_14_EN {
            get {
                return ResourceManager.GetString("InvoicePrintLayoutView_14_EN", resourceCulture);
            }
        }
        
        internal static string InvoicePrintLayoutView_14_JP {
            get {
                return ResourceManager.GetString("InvoicePrintLayoutView_14_JP", resourceCulture);
            }
        }
        
        internal static string InvoicePrintLayoutView_2_EN {
            get {
                return ResourceManager.GetString("InvoicePrintLayoutView_2_EN", resourceCulture);
            }
        }
        
        internal static string InvoicePrintLayoutView_2_JP {
            get {
                return ResourceManager.GetString("InvoicePrintLayoutView_2_JP", resourceCulture);
            }
        }
        
        internal static string InvoicePrintLayoutView_3_EN {
            get {
                return ResourceManager.GetString("InvoicePrintLayoutView_3_EN", resourceCulture);
            }
        }
        
        internal static string InvoicePrintLayoutView_3_JP {
            get {
                return ResourceManager.GetString("InvoicePrintLayoutView_3_JP", resourceCulture);
            }
        }
        
        internal static string InvoicePrintLayoutView_4_EN {
            get {
                return ResourceManager.GetString("InvoicePrintLayoutView_4_EN", resourceCulture);
            }
        }
        
        internal static string InvoicePrintLayoutView_4_JP {
            get {
                return ResourceManager.GetString("InvoicePrintLayoutView_4_JP", resourceCulture);
            }
        }
        
        internal static string InvoicePrintLayoutView_5_EN {
            get {
                return ResourceManager.GetString("InvoicePrintLayoutView_5_EN", resourceCulture);
            }
        }
        
        internal static string InvoicePrintLayoutView_5_JP {
            get {
                return ResourceManager.GetString("InvoicePrintLayoutView_5_JP", resourceCulture);
            }
        }
        
        internal static string InvoicePrintLayoutView_6_EN {
            get {
                return ResourceManager.GetString("InvoicePrintLayoutView_6_EN", resourceCulture);
            }
        }
        
        internal static string InvoicePrintLayoutView_6_JP {
            get {
                return ResourceManager.GetString("InvoicePrintLayoutView_6_JP", resourceCulture);
            }
        }
        
        internal static string InvoicePrintLayoutView_7_EN {
            get {
                return ResourceManager.GetString("InvoicePrintLayoutView_7_EN", resourceCulture);
            }
        }
        
        internal static string InvoicePrintLayoutView_7_JP {
            get {
                return ResourceManager.GetString("InvoicePrintLayoutView_7_JP", resourceCulture);
            }
        }
        
        internal static string InvoicePrintLayoutView_8_EN {
            get {
                return ResourceManager.GetString("InvoicePrintLayoutView_8_EN", resourceCulture);
            }
        }
        
        internal static string InvoicePrintLayoutView_8_JP {
            get {
                return ResourceManager.GetString("InvoicePrintLayoutView_8_JP", resourceCulture);
            }
        }
        
        internal static string InvoicePrintLayoutView_9_EN {
            get {
                return ResourceManager.GetString("InvoicePrintLayoutView_9_EN", resourceCulture);
            }
        }
        
        internal static string InvoicePrintLayoutView_9_JP {
            get {
                return ResourceManager.GetString("InvoicePrintLayoutView_9_JP", resourceCulture);
            }
        }
        
        internal static string PrintSeq_1_EN {
            get {
                return ResourceManager.GetString("PrintSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string PrintSeq_1_JP {
            get {
                return ResourceManager.GetString("PrintSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string PrintSeq_2_EN {
            get {
                return ResourceManager.GetString("PrintSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string PrintSeq_2_JP {
            get {
                return ResourceManager.GetString("PrintSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string PrintSeq_3_EN {
            get {
                return ResourceManager.GetString("PrintSeq_3_EN", resourceCulture);
            }
        }
        
        internal static string PrintSeq_3_JP {
            get {
                return ResourceManager.GetString("PrintSeq_3_JP", resourceCulture);
            }
        }
        
        internal static string PrintSeq_4_EN {
            get {
                return ResourceManager.GetString("PrintSeq_4_EN", resourceCulture);
            }
        }
        
        internal static string PrintSeq_4_JP {
            get {
                return ResourceManager.GetString("PrintSeq_4_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanExcel_1_EN {
            get {
                return ResourceManager.GetString("ProductionPlanExcel_1_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanExcel_1_JP {
            get {
                return ResourceManager.GetString("ProductionPlanExcel_1_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanExcel_2_EN {
            get {
                return ResourceManager.GetString("ProductionPlanExcel_2_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanExcel_2_JP {
            get {
                return ResourceManager.GetString("ProductionPlanExcel_2_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanExcel_3_EN {
            get {
                return ResourceManager.GetString("ProductionPlanExcel_3_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanExcel_3_JP {
            get {
                return ResourceManager.GetString("ProductionPlanExcel_3_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanExcel_4_EN {
            get {
                return ResourceManager.GetString("ProductionPlanExcel_4_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanExcel_4_JP {
            get {
                return ResourceManager.GetString("ProductionPlanExcel_4_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanExcel_5_EN {
            get {
                return ResourceManager.GetString("ProductionPlanExcel_5_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanExcel_5_JP {
            get {
                return ResourceManager.GetString("ProductionPlanExcel_5_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_1_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_1_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_1_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_1_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_10_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_10_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_10_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_10_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_11_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_11_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_11_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_11_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_12_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_12_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_12_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_12_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_13_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_13_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_13_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_13_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_14_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_14_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_14_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_14_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_15_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_15_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_15_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_15_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_16_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_16_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_16_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_16_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_17_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_17_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_17_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_17_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_18_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_18_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_18_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_18_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_19_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_19_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_19_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_19_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_2_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_2_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_2_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_2_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_20_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_20_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_20_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_20_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_21_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_21_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_21_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_21_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_3_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_3_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_3_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_3_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_4_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_4_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_4_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_4_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_5_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_5_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_5_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_5_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_6_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_6_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_6_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_6_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_7_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_7_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_7_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_7_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_8_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_8_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_8_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_8_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_9_EN {
            get {
                return ResourceManager.GetString("ProductionPlanForm_9_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanForm_9_JP {
            get {
                return ResourceManager.GetString("ProductionPlanForm_9_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphBase_1_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGraphBase_1_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphBase_1_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGraphBase_1_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphBase_10_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGraphBase_10_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphBase_10_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGraphBase_10_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphBase_11_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGraphBase_11_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphBase_11_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGraphBase_11_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphBase_12_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGraphBase_12_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphBase_12_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGraphBase_12_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphBase_13_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGraphBase_13_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphBase_13_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGraphBase_13_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphBase_14_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGraphBase_14_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphBase_14_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGraphBase_14_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphBase_15_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGraphBase_15_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphBase_15_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGraphBase_15_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphBase_2_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGraphBase_2_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphBase_2_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGraphBase_2_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphBase_3_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGraphBase_3_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphBase_3_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGraphBase_3_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphBase_4_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGraphBase_4_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphBase_4_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGraphBase_4_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphBase_5_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGraphBase_5_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphBase_5_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGraphBase_5_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphBase_6_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGraphBase_6_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphBase_6_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGraphBase_6_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphBase_7_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGraphBase_7_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphBase_7_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGraphBase_7_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphBase_8_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGraphBase_8_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphBase_8_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGraphBase_8_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphBase_9_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGraphBase_9_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphBase_9_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGraphBase_9_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphView_1_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGraphView_1_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphView_1_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGraphView_1_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphView_2_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGraphView_2_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphView_2_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGraphView_2_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphView_3_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGraphView_3_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGraphView_3_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGraphView_3_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_1_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_1_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_1_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_1_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_10_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_10_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_10_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_10_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_11_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_11_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_11_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_11_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_12_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_12_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_12_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_12_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_13_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_13_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_13_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_13_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_14_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_14_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_14_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_14_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_15_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_15_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_15_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_15_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_16_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_16_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_16_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_16_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_17_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_17_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_17_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_17_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_18_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_18_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_18_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_18_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_19_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_19_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_19_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_19_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_2_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_2_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_2_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_2_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_20_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_20_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_20_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_20_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_21_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_21_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_21_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_21_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_22_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_22_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_22_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_22_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_23_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_23_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_23_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_23_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_24_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_24_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_24_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_24_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_25_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_25_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_25_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_25_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_26_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_26_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_26_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_26_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_27_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_27_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_27_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_27_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_28_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_28_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_28_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_28_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_29_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_29_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_29_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_29_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_3_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_3_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_3_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_3_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_30_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_30_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_30_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_30_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_31_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_31_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_31_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_31_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_32_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_32_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_32_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_32_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_33_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_33_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_33_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_33_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_34_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_34_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_34_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_34_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_35_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_35_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_35_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_35_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_36_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_36_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_36_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_36_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_37_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_37_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_37_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_37_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_38_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_38_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_38_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_38_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_39_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_39_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_39_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_39_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_4_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_4_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_4_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_4_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_40_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_40_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_40_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_40_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_41_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_41_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_41_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_41_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_42_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_42_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_42_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_42_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_43_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_43_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_43_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_43_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_44_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_44_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_44_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_44_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_5_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_5_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_5_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_5_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_6_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_6_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_6_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_6_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_7_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_7_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_7_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_7_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_8_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_8_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_8_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_8_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_9_EN {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_9_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanGrid_9_JP {
            get {
                return ResourceManager.GetString("ProductionPlanGrid_9_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanSearchConfig_1_EN {
            get {
                return ResourceManager.GetString("ProductionPlanSearchConfig_1_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanSearchConfig_1_JP {
            get {
                return ResourceManager.GetString("ProductionPlanSearchConfig_1_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanSearchConfig_2_EN {
            get {
                return ResourceManager.GetString("ProductionPlanSearchConfig_2_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanSearchConfig_2_JP {
            get {
                return ResourceManager.GetString("ProductionPlanSearchConfig_2_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanSearchConfig_3_EN {
            get {
                return ResourceManager.GetString("ProductionPlanSearchConfig_3_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanSearchConfig_3_JP {
            get {
                return ResourceManager.GetString("ProductionPlanSearchConfig_3_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanSeq_1_EN {
            get {
                return ResourceManager.GetString("ProductionPlanSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanSeq_1_JP {
            get {
                return ResourceManager.GetString("ProductionPlanSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanSeq_10_EN {
            get {
                return ResourceManager.GetString("ProductionPlanSeq_10_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanSeq_10_JP {
            get {
                return ResourceManager.GetString("ProductionPlanSeq_10_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanSeq_11_EN {
            get {
                return ResourceManager.GetString("ProductionPlanSeq_11_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanSeq_11_JP {
            get {
                return ResourceManager.GetString("ProductionPlanSeq_11_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanSeq_12_EN {
            get {
                return ResourceManager.GetString("ProductionPlanSeq_12_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanSeq_12_JP {
            get {
                return ResourceManager.GetString("ProductionPlanSeq_12_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanSeq_2_EN {
            get {
                return ResourceManager.GetString("ProductionPlanSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanSeq_2_JP {
            get {
                return ResourceManager.GetString("ProductionPlanSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanSeq_3_EN {
            get {
                return ResourceManager.GetString("ProductionPlanSeq_3_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanSeq_3_JP {
            get {
                return ResourceManager.GetString("ProductionPlanSeq_3_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanSeq_4_EN {
            get {
                return ResourceManager.GetString("ProductionPlanSeq_4_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanSeq_4_JP {
            get {
                return ResourceManager.GetString("ProductionPlanSeq_4_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanSeq_5_EN {
            get {
                return ResourceManager.GetString("ProductionPlanSeq_5_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanSeq_5_JP {
            get {
                return ResourceManager.GetString("ProductionPlanSeq_5_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanSeq_6_EN {
            get {
                return ResourceManager.GetString("ProductionPlanSeq_6_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanSeq_6_JP {
            get {
                return ResourceManager.GetString("ProductionPlanSeq_6_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanSeq_7_EN {
            get {
                return ResourceManager.GetString("ProductionPlanSeq_7_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanSeq_7_JP {
            get {
                return ResourceManager.GetString("ProductionPlanSeq_7_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanSeq_8_EN {
            get {
                return ResourceManager.GetString("ProductionPlanSeq_8_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanSeq_8_JP {
            get {
                return ResourceManager.GetString("ProductionPlanSeq_8_JP", resourceCulture);
            }
        }
        
        internal static string ProductionPlanSeq_9_EN {
            get {
                return ResourceManager.GetString("ProductionPlanSeq_9_EN", resourceCulture);
            }
        }
        
        internal static string ProductionPlanSeq_9_JP {
            get {
                return ResourceManager.GetString("ProductionPlanSeq_9_JP", resourceCulture);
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
