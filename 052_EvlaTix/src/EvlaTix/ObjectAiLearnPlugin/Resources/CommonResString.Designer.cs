namespace EvlaTix.ObjectAiLearnPlugin.Resources {
    /// <summary>
    ///   リソース文字列などを検索するための、厳密に型指定されたリソース クラスです。
    /// </summary>
    // このクラスは StronglyTypedResourceBuilder クラスが ResGen
    // または Visual Studio のようなツールを使用して自動生成されました。
    // メンバを追加または削除するには、.ResX ファイルを編集して、/str オプションと共に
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
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("EvlaTix.ObjectAiLearnPlugin.Resources.CommonResString", typeof(CommonResString).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   すべての検索リソースに対して、現在のスレッドの CurrentUICulture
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
        
        internal static string AnnotationConfigPage_1_EN {
            get {
                return ResourceManager.GetString("AnnotationConfigPage_1_EN", resourceCulture);
            }
        }
        
        internal static string AnnotationConfigPage_1_JP {
            get {
                return ResourceManager.GetString("AnnotationConfigPage_1_JP", resourceCulture);
            }
        }
        
        internal static string AnnotationConfigPage_10_EN {
            get {
                return ResourceManager.GetString("AnnotationConfigPage_10_EN", resourceCulture);
            }
        }
        
        internal static string AnnotationConfigPage_10_JP {
            get {
                return ResourceManager.GetString("AnnotationConfigPage_10_JP", resourceCulture);
            }
        }
        
        internal static string AnnotationConfigPage_11_EN {
            get {
                return ResourceManager.GetString("AnnotationConfigPage_11_EN", resourceCulture);
            }
        }
        
        internal static string AnnotationConfigPage_11_JP {
            get {
                return ResourceManager.GetString("AnnotationConfigPage_11_JP", resourceCulture);
            }
        }
        
        internal static string AnnotationConfigPage_12_EN {
            get {
                return ResourceManager.GetString("AnnotationConfigPage_12_EN", resourceCulture);
            }
        }
        
        internal static string AnnotationConfigPage_12_JP {
            get {
                return ResourceManager.GetString("AnnotationConfigPage_12_JP", resourceCulture);
            }
        }
        
        internal static string AnnotationConfigPage_13_EN {
            get {
                return ResourceManager.GetString("AnnotationConfigPage_13_EN", resourceCulture);
            }
        }
        
        internal static string AnnotationConfigPage_13_JP {
            get {
                return ResourceManager.GetString("AnnotationConfigPage_13_JP", resourceCulture);
            }
        }
        
        internal static string AnnotationConfigPage_14_EN {
            get {
                return ResourceManager.GetString("AnnotationConfigPage_14_EN", resourceCulture);
            }
        }
        
        internal static string AnnotationConfigPage_14_JP {
            get {
                return ResourceManager.GetString("AnnotationConfigPage_14_JP", resourceCulture);
            }
        }
        
        internal static string AnnotationConfigPage_2_EN {
            get {
                return ResourceManager.GetString("AnnotationConfigPage_2_EN", resourceCulture);
            }
        }
        
        internal static string AnnotationConfigPage_2_JP {
            get {
                return ResourceManager.GetString("AnnotationConfigPage_2_JP", resourceCulture);
            }
        }
        
        internal static string AnnotationConfigPage_3_EN {
            get {
                return ResourceManager.GetString("AnnotationConfigPage_3_EN", resourceCulture);
            }
        }
        
        internal static string AnnotationConfigPage_3_JP {
            get {
                return ResourceManager.GetString("AnnotationConfigPage_3_JP", resourceCulture);
            }
        }
        
        internal static string AnnotationConfigPage_4_EN {
            get {
                return ResourceManager.GetString("AnnotationConfigPage_4_EN", resourceCulture);
            }
        }
        
        internal static string AnnotationConfigPage_4_JP {
            get {
                return ResourceManager.GetString("AnnotationConfigPage_4_JP", resourceCulture);
            }
        }
        
        internal static string AnnotationConfigPage_5_EN {
            get {
                return ResourceManager.GetString("AnnotationConfigPage_5_EN", resourceCulture);
            }
        }
        
        internal static string AnnotationConfigPage_5_JP {
            get {
                return ResourceManager.GetString("AnnotationConfigPage_5_JP", resourceCulture);
            }
        }
        
        internal static string AnnotationConfigPage_6_EN {
            get {
                return ResourceManager.GetString("AnnotationConfigPage_6_EN", resourceCulture);
            }
        }
        
        internal static string AnnotationConfigPage_6_JP {
            get {
                return ResourceManager.GetString("AnnotationConfigPage_6_JP", resourceCulture);
            }
        }
        
        internal static string AnnotationConfigPage_7_EN {
            get {
                return ResourceManager.GetString("AnnotationConfigPage_7_EN", resourceCulture);
            }
        }
        
        internal static string AnnotationConfigPage_7_JP {
            get {
                return ResourceManager.GetString("AnnotationConfigPage_7_JP", resourceCulture);
            }
        }
        
        internal static string AnnotationConfigPage_8_EN {
            get {
                return ResourceManager.GetString("AnnotationConfigPage_8_EN", resourceCulture);
            }
        }
        
        internal static string AnnotationConfigPage_8_JP {
            get {
                return ResourceManager.GetString("AnnotationConfigPage_8_JP", resourceCulture);
            }
        }
        
        internal static string AnnotationConfigPage_9_EN {
            get {
                return ResourceManager.GetString("AnnotationConfigPage_9_EN", resourceCulture);
            }
        }
        
        internal static string AnnotationConfigPage_9_JP {
            get {
                return ResourceManager.GetString("AnnotationConfigPage_9_JP", resourceCulture);
            }
        }
        
        internal static string AnnotationPage_1_EN {
            get {
                return ResourceManager.GetString("AnnotationPage_1_EN", resourceCulture);
            }
        }
        
        internal static string AnnotationPage_1_JP {
            get {
                return ResourceManager.GetString("AnnotationPage_1_JP", resourceCulture);
            }
        }
        
        internal static string AnnotationPage_2_EN {
            get {
                return ResourceManager.GetString("AnnotationPage_2_EN", resourceCulture);
            }
        }
        
        internal static string AnnotationPage_2_JP {
            get {
                return ResourceManager.GetString("AnnotationPage_2_JP", resourceCulture);
            }
        }
        
        internal static string AnnotationPage_3_EN {
            get {
                return ResourceManager.GetString("AnnotationPage_3_EN", resourceCulture);
            }
        }
        
        internal static string AnnotationPage_3_JP {
            get {
                return ResourceManager.GetString("AnnotationPage_3_JP", resourceCulture);
            }
        }
        
        internal static string AnnotationPage_4_EN {
            get {
                return ResourceManager.GetString("AnnotationPage_4_EN", resourceCulture);
            }
        }
        
        internal static string AnnotationPage_4_JP {
            get {
                return ResourceManager.GetString("AnnotationPage_4_JP", resourceCulture);
            }
        }
        
        internal static string AnnotationPage_5_EN {
            get {
                return ResourceManager.GetString("AnnotationPage_5_EN", resourceCulture);
            }
        }
        
        internal static string AnnotationPage_5_JP {
            get {
                return ResourceManager.GetString("AnnotationPage_5_JP", resourceCulture);
            }
        }
        
        internal static string AnnotationPage_6_EN {
            get {
                return ResourceManager.GetString("AnnotationPage_6_EN", resourceCulture);
            }
        }
        
        internal static string AnnotationPage_6_JP {
            get {
                return ResourceManager.GetString("AnnotationPage_6_JP", resourceCulture);
            }
        }
        
        internal static string AnnotationPage_7_EN {
            get {
                return ResourceManager.GetString("AnnotationPage_7_EN", resourceCulture);
            }
        }
        
        internal static string AnnotationPage_7_JP {
            get {
                return ResourceManager.GetString("AnnotationPage_7_JP", resourceCulture);
            }
        }
        
        internal static string CommonSeq_1_EN {
            get {
                return ResourceManager.GetString("CommonSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string CommonSeq_1_JP {
            get {
                return ResourceManager.GetString("CommonSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string CommonSeq_10_EN {
            get {
                return ResourceManager.GetString("CommonSeq_10_EN", resourceCulture);
            }
        }
        
        internal static string CommonSeq_10_JP {
            get {
                return ResourceManager.GetString("CommonSeq_10_JP", resourceCulture);
            }
        }
        
        internal static string CommonSeq_11_EN {
            get {
                return ResourceManager.GetString("CommonSeq_11_EN", resourceCulture);
            }
        }
        
        internal static string CommonSeq_11_JP {
            get {
                return ResourceManager.GetString("CommonSeq_11_JP", resourceCulture);
            }
        }
        
        internal static string CommonSeq_12_EN {
            get {
                return ResourceManager.GetString("CommonSeq_12_EN", resourceCulture);
            }
        }
        
        internal static string CommonSeq_12_JP {
            get {
                return ResourceManager.GetString("CommonSeq_12_JP", resourceCulture);
            }
        }
        
        internal static string CommonSeq_13_EN {
            get {
                return ResourceManager.GetString("CommonSeq_13_EN", resourceCulture);
            }
        }
        
        internal static string CommonSeq_13_JP {
            get {
                return ResourceManager.GetString("CommonSeq_13_JP", resourceCulture);
            }
        }
        
        internal static string CommonSeq_14_EN {
            get {
                return ResourceManager.GetString("CommonSeq_14_EN", resourceCulture);
            }
        }
        
        internal static string CommonSeq_14_JP {
            get {
                return ResourceManager.GetString("CommonSeq_14_JP", resourceCulture);
            }
        }
        
        internal static string CommonSeq_15_EN {
            get {
                return ResourceManager.GetString("CommonSeq_15_EN", resourceCulture);
            }
        }
        
        internal static string CommonSeq_15_JP {
            get {
                return ResourceManager.GetString("CommonSeq_15_JP", resourceCulture);
            }
        }
        
        internal static string CommonSeq_16_EN {
            get {
                return ResourceManager.GetString("CommonSeq_16_EN", resourceCulture);
            }
        }
        
        internal static string CommonSeq_16_JP {
            get {
                return ResourceManager.GetString("CommonSeq_16_JP", resourceCulture);
            }
        }
        
        internal static string CommonSeq_17_EN {
            get {
                return ResourceManager.GetString("CommonSeq_17_EN", resourceCulture);
            }
        }
        
        internal static string CommonSeq_17_JP {
            get {
                return ResourceManager.GetString("CommonSeq_17_JP", resourceCulture);
            }
        }
        
        internal static string CommonSeq_18_EN {
            get {
                return ResourceManager.GetString("CommonSeq_18_EN", resourceCulture);
            }
        }
        
        internal static string CommonSeq_18_JP {
            get {
                return ResourceManager.GetString("CommonSeq_18_JP", resourceCulture);
            }
        }
        
        internal static string CommonSeq_19_EN {
            get {
                return ResourceManager.GetString("CommonSeq_19_EN", resourceCulture);
            }
        }
        
        internal static string CommonSeq_19_JP {
            get {
                return ResourceManager.GetString("CommonSeq_19_JP", resourceCulture);
            }
        }
        
        internal static string CommonSeq_2_EN {
            get {
                return ResourceManager.GetString("CommonSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string CommonSeq_2_JP {
            get {
                return ResourceManager.GetString("CommonSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string CommonSeq_20_EN {
            get {
                return ResourceManager.GetString("CommonSeq_20_EN", resourceCulture);
            }
        }
        
        internal static string CommonSeq_20_JP {
            get {
                return ResourceManager.GetString("CommonSeq_20_JP", resourceCulture);
            }
        }
        
        internal static string CommonSeq_21_EN {
            get {
                return ResourceManager.GetString("CommonSeq_21_EN", resourceCulture);
            }
        }
        
        internal static string CommonSeq_21_JP {
            get {
                return ResourceManager.GetString("CommonSeq_21_JP", resourceCulture);
            }
        }
        
        internal static string CommonSeq_22_EN {
            get {
                return ResourceManager.GetString("CommonSeq_22_EN", resourceCulture);
            }
        }
        
        internal static string CommonSeq_22_JP {
            get {
                return ResourceManager.GetString("CommonSeq_22_JP", resourceCulture);
            }
        }
        
        internal static string CommonSeq_23_EN {
            get {
                return ResourceManager.GetString("CommonSeq_23_EN", resourceCulture);
            }
        }
        
        internal static string CommonSeq_23_JP {
            get {
                return ResourceManager.GetString("CommonSeq_23_JP", resourceCulture);
            }
        }
        
        internal static string CommonSeq_24_EN {
            get {
                return ResourceManager.GetString("CommonSeq_24_EN", resourceCulture);
            }
        }
        
        internal static string CommonSeq_24_JP {
            get {
                return ResourceManager.GetString("CommonSeq_24_JP", resourceCulture);
            }
        }
        
        internal static string CommonSeq_25_EN {
            get {
                return ResourceManager.GetString("CommonSeq_25_EN", resourceCulture);
            }
        }
        
        internal static string CommonSeq_25_JP {
            get {
                return ResourceManager.GetString("CommonSeq_25_JP", resourceCulture);
            }
        }
        
        internal static string CommonSeq_26_EN {
            get {
                return ResourceManager.GetString("CommonSeq_26_EN", resourceCulture);
            }
        }
        
        internal static string CommonSeq_26_JP {
            get {
                return ResourceManager.GetString("CommonSeq_26_JP", resourceCulture);
            }
        }
        
        internal static string CommonSeq_3_EN {
            get {
                return ResourceManager.GetString("CommonSeq_3_EN", resourceCulture);
            }
        }
        
        internal static string CommonSeq_3_JP {
            get {
                return ResourceManager.GetString("CommonSeq_3_JP", resourceCulture);
            }
        }
        
        internal static string CommonSeq_4_EN {
            get {
                return ResourceManager.GetString("CommonSeq_4_EN", resourceCulture);
            }
        }
        
        internal static string CommonSeq_4_JP {
            get {
                return ResourceManager.GetString("CommonSeq_4_JP", resourceCulture);
            }
        }
        
        internal static string CommonSeq_5_EN {
            get {
                return ResourceManager.GetString("CommonSeq_5_EN", resourceCulture);
            }
        }
        
        internal static string CommonSeq_5_JP {
            get {
                return ResourceManager.GetString("CommonSeq_5_JP", resourceCulture);
            }
        }
        
        internal static string CommonSeq_6_EN {
            get {
                return ResourceManager.GetString("CommonSeq_6_EN", resourceCulture);
            }
        }
        
        internal static string CommonSeq_6_JP {
            get {
                return ResourceManager.GetString("CommonSeq_6_JP", resourceCulture);
            }
        }
        
        internal static string CommonSeq_7_EN {
            get {
                return ResourceManager.GetString("CommonSeq_7_EN", resourceCulture);
            }
        }
        
        internal static string CommonSeq_7_JP {
            get {
                return ResourceManager.GetString("CommonSeq_7_JP", resourceCulture);
            }
        }
        
        internal static string CommonSeq_8_EN {
            get {
                return ResourceManager.GetString("CommonSeq_8_EN", resourceCulture);
            }
        }
        
        internal static string CommonSeq_8_JP {
            get {
                return ResourceManager.GetString("CommonSeq_8_JP", resourceCulture);
            }
        }
        
        internal static string CommonSeq_9_EN {
            get {
                return ResourceManager.GetString("CommonSeq_9_EN", resourceCulture);
            }
        }
        
        internal static string CommonSeq_9_JP {
            get {
                return ResourceManager.GetString("CommonSeq_9_JP", resourceCulture);
            }
        }
        
        internal static string ImageListCtl_1_EN {
            get {
            
                return ResourceManager.GetString("ImageListCtl_1_EN", resourceCulture);
            }
        }
        
        internal static string ImageListCtl_1_JP {
            get {
                return ResourceManager.GetString("ImageListCtl_1_JP", resourceCulture);
            }
        }
        
        internal static string ImageListCtl_10_EN {
            get {
                return ResourceManager.GetString("ImageListCtl_10_EN", resourceCulture);
            }
        }
        
        internal static string ImageListCtl_10_JP {
            get {
                return ResourceManager.GetString("ImageListCtl_10_JP", resourceCulture);
            }
        }
        
        internal static string ImageListCtl_11_EN {
            get {
                return ResourceManager.GetString("ImageListCtl_11_EN", resourceCulture);
            }
        }
        
        internal static string ImageListCtl_11_JP {
            get {
                return ResourceManager.GetString("ImageListCtl_11_JP", resourceCulture);
            }
        }
        
        internal static string ImageListCtl_12_EN {
            get {
                return ResourceManager.GetString("ImageListCtl_12_EN", resourceCulture);
            }
        }
        
        internal static string ImageListCtl_12_JP {
            get {
                return ResourceManager.GetString("ImageListCtl_12_JP", resourceCulture);
            }
        }
        
        internal static string ImageListCtl_13_EN {
            get {
                return ResourceManager.GetString("ImageListCtl_13_EN", resourceCulture);
            }
        }
        
        internal static string ImageListCtl_13_JP {
            get {
                return ResourceManager.GetString("ImageListCtl_13_JP", resourceCulture);
            }
        }
        
        internal static string ImageListCtl_2_EN {
            get {
                return ResourceManager.GetString("ImageListCtl_2_EN", resourceCulture);
            }
        }
        
        internal static string ImageListCtl_2_JP {
            get {
                return ResourceManager.GetString("ImageListCtl_2_JP", resourceCulture);
            }
        }
        
        internal static string ImageListCtl_3_EN {
            get {
                return ResourceManager.GetString("ImageListCtl_3_EN", resourceCulture);
            }
        }
        
        internal static string ImageListCtl_3_JP {
            get {
                return ResourceManager.GetString("ImageListCtl_3_JP", resourceCulture);
            }
        }
        
        internal static string ImageListCtl_4_EN {
            get {
                return ResourceManager.GetString("ImageListCtl_4_EN", resourceCulture);
            }
        }
        
        internal static string ImageListCtl_4_JP {
            get {
                return ResourceManager.GetString("ImageListCtl_4_JP", resourceCulture);
            }
        }
        
        internal static string ImageListCtl_5_EN {
            get {
                return ResourceManager.GetString("ImageListCtl_5_EN", resourceCulture);
            }
        }
        
        internal static string ImageListCtl_5_JP {
            get {
                return ResourceManager.GetString("ImageListCtl_5_JP", resourceCulture);
            }
        }
        
        internal static string ImageListCtl_6_EN {
            get {
                return ResourceManager.GetString("ImageListCtl_6_EN", resourceCulture);
            }
        }
        
        internal static string ImageListCtl_6_JP {
            get {
                return ResourceManager.GetString("ImageListCtl_6_JP", resourceCulture);
            }
        }
        
        internal static string ImageListCtl_7_EN {
            get {
                return ResourceManager.GetString("ImageListCtl_7_EN", resourceCulture);
            }
        }
        
        internal static string ImageListCtl_7_JP {
            get {
                return ResourceManager.GetString("ImageListCtl_7_JP", resourceCulture);
            }
        }
        
        internal static string ImageListCtl_8_EN {
            get {
                return ResourceManager.GetString("ImageListCtl_8_EN", resourceCulture);
            }
        }
        
        internal static string ImageListCtl_8_JP {
            get {
                return ResourceManager.GetString("ImageListCtl_8_JP", resourceCulture);
            }
        }
        
        internal static string ImageListCtl_9_EN {
            get {
                return ResourceManager.GetString("ImageListCtl_9_EN", resourceCulture);
            }
        }
        
        internal static string ImageListCtl_9_JP {
            get {
                return ResourceManager.GetString("ImageListCtl_9_JP", resourceCulture);
            }
        }
        
        internal static string ImageUtils_1_EN {
            get {
                return ResourceManager.GetString("ImageUtils_1_EN", resourceCulture);
            }
        }
        
        internal static string ImageUtils_1_JP {
            get {
                return ResourceManager.GetString("ImageUtils_1_JP", resourceCulture);
            }
        }
        
        internal static string ImageUtils_2_EN {
            get {
                return ResourceManager.GetString("ImageUtils_2_EN", resourceCulture);
            }
        }
        
        internal static string ImageUtils_2_JP {
            get {
                return ResourceManager.GetString("ImageUtils_2_JP", resourceCulture);
            }
        }
        
        internal static string InfoStrings_1_EN {
            get {
            
                return ResourceManager.GetString("InfoStrings_1_EN", resourceCulture);
            }
        }
        
        internal static string InfoStrings_1_JP {
            get {
                return ResourceManager.GetString("InfoStrings_1_JP", resourceCulture);
            }
        }
        
        internal static string InfoStrings_10_EN {
            get {
                return ResourceManager.GetString("InfoStrings_10_EN", resourceCulture);
            }
        }
        
        internal static string InfoStrings_10_JP {
            get {
                return ResourceManager.GetString("InfoStrings_10_JP", resourceCulture);
            }
        }
        
        internal static string InfoStrings_11_EN {
            get {
                return ResourceManager.GetString("InfoStrings_11_EN", resourceCulture);
            }
        }
        
        internal static string InfoStrings_11_JP {
            get {
                return ResourceManager.GetString("InfoStrings_11_JP", resourceCulture);
            }
        }
        
        internal static string InfoStrings_12_EN {
            get {
                return ResourceManager.GetString("InfoStrings_12_EN", resourceCulture);
            }
        }
        
        internal static string InfoStrings_12_JP {
            get {
                return ResourceManager.GetString("InfoStrings_12_JP", resourceCulture);
            }
        }
        
        internal static string InfoStrings_13_EN {
            get {
                return ResourceManager.GetString("InfoStrings_13_EN", resourceCulture);
            }
        }
        
        internal static string InfoStrings_13_JP {
            get {
                return ResourceManager.GetString("InfoStrings_13_JP", resourceCulture);
            }
        }
        
        internal static string InfoStrings_14_EN {
            get {
                return ResourceManager.GetString("InfoStrings_14_EN", resourceCulture);
            }
        }
        
        internal static string InfoStrings_14_JP {
            get {
                return ResourceManager.GetString("InfoStrings_14_JP", resourceCulture);
            }
        }
        
        internal static string InfoStrings_15_EN {
            get {
                return ResourceManager.GetString("InfoStrings_15_EN", resourceCulture);
            }
        }
        
        internal static string InfoStrings_15_JP {
            get {
                return ResourceManager.GetString("InfoStrings_15_JP", resourceCulture);
            }
        }
        
        internal static string InfoStrings_16_EN {
            get {
                return ResourceManager.GetString("InfoStrings_16_EN", resourceCulture);
            }
        }
        
        internal static string InfoStrings_16_JP {
            get {
                return ResourceManager.GetString("InfoStrings_16_JP", resourceCulture);
            }
        }
        
        internal static string InfoStrings_17_EN {
            get {
                return ResourceManager.GetString("InfoStrings_17_EN", resourceCulture);
            }
        }
        
        internal static string InfoStrings_17_JP {
            get {
                return ResourceManager.GetString("InfoStrings_17_JP", resourceCulture);
            }
        }
        
        internal static string InfoStrings_18_EN {
            get {
                return ResourceManager.GetString("InfoStrings_18_EN", resourceCulture);
            }
        }
        
        internal static string InfoStrings_18_JP {
            get {
                return ResourceManager.GetString("InfoStrings_18_JP", resourceCulture);
            }
        }
        
        internal static string InfoStrings_2_EN {
            get {
                return ResourceManager.GetString("InfoStrings_2_EN", resourceCulture);
            }
        }
        
        internal static string InfoStrings_2_JP {
            get {
                return ResourceManager.GetString("InfoStrings_2_JP", resourceCulture);
            }
        }
        
        internal static string InfoStrings_3_EN {
            get {
                return ResourceManager.GetString("InfoStrings_3_EN", resourceCulture);
            }
        }
        
        internal static string InfoStrings_3_JP {
            get {
                return ResourceManager.GetString("InfoStrings_3_JP", resourceCulture);
            }
        }
        
        internal static string InfoStrings_4_EN {
            get {
                return ResourceManager.GetString("InfoStrings_4_EN", resourceCulture);
            }
        }
        
        internal static string InfoStrings_4_JP {
            get {
                return ResourceManager.GetString("InfoStrings_4_JP", resourceCulture);
            }
        }
        
        internal static string InfoStrings_5_EN {
            get {
                return ResourceManager.GetString("InfoStrings_5_EN", resourceCulture);
            }
        }
        
        internal static string InfoStrings_5_JP {
            get {
                return ResourceManager.GetString("InfoStrings_5_JP", resourceCulture);
            }
        }
        
        internal static string InfoStrings_6_EN {
            get {
                return ResourceManager.GetString("InfoStrings_6_EN", resourceCulture);
            }
        }
        
        internal static string InfoStrings_6_JP {
            get {
                return ResourceManager.GetString("InfoStrings_6_JP", resourceCulture);
            }
        }
        
        internal static string InfoStrings_7_EN {
            get {
                return ResourceManager.GetString("InfoStrings_7_EN", resourceCulture);
            }
        }
        
        internal static string InfoStrings_7_JP {
            get {
                return ResourceManager.GetString("InfoStrings_7_JP", resourceCulture);
            }
        }
        
        internal static string InfoStrings_8_EN {
            get {
                return ResourceManager.GetString("InfoStrings_8_EN", resourceCulture);
            }
        }
        
        internal static string InfoStrings_8_JP {
            get {
                return ResourceManager.GetString("InfoStrings_8_JP", resourceCulture);
            }
        }
        
        internal static string InfoStrings_9_EN {
            get {
                return ResourceManager.GetString("InfoStrings_9_EN", resourceCulture);
            }
        }
        
        internal static string InfoStrings_9_JP {
            get {
                return ResourceManager.GetString("InfoStrings_9_JP", resourceCulture);
            }
        }
        
        internal static string LabelEditListCtl_1_EN {
            get {
                return ResourceManager.GetString("LabelEditListCtl_1_EN", resourceCulture);
            }
        }
        
        internal static string LabelEditListCtl_1_JP {
            get {
                return ResourceManager.GetString("LabelEditListCtl_1_JP", resourceCulture);
            }
        }
        
        internal static string LabelEditListCtl_2_EN {
            get {
                return ResourceManager.GetString("LabelEditListCtl_2_EN", resourceCulture);
            }
        }
        
        internal static string LabelEditListCtl_2_JP {
            get {
                return ResourceManager.GetString("LabelEditListCtl_2_JP", resourceCulture);
            }
        }
        
        internal static string LabelEditListCtl_3_EN {
            get {
                return ResourceManager.GetString("LabelEditListCtl_3_EN", resourceCulture);
            }
        }
        
        internal static string LabelEditListCtl_3_JP {
            get {
                return ResourceManager.GetString("LabelEditListCtl_3_JP", resourceCulture);
            }
        }
        
        internal static string LabelEditListCtl_4_EN {
            get {
                return ResourceManager.GetString("LabelEditListCtl_4_EN", resourceCulture);
            }
        }
        
        internal static string LabelEditListCtl_4_JP {
            get {
                return ResourceManager.GetString("LabelEditListCtl_4_JP", resourceCulture);
            }
        }
        
        internal static string LabelEditListCtl_5_EN {
            get {
                return ResourceManager.GetString("LabelEditListCtl_5_EN", resourceCulture);
            }
        }
        
        internal static string LabelEditListCtl_5_JP {
            get {
                return ResourceManager.GetString("LabelEditListCtl_5_JP", resourceCulture);
            }
        }
        
        internal static string LabelEditSeq_1_EN {
            get {
                return ResourceManager.GetString("LabelEditSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string LabelEditSeq_1_JP {
            get {
                return ResourceManager.GetString("LabelEditSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string LearningForm_1_EN {
            get {
            
                return ResourceManager.GetString("LearningForm_1_EN", resourceCulture);
            }
        }
        
        internal static string LearningForm_1_JP {
            get {
                return ResourceManager.GetString("LearningForm_1_JP", resourceCulture);
            }
        }
        
        internal static string LearningForm_2_EN {
            get {
            
                return ResourceManager.GetString("LearningForm_2_EN", resourceCulture);
            }
        }
        
        internal static string LearningForm_2_JP {
            get {
                return ResourceManager.GetString("LearningForm_2_JP", resourceCulture);
            }
        }
        
        internal static string LearningForm_3_EN {
            get {
                return ResourceManager.GetString("LearningForm_3_EN", resourceCulture);
            }
        }
        
        internal static string LearningForm_3_JP {
            get {
                return ResourceManager.GetString("LearningForm_3_JP", resourceCulture);
            }
        }
        
        internal static string LearningForm_4_EN {
            get {
                return ResourceManager.GetString("LearningForm_4_EN", resourceCulture);
            }
        }
        
        internal static string LearningForm_4_JP {
            get {
                return ResourceManager.GetString("LearningForm_4_JP", resourceCulture);
            }
        }
        
        internal static string LearnPage_1_EN {
            get {
            
                return ResourceManager.GetString("LearnPage_1_EN", resourceCulture);
            }
        }
        
        internal static string LearnPage_1_JP {
            get {
                return ResourceManager.GetString("LearnPage_1_JP", resourceCulture);
            }
        }
        
        internal static string LearnPage_10_EN {
            get {
                return ResourceManager.GetString("LearnPage_10_EN", resourceCulture);
            }
        }
        
        internal static string LearnPage_10_JP {
            get {
                return ResourceManager.GetString("LearnPage_10_JP", resourceCulture);
            }
        }
        
        internal static string LearnPage_11_EN {
            get {
                return ResourceManager.GetString("LearnPage_11_EN", resourceCulture);
            }
        }
        
        internal static string LearnPage_11_JP {
            get {
                return ResourceManager.GetString("LearnPage_11_JP", resourceCulture);
            }
        }
        
        internal static string LearnPage_12_EN {
            get {
                return ResourceManager.GetString("LearnPage_12_EN", resourceCulture);
            }
        }
        
        internal static string LearnPage_12_JP {
            get {
                return ResourceManager.GetString("LearnPage_12_JP", resourceCulture);
            }
        }
        
        internal static string LearnPage_13_EN {
            get {
                return ResourceManager.GetString("LearnPage_13_EN", resourceCulture);
            }
        }
        
        internal static string LearnPage_13_JP {
            get {
                return ResourceManager.GetString("LearnPage_13_JP", resourceCulture);
            }
        }
        
        internal static string LearnPage_2_EN {
            get {
            
                return ResourceManager.GetString("LearnPage_2_EN", resourceCulture);
            }
        }
        
        internal static string LearnPage_2_JP {
            get {
                return ResourceManager.GetString("LearnPage_2_JP", resourceCulture);
            }
        }
        
        internal static string LearnPage_3_EN {
            get {
            
                return ResourceManager.GetString("LearnPage_3_EN", resourceCulture);
            }
        }
        
        internal static string LearnPage_3_JP {
            get {
                return ResourceManager.GetString("LearnPage_3_JP", resourceCulture);
            }
        }
        
        internal static string LearnPage_4_EN {
            get {
                return ResourceManager.GetString("LearnPage_4_EN", resourceCulture);
            }
        }
        
        internal static string LearnPage_4_JP {
            get {
                return ResourceManager.GetString("LearnPage_4_JP", resourceCulture);
            }
        }
        
        internal static string LearnPage_5_EN {
            get {
                return ResourceManager.GetString("LearnPage_5_EN", resourceCulture);
            }
        }
        
        internal static string LearnPage_5_JP {
            get {
                return ResourceManager.GetString("LearnPage_5_JP", resourceCulture);
            }
        }
        
        internal static string LearnPage_6_EN {
            get {
                return ResourceManager.GetString("LearnPage_6_EN", resourceCulture);
            }
        }
        
        internal static string LearnPage_6_JP {
            get {
                return ResourceManager.GetString("LearnPage_6_JP", resourceCulture);
            }
        }
        
        internal static string LearnPage_7_EN {
            get {
                return ResourceManager.GetString("LearnPage_7_EN", resourceCulture);
            }
        }
        
        internal static string LearnPage_7_JP {
            get {
                return ResourceManager.GetString("LearnPage_7_JP", resourceCulture);
            }
        }
        
        internal static string LearnPage_8_EN {
            get {
                return ResourceManager.GetString("LearnPage_8_EN", resourceCulture);
            }
        }
        
        internal static string LearnPage_8_JP {
            get {
                return ResourceManager.GetString("LearnPage_8_JP", resourceCulture);
            }
        }
        
        internal static string LearnPage_9_EN {
            get {
                return ResourceManager.GetString("LearnPage_9_EN", resourceCulture);
            }
        }
        
        internal static string LearnPage_9_JP {
            get {
                return ResourceManager.GetString("LearnPage_9_JP", resourceCulture);
            }
        }
        
        internal static string ManageProjectPage_1_EN {
            get {
                return ResourceManager.GetString("ManageProjectPage_1_EN", resourceCulture);
            }
        }
        
        internal static string ManageProjectPage_1_JP {
            get {
                return ResourceManager.GetString("ManageProjectPage_1_JP", resourceCulture);
            }
        }
        
        internal static string ManageProjectPage_10_EN {
            get {
                return ResourceManager.GetString("ManageProjectPage_10_EN", resourceCulture);
            }
        }
        
        internal static string ManageProjectPage_10_JP {
            get {
                return ResourceManager.GetString("ManageProjectPage_10_JP", resourceCulture);
            }
        }
        
        internal static string ManageProjectPage_11_EN {
            get {
                return ResourceManager.GetString("ManageProjectPage_11_EN", resourceCulture);
            }
        }
        
        internal static string ManageProjectPage_11_JP {
            get {
                return ResourceManager.GetString("ManageProjectPage_11_JP", resourceCulture);
            }
        }
        
        internal static string ManageProjectPage_12_EN {
            get {
                return ResourceManager.GetString("ManageProjectPage_12_EN", resourceCulture);
            }
        }
        
        internal static string ManageProjectPage_12_JP {
            get {
                return ResourceManager.GetString("ManageProjectPage_12_JP", resourceCulture);
            }
        }
        
        internal static string ManageProjectPage_13_EN {
            get {
                return ResourceManager.GetString("ManageProjectPage_13_EN", resourceCulture);
            }
        }
        
        internal static string ManageProjectPage_13_JP {
            get {
                return ResourceManager.GetString("ManageProjectPage_13_JP", resourceCulture);
            }
        }
        
        internal static string ManageProjectPage_14_EN {
            get {
                return ResourceManager.GetString("ManageProjectPage_14_EN", resourceCulture);
            }
        }
        
        internal static string ManageProjectPage_14_JP {
            get {
                return ResourceManager.GetString("ManageProjectPage_14_JP", resourceCulture);
            }
        }
        
        internal static string ManageProjectPage_2_EN {
            get {
                return ResourceManager.GetString("ManageProjectPage_2_EN", resourceCulture);
            }
        }
        
        internal static string ManageProjectPage_2_JP {
            get {
                return ResourceManager.GetString("ManageProjectPage_2_JP", resourceCulture);
            }
        }
        
        internal static string ManageProjectPage_3_EN {
            get {
            
                return ResourceManager.GetString("ManageProjectPage_3_EN", resourceCulture);
            }
        }
        
        internal static string ManageProjectPage_3_JP {
            get {
                return ResourceManager.GetString("ManageProjectPage_3_JP", resourceCulture);
            }
        }
        
        internal static string ManageProjectPage_4_EN {
            get {
            
                return ResourceManager.GetString("ManageProjectPage_4_EN", resourceCulture);
            }
        }
        
        internal static string ManageProjectPage_4_JP {
            get {
                return ResourceManager.GetString("ManageProjectPage_4_JP", resourceCulture);
            }
        }
        
        internal static string ManageProjectPage_5_EN {
            get {
                return ResourceManager.GetString("ManageProjectPage_5_EN", resourceCulture);
            }
        }
        
        internal static string ManageProjectPage_5_JP {
            get {
                return ResourceManager.GetString("ManageProjectPage_5_JP", resourceCulture);
            }
        }
        
        internal static string ManageProjectPage_6_EN {
            get {
            
                return ResourceManager.GetString("ManageProjectPage_6_EN", resourceCulture);
            }
        }
        
        internal static string ManageProjectPage_6_JP {
            get {
                return ResourceManager.GetString("ManageProjectPage_6_JP", resourceCulture);
            }
        }
        
        internal static string ManageProjectPage_7_EN {
            get {
                return ResourceManager.GetString("ManageProjectPage_7_EN", resourceCulture);
            }
        }
        
        internal static string ManageProjectPage_7_JP {
            get {
                return ResourceManager.GetString("ManageProjectPage_7_JP", resourceCulture);
            }
        }
        
        internal static string ManageProjectPage_8_EN {
            get {
                return ResourceManager.GetString("ManageProjectPage_8_EN", resourceCulture);
            }
        }
        
        internal static string ManageProjectPage_8_JP {
            get {
                return ResourceManager.GetString("ManageProjectPage_8_JP", resourceCulture);
            }
        }
        
        internal static string ManageProjectPage_9_EN {
            get {
                return ResourceManager.GetString("ManageProjectPage_9_EN", resourceCulture);
            }
        }
        
        internal static string ManageProjectPage_9_JP {
            get {
                return ResourceManager.GetString("ManageProjectPage_9_JP", resourceCulture);
            }
        }
        
        internal static string MenuForm_1_EN {
            get {
                return ResourceManager.GetString("MenuForm_1_EN", resourceCulture);
            }
        }
        
        internal static string MenuForm_1_JP {
            get {
                return ResourceManager.GetString("MenuForm_1_JP", resourceCulture);
            }
        }
        
        internal static string MenuForm_2_EN {
            get {
                return ResourceManager.GetString("MenuForm_2_EN", resourceCulture);
            }
        }
        
        internal static string MenuForm_2_JP {
            get {
                return ResourceManager.GetString("MenuForm_2_JP", resourceCulture);
            }
        }
        
        internal static string MenuForm_3_EN {
            get {
                return ResourceManager.GetString("MenuForm_3_EN", resourceCulture);
            }
        }
        
        internal static string MenuForm_3_JP {
            get {
                return ResourceManager.GetString("MenuForm_3_JP", resourceCulture);
            }
        }
        
        internal static string MenuForm_4_EN {
            get {
                return ResourceManager.GetString("MenuForm_4_EN", resourceCulture);
            }
        }
        
        internal static string MenuForm_4_JP {
            get {
                return ResourceManager.GetString("MenuForm_4_JP", resourceCulture);
            }
        }
        
        internal static string MenuForm_5_EN {
            get {
                return ResourceManager.GetString("MenuForm_5_EN", resourceCulture);
            }
        }
        
        internal static string MenuForm_5_JP {
            get {
                return ResourceManager.GetString("MenuForm_5_JP", resourceCulture);
            }
        }
        
        internal static string NewProjectPage_1_EN {
            get {
            
                return ResourceManager.GetString("NewProjectPage_1_EN", resourceCulture);
            }
        }
        
        internal static string NewProjectPage_1_JP {
            get {
                return ResourceManager.GetString("NewProjectPage_1_JP", resourceCulture);
            }
        }
        
        internal static string NewProjectPage_2_EN {
            get {
            
                return ResourceManager.GetString("NewProjectPage_2_EN", resourceCulture);
            }
        }
        
        internal static string NewProjectPage_2_JP {
            get {
                return ResourceManager.GetString("NewProjectPage_2_JP", resourceCulture);
            }
        }
        
        internal static string NewProjectPage_3_EN {
            get {
            
                return ResourceManager.GetString("NewProjectPage_3_EN", resourceCulture);
            }
        }
        
        internal static string NewProjectPage_3_JP {
            get {
                return ResourceManager.GetString("NewProjectPage_3_JP", resourceCulture);
            }
        }
        
        internal static string NewProjectPage_4_EN {
            get {
            
                return ResourceManager.GetString("NewProjectPage_4_EN", resourceCulture);
            }
        }
        
        internal static string NewProjectPage_4_JP {
            get {
                return ResourceManager.GetString("NewProjectPage_4_JP", resourceCulture);
            }
        }
        
        internal static string NewProjectPage_5_EN {
            get {
            
                return ResourceManager.GetString("NewProjectPage_5_EN", resourceCulture);
            }
        }
        
        internal static string NewProjectPage_5_JP {
            get {
                return ResourceManager.GetString("NewProjectPage_5_JP", resourceCulture);
            }
        }
        
        internal static string NewProjectPage_6_EN {
            get {
            
                return ResourceManager.GetString("NewProjectPage_6_EN", resourceCulture);
            }
        }
        
        internal static string NewProjectPage_6_JP {
            get {
                return ResourceManager.GetString("NewProjectPage_6_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_1_EN {
            get {
                return ResourceManager.GetString("ResultForm_1_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_1_JP {
            get {
                return ResourceManager.GetString("ResultForm_1_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_10_EN {
            get {
                return ResourceManager.GetString("ResultForm_10_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_10_JP {
            get {
                return ResourceManager.GetString("ResultForm_10_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_11_EN {
            get {
                return ResourceManager.GetString("ResultForm_11_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_11_JP {
            get {
                return ResourceManager.GetString("ResultForm_11_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_12_EN {
            get {
                return ResourceManager.GetString("ResultForm_12_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_12_JP {
            get {
                return ResourceManager.GetString("ResultForm_12_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_13_EN {
            get {
                return ResourceManager.GetString("ResultForm_13_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_13_JP {
            get {
                return ResourceManager.GetString("ResultForm_13_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_14_EN {
            get {
                return ResourceManager.GetString("ResultForm_14_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_14_JP {
            get {
                return ResourceManager.GetString("ResultForm_14_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_15_EN {
            get {
                return ResourceManager.GetString("ResultForm_15_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_15_JP {
            get {
                return ResourceManager.GetString("ResultForm_15_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_16_EN {
            get {
                return ResourceManager.GetString("ResultForm_16_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_16_JP {
            get {
                return ResourceManager.GetString("ResultForm_16_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_17_EN {
            get {
                return ResourceManager.GetString("ResultForm_17_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_17_JP {
            get {
                return ResourceManager.GetString("ResultForm_17_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_18_EN {
            get {
                return ResourceManager.GetString("ResultForm_18_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_18_JP {
            get {
                return ResourceManager.GetString("ResultForm_18_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_19_EN {
            get {
                return ResourceManager.GetString("ResultForm_19_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_19_JP {
            get {
                return ResourceManager.GetString("ResultForm_19_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_2_EN {
            get {
                return ResourceManager.GetString("ResultForm_2_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_2_JP {
            get {
                return ResourceManager.GetString("ResultForm_2_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_20_EN {
            get {
                return ResourceManager.GetString("ResultForm_20_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_20_JP {
            get {
                return ResourceManager.GetString("ResultForm_20_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_21_EN {
            get {
                return ResourceManager.GetString("ResultForm_21_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_21_JP {
            get {
                return ResourceManager.GetString("ResultForm_21_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_22_EN {
            get {
                return ResourceManager.GetString("ResultForm_22_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_22_JP {
            get {
                return ResourceManager.GetString("ResultForm_22_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_23_EN {
            get {
                return ResourceManager.GetString("ResultForm_23_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_23_JP {
            get {
                return ResourceManager.GetString("ResultForm_23_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_24_EN {
            get {
                return ResourceManager.GetString("ResultForm_24_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_24_JP {
            get {
                return ResourceManager.GetString("ResultForm_24_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_3_EN {
            get {
                return ResourceManager.GetString("ResultForm_3_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_3_JP {
            get {
                return ResourceManager.GetString("ResultForm_3_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_4_EN {
            get {
                return ResourceManager.GetString("ResultForm_4_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_4_JP {
            get {
                return ResourceManager.GetString("ResultForm_4_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_5_EN {
            get {
                return ResourceManager.GetString("ResultForm_5_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_5_JP {
            get {
                return ResourceManager.GetString("ResultForm_5_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_6_EN {
            get {
                return ResourceManager.GetString("ResultForm_6_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_6_JP {
            get {
                return ResourceManager.GetString("ResultForm_6_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_7_EN {
            get {
                return ResourceManager.GetString("ResultForm_7_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_7_JP {
            get {
                return ResourceManager.GetString("ResultForm_7_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_8_EN {
            get {
                return ResourceManager.GetString("ResultForm_8_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_8_JP {
            get {
                return ResourceManager.GetString("ResultForm_8_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_9_EN {
            get {
                return ResourceManager.GetString("ResultForm_9_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_9_JP {
            get {
                return ResourceManager.GetString("ResultForm_9_JP", resourceCulture);
            }
        }
        
        internal static string UploadPage_1_EN {
            get {
                return ResourceManager.GetString("UploadPage_1_EN", resourceCulture);
            }
        }
        
        internal static string UploadPage_1_JP {
            get {
                return ResourceManager.GetString("UploadPage_1_JP", resourceCulture);
            }
        }
        
        internal static string UploadPage_2_EN {
            get {
                return ResourceManager.GetString("UploadPage_2_EN", resourceCulture);
            }
        }
        
        internal static string UploadPage_2_JP {
            get {
                return ResourceManager.GetString("UploadPage_2_JP", resourceCulture);
            }
        }
        
        internal static string UploadPage_3_EN {
            get {
                return ResourceManager.GetString("UploadPage_3_EN", resourceCulture);
            }
        }
        
        internal static string UploadPage_3_JP {
            get {
                return ResourceManager.GetString("UploadPage_3_JP", resourceCulture);
            }
        }
        
        internal static string UploadPage_4_EN {
            get {
                return ResourceManager.GetString("UploadPage_4_EN", resourceCulture);
            }
        }
        
        internal static string UploadPage_4_JP {
            get {
                return ResourceManager.GetString("UploadPage_4_JP", resourceCulture);
            }
        }
        
        internal static string UploadPage_5_EN {
            get {
                return ResourceManager.GetString("UploadPage_5_EN", resourceCulture);
            }
        }
        
        internal static string UploadPage_5_JP {
            get {
                return ResourceManager.GetString("UploadPage_5_JP", resourceCulture);
            }
        }
        
        internal static string UploadPage_6_EN {
            get {
                return ResourceManager.GetString("UploadPage_6_EN", resourceCulture);
            }
        }
        
        internal static string UploadPage_6_JP {
            get {
                return ResourceManager.GetString("UploadPage_6_JP", resourceCulture);
            }
        }
        
        internal static string UploadPage_7_EN {
            get {
                return ResourceManager.GetString("UploadPage_7_EN", resourceCulture);
            }
        }
        
        internal static string UploadPage_7_JP {
            get {
                return ResourceManager.GetString("UploadPage_7_JP", resourceCulture);
            }
        }
        
        internal static string UploadPage_8_EN {
            get {
                return ResourceManager.GetString("UploadPage_8_EN", resourceCulture);
            }
        }
        
        internal static string UploadPage_8_JP {
            get {
                return ResourceManager.GetString("UploadPage_8_JP", resourceCulture);
            }
        }
        
        internal static string UploadPage_9_EN {
            get {
                return ResourceManager.GetString("UploadPage_9_EN", resourceCulture);
            }
        }
        
        internal static string UploadPage_9_JP {
            get {
                return ResourceManager.GetString("UploadPage_9_JP", resourceCulture);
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
