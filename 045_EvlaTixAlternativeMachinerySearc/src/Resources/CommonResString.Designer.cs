namespace EvlaTix.AlternativeMachinerySearch.Resources {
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
        ///   このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("EvlaTix.AlternativeMachinerySearch.Resources.CommonResStri" +
                            "ng", typeof(CommonResString).Assembly);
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
        
        /// <summary>
        ///   {0} に類似した文字列を検索します。
        /// </summary>
        internal static string MachinerySearchSeq_1_EN {
            get {
                return ResourceManager.GetString("MachinerySearchSeq_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   {0} に類似した文字列を検索します。
        /// </summary>
        internal static string MachinerySearchSeq_1_JP {
            get {
                return ResourceManager.GetString("MachinerySearchSeq_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   代替生産設備検索結果 に類似した文字列を検索します。
        /// </summary>
        internal static string MachinerySearchSeq_2_EN {
            get {
                return ResourceManager.GetString("MachinerySearchSeq_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   代替生産設備検索結果 に類似した文字列を検索します。
        /// </summary>
        internal static string MachinerySearchSeq_2_JP {
            get {
                return ResourceManager.GetString("MachinerySearchSeq_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   代替検査設備 に類似した文字列を検索します。
        /// </summary>
        internal static string MachinerySearchSeq_3_EN {
            get {
                return ResourceManager.GetString("MachinerySearchSeq_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   代替検査設備 に類似した文字列を検索します。
        /// </summary>
        internal static string MachinerySearchSeq_3_JP {
            get {
                return ResourceManager.GetString("MachinerySearchSeq_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   {0:GS:yyMMdd_HHmmss}.{1}代替生産設備リスト に類似した文字列を検索します。
        /// </summary>
        internal static string MachinerySearchSeq_4_EN {
            get {
                return ResourceManager.GetString("MachinerySearchSeq_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   {0:GS:yyMMdd_HHmmss}.{1}代替生産設備リスト に類似した文字列を検索します。
        /// </summary>
        internal static string MachinerySearchSeq_4_JP {
            get {
                return ResourceManager.GetString("MachinerySearchSeq_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   代替生産設備検索 に類似した文字列を検索します。
        /// </summary>
        internal static string SearchForm_1_EN {
            get {
                return ResourceManager.GetString("SearchForm_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   代替生産設備検索 に類似した文字列を検索します。
        /// </summary>
        internal static string SearchForm_1_JP {
            get {
                return ResourceManager.GetString("SearchForm_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   比較 に類似した文字列を検索します。
        /// </summary>
        internal static string SearchForm_10_EN {
            get {
                return ResourceManager.GetString("SearchForm_10_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   比較 に類似した文字列を検索します。
        /// </summary>
        internal static string SearchForm_10_JP {
            get {
                return ResourceManager.GetString("SearchForm_10_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   データ に類似した文字列を検索します。
        /// </summary>
        internal static string SearchForm_2_EN {
            get {
                return ResourceManager.GetString("SearchForm_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   データ に類似した文字列を検索します。
        /// </summary>
        internal static string SearchForm_2_JP {
            get {
                return ResourceManager.GetString("SearchForm_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   基準設備 に類似した文字列を検索します。
        /// </summary>
        internal static string SearchForm_3_EN {
            get {
                return ResourceManager.GetString("SearchForm_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   基準設備 に類似した文字列を検索します。
        /// </summary>
        internal static string SearchForm_3_JP {
            get {
                return ResourceManager.GetString("SearchForm_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   比較設備 に類似した文字列を検索します。
        /// </summary>
        internal static string SearchForm_4_EN {
            get {
                return ResourceManager.GetString("SearchForm_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   比較設備 に類似した文字列を検索します。
        /// </summary>
        internal static string SearchForm_4_JP {
            get {
                return ResourceManager.GetString("SearchForm_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   (実態)ストローク に類似した文字列を検索します。
        /// </summary>
        internal static string SearchForm_5_EN {
            get {
                return ResourceManager.GetString("SearchForm_5_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   (実態)ストローク に類似した文字列を検索します。
        /// </summary>
        internal static string SearchForm_5_JP {
            get {
                return ResourceManager.GetString("SearchForm_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   検索 に類似した文字列を検索します。
        /// </summary>
        internal static string SearchForm_6_EN {
            get {
                return ResourceManager.GetString("SearchForm_6_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   検索 に類似した文字列を検索します。
        /// </summary>
        internal static string SearchForm_6_JP {
            get {
                return ResourceManager.GetString("SearchForm_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   CNCメーカーが一致 に類似した文字列を検索します。
        /// </summary>
        internal static string SearchForm_7_EN {
            get {
                return ResourceManager.GetString("SearchForm_7_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   CNCメーカーが一致 に類似した文字列を検索します。
        /// </summary>
        internal static string SearchForm_7_JP {
            get {
                return ResourceManager.GetString("SearchForm_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   設備分類が一致 に類似した文字列を検索します。
        /// </summary>
        internal static string SearchForm_8_EN {
            get {
                return ResourceManager.GetString("SearchForm_8_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   設備分類が一致 に類似した文字列を検索します。
        /// </summary>
        internal static string SearchForm_8_JP {
            get {
                return ResourceManager.GetString("SearchForm_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Excel出力 に類似した文字列を検索します。
        /// </summary>
        internal static string SearchForm_9_EN {
            get {
                return ResourceManager.GetString("SearchForm_9_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Excel出力 に類似した文字列を検索します。
        /// </summary>
        internal static string SearchForm_9_JP {
            get {
                return ResourceManager.GetString("SearchForm_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   代替生産設備検索 に類似した文字列を検索します。
        /// </summary>
        internal static string ViewerPlugin_1_EN {
            get {
                return ResourceManager.GetString("ViewerPlugin_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   代替生産設備検索 に類似した文字列を検索します。
        /// </summary>
        internal static string ViewerPlugin_1_JP {
            get {
                return ResourceManager.GetString("ViewerPlugin_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   設備データの代替品を稼働率データから検索します。 に類似した文字列を検索します。
        /// </summary>
        internal static string ViewerPlugin_2_EN {
            get {
                return ResourceManager.GetString("ViewerPlugin_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   設備データの代替品を稼働率データから検索します。 に類似した文字列を検索します。
        /// </summary>
        internal static string ViewerPlugin_2_JP {
            get {
                return ResourceManager.GetString("ViewerPlugin_2_JP", resourceCulture);
            }
        }
    }
}
