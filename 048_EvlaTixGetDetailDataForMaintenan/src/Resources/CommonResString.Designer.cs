namespace EvlaTix.GetDetailDataForMaintenancePlugin.Resources {
    /// <summary>
    ///   ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラス。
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
        ///   このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("EvlaTix.GetDetailDataForMaintenancePlugin.Resources.CommonRe" +
                            "sString", typeof(CommonResString).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   すべてについて、現在のスレッドの CurrentUICulture プロパティをオーバーライドします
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
        
        internal static string DetailDataConfigForm_1_EN {
            get {
                return ResourceManager.GetString("DetailDataConfigForm_1_EN", resourceCulture);
            }
        }
        
        internal static string DetailDataConfigForm_1_JP {
            get {
                return ResourceManager.GetString("DetailDataConfigForm_1_JP", resourceCulture);
            }
        }
        
        internal static string DetailDataConfigForm_10_EN {
            get {
                return ResourceManager.GetString("DetailDataConfigForm_10_EN", resourceCulture);
            }
        }
        
        internal static string DetailDataConfigForm_10_JP {
            get {
                return ResourceManager.GetString("DetailDataConfigForm_10_JP", resourceCulture);
            }
        }
        
        internal static string DetailDataConfigForm_11_EN {
            get {
                return ResourceManager.GetString("DetailDataConfigForm_11_EN", resourceCulture);
            }
        }
        
        internal static string DetailDataConfigForm_11_JP {
            get {
                return ResourceManager.GetString("DetailDataConfigForm_11_JP", resourceCulture);
            }
        }
        
        internal static string DetailDataConfigForm_12_EN {
            get {
                return ResourceManager.GetString("DetailDataConfigForm_12_EN", resourceCulture);
            }
        }
        
        internal static string DetailDataConfigForm_12_JP {
            get {
                return ResourceManager.GetString("DetailDataConfigForm_12_JP", resourceCulture);
            }
        }
        
        internal static string DetailDataConfigForm_13_EN {
            get {
                return ResourceManager.GetString("DetailDataConfigForm_13_EN", resourceCulture);
            }
        }
        
        internal static string DetailDataConfigForm_13_JP {
            get {
                return ResourceManager.GetString("DetailDataConfigForm_13_JP", resourceCulture);
            }
        }
        
        internal static string DetailDataConfigForm_14_EN {
            get {
                return ResourceManager.GetString("DetailDataConfigForm_14_EN", resourceCulture);
            }
        }
        
        internal static string DetailDataConfigForm_14_JP {
            get {
                return ResourceManager.GetString("DetailDataConfigForm_14_JP", resourceCulture);
            }
        }
        
        internal static string DetailDataConfigForm_15_EN {
            get {
                return ResourceManager.GetString("DetailDataConfigForm_15_EN", resourceCulture);
            }
        }
        
        internal static string DetailDataConfigForm_15_JP {
            get {
                return ResourceManager.GetString("DetailDataConfigForm_15_JP", resourceCulture);
            }
        }
        
        internal static string DetailDataConfigForm_2_EN {
            get {
                return ResourceManager.GetString("DetailDataConfigForm_2_EN", resourceCulture);
            }
        }
        
        internal static string DetailDataConfigForm_2_JP {
            get {
                return ResourceManager.GetString("DetailDataConfigForm_2_JP", resourceCulture);
            }
        }
        
        internal static string DetailDataConfigForm_3_EN {
            get {
                return ResourceManager.GetString("DetailDataConfigForm_3_EN", resourceCulture);
            }
        }
        
        internal static string DetailDataConfigForm_3_JP {
            get {
                return ResourceManager.GetString("DetailDataConfigForm_3_JP", resourceCulture);
            }
        }
        
        internal static string DetailDataConfigForm_4_EN {
            get {
                return ResourceManager.GetString("DetailDataConfigForm_4_EN", resourceCulture);
            }
        }
        
        internal static string DetailDataConfigForm_4_JP {
            get {
                return ResourceManager.GetString("DetailDataConfigForm_4_JP", resourceCulture);
            }
        }
        
        internal static string DetailDataConfigForm_5_EN {
            get {
                return ResourceManager.GetString("DetailDataConfigForm_5_EN", resourceCulture);
            }
        }
        
        internal static string DetailDataConfigForm_5_JP {
            get {
                return ResourceManager.GetString("DetailDataConfigForm_5_JP", resourceCulture);
            }
        }
        
        internal static string DetailDataConfigForm_6_EN {
            get {
                return ResourceManager.GetString("DetailDataConfigForm_6_EN", resourceCulture);
            }
        }
        
        internal static string DetailDataConfigForm_6_JP {
            get {
                return ResourceManager.GetString("DetailDataConfigForm_6_JP", resourceCulture);
            }
        }
        
        internal static string DetailDataConfigForm_7_EN {
            get {
                return ResourceManager.GetString("DetailDataConfigForm_7_EN", resourceCulture);
            }
        }
        
        internal static string DetailDataConfigForm_7_JP {
            get {
                return ResourceManager.GetString("DetailDataConfigForm_7_JP", resourceCulture);
            }
        }
        
        internal static string DetailDataConfigForm_8_EN {
            get {
                return ResourceManager.GetString("DetailDataConfigForm_8_EN", resourceCulture);
            }
        }
        
        internal static string DetailDataConfigForm_8_JP {
            get {
                return ResourceManager.GetString("DetailDataConfigForm_8_JP", resourceCulture);
            }
        }
        
        internal static string DetailDataConfigForm_9_EN {
            get {
                return ResourceManager.GetString("DetailDataConfigForm_9_EN", resourceCulture);
            }
        }
        
        internal static string DetailDataConfigForm_9_JP {
            get {
                return ResourceManager.GetString("DetailDataConfigForm_9_JP", resourceCulture);
            }
        }
        
        internal static string Seq_1_EN {
            get {
                return ResourceManager.GetString("Seq_1_EN", resourceCulture);
            }
        }
        
        internal static string Seq_1_JP {
            get {
                return ResourceManager.GetString("Seq_1_JP", resourceCulture);
            }
        }
        
        internal static string Seq_2_EN {
            get {
                return ResourceManager.GetString("Seq_2_EN", resourceCulture);
            }
        }
        
        internal static string Seq_2_JP {
            get {
                return ResourceManager.GetString("Seq_2_JP", resourceCulture);
            }
        }
        
        internal static string Seq_3_EN {
            get {
                return ResourceManager.GetString("Seq_3_EN", resourceCulture);
            }
        }
        
        internal static string Seq_3_JP {
            get {
                return ResourceManager.GetString("Seq_3_JP", resourceCulture);
            }
        }
        
        internal static string Seq_4_EN {
            get {
                return ResourceManager.GetString("Seq_4_EN", resourceCulture);
            }
        }
        
        internal static string Seq_4_JP {
            get {
                return ResourceManager.GetString("Seq_4_JP", resourceCulture);
            }
        }
        
        internal static string Seq_5_EN {
            get {
                return ResourceManager.GetString("Seq_5_EN", resourceCulture);
            }
        }
        
        internal static string Seq_5_JP {
            get {
                return ResourceManager.GetString("Seq_5_JP", resourceCulture);
            }
        }
        
        internal static string Seq_6_EN {
            get {
                return ResourceManager.GetString("Seq_6_EN", resourceCulture);
            }
        }
        
        internal static string Seq_6_JP {
            get {
                return ResourceManager.GetString("Seq_6_JP", resourceCulture);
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
