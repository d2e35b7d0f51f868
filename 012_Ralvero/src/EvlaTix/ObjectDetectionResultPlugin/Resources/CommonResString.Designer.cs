namespace EvlaTix.ObjectDetectionResultPlugin.Resources {
    /// <summary>
    ///   指定したカルチャなどに対してローカライズされた文字列などを検索する、厳密に型指定されたリソース クラス。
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
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("EvlaTix.ObjectDetectionResultPlugin.Resources.CommonResString", typeof(CommonResString).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   厳密に型指定されたこのリソース クラスを使用して、すべての resource lookup に関連付けられている現在のスレッドの CurrentUICulture プロパティをオーバーライドします。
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
        
        internal static string Config_1_EN {
            get {
                return ResourceManager.GetString("Config_1_EN", resourceCulture);
            }
        }
        
        internal static string Config_1_JP {
            get {
                return ResourceManager.GetString("Config_1_JP", resourceCulture);
            }
        }
        
        internal static string Config_2_EN {
            get {
                return ResourceManager.GetString("Config_2_EN", resourceCulture);
            }
        }
        
        internal static string Config_2_JP {
            get {
                return ResourceManager.GetString("Config_2_JP", resourceCulture);
            }
        }
        
        internal static string Config_3_EN {
            get {
                return ResourceManager.GetString("Config_3_EN", resourceCulture);
            }
        }
        
        internal static string Config_3_JP {
            get {
                return ResourceManager.GetString("Config_3_JP", resourceCulture);
            }
        }
        
        internal static string ExcelFile_1_EN {
            get {
                return ResourceManager.GetString("ExcelFile_1_EN", resourceCulture);
            }
        }
        
        internal static string ExcelFile_1_JP {
            get {
                return ResourceManager.GetString("ExcelFile_1_JP", resourceCulture);
            }
        }
        
        internal static string ExcelFile_10_EN {
            get {
                return ResourceManager.GetString("ExcelFile_10_EN", resourceCulture);
            }
        }
        
        internal static string ExcelFile_10_JP {
            get {
                return ResourceManager.GetString("ExcelFile_10_JP", resourceCulture);
            }
        }
        
        internal static string ExcelFile_11_EN {
            get {
                return ResourceManager.GetString("ExcelFile_11_EN", resourceCulture);
            }
        }
        
        internal static string ExcelFile_11_JP {
            get {
                return ResourceManager.GetString("ExcelFile_11_JP", resourceCulture);
            }
        }
        
        internal static string ExcelFile_12_EN {
            get {
                return ResourceManager.GetString("ExcelFile_12_EN", resourceCulture);
            }
        }
        
        internal static string ExcelFile_12_JP {
            get {
                return ResourceManager.GetString("ExcelFile_12_JP", resourceCulture);
            }
        }
        
        internal static string ExcelFile_2_EN {
            get {
                return ResourceManager.GetString("ExcelFile_2_EN", resourceCulture);
            }
        }
        
        internal static string ExcelFile_2_JP {
            get {
                return ResourceManager.GetString("ExcelFile_2_JP", resourceCulture);
            }
        }
        
        internal static string ExcelFile_3_EN {
            get {
                return ResourceManager.GetString("ExcelFile_3_EN", resourceCulture);
            }
        }
        
        internal static string ExcelFile_3_JP {
            get {
                return ResourceManager.GetString("ExcelFile_3_JP", resourceCulture);
            }
        }
        
        internal static string ExcelFile_4_EN {
            get {
                return ResourceManager.GetString("ExcelFile_4_EN", resourceCulture);
            }
        }
        
        internal static string ExcelFile_4_JP {
            get {
                return ResourceManager.GetString("ExcelFile_4_JP", resourceCulture);
            }
        }
        
        internal static string ExcelFile_5_EN {
            get {
                return ResourceManager.GetString("ExcelFile_5_EN", resourceCulture);
            }
        }
        
        internal static string ExcelFile_5_JP {
            get {
                return ResourceManager.GetString("ExcelFile_5_JP", resourceCulture);
            }
        }
        
        internal static string ExcelFile_6_EN {
            get {
                return ResourceManager.GetString("ExcelFile_6_EN", resourceCulture);
            }
        }
        
        internal static string ExcelFile_6_JP {
            get {
                return ResourceManager.GetString("ExcelFile_6_JP", resourceCulture);
            }
        }
        
        internal static string ExcelFile_7_EN {
            get {
                return ResourceManager.GetString("ExcelFile_7_EN", resourceCulture);
            }
        }
        
        internal static string ExcelFile_7_JP {
            get {
                return ResourceManager.GetString("ExcelFile_7_JP", resourceCulture);
            }
        }
        
        internal static string ExcelFile_8_EN {
            get {
                return ResourceManager.GetString("ExcelFile_8_EN", resourceCulture);
            }
        }
        
        internal static string ExcelFile_8_JP {
            get {
                return ResourceManager.GetString("ExcelFile_8_JP", resourceCulture);
            }
        }
        
        internal static string ExcelFile_9_EN {
            get {
                return ResourceManager.GetString("ExcelFile_9_EN", resourceCulture);
            }
        }
        
        internal static string ExcelFile_9_JP {
            get {
                return ResourceManager.GetString("ExcelFile_9_JP", resourceCulture);
            }
        }
        
        internal static string ExcelForm_1_EN {
            get {
                return ResourceManager.GetString("ExcelForm_1_EN", resourceCulture);
            }
        }
        
        internal static string ExcelForm_1_JP {
            get {
                return ResourceManager.GetString("ExcelForm_1_JP", resourceCulture);
            }
        }
        
        internal static string ExcelForm_2_EN {
            get {
                return ResourceManager.GetString("ExcelForm_2_EN", resourceCulture);
            }
        }
        
        internal static string ExcelForm_2_JP {
            get {
                return ResourceManager.GetString("ExcelForm_2_JP", resourceCulture);
            }
        }
        
        internal static string ExcelForm_3_EN {
            get {
                return ResourceManager.GetString("ExcelForm_3_EN", resourceCulture);
            }
        }
        
        internal static string ExcelForm_3_JP {
            get {
                return ResourceManager.GetString("ExcelForm_3_JP", resourceCulture);
            }
        }
        
        internal static string ExcelForm_4_EN {
            get {
                return ResourceManager.GetString("ExcelForm_4_EN", resourceCulture);
            }
        }
        
        internal static string ExcelForm_4_JP {
            get {
                return ResourceManager.GetString("ExcelForm_4_JP", resourceCulture);
            }
        }
        
        internal static string ExcelForm_5_EN {
            get {
                return ResourceManager.GetString("ExcelForm_5_EN", resourceCulture);
            }
        }
        
        internal static string ExcelForm_5_JP {
            get {
                return ResourceManager.GetString("ExcelForm_5_JP", resourceCulture);
            }
        }
        
        internal static string ExcelForm_6_EN {
            get {
                return ResourceManager.GetString("ExcelForm_6_EN", resourceCulture);
            }
        }
        
        internal static string ExcelForm_6_JP {
            get {
                return ResourceManager.GetString("ExcelForm_6_JP", resourceCulture);
            }
        }
        
        internal static string ExcelForm_7_EN {
            get {
                return ResourceManager.GetString("ExcelForm_7_EN", resourceCulture);
            }
        }
        
        internal static string ExcelForm_7_JP {
            get {
                return ResourceManager.GetString("ExcelForm_7_JP", resourceCulture);
            }
        }
        
        internal static string ExcelForm_8_EN {
            get {
                return ResourceManager.GetString("ExcelForm_8_EN", resourceCulture);
            }
        }
        
        internal static string ExcelForm_8_JP {
            get {
                return ResourceManager.GetString("ExcelForm_8_JP", resourceCulture);
            }
        }
        
        internal static string ExcelForm_9_EN {
            get {
                return ResourceManager.GetString("ExcelForm_9_EN", resourceCulture);
            }
        }
        
        internal static string ExcelForm_9_JP {
            get {
                return ResourceManager.GetString("ExcelForm_9_JP", resourceCulture);
            }
        }
        
        internal static string GraphView_1_EN {
            get {
                return ResourceManager.GetString("GraphView_1_EN", resourceCulture);
            }
        }
        
        internal static string GraphView_1_JP {
            get {
                return ResourceManager.GetString("GraphView_1_JP", resourceCulture);
            }
        }
        
        internal static string GraphView_2_EN {
            get {
                return ResourceManager.GetString("GraphView_2_EN", resourceCulture);
            }
        }
        
        internal static string GraphView_2_JP {
            get {
                return ResourceManager.GetString("GraphView_2_JP", resourceCulture);
            }
        }
        
        internal static string GraphView_3_EN {
            get {
                return ResourceManager.GetString("GraphView_3_EN", resourceCulture);
            }
        }
        
        internal static string GraphView_3_JP {
            get {
                return ResourceManager.GetString("GraphView_3_JP", resourceCulture);
            }
        }
        
        internal static string GraphView_4_EN {
            get {
                return ResourceManager.GetString("GraphView_4_EN", resourceCulture);
            }
        }
        
        internal static string GraphView_4_JP {
            get {
                return ResourceManager.GetString("GraphView_4_JP", resourceCulture);
            }
        }
        
        internal static string GraphView_5_EN {
            get {
                return ResourceManager.GetString("GraphView_5_EN", resourceCulture);
            }
        }
        
        internal static string GraphView_5_JP {
            get {
                return ResourceManager.GetString("GraphView_5_JP", resourceCulture);
            }
        }
        
        internal static string GraphView_6_EN {
            get {
                return ResourceManager.GetString("GraphView_6_EN", resourceCulture);
            }
        }
        
        internal static string GraphView_6_JP {
            get {
                return ResourceManager.GetString("GraphView_6_JP", resourceCulture);
            }
        }
        
        internal static string GraphView_7_EN {
            get {
                return ResourceManager.GetString("GraphView_7_EN", resourceCulture);
            }
        }
        
        internal static string GraphView_7_JP {
            get {
                return ResourceManager.GetString("GraphView_7_JP", resourceCulture);
            }
        }
        
        internal static string GraphView_8_EN {
            get {
                return ResourceManager.GetString("GraphView_8_EN", resourceCulture);
            }
        }
        
        internal static string GraphView_8_JP {
            get {
                return ResourceManager.GetString("GraphView_8_JP", resourceCulture);
            }
        }
        
        internal static string ImageViewForm_1_EN {
            get {
                return ResourceManager.GetString("ImageViewForm_1_EN", resourceCulture);
            }
        }
        
        internal static string ImageViewForm_1_JP {
            get {
                return ResourceManager.GetString("ImageViewForm_1_JP", resourceCulture);
            }
        }
        
        internal static string ImageViewForm_2_EN {
            get {
                return ResourceManager.GetString("ImageViewForm_2_EN", resourceCulture);
            }
        }
        
        internal static string ImageViewForm_2_JP {
            get {
                return ResourceManager.GetString("ImageViewForm_2_JP", resourceCulture);
            }
        }
        
        internal static string ImageViewForm_3_EN {
            get {
                return ResourceManager.GetString("ImageViewForm_3_EN", resourceCulture);
            }
        }
        
        internal static string ImageViewForm_3_JP {
            get {
                return ResourceManager.GetString("ImageViewForm_3_JP", resourceCulture);
            }
        }
        
        internal static string ImageViewForm_4_EN {
            get {
                return ResourceManager.GetString("ImageViewForm_4_EN", resourceCulture);
            }
        }
        
        internal static string ImageViewForm_4_JP {
            get {
                return ResourceManager.GetString("ImageViewForm_4_JP", resourceCulture);
            }
        }
        
        internal static string ImageViewForm_5_EN {
            get {
                return ResourceManager.GetString("ImageViewForm_5_EN", resourceCulture);
            }
        }
        
        internal static string ImageViewForm_5_JP {
            get {
                return ResourceManager.GetString("ImageViewForm_5_JP", resourceCulture);
            }
        }
        
        internal static string ImageViewForm_6_EN {
            get {
                return ResourceManager.GetString("ImageViewForm_6_EN", resourceCulture);
            }
        }
        
        internal static string ImageViewForm_6_JP {
            get {
                return ResourceManager.GetString("ImageViewForm_6_JP", resourceCulture);
            }
        }
        
        internal static string ImageViewForm_7_EN {
            get {
                return ResourceManager.GetString("ImageViewForm_7_EN", resourceCulture);
            }
        }
        
        internal static string ImageViewForm_7_JP {
            get {
                return ResourceManager.GetString("ImageViewForm_7_JP", resourceCulture);
            }
        }
        
        internal static string ImageViewForm_8_EN {
            get {
                return ResourceManager.GetString("ImageViewForm_8_EN", resourceCulture);
            }
        }
        
        internal static string ImageViewForm_8_JP {
            get {
                return ResourceManager.GetString("ImageViewForm_8_JP", resourceCulture);
            }
        }
        
        internal static string ImageViewSeq_1_EN {
            get {
                return ResourceManager.GetString("ImageViewSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string ImageViewSeq_1_JP {
            get {
                return ResourceManager.GetString("ImageViewSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string ImageViewSeq_2_EN {
            get {
                return ResourceManager.GetString("ImageViewSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string ImageViewSeq_2_JP {
            get {
                return ResourceManager.GetString("ImageViewSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string ImageViewSeq_3_EN {
            get {
                return ResourceManager.GetString("ImageViewSeq_3_EN", resourceCulture);
            }
        }
        
        internal static string ImageViewSeq_3_JP {
            get {
                return ResourceManager.GetString("ImageViewSeq_3_JP", resourceCulture);
            }
        }
        
        internal static string ImageViewSeq_4_EN {
            get {
                return ResourceManager.GetString("ImageViewSeq_4_EN", resourceCulture);
            }
        }
        
        internal static string ImageViewSeq_4_JP {
            get {
                return ResourceManager.GetString("ImageViewSeq_4_JP", resourceCulture);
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
        
        internal static string MainForm_10_EN {
            get {
                return ResourceManager.GetString("MainForm_10_EN", resourceCulture);
            }
        }
        
        internal static string MainForm_10_JP {
            get {
                return ResourceManager.GetString("MainForm_10_JP", resourceCulture);
            }
        }
        
        internal static string MainForm_11_EN {
            get {
                return ResourceManager.GetString("MainForm_11_EN", resourceCulture);
            }
        }
        
        internal static string MainForm_11_JP {
            get {
                return ResourceManager.GetString("MainForm_11_JP", resourceCulture);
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
        
        internal static string MainForm_6_EN {
            get {
                return ResourceManager.GetString("MainForm_6_EN", resourceCulture);
            }
        }
        
        internal static string MainForm_6_JP {
            get {
                return ResourceManager.GetString("MainForm_6_JP", resourceCulture);
            }
        }
        
        internal static string MainForm_7_EN {
            get {
                return ResourceManager.GetString("MainForm_7_EN", resourceCulture);
            }
        }
        
        internal static string MainForm_7_JP {
            get {
                return ResourceManager.GetString("MainForm_7_JP", resourceCulture);
            }
        }
        
        internal static string MainForm_8_EN {
            get {
                return ResourceManager.GetString("MainForm_8_EN", resourceCulture);
            }
        }
        
        internal static string MainForm_8_JP {
            get {
                return ResourceManager.GetString("MainForm_8_JP", resourceCulture);
            }
        }
        
        internal static string MainForm_9_EN {
            get {
                return ResourceManager.GetString("MainForm_9_EN", resourceCulture);
            }
        }
        
        internal static string MainForm_9_JP {
            get {
                return ResourceManager.GetString("MainForm_9_JP", resourceCulture);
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
